' Stand-in for GMap.NET (no tiles): GMapOverlay (namespace GMap.NET.WindowsForms), a named layer
' of the map with its Markers, Polygons and Routes. The map draws its overlays in the order of
' GMapControl.Overlays; each visible overlay draws its polygons (filled and stroked), then its
' routes (stroked), then its markers (through their OnRender) and the markers' tooltips.
' The member that shows or hides the overlay is spelled IsVisibile, as the callers spell it.

Imports GMap.NET.ObjectModel

Namespace GMap.NET.WindowsForms

    ''' <summary>A layer of markers, polygons and routes on the map.</summary>
    Public Class GMapOverlay
        Private m_Id As String
        Private m_IsVisibile As Boolean = True
        Private m_Control As GMapControl
        Private ReadOnly m_Markers As GMapCollection(Of GMapMarker)
        Private ReadOnly m_Polygons As GMapCollection(Of GMapPolygon)
        Private ReadOnly m_Routes As GMapCollection(Of GMapRoute)

        Public Sub New(ByVal id As String)
            m_Id = id
            m_Markers = New GMapCollection(Of GMapMarker)(AddressOf Attach, AddressOf Detach, AddressOf Invalidate)
            m_Polygons = New GMapCollection(Of GMapPolygon)(AddressOf Attach, AddressOf Detach, AddressOf Invalidate)
            m_Routes = New GMapCollection(Of GMapRoute)(AddressOf Attach, AddressOf Detach, AddressOf Invalidate)
        End Sub

        Public Property Id As String
            Get
                Return m_Id
            End Get
            Set(ByVal value As String)
                m_Id = value
            End Set
        End Property

        ''' <summary>Whether the overlay is drawn (and its markers can be clicked).</summary>
        Public Property IsVisibile As Boolean
            Get
                Return m_IsVisibile
            End Get
            Set(ByVal value As Boolean)
                If m_IsVisibile <> value Then
                    m_IsVisibile = value
                    Invalidate()
                End If
            End Set
        End Property

        Public ReadOnly Property Markers As GMapCollection(Of GMapMarker)
            Get
                Return m_Markers
            End Get
        End Property

        Public ReadOnly Property Polygons As GMapCollection(Of GMapPolygon)
            Get
                Return m_Polygons
            End Get
        End Property

        Public ReadOnly Property Routes As GMapCollection(Of GMapRoute)
            Get
                Return m_Routes
            End Get
        End Property

        ''' <summary>The map the overlay is on (Nothing while it is on none).</summary>
        Friend ReadOnly Property Control As GMapControl
            Get
                Return m_Control
            End Get
        End Property

        Friend Sub SetControl(ByVal map As GMapControl)
            m_Control = map
        End Sub

        Private Sub Attach(ByVal item As IOverlayItem)
            item.SetOverlay(Me)
        End Sub

        Private Sub Detach(ByVal item As IOverlayItem)
            If item.Overlay Is Me Then item.SetOverlay(Nothing)
        End Sub

        ''' <summary>Asks the map to repaint.</summary>
        Friend Sub Invalidate()
            If m_Control IsNot Nothing Then m_Control.Invalidate()
        End Sub

        ''' <summary>
        ''' Draws the overlay: polygons, routes, markers, then the tooltips of the markers that show
        ''' one. An item whose drawing fails is left out and the rest is still drawn.
        ''' </summary>
        Friend Sub Render(ByVal g As Graphics, ByVal map As GMapControl)
            If map.PolygonsEnabled Then
                For Each p As GMapPolygon In m_Polygons.Snapshot()
                    If p.IsVisible Then
                        p.UpdateLocalPoints(map)
                        RenderItem(g, AddressOf p.OnRender)
                    End If
                Next
            End If
            If map.RoutesEnabled Then
                For Each r As GMapRoute In m_Routes.Snapshot()
                    If r.IsVisible Then
                        r.UpdateLocalPoints(map)
                        RenderItem(g, AddressOf r.OnRender)
                    End If
                Next
            End If
            If map.MarkersEnabled Then
                Dim markers As GMapMarker() = m_Markers.Snapshot()
                For Each m As GMapMarker In markers
                    If m.IsVisible Then RenderItem(g, AddressOf m.OnRender)
                Next
                For Each m As GMapMarker In markers
                    If m.IsVisible AndAlso m.ShowsToolTip(map) Then
                        RenderItem(g, Sub(gr) m.ToolTip.Render(gr, m.ToolTipText, m.PointPosition))
                    End If
                Next
            End If
        End Sub

        Private Shared Sub RenderItem(ByVal g As Graphics, ByVal render As Action(Of Graphics))
            Dim state As Drawing2D.GraphicsState = g.Save()
            Try
                render(g)
            Catch ex As Exception
                System.Diagnostics.Debug.WriteLine("GMap.NET stand-in: drawing an item failed: " & ex.Message)
            Finally
                g.Restore(state)
            End Try
        End Sub

        ''' <summary>The topmost visible, hit-testable marker whose area holds the point, or Nothing.</summary>
        Friend Function HitTestMarker(ByVal x As Integer, ByVal y As Integer) As GMapMarker
            Dim markers As GMapMarker() = m_Markers.Snapshot()
            For i As Integer = markers.Length - 1 To 0 Step -1
                Dim m As GMapMarker = markers(i)
                If m.IsVisible AndAlso m.IsHitTestVisible AndAlso m.Area.Contains(x, y) Then Return m
            Next
            Return Nothing
        End Function
    End Class

    ''' <summary>A marker, polygon or route: it knows the overlay it is on.</summary>
    Friend Interface IOverlayItem
        ReadOnly Property Overlay As GMapOverlay
        Sub SetOverlay(ByVal overlay As GMapOverlay)
    End Interface

End Namespace
