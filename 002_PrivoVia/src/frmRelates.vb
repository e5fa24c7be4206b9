''' <summary>
''' Edits the relates of a workflow layer: each ListView1 row is a relate table, the layer field
''' and the relate field that link them, and the report template (NA for none). The caller fills
''' m_ODBC (the connection both tables live on), m_WFTable (the layer's view) and the rows, shows
''' the dialog and saves the rows it holds when it closes.
''' </summary>
Friend Class frmRelates

    Friend m_ODBC As ODBCConnection
    Friend m_WFTable As String = ""

    ''' <summary>The connection's tables and views are offered as relate tables.</summary>
    Private Sub frmRelates_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        cboRelateTable.Items.Clear()
        cboLayerField.Items.Clear()
        If m_ODBC.CS = "" Then Exit Sub
        Try
            For Each bViews As Boolean In New Boolean() {False, True}
                Dim dt As DataTable = modGetOdbcCNSchema(m_ODBC.CS, "", bViews)
                If Not dt Is Nothing Then
                    For Each dr As DataRow In dt.Rows
                        Dim sSchema As String = dr("table_schem").ToString.ToLower
                        If sSchema <> "sys" And sSchema <> "information_schema" Then
                            If Not cboRelateTable.Items.Contains(dr("table_name").ToString) Then cboRelateTable.Items.Add(dr("table_name").ToString)
                        End If
                    Next
                End If
            Next
        Catch ex As Exception

        End Try
        FillColumns(m_WFTable, cboLayerField)
    End Sub

    Private Sub FillColumns(ByVal argTable As String, ByVal argCombo As ComboBox)
        argCombo.Items.Clear()
        If argTable = "" Or m_ODBC.CS = "" Then Exit Sub
        Dim ds As DataSet = modGetOdbcDataSetSchema(m_ODBC.CS, "select * from " & argTable, argTable, "")
        If ds Is Nothing Then Exit Sub
        For Each dc As DataColumn In ds.Tables(0).Columns
            argCombo.Items.Add(dc.Caption)
        Next
    End Sub

    Private Sub cboRelateTable_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboRelateTable.SelectedIndexChanged
        Dim sField As String = cboRelateField.Text
        FillColumns(cboRelateTable.Text, cboRelateField)
        cboRelateField.Text = sField
    End Sub

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ListView1.SelectedIndexChanged
        If ListView1.SelectedItems.Count = 0 Then Exit Sub
        Dim item As ListViewItem = ListView1.SelectedItems(0)
        cboRelateTable.Text = item.Text
        FillColumns(item.Text, cboRelateField)
        cboLayerField.Text = item.SubItems(1).Text
        cboRelateField.Text = item.SubItems(2).Text
        txtTemplate.Text = item.SubItems(3).Text
    End Sub

    ''' <summary>
    ''' Adds the relate in the boxes, or changes the row of the same relate table. The table and
    ''' both fields are needed; an empty template is NA.
    ''' </summary>
    Private Sub butSet_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butSet.Click
        Dim sTable As String = cboRelateTable.Text.Trim
        If sTable = "" Or cboLayerField.Text.Trim = "" Or cboRelateField.Text.Trim = "" Then
            MsgBox("Choose the relate table, the layer field and the relate field.")
            Exit Sub
        End If
        Dim sTemplate As String = txtTemplate.Text.Trim
        If sTemplate = "" Then sTemplate = "NA"
        Dim item As ListViewItem = Nothing
        For Each li As ListViewItem In ListView1.Items
            If li.Text.ToLower = sTable.ToLower Then item = li
        Next
        If item Is Nothing Then
            item = ListView1.Items.Add(sTable)
            item.SubItems.Add("")
            item.SubItems.Add("")
            item.SubItems.Add("")
            item.ImageIndex = 0
        End If
        item.Text = sTable
        item.SubItems(1).Text = cboLayerField.Text.Trim
        item.SubItems(2).Text = cboRelateField.Text.Trim
        item.SubItems(3).Text = sTemplate
    End Sub

    Private Sub butRemove_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butRemove.Click
        If ListView1.SelectedItems.Count = 0 Then Exit Sub
        ListView1.Items.Remove(ListView1.SelectedItems(0))
    End Sub

    Private Sub butClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butClose.Click
        Me.Close()
    End Sub

End Class
