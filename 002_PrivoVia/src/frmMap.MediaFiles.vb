' Manages the files linked to a map. Each folder is a node in TreeFolders and each file is an item
' in ListView2. Files are added, renamed and deleted on disk, and the same change is made in cloud
' blob storage through g_Blob. Offline non-manager users get a prefixed copy in a send folder
' instead. The selected folder node is kept in TreeFolders.Tag: its Name is the disk path and its
' Tag is the route. The first child of the root node gives the route for the "lm/map/" container.
' After a change, edit mode calls SyncMapMedia after clearing m_MediaSynced; otherwise it calls
' GetMapMediaFiles.
Imports System.Data.SqlClient
Imports System.IO
Imports Microsoft.VisualBasic.ControlChars
Imports System.ComponentModel

Partial Public Class frmMap
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Renames an item's file. The folder is the root node's Name plus the route Tag of its first
    ''' child, e.g. "C:\Media\" and "A" give "C:\Media\A". When a level-2 node is selected, its text
    ''' is the subfolder, giving "C:\Media\A\Photos".
    ''' </summary>
    Private Sub ListView2_AfterLabelEdit(sender As Object, e As System.Windows.Forms.LabelEditEventArgs) Handles ListView2.AfterLabelEdit
        Try
            Dim strName As String = TreeFolders.Nodes(0).Name
            Dim strTempPath As String = strName & TreeFolders.Nodes(0).Nodes(0).Tag
            Dim otherPathterm As String = "lm/map/" & TreeFolders.Nodes(0).Nodes(0).Tag
            Dim rootTerm As String = ""
            Dim route As String = ""
            Dim summed As String
            Dim strBlob As String

            rootTerm = "root"
            If TreeFolders.SelectedNode.Level = 2 Then rootTerm = TreeFolders.SelectedNode.Text
            ' SyncFileFound gets the base path and the subfolder separately, so it runs before the
            ' subfolder is joined onto strTempPath.
            Try
                ' The old blob is deleted after the local rename succeeds, using the blob name
                ' SyncFileFound reports in strBlob, so the cloud copy under the old name does not
                ' outlive the rename.
                Dim blnSynced As Boolean = SyncFileFound(ListView2.Items(e.Item).Name, strTempPath, rootTerm, summed, strBlob)

                ' An empty or "root" term means the file sits directly in the route folder.
                If rootTerm = "" Or rootTerm = "root" Then
                Else
                    strTempPath = strTempPath & "\" & rootTerm
                End If
                ' The item's Name holds the full old path, while the new label is only the file
                ' name.
                File.Move(ListView2.Items(e.Item).Name, strTempPath & "\" & e.Label)
                If blnSynced = True Then
                    g_Blob.DeleteBlob(otherPathterm, strBlob)
                End If

                route = e.Label
                ' The upload path is the new folder plus the new label with a fresh GUID in
                ' brackets in front of it. It is lowercased along with the container name.
                route = "[" & Guid.NewGuid.ToString & "]" & route
                route = strTempPath & "\" & route
                g_Blob.UploadTo(otherPathterm.ToLower(), route.ToLower(), rootTerm)
            Catch ex As Exception
                ' A failure in the sync check, move, blob delete or upload cancels the edit, so
                ' the item keeps its old text.
                e.CancelEdit = True
            End Try
            ' The list is reloaded whether or not the rename went through.
            GetMapMediaFiles()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Delete and copy follow whether anything is selected, while cut is always turned off here.
    ''' </summary>
    Private Sub ListView2_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles ListView2.ItemSelectionChanged
        butCut.Enabled = False
        butDeleteFiles.Enabled = False
        butCopyFile.Enabled = False
        If ListView2.SelectedItems.Count > 0 Then
            butDeleteFiles.Enabled = True
            butCopyFile.Enabled = True
            If chkEditMode.Checked = True Then
            End If
        End If
    End Sub

    ''' <summary>
    ''' This handles both list views. GetItemAt hit-tests the mouse position on the late-bound
    ''' sender, so a double-click on empty space opens nothing. Otherwise the item's Name, a full
    ''' path, is opened through the shell with its associated program.
    ''' </summary>
    Private Sub ListView2_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListView2.MouseDoubleClick, lsvRelateMedia.MouseDoubleClick
        Dim psi As System.Diagnostics.ProcessStartInfo
        Dim lvItem As ListViewItem
        Try

            psi = New System.Diagnostics.ProcessStartInfo
            lvItem = sender.GetItemAt(e.X, e.Y)
            If lvItem IsNot Nothing Then
                psi.UseShellExecute = True
                psi.FileName = lvItem.Name
                System.Diagnostics.Process.Start(psi)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Saves the add mode to the application's stored settings: index 0 is copy, index 1 is move.
    ''' butAddFiles reads the combo's index directly.
    ''' </summary>
    Private Sub cboOption_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboOption.SelectedIndexChanged
        Select Case cboOption.SelectedIndex
            Case 0
                SaveSetting("GeoSyncGo", "Linked Media", "AddOption", "Copy Files")
            Case 1
                SaveSetting("GeoSyncGo", "Linked Media", "AddOption", "Move Files")
        End Select
    End Sub

    ''' <summary>
    ''' Adds the files picked in the dialog to the folder of the node in TreeFolders.Tag. If nothing
    ''' is selected there, it does nothing. Copying overwrites an existing target, but moving does
    ''' not.
    ''' </summary>
    Private Sub butAddFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAddFiles.Click
        Try
            If TreeFolders.Tag Is Nothing = False Then

                Dim objOpenFD As OpenFileDialog
                objOpenFD = New OpenFileDialog
                objOpenFD.Multiselect = True
                objOpenFD.Title = "Copy Files to Target Folder..."
                Dim strRoute As String = ""
                Dim objTn As TreeNode = CType(TreeFolders.Tag, TreeNode)
                Dim strName As String
                Dim root As String
                ' The dialog opens in the source folder remembered from the last add, or at C:\ if
                ' that folder no longer exists.
                Dim g_LastFileSource As String = GetSetting("GeoSyncGo", "Linked Media", "FileSource", "")
                If System.IO.Directory.Exists(g_LastFileSource) = True Then
                    objOpenFD.InitialDirectory = g_LastFileSource
                Else
                    objOpenFD.InitialDirectory = "C:\"
                End If
                If objOpenFD.ShowDialog <> Windows.Forms.DialogResult.Cancel Then
                    ShowWorkingGo(True, "Adding files...")
                    Application.DoEvents()
                    For Each strFileName As String In objOpenFD.FileNames
                        ' GetFileName fills strName, used as the target name, and root, which is
                        ' saved after the loop as the next starting folder.
                        GetFileName(strFileName, strName, root)
                        If cboOption.SelectedIndex = 0 Then
                            System.IO.File.Copy(strFileName, CheckforSlash(objTn.Name) & strName, True)
                        Else
                            Try
                                ' A failed move is reported, and the loop goes on to the next file.
                                System.IO.File.Move(strFileName, CheckforSlash(objTn.Name) & strName)
                            Catch ex As Exception
                                MsgBox("Could not move " & strName)
                                Continue For
                            End Try
                        End If
                        strRoute = objTn.Tag
                        ' When connected, the file goes to the cloud under the node's route.
                        ' Offline non-managers get a copy named "(route)name" in the send folder,
                        ' e.g. route "A" and "pic.jpg" give "(A)pic.jpg".
                        If g_Blob.IsConnected = True Then
                            RelateAddtoCloud(CheckforSlash(objTn.Name) & strName, strRoute)
                        Else
                            If g_IsManager = False Then
                                System.IO.File.Copy(CheckforSlash(objTn.Name) & strName, CheckforSlash(m_SendMediaFolder) & "(" & strRoute & ")" & strName, True)
                            End If
                        End If
                    Next
                    ' A drive root such as "C:\" has length 3 and keeps its backslash. Other
                    ' folders lose it, so "D:\Photos\" becomes "D:\Photos".
                    If root.Length <> 3 Then
                        root = root.TrimEnd("\")
                    End If
                    SaveSetting("GeoSyncGo", "Linked Media", "FileSource", root)
                End If
                objOpenFD.Dispose()
                objOpenFD = Nothing
                ' In edit mode the synced flag is cleared before SyncMapMedia runs. Otherwise the
                ' list is simply reloaded.
                If chkEditMode.Checked = True Then
                    m_MediaSynced = False
                    SyncMapMedia(objTn.Tag)
                Else
                    GetMapMediaFiles()
                End If

            End If
        Catch ex As Exception
        End Try
        ' This sits outside the Try, so the working indicator is hidden even when adding fails.
        ShowWorkingGo(False, "")
    End Sub

    ''' <summary>
    ''' Creates the first free folder among NewFolder1 to NewFolder20 under the media root plus the
    ''' route. If CreateFolder returns False for all 20, no node is added. The new node keeps its
    ''' parent's route in Tag, so files added there sync under the same route.
    ''' </summary>
    Private Sub butAddFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAddFolder.Click
        Try
            Dim x As Integer = 1
            Dim objParentTN As TreeNode = CType(TreeFolders.Tag, TreeNode)
            Dim strRoute As String = objParentTN.Tag
            Dim objTN As TreeNode

            For x = 1 To 20
                If CreateFolder(CheckforSlash(g_RootMediaMapFolder) & strRoute & "\" & "NewFolder" & x.ToString) = True Then
                    objTN = objParentTN.Nodes.Add("NewFolder" & x.ToString)
                    objTN.ImageIndex = 16
                    objTN.SelectedImageIndex = 2
                    objTN.Name = CheckforSlash(g_RootMediaMapFolder) & strRoute & "\" & "NewFolder" & x.ToString
                    objTN.Tag = strRoute
                    Exit For
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Sub butCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCut.Click
    End Sub

    ''' <summary>
    ''' Deletes each selected file. In edit mode, a synced file also loses its blob, and its size
    ''' comes off the user's space. Outside edit mode, only files with no synced blob are removed,
    ''' after a ".del" copy is made. Each file's pending send copy is then dropped, and so is a
    ''' same-named blob in "lm/&lt;route&gt;".
    ''' </summary>
    Private Sub butDeleteFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDeleteFiles.Click
        ClearPicture()
        Try

            Dim strTempPath As String
            Dim otherPathterm As String
            Dim summed As String
            Dim rootTerm As String
            Dim strRoute As String
            Dim objItem As Object
            Dim strBlob As String
            Dim strName As String = TreeFolders.Nodes(0).Name
            strTempPath = strName & TreeFolders.Nodes(0).Nodes(0).Tag
            rootTerm = ""
            otherPathterm = "lm/map/" & TreeFolders.Nodes(0).Nodes(0).Tag
            strRoute = TreeFolders.Nodes(0).Nodes(0).Tag
            For Each objItem In ListView2.SelectedItems
                summed = ""
                strBlob = ""
                rootTerm = "root"
                If TreeFolders.SelectedNode.Level = 2 Then rootTerm = TreeFolders.SelectedNode.Text
                If chkEditMode.Checked = True Then
                    If SyncFileFound(objItem.name, strTempPath, rootTerm, summed, strBlob) = True Then
                        ' FileInfo is read before DeleteFile2 so the length is still there. It is
                        ' passed as a negative amount to shrink the used space.
                        Dim fi As New FileInfo(objItem.name)
                        g_Blob.DeleteBlob(otherPathterm, strBlob)
                        g_Blob.UpdateUserSpace(-1 * fi.Length)
                    End If
                    DeleteFile2(objItem.name)
                Else
                    If SyncFileFound(objItem.name, strTempPath, rootTerm, summed, strBlob) = False Then
                        Try
                            ' A failed backup copy does not stop the delete.
                            File.Copy(objItem.name, objItem.name & ".del", True)
                        Catch ex As Exception
                        End Try
                        DeleteFile2(objItem.name)
                    End If
                End If

                If g_IsManager = False Then
                    ' Uses the item's Text, the display name, with the same "(route)" prefix that
                    ' butAddFiles gives send copies.
                    If File.Exists(CheckforSlash(m_SendMediaFolder) & "(" & strRoute & ")" & objItem.text) = True Then
                        DeleteFile2(CheckforSlash(m_SendMediaFolder) & "(" & strRoute & ")" & objItem.text)
                    End If
                End If

                Try
                    If g_Blob Is Nothing = False Then
                        If g_Blob.IsConnected = True Then
                            Dim otherfolder As String = TreeFolders.Nodes(0).Nodes(0).Tag
                            Dim otherBlobs As List(Of GeoSyncGo.GoCloudBlob)
                            ' This container is "lm/" plus the route, not "lm/map/". Names are
                            ' compared without case, and only the first match is deleted, and only
                            ' when not in a project login.
                            otherBlobs = g_Blob.QueryBlobs("lm/" & otherfolder)
                            For Each objBlob As GeoSyncGo.GoCloudBlob In otherBlobs
                                If objBlob.Name.ToLower = objItem.Text.ToLower Then
                                    If g_ProjectLogin = False Then g_Blob.DeleteBlob("lm/" & otherfolder, objBlob.Name)
                                    Exit For
                                End If
                            Next
                        End If
                    End If

                Catch ex As Exception

                End Try
            Next
            GetMapMediaFiles()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub butDeleteFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDeleteFolder.Click
    End Sub
    ''' <summary>
    ''' Turning edit mode on allows label editing in the tree and list, clears the synced flag and
    ''' syncs media for the first route. Turning it off disables every edit button.
    ''' </summary>
    Private Sub chkEditMode_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEditMode.CheckedChanged
        If chkEditMode.Checked = True Then
            TreeFolders.LabelEdit = True
            ListView2.LabelEdit = True
            m_MediaSynced = False
            chkEditMode.Image = My.Resources.lighton
            If ListView2.SelectedItems.Count > 0 Then
                If chkEditMode.Checked = True Then
                    butCut.Enabled = True
                    butDeleteFiles.Enabled = True
                End If
            End If
            SyncMapMedia(TreeFolders.Nodes(0).Nodes(0).Tag)

        Else

            TreeFolders.LabelEdit = False
            ListView2.LabelEdit = False
            chkEditMode.Image = My.Resources.lightoff
            butAddFiles.Enabled = False
            butAddFolder.Enabled = False
            butDeleteFiles.Enabled = False
            butDeleteFolder.Enabled = False
            butCut.Enabled = False
            butPaste.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Clears the preview image before files are deleted.
    ''' </summary>
    Private Sub ClearPicture()
        Try
            PictureBox1.Image = Nothing
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Previews the first selected item. Its second subitem holds the file type: jpg, png, bmp and
    ''' gif are shown zoomed in the picture box, and anything else collapses the preview panel.
    ''' </summary>
    Private Sub ListView2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView2.SelectedIndexChanged
        Try
            PictureBox1.Image = Nothing
            PictureBox1.SizeMode = PictureBoxSizeMode.Zoom
            butCopyFile.Enabled = False
            If ListView2.SelectedItems.Count > 0 Then
                ShowWaitCursor(True)
                Application.DoEvents()
                butCopyFile.Enabled = True
                Dim lvi As ListViewItem
                lvi = ListView2.SelectedItems(0)

                Dim strFiletype As String = lvi.SubItems(1).Text.ToLower
                If strFiletype = "jpg" OrElse strFiletype = "png" OrElse strFiletype = "bmp" OrElse strFiletype = "gif" Then
                    WebBrowser1.Visible = False
                    PictureBox1.Image = ShowImage(lvi.Name)
                    SplitContainer1.Panel2Collapsed = False
                    PictureBox1.Visible = True
                Else
                    SplitContainer1.Panel2Collapsed = True
                    PictureBox1.Visible = False
                    WebBrowser1.Visible = False
                End If
            End If
            ' The wait cursor is reset on both the normal and the failure path.
            ShowWaitCursor(False)
        Catch ex As Exception
            ShowWaitCursor(False)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the sync dialog modally, centred on and owned by g_Form, and disposes it once it
    ''' closes.
    ''' </summary>
    Private Sub butSyncMedia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSyncMedia.Click
        Try
            Dim objSyncMedia As New frmSyncMedia
            objSyncMedia.StartPosition = FormStartPosition.CenterParent
            objSyncMedia.ShowDialog(g_Form)
            If objSyncMedia.Cancel = False Then
            End If
            objSyncMedia.Dispose()
            objSyncMedia = Nothing
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Stops the refresh stopwatch, timer and background worker and drops the active dataset. Each
    ''' group has its own Try, so a failure in one does not skip the cleanup that follows.
    ''' </summary>
    Private Sub frmMap_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            m_RefreshWatch.Stop()
            m_ActiveRefreshTimer.Enabled = False
            m_ActiveRefreshTimer = Nothing
            m_ActiveRefreshWorker.CancelAsync()
            m_ActiveDS = Nothing
            WebBrowser1.Url = Nothing
        Catch ex As Exception
        End Try
        Try
            m_ActiveRefreshWorker.Dispose()
            m_ActiveRefreshWorker = Nothing
        Catch ex As Exception
        End Try
        Try
            ' Panel1 is returned to its own form before Close and Dispose, so it is released
            ' together with that form.
            m_RepManager.Panel1.Parent = m_RepManager
            m_RepManager.Close()
            m_RepManager.Dispose()
            m_RepManager = Nothing
        Catch ex As Exception
        End Try
        Try
            m_ManagerReview.Panel1.Parent = m_ManagerReview
            m_ManagerReview.Close()
            m_ManagerReview.Dispose()
            m_ManagerReview = Nothing
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Only tells the user that these reports are not ready.
    ''' </summary>
    Private Sub butMs4Reports_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butMs4Reports.Click
        Try
            g_Form.ShowMessage2(False, "MS4 Reports Not Ready")
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Saves the clipboard image as a JPEG in the selected folder, then syncs or reloads as
    ''' butAddFiles does. Nothing happens if the clipboard holds no image or no folder is selected.
    ''' </summary>
    Private Sub butAddMapImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAddMapImage.Click
        Try
            Dim bm As Image
            bm = Nothing
            bm = Clipboard.GetImage
            If bm Is Nothing = False Then
                If TreeFolders.Tag Is Nothing = False Then
                    Dim selectedNode As TreeNode = CType(TreeFolders.Tag, TreeNode)
                    ' The name is built from the padded date and time to the second, e.g.
                    ' "MapImage_20240301_050709.jpg".
                    bm.Save(CheckforSlash(selectedNode.Name) & "MapImage_" & Date.Now.ToString("yyyyMMdd_HHmmss") & ".jpg", Imaging.ImageFormat.Jpeg)
                    If chkEditMode.Checked = True Then
                        m_MediaSynced = False
                        SyncMapMedia(selectedNode.Tag)
                    Else
                        GetMapMediaFiles()
                    End If

                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' GetBitMap runs first so that g_BitMap holds the map image that is put on the clipboard.
    ''' </summary>
    Private Sub butCopyMap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCopyMap.Click
        GetBitMap(False)
        Clipboard.SetImage(g_BitMap)
    End Sub
End Class
