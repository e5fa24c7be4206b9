''' <summary>
''' Asked once, when a new account gets its default project (CreateDefaultProject): the project's
''' description (TextBox1) and where its data lives: this computer's local database (RadioButton1),
''' an SQL server (RadioButton2, server name in TextBox2, signed in with TextBox3/TextBox4), or the
''' GeoSync Go cloud database (RadioButton3). For a server, OK puts its user and password in
''' g_CWUser/g_CWPwd, which CreateDefaultProject stores with the server name.
''' </summary>
Public Class frmSetDefaultProject

    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged
        TextBox2.Enabled = RadioButton2.Checked
        TextBox3.Enabled = RadioButton2.Checked
        TextBox4.Enabled = RadioButton2.Checked
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If RadioButton2.Checked Then
            If TextBox2.Text.Trim = "" Then
                TextBox2.Focus()
                Exit Sub
            End If
            g_CWUser = TextBox3.Text
            g_CWPwd = TextBox4.Text
        End If
        Me.Close()
    End Sub

End Class
