' Lets the user pick a GIS target layer, loads it, and builds a grid that maps GPS source fields
' onto its fields. butGISFolder_Click fills lsvGIS with one item per layer, depending on
' ComboBox2: shapefiles from a folder, plain Access tables, ODBC views or tables, or point feature
' classes from an Access geodatabase. Each item's Tag holds a clsFileInfoShp.
' lsvGIS_SelectedIndexChanged reads that Tag and converts the layer through clsShptoGseXML into
' m_DsGIS and a working copy m_DsOUT. It then calls CreateLookupGrid once m_DsGPS exists, and
' DataGridView3_CellValueChanged checks each chosen match for a type mismatch. lsvGIS.Tag
' remembers the highlighted item so the next selection can restore its look.
Imports System.IO
Imports GPS2GIS.clsShapeFunctions
Imports System.Xml

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Member Variables"

#End Region

    ''' <summary>
    ''' Every branch clears lsvGIS first, so cancelling a dialog leaves an empty list rather than
    ''' the previous layers. The dialogs and frmODBC are created up front whatever the branch and
    ''' disposed together at the end.
    ''' </summary>
    Private Sub butGISFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butGISFolder.Click
        Dim dialog As New OpenFileDialog
        Dim FolderDialog As New FolderBrowserDialog
        Dim bOK As Boolean = False
        Dim frmODBC As New frmODBC
        Dim GISFileinfo As clsFileInfoShp
        Dim lvi As ListViewItem
        Dim lvs As ListView = Me.lsvGIS
        Dim strConnectStr As String = ""
        Dim dsSource As DataTable = Nothing
        Dim dsTables As DataTable = Nothing
        Dim ODBCstruc As New Module1.ODBCConnection

        lsvGIS.Items.Clear()

        ' 0 browses a folder of files, 1 and 3 both open an .mdb file, and 2 goes through frmODBC;
        ' any other index only clears the list.
        Select Case ComboBox2.SelectedIndex
            Case 0
                ' The folder dialog opens at the path in txtTargetSHP, but the chosen folder goes
                ' to txtGISFolder and m_GISFolder, which the selection handler later uses to copy
                ' shapefile parts.
                FolderDialog.SelectedPath = txtTargetSHP.Text
                If FolderDialog.ShowDialog <> Windows.Forms.DialogResult.Cancel Then
                    txtGISFolder.Text = FolderDialog.SelectedPath
                    m_GISFolder = FolderDialog.SelectedPath
                    lsvGIS.Items.Clear()
                    Me.Cursor = Cursors.WaitCursor
                    m_FTools.FillLSVwithFiles(FolderDialog.SelectedPath, lsvGIS)
                    Me.Cursor = Cursors.Default
                    ' SaveSetting writes the chosen folder to the per-user VB program settings in
                    ' the registry.
                    SaveSetting("GPS2GIS", "Folder", "GISFolder", txtGISFolder.Text)
                End If
            Case 2
                '' ODBC object
                frmODBC.ComboBox2.Items.Clear()
                ' "User" is always the first entry, ahead of the names of the stored connections
                ' in g_ODBCList.
                frmODBC.ComboBox2.Items.Add("User")
                ' The same ODBCstruc variable is reused below to hold the connection the user
                ' finally enters.
                For Each ODBCstruc In Module1.g_ODBCList
                    frmODBC.ComboBox2.Items.Add(ODBCstruc.Name)
                Next
                ' The object type is fixed to index 1 and locked. The Select on ComboBox1.Text
                ' below handles "Views", "Tables", or any other text by fetching both.
                frmODBC.ComboBox1.SelectedIndex = 1
                frmODBC.ComboBox1.Enabled = False
                frmODBC.ShowDialog()
                If frmODBC.Cancel = False Then
                    With frmODBC
                        Dim clsCon As New clsCN
                        '' Set the connecton string
                        ODBCstruc.Name = .ComboBox2.Text
                        ODBCstruc.DSN = .txtDSN.Text
                        ODBCstruc.UID = .TextBox1.Text
                        ODBCstruc.PWD = .TextBox2.Text
                        ' Builds a connection string such as "DSN=name;UID=user;PWD=pass;" from
                        ' the three form fields.
                        ODBCstruc.CS = "DSN=" & ODBCstruc.DSN & ";" & "UID=" & ODBCstruc.UID & ";" & "PWD=" & ODBCstruc.PWD & ";"
                        txtGISFolder.Text = "DSN=" & ODBCstruc.DSN
                        ' The text box shows only the DSN, while its Tag keeps the full connection
                        ' record, password included.
                        txtGISFolder.Tag = ODBCstruc
                        strConnectStr = ODBCstruc.CS
                        Select Case .ComboBox1.Text
                            Case "Views"
                                '' Code to get a List of Connections
                                dsSource = clsCon.modGetOdbcCNSchema(strConnectStr, "", True)
                            Case "Tables"
                                '' Code to get a List of Connections
                                dsTables = clsCon.modGetOdbcCNSchema(strConnectStr, "", False)
                            Case Else
                                '' Code to get a List of Connections
                                dsSource = clsCon.modGetOdbcCNSchema(strConnectStr, "", True)
                                dsTables = clsCon.modGetOdbcCNSchema(strConnectStr, "", False)
                        End Select
                        ' Either list or both can be filled, so views and tables may sit together
                        ' in lsvGIS, each item tagged with the connection string.
                        If dsSource IsNot Nothing Then Call m_FTools.FillLSVwithViews(dsSource, lsvGIS, strConnectStr)
                        If dsTables IsNot Nothing Then Call m_FTools.FillLSVwithTables(dsTables, lsvGIS, strConnectStr)
                    End With
                End If
            Case 1
                ' code to get list of tables
                With dialog
                    ' The Access branch starts in the folder held by txtTargetMDB.
                    .Filter = "MDB files (*.mdb)|*.mdb"
                    .FilterIndex = 1
                    .Title = "Pick Source File"
                    .Multiselect = False
                    .InitialDirectory = txtTargetMDB.Text
                End With
                If dialog.ShowDialog() <> Windows.Forms.DialogResult.Cancel Then
                    lsvGIS.Items.Clear()
                    txtGISFolder.Text = dialog.FileName
                    Dim strFolder As String
                    Dim strFileName As String
                    GetFileName(dialog.FileName, strFolder, strFileName)
                    ' In the rows returned here, column index 2 is compared as the table name in
                    ' both .mdb branches.
                    dsSource = GetListofMDBTables(dialog.FileName)
                    If dsSource IsNot Nothing Then
                        bOK = False
                        For Each row In dsSource.Rows
                            ' Tables whose names begin with "msys" or "~" are skipped; the
                            ' comparison is lower-cased, so "MSysObjects" is skipped too.
                            If row(2).ToString.ToLower.StartsWith("msys") = False Then
                                If row(2).ToString.ToLower.StartsWith("~") = False Then
                                    bOK = True
                                    ' A table is left out when a companion "<name>_shape_index"
                                    ' table exists, compared case-insensitively. For example,
                                    ' "Roads" beside "ROADS_Shape_Index" is dropped and a lone
                                    ' "Pipes" is listed. This branch therefore lists only tables
                                    ' that do not carry a shape index, and the check rescans all
                                    ' rows for each row.
                                    For Each row2 As DataRow In dsSource.Rows
                                        If row2(2).ToString.ToLower = row(2).ToString.ToLower & "_shape_index" Then
                                            bOK = False
                                        End If
                                    Next
                                    ' code to strip out index tables
                                    If row(2).ToString.ToLower.EndsWith("_shape_index") Then bOK = False
                                    If bOK Then
                                        Dim dType As String
                                        Dim FileInfo As New clsFileInfoShp
                                        FileInfo.TableName = row(2)
                                        dType = "table"
                                        ' GetProperties is given the .mdb path and fills the date,
                                        ' shape type, 3D flag, projection and feature count shown
                                        ' in the subitems below.
                                        FileInfo.GetProperties(dialog.FileName)
                                        With FileInfo
                                            ' The sub-item order is name, date, shape type, 3D,
                                            ' projection, feature count. The selection handler
                                            ' rewrites index 5, so this order must be kept.
                                            lvi = lvs.Items.Add(.TableName)
                                            lvi.SubItems.Add(.FileDate.ToString)
                                            lvi.SubItems.Add(.ShapeType)
                                            lvi.SubItems.Add(.Is3d.ToString)
                                            lvi.SubItems.Add(.Projection)
                                            lvi.SubItems.Add(.Features.ToString)
                                            lvi.ImageIndex = 0
                                            lvi.Tag = FileInfo
                                        End With
                                    End If
                                End If
                            End If
                        Next
                    End If
                End If
            ' This branch is the inverse of branch 1: a table is kept only when its "_shape_index"
            ' companion exists. IsGDB is set before GetProperties so the item later loads through
            ' CreateXMLfromGDB.
            Case 3
                ' code to get list of tables
                With dialog
                    .Filter = "MDB files (*.mdb)|*.mdb"
                    .FilterIndex = 1
                    .Title = "Pick Source File"
                    .Multiselect = False
                    ' The geodatabase branch starts in the folder held by txtTargetGDB instead of
                    ' txtTargetMDB.
                    .InitialDirectory = txtTargetGDB.Text
                End With
                If dialog.ShowDialog() <> Windows.Forms.DialogResult.Cancel Then
                    lsvGIS.Items.Clear()
                    txtGISFolder.Text = dialog.FileName
                    Dim Folder As String
                    Dim FileN As String
                    GetFileName(dialog.FileName, Folder, FileN)
                    dsSource = GetListofMDBTables(dialog.FileName)
                    If dsSource IsNot Nothing Then
                        bOK = False
                        For Each row In dsSource.Rows
                            If row(2).ToString.ToLower.StartsWith("msys") = False Then
                                If row(2).ToString.ToLower.StartsWith("~") = False Then
                                    bOK = False
                                    For Each row2 As DataRow In dsSource.Rows
                                        If row2(2).ToString.ToLower = row(2).ToString.ToLower & "_shape_index" Then
                                            bOK = True
                                        End If
                                    Next
                                    ' code to strip out index tables
                                    If row(2).ToString.ToLower.EndsWith("_shape_index") Then bOK = False
                                    If bOK Then
                                        Dim FileInfo As New clsFileInfoShp
                                        FileInfo.IsGDB = True
                                        FileInfo.TableName = row(2)
                                        FileInfo.GetProperties(dialog.FileName)
                                        With FileInfo
                                            ' Only feature classes whose ShapeType is "point" or
                                            ' "point3d" are listed; line and polygon classes are
                                            ' silently left out.
                                            If .ShapeType = "point" Or .ShapeType = "point3d" Then
                                                lvi = lvs.Items.Add(.TableName)
                                                lvi.SubItems.Add(.FileDate.ToString)
                                                lvi.SubItems.Add(.ShapeType)
                                                lvi.SubItems.Add(.Is3d.ToString)
                                                lvi.SubItems.Add(.Projection)
                                                lvi.SubItems.Add(.Features.ToString)
                                                lvi.ImageIndex = 0
                                                lvi.Tag = FileInfo
                                            End If
                                        End With
                                    End If
                                End If
                            End If
                        Next
                    End If
                End If
        End Select
        ' The dialogs and frmODBC are disposed on every path, including when ComboBox2 matches no
        ' case.
        FolderDialog.Dispose()
        FolderDialog = Nothing
        dialog.Dispose()
        dialog = Nothing
        frmODBC.Dispose()
        frmODBC = Nothing
    End Sub

    ''' <summary>
    ''' The handler also fires when the selection is cleared, so it first resets all layer state and
    ''' only reloads when an item is selected.
    ''' </summary>
    Private Sub lsvGIS_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lsvGIS.SelectedIndexChanged
        Dim lvi As ListViewItem
        Dim ext As String
        ' Clearing the grids, m_DsGIS, g_GISFileinfo and the lookup buttons first means a failed
        ' load leaves nothing from the previous layer.
        Me.DataGridView3.Rows.Clear()
        Me.DataGridView2.DataSource = Nothing
        Me.DataGridView4.DataSource = Nothing
        m_DsGIS = Nothing
        g_GISFileinfo = Nothing
        butSaveLookup.Enabled = False
        butOpenLookup.Enabled = False

        GISStatusLabel.Text = "GIS Target Layer: "

        ' Restores the item highlighted last time to its listing icon, 2 for .xml and 0 otherwise,
        ' and to the list's background colour.
        If lsvGIS.Tag IsNot Nothing Then
            lvi = lsvGIS.Tag
            Dim shpfileinfo As clsFileInfoShp = lvi.Tag
            If shpfileinfo.Ext.ToLower = "xml" Then
                lvi.ImageIndex = 2
            Else
                lvi.ImageIndex = 0
            End If
            lvi.BackColor = lsvGIS.BackColor
        End If
        lsvGIS.Tag = Nothing
        If Me.lsvGIS.SelectedItems.Count > 0 Then
            Me.Cursor = Cursors.WaitCursor
            ' The list is disabled while a layer loads so another selection cannot start a second
            ' load; both the success and the failure paths enable it again.
            Me.lsvGIS.Enabled = False
            Try
            Dim GISfileinfo As clsFileInfoShp = Me.lsvGIS.SelectedItems.Item(0).Tag
            g_GISFileinfo = GISfileinfo
            Dim dsOutput As DataSet = Nothing
            Dim ShptoGseXML As New clsShptoGseXML
            ' The loader is chosen from the Ext of the clsFileInfoShp in the item's Tag; any
            ' extension not named falls through to the shapefile copy.
            If GISfileinfo.Ext.ToLower = "xml" Then
                dsOutput = ShptoGseXML.CreateXMLfromGseXML(GISfileinfo.FullName)
                GISStatusLabel.Text = GISStatusLabel.Text & " " & GISfileinfo.Name & ".gse.xml"
            ElseIf GISfileinfo.Ext.ToLower = "mdb" Then ' xml created from a Access Database
                If GISfileinfo.IsGDB = True Then
                    dsOutput = ShptoGseXML.CreateXMLfromGDB(GISfileinfo.FullName, GISfileinfo.TableName)
                    GISStatusLabel.Text = GISStatusLabel.Text & " " & GISfileinfo.Name & " - Personal GDB Featureclass"
                Else
                    Dim clsCN As New clsCN
                    Dim _TblName As String = GISfileinfo.TableName
                    Dim dsSchema As DataSet
                    ' The whole Access table is read into a DataSet whose table carries the
                    ' table's name. AddGPS2GISFields is passed True here, while the ODBC branch
                    ' passes g_PromptTargetXY.
                    dsSchema = clsCN.modGetOdbcDataSet(GISfileinfo.FullName, "select * from " & _TblName, _TblName, "")
                    dsOutput = ShptoGseXML.AddGPS2GISFields(dsSchema, GISfileinfo, True)
                    GISStatusLabel.Text = GISStatusLabel.Text & " " & GISfileinfo.Name & " - Access Table"
                End If
            ElseIf GISfileinfo.Ext.ToLower = "odbc" Then ' xml created from a ODBC Database
                Dim clsCN As New clsCN
                Dim _TblName As String = GISfileinfo.TableName
                Dim dsSchema As DataSet
                dsSchema = clsCN.modGetOdbcDataSet(GISfileinfo.FullName, "select * from " & _TblName, _TblName, "")
                dsOutput = ShptoGseXML.AddGPS2GISFields(dsSchema, GISfileinfo, g_PromptTargetXY)
                GISStatusLabel.Text = GISStatusLabel.Text & " " & GISfileinfo.Name & " - ODBC"
            ElseIf GISfileinfo.Ext.ToLower = "csv" Then ' xml created from a csv File Database
                Dim clsCN As New clsCN
                Dim _TblName As String = GISfileinfo.Name
                Dim dsSchema As DataSet
                ' For a CSV, the file name plus ".csv" in brackets is used as the table name, e.g.
                ' Name "points" gives "Select * from [points.csv]".
                dsSchema = clsCN.modGetOdbcDataSet(GISfileinfo.FullName, "Select * from [" & _TblName & ".csv]", _TblName, "")
                dsOutput = ShptoGseXML.AddGPS2GISFields(dsSchema, GISfileinfo, True)
                GISStatusLabel.Text = GISStatusLabel.Text & " " & GISfileinfo.Name & " - CSV File"
            Else ' Assume this is a SHP file from a SHP Folder
                ' The .shp, .dbf and .shx parts are copied over any earlier copy under the fixed
                ' base name "tempgis" in g_DocsTemp. CreateXMLfromSHP2 is then given only that
                ' base name, so all three copies must succeed before it runs.
                File.Copy(CheckforSlash(m_GISFolder) & GISfileinfo.Name & ".shp", CheckforSlash(g_DocsTemp) & "tempgis.shp", True)
                File.Copy(CheckforSlash(m_GISFolder) & GISfileinfo.Name & ".dbf", CheckforSlash(g_DocsTemp) & "tempgis.dbf", True)
                File.Copy(CheckforSlash(m_GISFolder) & GISfileinfo.Name & ".shx", CheckforSlash(g_DocsTemp) & "tempgis.shx", True)
                dsOutput = ShptoGseXML.CreateXMLfromSHP2("tempgis")
                GISStatusLabel.Text = GISStatusLabel.Text & " " & GISfileinfo.Name & ".shp"
            End If
            ' The loaded item is shown with icon 1 and a green background, and stored in
            ' lsvGIS.Tag so the next selection can undo this.
            lvi = Me.lsvGIS.SelectedItems.Item(0)
            lvi.ImageIndex = 1
            lvi.BackColor = Color.LightGreen
            lsvGIS.Tag = lvi
            m_DsGIS = dsOutput
            Me.DataGridView2.DataSource = Nothing
            Me.DataGridView2.DataSource = dsOutput.Tables(0)
            ' The mapping grid needs both sides, so it is only built here when GPS data is already
            ' loaded.
            If Not m_DsGPS Is Nothing Then CreateLookupGrid()
            lsvGIS.Enabled = True

            ' m_DsOUT is a separate copy of the layer, so marking rows in it does not change
            ' m_DsGIS. Table 0 must have an "m_append" column, or the loop below throws and the
            ' Catch reports it.
            m_DsOUT = m_DsGIS.Copy
            ' The feature count is recounted from the loaded rows and written into sub-item 5,
            ' replacing the value read when the list was filled.
            g_GISFileinfo.Features = m_DsOUT.Tables(0).Rows.Count
            lvi.SubItems.Item(5).Text = g_GISFileinfo.Features.ToString
            For Each row As DataRow In m_DsOUT.Tables(0).Rows
                row("m_append") = "NO"
            Next
            Me.DataGridView4.AllowUserToOrderColumns = False
            Me.DataGridView4.DataSource = m_DsOUT.Tables(0)
            Me.Cursor = Cursors.Default
            Catch ex As Exception
                ' A rethrow would leave this event handler unhandled and end the program.
                ShowMessage2(False, ex.Message)
                ' On failure the list is enabled again and the cursor reset, but the grids stay
                ' cleared from the start of the handler.
                lsvGIS.Enabled = True
                Me.Cursor = Cursors.Default
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Copies the given user name and password into the Module1 globals g_CWUser and g_CWPwd.
    ''' </summary>
    Public Sub SetConnectionUID(ByVal argUid As String, ByVal argPwd As String)
        Module1.g_CWPwd = argPwd
        Module1.g_CWUser = argUid

    End Sub
    Public Sub SetIxtaVikType(ByVal argType As String)
        Module1.g_IxtaVikType = argType

    End Sub
    Public Sub SetWebID(ByVal argWebId As String)
        Module1.g_WebID = argWebId
    End Sub
    ''' <summary>
    ''' Builds DataGridView3 with one row per GIS field and a drop-down of GPS fields. It relies on
    ''' m_DsGPS and m_DsGIS both being loaded, and any exception is swallowed, leaving the lookup
    ''' buttons disabled.
    ''' </summary>
    Private Sub CreateLookupGrid()
        Try
            Dim str As String = ""
            ''''''''''''''''''''''''''''''''''''''''''''''
            ' GPS Field names for comboBox
            ''''''''''''''''''''''''''''''''''''''''''''''
            For Each col As DataColumn In m_DsGPS.Tables(0).Columns
                ' These internal columns are kept out of the drop-down and, below, out of the grid
                ' rows.
                Select Case col.Caption.ToLower
                    Case "m_arc", "m_arctype", "m_fid", "m_append", "m_x", "m_y"
                    Case Else
                        str = str & col.Caption & ","
                End Select
            Next
            ' "None" is put first. For example, GPS columns m_x, m_y, Name, Depth give
            ' "None,Name,Depth," and, after trimming and splitting, the items None, Name, Depth. A
            ' caption containing a comma would split into two items.
            str = "None," & str
            Dim ArrayofField() As String = str.TrimEnd(",").Split(",")
            ''''''''''''''''''''''''''''''''''''''''''''''
            ' GIS fields for rows
            ''''''''''''''''''''''''''''''''''''''''''''''
            Me.DataGridView3.Rows.Clear()
            ' Column layout: 0 Fields, 1 cmb, 2 Constant, 3 Target, 4 Source, 5 Warnings.
            ' DataGridView3_CellValueChanged depends on these indexes.
            Me.DataGridView3.Columns.Clear()
            Me.DataGridView3.Columns.Add("Fields", "Fields")
            Me.DataGridView3.Columns(0).ReadOnly = True
            Me.DataGridView3.AllowUserToResizeRows = False
            Dim col2 As New DataGridViewComboBoxColumn
            col2.HeaderText = "Source Match"
            col2.Name = "cmb"
            col2.MaxDropDownItems = 20
            col2.Items.AddRange(ArrayofField)
            ' With DisplayStyle Nothing, the combo shows no drop-down button until edited;
            ' DataGridView3_CellEnter starts that edit as soon as column 1 is entered.
            col2.DisplayStyle = DataGridViewComboBoxDisplayStyle.Nothing
            Me.DataGridView3.Columns.Add(col2)
            '''''''''''''''''''''''
            ' Target Column
            '''''''''''''''''''''''
            Me.DataGridView3.Columns(0).DefaultCellStyle.BackColor = Color.LightBlue
            ''''''''''''''''''''''''''''''''''''''
            ' Constant
            ''''''''''''''''''''''''''''''''''''''
            Me.DataGridView3.Columns.Add("Constant", "Constant")
            Me.DataGridView3.Columns(2).ReadOnly = False
            ''''''''''''''''''''''''''''''''''''''
            ' Target Type
            ''''''''''''''''''''''''''''''''''''''
            Me.DataGridView3.Columns.Add("Target", "Target")
            Me.DataGridView3.Columns(3).ReadOnly = True
            ''''''''''''''''''''''''''''''''''''''
            ' Source Type
            ''''''''''''''''''''''''''''''''''''''
            Me.DataGridView3.Columns.Add("Source", "Source")
            Me.DataGridView3.Columns(4).ReadOnly = True
            ''''''''''''''''''''''''''''''''''''''
            ' Error Message
            ''''''''''''''''''''''''''''''''''''''
            Me.DataGridView3.Columns.Add("Warnings", "Warnings")
            Me.DataGridView3.Columns(5).ReadOnly = True

            Me.DataGridView3.Columns(3).DefaultCellStyle.BackColor = Color.LightGray
            Me.DataGridView3.Columns(4).DefaultCellStyle.BackColor = Color.LightGray
            Me.DataGridView3.Columns(5).DefaultCellStyle.BackColor = Color.LightYellow
            For Each col As DataColumn In m_DsGIS.Tables(0).Columns
                Select Case col.Caption.ToLower
                    Case "m_arc", "m_arctype", "m_fid", "m_append", "m_x", "m_y"
                    Case Else
                        ' Each row starts matched to "None", a value that exists in the combo
                        ' items because it was added above.
                        Dim i As Integer = DataGridView3.Rows.Add
                        Dim row As DataGridViewRow = DataGridView3.Rows(i)
                        row.Cells(0).Value = col.Caption
                        row.Cells(1).Value = "None"
                        ' The .NET type name is grouped for display, e.g. a string column with
                        ' MaxLength 50 shows "string(50)"; a length that was never set shows as
                        ' "string(-1)".
                        Select Case col.DataType.Name.ToLower
                            Case "double", "int32", "int16", "single"
                                row.Cells(3).Value = "number"
                            Case "string"
                                row.Cells(3).Value = "string(" & col.MaxLength.ToString & ")"
                            Case "datetime"
                                row.Cells(3).Value = "datetime"
                            Case Else
                                row.Cells(3).Value = "other"
                        End Select
                End Select
            Next
            Me.DataGridView3.RowHeadersVisible = False

            ' automatic column sizing
            Dim columnsWidth As Single = 0
            ' Any width left over in the grid goes to the Warnings column, less 50 pixels of
            ' margin. If the columns already overflow, spareWidth is negative and the column
            ' shrinks.
            columnsWidth = Me.DataGridView3.Columns(0).Width
            columnsWidth = columnsWidth + Me.DataGridView3.Columns(1).Width + Me.DataGridView3.Columns(2).Width + Me.DataGridView3.Columns(3).Width + Me.DataGridView3.Columns(4).Width + Me.DataGridView3.Columns(5).Width
            Dim spareWidth As Single = Me.DataGridView3.Width - columnsWidth
            Me.DataGridView3.Columns(5).Width = Me.DataGridView3.Columns(5).Width + spareWidth - 50
            ' The lookup buttons are enabled only after the grid is complete; the selection
            ' handler disabled them earlier.
            Me.butSaveLookup.Enabled = True
            Me.butOpenLookup.Enabled = True
        Catch ex As Exception

        End Try
    End Sub

    Private Sub DataGridView3_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView3.CellEndEdit
        ' Returns at once, so ending an edit does nothing here; the matching work is done in
        ' CellValueChanged.
        Exit Sub
    End Sub
    Private Sub DataGridView3_CellEnter(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles DataGridView3.CellEnter
        ' Entering the Source Match column opens the editor straight away, so the user needs one
        ' click to choose a field.
        If e.ColumnIndex = 1 Then
            DataGridView3.BeginEdit(True)
        End If
    End Sub
    ''' <summary>
    ''' The event also fires when CreateLookupGrid and this handler set cells in code. Only column 1
    ''' is acted on, and writing "None" there does nothing further.
    ''' </summary>
    Private Sub DataGridView3_CellValueChanged(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles DataGridView3.CellValueChanged
        Dim row As DataGridViewRow = DataGridView3.Rows(e.RowIndex)
        Dim str As String = row.Cells(e.ColumnIndex).Value
        Dim targetfld As String = row.Cells(0).Value
        If e.ColumnIndex = 1 Then
            row.Cells(5).Value = ""
            row.Cells(4).Value = ""
            ' A chosen value of "None" or empty only clears the Source and Warnings cells.
            If str.ToLower <> "none" And str.ToLower <> "" Then
                Dim sourceDT As String
                Dim targetDT As String
                ' The chosen text names a GPS column, and the row's Fields cell names the GIS
                ' column; both are looked up in table 0 of their own DataSet.
                sourceDT = Me.m_DsGPS.Tables(0).Columns(str).DataType.Name
                targetDT = Me.m_DsGIS.Tables(0).Columns(targetfld).DataType.Name
                Select Case sourceDT.ToLower
                    Case "double", "int32", "int16", "single"
                        row.Cells(4).Value = "number"
                    Case "string"
                        row.Cells(4).Value = "string(" & m_DsGPS.Tables(0).Columns(str).MaxLength.ToString & ")"
                    Case "datetime"
                        row.Cells(4).Value = "datetime"
                    Case Else
                        row.Cells(4).Value = "other"
                End Select
                ' The warning compares raw .NET type names rather than the grouped labels. For
                ' example, an Int32 source against a Double target shows "number" in both cells
                ' but is still flagged "Type Mismatch".
                If sourceDT.ToLower <> targetDT.ToLower Then
                    row.Cells(5).Value = "Type Mismatch"
                End If
            End If

        End If
    End Sub
End Class
