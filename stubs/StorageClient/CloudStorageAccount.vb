' Stand-in for Microsoft.WindowsAzure.CloudStorageAccount and the account credentials of the
' Windows Azure StorageClient 1.x SDK. An account here is a folder under the local cloud root
' (environment variable GSGO_CLOUD, default ~/GeoSyncGo/cloud): <root>/<account>/blob holds the
' containers and <root>/<account>/table the tables. The account key is accepted and not checked.
Namespace Microsoft.WindowsAzure

    ''' <summary>Credentials of a storage account; only the account name matters locally.</summary>
    Public MustInherit Class StorageCredentials
        Public MustOverride ReadOnly Property AccountName As String
    End Class

    Public Class StorageCredentialsAccountAndKey
        Inherits StorageCredentials

        Private ReadOnly m_AccountName As String

        Public Sub New(ByVal accountName As String, ByVal key As String)
            m_AccountName = accountName
        End Sub

        Public Sub New(ByVal accountName As String, ByVal key As Byte())
            m_AccountName = accountName
        End Sub

        Public Overrides ReadOnly Property AccountName As String
            Get
                Return m_AccountName
            End Get
        End Property
    End Class

    Public Class CloudStorageAccount

        Private ReadOnly m_Credentials As StorageCredentials
        Private ReadOnly m_BlobEndpoint As Uri
        Private ReadOnly m_TableEndpoint As Uri

        Public Sub New(ByVal credentials As StorageCredentialsAccountAndKey, ByVal useHttps As Boolean)
            If credentials Is Nothing Then Throw New ArgumentNullException("credentials")
            Dim name As String = credentials.AccountName
            If String.IsNullOrEmpty(name) OrElse Not name.All(Function(c) Char.IsLetterOrDigit(c)) Then
                Throw New FormatException("Invalid storage account name: " & name)
            End If
            m_Credentials = credentials
            Dim folder As String = Path.Combine(StorageClient.LocalStore.RootFolder(), name.ToLowerInvariant())
            m_BlobEndpoint = StorageClient.LocalStore.FolderUri(Path.Combine(folder, "blob"))
            m_TableEndpoint = StorageClient.LocalStore.FolderUri(Path.Combine(folder, "table"))
        End Sub

        ''' <summary>
        ''' Reads "AccountName=x;AccountKey=y" (DefaultEndpointsProtocol and other keys are
        ''' ignored) or "UseDevelopmentStorage=true" (account devstoreaccount1).
        ''' </summary>
        Public Shared Function Parse(ByVal connectionString As String) As CloudStorageAccount
            If connectionString Is Nothing Then Throw New ArgumentNullException("connectionString")
            Dim settings As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            For Each part As String In connectionString.Split(";"c)
                If part.Trim = "" Then Continue For
                Dim i As Integer = part.IndexOf("="c)
                If i <= 0 Then Throw New FormatException("Invalid connection string part: " & part)
                settings(part.Substring(0, i).Trim) = part.Substring(i + 1).Trim
            Next
            Dim value As String = Nothing
            If settings.TryGetValue("UseDevelopmentStorage", value) AndAlso value.ToLowerInvariant = "true" Then
                Return New CloudStorageAccount(New StorageCredentialsAccountAndKey("devstoreaccount1", ""), False)
            End If
            If Not settings.TryGetValue("AccountName", value) OrElse value = "" Then
                Throw New FormatException("No valid combination of account information found.")
            End If
            Dim key As String = Nothing
            settings.TryGetValue("AccountKey", key)
            Return New CloudStorageAccount(New StorageCredentialsAccountAndKey(value, key), True)
        End Function

        Public ReadOnly Property Credentials As StorageCredentials
            Get
                Return m_Credentials
            End Get
        End Property

        ''' <summary>A file URI of the account's blob folder.</summary>
        Public ReadOnly Property BlobEndpoint As Uri
            Get
                Return m_BlobEndpoint
            End Get
        End Property

        ''' <summary>A file URI of the account's table folder.</summary>
        Public ReadOnly Property TableEndpoint As Uri
            Get
                Return m_TableEndpoint
            End Get
        End Property

        Public Function CreateCloudBlobClient() As StorageClient.CloudBlobClient
            Return New StorageClient.CloudBlobClient(m_BlobEndpoint, m_Credentials)
        End Function

        Public Function CreateCloudTableClient() As StorageClient.CloudTableClient
            Return New StorageClient.CloudTableClient(m_TableEndpoint, m_Credentials)
        End Function
    End Class

End Namespace
