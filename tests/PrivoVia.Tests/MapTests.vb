' frmMap (its Load, layers, search, identify, measure, the relates and media tabs,
' the live reference-layer refresh), clsConvexHull, GMapMarker_AVA and clsSyncMedia. Needs
' 002's <InternalsVisibleTo Include="PrivoVia.Tests" />
' and the ODBC environment of tests/run.sh (odbc/env.sh: the GsGo DSN on SQLite). Each test makes its
' own tables (unique names), its project folder and its cloud (GSGO_CLOUD) in a new lower-case temp
' folder, and its account as the admin tool does (AddGoContainer, then the account's fields).
Imports System.Data.Odbc
Imports GMap.NET
Imports GMap.NET.WindowsForms
Imports PrivoVia
Imports PrivoVia.GeoSyncGo

''' <summary>
''' Shares the "PrivoVia globals" collection with MapDialogsTests, so the two classes never run in
''' parallel.
''' </summary>
<Collection("PrivoVia globals")>
Public Class MapTests
    Implements IDisposable

    Private ReadOnly m_Folder As String
    ''' <summary>
    ''' The 8-hex-digit tag is shared by the temp folder and the table names hyd_ and insp_. Tests
    ''' that use the one GsGo database therefore each work on their own tables.
    ''' </summary>
    Private ReadOnly m_Tag As String = Guid.NewGuid.ToString("N").Substring(0, 8)
    ''' <summary>
    ''' m_Map is set only when a test calls OpenMap, which is why Dispose checks it for Nothing.
    ''' </summary>
    Private m_Map As frmMap
    Private ReadOnly m_Desktop As frmDesktop

    Public Sub New()
        m_Folder = Path.Combine(Path.GetTempPath(), "gsgomap_" & m_Tag)
        Directory.CreateDirectory(m_Folder)
        Environment.SetEnvironmentVariable("GSGO_CLOUD", Path.Combine(m_Folder, "cloud"))
        modGeoSyncGo.g_Form = Nothing
        ' The shell the map lives in (its start sets g_Form2 and the user's data folder).
        modGeoSyncGo.g_Blob = New GsGoBlobService
        m_Desktop = New frmDesktop
        m_Desktop.Show()
        ' g_RootData is set only after the desktop is shown, so it replaces the data folder the
        ' desktop's start sets.
        modGeoSyncGo.g_RootData = m_Folder
        ' The project is built locally rather than queried: id proj1 for user uid1, starting at
        ' 38.05,-84.50 and level 14, which the Load test expects as the zoom.
        modGeoSyncGo.g_GoProject = New GoProjectEntity("proj1", "uid1")
        modGeoSyncGo.g_GoProject.IxtaVikType = "ma"
        modGeoSyncGo.g_GoProject.StartupLatLng = "38.05,-84.50"
        modGeoSyncGo.g_GoProject.StartupLevel = "14"
        ' The same folder as the GeoSearchLayers parent created below, written with backslashes.
        modGeoSyncGo.g_RootWebIDPath = m_Folder & "\gsgo\uid1\proj1"
        modGeoSyncGo.g_RootMediaMapFolder = m_Folder & "\lm"
        Directory.CreateDirectory(Path.Combine(m_Folder, "gsgo", "uid1", "proj1", "GeoSearchLayers"))
        Directory.CreateDirectory(Path.Combine(m_Folder, "lm"))
        modGeoSyncGo.g_IsManager = True
        ' Every test starts with ODBC and XML edit rights on, which the add-feature and relate
        ' tests write through.
        modGeoSyncGo.g_AllowODBCEdit = True
        modGeoSyncGo.g_AllowXMLEdit = True
        modGeoSyncGo.g_Blob.ConnecttoAzure()
        modGeoSyncGo.g_Blob.AddGoContainer("maptester", "uid1")
        ' The account is added, given type ma, an expiry one year ahead, storage and an active
        ' flag, then updated and read again.
        Dim acct As GoContainerEntity = modGeoSyncGo.g_Blob.QueryGoUser("maptester", "uid1")
        acct.IxtaVikType = "ma"
        acct.Expires = Date.Now.AddYears(1)
        acct.Storage = 100000000
        acct.IsActive = True
        modGeoSyncGo.g_Blob.UpdateGoContainer(acct)
        modGeoSyncGo.g_Blob.QueryGoUser("maptester", "uid1")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If m_Map IsNot Nothing Then
            m_Map.Close()
            m_Map.Dispose()
        End If
        modGeoSyncGo.g_MapForm = Nothing
        m_Desktop.Close()
        m_Desktop.Dispose()
        modGeoSyncGo.g_Form2 = Nothing
        modGeoSyncGo.g_Blob = Nothing
        ' The refresh test sets g_IsValidODBCLayer, so it is cleared for the tests that follow.
        modGeoSyncGo.g_IsValidODBCLayer = False
    End Sub

#Region "Helpers"
    ''' <summary>
    ''' Each call opens a new connection to the GsGo DSN and runs one statement.
    ''' </summary>
    Private Shared Sub Exec(ByVal argSQL As String)
        Using cn As New System.Data.Odbc.OdbcConnection("DSN=GsGo;")
            cn.Open()
            Using cmd As New OdbcCommand(argSQL, cn)
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    Private ReadOnly Property HydTable As String
        Get
            Return "hyd_" & m_Tag
        End Get
    End Property

    Private ReadOnly Property InspTable As String
        Get
            Return "insp_" & m_Tag
        End Get
    End Property

    ''' <summary>
    ''' Five hydrants in an ODBC table (H-101..H-105, three "Good") and their layer, written by the
    ''' program's WriteODBCtoXML with a relate to the inspections table; returns the layer file name.
    ''' </summary>
    Private Function MakeLayer() As String
        ' gsid numbers the rows itself. H-101, H-103 and H-105 are Good, H-102 is Broken and H-104
        ' is Needs Paint.
        Exec("CREATE TABLE " & HydTable & " (gsid INTEGER PRIMARY KEY, name TEXT, status TEXT, xlong REAL, ylat REAL, muid_g TEXT)")
        Exec("INSERT INTO " & HydTable & " (name, status, xlong, ylat, muid_g) VALUES ('H-101','Good',-84.505,38.052,'muid-101'), ('H-102','Broken',-84.498,38.049,'muid-102'), " &
             "('H-103','Good',-84.51,38.045,'muid-103'), ('H-104','Needs Paint',-84.492,38.056,'muid-104'), ('H-105','Good',-84.5,38.05,'muid-105')")
        ' The inspection table has 9 columns. The relate test expects two panel controls for each
        ' of them.
        Exec("CREATE TABLE " & InspTable & " (gsid INTEGER PRIMARY KEY, linkid TEXT, result TEXT, muid_g TEXT, created TEXT, lastupdated TEXT, projectid TEXT, xlong REAL, ylat REAL)")
        ' Two inspections belong to muid-101 and one to muid-102.
        Exec("INSERT INTO " & InspTable & " (linkid, result, muid_g) VALUES ('muid-101','Flow OK','insp-1'), ('muid-101','Leak','insp-2'), ('muid-102','Broken cap','insp-3')")
        ' The arguments are the two fields typed as string, the connection, the table, the key
        ' muid_g, the target file, the x and y fields, zoom 0-18 with 500 features, and the relate
        ' table:muid_g:linkid, which links each hydrant's muid_g to an inspection's linkid.
        modGeoSyncGo.WriteODBCtoXML(New String() {"name^(string)", "status^(string)"}, "DSN=GsGo;", HydTable, 1, "muid_g",
            modGeoSyncGo.g_RootWebIDPath & "\GeoSearchLayers\Hydrants.gse.xml", New String() {"xlong", "ylat"}, New List(Of String),
            "0,18,500,", InspTable & ":muid_g:linkid", "", "", 0)
        Return "Hydrants.gse.xml"
    End Function

    ''' <summary>The map as frmDesktop opens it: shown once so its Load runs.</summary>
    Private Function OpenMap() As frmMap
        ' The fixed size of 1000 x 760 keeps the pixel points used by the mouse tests, up to (480,
        ' 370), on the map.
        m_Map = New frmMap
        m_Map.Size = New Size(1000, 760)
        m_Map.Show()
        modGeoSyncGo.g_MapForm = m_Map
        ' DoEvents lets messages posted during Load run before the test continues.
        Application.DoEvents()
        Return m_Map
    End Function

    Private Shared Sub WaitFor(ByVal argCondition As Func(Of Boolean))
        Dim sw As Stopwatch = Stopwatch.StartNew
        ' Polls for up to 20 seconds, pumping messages so timers can fire. It returns without
        ' failing, and the caller's assertion decides.
        While Not argCondition() AndAlso sw.ElapsedMilliseconds < 20000
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub

    ''' <summary>The Field/Value set of a feature, as the identify hands it to FillRelatesView.</summary>
    Private Shared Function FeatureFields(ByVal argMUIDG As String) As DataSet
        ' Only a name row and a muid_g row; the relate view is filled for the muid_g passed in.
        Dim ds As New DataSet
        ds.Tables.Add("results")
        ds.Tables(0).Columns.Add("Field", GetType(String))
        ds.Tables(0).Columns.Add("Value", GetType(String))
        ds.Tables(0).Rows.Add("name", "H-101")
        ds.Tables(0).Rows.Add("muid_g", argMUIDG)
        Return ds
    End Function

    ''' <summary>
    ''' Three pipes in a row as the active layer (a polyline layer as the builders write it), the map
    ''' on them, the middle one clicked (selected on the top overlay) and then over 100000 features in
    ''' the layer, which puts the map into large-data mode at its next move.
    ''' </summary>
    Private Function OpenLargePipesWithOneSelected() As frmMap
        MapDialogsTests.WritePipesLayer(modGeoSyncGo.g_RootWebIDPath & "\GeoSearchLayers\Pipes.gse.xml")
        Dim map As frmMap = OpenMap()
        map.MainMap.Zoom = 16
        map.MainMap.Position = New PointLatLng(37.00075, -85.0015)
        map.SetActiveGSLayer("Pipes.gse.xml")
        ' The local point of the middle pipe's midpoint, so the click below lands on that pipe.
        Dim mid As GPoint = map.MainMap.FromLatLngToLocal(New PointLatLng(37.00075, -85.0015))
        Mouse("OnMouseDown", MouseButtons.Left, New Point(CInt(mid.X), CInt(mid.Y)))
        Mouse("OnMouseUp", MouseButtons.Left, New Point(CInt(mid.X), CInt(mid.Y)))
        ' Exactly one route on the top overlay means the pipe is selected.
        Assert.Single(TopOverlay.Routes)
        ' 100000 empty rows on top of the 3 pipes make 100003 features, which is over the
        ' large-data count. The mode takes effect at the map's next move.
        For i As Integer = 1 To 100000
            map.GetActiveDS.Tables("GsLayer").Rows.Add()
        Next
        Return map
    End Function

    ''' <summary>A mouse event raised on the map as the mouse makes it.</summary>
    Private Sub Mouse(ByVal argName As String, ByVal argButton As MouseButtons, ByVal argAt As Point, Optional ByVal argDelta As Integer = 0)
        ' OnMouseDown and the other handlers are protected members of Control, so they are invoked
        ' by reflection with one click and the given wheel delta.
        GetType(Control).GetMethod(argName, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(m_Map.MainMap, {New MouseEventArgs(argButton, 1, argAt.X, argAt.Y, argDelta)})
    End Sub

    ''' <summary>The map's top overlay, which holds the selection.</summary>
    Private ReadOnly Property TopOverlay As GMapOverlay
        Get
            ' m_Top is private and is read by reflection.
            Return CType(GetType(frmMap).GetField("m_Top", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(m_Map), GMapOverlay)
        End Get
    End Property
#End Region

    <Fact>
    Public Sub Load_MakesTheMap_AndSetActiveGSLayerDrawsTheLayer()
        Dim layer As String = MakeLayer()
        Dim map As frmMap = OpenMap()
        ' After Load the map has 8 overlays and the project's startup level, 14.
        Assert.Equal(8, map.MainMap.Overlays.Count)
        Assert.Equal(14, CInt(map.MainMap.Zoom))
        ' The layer list of the Layers button: None, then the layer.
        Assert.Equal({"None", layer}, map.butLayers.DropDownItems.Cast(Of ToolStripItem).Select(Function(i) i.Text).ToArray)

        map.SetActiveGSLayer(layer)

        Assert.Equal(layer, map.GsLayer)
        ' All five hydrants are loaded and drawn as markers.
        Assert.Equal(5, map.GetActiveDS.Tables(0).Rows.Count)
        Assert.Equal(5, map.GsOverlay.Markers.Count)
        Assert.True(map.GsOverlay.IsVisibile)
    End Sub

    <Fact>
    Public Sub SearchLayer2_FiltersTheActiveLayer_MarkersKeepTheirFid_AndClearGivesAllBack()
        Dim layer As String = MakeLayer()
        Dim map As frmMap = OpenMap()
        map.SetActiveGSLayer(layer)

        ' "good" matches the three "Good" rows, so the comparison ignores case. The five False
        ' flags leave the other search options off.
        map.SearchLayer2("status", "Equal to", "good", False, False, False, False, False)

        Dim ds As DataSet = map.GetActiveDS
        Assert.Equal({"H-101", "H-103", "H-105"}, ds.Tables(0).Rows.Cast(Of DataRow).Select(Function(r) CStr(r("name"))).ToArray)
        Assert.Equal(3, map.GsOverlay.Markers.Count)
        ' Identify finds a marker's row by its fid: each marker's Tag is the fid of the row it shows.
        For Each m As GMapMarker In map.GsOverlay.Markers
            Dim row As DataRow = ds.Tables(0).Rows.Cast(Of DataRow).Single(Function(r) CInt(r("fid")) = CInt(m.Tag))
            Assert.Equal(CDbl(row("x1")), m.Position.Lng, 6)
        Next

        ' "paint" is matched inside "Needs Paint", the only such row.
        map.SearchLayer2("status", "Contains", "paint", False, False, False, False, False)
        Assert.Equal(1, map.GetActiveDS.Tables(0).Rows.Count)

        ' The operator "clear", with empty field and value, brings all five rows and markers back.
        map.SearchLayer2("", "clear", "", False, False, False, False, False)
        Assert.Equal(5, map.GetActiveDS.Tables(0).Rows.Count)
        Assert.Equal(5, map.GsOverlay.Markers.Count)
    End Sub

    <Fact>
    Public Sub ProjectScreenXY_MeasuresTheDistanceBetweenTwoKnownPoints()
        Dim map As frmMap = OpenMap()
        map.MainMap.Zoom = 16
        map.MainMap.Position = New PointLatLng(38.05, -84.5)
        Dim a As GPoint = map.MainMap.FromLatLngToLocal(New PointLatLng(38.05, -84.5))
        Dim b As GPoint = map.MainMap.FromLatLngToLocal(New PointLatLng(38.05, -84.497))

        ' ProjectScreenXY turns the two screen points back into map coordinates, and
        ' MeasureDistance gives the metres between them.
        Dim metres As Double = modGeometry.MeasureDistance({map.ProjectScreenXY(New PointF(a.X, a.Y)), map.ProjectScreenXY(New PointF(b.X, b.Y))})

        ' 0.003 degrees of longitude at 38.05 N is about 263 m (great circle).
        Dim expected As Double = modGeometry.GreatCircleDistance(38.05, -84.5, 38.05, -84.497, True, True) * 1609.344
        ' GreatCircleDistance gives miles here, and 1609.344 converts them to metres. A 2 percent
        ' tolerance allows for the projection.
        Assert.InRange(metres, expected * 0.98, expected * 1.02)
    End Sub

    <Fact>
    Public Sub Measure_AnAreaBoxGivesItsTrueAcres()
        Dim map As frmMap = OpenMap()
        map.MainMap.Zoom = 13
        map.MainMap.Position = New PointLatLng(38.05, -84.5)
        map.tlMeasure.PerformClick()
        ' tlMeasure opens frmMeasure non-modally, and RadioButton2 chooses the area measure.
        Dim frm As frmMeasure = Application.OpenForms.OfType(Of frmMeasure).First
        frm.RadioButton2.Checked = True
        ' An 80 x 70 px box clicked corner by corner, finished with a double-click on the last.
        Dim corners() As Point = {New Point(400, 300), New Point(480, 300), New Point(480, 370), New Point(400, 370)}
        ' raise invokes the protected mouse handlers of the map, as Mouse does.
        Dim raise = Sub(argName As String, argAt As Point) GetType(Control).GetMethod(argName, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(map.MainMap, {New MouseEventArgs(MouseButtons.Left, 1, argAt.X, argAt.Y, 0)})
        For Each c As Point In corners
            raise("OnMouseDown", c)
            raise("OnMouseUp", c)
        Next
        raise("OnMouseDoubleClick", corners(3))

        ' The box's sides on the ground (great circle, metres) give its true area.
        Dim ll() As PointLatLng = corners.Select(Function(c) map.MainMap.FromLocalToLatLng(c.X, c.Y)).ToArray
        Dim w As Double = modGeometry.GreatCircleDistance(ll(0).Lat, ll(0).Lng, ll(1).Lat, ll(1).Lng, True, True) * 1609.344
        Dim h As Double = modGeometry.GreatCircleDistance(ll(1).Lat, ll(1).Lng, ll(2).Lat, ll(2).Lng, True, True) * 1609.344
        ' 4046.8564 square metres make an acre. For example, sides of 200 m and 175 m would give
        ' 35000 / 4046.8564 ≈ 8.65 acres.
        Dim acres As Double = w * h / 4046.8564
        ' A 1 percent tolerance.
        Assert.InRange(CDbl(frm.TextBox2.Text), acres * 0.99, acres * 1.01)
    End Sub

    <Fact>
    Public Sub ZoomToLayer_ShowsTheWholeGeoSearchReferenceAndReportLayer()
        Dim layer As String = MakeLayer()
        ' Two saved reports, as frmReport keeps them, for the report layer.
        Dim folder As String = Path.Combine(m_Folder, "gsgo", "uid1", "proj1", "insp")
        ' Reports live in the project's insp folder. Each file holds name/value rows for the
        ' report id, latitude and longitude.
        Directory.CreateDirectory(folder)
        For Each f As String() In {New String() {"r1", "38.03", "-84.53"}, New String() {"r2", "38.04", "-84.52"}}
            Dim ds As New DataSet
            Dim t As DataTable = ds.Tables.Add("report")
            For Each c As String In {"name", "prompt", "type", "value"}
                t.Columns.Add(c)
            Next
            t.Rows.Add("reportid", "", "text", f(0))
            t.Rows.Add("latitude", "", "text", f(1))
            t.Rows.Add("longitude", "", "text", f(2))
            ds.WriteXml(Path.Combine(folder, f(0) & ".goreport.xml"), XmlWriteMode.WriteSchema)
        Next
        Dim map As frmMap = OpenMap()
        map.SetActiveGSLayer(layer)
        ' The active hydrant layer becomes the reference layer.
        map.MakeReferenceLayerToolStripMenuItem.PerformClick()
        ' H-103 (38.045, -84.51) and H-104 (38.056, -84.492) hold the least and greatest latitude
        ' and longitude of the five hydrants, so they are the layer's corners.
        Dim hydrants() As PointLatLng = {New PointLatLng(38.045, -84.51), New PointLatLng(38.056, -84.492)}
        Dim reports() As PointLatLng = {New PointLatLng(38.03, -84.53), New PointLatLng(38.04, -84.52)}
        ' Each layer's corners, from afar (zoom 5, elsewhere) back to the layer.
        For Each c As Tuple(Of String, ToolStripMenuItem, PointLatLng()) In {Tuple.Create(layer, map.GeoSearchLayerZoomTo, hydrants),
                Tuple.Create("Saved Reports", map.GeoSearchLayerZoomTo, reports), Tuple.Create("Saved Reports", map.ReferenceLayerZoomTo, hydrants)}
            map.SetActiveGSLayer(c.Item1)
            ' Starting at zoom 5 over 40,-100 makes sure each zoom really moves the map. After it,
            ' the view must be at zoom 12 or more and contain every expected point.
            map.MainMap.Zoom = 5
            map.MainMap.Position = New PointLatLng(40.0, -100.0)
            ' The third case keeps Saved Reports active but uses the reference layer's zoom, which
            ' must show the hydrants.
            c.Item2.PerformClick()
            Assert.True(map.MainMap.Zoom >= 12, c.Item1 & " zoom " & map.MainMap.Zoom)
            Assert.All(c.Item3, Sub(p) Assert.True(map.MainMap.CurrentViewArea.Contains(p), c.Item1))
        Next
    End Sub

    <Fact>
    Public Sub Pan_WithAPipeSelected_DropsTheSelectionAndKeepsThePipes_InLargeDataModeToo()
        Dim map As frmMap = OpenLargePipesWithOneSelected()

        ' A left drag of 100 px right and 50 px down pans the map.
        Mouse("OnMouseDown", MouseButtons.Left, New Point(300, 300))
        Mouse("OnMouseMove", MouseButtons.Left, New Point(400, 350))
        Mouse("OnMouseUp", MouseButtons.Left, New Point(400, 350))

        ' The pan drops the selection route, but the three pipes stay drawn on GsOverlay.
        Assert.Empty(TopOverlay.Routes)
        Assert.Equal(3, map.GsOverlay.Routes.Count)
    End Sub

    <Fact>
    Public Sub WheelZoom_InLargeDataMode_ShowsTheSelectionExtentAndToolOverlaysAgain()
        Dim map As frmMap = OpenLargePipesWithOneSelected()

        ' One wheel notch (delta 120) zooms from 16 to 17.
        Mouse("OnMouseWheel", MouseButtons.None, New Point(300, 300), 120)

        Assert.Equal(17, CInt(map.MainMap.Zoom))
        ' After the zoom the top, extent and selection overlays are visible again.
        Assert.True(TopOverlay.IsVisibile)
        Assert.True(map.GsExtent.IsVisibile)
        Assert.True(map.m_SelOverlay.IsVisibile)
    End Sub

    <Fact>
    Public Sub MakeConvexHull_KeepsOnlyTheOuterCorners()
        Dim hull As New clsConvexHull
        Dim pts As New List(Of PointF) From {New PointF(0, 0), New PointF(2, 0), New PointF(1, 0), New PointF(2, 2),
                                             New PointF(0, 2), New PointF(1, 1), New PointF(0.5, 1.5), New PointF(2, 2)}

        ' The input has a point on the bottom edge (1,0), two inside points and (2,2) twice. The
        ' hull drops the edge point, the inner points and the duplicate, and runs (0,0), (2,0),
        ' (2,2), (0,2). In the two-point case below, the expected order puts (1,1) before (3,1),
        ' the reverse of the input.
        Assert.Equal({New PointF(0, 0), New PointF(2, 0), New PointF(2, 2), New PointF(0, 2)}, hull.MakeConvexHull(pts).ToArray)
        ' Too few points for an area come back as they are.
        Assert.Equal({New PointF(1, 1), New PointF(3, 1)}, hull.MakeConvexHull(New List(Of PointF) From {New PointF(3, 1), New PointF(1, 1)}).ToArray)
    End Sub

    <Fact>
    Public Sub AvaMarker_DrawsItsSymbolAndItsLabel()
        Dim map As frmMap = OpenMap()
        Dim lyr As New clsLayer
        lyr.LayerMarker = "square"
        lyr.LayerWidth = 12
        lyr.LayerFillColor = "Blue"
        lyr.LayerColor = "Blue"
        lyr.LabelOn = True
        lyr.LabelLevel = 1
        lyr.LabelColor = "Red"
        Dim overlay As New GMapOverlay("avatest")
        map.MainMap.Overlays.Add(overlay)
        ' The marker sits at the map centre with the layer's 12 px blue square and a red label at
        ' label level 1.
        overlay.Markers.Add(New GMapMarker_AVA(map.MainMap.Position, lyr, "HYDRANT 9"))

        Using bmp As New Bitmap(map.MainMap.Width, map.MainMap.Height)
            map.MainMap.DrawToBitmap(bmp, New Rectangle(0, 0, bmp.Width, bmp.Height))
            Dim c As GPoint = map.MainMap.FromLatLngToLocal(map.MainMap.Position)
            ' The centre pixel is the symbol's blue fill.
            Assert.Equal(Color.Blue.ToArgb, bmp.GetPixel(CInt(c.X), CInt(c.Y)).ToArgb)
            ' The label is drawn in red to the right of the symbol.
            Dim red As Integer = 0
            ' The scan starts 8 px right of the centre, past the square's half-width of 6, and
            ' ends 90 px right or at the bitmap's edge. Rows run from 10 px above to 14 px below.
            For x As Integer = CInt(c.X) + 8 To Math.Min(bmp.Width - 1, CInt(c.X) + 90)
                For y As Integer = CInt(c.Y) - 10 To CInt(c.Y) + 14
                    Dim p As Color = bmp.GetPixel(x, y)
                    ' A pixel counts as red when R > 180 and G and B are below 90, which admits
                    ' smoothed label edges. More than 10 such pixels mean a label was drawn.
                    If p.R > 180 AndAlso p.G < 90 AndAlso p.B < 90 Then red += 1
                Next
            Next
            Assert.True(red > 10, "label pixels: " & red)
        End Using
    End Sub

    <Fact>
    Public Sub RelateSelected_ShowsItsLinkedRows_AndAddODBCRelateFeatureAddsARow()
        Dim layer As String = MakeLayer()
        Dim map As frmMap = OpenMap()
        map.SetActiveGSLayer(layer)
        map.TabControl1.SelectedTab = map.TabPage5
        ' The Hydrants layer has one relate, to the inspections table, so the view gets one node.
        map.FillRelatesView("muid-101", FeatureFields("muid-101"))
        Assert.Equal(1, map.treeRelates.Nodes.Count)

        ' Selecting the relate node fills it with the linked rows.
        map.treeRelates.SelectedNode = map.treeRelates.Nodes(0)

        Dim relNode As TreeNode = map.treeRelates.Nodes(0)
        ' muid-101 has two inspections, listed insp-2 before insp-1, the reverse of their insert
        ' order. Each child's Tag is its DataRow.
        Assert.Equal({"insp-2", "insp-1"}, relNode.Nodes.Cast(Of TreeNode).Select(Function(n) CStr(CType(n.Tag, DataRow)("muid_g"))).ToArray)
        Assert.True(map.butAddODBCRecord.Enabled)
        ' A linked record shows its fields and its media folder.
        map.treeRelates.SelectedNode = relNode.Nodes(1)
        Assert.Equal("insp-1", CStr(map.lsvRelateMedia.Tag))
        ' The inspection table has 9 columns, so the record panel holds at least 18 controls, two
        ' per field.
        Assert.True(map.TableLayoutPanel1.Controls.Count >= 2 * 9)

        ' The relate node's Tag is its GsRelate. Adding a feature through it inserts a new
        ' inspection linked to muid-101.
        map.AddODBCRelateFeature(CType(relNode.Tag, modGeoSyncGo.GsRelate), Nothing)

        Dim ds As DataSet = modGeoSyncGo.modGetOdbcDataSet("DSN=GsGo;", "select * from " & InspTable & " where linkid = 'muid-101'", InspTable, "")
        Assert.Equal(3, ds.Tables(0).Rows.Count)
        ' The new row is the only one with no result, and its projectid comes from g_GoProject.
        Dim added As DataRow = ds.Tables(0).Select("result IS NULL")(0)
        Assert.Equal("proj1", CStr(added("projectid")))
        Assert.Equal(3, relNode.Nodes.Count)
    End Sub

    ''' <summary>
    ''' Adds a point at the pick marker, placed at 38.05, -84.5; the new feature's editor (or a
    ''' message) is closed as the user would.
    ''' </summary>
    Private Shared Sub AddPoint(ByVal map As frmMap)
        ' m_PickPnt is private. Placing it and showing it gives AddODBCFeature the point to add.
        Dim pick As GMapMarker = CType(GetType(frmMap).GetField("m_PickPnt", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(map), GMapMarker)
        pick.Position = New PointLatLng(38.05, -84.5)
        pick.IsVisible = True
        Dim tm As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler tm.Tick, Sub(s, e)
                                ' The timer closes whichever appears, the edit form or a message
                                ' box. Unlike Answer, it keeps running until the Finally disposes
                                ' it.
                                Dim f As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.Visible AndAlso (TypeOf x Is frmEditFeature OrElse x.GetType.Name = "MessageBoxForm"))
                                If f IsNot Nothing Then f.Close()
                            End Sub
        tm.Start()
        ' Try/Finally removes the timer even when AddODBCFeature throws.
        Try
            map.AddODBCFeature()
        Finally
            tm.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub AddODBCFeature_FillsTheCountryColumnWithTheCountry()
        ' A one-row table that also has state and country columns.
        Exec("CREATE TABLE " & HydTable & " (gsid INTEGER PRIMARY KEY, name TEXT, state TEXT, country TEXT, xlong REAL, ylat REAL, muid_g TEXT)")
        Exec("INSERT INTO " & HydTable & " (name, state, country, xlong, ylat, muid_g) VALUES ('H-101','KY','US',-84.505,38.052,'muid-101')")
        modGeoSyncGo.WriteODBCtoXML(New String() {"name^(string)", "state^(string)", "country^(string)"}, "DSN=GsGo;", HydTable, 1, "muid_g",
            modGeoSyncGo.g_RootWebIDPath & "\GeoSearchLayers\Places.gse.xml", New String() {"xlong", "ylat"}, New List(Of String),
            "0,18,500,", "", "", "", 0)
        Dim map As frmMap = OpenMap()
        map.SetActiveGSLayer("Places.gse.xml")
        ' The new feature should take State and Country from g_LinkObject. The Finally resets them
        ' so later tests do not inherit them.
        modGeoSyncGo.g_LinkObject.State = "Ontario"
        modGeoSyncGo.g_LinkObject.Country = "Canada"
        Try
            AddPoint(map)
        Finally
            modGeoSyncGo.g_LinkObject.ResetLinkObject()
        End Try

        ' The added row is the only one with no name.
        Dim ds As DataSet = modGeoSyncGo.modGetOdbcDataSet("DSN=GsGo;", "select * from " & HydTable & " where name IS NULL", HydTable, "")
        Assert.Equal("Ontario", CStr(ds.Tables(0).Rows(0)("state")))
        Assert.Equal("Canada", CStr(ds.Tables(0).Rows(0)("country")))
    End Sub

    <Fact>
    Public Sub AddODBCFeature_WithNoProjectLoaded_StillAddsThePoint()
        Dim map As frmMap = OpenMap()
        map.SetActiveGSLayer(MakeLayer())
        ' g_GoProject is cleared only after the layer is active, so AddODBCFeature alone runs
        ' without a project.
        modGeoSyncGo.g_GoProject = Nothing
        AddPoint(map)

        Dim ds As DataSet = modGeoSyncGo.modGetOdbcDataSet("DSN=GsGo;", "select * from " & HydTable & " where name IS NULL", HydTable, "")
        Assert.Equal(1, ds.Tables(0).Rows.Count)
    End Sub

    <Fact>
    Public Sub SaveActiveDSLayer_WhenTheFileCannotBeWritten_KeepsTheLayerWithItsFid()
        Dim layer As String = MakeLayer()
        Dim map As frmMap = OpenMap()
        map.SetActiveGSLayer(layer)
        ' The layer's file is replaced by a folder of that name, so it cannot be written.
        Dim sFile As String = Path.Combine(m_Folder, "gsgo", "uid1", "proj1", "GeoSearchLayers", layer)
        ' The file is deleted and a folder of the same name is created in its place, so the save
        ' cannot write it.
        File.Delete(sFile)
        Directory.CreateDirectory(sFile)
        Dim shown As Boolean = False
        ' The timer records that a message box appeared and closes it.
        Dim tm As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler tm.Tick, Sub(s, e)
                                Dim f As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.Visible AndAlso x.GetType.Name = "MessageBoxForm")
                                If f Is Nothing Then Exit Sub
                                shown = True
                                f.Close()
                            End Sub
        tm.Start()
        Try
            map.SaveActiveDSLayer()
        Finally
            tm.Dispose()
        End Try

        Assert.True(shown)
        ' After the failed save, the in-memory table still has its FID column and all five rows.
        Assert.True(map.GetActiveDS.Tables(0).Columns.Contains("FID"))
        Assert.Equal(5, map.GetActiveDS.Tables(0).Rows.Count)
    End Sub

    <Fact>
    Public Sub ReportLayers_ShowTheReportsOfTheSavedAndSentFolders()
        ' As frmReport keeps them: unsent reports in insp, sent ones in insp_sent.
        For Each f As String() In {New String() {"insp", "r1"}, New String() {"insp_sent", "r2"}, New String() {"insp_sent", "r3"}}
            Dim ds As New DataSet
            Dim t As DataTable = ds.Tables.Add("report")
            For Each c As String In {"name", "prompt", "type", "value"}
                t.Columns.Add(c)
            Next
            ' Each report's reportid becomes the muid_g of its feature.
            t.Rows.Add("reportid", "", "text", f(1))
            t.Rows.Add("latitude", "", "text", "38.05")
            t.Rows.Add("longitude", "", "text", "-84.5")
            Dim folder As String = Path.Combine(m_Folder, "gsgo", "uid1", "proj1", f(0))
            Directory.CreateDirectory(folder)
            ds.WriteXml(Path.Combine(folder, f(1) & ".goreport.xml"), XmlWriteMode.WriteSchema)
        Next
        Dim map As frmMap = OpenMap()

        map.SetActiveGSLayer("Saved Reports")
        Assert.Equal({"r1"}, map.GetActiveDS.Tables(0).Rows.Cast(Of DataRow).Select(Function(r) CStr(r("muid_g"))).ToArray)
        map.SetActiveGSLayer("Sent Reports")
        ' Sorted, because the order of the files is not part of the test.
        Assert.Equal({"r2", "r3"}, map.GetActiveDS.Tables(0).Rows.Cast(Of DataRow).Select(Function(r) CStr(r("muid_g"))).OrderBy(Function(x) x).ToArray)
    End Sub

    <Fact>
    Public Sub CopiedFile_IsPastedIntoAnotherFeaturesFolder_AndIntoTheCloud()
        Dim layer As String = MakeLayer()
        Dim map As frmMap = OpenMap()
        map.SetActiveGSLayer(layer)
        ' A feature's media folder is g_RootMediaMapFolder\<muid_g>.
        Dim src As String = Path.Combine(m_Folder, "lm", "muid-101")
        Directory.CreateDirectory(src)
        File.WriteAllText(Path.Combine(src, "notes.txt"), "hydrant notes")
        ' The media tab shows muid-101's folder, and notes.txt is selected and copied from it.
        map.TabControl1.SelectedTab = map.TabPage3
        map.AddMapMediaFolder("muid-101")
        Dim item As ListViewItem = map.ListView2.Items.Cast(Of ListViewItem).Single(Function(i) i.Text = "notes.txt")
        item.Selected = True
        map.butCopyFile.PerformClick()

        ' The view switches to muid-102's folder before pasting.
        map.AddMapMediaFolder("muid-102")
        map.butPaste.PerformClick()

        Assert.Equal("hydrant notes", File.ReadAllText(Path.Combine(m_Folder, "lm", "muid-102", "notes.txt")))
        Assert.Contains(map.ListView2.Items.Cast(Of ListViewItem), Function(i) i.Text = "notes.txt")
        ' Pasting also uploads the file to the cloud under lm/muid-102.
        Assert.Contains(modGeoSyncGo.g_Blob.QueryBlobs("lm/muid-102"), Function(b) b.Name = "notes.txt")
    End Sub

    <Fact>
    Public Sub ReferenceLayerRefresh_RedrawsAfterItsTableChanges()
        ' The manager's refresh preferences on (the user's registry may hold them off).
        Dim keys() As String = {"MasterTimerOn", "RefreshODBCLayers"}
        ' vbNullChar as the default marks a missing value. The Finally can then delete keys that
        ' did not exist and restore the others.
        Dim saved() As String = keys.Select(Function(k) GetSetting("GeoSyncGo", "Preferences", k, vbNullChar)).ToArray
        For Each k As String In keys
            SaveSetting("GeoSyncGo", "Preferences", k, "True")
        Next
        Try
            Dim layer As String = MakeLayer()
            Dim map As frmMap = OpenMap()
            map.SetActiveGSLayer(layer)
            ' The reference layer starts with the five hydrants.
            map.MakeReferenceLayerToolStripMenuItem.PerformClick()
            Assert.Equal(5, map.RefOverlay.Markers.Count)
            ' The hydrant layer is made active again before its table changes.
            map.SetActiveGSLayer(layer)
            Exec("INSERT INTO " & HydTable & " (name, status, xlong, ylat, muid_g) VALUES ('H-106','New',-84.496,38.047,'muid-106')")

            ' The timer refreshes an ODBC layer (the connection check's "select top 1" is SQL Server's).
            modGeoSyncGo.g_IsValidODBCLayer = True
            ' ForceRefresh starts the refresh, and WaitFor gives it up to 20 seconds to draw the
            ' sixth marker.
            map.ForceRefresh()
            WaitFor(Function() map.RefOverlay.Markers.Count = 6)

            Assert.Equal(6, map.RefOverlay.Markers.Count)
            ' The reference layer's file also holds the new row H-106.
            Dim refDS As DataSet = modGeoSyncGo.GetDSfromFile(modGeoSyncGo.g_RootWebIDPath & "\GeoSearchLayers\Reference\Reference.gse.xml")
            Assert.Contains(refDS.Tables(0).Rows.Cast(Of DataRow), Function(r) CStr(r("name")) = "H-106")
        Finally
            For i As Integer = 0 To keys.Length - 1
                If saved(i) = vbNullChar Then DeleteSetting("GeoSyncGo", "Preferences", keys(i)) Else SaveSetting("GeoSyncGo", "Preferences", keys(i), saved(i))
            Next
        End Try
    End Sub

    <Fact>
    Public Sub SyncMapMedia_AMoveThatFails_SkipsOnlyThatFile()
        ' A cloud file without a folder tag whose plain name is already here cannot be moved onto
        ' it; the sync still fetches the other file and writes its list.
        Dim folder As String = Path.Combine(m_Folder, "lm", "muid-202")
        ' a.txt already exists in muid-202's local folder.
        Directory.CreateDirectory(folder)
        File.WriteAllText(Path.Combine(folder, "a.txt"), "local")
        Dim up As String = Path.Combine(m_Folder, "up")
        Directory.CreateDirectory(up)
        For Each n As String In {"[00000000-0000-0000-0000-000000000000]a.txt", "[ffffffff-ffff-ffff-ffff-ffffffffffff]b.txt"}
            File.WriteAllText(Path.Combine(up, n), n)
            ' Both files are uploaded under lm/map/muid-202, and only b.txt gets the folder tag
            ' root.
            modGeoSyncGo.g_Blob.UploadTo("lm/map/muid-202", Path.Combine(up, n), If(n.EndsWith("b.txt"), "root", ""))
        Next
        Dim sync As New clsSyncMedia
        sync.SyncOption = 1

        sync.SyncMapMedia("muid-202", modGeoSyncGo.g_RootMediaMapFolder)

        ' b.txt is fetched even though a.txt cannot be moved, and the list file gssync.go.txt is
        ' written.
        Assert.True(File.Exists(Path.Combine(folder, "b.txt")))
        Assert.True(File.Exists(Path.Combine(folder, "gssync.go.txt")))
    End Sub

    <Fact>
    Public Sub SyncDataset_UploadsANewLocalFile()
        Dim folder As String = Path.Combine(m_Folder, "lm", "muid-201")
        Directory.CreateDirectory(folder)
        File.WriteAllText(Path.Combine(folder, "report.txt"), "inspection report")
        Dim ds As New DataSet
        ' A one-row table with only muid_g, naming the media folder to sync.
        ds.Tables.Add("gslayer").Columns.Add("muid_g", GetType(String))
        ds.Tables(0).Rows.Add("muid-201")
        Dim sync As New clsSyncMedia
        sync.SyncOption = 2

        sync.SyncDataset(ds, modGeoSyncGo.g_RootMediaMapFolder, "media")

        Dim blobs As List(Of GoCloudBlob) = modGeoSyncGo.g_Blob.QueryBlobs("lm/map/muid-201")
        Assert.Single(blobs)
        ' The uploaded name is a bracketed 36-character id followed by report.txt.
        Assert.Matches("^\[[0-9a-f-]{36}\]report\.txt$", blobs(0).Name)
        ' FetchAttributes loads the blob's metadata before foldername is read. The file came from
        ' the folder's root.
        blobs(0).Blob.FetchAttributes()
        Assert.Equal("root", blobs(0).Blob.Metadata("foldername"))
    End Sub

End Class
