' Lets the user edit form definitions in a form-management window. Selecting an entry in lsvForms
' loads its properties and field grid. Field rows are added or changed through a modal
' frmEditField dialog. butUpdate turns the grid plus ten fixed header rows into one-line DataSet
' XML and saves it through g_Blob. m_ActiveItem and lsvForms.Tag both point at the selected list
' item, whose Tag is the GoFormEntity every handler reads or writes. GetProjects colours forms
' assigned to a project LightGreen and marks them in use, which blocks their deletion and makes a
' save copy the new definition into each project's copy.
Imports System.Data.OleDb
Imports GarraNo
Partial Public Class frmManageForms
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Rebuilds the right-hand panes for m_ActiveItem, so m_ActiveItem must already be set; its Tag
    ''' must be a GoFormEntity or the cast fails.
    ''' </summary>
    Private Sub FillDisplay()
        Dim argItem As GeoSyncGo.GoFormEntity
        argItem = m_ActiveItem.Tag
        LoadProps()
        LoadUserDef()
        ' Setting Dock to Top and then back to Fill changes the property twice, so the reloaded
        ' grid is laid out again to fill its container.
        UserDef.Dock = DockStyle.Top
        UserDef.Dock = DockStyle.Fill
        ' Only NoEditsAllowed locks the field-editing controls; every other InUse value leaves
        ' adding and deleting fields enabled.
        If argItem.InUse = GeoSyncGo.InUseTypes.NoEditsAllowed Then
            butAddField.Enabled = False
            butDeleteField.Enabled = False
            ToolStripDropDownButton1.Enabled = False
        Else
            butAddField.Enabled = True
            butDeleteField.Enabled = True
            ToolStripDropDownButton1.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Tracks the selected form in both lsvForms.Tag and m_ActiveItem and swaps the arrow and check
    ''' icons between the old and new item; any exception is swallowed.
    ''' </summary>
    Private Sub lsvForms_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lsvForms.SelectedIndexChanged
        Try
            If lsvForms.SelectedItems.Count > 0 Then
                If m_ActiveItem Is Nothing = False Then
                    ' Reselecting the current item returns early, so the grid is not reloaded and
                    ' unsaved field edits stay in place.
                    If m_ActiveItem.Index = lsvForms.SelectedItems(0).Index Then Exit Sub
                End If

                ' lsvForms.Tag holds the previously checked item, so its icon can be set back to
                ' the arrow before the new one is marked.
                If lsvForms.Tag Is Nothing = False Then
                    Dim prevItem As ListViewItem = lsvForms.Tag
                    prevItem.ImageKey = "bluearrow"
                    lsvForms.Tag = Nothing
                    m_ActiveItem = Nothing
                End If

                Dim argItem As ListViewItem = lsvForms.SelectedItems(0)
                argItem.ImageKey = "check"
                lsvForms.Tag = argItem
                m_ActiveItem = argItem
                ' GetProjects paints forms that belong to a project LightGreen, so assigned forms
                ' cannot be deleted from here.
                If argItem.BackColor = Color.LightGreen Then
                    butDelete.Enabled = False
                Else
                    butDelete.Enabled = True
                End If

                ' FillDisplay runs only after m_ActiveItem points at the new item, because
                ' LoadProps and FillDisplay read its Tag.
                FillDisplay()
                SplitContainer2.Panel2.Enabled = True
                SplitContainer2.Panel1.Enabled = True
                SplitContainer3.Panel1.Enabled = True
                SplitContainer3.Panel2.Enabled = True
            End If


        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Deletes the active form through g_Blob and removes it from the list only when DeleteGoForm
    ''' returns True; otherwise the list and display stay unchanged.
    ''' </summary>
    Private Sub butDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDelete.Click
        Try
            If m_ActiveItem Is Nothing = False Then
                Dim argFormItem As GeoSyncGo.GoFormEntity = m_ActiveItem.Tag
                ShowWaitCursor(True)
                If g_Blob.DeleteGoForm(argFormItem) = True Then
                    lsvForms.Items.Remove(m_ActiveItem)
                    lsvForms.Tag = Nothing
                    m_ActiveItem = Nothing
                    ClearDisplay()

                End If


            End If
            ' The wait cursor is reset on both the normal path and the Catch path, so a failing
            ' delete does not leave it showing.
            ShowWaitCursor(False)
        Catch ex As Exception
            ShowWaitCursor(False)
        End Try
    End Sub
    ''' <summary>
    ''' Empties the property fields and both grids and disables the editing panels, leaving nothing
    ''' selected to edit.
    ''' </summary>
    Private Sub ClearDisplay()
        Try
            txtDesc.Text = ""
            txtName.Text = ""
            cboWFID.Items.Clear()
            cboTable.Items.Clear()
            cboWFID.Text = ""
            cboTable.Text = ""
            UserDef.Rows.Clear()
            FixedDef.Rows.Clear()
            SplitContainer2.Panel2.Enabled = False
            SplitContainer2.Panel1.Enabled = False
            SplitContainer3.Panel2.Enabled = False
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Resets every property control, then fills them from m_ActiveItem's GoFormEntity when an item
    ''' is active.
    ''' </summary>
    Private Sub LoadProps()
        Try

            txtDesc.Text = ""
            txtName.Text = ""
            cboWFID.Items.Clear()
            cboTable.Items.Clear()
            cboWFID.Text = ""
            cboTable.Text = ""
            ' In quick-form mode the workflow and table combos are disabled and the two checkboxes
            ' are hidden.
            cboWFID.Enabled = m_QuickForm = False
            cboTable.Enabled = m_QuickForm = False

            chkUpdateFeatures.Checked = 0
            chkUseGPS.Checked = 0
            chkUseGPS.Visible = m_QuickForm = False
            chkUpdateFeatures.Visible = m_QuickForm = False
            ToolStripDropDownButton1.Visible = False
            dropFormTools.Visible = False

            ' Cleared here before the grid is reloaded; butAddField_Click splits this comma list
            ' into the field-name choices.
            m_FieldList = ""


            If m_ActiveItem Is Nothing = False Then
                If m_WFDs Is Nothing = False Then
                    ' Each workflow row becomes an entry of the form WebID.wftable, taken from the
                    ' first table of m_WFDs.
                    For Each drido As Object In m_WFDs.Tables(0).Rows
                        cboWFID.Items.Add(g_Blob.GoUser.WebID() & "." & drido("wftable"))
                        Debug.WriteLine(g_Blob.GoUser.WebID() & "." & drido("wftable"))
                    Next
                End If
                Dim argItem As GeoSyncGo.GoFormEntity = m_ActiveItem.Tag
                With argItem
                    txtName.Text = .FormName
                    txtDesc.Text = .FormDescription
                    cboWFID.Text = ""
                    cboTable.Text = ""
                    Try
                        ' Each assignment has its own Try, so a bad WorkflowID leaves the combo
                        ' blank without skipping the OfficeProcess parsing below.
                        cboWFID.Text = .WorkflowID
                    Catch ex As Exception

                    End Try
                    Try
                        ' OfficeProcess holds table|usegps|updatefeatures; for example
                        ' "Poles|True|False" gives table Poles, GPS checked, update unchecked.
                        Dim tablearray() As String = .OfficeProcess.Split("|")
                        cboTable.Text = tablearray(0)
                        ' Relies on implicit string-to-Boolean conversion; if fewer than three
                        ' parts exist, the index error is caught and the earlier assignments stay.
                        chkUseGPS.Checked = tablearray(1)
                        chkUpdateFeatures.Checked = tablearray(2)
                    Catch ex As Exception

                    End Try

                End With
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Opens frmEditField for a new field and, unless it is cancelled, appends one row to UserDef.
    ''' </summary>
    Private Sub butAddField_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAddField.Click
        Try
            Dim argFormItem As New frmEditField
            argFormItem.cboType.Text = "Text"
            argFormItem.ODBC = m_ODBC

            ' When m_FieldList is empty, Split returns one empty string, so the name drop-down
            ' gets a single blank entry.
            For Each item As String In m_FieldList.Split(",")
                argFormItem.txtName.Items.Add(item)
            Next
            argFormItem.ShowDialog()
            If argFormItem.Cancel = False Then
                ' Form switching, adding, deleting and copying stay locked after a field is added
                ' until butUpdate_Click enables them again.
                butAdd.Enabled = False
                butDelete.Enabled = False
                butCopy.Enabled = False
                lsvForms.Enabled = False
                butCancel.Enabled = True
                Dim n As Integer = UserDef.Rows.Add
                Dim argRow As DataGridViewRow = UserDef.Rows(n)
                argRow.Cells(0).Style.BackColor = Color.White
                argRow.Cells(1).Style.BackColor = Color.White
                argRow.Cells(2).Style.BackColor = Color.White
                argRow.Cells(3).Style.BackColor = Color.White
                argRow.Cells(0).Value = argFormItem.txtName.Text
                argRow.Cells(1).Value = argFormItem.txtPrompt.Text
                argRow.Cells(2).Value = argFormItem.cboType.Text
                argRow.Cells(3).Value = ""
                ' Both list variants are stored with type List, and column 3 holds the non-empty
                ' entries joined by commas.
                If argFormItem.cboType.Text.ToLower = "list" Or argFormItem.cboType.Text.ToLower = "list - yes,no,na" Then
                    argRow.Cells(2).Value = "List"
                    Dim strList As String = ""
                    For Each item As String In argFormItem.ListBox1.Items
                        ' For example, entries A, empty and B build "A,B," and the TrimEnd below
                        ' turns that into "A,B".
                        If item <> "" Then strList &= item & ","
                    Next
                    strList = strList.TrimEnd(",")
                    argRow.Cells(3).Value = strList
                End If
                ' Group rows are coloured LightGreen across all four cells to set them apart from
                ' ordinary field rows.
                If argFormItem.cboType.Text.ToLower = "group" Then
                    argRow.Cells(0).Style.BackColor = Color.LightGreen
                    argRow.Cells(1).Style.BackColor = Color.LightGreen
                    argRow.Cells(2).Style.BackColor = Color.LightGreen
                    argRow.Cells(3).Style.BackColor = Color.LightGreen
                End If
            End If
            ' The dialog is disposed on both the OK and Cancel paths once its values have been
            ' copied.
            argFormItem.Dispose()
            argFormItem = Nothing
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Loads one UserDef row into frmEditField and writes the edited values back unless the dialog
    ''' is cancelled; any exception, such as a bad index or no active form, is swallowed.
    ''' </summary>
    Private Sub EditFieldRow(ByVal argRow As Integer)
        Try
            Dim argFormItem As New frmEditField
            Dim argGroupItem As DataGridViewRow = UserDef.Rows(argRow)
            Dim formEntity As GeoSyncGo.GoFormEntity = m_ActiveItem.Tag

            argFormItem.cboType.Text = "Text"
            If argGroupItem.Cells(2).Value Is Nothing = False Then
                argFormItem.cboType.Text = argGroupItem.Cells(2).Value
            End If
            If argGroupItem.Cells(0).Value Is Nothing = False Then
                argFormItem.txtName.Text = argGroupItem.Cells(0).Value
            End If
            If argGroupItem.Cells(1).Value Is Nothing = False Then
                argFormItem.txtPrompt.Text = argGroupItem.Cells(1).Value
            End If
            Dim afieldlist As String()
            Dim strList As String = ""
            ' An empty column 3 splits into one empty string, which the non-empty filter below
            ' skips.
            If argGroupItem.Cells(3).Value Is Nothing = False Then
                afieldlist = argGroupItem.Cells(3).Value.ToString.Split(",")
                strList = argGroupItem.Cells(3).Value.ToString
            Else
                afieldlist = strList.Split(",")
            End If
            ' The stored preset list "na;na,yes;yes,no;no" is shown as the Yes/No/NA type instead
            ' of being loaded entry by entry into the list box.
            If strList.ToLower = "na;na,yes;yes,no;no" Then
                argFormItem.cboType.Text = "List - Yes,No,NA"

            Else
                strList = ""
                For Each item As String In afieldlist
                    If item <> "" Then argFormItem.ListBox1.Items.Add(item)

                Next
            End If

            ' For a form already in use the field name is locked; a date field also has its type
            ' locked, and the dialog title gets "(In Use)".
            If formEntity.InUse = GeoSyncGo.InUseTypes.InUse Then
                If argFormItem.cboType.Text.ToLower = "date" Then

                    argFormItem.txtName.Enabled = False
                    argFormItem.cboType.Enabled = False

                    argFormItem.Text = argFormItem.Text & " (In Use)"


                Else

                    argFormItem.txtName.Enabled = False

                    argFormItem.Text = argFormItem.Text & " (In Use)"

                End If
            End If
            argFormItem.ShowDialog()
            If argFormItem.Cancel = False Then
                argGroupItem.Cells(0).Value = argFormItem.txtName.Text
                argGroupItem.Cells(1).Value = argFormItem.txtPrompt.Text
                argGroupItem.Cells(2).Value = argFormItem.cboType.Text
                argGroupItem.Cells(3).Value = ""
                ' strList starts empty here; only one of the two list branches below can match the
                ' chosen type.
                strList = ""
                If argFormItem.cboType.Text.ToLower = "list" Then
                    For Each item As String In argFormItem.ListBox1.Items
                        If item <> "" Then strList &= item & ","

                    Next
                    strList = strList.TrimEnd(",")
                    argGroupItem.Cells(3).Value = strList
                End If
                ' The Yes/No/NA choice is saved with type List, and column 3 holds whatever
                ' entries the dialog's list box contains.
                If argFormItem.cboType.Text.ToLower = "list - yes,no,na" Then
                    argGroupItem.Cells(2).Value = "List"

                    For Each item As String In argFormItem.ListBox1.Items
                        If item <> "" Then strList &= item & ","

                    Next
                    strList = strList.TrimEnd(",")
                    argGroupItem.Cells(3).Value = strList
                End If

                ' Colours are reset to white first, so a row changed from group to another type
                ' loses its green shading.
                argGroupItem.Cells(0).Style.BackColor = Color.White
                argGroupItem.Cells(1).Style.BackColor = Color.White
                argGroupItem.Cells(2).Style.BackColor = Color.White
                argGroupItem.Cells(3).Style.BackColor = Color.White
                If argFormItem.cboType.Text.ToLower = "group" Then
                    argGroupItem.Cells(0).Style.BackColor = Color.LightGreen
                    argGroupItem.Cells(1).Style.BackColor = Color.LightGreen
                    argGroupItem.Cells(2).Style.BackColor = Color.LightGreen
                    argGroupItem.Cells(3).Style.BackColor = Color.LightGreen
                End If

            End If
            argFormItem.Dispose()
            argFormItem = Nothing
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' A double-click on a column header passes RowIndex -1; the lookup then fails inside
    ''' EditFieldRow's Try and nothing opens.
    ''' </summary>
    Private Sub UserDef_CellMouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles UserDef.CellMouseDoubleClick
        EditFieldRow(e.RowIndex)
    End Sub

    Private Sub UserDef_RowHeaderMouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles UserDef.RowHeaderMouseDoubleClick
        EditFieldRow(e.RowIndex)
    End Sub
    ''' <summary>
    ''' Reloads ListView2 with every project except open and shared ones, records each project's
    ''' assigned forms, and marks those forms in lsvForms.
    ''' </summary>
    Friend Sub GetProjects()
        Try
            Dim projectList As List(Of GeoSyncGo.GoProjectEntity) = g_Blob.QueryGoProjects(True)
            Dim argItem As ListViewItem
            Dim projectitem As frmManageForms.Project = Nothing
            ListView2.Items.Clear()
            m_UpdateFlg = False
            tlUpdateFormAssignments.Enabled = False
            For Each item As GeoSyncGo.GoProjectEntity In projectList
                ' Open and shared projects fall into the empty branch and are left out of the
                ' list.
                If item.ProjectType.ToLower = "open" Or item.ProjectType.ToLower = "shared" Then
                Else
                    argItem = ListView2.Items.Add(item.GoProjectID & "- >" & item.Description)
                    projectitem = New frmManageForms.Project
                    projectitem.ID = item.GoProjectID
                    projectitem.Desc = item.Description
                    ' The count subitem is read before the loop below adds this project's forms.
                    argItem.SubItems.Add(projectitem.GetList.Count.ToString)
                    argItem.Tag = projectitem
                    argItem.ImageIndex = 7

                    Dim FormObjs As List(Of GeoSyncGo.GoPFormEntity) = g_Blob.QueryGoPForms(item.GoProjectID)

                    For Each fitem As GeoSyncGo.GoPFormEntity In FormObjs
                        projectitem.AddtoList(fitem)
                        ' Forms are matched by list-item Name against FormID; each match gets
                        ' "Yes" and the LightGreen colour that blocks deletion.
                        For Each lvitem As ListViewItem In lsvForms.Items
                            If lvitem.Name = fitem.FormID Then
                                lvitem.SubItems(1).Text = "Yes"
                                lvitem.BackColor = Color.LightGreen
                                Dim litem As GeoSyncGo.GoFormEntity = lvitem.Tag

                                If litem Is Nothing = False Then
                                    ' A form first found in a project is promoted from NotInUse to
                                    ' InUse and saved; NoEditsAllowed forms are left as they are.
                                    If litem.InUse = GeoSyncGo.InUseTypes.NotInUse Then
                                        litem.InUse = GeoSyncGo.InUseTypes.InUse
                                        g_Blob.UpdateGoForm(litem)
                                    End If
                                End If

                            Else
                            End If
                        Next
                    Next
                End If
            Next
            CountForms()

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Serialises the grid to a formdef table, saves it with the form properties through g_Blob,
    ''' and copies it to project copies when the form is in use; any failure shows a message box.
    ''' </summary>
    Private Sub butUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butUpdate.Click
        Try
            Dim MyDataSet As New DataSet
            Dim MyDocTable As DataTable
            MyDocTable = MyDataSet.Tables.Add("formdef")
            MyDocTable.Columns.Add("field", GetType(System.String))
            MyDocTable.Columns.Add("prompt", GetType(System.String))
            MyDocTable.Columns.Add("type", GetType(System.String))
            MyDocTable.Columns.Add("list", GetType(System.String))
            MyDocTable.Columns.Add("key", GetType(System.String))
            Dim linecnt As Integer = 0

            ' Each field row gets key col1, col2 and so on by grid position, so reordering rows
            ' changes their keys.
            For Each row As DataGridViewRow In UserDef.Rows
                linecnt += 1
                Dim dRow As DataRow = MyDocTable.Rows.Add
                dRow(0) = row.Cells(0).Value
                dRow(1) = row.Cells(1).Value
                dRow(2) = row.Cells(2).Value

                If dRow(2).ToString.ToLower = "list" Then

                    ' List values are stored with a trailing comma, so "A,B" becomes "A,B,"; a
                    ' list row with Nothing in column 3 throws and ends the save in the outer
                    ' Catch.
                    If row.Cells(3).Value.ToString().EndsWith(",") = False Then
                        dRow(3) = row.Cells(3).Value & ","
                    Else
                        dRow(3) = row.Cells(3).Value
                    End If


                    ' Failures pushing the list options to the ODBC source are ignored, so the
                    ' save continues.
                    Try
                        UpdateODBCFieldOption(m_ODBC.CS, dRow(0), dRow(3))
                    Catch ex As Exception

                    End Try

                Else
                    dRow(3) = row.Cells(3).Value
                End If
                dRow(4) = "col" & linecnt.ToString
            Next
            Dim arowvalue As String = ""
            ' Appends ten fixed header rows after the fields; i - 1 runs 0 to 9, and each row uses
            ' the same name for field, prompt and key, with an empty list.
            For i = 1 To 10
                Dim dRow = MyDocTable.Rows.Add
                dRow(0) = arowvalue
                dRow(1) = arowvalue
                dRow(2) = "header"
                dRow(3) = arowvalue
                dRow(4) = arowvalue
                Select Case i - 1
                    Case 0
                        dRow(0) = "reportid"
                        dRow(1) = "reportid"
                        dRow(4) = "reportid"

                    Case 1
                        dRow(0) = "formid"
                        dRow(1) = "formid"
                        dRow(4) = "formid"

                    Case 2
                        dRow(0) = "linkid"
                        dRow(1) = "linkid"
                        dRow(4) = "linkid"

                    Case 3
                        dRow(0) = "linkinfo"
                        dRow(1) = "linkinfo"
                        dRow(4) = "linkinfo"

                    Case 4
                        dRow(0) = "gpsinfo"
                        dRow(1) = "gpsinfo"
                        dRow(4) = "gpsinfo"

                    Case 5
                        dRow(0) = "latitude"
                        dRow(1) = "latitude"
                        dRow(4) = "latitude"

                    Case 6
                        dRow(0) = "longitude"
                        dRow(1) = "longitude"
                        dRow(4) = "longitude"

                    Case 7
                        dRow(0) = "deviceid"
                        dRow(1) = "deviceid"
                        dRow(4) = "deviceid"


                    Case 8
                        dRow(0) = "lastupdated"
                        dRow(1) = "lastupdated"
                        dRow(4) = "lastupdated"

                    Case 9
                        dRow(0) = "projectid"
                        dRow(1) = "projectid"
                        dRow(4) = "projectid"

                End Select
            Next


            MyDocTable.AcceptChanges()

            If m_ActiveItem Is Nothing = False Then
                Dim argFormItem As GeoSyncGo.GoFormEntity = m_ActiveItem.Tag
                argFormItem.WorkflowID = cboWFID.Text

                ' Builds the same table|usegps|updatefeatures string that LoadProps splits, with
                ' Boolean.ToString giving True or False.
                argFormItem.OfficeProcess = cboTable.Text & "|" & chkUseGPS.Checked.ToString & "|" & chkUpdateFeatures.Checked.ToString

                Dim aDef As String
                ' Tabs, line feeds and carriage returns are stripped, so the stored definition is
                ' the DataSet XML on a single line.
                aDef = MyDataSet.GetXml()
                aDef = aDef.Replace(vbTab, "")
                aDef = aDef.Replace(vbLf, "")
                aDef = aDef.Replace(Chr(13), "")


                argFormItem.FormName = txtName.Text
                argFormItem.FormDescription = txtDesc.Text
                argFormItem.FormDefinition = aDef
                m_ActiveItem.Text = argFormItem.FormName
                g_Blob.UpdateGoForm(argFormItem)

                ' For an in-use form, every project copy with the same FormID, compared without
                ' case, receives the new definition and is saved.
                If argFormItem.InUse = GeoSyncGo.InUseTypes.InUse Then
                    For Each litem As ListViewItem In ListView2.Items
                        Dim argproject As frmManageForms.Project = litem.Tag
                        For Each pitem As GeoSyncGo.GoPFormEntity In argproject.GetList()
                            If pitem.FormID.ToLower = argFormItem.FormID.ToLower Then
                                pitem.FormDefinition = argFormItem.FormDefinition
                                g_Blob.UpdateGoPForm(pitem)
                            End If
                        Next
                    Next
                End If

                DeleteFile2(aDef)

            End If
            ' Re-enables the controls that butAddField_Click locked; on an exception the Catch
            ' skips this, so they stay locked.
            butAdd.Enabled = True
            butDelete.Enabled = True
            butCopy.Enabled = True
            lsvForms.Enabled = True
            butCancel.Enabled = False
        Catch ex As Exception
            MessageBox.Show("The form could not be saved: " & ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub
    ''' <summary>
    ''' Shows the forms of the selected project in lsvDevices and moves the check icon from the
    ''' previously selected project to this one.
    ''' </summary>
    Private Sub ListView2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView2.SelectedIndexChanged
        Dim itm As ListViewItem

        ' ListView2.Tag holds the previously checked project item, whose icon goes back to image
        ' index 7, the index GetProjects assigns.
        If ListView2.Tag Is Nothing = False Then
            Dim PItem As ListViewItem = ListView2.Tag

            PItem.ImageIndex = 7
            ListView2.Tag = Nothing
        End If

        lsvDevices.Items.Clear()
        m_ActiveProject = Nothing
        ' With no selection the device list stays empty, m_ActiveProject stays Nothing and adding
        ' devices is disabled.
        If ListView2.SelectedItems.Count = 0 Then
            tlAddDevices.Enabled = False
            ListView2.Tag = Nothing
        Else


            tlAddDevices.Enabled = True
            m_ActiveProject = ListView2.SelectedItems(0).Tag


            ' Each project form becomes a row named by its FormID, with its description and ID as
            ' subitems and the entity in Tag.
            For Each fitem As GeoSyncGo.GoPFormEntity In m_ActiveProject.GetList()
                itm = lsvDevices.Items.Add(fitem.FormName)
                itm.Name = fitem.FormID
                itm.SubItems.Add(fitem.FormDescription)
                itm.SubItems.Add(fitem.FormID)
                itm.ImageKey = "formgreen"
                itm.Tag = fitem
            Next

            ListView2.SelectedItems(0).ImageKey = "check"
            ListView2.Tag = ListView2.SelectedItems(0)
        End If


    End Sub


End Class
