' Lets a user manage the workflows listed in the gsworkflows table: add and delete them, and edit
' the columns of each workflow's feature table and of its companion "<table>Inspection" table.
' SetODBC must run first, because it stores the connection every handler uses, fills the list, and
' sets m_IsOwner, which decides which editing controls are enabled. Selecting a workflow copies
' its DataRow into the text boxes and fills lsvFeature and lsvInsp. The column handlers then
' change both the lists and the database tables, matching items by their lower-case Name. Imports
' from MDB or DBF files, view creation, update-process settings, per-column field options and a
' password-guarded data clear use the same selected table name in txtWFTable.
Imports System.IO

Public Class frmWorkflows
    ''' <summary>
    ''' Set only by SetODBC. Its CS goes unchanged to the modGetOdbcDataSet calls, and through
    ''' GetConnectionString to the clsWorkFlows calls and the direct OdbcConnection in
    ''' Button4_Click.
    ''' </summary>
    Dim m_ODBC As ODBCConnection
    ''' <summary>
    ''' The order matters: the connection must be stored before FillWorkflows and TestUserRights use
    ''' it, and TestUserRights must finish before the Enabled lines below read m_IsOwner.
    ''' </summary>
    Friend Sub SetODBC(ByVal argODBC As ODBCConnection)
        m_ODBC = argODBC
        'Fill workflows
        FillWorkflows()

        ' Test Owner rights
        TestUserRights()

        'User options
        butAddWF.Enabled = m_IsOwner
        ' Each of these controls follows m_IsOwner: the add and delete buttons, the column add,
        ' drop and copy buttons, view saving, the password box and the clear-data link. Update,
        ' import, reorder and field-option buttons are left as they are.
        butDeleteWF.Enabled = m_IsOwner
        Button3.Enabled = m_IsOwner
        Button11.Enabled = m_IsOwner
        Button10.Enabled = m_IsOwner
        Button2.Enabled = m_IsOwner
        butSaveViews.Enabled = m_IsOwner
        Button4.Enabled = m_IsOwner
        ' Clearing the box means a password typed during an earlier call cannot be reused to pass
        ' the check in LLClearData_Click.
        txtpwd.Text = ""
        txtpwd.Enabled = m_IsOwner
        LLClearData.Enabled = m_IsOwner
    End Sub
    ''' <summary>
    ''' Rebuilds ListView1 from gsworkflows and clears the detail boxes that belong to the old
    ''' selection, so it is safe to call after any add, update or delete.
    ''' </summary>
    Private Sub FillWorkflows()
        'fills list of available workflows
        Dim lsvItem As ListViewItem
        Me.ListView1.Items.Clear()
        txtWF.Text = ""
        txtWFDesc.Text = ""
        txtWFName.Text = ""
        txtWFTable.Text = ""
        ' The type combo is enabled again only when ListView1_SelectedIndexChanged loads a
        ' selected row.
        cboWfType.Enabled = False

        ' This call sits outside the Try. If it returns Nothing, the failure appears at
        ' ds.Tables(0) below, and the Catch reports it.
        Dim ds As DataSet = modGetOdbcDataSet(m_ODBC.CS, "Select * from gsworkflows", "wf", "")

        Try
            Dim myTable As DataTable = ds.Tables(0)
            Dim tempTable As DataTable = myTable.Copy
            For Each wf As DataRow In tempTable.Rows
                lsvItem = ListView1.Items.Add(wf("wfname"))
                ' The DataRow stored in Tag is the only source that ListView1_SelectedIndexChanged
                ' uses for wfdescription, wfname, wftable, gsid and wffeature.
                lsvItem.Tag = wf
                ' Image 0 marks an item that is not current. The selection handler sets image 1 on
                ' the current item and uses ListView1.Tag to reset it later.
                lsvItem.ImageIndex = 0
            Next
        Catch ex As Exception
            g_Form.ShowMessage2(False, "Could not connect to GsWorkflows.")
            Exit Sub
        End Try
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Me.Close()
    End Sub

    ''' <summary>
    ''' Adds a workflow whose name also serves as its table name, then refreshes the list.
    ''' </summary>
    Private Sub butAddWF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAddWF.Click

        Dim x As Integer = Me.Left + butAddWF.Left + 100
        Dim y As Integer = Me.Top + butAddWF.Top + 50
        ' The prompt is placed near the button. InputBox returns "" on Cancel, so Cancel and an
        ' empty entry both skip the add.
        Dim wfName As String = InputBox("Enter Workflow Name:", "GeoSync Go Workflows", "", x, y)
        If wfName <> "" Then
            Dim CWF As New clsWorkFlows
            ' Compared with the argument order in butUpdateWF_Click, the name is passed both as
            ' the workflow name and as the table. The description is empty and the type is
            ' "lyrPoint". For example, "Hydrants" gets table Hydrants, and its inspection table
            ' name becomes HydrantsInspection.
            CWF.UpdateWFTable(GetConnectionString(m_ODBC.CS), wfName, "", wfName, "", "lyrPoint", False)
            CWF.CreateWorkFlow(GetConnectionString(m_ODBC.CS), wfName, "lyrpoint")
            CWF = Nothing
            FillWorkflows()
        End If

    End Sub

    ''' <summary>
    ''' Deletes the workflow whose name is on the first selected item, passing the gsid that the
    ''' selection handler stored in txtWFTable.Tag.
    ''' </summary>
    Private Sub butDeleteWF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDeleteWF.Click

        If ListView1.SelectedItems.Count <> 0 Then
            Dim myName As String
            Dim myTable As Integer
            lsvFeature.Items.Clear()
            lsvInsp.Items.Clear()
            labFeature.Text = "Feature:"
            labInspection.Text = "Inspection:"

            myName = Me.ListView1.SelectedItems.Item(0).Text

            Dim CWF As New clsWorkFlows
            ' The Tag is Nothing when no row has been loaded. In that case -1 is passed, the same
            ' id TestUserRights uses when it deletes its test workflow.
            If Me.txtWFTable.Tag Is Nothing Then
                myTable = -1
            Else
                myTable = CInt(Me.txtWFTable.Tag)
            End If
            ' The column lists were already cleared above, and FillWorkflows then clears the text
            ' boxes, so no part of the form still shows the deleted workflow.
            CWF.DeleteWF(GetConnectionString(m_ODBC.CS), myName, myTable)

            FillWorkflows()
        End If
    End Sub

    ''' <summary>
    ''' Resets every detail field first, so clearing the selection leaves a blank form. It then
    ''' restores the icon of the previously highlighted item and loads the new selection, if there
    ''' is one.
    ''' </summary>
    Private Sub ListView1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged
        txtWFDesc.Text = ""
        txtWFName.Text = ""
        txtWFTable.Text = ""
        txtWFTable.Tag = Nothing
        txtWF.Text = ""
        lsvFeature.Items.Clear()
        lsvInsp.Items.Clear()
        labFeature.Text = "Feature:"
        labInspection.Text = "Inspection:"
        cboWfType.Enabled = False

        ' ListView1.Tag remembers which item got image 1. Any error while resetting that item is
        ' ignored, and the Tag is cleared only when the reset succeeds.
        If Not ListView1.Tag Is Nothing Then
            Try
                Dim lsvItem As ListViewItem = Me.ListView1.Tag
                lsvItem.ImageIndex = 0
                Me.ListView1.Tag = Nothing
            Catch ex As Exception
            End Try
        End If
        ' Only the first selected item is loaded, even when several are selected.
        If Me.ListView1.SelectedItems.Count <> 0 Then
            Dim wfRow As DataRow
            wfRow = ListView1.SelectedItems.Item(0).Tag
            txtWFDesc.Text = wfRow("wfdescription")
            txtWFName.Text = wfRow("wfname")
            txtWFTable.Text = wfRow("wftable")
            ' gsid is kept in the Tag, not shown. butDeleteWF_Click and
            ' llAddEditUpdateProcess_LinkClicked read it from here.
            txtWFTable.Tag = wfRow("gsid")
            cboWfType.Text = wfRow("wffeature")
            Me.ListView1.Tag = Me.ListView1.SelectedItems.Item(0)
            Me.ListView1.SelectedItems.Item(0).ImageIndex = 1
            cboWfType.Enabled = True
            labFeature.Text = "Feature: " & txtWFTable.Text
            ' Example: a wftable of "Hydrants" gives "Feature: Hydrants" and "Inspection:
            ' HydrantsInspection".
            labInspection.Text = "Inspection: " & txtWFTable.Text & "Inspection"

            txtWF.Text = txtWFName.Text
            'Get the columns from the workflow
            Call GetColumns(txtWFTable.Text, Me.lsvFeature)
            ' The inspection columns come from the table name plus "Inspection". This is the same
            ' suffix used by Button4, Button11, Button10 and the update-process link.
            Call GetColumns(txtWFTable.Text & "Inspection", Me.lsvInsp)
        End If
    End Sub
    ''' <summary>
    ''' Fills lsv in two passes. User columns of the view "vw"+argVw are listed checked. User
    ''' columns that exist only in the base table argVw are then added unchecked. A checked item
    ''' therefore means the column is in the view now, and butSaveViews rebuilds the view from the
    ''' checked items. Any exception ends the fill silently and keeps the items added so far.
    ''' </summary>
    Private Sub GetColumns(ByVal argVw As String, ByVal lsv As ListView)
        Try
            Dim names As New List(Of String)
            ' Example: argVw "Hydrants" reads the schema of vwHydrants. The second pass reads
            ' Hydrants itself.
            Dim ds As DataSet = modGetOdbcDataSetSchema(m_ODBC.CS, "Select * from vw" & argVw, argVw, "")
            Dim lsvItem As ListViewItem

            If Not ds Is Nothing Then
                For i As Integer = 0 To ds.Tables(0).Columns.Count - 1
                    ' names collects every view column, including non-user columns, in lower case,
                    ' so the second-pass test ignores case.
                    names.Add(ds.Tables(0).Columns(i).Caption.ToLower)
                Next
            End If

            Dim CWF As New clsWorkFlows
            For Each col As DataColumn In ds.Tables(0).Columns
                'Add user columns only
                If CWF.IsUserColumn(col.Caption) = True Then
                    ' The Name is the lower-case key the add, copy and import handlers look up.
                    lsvItem = lsv.Items.Add(col.Caption)
                    lsvItem.Name = col.Caption.ToLower

                    lsvItem.Checked = True
                    ' String columns show "String" with MaxLength as the width. Other columns show
                    ' the .NET type name, such as Int32, Double or DateTime, with a blank width.
                    ' butSaveViews and Button4 compare these names in lower case.
                    Select Case col.DataType.Name.ToLower
                        Case "string"
                            lsvItem.SubItems.Add("String")
                            lsvItem.SubItems.Add(col.MaxLength.ToString)
                        Case Else
                            lsvItem.SubItems.Add(col.DataType.Name)
                            lsvItem.SubItems.Add("")
                    End Select

                End If
            Next

            ' Second pass over the base table. It only adds columns the view lacks, so no column
            ' appears twice.
            ds = modGetOdbcDataSetSchema(m_ODBC.CS, "Select * from " & argVw, argVw, "")
            For Each col As DataColumn In ds.Tables(0).Columns
                'Add user columns only
                If CWF.IsUserColumn(col.Caption) = True Then
                    ' Example: the view has ID and Status, and the table has ID, Status and Notes.
                    ' Only Notes is added, unchecked.
                    If names.IndexOf(col.Caption.ToLower) < 0 Then
                        lsvItem = lsv.Items.Add(col.Caption)
                        lsvItem.Name = col.Caption.ToLower
                        lsvItem.Checked = False
                        Select Case col.DataType.Name.ToLower
                            Case "string"
                                lsvItem.SubItems.Add("String")
                                lsvItem.SubItems.Add(col.MaxLength.ToString)
                            Case Else
                                lsvItem.SubItems.Add(col.DataType.Name)
                                lsvItem.SubItems.Add("")
                        End Select
                    End If
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Writes the edited name, description, table and type of the selected workflow, then reloads
    ''' the list. The reload clears the detail boxes.
    ''' </summary>
    Private Sub butUpdateWF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butUpdateWF.Click

        If Me.ListView1.SelectedItems.Count = 0 Then Exit Sub
        Dim cwf As New clsWorkFlows
        cwf.UpdateWFTable(GetConnectionString(m_ODBC.CS), txtWFName.Text, txtWFDesc.Text, txtWFTable.Text, "", cboWfType.Text, False)
        FillWorkflows()
        cwf = Nothing
    End Sub

    ''' <summary>
    ''' Builds a bracketed, comma-separated column list from the checked feature items, then one
    ''' from the checked inspection items, and passes each to CreateViews. Only string, int32 or
    ''' integer, double and datetime items are included. The items are taken in list order, so
    ''' Button5 to Button8 control the column order.
    ''' </summary>
    Private Sub butSaveViews_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSaveViews.Click
        Dim myColumns As String = ""
        Dim cwf As New clsWorkFlows

        ' Example: checked items ID (Int32), Notes (String) and Shape (Byte[]) give
        ' "[ID],[Notes],". Shape is skipped, and the trailing comma is passed on as is.
        For Each lsv As ListViewItem In lsvFeature.CheckedItems
            Select Case lsv.SubItems.Item(1).Text.ToLower
                Case "string"
                    myColumns = myColumns & "[" & lsv.Text & "],"
                Case "int32", "integer"
                    myColumns = myColumns & "[" & lsv.Text & "],"

                Case "double"
                    myColumns = myColumns & "[" & lsv.Text & "],"
                Case "datetime"
                    myColumns = myColumns & "[" & lsv.Text & "],"
            End Select

        Next
        'Creates the views
        cwf.CreateViews(GetConnectionString(m_ODBC.CS), txtWFTable.Text, myColumns, "Feature", cboWfType.Text)

        ' The inspection list is built from scratch. The inspection views get "Inspection" as
        ' their kind and an empty type, not cboWfType.Text.
        myColumns = ""
        For Each lsv As ListViewItem In lsvInsp.CheckedItems
            Select Case lsv.SubItems.Item(1).Text.ToLower
                Case "string"
                    myColumns = myColumns & "[" & lsv.Text & "],"
                Case "int32", "integer"
                    myColumns = myColumns & "[" & lsv.Text & "],"

                Case "double"
                    myColumns = myColumns & "[" & lsv.Text & "],"
                Case "datetime"
                    myColumns = myColumns & "[" & lsv.Text & "],"
            End Select

        Next

        'Creates the views
        cwf.CreateViews(GetConnectionString(m_ODBC.CS), txtWFTable.Text & "Inspection", myColumns, "Inspection", "")
    End Sub

    ''' <summary>
    ''' Adds a user column to the feature list and to the workflow's feature table, using the name,
    ''' type and width entered in frmAddColumn.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        'Add column
        Dim frmAddColumn As New frmAddColumn
        frmAddColumn.ShowDialog()
        If Not frmAddColumn.Cancel Then
            Dim colName As String = frmAddColumn.txtColname.Text
            ' Spaces, commas and hyphens are removed. For example, "Pipe-Size 2" becomes
            ' "PipeSize2".
            colName = colName.Replace(" ", "")
            colName = colName.Replace(",", "")
            colName = colName.Replace("-", "")
            Dim cwf As New clsWorkFlows
            Dim item As ListViewItem

            ' Item(key) looks items up by Name, which is stored in lower case, so "Notes" is
            ' rejected when "notes" is already listed. It returns Nothing when no item has that
            ' key.
            item = lsvFeature.Items.Item(colName.ToLower)

            If item Is Nothing Then
                ' Names that IsUserColumn rejects are refused with a message, and neither the list
                ' nor the table changes.
                If cwf.IsUserColumn(colName) Then
                    item = lsvFeature.Items.Add(colName)
                    item.Name = colName.ToLower
                    item.SubItems.Add(frmAddColumn.ComboBox1.Text)
                    item.SubItems.Add(frmAddColumn.txtWidth.Text)
                    ' The list item is added before AddField runs. If the field add fails, the
                    ' item still shows.
                    item.Checked = True
                    'Add field to table
                    cwf.AddField(GetConnectionString(m_ODBC.CS), txtWFTable.Text, item.Text, item.SubItems(1).Text, item.SubItems(2).Text)
                    cwf = Nothing
                Else
                    g_Form.ShowMessage2(False, "Column name is protected")
                End If
            Else
                g_Form.ShowMessage2(False, "Column name in use")
            End If
        End If
        ' The dialog's fields are read before Dispose, which is why Dispose comes last.
        frmAddColumn.Dispose()
        frmAddColumn = Nothing
    End Sub

    ''' <summary>
    ''' Removes only the first selected feature column, first from the list and then from the table,
    ''' by its display text.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If Me.lsvFeature.SelectedItems.Count > 0 Then
            Dim cName As String
            cName = lsvFeature.SelectedItems.Item(0).Text
            lsvFeature.Items.Remove(lsvFeature.SelectedItems.Item(0))

            Dim cwf As New clsWorkFlows
            cwf.DropField(GetConnectionString(m_ODBC.CS), txtWFTable.Text, cName)
            cwf = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Copies each selected feature column into the inspection list and adds the matching column to
    ''' &lt;table&gt;Inspection with ALTER TABLE. Columns whose lower-case Name is already in
    ''' lsvInsp are skipped.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click

        Dim item As ListViewItem
        For Each lsv As ListViewItem In Me.lsvFeature.SelectedItems
            item = lsvInsp.Items.Item(lsv.Name)
            If item Is Nothing Then
                item = lsvInsp.Items.Add(lsv.Text)
                item.Name = lsv.Name
                item.SubItems.Add(lsv.SubItems(1).Text)
                item.SubItems.Add(lsv.SubItems(2).Text)
                item.Checked = True

                'add column
                Dim da As New Odbc.OdbcDataAdapter
                Dim conn As New Odbc.OdbcConnection(GetConnectionString(m_ODBC.CS))
                conn.Open()
                ' Example: column Notes on table Hydrants starts as "ALTER TABLE
                ' [HydrantsInspection] Add [Notes] ". The type is added below.
                Dim s As String = "ALTER TABLE " & QuoteIdentifier(txtWFTable.Text & "Inspection") & " Add " & QuoteIdentifier(item.Text) & " "

                ' Only these type names add a type; "integer" is the name the import lists write.
                Select Case item.SubItems(1).Text.ToLower
                    Case "string"
                        Dim width As Integer
                        ' TryParse leaves width at 0 when the width text is blank or not a number,
                        ' which gives varchar(0). For example, a width of "50" gives varchar(50).
                        Integer.TryParse(item.SubItems(2).Text.Trim, width)
                        s = s & "varchar(" & width.ToString & ")"
                    Case "datetime"
                        s = s & "datetime"
                    Case "double"
                        s = s & "float"
                    Case "int32", "integer"
                        s = s & "int"
                End Select
                Dim cmd As New Odbc.OdbcCommand(s, conn)
                ' Errors from the ALTER are ignored, so the inspection item stays listed even if
                ' the column was not created.
                Try
                    cmd.ExecuteNonQuery()
                Catch ex As Exception
                End Try

            Else

            End If
        Next
    End Sub

    ''' <summary>
    ''' Wraps a name in brackets and doubles any closing bracket inside it. For example, "a]b"
    ''' becomes "[a]]b]", so the name cannot end the identifier early.
    ''' </summary>
    Private Shared Function QuoteIdentifier(ByVal name As String) As String
        Return "[" & name.Replace("]", "]]") & "]"
    End Function

    ''' <summary>
    ''' Moves the selected feature column up one place. A top item is left where it is. The new
    ''' order is what butSaveViews_Click passes to CreateViews.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        If Me.lsvFeature.SelectedItems.Count <> 0 Then
            Dim lsvTmp As ListViewItem
            Dim indx As Integer
            lsvTmp = lsvFeature.SelectedItems.Item(0)
            If lsvTmp.Index <> 0 Then
                indx = lsvTmp.Index
                lsvTmp = lsvTmp.Clone
                ' The original is removed through SelectedItems because lsvTmp now refers to the
                ' clone. For example, the item at index 3 is removed and its clone is inserted at
                ' 2.
                lsvFeature.Items.Remove(lsvFeature.SelectedItems.Item(0))
                lsvFeature.Items.Insert(indx - 1, lsvTmp)
                lsvTmp.Selected = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Moves the selected feature column down one place. The last item is left where it is.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        If Me.lsvFeature.SelectedItems.Count <> 0 Then
            Dim lsvTmp As ListViewItem
            Dim indx As Integer
            lsvTmp = lsvFeature.SelectedItems.Item(0)
            ' Example: in a list of 5 items, an item at index 4 is last and does not move. An item
            ' at index 2 goes to 3.
            If lsvTmp.Index <> Me.lsvFeature.Items.Count - 1 Then
                indx = lsvTmp.Index
                lsvTmp = lsvTmp.Clone
                lsvFeature.Items.Remove(lsvFeature.SelectedItems.Item(0))
                lsvFeature.Items.Insert(indx + 1, lsvTmp)
                lsvTmp.Selected = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same as Button3_Click, but for the inspection list and the &lt;table&gt;Inspection table.
    ''' </summary>
    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click

        Dim frmAddColumn As New frmAddColumn
        frmAddColumn.ShowDialog()
        If Not frmAddColumn.Cancel Then
            Dim colName As String = frmAddColumn.txtColname.Text
            colName = colName.Replace(" ", "")
            colName = colName.Replace(",", "")
            colName = colName.Replace("-", "")

            Dim cwf As New clsWorkFlows
            Dim item As ListViewItem
            ' This duplicate check covers only lsvInsp. A column of the same name in lsvFeature
            ' does not block the add.
            item = lsvInsp.Items.Item(colName.ToLower)

            If item Is Nothing Then
                If cwf.IsUserColumn(colName) Then
                    item = lsvInsp.Items.Add(colName)
                    item.Name = colName.ToLower
                    item.SubItems.Add(frmAddColumn.ComboBox1.Text)
                    item.SubItems.Add(frmAddColumn.txtWidth.Text)
                    item.Checked = True

                    'Add field to table
                    cwf.AddField(GetConnectionString(m_ODBC.CS), txtWFTable.Text & "Inspection", item.Text, item.SubItems(1).Text, item.SubItems(2).Text)
                Else
                    g_Form.ShowMessage2(False, "Column name is protected")
                End If
            Else
                g_Form.ShowMessage2(False, "Column name in use")
            End If
            cwf = Nothing
        End If
        frmAddColumn.Dispose()
        frmAddColumn = Nothing

    End Sub

    ''' <summary>
    ''' Drops the first selected inspection column, first from the list and then from
    ''' &lt;table&gt;Inspection.
    ''' </summary>
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        If Me.lsvInsp.SelectedItems.Count > 0 Then
            Dim cName As String
            cName = lsvInsp.SelectedItems.Item(0).Text
            lsvInsp.Items.Remove(lsvInsp.SelectedItems.Item(0))
            'drop field
            Dim cwf As New clsWorkFlows
            cwf.DropField(GetConnectionString(m_ODBC.CS), txtWFTable.Text & "Inspection", cName)
            cwf = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Moves the selected inspection column up one place, in the same way as Button5_Click.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        If Me.lsvInsp.SelectedItems.Count <> 0 Then
            Dim lsvTmp As ListViewItem
            Dim indx As Integer
            lsvTmp = lsvInsp.SelectedItems.Item(0)
            If lsvTmp.Index <> 0 Then
                indx = lsvTmp.Index
                lsvTmp = lsvTmp.Clone
                lsvInsp.Items.Remove(lsvInsp.SelectedItems.Item(0))
                lsvInsp.Items.Insert(indx - 1, lsvTmp)
                lsvTmp.Selected = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Moves the selected inspection column down one place, in the same way as Button6_Click.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        If Me.lsvInsp.SelectedItems.Count <> 0 Then
            Dim lsvTmp As ListViewItem
            Dim indx As Integer
            lsvTmp = lsvInsp.SelectedItems.Item(0)
            If lsvTmp.Index <> lsvInsp.Items.Count - 1 Then
                indx = lsvTmp.Index
                lsvTmp = lsvTmp.Clone
                lsvInsp.Items.Remove(lsvInsp.SelectedItems.Item(0))
                lsvInsp.Items.Insert(indx + 1, lsvTmp)
                lsvTmp.Selected = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Edits the update-process record of the selected workflow. Nothing happens until a row has
    ''' been loaded, because the gsid in txtWFTable.Tag is the key.
    ''' </summary>
    Private Sub llAddEditUpdateProcess_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llAddEditUpdateProcess.LinkClicked
        If txtWFTable.Tag Is Nothing Then
            Exit Sub
        End If
        Dim ID As Integer = CInt(txtWFTable.Tag)
        Dim config As Integer
        Dim active As Integer
        ' Reads the workflow's existing flags. With no row, both flags start at 0.
        Dim ds As DataSet = modGetOdbcDataSet(m_ODBC.CS, "Select * from gsgoupdateprocesses where workflowid = '" & ID.ToString & "'", "wf", "")
        If ds.Tables(0).Rows.Count <> 0 Then
            Dim r As DataRow = ds.Tables(0).Rows(0)
            config = CInt(r("xyupdate"))
            active = CInt(r("processactive"))
        Else
            active = 0
            config = 0

        End If

        Dim cwf As New clsWorkFlows
        ' This first call writes the record with plain table names: inspection as the source and
        ' feature as the target. It runs before the dialog opens, so a record exists even if the
        ' dialog is cancelled.
        cwf.UpdateProcessTable(GetConnectionString(m_ODBC.CS), txtWFName.Text & " Update Process", txtWFTable.Text & "Inspection", txtWFTable.Text, ID, active, config)

        ' The re-read takes Rows(0) and relies on the call above having left a row for this
        ' workflowid.
        ds = modGetOdbcDataSet(m_ODBC.CS, "Select * from gsgoupdateprocesses where workflowid = '" & ID.ToString & "'", "wf", "")
        Dim r1 As DataRow = ds.Tables(0).Rows(0)

        Dim dlg As New frmAddEditProcess
        ' Only a stored value equal to 1 checks a box. Any other value leaves it clear.
        If r1("processactive") = 1 Then
            dlg.chkProcessActive.Checked = True
        End If
        If r1("xyupdate") = 1 Then
            dlg.chkXYUpdate.Checked = True
        End If
        ' Example: table Hydrants shows vwHydrants as the target and vwHydrantsInspection as the
        ' source.
        dlg.txtToTable.Text = "vw" & txtWFTable.Text
        dlg.txtFromTable.Text = "vw" & txtWFTable.Text & "Inspection"
        dlg.txtProcessName.Text = r1("processname")

        dlg.ShowDialog()
        ' Cancel keeps the record as the first UpdateProcessTable call wrote it.
        If Not dlg.Cancel Then
            config = 0
            active = 0
            If dlg.chkProcessActive.Checked Then
                active = 1
            End If
            If dlg.chkXYUpdate.Checked Then
                config = 1
            End If
            ' On OK, the record is written again with the "vw"-prefixed view names and the flags
            ' from the dialog.
            cwf.UpdateProcessTable(GetConnectionString(m_ODBC.CS), txtWFName.Text & " Update Process", "vw" & txtWFTable.Text & "Inspection", "vw" & txtWFTable.Text, ID, active, config)
        End If
        dlg.Dispose()
        dlg = Nothing

    End Sub

    ''' <summary>
    ''' Preselecting the first entry gives butImport_Click text to match before the user picks a
    ''' source.
    ''' </summary>
    Private Sub frmWorkflows_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ComboBox1.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' Sets m_IsOwner by creating a test workflow, reading its table back, and deleting it.
    ''' m_IsOwner stays False if any step fails or the read returns Nothing.
    ''' </summary>
    Private Sub TestUserRights()

        ShowWorkingGo(True, "Checking user rights...")
        Try
            m_IsOwner = False
            'test if the user can create a table
            'and drops it
            Dim cwf As New clsWorkFlows
            Dim WFname As String
            ' The suffix is the current millisecond, from 0 to 999. For example, this gives
            ' "TestWF437".
            WFname = "TestWF" & Date.Now.Millisecond.ToString
            cwf.CreateWorkFlow(GetConnectionString(m_ODBC.CS), WFname, "lyrpoint")

            Dim ds As DataSet = modGetOdbcDataSet(m_ODBC.CS, "Select * from " & WFname, WFname, "")
            ' A non-Nothing dataset from the new table is the only evidence of ownership. The test
            ' workflow is then deleted with id -1.
            If Not ds Is Nothing Then
                m_IsOwner = True
                cwf.DeleteWF(GetConnectionString(m_ODBC.CS), WFname, -1)
            End If
        Catch ex As Exception
        End Try
        ShowWorkingGo(False, "")
    End Sub

    ''' <summary>
    ''' Written only by TestUserRights and read by SetODBC when it enables the controls.
    ''' </summary>
    Private m_IsOwner As Boolean = False

    ''' <summary>
    ''' Lets the user pick an MDB file and one of its tables, then some of that table's columns.
    ''' Each chosen column is added to the feature list and the feature table under the same checks
    ''' as Button3_Click. Every exception is ignored.
    ''' </summary>
    Private Sub ImportMDB()
        Try
            Dim OpenFileDialog1 As OpenFileDialog
            ' Displays an OpenFileDialog so the user can select a file.
            OpenFileDialog1 = New OpenFileDialog()
            With OpenFileDialog1
                .Filter = "MDB files (*.mdb)|*.mdb"
                .FilterIndex = 1
                .Title = "Pick Source File"
                .Multiselect = False
            End With

            Dim rTable As String = ""
            Dim sFile As String = ""
            If OpenFileDialog1.ShowDialog() <> System.Windows.Forms.DialogResult.Cancel Then
                sFile = OpenFileDialog1.FileName
                'Pick table
                Dim cTable As DataTable = modGeoSyncGo.GetListofMDBTables(OpenFileDialog1.FileName)
                Dim dlg As New frmPickTable
                If Not cTable Is Nothing Then
                    For Each r As Object In cTable.Rows
                        ' Column 2 of each row returned by GetListofMDBTables is used as the table
                        ' name.
                        dlg.ListBox1.Items.Add(r(2).ToString)
                    Next
                End If

                dlg.ShowDialog()
                If Not dlg.Cancel Then
                    ' SelectedItem is Nothing when no table is chosen. In VB, Nothing compares
                    ' equal to "", so the column step below is skipped.
                    rTable = dlg.ListBox1.SelectedItem
                End If
                dlg.Dispose()
                dlg = Nothing

                If rTable <> "" Then

                    dlg = New frmPickTable
                    dlg.Text = "Select Columns..."
                    ' MultiSimple lets the user toggle several columns by clicking them, without
                    ' holding any key.
                    dlg.ListBox1.SelectionMode = SelectionMode.MultiSimple

                    Dim ds As DataSet = modGeoSyncGo.modGetOdbcDataSetSchema(sFile, "select * from " & rTable, rTable, "")
                    If Not ds Is Nothing Then
                        cTable = ds.Tables(0)
                        For Each r As DataColumn In cTable.Columns
                            Select Case r.DataType.Name.ToLower
                                Case "string"
                                    ' Each entry is "caption,type,width". Only string,
                                    ' integer/int32 and double columns are offered. Non-string
                                    ' columns report a MaxLength of -1, so a double gives an entry
                                    ' such as "Diameter,double,-1".
                                    dlg.ListBox1.Items.Add(r.Caption & ",string," & r.MaxLength.ToString)
                                Case "integer", "int32"
                                    dlg.ListBox1.Items.Add(r.Caption & ",integer," & r.MaxLength.ToString)
                                Case "double"
                                    dlg.ListBox1.Items.Add(r.Caption & ",double," & r.MaxLength.ToString)
                            End Select
                        Next
                        dlg.ShowDialog()
                        If Not dlg.Cancel Then
                            Dim cwf As New clsWorkFlows
                            For Each r As String In dlg.ListBox1.SelectedItems
                                ' The parts are split back into name, type and width in the same
                                ' order they were written. The type text "integer" or "double"
                                ' becomes the item's type sub-item.
                                Dim sar() As String = r.Split(",")
                                Dim cName As String = sar(0)
                                Dim item As ListViewItem
                                item = lsvFeature.Items.Item(cName.ToLower)
                                If item Is Nothing Then
                                    If cwf.IsUserColumn(cName) Then
                                        item = Me.lsvFeature.Items.Add(cName)
                                        item.Name = cName.ToLower
                                        item.SubItems.Add(sar(1))
                                        item.SubItems.Add(sar(2))
                                        item.Checked = True
                                        cwf.AddField(GetConnectionString(m_ODBC.CS), txtWFTable.Text, item.Text, item.SubItems(1).Text, item.SubItems(2).Text)
                                    Else
                                        g_Form.ShowMessage2(False, "Column name is protected")
                                    End If
                                Else
                                    g_Form.ShowMessage2(False, "Column name in use")
                                End If
                            Next
                        End If
                    End If
                    dlg.Dispose()
                    dlg = Nothing
                End If
            End If
            OpenFileDialog1.Dispose()
            OpenFileDialog1 = Nothing
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Works like ImportMDB, but the picked DBF file is first copied into its own folder as
    ''' temp99.dbf and read as table temp99, and the copy is deleted afterwards. Errors are shown in
    ''' a message box.
    ''' </summary>
    Private Sub ImportDBF()
        Try
            Dim OpenFileDialog1 As OpenFileDialog
            ' Displays an OpenFileDialog so the user can select a file.
            OpenFileDialog1 = New OpenFileDialog()
            With OpenFileDialog1
                .Filter = "DBF files (*.dbf)|*.dbf"
                .FilterIndex = 1
                .Title = "Pick Source File"
                .Multiselect = False
            End With

            Dim rTable As String = ""
            Dim sFile As String = ""
            If OpenFileDialog1.ShowDialog() <> System.Windows.Forms.DialogResult.Cancel Then
                sFile = OpenFileDialog1.FileName
                Dim folder As String
                Dim fn As String
                ' The copy's path is built by joining folder and the file name directly, so folder
                ' must already end with a path separator.
                Call GetFileName(sFile, fn, folder)
                ' Overwrite is True, so an existing temp99.dbf in that folder is replaced.
                File.Copy(sFile, folder & "temp99.dbf", True)
                sFile = folder & "temp99.dbf"
                rTable = "temp99"


                If rTable <> "" Then

                    Dim dlg As New frmPickTable
                    dlg.Text = "Select Columns..."
                    dlg.ListBox1.SelectionMode = SelectionMode.MultiSimple

                    ' The copied file's path is passed where ImportMDB passes the MDB path.
                    Dim ds As DataSet = modGeoSyncGo.modGetOdbcDataSetSchema(sFile, "select * from " & rTable, rTable, "")
                    If Not ds Is Nothing Then
                        Dim cTable As DataTable = ds.Tables(0)
                        For Each r As DataColumn In cTable.Columns
                            Select Case r.DataType.Name.ToLower
                                Case "string"
                                    dlg.ListBox1.Items.Add(r.Caption & ",string," & r.MaxLength.ToString)
                                Case "integer", "int32"
                                    dlg.ListBox1.Items.Add(r.Caption & ",integer," & r.MaxLength.ToString)
                                Case "double"
                                    dlg.ListBox1.Items.Add(r.Caption & ",double," & r.MaxLength.ToString)
                            End Select
                        Next
                        dlg.ShowDialog()
                        If Not dlg.Cancel Then
                            Dim cwf As New clsWorkFlows
                            For Each r As String In dlg.ListBox1.SelectedItems
                                Dim sar() As String = r.Split(",")
                                Dim cName As String = sar(0)
                                Dim item As ListViewItem
                                item = lsvFeature.Items.Item(cName.ToLower)
                                If item Is Nothing Then
                                    If cwf.IsUserColumn(cName) Then
                                        item = Me.lsvFeature.Items.Add(cName)
                                        item.Name = cName.ToLower
                                        item.SubItems.Add(sar(1))
                                        item.SubItems.Add(sar(2))
                                        item.Checked = True
                                        cwf.AddField(GetConnectionString(m_ODBC.CS), txtWFTable.Text, item.Text, item.SubItems(1).Text, item.SubItems(2).Text)
                                    Else
                                        g_Form.ShowMessage2(False, "Column name is protected")
                                    End If
                                Else
                                    g_Form.ShowMessage2(False, "Column name in use")
                                End If
                            Next
                            cwf = Nothing
                        End If
                    End If
                    dlg.Dispose()
                    dlg = Nothing
                End If
                ' The delete runs only on the normal path. If an exception occurs earlier, the
                ' copy is left in place.
                File.Delete(folder & "temp99.dbf")
            End If
            OpenFileDialog1.Dispose()
            OpenFileDialog1 = Nothing
        Catch ex As Exception
            ' Unlike ImportMDB, this import reports its error instead of ignoring it.
            MsgBox("Error: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The source is chosen by ComboBox1 text, ignoring case. "odbc" and any text not listed do
    ''' nothing.
    ''' </summary>
    Private Sub butImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butImport.Click
        Select Case Me.ComboBox1.Text.ToLower
            Case "dbf"
                Me.ImportDBF()
            Case "odbc"
                Exit Sub
            Case "mdb"
                Me.ImportMDB()
        End Select
    End Sub

    ''' <summary>
    ''' Options are looked up by the item's display text, not its lower-case Name.
    ''' </summary>
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        If Me.lsvFeature.SelectedItems.Count = 0 Then Exit Sub
        Me.EditODBCOptions(Me.lsvFeature.SelectedItems.Item(0).Text)
    End Sub

    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        If Me.lsvInsp.SelectedItems.Count = 0 Then Exit Sub
        Me.EditODBCOptions(Me.lsvInsp.SelectedItems.Item(0).Text)
    End Sub
    ''' <summary>
    ''' Reads the stored option string for a column, shows it in frmODBCFieldOptions, and on OK
    ''' writes back the chosen option string and alias.
    ''' </summary>
    Private Sub EditODBCOptions(ByVal colName As String)
        'Modify odbc option
        Dim found As Boolean = False
        Dim fList As Boolean = False
        Dim fAlias As String = ""
        ' found, fList and fAlias are filled through the call. When found is False, no dialog is
        ' shown.
        Dim dValues As String = GetODBCFieldOption2(m_ODBC.CS, colName, found, fList, fAlias)
        If found Then
            'Show dialog

            Dim dlg As New frmODBCFieldOptions
            dlg.txtAlias.Text = fAlias

            ' Tokens in angle brackets are matched ignoring case.
            Select Case dValues.ToLower
                Case ""
                    dlg.fOption = enuFieldOpts.none
                    dlg.RadioButton7.Checked = True
                Case "<pickfile>"
                    dlg.fOption = enuFieldOpts.pickfile
                    dlg.RadioButton7.Checked = True
                Case "<pickfolder>"
                    dlg.fOption = enuFieldOpts.pickfolder
                    dlg.RadioButton2.Checked = True
                Case "<pickstreet>"
                    dlg.fOption = enuFieldOpts.pickstreet
                    dlg.RadioButton3.Checked = True
                Case "<pickintersection>"
                    dlg.fOption = enuFieldOpts.pickintersection
                    dlg.RadioButton4.Checked = True
                Case "<pickaddress>"
                    dlg.fOption = enuFieldOpts.pickaddress
                    dlg.RadioButton5.Checked = True
                Case "<getlocation>"
                    dlg.fOption = enuFieldOpts.getlocation
                    dlg.RadioButton8.Checked = True
                Case "<pickdate>"
                    dlg.fOption = enuFieldOpts.pickdate
                    dlg.RadioButton10.Checked = True
                Case "<comment>"
                    dlg.fOption = enuFieldOpts.comment
                    dlg.RadioButton9.Checked = True
                ' Any other stored text is treated as a value list. For example, "Red,Green,Blue"
                ' selects the list option and fills txtList.
                Case Else
                    dlg.fOption = enuFieldOpts.list
                    dlg.RadioButton6.Checked = True
                    dlg.txtList.Text = dValues
            End Select

            dlg.ShowDialog()
            ' On OK, the enum is turned back into its token, always in lower case. A list stores
            ' txtList as it stands.
            If Not dlg.Cancel Then
                Select Case dlg.fOption
                    Case enuFieldOpts.none
                        dValues = ""
                    Case enuFieldOpts.pickfile
                        dValues = "<pickfile>"
                    Case enuFieldOpts.pickfolder
                        dValues = "<pickfolder>"
                    Case enuFieldOpts.pickstreet
                        dValues = "<pickstreet>"
                    Case enuFieldOpts.pickintersection
                        dValues = "<pickintersection>"
                    Case enuFieldOpts.pickaddress
                        dValues = "<pickaddress>"
                    Case enuFieldOpts.getlocation
                        dValues = "<getlocation>"
                    Case enuFieldOpts.list
                        dValues = dlg.txtList.Text
                    Case enuFieldOpts.comment
                        dValues = "<comment>"
                    Case enuFieldOpts.pickdate
                        dValues = "<pickdate>"
                End Select

                fAlias = dlg.txtAlias.Text
                ' The alias is saved together with the option string, even if only one of them
                ' changed.
                UpdateODBCFieldOption2(m_ODBC.CS, colName, dValues, fAlias)

            End If
            dlg.Dispose()
            dlg = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Clears the selected workflow's data after a password match and a confirmation.
    ''' </summary>
    Private Sub LLClearData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LLClearData.Click
        ' A blank or whitespace-only g_CWPwd always refuses, so the clear cannot run while no
        ' password is set.
        If g_CWPwd.Trim = "" Then
            g_Form.ShowMessage2(False, "Invalid Password")
            Exit Sub
        End If
        ' The comparison is exact and case-sensitive, and the typed text is not trimmed.
        If g_CWPwd = Me.txtpwd.Text Then
            Dim rev As Boolean = g_Form.ShowMessage2(True, "Data will be cleared and lost. Continue?")

            If rev = True Then
                Dim cwf As New clsWorkFlows
                ' The table name comes from txtWFTable, and the Boolean result only chooses which
                ' message is shown.
                If cwf.ClearWFData(GetConnectionString(m_ODBC.CS), Me.txtWFTable.Text) Then
                    g_Form.ShowMessage2(False, "Data successfully clear from Workflow")
                Else
                    g_Form.ShowMessage2(False, "Process failed.")
                End If

                cwf = Nothing
            End If
        Else
            g_Form.ShowMessage2(False, "Invalid Password")
        End If

    End Sub
End Class
