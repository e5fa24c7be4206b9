''' <summary>
''' Builds connection strings from a file path or a DSN-style name and uses them to read a query's
''' rows, a query's column schema, or the list of tables or views from that source. Each public
''' method first stores the caller's password in mvarPassword, then calls GetConnectionString, then
''' picks the OLE DB classes for names ending in .GSE, .AVA, .DBF or .CSV and the ODBC classes for
''' every other name. Failures are not thrown: each public method returns Nothing and leaves the
''' exception text in g_LastErrorMsg. The last data adapters created stay in da and db until CleanUp
''' disposes them.
''' </summary>
Public Class clsCN
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '''''''''''''''''''''''''' Get an ODBC Connection String to a Table
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public g_LastErrorMsg As String
    ''' <summary>
    ''' Read only by GetConnectionString, so it must be set before that call. When it is empty the
    ''' pwd part is left off the Access ODBC strings, but the Jet strings still get an empty
    ''' Database Password entry.
    ''' </summary>
    Private mvarPassword As String = ""
    ''' <summary>
    ''' ODBC adapter from the latest data or schema call for a name outside the four OLE DB
    ''' extensions; it is kept so CleanUp can dispose it.
    ''' </summary>
    Private da As System.Data.Odbc.OdbcDataAdapter
    ''' <summary>
    ''' OLE DB adapter from the latest data or schema call for a .GSE, .AVA, .DBF or .CSV name; it
    ''' is kept for CleanUp in the same way.
    ''' </summary>
    Private db As System.Data.OleDb.OleDbDataAdapter
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '''''''''''''''''''''''''' Get data from an ODBC connection adapted to provider type
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Function modGetOdbcDataSet(Database As String, argSQL As String, argTablename As String, argPWD As String) As DataSet
        ' Runs argSQL and returns its rows in a new DataSet under the table name argTablename. The
        ' adapter opens and closes the connection itself during Fill, so no explicit Open is
        ' needed here.
        Try
            ' Connect to the Database
            Dim odbcCNStr As String
            odbcCNStr = ""
            ' Must come before GetConnectionString, which reads the password from this field
            ' rather than from a parameter.
            mvarPassword = argPWD
            odbcCNStr = GetConnectionString(Database)
            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            ' Query the Database
            ' Create a data adapter and send it the query

            Dim ds As New DataSet()
            ' The test ignores case through ToUpper, so pts.Dbf and PTS.DBF both take an OLE DB
            ' branch. The four OLE DB branches differ only in the extension they match.
            If Database.ToUpper().EndsWith(".GSE") Then
                db = New System.Data.OleDb.OleDbDataAdapter()
                db.SelectCommand = New System.Data.OleDb.OleDbCommand(argSQL, New System.Data.OleDb.OleDbConnection(odbcCNStr))
                db.Fill(ds, argTablename)
            ElseIf Database.ToUpper().EndsWith(".AVA") Then
                db = New System.Data.OleDb.OleDbDataAdapter()
                db.SelectCommand = New System.Data.OleDb.OleDbCommand(argSQL, New System.Data.OleDb.OleDbConnection(odbcCNStr))
                db.Fill(ds, argTablename)
            ElseIf Database.ToUpper().EndsWith(".DBF") Then
                db = New System.Data.OleDb.OleDbDataAdapter()
                db.SelectCommand = New System.Data.OleDb.OleDbCommand(argSQL, New System.Data.OleDb.OleDbConnection(odbcCNStr))
                db.Fill(ds, argTablename)
            ElseIf Database.ToUpper().EndsWith(".CSV") Then
                db = New System.Data.OleDb.OleDbDataAdapter()
                db.SelectCommand = New System.Data.OleDb.OleDbCommand(argSQL, New System.Data.OleDb.OleDbConnection(odbcCNStr))
                db.Fill(ds, argTablename)
            Else
                ' Every other name, including .mdb files and DSN-style names, goes through ODBC
                ' with the string GetConnectionString built.
                da = New System.Data.Odbc.OdbcDataAdapter()
                da.SelectCommand = New System.Data.Odbc.OdbcCommand(argSQL, New System.Data.Odbc.OdbcConnection(odbcCNStr))
                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                ' Get the data from the datasource
                da.Fill(ds, argTablename)
            End If
            If ds Is Nothing Then
                g_LastErrorMsg = "modGetOdbcDataSet Failed"
            Else
                g_LastErrorMsg = "modGetOdbcDataSet Success"
            End If
            Return ds
        Catch ex As Exception
            ' Joins the message with the message of the inner exception, one level down only,
            ' using --->, so a caller reading g_LastErrorMsg after a Nothing return sees both
            ' texts.
            g_LastErrorMsg = ex.Message
            If Not (ex.InnerException Is Nothing) Then
                g_LastErrorMsg = g_LastErrorMsg + "--->" + ex.InnerException.Message
            End If
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Opens a connection and returns the provider's Tables collection, or its Views collection
    ''' when getViews is True, as a DataTable. Unlike the data methods it opens the connection
    ''' itself, so the Finally block must dispose it whether GetSchema succeeded or threw.
    ''' </summary>
    Public Function modGetOdbcCNSchema(Database As String, argPWD As String, Optional getViews As Boolean = False) As DataTable
        Dim oleCn As System.Data.OleDb.OleDbConnection = Nothing
        Dim cn As System.Data.Odbc.OdbcConnection = Nothing
        Try
            ' Connect to the Database
            Dim odbcCNStr As String
            odbcCNStr = ""
            mvarPassword = argPWD
            odbcCNStr = GetConnectionString(Database)
            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            ' Query the Database

            Dim ds As DataSet
            Dim table As DataTable
            Dim args As String() = New String(3) {}
            If Database.ToUpper().EndsWith(".GSE") Then
                oleCn = New System.Data.OleDb.OleDbConnection(odbcCNStr)
                oleCn.Open()
                If getViews Then
                    table = oleCn.GetSchema("Views")
                Else
                    table = oleCn.GetSchema("Tables")
                End If
            ElseIf Database.ToUpper().EndsWith(".AVA") Then
                oleCn = New System.Data.OleDb.OleDbConnection(odbcCNStr)
                oleCn.Open()
                If getViews Then
                    table = oleCn.GetSchema("Views")
                Else
                    table = oleCn.GetSchema("Tables")
                End If
            ElseIf Database.ToUpper().EndsWith(".DBF") OrElse Database.ToUpper().EndsWith(".CSV") Then
                oleCn = New System.Data.OleDb.OleDbConnection(odbcCNStr)
                oleCn.Open()
                If getViews Then
                    table = oleCn.GetSchema("Views")
                Else
                    table = oleCn.GetSchema("Tables")
                End If
            Else
                ' ODBC path for every name without one of the four OLE DB extensions, the same
                ' routing modGetOdbcDataSet uses.
                cn = New System.Data.Odbc.OdbcConnection(odbcCNStr)
                cn.Open()
                If getViews Then
                    table = cn.GetSchema("Views")
                Else
                    table = cn.GetSchema("Tables")
                End If
            End If
            If table Is Nothing Then
                g_LastErrorMsg = "modGetOdbcDataSet Failed"
            Else
                g_LastErrorMsg = "modGetOdbcDataSet Success"
            End If
            Return table
        Catch ex As Exception
            g_LastErrorMsg = ex.Message
            If Not (ex.InnerException Is Nothing) Then
                g_LastErrorMsg = g_LastErrorMsg + "--->" + ex.InnerException.Message
            End If
            Return Nothing
        Finally
            ' A call creates at most one of the two connections, and either can still be Nothing
            ' if the failure came before it was built, hence both checks.
            If oleCn IsNot Nothing Then oleCn.Dispose()
            If cn IsNot Nothing Then cn.Dispose()
        End Try
    End Function
    ''' <summary>
    ''' Uses the same routing as modGetOdbcDataSet, but FillSchema with SchemaType.Source adds only
    ''' the column definitions the source reports and no rows.
    ''' </summary>
    Public Function modGetOdbcDataSetSchema(Database As String, argSQL As String, argTablename As String, argPWD As String) As DataSet
        Try
            ' Connect to the Database
            Dim odbcCNStr As String
            odbcCNStr = ""
            mvarPassword = argPWD
            odbcCNStr = GetConnectionString(Database)
            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            ' Query the Database
            ' Create a data adapter and send it the query

            Dim ds As New DataSet()
            If Database.ToUpper().EndsWith(".GSE") Then
                db = New System.Data.OleDb.OleDbDataAdapter()
                db.SelectCommand = New System.Data.OleDb.OleDbCommand(argSQL, New System.Data.OleDb.OleDbConnection(odbcCNStr))
                ' All four branches name the table Schema whatever argTablename holds, so callers
                ' read ds.Tables("Schema").
                db.FillSchema(ds, SchemaType.Source, "Schema")
            ElseIf Database.ToUpper().EndsWith(".AVA") Then
                db = New System.Data.OleDb.OleDbDataAdapter()
                db.SelectCommand = New System.Data.OleDb.OleDbCommand(argSQL, New System.Data.OleDb.OleDbConnection(odbcCNStr))
                db.FillSchema(ds, SchemaType.Source, "Schema")
            ElseIf Database.ToUpper().EndsWith(".DBF") OrElse Database.ToUpper().EndsWith(".CSV") Then
                db = New System.Data.OleDb.OleDbDataAdapter()
                db.SelectCommand = New System.Data.OleDb.OleDbCommand(argSQL, New System.Data.OleDb.OleDbConnection(odbcCNStr))
                db.FillSchema(ds, SchemaType.Source, "Schema")
            Else
                da = New System.Data.Odbc.OdbcDataAdapter()
                da.SelectCommand = New System.Data.Odbc.OdbcCommand(argSQL, New System.Data.Odbc.OdbcConnection(odbcCNStr))
                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                ' Get the data from the datasource
                da.FillSchema(ds, SchemaType.Source, "Schema")
            End If
            If ds Is Nothing Then
                g_LastErrorMsg = "modGetOdbcDataSet Failed"
            Else
                g_LastErrorMsg = "modGetOdbcDataSet Success"
            End If
            Return ds
        Catch ex As Exception
            g_LastErrorMsg = ex.Message
            If Not (ex.InnerException Is Nothing) Then
                g_LastErrorMsg = g_LastErrorMsg + "--->" + ex.InnerException.Message
            End If
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Maps a database reference to a connection string in one of two ways. A name starting with
    ''' DSN selects a SQL Server string from the saved server setting and the global web id. Any
    ''' other name is treated as a file path whose extension picks an Access ODBC, Jet OLE DB or
    ''' SQLite string. An extension that is not listed leaves the result empty.
    ''' </summary>
    Friend Function GetConnectionString(Database As String) As String
        Try
            Dim Filename As String
            Dim FilePath As String
            Dim returnStr As String
            Dim ext As String
            Dim connStr As String
            Dim userID As String
            Dim serverName As String
            Filename = ""
            FilePath = ""
            returnStr = ""
            ext = ""
            connStr = ""
            userID = ""
            serverName = ""
            ' GetSetting reads the saved ServerName preference. When none is saved it returns the
            ' default key, which the DSN branch below treats as the cloud server.
            serverName = GetSetting("GalveRio", "Preferences", "ServerName", "GalveRioCloud")
            If Not Database.ToUpper().StartsWith("DSN") Then
                ' After this call the extension tests below work on Filename, and the folder-based
                ' strings use FilePath. The GSE, AVA and XGD strings use the full Database path
                ' instead.
                GetFileName(Database, Filename, FilePath)
                ' Extensions are matched without the dot and the first match wins, so a name such
                ' as track.gse matches only the GSE branch.
                If Filename.ToUpper().EndsWith("MDB") Then
                    returnStr = "DRIVER={Microsoft Access Driver (*.mdb)};DEFAULTDIR=" & FilePath & ";DBQ=" & Filename & ";"
                    If mvarPassword <> "" Then
                        returnStr += "pwd=" + mvarPassword + ";"
                    End If
                ElseIf Filename.ToUpper.EndsWith("DBF") Then
                    ' dBase and text sources point the Jet provider at the folder rather than at
                    ' the file. Trim strips backslashes from both ends, so C:\data\ becomes
                    ' C:\data.
                    returnStr = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & FilePath.Trim("\"c) & ";Extended Properties=dBase III"
                ElseIf Filename.ToUpper.EndsWith("CSV") Then
                    ' HDR=YES makes the first line of each CSV file supply the column names.
                    returnStr = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & FilePath & ";Extended Properties=""Text;HDR=YES;FMT=Delimited"""
                ElseIf Filename.ToUpper.EndsWith("SQLITE") Then
                    ' The SQLite form takes the full Database path, unlike the folder-based dBase
                    ' and CSV strings.
                    returnStr = "Data Source=" & Database & ";Version=3;"
                ElseIf Filename.ToUpper.EndsWith("GSS") Then
                    returnStr = "DRIVER={Microsoft Access Driver (*.mdb)};DEFAULTDIR=" & FilePath & ";DBQ=" & Filename & ";"
                    If mvarPassword <> "" Then
                        returnStr += "pwd=" + mvarPassword + ";"
                    End If
                ElseIf Filename.ToUpper.EndsWith("GSW") Then
                    returnStr = "DRIVER={Microsoft Access Driver (*.mdb)};DEFAULTDIR=" & FilePath & ";DBQ=" & Filename & ";"
                    If mvarPassword <> "" Then
                        returnStr += "pwd=" + mvarPassword + ";"
                    End If
                ElseIf Filename.ToUpper.EndsWith("GSE") Then
                    ' Jet string with the full file path. The password entry is written even when
                    ' mvarPassword is empty.
                    returnStr = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Database & ";Jet OLEDB:Database Password=" & mvarPassword & ";"
                ElseIf Filename.ToUpper.EndsWith("AVA") Then
                    returnStr = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Database & ";Jet OLEDB:Database Password=" & mvarPassword & ";"
                ElseIf Filename.ToUpper.EndsWith("XGD") Then
                    returnStr = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Database & ";Jet OLEDB:Database Password=" & mvarPassword & ";"
                End If
            Else
                ' From here on serverName holds the whole connection string. The comparison
                ' ignores case, and only the default key selects the encrypted cloud host.
                If serverName.ToLower() = "galveriocloud" Then
                    serverName = "tcp:dbserver.example,1433"
                    userID = "appuser@dbserver"
                    serverName = "Driver={SQL Server Native Client 10.0};Server=" & serverName & ";Database=[WEBID];Uid=" & userID & ";Pwd=YOUR_PASSWORD;Encrypt=yes;Connection Timeout=30;"
                Else
                    ' With no saved user name a fixed account is used; otherwise g_CWUser and
                    ' g_CWPwd supply the credentials.
                    If g_CWUser = "" Then
                        userID = "appuser"
                        ' Here the database name is the placeholder followed by L, so a web id of
                        ' ABC gives a database of ABCL, while the cloud string above uses the web
                        ' id alone.
                        serverName = "Driver={SQL Server Native Client 10.0};Server=" & serverName & ";Database=[WEBID]L;Uid=" & userID & ";Pwd=YOUR_PASSWORD;Encrypt=no;Connection Timeout=30;"
                    Else
                        userID = g_CWUser
                        serverName = "Driver={SQL Server Native Client 10.0};Server=" & serverName & ";Database=[WEBID]L;Uid=" & userID & ";Pwd=" & g_CWPwd & ";Encrypt=no;Connection Timeout=30;"
                    End If
                End If
                ' Each key is searched for anywhere in the upper-cased Database text and the first
                ' match wins. Every listed key fills the placeholder, and only the CM key can put
                ' a fixed name in its place.
                If Database.ToUpper().Contains("GSGOMS4CLOUD") Then
                    returnStr = serverName
                    returnStr = returnStr.Replace("[WEBID]", g_WebID)
                ElseIf Database.ToUpper().Contains("GSGOWSCLOUD") Then
                    returnStr = serverName
                    returnStr = returnStr.Replace("[WEBID]", g_WebID)
                ElseIf Database.ToUpper().Contains("GSGOEMCLOUD") Then
                    returnStr = serverName
                    returnStr = returnStr.Replace("[WEBID]", g_WebID)
                ElseIf Database.ToUpper().Contains("GSGOCMCLOUD") Then
                    returnStr = serverName
                    ' For this key, "ma" and "ma2" select fixed database names instead of the web
                    ' id. A Nothing g_IxtaVikType throws, and the Catch returns an empty string.
                    If g_IxtaVikType.ToLower() = "ma" Then
                        returnStr = returnStr.Replace("[WEBID]", "ValreRenMA")
                    ElseIf g_IxtaVikType.ToLower() = "ma2" Then
                        returnStr = returnStr.Replace("[WEBID]", "ValreRenMA2")
                    Else
                        returnStr = returnStr.Replace("[WEBID]", g_WebID)
                    End If
                ElseIf Database.ToUpper().Contains("GSGOFPCLOUD") Then
                    returnStr = serverName
                    returnStr = returnStr.Replace("[WEBID]", g_WebID)
                Else
                    ' A DSN-style name that matches no key is returned unchanged and becomes the
                    ' connection string itself.
                    returnStr = Database
                End If
            End If
            Return returnStr
        Catch ex As Exception
            ' Any exception, such as one from a Nothing global, yields an empty string instead of
            ' propagating.
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Disposes the adapters kept from the last calls. Each disposal has its own Try, so a field
    ''' that is still Nothing because it was never created or was already cleaned up throws and is
    ''' skipped without stopping the other.
    ''' </summary>
    Friend Sub CleanUp()
        Try
            da.Dispose()
            da = Nothing
        Catch ex As Exception
        End Try
        Try
            db.Dispose()
            db = Nothing
        Catch ex As Exception
        End Try
    End Sub
End Class
