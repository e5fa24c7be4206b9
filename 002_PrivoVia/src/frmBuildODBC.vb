''' <summary>
''' The layers frmBuildGseXML and frmBuildGseXML2 build from one ODBC table. The caller fills
''' ListView1 from the table's lookup file (common\odbclookup\&lt;dsn&gt;.&lt;table&gt;.gse.go), one item a
''' layer: its file name, its filter (the where clause WriteODBCtoXML adds) and its saved field
''' list. Here the user picks the layer to build, adds one, changes a name or filter or removes one;
''' the caller then writes the list back to the lookup file and builds the selected item (the first
''' when none is selected). One item always stays.
''' </summary>
Public Class frmBuildODBC

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged
        If ListView1.SelectedItems.Count > 0 Then
            txtName.Text = ListView1.SelectedItems(0).Text
            txtFilter.Text = ListView1.SelectedItems(0).SubItems(1).Text
        End If
    End Sub

    ''' <summary>A layer's file name ends in .gse.xml, as the builder writes it.</summary>
    Private Function LayerName() As String
        Dim sName As String = txtName.Text.Trim
        If sName <> "" AndAlso Not sName.ToLower.EndsWith(".gse.xml") Then sName &= ".gse.xml"
        Return sName
    End Function

    Private Sub butAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAdd.Click
        Dim sName As String = LayerName()
        If sName = "" Then Exit Sub
        ' A new layer has no saved field list yet; the builder's defaults fill the grid.
        Dim li As ListViewItem = ListView1.Items.Add(sName)
        li.SubItems.Add(txtFilter.Text.Trim)
        li.SubItems.Add("")
        li.Selected = True
    End Sub

    Private Sub butUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butUpdate.Click
        Dim sName As String = LayerName()
        If sName = "" OrElse ListView1.SelectedItems.Count = 0 Then Exit Sub
        With ListView1.SelectedItems(0)
            .Text = sName
            .SubItems(1).Text = txtFilter.Text.Trim
        End With
    End Sub

    Private Sub butRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butRemove.Click
        If ListView1.SelectedItems.Count = 0 OrElse ListView1.Items.Count < 2 Then Exit Sub
        ListView1.Items.Remove(ListView1.SelectedItems(0))
    End Sub

    Private Sub butOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOK.Click
        Me.Close()
    End Sub

    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        If ListView1.SelectedItems.Count > 0 Then Me.Close()
    End Sub

End Class
