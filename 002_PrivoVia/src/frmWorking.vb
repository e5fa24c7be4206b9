''' <summary>
''' The "working" notice that frmDesktop.ShowWorking and Form1.ShowWorking show over their shell
''' while a long step runs. The caller sets Label1's text, the border and the position, shows it with
''' Show (not ShowDialog) and closes it when the step ends.
''' </summary>
Public Class frmWorking

End Class
