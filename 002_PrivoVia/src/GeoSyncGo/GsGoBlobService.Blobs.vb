Imports System.IO
Imports Microsoft.WindowsAzure.StorageClient

Namespace GeoSyncGo
''' <summary>
''' GsGoBlobService: the files of the account GoUID names, in its container (folders are the
''' parts of a blob name before "/"; callers may write "\"), and the published tiles in its
''' "-pub" container.
''' </summary>
Partial Public Class GsGoBlobService

#Region "Helpers"

    Private Function AccountContainer() As CloudBlobContainer
        Return m_BlobClient.GetContainerReference(m_GoUID.ToLower)
    End Function

    Private Function PubContainer() As CloudBlobContainer
        Return m_BlobClient.GetContainerReference(m_GoUID.ToLower & "-pub")
    End Function

    Private Shared Function FolderPrefix(ByVal argFolder As String) As String
        Dim f As String = If(argFolder, "").Replace("\"c, "/"c).Trim("/"c)
        If f = "" Then Return ""
        Return f & "/"
    End Function

    Private Shared Function LeafName(ByVal argPath As String) As String
        Dim p As String = If(argPath, "").Replace("\"c, "/"c)
        Return p.Substring(p.LastIndexOf("/"c) + 1)
    End Function

    ''' <summary>The blob name of a file in a folder: "folder/name".</summary>
    Private Shared Function BlobPath(ByVal argFolder As String, ByVal argName As String) As String
        Return FolderPrefix(argFolder) & If(argName, "").Replace("\"c, "/"c).TrimStart("/"c)
    End Function

    ''' <summary>
    ''' The blobs in a folder (and its subfolders when flat); none when the container does not
    ''' exist yet.
    ''' </summary>
    Private Shared Function ListBlobsIn(ByVal argContainer As CloudBlobContainer, ByVal argFolder As String, ByVal argFlat As Boolean) As List(Of CloudBlob)
        Try
            Return ListItems(argContainer, argFolder, argFlat).OfType(Of CloudBlob)().ToList()
        Catch ex As StorageClientException When ex.ErrorCode = StorageErrorCode.ContainerNotFound
            Return New List(Of CloudBlob)
        End Try
    End Function

    Private Shared Function ListItems(ByVal argContainer As CloudBlobContainer, ByVal argFolder As String, ByVal argFlat As Boolean) As IEnumerable(Of IListBlobItem)
        Dim options As New BlobRequestOptions With {.UseFlatBlobListing = argFlat}
        Dim prefix As String = FolderPrefix(argFolder)
        If prefix = "" Then Return argContainer.ListBlobs(options)
        Return argContainer.GetDirectoryReference(prefix).ListBlobs(options)
    End Function

    ''' <summary>The names of the folders directly in a folder.</summary>
    Private Shared Function ListFolders(ByVal argContainer As CloudBlobContainer, ByVal argFolder As String) As List(Of String)
        Try
            Return ListItems(argContainer, argFolder, False).OfType(Of CloudBlobDirectory)().Select(
                Function(d) LeafName(d.Prefix.TrimEnd("/"c))).ToList()
        Catch ex As StorageClientException When ex.ErrorCode = StorageErrorCode.ContainerNotFound
            Return New List(Of String)
        End Try
    End Function

    Private Shared Function SumOf(ByVal argBlobs As List(Of CloudBlob)) As Double
        Return argBlobs.Sum(Function(b) CDbl(b.Properties.Length))
    End Function

    Private Shared Function DeleteAll(ByVal argBlobs As IEnumerable(Of CloudBlob)) As Boolean
        Try
            For Each b As CloudBlob In argBlobs
                b.DeleteIfExists()
            Next
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' A local path as the callers write it (with "\" and, as on Windows, in any letter case):
    ''' elsewhere "\" becomes "/" and each part of a rooted path that is not found is looked up
    ''' ignoring case.
    ''' </summary>
    Private Shared Function LocalPath(ByVal argPath As String) As String
        If Path.DirectorySeparatorChar = "\"c Then Return argPath
        Dim p As String = argPath.Replace("\"c, "/"c)
        If File.Exists(p) OrElse Directory.Exists(p) OrElse Not p.StartsWith("/") Then Return p
        Dim current As String = "/"
        For Each part As String In p.Split(New Char() {"/"c}, StringSplitOptions.RemoveEmptyEntries)
            Dim nextPath As String = Path.Combine(current, part)
            If Not File.Exists(nextPath) AndAlso Not Directory.Exists(nextPath) AndAlso Directory.Exists(current) Then
                Dim match As String = Directory.GetFileSystemEntries(current).FirstOrDefault(
                    Function(e) String.Equals(Path.GetFileName(e), part, StringComparison.OrdinalIgnoreCase))
                If match IsNot Nothing Then nextPath = match
            End If
            current = nextPath
        Next
        Return current
    End Function

    ''' <summary>
    ''' The local file to upload. Media sync names the upload "[guid]name" while the local file is
    ''' "name"; that prefix is dropped when the file itself is not found.
    ''' </summary>
    Private Shared Function UploadSource(ByVal argFile As String) As String
        Dim p As String = LocalPath(argFile)
        If File.Exists(p) Then Return p
        Dim name As String = LeafName(argFile)
        Dim close As Integer = name.IndexOf("]"c)
        If name.StartsWith("[") AndAlso close > 0 Then
            Return LocalPath(argFile.Substring(0, argFile.Length - name.Length) & name.Substring(close + 1))
        End If
        Return p
    End Function

#End Region

#Region "Blobs"

    ''' <summary>The files in a folder of the account (not those in its subfolders).</summary>
    Public Function QueryBlobs(ByVal argFolderPath As String) As List(Of GoCloudBlob)
        Try
            Return ListBlobsIn(AccountContainer(), argFolderPath, False).Select(Function(b) New GoCloudBlob(b)).ToList()
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>The published files in a folder of the "-pub" container.</summary>
    Public Function QueryBlobsPub(ByVal argFolderPath As String) As List(Of GoCloudBlob)
        Try
            Return ListBlobsIn(PubContainer(), argFolderPath, False).Select(Function(b) New GoCloudBlob(b)).ToList()
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>The names of the folders in a folder of the account (e.g. the muids under "lm").</summary>
    Public Function QueryBlobsFolders(ByVal argFolderPath As String) As List(Of String)
        Try
            Return ListFolders(AccountContainer(), argFolderPath)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>The names of the folders in a folder of the "-pub" container (e.g. the maps under "tile").</summary>
    Public Function QueryBlobsFoldersPub(ByVal argFolderPath As String) As List(Of String)
        Try
            Return ListFolders(PubContainer(), argFolderPath)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Uploads a local file into a folder of the account, under the file's name; argSubFolder,
    ''' when given, is kept as the blob's "foldername" (the local subfolder media sync puts it in).
    ''' Refused (False) while the account is expired or out of storage space.
    ''' </summary>
    Public Function UploadTo(ByVal argBlobLocation As String, ByVal argStreamFrom As String, ByVal argSubFolder As String) As Boolean
        Return UploadInto(AccountContainer(), argBlobLocation, argStreamFrom, argSubFolder)
    End Function

    ''' <summary>Uploads a file into a folder of the account's public container (published map tiles).</summary>
    Public Function UploadToPub(ByVal argBlobLocation As String, ByVal argStreamFrom As String) As Boolean
        Return UploadInto(PubContainer(), argBlobLocation, argStreamFrom, "")
    End Function

    Private Function UploadInto(ByVal container As CloudBlobContainer, ByVal argBlobLocation As String, ByVal argStreamFrom As String, ByVal argSubFolder As String) As Boolean
        Try
            If m_GoUser Is Nothing OrElse m_GoUser.IsExpired OrElse m_GoUser.IsOutofSpace Then Return False
            Dim source As String = UploadSource(argStreamFrom)
            If Not File.Exists(source) Then Return False
            container.CreateIfNotExist()
            Dim blob As CloudBlob = container.GetBlobReference(BlobPath(argBlobLocation, LeafName(argStreamFrom)))
            If Not String.IsNullOrEmpty(argSubFolder) Then blob.Metadata("foldername") = argSubFolder
            blob.UploadFile(source)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>Uploads each file into the folder.</summary>
    Public Function UploadList(ByVal argBlobLocation As String, ByVal argFiles As List(Of String)) As Boolean
        Dim ok As Boolean = True
        For Each f As String In argFiles
            If Not UploadTo(argBlobLocation, f, "") Then ok = False
        Next
        Return ok
    End Function

    ''' <summary>Downloads a file of a folder of the account into a local folder, under its name.</summary>
    Public Function DownloadTo(ByVal argBlobLocation As String, ByVal argStream As String, ByVal argLocalFolder As String) As Boolean
        Try
            Dim folder As String = LocalPath(argLocalFolder)
            Dim blob As CloudBlob = AccountContainer().GetBlobReference(BlobPath(argBlobLocation, argStream))
            blob.FetchAttributes()
            Directory.CreateDirectory(folder)
            blob.DownloadToFile(Path.Combine(folder, LeafName(argStream)))
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>Downloads the files in the background, then raises DownloadComplete.</summary>
    Public Sub DownloadList(ByVal argBlobLocation As String, ByVal argFiles As List(Of String), ByVal argLocalFolder As String)
        Dim names As List(Of String) = argFiles.ToList()
        Dim worker As New System.ComponentModel.BackgroundWorker
        AddHandler worker.DoWork, Sub(sender As Object, e As System.ComponentModel.DoWorkEventArgs)
                                      For Each n As String In names
                                          DownloadTo(argBlobLocation, n, argLocalFolder)
                                      Next
                                  End Sub
        AddHandler worker.RunWorkerCompleted, AddressOf DownloadListCompleted
        worker.RunWorkerAsync()
    End Sub

    Private Sub DownloadListCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        DirectCast(sender, System.ComponentModel.BackgroundWorker).Dispose()
        RaiseEvent DownloadComplete()
    End Sub

    ''' <summary>
    ''' Deletes a file of the account: argBlobName in the folder AccountName, or the whole blob
    ''' name when the folder is "". False when there was no such file.
    ''' </summary>
    Public Function DeleteBlob(ByVal AccountName As String, ByVal argBlobName As String) As Boolean
        Try
            Return AccountContainer().GetBlobReference(BlobPath(AccountName, argBlobName)).DeleteIfExists()
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function BlobExists(ByVal argFolder As String, ByVal argName As String) As Boolean
        Try
            AccountContainer().GetBlobReference(BlobPath(argFolder, argName)).FetchAttributes()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>True when the file (full name in the account) still has this ETag, i.e. is unchanged.</summary>
    Public Function TestBlobETAG(ByVal argFolder As String, ByVal argETAG As String) As Boolean
        If String.IsNullOrEmpty(argETAG) Then Return False
        Try
            Dim options As New BlobRequestOptions With {.AccessCondition = AccessCondition.IfMatch(argETAG)}
            AccountContainer().GetBlobReference(BlobPath("", argFolder)).FetchAttributes(options)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>Makes the account's "-pub" container, whose files (published tiles) anyone may read.</summary>
    Public Function CreatePubContainer() As Boolean
        Try
            Dim container As CloudBlobContainer = PubContainer()
            container.CreateIfNotExist()
            container.SetPermissions(New BlobContainerPermissions With {.PublicAccess = BlobContainerPublicAccessType.Blob})
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

#End Region

#Region "Storage used"

    ''' <summary>Bytes the files of a container take (0 when it does not exist).</summary>
    Public Function SumContainer(ByVal argContainer As String) As Double
        Return SumOf(ListBlobsIn(m_BlobClient.GetContainerReference(argContainer.ToLower), "", True))
    End Function

    ''' <summary>Bytes the account's files take: its container and its "-pub" container.</summary>
    Public Function GetUsedAccountSpace() As Double
        Return SumContainer(m_GoUID) + SumContainer(m_GoUID & "-pub")
    End Function

    ''' <summary>Bytes of all files of a project (its folder and subfolders).</summary>
    Public Function GetUsedSpacebyProjectID(ByVal argGoProjectID As String) As Double
        Return SumOf(ListBlobsIn(AccountContainer(), argGoProjectID, True))
    End Function

    ''' <summary>Bytes of the project's map files (directly in its folder).</summary>
    Public Function GetMapSize(ByVal argGoProjectID As String) As Double
        Return SumOf(ListBlobsIn(AccountContainer(), argGoProjectID, False))
    End Function

    ''' <summary>Bytes of the project's download folder "&lt;projectid&gt;/a".</summary>
    Public Function GetStoragea(ByVal argGoProjectID As String) As Double
        Return SumOf(ListBlobsIn(AccountContainer(), argGoProjectID & "/a", True))
    End Function

    ''' <summary>Bytes of the project's upload folder "&lt;projectid&gt;/b".</summary>
    Public Function GetStorageb(ByVal argGoProjectID As String) As Double
        Return SumOf(ListBlobsIn(AccountContainer(), argGoProjectID & "/b", True))
    End Function

    ''' <summary>Deletes the project's map files (directly in its folder).</summary>
    Public Function ClearProjectBlobs(ByVal argGoProjectID As String) As Boolean
        Try
            Return DeleteAll(ListBlobsIn(AccountContainer(), argGoProjectID, False))
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function ClearStoragea(ByVal argGoProjectID As String) As Boolean
        Try
            Return DeleteAll(ListBlobsIn(AccountContainer(), argGoProjectID & "/a", True))
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function ClearStorageb(ByVal argGoProjectID As String) As Boolean
        Try
            Return DeleteAll(ListBlobsIn(AccountContainer(), argGoProjectID & "/b", True))
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>Deletes the account's map media ("lm/map/").</summary>
    Public Function ClearAccountStorageMM() As Boolean
        Try
            Return DeleteAll(ListBlobsIn(AccountContainer(), "lm/map", True))
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>Deletes the account's report and feature media (the rest of "lm/").</summary>
    Public Function ClearAccountStorageMR() As Boolean
        Try
            Return DeleteAll(ListBlobsIn(AccountContainer(), "lm", True).Where(Function(b) Not b.Name.StartsWith("lm/map/")))
        Catch ex As Exception
            Return False
        End Try
    End Function

#End Region

End Class
End Namespace
