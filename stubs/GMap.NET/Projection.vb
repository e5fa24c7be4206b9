' Stand-in for GMap.NET (no tiles): the map projection. PureProjection (namespace GMap.NET) turns
' latitude/longitude into pixels of the whole world map at a zoom level and back, and lists the
' 256-pixel tiles that cover an area (GetAreaTileList). MercatorProjection (namespace
' GMap.NET.Projections) is the Web Mercator projection that every provider of the stand-in uses.

Namespace GMap.NET

    ''' <summary>A projection of the world onto square tiles, 2^zoom tiles a side.</summary>
    Public MustInherit Class PureProjection

        ''' <summary>Side of a tile in pixels.</summary>
        Friend Const TileSize As Integer = 256

        ''' <summary>Pixel of the world map at the zoom level (fractional zooms scale the map).</summary>
        Friend MustOverride Sub FromLatLngToPixel(ByVal lat As Double, ByVal lng As Double, ByVal zoom As Double, ByRef x As Double, ByRef y As Double)

        ''' <summary>Latitude/longitude of a pixel of the world map at the zoom level.</summary>
        Friend MustOverride Function FromPixelToLatLng(ByVal x As Double, ByVal y As Double, ByVal zoom As Double) As PointLatLng

        ''' <summary>Side of the whole world map in pixels at the zoom level.</summary>
        Friend Shared Function MapSize(ByVal zoom As Double) As Double
            Return TileSize * Math.Pow(2, zoom)
        End Function

        ''' <summary>
        ''' The tiles (X = column, Y = row) that cover the rectangle at the zoom level, widened by
        ''' padding tiles on every side and kept within the world (0 to 2^zoom - 1).
        ''' </summary>
        Public Function GetAreaTileList(ByVal rect As RectLatLng, ByVal zoom As Integer, ByVal padding As Integer) As List(Of GPoint)
            Dim list As New List(Of GPoint)
            Dim x1, y1, x2, y2 As Double
            FromLatLngToPixel(Math.Max(rect.Top, rect.Bottom), Math.Min(rect.Left, rect.Right), zoom, x1, y1)
            FromLatLngToPixel(Math.Min(rect.Top, rect.Bottom), Math.Max(rect.Left, rect.Right), zoom, x2, y2)
            Dim last As Long = CLng(Math.Pow(2, zoom)) - 1
            Dim tx1 As Long = Math.Max(0, CLng(Math.Floor(x1 / TileSize)) - padding)
            Dim ty1 As Long = Math.Max(0, CLng(Math.Floor(y1 / TileSize)) - padding)
            Dim tx2 As Long = Math.Min(last, CLng(Math.Floor(x2 / TileSize)) + padding)
            Dim ty2 As Long = Math.Min(last, CLng(Math.Floor(y2 / TileSize)) + padding)
            For tx As Long = tx1 To tx2
                For ty As Long = ty1 To ty2
                    list.Add(New GPoint(tx, ty))
                Next
            Next
            Return list
        End Function
    End Class

End Namespace

Namespace GMap.NET.Projections

    ''' <summary>Web Mercator (spherical Mercator of the web maps), latitudes limited to ±85.0511°.</summary>
    Public Class MercatorProjection
        Inherits PureProjection

        Friend Const MaxLatitude As Double = 85.05112878
        Private Shared ReadOnly s_Instance As New MercatorProjection()

        Public Shared ReadOnly Property Instance As MercatorProjection
            Get
                Return s_Instance
            End Get
        End Property

        Friend Overrides Sub FromLatLngToPixel(ByVal lat As Double, ByVal lng As Double, ByVal zoom As Double, ByRef x As Double, ByRef y As Double)
            lat = Math.Min(Math.Max(lat, -MaxLatitude), MaxLatitude)
            Dim size As Double = MapSize(zoom)
            Dim sinLat As Double = Math.Sin(lat * Math.PI / 180)
            x = (lng + 180) / 360 * size
            y = (0.5 - Math.Log((1 + sinLat) / (1 - sinLat)) / (4 * Math.PI)) * size
        End Sub

        Friend Overrides Function FromPixelToLatLng(ByVal x As Double, ByVal y As Double, ByVal zoom As Double) As PointLatLng
            Dim size As Double = MapSize(zoom)
            Dim mx As Double = x / size - 0.5
            Dim my As Double = 0.5 - y / size
            Dim lat As Double = 90 - 360 * Math.Atan(Math.Exp(-my * 2 * Math.PI)) / Math.PI
            Return New PointLatLng(lat, 360 * mx)
        End Function
    End Class

End Namespace
