' Fills a ListView with candidate point layers and appends mapped rows from one DataSet into
' another. Tables and views come from the rows of a schema DataTable. Shapefiles, .gse.xml files
' and .csv files come from a folder. Each list item keeps a clsFileInfoShp in its Tag. Each loop
' reports progress through ProgressPCT, and the end of each method raises it with 0 and False to
' hide the indicator. AppendDatasets maps source values onto the target columns, fills the fixed
' m_ columns, and uses FilterMUIDG and the existing muid_g values to decide m_append.
Imports System.IO
Imports System.Xml
Imports System.Data
Imports System.Data.OleDb


Public Class clsFileTools

    ''' <summary>
    ''' When this is 1, AppendDatasets sets m_append from AddtoStringList's result on muid_g. Any
    ''' other value makes every appended row YES.
    ''' </summary>
    Friend FilterMUIDG As Integer = 1

    ''' <summary>
    ''' argPCT is a percentage and argVisible tells listeners whether to show progress. Each fill
    ''' ends by raising (0, False), and so does AppendDatasets on both its success and failure
    ''' paths.
    ''' </summary>
    Friend Event ProgressPCT(ByVal argPCT As Integer, ByVal argVisible As Boolean)


    ''' <summary>
    ''' Adds one item per row of argDT, named from table_name. All other layer properties are fixed
    ''' defaults, since nothing is read from the table itself. FullName keeps argCn. Any exception
    ''' is swallowed and ends the loop, so items already added stay in the list.
    ''' </summary>
    Friend Sub FillLSVwithTables(ByVal argDT As DataTable, ByVal LSV As ListView, ByVal argCn As String)
        Try
            Dim lngCount As Integer = 0
            For Each rowx As DataRow In argDT.Rows
                ' The denominator is Count + 1, so the bar never reaches 100 inside the loop. For
                ' example, 3 rows give 25, 50 and 75.
                lngCount += 1 : RaiseEvent ProgressPCT(CInt(lngCount / CDbl(argDT.Rows.Count + 1) * 100), True)
                Dim layerInfo As New clsFileInfoShp
                With layerInfo
                    .TableName = rowx("table_name")
                    .ShapeType = "point"
                    .Ext = "odbc"
                    .Is3d = False
                    .Projection = "UNKNOWN"
                    ' -1 is shown as the feature count because nothing is counted for ODBC
                    ' sources.
                    .Features = -1
                    .FullName = argCn

                    ' Subitems follow the same column order as the file items: date (left empty
                    ' here), shape type, 3D flag, projection and feature count.
                    Dim ITM As ListViewItem = LSV.Items.Add(.TableName)
                    ITM.SubItems.Add("")
                    ITM.SubItems.Add(.ShapeType)
                    ITM.SubItems.Add(.Is3d.ToString)
                    ITM.SubItems.Add(.Projection)
                    ITM.SubItems.Add(.Features.ToString)
                    ITM.ImageIndex = 0
                    ITM.Tag = layerInfo
                End With
            Next
        Catch ex As Exception

        End Try
        ' Runs after the Try, so the bar is hidden even when an exception was swallowed.
        RaiseEvent ProgressPCT(0, False)
    End Sub


    ''' <summary>
    ''' Works like FillLSVwithTables but skips rows whose table_schem is sys or information_schema.
    ''' A row without table_schem or table_name throws into the empty catch, which ends the fill at
    ''' that row.
    ''' </summary>
    Friend Sub FillLSVwithViews(ByVal argDT As DataTable, ByVal LSV As ListView, ByVal argCN As String)
        Try
            Dim lngCount As Integer = 0
            For Each rowx As DataRow In argDT.Rows
                lngCount += 1 : RaiseEvent ProgressPCT(CInt(lngCount / CDbl(argDT.Rows.Count + 1) * 100), True)
                ' ToLower makes the test case-insensitive, so SYS is also skipped. A DBNull schema
                ' becomes an empty string and is kept.
                If rowx("table_schem").ToString.ToLower <> "sys" Then
                    If rowx("table_schem").ToString.ToLower <> "information_schema" Then
                        Dim layerInfo As New clsFileInfoShp
                        With layerInfo
                            .TableName = rowx("table_name")
                            .ShapeType = "point"
                            .Ext = "odbc"
                            .Is3d = False
                            .Projection = "UNKNOWN"
                            .Features = -1
                            .FullName = argCN

                            Dim ITM As ListViewItem = LSV.Items.Add(.TableName)
                            ITM.SubItems.Add("")
                            ITM.SubItems.Add(.ShapeType)
                            ITM.SubItems.Add(.Is3d.ToString)
                            ITM.SubItems.Add(.Projection)
                            ITM.SubItems.Add(.Features.ToString)
                            ITM.ImageIndex = 0
                            ITM.Tag = layerInfo
                        End With
                    End If
                End If
            Next
        Catch ex As Exception

        End Try
        RaiseEvent ProgressPCT(0, False)
    End Sub

    ''' <summary>
    ''' Makes three passes over argFolder, and each pass keeps only files whose shape type is point
    ''' or point3d. The image index marks the source: 0 for shapefile, 2 for .gse.xml, 3 for csv.
    ''' There is no Try, so an exception from clsFileInfoShp reaches the caller with the bar still
    ''' shown. A missing folder adds nothing and just hides the bar.
    ''' </summary>
    Friend Sub FillLSVwithFiles(ByVal argFolder As String, ByVal LSV As ListView)
        Dim aFiles() As String
        Dim strShpType As String = ""
        Dim lngCount As Integer = 0
        If Directory.Exists(argFolder) Then
            aFiles = Directory.GetFiles(argFolder, "*.shp")
            For Each file As String In aFiles
                ' The count is reset before each pass, so the bar climbs three times, once per
                ' file kind.
                lngCount += 1 : RaiseEvent ProgressPCT(CInt(lngCount / CDbl(aFiles.Length + 1) * 100), True)
                Dim layerInfo As New clsFileInfoShp
                ' The shape type is read before GetProperties, so full properties are loaded only
                ' for point files.
                strShpType = layerInfo.GetShapeType(file)
                Select Case strShpType
                    Case "point", "point3d"
                        layerInfo.GetProperties(file)
                        With layerInfo
                            Dim ITM As ListViewItem = LSV.Items.Add(.Name)
                            ITM.SubItems.Add(.FileDate.ToString)
                            ITM.SubItems.Add(.ShapeType)
                            ITM.SubItems.Add(.Is3d.ToString)
                            ITM.SubItems.Add(.Projection)
                            ITM.SubItems.Add(.Features.ToString)
                            ITM.ImageIndex = 0
                            ITM.Tag = layerInfo
                        End With
                End Select
            Next
            lngCount = 0
            ' Saved GSE layers are found by the double extension and typed through GetShapeTypeXML
            ' instead of the shapefile header.
            aFiles = Directory.GetFiles(argFolder, "*.gse.xml")
            For Each file As String In aFiles
                lngCount += 1 : RaiseEvent ProgressPCT(CInt(lngCount / CDbl(aFiles.Length + 1) * 100), True)
                Dim layerInfo As New clsFileInfoShp
                strShpType = layerInfo.GetShapeTypeXML(file)
                Select Case strShpType
                    Case "point", "point3d"
                        layerInfo.GetProperties(file)
                        With layerInfo
                            Dim ITM As ListViewItem = LSV.Items.Add(.Name)
                            ITM.SubItems.Add(.FileDate.ToString)
                            ITM.SubItems.Add(.ShapeType)
                            ITM.SubItems.Add(.Is3d.ToString)
                            ITM.SubItems.Add(.Projection)
                            ITM.SubItems.Add(.Features.ToString)
                            ITM.ImageIndex = 2
                            ITM.Tag = layerInfo
                        End With
                End Select
            Next
            lngCount = 0
            aFiles = Directory.GetFiles(argFolder, "*.csv")
            For Each file As String In aFiles
                lngCount += 1 : RaiseEvent ProgressPCT(CInt(lngCount / CDbl(aFiles.Length + 1) * 100), True)
                Dim layerInfo As New clsFileInfoShp
                ' CSV files have no separate type check, so GetProperties runs first and its
                ' ShapeType decides whether the file is listed.
                layerInfo.GetProperties(file)
                strShpType = layerInfo.ShapeType
                Select Case strShpType
                    Case "point", "point3d"
                        With layerInfo
                            Dim ITM As ListViewItem = LSV.Items.Add(.Name)
                            ITM.SubItems.Add(.FileDate.ToString)
                            ITM.SubItems.Add(.ShapeType)
                            ITM.SubItems.Add(.Is3d.ToString)
                            ITM.SubItems.Add(.Projection)
                            ITM.SubItems.Add(.Features.ToString)
                            ITM.ImageIndex = 3
                            ITM.Tag = layerInfo
                        End With
                End Select

            Next


        End If
        RaiseEvent ProgressPCT(0, False)
    End Sub

    ''' <summary>
    ''' Appends every source row to the first table of argTarget and returns that same DataSet.
    ''' argLookup is indexed by target column: "none" skips the column, a "c:" prefix gives a
    ''' constant, and anything else names a source column. Any exception removes the row being
    ''' filled, hides the progress bar and is rethrown; rows completed before it stay.
    ''' </summary>
    Friend Function AppendDatasets(ByVal argTarget As DataSet, ByVal argsource As DataSet, ByVal argLookup() As String, ByVal argShpInfo As clsFileInfoShp) As DataSet
        ' Declared outside the Try so the catch can reach the partly filled row.
        Dim rowi As DataRow = Nothing
        Try
            ' Despite the name, this holds the existing row count and seeds m_fid. With 10
            ' existing rows, the first appended row gets m_fid 10, the next 11.
            Dim lngTargetFieldCount As Integer = argTarget.Tables(0).Rows.Count
            ' Optional columns are checked once, before the loop, and only the ones present get
            ' values below.
            Dim blnMuidGEx As Boolean = DataTableColumnExists(argTarget.Tables(0), "muid_g")
            Dim blnFlagDeleteEx As Boolean = DataTableColumnExists(argTarget.Tables(0), "flagdelete")
            Dim blnFlagReviewEx As Boolean = DataTableColumnExists(argTarget.Tables(0), "flagreview")
            Dim blnLastUpdatedEx As Boolean = DataTableColumnExists(argTarget.Tables(0), "lastupdated")

            Dim ListOfAppendMUIDGs As New List(Of String)

            ' Existing muid_g values are loaded first, so new rows are compared against the
            ' target's rows as well as against rows appended earlier in this call.
            If blnMuidGEx Then
                For iRow As Integer = 0 To argTarget.Tables(0).Rows.Count - 1
                    If Not IsDBNull(argTarget.Tables(0).Rows(iRow).Item("muid_g")) Then AddtoStringList(ListOfAppendMUIDGs, argTarget.Tables(0).Rows(iRow).Item("muid_g"))
                Next
            End If

            Dim iCol As Integer = 0
            Dim iRecord As Integer = 0
            For Each rowx As DataRow In argsource.Tables(0).Rows
                ' The row joins the target before its values are set, so an exception part way
                ' has the catch remove it.
                rowi = argTarget.Tables(0).Rows.Add

                ' There is no +1 here, so the last row shows 100. An empty source skips the loop
                ' and only hides the bar.
                iRecord += 1 : RaiseEvent ProgressPCT(CInt(iRecord / CDbl(argsource.Tables(0).Rows.Count) * 100), True)

                ' Target columns past the end of argLookup are left unset.
                For iCol = 0 To argTarget.Tables(0).Columns.Count - 1
                    If iCol < argLookup.Length Then
                        If argLookup(iCol).ToLower <> "none" Then
                            Dim mapValue As String = argLookup(iCol)
                            ' A constant "c:abc" puts "abc" into a string column. "c:12.5" puts
                            ' 12.5 into a numeric column through Val, and non-numeric text gives
                            ' 0. Other column types get nothing.
                            If mapValue.ToLower.StartsWith("c:") Then
                                Dim strTargetColDataType As String = rowi.Table.Columns(iCol).DataType.Name.ToLower
                                If strTargetColDataType = "string" Then
                                    rowi(iCol) = Mid(mapValue, 3)
                                ElseIf strTargetColDataType = "double" OrElse strTargetColDataType = "int32" OrElse strTargetColDataType = "int16" Then
                                    rowi(iCol) = Val(Mid(mapValue, 3))
                                Else
                                    'DATETIME column - give up
                                End If

                            ElseIf Not IsDBNull(rowx(mapValue)) Then
                                ' A DBNull source value leaves the target column unset. A mapValue
                                ' that names no source column throws into the catch.
                                Dim strTargetColDataType As String = rowi.Table.Columns(iCol).DataType.Name.ToLower
                                If strTargetColDataType = "string" Then
                                    If rowx.Table.Columns(mapValue).DataType.Name.ToLower = "string" Then
                                        ' MaxLength -1 is the DataColumn default for no limit, so
                                        ' the value is copied whole.
                                        If rowi.Table.Columns(iCol).MaxLength = -1 Then 'text field do not specify a max length
                                            rowi(iCol) = rowx.Item(mapValue)
                                        ElseIf rowx.Table.Columns(mapValue).MaxLength > rowi.Table.Columns(iCol).MaxLength Then
                                            ' Truncation happens only when the source column
                                            ' allows longer text than the target. With a target
                                            ' limit of 10, a 14-character value keeps its first 10
                                            ' characters.
                                            If rowx.Item(mapValue).ToString.Length > rowi.Table.Columns(iCol).MaxLength Then
                                                rowi(iCol) = Microsoft.VisualBasic.Left(rowx.Item(mapValue), rowi.Table.Columns(iCol).MaxLength)
                                            Else
                                                rowi(iCol) = rowx.Item(mapValue)
                                            End If
                                        Else
                                            rowi(iCol) = rowx.Item(mapValue)
                                        End If
                                    Else
                                        ' Non-string source values are turned into text and cut to
                                        ' the target's MaxLength when it is set.
                                        Dim sourceText As String = rowx.Item(mapValue).ToString
                                        If rowi.Table.Columns(iCol).MaxLength = -1 Then 'text field do not specify a max length
                                            rowi(iCol) = rowx.Item(mapValue).ToString
                                        ElseIf sourceText.Length > rowi.Table.Columns(iCol).MaxLength Then
                                            rowi(iCol) = Microsoft.VisualBasic.Left(rowx.Item(mapValue), rowi.Table.Columns(iCol).MaxLength)
                                        Else
                                            rowi(iCol) = rowx.Item(mapValue).ToString
                                        End If
                                    End If
                                ElseIf strTargetColDataType = "double" OrElse strTargetColDataType = "int32" OrElse strTargetColDataType = "int16" Then
                                    ' A source type named number is copied as is. Anything else
                                    ' goes through Val, which reads leading digits, so "42abc"
                                    ' gives 42 and text without them gives 0.
                                    If rowx.Table.Columns(mapValue).DataType.Name.ToLower = "number" Then 'odbc number
                                        rowi(iCol) = rowx.Item(mapValue)
                                    Else
                                        rowi(iCol) = Val(rowx.Item(mapValue))
                                    End If
                                ElseIf strTargetColDataType = "datetime" Then
                                    If rowx.Table.Columns(mapValue).DataType.Name.ToLower = "datetime" Then
                                        ' A datetime source is copied only when IsDate accepts it.
                                        ' Other source types are assigned directly and left to the
                                        ' DataRow's own conversion, which throws into the catch if
                                        ' it fails.
                                        If IsDate(rowx.Item(mapValue)) Then rowi(iCol) = rowx.Item(mapValue)
                                    Else
                                        rowi(iCol) = rowx.Item(mapValue)
                                    End If
                                End If
                            End If

                        End If
                    End If
                Next
                ' The source must have m_arc, m_x and m_y. The target must have m_arc, m_arctype,
                ' m_fid, m_x, m_y and m_append, or the catch removes the row and rethrows.
                rowi("m_arc") = rowx("m_arc")
                ' The arc type comes from the shared g_GISFileinfo, not from argShpInfo.
                rowi("m_arctype") = g_GISFileinfo.ShapeType
                rowi("m_fid") = lngTargetFieldCount

                rowi("m_x") = rowx("m_x")
                rowi("m_y") = rowx("m_y")
                ' FieldX and FieldY name target attribute columns that also receive the
                ' coordinates. Empty or "none" in any case skips them.
                If argShpInfo.FieldX.ToLower <> "none" Then
                    If argShpInfo.FieldX <> "" Then rowi(argShpInfo.FieldX) = rowx("m_x")
                End If
                If argShpInfo.FieldY.ToLower <> "none" Then
                    If argShpInfo.FieldY <> "" Then rowi(argShpInfo.FieldY) = rowx("m_y")
                End If

                ' Each row gets its own time, so rows in one call can differ slightly.
                If blnLastUpdatedEx Then rowi("lastupdated") = Date.Now
                If blnFlagDeleteEx Then rowi("flagdelete") = 0
                If blnFlagReviewEx Then rowi("flagreview") = "OK"
                ' When the filter is on and muid_g exists, a DBNull muid_g leaves m_append unset.
                ' Otherwise m_append is YES or NO from AddtoStringList's result. In every other
                ' case it is YES.
                If FilterMUIDG = 1 Then
                    If blnMuidGEx Then
                        If Not IsDBNull(rowi("muid_g")) Then
                            Dim blnExists As Boolean = AddtoStringList(ListOfAppendMUIDGs, rowi("muid_g"))
                            If blnExists Then
                                rowi("m_append") = "YES"
                            Else
                                rowi("m_append") = "NO"
                            End If
                        End If
                    Else
                        rowi("m_append") = "YES"
                    End If
                Else
                    rowi("m_append") = "YES"
                End If

                lngTargetFieldCount += 1
                ' Clearing rowi marks the row as complete, so an exception after this point
                ' removes nothing.
                rowi = Nothing
            Next
            RaiseEvent ProgressPCT(0, False)
            Return argTarget
        Catch ex As Exception
            ' Only the unfinished row is removed, and rows completed earlier stay in argTarget
            ' when the exception is rethrown.
            If rowi IsNot Nothing Then argTarget.Tables(0).Rows.Remove(rowi)
            RaiseEvent ProgressPCT(0, False)
            Throw
        End Try
    End Function
End Class
