Namespace GeoSyncGo
''' <summary>
''' Cloud table row for an account (a container of projects), keyed by WebID and GoUID.
''' </summary>
Public Class GoContainerEntity
    Inherits Microsoft.WindowsAzure.StorageClient.TableServiceEntity
    Public Sub New(ByVal WebID As String, ByVal GoUID As String)
        PartitionKey = WebID
        RowKey = GoUID
    End Sub
    ''' <summary>
    ''' The storage client needs a parameterless constructor to build rows read from the table.
    ''' </summary>
    Public Sub New()

    End Sub
    ''' <summary>
    ''' The account's WebID is the partition key. It can be set, for an account object filled
    ''' from another source.
    ''' </summary>
    Friend Property WebID() As String
        Get
            Return Me.PartitionKey
        End Get
        Set(ByVal value As String)
            Me.PartitionKey = value
        End Set
    End Property
    Friend Function GoUID() As String
        Return RowKey
    End Function
    Private m_Description As String = ""
    Private m_FirstName As String = ""
    Private m_LastName As String = ""
    Private m_GoEmail As String = ""
    ''' <summary>
    ''' Account type, e.g. "cw", "ma", "ma2", "fire".
    ''' </summary>
    Private m_IxtaVikType As String = ""
    ''' <summary>
    ''' Plan name; "free" accounts do not expire. Expires and GoPlan are read by the expiry
    ''' check (frmDesktop, frmLogon, HasAccountExpired); nothing here sets them.
    ''' </summary>
    Private m_GoPlan As String = ""
    ''' <summary>
    ''' No initial value: an account row without an expiry date counts as expired.
    ''' </summary>
    Private m_Expires As Date
    Private m_IsActive As Boolean
    Private m_Password As String = ""
    Private m_Salt As String = ""
    ''' <summary>
    ''' PBKDF2 hash of Password with Salt.
    ''' </summary>
    Private m_SecurePassword As String = ""
    Private m_Identifier As String = ""
    Private m_Created As Date
    ''' <summary>
    ''' Allowed storage in bytes; UsedStorage is what the account's blobs take.
    ''' </summary>
    Private m_Storage As Double
    Private m_UsedStorage As Double
    Private m_UsedStorageDate As Date
    Private m_FullStorageDate As String = ""
    ''' <summary>
    ''' Number of devices the account may activate.
    ''' </summary>
    Private m_Connections As Integer
    Private m_ActiveConnections As Integer
    Private m_ActiveConnectionsDate As Date
    Private m_ViewLimit As Integer
    ''' <summary>
    ''' "key=value|" entries, e.g. the processsecurity= and publishsecurity= computer locks.
    ''' </summary>
    Private m_Settings As String = ""
    Private m_DeedRunnerList As String = ""
    Private m_DeedRunnerCnt As Integer
    Public Property Description() As String
        Get
            Return m_Description
        End Get
        Set(ByVal value As String)
            m_Description = value
        End Set
    End Property
    Public Property FirstName() As String
        Get
            Return m_FirstName
        End Get
        Set(ByVal value As String)
            m_FirstName = value
        End Set
    End Property
    Public Property LastName() As String
        Get
            Return m_LastName
        End Get
        Set(ByVal value As String)
            m_LastName = value
        End Set
    End Property
    Public Property GoEmail() As String
        Get
            Return m_GoEmail
        End Get
        Set(ByVal value As String)
            m_GoEmail = value
        End Set
    End Property
    Public Property IxtaVikType() As String
        Get
            Return m_IxtaVikType
        End Get
        Set(ByVal value As String)
            m_IxtaVikType = value
        End Set
    End Property
    Public Property GoPlan() As String
        Get
            Return m_GoPlan
        End Get
        Set(ByVal value As String)
            m_GoPlan = value
        End Set
    End Property
    Public Property Expires() As Date
        Get
            Return m_Expires
        End Get
        Set(ByVal value As Date)
            m_Expires = value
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
    Public Property Password() As String
        Get
            Return m_Password
        End Get
        Set(ByVal value As String)
            m_Password = value
        End Set
    End Property
    Public Property Salt() As String
        Get
            Return m_Salt
        End Get
        Set(ByVal value As String)
            m_Salt = value
        End Set
    End Property
    Public Property SecurePassword() As String
        Get
            Return m_SecurePassword
        End Get
        Set(ByVal value As String)
            m_SecurePassword = value
        End Set
    End Property
    Public Property Identifier() As String
        Get
            Return m_Identifier
        End Get
        Set(ByVal value As String)
            m_Identifier = value
        End Set
    End Property
    Public Property Created() As Date
        Get
            Return m_Created
        End Get
        Set(ByVal value As Date)
            m_Created = value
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
    Public Property UsedStorage() As Double
        Get
            Return m_UsedStorage
        End Get
        Set(ByVal value As Double)
            m_UsedStorage = value
        End Set
    End Property
    Public Property UsedStorageDate() As Date
        Get
            Return m_UsedStorageDate
        End Get
        Set(ByVal value As Date)
            m_UsedStorageDate = value
        End Set
    End Property
    Public Property FullStorageDate() As String
        Get
            Return m_FullStorageDate
        End Get
        Set(ByVal value As String)
            m_FullStorageDate = value
        End Set
    End Property
    Public Property Connections() As Integer
        Get
            Return m_Connections
        End Get
        Set(ByVal value As Integer)
            m_Connections = value
        End Set
    End Property
    Public Property ActiveConnections() As Integer
        Get
            Return m_ActiveConnections
        End Get
        Set(ByVal value As Integer)
            m_ActiveConnections = value
        End Set
    End Property
    Public Property ActiveConnectionsDate() As Date
        Get
            Return m_ActiveConnectionsDate
        End Get
        Set(ByVal value As Date)
            m_ActiveConnectionsDate = value
        End Set
    End Property
    Public Property ViewLimit() As Integer
        Get
            Return m_ViewLimit
        End Get
        Set(ByVal value As Integer)
            m_ViewLimit = value
        End Set
    End Property
    Public Property Settings() As String
        Get
            Return m_Settings
        End Get
        Set(ByVal value As String)
            m_Settings = value
        End Set
    End Property
    Public Property DeedRunnerList() As String
        Get
            Return m_DeedRunnerList
        End Get
        Set(ByVal value As String)
            m_DeedRunnerList = value
        End Set
    End Property
    Public Property DeedRunnerCnt() As Integer
        Get
            Return m_DeedRunnerCnt
        End Get
        Set(ByVal value As Integer)
            m_DeedRunnerCnt = value
        End Set
    End Property
End Class
End Namespace
