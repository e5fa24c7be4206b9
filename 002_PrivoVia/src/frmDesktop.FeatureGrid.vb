' Switching projects loads the chosen project's map, search settings and tools. Showing an
' identified feature fills the attribute grid and turns the feature buttons on or off. The report
' button then opens the report dialog for that feature. The project handler logs on, builds a new
' frmMap and docks its Panel1 into SplitContainer1.Panel2, then publishes the form as g_MapForm.
' FillDisplayGrid relies on that form and stores the feature's id, layer and location in
' g_LinkObject. butCreateReport_Click later reads g_LinkObject to build the report header, so the
' report buttons are enabled only after a non-null fill.
Imports System.IO
Imports System.Xml
Imports PrivoVia.GeoSyncGo
Imports PrivoVia.DatabaseHelper
Imports System.Data.SQLite


Partial Public Class frmDesktop
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on every project selection. Report and messaging buttons stay disabled until
    ''' FillDisplayGrid receives a feature.
    ''' </summary>
    Private Sub cboProjects_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As EventArgs) Handles cboProjects.SelectedIndexChanged

        Me.butReport.Enabled = False
        Me.butCreateReport.Enabled = False
        Me.butMessaging.Enabled = False
        Me.panGs.Visible = False
        labProject.Text = "Project"

        If cboProjects.SelectedIndex >= 0 Then
            Try

                ' A missing or failing default symbol setting selects the first symbol entry
                ' instead.
                cboSym.Text = GetMapSetting("DefaultSymbol", "")

            Catch ex As Exception
                cboSym.SelectedIndex = 0
            End Try
            g_SharedProject = False
            ' The project type is compared in lower case, so "Shared" and "SHARED" both count as
            ' shared and set g_SharedProject.
            If m_Projects(cboProjects.SelectedIndex).ProjectType.ToLower = "shared" Then
                g_SharedProject = True
                labProject.Text = "Shared: " & m_Projects(cboProjects.SelectedIndex).GoProjectID()
                If m_Projects(cboProjects.SelectedIndex).WebID = m_Projects(cboProjects.SelectedIndex).WebID Then


                    ShowWorkingGo(True, "Loading Map...")
                    Application.DoEvents()
                    Logon(m_Projects(cboProjects.SelectedIndex).GoUID(), m_Projects(cboProjects.SelectedIndex).GoProjectID())

                End If
            Else
                ShowWorkingGo(True, "Loading Map...")
                Application.DoEvents()
                labProject.Text = "Private: " & m_Projects(cboProjects.SelectedIndex).GoProjectID()
                Logon(m_Projects(cboProjects.SelectedIndex).GoUID(), m_Projects(cboProjects.SelectedIndex).GoProjectID())
            End If
            ' The previous map form's Panel1 still sits in this form's splitter. It is moved back
            ' to its own form before Close and Dispose, so it leaves the splitter together with
            ' the old map form.
            If Not m_fmap Is Nothing Then
                m_fmap.Panel1.Parent = m_fmap
                m_fmap.Close()
                m_fmap.Dispose()
                m_fmap = Nothing
            End If
            lblWelcome.Visible = False
            lblWelcome2.Visible = False
            PictureBox1.Visible = False
            ' Preferences and project settings are loaded before the new map form is built.
            ' g_RootWebIDPath, passed to the dashboard here, is used below for the search files.
            LoadManagerPreferences99()
            LoadProjectSettings()
            If Not m_Dashboard Is Nothing Then m_Dashboard.SetWebIDPath(g_RootWebIDPath)

            ' The map form is shown once, its Panel1 is moved into SplitContainer1.Panel2 and the
            ' form is hidden. Only its panel stays visible inside this window. g_MapForm must be
            ' set here because FillDisplayGrid and the report handler call it.
            m_fmap = New frmMap
            m_fmap.ToolStrip1.ImageScalingSize = New System.Drawing.Size(24, 24)

            m_fmap.ShowInTaskbar = False
            m_fmap.Show()
            g_MapForm = m_fmap
            m_fmap.Panel1.Parent = SplitContainer1.Panel2
            m_fmap.Hide()
            txtAddressSearch.Tag = Nothing
            Dim varActive As String = Nothing
            ' Reads the geosearch settings table. A source not starting with "<" is copied over
            ' the project's AddressGeoSearch.gse. Its projection goes into txtAddressSearch.Tag.
            ' If the table or its first row is missing, the Catch leaves Tag and varActive as
            ' Nothing.
            Try
                Dim varSearchDS As DataTable = GetMapSettingDS.Tables("geosearch")
                Dim varSource As String = varSearchDS.Rows(0).Item("source")
                If varSource.StartsWith("<") = False Then
                    File.Copy(varSource, CheckforSlash(g_RootWebIDPath) & "GeoSearchLayers\AddressGeoSearch.gse", True)
                End If

                txtAddressSearch.Tag = varSearchDS.Rows(0).Item("projection")


                varActive = varSearchDS.Rows(0).Item("active")
            Catch ex As Exception

            End Try

            ' With no geosearch settings, the search panel is shown if either search file is
            ' present in GeoSearchLayers.
            If txtAddressSearch.Tag Is Nothing Then


                If File.Exists(g_RootWebIDPath & "\GeoSearchLayers\AddressGeoSearch.gse") = True Then
                    panGs.Visible = True
                End If
                If File.Exists(g_RootWebIDPath & "\GeoSearchLayers\GeoSyncGO.search.xml") = True Then
                    panGs.Visible = True
                End If
            Else
                ' With settings present, only an "active" value of "true", in any case, shows the
                ' panel.
                If varActive IsNot Nothing AndAlso varActive.ToLower = "true" Then
                    panGs.Visible = True
                Else
                    panGs.Visible = False
                End If
            End If

            If g_ProjectLogin = True Then

            Else
                If g_SharedProject = False Then
                    DeployLocalDB()
                End If

            End If
            ' A project-login session disables account, device, project, tool, layer-build and
            ' workflow commands. A normal session enables them.
            ManageAccountToolStripMenuItem.Enabled = Not g_ProjectLogin
            ManageDevicesToolStripMenuItem.Enabled = Not g_ProjectLogin
            AddNewProjectToolStripMenuItem.Enabled = Not g_ProjectLogin
            ToolsToolStripMenuItem.Enabled = Not g_ProjectLogin
            butDevices.Enabled = Not g_ProjectLogin
            BuildGsGoLayersToolStripMenuItem.Enabled = Not g_ProjectLogin
            WorkFlowsToolStripMenuItem.Enabled = Not g_ProjectLogin
            WorkflowWizardToolStripMenuItem.Enabled = Not g_ProjectLogin
            butSearchAddress.Enabled = True
            butGetLayers.Enabled = True
            ' RunWorkerAsync throws if the worker is still busy from an earlier selection. That
            ' exception is swallowed, so the earlier run continues.
            m_WorkerTestDB.WorkerSupportsCancellation = True
            Try
                m_WorkerTestDB.RunWorkerAsync()
            Catch ex As Exception

            End Try

            ' Queued reports and media are sent only while the blob connection is up.
            If g_Blob.IsConnected Then
                SendUnsentReports()
                SendUnsentMedia()
            End If

        End If
        ' Runs even when nothing is selected, closing any "Loading Map..." indicator opened above.
        ShowWorkingGo(False, "")
    End Sub


    ''' <summary>
    ''' argDS holds one table whose first column is the field name and second the value. gsName is
    ''' the layer name, with "location" handled apart. argMUIDG is the feature id kept in
    ''' g_LinkObject and g_MS4. Passing Nothing clears the link and disables the feature tools.
    ''' </summary>
    Friend Sub FillDisplayGrid(ByVal argDS As DataSet, ByVal gsName As String, ByVal argMUIDG As String)
        modGeoSyncGo.ShowWaitCursor(True)

        Try
            If Not argDS Is Nothing Then
                ' When a different feature id arrives, the link object is reset before the new
                ' values are written. For the same id, its other state is kept.
                If g_LinkObject.MUIDG <> argMUIDG Then
                    g_LinkObject.ResetLinkObject()
                Else
                    If gsName.ToLower <> "location" Then

                    End If
                End If
                g_LinkObject.DS = argDS
                g_LinkObject.LinkSource = gsName
                g_LinkObject.MUIDG = argMUIDG
                Dim varXML2 As GoXMLHandler = New GoXMLHandler
                ' Val turns the y1/x1 text into numbers. Non-numeric text gives 0, and a leading
                ' number like "12abc" gives 12.
                g_LinkObject.Latitude = Val(varXML2.GetXMLValue2(argDS.Tables(0), "y1"))
                g_LinkObject.Longitude = Val(varXML2.GetXMLValue2(argDS.Tables(0), "x1"))

                g_LinkObject.Address = varXML2.GetXMLValue2(argDS.Tables(0), "address")
                g_LinkObject.State = varXML2.GetXMLValue2(argDS.Tables(0), "state")
                g_LinkObject.City = varXML2.GetXMLValue2(argDS.Tables(0), "city")
                g_LinkObject.Source = varXML2.GetXMLValue2(argDS.Tables(0), "addresssource")
                g_LinkObject.Country = varXML2.GetXMLValue2(argDS.Tables(0), "country")
                Me.butReport.Enabled = True
                butCreateReport.Enabled = True
                butMessaging.Enabled = True

            Else
                g_LinkObject.ResetLinkObject()

                Me.butReport.Enabled = False
                butCreateReport.Enabled = False
                butMessaging.Enabled = False
            End If

            ' Counters and navigation are cleared first. Only the non-null branch sets them again
            ' from the map form's marker list.
            txtFeatureCnt.Text = 0
            txtIndex.Text = 0

            butPrev.Enabled = False
            butNext.Enabled = False
            butLinkedMedia.Enabled = False
            butRelates.Enabled = False
            EditFeatureMenuItem.Enabled = False
            MS4GISToolStripMenuItem.Enabled = False
            MoveFeatureToolStripMenuItem.Enabled = False
            g_MapForm.ClearMapMedia(True)
            g_MS4.ActiveMS4Feature = ""
            g_MS4.ActiveID = argMUIDG


            With DataGridView1
                .AllowUserToAddRows = False
                .RowHeadersVisible = False
            End With

            ToolStripLabel2.Text = "ID"
            ' DataSource, rows and columns are all cleared, so columns from the previous table do
            ' not linger when a table of another shape is bound.
            DataGridView1.DataSource = Nothing
            DataGridView1.Rows.Clear()
            DataGridView1.Columns.Clear()
            ' With no data, every feature tool is disabled or hidden. The count still shows how
            ' many markers the map form holds.
            If argDS Is Nothing Then
                DataGridView1.DataSource = Nothing
                butCreateReport.Enabled = False
                butCollectMedia.Enabled = False
                butPostMessage.Enabled = False

                butAddMapFeature.Enabled = False
                butMoveMapFeature.Enabled = False
                butEditMapFeature.Enabled = False
                butMoveMapFeature.Visible = False
                butAddMapFeature.Visible = False
                butEditMapFeature.Visible = False
                FeatureZoomTo.Enabled = False
                FeatureTools.Enabled = False
                butPrintReport.Enabled = False
                EditFeatureMenuItem.Enabled = False
                txtFeatureCnt.Text = g_MapForm.m_IDMarkersList.Count
                txtIndex.Text = 0
                butPrev.Enabled = False
                butNext.Enabled = False
            Else
                If gsName.ToLower = "location" Then
                    ToolStripLabel2.Text = "ID-Location"
                    ' On the location layer, adding is allowed only when XML editing is allowed
                    ' and the active layer is not filtered.
                    butAddMapFeature.Enabled = g_AllowXMLEdit
                    If butAddMapFeature.Enabled Then
                        butAddMapFeature.Enabled = Not g_MapForm.GsLayerisFiltered.Checked
                    End If
                    butPostMessage.Enabled = True
                    butMoveMapFeature.Enabled = False
                    butCollectMedia.Enabled = False
                    butEditMapFeature.Enabled = False
                Else
                    ToolStripLabel2.Text = "ID-Feature"
                    butPostMessage.Enabled = False

                    ' Layers named with the "mypoints_" prefix always enable the edit menu item.
                    If gsName.ToLower.StartsWith("mypoints_") Then
                        EditFeatureMenuItem.Enabled = True
                    End If

                    butAddMapFeature.Enabled = False
                    butMoveMapFeature.Enabled = False
                    butEditMapFeature.Enabled = True
                    ' Moving needs a pick point on the map form and also XML editing rights.
                    If Not g_MapForm.MovePnt Is Nothing Then
                        butMoveMapFeature.Enabled = g_AllowXMLEdit
                    End If
                End If
                ' Managers see all editing controls here. The preference checks after this block
                ' can still hide them.
                If g_IsManager Then
                    EditFeatureMenuItem.Enabled = True
                    butMoveMapFeature.Visible = True
                    butAddMapFeature.Visible = True
                    EditFeatureMenuItem.Visible = True
                    butEditMapFeature.Visible = True
                Else
                    ' Each listed project type shows and enables the editing controls. Any other
                    ' type leaves them as set above.
                    Select Case g_GoProject.IxtaVikType.ToLower
                        Case "em"
                            EditFeatureMenuItem.Enabled = True
                            butMoveMapFeature.Visible = True
                            butAddMapFeature.Visible = True
                            EditFeatureMenuItem.Visible = True
                            butEditMapFeature.Visible = True
                        Case "fp"
                            EditFeatureMenuItem.Enabled = True
                            butMoveMapFeature.Visible = True
                            butAddMapFeature.Visible = True
                            EditFeatureMenuItem.Visible = True
                            butEditMapFeature.Visible = True
                        Case "cm"
                            EditFeatureMenuItem.Enabled = True
                            butMoveMapFeature.Visible = True
                            butAddMapFeature.Visible = True
                            EditFeatureMenuItem.Visible = True
                            butEditMapFeature.Visible = True
                        Case "ws"
                            EditFeatureMenuItem.Enabled = True
                            butMoveMapFeature.Visible = True
                            butAddMapFeature.Visible = True
                            EditFeatureMenuItem.Visible = True
                            butEditMapFeature.Visible = True
                        Case "ad"
                            EditFeatureMenuItem.Enabled = True
                            butMoveMapFeature.Visible = True
                            butAddMapFeature.Visible = True
                            EditFeatureMenuItem.Visible = True
                            butEditMapFeature.Visible = True
                        Case "cw"
                            EditFeatureMenuItem.Enabled = True
                            butMoveMapFeature.Visible = True
                            butAddMapFeature.Visible = True
                            EditFeatureMenuItem.Visible = True
                            butEditMapFeature.Visible = True
                        Case "ma"
                            EditFeatureMenuItem.Enabled = True
                            butMoveMapFeature.Visible = True
                            butAddMapFeature.Visible = True
                            EditFeatureMenuItem.Visible = True
                            butEditMapFeature.Visible = True

                        Case "ma2"
                            EditFeatureMenuItem.Enabled = True
                            butMoveMapFeature.Visible = True
                            butAddMapFeature.Visible = True
                            EditFeatureMenuItem.Visible = True
                            butEditMapFeature.Visible = True
                        Case "gsms4"
                            EditFeatureMenuItem.Enabled = True
                            butMoveMapFeature.Visible = True
                            butAddMapFeature.Visible = True
                            EditFeatureMenuItem.Visible = True
                            butEditMapFeature.Visible = True
                    End Select
                End If
                butCreateReport.Enabled = True
                butCollectMedia.Enabled = True
                FeatureZoomTo.Enabled = True
                FeatureTools.Enabled = True
                butPrintReport.Enabled = True
                ' Binding assumes at least two columns. A table with fewer throws on the width
                ' code, and the outer Catch skips the rest of the fill.
                DataGridView1.DataSource = argDS.Tables(0)
                Dim varWidthA As Single = DataGridView1.Columns(0).Width
                varWidthA += DataGridView1.Columns(1).Width
                ' Column 1 is widened to take up the free width. For example, a 400-pixel grid
                ' with columns 100 and 150 gives varDif 150, so column 1 becomes 300 on touch
                ' screens and 255 otherwise, leaving 45 pixels.
                Dim varDif As Single = DataGridView1.Width - varWidthA
                If g_UseTouch Then
                    DataGridView1.Columns(1).Width = DataGridView1.Columns(1).Width + varDif
                Else
                    DataGridView1.Columns(1).Width = DataGridView1.Columns(1).Width + varDif - 45
                End If
                For Each varRow As DataGridViewRow In DataGridView1.Rows
                    Select Case varRow.Cells(0).Value.ToString.ToLower
                        Case "geometry", "geometrytype", "m_arctype", "m_arc", "minx", "maxx", "maxy", "miny"
                            varRow.Visible = False
                        Case "gslength", "gsarea"
                            If varRow.Cells(1).Value.ToString = "" Then
                                varRow.Visible = False
                            End If
                        Case Else
                            If varRow.Cells(1).Value.ToString.ToLower.StartsWith("ftp://") = True Or varRow.Cells(1).Value.ToString.ToLower.StartsWith("http://") = True Then
                                varRow.Cells(1).Style.ForeColor = Color.Blue
                            End If
                    End Select
                Next
                ' The index shown is one-based. For example, marker index 0 of 3 shows "1" with
                ' Prev off and Next on, and index 2 of 3 turns Next off. An empty list shows 0 of
                ' 0.
                txtFeatureCnt.Text = g_MapForm.m_IDMarkersList.Count
                txtIndex.Text = g_MapForm.m_IDMarkersIndex + 1
                If txtFeatureCnt.Text = 0 Then txtIndex.Text = 0
                If g_MapForm.m_IDMarkersIndex = 0 Then
                    butPrev.Enabled = False
                End If
                If g_MapForm.m_IDMarkersIndex > 0 Then
                    butPrev.Enabled = True
                End If
                If g_MapForm.m_IDMarkersList.Count < 2 Then
                    butNext.Enabled = False
                Else
                    butNext.Enabled = True
                End If
                If g_MapForm.m_IDMarkersIndex = g_MapForm.m_IDMarkersList.Count - 1 Then
                    butNext.Enabled = False
                End If
                ' Media folder and relates are loaded for this feature id. The relates button is
                ' enabled only when the tree received at least one node.
                g_MapForm.AddMapMediaFolder(argMUIDG)
                g_MapForm.FillRelatesView(argMUIDG, argDS)
                If g_MapForm.treeRelates.Nodes.Count > 0 Then
                    butRelates.Enabled = True
                End If
                butLinkedMedia.Enabled = True
            End If

        Catch ex As Exception
        End Try
        ' These preference checks run after both branches and override what they set. The editing
        ' default is "True", so editing controls are hidden only when "False" is stored.
        Try
            If GetSetting("GeoSyncGo", "Preferences", "AllowFeatureEditing", "True") = "False" Then
                butAddMapFeature.Visible = False
                butMoveMapFeature.Visible = False
                EditFeatureMenuItem.Visible = False
                butEditMapFeature.Visible = False
            End If
            If g_IsManager = False Then
                ' For non-managers the default here is "False". Editing controls stay hidden
                ' unless AllowFeatureEditing2 is stored as "True".
                If GetSetting("GeoSyncGo", "Preferences", "AllowFeatureEditing2", CType(False, String)) = "False" Then
                    butAddMapFeature.Visible = False
                    butMoveMapFeature.Visible = False
                    EditFeatureMenuItem.Visible = False
                    butEditMapFeature.Visible = False
                End If
            End If
            If GetSetting("GeoSyncGo", "Preferences", "AllowReportLinking", CType(True, String)) = "False" Then
                butCreateReport.Enabled = False
            End If
            If GetSetting("GeoSyncGo", "Preferences", "AllowMediaLinking", CType(True, String)) = "False" Then
                butCollectMedia.Enabled = False
            End If
            ' Non-managers without a blob connection lose all editing controls, whatever the
            ' preferences say.
            If g_IsManager = False Then
                If g_Blob.IsConnected = False Then
                    butAddMapFeature.Visible = False
                    butMoveMapFeature.Visible = False
                    EditFeatureMenuItem.Visible = False
                    butEditMapFeature.Visible = False
                End If
            End If
        Catch ex As Exception
        End Try
        ' Reached even after an exception, since both Catch blocks swallow it, so the wait cursor
        ' is always reset.
        modGeoSyncGo.ShowWaitCursor(False)
    End Sub


    ''' <summary>
    ''' Zooms the map to the picked feature point and switches the map form to its first tab.
    ''' </summary>
    Private Sub FeatureZoomTo_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles FeatureZoomTo.Click
        g_MapForm.ZoomtoPickPnt()
        g_MapForm.TabControl1.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Serves both report buttons. The header is built from the g_LinkObject that FillDisplayGrid
    ''' last filled.
    ''' </summary>
    Private Sub butCreateReport_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles butCreateReport.Click, butReport.Click
        Try

            Dim frm As New frmReport
            ShowWorkingGo(True, "Loading Forms...")
            Application.DoEvents()
            frm.GetForms()

            Dim varReportHeader As New GoReportHeaderEntity
            With varReportHeader
                .Latitude = g_LinkObject.Latitude
                .Longitude = g_LinkObject.Longitude
                ' For a layer named "Hydrants", LinkInfo becomes "source =Hydrants;".
                .LinkInfo = "source =" & g_LinkObject.LinkSource & ";"
                .LinkID = g_LinkObject.MUIDG
                ' GPSInfo stays "NotConnected" unless a GPS object exists and reports connected.
                ' Then it holds time, latitude, longitude and speed as "key:value;" pairs. A GPS
                ' read error keeps the last value.
                .GPSInfo = "NotConnected"
                Try
                    If Not g_LinkObject.CurrentGPS Is Nothing Then
                        If g_LinkObject.CurrentGPS.IsConnected Then
                            Dim varLat As Double = Val(g_LinkObject.CurrentGPS.Latitude)
                            Dim varLon As Double = Val(g_LinkObject.CurrentGPS.Longitude)
                            .GPSInfo = "gpstime:" & g_LinkObject.CurrentGPS.GPSTime & ";"
                            .GPSInfo = .GPSInfo & "latitude:" & varLat & ";"
                            .GPSInfo = .GPSInfo & "longitude:" & varLon & ";"
                            .GPSInfo = .GPSInfo & "speed:" & g_LinkObject.CurrentGPS.Speed & ";"

                        End If
                    End If
                Catch ex As Exception

                End Try

            End With
            frm.SetReportHeader(varReportHeader)


            ' The working indicator is closed before ShowDialog blocks until the report dialog
            ' closes.
            ShowWorkingGo(False, "")
            frm.ShowDialog()
            frm.Dispose()
            frm = Nothing

            ' When My Reports is the active layer, its search XML is deleted and rebuilt from insp
            ' and insp_sent after the dialog, so a new report appears. The layer is reset even if
            ' the rebuild fails.
            If g_MapForm.GsLayer.ToLower.StartsWith("my reports") Then
                ShowWorking(True, "Setting Active Layer...")
                My.Application.DoEvents()
                If g_MapForm.GsLayer.ToLower.StartsWith("my reports") Then
                    Try
                        Dim varSearchXML As String = CheckforSlash(g_RootWebIDPath) & "GeoSearchLayers\" & "My Reports.gse.xml"

                        If File.Exists(varSearchXML) = True Then
                            modGeoSyncGo.DeleteFile2(varSearchXML)
                        End If
                        Dim varXML2 As GoXMLHandler = New GoXMLHandler
                        Dim varDS As DataSet = varXML2.BuildGseXMLMyReports(CheckforSlash(g_RootWebIDPath) & "insp", CheckforSlash(g_RootWebIDPath) & "insp_sent")
                        ' The rebuilt data set is written with its schema, so the file carries its
                        ' column types when read back.
                        varDS.WriteXml(varSearchXML, XmlWriteMode.WriteSchema)
                    Catch ex As Exception

                    End Try
                End If
                ' Re-setting the same layer reloads it, so the rebuilt My Reports file is read and
                ' the refresh indicator takes the status bar colour.
                g_MapForm.SetActiveGSLayer(g_MapForm.GsLayer)
                g_MapForm.StatusRefresh.BackColor = g_MapForm.StatusStrip1.BackColor
                ShowWorking(False, "")
            End If
        Catch ex As Exception
            ShowWorkingGo(False, "")
            MsgBox(ex.Message)
        End Try


    End Sub

End Class
