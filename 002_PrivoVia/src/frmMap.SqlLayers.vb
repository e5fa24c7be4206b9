' Draws database-backed reference layers onto a map overlay and picks map features near a click.
' DrawSQLLayers clears m_Ref1Overlay, reads a layer definition for each visible base layer,
' queries each layer's table for rows that intersect the current view, and adds markers, polygons
' or routes. FindGISMarkerFeature and FindMarkerFeature search an overlay's markers around a
' screen point. IdentifyMarker takes a chosen marker's Tag as a fid, shows that row of m_ActiveDS
' in the display grid, and copies matching shapes into m_Top as a highlight. Option Strict Off
' allows the late-bound calls used throughout, such as row("geometrytype").tolower and the untyped
' return of FindGISMarkerFeature.
Option Strict Off
Imports System.Xml
Imports System.IO
Imports System.IO.StringWriter
Imports System.Collections
Imports System.Net.Sockets
Imports System.Drawing.Bitmap
Imports GMap.NET
Imports GMap.NET.WindowsForms
Imports GMap.NET.MapProviders
Imports System.Data.SqlClient
Imports System.Data
Imports System.Data.OleDb
Imports GeoSync_Framework
Imports GeoSync_Core
Imports System.Data.Services.Client
Imports ICSharpCode.SharpZipLib.Zip
Imports Microsoft.WindowsAzure
Imports Microsoft.WindowsAzure.StorageClient
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Web.Services
Imports System.Xml.Serialization
Imports System.Web

Partial Public Class frmMap
    Inherits System.Windows.Forms.Form
#Region "Globals"

