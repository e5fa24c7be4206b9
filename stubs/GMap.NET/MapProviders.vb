' Stand-in for GMap.NET (no tiles): the map providers (namespace GMap.NET.MapProviders).
' A provider names a basemap and gives the projection of its tiles. The stand-in downloads and
' draws no tiles, so a provider only chooses the projection (Web Mercator for all of them) and
' keeps its name and tile address for the code that reads them back.

Imports GMap.NET.Projections

Namespace GMap.NET.MapProviders

    ''' <summary>A basemap: its name and the projection of its tiles.</summary>
    Public MustInherit Class GMapProvider
        Private ReadOnly m_Name As String

        Protected Sub New(ByVal name As String)
            m_Name = name
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return m_Name
            End Get
        End Property

        ''' <summary>The projection of the tiles; Web Mercator.</summary>
        Public Overridable ReadOnly Property Projection As PureProjection
            Get
                Return MercatorProjection.Instance
            End Get
        End Property

        Public Overrides Function ToString() As String
            Return m_Name
        End Function
    End Class

    ''' <summary>No basemap.</summary>
    Public Class EmptyProvider
        Inherits GMapProvider

        Private Shared ReadOnly s_Instance As New EmptyProvider()

        Private Sub New()
            MyBase.New("None")
        End Sub

        Public Shared ReadOnly Property Instance As EmptyProvider
            Get
                Return s_Instance
            End Get
        End Property
    End Class

    ''' <summary>The HERE street map.</summary>
    Public Class HereMapsProvider
        Inherits GMapProvider

        Private Shared ReadOnly s_Instance As New HereMapsProvider()

        Private Sub New()
            MyBase.New("HereMap")
        End Sub

        Public Shared ReadOnly Property Instance As HereMapsProvider
            Get
                Return s_Instance
            End Get
        End Property
    End Class

    ''' <summary>
    ''' A basemap whose tiles come from an address template (a web address or a local folder, with
    ''' placeholders such as {x}, {y} and {z} for the tile). The basemap choice (street, satellite,
    ''' local or custom tiles) makes one of these with the address it has chosen.
    ''' </summary>
    Public Class UrlTileProvider
        Inherits GMapProvider

        Private ReadOnly m_UrlTemplate As String

        Public Sub New(ByVal name As String, ByVal urlTemplate As String)
            MyBase.New(name)
            m_UrlTemplate = urlTemplate
        End Sub

        Public ReadOnly Property UrlTemplate As String
            Get
                Return m_UrlTemplate
            End Get
        End Property
    End Class

End Namespace
