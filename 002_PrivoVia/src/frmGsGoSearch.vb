''' <summary>
''' Keeps a list of search layer definitions in ListView1 and builds one searchable point table from
''' them. Each definition holds a layer file in GeoSearchLayers, a search column, up to three
''' description columns with an optional "[FIELD]=" prefix, and a type. m_DS holds both the built
''' "Search" rows and the "Definition" rows, and both go to m_File as one schema-bearing XML file.
''' The constructor loads or creates these tables, and every list edit is written back through
''' SaveDefinition. Button1 first refreshes database-backed layers through UpdateGSGOLayers, then
''' rebuilds the search rows, and the second tab lets the user try queries against them.
''' </summary>
Friend Class frmGsGoSearch
    ''' <summary>
    ''' Holds the search table and the "Definition" table. When the tables are created here,
    ''' "Search" is added first, so Tables(0) refers to the search rows.
    ''' </summary>
    Dim m_DS As New DataSet
    ''' <summary>
    ''' One file stores both the saved definitions and the last built search rows, so each write
    ''' replaces both.
    ''' </summary>
    Private m_File As String = modGeoSyncGo.g_RootWebIDPath & "\GeoSearchLayers\GeoSyncGO.search.xml"

    Private Sub butAdd_Click(sender As Object, e As EventArgs) Handles butAdd.Click
        ' The placeholder row gets three empty subitems so that SubItems(1) to SubItems(3), read
        ' elsewhere, always exist. The row is saved at once.
        Dim ln As ListViewItem = ListView1.Items.Add("<NewLayer>")
        ln.SubItems.Add("")
        ln.SubItems.Add("")
        ln.SubItems.Add("")
        SaveDefinition()
    End Sub

    Private Sub butDelete_Click(sender As Object, e As EventArgs) Handles butDelete.Click
        If ListView1.SelectedItems.Count > 0 Then
            ' Only the first selected item is removed, even when several are selected.
            ListView1.Items.Remove(ListView1.SelectedItems(0))
            SaveDefinition()
        End If
    End Sub
    ''' <summary>
    ''' Re-reads each listed layer file. Where its second table carries a connectionstring column
    ''' with usable settings, it passes them to WriteODBCtoXML. Errors for one layer are reported
    ''' and the loop moves on to the next.
    ''' </summary>
    Private Sub UpdateGSGOLayers()
        Dim sName As String
        Dim sFolder As String
        Try
            ' The global edit flags are saved here because the loop overwrites them for each
            ' layer. They are put back after the loop.
            Dim gseXML As Boolean = modGeoSyncGo.g_AllowXMLEdit
            Dim gseODBC As Boolean = modGeoSyncGo.g_AllowODBCEdit
            System.Windows.Forms.Application.DoEvents()
            Dim layerlist As New List(Of String)

            For Each lvi As ListViewItem In ListView1.Items
                Try
                    Dim strPath As String

                    Dim ok As Boolean = True

                    layerlist.Add(modGeoSyncGo.g_RootWebIDPath & "\GeoSearchLayers\" & lvi.Text)


                    strPath = modGeoSyncGo.g_RootWebIDPath & "\GeoSearchLayers\" & lvi.Text

                    ' sName is filled by GetFileName from the full layer path and is used only for
                    ' the suffix test below.
                    modGeoSyncGo.GetFileName(strPath, sName, sFolder)

                    ' Address layers and any "search.xml" file, such as m_File itself, are never
                    ' treated as source layers.
                    If sName.ToLower.EndsWith("addressgeosearch.gse") = False And sName.ToLower.EndsWith("search.xml") = False Then

                        Dim ds As New DataSet
                        ds.ReadXml(strPath)
                        ' Feature rows are read from the first table and layer settings from the
                        ' second. Only row 0 of the settings is used.
                        If ds.Tables.Count > 1 Then
                            Dim tbl As DataTable = ds.Tables(1)
                            Dim rng As String = ""
                            If modGeoSyncGo.DataTableColumnExists(tbl, "connectionstring") = True Then
                                Dim connODBC As String
                                Dim tblName As String
                                Dim filterODBC As String
                                Dim xfield As String
                                Dim yfield As String


                                ' A connection string shorter than three characters counts as
                                ' missing. Otherwise it is decrypted with the global key. Any
                                ' missing required setting clears ok, and the layer is then
                                ' skipped.
                                If IsDBNull(tbl.Rows(0).Item("connectionstring")) = False Then
                                    connODBC = tbl.Rows(0).Item("connectionstring")
                                    If connODBC.Length < 3 Then
                                        ok = False
                                    Else
                                        connODBC = modGeoSyncGo.Decrypt(connODBC, modGeoSyncGo.g_EncKey)
                                    End If
                                Else
                                    connODBC = ""
                                    ok = False
                                End If
                                ' Table name and X/Y source fields are all required. If one of
                                ' these columns is absent, the item lookup throws and the
                                ' per-layer Catch reports it.
                                If IsDBNull(tbl.Rows(0).Item("table")) = False Then
                                    tblName = tbl.Rows(0).Item("table")
                                Else
                                    tblName = ""
                                    ok = False
                                End If
                                If IsDBNull(tbl.Rows(0).Item("xsourcefield")) = False Then
                                    xfield = tbl.Rows(0).Item("xsourcefield")
                                Else
                                    xfield = ""
                                    ok = False
                                End If
                                If IsDBNull(tbl.Rows(0).Item("ysourcefield")) = False Then
                                    yfield = tbl.Rows(0).Item("ysourcefield")
                                Else
                                    yfield = ""
                                    ok = False
                                End If


                                If ok = True Then
                                    filterODBC = ""
                                    ' The filter is optional, so its column is checked before it
                                    ' is read.
                                    If modGeoSyncGo.DataTableColumnExists(tbl, "filter") = True Then
                                        If IsDBNull(tbl.Rows(0).Item("filter")) = False Then filterODBC = CStr(tbl.Rows(0).Item("filter"))
                                    End If

                                    ' Builds a comma-terminated range string, for example
                                    ' minimumzoom 0, maximumzoom 20, maxdrawfeatures 500 and group
                                    ' Roads give "0,20,500,Roads,".
                                    rng = rng & tbl.Rows(0).Item("minimumzoom") & ","
                                    rng = rng & tbl.Rows(0).Item("maximumzoom") & ","
                                    rng = rng & tbl.Rows(0).Item("maxdrawfeatures") & ","
                                    rng = rng & tbl.Rows(0).Item("group") & ","

                                    Dim relatJ As String = ""
                                    If IsDBNull(tbl.Rows(0).Item("relates")) = False Then relatJ = CStr(tbl.Rows(0).Item("relates"))


                                    ' Both flags are reset for every layer and then set from that
                                    ' layer's own row, so values from a previous layer never
                                    ' remain when this layer's write call runs.
                                    modGeoSyncGo.g_AllowODBCEdit = False
                                    modGeoSyncGo.g_AllowXMLEdit = False
                                    If IsDBNull(tbl.Rows(0).Item("allowodbcedit")) = False Then modGeoSyncGo.g_AllowODBCEdit = CBool(tbl.Rows(0).Item("allowodbcedit"))
                                    If IsDBNull(tbl.Rows(0).Item("allowxmledit")) = False Then modGeoSyncGo.g_AllowXMLEdit = CBool(tbl.Rows(0).Item("allowxmledit"))

                                    ' Select Case 1 always runs Case 1.
                                    Select Case 1
                                        Case 1
                                            Dim fieldlist As String = ""
                                            tbl = ds.Tables(0)
                                            ' Takes column captions from the feature table up to
                                            ' the first MUID_G column, which is excluded. For
                                            ' example, columns NAME, ADDR, MUID_G, x1 give
                                            ' "NAME,ADDR". If MUID_G is first, Split returns a
                                            ' single empty string.
                                            For Each col As DataColumn In tbl.Columns
                                                If col.Caption.ToLower <> "muid_g" Then
                                                    fieldlist = fieldlist & col.Caption & ","
                                                Else
                                                    Exit For
                                                End If
                                            Next
                                            fieldlist = fieldlist.TrimEnd(",")
                                            Dim flds() As String = fieldlist.Split(",")
                                            Dim xyFields(1) As String
                                            xyFields(0) = xfield
                                            xyFields(1) = yfield
                                            Dim excludeList As New List(Of String)
                                            ' Passes the field list, decrypted connection, table,
                                            ' X/Y fields, range, relates and filter for this
                                            ' layer, with MUID_G and the layer path, to
                                            ' WriteODBCtoXML.
                                            modGeoSyncGo.WriteODBCtoXML(flds, connODBC, tblName, CStr(1), "MUID_G", strPath, xyFields, excludeList, rng, relatJ, filterODBC, "", 0)
                                    End Select
                                End If
                            End If
                        End If
                        ' A renderer .ini file named after the layer is collected next to the
                        ' layer file when it exists.
                        If IO.File.Exists(modGeoSyncGo.g_RootData & "\common\Renderer\" & lvi.Text & ".ini") = True Then
                            layerlist.Add(modGeoSyncGo.g_RootData & "\common\Renderer\" & lvi.Text & ".ini")
                        End If
                    End If
                Catch ex As Exception
                    ' Reporting the error here keeps one bad layer from stopping the rest.
                    modGeoSyncGo.ShowMessageGo(False, "Error " & lvi.Text & ": " & ex.Message)
                End Try
            Next

            modGeoSyncGo.g_AllowODBCEdit = gseODBC
            modGeoSyncGo.g_AllowXMLEdit = gseXML

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Builds the search table from every listed layer and writes it to m_File.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Disabling the button keeps a second click from restarting the build while DoEvents pumps
        ' messages.
        Button1.Enabled = False
        modGeoSyncGo.ShowWaitCursor(True)
        modGeoSyncGo.ShowWorkingGo(True, "Building Search File...")
        Application.DoEvents()
        ' Layers are refreshed first so that the rows below are read from the regenerated files.
        UpdateGSGOLayers()
        modGeoSyncGo.ShowWaitCursor(True)
        Try
            Dim dt As DataTable = m_DS.Tables(0)
            Dim alldone As Boolean = True
            ' Previous search rows are discarded, so each build starts empty.
            dt.Rows.Clear()
            Dim rcCount As Integer = 0
            For Each item As ListViewItem In ListView1.Items
                Dim layer As String = ""
                Dim descfield As String = ""
                Dim descfield2 As String = ""
                Dim descfield3 As String = ""
                Dim searchfield As String = ""
                Dim type As String = ""
                Dim descprefix As Boolean = False
                Dim descprefix2 As Boolean = False
                Dim descprefix3 As Boolean = False

                layer = item.Text

                searchfield = item.SubItems(1).Text
                Dim desc As String = item.SubItems(2).Text
                ' Decodes the format written by butUpdate_Click. For example, "NAME^|ADDR|" gives
                ' descfield NAME with prefix, descfield2 ADDR with no prefix, and an empty
                ' descfield3.
                Dim flds() As String = desc.Split("|")
                descfield = flds(0).TrimEnd("^")
                If flds(0).EndsWith("^") = True Then descprefix = True
                If flds.Length > 1 Then
                    descfield2 = flds(1).TrimEnd("^")
                    If flds(1).EndsWith("^") = True Then descprefix2 = True
                End If
                If flds.Length > 2 Then
                    descfield3 = flds(2).TrimEnd("^")
                    If flds(2).EndsWith("^") = True Then descprefix3 = True
                End If

                type = item.SubItems(3).Text

                Dim good As Boolean = True
                ' A layer whose file is missing, or whose search column is absent, is marked red
                ' and adds no rows.
                If IO.File.Exists(modGeoSyncGo.g_RootWebIDPath & "\GeoSearchLayers\" & layer) = True Then
                    Dim ds As New DataSet
                    ds.ReadXml(modGeoSyncGo.g_RootWebIDPath & "\GeoSearchLayers\" & layer, XmlReadMode.ReadSchema)
                    If modGeoSyncGo.DataTableColumnExists(ds.Tables(0), searchfield) = True Then
                        ' Only the first description column is checked against the layer. A second
                        ' or third name that is not a column throws, and the outer Catch then ends
                        ' the whole build.
                        If modGeoSyncGo.DataTableColumnExists(ds.Tables(0), descfield) = False Then descfield = ""

                        For Each dr As DataRow In ds.Tables(0).Rows
                            Dim newRow As DataRow = dt.Rows.Add()
                            If IsDBNull(dr.Item(searchfield)) = False Then
                                ' Search values are stored upper-cased and trimmed, and null
                                ' becomes "".
                                newRow.Item("searchvalue") = dr.Item(searchfield).ToString().ToUpper().Trim
                            Else
                                newRow.Item("searchvalue") = ""
                            End If
                            If descfield <> "" Then
                                If IsDBNull(dr.Item(descfield)) = False Then
                                    If descprefix = True Then
                                        ' With the prefix flag, a value "12 Main" in ADDR becomes
                                        ' "[ADDR]=12 MAIN".
                                        newRow.Item("description") = "[" & descfield.ToUpper & "]=" & dr.Item(descfield).ToString().ToUpper
                                    Else
                                        newRow.Item("description") = dr.Item(descfield).ToString().ToUpper
                                    End If
                                Else
                                    newRow.Item("description") = ""
                                End If
                            End If
                            If descfield2 <> "" Then
                                If IsDBNull(dr.Item(descfield2)) = False Then
                                    If descprefix2 = True Then
                                        ' Extra descriptions are appended after "|", for example
                                        ' "SMITH|[ADDR]=12 MAIN". A null value appends nothing.
                                        newRow.Item("description") = newRow.Item("description") & "|[" & descfield2.ToUpper & "]=" & dr.Item(descfield2).ToString().ToUpper
                                    Else
                                        newRow.Item("description") = newRow.Item("description") & "|" & dr.Item(descfield2).ToString().ToUpper
                                    End If
                                Else
                                End If
                            End If
                            If descfield3 <> "" Then
                                If IsDBNull(dr.Item(descfield3)) = False Then
                                    If descprefix3 = True Then
                                        newRow.Item("description") = newRow.Item("description") & "|[" & descfield3.ToUpper & "]=" & dr.Item(descfield3).ToString().ToUpper
                                    Else
                                        newRow.Item("description") = newRow.Item("description") & "|" & dr.Item(descfield3).ToString().ToUpper
                                    End If
                                Else
                                End If
                            End If

                            newRow.Item("type") = type.ToUpper
                            ' Every source layer must have y1 and x1 columns, which supply
                            ' latitude and longitude.
                            newRow.Item("latitude") = dr.Item("y1")
                            newRow.Item("longitude") = dr.Item("x1")
                            ' The count includes rows that the filter below removes later, so the
                            ' reported total can exceed the rows actually written.
                            rcCount = rcCount + 1

                            newRow.AcceptChanges()
                        Next
                    Else
                        good = False
                    End If
                Else
                    good = False
                End If
                If good = False Then
                    ' The colour shows, for each definition, whether its layer could be read.
                    item.BackColor = Color.Red
                Else
                    item.BackColor = Color.Green
                End If
            Next

            ' The copy keeps both tables and their schema. Only its first table is cleared and
            ' refilled below.
            Dim dgdt As DataSet = m_DS.Copy()

            ' Only rows with nonzero latitude are kept, sorted by search value and then
            ' description. Rows with a blank search value are dropped inside the loop.
            Dim rows As DataRow() = m_DS.Tables(0).Select("latitude <> 0", "searchvalue ASC, description ASC")
            dgdt.Tables(0).Rows.Clear()
            For Each origItem As DataRow In rows
                If Not IsDBNull(origItem.Item(0)) Then
                    If origItem.Item(0).ToString.Trim <> "" Then
                        Dim newRow As DataRow = dgdt.Tables(0).Rows.Add()
                        For Each col As DataColumn In newRow.Table.Columns
                            ' Columns are matched by caption, so both tables must share the same
                            ' column set. That holds because dgdt is a copy of m_DS.
                            newRow(col.Caption) = origItem(col.Caption)
                        Next
                    Else
                        Debug.WriteLine("stop")
                    End If
                Else
                    Debug.WriteLine("stop")
                End If
            Next
            ' The filtered copy replaces m_DS. The file written next therefore holds the sorted
            ' search rows together with the unchanged definitions.
            m_DS = dgdt.Copy()
            m_DS.WriteXml(m_File, System.Data.XmlWriteMode.WriteSchema)

            modGeoSyncGo.ShowWorkingGo(False, "")
            modGeoSyncGo.ShowMessageGo(False, "Search File Complete - " & rcCount.ToString & " Records")

        Catch ex As Exception
            modGeoSyncGo.ShowWorkingGo(False, "")
            modGeoSyncGo.ShowMessageGo(False, "Error" & ex.Message)
        End Try
        ' This cleanup runs after both success and error, which re-enables the button and clears
        ' the wait cursor.
        modGeoSyncGo.ShowWorkingGo(False, "")
        Button1.Enabled = True
        modGeoSyncGo.ShowWaitCursor(False)

    End Sub

    ''' <summary>
    ''' Writes the editor fields into the selected item. The descriptions are always stored as three
    ''' "|"-separated parts, with "^" marking the prefix flag, for example "NAME^||".
    ''' </summary>
    Private Sub butUpdate_Click(sender As Object, e As EventArgs) Handles butUpdate.Click
        If ListView1.SelectedItems.Count > 0 Then
            Dim ln As ListViewItem = ListView1.SelectedItems(0)
            ln.Text = cboLayer.Text
            ln.SubItems(1).Text = cboSearchField.Text
            Dim chk1 As String
            Dim chk2 As String
            Dim chk3 As String
            If chkDesc.Checked = True Then
                chk1 = cboDesc.Text & "^"
            Else
                chk1 = cboDesc.Text
            End If

            If chkDesc2.Checked = True Then
                chk2 = cboDesc2.Text & "^"
            Else
                chk2 = cboDesc2.Text
            End If

            If chkDesc3.Checked = True Then
                chk3 = cbodesc3.Text & "^"
            Else
                chk3 = cbodesc3.Text
            End If
            ln.SubItems(2).Text = chk1 & "|" & chk2 & "|" & chk3

            ln.SubItems(3).Text = txtType.Text
            SaveDefinition()

        End If

    End Sub

    ''' <summary>
    ''' Loads the saved definitions into ListView1 when m_File exists. Otherwise it creates empty
    ''' Search and Definition tables, Search first, so that Tables(0) is the search table.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        If IO.File.Exists(m_File) = True Then
            m_DS.ReadXml(m_File, XmlReadMode.ReadSchema)
            ' Table and column names are written here in lower case, while the created tables use
            ' capitalised names. DataSet name lookups fall back to a case-insensitive match, which
            ' lets both spellings work.
            For Each dr As DataRow In m_DS.Tables("definition").Rows
                Dim ln As ListViewItem = ListView1.Items.Add(dr("layer"))
                ln.SubItems.Add(dr("searchfield"))
                ln.SubItems.Add(dr("descfield"))
                ln.SubItems.Add(dr("type"))
            Next
        Else
            Dim dt As DataTable = m_DS.Tables.Add("Search")
            dt.Columns.Add("SearchValue", GetType(String))
            dt.Columns.Add("Description", GetType(String))
            dt.Columns.Add("Type", GetType(String))
            dt.Columns.Add("Latitude", GetType(Double))
            dt.Columns.Add("Longitude", GetType(Double))

            dt = m_DS.Tables.Add("Definition")
            dt.Columns.Add("Layer", GetType(String))
            dt.Columns.Add("SearchField", GetType(String))
            dt.Columns.Add("DescField", GetType(String))
            dt.Columns.Add("Type", GetType(String))
        End If

        cboLayer.Items.Add("<NewLayer>")
        ' Only files ending ".gse.xml" are offered as layers, with "<NewLayer>" placed first.
        Dim files() As String = IO.Directory.GetFiles(modGeoSyncGo.g_RootWebIDPath & "\GeoSearchLayers")
        For Each file As String In files
            If file.EndsWith(".gse.xml") = True Then
                Dim sName As String
                Dim sFolder As String

                modGeoSyncGo.GetFileName(file, sName, sFolder)
                cboLayer.Items.Add(sName)
            End If
        Next
        ' The grid is bound to the table that exists at construction time.
        DataGridView1.DataSource = m_DS.Tables(0)
    End Sub
    ''' <summary>
    ''' Rebuilds the Definition table from ListView1 and writes the whole DataSet, so the current
    ''' search rows are saved again as well.
    ''' </summary>
    Private Sub SaveDefinition()
        Dim dt As DataTable = m_DS.Tables("definition")
        dt.Rows.Clear()
        For Each Item As ListViewItem In ListView1.Items
            Dim dr As DataRow = dt.Rows.Add()
            dr("layer") = Item.Text
            dr("searchfield") = Item.SubItems(1).Text
            dr("descfield") = Item.SubItems(2).Text
            dr("type") = Item.SubItems(3).Text
        Next
        m_DS.WriteXml(m_File, XmlWriteMode.WriteSchema)
    End Sub
    ''' <summary>
    ''' Clears every editor field. For a real layer, it fills the four field combos with the
    ''' captions from the layer's first table.
    ''' </summary>
    Private Sub cboLayer_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboLayer.SelectedIndexChanged
        System.Diagnostics.Debug.WriteLine(cboLayer.Text)
        txtType.Text = ""

        cboSearchField.Text = ""
        cboSearchField.Items.Clear()
        cboDesc.Items.Clear()
        cboDesc.Text = ""
        cboDesc2.Items.Clear()
        cboDesc2.Text = ""
        cbodesc3.Items.Clear()
        cbodesc3.Text = ""
        txtType.Text = ""
        chkDesc.Checked = False
        chkDesc2.Checked = False
        chkDesc3.Checked = False

        ' The "<" prefix identifies the "<NewLayer>" placeholder, which has no file to read.
        If cboLayer.Text.StartsWith("<") = False Then
            Dim ds As New DataSet
            ds.ReadXml(modGeoSyncGo.g_RootWebIDPath & "\GeoSearchLayers\" & cboLayer.Text, XmlReadMode.ReadSchema)
            For Each col As DataColumn In ds.Tables(0).Columns
                cboSearchField.Items.Add(col.Caption)
                cboDesc.Items.Add(col.Caption)
                cboDesc2.Items.Add(col.Caption)
                cbodesc3.Items.Add(col.Caption)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Loads the selected definition into the editors, decoding the "|" and "^" format that
    ''' butUpdate_Click writes.
    ''' </summary>
    Private Sub ListView1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListView1.SelectedIndexChanged
        If ListView1.SelectedItems.Count > 0 Then
            Dim ln As ListViewItem = ListView1.SelectedItems(0)
            cboSearchField.Items.Clear()
            cboSearchField.Text = ""
            cboDesc.Items.Clear()
            cboDesc.Text = ""
            cboDesc2.Items.Clear()
            cboDesc2.Text = ""
            cbodesc3.Items.Clear()
            cbodesc3.Text = ""
            txtType.Text = ""
            chkDesc.Checked = False
            chkDesc2.Checked = False
            chkDesc3.Checked = False


            ' The layer is set before the other fields. If this raises
            ' cboLayer_SelectedIndexChanged, that handler clears the editors first, and the values
            ' below are then filled in after it.
            cboLayer.Text = ln.Text
            cboSearchField.Text = ln.SubItems(1).Text
            Dim desc As String = ln.SubItems(2).Text
            Dim flds() As String = desc.Split("|")
            cboDesc.Text = flds(0).TrimEnd("^")
            If flds(0).EndsWith("^") = True Then chkDesc.Checked = True
            If flds.Length > 1 Then
                cboDesc2.Text = flds(1).TrimEnd("^")
                If flds(1).EndsWith("^") = True Then chkDesc2.Checked = True
            End If
            If flds.Length > 2 Then
                cbodesc3.Text = flds(2).TrimEnd("^")
                If flds(2).EndsWith("^") = True Then chkDesc3.Checked = True
            End If
            txtType.Text = ln.SubItems(3).Text
        End If
    End Sub


    ''' <summary>
    ''' Tab index 1 is the search test page. Entering it clears old results and redraws the grid.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        If TabControl1.SelectedIndex = 1 Then
            ListBox1.Items.Clear()
            DataGridView1.Refresh()
        End If

    End Sub
    ''' <summary>
    ''' Matching ignores case because both strings are lowered. With RadioButton1 checked it is a
    ''' prefix match, otherwise a substring match. For example, "MAIN" fails against "12 MAIN" as a
    ''' prefix but succeeds as a substring.
    ''' </summary>
    Private Function TestSearch(ByVal argVal As String, argSearch As String)
        If RadioButton1.Checked = True Then
            Return argVal.ToString.ToLower.StartsWith(argSearch.ToLower)
        Else
            Return argVal.ToString.ToLower.Contains(argSearch.ToLower)
        End If
    End Function
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ListBox1.Items.Clear()

        ' Column 0 of the search table is the search value. The query runs only when the For Each
        ' below enumerates it.
        Dim results = From myRow In m_DS.Tables("search").Rows Where TestSearch(myRow(0), TextBox1.Text)

        For Each dRow In results
            ' Each line shows search value, description and type, followed by the coordinates in
            ' brackets.
            Dim public_display As String = dRow(0) & "; " & dRow(1) & "; " & dRow(2) & " [" & dRow("latitude").ToString & "," & dRow("longitude").ToString & "]"
            ListBox1.Items.Add(public_display)
        Next
    End Sub

    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged

    End Sub
End Class
