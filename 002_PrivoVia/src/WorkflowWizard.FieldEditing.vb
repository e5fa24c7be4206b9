' Builds and edits the wizard's user-defined field grid, UserDef, and previews it as a report
' layout. Its columns hold field name (0), prompt (1), type (2), comma-separated list options (3),
' and default (5) and required flag (6) further along. The ODBC menu handlers ask frmODBC for a
' DSN, user and password and build a connection string from them. With it they import table or
' view columns as new rows, push the grid's list options to the source, or pull options from it.
' The move, edit and delete handlers change rows in place, and the tab handler rebuilds the report
' preview's tabs from the group rows.
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports System.IO.IsolatedStorage

Partial Public Class WorkflowWizard
    Inherits System.Windows.Forms.Form

#Region "Private Variables"
#End Region
#Region "ODBC"
    ''' <summary>
    ''' Imports columns from an ODBC table or view as new field rows. First it collects connection
    ''' details, then lets the user pick one object, then several of its columns. Each step stops
    ''' quietly if its dialog is cancelled.
    ''' </summary>
    Private Sub ODBCSourceToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ODBCSourceToolStripMenuItem.Click
        Try
            Dim _ODBC As New frmODBC
            Dim _cs As String = ""
            Dim _DataSetV As DataTable = Nothing
            Dim _DataSetT As DataTable = Nothing
            Dim _pk As String = ""
            Dim _ref As String = ""
            Dim _seq As String = ""
            Dim v As ODBCConnection

            ' "User" is always the first entry and is preselected; the names from g_ODBCList
            ' follow it.
            _ODBC.ComboBox2.Items.Clear()
            _ODBC.ComboBox2.Items.Add("User")

            For Each v In g_ODBCList
                _ODBC.ComboBox2.Items.Add(v.Name)
            Next
            _ODBC.ComboBox2.SelectedIndex = 0
            _ODBC.ShowDialog()

            If _ODBC.Cancel = False Then
                'ODBCConnection
                With _ODBC
                    v.Name = .ComboBox2.Text
                    v.DSN = .txtDSN.Text
                    v.UID = .TextBox1.Text
                    v.PWD = .TextBox2.Text
                    ' For example, DSN "Sales", UID "u" and PWD "p" give "DSN=Sales;UID=u;PWD=p;".
                    v.CS = "DSN=" & v.DSN & ";UID=" & v.UID & ";PWD=" & v.PWD & ";"
                    _cs = v.CS
                    ' "Views" loads only views and "Tables" only tables; any other choice loads
                    ' both lists into the picker.
                    Select Case .ComboBox1.Text
                        Case "Views"            'Get views
                            _DataSetV = modGetOdbcCNSchema(_cs, , True)
                        Case "Tables"           'Get tables
                            _DataSetT = modGetOdbcCNSchema(_cs, , False)
                        Case Else
                            _DataSetV = modGetOdbcCNSchema(_cs, , True)
                            _DataSetT = modGetOdbcCNSchema(_cs, , False)
                    End Select

                    'Get a list of tables/views to select
                    Dim dlg As New frmPickTable

                    If Not _DataSetV Is Nothing Then
                        For Each _row As DataRow In _DataSetV.Rows
                            ' System-schema views are hidden by dropping rows whose schema is
                            ' "sys" or "information_schema", in any case. Table rows are added
                            ' without this filter.
                            If _row("table_schem").ToString.ToLower <> "sys" Then
                                If _row("table_schem").ToString.ToLower <> "information_schema" Then dlg.ListBox1.Items.Add(_row("table_name"))
                            End If
                        Next
                    End If
                    If Not _DataSetT Is Nothing Then
                        For Each _row As DataRow In _DataSetT.Rows
                            dlg.ListBox1.Items.Add(_row("table_name"))
                        Next
                    End If
                    dlg.ShowDialog()
                    If dlg.Cancel = False Then
                        'Get the table/view from the list
                        Dim _object As String = dlg.ListBox1.SelectedItem
                        ' A picker closed with nothing selected yields Nothing, which VB compares
                        ' as equal to "", so the column step is skipped.
                        If _object <> "" Then
                            Dim dlg1 As New frmPickTable
                            Dim _ds As DataSet
                            'Get columns from the selected table/view

                            dlg1.Text = "Select Columns..."
                            dlg1.ListBox1.SelectionMode = SelectionMode.MultiSimple
                            ' The query's schema supplies the column captions that are listed for
                            ' multi-selection.
                            _ds = modGetOdbcDataSetSchema(_cs, "select * from " & _object, _object, "")

                            If Not _ds Is Nothing Then
                                _DataSetV = _ds.Tables(0)
                                For Each _dc As DataColumn In _DataSetV.Columns
                                    dlg1.ListBox1.Items.Add(_dc.Caption)
                                Next
                                dlg1.ShowDialog()
                                If dlg1.Cancel = False Then
                                    Dim objItm As String
                                    For Each objItm In dlg1.ListBox1.SelectedItems

                                        ' Columns that already exist as fields are skipped, so
                                        ' importing the same table twice adds no duplicate rows.
                                        If CheckUserFieldExists(objItm) = False Then
                                            'Add each column to the form subform
                                            With UserDef.Rows(UserDef.Rows.Add())
                                                .Cells(0).Style.BackColor = Color.White
                                                .Cells(1).Style.BackColor = Color.White
                                                .Cells(2).Style.BackColor = Color.White
                                                .Cells(3).Style.BackColor = Color.White
                                                Dim _dsFound As Boolean
                                                Dim _fldFound As Boolean
                                                ' The stored options decide the field type. A plain
                                                ' value such as "Red,Blue" makes a List with those
                                                ' options. The marker "<comment>" in any case makes
                                                ' a Comment field. Any other value starting with
                                                ' "<", or an empty result, makes a Text field with
                                                ' no options.
                                                Dim _options As String = GetODBCFieldOption(_cs, objItm, _dsFound, _fldFound)
                                                If _options.Length > 0 Then
                                                    If _options.StartsWith("<") = False Then
                                                        .Cells(0).Value = objItm
                                                        .Cells(1).Value = objItm
                                                        .Cells(2).Value = "List"
                                                        .Cells(3).Value = _options
                                                    Else
                                                        If _options.ToLower = "<comment>" Then
                                                            .Cells(0).Value = objItm
                                                            .Cells(1).Value = objItm
                                                            .Cells(2).Value = "Comment"
                                                            .Cells(3).Value = ""
                                                        Else
                                                            .Cells(0).Value = objItm
                                                            .Cells(1).Value = objItm
                                                            .Cells(2).Value = "Text"
                                                            .Cells(3).Value = ""
                                                        End If
                                                    End If
                                                Else
                                                    .Cells(0).Value = objItm
                                                    .Cells(1).Value = objItm
                                                    .Cells(2).Value = "Text"
                                                    .Cells(3).Value = ""
                                                End If
                                            End With
                                        End If
                                    Next
                                End If
                            End If
                            ' The column picker is disposed even when the query returned no
                            ' schema, because this sits outside that check.
                            dlg1.Dispose()
                            dlg1 = Nothing
                        End If

                    End If
                    dlg.Dispose()
                    dlg = Nothing

                End With
            End If
            _ODBC.Dispose()
            _ODBC = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message)

        End Try
    End Sub
    ''' <summary>
    ''' Writes the options of every List row back to the chosen ODBC source, keyed by the field name
    ''' in column 0. It walks all grid rows, so each cell read here must hold a value.
    ''' </summary>
    Private Sub SendToFieldOptionsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SendToFieldOptionsToolStripMenuItem.Click
        Try
            Dim _ODBC As New frmODBC
            Dim _cs As String = ""
            Dim _DataSetV As DataTable = Nothing
            Dim _DataSetT As DataTable = Nothing
            Dim _pk As String = ""
            Dim _ref As String = ""
            Dim _seq As String = ""
            Dim v As ODBCConnection

            _ODBC.ComboBox2.Items.Clear()
            _ODBC.ComboBox2.Items.Add("User")

            For Each v In g_ODBCList
                _ODBC.ComboBox2.Items.Add(v.Name)
            Next
            _ODBC.ComboBox2.SelectedIndex = 0
            _ODBC.ShowDialog()

            If _ODBC.Cancel = False Then
                'ODBCConnection
                With _ODBC
                    v.Name = .ComboBox2.Text
                    v.DSN = .txtDSN.Text
                    v.UID = .TextBox1.Text
                    v.PWD = .TextBox2.Text
                    v.CS = "DSN=" & v.DSN & ";UID=" & v.UID & ";PWD=" & v.PWD & ";"
                    _cs = v.CS

                    For Each _dgv As DataGridViewRow In Me.UserDef.Rows
                        ' Skips rows whose prompt column reads "GROUP" in any case, then acts only
                        ' on rows whose type column is "LIST".
                        If _dgv.Cells(1).Value.ToString.ToUpper = "GROUP" = False Then
                            If _dgv.Cells(2).Value.ToString.ToUpper = "LIST" Then
                                If Not IsDBNull(_dgv.Cells(3).Value.ToString) Then UpdateODBCFieldOption(_cs, _dgv.Cells(0).Value.ToString, _dgv.Cells(3).Value.ToString)
                            End If
                        End If
                    Next
                End With
            End If
            _ODBC.Dispose()
            _ODBC = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message)

        End Try
    End Sub
    ''' <summary>
    ''' Does the reverse of the send handler: it refreshes the options of List rows from the ODBC
    ''' source. Rows whose lookup returns an empty string or a value starting with "&lt;" keep their
    ''' current options.
    ''' </summary>
    Private Sub UpdateOptionsFromGsGo_Click(sender As System.Object, e As System.EventArgs) Handles UpdateOptionsFromGsGo.Click
        Try
            Dim _ODBC As New frmODBC
            Dim _cs As String = ""
            Dim _DataSetV As DataTable = Nothing
            Dim _DataSetT As DataTable = Nothing
            Dim _pk As String = ""
            Dim _ref As String = ""
            Dim _seq As String = ""
            Dim v As ODBCConnection

            _ODBC.ComboBox2.Items.Clear()
            _ODBC.ComboBox2.Items.Add("User")

            For Each v In g_ODBCList
                _ODBC.ComboBox2.Items.Add(v.Name)
            Next
            _ODBC.ComboBox2.SelectedIndex = 0
            _ODBC.ShowDialog()

            If _ODBC.Cancel = False Then
                'ODBCConnection
                With _ODBC
                    v.Name = .ComboBox2.Text
                    v.DSN = .txtDSN.Text
                    v.UID = .TextBox1.Text
                    v.PWD = .TextBox2.Text
                    v.CS = "DSN=" & v.DSN & ";UID=" & v.UID & ";PWD=" & v.PWD & ";"
                    _cs = v.CS
                    Dim _dsFound As Boolean
                    Dim _fldFound As Boolean
                    For Each _dgv As DataGridViewRow In Me.UserDef.Rows
                        If _dgv.Cells(1).Value.ToString.ToUpper = "GROUP" = False Then
                            If _dgv.Cells(2).Value.ToString.ToUpper = "LIST" Then
                                Dim _options As String = GetODBCFieldOption(_cs, _dgv.Cells(0).Value.ToString, _dsFound, _fldFound)
                                If _options.Length > 0 Then
                                    If _options.ToLower.StartsWith("<") = False Then _dgv.Cells(3).Value = _options
                                End If
                            End If
                        End If
                    Next
                End With
            End If
            _ODBC.Dispose()
            _ODBC = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message)

        End Try
    End Sub
