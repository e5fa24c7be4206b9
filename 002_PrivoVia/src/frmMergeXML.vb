''' <summary>
''' The Merge of frmLayerSettings: two GsGo layers (*.gse.xml in GeoSearchLayers) of the same
''' geometry type are written as one new layer. The new layer keeps the first layer's fields and
''' settings and takes the features of both; fields of the second layer that the first lacks are
''' left out. frmLayerSettings lists the layer files again when the dialog closes.
''' </summary>
Public Class frmMergeXML

    Private Sub frmMergeXML_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strName As String = "", strPath As String = ""
        For Each strFile As String In IO.Directory.GetFiles(CheckforSlash(g_RootWebIDPath) & "GeoSearchLayers")
            GetFileName(strFile, strName, strPath)
            ' The same layers frmLayerSettings lists.
            If strName.ToLower.EndsWith(".gse.xml") AndAlso strName.ToLower <> "my reports.gse.xml" Then
                cboLayer1.Items.Add(strName)
                cboLayer2.Items.Add(strName)
            End If
        Next
    End Sub

    Private Sub butMerge_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butMerge.Click
        Dim strFolder As String = CheckforSlash(g_RootWebIDPath) & "GeoSearchLayers\"
        Dim strNew As String = txtNewLayer.Text.Trim
        If cboLayer1.Text = "" OrElse cboLayer2.Text = "" OrElse cboLayer1.Text = cboLayer2.Text OrElse strNew = "" Then
            ShowMessageGo(False, "Pick two layers and a name for the new layer")
            Exit Sub
        End If
        If Not strNew.ToLower.EndsWith(".gse.xml") Then strNew &= ".gse.xml"
        Try
            Dim ds1 As New DataSet
            ds1.ReadXml(strFolder & cboLayer1.Text, XmlReadMode.ReadSchema)
            Dim ds2 As New DataSet
            ds2.ReadXml(strFolder & cboLayer2.Text, XmlReadMode.ReadSchema)
            Dim set1 As DataRow = ds1.Tables("settings").Rows(0)
            Dim set2 As DataRow = ds2.Tables("settings").Rows(0)
            If set1("geometrytype").ToString.ToLower <> set2("geometrytype").ToString.ToLower Then
                ShowMessageGo(False, "The layers are not of the same geometry type")
                Exit Sub
            End If

            Dim dt1 As DataTable = ds1.Tables(0)
            For Each dr2 As DataRow In ds2.Tables(0).Rows
                Dim dr As DataRow = dt1.NewRow
                For Each col As DataColumn In dt1.Columns
                    If ds2.Tables(0).Columns.Contains(col.ColumnName) AndAlso Not IsDBNull(dr2(col.ColumnName)) Then
                        dr(col) = dr2(col.ColumnName)
                    End If
                Next
                dt1.Rows.Add(dr)
            Next
            ' The extent of the new layer covers both.
            For Each c As String In {"minx", "miny"}
                If Not IsDBNull(set2(c)) AndAlso (IsDBNull(set1(c)) OrElse CDbl(set2(c)) < CDbl(set1(c))) Then set1(c) = set2(c)
            Next
            For Each c As String In {"maxx", "maxy"}
                If Not IsDBNull(set2(c)) AndAlso (IsDBNull(set1(c)) OrElse CDbl(set2(c)) > CDbl(set1(c))) Then set1(c) = set2(c)
            Next
            ds1.AcceptChanges()
            ds1.WriteXml(strFolder & strNew, XmlWriteMode.WriteSchema)
            ShowMessageGo(False, "GsGo Layer Merged: " & strNew & " (" & dt1.Rows.Count.ToString & " features)")
        Catch ex As Exception
            ShowMessageGo(False, "Error: " & ex.Message)
        End Try
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
End Class
