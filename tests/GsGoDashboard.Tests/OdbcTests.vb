Imports System.Data.Odbc
Imports GsGoDashboard

''' <summary>
''' The program's DSNs on unixODBC and the SQLite driver (odbc/), reached through 004's clsCN.
''' tests/run.sh sources odbc/env.sh, which makes each DSN's file from odbc/schema.sql.
''' </summary>
Public Class OdbcTests

    ' GetConnectionString hands a DSN on unchanged unless it names one of the cloud databases
    ' (GsGoCMCloud, gsgofpcloud, ...), which it turns into a SQL Server connection string.
    Const CS As String = "DSN=GsGoIPS;UID=;PWD=;"

    Public Sub New()
        modDashboard.g_ServerName = ""
    End Sub

    Private Shared Sub Run(ByVal argSQL As String, ByVal ParamArray argValues() As Object)
        Using cn As New OdbcConnection(CS)
            cn.Open()
            Using cmd As New OdbcCommand(argSQL, cn)
                For Each lValue As Object In argValues
                    cmd.Parameters.AddWithValue("p" & cmd.Parameters.Count, lValue)
                Next
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub ReadThroughModGetOdbcDataSet()
        Run("DELETE FROM GsGoFieldOptions")
        Run("INSERT INTO GsGoFieldOptions (GsFieldName, GsFieldOption, WebID) VALUES (?, ?, ?)", "roof", "NA;NA,Hip;Hip", "template")
        Run("INSERT INTO GsGoFieldOptions (GsFieldName, GsFieldOption, WebID) VALUES (?, ?, ?)", "wall", "NA;NA", "web1")

        ' The template options, as frmLogon reads them (002 frmLogon.Logon).
        Dim cn As New clsCN
        Dim ds As DataSet = cn.modGetOdbcDataSet(CS, "select * from gsgofieldoptions where webid = 'template'", "gsgo", "")

        Assert.Equal("modGetOdbcDataSet Success", cn.g_LastErrorMsg)
        Dim dr As DataRow = Assert.Single(ds.Tables("gsgo").Rows.Cast(Of DataRow))
        Assert.Equal("roof", dr("gsfieldname"))
        Assert.Equal("NA;NA,Hip;Hip", dr("gsfieldoption"))
    End Sub

    <Fact>
    Public Sub UpdateThroughOdbcCommandBuilder()
        Run("DELETE FROM tblEvent_ID")
        Run("INSERT INTO tblEvent_ID (Event_ID, Active, ActiveYR, Description) VALUES (?, ?, ?, ?)", "2024", False, True, "year")
        Run("INSERT INTO tblEvent_ID (Event_ID, Active, ActiveYR, Description) VALUES (?, ?, ?, ?)", "2024-001", True, False, "storm")

        ' As 002 frmODBCEventID.UpdateEventTable does: the builder makes the UPDATE and INSERT,
        ' names quoted in brackets; the storm ends and a flood becomes the active event.
        Dim cn As New clsCN
        Dim da As New OdbcDataAdapter("select * from tblEvent_ID", New OdbcConnection(cn.GetConnectionString(CS)))
        Dim ds As New DataSet
        da.Fill(ds, "event")
        Dim cb As New OdbcCommandBuilder(da)
        cb.QuotePrefix = "["
        cb.QuoteSuffix = "]"
        For Each dr As DataRow In ds.Tables(0).Rows
            dr("active") = False
        Next
        Dim lNew As DataRow = ds.Tables(0).Rows.Add()
        lNew("event_id") = "2024-002"
        lNew("active") = True
        lNew("activeyr") = False
        lNew("description") = "flood"
        da.Update(ds, "event")

        ' Read back as SetEMEventID reads it (002 modGeoSyncGo.SetEMEventID): active compares with True.
        Dim lActive As New List(Of String)
        For Each dr As DataRow In cn.modGetOdbcDataSet(CS, "select * from tblevent_id", "tblevent_id", "").Tables(0).Rows
            If dr("active") = True Then lActive.Add(dr("event_id"))
        Next
        Assert.Equal("2024-002", Assert.Single(lActive))
    End Sub

    <Fact>
    Public Sub TSqlStatementGivesNothingAndTheReason()
        ' WorkflowWizard reads a table's columns with top(1), which SQLite does not know.
        Dim cn As New clsCN
        Assert.Null(cn.modGetOdbcDataSet(CS, "select top(1) * from GsWorkflows", "wf", ""))
        Assert.Contains("syntax error", cn.g_LastErrorMsg)
    End Sub

End Class
