' Stand-in for GMap.NET (no tiles): GMapControl (namespace GMap.NET.WindowsForms), the map control.
' It shows the map centred on Position at Zoom in the Web Mercator projection (256-pixel tiles,
' 2^Zoom tiles a side) on a blank background: it loads and draws no tiles. On it are drawn, in the
' order of Overlays, each visible overlay's polygons, routes, markers and tooltips, then the
' selected area, and the tile grid when ShowTileGridLines is set. Bearing turns the map about its
' centre. The left mouse button drags the map (CanDragMap); Alt with the left button selects an
' area (SelectedArea); the wheel zooms one level at the point under the mouse, which becomes the
' centre. A click on a marker raises OnMarkerClick. The map's events are raised once the control
' has its window, not while the designer code sets it up.
' GrayScaleMode, NegativeMode, LevelsKeepInMemmory, RetryLoadTile and CacheLocation concern tiles
' and are only kept.

Imports GMap.NET.MapProviders
Imports GMap.NET.ObjectModel
Imports GMap.NET.Projections

Namespace GMap.NET.WindowsForms

    ''' <summary>The map control.</summary>
    Public Class GMapControl
        Inherits UserControl

        ''' <summary>A marker was clicked (any mouse button).</summary>
        Public Event OnMarkerClick(ByVal item As GMapMarker, ByVal e As MouseEventArgs)
        ''' <summary>The centre of the map moved.</summary>
        Public Event OnPositionChanged(ByVal point As PointLatLng)
        ''' <summary>The map is being dragged with the mouse (raised at each step).</summary>
        Public Event OnMapDrag()
        ''' <summary>The zoom level changed.</summary>
        Public Event OnMapZoomChanged()

        Private ReadOnly m_Overlays As GMapCollection(Of GMapOverlay)
        Private m_Position As PointLatLng
        Private m_Zoom As Double
        Private m_MinZoom As Integer = 2
        Private m_MaxZoom As Integer = 17
        Private m_Bearing As Single
        Private m_MapProvider As GMapProvider = EmptyProvider.Instance
        Private m_SelectedArea As RectLatLng
        Private m_CanDragMap As Boolean = True
        Private m_MarkersEnabled As Boolean = True
        Private m_PolygonsEnabled As Boolean = True
        Private m_RoutesEnabled As Boolean = True
        Private m_ShowTileGridLines As Boolean
        Private m_MouseWheelZoomType As MouseWheelZoomType = GMap.NET.MouseWheelZoomType.MousePositionAndCenter
        Private m_GrayScaleMode As Boolean
        Private m_NegativeMode As Boolean
        Private m_LevelsKeepInMemmory As Integer = 5
        Private m_RetryLoadTile As Integer
        Private m_CacheLocation As String = ""

        ' Mouse state: a drag of the map, an area selection, the marker under the mouse.
        Private m_DragPending As Boolean
        Private m_Dragging As Boolean
        Private m_DragStart As Point
        Private m_DragStartCenterX, m_DragStartCenterY As Double
        Private m_Selecting As Boolean
        Private m_SelectStart As Point
        Private m_MouseOverMarker As GMapMarker

        Private Shared ReadOnly s_GridPen As New Pen(Color.FromArgb(120, Color.Gray), 1.0!)
        Private Shared ReadOnly s_GridFont As New Font(FontFamily.GenericSansSerif, 8.0!)
        Private Shared ReadOnly s_SelectPen As New Pen(Color.FromArgb(200, Color.RoyalBlue), 2.0!)
        Private Shared ReadOnly s_SelectFill As New SolidBrush(Color.FromArgb(40, Color.RoyalBlue))

        Public Sub New()
            m_Overlays = New GMapCollection(Of GMapOverlay)(
                AddressOf AttachOverlay, AddressOf DetachOverlay, AddressOf Invalidate)
            m_Zoom = m_MinZoom
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or
                     ControlStyles.UserPaint Or ControlStyles.ResizeRedraw, True)
            BackColor = Color.White
        End Sub

#Region "Properties"

        ''' <summary>The overlays, drawn in this order (the last on top).</summary>
        Public ReadOnly Property Overlays As GMapCollection(Of GMapOverlay)
            Get
                Return m_Overlays
            End Get
        End Property

        ''' <summary>The centre of the map.</summary>
        Public Property Position As PointLatLng
            Get
                Return m_Position
            End Get
            Set(ByVal value As PointLatLng)
                value = New PointLatLng(Math.Max(-MercatorProjection.MaxLatitude, Math.Min(MercatorProjection.MaxLatitude, value.Lat)),
                                        Math.Max(-180, Math.Min(180, value.Lng)))
                If value.Lat = m_Position.Lat AndAlso value.Lng = m_Position.Lng Then Return
                m_Position = value
                Invalidate()
                If IsHandleCreated Then RaiseEvent OnPositionChanged(m_Position)
            End Set
        End Property

        ''' <summary>The zoom level, kept between MinZoom and MaxZoom.</summary>
        Public Property Zoom As Double
            Get
                Return m_Zoom
            End Get
            Set(ByVal value As Double)
                If value > m_MaxZoom Then
                    value = m_MaxZoom
                ElseIf value < m_MinZoom Then
                    value = m_MinZoom
                End If
                If value = m_Zoom Then Return
                m_Zoom = value
                Invalidate()
                If IsHandleCreated Then RaiseEvent OnMapZoomChanged()
            End Set
        End Property

        Public Property MinZoom As Integer
            Get
                Return m_MinZoom
            End Get
            Set(ByVal value As Integer)
                m_MinZoom = value
            End Set
        End Property

        Public Property MaxZoom As Integer
            Get
                Return m_MaxZoom
            End Get
            Set(ByVal value As Integer)
                m_MaxZoom = value
            End Set
        End Property

        ''' <summary>Degrees the map is turned about its centre; the direction Bearing points up.</summary>
        Public Property Bearing As Single
            Get
                Return m_Bearing
            End Get
            Set(ByVal value As Single)
                m_Bearing = value
                Invalidate()
            End Set
        End Property

        ''' <summary>The basemap; it gives the projection (no tiles are drawn).</summary>
        Public Property MapProvider As GMapProvider
            Get
                Return m_MapProvider
            End Get
            Set(ByVal value As GMapProvider)
                m_MapProvider = value
                Invalidate()
            End Set
        End Property

        ''' <summary>The area selected with Alt and the left mouse button (empty when none).</summary>
        Public Property SelectedArea As RectLatLng
            Get
                Return m_SelectedArea
            End Get
            Set(ByVal value As RectLatLng)
                m_SelectedArea = value
                Invalidate()
            End Set
        End Property

        ''' <summary>The latitude/longitude rectangle around what the control shows.</summary>
        Public ReadOnly Property CurrentViewArea As RectLatLng
            Get
                Dim w As Integer = ClientSize.Width
                Dim h As Integer = ClientSize.Height
                Return RectLatLng.FromPoints({FromLocalToLatLng(0, 0), FromLocalToLatLng(w, 0),
                                              FromLocalToLatLng(0, h), FromLocalToLatLng(w, h)})
            End Get
        End Property

        Public Property CanDragMap As Boolean
            Get
                Return m_CanDragMap
            End Get
            Set(ByVal value As Boolean)
                m_CanDragMap = value
            End Set
        End Property

        Public Property MarkersEnabled As Boolean
            Get
                Return m_MarkersEnabled
            End Get
            Set(ByVal value As Boolean)
                m_MarkersEnabled = value
                Invalidate()
            End Set
        End Property

        Public Property PolygonsEnabled As Boolean
            Get
                Return m_PolygonsEnabled
            End Get
            Set(ByVal value As Boolean)
                m_PolygonsEnabled = value
                Invalidate()
            End Set
        End Property

        Public Property RoutesEnabled As Boolean
            Get
                Return m_RoutesEnabled
            End Get
            Set(ByVal value As Boolean)
                m_RoutesEnabled = value
                Invalidate()
            End Set
        End Property

        ''' <summary>Draws the outline and the column,row of each tile at the current zoom.</summary>
        Public Property ShowTileGridLines As Boolean
            Get
                Return m_ShowTileGridLines
            End Get
            Set(ByVal value As Boolean)
                m_ShowTileGridLines = value
                Invalidate()
            End Set
        End Property

        Public Property MouseWheelZoomType As MouseWheelZoomType
            Get
                Return m_MouseWheelZoomType
            End Get
            Set(ByVal value As MouseWheelZoomType)
                m_MouseWheelZoomType = value
            End Set
        End Property

        ''' <summary>Kept only: tiles would be drawn in grey.</summary>
        Public Property GrayScaleMode As Boolean
            Get
                Return m_GrayScaleMode
            End Get
            Set(ByVal value As Boolean)
                m_GrayScaleMode = value
            End Set
        End Property

        ''' <summary>Kept only: tiles would be drawn in negative.</summary>
        Public Property NegativeMode As Boolean
            Get
                Return m_NegativeMode
            End Get
            Set(ByVal value As Boolean)
                m_NegativeMode = value
            End Set
        End Property

        ''' <summary>Kept only: zoom levels of tiles held in memory.</summary>
        Public Property LevelsKeepInMemmory As Integer
            Get
                Return m_LevelsKeepInMemmory
            End Get
            Set(ByVal value As Integer)
                m_LevelsKeepInMemmory = value
            End Set
        End Property

        ''' <summary>Kept only: retries of a tile that failed to load.</summary>
        Public Property RetryLoadTile As Integer
            Get
                Return m_RetryLoadTile
            End Get
            Set(ByVal value As Integer)
                m_RetryLoadTile = value
            End Set
        End Property

        ''' <summary>Kept only: the folder of the tile cache.</summary>
        Public Property CacheLocation As String
            Get
                Return m_CacheLocation
            End Get
            Set(ByVal value As String)
                m_CacheLocation = value
            End Set
        End Property

        ''' <summary>The marker the mouse is over (for OnMouseOver tooltips), or Nothing.</summary>
        Friend ReadOnly Property MouseOverMarker As GMapMarker
            Get
                Return m_MouseOverMarker
            End Get
        End Property

#End Region

#Region "Projection between latitude/longitude and the control's pixels"

        Private ReadOnly Property Projection As PureProjection
            Get
                If m_MapProvider Is Nothing OrElse m_MapProvider.Projection Is Nothing Then Return MercatorProjection.Instance
                Return m_MapProvider.Projection
            End Get
        End Property

        ''' <summary>The pixel of the control (from its top-left) where the point is shown.</summary>
        Public Function FromLatLngToLocal(ByVal point As PointLatLng) As GPoint
            Dim px, py, cx, cy As Double
            Projection.FromLatLngToPixel(point.Lat, point.Lng, m_Zoom, px, py)
            Projection.FromLatLngToPixel(m_Position.Lat, m_Position.Lng, m_Zoom, cx, cy)
            Dim dx As Double = px - cx
            Dim dy As Double = py - cy
            Rotate(dx, dy, -m_Bearing)
            Return New GPoint(CLng(Math.Round(ClientSize.Width / 2 + dx)), CLng(Math.Round(ClientSize.Height / 2 + dy)))
        End Function

        ''' <summary>The point shown at the pixel (x, y) of the control.</summary>
        Public Function FromLocalToLatLng(ByVal x As Integer, ByVal y As Integer) As PointLatLng
            Dim cx, cy As Double
            Projection.FromLatLngToPixel(m_Position.Lat, m_Position.Lng, m_Zoom, cx, cy)
            Dim dx As Double = x - ClientSize.Width / 2
            Dim dy As Double = y - ClientSize.Height / 2
            Rotate(dx, dy, m_Bearing)
            Return Projection.FromPixelToLatLng(cx + dx, cy + dy, m_Zoom)
        End Function

        ''' <summary>Turns the vector (dx, dy) by degrees, clockwise on the screen.</summary>
        Private Shared Sub Rotate(ByRef dx As Double, ByRef dy As Double, ByVal degrees As Double)
            If degrees = 0 Then Return
            Dim a As Double = degrees * Math.PI / 180
            Dim rx As Double = dx * Math.Cos(a) - dy * Math.Sin(a)
            Dim ry As Double = dx * Math.Sin(a) + dy * Math.Cos(a)
            dx = rx
            dy = ry
        End Sub

