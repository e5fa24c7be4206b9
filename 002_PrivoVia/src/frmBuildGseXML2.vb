' Lets the user pick a spatial source (a shapefile, a table in an .mdb personal geodatabase, or an
' ODBC table), checks its features, maps its columns to output fields and writes a .gse.xml layer.
' The flow runs from cboSourceType (sets m_Type), to butBrowse (fills txtSourceFile with a path or
' a "MDB:table|path" or "ODBC:table|DSN=..." string), to butConnect, which dispatches to a
' Connect* routine. Each Connect* routine runs its Analyze* check, builds the mapping grid with
' CreateLookupGrid and restores saved .gse.go settings. butBuild then saves the settings and calls
' the matching writer. The routines share the m_* fields, so Connect must succeed before Build
' uses them.
Imports System.IO
Public Class frmBuildGseXML2

    ''' <summary>
    ''' Holds "SHP", "CSV", "MDB" or "ODBC" once a source type is chosen, and "" before that.
    ''' Browse, Connect and Build all branch on it.
    ''' </summary>
    Private m_Type As String = ""

    ''' <summary>
    ''' Source column names with "None" and "AutoGenerate" in front and all spaces removed. These
    ''' are the choices in the grid's combo column.
    ''' </summary>
    Private m_ColList() As String
    ''' <summary>
    ''' For MDB: (0) .mdb path, (1) table, (2) shape type as text. For ODBC: (0) connection string,
    ''' (1) table, (2) "1", (3) filter text, with slot 3 added by ReDim Preserve. Filled only after
    ''' a successful analysis and read back by butBuild.
    ''' </summary>
    Private m_MDBSettings(2) As String
    ''' <summary>
    ''' Entries have the form "featureIndex,reason". It stays Nothing when nothing is excluded, is
    ''' reset at the start of every Analyze* call and is passed on to the XML writers and the
    ''' exclude tab.
    ''' </summary>
    Private m_ExcludeList As List(Of String) = Nothing
    ''' <summary>
    ''' Projection read from a .prj file. It is cleared by every Connect click and set back to
    ''' Nothing when ReadProjection fails, so Nothing means coordinates are used as stored.
    ''' </summary>
    Private m_Transformer As clsEPSG9802
    ''' <summary>
    ''' Vertex limit for exclusion. butConnect overwrites it with Val(txtLimit.Text), so non-numeric
    ''' text gives 0.
    ''' </summary>
    Private m_FilterLimit As Double = 500
    ''' <summary>
    ''' X and Y column names picked for ODBC points, where "None" means no column. Browse clears
    ''' both so that a new source does not prefill old picks.
    ''' </summary>
    Private m_XYFields(1) As String
    ''' <summary>
    ''' Index of the line in the ODBC lookup file chosen in frmBuildODBC. butBuild rewrites exactly
    ''' that line.
    ''' </summary>
    Private m_ODBCIndex As Integer = 0
    ''' <summary>
    ''' Clearing Tag drops any earlier ODBC connection, so the next Browse opens the ODBC dialog
    ''' empty. An item matching no case leaves m_Type unchanged.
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
        butBrowse.Enabled = True
    End Sub

    ''' <summary>
    ''' Leaves txtSourceFile in the form each Connect routine parses. For SHP it holds the plain
    ''' .shp path. For MDB it holds "MDB:&lt;table&gt;|&lt;mdb path&gt;". For ODBC it holds
    ''' "ODBC:&lt;table&gt;|DSN=&lt;dsn&gt;", and Tag holds the ODBCConnection.
    ''' </summary>
    Private Sub butBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butBrowse.Click
        Dim aOpen As New OpenFileDialog
        Dim aODBC As New frmODBC : Dim aName As String : Dim aFolder As String

        txtFilter.Text = ""
        ReDim m_XYFields(1)
        m_XYFields(0) = ""
        m_XYFields(1) = ""
        Select Case m_Type

            Case "SHP"
                With aOpen
                    .Filter = "SHP files (*.shp)|*.shp"
                    .FilterIndex = 1
                    .Title = "Pick Source File"
                    .Multiselect = False
                End With

            Case "MDB"
                With aOpen
                    .Filter = "MDB files (*.mdb)|*.mdb"
                    .FilterIndex = 1
                    .Title = "Pick Source File"
                    .Multiselect = False
                End With

            Case "ODBC"
                Dim m_DSN As String = ""
                Dim aDataTable As DataTable = Nothing
                Dim aDataTable2 As DataTable = Nothing
                Dim m_UID As String = "" : Dim m_PWD As String = ""
                Dim aName2 As String = ""
                Dim aItem As ODBCConnection
                ' "User" is always entry 0, and the saved connections in g_ODBCList follow it.
                aODBC.ComboBox2.Items.Clear()
                aODBC.ComboBox2.Items.Add("User")

                For Each aItem In g_ODBCList
                    aODBC.ComboBox2.Items.Add(aItem.Name)
                Next
                aODBC.ComboBox2.SelectedIndex = 0

                ' Tag is set only after an earlier successful ODBC pick, so re-browsing prefills
                ' the dialog with that DSN, user and password.
                If txtSourceFile.Tag IsNot Nothing Then
                    aItem = txtSourceFile.Tag
                    aName2 = aItem.Name
                    m_DSN = aItem.DSN
                    m_UID = aItem.UID
                    m_PWD = aItem.PWD
                    aODBC.txtDSN.Text = m_DSN
                    aODBC.TextBox1.Text = m_UID
                    aODBC.TextBox2.Text = m_PWD
                    aODBC.ComboBox2.Text = aItem.Name
                End If

                aODBC.ShowDialog()
                If aODBC.Cancel = False Then
                    txtSourceFile.Text = ""
                    With aODBC
                        aItem.Name = .ComboBox2.Text
                        aItem.DSN = .txtDSN.Text
                        aItem.UID = .TextBox1.Text
                        aItem.PWD = .TextBox2.Text
                        ' Example: DSN "gis", UID "u", PWD "p" give "DSN=gis;UID=u;PWD=p;".
                        ' ConnectODBC later splits this on ";" and takes the DSN name from the
                        ' first piece.
                        aItem.CS = "DSN=" & aItem.DSN & ";UID=" & aItem.UID & ";PWD=" & aItem.PWD & ";"
                        txtSourceFile.Text = "DSN=" & aItem.DSN
                        txtSourceFile.Tag = aItem
                        m_DSN = aItem.CS

                        ' "Views" fills only aDataTable (the True call), "Tables" fills only
                        ' aDataTable2 (the False call), and any other choice fills both.
                        Select Case .ComboBox1.Text
                            Case "Views"
                                aDataTable = modGetOdbcCNSchema(m_DSN, "", True)
                            Case "Tables"
                                aDataTable2 = modGetOdbcCNSchema(m_DSN, "", False)
                            Case Else
                                aDataTable = modGetOdbcCNSchema(m_DSN, "", True)
                                aDataTable2 = modGetOdbcCNSchema(m_DSN, "", False)
                        End Select

                        Dim aTP As New frmPickTable
                        If Not aDataTable Is Nothing Then
                            For Each aRow As DataRow In aDataTable.Rows
                                ' Only the first list is filtered: rows whose schema is sys or
                                ' information_schema, in any letter case, are skipped. Every row
                                ' of aDataTable2 is listed.
                                If aRow.Item("table_schem").ToString.ToLower <> "sys" Then
                                    If aRow.Item("table_schem").ToString.ToLower <> "information_schema" Then
                                        aTP.ListBox1.Items.Add(aRow.Item("table_name"))
                                    End If
                                End If
                            Next
                        End If
                        If Not aDataTable2 Is Nothing Then
                            For Each aRow As DataRow In aDataTable2.Rows
                                aTP.ListBox1.Items.Add(aRow.Item("table_name"))
                            Next
                        End If

                        aTP.ShowDialog()
                        If aTP.Cancel = False Then
                            ' The "ODBC:" prefix is five characters long, so ConnectODBC reads the
                            ' table name with Mid from position 6.
                            txtSourceFile.Text = "ODBC:" & aTP.ListBox1.SelectedItem & "|" & txtSourceFile.Text
                            txtTarget.Enabled = True
                            txtTarget.Text = aTP.ListBox1.SelectedItem & ".gse.xml"
                            butConnect.Enabled = True
                        End If
                        aTP.Dispose() : aTP = Nothing
                    End With
                End If
                aOpen.Dispose() : aOpen = Nothing
                aODBC.Dispose() : aODBC = Nothing
                ' ODBC returns here, so the grid and report resets below and the file dialog are
                ' never reached for that type.
                Exit Sub
        End Select


        ' The form is reset before the dialog opens, so cancelling the dialog still leaves an
        ' empty source, no target and Connect disabled.
        txtSourceFile.Text = ""
        txtTarget.Text = ""
        lsvReport.Items.Clear()
        butConnect.Enabled = False
        butBuild.Enabled = False
        With DataGridView1
            .Rows.Clear()
            .Columns.Clear()
        End With
        DataGridView2.DataSource = Nothing
        DataGridView3.DataSource = Nothing

        If Not aOpen.ShowDialog = DialogResult.Cancel Then
            GetFileName(aOpen.FileName, aName, aFolder)

            If m_Type = "MDB" Then
                ' Column 2 of each row is taken as the table name. Names starting with DELTA or
                ' GDB are skipped, and only names ending in _SHAPE_INDEX are listed, uppercased
                ' and with the suffix removed. Example: "roads_Shape_Index" becomes "ROADS".
                Dim aList As DataTable = GetListofMDBTables(aOpen.FileName)
                Dim aTP As New frmPickTable
                If Not aList Is Nothing Then
                    For Each row In aList.Rows

                        If row(2).ToString.ToUpper.StartsWith("DELTA") Or row(2).ToString.ToUpper.StartsWith("GDB") Then
                        Else
                            If row(2).ToString.ToUpper.EndsWith("_SHAPE_INDEX") Then
                                aTP.ListBox1.Items.Add(row(2).ToString.ToUpper.Replace("_SHAPE_INDEX", ""))
                            End If
                        End If
                    Next
                End If
                aTP.ShowDialog()
                If aTP.Cancel = False Then
                    ' The "MDB:" prefix is four characters long, which is why ConnectMdb reads the
                    ' table with Mid from position 5.
                    txtSourceFile.Text = "MDB:" & aTP.ListBox1.SelectedItem & "|" & aOpen.FileName
                    txtTarget.Enabled = True
                    txtTarget.Text = aTP.ListBox1.SelectedItem & ".gse.xml"
                    butConnect.Enabled = True
                End If
                aTP.Dispose() : aTP = Nothing
            Else
                txtSourceFile.Text = aOpen.FileName
                txtTarget.Enabled = True
                txtTarget.Text = aName & ".gse.xml"
                butConnect.Enabled = True
            End If
        End If
        aOpen.Dispose() : aOpen = Nothing
    End Sub

    ''' <summary>
    ''' Checks the copies that ConnectShp placed in _Temp. It returns True only when every checked
    ''' coordinate, after the optional reverse projection, lies inside the lat/lng range. FeatureCnt
    ''' receives the DBF row count, and ColList receives the column captions with type tags. Any
    ''' exception is logged and gives False.
    ''' </summary>
    Private Function AnalyzeShp(ByRef FeatureCnt As Integer, ByRef ColList As String) As Boolean
        Dim m_Shpreader As System.IO.BinaryReader = Nothing
        Dim m_Path As String = g_RootData & "\_Temp\temp.shp"
        Dim m_Table As DataSet

        Try

        Dim m_Valid As Boolean = False
        Dim aCount As Integer = 0
        Dim m_Multi As Boolean = False
        Dim m_Latlng As Boolean = False
        Dim mArr() As Integer
        Dim isPoint As Boolean = False
        m_ExcludeList = Nothing
            Dim m_Attr As String
            Dim idx As Integer
            Dim fileShapeType As Integer
            Dim LocY As Double
            Dim LocX As Double
            Dim recShapeType As Integer
            Dim pType As String
            Dim doubletemp As Double
            Dim iFeature As Integer
            Dim numpts As Integer
            Dim numparts As Integer
            Dim aPart As Integer
            Dim firstPartCount As Integer
            Dim aTran As clsEPSG9802 = Nothing
            Dim aCords() As PointF

            ' Attributes come from the copied temp.dbf through ODBC. The table name "temp" matches
            ' the copied file name.
            m_Table = modGetOdbcDataSet(g_RootData & "\_Temp\temp.dbf", "select * from [temp]", "temp", "")
        If m_Table IsNot Nothing Then
            DataGridView2.DataSource = m_Table.Tables(0)
            If m_Transformer Is Nothing = False Then
                AddtoLog("Projection", "Valid Projection Found", "info")
                AddtoLog("PrjName", m_Transformer.PrjName, "info")
                aTran = m_Transformer
            End If
            ' This DBF row count also sets how many .shp records the loop below reads. If the .shp
            ' has fewer records, a read runs past the end and throws, which the Catch turns into
            ' False.
            FeatureCnt = m_Table.Tables(0).Rows.Count
            AddtoLog("Connection", "Successful: " & FeatureCnt.ToString & " Features", "info")

            AddtoLog("Attributes", m_Table.Tables(0).Columns.Count.ToString & " columns found", "info")

            m_Attr = ""
            ' Date columns get the tag "^(date)", Double and Int32 columns get "^(number)", and
            ' others are left bare. Example: "NAME, AREA^(number), BUILT^(date), ".
            For c As Integer = 0 To m_Table.Tables(0).Columns.Count - 1
                If m_Table.Tables(0).Columns.Item(c).DataType Is GetType(System.DateTime) Then
                    m_Attr &= m_Table.Tables(0).Columns.Item(c).Caption & "^(date), "
                ElseIf m_Table.Tables(0).Columns.Item(c).DataType Is GetType(System.Double) Then
                    m_Attr &= m_Table.Tables(0).Columns.Item(c).Caption & "^(number), "
                ElseIf m_Table.Tables(0).Columns.Item(c).DataType Is GetType(System.Int32) Then
                    m_Attr &= m_Table.Tables(0).Columns.Item(c).Caption & "^(number), "
                Else
                    m_Attr &= m_Table.Tables(0).Columns.Item(c).Caption & ", "
                End If

            Next
            m_Attr = m_Attr.TrimEnd(",")

            ColList = m_Attr
            AddtoLog("Attributes", m_Attr, "info")


            ' BinaryReader reads little-endian values, which suits the shape type, box and
            ' coordinate fields of the shapefile standard.
            m_Shpreader = New System.IO.BinaryReader(System.IO.File.OpenRead(m_Path))
            ' The first 32 header bytes hold file code, length and version. The shape type is the
            ' Int32 at byte 32, and skipping the 64-byte bounding box below reaches the first
            ' record at byte 100.
            m_Shpreader.ReadBytes(32)
            fileShapeType = m_Shpreader.ReadInt32
            ' 1 and 11 are point types, 5 is polygon and 3 is polyline. Any other type logs
            ' nothing, and the record loop reads nothing for it.
            Select Case fileShapeType
                Case 1, 11
                    AddtoLog("FeatureType", "Point", "info")
                Case 5
                    AddtoLog("FeatureType", "Polygon", "info")
                Case 3
                    AddtoLog("FeatureType", "Polyline", "info")
            End Select

            m_Shpreader.ReadBytes(64)
            For iFeature = 0 To FeatureCnt - 1
                If fileShapeType = 1 Or fileShapeType = 11 Then 'Point
                    ' Each record starts with an 8-byte header (record number and content length),
                    ' consumed here as one double. The Int32 read next into recShapeType is the
                    ' record's own shape type.
                    doubletemp = m_Shpreader.ReadDouble
                    recShapeType = m_Shpreader.ReadInt32
                    LocX = m_Shpreader.ReadDouble
                    LocY = m_Shpreader.ReadDouble
                    ' Reverse turns projected X/Y into Lng/Lat, so the range test below checks
                    ' degrees whenever a projection was read.
                    If aTran Is Nothing = False Then
                        aTran.X = LocX : aTran.Y = LocY
                        aTran.Reverse()
                        LocX = aTran.Lng
                        LocY = aTran.Lat
                    End If
                    ' Type 11 records carry Z and M after X and Y. The two extra doubles are
                    ' skipped to reach the next record.
                    If fileShapeType = 11 Then
                        doubletemp = m_Shpreader.ReadDouble
                        doubletemp = m_Shpreader.ReadDouble
                    End If
                    ' X outside ±360 or Y outside ±90 marks the source invalid. Example: an
                    ' unprojected state-plane X of 2000000 fails, while -87.6 passes.
                    If LocX < -360 Or LocX > 360 Then
                        m_Latlng = True
                    End If
                    If LocY < -90 Or LocY > 90 Then
                        m_Latlng = True
                    End If
                ElseIf fileShapeType = 5 Or fileShapeType = 3 Then
                    ' The 8-byte record header is read as one double here too, then the 32-byte
                    ' record box is skipped to reach the part and point counts.
                    pType = m_Shpreader.ReadDouble
                    recShapeType = m_Shpreader.ReadInt32
                    m_Shpreader.ReadBytes(32)
                    numparts = m_Shpreader.ReadInt32
                    numpts = m_Shpreader.ReadInt32
                    firstPartCount = numpts
                    ' Every part start index must be read to reach the points. firstPartCount ends as
                    ' the start of part 1, which is the vertex count of the first part; with one
                    ' part it stays numpts. Example: two parts starting at 0 and 120 with numpts
                    ' 200 give firstPartCount 120.
                    For idx = 0 To numparts - 1
                        aPart = m_Shpreader.ReadInt32
                        If idx = 1 Then firstPartCount = aPart
                    Next


                    If numparts > 1 Then
                        m_Multi = True
                    End If
                    ' A feature is excluded when its first part has more vertices than
                    ' m_FilterLimit or the whole shape has fewer than 2 points. Example: limit 500
                    ' and a first part of 620 add "7,620 Vertices" for feature 7.
                    If firstPartCount > m_FilterLimit Or numpts < 2 Then
                        If m_ExcludeList Is Nothing Then m_ExcludeList = New List(Of String)
                        m_ExcludeList.Add(iFeature.ToString & "," & firstPartCount.ToString & " Vertices")
                    End If

                    ' Every point is read so the stream stays aligned with the next record, but
                    ' only points of the first part are projected and checked.
                    For idx = 0 To numpts - 1
                        LocX = m_Shpreader.ReadDouble
                        LocY = m_Shpreader.ReadDouble

                        If idx < firstPartCount Then
                            If aTran Is Nothing = False Then
                                aTran.X = LocX : aTran.Y = LocY
                                aTran.Reverse()
                                LocX = aTran.Lng
                                LocY = aTran.Lat
                            End If

                            If LocX < -360 Or LocX > 360 Then
                                m_Latlng = True
                            End If
                            If LocY < -90 Or LocY > 90 Then
                                m_Latlng = True
                            End If

                            ' Each vertex with a zero X or Y adds its own entry, so one feature
                            ' can appear several times in the exclude list.
                            If LocX = 0 Or LocY = 0 Then
                                If m_ExcludeList Is Nothing Then m_ExcludeList = New List(Of String)
                                m_ExcludeList.Add(iFeature.ToString & ",XY = 0")
                            End If
                        End If

                    Next


                End If
            Next

            m_Shpreader.Close() : m_Shpreader.Dispose() : m_Shpreader = Nothing

            ' Only the range test decides the result. Multipart shapes and exclusions produce
            ' warnings only.
            m_Valid = Not m_Latlng
            If m_Multi = True Then
                AddtoLog("MultiParts Found", "These features will not draw properly", "warning")
            End If
            If m_Latlng = True Then
                AddtoLog("LatLngTest", "Failed: Coordinates outside expected range", "warning")
            Else
                AddtoLog("LatLngTest", "Passed: Coordinates within range", "info")
            End If

            If m_ExcludeList Is Nothing = False Then
                ' The count is the number of list entries, XY = 0 entries included, not the number
                ' of distinct features.
                AddtoLog("Features Excluded", m_ExcludeList.Count.ToString & " - Features with more than 500 vertices", "warning")
            End If
        Else
            AddtoLog("Connection", "Failed", "info")
        End If


            Return m_Valid
        Catch ex As Exception

            ' Closing the reader here releases temp.shp, so the next ConnectShp can overwrite it.
            If m_Shpreader Is Nothing = False Then m_Shpreader.Close() : m_Shpreader.Dispose() : m_Shpreader = Nothing
            AddtoLog("Error", ex.Message, "warning")
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Same check as AnalyzeShp, but the geometry comes from the "shape" column of argTable in
    ''' argMDB, decoded by ReadPointShape or ReadShape. argShapeType selects the point or
    ''' line/polygon branch. Exclusions use zero-based row indexes.
    ''' </summary>
    Private Function AnalyzeMDB(ByVal argMDB As String, ByVal argTable As String, ByVal argShapeType As Integer, ByRef FeatureCnt As Integer, ByRef ColList As String) As Boolean
        Dim m_Path As String
        Dim m_Table As DataSet
        Try
            m_ExcludeList = Nothing
            m_Path = g_RootData & "\_Temp\temp.shp"
            Dim m_Valid As Boolean = False
            Dim aCount As Integer = 0
            Dim m_Multi As Boolean = False
            Dim m_Latlng As Boolean = False
            Dim mArr() As Integer
            Dim isPoint As Boolean = False
            Dim aTran As clsEPSG9802 = Nothing
            ' The table name is put into the SQL as given, with no brackets.
            m_Table = modGetOdbcDataSet(argMDB, "select * from " & argTable, argTable, "")
            If m_Table IsNot Nothing Then
                DataGridView2.DataSource = m_Table.Tables(0)
                If m_Transformer Is Nothing = False Then
                    AddtoLog("Projection", "Valid Projection Found", "info")
                    AddtoLog("PrjName", m_Transformer.PrjName, "info")
                    aTran = m_Transformer
                End If
                FeatureCnt = m_Table.Tables(0).Rows.Count
                AddtoLog("Connection", "Successful: " & FeatureCnt.ToString & " Features", "info")

                AddtoLog("Attributes", m_Table.Tables(0).Columns.Count.ToString & " columns found", "info")

                Dim m_Attr As String = ""
                For c As Integer = 0 To m_Table.Tables(0).Columns.Count - 1
                    ' Unlike the shapefile path, no type tags are added to the captions.
                    m_Attr &= m_Table.Tables(0).Columns.Item(c).Caption & ", "
                Next
                m_Attr = m_Attr.TrimEnd(",")
                ColList = m_Attr
                AddtoLog("Attributes", m_Attr, "info")

                Select Case argShapeType
                    Case 1, 11
                        AddtoLog("FeatureType", "Point", "info")
                    Case 5
                        AddtoLog("FeatureType", "Polygon", "info")
                    Case 3
                        AddtoLog("FeatureType", "Polyline", "info")
                End Select

                Dim aCords() As PointF
                Dim FeatureX As Double
                Dim FeatureY As Double
                Dim LayerCount As Integer = 0

                ' The reader walks the rows already loaded into the DataSet, so no second query
                ' runs.
                Dim r As DataTableReader = m_Table.Tables(0).CreateDataReader
                While r.Read
                    If argShapeType = 1 Or argShapeType = 11 Then
                        Dim mData() As Byte = r("shape")

                        ReadPointShape(mData, argShapeType, FeatureX, FeatureY)
                        If aTran Is Nothing = False Then
                            aTran.X = FeatureX : aTran.Y = FeatureY
                            aTran.Reverse()
                            FeatureX = aTran.Lng
                            FeatureY = aTran.Lat
                        End If
                        If FeatureX < -360 Or FeatureX > 360 Then
                            m_Latlng = True
                        End If
                        If FeatureY < -90 Or FeatureY > 90 Then
                            m_Latlng = True
                        End If


                    ElseIf argShapeType = 5 Or argShapeType = 3 Then
                        Dim mData() As Byte = r("shape")

                        aCords = ReadShape(mData)

                        ' The vertex count here is the length of the whole array that ReadShape
                        ' returns, compared against m_FilterLimit.
                        If aCords.Length > m_FilterLimit Or aCords.Length < 2 Then
                            If m_ExcludeList Is Nothing Then m_ExcludeList = New List(Of String)
                            m_ExcludeList.Add(LayerCount.ToString & "," & aCords.Length.ToString & " Vertices")
                        End If

                        ' Every vertex is projected and range-checked here, not just those of a
                        ' first part.
                        For i As Integer = 0 To aCords.Length - 1
                            FeatureX = aCords(i).X
                            FeatureY = aCords(i).Y

                            If aTran Is Nothing = False Then
                                aTran.X = FeatureX : aTran.Y = FeatureY
                                aTran.Reverse()
                                FeatureX = aTran.Lng
                                FeatureY = aTran.Lat
                            End If

                            If FeatureX < -360 Or FeatureX > 360 Then
                                m_Latlng = True
                            End If
                            If FeatureY < -90 Or FeatureY > 90 Then
                                m_Latlng = True
                            End If
                        Next

                    End If
                    LayerCount += 1
                End While




                m_Valid = Not m_Latlng
                If m_Multi = True Then
                    AddtoLog("MultiParts Found", "These features will not draw properly", "warning")
                End If
                If m_Latlng = True Then
                    AddtoLog("LatLngTest", "Failed: Coordinates outside expected range", "warning")
                Else
                    AddtoLog("LatLngTest", "Passed: Coordinates within range", "info")
                End If
            Else
                AddtoLog("Connection", "Failed", "info")
            End If


            Return m_Valid
        Catch ex As Exception
            AddtoLog("Error", ex.Message, "warning")
            Return False
        End Try

    End Function

    ''' <summary>
    ''' argMDB carries the ODBC connection string. The user picks the X and Y columns in frmSetXY,
    ''' with earlier picks preselected. Only point rows are checked, and polygon or polyline rows
    ''' are read but not tested.
    ''' </summary>
    Private Function AnalyzeODBC(ByVal argMDB As String, ByVal argTable As String, ByVal argShapeType As Integer, ByRef FeatureCnt As Integer, ByRef ColList As String) As Boolean

        Dim m_Table As DataSet
        Try
            m_ExcludeList = Nothing
            Dim m_Valid As Boolean = False
            Dim m_Multi As Boolean = False
            Dim m_Latlng As Boolean = False
            Dim mArr() As Integer
            Dim isPoint As Boolean = False
            Dim FeatureX As Double
            Dim FeatureY As Double
            Dim aTran As clsEPSG9802 = Nothing
            m_Table = modGetOdbcDataSet(argMDB, "select * from " & argTable, argTable, "")
            If m_Table IsNot Nothing Then
                DataGridView2.DataSource = m_Table.Tables(0)
                FeatureCnt = m_Table.Tables(0).Rows.Count
                AddtoLog("Connection", "Successful: " & FeatureCnt.ToString & " Features", "info")

                AddtoLog("Attributes", m_Table.Tables(0).Columns.Count.ToString & " columns found", "info")

                Dim m_Attr As String = ""
                For c As Integer = 0 To m_Table.Tables(0).Columns.Count - 1
                    m_Attr &= m_Table.Tables(0).Columns.Item(c).Caption & ", "
                Next
                m_Attr = m_Attr.TrimEnd(",")
                ColList = m_Attr
                AddtoLog("Attributes", m_Attr, "info")

                Dim aFrm As New frmSetXY
                aFrm.ComboBox1.Items.Add("None")
                aFrm.ComboBox2.Items.Add("None")
                ' Each caption is trimmed, so both combos list "None" followed by the column
                ' names.
                Dim aArr() As String = ColList.Split(",")
                For Each aCol As String In aArr
                    aFrm.ComboBox1.Items.Add(aCol.Trim)
                    aFrm.ComboBox2.Items.Add(aCol.Trim)
                Next
                aFrm.ComboBox1.SelectedIndex = 0
                aFrm.ComboBox2.SelectedIndex = 0
                If m_XYFields Is Nothing = False Then
                    If m_XYFields(0) <> "" Then
                        aFrm.ComboBox1.Text = m_XYFields(0)
                    End If
                    If m_XYFields(1) <> "" Then
                        aFrm.ComboBox2.Text = m_XYFields(1)
                    End If
                End If
                ' The dialog's result is not checked: whatever the two combos show when it closes
                ' becomes the X and Y fields.
                aFrm.ShowDialog()
                m_XYFields(0) = aFrm.ComboBox1.Text
                m_XYFields(1) = aFrm.ComboBox2.Text
                aFrm.Dispose() : aFrm = Nothing
                AddtoLog("X Field", m_XYFields(0), "info")
                AddtoLog("Y Field", m_XYFields(1), "info")
                Select Case argShapeType
                    Case 1, 11
                        AddtoLog("FeatureType", "Point", "info")
                    Case 5
                        AddtoLog("FeatureType", "Polygon", "info")
                    Case 3
                        AddtoLog("FeatureType", "Polyline", "info")
                End Select

                Dim r As DataTableReader = m_Table.Tables(0).CreateDataReader
                Dim aCTR As Integer = 0
                While r.Read
                    ' aCTR is one-based, so exclusion entries from this routine start at 1, while
                    ' the shapefile and MDB routines start at 0.
                    aCTR += 1
                    If argShapeType = 1 Or argShapeType = 11 Then
                        ' The -999999 default fails the range test. A "None" field or a null value
                        ' therefore makes the whole source invalid, without adding an XY = 0
                        ' entry.
                        FeatureX = -999999
                        FeatureY = -999999
                        If m_XYFields(0) <> "None" Then
                            If IsDBNull(r(m_XYFields(0))) = False Then
                                ' Val keeps only a leading number, so text such as "abc" gives 0
                                ' and is then listed as XY = 0.
                                FeatureX = Val(r(m_XYFields(0)))
                            End If
                        End If
                        If m_XYFields(1) <> "None" Then
                            If IsDBNull(r(m_XYFields(1))) = False Then
                                FeatureY = Val(r(m_XYFields(1)))
                            End If
                        End If

                        If FeatureX < -360 Or FeatureX > 360 Then
                            m_Latlng = True
                        End If
                        If FeatureY < -90 Or FeatureY > 90 Then
                            m_Latlng = True
                        End If
                        If FeatureX = 0 Or FeatureY = 0 Then
                            If m_ExcludeList Is Nothing Then m_ExcludeList = New List(Of String)
                            m_ExcludeList.Add(aCTR.ToString & ",XY = 0")
                        End If

                    ElseIf argShapeType = 5 Or argShapeType = 3 Then
                        'not supported
                    End If
                End While
                aCTR = 0
                m_Valid = Not m_Latlng
                If m_Multi = True Then
                    AddtoLog("MultiParts Found", "These features will not draw properly", "warning")
                End If
                If m_Latlng = True Then
                    AddtoLog("LatLngTest", "Failed: Coordinates outside expected range", "warning")
                Else
                    AddtoLog("LatLngTest", "Passed: Coordinates within range", "info")
                End If
            Else
                AddtoLog("Connection", "Failed", "info")
            End If


            Return m_Valid
        Catch ex As Exception
            AddtoLog("Error", ex.Message, "warning")
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Inserting at index 0 puts the newest message at the top. The icon key ("info", "warning",
    ''' "pass" or "failed") selects an image from the list view's image list.
    ''' </summary>
    Private Sub AddtoLog(ByVal argMsg As String, ByVal argDesc As String, ByVal argIcon As String)
        Dim aItem As New ListViewItem
        aItem.Text = argMsg
        lsvReport.Items.Insert(0, aItem)
        aItem.SubItems.Add(argDesc)
        aItem.ImageKey = argIcon
    End Sub
    ''' <summary>
    ''' Copies the shapefile's .shp and .dbf into _Temp as temp.*, because AnalyzeShp reads only
    ''' those copies. It loads an optional .prj, then on success builds the grid and offers to
    ''' restore saved settings.
    ''' </summary>
    Private Sub ConnectShp()
        Dim FeatureCnt As Integer
        Try
            Dim ColList As String = Nothing
            butBuild.Enabled = False
            CreateFolder(g_RootData & "\_Temp")

            Dim aArr As Boolean
            lsvReport.Items.Clear()
            lsvReport.GridLines = True
            File.Copy(txtSourceFile.Text, g_RootData & "\_Temp\temp.shp", True)
            ' Substring drops the last three characters, which swaps the extension:
            ' "C:\d\roads.shp" becomes "C:\d\roads.dbf".
            File.Copy(txtSourceFile.Text.Substring(0, txtSourceFile.Text.Length - 3) & "dbf", g_RootData & "\_Temp\temp.dbf", True)
            If File.Exists(txtSourceFile.Text.Substring(0, txtSourceFile.Text.Length - 3) & "prj") Then
                m_Transformer = New clsEPSG9802
                With m_Transformer
                    ' A .prj that ReadProjection rejects leaves no transformer, so coordinates are
                    ' range-checked as stored.
                    If .ReadProjection(txtSourceFile.Text.Substring(0, txtSourceFile.Text.Length - 3) & "prj") = False Then
                        m_Transformer = Nothing
                    End If
                End With
            End If

            aArr = AnalyzeShp(FeatureCnt, ColList)

            If aArr = True Then
                AddtoLog("Passed", "", "pass")
                CreateLookupGrid(ColList)
                butBuild.Enabled = True

                ' Settings live next to the source as "<path>.gse.go", for example
                ' "roads.shp.gse.go". The line is written by butBuild as
                ' fields;output;link;X;Y;group.
                If File.Exists(txtSourceFile.Text & ".gse.go") Then
                    If MsgBox("Saved configuration found. Do you want to use these settings?", MsgBoxStyle.YesNo, "GeoSync GO") = MsgBoxResult.Yes Then
                        Dim r As New StreamReader(txtSourceFile.Text & ".gse.go")
                        Dim m_Str As String = r.ReadToEnd
                        r.Close() : r.Dispose() : r = Nothing
                        Dim aStr2() As String = m_Str.Split(";")
                        Dim aName As String : Dim aFolder As String
                        GetFileName(aStr2(1), aName, aFolder)
                        txtTarget.Text = aName
                        If aStr2.Length > 5 Then
                            txtGroup.Text = aStr2(5)
                        Else
                            txtGroup.Text = ""
                        End If

                        ' Row 0 (LinkField) takes the saved link field. Rows 1 and up are reset to
                        ' None, then filled in order from the "|"-joined list. Example:
                        ' "NAME|TYPE" sets SearchField to NAME and INFO1 to TYPE.
                        DataGridView1.Rows(0).Cells(1).Value = aStr2(2)
                        aStr2 = aStr2(0).Split("|")
                        For rw As Integer = 1 To DataGridView1.Rows.Count - 1
                            DataGridView1.Rows(rw).Cells(1).Value = "None"
                        Next
                        For n As Integer = 0 To aStr2.Length - 1
                            DataGridView1.Rows(n + 1).Cells(1).Value = aStr2(n)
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
    ''' Parses the "MDB:&lt;table&gt;|&lt;path&gt;" source. It requires a stored projection, writes
    ''' it to tmp.prj for ReadProjection, then analyzes the table and restores saved settings the
    ''' same way as the shapefile path.
    ''' </summary>
    Private Sub ConnectMdb()
        Dim FeatureCnt As Integer
        Try
            Dim ColList As String = Nothing : Dim mSource As String = "" : Dim mTable = ""
            Dim aIndex As Integer : Dim aPrj As String
            lsvReport.Items.Clear()
            lsvReport.GridLines = True
            butBuild.Enabled = False

            Dim pArr() As String = txtSourceFile.Text.Split("|")
            mSource = pArr(1) : mTable = Mid(pArr(0), 5)
            aIndex = 0
            ' aIndex is filled by this call and then passed to AnalyzeMDB and the writer as the
            ' shape type.
            aPrj = GetProjectionMDBTable(mSource, mTable, aIndex)
            ' An empty projection stops the MDB path, whereas a shapefile without a .prj is still
            ' analyzed.
            If aPrj = "" Then
                AddtoLog("Failed", "No Projection Found", "failed")
                DataGridView1.Columns.Clear()
            Else
                CreateFolder(g_RootData & "\_Temp")
                ' ReadProjection takes a file path, so the projection text is first written to
                ' tmp.prj.
                Dim aFile As New StreamWriter(g_RootData & "\_Temp\tmp.prj")
                aFile.Write(aPrj)
                aFile.Close()
                m_Transformer = New clsEPSG9802
                With m_Transformer
                    If .ReadProjection(g_RootData & "\_Temp\tmp.prj") = False Then
                        m_Transformer = Nothing
                    End If
                End With
                ' The settings are cleared first and filled only on success, so a failed connect
                ' leaves nothing stale for Build.
                ReDim m_MDBSettings(2)
                Dim aArr As Boolean = AnalyzeMDB(mSource, mTable, aIndex, FeatureCnt, ColList)


                If aArr = True Then
                    m_MDBSettings(0) = mSource
                    m_MDBSettings(1) = mTable
                    m_MDBSettings(2) = aIndex.ToString
                    AddtoLog("Passed", "", "pass")
                    CreateLookupGrid(ColList)
                    butBuild.Enabled = True

                    ' The settings file is named "<mdb path>.<table>.gse.go", for example
                    ' "C:\d\city.mdb.ROADS.gse.go".
                    If File.Exists(m_MDBSettings(0) & "." & m_MDBSettings(1) & ".gse.go") Then
                        If MsgBox("Saved configuration found. Do you want to use these settings?", MsgBoxStyle.YesNo, "GeoSync GO") = MsgBoxResult.Yes Then
                            Dim r As New StreamReader(m_MDBSettings(0) & "." & m_MDBSettings(1) & ".gse.go")
                            Dim m_Str As String = r.ReadToEnd
                            r.Close() : r.Dispose() : r = Nothing
                            Dim aStr2() As String = m_Str.Split(";")
                            Dim aName As String : Dim aFolder As String
                            GetFileName(aStr2(1), aName, aFolder)
                            txtTarget.Text = aName
                            If aStr2.Length > 5 Then txtGroup.Text = aStr2(5) Else txtGroup.Text = ""
                            DataGridView1.Rows(0).Cells(1).Value = aStr2(2)
                            aStr2 = aStr2(0).Split("|")
                            For rw As Integer = 1 To DataGridView1.Rows.Count - 1
                                DataGridView1.Rows(rw).Cells(1).Value = "None"
                            Next
                            For n As Integer = 0 To aStr2.Length - 1
                                DataGridView1.Rows(n + 1).Cells(1).Value = aStr2(n)
                            Next
                        End If
                    End If
                Else
                    AddtoLog("Failed", "", "failed")
                    DataGridView1.Columns.Clear()
                End If
            End If


        Catch ex As Exception
            AddtoLog("Error", ex.Message, "failed")

        End Try

    End Sub

    ''' <summary>
    ''' Analyzes the chosen ODBC table as points, then loads its lookup file from common\odbclookup,
    ''' which holds one line per output layer. The user picks and edits a layer in frmBuildODBC,
    ''' every line is written back, and the chosen line fills target, filter, group and grid.
    ''' </summary>
    Private Sub ConnectODBC()
        Dim FeatureCnt As Integer
        Try
            Dim ColList As String = Nothing : Dim mSource As String = "" : Dim mTable = ""
            Dim aIndex As Integer
            lsvReport.Items.Clear()
            lsvReport.GridLines = True
            butBuild.Enabled = False

            Dim pArr() As String = txtSourceFile.Text.Split("|")

            Dim aItem As ODBCConnection = txtSourceFile.Tag
            Dim aName As String = "" : Dim aFolder As String = ""
            ' The "ODBC:" prefix is five characters long, so Mid from position 6 gives the table
            ' name.
            mTable = Mid(pArr(0), 6)
            aIndex = 1

            Dim aName2 As String = "GeoGraphic"

            ReDim m_MDBSettings(2)

            aIndex = 1
            Dim aArr As Boolean = AnalyzeODBC(aItem.CS, mTable, aIndex, FeatureCnt, ColList)


            If aArr = True Then
                m_MDBSettings(0) = aItem.CS
                m_MDBSettings(1) = mTable
                m_MDBSettings(2) = aIndex.ToString
                ' ReDim Preserve keeps slots 0 to 2 and adds slot 3 for the filter text.
                ReDim Preserve m_MDBSettings(3)
                m_MDBSettings(3) = ""
                AddtoLog("Passed", "", "pass")
                CreateLookupGrid(ColList)
                butBuild.Enabled = True
                Dim aSource() As String = m_MDBSettings(0).Split(";")
                Dim aLookupFile As String = ""
                aLookupFile = CheckforSlash(g_RootData) & "common\odbclookup\"
                CreateFolder(CheckforSlash(g_RootData) & "common\odbclookup")

                ' The first piece of the connection string is "DSN=name", and Mid from position 5
                ' gives "name". The file is then "...\common\odbclookup\name.PARCELS.gse.go".
                aLookupFile = aLookupFile & Mid(aSource(0), 5) & "." & m_MDBSettings(1) & ".gse.go"

                Dim aOdbc As New frmBuildODBC
                Dim aItem2 As ListViewItem
                ' With no lookup file, one default row "<table>.gse.xml" is offered with an empty
                ' filter and no fields, and its Tag stays Nothing.
                If File.Exists(aLookupFile) = False Then
                    aItem2 = aOdbc.ListView1.Items.Add(m_MDBSettings(1) & ".gse.xml")
                    aItem2.SubItems.Add("")
                    aItem2.SubItems.Add("")
                Else
                    Dim fileList() As String = File.ReadAllLines(aLookupFile)

                    ' Saved line fields are (0) mapped fields, (1) output path, (5) filter and (6)
                    ' group. The list shows name, filter in SubItems(1) and fields in SubItems(2),
                    ' and Tag keeps the split line for the link and group recovery below.
                    For Each afile2 In fileList
                        Dim aList() As String = afile2.Split(";")
                        GetFileName(aList(1), aName, aFolder)

                        If aList.Length > 5 Then
                            aItem2 = aOdbc.ListView1.Items.Add(aName)
                            aItem2.SubItems.Add(aList(5))
                            aItem2.SubItems.Add(aList(0))
                        Else
                            aItem2 = aOdbc.ListView1.Items.Add(aName)
                            aItem2.SubItems.Add("")
                            aItem2.SubItems.Add(aList(0))
                        End If
                        aItem2.Tag = aList
                    Next
                End If

                aOdbc.ShowDialog()


                ' The dialog's result is not checked: whatever rows the list holds after it closes
                ' are written back. An empty list makes aStr empty, and aStr(0) below then throws
                ' into the Catch.
                Dim aStr(aOdbc.ListView1.Items.Count - 1) As String
                For i As Integer = 0 To aOdbc.ListView1.Items.Count - 1
                    With aOdbc.ListView1
                        ' Line layout: mapped fields;output path;link field;X field;Y field;filter;
                        ' group. New lines get MUID_G and no group; saved lines keep theirs.
                        Dim aLink As String = "MUID_G" : Dim aGroup As String = ""
                        If TypeOf .Items(i).Tag Is String() Then
                            Dim aOld() As String = DirectCast(.Items(i).Tag, String())
                            If aOld.Length > 2 Then aLink = aOld(2)
                            If aOld.Length > 6 Then aGroup = ";" & aOld(6)
                        End If
                        aStr(i) = .Items(i).SubItems(2).Text & ";" & CheckforSlash(g_RootData) & "_GeoSearchLayers\" & .Items(i).Text & ";" & aLink & ";" & m_XYFields(0) & ";" & m_XYFields(1) & ";" & .Items(i).SubItems(1).Text & aGroup
                    End With
                Next
                File.WriteAllLines(aLookupFile, aStr)

                ' With no selection, the first line is used and m_ODBCIndex stays 0.
                Dim aArr3() As String = aStr(0).Split(";")
                m_ODBCIndex = 0
                If aOdbc.ListView1.SelectedItems.Count > 0 Then
                    aArr3 = aStr(aOdbc.ListView1.SelectedItems(0).Index).Split(";")
                    m_ODBCIndex = aOdbc.ListView1.SelectedItems(0).Index
                End If
                ' The chosen row's filter is kept in m_MDBSettings(3), which butBuild passes to
                ' WriteODBCtoXML and saves into the lookup line.
                m_MDBSettings(3) = aOdbc.ListView1.Items(m_ODBCIndex).SubItems(1).Text
                GetFileName(aArr3(1), aName, aFolder)
                txtTarget.Text = aName
                txtFilter.Text = m_MDBSettings(3)
                ' In these lines the group is at index 6 because the filter takes index 5, unlike
                ' the five-field .gse.go files of the SHP and MDB paths.
                If aArr3.Length > 6 Then txtGroup.Text = aArr3(6)
                DataGridView1.Rows(0).Cells(1).Value = aArr3(2)
                aArr3 = aArr3(0).Split("|")
                For n As Integer = 0 To aArr3.Length - 1
                    ' Empty mapped names are skipped, so those rows keep the values
                    ' CreateLookupGrid gave them.
                    If aArr3(n) <> "" Then
                        DataGridView1.Rows(n + 1).Cells(1).Value = aArr3(n)
                    End If
                Next

                aOdbc.Dispose() : aOdbc = Nothing
            Else
                AddtoLog("Failed", "", "failed")
                DataGridView1.Columns.Clear()
            End If

        Catch ex As Exception
            AddtoLog("Error", ex.Message, "failed")

        End Try

    End Sub

    ''' <summary>
    ''' Builds 51 rows: LinkField (AutoGenerate), SearchField and INFO1 to INFO49, each mapped
    ''' through a combo of m_ColList. It pre-fills the rows from user columns per
    ''' clsWorkFlows.IsUserColumn, excluding MUID_G. Any error is swallowed and leaves the grid as
    ''' far as it got.
    ''' </summary>
    Private Sub CreateLookupGrid(ByVal argList As String)
        Try
            argList = "None, AutoGenerate," & argList
            ' All spaces are removed, including those inside column names: "ROAD NAME" becomes
            ' "ROADNAME".
            argList = argList.Replace(" ", "")
            Dim aArr() As String = argList.Split(",")
            m_ColList = aArr
            DataGridView1.Rows.Clear()
            DataGridView1.Columns.Clear()
            DataGridView1.Columns.Add("Fields", "Fields")
            DataGridView1.Columns(0).ReadOnly = True
            DataGridView1.AllowUserToResizeRows = False
            Dim aCol As New DataGridViewComboBoxColumn
            With aCol


                .HeaderText = "Source Match"
                .Name = "cmb"

                .MaxDropDownItems = 50
                ' Cell values outside these items raise DataError, which DataGridView1_DataError
                ' cancels.
                .Items.AddRange(m_ColList)
                ' No drop-down button is drawn until a cell is edited, and CellEnter starts
                ' editing at once.
                .DisplayStyle = DataGridViewComboBoxDisplayStyle.Nothing
            End With

            DataGridView1.Columns.Add(aCol)
            Dim lRow As Integer = DataGridView1.Rows.Add
            Dim aRow As DataGridViewRow = DataGridView1.Rows(lRow)
            aRow.Cells(0).Value = "LinkField"
            aRow.Cells(1).Value = "AutoGenerate"

            lRow = DataGridView1.Rows.Add
            aRow = DataGridView1.Rows(lRow)
            aRow.Cells(0).Value = "SearchField"
            aRow.Cells(1).Value = "None"

            Dim m_Search As Integer = 2

            Dim infoList As String = ""
            Dim aWork As New clsWorkFlows
            For Each aCol2 In m_ColList
                If aCol2.ToUpper = "MUID_G" Then
                Else
                    If aWork.IsUserColumn(aCol2) Then
                        infoList &= aCol2 & ","
                    End If
                End If

            Next
            infoList = infoList.TrimEnd(",")

            aArr = infoList.Split(",")
            ' Pre-fill starts at index 2 of the filtered list. Example: [A,B,C,D,E] gives
            ' SearchField C, INFO1 D, INFO2 E, and INFO3 onward None.
            If m_Search < aArr.Length Then
                aRow.Cells(1).Value = aArr(m_Search)
                m_Search += 1
            End If


            For r As Integer = 1 To 49
                lRow = DataGridView1.Rows.Add
                aRow = DataGridView1.Rows(lRow)
                aRow.Cells(0).Value = "INFO" & r.ToString
                aRow.Cells(1).Value = "None"
                If m_Search < aArr.Length Then
                    If aArr(m_Search) <> "" Then
                        aRow.Cells(1).Value = aArr(m_Search)
                    End If
                End If
                m_Search += 1
            Next

            DataGridView1.RowHeadersVisible = False

            ' Column 1 is widened to fill the grid less 50 pixels. Example: a 600-wide grid with
            ' two 100-wide columns gives column 1 a width of 100 + 400 - 50 = 450.
            Dim w As Single = DataGridView1.Columns(0).Width
            w += DataGridView1.Columns(1).Width

            Dim gridWidth As Single = DataGridView1.Width - w

            DataGridView1.Columns(1).Width = DataGridView1.Columns(1).Width + gridWidth - 50

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Reads the vertex limit before analysis because the Analyze routines use it. It clears the
    ''' projection, previews and grid, so nothing carries over from an earlier source. Connect is
    ''' disabled only while the routine runs, and CSV does nothing here.
    ''' </summary>
    Private Sub butConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butConnect.Click
        ShowWaitCursor(True)
        TabControl1.SelectedIndex = 0
        m_FilterLimit = Val(txtLimit.Text)
        DataGridView2.DataSource = Nothing
        DataGridView3.DataSource = Nothing
        butBuild.Enabled = False
        butConnect.Enabled = False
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
    ''' Starting the edit on entry opens the column-1 combo with a single click, with its text
    ''' selected.
    ''' </summary>
    Private Sub DataGridView1_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellEnter
        If e.ColumnIndex = 1 Then
            DataGridView1.BeginEdit(True)
        End If

    End Sub
    ''' <summary>
    ''' Handling this event stops the grid's default error dialog for combo values not in the item
    ''' list, such as restored settings naming a missing column.
    ''' </summary>
    Private Sub DataGridView1_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView1.DataError
        e.Cancel = True
    End Sub
    Private Sub DataGridView1_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles DataGridView1.RowsAdded


    End Sub
    Private Sub DataGridView1_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView1.SelectionChanged


    End Sub

    ''' <summary>
    ''' Collects the mapped source columns, rejects duplicates and saves the settings line for the
    ''' source type. It then writes the XML, sets its group, re-saves it with schema and copies it
    ''' to the web folder. Build is left disabled afterwards, so Connect must run again.
    ''' </summary>
    Private Sub butBuild_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butBuild.Click
        butBuild.Enabled = False
        Dim aOutput As String = g_RootData & "\_GeoSearchLayers\" & txtTarget.Text
        Dim aList As String() : Dim aCmd As String
        ShowWaitCursor(True)
        Try



        If aOutput.ToLower.EndsWith(".gse.xml") = False Then
            aOutput &= ".gse.xml"
        End If

        ' Keeping "|" at both ends lets Contains("|name|") match whole names only, compared in
        ' lower case. Example: "|NAME|TYPE|" already contains "|type|", so a second TYPE row is
        ' rejected.
        aCmd = "|"

        ' Row 0 (LinkField) is left out here and passed to the writers separately. A cell with no
        ' value makes ToString throw into the Catch.
        For rw As Integer = 1 To DataGridView1.Rows.Count - 1
            Dim aName As String = DataGridView1.Rows(rw).Cells(1).Value.ToString.ToLower
            If aName = "none" OrElse aName = "autogenerate" Then
            Else
                If aCmd.ToLower.Contains("|" & DataGridView1.Rows(rw).Cells(1).Value.ToString.ToLower & "|") = False Then
                    aCmd &= DataGridView1.Rows(rw).Cells(1).Value & "|"
                Else
                    ShowMessageGo(False, "Duplicate found: " & DataGridView1.Rows(rw).Cells(1).Value & vbCrLf & "Cannot Continue")
                    butBuild.Enabled = True
                    ShowWaitCursor(False)
                    Exit Sub
                End If
            End If
        Next

        ' Example: "|NAME|TYPE|" becomes "NAME|TYPE" and splits to {NAME, TYPE}. With nothing
        ' mapped, the split gives one empty string.
        aCmd = aCmd.TrimStart("|")
        aCmd = aCmd.TrimEnd("|")
        aList = aCmd.Split("|")
        Dim mOutput2 As String
        Dim aWriter As StreamWriter

        If m_Type.ToLower = "mdb" Then
            mOutput2 = m_MDBSettings(0) & "." & m_MDBSettings(1) & ".gse.go"
            aWriter = New StreamWriter(mOutput2)
            ' The field order fields;output;link;X;Y;group is the one ConnectMdb and ConnectShp
            ' read back by index.
            aWriter.Write(aCmd & ";" & "" & aOutput & ";" & DataGridView1.Rows(0).Cells(1).Value & ";" & m_XYFields(0) & ";" & m_XYFields(1) & ";" & txtGroup.Text)
            aWriter.Close() : aWriter.Dispose() : aWriter = Nothing
        ElseIf m_Type.ToLower = "shp" Then
            mOutput2 = txtSourceFile.Text & ".gse.go"
            aWriter = New StreamWriter(mOutput2)
            aWriter.Write(aCmd & ";" & "" & aOutput & ";" & DataGridView1.Rows(0).Cells(1).Value & ";" & m_XYFields(0) & ";" & m_XYFields(1) & ";" & txtGroup.Text)
            aWriter.Close() : aWriter.Dispose() : aWriter = Nothing
        ElseIf m_Type.ToLower = "odbc" Then
            mOutput2 = CheckforSlash(g_RootData) & "common\odbclookup"
            CreateFolder(mOutput2)
            Dim aSource() As String = m_MDBSettings(0).Split(";")
            mOutput2 = mOutput2 & "\" & Mid(aSource(0), 5) & "." & m_MDBSettings(1) & ".gse.go"
            ' The lookup file written by ConnectODBC is read back, and only the line at
            ' m_ODBCIndex is replaced. That line carries the filter before the group.
            Dim aFile() As String = File.ReadAllLines(mOutput2)

            aFile(m_ODBCIndex) = aCmd & ";" & "" & aOutput & ";" & DataGridView1.Rows(0).Cells(1).Value & ";" & m_XYFields(0) & ";" & m_XYFields(1) & ";" & m_MDBSettings(3) & ";" & txtGroup.Text
            File.WriteAllLines(mOutput2, aFile)

        End If

        ' Any earlier output is removed before the writer runs.
        DeleteFile2(aOutput)
        Select Case m_Type.ToUpper
            Case "SHP"
                ' Only the shapefile writer receives m_FilterLimit. The MDB and ODBC writers
                ' receive the exclusion list.
                WriteShapetoXML(aList, DataGridView1.Rows(0).Cells(1).Value, aOutput, m_Transformer, m_ExcludeList, m_FilterLimit)
            Case "MDB"
                WriteGDBtoXML(aList, m_MDBSettings(0), m_MDBSettings(1), CInt(m_MDBSettings(2)), DataGridView1.Rows(0).Cells(1).Value, aOutput, m_Transformer, m_ExcludeList)
            Case "CSV"
            Case "ODBC"
                WriteODBCtoXML(aList, m_MDBSettings(0), m_MDBSettings(1), CInt(m_MDBSettings(2)), DataGridView1.Rows(0).Cells(1).Value, aOutput, m_XYFields, m_ExcludeList, "", "", m_MDBSettings(3), "", 0)
        End Select
        Dim aImg As New DataSet
        ' The written XML is reloaded so the group can be stored in the "group" column of table 1,
        ' row 0. Output without that table or row throws into the Catch.
        aImg.ReadXml(aOutput)
        DataGridView3.DataSource = aImg.Tables(0)
        aImg.Tables(1).Rows(0).Item("group") = txtGroup.Text
        aImg.Tables(1).AcceptChanges()

        'set the group.

        aImg.WriteXml(aOutput, XmlWriteMode.WriteSchema)
        ' The finished layer is also copied by name into GeoSearchLayers under g_RootWebIDPath,
        ' overwriting any file of that name.
        If File.Exists(aOutput) Then
            Dim aName As String : Dim aFolder As String
            GetFileName(aOutput, aName, aFolder)
            File.Copy(aOutput, CheckforSlash(g_RootWebIDPath) & "GeoSearchLayers\" & aName, True)
        End If
        butBuild.Enabled = False
        ShowWaitCursor(False)
        MsgBox(aOutput & " created!", MsgBoxStyle.OkOnly, Nothing)
        Catch ex As Exception
            MsgBox("Error: " & ex.Message, MsgBoxStyle.OkOnly, Nothing)
        End Try
        butBuild.Enabled = False
        ShowWaitCursor(False)

    End Sub

    ''' <summary>
    ''' Runs one Forward projection with fixed parameters and ellipsoid and writes the resulting X,Y
    ''' to debug output. No form state is changed.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim aTran As New clsEPSG9802
        With aTran
            .SetParameters(0.48578331, -1.72787596, 0.49538262, 0.52854388, 0, 2000000, "foot_us")
            .SetEllipsoid("Clarke_1866")
            .Lat = 0.49741884
            .Lng = -1.67551608

            .Forward()
            Debug.WriteLine(aTran.X & "," & aTran.Y)
        End With


    End Sub

    ''' <summary>
    ''' Each time the tab named "exclude" is selected, DataGridView4 is rebuilt from m_ExcludeList.
    ''' Entries split on the comma, so "7,620 Vertices" shows FID 7 and Reason "620 Vertices". With
    ''' no list, the grid is left with no columns.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        Try


        If TabControl1.SelectedTab Is Nothing Then Exit Sub
        If TabControl1.SelectedTab.Name = "exclude" Then
            DataGridView4.Rows.Clear()
            DataGridView4.Columns.Clear()
            If m_ExcludeList Is Nothing = False Then
                With DataGridView4
                    .Columns.Add("fid", "FID")
                    .Columns.Add("cnt", "Reason")
                    For Each aStr In m_ExcludeList
                        Dim aArr() As String = aStr.Split(",")

                        ' Rows.Add returns the new row's index, which receives the feature index.
                        .Rows(.Rows.Add).Cells(0).Value = aArr(0)
                        .Rows(.Rows.Count - 1).Cells(1).Value = aArr(1)
                    Next
                End With
            End If
        End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Cancelling stops the default error dialog when the preview grid cannot display a source
    ''' value.
    ''' </summary>
    Private Sub DataGridView2_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView2.DataError
        Try
            e.Cancel = True
        Catch ex As Exception
        End Try
    End Sub
End Class
