' Holds the settings of one web map as an Azure table entity. The partition key and the row key
' are both the lower-cased web map name, so each name is one row in its own partition and lookups
' must use the lower-case form. Besides ids that tie it to a web, a container, a project and a map
' provider, it carries a view count and limit, three on/off switches and two free string slots.
' Every value is a plain property; no property checks its value or links it to another.
Namespace GeoSyncGo
Public Class GoProjectWeb
    Inherits Microsoft.WindowsAzure.StorageClient.TableServiceEntity
    ''' <summary>
    ''' Lower-casing both keys makes "Main" and "main" the same entity; a Nothing argument throws on
    ''' ToLower.
    ''' </summary>
    Public Sub New(ByVal WebMapName As String)
        PartitionKey = WebMapName.ToLower
        RowKey = WebMapName.ToLower
    End Sub
    ''' <summary>
    ''' The table client needs this constructor to materialize rows it reads.
    ''' </summary>
    Public Sub New()

    End Sub
    ''' <summary>
    ''' Returns the stored partition key, so the name comes back lower-cased, not as it was first
    ''' given.
    ''' </summary>
    Friend Function WebMapName() As String
        Return Me.PartitionKey
    End Function
    Private m_Attribution As String = ""
    Private m_WebID As String = ""
    Private m_ContainerID As String = ""
    Private m_MapProvider As String = ""
    Private m_Passphrase As String = ""
    Private m_ProjectID As String = ""
    Private m_Servers As String = ""
    ''' <summary>
    ''' ViewCount and ViewLimit start at 0, the Integer default, when they are not set.
    ''' </summary>
    Private m_ViewCount As Integer
    Private m_ViewLimit As Integer
    ''' <summary>
    ''' The three switches start off.
    ''' </summary>
    Private m_GeoSnaps As Boolean = False
    Private m_Reports As Boolean = False
    Private m_Media As Boolean = False
    ''' <summary>
    ''' Default1 and Default2 have no initial value, so they are Nothing until set, unlike the
    ''' string fields above, which start empty.
    ''' </summary>
    Private m_Default1 As String
    Private m_Default2 As String

    Public Property Attribution() As String
        Get
            Return m_Attribution
        End Get
        Set(ByVal value As String)
            m_Attribution = value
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
    Public Property ContainerID() As String
        Get
            Return m_ContainerID
        End Get
        Set(ByVal value As String)
            m_ContainerID = value
        End Set
    End Property
    Public Property MapProvider() As String
        Get
            Return m_MapProvider
        End Get
        Set(ByVal value As String)
            m_MapProvider = value
        End Set
    End Property
    Public Property Passphrase() As String
        Get
            Return m_Passphrase
        End Get
        Set(ByVal value As String)
            m_Passphrase = value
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
    Public Property Servers() As String
        Get
            Return m_Servers
        End Get
        Set(ByVal value As String)
            m_Servers = value
        End Set
    End Property
    Public Property ViewCount() As Integer
        Get
            Return m_ViewCount
        End Get
        Set(ByVal value As Integer)
            m_ViewCount = value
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
    Public Property GeoSnaps() As Boolean
        Get
            Return m_GeoSnaps
        End Get
        Set(ByVal value As Boolean)
            m_GeoSnaps = value
        End Set
    End Property
    Public Property Reports() As Boolean
        Get
            Return m_Reports
        End Get
        Set(ByVal value As Boolean)
            m_Reports = value
        End Set
    End Property
    Public Property Media() As Boolean
        Get
            Return m_Media
        End Get
        Set(ByVal value As Boolean)
            m_Media = value
        End Set
    End Property
    Public Property [Default1]() As String
        Get
            Return m_Default1
        End Get
        Set(ByVal value As String)
            m_Default1 = value
        End Set
    End Property
    Public Property [Default2]() As String
        Get
            Return m_Default2
        End Get
        Set(ByVal value As String)
            m_Default2 = value
        End Set
    End Property

End Class
End Namespace
