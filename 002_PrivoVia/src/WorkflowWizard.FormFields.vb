' Manages the form definitions kept through g_Blob for the workflow named in txtWFTable, which
' projects they are assigned to, the grid of user-defined fields, and the creation and deletion of
' workflows. GetForms fills lsvForms with the matching forms, tags each item with its GoFormEntity
' and names it by FormID. The copy, assignment-save and workflow-delete handlers then read those
' tags and m_ActiveItem. The UserDef grid is edited through a dialog, through column import from
' MDB or CSV files, and through reordering, and each of these locks the form list until butCancel
' is used. Workflow handlers call clsWorkFlows over the connection held in m_ODBC and then refresh
' through FillWorkflows. Most handlers catch every exception, and several discard it without
' notice.
#Region "Imports"

Imports System.Data.Odbc
Imports System.Data.SqlClient
Imports System.IO
Imports System.Web.HttpUtility
Imports System.Security
Imports System.Security.Cryptography
Imports System.IO.IsolatedStorage
Imports System.IO.File
Imports Xipton.Razor
Imports System.Drawing
Imports System.Web.HttpServerUtility
Imports System
Imports ICSharpCode.SharpZipLib.Zip
Imports ICSharpCode.SharpZipLib.Core
Imports System.Xml.Serialization
Imports Microsoft.WindowsAzure.StorageClient
Imports Microsoft.WindowsAzure
Imports Microsoft.SqlServer.Dac
#End Region


Partial Public Class WorkflowWizard
    Inherits System.Windows.Forms.Form

#Region "Variable Definitions"

