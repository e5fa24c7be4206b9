Namespace GeoSyncGo
''' <summary>
''' Cloud table row for a device activation code; both keys are the code.
''' </summary>
Public Class GoActivation
    Inherits Microsoft.WindowsAzure.StorageClient.TableServiceEntity
    Public Sub New(ByVal ActivationCode As String)
        PartitionKey = ActivationCode
        RowKey = ActivationCode
    End Sub
    ''' <summary>
    ''' The storage client needs a parameterless constructor to build rows read from the table.
    ''' </summary>
    Public Sub New()

    End Sub
    Friend Function ActivationCode() As String
        Return Me.PartitionKey
    End Function
    Private m_ProjectID As String = ""
    ''' <summary>
    ''' Activations left.
    ''' </summary>
    Private m_ActivationCount As Integer
    ''' <summary>
    ''' No initial value: a code without an expiry date is expired.
    ''' </summary>
    Private m_Expires As Date
    Public Property ProjectID() As String
        Get
            Return m_ProjectID
        End Get
        Set(ByVal value As String)
            m_ProjectID = value
        End Set
    End Property
    Public Property ActivationCount() As Integer
        Get
            Return m_ActivationCount
        End Get
        Set(ByVal value As Integer)
            m_ActivationCount = value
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
End Class
End Namespace
