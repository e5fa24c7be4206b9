''' <summary>
''' Creates, fills and removes the SQL Server objects behind workflows, mostly through ODBC
''' connections that each call opens and disposes itself. The fixed metadata tables (workflows,
''' relates, update processes, notifications, layers, field options, event IDs) are created once.
''' CreateWorkFlow then builds a per-workflow feature table and an Inspection table and calls
''' CreateViews, which derives vw, lyr, esri, rep and repNew views from them using the column lists
''' from GetWFList and GetESRIList. The Update* methods upsert one metadata row by reading it into a
''' DataSet, editing or adding it, and writing it back through a command builder, while DeleteWF
''' drops the same name-prefixed objects the builders create. ActiveEvent and ActiveYear are
''' instance state that CreateViews reads when it runs, so they must be set before views are built;
''' most methods swallow exceptions and report failure only through a Boolean result where they have
''' one.
''' </summary>
Friend Class clsWorkFlows

    ''' <summary>
    ''' ActiveEvent and ActiveYear add event filters and marker columns to the views CreateViews
    ''' builds, but only when the project's IxtaVikType is "em".
    ''' </summary>
    Private m_ActiveNormal As Boolean = True
    ''' <summary>
    ''' When both this and m_ActiveEvent are set, CreateViews ANDs the two filters, so a row appears
    ''' in the vw view only if its Gs_EventID matches an event marked Active and an event marked
    ''' ActiveYR.
    ''' </summary>
    Private m_ActiveYear As Boolean = False
    ''' <summary>
    ''' CreateViews checks this flag before m_ActiveYear, so its filter clause and its GsActiveEvent
    ''' marker column come first in the generated SQL.
    ''' </summary>
    Private m_ActiveEvent As Boolean = False

    Friend Property ActiveNormal() As Boolean
        Get
            Return m_ActiveNormal
        End Get
        Set(value As Boolean)
            m_ActiveNormal = value
        End Set
    End Property

    Friend Property ActiveYear() As Boolean
        Get
            Return m_ActiveYear
        End Get
        Set(value As Boolean)
            m_ActiveYear = value
        End Set
    End Property

    Friend Property ActiveEvent() As Boolean
        Get
            Return m_ActiveEvent
        End Get
        Set(value As Boolean)
            m_ActiveEvent = value
        End Set
    End Property

    ''' <summary>
    ''' Removes one column with ALTER TABLE; any failure, such as a column or table that does not
    ''' exist, is swallowed, so the caller gets no signal either way.
    ''' </summary>
    Friend Sub DropField(argCN As String, argTable As String, argField As String)
        Dim alterSql As String
        Dim cn As Odbc.OdbcConnection
        Dim da As New Odbc.OdbcDataAdapter
        Dim cmd As Odbc.OdbcCommand
        Try
            cn = New Odbc.OdbcConnection(argCN)
            cn.Open()
            ' Both names are bracket-quoted, so a table or column name with spaces or a closing
            ' bracket still forms a single identifier.
            alterSql = "ALTER TABLE " & QuoteIdentifier(argTable) & " Drop Column " & QuoteIdentifier(argField)
            cmd = New Odbc.OdbcCommand(alterSql, cn)
            cmd.ExecuteNonQuery()
        Catch ex As Exception

        Finally
            ' The connection is released in Finally, so it is disposed whether the ALTER succeeded
            ' or threw.
            If cn IsNot Nothing Then cn.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Empties the named table row by row and keeps the table itself; returns False when the open
    ''' or the delete throws, and True otherwise.
    ''' </summary>
    Friend Function ClearWFData(argConnString As String, argTable As String) As Boolean

        Dim cmd As Odbc.OdbcCommand
        Dim cn As Odbc.OdbcConnection

        Dim da As New Odbc.OdbcDataAdapter

        cn = New Odbc.OdbcConnection(argConnString)

        Try
            cn.Open()

            da.DeleteCommand = cn.CreateCommand
            ' T-SQL allows DELETE without FROM, so "delete [T]" removes every row of T; unlike
            ' TRUNCATE it leaves the identity seed where it was, so GsID values keep counting up.
            da.DeleteCommand.CommandText = "delete " & QuoteIdentifier(argTable)
            da.DeleteCommand.ExecuteNonQuery()

            cn.Close()
            cn.Dispose()

        Catch ex As Exception
            Return False
        Finally
            cn.Dispose()
        End Try

        Return True

    End Function

    ''' <summary>
    ''' Connects to master on a fixed server, creates the database, switches to it, adds a database
    ''' user for a fixed login, gives it dbo as its default schema and adds it to db_owner. The
    ''' first failing step returns False and leaves the earlier steps in place, for example a
    ''' created database with no user.
    ''' </summary>
    Friend Function CreateDatabaseGeoSyncGOSQL(ByVal dbName As String) As Boolean

        Try
            Dim connectionString As String = String.Format(
            "Server=sqlhost.example,6277;uid=dbadmin;pwd=<password>;database=master")

            ' Start with master database
            Using cn As New SqlClient.SqlConnection(connectionString)
                cn.Open()
                Dim cmd As SqlClient.SqlCommand = cn.CreateCommand
                ' Clear out the [ and ] characters from the database name supplied
                dbName = dbName.TrimStart("["c).TrimEnd("]"c)

                ' Each ] left inside the name is doubled before it is wrapped in brackets: "My]DB"
                ' becomes "[My]]DB]".
                Dim cmdText As String
                ' Complete the CREATE DATABASE command 
                cmdText = "create database [" & Replace(dbName, "]", "]]") & "];" & vbCrLf
                cmd.CommandText = cmdText
                cmd.ExecuteNonQuery()

                ' Then change to create new database
                cmdText = "use [" & Replace(dbName, "]", "]]") & "];" & vbCrLf
                ' USE changes the database of this session, so the user and role commands below
                ' run in the new database only because they share this connection and follow in
                ' this order.
                cmd.CommandText = cmdText
                cmd.ExecuteNonQuery()

                ' add web login

                cmdText = "EXEC sp_adduser 'gsgosql';" & vbCrLf
                ' sp_adduser with a single argument creates a user of the same name mapped to the
                ' server login, so that login must already exist on the server or this step throws
                ' and the method returns False.
                cmd.CommandText = cmdText
                cmd.ExecuteNonQuery()

                ' Sets dbo as the new user's default schema, so unqualified object names it uses
                ' resolve to dbo.
                cmdText = "alter user gsgosql with default_schema = dbo;" & vbCrLf
                cmd.CommandText = cmdText
                cmd.ExecuteNonQuery()

                ' Assign role

                cmdText = "EXEC sp_addrolemember 'db_owner', 'gsgosql';" & vbCrLf
                ' Membership in db_owner gives the user full rights inside this database only.
                cmd.CommandText = cmdText
                cmd.ExecuteNonQuery()



            End Using

        Catch ex As Exception
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Works against the local LocalDB instance: it drops any database named after the file path,
    ''' then creates a new one whose primary data file is dbFileName. Success is judged by whether
    ''' that file exists afterwards, not by the SQL result alone.
    ''' </summary>
    Friend Function CreateDatabase(ByVal dbName As String, dbFileName As String) As Boolean
        Try
            Dim connectionString As String = String.Format(
                "Data Source=(LocalDB)\v11.0;Initial Catalog=master;Integrated Security=True")

            ' Start with master database
            Using cn As New SqlClient.SqlConnection(connectionString)
                cn.Open()
                Dim cmd As SqlClient.SqlCommand = cn.CreateCommand
                Try
                    ' The database name is the file path itself, bracket-escaped, so a second call
                    ' with the same path drops and replaces the first database; a failed drop, as
                    ' when none exists yet, is ignored.
                    cmd.CommandText = "Drop DATABASE [" & Replace(dbFileName, "]", "]]") & "]"
                    cmd.ExecuteNonQuery()
                Catch ex As Exception

                End Try

                ' {0} is the logical name with quotes doubled (dbName "O'Neil" gives NAME =
                ' 'O''Neil_DATA'), {1} is the file path as a string literal, and {2} is the path
                ' again as the bracketed database name.
                Dim cmdText As String = String.Format(
                    "CREATE DATABASE [{2}] ON PRIMARY (NAME = '{0}_DATA', FILENAME = '{1}')",
                    Replace(dbName, "'", "''"),
                    Replace(dbFileName, "'", "''"),
                    Replace(dbFileName, "]", "]]"))

                cmd.CommandText = cmdText
                cmd.ExecuteNonQuery()
            End Using

            ' Checked after the Using block has closed the connection; a relative path is resolved
            ' against this process's current directory, so it can report False even when the
            ' CREATE succeeded.
            If My.Computer.FileSystem.FileExists(dbFileName) Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Deletes every relate row whose wfname equals argWFID; failures are swallowed and the
    ''' connection is disposed in Finally.
    ''' </summary>
    Friend Sub DeleteWFRelates(argConnString As String, argWFID As String)
        Dim cmd As Odbc.OdbcCommand
        Dim cn As Odbc.OdbcConnection

        Dim da As New Odbc.OdbcDataAdapter

        cn = New Odbc.OdbcConnection(argConnString)

        Try
            cn.Open()

            da.DeleteCommand = cn.CreateCommand
            ' Single quotes in the workflow ID are doubled so that an ID such as "Bob's" stays one
            ' literal.
            da.DeleteCommand.CommandText = "delete gsworkflowsrelates where wfname = '" & Replace(argWFID, "'", "''") & "'"
            da.DeleteCommand.ExecuteNonQuery()

        Catch ex As Exception

        Finally
            cn.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the USViewMeters view by joining usmappingexport to meterlayer. SQL Server rejects
    ''' a view over a table that does not exist, so usmappingexport must already have been built by
    ''' UnitedSystemsRefresh or the create fails silently.
    ''' </summary>
    Friend Sub UnitedSystemsViews(argConnString As String)
        Dim cn As New Odbc.OdbcConnection(argConnString)
        Dim cmd As Odbc.OdbcCommand

        Try
            cn.Open()

            ' The view is dropped first so the CREATE below cannot fail on an existing view; the
            ' drop error when no view exists yet is ignored.
            Try
                cmd = New Odbc.OdbcCommand("drop view usviewmeters", cn)
                cmd.ExecuteNonQuery()
            Catch ex As Exception

            End Try

            Try
                Dim sql As String = "create view USViewMeters as select dbo.USMappingExport.*, dbo.MeterLayer.MUID_G, dbo.MeterLayer.XLong, dbo.MeterLayer.YLat, dbo.MeterLayer.GsID"
                sql &= " from dbo.usmappingexport INNER JOIN dbo.meterlayer "
                ' Rows match on the first 10 characters of Account_No: "0012345678-01" becomes
                ' "0012345678", which must equal the GISID that UnitedSystemsRefresh cut from
                ' FormattedAccountNumber the same way.
                sql &= " on dbo.USMappingExport.GISID = LEFT(dbo.MeterLayer.Account_No, 10) "
                cmd = New Odbc.OdbcCommand(sql, cn)
                cmd.ExecuteNonQuery()
            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Replaces usmappingexport with a fresh copy of a view in the um60 database on the same
    ''' server, adding a GISID column. If the copy fails after the drop, the table stays missing and
    ''' the error is swallowed.
    ''' </summary>
    Friend Sub UnitedSystemsRefresh(argConnString As String)
        Dim cn As New Odbc.OdbcConnection(argConnString)
        Dim cmd As Odbc.OdbcCommand
        Dim da As New Odbc.OdbcDataAdapter()

        Try
            cn.Open()

            Try
                ' SELECT INTO fails when the target table already exists, so the old copy has to
                ' be dropped first.
                cmd = New Odbc.OdbcCommand("drop table usmappingexport", cn)
                cmd.ExecuteNonQuery()
            Catch ex As Exception

            End Try

            Try
                ' SELECT INTO creates usmappingexport with the source view's columns plus GISID,
                ' the first 10 characters of FormattedAccountNumber, which is the key USViewMeters
                ' joins on.
                cmd = New Odbc.OdbcCommand("select *, LEFT(FormattedAccountNumber, 10) AS GISID into usmappingexport from um60.dbo.view_mappingexportsql", cn)
                cmd.ExecuteNonQuery()
            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Runs any non-query statement against a raw ODBC connection string. The adapter's
    ''' DeleteCommand slot only holds the command, so UPDATE or DDL text works as well; errors are
    ''' swallowed.
    ''' </summary>
    Friend Sub RunDeleteQuery2(argConn As String, argCMD As String)
        Dim da As New Odbc.OdbcDataAdapter
        Dim cn As New Odbc.OdbcConnection(argConn)

        Try
            cn.Open()

            da.DeleteCommand = cn.CreateCommand
            da.DeleteCommand.CommandText = argCMD
            da.DeleteCommand.ExecuteNonQuery()

            cn.Close()
            cn.Dispose()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' DBCC SHRINKDATABASE with 0 targets the connection's current database, so the database shrunk
    ''' is whichever one the connection string selects.
    ''' </summary>
    Friend Sub ShrinkDatabase(argConn As String)
        Dim da As New Odbc.OdbcDataAdapter
        Dim cn As New Odbc.OdbcConnection(argConn)

        Try
            cn.Open()
            Dim cmd As Odbc.OdbcCommand = cn.CreateCommand
            cmd.CommandText = "DBCC SHRINKDATABASE(0)"
            cmd.ExecuteNonQuery()

            cn.Close()
            cn.Dispose()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same as RunDeleteQuery2 except that argConn is first resolved through
    ''' modGeoSyncGo.GetConnectionString rather than used as the connection string itself.
    ''' </summary>
    Friend Sub RunDeleteQuery(argConn As String, argCMD As String)
        Dim da As New Odbc.OdbcDataAdapter
        Dim cn As New Odbc.OdbcConnection(modGeoSyncGo.GetConnectionString(argConn))

        Try
            cn.Open()

            da.DeleteCommand = cn.CreateCommand
            da.DeleteCommand.CommandText = argCMD
            da.DeleteCommand.ExecuteNonQuery()

            cn.Close()
            cn.Dispose()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Runs argCommand as a non-query on the raw connection string with no time limit, returning
    ''' False on any exception and True otherwise.
    ''' </summary>
    Friend Function UpdateODBCTable2(argConnString As String, argTable As String, argCommand As String) As Boolean
        Dim cmd As Odbc.OdbcCommand
        Dim da As New Odbc.OdbcDataAdapter
        Dim cn As Odbc.OdbcConnection

        cn = New Odbc.OdbcConnection(argConnString)

        Try
            cn.Open()

            da.UpdateCommand = cn.CreateCommand
            ' A timeout of 0 makes the command wait without limit, so long bulk updates are not
            ' cut off by the default timeout.
            da.UpdateCommand.CommandTimeout = 0
            da.UpdateCommand.CommandText = argCommand
            da.UpdateCommand.ExecuteNonQuery()

            cn.Close()
            cn.Dispose()
        Catch ex As Exception
            Return False
        End Try


        Return True

    End Function

    ''' <summary>
    ''' Like UpdateODBCTable2 but resolves argConnString through modGeoSyncGo.GetConnectionString
    ''' and keeps the default command timeout.
    ''' </summary>
    Friend Function UpdateODBCTable(argConnString As String, argTable As String, argCommand As String) As Boolean

        Dim da As New Odbc.OdbcDataAdapter
        Dim cn As Odbc.OdbcConnection

        cn = New Odbc.OdbcConnection(modGeoSyncGo.GetConnectionString(argConnString))

        Try
            cn.Open()

            da.UpdateCommand = cn.CreateCommand
            da.UpdateCommand.CommandText = argCommand
            da.UpdateCommand.ExecuteNonQuery()

            cn.Close()
            cn.Dispose()
        Catch ex As Exception
            Return False
        End Try


        Return True

    End Function

    ''' <summary>
    ''' Drops the insert trigger that AddTrigger creates for argTable; returns False when the
    ''' trigger does not exist or the connection fails.
    ''' </summary>
    Friend Function DropNTrigger(argConnString As String, argTable As String) As Boolean
        Dim sql As String
        Dim cn As Odbc.OdbcConnection
        Dim da As New Odbc.OdbcDataAdapter
        Dim cmd As Odbc.OdbcCommand

        cn = New Odbc.OdbcConnection(argConnString)

        Try
            cn.Open()
            ' The name is built as table plus "_insert"; AddTrigger uses "_Insert", and under SQL
            ' Server's usual case-insensitive collations both name the same trigger.
            cmd = New Odbc.OdbcCommand("drop trigger " & QuoteIdentifier(argTable & "_insert"), cn)
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            Return False
        Finally
            cn.Dispose()
        End Try

        Return True

    End Function

    ''' <summary>
    ''' Removes a workflow: its gsworkflows row, its process row when argWID is given, then its
    ''' triggers, tables and derived views. Only the open and the two metadata deletes can make it
    ''' return False; each drop sits in its own Try, so a missing object never stops the rest.
    ''' </summary>
    Friend Function DeleteWF(argConnString As String, argTable As String, Optional argWID As Integer = -1) As Boolean
        Dim cmd As Odbc.OdbcCommand
        Dim cn As Odbc.OdbcConnection

        Dim da As New Odbc.OdbcDataAdapter

        cn = New Odbc.OdbcConnection(argConnString)

        Try
            cn.Open()

            da.DeleteCommand = cn.CreateCommand
            ' Workflow rows are keyed by wftable, the same value UpdateWFTable stores, so every
            ' row for this table name goes.
            da.DeleteCommand.CommandText = "delete gsworkflows where wftable = '" & Replace(argTable, "'", "''") & "'"
            da.DeleteCommand.ExecuteNonQuery()

            ' The default of -1 skips the process delete; any ID of 0 or above removes the
            ' matching gsgoupdateprocesses rows.
            If argWID >= 0 Then
                da.DeleteCommand = cn.CreateCommand
                ' The integer is sent as a quoted literal, 7 becoming '7', and SQL Server converts
                ' it to match the int WorkFlowID column.
                da.DeleteCommand.CommandText = "delete gsgoupdateprocesses where workflowid = '" & CStr(argWID) & "'"
                da.DeleteCommand.ExecuteNonQuery()
            End If

            ' Dropping a table also removes its triggers, but the triggers are dropped first on
            ' their own so that their names are cleared even if a table drop fails.
            Try
                cmd = New Odbc.OdbcCommand("drop trigger " & QuoteIdentifier(argTable & "_insert"), cn)
                cmd.ExecuteNonQuery()
            Catch ex As Exception

            End Try

            Try
                ' Matches the inspection table CreateWorkFlow names argTable & "Inspection"; names
                ' are compared case-insensitively under the usual collations.
                cmd = New Odbc.OdbcCommand("drop trigger " & QuoteIdentifier(argTable & "inspection_insert"), cn)
                cmd.ExecuteNonQuery()
            Catch ex As Exception

            End Try

            Try
                cmd = New Odbc.OdbcCommand("drop table " & QuoteIdentifier(argTable), cn)
                cmd.ExecuteNonQuery()
            Catch ex As Exception

            End Try

            Try
                cmd = New Odbc.OdbcCommand("drop table " & QuoteIdentifier(argTable & "inspection"), cn)
                cmd.ExecuteNonQuery()
            Catch ex As Exception

            End Try

            ' The view names below mirror the prefixes CreateViews and CreateMapLayerView build
            ' (vw, maplayer, lyr, rep, repNew, esri), for both the base and the Inspection table.
            Try
                cmd = New Odbc.OdbcCommand("drop view " & QuoteIdentifier("vw" & argTable), cn)
                cmd.ExecuteNonQuery()
            Catch ex As Exception

            End Try

            Try
                cmd = New Odbc.OdbcCommand("drop view " & QuoteIdentifier("maplayer" & argTable), cn)
                cmd.ExecuteNonQuery()
            Catch ex As Exception

            End Try

            Try
                cmd = New Odbc.OdbcCommand("drop view " & QuoteIdentifier("vw" & argTable & "Inspection"), cn)
                cmd.ExecuteNonQuery()
            Catch ex As Exception

            End Try

            Try
                cmd = New Odbc.OdbcCommand("drop view " & QuoteIdentifier("lyr" & argTable), cn)
                cmd.ExecuteNonQuery()
            Catch ex As Exception

            End Try

            Try
                cmd = New Odbc.OdbcCommand("drop view " & QuoteIdentifier("lyr" & argTable & "Inspection"), cn)
                cmd.ExecuteNonQuery()
            Catch ex As Exception

            End Try

            Try
                cmd = New Odbc.OdbcCommand("drop view " & QuoteIdentifier("rep" & argTable), cn)
                cmd.ExecuteNonQuery()
            Catch ex As Exception

            End Try

            Try
                cmd = New Odbc.OdbcCommand("drop view " & QuoteIdentifier("rep" & argTable & "Inspection"), cn)
                cmd.ExecuteNonQuery()
            Catch ex As Exception

            End Try

            Try
                cmd = New Odbc.OdbcCommand("drop view " & QuoteIdentifier("repNew" & argTable), cn)
                cmd.ExecuteNonQuery()
            Catch ex As Exception

            End Try


            Try
                cmd = New Odbc.OdbcCommand("drop view " & QuoteIdentifier("repNew" & argTable & "Inspection"), cn)
                cmd.ExecuteNonQuery()
            Catch ex As Exception

            End Try

            ' Only the base table gets an esri drop, because CreateWorkFlow builds the Inspection
            ' views with an empty layer type, which yields no esri view.
            Try
                cmd = New Odbc.OdbcCommand("drop view " & QuoteIdentifier("esri" & argTable), cn)
                cmd.ExecuteNonQuery()
            Catch ex As Exception

            End Try

            cn.Close()
            cn.Dispose()

        Catch ex As Exception
            Return False
        End Try

        Return True

    End Function

    ''' <summary>
    ''' Returns True for any name outside the built-in list, case-insensitively: "Status" gives True
    ''' and "XLong" gives False. Unlike IsUserColumn, gsid, created, lastupdated and reportdate
    ''' count as map layer columns here, while edittable is built in.
    ''' </summary>
    Friend Function IsMapLayerColumn(argName As String) As Boolean
        Select Case argName.ToLower
            ' Matching cases have empty bodies, so they fall past the Select to Return False; a
            ' Nothing name throws on ToLower.
            Case "muid_g", "linkid"
            Case "gsarea", "gslength" ' gslength included with geometry
            Case "gpsinfo", "xlong", "ylat" ' points
            Case "flagdelete", "flagactive", "flagreview", "edittable"
            Case "formid", "deviceid", "gpslat", "gpslong", "geo"
            Case "flagprocess", "geometry", "geometrytype", "geolist", "minx", "miny", "maxx", "maxy" ' geolist from un-indexed field
            Case Else
                Return True ' this is a user field
        End Select


        Return False

    End Function

    ''' <summary>
    ''' Same rule as IsMapLayerColumn with a wider built-in list: GsID, the timestamp columns and
    ''' ReportDate are excluded too, so only columns added beyond the standard workflow schema give
    ''' True.
    ''' </summary>
    Friend Function IsUserColumn(argName As String) As Boolean

        Select Case argName.ToLower
            Case "gsid", "muid_g", "linkid"
            Case "gsarea", "gslength" ' gslength included with geometry
            Case "gpsinfo", "xlong", "ylat" ' points
            Case "flagdelete", "flagactive", "flagreview"
            Case "geolist"  ' from un-indexed field
            Case "geo"
            Case "lastupdated", "created"
            Case "reportdate"
            Case "formid", "deviceid"
            Case "gpslat", "gpslong"
            Case "flagprocess", "geometry", "geometrytype", "geolist", "minx", "miny", "maxx", "maxy"
            Case Else
                Return True ' this is a user field
        End Select

        Return False

    End Function

    ''' <summary>
    ''' True only when the query returns at least one gsworkflows row whose wftable equals argName;
    ''' no rows, a Nothing DataSet or any exception give False.
    ''' </summary>
    Friend Function WorkflowExists(argCS As String, argName As String) As Boolean
        Try
            Dim mainDS As DataSet
            ' The name is embedded as a quoted literal with its apostrophes doubled; it is also
            ' passed as the DataSet table name.
            mainDS = modGetOdbcDataSet(argCS, "select * from gsworkflows where wftable = '" & Replace(argName, "'", "''") & "'", argName, "")
            If Not mainDS Is Nothing Then
                If mainDS.Tables(0).Rows.Count > 0 Then
                    Return True
                End If
            End If

        Catch ex As Exception

        End Try

        Return False
    End Function

    ''' <summary>
    ''' Upserts one relate row keyed on workflow, relate table, layer field and relate field.
    ''' Because all four are in the WHERE clause, an existing row can only gain a new
    ''' reporttemplate; any other change to the four adds a new row.
    ''' </summary>
    Friend Sub UpdateWFRelates(argCS As String, argWFID As String, argTable As String, argLayerField As String, argRelateField As String, Optional argReportTemplate As String = "NA")
        Try
            Dim sql As String = "select * from gsworkflowsrelates where wfname = '" & Replace(argWFID, "'", "''") & "' and relatetable = '" & Replace(argTable, "'", "''") & "'"
            sql &= " and layerfield = '" & Replace(argLayerField, "'", "''") & "' and relatefield = '" & Replace(argRelateField, "'", "''") & "'"

            ' The connection is never opened here; Fill and Update open and close it themselves.
            Dim da As New Odbc.OdbcDataAdapter(sql, New Odbc.OdbcConnection(argCS))
            Dim ds As New DataSet()
            da.Fill(ds, "wf")
            ' The builder derives INSERT and UPDATE commands from the SELECT, which works because
            ' select * brings in the GsID primary key.
            Dim cb As New Odbc.OdbcCommandBuilder(da)

            Dim blnNew As Boolean = False

            ' With these quote characters the generated commands wrap column names in brackets, as
            ' the rest of the class does.
            cb.QuotePrefix = "["
            cb.QuoteSuffix = "]"

            Dim dr As DataRow
            Dim fld As String = ""

            Dim dt As DataTable = ds.Tables(0)
            If Not dt Is Nothing Then
                ' When several rows match, only the first is edited; with none, Rows.Add() appends
                ' an empty row that the Update below sends as an INSERT.
                If dt.Rows.Count <> 0 Then
                    dr = dt.Rows(0)
                    blnNew = False
                Else
                    dr = dt.Rows.Add()
                    blnNew = True
                End If

                dr("wfname") = argWFID

                dr("relatetable") = argTable
                dr("layerfield") = argLayerField
                dr("relatefield") = argRelateField
                dr("reporttemplate") = argReportTemplate

                ' Update writes back only the changed or added row in "wf", as an UPDATE or INSERT
                ' through the builder's commands.
                da.Update(ds, "wf")
            End If
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Upserts the notification settings on the gsworkflows row whose wftable equals argTable. The
    ''' wfnotifications, wfnfield1, wfnfield2, wfnmap and wfngroup columns are not among those
    ''' CreateWorkFlowTable defines, so they must exist on the table or the first assignment throws
    ''' and nothing is saved.
    ''' </summary>
    Friend Sub UpdateWFNotifications(argCS As String, argTable As String, argOn As Integer, argField1 As String, argField2 As String, argMap As String, argGroup As String)
        Try
            ' The adapter is built on an unopened connection, and Fill and Update manage its open
            ' and close.
            Dim da As New Odbc.OdbcDataAdapter("select * from gsworkflows where wftable = '" & Replace(argTable, "'", "''") & "'", New Odbc.OdbcConnection(argCS))
            Dim ds As New DataSet()
            da.Fill(ds, "wf")
            Dim cb As New Odbc.OdbcCommandBuilder(da)

            Dim blnNew As Boolean = False

            cb.QuotePrefix = "["
            cb.QuoteSuffix = "]"

            Dim dr As DataRow
            Dim fld As String = ""

            Dim dt As DataTable = ds.Tables(0)
            If Not dt Is Nothing Then
                If dt.Rows.Count <> 0 Then
                    dr = dt.Rows(0)
                    blnNew = False
                Else
                    dr = dt.Rows.Add()
                    blnNew = True
                End If

                ' argOn is stored as given, so the caller decides the on and off values.
                dr("wfnotifications") = argOn

                dr("wfnfield1") = argField1
                dr("wfnfield2") = argField2
                dr("wfnmap") = argMap
                dr("wfngroup") = argGroup

                da.Update(ds, "wf")
            End If
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Upserts the gsworkflows row keyed by wftable, setting its name, description, settings,
    ''' feature and local-time flag; the first matching row is edited, otherwise a new one is added.
    ''' </summary>
    Friend Sub UpdateWFTable(argCS As String, argName As String, argDesc As String, argTable As String, argSettings As String, argFeature As String, argReportTime As Boolean)

        Try
            ' Rows are found by table name rather than workflow name, so renaming a workflow
            ' updates the existing row instead of adding another.
            Dim da As New Odbc.OdbcDataAdapter("select * from gsworkflows where wftable = '" & Replace(argTable, "'", "''") & "'", New Odbc.OdbcConnection(argCS))

            Dim ds As New DataSet()
            da.Fill(ds, "wf")
            Dim cb As New Odbc.OdbcCommandBuilder(da)

            Dim blnNew As Boolean = False

            cb.QuotePrefix = "["
            cb.QuoteSuffix = "]"

            Dim dr As DataRow
            Dim fld As String = ""

            Dim dt As DataTable = ds.Tables(0)

            If Not dt Is Nothing Then
                If dt.Rows.Count <> 0 Then
                    dr = dt.Rows(0)
                    blnNew = False
                Else
                    dr = dt.Rows.Add()
                    blnNew = True
                End If

                dr("wfname") = argName
                dr("wftable") = argTable
                ' This needs to be the same as the table name

                dr("wfdescription") = argDesc
                dr("wfsettings") = argSettings
                dr("wffeature") = argFeature
                ' reportlocaltime is not created by CreateWorkFlowTable; this inner Try lets the
                ' rest of the row still be saved when that column is missing.
                Try
                    If argReportTime Then
                        dr("reportlocaltime") = 1

                    Else
                        dr("reportlocaltime") = 0

                    End If
                Catch ex As Exception

                End Try


                ' Sends the INSERT or UPDATE the command builder generated for the single row
                ' touched above.
                da.Update(ds, "wf")
            End If

        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Keeps one gsgoupdateprocesses row per workflow ID: the first row with workflowid = argWID is
    ''' overwritten, or a new one is added, with the process name, the from and to tables and the
    ''' two integer flags.
    ''' </summary>
    Friend Sub UpdateProcessTable(argCS As String, argName As String, argTable As String, argToTable As String, argWID As Integer, argActive As Integer, argXYUpdate As Integer)
        Dim cn As Odbc.OdbcConnection
        Dim cmd As Odbc.OdbcCommand

        Try

            ' The ID is sent as a quoted literal, which SQL Server converts to the int WorkFlowID;
            ' DeleteWF removes these rows with the same form of query.
            Dim da As New Odbc.OdbcDataAdapter("select * from gsgoupdateprocesses where workflowid = '" & CStr(argWID) & "'", New Odbc.OdbcConnection(argCS))
            Dim gwid As Integer = -1

            Dim ds As New DataSet()
            da.Fill(ds, "wf")
            Dim cb As New Odbc.OdbcCommandBuilder(da)

            Dim blnNew As Boolean = False

            cb.QuotePrefix = "["
            cb.QuoteSuffix = "]"

            Dim dr As DataRow
            Dim fld As String = ""

            Dim dt As DataTable = ds.Tables(0)
            If Not dt Is Nothing Then
                If dt.Rows.Count <> 0 Then
                    dr = dt.Rows(0)
                    blnNew = False
                Else
                    dr = dt.Rows.Add()
                    blnNew = True
                End If

                dr("processname") = argName

                dr("fromtable") = argTable
                dr("totable") = argToTable
                dr("processactive") = argActive
                dr("xyupdate") = argXYUpdate
                dr("workflowid") = argWID

                ' A new row's GsID comes from the table's IDENTITY column when the INSERT runs.
                da.Update(ds, "wf")
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Creates an AFTER INSERT trigger on argTable that writes one GsNotifications row per INSERT
    ''' statement. The where text, subject field, description, map and group are written into the
    ''' trigger body as literals when it is created, so changing them takes DropNTrigger followed by
    ''' another AddTrigger call.
    ''' </summary>
    Friend Sub AddTrigger(argCN As String, argTable As String, argWhere As String, argField As String, argDesc As String, argMap As String, argGroup As String)

        Dim cmdText As String
        Dim da As New Odbc.OdbcDataAdapter
        Dim cmd As Odbc.OdbcCommand
        Dim cn As Odbc.OdbcConnection

        Dim triggername As String

        Try


            cn = New Odbc.OdbcConnection(argCN)
            cn.Open()


            ' This name must match what DropNTrigger and DeleteWF drop (table plus "_insert"); if
            ' the trigger already exists, CREATE fails and the error is swallowed.
            triggername = argTable & "_Insert"

            cmdText = "CREATE TRIGGER [dbo]." & QuoteIdentifier(triggername) & " "
            cmdText &= "ON [dbo]." & QuoteIdentifier(argTable) & " AFTER INSERT AS BEGIN "
            cmdText &= "SET NOCOUNT ON; "
            cmdText &= "DECLARE @WOId nvarchar(50) "
            ' Assigning a variable from INSERTED keeps a single value, so an INSERT of several
            ' rows yields one notification carrying the MUID_G of just one of them.
            cmdText &= "SELECT @WOId = INSERTED.MUID_G FROM INSERTED "
            cmdText &= "INSERT INTO [dbo].[GsNotifications] "
            ' The INSERT has no column list, so these 11 values rely on GsNotifications keeping
            ' the column order CreateGSNotificationsTable defines: MUID_G, SourceTable,
            ' SourceWhere, NotifyAction, ActionComplete (0), Created and DateSent (both now),
            ' SubjectField, SubjectText, MapName, NotifyGroup.
            cmdText &= "VALUES(@WOId,'" & Replace(argTable, "'", "''") & "','" & Replace(argWhere, "'", "''") & "','INSERT',0,GetDate(),GetDate(),'" & Replace(argField, "'", "''") & "','" & Replace(argDesc, "'", "''") & "','" & Replace(argMap, "'", "''") &
                        "','" & Replace(argGroup, "'", "''") & "') END"
            cmd = New Odbc.OdbcCommand(cmdText, cn)
            cmd.ExecuteNonQuery()


        Catch ex As Exception

        Finally
            If cn IsNot Nothing Then cn.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Adds one column, mapping the type name to SQL Server: string to nvarchar(width), datetime or
    ''' date to datetime, double to float, int32 or integer to int, geometry to geometry. Any other
    ''' type name leaves the statement without a type, SQL Server rejects it and the error is
    ''' swallowed.
    ''' </summary>
    Friend Sub AddField(argCN As String, argTable As String, argFld As String, argFldType As String, Optional argWidth As String = "")
        Dim cmdText As String
        Dim da As New Odbc.OdbcDataAdapter
        Dim cn As Odbc.OdbcConnection
        Dim cmd As Odbc.OdbcCommand
        Dim alterSql As String

        Try


            cn = New Odbc.OdbcConnection(argCN)
            cn.Open()

            ' Example: ("Hydrants", "Notes", "String", "255") builds ALTER TABLE [Hydrants] Add
            ' [Notes] nvarchar(250).
            alterSql = "ALTER TABLE " & QuoteIdentifier(argTable) & " Add " & QuoteIdentifier(argFld) & " "

            Select Case argFldType.ToLower
                Case "string"
                    ' "max" in any case passes through as nvarchar(max). Otherwise the width
                    ' string is compared with 255 as a number, so "255" and "0255" both become
                    ' 250, and a width that is not numeric throws and no column is added.
                    If argWidth.ToLower = "max" Then
                        ' In some cases there is an escape char that shortens the length
                    ElseIf argWidth = 255 Then
                        argWidth = 250
                    End If
                    ' The width is inserted as given, so it must be a number or "max".
                    alterSql &= "nvarchar(" & argWidth & ")"
                Case "datetime", "date"
                    alterSql &= "datetime"
                Case "double"
                    alterSql &= "float"
                Case "int32", "integer"
                    alterSql &= "int"
                Case "geometry"
                    alterSql &= "geometry"

            End Select

            cmdText = argCN & vbCrLf & alterSql

            cmd = New Odbc.OdbcCommand(alterSql, cn)
            cmd.ExecuteNonQuery()

        Catch ex As Exception

        Finally
            If cn IsNot Nothing Then cn.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Creates GsGoUpdateProcesses, the table UpdateProcessTable and DeleteWF use. The outer Try
    ''' covers the open and the SET statements; the inner one swallows a failed CREATE, such as when
    ''' the table already exists, so repeated calls leave the existing table as it is.
    ''' </summary>
    Friend Sub CreateGsGOUpdateProcessesTable(argCN As String)
        Dim cmdText As String
        Dim da As New Odbc.OdbcDataAdapter
        Dim cmd As Odbc.OdbcCommand
        Dim cn As Odbc.OdbcConnection
        Dim tablename As String = "GsGoUpdateProcesses"

        cn = New Odbc.OdbcConnection(argCN)

        Try
            cn.Open()
            ' These SET options apply to the session, so they are in force for the CREATE TABLE
            ' that follows on the same connection.
            cmd = New Odbc.OdbcCommand("SET ANSI_NULLS ON", cn)
            cmd.ExecuteNonQuery()
            cmd = New Odbc.OdbcCommand("SET QUOTED_IDENTIFIER ON", cn)
            cmd.ExecuteNonQuery()

            Try
                cmdText = "CREATE TABLE [dbo].[" & tablename & "]("
                cmdText &= "[GsID] [int] IDENTITY(1,1) NOT NULL,"
                cmdText &= "[ProcessName] [nvarchar](250) NULL,"
                cmdText &= "[FromTable] [nvarchar](250) NULL,"
                cmdText &= "[ToTable] [nvarchar](250) NULL,"
                cmdText &= "[ProcessActive] [int] NULL,"
                cmdText &= "[XYUpdate] [int] NULL,"
                cmdText &= "[WorkFlowID] [int] NULL,"
                ' The constraint is named PK_ plus the table name; IDENTITY on GsID means inserts
                ' never supply it.
                cmdText &= "CONSTRAINT [PK_" & tablename & "] PRIMARY KEY CLUSTERED"
                cmdText &= "("
                cmdText &= "[GsID] ASC"
                cmdText &= ")WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) "
                cmdText &= ")"
                cmd = New Odbc.OdbcCommand(cmdText, cn)
                cmd.ExecuteNonQuery()
            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Creates tblEvent_ID, the table CreateViews filters against for "em" projects: Active and
    ''' ActiveYR select the events whose Gs_EventID rows stay in the vw view.
    ''' </summary>
    Friend Sub CreateGsGOEventIDTable(argCN As String)
        Dim cmdText As String
        Dim da As New Odbc.OdbcDataAdapter
        Dim cmd As Odbc.OdbcCommand
        Dim cn As Odbc.OdbcConnection
        Dim tablename As String = "tblEvent_ID"

        cn = New Odbc.OdbcConnection(argCN)

        Try
            cn.Open()
            cmd = New Odbc.OdbcCommand("SET ANSI_NULLS ON", cn)
            cmd.ExecuteNonQuery()
            cmd = New Odbc.OdbcCommand("SET QUOTED_IDENTIFIER ON", cn)
            cmd.ExecuteNonQuery()

            Try
                cmdText = "CREATE TABLE [dbo].[" & tablename & "]("
                cmdText &= "[GsID] [int] IDENTITY(1,1) NOT NULL,"
                ' Event_ID is matched against each workflow table's Gs_EventID by the IN
                ' subqueries CreateViews builds, so both hold the same kind of value.
                cmdText &= "[Event_ID] [nvarchar](10) NOT NULL,"
                cmdText &= "[Active] [bit] NOT NULL,"
                cmdText &= "[ActiveYR] [bit] NOT NULL,"
                cmdText &= "[Description] [nvarchar](250) NULL,"
                cmdText &= "CONSTRAINT [PK_" & tablename & "] PRIMARY KEY CLUSTERED"
                cmdText &= "("
                cmdText &= "[GsID] ASC"
                cmdText &= ")WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) "
                cmdText &= ")"
                cmd = New Odbc.OdbcCommand(cmdText, cn)
                cmd.ExecuteNonQuery()
            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Creates GsGoFieldOptions with a name, option text and alias per field and a WebID; like the
    ''' other create methods it leaves an existing table untouched.
    ''' </summary>
    Friend Sub CreateGsGOFieldOptionsTable(argCN As String)
        Dim cmdText As String
        Dim da As New Odbc.OdbcDataAdapter
        Dim cmd As Odbc.OdbcCommand
        Dim cn As Odbc.OdbcConnection
        Dim tablename As String = "GsGoFieldOptions"

        cn = New Odbc.OdbcConnection(argCN)

        Try
            cn.Open()
            cmd = New Odbc.OdbcCommand("SET ANSI_NULLS ON", cn)
            cmd.ExecuteNonQuery()
            cmd = New Odbc.OdbcCommand("SET QUOTED_IDENTIFIER ON", cn)
            cmd.ExecuteNonQuery()

            Try
                cmdText = "CREATE TABLE [dbo].[" & tablename & "]("
                cmdText &= "[GsID] [int] IDENTITY(1,1) NOT NULL,"
                cmdText &= "[GsFieldName] [nvarchar](250) NULL,"
                ' nvarchar(MAX) lets option lists and aliases exceed the 250-character limit the
                ' name column has.
                cmdText &= "[GsFieldOption] [nvarchar](MAX) NULL,"
                cmdText &= "[GsFieldAlias] [nvarchar](MAX) NULL,"
                cmdText &= "[WebID] [nvarchar](50) NULL,"
                cmdText &= "CONSTRAINT [PK_" & tablename & "] PRIMARY KEY CLUSTERED"
                cmdText &= "("
                cmdText &= "[GsID] ASC"
                cmdText &= ")WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) "
                cmdText &= ")"
                cmd = New Odbc.OdbcCommand(cmdText, cn)
                cmd.ExecuteNonQuery()
            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Creates GsLayers, which holds per-layer identity, description, filter text, feature count,
    ''' bounding box, zoom range and style; an existing table is left unchanged.
    ''' </summary>
    Friend Sub CreateGSLayersTable(argCN As String)
        Dim cmdText As String
        Dim da As New Odbc.OdbcDataAdapter
        Dim cmd As Odbc.OdbcCommand
        Dim cn As Odbc.OdbcConnection
        Dim tablename As String = "GsLayers"


        cn = New Odbc.OdbcConnection(argCN)

        Try
            cn.Open()
            cmd = New Odbc.OdbcCommand("SET ANSI_NULLS ON", cn)
            cmd.ExecuteNonQuery()
            cmd = New Odbc.OdbcCommand("SET QUOTED_IDENTIFIER ON", cn)
            cmd.ExecuteNonQuery()

            Try
                cmdText = "CREATE TABLE [dbo].[" & tablename & "]("
                cmdText &= "[GsID] [int] IDENTITY(1,1) NOT NULL,"
                cmdText &= "[WebID] [nvarchar](250) NULL,"
                cmdText &= "[GOUID] [nvarchar](250) NULL,"
                cmdText &= "[LayerID] [nvarchar](250) NULL,"
                cmdText &= "[LayerName] [nvarchar](250) NULL,"
                cmdText &= "[LayerType] [nvarchar](250) NULL,"
                cmdText &= "[LayerDescription] [nvarchar](250) NULL,"
                cmdText &= "[LayerWhere] [nvarchar](250) NULL,"
                cmdText &= "[FeatureCnt] [int] NULL,"
                cmdText &= "[minx] [float] NULL,"
                cmdText &= "[miny] [float] NULL,"
                cmdText &= "[maxx] [float] NULL,"
                cmdText &= "[maxy] [float] NULL,"
                cmdText &= "[ZoomMin] [int] NULL,"
                cmdText &= "[ZoomMax] [int] NULL,"
                cmdText &= "[LayerStyle] [nvarchar](50) NULL,"
                cmdText &= "CONSTRAINT [PK_" & tablename & "] PRIMARY KEY CLUSTERED"
                cmdText &= "("
                cmdText &= "[GsID] ASC"
                cmdText &= ")WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) "
                cmdText &= ")"

                cmd = New Odbc.OdbcCommand(cmdText, cn)
                cmd.ExecuteNonQuery()
            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' Creates GsNotifications, the table the AddTrigger triggers insert into by column position,
    ''' so its column order here must stay as it is.
    ''' </summary>
    Friend Sub CreateGSNotificationsTable(argCN As String)
        Dim cmdText As String
        Dim da As New Odbc.OdbcDataAdapter
        Dim cmd As Odbc.OdbcCommand
        Dim cn As Odbc.OdbcConnection
        Dim tablename As String = "GsNotifications"

        cn = New Odbc.OdbcConnection(argCN)

        Try
            cn.Open()
            cmd = New Odbc.OdbcCommand("SET ANSI_NULLS ON", cn)
            cmd.ExecuteNonQuery()
            cmd = New Odbc.OdbcCommand("SET QUOTED_IDENTIFIER ON", cn)
            cmd.ExecuteNonQuery()

            Try
                cmdText = "CREATE TABLE [dbo].[" & tablename & "]("
                cmdText &= "[GsID] [int] IDENTITY(1,1) NOT NULL,"
                cmdText &= "[MUID_G] [nvarchar](50) NULL,"
                cmdText &= "[SourceTable] [nvarchar](50) NULL,"
                cmdText &= "[SourceWhere] [nvarchar](250) NULL,"
                cmdText &= "[NotifyAction] [nvarchar](50) NULL,"
                ' ActionComplete defaults to 0, the same value the trigger writes explicitly for
                ' each new notification.
                cmdText &= "[ActionComplete] [int] NULL CONSTRAINT [DF_GsNotifications_ActionComplete]  DEFAULT ((0)),"
                cmdText &= "[Created] [datetime] NULL,"
                cmdText &= "[DateSent] [datetime] NULL,"
                cmdText &= "[SubjectField] [nvarchar](50) NULL,"
                cmdText &= "[SubjectText] [nvarchar](250) NULL,"
                cmdText &= "[MapName] [nvarchar](250) NULL,"
                cmdText &= "[NotifyGroup] [nvarchar](250) NULL,"
                cmdText &= "CONSTRAINT [PK_" & tablename & "] PRIMARY KEY CLUSTERED"
                cmdText &= "("
                cmdText &= "[GsID] ASC"
                cmdText &= ")WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) "
                cmdText &= ")"
                cmd = New Odbc.OdbcCommand(cmdText, cn)
                cmd.ExecuteNonQuery()
            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Creates GsWorkflows with the columns UpdateWFTable fills by name; the reportlocaltime and
    ''' notification columns that other methods write are not defined here.
    ''' </summary>
    Friend Sub CreateWorkFlowTable(argCN As String)
        Dim cmdText As String
        Dim da As New Odbc.OdbcDataAdapter
        Dim cmd As Odbc.OdbcCommand
        Dim cn As Odbc.OdbcConnection
        Dim tablename As String = "GsWorkflows"

        cn = New Odbc.OdbcConnection(argCN)

        Try
            cn.Open()
            cmd = New Odbc.OdbcCommand("SET ANSI_NULLS ON", cn)
            cmd.ExecuteNonQuery()
            cmd = New Odbc.OdbcCommand("SET QUOTED_IDENTIFIER ON", cn)
            cmd.ExecuteNonQuery()

            Try
                cmdText = "CREATE TABLE [dbo].[" & tablename & "]("
                cmdText &= "[GsID] [int] IDENTITY(1,1) NOT NULL,"
                cmdText &= "[WFName] [nvarchar](250) NULL,"
                cmdText &= "[WFTable] [nvarchar](250) NULL,"
                cmdText &= "[WFDescription] [nvarchar](250) NULL,"
                cmdText &= "[WFSettings] [nvarchar](250) NULL,"
                cmdText &= "[WFFeature] [nvarchar](250) NULL,"
                cmdText &= "CONSTRAINT [PK_" & tablename & "] PRIMARY KEY CLUSTERED"
                cmdText &= "("
                cmdText &= "[GsID] ASC"
                cmdText &= ")WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) "
                cmdText &= ")"
                cmd = New Odbc.OdbcCommand(cmdText, cn)
                cmd.ExecuteNonQuery()
            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Creates GsWorkflowsRelates, whose WFName, RelateTable, LayerField, RelateField and
    ''' ReportTemplate columns are the ones UpdateWFRelates reads and writes.
    ''' </summary>
    Friend Sub CreateWorkFlowRelatesTable(argCN As String)
        Dim cmdText As String
        Dim da As New Odbc.OdbcDataAdapter
        Dim cmd As Odbc.OdbcCommand
        Dim cn As Odbc.OdbcConnection
        Dim tablename As String = "GsWorkflowsRelates"

        cn = New Odbc.OdbcConnection(argCN)

        Try
            cn.Open()
            cmd = New Odbc.OdbcCommand("SET ANSI_NULLS ON", cn)
            cmd.ExecuteNonQuery()
            cmd = New Odbc.OdbcCommand("SET QUOTED_IDENTIFIER ON", cn)
            cmd.ExecuteNonQuery()

            Try
                cmdText = "CREATE TABLE [dbo].[" & tablename & "]("
                cmdText &= "[GsID] [int] IDENTITY(1,1) NOT NULL,"
                cmdText &= "[WFName] [nvarchar](250) NULL,"
                cmdText &= "[RelateTable] [nvarchar](250) NULL,"
                cmdText &= "[LayerField] [nvarchar](250) NULL,"
                cmdText &= "[RelateField] [nvarchar](250) NULL,"
                cmdText &= "[ReportTemplate] [nvarchar] (250) NULL,"
                cmdText &= "CONSTRAINT [PK_" & tablename & "] PRIMARY KEY CLUSTERED"
                cmdText &= "("
                cmdText &= "[GsID] ASC"
                cmdText &= ")WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) "
                cmdText &= ")"
                cmd = New Odbc.OdbcCommand(cmdText, cn)
                cmd.ExecuteNonQuery()
            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Restores argTarget from the backup file at argSource. Unlike most methods here it has no
    ''' Try, so any failure, including a target that is in use, propagates to the caller.
    ''' </summary>
    Friend Sub RestoreSQLDbLocal(argConn As String, argSource As String, argTarget As String)
        Dim cmd As Odbc.OdbcCommand
        Dim da As New Odbc.OdbcDataAdapter
        Dim cn As New Odbc.OdbcConnection(modGeoSyncGo.GetConnectionString(argConn))

        cn.Open()
        Dim cmdText As String = "RESTORE DATABASE " & QuoteIdentifier(argTarget) & " FROM DISK = ?" ' data and log files need to change from path specific to file only 
        cmd = New Odbc.OdbcCommand(cmdText, cn)
        ' ODBC binds ? markers by position, so the parameter name does not matter; passing the
        ' path as a parameter keeps quotes in it out of the SQL text.
        cmd.Parameters.AddWithValue("source", argSource)
        cmd.ExecuteNonQuery()

    End Sub

    ''' <summary>
    ''' Creates the feature table, its default constraints and its views, then an Inspection table
    ''' and its views. Each stage has its own Try, so an existing table still gets its views
    ''' rebuilt; an existing table also means its default constraints are skipped, since they share
    ''' the CREATE's Try.
    ''' </summary>
    Friend Sub CreateWorkFlow(argCN As String, argTable As String, Optional argType As String = "lyrpoint")
        Dim cmdText As String
        Dim da As New Odbc.OdbcDataAdapter
        Dim cmd As Odbc.OdbcCommand
        Dim cn As Odbc.OdbcConnection
        Dim tablename As String = argTable

        cn = New Odbc.OdbcConnection(argCN)

        Try
            cn.Open()
            cmd = New Odbc.OdbcCommand("SET ANSI_NULLS ON", cn)
            cmd.ExecuteNonQuery()
            cmd = New Odbc.OdbcCommand("SET QUOTED_IDENTIFIER ON", cn)
            cmd.ExecuteNonQuery()

            Try
                ' Every workflow table shares these standard columns; IsUserColumn and
                ' IsMapLayerColumn treat them as built in.
                cmdText = "CREATE TABLE [dbo]." & QuoteIdentifier(tablename) & "("
                cmdText &= "[GsID] [int] IDENTITY(1,1) NOT NULL,"
                cmdText &= "[MUID_G] [nvarchar](50) NULL,"
                cmdText &= "[LINKID] [nvarchar](50) NULL,"
                cmdText &= "[PROJECTID] [nvarchar](50) NULL,"
                cmdText &= "[XLong] [float] NULL," & vbTab & "[YLat] [float] NULL,"
                cmdText &= "[FORMID] [nvarchar](50) NULL,"
                cmdText &= "[DEVICEID] [nvarchar](50) NULL,"
                cmdText &= "[FlagReview] [nvarchar](50) NULL,"
                cmdText &= "[FlagDelete] [int] NULL," & vbTab & "[FlagActive] [int] NULL, [FlagProcess] [int] NULL,"
                cmdText &= "[ReportDate] [datetime] NULL, [Created] [datetime] NULL, [LastUpdated] [datetime] NULL,"
                cmdText &= "[GPSINFO] [nvarchar](255) NULL,"
                cmdText &= "[GSLength] [float] NULL,"
                cmdText &= "[GSArea] [float] NULL,"
                cmdText &= "[GEOMETRY] [nvarchar](MAX) NULL,"

                ' Only lyrpolyline and lyrpolygon add GEOLIST and GEO; lyrpoint and any other
                ' value get neither, and GetWFList selects Geo only for the line and polygon
                ' types.
                Select Case argType.ToLower
                    Case "lyrpoint"
                    Case "lyrpolyline", "lyrpolygon"
                        cmdText &= "[GEOLIST] [nvarchar](MAX) NULL,"
                        cmdText &= "[GEO][geometry] NULL,"
                End Select

                ' The bounding box columns exist on every feature table, but only the line and
                ' polygon column lists select them.
                cmdText &= "[minx] [float] NULL," & vbTab & "[miny] [float] NULL,"
                cmdText &= "[maxx] [float] NULL," & vbTab & "[maxy] [float] NULL,"

                cmdText &= "CONSTRAINT " & QuoteIdentifier("PK_" & tablename) & " PRIMARY KEY CLUSTERED"
                cmdText &= "("
                cmdText &= "[GsID] ASC"
                cmdText &= ")WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) "
                cmdText &= ")"
                cmd = New Odbc.OdbcCommand(cmdText, cn)
                cmd.ExecuteNonQuery()

                ' Defaults: FlagDelete 0, FlagActive 1, FlagReview 0, FlagProcess 1, XLong 0, YLat
                ' 0. A FlagDelete of 0 makes new rows show in every view, since those views keep
                ' only flagdelete = 0.
                cmdText = "ALTER TABLE [dbo]." & QuoteIdentifier(tablename) & " ADD  CONSTRAINT " & QuoteIdentifier("DF_" & tablename & "_FlagDelete") & "  DEFAULT ((0)) FOR [FlagDelete]"
                cmd = New Odbc.OdbcCommand(cmdText, cn)
                cmd.ExecuteNonQuery()

                cmdText = "ALTER TABLE [dbo]." & QuoteIdentifier(tablename) & " ADD  CONSTRAINT " & QuoteIdentifier("DF_" & tablename & "_FlagActive") & "  DEFAULT ((1)) FOR [FlagActive]"
                cmd = New Odbc.OdbcCommand(cmdText, cn)
                cmd.ExecuteNonQuery()

                cmdText = "ALTER TABLE [dbo]." & QuoteIdentifier(tablename) & " ADD  CONSTRAINT " & QuoteIdentifier("DF_" & tablename & "_FlagReview") & "  DEFAULT ((0)) FOR [FlagReview]"
                cmd = New Odbc.OdbcCommand(cmdText, cn)
                cmd.ExecuteNonQuery()

                cmdText = "ALTER TABLE [dbo]." & QuoteIdentifier(tablename) & " ADD  CONSTRAINT " & QuoteIdentifier("DF_" & tablename & "_FlagProcess") & "  DEFAULT ((1)) FOR [FlagProcess]"
                cmd = New Odbc.OdbcCommand(cmdText, cn)
                cmd.ExecuteNonQuery()

                cmdText = "ALTER TABLE [dbo]." & QuoteIdentifier(tablename) & " ADD  CONSTRAINT " & QuoteIdentifier("DF_" & tablename & "_XLong") & "  DEFAULT ((0)) FOR [XLong]"
                cmd = New Odbc.OdbcCommand(cmdText, cn)
                cmd.ExecuteNonQuery()

                cmdText = "ALTER TABLE [dbo]." & QuoteIdentifier(tablename) & " ADD  CONSTRAINT " & QuoteIdentifier("DF_" & tablename & "_YLat") & "  DEFAULT ((0)) FOR [YLat]"
                cmd = New Odbc.OdbcCommand(cmdText, cn)
                cmd.ExecuteNonQuery()
            Catch ex As Exception

            End Try

            Try
                ' Views for the feature table always use the point layer type and an empty select
                ' list, so they hold GsID and the standard columns with a Geo point built from
                ' XLong and YLat.
                CreateViews(argCN, tablename, "", "Feature", "lyrPoint")
            Catch ex As Exception

            End Try


            Try
                ' The name is rebuilt from argTable, so the Inspection table is argTable &
                ' "Inspection" even if the first stage failed.
                tablename = argTable
                tablename &= "Inspection"
                cmdText = "CREATE TABLE [dbo]." & QuoteIdentifier(tablename) & "("
                cmdText &= "[GsID] [int] IDENTITY(1,1) NOT NULL,"
                cmdText &= "[MUID_G] [nvarchar](50) NULL,"
                cmdText &= "[LINKID] [nvarchar](50) NULL,"
                cmdText &= "[PROJECTID] [nvarchar](50) NULL,"
                cmdText &= "[XLong] [float] NULL," & vbTab & "[YLat] [float] NULL,"
                cmdText &= "[FORMID] [nvarchar](50) NULL,"
                cmdText &= "[DEVICEID] [nvarchar](50) NULL,"
                cmdText &= "[FlagReview] [nvarchar](50) NULL,"
                cmdText &= "[FlagDelete] [int] NULL," & vbTab & "[FlagActive] [int] NULL, [FlagProcess] [int] NULL,"
                cmdText &= "[ReportDate] [datetime] NULL, [Created] [datetime] NULL, [LastUpdated] [datetime] NULL,"
                cmdText &= "[GPSINFO] [nvarchar](255) NULL,"

                ' The Inspection table repeats the standard columns but has no length, area,
                ' geometry or bounding box columns.
                cmdText &= "CONSTRAINT " & QuoteIdentifier("PK_" & tablename) & " PRIMARY KEY CLUSTERED"
                cmdText &= "("
                cmdText &= "[GsID] ASC"
                cmdText &= ")WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON)"
                cmdText &= ")"
                cmd = New Odbc.OdbcCommand(cmdText, cn)
                cmd.ExecuteNonQuery()

                cmdText = "ALTER TABLE [dbo]." & QuoteIdentifier(tablename) & " ADD  CONSTRAINT " & QuoteIdentifier("DF_" & tablename & "_FlagDelete") & "  DEFAULT ((0)) FOR [FlagDelete]"
                cmd = New Odbc.OdbcCommand(cmdText, cn)
                cmd.ExecuteNonQuery()

                cmdText = "ALTER TABLE [dbo]." & QuoteIdentifier(tablename) & " ADD  CONSTRAINT " & QuoteIdentifier("DF_" & tablename & "_FlagActive") & "  DEFAULT ((1)) FOR [FlagActive]"
                cmd = New Odbc.OdbcCommand(cmdText, cn)
                cmd.ExecuteNonQuery()

                cmdText = "ALTER TABLE [dbo]." & QuoteIdentifier(tablename) & " ADD  CONSTRAINT " & QuoteIdentifier("DF_" & tablename & "_FlagReview") & "  DEFAULT ((0)) FOR [FlagReview]"
                cmd = New Odbc.OdbcCommand(cmdText, cn)
                cmd.ExecuteNonQuery()

                cmdText = "ALTER TABLE [dbo]." & QuoteIdentifier(tablename) & " ADD  CONSTRAINT " & QuoteIdentifier("DF_" & tablename & "_FlagProcess") & "  DEFAULT ((1)) FOR [FlagProcess]"
                cmd = New Odbc.OdbcCommand(cmdText, cn)
                cmd.ExecuteNonQuery()

                cmdText = "ALTER TABLE [dbo]." & QuoteIdentifier(tablename) & " ADD  CONSTRAINT " & QuoteIdentifier("DF_" & tablename & "_XLong") & "  DEFAULT ((0)) FOR [XLong]"
                cmd = New Odbc.OdbcCommand(cmdText, cn)
                cmd.ExecuteNonQuery()

                cmdText = "ALTER TABLE [dbo]." & QuoteIdentifier(tablename) & " ADD  CONSTRAINT " & QuoteIdentifier("DF_" & tablename & "_YLat") & "  DEFAULT ((0)) FOR [YLat]"
                cmd = New Odbc.OdbcCommand(cmdText, cn)
                cmd.ExecuteNonQuery()

            Catch ex As Exception

            End Try

            Try
                ' tablename still holds the Inspection name here, so this builds vw, rep and
                ' repNew views for it; the empty layer type skips the lyr and esri views, and
                ' "Inspection" adds FlagProcess to the column list.
                CreateViews(argCN, tablename, "", "Inspection", "")
            Catch ex As Exception

            End Try

        Catch ex As Exception

        Finally
            cn.Dispose()
        End Try


    End Sub

    ''' <summary>
    ''' Creates a street lookup table named "RS-" plus argName with address parts and coordinates;
    ''' an existing table is left as it is.
    ''' </summary>
    Friend Sub CreateRoadSearchTable(argCN As String, argName As String)

        Dim cmdText As String
        Dim da As New Odbc.OdbcDataAdapter
        Dim cmd As Odbc.OdbcCommand
        Dim cn As Odbc.OdbcConnection
        ' The hyphen makes the name invalid unquoted, so it relies on QuoteIdentifier: "Main"
        ' gives [RS-Main].
        Dim tablename As String = "RS-" & argName

        cn = New Odbc.OdbcConnection(argCN)

        Try
            cn.Open()
            cmd = New Odbc.OdbcCommand("SET ANSI_NULLS ON", cn)
            cmd.ExecuteNonQuery()
            cmd = New Odbc.OdbcCommand("SET QUOTED_IDENTIFIER ON", cn)
            cmd.ExecuteNonQuery()

            Try
                cmdText = "CREATE TABLE [dbo]." & QuoteIdentifier(tablename) & "("
                cmdText &= "[GsID] [int] IDENTITY(1,1) NOT NULL,"
                cmdText &= "[GsStreet] [nvarchar](250) NULL,"
                cmdText &= "[GsNum] [nvarchar](50) NULL,"
                cmdText &= "[GsZip] [nvarchar](50) NULL,"
                cmdText &= "[GsCity] [nvarchar](50) NULL,"
                cmdText &= "[GsCounty] [nvarchar](50) NULL,"
                cmdText &= "[XLong] [float] NULL," & vbTab & "[YLat] [float] NULL,"
                cmdText &= "CONSTRAINT " & QuoteIdentifier("PK_" & tablename) & " PRIMARY KEY CLUSTERED"
                cmdText &= "("
                cmdText &= "[GsID] ASC"
                cmdText &= ")WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) "
                cmdText &= ")"
                cmd = New Odbc.OdbcCommand(cmdText, cn)
                cmd.ExecuteNonQuery()
            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Replaces the maplayer view of argTable with one selecting the caller's column list. Unlike
    ''' the CreateViews views it has no flagdelete filter, so it also shows soft-deleted rows.
    ''' </summary>
    Friend Sub CreateMapLayerView(argCN As String, argTable As String, argSelectList As String)

        Dim cmdText As String
        Dim da As New Odbc.OdbcDataAdapter
        Dim cmd As Odbc.OdbcCommand
        Dim cn As Odbc.OdbcConnection
        cn = New Odbc.OdbcConnection(argCN)
        ' The open is outside the Try, so a connection failure reaches the caller instead of being
        ' swallowed.
        cn.Open()

        Try
            Try
                cmdText = "Drop View " & QuoteIdentifier("maplayer" & argTable)
                cmd = New Odbc.OdbcCommand(cmdText, cn)
                cmd.ExecuteNonQuery()
            Catch ex As Exception

            End Try

            cmdText = "CREATE  VIEW " & QuoteIdentifier("maplayer" & argTable) & " AS Select "
            ' Only trailing commas are cut: "Name, Status," becomes "Name, Status", but "Name,
            ' Status, " keeps its comma because it ends in a space.
            cmdText &= argSelectList.TrimEnd(","c)

            cmdText &= " From " & QuoteIdentifier(argTable)

            cmd = New Odbc.OdbcCommand(cmdText, cn)
            cmd.ExecuteNonQuery()

        Catch ex As Exception

        Finally
            cn.Dispose()
        End Try


    End Sub

    ''' <summary>
    ''' Rebuilds up to five views over argTable: vw always, lyr and esri only when argLyrType starts
    ''' with "lyr", rep and repNew always. argSelectList is pasted in ahead of the standard list, so
    ''' it must be empty or end with a comma: "Status, " yields "GsID, Status, MUID_G, ...".
    ''' </summary>
    Friend Sub CreateViews(argCN As String, argTable As String, argSelectList As String, argType As String, argLyrType As String)

        ' An empty connection string creates nothing; a failed open below throws to the caller,
        ' and CreateWorkFlow wraps its calls in Try for that reason.
        If argCN = "" Then Exit Sub


        Dim cmdText As String
        Dim da As New Odbc.OdbcDataAdapter
        Dim cmd As Odbc.OdbcCommand
        Dim cn As Odbc.OdbcConnection
        cn = New Odbc.OdbcConnection(argCN)
        ' One connection serves every view; each view is dropped and recreated in its own Try, so
        ' one failure does not stop the others.
        cn.Open()

        Try
            Try
                cmdText = "Drop View " & QuoteIdentifier("vw" & argTable)
                cmd = New Odbc.OdbcCommand(cmdText, cn)
                cmd.ExecuteNonQuery()
            Catch ex As Exception

            End Try

            cmdText = "CREATE  VIEW dbo." & QuoteIdentifier("vw" & argTable) & " AS Select "

            ' Picks the column list: a feature of type lyrpoint, or any non-feature type, uses the
            ' argType list; lyrpolyline or lyrpolygon features use the layer list with geometry
            ' columns. "Inspection" adds FlagProcess.
            If argType.ToLower = "feature" Then
                If argLyrType.ToLower = "lyrpoint" Then
                    cmdText &= "GsID, " & argSelectList & GetWFList(argType)
                Else
                    cmdText &= "GsID, " & argSelectList & GetWFList(argLyrType)
                End If
            Else
                cmdText &= "GsID, " & argSelectList & GetWFList(argType)
            End If


            cmdText &= " From " & QuoteIdentifier(argTable)
            ' All generated views except maplayer hide soft-deleted rows; the FlagDelete default
            ' of 0 keeps new rows visible.
            cmdText &= " Where flagdelete = 0"

            ' For "em" projects with both flags set, the WHERE becomes: flagdelete = 0 and
            ' Gs_EventID in the Active events and Gs_EventID in the ActiveYR events, so the table
            ' must have a Gs_EventID column.
            If modGeoSyncGo.g_GoProject.IxtaVikType = "em" Then
                If m_ActiveEvent Then
                    cmdText &= " and (Gs_EventID IN (SELECT     Event_ID "
                    cmdText &= "FROM tblEvent_ID WHERE      (Active = 1)))"
                End If

                If m_ActiveYear Then
                    cmdText &= " and (Gs_EventID IN (SELECT     Event_ID "
                    cmdText &= "FROM tblEvent_ID WHERE      (ActiveYR = 1)))"
                End If
            End If
            cmd = New Odbc.OdbcCommand(cmdText, cn)
            cmd.ExecuteNonQuery()


        Catch ex As Exception

        End Try

        ' new view for lyr with geometry ie Geosearch

        Try
            ' The lyr view adds an EditTable column naming the vw view; for points it also builds
            ' Geo from XLong and YLat.
            If argLyrType.ToLower.StartsWith("lyr") Then

                cmdText = ""

                Try
                    cmdText = "Drop View " & QuoteIdentifier("lyr" & argTable)
                    cmd = New Odbc.OdbcCommand(cmdText, cn)
                    cmd.ExecuteNonQuery()
                Catch ex As Exception

                End Try

                Select Case argLyrType.ToLower
                    Case "lyrpoint"

                        cmdText = "CREATE  VIEW dbo." & QuoteIdentifier("lyr" & argTable) & " AS Select "

                        ' For table "Hydrants" the constant column is 'vwHydrants' as EditTable.
                        ' geometry::Point takes x, y, SRID, so XLong is the x value and 4326 is
                        ' the SRID.
                        cmdText &= "GsID, " & argSelectList & GetWFList(argLyrType) & ", '" & Replace("vw" & argTable, "'", "''") & "' as EditTable, geometry::Point(XLong, YLat, 4326) AS Geo"
                        ' These add constant marker columns only; the lyr view gets no event
                        ' filter, so in "em" projects it still lists rows from every event.
                        If modGeoSyncGo.g_GoProject.IxtaVikType = "em" Then
                            If m_ActiveEvent Then
                                cmdText &= ", 'ActiveEvent' as GsActiveEvent"
                            End If
                            If m_ActiveYear Then
                                cmdText &= ", 'ActiveYear' as GsActiveYear"
                            End If
                        End If
                        cmdText &= " From " & QuoteIdentifier(argTable)
                        cmdText &= " Where flagdelete = 0"

                    Case "lyrpolyline"

                        cmdText = "CREATE  VIEW dbo." & QuoteIdentifier("lyr" & argTable) & " AS Select "
                        ' Polyline and polygon layers take Geo, Geometry and the bounds from
                        ' stored columns through GetWFList instead of building a point.
                        cmdText &= "GsID, " & argSelectList & GetWFList(argLyrType) & ", '" & Replace("vw" & argTable, "'", "''") & "' as EditTable"
                        cmdText &= " From " & QuoteIdentifier(argTable)
                        cmdText &= " Where flagdelete = 0"

                    Case "lyrpolygon"

                        cmdText = "CREATE  VIEW dbo." & QuoteIdentifier("lyr" & argTable) & " AS Select "
                        cmdText &= "GsID, " & argSelectList & GetWFList(argLyrType) & ", '" & Replace("vw" & argTable, "'", "''") & "' as EditTable"
                        cmdText &= " From " & QuoteIdentifier(argTable)
                        cmdText &= " Where flagdelete = 0"

                End Select

                cmd = New Odbc.OdbcCommand(cmdText, cn)
                cmd.ExecuteNonQuery()
            End If
        Catch ex As Exception

        End Try

        ' The esri view uses the narrower GetESRIList columns and names the geometry Shape.
        Try
            If argLyrType.ToLower.StartsWith("lyr") Then

                cmdText = ""

                Try
                    cmdText = "Drop View " & QuoteIdentifier("esri" & argTable)
                    cmd = New Odbc.OdbcCommand(cmdText, cn)
                    cmd.ExecuteNonQuery()
                Catch ex As Exception

                End Try

                Select Case argLyrType.ToLower
                    Case "lyrpoint"
                        ' ESRI does not support 4326 geometry, if change just add the StSrid = to a suitable value

                        cmdText = "CREATE  VIEW dbo." & QuoteIdentifier("esri" & argTable) & " AS Select "
                        ' No flag, GPSInfo, FormID or DeviceID columns are selected here; Shape is
                        ' built from XLong and YLat the same way as Geo in the lyr view.
                        cmdText &= "GsID, " & argSelectList & GetESRIList(argLyrType) & ",  geometry::Point(XLong, YLat, 4326) AS Shape"

                        If modGeoSyncGo.g_GoProject.IxtaVikType = "em" Then
                            If m_ActiveEvent Then
                                cmdText &= ", 'ActiveEvent' as GsActiveEvent"
                            End If
                            If m_ActiveYear Then
                                cmdText &= ", 'ActiveYear' as GsActiveYear"
                            End If
                        End If
                        cmdText &= " From " & QuoteIdentifier(argTable)
                        cmdText &= " Where flagdelete = 0"

                    Case "lyrpolyline"

                        cmdText = "CREATE  VIEW dbo." & QuoteIdentifier("esri" & argTable) & " AS Select "
                        ' Line and polygon esri views expose the stored Geo column as Shape.
                        cmdText &= "GsID, " & argSelectList & GetESRIList(argLyrType) & " "
                        cmdText &= " From " & QuoteIdentifier(argTable)
                        cmdText &= " Where flagdelete = 0"

                        ' For Esri this needs to be cast as Multi-Line types 

                    Case "lyrpolygon"

                        cmdText = "CREATE  VIEW dbo." & QuoteIdentifier("esri" & argTable) & " AS Select "
                        cmdText &= "GsID, " & argSelectList & GetESRIList(argLyrType) & " "
                        cmdText &= " From " & QuoteIdentifier(argTable)
                        cmdText &= " Where flagdelete = 0"

                End Select

                cmd = New Odbc.OdbcCommand(cmdText, cn)
                cmd.ExecuteNonQuery()
            End If
        Catch ex As Exception

        End Try


        ' The rep view puts the caller's columns before GsID, so argSelectList must end with a
        ' comma or be empty.
        Try
            Try
                cmdText = "Drop View " & QuoteIdentifier("rep" & argTable)
                cmd = New Odbc.OdbcCommand(cmdText, cn)
                cmd.ExecuteNonQuery()
            Catch ex As Exception

            End Try
            cmdText = "CREATE  VIEW dbo." & QuoteIdentifier("rep" & argTable) & " AS Select "
            ' The column list comes from argType, not argLyrType, so a feature yields the plain
            ' shared list without geometry.
            cmdText &= argSelectList & " GsID," & GetWFList(argType) & ", '" & Replace("vw" & argTable, "'", "''") & "' as EditTable"
            cmdText &= " From " & QuoteIdentifier(argTable)
            cmdText &= " Where flagdelete = 0"

            cmd = New Odbc.OdbcCommand(cmdText, cn)
            cmd.ExecuteNonQuery()
        Catch ex As Exception

        End Try

        Try
            Try
                cmdText = "Drop View " & QuoteIdentifier("repNew" & argTable)
                cmd = New Odbc.OdbcCommand(cmdText, cn)
                cmd.ExecuteNonQuery()
            Catch ex As Exception

            End Try
            cmdText = "CREATE  VIEW dbo." & QuoteIdentifier("repNew" & argTable) & " AS Select "
            ' repNew repeats the rep columns with Created copied to the front as RecordDate.
            cmdText &= "Created as RecordDate,  " & argSelectList & " GsID," & GetWFList(argType) & ", '" & Replace("vw" & argTable, "'", "''") & "' as EditTable"
            cmdText &= " From " & QuoteIdentifier(argTable)
            cmdText &= " Where flagdelete = 0"

            cmd = New Odbc.OdbcCommand(cmdText, cn)
            cmd.ExecuteNonQuery()
        Catch ex As Exception

        End Try

        ' Disposed only here; an exception before this point is caught by one of the Try blocks
        ' above, so this line is still reached.
        cn.Dispose()

    End Sub

    ''' <summary>
    ''' Returns the standard column list for a view type, matched case-insensitively; an unlisted
    ''' type returns Nothing.
    ''' </summary>
    Private Function GetWFList(argType As String) As String
        Dim Result As String
        Dim commonlist As String

        Try
            ' These columns exist on every table CreateWorkFlow builds, feature and Inspection
            ' alike.
            commonlist = "MUID_G, LINKID, XLong, YLat, FlagDelete, FlagActive, Created, LastUpdated, GPSInfo, FormID, DeviceID, ReportDate"
            Select Case argType.ToLower
                Case "feature"
                    Return commonlist
                Case "inspection"
                    Return commonlist & ",FlagProcess"
                Case "lyrpoint"
                    Return commonlist
                Case "lyrpolyline"
                    ' GsLength, GsArea, Geometry and the bounds exist on every feature table, but
                    ' Geo exists only on tables created as lyrpolyline or lyrpolygon, so these two
                    ' lists need such a table.
                    Return commonlist & ", GsLength,'Polyline' as GeometryType, Geometry, minx, miny, maxx, maxy, Geo"
                Case "lyrpolygon"
                    Return commonlist & ", GsArea, 'Polygon' as GeometryType, Geometry, minx, miny, maxx, maxy, Geo"
                Case Else

            End Select

        Catch ex As Exception

        End Try


    End Function

    ''' <summary>
    ''' Like GetWFList but without the flags, GPSInfo, FormID and DeviceID; line and polygon types
    ''' add Geo renamed to Shape.
    ''' </summary>
    Private Function GetESRIList(argType As String) As String
        Dim Result As String
        Dim commonlist As String

        Try
            ' Point esri views add their own Shape, so "lyrpoint" returns just this list.
            commonlist = "MUID_G, LINKID, XLong, YLat, Created, LastUpdated, ReportDate"
            Select Case argType.ToLower
                Case "feature"
                    Return commonlist
                Case "inspection"
                    Return commonlist & ",FlagProcess"
                Case "lyrpoint"
                    Return commonlist
                Case "lyrpolyline"
                    Return commonlist & ",Geo as Shape"
                Case "lyrpolygon"
                    Return commonlist & ",Geo as Shape"
                Case Else

            End Select

        Catch ex As Exception

        End Try


    End Function

    ''' <summary>
    ''' Wraps the name in brackets and doubles each ], so the whole string is one identifier: "a]b"
    ''' gives "[a]]b]" and "dbo.T" gives the single name "[dbo.T]", not a schema and table.
    ''' </summary>
    Private Function QuoteIdentifier(argName As String) As String
        Return "[" & Replace(argName, "]", "]]") & "]"
    End Function
End Class
