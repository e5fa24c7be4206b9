''' <summary>
''' Shows a table for a row to be picked. The caller binds DataGridView1.DataSource, shows it with
''' ShowDialog and reads DataGridView1.CurrentRow. Cancel stays True unless OK (Button2) is pressed or
''' a row is double-clicked.
''' </summary>
Public Class frmGrid

    Public Cancel As Boolean = True

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' A table with no rows has no current row to hand back.
        If DataGridView1.CurrentRow Is Nothing Then Exit Sub
        Cancel = False
        Me.Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Cancel = True
        Me.Close()
    End Sub

    Private Sub DataGridView1_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        If e.RowIndex >= 0 Then Button2.PerformClick()
    End Sub

End Class
