Imports System.IO
Imports PrivoVia.GeoSyncGo

Public Class LoginForm1

#Region "Variables"

    ''' <summary>
    ''' When true, OK_Click skips every authentication path and simply closes the form, leaving
    ''' g_ProjectLogin False.
    ''' </summary>
    Private m_IsAdmin As Boolean = False

#End Region

#Region "Properties"

    Friend Property IsAdmin() As Boolean
        Get
            Return m_IsAdmin
        End Get
        Set(ByVal value As Boolean)
            m_IsAdmin = value
        End Set
    End Property

#End Region

#Region "Functions"

    ''' <summary>
    ''' Adds the signed-in user to loginlist.txt as "webid (description...)", which is why the
    ''' username box is later split on "(" to recover the web ID. It writes the box's current Items
    ''' back to the file, so it relies on ReadLoginList having loaded them from that same file
    ''' first. Any exception, including one from a missing user description, is caught and nothing
    ''' is written.
    ''' </summary>
    Private Sub UpdateLoginList()

        Try

            Dim sFile = CheckforSlash(g_RootData) & "common\Preferences"
            CreateFolder(sFile)
            sFile &= "\loginlist.txt"
            ' PadRight(30) guarantees at least 20 characters so Substring(0, 20) cannot throw. For
            ' example, "Field crew" becomes "Field crew" plus 20 spaces, then its first 20
            ' characters trimmed become "Field crew", and "Field crew..." is stored.
            Dim sDesc = g_Blob.GoUser.Description.PadRight(30)
            sDesc = sDesc.Substring(0, 20).TrimEnd & "..."

            Dim sWeb As String = g_Blob.GoUser.WebID

            Dim nCount = UsernameTextBox.Items.Count
            Dim nIndex As Int32 = 0
            If System.IO.File.Exists(sFile) Then
                ' found
                Dim bFound As Boolean = False
                ' Case-insensitive prefix match on the web ID, so an entry is never added twice
                ' for the same user even if its description has changed.
                For Each sItem As String In UsernameTextBox.Items
                    If sItem.ToLower.StartsWith(sWeb.ToLower) Then bFound = True
                Next
                If Not bFound Then
                    ' New String(nCount) has upper bound nCount, giving nCount + 1 slots: the
                    ' existing items are copied into 0 to nCount - 1 and the new entry goes in the
                    ' last slot.
                    Dim sUser As String() = New String(nCount) {}
                    For nIndex = 0 To UsernameTextBox.Items.Count - 1
                        sUser(nIndex) = UsernameTextBox.Items.Item(nIndex)
                    Next
                    sUser(nCount) = sWeb & " (" & sDesc & ")"
                    System.IO.File.WriteAllLines(sFile, sUser)
                End If

            Else
                ' new file
                Dim sUser As String() = {}
                ' Grows the empty array to a single element so the first entry can be written as a
                ' one-line file.
                ReDim Preserve sUser(0)
                sUser(0) = sWeb & " (" & sDesc & ")"
                System.IO.File.WriteAllLines(sFile, sUser)
            End If

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Replaces the username drop-down items with the lines of loginlist.txt, one item per line. If
    ''' the file is missing, the list is left empty. The folder is created first so UpdateLoginList
    ''' can write there later.
    ''' </summary>
    Private Sub ReadLoginList()

        Try

            Dim sFile = CheckforSlash(g_RootData) & "common\Preferences"
            CreateFolder(sFile)
            sFile &= "\loginlist.txt"
            UsernameTextBox.Items.Clear()
            If System.IO.File.Exists(sFile) Then

                Dim nIndex As Int32 = 0
                Dim sUser As String() = System.IO.File.ReadAllLines(sFile)
                For Each sItem As String In sUser
                    UsernameTextBox.Items.Add(sItem)
                Next

            End If

        Catch ex As Exception
        End Try

    End Sub

#End Region

