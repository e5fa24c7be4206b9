' Manages the table of monitoring processes on this form: it builds rows of controls that each
' carry a clsAutoProcess, restores those rows from the user's preference files, lists publishable
' search layers in a tree, and stops or shuts down processes and publishing. LoadTable drives the
' sequence. It resets everything with ClearTable, rebuilds one row per saved line with
' AddTableRow, then calls BuildTree, applies the autostart choices and runs the security checks.
' Other methods find row controls by their column position in TableLayoutPanel1, so LoadTable,
' StopProcesses and CloseProcesses all depend on the column order that AddTableRow sets. After
' stopping, the m_ProcessRunning and m_PubRunning flags are cleared and ProcessStatus and
' PublishStatus are raised with False.
Imports System.ComponentModel

Partial Public Class frmAutoODBCUpdate
    Inherits System.Windows.Forms.Form

    Private WithEvents m_ProcessUpdate As frmInspectionUpdate

    ''' <summary>
    ''' Read-only view of m_PubRunning; only the stop and close methods here set it back to False.
    ''' </summary>
    Friend ReadOnly Property PubRunning As Boolean
        Get
            PubRunning = m_PubRunning
        End Get
    End Property

    Friend ReadOnly Property ProcessRunning As Boolean
        Get
            ProcessRunning = m_ProcessRunning
        End Get
    End Property

    ''' <summary>
    ''' Stops publishing and every running row, then empties the table, leaving the row objects in
    ''' place until ClearTable disposes their controls.
    ''' </summary>
    Friend Sub StopProcesses()
        Dim vRow As Integer
        Dim oCtrl As Control
        Dim oTextBox As TextBox
        Dim oProcess As clsAutoProcess
        ' If publishing is running, the publish button's handler is called as though it were
        ' clicked, rather than the worker being stopped directly.
        If m_PubRunning = True Then
            butPublish_Click(butPublish, New EventArgs)
        Else
        End If
        Try
            ' Column 0 of each row is the name text box: its Tag holds the row's clsAutoProcess,
            ' and its first child control is the start/stop button that AddTableRow embedded in
            ' it.
            For vRow = 0 To TableLayoutPanel1.RowCount - 1
                oCtrl = TableLayoutPanel1.GetControlFromPosition(0, vRow)
                oProcess = oCtrl.Tag
                If oProcess.IsRunning = True Then
                    ' Passing the embedded button as the sender makes StartStopProcess2 act
                    ' exactly as it would for a click on that row's button.
                    StartStopProcess2(oCtrl.Controls(0), New EventArgs)
                End If
            Next
            ' If an exception occurs in the loop, for example a row whose Tag is empty, the
            ' remaining rows and ClearTable are skipped; the flags below are still reset.
            Call ClearTable()
        Catch ex As Exception

        End Try
        m_ProcessRunning = False
        m_PubRunning = False
        RaiseEvent ProcessStatus(False)
        RaiseEvent PublishStatus(False)
    End Sub

    ''' <summary>
    ''' Shuts everything down for good. Unlike StopProcesses, it disposes the publishing timer and
    ''' worker, and it calls StopProcess on each row's object without checking whether that object
    ''' is running.
    ''' </summary>
    Friend Sub CloseProcesses()
        Dim vRow As Integer
        Dim oCtrl As Control
        Dim oTextBox As TextBox
        Dim oProcess As clsAutoProcess
        If m_PubRunning = True Then
            butPublish_Click(butPublish, New EventArgs)
        Else
            ' Publishing is not running, so the timer and background worker are disabled,
            ' cancelled and released here. The empty catch covers the case where they were never
            ' created.
            Try
                m_PubTimer.Enabled = False
                m_PubWorker.CancelAsync()
                m_PubWorker.Dispose()
                m_PubWorker = Nothing
                m_PubTimer.Dispose()
                m_PubTimer = Nothing
            Catch ex As Exception

            End Try
        End If
        Try
            For vRow = 0 To TableLayoutPanel1.RowCount - 1
                oCtrl = TableLayoutPanel1.GetControlFromPosition(0, vRow)
                oProcess = oCtrl.Tag
                ' Rows whose Tag is already empty are skipped, so calling this a second time does
                ' not throw inside the loop.
                If oProcess Is Nothing = False Then
                    oProcess.StopProcess()
                    oProcess = Nothing
                    oCtrl.Tag = Nothing
                End If
            Next
            Call ClearTable()
        Catch ex As Exception

        End Try
        m_ProcessRunning = False
        m_PubRunning = False
        RaiseEvent ProcessStatus(False)
        RaiseEvent PublishStatus(False)
    End Sub

    ''' <summary>
    ''' Fills TreeView1 with one parent node per project that has a GeoSearchLayers folder and one
    ''' child node per usable layer file. Each child is checked from the saved publishing list or
    ''' from the file's own AutoPublish flag.
    ''' </summary>
    Private Sub BuildTree()
        Dim oNode As TreeNode
        Dim strPubs As String = ""
        Dim strUser As String = ""
        Try
            ' Managers read the publishing file keyed by their user ID, while other users read the
            ' one keyed by the project ID. The same ID becomes strUser, so it also chooses the
            ' folder tree searched below.
            If modGeoSyncGo.g_IsManager = True Then
                If System.IO.File.Exists(CheckforSlash(modGeoSyncGo.g_RootData) & "common\Preferences\" & g_Blob.GoUser.GoUID & "_Publishing.txt") = True Then
                    strPubs = System.IO.File.ReadAllText(CheckforSlash(modGeoSyncGo.g_RootData) & "common\Preferences\" & g_Blob.GoUser.GoUID & "_Publishing.txt")
                End If
                strUser = g_Blob.GoUser.GoUID
            Else
                If System.IO.File.Exists(CheckforSlash(modGeoSyncGo.g_RootData) & "common\Preferences\" & g_GoProject.GoUID & "_Publishing.txt") = True Then
                    strPubs = System.IO.File.ReadAllText(CheckforSlash(modGeoSyncGo.g_RootData) & "common\Preferences\" & g_GoProject.GoUID & "_Publishing.txt")
                End If
                strUser = g_GoProject.GoUID
            End If
        Catch ex As Exception

        End Try
        Try
            Dim m_Files() As String
            Dim strFolder As String
            Dim strFileName As String
            Dim strFileExt As String
            Dim aDS As DataSet
            Dim IsValid As Boolean = False
            TreeView1.CheckBoxes = True
            Dim pn As String = ""
            For Each oProject In m_Projects
                strFolder = CheckforSlash(modGeoSyncGo.g_RootData) & "GsGo\" & strUser & "\" & oProject.GoProjectID & "\GeoSearchLayers"
                If System.IO.Directory.Exists(strFolder) = True Then
                    Dim oParent As TreeNode = TreeView1.Nodes.Add(oProject.Description)
                    ' Each parent node is named with its folder path and tagged with its project.
                    ' Each child node is named with the full file path.
                    oParent.Name = strFolder
                    oParent.Tag = oProject
                    m_Files = System.IO.Directory.GetFiles(strFolder)
                    For Each strFile In m_Files
                        GetFileName(strFile, strFileName, strFileExt)
                        If strFileName.ToLower.EndsWith(".gse.xml") Then
                            aDS = New DataSet
                            ' The file is read with its embedded schema. Only files that contain
                            ' tables and pass CheckValidODBCConnection appear in the tree.
                            aDS.ReadXml(strFile, System.Data.XmlReadMode.ReadSchema)
                            If aDS.Tables.Count > 0 Then
                                If CheckValidODBCConnection(aDS, IsValid) = True Then
                                    oNode = oParent.Nodes.Add(strFileName)
                                    oNode.Name = strFile
                                    ' Saved entries have the form "projectid|path" and are matched
                                    ' by a case-insensitive substring test. For example, project
                                    ' "P1" and the file "C:\Docs\a.gse.xml" give
                                    ' "p1|c:\docs\a.gse.xml".
                                    pn = oProject.GoProjectID.ToLower & "|" & strFile
                                    If strPubs.ToLower.Contains(pn.ToLower) = True Then
                                        oNode.Checked = True
                                    Else
                                        ' If the full path does not match, the Documents folder
                                        ' prefix is replaced with "..." and the test is repeated.
                                        ' This lets saved entries written in that shortened form
                                        ' still match. strFile is lower-cased from here on.
                                        strFile = strFile.ToLower.Replace(System.Environment.GetFolderPath(System.Environment.SpecialFolder.MyDocuments).ToLower, "...")
                                        pn = oProject.GoProjectID.ToLower & "|" & strFile
                                        If ((strPubs.ToLower.Contains(pn.ToLower) = True)) Then
                                            oNode.Checked = True
                                        End If
                                    End If
                                    If oNode.Checked = False Then
                                        ' The AutoPublish flag decides only when no saved entry
                                        ' checked the node. A file without a second table, a row
                                        ' or a flag value is left unchecked.
                                        If aDS.Tables.Count > 1 AndAlso aDS.Tables(1).Rows.Count > 0 AndAlso DataTableColumnExists(aDS.Tables(1), "AutoPublish") = True AndAlso Not IsDBNull(aDS.Tables(1).Rows(0)("AutoPublish")) Then
                                            ' Only a flag equal to 1 checks the node; any other
                                            ' value leaves it unchecked.
                                            If aDS.Tables(1).Rows(0)("AutoPublish") = 1 Then
                                                oNode.Checked = True
                                            Else
                                                oNode.Checked = False
                                            End If
                                        End If
                                    End If
                                End If

                            End If
                        End If
                        ' Address search files are added without the schema or ODBC check, and
                        ' only the full-path entry is tried for them.
                        If strFileName.ToLower.EndsWith("addressgeosearch.gse") Then
                            oNode = oParent.Nodes.Add(strFileName)
                            oNode.Name = strFile
                            pn = oProject.GoProjectID.ToLower & "|" & strFile
                            If strPubs.ToLower.Contains(pn.ToLower) = True Then
                                oNode.Checked = True
                            End If
                        End If
                    Next
                End If
            Next
        Catch ex As Exception

        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Returns the form to an empty state: no rows, no process tabs except the first, an empty tree
    ''' and cleared restriction fields.
    ''' </summary>
    Private Sub ClearTable()
        Dim iRow As Integer
        Dim oPage As TabPage
        With TableLayoutPanel1
            ' Disposing a control removes it from the collection, so the loop always disposes
            ' index 0 until nothing is left.
            Do While .Controls.Count > 0
                .Controls(0).Dispose()
            Loop
            .Controls.Clear()
            m_FormsByCombo.Clear()
            ' Setting RowCount back to 0 makes the next AddTableRow name its row "Process 1",
            ' which keeps the tab keys in step with the rows.
            .RowCount = 0
            .AutoScroll = True
        End With
        txtRestrictProcesses.Text = ""
        txtRestrictPublishing.Text = ""
        chkRestrictProcesses.Checked = False
        chkRestrictPublishing.Checked = False
        ' The loop runs Count-1 times and always removes index 1 while the collection shrinks. For
        ' example, with 4 pages it removes three times and leaves only page 0.
        For iRow = 1 To TabControl1.TabPages.Count - 1
            oPage = TabControl1.TabPages(1)
            TabControl1.TabPages.RemoveAt(1)
            oPage.Dispose()
        Next
        TreeView1.Nodes.Clear()
        ' For user types "ma" and "ma2", non-admin users have the tree panel and the table
        ' disabled. Nothing in this method enables them again.
        If modGeoSyncGo.g_Blob.GoUser.IxtaVikType = "ma" Or modGeoSyncGo.g_Blob.GoUser.IxtaVikType = "ma2" Then
            If g_IsAdminUser = False Then
                SplitContainer1.Panel1.Enabled = False
                TableLayoutPanel1.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the whole form from the saved preferences: the timer choice, the process rows, the
    ''' publishing tree and the autostart boxes. It then enables or disables the processing controls
    ''' according to CheckProcessSecurity.
    ''' </summary>
    Friend Sub LoadTable()
        Dim project As GeoSyncGo.GoProjectEntity
        Dim perm As GeoSyncGo.GoPFormEntity
        Dim oCtrl As Control
        Dim i As Integer
        Dim itm As ListViewItem
        Dim arrFiles As String()
        Try
            Try
                ' If the saved timer text cannot be applied, the combo falls back to index 3.
                Me.ComboBox1.Text = GetSetting("GeoSyncGo", "Preferences", "PublishTimer", "15 Minutes")
            Catch ex As Exception
                Me.ComboBox1.SelectedIndex = 3
            End Try
            RaiseEvent ProcessStatus(False)
            RaiseEvent PublishStatus(False)
            ClearTable()
            ListView1.Items.Clear()
            If System.IO.File.Exists(CheckforSlash(modGeoSyncGo.g_RootData) & "common\Preferences\" & g_Blob.GoUser.GoUID & "_Monitoring.txt") = True Then arrFiles = System.IO.File.ReadAllLines(CheckforSlash(modGeoSyncGo.g_RootData) & "common\Preferences\" & g_Blob.GoUser.GoUID & "_Monitoring.txt")
            ' Each saved line (as butSave writes it) becomes a row again, filled as a user's choices
            ' fill it; a line whose project or form is no longer there is skipped.
            If Not arrFiles Is Nothing Then
                For Each strLine As String In arrFiles
                    ' The fields are project ID, form ID, encrypted connection value, display
                    ' text, the XY flag and the U flag, in that order.
                    Dim arrLine() As String = strLine.Split(",")
                    project = m_Projects.Find(Function(p) p.GoProjectID = arrLine(0))
                    If project Is Nothing Then Continue For
                    perm = g_Blob.QueryGoPForms(project.GoProjectID).Find(Function(f) f.FormID = arrLine(1))
                    If perm Is Nothing Then Continue For
                    ' The counter i only advances for rows that were actually added, and
                    ' ClearTable started the table from row 0. So i always points at the row that
                    ' AddTableRow just created.
                    AddTableRow()
                    oCtrl = TableLayoutPanel1.GetControlFromPosition(1, i)
                    ' The project is set before the form because setting this index raises
                    ' ProjectSelectedIndex. The project combo lists m_Projects in order, so the
                    ' list index and the combo index agree.
                    DirectCast(oCtrl, ComboBox).SelectedIndex = m_Projects.IndexOf(project)
                    oCtrl = TableLayoutPanel1.GetControlFromPosition(2, i)
                    DirectCast(oCtrl, ComboBox).SelectedIndex = m_Forms.FindIndex(Function(f) f.FormID = perm.FormID)
                    oCtrl = TableLayoutPanel1.GetControlFromPosition(3, i)
                    ' The decrypted connection value is kept in the Tag of the column 3 text box;
                    ' the box itself only shows the saved display text.
                    oCtrl.Tag = Decrypt(arrLine(2), g_EncKey)
                    oCtrl.Text = arrLine(3)
                    ' CType parses the saved "True" or "False" text. A malformed value throws, and
                    ' the outer catch then ends the restore at that row.
                    DirectCast(TableLayoutPanel1.GetControlFromPosition(6, i), CheckBox).Checked = CType(arrLine(4), Boolean)
                    DirectCast(TableLayoutPanel1.GetControlFromPosition(7, i), CheckBox).Checked = CType(arrLine(5), Boolean)
                    ' The row's ListView item is the last one, because AddTableRow adds it as each
                    ' row is built.
                    itm = ListView1.Items(ListView1.Items.Count - 1)
                    itm.SubItems(1).Text = project.Description & ":" & perm.FormName
                    i = i + 1
                Next
            End If
            ' GetFormProcesses receives the number of rows restored so far.
            GetFormProcesses(i)
            BuildTree()
        Catch ex As Exception

        End Try

        Me.chkASProcess.Checked = False
        Me.chkASPublish.Checked = False
        Try
            Dim strSettings As String = ""
            Dim arrSettings() As String
            ' The autostart file holds "process|publish". If the file is missing, the read throws
            ' and both boxes stay unchecked.
            strSettings = System.IO.File.ReadAllText(CheckforSlash(modGeoSyncGo.g_RootData) & "common\Preferences\" & g_Blob.GoUser.GoUID & "_Autostart.txt")
            arrSettings = strSettings.Split("|")
            If arrSettings.Length > 1 Then
                Me.chkASProcess.Checked = arrSettings(0)
                Me.chkASPublish.Checked = arrSettings(1)
            End If
        Catch ex As Exception

        End Try

        If CheckProcessSecurity() = True Then
            ' Autostart of processing is applied only when processing is allowed on this machine.
            If Me.chkASProcess.Checked = True Then Me.Button5_Click(Me.Button5, New EventArgs)
            Me.SplitContainer1.Enabled = True
            Me.Button5.Enabled = True
            Me.butStart.Enabled = True
            Me.ListView1.Enabled = True
            Me.chkAllowProcessing.Checked = True
        Else
            Me.SplitContainer1.Enabled = False
            Me.Button5.Enabled = False
            Me.butStart.Enabled = False
            Me.ListView1.Enabled = False
            Me.chkAllowProcessing.Checked = False
        End If

        ' The publishing check is run here for its effect of filling chkRestrictPublishing and
        ' txtRestrictPublishing.
        If CheckPublishingSecurity() = True Then
        End If
    End Sub

    ''' <summary>
    ''' Decides whether processing may run on this machine from the user's pipe-separated settings.
    ''' With no "processsecurity" entry, or with no settings at all, it returns True. If entries
    ''' exist, it returns True only when one equals
    ''' "processsecurity=&lt;computer&gt;.&lt;device&gt;" in lower case, and False otherwise. For
    ''' example, "processsecurity=pc1.dev9" allows computer PC1 with device DEV9 and refuses PC2.
    ''' </summary>
    Private Function CheckProcessSecurity() As Boolean
        Dim strTmp As String
        Dim arrSettings() As String
        Dim strSearch As String
        Dim IsAllowed As Boolean
        Dim IsRestricted As Boolean

        Dim arrTmp() As String
        Try
            strSearch = "processsecurity=" & My.Computer.Name.ToLower & "." & g_DeviceID.ToLower
            IsRestricted = True
            Me.chkRestrictProcesses.Checked = False
            Me.txtRestrictProcesses.Text = ""
            If g_Blob.GoUser.Settings Is Nothing = False Then
                arrSettings = g_Blob.GoUser.Settings.Split("|")
                For Each strTmp In arrSettings
                    If strTmp.ToLower.StartsWith("processsecurity") Then
                        IsRestricted = False
                        arrTmp = strTmp.Split("=")
                        ' The restriction box shows the value of the last entry checked, or of the
                        ' matching entry when the loop returns early. An entry without "=" throws
                        ' here and the method returns False.
                        Me.txtRestrictProcesses.Text = arrTmp(1)
                        Me.chkRestrictProcesses.Checked = True
                        If strTmp.ToLower = strSearch Then
                            IsAllowed = True
                            Return IsAllowed
                        End If

                    End If
                Next
                Return IsRestricted
            Else
                Return True
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Applies the same rules as CheckProcessSecurity, but to "publishsecurity" entries, and fills
    ''' the publishing restriction controls instead.
    ''' </summary>
    Private Function CheckPublishingSecurity() As Boolean
        Dim strTmp As String
        Dim arrSettings() As String
        Dim strSearch As String
        Dim IsAllowed As Boolean
        Dim IsRestricted As Boolean
        Dim arrTmp() As String
        Try
            strSearch = "publishsecurity=" & My.Computer.Name.ToLower & "." & g_DeviceID.ToLower
            IsRestricted = True
            Me.chkRestrictPublishing.Checked = False
            Me.txtRestrictPublishing.Text = ""
            If g_Blob.GoUser.Settings Is Nothing = False Then
                arrSettings = g_Blob.GoUser.Settings.Split("|")
                For Each strTmp In arrSettings
                    If strTmp.ToLower.StartsWith("publishsecurity") Then
                        IsRestricted = False
                        arrTmp = strTmp.Split("=")
                        Me.txtRestrictPublishing.Text = arrTmp(1)
                        Me.chkRestrictPublishing.Checked = True
                        If strTmp.ToLower = strSearch Then
                            IsAllowed = True
                            Return IsAllowed
                        End If

                    End If
                Next
                Return IsRestricted
            Else
                Return True
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Adds one process row, plus its ListView item and its log tab, all named "Process N", where N
    ''' is the new row count.
    ''' </summary>
    Private Sub AddTableRow()
        Dim btn As Button
        Dim cb As ComboBox
        Dim chk As CheckBox
        Dim txt As TextBox
        Dim itm As ListViewItem
        Dim oProcess As clsAutoProcess
        Dim oTab As TabPage
        With Me.TableLayoutPanel1
            ' RowCount is increased first, so every control in this method goes into row
            ' RowCount-1.
            .RowCount = .RowCount + 1
            txt = New TextBox
            txt.ReadOnly = True
            txt.Visible = True
            txt.Dock = DockStyle.Top
            txt.Text = "Process " & .RowCount.ToString
            oProcess = New clsAutoProcess()
            ' The row's clsAutoProcess is stored in the column 0 text box. StopProcesses and
            ' CloseProcesses read it from there.
            txt.Tag = oProcess
            itm = Me.ListView1.Items.Add(txt.Text, txt.Text, 2)
            itm.SubItems.Add("")
            ' The ListView columns are name, project:form (LoadTable fills this), status and one
            ' further column left blank.
            itm.SubItems.Add("Stopped")
            itm.SubItems.Add("")
            itm.ImageIndex = 2
            btn = New Button
            btn.Width = txt.Height
            btn.Height = txt.Height
            btn.Dock = DockStyle.Right
            btn.Cursor = Cursors.Hand
            btn.Visible = True
            AddHandler btn.Click, AddressOf StartStopProcess
            AddHandler btn.MouseHover, AddressOf MouseOver
            txt.Controls.Add(btn)
            .Controls.Add(txt, 0, .RowCount - 1)

            cb = New ComboBox
            cb.DropDownStyle = ComboBoxStyle.DropDownList
            cb.Visible = True
            cb.Dock = DockStyle.Top
            ' The projects are added in m_Projects order, which LoadTable depends on when it
            ' selects a project by its list index.
            For Each oProject In m_Projects
                cb.Items.Add(oProject.Description)
            Next
            AddHandler cb.SelectedIndexChanged, AddressOf ProjectSelectedIndex
            .Controls.Add(cb, 1, .RowCount - 1)

            cb = New ComboBox
            cb.DropDownStyle = ComboBoxStyle.DropDownList
            cb.Visible = True
            cb.Dock = DockStyle.Top
            AddHandler cb.SelectedIndexChanged, AddressOf FormSelectedIndex
            .Controls.Add(cb, 2, .RowCount - 1)

            txt = New TextBox
            txt.ReadOnly = True
            btn = New Button
            btn.Width = txt.Height
            btn.Height = txt.Height
            btn.Dock = DockStyle.Right
            btn.Visible = True
            txt.Controls.Add(btn)
            btn.Text = "..."
            ' The "..." button opens SetODBC for this row's connection; column 3 later holds the
            ' decrypted connection value in its Tag.
            AddHandler btn.Click, AddressOf SetODBC
            txt.Visible = True
            txt.Dock = DockStyle.Top
            .Controls.Add(txt, 3, .RowCount - 1)

            txt = New TextBox
            txt.ReadOnly = True
            txt.Visible = True
            txt.Dock = DockStyle.Top
            .Controls.Add(txt, 4, .RowCount - 1)

            ' The tab's key and text are both "Process N", so the tab can be found again by its
            ' name. This relies on ClearTable removing the old tabs before rows are numbered from
            ' 1 again.
            Me.TabControl1.TabPages.Add("Process " & .RowCount.ToString, "Process " & .RowCount.ToString)
            oTab = Me.TabControl1.TabPages("Process " & .RowCount.ToString)
            txt = New TextBox
            txt.ReadOnly = True
            txt.Multiline = True
            txt.ScrollBars = ScrollBars.Both
            txt.Visible = True
            txt.Dock = DockStyle.Fill
            oTab.Controls.Add(txt)
            txt.Text = "Process " & .RowCount.ToString & " Not Started..."
            chk = New CheckBox
            chk.Visible = True
            chk.Dock = DockStyle.Top
            ' Column 5 is an image-only check box, and columns 6 and 7 hold the XY and U flags
            ' that LoadTable restores.
            .Controls.Add(chk, 5, .RowCount - 1)
            chk.Text = ""
            chk.Image = My.Resources.delete2
            chk.ImageAlign = ContentAlignment.MiddleLeft

            chk = New CheckBox
            chk.Visible = True
            chk.Dock = DockStyle.Top
            .Controls.Add(chk, 6, .RowCount - 1)
            chk.Text = "XY(GPS)"

            chk = New CheckBox
            chk.Visible = True
            chk.Dock = DockStyle.Top
            .Controls.Add(chk, 7, .RowCount - 1)
            chk.Text = "U(LINKID)"


        End With
    End Sub

    ''' <summary>
    ''' Gives the hovered start/stop button the keyboard focus.
    ''' </summary>
    Private Sub MouseOver(ByVal sender As Object, ByVal e As EventArgs)
        Dim btn As Button = DirectCast(sender, Button)
        btn.Focus()
    End Sub
End Class
