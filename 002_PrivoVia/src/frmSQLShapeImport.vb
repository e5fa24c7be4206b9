Imports System.Data.Odbc
Imports System.Globalization

''' <summary>
''' Form1's SQL Import: loads a shapefile (in latitude/longitude, from the account's SQLImport
''' SHPWGS84 folder that sign-in creates) into a table of the ODBC connection picked in frmODBC:
''' its attribute columns, plus muid_g (a new id), x1/y1 (the point, or the first vertex) - the
''' X/Y fields the program's ODBC layers read - and the shape as WKT in geometrytype/geometry.
''' The table is created unless the rows are added to an existing one.
''' </summary>
Public Class frmSQLShapeImport

    ''' <summary>
    ''' The ODBC connection chosen by the caller. WriteTable reads its CS, so SetODBC must run
    ''' before an import.
    ''' </summary>
    Private m_ODBC As ODBCConnection

    Friend Sub SetODBC(ByVal argODBC As ODBCConnection)
        m_ODBC = argODBC
        labODBC.Text = "DSN: " & argODBC.DSN
    End Sub

    Private Sub frmSQLShapeImport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' The starting folder is the SQLImport folder under My Documents, narrowed to the
            ' signed-in account's SHPWGS84 subfolder when an account exists. Any failure leaves
            ' the box as it was, and the list is still filled.
            Dim sFolder As String = System.Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\GeoSync Go\SQLImport"
            If Not g_Blob Is Nothing AndAlso Not g_Blob.GoUser Is Nothing Then sFolder = sFolder & "\" & g_Blob.GoUser.GoUID & "\SHPWGS84"
            txtFolder.Text = sFolder
        Catch ex As Exception
        End Try
        FillList()
    End Sub

    Private Sub FillList()
        ListBox1.Items.Clear()
        Try
            ' A missing or unreadable folder throws here and is swallowed, so the list is just
            ' empty. Only file names are listed; butImport_Click joins each one back to txtFolder.
            For Each sFile As String In IO.Directory.GetFiles(txtFolder.Text, "*.shp")
                Dim fName As String = ""
                Dim fPath As String = ""
                GetFileName(sFile, fName, fPath)
                ListBox1.Items.Add(fName)
            Next
        Catch ex As Exception
        End Try
        ' Selecting the first file raises SelectedIndexChanged, which proposes a table name.
        If ListBox1.Items.Count > 0 Then ListBox1.SelectedIndex = 0
    End Sub

    Private Sub butBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butBrowse.Click
        Dim fb As New FolderBrowserDialog
        fb.SelectedPath = txtFolder.Text
        If fb.ShowDialog(Me) = DialogResult.OK Then
            txtFolder.Text = fb.SelectedPath
            FillList()
        End If
        fb.Dispose()
    End Sub

    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        If ListBox1.SelectedIndex < 0 Then Exit Sub
        Dim sName As String = CStr(ListBox1.SelectedItem)
        ' Drops the four-character extension and makes the rest SQL-safe: "My Roads.shp" gives
        ' "My_Roads".
        txtTable.Text = SqlName(sName.Substring(0, sName.Length - 4))
    End Sub

    Private Sub butImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butImport.Click
        ' Needs a selected file and a non-blank table name. ReadShapeFile and WriteTable catch
        ' their own exceptions, so the wait cursor is always reset below.
        If ListBox1.SelectedIndex < 0 Or txtTable.Text.Trim = "" Then Exit Sub
        ShowWaitCursor(True)
        labStatus.Text = "Reading " & CStr(ListBox1.SelectedItem) & "..."
        Application.DoEvents()
        Dim dt As DataTable = ReadShapeFile(CheckforSlash(txtFolder.Text) & CStr(ListBox1.SelectedItem))
        If dt Is Nothing Then
            labStatus.Text = "Cannot read the shapefile: " & modGeoSyncGo.g_LastErrorMsg
        Else
            ' With Append unchecked, the table is created first, so an existing table of that name
            ' makes WriteTable return -1. With it checked, the rows go into the existing table,
            ' whose columns must then match.
            Dim iRows As Integer = WriteTable(SqlName(txtTable.Text.Trim), dt, Not chkAppend.Checked)
            If iRows < 0 Then
                labStatus.Text = "Import failed: " & modGeoSyncGo.g_LastErrorMsg
            Else
                ' The count can be below the row total when inserting stopped partway, since
                ' WriteTable then returns the rows already written.
                labStatus.Text = iRows.ToString & " of " & dt.Rows.Count.ToString & " features imported into " & SqlName(txtTable.Text.Trim)
            End If
        End If
        ShowWaitCursor(False)
    End Sub

    Private Sub butClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Letters, digits and underscores only, so the name can stand in the SQL text.
    ''' </summary>
    Private Function SqlName(ByVal argName As String) As String
        Dim sb As New System.Text.StringBuilder
        For Each c As Char In argName
            ' Each other character becomes one underscore, so the length is kept: "a-b c" gives
            ' "a_b_c". Char.IsLetterOrDigit also accepts non-ASCII letters.
            If Char.IsLetterOrDigit(c) Or c = "_"c Then sb.Append(c) Else sb.Append("_"c)
        Next
        Return sb.ToString
    End Function

    ''' <summary>
    ''' The shapefile's attribute table (its .dbf, read as the layer builder reads it from
    ''' g_RootData\_Temp) with each record's shape added: muid_g, x1, y1, geometrytype and the WKT
    ''' geometry. Nothing when the files cannot be read (g_LastErrorMsg says why).
    ''' </summary>
    Friend Function ReadShapeFile(ByVal argShp As String) As DataTable
        Dim br As IO.BinaryReader = Nothing
        Try
            ' Copying to fixed names lets the .dbf be queried as table [temp] whatever the source
            ' is called. Each import overwrites the previous copies.
            Dim sTemp As String = g_RootData & "\_Temp"
            CreateFolder(sTemp)
            IO.File.Copy(argShp, sTemp & "\temp.shp", True)
            ' The .dbf path is the .shp path with its last three characters swapped, so roads.shp
            ' becomes roads.dbf.
            IO.File.Copy(argShp.Substring(0, argShp.Length - 3) & "dbf", sTemp & "\temp.dbf", True)
            Dim dsSource As DataSet = modGetOdbcDataSet(sTemp & "\temp.dbf", "select * from [temp]", "temp", "")
            If dsSource Is Nothing Then Return Nothing
            Dim dt As DataTable = dsSource.Tables(0).Copy
            dt.Columns.Add("muid_g", GetType(String))
            dt.Columns.Add("x1", GetType(Double))
            dt.Columns.Add("y1", GetType(Double))
            dt.Columns.Add("geometrytype", GetType(String))
            dt.Columns.Add("geometry", GetType(String))

            br = New IO.BinaryReader(IO.File.OpenRead(sTemp & "\temp.shp"))
            ' Skips the shapefile's 100-byte main header. Records follow in .dbf row order, so
            ' record i is given to row i.
            br.ReadBytes(100)
            For i As Integer = 0 To dt.Rows.Count - 1
                ' Record header: number and content length in 16-bit words, both big-endian.
                Dim hdr() As Byte = br.ReadBytes(8)
                ' If the .shp has fewer records than the .dbf, the loop ends and the leftover rows
                ' keep null shape columns and no muid_g. Surplus records are never read.
                If hdr.Length < 8 Then Exit For
                ' Bytes 4-7 hold the length in words, which is then doubled into bytes: 00 00 00
                ' 0A is 10 words, the 20 bytes of a point record (type, X, Y).
                Dim iWords As Integer = (CInt(hdr(4)) << 24) Or (CInt(hdr(5)) << 16) Or (CInt(hdr(6)) << 8) Or CInt(hdr(7))
                SetShape(dt.Rows(i), br.ReadBytes(iWords * 2))
            Next
            br.Close()
            br = Nothing
            Return dt
        Catch ex As Exception
            ' The message is left for the caller's status line. The reader is closed here because
            ' the close above was not reached.
            modGeoSyncGo.g_LastErrorMsg = ex.Message
            If Not br Is Nothing Then br.Close()
            Return Nothing
        End Try
    End Function

    Private Sub SetShape(ByVal argRow As DataRow, ByVal argShape() As Byte)
        Dim inv As CultureInfo = CultureInfo.InvariantCulture
        ' The id is set before the type check, so a record of unknown type, or one with too few
        ' points, still gets an id while x1, y1 and the geometry stay null.
        argRow("muid_g") = Guid.NewGuid.ToString
        Select Case GetShapeType(argShape)
            Case 1, 11, 21
                Dim t As Integer, x As Double, y As Double
                ReadPointShape(argShape, t, x, y)
                ' When t comes back as -1, the row keeps only its id.
                If t = -1 Then Exit Sub
                argRow("x1") = x
                argRow("y1") = y
                argRow("geometrytype") = "point"
                ' The invariant culture keeps a period as the decimal mark on any locale: x 12.5
                ' and y 55.75 give POINT (12.5 55.75).
                argRow("geometry") = "POINT (" & x.ToString(inv) & " " & y.ToString(inv) & ")"
            ' Polyline types 3, 13 and 23, and polygon types 5, 15 and 25. The points are written
            ' as one comma-separated sequence, and x1/y1 take the first point.
            Case 3, 5, 13, 15, 23, 25
                Dim pts() As PointF = ReadShape(argShape)
                If pts Is Nothing OrElse pts.Length < 2 Then Exit Sub
                Dim sPts As New System.Text.StringBuilder
                For j As Integer = 0 To pts.Length - 1
                    If j > 0 Then sPts.Append(", ")
                    sPts.Append(pts(j).X.ToString(inv) & " " & pts(j).Y.ToString(inv))
                Next
                argRow("x1") = CDbl(pts(0).X)
                argRow("y1") = CDbl(pts(0).Y)
                ' The last digit separates the two: 13 Mod 10 = 3 is a polyline, and 25 Mod 10 = 5
                ' is a polygon.
                If GetShapeType(argShape) Mod 10 = 3 Then
                    argRow("geometrytype") = "polyline"
                    argRow("geometry") = "LINESTRING (" & sPts.ToString & ")"
                Else
                    argRow("geometrytype") = "polygon"
                    argRow("geometry") = "POLYGON ((" & sPts.ToString & "))"
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Writes argDT into argTable of the connection: creates the table from the columns' types
    ''' when argCreate, then inserts every row with its values as parameters. Returns the rows
    ''' written, or -1 when the table could not be created or the connection opened.
    ''' </summary>
    Friend Function WriteTable(ByVal argTable As String, ByVal argDT As DataTable, ByVal argCreate As Boolean) As Integer
        Dim iRows As Integer = 0
        Try
            Using cn As New System.Data.Odbc.OdbcConnection(GetConnectionString(m_ODBC.CS))
                cn.Open()
                Dim sCols As New System.Text.StringBuilder
                Dim sMarks As New System.Text.StringBuilder
                Dim sCreate As New System.Text.StringBuilder
                ' The column list, the ? marks and the create definitions are built in one pass in
                ' DataTable column order. ODBC parameters are positional, so parameter j must stay
                ' paired with column j.
                For Each col As DataColumn In argDT.Columns
                    If sCols.Length > 0 Then
                        sCols.Append(",")
                        sMarks.Append(",")
                        sCreate.Append(", ")
                    End If
                    sCols.Append("[" & SqlName(col.ColumnName) & "]")
                    sMarks.Append("?")
                    sCreate.Append("[" & SqlName(col.ColumnName) & "] " & SqlType(col))
                Next
                If argCreate Then
                    Using cmd As New OdbcCommand("create table [" & argTable & "] (" & sCreate.ToString & ")", cn)
                        cmd.ExecuteNonQuery()
                    End Using
                End If
                ' At least 1, so an empty table still gives the bar a non-zero range.
                ProgressBar1.Maximum = Math.Max(argDT.Rows.Count, 1)
                ProgressBar1.Value = 0
                Using cmd As New OdbcCommand("insert into [" & argTable & "] (" & sCols.ToString & ") values (" & sMarks.ToString & ")", cn)
                    For Each col As DataColumn In argDT.Columns
                        ' The parameters are untyped, so each takes its type from the value
                        ' assigned per row.
                        cmd.Parameters.Add(New OdbcParameter())
                    Next
                    For Each dr As DataRow In argDT.Rows
                        For j As Integer = 0 To argDT.Columns.Count - 1
                            cmd.Parameters(j).Value = dr(j)
                        Next
                        iRows += cmd.ExecuteNonQuery()
                        ' Min keeps Value within Maximum, as a ProgressBar requires.
                        ProgressBar1.Value = Math.Min(iRows, ProgressBar1.Maximum)
                    Next
                End Using
            End Using
            Return iRows
        Catch ex As Exception
            modGeoSyncGo.g_LastErrorMsg = ex.Message
            ' Rows already inserted stay in the table, so a partial count is returned instead of
            ' -1, and the caller shows that count rather than the message.
            If iRows > 0 Then Return iRows
            Return -1
        End Try
    End Function

    Private Function SqlType(ByVal argCol As DataColumn) As String
        Select Case Type.GetTypeCode(argCol.DataType)
            Case TypeCode.Int16, TypeCode.Int32, TypeCode.Byte
                Return "int"
            Case TypeCode.Int64
                Return "bigint"
            ' Single and Decimal both map to float.
            Case TypeCode.Double, TypeCode.Single, TypeCode.Decimal
                Return "float"
            Case TypeCode.DateTime
                Return "datetime"
            Case TypeCode.Boolean
                Return "bit"
            Case Else
                ' The WKT can outgrow any varchar chosen here, so the geometry column gets text.
                If argCol.ColumnName = "geometry" Then Return "text"
                ' MaxLength 40 gives varchar(40). An unset MaxLength (-1), as on the added muid_g
                ' and geometrytype columns, or one above 4000, gives varchar(254).
                If argCol.MaxLength > 0 And argCol.MaxLength <= 4000 Then Return "varchar(" & argCol.MaxLength.ToString & ")"
                Return "varchar(254)"
        End Select
    End Function

End Class