#Region "Events"

    ''' <summary>
    ''' Sign-in entry point. On success each branch sets the globals and closes the form. On failure
    ''' Label1 is shown and the form stays open, because the method exits before the final Close.
    ''' </summary>
    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK.Click

        ' Reset first so that only a tab-1 or tab-2 project login leaves this flag True after the
        ' form closes.
        g_ProjectLogin = False

        If Not IsAdmin Then

            ShowWaitCursor(True)

            ' Element 0 is the web ID part of a "webid (description...)" entry, or the whole text
            ' when no "(" is present.
            Dim sSplit = UsernameTextBox.Text.Split("(")

            ' The comparison uses the full lower-cased text, so this account matches only when it
            ' is typed without a description suffix. It also needs g_IsAdminUser, and it does not
            ' update the login list or the remembered-password file.
            If UsernameTextBox.Text.ToLower = "support@vendor.example" Then

                If g_IsAdminUser Then
                    If AuthenticateAzureUser(sSplit(0).Trim, PasswordTextBox.Text) Then
                        ShowWaitCursor(False)
                        SaveSetting("GeoSyncGo", "Startup", "LastWebID", sSplit(0).Trim)
                        Me.Close()
                    Else
                        Me.Label1.Visible = True
                    End If
                Else
                    Me.Label1.Visible = True
                End If

            Else
                If TabControl1.SelectedIndex = 0 Then
                    ' user login
                    Dim sPassWord As String = PasswordTextBox.Text
                    ' A blank or whitespace password is replaced with a newly generated GUID
                    ' string before authentication is tried.
                    If sPassWord.Trim = "" Then
                        Dim oGuid As Guid = Guid.NewGuid()
                        sPassWord = oGuid.ToString
                    End If
                    If AuthenticateAzureUser(sSplit(0).Trim, sPassWord) Then
                        ShowWaitCursor(False)
                        SaveSetting("GeoSyncGo", "Startup", "LastWebID", sSplit(0).Trim)
                        ' Writes the new entry and then reloads it so the drop-down reflects the
                        ' file immediately.
                        UpdateLoginList()
                        ReadLoginList()
                        ' The remembered-password file is keyed by machine name and web ID, for
                        ' example "PC1-user1.lst" under common\Preferences. It is deleted first
                        ' and only rewritten when the box is checked, so unchecking it removes any
                        ' stored password.
                        Dim sPCFile = CheckforSlash(g_RootData) & "common\Preferences" & "\" & My.Computer.Name & "-" & sSplit(0).Trim & ".lst"
                        Try
                            File.Delete(sPCFile)
                        Catch ex As Exception
                        End Try
                        If chkRememberPwd.Checked Then
                            File.WriteAllText(sPCFile, Encrypt(PasswordTextBox.Text, g_EncKey))
                        End If

                        Me.Close()
                    Else
                        Me.Label1.Visible = True
                    End If
                ElseIf TabControl1.SelectedIndex = 1 Then
                    If ListView2.SelectedItems.Count > 0 Then
                        Dim lItem As ListViewItem = Me.ListView2.SelectedItems(0)
                        ' The Tag holds a GoPDeviceEntity when GetProjectsPC built the list while
                        ' connected, and a DataRow from the XML cache when it built it offline.
                        If g_Blob.IsConnected Then
                            ' azure connection
                            Dim PDevice As GoPDeviceEntity = lItem.Tag
                            Dim Container As GoContainerEntity = g_Blob.QueryGoUser(PDevice.WebID, PDevice.GoUID)
                            Dim sPassWord As String = ""
                            Dim oHash As SimpleCrypto.PBKDF2 = New SimpleCrypto.PBKDF2()
                            sPassWord = oHash.Compute(g_Blob.GoUser.SecurePassword, g_Blob.GoUser.Salt)
                            ' Authenticates with the device's web ID and an empty password, and on
                            ' success records the project chosen for the project login.
                            If AuthenticateAzureUser(PDevice.WebID, "") Then
                                g_ProjectLogin = True
                                g_ProjectLoginID = PDevice.GoProjectID
                                ShowWaitCursor(False)
                                Me.Close()
                            Else
                                Me.Label1.Visible = True
                            End If

                        Else
                            ' disconnected mode
                            Dim drProject As DataRow = lItem.Tag
                            ' Offline: the cached DataRow is handed over as is and the project ID
                            ' is read from its goprojectid column, with no authentication call.
                            g_Blob.QueryGoUserDisconnected(lItem.Tag)
                            g_ProjectLogin = True
                            g_ProjectLoginID = drProject("goprojectid")
                            ShowWaitCursor(False)
                            Me.Close()
                        End If
                    End If
                ElseIf TabControl1.SelectedIndex = 2 Then
                    If ListView1.SelectedItems.Count > 0 Then
                        Dim lItem As ListViewItem = Me.ListView1.SelectedItems(0)
                        ' The Tag was set to the GoProjectEntity by GetProjectsSharedwithme. That
                        ' method clears the loaded user afterwards, so the linked owner's user is
                        ' queried again here before the linked project ID is handed over.
                        Dim goProject As GoProjectEntity = lItem.Tag
                        Dim Container As GoContainerEntity = g_Blob.QueryGoUser(goProject.LinkedWebID, goProject.LinkedGOUID)
                        g_ProjectLogin = True
                        g_ProjectLoginID = goProject.LinkedProject
                        ShowWaitCursor(False)
                        Me.Close()
                    End If
                End If
            End If
            ShowWaitCursor(False)
            Exit Sub
        End If
        Me.Close()
        Exit Sub
    End Sub

    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Persists the touch-mode choice and copies it to g_UseTouch on every close, whether through
    ''' OK, Cancel or the window frame. The key is spelled "GeoSyncGO" here and "GeoSyncGo"
    ''' elsewhere, but both resolve to the same registry key because registry key names ignore case.
    ''' </summary>
    Private Sub LoginForm1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        SaveSetting("GeoSyncGO", "Startup", "UseTouch", Me.chkTouch.Checked.ToString)
        g_UseTouch = chkTouch.Checked
    End Sub

    Private Sub LoginForm1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Setting the username raises UsernameTextBox_TextChanged, which loads any remembered
        ' password for that web ID.
        Me.UsernameTextBox.Text = GetSetting("GeoSyncGO", "Startup", "LastWebID", "")
        ReadLoginList()
        GetProjectsPC()
        txtDesc.Text = GetSetting("GeoSyncGO", "Startup", "DeviceDescription", My.Computer.Name)
        If GetSetting("GeoSyncGO", "Startup", "UseTouch", "False").ToLower = "true" Then
            chkTouch.Checked = True
        End If

    End Sub

    Private Sub LogoPictureBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LogoPictureBox.Click

    End Sub

    ''' <summary>
    ''' Rebuilds the tab-1 list of projects activated for g_DeviceID. The table uses 11 string
    ''' columns whose names match the cached XML schema, and the lower-case names used below resolve
    ''' because DataTable column lookup is case-insensitive. Errors clear the loaded user and are
    ''' shown in a message.
    ''' </summary>
    Friend Sub GetProjectsPC()
        Try

            Dim ds As DataSet = New DataSet
            Dim dt As DataTable = ds.Tables.Add("Projects")
            dt.Columns.Add("GoProjectID", GetType(String))
            dt.Columns.Add("WebID", GetType(String))
            dt.Columns.Add("Description", GetType(String))
            dt.Columns.Add("GOUID", GetType(String))
            dt.Columns.Add("IxtaVikType", GetType(String))
            dt.Columns.Add("DeviceID", GetType(String))
            dt.Columns.Add("ProjectType", GetType(String))
            dt.Columns.Add("Expires", GetType(String))
            dt.Columns.Add("Storage", GetType(String))
            dt.Columns.Add("UsedStorage", GetType(String))
            dt.Columns.Add("ActiveConnections", GetType(String))
            If g_Blob.IsConnected Then
                Dim GoPDevices As List(Of GoPDeviceEntity) = g_Blob.QueryGoDevices(g_DeviceID)
                For Each GoPDevice In GoPDevices
                    ' query GoProject 
                    Dim ListItems() As ListViewItem
                    Dim LVItem As ListViewItem
                    ' QueryGoUser loads g_Blob.GoUser for this device's owner, and the expires and
                    ' storage columns below are read from it, so this call must come before the
                    ' row is filled.
                    g_Blob.GoUID = GoPDevice.GoUID

                    g_Blob.QueryGoUser(GoPDevice.WebID, GoPDevice.GoUID)

                    Dim goProject As GoProjectEntity = g_Blob.QueryGoProject(GoPDevice.GoProjectID)

                    If Not goProject Is Nothing Then
                        Dim drRow As DataRow = dt.Rows.Add()
                        drRow("goprojectid") = GoPDevice.GoProjectID
                        drRow("gouid") = GoPDevice.GoUID
                        drRow("webid") = GoPDevice.WebID
                        drRow("ixtaviktype") = goProject.IxtaVikType
                        drRow("description") = goProject.Description
                        drRow("deviceid") = GoPDevice.DeviceID
                        drRow("projecttype") = goProject.ProjectType
                        drRow("expires") = g_Blob.GoUser.Expires.ToString
                        drRow("storage") = g_Blob.GoUser.Storage.ToString
                        drRow("usedstorage") = g_Blob.GoUser.UsedStorage.ToString
                        ' Stored as the string "1" because every column is typed String.
                        drRow("activeconnections") = 1

                    End If

                    ' Find with searchAllSubItems False matches on the item Name, which is set to
                    ' the project ID below, so repeated calls, for example after activation, do
                    ' not add duplicate items.
                    ListItems = Me.ListView2.Items.Find(GoPDevice.GoProjectID, False)

                    If ListItems.Count = 0 Then

                        g_Blob.GoUID = GoPDevice.GoUID

                        g_Blob.QueryGoUser(GoPDevice.WebID, GoPDevice.GoUID)

                        goProject = g_Blob.QueryGoProject(GoPDevice.GoProjectID)

                        If Not goProject Is Nothing Then
                            ' add to listview
                            LVItem = Me.ListView2.Items.Add(goProject.Description)
                            LVItem.SubItems.Add(goProject.ProjectType.ToString)
                            LVItem.SubItems.Add(GoPDevice.GoProjectID)
                            LVItem.SubItems.Add(GoPDevice.GoUID)
                            LVItem.Name = GoPDevice.GoProjectID
                            LVItem.SubItems.Add(goProject.IxtaVikType)
                            LVItem.Tag = GoPDevice
                            LVItem.ImageIndex = 2
                        End If
                    End If

                Next
                ' Clears the user loaded by the loop so that no device owner stays signed in once
                ' the list is built.
                g_Blob.ClearGoUser()
                ' save xml file
                Debug.WriteLine(g_RootData)
                CreateFolder(g_RootData & "\common\ActiveProjects")
                ' The folder is emptied before writing, so the cache holds only this snapshot.
                ' Writing the schema lets the offline branch read back the same columns and types.
                ClearFolder(g_RootData & "\common\ActiveProjects")

                ds.WriteXml(g_RootData & "\common\ActiveProjects\ActiveProjects.xml", XmlWriteMode.WriteSchema)
            Else
                '  offline
                ds = New DataSet
                ' Throws if no snapshot was ever written while connected, which lands in the Catch
                ' and shows the error.
                ds.ReadXml(g_RootData & "\common\ActiveProjects\ActiveProjects.xml", XmlReadMode.ReadSchema)
                dt = ds.Tables.Item(0)
                ' Every cached row becomes an item without the Find check used by the connected
                ' branch. The item's Tag is the DataRow itself, which OK_Click passes on offline.
                For Each drRow As DataRow In dt.Rows
                    Dim GoPDevice As New GoPDeviceEntity
                    Dim goProject As GoProjectEntity = New GoProjectEntity
                    With GoPDevice
                        .PartitionKey = drRow("deviceid")
                        .RowKey = drRow("goprojectid")
                        .WebID = drRow("webid")
                    End With
                    ' query GoProject 
                    Dim ListItems() As ListViewItem
                    Dim LVItem As ListViewItem

                    With goProject
                        .RowKey = drRow("goprojectid")
                        .WebID = drRow("webid")
                        .PartitionKey = drRow("gouid")
                        .Description = drRow("description")
                        .IxtaVikType = drRow("ixtaviktype")
                        .ProjectType = drRow("projecttype")
                    End With

                    ' add to listview
                    LVItem = Me.ListView2.Items.Add(goProject.Description)
                    LVItem.SubItems.Add(goProject.ProjectType.ToString)
                    LVItem.SubItems.Add(GoPDevice.GoProjectID)
                    LVItem.SubItems.Add(GoPDevice.GoUID)
                    LVItem.Name = GoPDevice.GoProjectID
                    LVItem.SubItems.Add(goProject.IxtaVikType)
                    LVItem.Tag = drRow
                    LVItem.ImageIndex = 2

                Next
            End If

        Catch ex As Exception
            g_Blob.ClearGoUser()
            ShowMessageGo(False, "Error: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Lists projects shared with the user entered on tab 2 (TextBox2 and TextBox1), keeping only
    ''' those of type "shared" whose WebID differs from OwnerWebID. The user is cleared and the
    ''' cursor restored after the Try block, so this happens on success, on failure and on an
    ''' exception.
    ''' </summary>
    Friend Sub GetProjectsSharedwithme()

        Try

            Label1.Visible = False

            ListView1.Items.Clear()
            Me.Cursor = Cursors.WaitCursor

            ' Same "webid (description...)" split as OK_Click, applied to the tab-2 username.
            Dim sSplit = TextBox2.Text.Split("(")

            If AuthenticateAzureUser(sSplit(0).Trim, TextBox1.Text) Then

                Dim GoProjects As List(Of GoProjectEntity) = g_Blob.QueryGoProjects(False)

                For Each GoProject In GoProjects

                    If GoProject.ProjectType.ToLower = "shared" Then
                        If GoProject.WebID <> GoProject.OwnerWebID Then
                            If Not GoProject Is Nothing Then
                                ' add to listview
                                Dim LVItem = Me.ListView1.Items.Add(GoProject.Description)
                                LVItem.SubItems.Add(GoProject.ProjectType.ToString)
                                LVItem.SubItems.Add(GoProject.LinkedProject)
                                LVItem.SubItems.Add(GoProject.LinkedGOUID)
                                ' Items are named by the linked project ID, and OK_Click later
                                ' opens that linked project through the Tag.
                                LVItem.Name = GoProject.LinkedProject
                                LVItem.SubItems.Add(GoProject.IxtaVikType)
                                LVItem.Tag = GoProject
                                LVItem.ImageIndex = 2
                            End If
                        End If
                    End If
                Next
            Else
                Me.Label1.Visible = True
            End If
        Catch ex As Exception
        End Try
        g_Blob.ClearGoUser()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Only in DEBUG builds: swaps the selected item's image to index 5 and resets the previously
    ''' selected one, remembered in ListView2.Tag, back to 0. In other builds this handler has no
    ''' effect.
    ''' </summary>
    Private Sub ListView2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView2.SelectedIndexChanged
        If ListView2.SelectedItems.Count > 0 Then
            ' get device
            Dim lItem As ListViewItem = ListView2.SelectedItems(0)
