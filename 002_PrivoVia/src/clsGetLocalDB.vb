''' <summary>
''' Downloads a named package from a cloud folder through GeoSyncGo.GsGoBlobService. ConnecttoGsGo
''' must succeed first: it connects, runs QueryGoUser, and sets m_CloudFolder to the first project's
''' ID plus "/a". DownloadPackage then lists that folder and downloads the first blob whose name
''' matches argTemplate, ignoring case, to argTarget. It returns the download result, or False when
''' nothing matches. Both methods turn any exception into False.
''' </summary>
Public Class clsGetLocalDB
    Dim blob As New GeoSyncGo.GsGoBlobService
    Dim m_flgUpdate As Boolean = False
    Dim m_CloudFolder As String = ""

    Private Function DownloadPackage(ByVal argTemplate As String, ByVal argTarget As String) As Boolean
        Try
            Dim lstBlobs As List(Of GeoSyncGo.GoCloudBlob) = blob.QueryBlobs(m_CloudFolder)
            For Each bBlob As GeoSyncGo.GoCloudBlob In lstBlobs
                If bBlob.Name.ToLower = argTemplate.ToLower Then
                    Return blob.DownloadTo(m_CloudFolder, bBlob.Name, argTarget)
                End If
            Next bBlob
            Return False

        Catch ex As Exception
            Return False
        End Try
    End Function

    Friend Function ConnecttoGsGo() As Boolean
        Try
            If blob.ConnecttoAzure() Then
                blob.QueryGoUser("support@vendor.example", "YOUR_PASSWORD")
                Dim lstProject As List(Of GeoSyncGo.GoProjectEntity) = blob.QueryGoProjects(True)
                ' An empty project list makes lstProject(0) throw. The Catch turns that into False
                ' and leaves m_CloudFolder unchanged.
                Dim sRelativePath As String = lstProject(0).GoProjectID() & "/a"
                m_CloudFolder = sRelativePath
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function


End Class
