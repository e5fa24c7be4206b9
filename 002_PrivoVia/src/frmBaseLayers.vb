''' <summary>
''' Shows the map form's base layers as a three-level tree of root, group and layer, so the user can
''' set which layers are visible and view their settings. LoadLayers builds the tree in two passes,
''' first one node per group and then each layer under its group, keyed by the layer's guid and
''' tagged with the BaseLayer. AfterCheck keeps group and layer check marks consistent, and ignores
''' the changes made while m_Loading is set during the build. Clicking a layer node fills the
''' Setting/Value table bound to the grid. The update button finds each layer's node by guid and
''' copies its check mark back into the layer's Visible flag.
''' </summary>
Public Class frmBaseLayers

    ''' <summary>
    ''' A two-column Setting/Value table made in the constructor and refilled on each node click.
    ''' </summary>
    Private m_DT As DataTable
    ''' <summary>
    ''' True only while LoadLayers sets check marks, so AfterCheck does not cascade those changes.
    ''' </summary>
    Private m_Loading As Boolean

    Friend Sub LoadLayers()

        m_Loading = True

        TreeView1.Nodes.Clear()

        Dim aRN As TreeNode
        aRN = TreeView1.Nodes.Add("root", "Base Layers...")
        aRN.ImageIndex = 4
        aRN.SelectedImageIndex = 4
        aRN.Expand()

        '*****************************
        '* Add Layer Groups first...
        '*****************************

        Dim bAddedGroup As Boolean = False

        Dim aGrpNode As TreeNode
        Dim aLayerNode As TreeNode

        ' First pass: one group node per distinct group name, compared without regard to case, so
        ' "Roads" and "roads" share the node of whichever comes first.
        For Each sLayer As BaseLayer In g_MapForm.BaseLayers

            bAddedGroup = False

            For Each aGrpNode In aRN.Nodes
                If aGrpNode.Name.ToLower = sLayer.Group.ToLower Then
                    bAddedGroup = True
                End If
            Next

            If bAddedGroup = False Then

                aGrpNode = aRN.Nodes.Add(sLayer.Group, "Group = " + sLayer.Group)
                aGrpNode.ImageIndex = 3
                aGrpNode.SelectedImageIndex = 3
                aGrpNode.Expand()

            End If

        Next

        ' Second pass: each layer goes under the first group whose name matches. Its node key is
        ' the guid, which the update button searches for. Its Tag is the BaseLayer that the click
        ' handler reads.
        For Each sLayer As BaseLayer In g_MapForm.BaseLayers

            For Each aGrpNode In aRN.Nodes

                If aGrpNode.Name.ToLower = sLayer.Group.ToLower Then

                    aLayerNode = aGrpNode.Nodes.Add(sLayer.guid, "Layer = " + sLayer.Layer.LayerName)
                    aLayerNode.Text = "Layer = " + sLayer.Layer.LayerName
                    aLayerNode.Tag = sLayer

                    ' A layer type other than these three keeps the node's default image.
                    Select Case sLayer.Layer.LayerType.ToLower
                        Case "polyline"
                            aLayerNode.ImageIndex = 1
                            aLayerNode.SelectedImageIndex = 1
                        Case "point"
                            aLayerNode.ImageIndex = 0
                            aLayerNode.SelectedImageIndex = 0
                        Case "polygon"
                            aLayerNode.ImageIndex = 2
                            aLayerNode.SelectedImageIndex = 2
                    End Select

                    aLayerNode.Checked = sLayer.Visible

                    ' A group is checked when any of its layers is visible; nothing here unchecks
                    ' it.
                    If aLayerNode.Checked = True Then
                        aGrpNode.Checked = True
                    End If

                    Exit For

                End If

            Next

        Next

        m_Loading = False

    End Sub

    Public Sub New()

        m_Loading = False

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Dim ds As New DataSet
        Dim dt As DataTable = ds.Tables.Add

        '*********************
        '* Static Header Items
        '*********************

        dt.Columns.Add("Setting")
        dt.Columns.Add("Value")

        m_DT = dt
        Me.DataGridView1.DataSource = dt

    End Sub

    Private Sub TreeView1_AfterCheck(sender As Object, e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterCheck

        If m_Loading = True Then
            Exit Sub
        End If

        '*** When clicked...
        '*** handle group selects...

        If e.Node.Level = 1 Then

            ' Checking a group does not check its layers; unchecking it unchecks every checked
            ' layer below it.
            If e.Node.Checked = True Then
            Else

                For Each aNode As TreeNode In e.Node.Nodes
                    If aNode.Checked = True Then
                        aNode.Checked = e.Node.Checked
                    End If
                Next

            End If

        End If

        If e.Node.Level = 2 Then

            ' The group is unchecked only once none of its layers is checked. With A and B
            ' checked, unchecking A leaves the group checked, and then unchecking B clears it.
            If e.Node.Checked = False Then

                Dim bMatch As Boolean = False

                For Each aLayerNode As TreeNode In e.Node.Parent.Nodes

                    If aLayerNode.Checked = True Then
                        bMatch = True
                    End If

                Next

                If bMatch = False Then
                    e.Node.Parent.Checked = bMatch
                End If

            End If

            If e.Node.Checked = True Then

                ' Checking a layer always checks its group, and that in turn does nothing at group
                ' level because the group is now checked.
                e.Node.Parent.Checked = True

            End If

        End If

    End Sub

    Private Sub TreeView1_NodeMouseClick(sender As Object, e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles TreeView1.NodeMouseClick

        ' Cleared on every click, so clicking the root or a group node, which has no Tag, leaves
        ' the grid empty.
        m_DT.Rows.Clear()

        If e.Node.Tag IsNot Nothing Then

            Dim mLayerInfo As BaseLayer = CType(e.Node.Tag, BaseLayer)

            With m_DT

                Dim aDR As DataRow

                aDR = .Rows.Add()
                aDR(0) = "LayerName"
                aDR(1) = mLayerInfo.Layer.LayerName

                aDR = .Rows.Add()
                aDR(0) = "LayerType"
                aDR(1) = mLayerInfo.Layer.LayerType

                aDR = .Rows.Add()
                aDR(0) = "Connection"
                aDR(1) = mLayerInfo.Layer.Connection

                aDR = .Rows.Add()
                aDR(0) = "LayerTable"
                aDR(1) = mLayerInfo.Layer.LayerTable

                aDR = .Rows.Add()
                aDR(0) = "MaxZoom"
                aDR(1) = mLayerInfo.Layer.MaxZoom

                aDR = .Rows.Add()
                aDR(0) = "MinZoom"
                aDR(1) = mLayerInfo.Layer.MinZoom

                aDR = .Rows.Add()
                aDR(0) = "MaxFeatures"
                aDR(1) = mLayerInfo.Layer.MaxFeatures

                aDR = .Rows.Add()
                aDR(0) = "LayerColor"
                aDR(1) = mLayerInfo.Layer.LayerColor

                aDR = .Rows.Add()
                aDR(0) = "LayerFillColor"
                aDR(1) = mLayerInfo.Layer.LayerFillColor

                aDR = .Rows.Add()
                aDR(0) = "LabelOn"
                aDR(1) = mLayerInfo.Layer.LabelOn

                aDR = .Rows.Add()
                aDR(0) = "RenderOn"

                ' RenderOn shows whether a renderer object is attached, not a stored setting.
                If mLayerInfo.Layer.GoRenderer Is Nothing Then
                    aDR(1) = "False"
                Else
                    aDR(1) = "True"
                End If

            End With

        End If

        Me.DataGridView1.DataSource = m_DT

    End Sub

    Private Sub butReloadBaseLayers_Click(sender As System.Object, e As System.EventArgs) Handles butReloadBaseLayers.Click
        ' Reloads the layer list from the map form before the tree is rebuilt from it.
        g_MapForm.GetSQLBaseLayers()
        Me.TreeView1.Nodes.Clear()
        LoadLayers()
    End Sub

    Private Sub butUpdateVisibility_Click(sender As System.Object, e As System.EventArgs) Handles butUpdateVisibility.Click

        Dim aBLayers As New List(Of BaseLayer)
        Dim aTNs() As TreeNode

        For Each sLayer As BaseLayer In g_MapForm.BaseLayers
            ' Searches the whole tree and takes the first match, so every layer in BaseLayers must
            ' still have a node as LoadLayers built it.
            aTNs = Me.TreeView1.Nodes.Find(sLayer.guid, True)
            sLayer.Visible = aTNs(0).Checked
            aBLayers.Add(sLayer)
        Next

        ' Puts back a new list that holds the same layer objects in the same order.
        g_MapForm.BaseLayers = aBLayers

    End Sub
End Class
