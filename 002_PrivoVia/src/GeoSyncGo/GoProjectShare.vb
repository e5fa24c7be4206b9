Namespace GeoSyncGo
''' <summary>
''' Cloud table row sharing a project with another account, keyed by project ID and share ID.
''' </summary>
Public Class GoProjectShare
    Inherits Microsoft.WindowsAzure.StorageClient.TableServiceEntity
    ''' <summary>
    ''' Values of ShareStatus.
    ''' </summary>
    Public Enum eShareStatus
        kPending = 0
    End Enum
    Public Sub New(ByVal GoProjectID As String, ByVal ShareID As String)
        PartitionKey = GoProjectID
        RowKey = ShareID
    End Sub
    ''' <summary>
    ''' The storage client needs a parameterless constructor to build rows read from the table.
    ''' </summary>
    Public Sub New()

    End Sub
    Friend Function GoProjectID() As String
        Return Me.PartitionKey
    End Function
    Friend Function ShareID() As String
        Return RowKey
    End Function
    Private m_WebID As String = ""
    Private m_Description As String = ""
    ''' <summary>
    ''' Address of the account the project is shared with.
    ''' </summary>
    Private m_Email As String = ""
    Private m_LinkedProject As String = ""
    Private m_LinkedGOUID As String = ""
    Private m_LinkedWebID As String = ""
    ''' <summary>
    ''' An eShareStatus value.
    ''' </summary>
    Private m_ShareStatus As Integer
    Public Property WebID() As String
        Get
            Return m_WebID
        End Get
        Set(ByVal value As String)
            m_WebID = value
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
    Public Property Email() As String
        Get
            Return m_Email
        End Get
        Set(ByVal value As String)
            m_Email = value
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
    Public Property LinkedGOUID() As String
        Get
            Return m_LinkedGOUID
        End Get
        Set(ByVal value As String)
            m_LinkedGOUID = value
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
    Public Property ShareStatus() As Integer
        Get
            Return m_ShareStatus
        End Get
        Set(ByVal value As Integer)
            m_ShareStatus = value
        End Set
    End Property
End Class
End Namespace
