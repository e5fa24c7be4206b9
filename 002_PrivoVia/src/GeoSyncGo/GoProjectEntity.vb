Namespace GeoSyncGo
''' <summary>
''' Cloud table row for a project, keyed by the owning account's GoUID and the project ID, as its callers set them.
''' </summary>
Public Class GoProjectEntity
    Inherits Microsoft.WindowsAzure.StorageClient.TableServiceEntity
    ''' <summary>
    ''' The first argument is the project ID but goes to the RowKey, and the second, the GoUID, goes
    ''' to the PartitionKey. The argument order is the reverse of the key order. For example,
    ''' New("p1", "u1") gives PartitionKey "u1" and RowKey "p1". Swapping the arguments at a call
    ''' site silently builds a row keyed the wrong way round.
    ''' </summary>
    Public Sub New(ByVal GoProjectID As String, ByVal GoUID As String)
        PartitionKey = GoUID
        RowKey = GoProjectID
    End Sub
    ''' <summary>
    ''' The storage client needs a parameterless constructor to build rows read from the table.
    ''' </summary>
    Public Sub New()

    End Sub
    ''' <summary>
    ''' This reads the RowKey back, which matches the constructor's first argument. As a method, it
    ''' is not stored as a column.
    ''' </summary>
    Friend Function GoProjectID() As String
        Return Me.RowKey
    End Function
    ''' <summary>
    ''' This reads the PartitionKey, which comes from the constructor's second argument.
    ''' </summary>
    Friend Function GoUID() As String
        Return PartitionKey
    End Function
    ''' <summary>
    ''' The string fields start as "" and are stored as given. Nothing here checks their format,
    ''' their letter case, or that WebID and OwnerWebID agree.
    ''' </summary>
    Private m_WebID As String = ""
    ''' <summary>
    ''' The account that made the project; WebID is the account it is listed under.
    ''' </summary>
    Private m_OwnerWebID As String = ""
    Private m_Description As String = ""
    Private m_IxtaVikType As String = ""
    ''' <summary>
    ''' "Private", "Public", "shared" or "open".
    ''' </summary>
    Private m_ProjectType As String = ""
    ''' <summary>
    ''' 1 active, 0 inactive.
    ''' </summary>
    Private m_IsActive As Integer
    ''' <summary>
    ''' The location and search fields are free text. A new row writes "" for each one left unset.
    ''' </summary>
    Private m_Country As String = ""
    Private m_County As String = ""
    Private m_State As String = ""
    Private m_Organization As String = ""
    Private m_KeyWord As String = ""
    ''' <summary>
    ''' Comma-separated "key=value" permissions.
    ''' </summary>
    Private m_CurrentPermissions As String = ""
    ''' <summary>
    ''' The Linked fields hold a WebID, a GoUID and a project as plain text. Nothing in this class
    ''' checks that they name an existing row.
    ''' </summary>
    Private m_LinkedWebID As String = ""
    Private m_LinkedGOUID As String = ""
    Private m_LinkedProject As String = ""
    ''' <summary>
    ''' The start-up position and both zoom levels are text. A latitude/longitude pair and the
    ''' levels are kept in whatever format the caller writes, with no parsing or range checks here.
    ''' </summary>
    Private m_StartupLatLng As String = ""
    Private m_StartupLevel As String = ""
    Private m_MaxZoomLevel As String = ""
    Private m_WebMap As String = ""
    ''' <summary>
    ''' This field is not initialised, so a new project is not web-enabled (False) until WebEnabled
    ''' is set.
    ''' </summary>
    Private m_WebEnabled As Boolean
    Public Property WebID() As String
        Get
            Return m_WebID
        End Get
        Set(ByVal value As String)
            m_WebID = value
        End Set
    End Property
    Public Property OwnerWebID() As String
        Get
            Return m_OwnerWebID
        End Get
        Set(ByVal value As String)
            m_OwnerWebID = value
        End Set
    End Property
    Public Property Description() As String
        Get
            Return m_Description
        End Get
        Set(ByVal value As String)
            m_Description = value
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
    ''' <summary>
    ''' ProjectType is plain text, and the documented set of values is not enforced. Any string is
    ''' accepted, and the stored letter case (for example "Private" versus "shared") is kept exactly
    ''' as written.
    ''' </summary>
    Public Property ProjectType() As String
        Get
            Return m_ProjectType
        End Get
        Set(ByVal value As String)
            m_ProjectType = value
        End Set
    End Property
    ''' <summary>
    ''' This flag is an Integer rather than a Boolean, unlike WebEnabled and the device row's
    ''' IsActive. A new row holds 0 until set, and any other integer is also accepted and stored.
    ''' </summary>
    Public Property IsActive() As Integer
        Get
            Return m_IsActive
        End Get
        Set(ByVal value As Integer)
            m_IsActive = value
        End Set
    End Property
    Public Property Country() As String
        Get
            Return m_Country
        End Get
        Set(ByVal value As String)
            m_Country = value
        End Set
    End Property
    Public Property County() As String
        Get
            Return m_County
        End Get
        Set(ByVal value As String)
            m_County = value
        End Set
    End Property
    Public Property State() As String
        Get
            Return m_State
        End Get
        Set(ByVal value As String)
            m_State = value
        End Set
    End Property
    Public Property Organization() As String
        Get
            Return m_Organization
        End Get
        Set(ByVal value As String)
            m_Organization = value
        End Set
    End Property
    Public Property KeyWord() As String
        Get
            Return m_KeyWord
        End Get
        Set(ByVal value As String)
            m_KeyWord = value
        End Set
    End Property
    ''' <summary>
    ''' All the permission pairs live in this single string, so changing one permission means
    ''' writing back the whole value.
    ''' </summary>
    Public Property CurrentPermissions() As String
        Get
            Return m_CurrentPermissions
        End Get
        Set(ByVal value As String)
            m_CurrentPermissions = value
        End Set
    End Property
    Public Property LinkedWebID() As String
        Get
            Return m_LinkedWebID
        End Get
        Set(ByVal value As String)
            m_LinkedWebID = value
        End Set
    End Property
    Public Property LinkedGOUID() As String
        Get
            Return m_LinkedGOUID
        End Get
        Set(ByVal value As String)
            m_LinkedGOUID = value
        End Set
    End Property
    Public Property LinkedProject() As String
        Get
            Return m_LinkedProject
        End Get
        Set(ByVal value As String)
            m_LinkedProject = value
        End Set
    End Property
    Public Property StartupLatLng() As String
        Get
            Return m_StartupLatLng
        End Get
        Set(ByVal value As String)
            m_StartupLatLng = value
        End Set
    End Property
    Public Property StartupLevel() As String
        Get
            Return m_StartupLevel
        End Get
        Set(ByVal value As String)
            m_StartupLevel = value
        End Set
    End Property
    Public Property MaxZoomLevel() As String
        Get
            Return m_MaxZoomLevel
        End Get
        Set(ByVal value As String)
            m_MaxZoomLevel = value
        End Set
    End Property
    Public Property WebMap() As String
        Get
            Return m_WebMap
        End Get
        Set(ByVal value As String)
            m_WebMap = value
        End Set
    End Property
    Public Property WebEnabled() As Boolean
        Get
            Return m_WebEnabled
        End Get
        Set(ByVal value As Boolean)
            m_WebEnabled = value
        End Set
    End Property
End Class
End Namespace
