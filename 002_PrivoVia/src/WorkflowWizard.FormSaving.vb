''' <summary>
''' WorkflowWizard's form list (Add, Update, Save and Cancel, with the project assignment), the
''' workflow definition's add column, move up, pick options and feature drag, the map layer's
''' order and build, and the data import; GetProjects and ImportDBF are the wizard's own, like
''' the members of those names in frmManageForms and frmWorkflows.
''' </summary>
Partial Public Class WorkflowWizard

#Region "Workflow Form: add, update, cancel, projects"

    ''' <summary>
    ''' A new blank form bound to this workflow's table, the way butCopy binds a copy: GetForms
    ''' lists only forms whose WorkflowID is WebID.table.
    ''' </summary>
    Private Sub butAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butAdd.Click
        Try
            Dim guidform As String = Guid.NewGuid.ToString
            ShowWaitCursor(True)
            If g_Blob.AddGoForm(g_Blob.GoUser.WebID, guidform) Then
                Dim gform As GoFormEntity = g_Blob.QueryGoForm(g_Blob.GoUser.WebID, guidform)
                If Not gform Is Nothing Then
                    gform.FormName = "NewForm-" & gform.FormID
                    gform.FormDefinition = ""
                    gform.WorkflowID = g_Blob.GoUser.WebID & "." & txtWFTable.Text
                    gform.OfficeProcess = "Simple WF:vw" & txtWFTable.Text & "|False|False"
                    gform.InUse = GeoSyncGo.InUseTypes.NotInUse
                    If g_Blob.UpdateGoForm(gform) Then
                        gform = g_Blob.QueryGoForm(g_Blob.GoUser.WebID, guidform)
                        Dim rs As ListViewItem = lsvForms.Items.Add(gform.FormName)
                        rs.ImageKey = "bluearrow"
                        rs.Tag = gform
                        rs.Name = gform.FormID
                        rs.SubItems.Add("No")
                        rs.Selected = True
                    Else
                        MsgBox("Unable to complete process ")
                    End If
                End If
            End If
            ShowWaitCursor(False)
        Catch ex As Exception
            ShowWaitCursor(False)
        End Try
    End Sub

    Private Sub butUpdate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butUpdate.Click
        SaveForm()
    End Sub

    ''' <summary>The Form Designer's Save does the same as the form list's Update.</summary>
    Private Sub butSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butSave.Click
        SaveForm()
    End Sub

    ''' <summary>
    ''' Writes the active form: its field grid as the "formdef" definition (field, prompt, type,
    ''' list, key, default, required, then the ten header fields every report carries), name,
    ''' description, workflow and office process ("table|useGPS|updateFeatures", the format
    ''' LoadProps reads). List options also go to the field-options table. Then the checked
    ''' projects get the form and the unchecked ones lose it (SaveFormAssignments).
    ''' </summary>
    Private Sub SaveForm()
        Try
            If Not m_ActiveItem Is Nothing Then
                Dim dsDef As New DataSet
                Dim dtDef As DataTable = dsDef.Tables.Add("formdef")
                For Each sCol As String In New String() {"field", "prompt", "type", "list", "key", "default", "required"}
                    dtDef.Columns.Add(sCol, GetType(System.String))
                Next
                Dim linecnt As Integer = 0
                For Each row As DataGridViewRow In UserDef.Rows
                    linecnt += 1
                    Dim dRow As DataRow = dtDef.Rows.Add
                    dRow(0) = row.Cells(0).Value
                    dRow(1) = row.Cells(1).Value
                    dRow(2) = row.Cells(2).Value
                    dRow(3) = "" & row.Cells(3).Value
                    If dRow(2).ToString.ToLower = "list" Then
                        ' List values are saved with a trailing comma, as the form builder saves them.
                        If dRow(3).ToString.EndsWith(",") = False Then dRow(3) = dRow(3) & ","
                        Try
                            UpdateODBCFieldOption(m_ODBC.CS, dRow(0), dRow(3))
                        Catch ex As Exception
                        End Try
                    End If
                    dRow(4) = "col" & linecnt.ToString
                    ' Every row carries all seven values, so the columns read back in this order.
                    dRow(5) = "" & row.Cells(5).Value
                    dRow(6) = If(row.Cells(6).Value Is Nothing OrElse IsDBNull(row.Cells(6).Value), "No", row.Cells(6).Value)
                Next
                For Each sHeader As String In New String() {"reportid", "formid", "linkid", "linkinfo", "gpsinfo", "latitude", "longitude", "deviceid", "lastupdated", "projectid"}
                    dtDef.Rows.Add(sHeader, sHeader, "header", "", sHeader, "", "No")
                Next
                dtDef.AcceptChanges()

                Dim aDef As String = dsDef.GetXml()
                aDef = aDef.Replace(vbTab, "").Replace(vbLf, "").Replace(vbCr, "")

                Dim argFormItem As GoFormEntity = m_ActiveItem.Tag
                argFormItem.WorkflowID = cboWFID.Text
                argFormItem.OfficeProcess = cboTable.Text & "|" & chkUseGPS.Checked.ToString & "|" & chkUpdateFeatures.Checked.ToString
                argFormItem.FormName = txtName.Text
                argFormItem.FormDescription = txtDesc.Text
                argFormItem.FormDefinition = aDef
                m_ActiveItem.Text = argFormItem.FormName
                txtActiveForm.Text = argFormItem.FormName
                g_Blob.UpdateGoForm(argFormItem)

                SaveFormAssignments()
            End If
        Catch ex As Exception

        End Try
        butAdd.Enabled = True
        butDelete.Enabled = True
        butCopy.Enabled = True
        lsvForms.Enabled = True
        butCancel.Enabled = False
    End Sub

    ''' <summary>Drops the unsaved edits: the active form is shown again as stored.</summary>
    Private Sub butCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butCancel.Click
        butAdd.Enabled = True
        butDelete.Enabled = True
        butCopy.Enabled = True
        lsvForms.Enabled = True
        butCancel.Enabled = False
        If Not m_ActiveItem Is Nothing Then FillDisplay()
    End Sub

    ''' <summary>
    ''' The tables a form of the chosen workflow can write to: the workflow's feature view, in the
    ''' "Simple WF:" form butCopy and the form import store, and its inspection view.
    ''' </summary>
    Private Sub cboWFID_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboWFID.SelectedIndexChanged
        cboTable.Items.Clear()
        cboTable.Text = ""
        If cboWFID.SelectedIndex >= 0 Then
            Dim sWFID As String = cboWFID.Items(cboWFID.SelectedIndex)
            If Not m_WFDs Is Nothing Then
                For Each drow As DataRow In m_WFDs.Tables(0).Rows
                    If (g_Blob.GoUser.WebID & "." & drow("wftable")).ToString.ToLower = sWFID.ToLower Then
                        cboTable.Items.Add("Simple WF:vw" & drow("wftable"))
                        cboTable.Items.Add("Advanced WF:vw" & drow("wftable") & "Inspection")
                    End If
                Next
                If cboTable.Items.Count > 0 Then cboTable.SelectedIndex = 0
            End If
        End If
    End Sub

    ''' <summary>A typed change of the form's name or description is an edit to save or cancel.</summary>
    Private Sub txtName_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtName.TextChanged
        If txtName.Focused Then SetFormEdited()
    End Sub

    Private Sub txtDesc_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtDesc.TextChanged
        If txtDesc.Focused Then SetFormEdited()
    End Sub

    ''' <summary>While an edit is pending only Cancel, Update and Save act on the form list.</summary>
    Private Sub SetFormEdited()
        butAdd.Enabled = False
        butDelete.Enabled = False
        butCopy.Enabled = False
        lsvForms.Enabled = False
        butCancel.Enabled = True
    End Sub

    ''' <summary>
    ''' Lists the account's own projects in ListView2 (open and shared ones belong to other
    ''' accounts), each item's Tag the project, checked where the active form is assigned. A form
    ''' that a project uses is marked in use.
    ''' </summary>
    Friend Sub GetProjects()
        Try
            ListView2.Items.Clear()
            If m_ActiveItem Is Nothing Or m_Projects Is Nothing Then Exit Sub
            Dim gform As GoFormEntity = m_ActiveItem.Tag
            For Each p As GoProjectEntity In m_Projects
                Dim sType As String = ("" & p.ProjectType).ToLower
                If sType = "open" Or sType = "shared" Then Continue For
                Dim li As ListViewItem = ListView2.Items.Add(p.GoProjectID & "- >" & p.Description)
                li.Tag = p
                For Each pf As GoPFormEntity In g_Blob.QueryGoPForms(p.GoProjectID)
                    If pf.FormID.ToLower = gform.FormID.ToLower Then
                        li.Checked = True
                        If m_ActiveItem.SubItems.Count > 1 Then m_ActiveItem.SubItems(1).Text = "Yes"
                        If gform.InUse = GeoSyncGo.InUseTypes.NotInUse Then
                            gform.InUse = GeoSyncGo.InUseTypes.InUse
                            g_Blob.UpdateGoForm(gform)
                        End If
                    End If
                Next
            Next
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "Report preview"

    ''' <summary>
    ''' The preview's group tab changed: its layout shows the fields from the group's row
    ''' (argRow) down to the next group or header row.
    ''' </summary>
    Private Sub m_Report_ReportTabIndexChanged(ByVal argIndex As Integer, ByVal argRow As Integer) Handles m_Report.ReportTabIndexChanged
        With m_Report
            .TableLayoutPanel1.Parent = .TabControl2.SelectedTab
            With .TableLayoutPanel1
                .Visible = False
                .Controls.Clear()
                .RowCount = 0
                .Visible = True
            End With
            If argIndex = 0 Then Exit Sub

            .TableLayoutPanel1.Visible = False
            Dim intCntr As Integer = 0
            For Each DGRow As DataGridViewRow In UserDef.Rows
                If intCntr >= argRow Then
                    Dim strType As String = DGRow.Cells(2).Value.ToString.ToLower
                    If intCntr > argRow And (strType = "group" Or strType = "header") Then Exit For
                    ' List fields are previewed as plain text fields.
                    If strType = "list" Then
                        .AddtoForm(DGRow.Cells(0).Value, "text", DGRow.Cells(3).Value, "", "")
                    Else
                        .AddtoForm(DGRow.Cells(0).Value, DGRow.Cells(2).Value, DGRow.Cells(3).Value, "", "")
                    End If
                End If
                intCntr += 1
            Next
            Application.DoEvents()
            .TableLayoutPanel1.Visible = True
        End With
    End Sub

