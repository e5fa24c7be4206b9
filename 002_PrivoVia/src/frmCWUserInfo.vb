''' <summary>
''' The database sign-in of the account's projects: user (TextBox1), password (TextBox2) and server
''' name (TextBox3), for the ODBC connection SetOdbc names. The caller has read the stored user and
''' password into g_CWUser/g_CWPwd and sets TextBox3; on OK (Cancel False) it stores the three values.
''' </summary>
Public Class frmCWUserInfo

    Public Cancel As Boolean = True
    Private m_ODBC As ODBCConnection

    ''' <summary>
    ''' The connection the sign-in is for (the account's "gsgo cloud connection" when it has one).
    ''' </summary>
    Friend Sub SetOdbc(ByVal argODBC As ODBCConnection)
        m_ODBC = argODBC
        If m_ODBC.Name Is Nothing OrElse m_ODBC.Name = "" Then
            lblConnection.Text = "Connection: (none)"
        Else
            lblConnection.Text = "Connection: " & m_ODBC.Name & " (DSN=" & m_ODBC.DSN & ")"
        End If
    End Sub

    Private Sub frmCWUserInfo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TextBox1.Text = g_CWUser
        TextBox2.Text = g_CWPwd
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Cancel = False
        Me.Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Cancel = True
        Me.Close()
    End Sub

End Class