#End Region

#Region "Zoom to fit"

        ''' <summary>
        ''' Centres the map on the rectangle and sets the deepest zoom (from MaxZoom down to MinZoom)
        ''' at which it fits in the control. False for a rectangle with no corners on the map.
        ''' </summary>
        Public Function SetZoomToFitRect(ByVal rect As RectLatLng) As Boolean
            Dim top As Double = Math.Max(rect.Top, rect.Bottom)
            Dim bottom As Double = Math.Min(rect.Top, rect.Bottom)
            Dim left As Double = Math.Min(rect.Left, rect.Right)
            Dim right As Double = Math.Max(rect.Left, rect.Right)
            If Double.IsNaN(top + bottom + left + right) Then Return False
            Dim w As Integer = Math.Max(1, ClientSize.Width)
            Dim h As Integer = Math.Max(1, ClientSize.Height)
            Dim x1, y1, x2, y2 As Double
            Dim z As Integer = m_MaxZoom
            Do While z > m_MinZoom
                Projection.FromLatLngToPixel(top, left, z, x1, y1)
                Projection.FromLatLngToPixel(bottom, right, z, x2, y2)
                If x2 - x1 <= w AndAlso y2 - y1 <= h Then Exit Do
                z -= 1
            Loop
            Projection.FromLatLngToPixel(top, left, z, x1, y1)
            Projection.FromLatLngToPixel(bottom, right, z, x2, y2)
            Position = Projection.FromPixelToLatLng((x1 + x2) / 2, (y1 + y2) / 2, z)
            Zoom = z
            Return True
        End Function

        ''' <summary>Zooms to fit the markers of the overlay with that Id (of all overlays when Nothing).</summary>
        Public Function ZoomAndCenterMarkers(ByVal overlayId As String) As Boolean
            Dim points As New List(Of PointLatLng)
            For Each o As GMapOverlay In OverlaysWithId(overlayId)
                For Each m As GMapMarker In o.Markers
                    points.Add(m.Position)
                Next
            Next
            If points.Count = 0 Then Return False
            Return SetZoomToFitRect(RectLatLng.FromPoints(points))
        End Function

        ''' <summary>Zooms to fit the routes of the overlay with that Id (of all overlays when Nothing).</summary>
        Public Function ZoomAndCenterRoutes(ByVal overlayId As String) As Boolean
            Dim points As New List(Of PointLatLng)
            For Each o As GMapOverlay In OverlaysWithId(overlayId)
                For Each r As GMapRoute In o.Routes
                    points.AddRange(r.Points)
                Next
            Next
            If points.Count = 0 Then Return False
            Return SetZoomToFitRect(RectLatLng.FromPoints(points))
        End Function

        Private Function OverlaysWithId(ByVal overlayId As String) As List(Of GMapOverlay)
            Dim list As New List(Of GMapOverlay)
            For Each o As GMapOverlay In m_Overlays
                If overlayId Is Nothing OrElse o.Id = overlayId Then list.Add(o)
            Next
            Return list
        End Function

