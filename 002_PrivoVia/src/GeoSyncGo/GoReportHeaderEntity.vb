Namespace GeoSyncGo
''' <summary>
''' The header fields of a report row (keyed like GoReportEntity by project ID and report ID),
''' without the report XML.
''' </summary>
Public Class GoReportHeaderEntity
    Inherits Microsoft.WindowsAzure.StorageClient.TableServiceEntity
    ''' <summary>
    ''' ProjectID becomes the PartitionKey and ReportID the RowKey. The headers of a project's
    ''' reports share a partition, and a report ID names one row per project.
    ''' </summary>
    Public Sub New(ByVal ProjectID As String, ByVal ReportID As String)
        PartitionKey = ProjectID
        RowKey = ReportID
    End Sub
    ''' <summary>
    ''' The storage client needs a parameterless constructor to build rows read from the table.
    ''' </summary>
    Public Sub New()

    End Sub
    ''' <summary>
    ''' These are methods over the keys, not properties, so they add no columns to the row.
    ''' </summary>
    Friend Function ProjectID() As String
        Return Me.PartitionKey
    End Function
    Friend Function ReportID() As String
        Return RowKey
    End Function
    ''' <summary>
    ''' Each field starts as "", so an unset field is written as empty text rather than Nothing.
    ''' </summary>
    Private m_FormID As String = ""
    Private m_LinkID As String = ""
    Private m_LinkInfo As String = ""
    ''' <summary>
    ''' The coordinates are text and stored as given. GPSInfo beside them is also free text, and
    ''' none of the three is parsed or range-checked here.
    ''' </summary>
    Private m_Latitude As String = ""
    Private m_Longitude As String = ""
    Private m_GPSInfo As String = ""
    Public Property FormID() As String
        Get
            Return m_FormID
        End Get
        Set(ByVal value As String)
            m_FormID = value
        End Set
    End Property
    ''' <summary>
    ''' LinkID and LinkInfo are plain text. This class imposes no format on them and does not check
    ''' them against any other row.
    ''' </summary>
    Public Property LinkID() As String
        Get
            Return m_LinkID
        End Get
        Set(ByVal value As String)
            m_LinkID = value
        End Set
    End Property
    Public Property LinkInfo() As String
        Get
            Return m_LinkInfo
        End Get
        Set(ByVal value As String)
            m_LinkInfo = value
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
    Public Property GPSInfo() As String
        Get
            Return m_GPSInfo
        End Get
        Set(ByVal value As String)
            m_GPSInfo = value
        End Set
    End Property
End Class
End Namespace
