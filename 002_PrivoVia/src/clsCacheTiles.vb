Imports System.ComponentModel
Imports System.IO
Imports GMap.NET
Imports GMap.NET.WindowsForms
Imports PrivoVia.GeoSyncGo

''' <summary>
''' Map tiles of the local cache (Documents\GeoSync Go\Cache\&lt;map&gt;\&lt;zoom&gt;\&lt;x&gt;\&lt;y&gt;.png) and
''' of the account's public container ("tile/&lt;map&gt;/&lt;zoom&gt;/&lt;x&gt;/&lt;y&gt;.png"): StartWork builds one
''' zoom level of an area (frmBuildGrids, frmTileBuilder), PublishTiles uploads levels, DeleteTiles
''' deletes published levels (frmAutoPublish). Each job runs in the background and raises its
''' progress and completion events on the thread that started it.
''' A tile is drawn from the features shown on the main map (its polygons, routes and markers) in
''' the map's projection; a level's grid file lists its tiles as "zoom,x,y,north,west,south,east".
''' </summary>
Public Class clsCacheTiles

    Public Event ProcessComplete(ByVal argZoom As Integer)
    Public Event ProgressPCT(ByVal argPCT As Integer)
    Public Event PubProcessComplete(ByVal argCancelled As Boolean)
    Public Event PubProgressPCT(ByVal argPCT As Integer)
    Public Event PubDeleteProcessComplete(ByVal argCancelled As Boolean)
    Public Event PubDeleteProgressPCT(ByVal argPCT As Integer)

    Private Const TileSize As Integer = 256

    ''' <summary>A feature of the map as drawn on tiles: its points, kind and colours.</summary>
    Private Class TileFeature
        Friend Points As PointLatLng()
        Friend Kind As Integer '0 polygon, 1 route, 2 marker
        Friend Stroke As Color
        Friend Width As Single
        Friend Fill As Color
        Friend North, West, South, East As Double
    End Class

    Private WithEvents m_Worker As BackgroundWorker
    Private WithEvents m_PubWorker As BackgroundWorker
    Private m_Zoom As Integer
    Private m_IsDelete As Boolean

    Private m_OverwriteTiles As Boolean = False
    Private m_UseFilterPolygon As Boolean = False
    Private m_TileCount As Integer = 0
    Private m_WriteCnt As Integer = 0
    Private m_ErrCnt As Integer = 0
    Private m_LastError As Exception = Nothing
    Private m_CurFile As String = ""
    Private m_CurSize As Double = 0

    Friend Property OverwriteTiles() As Boolean
        Get
            Return m_OverwriteTiles
        End Get
        Set(ByVal value As Boolean)
            m_OverwriteTiles = value
        End Set
    End Property

    ''' <summary>Build only the tiles that touch the filter polygon (g_FilterPolygon), when one is set.</summary>
    Friend Property UseFilterPolygon() As Boolean
        Get
            Return m_UseFilterPolygon
        End Get
        Set(ByVal value As Boolean)
            m_UseFilterPolygon = value
        End Set
    End Property

    ''' <summary>The file being uploaded or the blob being deleted.</summary>
    Friend ReadOnly Property CurFile() As String
        Get
            Return m_CurFile
        End Get
    End Property

    ''' <summary>Bytes uploaded or deleted so far by the running (or last) publish or delete.</summary>
    Friend ReadOnly Property CurSize() As Double
        Get
            Return m_CurSize
        End Get
    End Property

    ''' <summary>Tiles of the area in the last level built.</summary>
    Friend Function GetTileCount() As Integer
        Return m_TileCount
    End Function

    ''' <summary>Tiles (grid lines when only the grid is built) written in the last level.</summary>
    Friend Function GetWriteCnt() As Integer
        Return m_WriteCnt
    End Function

    Friend Function GetErrCnt() As Integer
        Return m_ErrCnt
    End Function

    ''' <summary>The last error (Nothing when none); argClear clears it after reading.</summary>
    Friend Function GetLastError(ByVal argClear As Boolean) As Exception
        Dim ex As Exception = m_LastError
        If argClear Then m_LastError = Nothing
        Return ex
    End Function

