Imports System.Data.OleDb
Imports System.IO
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports GsGoDashboard.SingleConn
Imports Google.Maps
Imports Microsoft.VisualBasic
Imports DalneRex.OSM
Imports System.Xml
Imports System.ComponentModel
Imports System.Threading
Imports GMap.NET
Imports GMap.NET.MapProviders
Imports GMap.NET.WindowsForms
Imports GMap.NET.WindowsForms.Markers
Imports GMap.NET.WindowsForms.ToolTips
Imports System.Collections.Generic
Imports CryptoXML

Partial Public Class frmMap
    Inherits System.Windows.Forms.Form

    REM draw overlays on top so they don't disapear
    REM add some overlay on top of m_GsOverlay
    REM draw overlay to pick coordinates
    REM draw overlay to hold the gps location
    REM 4 move points
    REM draw overlay to do a filter
    REM the layer with features for filter and info
    REM the reference layer that can be loaded
    REM overlay for the downloaded untouched layer
    REM overlay for the referece layer that is loaded

    REM Draw the extent only for the main downloaded layer and the MS Reference layer

    REM draw overlay popup for selecting items using a bounday
    REM draw overlay for filter or boundary
    REM the layer downloaded or selected from layers dropdown

    Private Sub MoveFilesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MoveFilesToolStripMenuItem.Click

        Dim strShortFilename As String
        Dim strFilePath As String
        Dim strSource As String
        Dim strFiles() As String
        Dim strFilename As String
        Try
            If Not (TreeFolders.Tag Is Nothing) Then
                Dim dlgMove As New OpenFileDialog
                dlgMove.Multiselect = True
                dlgMove.Title = "Move Files to Selected Folder..."
                Dim tnNode2 As TreeNode = TreeFolders.Tag
                strSource = GetSetting("DalneRex AVA", "XGDocs", "FileSource", "")
                If IO.Directory.Exists(strSource) Then
                    dlgMove.InitialDirectory = strSource
                Else
                    dlgMove.InitialDirectory = "C:\"
                End If
                If dlgMove.ShowDialog <> Windows.Forms.DialogResult.Cancel Then
                    strFiles = dlgMove.FileNames()
                    For Each strFilename In strFiles
                        GetFileName(strFilename, strShortFilename, strFilePath)
                        ' Every file is copied before any source is deleted. If one copy throws,
                        ' the catch ends the loop and none of the originals are removed. Existing
                        ' files of the same name in the target folder are overwritten.
                        System.IO.File.Copy(strFilename, CheckforSlash(tnNode2.Name) & strShortFilename, True)
                    Next
                    ' Only the folder of the last file is remembered, since a multiselect dialog
                    ' returns files from one folder. A drive root like "C:\" keeps its slash,
                    ' while "C:\Data\" becomes "C:\Data".
                    If strFilePath.Length <> 3 Then
                        strFilePath = strFilePath.TrimEnd("\")
                    End If
                    SaveSetting("DalneRex AVA", "XGDocs", "FileSource", strFilePath)
                    Dim intFile As Integer
                    For intFile = 0 To strFiles.Length - 1
                        DeleteFile2(strFiles(intFile))
                    Next
                End If
                dlgMove.Dispose()
                dlgMove = Nothing
            End If
        Catch ex As Exception
            MessageBox.Show("The files could not all be moved: " & ex.Message, "Move Files", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub
    Friend ReadOnly Property GsOverlay() As GMapOverlay
        Get
            Return m_GsOverlay
        End Get
    End Property
    Friend ReadOnly Property RefOverlay() As GMapOverlay
        Get
            Return m_RefOverlay
        End Get
    End Property
    Friend Property Ref1ExtentPoly() As GMapPolygon
        Get
            Return m_Ref1ExtentPoly
        End Get
        Set(ByVal value As GMapPolygon)
            m_Ref1ExtentPoly = value
        End Set
    End Property
    Friend Property GsExtentPoly() As GMapPolygon
        Get
            Return m_GsExtentPoly
        End Get
        Set(ByVal value As GMapPolygon)
            m_GsExtentPoly = value
        End Set
    End Property
    Friend ReadOnly Property GsExtent() As GMapOverlay
        Get
            Return m_GsExtent
        End Get
    End Property
    Friend Property ActiveDS() As DataSet
        Get
            Return m_ActiveDS
        End Get
        Set(ByVal value As DataSet)
            m_ActiveDS = value
        End Set
    End Property
    Friend Function GetActiveDS() As DataSet
        Return m_ActiveDS
    End Function
    Private Sub EditToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Dim frmEdit As New frmEditFeature
            frmEdit.LoadLayer(m_ActiveDS)
            frmEdit.ShowDialog()
            If frmEdit.SaveGrid Then
                SaveActiveDSLayer()
            End If
            frmEdit.Dispose()
            frmEdit = Nothing
        Catch ex As Exception

        End Try
    End Sub
    Friend Sub SaveActiveDSLayer()
        ' The layer the grid shows is kept, and a failed save goes back to it with its FID.
        Dim dsShown As DataSet = m_ActiveDS
        Try
            m_ActiveDS = m_ActiveDS.Copy
            Dim intColumn As Integer
            For intColumn = 0 To m_ActiveDS.Tables("gslayer").Columns.Count - 1
                If m_ActiveDS.Tables("gslayer").Columns(intColumn).Caption.ToLower = "fid" Then
                    ' The FID column is dropped from the copy so it is not written into the saved
                    ' layer. The loop exits right after Remove because the column collection has
                    ' just changed.
                    m_ActiveDS.Tables("gslayer").Columns.Remove("fid")
                    Exit For
                End If
            Next
            REM dont delete the feature directly as it will 
            REM also affect the grid column sequence
            REM save the dataset
            If m_GsLayer.ToLower.StartsWith("mypoints") Then
                ' The saved file is read back, so the grid shows exactly what was written to disk.
                m_ActiveDS.WriteXml(g_RootData & "\_MyPoints\" & m_GsLayer, XmlWriteMode.WriteSchema)
                m_ActiveDS = Nothing
                m_ActiveDS = New DataSet
                REM read it back in
                m_ActiveDS = GetDSfromFile(g_RootData & "\_MyPoints\" & m_GsLayer)
            Else
                REM An Encrypted GeosearchLayer
                If m_GsLayer.ToLower.EndsWith(".enc") Then
                    Dim no As New XMLEncryptor(g_GoProject.GoProjectID(), "YOUR_ENCRYPTION_KEY")
                    no.WriteEncryptedXML(m_ActiveDS, CheckforSlash(g_RootWebIDPath) & "GeoSearchLayers\" & m_GsLayer)
                Else
                    m_ActiveDS.WriteXml(CheckforSlash(g_RootWebIDPath) & "GeoSearchLayers\" & m_GsLayer, XmlWriteMode.WriteSchema)
                End If
                m_ActiveDS = Nothing
                m_ActiveDS = New DataSet
                REM An Encrypted GeosearchLayer
                m_ActiveDS = GetDSfromFile(CheckforSlash(g_RootWebIDPath) & "GeoSearchLayers\" & m_GsLayer)
            End If
            REM add the fid column
            REM we have to enter it for every record
            m_ActiveDS.Tables(0).Columns.Add("FID", System.Type.GetType("System.Int32"))
            Dim intCnt As Integer = 0
            Dim drRecord As DataRow
            For Each drRecord In m_ActiveDS.Tables(0).Rows
                ' FID is rebuilt as 0, 1, 2… in row order after every save. Any earlier FID is not
                ' kept.
                drRecord.Item("fid") = intCnt
                ' AcceptChanges keeps the added FID values from marking every row as modified.
                drRecord.AcceptChanges()
                intCnt += 1
            Next
            DataGridView1.DataSource = m_ActiveDS.Tables(0)
        Catch ex As Exception
            m_ActiveDS = dsShown
            MessageBox.Show("The layer could not be saved: " & ex.Message, "Save Layer", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub
    Private Sub AddMS4Feature_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            g_MS4.AddAsist(m_PickPnt.Position.Lat, m_PickPnt.Position.Lng, g_GoProject.GoProjectID)
        Catch ex As Exception

        End Try
    End Sub
    Private Sub MakeMS4MovePoint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MakeMovePointToolStripMenuItem.Click
        If m_PickPnt Is Nothing Then Exit Sub
        If Not m_MovePnt Is Nothing Then
            ' Only one move marker is kept on m_Top. The previous one is removed before a new one
            ' is placed at the pick point.
            m_Top.Markers.Remove(m_MovePnt)
        End If
        m_MovePnt = Nothing
        m_MovePnt = New GMapMarkerGoogleGreen(New PointLatLng(m_PickPnt.Position.Lat, m_PickPnt.Position.Lng))
        m_MovePnt.ToolTipText = "Move Marker"
        m_MovePnt.ToolTip.Fill = Brushes.Salmon
        m_MovePnt.ToolTipMode = MarkerTooltipMode.Always
        m_Top.Markers.Add(m_MovePnt)
        m_MovePnt.IsVisible = True
    End Sub
    Private Sub butMapStreet_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles butMapStreet.Paint

    End Sub
    Private Sub panTrack_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles panTrack.Paint

    End Sub
    Private Sub tlZoomRefExtent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReferenceLayerZoomTo.Click
        If Not m_Ref1ExtentPoly Is Nothing Then
            ' RectLatLng takes the top-left point plus a height and width in degrees. For example,
            ' points (-34,18), (-33,18), (-33,19) give top-left (-33,18) and a size of 1 by 1. The
            ' zoom is then dropped one level to leave a margin, unless it is already at MinZoom.
            MainMap.SetZoomToFitRect(New RectLatLng(New PointLatLng(m_Ref1ExtentPoly.Points(1).Lat, m_Ref1ExtentPoly.Points(1).Lng), New SizeLatLng(m_Ref1ExtentPoly.Points(1).Lat - m_Ref1ExtentPoly.Points(0).Lat, m_Ref1ExtentPoly.Points(2).Lng - m_Ref1ExtentPoly.Points(0).Lng)))
            If MainMap.Zoom <> MainMap.MinZoom Then
                MainMap.Zoom = MainMap.Zoom - 1
            End If
        End If
    End Sub
    Private Sub tlZoomGSExtent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GeoSearchLayerZoomTo.Click
        If Not m_GsExtentPoly Is Nothing Then
            ' Same corner and size rule as the reference extent, applied to the GeoSearch extent
            ' polygon.
            MainMap.SetZoomToFitRect(New RectLatLng(New PointLatLng(m_GsExtentPoly.Points(1).Lat, m_GsExtentPoly.Points(1).Lng), New SizeLatLng(m_GsExtentPoly.Points(1).Lat - m_GsExtentPoly.Points(0).Lat, m_GsExtentPoly.Points(2).Lng - m_GsExtentPoly.Points(0).Lng)))
            If MainMap.Zoom <> MainMap.MinZoom Then
                MainMap.Zoom = MainMap.Zoom - 1
            End If
        End If
    End Sub
    Private Sub tlZoomMaximum_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MaximumLevelZoomTo.Click
        MainMap.Zoom = MainMap.MaxZoom
    End Sub
    Private Sub butGetGPS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butGetGPS.Click

        REM read it from xml file
        If Not g_LinkObject.CurrentGPS Is Nothing Then
            REM dont wait for the timer to fire
            g_LinkObject.ReadGPSXML()
            If g_LinkObject.CurrentGPS.IsConnected Then
                Dim dblLat As Double = Val(g_LinkObject.CurrentGPS.Latitude)
                Dim dblLng As Double = Val(g_LinkObject.CurrentGPS.Longitude)
                ' A latitude or longitude of exactly 0 is treated as no fix. Both limits are
                ' exclusive, and longitude is accepted anywhere in -360..360.
                If dblLat <> 0 And dblLng <> 0 Then
                    If dblLat > -90 And dblLat < 90 Then
                        If dblLng > -360 And dblLng < 360 Then
                            REM if it is gps coords then set the position and center of map
                            m_PickPnt.Position = New PointLatLng(dblLat, dblLng)
                            m_PickPnt.IsVisible = True
                            m_PickPnt.ToolTipText = "GPS Location"
                            m_PickPnt.ToolTipMode = MarkerTooltipMode.Always
                            m_PickPnt.ToolTip.Fill = Brushes.LightBlue
                            MainMap.Position = m_PickPnt.Position
                            IDLocation("", True)
                        End If
                    End If
                End If
            End If
        End If
    End Sub
    Private Sub m_GPSTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles m_GPSTimer.Tick
        REM read the gps each time, by reading the 
        REM setting it to the global xml so all gps filenames are written to
        REM that is the one to use for the GPS balloon text
        Dim booFlag As Boolean = True
        If g_LinkObject.CurrentGPS Is Nothing Then
            booFlag = False
            ' On the first tick the GPS object is only created. booFlag is False, so the buttons
            ' stay disabled until a later tick reads a valid fix.
            g_LinkObject.CurrentGPS = New clsCurrentGPS
        Else
            g_LinkObject.ReadGPSXML()
            Dim booConnected As Boolean = True
            ' With no saved last time, booConnected stays True and only IsConnected decides.
            If IsDate(GetSetting("DalneRexGO", "GPS", "LastGPSTime", "")) Then
                Dim dtsetting As Date = GetSetting("DalneRexGO", "GPS", "LastGPSTime", "")
                Dim strLastCourse As String = GetSetting("DalneRexGO", "GPS", "LastCourse", "")
                Try
                    REM if the second time is 0 then check the last course again
                    REM check if the time changed and the timer is not set to zero in the gps control
                    REM if we have three timer ticks with a zero time change then stop assuming the gps is connected
                    If IsDate(g_LinkObject.CurrentGPS.GPSTime) Then
                        Dim dtGetGPS As Date = g_LinkObject.CurrentGPS.GPSTime
                        Dim dblDiff As Double = DateDiff(DateInterval.Second, dtsetting, dtGetGPS)
                        ' The fix is stale only when the time difference is 0 and the course is
                        ' unchanged. On the 5th such tick in a row (counter above 4), booConnected
                        ' turns False. Capping the counter at 5 keeps it from growing.
                        If Math.Abs(dblDiff) = 0 And g_LinkObject.CurrentGPS.Azimuth = strLastCourse Then
                            REM wait until 4 checks pass before indicating that 
                            REM the gps is not moving and is not connected
                            m_GPSChangeCnt += 1
                            If m_GPSChangeCnt > 4 Then
                                booConnected = False
                                m_GPSChangeCnt = 5
                            End If
                        Else
                            REM gps is moving so change this back to 0
                            m_GPSChangeCnt = 0
                        End If
                    End If
                Catch ex As Exception

                End Try
                REM save it back
                If Not g_LinkObject.CurrentGPS.GPSTime = GetSetting("DalneRexGO", "GPS", "LastGPSTime", "") Then
                    SaveSetting("DalneRexGO", "GPS", "LastGPSTime", g_LinkObject.CurrentGPS.GPSTime)
                    SaveSetting("DalneRexGO", "GPS", "LastCourse", g_LinkObject.CurrentGPS.Azimuth)
                End If
            End If
            If g_LinkObject.CurrentGPS.IsConnected And booConnected Then
                If Not g_LinkObject.CurrentGPS.GPSTime = GetSetting("DalneRexGO", "GPS", "LastGPSTime", "") Then
                    SaveSetting("DalneRexGO", "GPS", "LastGPSTime", g_LinkObject.CurrentGPS.GPSTime)
                    SaveSetting("DalneRexGO", "GPS", "LastCourse", g_LinkObject.CurrentGPS.Azimuth)
                End If
                Dim dblLat As Double = Val(g_LinkObject.CurrentGPS.Latitude)
                Dim dblLng As Double = Val(g_LinkObject.CurrentGPS.Longitude)
                ' Any out-of-range or zero coordinate disables the GPS buttons and clears the
                ' tracks at the end of this tick. The marker is still moved for this tick if
                ' tracking is on.
                If dblLat > 90 Or dblLat < -90 Then
                    booFlag = False
                End If
                If dblLng < -360 Or dblLng > 360 Then
                    booFlag = False
                End If
                If dblLat = 0 Or dblLng = 0 Then
                    booFlag = False
                End If
                m_GPSTracking = butGPSTracking.Checked
                If m_GPSTracking Then
                    If m_GPSPnt Is Nothing Then
                        m_GPSPnt = New GMapMarker_GPS(New PointLatLng(dblLat, dblLng))
                        m_Top.Markers.Add(m_GPSPnt)
                        m_GPSPnt.IsVisible = True
                    Else
                        m_GPSPnt.Position = New PointLatLng(dblLat, dblLng)
                        m_GPSPnt.IsVisible = True
                    End If
                    ' Screen pixels are used both for the 20-pixel track spacing and for the
                    ' off-screen test. The spacing in metres therefore depends on the current
                    ' zoom.
                    Dim relPoint As GPoint = MainMap.FromLatLngToLocal(New PointLatLng(dblLat, dblLng))
                    REM save it for the next tick
                    Dim strTracks() As String = g_LinkObject.CurrentGPS.GetTracks()
                    If Not strTracks(0) Is Nothing Then
                        If Not strTracks(0) = "" Then
                            Dim ss() As String = strTracks(0).Split(",")
                            Dim lng1 As Double = Val(ss(0))
                            Dim lat1 As Double = Val(ss(1))
                            ' PointLatLng takes latitude first, so the second field of the track
                            ' entry is used as latitude. This matches AddtoTracks, which is given
                            ' longitude before latitude.
                            Dim relPoint2 As GPoint = MainMap.FromLatLngToLocal(New PointLatLng(lat1, lng1))
                            Dim dblDist As Double = GetDistance(New PointF(relPoint.X, relPoint.Y), New PointF(relPoint2.X, relPoint2.Y))
                            ' A new track point is only added when the position has moved more
                            ' than 20 pixels from the first stored track entry. This stops the
                            ' track filling with points while standing still.
                            If dblDist > 20 Then
                                REM append to existing
                                g_LinkObject.CurrentGPS.AddtoTracks(dblLng, dblLat)
                                If m_AutoRotate Then
                                    MainMap.Bearing = g_LinkObject.CurrentGPS.Azimuth
                                End If
                            End If
                        End If
                    Else
                        REM append to existing
                        g_LinkObject.CurrentGPS.AddtoTracks(dblLng, dblLat)
                    End If
                    REM if the gps is outside the view screen then center map on the gps
                    If Not MainMap.DisplayRectangle.Contains(New System.Drawing.Point(relPoint.X, relPoint.Y)) Then
                        MainMap.Position = m_GPSPnt.Position
                    End If
                Else
                    ' Turning tracking off resets the bearing and removes the GPS marker. Remove
                    ' may throw when the marker was never added, which is why it is wrapped.
                    MainMap.Bearing = 0
                    Try
                        REM remove gps track point if it is there
                        m_Top.Markers.Remove(m_GPSPnt)
                    Catch ex As Exception

                    End Try
                    m_GPSPnt = Nothing
                End If
            Else
                booFlag = False
                m_GPSTracking = False
            End If
        End If
        butGetGPS.Enabled = booFlag
        butGPSTracking.Enabled = booFlag
        If booFlag = False Then
            butGPSTracking.Checked = False
            m_GPSTracking = False
            ' Any tick without a usable fix unchecks tracking and clears the stored track.
            ' Tracking must be switched on again once the fix returns.
            g_LinkObject.CurrentGPS.ClearTracks()
            MainMap.Bearing = 0
            Try
                REM remove gps track point if it is there
                m_Top.Markers.Remove(m_GPSPnt)
            Catch ex As Exception

            End Try
            m_GPSPnt = Nothing
        End If
    End Sub
    Private Sub tlChkUseCacheOnly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlChkUseCacheOnly.CheckedChanged
        Try
            Dim strOption As String = ""
            If tlChkUseCacheOnly.Checked Then
                tlChkUseCacheOnly.Image = My.Resources.lighton
                strOption = "CacheOnly"
            Else
                tlChkUseCacheOnly.Image = My.Resources.lightoff
                strOption = "ServerandCache"
            End If
            Select Case strOption
                Case "CacheOnly"
                    REM set the cache path to the project name
                    MainMap.CacheLocation = g_RootWebIDPath & "\ProjectCache\"

                    REM set mapping type to use a cache only
                    GMaps.Instance.Mode = GMap.NET.AccessMode.CacheOnly
                Case "ServerandCache"
                    REM set the cache path to the webID name or Provider for all public
                    REM maps
                    If g_IsManager Then
                        MainMap.CacheLocation = g_RootWebIDPath & "\WebCache\"
                    Else
                        MainMap.CacheLocation = g_RootWebIDPath & "\WebCache\"
                    End If

                    REM set mapping type to use a server with cache only if the network is down
                    GMaps.Instance.Mode = GMap.NET.AccessMode.ServerAndCache
            End Select
        Catch ex As Exception

        End Try

    End Sub
    Friend Sub HideMapProviderButtons(ByVal argTrue As Boolean)
        Try
            ' Passing True hides all four map provider buttons, and passing False shows them.
            Me.butMapCustom.Visible = Not argTrue
            Me.butMapHybrid.Visible = Not argTrue
            Me.butMapSatellite.Visible = Not argTrue
            Me.butMapStreet.Visible = Not argTrue
        Catch ex As Exception

        End Try
    End Sub
    Private Sub tlPrefetch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlPrefetch.Click
        Dim frmTile As New frmTileBuilder
        REM set the tile access to the server and not in cache only.
        GMaps.Instance.Mode = GMap.NET.AccessMode.ServerOnly
        REM allow it to update the map memory as less disk access
        GMaps.Instance.UseMemoryCache = False

        frmTile.ShowDialog(g_Form)
        frmTile.Dispose()
        frmTile = Nothing

        REM instead turn it off
        If tlChkUseCacheOnly.Checked Then
            GMaps.Instance.Mode = GMap.NET.AccessMode.CacheOnly
        Else
            GMaps.Instance.Mode = GMap.NET.AccessMode.ServerAndCache
        End If
        GMaps.Instance.UseMemoryCache = False
    End Sub
    Private Sub butDrawFeatures_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDrawFeatures.Click
        DrawFeatures(m_RefOverlay, m_RefDS, False)
        DrawFeatures(m_GsOverlay, m_ActiveDS, True)

    End Sub
    Private Sub FeatureZoomTo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FeatureZoomTo.Click

        Try
            ' The pick point is hidden first, so it stays hidden if the selected row has no usable
            ' x1 or y1 value.
            m_PickPnt.IsVisible = False
            If Not DataGridView1.DataSource Is Nothing Then
                If DataGridView1.SelectedRows.Count > 0 Then
                    Dim dblX As Double = DataGridView1.SelectedRows(0).Cells("x1").Value
                    Dim dblY As Double = DataGridView1.SelectedRows(0).Cells("y1").Value
                    REM if it is gps coords then set the position and center of map
                    m_PickPnt.Position = New PointLatLng(dblY, dblX)
                    MainMap.Position = New PointLatLng(dblY, dblX)
                    m_PickPnt.IsVisible = True
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub butResetLayer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butResetLayer.Click

    End Sub
    Private Sub ToolStripComboBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripComboBox11.TextChanged

    End Sub
    Private Sub butMakeFilterBoundary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butMakeFilterBoundary.Click
        If Not m_SelectPoly Is Nothing Then
            If Not m_FilterPoly Is Nothing Then
                ' Only one filter boundary exists at a time. The old one is removed from the
                ' overlay and from g_FilterPolygon before it is replaced.
                m_TopFilter.Polygons.Remove(m_FilterPoly)
                m_FilterPoly = Nothing
                g_FilterPolygon = Nothing
            End If
            m_FilterPoly = New GMapPolygon(m_SelectPoly.Points, "filterpoly")
            m_TopFilter.Polygons.Add(m_FilterPoly)
            m_FilterPoly.Stroke.Color = Color.Red
            REM save it for access from the map tool
            g_FilterPolygon = m_FilterPoly
            ' A new boundary is not applied until the user checks the box. The box is enabled only
            ' while a boundary exists.
            chkUseFilterPolygon.Checked = False
            chkUseFilterPolygon.Enabled = True
        End If
    End Sub
    Private Sub butClearFilterBoundary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butClearFilterBoundary.Click
        If Not m_FilterPoly Is Nothing Then
            m_TopFilter.Polygons.Remove(m_FilterPoly)
            m_FilterPoly = Nothing
            g_FilterPolygon = Nothing
        End If
        ' This runs even when no boundary exists, so the checkbox always ends up unchecked and
        ' disabled.
        chkUseFilterPolygon.Checked = False
        chkUseFilterPolygon.Enabled = False
    End Sub
    Private Sub tlZoomClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlZoomClose.Click
        Try
            ShowWaitCursor(True)
            ' The Tag switches between "close" and "far", so each click alternates between the two
            ' zoom levels. It starts at close.
            If tlZoomClose.Tag Is Nothing Then tlZoomClose.Tag = "close"
            If tlZoomClose.Tag = "close" Then
                Dim strZoom As String = GetSetting("GeoSyncGo", "Preferences", "ZoomClose", "15")
                ' The Val check comes before CInt, so a missing or non-numeric setting falls back
                ' to 15. Close zoom must be 10–18 and far zoom 3–18, otherwise far uses 10.
                If Val(strZoom) > 9 And Val(strZoom) < 19 Then
                    MainMap.Zoom = CInt(strZoom)
                Else
                    MainMap.Zoom = 15
                End If
                tlZoomClose.Tag = "far"
            Else
                tlZoomClose.Tag = "close"
                Dim strFar As String = GetSetting("GeoSyncGo", "Preferences", "ZoomFar", "10")
                If Val(strFar) > 2 And Val(strFar) < 19 Then
                    MainMap.Zoom = CInt(strFar)
                Else
                    MainMap.Zoom = 10
                End If
            End If
            ShowWaitCursor(False)
        Catch ex As Exception
            ' Resets the wait cursor when the zoom assignment throws.
            ShowWaitCursor(False)
        End Try
    End Sub
End Class
