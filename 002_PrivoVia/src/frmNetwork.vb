''' <summary>
''' The result of a network trace or valve isolation on the map: the pipes reached (a copy of the
''' layer's rows flagged by the trace), the nodes found and the nodes not found, with a count of
''' each. Selecting a pipe or node centres the map on it.
''' </summary>
Public Class frmNetwork

    Private m_NetworkDS As DataSet
    Private m_LayerDS As DataSet
    Private m_Nodes() As Integer

    ''' <summary>The network (.nwk) the trace ran on; its first table has one row per pipe.</summary>
    Friend Sub SetNetworkDS(ByVal argDS As DataSet)
        m_NetworkDS = argDS
        ShowSummary()
    End Sub

    ''' <summary>The pipes layer (a copy), whose first table has one row per feature.</summary>
    Friend Sub SetLayerDS(ByVal argDS As DataSet)
        m_LayerDS = argDS
        ShowSummary()
    End Sub

    ''' <summary>The trace status of every node (2 = reached).</summary>
    Friend Sub SetNodes(ByVal argNodes() As Integer)
        m_Nodes = argNodes
        ShowSummary()
    End Sub

    Friend Sub SetNodesFnd(ByVal argDS As DataSet)
        gridNodesFnd.DataSource = TableOf(argDS)
        TabPage2.Text = "Nodes Found (" & RowCount(argDS) & ")"
    End Sub

    Friend Sub SetNodesNotFnd(ByVal argDS As DataSet)
        gridNodesNotFnd.DataSource = TableOf(argDS)
        TabPage3.Text = "Nodes Not Found (" & RowCount(argDS) & ")"
    End Sub

    Friend Sub SetPipesFnd(ByVal argDS As DataSet)
        gridPipes.DataSource = TableOf(argDS)
        TabPage1.Text = "Pipes Found (" & RowCount(argDS) & ")"
        ' The geometry columns are long XML and mean nothing in a list.
        For Each col As DataGridViewColumn In gridPipes.Columns
            Select Case col.HeaderText.ToLower
                Case "minx", "miny", "maxx", "maxy", "m_arc", "geometrytype", "geometry", "m_arctype"
                    col.Visible = False
            End Select
        Next
    End Sub

    Private Shared Function TableOf(ByVal argDS As DataSet) As DataTable
        If argDS Is Nothing OrElse argDS.Tables.Count = 0 Then Return Nothing
        Return argDS.Tables(0)
    End Function

    Private Shared Function RowCount(ByVal argDS As DataSet) As Integer
        Dim t As DataTable = TableOf(argDS)
        If t Is Nothing Then Return 0
        Return t.Rows.Count
    End Function

    ''' <summary>
    ''' The trace status has one entry before the first node and one after the last, and the
    ''' network table holds a pipe (its GsID) once for each direction it may be travelled.
    ''' </summary>
    Private Sub ShowSummary()
        Dim lNodes As Integer = 0
        If m_Nodes IsNot Nothing Then lNodes = m_Nodes.Length - 2
        Dim lPipes As Integer = 0
        If TableOf(m_NetworkDS) IsNot Nothing Then lPipes = TableOf(m_NetworkDS).DefaultView.ToTable(True, "GsID").Rows.Count
        labSummary.Text = "Network pipes: " & lPipes & "   Layer features: " & RowCount(m_LayerDS) & "   Nodes: " & lNodes
    End Sub

    ''' <summary>Centres the map on the selected pipe (its x1, y1) or node (its X, Y).</summary>
    Private Sub Grid_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridPipes.SelectionChanged, gridNodesFnd.SelectionChanged, gridNodesNotFnd.SelectionChanged
        Try
            Dim grid As DataGridView = CType(sender, DataGridView)
            If grid.SelectedRows.Count = 0 OrElse g_MapForm Is Nothing Then Exit Sub
            Dim row As DataRowView = CType(grid.SelectedRows(0).DataBoundItem, DataRowView)
            If grid Is gridPipes Then
                g_MapForm.ZoomtoXY(CDbl(row("x1")), CDbl(row("y1")))
            Else
                g_MapForm.ZoomtoXY(CDbl(row("x")), CDbl(row("y")))
            End If
        Catch ex As Exception
        End Try
    End Sub

End Class
