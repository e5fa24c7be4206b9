' Describes one map of an account as an Azure table entity. The partition key is the lower-cased
' id passed to the constructor and the row key is the map name, so all maps of one id share a
' partition. The other values are plain string properties that the table client stores as columns.
Namespace GeoSyncGo
Public Class GoMaps
    Inherits Microsoft.WindowsAzure.StorageClient.TableServiceEntity
    Public Sub New(ByVal argId As String, ByVal argMapName As String)
        ' Only the id is lower-cased, so two map names that differ only in case are two separate
        ' rows.
        PartitionKey = argId.ToLower
        RowKey = argMapName
    End Sub
    ''' <summary>
    ''' The table client uses this parameterless constructor to build the entity when it reads rows
    ''' back.
    ''' </summary>
    Public Sub New()

    End Sub
    Friend Function MapName() As String
        Return Me.RowKey
    End Function
    Private m_Attribution As String = ""
    Private m_ContainerID As String = ""
    Private m_URL As String = ""
    Private m_Servers As String = ""
    ''' <summary>
    ''' Coordinates and zoom are held as text; a new map starts at "0","0" with zoom "10" until they
    ''' are set.
    ''' </summary>
    Private m_Longitude As String = "0"
    Private m_Latitude As String = "0"
    Private m_Zoom As String = "10"
    Public Property Attribution() As String
        Get
            Return m_Attribution
        End Get
        Set(ByVal value As String)
            m_Attribution = value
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
    Public Property URL() As String
        Get
            Return m_URL
        End Get
        Set(ByVal value As String)
            m_URL = value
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
    Public Property Zoom() As String
        Get
            Return m_Zoom
        End Get
        Set(ByVal value As String)
            m_Zoom = value
        End Set
    End Property
End Class
End Namespace
