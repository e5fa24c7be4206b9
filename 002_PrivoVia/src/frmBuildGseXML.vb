' Turns a shapefile, a feature table in a personal geodatabase (.mdb) or an ODBC table or view
' into a .gse.xml search layer. The user picks a source type, then Browse stores the source in
' txtSourceFile, plus the connection in its Tag for ODBC. Connect dispatches on m_Type to a
' Connect routine, which loads the projection, runs the matching Analyze routine, builds the
' field-mapping grid and offers to restore a saved .gse.go setting. Build checks the mapping,
' saves the settings, calls the module writer and stamps the group into the XML. The m_ fields
' carry state between these steps, so they must run in that order.
Imports System.IO
Imports System.Data
Imports System.Data.OleDb
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Xml
Imports Microsoft.Win32
Imports PrivoVia.modGeoSyncGo


Public Class frmBuildGseXML
    ''' <summary>
    ''' Source kind set by cboSourceType: "SHP", "CSV", "MDB" or "ODBC". Browse, Connect and Build
    ''' all branch on it, and Browse is only enabled once a type has been chosen.
    ''' </summary>
    Dim m_Type As String = ""
    ''' <summary>
    ''' Choices offered in the grid's "Source Match" drop-down: None, AutoGenerate, then every
    ''' source column with its spaces removed.
    ''' </summary>
    Dim m_ColList() As String
    ''' <summary>
    ''' Set after a successful MDB or ODBC connect: (0) the .mdb path or the ODBC connection string,
    ''' (1) the table name, (2) the shape type as text. ConnectODBC grows it to four slots, with (3)
    ''' holding the row filter. Build reads these slots back.
    ''' </summary>
    Dim m_MDBSettings(2) As String
    ''' <summary>
    ''' Features flagged during analysis, each stored as "index,reason". Nothing means no feature
    ''' was flagged. The exclude tab shows it, and Build passes it to the writers.
    ''' </summary>
    Dim m_ExcludeList As List(Of String) = Nothing
    ''' <summary>
    ''' Projection read from a .prj file or from the geodatabase. It is Nothing when none was found
    ''' or ReadProjection failed; coordinates are then range-checked exactly as stored.
    ''' </summary>
    Dim m_Transformer As clsEPSG9802
    ''' <summary>
    ''' Vertex limit read from txtLimit on each Connect. A polygon or polyline over this count is
    ''' added to m_ExcludeList.
    ''' </summary>
    Dim m_FilterLimit As Double = 500
    ''' <summary>
    ''' X and Y column names picked for an ODBC point table, or "None". Browse empties both. The
    ''' ODBC analysis and Build use them, and they are saved into .gse.go lines.
    ''' </summary>
    Dim m_XYFields(1) As String
    ''' <summary>
    ''' Line of the ODBC lookup .gse.go file picked in the layer dialog. Build overwrites that one
    ''' line.
    ''' </summary>
    Dim m_ODBCIndex As Integer = 0

    ''' <summary>
    ''' Maps the drop-down caption to m_Type. Clearing the Tag drops an ODBC connection chosen under
    ''' the previous type, so Browse will not prefill from it.
    ''' </summary>
    Private Sub cboSourceType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSourceType.SelectedIndexChanged
        txtSourceFile.Tag = Nothing
        Select Case cboSourceType.SelectedItem.ToString.ToUpper
            Case "SHAPE FILE"
                m_Type = "SHP"
            Case "COMMA DELIMITED FILE"
                m_Type = "CSV"
            Case "ESRI PERSONAL GDB"
                m_Type = "MDB"
            Case "ODBC"
                m_Type = "ODBC"
        End Select
        ' Browse is only usable once a type is set, so m_Type is never empty when Browse runs.
        butBrowse.Enabled = True
    End Sub

    ''' <summary>
    ''' Lets the user pick the source for the current m_Type. For ODBC, two dialogs build a
    ''' connection and pick a table, and the method returns early. For SHP and MDB, a file dialog is
    ''' used after the form is reset; an MDB file then also needs a feature table. On success the
    ''' target name is proposed and Connect is enabled.
    ''' </summary>
    Private Sub butBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butBrowse.Click
        Dim ofd As New OpenFileDialog
        Dim frmODBC As New frmODBC
        txtFilter.Text = ""
        ' X/Y choices belong to the previous source, so they are emptied before a new one is
        ' picked.
        ReDim m_XYFields(1)
        m_XYFields(0) = ""
        m_XYFields(1) = ""
        Select Case m_Type
            Case "SHP"
                With ofd ' Shapefile 
                    .Filter = "SHP files (*.shp)|*.shp"
                    .FilterIndex = 1
                    .Title = "Pick Source File"
                    .Multiselect = False
                End With
            Case "MDB"
                With ofd
                    .Filter = "MDB files (*.mdb)|*.mdb"
                    .FilterIndex = 1
                    .Title = "Pick Source File"
                    .Multiselect = False
                End With

            Case "ODBC"
                Dim sConn As String = ""
                Dim dt As DataTable = Nothing
                Dim dt2 As DataTable = Nothing
                Dim sDSN As String = ""
                Dim sUser As String = ""
                Dim spwd As String = ""
                Dim g As ODBCConnection
                ' The first entry, "User", stands for a connection typed by hand. It is followed
                ' by each entry of g_ODBCList, so a saved connection can be picked by name.
                frmODBC.ComboBox2.Items.Clear()
                frmODBC.ComboBox2.Items.Add("User")
                For Each g In g_ODBCList
                    frmODBC.ComboBox2.Items.Add(g.Name)
                Next
                frmODBC.ComboBox2.SelectedIndex = 0
                ' After an earlier ODBC browse, the Tag still holds that connection, so its DSN,
                ' user and password are shown again.
                If Not txtSourceFile.Tag Is Nothing Then
                    g = CType(txtSourceFile.Tag, ODBCConnection)
                    Dim sname As String = g.Name
                    sDSN = g.DSN
                    sUser = g.UID
                    spwd = g.PWD
                    frmODBC.txtDSN.Text = sDSN
                    frmODBC.TextBox1.Text = sUser
                    frmODBC.TextBox2.Text = spwd
                    frmODBC.ComboBox2.Text = g.Name
                End If
                frmODBC.ShowDialog()
                If frmODBC.Cancel = False Then
                    txtSourceFile.Text = ""
                    With frmODBC
                        g.Name = .ComboBox2.Text
                        g.DSN = .txtDSN.Text
                        g.UID = .TextBox1.Text
                        g.PWD = .TextBox2.Text
                        ' The connection string is built in "DSN=x;UID=y;PWD=z;" form. Later code
                        ' only relies on its first part: ConnectODBC and Build take the text after
                        ' "DSN=" to name the lookup file.
                        g.CS = "DSN=" & g.DSN & ";UID=" & g.UID & ";PWD=" & g.PWD & ";"
                        txtSourceFile.Text = "DSN=" & g.DSN
                        txtSourceFile.Tag = g
                        sConn = g.CS
                        ' "Views" loads only the schema list fetched with True, "Tables" only the
                        ' one fetched with False, and any other choice loads both into the picker.
                        Select Case .ComboBox1.Text
                            Case "Views"
                                dt = modGetOdbcCNSchema(sConn, "", True)
                            Case "Tables"
                                dt2 = modGetOdbcCNSchema(sConn, "", False)
                            Case Else
                                dt = modGetOdbcCNSchema(sConn, "", True)
                                dt2 = modGetOdbcCNSchema(sConn, "", False)
                        End Select
                        Dim frmPickTable As New frmPickTable
                        If Not dt Is Nothing Then
                            For Each dr As DataRow In dt.Rows
                                ' Names from the first list whose schema is sys or
                                ' information_schema are left out of the picker, whatever their
                                ' case. Names from the second list are added without this check.
                                If dr.Item("table_schem").ToString.ToLower <> "sys" Then
                                    If dr.Item("table_schem").ToString.ToLower <> "information_schema" Then
                                        frmPickTable.ListBox1.Items.Add(dr.Item("table_name"))
                                    End If
                                End If
                            Next
                        End If
                        If Not dt2 Is Nothing Then
                            For Each dr As DataRow In dt2.Rows
                                frmPickTable.ListBox1.Items.Add(dr.Item("table_name"))
                            Next
                        End If

                        frmPickTable.ShowDialog()
                        If frmPickTable.Cancel = False Then
                            ' The source is stored as "ODBC:<table>|DSN=<dsn>". ConnectODBC splits
                            ' it at "|" and drops the 5-character "ODBC:" prefix to get the table
                            ' back.
                            txtSourceFile.Text = "ODBC:" & frmPickTable.ListBox1.SelectedItem & "|" & txtSourceFile.Text
                            txtTarget.Enabled = True
                            txtTarget.Text = frmPickTable.ListBox1.SelectedItem & ".gse.xml"
                            butConnect.Enabled = True
                        End If
                        frmPickTable.Dispose()
                        frmPickTable = Nothing
                    End With
                End If
                ofd.Dispose()
                ofd = Nothing
                frmODBC.Dispose()
                frmODBC = Nothing
                ' Returning here skips the form reset and the file dialog below, which only serve
                ' SHP and MDB.
                Return
        End Select
        ' A new file source invalidates the earlier connect. The report, grids and buttons are
        ' cleared before the dialog opens, so they stay cleared even if it is cancelled.
        txtSourceFile.Text = ""
        txtTarget.Text = ""
        lsvReport.Items.Clear()
        butConnect.Enabled = False
        butBuild.Enabled = False
        With Me.DataGridView1
            .Rows.Clear()
            .Columns.Clear()
        End With
        DataGridView2.DataSource = Nothing
        DataGridView3.DataSource = Nothing
        If ofd.ShowDialog <> Windows.Forms.DialogResult.Cancel Then
            Dim sName As String
            Dim sFolder As String
            ' GetFileName splits the chosen path into sName and sFolder; sName seeds the target
            ' name for shapefiles.
            GetFileName(ofd.FileName, sName, sFolder)
            If m_Type = "MDB" Then
                Dim dt As DataTable = GetListofMDBTables(ofd.FileName)
                Dim frmPickTable As New frmPickTable
                If Not dt Is Nothing Then
                    For Each dr As Object In dt.Rows
                        ' Column 2 of the table list holds table names. A feature table is found
                        ' through its "<NAME>_SHAPE_INDEX" companion. For example,
                        ' "ROADS_SHAPE_INDEX" lists ROADS, in upper case. Names starting with
                        ' DELTA or GDB are skipped even if they carry that suffix.
                        If dr(2).ToString.ToUpper.StartsWith("DELTA") Or dr(2).ToString.ToUpper.StartsWith("GDB") Then
                        ElseIf dr(2).ToString.ToUpper.EndsWith("_SHAPE_INDEX") Then
                            frmPickTable.ListBox1.Items.Add(dr(2).ToString.ToUpper.Replace("_SHAPE_INDEX", ""))
                        End If
                    Next
                End If

                frmPickTable.ShowDialog()
                If frmPickTable.Cancel = False Then
                    ' The source is stored as "MDB:<table>|<path>". ConnectMdb splits it at "|"
                    ' and drops the 4-character prefix.
                    txtSourceFile.Text = "MDB:" & frmPickTable.ListBox1.SelectedItem & "|" & ofd.FileName
                    txtTarget.Enabled = True
                    txtTarget.Text = frmPickTable.ListBox1.SelectedItem & ".gse.xml"
                    butConnect.Enabled = True
                End If
                frmPickTable.Dispose()
                frmPickTable = Nothing
            Else
                ' Shapefiles keep the bare path. ConnectShp swaps its last three characters to
                ' reach the .dbf and .prj beside it.
                Me.txtSourceFile.Text = ofd.FileName
                txtTarget.Enabled = True
                txtTarget.Text = sName & ".gse.xml"
                butConnect.Enabled = True
            End If

        End If
        ofd.Dispose()
        ofd = Nothing
    End Sub

    ''' <summary>
    ''' Checks the _Temp copies: fills the preview, returns the feature count and column list, and
    ''' fills m_ExcludeList. Returns False on an out-of-range coordinate or any error.
    ''' </summary>
    Private Function AnalyzeShp(ByRef FeatureCnt As Integer, ByRef ColList As String) As Boolean
        ' Declared outside the Try so the catch can close the file when a read fails partway
        ' through a record.
        Dim br As System.IO.BinaryReader = Nothing
        Try
            Dim sTemp As String = g_RootData & "\_Temp\temp.shp"
            Dim int As Integer
            Dim lat As Double
            Dim lng As Double
            Dim Pass = False
            Dim fileShapeType As Integer
            m_ExcludeList = Nothing
            Dim iCount As Integer = 0
            Dim bMultiParts As Boolean = False
            Dim bLatLngErr As Boolean = False
            Dim bLngLatRev As Boolean = False
            Dim oTrans As clsEPSG9802 = Nothing
            ' The attributes come from the _Temp copy of the .dbf, which ConnectShp made just
            ' before. The preview grid and the feature count both come from it.
            Dim ds As DataSet = modGetOdbcDataSet(g_RootData & "\_Temp\temp.dbf", "select * from [temp]", "temp", "")
            If Not ds Is Nothing Then
                DataGridView2.DataSource = ds.Tables(0)
                If Not m_Transformer Is Nothing Then
                    AddtoLog("Projection", "Valid Projection Found", "info")
                    AddtoLog("PrjName", m_Transformer.PrjName, "info")
                    oTrans = m_Transformer
                End If

                ' The .shp loop below reads this many records, so the .dbf row count is taken as
                ' the number of shapes in the file.
                FeatureCnt = ds.Tables(0).Rows.Count
                AddtoLog("Connection", "Successful: " & FeatureCnt.ToString & " Features", "info")
                AddtoLog("Attributes", ds.Tables(0).Columns.Count.ToString & " columns found", "info")
                Dim sCols As String = ""
                For i As Integer = 0 To ds.Tables(0).Columns.Count - 1
                    ' Date columns get "^(date)" and Double or Int32 columns get "^(number)" after
                    ' the caption. These tags stay part of the names offered in the mapping grid.
                    If ds.Tables(0).Columns(i).DataType Is GetType(DateTime) Then
                        sCols &= (ds.Tables(0).Columns(i).Caption & "^(date), ")
                    ElseIf ds.Tables(0).Columns(i).DataType Is GetType(System.Double) Then
                        sCols &= (ds.Tables(0).Columns(i).Caption & "^(number), ")
                    ElseIf ds.Tables(0).Columns(i).DataType Is GetType(System.Int32) Then
                        sCols &= (ds.Tables(0).Columns(i).Caption & "^(number), ")
                    Else
                        sCols &= (ds.Tables(0).Columns(i).Caption & ", ")
                    End If
                Next
                ' Each caption was followed by ", ". The last character is then a space, so
                ' TrimEnd(",") leaves the final ", " in place, and later splits on "," see an
                ' empty last item.
                sCols = sCols.TrimEnd(",")
                ColList = sCols
                AddtoLog("Attributes", sCols, "info")

                ' The binary part is parsed with the standard shapefile layout, whose header is
                ' 100 bytes.
                br = New IO.BinaryReader(System.IO.File.OpenRead(sTemp))
                ' Skips the file code, five unused integers, the file length and the version: 8 ×
                ' 4 bytes.
                br.ReadBytes(32)
                ' Header shape type at byte 32: 1 is Point, 11 is PointZ, 3 is PolyLine and 5 is
                ' Polygon. Any other type logs nothing, and its records are skipped without being
                ' read.
                fileShapeType = br.ReadInt32
                Select Case fileShapeType
                    Case 1, 11
                        AddtoLog("FeatureType", "Point", "info")
                    Case 5
                        AddtoLog("FeatureType", "Polygon", "info")
                    Case 3
                        AddtoLog("FeatureType", "Polyline", "info")
                End Select
                ' Skips the header bounding box (eight doubles), which puts the reader on the
                ' first record at byte 100.
                br.ReadBytes(64)
                For i As Integer = 0 To FeatureCnt - 1
                    If fileShapeType = 1 Or fileShapeType = 11 Then
                        ' Each record starts with an 8-byte header, two big-endian integers. It is
                        ' read as one Double only to move past it.
                        Dim pnt As Double = br.ReadDouble
                        Dim recShapeType As Int32 = br.ReadInt32
                        lng = br.ReadDouble
                        lat = br.ReadDouble
                        If Not oTrans Is Nothing Then
                            oTrans.X = lng
                            oTrans.Y = lat
                            oTrans.Reverse()
                            lng = oTrans.Lng
                            lat = oTrans.Lat
                        End If
                        ' PointZ records carry Z and M after X and Y. Both are read and discarded
                        ' so the next record starts in the right place.
                        If fileShapeType = 11 Then
                            pnt = br.ReadDouble
                            pnt = br.ReadDouble
                        End If
                        ' A longitude between -360 and 360 and a latitude between -90 and 90 count
                        ' as valid. One bad point fails the whole source, but checking goes on to
                        ' the end.
                        If lng < -360 Or lng > 360 Then
                            bLatLngErr = True
                        End If
                        If lat < -90 Or lat > 90 Then
                            bLatLngErr = True
                        End If
                    ElseIf fileShapeType = 5 Or fileShapeType = 3 Then
                        Dim pnt As String = br.ReadDouble
                        Dim recShapeType As Integer = br.ReadInt32
                        ' Skips the record's bounding box, four doubles, to reach the part and
                        ' point counts.
                        br.ReadBytes(32)
                        Dim numparts As Int32 = br.ReadInt32
                        Dim numpoints As Int32 = br.ReadInt32
                        ' Only the first part is checked. With two parts whose start indexes are 0
                        ' and 120 and with 200 points, iCurCount becomes 120, the first part's
                        ' length. A single part keeps all points.
                        Dim iCurCount As Integer = numpoints
                        Dim iPts As Int32
                        For ipt As Integer = 0 To numparts - 1
                            iPts = br.ReadInt32
                            If ipt = 1 Then iCurCount = iPts
                        Next
                        If numparts > 1 Then bMultiParts = True
                        ' A feature is excluded when its first part has more points than
                        ' m_FilterLimit, or when the whole shape has fewer than 2 points. The
                        ' entry stores the record index and the checked point count.
                        If iCurCount > m_FilterLimit Or numpoints < 2 Then
                            If m_ExcludeList Is Nothing Then m_ExcludeList = New List(Of String)
                            m_ExcludeList.Add(i.ToString & "," & iCurCount.ToString & " Vertices")
                        End If
                        ' Every point is read, even past the checked part, so the stream stays
                        ' aligned for the next record.
                        For ipt As Integer = 0 To numpoints - 1
                            lng = br.ReadDouble
                            lat = br.ReadDouble
                            ' Points beyond the first part are read but neither transformed nor
                            ' checked.
                            If ipt < iCurCount Then
                                If Not oTrans Is Nothing Then
                                    oTrans.X = lng
                                    oTrans.Y = lat
                                    oTrans.Reverse()
                                    lng = oTrans.Lng
                                    lat = oTrans.Lat
                                End If
                                If lng < -360 Or lng > 360 Then
                                    bLatLngErr = True
                                End If
                                If lat < -90 Or lat > 90 Then
                                    bLatLngErr = True
                                End If
                                ' A point with a zero X or Y adds an exclusion entry, so one
                                ' feature can appear several times in m_ExcludeList.
                                If lng = 0 Or lat = 0 Then
                                    If m_ExcludeList Is Nothing Then m_ExcludeList = New List(Of String)
                                    m_ExcludeList.Add(i.ToString & ",XY = 0")
                                End If
                            End If

                        Next
                    End If

                Next
                br.Close()
                br.Dispose()
                br = Nothing
                ' Only the range test decides the result. Exclusions and multi-part shapes only
                ' produce log lines.
                Pass = Not bLatLngErr
                If bMultiParts = True Then
                    AddtoLog("MultiParts Found", "These features will not draw properly", "warning")
                End If
                If bLatLngErr = True Then
                    AddtoLog("LatLngTest", "Failed: Coordinates outside expected range", "warning")
                Else
                    AddtoLog("LatLngTest", "Passed: Coordinates within range", "info")
                End If
                ' The count shown is the number of entries, which can be more than the number of
                ' features, because of repeated zero-XY entries.
                If Not m_ExcludeList Is Nothing Then
                    AddtoLog("Features Excluded", m_ExcludeList.Count.ToString & " - Features with more than 500 vertices", "warning")
                End If
            Else
                AddtoLog("Connection", "Failed", "info")
            End If
            Return Pass
        Catch ex As Exception
            If Not br Is Nothing Then
                br.Close()
                br.Dispose()
                br = Nothing
            End If
            AddtoLog("Error", ex.Message, "warning")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Checks one feature table of a personal geodatabase. Unlike the shapefile version,
    ''' argShapeType comes from the caller, and each row's "shape" bytes are decoded with
    ''' ReadPointShape or ReadShape. It fills the preview, feature count, column list and
    ''' m_ExcludeList. It returns True only when every decoded point is in range, and False on
    ''' failure or on any exception.
    ''' </summary>
    Private Function AnalyzeMDB(ByVal argMDB As String, ByVal argTable As String, ByVal argShapeType As Integer, ByRef FeatureCnt As Integer, ByRef ColList As String) As Boolean

        Try
            m_ExcludeList = Nothing
            Dim sTemp As String = g_RootData & "\_Temp\temp.shp"
            Dim int As Integer
            Dim lat As Double
            Dim lng As Double
            Dim iShapeType As Integer
            Dim Pass = False
            Dim iCount As Integer = 0
            Dim bMultiParts As Boolean = False
            Dim bLatLngErr As Boolean = False
            Dim bLngLatRev As Boolean = False
            Dim oTrans As clsEPSG9802 = Nothing
            ' The table name is joined into the SQL as is, so it must be a plain name the database
            ' accepts.
            Dim ds As DataSet = modGetOdbcDataSet(argMDB, "select * from " & argTable, argTable, "")
            If Not ds Is Nothing Then
                DataGridView2.DataSource = ds.Tables(0)
                If Not m_Transformer Is Nothing Then
                    AddtoLog("Projection", "Valid Projection Found", "info")
                    AddtoLog("PrjName", m_Transformer.PrjName, "info")
                    oTrans = m_Transformer
                End If

                FeatureCnt = ds.Tables(0).Rows.Count
                AddtoLog("Connection", "Successful: " & FeatureCnt.ToString & " Features", "info")
                AddtoLog("Attributes", ds.Tables(0).Columns.Count.ToString & " columns found", "info")
                Dim sCols As String = ""
                ' Captions get no type tags here, so only shapefile columns show "^(date)" or
                ' "^(number)" in the grid.
                For i As Integer = 0 To ds.Tables(0).Columns.Count - 1
                    sCols &= (ds.Tables(0).Columns(i).Caption & ", ")
                Next
                sCols = sCols.TrimEnd(",")
                ColList = sCols
                AddtoLog("Attributes", sCols, "info")
                iShapeType = argShapeType
                Select Case iShapeType
                    Case 1, 11
                        AddtoLog("FeatureType", "Point", "info")
                    Case 5
                        AddtoLog("FeatureType", "Polygon", "info")
                    Case 3
                        AddtoLog("FeatureType", "Polyline", "info")
                End Select
                ' Rows are read in table order. iCount is the zero-based row position used as the
                ' feature index in exclusion entries.
                Dim ro As DataTableReader = ds.Tables(0).CreateDataReader
                While ro.Read = True
                    If iShapeType = 1 Or iShapeType = 11 Then
                        ' The "shape" column must hold a Byte array. A null or other type raises,
                        ' and the catch makes the whole analysis return False.
                        Dim bytes() As Byte = CType(ro.Item("shape"), Byte())
                        ReadPointShape(bytes, iShapeType, lng, lat)
                        If Not oTrans Is Nothing Then
                            oTrans.X = lng
                            oTrans.Y = lat
                            oTrans.Reverse()
                            lng = oTrans.Lng
                            lat = oTrans.Lat
                        End If
                        If lng < -360 Or lng > 360 Then
                            bLatLngErr = True
                        End If
                        If lat < -90 Or lat > 90 Then
                            bLatLngErr = True
                        End If
                    ElseIf iShapeType = 5 Or iShapeType = 3 Then
                        Dim bytes() As Byte = CType(ro.Item("shape"), Byte())
                        Dim pointShapes() As PointF = ReadShape(bytes)
                        ' Here the limit is applied to every decoded point of the shape, not only
                        ' to a first part as in the shapefile check.
                        If pointShapes.Length > m_FilterLimit Or pointShapes.Length < 2 Then
                            If m_ExcludeList Is Nothing Then m_ExcludeList = New List(Of String)
                            m_ExcludeList.Add(iCount.ToString & "," & pointShapes.Length.ToString & " Vertices")
                        End If
                        For i1 As Integer = 0 To pointShapes.Length - 1
                            lng = pointShapes(i1).X
                            lat = pointShapes(i1).Y
                            If Not oTrans Is Nothing Then
                                oTrans.X = lng
                                oTrans.Y = lat
                                oTrans.Reverse()
                                lng = oTrans.Lng
                                lat = oTrans.Lat
                            End If
                            If lng < -360 Or lng > 360 Then
                                bLatLngErr = True
                            End If
                            If lat < -90 Or lat > 90 Then
                                bLatLngErr = True
                            End If
                        Next
                    End If
                    ' The index goes up for every row, including rows of a shape type that is not
                    ' checked, so exclusion indexes match row positions.
                    iCount += 1
                End While
                Pass = Not bLatLngErr
                If bMultiParts = True Then
                    AddtoLog("MultiParts Found", "These features will not draw properly", "warning")
                End If
                If bLatLngErr = True Then
                    AddtoLog("LatLngTest", "Failed: Coordinates outside expected range", "warning")
                Else
                    AddtoLog("LatLngTest", "Passed: Coordinates within range", "info")
                End If

            Else
                AddtoLog("Connection", "Failed", "info")
            End If
            Return Pass
        Catch ex As Exception
            AddtoLog("Error", ex.Message, "warning")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Checks an ODBC table as point data. argMDB is the connection string. After loading the rows,
    ''' it asks the user which columns hold X and Y, saves the picks in m_XYFields, then
    ''' range-checks every row. Rows with a zero X or Y are recorded as exclusions. Only shape types
    ''' 1 and 11 are checked; ConnectODBC always passes 1.
    ''' </summary>
    Private Function AnalyzeODBC(ByVal argMDB As String, ByVal argTable As String, ByVal argShapeType As Integer, ByRef FeatureCnt As Integer, ByRef ColList As String) As Boolean

        Try
            m_ExcludeList = Nothing
            Dim Pass As Boolean = False
            Dim bLatLngErr As Boolean = False
            Dim bLngLatRev As Boolean = False
            Dim bMultiParts As Boolean = False
            Dim oTrans As clsEPSG9802 = Nothing

            Dim ds As DataSet = modGetOdbcDataSet(argMDB, "select * from " & argTable, argTable, "")
            If Not ds Is Nothing Then
                DataGridView2.DataSource = ds.Tables(0)
                FeatureCnt = ds.Tables(0).Rows.Count
                AddtoLog("Connection", "Successful: " & FeatureCnt.ToString & " Features", "info")
                AddtoLog("Attributes", ds.Tables(0).Columns.Count.ToString & " columns found", "info")
                Dim sCols As String = ""
                For i As Integer = 0 To ds.Tables(0).Columns.Count - 1
                    sCols &= (ds.Tables(0).Columns(i).Caption & ", ")
                Next
                sCols = sCols.TrimEnd(",")
                ColList = sCols
                AddtoLog("Attributes", sCols, "info")
                ' The X/Y dialog lists "None" and then every column. It opens on the previous
                ' picks, so reconnecting the same source keeps them.
                Dim frmSetXY As New frmSetXY
                frmSetXY.ComboBox1.Items.Add("None")
                frmSetXY.ComboBox2.Items.Add("None")
                ' The column list is split at "," and trimmed. Its trailing separator gives an
                ' empty last entry, which also goes into both lists.
                Dim sCol() As String = ColList.Split(",")
                For Each s As String In sCol
                    frmSetXY.ComboBox1.Items.Add(s.Trim)
                    frmSetXY.ComboBox2.Items.Add(s.Trim)
                Next
                frmSetXY.ComboBox1.SelectedIndex = 0
                frmSetXY.ComboBox2.SelectedIndex = 0
                If Not m_XYFields Is Nothing Then
                    If m_XYFields(0) <> "" Then frmSetXY.ComboBox1.Text = m_XYFields(0)
                    If m_XYFields(1) <> "" Then frmSetXY.ComboBox2.Text = m_XYFields(1)
                End If

                ' The dialog's result is not checked. Whatever text the combos hold when it closes
                ' becomes the X/Y fields.
                frmSetXY.ShowDialog()
                m_XYFields(0) = frmSetXY.ComboBox1.Text
                m_XYFields(1) = frmSetXY.ComboBox2.Text
                frmSetXY.Dispose()
                frmSetXY = Nothing
                AddtoLog("X Field", m_XYFields(0), "info")
                AddtoLog("Y Field", m_XYFields(1), "info")
                Dim iShapeType As Integer = argShapeType
                Select Case iShapeType
                    Case 1, 11
                        AddtoLog("FeatureType", "Point", "info")
                    Case 5
                        AddtoLog("FeatureType", "Polygon", "info")
                    Case 3
                        AddtoLog("FeatureType", "Polyline", "info")
                End Select
                Dim ro As DataTableReader = ds.Tables(0).CreateDataReader
                Dim iCount As Integer = 0
                While ro.Read = True
                    ' The counter goes up before use, so exclusion indexes here start at 1. In the
                    ' MDB and shapefile checks they start at 0.
                    iCount += 1
                    If iShapeType = 1 Or iShapeType = 11 Then
                        ' -999999 stays when a field is "None" or the cell is null. It is outside
                        ' both ranges, so such a row fails the test. For example, with X set to
                        ' None, lng = -999999 < -360 sets bLatLngErr.
                        Dim lat As Double = -999999
                        Dim lng As Double = -999999
                        If m_XYFields(0) <> "None" Then
                            If Not IsDBNull(ro.Item(m_XYFields(0))) Then lng = Val(ro.Item(m_XYFields(0)))
                        End If
                        If m_XYFields(1) <> "None" Then
                            If Not IsDBNull(ro.Item(m_XYFields(1))) Then lat = Val(ro.Item(m_XYFields(1)))
                        End If
                        ' Val reads the leading number of the cell's text form. Text that is not a
                        ' number gives 0, which passes the range test but is then caught by the
                        ' zero check.
                        If lng < -360 Or lng > 360 Then
                            bLatLngErr = True
                        End If
                        If lat < -90 Or lat > 90 Then
                            bLatLngErr = True
                        End If
                        If lng = 0 Or lat = 0 Then
                            If m_ExcludeList Is Nothing Then m_ExcludeList = New List(Of String)
                            m_ExcludeList.Add(iCount.ToString & ",XY = 0")
                        End If
                    ElseIf iShapeType = 5 Or iShapeType = 3 Then
                    End If
                End While
                iCount = 0

                Pass = Not bLatLngErr
                If bMultiParts = True Then
                    AddtoLog("MultiParts Found", "These features will not draw properly", "warning")
                End If
                If bLatLngErr = True Then
                    AddtoLog("LatLngTest", "Failed: Coordinates outside expected range", "warning")
                Else
                    AddtoLog("LatLngTest", "Passed: Coordinates within range", "info")
                End If

            Else
                AddtoLog("Connection", "Failed", "info")
            End If
            Return Pass
        Catch ex As Exception
            AddtoLog("Error", ex.Message, "warning")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Adds a report row at index 0, so the newest message is shown on top. argIcon is used as the
    ''' key into the list view's image list: "info", "warning", "pass" or "failed".
    ''' </summary>
    Private Sub AddtoLog(ByVal argMsg As String, ByVal argDesc As String, ByVal argIcon As String)
        Dim itm As New ListViewItem
        itm.Text = argMsg
        lsvReport.Items.Insert(0, itm)
        itm.SubItems.Add(argDesc)
        itm.ImageKey = argIcon
    End Sub

    ''' <summary>
    ''' Copies the chosen .shp and its .dbf to _Temp\temp.shp and _Temp\temp.dbf, where AnalyzeShp
    ''' reads them. It loads a .prj from beside the source if there is one. On a pass it builds the
    ''' mapping grid and offers to restore &lt;source&gt;.shp.gse.go.
    ''' </summary>
    Private Sub ConnectShp()
        Try
            Dim sColList As String = Nothing
            Dim iCnt As Integer
            butBuild.Enabled = False
            modGeoSyncGo.CreateFolder(g_RootData & "\_Temp")
            lsvReport.Items.Clear()
            lsvReport.GridLines = True
            ' Both copies overwrite earlier temp files, so only the current source is analyzed.
            System.IO.File.Copy(txtSourceFile.Text, g_RootData & "\_Temp\temp.shp", True)
            ' Cutting the last three characters assumes a three-letter extension. "C:\d\roads.shp"
            ' becomes "C:\d\roads." plus "dbf".
            System.IO.File.Copy(txtSourceFile.Text.Substring(0, txtSourceFile.Text.Length - 3) & "dbf", g_RootData & "\_Temp\temp.dbf", True)
            ' Without a .prj, or when ReadProjection returns False, m_Transformer stays Nothing
            ' and coordinates are range-checked as stored.
            If System.IO.File.Exists(txtSourceFile.Text.Substring(0, txtSourceFile.Text.Length - 3) & "prj") = True Then
                m_Transformer = New clsEPSG9802
                If m_Transformer.ReadProjection(txtSourceFile.Text.Substring(0, txtSourceFile.Text.Length - 3) & "prj") = False Then m_Transformer = Nothing
            End If
            If AnalyzeShp(iCnt, sColList) = True Then
                AddtoLog("Passed", "", "pass")
                CreateLookupGrid(sColList)
                butBuild.Enabled = True
                ' The settings file sits next to the source, with ".gse.go" added to the full .shp
                ' name. Build writes the same file.
                If System.IO.File.Exists(txtSourceFile.Text & ".gse.go") Then
                    If MsgBox("Saved configuration found. Do you want to use these settings?", MsgBoxStyle.YesNo, "GeoSync GO") = MsgBoxResult.Yes Then
                        Dim sR As New IO.StreamReader(txtSourceFile.Text & ".gse.go")
                        Dim sTempText As String = sR.ReadToEnd
                        sR.Close()
                        sR.Dispose()
                        sR = Nothing
                        ' The saved fields are split at ";": 0 is the mapped fields joined by "|",
                        ' 1 is the output XML path, 2 is the link field, 3 and 4 are X/Y, and 5 is
                        ' the group (optional).
                        Dim s() As String = sTempText.Split(";")
                        Dim sName As String
                        Dim sFolder As String
                        GetFileName(s(1), sName, sFolder)
                        txtTarget.Text = sName
                        If s.Length > 5 Then txtGroup.Text = s(5) Else txtGroup.Text = ""
                        ' Row 0 is LinkField. Rows 1 and up take the saved fields in order, with
                        ' the rest reset to None first. For example, "A|B" gives SearchField = A
                        ' and INFO1 = B.
                        DataGridView1.Rows(0).Cells(1).Value = s(2)
                        s = s(0).Split("|")
                        For i As Integer = 1 To DataGridView1.Rows.Count - 1
                            DataGridView1.Rows(i).Cells(1).Value = "None"
                        Next
                        ' More saved fields than grid rows would go past the last row and end in
                        ' the catch.
                        For i As Integer = 0 To s.Length - 1
                            DataGridView1.Rows(i + 1).Cells(1).Value = s(i)
                        Next
                    End If
                End If

            Else
                AddtoLog("Failed", "", "failed")
                DataGridView1.Columns.Clear()

            End If

        Catch ex As Exception
            AddtoLog("Error", ex.Message, "failed")
        End Try
    End Sub

    ''' <summary>
    ''' Parses "MDB:&lt;table&gt;|&lt;path&gt;", then reads the table's projection text and shape
    ''' type with GetProjectionMDBTable. It loads the projection into m_Transformer and calls
    ''' AnalyzeMDB. On a pass it records m_MDBSettings for Build and offers to restore
    ''' "&lt;path&gt;.&lt;table&gt;.gse.go".
    ''' </summary>
    Private Sub ConnectMdb()
        Try
            Dim sColList As String = Nothing
            Dim iCnt As Integer
            Dim sMDB As String = ""
            Dim tblName As String = ""
            lsvReport.Items.Clear()
            lsvReport.GridLines = True
            butBuild.Enabled = False
            Dim sSplit() As String = txtSourceFile.Text.Split("|")
            sMDB = sSplit(1)
            ' Mid is 1-based, so starting at 5 drops the 4-character "MDB:" prefix.
            tblName = Mid(sSplit(0), 5)
            Dim iShapeType As Integer = 0
            ' iShapeType starts at 0 and is passed to AnalyzeMDB and saved in m_MDBSettings(2). No
            ' shape type is checked or logged unless the call sets it.
            Dim sProjection As String = GetProjectionMDBTable(sMDB, tblName, iShapeType)

            ' An empty projection ends the connect at once: no analysis, and the grid is emptied.
            If sProjection = "" Then AddtoLog("Failed", "No Projection Found", "failed") : DataGridView1.Columns.Clear() : Return
            modGeoSyncGo.CreateFolder(g_RootData & "\_Temp")
            ' ReadProjection takes a file path, so the projection text is first written to
            ' _Temp\tmp.prj.
            Dim sWrite As New IO.StreamWriter(g_RootData & "\_Temp\tmp.prj")
            sWrite.Write(sProjection)
            sWrite.Close()
            m_Transformer = New clsEPSG9802
            If m_Transformer.ReadProjection(g_RootData & "\_Temp\tmp.prj") = False Then m_Transformer = Nothing
            ' ReDim empties the settings before analysis, so a failed connect leaves no earlier
            ' table in them.
            ReDim m_MDBSettings(2)
            If AnalyzeMDB(sMDB, tblName, iShapeType, iCnt, sColList) = True Then
                m_MDBSettings(0) = sMDB
                m_MDBSettings(1) = tblName
                m_MDBSettings(2) = iShapeType.ToString
                AddtoLog("Passed", "", "pass")
                CreateLookupGrid(sColList)
                butBuild.Enabled = True
                ' MDB settings are stored as "<mdb path>.<table>.gse.go" beside the database. The
                ' restore is the same as for shapefiles.
                If System.IO.File.Exists(m_MDBSettings(0) & "." & m_MDBSettings(1) & ".gse.go") Then
                    If MsgBox("Saved configuration found. Do you want to use these settings?", MsgBoxStyle.YesNo, "GeoSync GO") = MsgBoxResult.Yes Then
                        Dim sR As New IO.StreamReader(m_MDBSettings(0) & "." & m_MDBSettings(1) & ".gse.go")
                        Dim sTempText As String = sR.ReadToEnd
                        sR.Close()
                        sR.Dispose()
                        sR = Nothing
                        Dim s() As String = sTempText.Split(";")
                        Dim sName As String
                        Dim sFolder As String
                        GetFileName(s(1), sName, sFolder)
                        txtTarget.Text = sName
                        If s.Length > 5 Then txtGroup.Text = s(5) Else txtGroup.Text = ""
                        DataGridView1.Rows(0).Cells(1).Value = s(2)
                        s = s(0).Split("|")
                        For i As Integer = 1 To DataGridView1.Rows.Count - 1
                            DataGridView1.Rows(i).Cells(1).Value = "None"
                        Next
                        For i As Integer = 0 To s.Length - 1
                            DataGridView1.Rows(i + 1).Cells(1).Value = s(i)
                        Next
                    End If
                End If
            Else
                AddtoLog("Failed", "", "failed")
                DataGridView1.Columns.Clear()
            End If
        Catch ex As Exception
            AddtoLog("Error", ex.Message, "failed")
        End Try
    End Sub

    ''' <summary>
    ''' Connects to the ODBC table stored in txtSourceFile and its Tag, and analyzes it as points.
    ''' On a pass it loads the DSN's lookup file, whose lines each describe one layer built from
    ''' this table. It shows them in a dialog and saves the list back. The chosen line then fills
    ''' the target, filter, group and mapping grid, and m_ODBCIndex is set for Build.
    ''' </summary>
    Private Sub ConnectODBC()
        Try
            Dim sColList As String = Nothing
            Dim iCnt As Integer
            Dim sMDB As String = ""
            Dim tblName As String = ""
            lsvReport.Items.Clear()
            lsvReport.GridLines = True
            butBuild.Enabled = False
            Dim sSplit() As String = txtSourceFile.Text.Split("|")
            Dim ODBC As ODBCConnection
            ' The Tag is the connection object set by Browse; its CS string is the connection used
            ' for analysis and saved in m_MDBSettings(0).
            ODBC = CType(txtSourceFile.Tag, ODBCConnection)
            ' Starting at 6 drops the 5-character "ODBC:" prefix, leaving the table or view name.
            tblName = Mid(sSplit(0), 6)
            ' ODBC sources are always handled as points (type 1), which leads AnalyzeODBC into its
            ' X/Y column check.
            Dim iShapeType As Integer = 1
            Dim sBaseName As String = "GeoGraphic"

            ReDim m_MDBSettings(2)
            iShapeType = 1
            If AnalyzeODBC(ODBC.CS, tblName, iShapeType, iCnt, sColList) = True Then
                m_MDBSettings(0) = ODBC.CS
                m_MDBSettings(1) = tblName
                m_MDBSettings(2) = iShapeType.ToString
                ' ReDim Preserve keeps the first three slots and adds slot 3 for the row filter.
                ' Only ODBC connects have it, and Build reads it only for ODBC.
                ReDim Preserve m_MDBSettings(3)
                m_MDBSettings(3) = ""
                AddtoLog("Passed", "", "pass")
                CreateLookupGrid(sColList)
                butBuild.Enabled = True
                ' The lookup file is named after the DSN. For "DSN=Sales;UID=..." and table
                ' Parcels, Mid from 5 gives "Sales", and the path is
                ' common\odbclookup\Sales.Parcels.gse.go.
                Dim sODBC() As String = m_MDBSettings(0).Split(";")
                Dim sPath As String = ""
                sPath = CheckforSlash(g_RootData) & "common\odbclookup\"
                CreateFolder(CheckforSlash(g_RootData) & "common\odbclookup")
                sPath &= Mid(sODBC(0), 5) & "." & m_MDBSettings(1) & ".gse.go"
                Dim ofrmODBC As New frmBuildODBC

                ' With no lookup file yet, the dialog starts with one new layer named
                ' "<table>.gse.xml", with an empty filter and no fields.
                If System.IO.File.Exists(sPath) = False Then
                    Dim li As ListViewItem = ofrmODBC.ListView1.Items.Add(m_MDBSettings(1) & ".gse.xml")
                    li.SubItems.Add("")
                    li.SubItems.Add("")
                Else
                    ' Each line holds fields, XML path, link field, X, Y, filter and group, split
                    ' at ";". The dialog shows the file name, the filter (item 5) and the fields
                    ' (item 0). Lines with five or fewer items show an empty filter.
                    Dim st() As String = System.IO.File.ReadAllLines(sPath)
                    For Each line As String In st
                        Dim sODBCLine() As String = line.Split(";")
                        Dim sLineName As String
                        Dim sLineFolder As String
                        GetFileName(sODBCLine(1), sLineName, sLineFolder)
                        If sODBCLine.Length > 5 Then
                            Dim li As ListViewItem = ofrmODBC.ListView1.Items.Add(sLineName)
                            li.SubItems.Add(sODBCLine(5))
                            li.SubItems.Add(sODBCLine(0))
                        Else
                            Dim li As ListViewItem = ofrmODBC.ListView1.Items.Add(sLineName)
                            li.SubItems.Add("")
                            li.SubItems.Add(sODBCLine(0))
                        End If
                        ' The parsed line is kept in the Tag so the link field and group survive
                        ' the rewrite below.
                        ofrmODBC.ListView1.Items(ofrmODBC.ListView1.Items.Count - 1).Tag = sODBCLine

                    Next
                End If
                ofrmODBC.ShowDialog()
                ' The array size follows the dialog's final list. Rows added, removed or edited
                ' there decide every line written back.
                Dim sODBCSave(ofrmODBC.ListView1.Items.Count - 1) As String
                For i As Integer = 0 To ofrmODBC.ListView1.Items.Count - 1
                    With ofrmODBC.ListView1
                        Dim sLink As String = "MUID_G" : Dim sGroup As String = ""
                        If TypeOf .Items(i).Tag Is String() Then
                            Dim sOld() As String = DirectCast(.Items(i).Tag, String())
                            If sOld.Length > 2 Then sLink = sOld(2)
                            If sOld.Length > 6 Then sGroup = ";" & sOld(6)
                        End If
                        ' The file is rewritten from the dialog list with the current X/Y choice.
                        ' New lines get MUID_G and no group; saved lines keep theirs.
                        sODBCSave(i) = .Items(i).SubItems(2).Text & ";" & _
                       CheckforSlash(g_RootData) & "_GeoSearchLayers\" & .Items(i).Text & ";" & sLink & ";" & m_XYFields(0) & ";" & m_XYFields(1) & ";" & _
                       .Items(i).SubItems(1).Text & sGroup
                    End With
                Next

                ' The whole file is replaced. Lines saved before this connect get the X/Y fields
                ' picked now.
                System.IO.File.WriteAllLines(sPath, sODBCSave)
                Dim s() As String
                s = sODBCSave(0).Split(";")
                ' With nothing selected in the dialog, the first line is used.
                m_ODBCIndex = 0
                If ofrmODBC.ListView1.SelectedItems.Count > 0 Then
                    s = sODBCSave(ofrmODBC.ListView1.SelectedItems(0).Index).Split(";")
                    m_ODBCIndex = ofrmODBC.ListView1.SelectedItems(0).Index
                End If
                ' The chosen row's filter column goes into slot 3. Build passes it to the ODBC
                ' writer and saves it into that line again.
                m_MDBSettings(3) = ofrmODBC.ListView1.Items(m_ODBCIndex).SubItems(1).Text
                Dim sName As String
                Dim sFolder As String
                GetFileName(s(1), sName, sFolder)
                txtTarget.Text = sName
                txtFilter.Text = m_MDBSettings(3)
                ' A group is only restored when the line has a seventh item; otherwise txtGroup
                ' keeps its current text.
                If s.Length > 6 Then txtGroup.Text = s(6)
                DataGridView1.Rows(0).Cells(1).Value = s(2)
                s = s(0).Split("|")
                ' Empty names are skipped, and rows are not reset to None first. Rows with no
                ' saved field keep what CreateLookupGrid put there.
                For i As Integer = 0 To s.Length - 1
                    If s(i) <> "" Then DataGridView1.Rows(i + 1).Cells(1).Value = s(i)
                Next
                ofrmODBC.Dispose()
                ofrmODBC = Nothing
            Else
                AddtoLog("Failed", "", "failed")
                DataGridView1.Columns.Clear()
            End If
        Catch ex As Exception
            AddtoLog("Error", ex.Message, "failed")
        End Try
    End Sub

    ''' <summary>
    ''' Builds the mapping grid: a read-only name column and a drop-down of source columns, with
    ''' rows LinkField, SearchField and INFO1 to INFO49 (51 rows). LinkField defaults to
    ''' AutoGenerate. Later rows are prefilled from columns that clsWorkFlows.IsUserColumn accepts.
    ''' Any error is swallowed and leaves the grid as far as it got.
    ''' </summary>
    Private Sub CreateLookupGrid(ByVal argList As String)
        Try
            ' Taking out every space turns the ", " separators into plain commas, so each name
            ' matches the drop-down exactly. It also joins any name that holds a space.
            argList = "None, AutoGenerate," & argList
            argList = argList.Replace(" ", "")
            Dim sCols() As String = argList.Split(",")
            m_ColList = sCols
            DataGridView1.Rows.Clear()
            DataGridView1.Columns.Clear()
            DataGridView1.Columns.Add("Fields", "Fields")
            DataGridView1.Columns(0).ReadOnly = True
            DataGridView1.AllowUserToResizeRows = False

            Dim dgv As New DataGridViewComboBoxColumn
            dgv.HeaderText = "Source Match"
            dgv.Name = "cmb"
            dgv.MaxDropDownItems = 50
            ' Every value put into column 1 must be one of these items, or the grid raises
            ' DataError, which this form cancels.
            dgv.Items.AddRange(m_ColList)
            dgv.DisplayStyle = DataGridViewComboBoxDisplayStyle.Nothing
            DataGridView1.Columns.Add(dgv)

            Dim i As Integer = DataGridView1.Rows.Add
            Dim row As DataGridViewRow = DataGridView1.Rows(i)
            row.Cells(0).Value = "LinkField"
            row.Cells(1).Value = "AutoGenerate"

            i = DataGridView1.Rows.Add
            row = DataGridView1.Rows(i)
            row.Cells(0).Value = "SearchField"
            row.Cells(1).Value = "None"

            ' y starts at 2 in the list rebuilt below, so prefill begins with its third entry.
            Dim y As Integer = 2
            Dim sText As String = ""
            'Add user columns first
            Dim g As New clsWorkFlows
            ' MUID_G is never prefilled, even when IsUserColumn accepts it.
            For Each s As String In m_ColList
                If s.ToUpper = "MUID_G" Then
                ElseIf g.IsUserColumn(s) = True Then
                    sText &= (s & ",")
                End If

            Next
            ' If no column is accepted, sText is empty and sCols becomes one empty string, so
            ' every row stays None.
            sText = sText.TrimEnd(",")
            sCols = sText.Split(",")

            ' sCols starts with None and AutoGenerate, so prefill starts at the first user column
            ' and runs to the last. Example: user columns A,B,C give SearchField = A, INFO1 = B,
            ' INFO2 = C; all later rows stay None.
            If y < sCols.Length Then
                row.Cells(1).Value = sCols(y)
                y += 1
            End If

            ' Each INFO row advances y even when its name is empty, so an empty entry leaves that
            ' row None and moves on.
            For x As Integer = 1 To 49
                i = DataGridView1.Rows.Add
                row = DataGridView1.Rows(i)
                row.Cells(0).Value = "INFO" & x.ToString
                row.Cells(1).Value = "None"
                If y < sCols.Length Then
                    If sCols(y) <> "" Then row.Cells(1).Value = sCols(y)
                End If
                y += 1
            Next

            DataGridView1.RowHeadersVisible = False
            ' Column 1 is widened to fill the grid's width, leaving 50 pixels free at the right.
            Dim icol As Single
            Dim ilen As Single
            icol = DataGridView1.Columns(0).Width
            icol += DataGridView1.Columns(1).Width
            ilen = DataGridView1.Width - icol
            DataGridView1.Columns(1).Width = CInt(DataGridView1.Columns(1).Width + ilen - 50)

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Resets the grid, previews, transformer and buttons, then runs the Connect routine for
    ''' m_Type. Build stays disabled unless that routine passes. Connect is enabled again even after
    ''' a failure so the user can retry.
    ''' </summary>
    Private Sub butConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butConnect.Click
        ShowWaitCursor(True)
        TabControl1.SelectedIndex = 0
        ' Val takes the leading number, so a blank or non-numeric limit gives 0. Any polygon or
        ' polyline with points is then excluded.
        m_FilterLimit = Val(txtLimit.Text)
        DataGridView2.DataSource = Nothing
        DataGridView3.DataSource = Nothing
        butBuild.Enabled = False
        butConnect.Enabled = False
        ' The transformer is cleared so a projection from the previous source cannot affect this
        ' analysis.
        m_Transformer = Nothing
        With DataGridView1
            .Rows.Clear()
            .Columns.Clear()
        End With
        Select Case m_Type
            Case "SHP"
                ConnectShp()
            Case "MDB"
                ConnectMdb()
            Case "CSV"
            Case "ODBC"
                ConnectODBC()
        End Select
        butConnect.Enabled = True
        ShowWaitCursor(False)
    End Sub

    ''' <summary>
    ''' Going straight into edit mode lets one click open the Source Match drop-down.
    ''' </summary>
    Private Sub DataGridView1_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellEnter
        If e.ColumnIndex = 1 Then
            DataGridView1.BeginEdit(True)
        End If
    End Sub

    ''' <summary>
    ''' Cancelling hides the default error dialog when a value is missing from the drop-down, for
    ''' example a restored field that the source no longer has.
    ''' </summary>
    Private Sub DataGridView1_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView1.DataError
        e.Cancel = True
    End Sub

    Private Sub DataGridView1_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles DataGridView1.RowsAdded
    End Sub

    Private Sub DataGridView1_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView1.SelectionChanged
    End Sub

    ''' <summary>
    ''' Checks the grid for duplicates, then saves the current settings to the .gse.go file for
    ''' m_Type. It deletes any old output, writes a new layer with the module writer, shows it, and
    ''' stamps the group into it. The result is copied to the web GeoSearchLayers folder. Build is
    ''' disabled at the end, so rebuilding needs another Connect.
    ''' </summary>
    Private Sub butBuild_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butBuild.Click
        butBuild.Enabled = False
        ShowWaitCursor(True)
        Try
            ' Output always goes to _GeoSearchLayers under g_RootData, and ".gse.xml" is added if
            ' the target text lacks it.
            Dim sTempGseXMLFile As String = g_RootData & "\_GeoSearchLayers\" & txtTarget.Text
            If sTempGseXMLFile.ToLower.EndsWith(".gse.xml") = False Then sTempGseXMLFile &= ".gse.xml"
            ' Row 0 (LinkField) is left out of the loop. The list is kept as "|a|b|" so a
            ' case-insensitive search for "|name|" matches whole names only. With "|A|B|", picking
            ' b again stops the build.
            Dim sFields As String = "|"
            For i As Integer = 1 To DataGridView1.Rows.Count - 1
                Select Case DataGridView1.Rows(i).Cells(1).Value.ToString.ToLower
                    Case "none", "autogenerate"
                    Case Else
                        If sFields.ToLower.Contains("|" & DataGridView1.Rows(i).Cells(1).Value.ToString.ToLower & "|") = False Then
                            sFields &= (DataGridView1.Rows(i).Cells(1).Value & "|")
                        Else
                            g_Form.ShowMessage2(False, "Duplicate found: " & DataGridView1.Rows(i).Cells(1).Value & vbCrLf & "Cannot Continue")
                            butBuild.Enabled = True
                            ShowWaitCursor(False)
                            Return
                        End If
                End Select
            Next

            ' After trimming, the names are split into s in grid order. If every row is None,
            ' sFields is empty and s holds a single empty string.
            sFields = sFields.TrimStart("|")
            sFields = sFields.TrimEnd("|")
            Dim s() As String = sFields.Split("|")
            Dim sMDB As String
            'Write Gse.go file
            If m_Type.ToLower = "mdb" Then
                sMDB = m_MDBSettings(0) & "." & m_MDBSettings(1) & ".gse.go"
                Dim sW As New IO.StreamWriter(sMDB)
                sW.Write(sFields & ";" & sTempGseXMLFile & ";" & DataGridView1.Rows(0).Cells(1).Value & ";" & m_XYFields(0) & ";" & m_XYFields(1) & ";" & txtGroup.Text)
                sW.Close()
                sW.Dispose()
                sW = Nothing
            ElseIf m_Type.ToLower = "shp" Then
                sMDB = txtSourceFile.Text & ".gse.go"
                Dim sW As New IO.StreamWriter(sMDB)
                sW.Write(sFields & ";" & sTempGseXMLFile & ";" & DataGridView1.Rows(0).Cells(1).Value & ";" & m_XYFields(0) & ";" & m_XYFields(1) & ";" & txtGroup.Text)
                sW.Close()
                sW.Dispose()
                sW = Nothing
            ElseIf m_Type.ToLower = "odbc" Then
                Dim sODBCFolder As String = CheckforSlash(g_RootData) & "common\odbclookup"
                CreateFolder(sODBCFolder)
                Dim sarr1() As String = m_MDBSettings(0).Split(";")

                ' The ODBC lookup path is derived as in ConnectODBC, and that file must already
                ' exist because its lines are read before one is replaced.
                sMDB = sODBCFolder & "\" & Mid(sarr1(0), 5) & "." & m_MDBSettings(1) & ".gse.go"
                Dim sArr() As String
                sArr = System.IO.File.ReadAllLines(sMDB)
                ' Only the line chosen in the layer dialog is replaced. It gets the filter as item
                ' 5 and the group as item 6, matching the layout ConnectODBC reads.
                sArr(m_ODBCIndex) = sFields & ";" & sTempGseXMLFile & ";" & DataGridView1.Rows(0).Cells(1).Value & ";" & m_XYFields(0) & ";" & m_XYFields(1) & ";" & m_MDBSettings(3) & ";" & txtGroup.Text
                System.IO.File.WriteAllLines(sMDB, sArr)
            End If


            ' The old output is deleted first, so a failed build does not leave the earlier layer
            ' under the same name.
            modGeoSyncGo.DeleteFile2(sTempGseXMLFile)
            'Build File
            Select Case m_Type.ToUpper
                Case "SHP"
                    ' Only the shapefile writer gets m_FilterLimit. The MDB and ODBC writers get
                    ' the exclusion list without it.
                    modGeoSyncGo.WriteShapetoXML(s, DataGridView1.Rows(0).Cells(1).Value, sTempGseXMLFile, m_Transformer, m_ExcludeList, m_FilterLimit)
                Case "MDB"
                    modGeoSyncGo.WriteGDBtoXML(s, m_MDBSettings(0), m_MDBSettings(1), CInt(m_MDBSettings(2)), DataGridView1.Rows(0).Cells(1).Value, sTempGseXMLFile, m_Transformer, m_ExcludeList)

                Case "CSV"
                Case "ODBC"
                    ' ODBC output uses the saved X/Y fields and the filter from slot 3. The other
                    ' added arguments are passed as empty strings and 0.
                    modGeoSyncGo.WriteODBCtoXML(s, m_MDBSettings(0), m_MDBSettings(1), CInt(m_MDBSettings(2)), DataGridView1.Rows(0).Cells(1).Value, sTempGseXMLFile, m_XYFields, m_ExcludeList, "", "", m_MDBSettings(3), "", 0)
            End Select
            ' The new XML is read back into a DataSet. Table 0 fills the result preview, and the
            ' first row of table 1 gets the group before the file is written again with its
            ' schema.
            Dim dt As DataSet = New DataSet

            dt.ReadXml(sTempGseXMLFile)
            Me.DataGridView3.DataSource = (dt.Tables(0))
            dt.Tables(1).Rows(0).Item("group") = txtGroup.Text
            dt.Tables(1).AcceptChanges()
            dt.WriteXml(sTempGseXMLFile, XmlWriteMode.WriteSchema)
            If System.IO.File.Exists(sTempGseXMLFile) = True Then
                Dim sFileName As String
                Dim sName As String
                Dim sFolder As String
                GetFileName(sTempGseXMLFile, sFileName, sFolder)
                ' The web copy keeps the same file name and overwrites any earlier copy.
                System.IO.File.Copy(sTempGseXMLFile, CheckforSlash(g_RootWebIDPath) & "GeoSearchLayers\" & sFileName, True)
            End If
            butBuild.Enabled = False
            ShowWaitCursor(False)
            MsgBox(sTempGseXMLFile & " created!")
        Catch ex As Exception
            MsgBox("Error: " & ex.Message)

        End Try
        butBuild.Enabled = False
        ShowWaitCursor(False)

    End Sub

    ''' <summary>
    ''' Sets fixed projection parameters and an ellipsoid, runs Forward on a fixed Lat/Lng pair and
    ''' writes the X,Y result to the debug output. No form state is used or changed.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim transformer As New clsEPSG9802

        With transformer
            .SetParameters(0.48578331, -1.72787596, 0.49538262, 0.52854388, 0, 2000000, "foot_us")
            .SetEllipsoid("Clarke_1866")


            .Lat = 0.49741884
            .Lng = -1.67551608
            .Forward()
            Debug.WriteLine(.X & "," & .Y)
        End With

    End Sub

    ''' <summary>
    ''' Rebuilds the exclusion grid each time the "exclude" tab is opened. Every entry is split at
    ''' its comma into the feature index (FID) and the reason, for example "12,640 Vertices" or
    ''' "3,XY = 0". Errors are ignored.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        Try
            If TabControl1.SelectedTab Is Nothing Then Return
            If TabControl1.SelectedTab.Name = "exclude" Then
                DataGridView4.Rows.Clear()
                DataGridView4.Columns.Clear()
                If Not m_ExcludeList Is Nothing Then
                    With DataGridView4
                        .Columns.Add("fid", "FID")
                        .Columns.Add("cnt", "Reason")

                        For Each s As String In m_ExcludeList
                            Dim sSplit() As String = s.Split(",")
                            .Rows(.Rows.Add).Cells(0).Value = sSplit(0)
                            .Rows(.Rows.Count - 1).Cells(1).Value = sSplit(1)
                        Next
                    End With
                End If
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Cancels display errors in the source preview grid, so cells it cannot format do not open
    ''' error dialogs.
    ''' </summary>
    Private Sub DataGridView2_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView2.DataError
        Try
            e.Cancel = True
        Catch ex As Exception
        End Try
    End Sub
End Class
