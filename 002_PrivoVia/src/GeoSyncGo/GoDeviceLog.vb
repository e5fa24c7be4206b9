Namespace GeoSyncGo
''' <summary>
''' Cloud table row logging a device's activation in a project, keyed by project ID and log ID.
''' </summary>
Public Class GoDeviceLog
    Inherits Microsoft.WindowsAzure.StorageClient.TableServiceEntity
    ''' <summary>
    ''' All log rows of one project share a partition, and each needs its own Identifier within it,
    ''' since table storage allows only one row per PartitionKey and RowKey pair.
    ''' </summary>
    Public Sub New(ByVal ProjectID As String, ByVal Identifier As String)
        PartitionKey = ProjectID
        RowKey = Identifier
    End Sub
    ''' <summary>
    ''' The storage client needs a parameterless constructor to build rows read from the table.
    ''' </summary>
    Public Sub New()

    End Sub
    ''' <summary>
    ''' ProjectID and Identifier only read the keys; here they are set only through the constructor.
    ''' </summary>
    Friend Function ProjectID() As String
        Return Me.PartitionKey
    End Function
    Friend Function Identifier() As String
        Return RowKey
    End Function
    ''' <summary>
    ''' The text fields start as "" rather than Nothing, so a log row whose device fields were never
    ''' set still gives empty text.
    ''' </summary>
    Private m_DeviceID As String = ""
    Private m_DeviceDesc As String = ""
    Private m_DeviceType As String = ""
    ''' <summary>
    ''' False until set.
    ''' </summary>
    Private m_IsActive As Boolean
    ''' <summary>
    ''' Neither date has an initial value, so each holds Date.MinValue (1/1/0001) until it is set.
    ''' </summary>
    Private m_ActivateDate As Date
    Private m_DeactivateDate As Date
    Public Property DeviceID() As String
        Get
            Return m_DeviceID
        End Get
        Set(ByVal value As String)
            m_DeviceID = value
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
    Public Property ActivateDate() As Date
        Get
            Return m_ActivateDate
        End Get
        Set(ByVal value As Date)
            m_ActivateDate = value
        End Set
    End Property
    Public Property DeactivateDate() As Date
        Get
            Return m_DeactivateDate
        End Get
        Set(ByVal value As Date)
            m_DeactivateDate = value
        End Set
    End Property
End Class
End Namespace
