' Provides the map form's feature search and the handlers for the feature grid, the
' reference-layer choice, the layer-settings dialog and the zoom buttons. TestFeatureSearch checks
' one DataRow against a search term, a column choice and a comparison, and returns False on any
' exception. Choosing a reference layer, from ToolStripComboBox2 or through
' SetActiveReferenceLayer, first clears the extent polygons. It then either empties m_RefOverlay
' and m_RefDS, or loads a DataSet from a file and redraws it with DrawFeatures. The settings
' dialog changes m_ActiveDS only after refresh is stopped and its worker is idle, and refresh is
' restarted afterwards.
Imports GMap.NET.WindowsForms
Imports GMap.NET

Partial Public Class frmMap
    Inherits System.Windows.Forms.Form

    'FEATURE SEARCH
    Private Function TestFeatureSearch(ByVal argSearch As String, ByVal argR As System.Data.DataRow, ByVal colOption As String, ByVal searchOption As String) As Boolean
        Try
            Dim tSearch As String
            tSearch = argSearch
            TestFeatureSearch = False

            ' The "clear" option, in any letter case, matches every row whatever the term or
            ' column.
            If searchOption Is Nothing = False AndAlso searchOption.ToLower = "clear" Then
                TestFeatureSearch = True
                Exit Function
            ElseIf searchOption Is Nothing = True Then
                searchOption = ""
            End If

            If colOption Is Nothing = True Then colOption = ""

            If colOption = "" Then colOption = "all columns"
            ' An empty term matches every row unless searchOption is exactly "Is Empty", so an
            ' empty-value search needs that spelling to reach the Select.
            If argSearch = "" And searchOption <> "Is Empty" Then
                TestFeatureSearch = True
                Exit Function
            End If

            ' Every branch has the same shape. In "all columns" mode it scans each column and
            ' stops at the first hit. Otherwise it tests only the named column, and a name not in
            ' the table throws, which ends in the Catch with False.
            Select Case searchOption.ToLower
                Case "contains"
                    If colOption.ToLower = "all columns" Then
                        Dim tcol As System.Data.DataColumn
                        For Each tcol In argR.Table.Columns
                            ' Columns typed as Object are skipped, and DBNull cells are skipped
                            ' before ToString, so a null value never matches a text comparison.
                            If tcol.DataType IsNot GetType(Object) Then
                                ' 20110720 prevent DBNull.value error
                                If IsDBNull(argR.Item(tcol.Caption)) = False Then
                                    If argR.Item(tcol.Caption).ToString.ToUpper.Contains(tSearch.ToUpper) Then
                                        TestFeatureSearch = True
                                        Exit For
                                    End If
                                End If
                            End If
                        Next
                    Else
                        ' 20110703 changed this from argR.Field(colOption), which threw an error when a non-attribute column is selected
                        If IsDBNull(argR.Item(colOption)) = False Then
                            TestFeatureSearch = argR.Item(colOption).ToString.ToUpper.Contains(tSearch.ToUpper)
                        End If
                    End If
                Case "starts with"
                    If colOption.ToLower = "all columns" Then
                        Dim tcol As System.Data.DataColumn
                        For Each tcol In argR.Table.Columns
                            If tcol.DataType IsNot GetType(Object) Then
                                ' 20110720 prevent DBNull.value error
                                If IsDBNull(argR.Item(tcol.Caption)) = False Then
                                    If argR.Item(tcol.Caption).ToString.ToUpper.StartsWith(tSearch.ToUpper) Then
                                        TestFeatureSearch = True
                                        Exit For
                                    End If
                                End If
                            End If
                        Next
                    Else
                        ' 20110703 changed this from argR.Field(colOption), which threw an error when a non-attribute column is selected
                        If IsDBNull(argR.Item(colOption)) = False Then
                            TestFeatureSearch = argR.Item(colOption).ToString.ToUpper.StartsWith(tSearch.ToUpper)
                        End If
                    End If
                Case "ends with"
                    If colOption.ToLower = "all columns" Then
                        Dim tcol As System.Data.DataColumn
                        For Each tcol In argR.Table.Columns
                            If tcol.DataType IsNot GetType(Object) Then
                                ' 20110720 prevent DBNull.value error
                                If IsDBNull(argR.Item(tcol.Caption)) = False Then
                                    If argR.Item(tcol.Caption).ToString.ToUpper.EndsWith(tSearch.ToUpper) Then
                                        TestFeatureSearch = True
                                        Exit For
                                    End If
                                End If
                            End If
                        Next
                    Else
                        ' 20110703 changed this from argR.Field(colOption), which threw an error when a non-attribute column is selected
                        If IsDBNull(argR.Item(colOption)) = False Then
                            TestFeatureSearch = argR.Item(colOption).ToString.ToUpper.EndsWith(tSearch.ToUpper)
                        End If
                    End If
                Case "less than"
                    If colOption.ToLower = "all columns" Then
                        Dim tcol As System.Data.DataColumn
                        For Each tcol In argR.Table.Columns
                            If tcol.DataType IsNot GetType(Object) Then
                                ' 20110720 prevent DBNull.value error
                                If IsDBNull(argR.Item(tcol.Caption)) = False Then
                                    ' Val reads only the leading number of a string and gives 0
                                    ' when there is none. With a term of 5, a cell "12 km" gives
                                    ' 12 and fails, while a text cell "abc" gives 0 and matches.
                                    If Val(argR.Item(tcol.Caption).ToString) < Val(tSearch) Then
                                        TestFeatureSearch = True
                                        Exit For
                                    End If
                                End If
                            End If
                        Next
                    Else
                        ' 20110703 changed this from argR.Field(colOption), which threw an error when a non-attribute column is selected
                        If IsDBNull(argR.Item(colOption)) = False Then
                            If Val(argR.Item(colOption).ToString) < Val(tSearch) Then
                                TestFeatureSearch = True
                            Else
                                TestFeatureSearch = False
                            End If
                        End If
                    End If
                Case "is empty"
                    If colOption.ToLower = "all columns" Then
                        Dim tcol As System.Data.DataColumn
                        For Each tcol In argR.Table.Columns
                            ' In all-columns mode a DBNull in any non-Object column matches. A
                            ' non-null cell matches only when its column is String typed and its
                            ' text is empty, so non-null numbers never count as empty.
                            If tcol.DataType IsNot GetType(Object) Then
                                ' 20110720 prevent DBNull.value error
                                If IsDBNull(argR.Item(tcol.Caption)) = False Then
                                    If tcol.DataType Is GetType(String) Then
                                        If argR.Item(tcol.Caption).ToString.ToUpper = "" Then
                                            TestFeatureSearch = True
                                            Exit For
                                        End If
                                    End If
                                Else
                                    ' DBNull value should be caught as empty!
                                    TestFeatureSearch = True
                                    Exit For
                                End If
                            End If
                        Next
                    Else
                        ' 20110720 prevent DBNull.value error
                        If IsDBNull(argR.Item(colOption)) = False Then
                            ' A non-null value in a column that is not String typed leaves the
                            ' result False.
                            If argR.Table.Columns(colOption).DataType Is GetType(String) Then
                                If argR.Item(colOption).ToString.ToUpper = "" Then
                                    TestFeatureSearch = True
                                Else
                                    TestFeatureSearch = False
                                End If
                            End If
                        Else
                            ' DBNull value should be caught as empty!
                            TestFeatureSearch = True
                        End If
                    End If
                Case "equal to"
                    If colOption.ToLower = "all columns" Then
                        Dim tcol As System.Data.DataColumn
                        For Each tcol In argR.Table.Columns
                            If tcol.DataType IsNot GetType(Object) Then
                                ' 20110720 prevent DBNull.value error
                                If IsDBNull(argR.Item(tcol.Caption)) = False Then
                                    ' Equality compares the upper-cased ToString text: a term
                                    ' "abc" matches a cell "ABC", and numbers compare as text, so
                                    ' a term "3.0" does not equal a Double cell holding 3.
                                    If argR.Item(tcol.Caption).ToString.ToUpper = tSearch.ToUpper Then
                                        TestFeatureSearch = True
                                        Exit For
                                    End If
                                End If
                            End If
                        Next
                    Else
                        ' 20110720 prevent DBNull.value error
                        If IsDBNull(argR.Item(colOption)) = False Then
                            If argR.Item(colOption).ToString.ToUpper = tSearch.ToUpper Then
                                TestFeatureSearch = True
                            Else
                                TestFeatureSearch = False
                            End If
                        End If
                    End If
                Case "greater than"
                    If colOption.ToLower = "all columns" Then
                        Dim tcol As System.Data.DataColumn
                        For Each tcol In argR.Table.Columns
                            If tcol.DataType IsNot GetType(Object) Then
                                ' 20110720 prevent DBNull.value error
                                If IsDBNull(argR.Item(tcol.Caption)) = False Then
                                    ' Uses the same Val parsing as "less than": with a term of 10,
                                    ' a cell "25" gives 25 and matches, and any cell without a
                                    ' leading number gives 0 and does not.
                                    If Val(argR.Item(tcol.Caption).ToString) > Val(tSearch) Then
                                        TestFeatureSearch = True
                                        Exit For
                                    End If
                                End If
                            End If
                        Next
                    Else
                        ' 20110720 prevent DBNull.value error
                        If IsDBNull(argR.Item(colOption)) = False Then
                            If Val(argR.Item(colOption).ToString) > Val(tSearch) Then
                                TestFeatureSearch = True
                            Else
                                TestFeatureSearch = False
                            End If
                        End If
                    End If
                Case Else
            End Select
        Catch ex As Exception
            ' Any exception, such as an unknown column name, reports the row as not matching.
            TestFeatureSearch = False
        End Try
    End Function


    ''' <summary>
    ''' Handling DataError stops the grid from showing its default error dialog for a bad cell
    ''' value. Setting Cancel marks the failed operation as cancelled.
    ''' </summary>
    Private Sub DataGridView1_DataError(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView1.DataError
        e.Cancel = True
    End Sub

    Private Sub ToolStripButtonSearch_ButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonSearch.ButtonClick
        ' DoEvents lets the wait cursor appear before SearchLayer runs synchronously in this click
        ' handler.
        ShowWaitCursor(True)
        Application.DoEvents()
        SearchLayer(False)
        ShowWaitCursor(False)
    End Sub

    Private Sub ToolStripComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripComboBox2.SelectedIndexChanged
        ' Any change of selection removes the extent outlines and drops both extent polygons
        ' before the overlay is reloaded or emptied.
        m_GsExtent.Polygons.Clear()
        m_GsExtentPoly = Nothing
        m_Ref1ExtentPoly = Nothing

        If ToolStripComboBox2.SelectedItem Is Nothing = False Then
            Dim t_ds As New DataSet
            ' Choosing NONE, in any letter case, empties the overlay and drops m_RefDS without
            ' reading a file.
            If ToolStripComboBox2.SelectedItem.ToString.ToUpper = "NONE" Then
                m_RefOverlay.Markers.Clear()
                m_RefOverlay.Routes.Clear()
                m_RefOverlay.Polygons.Clear()
                m_RefDS = Nothing
                Exit Sub
            End If

            ' The item text is used as a file name under the GeoSearchLayers folder. The overlay
            ' is emptied before DrawFeatures, so old and new features are never drawn together.
            Dim t_str As String = g_RootWebIDPath & "\GeoSearchLayers\" & ToolStripComboBox2.SelectedItem
            t_ds = GetDSfromFile(t_str)
            m_RefDS = t_ds
            m_RefOverlay.Markers.Clear()
            m_RefOverlay.Routes.Clear()
            m_RefOverlay.Polygons.Clear()
            DrawFeatures(m_RefOverlay, m_RefDS, False)
        Else
            m_RefOverlay.Markers.Clear()
            m_RefOverlay.Routes.Clear()
            m_RefOverlay.Polygons.Clear()
            m_RefDS = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Switches the reference layer by name. NONE or Nothing empties the overlay and m_RefDS. Any
    ''' other name loads that file from the Reference subfolder, numbers the rows of its first
    ''' table, restyles g_LayerRef and draws it. Errors are shown in a message box.
    ''' </summary>
    Friend Sub SetActiveReferenceLayer(ByVal argRefName As String)
        Try ' Change the active REFERENCE layer to the user-selected choice
            m_GsExtent.Polygons.Clear()
            m_GsExtentPoly = Nothing
            m_Ref1ExtentPoly = Nothing

            ' m_RefLayer is set only once the new layer's data is in place.
            If argRefName Is Nothing = False Then
                Dim t_ds As New DataSet
                If argRefName.ToUpper = "NONE" Then
                    m_RefOverlay.Markers.Clear()
                    m_RefOverlay.Routes.Clear()
                    m_RefOverlay.Polygons.Clear()
                    m_RefDS = Nothing
                    m_RefLayer = argRefName
                    Exit Sub
                End If

                Dim t_str As String = g_RootWebIDPath & "\GeoSearchLayers\Reference\" & argRefName
                t_ds = GetDSfromFile(t_str)
                StatusRef.Text = "Ref Ly"
                ' The status text comes from the "description" field of the first row of the
                ' second table. A file without that table, row or field throws here, before
                ' m_RefDS and m_RefLayer are replaced, and the message box reports the error.
                StatusRef.Text = t_ds.Tables(1).Rows(0).Item("description")
                StatusRef.BackColor = Color.LightGreen
                m_RefDS = t_ds
                m_RefLayer = argRefName
                Try
                    ' Adding FID throws if the column already exists. The exception is swallowed,
                    ' so an existing column is kept and simply renumbered.
                    m_RefDS.Tables(0).Columns.Add("FID")
                Catch ex As Exception
                End Try
                Dim ctr As Integer = 0
                For Each row As DataRow In m_RefDS.Tables(0).Rows
                    ' Rows get ids 0, 1, 2… in table order. The lookup by "fid" finds the FID
                    ' column because DataRow column lookup ignores case when no other name differs
                    ' only by case. AcceptChanges keeps these ids from showing as pending edits.
                    row.Item("fid") = ctr
                    row.AcceptChanges()
                    ctr = ctr + 1
                Next
                m_RefOverlay.Markers.Clear()
                m_RefOverlay.Routes.Clear()
                m_RefOverlay.Polygons.Clear()

                ' Restyles the shared reference layer object. LayerType is assigned twice and ends
                ' as Polyline. Setting tl to Nothing only drops this local reference.
                Dim tl As clsLayer = g_LayerRef
                tl.IsReferenceLayer = True
                tl.ClearAddDelList()
                tl.ClearRenderList()
                tl.LayerColor = "Cyan"
                tl.LayerFillColor = "Transparent"
                tl.LayerMarker = "Square"
                tl.LayerType = "Point"
                tl.LayerWidth = 8
                tl.LabelLevel = 16
                tl.LabelOn = True
                tl.LayerType = "Polyline"
                tl.LabelFilterDups = True
                tl.LabelFilterOverlaps = True
                tl = Nothing

                DrawFeatures(m_RefOverlay, m_RefDS, False)
            Else
                m_RefOverlay.Markers.Clear()
                m_RefOverlay.Routes.Clear()
                m_RefOverlay.Polygons.Clear()
                m_RefDS = Nothing
                m_RefLayer = argRefName
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub tlGeoSearchSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GeoSearchLayerSettingsToolStripMenuItem.Click
        ' Returns at once, without stopping refresh, when m_ActiveDS is not set.
        If m_ActiveDS Is Nothing Then Exit Sub

        StopRefresh()

        ' Waits with no timeout, processing messages, for the refresh worker to go idle
        ' before the dialog edits m_ActiveDS.
        Do While m_ActiveRefreshWorker.IsBusy
            Application.DoEvents()
        Loop

        ' The modal dialog receives m_ActiveDS. Afterwards the current layer is applied again
        ' through SetActiveGSLayer, and only then are the form disposed and refresh restarted.
        Dim frm As New frmLayerSettings
        frm.SetDS(m_ActiveDS)
        frm.ShowDialog()
        SetActiveGSLayer(m_GsLayer)
        frm.Dispose()
        frm = Nothing
        RestartRefresh()
    End Sub

    Private Sub tlShowTools_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlShowTools.CheckedChanged
        ' Checked shows ToolStrip2 and brings the grid to the front. Unchecked hides only
        ' ToolStrip2 and leaves the grid where it is. The button text stays Layers in both states.
        If tlShowTools.Checked = True Then
            tlShowTools.Image = My.Resources.lighton
            ToolStrip2.Visible = True
            tlShowTools.Text = "Layers"
            DataGridView1.BringToFront()
        Else
            tlShowTools.Image = My.Resources.lightoff
            ToolStrip2.Visible = False
            tlShowTools.Text = "Layers"
        End If
    End Sub

    Friend Sub ZoomtoPickPnt()
        Try
            ' Centres the map on the pick marker. Any exception, such as an unset m_PickPnt, is
            ' ignored.
            MainMap.Position = New PointLatLng(m_PickPnt.Position.Lat, m_PickPnt.Position.Lng)
        Catch ex As Exception
        End Try
    End Sub
    Friend Sub ZoomtoXY(ByVal argX As Double, ByVal argY As Double)
        Try
            ' X is longitude and Y latitude, while PointLatLng takes latitude first, so
            ' ZoomtoXY(-122.4, 37.8) centres on lat 37.8, lng -122.4.
            MainMap.Position = New PointLatLng(argY, argX)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub tlZoomTo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlZoomTo.Click
        ' This method zooms to the corrdinate of features that have been selected from the Featureview
        Try
            ' The marker is hidden first, so it stays hidden when nothing is selected, or when the
            ' x1 or y1 cell is missing or cannot convert to Double and the Catch ends the handler.
            m_PickPnt.IsVisible = False
            If DataGridView1.DataSource Is Nothing = False Then
                If DataGridView1.SelectedRows.Count > 0 Then
                    ' Only the first entry of SelectedRows is used. x1 is taken as longitude and
                    ' y1 as latitude.
                    Dim tX As Double = DataGridView1.SelectedRows(0).Cells("x1").Value
                    Dim TY As Double = DataGridView1.SelectedRows(0).Cells("y1").Value
                    m_PickPnt.Position = New PointLatLng(TY, tX)
                    MainMap.Position = New PointLatLng(TY, tX)
                    m_PickPnt.IsVisible = True
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub DataGridView1_DataSourceChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGridView1.DataSourceChanged
        ' Clean up the grid a little to remove columns that do not need to be visible
        Try
            ' Hides the bounding-box and geometry columns by header text, in any letter case. Any
            ' error here is ignored.
            For ctr As Integer = 0 To DataGridView1.ColumnCount - 1
                Select Case DataGridView1.Columns(ctr).HeaderText.ToLower
                    Case "minx", "miny", "maxx", "maxy", "m_arc", "geometrytype", "geometry", "m_arctype"
                        DataGridView1.Columns(ctr).Visible = False
                    Case Else
                End Select
            Next
        Catch ex As Exception
        End Try
    End Sub

    Private Sub DataGridView1_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles DataGridView1.GotFocus

        ' Scroll bars exist only while the grid has focus. On focus, the first selected row is
        ' scrolled to the top of the view.
        Me.DataGridView1.ScrollBars = ScrollBars.Both

        If DataGridView1.SelectedRows.Count > 0 Then Me.DataGridView1.FirstDisplayedScrollingRowIndex = Me.DataGridView1.SelectedRows(0).Index
    End Sub

    Private Sub DataGridView1_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles DataGridView1.LostFocus
        ' On losing focus the scroll bars are removed, then the selected row is scrolled back to
        ' the top and the grid is repainted, so that row stays in view without bars.
        Me.DataGridView1.ScrollBars = ScrollBars.None

        If DataGridView1.SelectedRows.Count > 0 Then Me.DataGridView1.FirstDisplayedScrollingRowIndex = Me.DataGridView1.SelectedRows(0).Index
        DataGridView1.Refresh()
    End Sub

End Class