#End Region


    ''' <summary>
    ''' Rebuilds the reference overlay for the current view. The view corners become a two-point WKT
    ''' line string whose envelope filters each layer's table on the server. Each returned row is
    ''' then turned into a marker, polygon or route according to its geometry type.
    ''' </summary>
    Private Sub DrawSQLLayers()
        Dim DSN As String
        Dim SQL As String
        Dim Counter As Integer
        Dim S As String

        ' The overlay is hidden and emptied first so that features from the previous view are
        ' never mixed with the new ones.
        m_Ref1Overlay.IsVisibile = False
        Call m_Ref1Overlay.Routes.Clear()
        Call m_Ref1Overlay.Markers.Clear()
        Call m_Ref1Overlay.Polygons.Clear()

        ' Stays Nothing if the method leaves early, either at low zoom or when no base layers are
        ' loaded.
        m_GISLayersList = Nothing

        ' At zoom 1 or below nothing is queried, but the working indicator is still switched off
        ' at the end.
        If MainMap.Zoom > 1 Then

            S = ""
            Dim OKRect As RectLatLng = MainMap.CurrentViewArea
            ' Invariant culture keeps a dot as the decimal separator in any locale. For example,
            ' top-left (lng 10.5, lat 48.2) and bottom-right (lng 11, lat 47.9) give "10.5 48.2,11
            ' 47.9".
            S = OKRect.LocationTopLeft.Lng.ToString(System.Globalization.CultureInfo.InvariantCulture) + " " + OKRect.LocationTopLeft.Lat.ToString(System.Globalization.CultureInfo.InvariantCulture) + "," + OKRect.LocationRightBottom.Lng.ToString(System.Globalization.CultureInfo.InvariantCulture) + " " + OKRect.LocationRightBottom.Lat.ToString(System.Globalization.CultureInfo.InvariantCulture)

            Dim LayerList As New List(Of clsLayer)
            Dim oSQLLayer As clsLayer

            If Not m_BaseLayer Is Nothing Then
                ' Only the folder and Baselayers.lyr.ini are checked for existence. If either is
                ' missing, LayerList stays empty and nothing is drawn.
                If Directory.Exists(CheckforSlash(g_RootWebIDPath) & "SQLLayers") Then
                    If File.Exists(CheckforSlash(g_RootWebIDPath) & "SQLLayers\Baselayers.lyr.ini") Then
                        '
                        '   read each layer ini
                        '
                        For Each baseLyr In m_BaseLayer
                            If baseLyr.Visible Then
                                ' Each visible base layer names its own ini file inside the
                                ' SQLLayers folder. A Nothing result from ReadSQLLayerIni simply
                                ' drops that layer.
                                oSQLLayer = ReadSQLLayerIni(CheckforSlash(g_RootWebIDPath) & "SQLLayers\" + baseLyr.ini)
                                If Not oSQLLayer Is Nothing Then
                                    LayerList.Add(oSQLLayer)
                                End If
                            Else
                                ' Invisible layers are not read at all; they only get a status
                                ' message.
                                baseLyr.Msg = "Not Visible"
                            End If
                        Next

                    End If
                End If
            Else
                ' This exit skips the ShowWorkingGo(False) call at the end and leaves the overlay
                ' hidden.
                Exit Sub
            End If

            ' This is only a starting value; the loop below picks a DSN per layer.
            DSN = "DSN=GsGoCMCloud"

            ' Published even when it is empty, so other code can see which layers were loaded for
            ' this draw.
            m_GISLayersList = LayerList

            If LayerList.Count > 0 Then
                ' The progress indicator appears only on the first draw; m_FirstTime is cleared
                ' after the first query runs. DoEvents lets the indicator paint before the
                ' blocking queries start.
                If m_FirstTime Then
                    ShowWorkingGo(True, "Drawing Base Layers...")
                    '
                    Application.DoEvents()
                End If
            End If

            For Each lyr In LayerList
                ' Both bounds are exclusive. With MinZoom 10 and MaxZoom 18, the layer is drawn at
                ' zoom 11 through 17 but not at exactly 10 or 18.
                If MainMap.Zoom > lyr.MinZoom And MainMap.Zoom < lyr.MaxZoom Then

                    ' The connection name is compared case-insensitively. "geosyncgocloud" maps to
                    ' the fixed cloud DSN, names starting with "websql" pass through unchanged,
                    ' and any other name gets a "mobile:" prefix.
                    If lyr.Connection.ToLower = "geosyncgocloud" Then
                        DSN = "DSN=GsGoCMCloud"
                    Else
                        If lyr.Connection.ToLower.StartsWith("websql") Then
                            DSN = lyr.Connection
                        Else
                            DSN = "mobile:" + lyr.Connection
                        End If
                    End If

                    ' The table name and the optional filter come straight from the layer
                    ' definition. The table must have a geometry column named geo, and 4326 makes
                    ' the WKT be read as WGS84 longitude and latitude.
                    SQL = "select  * from " & lyr.LayerTable & " where "
                    SQL = SQL & "geo.STIntersects(geometry::STGeomFromText('LINESTRING (" & S & ")',4326).STEnvelope()) = 1"

                    If lyr.sWhere <> "" Then
                        SQL = SQL & " and " & lyr.sWhere
                    End If

                    Dim layerDS As DataSet = modGetOdbcDataSet(DSN, SQL, "base", "")
                    m_FirstTime = False

                    If Not layerDS Is Nothing Then
                        ' A layer is drawn only when it has between 1 and MaxFeatures minus 1
                        ' rows. With MaxFeatures 500, a result of exactly 500 rows draws nothing
                        ' for that layer rather than a truncated set.
                        If layerDS.Tables(0).Rows.Count < lyr.MaxFeatures And layerDS.Tables(0).Rows.Count > 0 Then

                            Debug.WriteLine("Count = " & CStr(layerDS.Tables(0).Rows.Count))
                            ' Without a geometrytype column every row is treated as a point. With
                            ' the column, the first row's value alone decides the branch for all
                            ' rows.
                            Dim isPoint As Boolean = True

                            '
                            '   new routine that handles latlon, convert to point marker or polygon
                            '
                            If DataTableColumnExists(layerDS.Tables(0), "geometrytype") Then
                                If (layerDS.Tables(0).Rows(0).Item("geometrytype") = "point") Then
                                    isPoint = True
                                Else
                                    isPoint = False
                                End If
                            End If

                            For Each row As DataRow In layerDS.Tables(0).Rows
                                ' Counter is not reset between layers, so the shape names built
                                ' from it keep counting up across the whole draw.
                                Counter = Counter + 1

                                If isPoint Then
                                    ' Each feature gets its own clsLayer that carries the layer's
                                    ' style and label settings plus the row's gsid.
                                    Dim clsl As New clsLayer
                                    Try
                                        ' The gsid, ylat and xlong columns are required. If any
                                        ' conversion fails, the catch below skips just this row.
                                        clsl.GsID = CInt(row("gsid"))
                                        clsl.LayerName = lyr.LayerName
                                        clsl.Connection = lyr.Connection
                                        clsl.LayerType = lyr.LayerType
                                        clsl.LayerTable = lyr.LayerTable
                                        clsl.LabelOn = lyr.LabelOn
                                        clsl.LabelField = lyr.LabelField
                                        clsl.LabelLevel = lyr.LabelLevel
                                        clsl.LabelFilterDups = lyr.LabelFilterDups
                                        clsl.LabelFilterOverlaps = lyr.LabelFilterOverlaps
                                        clsl.DrawVertices = False
                                        clsl.LabelColor = lyr.LabelColor
                                        clsl.LayerMarker = lyr.LayerMarker
                                        clsl.LayerColor = lyr.LayerColor
                                        clsl.LayerFillColor = lyr.LayerFillColor
                                        clsl.LayerWidth = lyr.LayerWidth

                                        clsl.Relate1 = lyr.Relate1
                                        clsl.Relate2 = lyr.Relate2
                                        clsl.Relate3 = lyr.Relate3
                                        clsl.LabelAngle = "Auto"
                                        If Not lyr.GoRenderer Is Nothing Then
                                            clsl.GoRenderer = lyr.GoRenderer
                                        End If
                                        Dim label As String = ""
                                        If DataTableColumnExists(layerDS.Tables(0), "_gslabel") Then
                                            If Not IsDBNull(row("_gslabel")) Then
                                                label = CStr(row("_gslabel"))
                                            End If
                                        Else
                                            label = ""
                                        End If
                                        ' A value from LabelField, when that column exists and is
                                        ' not null, replaces the _gslabel value.
                                        If clsl.LabelField <> "" Then
                                            If DataTableColumnExists(layerDS.Tables(0), clsl.LabelField) Then
                                                If Not IsDBNull(row(lyr.LabelField)) Then
                                                    label = CStr(row(lyr.LabelField))
                                                End If
                                            End If
                                        End If

                                        If clsl.GoRenderer IsNot Nothing Then
                                            Dim gValue As String = ""
                                            Dim szValue As Integer = 5
                                            Dim szFld As String = ""
                                            Dim shpName As String = ""

                                            ' A null render field still asks the renderer for a
                                            ' symbol, using an empty value. The three outputs are
                                            ' stored as "shape;size;field", for example "S;5;F"
                                            ' for shape S, size 5 and field F.
                                            If Not IsDBNull(row.Item(lyr.GoRenderer.GoRenderField)) Then
                                                gValue = CStr(row.Item(lyr.GoRenderer.GoRenderField))
                                                lyr.GoRenderer.GetRenderSymbol2(gValue, shpName, szValue, szFld)
                                                gValue = shpName + ";" + CStr(szValue) + ";" + szFld
                                            Else
                                                gValue = ""
                                                lyr.GoRenderer.GetRenderSymbol2(gValue, shpName, szValue, szFld)
                                                gValue = shpName + ";" + CStr(szValue) + ";" + szFld
                                            End If
                                            clsl.GoRenderValue = gValue
                                        End If

                                        ' PointLatLng takes latitude first, so ylat comes before
                                        ' xlong.
                                        Dim newMarker As New GMapMarker_AVA(New PointLatLng(CDbl(row("ylat")), CDbl(row("xlong"))), clsl, label, clsl.GoRenderValue, -1)
                                        '
                                        If Not clsl.LabelOn Then
                                            newMarker.ToolTipMode = MarkerTooltipMode.OnMouseOver
                                            newMarker.ToolTipText = label
                                        End If

                                        Call m_Ref1Overlay.Markers.Add(newMarker)

                                    Catch ex As Exception

                                        '
                                        '   found a record that has no lat, long
                                        '

                                    End Try
                                Else
                                    '
                                    Try
                                        Dim reader As XmlTextReader
                                        Dim stream As MemoryStream
                                        Dim x As String
                                        Dim y As String

                                        ' The geometry column holds XML text. The reader walks
                                        ' every element and pairs each Y with the most recent X.
                                        stream = New MemoryStream(StrToByteArray(CStr(row("geometry"))))
                                        reader = New XmlTextReader(stream)

                                        Dim ring As New List(Of PointLatLng)

                                        While (reader.Read())
                                            If reader.Name = "X" Then
                                                x = reader.ReadString()
                                            ElseIf reader.Name = "Y" Then
                                                y = reader.ReadString()

                                                ' For example, <X>10.1</X><Y>47.2</Y> adds the point
                                                ' (lat 47.2, lng 10.1). An X must come before its Y
                                                ' for the pair to be right.
                                                ring.Add(New PointLatLng(CDbl(y), CDbl(x)))
                                                ' Resetting to 0 means that a Y with no fresh X
                                                ' before it gets longitude 0.
                                                x = 0
                                                y = 0
                                            End If
                                        End While
                                        reader = Nothing
                                        ' The type is checked per row here and lowercased first.
                                        ' Types other than polygon and polyline read their points
                                        ' but add no shape.
                                        If row("geometrytype").tolower = "polygon" Then
                                            Dim labelname As String = ""
                                            Dim clsl As New clsLayer

                                            clsl.GsID = CInt(row("gsid"))

                                            clsl.LayerName = lyr.LayerName
                                            clsl.Connection = lyr.Connection

                                            clsl.LayerType = lyr.LayerType
                                            clsl.LayerTable = lyr.LayerTable
                                            clsl.LabelOn = lyr.LabelOn
                                            clsl.LabelField = lyr.LabelField
                                            clsl.LabelLevel = lyr.LabelLevel
                                            clsl.LabelFilterDups = lyr.LabelFilterDups
                                            clsl.LabelFilterOverlaps = lyr.LabelFilterOverlaps
                                            clsl.LayerWidth = lyr.LayerWidth
                                            clsl.DrawVertices = False
                                            clsl.LabelColor = lyr.LabelColor
                                            clsl.LayerColor = lyr.LayerColor
                                            clsl.Relate1 = lyr.Relate1
                                            clsl.Relate2 = lyr.Relate2
                                            clsl.Relate3 = lyr.Relate3
                                            clsl.LabelAngle = "Auto"
                                            If Not lyr.GoRenderer Is Nothing Then
                                                clsl.GoRenderer = lyr.GoRenderer
                                            End If
                                            ' The LabelField column must be present in the result.
                                            ' If it is not, the exception sends this row to the
                                            ' empty catch and no shape is added.
                                            If Not clsl.LabelField = "" Then
                                                If Not IsDBNull(row(lyr.LabelField)) Then
                                                    labelname = CStr(row(lyr.LabelField))
                                                End If
                                            End If
                                            ' For shapes, GoRenderValue is the raw field value,
                                            ' not the "shape;size;field" string that markers get.
                                            If Not clsl.GoRenderer Is Nothing Then
                                                Dim goRvalue As String = ""
                                                If Not IsDBNull(row.Item(lyr.GoRenderer.GoRenderField)) Then
                                                    goRvalue = CStr(row.Item(lyr.GoRenderer.GoRenderField))
                                                End If
                                                clsl.GoRenderValue = goRvalue
                                            End If
                                            ' The running counter becomes the polygon's name and
                                            ' keeps names distinct across all layers in this draw.
                                            Dim newPoly As New CustomGMapPolygon(ring, Counter.ToString, clsl, labelname)
                                            Call m_Ref1Overlay.Polygons.Add(newPoly)

                                        ElseIf row("geometrytype").tolower = "polyline" Then
                                            Dim labelname As String = ""
                                            Dim clsl As New clsLayer

                                            clsl.GsID = CInt(row("gsid"))

                                            clsl.LayerName = lyr.LayerName
                                            clsl.Connection = lyr.Connection

                                            clsl.LayerType = lyr.LayerType
                                            clsl.LayerTable = lyr.LayerTable
                                            clsl.LabelOn = lyr.LabelOn
                                            clsl.LabelField = lyr.LabelField
                                            clsl.LabelLevel = lyr.LabelLevel
                                            clsl.LabelFilterDups = lyr.LabelFilterDups
                                            clsl.LabelFilterOverlaps = lyr.LabelFilterOverlaps
                                            clsl.LayerWidth = lyr.LayerWidth
                                            clsl.DrawVertices = False
                                            clsl.LayerMarker = lyr.LayerMarker
                                            clsl.LabelColor = lyr.LabelColor
                                            clsl.LayerColor = lyr.LayerColor
                                            clsl.Relate1 = lyr.Relate1
                                            clsl.Relate2 = lyr.Relate2
                                            clsl.Relate3 = lyr.Relate3
                                            clsl.LabelAngle = "Auto"
                                            If Not lyr.GoRenderer Is Nothing Then
                                                clsl.GoRenderer = lyr.GoRenderer
                                            End If
                                            If Not clsl.LabelField = "" Then
                                                If Not IsDBNull(row(lyr.LabelField)) Then
                                                    labelname = CStr(row(lyr.LabelField))
                                                End If
                                            End If
                                            If Not clsl.GoRenderer Is Nothing Then
                                                Dim goRvalue As String = ""
                                                If Not IsDBNull(row.Item(lyr.GoRenderer.GoRenderField)) Then
                                                    goRvalue = CStr(row.Item(lyr.GoRenderer.GoRenderField))
                                                End If
                                                clsl.GoRenderValue = goRvalue
                                            End If
                                            ' Polylines go to the Routes collection, while
                                            ' polygons go to Polygons.
                                            Dim newpoly As New CustomGMapRoute(ring, Counter.ToString, clsl, labelname)
                                            Call m_Ref1Overlay.Routes.Add(newpoly)

                                        End If

                                    Catch ex As Exception

                                    End Try
                                End If
                            Next
                        End If

                    End If

                    ' The overlay is shown once any layer in zoom range has been processed, even
                    ' if that layer returned no rows.
                    m_Ref1Overlay.IsVisibile = True
                End If
            Next
        End If
        ' Switches off the working indicator shown on the first draw.
        ShowWorkingGo(False, "")
    End Sub

    ''' <summary>
    ''' Returns the marker closest to the screen point within 10 pixels, using local control
    ''' coordinates. ScreenRadius shrinks to each closer hit, so with markers at distances 8 and 4
    ''' the second one wins. If the closest marker is not a GMapMarker_AVA, the cast fails and the
    ''' catch returns Nothing.
    ''' </summary>
    Private Function FindGISMarkerFeature(ByVal argMapPoint As PointLatLng, ByVal argScreenPoint As GPoint, ByVal argOverlay As GMapOverlay)
        Dim smarker As GMapMarker_AVA = Nothing

        Try
            Dim ScreenRadius As Double = 10
            Dim CrsrDistance As Double
            For Each oMarker As GMapMarker In argOverlay.Markers
                CrsrDistance = GetDistance(New PointF(oMarker.LocalPosition.X, oMarker.LocalPosition.Y), New PointF(argScreenPoint.X, argScreenPoint.Y))
                If CrsrDistance < ScreenRadius Then
                    smarker = CType(oMarker, GMapMarker_AVA)
                    ScreenRadius = CrsrDistance
                End If
            Next
            Return smarker

        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Builds a 20 by 20 pixel box around the screen point, converts its corners to latitude and
    ''' longitude, and appends every marker inside that box to m_IDMarkersList. The list is not
    ''' cleared here, so the returned item is whatever sits at index 0 of the shared list.
    ''' </summary>
    Private Function FindMarkerFeature(ByVal argMapPoint As PointLatLng, ByVal argScreenPoint As GPoint, ByVal argOverlay As GMapOverlay) As GMapMarker

        Try

            Dim p1 As New List(Of PointLatLng)
            ' For a click at (100, 200), the box runs from (90, 190) to (110, 210).
            Dim Xscreen As Single = argScreenPoint.X - 10
            Dim Yscreen As Single = argScreenPoint.Y - 10
            Dim rx As Single = Xscreen + 20
            Dim ry As Single = Yscreen + 20
            Dim pt1 As PointLatLng = MainMap.FromLocalToLatLng(CType(Xscreen, Integer), CType(Yscreen, Integer))
            Dim pt2 As PointLatLng = MainMap.FromLocalToLatLng(CType(rx, Integer), CType(ry, Integer))
            '
            Dim lon As Double = pt2.Lng - pt1.Lng
            ' Screen y grows downward while latitude shrinks, so the top corner's latitude minus
            ' the bottom one gives a positive height.
            Dim lat As Double = pt1.Lat - pt2.Lat
            Dim screenRadius As Double = (lon ^ 2 + lat ^ 2) ^ 0.5
            ' Built from the top-left corner plus a longitude width and a latitude height, so
            ' Contains tests the same area as the pixel box.
            Dim okRect As New GMap.NET.RectLatLng(pt1.Lat, pt1.Lng, lon, lat)


            p1.Add(pt1)
            p1.Add(New PointLatLng(pt1.Lat, pt2.Lng))
            p1.Add(pt2)
            p1.Add(New PointLatLng(pt2.Lat, pt1.Lng))
            '
            '   collect markers inside the search rectangle
            '
            For Each m In argOverlay.Markers
                If okRect.Contains(m.Position) Then
                    m_IDMarkersList.Add(m)
                End If
            Next
            '   return first marker in list
            '
            If m_IDMarkersList.Count > 0 Then
                Return m_IDMarkersList(0)
            End If
            Return Nothing

        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' The marker's Tag holds a fid, which is used to find the matching row in the first table of
    ''' m_ActiveDS. That row is turned into a two-column Field and Value table for the display grid.
    ''' The pick marker is moved to the marker's position, and shapes named after the Tag are copied
    ''' into m_Top as the highlight.
    ''' </summary>
    Friend Sub IdentifyMarker(argItem As GMapMarker)
        Try
            Dim tmpRow As DataRow
            ShowWaitCursor(True)

            Dim fid = CType(argItem.Tag, Integer)

            ' If no row has this fid, the accesses below fail and the catch ends the method with
            ' only the cursor reset.
            Dim qRows As IEnumerable(Of Object) = From row In m_ActiveDS.Tables(0).Rows Where CType(row, DataRow)("fid") = fid

            Dim x As DataSet
            Dim CaptionID As String

            x = New DataSet
            CaptionID = ""
            tmpRow = (qRows(0))
            x.Tables.Add("results")
            x.Tables(0).Columns.Add("Field", GetType(String))
            x.Tables(0).Columns.Add("Value", GetType(String))

            For c = 0 To m_ActiveDS.Tables(0).Columns.Count - 1
                Dim nr As DataRow = x.Tables(0).Rows.Add()
                nr(0) = tmpRow.Table.Columns(c).Caption
                ' The column name is matched case-insensitively. The value of the MUID_G column
                ' becomes the caption id passed to the grid.
                If nr(0).ToString.ToUpper = "MUID_G" Then
                    CaptionID = CStr(tmpRow(c))
                End If
                ' Null values are shown as empty strings.
                If Not IsDBNull(tmpRow(c)) Then
                    nr(1) = tmpRow(c)
                Else
                    nr(1) = ""
                End If
            Next
            m_PickPnt.Position = New PointLatLng(argItem.Position.Lat, argItem.Position.Lng)
            ' The tooltip text is set, but the mode below is Never, so it is not displayed.
            m_PickPnt.ToolTipText = "PickPnt"
            m_PickPnt.IsVisible = True
            '
            m_PickPnt.ToolTipMode = MarkerTooltipMode.Never
            m_Top.IsVisibile = True
            '
            SelectDataGridRowbyFID(CInt(tmpRow("fid")))
            GoFillDisplayGrid(x, m_GsLayer, CaptionID)
            '
            ' select poly
            '
            If Not m_SelectPoly Is Nothing Then
                Call m_Top.Polygons.Clear()
            End If
            m_SelectPoly = Nothing
            '
            '   select route 
            '
            If Not m_SelectRoute Is Nothing Then
                Call m_Top.Routes.Clear()
            End If
            m_SelectRoute = Nothing

            'evaluate for polygons
            For Each p1 In argItem.Overlay.Polygons
                ' The Tag is compared with each shape's name through late binding. Every match is
                ' added to m_Top, and m_SelectPoly ends up holding the last match.
                If argItem.Tag = p1.Name Then
                    m_SelectPoly = New GMapPolygon(p1.Points, p1.Name)
                    Call m_Top.Polygons.Add(m_SelectPoly)
                    m_SelectPoly.IsVisible = True
                End If
            Next
            'evaluate for routes
            For Each r1 In argItem.Overlay.Routes
                If argItem.Tag = r1.Name Then
                    m_SelectRoute = New GMapRoute(r1.Points, r1.Name)
                    Call m_Top.Routes.Add(m_SelectRoute)
                    ' The highlight is yellow and 2 pixels wider than the source route, so it
                    ' stands out over the original.
                    m_SelectRoute.Stroke.Color = Color.Yellow
                    m_SelectRoute.Stroke.Width = r1.Stroke.Width + 2
                    m_SelectRoute.IsVisible = True
                End If
            Next

        Catch ex As Exception

        End Try
        ' Runs after the catch, so the wait cursor is reset whether or not the identify step
        ' succeeded.
        ShowWaitCursor(False)
    End Sub


End Class
