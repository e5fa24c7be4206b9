' Stand-in for the five operations of the account web service XgGsService.Service1 that
' 002_PrivoVia calls (GetGoAccount, AddGoAccount, UpdateGoAccount, GetLastErrorMessage,
' GetOdbcDataSet). The accounts are the rows of the table goaccount on an ODBC connection (default
' DSN GsGo, here a SQLite file in the data folder), the table the program's own account lookups
' query through GetOdbcDataSet. An account is keyed by its code (column goaccount, which the client
' sends as argWebID); webid is the owner's WebID. GetOdbcDataSet runs the given SQL on the given
' connection. No operation checks a licence, plan, device or expiry: the program does.
Imports System.Data.Odbc

Friend Class Service1

    Private ReadOnly m_Accounts As String
    Private m_LastError As String = ""

    ''' <summary>The account table goaccount is made by odbc/schema.sql.</summary>
    Public Sub New(accountsConnection As String)
        m_Accounts = accountsConnection
    End Sub

    ''' <summary>
    ''' The account whose code is argWebID, as table "goaccount" with one row; Nothing when there is
    ''' none. argPwd and argComputerName are taken as the client sends them and not used.
    ''' </summary>
    Public Function GetGoAccount(argWebID As String, argPwd As String, argComputerName As String) As DataSet
        Try
            Using cn As New OdbcConnection(m_Accounts)
                Dim cmd As New OdbcCommand("select * from goaccount where goaccount = ?", cn)
                cmd.Parameters.AddWithValue("goaccount", If(argWebID, ""))
                Dim ds As New DataSet
                Using da As New OdbcDataAdapter(cmd)
                    da.Fill(ds, "goaccount")
                End Using
                If ds.Tables(0).Rows.Count = 0 Then
                    m_LastError = "GetGoAccount: no account " & argWebID
                    Return Nothing
                End If
                Return ds
            End Using
        Catch ex As Exception
            m_LastError = "GetGoAccount: " & ex.Message
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Adds the first row of the DataSet's first table as a new account: every column the table
    ''' has and the row gives a value. It needs an account code and a WebID, and the code must be
    ''' new; otherwise it returns False and GetLastErrorMessage tells why.
    ''' </summary>
    Public Function AddGoAccount(argDataset As DataSet, argAuthorization As String) As Boolean
        Try
            Dim row As DataRow = AccountRow(argDataset, "AddGoAccount")
            If row Is Nothing Then Return False
            Using cn As New OdbcConnection(m_Accounts)
                cn.Open()
                If Exists(cn, row("goaccount").ToString) Then
                    m_LastError = "AddGoAccount: account " & row("goaccount").ToString & " exists already"
                    Return False
                End If
                Dim have As List(Of String) = TableColumns(cn)
                Dim cmd As New OdbcCommand("", cn)
                Dim names As New List(Of String)
                For Each c As DataColumn In row.Table.Columns
                    If have.Contains(c.ColumnName.ToLower) AndAlso Not row.IsNull(c) Then
                        names.Add(c.ColumnName)
                        cmd.Parameters.AddWithValue(c.ColumnName, row(c))
                    End If
                Next
                cmd.CommandText = "insert into goaccount (" & String.Join(", ", names) & ") values (" &
                    String.Join(", ", names.ConvertAll(Function(n) "?")) & ")"
                cmd.ExecuteNonQuery()
                Return True
            End Using
        Catch ex As Exception
            m_LastError = "AddGoAccount: " & ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Writes the first row of the DataSet's first table over the stored account with the same
    ''' code: every column the table has and the row gives a value. It needs an account code that
    ''' exists and a WebID; otherwise it returns False and GetLastErrorMessage tells why.
    ''' </summary>
    Public Function UpdateGoAccount(argDataset As DataSet, argAuthorization As String) As Boolean
        Try
            Dim row As DataRow = AccountRow(argDataset, "UpdateGoAccount")
            If row Is Nothing Then Return False
            Using cn As New OdbcConnection(m_Accounts)
                cn.Open()
                If Not Exists(cn, row("goaccount").ToString) Then
                    m_LastError = "UpdateGoAccount: no account " & row("goaccount").ToString
                    Return False
                End If
                Dim have As List(Of String) = TableColumns(cn)
                Dim cmd As New OdbcCommand("", cn)
                Dim sets As New List(Of String)
                For Each c As DataColumn In row.Table.Columns
                    If have.Contains(c.ColumnName.ToLower) AndAlso Not row.IsNull(c) AndAlso c.ColumnName.ToLower <> "goaccount" Then
                        sets.Add(c.ColumnName & " = ?")
                        cmd.Parameters.AddWithValue(c.ColumnName, row(c))
                    End If
                Next
                cmd.Parameters.AddWithValue("goaccount", row("goaccount").ToString)
                cmd.CommandText = "update goaccount set " & String.Join(", ", sets) & " where goaccount = ?"
                cmd.ExecuteNonQuery()
                Return True
            End Using
        Catch ex As Exception
            m_LastError = "UpdateGoAccount: " & ex.Message
            Return False
        End Try
    End Function

    ''' <summary>The message of the last operation that failed; empty when none has.</summary>
    Public Function GetLastErrorMessage() As String
        Return m_LastError
    End Function

    ''' <summary>
    ''' Runs argSQL on the ODBC connection string Database and returns its rows as table
    ''' argTablename; Nothing when it fails (GetLastErrorMessage tells why). argPWD is not used.
    ''' </summary>
    Public Function GetOdbcDataSet(Database As String, argSQL As String, argTablename As String, argPWD As String) As DataSet
        Try
            Using cn As New OdbcConnection(Database)
                Dim ds As New DataSet
                Using da As New OdbcDataAdapter(argSQL, cn)
                    da.Fill(ds, argTablename)
                End Using
                Return ds
            End Using
        Catch ex As Exception
            m_LastError = "GetOdbcDataSet: " & ex.Message
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' The account row a client sent (first row of the first table), or Nothing with the reason in
    ''' the last error when there is none or it lacks the account code or the WebID.
    ''' </summary>
    Private Function AccountRow(ds As DataSet, op As String) As DataRow
        If ds Is Nothing OrElse ds.Tables.Count = 0 OrElse ds.Tables(0).Rows.Count = 0 Then
            m_LastError = op & ": no account row sent"
            Return Nothing
        End If
        Dim row As DataRow = ds.Tables(0).Rows(0)
        If Not row.Table.Columns.Contains("goaccount") OrElse row("goaccount").ToString.Trim = "" Then
            m_LastError = op & ": the account has no code (goaccount)"
            Return Nothing
        End If
        If Not row.Table.Columns.Contains("webid") OrElse row("webid").ToString.Trim = "" Then
            m_LastError = op & ": the account has no WebID"
            Return Nothing
        End If
        Return row
    End Function

    Private Shared Function Exists(cn As OdbcConnection, goaccount As String) As Boolean
        Dim cmd As New OdbcCommand("select count(*) from goaccount where goaccount = ?", cn)
        cmd.Parameters.AddWithValue("goaccount", goaccount)
        Return Convert.ToInt32(cmd.ExecuteScalar()) > 0
    End Function

    ''' <summary>The lower-case column names of goaccount; Nothing when there is no such table.</summary>
    Private Shared Function TableColumns(cn As OdbcConnection) As List(Of String)
        Try
            Using r As OdbcDataReader = New OdbcCommand("select * from goaccount where 1 = 0", cn).ExecuteReader()
                Dim names As New List(Of String)
                For i As Integer = 0 To r.FieldCount - 1
                    names.Add(r.GetName(i).ToLower)
                Next
                Return names
            End Using
        Catch ex As OdbcException
            Return Nothing
        End Try
    End Function

End Class
