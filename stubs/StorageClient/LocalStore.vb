' Part of the stand-in for the Windows Azure StorageClient 1.x SDK: the local folder that takes the
' place of the storage service, the service's errors (StorageClientException, StorageErrorCode)
' and the request conditions on ETags (AccessCondition).
Namespace Microsoft.WindowsAzure.StorageClient

    ''' <summary>The local folder behind every account, and the file helpers the store uses.</summary>
    Friend Module LocalStore

        ''' <summary>Environment variable that names the root folder of the local cloud.</summary>
        Friend Const RootVariable As String = "GSGO_CLOUD"

        ''' <summary>Serialises the writes (and the reads that must see whole writes) of this process.</summary>
        Friend ReadOnly StoreLock As New Object

        Private ReadOnly s_ETagLock As New Object
        Private s_LastTicks As Long

        Friend Function RootFolder() As String
            Dim root As String = Environment.GetEnvironmentVariable(RootVariable)
            If String.IsNullOrEmpty(root) Then
                root = Path.Combine(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "GeoSyncGo"), "cloud")
            End If
            Return Path.GetFullPath(root)
        End Function

        Friend Function FolderUri(ByVal folder As String) As Uri
            Return New Uri(Path.GetFullPath(folder).TrimEnd(Path.DirectorySeparatorChar) & Path.DirectorySeparatorChar)
        End Function

        Friend Function FolderOf(ByVal address As Uri) As String
            If address Is Nothing Then Throw New ArgumentNullException("address")
            If Not address.IsFile Then Throw New NotSupportedException("Only local (file) endpoints are served: " & address.ToString)
            Return address.LocalPath.TrimEnd(Path.DirectorySeparatorChar)
        End Function

        Friend Function FolderOf(ByVal address As String) As String
            If Path.IsPathRooted(address) Then Return Path.GetFullPath(address).TrimEnd(Path.DirectorySeparatorChar)
            Return FolderOf(New Uri(address))
        End Function

        ''' <summary>
        ''' A new ETag for every write, quoted like the service's ("0x" and the hex of UTC ticks);
        ''' later writes get larger values.
        ''' </summary>
        Friend Function NewETag() As String
            SyncLock s_ETagLock
                Dim ticks As Long = DateTime.UtcNow.Ticks
                If ticks <= s_LastTicks Then ticks = s_LastTicks + 1
                s_LastTicks = ticks
                Return """0x" & ticks.ToString("X") & """"
            End SyncLock
        End Function

        ''' <summary>The service keeps Last-Modified to the second.</summary>
        Friend Function NowToSecond() As DateTime
            Dim now As DateTime = DateTime.UtcNow
            Return New DateTime(now.Ticks - now.Ticks Mod TimeSpan.TicksPerSecond, DateTimeKind.Utc)
        End Function

        ''' <summary>A name that is safe as one file name, and reversible (blob names keep "/").</summary>
        Friend Function EncodeName(ByVal name As String) As String
            Dim s As String = Uri.EscapeDataString(name)
            If s.StartsWith(".") Then s = "%2E" & s.Substring(1)
            Return s
        End Function

        Friend Function DecodeName(ByVal fileName As String) As String
            Return Uri.UnescapeDataString(fileName)
        End Function

        Friend Function TempPathFor(ByVal target As String) As String
            Return Path.Combine(Path.GetDirectoryName(target), ".tmp-" & Guid.NewGuid.ToString("N"))
        End Function

        ''' <summary>Puts a finished temp file in place of the target in one rename.</summary>
        Friend Sub MoveIntoPlace(ByVal tempPath As String, ByVal target As String)
            If File.Exists(target) Then
                File.Replace(tempPath, target, Nothing)
            Else
                File.Move(tempPath, target)
            End If
        End Sub

        Friend Sub WriteXmlAtomic(ByVal doc As XDocument, ByVal target As String)
            Directory.CreateDirectory(Path.GetDirectoryName(target))
            Dim temp As String = TempPathFor(target)
            Dim settings As New XmlWriterSettings With {.Indent = True, .NewLineHandling = NewLineHandling.Entitize, .Encoding = New Text.UTF8Encoding(False)}
            Try
                Using w As XmlWriter = XmlWriter.Create(temp, settings)
                    doc.Save(w)
                End Using
                MoveIntoPlace(temp, target)
            Finally
                If File.Exists(temp) Then File.Delete(temp)
            End Try
        End Sub

        Friend Function LoadXml(ByVal source As String) As XDocument
            Return XDocument.Load(source, LoadOptions.PreserveWhitespace)
        End Function
    End Module

    Public Enum StorageErrorCode
        None = 0
        BadRequest
        ResourceNotFound
        ContainerNotFound
        ResourceAlreadyExists
        ContainerAlreadyExists
        ConditionFailed
    End Enum

    ''' <summary>An error answer of the storage service, with its HTTP status.</summary>
    Public Class StorageClientException
        Inherits Exception

        Private ReadOnly m_ErrorCode As StorageErrorCode
        Private ReadOnly m_StatusCode As HttpStatusCode

        Public Sub New(ByVal errorCode As StorageErrorCode, ByVal message As String, ByVal statusCode As HttpStatusCode, ByVal innerException As Exception)
            MyBase.New(message, innerException)
            m_ErrorCode = errorCode
            m_StatusCode = statusCode
        End Sub

        Public ReadOnly Property ErrorCode As StorageErrorCode
            Get
                Return m_ErrorCode
            End Get
        End Property

        Public ReadOnly Property StatusCode As HttpStatusCode
            Get
                Return m_StatusCode
            End Get
        End Property

        Friend Shared Function NotFound(ByVal what As String) As StorageClientException
            Return New StorageClientException(StorageErrorCode.ResourceNotFound, "The specified resource does not exist: " & what, HttpStatusCode.NotFound, Nothing)
        End Function

        Friend Shared Function ContainerNotFound(ByVal name As String) As StorageClientException
            Return New StorageClientException(StorageErrorCode.ContainerNotFound, "The specified container does not exist: " & name, HttpStatusCode.NotFound, Nothing)
        End Function

        Friend Shared Function AlreadyExists(ByVal what As String) As StorageClientException
            Return New StorageClientException(StorageErrorCode.ResourceAlreadyExists, "The specified resource already exists: " & what, HttpStatusCode.Conflict, Nothing)
        End Function

        Friend Shared Function BadRequest(ByVal message As String) As StorageClientException
            Return New StorageClientException(StorageErrorCode.BadRequest, message, HttpStatusCode.BadRequest, Nothing)
        End Function

        Friend Shared Function ConditionFailed(ByVal what As String) As StorageClientException
            Return New StorageClientException(StorageErrorCode.ConditionFailed, "The condition specified using HTTP conditional header(s) is not met: " & what, HttpStatusCode.PreconditionFailed, Nothing)
        End Function

        Friend Shared Function NotModified(ByVal what As String) As StorageClientException
            Return New StorageClientException(StorageErrorCode.ConditionFailed, "The resource has not been modified: " & what, HttpStatusCode.NotModified, Nothing)
        End Function
    End Class

    ''' <summary>A condition on the ETag of a blob, checked by the operation it is passed to.</summary>
    Public Structure AccessCondition

        Private ReadOnly m_IfMatch As String
        Private ReadOnly m_IfNoneMatch As String

        Private Sub New(ByVal ifMatch As String, ByVal ifNoneMatch As String)
            m_IfMatch = ifMatch
            m_IfNoneMatch = ifNoneMatch
        End Sub

        ''' <summary>No condition.</summary>
        Public Shared ReadOnly Property None As AccessCondition
            Get
                Return New AccessCondition(Nothing, Nothing)
            End Get
        End Property

        ''' <summary>Go on only if the blob's ETag is this one ("*": if the blob exists).</summary>
        Public Shared Function IfMatch(ByVal etag As String) As AccessCondition
            Return New AccessCondition(etag, Nothing)
        End Function

        ''' <summary>Go on only if the blob's ETag is not this one ("*": if the blob does not exist).</summary>
        Public Shared Function IfNoneMatch(ByVal etag As String) As AccessCondition
            Return New AccessCondition(Nothing, etag)
        End Function

        ''' <summary>Reads: a failed If-Match is 412, a matching If-None-Match is 304 (not modified).</summary>
        Friend Sub CheckRead(ByVal currentETag As String, ByVal what As String)
            If m_IfMatch IsNot Nothing AndAlso m_IfMatch <> "*" AndAlso m_IfMatch <> currentETag Then
                Throw StorageClientException.ConditionFailed(what)
            End If
            If m_IfNoneMatch IsNot Nothing AndAlso (m_IfNoneMatch = "*" OrElse m_IfNoneMatch = currentETag) Then
                Throw StorageClientException.NotModified(what)
            End If
        End Sub

        ''' <summary>Writes and deletes; currentETag is Nothing when the blob does not exist.</summary>
        Friend Sub CheckWrite(ByVal currentETag As String, ByVal what As String)
            If m_IfMatch IsNot Nothing AndAlso (currentETag Is Nothing OrElse (m_IfMatch <> "*" AndAlso m_IfMatch <> currentETag)) Then
                Throw StorageClientException.ConditionFailed(what)
            End If
            If m_IfNoneMatch IsNot Nothing AndAlso currentETag IsNot Nothing AndAlso (m_IfNoneMatch = "*" OrElse m_IfNoneMatch = currentETag) Then
                Throw StorageClientException.ConditionFailed(what)
            End If
        End Sub
    End Structure

End Namespace
