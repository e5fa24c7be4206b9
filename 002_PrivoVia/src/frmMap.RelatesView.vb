' Drives the map form's feature-detail panels. Selecting a row in the results grid moves the pick
' marker, builds a Field/Value table for the display grid and draws the feature's outline on the
' top overlay. FillRelatesView and FillGISRelatesView turn relate definitions into tree nodes
' whose Tag holds a GsRelate, while AddtoRelateTable builds editor rows in TableLayoutPanel1,
' which ClearRelatesTable resets. AddMapMediaFolder prepares the per-feature media folder, lists
' its subfolders and sets the Previous/Next buttons from the grid's selected row. The other
' handlers open map settings, run an on-screen search, and set zoom and start position from stored
' map settings.
Imports System.Xml
Imports GMap.NET

Partial Public Class frmMap
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on every grid selection change. The wait cursor is restored after the outer Try, so it
    ''' is reset even when a step throws.
    ''' </summary>
    Private Sub DataGridView1_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView1.SelectionChanged
        Dim tok As String
        ShowWaitCursor(True)
        Try
            ' The marker is hidden first and shown again only once the row has been read, so a
            ' failure leaves it hidden.
            m_PickPnt.IsVisible = False
            If DataGridView1.DataSource IsNot Nothing Then
                If DataGridView1.SelectedRows.Count > 0 Then
                    ' Columns x1 and y1 hold longitude and latitude. PointLatLng takes latitude
                    ' first, hence (Y, x).
                    Dim x As Double = DataGridView1.SelectedRows(0).Cells("x1").Value
                    Dim Y As Double = DataGridView1.SelectedRows(0).Cells("y1").Value
                    m_PickPnt.Position = New PointLatLng(Y, x)
                    Dim trDS As New DataSet
                    Dim MUIDG As String = ""
                    trDS.Tables.Add("results")
                    trDS.Tables(0).Columns.Add("Field", GetType(String))
                    trDS.Tables(0).Columns.Add("Value", GetType(String))
                    ' Builds one Field/Value row per grid column, in column order. DBNull cells
                    ' become "" so the display grid never shows a null.
                    For x1 As Integer = 0 To DataGridView1.ColumnCount - 1
                        Dim nRow As DataRow = trDS.Tables(0).Rows.Add()
                        nRow(0) = DataGridView1.Columns(x1).HeaderText
                        ' The MUID_G header is matched without regard to case. If no column has
                        ' that header, MUIDG stays "".
                        If nRow(0).ToString.ToUpper = "MUID_G" Then MUIDG = DataGridView1.SelectedRows(0).Cells(x1).Value
                        If Not IsDBNull(DataGridView1.SelectedRows(0).Cells(x1).Value) Then
                            nRow(1) = DataGridView1.SelectedRows(0).Cells(x1).Value
                        Else
                            nRow(1) = ""
                        End If
                    Next

                    'Create Display
                    If g_LinkObject.MUIDG <> MUIDG Then
                        GoFillDisplayGrid(trDS, m_GsLayer, MUIDG)
                    End If
                    m_PickPnt.IsVisible = True
                    ' Earlier selection outlines are removed before any new one is drawn, so at
                    ' most one polygon or route is shown on m_Top.
                    m_Top.Polygons.Clear()
                    m_Top.Routes.Clear()
                    m_SelectPoly = Nothing
                    m_SelectRoute = Nothing
                    If DataGridView1.SelectedRows(0).Cells("geometrytype").Value <> "point" Then
                        Try
                            ' The geometry string is parsed as XML. Each X element's text is held
                            ' in tok until the next Y element, which closes one vertex. For
                            ' example, <X>-80.1</X><Y>26.2</Y> adds PointLatLng(26.2, -80.1).
                            Dim varReader As New XmlTextReader(New System.IO.MemoryStream(StrToByteArray(DataGridView1.SelectedRows(0).Cells("geometry").Value)))
                            Dim list = New List(Of PointLatLng)
                            While varReader.Read()
                                If varReader.Name = "X" Then
                                    tok = varReader.ReadString
                                ElseIf varReader.Name = "Y" Then
                                    Dim lat As String = varReader.ReadString
                                    list.Add(New PointLatLng(lat, tok))
                                    tok = 0
                                    lat = 0
                                End If
                            End While
                            varReader = Nothing
                            ' Only "polygon" gives a filled polygon. Any other non-point type is
                            ' drawn as a yellow route, 4 pixels wide. Both shapes are named by the
                            ' fid cell.
                            If DataGridView1.SelectedRows(0).Cells("geometrytype").Value = "polygon" Then
                                Dim rt As New GMap.NET.WindowsForms.GMapPolygon(list, DataGridView1.SelectedRows(0).Cells("fid").Value)
                                m_Top.Polygons.Add(rt)
                                rt.Name = DataGridView1.SelectedRows(0).Cells("fid").Value
                                m_SelectPoly = rt
                            Else
                                Dim rt As New GMap.NET.WindowsForms.GMapRoute(list, DataGridView1.SelectedRows(0).Cells("fid").Value)
                                m_Top.Routes.Add(rt)
                                rt.Name = DataGridView1.SelectedRows(0).Cells("fid").Value
                                m_SelectRoute = rt
                                rt.Stroke.Color = Color.Yellow
                                rt.Stroke.Width = 4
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
    ''' Shows the settings dialog modally with the DataSet from GetMapSettingDS and disposes it
    ''' after it closes. Nothing is shown when the DataSet is Nothing, and errors are swallowed.
    ''' </summary>
    Friend Sub MapSettingsTool()
        Try
            Dim DS As DataSet = GetMapSettingDS()
            If DS IsNot Nothing Then
                Dim mt As New frmMapSettings()
                mt.SetDS(DS)
                mt.ShowDialog()
                mt.Dispose()
                mt = Nothing
            End If
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Does the same as MapSettingsTool, but without the Try, so an exception from the dialog
    ''' reaches the caller.
    ''' </summary>
    Private Sub MapSettingsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MapSettingsToolStripMenuItem.Click
        Dim DS As DataSet = GetMapSettingDS()
        If DS IsNot Nothing Then
            Dim mt As New frmMapSettings()
            mt.SetDS(DS)
            mt.ShowDialog()
            mt.Dispose()
            mt = Nothing
        End If
    End Sub

    Private Sub SearchOnScreenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SearchOnScreenToolStripMenuItem.Click
        ShowWaitCursor(True)
        ' DoEvents processes pending messages so the wait cursor appears before SearchLayer(True)
        ' starts.
        Application.DoEvents()
        SearchLayer(True)
        ShowWaitCursor(False)
    End Sub

    Private Sub ResetGeoSearchLayerToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ResetGeoSearchLayerToolStripMenuItem.Click
        GetGSLayers()
    End Sub

    Private Sub TrackBar1_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBar1.MouseHover
    End Sub

    Private Sub TrackBar1_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBar1.MouseLeave
    End Sub

    Private Sub TrackBar1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBar1.ValueChanged
        ' Math.Abs maps negative trackbar values to positive zoom levels, so a bar running from
        ' -18 to 0 still zooms from 18 to 0.
        MainMap.Zoom = Math.Abs(TrackBar1.Value)
    End Sub

    Private Sub panTrack_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles panTrack.MouseHover
        TrackBar1.Visible = True
    End Sub

    Private Sub panTrack_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles panTrack.MouseLeave
    End Sub

    ''' <summary>
    ''' Restores the startup view from the stored StartupLevel and StartupLatLng settings.
    ''' </summary>
    Private Sub tlZoomAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tlZoomAll.Click
        Dim cText As String
        Dim aMapSettings() As String
        Dim mZoom As Integer = 0
        mZoom = GetMapSetting("StartupLevel", "")
        MainMap.Zoom = CInt(Val(mZoom))
        cText = GetMapSetting("StartupLatLng", "")
        ' StartupLatLng is "lat,lng". For "26.1,-80.2", Val gives 26.1 as latitude and -80.2 as
        ' longitude. A value with no comma leaves aMapSettings with one element, and indexing (1)
        ' throws.
        aMapSettings = cText.Split(",")
        MainMap.Position = New PointLatLng(Val(aMapSettings(0)), Val(aMapSettings(1)))

    End Sub
    Private Sub ClearRelatesTable()

        ' The panel is hidden while its controls are removed and shown again afterwards.
        With TableLayoutPanel1
            .Visible = False
            .Controls.Clear()
            ' RowCount is reset to 0 because AddtoRelateTable places each new row at RowCount - 1
            ' after incrementing it.
            .RowCount = 0
            .Visible = True
        End With
        ' Removes the tooltips of the name boxes that were just cleared.
        ToolTip1.RemoveAll()

    End Sub
    ''' <summary>
    ''' Rebuilds the relates tree from the "relates" column in the first row of
    ''' m_ActiveDS.Tables(1). Each comma-separated entry has the form
    ''' table[:layerField[:relateField[:printTemplate]]].
    ''' </summary>
    Friend Sub FillRelatesView(ByVal argMUIDG As String, Optional argDS As DataSet = Nothing)
        Try
            chkRelateODBC.Tag = Nothing
            chkRelateXML.Tag = Nothing
            butAddODBCRecord.Enabled = False
            butEditODBCRecord.Enabled = False
            lsvRelateMedia.Items.Clear()
            treeRelates.Nodes.Clear()
            treeRelates.Tag = Nothing
            ClearRelatesTable()
            Dim isGISRELATE As Boolean = False
            Dim RELATE As GsRelate = Nothing
            If argMUIDG IsNot Nothing Then
                If argDS IsNot Nothing Then
                    ' The check boxes' Tag carries either the supplied DataSet or, when none is
                    ' given, the MUIDG string. Code reading the Tag must handle both types.
                    chkRelateODBC.Tag = argDS
                    chkRelateXML.Tag = argDS
                Else
                    chkRelateODBC.Tag = argMUIDG
                    chkRelateXML.Tag = argMUIDG
                End If

                If DataTableColumnExists(m_ActiveDS.Tables(1), "relates") Then
                    If Not IsDBNull(m_ActiveDS.Tables(1).Rows(0).Item("relates")) Then
                        Dim relateFormula As String = m_ActiveDS.Tables(1).Rows(0).Item("relates").ToString
                        Dim trs() As String = relateFormula.Split(",")

                        For Each tr In trs
                            ' An empty entry ends the loop, so in "a,,b" entry b is never added.
                            If tr = "" Then Exit For
                            isGISRELATE = False
                            Dim rd As String() = tr.Split(":")
                            Dim table = rd(0)
                            Dim Name As String = table
                            ' The display name drops a vw, rep or usr prefix, matched without
                            ' regard to case. "vwPermits" shows as "Permits", while the node key
                            ' and RELATE.table keep "vwPermits".
                            If table.ToLower.StartsWith("vw") Then
                                Name = table.Substring(2)
                            ElseIf table.ToLower.StartsWith("rep") Then
                                Name = table.Substring(3)
                            ElseIf table.ToLower.StartsWith("usr") Then
                                Name = table.Substring(3)
                            End If
                            RELATE.MUIDG = argMUIDG

                            Dim treen As TreeNode = treeRelates.Nodes.Add(table, Name)
                            RELATE.Name = table
                            RELATE.table = table
                            RELATE.DS = argDS
                            ' A bare table name defaults to MUID_G on the layer side and LINKID on
                            ' the related side, with no print template.
                            If rd.Length = 1 Then
                                RELATE.LayerField = "MUID_G"
                                RELATE.RelateField = "LINKID"
                                RELATE.PrintTemplate = ""
                            Else
                                ' An entry with only one colon relates to LINKID.
                                RELATE.LayerField = rd(1)
                                ' For "tbl:FID:PARCEL:tmpl", LayerField is FID, RelateField is
                                ' PARCEL and PrintTemplate is tmpl. A fifth part stops rd.Length =
                                ' 4 from holding, so the template stays "".
                                RELATE.RelateField = If(rd.Length > 2, rd(2), "LINKID")
                                RELATE.PrintTemplate = ""
                                If rd.Length = 4 Then RELATE.PrintTemplate = rd(3)
                            End If

                            ' Connection and edit settings come from the same first row for every
                            ' entry, so every relate node gets the same CS, XF, YF and edit flags.
                            Dim objDS As DataTable = m_ActiveDS.Tables(1)


                            ' The xsourcefield and ysourcefield columns are read only when a
                            ' connectionstring column exists. The stored connection string is
                            ' decrypted with g_EncKey before use.
                            If DataTableColumnExists(objDS, "connectionstring") Then
                                If Not IsDBNull(objDS.Rows(0).Item("connectionstring")) Then
                                    RELATE.CS = CType(objDS.Rows(0).Item("connectionstring"), String)
                                    RELATE.CS = Decrypt(RELATE.CS, g_EncKey)
                                Else
                                    RELATE.CS = ""
                                End If
                                If Not IsDBNull(objDS.Rows(0).Item("xsourcefield")) Then
                                    RELATE.XF = CType(objDS.Rows(0).Item("xsourcefield"), String)
                                Else
                                    RELATE.XF = ""
                                End If
                                If Not IsDBNull(objDS.Rows(0).Item("ysourcefield")) Then
                                    RELATE.YF = CType(objDS.Rows(0).Item("ysourcefield"), String)
                                Else
                                    RELATE.YF = ""
                                End If
                            End If
                            If DataTableColumnExists(objDS, "allowodbcedit") Then
                                If Not IsDBNull(objDS.Rows(0).Item("allowodbcedit")) Then
                                    ' Val turns the stored flag into a number. Non-numeric text
                                    ' gives 0.
                                    RELATE.odbcEdit = Val(objDS.Rows(0).Item("allowodbcedit"))
                                End If
                            End If
                            If DataTableColumnExists(objDS, "allowxmledit") Then
                                If Not IsDBNull(objDS.Rows(0).Item("allowxmledit")) Then
                                    RELATE.xmlEdit = Val(objDS.Rows(0).Item("allowxmledit"))
                                End If
                            End If
                            ' The GsRelate is stored on the node's Tag, which code handling the
                            ' relates tree reads back.
                            treen.Tag = RELATE

                        Next
                    End If
                End If

            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Adds a single relate node built from argRelate. With argClear False, the existing nodes and
    ''' table are kept, so several GIS relates can be added in turn.
    ''' </summary>
    Friend Sub FillGISRelatesView(argRelValue As String, argRelate As GsRelate, argClear As Boolean)
        Try
            If argClear = True Then
                chkRelateODBC.Tag = Nothing
                chkRelateXML.Tag = Nothing
                butAddODBCRecord.Enabled = False
                butEditODBCRecord.Enabled = False
                lsvRelateMedia.Items.Clear()
                treeRelates.Nodes.Clear()
                treeRelates.Tag = Nothing
                ClearRelatesTable()
            End If
            Dim isGISRELATE As Boolean = False
            Dim RELATE As GsRelate = Nothing
            If argRelValue IsNot Nothing Then
                chkRelateODBC.Tag = argRelValue
                chkRelateXML.Tag = argRelValue

                isGISRELATE = False
                Dim Name As String = argRelate.Name
                Dim table = argRelate.table

                RELATE.MUIDG = argRelValue
                Dim treen As TreeNode = treeRelates.Nodes.Add(table, Name)
                RELATE.Name = table
                RELATE.table = table
                RELATE.isGIS = argRelate.isGIS
                ' DS is set to Nothing, so these nodes always work from argRelValue rather than a
                ' DataSet.
                RELATE.DS = Nothing
                RELATE.LayerField = argRelate.LayerField
                RELATE.RelateField = argRelate.RelateField
                RELATE.CS = argRelate.CS
                treen.Tag = RELATE
            End If


        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Reloads linked reports for the feature. The report toolstrip is shown first and hidden only
    ''' when the AllowReportLinking setting reads exactly "False".
    ''' </summary>
    Friend Sub FillMapReportView(ByVal argMUIDG As String)
        Try
            m_RepManager.ToolStripLM.Visible = True
            m_RepManager.ClearReport()
            m_RepManager.GetLinkedReports(argMUIDG)
            Select Case GetSetting("GeoSyncGo", "Preferences", "AllowReportLinking", True)
                Case "False"
                    m_RepManager.ToolStripLM.Visible = False
            End Select
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Appends one row to TableLayoutPanel1. Column 0 holds a read-only box with the field name and
    ''' a tooltip showing fldAlias. Column 1 holds an editor chosen by argType.
    ''' </summary>
    Private Sub AddtoRelateTable(ByVal argName As String, argType As String, argOptions As String, argValue As Object, Optional fldAlias As String = "")
        Try
            With TableLayoutPanel1
                .RowCount = .RowCount + 1
                'Write Field Name
                Dim tf As TextBox
                tf = New TextBox()
                tf.ReadOnly = True
                tf.Text = argName
                tf.Dock = DockStyle.Top
                tf.Cursor = Cursors.Default
                ToolTip1.SetToolTip(tf, fldAlias)
                tf.Visible = True
                tf.TabStop = False
                .Controls.Add(tf, 0, .RowCount - 1)

                Select Case argType.ToLower
                    Case "text", "number"
                        ' Text and number fields get a text box when argOptions is empty, and a
                        ' combo box built from the option list otherwise.
                        If argOptions = "" Then
                            Dim tv As TextBox
                            tv = New TextBox()
                            tv.ReadOnly = False
                            tv.Text = ""
                            tv.Dock = DockStyle.Top
                            tv.Visible = True
                            .Controls.Add(tv, 1, .RowCount - 1)
                            If argValue IsNot Nothing Then tv.Text = argValue.ToString.Trim
                            If argName.ToUpper = "CUSTID" Then
                                If g_GoProject IsNot Nothing Then
                                    ' For CUSTID, a project description starting with "MS4-"
                                    ' replaces the value with its first space-separated word.
                                    ' "MS4-0123 North" gives "MS4-0123".
                                    If g_GoProject.Description.StartsWith("MS4-") Then
                                        Dim tmp() As String = g_GoProject.Description.Split(" ")
                                        tv.ReadOnly = True
                                        tv.Text = tmp(0).Trim
                                    End If
                                End If
                            End If
                            Select Case argName.ToUpper
                                ' Key and system fields get a dark grey background and all others
                                ' white. Both branches set ReadOnly.
                                Case "MUID_G", "ID", "GSID", "XLONG", "YLAT", "LASTUPDATED", "LINKID", "FLAGDELETE"
                                    tv.ReadOnly = True
                                    tv.BackColor = Color.DarkGray
                                Case Else
                                    tv.ReadOnly = True
                                    tv.BackColor = Color.White
                            End Select
                        Else

                            Dim cmbo As ComboBox
                            cmbo = New ComboBox
                            cmbo.Dock = DockStyle.Top
                            ' A leading comma selects DropDownList, which limits input to the
                            ' listed items. Otherwise free text can be typed.
                            If argOptions.StartsWith(",") Then
                                cmbo.DropDownStyle = ComboBoxStyle.DropDownList
                            Else
                                cmbo.DropDownStyle = ComboBoxStyle.DropDown
                            End If
                            cmbo.BackColor = Color.Wheat

                            ' Options are comma-separated, each either "value;display" or a single
                            ' word used as both. ",A;Alpha,B" gives a list-only combo with items
                            ' Alpha (value A) and B (value B). Empty entries are skipped.
                            Dim lists() As String = argOptions.Split(",")
                            For Each lst In lists
                                If lst <> "" Then
                                    Dim li As New cValue
                                    Dim tmp() As String = lst.Split(";")
                                    If tmp.Length > 1 Then
                                        li.Display = tmp(1).Trim
                                        li.Value = tmp(0).Trim
                                    Else
                                        li.Display = tmp(0).Trim
                                        li.Value = tmp(0).Trim
                                    End If
                                    cmbo.Items.Add(li)
                                End If
                            Next
                            cmbo.DisplayMember = "Display"
                            cmbo.ValueMember = "Value"
                            cmbo.Visible = True
                            .Controls.Add(cmbo, 1, .RowCount - 1)
                            If argValue IsNot Nothing Then cmbo.Text = argValue.ToString

                        End If
                    Case "date"
                        Dim td As DateTimePicker
                        td = New DateTimePicker
                        td.Dock = DockStyle.Top
                        td.Visible = True
                        td.Enabled = False
                        .Controls.Add(td, 1, .RowCount - 1)
                        If argValue IsNot Nothing Then
                            ' The date picker is disabled and takes argValue only when IsDate
                            ' accepts it. Otherwise it keeps its default date.
                            If IsDate(argValue) Then td.Value = argValue
                        End If

                    ' Boolean, button and unlisted types add no editor, so the row has only the
                    ' name box.
                    Case "boolean"

                    Case "button"

                End Select
            End With


        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Sets up the Linked Media tab for one feature: the add option, the feature's media folder,
    ''' the folder tree and the record-navigation buttons.
    ''' </summary>
    Friend Sub AddMapMediaFolder(ByVal argMUIDG As String)
        Dim root As String
        Dim TreeF As System.Windows.Forms.TreeNode
        Dim TreeFM As System.Windows.Forms.TreeNode
        Dim rootselect As String
        Dim filepath As String
        Dim tok As String
        Dim sAddOption As String
        Dim strNum As String
        ' The stored AddOption picks the combo index: "move files" (any case) selects 1, anything
        ' else 0.
        sAddOption = GetSetting("GeoSyncGo", "Linked Media", "AddOption", "Copy Files")
        Select Case sAddOption.ToLower
            Case Is = "move files"
                cboOption.SelectedIndex = 1
            Case Else
                cboOption.SelectedIndex = 0
        End Select
        TreeFolders.Nodes.Clear()


        Try

            'get path for MM to get sub folders..

            root = CheckforSlash(g_RootMediaMapFolder)
            ' Folder paths are formed by joining the root directly with the MUIDG.
            CreateFolder(root & argMUIDG)
            'save xy

            Try
                ' MediaXY.del stores "layer|longitude|latitude" from the current pick marker. A
                ' write failure is ignored and setup continues.
                Dim sMediaXY As String = m_GsLayer & "|" & m_PickPnt.Position.Lng.ToString & "|" & m_PickPnt.Position.Lat.ToString
                System.IO.File.WriteAllText(root & argMUIDG & "\" & "MediaXY" & ".del", sMediaXY)
            Catch ex As Exception

            End Try

            If IO.File.Exists(root & argMUIDG & "\" & "GsGoDefault.jpg") = False Then
            End If

            rootselect = root & argMUIDG


            TreeF = TreeFolders.Nodes.Add("Linked Map Media...")
            ' Node Name holds the full folder path, which SelectedFolderToolStripMenuItem opens
            ' with the shell. Tag holds the feature's MUIDG.
            TreeF.Name = root
            TreeF.ImageIndex = 5
            TreeF.SelectedImageIndex = 5
            TreeFM = (TreeF.Nodes.Add("Feature Folder: " & argMUIDG.ToString()))
            TreeFM.Name = root & argMUIDG


            TreeFM.ImageIndex = 16
            TreeFM.SelectedImageIndex = 1
            TreeFM.Tag = argMUIDG
            Dim dirs() As String = System.IO.Directory.GetDirectories(rootselect)
            For Each filepath In dirs

                Dim TreeFDir As System.Windows.Forms.TreeNode
                ' tok, filled by GetFileName, becomes the node text, while the node's Name keeps
                ' the full subfolder path.
                GetFileName(filepath, tok, strNum)
                TreeFDir = (TreeFM.Nodes.Add(tok))
                TreeFDir.Name = filepath
                TreeFDir.Tag = argMUIDG
                TreeFDir.ImageIndex = 2
                TreeFDir.SelectedImageIndex = 1
            Next

            chkEditMode.Enabled = True
            TreeFolders.ExpandAll()
            TreeFolders.SelectedNode = TreeFM
            ' The media toolbar and edit mode are turned off when AllowMediaLinking reads exactly
            ' "False".
            If GetSetting("GeoSyncGo", "Preferences", "AllowMediaLinking", True) = "False" Then
                ToolStrip6.Visible = False
                chkEditMode.Enabled = False

            Else
                ToolStrip6.Visible = True
            End If

            ' Needs a selected grid row. With none, SelectedRows(0) throws and the outer Catch
            ' ends the method, leaving the navigation buttons unchanged.
            Dim row As Integer = DataGridView1.SelectedRows(0).Index
            If row = 0 Then     ''First record? then disable pevious
                butPrevious.Enabled = False
            Else
                butPrevious.Enabled = True
            End If
            ' With a single row, row is 0 and equals Rows.Count - 1, so both Previous and Next are
            ' disabled.
            If row = DataGridView1.Rows.Count - 1 Then   ''Last record? then disable Next
                butNext.Enabled = False
            Else
                butNext.Enabled = True
            End If

            Try
                Dim fid As Integer = DataGridView1.Rows(row).Cells("fid").Value
                ' The media tab gets image 1 when the feature has media. Otherwise the icon is
                ' left as it was.
                If HasMedia(fid) Then
                    TabControl1.TabPages(2).ImageIndex = 1
                End If
            Catch

            End Try

        Catch ex2 As Exception

        End Try
    End Sub


    Private Sub SelectedFolderToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SelectedFolderToolStripMenuItem.Click
        Try
            ' TreeFolders.Tag must hold the chosen TreeNode. Its Name, a folder path, is opened
            ' through shell execution, and any error is shown in a message box.
            If TreeFolders.Tag IsNot Nothing Then
                Dim treen As TreeNode = CType(TreeFolders.Tag, TreeNode)
                Dim processstart As New System.Diagnostics.ProcessStartInfo
                processstart.UseShellExecute = True
                processstart.FileName = treen.Name
                System.Diagnostics.Process.Start(processstart)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub AddFilesToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AddFilesToolStripMenuItem.Click

    End Sub

End Class
