' Maintains the user's list of form definitions: it copies forms, removes field rows from the
' definition grid, previews the fields of one report tab, and moves forms to and from XML files in
' a folder under My Documents. Purging has two steps. The refresh button counts, for each form,
' the reports every user has made from it and lists forms with no reports in the purge tree.
' Checking nodes there enables the delete button. That button removes each checked form's project
' usages for every user and then the form itself. The constructor also tries to load the workflow
' table through ODBC into m_WFDs.
Partial Public Class frmManageForms
    Inherits System.Windows.Forms.Form

    Private m_UpdateFlg As Boolean = False
    ''' <summary>
    ''' WithEvents is what lets the Handles clause on m_Report_ReportTabIndexChanged receive this
    ''' report form's tab-change events; the instance is created together with this form.
    ''' </summary>
    Private WithEvents m_Report As frmReport = New frmReport
    Private m_FieldList As String = ""
    Private m_QuickForm As Boolean = False

    Public Sub New()
        InitializeComponent()

        ' Saving forms is turned off when there is no current project, or when the project has no
        ' ID yet.
        If g_GoProject Is Nothing Then
            dropSaveForms.Enabled = False
        ElseIf g_GoProject.GoProjectID Is Nothing Then
            dropSaveForms.Enabled = False
        End If

        Try
            ' DSN and CS get the same string, and modGetOdbcDataSet is given CS.
            m_ODBC.DSN = "DSN=GsGoCMCloud;UID=;PWD=;"
            m_ODBC.CS = "DSN=GsGoCMCloud;UID=;PWD=;"

            Dim oDs As DataSet = modGetOdbcDataSet(m_ODBC.CS, "Select * from GsWorkflows", "WF", "")

            ' If the query returns Nothing or throws, both strings are reset to empty and m_WFDs
            ' keeps whatever it held before.
            If oDs Is Nothing Then
                m_ODBC.DSN = ""
                m_ODBC.CS = ""
            Else
                m_WFDs = oDs
            End If
        Catch ex As Exception
            m_ODBC.DSN = ""
            m_ODBC.CS = ""

        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the field table on the report's selected tab from the UserDef grid. argRow is the
    ''' grid position where the tab's fields begin, and argIndex is the tab index; tab 0 is left
    ''' empty.
    ''' </summary>
    Private Sub m_Report_ReportTabIndexChanged(ByVal argIndex As Integer, ByVal argRow As Integer) Handles m_Report.ReportTabIndexChanged
        With m_Report
            'make sure table layout is setup right

            .TableLayoutPanel1.Parent = .TabControl2.SelectedTab
            ' The panel is cleared and its row count reset on every call, so fields from the tab
            ' shown before never carry over.
            With .TableLayoutPanel1
                .Visible = False
                .Controls.Clear()
                .RowCount = 0
                .Visible = True
            End With

            If argIndex = 0 Then
                Exit Sub

            End If

            .TableLayoutPanel1.Visible = False

            Dim intCount As Integer = UserDef.Rows.Count
            Dim intCntr As Integer = 0

            ' Rows before argRow are skipped by position. Column 0 is passed as the field name,
            ' column 2 as its type and column 3 as the third argument. A "list" row is always
            ' added with the type "text". Example: argRow = 2 and types [group, text, group, text,
            ' list, header] add row 2 as a group, row 3 as text and row 4 as text, then stop at
            ' row 5.
            For Each DGRow In UserDef.Rows
                'work down list until the index row is hit, 
                'the rows beyond index row must be only labels... everthing after is a label
                If intCntr = argRow Then
                    If DGRow.Cells(2).Value.ToString.ToLower = "list" Then
                        .AddtoForm(DGRow.Cells(0).Value, "text", DGRow.Cells(3).Value, "", "")
                    Else
                        .AddtoForm(DGRow.Cells(0).Value, DGRow.Cells(2).Value, DGRow.Cells(3).Value, "", "")
                    End If
                ElseIf intCntr > argRow Then
                    Dim strType As String = DGRow.cells(2).value.ToString.ToLower()

                    ' A following "group" row ends the walk. So does a "header" row, because
                    ' argIndex cannot be 0 by this point; the early exit above has already handled
                    ' that case.
                    If strType = "group" Then
                        Exit For
                    ElseIf strType = "header" Then
                        If argIndex = 0 Then
                            If DGRow.Cells(2).Value.ToString.ToLower = "list" Then
                                .AddtoForm(DGRow.Cells(0).Value, "text", DGRow.Cells(3).Value, "", "")
                            Else
                                .AddtoForm(DGRow.Cells(0).Value, DGRow.Cells(2).Value, DGRow.Cells(3).Value, "", "")
                            End If
                        Else
                            Exit For

                        End If
                    Else
                        If DGRow.Cells(2).Value.ToString.ToLower = "list" Then
                            .AddtoForm(DGRow.Cells(0).Value, "text", DGRow.Cells(3).Value, "", "")
                        Else
                            .AddtoForm(DGRow.Cells(0).Value, DGRow.Cells(2).Value, DGRow.Cells(3).Value, "", "")
                        End If
                    End If
                End If

                intCntr = intCntr + 1
            Next
            'have to delay messing with the angTable to allow it to process

            Dim sw As New Stopwatch()
            sw.Start()

            ' The loop spins on the UI thread for 200 ms, so the panel stays hidden while the new
            ' controls are added and laid out.
            While sw.ElapsedMilliseconds < 200

            End While

            sw.Stop()

            .TableLayoutPanel1.Visible = True
        End With
    End Sub

    Private Sub butDeleteField_Click(ByVal sender As System.Object,
                                     ByVal e As System.EventArgs) Handles butDeleteField.Click
        ' delete the field from the table and then only allow save and cancel
        Try
            ' When several rows are selected, only SelectedRows(0) is removed.
            If UserDef.SelectedRows.Count > 0 Then
                UserDef.Rows.Remove(UserDef.SelectedRows.Item(0))

                ' With the form list and the add, delete and copy buttons locked, the user cannot
                ' move to another form while the grid holds an unsaved deletion.
                butAdd.Enabled = False
                butDelete.Enabled = False
                butCopy.Enabled = False
                lsvForms.Enabled = False
                butCancel.Enabled = True
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub butCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCancel.Click
        'refill the display with original forms data
        butAdd.Enabled = True
        butDelete.Enabled = True
        butCopy.Enabled = True
        lsvForms.Enabled = True
        butCancel.Enabled = False

        ' FillDisplay reloads the grid from the stored form data, which drops any field deletions
        ' that were not saved.
        FillDisplay()
    End Sub

    Private Sub AddtoPurgeList(argNode As TreeNode)
    End Sub

    Private Sub butCopy_Click(ByVal sender As System.Object,
                              ByVal e As System.EventArgs) Handles butCopy.Click
        ' Make a copy of the current form
        ' Create a new form GUID
        ' Create a new entry for this form in the database
        ' Add this new form to the Form list and select it.
        ' any other data is update in the save event.
        Dim strGuid As String
        Try
            strGuid = Guid.NewGuid.ToString

            ShowWaitCursor(True)

            ' The new GUID record is created first. The source form, found by m_ActiveItem.Name,
            ' is then renamed and given the new RowKey, so UpdateGoForm writes the copy onto that
            ' new record. Example: "Survey" becomes " Copy of -Survey" and is marked NotInUse. If
            ' AddGoForm fails or the source is not found, nothing is shown.
            If g_Blob.AddGoForm(g_Blob.GoUser.WebID, strGuid) Then
                Dim objGoForm As GeoSyncGo.GoFormEntity = g_Blob.QueryGoForm(g_Blob.GoUser.WebID, m_ActiveItem.Name)

                If Not objGoForm Is Nothing Then
                    objGoForm.FormName = " Copy of -" & objGoForm.FormName
                    objGoForm.RowKey = strGuid
                    objGoForm.InUse = GeoSyncGo.InUseTypes.NotInUse

                    If g_Blob.UpdateGoForm(objGoForm) Then
                        ' The copy is read back by its GUID, so the list item's Tag and Name hold
                        ' the stored entity and its FormID.
                        objGoForm = g_Blob.QueryGoForm(g_Blob.GoUser.WebID, strGuid)

                        Dim lsvItem As ListViewItem = lsvForms.Items.Add(objGoForm.FormName)

                        lsvItem.ImageKey = "bluearrow"
                        lsvItem.Tag = objGoForm
                        lsvItem.Name = objGoForm.FormID
                        lsvItem.SubItems.Add("No")
                        lsvItem.Selected = True
                    Else
                        MsgBox("Unable to complete process ")
                    End If
                End If
            End If

            ShowWaitCursor(False)
        Catch ex As Exception
            ShowWaitCursor(False)
            MsgBox("Unable to complete process " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Counts the report entities for argFormID across every project of one user. It runs one
    ''' QueryGoReports call per project, so the refresh below makes forms × users × projects
    ''' queries.
    ''' </summary>
    Private Function GetReportCnt(argFormID As String, argGoUID As String) As Integer
        Try
            Dim oProjects As List(Of GeoSyncGo.GoProjectEntity) = g_Blob.QueryGoProjects(argGoUID)
            Dim cnt As Integer = 0

            For Each oProject As GeoSyncGo.GoProjectEntity In oProjects
                Dim oPForms As List(Of GeoSyncGo.GoReportEntity) = g_Blob.QueryGoReports(oProject.GoProjectID)

                For Each oForm As GeoSyncGo.GoReportEntity In oPForms
                    If oForm.FormID = argFormID Then
                        cnt = cnt + 1
                    End If
                Next
            Next

            Return cnt
        Catch ex As Exception
            ' Any failed query is passed on to the caller, so the form is not counted as unused.
            Throw

        End Try
    End Function
    Private Sub butRefreshPurgeReport_Click(ByVal sender As System.Object,
                                            ByVal e As System.EventArgs) Handles butRefreshPurgeReport.Click
        ShowWorkingGo(True, "Searching for reports...")
        Application.DoEvents()
        ' The delete button stays off until the trees are rebuilt and a node is checked again, so
        ' checks from an older listing cannot be acted on.
        butDeleteCheckedReports.Enabled = False
        'fill the report tree with all forms and counts of reports that exist for that form
        'fill the delete forms tree with all forms that have a report count of 0

        'get all forms
        'for each form, get all projects
        ' for each project all PForms
        'if pform = form then count ++
        Try
            Dim oRootNode As TreeNode = trvReport.Nodes(0)
            Dim oRootDeleteNode As TreeNode

            ' Both trees keep their root node. Only the children are cleared and rebuilt.
            oRootNode.Nodes.Clear()
            trvPurge.Nodes(0).Nodes.Clear()

            Dim cnt As Integer = 0, totcnt As Integer = 0
            Dim oUsers As List(Of GeoSyncGo.GoContainerEntity) = g_Blob.QueryGoUsers(g_Blob.GoUser.WebID, False)
            Dim oForms As List(Of GeoSyncGo.GoFormEntity) = g_Blob.QueryGoForms(g_Blob.GoUser.WebID)
            For Each oForm As GeoSyncGo.GoFormEntity In oForms
                totcnt = 0
                Dim oFormNode As TreeNode = oRootNode.Nodes.Add(oForm.FormName)

                oFormNode.Name = oForm.FormID
                ' Each user node is named with that user's GoUID and shows that user's count. The
                ' form node shows the sum. Example: counts of 3 and 0 give "Survey [3]", so the
                ' form is not purge-listed.
                For Each oUser As GeoSyncGo.GoContainerEntity In oUsers
                    Dim oUserNode As TreeNode = oFormNode.Nodes.Add(oUser.Description)
                    oUserNode.Name = oUser.GoUID
                    cnt = GetReportCnt(oForm.FormID, oUser.GoUID)
                    oUserNode.Text = oUserNode.Text & " [" & cnt.ToString & "]"
                    totcnt = totcnt + cnt
                Next

                oFormNode.Text = oFormNode.Text & " [" & totcnt.ToString & "]"
                ' Only forms with no reports from any user go to the purge tree. The node Name
                ' carries the FormID that the delete handler uses.
                If totcnt = 0 Then
                    oRootDeleteNode = trvPurge.Nodes(0).Nodes.Add(oForm.FormName)
                    oRootDeleteNode.Name = oForm.FormID
                End If
            Next
            oRootNode.Expand()
            trvPurge.Nodes(0).Expand()
            trvPurge.CheckBoxes = True
        Catch ex As Exception
            ' An exception ends the whole scan, so the trees hold only the forms handled before
            ' it.
            MsgBox("Error occurred: " & vbCrLf & ex.Message)
        End Try

        ShowWorkingGo(False, "")
    End Sub

    ''' <summary>
    ''' Despite its name, this removes only the project-form links (PForm entities) that match
    ''' argFormID, in every project of one user. It returns False on the first exception, and any
    ''' links already deleted stay deleted.
    ''' </summary>
    Private Function DeleteForm(argFormID As String, argGoUID As String) As Boolean
        Try
            Dim oProjects As List(Of GeoSyncGo.GoProjectEntity) = g_Blob.QueryGoProjects(argGoUID)
            Dim cnt As Integer = 0

            For Each oProject As GeoSyncGo.GoProjectEntity In oProjects
                Dim oPForms As List(Of GeoSyncGo.GoPFormEntity) = g_Blob.QueryGoPForms(oProject.GoProjectID)

                For Each oForm As GeoSyncGo.GoPFormEntity In oPForms
                    If oForm.FormID = argFormID Then
                        g_Blob.DeleteGoPForm(oForm)
                    End If
                Next
            Next

            Return True
        Catch ex As Exception
            Return False

        End Try
    End Function
    Private Sub butDeleteCheckedReports_Click(ByVal sender As System.Object,
                                              ByVal e As System.EventArgs) Handles butDeleteCheckedReports.Click
        ' Nothing happens unless ShowMessageGo returns True. The working indicator is cleared on
        ' either path.
        If ShowMessageGo(True, "Are you sure you want to delete the checked forms?") Then
            ShowWorkingGo(True, "Deleting Forms...")
            Application.DoEvents()

            'use the trvPurge tree to delete forms
            'loops thru the checked nodes and delete all usages
            'then delete form.

            Try
                Dim oUsers As List(Of GeoSyncGo.GoContainerEntity) = g_Blob.QueryGoUsers(g_Blob.GoUser.WebID, False)

                For Each oNode As TreeNode In trvPurge.Nodes(0).Nodes
                    If oNode.Checked = True Then
                        Dim blnRemoved As Boolean = True
                        For Each oUser As GeoSyncGo.GoContainerEntity In oUsers
                            If Not DeleteForm(oNode.Name, oUser.GoUID) Then blnRemoved = False
                        Next

                        ' The form entity is deleted only when link removal succeeded for every
                        ' user. Otherwise it stays, and the user is told by name.
                        If blnRemoved Then
                        Dim oForm As GeoSyncGo.GoFormEntity = g_Blob.QueryGoForm(g_Blob.GoUser.WebID, oNode.Name)

                        g_Blob.DeleteGoForm(oForm)
                        Else
                            MsgBox("Unable to remove all usages of " & oNode.Text)
                        End If
                    End If
                Next

                ' After deletion the form and project lists are reloaded and both purge trees are
                ' emptied, so the user must refresh again to see current counts.
                ClearDisplay()
                GetForms()
                GetProjects()
                trvPurge.Nodes(0).Nodes.Clear()
                trvReport.Nodes(0).Nodes.Clear()
            Catch ex As Exception
                g_Form.ShowMessage2(False, "Error occurred: " & vbCrLf & ex.Message)

            End Try
        End If

        ShowWorkingGo(False, "")
    End Sub

    Private Sub trvPurge_AfterCheck(ByVal sender As System.Object,
                                    ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trvPurge.AfterCheck
        'only if node.parent = nothing then ...
        If e.Node.Parent Is Nothing Then
            Exit Sub
        End If

        'is it a top level item
        'if so
        'enable delete button
        Dim blnHasChecked As Boolean = False

        ' Only the direct children of the root, which are the forms, decide whether the delete
        ' button is enabled.
        For Each oNode As TreeNode In trvPurge.Nodes(0).Nodes
            If oNode.Checked = True Then
                blnHasChecked = True
            End If
        Next

        butDeleteCheckedReports.Enabled = blnHasChecked
    End Sub

    Private Sub ImportFormsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImportFormsToolStripMenuItem.Click
        Dim strPath As String
        Dim oXMLHandler As GoXMLHandler
        Dim oFilePath As List(Of GoXMLHandler.objForm)

        ' Both folder levels are created before they are read, so a first import finds an empty
        ' Forms folder rather than a missing path.
        strPath = System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
        strPath += "\GeoSync Go"
        CreateFolder(strPath)

        strPath += "\Forms"
        CreateFolder(strPath)

        oXMLHandler = New GoXMLHandler()
        oFilePath = oXMLHandler.GetListofForms(strPath)

        ' Each form the handler returns is passed to AddExistingForm.
        For Each oLocForm As GoXMLHandler.objForm In oFilePath
            AddExistingForm(oLocForm)
        Next
    End Sub

    Private Sub ExportFormsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportFormsToolStripMenuItem.Click
        Dim strPath As String

        Try

            strPath = System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
            strPath += "\GeoSync Go"
            CreateFolder(strPath)

            strPath += "\Forms"
            CreateFolder(strPath)

            ' Each list item's Tag holds the GoFormEntity placed there when the list was filled,
            ' as butCopy_Click also does.
            For Each oitem As ListViewItem In lsvForms.Items
                Try
                Dim oForm As GeoSyncGo.GoFormEntity = oitem.Tag

                ' Besides the export folder, this makes sure a Forms folder under g_RootWebIDPath
                ' exists; the file itself is written under strPath.
                CreateFolder(CheckforSlash(g_RootWebIDPath) & "Forms")

                Dim oDs As New Data.DataSet
                ' FormDefinition is parsed as XML into the dataset. A single-row "info" table is
                ' then added that holds the form's ID, name, description, workflow ID and office
                ' process.
                Dim oStr As New IO.StringReader(oForm.FormDefinition)

                oDs.ReadXml(oStr)

                oDs.Tables.Add("info")
                oDs.Tables("info").Columns.Add("id", GetType(String))
                oDs.Tables("info").Columns.Add("name", GetType(String))
                oDs.Tables("info").Columns.Add("description", GetType(String))
                oDs.Tables("info").Columns.Add("workflowid", GetType(String))
                oDs.Tables("info").Columns.Add("officeprocess", GetType(String))

                Dim orow As DataRow = oDs.Tables("info").Rows.Add()

                orow("id") = oForm.FormID
                orow("name") = oForm.FormName
                orow("description") = oForm.FormDescription
                orow("workflowid") = oForm.WorkflowID
                orow("officeprocess") = oForm.OfficeProcess
                orow.AcceptChanges()

                ' WriteSchema puts the schema with the data. The file name is
                ' FormName-FormID.goform.xml; for example, "Survey" with ID "abc" gives
                ' "Survey-abc.goform.xml".
                oDs.WriteXml(CheckforSlash(strPath) & oForm.FormName & "-" & oForm.FormID & ".goform.xml",
                             Data.XmlWriteMode.WriteSchema)

                oDs.Dispose()
                oDs = Nothing
                Catch exForm As Exception
                    MsgBox("Unable to export form " & oitem.Text & ": " & vbCrLf & exForm.Message)
                End Try
            Next

        Catch ex As Exception

        End Try


    End Sub
End Class
