Imports Microsoft.Win32
Imports System.IO
Imports ICSharpCode.SharpZipLib.Zip
Imports GMap.NET
Imports GMap.NET.MapProviders
Imports GMap.NET.WindowsForms
Imports GMap.NET.WindowsForms.Markers
Imports System.Data.SQLite


Partial Public Class frmMap
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Saves the current map as a PNG scaled to argW pixels wide, keeping the aspect ratio of the
    ''' captured bitmap. The provider buttons are hidden first and shown again on both the success
    ''' and the error path.
    ''' </summary>
    Friend Sub ExportMapW(ByVal argFile As String, ByVal argW As Integer)
        Try
            HideMapProviderButtons(True)
            ' Lets the form process pending messages so it repaints with the buttons hidden before
            ' g_BitMap is read.
            Application.DoEvents()
            GetBitMap(False)
            Dim vW As Integer
            Dim vH As Integer

            Dim w As Integer
            Dim h As Integer
            Dim i As Image
            vW = g_BitMap.Width
            vH = g_BitMap.Height
            w = argW
            ' Height follows the source ratio. A 1200 x 800 capture exported at argW 600 gives 600
            ' * 800 / 1200 = 400; CInt rounds fractional results to the nearest integer.
            h = CInt((w * vH) / vW)
            i = g_BitMap.GetThumbnailImage(w, h, Nothing, 0)
            ' Disposing the thumbnail releases its image memory, while g_BitMap itself is left in
            ' place.
            Using i
                i.Save(argFile, System.Drawing.Imaging.ImageFormat.Png)
            End Using
            HideMapProviderButtons(False)
        Catch ex As Exception
            HideMapProviderButtons(False)
            MsgBox("Could not export map: " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Uses the same capture sequence as ExportMapW but writes g_BitMap at its captured size with
    ''' no scaling.
    ''' </summary>
    Friend Sub ExportMap(ByVal argFile As String)
        Try
            HideMapProviderButtons(True)
            Application.DoEvents()
            GetBitMap(False)
            g_BitMap.Save(argFile, System.Drawing.Imaging.ImageFormat.Png)
            HideMapProviderButtons(False)
        Catch ex As Exception
            HideMapProviderButtons(False)
            MsgBox("Could not export map: " & ex.Message)
        End Try
    End Sub
    Private Sub butExportMap_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butExportMap.Click
        Try
            HideMapProviderButtons(True)
            Application.DoEvents()
            GetBitMap(False)
            ' Every click writes to the same file in the _Temp folder under g_RootData, so each
            ' export replaces the previous one.
            g_BitMap.Save(CheckforSlash(g_RootData) & "_Temp\exportmap.png", System.Drawing.Imaging.ImageFormat.Png)
            Dim i As New System.Diagnostics.Process
            ' Shell execution opens the PNG in whatever program Windows has registered for that
            ' file type.
            i.StartInfo.UseShellExecute = True
            i.StartInfo.FileName = CheckforSlash(g_RootData) & "_Temp\exportmap.png"
            i.Start()

            HideMapProviderButtons(False)
        Catch ex As Exception
            HideMapProviderButtons(False)
            MsgBox("Could not export map: " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Removes the filter circle from the top overlay and turns radius filtering off. The checkbox
    ''' is cleared and disabled, so filtering cannot be turned back on until a new circle is made.
    ''' </summary>
    Private Sub butClearFilterRadius_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butClearFilterRadius.Click
        If Not m_FilterRadius Is Nothing Then
            g_RadiusOn = False
            If Not m_FilterRadius Is Nothing Then
                m_TopFilter.Markers.Remove(m_FilterRadius)
                m_FilterRadius = Nothing
            End If
        End If
        chkUseFilterRadius.Checked = False
        chkUseFilterRadius.Enabled = False
    End Sub
    Private Sub butMakeFilterRadius_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butMakeFilterRadius.Click
        If Not m_FilterRadius Is Nothing Then
            m_TopFilter.Markers.Remove(m_FilterRadius)
            m_FilterRadius = Nothing
        End If
        ' The new circle is centred on the map's current position. Any earlier circle was removed
        ' above, so m_TopFilter holds at most one.
        m_FilterRadius = New GMapMarker_Radius(MainMap.Position)
        m_TopFilter.Markers.Add(m_FilterRadius)
        g_RadiusOn = True
        ' Val reads only the leading number, so "2.5km" gives 2.5 and non-numeric text gives 0.
        g_Radius = Val(txtRadius.Text)
        m_FilterRadius.IsVisible = True
        ' The box is enabled but left unchecked, so the user must still opt in before the circle
        ' is used as a filter.
        chkUseFilterRadius.Checked = False
        chkUseFilterRadius.Enabled = True
    End Sub
    Private Sub TreeFolders_AfterLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.NodeLabelEditEventArgs) Handles TreeFolders.AfterLabelEdit
        Try
            ' Renaming is honoured only in edit mode and only for level-2 nodes; all other edits
            ' are cancelled.
            If Not chkEditMode.Checked Then
                e.CancelEdit = True
                Exit Sub
            End If
            If e.Node.Level <> 2 Then
                e.CancelEdit = True
                Exit Sub
            End If
            Dim vF1 As String
            Dim vF2 As String
            ' Only vF2 is used below. It is the prefix that the new label is appended to, forming
            ' the destination path of the move.
            GetFileName(e.Node.Name, vF1, vF2)
            ' A null label means the edit ended without a new text, so nothing on disk is touched.
            If e.Label Is Nothing Then Exit Sub
            e.Node.Text = e.Label
            Dim vFiles() As String = Directory.GetFiles(e.Node.Name)
            Try
                ' The node Name holds the folder path, so it is updated after a successful move so
                ' that later listings read the renamed folder.
                Directory.Move(e.Node.Name, vF2 & e.Label)
                e.Node.Name = vF2 & e.Label

            Catch ex As Exception
                g_Form.ShowMessage2(False, "Could not move folder: " & ex.Message)
                e.CancelEdit = True
            End Try

        Catch ex As Exception
            e.CancelEdit = True
        End Try
    End Sub
    ''' <summary>
    ''' Resets the media panel to an empty state: the file list and preview are cleared, and the
    ''' add, cut, paste and delete buttons are disabled until TreeFolders_AfterSelect re-enables the
    ''' ones that apply.
    ''' </summary>
    Friend Sub ClearMapMedia(ByVal argClearTree As Boolean)
        chkEditMode.Visible = False
        StatusMediaPath.Text = g_RootMediaMapFolder
        StatusMediaPath.AutoSize = True
        TabControl1.TabPages(2).ImageIndex = 0
        ' Non-managers lose the sync and edit controls. With a cloud connection, a nonzero value
        ' for the "editmedia" permission brings back the toolstrip and grid export.
        If Not g_IsManager Then
            chkEditMode.Visible = False
            butSyncMapMedia.Visible = False
            butSyncMedia.Visible = False
            butExportGrid.Enabled = False
            If g_Blob.IsConnected Then
                If Val(CheckCurrentPermission("editmedia")) Then
                    chkEditMode.Visible = False
                    ToolStrip6.Visible = True
                    butExportGrid.Enabled = True
                End If
            End If
        End If

        If argClearTree Then
            TreeFolders.Nodes.Clear()
            ' Outside edit mode the media count as already synced, so SyncMapMedia only lists
            ' local files. In edit mode one full sync runs on the next selection.
            m_MediaSynced = Not chkEditMode.Checked
            chkEditMode.Enabled = False
        End If


        ListView2.Items.Clear()
        ListView2.Cursor = System.Windows.Forms.Cursors.Hand
        PictureBox1.Image = Nothing
        ' Collapsing Panel2 hides the preview area along with the cleared image.
        SplitContainer1.Panel2Collapsed = True

        butAddFiles.Enabled = False
        butAddFolder.Enabled = False
        butAddMapImage.Enabled = False

        butCut.Enabled = False
        butPaste.Enabled = False

        butDeleteFiles.Enabled = False
        butDeleteFolder.Enabled = False

    End Sub
    Private Sub TreeFolders_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeFolders.AfterSelect
        ' Reads the saved add option from the per-user VB settings store, defaulting to "Move
        ' Files". That value selects index 1; any other stored value selects index 0.
        Dim vFolderOption As String = GetSetting("GeoSyncGo", "Linked Media", "AddOption", "Move Files")
        Select Case vFolderOption.ToLower
            Case "move files"
                cboOption.SelectedIndex = 1
            Case Else
                cboOption.SelectedIndex = 0
        End Select
        butImportCloud.Enabled = False
        butPaste.Enabled = False
        butCopyFile.Enabled = False
        Try
            TreeFolders.Tag = Nothing
            ' ClearMapMedia(False) keeps the tree but empties the list and disables buttons, so
            ' the cases below only enable what applies.
            ClearMapMedia(False)
            If Not e.Node Is Nothing Then

                Select Case e.Node.Level
                    Case 0
                        ' Selecting the root leaves every button disabled after the reset above.
                        Exit Sub
                    Case 1

                        ' TreeFolders.Tag remembers the selected node; GetMapMediaFiles reads it
                        ' to pick the folder to list.
                        TreeFolders.Tag = e.Node

                        SyncMapMedia(e.Node.Tag)
                        If chkEditMode.Checked Then butAddFolder.Enabled = True
                        ' Cloud import is offered only when at least one blob exists under "lm/"
                        ' plus the node's Tag.
                        Dim vSearchCriteria As String = "lm/" & e.Node.Tag
                        If g_Blob.IsConnected Then
                            Dim vBlobs As List(Of GeoSyncGo.GoCloudBlob)
                            vBlobs = g_Blob.QueryBlobs(vSearchCriteria)
                            If vBlobs.Count > 0 Then butImportCloud.Enabled = True
                        End If

                    Case 2
                        TreeFolders.Tag = e.Node
                        SyncMapMedia(e.Node.Tag)
                        If chkEditMode.Checked Then butDeleteFolder.Enabled = True
                End Select
                ' Paste is enabled only while g_CopyFile holds a file.
                If Not g_CopyFile Is Nothing Then butPaste.Enabled = True
                butAddFiles.Enabled = True
                butAddMapImage.Enabled = True
            End If
        Catch ex As Exception

        End Try

    End Sub
    Private Sub butSyncMapMedia_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butSyncMapMedia.Click
    End Sub
    ''' <summary>
    ''' Fills ListView2 with the files of the folder held by the node in TreeFolders.Tag, using each
    ''' full path as the item key and the file name as the text. The list stays empty when no node
    ''' or the root is selected, and an error leaves whatever was added so far.
    ''' </summary>
    Private Sub GetMapMediaFiles()
        Dim vF1 As String
        Dim vF2 As String
        Try
            vF1 = ""
            vF2 = ""
            Dim vMUID As String = ""
            Dim vFolder As String
            ListView2.Items.Clear()
            If TreeFolders.Tag Is Nothing Then Exit Sub

            Dim vRootName As String = TreeFolders.Nodes(0).Name
            ' This is the root path plus an empty vMUID. Both values are replaced in the level 1
            ' and 2 cases, which are the only ones that reach the directory listing.
            vFolder = vRootName & vMUID
            Dim vNode As TreeNode
            vNode = TreeFolders.Tag
            Select Case vNode.Level
                Case 0
                    Exit Sub
                Case 1
                    vMUID = vNode.Tag
                    vFolder = vNode.Name
                Case 2
                    vMUID = vNode.Tag
                    vFolder = vNode.Name
            End Select
            Dim vFiles() As String = Directory.GetFiles(vFolder)
            For Each vFile As String In vFiles

                Dim vItem As ListViewItem
                GetFileName(vFile, vF1, vF2)

                Dim vExt As String = ""
                Dim vExtension() As String = vF1.Split(".")
                ' The extension is the text after the last dot, so "site.plan.PDF" gives "pdf". A
                ' name with no dot yields the whole name, which falls to the generic icon 8.
                vExt = vExtension(vExtension.Length - 1).ToLower
                Select Case vExt.ToUpper
                    Case "JPG", "GIF", "BMP", "PNG"
                        vItem = ListView2.Items.Add(vFile, vF1, 10)
                    Case "PDF"
                        vItem = ListView2.Items.Add(vFile, vF1, 11)
                    Case "DOC", "DOCX"
                        vItem = ListView2.Items.Add(vFile, vF1, 12)
                    Case "XLS", "XLSX"
                        vItem = ListView2.Items.Add(vFile, vF1, 13)
                    Case "DWG"
                        vItem = ListView2.Items.Add(vFile, vF1, 14)
                    ' Files ending in .del are left out of the list.
                    Case "DEL"
                        vItem = Nothing
                    Case Else
                        vItem = ListView2.Items.Add(vFile, vF1, 8)
                End Select
                If Not vItem Is Nothing Then
                    vItem.SubItems.Add(vExt.ToLower)
                    Dim vF As New System.IO.FileInfo(vFile)
                    ' Size is shown in decimal kilobytes, so a 2,500-byte file shows "2.5 KB".
                    vItem.SubItems.Add(Format(vF.Length / 1000, "0.0 KB"))
                End If

            Next
            If ListView2.Items.Count > 0 Then
                ' Selecting the first item raises the list's selection change for it.
                ListView2.Items(0).Selected = True
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Lists the files of a folder, given relative to g_RootMediaMapFolder, in lsvRelateMedia and
    ''' keeps that relative folder in its Tag. Unlike GetMapMediaFiles, .docx and .xlsx files get
    ''' the generic icon 8 and .del files are listed.
    ''' </summary>
    Private Sub GetRelateMedia(ByVal argFolder As String)
        Dim vF1 As String
        Dim vF2 As String
        Try
            vF1 = ""
            vF2 = ""
            Dim mFolder As String
            Dim lsvRelate As ListView = lsvRelateMedia
            lsvRelate.Items.Clear()
            butRelateCopy.Enabled = False
            butRelatePasteFile.Enabled = False
            ' Copy and paste were disabled above, so a null folder leaves an empty list with both
            ' buttons off.
            If argFolder Is Nothing Then Exit Sub
            mFolder = CheckforSlash(g_RootMediaMapFolder) & argFolder
            lsvRelate.Tag = argFolder
            If Not g_CopyFile Is Nothing Then butRelatePasteFile.Enabled = True

            Dim vFiles() As String = Directory.GetFiles(mFolder)
            For Each vFile As String In vFiles

                Dim vItem As ListViewItem
                GetFileName(vFile, vF1, vF2)

                Dim vExt As String = ""
                Dim vExtension() As String = vF1.Split(".")
                vExt = vExtension(vExtension.Length - 1).ToLower
                Select Case vExt.ToUpper
                    Case "JPG", "GIF", "BMP", "PNG"
                        vItem = lsvRelate.Items.Add(vFile, vF1, 10)
                    Case "PDF"
                        vItem = lsvRelate.Items.Add(vFile, vF1, 11)
                    Case "DOC"
                        vItem = lsvRelate.Items.Add(vFile, vF1, 12)
                    Case "XLS"
                        vItem = lsvRelate.Items.Add(vFile, vF1, 13)
                    Case "DWG"
                        vItem = lsvRelate.Items.Add(vFile, vF1, 14)
                    Case Else
                        vItem = lsvRelate.Items.Add(vFile, vF1, 8)
                End Select

                vItem.SubItems.Add(vExt.ToLower)
                Dim vF As New System.IO.FileInfo(vFile)
                vItem.SubItems.Add(Format(vF.Length / 1000, "0.0 KB"))
            Next
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Returns True only when argPath resolves to a location below argBase. The added trailing
    ''' backslash stops "C:\m\a" from accepting "C:\m\ab\x", and parts such as ".." are resolved
    ''' before comparing. A path that GetFullPath rejects returns False.
    ''' </summary>
    Private Function IsInsideFolder(ByVal argBase As String, ByVal argPath As String) As Boolean
        Try
            Dim vBase As String = Path.GetFullPath(argBase).TrimEnd("\"c) & "\"
            Dim vFull As String = Path.GetFullPath(argPath)
            Return vFull.StartsWith(vBase, StringComparison.OrdinalIgnoreCase)
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Looks up a local file in the gssync.go.txt record of argRoot. An entry matches when its
    ''' folder label equals argSubFolder and StripBlobName of its blob name equals the local file
    ''' name, both compared case-insensitively. A match returns the stored ETag and blob name; a
    ''' miss with a record present leaves both ByRef values unchanged.
    ''' </summary>
    Private Function SyncFileFound(ByVal argFile As String, ByVal argRoot As String, ByVal argSubFolder As String, ByRef retETAG As String, ByRef retCloudName As String) As Boolean
        Try
            Dim vF1 As String = ""
            Dim vF2 As String = ""
            GetFileName(argFile, vF1, vF2)
            Dim vMapMediaFolder As String = CheckforSlash(argRoot)

            Dim vList() As String
            If System.IO.File.Exists(vMapMediaFolder & "\gssync.go.txt") Then
                Dim vSyncData As String
                vSyncData = System.IO.File.ReadAllText(vMapMediaFolder & "\gssync.go.txt")
                ' The record holds entries of the form "folder\blobname;etag" joined by "|", as
                ' written at the end of SyncMapMedia.
                vList = vSyncData.Split("|")
            Else
                ' Without a record every file counts as new, and the cloud name defaults to the
                ' plain local name.
                retCloudName = vF1
                retETAG = ""
                Return False
            End If

            ' The record ends with "|", so the last piece is empty. Indexing vSplit(1) on it
            ' throws, and the handler returns False after all real entries have been checked.
            For Each vLine As String In vList
                Dim vArray() As String = vLine.Split(";")
                Dim vSplit() As String
                vSplit = vArray(0).Split("\")
                If StripBlobName(vSplit(1)).ToLower = vF1.ToLower Then
                    If argSubFolder.ToLower = vSplit(0).ToLower Then
                        retETAG = vArray(1)
                        retCloudName = vSplit(1)
                        Return True
                    End If
                End If
            Next
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Syncs one map's media folder with blob storage under "lm/map/" plus the map id, and only
    ''' when m_MediaSynced is false. It uploads new or changed local files from the folder and its
    ''' direct subfolders, then downloads blobs missing locally, then rewrites gssync.go.txt from
    ''' the cloud listing. The file list is refreshed on every path; without a connection only local
    ''' files are listed.
    ''' </summary>
    Friend Sub SyncMapMedia(ByVal argMUIDG As String)
        If g_Blob.IsConnected Then
            Try
                Dim v As String = ""
                Dim vF1 As String = ""
                Dim vF2 As String = ""
                Dim vF3 As String = ""
                Dim vBlobFolder As String = "lm/map/" & argMUIDG

                Dim vRootName As String = TreeFolders.Nodes(0).Name
                Dim vMapMediaFolder As String = vRootName & argMUIDG

                Dim vFiles() As String = Directory.GetFiles(vMapMediaFolder)

                Dim vETAG As String = ""
                Dim vCloudName As String = ""
                Dim vSyncList As New List(Of String)
                Dim vSubFolder As String = ""
                If Not m_MediaSynced Then
                    ShowWorkingGo(True, "Syncing files")
                    Application.DoEvents()
                    'Sync files in top folder
                    For Each vFile As String In vFiles
                        GetFileName(vFile, v, vF1)
                        ' The sync record itself is never uploaded.
                        If v.ToLower = "gssync.go.txt" Then Continue For

                        ' A recorded file whose blob still carries the stored ETag is skipped;
                        ' otherwise it is uploaded again under its existing cloud name.
                        If SyncFileFound(vFile, vMapMediaFolder, "root", vETAG, vCloudName) Then
                            v = vCloudName
                            If g_Blob.TestBlobETAG(vBlobFolder & "/" & vCloudName, vETAG) Then
                            Else
                                ' The upload source is the second GetFileName output used as a
                                ' path prefix plus the cloud name, lowercased along with the
                                ' container path.
                                v = vF1 & vCloudName
                                g_Blob.UploadTo(vBlobFolder.ToLower, v.ToLower, "root")

                            End If
                        Else
                            ' A new file gets a fresh GUID in brackets before its name, so
                            ' "photo.jpg" becomes "[<new guid>]photo.jpg" and two files with the
                            ' same name never share a blob.
                            v = "[" & Guid.NewGuid.ToString & "]" & v
                            v = vF1 & v
                            g_Blob.UploadTo(vBlobFolder.ToLower, v.ToLower, "root")
                        End If

                    Next

                    'Sync files in their folder
                    Dim vRecords() As String = Directory.GetDirectories(vMapMediaFolder)
                    ' Only one level of subfolders is visited. Each subfolder's name in v becomes
                    ' the folder label for its uploads.
                    For Each vDir As String In vRecords
                        'vDir is the subfolder
                        GetFileName(vDir, v, vF1)
                        'For each file upload to blob\subfolder
                        vFiles = Directory.GetFiles(vDir)
                        For Each vFile As String In vFiles
                            GetFileName(vFile, vF2, vF3)
                            vCloudName = ""
                            vETAG = ""

                            If SyncFileFound(vFile, vMapMediaFolder, v, vETAG, vCloudName) Then
                                vF2 = vCloudName
                                'Test for same file
                                If g_Blob.TestBlobETAG(vBlobFolder & "\" & vCloudName, vETAG) Then
                                Else
                                    ' The same rule as the top folder applies: an unchanged ETag
                                    ' means skip, otherwise the file is uploaded under its
                                    ' recorded cloud name with the subfolder label.
                                    vF2 = vF3 & vCloudName
                                    g_Blob.UploadTo(vBlobFolder.ToLower, vF2.ToLower, v.ToLower)

                                End If
                            Else
                                vF2 = "[" & Guid.NewGuid.ToString & "]" & vF2
                                vF2 = vF3 & vF2
                                g_Blob.UploadTo(vBlobFolder.ToLower, vF2.ToLower, v.ToLower)
                            End If

                        Next
                    Next

                    'Now get blobs and pull down
                    Dim vBlobs As List(Of GeoSyncGo.GoCloudBlob)
                    ' This is the download pass. Every blob under the map's prefix is added to
                    ' vSyncList whether or not it is downloaded, so the new record mirrors the
                    ' cloud listing.
                    vBlobs = g_Blob.QueryBlobs(vBlobFolder)
                    For Each vBlob In vBlobs

                        ' FetchAttributes loads the blob's metadata and properties, which are read
                        ' just below.
                        vBlob.Blob.FetchAttributes()
                        Dim vMetadata As System.Collections.Specialized.NameValueCollection = vBlob.Blob.Metadata

                        v = vMetadata.Item("foldername")
                        If Not v Is Nothing Then
                            ' A folder label that resolves outside the map folder, such as
                            ' "..\other", is skipped before any folder is created or file written.
                            If v <> "root" AndAlso Not IsInsideFolder(vMapMediaFolder, vMapMediaFolder & "\" & v) Then Continue For
                            vSyncList.Add(v & "\" & vBlob.Name & ";" & vBlob.Blob.Properties.ETag)
                            If v = "root" Then
                                ' A blob is fetched only when its stripped name is missing
                                ' locally. If the record lists it with the same ETag, the missing
                                ' file is not restored.
                                If Not System.IO.File.Exists(vMapMediaFolder & "\" & StripBlobName(vBlob.Name)) Then
                                    If SyncFileFound(vMapMediaFolder & "\" & StripBlobName(vBlob.Name), vMapMediaFolder, "root", vETAG, vCloudName) Then
                                        'Check for same file
                                        If vETAG <> vBlob.Blob.Properties.ETag Then
                                            ' DownloadTo writes the file under its blob name, and
                                            ' MoveFile then renames it to the stripped name.
                                            g_Blob.DownloadTo(vBlobFolder.ToLower, vBlob.Name.ToLower, vMapMediaFolder.ToLower)
                                            MoveFile(vMapMediaFolder & "\" & vBlob.Name, vMapMediaFolder & "\" & StripBlobName(vBlob.Name))
                                        End If
                                    Else
                                        g_Blob.DownloadTo(vBlobFolder.ToLower, vBlob.Name.ToLower, vMapMediaFolder.ToLower)
                                        MoveFile(vMapMediaFolder & "\" & vBlob.Name, vMapMediaFolder & "\" & StripBlobName(vBlob.Name))
                                    End If
                                End If
                            Else
                                ' The subfolder is created first so the download has a target
                                ' directory.
                                CreateFolder(vMapMediaFolder & "\" & v)
                                If Not System.IO.File.Exists(vMapMediaFolder & "\" & v & "\" & StripBlobName(vBlob.Name)) Then
                                    If SyncFileFound(vMapMediaFolder & "\" & v & "\" & StripBlobName(vBlob.Name), vMapMediaFolder, v, vETAG, vCloudName) Then
                                        'Check for same file
                                        If vETAG <> vBlob.Blob.Properties.ETag Then
                                            'Download and move
                                            g_Blob.DownloadTo(vBlobFolder.ToLower, vBlob.Name.ToLower, vMapMediaFolder & "\" & v)
                                            MoveFile(vMapMediaFolder & "\" & v & "\" & vBlob.Name, vMapMediaFolder & "\" & v & "\" & StripBlobName(vBlob.Name))
                                        End If
                                    Else
                                        g_Blob.DownloadTo(vBlobFolder.ToLower, vBlob.Name.ToLower, vMapMediaFolder & "\" & v)
                                        MoveFile(vMapMediaFolder & "\" & v & "\" & vBlob.Name, vMapMediaFolder & "\" & v & "\" & StripBlobName(vBlob.Name))
                                    End If
                                End If
                            End If
                        Else
                            ' Blobs without a foldername value are treated as top-level files.
                            v = "root"
                            vSyncList.Add(v & "\" & vBlob.Name & ";" & vBlob.Blob.Properties.ETag)
                            If Not System.IO.File.Exists(vMapMediaFolder & "\" & vBlob.Name) Then
                                If SyncFileFound(vMapMediaFolder & "\" & StripBlobName(vBlob.Name), vMapMediaFolder, "root", vETAG, vCloudName) Then
                                    'Check for same file
                                    If vETAG <> vBlob.Blob.Properties.ETag Then
                                        g_Blob.DownloadTo(vBlobFolder.ToLower, vBlob.Name.ToLower, vMapMediaFolder.ToLower)
                                        MoveFile(vMapMediaFolder & "\" & vBlob.Name, vMapMediaFolder & "\" & StripBlobName(vBlob.Name))
                                    End If
                                Else
                                    g_Blob.DownloadTo(vBlobFolder.ToLower, vBlob.Name.ToLower, vMapMediaFolder.ToLower)
                                    MoveFile(vMapMediaFolder & "\" & vBlob.Name, vMapMediaFolder & "\" & StripBlobName(vBlob.Name))
                                End If
                            End If
                        End If

                    Next
                    'Now create the sync list file

                    Dim vSyncText As String = ""

                    ' Each entry gets a trailing "|", so the text ends with a separator; an empty
                    ' list writes an empty file.
                    For Each vLine As String In vSyncList
                        vSyncText &= vLine & "|"
                    Next
                    System.IO.File.WriteAllText(CheckforSlash(g_RootMediaMapFolder) & argMUIDG & "\gssync.go.txt", vSyncText)

                    ' Only edit mode marks the map as synced, so later selections skip both passes
                    ' until ClearMapMedia(True) resets the flag.
                    If chkEditMode.Checked Then m_MediaSynced = True
                End If
                GetMapMediaFiles()
            Catch ex As Exception
                MsgBox("Could not sync media: " & ex.Message)
                GetMapMediaFiles()
            End Try
        Else
            GetMapMediaFiles()
        End If
        ' Runs on both the success and error paths, and when no sync was attempted, so the working
        ' indicator is cleared.
        ShowWorkingGo(False, "")

    End Sub
End Class
