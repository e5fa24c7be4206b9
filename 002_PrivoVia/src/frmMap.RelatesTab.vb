Imports System.IO
Imports GMap.NET
Imports GMap.NET.WindowsForms

Partial Public Class frmMap
    Inherits System.Windows.Forms.Form

#Region "Relates tab"
    ''' <summary>
    ''' A relate node (Tag GsRelate) loads its linked records as child nodes (ODBC relates); a record
    ''' node (Tag DataRow) shows its fields and its media folder (its muid_g). Add Record needs an
    ''' editable relate, Edit a record of one.
    ''' </summary>
    Private Sub treeRelates_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles treeRelates.AfterSelect
        Try
            ' The details table and both record buttons are reset first, so each selection starts
            ' blank; if anything below throws, the error is swallowed and the buttons stay
            ' disabled.
            ClearRelatesTable()
            butAddODBCRecord.Enabled = False
            butEditODBCRecord.Enabled = False
            If e.Node Is Nothing Then Exit Sub
            ' Top-level nodes are relates and their children are records. A node with no parent is
            ' therefore a relate, and treeRelates.Tag remembers the relate last chosen.
            If e.Node.Parent Is Nothing Then
                Dim rel As GsRelate = CType(e.Node.Tag, GsRelate)
                treeRelates.Tag = rel
                ' Records are queried only while the relate node has no children and the ODBC box
                ' is checked. Selecting an already loaded relate again does not query a second
                ' time.
                If e.Node.Nodes.Count = 0 AndAlso chkRelateODBC.Checked = True Then
                    GetLinkedRecordsODBC(rel, e.Node)
                End If
                ' The node is expanded only when the load produced at least one record.
                If e.Node.Nodes.Count <> 0 Then e.Node.Expand()
                butAddODBCRecord.Enabled = (rel.odbcEdit <> 0)
                ' A relate node has no record of its own, so the media list is asked for with no
                ' muid_g.
                GetRelateMedia(Nothing)
            Else
                Dim rel As GsRelate = CType(e.Node.Parent.Tag, GsRelate)
                Dim row As DataRow = CType(e.Node.Tag, DataRow)
                Dim sMUIDG As String = Nothing
                ' Each column becomes one row of the details table. DBNull is turned into Nothing,
                ' so AddtoRelateTable leaves that value box empty.
                For Each col As DataColumn In row.Table.Columns
                    Dim v As Object = Nothing
                    If Not IsDBNull(row(col)) Then v = row(col)
                    ' The column name is matched in any case. A null muid_g leaves sMUIDG as
                    ' Nothing, so no folder is created and no media is listed.
                    If col.ColumnName.ToLower = "muid_g" AndAlso v IsNot Nothing Then sMUIDG = v.ToString
                    ' Date columns get a disabled date picker. All other columns get "text" with
                    ' no options, which AddtoRelateTable shows as a read-only text box.
                    AddtoRelateTable(col.ColumnName, If(col.DataType Is GetType(Date), "date", "text"), "", v, col.Caption)
                Next
                butAddODBCRecord.Enabled = (rel.odbcEdit <> 0)
                butEditODBCRecord.Enabled = (rel.odbcEdit <> 0)
                ' The record's media folder is the media root plus its muid_g. For example, muid_g
                ' "abc" gives root\abc.
                If sMUIDG IsNot Nothing Then CreateFolder(CheckforSlash(g_RootMediaMapFolder) & sMUIDG)
                ' The relate media handlers below read this record's muid_g back from
                ' lsvRelateMedia.Tag through RelateMediaFolder.
                GetRelateMedia(sMUIDG)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>The relate of the selected node (the node's own or its parent's).</summary>
    Private Function SelectedRelateNode() As TreeNode
        ' The tree has only two levels, so one step up from a record node reaches its relate.
        Dim node As TreeNode = treeRelates.SelectedNode
        If node Is Nothing Then Return Nothing
        If node.Parent IsNot Nothing Then node = node.Parent
        Return node
    End Function

    Private Sub butAddODBCRecord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAddODBCRecord.Click
        Try
            ' Add Record works from either kind of node. The relate always comes from the
            ' top-level node.
            Dim node As TreeNode = SelectedRelateNode()
            If node Is Nothing Then Exit Sub
            Dim row As DataRow = Nothing
            ' A row is passed only when a record node is selected. From a relate node, row stays
            ' Nothing.
            If treeRelates.SelectedNode IsNot node Then row = CType(treeRelates.SelectedNode.Tag, DataRow)
            AddODBCRelateFeature(CType(node.Tag, GsRelate), row)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>Opens the selected linked record for editing, then reloads the relate's records.</summary>
    Private Sub butEditODBCRecord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butEditODBCRecord.Click
        Try
            Dim recNode As TreeNode = treeRelates.SelectedNode
            ' Editing needs a record node. A relate node, which has no parent, exits here.
            If recNode Is Nothing OrElse recNode.Parent Is Nothing Then Exit Sub
            Dim relNode As TreeNode = recNode.Parent
            Dim rel As GsRelate = CType(relNode.Tag, GsRelate)
            Dim frmEdit As New frmEditFeature
            frmEdit.LoadRelate(rel, CType(recNode.Tag, DataRow))
            frmEdit.ShowDialog()
            frmEdit.Dispose()
            ' The relate's children are cleared and loaded again after the dialog closes, so the
            ' changes show. The details table is cleared because the record node it described no
            ' longer exists.
            relNode.Nodes.Clear()
            ClearRelatesTable()
            GetLinkedRecordsODBC(rel, relNode)
            relNode.Expand()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Prints the selected linked record: with the relate's print template
    ''' (GeoSearchLayers\PrintTemplates\template.wfprint.xml) through the template preview, else as
    ''' the generic report.
    ''' </summary>
    Private Sub butPrintRelate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butPrintRelate.Click
        Try
            Dim recNode As TreeNode = treeRelates.SelectedNode
            If recNode Is Nothing OrElse recNode.Parent Is Nothing Then Exit Sub
            Dim rel As GsRelate = CType(recNode.Parent.Tag, GsRelate)
            Dim row As DataRow = CType(recNode.Tag, DataRow)
            ' A two-column Field/Value table is built with one row per column caption. DBNull is
            ' written as "".
            Dim ds As New DataSet
            ds.Tables.Add("results")
            ds.Tables(0).Columns.Add("Field", GetType(String))
            ds.Tables(0).Columns.Add("Value", GetType(String))
            For Each col As DataColumn In row.Table.Columns
                ds.Tables(0).Rows.Add(col.Caption, If(IsDBNull(row(col)), "", row(col).ToString))
            Next
            ds.AcceptChanges()

            Dim sTemplate As String = ""
            If rel.PrintTemplate <> "" Then
                ' The template name is resolved under GeoSearchLayers\PrintTemplates. The
                ' extension is added only when missing, and the check ignores case, so
                ' "Inspection" becomes "Inspection.wfprint.xml" but "A.WFPRINT.XML" is left as it
                ' is.
                sTemplate = CheckforSlash(g_RootWebIDPath) & "GeoSearchLayers\PrintTemplates\" & rel.PrintTemplate
                If Not sTemplate.ToLower.EndsWith(".wfprint.xml") Then sTemplate &= ".wfprint.xml"
            End If
            ' A template name whose file does not exist falls back to the generic report, the same
            ' as having no template.
            If sTemplate <> "" AndAlso File.Exists(sTemplate) Then
                ' The preview takes its values from the link object's Field/Value set.
                Dim oldDS As DataSet = g_LinkObject.DS
                Try
                    g_LinkObject.DS = ds
                    Dim prev As New frmRazorPreview
                    Dim tds As New DataSet
                    ' The template is read with its schema. GetPrintValues works on a copy and
                    ' returns the filled set that the preview renders.
                    tds.ReadXml(sTemplate, XmlReadMode.ReadSchema)
                    tds = prev.GetPrintValues(tds.Copy)
                    prev.RazorPreview(tds)
                    prev.ShowDialog()
                    prev.Dispose()
                Finally
                    g_LinkObject.DS = oldDS
                End Try
            Else
                ' The temporary printing folder is emptied before writing, so the report folder
                ' holds only this record's PrintFeature.xml.
                Dim rootprint As String = CheckforSlash(g_RootData) & "_Temp\Printing"
                CreateFolder(rootprint)
                ClearFolder(rootprint)
                ' The data is written with its schema. The report dialog only gets the folder
                ' path, not the DataSet.
                ds.WriteXml(rootprint & "\PrintFeature.xml", XmlWriteMode.WriteSchema)
                Dim dlg As New GarraNo.Form1
                dlg.ReportPath = rootprint
                dlg.ShowDialog()
                dlg.Dispose()
            End If
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "Relate media"
    ''' <summary>The media folder of the selected linked record (lsvRelateMedia.Tag holds its muid_g).</summary>
    Private Function RelateMediaFolder() As String
        ' With no record selected this returns Nothing, and every caller exits on Nothing.
        If lsvRelateMedia.Tag Is Nothing Then Return Nothing
        Return CheckforSlash(g_RootMediaMapFolder) & CStr(lsvRelateMedia.Tag)
    End Function

    Private Sub lsvRelateMedia_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lsvRelateMedia.SelectedIndexChanged
        ' Copy and Delete both need at least one selected item.
        butRelateCopy.Enabled = (lsvRelateMedia.SelectedItems.Count > 0)
        butRelateDeleteMedia.Enabled = (lsvRelateMedia.SelectedItems.Count > 0)
    End Sub

    ''' <summary>Copies picked files into the record's media folder (and to the cloud when connected).</summary>
    Private Sub butRelateAddMedia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butRelateAddMedia.Click
        Try
            Dim sFolder As String = RelateMediaFolder()
            ' Adding media needs a selected record. A relate node alone gives no folder.
            If sFolder Is Nothing Then Exit Sub
            Using dlg As New OpenFileDialog
                dlg.Multiselect = True
                dlg.Title = "Copy Files to Record Folder..."
                ' Cancel leaves without creating the folder. The Using block disposes the dialog
                ' on every path.
                If dlg.ShowDialog() = DialogResult.Cancel Then Exit Sub
                CreateFolder(sFolder)
                For Each sFile As String In dlg.FileNames
                    AddRelateMediaFile(sFile)
                Next
            End Using
            ' The list is refreshed once, after all the picked files are copied.
            GetRelateMedia(CStr(lsvRelateMedia.Tag))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>Copies one file into the record's media folder and, when connected, to the cloud.</summary>
    Private Sub AddRelateMediaFile(ByVal argFile As String)
        Dim sName As String = ""
        Dim sPath As String = ""
        ' Only the file name is kept, so the copy keeps its original name inside the record
        ' folder.
        GetFileName(argFile, sName, sPath)
        Dim sTarget As String = CheckforSlash(RelateMediaFolder()) & sName
        ' Overwrite is on, so a file with the same name replaces the one already in the folder.
        File.Copy(argFile, sTarget, True)
        ' The cloud folder is the record's muid_g. When the blob store is not connected, only the
        ' local copy is made.
        If g_Blob IsNot Nothing AndAlso g_Blob.IsConnected Then RelateAddtoCloud(sTarget, CStr(lsvRelateMedia.Tag))
    End Sub

    Private Sub butRelateDeleteMedia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butRelateDeleteMedia.Click
        Try
            ' lsvRelateMedia.Tag holds the record's muid_g, which is both the cloud folder and the
            ' key for refreshing the list.
            If lsvRelateMedia.Tag Is Nothing Then Exit Sub
            Dim sFolder As String = CStr(lsvRelateMedia.Tag)
            For Each lvi As ListViewItem In lsvRelateMedia.SelectedItems
                Dim lLength As Long = 0
                ' The size is read before the delete, because it cannot be measured afterwards.
                ' Each item's Name is its local path and its Text is its blob name.
                If File.Exists(lvi.Name) Then lLength = New FileInfo(lvi.Name).Length
                DeleteFile2(lvi.Name)
                ' Under a project login only the local file is removed. Used space goes down only
                ' when the blob delete reports success.
                If g_Blob IsNot Nothing AndAlso g_Blob.IsConnected AndAlso g_ProjectLogin = False Then
                    If g_Blob.DeleteBlob("lm/" & sFolder, lvi.Text) Then g_Blob.UpdateUserSpace(-1 * lLength)
                End If
            Next
            GetRelateMedia(sFolder)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>Saves the clipboard image into the record's media folder.</summary>
    Private Sub butRelatePasteMedia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butRelatePasteMedia.Click
        Try
            Dim sFolder As String = RelateMediaFolder()
            If sFolder Is Nothing Then Exit Sub
            ' Without an image on the clipboard nothing is written.
            Dim bm As Image = Clipboard.GetImage
            If bm Is Nothing Then Exit Sub
            CreateFolder(sFolder)
            ' The file name comes from the current time to the second, in the form
            ' MapImage_yyyyMMdd_HHmmss.jpg.
            Dim sFile As String = CheckforSlash(sFolder) & "MapImage_" & Date.Now.ToString("yyyyMMdd_HHmmss") & ".jpg"
            ' The image is saved as JPEG whatever format it came in.
            bm.Save(sFile, Imaging.ImageFormat.Jpeg)
            If g_Blob IsNot Nothing AndAlso g_Blob.IsConnected Then RelateAddtoCloud(sFile, CStr(lsvRelateMedia.Tag))
            GetRelateMedia(CStr(lsvRelateMedia.Tag))
        Catch ex As Exception
        End Try
    End Sub

    Private Sub butRelateCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butRelateCopy.Click
        If lsvRelateMedia.SelectedItems.Count = 0 Then Exit Sub
        ' g_CopyFile is shared by the relate media list and the Media tab. Only the first selected
        ' item is taken, and its Name is the full path.
        g_CopyFile = lsvRelateMedia.SelectedItems(0).Name
        ' Both paste buttons are enabled when their target exists, so a file copied here can be
        ' pasted into either place.
        butRelatePasteFile.Enabled = (lsvRelateMedia.Tag IsNot Nothing)
        butPaste.Enabled = (TreeFolders.Tag IsNot Nothing)
    End Sub

    Private Sub butRelatePasteFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butRelatePasteFile.Click
        Try
            ' The copied file must still exist on disk, because it may have been deleted since
            ' Copy.
            If g_CopyFile Is Nothing OrElse RelateMediaFolder() Is Nothing OrElse Not File.Exists(g_CopyFile) Then Exit Sub
            CreateFolder(RelateMediaFolder())
            AddRelateMediaFile(g_CopyFile)
            GetRelateMedia(CStr(lsvRelateMedia.Tag))
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "Media tab"
    Private Sub butCopyFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCopyFile.Click
        If ListView2.SelectedItems.Count = 0 Then Exit Sub
        ' This is the same shared copy slot as butRelateCopy, so the file can also be pasted into
        ' a record folder.
        g_CopyFile = ListView2.SelectedItems(0).Name
        butPaste.Enabled = (TreeFolders.Tag IsNot Nothing)
        butRelatePasteFile.Enabled = (lsvRelateMedia.Tag IsNot Nothing)
    End Sub

    ''' <summary>Copies the copied file into the selected media folder (and to the cloud when connected).</summary>
    Private Sub butPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butPaste.Click
        Try
            ' TreeFolders.Tag holds the selected folder node. Its Name is the folder path and its
            ' Tag is the feature's muid_g.
            If g_CopyFile Is Nothing OrElse TreeFolders.Tag Is Nothing OrElse Not File.Exists(g_CopyFile) Then Exit Sub
            Dim objTn As TreeNode = CType(TreeFolders.Tag, TreeNode)
            Dim sName As String = ""
            Dim sPath As String = ""
            GetFileName(g_CopyFile, sName, sPath)
            Dim sTarget As String = CheckforSlash(objTn.Name) & sName
            ' Overwrite is on, so a file with the same name in the target folder is replaced.
            File.Copy(g_CopyFile, sTarget, True)
            If g_Blob IsNot Nothing AndAlso g_Blob.IsConnected Then RelateAddtoCloud(sTarget, CStr(objTn.Tag))
            ' In edit mode the media is marked unsynced and synced for the node's muid_g.
            ' Otherwise the file list is simply reloaded.
            If chkEditMode.Checked = True Then
                m_MediaSynced = False
                SyncMapMedia(objTn.Tag)
            Else
                GetMapMediaFiles()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Copies the project's template documents (the files of its TemplateDocs folder) into the
    ''' selected media folder; files already there are kept.
    ''' </summary>
    Private Sub butAddTemplateDocs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAddTemplateDocs.Click
        Try
            If TreeFolders.Tag Is Nothing Then Exit Sub
            Dim objTn As TreeNode = CType(TreeFolders.Tag, TreeNode)
            Dim sTemplates As String = CheckforSlash(g_RootWebIDPath) & "TemplateDocs"
            If Not Directory.Exists(sTemplates) Then
                ' A missing TemplateDocs folder is reported to the user instead of being treated
                ' as an empty folder.
                ShowMessageGo(False, "No template documents in " & sTemplates)
                Exit Sub
            End If
            For Each sFile As String In Directory.GetFiles(sTemplates)
                Dim sName As String = ""
                Dim sPath As String = ""
                GetFileName(sFile, sName, sPath)
                Dim sTarget As String = CheckforSlash(objTn.Name) & sName
                ' File.Copy runs without overwrite here, and files already in the folder are
                ' skipped. Those files are also not uploaded again.
                If Not File.Exists(sTarget) Then
                    File.Copy(sFile, sTarget)
                    If g_Blob IsNot Nothing AndAlso g_Blob.IsConnected Then RelateAddtoCloud(sTarget, CStr(objTn.Tag))
                End If
            Next
            ' The list is reloaded once, after all the template files are handled.
            GetMapMediaFiles()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub butFolderView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butFolderView.Click
        ' The Folder View button opens the selected folder in the shell through the menu item's
        ' handler.
        SelectedFolderToolStripMenuItem_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Uploads a media file into the cloud folder lm/argFolder (the feature's or record's muid_g)
    ''' and counts its size against the account's space.
    ''' </summary>
    Friend Sub RelateAddtoCloud(ByVal argFile As String, ByVal argFolder As String)
        Try
            ' The guard is repeated here because this method is Friend and can be called without
            ' the caller's check.
            If g_Blob Is Nothing OrElse g_Blob.IsConnected = False Then Exit Sub
            ' UploadTo's result gates the space update, so a failed upload does not count. The
            ' size is read from the local file.
            If g_Blob.UploadTo("lm/" & argFolder, argFile, "root") Then
                g_Blob.UpdateUserSpace(New FileInfo(argFile).Length)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>The media folders of the active layer's features, shared with a local cloud-share folder.</summary>
    Private Sub SyncCloudShareFoldersToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SyncCloudShareFoldersToolStripMenuItem.Click
        Try
            If m_ActiveDS Is Nothing Then Exit Sub
            ' The share path is read from the user's VB application settings and must point to an
            ' existing folder.
            Dim sShare As String = GetSetting("GeoSyncGo", "Preferences", "LocalCloudSharePath", "")
            If sShare = "" OrElse Not Directory.Exists(sShare) Then
                ShowMessageGo(False, "Set the local cloud share folder in the preferences first.")
                Exit Sub
            End If
            Dim frm As New frmCloudShareSync
            frm.labelPath.Text = sShare
            frm.DataGridView1.DataSource = m_ActiveDS.Tables(0)
            ' Label choices stop at muid_g, so columns after it are not offered. For example,
            ' Name, Type, muid_g, x1 offers only Name and Type.
            For Each dc As DataColumn In m_ActiveDS.Tables(0).Columns
                If dc.Caption.ToLower = "muid_g" Then Exit For
                frm.cboLabelField.Items.Add(dc.Caption)
            Next
            ' The first offered column is preselected when any exist.
            If frm.cboLabelField.Items.Count > 0 Then frm.cboLabelField.SelectedIndex = 0
            frm.ReadPreferences()
            frm.ShowDialog()
            frm.Dispose()
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "Features"
    ''' <summary>
    ''' Adds a point feature at the pick point to the active (XML) layer, saves the layer and opens
    ''' it for editing.
    ''' </summary>
    Friend Sub AddXMLFeature()
        Try
            ' A feature can only be added at a visible pick marker on an active layer.
            If m_ActiveDS Is Nothing OrElse m_PickPnt Is Nothing OrElse m_PickPnt.IsVisible = False Then Exit Sub
            Dim lng As Double = m_PickPnt.Position.Lng
            Dim lat As Double = m_PickPnt.Position.Lat
            Dim dr As DataRow = m_ActiveDS.Tables(0).Rows.Add()
            ' fid is the row count after the add, minus 1. A table holding 5 rows gets fid 5 for
            ' the new row.
            dr("fid") = m_ActiveDS.Tables(0).Rows.Count - 1
            ' muid_g is set only when the layer has that column. The GUID ties the new feature to
            ' its media folder.
            If DataTableColumnExists(m_ActiveDS.Tables(0), "muid_g") Then dr("muid_g") = Guid.NewGuid.ToString
            ' x1 is the longitude and y1 the latitude. The bounds all equal the point, so the
            ' extent has zero size.
            dr("x1") = lng
            dr("y1") = lat
            dr("minx") = lng
            dr("maxx") = lng
            dr("miny") = lat
            dr("maxy") = lat
            dr("geometrytype") = "point"
            ' The layer is saved before the edit dialog opens, so the new row is on disk first.
            SaveActiveDSLayer()
            DrawFeatures(m_GsOverlay, m_ActiveDS, True)
            EditToolStripMenuItem_Click(Me, New EventArgs)
            ' The layer is drawn again after the edit handler returns, so any values changed there
            ' show on the map.
            DrawFeatures(m_GsOverlay, m_ActiveDS, True)
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "Reference layer refresh"
    ''' <summary>
    ''' As m_ActiveRefreshWorker_DoWork for the reference layer: its features are read again from
    ''' its ODBC table into its file (GeoSearchLayers\Reference\m_RefLayer).
    ''' </summary>
    Private Sub m_RefRefreshWorker_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles m_RefRefreshWorker.DoWork
        Try
            ' A Nothing result makes the completed handler reload the reference layer from its
            ' file.
            e.Result = Nothing
            Dim sRefLayer As String = m_RefLayer
            ' "NONE" is matched in any case, and a missing or empty layer name skips the refresh.
            If sRefLayer Is Nothing OrElse sRefLayer = "" OrElse sRefLayer.ToUpper = "NONE" Then Exit Sub
            Dim ds As DataSet = e.Argument
            ' Tables(1) holds the layer settings, and only row 0 is read.
            Dim dt As DataTable = ds.Tables(1)
            If DataTableColumnExists(dt, "connectionstring") = False Then Exit Sub
            If IsDBNull(dt.Rows(0).Item("connectionstring")) Then Exit Sub
            ' The connection string is stored encrypted with g_EncKey. An empty decrypted value
            ' stops the refresh.
            Dim cs As String = Decrypt(dt.Rows(0).Item("connectionstring"), g_EncKey)
            If cs = "" Then Exit Sub
            If IsDBNull(dt.Rows(0).Item("table")) OrElse IsDBNull(dt.Rows(0).Item("xsourcefield")) OrElse IsDBNull(dt.Rows(0).Item("ysourcefield")) Then Exit Sub
            Dim tbl As String = dt.Rows(0).Item("table")
            ' The source field pair is held in X then Y order.
            Dim myFields(1) As String
            myFields(0) = dt.Rows(0).Item("xsourcefield")
            myFields(1) = dt.Rows(0).Item("ysourcefield")
            Dim filter As String = ""
            If DataTableColumnExists(dt, "filter") AndAlso Not IsDBNull(dt.Rows(0).Item("filter")) Then filter = dt.Rows(0).Item("filter")
            Dim workflowId As String = ""
            If DataTableColumnExists(dt, "workflowid") AndAlso Not IsDBNull(dt.Rows(0).Item("workflowid")) Then workflowId = dt.Rows(0).Item("workflowid")
            ' The map defaults are "min,max,maxdraw," with the group added when present. For
            ' example, 10, 18 and 500 with group Water give "10,18,500,Water,".
            Dim sMapDefaults As String = dt.Rows(0).Item("minimumzoom") & "," & dt.Rows(0).Item("maximumzoom") & "," & dt.Rows(0).Item("maxdrawfeatures") & ","
            If DataTableColumnExists(dt, "group") AndAlso Not IsDBNull(dt.Rows(0).Item("group")) Then sMapDefaults &= dt.Rows(0).Item("group") & ","
            Dim relates As String = ""
            If DataTableColumnExists(dt, "relates") AndAlso Not IsDBNull(dt.Rows(0).Item("relates")) Then relates = dt.Rows(0).Item("relates")
            ' The feature fields and their types, up to muid_g, as for the active layer.
            Dim sFields As String = ""
            ' Columns from the first one up to, but not including, muid_g are typed by their .NET
            ' type name. For example, Name (String) and Size (Double) give "Name^(string)" and
            ' "Size^(number)".
            For Each dCol As DataColumn In ds.Tables(0).Columns
                If dCol.Caption.ToLower = "muid_g" Then Exit For
                Dim sType As String = dCol.DataType.Name.ToLower
                If sType = "double" OrElse sType = "integer" OrElse sType = "int32" Then
                    sFields &= dCol.Caption & "^(number),"
                ElseIf sType = "date" OrElse sType = "datetime" Then
                    sFields &= dCol.Caption & "^(date),"
                Else
                    sFields &= dCol.Caption & "^(string),"
                End If
            Next
            ' The trailing comma is trimmed first, so Split gives no empty last entry.
            Dim cols() As String = sFields.TrimEnd(","c).Split(","c)
            ' The ODBC rows are written over the reference layer's file under
            ' GeoSearchLayers\Reference.
            WriteODBCtoXML(cols, cs, tbl, 1, "MUID_G", CheckforSlash(g_RootWebIDPath) & "GeoSearchLayers\Reference\" & sRefLayer, myFields, New List(Of String), sMapDefaults, relates, filter, workflowId, 0)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>The reference layer is loaded and drawn again from its refreshed file.</summary>
    Private Sub m_RefRefreshWorker_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles m_RefRefreshWorker.RunWorkerCompleted
        ' When the result is Nothing and a reference layer is named, the layer is loaded again
        ' from the file the worker wrote. A DataSet result is stored as is.
        If e.Result Is Nothing AndAlso m_RefLayer IsNot Nothing AndAlso m_RefLayer <> "" Then
            SetActiveReferenceLayer(m_RefLayer)
        ElseIf TypeOf e.Result Is DataSet Then
            m_RefDS = e.Result
        End If
        ' The status light turns yellow after either outcome.
        StatusRefresh.BackColor = Color.Yellow
    End Sub

    Private Sub butRefreshLayer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butRefreshLayer.Click
        ' The refresh button goes straight to ForceRefresh.
        ForceRefresh()
    End Sub
#End Region

End Class
