' The partial form's code fills list views with the columns of a workflow's views and tables and
' rebuilds the feature and inspection views from the columns the user checks. It also adds picked
' columns of a workflow table to the UserDef grid, exports form definitions to XML files, and
' loads the workflow list from gsworkflows. Every database call goes through the shared connection
' string m_ODBC.CS. FillWorkflows reads the current selection before it clears ListView1, so
' butUpdateWF_Click can write its changes first and then refill the list with the same workflow
' still selected.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Data.Odbc
Imports PrivoVia.modGeoSyncGo
Imports System.IO
Imports System.Collections.Generic

Partial Public Class WorkflowWizard
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Grid of user-defined fields: columns 0 and 1 both receive the field name, column 2 the kind
    ''' ("List", "Comment" or "Text") and column 3 the option string.
    ''' </summary>
    Private WithEvents UserDef As System.Windows.Forms.DataGridView

#Region "Variables"

#End Region

#Region "Subs"

    ''' <summary>
    ''' Lists the user columns of the view "vw" &amp; argVw, checked as isChecked says. It then
    ''' appends, unchecked, any base-table column the view lacks. If the view schema comes back
    ''' Nothing, lstCol is filled from the base table itself, so the second pass adds nothing. Any
    ''' exception is swallowed, leaving the list as far as it got.
    ''' </summary>
    Private Sub GetColumns(ByVal argVw As String, ByVal lsv As ListView, Optional ByVal isChecked As Boolean = True)
        Try

            Dim itm As ListViewItem
            Dim lstCol As New List(Of String)

            lsv.Items.Clear()

            Dim wf As New clsWorkFlows()
            Dim dsView As DataSet

            ' For argVw "Pipe" this reads the schema of "vwPipe".
            dsView = modGetOdbcDataSetSchema(m_ODBC.CS, "Select * from vw" & argVw, argVw)
            If dsView IsNot Nothing Then
                For n As Integer = 0 To dsView.Tables(0).Columns.Count - 1
                    lstCol.Add(dsView.Tables(0).Columns(n).Caption.ToLower)
                Next
            Else
                ' Fallback to the base table when no view schema was returned.
                dsView = modGetOdbcDataSetSchema(m_ODBC.CS, "Select * from " & argVw, argVw)
                'Add projectid here if it doesn't exist
                If DataTableColumnExists(dsView.Tables(0), "projectid") = False Then
                    ' A failed AddField is ignored, and the table's earlier schema is used as it
                    ' was.
                    Try
                        wf.AddField(GetConnectionString(m_ODBC.CS), argVw, "ProjectID", "string", "50")
                        dsView = modGetOdbcDataSetSchema(m_ODBC.CS, "Select * from " & argVw, argVw)
                    Catch ex As Exception
                    End Try
                End If
                For n As Integer = 0 To dsView.Tables(0).Columns.Count - 1
                    lstCol.Add(dsView.Tables(0).Columns(n).Caption.ToLower)
                Next
            End If

            For Each dc As DataColumn In dsView.Tables(0).Columns
                If wf.IsUserColumn(dc.Caption) Then
                    itm = lsv.Items.Add(dc.Caption)
                    itm.Name = dc.Caption.ToLower
                    itm.Checked = isChecked
                    ' Subitem 1 holds the type name that SaveViews matches after lowercasing, e.g.
                    ' "String" or "Int32". Subitem 2 holds the maximum length, for strings only.
                    Select Case dc.DataType.Name.ToLower
                        Case "string"
                            itm.SubItems.Add("String")
                            itm.SubItems.Add(dc.MaxLength.ToString)
                        Case Else
                            itm.SubItems.Add(dc.DataType.Name)
                            itm.SubItems.Add("")
                    End Select
                End If
            Next

            'Get Not existing columns
            dsView = modGetOdbcDataSetSchema(m_ODBC.CS, "Select * from " & argVw, argVw)
            ' Second pass over the base table, to show columns that are not yet part of the view.
            For Each dc As DataColumn In dsView.Tables(0).Columns
                If wf.IsUserColumn(dc.Caption) Then
                    ' Names are compared lowercased, so a case difference between the view and the
                    ' table does not create a duplicate row.
                    If lstCol.IndexOf(dc.Caption.ToLower) < 0 Then
                        itm = lsv.Items.Add(dc.Caption)
                        itm.Name = dc.Caption.ToLower
                        itm.Checked = False
                        ' The red colour marks table-only columns, and only when the caller lists
                        ' the columns unchecked.
                        If isChecked = False Then
                            itm.ForeColor = Color.Red
                        End If
                        Select Case dc.DataType.Name.ToLower
                            Case "string"
                                itm.SubItems.Add("String")
                                itm.SubItems.Add(dc.MaxLength.ToString)
                            Case Else
                                itm.SubItems.Add(dc.DataType.Name)
                                itm.SubItems.Add("")
                        End Select
                    End If
                End If
            Next

        Catch ex As Exception

        End Try


    End Sub


    ''' <summary>
    ''' Lets the user pick columns of the selected workflow table and adds each new one to UserDef,
    ''' choosing its kind from GetODBCFieldOption.
    ''' </summary>
    Private Sub WorkflowTableToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WorkflowTableToolStripMenuItem.Click
        Dim f As New frmPickTable
        Dim strConn As String
        Dim strList As String()
        Dim outList As String()
        Dim strOut As String = ""
        Dim rw As DataGridViewRow
        strConn = m_ODBC.CS

        m_FieldList = ""
        ' The combo item must have a ":" in its part before the first "|". For "abc:Assets|x" the
        ' table name is "Assets".
        Dim strTable As String = cboTable.Items.Item(cboTable.SelectedIndex).ToString
        outList = strTable.Split("|")
        outList = outList(0).Split(":")
        Dim strTableOnly As String = outList(1)
        ' Only one row is read because just the column captions are needed. If no dataset comes
        ' back, m_FieldList stays empty and the dialog shows no items.
        Dim ds As DataSet = modGetOdbcDataSet(m_ODBC.CS, "select top(1) * from " & strTableOnly, "wf")
        If ds IsNot Nothing Then

            For Each col As DataColumn In ds.Tables(0).Columns
                m_FieldList = m_FieldList & col.Caption & ","
            Next

        End If


        ' Every caption is followed by a comma, so the split ends with an empty entry, which the
        ' check below skips.
        strList = m_FieldList.Split(",")

        For Each listItem As String In strList
            If listItem <> "" Then
                f.ListBox1.Items.Add(listItem)
            End If
        Next
        f.ListBox1.SelectionMode = SelectionMode.MultiSimple
        f.ShowDialog()
        If f.Cancel = False Then

            For Each selItem As String In f.ListBox1.SelectedItems
                ' Fields already in UserDef are skipped, so picking a column twice adds one row.
                If Not CheckUserFieldExists(selItem) Then
                    rw = UserDef.Rows(UserDef.Rows.Add)
                    rw.Cells(0).Style.BackColor = Color.White
                    rw.Cells(1).Style.BackColor = Color.White
                    rw.Cells(2).Style.BackColor = Color.White
                    rw.Cells(3).Style.BackColor = Color.White
                    ' A non-empty result not starting with "<" becomes a List with that option
                    ' string. "<comment>" in any case becomes Comment. Any other "<…" value or an
                    ' empty result becomes Text.
                    strOut = GetODBCFieldOption(strConn, selItem, False, False)
                    If strOut.Length > 0 Then
                        If Not strOut.StartsWith("<") Then
                            rw.Cells(0).Value = selItem
                            rw.Cells(1).Value = selItem
                            rw.Cells(2).Value = "List"
                            rw.Cells(3).Value = strOut
                        Else
                            If strOut.ToLower = "<comment>" Then
                                rw.Cells(0).Value = selItem
                                rw.Cells(1).Value = selItem
                                rw.Cells(2).Value = "Comment"
                                rw.Cells(3).Value = ""
                            Else
                                rw.Cells(0).Value = selItem
                                rw.Cells(1).Value = selItem
                                rw.Cells(2).Value = "Text"
                                rw.Cells(3).Value = ""

                            End If
                        End If

                    Else

                        rw.Cells(0).Value = selItem
                        rw.Cells(1).Value = selItem
                        rw.Cells(2).Value = "Text"
                        rw.Cells(3).Value = ""

                    End If

                End If
            Next

        End If

        f.Dispose()
        f = Nothing

    End Sub

    ''' <summary>
    ''' Lists the map-layer columns of "lyr" &amp; argVw. It then checks the columns also found in
    ''' "maplayer" &amp; argVw and moves them to the top. Errors are swallowed, leaving the list as
    ''' built so far.
    ''' </summary>
    Private Sub GetColumnsMapLayer(ByVal argVw As String, ByVal lsv As ListView, Optional ByVal isChecked As Boolean = True)
        Try

            Dim lstCol As List(Of String)
            Dim itm As ListViewItem
            lstCol = New List(Of String)

            lsv.Items.Clear()

            Dim dsView As DataSet

            dsView = modGetOdbcDataSetSchema(m_ODBC.CS, "Select * from lyr" & argVw, argVw)
            If dsView IsNot Nothing Then
                For n As Integer = 0 To dsView.Tables(0).Columns.Count - 1
                    lstCol.Add(dsView.Tables(0).Columns(n).Caption.ToLower)
                Next

            End If

            Dim wf As New clsWorkFlows()

            For Each dc As DataColumn In dsView.Tables(0).Columns
                If wf.IsMapLayerColumn(dc.Caption) Then
                    itm = lsv.Items.Add(dc.Caption)
                    itm.Checked = isChecked
                    Select Case dc.DataType.Name.ToLower
                        Case "string"
                            itm.SubItems.Add("String")
                            itm.SubItems.Add(dc.MaxLength.ToString)
                        Case Else
                            itm.SubItems.Add(dc.DataType.Name)
                            itm.SubItems.Add("")
                    End Select
                End If
            Next
            ' The inner Try keeps the lyr listing when the maplayer table cannot be read.
            Try
                dsView = modGetOdbcDataSetSchema(m_ODBC.CS, "Select * from maplayer" & argVw, argVw)
                lstCol = Nothing
                lstCol = New List(Of String)
                If dsView IsNot Nothing Then
                    For n As Integer = 0 To dsView.Tables(0).Columns.Count - 1
                        lstCol.Add(dsView.Tables(0).Columns(n).Caption.ToLower)
                    Next

                End If
                Dim intPosition As Integer = 0
                If dsView IsNot Nothing Then
                    ' Each match is cloned, removed and reinserted at intPosition, so matches rise
                    ' to the top in maplayer column order. With maplayer columns a, b and items x,
                    ' b, a: a moves to index 0, giving a, x, b; then b moves to index 1, giving a,
                    ' b, x.
                    For Each str As String In lstCol
                        For Each rw1 As ListViewItem In lsv.Items
                            If rw1.Text.ToLower = str.ToLower Then
                                rw1.Checked = True
                                Dim itm1 As ListViewItem = CType(rw1.Clone, ListViewItem)
                                lsv.Items.Remove(rw1)
                                lsv.Items.Insert(intPosition, itm1)
                                intPosition += 1
                            End If
                        Next
                    Next
                End If
            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' Writes one XML file per form in lsvForms, combining the form definition with an added "info"
    ''' table of its metadata. The default folder Documents\GeoSync Go\Forms\&lt;workflow name&gt;
    ''' is created level by level even when argOverridePath replaces it.
    ''' </summary>
    Private Sub ExportForms(Optional ByVal argOverridePath As String = "")

        Try
            Dim pLine As ListViewItem
            Dim goForm As GeoSyncGo.GoFormEntity
            Dim exportFolder As String = System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
            exportFolder = exportFolder & "\GeoSync Go"
            modGeoSyncGo.CreateFolder(exportFolder)
            exportFolder = exportFolder & "\Forms"
            modGeoSyncGo.CreateFolder(exportFolder)
            exportFolder = exportFolder & "\" & Me.txtWFName.Text
            modGeoSyncGo.CreateFolder(exportFolder)

            If argOverridePath <> "" Then
                exportFolder = argOverridePath
            End If
            Dim ds As DataSet
            Dim dr As DataRow

            ' Each item's Tag must hold a GoFormEntity. The first failure ends the loop with one
            ' message, and files already written stay on disk.
            For Each pLine In Me.lsvForms.Items
                goForm = CType(pLine.Tag, GeoSyncGo.GoFormEntity)
                modGeoSyncGo.CreateFolder(modGeoSyncGo.CheckforSlash(modGeoSyncGo.g_RootWebIDPath) & "Forms")
                ds = New DataSet
                ' FormDefinition is parsed as XML into the dataset. If it already contains a table
                ' named "info", Tables.Add raises a duplicate-name error and the export stops.
                Dim sr As StringReader = New StringReader(goForm.FormDefinition)
                ds.ReadXml(sr)
                ds.Tables.Add("info")
                ds.Tables("info").Columns.Add("id", GetType(String))
                ds.Tables("info").Columns.Add("name", GetType(String))
                ds.Tables("info").Columns.Add("description", GetType(String))
                ds.Tables("info").Columns.Add("workflowid", GetType(String))
                ds.Tables("info").Columns.Add("officeprocess", GetType(String))

                dr = ds.Tables("info").Rows.Add()
                dr("id") = goForm.FormID
                dr("name") = goForm.FormName
                dr("description") = goForm.FormDescription
                dr("workflowid") = goForm.WorkflowID
                dr("officeprocess") = goForm.OfficeProcess
                dr.AcceptChanges()

                ' For FormName "Survey" and FormID "12" the file is "Survey-12.goform.xml". The
                ' schema is written too, so the typed "info" columns survive a later reload.
                ds.WriteXml(modGeoSyncGo.CheckforSlash(exportFolder) & goForm.FormName & "-" & goForm.FormID & ".goform.xml", XmlWriteMode.WriteSchema)
                ds.Dispose()
                ds = Nothing
            Next
        Catch ex As Exception
            modGeoSyncGo.ShowMessageGo(False, "Could not export all forms.")
        End Try
    End Sub


    ''' <summary>
    ''' Rebuilds the feature view from the checked lsvFeature items and the inspection view from the
    ''' checked lsvInsp items. Both calls use the same clsWorkFlows, so the radio-button flags set
    ''' here apply to both views. Nothing happens while flgNoSave is set.
    ''' </summary>
    Private Sub SaveViews()

        If flgNoSave Then Exit Sub

        m_CheckCount = 0
        modGeoSyncGo.ShowWorkingGo(True, "Updating Views...")
        ' Lets the working message paint before the view updates block the UI thread.
        Application.DoEvents()

        Dim strFieldList As String = ""
        Dim wf As New clsWorkFlows()
        For Each itm As ListViewItem In lsvFeature.CheckedItems

            ' Only string, int32/integer, double and datetime columns are kept. With checked
            ' "Name" (String) and "Flag" (Boolean), the list becomes "[Name]," and, after the
            ' ProjectID step, "[Name],[ProjectID],".
            Select Case itm.SubItems(1).Text.ToLower
                Case "string"

                    strFieldList &= "[" & itm.Text & "],"
                Case "int32", "integer"
                    strFieldList &= "[" & itm.Text & "],"
                Case "double"
                    strFieldList &= "[" & itm.Text & "],"
                Case "datetime"
                    strFieldList &= "[" & itm.Text & "],"
            End Select


        Next
        wf.ActiveNormal = RadioButton3.Checked
        wf.ActiveEvent = RadioButton2.Checked
        wf.ActiveYear = RadioButton1.Checked

        ' The check ignores case, so a checked "projectid" column is not added a second time.
        If strFieldList.ToLower.Contains("[projectid]") = False Then
            strFieldList &= "[ProjectID],"
        End If
        wf.CreateViews(GetConnectionString(m_ODBC.CS), txtWFTable.Text, strFieldList, "Feature", cboWfType.Text)

        strFieldList = ""
        For Each itm As ListViewItem In lsvInsp.CheckedItems

            Select Case itm.SubItems(1).Text.ToLower
                Case "string"

                    strFieldList &= "[" & itm.Text & "],"

                Case "int32", "integer"
                    strFieldList &= "[" & itm.Text & "],"
                Case "double"
                    strFieldList &= "[" & itm.Text & "],"
                Case "datetime"
                    strFieldList &= "[" & itm.Text & "],"
            End Select


        Next

        If strFieldList.ToLower.Contains("[projectid]") = False Then
            strFieldList &= "[ProjectID],"
        End If
        ' The inspection view is based on the workflow table name with "Inspection" appended.
        wf.CreateViews(GetConnectionString(m_ODBC.CS), txtWFTable.Text & "Inspection", strFieldList, "Inspection", cboWfType.Text)
        modGeoSyncGo.ShowWorkingGo(False)

    End Sub

    ''' <summary>
    ''' Saves the edit fields of the selected workflow to gsworkflows, then reloads the list, which
    ''' reselects the same workflow by its wftable.
    ''' </summary>
    Private Sub butUpdateWF_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butUpdateWF.Click


        If ListView1.SelectedItems.Count = 0 Then Exit Sub
        Dim wf As clsWorkFlows = New clsWorkFlows()
        wf.UpdateWFTable(GetConnectionString(m_ODBC.CS), Me.txtWFName.Text, Me.txtWFDesc.Text, Me.txtWFTable.Text, Me.txtMapDefaults.Text, Me.cboWfType.Text, chkReportLocalTime.Checked)
        FillWorkflows()
        wf = Nothing
    End Sub

    ''' <summary>
    ''' Reloads ListView1 from gsworkflows, first adding any missing notification and report-time
    ''' columns with defaults of 0 or ''. The dataset is read before these columns are added, so
    ''' m_WFDs holds them only from the next load on.
    ''' </summary>
    Private Sub FillWorkflows()


        Dim strSelectedWFtable As String = ""
        If ListView1.SelectedItems.Count <> 0 Then
            ' The Tag is the DataRow set during the previous fill.
            Dim del As DataRow = CType(ListView1.SelectedItems.Item(0).Tag, DataRow)
            strSelectedWFtable = del.Item("wftable")
        End If


        ListView1.Items.Clear()
        txtWF.Text = ""
        txtWFDesc.Text = ""
        txtWFName.Text = ""
        txtWFTable.Text = ""
        cboWfType.Enabled = False
        Dim wf As New clsWorkFlows()
        Dim ds As DataSet
        ds = modGetOdbcDataSet(m_ODBC.CS, "Select * from gsworkflows", "wf")
        If ds Is Nothing Then
            modGeoSyncGo.ShowMessageGo(False, "Could not connect to GsWorkflows.")
            Exit Sub
        End If
        If DataTableColumnExists(ds.Tables(0), "ReportLocalTime") = False Then
            wf.AddField(GetConnectionString(m_ODBC.CS), "gsworkflows", "ReportLocalTime", "Int32")
            wf.UpdateODBCTable(m_ODBC.CS, "gsworkflows", "Update gsworkflows set reportlocaltime = 0")
        End If
        If DataTableColumnExists(ds.Tables(0), "WFNotifications") = False Then
            wf.AddField(GetConnectionString(m_ODBC.CS), "gsworkflows", "WFNotifications", "Int32")
            wf.UpdateODBCTable(m_ODBC.CS, "gsworkflows", "Update gsworkflows set WFNotifications = 0")
        End If
        If DataTableColumnExists(ds.Tables(0), "WFNField1") = False Then
            wf.AddField(GetConnectionString(m_ODBC.CS), "gsworkflows", "WFNField1", "string", "250")
            wf.UpdateODBCTable(m_ODBC.CS, "gsworkflows", "Update gsworkflows set WFNField1 = ''")
        End If
        If DataTableColumnExists(ds.Tables(0), "WFNField2") = False Then
            wf.AddField(GetConnectionString(m_ODBC.CS), "gsworkflows", "WFNField2", "string", "250")
            wf.UpdateODBCTable(m_ODBC.CS, "gsworkflows", "Update gsworkflows set WFNField2 = ''")
        End If
        If DataTableColumnExists(ds.Tables(0), "WFNMap") = False Then
            wf.AddField(GetConnectionString(m_ODBC.CS), "gsworkflows", "WFNMap", "string", "250")
            wf.UpdateODBCTable(m_ODBC.CS, "gsworkflows", "Update gsworkflows set WFNMap = ''")
        End If
        If DataTableColumnExists(ds.Tables(0), "WFNGroup") = False Then
            wf.AddField(GetConnectionString(m_ODBC.CS), "gsworkflows", "WFNGroup", "string", "250")
            wf.UpdateODBCTable(m_ODBC.CS, "gsworkflows", "Update gsworkflows set WFNGroup = ''")
        End If

        Try
            Dim dt As DataTable = ds.Tables(0)

            ' Items are tagged with rows of a copy, so changes made through a Tag do not reach the
            ' table kept in m_WFDs.
            Dim dtU As DataTable = dt.Copy
            For Each dr As DataRow In dtU.Rows

                Dim li As ListViewItem = ListView1.Items.Add(dr("wfname"))
                li.Tag = dr

                li.ImageIndex = 0
                ' The match ignores case: a stored "Pipes" reselects the row whose wftable is
                ' "pipes".
                If strSelectedWFtable.ToLower = dr("wftable").ToString.ToLower Then
                    li.Selected = True
                End If
            Next
            m_WFDs = ds

        Catch ex As Exception
            modGeoSyncGo.ShowMessageGo(False, "Could not connect to GsWorkflows.")
        End Try
    End Sub

#End Region

End Class
