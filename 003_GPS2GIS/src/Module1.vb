Imports System.Text

Module Module1
    ' public variables
    Public g_LastErrorMsg As String
    Friend g_GPSFileInfo As clsFileInfoShp
    Friend g_GISFileinfo As clsFileInfoShp
    Friend g_Form As Form1
    Friend g_ODBCList As New List(Of ODBCConnection)
    Public g_WebID As String = ""
    Private mvarPassword As String = ""

    Friend g_Docs As String = ""
    Friend g_DocsTemp As String = ""
    Friend g_PromptSourceXY As Boolean = True
    Friend g_PromptTargetXY As Boolean = True

    Friend g_CWUser As String = ""
    Friend g_CWPwd As String = ""

    ' value for type of action during sync
    'add - append all entities from the source map layers to the target layers
    'replace - clear & append
    'synchronize - compare the layers and  add, update, remove entities
    'compare - compare the layers and
    Friend g_IxtaVikType As String = ""

    
#Region "Common Functions"
    ' function to add a string value to the List of string. 
    ' the function will add the value only if it does not exists
    ' CASE INSENSITIVE
    Friend Function AddtoStringList(ByRef argList As List(Of String), _
                                   ByVal argValue As String) As Boolean
        Try
            Dim nIndex As Integer = -1

            ' Entries are stored lowercased, so looking up the lowercased value makes the
            ' duplicate check case-insensitive. This holds only while every entry is added through
            ' this function.
            nIndex = argList.IndexOf(argValue.ToLower)

            If nIndex >= 0 Then
                Return False
            End If

            ' add the string value to the list of string
            argList.Add(argValue.ToLower)

            'return success
            Return True

        Catch ex As Exception
            ' A Nothing list or value also ends here and returns False.
            Return False

        End Try


    End Function

    ' this function will open an INI file and search for the specified KEY and
    ' returns either empty string or the VALUE of the Key
    Friend Function ReadIni(ByVal argFile As String, ByVal argKey As String) As String
        Try

            'get all the statement from the event script file
            Dim iniLines As String() = System.IO.File.ReadAllLines(argFile)

            ' find the script key
            Dim ndx As Integer = 0
            For Each s As String In iniLines
                ndx += 1
                ' The match is a case-insensitive prefix test on the trimmed line, so key "Path"
                ' also matches a line "PathList".
                If s.Trim.ToLower.StartsWith(argKey.ToLower) Then
                    ' ndx is already one past the matching line, so this returns the line after
                    ' the key, not the key line itself. A key on the last line indexes past the
                    ' end and falls to the catch, returning "".
                    Return iniLines(ndx)
                End If
            Next

            Return ""

        Catch ex As Exception
            Return ""

        End Try


    End Function
    ''' <summary>
    ''' Builds an empty temp9x.dbf in g_DocsTemp whose fields mirror argDT's columns. No rows are
    ''' copied.
    ''' </summary>
    Friend Function CreateDBFfromDT(ByVal argDT As DataTable, ByVal argGsImage As Boolean) As Boolean
        Try
            Dim strDBFile As String = CheckforSlash(g_DocsTemp) & "temp9x.dbf"
            ' delete the file before you overwrite it
            DeleteFile2(strDBFile)

            Dim clsCN As New clsCN
            ' you only have connect and create the dbf via OLEDB
            Dim _connection As New OleDb.OleDbConnection(clsCN.GetConnectionString(strDBFile))
            _connection.Open()

            ' specify DBF table
            Dim sql As String = "create table temp9x.dbf ("
            Dim i As Integer = 1
            Dim s As String = ""


            ' fields
            For Each dc As DataColumn In argDT.Columns
                Select Case dc.Caption.ToLower
                    ' These internal columns are left out of the DBF.
                    Case "m_x", "m_y", "m_fid", "m_append", "m_arc", "m_arctype"

                    Case Else
                        ' special chars in the field names wreaks havoc on the DBF and SQL commands
                        s = dc.Caption
                        s = s.Replace(" ", "-")

                        ' length of field name is 10 - appending i --> length is 8
                        If s.Length > 10 Then s = Left(s, 8) & i.ToString
                        s = "[" & s & "]"

                        If dc.DataType Is GetType(String) Then
                            ' -1 means no MaxLength was set on the column, so a width of 100 is
                            ' used.
                            If dc.MaxLength = -1 Then
                                sql &= s & " Char(100),"
                            Else
                                sql &= s & " Char(" & dc.MaxLength & "),"
                            End If
                        Else
                            ' Object and Date columns are stored as 20-character text.
                            If dc.DataType Is GetType(Object) Then
                                sql &= s & " Char(20),"
                            Else
                                If dc.DataType Is GetType(Date) Then
                                    sql &= s & " Char(20),"
                                Else
                                    sql &= s & " Double,"
                                End If
                            End If
                        End If

                        i += 1
                End Select
            Next

            ' for GsTerraServerImage that is sometimes inserted into the Points layer
            If argGsImage Then
                sql += "[GsImage] Char(200),"
            End If

            sql = sql.TrimEnd(","c)
            sql += ")"

            ' create the table with the structure
            Dim _command As New OleDb.OleDbCommand(sql, _connection)
            ' A failed create table is swallowed only when the file already exists.
            Try
                _command.ExecuteNonQuery()
                _command.Dispose()
                _command = Nothing
            Catch Ex As Exception
                ' possibly the table already exists - dont do anything
                If Not System.IO.File.Exists(strDBFile) Then
                    _connection.Close()
                    _connection.Dispose()
                    Return False
                End If
            End Try

            ' release file lock
            _connection.Close()
            _connection.Dispose()
            _connection = Nothing

            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    Friend Sub GetFileName(ByVal fName As String, ByRef ReturnName As String, ByRef ReturnPath As String)
        Try
            ' split a fully qualified file name to file name and path
            'Brute force approach

            Dim i As Integer

            ' Scans from the end for the last backslash, or slash as in the paths Mono returns.
            ' "C:\a\b.shp" gives name "b.shp" and path "C:\a\", keeping the trailing slash. With
            ' neither, both ByRef arguments are left unchanged.
            For i = Len(fName) To 1 Step -1
                If Mid(fName, i, 1) = "\" OrElse Mid(fName, i, 1) = "/" Then

                    ReturnName = Mid(fName, i + 1)

                    ReturnPath = fName.Substring(0, i)
                    Exit Sub

                End If
            Next

        Catch ex As Exception
            Debug.WriteLine(ex.Message)
        End Try
    End Sub

    '======================================================================================================
    ' the following functions are copied from clsGeneral   (cannot use component functions from DLL)
    '     since these functions are shared functions, no need to create an instance of a .NET component
    '====================================================================================================
    Friend Function CopyFile2(ByVal argS As String, ByVal argT As String) As Boolean
        Try
            System.IO.File.Copy(argS, argT, True)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    Friend Function CreateFolder(ByVal argPath As String) As Boolean
        Try
            System.IO.Directory.CreateDirectory(argPath)
            Return True


        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Guarantees a trailing backslash: "C:\temp" becomes "C:\temp\", and "C:\temp\" is returned as
    ''' is.
    ''' </summary>
    Friend Function CheckforSlash(ByVal argPath As String) As String
        On Error Resume Next

        If argPath.EndsWith("\") Then
            Return argPath
        Else
            argPath += "\"
            Return argPath
        End If

    End Function

    Friend Sub DeleteFile(ByVal argFile As String)
        Try
            System.IO.File.Delete(argFile)
        Catch ex As Exception
        End Try
    End Sub
    Friend Sub DeleteFile2(ByVal argFile As String)
        Try
            System.IO.File.Delete(argFile)
        Catch ex As Exception
        End Try
    End Sub

    'to get the Projection format from the input MDB database
    Friend Function GetProjectionMDBTable(ByVal argMDB As String, ByVal argTable As String, ByRef retShapeType As Integer) As String
        Try
            Dim DTTAB As DataTable = Nothing
            Dim _connection As New OleDb.OleDbConnection
            _connection.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & argMDB
            Dim _dataadapter As New OleDb.OleDbDataAdapter("Select * from GDB_GeomColumns", _connection)
            Dim def As New DataSet
            _dataadapter.Fill(def)
            Dim _DataTableReader As DataTableReader = def.CreateDataReader
            Dim srid As Integer = -1
            ' Reset so callers see 0 when the table is not listed.
            retShapeType = 0

            Do While _DataTableReader.Read
                ' Table names are compared case-insensitively. If several rows match, the last one
                ' wins.
                If _DataTableReader("tablename").ToString.ToUpper = argTable.ToUpper Then
                    ' found our layer - get the srid and the shapetype
                    srid = _DataTableReader("srid")
                    retShapeType = _DataTableReader("shapetype")
                End If
            Loop

            ' srid stays -1 when argTable is not in GDB_GeomColumns, so "" is returned.
            If srid = -1 Then
                _dataadapter.Dispose()
                _dataadapter = Nothing
                _connection.Close()
                _connection.Dispose()
                _connection = Nothing
                Return ""
            End If

            _dataadapter.Dispose()
            _dataadapter = Nothing

            _dataadapter = New OleDb.OleDbDataAdapter("select * from gdb_spatialrefs", _connection)
            _dataadapter.Fill(def)
            Dim strProjection As String = ""
            _DataTableReader = Nothing
            _DataTableReader = def.CreateDataReader

            Do While _DataTableReader.Read
                If _DataTableReader("srid") = srid Then
                    strProjection = _DataTableReader("srtext").ToString
                End If
            Loop

            _dataadapter.Dispose()
            _dataadapter = Nothing
            _connection.Close()
            _connection.Dispose()
            _connection = Nothing

            Return strProjection
        Catch ex As Exception
            Return ""
        End Try
    End Function

    'to get the names of the Tables from the input MDB database
    Friend Function GetListofMDBTables(ByVal argMDB As String) As DataTable
        Try
            Dim DTTAB As DataTable = Nothing
            Dim Constraints(3) As String
            Dim connection As New OleDb.OleDbConnection
            connection.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & argMDB
            ' Restriction index 3 is TABLE_TYPE, so only rows of type "Table" are returned.
            Constraints(3) = "Table"

            connection.Open()
            DTTAB = connection.GetSchema("Tables", Constraints)
            connection.Close()

            Return DTTAB
        Catch ex As Exception
            ' Any failure, such as a missing file or provider, returns Nothing rather than an
            ' empty table.
            Return Nothing
        End Try
    End Function

    Public Function BuildGseXMLDataset(ByVal flds() As String) As DataSet
        Try

            'create a dataset to hold the datatable for the GSE data xml file
            Dim ds As New DataSet
            Dim _DT As DataTable = ds.Tables.Add("GsLayer")

            'add the columns
            For Each fld As String In flds
                ' check for data type info
                Dim arFields() As String = fld.Split("^"c)
                If arFields.Length > 1 Then
                    Dim fldType As String = arFields(1).ToLower
                    If fldType = "(number)" Then
                        _DT.Columns.Add(arFields(0), GetType(System.Double))
                    ElseIf fldType = "(date)" Then
                        _DT.Columns.Add(arFields(0), GetType(System.DateTime))
                    Else
                        _DT.Columns.Add(arFields(0), GetType(System.String))
                    End If

                Else
                    _DT.Columns.Add(fld, GetType(System.String))
                End If
            Next

            ' include spatial columns
            _DT.Columns.Add("muid_g", GetType(String))
            _DT.Columns.Add("x1", GetType(Double))
            _DT.Columns.Add("y1", GetType(Double))
            _DT.Columns.Add("minx", GetType(Double))
            _DT.Columns.Add("miny", GetType(Double))
            _DT.Columns.Add("maxx", GetType(Double))
            _DT.Columns.Add("maxy", GetType(Double))
            _DT.Columns.Add("m_arc", GetType(Object))
            _DT.Columns.Add("m_arctype", GetType(String))
            _DT.Columns.Add("geometry", GetType(String))
            _DT.Columns.Add("geometrytype", GetType(String))
            _DT.Columns.Add("gslength", GetType(Double))
            _DT.Columns.Add("gsarea", GetType(Double))

            ' create the settings table
            _DT = ds.Tables.Add("Settings")
            _DT.Columns.Add("SearchPrompt", GetType(String))
            _DT.Columns.Add("Description", GetType(String))
            _DT.Columns.Add("Projection", GetType(String))
            _DT.Columns.Add("MinimumZoom", GetType(Int32))
            _DT.Columns.Add("MaximumZoom", GetType(Int32))
            _DT.Columns.Add("AllowClientExport", GetType(Int32))
            _DT.Columns.Add("MaxDrawFeatures", GetType(Int32))
            _DT.Columns.Add("sDate", GetType(DateTime))

            _DT.Columns.Add("geometrytype", GetType(String))
            _DT.Columns.Add("geometry", GetType(String))
            _DT.Columns.Add("minx", GetType(Double))
            _DT.Columns.Add("miny", GetType(Double))
            _DT.Columns.Add("maxx", GetType(Double))
            _DT.Columns.Add("maxy", GetType(Double))

            Return ds

        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Friend Function DataTableColumnExists(ByVal argDT As DataTable, ByVal argColumnName As String) As Boolean
        Try
            Dim dc As DataColumn
            For Each dc In argDT.Columns
                ' Compares Caption, not ColumnName. The two are the same unless Caption was set
                ' separately.
                If dc.Caption.ToLower = argColumnName.ToLower Then Return True
            Next
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function
    Friend Function ProjectLLtoUTM(ByVal argLL As PointF) As PointF
        Dim cla As New GPS.Coordinate(CDec(argLL.Y), GPS.CoordinateType.Latitude)
        Dim clo As New GPS.Coordinate(CDec(argLL.X), GPS.CoordinateType.Longitude)
        Dim u As New GPS.UTM(cla, clo)
        ' Input X is longitude and Y is latitude. Output X is easting and Y is northing. CSng
        ' keeps about 7 digits, so a northing near 5,400,000 m is held in 0.5 m steps.
        ProjectLLtoUTM = New PointF(CSng(u.Easting), CSng(u.Northing))


    End Function
    Public Function StrToByteArray(ByVal str As String) As Byte()
        Dim encoding As New System.Text.UTF8Encoding
        ' GetBytes writes no byte order mark, so the array holds only the encoded characters.
        Return encoding.GetBytes(str)
    End Function



#End Region

#Region "Structures"
    Structure PNT2D
        Dim x As Double
        Dim y As Double
    End Structure
    Structure Point3d
        Public x As Double
        Public y As Double
        Public z As Double
        Public Sub New(ByVal px As Double, ByVal py As Double, ByVal pz As Double)
            x = px
            y = py
            z = pz
        End Sub
    End Structure
#End Region

#Region " Mdb Structures "
    Public Structure ODBCConnection
        Dim DSN As String
        Dim UID As String
        Dim PWD As String
        Dim Name As String
        Dim Desc As String
        Dim CS As String
    End Structure
#End Region

End Module
