''' <summary>
''' Asks for a new workflow column: its name (txtColname), type (ComboBox1: the type names
''' clsWorkFlows.AddField and the views know) and, for text, its width (txtWidth). Cancel stays
''' True unless OK closes the dialog with a name and, for text, a numeric width.
''' </summary>
Friend Class frmAddColumn

    Private m_Cancel As Boolean = True

    Friend ReadOnly Property Cancel() As Boolean
        Get
            Return m_Cancel
        End Get
    End Property

    Private Sub frmAddColumn_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        If ComboBox1.SelectedIndex < 0 Then ComboBox1.SelectedIndex = 0
    End Sub

    ''' <summary>Only text columns have a width.</summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        txtWidth.Enabled = (ComboBox1.Text.ToLower = "string")
        If Not txtWidth.Enabled Then txtWidth.Text = ""
        If txtWidth.Enabled AndAlso txtWidth.Text = "" Then txtWidth.Text = "50"
    End Sub

    Private Sub butOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butOK.Click
        If txtColname.Text.Trim = "" Then
            MsgBox("Enter a column name.")
            Exit Sub
        End If
        If txtWidth.Enabled AndAlso Not IsNumeric(txtWidth.Text) Then
            MsgBox("Enter the column width as a number.")
            Exit Sub
        End If
        m_Cancel = False
        Me.Close()
    End Sub

    Private Sub butCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butCancel.Click
        m_Cancel = True
        Me.Close()
    End Sub

End Class