#End Region

#Region "Tabs"

    ''' <summary>
    ''' A tab shows its lists when it is entered: the map layer columns and the customized layers
    ''' of the chosen layer type (Feature when none is chosen), the print templates of the chosen
    ''' kind (Feature when none is chosen).
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TabControl1.SelectedIndexChanged
        Try
            If TabControl1.SelectedTab Is TabPage5 Or TabControl1.SelectedTab Is TabPage7 Then
                If cboMapLayerType.SelectedIndex < 0 Then cboMapLayerType.SelectedIndex = 0
                If TabControl1.SelectedTab Is TabPage7 Then butRefreshLayers_Click(butRefreshLayers, New EventArgs)
            ElseIf TabControl1.SelectedTab Is TabPage1 Then
                If RadioButton4.Checked Or RadioButton5.Checked Then
                    RadioButton4_CheckedChanged(RadioButton4, New EventArgs)
                Else
                    RadioButton4.Checked = True
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "Workflow Definition: columns"

    ''' <summary>
    ''' Adds a column to the workflow table and its inspection table, as the imports do, then
    ''' rebuilds the views and reloads both lists.
    ''' </summary>
    Private Sub butAddColumn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butAddColumn.Click
        Dim dlg As New frmAddColumn
        dlg.ShowDialog()
        If Not dlg.Cancel Then
            Dim colName As String = dlg.txtColname.Text
            ' Spaces, commas and hyphens are stripped: commas split the lists built from names.
            colName = colName.Replace(" ", "").Replace(",", "").Replace("-", "")
            flgNoSave = True
            Dim cwf As New clsWorkFlows
            Dim item As ListViewItem = lsvFeature.Items(colName.ToLower)
            If item Is Nothing Then
                If cwf.IsUserColumn(colName) Then
                    item = lsvFeature.Items.Add(colName)
                    item.Name = colName.ToLower
                    item.SubItems.Add(dlg.ComboBox1.Text)
                    item.SubItems.Add(dlg.txtWidth.Text)
                    item.Checked = True
                    cwf.AddField(GetConnectionString(m_ODBC.CS), txtWFTable.Text, item.Text, item.SubItems(1).Text, item.SubItems(2).Text)
                    cwf.AddField(GetConnectionString(m_ODBC.CS), txtWFTable.Text & "Inspection", item.Text, item.SubItems(1).Text, item.SubItems(2).Text)
                Else
                    ShowMessageGo(False, "Column name is protected")
                End If
            Else
                ShowMessageGo(False, "Column name in use")
            End If
            flgLoading = False
            flgNoSave = False
            SaveViews()
            butRefreshColumns_Click(butRefreshColumns, New EventArgs)
        End If
        dlg.Dispose()
    End Sub

    ''' <summary>The first item cannot move up. SaveViews still runs when nothing moved.</summary>
    Private Sub butMoveColUp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butMoveColUp.Click
        flgLoading = True
        If lsvFeature.SelectedItems.Count <> 0 Then
            Dim t As ListViewItem = lsvFeature.SelectedItems(0)
            If t.Index <> 0 Then
                Dim iIdx As Integer = t.Index
                t = CType(t.Clone, ListViewItem)
                lsvFeature.Items.Remove(lsvFeature.SelectedItems(0))
                lsvFeature.Items.Insert(iIdx - 1, t)
                t.Selected = True
            End If
        End If
        SaveViews()
        flgLoading = False
    End Sub

    Private Sub butPickoptions_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butPickoptions.Click
        If lsvFeature.SelectedItems.Count = 0 Then Exit Sub
        EditODBCOptions(lsvFeature.SelectedItems(0).Text)
    End Sub

    ''' <summary>
    ''' Edits a column's pick option and alias in the field-options table, when the table
    ''' answers. The option is a token such as "&lt;pickdate&gt;", "" for none, or a pick list.
    ''' </summary>
    Private Sub EditODBCOptions(ByVal colName As String)
        Dim found As Boolean = False
        Dim fList As Boolean = False
        Dim fAlias As String = ""
        Dim dValues As String = GetODBCFieldOption2(m_ODBC.CS, colName, found, fList, fAlias)
        If Not found Then Exit Sub
        Dim dlg As New frmODBCFieldOptions
        dlg.SetColumn(colName, "list", fAlias)
        Select Case dValues.ToLower
            Case "" : dlg.fOption = enuFieldOpts.none
            Case "<pickfile>" : dlg.fOption = enuFieldOpts.pickfile
            Case "<pickfolder>" : dlg.fOption = enuFieldOpts.pickfolder
            Case "<pickstreet>" : dlg.fOption = enuFieldOpts.pickstreet
            Case "<pickintersection>" : dlg.fOption = enuFieldOpts.pickintersection
            Case "<pickaddress>" : dlg.fOption = enuFieldOpts.pickaddress
            Case "<getlocation>" : dlg.fOption = enuFieldOpts.getlocation
            Case "<pickdate>" : dlg.fOption = enuFieldOpts.pickdate
            Case "<comment>" : dlg.fOption = enuFieldOpts.comment
            Case Else
                dlg.fOption = enuFieldOpts.list
                dlg.txtList.Text = dValues
        End Select
        dlg.ShowDialog()
        If Not dlg.Cancel Then
            Select Case dlg.fOption
                Case enuFieldOpts.none : dValues = ""
                Case enuFieldOpts.list : dValues = dlg.txtList.Text
                Case Else : dValues = "<" & dlg.fOption.ToString & ">"
            End Select
            UpdateODBCFieldOption2(m_ODBC.CS, colName, dValues, dlg.txtAlias.Text)
        End If
        dlg.Dispose()
    End Sub

    ''' <summary>
    ''' Column picker for a DBF file: the file is copied beside itself as temp99.dbf and read as
    ''' table temp99; each picked column goes to the workflow table and its inspection table.
    ''' </summary>
    Private Sub ImportDBF()
        Try
            Dim ofd As New OpenFileDialog()
            ofd.Filter = "DBF files (*.dbf)|*.dbf"
            ofd.FilterIndex = 1
            ofd.Title = "Pick Source File"
            ofd.Multiselect = False
            If ofd.ShowDialog() <> Windows.Forms.DialogResult.Cancel Then
                Dim sFile As String = ofd.FileName
                Dim folder As String = ""
                Dim fn As String = ""
                GetFileName(sFile, fn, folder)
                IO.File.Copy(sFile, folder & "temp99.dbf", True)
                sFile = folder & "temp99.dbf"
                Dim dlg As New frmPickTable
                dlg.Text = "Select Columns..."
                dlg.ListBox1.SelectionMode = SelectionMode.MultiSimple
                Dim ds As DataSet = modGetOdbcDataSetSchema(sFile, "select * from temp99", "temp99", "")
                If Not ds Is Nothing Then
                    For Each r As DataColumn In ds.Tables(0).Columns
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
                            Dim item As ListViewItem = lsvFeature.Items(sar(0).ToLower)
                            If item Is Nothing Then
                                If cwf.IsUserColumn(sar(0)) Then
                                    item = lsvFeature.Items.Add(sar(0))
                                    item.Name = sar(0).ToLower
                                    item.SubItems.Add(sar(1))
                                    item.SubItems.Add(sar(2))
                                    item.Checked = True
                                    cwf.AddField(GetConnectionString(m_ODBC.CS), txtWFTable.Text, item.Text, item.SubItems(1).Text, item.SubItems(2).Text)
                                    cwf.AddField(GetConnectionString(m_ODBC.CS), txtWFTable.Text & "Inspection", item.Text, item.SubItems(1).Text, item.SubItems(2).Text)
                                Else
                                    ShowMessageGo(False, "Column name is protected")
                                End If
                            Else
                                ShowMessageGo(False, "Column name in use")
                            End If
                        Next
                    End If
                End If
                dlg.Dispose()
                IO.File.Delete(folder & "temp99.dbf")
            End If
            ofd.Dispose()
        Catch ex As Exception
            MsgBox("Error: " & ex.Message)
        End Try
    End Sub

#End Region

#Region "Workflow Definition: feature list drag and check"

    Private Sub lsvFeature_DragDrop(ByVal sender As Object, ByVal e As DragEventArgs) Handles lsvFeature.DragDrop
        If lsvFeature.SelectedItems.Count = 0 Then Exit Sub
        Dim p As Point = lsvFeature.PointToClient(New Point(e.X, e.Y))
        Dim lsi As ListViewItem = lsvFeature.GetItemAt(p.X, p.Y)
        If lsi Is Nothing Then Exit Sub
        flgLoading = True
        Dim iPos As Integer = lsi.Index
        Dim lsiArray(lsvFeature.SelectedItems.Count) As ListViewItem
        Dim iCounter As Integer
        For iCounter = 0 To lsvFeature.SelectedItems.Count - 1
            lsiArray(iCounter) = lsvFeature.SelectedItems(iCounter)
        Next
        For iCounter = 0 To lsvFeature.SelectedItems.Count - 1
            Dim lsiTemp As ListViewItem = lsiArray(iCounter)
            Dim iTempPos As Integer = iPos
            ' Dropping an item onto itself ends the drop; the items moved so far are saved.
            If lsiTemp.Index = iPos Then Exit For
            If lsiTemp.Index < iPos Then
                iTempPos += 1
            Else
                iTempPos = iPos + iCounter
            End If
            lsvFeature.Items.Insert(iTempPos, CType(lsiTemp.Clone, ListViewItem))
            lsvFeature.Items.Remove(lsiTemp)
        Next
        flgLoading = False
        SaveViews()
    End Sub

    Private Sub lsvFeature_DragEnter(ByVal sender As Object, ByVal e As DragEventArgs) Handles lsvFeature.DragEnter
        For Each sFormat As String In e.Data.GetFormats()
            If sFormat.Equals("System.Windows.Forms.ListView+SelectedListViewItemCollection") Then
                e.Effect = DragDropEffects.Move
            End If
        Next
    End Sub

    Private Sub lsvFeature_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles lsvFeature.GotFocus
        flgLoading = False
    End Sub

    ''' <summary>ProjectID stays in the feature view: unchecking it is undone.</summary>
    Private Sub lsvFeature_ItemCheck(ByVal sender As Object, ByVal e As ItemCheckEventArgs) Handles lsvFeature.ItemCheck
        If flgLoading Then Exit Sub
        If lsvFeature.Items(e.Index).Text.ToLower = "projectid" Then e.NewValue = e.CurrentValue
    End Sub

    ''' <summary>
    ''' As for the inspection list: a check change rebuilds the views once. Where the list does not
    ''' take the veto above (Mono's ListView), ProjectID is checked again here.
    ''' </summary>
    Private Sub lsvFeature_ItemChecked(ByVal sender As Object, ByVal e As ItemCheckedEventArgs) Handles lsvFeature.ItemChecked
        If Not flgLoading AndAlso Not e.Item.Checked AndAlso e.Item.Text.ToLower = "projectid" Then
            e.Item.Checked = True
            Exit Sub
        End If
        If lsvFeature.SelectedItems.Count > 1 Then
            If m_CheckCount = lsvFeature.SelectedItems.Count - 1 Then
                If flgLoading = False Then SaveViews()
            End If
            m_CheckCount += 1
        Else
            If flgLoading = False Then SaveViews()
        End If
    End Sub

