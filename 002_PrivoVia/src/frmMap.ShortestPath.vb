' Two frmMap toolbar handlers: one picks a network layer and starts the shortest-path search, the
' other opens a report of the active dataset without its geometry columns. The shortest-path
' handler first checks the current layer, and if that fails it falls back to the roads network
' layer before calling FindShortestPath.
Imports System.Xml
Imports GMap.NET
Imports GMap.NET.WindowsForms
Imports System.Drawing.Drawing2D
Imports PrivoVia.clsTabularData
Imports System.IO
Imports System.Data.SqlClient


Partial Public Class frmMap
    Inherits System.Windows.Forms.Form

#Region "Declarations"

#End Region


#Region "Shortest Path"

    Private Sub butShortestPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butShortestPath.Click
        Dim nwklayer As String
        Dim tmpDS As DataSet
        Dim Network As clsNetwork
        Dim isValid As Boolean
        Dim nwkexists As Boolean


        ' Any open network form is closed before a new search starts.
        If m_frmNetwork IsNot Nothing Then
            m_frmNetwork.Close()
        End If

        nwklayer = ""

        tmpDS = g_MapForm.ActiveDS
        isValid = True
        nwkexists = True

        ' The current layer counts as a network only if an active dataset exists and its second
        ' table (index 1) has a gsnetwork column.
        If g_MapForm.ActiveDS IsNot Nothing Then
            If DataTableColumnExists(tmpDS.Tables(1), "gsnetwork") = False Then
                isValid = False
            End If
        Else
            isValid = False
        End If

        Network = New clsNetwork


        ' The layer also needs its routing file: m_GsLayer plus .nwk, in the GeoSearchLayers
        ' folder under the web root.
        If System.IO.File.Exists(CheckforSlash(g_RootWebIDPath) & "GeoSearchLayers\" & m_GsLayer & ".nwk") = False Then
            nwkexists = False
        End If

        ' The fallback check for isValid only ever sets it to True. nwkexists is taken from the
        ' roads layer's own .nwk file, since nwklayer switches to the roads layer.
        If isValid = False Or nwkexists = False Then
            If System.IO.File.Exists(CheckforSlash(g_RootWebIDPath) & "GeoSearchLayers\GeoSyncGORoads_Network.gse.xml") Then
                isValid = True
            End If

            nwkexists = System.IO.File.Exists(CheckforSlash(g_RootWebIDPath) & "GeoSearchLayers\GeoSyncGORoads_Network.gse.xml.nwk")

            nwklayer = "GeoSyncGORoads_Network.gse.xml"
        Else
            nwklayer = m_GsLayer

        End If


        ' Validity is reported before the missing-file case, so a layer failing both checks shows
        ' only the first message.
        If Not isValid Then
            ShowMessageGo(False, "Current layer is not a valid Network Layer")
        ElseIf Not nwkexists Then
            ShowMessageGo(False, "Current layer is not a valid Network Layer. nwk File is missing")
        Else
            FindShortestPath(nwklayer)
        End If


    End Sub

#End Region


#Region "Reporter"

    Private Sub butReporter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butReporter.Click
        Dim frmReporter As frmReporter
        Dim ReporterDS As DataSet

        If m_ActiveDS Is Nothing Then Exit Sub

        frmReporter = New frmReporter

        'Remove system columns from the dataset
        ReporterDS = m_ActiveDS.Copy


        ' Columns are removed from a copy, so the map's active dataset keeps its geometry. Each
        ' Remove has its own Try because DataColumnCollection.Remove throws when the column is
        ' absent, and one missing column must not stop the rest.
        Try
            ReporterDS.Tables(0).Columns.Remove("geometry")
        Catch ex As Exception

        End Try

        Try
            ReporterDS.Tables(0).Columns.Remove("geo")
        Catch ex As Exception

        End Try

        Try
            ReporterDS.Tables(0).Columns.Remove("geolist")
        Catch ex As Exception

        End Try

        Try
            ReporterDS.Tables(0).Columns.Remove("m_arc")
        Catch ex As Exception

        End Try


        frmReporter.SetLayer(ReporterDS, GsLayer)
        ' The reporter is shown modally, so Dispose runs only after its window closes.
        frmReporter.ShowDialog()
        frmReporter.Dispose()
        frmReporter = Nothing

    End Sub

#End Region

End Class
