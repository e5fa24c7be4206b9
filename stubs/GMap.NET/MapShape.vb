' Stand-in for GMap.NET (no tiles): MapShape (namespace GMap.NET.WindowsForms), what a route and a
' polygon share: their points in latitude/longitude, the same points in pixels of the map control
' (LocalPoints, set before the map calls OnRender), the pen, visibility, name, tag and overlay.

Namespace GMap.NET.WindowsForms

    ''' <summary>A shape on the map given by its points: GMapRoute and GMapPolygon.</summary>
    Public MustInherit Class MapShape
        Implements IOverlayItem

        Private ReadOnly m_Points As New List(Of PointLatLng)
        Private ReadOnly m_LocalPoints As New List(Of GPoint)
        Private m_Name As String
        Private m_Stroke As Pen
        Private m_IsVisible As Boolean = True
        Private m_Tag As Object
        Private m_Overlay As GMapOverlay

        ''' <summary>A shape through a copy of the points, drawn with the given pen.</summary>
        Protected Sub New(ByVal points As List(Of PointLatLng), ByVal name As String, ByVal stroke As Pen)
            If points IsNot Nothing Then m_Points.AddRange(points)
            m_Name = name
            m_Stroke = stroke
        End Sub

        ''' <summary>The points in latitude/longitude.</summary>
        Public ReadOnly Property Points As List(Of PointLatLng)
            Get
                Return m_Points
            End Get
        End Property

        ''' <summary>The points in pixels of the map control, as of the last drawing.</summary>
        Public ReadOnly Property LocalPoints As List(Of GPoint)
            Get
                Return m_LocalPoints
            End Get
        End Property

        Public Property Name As String
            Get
                Return m_Name
            End Get
            Set(ByVal value As String)
                m_Name = value
            End Set
        End Property

        ''' <summary>The pen the line or outline is drawn with.</summary>
        Public Property Stroke As Pen
            Get
                Return m_Stroke
            End Get
            Set(ByVal value As Pen)
                m_Stroke = value
                Invalidate()
            End Set
        End Property

        Public Property IsVisible As Boolean
            Get
                Return m_IsVisible
            End Get
            Set(ByVal value As Boolean)
                If m_IsVisible <> value Then
                    m_IsVisible = value
                    Invalidate()
                End If
            End Set
        End Property

        Public Property Tag As Object
            Get
                Return m_Tag
            End Get
            Set(ByVal value As Object)
                m_Tag = value
            End Set
        End Property

        ''' <summary>The overlay the shape is on (Nothing while it is on none).</summary>
        Friend ReadOnly Property Overlay As GMapOverlay Implements IOverlayItem.Overlay
            Get
                Return m_Overlay
            End Get
        End Property

        ''' <summary>Draws the shape through LocalPoints.</summary>
        Public MustOverride Sub OnRender(ByVal g As Graphics)

        Friend Sub SetOverlay(ByVal overlay As GMapOverlay) Implements IOverlayItem.SetOverlay
            m_Overlay = overlay
        End Sub

        Friend Sub UpdateLocalPoints(ByVal map As GMapControl)
            m_LocalPoints.Clear()
            For Each p As PointLatLng In m_Points
                m_LocalPoints.Add(map.FromLatLngToLocal(p))
            Next
        End Sub

        ''' <summary>LocalPoints as drawing points.</summary>
        Protected Function LocalDrawingPoints() As Point()
            Return LocalShape.ToPoints(m_LocalPoints)
        End Function

        Protected Sub Invalidate()
            If m_Overlay IsNot Nothing Then m_Overlay.Invalidate()
        End Sub
    End Class

    ''' <summary>Turns pixels of the map control into drawing points.</summary>
    Friend Module LocalShape
        Friend Function ToPoints(ByVal local As List(Of GPoint)) As Point()
            Dim pts(local.Count - 1) As Point
            For i As Integer = 0 To local.Count - 1
                pts(i) = New Point(GMapMarker.ClampToInt(local(i).X), GMapMarker.ClampToInt(local(i).Y))
            Next
            Return pts
        End Function
    End Module

End Namespace