#End Region

#Region "Workflow Layer"

    ''' <summary>The order of the map layer columns takes effect when the layer is built.</summary>
    Private Sub butMapUp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butMapUp.Click
        MoveMapColumn(-1)
    End Sub

    Private Sub butMapDown_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butMapDown.Click
        MoveMapColumn(1)
    End Sub

    Private Sub MoveMapColumn(ByVal argStep As Integer)
        If ListView3.SelectedItems.Count = 0 Then Exit Sub
        Dim lvi As ListViewItem = ListView3.SelectedItems(0)
        Dim iPos As Integer = lvi.Index + argStep
        If iPos < 0 Or iPos >= ListView3.Items.Count Then Exit Sub
        lvi = CType(lvi.Clone, ListViewItem)
        ListView3.Items.Remove(ListView3.SelectedItems(0))
        ListView3.Items.Insert(iPos, lvi)
        lvi.Selected = True
    End Sub

    ''' <summary>
    ''' Saves the checked map layer columns, in the list's order, as the maplayer view of the
    ''' chosen table (feature or inspection), then writes the workflow's map layer from it into
    ''' each checked project (GeoSearchLayers\name.gse.xml, or nameInspection.gse.xml).
    ''' </summary>
    Private Sub butBuildLayer_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butBuildLayer.Click
        ShowWorkingGo(True, "Building Layer...")
        Application.DoEvents()
        Dim flgOrigXMLEdit As Boolean = g_AllowXMLEdit
        Dim flgOrigODBCEdit As Boolean = g_AllowODBCEdit
        Try
            Dim bInspection As Boolean = (cboMapLayerType.SelectedIndex = 1)
            Dim gTable As String = txtWFTable.Text & If(bInspection, "Inspection", "")
            Dim szSelect As String = ""
            For Each item As ListViewItem In ListView3.CheckedItems
                Select Case item.SubItems(1).Text.ToLower
                    Case "string", "int32", "integer", "double", "datetime"
                        szSelect &= "[" & item.Text & "],"
                End Select
            Next
            Dim cWF As New clsWorkFlows
            cWF.CreateMapLayerView(GetConnectionString(m_ODBC.CS), gTable, szSelect)

            Call ClearGsGoMapLayer(bInspection)

            Dim lAutoPublish As Integer = If(chkAutoPublish.Checked, 1, 0)
            Dim szFolder As String = g_RootData & "\GsGo\" & g_Blob.GoUser.GoUID & "\"
            Dim szKeyFields As String() = {"xlong", "ylat"}
            g_AllowXMLEdit = chkAllowAdd.Checked
            g_AllowODBCEdit = chkAllowEdit.Checked
            Dim aFields As String() = GetMapLayerFieldList()
            For Each item As ListViewItem In ListView4.Items
                If item.Checked Then
                    Dim project As GoProjectEntity = item.Tag
                    Dim szFile As String = szFolder & project.GoProjectID & "\GeoSearchLayers\" & txtWFName.Text & If(bInspection, "Inspection", "") & ".gse.xml"
                    WriteODBCtoXML(aFields, m_ODBC.CS, "lyr" & gTable, 1, "MUID_G", szFile, szKeyFields, New List(Of String), txtMapDefaults.Text, txtRelates.Text, "", gTable, lAutoPublish)
                End If
            Next
        Catch ex As Exception
            MsgBox("Error: " & ex.Message)
        Finally
            g_AllowXMLEdit = flgOrigXMLEdit
            g_AllowODBCEdit = flgOrigODBCEdit
        End Try
        ShowWorkingGo(False, "")
    End Sub

#End Region

#Region "Data Import"

    Private Sub butSQLImport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butSQLImport.Click
        Dim fSQL As New frmSQLShapeImport
        fSQL.SetODBC(m_ODBC)
        fSQL.ShowDialog()
        fSQL.Dispose()
    End Sub

#End Region

End Class
