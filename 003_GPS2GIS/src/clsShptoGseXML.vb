' Converts point data from several sources into one DataSet shape: a single "GsLayer" table that
' holds the source attribute columns first, followed by six added columns (m_arc, m_arctype, m_x,
' m_y, m_append, m_fid). Sources are an existing DataSet with X/Y columns, a GSE XML file, an
' ODBC-read geodatabase table, and a shapefile .dbf/.shx/.shp set. BuildXMLDataset builds the
' empty schema from "name^type^length" descriptors. Each Create method derives those descriptors
' from its source, then adds one row per source record, storing a one-point List(Of Point3d) in
' m_arc. BigtoLittle, ReadPntZM and ByteArraytoPoints decode the binary geometry. Option Strict
' Off permits the implicit Object, String and number conversions used throughout, such as
' assigning the string c(2) to MaxLength.
Option Strict Off
Imports System.Drawing
Imports System.IO

Public Class clsShptoGseXML

    '##############################################
    'These do not yet handle M values in shapefiles
    '##############################################

    Private Structure RecHeader
        Public Type As Integer
        Public ContentLength As Integer
    End Structure
    ''' <summary>
    ''' One decoded shapefile point record: type is the shape type code, and z and m stay 0 unless
    ''' ReadPntZM reads a non-type-1 record.
    ''' </summary>
    Private Structure PointZM
        Public type As Integer
        Public x As Double
        Public y As Double
        Public z As Double
        Public m As Double
    End Structure

    ''' <summary>
    ''' Fills the form's two combo boxes with the usable column captions and restores the last X/Y
    ''' choice from argFileInfoShp. It then either shows the dialog or lets the form pick without
    ''' prompting, and saves the chosen names back. Finally it appends the six Gps2Gis columns and
    ''' fills them for every row. The DataSet is modified in place and returned. On any exception
    ''' the same, possibly half-filled DataSet is returned.
    ''' </summary>
    Public Function AddGPS2GISFields(ByVal argDs As DataSet, ByVal argFileInfoShp As clsFileInfoShp, Optional ByVal PromptXY As Boolean = True) As DataSet

        Try
            Dim cForm As New frmSetXY

            Dim xFld As String = ""
            Dim yFld As String = ""
            With cForm
                .ComboBox1.Items.Add("None")
                .ComboBox2.Items.Add("None")
                Dim dc As DataColumn
                For Each dc In argDs.Tables(0).Columns
                    Dim typeName As String = dc.DataType.Name.ToLower
                    ' Object and DateTime columns are left out, so neither can be chosen as a
                    ' coordinate source for Val below.
                    If typeName = "object" Or typeName = "datetime" Then
                    Else
                        .ComboBox1.Items.Add(dc.Caption)
                        .ComboBox2.Items.Add(dc.Caption)
                    End If
                Next
                ' Index 0 is "None", so without a saved choice neither coordinate field is
                ' selected.
                .ComboBox1.SelectedIndex = 0
                .ComboBox2.SelectedIndex = 0

                'Restore the previously chosen X and Y fields
                Try
                    ' The inner Try keeps a failure while restoring the saved names from aborting
                    ' the whole method.
                    If argFileInfoShp.FieldX <> "" Then
                        .ComboBox1.Text = argFileInfoShp.FieldX
                    End If
                    If argFileInfoShp.FieldY <> "" Then
                        .ComboBox2.Text = argFileInfoShp.FieldY
                    End If
                Catch ex As Exception

                End Try
                If PromptXY = True Then
                    .ShowDialog()
                Else
                    cForm.CheckforXYFields()
                End If
                ' The combo text is read after either path, so whatever the dialog or
                ' CheckforXYFields left selected becomes the coordinate field.
                xFld = .ComboBox1.Text
                yFld = .ComboBox2.Text
                argFileInfoShp.FieldX = xFld
                argFileInfoShp.FieldY = yFld

                'Add the Gps2Gis fields and populate them
                Dim dt As DataTable = argDs.Tables(0)
                ' Columns.Add throws if a column of that name already exists, so a table that
                ' already has these columns goes to the outer Catch and comes back without them
                ' filled.
                dt.Columns.Add("m_arc", GetType(System.Object))
                dt.Columns.Add("m_arctype", GetType(System.String))
                dt.Columns.Add("m_x", GetType(System.Double))
                dt.Columns.Add("m_y", GetType(System.Double))
                dt.Columns.Add("m_append", GetType(System.String))
                dt.Columns.Add("m_fid", GetType(System.Int32))
                Dim fid As Integer = 0
                Dim dr As DataRow
                'Populate with the Points in an arc field
                For Each dr In dt.Rows
                    dr("m_fid") = fid
                    dr("m_arctype") = "point"
                    dr("m_append") = "NA"
                    Dim p3d As New Point3d
                    p3d.x = 0
                    p3d.y = 0
                    p3d.z = 0
                    ' The "none" test ignores case; a missing choice or a DBNull value leaves the
                    ' coordinate at 0. Val reads only a leading number, so "12.5m" gives 12.5 and
                    ' "abc" gives 0.
                    If xFld.ToLower <> "none" Then
                        If Not IsDBNull(dr(xFld)) Then
                            p3d.x = Val(dr(xFld))
                        End If
                    End If
                    If yFld.ToLower <> "none" Then
                        If Not IsDBNull(dr(yFld)) Then
                            p3d.y = Val(dr(yFld))
                        End If
                    End If
                    dr("m_x") = p3d.x
                    dr("m_y") = p3d.y
                    ' Each row gets its own one-point list, so later edits to one row's arc do not
                    ' touch another row.
                    Dim arc As New List(Of Point3d)
                    arc.Add(p3d)
                    dr("m_arc") = arc
                    ' AcceptChanges makes the filled values the row's original state, so the rows
                    ' are not reported as modified.
                    dr.AcceptChanges()
                    fid += 1
                Next
            End With
            cForm.Dispose()
            cForm = Nothing

            Return argDs
        Catch ex As Exception
            Return argDs
        End Try
    End Function
    ''' <summary>
    ''' Each descriptor is "name^type^length", for example "NAME^String^50" gives a String column
    ''' with MaxLength 50, "ELEV^Double^-1" gives a Double, and a bare "NAME" gives an unlimited
    ''' String. A type that matches none of the listed names, including "string" or "boolean",
    ''' becomes a String and must have a third part. Without one, c(2) throws and the method returns
    ''' Nothing.
    ''' </summary>
    Public Function BuildXMLDataset(ByVal flds() As String) As DataSet
        Try
            'Builds empty dataset schema
            Dim ds As New DataSet
            Dim dt As DataTable
            ' Callers look the table up as "gslayer"; DataSet table lookup by name falls back to
            ' ignoring case when there is a single match.
            dt = ds.Tables.Add("GsLayer")
            Dim haveMUID As Boolean = False

            'For each field passed in build schema
            Dim f As String
            For Each f In flds
                'parse out the attributes.  Need to have first the field, then the
                'type, length (-1 if a number type, or string length
                'if it is a string).  Delimit by the ^ symbol
                Dim c() As String
                c = f.Split("^")
                If c(0).ToLower = "muid_g" Then
                    haveMUID = True
                End If

                If c.Length > 1 Then

                    Select Case c(1).ToLower
                        Case "double"
                            dt.Columns.Add(c(0), GetType(System.Double))
                        Case "datetime"
                            dt.Columns.Add(c(0), GetType(System.DateTime))
                        Case "object"
                            dt.Columns.Add(c(0), GetType(System.Object))
                        Case "single"
                            dt.Columns.Add(c(0), GetType(System.Single))
                        Case "int32"
                            dt.Columns.Add(c(0), GetType(System.Int32))
                        Case "int16"
                            dt.Columns.Add(c(0), GetType(System.Int16))
                        Case Else
                            dt.Columns.Add(c(0), GetType(System.String))
                            dt.Columns(c(0)).MaxLength = c(2)
                    End Select
                Else
                    dt.Columns.Add(f, GetType(System.String))
                End If
            Next

            'Create Gps2Gis Point Fields for starting point.
            dt.Columns.Add("m_arc", GetType(System.Object))
            dt.Columns.Add("m_arctype", GetType(System.String))
            dt.Columns.Add("m_x", GetType(System.Double))
            dt.Columns.Add("m_y", GetType(System.Double))
            dt.Columns.Add("m_append", GetType(System.String))
            dt.Columns.Add("m_fid", GetType(System.Int32))


            Return ds


        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Loads the XML into a DataSet and reads it through a DataTableReader. Read without NextResult
    ''' only walks the first table. Geometry and derived extent/length/area columns are dropped, the
    ''' remaining columns are kept, and the point is taken from x1 and y1.
    ''' </summary>
    Friend Function CreateXMLfromGseXML(ByVal argFile As String) As DataSet
        Dim ds, dsOrig As DataSet
        Dim rs As DataTableReader
        Try
            dsOrig = New DataSet
            dsOrig.ReadXml(argFile)
            rs = dsOrig.CreateDataReader

            Dim dt As DataTable
            Dim rec As DataRow
            Dim fld As String
            Dim Flds() As String
            Dim arc As List(Of Point3d)
            Dim pnt As Point3d
            Dim xLoc As Integer = 0
            Dim yLoc As Integer = 0
            Dim srcNames As New List(Of String)
            ReDim Flds(0)

            For i As Integer = 0 To rs.FieldCount - 1
                Dim colName As String = rs.GetName(i)
                Select Case colName.ToLower
                    Case "geometry", "geometrytype", "m_arc", "m_arctype"
                    Case "x1", "y1", "minx", "miny", "maxx", "maxy", "fid", "gslength", "gsarea"
                    Case Else
                        yLoc += 1
                        ' Only the text after the last dot is kept as the column name, and length
                        ' -1 makes string columns unlimited. For example, a String column
                        ' "layer.NAME" becomes "NAME^String^-1".
                        fld = colName.Split(".")(colName.Split(".").Length - 1) & "^" & rs.GetDataTypeName(i) & "^-1"
                        ReDim Preserve Flds(yLoc - 1)
                        Flds(yLoc - 1) = fld
                        ' srcNames keeps the full source names in the same order as the kept
                        ' columns, so a column's ordinal in the new table indexes its source name.
                        srcNames.Add(colName)
                End Select
            Next

            ds = BuildXMLDataset(Flds)
            dt = ds.Tables("gslayer")


            Dim y As Integer
            'Fill Dataset with values from oleDB Dataset
            y = 0

            Do While rs.Read
                rec = dt.Rows.Add()
                For Each c As DataColumn In dt.Columns
                    Select Case c.Caption.ToLower
                        Case "m_arc", "m_arctype"
                        Case "m_x", "m_y", "m_append", "m_fid"
                        Case Else
                            ' This relies on the kept columns occupying ordinals 0..n-1 of the new
                            ' table; the m_ columns come after and are skipped above.
                            rec(c.Caption) = rs(srcNames(c.Ordinal))
                    End Select
                Next


                'Place the Point in a field anyway!
                arc = New List(Of Point3d)
                ' The source must have x1 and y1 columns; if either is missing the read throws and
                ' the whole method returns Nothing. Z is always 0 here.
                pnt = New Point3d(rs("x1"), rs("y1"), 0)
                arc.Add(pnt)
                rec("m_arc") = arc
                rec("m_arctype") = "point"
                rec("m_append") = "NA"
                ' m_fid numbers the rows from 0 in read order.
                rec("m_fid") = y
                rec("m_x") = rs("x1")
                rec("m_y") = rs("y1")
                y += 1
            Loop
            Return ds

        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' BinaryReader reads little-endian, so reversing the four bytes first yields the big-endian
    ''' value. For example, bytes 00 00 00 32 become 32 00 00 00 and read as 50. The caller's array
    ''' is reversed in place. On failure Nothing converts to 0.
    ''' </summary>
    Friend Function BigtoLittle(ByVal argBytes() As Byte) As Integer
        'Swap Hi-Lo to Lo-Hi Indian!
        Try
            Array.Reverse(argBytes)
            Dim bf As New BinaryReader(New MemoryStream(argBytes))
            Dim num As Integer = bf.ReadInt32
            bf.Close()
            bf = Nothing
            Return num
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Expects one whole .shp record including its 8-byte header. That header holds two big-endian
    ''' integers, which are consumed together as one discarded Double. The little-endian shape type
    ''' follows, then x and y. Any type other than 1 also reads z and m. A buffer too short for
    ''' these reads is swallowed by the Catch, leaving the fields read so far and 0 in the rest.
    ''' </summary>
    Private Function ReadPntZM(ByVal argbytes() As Byte) As PointZM
        'Little Indian format used
        Dim bf As New BinaryReader(New System.IO.MemoryStream(argbytes))

        ReadPntZM.x = 0
        ReadPntZM.y = 0
        ReadPntZM.z = 0
        ReadPntZM.m = 0
        Try
            bf.ReadDouble() 'rec number
            ReadPntZM.type = bf.ReadInt32           'type
            If ReadPntZM.type = 1 Then
                ReadPntZM.x = bf.ReadDouble
                ReadPntZM.y = bf.ReadDouble
            Else
                ReadPntZM.x = bf.ReadDouble
                ReadPntZM.y = bf.ReadDouble
                ReadPntZM.z = bf.ReadDouble
                ReadPntZM.m = bf.ReadDouble
            End If

        Catch ex As Exception

        End Try
    End Function

    Friend Function CreateXMLfromGDB(ByVal argMDBName As String, ByVal argTable As String) As DataSet
        Try
            Dim byts() As Byte

            Dim cn As New clsCN
            Dim dsOrig As DataSet
            Dim rs As DataTableReader

            ' Doubling "]" keeps a table name containing "]" from ending the bracketed identifier
            ' early.
            dsOrig = cn.modGetOdbcDataSet(argMDBName, "select * from [" & argTable.Replace("]", "]]") & "]", argTable, "")
            Dim GdbDs As DataSet
            ' The second query supplies the schema, whose column MaxLength values become the
            ' string lengths in the descriptors below.
            GdbDs = cn.modGetOdbcDataSetSchema(argMDBName, "select * from [" & argTable.Replace("]", "]]") & "]", argTable, "")

            rs = dsOrig.CreateDataReader

            Dim Flds(rs.FieldCount - 1) As String
            Dim n As Integer = 0

            Dim fld As String
            Dim genDs As DataSet
            Dim arcFld As String
            Dim arc As List(Of Point3d)
            Dim pnt As Point3d
            Dim dt As DataTable
            Dim rec As DataRow
            Dim fields() As String


            'Create XML file from gdb
            Dim pad As Integer = 0

            For i As Integer = 0 To rs.FieldCount - 1
                fields = rs.GetName(i).Split(".")
                ' Schema column i is assumed to line up with reader column i, since both come from
                ' the same query.
                fld = fields(fields.Length - 1) & "^" & rs.GetDataTypeName(i) & "^" & GdbDs.Tables(0).Columns(i).MaxLength
                Flds(i) = fld
            Next

            genDs = BuildXMLDataset(Flds)
            dt = genDs.Tables("gslayer")
            arcFld = ""

            While rs.Read()
                rec = genDs.Tables(0).Rows.Add()
                ' Every row needs a non-null "shape" byte column; otherwise the cast throws and
                ' the whole method returns Nothing.
                byts = DirectCast(rs("shape"), Byte())
                arc = ByteArraytoPoints(byts)
                rec("m_arctype") = "point"
                rec("m_arc") = arc
                ' An empty arc, such as one from a blob with a count of 0, gives m_x and m_y of 0.
                ' The type is set to "point" regardless of the blob.
                If arc.Count > 0 Then
                    rec("m_x") = arc(0).x
                    rec("m_y") = arc(0).y
                Else
                    rec("m_x") = 0
                    rec("m_y") = 0
                End If
                rec("m_fid") = pad
                rec("m_append") = "NA"

                'populate
                For i As Integer = 0 To rs.FieldCount - 1
                    If IsDBNull(rs(i)) = False Then
                        rec(i) = rs(i)
                    End If
                Next
                pad += 1
            End While

            Return genDs
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Reads a little-endian Int32 point count, then x and y Doubles. Exit For stops after the
    ''' first point, so the list holds at most one point, and a count of 0 gives an empty list. A
    ''' short buffer makes the reads throw, and Nothing is returned.
    ''' </summary>
    Friend Function ByteArraytoPoints(ByVal argBytes() As Byte) As List(Of Point3d)
        Dim arc As List(Of Point3d)
        '
        Try
            arc = New List(Of Point3d)
            Dim byts() As Byte = argBytes
            Dim ms As New MemoryStream(byts)
            Dim br As New BinaryReader(ms)
            Dim num As Integer
            Dim pnt As Point3d
            num = br.ReadInt32
            Dim pt(num - 1) As PointF
            For i As Integer = 0 To num - 1
                pnt = New Point3d
                pnt.z = 0
                pnt.x = br.ReadDouble
                pnt.y = br.ReadDouble
                arc.Add(pnt)
                Exit For
            Next
            Return arc
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Walks the .shx index entry by entry to learn each record's content length, then reads that
    ''' many bytes back to back from the .shp. Attribute rows come from the .dbf, and all three
    ''' files share the base name in the g_DocsTemp folder. The .dbf rows are assumed to be in the
    ''' same order and number as the shape records.
    ''' </summary>
    Friend Function CreateXMLfromSHP2(ByVal argDBFName As String) As DataSet
        Dim shx As BinaryReader = Nothing
        Dim shp As BinaryReader = Nothing
        Try
            ' FILE_LENGTH record for a shx is for the entire shx file
            Dim shx_file_len As Integer
            ' These files start with the header immediately, no padding
            Dim shx_pad As Integer
            Dim shp_pad As Integer
            Dim ii As Integer
            Dim content_length As Integer
            '
            Dim cn As New clsCN
            Dim dsOrig As DataSet
            Dim rs As DataTableReader

            dsOrig = cn.modGetOdbcDataSet(CheckforSlash(g_DocsTemp) & argDBFName & ".dbf", "select * from [" & argDBFName.Replace("]", "]]") & "]", argDBFName, "")
            Dim ShpDs As DataSet
            ShpDs = cn.modGetOdbcDataSetSchema(CheckforSlash(g_DocsTemp) & argDBFName & ".dbf", "select * from [" & argDBFName.Replace("]", "]]") & "]", argDBFName, "")

            rs = dsOrig.CreateDataReader
            Dim ds As DataSet
            Dim Flds(rs.FieldCount - 1) As String
            Dim n As Integer = 0

            Dim fld As String
            Dim dt As DataTable
            For i As Integer = 0 To rs.FieldCount - 1
                Dim fields() As String = rs.GetName(i).Split(".")
                fld = fields(fields.Length - 1) & "^" & rs.GetDataTypeName(i) & "^" & ShpDs.Tables(0).Columns(i).MaxLength
                Flds(i) = fld
            Next

            ds = BuildXMLDataset(Flds)
            dt = ds.Tables("gslayer")

            ' open the shx and shp files to read from
            shx = New BinaryReader(File.OpenRead(CheckforSlash(g_DocsTemp) & argDBFName & ".shx"))
            shp = New BinaryReader(File.OpenRead(CheckforSlash(g_DocsTemp) & argDBFName & ".shp"))
            shx.ReadBytes(24)
            ' The .shx header holds the file length at byte 24 as a big-endian count of 16-bit
            ' words. Reading 4 more and skipping 72 brings both files to byte 100.
            shx_file_len = BigtoLittle(shx.ReadBytes(4))
            shx_pad = 28
            shx.ReadBytes(72)

            shp.ReadBytes(100)
            shx_pad = 100
            shp_pad = 100
            n = 0
            ' The loop compares bytes with the word length times 2. For example, 3 index entries
            ' give 100 + 3*8 = 124 bytes = 62 words, so the loop runs three times.
            Do While shx_pad < shx_file_len * 2
                ' read the current record number and content length from the shx file
                ii = BigtoLittle(shx.ReadBytes(4))
                content_length = BigtoLittle(shx.ReadBytes(4))

                shx_pad = shx_pad + 8

                ' Content length is in 16-bit words, plus the 8-byte record header. For example, a
                ' Point record of 10 words reads 28 bytes (8 header, 4 type, 16 x/y), and a PointZ
                ' of 18 words reads 44 bytes, enough for x, y, z and m.
                Dim pZM As PointZM = ReadPntZM(shp.ReadBytes(content_length * 2 + 8))
                shp_pad = shp_pad + 8 + content_length * 2

                Dim arc As List(Of Point3d)
                arc = New List(Of Point3d)
                Dim pnt As New Point3d(pZM.x, pZM.y, pZM.z)
                arc.Add(pnt)
                ' The attribute reader is advanced once per shape record; if the .dbf has fewer
                ' rows, reading rs(ii) throws and the method returns Nothing.
                rs.Read()
                Dim rec As DataRow
                rec = dt.Rows.Add()

                ' Codes follow the shapefile shape types; any other code leaves m_arctype empty.
                ' The arc still holds only the single point ReadPntZM decoded.
                Select Case pZM.type
                    Case 1
                        rec("m_arctype") = "point"
                    Case 3
                        rec("m_arctype") = "polyline"
                    Case 5
                        rec("m_arctype") = "polygon"
                    Case 11
                        rec("m_arctype") = "point3d"
                    Case 13
                        rec("m_arctype") = "polyline3d"
                    Case 15
                        rec("m_arctype") = "polygon3d"
                End Select

                rec("m_arc") = arc
                If arc.Count > 0 Then
                    rec("m_x") = arc(0).x
                    rec("m_y") = arc(0).y
                Else
                    rec("m_x") = 0
                    rec("m_y") = 0
                End If
                rec("m_fid") = n
                rec("m_append") = "NA"

                'populate
                For ii = 0 To rs.FieldCount - 1
                    If IsDBNull(rs(ii)) = False Then
                        rec(ii) = rs(ii)
                    End If
                Next

                n += 1
            Loop

            shx.Close()
            shp.Close()


            Return ds
        Catch ex As Exception
            ' Both readers are closed on the failure path as well, so the files are not left open.
            If Not shx Is Nothing Then shx.Close()
            If Not shp Is Nothing Then shp.Close()
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Reads the .shp header for the file-level shape type, then reads one shape record for each
    ''' .dbf row. Geometry is decoded only for types 1 and 11. For other types, each row gets an
    ''' empty arc and m_x/m_y of 0, and the .shp stream is not advanced.
    ''' </summary>
    Friend Function CreateXMLfromSHP(ByVal argDBFName As String) As DataSet
        Dim strProcName As String = "WriteShapetoXML"
        Dim br As BinaryReader = Nothing
        Try
            Dim fields() As String
            Dim X1, Y1, z As Double
            Dim recnum As Double
            Dim j As Integer
            Dim Point_3d_Arc As List(Of Point3d)
            Dim readpnt As Boolean = True
            Dim p3d As Point3d
            Dim i As Integer

            br = New BinaryReader(System.IO.File.OpenRead(CheckforSlash(g_DocsTemp) & argDBFName & ".shp"))
            ' The file shape type is the little-endian Int32 at byte 32. Skipping 64 more bytes
            ' reaches the first record at byte 100.
            br.ReadBytes(32)
            Dim ShapeType As Integer = br.ReadInt32
            br.ReadBytes(64)
            Dim cn As New clsCN
            Dim dsOrig As DataSet
            Dim rs As DataTableReader

            dsOrig = cn.modGetOdbcDataSet(CheckforSlash(g_DocsTemp) & argDBFName & ".dbf", "select * from [" & argDBFName.Replace("]", "]]") & "]", argDBFName, "")
            Dim ShpDs As DataSet
            ShpDs = cn.modGetOdbcDataSetSchema(CheckforSlash(g_DocsTemp) & argDBFName & ".dbf", "select * from [" & argDBFName.Replace("]", "]]") & "]", argDBFName, "")

            rs = dsOrig.CreateDataReader
            Dim ds As DataSet
            Dim Flds(rs.FieldCount - 1) As String
            Dim dt As DataTable
            Dim fld As String

            For i = 0 To rs.FieldCount - 1
                fields = rs.GetName(i).Split(".")
                fld = fields(fields.Length - 1) & "^" & rs.GetDataTypeName(i) & "^" & ShpDs.Tables(0).Columns(i).MaxLength
                Flds(i) = fld
            Next

            ds = BuildXMLDataset(Flds)
            dt = ds.Tables("gslayer")

            If Not rs Is Nothing Then
                Dim n As Integer = 0
                While rs.Read()
                    X1 = 0
                    Y1 = 0
                    Point_3d_Arc = New List(Of Point3d)
                    If readpnt = True Then
                        If ShapeType = 1 Or ShapeType = 11 Then
                            ' The record number is discarded. The per-record type in j is ignored,
                            ' and the file-level ShapeType decides the layout.
                            recnum = br.ReadInt32   'record number
                            ' recLen counts 16-bit words, so 18 words is 36 bytes: 4 for the type
                            ' plus 32 for x, y, z and m.
                            Dim recLen As Integer = BigtoLittle(br.ReadBytes(4)) 'content length in 16-bit words
                            j = br.ReadInt32        'shape type
                            X1 = br.ReadDouble
                            Y1 = br.ReadDouble
                            z = 0
                            If ShapeType = 11 Then
                                z = br.ReadDouble
                                ' M is optional: a PointZ record of 18 words carries it, one of 14 does not.
                                If recLen >= 18 Then br.ReadDouble() 'm value
                            End If
                            Point_3d_Arc = New List(Of Point3d)
                            p3d = New Point3d(X1, Y1, z)
                            Point_3d_Arc.Add(p3d)
                        End If

                        'Make layer here
                        Dim rec1 As DataRow
                        rec1 = dt.Rows.Add()

                        ' The row's type comes from the file-level ShapeType, so every row in the
                        ' layer gets the same m_arctype.
                        Select Case ShapeType
                            Case 1
                                rec1("m_arctype") = "point"
                            Case 3
                                rec1("m_arctype") = "polyline"
                            Case 5
                                rec1("m_arctype") = "polygon"
                            Case 11
                                rec1("m_arctype") = "point3d"
                            Case 13
                                rec1("m_arctype") = "polyline3d"
                            Case 15
                                rec1("m_arctype") = "polygon3d"
                        End Select

                        rec1("m_arc") = Point_3d_Arc
                        If Point_3d_Arc.Count > 0 Then
                            rec1("m_x") = Point_3d_Arc(0).x
                            rec1("m_y") = Point_3d_Arc(0).y
                        Else
                            rec1("m_x") = 0
                            rec1("m_y") = 0
                        End If
                        rec1("m_fid") = n
                        rec1("m_append") = "NA"
                        'populate
                        For i = 0 To rs.FieldCount - 1
                            If IsDBNull(rs(i)) = False Then
                                rec1(i) = rs(i)
                            End If
                        Next
                    End If

                    ' n advances once per .dbf row, so m_fid matches the attribute row order
                    ' starting at 0.
                    n += 1
                End While
            End If

            If Not br Is Nothing Then
                br.Close()
                br = Nothing
            End If

            cn.CleanUp()
            cn = Nothing

            Return ds
        Catch ex As Exception
            ' Unlike the other methods, this one keeps the error text in g_LastErrorMsg before
            ' returning Nothing.
            g_LastErrorMsg = ex.Message
            If Not br Is Nothing Then br.Close()
            Return Nothing
        End Try

    End Function
End Class
