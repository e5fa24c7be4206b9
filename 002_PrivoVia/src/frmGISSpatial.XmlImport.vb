' Imports rows from an XML dataset into the active layer's table through ODBC data adapters, then
' has SQL Server build, validate and index geometry from the stored text. ImportGseXML reads the
' XML, filters and copies rows into a DataSet, and writes them in batches with
' OdbcDataAdapter.Update. Polygon and polyline text comes from m_sList, and point text is built
' inline. After the rows are written, server-side updates turn the GEOLIST text into the geo
' column; if that step fails, FixGeometry can retry it one row at a time. PointstoList22, GetPNTF
' and GetGeomList turn XML vertex lists into WKT text, and ImportQuickSearchXML loads QuickSearch
' rows the same way in a single write.
Imports System.Data.Odbc
Imports ICSharpCode.SharpZipLib.Zip
Imports PrivoVia.modGeoSyncGo
Imports GMap.NET
Imports GMap.NET.WindowsForms
Imports GMap.NET.WindowsForms.Markers
Imports Microsoft.SqlServer.Dac

Partial Public Class frmGISSpatial
    Inherits System.Windows.Forms.Form


#Region "Additional Tools To Create Add-On Layer"

    ''' <summary>
    ''' startRow and endRow are 1-based inclusive positions in the XML table. For example, 1 and 3
    ''' keep at most the first three XML rows, and only those that pass the geometry check.
    ''' </summary>
    Private Sub ImportGseXML(ByVal argUpdate As Boolean, ByVal startRow As Integer, ByVal endRow As Integer)
        Dim cnt As Integer
        Try
            Dim cs As String = m_CS
            Dim sql As String = ""
            ' This adapter only reads the target table's columns so the column list below can be
            ' built.
            Dim odap As New OdbcDataAdapter("select * from " & m_ActiveLayer, New Odbc.OdbcConnection(cs))
            Dim ds As New DataSet
            Dim dt As DataTable
            odap.Fill(ds, m_ActiveLayer)
            ' Builds a select of every column except geometry. For columns gsid, name and geometry
            ' this gives "select gsid, name, from layer" before the trims and "select gsid, name
            ' from layer" after them: Trim drops the trailing space, then Trim(","c) drops the
            ' comma.
            sql = "select "
            For Each col As DataColumn In ds.Tables(0).Columns
                If col.Caption.ToLower <> "geometry" Then
                    sql = sql & col.Caption & ", "
                End If
            Next
            sql = sql.Trim
            sql = sql.Trim(","c)
            sql = sql & " from " & m_ActiveLayer
            Dim dupl As New List(Of String)
            Dim rlist As New List(Of Integer)
            Dim z As Integer = 0
            ds = Nothing
            ' When argUpdate is False, the built column list is replaced, so only one existing row
            ' is loaded and the table serves mainly as a schema for the new rows.
            If argUpdate = False Then
                sql = "select top(1) * from " & m_ActiveLayer
            End If
            Dim odap2 As New OdbcDataAdapter(sql, New Odbc.OdbcConnection(cs))
            Dim ds2 As New DataSet
            odap2.Fill(ds2, "import")

            ' The builder supplies the insert commands that odap2.Update needs, and the brackets
            ' quote column names. It has to be attached before the first Update.
            Dim builder As New System.Data.Odbc.OdbcCommandBuilder(odap2)
            builder.QuotePrefix = "["
            builder.QuoteSuffix = "]"
            dt = ds2.Tables(0)
            Dim geometrytype As String = ""
            Dim gshead As Boolean = False
            Dim rdel As Boolean = True
            Dim ds3 As New DataSet
            ' ReadSchema takes the column types from the schema inside tmpXML. Only the first
            ' table is read.
            ds3.ReadXml(tmpXML, XmlReadMode.ReadSchema)

            Dim rowCount As Integer = 0
            Dim dr As DataTableReader = ds3.Tables(0).CreateDataReader
            Dim useRow As Boolean = False
            Dim hasGeocnt As Boolean = DataTableColumnExists(ds3.Tables(0), "geocnt")
            Dim goodRow As Boolean = False
            rowCount = 0
            Dim geoline As String = ""
            Dim tmpGeoLine As String
            While dr.Read
                rowCount += 1
                geoline = ""
                tmpGeoLine = ""
                useRow = True
                ' Every XML row must have a non-null geometrytype. A DBNull here throws, and the
                ' outer handler ends the import.
                geometrytype = CType(dr("geometrytype"), String)

                ' Polygon and polyline rows are dropped when geometry is null. When a geocnt
                ' column exists, they are also dropped when geocnt is null or below 2, so a line
                ' with geocnt 1 is skipped.
                If (geometrytype.ToLower = "polygon") Or (geometrytype.ToLower = "polyline") Then
                    If IsDBNull(dr("geometry")) Then
                        useRow = False
                    End If
                    If hasGeocnt = True Then
                        If IsDBNull(dr("geocnt")) Then
                            useRow = False
                        Else
                            If dr("geocnt") < 2 Then
                                useRow = False
                            End If
                        End If
                    End If
                End If
                ' rowCount counts every XML row, including rejected ones, so the range always
                ' refers to positions in the XML and not to kept rows.
                If useRow = True And rowCount >= startRow And rowCount <= endRow Then

                    ' cnt is checked before it is incremented, so the first flush happens once
                    ' 5000 rows have been added. The listed totals stop at 160000, and rows added
                    ' after that wait for the final Update.
                    Select Case cnt
                        Case 5000, 10000, 15000, 20000, 25000, 30000, 35000, 40000, 60000, 80000, 100000, 120000, 140000, 160000
                            Try
                                ' Update inserts the pending added rows and marks them unchanged,
                                ' so later batches do not send them again.
                                odap2.Update(ds2, "import")
                            Catch ex1 As Exception
                                Throw

                            End Try
                            builder.Dispose()
                            builder = Nothing
                            builder = New System.Data.Odbc.OdbcCommandBuilder(odap2)
                            builder.QuotePrefix = "["
                            builder.QuoteSuffix = "]"
                            dt = ds2.Tables(0)

                            GC.Collect()
                    End Select
                    ' Rows.Add with no values adds a default row to the table at once. The
                    ' assignments below then fill it.
                    Dim newRow As DataRow = dt.Rows.Add
                    Dim Lon As Double = 0
                    Dim lat As Double = 0

                    cnt = cnt + 1


                    ' The column named in cboLabel.Text must exist in the XML, or the outer
                    ' handler ends the import.
                    newRow("_gslabel") = dr.Item(cboLabel.Text)
                    ' Every other target column is copied by the same name from the XML row. A
                    ' target column that the XML lacks throws and stops the import.
                    For Each col As DataColumn In dt.Columns
                        Select Case col.Caption.ToLower
                            Case "geometry", "geometrytype", "gsid", "_gslabel", "xlong", "ylat", "geo", "geolist"
                            Case Else

                                newRow.Item(col.Caption) = dr.Item(col.Caption)
                        End Select
                    Next
                    Dim geoList As String = ""
                    Select Case geometrytype.ToLower

                        Case "point"

                            ' Point text comes from x1 and y1 in the invariant culture. For x1 =
                            ' 12.5 and y1 = 41.9 this gives "point (12.5 41.9)".
                            geoList = "point (" + Convert.ToString(dr("x1"), System.Globalization.CultureInfo.InvariantCulture) + " " + Convert.ToString(dr("y1"), System.Globalization.CultureInfo.InvariantCulture) + ")"
                        Case "polygon", "polyline"
                            If dt.Columns.Contains("geometry") Then newRow("geometry") = dr("geometry")
                            ' m_sList is indexed by rowCount - 1, so it must hold one entry per
                            ' XML row in read order, including rejected rows.
                            geoList = m_sList(rowCount - 1)
                    End Select
                    newRow("geometrytype") = geometrytype
                    newRow("xlong") = dr("x1")
                    newRow("ylat") = dr("y1")
                    ' A failed geolist assignment is ignored, and the row is still written.
                    Try
                        newRow("geolist") = geoList

                    Catch ex1 As Exception

                    End Try
                    If newRow("geolist") = "" Then
                        Debug.Print("empty")

                    End If
                End If
            End While

            Try
                ' Writes the rows added since the last batch flush.
                odap2.Update(ds2, "import")
                odap2.Dispose()
                odap2 = Nothing
                odap.Dispose()
                odap = Nothing
                If ds IsNot Nothing Then ds.Dispose()
                ds2.Dispose()
                ds = Nothing
                ds2 = Nothing
                dr = Nothing
            Catch ex As Exception
                Throw
            End Try

            ' geometrytype keeps the last row's value, so it stays empty when the XML had no rows,
            ' and the post-processing is then skipped.
            If geometrytype <> "" Then

                Try
                    ' The count covers the whole table after the import, not just the rows added
                    ' by this call.
                    Dim odap3 As OdbcDataAdapter = New OdbcDataAdapter("select count(gsid) from " & m_ActiveLayer, New Odbc.OdbcConnection(cs))
                    Dim ds3b As New DataSet()
                    odap3.Fill(ds3b, m_ActiveLayer)
                    TextBox1.Text = TextBox1.Text & vbCrLf & "Import complete: " & ds3b.Tables(0).Rows(0).Item(0).ToString & " Features Imported"
                    ' Copies the shape extent fields into the layer extent fields shown on the
                    ' form.
                    txtXMax.Text = txtShpXMAX.Text
                    txtYMax.Text = txtShpYMAX.Text
                    txtXMin.Text = txtShpXMIN.Text
                    txtYMin.Text = txtShpYMIN.Text
                    txtCnt.Text = ds3b.Tables(0).Rows(0).Item(0).ToString()
                    UpdateGsLayer(m_ActiveLayer, "NewWebLayer")
                    odap3.Dispose()
                    ds3b.Dispose()
                    odap3 = Nothing
                    ds3b = Nothing
                Catch ex As Exception

                End Try
                Dim wf As New clsWorkFlows
                ' Rows with xlong 0 are removed before any geometry is built.
                Dim sql2 As String = "Delete " & m_ActiveLayer & " where xlong = 0"
                wf.RunDeleteQuery2(m_CS, sql2)
                ' Converts every row's GEOLIST text to geometry with SRID 4326 in one statement.
                ' When UpdateODBCTable2 returns False, the repair path below is offered instead.
                sql2 = "update " & m_ActiveLayer & " set geo = geometry::STGeomFromText(GEOLIST, 4326)"
                If wf.UpdateODBCTable2(m_CS, m_ActiveLayer, sql2) = True Then
                    sql2 = "update " & m_ActiveLayer & " set geo = geo.MakeValid()"
                    wf.UpdateODBCTable2(m_CS, m_ActiveLayer, sql2)
                    ' GeoJSON is built only after the index succeeds and RadioButton4 is checked.
                    ' The column is dropped and added again, so its old content is replaced.
                    If CreateLayerIndex(m_CS, m_ActiveLayer) = True Then
                        If RadioButton4.Checked = True Then
                            wf.DropField(m_CS, m_ActiveLayer, "geojson")
                            wf.AddField(m_CS, m_ActiveLayer, "GEOJSON", "string", "MAX")
                            BuildGeoJSON(m_CS, m_ActiveLayer)
                        End If

                    Else
                        ShowWorkingGo(False, "")
                        Application.DoEvents()
                        ShowMessageGo(True, "Index creation failed. ")
                    End If
                Else
                    ShowWorkingGo(False, "")
                    Application.DoEvents()
                    ' If the user agrees, geometry is rebuilt row by row. Rows whose geo is still
                    ' null are then deleted, and the same count report runs.
                    If ShowMessageGo(True, "Geometry creation failed. Do you want to try to fix the geometry?") = True Then
                        ShowWorkingGo(True, "Working on Geometry")
                        FixGeometry(m_CS, m_ActiveLayer)
                        sql2 = "delete from " & m_ActiveLayer & " where geo is null"
                        wf.RunDeleteQuery(m_CS, sql2)
                        Try
                            Dim odap3 As OdbcDataAdapter = New OdbcDataAdapter("select count(gsid) from " & m_ActiveLayer, New Odbc.OdbcConnection(cs))
                            Dim ds3b As New DataSet()
                            odap3.Fill(ds3b, m_ActiveLayer)
                            TextBox1.Text = TextBox1.Text & vbCrLf & "Import complete: " & ds3b.Tables(0).Rows(0).Item(0).ToString & " Features Imported"
                            txtXMax.Text = txtShpXMAX.Text
                            txtYMax.Text = txtShpYMAX.Text
                            txtXMin.Text = txtShpXMIN.Text
                            txtYMin.Text = txtShpYMIN.Text
                            txtCnt.Text = ds3b.Tables(0).Rows(0).Item(0).ToString()
                            UpdateGsLayer(m_ActiveLayer, "NewWebLayer")
                            odap3.Dispose()
                            ds3b.Dispose()
                            odap3 = Nothing
                            ds3b = Nothing
                        Catch ex As Exception

                        End Try

                    End If
                End If

            End If

        Catch ex As Exception
            ' cnt shows how many rows had been added when the failure occurred.
            Debug.WriteLine(cnt.ToString)
            TextBox1.Text &= vbCrLf & "Import failed: " & ex.Message
        End Try

    End Sub

    ''' <summary>
    ''' Loads every existing QuickSearch row, so Update only inserts the new ones. Each XML row is
    ''' appended with its five columns copied, and all rows are written in one Update at the end.
    ''' Any missing column throws and is logged.
    ''' </summary>
    Private Sub ImportQuickSearchXML(ByVal argFile As String)
        Dim cnt As Integer
        Try
            Dim cs As String = m_CS
            Dim sql As String = ""
            Dim dt As DataTable
            sql = "Select * from QuickSearch"

            Dim odap2 As New OdbcDataAdapter(sql, New Odbc.OdbcConnection(cs))
            Dim ds2 As New DataSet
            odap2.Fill(ds2, "import")

            Dim builder As New System.Data.Odbc.OdbcCommandBuilder(odap2)
            builder.QuotePrefix = "["
            builder.QuoteSuffix = "]"
            dt = ds2.Tables(0)
            Dim gshead As Boolean = False

            Dim rdel As Boolean = True
            Dim ds3 As New DataSet
            ds3.ReadXml(argFile, XmlReadMode.ReadSchema)
            Dim rowCount As Integer = 0
            Dim dr As DataTableReader = ds3.Tables(0).CreateDataReader
            Dim useRow As Boolean = False
            Dim hasGeocnt As Boolean = DataTableColumnExists(ds3.Tables(0), "geocnt")
            Dim goodRow As Boolean = False
            rowCount = 0
            Dim geoline As String = ""
            Dim tmpGeoLine As String
            While dr.Read
                rowCount += 1
                geoline = ""
                tmpGeoLine = ""

                useRow = True

                If useRow = True Then

                    Dim newRow As DataRow = dt.Rows.Add
                    Dim Lon As Double = 0
                    Dim lat As Double = 0

                    newRow("searchvalue") = dr.Item("searchvalue")
                    newRow("description") = dr.Item("description")
                    newRow("type") = dr.Item("type")
                    newRow("latitude") = dr.Item("latitude")
                    newRow("longitude") = dr.Item("longitude")
                    cnt = cnt + 1
                End If
            End While

            ' Write errors are logged, not rethrown, and the count message appears only on
            ' success.
            Try
                odap2.Update(ds2, "import")
                odap2.Dispose()
                odap2 = Nothing

                ds2.Dispose()
                ds2 = Nothing
                dr = Nothing
                AddtoToolLog(cnt.ToString & " records imported...")
            Catch ex As Exception
                AddtoToolLog("Error: " & ex.Message)
            End Try



        Catch ex As Exception
            Debug.WriteLine(cnt.ToString)
            AddtoToolLog("Error: " & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Builds WKT text from the points in the order given, and no closing point is added. Points
    ''' (1,2) and (3,4) give "LINESTRING (1 2, 3 4)" as a polyline and "POLYGON ((1 2, 3 4))" for
    ''' any other type. Empty input gives "LINESTRING ()".
    ''' </summary>
    Private Function PointstoList22(ByVal argPoints() As PNT2D, ByVal argType As String) As String
        Try
            Dim v2 As New System.Text.StringBuilder
            Dim vertText As String = ""
            If argType.ToLower = "polyline" Then
                v2.Append("LINESTRING (")
            Else
                v2.Append("POLYGON ((")
            End If

            Try
                Dim vert As PNT2D
                Dim j As Integer = 0
                For j = 0 To argPoints.Length - 1
                    vert = argPoints(j)
                    ' The last vertex gets no trailing ", " separator.
                    If j = argPoints.Length - 1 Then
                        ' Doubles are written with the invariant culture's number format.
                        v2.Append(vert.X.ToString(System.Globalization.CultureInfo.InvariantCulture) & " " & vert.Y.ToString(System.Globalization.CultureInfo.InvariantCulture))
                    Else
                        v2.Append(vert.X.ToString(System.Globalization.CultureInfo.InvariantCulture) & " " & vert.Y.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", ")
                    End If

                Next

            Catch ex As Exception

            End Try

            If argType.ToLower = "polyline" Then
                v2.Append(")")
            Else
                v2.Append("))")
            End If

            Return v2.ToString

        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Reads the XML text and holds each X element's value until the next Y element, then appends
    ''' one point. For example, &lt;X&gt;1&lt;/X&gt;&lt;Y&gt;2&lt;/Y&gt; yields the single point
    ''' (1,2). The result is Nothing when no Y element is found.
    ''' </summary>
    Private Function GetPNTF(ByVal argGeometry As String) As PNT2D()
        Dim byteGeom() As Byte = StrToByteArray(argGeometry)
        Dim ms As New System.IO.MemoryStream(byteGeom)
        Dim xread As New Xml.XmlTextReader(ms)
        ' With no resolver, the reader does not fetch external resources named in the XML.
        xread.XmlResolver = Nothing
        Dim X As String = ""
        Dim Y As String = ""
        Dim ctr As Integer = 0
        Dim pntf() As PNT2D = Nothing
        ' A parse or conversion error is stored in m_Exception, and the points read so far are
        ' still returned.
        Try
            While xread.Read
                If xread.Name = "X" Then
                    X = xread.ReadString
                ElseIf xread.Name = "Y" Then
                    Y = xread.ReadString
                    ' The array grows by one element for each point.
                    ReDim Preserve pntf(ctr)
                    ctr = ctr + 1
                    pntf(ctr - 1).X = CType(X, Double)
                    pntf(ctr - 1).Y = CType(Y, Double)
                    X = 0
                    Y = 0
                End If
            End While
        Catch ex As Exception
            m_Exception = ex
        End Try

        byteGeom = Nothing
        ms.Dispose()
        ms = Nothing
        xread = Nothing
        Return pntf
    End Function

    ''' <summary>
    ''' Passes polygon and polyline types to PointstoList22. For any other type geom is never
    ''' assigned, so the function returns Nothing.
    ''' </summary>
    Private Function GetGeomList(ByVal argType As String, ByVal pntf() As PNT2D) As String
        Try
            Dim geom As String
            Try
                If argType.ToLower = "polygon" Then
                    geom = PointstoList22(pntf, "polygon")
                ElseIf argType.ToLower = "polyline" Then
                    geom = PointstoList22(pntf, "polyline")
                End If

            Catch ex As Exception

            End Try
            Return geom

        Catch ex As Exception
            m_Exception = ex
        End Try
        pntf = Nothing
        Return ""

    End Function


    ''' <summary>
    ''' Repeats the two geometry updates for each gsid separately, so a row whose GEOLIST text fails
    ''' conversion does not block the others. MakeValid runs only for rows whose conversion was
    ''' reported as successful. The caller then deletes rows that are still without geo.
    ''' </summary>
    Private Sub FixGeometry(ByVal argCS As String, ByVal argActiveLayer As String)
        Try

            Dim odap As OdbcDataAdapter = New OdbcDataAdapter("select * from " & argActiveLayer, New Odbc.OdbcConnection(argCS))
            Dim ds As DataSet = New DataSet()
            Dim geoList As String
            odap.Fill(ds, argActiveLayer)
            AddtoToolLog("Connection: Success")
            geoList = ""
            Dim dt As DataTable
            dt = ds.Tables(0)
            Dim r As Object
            Dim wf As New clsWorkFlows
            For Each r In dt.Rows
                Dim gsid As Integer
                ' gsid must be non-null and convertible to Integer, or the loop stops and the
                ' error is logged.
                gsid = r("gsid")
                geoList = "update " & argActiveLayer & " set geo = geometry::STGeomFromText(GEOLIST, 4326) "
                geoList = geoList & " where gsid = " & gsid.ToString
                If wf.UpdateODBCTable2(argCS, argActiveLayer, geoList) = True Then
                    geoList = "update " & argActiveLayer & " set geo = geo.MakeValid() "
                    geoList = geoList & " where gsid = " & gsid.ToString
                    wf.UpdateODBCTable2(argCS, argActiveLayer, geoList)
                End If

            Next
            AddtoToolLog("Processed: " & dt.Rows.Count.ToString & " Rows")


        Catch ex As Exception
            AddtoToolLog("Error: " & ex.Message)
        End Try
    End Sub


#End Region
End Class
