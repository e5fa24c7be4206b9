' Handles mouse and zoom events on MainMap and loads SQL layer definitions from INI files. A drag
' sets m_IsDragging and hides every map overlay; the next MouseUp sees that flag, clears it,
' redraws and shows the overlays instead of identifying anything. A wheel turn hides six overlays,
' and OnMapZoomChanged redraws and shows them again. Otherwise MouseUp is the pick path: the right
' button drops the shared marker m_PickPnt, and the left button searches the active dataset's
' overlay or the GIS layers and highlights hits in m_Top, tracked by m_SelectPoly and
' m_SelectRoute. GetSQLBaseLayers reads an index INI and calls ReadSQLLayerIni once per entry to
' fill m_BaseLayer.
#Region "Imports"

Imports System.IO
Imports System.Security
Imports System.Security.Cryptography
Imports System.Data.SQLite
Imports System.Data.SqlClient
Imports System.Data.Common
Imports System.Web
Imports Microsoft.VisualBasic.FileIO
Imports GMap.NET
Imports GMap.NET.MapProviders
Imports GMap.NET.WindowsForms
Imports GMap.NET.WindowsForms.Markers
Imports GMap.NET.WindowsForms.ToolTips
Imports GMap.NET.Internals
Imports PrivoVia.modGeoSyncGo
Imports PrivoVia.modBackgroundWorkers
Imports PrivoVia.modSQLite

#End Region

Partial Public Class frmMap
    Inherits System.Windows.Forms.Form

#Region "Global Variables"

