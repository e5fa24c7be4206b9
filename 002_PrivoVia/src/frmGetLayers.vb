''' <summary>
''' Lists the layer templates kept in the account's "gotemplate" cloud folder so the user can
''' check the ones to download. The caller (Project › Get Layers) reads the checked items of LSV
''' when Cancel is False and downloads them into the project's layer folders.
''' </summary>
Public Class frmGetLayers

    Public Cancel As Boolean = True

    Private Sub frmGetLayers_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LSV.Items.Clear()
        Try
            If g_Blob IsNot Nothing AndAlso g_Blob.IsConnected Then
                Dim blobs As List(Of GeoSyncGo.GoCloudBlob) = g_Blob.QueryBlobs("gotemplate")
                If blobs IsNot Nothing Then
                    For Each b As GeoSyncGo.GoCloudBlob In blobs
                        Dim item As ListViewItem = LSV.Items.Add(b.Name)
                        item.SubItems.Add(Format(b.Blob.Properties.Length / 1000, "0.0") & " KB")
                        item.SubItems.Add(b.Blob.Properties.LastModifiedUtc.ToLocalTime.ToString)
                    Next
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Cancel = False
        Me.Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Cancel = True
        Me.Close()
    End Sub

End Class
