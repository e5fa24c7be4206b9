' Signs a user in from the desktop form's logon button, then sets up the form for that user's
' account. It shows the login dialog, and everything after depends on the dialog having filled
' g_Blob.GoUser. It then works out the expiry and storage labels, writes an encrypted local
' sign-in record and applies settings, folders and menus for the account's IxtaVikType. Next it
' loads the media log, the project list and the project combo box. When connected, it rebuilds the
' hidden monitor and publish forms and starts the media worker.
Imports GsGoDashboard.Dashboard
Imports System.Net.Mail
Imports PrivoVia.GeoSyncGo.Go
Imports System.ComponentModel
Imports ICSharpCode.SharpZipLib.Zip
Imports ICSharpCode.SharpZipLib.Core
Imports GMap.NET
Imports GMap.NET.MapProviders
Imports GMap.NET.WindowsForms
Imports GMap.NET.WindowsForms.ToolTips
Imports GMap.NET.WindowsForms.Markers
Imports System.Convert
Imports System.Math
Imports System.Web.HttpUtility
Imports Microsoft.WindowsAzure.StorageClient
Imports System.IO
Imports PrivoVia.GeoSyncGo
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports PrivoVia.GSGoCAD
Imports GMap.NET.MapProviders.HereMapsProvider

Partial Public Class frmDesktop
    Inherits System.Windows.Forms.Form


    Private Sub tlLogon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlLogon2.Click

        Dim Dlg As LoginForm1 = Nothing
        Try

            Dlg = New LoginForm1
            ' Reset the type-specific menus and tools before the dialog opens, so a second sign-in
            ' starts hidden and only the branches for the new user's IxtaVikType turn them back
            ' on.
            SyncLocalFolders = False
            menuMS4Tools.Visible = False
            butSearchAddress.Enabled = False
            tlDashboard.Enabled = False
            tlStrip911.Visible = False

            Dlg.ShowDialog() '-look here for UI

            ' A Nothing GoUser means no user came back from the dialog; the whole setup is then
            ' skipped, and only the dialog is disposed and the form restored.
            If Not g_Blob.GoUser Is Nothing Then

                'logic up front
                ShowWaitCursor(True)
                ShowWorkingGo(True, "Signing In...")

                SplitContainer1.Visible = False
                ' DoEvents lets the hidden split container and the "Signing In..." indicator
                ' repaint before the slower work that follows.
                Windows.Forms.Application.DoEvents()


                tlSignOut2.Enabled = True
                tlLogon2.Enabled = True

                'now they have to either pick a project or be logged into a project
                Panel7.Visible = g_UseTouch
                Panel8.Visible = g_UseTouch
                tvGC.Scrollable = Not g_UseTouch
                If g_UseTouch Then
                    DataGridView1.ScrollBars = ScrollBars.None
                Else
                    DataGridView1.ScrollBars = ScrollBars.Vertical
                End If

                'free account
                If g_Blob.GoUser.GoPlan.ToLower = "free" Then
                    lblExpires.Text = "Free Account"
                    g_Blob.GoUser.IsExpired = False
                Else
                    lblExpires.Text = Format(g_Blob.GoUser.Expires, "yyyy-MM-dd")
                    Dim days As Integer = DateDiff(DateInterval.Day, Date.Now, g_Blob.GoUser.Expires)
                    lblExpires.Text = lblExpires.Text & " (" & days.ToString & ") Days Left"

                    If days > 0 Then
                        g_Blob.GoUser.IsExpired = False
                    Else
                        g_Blob.GoUser.IsExpired = True
                    End If

                    If g_Blob.GoUser.IsExpired Then
                        ' An expired account keeps the sign-in but disables the split container,
                        ' blocking the project panels.
                        SplitContainer1.Enabled = False
                    End If
                End If

                'storage
                Try

                    Dim root As String = g_RootData
                    CreateFolder(root)
                    CreateFolder(root & "\_GoTools")

                    Dim SavePath = root & "\_GoTools"
                    ' The old GoTools.cfg is deleted and written again on each sign-in. Failures
                    ' in either step are swallowed so sign-in goes on without the file.
                    If File.Exists(SavePath & "\GoTools.cfg") Then
                        Try
                            File.Delete(SavePath & "\GoTools.cfg")
                        Catch ex As Exception

                        End Try
                    End If
                    Try
                        Dim txt As String = ""
                        ' Pipe-delimited record of computer name, plan, WebID, expiry, sign-in
                        ' time and GoUID, encrypted before it is written.
                        txt = My.Computer.Name & "|" & g_Blob.GoUser.GoPlan & "|" & g_Blob.GoUser.WebID & "|" & g_Blob.GoUser.Expires.ToString & "|" & Date.Now().ToString & "|" & g_Blob.GoUser.GoUID()
                        File.WriteAllText(SavePath & "\GoTools.cfg", Encrypt(txt, "ENCRYPTION_KEY_PLACEHOLDER"))
                    Catch ex As Exception

                    End Try
                    'if the file is there then it's logged in

                Catch ex As Exception

                End Try

                g_Blob.GoUser.IsOutofSpace = False
                ' Used storage as a percent of the allowance: 3 used of 4 gives 0.75, so 75 and
                ' "Used (75 %)". A ratio of 1.2 gives 120, which is capped at 100 for the progress
                ' bar and sets IsOutofSpace. A negative percent shows "Used (??)".
                Dim calc As Double = g_Blob.GoUser.UsedStorage / g_Blob.GoUser.Storage
                Dim perc As Integer = CInt(calc * 100)
                If perc >= 0 Then
                    If perc > 100 Then
                        perc = 100
                        g_Blob.GoUser.IsOutofSpace = True
                    End If
                    ToolStripProgressBar1.Value = perc
                    lblUsed.Text = "Used (" & perc.ToString & " %)"
                Else
                    ToolStripProgressBar1.Value = 0
                    lblUsed.Text = "Used (??)"
                End If

                ' A fresh space worker is created on each sign-in. It only runs for a non-project
                ' login, and lblUsed is tinted light blue when it starts.
                m_WorkerSpace = New BackgroundWorker
                m_WorkerSpace.WorkerSupportsCancellation = True
                If Not g_ProjectLogin Then
                    lblUsed.BackColor = Color.LightBlue
                    m_WorkerSpace.RunWorkerAsync()
                End If

                ToolsToolStripMenuItem.Enabled = True
                butDevices.Enabled = True
                ProjectToolStripMenuItem.Enabled = True
                tlLogon2.Enabled = False


                ' IxtaVikType is compared in lower case; each listed type that needs them gets SQL
                ' import folders for its GoUID.
                If g_Blob.GoUser.IxtaVikType.ToLower = "fp" Then
                    CreateSQLImportFolders(g_Blob.GoUID)
                End If
                'special for IxtaVik
                If g_Blob.GoUser.IxtaVikType.ToLower = "ma" Then
                    SaveSetting("GeoSyncGo", "Preferences", "RefreshODBCLayers", True)
                    SaveSetting("GeoSyncGo", "Preferences", "RefreshODBCInterval", 600)
                    SaveSetting("GeoSyncGo", "Preferences", "LocalDashboardConfig", True)
                    SaveSetting("GeoSyncGo", "Preferences", "AllowFeatureEditing", True)
                    SaveSetting("GeoSyncGo", "Preferences", "MasterTimerOn", True)
                    'load the Go projects
                    Dim pjx As List(Of GoProjectEntity) = g_Blob.QueryGoProjects(True)
                    If pjx.Count = 0 Then
                        'go query
                        CreateMAProject()
                    End If
                End If

                'special for IxtaVik2
                If g_Blob.GoUser.IxtaVikType.ToLower = "ma2" Then
                    SaveSetting("GeoSyncGo", "Preferences", "RefreshODBCLayers", True)
                    SaveSetting("GeoSyncGo", "Preferences", "RefreshODBCInterval", 600)
                    SaveSetting("GeoSyncGo", "Preferences", "LocalDashboardConfig", True)
                    SaveSetting("GeoSyncGo", "Preferences", "AllowFeatureEditing", True)
                    SaveSetting("GeoSyncGo", "Preferences", "MasterTimerOn", True)
                    'load the Go projects
                    Dim pjx As List(Of GoProjectEntity) = g_Blob.QueryGoProjects(True)
                    If pjx.Count = 0 Then
                        'go query
                        CreateMA2Project()
                    End If
                End If

                If g_Blob.GoUser.IxtaVikType.ToLower = "cm" Then
                    CreateSQLImportFolders(g_Blob.GoUID)
                    ' The admin tools menu appears only for this one WebID and only while
                    ' connected.
                    If g_Blob.GoUser.WebID() = "ab0000x000" And g_Blob.IsConnected Then
                        AdminToolsToolStripMenuItem.Visible = True
                    End If
                End If

                'fire department
                If g_Blob.GoUser.IxtaVikType.ToLower = "ad" Then
                    ' The "ad" type also shows the 911 tool strip, which was hidden at the start
                    ' of the method.
                    CreateSQLImportFolders(g_Blob.GoUID)
                    tlStrip911.Visible = True
                End If
                If g_Blob.GoUser.IxtaVikType.ToLower = "cw" Then
                    CreateSQLImportFolders(g_Blob.GoUID)
                End If
                If g_Blob.GoUser.IxtaVikType.ToLower = "ws" Then
                    CreateSQLImportFolders(g_Blob.GoUID)
                End If
                'ips
                If g_Blob.GoUser.IxtaVikType.ToLower = "ips" Then
                    IPSToolsToolStripMenuItem.Visible = True
                    CreateSQLImportFolders(g_Blob.GoUID)
                End If
                If g_Blob.GoUser.IxtaVikType.ToLower = "em" Then
                    menuEmTools.Visible = True
                    CreateSQLImportFolders(g_Blob.GoUID)
                End If
                If g_Blob.GoUser.IxtaVikType.ToLower = "gsms4" Then
                    CreateSQLImportFolders(g_Blob.GoUID)
                End If

                CreateMediaFolders()
                ' The media log is kept per user, named by GoUID, under common\logs. When no file
                ' exists, an empty DataSet is built with a "medialog" table of five typed columns.
                If File.Exists(CheckforSlash(g_RootData) & "common\logs\" & g_Blob.GoUser.GoUID & "_MediaLog.xml") Then
                    g_MediaLog = Nothing
                    g_MediaLog = New DataSet
                    g_MediaLog.ReadXml(CheckforSlash(g_RootData) & "common\logs\" & g_Blob.GoUser.GoUID & "_MediaLog.xml")
                Else
                    g_MediaLog = Nothing
                    g_MediaLog = New DataSet
                    Dim dt As DataTable = g_MediaLog.Tables.Add("medialog")
                    Dim Column As DataColumn
                    Column = dt.Columns.Add("LogTime", GetType(DateTime))
                    Column = dt.Columns.Add("Success", GetType(Boolean))
                    Column = dt.Columns.Add("Folder", GetType(String))
                    Column = dt.Columns.Add("Name", GetType(String))
                    Column = dt.Columns.Add("Size", GetType(Double))
                End If
                'Then UI changes
                If g_Blob.IsConnected Then
                    'query projects from Azure here
                    Dim pjx = g_Blob.QueryGoProjects(True)
                    m_Projects = pjx
                Else
                    Dim row As DataRow
                    ' The offline path requires a selected item in the dialog's ListView2 whose
                    ' Tag is a DataRow with these five columns. Without one, this throws and the
                    ' outer Catch ends the sign-in.
                    row = Dlg.ListView2.SelectedItems(0).Tag
                    m_Projects = New List(Of GoProjectEntity)
                    m_Projects.Add(New GoProjectEntity)
                    With m_Projects(0)
                        .IxtaVikType = CStr(row("ixtaviktype"))
                        .RowKey = CStr(row("goprojectid"))
                        .PartitionKey = CStr(row("gouid"))
                        .Description = CStr(row("description"))
                        .ProjectType = CStr(row("projecttype"))
                    End With
                    g_GoProject = m_Projects(0)
                End If

                SetServerConnection()
                'then UI changes
                ShowWorkingGo(False, "")

                ' ReadChangeList runs after SetServerConnection.
                ReadChangeList()

                cboProjects.Items.Clear()
                cboProjects.Enabled = True
                Dim pname As String = ""
                Dim cnt As Integer = 0
                Dim logged As Boolean = False
                If Not g_ProjectLogin Then

                    ' Report headers are queried only while cnt is still zero, so the query stops
                    ' after the first project that has any; the pending-reports light only needs
                    ' zero or non-zero. Device logs are checked for every project, and logged
                    ' turns True if any project has one.
                    For Each pj In m_Projects
                        cboProjects.Items.Add(pj.Description)
                        If cnt = 0 Then
                            Dim status = g_Blob.QueryGoReportHeaders(pj.GoProjectID())
                            cnt += status.Count
                        End If
                        Dim stsdev = g_Blob.QueryGoDeviceLogs(pj.GoProjectID()) 'logged in devices
                        If stsdev.Count > 0 Then
                            logged = True
                        End If
                    Next
                    LabelReportsPending.Visible = True

                    If cnt = 0 Then
                        LabelReportsPending.Image = My.Resources.lightoff
                    Else
                        LabelReportsPending.Image = My.Resources.lighton
                    End If
                    labelProcesses.Visible = True
                    LabelPublishing.Visible = True


                Else

                    'just show that group
                    For Each pj In m_Projects
                        cboProjects.Items.Add(pj.Description)
                        If pj.GoProjectID().ToLower = g_ProjectLoginID.ToLower Then
                            pname = pj.Description
                            If g_Blob.IsConnected Then
                                Dim status = g_Blob.QueryGoReportHeaders(pj.GoProjectID())
                                cnt += status.Count
                            End If
                        End If
                    Next
                    LabelReportsPending.Visible = g_Blob.IsConnected

                    If cnt = 0 Then
                        LabelReportsPending.Image = My.Resources.lightoff
                    Else
                        LabelReportsPending.Image = My.Resources.lighton
                    End If
                    labelProcesses.Visible = False
                    LabelPublishing.Visible = False
                End If

                Me.Text = "GeoSync Go Desktop " & Windows.Forms.Application.ProductVersion

                ' Only a non-project login adds the WebID to the title and reads the default
                ' project name from this user's preferences file. A missing or unreadable file
                ' leaves pname empty.
                If Not g_ProjectLogin Then
                    Me.Text = Me.Text & " (" & g_Blob.GoUser.WebID & ")"

                    'read the _ProjectDefault.txt file
                    Try
                        Dim prdefault As String = CheckforSlash(g_RootData) & "common\Preferences"
                        prdefault = prdefault & "\" & g_Blob.GoUser.GoUID & "-ProjectDefault.txt"
                        pname = File.ReadAllText(prdefault)
                    Catch ex As Exception

                    End Try
                End If


                ' The name match is case-insensitive and the last matching entry wins. With no
                ' name, or no match, the first project is selected.
                If cboProjects.Items.Count > 0 Then
                    If pname <> "" Then
                        For i As Integer = 0 To cboProjects.Items.Count - 1 Step 1
                            If cboProjects.Items(i).ToString.ToLower = pname.ToLower Then
                                cboProjects.SelectedIndex = i
                            End If
                        Next
                        If cboProjects.SelectedIndex < 0 Then
                            cboProjects.SelectedIndex = 0
                        End If
                    Else
                        cboProjects.SelectedIndex = 0
                    End If
                    SplitContainer1.Panel1Collapsed = False
                End If

                ' A project login locks the combo to its one project.
                cboProjects.Enabled = Not g_ProjectLogin

                ShowWorkingGo(False, "")

                ' The indicator is cleared and shown again to change its message. DoEvents lets
                ' the new text paint before the forms are built.
                ShowWorkingGo(True, "Checking Processes...")
                Windows.Forms.Application.DoEvents()

                If g_Blob.IsConnected = True Then
                    'the forms that do work
                    If fMonitor IsNot Nothing Then
                        fMonitor.CloseProcesses()
                        fMonitor.Close()
                        fMonitor.Dispose()
                        fMonitor = Nothing
                    End If

                    ' Each new form is stored both in the local field and in its global, loads its
                    ' table, and stays hidden while it works.
                    fMonitor = New frmAutoODBCUpdate
                    g_FMonitor = fMonitor
                    fMonitor.LoadTable()
                    fMonitor.Hide()

                    If fPublish IsNot Nothing Then
                        fPublish.Close()
                        fPublish.Dispose()
                        fPublish = Nothing
                    End If

                    fPublish = New frmAutoPublish
                    g_FPublish = fPublish
                    fPublish.LoadTable()
                    fPublish.Hide()

                    ' LabelSyncMedia turns red as the media worker is started.
                    LabelSyncMedia.BackColor = Color.Red
                    m_WorkerGetMedia.RunWorkerAsync()

                End If

            End If
            ' The dialog is disposed whether or not a user signed in. The Catch disposes it too
            ' when an exception cuts the setup short.
            Dlg.Dispose()
            Dlg = Nothing

        Catch ex As Exception
            If Dlg IsNot Nothing Then Dlg.Dispose()
        End Try

        ' These run after the Try block whatever happened inside it, so the split container, the
        ' working indicator and the cursor are always restored.
        SplitContainer1.Visible = True
        ShowWorkingGo(False, "")
        ShowWaitCursor(False)
    End Sub

End Class
