Imports PrivoVia.GeoSyncGo

''' <summary>
''' The devices of the signed-in account and the projects each is activated for. Deactivate frees a
''' device: its project activations of this account are removed and it is marked inactive, so its
''' connection no longer counts against the account's allowance (a new activation code brings it
''' back). Shown as a dialog from the desktop, or its Panel1 is hosted by Form1's "devices" screen.
''' </summary>
Public Class frmDevices

    Private m_Filled As Boolean = False

    ''' <summary>
    ''' Lists the account's devices (g_Blob.QueryGoDevices2) with their type, state and projects.
    ''' </summary>
    Friend Sub FillDeviceList()
        m_Filled = True
        ListView1.Items.Clear()
        Dim active As Integer = 0
        Try
            If g_Blob Is Nothing OrElse g_Blob.GoUser Is Nothing Then Exit Sub
            Dim devices As List(Of GoDeviceEntity) = g_Blob.QueryGoDevices2(g_Blob.GoUser.WebID)
            If devices Is Nothing Then Exit Sub
            For Each dev As GoDeviceEntity In devices
                Dim item As ListViewItem = ListView1.Items.Add(dev.DeviceDesc)
                item.SubItems.Add(dev.DeviceID)
                item.SubItems.Add(dev.DeviceType)
                item.SubItems.Add(If(dev.IsActive, "Active", "Inactive"))
                item.SubItems.Add(String.Join(", ", ProjectLinks(dev).Select(Function(p) p.PDesc)))
                item.Tag = dev
                If dev.IsActive Then
                    active += 1
                Else
                    item.ForeColor = Color.Gray
                End If
            Next
        Catch ex As Exception
        End Try
        lblActive.Text = "Active devices: " & active.ToString
    End Sub

    ''' <summary>The device's project activations that belong to the signed-in account.</summary>
    Private Function ProjectLinks(ByVal argDevice As GoDeviceEntity) As List(Of GoPDeviceEntity)
        Dim links As List(Of GoPDeviceEntity) = g_Blob.QueryGoDevices(argDevice.DeviceID)
        If links Is Nothing Then Return New List(Of GoPDeviceEntity)
        Return links.Where(Function(l) l.GoUID Is Nothing OrElse l.GoUID = "" OrElse l.GoUID.ToLower = g_Blob.GoUser.GoUID.ToLower).ToList()
    End Function

    Private Sub frmDevices_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Only a dialog has a window of its own to close; Form1 hosts Panel1 instead.
        butClose.Visible = Me.Modal
        If Not m_Filled Then FillDeviceList()
    End Sub

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged
        butDeactivate.Enabled = False
        If ListView1.SelectedItems.Count > 0 Then
            butDeactivate.Enabled = CType(ListView1.SelectedItems(0).Tag, GoDeviceEntity).IsActive
        End If
    End Sub

    Private Sub butDeactivate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDeactivate.Click
        If ListView1.SelectedItems.Count = 0 Then Exit Sub
        Dim dev As GoDeviceEntity = ListView1.SelectedItems(0).Tag
        If Not ShowMessageGo(True, "Deactivate " & dev.DeviceDesc & "?" & vbCrLf & "It will need a new activation code to sign in to the projects again.") Then Exit Sub
        ShowWaitCursor(True)
        Try
            For Each link As GoPDeviceEntity In ProjectLinks(dev)
                g_Blob.DeleteGoDevice(link)
            Next
            dev.IsActive = False
            g_Blob.UpdateGoDevice2(dev)
        Catch ex As Exception
        End Try
        FillDeviceList()
        ShowWaitCursor(False)
    End Sub

    Private Sub butRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butRefresh.Click
        FillDeviceList()
    End Sub

    Private Sub butClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butClose.Click
        Me.Close()
    End Sub

End Class
