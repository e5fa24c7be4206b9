''' <summary>
''' Asks frmProjectShares.butAddShare_Click whom to share a project with: TextBox1 the WebID
''' (e-mail) of the other account. Cancel stays True unless OK closes the dialog with one.
''' </summary>
Friend Class frmSharedWith

    Private m_Cancel As Boolean = True

    Friend ReadOnly Property Cancel() As Boolean
        Get
            Return m_Cancel
        End Get
    End Property

    Private Sub butOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butOK.Click
        TextBox1.Text = TextBox1.Text.Trim
        If TextBox1.Text = "" Then
            MsgBox("Enter the WebID (e-mail) to share with.")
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
