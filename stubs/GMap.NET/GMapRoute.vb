' Stand-in for GMap.NET (no tiles): GMapRoute (namespace GMap.NET.WindowsForms), a line on the map
' through its points. Before calling OnRender the map turns Points into LocalPoints, pixels of the
' map control; the base OnRender draws the line with Stroke (its width, colour, dashes and caps).

Namespace GMap.NET.WindowsForms

    ''' <summary>A line on the map.</summary>
    Public Class GMapRoute
        Implements IOverlayItem

        Private ReadOnly m_Points As New List(Of PointLatLng)
        Private ReadOnly m_LocalPoints As New List(Of GPoint)
        Private m_Name As String
        Private m_Stroke As New Pen(Color.FromArgb(160, Color.MidnightBlue), 3.0!)
        Private m_IsVisible As Boolean = True
        Private m_Tag As Object
        Private m_Overlay As GMapOverlay

        ''' <summary>A route through a copy of the points.</summary>
        Public Sub New(ByVal points As List(Of PointLatLng), ByVal name As String)
            If points IsNot Nothing Then m_Points.AddRange(points)
            m_Name = name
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

        ''' <summary>The pen the line is drawn with.</summary>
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

        ''' <summary>The overlay the route is on (Nothing while it is on none).</summary>
        Friend ReadOnly Property Overlay As GMapOverlay Implements IOverlayItem.Overlay
            Get
                Return m_Overlay
            End Get
        End Property

        ''' <summary>Draws the line with Stroke, through LocalPoints.</summary>
        Public Overridable Sub OnRender(ByVal g As Graphics)
            If m_LocalPoints.Count < 2 OrElse m_Stroke Is Nothing Then Return
            g.DrawLines(m_Stroke, LocalShape.ToPoints(m_LocalPoints))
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

End Namespace
