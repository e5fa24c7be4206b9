' Lists the signed-in user's forms from g_Blob in lsvForms, adds blank or imported forms to that
' store, and fills the user-defined field grid from the active form's stored definition. GetForms
' points UserDef and FixedDef at the two designer grids, so it has to run before LoadUserDef
' touches UserDef. Each list item holds its GoFormEntity in Tag, its FormID as Name and a Yes/No
' in-use subitem, and LoadUserDef reads the entity back from m_ActiveItem.Tag. Adding a form
' always creates the record, reads it back, fills its fields, saves it and reads it again before
' listing it.
Option Explicit On
Imports System
Imports System.IO
Imports System.Data.SqlClient

Imports PrivoVia.GeoSyncGo
Partial Public Class frmManageForms
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Aliases for DataGridView1 and DataGridView2, assigned in GetForms; they stay Nothing until
    ''' GetForms has run.
    ''' </summary>
    Private WithEvents UserDef As System.Windows.Forms.DataGridView
    Private WithEvents FixedDef As System.Windows.Forms.DataGridView


#Region "Forms"

    ''' <summary>
    ''' Turns on quick-form mode through m_QuickForm and renames the window caption to match.
    ''' </summary>
    Friend Sub SetQuickForm()
        m_QuickForm = True
        Me.Text = "Quick Forms"

    End Sub

    ''' <summary>
    ''' Rebuilds the form list from scratch, dropping any selection held in the list Tag. Any
    ''' exception is shown in a message box and leaves the list only partly filled.
    ''' </summary>
    Friend Sub GetForms()
        Try
            UserDef = DataGridView1
            FixedDef = DataGridView2
            ClearDisplay()
            Me.lsvForms.Items.Clear()
            Me.lsvForms.Tag = Nothing
            lsvForms.FullRowSelect = True

            Dim arrForms As List(Of GoFormEntity)
            arrForms = g_Blob.QueryGoForms(g_Blob.GoUser.WebID)
            For Each itm In arrForms
                Dim Item = Me.lsvForms.Items.Add(itm.FormName)
                Item.ImageKey = "bluearrow"
                Item.Tag = itm
                Item.Name = itm.FormID
                ' Only NotInUse shows "No"; every other InUse value counts as in use and gets a
                ' green row.
                If itm.InUse = GeoSyncGo.InUseTypes.NotInUse Then
                    Item.SubItems.Add("No")
                Else
                    Item.SubItems.Add("Yes")
                    Item.BackColor = Color.LightGreen
                End If

            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try


    End Sub

    Private Sub butRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butRefresh.Click
        ' Reloads the forms and the projects using them from the cloud; unsaved edits are dropped.
        m_ActiveItem = Nothing
        GetForms()
        GetProjects()
        butAdd.Enabled = True
        butDelete.Enabled = True
        butCopy.Enabled = True
        lsvForms.Enabled = True
        butCancel.Enabled = False
    End Sub

    ''' <summary>
    ''' Creates a blank form keyed by a fresh GUID. If AddGoForm returns False or the read-back is
    ''' Nothing, nothing is listed and no message appears.
    ''' </summary>
    Private Sub butAdd_Click(sender As System.Object, e As System.EventArgs) Handles butAdd.Click
        Try
            Dim guidform As String = Guid.NewGuid.ToString
            ShowWaitCursor(True)
            If g_Blob.AddGoForm(g_Blob.GoUser.WebID, guidform) Then
                Dim gform = g_Blob.QueryGoForm(g_Blob.GoUser.WebID, guidform)
                If Not gform Is Nothing Then
                    ' The name is built from the stored ID, so a new form reads as "NewForm-"
                    ' followed by its GUID.
                    gform.FormName = "NewForm-" & gform.FormID
                    ' An empty definition makes LoadUserDef seed a default Group1 row when this
                    ' form is opened.
                    gform.FormDefinition = ""
                    gform.InUse = GeoSyncGo.InUseTypes.NotInUse
                    If g_Blob.UpdateGoForm(gform) Then
                        ' Reads the record again after saving so the item's Tag holds the stored
                        ' copy and not the locally edited one.
                        gform = g_Blob.QueryGoForm(g_Blob.GoUser.WebID, guidform)
                        Dim Item = Me.lsvForms.Items.Add(gform.FormName)
                        Item.ImageKey = "bluearrow"
                        Item.Tag = gform
                        ' Keyed by FormID as GetForms keys its items; Copy and GetProjects look it up.
                        Item.Name = gform.FormID
                        Item.SubItems.Add("No")
                        Item.Selected = True
                    Else
                        MsgBox("Unable to complete process ")
                    End If
                End If
            End If
            ' The wait cursor is reset on both the normal and the exception path.
            ShowWaitCursor(False)
        Catch ex As Exception
            ShowWaitCursor(False)
            MsgBox(ex.Message)
        End Try

    End Sub


    ''' <summary>
    ''' Stores an imported form under argFrm's own ID instead of a new GUID, copying its name,
    ''' description and definition. It is always saved as not in use.
    ''' </summary>
    Private Sub AddExistingForm(ByVal argFrm As GoXMLHandler.objForm)
        Try
            Dim guidform As String = argFrm.ID
            ShowWaitCursor(True)
            If g_Blob.AddGoForm(g_Blob.GoUser.WebID, guidform) Then
                Dim gform = g_Blob.QueryGoForm(g_Blob.GoUser.WebID, guidform)
                If Not gform Is Nothing Then
                    gform.FormName = argFrm.Name
                    gform.FormDescription = argFrm.GoForm.FormDescription
                    gform.FormDefinition = argFrm.GoForm.FormDefinition
                    gform.InUse = GeoSyncGo.InUseTypes.NotInUse
                    If g_Blob.UpdateGoForm(gform) Then
                        gform = g_Blob.QueryGoForm(g_Blob.GoUser.WebID, guidform)
                        Dim Item = Me.lsvForms.Items.Add(gform.FormName)
                        Item.ImageKey = "bluearrow"
                        Item.Tag = gform
                        ' Keyed by FormID as GetForms keys its items; Copy and GetProjects look it up.
                        Item.Name = gform.FormID
                        Item.SubItems.Add("No")
                        Item.Selected = True
                    Else
                        MsgBox("Unable to complete process ")
                    End If
                End If
            End If
            ShowWaitCursor(False)
        Catch ex As Exception
            ShowWaitCursor(False)
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Does nothing when no item is active. Otherwise it reads FormDefinition as a DataSet and
    ''' copies the first four columns of the first table into the grid. Any exception is ignored,
    ''' which can leave the grid partly filled.
    ''' </summary>
    Private Sub LoadUserDef()
        Try

            Dim dsFormFields As DataSet = Nothing
            Dim sFormID As String = ""
            If Not m_ActiveItem Is Nothing Then
                UserDef.Rows.Clear()
                Dim gform As GoFormEntity = m_ActiveItem.Tag
                With gform
                    If Not gform.FormDefinition = "" Then
                        Dim xmlSR As New System.IO.StringReader(.FormDefinition)
                        dsFormFields = New DataSet()
                        dsFormFields.ReadXml(xmlSR)
                        For Each drRow As DataRow In dsFormFields.Tables(0).Rows
                            ' Header rows are never shown in this grid.
                            If Not drRow(2).ToString.ToLower = "header" Then
                                Dim gridRow As DataGridViewRow = Me.UserDef.Rows(Me.UserDef.Rows.Add())
                                gridRow.Cells(0).Value = drRow(0)
                                gridRow.Cells(1).Value = drRow(1)
                                gridRow.Cells(2).Value = drRow(2)
                                gridRow.Cells(3).Value = drRow(3)

                                If drRow(2).ToString.ToLower = "group" Then
                                    gridRow.Cells(0).Style.BackColor = Color.LightGreen
                                    gridRow.Cells(1).Style.BackColor = Color.LightGreen
                                    gridRow.Cells(2).Style.BackColor = Color.LightGreen
                                    gridRow.Cells(3).Style.BackColor = Color.LightGreen
                                Else
                                    If Not m_FieldList Is Nothing Then
                                        ' Wrapping the names in commas matches whole names only.
                                        ' For example, with m_FieldList "Depth,Width," the field
                                        ' "width" is found in ",depth,width,". The last name
                                        ' matches only if the list ends with a comma.
                                        If Not ("," & m_FieldList.ToLower).Contains("," & drRow(0).ToString.ToLower & ",") Then

                                            ' Only the name cell turns coral, marking a field that
                                            ' is not in m_FieldList.
                                            gridRow.Cells(0).Style.BackColor = Color.LightCoral
                                        End If
                                    Else
                                        ' With no field list, every non-group field is marked
                                        ' coral.
                                        gridRow.Cells(0).Style.BackColor = Color.LightCoral
                                    End If
                                End If
                            End If
                        Next
                    Else

                        ' A form with an empty definition starts with one group row, so the grid
                        ' always has a group for new fields.
                        If UserDef.Rows.Count = 0 Then
                            Dim gridRow As DataGridViewRow = Me.UserDef.Rows(Me.UserDef.Rows.Add())

                            gridRow.Cells(0).Value = "Group1"
                            gridRow.Cells(1).Value = "Group1"
                            gridRow.Cells(2).Value = "Group"
                            gridRow.Cells(3).Value = ""
                            gridRow.Cells(0).Style.BackColor = Color.LightGreen
                            gridRow.Cells(1).Style.BackColor = Color.LightGreen
                            gridRow.Cells(2).Style.BackColor = Color.LightGreen
                            gridRow.Cells(3).Style.BackColor = Color.LightGreen

                        End If

                    End If


                End With

            End If
        Catch ex As Exception
        End Try
    End Sub


#End Region


End Class
