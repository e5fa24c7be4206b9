Imports System.Data.Odbc
Imports GsGoDashboard

' The dashboard's settings are module globals of 004, shared with the ODBC tests: no two tests at once.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class DashboardTests

    ''' <summary>
    ''' Every ODBC call here uses this one DSN, as does the connection string given to GetMainPanel
    ''' and checked on EditRowEvent.
    ''' </summary>
    Const CS As String = "DSN=GsGo"

    ''' <summary>
    ''' A web ID path (backslashes, as 002 gives it) under a new folder; the report list and its
    ''' .sql.txt files go into the folder above it. Returns that folder.
    ''' </summary>
    Private Shared Function NewAccountFolder(ByRef argWebIDPath As String) As String
        ' A GUID in "N" form is 32 hex digits without hyphens, so each call gets a folder that no
        ' other test run shares.
        Dim lRoot As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(lRoot & "/acct/proj")
        ' ByRef: the caller gets the web ID path, ending in proj and a backslash, while the
        ' returned folder stops one level up at acct.
        argWebIDPath = lRoot & "\acct\proj\"
        Return lRoot & "/acct/"
    End Function

    ''' <summary>
    ''' tblDash on the GsGo DSN with three rows, and a report list of two reports on it.
    ''' </summary>
    Private Shared Function NewDashboard() As frmDashboard
        Using cn As New OdbcConnection(CS)
            cn.Open()
            ' The table is created only when absent and then emptied, so every test starts from
            ' exactly the three rows below.
            For Each lSQL As String In {"CREATE TABLE IF NOT EXISTS tblDash (muid_g TEXT, name TEXT, latitude REAL, longitude REAL)", "DELETE FROM tblDash"}
                Using cmd As New OdbcCommand(lSQL, cn)
                    cmd.ExecuteNonQuery()
                End Using
            Next
            For Each lRow As Object() In {New Object() {"m1", "alder", 45.5, -122.6}, New Object() {"m2", "birch", 40.1, -105.2}, New Object() {"m3", "cedar", 30.2, -97.7}}
                Using cmd As New OdbcCommand("INSERT INTO tblDash VALUES (?, ?, ?, ?)", cn)
                    For Each lValue As Object In lRow
                        ' The names run p0 to p3 from the count; ODBC binds the ? markers by
                        ' position, so the order of addition is what counts.
                        cmd.Parameters.AddWithValue("p" & cmd.Parameters.Count, lValue)
                    Next
                    cmd.ExecuteNonQuery()
                End Using
            Next
        End Using

        Dim lWebIDPath As String = ""
        Dim lFolder As String = NewAccountFolder(lWebIDPath)
        ' Each entry is a title, a query file and grid, joined by carets and ended by a bar; the
        ' titles become the tab texts.
        File.WriteAllText(lFolder & "DashboardReportList.go.txt", "Trees^trees.sql.txt^grid|" & vbCrLf & "South^south.sql.txt^grid|")
        ' Every row carries the table name in its edittable column, which the edit event's row is
        ' checked for.
        File.WriteAllText(lFolder & "trees.sql.txt", "select muid_g, name, latitude, longitude, 'tblDash' as edittable from tblDash order by name")
        File.WriteAllText(lFolder & "south.sql.txt", "select name from tblDash where latitude < 41 order by latitude")

        Dim frm As New frmDashboard
        frm.SetServerName("")
        frm.SetWebIDPath(lWebIDPath)
        frm.SetConnectionUID("", "")
        Return frm
    End Function

    Private Shared Function Grid(ByVal argForm As frmDashboard, ByVal argIndex As Integer) As DataGridView
        ' The first control of the tab page is taken as its grid; the cast throws if anything else
        ' comes first.
        Return CType(argForm.TabControl1.TabPages(argIndex).Controls(0), DataGridView)
    End Function

    Private Shared Function Names(ByVal argGrid As DataGridView) As String
        ' The name cells are joined in grid row order, so the expected strings also check each
        ' query's ORDER BY.
        Return String.Join(",", argGrid.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("name").Value)))
    End Function

    <Fact>
    Public Sub ReportListFillsOneGridPerReport()
        Dim frm As frmDashboard = NewDashboard()
        Try
            frm.GetMainPanel("web1", CS)
            frm.Show()
            Application.DoEvents()

            Assert.Equal(2, frm.TabControl1.TabCount)
            Assert.Equal("Trees", frm.TabControl1.TabPages(0).Text)
            Assert.Equal("alder,birch,cedar", Names(Grid(frm, 0)))
            Assert.Equal("South", frm.TabControl1.TabPages(1).Text)
            ' south.sql.txt keeps latitudes under 41, sorted by latitude: cedar (30.2), then birch
            ' (40.1); alder (45.5) is left out.
            Assert.Equal("cedar,birch", Names(Grid(frm, 1)))
            Assert.Equal("", frm.lblStatus.Text)
        Finally
            frm.Close()
        End Try
    End Sub

    <Fact>
    Public Sub RowActionsRaiseTheirEventsWithThatRow()
        Dim frm As frmDashboard = NewDashboard()
        Dim lRow As DataGridViewRow = Nothing, lCS As String = ""
        Dim lLat As Double = 0, lLon As Double = 0
        AddHandler frm.EditRowEvent, Sub(r, c)
                                         lRow = r
                                         lCS = c
                                     End Sub
        AddHandler frm.ZoomToEvent, Sub(a, o)
                                        lLat = a
                                        lLon = o
                                    End Sub
        Try
            frm.GetMainPanel("web1", CS)
            frm.Show()
            Application.DoEvents()
            Dim lGrid As DataGridView = Grid(frm, 0)
            ' Row 1 of the name-sorted grid is birch, whose row holds m2, 40.1 and -105.2, the
            ' values the events must carry.
            lGrid.CurrentCell = lGrid.Rows(1).Cells(0)

            ' PerformClick raises the click at once, so the handlers above have run before the
            ' next assert.
            frm.tlEditRow.PerformClick()
            Assert.Same(lGrid.Rows(1), lRow)
            Assert.Equal(CS, lCS)
            ' 002's handler reads these two cells by column name.
            Assert.Equal("m2", lRow.Cells("muid_g").Value)
            Assert.Equal("tblDash", lRow.Cells("edittable").Value)

            frm.tlZoomTo.PerformClick()
            Assert.Equal(40.1, lLat)
            Assert.Equal(-105.2, lLon)
        Finally
            frm.Close()
        End Try
    End Sub

    <Fact>
    Public Sub MissingReportListIsAskedFromTheCloud()
        Dim lWebIDPath As String = ""
        Dim lFolder As String = NewAccountFolder(lWebIDPath)
        Dim lAsked As New List(Of String)
        ' The form is made directly rather than with NewDashboard, so no report list is on disk
        ' when the panel loads.
        Dim frm As New frmDashboard
        frm.SetWebIDPath(lWebIDPath)
        AddHandler frm.FromGsGoDashboardSettings, Sub(f) lAsked.Add(f)
        Try
            ' Nothing comes: no grids, and the panel says so.
            frm.GetMainPanel("web1", CS)
            ' The last five characters, "proj\", are dropped, so the asked-for list file sits in
            ' the acct folder.
            Assert.Equal(lWebIDPath.Substring(0, lWebIDPath.Length - 5) & "DashboardReportList.go.txt", Assert.Single(lAsked))
            Assert.Equal(0, frm.TabControl1.TabCount)
            Assert.StartsWith("No dashboard report list", frm.lblStatus.Text)

            ' The download brings a list whose .sql.txt did not come: its tab stays empty.
            AddHandler frm.FromGsGoDashboardSettings, Sub(f) File.WriteAllText(lFolder & "DashboardReportList.go.txt", "Lost^lost.sql.txt^grid")
            ' Both handlers stay attached; the second writes a list during the request, naming a
            ' query file that was never written.
            frm.RefreshDashboard()
            Assert.Equal(1, frm.TabControl1.TabCount)
            Assert.Equal("Lost: lost.sql.txt not found. ", frm.lblStatus.Text)
        Finally
            frm.Close()
        End Try
    End Sub

End Class
