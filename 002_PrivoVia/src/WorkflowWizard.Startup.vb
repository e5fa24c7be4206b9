' Startup and form-removal logic for the workflow wizard. The constructor loads projects, adjusts
' controls for the current project and tries to read the workflow table over a fixed ODBC DSN,
' blanking the connection strings if that read fails. SetODBC swaps in a caller's connection,
' refreshes workflows and checks rights, enabling the add and delete buttons only for an owner.
' Removing a form deletes its project links for the selected workflow, blanks and saves the form,
' then drops it from the list.
#Region " Imports "

Imports System.ComponentModel
Imports System.Math
Imports System.Web

Imports IxtaVik.GeoLib
Imports System.Data.Sql
Imports System.Data.SqlClient


Imports PrivoVia.GeoSyncGo.Workflow
Imports PrivoVia.GeoSyncGo


#End Region

Partial Public Class WorkflowWizard
    Inherits System.Windows.Forms.Form

#Region " Controls "

#End Region

#Region " Module Level Variables "

    Dim m_UpdateFlg As Boolean = False
    Private WithEvents FixedDef As DataGridView
    Private WithEvents m_Report As New frmReport

    Dim m_FieldList As String = ""

    Dim flgNoSave As Boolean = False
    Private flgLoading As Boolean = False

    Dim m_CheckCount As Integer = 0

    ''' <summary>
    ''' Gates the workflow and column add and delete buttons in SetODBC.
    ''' </summary>
    Dim m_IsOwner As Boolean = False

#End Region

#Region " New Initialize "


    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        m_Projects = g_Blob.QueryGoProjects(True)

        llExportTemplate.Visible = True


        ' Saving forms needs a current project with an ID, so a missing project or a Nothing ID
        ' leaves the drop-down disabled.
        If g_GoProject Is Nothing Then
            dropSaveForms.Enabled = False
        Else
            If g_GoProject.GoProjectID Is Nothing Then
                dropSaveForms.Enabled = False
            End If

            ' This comparison is case-sensitive, while the one further down lowercases IxtaVikType
            ' first.
            If g_GoProject.IxtaVikType = "em" Then
                RadioButton1.Visible = True
                RadioButton2.Visible = True
                RadioButton3.Visible = True
            End If

        End If

        Try
            m_ODBC.DSN = "DSN=GsGoCMCloud;UID=;PWD=;"
            m_ODBC.CS = "DSN=GsGoCMCloud;UID=;PWD=;"

            Dim wfds As DataSet = modGetOdbcDataSet(m_ODBC.CS, "Select * from GsWorkflows", "WF", "")

            ' Empty DSN and CS strings mark that no workflow connection is available; the Catch
            ' branch sets the same state on any error.
            If wfds Is Nothing Then
                m_ODBC.DSN = ""
                m_ODBC.CS = ""
            Else

                m_WFDs = wfds

                If g_GoProject IsNot Nothing AndAlso g_GoProject.IxtaVikType.ToLower = "em" Then

                End If
            End If

        Catch ex As Exception

            m_ODBC.DSN = ""
            m_ODBC.CS = ""

        End Try

    End Sub

    ''' <summary>
    ''' The connection is stored before FillWorkflows and TestUserRights run, and button states are
    ''' set only after rights are tested.
    ''' </summary>
    Friend Sub SetODBC(ByVal argODBC As modGeoSyncGo.ODBCConnection)

        m_ODBC = argODBC

        FillWorkflows()

        TestUserRights()

        butAddWF.Enabled = m_IsOwner
        butDeleteWF.Enabled = m_IsOwner

        butAddColumn.Enabled = m_IsOwner
        butDeleteColumn.Enabled = m_IsOwner

    End Sub

#End Region

#Region " Purge List "

    Private Sub AddtoPurgeList(ByVal argNode As TreeNode)

    End Sub


#End Region


#Region " Remove Form "

    Private Sub butDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butDelete.Click
        Try
            If Not m_ActiveItem Is Nothing Then

                Dim gofe As GoFormEntity = m_ActiveItem.Tag

                ShowWaitCursor(True)

                ' Must run before m_ActiveItem is cleared because it reads the form from that
                ' item's Tag; an exception here skips the save and ends in the message box.
                ClearActivePForm()

                Try
                    ' Blanking both fields detaches the form from its workflow. If the update
                    ' throws, the item stays in the list.
                    gofe.WorkflowID = ""
                    gofe.OfficeProcess = ""


                    g_Blob.UpdateGoForm(gofe)

                Catch delEx As Exception
                    Throw
                End Try

                ' Reached only after the update succeeds; an empty list then resets the display.
                lsvForms.Items.Remove(m_ActiveItem)
                lsvForms.Tag = Nothing
                m_ActiveItem = Nothing

                If lsvForms.Items.Count = 0 Then
                    ClearDisplay()
                End If

            End If

            ShowWaitCursor(False)
        Catch ex As Exception
            ShowWaitCursor(False)
            MessageBox.Show(ex.Message)
        End Try


    End Sub

    ''' <summary>
    ''' Visits every project in ListView2, checked or not, deleting at most one link each: the first
    ''' whose FormID matches ignoring case and whose WorkflowID equals cboWFID.Text exactly. For
    ''' example, form "Abc" matches link "abc" only when both carry workflow "WF1".
    ''' </summary>
    Private Sub ClearActivePForm()

        Try
            Dim goform As GoFormEntity = Nothing
            Dim pform As GoPFormEntity

            goform = m_ActiveItem.Tag

            Dim updateFlg As Boolean = False

            For Each li As ListViewItem In ListView2.Items

                Dim p As GoProjectEntity = li.Tag
                Dim lp As List(Of GoPFormEntity) = g_Blob.QueryGoPForms(p.GoProjectID)

                For Each pform In lp
                    If pform.FormID.ToLower = goform.FormID.ToLower Then
                        If pform.WorkflowID = cboWFID.Text Then
                            g_Blob.DeleteGoPForm(pform)

                            ' Leaves only the inner loop, so the remaining projects are still
                            ' visited and unchecked.
                            Exit For
                        End If
                    End If

                Next
                li.Checked = False

            Next
        Catch ex As Exception
            Throw
        End Try

    End Sub

#End Region

End Class
