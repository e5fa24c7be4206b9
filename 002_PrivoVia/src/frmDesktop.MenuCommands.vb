' Menu, toolbar and grid handlers for the main desktop form. Most of them open a modal dialog,
' hand it any data it needs and dispose it once ShowDialog returns, because a form shown with
' ShowDialog is not disposed when it closes. The info grid and the tree view have mouse-wheel
' scrolling turned off and are paged by up and down buttons instead. The tree pages through the
' form-level list m_GSTreeNodes using the shared index m_GSTreePos. Blue grid cells act as links
' that open their value through the shell, and dashboard field options are loaded, edited and
' saved back as text tokens.
Imports System
Imports System.Collections.Generic
Imports System.Runtime.InteropServices
Imports System.Diagnostics
Imports System.Drawing.Drawing2D

Partial Public Class frmDesktop
    Inherits Form

#Region "Private FOrm Variables"

    ''' <summary>
    ''' Groups devices under a project ID and description; the device list starts empty and is owned
    ''' by the instance.
    ''' </summary>
    Private Class Project
        Private m_Id As String = ""
        Private m_Desc As String = ""
        Private m_List As New List(Of Device)
        Friend Property ID() As String
            Get
                Return m_Id
            End Get
            Set(ByVal value As String)
                m_Id = value
            End Set
        End Property
        Friend Property Desc() As String
            Get
                Return m_Desc
            End Get
            Set(ByVal value As String)
                m_Desc = value
            End Set
        End Property
        ''' <summary>
        ''' There is no duplicate check, so adding the same device twice leaves two entries.
        ''' </summary>
        Friend Sub AddtoList(ByVal argDevice As Device)
            Me.m_List.Add(argDevice)
        End Sub
        ''' <summary>
        ''' Matches on ID ignoring case, so a device with ID "AB1" removes a stored "ab1". Only the
        ''' first match is removed. The loop exits right after Remove, so the enumerator is never
        ''' advanced over the changed list. A device with no match leaves the list unchanged.
        ''' </summary>
        Friend Sub RemovefromList(ByVal argDevice As Device)
            For Each d In Me.m_List
                If d.ID.ToLower = argDevice.ID.ToLower Then
                    Me.m_List.Remove(d)
                    Exit For
                End If
            Next
        End Sub
        ''' <summary>
        ''' Returns the project's own list rather than a copy, so callers that add or remove through
        ''' it change the project's devices.
        ''' </summary>
        Friend Function GetList() As List(Of Device)
            Return Me.m_List
        End Function
    End Class

    ''' <summary>
    ''' Holds one device's ID, description, type and an Active flag, which starts out False until it
    ''' is set.
    ''' </summary>
    Private Class Device
        Private m_ID As String = ""
        Private m_Desc As String = ""
        Private m_Type As String = ""
        Private m_Active As Boolean = False

        Friend Property Active() As Boolean
            Get
                Return m_Active
            End Get
            Set(ByVal value As Boolean)
                m_Active = value
            End Set
        End Property
        Friend Property ID() As String
            Get
                Return m_ID
            End Get
            Set(ByVal value As String)
                m_ID = value
            End Set
        End Property
        Friend Property Type() As String
            Get
                Return m_Type
            End Get
            Set(ByVal value As String)
                m_Type = value
            End Set
        End Property
        Friend Property Desc() As String
            Get
                Return m_Desc
            End Get
            Set(ByVal value As String)
                m_Desc = value
            End Set
        End Property
    End Class

#End Region 'Classes

#Region "Form Designer Handlers"

