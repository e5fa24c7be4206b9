Namespace GeoSyncGo
''' <summary>
''' Cloud table row for a form used by a project, keyed by project ID and form ID.
''' </summary>
Public Class GoPFormEntity
    Inherits Microsoft.WindowsAzure.StorageClient.TableServiceEntity
    Public Sub New(ByVal GoProjectID As String, ByVal FormID As String)
        PartitionKey = GoProjectID
        RowKey = FormID
    End Sub
    ''' <summary>
    ''' The storage client needs a parameterless constructor to build rows read from the table.
    ''' </summary>
    Public Sub New()

    End Sub
    Friend Function GoProjectID() As String
        Return Me.PartitionKey
    End Function
    Friend Function FormID() As String
        Return RowKey
    End Function
    Private m_FormName As String = ""
    Private m_FormDescription As String = ""
    ''' <summary>
    ''' The form's XML.
    ''' </summary>
    Private m_FormDefinition As String = ""
    Private m_WorkflowID As String = ""
    ''' <summary>
    ''' e.g. "cfg:table|xygps|linkid".
    ''' </summary>
    Private m_OfficeProcess As String = ""
    Public Property FormName() As String
        Get
            Return m_FormName
        End Get
        Set(ByVal value As String)
            m_FormName = value
        End Set
    End Property
    Public Property FormDescription() As String
        Get
            Return m_FormDescription
        End Get
        Set(ByVal value As String)
            m_FormDescription = value
        End Set
    End Property
    Public Property FormDefinition() As String
        Get
            Return m_FormDefinition
        End Get
        Set(ByVal value As String)
            m_FormDefinition = value
        End Set
    End Property
    Public Property WorkflowID() As String
        Get
            Return m_WorkflowID
        End Get
        Set(ByVal value As String)
            m_WorkflowID = value
        End Set
    End Property
    Public Property OfficeProcess() As String
        Get
            Return m_OfficeProcess
        End Get
        Set(ByVal value As String)
            m_OfficeProcess = value
        End Set
    End Property
End Class
End Namespace
