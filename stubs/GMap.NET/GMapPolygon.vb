' Stand-in for GMap.NET (no tiles): GMapPolygon (namespace GMap.NET.WindowsForms), an area of the
' map given by its corner points. Before calling OnRender the map turns Points into LocalPoints,
' pixels of the map control; the base OnRender fills the area with Fill and outlines it with Stroke.

Namespace GMap.NET.WindowsForms

    ''' <summary>A filled and outlined area on the map.</summary>
    Public Class GMapPolygon
        Implements IOverlayItem

        Private ReadOnly m_Points As New List(Of PointLatLng)
        Private ReadOnly m_LocalPoints As New List(Of GPoint)
        Private m_Name As String
        Private m_Stroke As New Pen(Color.FromArgb(160, Color.MidnightBlue), 2.0!)
        Private m_Fill As Brush = New SolidBrush(Color.FromArgb(60, Color.DodgerBlue))
        Private m_IsVisible As Boolean = True
        Private m_Tag As Object
        Private m_Overlay As GMapOverlay

        ''' <summary>A polygon through a copy of the points.</summary>
        Public Sub New(ByVal points As List(Of PointLatLng), ByVal name As String)
            If points IsNot Nothing Then m_Points.AddRange(points)
            m_Name = name
        End Sub

        ''' <summary>The corners in latitude/longitude.</summary>
        Public ReadOnly Property Points As List(Of PointLatLng)
            Get
                Return m_Points
            End Get
        End Property

        ''' <summary>The corners in pixels of the map control, as of the last drawing.</summary>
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

        ''' <summary>The outline.</summary>
        Public Property Stroke As Pen
            Get
                Return m_Stroke
            End Get
            Set(ByVal value As Pen)
                m_Stroke = value
                Invalidate()
            End Set
        End Property

        ''' <summary>The inside.</summary>
        Public Property Fill As Brush
            Get
                Return m_Fill
            End Get
            Set(ByVal value As Brush)
                m_Fill = value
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

        ''' <summary>The overlay the polygon is on (Nothing while it is on none).</summary>
        Friend ReadOnly Property Overlay As GMapOverlay Implements IOverlayItem.Overlay
            Get
                Return m_Overlay
            End Get
        End Property

        ''' <summary>Fills the area with Fill and outlines it with Stroke, through LocalPoints.</summary>
        Public Overridable Sub OnRender(ByVal g As Graphics)
            If m_LocalPoints.Count < 2 Then Return
            Dim pts As Point() = LocalShape.ToPoints(m_LocalPoints)
            If m_Fill IsNot Nothing AndAlso pts.Length >= 3 Then g.FillPolygon(m_Fill, pts)
            If m_Stroke IsNot Nothing Then g.DrawPolygon(m_Stroke, pts)
        End Sub

        Friend Sub SetOverlay(ByVal overlay As GMapOverlay) Implements IOverlayItem.SetOverlay
            m_Overlay = overlay
        End Sub

        Friend Sub UpdateLocalPoints(ByVal map As GMapControl)
            LocalShape.Update(m_Points, m_LocalPoints, map)
        End Sub

        Private Sub Invalidate()
            If m_Overlay IsNot Nothing Then m_Overlay.Invalidate()
        End Sub
    End Class

    ''' <summary>Turns the points of a polygon or route into pixels of the map control.</summary>
    Friend Module LocalShape
        Friend Sub Update(ByVal points As List(Of PointLatLng), ByVal local As List(Of GPoint), ByVal map As GMapControl)
            local.Clear()
            For Each p As PointLatLng In points
                local.Add(map.FromLatLngToLocal(p))
            Next
        End Sub

        Friend Function ToPoints(ByVal local As List(Of GPoint)) As Point()
            Dim pts(local.Count - 1) As Point
            For i As Integer = 0 To local.Count - 1
                pts(i) = New Point(GMapMarker.ClampToInt(local(i).X), GMapMarker.ClampToInt(local(i).Y))
            Next
            Return pts
        End Function
    End Module

End Namespace
