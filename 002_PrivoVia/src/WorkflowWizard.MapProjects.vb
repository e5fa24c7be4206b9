''' <summary>
''' The projects a workflow's map layers are built for, and the layer cleared before a build.
''' </summary>
Partial Public Class WorkflowWizard

    ''' <summary>
    ''' Lists the account's own projects (open and shared ones belong to other accounts) in ListView4,
    ''' each item's Tag the project, and in cboProject under the same text. A project is checked when
    ''' it already has the workflow's map layer (GeoSearchLayers\name.gse.xml).
    ''' </summary>
    Friend Sub GetMapProjects()
        Try
            ListView4.Items.Clear()
            cboProject.Items.Clear()
            Dim sFolder As String = g_RootData & "\GsGo\" & g_Blob.GoUser.GoUID & "\"
            For Each p As GeoSyncGo.GoProjectEntity In g_Blob.QueryGoProjects(True)
                Dim sType As String = ("" & p.ProjectType).ToLower
                If sType = "open" Or sType = "shared" Then Continue For
                Dim sText As String = p.GoProjectID & "- >" & p.Description
                Dim item As ListViewItem = ListView4.Items.Add(sText)
                item.Tag = p
                item.Checked = IO.File.Exists(sFolder & p.GoProjectID & "\GeoSearchLayers\" & txtWFName.Text & ".gse.xml")
                cboProject.Items.Add(sText)
            Next
            If cboProject.Items.Count > 0 Then cboProject.SelectedIndex = 0
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Before the workflow's map layer (argInspection: its inspection layer) is built again: the map
    ''' lets go of it when it is the active layer, and its old file goes from each checked project,
    ''' so a project holds only what the build writes.
    ''' </summary>
    Friend Sub ClearGsGoMapLayer(ByVal argInspection As Boolean)
        Dim sLayer As String = txtWFName.Text & If(argInspection, "Inspection", "") & ".gse.xml"
        Try
            If Not g_MapForm Is Nothing Then
                If g_MapForm.GsLayer.ToLower = sLayer.ToLower Then SetLayertoNone()
            End If
        Catch ex As Exception

        End Try
        Try
            Dim sFolder As String = g_RootData & "\GsGo\" & g_Blob.GoUser.GoUID & "\"
            For Each item As ListViewItem In ListView4.Items
                If item.Checked Then
                    Dim p As GeoSyncGo.GoProjectEntity = item.Tag
                    DeleteFile2(sFolder & p.GoProjectID & "\GeoSearchLayers\" & sLayer)
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

End Class
