''' <summary>
''' Lets the user choose map database files and run an export or import through a clsExportImportMap
''' instance, with a progress bar and buttons that clear its output folders. SetType must run first,
''' because it sets m_Type, which decides the direction for every button. Any value other than
''' "export", including the initial empty string, takes the import branch. SetType fills the
''' checklist with .mdf names from a GISDatabases folder, and butRun passes the checked names plus
''' three checkbox flags to Export or Import. The chosen export folder is kept in application
''' settings and restored in New.
''' </summary>
Public Class frmExportImportMap
    ''' <summary>
    ''' Declared WithEvents so obj_Progress can handle the Progress event raised during Export and
    ''' Import.
    ''' </summary>
    Private WithEvents obj As New clsExportImportMap
    ''' <summary>
    ''' Stays "" until SetType runs, and code only ever compares it with "export".
    ''' </summary>
    Private m_Type As String = ""

    Friend Sub SetType(ByVal argIsExport As Boolean)
        Dim strDatabasePath As String

        Dim arrFileNames() As String
        Dim strFileName As String
        Dim strShortName As String
        Dim strFolder As String

        If argIsExport = True Then
            m_Type = "export"
            Me.Text = "Export Map Files..."
            butRun.Text = "Export"

            ' In export mode the candidate files are listed from the folder returned by
            ' GetImportFolder, and in import mode from GetExportFolder.
            strDatabasePath = obj.GetImportFolder()

            If IO.Directory.Exists(CheckforSlash(strDatabasePath) & "GISDatabases") = True Then
                ' Any exception while listing is swallowed, so the checklist may end up empty or
                ' partly filled.
                Try
                    arrFileNames = IO.Directory.GetFiles(CheckforSlash(strDatabasePath) & "GISDatabases", "*.mdf")
                    For Each strFileName In arrFileNames
                        GetFileName(strFileName, strShortName, strFolder)
                        ' The list is not cleared first, so a second SetType call appends the
                        ' names again.
                        CheckedListBox1.Items.Add(strShortName)
                    Next
                Catch ex As Exception

                End Try
            End If
        Else
            m_Type = "import"
            Me.Text = "Import Map Files"
            butRun.Text = "Import"

            strDatabasePath = obj.GetExportFolder()
            If IO.Directory.Exists(CheckforSlash(strDatabasePath) & "GISDatabases") = True Then
                Try
                    arrFileNames = IO.Directory.GetFiles(CheckforSlash(strDatabasePath) & "GISDatabases", "*.mdf")
                    For Each strFileName In arrFileNames
                        GetFileName(strFileName, strShortName, strFolder)
                        CheckedListBox1.Items.Add(strShortName)
                    Next
                Catch ex As Exception

                End Try
            End If
        End If

    End Sub

    Private Sub butFieldPath_Click(sender As System.Object, e As System.EventArgs) Handles butFieldPath.Click

        Dim FolderBrowser As New FolderBrowserDialog

        ' Any result other than Cancel stores the path, saved under the same key that New reads
        ' back.
        If FolderBrowser.ShowDialog <> Windows.Forms.DialogResult.Cancel Then
            txtFieldSource.Text = FolderBrowser.SelectedPath
            SaveSetting("GeoSyncGo", "ExportImportMap", "ExportFolder", txtFieldSource.Text)
        End If
        FolderBrowser.Dispose()
        FolderBrowser = Nothing

    End Sub

    ''' <summary>
    ''' Restores the last chosen export folder, or an empty box when none was saved.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        txtFieldSource.Text = GetSetting("GeoSyncGo", "ExportImportMap", "ExportFolder", "")

    End Sub

    Private Sub butRun_Click(sender As System.Object, e As System.EventArgs) Handles butRun.Click

        Dim Layers As List(Of String)
        Dim Layer As Object
        Dim LayersDB As List(Of String)
        Dim LayerDB As Object

        ProgressBar1.Value = 0
        ' The button is disabled for the run because obj_Progress calls DoEvents, which would
        ' otherwise let a second click start another run inside the first.
        butRun.Enabled = False
        Me.Cursor = Cursors.WaitCursor

        If m_Type = "export" Then
            Layers = New List(Of String)

            ' Each checked entry's text becomes a layer name in the order shown.
            For Each Layer In CheckedListBox1.CheckedItems
                Layers.Add(CStr(Layer))
            Next

            obj.Export(chkXMLLayers.Checked, chkBaseLayers.Checked, chkLocalDBs.Checked, Layers)
        Else
            LayersDB = New List(Of String)

            For Each LayerDB In CheckedListBox1.CheckedItems
                LayersDB.Add(CStr(LayerDB))
            Next

            obj.Import(chkXMLLayers.Checked, chkBaseLayers.Checked, chkLocalDBs.Checked, LayersDB)
        End If

        butRun.Enabled = True
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' The value is assigned directly, so it must lie within the bar's Minimum to Maximum range (0
    ''' to 100 by default). Refresh and DoEvents repaint the form while the UI thread is busy in
    ''' Export or Import.
    ''' </summary>
    Private Sub obj_Progress(ByVal argPercent As Integer) Handles obj.Progress
        ProgressBar1.Value = argPercent
        ProgressBar1.Refresh()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Clears the per-project GeoSearchLayers folder, built as folder, then GoProjectID, then
    ''' \GeoSearchLayers. The export folder is used in export mode and the import folder otherwise,
    ''' and nothing happens if the folder does not exist.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Dim strPath As String

        If m_Type = "export" Then
            strPath = obj.GetExportFolder()

            strPath = CheckforSlash(strPath) & g_GoProject.GoProjectID & "\GeoSearchLayers"
            If IO.Directory.Exists(strPath) Then
                ClearFolder(strPath)
            End If
        Else
            strPath = obj.GetImportFolder()

            strPath = CheckforSlash(strPath) & g_GoProject.GoProjectID & "\GeoSearchLayers"
            If IO.Directory.Exists(strPath) Then
                ClearFolder(strPath)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same pattern as Button1_Click, but for the per-project SQLLayers folder.
    ''' </summary>
    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        Dim strPath As String

        If m_Type = "export" Then
            strPath = obj.GetExportFolder()

            strPath = CheckforSlash(strPath) & g_GoProject.GoProjectID & "\SQLLayers"
            If IO.Directory.Exists(strPath) Then
                ClearFolder(strPath)
            End If
        Else
            strPath = obj.GetImportFolder()

            strPath = CheckforSlash(strPath) & g_GoProject.GoProjectID & "\SQLLayers"
            If IO.Directory.Exists(strPath) Then
                ClearFolder(strPath)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clears the shared GISDatabases folder, which is not per project, under the folder for the
    ''' current mode.
    ''' </summary>
    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        Dim strPath As String

        If m_Type = "export" Then
            strPath = obj.GetExportFolder()

            strPath = CheckforSlash(strPath) & "GISDatabases"
            If IO.Directory.Exists(strPath) Then
                ClearFolder(strPath)
            End If
        Else
            strPath = obj.GetImportFolder()

            strPath = CheckforSlash(strPath) & "GISDatabases"
            If IO.Directory.Exists(strPath) Then
                ClearFolder(strPath)
            End If
        End If
    End Sub
End Class
