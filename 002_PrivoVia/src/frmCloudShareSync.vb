''' <summary>
''' Lets the user choose grid records by their muid_g id, keeps the choice in a per-share preference
''' text file, and hands it to a SyncShareList object, which either syncs the ids to the share
''' folder shown in labelPath or imports them from it. Each pick is a ListView1 row: the label as
''' its text, a file count in sub-item 1 and the id in sub-item 2. Adding or removing rows updates
''' m_TSize, the running byte total shown in labelSize. After loading, syncing or importing,
''' m_Worker recounts every folder under g_RootMediaMapFolder off the UI thread. RunWorkerCompleted
''' then writes the counts back and replaces the total.
''' </summary>
Public Class frmCloudShareSync
    ''' <summary>
    ''' The bare muid_g ids of the listed rows, rebuilt from ListView1 just before each sync or
    ''' import call.
    ''' </summary>
    Private m_FList As New List(Of String)
    ''' <summary>
    ''' ShareFolder entries matching m_FList one for one, with Name set to "label[id]" but no paths.
    ''' </summary>
    Private m_NList As New List(Of ShareFolder)
    Private WithEvents m_Worker As New ComponentModel.BackgroundWorker
    Private m_ShareFolder As String = ""
    Private WithEvents m_objShare As New SyncShareList
    ''' <summary>
    ''' Total bytes of the listed source folders, shown in megabytes as m_TSize / 1,000,000;
    ''' 2,500,000 shows as "2.5 MB".
    ''' </summary>
    Private m_TSize As Double = 0


    ''' <summary>
    ''' Rebuilds ListView1 from the preference file for the current share path, restores the label
    ''' column, then starts a background recount.
    ''' </summary>
    Friend Sub ReadPreferences()
        Dim strName As String
        Dim strFolder As String
        m_ShareFolder = labelPath.Text
        GetFileName(m_ShareFolder, strName, strFolder)


        Dim strPath As String = CheckforSlash(g_RootWebIDPath) & "Preferences"

        CreateFolder(strPath)

        ' Each share gets its own file, named from the strName that GetFileName fills in from the
        ' share path.
        strPath = strPath & "\" & strName & "-CloudShareSync.txt"
        Dim strItems() As String
        Dim lItem As ListViewItem
        Dim strInput As String = ""
        Dim strLabel As String = ""
        Dim strSPath As String = labelPath.Text
        Dim NList As New List(Of ShareFolder)
        Dim nFolder As ShareFolder
        ListView1.Items.Clear()
        If IO.File.Exists(strPath) Then
            Dim TextLine() As String
            TextLine = IO.File.ReadAllLines(strPath)
            ' Each line reads "labelField|label|id"; for example "Title|Holiday|abc123" gives a
            ' row "Holiday" with count 0 and id abc123.
            For Each strInput In TextLine
                strItems = strInput.Split("|")
                strLabel = strItems(0)
                lItem = ListView1.Items.Add(strItems(1))
                lItem.SubItems.Add(0)
                lItem.SubItems.Add(strItems(2))
                lItem.ImageIndex = 0
                ' The folder name built here is "label[id]", such as "Holiday[abc123]", and the
                ' worker counts files in SourcePath.
                nFolder.Name = strItems(1) & "[" & strItems(2) & "]"
                nFolder.MUIDG = strItems(2)
                nFolder.Size = 0
                nFolder.Cnt = 0
                nFolder.FullPath = CheckforSlash(strSPath) & nFolder.Name
                nFolder.SourcePath = CheckforSlash(g_RootMediaMapFolder) & nFolder.MUIDG
                NList.Add(nFolder)
            Next

            ' strLabel holds the field from the last line read, and the combo entry is matched
            ' case-insensitively. Setting SelectedItem raises SelectedIndexChanged, which renames
            ' every row from the grid.
            For Each strInput In cboLabelField.Items
                If strInput.ToLower = strLabel.ToLower Then
                    cboLabelField.SelectedItem = strInput
                    Exit For
                End If
            Next
            ' If no saved field matches, the first combo entry is chosen.
            If cboLabelField.SelectedIndex < 0 Then
                cboLabelField.SelectedIndex = 0
            End If

        End If

        ' Cancellation must be allowed so that FormClosing can stop a recount. The worker also
        ' runs when no file exists, and then the empty list resets the total to 0.
        m_Worker.WorkerSupportsCancellation = True
        m_Worker.RunWorkerAsync(NList)

    End Sub

    ''' <summary>
    ''' Saves the current list as the preference file, asks m_objShare to sync it to the share
    ''' folder, then recounts in the background.
    ''' </summary>
    Private Sub butSyncShare_Click(sender As Object, e As EventArgs) Handles butSyncShare.Click
        Dim strName As String
        Dim strFolder As String
        m_ShareFolder = labelPath.Text
        GetFileName(m_ShareFolder, strName, strFolder)


        Dim strPath As String = CheckforSlash(g_RootWebIDPath) & "\Preferences"

        CreateFolder(strPath)

        strPath = strPath & "\" & strName & "-CloudShareSync.txt"

        Dim strInput As String = ""
        Dim lItem As ListViewItem
        Dim nFolder As ShareFolder
        m_FList.Clear()
        m_NList.Clear()
        For Each lItem In ListView1.Items
            m_FList.Add(lItem.SubItems(2).Text)
            nFolder.MUIDG = lItem.SubItems(2).Text
            nFolder.Name = lItem.Text & "[" & lItem.SubItems(2).Text & "]"
            nFolder.Size = 0
            nFolder.Cnt = 0
            m_NList.Add(nFolder)
            ' Each row is written in the same "field|label|id" form that ReadPreferences parses.
            strInput &= cboLabelField.Text & "|" & lItem.Text & "|" & lItem.SubItems(2).Text & vbCrLf

        Next

        Try
            ' The file is rewritten as a whole. A write failure is ignored, so the sync still
            ' runs.
            System.IO.File.WriteAllText(strPath, strInput)
        Catch ex As Exception

        End Try

        ' The id list and the named list are passed together with the share path.
        m_objShare.SyncShare(m_FList, m_NList, m_ShareFolder)

        Dim strSPath As String = labelPath.Text
        Dim NList As New List(Of ShareFolder)
        ' A separate list with both paths filled is built for the worker, which reads SourcePath.
        For Each lItem In ListView1.Items
            nFolder.Name = lItem.Text & "[" & lItem.SubItems(2).Text & "]"
            nFolder.MUIDG = lItem.SubItems(2).Text
            nFolder.Size = 0
            nFolder.Cnt = 0
            nFolder.FullPath = CheckforSlash(strSPath) & nFolder.Name
            nFolder.SourcePath = CheckforSlash(g_RootMediaMapFolder) & nFolder.MUIDG
            NList.Add(nFolder)
        Next

        ' A new recount starts only when none is running, because RunWorkerAsync throws while the
        ' worker is busy.
        If Not m_Worker.IsBusy Then m_Worker.RunWorkerAsync(NList)
        ShowWorkingGo(False, "Updating File Counts and Size...")

    End Sub

    Private Sub butClose_Click(sender As Object, e As EventArgs) Handles butClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Double-clicking a grid row adds it to the list unless its id is already there. The
    ''' comparison ignores case.
    ''' </summary>
    Private Sub DataGridView1_CellMouseDoubleClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView1.CellMouseDoubleClick
        Dim dRow As DataGridViewRow
        If e.RowIndex < 0 Then Return
        dRow = DataGridView1.Rows(e.RowIndex)
        ' The label is read from the grid column named in the combo box, so the combo text must be
        ' a column name.
        Dim strLabel As String = dRow.Cells.Item(cboLabelField.Text).Value
        Dim strMUIDG As String = dRow.Cells.Item("muid_g").Value
        Dim bAdd As Boolean = True
        For Each lItem As ListViewItem In ListView1.Items
            If lItem.SubItems(2).Text.ToLower = strMUIDG.ToLower Then
                bAdd = False
                Exit For
            End If
        Next
        If bAdd Then
            Dim nItem As ListViewItem
            nItem = ListView1.Items.Add(strLabel)
            nItem.SubItems.Add(0)
            nItem.SubItems.Add(strMUIDG)
            nItem.ImageIndex = 0
            ' The file count and size are added only when the source folder exists; otherwise the
            ' row keeps count 0 and the total does not change.
            Dim sPath As String = CheckforSlash(g_RootMediaMapFolder) & strMUIDG
            If IO.Directory.Exists(sPath) Then
                Dim strFiles As String() = IO.Directory.GetFiles(sPath)
                Dim nSize As Double = GetFolderSize(strFiles)
                m_TSize += nSize
                nItem.SubItems(1).Text = strFiles.Length
                labelSize.Text = Format((m_TSize / 1000000), "0.0") & " MB"
            End If
        End If

    End Sub

    ''' <summary>
    ''' Finds the first grid row whose muid_g equals the id, ignoring case, and returns its value in
    ''' the given column. It returns "" when no row matches or any lookup throws, for example on a
    ''' null cell.
    ''' </summary>
    Private Function FindLabelbyMuid_G(ByVal argMUIDG As String, ByVal argField As String) As String
        Try
            For Each dr As DataGridViewRow In DataGridView1.Rows
                If dr.Cells.Item("muid_g").Value.ToString.ToLower = argMUIDG.ToLower Then
                    Return dr.Cells.Item(argField).Value
                End If
            Next
        Catch ex As Exception
        End Try
        Return ""
    End Function

    ''' <summary>
    ''' Double-clicking a list row removes it and subtracts the folder's current size from the
    ''' total. The size is measured again at removal, so it can differ from what was added.
    ''' </summary>
    Private Sub ListView1_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles ListView1.MouseDoubleClick
        Dim lItem As ListViewItem = ListView1.GetItemAt(e.X, e.Y)
        If Not lItem Is Nothing Then
            Dim sPath As String = CheckforSlash(g_RootMediaMapFolder) & lItem.SubItems(2).Text
            If IO.Directory.Exists(sPath) Then
                Dim strFiles As String() = IO.Directory.GetFiles(sPath)
                Dim nSize As Double = GetFolderSize(strFiles)
                m_TSize -= nSize
                labelSize.Text = Format((m_TSize / 1000000), "0.0") & " MB"
            End If
            ListView1.Items.Remove(lItem)
        End If
    End Sub

    ''' <summary>
    ''' Renames every listed row from the grid's value in the newly chosen column; rows with no
    ''' matching grid row get an empty label.
    ''' </summary>
    Private Sub cboLabelField_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboLabelField.SelectedIndexChanged
        Dim strLabel As String
        For Each lItem As ListViewItem In ListView1.Items
            strLabel = FindLabelbyMuid_G(lItem.SubItems(2).Text, cboLabelField.SelectedItem)
            lItem.Text = strLabel
        Next
    End Sub

    ''' <summary>
    ''' Adds every selected grid row in the same way as the double-click handler, skipping ids
    ''' already listed.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim dRow As DataGridViewRow
        For Each dRow In DataGridView1.SelectedRows
            Dim strLabel As String = dRow.Cells.Item(cboLabelField.Text).Value
            Dim strMUIDG As String = dRow.Cells.Item("muid_g").Value
            Dim bAdd As Boolean = True

            For Each lItem As ListViewItem In ListView1.Items
                If lItem.SubItems(2).Text.ToLower = strMUIDG.ToLower Then
                    bAdd = False
                    Exit For
                End If
            Next
            If bAdd Then
                Dim nItem As ListViewItem
                nItem = ListView1.Items.Add(strLabel)
                nItem.SubItems.Add(0)
                nItem.SubItems.Add(strMUIDG)
                nItem.ImageIndex = 0
                Dim sPath As String = CheckforSlash(g_RootMediaMapFolder) & strMUIDG
                If IO.Directory.Exists(sPath) Then
                    Dim strFiles As String() = IO.Directory.GetFiles(sPath)
                    Dim nSize As Double = GetFolderSize(strFiles)
                    m_TSize += nSize
                    nItem.SubItems(1).Text = strFiles.Length
                    labelSize.Text = Format((m_TSize / 1000000), "0.0") & " MB"
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Empties the list and resets the total to "0.0 MB".
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ListView1.Items.Clear()
        m_TSize = 0
        labelSize.Text = Format((m_TSize / 1000000), "0.0") & " MB"
    End Sub

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Progress from the share object drives both the visibility and the value of pBar1.
    ''' </summary>
    Private Sub m_objShare_ProgressPCT(argPCT As Integer, argVisible As Boolean) Handles m_objShare.ProgressPCT
        pBar1.Visible = argVisible
        pBar1.Value = argPCT
    End Sub

    ''' <summary>
    ''' Adds up the byte lengths of the given files. If any file throws, for example because it was
    ''' deleted while the loop ran, the whole result is 0 rather than a partial sum.
    ''' </summary>
    Private Function GetFolderSize(ByVal argFiles() As String) As Double
        Try
            Dim strFile As String
            Dim nSize As Double = 0
            For Each strFile In argFiles
                Dim Ifile As New IO.FileInfo(strFile)
                nSize += Ifile.Length
            Next
            Return nSize
        Catch ex As Exception

        End Try
        Return 0
    End Function

    ''' <summary>
    ''' Runs on the worker thread and touches no controls. It fills Cnt and Size for each folder
    ''' whose SourcePath exists.
    ''' </summary>
    Private Sub m_Worker_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles m_Worker.DoWork
        Dim NList As List(Of ShareFolder) = CType(e.Argument, List(Of ShareFolder))

        ' Result stays Nothing when cancellation stops the loop early, so the completion handler
        ' skips the update.
        e.Result = Nothing
        For index As Integer = 0 To NList.Count - 1
            Dim nFolder As ShareFolder = NList(index)
            ' Cancellation is checked once per folder, so a large folder already in progress
            ' finishes first.
            If CType(sender, ComponentModel.BackgroundWorker).CancellationPending Then Return
            If IO.Directory.Exists(nFolder.SourcePath) Then
                Dim strFiles() As String = IO.Directory.GetFiles(nFolder.SourcePath)
                nFolder.Cnt = strFiles.Length
                nFolder.Size = GetFolderSize(strFiles)
                ' The entry is stored back by index so the returned list holds the new Cnt and
                ' Size.
                NList(index) = nFolder
            End If
        Next
        e.Result = NList
    End Sub

    ''' <summary>
    ''' Matches each list row to a result entry by id, ignoring case, and sets the row's count. The
    ''' total becomes the sum of the matched sizes, so a failed, cancelled or empty run leaves it at
    ''' 0.
    ''' </summary>
    Private Sub m_Worker_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles m_Worker.RunWorkerCompleted
        Dim Size As Double = 0
        If e.Error Is Nothing AndAlso Not e.Cancelled AndAlso Not e.Result Is Nothing Then
            Dim NList As List(Of ShareFolder) = CType(e.Result, List(Of ShareFolder))
            For Each lItem As ListViewItem In ListView1.Items
                Dim strMUIDG As String = lItem.SubItems(2).Text
                For Each nFolder As ShareFolder In NList
                    If nFolder.MUIDG.ToLower = strMUIDG.ToLower Then
                        lItem.SubItems(1).Text = nFolder.Cnt
                        Size += nFolder.Size
                        Exit For
                    End If
                Next
            Next
        End If
        ' The total is replaced rather than added to, so earlier changes from adding or removing
        ' rows are overwritten.
        m_TSize = Size
        labelSize.Text = Format((Size / 1000000), "0.0") & " MB"
        ShowWorkingGo(False, "")

    End Sub

    ''' <summary>
    ''' Asks a running recount to stop and drops the worker before the form closes.
    ''' </summary>
    Private Sub frmCloudShareSync_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        m_Worker.CancelAsync()
        m_Worker.Dispose()
        m_Worker = Nothing
    End Sub

    ''' <summary>
    ''' Does the same as the sync button, but calls ImportFromShare so that data moves from the
    ''' share into the local folders, then recounts.
    ''' </summary>
    Private Sub butImport_Click(sender As Object, e As EventArgs) Handles butImport.Click
        Dim strName As String
        Dim strFolder As String
        m_ShareFolder = labelPath.Text
        GetFileName(m_ShareFolder, strName, strFolder)


        Dim strPath As String = CheckforSlash(g_RootWebIDPath) & "\Preferences"

        CreateFolder(strPath)

        strPath = strPath & "\" & strName & "-CloudShareSync.txt"

        Dim strInput As String = ""
        Dim lItem As ListViewItem
        Dim nFolder As ShareFolder
        m_FList.Clear()
        m_NList.Clear()
        For Each lItem In ListView1.Items
            m_FList.Add(lItem.SubItems(2).Text)
            nFolder.MUIDG = lItem.SubItems(2).Text
            nFolder.Name = lItem.Text & "[" & lItem.SubItems(2).Text & "]"
            nFolder.Size = 0
            nFolder.Cnt = 0
            m_NList.Add(nFolder)
            strInput &= cboLabelField.Text & "|" & lItem.Text & "|" & lItem.SubItems(2).Text & vbCrLf

        Next

        Try
            System.IO.File.WriteAllText(strPath, strInput)
        Catch ex As Exception

        End Try

        m_objShare.ImportFromShare(m_FList, m_NList, m_ShareFolder)

        Dim strSPath As String = labelPath.Text
        Dim NList As New List(Of ShareFolder)
        For Each lItem In ListView1.Items
            nFolder.Name = lItem.Text & "[" & lItem.SubItems(2).Text & "]"
            nFolder.MUIDG = lItem.SubItems(2).Text
            nFolder.Size = 0
            nFolder.Cnt = 0
            nFolder.FullPath = CheckforSlash(strSPath) & nFolder.Name
            nFolder.SourcePath = CheckforSlash(g_RootMediaMapFolder) & nFolder.MUIDG
            NList.Add(nFolder)
        Next

        If Not m_Worker.IsBusy Then m_Worker.RunWorkerAsync(NList)
        ShowWorkingGo(False, "Updating File Counts and Size...")

    End Sub
End Class
