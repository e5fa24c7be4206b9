Imports Microsoft.WindowsAzure.StorageClient

Namespace GeoSyncGo
''' <summary>
''' GsGoBlobService: the table rows of projects, web maps, forms, devices, activations, reports,
''' posts, messages, shares and logs. Add* makes an empty row with the keys (False if it exists);
''' the caller queries it back and fills it with Update*.
''' </summary>
Partial Public Class GsGoBlobService

#Region "Projects"

    ''' <summary>The projects of the account GoUID names; with argActiveOnly only the active ones.</summary>
    Public Function QueryGoProjects(ByVal argActiveOnly As Boolean) As List(Of GoProjectEntity)
        ' The partition key of a project row is its account's GoUID, and SameKey matches it
        ' ignoring case. With argActiveOnly False every project of the account passes. With True
        ' only rows whose IsActive is not 0 pass: IsActive 0 is left out, while 1 or any other
        ' non-zero value is kept.
        Dim uid As String = m_GoUID
        Return QueryRows(Of GoProjectEntity)(TableProjects, Function(p) SameKey(p.PartitionKey, uid) AndAlso (Not argActiveOnly OrElse p.IsActive <> 0))
    End Function

    ''' <summary>Every project of the given account.</summary>
    Public Function QueryGoProjects(ByVal argGoUID As String) As List(Of GoProjectEntity)
        ' Unlike the overload above, this one does not read m_GoUID, so it can list another
        ' account's projects. It returns Nothing, not an empty list, when the table cannot be
        ' read.
        Return QueryRows(Of GoProjectEntity)(TableProjects, Function(p) SameKey(p.PartitionKey, argGoUID))
    End Function

    ''' <summary>Every project, inactive ones included, of the given account or else of GoUID.</summary>
    Public Function QueryGoProjectsAll(Optional ByVal argGoUID As String = "") As List(Of GoProjectEntity)
        ' Both Nothing and "" fall back to the account the service currently works on.
        If String.IsNullOrEmpty(argGoUID) Then argGoUID = m_GoUID
        Return QueryGoProjects(argGoUID)
    End Function

    ''' <summary>A project by its ID (and its account's GoUID when given).</summary>
    Public Function QueryGoProject(ByVal argGoProjectID As String, Optional ByVal argGoUID As String = "") As GoProjectEntity
        ' The row key is the project ID. When argGoUID is empty the account check is skipped, so
        ' the first project with that ID is returned whichever account holds it.
        Dim list As List(Of GoProjectEntity) = QueryRows(Of GoProjectEntity)(TableProjects,
            Function(p) SameKey(p.RowKey, argGoProjectID) AndAlso (String.IsNullOrEmpty(argGoUID) OrElse SameKey(p.PartitionKey, argGoUID)))
        ' QueryRows gives Nothing when the table cannot be read, and FirstOrDefault gives Nothing
        ' when no row matches. Callers therefore see Nothing in both cases.
        If list Is Nothing Then Return Nothing
        Return list.FirstOrDefault()
    End Function

    ''' <summary>Adds a project with this ID to the account GoUID names.</summary>
    Public Function AddGoProject(ByVal argGoProjectID As String) As Boolean
        ' Without a current account no row is written and False comes back at once.
        If m_GoUID = "" Then Return False
        ' AddRow returns False whenever the insert throws, which includes a row with the same keys
        ' already existing. The new row has only its keys; the caller fills it through
        ' UpdateGoProject.
        Return AddRow(TableProjects, New GoProjectEntity(argGoProjectID, m_GoUID))
    End Function

    ''' <summary>
    ''' UpdateRow attaches the entity to a fresh context and writes it over the stored row. It
    ''' returns False for Nothing or a failed save.
    ''' </summary>
    Public Function UpdateGoProject(ByVal argProject As GoProjectEntity) As Boolean
        Return UpdateRow(TableProjects, argProject)
    End Function

    ''' <summary>Deletes the project row of the account GoUID names.</summary>
    Public Function DeleteGoProject(ByVal argGoProjectID As String) As Boolean
        ' The delete is limited to the current account, so a project with the same ID under
        ' another account stays.
        Dim uid As String = m_GoUID
        ' DeleteRows still returns True when no row matches, so True does not prove a project was
        ' removed.
        Return DeleteRows(Of GoProjectEntity)(TableProjects, Function(p) SameKey(p.RowKey, argGoProjectID) AndAlso SameKey(p.PartitionKey, uid))
    End Function

    ''' <summary>
    ''' Marks that the project's forms changed: the blob "&lt;projectid&gt;/blobflag.txt" holds the
    ''' time (UTC ticks) of the change, and its ETag changes with it.
    ''' </summary>
    Public Function UpdateProjectBlobFlag(ByVal argGoProjectID As String) As Boolean
        ' Any failure, whether creating the container or uploading, is reported as False.
        Try
            Dim container As CloudBlobContainer = AccountContainer()
            ' Creating the container first lets the very first flag written for an account
            ' succeed.
            container.CreateIfNotExist()
            ' The text is the current UTC tick count. Each call therefore writes a different value
            ' over the blob, and readers comparing either the content or the ETag see a change.
            container.GetBlobReference(argGoProjectID & "/blobflag.txt").UploadText(Date.UtcNow.Ticks.ToString)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

#End Region

#Region "Web maps"

    Public Function QueryGoProjectWeb(ByVal argWebMapName As String) As GoProjectWeb
        ' An empty or Nothing name returns Nothing without reading the table.
        If String.IsNullOrEmpty(argWebMapName) Then Return Nothing
        ' Web map rows use the lower-cased name as both partition and row key. For example,
        ' "Harbour" is read under "harbour"/"harbour".
        Return QueryRow(Of GoProjectWeb)(TableProjectWeb, argWebMapName.ToLower, argWebMapName.ToLower)
    End Function

    Public Function AddGoProjectWeb(ByVal argWebMapName As String) As Boolean
        Return AddRow(TableProjectWeb, New GoProjectWeb(argWebMapName))
    End Function

    ''' <summary>
    ''' Stores the web map under the given keys (its lower-cased name). When they differ from the
    ''' row it was read from, the map is renamed: written under the new keys, the old row deleted.
    ''' </summary>
    Public Function UpdateGoProjectWeb(ByVal argWeb As GoProjectWeb, ByVal argPartitionKey As String, ByVal argRowKey As String) As Boolean
        If argWeb Is Nothing Then Return False
        ' When the keys are unchanged this is a plain overwrite of the same row.
        If argWeb.PartitionKey = argPartitionKey AndAlso argWeb.RowKey = argRowKey Then Return UpdateRow(TableProjectWeb, argWeb)
        ' The stored row is read under the old keys before they are replaced on the entity,
        ' because after the next two lines the entity no longer names it.
        Dim oldWeb As GoProjectWeb = QueryRow(Of GoProjectWeb)(TableProjectWeb, argWeb.PartitionKey, argWeb.RowKey)
        argWeb.PartitionKey = argPartitionKey
        argWeb.RowKey = argRowKey
        ' The entity is first inserted under the new keys. If a row already exists there, AddRow
        ' fails and UpdateRow overwrites that row. False comes back only when both fail; the old
        ' row is then kept, but the caller's entity still carries the new keys.
        If Not AddRow(TableProjectWeb, argWeb) AndAlso Not UpdateRow(TableProjectWeb, argWeb) Then Return False
        ' The old row is deleted only after the new one is written, so a failed write leaves the
        ' map readable under its old name. The delete's result does not change the return value.
        If oldWeb IsNot Nothing Then DeleteRow(TableProjectWeb, oldWeb)
        Return True
    End Function

    ''' <summary>The base maps listed under an ID (e.g. "ixtavik").</summary>
    Public Function QueryGoMaps(ByVal argID As String) As List(Of GoMaps)
        ' Returns every row in the partition named by argID.
        Return QueryRows(Of GoMaps)(TableMaps, Function(m) SameKey(m.PartitionKey, argID))
    End Function

