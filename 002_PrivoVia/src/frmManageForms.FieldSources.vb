' Fills the UserDef grid with field definitions taken from an Access MDB table, a CSV file or an
' ODBC data source, and copies list options between grid rows and an ODBC source in either
' direction. Each grid row holds the field name in cell 0, a copy of it in cell 1, a type in cell
' 2 and an option string in cell 3. Every import path runs a modal picker for the source, then a
' picker for the columns, and passes each chosen name through CheckUserFieldExists so a name
' already in the grid is not added again. Choosing a workflow in cboWFID fills cboTable and
' selects its first entry, which triggers the cboTable handler; that handler reads the view's
' columns through m_ODBC and colours the grid rows whose fields the view lacks.
Imports PrivoVia.modGeoSyncGo
Imports System.IO
Imports System.Windows.Forms
Partial Public Class frmManageForms
    Inherits System.Windows.Forms.Form

    'current form data


    Private Function CheckUserFieldExists(ByVal argField As String) As Boolean
        ' Searches the first column of UserDef case-insensitively, so "Name" and "NAME" count as
        ' the same field. Any exception while reading the rows returns True, so callers add
        ' nothing rather than risk a duplicate. A row whose first cell holds no value makes
        ' ToString throw, and that also ends in True.
        Try


            Dim row As DataGridViewRow

            For Each row In UserDef.Rows
                If row.Cells(0).Value.ToString.ToLower = argField.ToLower Then
                    Return True
                End If
            Next

            Return False

        Catch ex As Exception
            Return True ' don't add field
        End Try

    End Function


    Private Sub MDBSourceToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MDBSourceToolStripMenuItem.Click
        ' MDB import runs in two steps: pick a table, then pick any number of its columns, and
        ' append each new column as a text field. Any exception ends the handler without a
        ' message.
        Try


            Dim dlg As New OpenFileDialog()

            With dlg
                .Filter = "MDB files (*.mdb)|*.mdb"
                .FilterIndex = 1
                .Title = "Pick Source File"
                .Multiselect = False
            End With

            Dim cTable As String = ""
            Dim cMDB As String = ""

            If dlg.ShowDialog() <> DialogResult.Cancel Then

                cMDB = dlg.FileName

                ' Column index 2 of each row in the returned table is shown as the table name. A
                ' Nothing result leaves the picker empty, but the picker is still shown.
                Dim _dat As DataTable = GetListofMDBTables(dlg.FileName)

                Dim frmpick As New frmPickTable

                If Not _dat Is Nothing Then
                    For Each iRow In _dat.Rows
                        frmpick.ListBox1.Items.Add(iRow(2).ToString) ' add the name only
                    Next
                End If

                frmpick.ShowDialog()
                If Not frmpick.Cancel Then
                    ' SelectedItem is Nothing when no row is selected. VB string comparison treats
                    ' Nothing as equal to "", so the check below skips the column step in that
                    ' case, just as it does on Cancel.
                    cTable = frmpick.ListBox1.SelectedItem
                End If

                frmpick.Dispose()
                frmpick = Nothing

                If Not cTable = "" Then

                    frmpick = New frmPickTable
                    frmpick.Text = "Select Columns..."
                    frmpick.ListBox1.SelectionMode = SelectionMode.MultiSimple

                    ' The table name is wrapped in square brackets so that names with spaces still
                    ' form a valid query. Only the column captions of the first returned table are
                    ' used.
                    Dim ds As DataSet = modGetOdbcDataSetSchema(cMDB, "select * from [" & cTable & "]", cTable, "")

                    If Not ds Is Nothing Then

                        Dim _schema As DataTable = ds.Tables(0)

                        For Each _col As DataColumn In _schema.Columns
                            frmpick.ListBox1.Items.Add(_col.Caption)
                        Next

                        frmpick.ShowDialog()

                        If Not frmpick.Cancel Then
                            For Each itm As String In frmpick.ListBox1.SelectedItems
                                ' Names already in the grid are skipped silently, so importing the
                                ' same table twice adds nothing the second time.
                                If Not CheckUserFieldExists(itm) Then

                                    ' Rows.Add() returns the index of the new row, and that index
                                    ' is used to fetch the row so its cells can be set.
                                    Dim row As DataGridViewRow = UserDef.Rows(UserDef.Rows.Add())

                                    row.Cells(0).Style.BackColor = Color.White
                                    row.Cells(1).Style.BackColor = Color.White
                                    row.Cells(2).Style.BackColor = Color.White
                                    row.Cells(3).Style.BackColor = Color.White

                                    ' A new field gets its name in both cell 0 and cell 1, the
                                    ' type "text" and an empty option string. Type checks in this
                                    ' form use ToLower or ToUpper, so the lowercase "text" here
                                    ' and the capitalised "Text" used by the ODBC import are
                                    ' treated alike.
                                    row.Cells(0).Value = itm
                                    row.Cells(1).Value = itm
                                    row.Cells(2).Value = "text"
                                    row.Cells(3).Value = ""
                                End If
                            Next
                        End If

                    End If

                    frmpick.Dispose()
                    frmpick = Nothing

                End If

            End If

            dlg.Dispose()
            dlg = Nothing

        Catch ex As Exception

        End Try

    End Sub

    Private Sub CSVSourceToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CSVSourceToolStripMenuItem.Click
        ' CSV import follows the MDB path but has no table step, because the file itself is the
        ' table. The full path is passed as the source, and the file part of the path is used as
        ' the table name in the query.
        Try


            Dim dlg As New OpenFileDialog()

            With dlg
                .Filter = "CSV files (*.csv)|*.csv"
                .FilterIndex = 1
                .Title = "Pick Source File"
                .Multiselect = False
            End With

            Dim file As String
            Dim fldr As String
            Dim cTable As String = ""
            Dim cMDB As String = ""

            If dlg.ShowDialog() <> DialogResult.Cancel Then

                cMDB = dlg.FileName

                ' The file value left by GetFileName becomes the table name. If it stays empty,
                ' nothing is read and the grid is unchanged.
                GetFileName(cMDB, file, fldr)
                cTable = file

                If Not cTable = "" Then

                    Dim frmpick As New frmPickTable
                    frmpick.Text = "Select Columns..."
                    frmpick.ListBox1.SelectionMode = SelectionMode.MultiSimple

                    ' This call uses modGetOdbcDataSet rather than the schema call used for MDB
                    ' files. Only the captions of its first table's columns are offered for
                    ' picking.
                    Dim ds As DataSet = modGetOdbcDataSet(cMDB, "select * from [" & cTable & "]", cTable, "")

                    If Not ds Is Nothing Then

                        Dim _schema As DataTable = ds.Tables(0)

                        For Each _col As DataColumn In _schema.Columns
                            frmpick.ListBox1.Items.Add(_col.Caption)
                        Next

                        frmpick.ShowDialog()

                        If Not frmpick.Cancel Then
                            For Each itm As String In frmpick.ListBox1.SelectedItems
                                If Not CheckUserFieldExists(itm) Then

                                    Dim row As DataGridViewRow = UserDef.Rows(UserDef.Rows.Add())

                                    row.Cells(0).Style.BackColor = Color.White
                                    row.Cells(1).Style.BackColor = Color.White
                                    row.Cells(2).Style.BackColor = Color.White
                                    row.Cells(3).Style.BackColor = Color.White

                                    row.Cells(0).Value = itm
                                    row.Cells(1).Value = itm
                                    row.Cells(2).Value = "text"
                                    row.Cells(3).Value = ""
                                End If
                            Next
                        End If

                    End If

                    frmpick.Dispose()
                    frmpick = Nothing

                End If

            End If

            dlg.Dispose()
            dlg = Nothing

        Catch ex As Exception

        End Try

    End Sub

    Private Sub ODBCSourceToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ODBCSourceToolStripMenuItem.Click

        ' ODBC import asks for a connection, lists views and/or tables, lets the user pick one
        ' table and then several columns, and sets each new field's type from the option stored
        ' for that column at the source.
        Try


            Dim ODBC As New frmODBC

            Dim cs As String = ""
            Dim dtv As DataTable = Nothing
            Dim dtt As DataTable = Nothing
            Dim cTable As String = ""
            Dim cView As String = ""
            Dim cDisplayField As String = ""
            Dim con As modGeoSyncGo.ODBCConnection

            ' "User" is always entry 0 and is preselected; each connection in g_ODBCList follows
            ' it by name. Whichever entry is chosen, the DSN, UID and PWD are read from the
            ' dialog's text boxes.
            ODBC.ComboBox2.Items.Clear()
            ODBC.ComboBox2.Items.Add("User")
            For Each con In modGeoSyncGo.g_ODBCList
                ODBC.ComboBox2.Items.Add(con.Name)
            Next
            ODBC.ComboBox2.SelectedIndex = 0

            ODBC.ShowDialog()

            If Not ODBC.Cancel Then

                With ODBC
                    con.Name = .ComboBox2.Text    'calculated choices will have this as "User"
                    con.DSN = .txtDSN.Text
                    con.UID = .TextBox1.Text
                    con.PWD = .TextBox2.Text
                    ' For example, DSN "Field", UID "u" and PWD "p" give "DSN=Field;UID=u;PWD=p;".
                    con.CS = "DSN=" & con.DSN & ";UID=" & con.UID & ";PWD=" & con.PWD & ";"

                    cs = con.CS

                    ' "Views" loads views only and "Tables" loads tables only. Any other text,
                    ' including an empty one, loads both, with views listed first.
                    Select Case .ComboBox1.Text
                        Case "Views"
                            dtv = modGetOdbcCNSchema(cs, "", True)         'get views only
                        Case "Tables"
                            dtt = modGetOdbcCNSchema(cs, "", False)        'get tables only
                        Case Else
                            dtv = modGetOdbcCNSchema(cs, "", True)         'get views only
                            dtt = modGetOdbcCNSchema(cs, "", False)        'get tables only
                    End Select

                    Dim frmpick As New frmPickTable

                    If Not dtv Is Nothing Then
                        For Each ivRow As DataRow In dtv.Rows
                            ' Views in the "sys" and "information_schema" schemas are left out,
                            ' compared case-insensitively. Tables are listed without this filter.
                            If Not ivRow("table_schem").ToString.ToLower = "sys" Then
                                If Not ivRow("table_schem").ToString.ToLower = "information_schema" Then
                                    frmpick.ListBox1.Items.Add(ivRow("table_name")) ' add the name only
                                End If
                            End If
                        Next
                    End If

                    If Not dtt Is Nothing Then
                        For Each itRow As DataRow In dtt.Rows
                            frmpick.ListBox1.Items.Add(itRow("table_name")) ' add the name only
                        Next
                    End If

                    frmpick.ShowDialog()
                    If Not frmpick.Cancel Then
                        cTable = frmpick.ListBox1.SelectedItem
                    End If

                    If Not cTable = "" Then

                        Dim frmcols As New frmPickTable
                        frmcols.Text = "Select Columns..."
                        frmcols.ListBox1.SelectionMode = SelectionMode.MultiSimple

                        ' Unlike the MDB and CSV paths, the table name is not bracketed here, so
                        ' it goes into the query exactly as the source listed it.
                        Dim ds As DataSet = modGetOdbcDataSetSchema(cs, "select * from " & cTable, cTable, "")

                        If Not ds Is Nothing Then

                            Dim _schema As DataTable = ds.Tables(0)

                            For Each _col As DataColumn In _schema.Columns
                                frmcols.ListBox1.Items.Add(_col.Caption)
                            Next

                            frmcols.ShowDialog()

                            Dim bMinMaxEnabled As Boolean
                            Dim bOptionFlag As Boolean

                            If Not frmcols.Cancel Then
                                For Each itm As String In frmcols.ListBox1.SelectedItems
                                    If Not CheckUserFieldExists(itm) Then

                                        Dim row As DataGridViewRow = UserDef.Rows(UserDef.Rows.Add())

                                        row.Cells(0).Style.BackColor = Color.White
                                        row.Cells(1).Style.BackColor = Color.White
                                        row.Cells(2).Style.BackColor = Color.White
                                        row.Cells(3).Style.BackColor = Color.White

                                        ' The option string returned for each column decides the
                                        ' type. A non-empty string that does not start with "<"
                                        ' becomes a List whose options are that string.
                                        ' "<comment>" in any case becomes Comment. Any other "<…"
                                        ' string, and an empty one, becomes Text with no options.
                                        Dim s As String = GetODBCFieldOption(cs, itm, bMinMaxEnabled, bOptionFlag)

                                        If s.Length > 0 Then
                                            If Not s.StartsWith("<") Then
                                                row.Cells(0).Value = itm
                                                row.Cells(1).Value = itm
                                                row.Cells(2).Value = "List"
                                                row.Cells(3).Value = s
                                            Else
                                                If s.ToLower = "<comment>" Then
                                                    row.Cells(0).Value = itm
                                                    row.Cells(1).Value = itm
                                                    row.Cells(2).Value = "Comment"
                                                    row.Cells(3).Value = ""
                                                Else
                                                    row.Cells(0).Value = itm
                                                    row.Cells(1).Value = itm
                                                    row.Cells(2).Value = "Text"
                                                    row.Cells(3).Value = ""
                                                End If
                                            End If
                                        Else
                                            row.Cells(0).Value = itm
                                            row.Cells(1).Value = itm
                                            row.Cells(2).Value = "Text"
                                            row.Cells(3).Value = ""
                                        End If
                                    End If
                                Next
                            End If

                        End If

                        ' The column picker is disposed here. The table picker stays open until
                        ' after this block, unlike the MDB path, which disposes it before the
                        ' column step.
                        frmcols.Dispose()
                        frmcols = Nothing

                    End If

                    frmpick.Dispose()
                    frmpick = Nothing

                End With

            End If

            ODBC.Dispose()
            ODBC = Nothing

        Catch ex As Exception

        End Try

    End Sub


    Private Sub SendToFieldOptionsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SendToFieldOptionsToolStripMenuItem.Click
        ' Sends options from the grid to the ODBC source: after the same connection dialog, each
        ' List row's option string is written back with UpdateODBCFieldOption, keyed by the field
        ' name in cell 0.
        Try


            Dim ODBC As New frmODBC

            Dim cs As String = ""
            Dim dtv As DataTable = Nothing
            Dim dtt As DataTable = Nothing
            Dim cTable As String = ""
            Dim cView As String = ""
            Dim cDisplayField As String = ""
            Dim con As modGeoSyncGo.ODBCConnection

            ODBC.ComboBox2.Items.Clear()
            ODBC.ComboBox2.Items.Add("User")
            For Each con In modGeoSyncGo.g_ODBCList
                ODBC.ComboBox2.Items.Add(con.Name)
            Next
            ODBC.ComboBox2.SelectedIndex = 0

            ODBC.ShowDialog()

            If Not ODBC.Cancel Then

                With ODBC
                    con.Name = .ComboBox2.Text    'calculated choices will have this as "User"
                    con.DSN = .txtDSN.Text
                    con.UID = .TextBox1.Text
                    con.PWD = .TextBox2.Text
                    con.CS = "DSN=" & con.DSN & ";UID=" & con.UID & ";PWD=" & con.PWD & ";"

                    cs = con.CS


                    ' Rows whose cell 1 reads GROUP are skipped, and only rows typed LIST (any
                    ' case) are sent. Cells 1 and 2 are read with ToString, so they must hold
                    ' values for the loop to run through.
                    For Each row As DataGridViewRow In UserDef.Rows
                        If Not row.Cells(1).Value.ToString.ToUpper = "GROUP" Then
                            If row.Cells(2).Value.ToString.ToUpper = "LIST" Then
                                ' Convert.ToString turns an empty cell into "", so List rows with
                                ' no options are not sent and their stored options at the source
                                ' are left as they are.
                                If Not String.IsNullOrEmpty(Convert.ToString(row.Cells(3).Value)) Then
                                    UpdateODBCFieldOption(cs, row.Cells(0).Value.ToString, row.Cells(3).Value.ToString)
                                End If
                            End If
                        End If
                    Next


                End With
            End If

            ODBC.Dispose()
            ODBC = Nothing

        Catch ex As Exception

        End Try
    End Sub

    Private Sub UpdateOptionsFromGsGo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpdateOptionsFromGsGo.Click
        ' Reverses the send step: for each List row, the option string stored at the ODBC source
        ' replaces the grid's cell 3.
        Try


            Dim ODBC As New frmODBC

            Dim cs As String = ""
            Dim dtv As DataTable = Nothing
            Dim dtt As DataTable = Nothing
            Dim cTable As String = ""
            Dim cView As String = ""
            Dim cDisplayField As String = ""
            Dim con As modGeoSyncGo.ODBCConnection

            ODBC.ComboBox2.Items.Clear()
            ODBC.ComboBox2.Items.Add("User")
            For Each con In modGeoSyncGo.g_ODBCList
                ODBC.ComboBox2.Items.Add(con.Name)
            Next
            ODBC.ComboBox2.SelectedIndex = 0

            ODBC.ShowDialog()

            If Not ODBC.Cancel Then

                With ODBC
                    con.Name = .ComboBox2.Text    'calculated choices will have this as "User"
                    con.DSN = .txtDSN.Text
                    con.UID = .TextBox1.Text
                    con.PWD = .TextBox2.Text
                    con.CS = "DSN=" & con.DSN & ";UID=" & con.UID & ";PWD=" & con.PWD & ";"

                    cs = con.CS


                    Dim bMinMaxEnabled As Boolean
                    Dim bOptionFlag As Boolean

                    For Each row As DataGridViewRow In UserDef.Rows
                        If Not row.Cells(1).Value.ToString.ToUpper = "GROUP" Then
                            If row.Cells(2).Value.ToString.ToUpper = "LIST" Then
                                ' The two flags are passed by the caller in the same way as in the
                                ' ODBC import.
                                Dim s As String = GetODBCFieldOption(cs, row.Cells(0).Value.ToString, bMinMaxEnabled, bOptionFlag)

                                ' Only a non-empty string not starting with "<" replaces the
                                ' options. An empty string or a "<…" marker such as "<comment>"
                                ' leaves cell 3 unchanged, and the row's type is never altered
                                ' here.
                                If s.Length > 0 Then
                                    If Not s.ToLower.StartsWith("<") Then
                                        row.Cells(3).Value = s
                                    End If
                                End If
                            End If
                        End If
                    Next
                End With
            End If

            ODBC.Dispose()
            ODBC = Nothing

        Catch ex As Exception

        End Try

    End Sub

    Private Sub cboWFID_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboWFID.SelectedIndexChanged
        ' Clears the table choices first, so a workflow with no matching rows in m_WFDs leaves
        ' cboTable empty.
        cboTable.Items.Clear()
        cboTable.Text = ""

        Dim sWFID As String = ""

        If cboWFID.SelectedIndex >= 0 Then
            sWFID = cboWFID.Items(cboWFID.SelectedIndex)
            If Not m_WFDs Is Nothing Then
                For Each drow In m_WFDs.Tables(0).Rows
                    ' A workflow matches when the user's web ID, a dot and the wftable value equal
                    ' the chosen item, ignoring case. For example, web ID "abc" and wftable
                    ' "Trees" match the item "ABC.trees" and add "Standard WF: vwTrees" and
                    ' "Advanced Wf: vwTreesInspection".
                    If (g_Blob.GoUser.WebID() & "." & drow("wftable")).ToString.ToLower = sWFID.ToLower Then   'use the wftable name to get index from table
                        cboTable.Items.Add("Standard WF: vw" & drow("wftable"))
                        cboTable.Items.Add("Advanced Wf: vw" & drow("wftable") & "Inspection")
                    End If
                Next
                If cboTable.Items.Count > 0 Then
                    ' Selecting the first entry raises cboTable_SelectedIndexChanged, which
                    ' immediately checks the grid against the standard view.
                    cboTable.SelectedIndex = 0
                End If
            End If
        End If

    End Sub

    Private Sub cboTable_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTable.SelectedIndexChanged
        ' Loads the column names of the chosen view into m_FieldList and recolours the grid. Group
        ' rows turn light green, and non-group rows whose name is missing from the view get a
        ' light coral name cell.
        If cboTable.SelectedIndex >= 0 Then
            m_FieldList = ""

            ' The part before any "|" is kept and then split on ":". "Standard WF: vwTrees" gives
            ' " vwTrees", with a leading space that the SQL ignores. An item with no colon would
            ' throw here, because this handler has no Try.
            Dim cwftable As String() = cboTable.Items(cboTable.SelectedIndex).ToString.Split("|")

            Dim table As String = cwftable(0)
            cwftable = table.Split(":")
            table = cwftable(1)

            ' top(1) limits the read to one row, since only the column names are needed. The query
            ' uses the form's stored m_ODBC connection, not one entered in a dialog.
            Dim ds As DataSet = modGetOdbcDataSet(m_ODBC.CS, "select top(1) * from " & table, "wf", "")

            If Not ds Is Nothing Then

                Dim _schema As DataTable = ds.Tables(0)

                For Each _col As DataColumn In _schema.Columns
                    ' Each name ends with a comma, so the check below matches ",name," and a whole
                    ' column name is needed.
                    m_FieldList = m_FieldList & _col.Caption & ","
                Next
            End If

            Dim row As DataGridViewRow
            For Each row In UserDef.Rows
                ' Cell 0 is reset to white first so that colours from an earlier selection do not
                ' remain. Other cells of non-group rows keep whatever colour they already had.
                row.Cells(0).Style.BackColor = Color.White
                If row.Cells(2).Value.ToString.ToLower = "group" Then   'indicates a group
                    row.Cells(0).Style.BackColor = Color.LightGreen
                    row.Cells(1).Style.BackColor = Color.LightGreen
                    row.Cells(2).Style.BackColor = Color.LightGreen
                    row.Cells(3).Style.BackColor = Color.LightGreen
                Else
                    If Not m_FieldList Is Nothing Then
                        ' A leading comma is added so the first name can also match. With columns
                        ' A, B and C the list is ",a,b,c,", which contains ",b," but not ",ab,".
                        ' If the view could not be read, the list stays "" and every non-group row
                        ' turns light coral.
                        If Not ("," & m_FieldList.ToLower).Contains("," & row.Cells(0).Value.ToString.ToLower & ",") Then
                            row.Cells(0).Style.BackColor = Color.LightCoral
                        End If
                    Else
                        row.Cells(0).Style.BackColor = Color.LightCoral
                    End If
                End If
            Next
        End If
    End Sub
End Class
