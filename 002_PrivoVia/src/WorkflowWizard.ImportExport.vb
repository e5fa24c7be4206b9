' Handles the import and export side of the workflow wizard: it writes a workflow template folder
' from the wizard's controls, builds inspection-layer XML for each checked project, adds columns
' that are missing between the feature table and its Inspection table, and moves single form
' definitions in and out as XML files. Most handlers read the list views directly, so their
' current contents and order are the shared state. The flgLoading flag guards lsvInsp_ItemChecked
' while the buttons and drag-and-drop rebuild lsvInsp, and each of those moves ends with a call to
' SaveViews. Import and export of forms go through the Documents\GeoSync Go\Forms folder.
Imports System.IO
Imports PrivoVia.GeoSyncGo

Partial Public Class WorkflowWizard
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' This writes &lt;Documents&gt;\GeoSync Go\Export\WorkFlowTemplates\&lt;name&gt;\ containing
    ''' &lt;name&gt;.ini.xml, &lt;name&gt;.ini, &lt;name&gt;.ini.table.txt and a forms folder. Any
    ''' failure is reported in a message.
    ''' </summary>
    Private Sub llExportTemplate_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llExportTemplate.LinkClicked
        ' The whole export sits in one Try, so the first failure stops the remaining files and
        ' reports a message, and any files already written stay on disk.
        Try

            ' Each level is appended and then created in turn, so every parent folder exists
            ' before its child is created. The workflow name is used as the folder name as typed.
            Dim szFile As String = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\GeoSync Go"
            CreateFolder(szFile)
            szFile += "\Export"
            CreateFolder(szFile)
            szFile += "\WorkFlowTemplates"
            CreateFolder(szFile)
            szFile += "\" & txtWFName.Text
            CreateFolder(szFile)

            ' Calls the refresh-layers button handler directly, with that button as sender, before
            ' any list view is read into the data set.
            Call butRefreshLayers_Click(butRefreshLayers, New System.EventArgs)

            'Create temp table to hold config
            Dim ds As New DataSet
            ' The six tables below are later addressed only by index 0 to 5, so the order of these
            ' Add calls fixes which index means which table. Reordering them would send rows into
            ' the wrong table.
            ds.Tables.Add("WF")
            ds.Tables(0).Columns.Add("wfname", GetType(System.String))
            ds.Tables(0).Columns.Add("wftype", GetType(System.String))
            ds.Tables(0).Columns.Add("wftable", GetType(System.String))
            ds.Tables(0).Columns.Add("wfdescription", GetType(System.String))
            ds.Tables(0).Columns.Add("wfsettings", GetType(System.String))

            ' Table 1 ("columns") receives every feature column, checked or not, while table 3
            ' ("vwfeature") receives only the checked ones.
            ds.Tables.Add("columns")
            ds.Tables(1).Columns.Add("name", GetType(System.String))
            ds.Tables(1).Columns.Add("type", GetType(System.String))
            ds.Tables(1).Columns.Add("size", GetType(System.String))
            ds.Tables(1).Columns.Add("default", GetType(System.String))

            ' Table 2 is the only table whose fourth column is filled from a sub-item. The others
            ' always store an empty default.
            ds.Tables.Add("customlayers")
            ds.Tables(2).Columns.Add("name", GetType(System.String))
            ds.Tables(2).Columns.Add("where", GetType(System.String))
            ds.Tables(2).Columns.Add("edit", GetType(System.String))
            ds.Tables(2).Columns.Add("publish", GetType(System.String))

            'list of feature view columns
            ds.Tables.Add("vwfeature")
            ds.Tables(3).Columns.Add("name", GetType(System.String))
            ds.Tables(3).Columns.Add("type", GetType(System.String))
            ds.Tables(3).Columns.Add("size", GetType(System.String))
            ds.Tables(3).Columns.Add("default", GetType(System.String))

            'list of inspection view columns
            ds.Tables.Add("vwinsp")
            ds.Tables(4).Columns.Add("name", GetType(System.String))
            ds.Tables(4).Columns.Add("type", GetType(System.String))
            ds.Tables(4).Columns.Add("size", GetType(System.String))
            ds.Tables(4).Columns.Add("default", GetType(System.String))

            'list of maps
            ds.Tables.Add("maplayer")
            ds.Tables(5).Columns.Add("name", GetType(System.String))
            ds.Tables(5).Columns.Add("type", GetType(System.String))
            ds.Tables(5).Columns.Add("size", GetType(System.String))
            ds.Tables(5).Columns.Add("default", GetType(System.String))

            Dim dr As DataRow

            'insert the workflow into table 0
            dr = ds.Tables(0).Rows.Add()
            dr("wfname") = txtWFName.Text
            dr("wftype") = cboWfType.Text
            dr("wfdescription") = txtWFDesc.Text
            dr("wftable") = txtWFTable.Text
            dr("wfsettings") = txtMapDefaults.Text

            'Insert the feature view columns
            For Each i As ListViewItem In lsvFeature.Items
                ' Each feature item must have at least three sub-items. A shorter item throws, and
                ' the Catch turns that into the failure message.
                dr = ds.Tables(1).Rows.Add()
                dr(0) = i.Text
                dr(1) = i.SubItems(1).Text
                dr(2) = i.SubItems(2).Text
                dr(3) = ""
            Next

            'Insert the feature checked columns
            For Each i As ListViewItem In lsvFeature.CheckedItems
                dr = ds.Tables(3).Rows.Add()
                dr(0) = i.Text
                dr(1) = i.SubItems(1).Text
                dr(2) = i.SubItems(2).Text
                dr(3) = ""
            Next

            'Insert the inspection checked columns
            For Each i As ListViewItem In lsvInsp.CheckedItems
                dr = ds.Tables(4).Rows.Add()
                dr(0) = i.Text
                dr(1) = i.SubItems(1).Text
                dr(2) = i.SubItems(2).Text
                dr(3) = ""
            Next

            'Insert the custom map layers
            For Each i As ListViewItem In ListView5.Items
                ' Items in ListView5 must carry four sub-items, because indexes 1 to 3 are read
                ' for where, edit and publish.
                dr = ds.Tables(2).Rows.Add()
                dr(0) = i.Text
                dr(1) = i.SubItems(1).Text
                dr(2) = i.SubItems(2).Text
                dr(3) = i.SubItems(3).Text
            Next

            'Insert the checked layers
            For Each i As ListViewItem In ListView3.CheckedItems
                ' The rows follow the current order of ListView3, which the drag-and-drop handler
                ' at the end of this file can change.
                dr = ds.Tables(5).Rows.Add
                dr(0) = i.Text
                dr(1) = i.SubItems(1).Text
                dr(2) = i.SubItems(2).Text
                dr(3) = ""
            Next

            ' Marks every row as unchanged before the rows are written out.
            ds.AcceptChanges()

            ' WriteSchema puts the schema in the same file, so reading it back with ReadXml
            ' restores all six tables and their column types.
            ds.WriteXml(szFile & "\" & txtWFName.Text & ".ini.xml", XmlWriteMode.WriteSchema)


            'Create the .ini file
            Dim sz As String = ""
            ' The .ini file is plain text in which each bracketed header is followed by its value
            ' line and a blank line. The version is always written as 2. A value that contains
            ' line breaks is written as is and spans several lines.
            sz += "[WFVERSION]" & vbCrLf
            sz += "2" & vbCrLf & vbCrLf

            sz += "[WFNAME]" & vbCrLf
            sz += txtWFName.Text & vbCrLf & vbCrLf

            sz += "[WFTABLE]" & vbCrLf
            sz += txtWFTable.Text & vbCrLf & vbCrLf

            sz += "[WFTYPE]" & vbCrLf
            sz += cboWfType.Text & vbCrLf & vbCrLf

            sz += "[WFSETTINGS]" & vbCrLf
            sz += txtMapDefaults.Text & vbCrLf & vbCrLf

            sz += "[WFDESCRIPTION]" & vbCrLf
            sz += txtWFDesc.Text & vbCrLf & vbCrLf

            ' WriteAllText replaces any existing file of the same name.
            System.IO.File.WriteAllText(szFile & "\" & txtWFName.Text & ".ini", sz)

            'Create the table .
            sz = ""
            For Each i As ListViewItem In lsvFeature.CheckedItems
                ' Writes one line per checked feature column, with a trailing comma. For example,
                ' a checked item "Status" with type "String" and size "50" becomes
                ' "Status,String,50,".
                sz += i.Text & "," & i.SubItems(1).Text & "," & i.SubItems(2).Text & "," & vbCrLf
            Next

            System.IO.File.WriteAllText(szFile & "\" & txtWFName.Text & ".ini.table.txt", sz)

            ' szFile still points at the template folder here. A workflow named "Hydrant"
            ' therefore gets the folder ...\WorkFlowTemplates\Hydrant\Hydrant.ini.xml.forms, which
            ' is handed to ExportForms.
            szFile += "\" & txtWFName.Text & ".ini.xml.forms"
            CreateFolder(szFile)
            Call ExportForms(szFile)

            ' This message is reached only after every file and the forms export have completed
            ' without throwing.
            ShowMessageGo(False, "Template exported.")

        Catch ex As Exception
            ShowMessageGo(False, "Template export failed: " & ex.Message)
        End Try

    End Sub

    Private Sub butRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butRefresh.Click
        Call GetForms()
    End Sub

    Private Sub butBuildInspLayer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butBuildInspLayer.Click
        Try
            ' DoEvents lets the working message paint before the view and layer work begins.
            ShowWorkingGo(True, "Updating Views...")
            Application.DoEvents()

            Dim szSelect As String = ""
            Dim cWF As New clsWorkFlows
            ' The array is sized to the checked count, so it holds one slot per checked layer.
            ' With nothing checked it is an empty array.
            Dim aList(ListView3.CheckedItems.Count - 1) As String
            Dim i As Integer = 0
            Dim lAutoPublish As Integer
            lAutoPublish = 0
            If chkAutoPublish.Checked = True Then lAutoPublish = 1

            For Each item As ListViewItem In ListView3.CheckedItems
                Select Case item.SubItems(1).Text.ToLower
                    Case "string"
                        szSelect += "[" & item.Text & "],"
                    Case "int32", "integer"
                        szSelect += "[" & item.Text & "],"
                    Case "double"
                        szSelect += "[" & item.Text & "],"
                    Case "datetime"
                        szSelect += "[" & item.Text & "],"
                End Select
                ' Every checked layer name goes into aList in list order, whatever its type, and i
                ' tracks the next free slot.
                aList(i) = item.Text
                i += 1

            Next

            'Create the inspection view
            Call ClearGsGoMapLayer(True)

            'Create the inspection layer
            Dim szFolder As String = g_RootData & "\GsGo\" & g_Blob.GoUser.GoUID & "\"
            Dim szFile As String = ""
            Dim szKeyFields As String() = {"xlong", "ylat"}
            Dim szDateFields As New List(Of String)
            Dim szDefault As String = txtMapDefaults.Text

            ' The two global edit flags are saved here and set from the checkboxes only for the
            ' duration of the writes. The Finally below puts the saved values back even when a
            ' write throws.
            Dim flgOrigXMLEdit As Boolean = g_AllowXMLEdit
            Dim flgOrigODBCEdit As Boolean = g_AllowODBCEdit

            g_AllowXMLEdit = Me.chkAllowAdd.Checked
            g_AllowODBCEdit = Me.chkAllowEdit.Checked

            Try
            ' Only checked projects get a layer file. Each item's Tag must hold a GoProjectEntity,
            ' or the assignment throws into the outer Catch after the Finally has run.
            For Each item As ListViewItem In Me.ListView4.Items
                If item.Checked = True Then
                    Dim goProject As GoProjectEntity = item.Tag
                    szFile = szFolder & goProject.GoProjectID & "\GeoSearchLayers\" & txtWFName.Text & "Inspection.gse.xml"
                    Call WriteODBCtoXML(aList, m_ODBC.CS, "lyr" & txtWFTable.Text & "Inspection", 1, "MUID_G", szFile, szKeyFields, szDateFields, szDefault, txtRelates.Text, "", txtWFTable.Text & "Inspection", lAutoPublish)
                End If
            Next

            Finally
                g_AllowXMLEdit = flgOrigXMLEdit
                g_AllowODBCEdit = flgOrigODBCEdit
            End Try

        Catch ex As Exception
            ShowMessageGo(False, "Updating views failed: " & ex.Message)
        End Try
        ' This runs after the Try, so the working message is cleared on both success and failure.
        ShowWorkingGo(False, "")
    End Sub

    Private Sub butRefreshColumns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butRefreshColumns.Click
        'add columns that are missing from either table, then reload both column lists
        flgNoSave = True

        ' In both passes below, the names are compared without regard to case, and each missing
        ' column is added to the other table through cWF.AddField.
        Dim cWF As New clsWorkFlows

        'Start with feature view
        For Each item As ListViewItem In lsvInsp.Items
            'build new feature columns
            Dim flgAdd As Boolean = True
            ' In this pass, columns in lsvInsp that lsvFeature lacks are added to the feature
            ' table named in txtWFTable.
            For Each lvi As ListViewItem In lsvFeature.Items
                If lvi.Text.ToLower = item.Text.ToLower Then
                    flgAdd = False
                    Exit For
                End If
            Next
            ' Strings pass their size from sub-item 2. Datetime passes the literal type "datetime"
            ' with no size. Any other type passes its type text with an empty size.
            If flgAdd = True Then
                'add item
                If item.SubItems(1).Text.ToLower = "string" Then
                    cWF.AddField(GetConnectionString(m_ODBC.CS), txtWFTable.Text, item.Text, item.SubItems(1).Text, item.SubItems(2).Text)
                ElseIf item.SubItems(1).Text.ToLower = "datetime" Then
                    cWF.AddField(GetConnectionString(m_ODBC.CS), txtWFTable.Text, item.Text, "datetime", "")
                Else
                    cWF.AddField(GetConnectionString(m_ODBC.CS), txtWFTable.Text, item.Text, item.SubItems(1).Text, "")
                End If
            End If
        Next

        'Then the inspection view
        For Each item As ListViewItem In lsvFeature.Items
            'build new inspection columns
            Dim flgAdd As Boolean = True
            ' In this pass, columns in lsvFeature that lsvInsp lacks are added to the table named
            ' txtWFTable plus "Inspection".
            For Each lvi As ListViewItem In lsvInsp.Items
                If lvi.Text.ToLower = item.Text.ToLower Then
                    flgAdd = False
                    Exit For
                End If
            Next
            If flgAdd = True Then
                'add item
                If item.SubItems(1).Text.ToLower = "string" Then
                    cWF.AddField(GetConnectionString(m_ODBC.CS), txtWFTable.Text & "Inspection", item.Text, item.SubItems(1).Text, item.SubItems(2).Text)
                ElseIf item.SubItems(1).Text.ToLower = "datetime" Then
                    cWF.AddField(GetConnectionString(m_ODBC.CS), txtWFTable.Text & "Inspection", item.Text, "datetime", "")
                Else
                    cWF.AddField(GetConnectionString(m_ODBC.CS), txtWFTable.Text & "Inspection", item.Text, item.SubItems(1).Text, "")
                End If
            End If
        Next

        ' Both lists are reloaded from the database, so they show the columns just added.
        Call GetColumns(txtWFTable.Text, lsvFeature, True)
        Call GetColumns(txtWFTable.Text & "inspection", lsvInsp, True)
        flgNoSave = False

    End Sub

    Private Sub butMatchChecked_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butMatchChecked.Click

        ' flgLoading is set so that check events raised while lsvInsp is rebuilt do not each call
        ' SaveViews. One save follows at the end instead.
        flgLoading = True

        lsvInsp.Items.Clear()

        For Each item As ListViewItem In lsvFeature.Items
            Dim newLSI As ListViewItem
            ' lsvInsp becomes a copy of every feature item in feature order, and its previous
            ' contents are discarded.
            newLSI = item.Clone

            lsvInsp.Items.Add(newLSI)
        Next

        flgLoading = False
        SaveViews()

    End Sub

    Private Sub butInspDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butInspDown.Click
        flgLoading = True
        If lsvInsp.SelectedItems.Count <> 0 Then
            Dim lvi As ListViewItem
            lvi = lsvInsp.SelectedItems(0)

            ' The last item cannot move down. For the others, the clone is inserted at the old
            ' index plus one after the original is removed. For example, an item at index 2 of 5
            ' ends at index 3.
            If lvi.Index <> lsvInsp.Items.Count - 1 Then
                Dim iPos As Integer = lvi.Index

                lvi = lvi.Clone
                lsvInsp.Items.Remove(lsvInsp.SelectedItems(0))

                lsvInsp.Items.Insert(iPos + 1, lvi)

                lvi.Selected = True
            End If
        End If
        ' SaveViews runs even when nothing moved, and flgLoading is cleared only after the save.
        SaveViews()
        flgLoading = False
    End Sub

    Private Sub butInspUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butInspUp.Click
        flgLoading = True
        If lsvInsp.SelectedItems.Count <> 0 Then
            Dim lvi As ListViewItem
            lvi = lsvInsp.SelectedItems(0)

            ' The first item cannot move up. For example, an item at index 3 is removed and its
            ' clone is inserted at index 2.
            If lvi.Index <> 0 Then
                Dim iPos As Integer = lvi.Index

                lvi = lvi.Clone
                lsvInsp.Items.Remove(lsvInsp.SelectedItems(0))

                lsvInsp.Items.Insert(iPos - 1, lvi)

                lvi.Selected = True
            End If
        End If
        SaveViews()
        flgLoading = False
    End Sub

    Private Sub lsvInsp_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lsvInsp.DragDrop
        If lsvInsp.SelectedItems.Count = 0 Then Exit Sub

        'Grab the location of the drop
        Dim p As Point = Me.lsvInsp.PointToClient(New Point(e.X, e.Y))
        ' A drop that does not land on an item is ignored.
        Dim lsi As ListViewItem = Me.lsvInsp.GetItemAt(p.X, p.Y)
        If lsi Is Nothing Then Exit Sub
        flgLoading = True

        Dim iPos As Integer = lsi.Index()

        'Get the selected items from the ListView
        Dim lsiArray(Me.lsvInsp.SelectedItems.Count) As ListViewItem
        Dim iCounter As Integer

        ' The selection is copied first, because each insert and remove below changes
        ' lsvInsp.SelectedItems. The loop bound is evaluated once, at the original selection
        ' count.
        For iCounter = 0 To Me.lsvInsp.SelectedItems.Count - 1
            lsiArray(iCounter) = lsvInsp.SelectedItems(iCounter)
        Next

        'Add the item
        For iCounter = 0 To Me.lsvInsp.SelectedItems.Count - 1
            Dim lsiTemp As ListViewItem
            lsiTemp = lsiArray(iCounter)

            Dim iTempPos As Integer = iPos
            ' Dropping an item onto its own position ends the whole drop, and the items moved so
            ' far are saved.
            If lsiTemp.Index = iPos Then
                Exit For
            End If
            ' iPos stays the index of the drop target. For example, with a single item at 1
            ' dropped onto 4, the clone is inserted at 5 and the original at 1 is removed, so the
            ' item ends at 4, just after the target, which shifts to 3. An item at 5 dropped onto
            ' 2 is inserted at 2, and the original, now at 6, is removed.
            If lsiTemp.Index < iPos Then
                iTempPos += 1
            Else
                iTempPos = iPos + iCounter
            End If

            'Insert the item in the lsvInsp
            Dim lsiNew As ListViewItem
            lsiNew = lsiTemp.Clone
            lsvInsp.Items.Insert(iTempPos, lsiNew)

            'Delete the original item.
            lsvInsp.Items.Remove(lsiTemp)
        Next
        ' Here flgLoading is cleared before SaveViews is called, the opposite order from the up
        ' and down buttons.
        flgLoading = False
        SaveViews()

    End Sub

    Private Sub lsvInsp_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lsvInsp.DragEnter
        Dim intCounter As Integer
        For intCounter = 0 To e.Data.GetFormats().Length - 1
            ' The move effect is offered only when the data carries the type name of the
            ' SelectedItems collection that lsvInsp_ItemDrag passes to DoDragDrop. Any other drag
            ' keeps the default effect of none.
            If e.Data.GetFormats()(intCounter).Equals("System.Windows.Forms.ListView+SelectedListViewItemCollection") Then
                e.Effect = DragDropEffects.Move
            End If
        Next
    End Sub

    Private Sub lsvInsp_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvInsp.GotFocus
        ' Focusing the list clears flgLoading, so later check changes by the user reach SaveViews.
        flgLoading = False
    End Sub

    Private Sub lsvInsp_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles lsvInsp.ItemChecked
        If lsvInsp.SelectedItems.Count > 1 Then
            ' When several items are selected, m_CheckCount counts the check events and the save
            ' happens only on the event where the count equals the selection size minus one. For
            ' example, with 3 selected the save fires when m_CheckCount is 2.
            If m_CheckCount = lsvInsp.SelectedItems.Count - 1 Then
                If flgLoading = False Then SaveViews()
            End If
            m_CheckCount += 1
        Else
            If flgLoading = False Then SaveViews()
        End If
    End Sub

    ''' <summary>
    ''' A form is added only when no record exists yet for this web ID and form ID. In that case it
    ''' is added, re-read, filled from argFrm, saved, and then shown selected in lsvForms.
    ''' </summary>
    Private Sub AddExistingForm(argFrm As GoXMLHandler.objForm)
        Try
            'Get the GoForm from the XML file
            Dim szID As String = argFrm.ID
            ' The wait cursor is reset on the normal path and in the Catch. Exceptions are
            ' otherwise dropped without a message.
            ShowWaitCursor(True)
            Dim goForm As GoFormEntity = g_Blob.QueryGoForm(g_Blob.GoUser.WebID, szID)

            'Check if form is in the database, the blob doesn't record if it is active (wf assigned)
            If goForm Is Nothing Then
                If g_Blob.AddGoForm(g_Blob.GoUser.WebID, szID) = True Then
                    goForm = g_Blob.QueryGoForm(g_Blob.GoUser.WebID, szID)

                    If goForm Is Nothing = False Then

                        'Change the office process to point to the new form type

                        goForm.FormName = argFrm.Name
                        goForm.FormDescription = argFrm.GoForm.FormDescription
                        goForm.FormDefinition = argFrm.GoForm.FormDefinition
                        ' For a table named "Hydrant", the workflow ID becomes "<WebID>.Hydrant"
                        ' and the office process becomes "Simple WF:vwHydrant|False|False".
                        goForm.WorkflowID = g_Blob.GoUser.WebID & "." & txtWFTable.Text
                        goForm.OfficeProcess = "Simple WF:vw" & txtWFTable.Text & "|False|False"
                        goForm.InUse = GeoSyncGo.InUseTypes.NotInUse
                        If g_Blob.UpdateGoForm(goForm) = True Then
                            'trigger loading of the form in the formmanager screen

                            goForm = g_Blob.QueryGoForm(g_Blob.GoUser.WebID, szID)
                            Dim lvi As ListViewItem = lsvForms.Items.Add(goForm.FormName)
                            lvi.ImageKey = "bluearrow"
                            lvi.Tag = goForm
                            lvi.Name = goForm.FormID
                            lvi.Selected = True
                        Else
                            'failed to save new goform

                        End If
                    End If
                End If
            Else
                If goForm Is Nothing = False Then

                    ' An existing record is never overwritten. The user only gets this message.
                    ShowMessageGo(False, "Form is already in use. Purge the form or create a copy")
                End If
            End If
            ShowWaitCursor(False)
        Catch ex As Exception
            ShowWaitCursor(False)
        End Try
    End Sub

    Private Sub ImportFormsToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles ImportFormsToolStripMenuItem.Click

        Dim szFile As String = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\GeoSync Go"
        CreateFolder(szFile)
        szFile += "\Forms"
        CreateFolder(szFile)

        Dim gs As New GoXMLHandler
        Dim objChild As frmPickTable = New frmPickTable()

        Dim goForms As List(Of GoXMLHandler.objForm) = gs.GetListofForms(szFile)

        For Each objF As GoXMLHandler.objForm In goForms
            ' The names are added in list order, so the ListBox index matches the index in goForms
            ' that is used after the dialog closes.
            objChild.ListBox1.Items.Add(objF.GoForm.FormName)
        Next

        objChild.ShowDialog()

        If objChild.Cancel = True Then

        Else

            ' The chosen form object is passed straight to AddExistingForm, which handles the
            ' database side.
            Call AddExistingForm(goForms(objChild.ListBox1.SelectedIndex))
        End If

        objChild.Dispose()
        objChild = Nothing

    End Sub

    Private Sub ExportFormsToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles ExportFormsToolStripMenuItem.Click
        Try

            Dim szFile As String = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\GeoSync Go"
            CreateFolder(szFile)
            szFile += "\Forms"
            CreateFolder(szFile)

            ' Nothing is written unless a form item is active, and its Tag must be a GoFormEntity.
            If Me.m_ActiveItem Is Nothing = False Then

                Dim goForm As GoFormEntity = CType(m_ActiveItem.Tag, GoFormEntity)

                CreateFolder(CheckforSlash(g_RootWebIDPath) & "Forms")

                Dim dsF As New DataSet
                Dim sr As New StringReader(goForm.FormDefinition)
                ' ReadXml builds tables from the form definition's XML. If that XML already
                ' contains a table named "info", the Add below throws a duplicate-name error, and
                ' the Catch reports it.
                dsF.ReadXml(sr)

                'add items
                dsF.Tables.Add("info")
                dsF.Tables("info").Columns.Add("id", GetType(String))
                dsF.Tables("info").Columns.Add("name", GetType(String))
                dsF.Tables("info").Columns.Add("description", GetType(String))
                dsF.Tables("info").Columns.Add("workflowid", GetType(String))
                dsF.Tables("info").Columns.Add("officeprocess", GetType(String))
                Dim dr As DataRow
                dr = dsF.Tables("info").Rows.Add()
                dr("id") = goForm.FormID
                dr("name") = goForm.FormName
                dr("description") = goForm.FormDescription
                dr("workflowid") = goForm.WorkflowID
                dr("officeprocess") = goForm.OfficeProcess

                dr.AcceptChanges()


                ' The file is named after the form's name and ID joined by a hyphen. For example,
                ' a form "Valve Check" with ID 42 becomes "Valve Check-42.goform.xml". The schema
                ' is written inline.
                dsF.WriteXml(CheckforSlash(szFile) & goForm.FormName & "-" & goForm.FormID & ".goform.xml", XmlWriteMode.WriteSchema)
                dsF.Dispose()
                dsF = Nothing

            End If

        Catch ex As Exception
            ShowMessageGo(False, "Form export failed: " & ex.Message)
        End Try
    End Sub

    Private Sub lsvInsp_ItemDrag(sender As Object, e As System.Windows.Forms.ItemDragEventArgs) Handles lsvInsp.ItemDrag
        ' The live SelectedItems collection is the drag data, and its type name is what
        ' lsvInsp_DragEnter checks for.
        lsvInsp.DoDragDrop(lsvInsp.SelectedItems, DragDropEffects.Move)
    End Sub


    Private Sub ListView3_DragDrop(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles ListView3.DragDrop
        If ListView3.SelectedItems.Count = 0 Then Exit Sub

        'Grab the location of the drop
        Dim p As Point = Me.ListView3.PointToClient(New Point(e.X, e.Y))
        ' ListView3 uses the same position rules as lsvInsp_DragDrop, but a drop onto an item's
        ' own position leaves the handler at once. The resulting order is what the template export
        ' and butBuildInspLayer_Click read from ListView3.CheckedItems.
        Dim lsi As ListViewItem = Me.ListView3.GetItemAt(p.X, p.Y)
        If lsi Is Nothing Then Exit Sub
        flgLoading = True

        Dim iPos As Integer = lsi.Index()

        'Get the selected items from the ListView
        Dim lsiArray(Me.ListView3.SelectedItems.Count) As ListViewItem
        Dim iCounter As Integer

        For iCounter = 0 To Me.ListView3.SelectedItems.Count - 1
            lsiArray(iCounter) = Me.ListView3.SelectedItems(iCounter)
        Next

        'Add the item
        For iCounter = 0 To Me.ListView3.SelectedItems.Count - 1
            Dim lsiTemp As ListViewItem
            lsiTemp = lsiArray(iCounter)

            Dim iTempPos As Integer = iPos
            If lsiTemp.Index = iPos Then
                Exit Sub
            End If
            If lsiTemp.Index < iPos Then
                iTempPos += 1
            Else
                iTempPos = iPos + iCounter
            End If

            'Insert the item in the list
            Dim lsiNew As ListViewItem
            lsiNew = lsiTemp.Clone
            Me.ListView3.Items.Insert(iTempPos, lsiNew)

            'Delete the original item.
            Me.ListView3.Items.Remove(lsiTemp)
        Next
    End Sub


End Class
