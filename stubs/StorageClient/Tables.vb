' Part of the stand-in for the Windows Azure StorageClient 1.x SDK: table storage
' (TableServiceEntity, CloudTableClient, TableServiceContext). Each table is one XML file,
' <account>/table/<name in lower case>.xml, rewritten whole and atomically on SaveChanges.
' A row keeps its PartitionKey, RowKey, Timestamp and the entity's public read/write properties of
' the types the service stores (String, Integer, Long, Double, Boolean, DateTime, Guid, Byte());
' a property that is Nothing is not stored. Rows come back ordered by PartitionKey, then RowKey.
Namespace Microsoft.WindowsAzure.StorageClient

    ''' <summary>Base of every table row class: the two keys and the time of the last write.</summary>
    Public MustInherit Class TableServiceEntity

        Private m_PartitionKey As String
        Private m_RowKey As String
        Private m_Timestamp As DateTime

        Protected Sub New()
        End Sub

        Protected Sub New(ByVal partitionKey As String, ByVal rowKey As String)
            m_PartitionKey = partitionKey
            m_RowKey = rowKey
        End Sub

        Public Overridable Property PartitionKey As String
            Get
                Return m_PartitionKey
            End Get
            Set(ByVal value As String)
                m_PartitionKey = value
            End Set
        End Property

        Public Overridable Property RowKey As String
            Get
                Return m_RowKey
            End Get
            Set(ByVal value As String)
                m_RowKey = value
            End Set
        End Property

        ''' <summary>Set by the store (UTC) when the row is written; read back with the row.</summary>
        Public Property Timestamp As DateTime
            Get
                Return m_Timestamp
            End Get
            Set(ByVal value As DateTime)
                m_Timestamp = value
            End Set
        End Property
    End Class

    Public Class CloudTableClient

        Private ReadOnly m_BaseUri As Uri
        Private ReadOnly m_Credentials As StorageCredentials
        Private ReadOnly m_Folder As String

        Public Sub New(ByVal baseAddress As Uri, ByVal credentials As StorageCredentials)
            m_BaseUri = baseAddress
            m_Credentials = credentials
            ' FolderOf accepts only a file URI and throws NotSupportedException for any other,
            ' unlike the SDK's client, which is built on the service's http or https table
            ' endpoint.
            m_Folder = LocalStore.FolderOf(baseAddress)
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

        ''' <summary>Creates the table; True if it was created, False if it was there already.</summary>
        Public Function CreateTableIfNotExist(ByVal tableName As String) As Boolean
            SyncLock LocalStore.StoreLock
                If TableStore.Exists(m_Folder, tableName) Then Return False
                TableStore.Create(m_Folder, tableName)
                Return True
            End SyncLock
        End Function

        Public Sub CreateTable(ByVal tableName As String)
            If Not CreateTableIfNotExist(tableName) Then Throw StorageClientException.AlreadyExists("table " & tableName)
        End Sub

        Public Function DoesTableExist(ByVal tableName As String) As Boolean
            Return TableStore.Exists(m_Folder, tableName)
        End Function

        Public Sub DeleteTable(ByVal tableName As String)
            If Not DeleteTableIfExist(tableName) Then Throw StorageClientException.NotFound("table " & tableName)
        End Sub

        Public Function DeleteTableIfExist(ByVal tableName As String) As Boolean
            SyncLock LocalStore.StoreLock
                If Not TableStore.Exists(m_Folder, tableName) Then Return False
                File.Delete(TableStore.FileOf(m_Folder, tableName))
                Return True
            End SyncLock
        End Function

        Public Function ListTables() As IEnumerable(Of String)
            Dim names As New List(Of String)
            If Directory.Exists(m_Folder) Then
                For Each f As String In Directory.GetFiles(m_Folder, "*.xml")
                    names.Add(TableStore.Load(f).Name)
                Next
            End If
            names.Sort(StringComparer.Ordinal)
            Return names
        End Function

        Public Function GetDataServiceContext() As TableServiceContext
            Return New TableServiceContext(m_BaseUri.AbsoluteUri, m_Credentials)
        End Function
    End Class

    ''' <summary>
    ''' A unit of work on the tables of one account: queries read the table files when they are
    ''' enumerated; AddObject, UpdateObject and DeleteObject are kept until SaveChanges. The context
    ''' tracks the entities it returned, added or was given by AttachTo; UpdateObject and
    ''' DeleteObject need a tracked entity. UpdateObject merges: properties that are Nothing keep
    ''' their stored value.
    ''' </summary>
    Public Class TableServiceContext

        Private Enum EntityState
            Unchanged
            Added
            Modified
            Deleted
        End Enum

        Private Class Tracking
            Public TableName As String
            Public State As EntityState
        End Class

        Private ReadOnly m_BaseUri As Uri
        Private ReadOnly m_Credentials As StorageCredentials
        Private ReadOnly m_Folder As String
        Private ReadOnly m_Tracked As New ConditionalWeakTable(Of TableServiceEntity, Tracking)
        Private ReadOnly m_Pending As New List(Of TableServiceEntity)

        ''' <summary>baseAddress: the account's TableEndpoint (a file URI) or a folder path.</summary>
        Public Sub New(ByVal baseAddress As String, ByVal credentials As StorageCredentials)
            m_Folder = LocalStore.FolderOf(baseAddress)
            m_BaseUri = LocalStore.FolderUri(m_Folder)
            m_Credentials = credentials
        End Sub

        Public ReadOnly Property BaseUri As Uri
            Get
                Return m_BaseUri
            End Get
        End Property

        ''' <summary>
        ''' The rows of a table as entities of type T, read when the query is enumerated. Where,
        ''' OrderBy, First... run in memory on the rows. A missing table throws ResourceNotFound
        ''' on enumeration.
        ''' </summary>
        Public Function CreateQuery(Of T As TableServiceEntity)(ByVal entitySetName As String) As IQueryable(Of T)
            TableStore.CheckName(entitySetName)
            ' The whole table is loaded, and Where, OrderBy and the rest run in memory over every
            ' row with no limit per response. The SDK returns a DataServiceQuery that sends
            ' filters to the service, which answers at most 1000 entities per request with
            ' continuation tokens.
            Return ReadRows(Of T)(entitySetName).AsQueryable()
        End Function

        Private Iterator Function ReadRows(Of T As TableServiceEntity)(ByVal tableName As String) As IEnumerable(Of T)
            Dim table As TableFile
            SyncLock LocalStore.StoreLock
                table = TableStore.Load(m_Folder, tableName)
            End SyncLock
            For Each row As StoredRow In table.Rows.Values
                Dim entity As T = DirectCast(Activator.CreateInstance(GetType(T), True), T)
                EntityMapper.Fill(entity, row)
                m_Tracked.Remove(entity)
                m_Tracked.Add(entity, New Tracking With {.TableName = tableName, .State = EntityState.Unchanged})
                Yield entity
            Next
        End Function

        Public Sub AddObject(ByVal entitySetName As String, ByVal entity As TableServiceEntity)
            If entity Is Nothing Then Throw New ArgumentNullException("entity")
            TableStore.CheckName(entitySetName)
            Dim t As Tracking = Nothing
            If m_Tracked.TryGetValue(entity, t) Then Throw New InvalidOperationException("The context is already tracking the entity.")
            m_Tracked.Add(entity, New Tracking With {.TableName = entitySetName, .State = EntityState.Added})
            m_Pending.Add(entity)
        End Sub

        ''' <summary>Tracks an entity made outside this context as if it had been read, so that it can be updated or deleted.</summary>
        Public Sub AttachTo(ByVal entitySetName As String, ByVal entity As TableServiceEntity)
            If entity Is Nothing Then Throw New ArgumentNullException("entity")
            TableStore.CheckName(entitySetName)
            Dim t As Tracking = Nothing
            If m_Tracked.TryGetValue(entity, t) Then Throw New InvalidOperationException("The context is already tracking the entity.")
            m_Tracked.Add(entity, New Tracking With {.TableName = entitySetName, .State = EntityState.Unchanged})
        End Sub

        Public Sub UpdateObject(ByVal entity As TableServiceEntity)
            Dim t As Tracking = TrackingOf(entity)
            Select Case t.State
                Case EntityState.Unchanged
                    t.State = EntityState.Modified
                    m_Pending.Add(entity)
                Case EntityState.Deleted
                    Throw New InvalidOperationException("The entity is marked for deletion.")
            End Select
        End Sub

        Public Sub DeleteObject(ByVal entity As TableServiceEntity)
            Dim t As Tracking = TrackingOf(entity)
            Select Case t.State
                Case EntityState.Added
                    m_Pending.Remove(entity)
                    m_Tracked.Remove(entity)
                Case EntityState.Unchanged
                    t.State = EntityState.Deleted
                    m_Pending.Add(entity)
                Case EntityState.Modified
                    t.State = EntityState.Deleted
            End Select
        End Sub

        ''' <summary>Stops tracking the entity and drops its pending change.</summary>
        Public Function Detach(ByVal entity As TableServiceEntity) As Boolean
            m_Pending.Remove(entity)
            Return m_Tracked.Remove(entity)
        End Function

        ''' <summary>
        ''' Writes the pending changes in the order they were made. An insert of an existing key
        ''' throws ResourceAlreadyExists, an update or delete of a missing row ResourceNotFound;
        ''' the changes before the failing one are kept, and no change stays pending.
        ''' </summary>
        Public Sub SaveChanges()
            Dim changes As List(Of TableServiceEntity) = m_Pending.ToList()
            ' The list is emptied before any write, so a change that fails is dropped rather than
            ' retried by the next SaveChanges. The SDK's DataServiceContext keeps unsaved changes
            ' pending, and its SaveChanges returns a DataServiceResponse where this one returns
            ' nothing.
            m_Pending.Clear()
            SyncLock LocalStore.StoreLock
                Dim tables As New Dictionary(Of String, TableFile)(StringComparer.OrdinalIgnoreCase)
                Dim done As Integer = 0
                Try
                    For Each entity As TableServiceEntity In changes
                        Dim t As Tracking = TrackingOf(entity)
                        Dim table As TableFile = Nothing
                        If Not tables.TryGetValue(t.TableName, table) Then
                            table = TableStore.Load(m_Folder, t.TableName)
                            tables.Add(t.TableName, table)
                        End If
                        Dim key As New RowKeyPair(entity.PartitionKey, entity.RowKey)
                        ' Only missing keys are refused here. The service also refuses keys that
                        ' contain /, \, # or ? and keys longer than 1 KB, which this store writes
                        ' as they are.
                        If key.PartitionKey Is Nothing OrElse key.RowKey Is Nothing Then
                            Throw StorageClientException.BadRequest("PartitionKey and RowKey must be set.")
                        End If
                        Dim what As String = t.TableName & "(" & key.PartitionKey & "," & key.RowKey & ")"
                        Dim stored As StoredRow = Nothing
                        table.Rows.TryGetValue(key, stored)
                        Select Case t.State
                            Case EntityState.Added
                                ' A duplicate insert throws StorageClientException here. With the
                                ' SDK, the service answers 409 Conflict and SaveChanges throws
                                ' DataServiceRequestException; the NotFound cases below differ
                                ' from the SDK in the same way.
                                If stored IsNot Nothing Then Throw StorageClientException.AlreadyExists(what)
                                stored = New StoredRow With {.PartitionKey = key.PartitionKey, .RowKey = key.RowKey}
                                EntityMapper.Store(entity, stored)
                                stored.Timestamp = DateTime.UtcNow
                                table.Rows.Add(key, stored)
                                entity.Timestamp = stored.Timestamp
                                t.State = EntityState.Unchanged
                            Case EntityState.Modified
                                If stored Is Nothing Then Throw StorageClientException.NotFound(what)
                                ' No ETag is compared, so an update or delete overwrites a row
                                ' that has changed since it was read. The SDK's context sends the
                                ' ETag of an entity it read with each update and delete, and the
                                ' service answers 412 when the row has changed.
                                EntityMapper.Store(entity, stored)
                                stored.Timestamp = DateTime.UtcNow
                                entity.Timestamp = stored.Timestamp
                                t.State = EntityState.Unchanged
                            Case EntityState.Deleted
                                If stored Is Nothing Then Throw StorageClientException.NotFound(what)
                                table.Rows.Remove(key)
                                m_Tracked.Remove(entity)
                        End Select
                        table.Changed = True
                        done += 1
                    Next
                Finally
                    For Each table As TableFile In tables.Values
                        If table.Changed Then TableStore.Save(table)
                    Next
                    ' The failing change and those after it are dropped: an added entity is no
                    ' longer tracked, an updated or deleted one is tracked as read.
                    For i As Integer = done To changes.Count - 1
                        Dim t As Tracking = Nothing
                        If m_Tracked.TryGetValue(changes(i), t) Then
                            If t.State = EntityState.Added Then m_Tracked.Remove(changes(i)) Else t.State = EntityState.Unchanged
                        End If
                    Next
                End Try
            End SyncLock
        End Sub

        Private Function TrackingOf(ByVal entity As TableServiceEntity) As Tracking
            If entity Is Nothing Then Throw New ArgumentNullException("entity")
            Dim t As Tracking = Nothing
            If Not m_Tracked.TryGetValue(entity, t) Then Throw New InvalidOperationException("The context is not currently tracking the entity.")
            Return t
        End Function
    End Class

    Friend Structure RowKeyPair
        Public ReadOnly PartitionKey As String
        Public ReadOnly RowKey As String

        Public Sub New(ByVal partitionKey As String, ByVal rowKey As String)
            Me.PartitionKey = partitionKey
            Me.RowKey = rowKey
        End Sub
    End Structure

    Friend Class RowKeyComparer
        Implements IComparer(Of RowKeyPair)

        Public Function Compare(ByVal x As RowKeyPair, ByVal y As RowKeyPair) As Integer Implements IComparer(Of RowKeyPair).Compare
            Dim c As Integer = String.CompareOrdinal(x.PartitionKey, y.PartitionKey)
            If c <> 0 Then Return c
            Return String.CompareOrdinal(x.RowKey, y.RowKey)
        End Function
    End Class

    ''' <summary>A stored property: its Edm type name and its value as invariant text.</summary>
    Friend Structure StoredValue
        Public EdmType As String
        Public Text As String
    End Structure

    Friend Class StoredRow
        Public PartitionKey As String
        Public RowKey As String
        Public Timestamp As DateTime
        Public ReadOnly Properties As New Dictionary(Of String, StoredValue)(StringComparer.Ordinal)
    End Class

    Friend Class TableFile
        Public Name As String
        Public FilePath As String
        Public Changed As Boolean
        Public ReadOnly Rows As New SortedDictionary(Of RowKeyPair, StoredRow)(New RowKeyComparer)
    End Class

    ''' <summary>Reads and writes the table files.</summary>
    Friend Module TableStore

        Friend Sub CheckName(ByVal tableName As String)
            If tableName Is Nothing OrElse tableName.Length < 3 OrElse tableName.Length > 63 OrElse
               Not Char.IsLetter(tableName(0)) OrElse Not tableName.All(Function(c) (c >= "a"c AndAlso c <= "z"c) OrElse (c >= "A"c AndAlso c <= "Z"c) OrElse (c >= "0"c AndAlso c <= "9"c)) Then
                Throw StorageClientException.BadRequest("Invalid table name: " & tableName)
            End If
        End Sub

        Friend Function FileOf(ByVal folder As String, ByVal tableName As String) As String
            CheckName(tableName)
            Return Path.Combine(folder, tableName.ToLowerInvariant() & ".xml")
        End Function

        Friend Function Exists(ByVal folder As String, ByVal tableName As String) As Boolean
            Return File.Exists(FileOf(folder, tableName))
        End Function

        Friend Sub Create(ByVal folder As String, ByVal tableName As String)
            Save(New TableFile With {.Name = tableName, .FilePath = FileOf(folder, tableName)})
        End Sub

        Friend Function Load(ByVal folder As String, ByVal tableName As String) As TableFile
            Dim f As String = FileOf(folder, tableName)
            If Not File.Exists(f) Then Throw StorageClientException.NotFound("table " & tableName)
            Return Load(f)
        End Function

        Friend Function Load(ByVal filePath As String) As TableFile
            Dim doc As XDocument = LocalStore.LoadXml(filePath)
            Dim table As New TableFile With {.Name = CStr(doc.Root.Attribute("name")), .FilePath = filePath}
            For Each e As XElement In doc.Root.Elements("entity")
                Dim row As New StoredRow With {
                    .PartitionKey = CStr(e.Attribute("PartitionKey")),
                    .RowKey = CStr(e.Attribute("RowKey")),
                    .Timestamp = DateTime.Parse(CStr(e.Attribute("Timestamp")), CultureInfo.InvariantCulture, DateTimeStyles.RoundtripKind)}
                For Each p As XElement In e.Elements("property")
                    row.Properties(CStr(p.Attribute("name"))) = New StoredValue With {.EdmType = CStr(p.Attribute("type")), .Text = p.Value}
                Next
                table.Rows.Add(New RowKeyPair(row.PartitionKey, row.RowKey), row)
            Next
            Return table
        End Function

        Friend Sub Save(ByVal table As TableFile)
            Dim root As New XElement("table", New XAttribute("name", table.Name))
            For Each row As StoredRow In table.Rows.Values
                Dim e As New XElement("entity",
                    New XAttribute("PartitionKey", row.PartitionKey),
                    New XAttribute("RowKey", row.RowKey),
                    New XAttribute("Timestamp", row.Timestamp.ToString("o", CultureInfo.InvariantCulture)))
                For Each p As KeyValuePair(Of String, StoredValue) In row.Properties
                    e.Add(New XElement("property", New XAttribute("name", p.Key), New XAttribute("type", p.Value.EdmType), p.Value.Text))
                Next
                root.Add(e)
            Next
            LocalStore.WriteXmlAtomic(New XDocument(root), table.FilePath)
        End Sub
    End Module

    ''' <summary>Copies an entity's public read/write properties to and from a stored row.</summary>
    Friend Module EntityMapper

        Private ReadOnly s_Properties As New Dictionary(Of Type, PropertyInfo())
        Private ReadOnly s_KeyNames As String() = {"PartitionKey", "RowKey", "Timestamp"}

        Private Function PropertiesOf(ByVal t As Type) As PropertyInfo()
            SyncLock s_Properties
                Dim props As PropertyInfo() = Nothing
                If Not s_Properties.TryGetValue(t, props) Then
                    props = t.GetProperties(BindingFlags.Public Or BindingFlags.Instance).Where(
                        Function(p) p.CanRead AndAlso p.CanWrite AndAlso p.GetIndexParameters().Length = 0 AndAlso
                                    p.GetGetMethod() IsNot Nothing AndAlso p.GetSetMethod() IsNot Nothing AndAlso
                                    Not s_KeyNames.Contains(p.Name)).ToArray()
                    s_Properties(t) = props
                End If
                Return props
            End SyncLock
        End Function

        ''' <summary>Writes the entity's values over the row's (merge: Nothing leaves a stored value as it is).</summary>
        Friend Sub Store(ByVal entity As TableServiceEntity, ByVal row As StoredRow)
            For Each p As PropertyInfo In PropertiesOf(entity.GetType())
                Dim value As Object = p.GetValue(entity, Nothing)
                If value Is Nothing Then Continue For
                row.Properties(p.Name) = ToStored(value, p)
            Next
        End Sub

        Friend Sub Fill(ByVal entity As TableServiceEntity, ByVal row As StoredRow)
            entity.PartitionKey = row.PartitionKey
            entity.RowKey = row.RowKey
            entity.Timestamp = row.Timestamp
            For Each p As PropertyInfo In PropertiesOf(entity.GetType())
                Dim stored As StoredValue = Nothing
                If Not row.Properties.TryGetValue(p.Name, stored) Then Continue For
                Dim target As Type = If(Nullable.GetUnderlyingType(p.PropertyType), p.PropertyType)
                Dim value As Object = FromStored(stored)
                If value IsNot Nothing AndAlso Not target.IsInstanceOfType(value) Then
                    Try
                        value = Convert.ChangeType(value, target, CultureInfo.InvariantCulture)
                    Catch ex As Exception
                        Throw New InvalidOperationException("Stored property " & p.Name & " (" & stored.EdmType & ") does not fit " & p.PropertyType.Name & ".", ex)
                    End Try
                End If
                p.SetValue(entity, value, Nothing)
            Next
        End Sub

        Private Function ToStored(ByVal value As Object, ByVal p As PropertyInfo) As StoredValue
            Dim inv As CultureInfo = CultureInfo.InvariantCulture
            If TypeOf value Is String Then Return New StoredValue With {.EdmType = "Edm.String", .Text = DirectCast(value, String)}
            If TypeOf value Is Integer Then Return New StoredValue With {.EdmType = "Edm.Int32", .Text = DirectCast(value, Integer).ToString(inv)}
            If TypeOf value Is Long Then Return New StoredValue With {.EdmType = "Edm.Int64", .Text = DirectCast(value, Long).ToString(inv)}
            If TypeOf value Is Double Then Return New StoredValue With {.EdmType = "Edm.Double", .Text = DirectCast(value, Double).ToString("R", inv)}
            If TypeOf value Is Boolean Then Return New StoredValue With {.EdmType = "Edm.Boolean", .Text = If(DirectCast(value, Boolean), "true", "false")}
            If TypeOf value Is Guid Then Return New StoredValue With {.EdmType = "Edm.Guid", .Text = DirectCast(value, Guid).ToString("D")}
            If TypeOf value Is Byte() Then Return New StoredValue With {.EdmType = "Edm.Binary", .Text = Convert.ToBase64String(DirectCast(value, Byte()))}
            If TypeOf value Is DateTime Then
                ' The service keeps UTC: local times are converted, unspecified ones taken as UTC.
                Dim d As DateTime = DirectCast(value, DateTime)
                If d.Kind = DateTimeKind.Local Then d = d.ToUniversalTime() Else d = DateTime.SpecifyKind(d, DateTimeKind.Utc)
                Return New StoredValue With {.EdmType = "Edm.DateTime", .Text = d.ToString("o", inv)}
            End If
            Throw StorageClientException.BadRequest("The table service cannot store property " & p.Name & " of type " & p.PropertyType.Name & ".")
        End Function

        Private Function FromStored(ByVal stored As StoredValue) As Object
            Dim inv As CultureInfo = CultureInfo.InvariantCulture
            Select Case stored.EdmType
                Case "Edm.String" : Return stored.Text
                Case "Edm.Int32" : Return Integer.Parse(stored.Text, inv)
                Case "Edm.Int64" : Return Long.Parse(stored.Text, inv)
                Case "Edm.Double" : Return Double.Parse(stored.Text, inv)
                Case "Edm.Boolean" : Return stored.Text = "true"
                Case "Edm.Guid" : Return Guid.Parse(stored.Text)
                Case "Edm.Binary" : Return Convert.FromBase64String(stored.Text)
                Case "Edm.DateTime" : Return DateTime.Parse(stored.Text, inv, DateTimeStyles.RoundtripKind)
            End Select
            Throw New InvalidOperationException("Unknown stored type " & stored.EdmType & ".")
        End Function
    End Module

End Namespace
