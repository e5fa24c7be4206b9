''' <summary>
''' Picks a file in one folder: Type "open" takes a listed file, Type "save" a listed file or a new
''' name typed below the list. SelectedFile is the full path; Cancel stays True unless OK is pressed
''' with a file chosen.
''' </summary>
Friend Class frmPickFile

    Public Type As String = "open"
    Public Cancel As Boolean = True
    Public SelectedFile As String = ""
    Private m_Folder As String = ""

    ''' <summary>
    ''' Lists the files of argFolder by name.
    ''' </summary>
    Public Sub LoadFiles(ByVal argFolder As String)
        m_Folder = argFolder
        ListBox1.Items.Clear()
        Try
            For Each f As String In System.IO.Directory.GetFiles(argFolder)
                ListBox1.Items.Add(System.IO.Path.GetFileName(f))
            Next
        Catch ex As Exception
        End Try
    End Sub

    Private Sub frmPickFile_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Type.ToLower = "save" Then
            Me.Text = "Save Field Map"
            txtFileName.Enabled = True
        Else
            Me.Text = "Open Field Map"
            txtFileName.Enabled = False
        End If
    End Sub

    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        If ListBox1.SelectedIndex >= 0 Then txtFileName.Text = ListBox1.SelectedItem.ToString
    End Sub

    Private Sub ListBox1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.DoubleClick
        butOK.PerformClick()
    End Sub

    Private Sub butOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOK.Click
        Dim sName As String = txtFileName.Text.Trim
        If sName = "" Then Exit Sub
        If Type.ToLower <> "save" AndAlso Not ListBox1.Items.Contains(sName) Then Exit Sub
        SelectedFile = CheckforSlash(m_Folder) & sName
        Cancel = False
        Me.Close()
    End Sub

    Private Sub butCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCancel.Click
        Cancel = True
        Me.Close()
    End Sub

End Class
