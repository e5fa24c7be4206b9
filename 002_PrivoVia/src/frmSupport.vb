' Shows the files of a local folder and of a cloud blob folder side by side, and moves checked
' files between them: upload, download, delete on either side, and copy in through a file dialog.
' The constructor fixes the cloud folder (project id plus "/b") and offers two local folders; Load
' picks the first and fills both lists, and each action rebuilds the lists afterwards through
' GetFiles or RefreshCloudList. A second Pro911 mode lists local Pro911 and GeoSearch files, marks
' those the office cloud folder also holds, and downloads checked cloud files into the Pro911
' folder. Downloads are started here but finished in m_Blob_DownloadComplete, which branches on
' the support type. DisplayMessage and the background worker show the completion label for a fixed
' time and then hide it.
Partial Public Class frmSupport
    Inherits System.Windows.Forms.Form

    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer3 As System.Windows.Forms.SplitContainer
    Friend WithEvents TreeView2 As System.Windows.Forms.TreeView
    Private WithEvents listView1 As System.Windows.Forms.ListView
    Friend WithEvents UncheckAllLocal As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents cboFolder As System.Windows.Forms.ComboBox
    Friend WithEvents labProcessComplete As System.Windows.Forms.Label
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Private WithEvents ListView2 As System.Windows.Forms.ListView
    Friend WithEvents cboCloudType As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents tlCopytoLocal As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlCloudURI As System.Windows.Forms.ToolStripLabel
    Private WithEvents ListView4 As System.Windows.Forms.ListView
    Friend WithEvents txtPro911Folder As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents butPro911DownloadField As System.Windows.Forms.Button
    Private WithEvents ListView5 As System.Windows.Forms.ListView
    Private WithEvents ListView6 As System.Windows.Forms.ListView
    Private WithEvents ListView7 As System.Windows.Forms.ListView
    Friend WithEvents txtGeoSearchFolder As System.Windows.Forms.TextBox
    Friend WithEvents pbarUpload As System.Windows.Forms.ProgressBar

    ' used to get SAS Uri for Windows Azure Blob Storage
    Private WithEvents m_Blob As GeoSyncGo.GsGoBlobService = g_BlobSupport

    ''' <summary>
    ''' Runs the timed wait behind the completion label: DisplayMessage starts it with a millisecond
    ''' count, and its completed handler hides the label.
    ''' </summary>
    Private WithEvents m_msgWorker As New System.ComponentModel.BackgroundWorker
    ''' <summary>
    ''' Folder whose files fill listView1 and that is the target of downloads, imports and local
    ''' deletes; when it is empty, GetFiles lists no local files.
    ''' </summary>
    Private m_LocalFolder As String = ""
    Private m_IsUploadTo As Boolean = True
    ''' <summary>
    ''' Blob folder used for every query, upload, download and delete in the general mode; set once
    ''' in the constructor.
    ''' </summary>
    Private m_CloudFolder As String = ""
    ''' <summary>
    ''' Filled from the saved startup settings by LoadPro911Folders, together with
    ''' m_LocalSearchEngine below.
    ''' </summary>
    Private m_LocalRoot As String = ""
    Private m_LocalSearchEngine As String = ""

    ''' <summary>
    ''' Raised with a full layer path when a local map is chosen.
    ''' </summary>
    Public Event MapSelected As MapSelectedEventHandler

    ''' <summary>
    ''' Rebuilds TreeView2 as one "Folders" root with one child per subfolder of the selected combo
    ''' folder, each keyed by its bare name from GetFileName. GetDirectories runs before anything is
    ''' cleared, so a missing folder or no selection throws into the empty Catch and leaves the tree
    ''' and listView1 as they were.
    ''' </summary>
    Private Sub GetLocalFolders()
        Try
            Dim argFile As String
            Dim arrFiles() As String = System.IO.Directory.GetDirectories(cboFolder.SelectedItem)
            TreeView2.Nodes.Clear()
            listView1.Items.Clear()
            Dim node As TreeNode = TreeView2.Nodes.Add("Folders")
            Dim argFName As String = ""
            Dim sPath As String = ""
            For Each argFile In arrFiles
                GetFileName(argFile, argFName, sPath)
                Dim child As TreeNode = node.Nodes.Add(argFName)
                child.Name = argFName
            Next
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Fills ListView4 with every non-.bak file of the Pro911 folder ("Local") and then of the
    ''' GeoSearch folder ("GeoSearch"), with columns for name, source, last write time, extension
    ''' and size. A file also goes into ListView6 when ListView7, the office cloud list, holds the
    ''' same name, so ListView7 has to be filled first.
    ''' </summary>
    Private Sub GetFilesPro911Field()

        ListView4.Items.Clear()
        ListView6.Items.Clear()

        ' A folder that does not exist, including an empty setting, skips its section without a
        ' message.
        If System.IO.Directory.Exists(txtPro911Folder.Text) Then
            Dim arrFiles2() As String = System.IO.Directory.GetFiles(txtPro911Folder.Text)
            Dim argFName As String = Nothing
            Dim sPath As String = Nothing
            For Each argFile In arrFiles2
                GetFileName(argFile, argFName, sPath)
                ' The .bak test ignores case, so "Layer.BAK" is skipped as well.
                If argFName.ToLower.EndsWith(".bak") Then Continue For
                Dim dtInfo As New System.IO.FileInfo(argFile)

                Dim listItem4 As System.Windows.Forms.ListViewItem = ListView4.Items.Add(argFName)
                listItem4.SubItems.Add("Local")
                listItem4.SubItems.Add(dtInfo.LastWriteTime.ToString)
                ' The extension is the text after the last dot: "map.v2.mxd" gives "mxd", and a
                ' name without a dot, such as "readme", gives the whole name.
                Dim arrExt() As String = argFName.Split(".")
                listItem4.SubItems.Add(arrExt(arrExt.Length - 1))
                listItem4.SubItems.Add(dtInfo.Length)
                listItem4.ImageIndex = 0

                'check to see if it is in cloud
                For Each listItem6 As ListViewItem In ListView7.Items
                    ' Names are compared without case, so local "Map.MXD" matches cloud "map.mxd";
                    ' Exit For stops at the first match, so each local file adds at most one
                    ' ListView6 row.
                    If listItem6.Text.ToLower = argFName.ToLower Then
                        listItem4 = ListView6.Items.Add(argFName)
                        listItem4.SubItems.Add("Local")
                        listItem4.SubItems.Add(dtInfo.LastWriteTime.ToString)
                        arrExt = argFName.Split(".")
                        listItem4.SubItems.Add(arrExt(arrExt.Length - 1))
                        listItem4.SubItems.Add(dtInfo.Length)
                        listItem4.ImageIndex = 0
                        Exit For
                    End If
                Next
            Next
        End If

        ' Same as the Pro911 section and into the same two lists; a name present in both folders
        ' gives two rows that differ only in the source column.
        If System.IO.Directory.Exists(txtGeoSearchFolder.Text) Then
            Dim arrFiles3() As String = System.IO.Directory.GetFiles(txtGeoSearchFolder.Text)
            Dim argFName As String = Nothing
            Dim sPath As String = Nothing
            For Each argFile In arrFiles3
                GetFileName(argFile, argFName, sPath)
                If argFName.ToLower.EndsWith(".bak") Then Continue For
                Dim dtInfo As New System.IO.FileInfo(argFile)

                Dim listItem4 As System.Windows.Forms.ListViewItem = ListView4.Items.Add(argFName)
                listItem4.SubItems.Add("GeoSearch")
                listItem4.SubItems.Add(dtInfo.LastWriteTime.ToString)
                Dim arrExt() As String = argFName.Split(".")
                listItem4.SubItems.Add(arrExt(arrExt.Length - 1))
                listItem4.SubItems.Add(dtInfo.Length)
                listItem4.ImageIndex = 0

                'check to see if it is in cloud
                For Each listItem6 As ListViewItem In ListView7.Items
                    If listItem6.Text.ToLower = argFName.ToLower Then
                        listItem4 = ListView6.Items.Add(argFName)
                        listItem4.SubItems.Add("GeoSearch")
                        listItem4.SubItems.Add(dtInfo.LastWriteTime.ToString)
                        arrExt = argFName.Split(".")
                        listItem4.SubItems.Add(arrExt(arrExt.Length - 1))
                        listItem4.SubItems.Add(dtInfo.Length)
                        listItem4.ImageIndex = 0
                        Exit For
                    End If
                Next
            Next
        End If


    End Sub


    'Create side-by-side listview on form to show all the files in the local subfolder
    '     and allow the user to check Mxd to copy
    Private Sub GetFiles()
        ' The wait cursor is cleared only at the end, so an exception from GetFiles or QueryBlobs
        ' leaves it to the caller's Catch.
        ShowWaitCursor(True)
        'get the files in the folder 
        listView1.Items.Clear()
        ListView2.Items.Clear()
        ' Checkboxes drive every upload, download and delete, and enabling tlCopytoLocal here is
        ' what unlocks downloading after the constructor disabled it.
        ListView2.CheckBoxes = True
        listView1.CheckBoxes = True
        tlCopytoLocal.Enabled = True


        ' An empty local folder path gives an empty array instead of calling GetFiles on "".
        Dim arrFiles() As String = If(m_LocalFolder = "", New String() {}, System.IO.Directory.GetFiles(m_LocalFolder))
        Dim argFName As String = Nothing
        Dim sPath As String = Nothing
        For Each argFile In arrFiles
            GetFileName(argFile, argFName, sPath)

            Dim dtInfo As New System.IO.FileInfo(argFile)
            Dim listItem As System.Windows.Forms.ListViewItem = listView1.Items.Add(argFName)
            listItem.SubItems.Add(dtInfo.LastWriteTime.ToString())
            Dim arrExt() As String = argFName.Split(".")
            listItem.SubItems.Add(arrExt(arrExt.Length - 1))
            listItem.SubItems.Add(dtInfo.Length)
            listItem.ImageIndex = 0
        Next

        ' Cloud times are shown as LastModifiedUtc while local times are local LastWriteTime, so
        ' the two date columns are not in the same zone.
        Dim blbList As List(Of GeoSyncGo.GoCloudBlob) = g_BlobSupport.QueryBlobs(m_CloudFolder)
        ' A Nothing result leaves ListView2 empty, since it was cleared above.
        If Not blbList Is Nothing Then
            For Each blb As GeoSyncGo.GoCloudBlob In blbList
                Dim listItem As System.Windows.Forms.ListViewItem = ListView2.Items.Add(blb.Name)
                listItem.SubItems.Add(blb.Blob.Properties.LastModifiedUtc.ToString())
                listItem.SubItems.Add(blb.Extension)
                listItem.SubItems.Add(blb.Blob.Properties.Length)
                listItem.ImageIndex = 0
            Next
        End If
        ShowWaitCursor(False)
    End Sub


    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Index 1 shows the subfolder tree; any other index shows the file lists. The constructor
        ' sets index 0 and hides the combo.
        If cboCloudType.SelectedIndex = 1 Then
            GetLocalFolders()
        Else
            GetFiles()
        End If
        tlCloudURI.Text = "uri: " & m_CloudFolder
    End Sub

    Private Sub tlStripMapSelected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlStripMapSelected.Click
        If listView1.SelectedItems.Count > 0 Then
            ' The path is built from g_RootWebIDPath and the GeoSearchLayers folder, not from
            ' m_LocalFolder, and only the first selected item is used.
            RaiseEvent MapSelected(g_RootWebIDPath & "\GeoSearchLayers\" & listView1.SelectedItems(0).Text)
        End If
    End Sub

    ''' <summary>
    ''' Uploads the checked local files to m_CloudFolder, then re-lists the cloud, unchecks all
    ''' local items and shows the completion label; the same refresh runs when nothing is checked.
    ''' </summary>
    Private Sub tlDeploy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlDeploy.Click
        Try
            ShowWaitCursor(True)
            ' Lets the wait cursor paint before the upload blocks the UI thread.
            Application.DoEvents()

            Dim lstUploadFiles As New List(Of String)
            For Each listItem As ListViewItem In listView1.CheckedItems
                ' Full paths are built from m_LocalFolder and the item text, so the list must
                ' still show that folder's files.
                lstUploadFiles.Add(CheckforSlash(m_LocalFolder) & listItem.Text)
            Next
            If lstUploadFiles.Count > 0 Then
                ShowWorkingGo(True, "Uploading...")
                ' UploadList returns once the files are up, so the step ends here as it does when
                ' nothing is checked.
                g_BlobSupport.UploadList(m_CloudFolder, lstUploadFiles)
                RefreshCloudList()
                UncheckAllLocal_Click(UncheckAllLocal, New System.EventArgs)
                ShowWaitCursor(False)
                ShowWorkingGo(False, "")
                DisplayMessage()
            Else
                RefreshCloudList()
                UncheckAllLocal_Click(UncheckAllLocal, New System.EventArgs)
                ShowWaitCursor(False)
                DisplayMessage()
            End If
        Catch ex As Exception
            ShowWaitCursor(False)
        End Try

    End Sub

    ''' <summary>
    ''' Shows labProcessComplete and starts the worker with 2000 ms; when the wait ends, the
    ''' completed handler hides the label.
    ''' </summary>
    Private Sub DisplayMessage()
        labProcessComplete.Visible = True
        ' Paints the label before any further blocking work on the UI thread.
        Application.DoEvents()
        ' While the worker is still busy, a second call within the 2000 ms window leaves the
        ' current wait to hide the notice.
        If Not m_msgWorker.IsBusy Then m_msgWorker.RunWorkerAsync(2000)

    End Sub

    ''' <summary>
    ''' Re-lists m_CloudFolder into ListView2. With no Nothing check here, a Nothing result throws
    ''' in the For Each and the empty Catch leaves ListView2 cleared.
    ''' </summary>
    Private Sub RefreshCloudList()
        Try
            Dim fName As String = ""
            ListView2.Items.Clear()
            Dim blbList As List(Of GeoSyncGo.GoCloudBlob) = g_BlobSupport.QueryBlobs(m_CloudFolder)
            For Each blb As GeoSyncGo.GoCloudBlob In blbList
                Dim listItem As System.Windows.Forms.ListViewItem = ListView2.Items.Add(blb.Name)
                listItem.SubItems.Add(blb.Blob.Properties.LastModifiedUtc)
                listItem.SubItems.Add(blb.Extension)
                listItem.SubItems.Add(blb.Blob.Properties.Length)
                listItem.ImageIndex = 0
            Next
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Fills ListView7 from the "office" blob folder; GetFilesPro911Field uses this list to decide
    ''' which local files the office cloud already holds.
    ''' </summary>
    Private Sub GetCloudPro911Office()
        Try
            Dim fName As String = ""
            ListView7.Items.Clear()
            Dim blbList As List(Of GeoSyncGo.GoCloudBlob) = g_BlobSupport.QueryBlobs("office")
            For Each blb As GeoSyncGo.GoCloudBlob In blbList
                Dim listItem As System.Windows.Forms.ListViewItem = ListView7.Items.Add(blb.Name)
                listItem.SubItems.Add(blb.Blob.Properties.LastModifiedUtc)
                listItem.SubItems.Add(blb.Extension)
                listItem.SubItems.Add(blb.Blob.Properties.Length)
                listItem.ImageIndex = 0
            Next
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Fills ListView5 from the given blob folder ("office" in field mode, "field" in office mode);
    ''' butPro911DownloadField_Click downloads its checked items.
    ''' </summary>
    Private Sub GetCloudPro911Field(argFolder As String)
        Try
            Dim fName As String = ""
            ListView5.Items.Clear()
            Dim blbList As List(Of GeoSyncGo.GoCloudBlob) = g_BlobSupport.QueryBlobs(argFolder)
            For Each blb As GeoSyncGo.GoCloudBlob In blbList
                Dim listItem As System.Windows.Forms.ListViewItem = ListView5.Items.Add(blb.Name)
                listItem.SubItems.Add(blb.Blob.Properties.LastModifiedUtc)
                listItem.SubItems.Add(blb.Extension)
                listItem.SubItems.Add(blb.Blob.Properties.Length)
                listItem.ImageIndex = 0
            Next
        Catch ex As Exception
        End Try

    End Sub

    Private Sub CheckAllCloud_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckAllCloud.Click
        For Each listItem As ListViewItem In ListView2.Items
            listItem.Checked = True
        Next
    End Sub

    Private Sub CheckAllLocal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckAllLocal.Click
        For Each listItem As ListViewItem In listView1.Items
            listItem.Checked = True
        Next
    End Sub

    Private Sub UncheckAllCloud_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UncheckAllCloud.Click
        For Each listItem As ListViewItem In ListView2.Items
            listItem.Checked = False
        Next
    End Sub

    ''' <summary>
    ''' tlDeploy_Click also calls this directly after every upload attempt.
    ''' </summary>
    Private Sub UncheckAllLocal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UncheckAllLocal.Click
        For Each listItem As ListViewItem In listView1.Items
            listItem.Checked = False
        Next
    End Sub

    ''' <summary>
    ''' Deletes each checked name from m_CloudFolder and re-lists the cloud. There is no Try here,
    ''' so an exception from DeleteBlob leaves the handler before the refresh and the message.
    ''' </summary>
    Private Sub DeleteCheckFilesCloud_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteCheckFilesCloud.Click
        ShowWaitCursor(True)
        Application.DoEvents()
        For Each listItem As ListViewItem In ListView2.CheckedItems
            g_BlobSupport.DeleteBlob(m_CloudFolder, listItem.Text)
        Next
        RefreshCloudList()
        ShowWaitCursor(False)
        MessageBox.Show("Checked files deleted", "GeoSync Go", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Deletes the checked files from m_LocalFolder, then reloads the view that cboCloudType
    ''' selects, as Button1_Click does.
    ''' </summary>
    Private Sub DeleteCheckLocal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteCheckLocal.Click
        ShowWaitCursor(True)
        Application.DoEvents()
        For Each listItem As ListViewItem In listView1.CheckedItems
            DeleteFile2(CheckforSlash(m_LocalFolder) & listItem.Text)
        Next
        If cboCloudType.SelectedIndex = 1 Then
            GetLocalFolders()
        Else
            GetFiles()
        End If
        ShowWaitCursor(False)
        MessageBox.Show("Checked files deleted", "GeoSync Go", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Downloads the checked cloud names into m_LocalFolder. When files are sent, the notice is not
    ''' cleared here; m_Blob_DownloadComplete, raised on m_Blob (set from g_BlobSupport), deletes
    ''' those blobs, re-lists and clears it.
    ''' </summary>
    Private Sub tlCopytoLocal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlCopytoLocal.Click
        Try
            ShowWaitCursor(True)
            ShowWorkingGo(True, "Downloading...")
            Application.DoEvents()
            Dim lstDownloadFiles As New List(Of String)
            For Each listItem As ListViewItem In ListView2.CheckedItems
                lstDownloadFiles.Add(listItem.Text)
            Next
            If lstDownloadFiles.Count > 0 Then
                g_BlobSupport.DownloadList(m_CloudFolder, lstDownloadFiles, CheckforSlash(m_LocalFolder))
            Else
                ShowWorkingGo(False, "")
                DisplayMessage()
            End If

        Catch ex As Exception
            ShowWaitCursor(False)
            ShowWorkingGo(False, "")
            MessageBox.Show(ex.Message, "GeoSync Go", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Copies files picked in a dialog into the selected local folder, then reloads the view and
    ''' shows the completion label.
    ''' </summary>
    Private Sub tlImporttoLocal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlImporttoLocal.Click
        Try
            Dim openFile1 As New OpenFileDialog()

            ' Re-read from the combo, so the copy goes to the folder currently shown in it.
            m_LocalFolder = cboFolder.SelectedItem
            ' Pro911 support sessions start the dialog in the data path read from the Pro911 INI
            ' section; all other cases start in g_RootData.
            If g_IsSupport And g_SupportObj.Type.ToLower = "pro911" Then
                openFile1.InitialDirectory = ReadINI("C:\_xgpersonallayers\common\GSPro911Tools\GSPro911.ini", "[DEFAULTDATAPATH]")
            Else
                openFile1.InitialDirectory = g_RootData
            End If

            ShowWaitCursor(True)
            With openFile1
                .Filter = "All files (*.*)|*.*"
                .FilterIndex = 1
                .Title = "Select Files to Copy"
                .Multiselect = True
            End With


            ' Any result other than Cancel copies the selected files.
            If Not (openFile1.ShowDialog() = DialogResult.Cancel) Then
                Dim file1 As String = Nothing
                Dim fName As String = Nothing
                Dim sPath As String = Nothing

                For Each file1 In openFile1.FileNames
                    GetFileName(file1, fName, sPath)
                    ' The target is m_LocalFolder plus the bare file name, and the True argument
                    ' overwrites a local file of the same name.
                    System.IO.File.Copy(file1, CheckforSlash(m_LocalFolder) & fName, True)
                Next
            End If
            openFile1.Dispose()
            openFile1 = Nothing

            If cboCloudType.SelectedIndex = 1 Then
                GetLocalFolders()
            Else
                GetFiles()
            End If
            ShowWaitCursor(False)
            DisplayMessage()
        Catch ex As Exception
            ShowWaitCursor(False)
        End Try

    End Sub

    '*************************************************************************************
    Private Sub m_msgWorker_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles m_msgWorker.DoWork
        ' Runs on the worker thread and loops until the elapsed time reaches the argument, 2000 ms
        ' from DisplayMessage; the UI thread is not held during the wait.
        Dim t As New Stopwatch
        t.Start()
        'Do some time-consuming work on this thread.
        While t.ElapsedMilliseconds < e.Argument
        End While
        t.Stop()
        t = Nothing
    End Sub

    Private Sub m_msgWorker_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles m_msgWorker.RunWorkerCompleted
        ' Raised when the wait ends, hiding the label that DisplayMessage showed.
        labProcessComplete.Visible = False
    End Sub

    ''' <summary>
    ''' Creates the two exchange folders under g_RootData and offers them in cboFolder in this
    ''' order, so Load's index 0 picks toIxtaVik.
    ''' </summary>
    Public Sub New()


        ' This call is required by the designer.
        InitializeComponent()

        CreateFolder(CheckforSlash(g_RootData) & "toIxtaVik")
        cboFolder.Items.Add(CheckforSlash(g_RootData) & "toIxtaVik")
        CreateFolder(CheckforSlash(g_RootData) & "fromIxtaVik")
        cboFolder.Items.Add(CheckforSlash(g_RootData) & "fromIxtaVik")
        cboCloudType.SelectedIndex = 0
        tlCopytoLocal.Enabled = False

        ' Hides the tree panels and the cloud-type combo, so the side-by-side file lists are the
        ' only view.
        SplitContainer2.Panel1Collapsed = True
        SplitContainer3.Panel1Collapsed = True
        cboCloudType.Visible = False

        'Add any initialization after the InitializeComponent() call.
        If g_IsSupport Then
            ' The cloud folder is the project id plus "/b": project "P1" gives "P1/b", from the
            ' support object in a support session and from the device otherwise.
            m_CloudFolder = g_SupportObj.Project & "/b"
        Else
            m_CloudFolder = g_SupportDevice.GoProjectID & "/b"
        End If

        ' The combo and Button2 are disabled, so the local folder stays the one Load selects.
        cboFolder.Enabled = False
        Button2.Enabled = False

        tlCloudURI.Text = "uri: " & m_CloudFolder

    End Sub

    ''' <summary>
    ''' Disables the whole split area; m_Blob_DownloadComplete turns it back on in the general
    ''' branch.
    ''' </summary>
    Private Sub DisableForm()
        SplitContainer1.Enabled = False

    End Sub

    ''' <summary>
    ''' Fills the screen once the form is shown: the local folder (the first of the combo), its
    ''' subfolders, the local and cloud file lists, and the messages. Without a support connection
    ''' the cloud list stays empty.
    ''' </summary>
    Private Sub frmSupport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' Index 0 exists only because the constructor added the two folders.
            cboFolder.SelectedIndex = 0
            m_LocalFolder = cboFolder.SelectedItem
            GetLocalFolders()
            GetFiles()
        Catch ex As Exception
            ShowWaitCursor(False)
        End Try
        ' Outside the Try, so messages load even when the file lists fail.
        GetMessages()
    End Sub

    ''' <summary>
    ''' The message worker and the support service are let go, so neither reaches the closed form;
    ''' a working notice still up is taken down.
    ''' </summary>
    Private Sub frmSupport_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            m_msgWorker.Dispose()
            m_msgWorker = Nothing
            ' Setting a WithEvents field to Nothing removes its DownloadComplete handler, so a
            ' download finishing later does not reach this form.
            m_Blob = Nothing
            ShowWorkingGo(False, "")
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Pro911 field: the local Pro911 and GeoSearch folders saved at the support sign-in, the
    ''' office cloud files, the local files (those the office cloud also holds below them), and the
    ''' office files the field can download.
    ''' </summary>
    Friend Sub LoadPro911Field()
        LoadPro911Folders()
        GetCloudPro911Office()
        ' Must follow GetCloudPro911Office, which fills ListView7 with the office names this step
        ' matches against, and LoadPro911Folders, which sets the folder text boxes it reads.
        GetFilesPro911Field()
        GetCloudPro911Field("office")
    End Sub

    ''' <summary>
    ''' Pro911 office: the same local lists, and the files the field units put in the cloud, which
    ''' the office downloads (and then removes from the cloud).
    ''' </summary>
    Friend Sub LoadPro911Office()
        LoadPro911Folders()
        GetCloudPro911Office()
        GetFilesPro911Field()
        GetCloudPro911Field("field")
    End Sub

    ''' <summary>
    ''' Reads the saved startup settings for the application; any setting that is missing comes back
    ''' as "", and the file listing then skips that folder.
    ''' </summary>
    Private Sub LoadPro911Folders()
        m_LocalRoot = GetSetting("GeoSyncGo", "Startup", "LocalRootFolder", "")
        m_LocalSearchEngine = GetSetting("GeoSyncGo", "Startup", "LocalGeoSearchFolder", "")
        txtPro911Folder.Text = GetSetting("GeoSyncGo", "Startup", "LocalUploadFolder", "")
        txtGeoSearchFolder.Text = m_LocalSearchEngine
    End Sub

    ''' <summary>
    ''' Downloads the checked cloud files (office files for the field, field files for the office)
    ''' into the Pro911 folder; m_Blob_DownloadComplete ends the step.
    ''' </summary>
    Private Sub butPro911DownloadField_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butPro911DownloadField.Click
        Try
            Dim lstDownloadFiles As New List(Of String)
            For Each listItem5 As ListViewItem In ListView5.CheckedItems
                lstDownloadFiles.Add(listItem5.Text)
            Next
            ' With nothing checked, the handler leaves before changing any control.
            If lstDownloadFiles.Count = 0 Then Exit Sub
            Dim sFolder As String = "office"
            ' The source folder is "office" unless the support type is "office" (in any case):
            ' "Office" lowers to "office" and selects "field".
            If g_SupportObj.Type.ToLower = "office" Then sFolder = "field"
            ShowWaitCursor(True)
            ShowWorkingGo(True, "Downloading...")
            ' The progress bar replaces the status label, and the list and button stay disabled
            ' until m_Blob_DownloadComplete turns them back on.
            Label4.Visible = False
            pbarUpload.Visible = True
            ListView5.Enabled = False
            butPro911DownloadField.Enabled = False
            g_BlobSupport.DownloadList(sFolder, lstDownloadFiles, CheckforSlash(txtPro911Folder.Text))
        Catch ex As Exception
            pbarUpload.Visible = False
            ListView5.Enabled = True
            butPro911DownloadField.Enabled = True
            ShowWaitCursor(False)
            ShowWorkingGo(False, "")
        End Try
    End Sub


    'On download complete, Refresh Cloud display list and display completion message
    Private Sub m_Blob_DownloadComplete() Handles m_Blob.DownloadComplete
        ' Pro911 field and office sessions take this branch; every other support type goes to the
        ' general side-by-side branch.
        If g_SupportObj.Type.ToLower = "field" Or g_SupportObj.Type.ToLower = "office" Then

            If g_SupportObj.Type.ToLower = "office" Then
                ' The office removes the downloaded field blobs using the checkboxes still set on
                ' ListView5; they are cleared only further down, so this loop must come first.
                For Each listItem5 As ListViewItem In ListView5.Items
                    If listItem5.Checked Then
                        g_BlobSupport.DeleteBlob("field", listItem5.Text)
                    End If
                Next
                ' Re-lists the field folder so the deleted blobs disappear from ListView5.
                GetCloudPro911Field("field")
            End If

            pbarUpload.Visible = False
            Label4.Text = "Download Complete"
            Label4.Visible = True
            ListView5.Enabled = True
            butPro911DownloadField.Enabled = True
            For Each listItem5 As ListViewItem In ListView5.Items
                listItem5.Checked = False
            Next
            ShowWaitCursor(False)
            ShowWorkingGo(False, "")
        Else
            'Delete old file from Cloud if was part of an update process
            For Each listItem As ListViewItem In ListView2.CheckedItems
                ' Deletes the downloaded files from m_CloudFolder while ListView2 still holds the
                ' checks; GetFiles below clears the list and would lose them.
                m_Blob.DeleteBlob(m_CloudFolder, listItem.Text)
            Next
            'Then display the list so that it can be updated and checkbox will be unchecked.
            GetFiles()
            ' Turns the split area back on after DisableForm.
            SplitContainer1.Enabled = True

            ShowWorkingGo(False, "Downloading...")
            Dim goPostEnt As New GeoSyncGo.GoPostEntity
            DisplayMessage()
        End If

    End Sub


    'END GeoSync Go SUPPORT
End Class
