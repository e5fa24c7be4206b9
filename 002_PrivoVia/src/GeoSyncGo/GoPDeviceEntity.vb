Namespace GeoSyncGo
''' <summary>
''' Cloud table row linking a device to a project, keyed by device ID and project ID.
''' </summary>
Public Class GoPDeviceEntity
    Inherits Microsoft.WindowsAzure.StorageClient.TableServiceEntity
    ''' <summary>
    ''' DeviceID becomes the PartitionKey and GoProjectID the RowKey. The rows for one device sit in
    ''' one partition, one row per project. A second row for the same device and project has the
    ''' same key pair and so names the same row.
    ''' </summary>
    Public Sub New(ByVal DeviceID As String, ByVal GoProjectID As String)
        PartitionKey = DeviceID
        RowKey = GoProjectID
    End Sub
    ''' <summary>
    ''' The storage client needs a parameterless constructor to build rows read from the table.
    ''' </summary>
    Public Sub New()

    End Sub
    ''' <summary>
    ''' These are methods over the keys rather than properties, so they are not stored as extra
    ''' columns. They return whatever the constructor or a load put into the keys.
    ''' </summary>
    Friend Function DeviceID() As String
        Return Me.PartitionKey
    End Function
    Friend Function GoProjectID() As String
        Return RowKey
    End Function
    ''' <summary>
    ''' The string fields start as "", so any property left unset is saved as empty text.
    ''' </summary>
    Private m_WebID As String = ""
    Private m_GoUID As String = ""
    Private m_DeviceDesc As String = ""
    Private m_DeviceType As String = ""
    ''' <summary>
    ''' The project's description.
    ''' </summary>
    Private m_PDesc As String = ""
    ''' <summary>
    ''' Comma-separated "key=value" permissions, e.g. "editmedia=1".
    ''' </summary>
    Private m_Permissions As String = ""
    ''' <summary>
    ''' This field is not initialised, so a new row is inactive (False) until IsActive is set.
    ''' Unlike the project row's Integer flag, it is a Boolean.
    ''' </summary>
    Private m_IsActive As Boolean
    Public Property WebID() As String
        Get
            Return m_WebID
        End Get
        Set(ByVal value As String)
            m_WebID = value
        End Set
    End Property
    Public Property GoUID() As String
        Get
            Return m_GoUID
        End Get
        Set(ByVal value As String)
            m_GoUID = value
        End Set
    End Property
    Public Property DeviceDesc() As String
        Get
            Return m_DeviceDesc
        End Get
        Set(ByVal value As String)
            m_DeviceDesc = value
        End Set
    End Property
    Public Property DeviceType() As String
        Get
            Return m_DeviceType
        End Get
        Set(ByVal value As String)
            m_DeviceType = value
        End Set
    End Property
    Public Property PDesc() As String
        Get
            Return m_PDesc
        End Get
        Set(ByVal value As String)
            m_PDesc = value
        End Set
    End Property
    ''' <summary>
    ''' The permissions are stored as one string. Nothing in this class splits the key=value pairs
    ''' or checks their keys or values.
    ''' </summary>
    Public Property Permissions() As String
        Get
            Return m_Permissions
        End Get
        Set(ByVal value As String)
            m_Permissions = value
        End Set
    End Property
    Public Property IsActive() As Boolean
        Get
            Return m_IsActive
        End Get
        Set(ByVal value As Boolean)
            m_IsActive = value
        End Set
    End Property
End Class
End Namespace
