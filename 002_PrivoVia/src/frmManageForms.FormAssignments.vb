' Manages which forms are assigned to projects and edits the UserDef field grid. Each row in
' lsvDevices carries a GoPFormEntity in its Tag. Every add or delete there is mirrored into
' m_ActiveProject's list, sets m_UpdateFlg and enables the Update button, and CountForms then
' refreshes the per-project counts in ListView2. Update writes every project's list through g_Blob
' and reloads with GetProjects, while Reset reloads without writing. The UserDef handlers reorder
' and append field rows, and selecting the second tab builds a report preview from those rows.
Imports PrivoVia.GeoSyncGo

Partial Public Class frmManageForms
    Inherits System.Windows.Forms.Form

    Private Sub tlDeleteChecked_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlDeleteChecked.Click
        ' The count is read once up front because CheckedItems shrinks with each removal; every
        ' pass therefore takes index 0, the next still-checked row, rather than an index i that
        ' would run past the end.
        Dim intCount As Integer = Me.lsvDevices.CheckedItems.Count
        Dim entity As GoPFormEntity

        For i As Integer = 0 To intCount - 1
            ' Remove entity
            entity = lsvDevices.CheckedItems(0).Tag
            ' The project's list is kept in step with the view, since the Update button saves from
            ' the list and not from the rows.
            m_ActiveProject.RemovefromList(entity)

            Me.lsvDevices.Items.Remove(lsvDevices.CheckedItems(0))
            m_UpdateFlg = True
            tlUpdateFormAssignments.Enabled = True
        Next

        ' Update form counts
        CountForms()

    End Sub

    Private Sub tlUncheckAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlUncheckAll.Click
        Dim which As ListViewItem

        For Each which In lsvDevices.Items
            which.Checked = False
        Next
    End Sub

    Private Sub tlCheckAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlCheckAll.Click
        Dim which As ListViewItem

        For Each which In lsvDevices.Items
            which.Checked = True
        Next

    End Sub

    Private Sub tlAddDevices_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlAddDevices.Click
        ' Reuses the device picker dialog, relabelled so that it lists forms instead of devices.
        Dim xfrmPickDevice As New frmPickDevice
        Dim entity As GoPFormEntity

        xfrmPickDevice.Text = "Pick Forms"
        xfrmPickDevice.lsv.Columns(0).Text = "Form Name"

        For Each which As ListViewItem In lsvForms.Items
            Dim form As GoFormEntity
            form = which.Tag
            ' Each picker row holds the GoFormEntity in its Tag, so the checked rows can be turned
            ' back into forms after the dialog closes.
            Dim item As ListViewItem = xfrmPickDevice.lsv.Items.Add(which.Text)
            item.Name = form.FormDescription
            item.Tag = form
        Next

        xfrmPickDevice.ShowDialog()

        ' On cancel nothing is added, but the dialog is still disposed below.
        If Not xfrmPickDevice.Cancel Then

            For Each which As ListViewItem In xfrmPickDevice.lsv.CheckedItems

                Dim form As GoFormEntity
                form = which.Tag
                ' Find matches on the item key (Name), and assigned rows are keyed by FormID
                ' below, so a form that is already assigned returns one match and is skipped
                ' instead of being added twice.
                Dim checkForm As ListViewItem() = lsvDevices.Items.Find(form.FormID, False)

                If checkForm.Length = 0 Then
                    ' Add GoPForm unless it's already added
                    Dim itm As ListViewItem = lsvDevices.Items.Add(which.Text)
                    itm.SubItems.Add(form.FormDescription)
                    itm.SubItems.Add(form.FormID)
                    itm.Name = form.FormID
                    itm.ImageKey = "greenform"

                    ' A new assignment entity is built from the active project's ID and the form's
                    ' ID, and it carries copies of the form's definition, description and name so
                    ' that Update can store the definition later.
                    entity = New GoPFormEntity(m_ActiveProject.ID, form.FormID)
                    With entity
                        .FormDefinition = form.FormDefinition
                        .FormDescription = form.FormDescription
                        .FormName = form.FormName
                    End With

                    itm.Tag = entity
                    m_ActiveProject.AddtoList(entity)
                    m_UpdateFlg = True
                    tlUpdateFormAssignments.Enabled = True
                End If
            Next

            ' Update form counts
            CountForms()

        End If
        xfrmPickDevice.Dispose()
        xfrmPickDevice = Nothing

    End Sub

    ''' <summary>
    ''' Sets the second column of every project row in ListView2 to the length of that project's
    ''' list. Every item there must have a Project in its Tag and at least two subitems.
    ''' </summary>
    Private Sub CountForms()

        For Each which As ListViewItem In Me.ListView2.Items
            Dim project As Project
            project = which.Tag
            which.SubItems(1).Text = project.GetList.Count.ToString
        Next
    End Sub

    Private Sub tlUpdateDeviceAssignments_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlUpdateFormAssignments.Click

        Try
            ' Every project listed is saved, not only the active one, because each can hold
            ' unsaved edits made while it was active.
            For Each which As ListViewItem In Me.ListView2.Items

                Dim project As Project = which.Tag
                ' The stored assignments are cleared first and then rebuilt from the list. If
                ' clearing fails, that project is skipped without a message and its stored
                ' assignments stay as they were.
                If g_Blob.ClearGoPForms(project.ID) Then
                    For Each Form As GoPFormEntity In project.GetList
                        ' The definition is written only after the assignment row was added. A
                        ' failed add is skipped silently; only a failed definition update is
                        ' reported.
                        If g_Blob.AddGoPForm(project.ID, Form.FormID) Then
                            If Not g_Blob.UpdateGoPForm(Form) Then
                                MessageBox.Show("The definition of form " & Form.FormName & " could not be stored.")
                            End If
                        End If
                    Next
                End If
            Next
            ' Reloading replaces the in-memory lists with what was stored. An exception jumps past
            ' this call, so the projects after the failing one keep their unsaved state.
            GetProjects()
        Catch ex As Exception
            MessageBox.Show("The form assignments could not be saved: " & ex.Message)
        End Try

    End Sub

    Private Sub tlReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlReset.Click
        ' Drops the assignment changes not yet stored with Update and reloads them from the cloud.
        GetProjects()
    End Sub