#End Region

#Region "Overlays"

        Private Sub AttachOverlay(ByVal overlay As GMapOverlay)
            overlay.SetControl(Me)
        End Sub

        Private Sub DetachOverlay(ByVal overlay As GMapOverlay)
            If overlay.Control Is Me Then overlay.SetControl(Nothing)
            If m_MouseOverMarker IsNot Nothing AndAlso m_MouseOverMarker.Overlay Is overlay Then m_MouseOverMarker = Nothing
        End Sub

        ''' <summary>The topmost clickable marker at the pixel, among the visible overlays.</summary>
        Private Function HitTestMarker(ByVal x As Integer, ByVal y As Integer) As GMapMarker
            If Not m_MarkersEnabled Then Return Nothing
            Dim overlays As GMapOverlay() = m_Overlays.Snapshot()
            For i As Integer = overlays.Length - 1 To 0 Step -1
                If overlays(i).IsVisibile Then
                    Dim m As GMapMarker = overlays(i).HitTestMarker(x, y)
                    If m IsNot Nothing Then Return m
                End If
            Next
            Return Nothing
        End Function

#End Region

#Region "Drawing"

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim g As Graphics = e.Graphics
            If m_ShowTileGridLines Then DrawTileGrid(g)
            For Each o As GMapOverlay In m_Overlays.Snapshot()
                If o.IsVisibile Then o.Render(g, Me)
            Next
            If Not m_SelectedArea.IsEmpty Then
                Dim area As Point() = LocalCorners(m_SelectedArea.Top, m_SelectedArea.Left, m_SelectedArea.Bottom, m_SelectedArea.Right)
                g.FillPolygon(s_SelectFill, area)
                g.DrawPolygon(s_SelectPen, area)
            End If
            MyBase.OnPaint(e)
        End Sub

        ''' <summary>The four corners of a latitude/longitude rectangle in pixels of the control.</summary>
        Private Function LocalCorners(ByVal top As Double, ByVal left As Double, ByVal bottom As Double, ByVal right As Double) As Point()
            Dim corners As New List(Of GPoint) From {
                FromLatLngToLocal(New PointLatLng(top, left)), FromLatLngToLocal(New PointLatLng(top, right)),
                FromLatLngToLocal(New PointLatLng(bottom, right)), FromLatLngToLocal(New PointLatLng(bottom, left))}
            Return LocalShape.ToPoints(corners)
        End Function

        ''' <summary>Outlines the tiles of the view at the whole zoom level and writes their column,row.</summary>
        Private Sub DrawTileGrid(ByVal g As Graphics)
            Dim z As Integer = CInt(Math.Floor(m_Zoom))
            Dim proj As PureProjection = Projection
            For Each t As GPoint In proj.GetAreaTileList(CurrentViewArea, z, 0)
                Dim tl As PointLatLng = proj.FromPixelToLatLng(t.X * PureProjection.TileSize, t.Y * PureProjection.TileSize, z)
                Dim br As PointLatLng = proj.FromPixelToLatLng((t.X + 1) * PureProjection.TileSize, (t.Y + 1) * PureProjection.TileSize, z)
                Dim corners As Point() = LocalCorners(tl.Lat, tl.Lng, br.Lat, br.Lng)
                g.DrawPolygon(s_GridPen, corners)
                g.DrawString(z & ": " & t.X & "," & t.Y, s_GridFont, Brushes.Gray, corners(0).X + 3, corners(0).Y + 3)
            Next
        End Sub

#End Region

#Region "Mouse"

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            If e.Button = MouseButtons.Left Then
                If (ModifierKeys And Keys.Alt) = Keys.Alt Then
                    m_Selecting = True
                    m_SelectStart = e.Location
                    SelectedArea = New RectLatLng()
                ElseIf m_CanDragMap Then
                    m_DragPending = True
                    m_DragStart = e.Location
                    Projection.FromLatLngToPixel(m_Position.Lat, m_Position.Lng, m_Zoom, m_DragStartCenterX, m_DragStartCenterY)
                End If
            End If
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
            If m_Selecting Then
                Dim a As PointLatLng = FromLocalToLatLng(m_SelectStart.X, m_SelectStart.Y)
                Dim b As PointLatLng = FromLocalToLatLng(e.X, e.Y)
                SelectedArea = RectLatLng.FromPoints({a, b})
            ElseIf m_DragPending AndAlso (e.Button And MouseButtons.Left) = MouseButtons.Left Then
                Dim dx As Double = e.X - m_DragStart.X
                Dim dy As Double = e.Y - m_DragStart.Y
                If m_Dragging OrElse Math.Abs(dx) > SystemInformation.DragSize.Width \ 2 OrElse Math.Abs(dy) > SystemInformation.DragSize.Height \ 2 Then
                    m_Dragging = True
                    Rotate(dx, dy, m_Bearing)
                    Position = Projection.FromPixelToLatLng(m_DragStartCenterX - dx, m_DragStartCenterY - dy, m_Zoom)
                    RaiseEvent OnMapDrag()
                End If
            ElseIf e.Button = MouseButtons.None Then
                Dim over As GMapMarker = HitTestMarker(e.X, e.Y)
                If over IsNot m_MouseOverMarker Then
                    m_MouseOverMarker = over
                    Invalidate()
                End If
            End If
            MyBase.OnMouseMove(e)
        End Sub

        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            Dim wasClick As Boolean = Not m_Dragging AndAlso Not m_Selecting
            m_DragPending = False
            m_Dragging = False
            m_Selecting = False
            MyBase.OnMouseUp(e)
            If wasClick Then
                Dim m As GMapMarker = HitTestMarker(e.X, e.Y)
                If m IsNot Nothing Then RaiseEvent OnMarkerClick(m, e)
            End If
        End Sub

        Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
            If m_MouseOverMarker IsNot Nothing Then
                m_MouseOverMarker = Nothing
                Invalidate()
            End If
            MyBase.OnMouseLeave(e)
        End Sub

        ''' <summary>Raises MouseWheel, then zooms one level in or out at the point under the mouse.</summary>
        Protected Overrides Sub OnMouseWheel(ByVal e As MouseEventArgs)
            MyBase.OnMouseWheel(e)
            If e.Delta = 0 Then Return
            Dim target As Double = Math.Max(m_MinZoom, Math.Min(m_MaxZoom, m_Zoom + If(e.Delta > 0, 1, -1)))
            If target = m_Zoom Then Return
            Position = FromLocalToLatLng(e.X, e.Y)
            Zoom = target
        End Sub

#End Region

    End Class

End Namespace
