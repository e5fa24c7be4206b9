' Runs network analyses on the map's active layer, places a pick-point marker and sets base-layer
' visibility. The two trace handlers and the distance handler follow the same steps. Each checks
' that the layer is a network layer and that its ".nwk" file exists, reads that file, and looks up
' the selected route's from and to nodes by its gsid. The trace handlers then mark the traced
' features "good" in the flagreview column, save the layer, and pass the matching rows and node
' tables to a new frmNetwork window. Only one frmNetwork is held at a time, and m_FilterPoly links
' the handlers: when present it is passed to SetFilterZone, and the distance handler replaces it
' with a buffer hull.
Imports System.Data.Common
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Web.HttpServerUtility
Imports System.Data.Sql
Imports System.IO.IOException
Imports System.Xml.XPath
Imports Xipton.Razor
Imports Xipton.Razor.Resources
Imports System.Security.Permissions


Imports GMap.NET
Imports GMap.NET.Internals
Imports GMap.NET.Projections
Imports GMap.NET.MapProviders
Imports GMap.NET.WindowsForms
Imports GMap.NET.WindowsForms.ToolTips
Imports GMap.NET.Core

Partial Public Class frmMap
    Inherits System.Windows.Forms.Form

 
#Region "variables"
    'overlays

#End Region

    ''' <summary>
    ''' Valve isolation calls TraceNetwork with its third argument True and takes the found nodes
    ''' from clsnets.FNDValve rather than from the status array, so dsNodeNotFound is passed to the
    ''' window with no rows.
    ''' </summary>
    Private Sub ValveIsolationToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ValveIsolationToolStripMenuItem.Click
        ' Closing raises FormClosed, whose handler disposes the window and clears m_clsNetwork, so
        ' the previous window and network object are released before new ones are built.
        If Not m_frmNetwork Is Nothing Then m_frmNetwork.Close()
        Dim activeDS As DataSet
        activeDS = g_MapForm.ActiveDS
        ' The network marker column is looked for in Tables(1) of the active layer, not in the
        ' feature table Tables(0), so the layer must have at least two tables.
        If DataTableColumnExists(activeDS.Tables(1), "gsnetwork") = False Then
            ShowMessageGo(False, "Current layer is not a valid Network Layer")
            Exit Sub
        End If
        Dim clsnets As New clsNetwork

        ' The network file sits beside the layer: root path, GeoSearchLayers folder, then the
        ' layer name plus ".nwk"; for a layer named mains the path ends in
        ' GeoSearchLayers\mains.nwk.
        If Not IO.File.Exists(CheckforSlash(g_RootWebIDPath) & "GeoSearchLayers\" & m_GsLayer & ".nwk") Then
            ShowMessageGo(False, "Current layer is not a valid Network Layer. nwk File is missing")
            Exit Sub
        End If
        Dim dsNetwork As New DataSet
        dsNetwork.ReadXml(CheckforSlash(g_RootWebIDPath) & "GeoSearchLayers\" & m_GsLayer & ".nwk", XmlReadMode.ReadSchema)

        If m_SelectRoute Is Nothing Then
            ShowMessageGo(False, "Nothing selected")
            Exit Sub
        End If

        ' The selected route's Name holds its gsid as text; a name that is not a whole number
        ' makes CType throw.
        Dim gsid As Integer = CType(m_SelectRoute.Name, Integer)


        Dim fnode As Integer
        Dim tnode As Integer
        ' The scan never stops early, so if several rows share the gsid the last one wins; if none
        ' matches, fnode and tnode stay 0.
        For Each r In dsNetwork.Tables(0).Rows
            If r("gsid") = gsid Then
                fnode = r("fromnode")
                tnode = r("tonode")
            End If
        Next
        ' Polygon vertices are copied with X as longitude and Y as latitude before being handed to
        ' SetFilterZone.
        If Not m_FilterPoly Is Nothing Then
            Dim pnts(m_FilterPoly.Points.Count - 1) As PNT2D
            For n As Integer = 0 To m_FilterPoly.Points.Count - 1
                pnts(n).X = m_FilterPoly.Points(n).Lng
                pnts(n).Y = m_FilterPoly.Points(n).Lat
            Next
            clsnets.SetFilterZone(pnts)
        End If

        ' FillLineArray gets the layer path without an extension and runs before TraceNetwork,
        ' which works on the lines it loads.
        clsnets.FillLineArray(CheckforSlash(g_RootWebIDPath) & "GeoSearchLayers\" & m_GsLayer)
        ' stat is the per-node status array later given to frmNetwork; FIDList, read after the
        ' trace, holds the traced feature indices.
        Dim stat() As Integer = clsnets.TraceNetwork(fnode, tnode, True)

        Dim fndList As List(Of Integer)
        fndList = clsnets.FIDList

        ' Every feature's flag is cleared and committed with AcceptChanges so earlier results do
        ' not linger and the edits are not left pending.
        For Each row As DataRow In g_MapForm.ActiveDS.Tables(0).Rows
            row("flagreview") = ""
            row.AcceptChanges()

        Next


        ' The selected feature is added when the trace did not report it, so it is always among
        ' the highlighted features.
        Dim addTrace As Boolean = False
        For Each i As Integer In fndList
            If i = gsid Then
                addTrace = True
            End If
        Next
        If addTrace = False Then
            fndList.Add(gsid)
        End If


        ' Each list value is used as a row position in Tables(0), and gsid is added to the same
        ' list, so this relies on a feature's gsid matching its row position; a value outside the
        ' table throws.
        For Each fndIndex As Integer In fndList
            Dim ds As DataSet = g_MapForm.ActiveDS
            Dim r As DataRow = ds.Tables(0).Rows(fndIndex)
            r("flagreview") = "good"
            r.AcceptChanges()
        Next
        ' Writes the whole layer with its schema to the layer path without extension, so the
        ' flagreview marks persist.
        g_MapForm.ActiveDS.WriteXml(CheckforSlash(g_RootWebIDPath) & "GeoSearchLayers\" & m_GsLayer, XmlWriteMode.WriteSchema)

        ' Clone copies only the schema; the loop below fills it with the rows flagged "good",
        ' copying each column by caption.
        Dim dsTemp As DataSet = g_MapForm.ActiveDS.Clone

        For Each row1 As DataRow In g_MapForm.ActiveDS.Tables(0).Rows
            If row1("flagreview") = "good" Then
                Dim row2 As DataRow = dsTemp.Tables(0).Rows.Add
                For Each col As DataColumn In dsTemp.Tables(0).Columns
                    row2(col.Caption) = row1(col.Caption)
                Next
            End If
        Next


        ' Both node tables use columns ID, Name, X and y; the lowercase names used when filling
        ' rows still resolve because DataTable column lookup falls back to a case-insensitive
        ' match.
        Dim dsNodeFound As DataSet
        Dim dsNodeNotFound As DataSet

        dsNodeFound = New DataSet
        dsNodeFound.Tables.Add("nodes")
        dsNodeFound.Tables(0).Columns.Add("ID", GetType(Integer))
        dsNodeFound.Tables(0).Columns.Add("Name", GetType(String))
        dsNodeFound.Tables(0).Columns.Add("X", GetType(Double))
        dsNodeFound.Tables(0).Columns.Add("y", GetType(Double))

        dsNodeNotFound = New DataSet
        dsNodeNotFound.Tables.Add("nodes")
        dsNodeNotFound.Tables(0).Columns.Add("ID", GetType(Integer))
        dsNodeNotFound.Tables(0).Columns.Add("Name", GetType(String))
        dsNodeNotFound.Tables(0).Columns.Add("X", GetType(Double))
        dsNodeNotFound.Tables(0).Columns.Add("y", GetType(Double))

        g_MapForm.ClearNodeMarkers()

        Dim ndFnd As List(Of Integer)
        ndFnd = clsnets.FNDValve
        For Each nodeIndex As Integer In ndFnd
            ' AddNodeMarkers takes Y before X, that is latitude then longitude, matching the
            ' Lat/Lng order of the filter polygon.
            g_MapForm.AddNodeMarkers(clsnets.GetNodeY(nodeIndex), clsnets.GetNodeX(nodeIndex), clsnets.GetNodeName(nodeIndex), True)
            Dim r As DataRow = dsNodeFound.Tables(0).Rows.Add
            r("id") = nodeIndex
            r("name") = clsnets.GetNodeName(nodeIndex)
            r("x") = clsnets.GetNodeX(nodeIndex)
            r("y") = clsnets.GetNodeY(nodeIndex)
        Next

        ' Kept in a field so the network object stays reachable while the window is open; the
        ' FormClosed handler clears it.
        m_clsNetwork = clsnets

        m_frmNetwork = New frmNetwork
        m_frmNetwork.SetNetworkDS(dsNetwork)
        ' The window receives a Copy of the layer, so its edits do not reach ActiveDS; the other
        ' datasets are passed as built here.
        m_frmNetwork.SetLayerDS(g_MapForm.ActiveDS.Copy())
        m_frmNetwork.SetNodes(stat)
        m_frmNetwork.SetNodesFnd(dsNodeFound)
        m_frmNetwork.SetNodesNotFnd(dsNodeNotFound)

        m_frmNetwork.SetPipesFnd(dsTemp)
        m_frmNetwork.Show()
    End Sub

    ''' <summary>
    ''' Plain trace: same steps as valve isolation, but TraceNetwork's third argument is False and
    ''' the node tables come from the status array, so both found and not-found lists are filled.
    ''' </summary>
    Private Sub NetworkTrace_Click(sender As System.Object, e As System.EventArgs) Handles TraceNetworkMenuItem1.Click

        If Not m_frmNetwork Is Nothing Then m_frmNetwork.Close()
        Dim activeDS As DataSet
        activeDS = g_MapForm.ActiveDS
        If DataTableColumnExists(activeDS.Tables(1), "gsnetwork") = False Then
            ShowMessageGo(False, "Current layer is not a valid Network Layer")
            Exit Sub
        End If
        Dim clsnets As New clsNetwork

        If Not IO.File.Exists(CheckforSlash(g_RootWebIDPath) & "GeoSearchLayers\" & m_GsLayer & ".nwk") Then
            ShowMessageGo(False, "Current layer is not a valid Network Layer. nwk File is missing")
            Exit Sub
        End If
        Dim dsNetwork As New DataSet
        dsNetwork.ReadXml(CheckforSlash(g_RootWebIDPath) & "GeoSearchLayers\" & m_GsLayer & ".nwk", XmlReadMode.ReadSchema)

        If m_SelectRoute Is Nothing Then
            ShowMessageGo(False, "Nothing is selected.")
            Exit Sub
        End If

        Dim gsid As Integer = CType(m_SelectRoute.Name, Integer)

        Dim fnode As Integer
        Dim tnode As Integer
        For Each r In dsNetwork.Tables(0).Rows
            If r("gsid") = gsid Then
                fnode = r("fromnode")
                tnode = r("tonode")
            End If
        Next
        If Not m_FilterPoly Is Nothing Then
            Dim pnts(m_FilterPoly.Points.Count - 1) As PNT2D
            For n As Integer = 0 To m_FilterPoly.Points.Count - 1
                pnts(n).X = m_FilterPoly.Points(n).Lng
                pnts(n).Y = m_FilterPoly.Points(n).Lat
            Next
            clsnets.SetFilterZone(pnts)
        End If


        clsnets.FillLineArray(CheckforSlash(g_RootWebIDPath) & "GeoSearchLayers\" & m_GsLayer)
        Dim stat() As Integer = clsnets.TraceNetwork(fnode, tnode, False)

        Dim fndList As List(Of Integer)
        fndList = clsnets.FIDList

        Dim addTrace As Boolean = False
        For Each i As Integer In fndList
            If i = gsid Then
                addTrace = True
            End If
        Next
        If addTrace = False Then
            fndList.Add(gsid)
        End If
        ' Flags are reset after the selected feature has been added to the list; the order does
        ' not matter because the list is only read below.
        For Each r As DataRow In g_MapForm.ActiveDS.Tables(0).Rows
            r("flagreview") = ""
            r.AcceptChanges()
        Next
        For Each i As Integer In fndList
            Dim ds As DataSet = g_MapForm.ActiveDS
            Dim r As DataRow = ds.Tables(0).Rows(i)
            r("flagreview") = "good"
            r.AcceptChanges()
        Next

        ' The saved file carries the new flags before the pipe copy below is built from the same
        ' dataset.
        g_MapForm.ActiveDS.WriteXml(CheckforSlash(g_RootWebIDPath) & "GeoSearchLayers\" & m_GsLayer, XmlWriteMode.WriteSchema)
        g_MapForm.ClearNodeMarkers()

        Dim dsTemp As DataSet = g_MapForm.ActiveDS.Clone

        For Each row1 As DataRow In g_MapForm.ActiveDS.Tables(0).Rows
            If row1("flagreview") = "good" Then
                Dim row2 As DataRow = dsTemp.Tables(0).Rows.Add
                For Each col As DataColumn In dsTemp.Tables(0).Columns
                    row2(col.Caption) = row1(col.Caption)
                Next
            End If
        Next


        Dim dsNodeFound As DataSet
        Dim dsNodeNotFound As DataSet

        dsNodeFound = New DataSet
        dsNodeFound.Tables.Add("nodes")
        dsNodeFound.Tables(0).Columns.Add("ID", GetType(Integer))
        dsNodeFound.Tables(0).Columns.Add("Name", GetType(String))
        dsNodeFound.Tables(0).Columns.Add("X", GetType(Double))
        dsNodeFound.Tables(0).Columns.Add("y", GetType(Double))

        dsNodeNotFound = New DataSet
        dsNodeNotFound.Tables.Add("nodes")
        dsNodeNotFound.Tables(0).Columns.Add("ID", GetType(Integer))
        dsNodeNotFound.Tables(0).Columns.Add("Name", GetType(String))
        dsNodeNotFound.Tables(0).Columns.Add("X", GetType(Double))
        dsNodeNotFound.Tables(0).Columns.Add("y", GetType(Double))

        g_MapForm.ClearNodeMarkers()
        Dim ndFnd As List(Of Integer)
        ndFnd = clsnets.FNDValve
        ' The network's nodes are numbered 1 to stat.Length - 2 (stat(0) and the last entry of
        ' stat are no node). A node counts as found only when its status is 2; every other status
        ' goes to the not-found list.
        For n As Integer = 1 To stat.Length - 2
            If stat(n) = 2 Then
                g_MapForm.AddNodeMarkers(clsnets.GetNodeY(n), clsnets.GetNodeX(n), clsnets.GetNodeName(n), True)
                Dim r As DataRow = dsNodeFound.Tables(0).Rows.Add
                r("id") = n
                r("name") = clsnets.GetNodeName(n)
                r("x") = clsnets.GetNodeX(n)
                r("y") = clsnets.GetNodeY(n)
            Else
                Dim r As DataRow = dsNodeNotFound.Tables(0).Rows.Add
                r("id") = n
                r("name") = clsnets.GetNodeName(n)
                r("x") = clsnets.GetNodeX(n)
                r("y") = clsnets.GetNodeY(n)
            End If
        Next


        m_clsNetwork = clsnets

        m_frmNetwork = New frmNetwork
        m_frmNetwork.SetNetworkDS(dsNetwork)
        m_frmNetwork.SetLayerDS(g_MapForm.ActiveDS.Copy())
        m_frmNetwork.SetNodes(stat)
        m_frmNetwork.SetNodesFnd(dsNodeFound)
        m_frmNetwork.SetNodesNotFnd(dsNodeNotFound)

        m_frmNetwork.SetPipesFnd(dsTemp)
        m_frmNetwork.Show()

    End Sub

#Region "Network"

    ''' <summary>
    ''' Runs whenever the network window closes, including the Close calls at the start of each
    ''' handler; clearing the fields lets the next handler test m_frmNetwork for Nothing.
    ''' </summary>
    Private Sub m_frmNetwork_FormClosed(sender As System.Object, e As System.Windows.Forms.FormClosedEventArgs) Handles m_frmNetwork.FormClosed
        m_frmNetwork.Dispose()
        m_frmNetwork = Nothing
        m_clsNetwork = Nothing
    End Sub

    ''' <summary>
    ''' Builds a buffer around the selected route: FindShortestPath gets a typed distance, and the
    ''' convex hull of the returned buffer points becomes the new filter polygon.
    ''' </summary>
    Private Sub Distancemap_Click(sender As System.Object, e As System.EventArgs) Handles DistanceMapMenuItem1.Click
        Dim nodeOutput() As String
        If Not m_frmNetwork Is Nothing Then m_frmNetwork.Close()
        Dim activeDS As DataSet
        activeDS = g_MapForm.ActiveDS
        If DataTableColumnExists(activeDS.Tables(1), "gsnetwork") = False Then
            ShowMessageGo(False, "Current layer is not a valid Network Layer")
            Exit Sub
        End If
        Dim clsnets As New clsNetwork

        If Not IO.File.Exists(CheckforSlash(g_RootWebIDPath) & "GeoSearchLayers\" & m_GsLayer & ".nwk") Then
            ShowMessageGo(False, "Current layer is not a valid Network Layer. nwk File is missing")
            Exit Sub
        End If

        If m_SelectRoute Is Nothing Then
            ShowMessageGo(False, "Nothing is selected.")
            Exit Sub
        End If
        Dim dsNetwork As New DataSet
        dsNetwork.ReadXml(CheckforSlash(g_RootWebIDPath) & "GeoSearchLayers\" & m_GsLayer & ".nwk", XmlReadMode.ReadSchema)

        Dim gsid As Integer = CType(m_SelectRoute.Name, Integer)

        Dim fnode As Integer
        Dim tnode As Integer
        For Each r In dsNetwork.Tables(0).Rows
            If r("gsid") = gsid Then
                fnode = r("fromnode")
                tnode = r("tonode")
            End If
        Next


        ' Cancel in InputBox returns an empty string, which exits here; Val reads leading digits,
        ' so "1000ft" gives 1000 and text with no leading number gives 0.
        Dim distnc As String = InputBox("Enter Buffer Distance in Feet", "DalneRex GO", 5280)
        If distnc = "" Then Exit Sub
        ShowWorkingGo(True, "Processing...")
        ' DoEvents lets the working message paint before the long network call blocks the form.
        Application.DoEvents()
        Dim strOutput As String = "NODEID,X,Y,DIST" & vbCrLf

        clsnets.FillLineArray(CheckforSlash(g_RootWebIDPath) & "GeoSearchLayers\" & m_GsLayer)
        Dim lst As New List(Of System.Drawing.PointF)
        Dim s2 As PNT2D()
        ' The nodes are passed as to-node then from-node, the reverse of the order used by
        ' TraceNetwork.
        s2 = clsnets.FindShortestPath(nodeOutput, tnode, fnode, Val(distnc))
        Dim v2() As Integer = clsnets.GetDist
        Dim g2() As System.Drawing.PointF = clsnets.GetBuffer

        ' Empty points, (0, 0), are dropped from the buffer so they are not fed into the hull.
        For j As Integer = 0 To g2.Length - 1
            If Not g2(j) = System.Drawing.PointF.Empty Then lst.Add(g2(j))
        Next
        ' Any failure while building the hull or polygon is reported, and the working message
        ' below is always cleared.
        Try
            Dim CH As New clsConvexHull
            Dim pts As List(Of System.Drawing.PointF) = CH.MakeConvexHull(lst)
            Dim pp As New List(Of PointLatLng)
            For Each pnt As System.Drawing.PointF In pts
                ' PointF holds X as longitude and Y as latitude, so the values are swapped into
                ' PointLatLng's latitude-first order.
                pp.Add(New PointLatLng(pnt.Y, pnt.X))
            Next


            ' The old polygon is removed from the m_TopFilter overlay before the new one is added
            ' so only one filter polygon is shown; g_FilterPolygon is kept equal to m_FilterPoly.
            If Not m_FilterPoly Is Nothing Then
                m_TopFilter.Polygons.Remove(m_FilterPoly)
                m_FilterPoly = Nothing
                g_FilterPolygon = Nothing
            End If
            m_FilterPoly = New GMapPolygon(pp, "filterpoly")
            m_TopFilter.Polygons.Add(m_FilterPoly)
            m_FilterPoly.Stroke.Color = Color.Red
            g_FilterPolygon = m_FilterPoly
            ' The filter checkbox is reset only when g_Form is Nothing; it is left unchecked but
            ' enabled so the new polygon can be switched on.
            If Not g_Form Is Nothing Then
            Else
                chkUseFilterPolygon.Checked = False
                chkUseFilterPolygon.Enabled = True
            End If
        Catch ex As Exception
            ' The working message is cleared before the error is shown, and again after the Try in
            ' both outcomes.
            ShowWorkingGo(False, "")
            ShowMessageGo(False, "Buffer polygon could not be created: " & ex.Message)
        End Try


        ShowWorkingGo(False, "")


    End Sub

#End Region


#Region "Marker creation"
    ''' <summary>
    ''' Places one location marker at the picked point, replacing any earlier one, centres the map
    ''' on it and redraws both layers.
    ''' </summary>
    Private Sub MakeGeoPointToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles MakeGeoPointToolStripMenuItem.Click
        If m_PickPnt Is Nothing = False Then
            If Not m_Location Is Nothing Then
                m_Top.Markers.Remove(m_Location)
                m_Location = Nothing
            End If
            m_Location = New GMapMarker_GeoSearch(m_PickPnt.Position)
            m_Location.IsVisible = True
            m_Location.Tag = Nothing
            m_Top.Markers.Add(m_Location)

            MainMap.Position = m_Location.Position

            ' The reference layer is drawn first and the active layer second, with the active
            ' layer's flag True.
            DrawFeatures(m_RefOverlay, m_RefDS, False)
            DrawFeatures(m_GsOverlay, m_ActiveDS, True)
        End If
    End Sub

    

#End Region

    ''' <summary>
    ''' After the modal dialog closes, each base layer takes its visibility from the tree node whose
    ''' key equals its guid; Find searches child nodes too, and n(0) throws when no node has that
    ''' key.
    ''' </summary>
    Private Sub butBaseLayers_Click(sender As System.Object, e As System.EventArgs) Handles butBaseLayers.Click
        Dim frm As New frmBaseLayers
        frm.LoadLayers()
        frm.ShowDialog()

        Dim b As New List(Of BaseLayer)
        For Each l As BaseLayer In g_MapForm.BaseLayers
            Dim n() As TreeNode = frm.TreeView1.Nodes.Find(l.guid, True)
            l.Visible = n(0).Checked
            b.Add(l)
        Next
        ' A new list is built and assigned back, so BaseLayers receives the updated layers through
        ' its setter.
        g_MapForm.BaseLayers = b
        frm.Dispose()
        frm = Nothing
    End Sub

End Class