#End Region

    ''' <summary>
    ''' Any exception ends the sync and is reported, leaving projects already processed in their new state.
    ''' </summary>
    Private Sub SaveFormAssignments()
        ' For each project row in ListView2, any existing assignment of the active form is deleted
        ' first and re-created only when the row is checked. Unchecking a project therefore
        ' removes the link, and re-saving a checked one refreshes it with the form's current
        ' definition.
        Try
            Dim PItem As GeoSyncGo.GoPFormEntity
            Dim FItem As GeoSyncGo.GoFormEntity
            Dim foundit As Boolean
            '
            ' Get Selected Form
            '
            FItem = Nothing
            ' m_ActiveItem.Tag is expected to hold the GoFormEntity that GetForms or butCopy_Click
            ' attached to the list item.
            If Not m_ActiveItem Is Nothing Then
                FItem = m_ActiveItem.Tag
            End If
            foundit = False

            '
            ' Remove All projects and protective gateways from list
            ' then add (or sync) the selected items
            '

            ' First Lets clean out any items no longer selected
            '
            For Each item As ListViewItem In ListView2.Items
                Dim PEntity As GeoSyncGo.GoProjectEntity = item.Tag
                Dim PFormEntities As List(Of GeoSyncGo.GoPFormEntity) = g_Blob.QueryGoPForms(PEntity.GoProjectID)
                '
                ' Lets First See if this item is already present
                '
                For Each pf As GeoSyncGo.GoPFormEntity In PFormEntities
                    ' Form IDs are compared without regard to case, and Exit For means only the
                    ' first matching assignment in each project is deleted.
                    If pf.FormID().ToLower = FItem.FormID().ToLower Then
                        '
                        ' We need to delete this item
                        '

                        g_Blob.DeleteGoPForm(pf)
                        Exit For
                    End If
                Next
                '
                ' Ok Now lets add it back in if selected
                '
                If item.Checked() = True Then
                    ' The assignment is keyed by project ID and form ID and receives copies of the
                    ' form's definition, description, name, workflow ID and office process.
                    PItem = New GeoSyncGo.GoPFormEntity(PEntity.GoProjectID, FItem.FormID())
                    With PItem
                        .FormDefinition = FItem.FormDefinition
                        .FormDescription = FItem.FormDescription
                        .FormName = FItem.FormName
                        .WorkflowID = FItem.WorkflowID
                        .OfficeProcess = FItem.OfficeProcess
                    End With
                    ' The Boolean from AddGoPForm controls what follows: the full entity is
                    ' written and the project flagged only when it returns True.
                    foundit = g_Blob.AddGoPForm(PEntity.GoProjectID, PItem.FormID())
                    If foundit Then
                        g_Blob.UpdateGoPForm(PItem)
                        '
                        ' Flag that we updated this project
                        '
                        g_Blob.UpdateProjectBlobFlag(PEntity.GoProjectID)
                    End If
                End If

            Next
        Catch ex As Exception
            MsgBox("Unable to complete process " & ex.Message)
        End Try


    End Sub

#Region "Add and Copy Forms"

    ''' <summary>
    ''' Creates a new form record under a fresh GUID, loads the selected form, renames it and points
    ''' it at the current workflow, then writes it back. For example, with WebID "W1" and table
    ''' "Insp", WorkflowID becomes "W1.Insp" and OfficeProcess becomes "Simple
    ''' WF:vwInsp|False|False".
    ''' </summary>
    Private Sub butCopy_Click(sender As Object, e As System.EventArgs) Handles butCopy.Click

        Dim NewFormID = Guid.NewGuid.ToString
        Try
            Dim Found As Boolean
            ShowWaitCursor(True)

            Found = g_Blob.AddGoForm(g_Blob.GoUser.WebID, NewFormID)

            If Found = True Then
                '
                ' Ok we now have to load this up 
                '
                Dim GFItem As GeoSyncGo.GoFormEntity
                ' The source form is found by m_ActiveItem.Name, which GetForms and this handler
                ' set to the FormID.
                GFItem = g_Blob.QueryGoForm(g_Blob.GoUser.WebID, m_ActiveItem.Name)
                If Not GFItem Is Nothing Then
                    GFItem.FormName = " Copy of -" & GFItem.FormName
                    ' The source entity's RowKey is replaced with the new ID, so the entity
                    ' written next carries the copy's key rather than the original's.
                    GFItem.RowKey = NewFormID
                    GFItem.WorkflowID = g_Blob.GoUser.WebID & "." & txtWFTable.Text
                    GFItem.OfficeProcess = "Simple WF:vw" & txtWFTable.Text & "|False|False"
                    ' The copy always starts as not in use, whatever the state of the source.
                    GFItem.InUse = GeoSyncGo.InUseTypes.NotInUse                         ' Set in use to false
                    Found = g_Blob.UpdateGoForm(GFItem)
                    If Found = True Then
                        '
                        ' Lets refresh this grid
                        '
                        GFItem = g_Blob.QueryGoForm(g_Blob.GoUser.WebID, NewFormID)
                        Dim rs As ListViewItem
                        rs = lsvForms.Items.Add(GFItem.FormName)                      'Put it in the list.
                        rs.ImageKey = "bluearrow"
                        rs.Tag = GFItem
                        rs.Name = GFItem.FormID
                        rs.Selected = True                                                   'Select it so it looks nice
                    Else
                        MsgBox("Unable to complete process ")
                    End If
                End If
            End If

            ShowWaitCursor(False)
        Catch ex As Exception
            ' On failure, if the copy never reached the list, the record created under NewFormID
            ' is looked up and deleted. Errors during this cleanup are ignored so the original
            ' message is still shown.
            ShowWaitCursor(False)
            Try
                If Not lsvForms.Items.ContainsKey(NewFormID) Then
                    Dim Orphan As GeoSyncGo.GoFormEntity = g_Blob.QueryGoForm(g_Blob.GoUser.WebID, NewFormID)
                    If Not Orphan Is Nothing Then g_Blob.DeleteGoForm(Orphan)
                End If
            Catch
            End Try
            MsgBox("Unable to complete process " & ex.Message)
        End Try
    End Sub

#End Region

#Region "Users and Tables"


    ''' <summary>
    ''' Tests for owner rights by creating a scratch workflow of type "lyrpoint" and selecting from
    ''' it; a returned dataset sets m_IsOwner and the scratch table is dropped. The name suffix is
    ''' the current millisecond (0 to 999), e.g. "TestWF417". An exception leaves m_IsOwner False,
    ''' and the working indicator is still hidden because that call sits outside the Try.
    ''' </summary>
    Private Sub TestUserRights()
        ShowWorkingGo(True, "Checking user rights...")
        Try
            m_IsOwner = False
            Dim WFS As New clsWorkFlows
            Dim dt As DataSet
            Dim strWFName As String = "TestWF" & System.DateTime.Now.Millisecond.ToString
            WFS.CreateWorkFlow(GetConnectionString(m_ODBC.CS), strWFName, "lyrpoint")
            dt = modGetOdbcDataSet(m_ODBC.CS, "Select * from " & strWFName, strWFName, "")
            If dt Is Nothing = False Then  'Only Owner can see this table 
                m_IsOwner = True

                ' An ID of -1 is the same value butDeleteWF_Click passes when txtWFTable has no
                ' Tag.
                WFS.DeleteWF(GetConnectionString(m_ODBC.CS), strWFName, -1)
            End If
        Catch ex As Exception

        End Try

        ShowWorkingGo(False, "")

    End Sub


#End Region

    ''' <summary>
    ''' Rebuilds the form list and keeps only forms whose WorkflowID equals WebID &amp; "." &amp;
    ''' txtWFTable.Text, ignoring case. For example, WebID "W1" and table "Insp" keep a form stored
    ''' as "w1.insp".
    ''' </summary>
    Friend Sub GetForms()
        '
        ' This is now a Blob store
        '
        Try
            ' UserDef and FixedDef must be assigned before ClearDisplay runs, because it clears
            ' their rows.
            UserDef = DataGridView1
            FixedDef = DataGridView2


            ClearDisplay()
            lsvForms.Items.Clear()
            lsvForms.Tag = Nothing
            lsvForms.FullRowSelect = True
            ' ClearDisplay disables ToolStrip1, so it is re-enabled here.
            ToolStrip1.Enabled = True

            Dim FormList As List(Of GeoSyncGo.GoFormEntity) = g_Blob.QueryGoForms(g_Blob.GoUser.WebID)
            For Each GoForm As GeoSyncGo.GoFormEntity In FormList

                ' Forms with no workflow ID are skipped, which avoids calling ToLower on Nothing.
                If GoForm.WorkflowID Is Nothing = False Then
                    If GoForm.WorkflowID.ToLower = (g_Blob.GoUser.WebID & "." & txtWFTable.Text).ToLower Then

                        Dim rs As ListViewItem
                        '
                        ' Add display field here
                        '
                        rs = lsvForms.Items.Add(GoForm.FormName)                      'Put it in the list.

                        rs.ImageKey = "bluearrow"
                        rs.Tag = GoForm
                        rs.Name = GoForm.FormID
                        ' The second column shows "Yes" for every InUse value other than NotInUse.
                        If GoForm.InUse = GeoSyncGo.InUseTypes.NotInUse Then
                            rs.SubItems.Add("No")
                        Else
                            rs.SubItems.Add("Yes")
                        End If
                    End If
                End If
            Next
            ' The first form is selected when any exist; an empty list leaves m_ActiveItem at the
            ' Nothing that ClearDisplay set.
            If lsvForms.Items.Count > 0 Then lsvForms.Items(0).Selected = True

        Catch ex As Exception
            MsgBox("Unable to load forms " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Resets the detail controls and both grids, and forgets the active form. Errors are
    ''' swallowed, so clearing stops at the failing step without notice.
    ''' </summary>
    Private Sub ClearDisplay()
        '
        ' Lets Clear the view first
        ' 
        Try
            ToolStrip1.Enabled = False
            ToolStrip4.Enabled = False
            ListView2.Items.Clear()
            txtDesc.Text = ""
            txtName.Text = ""
            cboWFID.Items.Clear()
            cboTable.Items.Clear()
            cboWFID.Text = ""
            cboTable.Text = ""
            lsvForms.Items.Clear()
            lsvForms.Tag = Nothing
            m_ActiveItem = Nothing

            UserDef.Rows.Clear()
            FixedDef.Rows.Clear()
        Catch ex As Exception

        End Try
    End Sub

#Region "Edit User Grid"
    ''' <summary>
    ''' Opens frmEditField with its name list filled from the comma-separated m_FieldList. On
    ''' confirm, it appends a row of name, prompt, type and values. It then locks the form list and
    ''' its buttons, leaving only butCancel enabled.
    ''' </summary>
    Private Sub butAddField_Click(sender As Object, e As System.EventArgs) Handles butAddField.Click

        Try
            Dim frmField As New frmEditField
            Dim sValues As String = ""
            Dim sValue As String
            Dim myC As DataGridViewRow
            Dim myV As String
            frmField.cboType.Text = "Text"
            frmField.ODBC = m_ODBC
            For Each sValue In m_FieldList.Split(",")
                frmField.txtName.Items.Add(sValue)
            Next

            frmField.ShowDialog()

            If frmField.Cancel = False Then
                butAdd.Enabled = False
                butDelete.Enabled = False
                butCopy.Enabled = False
                lsvForms.Enabled = False

                butCancel.Enabled = True
                myC = UserDef.Rows(UserDef.Rows.Add())
                myC.Cells(0).Style.BackColor = Color.White
                myC.Cells(1).Style.BackColor = Color.White
                myC.Cells(2).Style.BackColor = Color.White
                myC.Cells(3).Style.BackColor = Color.White

                myC.Cells(0).Value = frmField.txtName.Text
                myC.Cells(1).Value = frmField.txtPrompt.Text
                myC.Cells(2).Value = frmField.cboType.Text
                myC.Cells(3).Value = ""
                ' Both list types are stored as "List", with non-empty entries joined by commas.
                ' For example, entries "Yes", "No" and "" become "Yes,No".
                If frmField.cboType.Text.ToLower = "list" Or frmField.cboType.Text.ToLower = "list - yes,no,na" Then
                    myC.Cells(2).Value = "List"
                    For Each myV In frmField.ListBox1.Items
                        If myV <> "" Then sValues = sValues & myV + ","
                    Next
                    sValues = sValues.TrimEnd(",")
                    myC.Cells(3).Value = sValues
                End If
                ' Group rows are shaded light green, matching butMoveUp_Click, so the type is
                ' visible in the grid.
                If frmField.cboType.Text.ToLower = "group" Then
                    myC.Cells(0).Style.BackColor = Color.LightGreen
                    myC.Cells(1).Style.BackColor = Color.LightGreen
                    myC.Cells(2).Style.BackColor = Color.LightGreen
                    myC.Cells(3).Style.BackColor = Color.LightGreen
                End If
            End If
            frmField.Dispose()
            frmField = Nothing
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "Reorder User Grid"

    ''' <summary>
    ''' Moves the selected row up by inserting a blank row above it, copying seven cell values and
    ''' the colouring, then removing the original. The original is now one place further down. For
    ''' example, with index 3 selected, the blank row goes in at 2, the original shifts to 4, values
    ''' are copied to 2 and row 4 is removed.
    ''' </summary>
    Private Sub butMoveUp_Click(sender As Object, e As System.EventArgs) Handles butMoveUp.Click
        Try


            If UserDef.SelectedRows.Count > 0 Then
                Dim SelectedRow As DataGridViewRow = UserDef.SelectedRows(0)
                Dim iNewIndex = SelectedRow.Index
                Dim iRow As DataGridViewRow
                ' Rows at index 0 and 1 return here, before the button locking below takes place.
                If iNewIndex <= 1 Then
                    Exit Sub
                End If
                UserDef.Rows.Insert(iNewIndex - 1, 1)
                iRow = SelectedRow
                UserDef.Rows(iNewIndex - 1).Cells(0).Value = SelectedRow.Cells(0).Value
                UserDef.Rows(iNewIndex - 1).Cells(1).Value = SelectedRow.Cells(1).Value
                UserDef.Rows(iNewIndex - 1).Cells(2).Value = SelectedRow.Cells(2).Value
                UserDef.Rows(iNewIndex - 1).Cells(3).Value = SelectedRow.Cells(3).Value
                ' The key, default and required columns move with the field as well.
                UserDef.Rows(iNewIndex - 1).Cells(4).Value = SelectedRow.Cells(4).Value
                UserDef.Rows(iNewIndex - 1).Cells(5).Value = SelectedRow.Cells(5).Value
                UserDef.Rows(iNewIndex - 1).Cells(6).Value = SelectedRow.Cells(6).Value

                UserDef.Rows(iNewIndex - 1).Cells(0).Style.BackColor = Color.White
                UserDef.Rows(iNewIndex - 1).Cells(1).Style.BackColor = Color.White
                UserDef.Rows(iNewIndex - 1).Cells(2).Style.BackColor = Color.White
                UserDef.Rows(iNewIndex - 1).Cells(3).Style.BackColor = Color.White

                ' Colour follows the type in column 2: group rows are green, all others white, and
                ' only columns 0 to 3 are shaded.
                If iRow.Cells(2).Value.ToString.ToLower = "group" Then
                    UserDef.Rows(iNewIndex - 1).Cells(0).Style.BackColor = Color.LightGreen
                    UserDef.Rows(iNewIndex - 1).Cells(1).Style.BackColor = Color.LightGreen
                    UserDef.Rows(iNewIndex - 1).Cells(2).Style.BackColor = Color.LightGreen
                    UserDef.Rows(iNewIndex - 1).Cells(3).Style.BackColor = Color.LightGreen
                End If

                iRow = Nothing
                UserDef.Rows.RemoveAt(iNewIndex + 1)
                UserDef.Rows(iNewIndex - 1).Selected = True
                ' Setting CurrentCell keeps the grid's focus on the moved row at its new position.
                UserDef.CurrentCell = UserDef.Rows(iNewIndex - 1).Cells(0)

            End If
            butAdd.Enabled = False
            butDelete.Enabled = False
            butCopy.Enabled = False
            lsvForms.Enabled = False

            butCancel.Enabled = True
        Catch ex As Exception

        End Try

    End Sub
#End Region

#Region "ADD Fields to Form"

    ''' <summary>
    ''' Imports columns from an MDB file. The user picks a file, then a table whose name is taken
    ''' from column index 2 of each row GetListofMDBTables returns, then columns. Each selected
    ''' column not already in the grid is appended as a text field whose prompt equals its name.
    ''' </summary>
    Private Sub MDBSourceToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles MDBSourceToolStripMenuItem.Click
        Try
            Dim ofd As New System.Windows.Forms.OpenFileDialog()
            ofd.Filter = "MDB files (*.mdb)|*.mdb"
            ofd.FilterIndex = 1
            ofd.Title = "Pick Source File"
            ofd.Multiselect = False
            Dim sTable As String
            Dim sName As String
            sTable = ""
            sName = ""
            Dim myDS As DataSet
            If ofd.ShowDialog() <> Windows.Forms.DialogResult.Cancel Then
                sName = ofd.FileName
                Dim myT As DataTable
                myT = GetListofMDBTables(ofd.FileName)
                Dim frm As New frmPickTable
                If Not myT Is Nothing Then
                    For Each x In myT.Rows
                        frm.ListBox1.Items.Add(x(2).ToString)
                    Next
                End If
                frm.ShowDialog()
                If frm.Cancel = False Then
                    sTable = frm.ListBox1.SelectedItem
                End If
                frm.Dispose()
                frm = Nothing

                If sTable <> "" Then
                    frm = New frmPickTable
                    frm.Text = "Select Columns..."
                    frm.ListBox1.SelectionMode = SelectionMode.MultiSimple
                    ' The table name is bracket-quoted with any "]" doubled, so names containing
                    ' spaces or brackets still form a valid query.
                    myDS = modGetOdbcDataSetSchema(sName, "select * from [" & sTable.Replace("]", "]]") & "]", sTable, "")
                    If myDS Is Nothing = False Then
                        myT = myDS.Tables(0)
                        For Each myR As DataColumn In myT.Columns
                            frm.ListBox1.Items.Add(myR.Caption)
                        Next
                        frm.ShowDialog()
                        If frm.Cancel = False Then
                            Dim myC As DataGridViewRow

                            For Each myO As String In frm.ListBox1.SelectedItems
                                ' CheckUserFieldExists keeps a column whose name already appears
                                ' in the grid from being added a second time.
                                If CheckUserFieldExists(myO) = False Then
                                    myC = UserDef.Rows(UserDef.Rows.Add())
                                    myC.Cells(0).Style.BackColor = Color.White
                                    myC.Cells(1).Style.BackColor = Color.White
                                    myC.Cells(2).Style.BackColor = Color.White
                                    myC.Cells(3).Style.BackColor = Color.White

                                    myC.Cells(0).Value = myO
                                    myC.Cells(1).Value = myO
                                    myC.Cells(2).Value = "text"
                                    myC.Cells(3).Value = ""
                                End If
                            Next
                        End If
                    End If 'If myDS Is Nothing = False 
                    frm.Dispose()
                    frm = Nothing
                End If

            End If


            ofd.Dispose()
            ofd = Nothing
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Imports columns from a CSV file. The file name returned by GetFileName serves as the table
    ''' name, and the file path is passed where the MDB handler passes the database. Column picking
    ''' and row creation then follow the MDB handler.
    ''' </summary>
    Private Sub CSVSourceToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles CSVSourceToolStripMenuItem.Click
        Try
            Dim ofd As New System.Windows.Forms.OpenFileDialog()
            ofd.Filter = "CSV files (*.csv)|*.csv"
            ofd.FilterIndex = 1
            ofd.Title = "Pick Source File"
            ofd.Multiselect = False
            Dim sTable As String
            Dim sName As String
            Dim sFullName As String
            Dim sExtension As String
            sTable = ""
            sName = ""
            Dim myDS As DataSet
            If ofd.ShowDialog() <> Windows.Forms.DialogResult.Cancel Then
                sName = ofd.FileName
                GetFileName(sName, sFullName, sExtension)
                sTable = sFullName
                If sTable <> "" Then
                    Dim frm As New frmPickTable
                    frm.Text = "Select Columns..."
                    frm.ListBox1.SelectionMode = SelectionMode.MultiSimple
                    myDS = modGetOdbcDataSet(sName, "select * from [" & sTable & "]", sTable, "")
                    If Not myDS Is Nothing Then
                        Dim myT As DataTable = myDS.Tables(0)
                        For Each myR As DataColumn In myT.Columns
                            frm.ListBox1.Items.Add(myR.Caption)
                        Next
                        frm.ShowDialog()
                        If frm.Cancel = False Then
                            Dim myC As DataGridViewRow

                            For Each myO As String In frm.ListBox1.SelectedItems
                                If CheckUserFieldExists(myO) = False Then
                                    myC = UserDef.Rows(UserDef.Rows.Add())
                                    myC.Cells(0).Style.BackColor = Color.White
                                    myC.Cells(1).Style.BackColor = Color.White
                                    myC.Cells(2).Style.BackColor = Color.White
                                    myC.Cells(3).Style.BackColor = Color.White

                                    myC.Cells(0).Value = myO
                                    myC.Cells(1).Value = myO
                                    myC.Cells(2).Value = "text"
                                    myC.Cells(3).Value = ""
                                End If
                            Next
                        End If
                    End If

                    frm.Dispose()
                    frm = Nothing
                End If

            End If

            ofd.Dispose()
            ofd = Nothing
        Catch ex As Exception

        End Try

    End Sub


#End Region

#Region "ADD Workflow"

    ''' <summary>
    ''' Either creates a blank workflow under a name the user enters, or imports the chosen XML
    ''' template using the importer that matches its version.
    ''' </summary>
    Private Sub butAddWF_Click(sender As System.Object, e As System.EventArgs) Handles butAddWF.Click
        Dim frm As New frmSelectWorkflow
        frm.LoadWorkFlows()
        frm.ShowDialog()
        If frm.Cancel = False Then
            If frm.TreeView1.SelectedNode.Name = "blank" Then
                ' The first value computed is horizontal and is passed as InputBox's X position,
                ' so the prompt opens 100 pixels right of and 50 below the button's form-relative
                ' spot.
                Dim newY As Integer = Me.Left + butAddWF.Left + 100
                Dim newX As Integer = Me.Top + butAddWF.Top + 50
                Dim sName As String = InputBox("Enter Workflow Name:", "GeoSync Go Workflows", "", newY, newX)
                'Check for existing name and make a new name
                If sName <> "" Then
                    Dim WFS As New clsWorkFlows
                    If WFS.WorkflowExists(m_ODBC.CS, sName) Then
                        Dim idx As Integer
                        Dim sBase As String = sName
                        ' A taken name gets the first free numeric suffix from 1 to 999. For
                        ' example, if "Insp" and "Insp1" exist, the workflow is named "Insp2".
                        For idx = 1 To 999
                            sName = sBase + idx.ToString
                            If WFS.WorkflowExists(m_ODBC.CS, sName) = False Then Exit For
                        Next
                    End If
                    ' The workflow is registered in the workflow table before its tables are
                    ' created, using the type chosen in the dialog.
                    WFS.UpdateWFTable(GetConnectionString(m_ODBC.CS), sName, "", sName, "", frm.cboWfType.Text, False)
                    WFS.CreateWorkFlow(GetConnectionString(m_ODBC.CS), sName, frm.cboWfType.Text)
                    WFS = Nothing
                    Try
                        ' After creation the connection is set to a fixed DSN and the workflow
                        ' list reloaded into m_WFDs. If the query returns nothing or throws, both
                        ' connection strings are cleared.
                        m_ODBC.DSN = "DSN=GsGoCMCloud;UID=;PWD=;"
                        m_ODBC.CS = "DSN=GsGoCMCloud;UID=;PWD=;"
                        Dim dsS As DataSet = modGetOdbcDataSet(m_ODBC.CS, "Select * from GsWorkflows", "WF", "")
                        If dsS Is Nothing Then
                            m_ODBC.DSN = ""
                            m_ODBC.CS = ""
                        Else
                            m_WFDs = dsS
                        End If


                    Catch ex As Exception
                        m_ODBC.DSN = ""
                        m_ODBC.CS = ""
                    End Try

                    FillWorkflows()

                End If 'sName <> ""

            Else
                '
                Dim XMLFileName As String = ""
                ' The INI key is the node name lowercased without ".xml"; a version of "2" selects
                ' the newer importer.
                XMLFileName = frm.TreeView1.SelectedNode.Name.ToLower.Replace(".xml", "")
                Try
                If ReadINI(XMLFileName, "[WFVERSION]") = "2" Then
                    AddWorkflowTemplateXML2(frm.TreeView1.SelectedNode.Name)
                Else
                    'This is the OLD V1 Format 
                    AddWorkflowTemplateXML(frm.TreeView1.SelectedNode.Name)
                End If
                Catch ex As Exception
                    ' Import failures are reported, and the workflow list is refreshed either way.
                    ShowMessageGo(False, "Template import failed: " & ex.Message)
                End Try
                FillWorkflows()

            End If
            ' The dialog is disposed on both the confirm and cancel paths.
            frm.Dispose()
            frm = Nothing
        Else
            frm.Dispose()
            frm = Nothing
        End If

    End Sub

#End Region

    ''' <summary>
    ''' After confirmation, drops the selected workflow using the ID in txtWFTable.Tag, or -1 when
    ''' it has none. For every form in lsvForms, it removes that form's assignments in g_GoProject
    ''' and then the form record. Exceptions are discarded without a message.
    ''' </summary>
    Private Sub butDeleteWF_Click(sender As System.Object, e As System.EventArgs) Handles butDeleteWF.Click


        Try



            If ListView1.SelectedItems.Count = 0 Then
            Else
                If ShowMessageGo(True, "Are you sure you want to delete this workflow?  All data will be lost.") = True Then
                    lsvFeature.Items.Clear()
                    lsvInsp.Items.Clear()

                    Dim strTable As String = ListView1.SelectedItems(0).Text


                    Dim WFS As New clsWorkFlows
                    Dim myID As Integer
                    If txtWFTable.Tag Is Nothing Then
                        myID = -1
                    Else
                        myID = txtWFTable.Tag
                    End If

                    WFS.DeleteWF(GetConnectionString(m_ODBC.CS), strTable, myID)

                    ' lsvForms holds the forms GetForms loaded for the workflow in txtWFTable.
                    For Each item As ListViewItem In lsvForms.Items
                        Dim GFormEntity As GeoSyncGo.GoFormEntity = item.Tag
                        Dim PFormEntities As List(Of GeoSyncGo.GoPFormEntity) = g_Blob.QueryGoPForms(g_GoProject.GoProjectID)
                        For Each PFormEntity As GeoSyncGo.GoPFormEntity In PFormEntities
                            If PFormEntity.FormID.ToLower = GFormEntity.FormID.ToLower Then
                                g_Blob.DeleteGoPForm(PFormEntity)
                            End If
                        Next
                        g_Blob.DeleteGoForm(GFormEntity)
                    Next

                    FillWorkflows()

                End If
            End If
        Catch ex As Exception

        End Try


    End Sub

End Class
