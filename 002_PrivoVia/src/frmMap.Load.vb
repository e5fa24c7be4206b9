Imports System.IO
Imports GMap.NET
Imports GMap.NET.MapProviders
Imports GMap.NET.WindowsForms
Imports GMap.NET.WindowsForms.Markers

Partial Public Class frmMap
    Inherits System.Windows.Forms.Form

    ' The line drawn from the last measure point to the mouse while a measure or boundary is drawn.
    Private m_MeasureRubber As GMapRoute
    ' The node markers of the last network trace, on m_Top.
    Private m_NodeMarkers As New List(Of GMapMarker)

#Region "Load"
    ''' <summary>
    ''' Makes the overlays (bottom to top: base layers, reference layer, extents, GeoSearch layer,
    ''' selection, filter shapes, measure, pick/move/GPS), the pick point, the timers and workers,
    ''' then sets the basemap, the zoom range and the start view, and loads the base layers and the
    ''' layer list. The overlays come first: a zoom or position change redraws them.
    ''' </summary>
    Private Sub frmMap_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_Ref1Overlay = New GMapOverlay("baselayers")
        m_RefOverlay = New GMapOverlay("reference")
        m_GsExtent = New GMapOverlay("extent")
        m_GsOverlay = New GMapOverlay("geosearch")
        m_SelOverlay = New GMapOverlay("selection")
        m_TopFilter = New GMapOverlay("filter")
        m_TopMeasure = New GMapOverlay("measure")
        m_Top = New GMapOverlay("top")
        For Each o As GMapOverlay In {m_Ref1Overlay, m_RefOverlay, m_GsExtent, m_GsOverlay, m_SelOverlay, m_TopFilter, m_TopMeasure, m_Top}
            MainMap.Overlays.Add(o)
        Next

        m_PickPnt = New GMapMarker_GeoSearch(New PointLatLng(0, 0))
        m_PickPnt.IsVisible = False
        m_PickPnt.IsHitTestVisible = False
        m_Top.Markers.Add(m_PickPnt)
        m_Center = New GMapMarker_Centroid(New PointLatLng(0, 0))
        m_Center.IsVisible = False
        m_Center.IsHitTestVisible = False
        m_Top.Markers.Add(m_Center)

        m_IDMarkersList = New List(Of GMapMarker)
        GsLayerisFiltered = New CheckBox
        m_GsRenderer = New clsGoRenderer
        m_RefRenderer = New clsGoRenderer

        m_ActiveRefreshWorker = New System.ComponentModel.BackgroundWorker
        m_ActiveRefreshWorker.WorkerSupportsCancellation = True
        m_RefRefreshWorker = New System.ComponentModel.BackgroundWorker
        m_RefRefreshWorker.WorkerSupportsCancellation = True
        ' The refresh interval is set in seconds in the preferences, 60 when not set.
        Dim strInterval As String
        If g_IsManager Then
            strInterval = GetSetting("GeoSyncGo", "Preferences", "RefreshODBCInterval", "60")
        Else
            strInterval = GetSetting("GeoSyncGo", "Preferences", "RefreshODBCInterval2", "60")
        End If
        If Val(strInterval) <= 0 Then strInterval = "60"
        m_TimerList = New List(Of Integer)
        m_TimerList.Add(CInt(Val(strInterval) * 1000))

        ' The GPS timer belongs to the form's components, so it stops when the form is disposed.
        m_GPSTimer = New System.Windows.Forms.Timer(components)
        m_GPSTimer.Interval = 2000
        m_GPSTimer.Enabled = True

        m_AllowDrag = True
        SyncCloudShareFoldersToolStripMenuItem.Visible = (GetSetting("GeoSyncGo", "Preferences", "LocalCloudSharePath", "") <> "")
        cboSearchOptions.SelectedIndex = 0
        cboFilterOption.SelectedIndex = 0

        Try
            MainMap.MinZoom = TrackBar1.Minimum
            MainMap.MaxZoom = TrackBar1.Maximum
            MainMap.CacheLocation = g_RootWebIDPath & "\WebCache\"
            ChangeMapProvider(butMapStreet, New EventArgs)
            MainMap.Zoom = TrackBar1.Minimum
            StatusZoom.Text = MainMap.Zoom.ToString
        Catch ex As Exception
        End Try
        Try
            tlZoomAll_Click(tlZoomAll, New EventArgs)
        Catch ex As Exception
        End Try

        Try
            m_RepManager = New frmReportManager
            m_RepManager.SetLinkedMap()
            m_RepManager.Panel1.Parent = panLinkedReports
            m_RepManager.Panel1.Dock = DockStyle.Fill
        Catch ex As Exception
        End Try
        Try
            m_ManagerReview = New frmInspectionUpdate
            m_ManagerReview.Panel1.Parent = panReview
            m_ManagerReview.Panel1.Dock = DockStyle.Fill
        Catch ex As Exception
        End Try

        GetSQLBaseLayers()
        StartMasterTimer()
        GetGSLayers2()
    End Sub
#End Region

#Region "Properties"
    Friend ReadOnly Property GsLayer() As String
        Get
            Return m_GsLayer
        End Get
    End Property

    Friend ReadOnly Property MovePnt() As GMapMarker
        Get
            Return m_MovePnt
        End Get
    End Property

    Friend ReadOnly Property GsRenderer() As clsGoRenderer
        Get
            Return m_GsRenderer
        End Get
    End Property

    Friend ReadOnly Property RefRenderer() As clsGoRenderer
        Get
            Return m_RefRenderer
        End Get
    End Property

    Friend Property ToolTipColumn() As Integer
        Get
            Return m_ToolTipColumn
        End Get
        Set(ByVal value As Integer)
            m_ToolTipColumn = value
        End Set
    End Property

    Friend Property LocationMarker() As GMapMarker
        Get
            Return m_Location
        End Get
        Set(ByVal value As GMapMarker)
            m_Location = value
        End Set
    End Property
#End Region

#Region "Move point, location marker, node markers"
    ''' <summary>Removes the move marker made by Make Move Point.</summary>
    Friend Sub ClearMovePnt()
        If m_MovePnt IsNot Nothing Then
            m_Top.Markers.Remove(m_MovePnt)
            m_MovePnt = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Shows a search result on the map: a GeoSearch marker at the row's lat and lng, carrying the
    ''' row in its Tag and its first column as tooltip, and centres the map on it.
    ''' </summary>
    Friend Sub SetLocationMarker(ByVal argRow As DataRow)
        Try
            ClearLocationMarker()
            Dim pnt As New PointLatLng(CDbl(argRow("lat")), CDbl(argRow("lng")))
            m_Location = New GMapMarker_GeoSearch(pnt)
            m_Location.Tag = argRow
            m_Location.ToolTipText = argRow(0).ToString
            m_Location.ToolTipMode = MarkerTooltipMode.Always
            m_Location.IsVisible = True
            m_Top.Markers.Add(m_Location)
            MainMap.Position = pnt
        Catch ex As Exception
        End Try
    End Sub

    Friend Sub ClearLocationMarker()
        Try
            If m_Location IsNot Nothing Then
                m_Top.Markers.Remove(m_Location)
                m_Location = Nothing
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>A marker for a network node: green when found, red otherwise, named in its tooltip.</summary>
    Friend Sub AddNodeMarkers(ByVal argLat As Double, ByVal argLng As Double, ByVal argName As String, ByVal argFound As Boolean)
        Dim m As GMapMarker
        If argFound Then
            m = New GMapMarkerGoogleGreen(New PointLatLng(argLat, argLng))
        Else
            m = New GMapMarkerGoogleRed(New PointLatLng(argLat, argLng))
        End If
        m.ToolTipText = argName
        m.ToolTipMode = MarkerTooltipMode.OnMouseOver
        m.IsHitTestVisible = False
        m_NodeMarkers.Add(m)
        m_Top.Markers.Add(m)
    End Sub

    Friend Sub ClearNodeMarkers()
        For Each m As GMapMarker In m_NodeMarkers
            m_Top.Markers.Remove(m)
        Next
        m_NodeMarkers.Clear()
    End Sub
#End Region

#Region "Navigation and basemap"
    Private Sub tlZoomIn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tlZoomIn.Click
        If MainMap.Zoom < MainMap.MaxZoom Then MainMap.Zoom = MainMap.Zoom + 1
        StatusZoom.Text = MainMap.Zoom.ToString
    End Sub

    Private Sub tlZoomOut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tlZoomOut.Click
        If MainMap.Zoom > MainMap.MinZoom Then MainMap.Zoom = MainMap.Zoom - 1
        StatusZoom.Text = MainMap.Zoom.ToString
    End Sub

    ''' <summary>
    ''' The basemap buttons: Street, Satellite, Local (the tile address in GeoSyncGoLocalProvider)
    ''' and Custom (GeoSyncGoCustomProvider, else AVAArcGISProvider), as set in the preferences. The
    ''' pressed button is highlighted.
    ''' </summary>
    Friend Sub ChangeMapProvider(ByVal sender As Object, ByVal e As System.EventArgs) Handles butMapStreet.Click, butMapSatellite.Click, butMapHybrid.Click, butMapCustom.Click
        Try
            Dim but As Button = CType(sender, Button)
            Dim sUrl As String = ""
            If but Is butMapHybrid Then
                sUrl = ProviderSetting("GeoSyncGoLocalProvider")
            ElseIf but Is butMapCustom Then
                sUrl = ProviderSetting("GeoSyncGoCustomProvider")
                If sUrl = "" Then sUrl = ProviderSetting("AVAArcGISProvider")
            End If
            MainMap.MapProvider = New UrlTileProvider(but.Text, sUrl)
            For Each b As Button In New Button() {butMapStreet, butMapSatellite, butMapHybrid, butMapCustom}
                If b Is but Then
                    b.BackColor = Color.LightBlue
                Else
                    b.BackColor = SystemColors.Control
                    b.UseVisualStyleBackColor = True
                End If
            Next
            MainMap.Refresh()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>A tile address saved by the preferences (a user environment variable), or "".</summary>
    Private Function ProviderSetting(ByVal argName As String) As String
        Dim s As String = Nothing
        Try
            s = Environment.GetEnvironmentVariable(argName, EnvironmentVariableTarget.User)
        Catch ex As Exception
        End Try
        ' Where user variables are not kept (Mono), the process environment holds it.
        If String.IsNullOrEmpty(s) Then s = Environment.GetEnvironmentVariable(argName)
        If s Is Nothing Then s = ""
        Return s
    End Function
#End Region

#Region "Layer list"
    ''' <summary>Reloads the layer list and sets the active layer to None.</summary>
    Friend Sub GetGSLayers()
        GetGSLayers2()
        LayerClick(butLayers.DropDownItems(0), New EventArgs)
    End Sub

    ''' <summary>
    ''' Fills the Layers button with None and the layer files of GeoSearchLayers (managers: the
    ''' *.gse.xml files; others: the *.gse.xml.enc files and My Reports.gse.xml), under their group
    ''' when layer groups are on, and the reference layer list with None and the *.gse.xml files.
    ''' The active layer stays checked.
    ''' </summary>
    Friend Sub GetGSLayers2()
        Try
            butLayers.DropDownItems.Clear()
            Dim itemNone As New ToolStripMenuItem("None", Nothing, AddressOf LayerClick)
            butLayers.DropDownItems.Add(itemNone)
            itemNone.Checked = (m_GsLayer Is Nothing OrElse m_GsLayer = "")
            Dim sFolder As String = CheckforSlash(g_RootWebIDPath) & "GeoSearchLayers"
            If Not Directory.Exists(sFolder) Then Exit Sub
            Dim sfiles As New List(Of String)
            If g_IsManager Then
                sfiles.AddRange(Directory.GetFiles(sFolder, "*.gse.xml"))
            Else
                sfiles.AddRange(Directory.GetFiles(sFolder, "*.gse.xml.enc"))
                If File.Exists(sFolder & "\My Reports.gse.xml") Then sfiles.Add(sFolder & "\My Reports.gse.xml")
            End If
            sfiles.Sort(StringComparer.OrdinalIgnoreCase)
            For Each sFile As String In sfiles
                Dim ftitle As String = ""
                Dim fpath As String = ""
                GetFileName(sFile, ftitle, fpath)
                Dim item As New ToolStripMenuItem(ftitle, Nothing, AddressOf LayerClick)
                item.Checked = (m_GsLayer IsNot Nothing AndAlso m_GsLayer.ToLower = ftitle.ToLower)
                Dim sGroup As String = ""
                If g_LyGroupsOn = True Then
                    Try
                        Dim ds As DataSet = GetDSfromFile(sFile)
                        If DataTableColumnExists(ds.Tables(1), "group") AndAlso Not IsDBNull(ds.Tables(1).Rows(0)("group")) Then
                            sGroup = CStr(ds.Tables(1).Rows(0)("group"))
                        End If
                    Catch ex As Exception
                    End Try
                End If
                If sGroup = "" Then
                    butLayers.DropDownItems.Add(item)
                Else
                    Dim groupItem As ToolStripMenuItem = Nothing
                    For Each gi As ToolStripItem In butLayers.DropDownItems
                        If gi.Text = sGroup AndAlso TypeOf gi Is ToolStripMenuItem AndAlso CType(gi, ToolStripMenuItem).HasDropDownItems Then groupItem = CType(gi, ToolStripMenuItem)
                    Next
                    If groupItem Is Nothing Then
                        groupItem = New ToolStripMenuItem(sGroup)
                        butLayers.DropDownItems.Add(groupItem)
                    End If
                    groupItem.DropDownItems.Add(item)
                End If
            Next

            Dim sRef As Object = ToolStripComboBox2.SelectedItem
            ToolStripComboBox2.Items.Clear()
            ToolStripComboBox2.Items.Add("None")
            For Each sFile As String In Directory.GetFiles(sFolder, "*.gse.xml")
                Dim ftitle As String = ""
                Dim fpath As String = ""
                GetFileName(sFile, ftitle, fpath)
                ToolStripComboBox2.Items.Add(ftitle)
            Next
            If sRef IsNot Nothing AndAlso ToolStripComboBox2.Items.Contains(sRef) Then ToolStripComboBox2.SelectedItem = sRef
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>A layer picked from the Layers button becomes the active GeoSearch layer.</summary>
    Friend Sub LayerClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Dim item As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
            UncheckLayerItems(butLayers.DropDownItems)
            item.Checked = True
            butLayers.ToolTipText = item.Text
            ShowWaitCursor(True)
            GsLayerisFiltered.Checked = False
            SetActiveGSLayer(item.Text)
        Catch ex As Exception
        End Try
        ShowWaitCursor(False)
    End Sub

    Private Sub UncheckLayerItems(ByVal argItems As ToolStripItemCollection)
        For Each it As ToolStripItem In argItems
            If TypeOf it Is ToolStripMenuItem Then
                CType(it, ToolStripMenuItem).Checked = False
                UncheckLayerItems(CType(it, ToolStripMenuItem).DropDownItems)
            End If
        Next
    End Sub
#End Region

#Region "Search and filter"
    ''' <summary>The toolbar search (or search on screen): filters the active layer by the toolbar's text, option and column.</summary>
    Friend Sub SearchLayer(ByVal argOnScreen As Boolean)
        If m_ActiveDS Is Nothing Then Exit Sub
        SearchLayer2(CStr(cboColOptions.SelectedItem), CStr(cboSearchOptions.SelectedItem), ToolStripSearchText.Text, argOnScreen, chkUseFilterPolygon.Checked, chkUseFilterRadius.Checked, False, False)
        GsLayerisFiltered.Checked = True
    End Sub

    ''' <summary>
    ''' Filters the active layer: the layer's file is read again and the active layer becomes its
    ''' features that pass TestFeatureSearch and, where asked, lie on screen, inside the filter
    ''' polygon, within the filter radius or have linked media. The grids and the map show the
    ''' result. The option "clear" gives every feature back. The Show Linked Media box
    ''' (argShowLinkedMedia) is read where media is shown (GoCheckhasMedia), not here.
    ''' </summary>
    Friend Sub SearchLayer2(ByVal argColumn As String, ByVal argOption As String, ByVal argText As String, ByVal argOnScreen As Boolean, ByVal argUsePolygon As Boolean, ByVal argUseRadius As Boolean, ByVal argHasMedia As Boolean, ByVal argShowLinkedMedia As Boolean)
        Try
            Dim ds As DataSet = SearchActiveLayer(argColumn, argOption, argText, argOnScreen, argUsePolygon, argUseRadius, argHasMedia)
            If ds Is Nothing Then Exit Sub
            m_ActiveDS = ds
            DataGridView1.DataSource = Nothing
            DataGridView1.DataSource = m_ActiveDS.Tables(0)
            DataGridView2.DataSource = m_ActiveDS.Tables(0)
            StatusLayerCnt.Text = m_ActiveDS.Tables(0).Rows.Count.ToString
            DrawFeatures(m_GsOverlay, m_ActiveDS, True)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>The features of the active layer's file that pass the search, as a copy of the layer; Nothing without an active layer.</summary>
    Private Function SearchActiveLayer(ByVal argColumn As String, ByVal argOption As String, ByVal argText As String, ByVal argOnScreen As Boolean, ByVal argUsePolygon As Boolean, ByVal argUseRadius As Boolean, ByVal argHasMedia As Boolean) As DataSet
        If m_ActiveDS Is Nothing Then Return Nothing
        ' SetActiveGSLayer wrote the whole layer, with its FID, to this file.
        Dim fullDS As DataSet = Nothing
        Try
            fullDS = GetDSfromFile(CheckforSlash(g_RootWebIDPath) & "GeoSearchLayers\" & m_GsLayer)
        Catch ex As Exception
        End Try
        If fullDS Is Nothing OrElse fullDS.Tables.Count < 2 Then fullDS = m_ActiveDS
        Dim resultDS As DataSet = fullDS.Clone
        For t As Integer = 1 To fullDS.Tables.Count - 1
            For Each r As DataRow In fullDS.Tables(t).Rows
                resultDS.Tables(t).ImportRow(r)
            Next
        Next
        Dim view As New RectangleF(MainMap.CurrentViewArea.Left, MainMap.CurrentViewArea.Bottom, MainMap.CurrentViewArea.WidthLng, MainMap.CurrentViewArea.HeightLat)
        Dim polyPts() As PointF = Nothing
        If argUsePolygon AndAlso g_FilterPolygon IsNot Nothing AndAlso g_FilterPolygon.Points.Count > 2 Then
            polyPts = (From p In g_FilterPolygon.Points Select New PointF(CSng(p.Lng), CSng(p.Lat))).ToArray
        End If
        Dim bHasFid As Boolean = DataTableColumnExists(fullDS.Tables(0), "fid")
        For Each r As DataRow In fullDS.Tables(0).Rows
            Dim ok As Boolean = TestFeatureSearch(argText, r, argColumn, argOption)
            If ok AndAlso argOnScreen Then ok = TestFeatureRectangle(r, view)
            If ok AndAlso polyPts IsNot Nothing Then ok = PointInPolygon(polyPts, CDbl(r("x1")), CDbl(r("y1")))
            If ok AndAlso argUseRadius AndAlso m_FilterRadius IsNot Nothing Then
                ok = GreatCircleDistance(m_FilterRadius.Position.Lat, m_FilterRadius.Position.Lng, CDbl(r("y1")), CDbl(r("x1")), True, True) <= g_Radius
            End If
            If ok AndAlso argHasMedia Then ok = FeatureHasMedia(r)
            If ok Then resultDS.Tables(0).ImportRow(r)
        Next
        Return resultDS
    End Function

    ''' <summary>True when the feature's media folder (its muid_g under the media root) holds a file that is not a .del file.</summary>
    Private Function FeatureHasMedia(ByVal argRow As DataRow) As Boolean
        Try
            Dim sFolder As String = CheckforSlash(g_RootMediaMapFolder) & CStr(argRow("muid_g"))
            If Not Directory.Exists(sFolder) Then Return False
            For Each sFile As String In Directory.GetFiles(sFolder)
                If Not sFile.ToLower.EndsWith(".del") Then Return True
            Next
        Catch ex As Exception
        End Try
        Return False
    End Function

    ''' <summary>Search tab "Search": lists the matching features in the results grid, leaving the layer as it is.</summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            If m_ActiveDS Is Nothing Then Exit Sub
            ShowWaitCursor(True)
            Application.DoEvents()
            Dim ds As DataSet = SearchActiveLayer(CStr(cboColumn.SelectedItem), CStr(cboFilterOption.SelectedItem), txtFilter.Text, chkOnScreen.Checked, chkUseFilterPolygon.Checked, chkUseFilterRadius.Checked, chkHasMedia.Checked)
            DataGridView2.DataSource = Nothing
            If ds IsNot Nothing Then DataGridView2.DataSource = ds.Tables(0)
        Catch ex As Exception
        End Try
        ShowWaitCursor(False)
    End Sub

    Private Sub butFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butFilter.Click
        Try
            If Not m_ActiveDS Is Nothing Then
                modGeoSyncGo.ShowWaitCursor(True)
                ShowWorkingGo(True, "Filtering Active Layer...")
                My.Application.DoEvents()

                SearchLayer2(CStr(Me.cboColumn.SelectedItem), CStr(Me.cboFilterOption.SelectedItem), Me.txtFilter.Text, Me.chkOnScreen.Checked, Me.chkUseFilterPolygon.Checked, Me.chkUseFilterRadius.Checked, Me.chkHasMedia.Checked, Me.chkShowLinkedMedia.Checked)
                modGeoSyncGo.ShowWaitCursor(False)
            End If
            GsLayerisFiltered.Checked = True
            ShowWorkingGo(False, "")

        Catch ex As Exception
            modGeoSyncGo.ShowWaitCursor(False)
        End Try
    End Sub

    Private Sub butClearFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butClearFilter.Click
        Me.txtFilter.Text = ""
        Me.chkUseFilterPolygon.Checked = False
        Me.chkUseFilterRadius.Checked = False
        Me.chkOnScreen.Checked = False
        Me.chkHasMedia.Checked = False
        If Not m_ActiveDS Is Nothing Then
            Cursor = Cursors.WaitCursor
            ShowWorkingGo(True, "Clearing Filter")
            My.Application.DoEvents()
            SearchLayer2(CStr(Me.cboColumn.SelectedItem), "clear", Me.txtFilter.Text, Me.chkOnScreen.Checked, Me.chkUseFilterPolygon.Checked, Me.chkUseFilterRadius.Checked, False, False)
            ShowWorkingGo(False, "")
            Cursor = Cursors.Default
        End If
        GsLayerisFiltered.Checked = False
    End Sub
#End Region

#Region "Identify"
    ''' <summary>
    ''' The line of the overlay nearest the click, within 10 pixels, given as the marker at its first
    ''' vertex (whose Tag is the line's name), or Nothing.
    ''' </summary>
    Private Function FindRouteFeature(ByVal argMapPoint As PointLatLng, ByVal argScreenPoint As GPoint, ByVal argOverlay As GMapOverlay) As GMapMarker
        Try
            Dim route As GMapRoute = NearestRoute(argScreenPoint, argOverlay)
            If route Is Nothing Then Return Nothing
            Return MarkerNamed(route.Name, argOverlay)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>The topmost polygon of the overlay holding the click, given as the marker whose Tag is its name, or Nothing.</summary>
    Private Function FindPolygonFeature(ByVal argMapPoint As PointLatLng, ByVal argScreenPoint As GPoint, ByVal argOverlay As GMapOverlay) As GMapMarker
        Try
            Dim poly As GMapPolygon = PolygonAt(argMapPoint, argOverlay)
            If poly Is Nothing Then Return Nothing
            Return MarkerNamed(poly.Name, argOverlay)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Private Function FindGISRouteFeature(ByVal argMapPoint As PointLatLng, ByVal argScreenPoint As GPoint, ByVal argOverlay As GMapOverlay) As CustomGMapRoute
        Try
            Return TryCast(NearestRoute(argScreenPoint, argOverlay), CustomGMapRoute)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Private Function FindGISPolygonFeature(ByVal argMapPoint As PointLatLng, ByVal argScreenPoint As GPoint, ByVal argOverlay As GMapOverlay) As CustomGMapPolygon
        Try
            Return TryCast(PolygonAt(argMapPoint, argOverlay), CustomGMapPolygon)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>The route nearest the screen point within 10 pixels, the earlier one on a tie.</summary>
    Private Function NearestRoute(ByVal argScreenPoint As GPoint, ByVal argOverlay As GMapOverlay) As GMapRoute
        Dim found As GMapRoute = Nothing
        Dim best As Double = 10
        For Each r As GMapRoute In argOverlay.Routes
            If r.Points.Count < 2 Then Continue For
            Dim pts(r.Points.Count - 1) As PointF
            For i As Integer = 0 To r.Points.Count - 1
                Dim lp As GPoint = MainMap.FromLatLngToLocal(r.Points(i))
                pts(i) = New PointF(lp.X, lp.Y)
            Next
            Dim d As Double = DistancetoPLine(pts, argScreenPoint.X, argScreenPoint.Y)
            If d >= 0 AndAlso d < best Then
                best = d
                found = r
            End If
        Next
        Return found
    End Function

    ''' <summary>The last (topmost) polygon holding the point.</summary>
    Private Function PolygonAt(ByVal argMapPoint As PointLatLng, ByVal argOverlay As GMapOverlay) As GMapPolygon
        Dim found As GMapPolygon = Nothing
        For Each p As GMapPolygon In argOverlay.Polygons
            If p.Points.Count < 3 Then Continue For
            Dim pts() As PointF = (From q In p.Points Select New PointF(CSng(q.Lng), CSng(q.Lat))).ToArray
            If PointInPolygon(pts, argMapPoint.Lng, argMapPoint.Lat) Then found = p
        Next
        Return found
    End Function

    ''' <summary>The marker whose Tag equals the shape's name, added to the identify list, or Nothing.</summary>
    Private Function MarkerNamed(ByVal argName As String, ByVal argOverlay As GMapOverlay) As GMapMarker
        For Each m As GMapMarker In argOverlay.Markers
            If m.Tag IsNot Nothing AndAlso m.Tag.ToString = argName Then
                m_IDMarkersList.Add(m)
                Return m
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>Lets the user change the pick point's text.</summary>
    Private Sub EditLocationTextMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditLocationTextMenu.Click
        Try
            If m_PickPnt Is Nothing OrElse m_PickPnt.IsVisible = False Then Exit Sub
            Dim s As String = InputBox("Location text", "Edit Location Text", m_PickPnt.ToolTipText)
            If s <> "" Then
                m_PickPnt.ToolTipText = s
                m_PickPnt.ToolTipMode = MarkerTooltipMode.Always
                m_PickPnt.ToolTip.Fill = Brushes.LightBlue
                MainMap.Refresh()
            End If
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "Measure"
    ''' <summary>
    ''' A screen point in UTM metres (easting X, northing Y) of its own zone, taken from the
    ''' measurement's first point (m_MeasureMapLL(0)) once there is one, so that the Single values
    ''' stay small and distances and areas between measured points come out right in metres.
    ''' </summary>
    Friend Function ProjectScreenXY(ByVal argPntF As PointF) As PointF
        Dim ll As PointLatLng = MainMap.FromLocalToLatLng(CInt(argPntF.X), CInt(argPntF.Y))
        Dim p As PNT2D
        Dim o As PointF
        p.X = ll.Lng
        p.Y = ll.Lat
        p = ProjectLLtoUTM2(p)
        If m_MeasureMapLL IsNot Nothing Then o = ProjectLLtoUTM(m_MeasureMapLL(0))
        Return New PointF(CSng(p.X - o.X), CSng(p.Y - o.Y))
    End Function

    ''' <summary>
    ''' While measuring: the line from the points clicked so far to the mouse at (argX, argY), with
    ''' the running length or area in the measure window. (0, 0) only removes that line.
    ''' </summary>
    Private Sub DrawMeasure(ByVal argX As Integer, ByVal argY As Integer)
        Try
            If m_MeasureRubber IsNot Nothing Then
                m_TopMeasure.Routes.Remove(m_MeasureRubber)
                m_MeasureRubber = Nothing
            End If
            If m_MeasureMapLL Is Nothing OrElse (argX = 0 AndAlso argY = 0) Then Exit Sub
            Dim lst As New List(Of PointLatLng)
            For Each pto As PointF In m_MeasureMapLL
                lst.Add(New PointLatLng(pto.Y, pto.X))
            Next
            lst.Add(MainMap.FromLocalToLatLng(argX, argY))
            Dim pts As New List(Of PointF)(m_MeasureMap)
            pts.Add(ProjectScreenXY(New PointF(argX, argY)))
            Dim isLine As Boolean = ShowMeasure(pts.ToArray)
            If Not isLine Then lst.Add(lst(0))
            m_MeasureRubber = New GMapRoute(lst, "measurerubber")
            m_MeasureRubber.Stroke = New Pen(Color.Purple, 2)
            m_MeasureRubber.Stroke.DashStyle = Drawing2D.DashStyle.Dash
            m_TopMeasure.Routes.Add(m_MeasureRubber)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Writes the length (feet, miles) or area (square feet, acres) of the points in metres into the
    ''' measure window, as its Distance/Area choice says. True for a length.
    ''' </summary>
    Private Function ShowMeasure(ByVal argPoints() As PointF) As Boolean
        If m_MeasureFrm Is Nothing Then Return True
        If m_MeasureFrm.RadioButton1.Checked = True Then
            Dim Ft As Double = MeasureDistance(argPoints) * 39.37 / 12
            m_MeasureFrm.TextBox1.Text = Format(Ft, "0.00")
            m_MeasureFrm.TextBox2.Text = Format(Ft / 5280, "0.000")
            Return True
        End If
        Dim area As Double = GetArea2(argPoints) * 10.7639104
        m_MeasureFrm.TextBox1.Text = Format(area, "0.00")
        m_MeasureFrm.TextBox2.Text = Format(area / 43560, "0.000")
        Return False
    End Function

    ''' <summary>
    ''' Redraws a finished measure as a line or polygon, as the measure window's choice says, with
    ''' its length or area. When a filter boundary is being drawn and "Make Filter" was pressed, the
    ''' polygon becomes the filter boundary.
    ''' </summary>
    Private Sub DrawMeasureLL()
        Try
            If m_MeasureFrm Is Nothing Then Exit Sub
            If m_MeasureActive Then
                ' Still drawing: the shape is finished with a double-click first.
                If m_DrawFilterActive Then m_MeasureFrm.Button3.Visible = True
                Exit Sub
            End If
            If m_MeasureMapLL Is Nothing OrElse m_MeasureMap Is Nothing Then Exit Sub
            m_TopMeasure.Routes.Remove(m_MeasureLine)
            m_TopMeasure.Polygons.Remove(m_MeasurePoly)
            m_MeasureLine = Nothing
            m_MeasurePoly = Nothing
            Dim lst As New List(Of PointLatLng)
            For Each pto As PointF In m_MeasureMapLL
                lst.Add(New PointLatLng(pto.Y, pto.X))
            Next
            If ShowMeasure(m_MeasureMap) Then
                m_MeasureLine = New GMapRoute(lst, "measureline")
                m_MeasureLine.Stroke.Color = Color.Purple
                m_MeasureLine.Stroke.Width = 2
                m_TopMeasure.Routes.Add(m_MeasureLine)
            Else
                m_MeasurePoly = New GMapPolygon(lst, "measurepoly")
                m_MeasurePoly.Stroke = New Pen(Color.Purple, 2)
                m_TopMeasure.Polygons.Add(m_MeasurePoly)
            End If
            If m_DrawFilterActive AndAlso m_MeasureFrm.Button3.Visible = False AndAlso m_MeasurePoly IsNot Nothing Then
                m_SelectPoly = m_MeasurePoly
                butMakeFilterBoundary_Click(butMakeFilterBoundary, New EventArgs)
                m_SelectPoly = Nothing
                m_DrawFilterActive = False
                ClearMeasure()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Draw Filter Boundary: the measure window opens on Area with "Make Filter"; the polygon clicked
    ''' on the map (double-click on its last corner) becomes the filter boundary when that is pressed.
    ''' </summary>
    Private Sub DrawFilterBoudaryToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DrawFilterBoudaryToolStripMenuItem.Click
        tlMeasure.Checked = False
        ClearMeasure()
        m_MeasureActive = False
        m_DrawFilterActive = True
        If m_MeasureFrm Is Nothing Then
            m_MeasureFrm = New frmMeasure
            m_MeasureFrm.TopLevel = True
            If g_Form IsNot Nothing Then
                m_MeasureFrm.Show(g_Form)
            Else
                m_MeasureFrm.Show(g_Form2)
            End If
        End If
        m_MeasureFrm.RadioButton2.Checked = True
        m_MeasureFrm.Button3.Visible = True
    End Sub
#End Region

#Region "Legend"
    ''' <summary>The active layer's renderer rules (value;symbol;size;color): a swatch in the colour and the value.</summary>
    Private Sub picLegend_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picLegend.Paint
        Try
            If m_GsRenderer Is Nothing OrElse m_GsRenderer.Active = False Then Exit Sub
            Dim y As Integer = 2
            Using f As New Font("Arial", 8)
                For Each sRule As String In m_GsRenderer.RenderList
                    Dim sVal() As String = sRule.Split(";"c)
                    If sVal.Length <> 4 Then Continue For
                    Using br As New SolidBrush(Color.FromName(sVal(3)))
                        Dim r As New Rectangle(4, y + 1, 10, 10)
                        Select Case sVal(1).ToLower
                            Case "square"
                                e.Graphics.FillRectangle(br, r)
                                e.Graphics.DrawRectangle(Pens.Black, r)
                            Case "triangle"
                                Dim tri() As Point = {New Point(9, y + 1), New Point(14, y + 11), New Point(4, y + 11)}
                                e.Graphics.FillPolygon(br, tri)
                                e.Graphics.DrawPolygon(Pens.Black, tri)
                            Case Else
                                e.Graphics.FillEllipse(br, r)
                                e.Graphics.DrawEllipse(Pens.Black, r)
                        End Select
                    End Using
                    e.Graphics.DrawString(sVal(0), f, Brushes.Black, 18, y)
                    y += 14
                Next
            End Using
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "Address and road tools"
    Friend Sub OpenAddressTool()
        Try
            If m_AddTool Is Nothing Then
                m_AddTool = New frmAddTool
                m_AddTool.LoadTool()
            End If
            m_AddTool.Show()
            m_AddTool.BringToFront()
        Catch ex As Exception
        End Try
    End Sub

    Friend Sub OpenRoadTool()
        Try
            If m_RoadTool Is Nothing Then
                m_RoadTool = New frmRoadsTool
                m_RoadTool.LoadTool()
            End If
            m_RoadTool.Show()
            m_RoadTool.BringToFront()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub AddressToolToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddressToolToolStripMenuItem.Click
        OpenAddressTool()
    End Sub

    Private Sub RoadToolToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RoadToolToolStripMenuItem.Click
        OpenRoadTool()
    End Sub

    ''' <summary>The tool's features leave the selection overlay with it.</summary>
    Private Sub m_AddTool_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles m_AddTool.FormClosed
        ClearSelOverlay()
        m_AddTool.Dispose()
        m_AddTool = Nothing
    End Sub

    Private Sub m_RoadTool_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles m_RoadTool.FormClosed
        ClearSelOverlay()
        m_RoadTool.Dispose()
        m_RoadTool = Nothing
    End Sub

    Private Sub ClearSelOverlay()
        m_SelOverlay.Markers.Clear()
        m_SelOverlay.Routes.Clear()
        m_SelOverlay.Polygons.Clear()
        MainMap.Refresh()
    End Sub
#End Region

#Region "Shortest path"
    ''' <summary>
    ''' The shortest way along the network layer from the Geo Point (Make Geo Point) to the pick
    ''' point: each is taken to its nearest network node, and the path is drawn on the map.
    ''' </summary>
    Private Sub FindShortestPath(ByVal argLayer As String)
        Try
            If m_Location Is Nothing OrElse m_PickPnt Is Nothing OrElse m_PickPnt.IsVisible = False Then
                ShowMessageGo(False, "Make a Geo Point at the start, then pick the end point on the map.")
                Exit Sub
            End If
            ShowWorkingGo(True, "Finding shortest path...")
            Application.DoEvents()
            Dim net As New clsNetwork
            net.FillLineArray(CheckforSlash(g_RootWebIDPath) & "GeoSearchLayers\" & argLayer)
            Dim pFrom As PNT2D
            pFrom.X = m_Location.Position.Lng
            pFrom.Y = m_Location.Position.Lat
            Dim pTo As PNT2D
            pTo.X = m_PickPnt.Position.Lng
            pTo.Y = m_PickPnt.Position.Lat
            Dim nFrom As Integer = net.FindNearestNode(pFrom)
            Dim nTo As Integer = net.FindNearestNode(pTo)
            Dim desc() As String = Nothing
            Dim path() As PNT2D = net.FindShortestPath(desc, nFrom, nTo)
            ShowWorkingGo(False, "")
            If path Is Nothing OrElse path.Length < 2 Then
                ShowMessageGo(False, "No path found.")
                Exit Sub
            End If
            Dim lst As New List(Of PointLatLng)
            For Each p As PNT2D In path
                lst.Add(New PointLatLng(p.Y, p.X))
            Next
            m_Top.Routes.Clear()
            m_SelectRoute = Nothing
            Dim route As New GMapRoute(lst, "shortestpath")
            route.Stroke = New Pen(Color.Blue, 4)
            m_Top.Routes.Add(route)
            m_Top.IsVisibile = True
        Catch ex As Exception
            ShowWorkingGo(False, "")
        End Try
    End Sub
#End Region

End Class
