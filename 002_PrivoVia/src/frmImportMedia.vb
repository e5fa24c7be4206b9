''' <summary>
''' Lets the user choose a field source folder and a master folder, saves both with SaveSetting, and
''' runs an import through one clsImportMedia object. Saved paths are read back when the form is
''' built, so the last choices reappear. While the import runs the form locks its inputs;
''' ProgressPCT events drive the progress bar, and the ProcessComplete event unlocks the inputs
''' again.
''' </summary>
Public Class frmImportMedia

    ''' <summary>
    ''' WithEvents binds the ProgressPCT and ProcessComplete handlers below, and this single
    ''' instance is reused for every import started from the form.
    ''' </summary>
    Private WithEvents m_ObjImport As New clsImportMedia


    Private Sub butFieldPath_Click(sender As System.Object, e As System.EventArgs) Handles butFieldPath.Click

        Dim FBD As New FolderBrowserDialog

        ' Only Cancel counts as no choice; any other result is stored immediately.
        If (FBD.ShowDialog() <> Windows.Forms.DialogResult.Cancel) Then
            Me.txtFieldSource.Text = FBD.SelectedPath
            SaveSetting("GeoSyncGo", "Linked Media", "FieldSourcePath", Me.txtFieldSource.Text)

        End If
        FBD.Dispose()
        FBD = Nothing

    End Sub


    Private Sub butMasterPath_Click(sender As System.Object, e As System.EventArgs) Handles butMasterPath.Click


        Dim FBD As New FolderBrowserDialog

        If (FBD.ShowDialog() <> Windows.Forms.DialogResult.Cancel) Then
            Me.txtMasterPath.Text = FBD.SelectedPath
            SaveSetting("GeoSyncGo", "Linked Media", "MasterSourcePath", Me.txtMasterPath.Text)

        End If
        FBD.Dispose()
        FBD = Nothing


    End Sub

    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.txtFieldSource.Text = GetSetting("GeoSyncGo", "Linked Media", "FieldSourcePath", "")
        ' When no master path was saved, it falls back to g_RootMediaMapFolder; the field path
        ' falls back to empty.
        Me.txtMasterPath.Text = GetSetting("GeoSyncGo", "Linked Media", "MasterSourcePath", modGeoSyncGo.g_RootMediaMapFolder)

    End Sub

   
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click

        ' Inputs stay disabled until ProcessComplete fires.
        Button1.Enabled = False
        radAdd.Enabled = False
        radUpdate.Enabled = False
        chkDeleteField.Enabled = False
        txtFieldSource.Enabled = False
        txtMasterPath.Enabled = False

        With m_ObjImport

            .MasterFolder = Me.txtMasterPath.Text
            ' The project ID and a media subfolder are appended, so the user picks the folder
            ' above each project folder.
            .FieldFolder = CheckforSlash(Me.txtFieldSource.Text) & g_GoProject.GoProjectID & "\media"

            .ImportMedia()

        End With


    End Sub

    Private Sub m_ObjImport_ProcessComplete() Handles m_ObjImport.ProcessComplete

        modGeoSyncGo.ShowWaitCursor(False)


        Button1.Enabled = True
        radAdd.Enabled = True
        radUpdate.Enabled = True
        chkDeleteField.Enabled = True
        txtFieldSource.Enabled = True
        txtMasterPath.Enabled = True

    End Sub


    Private Sub m_ObjImport_ProgressPCT(argPCT As Integer, argVisible As Boolean) Handles m_ObjImport.ProgressPCT
        ' Value must lie within the bar's Minimum and Maximum, or the assignment throws.
        Me.ProgressBar1.Value = argPCT
        Me.ProgressBar1.Visible = argVisible


    End Sub


    Private Sub Label1_Click(sender As System.Object, e As System.EventArgs) Handles Label1.Click

    End Sub

    Private Sub txtFieldSource_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtFieldSource.TextChanged

    End Sub
End Class
