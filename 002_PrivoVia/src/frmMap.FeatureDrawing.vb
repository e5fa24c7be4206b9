' Draws feature layers from DataSet tables onto GMap overlays and handles the map's mouse events
' for measuring and filter drawing. DrawFeatures walks the "gslayer" table and keeps rows whose
' bounding box meets the current view. It turns points into markers and XML vertex lists into
' routes or polygons, applies the limits from the "settings" row, then calls DrawExtentPolygon to
' outline the layer extent. Mouse down captures the map through GetBitMap and starts a
' measurement, mouse move feeds DrawMeasure, and double-click turns the collected points into a
' distance or area result and a shape on m_TopMeasure. The m_IsDragging flag is set by left-button
' moves and makes DrawFeatures skip redraws until the button is released.
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Data
Imports System.Data.Common
Imports System.Xml
Imports System.Data.OleDb
Imports System.Net.Mail

Imports GMap.NET
Imports GMap.NET.WindowsForms
Imports GMap.NET.WindowsForms.Markers
Imports GMap.NET.WindowsForms.ToolTips
Imports GMap.NET.MapProviders
Imports System.IO
Imports GMap.NET.Projections
Imports System.Runtime.Serialization.Formatters.Binary



Partial Public Class frmMap
    Inherits System.Windows.Forms.Form

    Friend Sub SetGsLayer(ByVal argFile As String, ByVal argDS As DataSet)
        Try

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Tests a row's bounding box (minx, miny, maxx, maxy columns) against rct, building the box
    ''' the same way DrawFeatures does. Any failure reading or converting the columns, such as a
    ''' DBNull value, is caught and reported as no intersection.
    ''' </summary>
    Private Function TestFeatureRectangle(ByVal argR As DataRow, ByVal rct As RectangleF) As Boolean
        Try
            Dim dx As Double = argR.Item("maxx") - argR.Item("minx")
            Dim dy As Double = argR.Item("maxy") - argR.Item("miny")
            Dim rctf As New RectangleF(argR.Item("minx"), argR.Item("miny"), dx, dy)
            If rct.IntersectsWith(rctf) Then
                Return True
            Else
                Return False
            End If
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Copies what MainMap currently shows on screen into a new bitmap of the control's size. The
    ''' bitmap goes into g_BitMap, or into g_BitMapMeasure when argMeasure is True. The previous
    ''' bitmap in that slot is disposed only after the new one is assigned, so the field does not
    ''' point at a disposed image, and on a failure the slot keeps its old bitmap.
    ''' </summary>
    Private Sub GetBitMap(Optional ByVal argMeasure As Boolean = False)   'create the bitmap as a global
        Try
            Dim ptr As New System.IntPtr(GetWindowDC(MainMap.Handle.ToInt32))
            Dim gOld As Graphics = Graphics.FromHdc(ptr)
            Dim bmp As New Bitmap(MainMap.Width, MainMap.Height, gOld)
            Dim gNew As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(bmp)
            Dim hDCNew As System.IntPtr = gOld.GetHdc()
            Dim hDCOld As System.IntPtr = gNew.GetHdc()
            ' The copy runs from the window DC (hDCNew, taken from gOld) into the bitmap's DC
            ' (hDCOld, taken from gNew), starting at the top-left corner.
            BitBlt(hDCOld, 0, 0, MainMap.Width, MainMap.Height, hDCNew, 0, 0, 13369376)
            ' Both HDCs are released before their Graphics objects are disposed, and the DC from
            ' GetWindowDC is handed back with ReleaseDC last.
            gOld.ReleaseHdc(hDCNew)
            gNew.ReleaseHdc(hDCOld)
            gNew.Dispose()
            gOld.Dispose()
            ReleaseDC(MainMap.Handle, ptr)
            If argMeasure = False Then
                Dim oldBmp As Image = g_BitMap
                g_BitMap = bmp
                If oldBmp IsNot Nothing Then oldBmp.Dispose()
            Else
                Dim oldBmp As Image = g_BitMapMeasure
                g_BitMapMeasure = bmp
                If oldBmp IsNot Nothing Then oldBmp.Dispose()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds argOverlay from the "gslayer" table of argDS. isGsLayer selects the Gs layer's
    ''' styling, fid-based ids, tooltips and status-bar updates; otherwise rows are drawn as a
    ''' reference layer identified by row position. The overlay is shown only when the count of
    ''' features in view stays within maxdrawfeatures and the zoom lies between minimumzoom and
    ''' maximumzoom from the first "settings" row.
    ''' </summary>
    Private Sub DrawFeatures(ByVal argOverlay As GMapOverlay, ByVal argDS As DataSet, Optional ByVal isGsLayer As Boolean = False)
        Try
            ' Leaving before the Clear calls keeps the previous markers and shapes on the overlay
            ' while a drag is in progress.
            If m_IsDragging = True Then Exit Sub
            argOverlay.Markers.Clear()
            argOverlay.Routes.Clear()
            argOverlay.Polygons.Clear()
            If argDS Is Nothing Then Exit Sub
            Dim maxFeatures As Integer = 500
            ' The settings value always replaces the 500 initializer. If that row or column is
            ' missing, the exception ends the sub with the overlay already cleared.
            maxFeatures = argDS.Tables("settings").Rows(0).Item("maxdrawfeatures")
            Dim view As New RectangleF     'easy on the whole bang--growth
            ' The view is built in degrees with X as longitude and Y as the southern edge,
            ' matching the feature boxes built from minx and miny below. Example: a view from
            ' longitude -80 to -79 and latitude 40 to 40.5 intersects a feature box from (-79.5,
            ' 40.2) to (-79.4, 40.3).
            view.X = MainMap.CurrentViewArea.Left
            view.Y = MainMap.CurrentViewArea.Bottom
            view.Width = MainMap.CurrentViewArea.WidthLng
            view.Height = MainMap.CurrentViewArea.HeightLat
            ' The overlay is hidden during the rebuild; only the within-limits branch after the
            ' loop can make it visible again.
            argOverlay.IsVisibile = False
            Dim intTotalCnt As Integer = 0
            Dim intIntersectCnt As Integer = 0
            Dim dr As DataTableReader = argDS.Tables("gslayer").CreateDataReader
            Do While dr.Read
                ' intTotalCnt counts every row read, so featureID defaults to the zero-based row
                ' position. intIntersectCnt counts only rows in view, including those beyond the
                ' draw limit.
                intTotalCnt = intTotalCnt + 1
                Dim featureID As Integer = intTotalCnt - 1
                If isGsLayer = True Then featureID = dr.Item("fid")
                Dim dx As Double = dr.Item("maxx") - dr.Item("minx")
                Dim dy As Double = dr.Item("maxy") - dr.Item("miny")
                Dim rctf As New RectangleF(dr.Item("minx"), dr.Item("miny"), dx, dy)
                If view.IntersectsWith(rctf) = True Then
                    intIntersectCnt = intIntersectCnt + 1            'only draw i polygons and points
                    ' Rows past maxFeatures are still counted but not drawn. Example: with
                    ' maxdrawfeatures 500 and 620 rows in view, 500 features are added,
                    ' StatusDrawCnt shows 620 on salmon, and the overlay stays hidden.
                    If intIntersectCnt <= maxFeatures Then
                        If dr.Item("geometrytype") = "point" Then
                            ' PointLatLng takes latitude first, so y1 supplies the latitude and x1
                            ' the longitude.
                            Dim pt As New GMap.NET.PointLatLng(dr.Item("y1"), dr.Item("x1"))
                            Dim m As New GMapMarkerGoogleRed(pt)
                            m.IsVisible = True
                            ' The tag is the feature's fid on the Gs layer (its zero-based row
                            ' index until the layer is filtered), the zero-based row index on the
                            ' reference layer. Routes and polygons below get the same value as name.
                            m.Tag = featureID
                            If isGsLayer = True Then
                                m.ToolTipMode = MarkerTooltipMode.OnMouseOver
                                If IsDBNull(dr.Item(0)) = False Then
                                    ' The tooltip is the row's first column, left blank when that
                                    ' value is DBNull.
                                    m.ToolTipText = dr.Item(0)
                                Else
                                    m.ToolTipText = ""
                                End If
                            End If
                            argOverlay.Markers.Add(m)
                        ElseIf dr.Item("geometrytype") = "polyline" Or dr.Item("geometrytype") = "polygon" Then
                            ' On the Gs layer a line or polygon also gets a marker at its (x1, y1)
                            ' anchor, with the same tag and hover tooltip as a point.
                            If isGsLayer = True Then
                                Dim pt As New GMap.NET.PointLatLng(dr.Item("y1"), dr.Item("x1"))
                                Dim m As New GMapMarkerGoogleRed(pt)
                                m.IsVisible = True
                                m.Tag = featureID
                                m.ToolTipMode = MarkerTooltipMode.OnMouseOver
                                If IsDBNull(dr.Item(0)) = False Then
                                    m.ToolTipText = dr.Item(0)
                                Else
                                    m.ToolTipText = ""
                                End If
                                argOverlay.Markers.Add(m)
                            End If
                            ' Geometry parsing has its own Try, so a malformed geometry drops only
                            ' that feature's shape; a Gs-layer marker added just above stays on
                            ' the overlay.
                            Try
                                Dim xr As New XmlTextReader(New MemoryStream(StrToByteArray(dr.Item("geometry"))))  'gotta pass the XML data
                                Dim lst As New List(Of GMap.NET.PointLatLng)
                                Dim strX As String
                                Dim strY As String
                                ' Each X element's text is held until the next Y element, which
                                ' adds one vertex with Y as latitude and X as longitude. An X with
                                ' no following Y adds nothing.
                                While xr.Read
                                    If xr.Name = "X" Then
                                        strX = xr.ReadString
                                    ElseIf xr.Name = "Y" Then
                                        strY = xr.ReadString
                                        lst.Add(New GMap.NET.PointLatLng(strY, strX))
                                        strX = 0
                                        strY = 0
                                    Else
                                    End If
                                End While
                                xr = Nothing
                                ' The same vertex list serves both cases; geometrytype alone
                                ' decides whether it becomes a closed polygon or an open route.
                                If dr.Item("geometrytype") = "polygon" Then
                                    ' Gs-layer polygons get a thicker orange outline and reference
                                    ' polygons a thinner cyan one. The transparent fill leaves the
                                    ' tiles underneath visible.
                                    Dim poly As New GMapPolygon(lst, featureID)
                                    If isGsLayer = True Then
                                        poly.Stroke.Color = Color.Orange
                                        poly.Stroke.Width = 3
                                    Else
                                        poly.Stroke.Color = Color.Cyan
                                        poly.Stroke.Width = 2
                                    End If
                                    poly.Fill = Brushes.Transparent
                                    argOverlay.Polygons.Add(poly)
                                Else
                                    Dim route As New GMapRoute(lst, featureID)
                                    If isGsLayer = True Then
                                        route.Stroke.Color = Color.Red
                                        route.Stroke.Width = 2
                                    Else
                                        route.Stroke.Color = Color.Cyan
                                        route.Stroke.Width = 1
                                    End If
                                    argOverlay.Routes.Add(route)
                                End If
                            Catch ex As Exception
                            End Try
                        End If
                    End If
                End If
            Loop
            ' Over the limit, the overlay stays hidden whatever the zoom. Within the limit,
            ' visibility depends only on the zoom range, with both bounds inclusive. Example:
            ' minimumzoom 12 and maximumzoom 18 show the overlay at zooms 12 through 18.
            If intIntersectCnt > maxFeatures Then
                argOverlay.IsVisibile = False
                If isGsLayer = True Then StatusDrawCnt.BackColor = Color.Salmon
            Else
                If isGsLayer = True Then StatusDrawCnt.BackColor = Color.LightGreen
                Dim zoomok As Boolean = True
                If MainMap.Zoom > argDS.Tables("settings").Rows(0).Item("maximumzoom") Then zoomok = False
                If MainMap.Zoom < argDS.Tables("settings").Rows(0).Item("minimumzoom") Then zoomok = False
                argOverlay.IsVisibile = zoomok
            End If
            ' Status labels change only when the Gs layer is drawn; drawing the reference layer
            ' leaves them as they are. Each zoom label turns salmon when the current zoom is past
            ' that bound, using the same comparisons as zoomok.
            If isGsLayer = True Then
                Me.StatusDrawCnt.Text = intIntersectCnt
                Me.StatusMaxZoom.Text = argDS.Tables("settings").Rows(0).Item("maximumzoom")
                Me.StatusMinZoom.Text = argDS.Tables("settings").Rows(0).Item("minimumzoom")
                Me.StatusMaxDraw.Text = maxFeatures.ToString
                If MainMap.Zoom > argDS.Tables("settings").Rows(0).Item("maximumzoom") Then
                    Me.StatusMaxZoom.BackColor = Color.Salmon
                Else
                    Me.StatusMaxZoom.BackColor = Color.LightGreen
                End If
                If MainMap.Zoom < argDS.Tables("settings").Rows(0).Item("minimumzoom") Then
                    Me.StatusMinZoom.BackColor = Color.Salmon
                Else
                    Me.StatusMinZoom.BackColor = Color.LightGreen
                End If
            End If
            ' The extent is read from m_ActiveDS or m_RefDS, chosen by isGsLayer, not from argDS.
            ' An exception earlier in the sub skips this call.
            DrawExtentPolygon(isGsLayer)
            GC.Collect()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Reports whether a feature has at least one media file. Unfiltered, argFID is used as a row
    ''' index into the first table. Filtered, the table is searched for a matching fid column, and a
    ''' miss returns False. Any exception, such as an out-of-range index or a DBNull muid_g, also
    ''' returns False.
    ''' </summary>
    Friend Function HasMedia(ByVal argFID As Integer) As Boolean
        Try
            Dim dr As DataRow = Nothing
            If GsLayerisFiltered.Checked = False Then
                dr = m_ActiveDS.Tables(0).Rows(argFID)
            Else
                For Each row As DataRow In m_ActiveDS.Tables(0).Rows
                    If row("fid") = argFID Then
                        dr = row
                        Exit For
                    End If
                Next
                If dr Is Nothing Then       'error data would be inconsistent
                    Return False
                End If
            End If
            Dim strGuid As String = dr("muid_g")
            ' The folder path is CheckforSlash applied to the media root, followed by the row's
            ' muid_g value.
            Dim strFolder As String = CheckforSlash(g_RootMediaMapFolder) & strGuid
            If Directory.Exists(strFolder) Then
                Dim filePaths As String() = Directory.GetFiles(strFolder)
                If filePaths.Length > 0 Then
                    ' Files ending in .del, compared case-insensitively, do not count. Example: a
                    ' folder holding photo.jpg and note.DEL returns True, while one holding only
                    ' note.del returns False.
                    For Each strFile As String In filePaths
                        If strFile.ToLower.EndsWith(".del") Then
                        Else
                            Return True
                        End If
                    Next
                End If
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Outlines a layer's extent from the geometry column of the first settings row, using the same
    ''' X/Y vertex parsing as DrawFeatures. The outline is made visible only if at least one vertex
    ''' lies in the current view. Both layers' outlines go into m_GsExtent, and the latest ones are
    ''' kept in m_GsExtentPoly and m_Ref1ExtentPoly.
    ''' </summary>
    Private Sub DrawExtentPolygon(ByVal isGsLayer As Boolean)
        Try
            Dim dr As DataTableReader
            If isGsLayer = True Then
                dr = m_ActiveDS.Tables("settings").CreateDataReader
            Else
                dr = m_RefDS.Tables("settings").CreateDataReader
            End If
            dr.Read()
            Dim xr As New XmlTextReader(New MemoryStream(StrToByteArray(dr.Item("geometry"))))  'gotta pass the XML data
            Dim lst As New List(Of GMap.NET.PointLatLng)
            Dim strX As String
            Dim strY As String
            Dim polyvis As Boolean = False
            While xr.Read
                If xr.Name = "X" Then
                    strX = xr.ReadString
                ElseIf xr.Name = "Y" Then
                    strY = xr.ReadString
                    lst.Add(New GMap.NET.PointLatLng(strY, strX))

                    If MainMap.CurrentViewArea.Contains(New GMap.NET.PointLatLng(strY, strX)) Then
                        polyvis = True
                    End If

                    strX = 0
                    strY = 0
                Else
                End If
            End While
            xr = Nothing
            ' A fresh GUID gives each extent polygon a unique name.
            Dim poly As New GMapPolygon(lst, Guid.NewGuid.ToString)
            If isGsLayer = True Then
                poly.Stroke.Color = Color.Purple
                poly.Stroke.Width = 2
                poly.Fill = Brushes.Transparent
                poly.Stroke.DashStyle = Drawing2D.DashStyle.Dash
                m_GsExtent.Polygons.Add(poly)
                m_GsExtentPoly = poly
                m_GsExtentPoly.IsVisible = polyvis
            Else
                poly.Stroke.Color = Color.Green
                poly.Stroke.Width = 2
                poly.Fill = Brushes.Transparent
                poly.Stroke.DashStyle = Drawing2D.DashStyle.Dash
                m_GsExtent.Polygons.Add(poly)
                m_Ref1ExtentPoly = poly
                m_Ref1ExtentPoly.IsVisible = polyvis
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Finishes the measurement started in MainMap_MouseDown. The same steps run in measure mode
    ''' while a measurement is active, and in draw-filter mode while m_MeasureFrm.Button3 is
    ''' visible. Both paths end by clearing m_MeasureActive and unchecking tlMeasure.
    ''' </summary>
    Private Sub MainMap_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MainMap.MouseDoubleClick
        If tlMeasure.Checked Then
            If Me.m_MeasureActive = True Then
                ' DrawMeasure is called with (0, 0) before the points are read. m_MeasureMapLL is
                ' then converted with Y as latitude and X as longitude.
                DrawMeasure(0, 0)
                Dim lst As New List(Of GMap.NET.PointLatLng)
                For Each pto As PointF In Me.m_MeasureMapLL
                    lst.Add(New PointLatLng(pto.Y, pto.X))
                Next
                If m_MeasureFrm.RadioButton1.Checked = True Then
                    ' The MeasureDistance result is scaled by 39.37/12 for TextBox1, and that is
                    ' divided by 5280 for TextBox2. Example: 1000 becomes 3280.83 and 0.621.
                    Dim Ft As Double = MeasureDistance(Me.m_MeasureMap)
                    Ft = Ft * 39.37 / 12
                    m_MeasureFrm.TextBox1.Text = Format(Ft, "0.00")
                    m_MeasureFrm.TextBox2.Text = Format(Ft / 5280, "0.000")
                    m_MeasureLine = Nothing
                    ' The finished line goes onto m_TopMeasure as a dash-dot route with a round
                    ' start and an arrow cap at its last point.
                    m_MeasureLine = New GMapRoute(lst, "measureline")
                    m_MeasureLine.IsVisible = True
                    m_MeasureLine.Stroke.Color = Color.Purple
                    m_MeasureLine.Stroke.Width = 2
                    m_TopMeasure.Routes.Add(m_MeasureLine)
                    m_MeasureLine.Stroke.DashStyle = Drawing2D.DashStyle.DashDot
                    m_MeasureLine.Stroke.CustomEndCap = New Drawing2D.AdjustableArrowCap(5, 3)
                    m_MeasureLine.Stroke.StartCap = Drawing2D.LineCap.Round
                Else
                    ' The GetArea2 result is scaled by 10.7639104 for TextBox1, and that is
                    ' divided by 43560 for TextBox2. Example: 1000 becomes 10763.91 and 0.247.
                    Dim area As Double = GetArea2(Me.m_MeasureMap)
                    area = area * 10.7639104
                    m_MeasureFrm.TextBox1.Text = Format(area, "0.00")
                    m_MeasureFrm.TextBox2.Text = Format(area / 43560, "0.000")
                    m_MeasurePoly = Nothing
                    m_MeasurePoly = New GMapPolygon(lst, "measurepoly")
                    m_MeasurePoly.IsVisible = True
                    m_MeasurePoly.Stroke = New Pen(Color.Purple, 2)
                    m_TopMeasure.Polygons.Add(m_MeasurePoly)
                End If
                Me.m_MeasureActive = False
                tlMeasure.Checked = False
            End If
        ElseIf m_DrawFilterActive = True Then
            ' Unlike measure mode, this path does not test m_MeasureActive, so it runs whenever
            ' Button3 is shown.
            If Me.m_MeasureFrm.Button3.Visible = True Then          'bypass when finished
                DrawMeasure(0, 0)
                Dim lst As New List(Of GMap.NET.PointLatLng)
                For Each pto As PointF In Me.m_MeasureMapLL
                    lst.Add(New PointLatLng(pto.Y, pto.X))
                Next
                If m_MeasureFrm.RadioButton1.Checked = True Then
                    Dim Ft As Double = MeasureDistance(Me.m_MeasureMap)
                    Ft = Ft * 39.37 / 12
                    m_MeasureFrm.TextBox1.Text = Format(Ft, "0.00")
                    m_MeasureFrm.TextBox2.Text = Format(Ft / 5280, "0.000")
                    m_MeasureLine = Nothing
                    m_MeasureLine = New GMapRoute(lst, "measureline")
                    m_MeasureLine.IsVisible = True
                    m_MeasureLine.Stroke.Color = Color.Purple
                    m_MeasureLine.Stroke.Width = 2
                    m_TopMeasure.Routes.Add(m_MeasureLine)
                    m_MeasureLine.Stroke.DashStyle = Drawing2D.DashStyle.DashDot
                    m_MeasureLine.Stroke.CustomEndCap = New Drawing2D.AdjustableArrowCap(5, 3)
                    m_MeasureLine.Stroke.StartCap = Drawing2D.LineCap.Round
                Else
                    Dim area As Double = GetArea2(Me.m_MeasureMap)
                    area = area * 10.7639104
                    m_MeasureFrm.TextBox1.Text = Format(area, "0.00")
                    m_MeasureFrm.TextBox2.Text = Format(area / 43560, "0.000")
                    m_MeasurePoly = Nothing
                    m_MeasurePoly = New GMapPolygon(lst, "measurepoly")
                    m_MeasurePoly.IsVisible = True
                    m_MeasurePoly.Stroke = New Pen(Color.Purple, 2)
                    m_TopMeasure.Polygons.Add(m_MeasurePoly)
                End If
                Me.m_MeasureActive = False
                tlMeasure.Checked = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Starts a measurement on the first press in measure mode or draw-filter mode. Earlier results
    ''' are cleared, the map image is captured into g_BitMapMeasure, and m_MeasureActive is set.
    ''' Further presses then leave the measurement running until a double-click ends it.
    ''' </summary>
    Private Sub MainMap_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MainMap.MouseDown
        Try
            MainMap.Focus()
            Me.m_MouseDown = True
            If tlMeasure.Checked Then
                If Me.m_MeasureActive = False Then
                    ClearMeasure()
                    GetBitMap(True)
                    Me.m_MeasureActive = True
                End If
            ElseIf m_DrawFilterActive = True Then
                If Me.m_MeasureActive = False Then
                    ClearMeasure()
                    GetBitMap(True)
                    Me.m_MeasureActive = True
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub


    Private Sub DrawDragRect()
        Dim ptr As New System.IntPtr(GetWindowDC(MainMap.Handle.ToInt32))
        Dim g As Graphics = Graphics.FromHdc(ptr)
        Dim p As New Pen(Brushes.Red)
        Dim brush As New SolidBrush(Color.Black)
        Dim font As New Drawing.Font("Arial", 9)
        p.Width = 2
        Dim strText As String = ""
        Dim Ft As Double = 0
    End Sub

    ''' <summary>
    ''' Focusing on hover lets the map receive mouse-wheel input without a click first.
    ''' </summary>
    Private Sub MainMap_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles MainMap.MouseEnter
        MainMap.Focus()
    End Sub

    ''' <summary>
    ''' While a measurement is active in either mode, every move redraws the measure preview at the
    ''' cursor's pixel position. Otherwise moves track dragging and update the coordinate readout.
    ''' </summary>
    Private Sub MainMap_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MainMap.MouseMove
        If tlMeasure.Checked Then
            If m_MeasureActive = True Then
                DrawMeasure(e.X, e.Y)
            End If
        ElseIf m_DrawFilterActive = True Then
            If Me.m_MeasureActive = True Then
                DrawMeasure(e.X, e.Y)
            End If
        Else
            ' A left-button move outside the measure modes marks a drag, and DrawFeatures returns
            ' without redrawing for as long as the flag is set.
            If e.Button = Windows.Forms.MouseButtons.Left Then
                m_IsDragging = True
            Else
                ' The first move without the left button after a drag makes m_Top and m_GsExtent
                ' visible again and clears the flag, so DrawFeatures redraws again.
                If m_IsDragging = True Then
                    m_Top.IsVisibile = True
                    m_GsExtent.IsVisibile = True
                    m_IsDragging = False        'ends the scroll process
                End If
                TrackBar1.Visible = True
                panTrack.Visible = False
                ' The readout shows latitude, then longitude, each to six decimals, for example
                ' 40.123456, -79.654321.
                Dim txt As String = Format(MainMap.FromLocalToLatLng(e.X, e.Y).Lat, "0.000000") & ", "
                txt = txt & Format(MainMap.FromLocalToLatLng(e.X, e.Y).Lng, "0.000000")
                StatusLatLng.Text = txt
                If m_IsDragging = True Then
                    m_GsOverlay.IsVisibile = False
                    m_RefOverlay.IsVisibile = False
                End If
                ' Each move first shows TrackBar1 and hides panTrack, then shows panTrack only
                ' while the cursor lies inside panTrack's bounds.
                Dim rectZoom As New Rectangle
                rectZoom.X = panTrack.Left
                rectZoom.Y = panTrack.Top
                rectZoom.Width = panTrack.Width
                rectZoom.Height = panTrack.Height
                If rectZoom.Contains(e.X, e.Y) Then
                    panTrack.Visible = True
                End If
            End If
        End If
    End Sub

End Class
