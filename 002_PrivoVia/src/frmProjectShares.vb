' Lists the current owner's shared projects, shows the shares of the selected project, and lets
' the user add or delete shares, with every read and write going through g_Blob. FillProjects
' fills ListView1 with each row's entity in its Tag. Selecting a row stores that ListViewItem in
' ListView1.Tag and reloads ListView2 from QueryGoShares. Adding a share reads ListView1.Tag, so
' it does nothing until a project has been selected. Deleting a share deactivates the linked
' device and project records before removing the share itself.
Imports PrivoVia.GeoSyncGo

Public Class frmProjectShares
    ''' <summary>
    ''' FillProjects appends to this list on every refill and never clears it.
    ''' </summary>
    Dim m_PList As New List(Of GoProjectEntity)
    Private Sub frmProjectShares_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FillProjects()
    End Sub
    Private Sub FillProjects()
        Dim pList As List(Of GoProjectEntity)
        pList = g_Blob.QueryGoProjects(True)
        ListView1.Items.Clear()
        For Each P As GoProjectEntity In pList
            ' Only projects whose type is "shared", in any letter case, and whose WebID equals
            ' OwnerWebID are listed.
            If P.ProjectType.ToLower = "shared" Then
                If P.WebID = P.OwnerWebID Then
                    m_PList.Add(P)
                    Dim LI As ListViewItem = ListView1.Items.Add(P.Description)
                    LI.SubItems.Add(P.GoProjectID)
                    ' The entity is kept on the row so the selection handler can read its
                    ' GoProjectID without another lookup.
                    LI.Tag = P
                End If
            End If
        Next
    End Sub

    Private Sub butAddProject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAddProject.Click
        Dim dialog As New frmAddPublicMap
        dialog.Text = "Add Shared Project..."
        dialog.txtOrganization.Text = ""
        dialog.SetIsPublic(False)
        dialog.SetIsShared(True)
        dialog.ShowDialog()
        ' A NewProject of Nothing means the dialog created no project, so the list is refilled
        ' only when one was added.
        If dialog.NewProject Is Nothing Then
            'do nothing
        Else
            FillProjects()
        End If
        dialog.Dispose()
        dialog = Nothing
    End Sub

    Private Sub butAddShare_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAddShare.Click
        Dim NewShareProject As GoProjectEntity = Nothing
        Dim NewShareID As String = Nothing
        Try
            ' ListView1.Tag holds the last selected project row, set in
            ' ListView1_SelectedIndexChanged.
            If ListView1.Tag Is Nothing Then Exit Sub

            Dim PrLI As ListViewItem = DirectCast(ListView1.Tag, ListViewItem)
            Dim Project As GoProjectEntity = DirectCast(PrLI.Tag, GoProjectEntity)

            Dim dialog As New frmSharedWith()
            dialog.ShowDialog()
            If dialog.Cancel = False Then
                ' The share is created in two steps: AddGoShare stores it under a new GUID, then
                ' the stored record is queried, filled in and saved with UpdateGoShare.
                Dim ShareID As String = Guid.NewGuid.ToString
                g_Blob.AddGoShare(Project.GoProjectID, ShareID)
                NewShareProject = Project
                ' NewShareID marks a share that was added but not yet filled in, so the Catch
                ' block can remove it.
                NewShareID = ShareID
                Dim S As GoProjectShare = g_Blob.QueryGoShare(Project.GoProjectID, ShareID)
                With S
                    .Description = Project.Description
                    .LinkedProject = ""
                    .LinkedGOUID = ""
                    .LinkedWebID = ""
                    ' A new share starts pending with empty link fields, so a later delete finds
                    ' no linked project for it.
                    .ShareStatus = GoProjectShare.eShareStatus.kPending
                    .Email = dialog.TextBox1.Text
                    .WebID = Project.WebID
                End With

                g_Blob.UpdateGoShare(S)
                ' Once UpdateGoShare succeeds, the share is complete, and a later error in the
                ' list update no longer deletes it.
                NewShareID = Nothing

                Dim LI As ListViewItem = ListView2.Items.Add(S.Email)
                LI.SubItems.Add(S.ShareStatus)
                LI.Tag = S

            End If
            dialog.Dispose()
            dialog = Nothing

        Catch ex As Exception
            If NewShareID IsNot Nothing Then
                Try
                    ' Cleanup errors are swallowed so the original error is the one reported to
                    ' the user.
                    g_Blob.DeleteGoShare(NewShareProject.GoProjectID, NewShareID)
                Catch
                End Try
            End If
            MessageBox.Show("The share could not be added: " & ex.Message, "Add Share", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged
        Dim LI As ListViewItem = Nothing
        ' When the selection is cleared, the count is zero and ListView2 keeps the previous
        ' project's shares.
        If ListView1.SelectedItems.Count > 0 Then
            ListView2.Items.Clear()
            ' The old row's image goes back to 0 and the new row gets 1, so only the current
            ' project shows the selected icon.
            If ListView1.Tag IsNot Nothing Then
                LI = DirectCast(ListView1.Tag, ListViewItem)
                LI.ImageIndex = 0
            End If
            LI = ListView1.SelectedItems(0)
            LI.ImageIndex = 1
            ListView1.Tag = LI

            Dim P As GoProjectEntity = LI.Tag
            Dim sList As List(Of GoProjectShare) = g_Blob.QueryGoShares(P.GoProjectID)
            For Each S As GoProjectShare In sList
                LI = ListView2.Items.Add(S.Email)
                LI.SubItems.Add(S.ShareStatus)
                LI.Tag = S
            Next
        End If
    End Sub

    Private Sub butDeleteShare_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDeleteShare.Click
        If ListView2.SelectedItems.Count > 0 Then
            Dim S As GoProjectShare = ListView2.SelectedItems(0).Tag

            'only mark device GO project  as deleted if there are no more projects for that device
            'and mark the pdevice for that go project as deleted
            Dim deviceList As List(Of GoDeviceEntity) = g_Blob.QueryGoDevices2(S.LinkedWebID)
            ' For each active device under the share's LinkedWebID, the project-device rows for
            ' LinkedProject are cleared. If a device's only project-device row is for that
            ' project, the device is also set inactive. For example, a device linked to projects A
            ' and B keeps IsActive when A's share is deleted, but a device linked only to A
            ' becomes inactive.
            For Each D As GoDeviceEntity In deviceList
                If D.IsActive Then
                    Dim pdeviceList As List(Of GoPDeviceEntity) = g_Blob.QueryGoDevices(D.DeviceID)
                    For Each pd As GoPDeviceEntity In pdeviceList
                        If pd.GoProjectID = S.LinkedProject Then
                            If pdeviceList.Count = 1 Then
                                D.IsActive = False
                                g_Blob.UpdateGoDevice2(D)
                            End If
                            g_Blob.ClearGoPDevices(pd.DeviceID, S.LinkedProject)
                        End If
                    Next
                End If

            Next

            'mark the project GO as deleted
            Dim P As GoProjectEntity = g_Blob.QueryGoProject(S.LinkedProject)
            ' The linked project is marked inactive rather than deleted. A pending share has none.
            If P IsNot Nothing Then
                P.IsActive = 0
                g_Blob.UpdateGoProject(P)
            End If

            'delete project share
            g_Blob.DeleteGoShare(S.GoProjectID, S.ShareID)
            ' The row is removed only after DeleteGoShare returns, so a failed delete leaves it
            ' listed.
            ListView2.Items.Remove(ListView2.SelectedItems(0))
        End If
    End Sub
End Class
