''' <summary>
''' Sends this computer's device ID (frmLogon's Notification link) by e-mail to the project
''' manager, who adds the device to a project. The mail goes through SendEmail.
''' </summary>
Public Class frmSendDeviceID

    Private Sub frmSendDeviceID_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        txtMessage.Text = "Please add this device to the project." & vbCrLf & _
            "Computer: " & My.Computer.Name & vbCrLf & _
            "Device ID: " & txtDeviceID.Text
    End Sub

    Private Sub butSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSend.Click
        Try
            ShowWaitCursor(True)
            SendEmail("GeoSync GO Device ID " & txtDeviceID.Text, txtTo.Text.Trim, txtFrom.Text.Trim, txtMessage.Text)
            ShowWaitCursor(False)
            labStatus.Text = "Device ID sent."
        Catch ex As Exception
            ShowWaitCursor(False)
            labStatus.Text = "Not sent: " & ex.Message
        End Try
    End Sub

    Private Sub butClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butClose.Click
        Me.Close()
    End Sub

End Class
