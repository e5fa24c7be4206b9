' Hosts a set of screens built from separate forms, handing out one form's inner panel at a time
' so the caller can place it in its own layout, with the Type string choosing which one. GetScreen
' builds each form on first request, shows it minimized and off the taskbar, hides it again, and
' then keeps it in a WithEvents field. Those fields let the handlers at the end answer events from
' the logon, layer deploy, activity and dashboard forms. ScreenVisible toggles the last panel
' GetScreen returned and refreshes data for some types from shared globals. CloseForms gives each
' panel back to its own form before closing and disposing that form, and clears the field so a
' later GetScreen builds it again.
Imports DortaRex
Public Class clsScreen1
    ''' <summary>
    ''' Selects which form GetScreen builds and which refresh ScreenVisible runs. Matching is
    ''' against exact lowercase literals such as "viewmap" or "data", so "ViewMap" matches nothing
    ''' and GetScreen returns Nothing.
    ''' </summary>
    Dim m_Type As String = ""


    ''' <summary>
    ''' Each field holds at most one form per clsScreen1 and stays Nothing until GetScreen runs for
    ''' the matching type. WithEvents is what lets the Handles clauses below bind to events of
    ''' m_Logon, m_LayerDeploy, m_Activity and m_Dashboard.
    ''' </summary>
    Private WithEvents m_ReportM As frmReportManager, _
                       m_MediaImp As frmImportMedia, _
                       m_Data As GPS2GIS.Form1, _
                       m_Logon As frmLogon, _
                       m_Account As frmAccountInfo, _
                       m_LayerDeploy As frmGeoSearchDeploy, _
                       m_Map As frmMap, _
                       m_MS4 As frmMS4Manager, _
                       m_Build As frmBuildGseXML, _
                       m_Devices As frmDevices, _
                       m_Report As frmReport, _
                       m_GPS As frmGPSConnect, _
                       m_Activity As frmSummary, _
                       m_Storage As frmStorage, _
                       m_Support As frmSupport, _
                       m_Monitor As frmAutoODBCUpdate, _
                       m_Dashboard As GsGoDashboard.frmDashboard, _
                       m_ProcessUpd As frmInspectionUpdate
    ''' <summary>
    ''' The panel last returned by GetScreen; ScreenVisible works on this panel, not on the form
    ''' that owns it.
    ''' </summary>
    Dim m_Panel As Panel = Nothing
    Friend Property Type() As String
        Get

            Return m_Type
        End Get
        Set(ByVal value As String)
            m_Type = value
        End Set
    End Property
    ''' <summary>
    ''' GetScreen must run first, because m_Panel is null until then. Any exception here is
    ''' shown in a message box, and the screen stays shown without its data.
    ''' </summary>
    Friend Sub ScreenVisible(ByVal argVisible As Boolean)
        Try
            m_Panel.Visible = argVisible
            Dim isnew As Boolean = False
            If argVisible = True Then
                ' The map reloads only when a global layer file is set and differs from the
                ' current layer, ignoring case. For example, GsLayer "C:\Maps\a.xml" and
                ' g_MapDSFile "c:\maps\A.XML" are equal once upper-cased, so isnew stays False and
                ' nothing is read.
                If m_Type = "viewmap" Then
                    If g_MapDSFile IsNot Nothing Then
                        ' This single-line If/Else treats a map with no layer yet as new, so the
                        ' first show after a file is picked always loads it.
                        If m_Map.GsLayer Is Nothing Then isnew = True Else If m_Map.GsLayer.ToUpper <> g_MapDSFile.ToUpper Then isnew = True
                        If isnew = True Then
                            Dim ds As New DataSet
                            ' The file is read in full on every change of layer; a missing or
                            ' malformed file throws, which lands in the Catch below.
                            ds.ReadXml(g_MapDSFile)
                            m_Map.SetGsLayer(g_MapDSFile, ds)
                        End If
                    End If
                End If
                If m_Type = "logon" Then
                    ' Only managers get their project list reloaded each time the logon screen is
                    ' shown; other users see what was loaded before.
                    If g_IsManager = True Then
                        m_Logon.GetProjects()
                    Else
                    End If
                End If
                If m_Type = "ms4manage" Then
                End If
                ' Each show of the data screen pushes the current web ID again and clears the ODBC
                ' list before refilling it from g_ODBCList, so repeated shows do not duplicate
                ' entries.
                If m_Type = "data" Then
                    m_Data.SetWebID(g_Blob.GoUser.WebID)
                    m_Data.ClearODBCList()
                    For Each odbcCon As ODBCConnection In g_ODBCList
                        m_Data.ODBCListAdd(odbcCon.Name, odbcCon.DSN, odbcCon.UID, odbcCon.PWD, odbcCon.Desc, odbcCon.CS)
                    Next
                End If
            End If
        Catch ex As Exception
            MsgBox("Error showing screen " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Forwards only when the map form already exists; any exception is swallowed, so a failed load
    ''' leaves the previous layer in place without a message.
    ''' </summary>
    Friend Sub SetActiveGsLayer(ByVal argFile As String, ByVal argDS As DataSet)
        Try
            If m_Map IsNot Nothing Then m_Map.SetGsLayer(argFile, argDS)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Every case builds its form once and reuses it afterwards. Calling Show and then Hide on a
    ''' minimized form with no taskbar button makes the form create its window and controls without
    ''' appearing. The returned panel is still parented by the hidden form until the caller
    ''' reparents it.
    ''' </summary>
    Friend Function GetScreen() As Panel
        Select Case m_Type
            Case "data"
                If m_Data Is Nothing Then
                    m_Data = New GPS2GIS.Form1

                    m_Data.ShowInTaskbar = False
                    m_Data.WindowState = FormWindowState.Minimized
                    m_Data.Show()
                    m_Data.Hide()
                    ' On the data screen these settings are pushed after Show and Hide, that is,
                    ' after the form has loaded. By contrast, the monitor, support, dashboard and
                    ' account cases do their setup before Show.
                    m_Data.SetIxtaVikType(g_Blob.GoUser.IxtaVikType)
                    m_Data.SetConnectionUID(g_CWUser, g_CWPwd)
                    m_Data.SetWebID(g_Blob.GoUser.WebID)

                End If
                ' The data form exposes its panel through GetPanel1 rather than Panel1, and
                ' CloseForms uses the same accessor to hand the panel back.
                m_Data.GetPanel1.Visible = True
                m_Panel = m_Data.GetPanel1
                Return m_Panel
            Case "monitor"
                If m_Monitor Is Nothing Then
                    m_Monitor = New frmAutoODBCUpdate
                    m_Monitor.LoadTable()
                    m_Monitor.ShowInTaskbar = False
                    m_Monitor.WindowState = FormWindowState.Minimized
                    m_Monitor.Show()
                    m_Monitor.Hide()
                End If
                m_Monitor.Panel1.Visible = True
                m_Panel = m_Monitor.Panel1
                Return m_Monitor.Panel1
            Case "logon"
                If m_Logon Is Nothing Then
                    m_Logon = New frmLogon
                    m_Logon.ShowInTaskbar = False
                    m_Logon.WindowState = FormWindowState.Minimized
                    m_Logon.Show()
                    m_Logon.Hide()
                    ' When a global monitor form exists, its panel is hidden and moved into the
                    ' logon form's panOffice, and its table is loaded. The logon screen then hosts
                    ' that content, and it happens only on the first build.
                    If g_FMonitor IsNot Nothing Then
                        g_FMonitor.Hide()
                        g_FMonitor.Panel1.Parent = m_Logon.panOffice
                        g_FMonitor.LoadTable()
                    Else
                    End If


                End If
                m_Logon.Panel1.Visible = True
                m_Panel = m_Logon.Panel1
                Return m_Logon.Panel1
            Case "supload"
                If m_Support Is Nothing Then
                    m_Support = New frmSupport
                    m_Support.ShowInTaskbar = False
                    m_Support.WindowState = FormWindowState.Minimized
                    ' The type is lowercased, so "Field" also matches. Indices shift after each
                    ' RemoveAt: for field and office the three calls remove original pages 0, 1
                    ' and 3, while any other type loses original pages 2 and 3. The tab control
                    ' must hold enough pages for this, and g_SupportObj must already be set.
                    Select Case g_SupportObj.Type.ToLower
                        Case "field"
                            m_Support.TabControl1.TabPages.RemoveAt(0)
                            m_Support.TabControl1.TabPages.RemoveAt(0)
                            m_Support.TabControl1.TabPages.RemoveAt(1)
                            m_Support.LoadPro911Field()
                        Case "office"
                            m_Support.TabControl1.TabPages.RemoveAt(0)
                            m_Support.TabControl1.TabPages.RemoveAt(0)
                            m_Support.TabControl1.TabPages.RemoveAt(1)
                            m_Support.LoadPro911Office()
                        Case Else
                            m_Support.TabControl1.TabPages.RemoveAt(2)
                            m_Support.TabControl1.TabPages.RemoveAt(2)
                    End Select
                    m_Support.Show()
                    m_Support.Hide()
                End If
                m_Support.Panel1.Visible = True
                m_Panel = m_Support.Panel1
                Return m_Support.Panel1
            Case "imp"
                If m_MediaImp Is Nothing Then
                    m_MediaImp = New frmImportMedia
                    m_MediaImp.ShowInTaskbar = False
                    m_MediaImp.WindowState = FormWindowState.Minimized
                    m_MediaImp.Show()
                    m_MediaImp.Hide()
                End If
                m_MediaImp.Panel1.Visible = True
                m_Panel = m_MediaImp.Panel1
                Return m_MediaImp.Panel1
            Case "pupd"
                If m_ProcessUpd Is Nothing Then
                    m_ProcessUpd = New frmInspectionUpdate
                    m_ProcessUpd.ShowInTaskbar = False
                    m_ProcessUpd.WindowState = FormWindowState.Minimized
                    m_ProcessUpd.Show()
                    m_ProcessUpd.Hide()
                End If
                m_ProcessUpd.Panel1.Visible = True
                m_Panel = m_ProcessUpd.Panel1
                Return m_ProcessUpd.Panel1
            Case "upload"
                If m_Storage Is Nothing Then
                    m_Storage = New frmStorage
                    m_Storage.ShowInTaskbar = False
                    m_Storage.WindowState = FormWindowState.Minimized
                    m_Storage.Show()
                    m_Storage.Hide()
                End If
                m_Storage.Panel1.Visible = True
                m_Panel = m_Storage.Panel1
                Return m_Storage.Panel1
            Case "dash"
                If m_Dashboard Is Nothing Then
                    m_Dashboard = New GsGoDashboard.frmDashboard
                    m_Dashboard.ShowInTaskbar = False
                    m_Dashboard.WindowState = FormWindowState.Minimized
                    ' The dashboard receives the server, paths and credentials before GetMainPanel
                    ' builds the panel from the ODBC connection string in cs.CS. Managers build it
                    ' with their own web ID and type and True; everyone else uses the current
                    ' project's web ID and type and False.
                    Dim cs As ODBCConnection = GetODBC()
                    m_Dashboard.SetServerName(g_ServerName)
                    m_Dashboard.SetWebIDPath(g_RootWebIDPath)
                    m_Dashboard.SetConnectionUID(g_CWUser, g_CWPwd)
                    m_Dashboard.SetMediaPath(g_RootMediaMapFolder)
                    If g_IsManager = True Then
                        m_Dashboard.SetIxtaVikType(g_Blob.GoUser.IxtaVikType, True)
                        m_Dashboard.GetMainPanel(g_Blob.GoUser.WebID, cs.CS)
                    Else
                        m_Dashboard.SetIxtaVikType(g_GoProject.IxtaVikType, False)
                        m_Dashboard.GetMainPanel(g_GoProject.WebID, cs.CS)
                    End If

                    m_Dashboard.Show()
                    m_Dashboard.Hide()
                End If
                ' Every call, the first included, takes the panel from GetMainPanel with two empty
                ' strings; CloseForms reaches the panel the same way. Unlike the other cases,
                ' Visible is not set here.
                m_Panel = m_Dashboard.GetMainPanel("", "")
                Return m_Panel
            Case "ms4activity"
                If m_Activity Is Nothing Then
                    m_Activity = New frmSummary
                    m_Activity.ShowInTaskbar = False
                    m_Activity.WindowState = FormWindowState.Minimized
                    m_Activity.Show()
                    m_Activity.Hide()
                End If

                m_Activity.GetMS4Panel.Visible = True
                m_Panel = m_Activity.GetMS4Panel
                Return m_Activity.GetMS4Panel
            Case "gps"
                If m_GPS Is Nothing Then
                    m_GPS = New frmGPSConnect
                    ' The global link takes the new form's CurrentGPS before the form is shown,
                    ' and CloseForms sets it back to Nothing before disposing the form.
                    g_LinkObject.CurrentGPS = m_GPS.CurrentGPS
                    m_GPS.ShowInTaskbar = False
                    m_GPS.WindowState = FormWindowState.Minimized
                    m_GPS.Show()
                    m_GPS.Hide()
                End If
                m_GPS.Panel1.Visible = True
                m_Panel = m_GPS.Panel1
                Return m_GPS.Panel1
            Case "repm"
                If m_ReportM Is Nothing Then
                    m_ReportM = New frmReportManager
                    m_ReportM.ShowInTaskbar = False
                    m_ReportM.WindowState = FormWindowState.Minimized
                    m_ReportM.Show()
                    m_ReportM.Hide()
                End If
                m_ReportM.Panel1.Visible = True
                m_Panel = m_ReportM.Panel1
                Return m_ReportM.Panel1
            Case "rep"
                If m_Report Is Nothing Then
                    m_Report = New frmReport
                    m_Report.ShowInTaskbar = False
                    m_Report.WindowState = FormWindowState.Minimized
                    m_Report.Show()
                    m_Report.Hide()
                End If
                m_Report.Panel1.Visible = True
                m_Panel = m_Report.Panel1
                Return m_Report.Panel1
            Case "devices"
                If m_Devices Is Nothing Then

                    m_Devices = New frmDevices
                    m_Devices.ShowInTaskbar = False
                    m_Devices.WindowState = FormWindowState.Minimized
                    m_Devices.Show()
                    m_Devices.Hide()
                End If
                m_Devices.Panel1.Visible = True
                m_Panel = m_Devices.Panel1
                Return m_Devices.Panel1
            Case "info"
                If m_Account Is Nothing Then
                    ' Account data is fetched into g_DSAccount only when the form is first built,
                    ' just before FillInfo. Later shows reuse the cached form without fetching
                    ' again.
                    g_DSAccount = g_Web.GetGoAccount(g_GoProject.GoProjectID, "", My.Computer.Name)
                    m_Account = New frmAccountInfo
                    m_Account.ShowInTaskbar = False
                    m_Account.WindowState = FormWindowState.Minimized

                    m_Account.FillInfo()
                    m_Account.Show()
                    m_Account.Hide()
                End If
                m_Account.Panel1.Visible = True
                m_Panel = m_Account.Panel1
                Return m_Account.Panel1
            Case "buildlayers"
                If m_Build Is Nothing Then
                    m_Build = New frmBuildGseXML
                    m_Build.ShowInTaskbar = False
                    m_Build.WindowState = FormWindowState.Minimized
                    m_Build.Show()
                    m_Build.Hide()
                End If
                m_Build.Panel1.Visible = True
                m_Panel = m_Build.Panel1
                Return m_Build.Panel1
            Case "layerdeploy"
                If m_LayerDeploy Is Nothing Then
                    m_LayerDeploy = New frmGeoSearchDeploy
                    m_LayerDeploy.ShowInTaskbar = False
                    m_LayerDeploy.WindowState = FormWindowState.Minimized
                    m_LayerDeploy.Show()
                    m_LayerDeploy.Hide()
                End If
                m_LayerDeploy.Panel1.Visible = True
                m_Panel = m_LayerDeploy.Panel1
                Return m_LayerDeploy.Panel1
            Case "ms4manage"
                If m_MS4 Is Nothing Then
                    m_MS4 = New frmMS4Manager
                    m_MS4.ShowInTaskbar = False
                    m_MS4.WindowState = FormWindowState.Minimized
                    m_MS4.Show()
                    m_MS4.Hide()
                End If

                m_MS4.Panel1.Visible = True
                m_Panel = m_MS4.Panel1
                Return m_MS4.Panel1
            Case "viewmap"
                If m_Map Is Nothing Then
                    ' Published globally so other code, such as the dashboard zoom handler, can
                    ' reach the map; CloseForms clears it again.
                    m_Map = New frmMap
                    g_MapForm = m_Map
                    m_Map.ShowInTaskbar = False
                    m_Map.WindowState = FormWindowState.Minimized
                    m_Map.Show()
                    m_Map.Hide()
                    m_Map.ToolStrip3.LayoutStyle = ToolStripLayoutStyle.Table
                    m_Map.ToolStrip3.Visible = False
                    m_Map.ToolStrip2.Visible = False
                    ' After the map form is first built, the main form's display grid is cleared
                    ' and the basemap list is set to index 2. If the
                    ' GeoSyncGo/Preferences/UseProjectCache registry setting lowercases to "true"
                    ' (so "True" also counts), index 1 is chosen instead.
                    g_Form.FillDisplayGrid(Nothing, "", "")
                    g_Form.cboBasemap.SelectedIndex = 2
                    If GetSetting("GeoSyncGo", "Preferences", "UseProjectCache", "").ToString.ToLower = "true" Then
                        g_Form.cboBasemap.SelectedIndex = 1
                    End If
                End If
                m_Map.Panel1.Visible = True
                m_Panel = m_Map.Panel1
                Return m_Map.Panel1
            Case Else
                Return Nothing
        End Select
    End Function
    ''' <summary>
    ''' Each panel is first given back to its own form, so closing and disposing the form takes the
    ''' panel with it rather than leaving it in the host layout. Everything sits in one Try block:
    ''' an exception on one form skips all the forms after it, leaves their fields set, and goes
    ''' only to debug output.
    ''' </summary>
    Friend Sub CloseForms()
        Try
            If m_Data IsNot Nothing Then
                m_Data.GetPanel1.Parent = m_Data
                m_Data.Close()
                m_Data.Dispose()
                m_Data = Nothing
            End If
            If m_Monitor IsNot Nothing Then

                m_Monitor.Panel1.Parent = m_Monitor
                ' The monitor's own processes are stopped before the form closes.
                m_Monitor.CloseProcesses()
                m_Monitor.Close()
                m_Monitor.Dispose()
                m_Monitor = Nothing
            End If
            If m_MediaImp IsNot Nothing Then

                m_MediaImp.Panel1.Parent = m_MediaImp
                m_MediaImp.Close()
                m_MediaImp.Dispose()
                m_MediaImp = Nothing
            End If
            If m_ReportM IsNot Nothing Then

                m_ReportM.Panel1.Parent = m_ReportM
                m_ReportM.Close()
                m_ReportM.Dispose()
                m_ReportM = Nothing
            End If
            If m_Logon IsNot Nothing Then

                m_Logon.Panel1.Parent = m_Logon
                m_Logon.Close()
                m_Logon.Dispose()
                m_Logon = Nothing
            End If
            If m_Support IsNot Nothing Then

                m_Support.Panel1.Parent = m_Support
                m_Support.Close()
                m_Support.Dispose()
                m_Support = Nothing
            End If
            If m_Storage IsNot Nothing Then

                m_Storage.Panel1.Parent = m_Storage
                m_Storage.Close()
                m_Storage.Dispose()
                m_Storage = Nothing
            End If
            If m_GPS IsNot Nothing Then

                m_GPS.Panel1.Parent = m_GPS
                ' The global GPS link is cleared before the form is disposed, so nothing else
                ' keeps using the disposed form's object.
                g_LinkObject.CurrentGPS = Nothing
                m_GPS.Close()
                m_GPS.Dispose()
                m_GPS = Nothing
            End If
            If m_Dashboard IsNot Nothing Then

                m_Dashboard.GetMainPanel("", "").Parent = m_Dashboard
                m_Dashboard.Close()
                m_Dashboard.Dispose()
                m_Dashboard = Nothing
            End If
            If m_Activity IsNot Nothing Then

                m_Activity.GetMS4Panel().Parent = m_Activity
                m_Activity.Close()
                m_Activity.Dispose()
                m_Activity = Nothing
            End If


            If m_Report IsNot Nothing Then

                m_Report.Panel1.Parent = m_Report
                m_Report.Close()
                m_Report.Dispose()
                m_Report = Nothing
            End If
            If m_Devices IsNot Nothing Then

                m_Devices.Panel1.Parent = m_Devices
                m_Devices.Close()
                m_Devices.Dispose()
                m_Devices = Nothing
            End If
            If m_Account IsNot Nothing Then

                m_Account.Panel1.Parent = m_Account
                m_Account.Close()
                m_Account.Dispose()
                m_Account = Nothing
            End If
            If m_Map IsNot Nothing Then
                m_Map.Panel1.Parent = m_Map
                ' ToolStrip2 goes back onto the map form's second tab page before closing, so it
                ' is disposed along with the form.
                m_Map.ToolStrip2.Parent = m_Map.TabControl1.TabPages(1)
                m_Map.Close()
                m_Map.Dispose()
                m_Map = Nothing
                ' With the global cleared, the dashboard zoom handler does nothing until a new map
                ' form is built.
                g_MapForm = Nothing
            End If

            If m_Build IsNot Nothing Then

                m_Build.Panel1.Parent = m_Build
                m_Build.Close()
                m_Build.Dispose()
                m_Build = Nothing
            End If
            If m_LayerDeploy IsNot Nothing Then

                m_LayerDeploy.Panel1.Parent = m_LayerDeploy
                m_LayerDeploy.Close()
                m_LayerDeploy.Dispose()
                m_LayerDeploy = Nothing
            End If
            If m_ProcessUpd IsNot Nothing Then

                m_ProcessUpd.Panel1.Parent = m_ProcessUpd
                m_ProcessUpd.Close()
                m_ProcessUpd.Dispose()
                m_ProcessUpd = Nothing
            End If
            If m_MS4 IsNot Nothing Then

                m_MS4.Panel1.Parent = m_MS4
                m_MS4.Close()
                m_MS4.Dispose()
                m_MS4 = Nothing
            End If
        Catch ex As Exception
            Debug.WriteLine(ex.Message)


        End Try
    End Sub
    ''' <summary>
    ''' Only a successful logon rebuilds the tree; a failed attempt changes nothing here.
    ''' </summary>
    Private Sub m_Logon_LogonAttempt(ByVal argWebID As String, ByVal argSuccess As Boolean) Handles m_Logon.LogonAttempt
        If argSuccess = False Then Exit Sub

        BuildTree()
    End Sub
    Private Sub m_LayerDeploy_MapSelected(ByVal argFile As String) Handles m_LayerDeploy.MapSelected
        ' Only records the file; the layer is loaded the next time the viewmap screen is shown
        ' through ScreenVisible.
        g_MapDSFile = argFile

    End Sub
    ''' <summary>
    ''' After rebuilding the tree, and only while the blob store is connected, this writes the
    ''' project's forms to XML and then walks every stored report. Each report's XML is parsed into
    ''' a DataSet and matched to a form by ID, ignoring case. A matched report is saved with its
    ''' schema as Reports\&lt;ReportID&gt;.goreport.xml and passed to ProcessRecord. Reports whose
    ''' form ID matches no form are skipped.
    ''' </summary>
    Private Sub m_Activity_RefreshSummary(ByVal argCreateRTF As Boolean) Handles m_Activity.RefreshSummary
        m_Activity.FillTree()
        Try
            Dim ds As DataSet
            Dim gx As New GoXMLHandler
            ' The report folder is g_RootWebIDPath passed through CheckforSlash, with "Reports\"
            ' appended; the per-report XML files and the RTF are written into it.
            Dim report As String = PrivoVia.CheckforSlash(g_RootWebIDPath) & "Reports\"
            Dim thisForm As GoXMLHandler.objForm
            If g_Blob.IsConnected = True Then
                gx.WriteFormstoXML(g_GoProject.GoProjectID, "")
                Dim forms As List(Of GoXMLHandler.objForm) = gx.GetListofForms("")
                For Each activity As PrivoVia.GeoSyncGo.GoReportEntity In g_Blob.QueryGoReports(g_GoProject.GoProjectID)
                    Dim sr As New IO.StringReader(activity.ReportXML)
                    ds = New DataSet
                    ds.ReadXml(sr)
                    For Each thisForm In forms
                        If thisForm.ID.ToLower = activity.FormID.ToLower Then
                            ds.WriteXml(report & activity.ReportID & ".goreport.xml", XmlWriteMode.WriteSchema)
                            m_Activity.ProcessRecord(ds, thisForm.Name, activity.ReportID)
                            ds.Dispose()
                            ds = Nothing
                            Exit For
                        End If
                    Next
                Next
            End If
            ' Counting, and the optional RTF, run even when the blob store is not connected, in
            ' which case they work on whatever the tree already holds.
            m_Activity.CountActivities()
            If argCreateRTF Then
                m_Activity.CreateRTF(report)
                m_Activity.SaveTextFile(report & "MS4ActivityReport.rtf")
            End If
        Catch ex As Exception
            MsgBox("Error in refresh summary " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Looks up the row's MUID_G and EDITTABLE values and opens the matching database record in an
    ''' edit dialog.
    ''' </summary>
    Private Sub m_Dashboard_EditRowEvent(ByVal argRow As System.Windows.Forms.DataGridViewRow, ByVal argCS As String) Handles m_Dashboard.EditRowEvent
        Dim g As GsRelate
        Dim savedAllowODBCEdit As Boolean = g_AllowODBCEdit
        Try
            Dim MUIDG As String = ""
            Dim table As String = ""
            ' Columns are found by header text, ignoring case, but cells are read by the column
            ' names "muid_g" and "edittable", so each header and its name have to correspond. Both
            ' values must be non-empty for any edit to open.
            For Each column As DataGridViewColumn In argRow.DataGridView.Columns
                If column.HeaderText.ToUpper = "MUID_G" Then MUIDG = argRow.Cells("muid_g").Value
                If column.HeaderText.ToUpper = "EDITTABLE" Then table = argRow.Cells("edittable").Value
            Next
            If MUIDG <> "" Then
                If table <> "" Then

                    g.CS = argCS

                    g.MUIDG = MUIDG
                    g.odbcEdit = -1
                    g.table = table
                    ' Single quotes in the key are doubled, so O'Neil becomes 'O''Neil' in the
                    ' query. The table name goes in as it stands, and only the first returned row
                    ' is edited.
                    Dim ds As DataSet = modGetOdbcDataSet(argCS, "select * from " & table & " where muid_g = '" & MUIDG.Replace("'", "''") & "'", table, "")
                    Dim dt As DataTable = ds.Tables(0)
                    If dt.Rows.Count <> 0 Then
                        Dim dr As DataRow = dt.Rows(0)
                        Dim frm As New frmEditFeature
                        ' ODBC editing is switched on only while the dialog is open. The saved
                        ' value is restored after the Try block, so it comes back even when an
                        ' exception is caught.
                        g_AllowODBCEdit = True
                        frm.LoadRelate(g, dr)
                        frm.ShowDialog()
                        ' The dashboard refreshes only when the dialog reports that the grid was
                        ' saved.
                        If frm.SaveGrid Then m_Dashboard.RefreshDashboard()
                        frm.Dispose()
                        frm = Nothing
                    End If
                End If
            End If

        Catch ex As Exception
            MsgBox("Error editing row " & ex.Message)
        End Try
        g_AllowODBCEdit = savedAllowODBCEdit
    End Sub

    ''' <summary>
    ''' Splits argFile into file name and folder, then downloads that name from the "dashboard"
    ''' container into the folder.
    ''' </summary>
    Private Sub m_Dashboard_FromGsGoDashboardSettings(ByVal argFile As String) Handles m_Dashboard.FromGsGoDashboardSettings
        Try
            Dim fn As String, path As String
            GetFileName(argFile, fn, path)
            g_Blob.DownloadTo("dashboard", fn, path.TrimEnd("\"))
            If fn.ToLower = "dashboardreportlist.go.txt" Then
                ' For the report list, the list is read from the folder that holds the web ID
                ' folder, which is found by splitting the trimmed g_RootWebIDPath; lpath keeps
                ' that folder for the downloads below.
                GetFileName(g_RootWebIDPath.TrimEnd("\"), fn, path)
                Dim lpath As String = path
                path = CheckforSlash(path) & "DashboardReportList.go.txt"
                Dim reportList As String = ""
                If IO.File.Exists(path) = True Then
                    reportList = IO.File.ReadAllText(path)
                End If
                ' Entries are separated by "|" and fields by "^". Each entry needs at least three
                ' fields, since field 2 is read. For example, "Sales^q1.sql.txt^x" downloads
                ' q1.sql.txt. A missing list gives one empty entry, which the Trim check skips.
                Dim entries() As String = reportList.Split("|"c)
                For Each entry As String In entries
                    If entry.Trim <> "" Then
                        Dim parts() As String = entry.Split("^"c)

                        Dim fs As String = parts(2).ToLower
                        If parts(1).ToLower.EndsWith(".sql.txt") = True Then
                            g_Blob.DownloadTo("dashboard", parts(1), lpath.TrimEnd("\"))
                        End If
                    End If
                Next

            End If
        Catch ex As Exception
            MsgBox("Error downloading dashboard settings " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Copies the grid's on-screen pixels through GDI: it takes the window's device context,
    ''' creates a bitmap of the grid's size from it, and BitBlts the window into the bitmap. Both
    ''' HDCs are released and both Graphics disposed before the window DC goes back. On any
    ''' exception the function falls through and returns Nothing.
    ''' </summary>
    Private Function GetGridBitMap(ByVal argGrid As DataGridView) As Bitmap
        Try
            Dim ptr As New IntPtr(GetWindowDC(argGrid.Handle))
            Dim g As Graphics = Graphics.FromHdc(ptr)
            Dim b As New Bitmap(argGrid.Width, argGrid.Height, g)
            Dim gr As Graphics = Graphics.FromImage(b)
            Dim hdc1 As IntPtr = g.GetHdc
            Dim hdc2 As IntPtr = gr.GetHdc
            ' The copy covers Width by Height from the top-left of the window DC into the bitmap's
            ' origin; &HCC0020 is passed as the raster-operation argument.
            BitBlt(hdc2, 0, 0, argGrid.Width, argGrid.Height, hdc1, 0, 0, &HCC0020)
            g.ReleaseHdc(hdc1)
            gr.ReleaseHdc(hdc2)
            g.Dispose()
            gr.Dispose()
            ReleaseDC(argGrid.Handle, ptr)

            Return b
        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' Saves the grid as a PNG, disposing the bitmap in Finally even when Save fails, and then
    ''' offers a picker holding only "Generic Report". If GetGridBitMap returned Nothing, b.Save
    ''' throws, so the picker is never shown. Errors are swallowed at both levels.
    ''' </summary>
    Private Sub m_Dashboard_SaveGridImage(ByVal argGrid As System.Windows.Forms.DataGridView, ByVal argFile As String) Handles m_Dashboard.SaveGridImage
        Try
            Dim b As Bitmap = GetGridBitMap(argGrid)
            Try
                b.Save(argFile, System.Drawing.Imaging.ImageFormat.Png)
            Finally
                If b IsNot Nothing Then b.Dispose()
            End Try
            Dim frm As New frmPickTable
            frm.Button2.Enabled = True
            frm.Text = "Pick Feature Report..."
            frm.ListBox1.Items.Add("Generic Report")
            frm.ShowDialog()
            If frm.Cancel = False Then
                Try
                    If frm.ListBox1.SelectedItem = "Generic Report" Then
                        Dim frmx As New GarraNo.Form1
                        ' The generic print form reads from the _Temp\Printing folder under the
                        ' data root.
                        frmx.ReportPath = CheckforSlash(g_RootData) & "_Temp\Printing"
                        frmx.ShowDialog()
                        frmx.Dispose()
                        frmx = Nothing
                    Else

                    End If
                Catch ex As Exception

                End Try

            End If
            frm.Dispose()
            frm = Nothing
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Only forwards to ShowWorkingGo, which takes the same two values in the reverse order.
    ''' </summary>
    Private Sub m_Dashboard_ShowWorking(ByVal argMsg As String, ByVal argVisible As Boolean) Handles m_Dashboard.ShowWorking
        ShowWorkingGo(argVisible, argMsg)
    End Sub


    ''' <summary>
    ''' Uploads the whole argFile to the "dashboard" container, the counterpart of the settings
    ''' download above.
    ''' </summary>
    Private Sub m_Dashboard_ToGsGoDashboardSettings(ByVal argFile As String) Handles m_Dashboard.ToGsGoDashboardSettings
        Try
            Dim fn As String, path As String
            GetFileName(argFile, fn, path)
            g_Blob.UploadTo("dashboard", argFile, "")
        Catch ex As Exception
            MsgBox("Error uploading dashboard settings " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Acts only while a map form exists. ZoomtoXY takes longitude first, so the event's latitude
    ''' and longitude are swapped into that order. Afterwards the first child of the tree's "map"
    ''' node is selected.
    ''' </summary>
    Private Sub m_Dashboard_ZoomToEvent(ByVal argLat As Double, ByVal argLong As Double) Handles m_Dashboard.ZoomToEvent
        If g_MapForm IsNot Nothing Then
            g_MapForm.ZoomtoXY(argLong, argLat)
            g_Form.TreeView1.SelectedNode = g_Form.TreeView1.Nodes("map").Nodes(0)
        End If
    End Sub
End Class
