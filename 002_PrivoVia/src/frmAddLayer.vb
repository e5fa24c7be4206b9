''' <summary>
''' Asks for the name of a new SQL GIS layer (frmGISSpatial's Add). Cancel stays True unless OK
''' closes the dialog; the caller checks the name itself.
''' </summary>
Friend Class frmAddLayer

    Private m_Cancel As Boolean = True

    Friend ReadOnly Property Cancel() As Boolean
        Get
            Return m_Cancel
        End Get
    End Property

    Private Sub butOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butOK.Click
        m_Cancel = False
        Me.Close()
    End Sub

    Private Sub butCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butCancel.Click
        m_Cancel = True
        Me.Close()
    End Sub

End Class
