' Draws one point feature of a layer on a GMap.NET map and, when the layer asks for it, its text
' label. OnRender works out the symbol on each paint, using the layer's style or a per-feature
' render string. It then draws either a bitmap from the layer's image array or a filled, outlined
' shape centred on the point. DrawLabel places a rotated text path beside the marker. It checks
' the layer's RenderList and RenderObjList, which hold the bounds and texts of labels already
' recorded, to drop duplicate or overlapping labels. An exception inside either method stops
' drawing for that marker and goes no further.
Imports GMap
Imports GMap.NET
Imports GMap.NET.WindowsForms
Imports GMap.NET.WindowsForms.Markers
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports IxtaVik.GeoLib

Imports GMap.NET.MapProviders
Imports GsGo.Cloud.MapServer

Public Class GMapMarker_AVA
    Inherits GMap.NET.WindowsForms.GMapMarker

    Private _layer As clsLayer
    Private _image As System.Drawing.Image
    Private _point As PointLatLng
    Private _label As String
    ''' <summary>
    ''' -1 means no bitmap. OnRender picks an image only for an index from 1 up to one less than the
    ''' length of the layer's image array.
    ''' </summary>
    Private _imageindex As Integer = -1
    Private _rendervalue As String = ""
    Public Function GetLayer() As clsLayer
        Return _layer
    End Function
    ''' <summary>
    ''' The layer must not be Nothing, because its LayerWidth sets the square marker size at once; a
    ''' width of 12 gives a 12x12 hit-test area.
    ''' </summary>
    Public Sub New(ByVal iPoint As PointLatLng, ByVal argLayer As clsLayer, ByVal argLabel As String, Optional ByVal RenderValue As String = "", Optional ByVal argImageIndex As Integer = -1)
        MyBase.New(iPoint)
        _point = iPoint
        _layer = argLayer
        _label = argLabel
        _imageindex = argImageIndex
        _rendervalue = RenderValue
        IsHitTestVisible = True
        Me.Size = New System.Drawing.Size(_layer.LayerWidth, _layer.LayerWidth)
        Me.Offset = New Point(0, 0)
    End Sub

    ''' <summary>
    ''' Returns the bitmap's pixel size once OnRender has chosen one, otherwise a square of the
    ''' layer width, so the result can change after the first paint.
    ''' </summary>
    Public Function SizeST() As Size
        If _image Is Nothing = False Then
            Return New Size(_image.Size.Width, _image.Size.Height)
        Else
            Return New Size(_layer.LayerWidth, _layer.LayerWidth)
        End If
    End Function

    ''' <summary>
    ''' Draws the symbol centred on the point: the layer's image when an image index is set,
    ''' otherwise the renderer's symbol (RenderValue "Name;Size;Color") or the layer's own marker,
    ''' width and colours (Circle, Square or Triangle). Then the label, when the layer labels and
    ''' the zoom is at or above its LabelLevel.
    ''' </summary>
    Public Overrides Sub OnRender(ByVal g As Graphics)
        MyBase.OnRender(g)
        Try
            Dim sName As String = _layer.LayerMarker
            Dim iSize As Integer = _layer.LayerWidth
            Dim cFill As Color = Color.FromName(_layer.LayerFillColor)
            Dim cLine As Color = Color.FromName(_layer.LayerColor)
            ' A render string overrides the layer style only if it splits into exactly three
            ' parts, and with the override the outline is always black.
            If _rendervalue <> "" Then
                Dim sVal() As String = _rendervalue.Split(";"c)
                If sVal.Length = 3 Then
                    sName = sVal(0)
                    ' Val gives 0 for text it cannot read, so "circle;abc;Blue" yields size 0,
                    ' which the floor of 2 below raises to 2.
                    iSize = CInt(Val(sVal(1)))
                    cFill = Color.FromName(sVal(2))
                    cLine = Color.Black
                End If
            End If
            If iSize < 2 Then iSize = 2
            Dim images() As System.Drawing.Image = _layer.GetImageArray()
            If _imageindex > 0 AndAlso images IsNot Nothing AndAlso _imageindex < images.Length Then _image = images(_imageindex)
            Dim ptC As Point = Me.LocalPosition
            g.SmoothingMode = SmoothingMode.HighQuality
            If _image IsNot Nothing Then
                g.DrawImage(_image, ptC.X - _image.Width \ 2, ptC.Y - _image.Height \ 2, _image.Width, _image.Height)
            Else
                ' Integer division centres the box on the point: size 9 at local (100,50) gives
                ' Rectangle(96,46,9,9).
                Dim r As New Rectangle(ptC.X - iSize \ 2, ptC.Y - iSize \ 2, iSize, iSize)
                Using br As New SolidBrush(cFill), pn As New Pen(cLine, 1)
                    Select Case sName.ToLower
                        Case "square"
                            g.FillRectangle(br, r)
                            g.DrawRectangle(pn, r)
                        Case "triangle"
                            Dim tri() As Point = {New Point(ptC.X, r.Top), New Point(r.Right, r.Bottom), New Point(r.Left, r.Bottom)}
                            g.FillPolygon(br, tri)
                            g.DrawPolygon(pn, tri)
                        ' Circle is the fallback for any name other than square or triangle,
                        ' matched without regard to case.
                        Case Else
                            g.FillEllipse(br, r)
                            g.DrawEllipse(pn, r)
                    End Select
                End Using
            End If
            ' A label needs labelling switched on, a non-empty label and a map zoom at or above
            ' LabelLevel. The zoom is read from the global map form, which must exist by the time
            ' markers paint.
            If _layer.LabelOn AndAlso _label <> "" Then
                If modGeoSyncGo.g_MapForm.MainMap.Zoom >= _layer.LabelLevel Then DrawLabel(g)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Anchors the label beside the marker, rotates it by LabelAngle, and fills the bold text only
    ''' if the duplicate and overlap filters allow it.
    ''' </summary>
    Private Sub DrawLabel(ByVal g As Graphics)

        Try
            Dim pBack As System.Drawing.PointF
            Dim pBackArray() As System.Drawing.PointF
            Dim sngAngle As Single
            Dim rBounds As RectangleF

            With _layer
                Dim sTextString As String = _label
                Dim iOffsetX As Integer = 0
                Dim iOffsetY As Integer = 0
                Dim path As System.Drawing.Drawing2D.GraphicsPath
                Dim OutlinePath As System.Drawing.Drawing2D.GraphicsPath
                Dim pBase As PointLatLng
                Dim pLabel As PointLatLng
                path = New System.Drawing.Drawing2D.GraphicsPath(FillMode.Winding)
                OutlinePath = New System.Drawing.Drawing2D.GraphicsPath(FillMode.Winding)
                Dim brush As Brush
                brush = New SolidBrush(Color.FromName(.LabelColor))
                Dim matrix As Drawing2D.Matrix
                matrix = New Drawing2D.Matrix
                sngAngle = 0
                ' AUTO gives no rotation. Any other value is read with Val, so "45" turns the text
                ' 45 degrees clockwise on screen about the anchor.
                If .LabelAngle.ToUpper <> "AUTO" Then
                    sngAngle = Val(.LabelAngle)
                End If
                Dim fontLabel As Font
                fontLabel = New Font("Arial", 9.0!, FontStyle.Bold)
                Dim szString As System.Drawing.SizeF
                szString = g.MeasureString(sTextString, fontLabel)
                fontLabel.Dispose()
                Dim ptLP As GMap.NET.GPoint
                ' Example: a marker at local (200,150) anchors its text at (210,146). That anchor
                ' is turned back into a latitude and longitude for the view-area test below.
                ptLP = modGeoSyncGo.g_MapForm.MainMap.FromLatLngToLocal(Me.Position)
                ptLP.X = ptLP.X + 10
                ptLP.Y = ptLP.Y - 4
                pLabel = modGeoSyncGo.g_MapForm.MainMap.FromLocalToLatLng(ptLP.X, ptLP.Y)
                matrix.RotateAt(sngAngle, New Point(ptLP.X, ptLP.Y))
                Dim familyArial As New FontFamily("Arial")
                ' The regular-weight path only supplies the bounds the filters compare, taken
                ' after rotation; the bold path is the one that gets filled.
                path.AddString(sTextString, familyArial, CInt(FontStyle.Regular), CSng(9), New Point(ptLP.X, ptLP.Y), StringFormat.GenericDefault)
                OutlinePath.AddString(sTextString, familyArial, CInt(FontStyle.Bold), CSng(9), New Point(ptLP.X, ptLP.Y), StringFormat.GenericDefault)
                familyArial.Dispose()
                pBase = pLabel

                path.Transform(matrix)
                OutlinePath.Transform(matrix)
                rBounds = path.GetBounds()

                Dim bDraw As Boolean
                Dim bDrawTransparent As Boolean
                bDraw = True
                bDrawTransparent = False
                ' A label whose anchor lies outside the visible area is neither drawn nor
                ' recorded.
                If modGeoSyncGo.g_MapForm.MainMap.CurrentViewArea.Contains(pBase) = True Then
                    For iRenderCount = 0 To _layer.RenderList.Count - 1
                        Dim rRender As System.Drawing.RectangleF = _layer.RenderList(iRenderCount)
                        Dim vRenderLabel As String = CStr(_layer.RenderObjList(iRenderCount))
                        ' With duplicate filtering, the same text (compared case-insensitively)
                        ' already recorded at a different X,Y hides this label. A record at the
                        ' same X,Y counts as this label itself.
                        If .LabelFilterDups = True Then
                            If vRenderLabel.ToUpper = sTextString.ToUpper Then
                                If rRender.X = rBounds.X And rRender.Y = rBounds.Y Then
                                Else
                                    bDraw = False
                                End If
                            End If
                        End If
                        ' With overlap filtering, crossing a recorded label at another position
                        ' hides this one. An exact X,Y match is a repaint of a recorded label,
                        ' which is drawn but not recorded again.
                        If .LabelFilterOverlaps = True Then
                            If rBounds.IntersectsWith(rRender) = True Then
                                If rRender.X = rBounds.X And rRender.Y = rBounds.Y Then
                                    bDrawTransparent = True
                                Else
                                    bDraw = False
                                End If
                            End If
                        End If
                    Next
                    ' Recording the new bounds and text lets later markers on the same layer be
                    ' filtered against this label.
                    If bDraw = True Then
                        If bDrawTransparent = False Then
                            _layer.RenderList.Add(rBounds)
                            _layer.RenderObjList.Add(sTextString)
                        End If

                        g.SmoothingMode = SmoothingMode.HighQuality
                        g.FillPath(brush, OutlinePath)
                    End If
                End If

                matrix.Dispose()
                OutlinePath.Dispose()
                path.Dispose()
                brush.Dispose()
            End With
        Catch ex As Exception
        End Try

    End Sub

End Class
