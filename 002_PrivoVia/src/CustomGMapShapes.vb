' Map shapes that draw themselves from the display settings of the clsLayer they carry. Each
' OnRender sums the great-circle length of the point list and, if the layer asks, marks vertices
' with small blue crosses. It then sets the stroke (and, for polygons, the fill) from the layer,
' lets the layer's GoRenderer override those settings for its GoRenderValue, and hands off to the
' GMap.NET base renderer. Routes then place a rotated text label near one end or the middle of the
' line. They use the layer's shared RenderList and RenderObjList to skip labels that repeat or
' collide with ones already drawn.
Imports GMap.NET
Imports GMap.NET.WindowsForms
Imports GMap.NET.MapProviders

Imports System.Drawing.Drawing2D

Public Class CustomGMapPolygon
    Inherits GMapPolygon

    ''' <summary>
    ''' The same list is passed to the base constructor. It is used here for the distance sum and
    ''' vertex indexes, while screen positions come from the base's LocalPoints.
    ''' </summary>
    Private _points As List(Of PointLatLng)
    Private _layer As clsLayer
    Private _label As String
    ''' <summary>
    ''' Holds the brush last assigned as Fill, so the next render can dispose it before building a
    ''' new one.
    ''' </summary>
    Private _fill As System.Drawing.Brush

    Public Sub New(ByVal iPoints As List(Of PointLatLng), ByVal sName As String, ByVal argLayer As clsLayer, ByVal argLabel As String)
        MyBase.New(iPoints, sName)
        _points = iPoints
        _layer = argLayer
        _label = argLabel
    End Sub

    Public Overloads Function GetLayer() As clsLayer
        Return _layer
    End Function


    Public Overrides Sub OnRender(ByVal g As System.Drawing.Graphics)
        Dim distance As Double

        Dim oLayer As clsLayer
        Dim angle As Single
        Dim newBrush As System.Drawing.SolidBrush
        Dim c1, c2 As PointLatLng
        Dim i As Integer

        Dim det As Double
        Dim textPoint As System.Drawing.PointF
        Dim renderString As String
        Dim renderPanel As String
        Dim renderNumber As Integer
        Dim renderColor As String
        Dim x, y As Integer

        oLayer = _layer
        renderString = _label
        renderNumber = 0

        i = 0
        ' Runs to Count-2 so each pass has a following point. The last vertex therefore gets no
        ' cross, and lists with fewer than two points skip the loop, leaving distance at 0.
        For i = 0 To _points.Count - 2
            c1 = _points(i)
            c2 = _points(i + 1)
            distance += modGeometry.GreatCircleDistance(c1.Lat, c1.Lng, c2.Lat, c2.Lng, True, True)

            If oLayer.DrawVertices Then
                ' Each cross is 10 pixels wide and tall, centred on the vertex's screen position.
                ' Crosses are drawn before the base render, so the shape paints over them.
                g.DrawLine(System.Drawing.Pens.Blue, LocalPoints(i).X - 5, LocalPoints(i).Y, LocalPoints(i).X + 5, LocalPoints(i).Y)
                g.DrawLine(System.Drawing.Pens.Blue, LocalPoints(i).X, LocalPoints(i).Y + 5, LocalPoints(i).X, LocalPoints(i).Y - 5)
            End If
        Next i


        Me.Stroke.Width = _layer.LayerWidth
        Me.Stroke.Color = System.Drawing.Color.FromName(_layer.LayerColor)

        newBrush = New System.Drawing.SolidBrush(System.Drawing.Color.FromName(oLayer.LayerFillColor))

        ' The fill brush is rebuilt on every render, and the previous one is disposed first so
        ' repeated redraws do not pile up GDI brushes.
        If Not _fill Is Nothing Then _fill.Dispose()
        _fill = newBrush
        Me.Fill = newBrush

        'Load render width
        If Not oLayer.GoRenderer Is Nothing Then
            ' These three values are preset as defaults before GetRenderSymbol2 is asked for the
            ' symbol of GoRenderValue: empty panel, width 1, colour blue.
            renderPanel = ""
            renderNumber = 1
            renderColor = "blue"

            oLayer.GoRenderer.GetRenderSymbol2(oLayer.GoRenderValue, renderPanel, renderNumber, renderColor)

            ' The width comes from the symbol, but the stroke colour stays the layer colour. In
            ' polygons renderColor only decides the fill below.
            Me.Stroke.Width = renderNumber
            Me.Stroke.Color = System.Drawing.Color.FromName(_layer.LayerColor)

            If renderColor.ToLower = "transparent" Then
                Me.Fill = New System.Drawing.SolidBrush(System.Drawing.Color.Transparent)
            Else
                ' Alpha 100 out of 255 leaves the fill about 39% opaque, so the map shows through
                ' the shape.
                Me.Fill = New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(100, System.Drawing.Color.FromName(renderColor)))
            End If
            ' The layer-colour brush is not used on this path, so it is disposed here. _fill then
            ' tracks the renderer brush so it can be disposed on the next render.
            newBrush.Dispose()
            _fill = Me.Fill
        End If
        MyBase.OnRender(g)


    End Sub


