' Stand-in for GMap.NET (no tiles): GMapMarker, the base of every marker (namespace
' GMap.NET.WindowsForms), and MarkerTooltipMode. A marker is a point on the map; its LocalPosition
' is that point in pixels of the map control, moved by Offset, and its clickable area is the Size
' rectangle at LocalPosition. The map calls OnRender to draw it; the base draws nothing, so each
' kind of marker draws itself. The tooltip (ToolTipText in the ToolTip box) is drawn by the map
' always, never, or while the mouse is over the marker, as ToolTipMode says.

Imports GMap.NET.WindowsForms.ToolTips

Namespace GMap.NET.WindowsForms

    ''' <summary>When the map shows a marker's tooltip.</summary>
    Public Enum MarkerTooltipMode
        OnMouseOver
        Never
        Always
    End Enum

    ''' <summary>A point drawn on the map by its own OnRender.</summary>
    Public MustInherit Class GMapMarker
        Implements IOverlayItem

        Private m_Position As PointLatLng
        Private m_Offset As Point
        Private m_Size As Size
        Private m_IsVisible As Boolean = True
        Private m_IsHitTestVisible As Boolean = True
        Private m_ToolTipText As String
        Private m_ToolTipMode As MarkerTooltipMode = MarkerTooltipMode.OnMouseOver
        Private m_ToolTip As New GMapToolTip()
        Private m_Tag As Object
        Private m_Overlay As GMapOverlay

        Protected Sub New(ByVal pos As PointLatLng)
            m_Position = pos
        End Sub

        Public Property Position As PointLatLng
            Get
                Return m_Position
            End Get
            Set(ByVal value As PointLatLng)
                m_Position = value
                Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' The marker's point in pixels of the map control, moved by Offset; the top-left of its
        ''' area. Off any map it is Offset itself.
        ''' </summary>
        Public ReadOnly Property LocalPosition As Point
            Get
                Dim p As Point = PointPosition
                Return New Point(p.X + m_Offset.X, p.Y + m_Offset.Y)
            End Get
        End Property

        ''' <summary>Shift in pixels from the marker's point to the top-left of its area.</summary>
        Public Property Offset As Point
            Get
                Return m_Offset
            End Get
            Set(ByVal value As Point)
                m_Offset = value
                Invalidate()
            End Set
        End Property

        ''' <summary>Size in pixels of the clickable area.</summary>
        Public Property Size As Size
            Get
                Return m_Size
            End Get
            Set(ByVal value As Size)
                m_Size = value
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

        ''' <summary>Whether a click on the marker's area raises GMapControl.OnMarkerClick.</summary>
        Public Property IsHitTestVisible As Boolean
            Get
                Return m_IsHitTestVisible
            End Get
            Set(ByVal value As Boolean)
                m_IsHitTestVisible = value
            End Set
        End Property

        Public Property ToolTipText As String
            Get
                Return m_ToolTipText
            End Get
            Set(ByVal value As String)
                m_ToolTipText = value
                Invalidate()
            End Set
        End Property

        Public Property ToolTipMode As MarkerTooltipMode
            Get
                Return m_ToolTipMode
            End Get
            Set(ByVal value As MarkerTooltipMode)
                m_ToolTipMode = value
                Invalidate()
            End Set
        End Property

        ''' <summary>The box the tooltip text is drawn in.</summary>
        Public Property ToolTip As GMapToolTip
            Get
                Return m_ToolTip
            End Get
            Set(ByVal value As GMapToolTip)
                m_ToolTip = value
                Invalidate()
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

        ''' <summary>The overlay the marker is on (Nothing while it is on none).</summary>
        Public ReadOnly Property Overlay As GMapOverlay Implements IOverlayItem.Overlay
            Get
                Return m_Overlay
            End Get
        End Property

        ''' <summary>Draws the marker; the map calls it with LocalPosition up to date. The base draws nothing.</summary>
        Public Overridable Sub OnRender(ByVal g As Graphics)
        End Sub

        Friend Sub SetOverlay(ByVal overlay As GMapOverlay) Implements IOverlayItem.SetOverlay
            m_Overlay = overlay
        End Sub

        ''' <summary>The map the marker is drawn on, if any.</summary>
        Private ReadOnly Property Map As GMapControl
            Get
                If m_Overlay Is Nothing Then Return Nothing
                Return m_Overlay.Control
            End Get
        End Property

        ''' <summary>The marker's point in pixels of the map control (without Offset).</summary>
        Friend ReadOnly Property PointPosition As Point
            Get
                Dim c As GMapControl = Map
                If c Is Nothing Then Return Point.Empty
                Dim p As GPoint = c.FromLatLngToLocal(m_Position)
                Return New Point(ClampToInt(p.X), ClampToInt(p.Y))
            End Get
        End Property

        ''' <summary>The clickable area in pixels of the map control.</summary>
        Friend ReadOnly Property Area As Rectangle
            Get
                Return New Rectangle(LocalPosition, m_Size)
            End Get
        End Property

        ''' <summary>Whether the map shows the tooltip now.</summary>
        Friend Function ShowsToolTip(ByVal map As GMapControl) As Boolean
            If String.IsNullOrEmpty(m_ToolTipText) OrElse m_ToolTip Is Nothing Then Return False
            Select Case m_ToolTipMode
                Case MarkerTooltipMode.Always
                    Return True
                Case MarkerTooltipMode.OnMouseOver
                    Return map.MouseOverMarker Is Me
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>A pixel coordinate far off the control, kept within what Point and GDI+ hold.</summary>
        Friend Shared Function ClampToInt(ByVal v As Long) As Integer
            Const Limit As Long = 1 << 24
            Return CInt(Math.Max(-Limit, Math.Min(Limit, v)))
        End Function

        Private Sub Invalidate()
            Dim c As GMapControl = Map
            If c IsNot Nothing Then c.Invalidate()
        End Sub
    End Class

End Namespace