#Region "Menu"

    Private Sub butPostMessage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butPostMessage.Click
        Try
            ' The post dialog opens only while connected; otherwise, and on any exception while
            ' building the post, the user gets a message instead.
            If g_Blob.IsConnected Then
                Dim frm As New frmPostMessage
                Dim gOBJ As New GeoSyncGo.GoPostEntity
                With gOBJ
                    .MsgType = "geo"
                    .Latitude = g_LinkObject.Latitude
                    .Longitude = g_LinkObject.Longitude
                    .SenderID = g_DeviceID
                    ' Each post gets a new GUID as its row key and is partitioned under the
                    ' current project's ID.
                    .RowKey = Guid.NewGuid.ToString
                    .PartitionKey = g_GoProject.GoProjectID
                    .Message = ""
                    .GoUID = g_GoProject.GoUID
                    Dim gx As New GoXMLHandler
                    ' The address fields are read by name from the first table of the link
                    ' object's dataset, alongside the coordinates taken from the same object.
                    .AddressSource = gx.GetXMLValue2(g_LinkObject.DS.Tables(0), "addresssource")
                    .Address = gx.GetXMLValue2(g_LinkObject.DS.Tables(0), "address")
                    .City = gx.GetXMLValue2(g_LinkObject.DS.Tables(0), "city")
                    .State = gx.GetXMLValue2(g_LinkObject.DS.Tables(0), "state")
                    .Country = gx.GetXMLValue2(g_LinkObject.DS.Tables(0), "country")
                    .County = gx.GetXMLValue2(g_LinkObject.DS.Tables(0), "county")
                    .ZipCode = gx.GetXMLValue2(g_LinkObject.DS.Tables(0), "zipcode")
                End With
                frm.NewPost = gOBJ
                ' Shown modally with g_Form2 as owner, then disposed once the dialog returns.
                frm.ShowDialog(g_Form2)
                frm.Dispose()
                frm = Nothing
            Else
                ShowMessageGo(False, "GeoSync Go Not Connected.")
            End If
        Catch ex As Exception
            ShowMessageGo(False, "Error occurred. " & ex.Message)
        End Try
    End Sub

    Private Sub SharedProjectsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SharedProjectsToolStripMenuItem.Click
        Dim frm As New frmProjectShares
        frm.ShowDialog()
        frm.Dispose()
        frm = Nothing
    End Sub

    ''' <summary>
    ''' Toggles the publishing indicator light to match the running state reported by the publish
    ''' form.
    ''' </summary>
    Private Sub fPublish_PublishStatus(ByVal argRunning As Boolean) Handles fPublish.PublishStatus
        If argRunning Then
            LabelPublishing.Image = My.Resources.lighton
        Else
            LabelPublishing.Image = My.Resources.lightoff
        End If
    End Sub

