' Tests the ODBC database connection on a background worker, shows the outcome on the database
' status label and the map timers, and lets the user store an encrypted user name and password
' plus a server name for each web id. It also creates the dashboard form and passes its events
' (related media, row edits, settings files moved to and from blob storage, zoom requests) on to
' the map form. Test results go from m_WorkerTestDB_DoWork through e.Result to RunWorkerCompleted,
' which on success starts the master timer and a backup run. Handlers that call g_MapForm without
' checking it expect the map form that butOpen_Click creates and assigns.
Imports GarraNo
Imports System.Data.SqlClient
Imports PrivoVia.GeoSyncGo
Imports System.IO
Imports System.ComponentModel
Imports System.Xml
Imports GsGoDashboard
Imports System.Data.Odbc

Imports GMap
Imports GMap.NET.Projections
Imports GMap.NET
Imports GMap.NET.WindowsForms

Imports IxtaVik.GeoLib
Imports System.Math

Partial Public Class frmDesktop
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set by LabelDatabase_Click when new credentials are saved while a test is still running;
    ''' RunWorkerCompleted clears it and starts one more test so the new values get checked.
    ''' </summary>
    Private m_RetestDBPending As Boolean = False

    ''' <summary>
    ''' Runs on the worker thread and reports True only when the schema call returns a table and,
    ''' unless the type is "ips", the workflows query returns a dataset. A shared project opened by
    ''' project login reports False without querying. An exception from either query is caught and
    ''' leaves lSuccess as it stood at that point.
    ''' </summary>
    Private Sub m_WorkerTestDB_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles m_WorkerTestDB.DoWork
        Dim lSuccess As Boolean = True
        ' Reset on every run so a value from an earlier test does not carry over when the schema
        ' cannot be read.
        g_UnitedSystems = False
        If g_SharedProject And g_ProjectLogin Then
            lSuccess = False
        Else

            Try
                Dim GoUsers As DataTable
                GoUsers = modGetOdbcCNSchema("DSN=GsGoCMCloud", "", False)
                If Not GoUsers Is Nothing Then
                    Dim ltmp
                    For Each ltmp In GoUsers.Rows
                        ' Index 2 is the third column of each schema row. One name beginning with
                        ' "usmappingexport" is enough, so the loop stops at the first match.
                        If ltmp(2).ToString.ToLower.StartsWith("usmappingexport") Then
                            g_UnitedSystems = True
                            Exit For
                        End If
                    Next
                Else
                    lSuccess = False
                End If
                ' The gsworkflows query is required only when IxtaVikType is not "ips". A Nothing
                ' dataset counts as failure.
                If g_GoProject.IxtaVikType <> "ips" Then
                    Dim lDSWF As DataSet
                    lDSWF = modGetOdbcDataSet("DSN=GsGoCMCloud", "Select * from gsworkflows", "gsworkflows", "")

                    If Not lDSWF Is Nothing Then

                    Else
                        lSuccess = False
                    End If

                End If

            Catch ex As Exception

            End Try
        End If
        ' Read back in m_WorkerTestDB_RunWorkerCompleted through e.Result.
        e.Result = lSuccess
    End Sub

    ''' <summary>
    ''' The worker is created on first use only. Later calls reuse the same instance.
    ''' </summary>
    Private Sub StartBackup()
        Try

            If m_WorkerBackup Is Nothing Then
                m_WorkerBackup = New BackgroundWorker
                m_WorkerBackup.WorkerSupportsCancellation = True
            End If

            ' RunWorkerAsync throws InvalidOperationException while the worker is busy, and the
            ' Catch swallows it. A backup that is already running therefore keeps going and no
            ' second one starts.
            m_WorkerBackup.CancelAsync()
            m_TimerBackup.Enabled = False
            m_WorkerBackup.RunWorkerAsync()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' BackgroundWorker raises this on the thread that started it, so the form's controls can be
    ''' updated here directly.
    ''' </summary>
    Private Sub m_WorkerTestDB_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles m_WorkerTestDB.RunWorkerCompleted
        LabelDatabase.Text = "Database"
        If e.Result = True Then
            If Not g_MapForm Is Nothing Then
                g_MapForm.butCISRefresh.Visible = g_UnitedSystems
            End If
            LabelDatabase.Image = My.Resources.lighton
            tlDashboard.Enabled = True
            WorkFlowsToolStripMenuItem.Enabled = Not g_ProjectLogin

            ' The server kind is shown whatever the result. For example "GeoSyncGoLocalDB"
            ' lower-cases to "geosyncgolocaldb" and shows "Database - Local". Any name not listed
            ' shows "Database - Server".
            Select Case g_ServerName.ToLower
                Case "geosyncgocloud", "geosyncgosql"
                    LabelDatabase.Text = "Database - Cloud"
                Case "geosyncgolocaldb"
                    LabelDatabase.Text = "Database - Local"
                Case Else
                    LabelDatabase.Text = "Database - Server"
            End Select

            ' RefreshODBCLayers is the setting that butAddMapFeature_Click reads for managers, so
            ' a failed test also blocks adding features for them.
            SaveSetting("GeoSyncGo", "Preferences", "MasterTimerOn", "True")
            SaveSetting("GeoSyncGo", "Preferences", "RefreshODBCLayers", "True")
            If Not g_MapForm Is Nothing Then g_MapForm.StartMasterTimer()
            g_DatabaseConnected = True
            ' A backup is started only after a successful test.
            StartBackup()
        Else
            LabelDatabase.Image = My.Resources.lightoff

            Select Case g_ServerName.ToLower
                Case "geosyncgocloud", "geosyncgosql"
                    LabelDatabase.Text = "Database - Cloud"
                Case "geosyncgolocaldb"
                    LabelDatabase.Text = "Database - Local"
                Case Else
                    LabelDatabase.Text = "Database - Server"
            End Select

            SaveSetting("GeoSyncGo", "Preferences", "MasterTimerOn", "False")
            SaveSetting("GeoSyncGo", "Preferences", "RefreshODBCLayers", "False")
            If Not g_MapForm Is Nothing Then g_MapForm.StopMasterTimer()
            g_DatabaseConnected = False
        End If
        ' The label stays clickable except for a shared project opened by project login, which is
        ' the same case that DoWork reports as a failure.
        LabelDatabase.Enabled = True
        If g_ProjectLogin Then
            If g_SharedProject Then
                LabelDatabase.Enabled = False
            Else
                LabelDatabase.Enabled = True
            End If

        End If
        ' Starts the test that was queued while the earlier one was running.
        If m_RetestDBPending Then
            m_RetestDBPending = False
            m_WorkerTestDB.RunWorkerAsync()
        End If
    End Sub

    Private Sub LabelDatabase_Click(sender As Object, e As EventArgs) Handles LabelDatabase.Click
        If fMonitor Is Nothing Then Return

        Dim lODBC As ODBCConnection = Nothing

        ' When no entry matches, lODBC stays Nothing. That value is passed to SetOdbc.
        For Each lItem As ODBCConnection In g_ODBCList
            If lItem.Name.ToLower = "gsgo cloud connection" Then
                lODBC = lItem
                Exit For
            End If
        Next

        ' Managers are keyed by their user id and everyone else by the project id. Both are
        ' lower-cased, so the per-id file names stay the same whatever case the id arrives in.
        Dim lWebId As String = ""
        If g_IsManager Then
            lWebId = g_Blob.GoUser.GoUID.ToLower
        Else
            lWebId = g_GoProject.GoUID.ToLower
        End If

        ' For example, with g_RootData "C:\Data" and web id "abc", this is
        ' "C:\Data\common\Preferences\abcInfo.txt". SQLServer.txt below uses the same folder and
        ' prefix.
        Dim lFileName As String = CheckforSlash(g_RootData) & "common\Preferences\" & lWebId & "Info.txt"

        ' Cleared first so that a missing or unreadable file leaves both values empty.
        g_CWPwd = ""
        g_CWUser = ""
        Try
            If File.Exists(lFileName) Then
                Dim lss As String = File.ReadAllText(lFileName)
                lss = Decrypt(lss, g_EncKey)
                ' The decrypted text has the form "user;password". If it holds no ';', the index 1
                ' lookup throws and is caught, which leaves the user set and the password empty.
                Dim lStrings() As String = lss.Split(";")
                g_CWUser = lStrings(0)
                g_CWPwd = lStrings(1)
            End If
        Catch ex As Exception

        End Try

        ' Kept so that Cancel can put the earlier values back.
        Dim lUser As String = g_CWUser
        Dim lPass As String = g_CWPwd
        Dim lServer As String = cboServerName.Text

        Dim lFrm As New frmCWUserInfo
        lFrm.TextBox3.Text = cboServerName.Text
        lFrm.SetOdbc(lODBC)
        lFrm.ShowDialog()
        ' On OK, the server name goes to the registry setting and to SQLServer.txt, and the
        ' credentials are encrypted into Info.txt before the test runs.
        If Not lFrm.Cancel Then
            g_CWUser = lFrm.TextBox1.Text
            g_CWPwd = lFrm.TextBox2.Text

            cboServerName.Text = lFrm.TextBox3.Text

            SaveSetting("GeoSyncGo", "Preferences", "ServerName", cboServerName.Text)
            g_ServerName = cboServerName.Text

            Dim lWriter As String = g_CWUser & ";" & g_CWPwd
            lWriter = Encrypt(lWriter, g_EncKey)
            File.WriteAllText(lFileName, lWriter)
            File.WriteAllText(CheckforSlash(g_RootData) & "common\Preferences\" & lWebId & "SQLServer.txt", lFrm.TextBox3.Text)

            If Not m_WorkerTestDB.IsBusy Then
                m_WorkerTestDB.RunWorkerAsync()
            Else
                ' As in StartBackup, CancelAsync does not stop a running test, so the test is run
                ' again once the running one completes.
                m_WorkerTestDB.CancelAsync()
                m_RetestDBPending = True
            End If
        Else
            ' Cancel restores the earlier credentials and server text but still saves ServerName
            ' again.
            g_CWUser = lUser
            g_CWPwd = lPass

            cboServerName.Text = lServer

            SaveSetting("GeoSyncGo", "Preferences", "ServerName", cboServerName.Text)
            g_ServerName = cboServerName.Text

        End If
        lFrm.Dispose()
        lFrm = Nothing

    End Sub

    ''' <summary>
    ''' Builds and configures the dashboard on the first click only. Every click, the first
    ''' included, then calls GetMainPanel with empty arguments. The wait cursor is turned on only
    ''' when the form is built but is turned off on every click.
    ''' </summary>
    Private Sub tlDashboard_Click(sender As Object, e As EventArgs) Handles tlDashboard.Click
        If m_Dashboard Is Nothing Then
            m_Dashboard = New frmDashboard
            ShowWaitCursor(True)
            m_Dashboard.ShowInTaskbar = True
            m_Dashboard.SetServerName(g_ServerName)
            m_Dashboard.SetWebIDPath(g_RootWebIDPath)
            m_Dashboard.SetConnectionUID(g_CWUser, g_CWPwd)
            m_Dashboard.SetMediaPath(g_RootMediaMapFolder)

            If g_IsManager Then
                m_Dashboard.SetIxtaVikType(g_Blob.GoUser.IxtaVikType, Not g_ProjectLogin)

                ' Managers get the type and main panel for their own web id on the shared DSN.
                ' Other users skip this step.
                m_Dashboard.GetMainPanel(g_Blob.GoUser.WebID, "DSN=GsGoCMCloud")
            Else

            End If
            Try
                ' StartupLatLng is "lat,lng", so "45.5,-122.6" gives SetDefaultLatLon(45.5,
                ' -122.6). A value with no comma throws at index 1, the Catch swallows it, and no
                ' default is set.
                Dim lLatLng As String = GetMapSetting("StartupLatLng", "")
                Dim lStrings() As String = lLatLng.Split(",")
                m_Dashboard.SetDefaultLatLon(Val(lStrings(0)), Val(lStrings(1)))
            Catch ex As Exception

            End Try

            m_Dashboard.Enabled = True
            m_Dashboard.Show()
        End If
        m_Dashboard.GetMainPanel("", "")
        ShowWaitCursor(False)
    End Sub

    ''' <summary>
    ''' Every file is attached to the same MUID_G. An exception stops the loop, so the files after
    ''' the failing one are not sent.
    ''' </summary>
    Private Sub m_Dashboard_AddRelateMedia(argFiles As System.Collections.Generic.List(Of String), argMUIDG As String) Handles m_Dashboard.AddRelateMedia
        Try
            For Each lFile As String In argFiles
                g_MapForm.RelateAddtoCloud(lFile, argMUIDG)
            Next

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Looks for muid_g and edittable only when the grid has columns with those header texts
    ''' (case-insensitive), reads that record from the edit table, and opens the feature editor on
    ''' its first row. The dashboard is refreshed only when the editor reports a save.
    ''' </summary>
    Private Sub m_Dashboard_EditRowEvent(argRow As System.Windows.Forms.DataGridViewRow, argCS As String) Handles m_Dashboard.EditRowEvent

        ' g_AllowODBCEdit is forced True while the editor is open and set back at the end, even
        ' when an exception was caught.
        Dim lOldvalue As Boolean = g_AllowODBCEdit

        Try
            Dim lMUIDG As String = ""
            Dim lEditTable As String = ""

            For Each lCol As DataGridViewColumn In argRow.DataGridView.Columns
                If lCol.HeaderText.ToUpper = "MUID_G" Then
                    ' The header text is matched without regard to case, but the cell itself is
                    ' looked up by the column name "muid_g".
                    lMUIDG = argRow.Cells("muid_g").Value
                End If
                If lCol.HeaderText.ToUpper = "EDITTABLE" Then
                    lEditTable = argRow.Cells("edittable").Value
                End If
            Next

            If lMUIDG <> "" Then
                If lEditTable <> "" Then
                    Dim lRelate As GsRelate
                    lRelate.CS = argCS
                    lRelate.MUIDG = lMUIDG
                    lRelate.odbcEdit = -1
                    lRelate.table = lEditTable
                    ' Single quotes in the id are doubled, so O'Neil becomes O''Neil inside the
                    ' quoted literal.
                    Dim lDS As DataSet = modGetOdbcDataSet(argCS, "select * from " & lEditTable & " where muid_g = '" & lMUIDG.Replace("'", "''") & "'", lEditTable, "")
                    Dim lDT As DataTable = lDS.Tables(0)

                    ' A key with no matching record opens nothing.
                    If Not lDT.Rows.Count = 0 Then
                        Dim lRow As DataRow
                        lRow = lDT.Rows(0)
                        Dim lFrm As New frmEditFeature
                        g_AllowODBCEdit = True
                        lFrm.LoadRelate(lRelate, lRow)
                        lFrm.ShowDialog()

                        If lFrm.SaveGrid Then
                            m_Dashboard.RefreshDashboard()
                        End If

                        lFrm.Dispose()
                        lFrm = Nothing
                    End If
                End If
            End If

        Catch ex As Exception

        End Try

        g_AllowODBCEdit = lOldvalue
    End Sub

    ''' <summary>
    ''' Downloads the named settings file from the "dashboard" container into its own folder. When
    ''' that file is the report list, it then downloads every .sql.txt the list names into the
    ''' folder above the web id path.
    ''' </summary>
    Private Sub m_Dashboard_FromGsGoDashboardSettings(argFile As String) Handles m_Dashboard.FromGsGoDashboardSettings
        Try
            Dim lFileName As String, lPath As String
            GetFileName(argFile, lFileName, lPath)
            g_Blob.DownloadTo("dashboard", lFileName, lPath.TrimEnd("\"))
            If lFileName.ToLower = "dashboardreportlist.go.txt" Then
                ' Run on the web id path without its trailing slash, so lPath becomes the folder
                ' that contains it. The list is read from there and the SQL files are written
                ' there.
                GetFileName(g_RootWebIDPath.TrimEnd("\"), lFileName, lPath)
                Dim lRoot As String = lPath

                lPath = CheckforSlash(lPath) & "DashboardReportList.go.txt"
                Dim lss As String = ""
                If File.Exists(lPath) Then
                    lss = File.ReadAllText(lPath)
                End If

                ' Records are separated by '|' and fields by '^'. For "Sales^q1.sql.txt^grid" the
                ' second field ends in .sql.txt, so q1.sql.txt is downloaded. A record with fewer
                ' than three fields throws and ends the loop through the Catch.
                Dim lStrings() As String = lss.Split("|")
                For Each s As String In lStrings
                    If s.Trim <> "" Then
                        Dim lStrings2() As String = s.Split("^")
                        Dim lType As String = lStrings2(2).ToLower
                        If lStrings2(1).ToLower.EndsWith(".sql.txt") Then
                            g_Blob.DownloadTo("dashboard", lStrings2(1), lRoot.TrimEnd("\"))
                        End If

                    End If
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub m_Dashboard_SaveGridImage(argGrid As System.Windows.Forms.DataGridView, argFile As String) Handles m_Dashboard.SaveGridImage
    End Sub

    Private Sub m_Dashboard_ShowWorking(argMsg As String, argVisible As Boolean) Handles m_Dashboard.ShowWorking
        ShowWorkingGo(argVisible, argMsg)
    End Sub

    ''' <summary>
    ''' Uploads the file named in the event into the "dashboard" container.
    ''' </summary>
    Private Sub m_Dashboard_ToGsGoDashboardSettings(argFile As String) Handles m_Dashboard.ToGsGoDashboardSettings
        Try
            Dim lFileName As String, lPath As String
            GetFileName(argFile, lFileName, lPath)
            g_Blob.UploadTo("dashboard", argFile, "")
        Catch ex As Exception

        End Try
    End Sub

    Private Sub m_Dashboard_ZoomToEvent(argLat As Double, argLong As Double) Handles m_Dashboard.ZoomToEvent
        If Not g_MapForm Is Nothing Then
            ' ZoomtoXY takes X first, so longitude goes before latitude here.
            g_MapForm.ZoomtoXY(argLong, argLat)
        End If
    End Sub

    ''' <summary>
    ''' Clearing the field makes the next tlDashboard click build a new dashboard.
    ''' </summary>
    Private Sub m_Dashboard_FormClosed() Handles m_Dashboard.FormClosed
        Try
            m_Dashboard.Dispose()
            m_Dashboard = Nothing
        Catch ex As Exception

        End Try

    End Sub

    Private Sub AddressToolToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AddressToolToolStripMenuItem.Click

        g_MapForm.OpenAddressTool()
    End Sub

    Private Sub RoadToolToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RoadToolToolStripMenuItem.Click

        g_MapForm.OpenRoadTool()
    End Sub

    Private Sub Import911ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles Import911ToolStripMenuItem.Click
        Dim lFrm As New frm911Import
        lFrm.ShowDialog()
        lFrm.Dispose()
        lFrm = Nothing
    End Sub

    ''' <summary>
    ''' The selected project text is saved before the dialog and set again after GetProjects reloads
    ''' the list.
    ''' </summary>
    Private Sub ManageAccountToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ManageAccountToolStripMenuItem.Click
        Dim lProject As String = cboProjects.Text
        Try
            ShowWaitCursor(True)
            Dim lFrm As New frmProjectInfo
            lFrm.GetAccountInfo()
            lFrm.GetProjectInfo()
            lFrm.ShowDialog()
            lFrm.Dispose()
            lFrm = Nothing

            GetProjects()
            cboProjects.Text = lProject

            ShowWaitCursor(False)
        Catch ex As Exception
            ShowWaitCursor(False)
        End Try

    End Sub

    ''' <summary>
    ''' Only the first connection named "gsgo cloud connection" opens the wizard. When none exists,
    ''' nothing happens.
    ''' </summary>
    Private Sub WorkFlowsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles WorkFlowsToolStripMenuItem.Click

        Dim ltest As String = ""
        Dim lFrm As New frmODBC
        Dim lTable As DataTable = Nothing
        Dim lTable2 As DataTable = Nothing
        Dim lTableName As String = ""

        Dim lODBC As ODBCConnection

        Dim lGscat As String
        Dim lFieldName As String = ""
        Dim lFieldValue As String = ""

        lFrm.ComboBox2.Items.Clear()
        lFrm.ComboBox2.Items.Add("User")

        For Each lODBC In g_ODBCList
            If lODBC.Name.ToLower = "gsgo cloud connection" Then

                SetLayertoNone()
                Dim lflows As New WorkflowWizard
                lflows.SetODBC(lODBC)
                lflows.ShowDialog()

                ' After the wizard closes, the monitor is stopped and its table reloaded, and then
                ' the map layers are fetched again. Errors from the monitor are ignored.
                Try
                    fMonitor.StopProcesses()
                    fMonitor.LoadTable()

                Catch ex As Exception

                End Try
                g_MapForm.GetGSLayers2()
                lflows.Dispose()
                lflows = Nothing
                Exit For
            End If
        Next

    End Sub

    Private Sub butAddMapFeature_Click(sender As Object, e As EventArgs) Handles butAddMapFeature.Click

        Dim lConnected As Boolean = False
        If g_IsManager Then
            ' Managers use RefreshODBCLayers, which defaults to True. Others use
            ' RefreshODBCLayers2, which defaults to False. When the setting is on and the layer is
            ' valid, refresh is stopped before the add.
            If GetSetting("GeoSyncGo", "Preferences", "RefreshODBCLayers", CStr(True)).ToLower = "true" Then
                lConnected = g_IsValidODBCLayer
                If lConnected Then g_MapForm.StopRefresh()
            Else
                lConnected = False
            End If
        Else
            If GetSetting("GeoSyncGo", "Preferences", "RefreshODBCLayers2", CStr(False)).ToLower = "true" Then
                lConnected = g_IsValidODBCLayer
                If lConnected Then g_MapForm.StopRefresh()
            Else
                lConnected = False
            End If
        End If

        If Not lConnected Then
            ShowMessageGo(False, "ODBC not connected. Cannot add feature.")
            Return
        End If

        ' The refresh was stopped above before the add, and ForceRefresh picks up the new feature
        ' afterwards.
        g_MapForm.AddODBCFeature()
        g_MapForm.ForceRefresh()

    End Sub

    Private Sub PreferencesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PreferencesToolStripMenuItem.Click

        Dim lFrm As New frmPreferences
        lFrm.ShowDialog(Me)
        lFrm.Dispose()
        lFrm = Nothing

    End Sub

    ''' <summary>
    ''' Logs on to the selected project, then replaces any earlier map form, loads the settings and
    ''' geosearch options, builds a new map form and docks its panel into this form.
    ''' </summary>
    Private Sub butOpen_Click(sender As Object, e As EventArgs) Handles butOpen.Click
        butReport.Enabled = False
        butCreateReport.Enabled = False
        butMessaging.Enabled = False

        If cboProjects.SelectedIndex >= 0 Then
            ShowWorkingGo(True, "Loading Map...")

            ' Lets the "Loading Map..." message paint before Logon runs.
            Application.DoEvents()
            ShowWaitCursor(True)
            Logon(m_Projects(cboProjects.SelectedIndex).GoUID(), m_Projects(cboProjects.SelectedIndex).GoProjectID())

            If Not m_fmap Is Nothing Then
                ' The old panel is moved back into its own form, so that disposing the form also
                ' disposes the panel instead of leaving it docked here.
                m_fmap.Panel1.Parent = m_fmap
                m_fmap.Close()
                m_fmap.Dispose()
                m_fmap = Nothing
            End If

            lblWelcome.Visible = False
            lblWelcome2.Visible = False
            PictureBox1.Visible = False

            LoadManagerPreferences99()
            LoadProjectSettings()

            Dim lActive As String
            txtAddressSearch.Tag = Nothing
            Try
                Dim lTable As DataTable = GetMapSettingDS.Tables("geosearch")
                Dim lFile As String = CStr(lTable.Rows(0).Item("source"))
                ' A source that begins with "<" is not copied. Any other source overwrites
                ' AddressGeoSearch.gse.
                If Not lFile.StartsWith("<") Then
                    File.Copy(lFile, CheckforSlash(g_RootWebIDPath) & "GeoSearchLayers\AddressGeoSearch.gse", True)
                End If
                lActive = CStr(lTable.Rows(0).Item("active"))
                txtAddressSearch.Tag = lTable.Rows(0).Item("projection")
            Catch ex As Exception

            End Try

            ' The Tag is assigned after lActive, so a Tag that is not Nothing means lActive was
            ' read. When the Tag is Nothing, the panel is shown if either search file exists and
            ' otherwise keeps its current visibility.
            If txtAddressSearch.Tag Is Nothing Then
                If File.Exists(g_RootWebIDPath & "\GeoSearchLayers\AddressGeoSearch.gse") Then
                    panGs.Visible = True
                End If
                If File.Exists(g_RootWebIDPath & "\GeoSearchLayers\GeoSyncGO.search.xml") Then
                    panGs.Visible = True
                End If

            Else
                If lActive.ToLower = "true" Then
                    panGs.Visible = True
                Else
                    panGs.Visible = False
                End If

            End If

            ' The new form is shown minimized and kept out of the taskbar, then hidden once its
            ' panel is moved into SplitContainer1.Panel2, so only the panel shows here.
            m_fmap = New frmMap
            m_fmap.ToolStrip1.ImageScalingSize = New System.Drawing.Size(24, 24)
            m_fmap.ShowInTaskbar = False
            m_fmap.WindowState = FormWindowState.Minimized
            m_fmap.Show()
            g_MapForm = m_fmap

            m_fmap.Panel1.Parent = SplitContainer1.Panel2

            m_fmap.Hide()

            Try
                cboSym.Text = GetSetting("GeoSyncGo", "Preferences", "DefaultSymbol", "Location Marker")
            Catch ex As Exception

            End Try
            DeployLocalDB()
        End If

        ShowWaitCursor(False)
        ShowWorkingGo(False, "")
    End Sub

    Private Sub FormBuilderToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FormBuilderToolStripMenuItem.Click

        Try
            Dim lFrm As New frmManageForms
            lFrm.GetForms()
            lFrm.GetProjects()
            lFrm.ShowDialog()
            lFrm.Dispose()
            lFrm = Nothing
        Catch ex As Exception

        End Try

    End Sub

    Private Sub butRelates_Click(sender As Object, e As EventArgs) Handles butRelates.Click
        g_MapForm.TabControl1.SelectedIndex = 3
    End Sub

    Private Sub butLinkedMedia_Click(sender As Object, e As EventArgs) Handles butLinkedMedia.Click
        g_MapForm.TabControl1.SelectedIndex = 2
    End Sub

    ''' <summary>
    ''' txtIndex counts from 1 and the marker list from 0. From 3 the index goes to 2 and item 1 is
    ''' identified. From 2 it goes to 1, item 0 is identified and Prev is disabled. From 1 it stays
    ''' at 1.
    ''' </summary>
    Private Sub butPrev_Click(sender As Object, e As EventArgs) Handles butPrev.Click
        Dim lCnt As Integer = Val(txtFeatureCnt.Text)
        Dim lIndex As Integer = Val(txtIndex.Text)

        ' With no markers, both buttons and both counters are reset.
        If g_MapForm.m_IDMarkersList.Count = 0 Then
            butPrev.Enabled = False
            butNext.Enabled = False
            txtFeatureCnt.Text = 0
            txtIndex.Text = 0
        Else
            If lIndex > 1 Then
                lIndex -= 1
            End If

            If lIndex <= 1 Then
                butPrev.Enabled = False
            End If

            txtIndex.Text = lIndex

            g_MapForm.m_IDMarkersIndex = lIndex - 1
            g_MapForm.IdentifyMarker(g_MapForm.m_IDMarkersList.Item(lIndex - 1))

            ' Moving back always leaves a later marker, so Next is turned on.
            butNext.Enabled = True
        End If

    End Sub

End Class
