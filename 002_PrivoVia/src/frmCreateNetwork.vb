''' <summary>
''' Builds a network from the map's active dataset and writes it, with its schema, as an XML layer
''' file in the GeoSearchLayers folder under the root web path. The button handler passes the
''' filter, the distance field, the optional valve and service layer paths and their fields to
''' clsNetwork, saves the network, then flags the result's second table as a network. Changing a
''' layer combo clears its field combo, and each field combo refills on dropdown from the column
''' captions of that layer's first table.
''' </summary>
Public Class frmCreateNetwork

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim ds As DataSet
        Dim strName As String
        Dim strNodeLy As String
        Dim strServiceLy As String

        ' For a name of "Main" the layer file becomes "Main_Network.gse.xml", while SaveDsNetwork
        ' below receives the bare name.
        strName = txtName.Text & "_Network.gse.xml"
        Dim mynetwork As New clsNetwork

        strNodeLy = ""
        strServiceLy = ""

        ShowWorkingGo(True, "Creating Network...")
        ' Lets the working indicator paint before the lengthy build runs on the UI thread.
        Application.DoEvents()

        mynetwork.SetNetworkFilter(cboFilter.Text)

        ' An empty combo sends an empty path, so CreateNetworkXML receives "" for no valve layer.
        If cboValveLy.Text = "" Then
            strNodeLy = ""
        Else
            strNodeLy = CheckforSlash(g_RootWebIDPath) & "GeoSearchLayers\" & cboValveLy.Text
        End If

        If cboServiceLy.Text = "" Then
            strServiceLy = ""
        Else
            strServiceLy = CheckforSlash(g_RootWebIDPath) & "GeoSearchLayers\" & cboServiceLy.Text
        End If

        ' The active dataset is copied so the map's own dataset is not altered by the build.
        ds = mynetwork.CreateNetworkXML(g_MapForm.ActiveDS.Copy, cboDistance.Text, strNodeLy, cboValveField.Text, strServiceLy, cboServiceField.Text)

        mynetwork.SaveDsNetwork(CheckforSlash(g_RootWebIDPath) & "GeoSearchLayers\" & txtName.Text)

        ' The lookup uses "gsnetwork" but the column is added as "GsNetwork", and the
        ' case-insensitive DataTable name matching still lets the next line find it.
        If DataTableColumnExists(ds.Tables(1), "gsnetwork") = False Then
            ds.Tables(1).Columns.Add("GsNetwork", GetType(Integer))
        End If

        ' This needs table 1 to have at least one row and a maximumzoom column.
        ds.Tables(1).Rows(0).Item("gsnetwork") = 1
        ds.Tables(1).Rows(0).Item("maximumzoom") = 21

        ds.AcceptChanges()

        ds.WriteXml(CheckforSlash(g_RootWebIDPath) & "GeoSearchLayers\" & strName, XmlWriteMode.WriteSchema)
        ShowWorkingGo(False, "")

        ShowMessageGo(False, "Network created: " & vbCrLf & strName)

    End Sub

    Private Sub cboValveField_DropDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboValveField.DropDown
        Dim strpath As String
        cboValveField.Items.Clear()
        If cboValveLy.Text <> "" Then

            Dim dsboundaryS As New DataSet
            Dim col As DataColumn

            strpath = CheckforSlash(g_RootWebIDPath) & "GeoSearchLayers\" & cboValveLy.Text
            ' ReadSchema takes the columns from the file's inline schema, so fields are listed
            ' even when the layer has no rows.
            dsboundaryS.ReadXml(strpath, XmlReadMode.ReadSchema)

            For Each col In dsboundaryS.Tables(0).Columns
                cboValveField.Items.Add(col.Caption)
            Next
        End If
    End Sub

    Private Sub cboValveLy_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboValveLy.TextChanged
        cboValveField.Items.Clear()
        cboValveField.Text = ""
    End Sub

    Public Sub New()
        InitializeComponent()
        ' Gives the filter a starting value, which requires the combo to hold at least one item.
        cboFilter.SelectedIndex = 0
    End Sub


    Private Sub cboServiceLy_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles cboServiceLy.DragDrop

    End Sub

    Private Sub cboServiceField_DropDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboServiceField.DropDown
        Dim strpath As String
        cboServiceField.Items.Clear()
        cboServiceField.Text = ""
        If cboServiceLy.Text <> "" Then

            Dim dsboundaryS As New DataSet
            Dim col As DataColumn

            strpath = CheckforSlash(g_RootWebIDPath) & "GeoSearchLayers\" & cboServiceLy.Text
            dsboundaryS.ReadXml(strpath, XmlReadMode.ReadSchema)

            For Each col In dsboundaryS.Tables(0).Columns
                cboServiceField.Items.Add(col.Caption)
            Next
        End If
    End Sub

    Private Sub cboServiceLy_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboServiceLy.TextChanged
        cboServiceField.Items.Clear()
        cboServiceField.Text = ""
    End Sub

    Private Sub cboDistance_DropDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDistance.DropDown
        Dim strpath As String
        cboDistance.Items.Clear()
        cboDistance.Text = ""
        ' Distance fields come from the current layer's file rather than the valve or service
        ' layers.
        If txtCurrentLayer.Text <> "" Then

            Dim dsboundaryS As New DataSet
            Dim col As DataColumn

            strpath = CheckforSlash(g_RootWebIDPath) & "GeoSearchLayers\" & txtCurrentLayer.Text
            dsboundaryS.ReadXml(strpath, XmlReadMode.ReadSchema)

            For Each col In dsboundaryS.Tables(0).Columns
                cboDistance.Items.Add(col.Caption)
            Next
        End If
    End Sub
End Class
