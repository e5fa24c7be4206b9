''' <summary>
''' Chooses how a new workflow starts: blank (node "blank", with the layer type in cboWfType) or
''' from a workflow template, a *.ini.xml file that WorkflowWizard's template export wrote (node
''' name = the file's full path). Cancel stays True unless OK closes the dialog on one of those.
''' </summary>
Friend Class frmSelectWorkflow

    Private m_Cancel As Boolean = True

    Friend ReadOnly Property Cancel() As Boolean
        Get
            Return m_Cancel
        End Get
    End Property

    ''' <summary>The folder the template export writes to (WorkflowWizard.ImportExport.vb).</summary>
    Friend Shared Function TemplateFolder() As String
        Return Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\GeoSync Go\Export\WorkFlowTemplates"
    End Function

    ''' <summary>
    ''' Lists the blank workflow and, under "Templates", each exported template by workflow name.
    ''' </summary>
    Friend Sub LoadWorkFlows()
        TreeView1.Nodes.Clear()
        TreeView1.Nodes.Add("blank", "Blank workflow")
        Dim nTemplates As TreeNode = TreeView1.Nodes.Add("templates", "Templates")
        Try
            If IO.Directory.Exists(TemplateFolder) Then
                For Each sFile As String In IO.Directory.GetFiles(TemplateFolder, "*.ini.xml", IO.SearchOption.AllDirectories)
                    Dim sName As String = IO.Path.GetFileName(sFile)
                    nTemplates.Nodes.Add(sFile, sName.Substring(0, sName.Length - ".ini.xml".Length))
                Next
            End If
        Catch ex As Exception

        End Try
        nTemplates.Expand()
        TreeView1.SelectedNode = TreeView1.Nodes("blank")
        If cboWfType.SelectedIndex < 0 Then cboWfType.SelectedIndex = 0
    End Sub

    Private Function IsChoice(ByVal argNode As TreeNode) As Boolean
        If argNode Is Nothing Then Return False
        Return argNode.Name = "blank" Or argNode.Name.ToLower.EndsWith(".xml")
    End Function

    ''' <summary>The layer type applies to a blank workflow; templates bring their own.</summary>
    Private Sub TreeView1_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles TreeView1.AfterSelect
        butOK.Enabled = IsChoice(e.Node)
        cboWfType.Enabled = (e.Node.Name = "blank")
    End Sub

    Private Sub TreeView1_NodeMouseDoubleClick(ByVal sender As Object, ByVal e As TreeNodeMouseClickEventArgs) Handles TreeView1.NodeMouseDoubleClick
        If IsChoice(e.Node) Then butOK.PerformClick()
    End Sub

    Private Sub butOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butOK.Click
        If Not IsChoice(TreeView1.SelectedNode) Then Exit Sub
        m_Cancel = False
        Me.Close()
    End Sub

    Private Sub butCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butCancel.Click
        m_Cancel = True
        Me.Close()
    End Sub

End Class
