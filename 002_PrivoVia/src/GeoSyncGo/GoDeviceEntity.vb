Namespace GeoSyncGo
''' <summary>
''' Cloud table row for a device of an account, keyed by WebID and device ID.
''' </summary>
Public Class GoDeviceEntity
    Inherits Microsoft.WindowsAzure.StorageClient.TableServiceEntity
    Public Sub New(ByVal WebID As String, ByVal DeviceID As String)
        PartitionKey = WebID
        RowKey = DeviceID
    End Sub
    ''' <summary>
    ''' The storage client needs a parameterless constructor to build rows read from the table.
    ''' </summary>
    Public Sub New()

    End Sub
    Friend Function WebID() As String
        Return Me.PartitionKey
    End Function
    Friend Function DeviceID() As String
        Return RowKey
    End Function
    Private m_GoUID As String = ""
    Private m_DeviceDesc As String = ""
    Private m_DeviceType As String = ""
    Private m_IsActive As Boolean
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
