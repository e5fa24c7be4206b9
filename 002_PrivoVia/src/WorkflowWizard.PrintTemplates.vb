' Handles the print-template and notification parts of the workflow wizard form. The two radio
' buttons pick the Feature or Inspection subfolder under the workflow table's print-template path,
' list its .wfprint.xml files in ListBox1 and store that folder in ListBox1.Tag. The add, edit and
' delete buttons read the folder back from the Tag. Adding and editing load the schema of the lyr
' table, or of its Inspection table, into a frmBuildTemplate dialog with the template name locked.
' The notification save button creates or drops an insert trigger and then stores the notification
' settings, and a nested Project class keeps an id, a description and a list of form entities.
Imports PrivoVia.modGeoSyncGo
Imports Microsoft.SqlServer.Dac
Imports System.Linq

Partial Public Class WorkflowWizard
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Accepts a drop only when the data carries a ListView selected-item collection, which is what
    ''' ListView3_ItemDrag puts on the drag; any other data leaves the effect at None, so the drop
    ''' is refused.
    ''' </summary>
    Private Sub ListView3_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles ListView3.DragEnter
        Dim i As New Integer
        For i = 0 To e.Data.GetFormats.Length - 1
            If e.Data.GetFormats(i).Equals("System.Windows.Forms.ListView+SelectedListViewItemCollection") Then
                e.Effect = DragDropEffects.Move
            End If
        Next
    End Sub

    Private Sub ListView3_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles ListView3.ItemDrag
        'Set the DoDragDrop, passing it the ListView's selected items collection and specify whether you want to copy 
        'or move the selected items. In this example we will just do the Move Effect.
        ListView3.DoDragDrop(ListView3.SelectedItems, DragDropEffects.Move)
    End Sub

    ''' <summary>
    ''' Shell execute is needed so the web address opens in the system's default handler rather than
    ''' being run as a program.
    ''' </summary>
    Private Sub butHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butHelp.Click
        Dim p As New Process
        p.StartInfo.UseShellExecute = True
        p.StartInfo.FileName = "http://www.vendorhelp.example/help/category/workflow"
        p.Start()
    End Sub

    Private Sub Button2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim wf As New clsWorkFlows
        wf.UnitedSystemsRefresh(GetConnectionString(m_ODBC.CS))
    End Sub

    ''' <summary>
    ''' Creates a new template file and opens it in the template builder. The name is built as
    ''' table, then Feature or Inspection, then an index, ending in .wfprint.xml.
    ''' </summary>
    Private Sub Button3_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim myPrint As frmBuildTemplate
        Dim sPath As String
        Dim sTemplate As String
        Dim dsGroups As DataSet
        Dim bFeatureLayer As Boolean

        Dim iCnt As Integer
        Dim sFileName As String
        Dim sFullPath As String
        sTemplate = txtWFTable.Text & "_"
        bFeatureLayer = True
        If RadioButton4.Checked = True Then
            sTemplate = sTemplate & "Feature_"
            bFeatureLayer = True
        Else
            sTemplate = sTemplate & "Inspection_"
            bFeatureLayer = False
        End If

        sPath = ListBox1.Tag
        iCnt = 0
        sFileName = ""
        ' Probes indexes 0 to 99 and keeps the first name not yet on disk. For example, with
        ' T_Feature_0 and T_Feature_1 already present in the folder, the choice is
        ' T_Feature_2.wfprint.xml.
        Do
            sFileName = sTemplate & iCnt.ToString & ".wfprint.xml"
            If Not (IO.File.Exists(modGeoSyncGo.CheckforSlash(sPath) & sFileName)) Then
                sTemplate = sFileName
                Exit Do
            End If
            iCnt += 1
            If iCnt > 99 Then
                Exit Do
            End If
        Loop

        Dim sBox As String
        Dim sExcel As String
        Dim sPrint As String
        sBox = sTemplate
        sPrint = modGeoSyncGo.CheckforSlash(sPath) & sBox
        myPrint = New frmBuildTemplate
        ' The builder receives the folder without a trailing backslash, while sPrint above is
        ' built with one.
        myPrint.Setpath(sPath.TrimEnd("\"))
        If bFeatureLayer = True Then
            ' The schema comes from lyr plus the table name for features, and from the same name
            ' plus Inspection for inspections. It gives the builder its field list.
            dsGroups = modGeoSyncGo.modGetOdbcDataSetSchema(m_ODBC.CS, "Select * from lyr" & txtWFTable.Text, txtWFTable.Text, "")
        Else
            dsGroups = modGeoSyncGo.modGetOdbcDataSetSchema(m_ODBC.CS, "Select * from lyr" & txtWFTable.Text & "Inspection", txtWFTable.Text & "Inspection", "")
        End If
        myPrint.GetFieldListfromDS(dsGroups)
        myPrint.cboTemplate.Text = sBox
        myPrint.cboTemplate.Enabled = False
        myPrint.OpenTemplate()
        myPrint.ShowDialog()
        ' The file exists only if it was saved in the dialog, so a cancelled builder adds nothing
        ' to the list.
        If IO.File.Exists(sPrint) Then
            Dim sFName As String
            Dim sFolder As String
            GetFileName(sPrint, sFName, sFolder)
            ListBox1.Items.Add(sFName)
        End If
        myPrint.Dispose()
        myPrint = Nothing
    End Sub

    ''' <summary>
    ''' Deletes the selected template file from the folder held in ListBox1.Tag and then removes its
    ''' entry from the list. Nothing happens when no item is selected.
    ''' </summary>
    Private Sub Button6_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        If ListBox1.SelectedIndex < 0 Then
            Exit Sub
        End If
        Dim sPath As String
        Dim sTemplate As String
        Dim bFeatureLayer As Boolean
        sTemplate = txtWFTable.Text & "_"
        bFeatureLayer = True
        If RadioButton4.Checked = True Then
            sTemplate = sTemplate & "Feature_"
            bFeatureLayer = True
        Else
            sTemplate = sTemplate & "Inspection_"
            bFeatureLayer = False
        End If
        sPath = ListBox1.Tag
        Dim sBox As String
        sTemplate = ListBox1.SelectedItem
        sBox = sTemplate
        Dim sPrint As String
        sPrint = modGeoSyncGo.CheckforSlash(sPath) & sBox
        Call modGeoSyncGo.DeleteFile2(sPrint)
        ListBox1.Items.RemoveAt(ListBox1.SelectedIndex)
    End Sub

    ''' <summary>
    ''' Reopens the selected template in the builder, using the same schema choice as the add
    ''' button. The list is left unchanged afterwards, because the file name cannot be edited.
    ''' </summary>
    Private Sub Button5_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        If ListBox1.SelectedIndex < 0 Then
            Exit Sub
        End If
        Dim myPrint As frmBuildTemplate
        Dim sPath As String
        Dim sTemplate As String
        Dim dsGroups As DataSet
        Dim bFeatureLayer As Boolean
        sTemplate = txtWFTable.Text & "_"
        bFeatureLayer = True
        If RadioButton4.Checked = True Then
            sTemplate = sTemplate & "Feature_"
            bFeatureLayer = True
        Else
            sTemplate = sTemplate & "Inspection_"
            bFeatureLayer = False
        End If
        sPath = ListBox1.Tag
        Dim sBox As String
        Dim sExcel As String
        Dim sPrint As String
        sTemplate = ListBox1.SelectedItem
        sBox = sTemplate
        sPrint = modGeoSyncGo.CheckforSlash(sPath) & sBox
        myPrint = New frmBuildTemplate
        myPrint.Setpath(sPath.TrimEnd("\"))
        If bFeatureLayer = True Then
            dsGroups = modGeoSyncGo.modGetOdbcDataSetSchema(m_ODBC.CS, "Select * from lyr" & txtWFTable.Text, txtWFTable.Text, "")
        Else
            dsGroups = modGeoSyncGo.modGetOdbcDataSetSchema(m_ODBC.CS, "Select * from lyr" & txtWFTable.Text & "Inspection", txtWFTable.Text & "Inspection", "")
        End If
        myPrint.GetFieldListfromDS(dsGroups)
        myPrint.cboTemplate.Text = sBox
        myPrint.cboTemplate.Enabled = False
        myPrint.OpenTemplate()
        myPrint.ShowDialog()
        myPrint.Dispose()
        myPrint = Nothing
    End Sub

    ''' <summary>
    ''' Reloads the template list for the chosen type. When the choice flips, both radio handlers
    ''' run and each repeats the same work, so the list is cleared first to avoid duplicate entries.
    ''' Nothing happens while no workflow table is named.
    ''' </summary>
    Private Sub RadioButton4_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton4.CheckedChanged
        If txtWFTable.Text = "" Then
            Exit Sub
        End If
        Dim sPath As String
        sPath = GetPrintTemplatePath(txtWFTable.Text)
        ListBox1.Items.Clear()
        If RadioButton4.Checked = True Then
            sPath = sPath & "\" & "Feature"
        ElseIf RadioButton5.Checked = True Then
            sPath = sPath & "\" & "Inspection"
        End If
        Dim sFiles As String()
        sFiles = System.IO.Directory.GetFiles(sPath, "*.wfprint.xml")
        ' The add, edit and delete buttons read this folder back from the Tag.
        ListBox1.Tag = sPath
        For Each str As String In sFiles
            Dim sFName As String
            Dim sFolder As String
            GetFileName(str, sFName, sFolder)
            ListBox1.Items.Add(sFName)
        Next
    End Sub

    ''' <summary>
    ''' Identical to RadioButton4_CheckedChanged, so the list is rebuilt whichever button raises the
    ''' event.
    ''' </summary>
    Private Sub RadioButton5_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton5.CheckedChanged
        If txtWFTable.Text = "" Then
            Exit Sub
        End If
        Dim sPath As String
        sPath = GetPrintTemplatePath(txtWFTable.Text)
        ListBox1.Items.Clear()
        If RadioButton4.Checked = True Then
            sPath = sPath & "\" & "Feature"
        ElseIf RadioButton5.Checked = True Then
            sPath = sPath & "\" & "Inspection"
        End If
        Dim sFiles As String()
        sFiles = System.IO.Directory.GetFiles(sPath, "*.wfprint.xml")
        ListBox1.Tag = sPath
        For Each str As String In sFiles
            Dim sFName As String
            Dim sFolder As String
            GetFileName(str, sFName, sFolder)
            ListBox1.Items.Add(sFName)
        Next
    End Sub

    ''' <summary>
    ''' Index 0 lists the columns of the workflow table and index 1 lists its inspection table's
    ''' columns. Button4 is enabled only for the feature choice, and any other index leaves the list
    ''' untouched.
    ''' </summary>
    Private Sub cboMapLayerType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMapLayerType.SelectedIndexChanged
        Button4.Enabled = True
        Select Case cboMapLayerType.SelectedIndex
            Case 0
                GetColumnsMapLayer(txtWFTable.Text, ListView3, False)
            Case 1
                GetColumnsMapLayer(txtWFTable.Text & "inspection", ListView3, False)
                Button4.Enabled = False
            Case Else
        End Select

    End Sub


    ''' <summary>
    ''' Any exception raised by the layer refresh is caught and discarded, so changing the project
    ''' never surfaces an error.
    ''' </summary>
    Private Sub cboProject_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboProject.SelectedIndexChanged
        Try
            butRefreshLayers_Click(butRefreshLayers, New System.EventArgs)
        Catch ex As Exception

        End Try
    End Sub

   
    ''' <summary>
    ''' Saves notification settings for the workflow selected in ListView1. When notifications are
    ''' checked, the insert trigger is added unless sys.triggers already has one named after the
    ''' workflow plus _insert. When they are unchecked, the trigger is dropped. The 1 or 0 flag and
    ''' the field, map and group texts are then stored, and the workflow list is refilled.
    ''' </summary>
    Private Sub butNSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butNSave.Click
        If ListView1.SelectedItems.Count = 0 Then
            Exit Sub
        End If

        Dim wf As New clsWorkFlows
        Dim bNotifications As Integer = 0
        If chkNotifications.Checked Then
            bNotifications = 1
            Dim ds As DataSet
            ' Single quotes in the workflow name are doubled so the name stays inside the SQL
            ' string literal.
            ds = modGeoSyncGo.modGetOdbcDataSet(m_ODBC.CS, "select * from sys.triggers where name = '" & txtWFName.Text.Replace("'", "''") & "_insert'", "t", "")
            ' A missing result set is treated the same as finding no trigger, so the trigger is
            ' still added.
            If Not ds Is Nothing Then
                If ds.Tables(0).Rows.Count = 0 Then
                    wf.AddTrigger(modGeoSyncGo.GetConnectionString(m_ODBC.CS), txtWFName.Text, "", txtNField1.Text, txtNField2.Text, txtNMap.Text, txtNGroup.Text)
                End If
            Else
                wf.AddTrigger(modGeoSyncGo.GetConnectionString(m_ODBC.CS), txtWFName.Text, "", txtNField1.Text, txtNField2.Text, txtNMap.Text, txtNGroup.Text)
            End If
        Else
            wf.DropNTrigger(modGeoSyncGo.GetConnectionString(m_ODBC.CS), txtWFName.Text)
        End If

        wf.UpdateWFNotifications(modGeoSyncGo.GetConnectionString(m_ODBC.CS), txtWFName.Text, bNotifications, txtNField1.Text, txtNField2.Text, txtNMap.Text, txtNGroup.Text)
        FillWorkflows()
        wf = Nothing
    End Sub

    Private Sub Label18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label18.Click

    End Sub

    ''' <summary>
    ''' Holds a project id, a description and its form entities, with both strings starting empty.
    ''' </summary>
    Private Class Project
        Dim m_Id As String = ""
        Dim m_Desc As String = ""
        Dim m_List As New List(Of GeoSyncGo.GoPFormEntity)

        Friend Property ID As String
            Get
                Return m_Id
            End Get
            Set(ByVal value As String)
                m_Id = value
            End Set
        End Property

        Friend Property Desc As String
            Get
                Return m_Desc
            End Get
            Set(ByVal value As String)
                m_Desc = value
            End Set
        End Property

        Friend Sub AddtoList(ByVal argForm As GeoSyncGo.GoPFormEntity)
            m_List.Add(argForm)
        End Sub

        ''' <summary>
        ''' Removes only the first entity whose FormID matches, ignoring case. If nothing matches,
        ''' the list is unchanged.
        ''' </summary>
        Friend Sub RemovefromList(ByVal argform As GeoSyncGo.GoPFormEntity)
            For Each pro As GeoSyncGo.GoPFormEntity In m_List
                If pro.FormID.ToLower = argform.FormID.ToLower Then
                    ' Leaving the loop right after Remove is required, because continuing a For
                    ' Each over a List that has just changed throws an exception.
                    m_List.Remove(pro)
                    Exit For
                End If
            Next

        End Sub


        ''' <summary>
        ''' Returns the internal list itself, so changes the caller makes to it also change this
        ''' project.
        ''' </summary>
        Friend Function GetList() As List(Of GeoSyncGo.GoPFormEntity)
            Return m_List
        End Function
    End Class

End Class
