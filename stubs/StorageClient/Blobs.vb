' Part of the stand-in for the Windows Azure StorageClient 1.x SDK: blob storage (CloudBlobClient,
' CloudBlobContainer, CloudBlobDirectory, CloudBlob, CloudBlockBlob and their properties).
' A container is the folder <account>/blob/<container>; each blob is one file in it, named by its
' escaped blob name ("lm/a/b.jpg" is the file "lm%2Fa%2Fb.jpg"), with a sidecar
' .props/<file>.xml that keeps its ETag, last-modified time, content type and metadata. Every
' write gives the blob a new ETag. As with the service's URIs, "\" in a blob name becomes "/".
Namespace Microsoft.WindowsAzure.StorageClient

    ''' <summary>
    ''' Only None and Metadata are defined here. The SDK's BlobListingDetails also has Snapshots
    ''' (1), UncommittedBlobs (4) and All (7), so code that asks for snapshots or uncommitted blocks
    ''' cannot be built against this stub.
    ''' </summary>
    Public Enum BlobListingDetails
        None = 0
        Metadata = 2
    End Enum

    Public Enum BlobContainerPublicAccessType
        Off = 0
        Container = 1
        Blob = 2
    End Enum

    ''' <summary>
    ''' Holds only the access condition, flat listing and listing details. The SDK's
    ''' BlobRequestOptions also has Timeout, RetryPolicy and DeleteSnapshotsOption, which this stub
    ''' does not offer.
    ''' </summary>
    Public Class BlobRequestOptions
        ''' <summary>Condition on the blob's ETag (reads, writes, deletes).</summary>
        Public Property AccessCondition As AccessCondition = AccessCondition.None
        ''' <summary>List every blob under the prefix instead of one level (with directories).</summary>
        Public Property UseFlatBlobListing As Boolean
        ''' <summary>Metadata: listed blobs come with their metadata (else only with FetchAttributes).</summary>
        Public Property BlobListingDetails As BlobListingDetails = BlobListingDetails.None
    End Class

    Public Class BlobContainerPermissions
        Public Property PublicAccess As BlobContainerPublicAccessType = BlobContainerPublicAccessType.Off
    End Class

    Public Class BlobProperties
        Private m_ETag As String
        Private m_Length As Long
        Private m_LastModifiedUtc As DateTime

        Public Property ETag As String
            Get
                Return m_ETag
            End Get
            Friend Set(ByVal value As String)
                m_ETag = value
            End Set
        End Property

        Public Property Length As Long
            Get
                Return m_Length
            End Get
            Friend Set(ByVal value As Long)
                m_Length = value
            End Set
        End Property

        Public Property LastModifiedUtc As DateTime
            Get
                Return m_LastModifiedUtc
            End Get
            Friend Set(ByVal value As DateTime)
                m_LastModifiedUtc = value
            End Set
        End Property

        ''' <summary>Sent with the next upload (or SetProperties).</summary>
        Public Property ContentType As String
    End Class

    Public Class BlobContainerProperties
        Private m_ETag As String
        Private m_LastModifiedUtc As DateTime

        Public Property ETag As String
            Get
                Return m_ETag
            End Get
            Friend Set(ByVal value As String)
                m_ETag = value
            End Set
        End Property

        Public Property LastModifiedUtc As DateTime
            Get
                Return m_LastModifiedUtc
            End Get
            Friend Set(ByVal value As DateTime)
                m_LastModifiedUtc = value
            End Set
        End Property
    End Class

    ''' <summary>A blob's properties, metadata and address together (the same objects as on the blob).</summary>
    Public Class BlobAttributes
        Private ReadOnly m_Blob As CloudBlob

        Friend Sub New(ByVal blob As CloudBlob)
            m_Blob = blob
        End Sub

        Public ReadOnly Property Properties As BlobProperties
            Get
                Return m_Blob.Properties
            End Get
        End Property

        Public ReadOnly Property Metadata As NameValueCollection
            Get
                Return m_Blob.Metadata
            End Get
        End Property

        Public ReadOnly Property Uri As Uri
            Get
                Return m_Blob.Uri
            End Get
        End Property
    End Class

    ''' <summary>What a listing returns: a blob (CloudBlockBlob) or a virtual directory (CloudBlobDirectory).</summary>
    Public Interface IListBlobItem
        ReadOnly Property Uri As Uri
        ReadOnly Property Container As CloudBlobContainer
        ReadOnly Property Parent As CloudBlobDirectory
    End Interface

    Public Class CloudBlobClient

        Private ReadOnly m_BaseUri As Uri
        Private ReadOnly m_Credentials As StorageCredentials
        Private ReadOnly m_Folder As String

        Public Sub New(ByVal baseUri As Uri, ByVal credentials As StorageCredentials)
            m_BaseUri = baseUri
            m_Credentials = credentials
            m_Folder = LocalStore.FolderOf(baseUri)
        End Sub

        Public ReadOnly Property BaseUri As Uri
            Get
                Return m_BaseUri
            End Get
        End Property

        Public ReadOnly Property Credentials As StorageCredentials
            Get
                Return m_Credentials
            End Get
        End Property

        Friend ReadOnly Property Folder As String
            Get
                Return m_Folder
            End Get
        End Property

        Public Function GetContainerReference(ByVal containerAddress As String) As CloudBlobContainer
            Return New CloudBlobContainer(Me, containerAddress)
        End Function

        ''' <summary>blobAddress: "container/blob name".</summary>
        Public Function GetBlobReference(ByVal blobAddress As String) As CloudBlob
            ' Only a relative "container/blob" address is split correctly here. The SDK also
            ' accepts an absolute blob URI, but this stub would cut such a URI at its first "/"
            ' and take the scheme as the container name.
            Dim parts As String() = SplitAddress(blobAddress)
            Return New CloudBlob(GetContainerReference(parts(0)), parts(1))
        End Function

        Public Function GetBlockBlobReference(ByVal blobAddress As String) As CloudBlockBlob
            Dim parts As String() = SplitAddress(blobAddress)
            Return New CloudBlockBlob(GetContainerReference(parts(0)), parts(1))
        End Function

        ''' <summary>prefix: "container/start of blob names"; one level unless options.UseFlatBlobListing.</summary>
        Public Function ListBlobsWithPrefix(ByVal prefix As String, Optional ByVal options As BlobRequestOptions = Nothing) As IEnumerable(Of IListBlobItem)
            Dim p As String = prefix.Replace("\"c, "/"c)
            Dim i As Integer = p.IndexOf("/"c)
            Dim containerName As String = If(i < 0, p, p.Substring(0, i))
            Dim rest As String = If(i < 0, "", p.Substring(i + 1))
            Return GetContainerReference(containerName).ListCore(rest, options)
        End Function

        Public Function ListContainers(Optional ByVal prefix As String = "") As IEnumerable(Of CloudBlobContainer)
            Dim list As New List(Of CloudBlobContainer)
            If Directory.Exists(m_Folder) Then
                For Each d As String In Directory.GetDirectories(m_Folder)
                    Dim name As String = Path.GetFileName(d)
                    If prefix <> "" AndAlso Not name.StartsWith(prefix, StringComparison.Ordinal) Then Continue For
                    Dim c As New CloudBlobContainer(Me, name)
                    ' Every listed container has its metadata filled here. The SDK's
                    ' ListContainers(prefix) returns containers without metadata unless
                    ' ContainerListingDetails.Metadata is asked for.
                    c.FetchAttributes()
                    list.Add(c)
                Next
            End If
            Return list.OrderBy(Function(c) c.Name, StringComparer.Ordinal).ToList()
        End Function

        Private Shared Function SplitAddress(ByVal blobAddress As String) As String()
            Dim p As String = blobAddress.Replace("\"c, "/"c)
            Dim i As Integer = p.IndexOf("/"c)
            If i <= 0 OrElse i = p.Length - 1 Then Throw New ArgumentException("A blob address is ""container/blob"": " & blobAddress)
            Return {p.Substring(0, i), p.Substring(i + 1)}
        End Function
    End Class

    Public Class CloudBlobContainer

        Private ReadOnly m_Client As CloudBlobClient
        Private ReadOnly m_Name As String
        Private ReadOnly m_Metadata As New NameValueCollection
        Private ReadOnly m_Properties As New BlobContainerProperties

        Friend Sub New(ByVal client As CloudBlobClient, ByVal name As String)
            m_Client = client
            m_Name = name
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return m_Name
            End Get
        End Property

        Public ReadOnly Property ServiceClient As CloudBlobClient
            Get
                Return m_Client
            End Get
        End Property

        Public ReadOnly Property Uri As Uri
            Get
                Return New Uri(m_Client.BaseUri, Uri.EscapeDataString(m_Name) & "/")
            End Get
        End Property

        ''' <summary>Sent with Create and SetMetadata; filled by FetchAttributes.</summary>
        Public ReadOnly Property Metadata As NameValueCollection
            Get
                Return m_Metadata
            End Get
        End Property

        Public ReadOnly Property Properties As BlobContainerProperties
            Get
                Return m_Properties
            End Get
        End Property

        Friend ReadOnly Property Folder As String
            Get
                ' Container names: 3 to 63 lower-case letters, digits and single hyphens.
                If m_Name Is Nothing OrElse m_Name.Length < 3 OrElse m_Name.Length > 63 OrElse m_Name.StartsWith("-") OrElse
                   m_Name.EndsWith("-") OrElse m_Name.Contains("--") OrElse
                   Not m_Name.All(Function(c) (c >= "a"c AndAlso c <= "z"c) OrElse (c >= "0"c AndAlso c <= "9"c) OrElse c = "-"c) Then
                    ' This rule also rejects "$root", which the blob service accepts as the name
                    ' of an account's root container.
                    Throw StorageClientException.BadRequest("Invalid container name: " & m_Name)
                End If
                Return Path.Combine(m_Client.Folder, m_Name)
            End Get
        End Property

        Private ReadOnly Property SidecarFile As String
            Get
                Return Path.Combine(Folder, ".container.xml")
            End Get
        End Property

        Friend Function Exists() As Boolean
            Return Directory.Exists(Folder)
        End Function

        Friend Sub CheckExists()
            If Not Exists() Then Throw StorageClientException.ContainerNotFound(m_Name)
        End Sub

        Public Sub Create()
            If Not CreateIfNotExist() Then
                Throw New StorageClientException(StorageErrorCode.ContainerAlreadyExists, "The specified container already exists: " & m_Name, HttpStatusCode.Conflict, Nothing)
            End If
        End Sub

        ''' <summary>True if the container was created, False if it was there already.</summary>
        Public Function CreateIfNotExist() As Boolean
            SyncLock LocalStore.StoreLock
                If Exists() Then Return False
                Directory.CreateDirectory(Folder)
                WriteSidecar(BlobContainerPublicAccessType.Off, m_Metadata)
                Return True
            End SyncLock
        End Function

        ''' <summary>Deletes the container and every blob in it.</summary>
        Public Sub Delete()
            SyncLock LocalStore.StoreLock
                CheckExists()
                Directory.Delete(Folder, True)
            End SyncLock
        End Sub

        Public Sub FetchAttributes()
            SyncLock LocalStore.StoreLock
                CheckExists()
                Dim doc As XDocument = ReadSidecar()
                m_Metadata.Clear()
                If doc Is Nothing Then
                    m_Properties.ETag = Nothing
                    m_Properties.LastModifiedUtc = Directory.GetLastWriteTimeUtc(Folder)
                Else
                    m_Properties.ETag = CStr(doc.Root.Attribute("etag"))
                    m_Properties.LastModifiedUtc = DateTime.Parse(CStr(doc.Root.Attribute("lastModified")), CultureInfo.InvariantCulture, DateTimeStyles.RoundtripKind)
                    For Each m As XElement In doc.Root.Elements("metadata")
                        m_Metadata.Add(CStr(m.Attribute("name")), m.Value)
                    Next
                End If
            End SyncLock
        End Sub

        Public Sub SetMetadata()
            SyncLock LocalStore.StoreLock
                CheckExists()
                WriteSidecar(GetPermissions().PublicAccess, m_Metadata)
            End SyncLock
        End Sub

        Public Sub SetPermissions(ByVal permissions As BlobContainerPermissions)
            SyncLock LocalStore.StoreLock
                CheckExists()
                Dim stored As New NameValueCollection
                Dim doc As XDocument = ReadSidecar()
                If doc IsNot Nothing Then
                    For Each m As XElement In doc.Root.Elements("metadata")
                        stored.Add(CStr(m.Attribute("name")), m.Value)
                    Next
                End If
                WriteSidecar(permissions.PublicAccess, stored)
            End SyncLock
        End Sub

        Public Function GetPermissions() As BlobContainerPermissions
            SyncLock LocalStore.StoreLock
                CheckExists()
                Dim doc As XDocument = ReadSidecar()
                Dim access As BlobContainerPublicAccessType = BlobContainerPublicAccessType.Off
                If doc IsNot Nothing Then access = CType([Enum].Parse(GetType(BlobContainerPublicAccessType), CStr(doc.Root.Attribute("publicAccess"))), BlobContainerPublicAccessType)
                Return New BlobContainerPermissions With {.PublicAccess = access}
            End SyncLock
        End Function

        Private Function ReadSidecar() As XDocument
            If Not File.Exists(SidecarFile) Then Return Nothing
            Return LocalStore.LoadXml(SidecarFile)
        End Function

        Private Sub WriteSidecar(ByVal access As BlobContainerPublicAccessType, ByVal metadata As NameValueCollection)
            m_Properties.ETag = LocalStore.NewETag()
            m_Properties.LastModifiedUtc = LocalStore.NowToSecond()
            Dim root As New XElement("container",
                New XAttribute("etag", m_Properties.ETag),
                New XAttribute("lastModified", m_Properties.LastModifiedUtc.ToString("o", CultureInfo.InvariantCulture)),
                New XAttribute("publicAccess", access.ToString()))
            For Each key As String In metadata.AllKeys
                For Each v As String In metadata.GetValues(key)
                    root.Add(New XElement("metadata", New XAttribute("name", key), v))
                Next
            Next
            LocalStore.WriteXmlAtomic(New XDocument(root), SidecarFile)
        End Sub

        Public Function GetBlobReference(ByVal blobAddress As String) As CloudBlob
            Return New CloudBlob(Me, blobAddress)
        End Function

        Public Function GetBlockBlobReference(ByVal blobAddress As String) As CloudBlockBlob
            Return New CloudBlockBlob(Me, blobAddress)
        End Function

        ''' <summary>The virtual directory "relativeAddress/" (blob names are split at "/").</summary>
        Public Function GetDirectoryReference(ByVal relativeAddress As String) As CloudBlobDirectory
            Return New CloudBlobDirectory(Me, relativeAddress)
        End Function

        ''' <summary>The blobs and directories at the top of the container (every blob if options.UseFlatBlobListing).</summary>
        Public Function ListBlobs(Optional ByVal options As BlobRequestOptions = Nothing) As IEnumerable(Of IListBlobItem)
            Return ListCore("", options)
        End Function

        ''' <summary>
        ''' The blobs whose names start with prefix, in name order. Unless the listing is flat, a
        ''' name with a further "/" after the prefix is given once as its directory instead.
        ''' </summary>
        Friend Function ListCore(ByVal prefix As String, ByVal options As BlobRequestOptions) As IEnumerable(Of IListBlobItem)
            If options Is Nothing Then options = New BlobRequestOptions
            Dim items As New SortedDictionary(Of String, IListBlobItem)(StringComparer.Ordinal)
            SyncLock LocalStore.StoreLock
                CheckExists()
                For Each f As String In Directory.GetFiles(Folder)
                    Dim fileName As String = Path.GetFileName(f)
                    If fileName.StartsWith(".") Then Continue For
                    Dim name As String = LocalStore.DecodeName(fileName)
                    If Not name.StartsWith(prefix, StringComparison.Ordinal) Then Continue For
                    Dim slash As Integer = name.IndexOf("/"c, prefix.Length)
                    If Not options.UseFlatBlobListing AndAlso slash >= 0 Then
                        Dim dirPrefix As String = name.Substring(0, slash + 1)
                        If Not items.ContainsKey(dirPrefix) Then items.Add(dirPrefix, New CloudBlobDirectory(Me, dirPrefix))
                    Else
                        Dim blob As New CloudBlockBlob(Me, name)
                        blob.LoadState(BlobState.Read(Me, name), (options.BlobListingDetails And BlobListingDetails.Metadata) <> 0)
                        items(name) = blob
                    End If
                Next
            End SyncLock
            Return items.Values.ToList()
        End Function
    End Class

    Public Class CloudBlobDirectory
        Implements IListBlobItem

        Private ReadOnly m_Container As CloudBlobContainer
        Private ReadOnly m_Prefix As String

        Friend Sub New(ByVal container As CloudBlobContainer, ByVal relativeAddress As String)
            m_Container = container
            Dim p As String = relativeAddress.Replace("\"c, "/"c)
            If p <> "" AndAlso Not p.EndsWith("/") Then p &= "/"
            m_Prefix = p
        End Sub

        ''' <summary>The start of the names of the blobs in this directory, ending with "/".</summary>
        Public ReadOnly Property Prefix As String
            Get
                Return m_Prefix
            End Get
        End Property

        Public ReadOnly Property Uri As Uri Implements IListBlobItem.Uri
            Get
                Return New Uri(m_Container.Uri, CloudBlob.EscapePath(m_Prefix))
            End Get
        End Property

        Public ReadOnly Property Container As CloudBlobContainer Implements IListBlobItem.Container
            Get
                Return m_Container
            End Get
        End Property

        Public ReadOnly Property Parent As CloudBlobDirectory Implements IListBlobItem.Parent
            Get
                Return CloudBlob.ParentOf(m_Container, m_Prefix.TrimEnd("/"c))
            End Get
        End Property

        Public ReadOnly Property ServiceClient As CloudBlobClient
            Get
                Return m_Container.ServiceClient
            End Get
        End Property

        Public Function GetBlobReference(ByVal itemName As String) As CloudBlob
            Return New CloudBlob(m_Container, m_Prefix & itemName)
        End Function

        Public Function GetBlockBlobReference(ByVal itemName As String) As CloudBlockBlob
            Return New CloudBlockBlob(m_Container, m_Prefix & itemName)
        End Function

        Public Function GetSubdirectory(ByVal itemName As String) As CloudBlobDirectory
            Return New CloudBlobDirectory(m_Container, m_Prefix & itemName)
        End Function

        Public Function ListBlobs(Optional ByVal options As BlobRequestOptions = Nothing) As IEnumerable(Of IListBlobItem)
            Return m_Container.ListCore(m_Prefix, options)
        End Function
    End Class

    ''' <summary>What the sidecar and the data file say about one stored blob.</summary>
    Friend Class BlobState
        Public DataFile As String
        Public ETag As String
        Public LastModifiedUtc As DateTime
        Public Length As Long
        Public ContentType As String
        Public ReadOnly Metadata As New NameValueCollection

        Friend Shared Function DataFileOf(ByVal container As CloudBlobContainer, ByVal name As String) As String
            Return Path.Combine(container.Folder, LocalStore.EncodeName(name))
        End Function

        Friend Shared Function SidecarOf(ByVal container As CloudBlobContainer, ByVal name As String) As String
            Return Path.Combine(Path.Combine(container.Folder, ".props"), LocalStore.EncodeName(name) & ".xml")
        End Function

        ''' <summary>Nothing if there is no such blob.</summary>
        Friend Shared Function Read(ByVal container As CloudBlobContainer, ByVal name As String) As BlobState
            Dim data As String = DataFileOf(container, name)
            If Not File.Exists(data) Then Return Nothing
            Dim state As New BlobState With {.DataFile = data, .Length = New FileInfo(data).Length}
            Dim sidecar As String = SidecarOf(container, name)
            If File.Exists(sidecar) Then
                Dim root As XElement = LocalStore.LoadXml(sidecar).Root
                state.ETag = CStr(root.Attribute("etag"))
                state.LastModifiedUtc = DateTime.Parse(CStr(root.Attribute("lastModified")), CultureInfo.InvariantCulture, DateTimeStyles.RoundtripKind)
                state.ContentType = CStr(root.Attribute("contentType"))
                For Each m As XElement In root.Elements("metadata")
                    state.Metadata.Add(CStr(m.Attribute("name")), m.Value)
                Next
            Else
                ' A file put into the folder by hand: its time stands in for the ETag.
                state.LastModifiedUtc = File.GetLastWriteTimeUtc(data)
                state.ETag = """0x" & state.LastModifiedUtc.Ticks.ToString("X") & """"
            End If
            Return state
        End Function

        Friend Shared Sub WriteSidecar(ByVal container As CloudBlobContainer, ByVal name As String, ByVal etag As String, ByVal lastModified As DateTime, ByVal contentType As String, ByVal metadata As NameValueCollection)
            Dim root As New XElement("blob",
                New XAttribute("etag", etag),
                New XAttribute("lastModified", lastModified.ToString("o", CultureInfo.InvariantCulture)))
            If contentType IsNot Nothing Then root.Add(New XAttribute("contentType", contentType))
            For Each key As String In metadata.AllKeys
                For Each v As String In metadata.GetValues(key)
                    root.Add(New XElement("metadata", New XAttribute("name", key), v))
                Next
            Next
            LocalStore.WriteXmlAtomic(New XDocument(root), SidecarOf(container, name))
        End Sub
    End Class

    Public Class CloudBlob
        Implements IListBlobItem

        Private ReadOnly m_Container As CloudBlobContainer
        Private ReadOnly m_Name As String
        Private ReadOnly m_Properties As New BlobProperties
        Private ReadOnly m_Metadata As New NameValueCollection

        Friend Sub New(ByVal container As CloudBlobContainer, ByVal name As String)
            If String.IsNullOrEmpty(name) Then Throw New ArgumentException("A blob needs a name.")
            m_Container = container
            m_Name = name.Replace("\"c, "/"c)
        End Sub

        ''' <summary>The whole name within the container, e.g. "lm/abc/photo.jpg".</summary>
        Public ReadOnly Property Name As String
            Get
                Return m_Name
            End Get
        End Property

        Public ReadOnly Property Uri As Uri Implements IListBlobItem.Uri
            Get
                Return New Uri(m_Container.Uri, EscapePath(m_Name))
            End Get
        End Property

        Public ReadOnly Property Container As CloudBlobContainer Implements IListBlobItem.Container
            Get
                Return m_Container
            End Get
        End Property

        ''' <summary>The directory the blob is in; Nothing at the top of the container.</summary>
        Public ReadOnly Property Parent As CloudBlobDirectory Implements IListBlobItem.Parent
            Get
                Return ParentOf(m_Container, m_Name)
            End Get
        End Property

        Public ReadOnly Property ServiceClient As CloudBlobClient
            Get
                Return m_Container.ServiceClient
            End Get
        End Property

        ''' <summary>ETag, Length and LastModifiedUtc as last read or written (listing, FetchAttributes, upload, download).</summary>
        Public ReadOnly Property Properties As BlobProperties
            Get
                Return m_Properties
            End Get
        End Property

        ''' <summary>Sent with uploads and SetMetadata; filled by FetchAttributes and downloads.</summary>
        Public ReadOnly Property Metadata As NameValueCollection
            Get
                Return m_Metadata
            End Get
        End Property

        Public ReadOnly Property Attributes As BlobAttributes
            Get
                Return New BlobAttributes(Me)
            End Get
        End Property

        Friend Shared Function EscapePath(ByVal name As String) As String
            Return String.Join("/", name.Split("/"c).Select(Function(s) Uri.EscapeDataString(s)))
        End Function

        Friend Shared Function ParentOf(ByVal container As CloudBlobContainer, ByVal name As String) As CloudBlobDirectory
            Dim i As Integer = name.LastIndexOf("/"c)
            If i < 0 Then Return Nothing
            Return New CloudBlobDirectory(container, name.Substring(0, i + 1))
        End Function

        Friend Sub LoadState(ByVal state As BlobState, ByVal withMetadata As Boolean)
            m_Properties.ETag = state.ETag
            m_Properties.Length = state.Length
            m_Properties.LastModifiedUtc = state.LastModifiedUtc
            m_Properties.ContentType = state.ContentType
            If withMetadata Then
                m_Metadata.Clear()
                m_Metadata.Add(state.Metadata)
            End If
        End Sub

        Private Function Describe() As String
            Return m_Container.Name & "/" & m_Name
        End Function

        ''' <summary>The stored blob, after the container and the blob are found and the condition holds.</summary>
        Private Function ReadChecked(ByVal options As BlobRequestOptions) As BlobState
            m_Container.CheckExists()
            Dim state As BlobState = BlobState.Read(m_Container, m_Name)
            If state Is Nothing Then Throw StorageClientException.NotFound(Describe())
            If options IsNot Nothing Then options.AccessCondition.CheckRead(state.ETag, Describe())
            Return state
        End Function

        ''' <summary>Loads the blob's properties and metadata; a missing blob throws ResourceNotFound (404).</summary>
        Public Sub FetchAttributes(Optional ByVal options As BlobRequestOptions = Nothing)
            SyncLock LocalStore.StoreLock
                LoadState(ReadChecked(options), True)
            End SyncLock
        End Sub

        ''' <summary>Stores the Metadata collection on the blob (a new ETag).</summary>
        Public Sub SetMetadata(Optional ByVal options As BlobRequestOptions = Nothing)
            SyncLock LocalStore.StoreLock
                Dim state As BlobState = ReadCheckedForWrite(options)
                Dim etag As String = LocalStore.NewETag()
                Dim modified As DateTime = LocalStore.NowToSecond()
                BlobState.WriteSidecar(m_Container, m_Name, etag, modified, state.ContentType, m_Metadata)
                m_Properties.ETag = etag
                m_Properties.LastModifiedUtc = modified
                m_Properties.Length = state.Length
            End SyncLock
        End Sub

        ''' <summary>Stores Properties.ContentType on the blob (a new ETag).</summary>
        Public Sub SetProperties(Optional ByVal options As BlobRequestOptions = Nothing)
            SyncLock LocalStore.StoreLock
                Dim state As BlobState = ReadCheckedForWrite(options)
                Dim etag As String = LocalStore.NewETag()
                Dim modified As DateTime = LocalStore.NowToSecond()
                BlobState.WriteSidecar(m_Container, m_Name, etag, modified, m_Properties.ContentType, state.Metadata)
                m_Properties.ETag = etag
                m_Properties.LastModifiedUtc = modified
                m_Properties.Length = state.Length
            End SyncLock
        End Sub

        Private Function ReadCheckedForWrite(ByVal options As BlobRequestOptions) As BlobState
            m_Container.CheckExists()
            Dim state As BlobState = BlobState.Read(m_Container, m_Name)
            If state Is Nothing Then Throw StorageClientException.NotFound(Describe())
            If options IsNot Nothing Then options.AccessCondition.CheckWrite(state.ETag, Describe())
            Return state
        End Function

        ''' <summary>Writes the blob from a finished temp file: data, then sidecar with Metadata and a new ETag.</summary>
        Private Sub Commit(ByVal write As Action(Of String), ByVal options As BlobRequestOptions)
            SyncLock LocalStore.StoreLock
                m_Container.CheckExists()
                Dim current As BlobState = BlobState.Read(m_Container, m_Name)
                If options IsNot Nothing Then options.AccessCondition.CheckWrite(If(current Is Nothing, Nothing, current.ETag), Describe())
                Dim target As String = BlobState.DataFileOf(m_Container, m_Name)
                Dim temp As String = LocalStore.TempPathFor(target)
                Try
                    write(temp)
                    Dim etag As String = LocalStore.NewETag()
                    Dim modified As DateTime = LocalStore.NowToSecond()
                    Dim length As Long = New FileInfo(temp).Length
                    LocalStore.MoveIntoPlace(temp, target)
                    BlobState.WriteSidecar(m_Container, m_Name, etag, modified, m_Properties.ContentType, m_Metadata)
                    m_Properties.ETag = etag
                    m_Properties.LastModifiedUtc = modified
                    m_Properties.Length = length
                Finally
                    If File.Exists(temp) Then File.Delete(temp)
                End Try
            End SyncLock
        End Sub

        Public Sub UploadFile(ByVal fileName As String, Optional ByVal options As BlobRequestOptions = Nothing)
            Commit(Sub(temp) File.Copy(fileName, temp, True), options)
        End Sub

        Public Sub UploadByteArray(ByVal content As Byte(), Optional ByVal options As BlobRequestOptions = Nothing)
            Commit(Sub(temp) File.WriteAllBytes(temp, content), options)
        End Sub

        ''' <summary>Stores the text as UTF-8 (no byte order mark).</summary>
        Public Sub UploadText(ByVal content As String, Optional ByVal options As BlobRequestOptions = Nothing)
            UploadByteArray(New Text.UTF8Encoding(False).GetBytes(content), options)
        End Sub

        Public Sub UploadFromStream(ByVal source As Stream, Optional ByVal options As BlobRequestOptions = Nothing)
            Commit(Sub(temp)
                       Using target As FileStream = File.Create(temp)
                           source.CopyTo(target)
                       End Using
                   End Sub, options)
        End Sub

        Private Sub Download(ByVal read As Action(Of String), ByVal options As BlobRequestOptions)
            SyncLock LocalStore.StoreLock
                Dim state As BlobState = ReadChecked(options)
                read(state.DataFile)
                LoadState(state, True)
            End SyncLock
        End Sub

        ''' <summary>Writes the blob's bytes to fileName (overwritten); a missing blob throws and writes nothing.</summary>
        Public Sub DownloadToFile(ByVal fileName As String, Optional ByVal options As BlobRequestOptions = Nothing)
            Download(Sub(data) File.Copy(data, fileName, True), options)
        End Sub

        Public Function DownloadByteArray(Optional ByVal options As BlobRequestOptions = Nothing) As Byte()
            Dim bytes As Byte() = Nothing
            Download(Sub(data) bytes = File.ReadAllBytes(data), options)
            Return bytes
        End Function

        Public Function DownloadText(Optional ByVal options As BlobRequestOptions = Nothing) As String
            Return New Text.UTF8Encoding(False).GetString(DownloadByteArray(options))
        End Function

        Public Sub DownloadToStream(ByVal target As Stream, Optional ByVal options As BlobRequestOptions = Nothing)
            Download(Sub(data)
                         Using source As FileStream = File.OpenRead(data)
                             source.CopyTo(target)
                         End Using
                     End Sub, options)
        End Sub

        ''' <summary>Deletes the blob; a missing blob throws ResourceNotFound (404).</summary>
        Public Sub Delete(Optional ByVal options As BlobRequestOptions = Nothing)
            SyncLock LocalStore.StoreLock
                ReadCheckedForWrite(options)
                File.Delete(BlobState.DataFileOf(m_Container, m_Name))
                Dim sidecar As String = BlobState.SidecarOf(m_Container, m_Name)
                If File.Exists(sidecar) Then File.Delete(sidecar)
            End SyncLock
        End Sub

        ''' <summary>True if the blob was there and is deleted, False if there was none.</summary>
        Public Function DeleteIfExists(Optional ByVal options As BlobRequestOptions = Nothing) As Boolean
            SyncLock LocalStore.StoreLock
                m_Container.CheckExists()
                If BlobState.Read(m_Container, m_Name) Is Nothing Then Return False
                Delete(options)
                Return True
            End SyncLock
        End Function
    End Class

    ''' <summary>The kind of blob that GetBlockBlobReference and listings give.</summary>
    Public Class CloudBlockBlob
        Inherits CloudBlob

        Friend Sub New(ByVal container As CloudBlobContainer, ByVal name As String)
            MyBase.New(container, name)
        End Sub
    End Class

End Namespace
