' Runs the logon form's project handling: opening a project by WebID, opening projects from the
' list, syncing a project's files from cloud storage, and showing cloud storage use. Button2_Click
' checks local encrypted settings first and asks the web service for account rights only when they
' are missing or unreadable. SyncProjectPC sets up the g_Blob context with QueryGoUser before any
' download. It then fetches the settings and GeoSearch layers and writes a .go.syc record. Most
' handlers swallow exceptions, so a failed step often leaves no trace but an unchanged status or
' missing file.
Imports System.IO
Imports System.ComponentModel   ' required for BackgroundWorker
Imports CryptoXML
Imports PrivoVia.GeoSyncGo

Partial Public Class frmLogon
    Inherits System.Windows.Forms.Form

#Region " "

    ' Background worker for getting projects
#End Region

    ''' <summary>
    ''' Opens a project by WebID from the combo box. It raises LogonAttempt with False while
    ''' checking and with True only after the project's gosettings.xml.enc exists and is read. Each
    ''' failure ends in a message box with the wait cursor reset.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        Dim strProject As String
        Dim strProjectID() As String

        ' When no list item is selected, the typed text is used, so an ID entered by hand or
        ' copied in by the lookup dialog still works.
        If ComboBox1.SelectedItem <> Nothing Then ' a project is selected in the combo box
            strProject = ComboBox1.SelectedItem.ToString
            ' Items hold the ID before a ">" separator. For "proj1->My map" the split gives
            ' "proj1-", and the trims below reduce it to "proj1". Text without ">" is kept whole.
            strProjectID = strProject.Split(">")
        Else
            ' No project selected, the drop down is empty
            ' Just take what the user typed in
            strProject = ComboBox1.Text
            strProjectID = strProject.Split(">")
        End If

        strProjectID(0) = strProjectID(0).Trim
        strProjectID(0) = strProjectID(0).TrimEnd("-")  ' Remove the dashes

        ' Empty input leaves before any event, folder or cursor change.
        If strProjectID(0) = "" Then Exit Sub

        ' Raise the logon event
        ' We are only checking if the device is connected - not if the user
        ' can be validated
        RaiseEvent LogonAttempt(strProjectID(0), False)


        ' The tree is cleared and the wait cursor shown before any folder or network work; the
        ' cursor is switched off again at the end of the method.
        ClearTree()
        ShowWaitCursor(True)

        ' Let's first check to see if we have already a project folder for this webid
        ' If not, we create one for this WebID
        CreateFolder(g_RootData & "\" & g_GoUser.UID & "\" & strProjectID(0))

        ' Check if we have already subfolders for web site integration
        CreateWebIDFolders(strProjectID(0))


        ' This event uses the previous g_GoAccount, raised before the new ID is stored in it.
        RaiseEvent LogonAttempt(g_GoAccount, False)

        ' let's try reading the gosettings.xml.enc file.
        ' If exists open the web.
        Dim objEncryptor_XML As XMLEncryptor


        ' The encryptor is built from the lower-cased project ID, so a settings file reads back
        ' only if it was written under the same key.
        objEncryptor_XML = New XMLEncryptor(strProjectID(0).ToLower, "xml-password-placeholder")
        Dim dsXML As DataSet
        Dim dsAccount As DataSet

        ' g_GoPlan is cleared so that a failed open doesn't keep the plan of the previously opened
        ' project.
        g_GoPlan = ""  ' reset the goplan

        ' This is false only if the project folder still doesn't exist after CreateFolder above;
        ' the "Not a valid project" message then follows.
        If Directory.Exists(g_RootData & "\" & g_GoUser.UID & "\" & strProjectID(0)) Then
            If File.Exists(g_RootData & "\" & g_GoUser.UID & "\" & strProjectID(0) & "\gosettings.xml.enc") Then
                dsXML = objEncryptor_XML.ReadEncryptedXML(g_RootData & "\" & g_GoUser.UID & "\" & strProjectID(0) & "\gosettings.xml.enc")
                ' A settings file that exists but can't be decrypted or parsed yields Nothing, and
                ' the code falls back to the web account check.
                If dsXML IsNot Nothing Then
                    ' The global account and plan are set only after the settings are read, so
                    ' GetMapSetting reads from the newly opened project.
                    g_GoAccount = strProjectID(0)
                    g_GoPlan = GetMapSetting("goplan", "")
                    g_Form.StatusLabelWebID.Text = "WebID: " & g_GoAccount
                    If CreateWebIDFolders(g_GoAccount) = False Then
                        MsgBox("Problem creating data folders.")
                    End If
                    RaiseEvent LogonAttempt(g_GoAccount, True)
                Else
                    ' we need to check if we can get the GoSettings from the web
                    ' Getting the project from SQL Azure
                    ' The stored proc should return what is requested: projectID,goplan


                    dsAccount = g_Web.GetGoAccount(strProjectID(0), "", My.Computer.Name)

                    ' The web call returns Nothing when the account can't be fetched.
                    If dsAccount IsNot Nothing Then
                        g_DSAccount = dsAccount
                        '(0) = account name, (1) = plan (paid, free, manager)
                        If (g_DSAccount.Tables(0).Rows(0).Item("deviceids").ToString().ToUpper().Contains(g_DeviceID.ToUpper())) Or g_DSAccount.Tables(0).Rows(0).Item("goplan").ToString.ToLower = "open" Then
                            ' After SyncProject the settings file is checked again, and the
                            ' project opens only if the file now exists.
                            SyncProject()

                            If File.Exists(g_RootData & "\" & g_GoUser.UID & "\" & strProjectID(0) & "\gosettings.xml.enc") Then
                                g_GoAccount = strProjectID(0)
                                g_GoPlan = GetMapSetting("goplan", "")
                                g_Form.StatusLabelWebID.Text = "WebID: " & g_GoAccount
                                If CreateWebIDFolders(g_GoAccount) = False Then
                                    MsgBox("Problem creating data folders.")
                                End If
                                RaiseEvent LogonAttempt(g_GoAccount, True)
                            Else
                                MsgBox("Cannot open project.")
                            End If
                        Else
                            MsgBox("Cannot open this project - you are not authorized")
                        End If
                    Else
                        MsgBox("Could get account information for " & ComboBox1.Text)
                    End If
                End If
            Else
                ' Here the settings file is missing, and the account is looked up by the current
                ' g_GoAccount with empty second and third arguments.
                g_DSAccount = g_Web.GetGoAccount(g_GoAccount, "", "")
                If g_DSAccount Is Nothing Then
                    MsgBox("Cannot open project. Problem getting GoAccount info")
                Else
                    Debug.WriteLine(g_DSAccount.Tables(0).Rows(0).Item("goplan").ToString().ToLower())
                    Dim bGoOK As Boolean = False
                    ' The plan is trimmed before comparing here, so " open " also grants access.
                    If g_DSAccount.Tables(0).Rows(0).Item("goplan").ToString().ToLower().Trim = "open" Then bGoOK = True
                    ' A DBNull deviceids column is skipped, leaving the plan as the only grant.
                    If IsDBNull(g_DSAccount.Tables(0).Rows(0).Item("deviceids")) = False Then
                        If g_DSAccount.Tables(0).Rows(0).Item("deviceids").ToString().ToUpper().Contains(g_DeviceID.ToUpper()) Then bGoOK = True
                    End If
                    If bGoOK Then
                        SyncProject()
                        If File.Exists(g_RootData & "\" & g_GoUser.UID & "\" & strProjectID(0) & "\gosettings.xml.enc") Then
                            g_GoAccount = strProjectID(0)
                            g_GoPlan = GetMapSetting("goplan", "")
                            g_Form.StatusLabelWebID.Text = "WebID: " & g_GoAccount
                            If CreateWebIDFolders(g_GoAccount) = False Then
                                MsgBox("Problem creating data folders.")
                            End If
                            RaiseEvent LogonAttempt(g_GoAccount, True)
                        Else
                            MsgBox("Cannot open project.")
                        End If
                    Else
                        MsgBox("Cannot open this project - you are not authorized")
                    End If
                End If
            End If
        Else
            ' Reached when the project folder doesn't exist.
            MsgBox("Not a valid project")
        End If
        ShowWaitCursor(False)

    End Sub

    Private Sub SyncProject()
        Try


        Catch ex As Exception


        End Try
    End Sub

    ''' <summary>
    ''' The chosen account is put into the combo text, and Button2_Click takes it from there when no
    ''' list item is selected.
    ''' </summary>
    Private Sub m_Lookup_AccountSelected() Handles m_Lookup.AccountSelected
        ComboBox1.Text = m_Lookup.GoAccount
    End Sub

    Private Sub butLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butLookup.Click
        m_Lookup.ShowDialog()
    End Sub

    Private Sub Panel1_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Panel1.VisibleChanged
        ' The device ID box is refreshed whenever Panel1 is shown or hidden, so it always shows
        ' the current g_DeviceID.
        txtDeviceID.Text = g_DeviceID
    End Sub

    Private Sub LLNotification_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LLNotification.LinkClicked
        ' The dialog gets the device ID already filled in, then is disposed once it closes.
        Dim f As New frmSendDeviceID
        f.txtDeviceID.Text = txtDeviceID.Text
        f.ShowDialog()
        f.Dispose()
        f = Nothing
    End Sub

    Private Sub LLCreatePublic_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LLCreatePublic.LinkClicked
        Try


            ' Unlike the private case below, the project list isn't reloaded after a public map is
            ' added.
            Dim f As New frmAddPublicMap
            f.SetIsPublic(True)
            f.ShowDialog()
            f.Dispose()
            f = Nothing
        Catch ex As Exception


        End Try

    End Sub

    Private Sub LLCreatePrivate_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LLCreatePrivate.LinkClicked
        Try
            Dim f As New frmAddPublicMap
            f.SetIsPublic(False)
            f.ShowDialog()
            f.Dispose()
            f = Nothing
            ' The list is reloaded so a newly created private map shows up in the list.
            GetProjects()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub LLDeviceConnections_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LLDeviceConnections.Click
        Try
            Dim f As New frmDevices
            f.StartPosition = FormStartPosition.CenterParent
            ' The device list is filled before ShowDialog, so the dialog opens with its data
            ' already loaded.
            f.FillDeviceList()
            f.ShowDialog()
            f.Dispose()
            f = Nothing
        Catch ex As Exception

        End Try
    End Sub

    Private Sub LLProjectList_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LLProjectList.LinkClicked
        Try
            ' The wait cursor covers both account and project loading, and the catch also turns it
            ' off so it doesn't stay on after an error.
            ShowWaitCursor(True)
            Dim f As New frmProjectInfo
            f.GetAccountInfo()
            f.GetProjectInfo()
            f.ShowDialog()
            f.Dispose()
            f = Nothing
            ' The project list is reloaded after the dialog closes, so changes made in it show up
            ' here.
            GetProjects()
            ShowWaitCursor(False)
        Catch ex As Exception
            ShowWaitCursor(False)
        End Try
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        Try
            ' SelectedIndex is -1 when the list is cleared or no item is chosen, and this handler
            ' fires in that case too.
            If ComboBox1.SelectedIndex < 0 Then Exit Sub
            ' Only managers open a project when the selection changes; others must use the open
            ' button.
            If g_IsManager Then OpenProjectManager("", ComboBox1.SelectedItem)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub LLforms_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LLforms.LinkClicked
        Try
            Dim f As New frmManageForms
            f.GetForms()
            f.GetProjects()
            f.ShowDialog()
            f.Dispose()
            f = Nothing
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click

    End Sub

    ''' <summary>
    ''' Opens the project selected in ListView2. All rows are reset to image 2 and the chosen row
    ''' gets image 5 to mark it as active. Managers open through OpenProjectManager; other users go
    ''' through OpenProjectPC with sub-item columns 2 and 3.
    ''' </summary>
    Private Sub butOpenProject2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOpenProject2.Click
        Try
            m_SelectedProject = Nothing
            ' A new entity is built for every click, so fields from an earlier selection are never
            ' carried over.
            m_SelectedProject = New GoProjectEntity


            If g_IsManager Then
                For Each v In ListView2.Items
                    v.imageindex = 2
                Next
                ' With nothing selected, only the image reset above takes place.
                If ListView2.SelectedItems.Count > 0 Then
                    With m_SelectedProject
                        .RowKey = ListView2.SelectedItems.Item(0).Name
                        .Description = ListView2.SelectedItems.Item(0).Text
                        .ProjectType = ListView2.SelectedItems.Item(0).SubItems(1).Text
                        .PartitionKey = ListView2.SelectedItems.Item(0).SubItems(3).Text
                    End With
                    ListView2.SelectedItems.Item(0).ImageIndex = 5
                    OpenProjectManager(ListView2.SelectedItems.Item(0).Tag, m_SelectedProject.GoUID)
                    lblActiveProject.Text = ListView2.SelectedItems.Item(0).Text
                End If
            Else
                For Each v In ListView2.Items
                    v.imageindex = 2
                Next
                If ListView2.SelectedItems.Count > 0 Then
                    With m_SelectedProject
                        .RowKey = ListView2.SelectedItems.Item(0).Name
                        .Description = ListView2.SelectedItems.Item(0).Text
                        .ProjectType = ListView2.SelectedItems.Item(0).SubItems(1).Text
                        .PartitionKey = ListView2.SelectedItems.Item(0).SubItems(3).Text
                        ' Sub-item 4 is read only on the non-manager path, so the list must have
                        ' at least five columns there.
                        .IxtaVikType = ListView2.SelectedItems.Item(0).SubItems(4).Text
                        ' The ixtavik type is also stored globally for use after this form.
                        g_GoIxtaVikType = .IxtaVikType
                    End With
                    ListView2.SelectedItems.Item(0).ImageIndex = 5
                    lblActiveProject.Text = ListView2.SelectedItems.Item(0).Text
                    OpenProjectPC(ListView2.SelectedItems.Item(0).SubItems(2).Text, ListView2.SelectedItems.Item(0).SubItems(3).Text)
                End If
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Message)
        End Try
    End Sub

    ' Background worker for checking storage space in cloud
    Private Sub m_WorkerCloud_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles m_WorkerCloud.DoWork
        ' -1 means "unknown": it is returned when the blob store isn't connected or the query
        ' throws.
        Try
            e.Result = -1
            If g_Blob.IsConnected Then e.Result = g_Blob.GetUsedAccountSpace()
        Catch ex As Exception
            e.Result = -1
        End Try
    End Sub

    ''' <summary>
    ''' Turns the used-space result into a percentage of the user's storage quota. Example: 1200
    ''' used of 1000 gives 120, which is capped at 100, and the user is marked out of space. A
    ''' negative percentage shows "Used (??)". Any exception, such as a progress bar value out of
    ''' range, is swallowed.
    ''' </summary>
    Private Sub m_WorkerCloud_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles m_WorkerCloud.RunWorkerCompleted
        Try
            ' The flag is reset on every run, so it only stays set while usage remains above the
            ' quota.
            g_Blob.GoUser.IsOutofSpace = False
            Dim pct As Double = e.Result / g_Blob.GoUser.Storage
            Dim pctrounded As Integer = pct * 100
            If pctrounded >= 0 Then
                If pctrounded > 100 Then
                    pctrounded = 100
                    g_Blob.GoUser.IsOutofSpace = True
                End If
                ToolStripProgressBar1.Value = pctrounded
                lblUsed.Text = "Used (" & pctrounded.ToString & " %)"
            Else
                ToolStripProgressBar1.Value = 0
                lblUsed.Text = "Used (??)"
            End If
            ' The warning dialog appears only for accounts that have not expired.
            If g_Blob.GoUser.IsExpired = False Then
                If g_Blob.GoUser.IsOutofSpace Then
                    Dim f As New frmMessage
                    f.label1.Text = "You have exceeded your allowed storage space." & (vbCrLf) & "Some functions will be disabled."
                    f.StartPosition = FormStartPosition.CenterParent
                    f.ShowDialog()
                    f.Dispose()
                    f = Nothing
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Fetches only the project's gosettings.xml blob into GsGo\&lt;GoUID&gt;\&lt;ProjectID&gt;.
    ''' QueryGoUser must run first so that the blob queries use that user's storage. The plain file
    ''' is then replaced by an encrypted .enc copy.
    ''' </summary>
    Private Sub DownloadGoSettings(ByVal argWebID As String, ByVal argGoUID As String, ByVal argProjectID As String)
        Try
            ' Local GoSettings path
            Dim TargetPath As String = CheckforSlash(g_RootData) & "GsGo\" & argGoUID & "\" & argProjectID
            g_Blob.QueryGoUser(argWebID, argGoUID)
            Dim blobList As List(Of GoCloudBlob)
            blobList = g_Blob.QueryBlobs(argProjectID)
            Dim blob As GoCloudBlob
            For Each blob In blobList
                If blob.Name.ToLower = "gosettings.xml" Then
                    g_Blob.DownloadTo(argProjectID, blob.Name, TargetPath)
                    EncryptXMLFile(argProjectID, TargetPath & "\" & blob.Name)
                End If
            Next
        Catch ex As Exception

        End Try

    End Sub

    Private Sub EncryptXMLFile(ByVal argProjectID As String, ByVal argFile As String)
        Try
            Dim objYTDSave As DataSet = New DataSet
            objYTDSave.ReadXml(argFile)
            Dim table As DataTable
            table = objYTDSave.Tables().Item(0)
            ' Now let's delete the original xml file
            DeleteFile2(argFile)
            Dim objEncryptor_XML As XMLEncryptor
            objEncryptor_XML = New XMLEncryptor(argProjectID, "xml-password-placeholder")
            ' write the encrypted file back to the same folder
            objEncryptor_XML.WriteEncryptedXML(objYTDSave, argFile & ".enc")
            objYTDSave.Dispose()
            objYTDSave = Nothing
            ' Now read back to check
            objYTDSave = objEncryptor_XML.ReadEncryptedXML(argFile & ".enc")
            table = objYTDSave.Tables().Item(0)
            Debug.WriteLine("")
            objYTDSave.Dispose()
            objYTDSave = Nothing
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Brings GeoSearchLayers up to date with cloud storage. It uses the manifest gssync.go.txt,
    ''' whose entries have the form "name;etag|". A blob is downloaded only when its name;ETag entry
    ''' is absent, so unchanged blobs are skipped. If the layers folder doesn't exist, GetFiles
    ''' throws and the method ends with nothing downloaded.
    ''' </summary>
    Private Sub DownloadGeosearchFiles(ByVal argWebID As String, ByVal argGoUID As String, ByVal argProjectID As String)
        Try
            ' Download all geosearch files form cloud
            Dim TargetPath As String = CheckforSlash(g_RootData) & "GsGo\" & argGoUID & "\" & argProjectID & "\GeoSearchLayers"
            g_Blob.QueryGoUser(argWebID, argGoUID)
            Dim blobList As List(Of GoCloudBlob)
            blobList = g_Blob.QueryBlobs(argProjectID)
            Dim blob As GoCloudBlob
            Dim newList As New List(Of String)

            Dim datachecksum As String = ""
            Dim strTestChecksum As String = ""

            ' First check if there is a gssync.go.txt file
            If File.Exists(TargetPath & "\gssync.go.txt") Then strTestChecksum = File.ReadAllText(TargetPath & "\gssync.go.txt")
            ' Get all the GeoSearch files that have been downloaded previously
            Dim strFilename As String = ""
            Dim strExt As String = ""
            Dim strFolderFiles() As String = Directory.GetFiles(TargetPath)
            ' The manifest is rebuilt below, keeping only entries whose text contains the name of
            ' a file still in the folder. Entries for deleted files are dropped, and those blobs
            ' download again.
            Dim strLocalFilesArray() As String = strTestChecksum.Split("|")
            strTestChecksum = ""
            For Each strFilepath In strFolderFiles
                GetFileName(strFilepath, strFilename, strExt)
                ' We want to create a new file for testing checksum and names
                ' Let's create an output file for holding information about
                ' the files on the web and their hash value.
                ' This file will be held in memory and written to at the end
                For Each strLocalFileCheckSum In strLocalFilesArray
                    If strLocalFileCheckSum.ToLower.Contains(strFilename.ToLower) Then
                        strTestChecksum = strTestChecksum & strLocalFileCheckSum & "|"
                    End If
                Next
            Next
            ' Check for the .gse
            For Each blob In blobList
                ' Blob names that resolve outside TargetPath, for example "..\x.gse", are skipped
                ' so that no download lands outside the layers folder.
                If Not IsInsideFolder(TargetPath, blob.Name) Then Continue For
                If blob.Name.ToLower.EndsWith(".gse.xml") Then
                    ' The key uses the .enc name because these files are stored encrypted on disk.
                    datachecksum = blob.Name & ".enc" & ";" & blob.Blob.Properties.ETag
                    If strTestChecksum.ToLower.Contains(datachecksum.ToLower) = False Then
                        DeleteFile2(TargetPath & "\" & blob.Name & ".enc")
                        g_Blob.DownloadTo(argProjectID, blob.Name, TargetPath)
                        ' We check if there are *.gse.xml files wihout any parent in the Layers table.
                        ' These are spurious downloads form previous releases.
                        ' If they have a valid parent then we encrypt them
                        Dim gsmapds As New DataSet
                        gsmapds.ReadXml(TargetPath & "\" & blob.Name, XmlReadMode.ReadSchema)
                        ' A layer file is kept only if it has more than one table and its first
                        ' table has rows; otherwise the download is deleted and not recorded, so
                        ' it is fetched again next time.
                        If gsmapds.Tables.Count > 1 Then
                            If gsmapds.Tables(0).Rows.Count > 0 Then
                                EncryptXMLFile(argProjectID, TargetPath & "\" & blob.Name)
                                newList.Add(blob.Name & ".enc" & ";" & blob.Blob.Properties.ETag)
                            Else
                                DeleteFile2(TargetPath & "\" & blob.Name)
                            End If
                        Else
                            DeleteFile2(TargetPath & "\" & blob.Name)
                        End If
                    End If
                End If
                ' .ini and .gse files are kept as downloaded, without encryption.
                If blob.Name.ToLower.EndsWith(".gse.xml.ini") Then
                    datachecksum = blob.Name & ";" & blob.Blob.Properties.ETag
                    If strTestChecksum.ToLower.Contains(datachecksum.ToLower) = False Then
                        g_Blob.DownloadTo(argProjectID, blob.Name, TargetPath)
                        newList.Add(blob.Name & ";" & blob.Blob.Properties.ETag)
                    End If

                End If
                If blob.Name.ToLower.EndsWith(".gse") Then
                    datachecksum = blob.Name & ";" & blob.Blob.Properties.ETag
                    If strTestChecksum.ToLower.Contains(datachecksum.ToLower) = False Then
                        g_Blob.DownloadTo(argProjectID, blob.Name, TargetPath)
                        newList.Add(blob.Name & ";" & blob.Blob.Properties.ETag)
                    End If
                End If

            Next
            ' We need to update the local gssync.go.txt file with the
            ' new checksums and names of downloaded files
            For Each strFilepath In newList
                strTestChecksum = strTestChecksum & strFilepath & "|"
            Next
            ' The manifest is rewritten in full, with retained entries first and then the new
            ' downloads.
            File.WriteAllText(TargetPath & "\gssync.go.txt", strTestChecksum, System.Text.Encoding.ASCII)

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Both paths are made absolute, and the base gets a trailing separator. This keeps a sibling
    ''' folder such as "LayersOld" from passing as inside "Layers". Example: C:\d\L with "sub\a.gse"
    ''' is true, with "..\a.gse" false. Any path error returns False.
    ''' </summary>
    Private Shared Function IsInsideFolder(ByVal argFolder As String, ByVal argName As String) As Boolean
        Try
            Dim strBase As String = Path.GetFullPath(argFolder).TrimEnd(Path.DirectorySeparatorChar) & Path.DirectorySeparatorChar
            Dim strFull As String = Path.GetFullPath(Path.Combine(argFolder, argName))
            Return strFull.StartsWith(strBase, StringComparison.OrdinalIgnoreCase)
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Syncs one project to this PC. Order matters: g_Blob.GoUID and QueryGoUser set the storage
    ''' account before folders are created, settings and layers downloaded, forms rewritten and the
    ''' .go.syc record saved. The status reads "Connected..." even when the project isn't found;
    ''' only an exception shows "Sync failed...".
    ''' </summary>
    Private Sub SyncProjectPC(ByVal argProject As String, ByVal argGoUID As String)
        Dim objProject As GoProjectEntity
        Dim strFullPath As String
        Dim strData As String
        Dim objXMLHandler As GoXMLHandler
        Try
            StatusPC.Text = "Syncing..."
            ' DoEvents lets the status label repaint before the blocking cloud calls start.
            Application.DoEvents()
            ShowWaitCursor(True)
            ' Project and user IDs are lower-cased before the query.
            objProject = g_Blob.QueryGoProject(argProject.ToLower, argGoUID.ToLower)
            If objProject IsNot Nothing Then

                ' Get the account information for that project
                g_Blob.GoUID = objProject.GoUID

                g_Blob.QueryGoUser(objProject.WebID, objProject.GoUID)

                ' Create local data folders that represent web sites
                CreateWebIDFolders(objProject.GoProjectID)

                ' apdate: download site related documents like GoSettings, logo, etc.
                DownloadGoSettings(objProject.WebID, objProject.GoUID, objProject.GoProjectID)

                DownloadGeosearchFiles(objProject.WebID, objProject.GoUID, objProject.GoProjectID)

                ' Clear the forms folder if it has forms. Start fresh from the sync
                ClearFolder(CheckforSlash(g_RootWebIDPath) & "Forms")

                ' Save the xml file to the GsGo folder
                objXMLHandler = New GoXMLHandler
                objXMLHandler.WriteFormstoXML(objProject.GoProjectID, "")


                strFullPath = CheckforSlash(g_RootData) & "GsGo\" & objProject.GoProjectID & ".go.syc"

                ' The format of the file is GoUID|projectid|description|projectype|date|ixtaviktype (0-from tablet,1-from pc)
                ' Ixtaviktype is 0 when we are working from a tablet. Ixtaviktype is 1 when we are working from PC
                strData = objProject.GoUID & "|" & objProject.GoProjectID & "|" & objProject.Description & "|" & objProject.ProjectType & "|" & DateTime.Now.ToString & "|" & objProject.IxtaVikType
                File.WriteAllText(strFullPath, strData)

            End If
            StatusPC.Text = "Connected..."
            Application.DoEvents()
            ShowWaitCursor(False)
        Catch ex As Exception
            ShowWaitCursor(False)
            StatusPC.Text = "Sync failed..."
            MsgBox("Error: " & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' The timer fires once: it disables itself and then starts the background project load. The
    ''' worker is created on first use and reused. Starting it while it is still busy throws, and
    ''' the catch swallows that.
    ''' </summary>
    Private Sub m_PCTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_PCTimer.Tick
        Try
            m_PCTimer.Enabled = False

            If m_WorkerPCProjects Is Nothing Then
                m_WorkerPCProjects = New BackgroundWorker
            End If
            m_WorkerPCProjects.RunWorkerAsync()
        Catch ex As Exception
        End Try
    End Sub

End Class
