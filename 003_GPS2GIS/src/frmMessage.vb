''' <summary>
''' Shows a message in label1. Button2 (OK, or Yes) leaves Cancel False; Button1 (Cancel, or No),
''' Esc and closing the window set it True. Public, with Public controls, so 002 uses the same dialog.
''' </summary>
Public Class frmMessage

    Public Cancel As Boolean = True

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Cancel = False
        Me.Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Cancel = True
        Me.Close()
    End Sub

End Class
