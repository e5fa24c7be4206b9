''' <summary>
''' Links media files (photos, documents) to a feature or a post: they live in the ID's folder
''' under the map media folder (g_RootMediaMapFolder\ID), or under the report media folder when
''' IdisMap is False. Files are copied or moved in, as the Linked Media AddOption preference says,
''' and can be opened or removed. The media sync takes the folder to the cloud.
''' </summary>
Public Class frmLinkMedia

    Private m_MapMuidg As String = ""
    Private m_IdisMap As Boolean = True

    ''' <summary>
    ''' The MUID_G of the feature, or the message ID of the post, whose media are shown.
    ''' </summary>
    Friend Property MapMuidg() As String
        Get
            Return m_MapMuidg
        End Get
        Set(ByVal value As String)
            m_MapMuidg = value
        End Set
    End Property

    ''' <summary>
    ''' True: the ID's folder is under the map media folder; False: under the report media folder.
    ''' </summary>
    Friend Property IdisMap() As Boolean
        Get
            Return m_IdisMap
        End Get
        Set(ByVal value As Boolean)
            m_IdisMap = value
        End Set
    End Property

    Private Function MediaFolder() As String
        If m_IdisMap Then
            Return CheckforSlash(g_RootMediaMapFolder) & m_MapMuidg
        Else
            Return CheckforSlash(g_RootMediaRepFolder) & m_MapMuidg
        End If
    End Function

    ''' <summary>
    ''' Lists the media of argMUIDG. The sync files of the folder (.del, .gomedia.txt) are not
    ''' media and are left out.
    ''' </summary>
    Friend Sub GetMediaFiles(ByVal argMUIDG As String)
        m_MapMuidg = argMUIDG
        ListView1.Items.Clear()
        Try
            If m_MapMuidg = "" Then Exit Sub
            Dim sFolder As String = MediaFolder()
            If Not IO.Directory.Exists(sFolder) Then Exit Sub
            For Each sFile As String In IO.Directory.GetFiles(sFolder)
                Dim fName As String = ""
                Dim fPath As String = ""
                GetFileName(sFile, fName, fPath)
                If fName.ToLower.EndsWith(".del") Or fName.ToLower.EndsWith(".gomedia.txt") Then Continue For
                Dim fi As New IO.FileInfo(sFile)
                Dim item As ListViewItem = ListView1.Items.Add(fName)
                item.Name = sFile
                item.SubItems.Add(fi.Length.ToString)
                item.SubItems.Add(fi.LastWriteTime.ToString)
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Shows the ID and its folder, and offers adding and removing only when there is an ID and
    ''' a media root to keep the files in; then lists the files.
    ''' </summary>
    Friend Sub CheckIDS()
        Dim bValid As Boolean = m_MapMuidg <> ""
        If m_IdisMap Then
            bValid = bValid And g_RootMediaMapFolder <> ""
        Else
            bValid = bValid And g_RootMediaRepFolder <> ""
        End If
        butAdd.Enabled = bValid
        butRemove.Enabled = bValid
        cboOption.Enabled = bValid
        If bValid Then
            labID.Text = "ID: " & m_MapMuidg & "   (" & MediaFolder() & ")"
        Else
            labID.Text = "ID: " & m_MapMuidg & "   (no media folder)"
        End If
        GetMediaFiles(m_MapMuidg)
    End Sub

    Private Sub frmLinkMedia_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If GetSetting("GeoSyncGo", "Linked Media", "AddOption", "Copy Files").ToLower = "move files" Then
            cboOption.SelectedIndex = 1
        Else
            cboOption.SelectedIndex = 0
        End If
        CheckIDS()
    End Sub

    Private Sub cboOption_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboOption.SelectedIndexChanged
        Select Case cboOption.SelectedIndex
            Case 0
                SaveSetting("GeoSyncGo", "Linked Media", "AddOption", "Copy Files")
            Case 1
                SaveSetting("GeoSyncGo", "Linked Media", "AddOption", "Move Files")
        End Select
    End Sub

    ''' <summary>
    ''' Copies (or moves) the picked files into the ID's folder; a file of the same name there is
    ''' replaced.
    ''' </summary>
    Friend Sub AddMediaFiles(ByVal argFiles() As String)
        Dim sFolder As String = MediaFolder()
        CreateFolder(sFolder)
        For Each sFile As String In argFiles
            Dim fName As String = ""
            Dim fPath As String = ""
            GetFileName(sFile, fName, fPath)
            Dim sTarget As String = CheckforSlash(sFolder) & fName
            If sTarget.ToLower = sFile.ToLower Then Continue For
            If cboOption.SelectedIndex = 1 Then
                DeleteFile2(sTarget)
                IO.File.Move(sFile, sTarget)
            Else
                IO.File.Copy(sFile, sTarget, True)
            End If
        Next
        GetMediaFiles(m_MapMuidg)
    End Sub

    Private Sub butAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAdd.Click
        Try
            Dim openFile1 As New OpenFileDialog()
            With openFile1
                .Filter = "All files (*.*)|*.*"
                .Title = "Select Media Files"
                .Multiselect = True
            End With
            If openFile1.ShowDialog(Me) <> DialogResult.Cancel Then
                AddMediaFiles(openFile1.FileNames)
            End If
            openFile1.Dispose()
        Catch ex As Exception
            MessageBox.Show("Media not added: " & ex.Message, "GeoSync Go", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub butRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butRemove.Click
        For Each item As ListViewItem In ListView1.SelectedItems
            DeleteFile2(item.Name)
        Next
        GetMediaFiles(m_MapMuidg)
    End Sub

    Private Sub butOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOpen.Click, ListView1.DoubleClick
        Try
            If ListView1.SelectedItems.Count > 0 Then
                Dim p As New Process
                p.StartInfo.UseShellExecute = True
                p.StartInfo.FileName = ListView1.SelectedItems(0).Name
                p.Start()
            End If
        Catch ex As Exception
            MessageBox.Show("Cannot open the file: " & ex.Message, "GeoSync Go", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub butClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butClose.Click
        Me.Close()
    End Sub

End Class
