' Handles the map form's tools for selection, filtering, search, reference layers and cloud media.
' Choosing a row in the second grid moves a pick marker to that row and draws the row's polygon or
' route on the m_Top overlay from XML geometry. Two convex-hull commands build one red
' "filterpoly" on m_TopFilter. One works from the overlay markers and the other from the active
' dataset. That polygon is shared through g_FilterPolygon and the filter checkbox is enabled.
' Other handlers save or clear Reference.gse.xml, download blobs into a media folder and fill the
' network dialog's layer lists from the layer files.
Imports GMap.NET
Imports GMap.NET.WindowsForms
Imports System.Xml

Partial Public Class frmMap
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Builds a Field/Value table from the selected row for GoFillDisplayGrid and draws its
    ''' geometry. Any exception is swallowed, so the wait cursor is still turned off afterward.
    ''' </summary>
    Private Sub DataGridView2_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView2.SelectionChanged
        ShowWaitCursor(True)
        Try
            ' The marker is hidden first and is shown again only after the row has been read.
            m_PickPnt.IsVisible = False
            If DataGridView2.DataSource IsNot Nothing Then
                If DataGridView2.SelectedRows.Count > 0 Then
                    Dim x As Double = CDbl(DataGridView2.SelectedRows(0).Cells("x1").Value)
                    Dim y As Double = CDbl(DataGridView2.SelectedRows(0).Cells("y1").Value)
                    ' PointLatLng takes latitude first, so x1 = -80.1 and y1 = 26.5 give Lat 26.5,
                    ' Lng -80.1.
                    m_PickPnt.Position = New GMap.NET.PointLatLng(y, x)
                    Dim dsT As New DataSet
                    Dim rowT As DataRow
                    Dim j As Integer = 0
                    Dim MuID As String = ""
                    dsT.Tables.Add("results")
                    dsT.Tables(0).Columns.Add("Field", GetType(System.String))
                    dsT.Tables(0).Columns.Add("Value", GetType(System.String))

                    ' Each grid column becomes one table row in column order, with the header text
                    ' as Field. DBNull values become empty strings.
                    For j = 0 To DataGridView2.ColumnCount - 1
                        rowT = dsT.Tables(0).Rows.Add()
                        rowT(0) = DataGridView2.Columns(j).HeaderText
                        'surface to form object
                        If rowT(0).ToString.ToUpper = "MUID_G" Then
                            MuID = DataGridView2.SelectedRows(0).Cells(j).Value
                        End If
                        If Not IsDBNull(DataGridView2.SelectedRows(0).Cells(j).Value) Then
                            rowT(1) = DataGridView2.SelectedRows(0).Cells(j).Value
                        Else
                            rowT(1) = ""
                        End If
                    Next
                    ' The display grid and row selection are reloaded only when the selected MUIDG
                    ' differs from the one already held in g_LinkObject.
                    If g_LinkObject.MUIDG <> MuID Then
                        GoFillDisplayGrid(dsT, m_GsLayer, MuID)
                        Me.SelectDataGridRowbyMUIDG(MuID)
                    End If
                    m_PickPnt.IsVisible = True
                    ' Earlier highlight shapes and their references are cleared first, so m_Top
                    ' holds at most one highlight. For a point only the marker remains.
                    m_Top.Polygons.Clear()
                    m_Top.Routes.Clear()
                    m_SelectPoly = Nothing
                    m_SelectRoute = Nothing
                    If DataGridView2.SelectedRows(0).Cells("geometrytype").Value <> "point" Then
                        ' A parse failure drops only the highlight shape; the marker is already
                        ' visible.
                        Try
                            ' The geometry cell's XML text is read from a byte stream, with
                            ' XmlResolver set to Nothing so no external resources are resolved.
                            Dim xr As New XmlTextReader(New System.IO.MemoryStream(StrToByteArray(DataGridView2.SelectedRows(0).Cells("geometry").Value)))
                            xr.XmlResolver = Nothing
                            Dim coords As New List(Of GMap.NET.PointLatLng)
                            Dim xtemp As String
                            Dim ytemp As String
                            ' Points are paired by order: each X text is held until the next Y,
                            ' which adds one point with Y as latitude. A trailing X with no Y adds
                            ' nothing.
                            While (xr.Read)
                                If xr.Name = "X" Then
                                    xtemp = xr.ReadString
                                ElseIf xr.Name = "Y" Then
                                    ytemp = xr.ReadString
                                    coords.Add(New PointLatLng(CDbl(ytemp), CDbl(xtemp)))
                                    xtemp = 0
                                    ytemp = 0
                                End If
                            End While
                            xr = Nothing
                            ' Any geometry type other than "point" or "polygon" is drawn as a
                            ' yellow route of width 4. The fid value is both its label and its
                            ' Name.
                            If DataGridView2.SelectedRows(0).Cells("geometrytype").Value = "polygon" Then
                                Dim polygon As New GMapPolygon(coords, DataGridView2.SelectedRows(0).Cells("fid").Value)
                                m_Top.Polygons.Add(polygon)
                                polygon.Name = DataGridView2.SelectedRows(0).Cells("fid").Value
                                m_SelectPoly = polygon
                            Else
                                Dim route As New GMapRoute(coords, DataGridView2.SelectedRows(0).Cells("fid").Value)
                                m_Top.Routes.Add(route)
                                route.Name = DataGridView2.SelectedRows(0).Cells("fid").Value
                                m_SelectRoute = route
                                route.Stroke.Color = Color.Yellow
                                route.Stroke.Width = 4
                            End If
                        Catch
                        End Try
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
        ShowWaitCursor(False)
    End Sub

    ''' <summary>
    ''' Val reads the leading number, so "250m" gives 250. An empty value, "abc", "0" or a negative
    ''' falls back to 0.001, which keeps g_Radius positive.
    ''' </summary>
    Private Sub txtRadius_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRadius.TextChanged
        If Val(txtRadius.Text) > 0 Then
            g_Radius = Val(txtRadius.Text)
        Else
            g_Radius = 0.001
        End If
        If g_MapForm IsNot Nothing Then
            g_MapForm.MainMap.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' Nothing happens if the media root folder does not exist.
    ''' </summary>
    Private Sub butImportCloud_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butImportCloud.Click
        Dim rootPhotoPath As String = CheckforSlash(g_RootMediaMapFolder)
        If Not IO.Directory.Exists(rootPhotoPath) Then
            Exit Sub
        End If

        ShowWorkingGo(True, "Downloading from cloud...")
        ' DoEvents lets the working message paint before the downloads block the UI thread.
        Application.DoEvents()
        Dim SelectedTag As String = ""
        Dim tNode As TreeNode = TreeFolders.Tag
        ' TreeFolders.Tag must hold a TreeNode whose Tag is a folder name. For example, "Site1"
        ' maps blobs under "lm/Site1" into rootPhotoPath & "Site1".
        SelectedTag = tNode.Tag
        CreateFolder(rootPhotoPath & SelectedTag)
        Dim fArray As List(Of GeoSyncGo.GoCloudBlob) = g_Blob.QueryBlobs("lm/" & SelectedTag)
        For Each fil In fArray
            Dim fName As String = fil.Name
            ' The download result is ignored, so one failed file does not stop the loop.
            If g_Blob.DownloadTo("lm/" & SelectedTag, fName, rootPhotoPath & SelectedTag) Then
            Else
            End If
        Next

        GetMapMediaFiles()
        ShowWorkingGo(False, "")
    End Sub


    ''' <summary>
    ''' Points go into PointF as (Lng, Lat), which narrows the doubles to Single. They come back as
    ''' PointLatLng with Y as latitude.
    ''' </summary>
    Private Sub MakeConvexHullToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MakeConvexHullToolStripMenuItem.Click
        Dim pts As New List(Of PointF)
        For Each m As GMapMarker In m_GsOverlay.Markers
            pts.Add(New PointF(m.Position.Lng, m.Position.Lat))
        Next
        Dim ch As New clsConvexHull
        Dim ch_pts As List(Of PointF) = ch.MakeConvexHull(pts)
        Dim coords As New List(Of GMap.NET.PointLatLng)
        For Each pnt As PointF In ch_pts
            coords.Add(New GMap.NET.PointLatLng(pnt.Y, pnt.X))
        Next
        ' The old filter polygon and its global reference are removed before the new one is added,
        ' so only one "filterpoly" is shown.
        If m_FilterPoly Is Nothing = False Then
            m_TopFilter.Polygons.Remove(m_FilterPoly)
            m_FilterPoly = Nothing
            g_FilterPolygon = Nothing
        End If
        m_FilterPoly = New GMapPolygon(coords, "filterpoly")
        m_TopFilter.Polygons.Add(m_FilterPoly)
        m_FilterPoly.Stroke.Color = Color.Red

        ' The checkbox is enabled but left unchecked, so the filter is offered but not applied. It
        ' is set on g_Form when that exists, otherwise on this form.
        g_FilterPolygon = m_FilterPoly
        If g_Form Is Nothing = False Then
            g_Form.chkUseFilterPolygon.Checked = False
            g_Form.chkUseFilterPolygon.Enabled = True
        Else
            chkUseFilterPolygon.Checked = False
            chkUseFilterPolygon.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Looks for the first cell containing txtFind's text, ignoring case, then selects that row and
    ''' makes its first cell current. Each search starts at row 0, so repeating it finds the same
    ''' row.
    ''' </summary>
    Private Sub butFindfromTop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butFindfromTop.Click
        'string search from beginning
        Try
            Dim idx As Integer = 0
            ShowWaitCursor(True)
            Application.DoEvents()
            For i As Integer = idx To DataGridView1.Rows.Count - 1
                Dim row As DataGridViewRow = DataGridView1.Rows(i)
                For j As Integer = 0 To DataGridView1.Columns.Count - 1
                    If Not IsDBNull(row.Cells(j).Value) Then
                        If row.Cells(j).Value.ToString.ToLower.Contains(txtFind.Text.ToLower) Then
                            row.Selected = True
                            DataGridView1.CurrentCell = row.Cells(0)
                            ShowWaitCursor(False)
                            Exit Sub
                        End If
                    End If
                Next
            Next
            ShowWaitCursor(False)
            ' Reached only when no cell matched.
            If ShowMessageGo(True, "Match not found.") Then
            End If
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Works on a copy, so m_ActiveDS is unchanged. The copy is written with its schema before it
    ''' becomes the reference layer and the active layer is cleared.
    ''' </summary>
    Private Sub MakeReferenceLayerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MakeReferenceLayerToolStripMenuItem.Click
        Try
            CreateFolder(g_RootWebIDPath & "\GeoSearchLayers\Reference")
            If Not m_ActiveDS Is Nothing Then
                Dim tDS As DataSet = m_ActiveDS.Copy
                ' Requires a second table with at least one row; otherwise the exception is
                ' swallowed and no file is written.
                tDS.Tables(1).Rows(0)("description") = GsLayer

                tDS.AcceptChanges()
                tDS.WriteXml(g_RootWebIDPath & "\GeoSearchLayers\Reference\Reference.gse.xml", XmlWriteMode.WriteSchema)

                SetActiveReferenceLayer("Reference.gse.xml")
                SetLayertoNone()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Drops the reference dataset and layer, every shape on m_RefOverlay, and the status text.
    ''' </summary>
    Private Sub ClearReferenceLayerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearReferenceLayerToolStripMenuItem.Click
        ClearFolder(g_RootWebIDPath & "\GeoSearchLayers\Reference")
        m_RefDS = Nothing
        m_RefLayer = Nothing
        m_RefOverlay.Markers.Clear()
        m_RefOverlay.Routes.Clear()
        m_RefOverlay.Polygons.Clear()
        StatusRef.Text = ""
        StatusRef.BackColor = Color.DarkGray
    End Sub

    Private Sub butCISRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCISRefresh.Click
        ShowWorkingGo(True, "CIS Refresh...")
        Application.DoEvents()
        Try
            Dim fCMR As New clsWorkFlows
            ' Any error from the refresh is swallowed, so the working message below is still
            ' closed.
            fCMR.UnitedSystemsRefresh(GetConnectionString("DSN=GsGoCMCloud;UID=;PWD=;"))
        Catch ex As Exception

        End Try
        ShowWorkingGo(False, "")
    End Sub

    Private Sub MakeConvexHullLayerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MakeConvexHullLayerToolStripMenuItem.Click
        Dim pts As New List(Of PointF)
        ShowWorkingGo(True, "Processing...")
        Application.DoEvents()
        Try
            ' Uses x1/y1 from every row of the active dataset's first table. A null or missing
            ' value throws before the old polygon is removed, which leaves it in place.
            For Each dRow As DataRow In m_ActiveDS.Tables(0).Rows
                pts.Add(New PointF(dRow("x1"), dRow("y1")))
            Next

            Dim ch As New clsConvexHull
            Dim ch_pts As List(Of PointF) = ch.MakeConvexHull(pts)
            Dim coords As New List(Of GMap.NET.PointLatLng)
            For Each pnt As PointF In ch_pts
                coords.Add(New GMap.NET.PointLatLng(pnt.Y, pnt.X))
            Next
            If m_FilterPoly Is Nothing = False Then
                m_TopFilter.Polygons.Remove(m_FilterPoly)
                m_FilterPoly = Nothing
                g_FilterPolygon = Nothing
            End If
            m_FilterPoly = New GMapPolygon(coords, "filterpoly")
            m_TopFilter.Polygons.Add(m_FilterPoly)
            m_FilterPoly.Stroke.Color = Color.Red

            g_FilterPolygon = m_FilterPoly
            If g_Form Is Nothing = False Then
                g_Form.chkUseFilterPolygon.Checked = False
                g_Form.chkUseFilterPolygon.Enabled = True
            Else
                chkUseFilterPolygon.Checked = False
                chkUseFilterPolygon.Enabled = True
            End If
        Catch ex As Exception

        End Try

        ShowWorkingGo(False, "")
    End Sub

    Private Sub BuildNetwork_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BuildNetworkMenuItem1.Click
        ' Closes any open network form before a new dialog is built.
        If m_frmNetwork Is Nothing = False Then
            m_frmNetwork.Close()
        End If
        Dim fPath As String = CheckforSlash(g_RootWebIDPath) & "GeoSearchLayers\" & m_GsLayer
        Dim gPath As String = CheckforSlash(g_RootWebIDPath) & "GeoSearchLayers\Water Valves.shp.gse.xml"
        Dim fName As String
        Dim fExt As String
        Dim t As frmCreateNetwork = New frmCreateNetwork
        GetFileName(fPath, fName, fExt)
        t.txtCurrentLayer.Text = fName

        Dim fArray As String() = IO.Directory.GetFiles(CheckforSlash(g_RootWebIDPath) & "GeoSearchLayers")
        For Each fil In fArray
            GetFileName(fil, fName, fExt)
            ' The geometrytype in the first row of each file's second table, compared without
            ' case, decides the list. "point" goes to the valve list, "polyline" to the service
            ' list, and other types to neither.
            If fName.ToLower.EndsWith(".gse.xml") Then
                Dim dsT As New DataSet
                dsT.ReadXml(fil)
                If dsT.Tables(1).Rows(0)("geometrytype").ToString.ToLower = "point" Then
                    t.cboValveLy.Items.Add(fName)
                End If
                If dsT.Tables(1).Rows(0)("geometrytype").ToString.ToLower = "polyline" Then
                    t.cboServiceLy.Items.Add(fName)
                End If
                dsT.Dispose()
                dsT = Nothing
            End If
        Next
        ' ShowDialog blocks until the dialog closes, and the dialog is disposed afterward.
        t.ShowDialog()
        t.Dispose()
        t = Nothing
    End Sub
End Class
