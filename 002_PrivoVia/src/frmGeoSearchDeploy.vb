Imports System.IO
Imports PrivoVia.GeoSyncGo

''' <summary>
''' Publishes the project's layers to its devices: the layer files in the project's GeoSearchLayers
''' folder (left) are uploaded into the project's cloud folder (right), where the devices fetch them
''' when they sync. Checked cloud files can be removed again. Shown as a dialog from the desktop
''' (Project › Publish Layers), or its Panel1 is hosted by Form1's "layerdeploy" screen, where
''' "View on Map" hands the selected layer file to the map screen (MapSelected).
''' </summary>
Public Class frmGeoSearchDeploy

    Public Event MapSelected(ByVal argFile As String)

    Private Function LocalFolder() As String
        Return CheckforSlash(g_RootWebIDPath) & "GeoSearchLayers"
    End Function

    Private Function CloudFolder() As String
        If g_GoProject Is Nothing Then Return ""
        Return g_GoProject.GoProjectID
    End Function

    ''' <summary>
    ''' The layer files the devices take (.gse.xml, .gse.xml.ini, .gse), and the project's cloud files.
    ''' </summary>
    Private Sub FillLists()
        listView1.Items.Clear()
        ListView2.Items.Clear()
        Try
            If Directory.Exists(LocalFolder) Then
                For Each f As String In Directory.GetFiles(LocalFolder)
                    Dim n As String = Path.GetFileName(f).ToLower
                    If n.EndsWith(".gse.xml") OrElse n.EndsWith(".gse.xml.ini") OrElse n.EndsWith(".gse") Then
                        Dim fi As New FileInfo(f)
                        Dim item As ListViewItem = listView1.Items.Add(fi.Name)
                        item.SubItems.Add(fi.LastWriteTime.ToString)
                        item.SubItems.Add(Format(fi.Length / 1000, "0.0") & " KB")
                    End If
                Next
            End If
        Catch ex As Exception
        End Try
        Try
            If CloudFolder() <> "" AndAlso g_Blob IsNot Nothing AndAlso g_Blob.IsConnected Then
                Dim blobs As List(Of GoCloudBlob) = g_Blob.QueryBlobs(CloudFolder)
                If blobs IsNot Nothing Then
                    For Each b As GoCloudBlob In blobs
                        Dim item As ListViewItem = ListView2.Items.Add(b.Name)
                        item.SubItems.Add(b.Blob.Properties.LastModifiedUtc.ToLocalTime.ToString)
                        item.SubItems.Add(Format(b.Blob.Properties.Length / 1000, "0.0") & " KB")
                    Next
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub frmGeoSearchDeploy_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Only Form1's map screen takes the selected layer.
        tlStripMapSelected.Visible = Not Me.Modal
        FillLists()
    End Sub

    Private Sub tlRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlRefresh.Click
        FillLists()
    End Sub

    Private Sub tlDeploy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlDeploy.Click
        If listView1.CheckedItems.Count = 0 OrElse CloudFolder() = "" Then Exit Sub
        ShowWaitCursor(True)
        Dim failed As Integer = 0
        For Each item As ListViewItem In listView1.CheckedItems
            ' UploadTo refuses while the account is expired or out of space.
            If Not g_Blob.UploadTo(CloudFolder, CheckforSlash(LocalFolder) & item.Text, "") Then failed += 1
        Next
        FillLists()
        ShowWaitCursor(False)
        If failed > 0 Then ShowMessageGo(False, failed.ToString & " layer file(s) could not be published.")
    End Sub

    Private Sub tlDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlDelete.Click
        If ListView2.CheckedItems.Count = 0 OrElse CloudFolder() = "" Then Exit Sub
        If Not ShowMessageGo(True, "Remove the checked files from the project's cloud folder?") Then Exit Sub
        ShowWaitCursor(True)
        For Each item As ListViewItem In ListView2.CheckedItems
            g_Blob.DeleteBlob(CloudFolder, item.Text)
        Next
        FillLists()
        ShowWaitCursor(False)
    End Sub

    Private Sub tlStripMapSelected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlStripMapSelected.Click
        If listView1.SelectedItems.Count > 0 Then
            RaiseEvent MapSelected(CheckforSlash(LocalFolder) & listView1.SelectedItems(0).Text)
        End If
    End Sub

End Class
