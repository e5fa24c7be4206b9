''' <summary>
''' The program's pick list. The caller fills ListBox1 (or, for a pick of several checked entries,
''' hides ListBox1 and fills CheckedListBox1), sets the title and the selection mode, shows it with
''' ShowDialog and reads the selection back. Cancel stays True unless OK (Button2) is pressed or an
''' entry is double-clicked.
''' </summary>
Public Class frmPickTable

    Public Cancel As Boolean = True

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Cancel = False
        Me.Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Cancel = True
        Me.Close()
    End Sub

    Private Sub ListBox1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.DoubleClick
        If ListBox1.SelectedIndex >= 0 AndAlso Button2.Enabled Then Button2.PerformClick()
    End Sub

End Class
