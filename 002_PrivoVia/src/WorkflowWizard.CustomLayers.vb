Imports PrivoVia.modGeoSyncGo
Imports PrivoVia.GeoSyncGo
Imports System.IO
Imports System.Data.SqlClient
Imports System.Xml
Imports System.Xml.XPath
Imports System.Xml.Serialization
Imports ICSharpCode.SharpZipLib.Zip
Imports GPSToolKit.NET
Imports GPSToolKit.NET.Utilities
Imports System.Data.Odbc
Partial Public Class WorkflowWizard
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Tracks which custom layer is active. The previously checked item goes back to the
    ''' "bluearrow" image and the new selection gets "check". ListView5.Tag and m_ActiveLayer both
    ''' point at the new selection, and its name, filter and two flags are loaded into the editor
    ''' controls. Any exception is swallowed.
    ''' </summary>
    Private Sub ListView5_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ListView5.SelectedIndexChanged
        Try
            If ListView5.SelectedItems.Count > 0 Then
                If Not m_ActiveLayer Is Nothing Then
                    ' Reselecting the item that is already active returns early, so any unsaved
                    ' text in the editor boxes is kept.
                    If m_ActiveLayer.Index = ListView5.SelectedItems(0).Index Then
                        Exit Sub
                    End If
                End If
                ' ListView5.Tag holds the item that currently shows the check image. Resetting it
                ' here means at most one item is checked at a time.
                If Not ListView5.Tag Is Nothing Then
                    Dim i As ListViewItem = DirectCast(ListView5.Tag, System.Windows.Forms.ListViewItem)
                    i.ImageKey = "bluearrow"
                    ListView5.Tag = Nothing
                    m_ActiveLayer = Nothing
                End If
                Dim li As ListViewItem = ListView5.SelectedItems(0)
                li.ImageKey = "check"
                ListView5.Tag = li
                m_ActiveLayer = li
                txtLayerName.Text = m_ActiveLayer.Text
                ' Each item holds four values. The text is the file name, subitem 1 is the where
                ' filter, subitem 2 is the ODBC edit flag and subitem 3 is the auto-publish flag,
                ' each flag stored as "1" or "0".
                txtWhere.Text = m_ActiveLayer.SubItems(1).Text

                ' Any text other than exactly "1" leaves the box unchecked.
                If li.SubItems(2).Text = "1" Then
                    chkCustomEdit.Checked = True
                Else
                    chkCustomEdit.Checked = False
                End If

                If li.SubItems(3).Text = "1" Then
                    chkCustomPublish.Checked = True
                Else
                    chkCustomPublish.Checked = False
                End If

            End If

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' A new layer gets a unique placeholder name, an empty filter and both flags at "0". This
    ''' keeps the four-value layout the selection handler reads. Nothing is written to disk until
    ''' the layer is built.
    ''' </summary>
    Private Sub butAddCustomLayer_Click(sender As System.Object, e As System.EventArgs) Handles butAddCustomLayer.Click
        Dim li As ListViewItem = ListView5.Items.Add("New-" & Guid.NewGuid.ToString)
        li.SubItems.Add("")
        li.SubItems.Add("0")
        li.SubItems.Add("0")
    End Sub

    Private Sub butBuildAllLayers_Click(sender As System.Object, e As System.EventArgs) Handles butBuildAllLayers.Click

    End Sub

    ''' <summary>
    ''' Handles both butBuildCustomLayer and Button1. It writes the active layer to its file in the
    ''' selected project's GeoSearchLayers folder and then refreshes the preview grid.
    ''' </summary>
    Private Sub butBuildCustomLayer_Click(sender As System.Object, e As System.EventArgs) Handles butBuildCustomLayer.Click, Button1.Click

        If m_ActiveLayer Is Nothing Then
            Exit Sub
        End If
        ' Button1_Click first copies the name and filter boxes into the active item, so the file
        ' name and filter used below match the editor. The name also gains its ".gse.xml" suffix
        ' at this point.
        Button1_Click(Button1, New System.EventArgs)
        ShowWorkingGo(True, "Building Custom Layer")

        ' Both global edit flags are overwritten for the write and restored in Finally, so a
        ' failed build still puts them back.
        Dim oldXMLEdit As Boolean = g_AllowXMLEdit
        Dim oldODBCEdit As Boolean = g_AllowODBCEdit
        Try
            Dim gRelatePath As String = g_RootData & "\GsGo\" & g_Blob.GoUser.GoUID & "\"
            Dim gSaveLoc As String = ""
            Dim gSettings As String() = {"xlong", "ylat"}
            Dim gLoadAllowed As New List(Of String)
            Dim gTable As String = ""
            ' Layer type 0 uses the workflow table name as is, and type 1 appends "Inspection".
            ' For example, table "Pole" with type 1 gives the table "lyrPoleInspection" below. Any
            ' other index leaves gTable empty, so the table name is just "lyr".
            Select Case cboMapLayerType.SelectedIndex
                Case 0
                    gTable = txtWFTable.Text
                Case 1
                    gTable = txtWFTable.Text & "Inspection"
            End Select

            Dim aMapDefaults As String = txtMapDefaults.Text

            g_AllowXMLEdit = False
            g_AllowODBCEdit = chkCustomEdit.Checked

            Dim aPublishVal As Integer = 0
            If chkCustomPublish.Checked Then aPublishVal = 1

            ' The flags are stored on the item as well, so selecting it again reloads the values
            ' that were built.
            If chkCustomEdit.Checked Then
                m_ActiveLayer.SubItems(2).Text = "1"
            Else
                m_ActiveLayer.SubItems(2).Text = "0"
            End If

            If chkCustomPublish.Checked Then
                m_ActiveLayer.SubItems(3).Text = "1"
            Else
                m_ActiveLayer.SubItems(3).Text = "0"
            End If

            ' The project is found by matching the project combo text to ListView4 item text, and
            ' each match's Tag is cast to GoProjectEntity. If no item matches, no file is written.
            For Each item As ListViewItem In ListView4.Items
                If cboProject.Text = item.Text Then
                    Dim qProject As GoProjectEntity = DirectCast(item.Tag, GoProjectEntity)
                    gSaveLoc = gRelatePath & qProject.GoProjectID & "\GeoSearchLayers\" & m_ActiveLayer.Text

                    ' Passes the typed field list, connection string, lyr table name, the key
                    ' column MUID_G, target path, the two coordinate column names, map defaults,
                    ' relates, the active filter, workflow table and publish value.
                    ' GetMapLayerFieldList may return Nothing if its query fails.
                    WriteODBCtoXML(GetMapLayerFieldList(), m_ODBC.CS, "lyr" & gTable, 1, "MUID_G", gSaveLoc, gSettings, gLoadAllowed, aMapDefaults, txtRelates.Text, m_ActiveLayer.SubItems(1).Text, txtWFTable.Text, aPublishVal)
                End If
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            g_AllowXMLEdit = oldXMLEdit
            g_AllowODBCEdit = oldODBCEdit
        End Try

        ' The working indicator is cleared after Finally, so it also closes after an error.
        ShowWorkingGo(False, "")
        butPreviewData_Click(butPreviewData, New System.EventArgs)

    End Sub


    ''' <summary>
    ''' Rebuilds ListView5 from the .gse.xml files on disk. A file is listed only when its
    ''' workflowid matches the workflow table case-insensitively and its table value is the lyr name
    ''' for the chosen layer type. A missing folder or an unreadable file ends the listing silently.
    ''' </summary>
    Private Sub butRefreshLayers_Click(sender As System.Object, e As System.EventArgs) Handles butRefreshLayers.Click
        Try
            DataGridView3.DataSource = Nothing
            txtWhere.Text = ""
            txtLayerName.Text = ""
            Dim gRelatePath As String = g_RootData & "\GsGo\" & g_Blob.GoUser.GoUID & "\"
            Dim gSaveLoc As String = ""


            ListView5.Items.Clear()
            For Each item As ListViewItem In ListView4.Items
                If cboProject.Text = item.Text Then
                    Dim qProject As GoProjectEntity = DirectCast(item.Tag, GoProjectEntity)
                    gSaveLoc = gRelatePath & qProject.GoProjectID & "\GeoSearchLayers"
                    For Each aFile As String In Directory.GetFiles(gSaveLoc)
                        If aFile.ToLower.EndsWith(".gse.xml") Then
                            Dim fPath As String
                            Dim fName As String
                            GetFileName(aFile, fName, fPath)

                            Dim ds As New DataSet
                            ds.ReadXml(aFile, XmlReadMode.ReadSchema)
                            ' The settings are read from the file's second table, and only its
                            ' first row is checked.
                            Dim dt As DataTable = ds.Tables(1)
                            If DataTableColumnExists(dt, "workflowid") Then
                                If dt.Rows(0).Item("workflowid").ToString.ToLower = txtWFTable.Text.ToLower Then
                                    Select Case cboMapLayerType.SelectedIndex
                                        Case 0
                                            If dt.Rows(0).Item("table").ToString.ToLower = "lyr" & txtWFTable.Text.ToLower Then
                                                ' The file named after the workflow table itself is
                                                ' left out, so only custom layers appear. For
                                                ' example, table "Pole" hides "pole.gse.xml" but
                                                ' lists "North.gse.xml".
                                                If Not fName.ToLower = txtWFTable.Text.ToLower & ".gse.xml" Then
                                                    Dim appListItem As ListViewItem = ListView5.Items.Add(fName)
                                                    appListItem.SubItems.Add(dt.Rows(0).Item("filter").ToString)
                                                    appListItem.ImageIndex = 0
                                                    ' A DBNull flag becomes 0. This keeps all four
                                                    ' values on every item, so the selection handler's
                                                    ' subitem indexes 2 and 3 always exist.
                                                    If Not IsDBNull(dt.Rows(0).Item("allowodbcedit")) Then
                                                        appListItem.SubItems.Add(dt.Rows(0).Item("allowodbcedit"))
                                                    Else
                                                        appListItem.SubItems.Add(0)
                                                    End If
                                                    If Not IsDBNull(dt.Rows(0).Item("autopublish")) Then
                                                        appListItem.SubItems.Add(dt.Rows(0).Item("autopublish"))
                                                    Else
                                                        appListItem.SubItems.Add(0)
                                                    End If
                                                End If

                                            End If
                                        Case 1
                                            If dt.Rows(0).Item("table").ToString.ToLower = "lyr" & txtWFTable.Text.ToLower & "inspection" Then
                                                If Not fName.ToLower = txtWFTable.Text.ToLower & "inspection.gse.xml" Then
                                                    Dim appListItem As ListViewItem = ListView5.Items.Add(fName)
                                                    appListItem.SubItems.Add(dt.Rows(0).Item("filter").ToString)
                                                    appListItem.ImageIndex = 0
                                                    If Not IsDBNull(dt.Rows(0).Item("allowodbcedit")) Then
                                                        appListItem.SubItems.Add(dt.Rows(0).Item("allowodbcedit"))
                                                    Else
                                                        appListItem.SubItems.Add(0)
                                                    End If
                                                    If Not IsDBNull(dt.Rows(0).Item("autopublish")) Then
                                                        appListItem.SubItems.Add(dt.Rows(0).Item("autopublish"))
                                                    Else
                                                        appListItem.SubItems.Add(0)
                                                    End If
                                                End If
                                            End If
                                    End Select
                                End If
                            End If
                        End If
                    Next
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Deletes the active layer's file from the selected project's folder. A missing file is
    ''' skipped, and the list is refreshed afterwards even when the delete throws.
    ''' </summary>
    Private Sub butDeleteCustomlayer_Click(sender As System.Object, e As System.EventArgs) Handles butDeleteCustomlayer.Click
        Try
            Dim gRelatePath As String = g_RootData & "\GsGo\" & g_Blob.GoUser.GoUID & "\"
            Dim gSaveLoc As String = ""

            If ListView5.SelectedItems.Count = 0 Then
                Exit Sub
            End If

            If m_ActiveLayer Is Nothing Then
                Exit Sub
            End If

            For Each item As ListViewItem In ListView4.Items
                If cboProject.Text = item.Text Then
                    Dim qProject As GoProjectEntity = DirectCast(item.Tag, GoProjectEntity)
                    gSaveLoc = gRelatePath & qProject.GoProjectID & "\GeoSearchLayers"
                    ' m_ActiveLayer.Text is the full file name with its suffix, as loaded by the
                    ' refresh or set by Button1_Click.
                    If File.Exists(gSaveLoc & "\" & m_ActiveLayer.Text) Then
                        File.Delete(gSaveLoc & "\" & m_ActiveLayer.Text)
                    End If
                End If

            Next
        Catch ex As Exception

        End Try
        butRefreshLayers_Click(butRefreshLayers, New System.EventArgs)
    End Sub


    ''' <summary>
    ''' Builds the typed field list from the columns of the maplayer table for the chosen layer
    ''' type. Each column accepted by IsMapLayerColumn becomes "name^(number)", "name^(date)" or
    ''' "name^(string)". The array is sized to all columns, so entries for skipped columns remain
    ''' Nothing at the end. Returns Nothing when the query gives no data set or throws.
    ''' </summary>
    Private Function GetMapLayerFieldList() As String()
        Try
            Dim aSql As String = "Select * from maplayer" & txtWFTable.Text
            If cboMapLayerType.SelectedIndex = 1 Then aSql = "Select * from maplayer" & txtWFTable.Text & "inspection"
            Dim ds As DataSet = modGetOdbcDataSet(m_ODBC.CS, aSql, "wf", "")
            If Not ds Is Nothing Then
                Dim fields(ds.Tables(0).Columns.Count - 1) As String
                Dim iCnt As Integer
                Dim WF As New clsWorkFlows
                For Each col As DataColumn In ds.Tables(0).Columns
                    If WF.IsMapLayerColumn(col.Caption) Then
                        Dim fieldType As String = col.DataType.Name.ToLower
                        ' The type is judged by the lowercased .NET type name. For example, a
                        ' Double column "Depth" gives "Depth^(number)". Int32 also counts as a
                        ' number and DateTime as a date, while any other type, such as Decimal or
                        ' Int64, is a string.
                        If fieldType = "double" OrElse fieldType = "integer" OrElse fieldType = "int32" Then
                            fields(iCnt) = col.Caption & "^(number)"
                        ElseIf fieldType = "date" OrElse fieldType = "datetime" Then
                            fields(iCnt) = col.Caption & "^(date)"
                        Else
                            fields(iCnt) = col.Caption & "^(string)"
                        End If
                        iCnt += 1
                    End If

                Next
                Return fields
            End If


        Catch ex As Exception

        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' The preview takes its column list from the maplayer table and then selects those columns
    ''' from the matching lyr table. The grid is filled only when a layer is active.
    ''' </summary>
    Private Sub butPreviewData_Click(sender As System.Object, e As System.EventArgs) Handles butPreviewData.Click

        DataGridView3.DataSource = Nothing
        DataGridView3.Rows.Clear()
        DataGridView3.Columns.Clear()
        Dim ds As DataSet
        Dim gTable As String = ""
        Select Case cboMapLayerType.SelectedIndex
            Case 0
                gTable = txtWFTable.Text
            Case 1
                gTable = txtWFTable.Text & "Inspection"
        End Select

        Dim gSql As String = "Select * from maplayer" & gTable

        ds = modGetOdbcDataSet(m_ODBC.CS, gSql, "wf", "")
        If Not ds Is Nothing Then
            gSql = "select "
            For Each col As DataColumn In ds.Tables(0).Columns
                gSql = gSql & col.Caption & ","
            Next
            ' For example, columns A and B with table "Pole" give "select A,B from lyrPole". A
            ' non-empty filter is then appended after " where ".
            gSql = gSql.TrimEnd(",") & " from lyr" & gTable
            If Not m_ActiveLayer Is Nothing Then
                If Not m_ActiveLayer.SubItems(1).Text = "" Then
                    ds = modGetOdbcDataSet(m_ODBC.CS, gSql & " where " & m_ActiveLayer.SubItems(1).Text, "wf", "")
                Else
                    ds = modGetOdbcDataSet(m_ODBC.CS, gSql, "wf", "")
                End If
                Try
                    DataGridView3.DataSource = ds.Tables(0)
                    DataGridView3.Refresh()

                Catch ex As Exception

                End Try
            End If

        End If

    End Sub

    ''' <summary>
    ''' Copies the editor boxes into the active item. It has no Handles clause and is called
    ''' directly by the build handler.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs)
        If Not m_ActiveLayer Is Nothing Then
            Dim aNewValue As String
            If Not txtLayerName.Text.ToLower.EndsWith(".gse.xml") Then
                aNewValue = txtLayerName.Text & ".gse.xml"
            Else
                aNewValue = txtLayerName.Text
            End If
            ' The suffix is appended only once. "North" becomes "North.gse.xml", and a name
            ' already ending in ".gse.xml" in any case is left as it is.
            m_ActiveLayer.Text = txtLayerName.Text
            If Not m_ActiveLayer.Text.ToLower.EndsWith(".gse.xml") Then
                m_ActiveLayer.Text = m_ActiveLayer.Text & ".gse.xml"
            End If

            m_ActiveLayer.SubItems(1).Text = txtWhere.Text

        End If


    End Sub

    ''' <summary>
    ''' Starts a move drag that carries lsvFeature's collection of selected items.
    ''' </summary>
    Private Sub lsvFeature_ItemDrag(sender As System.Object, e As System.Windows.Forms.ItemDragEventArgs) Handles lsvFeature.ItemDrag
        lsvFeature.DoDragDrop(lsvFeature.SelectedItems, DragDropEffects.Move)

    End Sub

    Private Sub lsvFeature_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles lsvFeature.SelectedIndexChanged

    End Sub


    ''' <summary>
    ''' Opens the relates dialog seeded from txtRelates. Relates are comma-separated entries of up
    ''' to four colon-separated parts. After the dialog closes, the stored relates for the workflow
    ''' are deleted and rewritten from the dialog's list, and no cancel result is checked first.
    ''' </summary>
    Private Sub Button4_Click(sender As System.Object, e As System.EventArgs) Handles Button4.Click
        Dim appListItem As ListViewItem
        Dim RelateFrm As New frmRelates
        Dim sRelateArr() As String
        Dim aRelate As String = txtRelates.Text
        sRelateArr = aRelate.Split(",")
        RelateFrm.m_ODBC = m_ODBC
        RelateFrm.m_WFTable = "vw" & txtWFTable.Text
        For Each aStr As String In sRelateArr

            Dim sInfoArr() As String = aStr.Split(":")
            ' An entry with no colon gets MUID_G, LINKID and NA as its other parts. An empty
            ' entry, as from empty text, is skipped. For example, "Poles:ID" gives Poles, ID,
            ' LINKID and NA.
            If sInfoArr.Length = 1 Then
                If Not sInfoArr(0) = "" Then
                    appListItem = RelateFrm.ListView1.Items.Add(sInfoArr(0))
                    appListItem.SubItems.Add("MUID_G")
                    appListItem.SubItems.Add("LINKID")
                    appListItem.SubItems.Add("NA")

                End If

            Else
                appListItem = RelateFrm.ListView1.Items.Add(sInfoArr(0))
                appListItem.SubItems.Add(sInfoArr(1))
                appListItem.SubItems.Add(If(sInfoArr.Length > 2, sInfoArr(2), "LINKID"))
                If sInfoArr.Length = 4 Then
                    appListItem.SubItems.Add(sInfoArr(3))
                Else
                    appListItem.SubItems.Add("NA")

                End If


            End If
            ' When an empty entry is skipped, appListItem still holds the previous entry's item,
            ' so that item's image is set again.
            If Not appListItem Is Nothing Then
                appListItem.ImageIndex = 0
            End If

        Next
        RelateFrm.ShowDialog()


        ''''Lets save them
        Dim aList As String = ""
        Dim cWF As New clsWorkFlows
        cWF.DeleteWFRelates(GetConnectionString(m_ODBC.CS), txtWFTable.Text)
        For Each item As ListViewItem In RelateFrm.ListView1.Items
            ' txtRelates is rebuilt in the same four-part form, so the next open parses it back
            ' the same way.
            aList = aList & item.Text & ":" & item.SubItems(1).Text & ":" & item.SubItems(2).Text & ":" & item.SubItems(3).Text & ","

            cWF.UpdateWFRelates(GetConnectionString(m_ODBC.CS), txtWFTable.Text, item.Text, item.SubItems(1).Text, item.SubItems(2).Text, item.SubItems(3).Text)
        Next
        cWF = Nothing
        aList = aList.TrimEnd(",")
        txtRelates.Text = aList

        RelateFrm.Dispose()
        RelateFrm = Nothing


    End Sub
End Class
