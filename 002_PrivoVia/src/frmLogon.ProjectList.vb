' Partial logon form that builds the project list in ListView2 and handles opening a project. In
' disconnected (non-manager) mode the constructor fills the list with GetProjectsPC, which reads
' local sync record files and then, when connected, adds projects registered to this device.
' GetProjects is the online path: it sets up the server-name controls from the user's type, merges
' the cloud project list into ListView2, checks the subscription expiry, starts the cloud worker
' and auto-opens the first project. Both list paths key items by project ID, so any path skips
' projects another has already listed.
Imports PrivoVia.GeoSyncGo
Imports System.ComponentModel
Imports PrivoVia.GeoSyncGo.clsBaseClass
Imports System.IO.Compression
Imports ICSharpCode.SharpZipLib
Imports ICSharpCode.SharpZipLib.Zip
Imports System.Threading
Partial Public Class frmLogon
    Inherits System.Windows.Forms.Form

    Private WithEvents m_Lookup As New frmAccountLookup

    ''' <summary>
    ''' Manager mode keeps every tab and only hides Button2. Otherwise the first tab is removed,
    ''' panPC fills the form, cloud-only controls are hidden or disabled, and the list is loaded
    ''' from local data.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        If g_IsManager Then
            Button2.Visible = False
        Else
            ' Throws if the tab control has no pages, because index 0 must exist.
            TabControl1.TabPages.RemoveAt(0)
            panPC.Dock = DockStyle.Fill
            panPC.Visible = True
            lblExpires.Visible = False
            lblUsed.Visible = False
            ToolStripProgressBar1.Visible = False
            ToolStripStatusLabel1.Visible = False
            LLFindProjects.Enabled = False
            LLNotification.Enabled = False
            butSync.Enabled = False
            butSync.Visible = True
            GetProjectsPC()
            StatusPC.Text = "Working Disconnected..."
            ' The timer is only created when none exists yet, so an existing timer is kept and not
            ' replaced. It fires every 5 seconds.
            If m_PCTimer Is Nothing Then
                m_PCTimer = New System.Windows.Forms.Timer
                m_PCTimer.Interval = 5000
                m_PCTimer.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Works in two passes. The inner Try wraps the local file pass, so a failure there (for
    ''' example a missing GsGo folder) still lets the device pass run. The outer Try ends the device
    ''' pass silently, leaving whatever items were already added.
    ''' </summary>
    Friend Sub GetProjectsPC()
        Try
            Try
                ' Each *.go.syc file is one '|' separated record. The fields are: account folder,
                ' project ID, description, project type, and a ixtavik type in field 5 when there
                ' are exactly six fields. Records with fewer than four fields are skipped.
                Dim dirInfo As String() = IO.Directory.GetFiles(modGeoSyncGo.g_RootData.TrimEnd("\"c) + "\GsGo", "*.go.syc")
                ' Record example: "acct|P1|Road survey|2|x|ma" has six fields. It gives text "Road
                ' survey", then columns "2", "P1", "acct" and "ma". A five-field record would get
                ' "general" in the last column instead.
                For Each projSQLite As String In dirInfo
                    Dim P = System.IO.File.ReadAllText(projSQLite, System.Text.Encoding.ASCII)
                    Dim arrData As String() = P.Split("|"c)
                    If arrData.Length > 3 Then
                        ' A record is listed only when its account\project folder exists and that
                        ' folder holds gosettings.xml.enc.
                        If IO.Directory.Exists(CheckforSlash(g_RootData) + "GsGo\" + arrData(0) + "\" + arrData(1)) = True Then
                            If IO.File.Exists(CheckforSlash(g_RootData) + "GsGo\" + arrData(0) + "\" + arrData(1) + "\gosettings.xml.enc") Then

                                ' Find with False matches on the item's Name key, which is set to
                                ' the project ID below. This is how duplicates are skipped, both
                                ' within this pass and against the device pass.
                                Dim pListView = ListView2.Items.Find(arrData(1), False)
                                If pListView.Count = 0 Then
                                    Dim item = ListView2.Items.Add(arrData(2))
                                    item.SubItems.Add(arrData(3))
                                    item.SubItems.Add(arrData(1))
                                    item.SubItems.Add(arrData(0))
                                    item.Name = arrData(1)
                                    If arrData.Length = 6 Then
                                        item.SubItems.Add(arrData(5))
                                    Else
                                        item.SubItems.Add("general")
                                    End If

                                    ' Tag uses the same "ID- >Description" form as the ComboBox1
                                    ' entries.
                                    item.Tag = arrData(1) + "- >" + arrData(2)
                                    item.ImageIndex = 2


                                End If
                            End If
                        End If
                    End If
                Next
            Catch ex As Exception
            End Try
            ' Device projects are added only when a connection exists. For each project ID not yet
            ' listed, GoUID is set and the user is queried before the project is fetched. After
            ' the loop, g_Blob is left on the last such device's user. Here the fourth column
            ' holds the GoUID, not an account folder.
            If g_Blob.IsConnected Then
                Dim projs = g_Blob.QueryGoDevices(g_DeviceID)
                For Each d In projs
                    Dim pListView = ListView2.Items.Find(d.GoProjectID, False)
                    If pListView.Count = 0 Then
                        g_Blob.GoUID = d.GoUID
                        g_Blob.QueryGoUser(d.WebID, d.GoUID)
                        Dim p = g_Blob.QueryGoProject(d.GoProjectID)
                        ' A project that the query returns as Nothing is skipped without adding an
                        ' item.
                        If p Is Nothing = False Then

                            Dim item = ListView2.Items.Add(p.Description)
                            item.SubItems.Add(p.ProjectType.ToString)
                            item.SubItems.Add(d.GoProjectID)
                            item.SubItems.Add(d.GoUID)
                            item.Name = d.GoProjectID

                            item.SubItems.Add(p.IxtaVikType)

                            item.Tag = d.GoProjectID + "- >" + p.Description
                            item.ImageIndex = 2

                        End If
                    End If
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Runs on the calling thread: it touches controls directly and may open a modal dialog. Any
    ''' exception shows a message box, and every later step is skipped.
    ''' </summary>
    Friend Sub GetProjects()
        Try
            ' thread to load projects from the cloud
            Dim projs = g_Blob.QueryGoProjects(True)


            g_Tree.Enabled = True
            cboServerName.Visible = False
            Label5.Visible = False
            LLUserInfo.Visible = False
            ' The type is compared in lower case. "ma"/"ma2" users see the server picker only when
            ' they are admins; non-admins are forced to the local DB name. Every other type not
            ' listed in the second case is also forced to the local DB.
            Select Case g_Blob.GoUser.IxtaVikType.ToLower
                Case "ma", "ma2"
                    If g_IsAdminUser Then
                        cboServerName.Visible = True
                        Label5.Visible = True
                        LLUserInfo.Visible = True
                        ' view server setting - it's the only one that can be visible on open.
                        If System.IO.File.Exists(CheckforSlash(g_RootData) + "common\Preferences\" + g_Blob.GoUID.ToLower + "SQLServer.txt") Then
                            ' The per-user server file, named from the lowercased GoUID, wins over
                            ' the stored setting. Saving it back keeps the setting in step with
                            ' the file. Without the file, GetSetting falls back to
                            ' "GeoSyncGoLocalDB".
                            cboServerName.Text = System.IO.File.ReadAllText(CheckforSlash(g_RootData) + "common\Preferences\" + g_Blob.GoUID.ToLower + "SQLServer.txt")
                            'reset on open. 
                            SaveSetting("GeoSyncGo", "Preferences", "ServerName", cboServerName.Text)
                            g_ServerName = cboServerName.Text
                        Else
                            cboServerName.Text = GetSetting("GeoSyncGo", "Preferences", "ServerName", "GeoSyncGoLocalDB")
                            g_ServerName = cboServerName.Text
                        End If

                        '- get user password from information
                        Dim pInfoFile = CheckforSlash(g_RootData) + "common\Preferences\" + g_Blob.GoUID.ToLower + "Info.txt"
                        ' Both are cleared first, so a missing or unreadable info file leaves them
                        ' empty. Decrypted text "u1;p1" gives user "u1" and password "p1". Text
                        ' with no ';' sets the user, then throws on index 1, and that exception is
                        ' swallowed.
                        g_CWPwd = ""
                        g_CWUser = ""
                        Try
                            If System.IO.File.Exists(pInfoFile) Then
                                Dim P = System.IO.File.ReadAllText(pInfoFile)
                                P = Decrypt(P, g_EncKey)
                                Dim arrData As String() = P.Split(";"c)
                                g_CWUser = arrData(0)
                                g_CWPwd = arrData(1)

                            End If
                        Catch ex As Exception
                        End Try
                    Else
                        SaveSetting("GeoSyncGo", "Preferences", "ServerName", "GeoSyncGoLocalDB")
                        g_ServerName = "GeoSyncGoLocalDB"
                    End If

                ' Same server and credential loading as the admin "ma" branch, but without the
                ' admin check.
                Case "gsms4", "ad", "cw", "ws", "em", "cm"
                    cboServerName.Visible = True
                    Label5.Visible = True
                    LLUserInfo.Visible = True
                    ' view server setting - it's the only one that can be visible on open.
                    If System.IO.File.Exists(CheckforSlash(g_RootData) + "common\Preferences\" + g_Blob.GoUID.ToLower + "SQLServer.txt") Then
                        cboServerName.Text = System.IO.File.ReadAllText(CheckforSlash(g_RootData) + "common\Preferences\" + g_Blob.GoUID.ToLower + "SQLServer.txt")
                        'reset on open. 
                        SaveSetting("GeoSyncGo", "Preferences", "ServerName", cboServerName.Text)
                        g_ServerName = cboServerName.Text
                    Else
                        cboServerName.Text = GetSetting("GeoSyncGo", "Preferences", "ServerName", "GeoSyncGoLocalDB")
                        g_ServerName = cboServerName.Text
                    End If

                    '- get user password from information
                    Dim pInfoFile = CheckforSlash(g_RootData) + "common\Preferences\" + g_Blob.GoUID.ToLower + "Info.txt"
                    g_CWPwd = ""
                    g_CWUser = ""
                    Try
                        If System.IO.File.Exists(pInfoFile) Then
                            Dim P = System.IO.File.ReadAllText(pInfoFile)
                            P = Decrypt(P, g_EncKey)
                            Dim arrData As String() = P.Split(";"c)
                            g_CWUser = arrData(0)
                            g_CWPwd = arrData(1)

                        End If
                    Catch ex As Exception

                    End Try

                Case Else
                    SaveSetting("GeoSyncGo", "Preferences", "ServerName", "GeoSyncGoLocalDB")
                    g_ServerName = "GeoSyncGoLocalDB"
            End Select

            ' enable form 
            Panel1.Enabled = True

            ' Merges the cloud list into ListView2. Active projects not yet listed are added,
            ' while active ones already listed (including local or device ones) only get their
            ' display text refreshed. Inactive projects are removed by key.
            For Each p In projs

                If p.IsActive Then

                    Dim rec = ListView2.Items.Find(p.GoProjectID, False)
                    If rec.Length = 0 Then


                        ' Items added here have four columns, without the ixtavik type column the
                        ' local and device listings add.
                        Dim item = ListView2.Items.Add(p.Description)
                        item.SubItems.Add(p.ProjectType.ToString)
                        item.SubItems.Add(p.GoProjectID)
                        item.SubItems.Add(p.GoUID)
                        item.Name = p.GoProjectID
                        item.Tag = p.GoProjectID + "- >" + p.Description
                        item.ImageIndex = 2
                    Else
                        ' Only the text changes; the Tag and the other columns keep the values set
                        ' when the item was added.
                        Dim item = rec(0)
                        item.Text = p.Description
                    End If
                Else
                    Dim rec = ListView2.Items.Find(p.GoProjectID, False)
                    ' clean up found
                    If rec.Length > 0 Then
                        ListView2.Items.RemoveByKey(p.GoProjectID)
                    End If

                End If
            Next

            'check expiration for registered users
            'this is a trial version check if it is expired.
            If g_Blob.GoUser.GoPlan.ToLower <> "free" Then
                ' Only a positive day count keeps the user active; 0 or a negative count marks the
                ' user expired. The label then reads, for example, "... (5) Days Left".
                lblExpires.Text = Format(g_Blob.GoUser.Expires, "yyyy-MM-dd")
                Dim returnValue = CInt(DateDiff(DateInterval.Day, Date.Now, g_Blob.GoUser.Expires))
                lblExpires.Text += " (" + returnValue.ToString + ") Days Left"

                If returnValue > 0 Then
                    g_Blob.GoUser.IsExpired = False
                Else
                    g_Blob.GoUser.IsExpired = True
                End If

            Else
                ' A plan of "free", in any case, is never treated as expired.
                lblExpires.Text = "Free Trial"
                g_Blob.GoUser.IsExpired = False
            End If


            ' Being expired disables the panel and tree, but the cloud worker below is still
            ' started.
            If g_Blob.GoUser.IsExpired Then
                Panel1.Enabled = False
                g_Tree.Enabled = False

            End If
            'start cloud sync
            If m_WorkerCloud Is Nothing Then
                ' The worker is created once and reused. The IsBusy check avoids calling
                ' RunWorkerAsync on a worker that is still running, which BackgroundWorker rejects
                ' with an exception.
                m_WorkerCloud = New BackgroundWorker
            End If
            If m_WorkerCloud.IsBusy = False Then
                m_WorkerCloud.RunWorkerAsync()
            End If
            If g_Blob.GoUser.IsExpired Then
                ' The modal expiry notice appears after the worker has started, so it does not
                ' delay the start of the sync.
                Dim f As New frmMessage
                f.label1.Text = "Your GeoSync Go subscription has expired!"
                f.StartPosition = FormStartPosition.CenterParent
                f.ShowDialog()
                f.Dispose()
                f = Nothing
            End If
            ' When nothing is selected, the first item is selected and the open handler is called
            ' directly, as if the user had clicked the button.
            If ListView2.SelectedItems.Count = 0 Then
                If ListView2.Items.Count > 0 Then
                    ListView2.Items(0).Selected = True
                    butOpenProject2_Click(butOpenProject2, New EventArgs)
                End If
            End If
        Catch ex As Exception
            MsgBox("Error: " + ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Manager mode logs on with the combo text after disabling Button1 (ComboBox1's drop-down
    ''' enables it again). DoEvents lets the cleared tree and wait cursor paint before Logon runs.
    ''' The other mode authorizes the device against the account, syncs, and succeeds only if the
    ''' settings file exists afterward.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Try
            If g_IsManager = True Then
                If ComboBox1.Text = "" Then
                    ' The OK/Cancel choice is not read; the handler exits either way.
                    MsgBox("You must select a map project to open", MsgBoxStyle.OkCancel, "GeoSync GO Manager")
                    Exit Sub
                End If
                RaiseEvent LogonAttempt(ComboBox1.Text, False)
                ClearTree()
                Button1.Enabled = False
                ShowWaitCursor(True)
                Application.DoEvents()

                Logon(ComboBox1.Text, "")
                ShowWaitCursor(False)
            Else

                If ComboBox1.Text = "" Then

                    Exit Sub
                End If
                ShowWaitCursor(True)
                RaiseEvent LogonAttempt(ComboBox1.Text, False)
                'clear existing tree - not nessessary because button is disabled before the initialize event.
                ClearTree()

                Dim dsUsers As DataSet = g_Web.GetGoAccount(ComboBox1.Text, "", My.Computer.Name)
                If Not dsUsers Is Nothing Then
                    g_DSAccount = dsUsers
                    ' The device test is a case-insensitive substring check. For example,
                    ' deviceids "ABC1;DEF2" matches device "def2". Plans starting with "open" skip
                    ' the device check. Or evaluates both sides, so an empty Rows collection
                    ' throws and is caught below.
                    If g_DSAccount.Tables(0).Rows(0).Item("deviceids").ToString.ToUpper.Contains(g_DeviceID.ToUpper) Or g_DSAccount.Tables(0).Rows(0).Item("goplan").ToString.ToLower.StartsWith("open") Then ' -- locally authorized devices or open licenses - no devce control.

                        SyncProject()
                        If System.IO.File.Exists(g_RootData + "\" + ComboBox1.Text + "\gosettings.xml.enc") Then

                            g_GoAccount = ComboBox1.Text
                            g_GoPlan = GetMapSetting("goplan", "")
                            g_Form.StatusLabelWebID.Text = "WebID: " + g_GoAccount

                            If Not CreateWebIDFolders(g_GoAccount) Then
                                MsgBox("Problem creating data folders.")
                            End If

                            ' Raised with True only on this path, after the settings file is
                            ' confirmed, the WebID label is set and the data folders have been
                            ' attempted.
                            RaiseEvent LogonAttempt(g_GoAccount, True)

                        Else
                            MsgBox("Cannot open project.")
                            RaiseEvent LogonAttempt(ComboBox1.Text, False)
                            'clear existing tree - not nessessary because button is disabled before the initialize event.
                            ClearTree()
                            ' On a failed open, the settings file is deleted so this project is
                            ' not reused; the unauthorized branch does the same.
                            DeleteFile2(g_RootData + "\" + ComboBox1.Text + "\gosettings.xml.enc")

                        End If
                    Else ' new device only for devices with registered device not an open license


                        MsgBox("Cannot open this project - you are not authorized")
                        RaiseEvent LogonAttempt(ComboBox1.Text, False)
                        'clear existing tree - not nessessary because button is disabled before the initialize event.
                        ClearTree()
                        DeleteFile2(g_RootData + "\" + ComboBox1.Text + "\gosettings.xml.enc")
                    End If
                Else
                    MsgBox("Could get account information for " & ComboBox1.Text)

                End If

                ShowWaitCursor(False)
            End If
        Catch ex As Exception
            MsgBox("Error: " + ex.Message)
            ShowWaitCursor(False)
        End Try
    End Sub

    ''' <summary>
    ''' The list is rebuilt from the cloud each time it opens, and Button1 is enabled again. On
    ''' failure the list stays empty or partly filled. The wait cursor is always reset because that
    ''' call sits outside the Try.
    ''' </summary>
    Private Sub ComboBox1_DropDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.DropDown

        Try

            ComboBox1.Items.Clear()
            Button1.Enabled = True
            ShowWaitCursor(True)
            Dim projs = g_Blob.QueryGoProjects(True)
            For Each p In projs
                ComboBox1.Items.Add(p.GoProjectID + "- >" + p.Description)
            Next
        Catch ex As Exception
        End Try
        ShowWaitCursor(False)

    End Sub

End Class
