' Loads shapefile geometry and attributes into the active layer table over ODBC, then derives SQL
' spatial and GeoJSON columns; it also holds the form handlers that pick the database, view rows,
' build an index and save layer INI files. ImportShapeFile walks the .shp file at tmpShp record by
' record, in step with the rows of the DBF at tmpDBF. It fills a DataSet bound to an
' OdbcCommandBuilder and pushes the new rows to the table with Update. The connection string m_CS
' and table name m_ActiveLayer are shared form state that butConnect_Click sets and the import,
' view and index handlers read, so a connection must be made before those handlers are used.
' BuildGeoJSON is a separate pass that rewrites the geojson column from the stored xlong, ylat and
' geometry values.
Imports System.Data.SqlClient
Imports System.Data.Odbc
Imports System.ComponentModel
Imports IxtaVik.GeoLib
Partial Public Class frmGISSpatial
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills a DataSet with every row of the layer, turns each row's geometry into a JSON string
    ''' chosen by its geometrytype value, and writes it back with one UPDATE per row keyed by gsid.
    ''' A geometrytype other than point, polygon or polyline leaves json empty, so an empty string
    ''' is stored. Any exception stops the loop and is written to the tool log.
    ''' </summary>
    Private Sub BuildGeoJSON(ByVal argCS As String, ByVal argActiveLayer As String)
        Try
            Dim xAdapt As New OdbcDataAdapter("select * from " & argActiveLayer, New Odbc.OdbcConnection(argCS))
            Dim ds As New DataSet

            xAdapt.Fill(ds, argActiveLayer)
            AddtoToolLog("Connection: Success")
            Dim strSQL As String = ""

            Dim dt As DataTable = ds.Tables(0)
            Dim w As New clsWorkFlows
            Dim results As Boolean, json As String
            Dim gsid As Integer

            For Each dr In dt.Rows
                json = ""
                Select Case dr("geometrytype").ToString.ToLower
                    Case "point"
                        json = IxtaVik.GeoLib.Convert.PointToJson(dr("xlong"), dr("ylat"))
                    Case "polygon"
                        json = IxtaVik.GeoLib.Convert.PolygonToJson(dr("xlong"), dr("ylat"), dr("geometry"))
                    Case "polyline"
                        json = IxtaVik.GeoLib.Convert.PolylineToJson(dr("xlong"), dr("ylat"), dr("geometry"))
                End Select

                gsid = dr("gsid")

                ' Single quotes inside the JSON are doubled so the string literal stays intact,
                ' e.g. it's becomes it''s.
                strSQL = "update " & argActiveLayer & " set geojson = '" & Replace(json, "'", "''") & "'"
                strSQL = strSQL & " where gsid = " & gsid.ToString
                results = w.UpdateODBCTable2(argCS, argActiveLayer, strSQL)

                ' The result of each update does not change the flow, so a row that fails to
                ' update neither stops the loop nor is logged.
                If results Then
                Else
                End If
            Next
            ' The count is the number of rows read, not the number of updates that returned True.
            AddtoToolLog("Processed: " + dt.Rows.Count.ToString + " Rows")
        Catch ex As Exception
            AddtoToolLog("Error: " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Reads the .shp geometry and DBF attributes and adds one row per record to m_ActiveLayer.
    ''' With argUpdate False the geometry column is filled as well; with argUpdate True the working
    ''' SELECT leaves geometry out, so only attributes, centre coordinates and geolist are written.
    ''' After the rows are saved it deletes rows whose xlong is 0, builds the geo column from
    ''' geolist, and refreshes the count and extents shown on the form.
    ''' </summary>
    Private Sub ImportShapeFile(ByVal argUpdate As Boolean)


        'Reads *.shp
        'transfers to active table, active table should be an empty GeoSyncGo created table

        Dim binReader As IO.BinaryReader = Nothing
        Try
            Dim xy2LL As IxtaVik.GeoLib.clsEPSG9802 = Nothing
            Dim strx As String = m_CS
            Dim strSQL As String = ""
            ' The whole table is loaded here only to learn its column captions for the attribute
            ' SELECT built below.
            Dim xdbAdapter As New OdbcDataAdapter("select * from " & m_ActiveLayer, New Odbc.OdbcConnection(strx))
            Dim xds As New DataSet

            xdbAdapter.Fill(xds, m_ActiveLayer)
            strSQL = "select "
            For Each xCol As DataColumn In xds.Tables(0).Columns
                ' Example: columns gsid, geometry and xlong give "select gsid, xlong," which the
                ' two Trims reduce to "select gsid, xlong" before the FROM clause is added.
                If xCol.Caption.ToLower <> "geometry" Then strSQL &= xCol.Caption & ", "
            Next
            strSQL = strSQL.Trim
            strSQL = strSQL.Trim(","c)
            strSQL &= " from " & m_ActiveLayer

            ' For a fresh import every column, geometry included, must be in the DataSet so the
            ' command builder's INSERT can carry it.
            If argUpdate = False Then
                strSQL = "select * from " & m_ActiveLayer
            End If

            Dim xdbAdapterInsert As New OdbcDataAdapter(strSQL, New Odbc.OdbcConnection(strx))
            Dim dsImport As New DataSet

            xdbAdapterInsert.Fill(dsImport, "import")
            ' The builder derives INSERT commands from strSQL, and the bracket quoting lets column
            ' names that are reserved words or contain spaces pass through.
            Dim mycom As New OdbcCommandBuilder(xdbAdapterInsert)
            mycom.QuotePrefix = "["
            mycom.QuoteSuffix = "]"

            Dim xDBtbl As DataTable = dsImport.Tables(0)
            ' Geometries whose first part has this many points or more are not stored; their rows
            ' keep xlong 0 and are deleted after the import.
            Dim ncnt As Integer = 50000

            Dim converter As New clsToByteArray

            '== Grab rowData from DBF for attribute insertion.

            Dim y_ As Integer
            binReader = New IO.BinaryReader(IO.File.OpenRead(tmpShp))
            ' The shapefile main header is 100 bytes: 32 bytes are skipped, the 4-byte
            ' little-endian shape type is read at offset 32, then the 64 bytes of bounding box are
            ' skipped, leaving the stream at the first record.
            binReader.ReadBytes(32) ' Read the first 32 bytes (the "header")
            Dim rectx As Double
            Dim isMulti As Boolean
            Dim vShapeNumber As Integer
            Dim fileLen As Int32
            Dim shapeType As Integer
            ' Shape type codes follow the shapefile standard: 1 point, 3 polyline, 5 polygon, 11
            ' PointZ, 13 PolylineZ and 15 PolygonZ. Any other type still adds rows with zero
            ' coordinates, and the final delete and geo step is then skipped.
            shapeType = binReader.ReadInt32
            Dim IsCountFirstPart As Boolean
            binReader.ReadBytes(64)
            Dim ZVal As Double
            Dim HasZ As Boolean
            HasZ = False
            IsCountFirstPart = True
            Dim shpLen As Double = 0

            ' Each DBF row is paired with the next .shp record in file order, so both files must
            ' hold the same records in the same sequence.
            Dim rows As DataTableReader = modGetOdbcDataReader(tmpDBF, "select * from temp99", "temp", "")

            Dim firstpass As Boolean = True
            Dim reconnect As Boolean = False
            Dim ReconnectCnt As Integer = 0
            Dim geolist As String = ""
            Dim criteria As Boolean = False
            While rows.Read

                geolist = ""
                Dim geo As String = ""
                '=== Reconnect to allow data to be transfered
                If firstpass Then
                    ' firstpass stays True, so at 40000, 80000, 120000 and 160000 rows the pending
                    ' rows are flushed with Update and the adapter, DataSet and command builder
                    ' are rebuilt, which limits how many unsaved rows sit in memory; past 160000
                    ' no further flush happens until the end.
                    Select Case ReconnectCnt
                        Case 40000, 80000, 120000, 160000
                            xdbAdapterInsert.Update(dsImport, "import")
                            xdbAdapterInsert.Dispose()
                            xdbAdapterInsert = Nothing

                            xdbAdapterInsert = New OdbcDataAdapter(strSQL, New Odbc.OdbcConnection(strx))
                            dsImport.Dispose()
                            dsImport = Nothing

                            dsImport = New DataSet
                            ' The refill reloads the table, including the rows just saved; those
                            ' come back unchanged, so the next Update only inserts rows added
                            ' afterwards.
                            xdbAdapterInsert.Fill(dsImport, "import")
                            mycom.Dispose()
                            mycom = Nothing

                            mycom = New OdbcCommandBuilder(xdbAdapterInsert)
                            mycom.QuotePrefix = "["
                            mycom.QuoteSuffix = "]"


                            xDBtbl = dsImport.Tables(0)
                            GC.Collect()
                    End Select

                End If
                Dim row As DataRow = xDBtbl.Rows.Add()
                Dim xlong As Double = 0
                Dim ylat As Double = 0
                ' The counter is incremented after the check, so the first flush happens before
                ' the 40001st row is added.
                ReconnectCnt += 1

                ' The label column takes its value from the DBF field named in cboLabel.
                row("_gslabel") = rows.Item(cboLabel.Text)

                '== remove these values from insertion
                For Each xCol As DataColumn In xDBtbl.Columns


                    Select Case (xCol.Caption.ToLower)
                        Case "geometry", "geometrytype"

                        Case "gsid" 'We should not be copying this value, it is a primary key

                        Case "_gslabel"

                        Case "xlong"

                        Case "ylat"

                        Case "geo"

                        Case "geolist"

                        Case Else
                            ' Every other table column is copied from the DBF field of the same
                            ' name; a column with no matching field throws outside the inner Try,
                            ' so the outer handler reports the import as failed.
                            row(xCol.Caption) = rows.Item(xCol.Caption)

                    End Select

                Next

                ' Example: a type text of "PolygonLyr" is stored as "polygon".
                row("geometrytype") = cboWfType.Text.ToLower.Replace("lyr", "")

                row("xlong") = xlong
                row("ylat") = ylat
                Try
                    If shapeType = 5 Or shapeType = 3 Or shapeType = 13 Or shapeType = 15 Then   '== Polyline, Polygon
                        ' Each record starts with an 8-byte header of big-endian record number and
                        ' content length. Stepping back 4 bytes re-reads the length, which counts
                        ' 16-bit words, so doubling it and adding the current position gives the
                        ' byte offset where the record ends, e.g. 68 words end the record 136
                        ' bytes after the header.
                        shpLen = binReader.ReadDouble() '== RecordNumber and content length
                        binReader.BaseStream.Position -= 4
                        Dim recEnd As Long = 2L * System.Net.IPAddress.NetworkToHostOrder(binReader.ReadInt32)
                        recEnd += binReader.BaseStream.Position
                        vShapeNumber = binReader.ReadInt32 '== ShapeType
                        binReader.ReadBytes(32) '== Box
                        Dim NumParts As Integer = binReader.ReadInt32
                        Dim NumPoints As Integer = binReader.ReadInt32
                        Dim intPoint As Integer = NumPoints
                        Dim Skip As Integer

                        For count As Integer = 0 To NumParts - 1  '== Get Part Counters
                            Skip = binReader.ReadInt32
                            ' The second part-index value is where the second part starts, so only
                            ' the first part's points are kept. For example, NumParts 2 with
                            ' indexes 0 and 5 and NumPoints 9 keeps 5 points; all 9 are still read
                            ' so the stream stays aligned.
                            If count = 1 Then intPoint = Skip
                        Next
                        If NumParts > 1 Then
                        End If

                        Dim count_ As Integer
                        Dim addPnt As Integer
                        ' Sized to intPoint, which stays NumPoints when there is a single part.
                        Dim dbLine(intPoint - 1) As PNT2D
                        Dim dbLines As PNT2D

                        For count_ = 0 To NumPoints - 1 '== Get Each Points
                            xlong = binReader.ReadDouble
                            ylat = binReader.ReadDouble
                            ' Points past the first part are read but not stored, although xlong
                            ' and ylat still end up holding the record's last point.
                            If count_ < (intPoint) Then
                                If Not xy2LL Is Nothing Then
                                    xy2LL.X = xlong
                                    xy2LL.Y = ylat
                                    xy2LL.Reverse()
                                    xlong = xy2LL.Lng
                                    ylat = xy2LL.Lat

                                End If

                                dbLine(count_).X = xlong
                                dbLine(count_).Y = ylat
                            End If
                        Next
                        ' Z types carry Z and M ranges and arrays after the XY points, so the
                        ' stream jumps to the record end computed above; for types 3 and 5 the XY
                        ' points already end the record.
                        If shapeType = 13 Or shapeType = 15 Then binReader.BaseStream.Position = recEnd '== Z and M blocks follow all XY points

                        If dbLine Is Nothing = False Then
                            ' Polylines are placed at their midpoint and polygons at their
                            ' centroid; if that calculation throws, xlong and ylat keep the last
                            ' point read.
                            If shapeType = 3 Or shapeType = 13 Then
                                Try
                                    Dim polyLnCenterPnt As PNT2D = modGeometry.GetMidPointofPolyline2(dbLine)
                                    xlong = polyLnCenterPnt.X
                                    ylat = polyLnCenterPnt.Y
                                Catch ex As Exception
                                End Try
                            ElseIf shapeType = 5 Or shapeType = 15 Then
                                Try
                                    Dim polyCenterPnt As PNT2D = modGeometry.FindCentroid2(dbLine)
                                    xlong = polyCenterPnt.X
                                    ylat = polyCenterPnt.Y
                                Catch ex As Exception
                                End Try
                            End If
                        End If
                        ' Latitude is forced non-negative and longitude non-positive, e.g. (97.5,
                        ' -30.2) becomes (-97.5, 30.2).
                        If ylat < 0 Then ylat = ylat * -1
                        If xlong > 0 Then xlong = xlong * -1

                        'Prevent overfill of SQL
                        If dbLine.Length < ncnt Then
                            Dim xSpatial As Double
                            Dim minX As Double = 999999999
                            Dim minY As Double = 999999999
                            Dim maxX As Double = -999999999
                            Dim maxY As Double = -999999999
                            Dim dbLine2(dbLine.Length - 1) As PNT2D
                            fileLen = 0
                            For Each pnT As PNT2D In dbLine
                                fileLen += 1
                                xSpatial = pnT.X
                                If xSpatial < minX Then minX = xSpatial
                                If xSpatial > maxX Then maxX = xSpatial
                                xSpatial = pnT.Y
                                If xSpatial < minY Then minY = xSpatial
                                If xSpatial > maxY Then maxY = xSpatial
                                dbLine2(fileLen - 1).X = pnT.X
                                dbLine2(fileLen - 1).Y = pnT.Y
                            Next
                            If IsNumeric(xlong) And IsNumeric(ylat) Then
                                row("xlong") = xlong
                                row("ylat") = ylat
                            Else
                                row("xlong") = 0
                                row("ylat") = 0
                            End If
                            Dim geo2 As String = ""
                            Dim geolist2 As String = ""
                            Dim area As Integer

                            ' Only a fresh import fills geometry and geolist, because in update
                            ' mode the geometry column is not part of the SELECT.
                            If argUpdate = False Then
                                If shapeType = 5 Or shapeType = 15 Then
                                    '== Original Data Export

                                    geo2 = converter.PointstoXML2(dbLine2, "polygon")
                                    geolist2 = converter.PointstoList2(dbLine2, "polygon")
                                ElseIf shapeType = 3 Or shapeType = 13 Then
                                    geo2 = converter.PointstoXML2(dbLine2, "polyline")
                                    geolist2 = converter.PointstoList2(dbLine2, "polyline")
                                End If
                                row("geometry") = geo2
                                Dim Area2 As Double
                                Try
                                    ' geolist is written only when the table has that column;
                                    ' exceptions here are ignored, so the row is still kept.
                                    If modGeoSyncGo.DataTableColumnExists(row.Table, "geolist") = True Then row("geolist") = geolist2

                                    area = modGeometry.MeasureDistanceLL2(dbLine2)
                                    Area2 = modGeometry.GetArea2LL2(dbLine2)
                                Catch ex As Exception
                                End Try
                            End If


                        Else
                            ' Oversized geometries get zero coordinates, which marks their rows
                            ' for the delete after the import.
                            dbLine = Nothing
                            row("xlong") = 0
                            row("ylat") = 0
                        End If

                    ElseIf shapeType = 1 Or shapeType = 11 Then   '=== Point
                        ' A point record is the 8-byte header, the 4-byte shape type and two
                        ' doubles for X and Y.
                        shpLen = binReader.ReadDouble() '== RecordNumber and content length

                        vShapeNumber = binReader.ReadInt32 '== ShapeType
                        xlong = binReader.ReadDouble '== Note: Decimal degrees
                        ylat = binReader.ReadDouble

                        If xy2LL IsNot Nothing Then
                            xy2LL.X = xlong
                            xy2LL.Y = ylat
                            xy2LL.Reverse()
                            xlong = xy2LL.Lng
                            ylat = xy2LL.Lat
                        End If

                        ' PointZ records add a Z double and an M double, which are read only to
                        ' advance the stream.
                        If shapeType = 11 Then
                            rectx = binReader.ReadDouble
                            rectx = binReader.ReadDouble
                        End If

                        row("xlong") = xlong
                        row("ylat") = ylat
                        ' The WKT text uses the invariant culture so the decimal separator is
                        ' always a dot for STGeomFromText later; here geolist is set without
                        ' checking that the column exists.
                        row("geolist") = "point (" + xlong.ToString(System.Globalization.CultureInfo.InvariantCulture) + " " + ylat.ToString(System.Globalization.CultureInfo.InvariantCulture) + ")"
                    End If

                Catch ex As Exception
                    ' A record that fails to parse is only written to debug output; its row is
                    ' still saved with whatever values were set before the failure.
                    Debug.WriteLine(ex.Message)
                End Try

            End While
            '== update table
            xdbAdapterInsert.Update(dsImport, "import")

            '===================================================
            '== finished
            Try
                ' Disposal errors are ignored so they cannot turn a completed import into a
                ' reported failure.
                xdbAdapterInsert.Dispose()
                xdbAdapterInsert = Nothing
                xdbAdapter.Dispose()
                xdbAdapter = Nothing
                xds.Dispose()
                dsImport.Dispose()
                xds = Nothing
                dsImport = Nothing
            Catch ex As Exception
            End Try

            'update spatial col
            If shapeType = 3 Or shapeType = 5 Or shapeType = 13 Or shapeType = 15 Or shapeType = 1 Or shapeType = 11 Then
                Dim xloader As New clsWorkFlows
                Dim intCol As Integer
                Dim strCol As String
                ' Rows left with xlong 0 are removed before geometry is built: oversized
                ' geometries and records whose coordinates never moved off the default.
                strSQL = "Delete " & m_ActiveLayer & " where xlong = 0"
                xloader.RunDeleteQuery2(m_CS, strSQL)

                ' geo is built from the WKT in geolist with SRID 4326, and MakeValid runs only
                ' when that update reports success.
                strSQL = "update " & m_ActiveLayer & " set geo = geometry::STGeomFromText(GEOLIST, 4326)"
                If xloader.UpdateODBCTable2(m_CS, m_ActiveLayer, strSQL) Then
                    strSQL = "update " & m_ActiveLayer & " set geo = geo.MakeValid()"
                    xloader.UpdateODBCTable2(m_CS, m_ActiveLayer, strSQL)
                End If

                ' Counts rows after the delete, so the reported feature count also includes any
                ' rows that were in the table before the import.
                Dim xdbAdapter3 As New OdbcDataAdapter("select count(gsid) from " & m_ActiveLayer, New Odbc.OdbcConnection(strx))
                Dim xds2 As New DataSet
                xdbAdapter3.Fill(xds2, m_ActiveLayer)
                TextBox1.Text &= vbCrLf & "Import complete: " & xds2.Tables(0).Rows(0).Item(0).ToString & " Features Imported"
                ' The layer extent fields take the values already shown for the shapefile extents;
                ' this method does not compute them.
                txtXMax.Text = txtShpXMAX.Text
                txtYMax.Text = txtShpYMAX.Text
                txtXMin.Text = txtShpXMIN.Text
                txtYMin.Text = txtShpYMIN.Text
                txtCnt.Text = xds2.Tables(0).Rows(0).Item(0).ToString
                UpdateGsLayer(m_ActiveLayer, "NewWebLayer")
                xdbAdapter3.Dispose()
                xds2.Dispose()
                xdbAdapter3 = Nothing
                xds2 = Nothing
            End If
        Catch ex As Exception
            ' Any failure outside the per-record Try ends the import here; rows already flushed at
            ' a 40000-row boundary remain saved.
            TextBox1.Text &= vbCrLf & "Import failed: " & ex.Message
        Finally
            ' The shapefile reader is closed on every path, success or failure.
            If binReader IsNot Nothing Then binReader.Close()
        End Try
        GC.Collect()
    End Sub

    ''' <summary>
    ''' Shows at most 1000 rows of the active layer in the grid; errors, including an empty m_CS,
    ''' are swallowed and leave the grid unchanged.
    ''' </summary>
    Private Sub butView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butView.Click
        Try
            Dim xAdapt As New OdbcDataAdapter("select top(1000) * from " & m_ActiveLayer, New Odbc.OdbcConnection(m_CS))
            Dim xdSet As New DataSet

            xAdapt.Fill(xdSet, "wf")
            DataGridView1.DataSource = xdSet.Tables(0)
        Catch ex As Exception
        End Try
    End Sub
    Private Sub butOpenXML_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOpenXML.Click
        OpenXMLFile()
    End Sub
    ''' <summary>
    ''' Resets m_CS, makes sure the named local .mdf exists in the GISDatabases folder, then sets
    ''' m_CS and m_DBAlias from the selected radio button and checks that a gslayers table can be
    ''' read. RadioButton1 only sets the alias, leaving m_CS and strMobileDB3 empty.
    ''' </summary>
    Private Sub butConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butConnect.Click
        m_CS = ""
        Dim ds As DataSet
        Dim strMobileDB3 As String
        Dim rootfolder As String
        Dim rootweb As String
        Dim idx As Boolean
        Dim dbs As String()
        Dim gsm As clsWorkFlows

        Dim servername = "devhost.example\sqlexpress2012"
        Dim databasename As String
        Dim username = "gsgo"
        Dim pwd = "<password>"
        strMobileDB3 = ""

        '*** placed here in template code
        gsm = New clsWorkFlows

        ListView1.Items.Clear()
        ListView1.Tag = Nothing
        ' rootweb, as filled by GetFileName from the root web path, gets GISDatabases appended,
        ' and that folder is created if needed.
        Call GetFileName(g_RootWebIDPath.TrimEnd("\"c), rootfolder, rootweb)
        rootweb &= "GISDatabases"
        Call CreateFolder(rootweb)

        ' Example: typing "roads" becomes "roads.mdf" for both the file search and the database
        ' name.
        If cboLocalDB.Text.ToLower.EndsWith(".mdf") = False Then cboLocalDB.Text = cboLocalDB.Text & ".mdf"


        dbs = IO.Directory.GetFiles(rootweb)
        idx = False
        For Each s As String In dbs
            If s.ToLower.EndsWith(cboLocalDB.Text.ToLower) Then
                idx = True
            End If
        Next
        If idx = False Then
            Try
                ' Removing the last 4 characters strips ".mdf", so "roads.mdf" creates database
                ' "roads"; the gslayer table is created only when CreateDatabase returns True.
                Dim dbname As String = cboLocalDB.Text.Remove(cboLocalDB.Text.Length - 4)

                If gsm.CreateDatabase(dbname, rootweb & "\" & cboLocalDB.Text) Then
                    CreateGsLayerTable(GetConnectionString("mobile:" & cboLocalDB.Text))
                End If

            Catch ex As Exception
                Call ShowMessageGo(False, "Error: " & ex.Message)
            End Try
        End If

        If RadioButton1.Checked Then
            m_DBAlias = "gisspatial"
        ElseIf RadioButton2.Checked Then
            strMobileDB3 = "mobile:" & cboLocalDB.Text
            m_CS = GetConnectionString("mobile:" & cboLocalDB.Text)
            Me.txtID.ReadOnly = True
            m_DBAlias = cboLocalDB.Text
        ElseIf RadioButton3.Checked Then
            m_CS = GetConnectionString("DSN=GsGoCMCloud")
            strMobileDB3 = "DSN=GsGoCMCloud"
            Me.txtID.ReadOnly = True
            m_DBAlias = "gsdb"
        ElseIf RadioButton4.Checked Then  'rest api plus schema db
            strMobileDB3 = "websql:gis1"
            m_CS = GetConnectionString(strMobileDB3)
            ' For the web option the alias is the user's id joined with -gis1 in brackets, and the
            ' database is created only when modGetOdbcCNSchema returns Nothing.
            m_DBAlias = "[" & g_Blob.GoUser.GoUID() & "-gis1]"

            Dim ts As DataTable = modGetOdbcCNSchema(strMobileDB3, "", False)
            If ts Is Nothing Then
                '=== Create GsGoGIS db
                Try
                    gsm.CreateDatabaseGeoSyncGOSQL(m_DBAlias)
                Catch ex As Exception

                End Try
            End If
            Me.txtID.ReadOnly = True
        End If

        ' If gslayers cannot be read, it is created and then read again; only that second read
        ' decides whether the connection is reported as successful and the list is filled.
        ds = modGetOdbcDataSet(strMobileDB3, "select * from gslayers", "gslayers", "")
        If ds Is Nothing Then
            '=== create gslayers
            gsm.CreateGSLayersTable(m_CS)
        End If

        ds = modGetOdbcDataSet(strMobileDB3, "select * from gslayers", "gslayers", "")
        If ds Is Nothing Then
            Call ShowMessageGo(False, "Connection failed")
        Else
            FillList()
            pangrid.Visible = True

            Call ShowMessageGo(False, "Connection Successful")
        End If
        ds = Nothing
        GC.Collect()
    End Sub
    Private Sub butCreateIndex_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCreateIndex.Click
        ' DoEvents lets the working indicator paint before the index build blocks the UI thread.
        Call ShowWorkingGo(True, "Creating Spatial Index")
        Application.DoEvents()
        ' m_Log is seeded with the current log text and copied back into txtToolLog only after
        ' CreateLayerIndex returns.
        m_Log = txtToolLog.Text
        AddtoToolLog("Start: CreateLayerIndex...")
        AddtoToolLog("Table: " + m_ActiveLayer)
        Call CreateLayerIndex(m_CS, m_ActiveLayer)
        AddtoToolLog("End: CreateLayerIndex")
        AddtoToolLog("")
        AddtoToolLog("")
        txtToolLog.Text = m_Log
        Call ShowWorkingGo(False, "")
    End Sub
    ''' <summary>
    ''' Lists every .mdf in GISDatabases and looks for one whose name starts with the user's id
    ''' followed by -gis.
    ''' </summary>
    Private Sub cboLocalDB_DropDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboLocalDB.DropDown
        Dim rootfolder As String
        Dim rootweb As String
        Dim dbs As String()
        Dim db As String
        Dim n As String
        Dim yes As Boolean
        Dim gotDemo As Boolean
        Dim plan As String
        cboLocalDB.Items.Clear()

        n = g_Blob.GoUID & "-gis"
        yes = True

        Call GetFileName(g_RootWebIDPath.TrimEnd("\"c), rootfolder, rootweb)
        rootweb &= "GISDatabases"
        Call CreateFolder(rootweb)

        dbs = IO.Directory.GetFiles(rootweb)

        For Each s As String In dbs
            If s.ToLower.EndsWith(".mdf") Then
                Call GetFileName(s, rootfolder, rootweb)

                ' A matching name also replaces n, and clearing yes records that such a database
                ' already exists.
                If rootfolder.ToLower.StartsWith(n) Then
                    yes = False
                    n = rootfolder
                    cboLocalDB.Items.Add(rootfolder)
                Else
                    cboLocalDB.Items.Add(rootfolder)
                End If
            End If
        Next
        plan = g_Blob.GoUser.GoPlan.ToLower
        ' For the two basic plans, a default name is offered only when no matching database was
        ' found, e.g. an id of U gives U-gis1.
        gotDemo = plan = "basic plus" Or plan = "basic advanced"
        If gotDemo Then

            If yes Then cboLocalDB.Items.Add(n & "1")
        End If
    End Sub

    ''' <summary>
    ''' Saves the INI text to the path kept in txtINI.Tag, copies it into SQLLayers under the root
    ''' web path, and creates Baselayers.lyr.ini on first use.
    ''' </summary>
    Private Sub butSaveINI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSaveINI.Click

        If txtINI.Tag Is Nothing Then Return

        Dim inifile As String = CType(txtINI.Tag, String)
        Dim iniName As String = ""
        Dim tmpPath As String = ""
        ' This first write is outside the Try, so a failure here is not caught by this handler;
        ' failures in the copies below are ignored.
        IO.File.WriteAllText(inifile, txtINI.Text)

        Try
            Call GetFileName(inifile, iniName, tmpPath)
            tmpPath = CheckforSlash(g_RootWebIDPath) & "SQLLayers\" & iniName

            IO.File.WriteAllText(tmpPath, txtINI.Text)


            tmpPath = CheckforSlash(g_RootWebIDPath) & "SQLLayers\Baselayers.lyr.ini"

            If IO.File.Exists(tmpPath) = False Then
                ' The new base layer list names this INI under baselayer1 and leaves baselayer2
                ' empty; an existing list is not changed.
                Dim sini As String = "[baselayer1]" & vbCrLf & iniName & vbCrLf & "[baselayer2]" & vbCrLf
                IO.File.WriteAllText(tmpPath, sini)
            End If
        Catch ex As Exception

        End Try

    End Sub
    Private Sub butGetINI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butGetINI.Click
        LoadTemplateINI()
    End Sub


End Class
