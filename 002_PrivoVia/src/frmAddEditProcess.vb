''' <summary>
''' Shows a workflow's update process: the process name and the inspection view it copies from
''' into the feature view, whether it runs (chkProcessActive) and whether it also moves the feature
''' to the inspection's location (chkXYUpdate). The caller fills the boxes and saves the two flags
''' when Cancel is False.
''' </summary>
Friend Class frmAddEditProcess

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
