''' <summary>
''' Opens the dashboard in its own window for 002's Form1 (EM and MS4 dashboard menus). FormClosed
''' tells the owner that the window is gone.
''' </summary>
Public Class GsDashboardClass

    Public Event FormClosed()

    Private WithEvents m_Form As frmDashboard

    Public Sub StartDashboard(ByVal argWebID As String, ByVal argCS As String)
        m_Form = New frmDashboard
        m_Form.GetMainPanel(argWebID, argCS)
        m_Form.Show()
    End Sub

    Private Sub m_Form_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles m_Form.FormClosed
        m_Form = Nothing
        RaiseEvent FormClosed()
    End Sub

End Class
