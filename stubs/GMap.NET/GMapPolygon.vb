' Stand-in for GMap.NET (no tiles): GMapPolygon (namespace GMap.NET.WindowsForms), an area of the
' map given by its corner points. Before calling OnRender the map turns Points into LocalPoints,
' pixels of the map control; the base OnRender fills the area with Fill and outlines it with Stroke.

Namespace GMap.NET.WindowsForms

    ''' <summary>A filled and outlined area on the map.</summary>
    Public Class GMapPolygon
        Inherits MapShape

        Private m_Fill As Brush = New SolidBrush(Color.FromArgb(60, Color.DodgerBlue))

        ''' <summary>A polygon through a copy of the points.</summary>
        Public Sub New(ByVal points As List(Of PointLatLng), ByVal name As String)
            MyBase.New(points, name, New Pen(Color.FromArgb(160, Color.MidnightBlue), 2.0!))
        End Sub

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

        ''' <summary>Fills the area with Fill and outlines it with Stroke, through LocalPoints.</summary>
        Public Overrides Sub OnRender(ByVal g As Graphics)
            If LocalPoints.Count < 2 Then Return
            Dim pts As Point() = LocalDrawingPoints()
            If m_Fill IsNot Nothing AndAlso pts.Length >= 3 Then g.FillPolygon(m_Fill, pts)
            If Stroke IsNot Nothing Then g.DrawPolygon(Stroke, pts)
        End Sub
    End Class

End Namespace
