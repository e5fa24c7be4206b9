' Loads a named geo-search layer into the map form. It resets the grid, search box, status bar and
' map overlays, then picks a data source by the name's prefix: a MyPoints file, a dataset built
' from the saved or sent report folders, or a file under GeoSearchLayers. The resulting DataSet is
' bound to the grid, the column pickers and the m_GsOverlay drawing. SetActiveGSLayer is the
' fuller path: it also records the file's age, may check an ODBC connection and relates, drops
' rows without coordinates, writes the result back to disk and sets the export and edit flags. The
' combo-box handler repeats the load for the toolbar selection with a lighter setup, and both
' leave m_ActiveDS as Nothing whenever no layer ends up loaded.
Partial Public Class frmMap
    Inherits System.Windows.Forms.Form

#Region " GS Layer from XML Variables "

#End Region

#Region " ODBC Layer Variables "

#End Region

    ''' <summary>
    ''' A Nothing name or "none" in any case clears the layer, and any other name is loaded.
    ''' Everything runs inside an outer Try, so any failure resets the flags, empties the overlays
    ''' and grid, and shows a message box naming the layer.
    ''' </summary>
    Friend Sub SetActiveGSLayer(argLayerName As String)

        m_tmpConnString = ""
        m_tmpTable = ""
        m_tmpWFID = ""

        Try
            m_ActiveLag = 0

            ' The export and edit flags start off, so they only become true when the newly loaded
            ' layer earns them.
            butExportGrid.Enabled = False
            g_IsValidODBCLayer = False
            g_AllowXMLEdit = False
            g_AllowODBCEdit = False

            g_Relates = ""

            ' The relates view is only refreshed when g_Blob is connected, and at that point
            ' g_Relates has just been emptied.
            If g_Blob.IsConnected Then
                FillRelatesView(Nothing, Nothing)
            End If

            m_ForceRefresh = False
            m_ActiveLag = 0
            m_GsLayer = ""

            TabControl1.TabPages(1).Text = "None"

            GoFillDisplayGrid(Nothing, "", "")
            MyPointsToolStripMenuItem1.Enabled = False
            StatusLayerCnt.Text = 0
            StatusLayerType.Text = "type"

            ToolStripSearchText.Text = ""
            ToolStripButtonSearch.Enabled = False
            ToolStripSearchText.Enabled = False

            'outliner for overall project
            m_GsExtent.Polygons.Clear()
            m_GsExtentPoly = Nothing
            m_Ref1ExtentPoly = Nothing

            ' The selection shapes are removed from m_Top and their references dropped before the
            ' collections are cleared, so no stale selection survives the layer change.
            If Not (m_SelectPoly Is Nothing) Then
                m_Top.Polygons.Remove(m_SelectPoly)
                m_SelectPoly = Nothing
            End If

            If Not (m_SelectRoute Is Nothing) Then
                m_Top.Routes.Remove(m_SelectRoute)
                m_SelectRoute = Nothing
            End If

            m_Top.Polygons.Clear()
            m_Top.Routes.Clear()
            m_PickPnt.IsVisible = False

            StatusDrawCnt.BackColor = Color.LightGreen
            StatusDrawCnt.Text = 0

            Dim tmpXML As New GoXMLHandler

            If Not (argLayerName Is Nothing) Then
                If argLayerName.ToLower <> "none" Then

                    ' Styling defaults of red square points with width 8 are set, and the
                    ' add/delete and render lists are emptied, before any data is read.
                    With g_LayerActive
                        .ClearAddDelList()
                        .ClearRenderList()
                        .LayerColor = "Red"
                        .LayerFillColor = "Red"
                        .LayerMarker = "Square"
                        .LayerType = "Point"
                        .LayerWidth = 8
                    End With
                    m_GsLayer = argLayerName

                    Dim ds As New DataSet
                    Dim tmpDataFile As String
                    Dim tmpDate As Double
                    Dim tmpInfo As System.IO.FileInfo
                    Dim bolRefreshODBC As Boolean

                    ToolStripButtonSearch.Enabled = True
                    ToolStripSearchText.Enabled = True

                    Try
                        ' Prefix tests use ToUpper, so case does not matter. For example,
                        ' "MyPoints_Trees" is read from g_RootData\_MyPoints\MyPoints_Trees.
                        If argLayerName.ToUpper.StartsWith("MYPOINTS_") Then
                            tmpDataFile = g_RootData & "\_MyPoints\" & argLayerName
                            MyPointsToolStripMenuItem1.Enabled = True

                            ds = GetDSfromFile(tmpDataFile)
                        ElseIf argLayerName.ToUpper.StartsWith("SAVED REPORTS") Then
                            ds = tmpXML.BuildGseXMLfromReports(CheckforSlash(g_RootWebIDPath) & "insp", True)
                        ElseIf argLayerName.ToUpper.StartsWith("SENT REPORTS") Then
                            ds = tmpXML.BuildGseXMLfromReports(CheckforSlash(g_RootWebIDPath) & "insp_sent", False)

                        Else
                            tmpDataFile = g_RootWebIDPath & "\GeoSearchLayers\" & argLayerName

                            ds = GetDSfromFile(tmpDataFile)
                            tmpInfo = New IO.FileInfo(tmpDataFile)

                            ' m_ActiveLag is the file's age in whole minutes: a file written at
                            ' 09:00 and loaded at 09:45 gives 45. A last-write time in the future
                            ' would give a negative value, which is clamped to 0.
                            tmpDate = DateDiff(DateInterval.Minute, tmpInfo.LastWriteTime, Date.Now())

                            If tmpDate < 0 Then
                                tmpDate = 0
                            End If
                            m_ActiveLag = tmpDate

                            If g_IsManager Then
                                If g_IsManager Then
                                    ' The refresh preference is read with GetSetting, with True as
                                    ' the default, and counts as on only when its lowercased text
                                    ' is "true".
                                    bolRefreshODBC = (GetSetting("GeoSyncGo", "Preferences", "RefreshODBCLayers", True.ToString).ToString.ToLower = "true")
                                Else
                                    bolRefreshODBC = (GetSetting("GeoSyncGo", "Preferences", "RefreshODBCLayers2", False.ToString).ToString.ToLower = "true")
                                End If

                                If bolRefreshODBC Then
                                    ' Relates are read from the first row of the second table only
                                    ' when the connection check passes, the "relates" column
                                    ' exists and its value is not DBNull.
                                    g_IsValidODBCLayer = CheckValidODBCConnection(ds, g_AllowODBCEdit)
                                    If g_IsValidODBCLayer Then
                                        If DataTableColumnExists(ds.Tables(1), "relates") Then
                                            If Not IsDBNull(ds.Tables(1).Rows(0).Item("relates")) Then
                                                g_Relates = ds.Tables(1).Rows(0).Item("relates")
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If

                        If g_GoProject.IxtaVikType.ToLower = "fire" Then
                            If g_IsManager Then
                            Else
                            End If
                        End If
                    Catch ex As Exception
                        ' A load error here is only logged. ds then stays the empty DataSet from
                        ' its declaration, so the Tables(0) access below throws and the outer
                        ' handler reports the failure.
                        Debug.WriteLine(ex.Message)
                    End Try

                    m_ActiveDS = ds
                    If Not (m_ActiveDS Is Nothing) Then
                        Try
                            ' Adding a column that already exists throws, and the empty catch lets
                            ' files that already carry FID load anyway. DataColumnCollection
                            ' matches names case-insensitively, so the "fid" used below finds this
                            ' column.
                            m_ActiveDS.Tables(0).Columns.Add("FID", System.Type.GetType("System.Int32"))
                        Catch ex As Exception

                        End Try

                        ' Rows are numbered 0, 1, 2… in table order, and AcceptChanges keeps the
                        ' numbering from showing up as a pending edit. A row whose x1 or y1 is 0
                        ' is queued for deletion: for rows (5,3), (0,7) and (2,4), the fids are 0,
                        ' 1 and 2 and delList holds {1}.
                        Dim i As Integer = 0
                        Dim delList As New List(Of Integer)
                        'Set FID field
                        For Each drItem As DataRow In m_ActiveDS.Tables(0).Rows
                            drItem.Item("fid") = i
                            drItem.AcceptChanges()
                            i += 1
                            If drItem.Item("x1") = 0 Or drItem.Item("y1") = 0 Then
                                delList.Add(drItem.Item("fid"))
                            End If

                        Next

                        ' Rows are removed only after the numbering loop, because changing Rows
                        ' while enumerating it would break that loop. Each fid is unique, so the
                        ' inner search stops at its first match, and the kept rows retain their
                        ' numbers with gaps, such as 0 and 2.
                        For Each id As Integer In delList
                            For Each drItem As DataRow In m_ActiveDS.Tables(0).Rows
                                If drItem.Item("fid") = id Then
                                    m_ActiveDS.Tables(0).Rows.Remove(drItem)
                                    Exit For
                                End If
                            Next
                        Next
                        ' The filtered set is written with its schema to the GeoSearchLayers path
                        ' named by the layer, so a later read keeps the FID column and its type.
                        m_ActiveDS.WriteXml(g_RootWebIDPath & "\GeoSearchLayers\" & argLayerName, XmlWriteMode.WriteSchema)

                        ' The column lists are rebuilt for this layer, "All Columns" first.
                        cboColumn.Items.Clear()
                        cboColumn.Items.Add("All Columns")
                        cboColOptions.Items.Clear()
                        cboColOptions.Items.Add("All Columns")
                        ' Column captions are added in table order, so index 0 in both lists
                        ' always means "All Columns".
                        For Each dc As DataColumn In m_ActiveDS.Tables(0).Columns
                            cboColumn.Items.Add(dc.Caption)
                            cboColOptions.Items.Add(dc.Caption)
                        Next
                        cboColumn.SelectedIndex = 0
                        cboColOptions.SelectedIndex = 0

                        DataGridView1.DataSource = Nothing
                        ' ds.Tables(0) is the same table that m_ActiveDS holds, so the grid shows
                        ' the filtered rows.
                        DataGridView1.DataSource = ds.Tables(0)
                        If DataTableColumnExists(ds.Tables(1), "allowxmledit") Then
                            If Not IsDBNull(ds.Tables(1).Rows(0).Item("allowxmledit")) Then
                                ' Any allowxmledit value other than "0" enables XML editing.
                                If ds.Tables(1).Rows(0).Item("allowxmledit") <> "0" Then
                                    g_AllowXMLEdit = True
                                End If
                            End If
                        End If


                        ' The search tooltip comes from the first row of the "settings" table. A
                        ' missing table, missing row or DBNull value throws, and the outer handler
                        ' reports it.
                        ToolStripSearchText.ToolTipText = CStr(m_ActiveDS.Tables("settings").Rows(0).Item("searchprompt"))

                        ToolStripSearchText.AutoToolTip = True

                        m_GsOverlay.Markers.Clear()
                        m_GsOverlay.Routes.Clear()
                        m_GsOverlay.Polygons.Clear()

                        TabControl1.TabPages(1).Text = argLayerName

                        StatusLayerType.Text = (CStr(m_ActiveDS.Tables("settings").Rows(0).Item("geometrytype")))
                        ' The count comes from the "gslayer" table and is taken after the rows
                        ' without coordinates have been removed.
                        StatusLayerCnt.Text = m_ActiveDS.Tables("gslayer").Rows.Count.ToString
                        DrawFeatures(m_GsOverlay, m_ActiveDS, True)

                        ' Managers can always export, while other users can export only when the
                        ' settings table has an allowclientexport column, which is converted with
                        ' CBool. m_ForceRefresh is set on both paths.
                        If g_IsManager Then
                            butExportGrid.Enabled = True
                            m_ForceRefresh = True
                        Else
                            If DataTableColumnExists(m_ActiveDS.Tables("settings"), "allowclientexport") Then
                                butExportGrid.Enabled = CBool(m_ActiveDS.Tables("settings").Rows(0).Item("allowclientexport"))
                            End If
                            m_ForceRefresh = True
                        End If

                    Else
                        ' With no dataset, the overlays and grid are emptied so nothing from the
                        ' previous layer stays visible.
                        m_GsOverlay.Markers.Clear()
                        m_GsOverlay.Routes.Clear()
                        m_GsOverlay.Polygons.Clear()

                        DataGridView1.DataSource = Nothing
                        m_ActiveDS = Nothing
                    End If
                Else
                    m_GsOverlay.Markers.Clear()
                    m_GsOverlay.Routes.Clear()
                    m_GsOverlay.Polygons.Clear()

                    DataGridView1.DataSource = Nothing
                    m_ActiveDS = Nothing
                End If
            Else
                m_GsOverlay.Markers.Clear()
                m_GsOverlay.Routes.Clear()
                m_GsOverlay.Polygons.Clear()

                DataGridView1.DataSource = Nothing
                m_ActiveDS = Nothing
            End If
        Catch ex As Exception
            ' Whatever step failed, the flags, overlays, grid binding and m_ActiveDS are all put
            ' back to the no-layer state before the message is shown.
            Debug.WriteLine(ex.Message)
            butExportGrid.Enabled = False
            g_IsValidODBCLayer = False
            g_AllowXMLEdit = False
            g_AllowODBCEdit = False
            m_GsOverlay.Markers.Clear()
            m_GsOverlay.Routes.Clear()
            m_GsOverlay.Polygons.Clear()
            DataGridView1.DataSource = Nothing
            m_ActiveDS = Nothing
            MessageBox.Show("Unable to load layer " & argLayerName & ": " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' This handler loads the layer chosen in ToolStripComboBox11. Unlike SetActiveGSLayer, it sets
    ''' no edit or export flags, keeps rows without coordinates, and writes nothing back to disk. A
    ''' load error here shows its message and sets ds to Nothing.
    ''' </summary>
    Private Sub ToolStripComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ToolStripComboBox11.SelectedIndexChanged
        ' The tooltip list is cleared first because it is rebuilt from the new layer's columns
        ' below.
        cboTooltipField.Items.Clear()
        TabControl1.TabPages(1).Text = "None"
        g_Form.FillDisplayGrid(Nothing, "", "")
        MyPointsToolStripMenuItem1.Enabled = False
        StatusLayerCnt.Text = 0
        StatusLayerType.Text = "type"

        ToolStripSearchText.Text = ""
        ToolStripButtonSearch.Enabled = False
        ToolStripSearchText.Enabled = False

        'outliner for overall project
        m_GsExtent.Polygons.Clear()
        m_GsExtentPoly = Nothing
        m_Ref1ExtentPoly = Nothing


        StatusDrawCnt.BackColor = Color.LightGreen
        StatusDrawCnt.Text = 0

        Dim tmpXML As New GoXMLHandler
        If Not (ToolStripComboBox11.SelectedItem Is Nothing) Then
            If ToolStripComboBox11.SelectedItem.ToString.ToLower <> "none" Then
                Dim ds As New DataSet

                ToolStripButtonSearch.Enabled = True
                ToolStripSearchText.Enabled = True

                Try
                    ' The same prefix order is used as in SetActiveGSLayer, so a MYPOINTS_ name is
                    ' read from g_RootData and any unprefixed name is read from GeoSearchLayers.
                    If ToolStripComboBox11.SelectedItem.ToString.ToUpper.StartsWith("MYPOINTS_") Then
                        Dim tmpDataFile As String
                        tmpDataFile = g_RootData & "\_MyPoints\" & ToolStripComboBox11.SelectedItem
                        MyPointsToolStripMenuItem1.Enabled = True
                        ds = GetDSfromFile(tmpDataFile)
                    ElseIf ToolStripComboBox11.SelectedItem.ToString.ToUpper.StartsWith("SAVED REPORTS") Then
                        ds = tmpXML.BuildGseXMLfromReports(CheckforSlash(g_RootWebIDPath) & "insp", True)
                    ElseIf ToolStripComboBox11.SelectedItem.ToString.ToUpper.StartsWith("SENT REPORTS") Then
                        ds = tmpXML.BuildGseXMLfromReports(CheckforSlash(g_RootWebIDPath) & "insp_sent", False)
                    Else
                        Dim tmpDataFile As String
                        tmpDataFile = g_RootWebIDPath & "\GeoSearchLayers\" & ToolStripComboBox11.SelectedItem

                        ds = GetDSfromFile(tmpDataFile)
                    End If
                Catch ex As Exception
                    Debug.WriteLine(ex.Message)
                    ds = Nothing
                    MessageBox.Show("Unable to load layer " & CStr(ToolStripComboBox11.SelectedItem) & ": " & ex.Message)
                End Try

                m_ActiveDS = ds
                If Not (m_ActiveDS Is Nothing) Then

                    ' Here the FID column is added only if it is absent, instead of relying on a
                    ' swallowed exception.
                    If Not m_ActiveDS.Tables(0).Columns.Contains("FID") Then m_ActiveDS.Tables(0).Columns.Add("FID", System.Type.GetType("System.Int32"))


                    ' Columns are added in order until the first one captioned muid_g in any case,
                    ' which itself is left out. Columns name, addr, muid_g and x1 give a list of
                    ' name and addr.
                    For Each dc As DataColumn In m_ActiveDS.Tables(0).Columns
                        If dc.Caption.ToLower = "muid_g" Then
                            Exit For
                        End If
                        cboTooltipField.Items.Add(dc.Caption)

                    Next

                    cboTooltipField.SelectedIndex = 0

                    'Set FID field
                    Dim i As Integer
                    i = 0
                    ' Every row keeps its place and is numbered from 0. No row is removed, so fids
                    ' here have no gaps.
                    For Each drItem As DataRow In m_ActiveDS.Tables(0).Rows
                        drItem.Item("fid") = i
                        drItem.AcceptChanges()
                        i += 1
                    Next

                    DataGridView1.DataSource = Nothing
                    DataGridView1.DataSource = ds.Tables(0)
                    ToolStripSearchText.ToolTipText = CStr(m_ActiveDS.Tables("settings").Rows(0).Item("searchprompt"))

                    ToolStripSearchText.AutoToolTip = True

                    m_GsOverlay.Markers.Clear()
                    m_GsOverlay.Routes.Clear()
                    m_GsOverlay.Polygons.Clear()

                    ' CStr turns the selected item into the tab caption, matching the text used in
                    ' the error message.
                    TabControl1.TabPages(1).Text = CStr(ToolStripComboBox11.SelectedItem)

                    StatusLayerType.Text = (CStr(m_ActiveDS.Tables("settings").Rows(0).Item("geometrytype")))
                    StatusLayerCnt.Text = m_ActiveDS.Tables("gslayer").Rows.Count.ToString

                    DrawFeatures(m_GsOverlay, m_ActiveDS, True)
                Else

                    ' A load error leaves ds as Nothing, so this branch clears the previous
                    ' layer's drawing and grid binding.
                    m_GsOverlay.Markers.Clear()
                    m_GsOverlay.Routes.Clear()
                    m_GsOverlay.Polygons.Clear()

                    DataGridView1.DataSource = Nothing
                    m_ActiveDS = Nothing
                End If
            Else

                m_GsOverlay.Markers.Clear()
                m_GsOverlay.Routes.Clear()
                m_GsOverlay.Polygons.Clear()

                DataGridView1.DataSource = Nothing
                m_ActiveDS = Nothing
            End If
        Else
            m_GsOverlay.Markers.Clear()
            m_GsOverlay.Routes.Clear()
            m_GsOverlay.Polygons.Clear()

            DataGridView1.DataSource = Nothing
            m_ActiveDS = Nothing
        End If
    End Sub

End Class
