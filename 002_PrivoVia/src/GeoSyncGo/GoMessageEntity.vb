Namespace GeoSyncGo
''' <summary>
''' Cloud table row for a message to an account, keyed by GoUID and message ID.
''' </summary>
Public Class GoMessageEntity
    Inherits Microsoft.WindowsAzure.StorageClient.TableServiceEntity
    ''' <summary>
    ''' GoUID becomes the PartitionKey and MessageID the RowKey. All messages to one account
    ''' therefore share a partition. The key pair identifies one row in the table, so reusing a
    ''' MessageID for the same account names the same row.
    ''' </summary>
    Public Sub New(ByVal GoUID As String, ByVal MessageID As String)
        PartitionKey = GoUID
        RowKey = MessageID
    End Sub
    ''' <summary>
    ''' The storage client needs a parameterless constructor to build rows read from the table.
    ''' </summary>
    Public Sub New()

    End Sub
    ''' <summary>
    ''' This is a method, not a property, so it is not written as a column. It only reads back the
    ''' PartitionKey that the constructor set. On a row made with the parameterless constructor, it
    ''' gives whatever key was later assigned or loaded.
    ''' </summary>
    Friend Function GoUID() As String
        Return Me.PartitionKey
    End Function
    ''' <summary>
    ''' Like GoUID, this is a method over a key, here the RowKey, and it adds no column to the row.
    ''' </summary>
    Friend Function MessageID() As String
        Return RowKey
    End Function
    ''' <summary>
    ''' Each string field starts as "". A row built in code and saved without setting a property
    ''' therefore writes empty text for it, not Nothing.
    ''' </summary>
    Private m_MsgType As String = ""
    Private m_Message As String = ""
    Private m_DeviceID As String = ""
    Private m_DeviceDesc As String = ""
    Private m_DeviceType As String = ""
    Private m_ProjectID As String = ""
    ''' <summary>
    ''' Latitude and Longitude are kept as text exactly as given. Nothing in this class parses them
    ''' or checks that they fall in a coordinate range.
    ''' </summary>
    Private m_Latitude As String = ""
    Private m_Longitude As String = ""
    Private m_WebID As String = ""
    ''' <summary>
    ''' Each public property below is a plain read/write pair over its field. The public properties
    ''' are what the storage client writes and reads as the row's columns.
    ''' </summary>
    Public Property MsgType() As String
        Get
            Return m_MsgType
        End Get
        Set(ByVal value As String)
            m_MsgType = value
        End Set
    End Property
    Public Property Message() As String
        Get
            Return m_Message
        End Get
        Set(ByVal value As String)
            m_Message = value
        End Set
    End Property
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
    Public Property ProjectID() As String
        Get
            Return m_ProjectID
        End Get
        Set(ByVal value As String)
            m_ProjectID = value
        End Set
    End Property
    Public Property Latitude() As String
        Get
            Return m_Latitude
        End Get
        Set(ByVal value As String)
            m_Latitude = value
        End Set
    End Property
    Public Property Longitude() As String
        Get
            Return m_Longitude
        End Get
        Set(ByVal value As String)
            m_Longitude = value
        End Set
    End Property
    Public Property WebID() As String
        Get
            Return m_WebID
        End Get
        Set(ByVal value As String)
            m_WebID = value
        End Set
    End Property
End Class
End Namespace
