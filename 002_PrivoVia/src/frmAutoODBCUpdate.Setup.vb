' Builds and drives a monitoring form. The constructor picks the projects to show, and
' GetFormProcesses exports each project's form definitions to disk and fills a table row and a
' list item for each form that has an office-process setting. A ten-second timer polls each row's
' process, whose object sits in the column-0 tag, and copies its messages to a tab page. Save
' writes the editable rows and the publish selection to per-user text files. The publish button
' toggles a background worker, with the state held in m_PubRunning and the button's FlatStyle.
Imports Microsoft.Win32
Imports System.IO
Imports GMap.NET.WindowsForms.Markers
Imports GMap.NET.WindowsForms
Imports GMap.NET

Partial Public Class frmAutoODBCUpdate
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Polls running processes every ten seconds; it is enabled during construction.
    ''' </summary>
    Private WithEvents m_Timer As New Timer()
    ''' <summary>
    ''' The constructor gives it 60 seconds but leaves it disabled; butPublish_Click resets the
    ''' interval from the combo box and still leaves it disabled.
    ''' </summary>
    Private WithEvents m_PubTimer As New Timer()
    ''' <summary>
    ''' Because the field is WithEvents, assigning a new worker in butPublish_Click moves the
    ''' declared handlers to the new instance.
    ''' </summary>
    Private WithEvents m_PubWorker As New System.ComponentModel.BackgroundWorker
    ''' <summary>
    ''' Each entry has the form "ProjectID|path", one per checked child tree node.
    ''' </summary>
    Private m_PubList As New List(Of String)
    ''' <summary>
    ''' True only between a publish start that found checked nodes and the next stop; butSave_Click
    ''' leaves m_PubList untouched while it is True.
    ''' </summary>
    Private m_PubRunning As Boolean = False
    ''' <summary>
    ''' Last state reported through ProcessStatus, so the event fires only on a change.
    ''' </summary>
    Private m_ProcessRunning As Boolean = False
    Private m_UpdateList As New List(Of String)
    Private m_UpdateListAction As New List(Of String)
    Private m_UpdateListCount As Integer = -1
    Private m_UpdateCS As String = ""
    Private m_PublishRunOnce As Boolean = True
    Private m_FlagHide As Boolean = False

    ''' <summary>
    ''' argIndex is the first TableLayoutPanel row to fill. The code relies on AddTableRow leaving a
    ''' new last ListView item and on row _Index existing, so rows map in project order to the forms
    ''' that have an office-process setting.
    ''' </summary>
    Private Sub GetFormProcesses(ByVal argIndex As Integer)

        Dim _Index As Integer = argIndex
        For Each _Project As GeoSyncGo.GoProjectEntity In m_Projects

            ' The folder is g_RootData\GsGo\<GoUID>\<ProjectID>\Forms; clearing it first keeps
            ' files of forms no longer returned from lingering.
            Dim _FormLocation As String = CheckforSlash(g_RootData) & "GsGo\" & _Project.GoUID & "\" & _Project.GoProjectID & "\Forms"
            CreateFolder(_FormLocation)
            ClearFolder(_FormLocation)

            Dim _Forms As List(Of GeoSyncGo.GoPFormEntity) = g_Blob.QueryGoPForms(_Project.GoProjectID)
            For Each _Form As GeoSyncGo.GoPFormEntity In _Forms
                ' The definition is read as DataSet XML, and a one-row "info" table with the
                ' form's metadata is appended so the written file carries both; a failure here
                ' skips only the file, and the office-process step below still runs.
                Try
                    'save forms for tabbed browser
                    Dim _ds As New DataSet
                    Dim _ms As New System.IO.StringReader(_Form.FormDefinition)
                    _ds.ReadXml(_ms)

                    _ds.Tables.Add("info")
                    _ds.Tables("info").Columns.Add("id", GetType(String))
                    _ds.Tables("info").Columns.Add("name", GetType(String))
                    _ds.Tables("info").Columns.Add("description", GetType(String))
                    _ds.Tables("info").Columns.Add("workflowid", GetType(String))
                    _ds.Tables("info").Columns.Add("officeprocess", GetType(String))

                    Dim dr As DataRow = _ds.Tables("info").Rows.Add()
                    dr("id") = _Form.FormID
                    dr("name") = _Form.FormName
                    dr("description") = _Form.FormDescription
                    dr("workflowid") = _Form.WorkflowID
                    dr("officeprocess") = _Form.OfficeProcess
                    dr.AcceptChanges()

                    ' Writing with the schema keeps column types, so the file reads back into the
                    ' same DataSet shape; the name is "<FormName>-<FormID>.goform.xml".
                    _ds.WriteXml(CheckforSlash(_FormLocation) & _Form.FormName & "-" & _Form.FormID & ".goform.xml", XmlWriteMode.WriteSchema)

                    _ds.Dispose()
                    _ds = Nothing
                Catch ex As Exception

                End Try

                If Not _Form.OfficeProcess Is Nothing Then
                    If _Form.OfficeProcess <> "" Then
                        'get updates 
                        Dim _parts() As String = _Form.OfficeProcess.Split("|")
                        Dim _config() As String = _parts(0).Split(":")

                        AddTableRow()

                        Dim item As ListViewItem = ListView1.Items(ListView1.Items.Count - 1)
                        item.Tag = _Form.WorkflowID
                        item.ImageIndex = 0
                        ' The item shows "Error" until the steps below complete; if one throws,
                        ' that status stays.
                        item.SubItems(2).Text = "Error"

                        Dim tblPanel As TableLayoutPanel = TableLayoutPanel1
                        Dim ctrl As Control = tblPanel.GetControlFromPosition(0, _Index)
                        ' The trailing "*" marks a row generated from form settings: butSave_Click
                        ' skips such rows and m_Timer_Tick strips the mark to find the tab page.
                        ctrl.Text = ctrl.Text & "*"

                        ctrl = tblPanel.GetControlFromPosition(1, _Index)
                        ctrl.Text = _Project.Description

                        ctrl = tblPanel.GetControlFromPosition(2, _Index)
                        ctrl.Text = _Form.FormName

                        ctrl = tblPanel.GetControlFromPosition(3, _Index)
                        ' Tag holds the connection string that butSave_Click encrypts; Text holds
                        ' a display form of the same target.
                        ctrl.Tag = "DSN=GsGoCMCloud;UID=;PWD=;|" & _config(1)
                        ctrl.Text = "GsGo Cloud Connection|" & _config(1)

                        item.ImageIndex = 2
                        item.SubItems(1).Text = _Project.Description & ":" & _Form.FormName
                        item.SubItems(2).Text = "Stopped"
                        ctrl = tblPanel.GetControlFromPosition(6, _Index)
                        Dim CheckBox As CheckBox = DirectCast(ctrl, CheckBox)
                        CheckBox.Checked = CType(_parts(1), Boolean)

                        ctrl = tblPanel.GetControlFromPosition(7, _Index)
                        CheckBox = DirectCast(ctrl, CheckBox)
                        CheckBox.Checked = CType(_parts(2), Boolean)

                        tblPanel = Nothing

                        ' Only forms that produced a row advance the index.
                        _Index = _Index + 1

                    End If

                End If

            Next

        Next

    End Sub

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.txtThisComputer.Text = My.Computer.Name & "." & g_DeviceID
        ClearTable()

        ' Managers see every project the blob query returns; other users see only g_GoProject.
        If g_IsManager = True Then
            m_Projects = g_Blob.QueryGoProjects(True)
            Me.labelDescription.Text = g_Blob.GoUser.Description
            Me.labelGoUID.Text = g_Blob.GoUser.GoUID
        Else
            m_Projects = New List(Of GeoSyncGo.GoProjectEntity)
            m_Projects.Add(g_GoProject)
            Me.labelDescription.Text = g_GoProject.Description
            Me.labelGoUID.Text = g_GoProject.GoUID
        End If

        'set connections interval to 10 seconds
        m_Timer.Interval = 10000
        m_Timer.Enabled = True

        'set publish interval to 60 seconds
        m_PubTimer.Interval = 60000
        m_PubWorker.WorkerSupportsCancellation = True

        Me.butSave.Visible = True
        Me.Button3.Visible = True
        Me.Button2.Visible = True

        ' Removing index 2 twice drops the third and fourth tab pages, because after the first
        ' call the former fourth page sits at index 2.
        Me.TabControl2.TabPages.RemoveAt(2)
        Me.TabControl2.TabPages.RemoveAt(2)

    End Sub

    ''' <summary>
    ''' Copies each running process's message into the first control of its tab page and reports
    ''' through ProcessStatus whether any process is running. An exception ends the whole tick, so
    ''' rows after a failing one are not refreshed until the next tick.
    ''' </summary>
    Private Sub m_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles m_Timer.Tick
        Try
            Dim _process As Boolean = False
            Dim _tblLayout As TableLayoutPanel = Me.TableLayoutPanel1
            For _index As Integer = 0 To _tblLayout.RowCount - 1

                Dim _control As Control = _tblLayout.GetControlFromPosition(0, _index)
                Dim _AutoProcess As clsAutoProcess = _control.Tag
                ' Tab pages are keyed by the row's name without the "*" mark.
                Dim _TabPage As TabPage = Me.TabControl1.TabPages(_control.Text.TrimEnd("*"))
                If _AutoProcess.IsRunning = True Then
                    Dim _Textbox As TextBox = _TabPage.Controls(0)
                    _Textbox.Text = _AutoProcess.GetMessage
                    _process = True
                End If
            Next
            _tblLayout = Nothing
            ' Raised only on a transition, e.g. from False to True when the first process starts.
            If _process <> m_ProcessRunning Then
                RaiseEvent ProcessStatus(_process)
            End If
            m_ProcessRunning = _process

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Writes one comma-separated line per editable row to &lt;GoUID&gt;_Monitoring.txt, then
    ''' writes the publish selection to &lt;GoUID&gt;_Publishing.txt, both in ASCII under
    ''' common\Preferences.
    ''' </summary>
    Private Sub butSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSave.Click, butSave2.Click
        Dim _Edits As String = ""
        Dim tblPanel As TableLayoutPanel = TableLayoutPanel1
        For _Index As Integer = 0 To tblPanel.RowCount - 1

            Dim ctrl As Control = tblPanel.GetControlFromPosition(0, _Index)
            ' Rows marked "*" and rows with column 5 checked are left out; a row also needs tags
            ' in columns 1, 2 and 3 to be written.
            If Not ctrl.Text.EndsWith("*") Then

                Dim CheckBox As CheckBox = DirectCast(tblPanel.GetControlFromPosition(5, _Index), CheckBox)
                If Not CheckBox.Checked Then

                    ctrl = tblPanel.GetControlFromPosition(1, _Index)
                    If Not ctrl.Tag Is Nothing Then
                        Dim _tProject As GeoSyncGo.GoProjectEntity = CType(ctrl.Tag, GeoSyncGo.GoProjectEntity)

                        ctrl = tblPanel.GetControlFromPosition(2, _Index)
                        If Not ctrl.Tag Is Nothing Then
                            Dim _tForm As GeoSyncGo.GoPFormEntity = CType(ctrl.Tag, GeoSyncGo.GoPFormEntity)

                            ctrl = tblPanel.GetControlFromPosition(3, _Index)
                            If Not ctrl.Tag Is Nothing Then
                                Dim _s As String = CType(ctrl.Tag, String)
                                _s = Encrypt(_s, g_EncKey)
                                ' Line layout is ProjectID,FormID,encrypted connection,column-3
                                ' text,column-6 flag,column-7 flag, e.g. "P1,F7,<cipher>,GsGo
                                ' Cloud Connection|Sheet1,True,False".
                                _Edits = _Edits & _tProject.GoProjectID & "," & _tForm.FormID & "," & _s & "," & ctrl.Text
                                CheckBox = DirectCast(tblPanel.GetControlFromPosition(6, _Index), CheckBox)
                                _Edits = _Edits & "," & CheckBox.Checked.ToString
                                CheckBox = DirectCast(tblPanel.GetControlFromPosition(7, _Index), CheckBox)
                                _Edits = _Edits & "," & CheckBox.Checked.ToString & vbCrLf
                            End If
                        End If
                    End If

                    Continue For

                End If
            End If
        Next
        tblPanel = Nothing

        System.IO.File.WriteAllText(CheckforSlash(g_RootData) & "common\Preferences\" & g_Blob.GoUser.GoUID & "_Monitoring.txt", _Edits, System.Text.Encoding.ASCII)

        ' While publishing runs, the list built at start is kept; otherwise it is rebuilt from
        ' checked nodes, recolored as in butPublish_Click.
        If Not m_PubRunning Then
            m_PubList.Clear()
            For Each _node In Me.TreeView1.Nodes
                _node.backcolor = Color.White
                _node.checked = False
                Dim _project As GeoSyncGo.GoProjectEntity = _node.tag
                For Each _childnode As TreeNode In _node.nodes
                    If _childnode.Checked = True Then
                        _childnode.BackColor = Color.LightGreen
                        _childnode.Parent.BackColor = Color.LightGreen
                        _childnode.Parent.Checked = True
                        ' The whole name is lowercased and the Documents folder prefix is
                        ' replaced, so "C:\Users\Me\Documents\Maps" becomes "...\maps";
                        ' butPublish_Click instead stores the raw name.
                        Dim _path As String = _childnode.Name.ToLower.Replace(System.Environment.GetFolderPath(Environment.SpecialFolder.Personal).ToLower, "...")
                        m_PubList.Add(_project.GoProjectID & "|" & _path)
                    Else
                        _childnode.BackColor = Color.White
                    End If
                Next
            Next
        End If

        _Edits = ""

        For Each _publish As String In m_PubList

            _Edits = _Edits & _publish & vbCrLf

        Next

        ' Written even when the list is empty, which clears the previous selection.
        System.IO.File.WriteAllText(CheckforSlash(g_RootData) & "common\Preferences\" & g_Blob.GoUser.GoUID & "_Publishing.txt", _Edits, System.Text.Encoding.ASCII)


    End Sub

    ''' <summary>
    ''' DoEvents lets the working indicator paint before the blocking reload; failures are
    ''' swallowed, and the indicator is hidden either way.
    ''' </summary>
    Private Sub butReload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butReload.Click, butReload2.Click
        Try
            ShowWorkingGo(True, "Loading processes...")
            Application.DoEvents()
            CloseProcesses()
            LoadTable()
        Catch ex As Exception

        End Try
        ShowWorkingGo(False, "")

    End Sub

    ''' <summary>
    ''' Converts the combo text to milliseconds, e.g. "15 minutes" gives 15 × 60 × 1000 = 900000.
    ''' Unmatched text returns Integer's default 0, which callers treat as keeping the current
    ''' interval.
    ''' </summary>
    Private Function GetPublishTime() As Integer
        Try
            Select Case Me.ComboBox1.Text.ToLower
                Case "1 minutes"
                    Return 60000
                Case "5 minutes"
                    Return 300000
                Case "10 minutes"
                    Return 600000
                Case "15 minutes"
                    Return 900000
                Case "30 minutes"
                    Return 1800000
                Case "1 hours"
                    Return 3600000
                Case "4 hours"
                    Return 14400000
            End Select
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Toggles publishing, using the button's FlatStyle as state: System means stopped, Flat means
    ''' running.
    ''' </summary>
    Private Sub butPublish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butPublish.Click
        Me.butPublish.Enabled = False
        Me.ComboBox1.Enabled = False
        Me.m_PubList.Clear()
        Me.m_PubRunning = False

        If Me.butPublish.FlatStyle = Windows.Forms.FlatStyle.System Then
            Me.butPublish.FlatStyle = Windows.Forms.FlatStyle.Flat
            Me.butPublish.BackColor = Color.LightGreen
            Me.Button4.Enabled = False
            For Each _node In Me.TreeView1.Nodes
                _node.backcolor = Color.White
                _node.checked = False
                Dim _project As GeoSyncGo.GoProjectEntity = _node.tag
                For Each _childnode As TreeNode In _node.nodes
                    If _childnode.Checked = True Then
                        _childnode.BackColor = Color.LightGreen
                        _childnode.Parent.BackColor = Color.LightGreen
                        _childnode.Parent.Checked = True
                        Me.m_PubList.Add(_project.GoProjectID & "|" & _childnode.Name)
                    Else
                        _childnode.BackColor = Color.White
                    End If
                Next
            Next

            ' Starts only when at least one child is checked; SaveSetting stores the chosen
            ' interval in the registry.
            If m_PubList.Count > 0 Then
                Me.txtAutoPublish.Text = "Running... Publishing"
                SaveSetting("GeoSyncGo", "Preferences", "PublishTimer", Me.ComboBox1.Text)
                m_PubRunning = True
                m_PublishRunOnce = False

                ' RunWorkerAsync throws on a busy worker, such as a cancelled run still finishing,
                ' so a fresh instance is created.
                If m_PubWorker Is Nothing OrElse m_PubWorker.IsBusy Then
                    m_PubWorker = New System.ComponentModel.BackgroundWorker
                    m_PubWorker.WorkerSupportsCancellation = True
                End If
                If m_PubTimer Is Nothing Then
                    m_PubTimer = New Timer
                    If GetPublishTime() > 0 Then m_PubTimer.Interval = GetPublishTime()
                    m_PubTimer.Enabled = False
                Else
                    If GetPublishTime() > 0 Then m_PubTimer.Interval = GetPublishTime()
                    m_PubTimer.Enabled = False
                End If
                m_PubWorker.RunWorkerAsync()
                ' Hiding the checkboxes freezes the selection while publishing.
                Me.TreeView1.CheckBoxes = False

            Else
                ' With nothing checked, the recursive call takes the stop branch because FlatStyle
                ' is now Flat, returning the UI to stopped.
                Me.butPublish_Click(sender, New EventArgs)
            End If
        Else

            Me.butPublish.FlatStyle = Windows.Forms.FlatStyle.System
            Me.Button4.Enabled = True
            Me.ComboBox1.Enabled = True
            Me.TreeView1.CheckBoxes = True
            For Each _node In Me.TreeView1.Nodes
                _node.backcolor = Color.White
                For Each _childnode As TreeNode In _node.nodes
                    ' Green marks nodes used in the run, so their checks are restored for the next
                    ' start.
                    If _childnode.BackColor = Color.LightGreen Then
                        _childnode.Checked = True
                        _childnode.Parent.Checked = True
                    Else
                        _childnode.Checked = False
                    End If
                    _childnode.BackColor = Color.White
                Next
            Next

            If Not m_PubWorker Is Nothing Then
                ' CancelAsync only requests cancellation; the worker ends when it notices the
                ' request.
                m_PubWorker.CancelAsync()
            End If
            If Not m_PubTimer Is Nothing Then
                m_PubTimer.Enabled = False
            End If
            Me.butReload.Enabled = True
            Me.butSave.Enabled = True
            Me.txtAutoPublish.Text = "Stopped"
        End If

        Me.butPublish.Enabled = True

        ' Reports the final state; after the nothing-checked recursion it is False.
        RaiseEvent PublishStatus(m_PubRunning)

    End Sub

End Class
