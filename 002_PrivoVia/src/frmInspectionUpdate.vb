' Lets a user step through unprocessed rows of a source table and decide, record by record,
' whether each one is accepted into a linked target table, rejected, or handled by hand.
' butGetProcesses_Click loads the active process definitions into m_DSP. Choosing one in
' cboProcesses fills the from/to table boxes and the XY flag, then calls BuildUpdateList, which
' fills parallel lists of muid_g ids and action labels. Next/Previous move m_UpdateListCount
' through those lists, restore the stored action's radio button and call FillUpdateGrid to show
' target values beside source values. ProcessUpdateList then sends each chosen action to
' clsAutoProcess and rebuilds the list.
Imports System.Data.OleDb
Public Class frmInspectionUpdate
    ''' <summary>
    ''' Process definitions; row order matches the cboProcesses items, which the selection handler
    ''' relies on to map an index to a row.
    ''' </summary>
    Private m_DSP As DataSet = Nothing
    ''' <summary>
    ''' Connection string used for every lookup and update; empty until butGetProcesses_Click sets
    ''' it.
    ''' </summary>
    Private m_UpdateCS As String = ""
    ''' <summary>
    ''' muid_g ids in query order; index i lines up with m_UpdateListAction(i) and with row i of
    ''' m_DSUpdateSource.
    ''' </summary>
    Private m_UpdateList As New List(Of String)
    ''' <summary>
    ''' One action label per id, starting as "Nothing" and replaced by the caption of the radio
    ''' button the user checks.
    ''' </summary>
    Private m_UpdateListAction As New List(Of String)
    Private m_UpdateListFields As New List(Of String)
    ''' <summary>
    ''' Zero-based index of the record on screen; -1 means no record has been shown yet.
    ''' </summary>
    Private m_UpdateListCount As Integer = -1
    ''' <summary>
    ''' Dataset the list was built from; ProcessUpdateList reads its rows by the same index as
    ''' m_UpdateList.
    ''' </summary>
    Private m_DSUpdateSource As DataSet = Nothing
    ''' <summary>
    ''' Taken from the selected process's xyupdate column and passed to clsAutoProcess.XYGPS.
    ''' </summary>
    Private m_XYUpdate As Boolean = False
    ''' <summary>
    ''' Builds the initial update list for the process. allows user to step through each record.
    ''' Sets the list of ids in the m_UpdateList collection, this is used for reference later
    ''' </summary>
    Private Sub BuildUpdateList(ByVal argTable As String)
        Try
            ' All navigation state is reset before querying, so an empty result leaves the form at
            ' "0 of 0" with Next and Previous disabled.
            m_DSUpdateSource = Nothing
            m_UpdateList.Clear()
            m_UpdateListAction.Clear()
            ' -1 so the first Next click advances to index 0.
            m_UpdateListCount = -1
            butNext.Enabled = False
            butPrevious.Enabled = False
            DataGridView1.DataSource = Nothing
            lblRecordType.Visible = False
            butEditFrom.Enabled = False
            butEditTo.Enabled = False
            cboOverride.SelectedIndex = 0
            ' With the index at -1, the resulting CheckedChanged event stores no action.
            RadioButton1.Checked = True
            ' Only rows with flagprocess = 0 are listed, so a rebuild picks up just the rows still
            ' waiting.
            Dim ODBCSqlstatement As String = "select * from " & argTable & " where flagprocess = 0"

            Dim ds As DataSet = modGeoSyncGo.modGetOdbcDataSet(m_UpdateCS, ODBCSqlstatement, argTable, "")
            If ds IsNot Nothing Then
                m_DSUpdateSource = ds
                Dim dt As DataTable = ds.Tables(0)
                For Each dr As DataRow In dt.Rows
                    ' Each id gets a "Nothing" action at the same moment, keeping both lists the
                    ' same length.
                    m_UpdateList.Add(dr("muid_g"))
                    m_UpdateListAction.Add("Nothing")
                Next
            End If
            ' The counter reads "0 of N" until the first Next click.
            lblRecords.Text = "0 of " & m_UpdateList.Count.ToString
            If m_UpdateList.Count > 0 Then
                butNext.Enabled = True
            End If

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' The combo holds only process names, so the matching m_DSP row is found by counting rows up
    ''' to the selected index.
    ''' </summary>
    Private Sub cboProcesses_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboProcesses.SelectedIndexChanged
        Try
            TextBox1.Text = ""
            TextBox2.Text = ""
            ' Cleared first so a process without an xyupdate column, or with a null or other
            ' value, leaves the flag off.
            m_XYUpdate = False
            If m_DSP IsNot Nothing Then
                If cboProcesses.SelectedIndex >= 0 Then
                    Dim dt As DataTable = m_DSP.Tables(0)
                    Dim i As Integer = 0
                    For Each dr As DataRow In dt.Rows
                        If i = cboProcesses.SelectedIndex Then
                            TextBox1.Text = dr("fromtable")
                            TextBox2.Text = dr("totable")
                            If DataTableColumnExists(dt, "xyupdate") Then
                                ' AndAlso keeps the comparison off DBNull; xyupdate = 1 turns the
                                ' flag on, 0 or null leaves it off.
                                If Not IsDBNull(dr("xyupdate")) AndAlso dr("xyupdate") = 1 Then
                                    m_XYUpdate = True
                                End If
                            End If
                            ' Choosing a process rebuilds the update list straight away from its
                            ' fromtable.
                            BuildUpdateList(TextBox1.Text)
                            Exit For
                        End If
                        i += 1
                    Next
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Clears the process list and connection state, then reloads the active process definitions.
    ''' </summary>
    Private Sub butGetProcesses_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butGetProcesses.Click
        ShowWaitCursor(True)
        cboProcesses.Items.Clear()
        cboProcesses.Text = ""
        TextBox1.Text = ""
        TextBox2.Text = ""
        m_UpdateCS = ""
        RadioButton1.Checked = True
        m_DSP = Nothing
        Dim frm As New frmODBC
        Try

            Dim sCS As String = ""
            Dim dtProcess As DataTable = Nothing
            Dim drsp As DataRow = Nothing
            Dim strSql As String = ""
            Dim strUserID As String = ""
            Dim strPwd As String = ""
            Dim dsConnection As DataSet = Nothing
            frm.ComboBox2.Items.Clear()
            frm.ComboBox2.Items.Add("User")
            For Each clcn As ODBCConnection In g_ODBCList
                frm.ComboBox2.Items.Add(clcn.Name)
            Next

            frm.ComboBox2.SelectedIndex = 0
            Dim rslt As Boolean = True
            If rslt = True Then
                With frm
                    sCS = "DSN=GsGoCMCloud"
                    ' Stored so every later query and update on this form goes through the same
                    ' connection.
                    m_UpdateCS = sCS

                    ' Only process rows with processactive = 1 are offered.
                    dsConnection = modGeoSyncGo.modGetOdbcDataSet(sCS, "select * from gsgoupdateprocesses where processactive = 1", "gsgoupdateprocesses", "")

                    If dsConnection IsNot Nothing Then
                        m_DSP = dsConnection
                        dtProcess = dsConnection.Tables(0)
                        For Each drsp In dtProcess.Rows
                            cboProcesses.Items.Add(drsp("processname"))
                        Next
                        If cboProcesses.Items.Count > 0 Then
                            ' Going from no selection to index 0 raises SelectedIndexChanged,
                            ' which fills the table boxes and builds the first process's list.
                            cboProcesses.SelectedIndex = 0
                        End If
                    End If
                End With
            End If

        Catch ex As Exception

        End Try
        ' The helper form is disposed after the Try block, so it is released whether or not the
        ' query succeeds.
        frm.Dispose()
        frm = Nothing
        ShowWaitCursor(False)

    End Sub

    Private Sub butNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butNext.Click
        ' Editing and update buttons stay disabled unless the index actually moves.
        butUpdateProcess.Enabled = False
        butEditFrom.Enabled = False
        butEditTo.Enabled = False
        ' Advances unless already on the last record; with 3 records and index -1, a click moves
        ' to 0 and shows "1 of 3".
        If m_UpdateListCount <> m_UpdateList.Count - 1 Then
            m_UpdateListCount += 1
            lblRecords.Text = (m_UpdateListCount + 1).ToString & " of " & m_UpdateList.Count.ToString
            Dim actionLabel As String = m_UpdateListAction(m_UpdateListCount)
            ' The index is advanced before a radio button is checked, so the CheckedChanged
            ' handler writes the label back to the new record, not the previous one.
            Select Case actionLabel
                Case "Nothing"
                    RadioButton1.Checked = True
                Case "Reject", "Rejected"
                    RadioButton4.Checked = True
                Case "Accept", "Accepted"
                    RadioButton5.Checked = True
                Case "Manual"
                    RadioButton6.Checked = True
            End Select
            butUpdateProcess.Enabled = True
            butEditFrom.Enabled = True
            butEditTo.Enabled = True
        End If
        ' Any shown record allows stepping back; butPrevious_Click disables Previous again at
        ' index 0.
        If m_UpdateListCount >= 0 Then
            butPrevious.Enabled = True
        End If
        If m_UpdateListCount = m_UpdateList.Count - 1 Then
            butNext.Enabled = False
        End If
        ' The grid is refilled even when the index did not move.
        FillUpdateGrid(m_UpdateListCount, TextBox1.Text, TextBox2.Text)

    End Sub

    Private Sub butPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butPrevious.Click
        butUpdateProcess.Enabled = False
        butEditFrom.Enabled = False
        butEditTo.Enabled = False
        ' Index 0 is the lower bound; there Previous is disabled and Next re-enabled.
        If m_UpdateListCount <> 0 Then
            m_UpdateListCount -= 1
            lblRecords.Text = (m_UpdateListCount + 1).ToString & " of " & m_UpdateList.Count.ToString

            ' As in butNext_Click, the index changes before the radio button is set, so the
            ' restored label lands on the current record.
            Dim actionLabel As String = m_UpdateListAction(m_UpdateListCount)
            Select Case actionLabel
                Case "Nothing"
                    RadioButton1.Checked = True
                Case "Reject", "Rejected"
                    RadioButton4.Checked = True
                Case "Accept", "Accepted"
                    RadioButton5.Checked = True
                Case "Manual"
                    RadioButton6.Checked = True
            End Select
            butUpdateProcess.Enabled = True
            butEditFrom.Enabled = True
            butEditTo.Enabled = True
        End If
        If m_UpdateListCount = 0 Then
            butNext.Enabled = True
            butPrevious.Enabled = False
        End If
        If m_UpdateListCount = m_UpdateList.Count - 1 Then
            butNext.Enabled = False
        End If
        FillUpdateGrid(m_UpdateListCount, TextBox1.Text, TextBox2.Text)

    End Sub
    ''' <summary>
    ''' Builds a Fields/To/From table: the source row is found by its muid_g, then the target row by
    ''' the source's linkid.
    ''' </summary>
    Private Sub FillUpdateGrid(ByVal argListIndex As Integer, ByVal fromTable As String, ByVal toTable As String)
        Dim ds As DataSet = New DataSet
        Dim dtg As DataTable = ds.Tables.Add("List")
        dtg.Columns.Add("Fields")
        dtg.Columns.Add("To")
        dtg.Columns.Add("From")
        Try
            ' An index outside the list throws into the Catch, and the grid is bound with headers
            ' but no rows.
            Dim uuid As String = m_UpdateList(argListIndex)
            Dim linkid As String = ""
            ' Single quotes in the id are doubled so the value stays inside the SQL string
            ' literal.
            Dim ds1 As DataSet = modGeoSyncGo.modGetOdbcDataSet(m_UpdateCS, "select * from " & fromTable & " where muid_g = '" & uuid.Replace("'", "''") & "'", fromTable, "")
            If ds1 IsNot Nothing Then
                If ds1.Tables(0).Rows.Count <> 0 Then

                    Dim drFrom As DataRow = ds1.Tables(0).Rows(0)
                    linkid = ""
                    If Not IsDBNull(drFrom("linkid")) Then
                        linkid = drFrom("linkid")
                    End If
                    Dim ds2 As DataSet = modGeoSyncGo.modGetOdbcDataSet(m_UpdateCS, "select * from " & toTable & " where muid_g = '" & linkid.Replace("'", "''") & "'", toTable, "")
                    If ds2 IsNot Nothing Then
                        Dim drTo As DataRow
                        ' With no linked target row, a blank row is added to the fetched table so
                        ' every target column still gets a grid line, each To cell reading
                        ' "<empty>".
                        If ds2.Tables(0).Rows.Count = 0 Then
                            drTo = ds2.Tables(0).Rows.Add
                            lblRecordType.Text = "New Feature or New Record"
                            lblRecordType.BackColor = Color.LightCyan
                            lblRecordType.Visible = True
                        Else
                            drTo = ds2.Tables(0).Rows(0)
                            lblRecordType.Text = "Linked Record"
                            lblRecordType.BackColor = Color.LightYellow
                            lblRecordType.Visible = True

                        End If
                        Dim ColName As String = ""
                        Dim drNew As DataRow
                        ' Rows come from the target's columns, so source-only columns are not
                        ' shown.
                        For i = 0 To drTo.Table.Columns.Count - 1
                            ColName = drTo.Table.Columns(i).Caption.ToLower
                            Select Case ColName.ToLower
                                ' Key and link columns are left out of the comparison.
                                Case "muid_g", "linkid", "formid"
                                Case Else
                                    drNew = dtg.Rows.Add
                                    drNew(0) = drTo.Table.Columns(i).Caption
                                    drNew(1) = "<empty>"
                                    If Not IsDBNull(drTo(i)) Then
                                        drNew(1) = drTo(i).ToString
                                    End If
                                    ' For gsid only the target value is shown; its From cell stays
                                    ' blank.
                                    If Not drTo.Table.Columns(i).Caption.ToLower = "gsid" Then
                                        ' A From value is filled only when the source has a column
                                        ' with the same caption.
                                        If DataTableColumnExists(drFrom.Table, drTo.Table.Columns(i).Caption) Then
                                            If Not IsDBNull(drFrom(drTo.Table.Columns(i).Caption)) Then
                                                drNew(2) = drFrom(drTo.Table.Columns(i).Caption).ToString
                                            Else
                                                drNew(2).ToString()
                                            End If
                                        End If
                                    End If

                            End Select
                        Next

                    End If
                End If
            End If

        Catch ex As Exception

        End Try
        ' Bound outside the Try, so the grid is replaced even when a lookup fails.
        DataGridView1.DataSource = dtg

    End Sub
    Private Sub butRefreshUpdateList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butRefreshUpdateList.Click
        ' Rebuilding resets every chosen action to "Nothing" and the index to -1.
        BuildUpdateList(TextBox1.Text)
    End Sub

    ''' <summary>
    ''' Runs for both the button being cleared and the one being checked; only the checked one
    ''' changes anything.
    ''' </summary>
    Private Sub RadioButtonChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged, RadioButton4.CheckedChanged, RadioButton5.CheckedChanged, RadioButton6.CheckedChanged
        Dim ctlr As RadioButton = DirectCast(sender, RadioButton)
        ' butUpdateSelected is enabled only while the Manual button is the checked one.
        butUpdateSelected.Enabled = False
        If ctlr.Checked = True Then
            If m_UpdateListCount <> -1 Then
                ' The caption itself is stored, so captions must match the labels
                ' ProcessUpdateList tests in lower case, such as "accept", "reject" and "manual".
                m_UpdateListAction(m_UpdateListCount) = sender.text
            Else
                ' With no record shown, any choice snaps back to RadioButton1, so no action is
                ' stored.
                RadioButton1.Checked = True
            End If
            If sender.text = "Manual" Then
                butUpdateSelected.Enabled = True
            End If
        End If

    End Sub

    Private Sub cboAction_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub butUpdateProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butUpdateProcess.Click
        ProcessUpdateList()

    End Sub
    ''' <summary>
    ''' Every listed record is handled in list order, with the override applied before each
    ''' dispatch.
    ''' </summary>
    Private Sub ProcessUpdateList()
        ShowWorkingGo(True, "Processing update list...")
        Try
            Dim ap As New clsAutoProcess
            ap.XYGPS = m_XYUpdate

            Dim action As String
            ' If no list has been built this throws into the outer Catch, and no record is
            ' processed before the rebuild.
            Dim dtu As DataTable = m_DSUpdateSource.Tables(0)
            Dim failedCount As Integer = 0
            For i = 0 To m_UpdateList.Count - 1
                action = m_UpdateListAction(i)
                ' An override replaces every stored action; "Reject All" turns a "Nothing" record
                ' into "reject", while "Normal" keeps each record's own choice.
                Select Case cboOverride.Text
                    Case "Normal"
                    Case "Reject All"
                        action = "reject"
                    Case "Accept All"
                        action = "accept"
                End Select
                Dim uuid As String = m_UpdateList(i)
                Try
                ' Row i of the source dataset matches m_UpdateList(i) because both came from the
                ' same query; it stays in use if the re-read below finds nothing.
                Dim dr As DataRow = dtu.Rows(i)
                ' The row is read again so changes saved since the list was built are used.
                If action.ToLower <> "nothing" Then
                    Dim dsRow As DataSet = modGeoSyncGo.modGetOdbcDataSet(m_UpdateCS, "select * from " & TextBox1.Text & " where muid_g = '" & uuid.Replace("'", "''") & "'", TextBox1.Text, "")
                    If dsRow IsNot Nothing AndAlso dsRow.Tables.Count > 0 AndAlso dsRow.Tables(0).Rows.Count > 0 Then
                        dr = dsRow.Tables(0).Rows(0)
                    End If
                End If

                Dim linkid As String = ""
                If Not IsDBNull(dr("linkid")) Then
                    linkid = dr("linkid")
                End If
                Dim result As String = ""
                Select Case action.ToLower
                    Case "nothing"
                    Case "accept", "accepted"
                        ' Accept writes the source row into the target row matched by linkid, then
                        ' flags the source row with the action and UpdateTable's return value.
                        result = ap.UpdateTable(GetConnectionString(m_UpdateCS), TextBox2.Text, "muid_g = '" & linkid.Replace("'", "''") & "'", dr, "")
                        ap.UpdateFlagProcess(GetConnectionString(m_UpdateCS), TextBox1.Text, "muid_g = '" & uuid.Replace("'", "''") & "'", action, result)
                    Case "manual"
                        ' Manual records were already pushed field by field through
                        ' butUpdateSelected, so only the source row is flagged, as "accept" with
                        ' no result.
                        ap.UpdateFlagProcess(GetConnectionString(m_UpdateCS), TextBox1.Text, "muid_g = '" & uuid.Replace("'", "''") & "'", "accept", "")
                    Case "reject", "rejected"
                        ' Reject only flags the source row; the target table is not touched.
                        ap.UpdateFlagProcess(GetConnectionString(m_UpdateCS), TextBox1.Text, "muid_g = '" & uuid.Replace("'", "''") & "'", action, "")
                    Case "delete"
                        ' Delete is handled the same way here: only the source row is flagged.
                        ap.UpdateFlagProcess(GetConnectionString(m_UpdateCS), TextBox1.Text, "muid_g = '" & uuid.Replace("'", "''") & "'", action, "")
                End Select
                Catch exRow As Exception
                    ' The per-record Try lets the loop go on after a failure; failures are counted
                    ' and reported once at the end.
                    failedCount += 1
                End Try

            Next
            If failedCount > 0 Then
                MessageBox.Show(failedCount.ToString & " record(s) could not be processed.")
            End If
        Catch ex As Exception

        End Try

        ' Rebuilt afterwards so the list reflects the flags just written and every action starts
        ' over at "Nothing".
        BuildUpdateList(TextBox1.Text)
        ShowWorkingGo(False, "")

    End Sub

    ''' <summary>
    ''' Pushes the current source record to the target using the field named in the grid's selected
    ''' row.
    ''' </summary>
    Private Sub butUpdateSelected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butUpdateSelected.Click
        ShowWorkingGo(True, "Manual update...")
        Try
            Dim ap As New clsAutoProcess
            ap.XYGPS = m_XYUpdate

            ' The current source row is re-read by its muid_g; m_UpdateListCount must be a valid
            ' index, which holds only after Next or Previous.
            Dim dt As DataTable = modGeoSyncGo.modGetOdbcDataSet(m_UpdateCS, "select * from " & TextBox1.Text & " where muid_g = '" & m_UpdateList.Item(m_UpdateListCount).Replace("'", "''") & "'", TextBox1.Text, "").Tables(0)
            ' Only the iteration at m_UpdateListCount does any work, so exactly one record is
            ' updated.
            For i = 0 To m_UpdateList.Count - 1
                If i = m_UpdateListCount Then
                    Dim uuid_g As String = m_UpdateList(i)
                    Dim dr As DataRow = dt.Rows(0)
                    Dim linkid As String = ""
                    If Not IsDBNull(dr("linkid")) Then
                        linkid = dr("linkid")
                    End If
                    Dim newMuid As String = ""
                    ' The first grid column is "Fields", so this holds the selected row's column
                    ' caption, passed as UpdateTable's last argument.
                    Dim uuid As String = CType(DataGridView1.CurrentRow.Cells(0).Value, String)
                    Dim CurrentIndex As Integer = DataGridView1.CurrentRow.Index
                    newMuid = ap.UpdateTable(GetConnectionString(m_UpdateCS), TextBox2.Text, "muid_g = '" & linkid.Replace("'", "''") & "'", dr, uuid)
                    ' A non-blank return is saved as the source row's linkid, so FillUpdateGrid
                    ' can then find the target row it names.
                    If newMuid.Trim <> "" Then
                        Dim wf As New clsWorkFlows
                        wf.UpdateODBCTable(m_UpdateCS, TextBox1.Text, "update " & TextBox1.Text & " set linkid = '" & newMuid.Replace("'", "''") & "' where muid_g = '" & uuid_g.Replace("'", "''") & "'")
                    End If
                    FillUpdateGrid(i, TextBox1.Text, TextBox2.Text)
                    DataGridView1.Refresh()
                    ' The selection returns to the same grid row, so the user can carry on field
                    ' by field.
                    DataGridView1.CurrentCell = DataGridView1.Rows(CurrentIndex).Cells(0)

                End If

            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

        ShowWorkingGo(False, "")

    End Sub

    Private Sub butEditFrom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butEditFrom.Click
        ' The global edit flag is saved here and restored after the Try block, so it is put back
        ' even if the dialog fails.
        Dim oldEdit As Boolean = g_AllowODBCEdit
        Try
            Dim muid_g As String = ""
            Dim dgcx As DataGridViewColumn
            Dim dr As DataRow
            Dim dst As DataSet
            Dim dt As DataTable

            Dim table As String = TextBox1.Text
            Dim gsr As modGeoSyncGo.GsRelate

            ' butEditFrom is enabled only after Next or Previous has set a valid index.
            muid_g = m_UpdateList(m_UpdateListCount)

            If muid_g <> "" Then
                If table <> "" Then
                    gsr.CS = m_UpdateCS
                    gsr.MUIDG = muid_g
                    gsr.odbcEdit = -1
                    gsr.table = table
                    dst = modGeoSyncGo.modGetOdbcDataSet("dsn=gsgocmcloud", "select * from " & table & " where muid_g = '" & muid_g.Replace("'", "''") & "'", table, "")
                    dt = dst.Tables(0)
                    If dt.Rows.Count <> 0 Then
                        dr = dt.Rows(0)

                        Dim oFrm As New frmEditFeature

                        g_AllowODBCEdit = True
                        ' Editing is allowed just for this dialog; the flag is restored below.
                        oFrm.LoadRelate(gsr, dr)

                        oFrm.ShowDialog()
                        ' The comparison grid is reloaded only when the dialog reports that it
                        ' saved.
                        If oFrm.SaveGrid Then
                            FillUpdateGrid(m_UpdateListCount, TextBox1.Text, TextBox2.Text)
                            DataGridView1.Refresh()
                        End If
                        oFrm.Dispose()
                        oFrm = Nothing
                    End If
                End If
            End If

        Catch ex As Exception

        End Try
        g_AllowODBCEdit = oldEdit
    End Sub

    ''' <summary>
    ''' Works like butEditFrom_Click but opens the target row, reached through the source row's
    ''' linkid.
    ''' </summary>
    Private Sub butEditTo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butEditTo.Click
        Dim oldEdit As Boolean = g_AllowODBCEdit
        Try
            Dim muid_g As String = ""
            Dim dgcx As DataGridViewColumn
            Dim dr As DataRow
            Dim dst As DataSet
            Dim dt As DataTable

            Dim table As String = TextBox2.Text
            Dim gsr As modGeoSyncGo.GsRelate

            muid_g = m_UpdateList(m_UpdateListCount)
            Dim ds As DataSet = modGeoSyncGo.modGetOdbcDataSet(Me.m_UpdateCS, "Select * from " & TextBox1.Text & " where muid_g ='" & muid_g.Replace("'", "''") & "'", TextBox1.Text, "")
            ' The variable is reused: cleared, then set to the source's linkid, so a source row
            ' with no linkid opens no dialog.
            muid_g = ""
            If ds.Tables.Count > 0 Then
                If ds.Tables(0).Rows.Count > 0 Then
                    If Not IsDBNull(ds.Tables(0).Rows(0)("linkid")) Then
                        muid_g = ds.Tables(0).Rows(0)("linkid")
                    End If

                End If
            End If
            If muid_g <> "" Then
                If table <> "" Then
                    gsr.CS = m_UpdateCS
                    gsr.MUIDG = muid_g
                    gsr.odbcEdit = -1
                    gsr.table = table
                    dst = modGeoSyncGo.modGetOdbcDataSet("dsn=gsgocmcloud", "select * from " & table & " where muid_g = '" & muid_g.Replace("'", "''") & "'", table, "")
                    dt = dst.Tables(0)
                    If dt.Rows.Count <> 0 Then
                        dr = dt.Rows(0)

                        Dim oFrm As New frmEditFeature

                        g_AllowODBCEdit = True
                        oFrm.LoadRelate(gsr, dr)

                        oFrm.ShowDialog()
                        ' As in butEditFrom_Click, the grid is refreshed only after a save.
                        If oFrm.SaveGrid Then
                            FillUpdateGrid(m_UpdateListCount, TextBox1.Text, TextBox2.Text)
                            DataGridView1.Refresh()
                        End If
                        oFrm.Dispose()
                        oFrm = Nothing
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
        g_AllowODBCEdit = oldEdit
    End Sub

    Private Sub DataGridView1_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView1.SelectionChanged
    End Sub
End Class