#Region "UserDef"


    ''' <summary>
    ''' Moves the selected field up by inserting a copy above it and deleting the original. For
    ''' example, when row 3 is selected, a blank row goes in at 2, the original shifts to 4, its
    ''' values are copied into 2, and row 4 is removed, so the old row 2 ends up at 3.
    ''' </summary>
    Private Sub butMoveUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butMoveUp.Click

        Try
            ' move selected row up one row in user def
            Dim tmpRow As DataGridViewRow
            Dim tmpRowID As Integer

            If UserDef.SelectedRows.Count > 0 Then
                ' get first selected row
                tmpRow = UserDef.SelectedRows(0)
                tmpRowID = tmpRow.Index

                ' Rows 0 and 1 are not moved, which keeps row 0 as the first row. This Return also
                ' skips the button changes at the end.
                If tmpRowID <= 1 Then
                    Return
                End If

                ' add blank row to insert position
                UserDef.Rows.Insert(tmpRowID - 1, 1)

                ' copy row to insert position
                Dim prevRow As DataGridViewRow = tmpRow
                UserDef.Rows(tmpRowID - 1).Cells(0).Value = tmpRow.Cells(0).Value
                UserDef.Rows(tmpRowID - 1).Cells(1).Value = tmpRow.Cells(1).Value
                UserDef.Rows(tmpRowID - 1).Cells(2).Value = tmpRow.Cells(2).Value
                UserDef.Rows(tmpRowID - 1).Cells(3).Value = tmpRow.Cells(3).Value

                ' set normal color to field
                UserDef.Rows(tmpRowID - 1).Cells(0).Style.BackColor = Color.White
                UserDef.Rows(tmpRowID - 1).Cells(1).Style.BackColor = Color.White
                UserDef.Rows(tmpRowID - 1).Cells(2).Style.BackColor = Color.White
                UserDef.Rows(tmpRowID - 1).Cells(3).Style.BackColor = Color.White

                ' Rows whose type is "group" keep their green highlight after the move. A type
                ' cell that holds Nothing throws here, and the empty Catch ends the move without
                ' any message.
                If prevRow.Cells(2).Value.ToString.ToLower = "group" Then
                    UserDef.Rows(tmpRowID - 1).Cells(0).Style.BackColor = Color.LightGreen
                    UserDef.Rows(tmpRowID - 1).Cells(1).Style.BackColor = Color.LightGreen
                    UserDef.Rows(tmpRowID - 1).Cells(2).Style.BackColor = Color.LightGreen
                    UserDef.Rows(tmpRowID - 1).Cells(3).Style.BackColor = Color.LightGreen
                End If

                ' remove old row
                prevRow = Nothing
                ' The blank insert pushed the original down by one, so it now sits at tmpRowID +
                ' 1.
                UserDef.Rows.RemoveAt(tmpRowID + 1)

                UserDef.Rows(tmpRowID - 1).Selected = True
                UserDef.CurrentCell = UserDef.Rows(tmpRowID - 1).Cells(0)

            End If
            ' After any reorder, add, delete, copy and form switching stay off until the change is
            ' cancelled or saved.
            butAdd.Enabled = False
            butDelete.Enabled = False
            butCopy.Enabled = False
            lsvForms.Enabled = False
            butCancel.Enabled = True

        Catch ex As Exception

        End Try

    End Sub
    Private Sub butMoveDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butMoveDown.Click
        Try
            Dim tmpRow As DataGridViewRow
            Dim tmpRowID As Integer

            If UserDef.SelectedRows.Count > 0 Then
                ' get firts selected row
                tmpRow = UserDef.SelectedRows(0)
                tmpRowID = tmpRow.Index

                ' The last row cannot move down, and row 0 is kept fixed as in the move-up
                ' handler.
                If tmpRowID = UserDef.Rows.Count - 1 Then
                    Return
                End If

                If tmpRowID = 0 Then
                    Return
                End If

                ' add blank row to insert position
                UserDef.Rows.Insert(tmpRowID + 2, 1)

                Dim prevRow As DataGridViewRow = tmpRow
                UserDef.Rows(tmpRowID + 2).Cells(0).Value = tmpRow.Cells(0).Value
                UserDef.Rows(tmpRowID + 2).Cells(1).Value = tmpRow.Cells(1).Value
                UserDef.Rows(tmpRowID + 2).Cells(2).Value = tmpRow.Cells(2).Value
                UserDef.Rows(tmpRowID + 2).Cells(3).Value = tmpRow.Cells(3).Value

                ' set normal color to field
                UserDef.Rows(tmpRowID + 2).Cells(0).Style.BackColor = Color.White
                UserDef.Rows(tmpRowID + 2).Cells(1).Style.BackColor = Color.White
                UserDef.Rows(tmpRowID + 2).Cells(2).Style.BackColor = Color.White
                UserDef.Rows(tmpRowID + 2).Cells(3).Style.BackColor = Color.White

                ' rehighlight
                If prevRow.Cells(2).Value.ToString.ToLower = "group" Then
                    UserDef.Rows(tmpRowID + 2).Cells(0).Style.BackColor = Color.LightGreen
                    UserDef.Rows(tmpRowID + 2).Cells(1).Style.BackColor = Color.LightGreen
                    UserDef.Rows(tmpRowID + 2).Cells(2).Style.BackColor = Color.LightGreen
                    UserDef.Rows(tmpRowID + 2).Cells(3).Style.BackColor = Color.LightGreen
                End If

                ' delete original row
                prevRow = Nothing
                UserDef.Rows.RemoveAt(tmpRowID)

                ' After the removal, the copy has shifted up from tmpRowID + 2 to tmpRowID + 1.
                UserDef.Rows(tmpRowID + 1).Selected = True
                UserDef.CurrentCell = UserDef.Rows(tmpRowID + 1).Cells(0)

            End If
            butAdd.Enabled = False
            butDelete.Enabled = False
            butCopy.Enabled = False
            lsvForms.Enabled = False
            butCancel.Enabled = True

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Appends one field row with name, prompt, type and an empty value column, taken from the edit
    ''' dialog, which opens with "Text" as its type.
    ''' </summary>
    Private Sub butAddGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAddGroup.Click
        Try

            Dim dlg As New frmEditField
            dlg.cboType.Text = "Text"
            dlg.ShowDialog()
            If Not dlg.Cancel Then
                Dim rw As DataGridViewRow = UserDef.Rows(UserDef.Rows.Add())
                rw.Cells(0).Value = dlg.txtName.Text
                rw.Cells(1).Value = dlg.txtPrompt.Text
                rw.Cells(2).Value = dlg.cboType.Text
                rw.Cells(3).Value = ""

                ' Both list choices are stored as type "List". Their non-empty entries are joined
                ' with commas, so entries "Yes", "" and "No" give "Yes,No" once TrimEnd drops the
                ' trailing comma.
                If dlg.cboType.Text.ToLower = "list" Or dlg.cboType.Text.ToLower = "list - yes,no,na" Then
                    rw.Cells(2).Value = "List"
                    Dim strValue As String = ""
                    For Each strLine As String In dlg.ListBox1.Items
                        If Not strLine = "" Then strValue = strValue & strLine & ","
                    Next
                    strValue = strValue.TrimEnd(","c)
                    rw.Cells(3).Value = strValue
                End If

            End If
            dlg.Dispose()
            dlg = Nothing
        Catch ex As Exception

        End Try
    End Sub
    Private Sub TabControl2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl2.SelectedIndexChanged
        Try
            ' The preview is rebuilt from scratch each time the second tab is selected.
            If TabControl2.SelectedIndex = 1 Then
                ' Form report
                m_Report.ClearForm()
                m_Report.ShowInTaskbar = False
                m_Report.WindowState = FormWindowState.Minimized
                ' The report's layout panel is moved into this form's panLayout, so the report
                ' form itself is shown minimized and off the taskbar while only its panel is
                ' visible.
                m_Report.panLayout.Parent = panLayout
                m_Report.Show()
                m_Report.IsPreview = True
                With m_Report
                    Dim intCount As Integer = 0
                    Dim mainCnt As Integer = 0
                    ' add ability for multiple macro report
                    mainCnt = .TabControl2.TabPages.Count
                    ' transfer header/section to TableLayout
                    .TableLayoutPanel1.Parent = .TabControl2.TabPages(mainCnt - 1)
                    .TabControl2.TabPages(mainCnt - 1).Name = "header"
                    .TabControl2.TabPages(mainCnt - 1).Text = "Header"
                    ' Removes the mainCnt - 1 tabs in front of the last one, leaving only the
                    ' renamed Header tab that now holds TableLayoutPanel1.
                    For intCount = 1 To mainCnt - 1
                        .TabControl2.TabPages.RemoveAt(0)
                    Next
                    .TabControl2.Visible = True
                    .TabControl2.Enabled = True

                    intCount = 0
                    ' Each "group" row adds a tab whose key and caption are the row's name, and
                    ' the tab's Tag holds that row's index. For example, rows A (group), x (text),
                    ' B (group) and h (header) give tabs A with Tag 0 and B with Tag 2, plus
                    ' Header with Tag 3.
                    For Each row As DataGridViewRow In UserDef.Rows
                        Select Case row.Cells(2).Value.ToString.ToLower
                            Case "group"
                                .TabControl2.TabPages.Add(row.Cells(0).Value, row.Cells(0).Value)
                                .TabControl2.TabPages(row.Cells(0).Value).Tag = intCount
                            Case "header"
                                .TabControl2.TabPages("header").Tag = intCount
                                ' Rows after the first "header" row are not read.
                                Exit For
                        End Select
                        intCount = intCount + 1
                    Next
                End With
            End If
        Catch ex As Exception

        End Try
    End Sub

#End Region


End Class
