''' <summary>
''' Asks the admin tool (frmManageContainers.butAdd_Click) for a new account: TextBox1 the account's
''' ID (GoUID, also the name of its cloud container; a new one is offered) and TextBox2 its WebID
''' (the e-mail the user signs in with). Closed any way but OK, both boxes are left empty, so the
''' caller adds nothing.
''' </summary>
Friend Class frmIDMaker

    Private m_OK As Boolean = False

    Private Sub frmIDMaker_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        If TextBox1.Text = "" Then butNewID_Click(butNewID, EventArgs.Empty)
    End Sub

    ''' <summary>A container name: lower-case letters, digits and hyphens.</summary>
    Private Sub butNewID_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butNewID.Click
        TextBox1.Text = Guid.NewGuid.ToString
    End Sub

    Private Sub butOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butOK.Click
        TextBox1.Text = TextBox1.Text.Trim.ToLower
        TextBox2.Text = TextBox2.Text.Trim
        If TextBox1.Text = "" Or TextBox2.Text = "" Then
            MsgBox("Enter the account ID and its WebID.")
            Exit Sub
        End If
        m_OK = True
        Me.Close()
    End Sub

    Private Sub butCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butCancel.Click
        Me.Close()
    End Sub

    Private Sub frmIDMaker_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        If Not m_OK Then
            TextBox1.Text = ""
            TextBox2.Text = ""
        End If
    End Sub

End Class
