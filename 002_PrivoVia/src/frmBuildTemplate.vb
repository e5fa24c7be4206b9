''' <summary>
''' Builds a print template (*.wfprint.xml) that frmRazorPreview fills and prints. A template is
''' a list of sections (table "Rows": RowID, Header), each split into columns of a 12-part grid
''' (table "Columns": ColumnID, RowID, Width), each holding fields (table "Fields": ColumnID, Type,
''' Label, Value, Field; Field is the layer column whose value is printed), and one settings row
''' (table "Settings": Name, Photos, Map). The caller sets the folder (Setpath), the layer's
''' columns (GetFieldListfromDS / GetFieldListfromXML) and the file name (cboTemplate), then
''' OpenTemplate loads it or starts a blank one.
''' </summary>
Friend Class frmBuildTemplate

    Private m_Path As String = ""

    ''' <summary>The template folder; its templates are offered in cboTemplate.</summary>
    Friend Sub Setpath(ByVal argPath As String)
        m_Path = argPath
        cboTemplate.Items.Clear()
        Try
            For Each sFile As String In IO.Directory.GetFiles(argPath, "*.wfprint.xml")
                cboTemplate.Items.Add(IO.Path.GetFileName(sFile))
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>The columns of the first table of a schema data set are the fields to print.</summary>
    Friend Sub GetFieldListfromDS(ByVal argDS As DataSet)
        lstFields.Items.Clear()
        If argDS Is Nothing Then Exit Sub
        If argDS.Tables.Count = 0 Then Exit Sub
        For Each dc As DataColumn In argDS.Tables(0).Columns
            lstFields.Items.Add(dc.Caption)
        Next
    End Sub

    ''' <summary>
    ''' The fields of a GeoSearch layer (.gse.xml): the columns of its feature table without the
    ''' geometry and bookkeeping columns every layer has.
    ''' </summary>
    Friend Sub GetFieldListfromXML(ByVal argLayerXML As String)
        lstFields.Items.Clear()
        Try
            Dim ds As New DataSet
            ds.ReadXml(argLayerXML, XmlReadMode.ReadSchema)
            Dim wf As New clsWorkFlows
            For Each dc As DataColumn In ds.Tables(0).Columns
                Select Case dc.Caption.ToLower
                    Case "x1", "y1", "m_arc", "m_arctype"
                    Case Else
                        If wf.IsMapLayerColumn(dc.Caption) Then lstFields.Items.Add(dc.Caption)
                End Select
            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Function TemplateFile() As String
        Dim sName As String = cboTemplate.Text.Trim
        If sName = "" Then Return ""
        If Not sName.ToLower.EndsWith(".wfprint.xml") Then sName &= ".wfprint.xml"
        Return CheckforSlash(m_Path) & sName
    End Function

    ''' <summary>Loads the template named in cboTemplate; a name not on disk starts empty.</summary>
    Friend Sub OpenTemplate()
        tvLayout.Nodes.Clear()
        txtName.Text = ""
        chkPhotos.Checked = False
        chkMap.Checked = False
        Dim sFile As String = TemplateFile()
        If sFile = "" OrElse Not IO.File.Exists(sFile) Then
            txtName.Text = IO.Path.GetFileName(sFile).Replace(".wfprint.xml", "")
            Exit Sub
        End If
        Try
            Dim ds As New DataSet
            ds.ReadXml(sFile, XmlReadMode.ReadSchema)
            For Each drRow As DataRow In ds.Tables("Rows").Rows
                Dim nRow As TreeNode = AddRowNode(drRow("Header").ToString)
                For Each drCol As DataRow In ds.Tables("Columns").Rows
                    If drCol("RowID").ToString = drRow("RowID").ToString Then
                        Dim nCol As TreeNode = AddColumnNode(nRow, CInt(Val(drCol("Width").ToString)))
                        For Each drFld As DataRow In ds.Tables("Fields").Rows
                            If drFld("ColumnID").ToString = drCol("ColumnID").ToString Then
                                AddFieldNode(nCol, drFld("Type").ToString, drFld("Label").ToString, drFld("Field").ToString)
                            End If
                        Next
                    End If
                Next
            Next
            Dim drSet As DataRow = ds.Tables(3).Rows(0)
            txtName.Text = drSet(0).ToString
            chkPhotos.Checked = CBool(drSet(1))
            If ds.Tables(3).Columns.Count > 2 Then chkMap.Checked = CBool(drSet(2))
            tvLayout.ExpandAll()
        Catch ex As Exception
            MsgBox("Could not read " & sFile & ": " & ex.Message)
        End Try
    End Sub

    Private Function AddRowNode(ByVal argHeader As String) As TreeNode
        Dim n As TreeNode = tvLayout.Nodes.Add(argHeader)
        n.Tag = "row"
        Return n
    End Function

    Private Function AddColumnNode(ByVal argRow As TreeNode, ByVal argWidth As Integer) As TreeNode
        If argWidth < 1 Or argWidth > 12 Then argWidth = 12
        Dim n As TreeNode = argRow.Nodes.Add("Column (width " & argWidth & ")")
        n.Tag = argWidth
        Return n
    End Function

    Private Function AddFieldNode(ByVal argColumn As TreeNode, ByVal argType As String, ByVal argLabel As String, ByVal argField As String) As TreeNode
        Dim n As TreeNode = argColumn.Nodes.Add(argLabel & " [" & argField & "]")
        n.Tag = New String() {argType, argLabel, argField}
        Return n
    End Function

    ''' <summary>The section the selection is in, the selected section itself, or the last one.</summary>
    Private Function SelectedRow() As TreeNode
        Dim n As TreeNode = tvLayout.SelectedNode
        If n Is Nothing Then
            If tvLayout.Nodes.Count = 0 Then Return Nothing
            Return tvLayout.Nodes(tvLayout.Nodes.Count - 1)
        End If
        While n.Level > 0
            n = n.Parent
        End While
        Return n
    End Function

    Private Sub butAddRow_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butAddRow.Click
        Dim sHeader As String = txtText.Text.Trim
        If sHeader = "" Then sHeader = "Section " & (tvLayout.Nodes.Count + 1).ToString
        tvLayout.SelectedNode = AddRowNode(sHeader)
    End Sub

    Private Sub butAddColumn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butAddColumn.Click
        Dim nRow As TreeNode = SelectedRow()
        If nRow Is Nothing Then nRow = AddRowNode("Section 1")
        tvLayout.SelectedNode = AddColumnNode(nRow, CInt(nudWidth.Value))
        nRow.Expand()
    End Sub

    ''' <summary>
    ''' Puts the chosen layer field into the selected column (or the column of the selected field,
    ''' or the last column of the selected section, made full width when it has none).
    ''' </summary>
    Private Sub butAddField_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butAddField.Click
        If lstFields.SelectedIndex < 0 Then Exit Sub
        Dim nCol As TreeNode = tvLayout.SelectedNode
        If Not nCol Is Nothing AndAlso nCol.Level = 2 Then nCol = nCol.Parent
        If nCol Is Nothing OrElse nCol.Level = 0 Then
            Dim nRow As TreeNode = SelectedRow()
            If nRow Is Nothing Then nRow = AddRowNode("Section 1")
            If nRow.Nodes.Count = 0 Then
                nCol = AddColumnNode(nRow, 12)
            Else
                nCol = nRow.Nodes(nRow.Nodes.Count - 1)
            End If
        End If
        For Each sField As String In lstFields.SelectedItems
            AddFieldNode(nCol, "text", sField, sField)
        Next
        nCol.Parent.Expand()
        nCol.Expand()
    End Sub

    ''' <summary>The text box renames a section or relabels a field; a column takes the width.</summary>
    Private Sub butSetText_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butSetText.Click
        Dim n As TreeNode = tvLayout.SelectedNode
        If n Is Nothing Then Exit Sub
        Select Case n.Level
            Case 0
                If txtText.Text.Trim <> "" Then n.Text = txtText.Text.Trim
            Case 1
                n.Tag = CInt(nudWidth.Value)
                n.Text = "Column (width " & n.Tag.ToString & ")"
            Case 2
                Dim f() As String = DirectCast(n.Tag, String())
                f(1) = txtText.Text.Trim
                n.Text = f(1) & " [" & f(2) & "]"
        End Select
    End Sub

    Private Sub tvLayout_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles tvLayout.AfterSelect
        Select Case e.Node.Level
            Case 0
                txtText.Text = e.Node.Text
            Case 1
                nudWidth.Value = CInt(e.Node.Tag)
            Case 2
                txtText.Text = DirectCast(e.Node.Tag, String())(1)
        End Select
    End Sub

    Private Sub butRemove_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butRemove.Click
        If Not tvLayout.SelectedNode Is Nothing Then tvLayout.SelectedNode.Remove()
    End Sub

    Private Sub MoveNode(ByVal argStep As Integer)
        Dim n As TreeNode = tvLayout.SelectedNode
        If n Is Nothing Then Exit Sub
        Dim nodes As TreeNodeCollection = If(n.Parent Is Nothing, tvLayout.Nodes, n.Parent.Nodes)
        Dim idx As Integer = n.Index + argStep
        If idx < 0 Or idx >= nodes.Count Then Exit Sub
        n.Remove()
        nodes.Insert(idx, n)
        tvLayout.SelectedNode = n
    End Sub

    Private Sub butUp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butUp.Click
        MoveNode(-1)
    End Sub

    Private Sub butDown_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butDown.Click
        MoveNode(1)
    End Sub

    ''' <summary>The template as frmRazorPreview reads it, in the order the tree shows.</summary>
    Friend Function BuildTemplateDS() As DataSet
        Dim ds As New DataSet("wfprint")
        Dim dtRows As DataTable = ds.Tables.Add("Rows")
        dtRows.Columns.Add("RowID", GetType(String))
        dtRows.Columns.Add("Header", GetType(String))
        Dim dtCols As DataTable = ds.Tables.Add("Columns")
        dtCols.Columns.Add("ColumnID", GetType(String))
        dtCols.Columns.Add("RowID", GetType(String))
        dtCols.Columns.Add("Width", GetType(String))
        Dim dtFlds As DataTable = ds.Tables.Add("Fields")
        dtFlds.Columns.Add("ColumnID", GetType(String))
        dtFlds.Columns.Add("Type", GetType(String))
        dtFlds.Columns.Add("Label", GetType(String))
        dtFlds.Columns.Add("Value", GetType(String))
        dtFlds.Columns.Add("Field", GetType(String))
        Dim dtSet As DataTable = ds.Tables.Add("Settings")
        dtSet.Columns.Add("Name", GetType(String))
        dtSet.Columns.Add("Photos", GetType(Boolean))
        dtSet.Columns.Add("Map", GetType(Boolean))

        For Each nRow As TreeNode In tvLayout.Nodes
            Dim sRowID As String = "r" & (nRow.Index + 1).ToString
            dtRows.Rows.Add(sRowID, nRow.Text)
            For Each nCol As TreeNode In nRow.Nodes
                Dim sColID As String = (nCol.Index + 1).ToString & "-" & sRowID
                dtCols.Rows.Add(sColID, sRowID, nCol.Tag.ToString)
                For Each nFld As TreeNode In nCol.Nodes
                    Dim f() As String = DirectCast(nFld.Tag, String())
                    dtFlds.Rows.Add(sColID, f(0), f(1), "", f(2))
                Next
            Next
        Next
        dtSet.Rows.Add(txtName.Text, chkPhotos.Checked, chkMap.Checked)
        ds.AcceptChanges()
        Return ds
    End Function

    Private Sub butSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butSave.Click
        Dim sFile As String = TemplateFile()
        If sFile = "" Then
            MsgBox("Enter a template name.")
            Exit Sub
        End If
        Try
            CreateFolder(m_Path)
            BuildTemplateDS().WriteXml(sFile, XmlWriteMode.WriteSchema)
            If Not cboTemplate.Items.Contains(IO.Path.GetFileName(sFile)) Then cboTemplate.Items.Add(IO.Path.GetFileName(sFile))
        Catch ex As Exception
            MsgBox("Could not save " & sFile & ": " & ex.Message)
        End Try
    End Sub

    Private Sub cboTemplate_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboTemplate.SelectedIndexChanged
        If cboTemplate.Enabled Then OpenTemplate()
    End Sub

    Private Sub butClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butClose.Click
        Me.Close()
    End Sub

End Class
