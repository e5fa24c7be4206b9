' Edits and stores the application's preferences: on load the form fills its controls from
' registry settings, a manager XML file, user environment variables and text files under the data
' root, and on closing it writes all of them back. Project cache locations sit in TreeView1 as
' root/child pairs, where the root holds a label and its first child holds the folder path. ODBC
' connections sit in TreeView2, and each node's Tag carries the connection record. Load reads the
' manager XML after the registry values, so its entries win, and every close rewrites that XML.
' Several folder pickers save their registry value at once rather than waiting for the close.
Imports PrivoVia.GeoSyncGo

Public Class frmPreferences
    ''' <summary>
    ''' m_AppPath is set to the data root in Load and used again when closing; m_Maps holds the map
    ''' list from the last service-combo drop-down, so a selection can be matched back to its
    ''' attribution.
    ''' </summary>
    Dim m_AppPath As String = "", m_Maps As New List(Of GeoSyncGo.GoMaps)
    ''' <summary>
    ''' Any close runs this handler, including the Button2 close, so there is no path that discards
    ''' edits. It writes the cache list, the ODBC list, the registry settings, the environment
    ''' variables and the manager XML, in that order.
    ''' </summary>
    Private Sub frmPreferences_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing


        modGeoSyncGo.ShowWaitCursor(True)


        Dim strTemp As String = "", strFile As String

        ' Serialises the cache pairs as "label;path|". For example, a root "Survey" with child
        ' "D:\cache" gives "Survey;D:\cache|". Index 0 is the built-in default pair that Load
        ' recreates, so it is left out. Every root is assumed to have a child at Nodes(0).
        For Each node As TreeNode In TreeView1.Nodes
            If node.Index = 0 Then
            Else
                strTemp &= node.Text & ";" & node.Nodes(0).Text & "|"
            End If

        Next

        strFile = modGeoSyncGo.CheckforSlash(m_AppPath) & "common\Preferences"
        ' The Preferences folder must exist before WriteAllText, which does not create
        ' directories; the ODBC file below relies on this as well.
        modGeoSyncGo.CreateFolder(strFile)

        strFile &= "\ProjectCacheLocations.txt"
        System.IO.File.WriteAllText(strFile, strTemp)


        strTemp = ""
        ' The shared connection list is rebuilt from the tree in tree order, so adds, deletes,
        ' renames and edits made here take effect for the rest of the program.
        modGeoSyncGo.g_ODBCList.Clear()
        For Each m_Node As TreeNode In TreeView2.Nodes
            Dim m_ODBC As modGeoSyncGo.ODBCConnection = CType(m_Node.Tag, modGeoSyncGo.ODBCConnection)
            ' The connection string is rebuilt from the current fields, so a DSN, user or password
            ' edited through frmODBC is reflected in the list.
            m_ODBC.CS = "DSN=" & m_ODBC.DSN & ";UID=" & m_ODBC.UID & ";PWD=" & m_ODBC.PWD & ";"
            modGeoSyncGo.g_ODBCList.Add(m_ODBC)
            ' Writes one line per connection: name|DSN|UID|PWD|description. The three middle
            ' fields pass through Encrypt with the shared key, while the name and description are
            ' stored as typed.
            strTemp &= m_ODBC.Name & "|" & modGeoSyncGo.Encrypt(m_ODBC.DSN, modGeoSyncGo.g_EncKey) & "|" & modGeoSyncGo.Encrypt(m_ODBC.UID, modGeoSyncGo.g_EncKey) & "|"
            strTemp &= modGeoSyncGo.Encrypt(m_ODBC.PWD, modGeoSyncGo.g_EncKey) & "|" & m_ODBC.Desc & vbCrLf

        Next
        strFile = modGeoSyncGo.CheckforSlash(m_AppPath) & "common\Preferences\ODBCConnections.txt"
        System.IO.File.WriteAllText(strFile, strTemp)


        SaveSetting("GeoSyncGo", "Preferences", "DefaultProjectCache", TextBox1.Text)
        SaveSetting("GeoSyncGo", "Preferences", "UseProjectCache", CheckBox1.Checked.ToString())
        SaveSetting("GeoSyncGo", "Preferences", "AllowLayerGroups", chkAllowLayerGroups.Checked)
        SaveSetting("GeoSyncGo", "Preferences", "LocalDashboardConfig", chkLocalDashboardConfig.Checked)
        SaveSetting("GeoSyncGo", "Preferences", "AllowFeatureEditing", chkFeatureEdit.Checked.ToString())
        SaveSetting("GeoSyncGo", "Preferences", "AllowFeatureEditing2", chkFeatureEdit2.Checked.ToString())
        SaveSetting("GeoSyncGo", "Preferences", "AllowReportLinking", chkLinkReports.Checked.ToString())
        SaveSetting("GeoSyncGo", "Preferences", "AllowMediaLinking", chkLinkMedia.Checked.ToString())
        SaveSetting("GeoSyncGo", "Preferences", "EnableSyncOption", chkEnableSync.Checked.ToString())
        SaveSetting("GeoSyncGo", "Preferences", "RefreshODBCLayers", chkAutoRefreshLayers.Checked.ToString())
        SaveSetting("GeoSyncGo", "Preferences", "RefreshODBCInterval", txtRefreshInterval.Text)
        ' cboRefreshODBC is fixed at index 1 and disabled during Load, so the value stored here is
        ' always "1".
        SaveSetting("GeoSyncGo", "Preferences", "RefreshODBCType", cboRefreshODBC.SelectedIndex.ToString())
        SaveSetting("GeoSyncGo", "Preferences", "ServerName", cboServerName.Text)
        ' Also updated in memory so the rest of the program sees the new server name without
        ' reading the registry again.
        modGeoSyncGo.g_ServerName = cboServerName.Text
        SaveSetting("GeoSyncGo", "Preferences", "MasterTimerOn", chkMasterTimer.Checked.ToString())
        SaveSetting("GeoSyncGo", "Preferences", "RefreshODBCLayers2", chkAutoRefreshLayers2.Checked.ToString())
        SaveSetting("GeoSyncGo", "Preferences", "RefreshODBCInterval2", txtRefreshInterval2.Text)
        SaveSetting("GeoSyncGo", "Preferences", "MasterTimerOn2", chkMasterTimer2.Checked.ToString())
        SaveSetting("GeoSyncGo", "Preferences", "GPSTrackingInterval", txtGPSTracking.Text)
        SaveSetting("GeoSyncGo", "Preferences", "GPSAutoRotate", chkGPSAutoRotate.Checked.ToString())
        ' User-target environment variables persist for the user and are read back in Load at the
        ' end.
        System.Environment.SetEnvironmentVariable("GeoSyncGoLocalProvider", txtLocalProvider.Text, EnvironmentVariableTarget.User)
        System.Environment.SetEnvironmentVariable("GeoSyncGoCustomProvider", txtCustomProvider.Text, EnvironmentVariableTarget.User)
        System.Environment.SetEnvironmentVariable("AVAArcGISProvider", txtArcGISService.Text, EnvironmentVariableTarget.User)
        ' The radio button is stored inverted: "0" means radCustom1 (the REST service option) and
        ' "1" means radCustom2. Load and LoadManagerPreferences use the same mapping.
        If radCustom1.Checked = True Then
            SaveSetting("GeoSyncGo", "Preferences", "CustomProvider", "0")
        Else
            SaveSetting("GeoSyncGo", "Preferences", "CustomProvider", "1")
        End If

        SaveSetting("GeoSyncGo", "Preferences", "CustomCredits", txtCustomCredits.Text)

        SaveSetting("GeoSyncGo", "Preferences", "DefaultSymbol", cboSymbol.Text)


        Dim valClose As String = UpDownZoomClose.Value.ToString()
        ' Only 10 to 18 is accepted. For example, 9 fails "> 9" and 15 is stored in its place.
        If Val(valClose) > 9 And Val(valClose) < 19 Then
            SaveSetting("GeoSyncGo", "Preferences", "ZoomClose", valClose)
        Else
            SaveSetting("GeoSyncGo", "Preferences", "ZoomClose", "15")
        End If

        Dim valFar As String = UpDownFar.Value.ToString()
        ' Only 2 to 18 is accepted for the far zoom; anything else falls back to 10.
        If Val(valFar) > 1 And Val(valFar) < 19 Then
            SaveSetting("GeoSyncGo", "Preferences", "ZoomFar", valFar)
        Else
            SaveSetting("GeoSyncGo", "Preferences", "ZoomFar", "10")
        End If

        ' The XML copy is written last, from the same control values, so the next Load gets
        ' matching registry and XML values.
        SaveManagerPreferences()


        modGeoSyncGo.ShowWaitCursor(False)
    End Sub
    ''' <summary>
    ''' Reads Setting/SettingValue rows and applies each known key both to its control and to its
    ''' registry or environment store, so the XML overrides whatever Load read earlier. Keys are
    ''' matched case-insensitively. Unknown keys are skipped, and any read or conversion error ends
    ''' the loop silently.
    ''' </summary>
    Private Sub LoadManagerPreferences()
        Try
            Dim strFile As String = modGeoSyncGo.g_RootData & "\common\Preferences\ManagerPreferences.xml"
            If System.IO.File.Exists(strFile) Then

                Dim myDataSet As New DataSet

                ' ReadSchema uses the schema that SaveManagerPreferences embeds with WriteSchema,
                ' so table 0 is the settings table.
                myDataSet.ReadXml(strFile, XmlReadMode.ReadSchema)

                For Each dr As Object In myDataSet.Tables(0).Rows
                    Select Case dr(0).ToString.ToLower
                        Case "defaultsymbol"
                            cboSymbol.Text = dr(1)
                            SaveSetting("GeoSyncGo", "Preferences", "DefaultSymbol", dr(1))
                        Case "localmapbutton"
                            txtLocalProvider.Text = dr(1)
                            System.Environment.SetEnvironmentVariable("GeoSyncGoLocalProvider", dr(1), EnvironmentVariableTarget.User)
                        Case "customuserestservice"
                            ' The stored "True"/"False" text is converted to Boolean by implicit
                            ' late-bound conversion, as with the other check boxes below.
                            radCustom1.Checked = dr(1)
                            If dr(1).ToString.ToLower = "true" Then
                                SaveSetting("GeoSyncGo", "Preferences", "CustomProvider", "0")
                            Else
                                SaveSetting("GeoSyncGo", "Preferences", "CustomProvider", "1")
                            End If
                        Case "customrestprovider"
                            txtArcGISService.Text = dr(1)
                            System.Environment.SetEnvironmentVariable("AVAArcGISProvider", dr(1), EnvironmentVariableTarget.User)

                        Case "customlocaltiles"
                            txtCustomProvider.Text = dr(1)
                            System.Environment.SetEnvironmentVariable("GeoSyncGoCustomProvider", dr(1), EnvironmentVariableTarget.User)
                        Case "featureediting"
                            chkFeatureEdit.Checked = dr(1)
                            SaveSetting("GeoSyncGo", "Preferences", "AllowFeatureEditing", dr(1))
                        Case "mastertimeron"
                            chkMasterTimer.Checked = dr(1)
                            SaveSetting("GeoSyncGo", "Preferences", "MasterTimerOn", dr(1))
                        Case "refreshinterval"
                            txtRefreshInterval.Text = dr(1)
                            SaveSetting("GeoSyncGo", "Preferences", "RefreshODBCInterval", dr(1))

                        Case "autorefreshlayers"
                            chkAutoRefreshLayers.Checked = dr(1)
                            SaveSetting("GeoSyncGo", "Preferences", "RefreshODBCLayers", dr(1))
                    End Select
                Next


            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Writes nine fixed name/value rows, one per setting that LoadManagerPreferences recognises.
    ''' Names are stored in mixed case, and the loader lowercases them before matching.
    ''' </summary>
    Private Sub SaveManagerPreferences()
        Try

            Dim myDataSet As New DataSet
            myDataSet.Tables.Add("Mapsettings")
            myDataSet.Tables(0).Columns.Add("Setting")
            myDataSet.Tables(0).Columns.Add("SettingValue")
            Dim myrow As DataRow = myDataSet.Tables(0).Rows.Add()
            myrow(0) = "DefaultSymbol" : myrow(1) = cboSymbol.Text
            myrow = myDataSet.Tables(0).Rows.Add()
            myrow(0) = "LocalMapButton" : myrow(1) = txtLocalProvider.Text
            myrow = myDataSet.Tables(0).Rows.Add()
            myrow(0) = "CustomUseRestService" : myrow(1) = radCustom1.Checked.ToString()
            myrow = myDataSet.Tables(0).Rows.Add()
            myrow(0) = "CustomRestProvider" : myrow(1) = txtArcGISService.Text
            myrow = myDataSet.Tables(0).Rows.Add()
            myrow(0) = "CustomLocalTiles" : myrow(1) = txtCustomProvider.Text
            myrow = myDataSet.Tables(0).Rows.Add()
            myrow(0) = "FeatureEditing" : myrow(1) = chkFeatureEdit.Checked.ToString()
            myrow = myDataSet.Tables(0).Rows.Add()
            myrow(0) = "MasterTimerOn" : myrow(1) = chkMasterTimer.Checked.ToString()
            myrow = myDataSet.Tables(0).Rows.Add()
            myrow(0) = "RefreshInterval" : myrow(1) = txtRefreshInterval.Text
            myrow = myDataSet.Tables(0).Rows.Add()
            myrow(0) = "AutoRefreshLayers" : myrow(1) = chkAutoRefreshLayers.Checked.ToString()

            ' AcceptChanges marks the new rows as unchanged; WriteXml then writes them with the
            ' embedded schema.
            myDataSet.AcceptChanges()
            myDataSet.WriteXml(modGeoSyncGo.g_RootData & "\common\Preferences\ManagerPreferences.xml", XmlWriteMode.WriteSchema)

        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmPreferences_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Try


            ' Removes the third tab page at each load; later indices shift down by one.
            TabControl1.TabPages.RemoveAt(2)
            ' The refresh-type choice is forced to index 1 and locked, which is why the value
            ' saved on close never varies.
            cboRefreshODBC.SelectedIndex = 1
            cboRefreshODBC.Enabled = False

            chkAllowLayerGroups.Checked = CBool(GetSetting("GeoSyncGo", "Preferences", "AllowLayerGroups", CStr(False)))
            chkFeatureEdit.Checked = CBool(GetSetting("GeoSyncGo", "Preferences", "AllowFeatureEditing", CStr(False)))
            chkFeatureEdit2.Checked = CBool(GetSetting("GeoSyncGo", "Preferences", "AllowFeatureEditing2", CStr(False)))
            chkLinkMedia.Checked = CBool(GetSetting("GeoSyncGo", "Preferences", "AllowMediaLinking", CStr(True)))
            chkLinkReports.Checked = CBool(GetSetting("GeoSyncGo", "Preferences", "AllowReportLinking", CStr(True)))
            chkEnableSync.Checked = CBool(GetSetting("GeoSyncGo", "Preferences", "EnableSyncOption", CStr(False)))
            chkAutoRefreshLayers.Checked = CBool(GetSetting("GeoSyncGo", "Preferences", "RefreshODBCLayers", CStr(False)))
            ' Val turns non-numeric text into 0. For example, "abc" gives "0", which the check
            ' below raises to "5". The second interval gets no such floor.
            txtRefreshInterval.Text = CStr(Val(GetSetting("GeoSyncGo", "Preferences", "RefreshODBCInterval", CStr(60))))

            chkMasterTimer.Checked = CBool(GetSetting("GeoSyncGo", "Preferences", "MasterTimerOn", "False"))

            ' Kept in its own Try so that a bad GPS value does not skip the remaining settings in
            ' the outer block.
            Try
                txtGPSTracking.Text = GetSetting("GeoSyncGo", "Preferences", "GPSTrackingInterval", "5")
                chkGPSAutoRotate.Checked = CBool(GetSetting("GeoSyncGo", "Preferences", "GPSAutoRotate", "False"))
            Catch ex As Exception

            End Try

            cboServerName.Text = modGeoSyncGo.g_ServerName

            chkLocalDashboardConfig.Checked = CBool(GetSetting("GeoSyncGo", "Preferences", "LocalDashboardConfig", "False"))
            chkAutoRefreshLayers2.Checked = CBool(GetSetting("GeoSyncGo", "Preferences", "RefreshODBCLayers2", CStr(False)))
            txtRefreshInterval2.Text = CStr(Val(GetSetting("GeoSyncGo", "Preferences", "RefreshODBCInterval2", CStr(60))))

            chkMasterTimer2.Checked = CBool(GetSetting("GeoSyncGo", "Preferences", "MasterTimerOn2", "False"))

            If Val(txtRefreshInterval.Text) < 5 Then txtRefreshInterval.Text = "5"

            ' Matched case-insensitively against the four known symbols; any other value shows
            ' "Location Marker".
            Dim strSymbol As String = GetSetting("GeoSyncGo", "Preferences", "DefaultSymbol", "Location Marker").ToLower

            If strSymbol = "location marker" Then
                cboSymbol.Text = "Location Marker"
            ElseIf strSymbol = "circle" Then
                cboSymbol.Text = "Circle"
            ElseIf strSymbol = "square" Then
                cboSymbol.Text = "Square"
            ElseIf strSymbol = "triangle" Then
                cboSymbol.Text = "Triangle"
            Else
                cboSymbol.Text = "Location Marker"
            End If

            Dim valClose As String = GetSetting("GeoSyncGo", "Preferences", "ZoomClose", "15")
            ' Values out of range are ignored here, leaving the control's existing value rather
            ' than the close-time fallback.
            If Val(valClose) > 9 And Val(valClose) < 19 Then
                UpDownZoomClose.Value = CDec(valClose)
            End If

            Dim valFar As String = GetSetting("GeoSyncGo", "Preferences", "ZoomFar", "10")
            If Val(valFar) > 1 And Val(valFar) < 19 Then
                UpDownFar.Value = CDec(valFar)
            End If

            ' Runs after the registry reads so its values take precedence. If an earlier line
            ' throws, the outer Try skips this call and everything after it inside the block.
            LoadManagerPreferences()

        Catch ex As Exception

        End Try

        ' These run outside the Try, after LoadManagerPreferences may have rewritten the same
        ' variables, so the boxes show the latest values.
        txtLocalProvider.Text = System.Environment.GetEnvironmentVariable("GeoSyncGoLocalProvider", EnvironmentVariableTarget.User)
        txtCustomProvider.Text = System.Environment.GetEnvironmentVariable("GeoSyncGoCustomProvider", EnvironmentVariableTarget.User)
        txtArcGISService.Text = System.Environment.GetEnvironmentVariable("AVAArcGISProvider", EnvironmentVariableTarget.User)
        ' An empty or unset variable falls back to a built-in tile URL whose {0}/{1}/{2} slots
        ' follow the same zoom/row/column order that the drop-down rewrite produces.
        If txtArcGISService.Text = "" Then txtArcGISService.Text = "http://kygisserver.ky.gov/arcgis/rest/services/WGS84WM_Services/Ky_TCM_Base_WGS84WM/MapServer/tile/{0}/{1}/{2}"

        If GetSetting("GeoSyncGo", "Preferences", "CustomProvider", "0") = "1" Then
            radCustom2.Checked = True
        Else
            radCustom1.Checked = True
        End If

        txtCustomCredits.Text = GetSetting("GeoSyncGo", "Preferences", "CustomCredits", "")

        ' Defaults to the user's documents folder unless a RootMediaPath has been saved through
        ' Button3.
        txtMediaRoot.Text = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal)
        If GetSetting("GeoSyncGo", "Preferences", "RootMediaPath", "") <> "" Then
            txtMediaRoot.Text = GetSetting("GeoSyncGo", "Preferences", "RootMediaPath", "")
        End If

        txtUserMediaFolder.Text = GetSetting("GeoSyncGo", "Preferences", "RootMediaPathUser", "")
        txtDropBoxPath.Text = GetSetting("GeoSyncGo", "Preferences", "LocalCloudSharePath", "")

        If GetSetting("GeoSyncGo", "Preferences", "UseProjectCache", "").ToLower = "true" Then
            CheckBox1.Checked = True
        End If


        TreeView1.ImageList = ImageList1
        TreeView1.LabelEdit = True

        Dim nodex As TreeNode
        Dim nodese As TreeNode
        ' The default pair is always added first, at index 0. AfterLabelEdit keeps it from being
        ' renamed, and the close handler does not save it.
        nodex = TreeView1.Nodes.Add("GeoSync Go Default")
        nodex.ImageIndex = 0
        nodex.SelectedImageIndex = 2

        nodese = nodex.Nodes.Add("GeoSync Go Default")
        nodese.ImageIndex = 1
        nodese.SelectedImageIndex = 2
        ' Selecting triggers AfterSelect, which copies the default child's text into TextBox1
        ' until a saved default below replaces the selection.
        TreeView1.SelectedNode = TreeView1.Nodes(0)

        Dim defCache As String = GetSetting("GeoSyncGo", "Preferences", "DefaultProjectCache", "")

        Dim strPath As String = modGeoSyncGo.g_RootData
        Dim strTemp As String = "", strRoot As String

        strRoot = modGeoSyncGo.g_RootData
        m_AppPath = strRoot
        Dim dszTemp As String = ""

        If System.IO.File.Exists(modGeoSyncGo.CheckforSlash(strRoot) & "common\Preferences\ProjectCacheLocations.txt") = True Then
            dszTemp = System.IO.File.ReadAllText(modGeoSyncGo.CheckforSlash(strRoot) & "common\Preferences\ProjectCacheLocations.txt")
            ' A trailing "|" leaves an empty final piece, which splits into one item and is
            ' skipped. Any piece whose label or path contains ";" is skipped for the same reason,
            ' because it does not give exactly two items.
            For Each s As String In dszTemp.Split(New Char() {"|"c})
                dszTemp = s
                Dim dItems() As String = dszTemp.Split(New Char() {";"c})
                If dItems.Length = 2 Then

                    nodex = TreeView1.Nodes.Add(dItems(0))
                    nodex.ImageIndex = 0
                    nodex.SelectedImageIndex = 2
                    nodese = nodex.Nodes.Add(dItems(1))
                    nodese.ImageIndex = 1
                    nodese.SelectedImageIndex = 2

                    ' A case-insensitive match on the folder path reselects the saved default;
                    ' AfterSelect then puts that path in TextBox1.
                    If defCache.ToLower = dItems(1).ToLower Then
                        TreeView1.SelectedNode = nodese
                    End If
                End If
            Next

        End If

        ' Each node's Tag holds its connection record; the close handler reads it back from there.
        TreeView2.Nodes.Clear()
        For Each m_ODBC As modGeoSyncGo.ODBCConnection In modGeoSyncGo.g_ODBCList
            Dim nod As TreeNode = TreeView2.Nodes.Add(m_ODBC.Name)
            nod.Tag = m_ODBC
        Next



    End Sub

    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        Dim fileDialog As New FolderBrowserDialog()
        If fileDialog.ShowDialog() <> System.Windows.Forms.DialogResult.Cancel Then
            txtMediaRoot.Text = fileDialog.SelectedPath
            ' Saved immediately; the close handler does not write RootMediaPath.
            SaveSetting("GeoSyncGo", "Preferences", "RootMediaPath", txtMediaRoot.Text)
        End If
        fileDialog.Dispose()
        fileDialog = Nothing
    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click

        Dim fileDialog As New FolderBrowserDialog()
        If fileDialog.ShowDialog() <> System.Windows.Forms.DialogResult.Cancel Then

            Dim nodex As TreeNode
            Dim nodese As TreeNode
            Dim strTemp As String

            strTemp = fileDialog.SelectedPath
            ' The new pair gets a placeholder label that the user can rename in place, because
            ' only the default pair's edits are cancelled.
            nodex = TreeView1.Nodes.Add("New Project Cache Location")
            nodex.ImageIndex = 0
            nodex.SelectedImageIndex = 2

            nodese = nodex.Nodes.Add(strTemp)

            nodese.ImageIndex = 1
            nodese.SelectedImageIndex = 2
        End If
        fileDialog.Dispose()
        fileDialog = Nothing
    End Sub

    Private Sub Button4_Click(sender As System.Object, e As System.EventArgs) Handles Button4.Click

    End Sub

    ''' <summary>
    ''' Cancels a label edit on the default root (index 0) or on its child, so the default pair
    ''' keeps its fixed text. Other pairs can be renamed.
    ''' </summary>
    Private Sub TreeView1_AfterLabelEdit(sender As System.Object, e As System.Windows.Forms.NodeLabelEditEventArgs) Handles TreeView1.AfterLabelEdit
        If e.Node.Parent IsNot Nothing Then
            If e.Node.Parent.Index = 0 Then
                e.CancelEdit = True
            End If
        Else
            If e.Node.Index = 0 Then
                e.CancelEdit = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Highlights the selected root together with its first child, whichever of the two was
    ''' clicked, and copies the folder path into TextBox1. That text is saved as DefaultProjectCache
    ''' on close.
    ''' </summary>
    Private Sub TreeView1_AfterSelect(sender As System.Object, e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect

        For Each node As TreeNode In TreeView1.Nodes
            node.BackColor = Color.White
            node.Nodes(0).BackColor = Color.White
        Next

        e.Node.BackColor = Color.LightGreen
        If e.Node.Parent Is Nothing Then
            e.Node.Nodes(0).BackColor = Color.LightGreen
            TextBox1.Text = e.Node.Nodes(0).Text
        Else
            e.Node.Parent.BackColor = Color.LightGreen
            TextBox1.Text = e.Node.Text
        End If

    End Sub

    Private Sub Button5_Click(sender As System.Object, e As System.EventArgs) Handles Button5.Click
        Dim fileDialog As New FolderBrowserDialog()
        If fileDialog.ShowDialog() <> System.Windows.Forms.DialogResult.Cancel Then
            Dim strPath As String = fileDialog.SelectedPath
            strPath = strPath.Replace("\", "/")
            strPath = "File://" & strPath

            txtLocalProvider.Text = strPath

        End If
        fileDialog.Dispose()
        fileDialog = Nothing
    End Sub

    Private Sub Button6_Click(sender As System.Object, e As System.EventArgs) Handles Button6.Click
        ' Encrypts the media-root text in place with a key held in this handler, separate from the
        ' shared key. Button7 applies Decrypt with the same key, which reverses it.
        Dim mKey As String = "YOUR_ENCRYPTION_KEY"
        txtMediaRoot.Text = modGeoSyncGo.Encrypt(txtMediaRoot.Text, mKey)
    End Sub

    Private Sub Button7_Click(sender As System.Object, e As System.EventArgs) Handles Button7.Click
        Dim mKey As String = "YOUR_ENCRYPTION_KEY"
        txtMediaRoot.Text = modGeoSyncGo.Decrypt(txtMediaRoot.Text, mKey)
    End Sub

    Private Sub butAddODBC_Click(sender As System.Object, e As System.EventArgs) Handles butAddODBC.Click
        Dim mODBC As New ODBCConnection

        ' Adding a GUID keeps each new default name distinct, even when several are added before
        ' any is renamed.
        mODBC.Name = "New" & Guid.NewGuid.ToString
        mODBC.DSN = "NOTSET"
        mODBC.UID = ""
        mODBC.PWD = ""
        mODBC.Desc = ""

        Dim nod As TreeNode = TreeView2.Nodes.Add(mODBC.Name)
        nod.Tag = mODBC

    End Sub

    Private Sub butDeleteODBC_Click(sender As System.Object, e As System.EventArgs) Handles butDeleteODBC.Click
        If TreeView2.SelectedNode Is Nothing Then
        Else
            TreeView2.Nodes.Remove(TreeView2.SelectedNode)
        End If
    End Sub

    Private Sub butEditODBC_Click(sender As System.Object, e As System.EventArgs) Handles butEditODBC.Click
        If TreeView2.SelectedNode Is Nothing Then
        Else
            ' Only the DSN, user and password are editable here. The name is shown as the single
            ' combo item, and ComboBox1 is hidden.
            Dim m_Editor As New frmODBC, m_Node As TreeNode = TreeView2.SelectedNode, m_ODBC As ODBCConnection = CType(m_Node.Tag, modGeoSyncGo.ODBCConnection)
            m_Editor.ComboBox2.Items.Clear()
            m_Editor.ComboBox2.Items.Add(m_ODBC.Name)
            m_Editor.ComboBox2.SelectedIndex = 0
            m_Editor.TextBox1.Text = m_ODBC.UID
            m_Editor.txtDSN.Text = m_ODBC.DSN
            m_Editor.TextBox2.Text = m_ODBC.PWD
            m_Editor.ComboBox1.Visible = False

            m_Editor.ShowDialog()
            If m_Editor.Cancel = False Then
                m_ODBC.DSN = m_Editor.txtDSN.Text
                m_ODBC.PWD = m_Editor.TextBox2.Text
                m_ODBC.UID = m_Editor.TextBox1.Text
                ' The record is written back to Tag so that the edit holds even if ODBCConnection
                ' is a value type and the local is a copy.
                m_Node.Tag = m_ODBC

            End If
            m_Editor.Dispose()
            m_Editor = Nothing

        End If
    End Sub

    Private Sub TreeView2_AfterSelect(sender As System.Object, e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView2.AfterSelect
        ' Fills the rename box with the selected name; butODBCName applies whatever is typed
        ' there.
        txtODBC.Text = e.Node.Text
    End Sub

    Private Sub butODBCName_Click(sender As System.Object, e As System.EventArgs) Handles butODBCName.Click
        If TreeView2.SelectedNode Is Nothing Then
        Else
            Dim m_Node As TreeNode = TreeView2.SelectedNode, m_ODBC As ODBCConnection = CType(m_Node.Tag, modGeoSyncGo.ODBCConnection)
            ' Renames both the record and the node label, then stores the record back in Tag so
            ' the close handler saves the new name.
            m_ODBC.Name = txtODBC.Text
            m_Node.Text = m_ODBC.Name
            m_Node.Tag = m_ODBC
        End If
    End Sub

    Private Sub Button8_Click(sender As System.Object, e As System.EventArgs) Handles Button8.Click
        Dim fileDialog As New FolderBrowserDialog()
        If fileDialog.ShowDialog() <> System.Windows.Forms.DialogResult.Cancel Then
            Dim strPath As String = fileDialog.SelectedPath
            strPath = strPath.Replace("\", "/")
            strPath = "File://" & strPath

            txtCustomProvider.Text = strPath

        End If
        fileDialog.Dispose()
        fileDialog = Nothing

    End Sub

    Private Sub Button9_Click(sender As System.Object, e As System.EventArgs) Handles Button9.Click
        Dim fileDialog As New FolderBrowserDialog()
        If fileDialog.ShowDialog() <> System.Windows.Forms.DialogResult.Cancel Then
            txtDropBoxPath.Text = fileDialog.SelectedPath
            ' The selected path is saved to the registry at once.
            SaveSetting("GeoSyncGo", "Preferences", "LocalCloudSharePath", txtDropBoxPath.Text)

        End If
        fileDialog.Dispose()
        fileDialog = Nothing
    End Sub

    Private Sub Button11_Click(sender As System.Object, e As System.EventArgs) Handles Button11.Click
        txtUserMediaFolder.Text = ""
        ' Clearing the box and saving an empty string removes the per-user media folder setting.
        SaveSetting("GeoSyncGo", "Preferences", "RootMediaPathUser", txtUserMediaFolder.Text)
    End Sub

    Private Sub Button10_Click(sender As System.Object, e As System.EventArgs) Handles Button10.Click
        Dim fileDialog As New FolderBrowserDialog()
        If fileDialog.ShowDialog() <> System.Windows.Forms.DialogResult.Cancel Then
            txtUserMediaFolder.Text = fileDialog.SelectedPath
            SaveSetting("GeoSyncGo", "Preferences", "RootMediaPathUser", txtUserMediaFolder.Text)
        End If
        fileDialog.Dispose()
        fileDialog = Nothing

    End Sub

    Private Sub frmPreferences_LostFocus(sender As Object, e As System.EventArgs) Handles Me.LostFocus

    End Sub

    Private Sub txtArcGISService_DropDown(sender As Object, e As System.EventArgs) Handles txtArcGISService.DropDown

        ' Without a connection the list keeps its current items and the wait cursor is never
        ' shown.
        If modGeoSyncGo.g_Blob.IsConnected = False Then Exit Sub

        Try
            txtArcGISService.Items.Clear()
            Me.Cursor = Cursors.WaitCursor
            ' The fetched list is kept in m_Maps so SelectedIndexChanged can look up the
            ' attribution of the chosen entry.
            Dim mMaps As List(Of GeoSyncGo.GoMaps) = modGeoSyncGo.g_Blob.QueryGoMaps("ixtavik")
            m_Maps = mMaps
            For Each ms As GeoSyncGo.GoMaps In mMaps
                Dim strTemp As String = ms.URL
                ' Rewrites tile placeholders into format slots: {z}->{0}, {y}->{1}, {x}->{2}, and
                ' the subdomain {s}->"1". For example, ".../{s}/{z}/{x}/{y}.png" becomes
                ' ".../1/{0}/{2}/{1}.png".
                strTemp = strTemp.Replace("$", "")
                strTemp = strTemp.Replace("{z}", "{0}")
                strTemp = strTemp.Replace("{x}", "{2}")
                strTemp = strTemp.Replace("{y}", "{1}")
                strTemp = strTemp.Replace("{Z}", "{0}")
                strTemp = strTemp.Replace("{X}", "{2}")
                strTemp = strTemp.Replace("{Y}", "{1}")
                strTemp = strTemp.Replace("{S}", "1")
                strTemp = strTemp.Replace("{s}", "1")

                ' The rewritten URL is stored back on the map so it matches the combo text in
                ' SelectedIndexChanged.
                ms.URL = strTemp
                txtArcGISService.Items.Add(strTemp)
            Next
        Catch ex As Exception

        End Try
        ' Reset outside the Try, so the cursor returns to normal after a failed query as well.
        Me.Cursor = Cursors.Default


    End Sub

    Private Sub txtArcGISService_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles txtArcGISService.SelectedIndexChanged
        Try
            For Each ms As GeoSyncGo.GoMaps In m_Maps
                ' Matches case-insensitively on the rewritten URL; if several entries match, the
                ' last one's attribution is kept. A SelectedIndex of -1 throws, and the Catch
                ' leaves the credits text as it was.
                If ms.URL.ToLower = txtArcGISService.Items(txtArcGISService.SelectedIndex).ToString.ToLower Then
                    txtCustomCredits.Text = ms.Attribution
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub
End Class
