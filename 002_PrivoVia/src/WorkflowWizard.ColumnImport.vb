' Lets the user pull column definitions from an outside source and add them as columns of the
' workflow being edited, and handles moving, deleting and loading of those columns and form
' properties. The source can be a GSE.XML schema file, a table in an MDB file, or a view whose
' name starts with "vw" on the current ODBC connection. Each importer fills a frmPickTable list
' with "name,type,length" entries, one per column of a supported type. It then screens each chosen
' entry against lsvFeature and clsWorkFlows.IsUserColumn before adding it to the list view and
' calling AddField. AddField runs on the workflow table and on its "Inspection" companion table.
' butImport_Click picks the importer from ComboBox1 with flgNoSave set, then always saves the
' views and refreshes the column list.
Imports PrivoVia.modGeoSyncGo

Partial Public Class WorkflowWizard
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads only the schema of the chosen file, so no rows are loaded. Only the columns of the
    ''' schema's first table are offered.
    ''' </summary>
    Private Sub ImportGSEXML()
        Dim g_ConnectionString As String
        Dim dlg As OpenFileDialog = Nothing
        Dim sel As frmPickTable = Nothing
        Try
            dlg = New OpenFileDialog()
            With dlg
                .Filter = "GSE.XML files (*.gse.xml)|*.gse.xml"
                .FilterIndex = 1
                .Title = "Pick Source File"
                .Multiselect = False
            End With

            Dim tblNum As String = ""
            Dim strFile As String = ""
            If dlg.ShowDialog() <> Windows.Forms.DialogResult.Cancel Then
                strFile = dlg.FileName()
                ' The table name is fixed here, so the non-empty check below always passes for
                ' this importer.
                tblNum = ("temp99")

                If tblNum <> "" Then
                    'bring in list for selection
                    sel = New frmPickTable
                    sel.Text = "Select Columns..."
                    sel.ListBox1.SelectionMode = Windows.Forms.SelectionMode.MultiSimple

                    Dim newds As DataSet = New DataSet()
                    ' A column declared without a length keeps the DataColumn default MaxLength of
                    ' -1. That -1 is mapped to 250 further down.
                    newds.ReadXmlSchema(strFile)

                    If newds IsNot Nothing Then
                        ' A schema with no tables makes Tables(0) throw. The Catch below then
                        ' reports the error and nothing is imported.
                        Dim tbl As DataTable = newds.Tables(0)

                        For Each fld As DataColumn In tbl.Columns
                            ' Columns of any type other than those matched here are not listed, so
                            ' they cannot be imported. A listed entry reads, for example, "Street
                            ' Name,string,50".
                            Select Case fld.DataType.Name.ToLower
                                Case "string"
                                    sel.ListBox1.Items.Add(fld.Caption & ",string," & fld.MaxLength.ToString)
                                Case "integer", "int32"
                                    sel.ListBox1.Items.Add(fld.Caption & ",integer," & fld.MaxLength.ToString)
                                Case "double"
                                    sel.ListBox1.Items.Add(fld.Caption & ",double," & fld.MaxLength.ToString)
                            End Select
                        Next

                        sel.ShowDialog()
                        If Not sel.Cancel Then
                            Dim fieldObj As New clsWorkFlows
                            For Each itm As Object In sel.ListBox1.SelectedItems
                                ' After the split, fldInfo(0) is the caption, fldInfo(1) the type
                                ' word and fldInfo(2) the length text.
                                Dim fldInfo() = CStr(itm).Split(",")
                                Dim fldName As String = fldInfo(0)
                                ' Characters unusable in a column name become underscores, e.g.
                                ' "Street Name/No" becomes "Street_Name_No". The duplicate check
                                ' and the added column both use this cleaned name.
                                fldName = fldName.Replace(" ", "_").Replace("/", "_").Replace("\", "_").Replace(",", "_")
                                'check if column is already in feature table
                                Dim t As ListViewItem = lsvFeature.Items(fldName.ToLower)
                                If t Is Nothing Then
                                    ' A name that IsUserColumn rejects gets a "protected" message.
                                    ' The loop then moves on to the next selected entry.
                                    If fieldObj.IsUserColumn(fldName) Then
                                        t = lsvFeature.Items.Add(fldName)
                                        t.Name = fldName.ToLower
                                        t.SubItems.Add(fldInfo(1))
                                        If fldInfo(1).ToLower = "string" Then
                                            ' String columns with no declared length get 250. For
                                            ' example, "Notes,string,-1" is added with length
                                            ' "250".
                                            If fldInfo(2) = "-1" Then
                                                t.SubItems.Add("250")
                                            Else
                                                t.SubItems.Add(fldInfo(2))
                                            End If
                                        Else
                                            t.SubItems.Add(fldInfo(2))
                                        End If
                                        t.Checked = True
                                        ' The same name, type and length are added to two tables.
                                        ' For example, if txtWFTable holds "Hydrant", the column
                                        ' goes to "Hydrant" and to "HydrantInspection".
                                        fieldObj.AddField(GetConnectionString(m_ODBC.CS), Me.txtWFTable.Text, t.Text, t.SubItems(1).Text, t.SubItems(2).Text)
                                        fieldObj.AddField(GetConnectionString(m_ODBC.CS), Me.txtWFTable.Text & "Inspection", t.Text, t.SubItems(1).Text, t.SubItems(2).Text)
                                    Else
                                        g_Form.ShowMessage2(False, "Column name is protected")
                                    End If
                                Else
                                    g_Form.ShowMessage2(False, "Column name in use")
                                End If
                            Next
                            fieldObj = Nothing
                        End If
                    End If
                    sel.Dispose()
                    sel = Nothing
                    'now delete temp files after we are done working with them...
                End If
                If g_ConnectionString <> "" Then System.IO.File.Delete(g_ConnectionString & "temp99.dbf")
            End If
            dlg.Dispose()
            dlg = Nothing
        Catch ex As Exception
            MsgBox("Error: " & ex.Message)
        Finally
            ' Disposes the dialogs only when an exception skipped the normal disposal. On the
            ' normal path both variables were already set to Nothing.
            If sel IsNot Nothing Then sel.Dispose()
            If dlg IsNot Nothing Then dlg.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Works in two steps: first the user picks one table from the MDB file, then picks any of that
    ''' table's columns.
    ''' </summary>
    Private Sub ImportMDB()
        Try
            Dim dlg As New OpenFileDialog()
            With dlg
                .Filter = "MDB files (*.mdb)|*.mdb"
                .FilterIndex = 1
                .Title = "Pick Source File"
                .Multiselect = False
            End With

            Dim tblNum As String = ""
            Dim strFile As String = ""
            If dlg.ShowDialog() <> Windows.Forms.DialogResult.Cancel Then
                strFile = dlg.FileName()
                Dim dst As DataTable = GetListofMDBTables(dlg.FileName)
                Dim sel As New frmPickTable
                If dst IsNot Nothing Then
                    For Each R In dst.Rows
                        ' The third column of each row in the table list is used as the table
                        ' name.
                        sel.ListBox1.Items.Add(R(2).ToString)
                    Next
                End If
                sel.ShowDialog()
                If Not sel.Cancel Then
                    ' CStr of Nothing gives "", so closing without a selection skips the column
                    ' step.
                    tblNum = CStr(sel.ListBox1.SelectedItem)
                End If
                sel.Dispose()
                sel = Nothing
                If tblNum <> "" Then
                    'bring in list for selection
                    sel = New frmPickTable
                    sel.Text = "Select Columns..."
                    sel.ListBox1.SelectionMode = Windows.Forms.SelectionMode.MultiSimple
                    ' The name is bracket-quoted with any "]" doubled. For example, "Sites]2"
                    ' becomes "[Sites]]2]", so the name cannot end the bracket early.
                    Dim ds As DataSet = modGetOdbcDataSetSchema(strFile, "select * from [" & tblNum.Replace("]", "]]") & "]", tblNum, "")
                    If ds IsNot Nothing Then
                        Dim tbl As DataTable = ds.Tables(0)
                        For Each fld As DataColumn In tbl.Columns
                            Select Case fld.DataType.Name.ToLower
                                Case "string"
                                    sel.ListBox1.Items.Add(fld.Caption & ",string," & fld.MaxLength.ToString)
                                Case "integer", "int32"
                                    sel.ListBox1.Items.Add(fld.Caption & ",integer," & fld.MaxLength.ToString)
                                Case "double"
                                    sel.ListBox1.Items.Add(fld.Caption & ",double," & fld.MaxLength.ToString)
                                ' Only this importer offers date columns. A DateTime column's type
                                ' name lowercases to "datetime" and is listed with the type word
                                ' "date".
                                Case "date", "datetime"
                                    sel.ListBox1.Items.Add(fld.Caption & ",date," & fld.MaxLength.ToString)
                            End Select
                        Next

                        sel.ShowDialog()
                        If Not sel.Cancel Then
                            Dim fieldObj As New clsWorkFlows
                            For Each itm As Object In sel.ListBox1.SelectedItems
                                Dim fldInfo() = CStr(itm).Split(",")
                                Dim fldName As String = fldInfo(0)
                                'check if column is already in feature table
                                Dim t As ListViewItem = lsvFeature.Items(fldName.ToLower)
                                If t Is Nothing Then
                                    If fieldObj.IsUserColumn(fldName) Then
                                        t = lsvFeature.Items.Add(fldName)
                                        t.Name = fldName.ToLower
                                        t.SubItems.Add(fldInfo(1))
                                        ' Unlike the GSE.XML importer, the name is not cleaned and
                                        ' the length is passed through unchanged, -1 included.
                                        t.SubItems.Add(fldInfo(2))
                                        t.Checked = True
                                        fieldObj.AddField(GetConnectionString(m_ODBC.CS), Me.txtWFTable.Text, t.Text, t.SubItems(1).Text, t.SubItems(2).Text)
                                        fieldObj.AddField(GetConnectionString(m_ODBC.CS), Me.txtWFTable.Text & "Inspection", t.Text, t.SubItems(1).Text, t.SubItems(2).Text)
                                    Else
                                        g_Form.ShowMessage2(False, "Column name is protected")
                                    End If
                                Else
                                    g_Form.ShowMessage2(False, "Column name in use")
                                End If
                            Next
                        End If
                    End If
                    sel.Dispose()
                    sel = Nothing
                End If
            End If
            dlg.Dispose()
            dlg = Nothing
        Catch ex As Exception
            MsgBox("Error: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Lists views from the current ODBC connection, not from a file. The user picks one view and
    ''' then its columns, as in the MDB importer.
    ''' </summary>
    Private Sub ImportGsGO()
        Try
            Dim tblNum As String = ""
            Dim strFile As String = ""
            Dim dst As DataTable = modGetOdbcCNSchema(m_ODBC.CS, "", True)
            Dim sel As New frmPickTable
            If dst IsNot Nothing Then
                For Each R In dst.Rows
                    ' The prefix match ignores case. For example, "vwHydrants" and "VWSites" are
                    ' listed, but "Hydrants" is not.
                    If R(2).ToString.ToLower.StartsWith("vw") Then
                        sel.ListBox1.Items.Add(R(2).ToString)
                    End If
                Next
            End If
            sel.ShowDialog()
            If Not sel.Cancel Then
                tblNum = CStr(sel.ListBox1.SelectedItem)
            End If
            sel.Dispose()
            sel = Nothing
            If tblNum <> "" Then
                'bring in list for selection
                sel = New frmPickTable
                sel.Text = "Select Columns..."
                sel.ListBox1.SelectionMode = Windows.Forms.SelectionMode.MultiSimple
                Dim ds As DataSet = modGetOdbcDataSetSchema(m_ODBC.CS, "select * from [" & tblNum.Replace("]", "]]") & "]", tblNum, "")
                If ds IsNot Nothing Then
                    Dim tbl As DataTable = ds.Tables(0)
                    For Each fld As DataColumn In tbl.Columns
                        Select Case fld.DataType.Name.ToLower
                            Case "string"
                                sel.ListBox1.Items.Add(fld.Caption & ",string," & fld.MaxLength.ToString)
                            Case "integer", "int32"
                                sel.ListBox1.Items.Add(fld.Caption & ",integer," & fld.MaxLength.ToString)
                            Case "double"
                                sel.ListBox1.Items.Add(fld.Caption & ",double," & fld.MaxLength.ToString)
                        End Select
                    Next

                    sel.ShowDialog()
                    If Not sel.Cancel Then
                        Dim fieldObj As New clsWorkFlows
                        For Each itm As Object In sel.ListBox1.SelectedItems
                            Dim fldInfo() = CStr(itm).Split(",")
                            Dim fldName As String = fldInfo(0)
                            'check if column is already in feature table
                            Dim t As ListViewItem = lsvFeature.Items(fldName.ToLower)
                            If t Is Nothing Then
                                If fieldObj.IsUserColumn(fldName) Then
                                    t = lsvFeature.Items.Add(fldName)
                                    t.Name = fldName.ToLower
                                    t.SubItems.Add(fldInfo(1))
                                    t.SubItems.Add(fldInfo(2))
                                    t.Checked = True
                                    fieldObj.AddField(GetConnectionString(m_ODBC.CS), Me.txtWFTable.Text, t.Text, t.SubItems(1).Text, t.SubItems(2).Text)
                                    fieldObj.AddField(GetConnectionString(m_ODBC.CS), Me.txtWFTable.Text & "Inspection", t.Text, t.SubItems(1).Text, t.SubItems(2).Text)
                                Else
                                    g_Form.ShowMessage2(False, "Column name is protected")
                                End If
                            Else
                                g_Form.ShowMessage2(False, "Column name in use")
                            End If
                        Next
                    End If
                End If
                sel.Dispose()
                sel = Nothing
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' flgNoSave stays set while an importer runs. Afterwards the flags are cleared, the views
    ''' saved and the column list refreshed, whether the import added columns, was cancelled, or
    ''' ComboBox1 held an unmatched value.
    ''' </summary>
    Private Sub butImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butImportColumns.Click
        flgNoSave = True
        Select Case ComboBox1.Text.ToLower
            Case "gse.xml"
                ImportGSEXML()
            Case "dbf"
                ImportDBF()
            Case "gsgo"
                ImportGsGO()
            Case "mdb"
                ImportMDB()
        End Select
        flgLoading = False
        flgNoSave = False
        SaveViews()
        butRefreshColumns_Click(Me.butRefreshColumns, New System.EventArgs)
    End Sub

    ''' <summary>
    ''' Moves the selected column down one place. The last item and an empty selection are left as
    ''' they are, but SaveViews still runs.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butMoveColDown.Click
        flgLoading = True
        If lsvFeature.SelectedItems.Count <> 0 Then
            Dim t As System.Windows.Forms.ListViewItem = lsvFeature.SelectedItems(0)
            If t.Index <> lsvFeature.Items.Count - 1 Then
                Dim iIdx As Integer = t.Index
                ' The item is cloned before removal and the clone is inserted. Removing the
                ' original first shifts the later items up, so inserting at iIdx + 1 places the
                ' clone after its former neighbour. For example, index 2 of 5 moves to index 3.
                t = CType(t.Clone, ListViewItem)
                lsvFeature.Items.Remove(lsvFeature.SelectedItems(0))
                lsvFeature.Items.Insert(iIdx + 1, t)
                t.Selected = True
            End If
        End If
        SaveViews()
        flgLoading = False
    End Sub

    ''' <summary>
    ''' Removes the selected column from both list views and drops it from both the workflow table
    ''' and its "Inspection" table. The refresh and save run only after that.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDeleteColumn.Click
        If lsvFeature.SelectedItems.Count > 0 Then
            Dim cName As String = lsvFeature.SelectedItems(0).Text
            ' ProjectID is refused whatever its case. The method returns before any list or table
            ' is changed.
            If cName.ToLower = "projectid" Then
                ShowMessageGo(False, "[ProjectID] cannot be removed from the table")
                Return
            End If
            lsvFeature.Items.Remove(lsvFeature.SelectedItems(0))
            'now remove from inspection list
            For Each t As ListViewItem In lsvInsp.Items
                ' The match ignores case, and only the first matching inspection item is removed.
                If t.Text.ToLower = cName.ToLower Then
                    lsvInsp.Items.Remove(t)
                    ' Leaving the loop right after the removal keeps the For Each from continuing
                    ' over a collection that has just changed.
                    Exit For
                End If
            Next
            lsvFeature.Refresh()
            lsvInsp.Refresh()
            Dim wf As clsWorkFlows = New clsWorkFlows()
            wf.DropField(GetConnectionString(m_ODBC.CS), Me.txtWFTable.Text, cName)
            wf.DropField(GetConnectionString(m_ODBC.CS), Me.txtWFTable.Text & "Inspection", cName)
            wf = Nothing
            butRefreshColumns_Click(Me.butRefreshColumns, New System.EventArgs)
            SaveViews()
        End If
    End Sub

    ''' <summary>
    ''' Clears every property field first, so nothing from the previously shown form remains if no
    ''' item is active or a later step fails. Every error is swallowed, so a failure can leave the
    ''' fields partly filled.
    ''' </summary>
    Private Sub LoadProps()
        Try
            txtDesc.Text = ""
            txtName.Text = ""
            cboWFID.Items.Clear()
            cboTable.Items.Clear()
            cboWFID.Text = ""
            cboTable.Text = ""
            cboWFID.Enabled = False
            chkUpdateFeatures.Checked = False
            chkUseGPS.Checked = False
            m_FieldList = ""
            If m_ActiveItem IsNot Nothing Then
                If m_WFDs IsNot Nothing Then
                    For Each wf As Object In m_WFDs.Tables(0).Rows
                        ' Each workflow ID entry is built as the user's WebID, a dot, and the
                        ' row's wftable value.
                        cboWFID.Items.Add(g_Blob.GoUser.WebID & "." & wf("wftable"))
                        Debug.WriteLine(g_Blob.GoUser.WebID & "." & wf("wftable"))
                    Next
                End If
                ' The active item's Tag is used as the form entity. If the Tag is of another type,
                ' the outer Catch leaves the cleared values.
                Dim frm As GeoSyncGo.GoFormEntity = m_ActiveItem.Tag
                With frm
                    txtActiveForm.Text = .FormName
                    txtName.Text = .FormName
                    txtDesc.Text = .FormDescription
                    cboWFID.Text = ""
                    cboTable.Text = ""
                    Try
                        For i As Integer = 0 To cboWFID.Items.Count - 1
                            ' The comparison ignores case, and the last matching entry is the one
                            ' left selected. If no entry matches, cboWFID stays blank.
                            If cboWFID.Items(i).ToString.ToLower = .WorkflowID.ToLower Then
                                cboWFID.SelectedIndex = i
                            End If
                        Next
                    Catch ex As Exception
                    End Try
                    Try
                        ' OfficeProcess holds three "|"-separated parts: table name, GPS flag and
                        ' update flag. For example, "Hydrant|True|False" sets cboTable to
                        ' "Hydrant", checks GPS and leaves updates unchecked. With fewer parts,
                        ' the fields set before the exception keep their values.
                        Dim xBits() As String = .OfficeProcess.Split("|")
                        cboTable.Text = xBits(0)
                        chkUseGPS.Checked = CBool(xBits(1))
                        chkUpdateFeatures.Checked = CBool(xBits(2))
                    Catch ex As Exception
                    End Try
                End With
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