#Region "Build"

    ''' <summary>
    ''' Builds one zoom level of the area into Cache\argFolder (Cache\argFolder\argPackage when a
    ''' package is named): the level's grid file and, unless argGridOnly, its tile images. Existing
    ''' tiles are kept unless OverwriteTiles. ProcessComplete(argZoom) follows.
    ''' </summary>
    Friend Sub StartWork(ByVal argFolder As String, ByVal argProvider As GMap.NET.MapProviders.GMapProvider, ByVal argZoom As Integer, ByVal argArea As RectLatLng, ByVal argGridOnly As Boolean, ByVal argPackage As String)
        Dim root As String = Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\GeoSync Go\Cache\" & argFolder
        If argPackage <> "" Then root = root & "\" & argPackage
        Dim tiles As List(Of GPoint) = argProvider.Projection.GetAreaTileList(argArea, argZoom, 0)
        Dim filter As PointLatLng() = Nothing
        If m_UseFilterPolygon AndAlso Not g_FilterPolygon Is Nothing Then filter = g_FilterPolygon.Points.ToArray()
        ' The features are copied here, on the thread of the map, for the worker to draw.
        Dim features As List(Of TileFeature) = If(argGridOnly, New List(Of TileFeature), MapFeatures())

        m_Zoom = argZoom
        m_TileCount = tiles.Count
        m_WriteCnt = 0
        m_ErrCnt = 0
        m_Worker = New BackgroundWorker With {.WorkerReportsProgress = True, .WorkerSupportsCancellation = True}
        m_Worker.RunWorkerAsync(New Object() {root, argZoom, tiles, argGridOnly, filter, features, m_OverwriteTiles})
    End Sub

    ''' <summary>Stops the build; the level in progress ends with the tiles written so far.</summary>
    Friend Sub KillWorker()
        If Not m_Worker Is Nothing AndAlso m_Worker.IsBusy Then m_Worker.CancelAsync()
    End Sub

    Private Sub m_Worker_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs) Handles m_Worker.DoWork
        Dim worker As BackgroundWorker = sender
        Dim args() As Object = e.Argument
        Dim root As String = args(0)
        Dim zoom As Integer = args(1)
        Dim tiles As List(Of GPoint) = args(2)
        Dim gridOnly As Boolean = args(3)
        Dim filter As PointLatLng() = args(4)
        Dim features As List(Of TileFeature) = args(5)
        Dim overwrite As Boolean = args(6)
        Try
            Directory.CreateDirectory(root)
            Dim grid As New System.Text.StringBuilder
            Dim pct As Integer = -1
            For i As Integer = 0 To tiles.Count - 1
                If worker.CancellationPending Then
                    e.Cancel = True
                    Exit For
                End If
                Dim t As GPoint = tiles(i)
                Dim n, w, s, ea As Double
                TileBounds(t.X, t.Y, zoom, n, w, s, ea)
                If filter Is Nothing OrElse RectTouchesPolygon(n, w, s, ea, filter) Then
                    grid.AppendLine(zoom & "," & t.X & "," & t.Y & "," & n.ToString(Globalization.CultureInfo.InvariantCulture) & "," & w.ToString(Globalization.CultureInfo.InvariantCulture) & "," & s.ToString(Globalization.CultureInfo.InvariantCulture) & "," & ea.ToString(Globalization.CultureInfo.InvariantCulture))
                    If gridOnly Then
                        m_WriteCnt += 1
                    Else
                        Try
                            Dim folder As String = root & "\" & zoom & "\" & t.X
                            Dim strFile As String = folder & "\" & t.Y & ".png"
                            If overwrite OrElse Not File.Exists(strFile) Then
                                Directory.CreateDirectory(folder)
                                ' Saved through a stream, so the path is read as the framework reads paths.
                                Using bmp As Bitmap = DrawTile(t.X, t.Y, zoom, n, w, s, ea, features), fs As New FileStream(strFile, FileMode.Create)
                                    bmp.Save(fs, Imaging.ImageFormat.Png)
                                End Using
                                m_WriteCnt += 1
                            End If
                        Catch ex As Exception
                            m_ErrCnt += 1
                            m_LastError = ex
                        End Try
                    End If
                End If
                Dim p As Integer = CInt(Math.Floor((i + 1) * 100.0 / tiles.Count))
                If p <> pct Then
                    pct = p
                    worker.ReportProgress(pct)
                End If
            Next
            ' The grid builder's list names level 8 "08.grid.csv", the tile builder's "8.grid.csv".
            File.WriteAllText(root & "\" & If(gridOnly, Format(zoom, "00"), zoom.ToString) & ".grid.csv", grid.ToString)
        Catch ex As Exception
            m_ErrCnt += 1
            m_LastError = ex
        End Try
    End Sub

    Private Sub m_Worker_ProgressChanged(ByVal sender As Object, ByVal e As ProgressChangedEventArgs) Handles m_Worker.ProgressChanged
        If sender Is m_Worker Then RaiseEvent ProgressPCT(e.ProgressPercentage)
    End Sub

    Private Sub m_Worker_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs) Handles m_Worker.RunWorkerCompleted
        If sender Is m_Worker Then RaiseEvent ProcessComplete(m_Zoom)
    End Sub

    ''' <summary>The visible polygons, routes and markers of the main map.</summary>
    Private Shared Function MapFeatures() As List(Of TileFeature)
        Dim list As New List(Of TileFeature)
        If g_MapForm Is Nothing Then Return list
        For Each o As GMapOverlay In g_MapForm.MainMap.Overlays
            If o.IsVisibile Then
                For Each p As GMapPolygon In o.Polygons
                    If p.IsVisible AndAlso p.Points.Count > 2 Then
                        Dim fill As Color = Color.FromArgb(60, Color.DodgerBlue)
                        If TypeOf p.Fill Is SolidBrush Then fill = DirectCast(p.Fill, SolidBrush).Color
                        list.Add(NewFeature(p.Points, 0, p.Stroke.Color, p.Stroke.Width, fill))
                    End If
                Next
                For Each r As GMapRoute In o.Routes
                    If r.IsVisible AndAlso r.Points.Count > 1 Then list.Add(NewFeature(r.Points, 1, r.Stroke.Color, r.Stroke.Width, Color.Empty))
                Next
                For Each m As GMapMarker In o.Markers
                    If m.IsVisible Then list.Add(NewFeature(New List(Of PointLatLng) From {m.Position}, 2, Color.DarkRed, 1, Color.Red))
                Next
            End If
        Next
        Return list
    End Function

    Private Shared Function NewFeature(ByVal argPoints As List(Of PointLatLng), ByVal argKind As Integer, ByVal argStroke As Color, ByVal argWidth As Single, ByVal argFill As Color) As TileFeature
        Dim f As New TileFeature With {.Points = argPoints.ToArray(), .Kind = argKind, .Stroke = argStroke, .Width = argWidth, .Fill = argFill}
        f.North = f.Points.Max(Function(p) p.Lat)
        f.South = f.Points.Min(Function(p) p.Lat)
        f.East = f.Points.Max(Function(p) p.Lng)
        f.West = f.Points.Min(Function(p) p.Lng)
        Return f
    End Function

    ''' <summary>Web Mercator pixel of the world map at the zoom level (the map's projection).</summary>
    Private Shared Sub ToPixel(ByVal lat As Double, ByVal lng As Double, ByVal zoom As Integer, ByRef x As Double, ByRef y As Double)
        lat = Math.Min(Math.Max(lat, -85.05112878), 85.05112878)
        Dim size As Double = TileSize * Math.Pow(2, zoom)
        Dim sinLat As Double = Math.Sin(lat * Math.PI / 180)
        x = (lng + 180) / 360 * size
        y = (0.5 - Math.Log((1 + sinLat) / (1 - sinLat)) / (4 * Math.PI)) * size
    End Sub

    ''' <summary>Latitude/longitude edges of the tile.</summary>
    Private Shared Sub TileBounds(ByVal tx As Long, ByVal ty As Long, ByVal zoom As Integer, ByRef north As Double, ByRef west As Double, ByRef south As Double, ByRef east As Double)
        Dim n As Double = Math.Pow(2, zoom)
        west = tx / n * 360 - 180
        east = (tx + 1) / n * 360 - 180
        north = Math.Atan(Math.Sinh(Math.PI * (1 - 2 * ty / n))) * 180 / Math.PI
        south = Math.Atan(Math.Sinh(Math.PI * (1 - 2 * (ty + 1) / n))) * 180 / Math.PI
    End Sub

    Private Shared Function DrawTile(ByVal tx As Long, ByVal ty As Long, ByVal zoom As Integer, ByVal north As Double, ByVal west As Double, ByVal south As Double, ByVal east As Double, ByVal features As List(Of TileFeature)) As Bitmap
        Dim bmp As New Bitmap(TileSize, TileSize)
        Using g As Graphics = Graphics.FromImage(bmp)
            g.Clear(Color.White)
            g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            ' A margin of a few pixels lets lines and markers just outside the tile show at its edge.
            Dim mLat As Double = (north - south) * 0.05
            Dim mLng As Double = (east - west) * 0.05
            For Each f As TileFeature In features
                If f.South > north + mLat OrElse f.North < south - mLat OrElse f.West > east + mLng OrElse f.East < west - mLng Then Continue For
                Dim pts(f.Points.Length - 1) As PointF
                For i As Integer = 0 To f.Points.Length - 1
                    Dim x, y As Double
                    ToPixel(f.Points(i).Lat, f.Points(i).Lng, zoom, x, y)
                    pts(i) = New PointF(CSng(x - tx * TileSize), CSng(y - ty * TileSize))
                Next
                Select Case f.Kind
                    Case 0
                        Using b As New SolidBrush(f.Fill)
                            g.FillPolygon(b, pts)
                        End Using
                        Using p As New Pen(f.Stroke, f.Width)
                            g.DrawPolygon(p, pts)
                        End Using
                    Case 1
                        Using p As New Pen(f.Stroke, f.Width)
                            g.DrawLines(p, pts)
                        End Using
                    Case Else
                        Using b As New SolidBrush(f.Fill)
                            g.FillEllipse(b, pts(0).X - 4, pts(0).Y - 4, 8, 8)
                        End Using
                        Using p As New Pen(f.Stroke, f.Width)
                            g.DrawEllipse(p, pts(0).X - 4, pts(0).Y - 4, 8, 8)
                        End Using
                End Select
            Next
        End Using
        Return bmp
    End Function

    ''' <summary>True when the tile rectangle and the polygon overlap (share an area or an edge).</summary>
    Private Shared Function RectTouchesPolygon(ByVal north As Double, ByVal west As Double, ByVal south As Double, ByVal east As Double, ByVal poly As PointLatLng()) As Boolean
        If poly.Length = 0 Then Return False
        For Each p As PointLatLng In poly
            If p.Lat <= north AndAlso p.Lat >= south AndAlso p.Lng >= west AndAlso p.Lng <= east Then Return True
        Next
        Dim corners() As PointLatLng = {New PointLatLng(north, west), New PointLatLng(north, east), New PointLatLng(south, east), New PointLatLng(south, west)}
        For Each c As PointLatLng In corners
            If InPolygon(c, poly) Then Return True
        Next
        For i As Integer = 0 To poly.Length - 1
            Dim a As PointLatLng = poly(i)
            Dim b As PointLatLng = poly((i + 1) Mod poly.Length)
            For k As Integer = 0 To 3
                If SegmentsCross(a, b, corners(k), corners((k + 1) Mod 4)) Then Return True
            Next
        Next
        Return False
    End Function

    Private Shared Function InPolygon(ByVal pt As PointLatLng, ByVal poly As PointLatLng()) As Boolean
        Dim inside As Boolean = False
        Dim j As Integer = poly.Length - 1
        For i As Integer = 0 To poly.Length - 1
            If (poly(i).Lat > pt.Lat) <> (poly(j).Lat > pt.Lat) AndAlso
                pt.Lng < (poly(j).Lng - poly(i).Lng) * (pt.Lat - poly(i).Lat) / (poly(j).Lat - poly(i).Lat) + poly(i).Lng Then
                inside = Not inside
            End If
            j = i
        Next
        Return inside
    End Function

    Private Shared Function SegmentsCross(ByVal a As PointLatLng, ByVal b As PointLatLng, ByVal c As PointLatLng, ByVal d As PointLatLng) As Boolean
        Dim d1 As Double = Cross(c, d, a)
        Dim d2 As Double = Cross(c, d, b)
        Dim d3 As Double = Cross(a, b, c)
        Dim d4 As Double = Cross(a, b, d)
        Return ((d1 > 0 AndAlso d2 < 0) OrElse (d1 < 0 AndAlso d2 > 0)) AndAlso ((d3 > 0 AndAlso d4 < 0) OrElse (d3 < 0 AndAlso d4 > 0))
    End Function

    Private Shared Function Cross(ByVal o As PointLatLng, ByVal a As PointLatLng, ByVal b As PointLatLng) As Double
        Return (a.Lng - o.Lng) * (b.Lat - o.Lat) - (a.Lat - o.Lat) * (b.Lng - o.Lng)
    End Function

#End Region

#Region "Publish and delete"

    ''' <summary>
    ''' Uploads the tiles of the levels argDirs ("05" or "5") of the cached map folder argRoot to
    ''' "tile/&lt;map&gt;/&lt;zoom&gt;/&lt;x&gt;" of the account's public container, the map name lower-cased as
    ''' in the published address. PubProgressPCT follows each file, PubProcessComplete the end.
    ''' </summary>
    Friend Sub PublishTiles(ByVal argRoot As String, ByVal argDirs As List(Of String))
        Dim strMap As String = ""
        Dim strPath As String = ""
        GetFileName(argRoot.TrimEnd("\"c, "/"c), strMap, strPath)
        StartPub(False, New Object() {argRoot, strMap.ToLower, argDirs.ToList()})
    End Sub

    ''' <summary>
    ''' Deletes the published levels argFolders of the map argContainer ("tile/&lt;map&gt;/&lt;zoom&gt;/").
    ''' PubDeleteProgressPCT follows each file, PubDeleteProcessComplete the end.
    ''' </summary>
    Friend Sub DeleteTiles(ByVal argContainer As String, ByVal argFolders As List(Of String))
        StartPub(True, New Object() {argContainer, argFolders.ToList()})
    End Sub

    ''' <summary>Stops the publish or delete; the files done so far stay done.</summary>
    Friend Sub CancelPublishing()
        If Not m_PubWorker Is Nothing AndAlso m_PubWorker.IsBusy Then m_PubWorker.CancelAsync()
    End Sub

    Private Sub StartPub(ByVal argDelete As Boolean, ByVal argArgs As Object())
        m_IsDelete = argDelete
        m_CurFile = ""
        m_CurSize = 0
        m_ErrCnt = 0
        m_PubWorker = New BackgroundWorker With {.WorkerReportsProgress = True, .WorkerSupportsCancellation = True}
        m_PubWorker.RunWorkerAsync(argArgs)
    End Sub

    Private Sub m_PubWorker_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs) Handles m_PubWorker.DoWork
        Dim worker As BackgroundWorker = sender
        Dim args() As Object = e.Argument
        Try
            If m_IsDelete Then
                DeleteWork(worker, e, args(0), args(1))
            Else
                PublishWork(worker, e, args(0), args(1), args(2))
            End If
        Catch ex As Exception
            m_ErrCnt += 1
            m_LastError = ex
        End Try
    End Sub

    Private Sub PublishWork(ByVal worker As BackgroundWorker, ByVal e As DoWorkEventArgs, ByVal argRoot As String, ByVal argMap As String, ByVal argDirs As List(Of String))
        ' The files to send, with the cloud folder of each.
        Dim files As New List(Of String())
        Dim strName As String = ""
        Dim strPath As String = ""
        For Each d As String In argDirs
            Dim zoom As String = d.TrimStart("0"c)
            Dim zoomDir As String = argRoot & "\" & zoom
            If Directory.Exists(zoomDir) Then
                For Each xDir As String In Directory.GetDirectories(zoomDir)
                    GetFileName(xDir, strName, strPath)
                    For Each f As String In Directory.GetFiles(xDir)
                        files.Add(New String() {"tile/" & argMap & "/" & zoom & "/" & strName, f})
                    Next
                Next
            End If
        Next
        For i As Integer = 0 To files.Count - 1
            If worker.CancellationPending Then
                e.Cancel = True
                Exit For
            End If
            m_CurFile = files(i)(1)
            If g_Blob.UploadToPub(files(i)(0), files(i)(1)) Then
                m_CurSize += New FileInfo(files(i)(1)).Length
            Else
                m_ErrCnt += 1
            End If
            worker.ReportProgress(CInt((i + 1) * 100.0 / files.Count))
        Next
    End Sub

    Private Sub DeleteWork(ByVal worker As BackgroundWorker, ByVal e As DoWorkEventArgs, ByVal argContainer As String, ByVal argFolders As List(Of String))
        Dim blobs As New List(Of GoCloudBlob)
        For Each f As String In argFolders
            Dim strLevel As String = "tile/" & argContainer & "/" & f
            For Each x As String In g_Blob.QueryBlobsFoldersPub(strLevel)
                blobs.AddRange(g_Blob.QueryBlobsPub(strLevel & "/" & x))
            Next
        Next
        For i As Integer = 0 To blobs.Count - 1
            If worker.CancellationPending Then
                e.Cancel = True
                Exit For
            End If
            m_CurFile = blobs(i).Blob.Name
            Dim size As Double = blobs(i).Blob.Properties.Length
            If blobs(i).Blob.DeleteIfExists() Then m_CurSize += size
            worker.ReportProgress(CInt((i + 1) * 100.0 / blobs.Count))
        Next
    End Sub

    Private Sub m_PubWorker_ProgressChanged(ByVal sender As Object, ByVal e As ProgressChangedEventArgs) Handles m_PubWorker.ProgressChanged
        If Not sender Is m_PubWorker Then Exit Sub
        If m_IsDelete Then
            RaiseEvent PubDeleteProgressPCT(e.ProgressPercentage)
        Else
            RaiseEvent PubProgressPCT(e.ProgressPercentage)
        End If
    End Sub

    Private Sub m_PubWorker_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs) Handles m_PubWorker.RunWorkerCompleted
        If Not sender Is m_PubWorker Then Exit Sub
        If m_IsDelete Then
            RaiseEvent PubDeleteProcessComplete(e.Cancelled)
        Else
            RaiseEvent PubProcessComplete(e.Cancelled)
        End If
    End Sub

#End Region

End Class
