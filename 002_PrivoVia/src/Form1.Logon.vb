' Handles signing in and out of the main form and keeps the layer tree in step with the layer
' files on disk. tlLogon_Click shows the login dialog. When a user is set afterwards, it enables
' controls for that user's account type code, writes preferences, prepares per-user media folders,
' loads or builds the media log and starts the media background worker. tlSignOut_Click stops that
' worker and the timers, closes the helper forms and clears the user. CheckLayers runs whenever
' the first tab of TabControl2 is selected, and the button states set by that tab handler depend
' on g_Blob.GoUser, which sign-in and sign-out control.
Imports System.Drawing.Text
Imports GMap.NET
Imports GMap.NET.MapProviders
Imports GMap.NET.Internals
Imports GMap.NET.WindowsForms
Imports GMap.NET.WindowsForms.Markers
Imports System.Threading
Imports System.IO.Path
Imports System.Drawing.Drawing2D
Imports System.IO
Imports System.Data.Services
Imports System.Xml
Imports System.Web.HttpUtility
Imports System.Data
Imports System.Linq
Imports System.ComponentModel
Imports System.Security.Cryptography
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports System.Web
Imports System.Web.Script.Serialization
Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Imports PrivoVia.GeoSyncGo
Imports System.Math
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Data.SQLite
Imports GsGoSupport.RazorEngine
Imports Xipton.Razor
Imports PrivoVia.MyException
Imports PrivoVia.AddressParserHelper
Imports Microsoft.WindowsAzure.StorageClient

Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Shows the login dialog modally and treats a non-Nothing g_Blob.GoUser afterwards as a
    ''' successful sign-in; otherwise none of the set-up below runs. Any exception is swallowed
    ''' after disposing the dialog, so on that path ShowWaitCursor(False) is not reached.
    ''' </summary>
    Private Sub tlLogon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlLogon.Click
        Dim frmLogon As LoginForm1 = Nothing
        Try
            frmLogon = New LoginForm1
            ' These menu items are hidden before the dialog opens, and the account type checks
            ' below show again only the ones that apply. The g_IsAdminUser test here reads the
            ' flag as it stands before the dialog runs.
            Import911ToolStripMenuItem.Visible = False
            IPSToolsToolStripMenuItem.Visible = False
            SQLImportToolStripMenuItem.Visible = False
            GeoSearchBuilderToolStripMenuItem.Visible = False
            If g_IsAdminUser = True Then
                SQLImportToolStripMenuItem.Visible = True
                ManageWorkflowsToolStripMenuItem.Visible = True
            Else
                SQLImportToolStripMenuItem.Visible = False
                ManageWorkflowsToolStripMenuItem.Visible = False
            End If

            ' ShowDialog blocks until the login form closes, so every check after this line sees
            ' the state the dialog left behind.
            frmLogon.ShowDialog()
            If Not g_Blob.GoUser Is Nothing Then
                tlSignOut.Enabled = True
                tlLogon.Enabled = True
                MenuPreferences.Enabled = True
                txtUser.Text = "Welcome! " & g_Blob.GoUser.FirstName
                SetTree()
                TreeView1.Enabled = True
                If g_IsAdminUser = True Then
                    ' The admin tool appears only when the admin flag is set and the user's WebID
                    ' equals one fixed account string.
                    If g_Blob.GoUser.WebID = "support@vendor.example" Then
                        tlAdmin.Visible = True
                        tlAdmin.Enabled = True
                    End If
                End If
                ' Each account type test lowercases IxtaVikType, so "FP" and "fp" match alike. The
                ' tests are separate Ifs rather than ElseIf, yet one string can match at most one
                ' code. Several codes enable SQL import and workflows and call
                ' CreateSQLImportFolders with the user's GoUID.
                If g_Blob.GoUser.IxtaVikType.ToLower = "fp" Then
                    SQLImportToolStripMenuItem.Visible = True
                    CreateSQLImportFolders(g_Blob.GoUID)
                    ManageWorkflowsToolStripMenuItem.Visible = True
                End If
                If g_Blob.GoUser.IxtaVikType.ToLower = "ma" Then
                    ' For "ma", five preferences are written through SaveSetting, with a refresh
                    ' interval of 600. A user-scope environment variable is set to "File:\\"
                    ' followed by the CheckforSlash result for g_RootData and "Cache\GoMap". A
                    ' starter project is created only when QueryGoProjects(True) returns an empty
                    ' list.
                    SaveSetting("GeoSyncGo", "Preferences", "RefreshODBCLayers", True)
                    SaveSetting("GeoSyncGo", "Preferences", "RefreshODBCInterval", 600)
                    SaveSetting("GeoSyncGo", "Preferences", "LocalDashboardConfig", True)
                    SaveSetting("GeoSyncGo", "Preferences", "AllowFeatureEditing", True)
                    SaveSetting("GeoSyncGo", "Preferences", "MasterTimerOn", True)
                    Environment.SetEnvironmentVariable("GeoSyncGoLocalProvider", "File:\\" & CheckforSlash(g_RootData) & ("Cache\" & "GoMap"), EnvironmentVariableTarget.User)
                    Dim GoProjects As List(Of GoProjectEntity) = g_Blob.QueryGoProjects(True)
                    If GoProjects.Count = 0 Then
                        CreateMAProject()
                    End If
                End If
                ' For "ma2", the same settings and environment variable are written as for "ma".
                ' The only difference is that CreateMA2Project is called when no projects exist.
                If g_Blob.GoUser.IxtaVikType.ToLower = "ma2" Then
                    SaveSetting("GeoSyncGo", "Preferences", "RefreshODBCLayers", True)
                    SaveSetting("GeoSyncGo", "Preferences", "RefreshODBCInterval", 600)
                    SaveSetting("GeoSyncGo", "Preferences", "LocalDashboardConfig", True)
                    SaveSetting("GeoSyncGo", "Preferences", "AllowFeatureEditing", True)
                    SaveSetting("GeoSyncGo", "Preferences", "MasterTimerOn", True)
                    Environment.SetEnvironmentVariable("GeoSyncGoLocalProvider", "File:\\" & CheckforSlash(g_RootData) & ("Cache\" & "GoMap"), EnvironmentVariableTarget.User)
                    Dim GoProjects As List(Of GoProjectEntity) = g_Blob.QueryGoProjects(True)
                    If GoProjects.Count = 0 Then
                        CreateMA2Project()
                    End If
                End If
                If g_Blob.GoUser.IxtaVikType.ToLower = "cm" Then
                    SQLImportToolStripMenuItem.Visible = True
                    CreateSQLImportFolders(g_Blob.GoUID)
                    ManageWorkflowsToolStripMenuItem.Visible = True
                End If
                If g_Blob.GoUser.IxtaVikType.ToLower = "ad" Then
                    SQLImportToolStripMenuItem.Visible = True
                    CreateSQLImportFolders(g_Blob.GoUID)
                    ManageWorkflowsToolStripMenuItem.Visible = True
                    GeoSearchBuilderToolStripMenuItem.Visible = True
                    Import911ToolStripMenuItem.Visible = True
                End If
                If g_Blob.GoUser.IxtaVikType.ToLower = "cw" Then
                    SQLImportToolStripMenuItem.Visible = True
                    CreateSQLImportFolders(g_Blob.GoUID)
                    ManageWorkflowsToolStripMenuItem.Visible = True
                End If
                If g_Blob.GoUser.IxtaVikType.ToLower = "ws" Then
                    SQLImportToolStripMenuItem.Visible = True
                    CreateSQLImportFolders(g_Blob.GoUID)
                    ManageWorkflowsToolStripMenuItem.Visible = True
                End If
                If g_Blob.GoUser.IxtaVikType.ToLower = "ips" Then
                    IPSToolsToolStripMenuItem.Visible = True
                    CreateSQLImportFolders(g_Blob.GoUID)
                End If
                If g_Blob.GoUser.IxtaVikType.ToLower = "cm" Then
                End If
                If g_Blob.GoUser.IxtaVikType.ToLower = "em" Then
                    menuEmTools.Visible = True
                    CreateSQLImportFolders(g_Blob.GoUID)
                    SQLImportToolStripMenuItem.Visible = True
                    ManageWorkflowsToolStripMenuItem.Visible = True
                End If
                ' For "gsms4", the MS4 tools are shown, but SQL import also requires the admin
                ' flag.
                If g_Blob.GoUser.IxtaVikType.ToLower = "gsms4" Then
                    MS4ToolsToolStripMenuItem.Visible = True
                    CreateSQLImportFolders(g_Blob.GoUID)
                    If g_IsAdminUser = True Then
                        SQLImportToolStripMenuItem.Visible = True
                    End If
                End If
                ' The same frmAutoODBCUpdate instance is kept in the field and in the global, and
                ' sign-out closes it through fMonitor.
                fMonitor = New frmAutoODBCUpdate
                g_FMonitor = fMonitor
                ' SetTree must have left at least one root node in TreeView1. Otherwise this index
                ' throws and the Catch skips all remaining set-up.
                TreeView1.SelectedNode = TreeView1.Nodes(0)
                ' Logon stays disabled while signed in and is enabled again by tlSignOut_Click,
                ' which overrides the earlier True above.
                tlLogon.Enabled = False
                ' The message timer ticks every 5000 ms, which is 5 seconds. Sign-out disables it
                ' and drops the reference.
                m_MessageTimer = New System.Windows.Forms.Timer
                m_MessageTimer.Interval = 5000
                m_MessageTimer.Enabled = True
                MediaMonitoringToolStripMenuItem.Visible = True
                panAcct.Visible = True
                labAccount.Text = g_Blob.GoUser.Description
                labProject.Text = "Proj:"
                ' Folders are created parent first under My Documents. The chain ends at a folder
                ' named by the user's GoUID, which holds the LM, LR and LRM subfolders.
                CreateFolder(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\GeoSync Go")
                CreateFolder(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\GeoSync Go" & "\GsGo")
                CreateFolder(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\GeoSync Go" & "\GsGo\" & g_Blob.GoUser.GoUID)
                CreateFolder(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\GeoSync Go" & "\GsGo\" & g_Blob.GoUser.GoUID & "\LM")
                CreateFolder(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\GeoSync Go" & "\GsGo\" & g_Blob.GoUser.GoUID & "\LR")
                CreateFolder(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\GeoSync Go" & "\GsGo\" & g_Blob.GoUser.GoUID & "\LRM")
                ' These three globals default to the My Documents paths and are replaced below
                ' when a RootMediaPath preference is set.
                g_RootMediaMapFolder = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\GeoSync Go" & "\GsGo\" & g_Blob.GoUser.GoUID & "\LM"
                g_RootMediaRepFolder = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\GeoSync Go" & "\GsGo\" & g_Blob.GoUser.GoUID & "\LR"
                g_RootMediaRepMFolder = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\GeoSync Go" & "\GsGo\" & g_Blob.GoUser.GoUID & "\LRM"
                Dim MediaPath As String = ""
                ' Trailing backslashes are trimmed before "\..." is appended, so "D:\Media\"
                ' becomes "D:\Media" and no double separator appears. Under this root only LM,
                ' LM\Map and LM\Report are created here, while the LR and LRM paths are only
                ' assigned.
                If GetSetting("GeoSyncGo", "Preferences", "RootMediaPath", "") <> "" Then
                    MediaPath = GetSetting("GeoSyncGo", "Preferences", "RootMediaPath", "")
                    MediaPath = MediaPath.TrimEnd("\")
                    CreateFolder(MediaPath & "\GeoSync Go")
                    CreateFolder(MediaPath & "\GeoSync Go" & "\GsGo")
                    CreateFolder(MediaPath & "\GeoSync Go" & "\GsGo\" & g_Blob.GoUser.GoUID)
                    CreateFolder(MediaPath & "\GeoSync Go" & "\GsGo\" & g_Blob.GoUser.GoUID & "\LM")
                    CreateFolder(MediaPath & "\GeoSync Go" & "\GsGo\" & g_Blob.GoUser.GoUID & "\LM\Map")
                    CreateFolder(MediaPath & "\GeoSync Go" & "\GsGo\" & g_Blob.GoUser.GoUID & "\LM\Report")
                    g_RootMediaMapFolder = MediaPath & "\GeoSync Go" & "\GsGo\" & g_Blob.GoUser.GoUID & "\LM"
                    g_RootMediaRepFolder = MediaPath & "\GeoSync Go" & "\GsGo\" & g_Blob.GoUser.GoUID & "\LR"
                    g_RootMediaRepMFolder = MediaPath & "\GeoSync Go" & "\GsGo\" & g_Blob.GoUser.GoUID & "\LRM"
                End If

                ' The media log is kept per user as "<GoUID>_MediaLog.xml" under common\logs in
                ' g_RootData. An existing file is loaded with ReadXml; otherwise a new dataset
                ' gets an empty "medialog" table with time, success, folder, name and size
                ' columns.
                If File.Exists(CheckforSlash(g_RootData) & "common\logs\" & g_Blob.GoUser.GoUID & "_MediaLog.xml") = True Then
                    g_MediaLog = Nothing
                    g_MediaLog = New DataSet
                    g_MediaLog.ReadXml(CheckforSlash(g_RootData) & "common\logs\" & g_Blob.GoUser.GoUID & "_MediaLog.xml")
                Else
                    g_MediaLog = Nothing
                    g_MediaLog = New DataSet
                    Dim mtable As DataTable = g_MediaLog.Tables.Add("medialog")
                    Dim newcol As DataColumn = mtable.Columns.Add("LogTime", GetType(DateTime))
                    newcol = mtable.Columns.Add("Success", GetType(Boolean))
                    newcol = mtable.Columns.Add("Folder", GetType(String))
                    newcol = mtable.Columns.Add("Name", GetType(String))
                    newcol = mtable.Columns.Add("Size", GetType(Double))
                End If
                ' The label turns red while media sync starts, and sign-out sets it back to green.
                ' RunWorkerAsync throws if the worker is still busy, and that exception would land
                ' in the Catch.
                LabelSyncMedia.BackColor = Color.Red
                Me.m_WorkerGetMedia.RunWorkerAsync()
            End If
            ' The dialog is disposed whether or not sign-in succeeded.
            frmLogon.Dispose()
            frmLogon = Nothing
            ShowWaitCursor(False)
        Catch ex As Exception
            If frmLogon IsNot Nothing Then frmLogon.Dispose()

        End Try

    End Sub
    ''' <summary>
    ''' Brings treeLayers and cboRefLayer in line with the layer files in the GeoSearchLayers
    ''' folder. groups(i) holds the group title for sfiles(i), so the removal pass can look up a
    ''' file's group by the same index. Errors are only written to the debug output.
    ''' </summary>
    Friend Sub CheckLayers()
        Try
            Dim sfiles() As String = Nothing
            Dim groups() As String = Nothing
            Dim cnt As Integer = 0
            Dim gfound As Boolean = False
            Dim Layerfound As Boolean = False
            Dim removelayers As New List(Of TreeNode)
            Dim title As String = ""
            ' Managers read plain "*.gse.xml" files. Other users read "*.gse.xml.enc" files, plus
            ' the plain My Reports file if it exists.
            If g_IsManager = True Then
                sfiles = Directory.GetFiles(CheckforSlash(g_RootWebIDPath) & "GeoSearchLayers", "*.gse.xml")
            Else
                sfiles = Directory.GetFiles(CheckforSlash(g_RootWebIDPath) & "GeoSearchLayers", "*.gse.xml.enc")
                If File.Exists(CheckforSlash(g_RootWebIDPath) & "GeoSearchLayers\My Reports.gse.xml") = True Then
                    ' ReDim Preserve to the current Length adds one slot. For example, three files
                    ' fill indices 0 to 2, and the My Reports path goes into the new index 3.
                    ReDim Preserve sfiles(sfiles.Length)
                    sfiles(sfiles.Length - 1) = CheckforSlash(g_RootWebIDPath) & "GeoSearchLayers\My Reports.gse.xml"
                End If
            End If
            If sfiles Is Nothing Then
                g_MapForm.GetGSLayers2()
            Else
                ReDim groups(sfiles.Length - 1)
                For Each file As String In sfiles
                    title = ""
                    ' A group title is read only when g_LyGroupsOn is set, from the "group" column
                    ' of the first row of the file's second table. An empty title means the file
                    ' becomes a top-level node.
                    If g_LyGroupsOn = True Then
                        Dim ds As DataSet = GetDSfromFile(file)
                        If ds Is Nothing = False Then
                            Dim dt_prefs As DataTable = ds.Tables(1)
                            If DataTableColumnExists(dt_prefs, "group") Then
                                If Not IsDBNull(dt_prefs.Rows(0)("group")) Then
                                    title = dt_prefs.Rows(0)("group")
                                End If
                            End If
                        End If
                    End If
                    groups(cnt) = title

                    Dim ftitle As String
                    Dim fFolder As String
                    GetFileName(file, ftitle, fFolder)
                    ' Here gfound means "still needs adding": it starts True and turns False when
                    ' an existing node already matches. Ungrouped files are matched against
                    ' top-level node text, and grouped files against the children of the top-level
                    ' node whose text equals the group title, ignoring case.
                    gfound = True
                    For Each ChildNode As TreeNode In Me.treeLayers.Nodes
                        'check for gse layers
                        If title.ToLower = "" Then
                            If ChildNode.Text.ToLower = ftitle.ToLower Then
                                gfound = False
                            End If
                        Else
                            If ChildNode.Text.ToLower = title.ToLower Then
                                For Each CChildNode As TreeNode In ChildNode.Nodes
                                    If CChildNode.Text.ToLower = ftitle.ToLower Then
                                        gfound = False
                                    End If
                                Next
                            End If
                        End If
                    Next
                    ' The combo gets each file title at most once, with the duplicate check
                    ' ignoring case.
                    Layerfound = False
                    For Each item As String In cboRefLayer.Items
                        If item.ToLower = ftitle.ToLower Then
                            Layerfound = True
                            Exit For
                        End If
                    Next
                    If Layerfound = False Then
                        cboRefLayer.Items.Add(ftitle)
                    End If

                    If gfound = True Then
                        'add it, have group name
                        If title.ToLower = "" Then
                            Dim childnode As TreeNode = treeLayers.Nodes.Add(ftitle)
                            childnode.Name = ftitle.ToLower
                        Else
                            ' The group node is found by the key title.ToLower, the same Name
                            ' given when it was created, so titles that differ only in case share
                            ' one node. The key indexer returns Nothing when no node has that key,
                            ' and that case creates the group node.
                            Dim groupnode As TreeNode = treeLayers.Nodes(title.ToLower)
                            If groupnode Is Nothing Then
                                groupnode = treeLayers.Nodes.Add(title)
                                groupnode.Name = title.ToLower
                                groupnode.ImageIndex = 0
                            End If
                            Dim childnode As TreeNode = groupnode.Nodes.Add(ftitle)
                            childnode.Name = ftitle.ToLower
                        End If
                    End If
                    cnt = cnt + 1
                Next
                'Remove Not found GSLayers
                For Each ChildNode As TreeNode In Me.treeLayers.Nodes
                    'check for gse layers
                    If ChildNode.Name <> "none" Then
                        ' The removal pass skips the node named "none". For a node with an empty
                        ' Name, each child is kept only if some file has that child's title and a
                        ' group title equal to the parent's Name. For any other node, it is kept
                        ' only if some file with its title has no group.
                        If ChildNode.Name = "" Then
                            For Each CChildNode As TreeNode In ChildNode.Nodes
                                gfound = False
                                cnt = 0
                                For Each file As String In sfiles
                                    title = groups(cnt)
                                    Dim ftitle As String
                                    Dim fFolder As String
                                    GetFileName(file, ftitle, fFolder)
                                    If CChildNode.Text.ToLower = ftitle.ToLower Then
                                        If title.ToLower = ChildNode.Name.ToLower Then
                                            gfound = True
                                        End If
                                    End If
                                    cnt = cnt + 1
                                Next
                                If gfound = False Then
                                    ' Nodes are queued as clones rather than removed here, because
                                    ' changing Nodes while a For Each runs over it throws. Each
                                    ' clone keeps the Name that the removal step needs.
                                    removelayers.Add(CChildNode.Clone)
                                End If
                            Next
                        Else
                            gfound = False
                            cnt = 0
                            For Each file As String In sfiles
                                title = groups(cnt)
                                Dim ftitle As String
                                Dim fFolder As String
                                GetFileName(file, ftitle, fFolder)
                                If ChildNode.Text.ToLower = ftitle.ToLower Then
                                    If title = "" Then
                                        gfound = True
                                    End If
                                End If
                                cnt = cnt + 1
                            Next
                            If gfound = False Then
                                removelayers.Add(ChildNode.Clone)
                            End If
                        End If
                    End If
                Next
                For Each ChildNode As TreeNode In removelayers
                    ' Only queued nodes whose Name contains ".gse.xml" are removed. A selected
                    ' node first hands the selection to the "none" node, then it is removed from
                    ' the combo by Name and from the top level of the tree by key.
                    If ChildNode.Name.Contains(".gse.xml") Then
                        If Me.treeLayers.SelectedNode.Name = ChildNode.Name Then
                            Me.treeLayers.SelectedNode = Me.treeLayers.Nodes("none")
                        End If
                        Me.cboRefLayer.Items.Remove(ChildNode.Name)
                        Me.treeLayers.Nodes.RemoveByKey(ChildNode.Name)
                    End If
                Next
            End If
        Catch ex As Exception
            Debug.WriteLine(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Stops media work first: the timer is disabled and CancelAsync is called, though that only
    ''' requests cancellation and does not wait for it. The handler then closes the helper forms and
    ''' resets the UI to the signed-out state. Exceptions are swallowed, so a failing step leaves
    ''' the steps after it undone.
    ''' </summary>
    Private Sub tlSignOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlSignOut.Click
        Try
            m_TimerGetMedia.Enabled = False
            m_WorkerGetMedia.CancelAsync()
            SplitContainer5.Panel2Collapsed = True
            LabelSyncMedia.BackColor = Color.Green
            If Not fMonitor Is Nothing Then
                fMonitor.Show()
                fMonitor.Close()

            End If
            If Not m_MediaMonitor Is Nothing Then
                m_MediaMonitor.Close()
            End If
            If Not g_MediaLog Is Nothing Then

            End If
            ' The media log dataset is released, so the next sign-in loads it again from file or
            ' builds it fresh.
            g_MediaLog = Nothing
            If Not m_Admin Is Nothing Then
                m_Admin.Close()
                m_Admin.Dispose()
                m_Admin = Nothing
            End If
            tlAdmin.Visible = False
            If Not m_MessageTimer Is Nothing Then
                m_MessageTimer.Enabled = False
                m_MessageTimer = Nothing
            End If

            panAcct.Visible = False
            tlInbox.Enabled = False
            menuPostMessage.Enabled = False
            MenuPreferences.Enabled = False
            menuEmTools.Visible = False
            MS4ToolsToolStripMenuItem.Visible = False
            ReportMonitoringToolStripMenuItem.Visible = False
            tlInbox.Image = My.Resources.inboxempty
            tlInbox.BackColor = tlConnected.BackColor
            TabControl1.SelectedIndex = 0
            tlSignOut.Enabled = False
            tlLogon.Enabled = True
            ' The TabControl2 handler enables the report buttons only while g_Blob.GoUser is not
            ' Nothing.
            g_Blob.ClearGoUser()
            If Not g_BlobSupport Is Nothing Then
                g_BlobSupport.ClearGoUser()
                g_BlobSupport = Nothing
            End If

            txtUser.Text = ""
            ClearTree()
            'Disable Tree
            TreeView1.Enabled = False
            lblWelcome.Visible = True
            lblWelcome2.Visible = True
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' With UseShellExecute set, the shell opens the URL in the default browser.
    ''' </summary>
    Private Sub tlVisitIxtaVik_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlVisitGeoSyncGo.Click

        Dim WebSiteLink As New Process
        With WebSiteLink
            .StartInfo.UseShellExecute = True
            .StartInfo.FileName = "http://www.vendor.example"
            .Start()
        End With

    End Sub


    ''' <summary>
    ''' GetForms is called before ShowDialog so the report form is filled before it appears. A form
    ''' shown with ShowDialog is not disposed on close, so it is disposed here.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim form As New frmReport
        form.GetForms()
        form.ShowDialog()
        form.Dispose()
        form = Nothing
    End Sub


    ''' <summary>
    ''' Selecting tab 0 refreshes the layers. For a signed-in user, five buttons are enabled and
    ''' then disabled again unless tab 1 is selected. On tab 1, a "location" LinkSource allows only
    ''' adding, and only when g_AllowXMLEdit is set and the map's GsLayerisFiltered is unchecked.
    ''' For example, with "Location", g_AllowXMLEdit True and the filter checked, adding stays
    ''' disabled. Any other source enables only moving, and only when MovePnt is set.
    ''' </summary>
    Private Sub TabControl2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl2.SelectedIndexChanged
        Try
            If TabControl2.SelectedIndex = 0 Then
                CheckLayers()
            End If
            If g_Blob.GoUser Is Nothing = False Then
                butCreateReport.Enabled = True
                FeatureTools.Enabled = True
                butPrintReport.Enabled = True
                butPostMessage.Enabled = True
                butCollectMedia.Enabled = True
                If Not TabControl2.SelectedIndex = 1 Then
                    butCreateReport.Enabled = False
                    FeatureTools.Enabled = False
                    butPrintReport.Enabled = False
                    butPostMessage.Enabled = False
                    butCollectMedia.Enabled = False
                Else
                    If g_LinkObject.LinkSource.ToLower = "location" Then
                        butAddMapFeature.Enabled = g_AllowXMLEdit
                        If butAddMapFeature.Enabled = True Then butAddMapFeature.Enabled = Not g_MapForm.GsLayerisFiltered.Checked
                        butMoveMapFeature.Enabled = False
                        butCollectMedia.Enabled = False
                        butEditMapFeature.Enabled = False
                    Else
                        butAddMapFeature.Enabled = False
                        butMoveMapFeature.Enabled = False
                        butEditMapFeature.Enabled = False
                        If Not g_MapForm.MovePnt Is Nothing Then
                            butMoveMapFeature.Enabled = True
                        End If
                    End If
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub


End Class
