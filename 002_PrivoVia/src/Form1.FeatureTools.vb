' Handles Form1's menu, toolbar and tree events that open helper forms, switch the map's basemap,
' add and edit features on the active layer, clear layer filters, build feature reports and
' download cloud media. Most handlers work through shared globals such as g_MapForm, g_Form,
' g_LinkObject and g_Blob, and read preferences with GetSetting under "GeoSyncGo"/"Preferences".
' Each of the three WithEvents fields holds one modeless form: it is created on the first request
' and set to Nothing by its close handler, so the next request makes a fresh one. Media download
' runs on m_WorkerGetMedia, which m_TimerGetMedia starts and whose completion handler re-arms the
' timer, giving a repeating cycle. Feature add and edit can pause the map's refresh before the
' data is changed.
Imports System.IO
Imports GMap.NET
Imports GMap.NET.MapProviders
Imports GMap.NET.WindowsForms
Imports System.Xml
Imports PrivoVia.GeoSyncGo

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Media monitor window, created by MediaMonitoringToolStripMenuItem_Click and cleared in
    ''' m_MediaMonitor_FormClosed, so at most one is open.
    ''' </summary>
    Private WithEvents m_MediaMonitor As frmMediaMonitor
    ''' <summary>
    ''' Container management window, reused while it exists and reset to Nothing on close so
    ''' tlAdmin_Click builds a new one afterwards.
    ''' </summary>
    Private WithEvents m_Admin As frmManageContainers
    ''' <summary>
    ''' ODBC update monitor, set only by ReportMonitoringToolStripMenuItem_Click and cleared,
    ''' together with g_FMonitor, when it closes.
    ''' </summary>
    Private WithEvents fMonitor As frmAutoODBCUpdate

    ''' <summary>
    ''' Opens the map's current centre (MainMap.Position latitude and longitude) in a web map chosen
    ''' by the clicked node's Name. Node names with no call beneath them do nothing, and any error
    ''' is swallowed.
    ''' </summary>
    Private Sub treeLinks_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles treeLinks.NodeMouseClick
        Try

            Dim clsWeb As New clsWebLinks
            Select Case e.Node.Name
                Case "google"
                    clsWeb.GoogleMaps(g_MapForm.MainMap.Position.Lat, g_MapForm.MainMap.Position.Lng)
                Case "mapquest"
                    clsWeb.MapQuest(g_MapForm.MainMap.Position.Lat, g_MapForm.MainMap.Position.Lng)
                Case "bing"

            End Select
        Catch ex As Exception

        End Try
    End Sub

    Private Sub CheckforUpdates_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckforUpdates.Click
        ' Modal, so the form is disposed by hand once ShowDialog returns; WinForms does not
        ' dispose a form shown with ShowDialog when it closes.
        Dim frmCheck As New frmCheckforUpdate
        frmCheck.ShowDialog()
        frmCheck.Dispose()
        frmCheck = Nothing
    End Sub

    Private Sub tlAdmin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlAdmin.Click
        Try
            ' While a form already exists, a click reuses that instance rather than creating a
            ' second one.
            If m_Admin Is Nothing Then
                m_Admin = New frmManageContainers
            End If
            m_Admin.StartPosition = FormStartPosition.CenterScreen
            m_Admin.Show(Me)

        Catch ex As Exception

        End Try
    End Sub

    Private Sub m_Admin_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles m_Admin.FormClosed
        ' Disposing and clearing the field lets tlAdmin_Click build a new form next time;
        ' otherwise the field would still point at the closed form.
        m_Admin.Dispose()
        m_Admin = Nothing
    End Sub

    Private Sub butPostMessage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butPostMessage.Click
        Try

        Catch ex As Exception
            g_Form.ShowMessage2(False, "Error occurred. " & ex.Message)
        End Try
    End Sub

    Private Sub MenuPreferences_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuPreferences.Click

    End Sub

    Private Sub mnuModifyPreferences_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuModifyPreferences.Click
        Dim frmPref As New frmPreferences
        frmPref.ShowDialog(Me)
        frmPref.Dispose()
        frmPref = Nothing
    End Sub

    ''' <summary>
    ''' Shows the media of the current linked feature, looked up by its MUIDG, in a modal dialog
    ''' over g_Form. With no linked feature nothing happens.
    ''' </summary>
    Private Sub butCollectMedia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCollectMedia.Click
        Try
            If g_LinkObject Is Nothing Then Exit Sub
            Dim fLinkMedia As New frmLinkMedia
            ' The media list is loaded before ShowDialog, so the form already has its files when
            ' it opens.
            fLinkMedia.GetMediaFiles(g_LinkObject.MUIDG)
            fLinkMedia.StartPosition = FormStartPosition.CenterParent
            fLinkMedia.ShowDialog(g_Form)
            fLinkMedia.Dispose()
            fLinkMedia = Nothing
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Switches the map's tile source and the GMap.NET access mode by combo position. Index 0 uses
    ''' EmptyProvider from cache only, 1 uses cached project tiles from cache only, and 2 uses
    ''' streets from server and cache. Any other index changes only the zoom range set below.
    ''' </summary>
    Private Sub cboBasemap_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboBasemap.SelectedIndexChanged
        Try

            ' Read up front but used only by the cached-projects case. A nonexistent folder there
            ' falls back to ProjectCache under g_RootWebIDPath.
            Dim strCache As String = GetSetting("GeoSyncGo", "Preferences", "DefaultProjectCache", "")
            If Not (g_MapForm Is Nothing) Then

                Select Case cboBasemap.SelectedIndex
                    Case 0 'no basemap
                        g_MapForm.HideMapProviderButtons(True)
                        ' CacheOnly keeps GMap.NET from fetching tiles over the network, so only
                        ' tiles already under CacheLocation are drawn.
                        GMaps.Instance.Mode = AccessMode.CacheOnly
                        If g_IsManager Then
                            g_MapForm.MainMap.CacheLocation = g_RootWebIDPath & "\WebCache\"
                        Else
                            g_MapForm.MainMap.CacheLocation = g_RootWebIDPath & "\WebCache\"
                        End If
                        g_MapForm.MainMap.MapProvider = EmptyProvider.Instance
                    Case 1 'cached projects
                        ' The custom-map button is passed as sender, with a fresh EventArgs, as if
                        ' that button had been clicked.
                        g_MapForm.ChangeMapProvider(g_MapForm.butMapCustom, New EventArgs)
                        g_MapForm.HideMapProviderButtons(True)
                        GMaps.Instance.Mode = AccessMode.CacheOnly
                        If IO.Directory.Exists(strCache) Then
                            g_MapForm.MainMap.CacheLocation = CheckforSlash(strCache)
                        Else
                            g_MapForm.MainMap.CacheLocation = g_RootWebIDPath & "\ProjectCache\"
                        End If
                    Case 2 'Streets
                        g_MapForm.ChangeMapProvider(g_MapForm.butMapStreet, New EventArgs)
                        g_MapForm.HideMapProviderButtons(False)
                        ' ServerAndCache fetches tiles missing from CacheLocation from the
                        ' provider and stores them there.
                        GMaps.Instance.Mode = AccessMode.ServerAndCache
                        If g_IsManager Then
                            g_MapForm.MainMap.CacheLocation = g_RootWebIDPath & "\WebCache\"
                        Else
                            g_MapForm.MainMap.CacheLocation = g_RootWebIDPath & "\WebCache\"
                        End If
                    Case 3

                End Select

                ' Runs after every selection, whichever case ran. Val turns an empty or
                ' non-numeric setting into 0.
                g_MapForm.MainMap.MaxZoom = CInt(Val(GetMapSetting("maxzoomlevel", "")))
                g_MapForm.MainMap.MinZoom = 1
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Adding a feature needs an ODBC layer. The manager reads RefreshODBCLayers and other users
    ''' read RefreshODBCLayers2. Only when that preference is "true" is g_IsValidODBCLayer consulted
    ''' and the map refresh stopped; otherwise the add is refused with a message.
    ''' </summary>
    Private Sub butAddMapFeature_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAddMapFeature.Click
        Dim blnValidODBC As Boolean = False
        If g_IsManager Then
            ' The default CStr(False) is "False", so a missing setting lowercases to "false" and
            ' fails the test.
            If GetSetting("GeoSyncGo", "Preferences", "RefreshODBCLayers", CStr(False)).ToLower = "true" Then
                blnValidODBC = g_IsValidODBCLayer
                g_MapForm.StopRefresh()
            Else
                blnValidODBC = False
            End If
        Else
            If GetSetting("GeoSyncGo", "Preferences", "RefreshODBCLayers2", CStr(False)).ToLower = "true" Then
                blnValidODBC = g_IsValidODBCLayer
                g_MapForm.StopRefresh()
            Else
                blnValidODBC = False
            End If
        End If

        If blnValidODBC = False Then
            g_Form.ShowMessage2(False, "ODBC not connected. Cannot add feature.")
            Exit Sub
        End If


        ' The refresh stopped above is forced once the feature is added, so the map shows it.
        g_MapForm.AddODBCFeature()
        g_MapForm.ForceRefresh()

    End Sub

    ''' <summary>
    ''' Resets every filter input first, then calls SearchLayer2 with the "clear" command. It passes
    ''' those freshly reset values, so the search sees empty text and all area options off.
    ''' </summary>
    Private Sub butClearFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butClearFilter.Click
        Me.txtFilter.Text = ""
        Me.chkUseFilterPolygon.Checked = False
        Me.chkUseFilterRadius.Checked = False
        Me.chkOnScreen.Checked = False
        If Not g_MapForm.GetActiveDS Is Nothing Then
            Cursor = Cursors.WaitCursor
            ShowWorking(True, "Clearing Filter")
            ' DoEvents lets the working indicator and wait cursor paint before the search blocks
            ' the UI thread.
            My.Application.DoEvents()
            g_MapForm.SearchLayer2(Me.cboColumn.SelectedItem, "clear", Me.txtFilter.Text, Me.chkOnScreen.Checked, Me.chkUseFilterPolygon.Checked, Me.chkUseFilterRadius.Checked, False, False)
            ShowWorking(False, "")
            Cursor = Cursors.Default
        End If
        ' Runs even when there is no active dataset, so the filtered flag always ends up
        ' unchecked.
        g_MapForm.GsLayerisFiltered.Checked = False

    End Sub

    ''' <summary>
    ''' Takes the selected feature's FID from the attribute grid and opens frmEditFeature modally.
    ''' After a save it rebuilds the Field/Value grid from the active dataset's row. The grid's
    ''' source is a table of name/value rows, and the row whose first cell is "fid" (any case)
    ''' supplies the FID.
    ''' </summary>
    Private Sub butEditMapFeature_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butEditMapFeature.Click
        Try
            Dim strLayer As String = Me.treeLayers.SelectedNode.Text
            Dim ds As DataSet = g_MapForm.GetActiveDS
            Dim intCurrentFID As Integer = -1
            Dim blnValidODBC As Boolean = False
            Dim blnEditonServer As Boolean = False
            Dim dt As DataTable = DataGridView1.DataSource

            For Each _r As DataRow In dt.Rows
                If _r(0).ToString.ToLower = "fid" Then
                    ' The FID is later used as a row index into the active dataset's first table,
                    ' so the two must refer to the same row.
                    intCurrentFID = _r(1)
                    Exit For
                End If
            Next


            ' When no "fid" row is found, intCurrentFID stays -1 and the edit is skipped.
            If intCurrentFID < 0 Then Exit Sub

            Dim f_Edit As New frmEditFeature
            If g_IsManager Then
                ' Same ODBC test as butAddMapFeature_Click. Its result tells frmEditFeature
                ' whether the edit goes through ODBC.
                If GetSetting("GeoSyncGo", "Preferences", "RefreshODBCLayers", CStr(False)).ToLower = "true" Then
                    blnValidODBC = g_IsValidODBCLayer
                    g_MapForm.StopRefresh()
                Else
                    blnValidODBC = False
                End If
            Else
                If GetSetting("GeoSyncGo", "Preferences", "RefreshODBCLayers2", CStr(False)).ToLower = "true" Then
                    blnValidODBC = g_IsValidODBCLayer
                    g_MapForm.StopRefresh()
                Else
                    blnValidODBC = False
                End If
            End If



            f_Edit.LoadFeature(ds, intCurrentFID, blnValidODBC)
            f_Edit.ShowDialog()
            ' SaveGrid comes from the edit form. When it is False the displayed grid is left
            ' unchanged.
            If f_Edit.SaveGrid = True Then
                If Not blnValidODBC Then
                    ' Without ODBC, the layer is saved locally before its edited row is read back.
                    g_MapForm.SaveActiveDSLayer()
                    Dim drx As DataRow = g_MapForm.GetActiveDS.Tables(0).Rows(intCurrentFID)
                    Dim ds_Results As New DataSet
                    Dim strMUID As String = ""

                    ds_Results.Tables.Add("results")
                    ds_Results.Tables(0).Columns.Add("Field", GetType(System.String))
                    ds_Results.Tables(0).Columns.Add("Value", GetType(System.String))

                    ' Each column becomes one Field/Value row; for example, columns FID, NAME and
                    ' MUID_G give three rows. DBNull shows as empty text, and the MUID_G value is
                    ' passed to FillDisplayGrid.
                    For i As Integer = 0 To g_MapForm.GetActiveDS.Tables(0).Columns.Count - 1
                        Dim dr As DataRow = ds_Results.Tables(0).Rows.Add
                        dr(0) = drx.Table.Columns(i).Caption
                        If dr(0).ToString.ToUpper = "MUID_G" Then strMUID = drx(i)
                        If Not IsDBNull(drx(i)) Then
                            dr(1) = drx(i) 'value
                        Else
                            dr(1) = ""
                        End If
                    Next
                    FillDisplayGrid(ds_Results, g_MapForm.GsLayer, strMUID)
                Else
                    ' ODBC case: the grid is rebuilt the same way, without a local save.
                    Dim drx As DataRow = g_MapForm.GetActiveDS.Tables(0).Rows(intCurrentFID)
                    Dim ds_Results As New DataSet
                    Dim strMUID As String = ""

                    ds_Results.Tables.Add("results")
                    ds_Results.Tables(0).Columns.Add("Field", GetType(System.String))
                    ds_Results.Tables(0).Columns.Add("Value", GetType(System.String))

                    For i As Integer = 0 To g_MapForm.GetActiveDS.Tables(0).Columns.Count - 1
                        Dim dr As DataRow = ds_Results.Tables(0).Rows.Add
                        dr(0) = drx.Table.Columns(i).Caption
                        If dr(0).ToString.ToUpper = "MUID_G" Then strMUID = drx(i)
                        If Not IsDBNull(drx(i)) Then
                            dr(1) = drx(i) 'value
                        Else
                            dr(1) = ""
                        End If
                    Next
                    FillDisplayGrid(ds_Results, g_MapForm.GsLayer, strMUID)
                End If
            End If
            f_Edit.Dispose()
            f_Edit = Nothing
            g_MapForm.RestartRefresh()

        Catch ex As Exception

        End Try
    End Sub

    Private Sub TreeView1_BeforeExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles TreeView1.BeforeExpand

    End Sub

    ''' <summary>
    ''' Shows the screen of the selected node (its clsScreen1 tag) in the right-hand panel of
    ''' SplitContainer1, as the support start does, and hides the screen shown before. A node
    ''' without a screen changes nothing.
    ''' </summary>
    Private Sub TreeView1_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        Try
            Dim tScreen As clsScreen1 = TryCast(e.Node.Tag, clsScreen1)
            If tScreen Is Nothing Then Exit Sub
            ' Hiding only a different screen avoids hiding and then reshowing the same screen when
            ' its node is selected again.
            If Not m_ActiveScreen Is Nothing AndAlso Not m_ActiveScreen Is tScreen Then
                m_ActiveScreen.ScreenVisible(False)
            End If
            Me.m_ActiveScreen = tScreen
            Dim tpanel As Panel = m_ActiveScreen.GetScreen
            If Not tpanel Is Nothing Then
                ' Reparenting moves the screen's panel into Panel2. BringToFront puts it above
                ' panels left there by earlier screens.
                tpanel.Parent = Me.SplitContainer1.Panel2
                tpanel.BringToFront()
            End If
            m_ActiveScreen.ScreenVisible(True)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Assembles a report in _Temp\Printing under g_RootData from the linked feature's dataset
    ''' (PrintFeature.xml with schema), a map image, the logo and the feature's images. The user
    ''' then picks the built-in Generic Report or an external *.goprint.exe found in
    ''' common\Printing. Nothing happens when no feature or dataset is linked.
    ''' </summary>
    Private Sub ReportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReportToolStripMenuItem.Click

        Try
            Dim strReportFolder As String = CheckforSlash(g_RootData) & "common\Printing"
            Dim strTempFolder As String = CheckforSlash(g_RootData) & "_Temp\Printing"
            CreateFolder(strReportFolder)
            strReportFolder = strReportFolder
            CreateFolder(strReportFolder)
            CreateFolder(strTempFolder)
            ClearFolder(strTempFolder)
            If Not g_LinkObject Is Nothing Then
                If Not g_LinkObject.DS Is Nothing Then
                    'create dataset
                    g_LinkObject.DS.WriteXml(strTempFolder & "\PrintFeature.xml", XmlWriteMode.WriteSchema)

                    'take screenshot of screen
                    g_MapForm.ExportMap(strTempFolder & "\1_Map.png")

                    'copy media files
                    If File.Exists(strReportFolder & "\genericlogo.png") Then
                        ' True lets the copy overwrite a logo already in the temp folder.
                        File.Copy(strReportFolder & "\genericlogo.png", strTempFolder & "\genericlogo.png", True)
                    End If


                    ' A feature without a media folder of its own has no images to copy.
                    Dim strFiles() As String = MediaMapFiles(g_LinkObject.MUIDG)
                    ' One counter numbers both image types in the order MediaMapFiles returns
                    ' them, for example 1_img1.png, 1_img2.jpg, 1_img3.png. The extension test is
                    ' case-insensitive, and other file types are skipped.
                    Dim i As Integer = 0
                    For Each s As String In strFiles
                        If s.ToLower.EndsWith(".png") Then
                            i = i + 1
                            File.Copy(s, strTempFolder & "\1_img" & i.ToString & ".png", True)
                        End If
                        If s.ToLower.EndsWith(".jpg") Then
                            i = i + 1
                            File.Copy(s, strTempFolder & "\1_img" & i.ToString & ".jpg", True)
                        End If
                    Next

                    'select report 
                    Dim f_pick As New frmPickTable
                    f_pick.Button2.Enabled = True
                    f_pick.Text = "Pick Feature Report..."
                    f_pick.ListBox1.Items.Add("Generic Report")
                    ' Each report executable adds one list entry. The entry text is later appended
                    ' to the report folder path to start that program.
                    Dim strFileNames() As String = System.IO.Directory.GetFiles(strReportFolder, "*.goprint.exe")
                    Dim s1 As String
                    Dim strTable As String
                    Dim strFolder As String
                    For Each s1 In strFileNames
                        GetFileName(s1, strTable, strFolder)
                        f_pick.ListBox1.Items.Add(strTable)
                        f_pick.Button2.Enabled = True
                    Next

                    ' "Generic Report" is always the first entry, so the list is never empty and
                    ' it is preselected.
                    If f_pick.ListBox1.Items.Count > 0 Then f_pick.ListBox1.SelectedIndex = 0
                    f_pick.ShowDialog()
                    If Not f_pick.Cancel Then
                        Try
                            If f_pick.ListBox1.SelectedItem = "Generic Report" Then
                                Dim f1 As New GarraNo.Form1
                                ' The generic report reads the same temp folder the files were
                                ' written to.
                                f1.ReportPath = CheckforSlash(g_RootData) & "_Temp\Printing"
                                f1.ShowDialog()
                                f1.Dispose()
                                f1 = Nothing
                            Else
                                Dim p As New Process
                                ' The external report program receives the temp folder path as its
                                ' command-line argument.
                                Process.Start(strReportFolder & "\" & f_pick.ListBox1.SelectedItem, CheckforSlash(g_RootData) & "_Temp\Printing")
                                p.WaitForExit()
                            End If

                        Catch ex As Exception

                        End Try

                    End If

                    f_pick.Dispose()
                    f_pick = Nothing


                End If
            End If
        Catch ex As Exception
            g_Form.ShowMessage2(False, ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Puts Panel1 back under fMonitor so it belongs to the form when the form is disposed. The
    ''' form's processes are then closed, and both fMonitor and g_FMonitor are cleared so a new
    ''' monitor can be opened.
    ''' </summary>
    Private Sub fMonitor_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles fMonitor.FormClosing
        Try
            fMonitor.Panel1.Parent = fMonitor
            fMonitor.CloseProcesses()
            fMonitor.Dispose()
            fMonitor = Nothing
            g_FMonitor = Nothing
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ReportMonitoringToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReportMonitoringToolStripMenuItem.Click
        ' A click while the monitor is open does nothing; it does not bring the window forward.
        If fMonitor Is Nothing Then
            fMonitor = New frmAutoODBCUpdate
            ' LoadTable runs before Show, so the table is filled when the window appears.
            fMonitor.LoadTable()
            fMonitor.Show()
        End If
    End Sub

    ''' <summary>
    ''' Runs on the worker thread. When AutoSyncCloudMedia (default "True") is on and blob storage
    ''' is connected, it lists the folders under the "lm" prefix. Each blob not yet present locally
    ''' is downloaded into a subfolder of g_RootMediaMapFolder with the same name, and every attempt
    ''' is logged in g_MediaLog.
    ''' </summary>
    Private Sub m_WorkerGetMedia_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles m_WorkerGetMedia.DoWork
        Dim sAutoSync As String = GetSetting("GeoSyncGo", "Preferences", "AutoSyncCloudMedia", "True")
        If sAutoSync.ToLower <> "true" Then Exit Sub
        If Not g_Blob.IsConnected Then Exit Sub
        Try
            Dim stRoot As String = CheckforSlash(g_RootMediaMapFolder)
            If Not IO.Directory.Exists(stRoot) Then Exit Sub
            Dim strFolders As List(Of String) = g_Blob.QueryBlobsFolders("lm") 'get local media blobs
            For Each s As String In strFolders
                If Not e.Cancel Then
                    CreateFolder(stRoot & s)
                    Dim _list As List(Of GoCloudBlob) = g_Blob.QueryBlobs("lm/" & s) 'get local media blobs
                    For Each _blob As GoCloudBlob In _list
                        Dim sName As String = _blob.Name
                        ' Only missing files are fetched. A local file with the same name is never
                        ' replaced, whatever its content.
                        If Not File.Exists(stRoot & s & "\" & sName) Then 'does not exist locally
                            sName = _blob.Name
                            ' The log row is added with success False before the download and
                            ' updated once the result is known. AcceptChanges then marks the row
                            ' unchanged.
                            Dim dataRowLog As DataRow = g_MediaLog.Tables(0).Rows.Add
                            dataRowLog("logtime") = Date.Now
                            dataRowLog("folder") = s 'the muid
                            dataRowLog("name") = sName
                            dataRowLog("size") = _blob.Blob.Attributes.Properties.Length
                            dataRowLog("success") = False
                            If g_Blob.DownloadTo("lm/" & s, sName, stRoot & s) Then
                                dataRowLog("success") = True
                            Else
                                dataRowLog("success") = False
                            End If
                            dataRowLog.AcceptChanges()
                        End If
                    Next
                Else
                    Exit Sub
                End If
            Next

            Dim blnUploadMedia As Boolean = False

            'upload media
            If blnUploadMedia = True Then
                For Each d As String In System.IO.Directory.GetDirectories(stRoot)
                    If Not e.Cancel Then
                        Dim stFolder As String
                        Dim strName As String
                        GetFileName(d, stFolder, strName)
                        For Each m As String In System.IO.Directory.GetFiles(d)
                            If m.ToLower.EndsWith(".del") Then

                            ElseIf m.ToLower.EndsWith(".gomedia.txt") Then

                            Else
                                Dim ff As New FileInfo(m)
                                If ff.Length < 10000000 Then
                                    If Not g_Blob.BlobExists("lm/" & stFolder, ff.Name) Then
                                        g_Blob.UploadTo("lm/" & stFolder, m, "") 'upload
                                    Else
                                    End If
                                End If
                                ff = Nothing
                            End If
                        Next
                    Else
                        Exit Sub
                    End If
                Next
            End If
            GC.Collect()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Turns the status label green. Unless the run was cancelled or g_Blob.GoUser is Nothing, it
    ''' re-enables the timer, so downloads repeat once per timer interval.
    ''' </summary>
    Private Sub m_WorkerGetMedia_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles m_WorkerGetMedia.RunWorkerCompleted
        LabelSyncMedia.BackColor = Color.Green
        If e.Cancelled OrElse g_Blob.GoUser Is Nothing Then
        Else
            If Not m_TimerGetMedia Is Nothing Then m_TimerGetMedia.Enabled = True
        End If
    End Sub

    Private Sub m_TimerGetMedia_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_TimerGetMedia.Tick
        ' The timer is disabled on each tick so only one pass runs at a time; the completion
        ' handler re-enables it. The label is red while the worker runs and green when it is idle.
        m_TimerGetMedia.Enabled = False
        LabelSyncMedia.BackColor = Color.Green
        If m_WorkerGetMedia Is Nothing Then
        Else
            If Not m_WorkerGetMedia.IsBusy Then
                LabelSyncMedia.BackColor = Color.Red
                m_WorkerGetMedia.RunWorkerAsync()
            End If
        End If
    End Sub

    Private Sub MediaMonitoringToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MediaMonitoringToolStripMenuItem.Click
        ' Like the ODBC monitor, a click while the window is open does nothing.
        If m_MediaMonitor Is Nothing Then
            m_MediaMonitor = New frmMediaMonitor
            m_MediaMonitor.Show()
        End If
    End Sub

    Private Sub m_MediaMonitor_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles m_MediaMonitor.FormClosed
        Try
            ' Disposes the closed window and clears the field so the menu item can open a new one.
            m_MediaMonitor.Dispose()
            m_MediaMonitor = Nothing
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs only when Damage_initialreport2.exe exists under common\EM. The user picks "User" or a
    ''' g_ODBCList connection and enters DSN, UID and PWD. These form a string such as
    ''' "DSN=x;UID=y;PWD=z;", which goes through GetConnectionString and is passed to the program as
    ''' its command line.
    ''' </summary>
    Private Sub InitialDamageReportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InitialDamageReportToolStripMenuItem.Click
        Dim strExe As String = CheckforSlash(g_RootData) & "common\EM\Damage_initialreport2.exe"
        If IO.File.Exists(strExe) Then
            Dim strCS As String = ""
            Dim conn As ODBCConnection
            Dim fOdbc As New frmODBC
            Dim dt1 As DataTable = Nothing
            Dim dt2 As DataTable = Nothing
            Dim strMUID As String = ""
            Dim strCity As String = ""
            Dim strCounty As String = ""
            fOdbc.ComboBox2.Items.Clear()
            fOdbc.ComboBox2.Items.Add("User")
            For Each conn In g_ODBCList
                fOdbc.ComboBox2.Items.Add(conn.Name)
            Next
            ' "User" sits at index 0, so it is the default choice.
            fOdbc.ComboBox2.SelectedIndex = 0
            fOdbc.ShowDialog()
            If Not fOdbc.Cancel Then
                ' Only the dialog's fields go into the string; the combo selection sets just Name.
                conn.Name = fOdbc.ComboBox2.Text
                conn.DSN = fOdbc.txtDSN.Text
                conn.UID = fOdbc.TextBox1.Text
                conn.PWD = fOdbc.TextBox2.Text
                conn.CS = "DSN=" & conn.DSN & ";UID=" & conn.UID & ";PWD=" & conn.PWD & ";"
                fOdbc.Dispose()
                fOdbc = Nothing
                strCS = GetConnectionString(conn.CS)
                'start process
                Process.Start(strExe, strCS)
            Else

                fOdbc.Dispose()
                fOdbc = Nothing
            End If

        End If

    End Sub


End Class