#End Region
#Region "User def artifacts"
    ''' <summary>
    ''' Moves the selected field one row down by inserting a copy two rows below it and then
    ''' removing the original. Neither the last row nor the first row can be moved.
    ''' </summary>
    Private Sub butMoveDown_Click(sender As System.Object, e As System.EventArgs) Handles butMoveDown.Click
        Try
            If UserDef.SelectedRows.Count > 0 Then
                Dim _selRow As DataGridViewRow = UserDef.SelectedRows(0)
                Dim _Idx As Integer = _selRow.Index
                If _Idx = UserDef.Rows.Count - 1 Then Exit Sub
                If _Idx = 0 Then Exit Sub
                ' For example, with row 3 selected, a blank row is inserted at 5 and filled as a
                ' copy of 3. Removing 3 then shifts the old row 4 up to 3 and the copy to 4, which
                ' is then selected.
                UserDef.Rows.Insert(_Idx + 2, 1)
                With _selRow
                    UserDef.Rows(_Idx + 2).Cells(0).Value = _selRow.Cells(0).Value
                    UserDef.Rows(_Idx + 2).Cells(1).Value = _selRow.Cells(1).Value
                    UserDef.Rows(_Idx + 2).Cells(2).Value = _selRow.Cells(2).Value
                    UserDef.Rows(_Idx + 2).Cells(3).Value = _selRow.Cells(3).Value
                    ' The key, default and required columns move with the field as well.
                    UserDef.Rows(_Idx + 2).Cells(4).Value = _selRow.Cells(4).Value
                    UserDef.Rows(_Idx + 2).Cells(5).Value = _selRow.Cells(5).Value
                    UserDef.Rows(_Idx + 2).Cells(6).Value = _selRow.Cells(6).Value
                    UserDef.Rows(_Idx + 2).Cells(0).Style.BackColor = Color.White
                    UserDef.Rows(_Idx + 2).Cells(1).Style.BackColor = Color.White
                    UserDef.Rows(_Idx + 2).Cells(2).Style.BackColor = Color.White
                    UserDef.Rows(_Idx + 2).Cells(3).Style.BackColor = Color.White
                    ' Group rows are shaded LightGreen, as in EditFieldRow, so the copy keeps the
                    ' shading its type calls for.
                    If .Cells(2).Value.ToString.ToLower = "group" Then
                        UserDef.Rows(_Idx + 2).Cells(0).Style.BackColor = Color.LightGreen
                        UserDef.Rows(_Idx + 2).Cells(1).Style.BackColor = Color.LightGreen
                        UserDef.Rows(_Idx + 2).Cells(2).Style.BackColor = Color.LightGreen
                        UserDef.Rows(_Idx + 2).Cells(3).Style.BackColor = Color.LightGreen
                    End If
                End With
                UserDef.Rows.RemoveAt(_Idx)
                UserDef.Rows(_Idx + 1).Selected = True
                UserDef.CurrentCell = UserDef.Rows(_Idx + 1).Cells(0)
            End If
            ' After a move, adding, deleting, copying and switching forms are disabled, and Cancel
            ' is enabled.
            butAdd.Enabled = False
            butDelete.Enabled = False
            butCopy.Enabled = False
            lsvForms.Enabled = False
            butCancel.Enabled = True
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Opens frmEditField on one grid row, loading the row's cells into it. If the user confirms,
    ''' the dialog's values are written back and the row's shading is reset.
    ''' </summary>
    Private Sub EditFieldRow(ByVal argRow As Integer)
        Dim dlg As frmEditField = Nothing
        Try
            dlg = New frmEditField
            Dim _row As DataGridViewRow = UserDef.Rows(argRow)
            ' The active form entity is read from m_ActiveItem.Tag; its InUse state decides below
            ' which fields stay editable.
            Dim goForm As GeoSyncGo.GoFormEntity = m_ActiveItem.Tag
            dlg.cboType.Text = "Text"
            If _row.Cells(2).Value Is Nothing = False Then dlg.cboType.Text = _row.Cells(2).Value
            If _row.Cells(0).Value Is Nothing = False Then dlg.txtName.Text = _row.Cells(0).Value
            If _row.Cells(1).Value Is Nothing = False Then dlg.txtPrompt.Text = _row.Cells(1).Value

            ' DBNull cells are replaced in the grid itself before loading: an empty default, and
            ' "No" for the required flag.
            If _row.Cells(5).Value Is Nothing = False Then
                If IsDBNull(_row.Cells(5).Value) = True Then
                    _row.Cells(5).Value = ""
                End If
                dlg.txtDefault.Text = _row.Cells(5).Value
            End If
            If _row.Cells(6).Value Is Nothing = False Then
                If IsDBNull(_row.Cells(6).Value) = True Then
                    _row.Cells(6).Value = "No"
                End If
                ' "yes" ticks CheckBox2 and "readonly" ticks CheckBox1, while "no" leaves both
                ' clear; any other text is ignored.
                Select Case _row.Cells(6).Value.ToString.ToLower
                    Case "yes"
                        dlg.CheckBox2.Checked = True
                    Case "no"
                    Case "readonly"
                        dlg.CheckBox1.Checked = True
                End Select
            End If

            Dim _longlist As String = ""
            Dim objValues As String()
            If _row.Cells(3).Value Is Nothing = False Then
                objValues = _row.Cells(3).Value.ToString.Split(",")
                _longlist = _row.Cells(3).Value.ToString
            Else
                objValues = _longlist.Split(",")
            End If


            ' This exact stored list, in any case, is shown as the preset type "List - Yes,No,NA"
            ' instead of being split into list items.
            If _longlist.ToLower = "na;na,yes;yes,no;no" Then
                dlg.cboType.Text = "List - Yes,No,NA"
            Else
                _longlist = ""
                ' Every other list is split on commas, and empty entries are dropped. For example,
                ' "A,B,,C" gives A, B and C.
                For Each _longlist In objValues
                    If _longlist <> "" Then dlg.ListBox1.Items.Add(_longlist)
                Next
            End If

            ' Once the form is in use, the field name is locked. A Date field also has its type
            ' locked.
            If goForm.InUse = GeoSyncGo.InUseTypes.InUse Then
                If dlg.cboType.Text.ToLower = "date" Then
                    dlg.txtName.Enabled = False
                    dlg.cboType.Enabled = False
                    dlg.Text = dlg.Text & " (In Use)"
                Else
                    dlg.txtName.Enabled = False
                    dlg.Text = dlg.Text & " (In Use)"
                End If
            End If

            dlg.ODBC = m_ODBC

            dlg.ShowDialog()
            If dlg.Cancel = False Then
                _row.Cells(0).Value = dlg.txtName.Text
                _row.Cells(1).Value = dlg.txtPrompt.Text
                _row.Cells(2).Value = dlg.cboType.Text
                ' Options are cleared first and rebuilt only for list types, so changing a field
                ' away from List drops its old options.
                _row.Cells(3).Value = ""
                _row.Cells(5).Value = dlg.txtDefault.Text
                If dlg.CheckBox2.Checked = True Then
                    _row.Cells(6).Value = "Yes"
                Else
                    If dlg.CheckBox1.Checked = True Then
                        _row.Cells(6).Value = "Readonly"
                    Else
                        _row.Cells(6).Value = "No"
                    End If
                End If
                _longlist = ""
                ' The two list types exclude each other, and _longlist is reset just above, so
                ' each one joins the list-box items from empty. The trailing comma is then
                ' trimmed.
                If dlg.cboType.Text.ToLower = "list" Then
                    'Save user list options
                    For Each obj As String In dlg.ListBox1.Items
                        If obj <> "" Then _longlist = _longlist & obj & ","
                    Next
                    _longlist = _longlist.TrimEnd(",")
                    _row.Cells(3).Value = _longlist
                End If

                If dlg.cboType.Text.ToLower = "list - yes,no,na" Then
                    ' The preset type is stored as a plain "List" whose options are the dialog's
                    ' items, so on reopening it is recognised again only if those items match the
                    ' preset string exactly.
                    _row.Cells(2).Value = "List"
                    For Each obj As String In dlg.ListBox1.Items
                        If obj <> "" Then _longlist = _longlist & obj & ","
                    Next
                    _longlist = _longlist.TrimEnd(",")
                    _row.Cells(3).Value = _longlist
                End If
                _row.Cells(0).Style.BackColor = Color.White
                _row.Cells(1).Style.BackColor = Color.White
                _row.Cells(2).Style.BackColor = Color.White
                _row.Cells(3).Style.BackColor = Color.White
                If dlg.cboType.Text.ToLower = "group" Then
                    _row.Cells(0).Style.BackColor = Color.LightGreen
                    _row.Cells(1).Style.BackColor = Color.LightGreen
                    _row.Cells(2).Style.BackColor = Color.LightGreen
                    _row.Cells(3).Style.BackColor = Color.LightGreen
                End If
            End If
            dlg.Dispose()
            dlg = Nothing
        Catch ex As Exception
            ' The dialog is disposed on the error path too before the message is shown.
            If dlg IsNot Nothing Then dlg.Dispose()
            MessageBox.Show(ex.Message)

        End Try
    End Sub
    ''' <summary>
    ''' A double-click on a cell or on a row header opens the same editor for that row.
    ''' </summary>
    Private Sub UserDef_CellMouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles UserDef.CellMouseDoubleClick
        EditFieldRow(e.RowIndex)
    End Sub
    Private Sub UserDef_RowHeaderMouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles UserDef.RowHeaderMouseDoubleClick
        EditFieldRow(e.RowIndex)
    End Sub
    ''' <summary>
    ''' Deletes the selected field row. The first row is protected here just as it is in the move
    ''' handler.
    ''' </summary>
    Private Sub butDeleteField_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDeleteField.Click

        Try
            If UserDef.SelectedRows.Count > 0 Then
                If UserDef.SelectedRows(0).Index > 0 Then
                    UserDef.Rows.Remove(UserDef.SelectedRows(0))
                    butAdd.Enabled = False
                    butDelete.Enabled = False
                    butCopy.Enabled = False
                    lsvForms.Enabled = False
                    butCancel.Enabled = True
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
#End Region
#Region "Reporting"
    ''' <summary>
    ''' When the second tab is selected, the report form m_Report is reset and its layout panel is
    ''' moved into this form's panLayout. The form itself is shown minimized and off the taskbar as
    ''' a preview.
    ''' </summary>
    Private Sub TabControl2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl2.SelectedIndexChanged
        Try
            If TabControl2.SelectedIndex = 1 Then
                'Close current report form, populate a new form
                m_Report.ClearForm()
                m_Report.ShowInTaskbar = False
                m_Report.WindowState = FormWindowState.Minimized
                m_Report.panLayout.Parent = panLayout
                m_Report.Show()
                m_Report.IsPreview = True
                With m_Report
                    Dim _tabcnt As Integer = 0
                    Dim _TabCount As Integer = 0
                    _TabCount = .TabControl2.TabPages.Count
                    ' Only the last existing tab is kept. TableLayoutPanel1 moves onto it and it
                    ' becomes "header", and the loop below removes the remaining TabCount-1 tabs
                    ' from the front.
                    .TableLayoutPanel1.Parent = .TabControl2.TabPages(_TabCount - 1)
                    .TabControl2.TabPages(_TabCount - 1).Name = "header"
                    .TabControl2.TabPages(_TabCount - 1).Text = "Header"

                    For _tabcnt = 1 To _TabCount - 1
                        .TabControl2.TabPages.RemoveAt(0)
                    Next

                    .TabControl2.Visible = True
                    .TabControl2.Enabled = True

                    _tabcnt = 0
                    ' Each group row adds a tab keyed by its field name and captioned by its
                    ' prompt, tagged with the row's position in the grid. The first header row
                    ' tags the header tab and stops the walk, so rows after it add no tabs. For
                    ' example, the rows Group A, Text x, Group B, Header give tab A tag 0, B tag 2
                    ' and header tag 3.
                    For Each _row As DataGridViewRow In UserDef.Rows
                        Dim _row3 As String = _row.Cells(2).Value.ToString.ToLower
                        If _row3 = "group" Then
                            .TabControl2.TabPages.Add(_row.Cells(0).Value, _row.Cells(1).Value)
                            .TabControl2.TabPages.Item(_row.Cells(0).Value).tag = _tabcnt
                        Else
                            If _row3 = "header" Then
                                .TabControl2.TabPages("header").Tag = _tabcnt
                                Exit For
                            End If
                        End If
                        _tabcnt = _tabcnt + 1
                    Next
                End With
            End If
        Catch ex As Exception

        End Try
    End Sub
#End Region
End Class
