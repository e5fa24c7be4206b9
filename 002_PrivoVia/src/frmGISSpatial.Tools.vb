' Runs the form's data tools: a background worker turns rows of a temporary dataset into geometry
' lists, and button handlers run maintenance jobs against the active layer through connection
' string m_CS. The worker fills aList with one entry per row and ggList with each row's type name,
' then converts the entries into m_sList in row order; its completion handler either starts
' ImportGseXML or reports m_Exception. Most button handlers copy txtToolLog into m_Log, append
' lines with AddtoToolLog, run the job and write m_Log back. Jobs cover null-geometry cleanup,
' shrinking, GeoJSON columns, LocalDB bacpac export and a QuickSearch table built from an XML
' file.
Imports System.Data.Services.Client
Imports PrivoVia.modGeoSyncGo
Imports System.IO
Imports System.IO.Compression
Imports System.Xml
Imports System.Data.Odbc
Imports PrivoVia.clsWorkFlows
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Data.SqlServerCe
Imports Microsoft.SqlServer.Dac

Partial Public Class frmGISSpatial
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs off the UI thread. For polyline and polygon rows with non-null geometry it stores the
    ''' PNT2D array from GetPNTF, and for every other row it stores Nothing. It then disposes
    ''' m_TmpDS and sets it to Nothing, so the dataset cannot be read again after this pass.
    ''' </summary>
    Private Sub m_Worker_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles m_Worker.DoWork

        Dim geomTypeName As String
        Dim aList As New List(Of Object)
        Dim ggList As New List(Of String)
        Dim l As Boolean
        Try
            ' The column is added only when missing, so a second run does not fail on a duplicate
            ' column.
            l = Not DataTableColumnExists(m_TmpDS.Tables(0), "geomlist")
            If l = True Then m_TmpDS.Tables(0).Columns.Add("geomlist", GetType(String))

            Dim rowCount As Integer = 0
            ' Only rows 1 to 100000 are parsed. Row 100001 falls to the Else branch and gets a
            ' Nothing entry, which keeps later slots aligned with their rows.
            Dim startRow As Integer = 1
            Dim endRow As Integer = 100000

            aList.Clear()

            For Each dRow As DataRow In m_TmpDS.Tables(0).Rows

                ' This read sits outside the inner Try, so a failure here reaches the outer
                ' handler and ends the whole row loop.
                geomTypeName = dRow("geometrytype")
                rowCount += 1
                Try
                    If rowCount >= startRow And rowCount <= endRow = True Then
                        dRow("geomlist") = ""
                        Dim geoList As String = ""


                        Select Case geomTypeName.ToLower
                            Case "point"
                                geoList = ""
                                aList.Add(Nothing)

                            Case "polyline", "polygon"
                                l = Not IsDBNull(dRow("geometry"))

                                If l = True Then
                                    Dim pList() As PNT2D = GetPNTF(dRow("geometry"))
                                    aList.Add(pList)
                                Else
                                    aList.Add(Nothing)
                                End If
                            Case Else
                                aList.Add(Nothing)
                        End Select
                        dRow("geomlist") = geoList
                    Else
                        aList.Add(Nothing)
                    End If
                Catch ex As Exception
                    ' Every earlier row added exactly one entry. If the failure came before this
                    ' row's Add, Count is below rowCount and a placeholder restores the
                    ' one-per-row count.
                    If aList.Count < rowCount Then aList.Add(Nothing)
                    m_Exception = ex
                End Try
                ' The type is recorded even for skipped or failed rows, so index c - 1 points to
                ' the same row in aList, ggList and m_sList.
                ggList.Add(geomTypeName)
            Next
            GC.Collect()
        Catch ex As Exception
            m_Exception = ex
        End Try

        m_TmpDS.Dispose()
        m_TmpDS = Nothing
        GC.Collect()

        Dim c As Integer = 0
        ' Each row adds one entry to aList, so slots in m_sList line up with table rows.
        ReDim m_sList((aList.Count - 1))

        c = 0
        For Each geo In aList
            c += 1
            ' This is true only when c is a multiple of 1000. For c = 2000 it gives 2 - 2 = 0. For
            ' c = 1500 it gives 1.5 - 2, because CInt rounds 1.5 to 2, so the result is not zero.
            ' A collection is forced once every 1000 entries.
            l = (c / 1000) - CInt(c / 1000) = 0
            If l = True Then GC.Collect()

            Try
                If Not geo Is Nothing Then
                    ' Each entry is converted with the type of its own row, kept in ggList.
                    m_sList(c - 1) = GetGeomList(ggList(c - 1).ToLower, geo)
                Else
                    m_sList(c - 1) = Nothing
                End If
            Catch ex As Exception
                ' The failed slot keeps its default, and the loop goes on with the next entry.
                m_Exception = ex
            End Try

        Next

        aList.Clear()
        aList = Nothing
        GC.Collect()
    End Sub
    ''' <summary>
    ''' Runs on the UI thread. The range 1 to 100000 passed to ImportGseXML matches startRow and
    ''' endRow in the worker. The import button is disabled so the import cannot be started twice.
    ''' </summary>
    Private Sub m_Worker_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles m_Worker.RunWorkerCompleted
        ' m_Exception is set by the row loop or the conversion loop. Any such failure stops the
        ' import.
        If m_Exception Is Nothing Then
            TextBox1.Text = TextBox1.Text & vbCrLf & "Background process complete"
            ImportGseXML(False, 1, 100000)
            ShowWorkingGo(False, "")
            butImportSHP.Enabled = False
        Else
            ShowWorkingGo(False, "")
            ShowMessageGo(False, "Unexpected error: " & m_Exception.Message)
            TextBox1.Text = TextBox1.Text & vbCrLf & "Error:" & m_Exception.Message
        End If

    End Sub

    ''' <summary>
    ''' After FixGeometry, rows whose geo is still null are deleted, so only rows with geometry
    ''' remain.
    ''' </summary>
    Private Sub butFixGeometry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butFixGeometry.Click
        ShowWorkingGo(True, "Creating Spatial Index")
        Application.DoEvents()

        m_Log = txtToolLog.Text
        AddtoToolLog("Start: FixGeometry...")
        AddtoToolLog("Table: " & m_ActiveLayer)

        FixGeometry(m_CS, m_ActiveLayer)

        Dim g As New clsWorkFlows
        ' m_ActiveLayer goes into the statement unchanged, so it must be a plain table name.
        Dim q As String = "delete from " & m_ActiveLayer & " where geo is null"
        g.RunDeleteQuery(m_CS, q)


        AddtoToolLog("End: FixGeometry")
        AddtoToolLog("")
        AddtoToolLog("")
        txtToolLog.Text = m_Log

        ShowWorkingGo(False, "")

    End Sub

    ''' <summary>
    ''' Does the same null-geo delete as the fix tool, without calling FixGeometry first.
    ''' </summary>
    Private Sub butClearNULL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butClearNULL.Click
        ShowWorkingGo(True, "Running")
        Application.DoEvents()

        m_Log = txtToolLog.Text
        AddtoToolLog("Start: ClearNullGeometry...")
        AddtoToolLog("Table: " & m_ActiveLayer)

        Dim g As New clsWorkFlows
        Dim q As String = "delete from " & m_ActiveLayer & " where geo is null"
        g.RunDeleteQuery(m_CS, q)

        AddtoToolLog("End: ClearNullGeometry")
        AddtoToolLog("")
        AddtoToolLog("")
        txtToolLog.Text = m_Log

        ShowWorkingGo(False, "")
    End Sub

    ''' <summary>
    ''' Shrinks the whole database behind m_CS. The active layer appears only in the log text.
    ''' </summary>
    Private Sub butShrink_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butShrink.Click
        ShowMessageGo(True, "Running")
        Application.DoEvents()

        m_Log = txtToolLog.Text
        AddtoToolLog("Start: ShrinkDatabase...")
        AddtoToolLog("Table: " & m_ActiveLayer)

        Dim b As New clsWorkFlows
        b.ShrinkDatabase(m_CS)
        b = Nothing

        AddtoToolLog("End: ShrinkDatabase")
        AddtoToolLog("")
        AddtoToolLog("")
        txtToolLog.Text = m_Log

        ShowMessageGo(False, "")
    End Sub

    Private Sub butExportBacpac_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butExportBacpac.Click
        Dim p As String = g_RootWebIDPath
        Dim dp As String
        Dim fn As String
        ' dp receives the directory part from GetFileName, and GISDatabases is then appended to
        ' it.
        GetFileName(p.TrimEnd("\"c), fn, dp)
        dp = dp & "GISDatabases"

        m_Log = txtToolLog.Text
        ShowWorkingGo(True, "Exporting bacpac")
        Application.DoEvents()
        AddtoToolLog("Start: ExportBacpac..")

        ' RadioButton2 selects LocalDB, and export runs only for that choice.
        If RadioButton2.Checked = True Then 'localDB
            ExportBacpac(dp & "\" & cboLocalDB.Text)
        Else
            AddtoToolLog("Function only available for LOCALDB")
        End If

        AddtoToolLog("End: ExportBacpac")
        AddtoToolLog("")
        AddtoToolLog("")
        txtToolLog.Text = m_Log

        ShowWorkingGo(False, "")
    End Sub
    Private Sub ExportBacpac(ByVal argDB As String)

        Dim cs As String = "Server=(localdb)\v11.0;Integrated Security=True;"
        Dim db As String = argDB
        ' Swaps the last three characters for "bacpac", so "Roads.mdf" becomes "Roads.bacpac"
        ' beside the source file. This assumes a three-letter extension.
        db = db.Remove(db.Length - 3)
        db = db & "bacpac"
        Dim bp As String = db
        AddtoToolLog("Database: " & argDB)
        AddtoToolLog("Output: " & bp)
        ' Connects to the (localdb)\v11.0 instance with Windows authentication. argDB, the file
        ' path, is also passed as the database name.
        Dim svc As DacServices = New DacServices(cs)

        ' DacFx progress and messages are sent to both the console and the tool log, so export
        ' steps appear in txtToolLog.
        AddHandler svc.ProgressChanged, AddressOf Me.ProgressHandler
        AddHandler svc.Message, AddressOf Me.MessageHandler

        Try
            svc.ExportBacpac(bp, argDB, CType(Nothing, IEnumerable(Of Tuple(Of String, String))), Nothing)
        Catch ex As Exception
            ' The error is logged and not rethrown, so the caller still logs End and hides the
            ' working indicator.
            AddtoToolLog("Error: " & ex.Message)
        End Try
    End Sub
    Public Sub ProgressHandler(sender As Object, e As DacProgressEventArgs)
        Console.WriteLine(e.Message)
        AddtoToolLog(e.Message)
    End Sub
    Public Sub MessageHandler(sender As Object, e As DacMessageEventArgs)
        Console.WriteLine(e.Message.Message)
        AddtoToolLog(e.Message.Message)
    End Sub

    ''' <summary>
    ''' The geojson column is dropped and re-added as an empty MAX string column before BuildGeoJSON
    ''' fills it, so no values from a previous run remain.
    ''' </summary>
    Private Sub butGJson_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butGJson.Click
        ShowWorkingGo(True, "Creating Spatial Index")
        Application.DoEvents()

        m_Log = txtToolLog.Text
        AddtoToolLog("Start: Build GeoJSON...")
        AddtoToolLog("Table: " & m_ActiveLayer)

        Dim g As New clsWorkFlows
        g.DropField(m_CS, m_ActiveLayer, "geojson")
        g.AddField(m_CS, m_ActiveLayer, "GEOJSON", "string", "MAX")

        BuildGeoJSON(m_CS, m_ActiveLayer)

        AddtoToolLog("End: Build GeoJSON")
        AddtoToolLog("")
        AddtoToolLog("")
        txtToolLog.Text = m_Log

        ShowWorkingGo(False, "")

    End Sub

    Private Sub butQS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butQS.Click
        Dim localTesting As Boolean = True
        Dim p As String = g_RootWebIDPath

        Dim dp As String
        Dim fn As String

        ' GISDatabases is created if missing. Then the first .xml file whose name ends with
        ' geosyncgo.search.xml, in any letter case, is chosen.
        GetFileName(p.TrimEnd("\"c), fn, dp)
        dp = dp & "GISDatabases"
        CreateFolder(dp)
        Dim aFiles() As String = Directory.GetFiles(dp, "*.xml")

        Dim fFoundInFolder As Boolean = False
        For Each f In aFiles
            If f.ToLower.EndsWith("geosyncgo.search.xml") = True Then
                ' Splits the match into dp and fn, so dp & fn rebuilds its full path for the
                ' import.
                GetFileName(f, fn, dp)
                fFoundInFolder = True
                Exit For
            End If
        Next

        If fFoundInFolder = True Then
            ' The table is dropped and recreated before the import so earlier QuickSearch rows do
            ' not remain.
            DropTable(m_CS, "QuickSearch")
            CreateQuickSearchTable(m_CS, "QuickSearch")

            ShowWorkingGo(True, "Importing QuickSearch")
            Application.DoEvents()

            m_Log = txtToolLog.Text
            AddtoToolLog("Start: ImportQuickSearch...")
            AddtoToolLog("Table: " & "QuickSearch")
            ImportQuickSearchXML(dp & fn)

            AddtoToolLog("End: Importing QuickSearch")
            AddtoToolLog("")
            AddtoToolLog("")
            txtToolLog.Text = m_Log

            ShowWorkingGo(False, "")
        Else
            ShowMessageGo(False, "GeoSyncGo.Search.xml not found")
        End If


    End Sub

    ''' <summary>
    ''' Loads QuickSearch over ODBC into the grid. Fill opens and closes the connection itself. Any
    ''' error is swallowed, and the grid then keeps its previous source.
    ''' </summary>
    Private Sub butViewQS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butViewQS.Click
        Dim da As OdbcDataAdapter
        Dim dc As Odbc.OdbcConnection
        Dim ds As DataSet

        Try
            dc = New Odbc.OdbcConnection(m_CS)
            da = New OdbcDataAdapter("select * from QuickSearch", dc)
            ds = New DataSet
            da.Fill(ds, "wf")
            DataGridView1.DataSource = ds.Tables(0)

        Catch ex As Exception

        End Try
    End Sub

End Class
