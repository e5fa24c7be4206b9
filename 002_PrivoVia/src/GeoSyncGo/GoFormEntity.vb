Namespace GeoSyncGo
''' <summary>
''' Cloud table row for a form of an account's form library, keyed by WebID and form ID.
''' </summary>
Public Class GoFormEntity
    Inherits Microsoft.WindowsAzure.StorageClient.TableServiceEntity
    Public Sub New(ByVal WebID As String, ByVal FormID As String)
        PartitionKey = WebID
        RowKey = FormID
    End Sub
    ''' <summary>
    ''' The storage client needs a parameterless constructor to build rows read from the table.
    ''' </summary>
    Public Sub New()

    End Sub
    Friend Function WebID() As String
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
    Private m_OfficeProcess As String = ""
    ''' <summary>
    ''' An InUseTypes value: 0 not in use, 1 used by a project, 2 no field edits allowed.
    ''' </summary>
    Private m_InUse As Integer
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
    Public Property InUse() As Integer
        Get
            Return m_InUse
        End Get
        Set(ByVal value As Integer)
            m_InUse = value
        End Set
    End Property
End Class
''' <summary>
''' Values of GoFormEntity.InUse.
''' </summary>
Public Enum InUseTypes
    NotInUse = 0
    InUse = 1
    NoEditsAllowed = 2
End Enum
End Namespace