#End Region

#Region "Forms"

    ''' <summary>The form library of an account.</summary>
    Public Function QueryGoForms(ByVal argWebID As String) As List(Of GoFormEntity)
        ' The form library is partitioned by WebID and keyed by FormID.
        Return QueryRows(Of GoFormEntity)(TableForms, Function(f) SameKey(f.PartitionKey, argWebID))
    End Function

    Public Function QueryGoForm(ByVal argWebID As String, ByVal argFormID As String) As GoFormEntity
        ' Returns Nothing both when the form is missing and when the table cannot be read.
        Return QueryRow(Of GoFormEntity)(TableForms, argWebID, argFormID)
    End Function

    Public Function AddGoForm(ByVal argWebID As String, ByVal argFormID As String) As Boolean
        ' Add writes only the keys; the form is then read back with QueryGoForm and filled through
        ' UpdateGoForm.
        Return AddRow(TableForms, New GoFormEntity(argWebID, argFormID))
    End Function

    Public Function UpdateGoForm(ByVal argForm As GoFormEntity) As Boolean
        Return UpdateRow(TableForms, argForm)
    End Function

    Public Function DeleteGoForm(ByVal argForm As GoFormEntity) As Boolean
        Return DeleteRow(TableForms, argForm)
    End Function

    ''' <summary>The forms assigned to a project.</summary>
    Public Function QueryGoPForms(ByVal argGoProjectID As String) As List(Of GoPFormEntity)
        ' Project-form links live in their own table, keyed by GoProjectID then FormID. Deleting a
        ' link therefore leaves the form in the account's library.
        Return QueryRows(Of GoPFormEntity)(TablePForms, Function(f) SameKey(f.PartitionKey, argGoProjectID))
    End Function

    Public Function QueryGoPForm(ByVal argGoProjectID As String, ByVal argFormID As String) As GoPFormEntity
        Return QueryRow(Of GoPFormEntity)(TablePForms, argGoProjectID, argFormID)
    End Function

    Public Function AddGoPForm(ByVal argGoProjectID As String, ByVal argFormID As String) As Boolean
        Return AddRow(TablePForms, New GoPFormEntity(argGoProjectID, argFormID))
    End Function

    Public Function UpdateGoPForm(ByVal argPForm As GoPFormEntity) As Boolean
        Return UpdateRow(TablePForms, argPForm)
    End Function

    Public Function DeleteGoPForm(ByVal argPForm As GoPFormEntity) As Boolean
        Return DeleteRow(TablePForms, argPForm)
    End Function

    ''' <summary>Removes every form from a project.</summary>
    Public Function ClearGoPForms(ByVal argGoProjectID As String) As Boolean
        ' Only the links are removed; GoForms rows stay. The result is True even when the project
        ' had no forms.
        Return DeleteRows(Of GoPFormEntity)(TablePForms, Function(f) SameKey(f.PartitionKey, argGoProjectID))
    End Function

#End Region

#Region "Devices"

    ''' <summary>The devices of an account.</summary>
    Public Function QueryGoDevices2(ByVal argWebID As String) As List(Of GoDeviceEntity)
        ' GoDevices rows are partitioned by WebID and keyed by device ID.
        Return QueryRows(Of GoDeviceEntity)(TableDevices, Function(d) SameKey(d.PartitionKey, argWebID))
    End Function

    Public Function QueryGoDevice2(ByVal argWebID As String, ByVal argDeviceID As String) As GoDeviceEntity
        Return QueryRow(Of GoDeviceEntity)(TableDevices, argWebID, argDeviceID)
    End Function

    Public Function AddGoDevice2(ByVal argWebID As String, ByVal argDeviceID As String) As Boolean
        Return AddRow(TableDevices, New GoDeviceEntity(argWebID, argDeviceID))
    End Function

    Public Function UpdateGoDevice2(ByVal argDevice As GoDeviceEntity) As Boolean
        Return UpdateRow(TableDevices, argDevice)
    End Function

    Public Function DeleteGoDevice2(ByVal argDevice As GoDeviceEntity) As Boolean
        Return DeleteRow(TableDevices, argDevice)
    End Function

    ''' <summary>Removes every device of an account.</summary>
    Public Function ClearGoDevices2(ByVal argWebID As String) As Boolean
        ' This clears only the account's device rows. The device-project links in GoPDevices are
        ' not touched.
        Return DeleteRows(Of GoDeviceEntity)(TableDevices, Function(d) SameKey(d.PartitionKey, argWebID))
    End Function

    ''' <summary>The projects a device is activated for.</summary>
    Public Function QueryGoDevices(ByVal argDeviceID As String) As List(Of GoPDeviceEntity)
        ' In GoPDevices the partition key is the device ID and the row key is the project ID, so
        ' one device's partition lists its projects.
        Return QueryRows(Of GoPDeviceEntity)(TablePDevices, Function(d) SameKey(d.PartitionKey, argDeviceID))
    End Function

    ''' <summary>The devices activated for a project.</summary>
    Public Function QueryGoDevicesbyProject(ByVal argGoProjectID As String) As List(Of GoPDeviceEntity)
        ' The filter is on the row key, so link rows from every device partition are checked.
        Return QueryRows(Of GoPDeviceEntity)(TablePDevices, Function(d) SameKey(d.RowKey, argGoProjectID))
    End Function

    Public Function QueryGoDevice(ByVal DeviceID As String, ByVal argGoProjectID As String) As GoPDeviceEntity
        ' The argument order, device first and project second, matches the partition and row keys.
        Return QueryRow(Of GoPDeviceEntity)(TablePDevices, DeviceID, argGoProjectID)
    End Function

    Public Function AddGoDevice(ByVal argDeviceID As String, ByVal argGoProjectID As String, Optional ByVal argDeviceDesc As String = "") As Boolean
        Dim pdevice As New GoPDeviceEntity(argDeviceID, argGoProjectID)
        ' Setting the description before the insert stores it in the same write. It defaults to
        ' "".
        pdevice.DeviceDesc = argDeviceDesc
        Return AddRow(TablePDevices, pdevice)
    End Function

    Public Function UpdateGoDevice(ByVal argPDevice As GoPDeviceEntity) As Boolean
        Return UpdateRow(TablePDevices, argPDevice)
    End Function

    Public Function DeleteGoDevice(ByVal argPDevice As GoPDeviceEntity) As Boolean
        Return DeleteRow(TablePDevices, argPDevice)
    End Function

    ''' <summary>Removes a device from a project.</summary>
    Public Function ClearGoPDevices(ByVal argDeviceID As String, ByVal argGoProjectID As String) As Boolean
        ' The same two keys as QueryGoDevice are used, so only that device's link to that project
        ' is deleted.
        Return DeleteRows(Of GoPDeviceEntity)(TablePDevices, Function(d) SameKey(d.PartitionKey, argDeviceID) AndAlso SameKey(d.RowKey, argGoProjectID))
    End Function

    ''' <summary>An activation code; Nothing when there is no such code.</summary>
    Public Function QueryGoActivation(ByVal argCode As String) As GoActivation
        ' The code serves as both partition and row key.
        Return QueryRow(Of GoActivation)(TableActivations, argCode, argCode)
    End Function

    Public Function UpdateGoActivation(ByVal argActivation As GoActivation) As Boolean
        Return UpdateRow(TableActivations, argActivation)
    End Function

#End Region

#Region "Reports"

    ''' <summary>The reports of a project without their XML.</summary>
    Public Function QueryGoReportHeaders(ByVal argGoProjectID As String) As List(Of GoReportHeaderEntity)
        Return QueryRows(Of GoReportHeaderEntity)(TableReports, Function(r) SameKey(r.PartitionKey, argGoProjectID))
    End Function

    Public Function QueryGoReports(ByVal argGoProjectID As String) As List(Of GoReportEntity)
        ' Reads the same GoReports rows as QueryGoReportHeaders, but as full entities.
        Return QueryRows(Of GoReportEntity)(TableReports, Function(r) SameKey(r.PartitionKey, argGoProjectID))
    End Function

    ''' <summary>The reports of a project linked to one feature (LinkID, its muid_g).</summary>
    Public Function QueryGoReportsbyLinkID(ByVal argGoProjectID As String, ByVal argLinkID As String) As List(Of GoReportEntity)
        ' LinkID is compared ignoring case, like the keys.
        Return QueryRows(Of GoReportEntity)(TableReports, Function(r) SameKey(r.PartitionKey, argGoProjectID) AndAlso SameKey(r.LinkID, argLinkID))
    End Function

    Public Function QueryGoReport(ByVal argGoProjectID As String, ByVal argReportID As String) As GoReportEntity
        Return QueryRow(Of GoReportEntity)(TableReports, argGoProjectID, argReportID)
    End Function

    Public Function AddGoReport(ByVal argGoProjectID As String, ByVal argReportID As String) As Boolean
        Return AddRow(TableReports, New GoReportEntity(argGoProjectID, argReportID))
    End Function

    Public Function UpdateGoReport(ByVal argReport As GoReportEntity) As Boolean
        Return UpdateRow(TableReports, argReport)
    End Function

    Public Function DeleteGoReport(ByVal argReport As GoReportEntity) As Boolean
        Return DeleteRow(TableReports, argReport)
    End Function

    ''' <summary>Removes every report of a project.</summary>
    Public Function ClearGoReports(ByVal argGoProjectID As String) As Boolean
        ' The result is True even when the project had no reports.
        Return DeleteRows(Of GoReportEntity)(TableReports, Function(r) SameKey(r.PartitionKey, argGoProjectID))
    End Function

    ''' <summary>Bytes the reports of a project take (their XML as UTF-8).</summary>
    Public Function GetReportSize(ByVal argGoProjectID As String) As Double
        ' Full report entities are needed here because the size comes from their XML.
        Dim list As List(Of GoReportEntity) = QueryGoReports(argGoProjectID)
        ' A table that cannot be read counts as 0 bytes, the same as a project with no reports.
        If list Is Nothing Then Return 0
        ' A report with no XML counts as 0. Bytes are counted in UTF-8, not characters: "<a>é</a>"
        ' is 8 characters but 9 bytes. The Double sum suits UpdateUserSpace.
        Return list.Sum(Function(r) CDbl(Text.Encoding.UTF8.GetByteCount(If(r.ReportXML, ""))))
    End Function

#End Region

#Region "Posts and messages"

    ''' <summary>
    ''' The posts for a device (argID a device ID: posts in the projects it is activated for, not
    ''' its own) or for an account (argID a GoUID: the posts of its projects).
    ''' </summary>
    Public Function QueryGoPosts(ByVal argID As String) As List(Of GoPostEntity)
        ' argID is looked up as a device partition. An ID with no links gives an empty list here,
        ' so then only posts whose GoUID equals argID are returned.
        Dim links As List(Of GoPDeviceEntity) = QueryGoDevices(argID)
        ' A failed read of the links gives Nothing rather than a partial list.
        If links Is Nothing Then Return Nothing
        ' The project IDs are lower-cased because List.Contains compares exactly; the filter
        ' lowers each post's partition key to match.
        Dim projects As List(Of String) = links.Select(Function(d) d.RowKey.ToLower).ToList()
        ' A post is kept if its GoUID is argID, or if it belongs to a linked project and was not
        ' sent by argID. For example, with device D linked to P1: a P1 post from D is dropped, a
        ' P1 post from E is kept.
        Return QueryRows(Of GoPostEntity)(TablePosts,
            Function(p) SameKey(p.GoUID, argID) OrElse (projects.Contains(p.PartitionKey.ToLower) AndAlso Not SameKey(p.SenderID, argID)))
    End Function

    Public Function HasGoPosts(ByVal argID As String) As Boolean
        Dim list As List(Of GoPostEntity) = QueryGoPosts(argID)
        ' Nothing from a failed read counts as having no posts.
        Return list IsNot Nothing AndAlso list.Count > 0
    End Function

    Public Function QueryGoPost(ByVal argGoProjectID As String, ByVal argMessageID As String) As GoPostEntity
        ' Posts are keyed by project ID, then message ID.
        Return QueryRow(Of GoPostEntity)(TablePosts, argGoProjectID, argMessageID)
    End Function

    Public Function AddGoPost(ByVal argGoProjectID As String, ByVal argMessageID As String) As Boolean
        Return AddRow(TablePosts, New GoPostEntity(argGoProjectID, argMessageID))
    End Function

    Public Function UpdateGoPost(ByVal argPost As GoPostEntity) As Boolean
        Return UpdateRow(TablePosts, argPost)
    End Function

    Public Function DeleteGoPost(ByVal argPost As GoPostEntity) As Boolean
        Return DeleteRow(TablePosts, argPost)
    End Function

    Public Function QueryGoMessage(ByVal argGoUID As String, ByVal argMessageID As String) As GoMessageEntity
        ' Messages are keyed by GoUID, then message ID.
        Return QueryRow(Of GoMessageEntity)(TableMessages, argGoUID, argMessageID)
    End Function

    Public Function DeleteGoMessage(ByVal argMessage As GoMessageEntity) As Boolean
        Return DeleteRow(TableMessages, argMessage)
    End Function

#End Region

#Region "Shares"

    Public Function QueryGoShares(ByVal argGoProjectID As String) As List(Of GoProjectShare)
        ' Shares are partitioned by project ID.
        Return QueryRows(Of GoProjectShare)(TableShares, Function(s) SameKey(s.PartitionKey, argGoProjectID))
    End Function

    Public Function QueryGoShare(ByVal argGoProjectID As String, ByVal argShareID As String) As GoProjectShare
        Return QueryRow(Of GoProjectShare)(TableShares, argGoProjectID, argShareID)
    End Function

    Public Function AddGoShare(ByVal argGoProjectID As String, ByVal argShareID As String) As Boolean
        Return AddRow(TableShares, New GoProjectShare(argGoProjectID, argShareID))
    End Function

    Public Function UpdateGoShare(ByVal argShare As GoProjectShare) As Boolean
        Return UpdateRow(TableShares, argShare)
    End Function

    Public Function DeleteGoShare(ByVal argGoProjectID As String, ByVal argShareID As String) As Boolean
        ' Deleting by keys through DeleteRows needs no entity read beforehand. It returns True
        ' even when no share matches.
        Return DeleteRows(Of GoProjectShare)(TableShares, Function(s) SameKey(s.PartitionKey, argGoProjectID) AndAlso SameKey(s.RowKey, argShareID))
    End Function

#End Region

#Region "Usage and device logs"

    Public Function QueryGoUsageLogs(ByVal argWebID As String) As List(Of GoUsageLog)
        ' Usage logs are partitioned by WebID, while device logs below are partitioned by project
        ' ID.
        Return QueryRows(Of GoUsageLog)(TableUsageLogs, Function(l) SameKey(l.PartitionKey, argWebID))
    End Function

    Public Function QueryGoUsageLog(ByVal argWebID As String, ByVal argIdentifier As String) As GoUsageLog
        Return QueryRow(Of GoUsageLog)(TableUsageLogs, argWebID, argIdentifier)
    End Function

    Public Function AddGoUsageLog(ByVal argWebID As String, ByVal argIdentifier As String) As Boolean
        Return AddRow(TableUsageLogs, New GoUsageLog(argWebID, argIdentifier))
    End Function

    Public Function UpdateGoUsageLog(ByVal argLog As GoUsageLog) As Boolean
        Return UpdateRow(TableUsageLogs, argLog)
    End Function

    Public Function DeleteGoUsageLog(ByVal argLog As GoUsageLog) As Boolean
        Return DeleteRow(TableUsageLogs, argLog)
    End Function

    Public Function QueryGoDeviceLogs(ByVal argGoProjectID As String) As List(Of GoDeviceLog)
        Return QueryRows(Of GoDeviceLog)(TableDeviceLogs, Function(l) SameKey(l.PartitionKey, argGoProjectID))
    End Function

    Public Function QueryGoDeviceLog(ByVal argGoProjectID As String, ByVal argIdentifier As String) As GoDeviceLog
        Return QueryRow(Of GoDeviceLog)(TableDeviceLogs, argGoProjectID, argIdentifier)
    End Function

    Public Function AddGoDeviceLog(ByVal argGoProjectID As String, ByVal argIdentifier As String) As Boolean
        Return AddRow(TableDeviceLogs, New GoDeviceLog(argGoProjectID, argIdentifier))
    End Function

    Public Function UpdateGoDeviceLog(ByVal argLog As GoDeviceLog) As Boolean
        Return UpdateRow(TableDeviceLogs, argLog)
    End Function

#End Region

End Class
End Namespace
