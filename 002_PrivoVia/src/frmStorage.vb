''' <summary>
''' Form1's Storage screen ("Upload and Download", admin managers): a local folder and a cloud
''' folder of the account (g_Blob) side by side; checked local files are uploaded, checked cloud
''' files downloaded or deleted. Form1 shows Panel1 in its right-hand panel.
''' </summary>
Public Class frmStorage

    Private Sub frmStorage_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        txtLocalFolder.Text = g_RootData
        ' The cloud folder is the current project's id plus "/b". With no project it stays empty,
        ' which blocks upload and download and skips the cloud list.
        If Not g_GoProject Is Nothing Then txtCloudFolder.Text = g_GoProject.GoProjectID & "/b"
        RefreshLists()
    End Sub

    Friend Sub RefreshLists()
        ListView1.Items.Clear()
        ListView2.Items.Clear()
        ' The local and cloud lists are filled in separate Try blocks, so a failure on one side
        ' does not leave the other empty.
        Try
            If IO.Directory.Exists(txtLocalFolder.Text) Then
                For Each sFile As String In IO.Directory.GetFiles(txtLocalFolder.Text)
                    Dim fName As String = ""
                    Dim fPath As String = ""
                    GetFileName(sFile, fName, fPath)
                    Dim fi As New IO.FileInfo(sFile)
                    Dim item As ListViewItem = ListView1.Items.Add(fName)
                    ' The item's Name keeps the full path, which butUpload_Click passes to
                    ' UploadTo, while Text shows only the file name.
                    item.Name = sFile
                    item.SubItems.Add(fi.LastWriteTime.ToString)
                    item.SubItems.Add(fi.Length.ToString)
                Next
            End If
        Catch ex As Exception
        End Try
        Try
            ' The cloud side is listed only when there is a folder and a connected account. Its
            ' items keep the blob name in Text, which download and delete use.
            If txtCloudFolder.Text.Trim <> "" AndAlso Not g_Blob Is Nothing AndAlso g_Blob.IsConnected Then
                Dim blbList As List(Of GeoSyncGo.GoCloudBlob) = g_Blob.QueryBlobs(txtCloudFolder.Text.Trim)
                If Not blbList Is Nothing Then
                    For Each blb As GeoSyncGo.GoCloudBlob In blbList
                        Dim item As ListViewItem = ListView2.Items.Add(blb.Name)
                        item.SubItems.Add(blb.Blob.Properties.LastModifiedUtc.ToString)
                        item.SubItems.Add(blb.Blob.Properties.Length.ToString)
                    Next
                End If
            End If
        Catch ex As Exception
        End Try
        labStatus.Text = ListView1.Items.Count.ToString & " local, " & ListView2.Items.Count.ToString & " cloud files"
    End Sub

    Private Sub butRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butRefresh.Click
        RefreshLists()
    End Sub

    Private Sub butBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butBrowse.Click
        Dim fb As New FolderBrowserDialog
        fb.SelectedPath = txtLocalFolder.Text
        If fb.ShowDialog(Me) = DialogResult.OK Then
            txtLocalFolder.Text = fb.SelectedPath
            RefreshLists()
        End If
        fb.Dispose()
    End Sub

    Private Sub butUpload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butUpload.Click
        If txtCloudFolder.Text.Trim = "" Then Exit Sub
        ShowWaitCursor(True)
        Dim iDone As Integer = 0
        ' The checked count is taken before the loop because RefreshLists rebuilds both lists and
        ' drops the checks.
        Dim iChecked As Integer = ListView1.CheckedItems.Count
        Try
            For Each item As ListViewItem In ListView1.CheckedItems
                ' An exception, such as no account object, ends the loop, but files uploaded
                ' before it are still counted.
                If g_Blob.UploadTo(txtCloudFolder.Text.Trim, item.Name, "") Then iDone += 1
            Next
        Catch ex As Exception
        End Try
        RefreshLists()
        ShowWaitCursor(False)
        labStatus.Text = iDone.ToString & " of " & iChecked.ToString & " files uploaded"
    End Sub

    Private Sub butDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDownload.Click
        If txtCloudFolder.Text.Trim = "" Then Exit Sub
        ShowWaitCursor(True)
        Dim iDone As Integer = 0
        Dim iChecked As Integer = ListView2.CheckedItems.Count
        Try
            CreateFolder(txtLocalFolder.Text)
            For Each item As ListViewItem In ListView2.CheckedItems
                ' Trailing separators are trimmed, so C:\Data\ is passed as C:\Data.
                If g_Blob.DownloadTo(txtCloudFolder.Text.Trim, item.Text, txtLocalFolder.Text.TrimEnd("\"c, "/"c)) Then iDone += 1
            Next
        Catch ex As Exception
        End Try
        RefreshLists()
        ShowWaitCursor(False)
        labStatus.Text = iDone.ToString & " of " & iChecked.ToString & " files downloaded"
    End Sub

    Private Sub butDeleteCloud_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDeleteCloud.Click
        If ListView2.CheckedItems.Count = 0 Then Exit Sub
        ' Nothing is deleted unless Yes is chosen. DeleteBlob's result is not checked, so the
        ' refreshed list is the only sign of what was removed.
        If MessageBox.Show("Delete " & ListView2.CheckedItems.Count.ToString & " checked files from the cloud?", "GeoSync Go", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Exit Sub
        ShowWaitCursor(True)
        Try
            For Each item As ListViewItem In ListView2.CheckedItems
                g_Blob.DeleteBlob(txtCloudFolder.Text.Trim, item.Text)
            Next
        Catch ex As Exception
        End Try
        RefreshLists()
        ShowWaitCursor(False)
    End Sub

End Class
