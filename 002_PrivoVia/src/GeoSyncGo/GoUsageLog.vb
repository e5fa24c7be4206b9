Namespace GeoSyncGo
''' <summary>
''' Cloud table row with one usage snapshot of an account, keyed by WebID and snapshot ID; its
''' Timestamp is the time of the snapshot.
''' </summary>
Public Class GoUsageLog
    Inherits Microsoft.WindowsAzure.StorageClient.TableServiceEntity
    Public Sub New(ByVal WebID As String, ByVal Identifier As String)
        PartitionKey = WebID
        RowKey = Identifier
    End Sub
    ''' <summary>
    ''' The storage client needs a parameterless constructor to build rows read from the table.
    ''' </summary>
    Public Sub New()

    End Sub
    Friend Function WebID() As String
        Return Me.PartitionKey
    End Function
    Friend Function Identifier() As String
        Return RowKey
    End Function
    Private m_ActiveDevices As Integer
    Private m_Storage As Double
    Public Property ActiveDevices() As Integer
        Get
            Return m_ActiveDevices
        End Get
        Set(ByVal value As Integer)
            m_ActiveDevices = value
        End Set
    End Property
    Public Property Storage() As Double
        Get
            Return m_Storage
        End Get
        Set(ByVal value As Double)
            m_Storage = value
        End Set
    End Property
End Class
End Namespace