End Class


''' <summary>
''' Line counterpart of CustomGMapPolygon: the same vertex and distance pass, plus dash styling, an
''' arrow end cap and a collision-checked label.
''' </summary>
Public Class CustomGMapRoute
    Inherits GMapRoute

    Private _points As List(Of PointLatLng)
    Private _layer As clsLayer
    Private _label As String

    Public Sub New(ByVal iPoints As List(Of PointLatLng), ByVal sName As String, ByVal argLayer As clsLayer, ByVal argLabel As String)
        MyBase.New(iPoints, sName)
        _points = iPoints
        _layer = argLayer
        _label = argLabel

    End Sub

    Public Overloads Function GetLayer() As clsLayer
        Return _layer

    End Function


    Public Overrides Sub OnRender(ByVal g As System.Drawing.Graphics)

        Dim distance As Double

        Dim oLayer As clsLayer

        Dim angle As Single
        Dim angle1, angle2 As Double

        Dim newBrush As System.Drawing.SolidBrush
        Dim c1, c2 As PointLatLng
        Dim i As Integer

        Dim labelSingle As Boolean
        Dim showLabel As Boolean
        Dim det As Double
        Dim textPoint As System.Drawing.RectangleF
        Dim renderString As String
        Dim renderPanel As String
        Dim renderNumber As Integer
        Dim renderColor As String
        Dim x, y As Integer
        Dim labelFont As System.Drawing.Font
        Dim textSize As System.Drawing.SizeF
        Dim tempBrush As System.Drawing.SolidBrush

        Dim renderPoint As System.Drawing.Point

        Dim testExtent As RectLatLng
        Dim tempFeature As System.Drawing.RectangleF

        Dim tempArray As ArrayList
        Dim overlaps As Boolean

        oLayer = _layer

        renderString = _label
        renderNumber = 0

        i = 0
        For i = 0 To _points.Count - 2
            c1 = _points(i)
            c2 = _points(i + 1)
            distance += modGeometry.GreatCircleDistance(c1.Lat, c1.Lng, c2.Lat, c2.Lng, True, True)

            If oLayer.DrawVertices Then
                g.DrawLine(System.Drawing.Pens.Blue, LocalPoints(i).X - 5, LocalPoints(i).Y, LocalPoints(i).X + 5, LocalPoints(i).Y)
                g.DrawLine(System.Drawing.Pens.Blue, LocalPoints(i).X, LocalPoints(i).Y + 5, LocalPoints(i).X, LocalPoints(i).Y - 5)
            End If
        Next i



        'Set Right Layer Properties
        Me.Stroke.Width = _layer.LayerWidth
        Me.Stroke.Color = System.Drawing.Color.FromName(_layer.LayerColor)
        ' Each marker code has a plain-word alias, and any unknown code falls back to a solid
        ' line.
        Select Case _layer.LayerMarker.ToLower
            Case "pvc", "solid"
                Me.Stroke.DashStyle = DashStyle.Solid
            Case "di", "dash"
                Me.Stroke.DashStyle = DashStyle.Dash
            Case "ci", "dashdotdot"
                Me.Stroke.DashStyle = DashStyle.DashDotDot
            Case "stl", "dot"
                Me.Stroke.DashStyle = DashStyle.Dot
            Case Else
                Me.Stroke.DashStyle = DashStyle.Solid
        End Select
        ' The arrow cap sits at the end of the line, so the drawing shows which point comes last.
        Me.Stroke.CustomEndCap = New System.Drawing.Drawing2D.AdjustableArrowCap(3, 3)

        'Load render width
        If Not oLayer.GoRenderer Is Nothing Then

            renderPanel = ""
            renderNumber = 1
            renderColor = "blue"

            oLayer.GoRenderer.GetRenderSymbol2(oLayer.GoRenderValue, renderPanel, renderNumber, renderColor)

            ' Unlike the polygon, the renderer here also sets the stroke colour, and renderPanel
            ' picks the dash pattern using the same codes as LayerMarker.
            Me.Stroke.Width = renderNumber
            Me.Stroke.Color = System.Drawing.Color.FromName(renderColor)
            Select Case renderPanel.ToLower
                Case "pvc", "solid"
                    Me.Stroke.DashStyle = DashStyle.Solid
                Case "di", "dash"
                    Me.Stroke.DashStyle = DashStyle.Dash
                Case "ci", "dashdotdot"
                    Me.Stroke.DashStyle = DashStyle.DashDotDot
                Case "stl", "dot"
                    Me.Stroke.DashStyle = DashStyle.Dot
                Case Else
                    Me.Stroke.DashStyle = DashStyle.Solid
            End Select

        End If
        ' The line is drawn before any label check can exit, so a hidden label never hides the
        ' line.
        MyBase.OnRender(g)


        ' Labels appear only when enabled for the layer and the main map zoom is at least
        ' LabelLevel. For example, LabelLevel 15 hides them at zoom 14.
        If Not oLayer.LabelOn Then Exit Sub
        If g_MapForm.MainMap.Zoom < oLayer.LabelLevel Then Exit Sub

        Dim sm As New Matrix
        Dim gp As New GraphicsPath(FillMode.Winding)
        Dim gOutLine As New GraphicsPath(FillMode.Winding)
        Dim testpoint As GPoint
        Dim sf As System.Drawing.StringFormat


        newBrush = New System.Drawing.SolidBrush(System.Drawing.Color.FromName(oLayer.LabelColor))


        ' distance times 5280 is compared in feet, as the comment below says. Routes up to 500
        ' feet take their angle from the first to the last point. Longer ones use the first to the
        ' third point, or to the second when only two exist. For example, 0.05 × 5280 = 264 feet
        ' takes the first-to-last angle.
        If distance * 5280 <= 500 Then
            angle = GetAngle(0, _points(0).Lat, _points(0).Lng, _points(0).Lat, _points(_points.Count - 1).Lng, _points(_points.Count - 1).Lat)
        Else 'this is longer than 500 feet
            If _points.Count > 2 Then
                angle = GetAngle(0, _points(0).Lat, _points(0).Lng, _points(0).Lat, _points(2).Lng, _points(2).Lat)
            Else
                angle = GetAngle(0, _points(0).Lat, _points(0).Lng, _points(0).Lat, _points(1).Lng, _points(1).Lat)
            End If
        End If


        ' GetAngle's result is turned from radians into degrees. A LabelAngle other than AUTO then
        ' replaces it, and Val gives 0 for text that does not start with a number.
        angle = angle * 180 / System.Math.PI

        If oLayer.LabelAngle.ToUpper <> "AUTO" Then
            angle = Val(oLayer.LabelAngle)
        End If

        labelFont = New Font("Arial", 9, FontStyle.Bold)
        textSize = g.MeasureString(renderString, labelFont)
        labelFont.Dispose()


        ' Text rotated past ±90 degrees would read upside down, so the label moves to the end of
        ' the route and its angle is measured back toward the start. Short routes with more than
        ' two points use last to first, two-point routes use last to first anchored at the
        ' midpoint, and all others use last to third-from-last.
        If (System.Math.Abs(angle) > 90) Then
            'render in the direction of the last vertex
            If distance * 5280 <= 500 And _points.Count > 2 Then
                angle = GetAngle(0, _points(_points.Count - 1).Lat, _points(_points.Count - 1).Lng, _points(_points.Count - 1).Lat, _points(0).Lng, _points(0).Lat)
                testpoint = g_MapForm.MainMap.FromLatLngToLocal(_points(_points.Count - 1))
            ElseIf _points.Count = 2 Then 'if there are only two points then render in the center of the 2points
                angle = GetAngle(0, _points(_points.Count - 1).Lat, _points(_points.Count - 1).Lng, _points(_points.Count - 1).Lat, _points(0).Lng, _points(0).Lat)
                testpoint = g_MapForm.MainMap.FromLatLngToLocal(New PointLatLng((_points(_points.Count - 1).Lat + _points(0).Lat) / 2, (_points(_points.Count - 1).Lng + _points(0).Lng) / 2))

            Else
                angle = GetAngle(0, _points(_points.Count - 1).Lat, _points(_points.Count - 1).Lng, _points(_points.Count - 1).Lat, _points(_points.Count - 3).Lng, _points(_points.Count - 3).Lat)
                testpoint = g_MapForm.MainMap.FromLatLngToLocal(_points(_points.Count - 1))
            End If

            angle = angle * 180 / System.Math.PI

            ' The angle is negated because GDI+ rotates clockwise on screen, where y grows
            ' downward. If even the reversed angle lies outside the open range -90 to 90, no label
            ' is drawn and the objects are released before returning.
            If (angle < 90 And angle > -90) Then
                angle = angle * -1
                sm.RotateAt(angle, New System.Drawing.Point(testpoint.X, testpoint.Y))
                ' gp (style 0, regular) is only measured for placement; gOutLine (style 1, bold)
                ' is the path actually filled below.
                gp.AddString(renderString, New FontFamily("Arial"), 0, 9, New System.Drawing.Point(testpoint.X, testpoint.Y), StringFormat.GenericDefault)
                gOutLine.AddString(renderString, New FontFamily("Arial"), 1, 9, New System.Drawing.Point(testpoint.X, testpoint.Y), StringFormat.GenericDefault)
                c1 = g_MapForm.MainMap.FromLocalToLatLng(testpoint.X, testpoint.Y)
            Else
                sm.Dispose()
                gOutLine.Dispose()
                gp.Dispose()
                newBrush.Dispose()
                Exit Sub
            End If


        Else

            ' Here the angle is within ±90, so it is negated as above; for example, 30 degrees
            ' becomes a -30 degree rotation.
            If (angle < 90 And angle > -90) Then
                angle = angle * -1
            End If


            If (angle > 90) Then
                angle = 90 - angle
            ElseIf (angle < -90) Then
                angle = -180 - angle
            End If

            ' The label anchors at the first point, or at the midpoint for a two-point route.
            If distance * 5280 <= 500 And _points.Count > 2 Then
                testpoint = g_MapForm.MainMap.FromLatLngToLocal(_points(0))
            ElseIf _points.Count = 2 Then
                testpoint = g_MapForm.MainMap.FromLatLngToLocal(New PointLatLng((_points(_points.Count - 1).Lat + _points(0).Lat) / 2, (_points(_points.Count - 1).Lng + _points(0).Lng) / 2))
            Else
                testpoint = g_MapForm.MainMap.FromLatLngToLocal(_points(0))
            End If

            sm.RotateAt(angle, New System.Drawing.Point(testpoint.X, testpoint.Y))
            gp.AddString(renderString, New FontFamily("Arial"), 0, 9, New System.Drawing.Point(testpoint.X, testpoint.Y), StringFormat.GenericDefault)
            ' In this branch the bold drawn path is one size larger (10) than the measuring path
            ' (9).
            gOutLine.AddString(renderString, New FontFamily("Arial"), 1, 10, New System.Drawing.Point(testpoint.X, testpoint.Y), StringFormat.GenericDefault)
            c1 = g_MapForm.MainMap.FromLocalToLatLng(testpoint.X, testpoint.Y)

        End If

        ' Both paths rotate about the anchor. tempFeature, the rotated bounds of gp, is the box
        ' compared with earlier labels.
        gp.Transform(sm)
        gOutLine.Transform(sm)
        tempFeature = gp.GetBounds

        labelSingle = True
        overlaps = False
        testExtent = g_MapForm.MainMap.CurrentViewArea
        ' Collision checks and drawing happen only when the anchor lies inside the visible map
        ' area.
        If testExtent.Contains(c1) Then
            ' RenderList and RenderObjList are parallel lists: entry i is a label box and its
            ' text. They are shared by every route of this layer, so labels placed earlier keep
            ' their place and later ones give way.
            For i = 0 To _layer.RenderList.Count - 1
                textPoint = _layer.RenderList(i)
                renderString = _layer.RenderObjList(i)

                ' The same text (ignoring case) at a different box counts as a duplicate, so this
                ' label is dropped. The same box is taken as this label being drawn again.
                If oLayer.LabelFilterDups Then
                    If renderString.ToUpper = _label.ToUpper Then
                        If textPoint.X = tempFeature.X And textPoint.Y = tempFeature.Y Then
                        Else
                            labelSingle = False
                        End If
                    End If
                End If

                ' A box that intersects another label's box drops this label. The exception is a
                ' box at exactly the same spot, which marks the label as already recorded so it is
                ' not added twice.
                If oLayer.LabelFilterOverlaps Then
                    If tempFeature.IntersectsWith(textPoint) Then
                        If textPoint.X = tempFeature.X And textPoint.Y = tempFeature.Y Then
                            overlaps = True
                        Else
                            labelSingle = False
                        End If
                    End If
                End If

            Next i

            ' Only new placements are recorded. Then the outline path is filled in the label
            ' colour with high-quality smoothing.
            If labelSingle Then
                If overlaps = False Then
                    _layer.RenderList.Add(tempFeature)
                    _layer.RenderObjList.Add(_label)
                End If

                g.SmoothingMode = SmoothingMode.HighQuality
                g.FillPath(newBrush, gOutLine)
            End If
        End If

        sm.Dispose()
        gOutLine.Dispose()
        gp.Dispose()
        newBrush.Dispose()

    End Sub


End Class
