Imports System.IO
Imports Microsoft.WindowsAzure
Imports Microsoft.WindowsAzure.StorageClient

Namespace GeoSyncGo
''' <summary>
''' The program's cloud service: accounts, projects, forms, devices, reports, messages, shares and
''' logs in table storage, and the account's files in blob storage.
''' Tables: GoContainers (accounts, WebID/GoUID), GoProjects (GoProjectID/GoUID), GoForms
''' (WebID/FormID), GoPForms (GoProjectID/FormID), GoDevices (WebID/DeviceID), GoPDevices
''' (DeviceID/GoProjectID), GoActivations, GoReports (ProjectID/ReportID, also read as report
''' headers), GoPosts, GoMessages, GoProjectShares, GoUsageLogs, GoDeviceLogs, GoMaps, GoProjectWeb.
''' Blobs: one container per account, named by its GoUID: "lm/&lt;muid&gt;/" linked media,
''' "lm/map/&lt;muid&gt;/" map media, "&lt;projectid&gt;/" the project's map files, "&lt;projectid&gt;/a/"
''' downloads, "&lt;projectid&gt;/b/" uploads, "dashboard/", "gotemplate/"; and the public container
''' "&lt;GoUID&gt;-pub" for published tiles ("tile/&lt;map&gt;/&lt;z&gt;/&lt;x&gt;/&lt;y&gt;.png").
''' </summary>
Partial Public Class GsGoBlobService

    ''' <summary>
    ''' The storage account. The key is a placeholder; the storage stand-in (stubs/StorageClient)
    ''' keeps the account in the folder GSGO_CLOUD names.
    ''' </summary>
    Private Const StorageConnectionString As String = "DefaultEndpointsProtocol=https;AccountName=gsgostorage;AccountKey=STORAGE_ACCOUNT_KEY_PLACEHOLDER"

    Private Const TableContainers As String = "GoContainers"
    Private Const TableProjects As String = "GoProjects"
    Private Const TableForms As String = "GoForms"
    Private Const TablePForms As String = "GoPForms"
    Private Const TableDevices As String = "GoDevices"
    Private Const TablePDevices As String = "GoPDevices"
    Private Const TableActivations As String = "GoActivations"
    Private Const TableReports As String = "GoReports"
    Private Const TablePosts As String = "GoPosts"
    Private Const TableMessages As String = "GoMessages"
    Private Const TableShares As String = "GoProjectShares"
    Private Const TableUsageLogs As String = "GoUsageLogs"
    Private Const TableDeviceLogs As String = "GoDeviceLogs"
    Private Const TableMaps As String = "GoMaps"
    Private Const TableProjectWeb As String = "GoProjectWeb"

    Private Shared ReadOnly s_Tables As String() = {TableContainers, TableProjects, TableForms, TablePForms,
        TableDevices, TablePDevices, TableActivations, TableReports, TablePosts, TableMessages, TableShares,
        TableUsageLogs, TableDeviceLogs, TableMaps, TableProjectWeb}

    Private m_Account As CloudStorageAccount
    Private m_TableClient As CloudTableClient
    Private m_BlobClient As CloudBlobClient
    Private m_IsConnected As Boolean
    Private m_GoUser As GoUser
    Private m_GoUID As String = ""

    ''' <summary>Raised when DownloadList has fetched its files.</summary>
    Public Event DownloadComplete()

#Region "Connection"

    ''' <summary>Opens the storage account and makes its tables; False when it cannot be reached.</summary>
    Public Function ConnecttoAzure() As Boolean
        Try
            m_Account = CloudStorageAccount.Parse(StorageConnectionString)
            m_TableClient = m_Account.CreateCloudTableClient()
            m_BlobClient = m_Account.CreateCloudBlobClient()
            For Each t As String In s_Tables
                m_TableClient.CreateTableIfNotExist(t)
            Next
            m_IsConnected = True
        Catch ex As Exception
            m_IsConnected = False
        End Try
        Return m_IsConnected
    End Function

    Public ReadOnly Property IsConnected() As Boolean
        Get
            Return m_IsConnected
        End Get
    End Property

    ''' <summary>
    ''' The account whose blobs and projects the service works on. Set by the user queries; callers
    ''' may set it to reach another account's projects.
    ''' </summary>
    Public Property GoUID() As String
        Get
            Return m_GoUID
        End Get
        Set(ByVal value As String)
            m_GoUID = If(value, "")
        End Set
    End Property

    ''' <summary>The account found by the last user query; Nothing when none was found.</summary>
    Public ReadOnly Property GoUser() As GoUser
        Get
            Return m_GoUser
        End Get
    End Property

    Public Sub ClearGoUser()
        m_GoUser = Nothing
        m_GoUID = ""
    End Sub

    Private Function NewContext() As TableServiceContext
        Return m_TableClient.GetDataServiceContext()
    End Function

    ''' <summary>Keys and IDs are compared as the callers give them, which may be lower-cased.</summary>
    Private Shared Function SameKey(ByVal a As String, ByVal b As String) As Boolean
        Return String.Equals(a, b, StringComparison.OrdinalIgnoreCase)
    End Function

    Private Function AddRow(ByVal argTable As String, ByVal argEntity As TableServiceEntity) As Boolean
        Try
            Dim ctx As TableServiceContext = NewContext()
            ctx.AddObject(argTable, argEntity)
            ctx.SaveChanges()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>Writes an entity over its stored row (the entity may come from any query or be new).</summary>
    Private Function UpdateRow(ByVal argTable As String, ByVal argEntity As TableServiceEntity) As Boolean
        Try
            If argEntity Is Nothing Then Return False
            Dim ctx As TableServiceContext = NewContext()
            ctx.AttachTo(argTable, argEntity)
            ctx.UpdateObject(argEntity)
            ctx.SaveChanges()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Function DeleteRow(ByVal argTable As String, ByVal argEntity As TableServiceEntity) As Boolean
        Try
            If argEntity Is Nothing Then Return False
            Dim ctx As TableServiceContext = NewContext()
            ctx.AttachTo(argTable, argEntity)
            ctx.DeleteObject(argEntity)
            ctx.SaveChanges()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>Deletes every row of a table that the filter picks.</summary>
    Private Function DeleteRows(Of T As TableServiceEntity)(ByVal argTable As String, ByVal argFilter As Func(Of T, Boolean)) As Boolean
        Try
            Dim ctx As TableServiceContext = NewContext()
            For Each ent As T In ctx.CreateQuery(Of T)(argTable).Where(argFilter).ToList()
                ctx.DeleteObject(ent)
            Next
            ctx.SaveChanges()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>The rows the filter picks; Nothing when the table cannot be read.</summary>
    Private Function QueryRows(Of T As TableServiceEntity)(ByVal argTable As String, ByVal argFilter As Func(Of T, Boolean)) As List(Of T)
        Try
            Return NewContext().CreateQuery(Of T)(argTable).Where(argFilter).ToList()
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Private Function QueryRow(Of T As TableServiceEntity)(ByVal argTable As String, ByVal argPartitionKey As String, ByVal argRowKey As String) As T
        Try
            Return NewContext().CreateQuery(Of T)(argTable).Where(
                Function(e) SameKey(e.PartitionKey, argPartitionKey) AndAlso SameKey(e.RowKey, argRowKey)).FirstOrDefault()
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

#End Region

#Region "Accounts"

    ''' <summary>
    ''' An account has expired unless its plan is "free" or its expiry date is at least a day away
    ''' (the same rule the desktop applies at sign-in). An account without a date has expired.
    ''' </summary>
    Friend Shared Function AccountExpired(ByVal argAccount As GoContainerEntity) As Boolean
        If argAccount Is Nothing Then Return True
        If If(argAccount.GoPlan, "").ToLower = "free" Then Return False
        Return DateDiff(DateInterval.Day, Date.Now, argAccount.Expires) <= 0
    End Function

    ''' <summary>True when the password hashes (PBKDF2 with the account's Salt) to its SecurePassword.</summary>
    Private Shared Function PasswordMatches(ByVal argAccount As GoContainerEntity, ByVal argPassword As String) As Boolean
        If String.IsNullOrEmpty(argPassword) OrElse String.IsNullOrEmpty(argAccount.Salt) OrElse String.IsNullOrEmpty(argAccount.SecurePassword) Then Return False
        Try
            Return New SimpleCrypto.PBKDF2().Compute(argPassword, argAccount.Salt) = argAccount.SecurePassword
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>The accounts whose WebID or e-mail is argID.</summary>
    Private Function FindAccounts(ByVal argID As String) As List(Of GoUser)
        Dim id As String = If(argID, "").Trim
        If id = "" Then Return New List(Of GoUser)
        Return QueryRows(Of GoUser)(TableContainers, Function(u) SameKey(u.PartitionKey, id) OrElse SameKey(u.GoEmail, id))
    End Function

    ''' <summary>Makes argUser the signed-in account, with its expiry and storage state worked out.</summary>
    Private Function SetUser(ByVal argUser As GoUser) As GoContainerEntity
        m_GoUser = argUser
        If argUser IsNot Nothing Then
            m_GoUID = argUser.GoUID()
            argUser.IsExpired = AccountExpired(argUser)
            argUser.IsOutofSpace = argUser.UsedStorage > argUser.Storage
        End If
        Return argUser
    End Function

    ''' <summary>
    ''' Adds an account row (admin tool); its fields are filled by UpdateGoContainer. False if the
    ''' account exists.
    ''' </summary>
    Public Function AddGoContainer(ByVal argWebID As String, ByVal argGoUID As String) As Boolean
        Return AddRow(TableContainers, New GoContainerEntity(argWebID, argGoUID))
    End Function

    Public Function UpdateGoContainer(ByVal argAccount As GoContainerEntity) As Boolean
        Return UpdateRow(TableContainers, argAccount)
    End Function

    ''' <summary>Stores only the account's DeedRunnerList and DeedRunnerCnt.</summary>
    Public Function UpdateGoContainerDR(ByVal argAccount As GoContainerEntity) As Boolean
        Try
            Dim ctx As TableServiceContext = NewContext()
            Dim stored As GoContainerEntity = ctx.CreateQuery(Of GoContainerEntity)(TableContainers).Where(
                Function(e) e.PartitionKey = argAccount.PartitionKey AndAlso e.RowKey = argAccount.RowKey).FirstOrDefault()
            If stored Is Nothing Then Return False
            stored.DeedRunnerList = argAccount.DeedRunnerList
            stored.DeedRunnerCnt = argAccount.DeedRunnerCnt
            ctx.UpdateObject(stored)
            ctx.SaveChanges()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function DeleteGoUser(ByVal argAccount As GoContainerEntity) As Boolean
        Return DeleteRow(TableContainers, argAccount)
    End Function

    ''' <summary>
    ''' Finds an account by WebID (or e-mail) and its GoUID, the account key the program keeps with
    ''' devices and projects, or by WebID (or e-mail) and password. The account found becomes
    ''' GoUser; none found leaves GoUser Nothing.
    ''' </summary>
    Public Function QueryGoUser(ByVal argGoWebID As String, ByVal argGoUserID As String) As GoContainerEntity
        Dim found As GoUser = Nothing
        Dim list As List(Of GoUser) = FindAccounts(argGoWebID)
        If list IsNot Nothing AndAlso Not String.IsNullOrEmpty(argGoUserID) Then
            found = list.FirstOrDefault(Function(u) SameKey(u.RowKey, argGoUserID))
            If found Is Nothing Then found = list.FirstOrDefault(Function(u) PasswordMatches(u, argGoUserID))
        End If
        Return SetUser(found)
    End Function

    ''' <summary>
    ''' Signs in by WebID (or e-mail) and password. An empty password is the program's own look-up
    ''' of an account by WebID (admin tool, activation, device projects); sign-in turns an empty
    ''' typed password into a random one (LoginForm1). The account found becomes GoUser.
    ''' </summary>
    Public Function QueryGoUserbyWebID(ByVal argWebID As String, ByVal argPassword As String) As GoContainerEntity
        Dim found As GoUser = Nothing
        Dim list As List(Of GoUser) = FindAccounts(argWebID)
        If list IsNot Nothing Then
            If String.IsNullOrEmpty(argPassword) Then
                found = list.FirstOrDefault()
            Else
                found = list.FirstOrDefault(Function(u) PasswordMatches(u, argPassword))
            End If
        End If
        Return SetUser(found)
    End Function

    ''' <summary>
    ''' Offline sign-in to a project activated on this computer, from the row LoginForm1 keeps in
    ''' ActiveProjects.xml (webid, gouid, ixtaviktype, expires, storage, usedstorage,
    ''' activeconnections). The stored expiry date still decides whether the account has expired.
    ''' </summary>
    Public Function QueryGoUserDisconnected(ByVal argRow As DataRow) As GoContainerEntity
        Try
            Dim user As New GoUser(argRow("webid").ToString, argRow("gouid").ToString)
            With user
                .IxtaVikType = argRow("ixtaviktype").ToString
                If IsDate(argRow("expires")) Then .Expires = CDate(argRow("expires"))
                .Storage = Val(argRow("storage").ToString)
                .UsedStorage = Val(argRow("usedstorage").ToString)
                .ActiveConnections = CInt(Val(argRow("activeconnections").ToString))
            End With
            Return SetUser(user)
        Catch ex As Exception
            Return SetUser(Nothing)
        End Try
    End Function

    ''' <summary>
    ''' The accounts whose WebID, e-mail or description contains the text (all for ""), only the
    ''' active ones if asked.
    ''' </summary>
    Public Function QueryGoUsers(ByVal argSearch As String, ByVal argActiveOnly As Boolean) As List(Of GoContainerEntity)
        Dim s As String = If(argSearch, "").Trim.ToLower
        Dim list As List(Of GoContainerEntity) = QueryRows(Of GoContainerEntity)(TableContainers,
            Function(u) (Not argActiveOnly OrElse u.IsActive) AndAlso
                (s = "" OrElse u.PartitionKey.ToLower.Contains(s) OrElse If(u.GoEmail, "").ToLower.Contains(s) OrElse If(u.Description, "").ToLower.Contains(s)))
        Return list
    End Function

    ''' <summary>
    ''' True when the account (WebID and password, or WebID alone for "") is not found or has
    ''' expired. GoUser is not changed.
    ''' </summary>
    Public Function HasAccountExpired(ByVal argWebID As String, ByVal argPassword As String) As Boolean
        Dim list As List(Of GoUser) = FindAccounts(argWebID)
        If list Is Nothing Then Return True
        Dim account As GoUser
        If String.IsNullOrEmpty(argPassword) Then
            account = list.FirstOrDefault()
        Else
            account = list.FirstOrDefault(Function(u) PasswordMatches(u, argPassword))
        End If
        Return AccountExpired(account)
    End Function

    ''' <summary>Adds bytes (negative when freed) to GoUser's used storage and stores it.</summary>
    Public Function UpdateUserSpace(ByVal argBytes As Double) As Boolean
        If m_GoUser Is Nothing Then Return False
        m_GoUser.UsedStorage += argBytes
        m_GoUser.UsedStorageDate = Date.UtcNow
        m_GoUser.IsOutofSpace = m_GoUser.UsedStorage > m_GoUser.Storage
        Return UpdateGoContainer(m_GoUser)
    End Function

    ''' <summary>
    ''' Stores GoUser's number of active devices: argCount, or for a negative argCount the active
    ''' devices of the account counted again.
    ''' </summary>
    Public Function UpdateUserDevices(ByVal argCount As Integer) As Boolean
        If m_GoUser Is Nothing Then Return False
        If argCount < 0 Then
            Dim devices As List(Of GoDeviceEntity) = QueryGoDevices2(m_GoUser.WebID)
            If devices Is Nothing Then Return False
            argCount = devices.Where(Function(d) d.IsActive).Count()
        End If
        m_GoUser.ActiveConnections = argCount
        m_GoUser.ActiveConnectionsDate = Date.UtcNow
        Return UpdateGoContainer(m_GoUser)
    End Function

#End Region

End Class
End Namespace
