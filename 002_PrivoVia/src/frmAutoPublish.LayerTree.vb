' Drives the form's publishing controls from a tree whose root 0 holds basic projects and root 1
' holds workflow projects. Each project node's Tag is a GoProjectEntity, and each layer node's
' Name is its layer name. Ticks are kept consistent so that a project is ticked only when one of
' its layers is. Button4 switches between two states: it gathers the ticked layers into two
' "projectID|layer" lists for a background worker, or it stops and restores the tree. Button4's
' FlatStyle is the run state, and while running the chosen layers are remembered as LightGreen
' back colours. Selecting a project lists its cloud blobs in ListView2, whose Tag keeps that
' project for refresh and delete.
Imports PrivoVia.GeoSyncGo

Partial Public Class frmAutoPublish
    Inherits System.Windows.Forms.Form

    Private Sub butSaveAS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSaveAS.Click
        Try
            Dim scc As String = ""
            ' The file holds the two choices as "True|False" text, saved per user under
            ' common\Preferences.
            scc = chkASProcess.Checked.ToString & "|" & chkASPublish.Checked.ToString
            ' The file sits under the data root after it passes through CheckforSlash, is named by
            ' the user's GoUID, and is written as ASCII.
            System.IO.File.WriteAllText(CheckforSlash(g_RootData) & "common\Preferences\" & g_Blob.GoUser.GoUID & "_AutoPublish.txt", scc, System.Text.Encoding.ASCII)
        Catch ex As Exception
            ' If the write fails, both boxes are cleared so the form does not show choices that
            ' were not stored.
            chkASProcess.Checked = False
            chkASPublish.Checked = False
        End Try
    End Sub

    Private Sub m_PubWorker_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles m_PubWorker.RunWorkerCompleted
        ' Button4's start branch sets m_PublishRunOnce, so when the run completes the still-Flat
        ' button is clicked again to take its stop branch. The Flat test skips this when the user
        ' has already stopped.
        If m_PublishRunOnce = True Then
            If Button4.FlatStyle = Windows.Forms.FlatStyle.Flat Then Button4_Click(Button4, New EventArgs)
            labDateTime.Text = Date.Now.ToLongTimeString()
        Else
            ' A cancelled run comes from pressing stop, so the timer stays off and no further
            ' publishing is scheduled; so too when stop was pressed after the last layer.
            If e.Cancelled = False AndAlso m_PubRunning Then
                ' The timer is re-enabled only here, after a run ends, so the next publish waits a
                ' full interval from the end of the previous run.
                m_PubTimer.Enabled = True
                txtAutoPublish.Text = "Running... Waiting"
            End If
            labDateTime.Text = Date.Now.ToLongTimeString()
        End If
    End Sub

    Private Sub m_PubTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_PubTimer.Tick
        ' Button4 clears m_PubRunning on every click, so a tick already queued when stop was
        ' pressed does nothing.
        If m_PubRunning = False Then
            Return
        End If
        ' Disabling the timer first keeps further ticks from calling RunWorkerAsync on a busy
        ' worker, which throws; the completed handler turns the timer back on.
        m_PubTimer.Enabled = False
        txtAutoPublish.Text = "Running... Publishing"
        m_PubWorker.RunWorkerAsync()
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' The button is locked while the handler runs and unlocked at the end, which also covers
        ' the nested call made when nothing is ticked.
        Button4.Enabled = False
        m_PubList.Clear()
        m_PubList2.Clear()
        m_PubRunning = False
        ' FlatStyle System means stopped, so this branch starts publishing; Flat means running,
        ' and the Else branch stops.
        If Button4.FlatStyle = Windows.Forms.FlatStyle.System Then
            Button4.FlatStyle = Windows.Forms.FlatStyle.Flat
            Button4.BackColor = Color.LightGreen
            butPublish.Enabled = False
            ' Ticked layers under the workflow root go to m_PubList, and those under the basic
            ' root below go to m_PubList2. Each entry is "projectID|layerName", e.g. "P7|Roads"
            ' for layer node Roads under project P7.
            For Each root As Object In TreeView1.Nodes(1).Nodes
                root.backcolor = Color.White
                root.checked = False
                Dim pj As GoProjectEntity = root.tag
                For Each child As Windows.Forms.TreeNode In root.nodes
                    If child.Checked = True Then
                        ' The green back colour records the chosen layers, because checkboxes are
                        ' hidden during the run and the stop branch reads the colour back. Setting
                        ' Checked in code raises AfterCheck with a non-mouse action, which that
                        ' handler ignores.
                        child.BackColor = Color.LightGreen
                        child.Parent.BackColor = Color.LightGreen
                        child.Parent.Checked = True
                        m_PubList.Add(pj.GoProjectID & "|" & child.Name)
                    Else
                        child.BackColor = Color.White
                    End If
                Next
            Next
            For Each root As Object In TreeView1.Nodes(0).Nodes
                root.backcolor = Color.White
                root.checked = False
                Dim pj As GoProjectEntity = root.tag
                For Each child As Windows.Forms.TreeNode In root.nodes
                    If child.Checked = True Then
                        child.BackColor = Color.LightGreen
                        child.Parent.BackColor = Color.LightGreen
                        child.Parent.Checked = True
                        m_PubList2.Add(pj.GoProjectID & "|" & child.Name)
                    Else
                        child.BackColor = Color.White
                    End If
                Next
            Next

            If m_PubList.Count > 0 Or m_PubList2.Count > 0 Then
                txtAutoPublish.Text = "Running... Publishing"
                m_PubRunning = True
                m_PublishRunOnce = True
                ' RunWorkerAsync throws on a busy worker, so a running one is replaced. Because
                ' the field is bound with Handles, the new instance gets this class's completion
                ' handler.
                If m_PubWorker Is Nothing OrElse m_PubWorker.IsBusy Then
                    m_PubWorker = New System.ComponentModel.BackgroundWorker
                    m_PubWorker.WorkerSupportsCancellation = True
                End If
                If m_PubTimer Is Nothing Then
                    m_PubTimer = New Timer
                    ' 900000 ms is 15 minutes between scheduled runs; the timer is created
                    ' disabled.
                    m_PubTimer.Interval = 900000
                    m_PubTimer.Enabled = False
                End If
                m_PubWorker.RunWorkerAsync()
                ' Hiding the checkboxes freezes the selection for the run; the green colours carry
                ' it meanwhile.
                TreeView1.CheckBoxes = False
            Else
                ' When nothing is ticked, the button is Flat, so this call takes the stop branch.
                ShowMessageGo(False, "Selected layer list is empty")
                Button4_Click(sender, New EventArgs)
            End If
        Else
            Button4.FlatStyle = Windows.Forms.FlatStyle.System
            butPublish.Enabled = True
            TreeView1.CheckBoxes = True
            ' A layer is ticked again exactly when it is green, meaning it was in the published
            ' set; every colour then goes back to white.
            For Each root As Object In TreeView1.Nodes(1).Nodes
                root.backcolor = Color.White
                For Each child As Windows.Forms.TreeNode In root.nodes
                    If child.BackColor = Color.LightGreen Then
                        child.Checked = True
                        child.Parent.Checked = True
                    Else
                        child.Checked = False
                    End If
                    child.BackColor = Color.White
                Next
            Next
            For Each root As Object In TreeView1.Nodes(0).Nodes
                root.backcolor = Color.White
                For Each child As Windows.Forms.TreeNode In root.nodes
                    If child.BackColor = Color.LightGreen Then
                        child.Checked = True
                        child.Parent.Checked = True
                    Else
                        child.Checked = False
                    End If
                    child.BackColor = Color.White
                Next
            Next

            Try

                ' This is the same recount as in TreeView1_AfterCheck. An exception here is
                ' swallowed, so the worker and timer below are still stopped.
                Dim basicRoot As TreeNode = TreeView1.Nodes(0)
                Dim workflowRoot As TreeNode = TreeView1.Nodes(1)
                Dim a As Integer = 0
                basicRoot.Checked = False
                workflowRoot.Checked = False
                For Each child As Object In basicRoot.Nodes
                    a = 0
                    For Each child2 As Object In child.Nodes()
                        If child2.Checked = True Then
                            a = a + 1
                        End If
                    Next
                    If a = 0 Then
                        child.Checked = False
                    Else
                        child.Checked = True
                        basicRoot.Checked = True
                    End If
                Next
                a = 0
                For Each child As Object In workflowRoot.Nodes
                    a = 0
                    For Each child2 As Object In child.Nodes()
                        If child2.Checked = True Then
                            a = a + 1
                        End If
                    Next
                    If a = 0 Then
                        child.Checked = False
                    Else
                        child.Checked = True
                        workflowRoot.Checked = True
                    End If
                Next
            Catch ex As Exception
            End Try

            If m_PubWorker IsNot Nothing Then
                ' CancelAsync only requests a stop. Because m_PubRunning is already False, the
                ' completed handler will not re-enable the timer.
                m_PubWorker.CancelAsync()
            End If
            If m_PubTimer IsNot Nothing Then
                m_PubTimer.Enabled = False
            End If
            txtAutoPublish.Text = "Stopped"
        End If
        Button4.Enabled = True
    End Sub


    Private Sub TreeView1_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterCheck
        ' Only mouse ticks are handled. Ticks set by code, including the ones below, arrive with
        ' another action and are ignored, so the handler never re-enters itself.
        If e.Action = TreeViewAction.ByMouse Then
            '-- Child selected and Root Checked
            For Each child As Windows.Forms.TreeNode In e.Node.Nodes()
                ' A node's tick is copied to its direct children only, so ticking a project ticks
                ' all of its layers.
                child.Checked = e.Node.Checked
            Next
            '-- Child Unchecked and Root Unchecked
            Dim basicRoot As TreeNode = TreeView1.Nodes(0)
            Dim workflowRoot As TreeNode = TreeView1.Nodes(1)
            ' Both roots are cleared and rebuilt from layer counts. Example: unticking a project's
            ' last ticked layer gives a count of 0, so the project unticks, and its root unticks
            ' too if no other project under it has a ticked layer. Because only layers are
            ' counted, ticking a top root ticks its projects, and this recount then unticks any
            ' project with no ticked layers.
            Dim a As Integer = 0
            basicRoot.Checked = False
            workflowRoot.Checked = False
            For Each child As Object In basicRoot.Nodes
                a = 0
                For Each child2 As Object In child.Nodes()
                    If child2.Checked = True Then
                        a = a + 1
                    End If
                Next
                If a = 0 Then
                    child.Checked = False
                Else
                    child.Checked = True
                    basicRoot.Checked = True
                End If
            Next
            a = 0
            For Each child As Object In workflowRoot.Nodes
                a = 0
                For Each child2 As Object In child.Nodes()
                    If child2.Checked = True Then
                        a = a + 1
                    End If
                Next
                If a = 0 Then
                    child.Checked = False
                Else
                    child.Checked = True
                    workflowRoot.Checked = True
                End If
            Next
        End If
    End Sub
    Private Sub FillLSV(ByVal argProjectID As String)
        ' The list is rebuilt from the project's blobs, keeping names with the four suffixes,
        ' compared in lower case. Columns are name, last-modified UTC, type label and size. A
        ' failure is swallowed, leaving whatever rows were added before it.
        ListView2.Items.Clear()

        Try
            Dim blobs As List(Of GeoSyncGo.GoCloudBlob) = g_Blob.QueryBlobs(argProjectID)
            For Each bl In blobs
                Dim it As ListViewItem
                ' A name ending in .gse.xml.ini does not end in .gse.xml, so ini files get only
                ' this row, with image 1; the XML kinds use image 0.
                If bl.Name.ToLower.EndsWith(".gse.xml.ini") = True Then
                    it = ListView2.Items.Add(bl.Name)
                    it.SubItems.Add(bl.Blob.Properties.LastModifiedUtc.ToString)
                    it.Checked = False
                    it.SubItems.Add("xml.ini".ToLower)
                    it.SubItems.Add(bl.Blob.Properties.Length)
                    it.ImageIndex = 1
                End If
                If bl.Name.ToLower.EndsWith(".gse.xml") = True Then
                    it = ListView2.Items.Add(bl.Name)
                    it.SubItems.Add(bl.Blob.Properties.LastModifiedUtc.ToString)
                    it.Checked = False
                    it.SubItems.Add("gse.xml".ToLower)
                    it.SubItems.Add(bl.Blob.Properties.Length)
                    it.ImageIndex = 0
                End If
                If bl.Name.ToLower.EndsWith(".search.xml") = True Then
                    it = ListView2.Items.Add(bl.Name)
                    it.SubItems.Add(bl.Blob.Properties.LastModifiedUtc.ToString)
                    it.Checked = False
                    it.SubItems.Add("search.xml".ToLower)
                    it.SubItems.Add(bl.Blob.Properties.Length)
                    it.ImageIndex = 0
                End If
                If bl.Name.ToLower.EndsWith(".rdsearch.xml") = True Then
                    it = ListView2.Items.Add(bl.Name)
                    it.SubItems.Add(bl.Blob.Properties.LastModifiedUtc.ToString)
                    it.Checked = False
                    it.SubItems.Add("rdsearch.xml".ToLower)
                    it.SubItems.Add(bl.Blob.Properties.Length)
                    it.ImageIndex = 0
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    Private Sub TreeView1_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        Try
            ' All three layer buttons start disabled and are enabled below only for the matching
            ' node kind.
            butPublishLayer.Enabled = False
            butImportLayers.Enabled = False
            butDeleteLayer.Enabled = False


            Dim trn As TreeNode = e.Node
            ' Level 2 is a layer, so its parent project is shown and the layer can be published;
            ' only layers under the basic root (index 0) can be deleted.
            If e.Node.Level = 2 Then
                trn = e.Node.Parent
                butPublishLayer.Enabled = True
                If e.Node.Parent.Parent.Index = 0 Then
                    butDeleteLayer.Enabled = True
                End If
            End If
            ' A project node fills the list and is kept in ListView2.Tag. Import is offered only
            ' when a basic project itself is selected, not one of its layers.
            If trn.Level = 1 Then
                If TypeOf (trn.Tag) Is GoProjectEntity Then
                    ListView2.Items.Clear()
                    ListView2.Tag = Nothing
                    Dim pj As GoProjectEntity = trn.Tag
                    ListView2.Tag = pj
                    FillLSV(pj.GoProjectID)
                    If e.Node.Level = 1 Then
                        If trn.Parent.Index = 0 Then
                            butImportLayers.Enabled = True
                        End If
                    End If
                End If

            Else
                ' Root nodes clear the list and its Tag, so refresh and delete return early until
                ' a project is chosen.
                ListView2.Items.Clear()
                ListView2.Tag = Nothing
            End If

        Catch ex As Exception
        End Try
    End Sub

    Private Sub TreeView1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TreeView1.MouseClick
    End Sub

    Private Sub TreeView1_NodeMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles TreeView1.NodeMouseClick
    End Sub

    Private Sub butRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butRefresh.Click
        ' The Tag holds the project last picked in the tree; without it there is nothing to query.
        If ListView2.Tag Is Nothing Then
            Return
        End If
        Me.Cursor = Cursors.WaitCursor
        ' DoEvents lets the wait cursor appear before the blocking query.
        Application.DoEvents()
        Dim pj As GoProjectEntity = ListView2.Tag
        FillLSV(pj.GoProjectID)
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub butRefreshLocal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butRefreshLocal.Click
        Me.Cursor = Cursors.WaitCursor
        Application.DoEvents()
        BuildTree()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub butDeleteChecked_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDeleteChecked.Click
        If ListView2.Tag Is Nothing Then
            Return
        End If
        Dim pj As GoProjectEntity = ListView2.Tag
        If ShowMessageGo(True, "Are you sure?") = False Then
            Return
        End If
        Me.Cursor = Cursors.WaitCursor
        Application.DoEvents()
        ' Each checked row is deleted by its blob name under the project held in Tag, then the
        ' list is reloaded from the cloud to show what remains.
        For Each item As ListViewItem In ListView2.CheckedItems
            g_Blob.DeleteBlob(pj.GoProjectID, item.Text)
        Next
        FillLSV(pj.GoProjectID)
        Me.Cursor = Cursors.Default
        MessageBox.Show("Checked files deleted", "GeoSync Go", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub butPublishLayer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butPublishLayer.Click
        ' The button is enabled only when a layer is selected, so the parent is the project, and
        ' the grandparent's index tells basic (0) from workflow.
        If TreeView1.SelectedNode IsNot Nothing Then
            Try
                Dim pj As GoProjectEntity = TreeView1.SelectedNode.Parent.Tag
                Dim lName As String = TreeView1.SelectedNode.Name
                Dim workflowLayers As New List(Of String)
                Dim basicLayers As New List(Of String)
                If TreeView1.SelectedNode.Parent.Parent.Index = 0 Then
                    basicLayers.Add(pj.GoProjectID & "|" & lName)
                Else
                    workflowLayers.Add(pj.GoProjectID & "|" & lName)
                End If
                ShowWorkingGo(True, "Publishing...")
                Me.Cursor = Cursors.WaitCursor
                Application.DoEvents()
                ' PublishLayer takes the workflow list first, then the basic list. One holds the
                ' single layer and the other stays empty.
                PublishLayer(workflowLayers, basicLayers)
                FillLSV(pj.GoProjectID)
            Catch ex As Exception
            End Try
        End If
        ' These lines run outside the Try, so the working message and cursor are reset even when
        ' publishing throws.
        ShowWorkingGo(False, "")
        Me.Cursor = Cursors.Default
    End Sub

End Class
