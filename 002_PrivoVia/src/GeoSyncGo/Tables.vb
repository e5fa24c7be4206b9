' Defines three Azure table entities. Line and post entities are message-like records keyed by
' project id and message id, and report entities are keyed by project id and report id. Within one
' project partition row keys are unique, so a second entity with the same message or report id
' addresses the same row. Line and post entities carry the same sender, date, address and position
' fields; the line entity also has a geometry string. Report entities hold only form, link and
' device ids plus the report body as an XML string, which GoXMLHandler reads into map layers.
Imports Microsoft.WindowsAzure
Imports Microsoft.WindowsAzure.StorageClient
Namespace GeoSyncGo
''' <summary>
''' Keys are stored exactly as passed, not lower-cased as in GoMaps and GoProjectWeb, so callers
''' must use the same case to read a line back.
''' </summary>
Public Class GoLineEntity
    Inherits Microsoft.WindowsAzure.StorageClient.TableServiceEntity
    Public Sub New(ByVal GoProjectID As String, ByVal MessageID As String)
        PartitionKey = GoProjectID
        RowKey = MessageID

    End Sub
    ''' <summary>
    ''' Parameterless constructor for the table client when it rebuilds entities from stored rows.
    ''' </summary>
    Public Sub New()

    End Sub
    ''' <summary>
    ''' GoProjectID and MessageID are methods, not properties, so the table client stores no extra
    ''' columns for them; they only read the keys back.
    ''' </summary>
    Friend Function GoProjectID() As String
        Return Me.PartitionKey
    End Function
    Friend Function MessageID() As String
        Return RowKey
    End Function
    ''' <summary>
    ''' Most string fields start as "" so an unset one reads back empty; MessageDate and GoUID have
    ''' no initializer and read Nothing until set.
    ''' </summary>
    Private m_DeviceList As String = ""
    Private m_Geometry As String = ""
    Private m_Subject As String = ""
    Private m_AddressSource As String = ""
    Private m_State As String = ""
    Private m_Country As String = ""
    Private m_County As String = ""
    Private m_ZipCode As String = ""
    Private m_Location As String = ""
    Private m_City As String = ""
    Private m_Address As String = ""
    ''' <summary>
    ''' The message type defaults to "msg" and the position to "0","0", kept as text like every
    ''' field here.
    ''' </summary>
    Private m_MsgType As String = "msg"
    Private m_SenderName As String = ""
    Private m_SenderID As String = ""
    Private m_MessageDate As String
    Private m_Longitude As String = "0"
    Private m_Latitude As String = "0"
    Private m_GoUID As String
    Private m_Message As String = ""
    ''' <summary>
    ''' Being Friend rather than Public, this property is not among the public properties the table
    ''' client writes, so the device list stays on the in-memory object only.
    ''' </summary>
    Friend Property DeviceList() As String
        Get
            Return m_DeviceList
        End Get
        Set(ByVal value As String)
            m_DeviceList = value
        End Set
    End Property

    ''' <summary>
    ''' Geometry is the one field that GoPostEntity lacks; it is free text and no format is enforced
    ''' here.
    ''' </summary>
    Public Property Geometry() As String
        Get
            Return m_Geometry
        End Get
        Set(ByVal value As String)
            m_Geometry = value
        End Set
    End Property
    Public Property Subject() As String
        Get
            Return m_Subject
        End Get
        Set(ByVal value As String)
            m_Subject = value
        End Set
    End Property
    Public Property AddressSource() As String
        Get
            Return m_AddressSource
        End Get
        Set(ByVal value As String)
            m_AddressSource = value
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
    Public Property ZipCode() As String
        Get
            Return m_ZipCode
        End Get
        Set(ByVal value As String)
            m_ZipCode = value
        End Set
    End Property
    Public Property Location() As String
        Get
            Return m_Location
        End Get
        Set(ByVal value As String)
            m_Location = value
        End Set
    End Property
    Public Property City() As String
        Get
            Return m_City
        End Get
        Set(ByVal value As String)
            m_City = value
        End Set
    End Property
    Public Property Address() As String
        Get
            Return m_Address
        End Get
        Set(ByVal value As String)
            m_Address = value
        End Set
    End Property
    Public Property MsgType() As String
        Get
            Return m_MsgType
        End Get
        Set(ByVal value As String)
            m_MsgType = value
        End Set
    End Property
    Public Property SenderName() As String
        Get
            Return m_SenderName
        End Get
        Set(ByVal value As String)
            m_SenderName = value
        End Set
    End Property
    Public Property SenderID() As String
        Get
            Return m_SenderID
        End Get
        Set(ByVal value As String)
            m_SenderID = value
        End Set
    End Property
    ''' <summary>
    ''' MessageDate is a string, so its format is whatever the writer chose; nothing here parses or
    ''' checks it.
    ''' </summary>
    Public Property MessageDate() As String
        Get
            Return m_MessageDate
        End Get
        Set(ByVal value As String)
            m_MessageDate = value
        End Set
    End Property
    ''' <summary>
    ''' Longitude and Latitude are strings, so any numeric use must parse them; the default "0"
    ''' parses to zero.
    ''' </summary>
    Public Property Longitude() As String
        Get
            Return m_Longitude
        End Get
        Set(ByVal value As String)
            m_Longitude = value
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
    ''' <summary>
    ''' GoUID is separate from the MessageID in the row key; nothing here ties the two together.
    ''' </summary>
    Public Property GoUID() As String
        Get
            Return m_GoUID
        End Get
        Set(ByVal value As String)
            m_GoUID = value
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
End Class
''' <summary>
''' Has the same keys, defaults and fields as GoLineEntity apart from Geometry, so a post carries a
''' position and an address but no shape.
''' </summary>
Public Class GoPostEntity
    Inherits Microsoft.WindowsAzure.StorageClient.TableServiceEntity
    ''' <summary>
    ''' As in GoLineEntity, the keys keep the caller's case.
    ''' </summary>
    Public Sub New(ByVal GoProjectID As String, ByVal MessageID As String)
        PartitionKey = GoProjectID
        RowKey = MessageID
    End Sub
    ''' <summary>
    ''' Parameterless constructor, needed as in GoLineEntity when rows are read back.
    ''' </summary>
    Public Sub New()

    End Sub
    Friend Function GoProjectID() As String
        Return Me.PartitionKey
    End Function
    Friend Function MessageID() As String
        Return RowKey
    End Function
    Private m_DeviceList As String = ""
    Private m_Subject As String = ""
    Private m_AddressSource As String = ""
    Private m_State As String = ""
    Private m_Country As String = ""
    Private m_County As String = ""
    Private m_ZipCode As String = ""
    Private m_Location As String = ""
    Private m_City As String = ""
    Private m_Address As String = ""
    Private m_MsgType As String = "msg"
    Private m_SenderName As String = ""
    Private m_SenderID As String = ""
    Private m_MessageDate As String
    Private m_Longitude As String = "0"
    Private m_Latitude As String = "0"
    Private m_GoUID As String
    Private m_Message As String = ""
    ''' <summary>
    ''' This is Friend like the line entity's device list, so it is likewise left out of what the
    ''' table client stores.
    ''' </summary>
    Friend Property DeviceList() As String
        Get
            Return m_DeviceList
        End Get
        Set(ByVal value As String)
            m_DeviceList = value
        End Set
    End Property
    Public Property Subject() As String
        Get
            Return m_Subject
        End Get
        Set(ByVal value As String)
            m_Subject = value
        End Set
    End Property
    Public Property AddressSource() As String
        Get
            Return m_AddressSource
        End Get
        Set(ByVal value As String)
            m_AddressSource = value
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
    Public Property ZipCode() As String
        Get
            Return m_ZipCode
        End Get
        Set(ByVal value As String)
            m_ZipCode = value
        End Set
    End Property
    Public Property Location() As String
        Get
            Return m_Location
        End Get
        Set(ByVal value As String)
            m_Location = value
        End Set
    End Property
    Public Property City() As String
        Get
            Return m_City
        End Get
        Set(ByVal value As String)
            m_City = value
        End Set
    End Property
    Public Property Address() As String
        Get
            Return m_Address
        End Get
        Set(ByVal value As String)
            m_Address = value
        End Set
    End Property
    Public Property MsgType() As String
        Get
            Return m_MsgType
        End Get
        Set(ByVal value As String)
            m_MsgType = value
        End Set
    End Property
    Public Property SenderName() As String
        Get
            Return m_SenderName
        End Get
        Set(ByVal value As String)
            m_SenderName = value
        End Set
    End Property
    Public Property SenderID() As String
        Get
            Return m_SenderID
        End Get
        Set(ByVal value As String)
            m_SenderID = value
        End Set
    End Property
    Public Property MessageDate() As String
        Get
            Return m_MessageDate
        End Get
        Set(ByVal value As String)
            m_MessageDate = value
        End Set
    End Property
    ''' <summary>
    ''' The position is text, with the default "0","0", as in GoLineEntity.
    ''' </summary>
    Public Property Longitude() As String
        Get
            Return m_Longitude
        End Get
        Set(ByVal value As String)
            m_Longitude = value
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
    Public Property GoUID() As String
        Get
            Return m_GoUID
        End Get
        Set(ByVal value As String)
            m_GoUID = value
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
End Class
''' <summary>
''' Keyed by project id in the partition and report id in the row, so all reports of one project
''' share a partition; the other values are four strings that start empty.
''' </summary>
Public Class GoReportEntity
    Inherits Microsoft.WindowsAzure.StorageClient.TableServiceEntity
    Public Sub New(ByVal ProjectID As String, ByVal ReportID As String)
        PartitionKey = ProjectID
        RowKey = ReportID
    End Sub
    Public Sub New()

    End Sub
    ''' <summary>
    ''' ReportID and ProjectID read the keys back; as methods they add no stored columns.
    ''' </summary>
    Friend Function ReportID() As String
        Return RowKey
    End Function
    Friend Function ProjectID() As String
        Return Me.PartitionKey
    End Function
    ''' <summary>
    ''' Form, link and device ids are free strings; nothing checks that they name existing entities.
    ''' </summary>
    Private m_FormID As String = ""
    Private m_LinkID As String = ""
    Private m_DeviceID As String = ""
    ''' <summary>
    ''' ReportXML holds the report body as text; BuildGseXMLfromReports2 in GoXMLHandler reads it
    ''' with DataSet.ReadXml and skips entities where it is empty.
    ''' </summary>
    Private m_ReportXML As String = ""
    Public Property FormID() As String
        Get
            Return m_FormID
        End Get
        Set(ByVal value As String)
            m_FormID = value
        End Set
    End Property
    Public Property LinkID() As String
        Get
            Return m_LinkID
        End Get
        Set(ByVal value As String)
            m_LinkID = value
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
    Public Property ReportXML() As String
        Get
            Return m_ReportXML
        End Get
        Set(ByVal value As String)
            m_ReportXML = value
        End Set
    End Property
End Class
End Namespace