#If DEBUG Then
            If Not ListView2.Tag Is Nothing Then
                Dim lOldItem As ListViewItem = ListView2.Tag
                lOldItem.ImageIndex = 0
            End If
            lItem.ImageIndex = 5
            ListView2.Tag = lItem
#End If
        End If

    End Sub

    ''' <summary>
    ''' Activates a project on this device from a code. The code must exist, have a positive
    ''' ActivationCount and not be past Expires. The project must not already be linked to
    ''' g_DeviceID, and the owner's active devices must be below Container.Connections. Only when
    ''' every update succeeds is the count decremented and the list refreshed.
    ''' </summary>
    Private Sub butActivate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butActivate.Click

        ' Saved before any checks, so the description persists even if activation fails.
        SaveSetting("GeoSyncGo", "Startup", "DeviceDescription", txtDesc.Text)

        Dim nDeviceAllowance As Int32 = 0
        Try
            ' query ActivationCode
            Dim Activation As GoActivation = g_Blob.QueryGoActivation(txtCode.Text)
            If Activation Is Nothing Then
                ' code not valid
                ShowMessageGo(False, "Code is not valid")
            Else
                ' check Activation count
                If Activation.ActivationCount > 0 And Activation.Expires >= Date.Now Then
                    ' check if project is already activated
                    For Each GoPDevice As GoPDeviceEntity In g_Blob.QueryGoDevices(g_DeviceID)
                        ' Case-insensitive comparison of project IDs. A match stops the activation
                        ' before anything is written.
                        If GoPDevice.GoProjectID.ToLower = Activation.ProjectID.ToLower Then
                            ' already activated
                            ShowMessageGo(False, "Project is already activated")
                            Exit Sub
                        End If
                    Next
                    ' not activated yet, query project
                    Dim oProject As GoProjectEntity = g_Blob.QueryGoProject(Activation.ProjectID)
                    If Not oProject Is Nothing Then
                        ' check number of allowed GoDevice
                        Dim Container As GoContainerEntity
                        Dim nActiveDevice As Int32 = 0
                        For Each GoDevice As GoDeviceEntity In g_Blob.QueryGoDevices2(oProject.WebID)
                            If GoDevice.IsActive Then
                                nActiveDevice += 1
                            End If
                        Next
                        Container = g_Blob.QueryGoUserbyWebID(oProject.WebID, "")
                        ' For example, with Connections = 3, two active devices allow activation
                        ' and three do not. If this device is already active it is counted too.
                        If nActiveDevice < Container.Connections Then
                            ' activate project for this device if device not yet added
                            Dim GoDevice As GoDeviceEntity = g_Blob.QueryGoDevice2(oProject.WebID, g_DeviceID)
                            ' The existing device record is removed and re-added so that its
                            ' fields are written fresh below.
                            If Not GoDevice Is Nothing Then
                                ' delete it so we can add again
                                g_Blob.DeleteGoDevice2(GoDevice)
                            End If
                            If g_Blob.AddGoDevice2(oProject.WebID, g_DeviceID) Then
                                GoDevice = g_Blob.QueryGoDevice2(oProject.WebID, g_DeviceID)
                                With GoDevice
                                    .IsActive = True
                                    .GoUID = oProject.GoUID
                                    .DeviceDesc = txtDesc.Text
                                    .DeviceType = "Windows"
                                End With
                                If g_Blob.UpdateGoDevice2(GoDevice) Then
                                    ' update PDevice
                                    Dim GoPDevice As GoPDeviceEntity = g_Blob.QueryGoDevice(g_DeviceID, oProject.GoProjectID)
                                    ' Same delete-then-add pattern for the per-project device link
                                    ' that GetProjectsPC later reads.
                                    If Not GoPDevice Is Nothing Then g_Blob.DeleteGoDevice(GoPDevice)

                                    If g_Blob.AddGoDevice(g_DeviceID, oProject.GoProjectID, txtDesc.Text) Then
                                        GoPDevice = g_Blob.QueryGoDevice(g_DeviceID, oProject.GoProjectID)
                                        With GoPDevice
                                            .PDesc = oProject.Description
                                            .DeviceDesc = txtDesc.Text
                                            .DeviceType = "Windows"
                                            .WebID = oProject.WebID
                                            .GoUID = oProject.GoUID
                                        End With

                                        Dim sQueue As String = oProject.GoProjectID & "-" & Date.Now.Ticks.ToString

                                        If g_Blob.UpdateGoDevice(GoPDevice) Then
                                            ' decrease activation count
                                            Activation.ActivationCount -= 1
                                            g_Blob.UpdateGoActivation(Activation)
                                            ' Refreshes the tab-1 list; the name-based Find check
                                            ' in GetProjectsPC keeps existing items from being
                                            ' duplicated.
                                            GetProjectsPC()
                                            ShowMessageGo(False, "New Project Activated")
                                            g_Blob.UpdateUserDevices(-1)
                                        End If
                                    End If
                                End If
                            End If
                        Else
                            ' no available devices
                            ShowMessageGo(False, "No available devices for this account")
                        End If
                    End If
                Else
                    ' code is expired
                    ShowMessageGo(False, "Code has expired")
                End If
            End If

        Catch ex As Exception
            ' something went wrong
            ShowMessageGo(False, "Error: " & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Keeps the tab-0 and tab-2 credential boxes in step; tab 1 copies nothing. The username is
    ''' set before the password because setting it raises UsernameTextBox_TextChanged, which clears
    ''' the password or fills in a remembered one; the copied password, assigned next, is the one
    ''' that stays.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged

        Select Case TabControl1.SelectedIndex
            Case 0
                Me.UsernameTextBox.Text = TextBox2.Text
                Me.PasswordTextBox.Text = TextBox1.Text
            Case 2
                TextBox2.Text = Me.UsernameTextBox.Text
                TextBox1.Text = Me.PasswordTextBox.Text
        End Select

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        GetProjectsSharedwithme()
    End Sub

    Private Sub PasswordTextBox_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PasswordTextBox.GotFocus

        Try

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Clears the password and then fills it from the machine- and web-ID-specific file written by
    ''' OK_Click, decrypted with g_EncKey. This handler only ever checks the remember box and never
    ''' unchecks it.
    ''' </summary>
    Private Sub UsernameTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UsernameTextBox.TextChanged

        Try
            PasswordTextBox.Text = ""

            Dim sSplit = UsernameTextBox.Text.Split("(")

            Dim sPCFile = CheckforSlash(g_RootData) & "common\Preferences" & "\" & My.Computer.Name & "-" & sSplit(0).Trim & ".lst"
            If File.Exists(sPCFile) Then
                PasswordTextBox.Text = Decrypt(File.ReadAllText(sPCFile), g_EncKey)
                chkRememberPwd.Checked = True
            End If

        Catch ex As Exception
        End Try

    End Sub


#End Region


    ''' <summary>
    ''' Holds a project ID, a description and a list of Device objects.
    ''' </summary>
    Private Class Project

#Region "Properties"
        Private m_Id As String = ""
        Private m_Desc As String = ""
        Private m_List As New List(Of Device)

        Friend Property ID() As String
            Get
                Return m_Id
            End Get
            Set(ByVal value As String)
                m_Id = value
            End Set
        End Property

        Friend Property Desc() As String
            Get
                Return m_Desc
            End Get
            Set(ByVal value As String)
                m_Desc = value
            End Set
        End Property

        Friend Sub AddtoList(ByVal argDevice As Device)
            m_List.Add(argDevice)
        End Sub

        ''' <summary>
        ''' Removes the first device whose ID matches, ignoring case. Exit For is required because
        ''' removing from a List while a For Each is still iterating it raises an exception on the
        ''' next step.
        ''' </summary>
        Friend Sub RemovefromList(ByVal argDevice As Device)

            For Each Dev In m_List
                If Dev.ID.ToLower = argDevice.ID.ToLower Then
                    m_List.Remove(Dev)
                    Exit For
                End If
            Next

        End Sub

        ''' <summary>
        ''' Returns the internal list itself, so changes a caller makes to it also change this
        ''' project.
        ''' </summary>
        Friend Function GetList() As List(Of Device)
            Return m_List

        End Function
#End Region

    End Class

    ''' <summary>
    ''' Plain holder for a device's ID, description, type and active flag.
    ''' </summary>
    Private Class Device

#Region "Properties"
        Private m_ID As String = ""
        Private m_Desc As String = ""
        Private m_Type As String = ""
        Private m_Active As Boolean = False

        Friend Property Active() As Boolean
            Get
                Return m_Active
            End Get
            Set(ByVal value As Boolean)
                m_Active = value
            End Set
        End Property

        Friend Property ID() As String
            Get
                Return m_ID
            End Get
            Set(ByVal value As String)
                m_ID = value
            End Set
        End Property

        Friend Property Type() As String
            Get
                Return m_Type
            End Get
            Set(ByVal value As String)
                m_Type = value
            End Set
        End Property

        Friend Property Desc() As String
            Get
                Return m_Desc
            End Get
            Set(ByVal value As String)
                m_Desc = value
            End Set
        End Property
#End Region

    End Class

End Class
