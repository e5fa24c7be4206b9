Imports System.Data.OleDb
Imports PrivoVia.GeoSyncGo
Imports PrivoVia.GeoSyncGoService
Imports System.Data.SqlClient
Imports System.IO
Imports SimpleCrypto
Imports System.Text
Imports System.Xml
Imports ICSharpCode.SharpZipLib.Zip
Imports System.Threading
Imports System.Data.Services.Client
Imports System.Windows.Forms
Imports GPS2GIS
Imports System.Security.Cryptography
Imports Microsoft.SqlServer.Dac
Imports System.Data.SQLite

Partial Module modGeoSyncGo

    ''' <summary>
    ''' Matching is case-insensitive because the name is lowered first. A listed name matches a Case
    ''' that has no body, leaves the Select and reaches the final Return True. Only an unlisted name
    ''' reaches Case Else. For example, "GSID" becomes "gsid" and is protected, while "Street"
    ''' returns False.
    ''' </summary>
    Friend Function IsFieldProtected(ByVal argField As String) As Boolean
        Select Case argField.ToLower

            Case "muid_g", "x1", "y1", "minx", "miny", "maxx", "maxy", "m_arc", "m_arctype"
            Case "geometrytype"

            Case "geometry", "gslength", "gsarea"

            Case "flagdelete", "flagreview", "gsid"
            Case "projectid", "gpsinfo"
            Case "lastupdated", "created"
            Case "formid", "deviceid", "reportdate"
            Case "flagprocess", "linkid"
            Case "flagactive", "xlong", "ylat", "recorddate"
            Case Else
                Return False
        End Select
        Return True
    End Function

    ''' <summary>
    ''' Creates only the empty table structure of temp9x.dbf, one column per DataTable column, sized
    ''' from the data; no rows are copied here. Returns False when the connection, the scan or the
    ''' naming throws, and also when CREATE TABLE fails and leaves no file behind.
    ''' </summary>
    Friend Function CreateDBFfromDT(ByVal argDT As DataTable, ByVal argGsImage As Boolean) As Boolean
        Try
            ' Every call targets the same fixed file under the _Temp folder of the data root, so a
            ' second export replaces the first one's table.
            Dim DBFPath As String = CheckforSlash(g_RootData) & "_Temp\temp9x.dbf"

            ' Removing any earlier file first lets CREATE TABLE make a new file instead of failing
            ' on an existing table of that name.
            DeleteFile2(DBFPath)

            ' For a .dbf path the connection string uses Jet's dBase III provider with the folder
            ' as data source, which is why the CREATE statement names the table by its file name.
            Dim cn2 As New System.Data.OleDb.OleDbConnection(GetConnectionString(DBFPath))
            cn2.Open()

            'Write SQL Statement to DBF file to create table
            Dim colLen(argDT.Columns.Count - 1) As Integer
            Dim iLen As Integer
            'Get the colum length for each Column from data table
            For Each aRow As DataRow In argDT.Rows
                ' Each column's width is the longest ToString length over all rows, with DBNull
                ' counted as 1: a string column holding "ab", "abcde" and DBNull ends at 5. Every
                ' column is measured, though only string columns use the result.
                For i As Integer = 0 To argDT.Columns.Count - 1
                    If Not IsDBNull(aRow(i)) Then iLen = aRow(i).ToString.Length Else iLen = 1
                    If iLen > colLen(i) Then colLen(i) = iLen
                Next
            Next

            Dim sqlString As String = "create table temp9x.dbf ("

            Dim fldCount As Integer = 1
            Dim fldname As String = ""
            Dim byteSize As Integer = 0
            Dim i2 As Integer = 0
            For Each aCol As DataColumn In argDT.Columns
                ' The column's Caption, not its ColumnName, becomes the field name.
                fldname = aCol.Caption

                fldname = fldname.Replace(" ", "-")
                ' dBase field names are limited to ten characters, so longer ones keep their first
                ' eight and get the 1-based column position appended: the 12th column
                ' "InspectionDate" becomes "Inspecti12". Spaces were already turned into hyphens,
                ' which the brackets below allow.
                If fldname.Length > 10 Then fldname = Left(fldname, 8) & fldCount.ToString

                fldname = "[" & fldname & "]"

                If aCol.DataType Is GetType(System.String) Then
                    ' No rows, or only empty strings, leave a width of 0, which dBase refuses.
                    If colLen(i2) = 0 Then colLen(i2) = 1
                    ' String widths are capped at 100: a longest value of 37 gives Char(37), one
                    ' of 250 gives Char(100).
                    If colLen(i2) < 100 Then
                        byteSize = byteSize + colLen(i2)
                        sqlString = sqlString & fldname & " Char(" & colLen(i2).ToString & "),"

                    Else
                        byteSize = byteSize + 100
                        sqlString = sqlString & fldname & " Char(100),"

                    End If

                ElseIf aCol.DataType Is GetType(System.Object) Then
                    ' Object-typed columns have no measured width, so they get a fixed Char(100).
                    byteSize = byteSize + 100
                    sqlString = sqlString & fldname & " Char(100),"
                ElseIf aCol.DataType Is GetType(Date) Then

                    ' Dates are stored as text in a Char(50) field rather than as a dBase date.
                    byteSize = byteSize + 50
                    sqlString = sqlString & fldname & " Char(50),"
                Else
                    ' Any other type, such as integers, decimals or booleans, is declared as
                    ' Double.
                    byteSize = byteSize + 8
                    sqlString = sqlString & fldname & " Double,"
                End If

                fldCount = fldCount + 1
                ' i2 keeps the column index in step with the For Each loop so colLen is read for
                ' the right column.
                i2 = i2 + 1

                ' The y1 column is the last one written and any later column is left out: columns
                ' a, x1, y1, z produce fields a, x1 and y1 only.
                If aCol.Caption.ToLower = "y1" Then Exit For
            Next
            ' The optional GsImage field goes after the last data column written, so after y1 when
            ' that cut applies.
            If argGsImage Then
                sqlString = sqlString & "[GsImage] Char(200),"
            End If

            ' Each field clause ends in a comma, so the last one is trimmed before the closing
            ' parenthesis.
            sqlString = sqlString.TrimEnd(",")
            sqlString = sqlString & ")"

            Dim cmd As New OleDbCommand(sqlString, cn2)
            Try
                cmd.ExecuteNonQuery()
                cmd.Dispose()
                cmd = Nothing
            Catch ex2 As Exception
                ' The file was deleted above: without it the export has no attribute table.
                If Not System.IO.File.Exists(DBFPath) Then
                    cn2.Close()
                    cn2.Dispose()
                    Return False
                End If
            End Try

            ' When CREATE TABLE threw but the file exists anyway, execution falls through to here
            ' and the function returns True.
            cn2.Close()
            cn2.Dispose()
            cn2 = Nothing

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Builds the same temp9x.dbf schema for a report table without scanning rows: strings get
    ''' Char(100), Object and Date columns get Char(20), and all other types get Double. Returns
    ''' True whenever the connection opened, because an error from CREATE TABLE is caught and
    ''' ignored below.
    ''' </summary>
    Friend Function CreateDBFfromDTReport(ByVal argDT As DataTable) As Boolean
        Try
            Dim DBFPath As String = CheckforSlash(g_RootData) & "_Temp\temp9x.dbf"

            DeleteFile2(DBFPath)

            Dim cn2 As New System.Data.OleDb.OleDbConnection(GetConnectionString(DBFPath))
            cn2.Open()

            'Write SQL Statement to DBF file to create table

            Dim sqlString As String = "create table temp9x.dbf ("

            Dim fldCount As Integer = 1
            Dim fldname As String = ""

            For Each aCol As DataColumn In argDT.Columns
                ' The check runs before the column is named, so the column captioned xml and
                ' everything after it are dropped: id, name, xml, notes yields id and name.
                If aCol.Caption.ToLower = "xml" Then Exit For

                fldname = aCol.Caption


                fldname = fldname.Replace(" ", "-")
                ' Same ten-character rule as the data export: eight characters plus the 1-based
                ' column position.
                If fldname.Length > 10 Then fldname = Left(fldname, 8) & fldCount.ToString

                fldname = "[" & fldname & "]"

                If aCol.DataType Is GetType(System.String) Then

                    sqlString = sqlString & fldname & " Char(100),"

                ElseIf aCol.DataType Is GetType(System.Object) Then

                    sqlString = sqlString & fldname & " Char(20),"
                ElseIf aCol.DataType Is GetType(Date) Then

                    sqlString = sqlString & fldname & " Char(20),"
                Else

                    sqlString = sqlString & fldname & " Double,"
                End If

                fldCount = fldCount + 1

            Next

            sqlString = sqlString.TrimEnd(",")
            sqlString = sqlString & ")"

            Dim cmd As New OleDbCommand(sqlString, cn2)
            Try
                cmd.ExecuteNonQuery()
                cmd.Dispose()
                cmd = Nothing
            Catch ex2 As Exception

            End Try

            cn2.Close()
            cn2.Dispose()
            cn2 = Nothing

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Chooses a connection string from the Database argument and the global server setting. A
    ''' mobile: prefix attaches a LocalDB file, a non-DSN name is matched by file extension, and a
    ''' DSN name is resolved through g_ServerName. Returns an empty string on any exception and
    ''' whenever no branch assigns a value.
    ''' </summary>
    Friend Function GetConnectionString(ByVal Database As String) As String
        Try
            Dim sGoProject As String = ""
            Dim sMDB, sPath As String
            sMDB = ""
            sPath = ""
            Dim sLocalGoPath As String = ""
            Dim sDBFPath As String = ""
            Dim sServerName As String = ""
            Dim uid As String = ""
            Dim pwd As String

            ' For "mobile:name.mdf" the part after the colon is the file name. With
            ' g_RootWebIDPath "C:\D\GsGo\U1\P1\", trimming the backslash and splitting at the last
            ' slash gives sPath "C:\D\GsGo\U1\", so the file attached is
            ' "C:\D\GsGo\U1\GISDatabases\name.mdf".
            If Database.ToLower.StartsWith("mobile:") Then
                Dim s() As String = Database.Split(":")
                Dim tmpMobilePath As String
                GetFileName(g_RootWebIDPath.TrimEnd("\"), sMDB, sPath)
                tmpMobilePath = sPath & "GISDatabases"
                ' The GISDatabases folder is created if missing before its path goes into the
                ' string.
                CreateFolder(tmpMobilePath)

                tmpMobilePath = tmpMobilePath & "\" & s(1)
                sGoProject = "Driver={SQL Server Native Client 11.0};Server=(LocalDB)\v11.0;AttachDbFilename=" & tmpMobilePath & ";Integrated Security=True"

            Else

                ' The database name is the account's GoUID plus a suffix: "-gis1" by default, or
                ' "-gis2" for "websql:gis2". This string survives the code below because such a
                ' name has no slash, so the file-name split leaves sMDB empty and no extension
                ' branch replaces it.
                If Database.ToLower.StartsWith("websql") Then

                    uid = "guNHwm1xwOE="

                    uid = Decrypt(uid, g_EncKey)
                    pwd = "2j1v6vTpuJEJw6hA7fl90Q=="
                    pwd = Decrypt(pwd, g_EncKey)
                    Dim g As String = "-gis1"
                    Dim s() As String = Database.Split(":")
                    If s.Length > 1 Then
                        g = "-" & s(1)
                    End If

                    sServerName = "Driver={SQL Server Native Client 10.0};Server=sql.example,6277;Database=" & g_GoProject.GoUID & g & ";Uid=" & uid & ";Pwd=" & pwd & ";Encrypt=no;Connection Timeout=60;"
                    sGoProject = sServerName

                End If

                ' From here the DSN branch is chosen by the global g_ServerName, not by the
                ' Database text.
                sServerName = g_ServerName

                If g_IsManager Then
                    ' Managers whose IxtaVikType is "ips" always get a fixed DSN, which sends them
                    ' into the server branch below whatever Database was passed.
                    If g_Blob.GoUser.IxtaVikType = "ips" Then Database = "DSN=GsGoIPS;uid=gsgo;pwd=YOUR_DB_PASSWORD"
                End If

                If Not Database.ToUpper.StartsWith("DSN") Then
                    ' The name part after the last slash picks the driver by extension, compared
                    ' case-insensitively. Names ending in mdb, gss or gsw use the ODBC Access
                    ' driver. Names ending in dbf or csv use Jet with the folder as data source,
                    ' and sqlite uses the full path. Names ending in gse, ava or xgd open the full
                    ' path through Jet with the module password. An unmatched extension leaves
                    ' sGoProject unchanged.
                    GetFileName(Database, sMDB, sPath)
                    If sMDB.ToUpper.EndsWith("MDB") Then
                        sGoProject = "DRIVER={Microsoft Access Driver (*.mdb)};DEFAULTDIR=" & sPath & ";DBQ=" & sMDB & ";"
                        If mvarPassword <> "" Then
                            sGoProject = sGoProject & "pwd=" & mvarPassword & ";"
                        End If
                    ElseIf sMDB.ToUpper.EndsWith("DBF") Then
                        ' Jet's dBase and text providers treat the folder as the database and each
                        ' file as a table, so only sPath is given.
                        sGoProject = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & sPath.Trim("\") & ";Extended Properties=dBase III"
                    ElseIf sMDB.ToUpper.EndsWith("SQLITE") Then
                        sGoProject = "Data Source=" & Database & ";Version=3;"
                    ElseIf sMDB.ToUpper.EndsWith("GSS") Then
                        sGoProject = "DRIVER={Microsoft Access Driver (*.mdb)};DEFAULTDIR=" & sPath & ";DBQ=" & sMDB & ";"
                        If mvarPassword <> "" Then
                            sGoProject = sGoProject & "pwd=" & mvarPassword & ";"
                        End If
                    ElseIf sMDB.ToUpper.EndsWith("GSW") Then
                        sGoProject = "DRIVER={Microsoft Access Driver (*.mdb)};DEFAULTDIR=" & sPath & ";DBQ=" & sMDB & ";"
                        If mvarPassword <> "" Then
                            sGoProject = sGoProject & "pwd=" & mvarPassword & ";"
                        End If
                    ElseIf sMDB.ToUpper.EndsWith("GSE") Then

                        ' The Jet password clause is always added, even when mvarPassword is
                        ' empty, whereas the ODBC branches add pwd only when a password is set.
                        sGoProject = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Database & ";Jet OLEDB:Database Password=" & mvarPassword & ";"


                    ElseIf sMDB.ToUpper.EndsWith("CSV") Then
                        sGoProject = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & sPath & ";Extended Properties=""Text;HDR=YES;FMT=Delimited"""
                    ElseIf sMDB.ToUpper.EndsWith("AVA") Then
                        sGoProject = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Database & ";Jet OLEDB:Database Password=" & mvarPassword & ";"
                    ElseIf sMDB.ToUpper.EndsWith("XGD") Then
                        sGoProject = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Database & ";Jet OLEDB:Database Password=" & mvarPassword & ";"
                    End If
                Else
                    ' The local server names build the file name from a WebID plus "L": the blob
                    ' user's WebID for managers, the project's otherwise. WebID "abc" gives
                    ' "abcL.mdf" in the LocalDB folder under local application data.
                    If sServerName.ToLower = "geosyncgolocaldb" Then

                        sPath = System.Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\IxtaVik\GeoSyncGoDesktop\LocalDB"

                        If g_IsManager Then
                            sMDB = g_Blob.GoUser.WebID
                        Else
                            sMDB = g_GoProject.WebID
                        End If
                        sMDB = sPath & "\" & sMDB & "L.mdf"


                        sGoProject = "Driver={SQL Server Native Client 11.0};Server=(LocalDB)\v11.0;AttachDbFilename=" & sMDB & ";Integrated Security=True"

                    ElseIf sServerName.ToLower = "geosyncgolocal" Then

                        sPath = System.Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\IxtaVik\GeoSyncGoDesktop\LocalDB"

                        If g_IsManager Then
                            sMDB = g_Blob.GoUser.WebID
                        Else
                            sMDB = g_GoProject.WebID
                        End If
                        sMDB = sMDB & "L.mdb"


                        ' Unlike the LocalDB case, DBQ holds only the file name and the folder
                        ' goes in DEFAULTDIR.
                        sGoProject = "DRIVER={Microsoft Access Driver (*.mdb)};DEFAULTDIR=" & sPath & ";DBQ=" & sMDB & ";"

                    Else
                        ' The [WEBID] placeholder is replaced by the WebID, except for IxtaVikType
                        ' "ma" or "ma2", where the empty branches leave the placeholder in the
                        ' string.
                        If sServerName.ToLower = "geosyncgosql" Then

                            uid = "D+DbLPxjJCA="

                            uid = Decrypt(uid, g_EncKey)


                            sServerName = "Driver={SQL Server Native Client 10.0};Server=sql.example,6277;Database=[WEBID]L;Uid=" & uid & ";Pwd=" & Decrypt("", g_EncKey) & ";Encrypt=no;Connection Timeout=60;"

                            sGoProject = sServerName

                            If g_IsManager Then
                                If g_Blob.GoUser.IxtaVikType.ToLower = "ma" Then
                                ElseIf g_Blob.GoUser.IxtaVikType.ToLower = "ma2" Then
                                Else
                                    sGoProject = sGoProject.Replace("[WEBID]", g_Blob.GoUser.WebID)
                                End If
                            Else
                                If g_GoProject.IxtaVikType.ToLower = "ma" Then
                                ElseIf g_GoProject.IxtaVikType.ToLower = "ma2" Then
                                Else
                                    sGoProject = sGoProject.Replace("[WEBID]", g_GoProject.WebID)
                                End If
                            End If

                        Else
                            ' For every other server the string below is built first, then used
                            ' only when Database names one of the cloud databases; otherwise
                            ' Database itself is returned.
                            Dim mcmg As String = "2j1v6vTpuJEJw6hA7fl90Q=="

                            mcmg = Decrypt(mcmg, g_EncKey)

                            ' The geosyncgocloud name uses a fixed cloud host with encryption and
                            ' a 30-second timeout. Otherwise g_ServerName is the host, logging in
                            ' with a fixed account when g_CWUser is empty or with g_CWUser and
                            ' g_CWPwd when it is set. The non-cloud template appends L to the
                            ' database name.
                            If sServerName.ToLower = "geosyncgocloud" Then
                                sServerName = "tcp:clouddb.example,1433"

                                uid = "faYGnX56pyi+zXW4cDof85i/PNrBca3N"
                                uid = Decrypt(uid, g_EncKey)
                                sServerName = "Driver={SQL Server Native Client 10.0};Server=" & sServerName & ";Database=[WEBID];Uid=" & uid & ";Pwd=" & mcmg & ";Encrypt=yes;Connection Timeout=30;"
                            ElseIf g_CWUser = "" Then
                                uid = "gsgo"
                                sServerName = "Driver={SQL Server Native Client 10.0};Server=" & sServerName & ";Database=[WEBID]L;Uid=" & uid & ";Pwd=YOUR_DB_PASSWORD;Encrypt=no;Connection Timeout=60;"

                            Else
                                uid = g_CWUser
                                sServerName = "Driver={SQL Server Native Client 10.0};Server=" & sServerName & ";Database=[WEBID]L;Uid=" & uid & ";Pwd=" & g_CWPwd & ";Encrypt=no;Connection Timeout=60;"

                            End If

                            ' The markers are matched case-insensitively as substrings and checked
                            ' in this order, so the first one contained in Database wins.
                            If Database.ToUpper.Contains("GSGOMS4CLOUD") Then
                                sGoProject = sServerName
                                If g_IsManager Then
                                    sGoProject = sGoProject.Replace("[WEBID]", g_Blob.GoUser.WebID)
                                Else
                                    sGoProject = sGoProject.Replace("[WEBID]", g_GoProject.WebID)
                                End If
                            ElseIf Database.ToUpper.Contains("GSGOWSCLOUD") Then
                                sGoProject = sServerName
                                If g_IsManager Then
                                    sGoProject = sGoProject.Replace("[WEBID]", g_Blob.GoUser.WebID)
                                Else
                                    sGoProject = sGoProject.Replace("[WEBID]", g_GoProject.WebID)
                                End If
                            ElseIf Database.ToUpper.Contains("GSGOEMCLOUD") Then
                                sGoProject = sServerName
                                If g_IsManager Then
                                    sGoProject = sGoProject.Replace("[WEBID]", g_Blob.GoUser.WebID)
                                Else
                                    sGoProject = sGoProject.Replace("[WEBID]", g_GoProject.WebID)
                                End If
                            ElseIf Database.ToUpper.Contains("GSGOCMCLOUD") Then
                                sGoProject = sServerName
                                If g_IsManager Then
                                    If g_Blob.GoUser.IxtaVikType.ToLower = "ma" Then
                                        sGoProject = sGoProject.Replace("[WEBID]", "GsGoMA")
                                    ElseIf g_Blob.GoUser.IxtaVikType.ToLower = "ma2" Then
                                        sGoProject = sGoProject.Replace("[WEBID]", "GsGoMA2")
                                    Else
                                        sGoProject = sGoProject.Replace("[WEBID]", g_Blob.GoUser.WebID)
                                    End If

                                Else
                                    If g_GoProject.IxtaVikType.ToLower = "ma" Then
                                        sGoProject = sGoProject.Replace("[WEBID]", "GsGoMA")
                                    ElseIf g_GoProject.IxtaVikType.ToLower = "ma2" Then
                                        sGoProject = sGoProject.Replace("[WEBID]", "GsGoMA2")
                                    Else
                                        sGoProject = sGoProject.Replace("[WEBID]", g_GoProject.WebID)
                                    End If

                                End If

                            ElseIf Database.ToUpper.Contains("GSGOFPCLOUD") Then
                                sGoProject = sServerName
                                If g_IsManager Then
                                    sGoProject = sGoProject.Replace("[WEBID]", g_Blob.GoUser.WebID)
                                Else
                                    sGoProject = sGoProject.Replace("[WEBID]", g_GoProject.WebID)
                                End If

                            Else
                                ' A Database with none of the markers, such as a full "DSN=..."
                                ' string, is returned as given.
                                sGoProject = Database
                            End If
                        End If
                    End If
                End If
            End If

            Return sGoProject
        Catch ex As Exception
            Return ""

        End Try
    End Function

    Friend Function modGetGISSpatial(ByVal argDB As String, ByVal SQL As String) As DataSet
        Try

        Catch ex As Exception

        End Try
        Return Nothing
    End Function


    ''' <summary>
    ''' UTF-8 uses one byte per ASCII character and more for others: "é" yields two bytes.
    ''' </summary>
    Public Function StrToByteArray(str As String) As Byte()
        Dim encoding As New System.Text.UTF8Encoding()
        Return encoding.GetBytes(str)
    End Function

    ''' <summary>
    ''' Reads a personal geodatabase's metadata: GDB_GeomColumns supplies the table's SRID and shape
    ''' type, then gdb_spatialrefs supplies that SRID's srtext. retShapeType is reset to 0 first and
    ''' stays 0 when the table is not found. The result is an empty string when the table is missing
    ''' or anything throws.
    ''' </summary>
    Friend Function GetProjectionMDBTable(ByVal argMDB As String, ByVal argTable As String, ByRef retShapeType As Int32) As String
        Try
            Dim dt As DataTable = Nothing
            Dim cn As New System.Data.OleDb.OleDbConnection
            cn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & argMDB

            ' The adapter opens and closes the connection itself during Fill, so cn is never
            ' opened here.
            Dim cmd As New System.Data.OleDb.OleDbDataAdapter("Select * from GDB_GeomColumns", cn)

            Dim ds As New DataSet
            cmd.Fill(ds)


            Dim dr As DataTableReader = ds.CreateDataReader()
            Dim retSRID As Integer = -1
            retShapeType = 0

            Do While dr.Read
                ' Table names are compared case-insensitively; when several rows match, the last
                ' one read sets the SRID and shape type.
                If dr("tablename").ToString.ToUpper = argTable.ToUpper Then
                    retSRID = CInt(dr("srid"))
                    retShapeType = CInt(dr("shapetype"))
                End If
            Loop

            ' -1 means no row named the table, so there is no spatial reference to look up.
            If retSRID = -1 Then
                cmd.Dispose()
                cmd = Nothing
                cn.Close()
                cn.Dispose()
                cn = Nothing

                Return ""
            End If

            cmd.Dispose()
            cmd = Nothing

            cmd = New System.Data.OleDb.OleDbDataAdapter("select * from gdb_spatialrefs", cn)

            ' With no table name given, Fill loads into the dataset's default table again. These
            ' rows are appended after the geometry-column rows, and srtext is added as a new
            ' column that is null on those earlier rows. The loop below walks both sets, and since
            ' the spatial reference rows come last, the final match is taken from them.
            cmd.Fill(ds)


            Dim retProjection As String = ""

            dr = ds.CreateDataReader()

            Do While dr.Read
                If dr("srid") = retSRID Then
                    retProjection = dr("srtext").ToString
                End If
            Loop

            cmd.Dispose()
            cmd = Nothing
            cn.Close()
            cn.Dispose()
            cn = Nothing

            Return retProjection

        Catch ex As Exception
            Return ""
        End Try


    End Function


End Module