#End Region

    ''' <summary>
    ''' Moves the shared pick marker to the given latitude and longitude and shows argDesc as an
    ''' always-on light blue tooltip. Any exception is swallowed, so the caller is never told of a
    ''' failure, and the marker may be left partly updated.
    ''' </summary>
    Friend Sub SetPickPnt(argLat As Double, argLng As Double, argDesc As String)

        Try
            ' Position is set before IsVisible, so the marker is never shown at its old location.
            m_PickPnt.Position = New PointLatLng(argLat, argLng)
            m_PickPnt.IsVisible = True

            m_PickPnt.ToolTipText = argDesc
            m_PickPnt.ToolTipMode = MarkerTooltipMode.Always
            m_PickPnt.ToolTip.Fill = Brushes.LightBlue
        Catch ex As Exception
        End Try

    End Sub

#Region "Map Events"


    ''' <summary>
    ''' Chooses one action per mouse-up, in priority order. The measure tool comes first, then the
    ''' draw filter; both only add a measure point. Next, the end of a drag. Only a plain click
    ''' identifies anything: the right button places a location marker, and the left button searches
    ''' for a feature.
    ''' </summary>
    Private Sub MainMap_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles MainMap.MouseUp

        Dim oItem As GMapMarker
        Dim oRouteItem As CustomGMapRoute
        Dim oPolyItem As CustomGMapPolygon
        Dim oMarkerItem As GMapMarker_AVA
        Dim oLayer As clsLayer
        Dim oFoundLayer As clsLayer
        Dim sItem As String
        Dim oItemIndex As Integer
        Dim iGsID As Integer

        ' Every mouse-up, in any mode, starts the identify marker list over at index 0.
        m_IDMarkersList.Clear()
        m_IDMarkersIndex = 0

        m_MouseDown = False
        ' Measure mode wins over every other mode. The click goes to AddtoMeasure as a pixel
        ' point, not as lat/lng, and only while a measurement is active.
        If tlMeasure.Checked = True Then
            If m_MeasureActive = True Then
                AddtoMeasure(New System.Drawing.PointF(e.X, e.Y))
            End If
        Else
            ' The draw filter also feeds AddtoMeasure, and also only when m_MeasureActive is set.
            ' With the filter on, a click never identifies.
            If m_DrawFilterActive = True Then
                If m_MeasureActive = True Then
                    AddtoMeasure(New System.Drawing.PointF(e.X, e.Y))
                End If
            Else
                If m_IsDragging = False Then


                    EditLocationTextMenu.Enabled = True
                    ' A right click needs no hit: it marks the clicked spot, whatever lies under
                    ' it.
                    If e.Button = Windows.Forms.MouseButtons.Right Then
                        Call GoFillDisplayGrid(Nothing, m_GsLayer, "")

                        ' The pixel position is turned into lat/lng at the current zoom and pan.
                        ' The same screen spot therefore gives a different location after the map
                        ' moves.
                        m_PickPnt.Position = MainMap.FromLocalToLatLng(e.X, e.Y)
                        m_PickPnt.IsVisible = True
                        m_PickPnt.ToolTipText = "Location"
                        m_PickPnt.ToolTipMode = MarkerTooltipMode.Always
                        m_PickPnt.ToolTip.Fill = Brushes.LightBlue

                        IDLocation("", True)
                        If m_GsLayer.ToUpper.StartsWith("MYPOINTS_") = True Then

                        End If
                        sItem = m_GsLayer.ToUpper

                        ' For MS4 projects, the active MS4 feature code comes from the layer name
                        ' prefix. The test is case-insensitive, since sItem is upper-cased and
                        ' then compared lower-cased. For example, "MS4Outfalls_A" gives "OFINFO".
                        ' The three prefixes never overlap, so at most one matches. With no match,
                        ' ActiveMS4Feature keeps its previous value.
                        If g_GoProject.IxtaVikType.ToUpper.StartsWith("MS4") = True Then
                            If m_GsLayer.ToUpper.StartsWith("MS4") = True Then

                            End If

                            If sItem.ToLower.StartsWith("ms4constructionsites") = True Then
                                g_MS4.ActiveMS4Feature = "CSINFO"
                            End If
                            If sItem.ToLower.StartsWith("ms4outfalls") = True Then
                                g_MS4.ActiveMS4Feature = "OFINFO"
                            End If
                            If sItem.ToLower.StartsWith("ms4stormfacilities") = True Then
                                g_MS4.ActiveMS4Feature = "SWINFO"
                            End If

                        End If

                        If g_GoProject.IxtaVikType.ToUpper.StartsWith("FIRE") = True Then

                        End If
                    Else
                        Debug.WriteLine("left pick")
                        sItem = ""
                        ' A left click drops any highlight in m_Top before searching, so an old
                        ' selection never survives a new pick.
                        m_Top.Polygons.Clear()
                        m_Top.Routes.Clear()
                        If Not m_ActiveDS Is Nothing Then
                            ' The geometry type comes from row 0 of the "settings" table. That
                            ' table must have at least one row; this handler has no Try, so an
                            ' empty table raises an exception out of it.
                            sItem = m_ActiveDS.Tables("settings").Rows(0).Item("geometrytype").ToString.ToLower
                            ' Any geometry type other than point, polyline or polygon matches no
                            ' case, so the click only clears the highlights.
                            Select Case sItem
                                Case "point"
                                    oItem = FindMarkerFeature(MainMap.FromLocalToLatLng(e.X, e.Y), New GMap.NET.GPoint(e.X, e.Y), m_GsOverlay)

                                    If Not oItem Is Nothing Then
                                        ' The hit marker's Tag picks the action. A RectLatLng
                                        ' zooms the map to fit that rectangle. A GMapPolygon is
                                        ' highlighted in m_Top, then the map centres on the marker
                                        ' and steps in one zoom level through the zoom-in button
                                        ' handler. Any other Tag is identified.
                                        If TypeOf oItem.Tag Is RectLatLng Then

                                            MainMap.SetZoomToFitRect(CType(oItem.Tag, RectLatLng))
                                        Else
                                            If TypeOf oItem.Tag Is GMapPolygon Then
                                                m_Top.Polygons.Add(oItem.Tag)

                                                ' ZoomtoXY takes longitude first, then latitude.
                                                Me.ZoomtoXY(oItem.Position.Lng, oItem.Position.Lat)
                                                tlZoomIn_Click(tlZoomIn, New EventArgs)
                                            Else
                                                IdentifyMarker(oItem)
                                            End If
                                        End If

                                    Else
                                        ' A miss hides the pick marker, drops any selection and
                                        ' refreshes the display grid for m_GsLayer.
                                        m_PickPnt.IsVisible = False
                                        If Not m_SelectPoly Is Nothing Then
                                            m_Top.Polygons.Clear()
                                            m_SelectPoly = Nothing
                                        End If
                                        If Not m_SelectRoute Is Nothing Then
                                            m_Top.Routes.Clear()
                                            m_SelectRoute = Nothing
                                        End If

                                        Call GoFillDisplayGrid(Nothing, m_GsLayer, "")
                                    End If

                                ' For polyline data, lines are tested first. After a line miss,
                                ' the selections are cleared and the grid refreshed before a
                                ' marker search on the same overlay, so point markers in that
                                ' overlay can still be picked.
                                Case "polyline"
                                    oItem = FindRouteFeature(MainMap.FromLocalToLatLng(e.X, e.Y), New GMap.NET.GPoint(e.X, e.Y), m_GsOverlay)

                                    If Not oItem Is Nothing Then
                                        IdentifyMarker(oItem)
                                    Else
                                        m_PickPnt.IsVisible = False
                                        If Not m_SelectPoly Is Nothing Then
                                            m_Top.Polygons.Clear()
                                            m_SelectPoly = Nothing
                                        End If
                                        If Not m_SelectRoute Is Nothing Then
                                            m_Top.Routes.Clear()
                                            m_SelectRoute = Nothing
                                        End If

                                        Call GoFillDisplayGrid(Nothing, m_GsLayer, "")

                                        oItem = FindMarkerFeature(MainMap.FromLocalToLatLng(e.X, e.Y), New GMap.NET.GPoint(e.X, e.Y), m_GsOverlay)

                                        If Not oItem Is Nothing Then
                                            If TypeOf oItem.Tag Is RectLatLng Then

                                                MainMap.SetZoomToFitRect(CType(oItem.Tag, RectLatLng))
                                            Else
                                                If TypeOf oItem.Tag Is GMapPolygon Then
                                                    m_Top.Polygons.Add(oItem.Tag)

                                                    Me.ZoomtoXY(oItem.Position.Lng, oItem.Position.Lat)
                                                    tlZoomIn_Click(tlZoomIn, New EventArgs)
                                                Else
                                                    IdentifyMarker(oItem)
                                                End If
                                            End If

                                        End If

                                    End If
                                ' Polygon data has no fallback search: a miss only clears the
                                ' selection and refreshes the grid.
                                Case "polygon"
                                    oItem = FindPolygonFeature(MainMap.FromLocalToLatLng(e.X, e.Y), New GMap.NET.GPoint(e.X, e.Y), m_GsOverlay)

                                    If Not oItem Is Nothing Then

                                        IdentifyMarker(oItem)
                                    Else
                                        m_PickPnt.IsVisible = False
                                        If Not m_SelectPoly Is Nothing Then
                                            m_Top.Polygons.Clear()
                                            m_SelectPoly = Nothing
                                        End If
                                        If Not m_SelectRoute Is Nothing Then
                                            m_Top.Routes.Clear()
                                            m_SelectRoute = Nothing
                                        End If

                                        Call GoFillDisplayGrid(Nothing, m_GsLayer, "")


                                    End If
                            End Select
                        Else
                            ' With no active dataset, the GIS reference layers are searched
                            ' instead. The grid is first refreshed with an empty layer name, so a
                            ' miss leaves it with no layer.
                            If Not m_GISLayersList Is Nothing Then
                                m_PickPnt.IsVisible = False
                                If Not m_SelectPoly Is Nothing Then
                                    m_Top.Polygons.Clear()
                                    m_SelectPoly = Nothing
                                End If
                                If Not m_SelectRoute Is Nothing Then
                                    m_Top.Routes.Clear()
                                    m_SelectRoute = Nothing
                                End If

                                Call GoFillDisplayGrid(Nothing, "", "")

                                ' The list is walked from its last entry to its first. Each pass
                                ' runs the find for that layer's geometry type over all of
                                ' m_Ref1Overlay. The hit counts only if its own layer has the same
                                ' name as the current entry, ignoring case. For example, with
                                ' [Parcels, Roads], a road hit is taken at index 1 and Exit For
                                ' ends the search.
                                For oItemIndex = m_GISLayersList.Count - 1 To 0 Step -1
                                    oLayer = m_GISLayersList(oItemIndex)
                                    Select Case oLayer.LayerType.ToLower
                                        Case "polygon"
                                            oPolyItem = FindGISPolygonFeature(MainMap.FromLocalToLatLng(e.X, e.Y), New GMap.NET.GPoint(e.X, e.Y), m_Ref1Overlay)
                                            If Not oPolyItem Is Nothing Then
                                                oFoundLayer = oPolyItem.GetLayer()
                                                ' A hit from some other layer is passed over, and
                                                ' the loop tries the next entry. Layer types other
                                                ' than polygon, polyline and point are skipped.
                                                If oFoundLayer.LayerName.ToLower = oLayer.LayerName.ToLower Then
                                                    iGsID = oFoundLayer.GsID
                                                    IdentifyGISLayer(oPolyItem, oFoundLayer, iGsID)
                                                    Exit For
                                                End If
                                            End If
                                        Case "polyline"
                                            oRouteItem = FindGISRouteFeature(MainMap.FromLocalToLatLng(e.X, e.Y), New GMap.NET.GPoint(e.X, e.Y), m_Ref1Overlay)
                                            If Not oRouteItem Is Nothing Then
                                                oFoundLayer = oRouteItem.GetLayer()
                                                If oFoundLayer.LayerName.ToLower = oLayer.LayerName.ToLower Then
                                                    iGsID = oFoundLayer.GsID
                                                    IdentifyGISLayer(oRouteItem, oFoundLayer, iGsID)
                                                    Exit For
                                                End If
                                            End If
                                        Case "point"
                                            oMarkerItem = FindGISMarkerFeature(MainMap.FromLocalToLatLng(e.X, e.Y), New GMap.NET.GPoint(e.X, e.Y), m_Ref1Overlay)
                                            If Not oMarkerItem Is Nothing Then
                                                oFoundLayer = oMarkerItem.GetLayer()
                                                If oFoundLayer.LayerName.ToLower = oLayer.LayerName.ToLower Then
                                                    iGsID = oFoundLayer.GsID
                                                    IdentifyGISLayer(oMarkerItem, oFoundLayer, iGsID)
                                                    Exit For
                                                End If
                                            End If
                                    End Select
                                Next
                            End If
                        End If
                    End If
                Else
                    ' A mouse-up after a drag only clears the flag and redraws; it never
                    ' identifies. Selections are cleared from m_Top, as a missed click clears them.
                    m_IsDragging = False
                    If Not m_SelectPoly Is Nothing Then
                        m_Top.Polygons.Clear()
                        m_SelectPoly = Nothing
                    End If
                    If Not m_SelectRoute Is Nothing Then
                        m_Top.Routes.Clear()
                        m_SelectRoute = Nothing
                    End If

                    ' In large-data mode, nothing is redrawn after a drag. The order is SQL
                    ' layers, then the reference overlay, then the active overlay with the extra
                    ' True flag.
                    If m_LargeDataMode = False Then
                        DrawSQLLayers()
                        DrawFeatures(m_RefOverlay, m_RefDS)
                        DrawFeatures(m_GsOverlay, m_ActiveDS, True)

                    End If


                    ' Only these five overlays are shown here. The drag hid every overlay, so the
                    ' rest depend on the draw calls above.
                    m_Top.IsVisibile = True
                    m_GsExtent.IsVisibile = True
                    m_TopMeasure.IsVisibile = True
                    m_TopFilter.IsVisibile = True
                    m_SelOverlay.IsVisibile = True
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Overlays are hidden while the wheel zooms. OnMapZoomChanged makes five of them visible
    ''' again; m_GsOverlay comes back with its redraw, there only with large-data mode off (else
    ''' with Draw Features). A wheel turn past MaxZoom or MinZoom changes no zoom, so nothing is
    ''' hidden then.
    ''' </summary>
    Private Sub MainMap_MouseWheel(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles MainMap.MouseWheel

        ' A Delta of zero meets neither test, so it still hides the overlays.
        If (e.Delta > 0 AndAlso MainMap.Zoom >= MainMap.MaxZoom) OrElse (e.Delta < 0 AndAlso MainMap.Zoom <= MainMap.MinZoom) Then Exit Sub
        m_GsOverlay.IsVisibile = False
        m_Top.IsVisibile = False
        m_GsExtent.IsVisibile = False
        m_TopMeasure.IsVisibile = False
        m_TopFilter.IsVisibile = False
        m_SelOverlay.IsVisibile = False

    End Sub
    ''' <summary>
    ''' Sets the flag that makes the next MouseUp redraw instead of identify. A drag hides every
    ''' overlay in MainMap.Overlays, not only the six that the wheel hides.
    ''' </summary>
    Private Sub MainMap_OnMapDrag() Handles MainMap.OnMapDrag
        m_IsDragging = True
        For Each o As GMapOverlay In MainMap.Overlays

            o.IsVisibile = False

        Next
        Debug.WriteLine("drag")
    End Sub
    ''' <summary>
    ''' Runs after any zoom change. It updates the unit and zoom readouts, redraws unless large-data
    ''' mode is on, shows the five top overlays, and then syncs the trackbar, the prefetch button
    ''' and the bitmap.
    ''' </summary>
    Private Sub MainMap_OnMapZoomChanged() Handles MainMap.OnMapZoomChanged

        UpdateUnitLatLng(MainMap)
        StatusZoom.Text = MainMap.Zoom.ToString

        If m_LargeDataMode = False Then
            DrawSQLLayers()
            DrawFeatures(m_RefOverlay, m_RefDS)
            DrawFeatures(m_GsOverlay, m_ActiveDS, True)

        End If
        m_Top.IsVisibile = True
        m_GsExtent.IsVisibile = True
        m_TopMeasure.IsVisibile = True
        m_TopFilter.IsVisibile = True
        m_SelOverlay.IsVisibile = True

        ' Zoom is raised to the trackbar minimum so the Value assignment below stays in range. For
        ' example, a minimum of 3 and a zoom of 1 set both to 3. Only the lower bound is checked
        ' here.
        If MainMap.Zoom < TrackBar1.Minimum Then
            MainMap.Zoom = TrackBar1.Minimum
        End If
        TrackBar1.Value = MainMap.Zoom

        ' Prefetch is offered only at zoom 2 or deeper; at zoom 0 or 1 it is disabled.
        If MainMap.Zoom >= 2 Then
            tlPrefetch.Enabled = True
        Else
            tlPrefetch.Enabled = False
        End If

        GetBitMap(False)


    End Sub
#End Region

#Region "Map File Data"


#Region "INI/DB"
    ''' <summary>
    ''' Builds a clsLayer from a layer INI file, one bracketed key at a time through ReadINI. It
    ''' returns Nothing when the file does not exist. Every exception is swallowed and oItem is
    ''' still returned, so a read that fails midway can give back a partly filled layer.
    ''' </summary>
    Private Function ReadSQLLayerIni(argFile As String) As clsLayer

        ' This return value is replaced by the final Return oItem. oItem starts as Nothing, which
        ' is what a missing file returns.
        ReadSQLLayerIni = Nothing
        Dim oItem As clsLayer = Nothing
        Dim oRenderer As clsGoRenderer = Nothing
        Dim AR As String()
        Dim sRelate As GsRelate
        Try
            If File.Exists(argFile) = True Then
                oItem = New clsLayer
                Dim sItem As String
                sItem = ReadINI(argFile, "[LAYERNAME]")

                oItem.LayerName = sItem
                sItem = ReadINI(argFile, "[CONNECTION]")

                oItem.Connection = sItem
                sItem = ReadINI(argFile, "[LAYERTABLE]")

                oItem.LayerTable = sItem
                sItem = ReadINI(argFile, "[LAYERTYPE]")

                oItem.LayerType = sItem
                sItem = ReadINI(argFile, "[LABELFIELD]")

                oItem.LabelField = sItem
                sItem = ReadINI(argFile, "[LABELON]")

                oItem.LabelOn = sItem
                sItem = ReadINI(argFile, "[LABELLEVEL]")

                ' Val keeps the leading number and yields 0 for text with none: "12px" gives 12,
                ' and "" gives 0.
                oItem.LabelLevel = Val(sItem)
                sItem = ReadINI(argFile, "[LABELCOLOR]")

                oItem.LabelColor = sItem
                sItem = ReadINI(argFile, "[LABELFILTERDUPS]")

                oItem.LabelFilterDups = sItem
                sItem = ReadINI(argFile, "[LABELFILTEROVERLAPS]")

                oItem.LabelFilterOverlaps = sItem
                sItem = ReadINI(argFile, "[LAYERWIDTH]")

                oItem.LayerWidth = Val(sItem)
                sItem = ReadINI(argFile, "[LAYERCOLOR]")

                oItem.LayerColor = sItem
                sItem = ReadINI(argFile, "[LAYERMARKER]")

                oItem.LayerMarker = sItem
                sItem = ReadINI(argFile, "[LAYERFILLCOLOR]")

                oItem.LayerFillColor = sItem
                sItem = ReadINI(argFile, "[LAYERSOLID]")

                oItem.LayerSolid = sItem
                sItem = ReadINI(argFile, "[MAXFEATURES]")

                ' MaxFeatures, MinZoom and MaxZoom are set only when the value is above zero. A
                ' blank, zero or non-numeric entry keeps whatever value clsLayer already holds.
                If Val(sItem) > 0 Then
                    oItem.MaxFeatures = Val(sItem)
                End If

                sItem = ReadINI(argFile, "[MINZOOM]")

                If Val(sItem) > 0 Then
                    oItem.MinZoom = Val(sItem)
                End If

                sItem = ReadINI(argFile, "[MAXZOOM]")

                If Val(sItem) > 0 Then
                    oItem.MaxZoom = Val(sItem)
                End If
                ' Each GSRELATE value is five fields split on ';':
                ' Name;CS;table;LayerField;RelateField. A value with fewer fields raises an
                ' exception that this inner Try catches. That skips any later relates, but WHERE
                ' and the renderer are still read.
                Try
                    sItem = ReadINI(argFile, "[GSRELATE1]")
                    If sItem <> "" Then
                        AR = sItem.Split(";")
                        sRelate.Name = AR(0)
                        sRelate.CS = AR(1)
                        sRelate.table = AR(2)
                        sRelate.LayerField = AR(3)
                        sRelate.RelateField = AR(4)
                        sRelate.isGIS = True
                        oItem.Relate1 = sRelate
                    End If
                    sItem = ReadINI(argFile, "[GSRELATE2]")
                    If sItem <> "" Then
                        AR = sItem.Split(";")
                        sRelate.Name = AR(0)
                        sRelate.CS = AR(1)
                        sRelate.table = AR(2)
                        sRelate.LayerField = AR(3)
                        sRelate.RelateField = AR(4)
                        sRelate.isGIS = True
                        oItem.Relate2 = sRelate
                    End If
                    sItem = ReadINI(argFile, "[GSRELATE3]")
                    If sItem <> "" Then
                        AR = sItem.Split(";")
                        sRelate.Name = AR(0)
                        sRelate.CS = AR(1)
                        sRelate.table = AR(2)
                        sRelate.LayerField = AR(3)
                        sRelate.RelateField = AR(4)
                        sRelate.isGIS = True
                        oItem.Relate3 = sRelate
                    End If
                Catch ex As Exception
                End Try

                ' The WHERE text is stored as read, with no checks.
                sItem = ReadINI(argFile, "[WHERE]")

                oItem.sWhere = sItem
                sItem = ReadINI(argFile, "[RENDERON]")

                ' A renderer is built only when RENDERON is "true", in any letter case. It reads
                ' its settings from this same file.
                If sItem.ToLower = "true" Then
                    oItem.GoRenderer = New clsGoRenderer
                    oItem.GoRenderer.ResetBaseRenderer(argFile)
                End If


            End If
        Catch ex As Exception

        End Try

        Return oItem

    End Function
    ''' <summary>
    ''' Rebuilds m_BaseLayer from SQLLayers\Baselayers.lyr.ini under g_RootWebIDPath.
    ''' </summary>
    Friend Sub GetSQLBaseLayers()

        ' m_BaseLayer is reset first, so it stays Nothing when the folder or the index file is
        ' missing.
        m_BaseLayer = Nothing
        Try
            If Directory.Exists(CheckforSlash(g_RootWebIDPath) & "SQLLayers") = True Then
                If File.Exists(CheckforSlash(g_RootWebIDPath) & "SQLLayers\Baselayers.lyr.ini") = True Then
                    m_BaseLayer = New List(Of BaseLayer)

                    ' The keys BASELAYER1 to BASELAYER19 are read in order, so the list follows
                    ' the key numbers. Each call gives each entry a fresh GUID.
                    For i = 1 To 19
                        Dim sItem As String = ReadINI(CheckforSlash(g_RootWebIDPath) & "SQLLayers\Baselayers.lyr.ini", "[BASELAYER" & i.ToString & "]")
                        Dim oItem As BaseLayer
                        ' An entry has the form ini|visible|group. For example,
                        ' "Roads.lyr.ini|false|Transport" gives a hidden layer in group Transport.
                        Dim AR As String() = sItem.Split("|")

                        oItem.ini = AR(0)
                        oItem.Visible = True
                        oItem.Group = "default"
                        oItem.Msg = ""
                        Dim g As Guid = Guid.NewGuid()
                        oItem.guid = g.ToString
                        ' A missing second field, or any text but "false", leaves the layer
                        ' visible. A missing or empty third field keeps the group "default".
                        If AR.Count > 1 Then
                            If AR(1).ToLower = "false" Then
                                oItem.Visible = False
                            End If
                        End If
                        If AR.Count > 2 Then
                            If AR(2) <> "" Then
                                oItem.Group = AR(2)
                            End If
                        End If

                        ' An entry is added only when its INI file exists. If ReadINI gives an
                        ' empty string, the path names the folder itself; File.Exists is false for
                        ' a folder, so ReadSQLLayerIni returns Nothing and the entry is skipped.
                        ' An exception stops the loop but keeps the entries already added.
                        Dim oLayer As clsLayer = ReadSQLLayerIni(CheckforSlash(g_RootWebIDPath) & "SQLLayers\" & AR(0))

                        If Not oLayer Is Nothing Then
                            oItem.Layer = oLayer
                            oItem.Name = oLayer.LayerName
                            m_BaseLayer.Add(oItem)
                        End If
                    Next
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub

#End Region
#End Region


End Class
