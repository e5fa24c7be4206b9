''' <summary>
''' Asks for an ODBC connection: a stored connection name or "User" (ComboBox2), the DSN (txtDSN),
''' user id (TextBox1), password (TextBox2) and which objects to list (ComboBox1: "Views", "Tables",
''' or both). Public, with Public controls, so 002 uses the same dialog. Cancel stays True unless OK
''' is pressed.
''' </summary>
Public Class frmODBC

    Public Cancel As Boolean = True

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        ComboBox1.SelectedIndex = 2
    End Sub

    Private Sub frmODBC_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A caller that only filled the list gets its first entry, "User", selected.
        If ComboBox2.SelectedIndex < 0 AndAlso ComboBox2.Text = "" AndAlso ComboBox2.Items.Count > 0 Then ComboBox2.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' A stored connection fills DSN, user id and password from the list the host handed over
    ''' (Form1.ODBCListAdd); "User" or a name not in the list leaves them for the user to type.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
        If g_ODBCList Is Nothing Then Exit Sub
        For Each conn As ODBCConnection In g_ODBCList
            If conn.Name = ComboBox2.Text Then
                txtDSN.Text = conn.DSN
                TextBox1.Text = conn.UID
                TextBox2.Text = conn.PWD
                Exit For
            End If
        Next
    End Sub

    Private Sub butOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOK.Click
        Cancel = False
        Me.Close()
    End Sub

    Private Sub butCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCancel.Click
        Cancel = True
        Me.Close()
    End Sub

End Class