#End Region

    Private Sub ReportProcessingToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReportProcessingToolStripMenuItem.Click
        ' The monitor form is kept and reused rather than disposed, so whatever it shows is still
        ' there the next time it opens; nothing happens while it is Nothing.
        If fMonitor Is Nothing Then
            Exit Sub
        End If
        fMonitor.ShowDialog()
    End Sub

    Private Sub PublishingToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PublishingToolStripMenuItem.Click
        If fPublish Is Nothing Then
            Exit Sub
        End If
        fPublish.ShowDialog()
    End Sub

    Private Sub LaunchGoTileBuilderToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LaunchGoTileBuilderToolStripMenuItem1.Click
        ShowMessageGo(False, "Not available")
    End Sub

    Private Sub OpenProjectFolderToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenProjectFolderToolStripMenuItem.Click
        Try
            ' Managers open the root data folder when no project is loaded and the project's web
            ' folder when one is. Other users get the project folder only, and nothing happens for
            ' them without a project.
            If g_IsManager Then
                If g_GoProject Is Nothing Then
                    Dim iProcess As New System.Diagnostics.Process()
                    iProcess.StartInfo.UseShellExecute = True
                    ' Trailing backslashes are trimmed before the folder is opened through the
                    ' shell; any failure to start the process is ignored.
                    iProcess.StartInfo.FileName = g_RootData.TrimEnd(New Char() {"\"c})
                    iProcess.Start()
                Else
                    Dim iProcess As New System.Diagnostics.Process()
                    iProcess.StartInfo.UseShellExecute = True
                    iProcess.StartInfo.FileName = g_RootWebIDPath.TrimEnd(New Char() {"\"c})
                    iProcess.Start()
                End If
            Else
                If Not g_GoProject Is Nothing Then
                    Dim iProcess As New System.Diagnostics.Process()
                    iProcess.StartInfo.UseShellExecute = True
                    iProcess.StartInfo.FileName = g_RootWebIDPath.TrimEnd(New Char() {"\"c})
                    iProcess.Start()
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub lblUsed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblUsed.Click

    End Sub

    Private Sub tlVisitGeoSyncGo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlVisitDalneRexGo.Click
        Dim iProcess As New System.Diagnostics.Process()
        iProcess.StartInfo.UseShellExecute = True
        ' Opens the page in the system's default handler through shell execution.
        iProcess.StartInfo.FileName = "http://www.geodesk.example/help"
        iProcess.Start()
    End Sub

    Private Sub LatestVersionInfoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LatestVersionInfoToolStripMenuItem.Click
        Dim iProcess As New System.Diagnostics.Process()
        iProcess.StartInfo.UseShellExecute = True
        iProcess.StartInfo.FileName = "http://www.geodesk.example/docs/desktop_version/"
        iProcess.Start()
    End Sub

    Private Sub BuildSearchFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BuildSearchFileToolStripMenuItem.Click
        Dim frm As New frmGsGoSearch
        frm.ShowDialog()
        frm.Dispose()
        frm = Nothing
    End Sub

    Private Sub RoadSearchBuilderToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RoadSearchBuilderToolStripMenuItem.Click
        Dim frm As New frmRoadSearch
        frm.ShowDialog()
        frm.Dispose()
        frm = Nothing

    End Sub

    Private Sub m_Dashboard_EditRowEventSchema(ByVal argRow As DataGridViewRow, ByVal CS As String) Handles m_Dashboard.EditRowEventSchema
        Dim fEdit As Boolean = False
        Dim fRequired As Boolean = False
        Dim FieldAlias As String = ""
        Dim sFieldOption As String = ""
        ' Looks up the option stored for the column named in the row's first cell, using the
        ' connection string CS. When fEdit is False after the lookup, the row cannot be edited and
        ' no dialog opens.
        sFieldOption = modGeoSyncGo.GetODBCFieldOption2(CS, argRow.Cells(0).Value, fEdit, fRequired, FieldAlias)
        If Not fEdit Then
            Exit Sub
        End If
        Dim frm As New frmODBCFieldOptions
        frm.txtAlias.Text = FieldAlias

        ' The stored token is compared in lower case, so "<PickDate>" selects the date option.
        Select Case sFieldOption.ToLower
            Case ""
                frm.fOption = enuFieldOpts.none
                frm.RadioButton7.Checked = True
            Case "<pickfile>"
                frm.fOption = enuFieldOpts.pickfile
                frm.RadioButton7.Checked = True
            Case "<pickfolder>"
                frm.fOption = enuFieldOpts.pickfolder
                frm.RadioButton2.Checked = True
            Case "<pickstreet>"
                frm.fOption = enuFieldOpts.pickstreet
                frm.RadioButton3.Checked = True
            Case "<pickintersection>"
                frm.fOption = enuFieldOpts.pickintersection
                frm.RadioButton4.Checked = True
            Case "<pickaddress>"
                frm.fOption = enuFieldOpts.pickaddress
                frm.RadioButton5.Checked = True
            Case "<getlocation>"
                frm.fOption = enuFieldOpts.getlocation
                frm.RadioButton8.Checked = True
            Case "<pickdate>"
                frm.fOption = enuFieldOpts.pickdate
                frm.RadioButton10.Checked = True
            Case "<comment>"
                frm.fOption = enuFieldOpts.comment
                frm.RadioButton9.Checked = True
            ' Any text that is not a known token is taken as a literal list; for example
            ' "red,green" selects the list option and fills txtList with that text.
            Case Else
                frm.fOption = enuFieldOpts.list
                frm.RadioButton6.Checked = True
                frm.txtList.Text = sFieldOption
        End Select


        ' The dialog is told the column name, the "list" kind and the current alias before it is
        ' shown.
        frm.SetColumn(argRow.Cells(0).Value, "list", FieldAlias)
        frm.ShowDialog()
        If frm.Cancel = False Then
            ' The tokens here must match the ones read above, or a saved option will not load back
            ' as the same choice. An option number not listed leaves sFieldOption as it was read, so only
            ' the alias changes.
            Select Case frm.fOption
                Case enuFieldOpts.none
                    sFieldOption = ""
                Case enuFieldOpts.pickfile
                    sFieldOption = "<pickfile>"
                Case enuFieldOpts.pickfolder
                    sFieldOption = "<pickfolder>"
                Case enuFieldOpts.pickstreet
                    sFieldOption = "<pickstreet>"
                Case enuFieldOpts.pickintersection
                    sFieldOption = "<pickintersection>"
                Case enuFieldOpts.pickaddress
                    sFieldOption = "<pickaddress>"
                Case enuFieldOpts.getlocation
                    sFieldOption = "<getlocation>"
                Case enuFieldOpts.list
                    sFieldOption = frm.txtList.Text
                Case enuFieldOpts.comment
                    sFieldOption = "<comment>"
                Case enuFieldOpts.pickdate
                    sFieldOption = "<pickdate>"
            End Select
            ' The alias is taken from the dialog whatever option was chosen. Both values are then
            ' written back for the same column, but only when the dialog was not cancelled.
            FieldAlias = frm.txtAlias.Text
            modGeoSyncGo.UpdateODBCFieldOption2(CS, argRow.Cells(0).Value, sFieldOption, FieldAlias)
        End If
        frm.Dispose()
        frm = Nothing

    End Sub

#End Region 'Menu

#Region "Private Members"

    Private Sub ManageWebLayersToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ManageWebLayersToolStripMenuItem.Click
        Dim frm As New frmGISSpatial
        frm.ShowDialog()
        frm.Dispose()
        frm = Nothing
    End Sub

    Private Sub DataGridView1_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        ' Header cells report an index of -1, so clicks on them are ignored.
        If e.RowIndex < 0 Or e.ColumnIndex < 0 Then
            Exit Sub
        End If

        ' Blue text marks a cell as a link. Its value is passed to the shell to open, and any
        ' failure to start it is ignored.
        If DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Style.ForeColor = Color.Blue Then
            Try
                Dim iProcess As New System.Diagnostics.Process()
                iProcess.StartInfo.UseShellExecute = True
                iProcess.StartInfo.FileName = DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
                iProcess.Start()

            Catch ex As Exception

            End Try
        Else

        End If
    End Sub

    ''' <summary>
    ''' Shows a hand cursor over link cells and the default cursor elsewhere. The same check runs
    ''' again on mouse move.
    ''' </summary>
    Private Sub DataGridView1_CellMouseEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellMouseEnter
        If e.RowIndex < 0 Or e.ColumnIndex < 0 Then
            Exit Sub
        End If
        If DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Style.ForeColor = Color.Blue Then
            DataGridView1.Cursor = Cursors.Hand
        Else
            DataGridView1.Cursor = Cursors.Default
        End If
    End Sub

    Private Sub DataGridView1_CellMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView1.CellMouseMove
        If e.RowIndex < 0 Or e.ColumnIndex < 0 Then
            Exit Sub
        End If

        If DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Style.ForeColor = Color.Blue Then
            DataGridView1.Cursor = Cursors.Hand
        Else
            DataGridView1.Cursor = Cursors.Default
        End If
    End Sub

    Private Sub tvGC_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvGC.AfterSelect
        Dim Value As DataRow
        ' Only a top-level node holds the DataRow in its Tag, so a child node uses its parent's
        ' row and marks the same location on the map.
        If e.Node.Parent Is Nothing Then
            Value = DirectCast(e.Node.Tag, DataRow)
        Else
            Value = DirectCast(e.Node.Parent.Tag, DataRow)

        End If

        g_MapForm.SetLocationMarker(Value)


    End Sub

#End Region 'Private Members

#Region "Import/Export Map"

    Private Sub ExportMapFilesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportMapFilesToolStripMenuItem.Click
        Dim frm As New frmExportImportMap
        ' The same form handles both directions; SetType(True) here and SetType(False) in the
        ' import handler are the only difference.
        frm.SetType(True)
        frm.ShowDialog()
        frm.Dispose()
        frm = Nothing
    End Sub

    Private Sub m_Dashboard_LaunchReporter(ByVal argDS As System.Data.DataSet, ByVal argName As String) Handles m_Dashboard.LaunchReporter
        Dim frm As New frmReporter
        ' The dataset is copied so that dropping the geometry columns for the reporter leaves the
        ' caller's dataset intact.
        Dim rx As System.Data.DataSet = argDS.Copy

        Try
            ' Columns.Remove throws when the name is not present, so each removal has its own Try.
            ' A table without "geometry" still loses "geo", "geolist" and "m_arc" if it has them.
            rx.Tables(0).Columns.Remove("geometry")
        Catch ex As Exception

        End Try

        Try
            rx.Tables(0).Columns.Remove("geo")
        Catch ex As Exception

        End Try
        Try
            rx.Tables(0).Columns.Remove("geolist")
        Catch ex As Exception

        End Try
        Try
            rx.Tables(0).Columns.Remove("m_arc")
        Catch ex As Exception

        End Try
        frm.SetLayer(rx, argName)
        frm.ShowDialog()
        frm.Dispose()
        frm = Nothing
    End Sub

    Private Sub tvGC_MouseWheel(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tvGC.MouseWheel
        ' For wheel events the arguments are HandledMouseEventArgs. Setting Handled stops the
        ' default wheel scrolling, so the tree only moves through its up and down buttons.
        Dim eg As HandledMouseEventArgs = e
        eg.Handled = True
    End Sub

    Private Sub DataGridView1_MouseWheel(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGridView1.MouseWheel
        Dim eg As HandledMouseEventArgs = e
        eg.Handled = True
    End Sub

    Private Sub DataGridView1_Scroll(ByVal sender As Object, ByVal e As ScrollEventArgs) Handles DataGridView1.Scroll

    End Sub

    Private Sub butInfoDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butInfoDown.Click
        ' The index is -1 when no row is displayed, and then paging does nothing.
        Dim pos As Integer = DataGridView1.FirstDisplayedScrollingRowIndex
        If pos < 0 Then
            Exit Sub
        End If
        Dim i As Integer = 0
        Dim iVis As Integer = 0

        ' Counts visible rows from the current top row and stops at the fifth. For example, with
        ' rows 10 to 14 visible and row 10 on top, row 14 becomes the top row. Hidden rows are
        ' skipped. If fewer than five visible rows remain, the last visible one becomes the top.
        For i = pos To DataGridView1.Rows.Count - 1
            Dim dr As DataGridViewRow = DataGridView1.Rows(i)
            If dr.Visible Then
                iVis += 1
                pos = dr.Index
                If iVis = 5 Then
                    Exit For
                End If
            Else

            End If
        Next
        DataGridView1.FirstDisplayedScrollingRowIndex = pos

    End Sub

    Private Sub butInfoUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butInfoUp.Click
        Dim pos As Integer = DataGridView1.FirstDisplayedScrollingRowIndex
        If pos < 0 Then
            Exit Sub
        End If
        Dim i As Integer = 0
        Dim iVis As Integer = 0

        ' Mirrors the down button, walking backwards toward row 0. It stops at the fifth visible
        ' row or at the first visible row it reaches.
        For i = pos To 0 Step -1
            Dim dr As DataGridViewRow = DataGridView1.Rows(i)
            If dr.Visible Then
                iVis += 1
                pos = dr.Index
                If iVis = 5 Then
                    Exit For
                End If
            Else

            End If
        Next
        DataGridView1.FirstDisplayedScrollingRowIndex = pos

    End Sub

    Private Sub butTVDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butTVDown.Click
        ' The tree is cleared before the empty check, so with no stored nodes it is left blank.
        tvGC.Nodes.Clear()

        Dim i As Integer
        Dim iPos As Integer = m_GSTreePos
        If m_GSTreeNodes.Count = 0 Then
            Exit Sub
        End If
        ' Advances the window by three and clamps it to the last node. For example, with 10 nodes
        ' and the position at 0, nodes 0 to 3 are shown and the position becomes 3. The next press
        ' shows nodes 3 to 6.
        m_GSTreePos = m_GSTreePos + 3
        If m_GSTreePos > m_GSTreeNodes.Count - 1 Then
            m_GSTreePos = m_GSTreeNodes.Count - 1
        End If
        Dim c As System.Windows.Forms.TreeNode

        For i = iPos To m_GSTreePos
            ' Clones are added so that the stored nodes are never placed in the tree themselves.
            ' Each shown node is labelled with its stored index, such as "Name [4]".
            c = tvGC.Nodes.Item(tvGC.Nodes.Add(m_GSTreeNodes(i).Clone()))
            c.Text = c.Text & " [" & i.ToString & "]"
        Next

    End Sub

    Private Sub butTVUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butTVUp.Click

        Dim i As Integer
        Dim iPos As Integer = m_GSTreePos
        ' Steps back three and clamps the position at 0. For example, going from 6 to 3 redraws
        ' nodes 3 to 6.
        m_GSTreePos = m_GSTreePos - 3
        If m_GSTreePos < 0 Then
            m_GSTreePos = 0
        End If
        ' When the position was already 0 and stays 0, nothing is redrawn.
        If iPos = 0 And m_GSTreePos = 0 Then
            Exit Sub
        End If
        tvGC.Nodes.Clear()
        Dim c As System.Windows.Forms.TreeNode

        For i = m_GSTreePos To iPos
            ' Stops before indexing past the end of the stored list, which can happen when the old
            ' position equals the count.
            If (m_GSTreeNodes.Count = i) Then
                Exit For
            End If
            c = tvGC.Nodes.Item(tvGC.Nodes.Add(m_GSTreeNodes(i).Clone()))
            c.Text = c.Text & " [" & i.ToString & "]"
        Next

        ' Leaving the position at 1 after reaching the top means the next up press does not meet
        ' the both-zero exit above, so nodes 0 to 1 are redrawn.
        If m_GSTreePos = 0 Then
            m_GSTreePos = 1
        End If

    End Sub

#End Region 'Import/Export Map

#Region "FindLL"

    Private Sub butFindLL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butFindLL.Click
        ' Only one find window exists at a time. It is shown non-modal, owned by this form, and
        ' placed 200 pixels below this form's top edge.
        If m_frmFindXY Is Nothing Then
            m_frmFindXY = New frmFindXY
            m_frmFindXY.TopLevel = True
            m_frmFindXY.Show(Me)
            m_frmFindXY.Top = Me.Top + 200
            m_frmFindXY.Left = Me.Left
        End If


    End Sub

    Private Sub m_frmFindXY_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles m_frmFindXY.FormClosing
        ' Disposing the window and clearing the field on close lets the next button click create a
        ' new one.
        m_frmFindXY.Dispose()
        m_frmFindXY = Nothing
    End Sub

#End Region 'FindLL

#Region "Private Members"


    Private Sub ImportMapFilesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportMapFilesToolStripMenuItem.Click
        Dim frm As New frmExportImportMap
        frm.SetType(False)
        frm.ShowDialog()
        frm.Dispose()
        frm = Nothing
    End Sub

    Private Sub butQuickForm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butQuickForm.Click
        Try
            Dim frm As New frmManageForms
            ' The dialog is switched to quick-form mode and loads its forms and projects before it
            ' is shown; any exception in this sequence is ignored.
            frm.SetQuickForm()
            frm.GetForms()
            frm.GetProjects()
            frm.ShowDialog()
            frm.Dispose()
            frm = Nothing
        Catch ex As Exception

        End Try
    End Sub


#End Region 'Private Members
End Class
