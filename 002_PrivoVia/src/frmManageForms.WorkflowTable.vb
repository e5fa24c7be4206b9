' Lets the user pick fields from a comma-separated field list in a dialog. For each picked field
' not already present, it appends a row to the UserDef grid. GetODBCFieldOption's returned string
' decides whether that row is typed as List, Comment or Text. A nested Project class holds an ID,
' a description and a list of form entities.
Imports PrivoVia.modGeoSyncGo
Imports GsGoDashboard.IG

Partial Public Class frmManageForms

#Region "UDFs Editor"
#End Region

    Private Sub WorkflowTableToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles WorkflowTableToolStripMenuItem.Click
        Dim frm As New frmPickTable
        Dim DSN As String
        Dim TblName As String = ""
        Dim icmspecfields As String()
        Dim icmField As String
        Dim icmNotNull As Boolean, icmPrimaryKey As Boolean

        DSN = m_ODBC.CS

        ' Empty entries are skipped, so "a,,b," shows only "a" and "b" in the dialog.
        icmspecfields = m_FieldList.Split(",")
        For Each icmField In icmspecfields
            If icmField <> "" Then frm.ListBox1.Items.Add(icmField)
        Next
        ' MultiSimple lets several fields be toggled by single clicks, and each selected field
        ' gets its own row below.
        frm.ListBox1.SelectionMode = SelectionMode.MultiSimple
        frm.ShowDialog()
        ' Rows are only added when the dialog's Cancel flag is false.
        If Not frm.Cancel Then
            Dim newRow As DataGridViewRow
            Dim icmListField As String

            For Each icmListField In frm.ListBox1.SelectedItems
                'Does User Field Exist in the UserDefs Table?
                If Not CheckUserFieldExists(icmListField) Then
                    With UserDef

                        'Add row to UserDefs
                        newRow = UserDef.Rows(UserDef.Rows.Add())
                        ' Rows.Add returns the new row's index, which fetches the row so its four
                        ' cells can start white.
                        With newRow
                            'Background Colors
                            .Cells(0).Style.BackColor = Color.White
                            .Cells(1).Style.BackColor = Color.White
                            .Cells(2).Style.BackColor = Color.White
                            .Cells(3).Style.BackColor = Color.White
                        End With

                        'Get LookupList 
                        TblName = GetODBCFieldOption(DSN, icmListField, icmNotNull, icmPrimaryKey)
                        ' An empty result or one starting with "<" is not a table name. For
                        ' example, "Owners" becomes List with lookup "Owners", "<COMMENT>"
                        ' (matched case-insensitively) becomes Comment, and "<memo>" or "" becomes
                        ' Text.
                        If TblName.Length > 0 Then
                            If Not TblName.StartsWith("<") Then
                                'Set Field Type to List
                                'Set Lookup table name 
                                newRow.Cells(0).Value = icmListField
                                ' Columns 0 and 1 both get the field name, and column 3 holds a
                                ' lookup table only for List rows.
                                newRow.Cells(1).Value = icmListField
                                newRow.Cells(2).Value = "List"
                                newRow.Cells(3).Value = TblName
                            ElseIf TblName.ToLower = "<comment>" Then
                                newRow.Cells(0).Value = icmListField
                                newRow.Cells(1).Value = icmListField
                                newRow.Cells(2).Value = "Comment"
                                newRow.Cells(3).Value = ""
                            Else
                                newRow.Cells(0).Value = icmListField
                                newRow.Cells(1).Value = icmListField
                                newRow.Cells(2).Value = "Text"
                                newRow.Cells(3).Value = ""
                            End If
                        Else
                            newRow.Cells(0).Value = icmListField
                            newRow.Cells(1).Value = icmListField
                            newRow.Cells(2).Value = "Text"
                            newRow.Cells(3).Value = ""
                        End If

                    End With

                End If

            Next
        End If

        ' A form shown with ShowDialog is not disposed on close, so it is released here after its
        ' selections have been read.
        frm.Dispose()
        frm = Nothing
    End Sub

    Private Sub txtName_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtName.TextChanged

    End Sub

    Private Sub txtDesc_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtDesc.TextChanged

    End Sub

    ''' <summary>
    ''' Groups an ID and description with the form entities added to it.
    ''' </summary>
    Private Class Project
        Private m_Id As String = ""
        Private m_Desc As String = ""
        Private m_List As New List(Of GeoSyncGo.GoPFormEntity)
        Friend Property ID As String
            Get
                Return m_Id
            End Get
            Set(value As String)
                m_Id = value
            End Set
        End Property
        Friend Property Desc As String
            Get
                Return m_Desc
            End Get
            Set(value As String)
                m_Desc = value
            End Set
        End Property
        Friend Sub AddtoList(ByVal argForm As GeoSyncGo.GoPFormEntity)
            m_List.Add(argForm)
        End Sub
        ''' <summary>
        ''' Matches on FormID ignoring case and removes only the first match. Leaving right after
        ''' Remove stops the loop from continuing over the changed list, and nothing happens if no
        ''' entry matches.
        ''' </summary>
        Friend Sub RemovefromList(ByVal argform As GeoSyncGo.GoPFormEntity)
            For Each f As GeoSyncGo.GoPFormEntity In m_List
                If f.FormID.ToLower = argform.FormID.ToLower Then
                    m_List.Remove(f)
                    Exit Sub
                End If
            Next
        End Sub
        ''' <summary>
        ''' Returns the internal list itself, so changes made by the caller also change this
        ''' Project.
        ''' </summary>
        Friend Function GetList() As List(Of GeoSyncGo.GoPFormEntity)
            Return m_List
        End Function
    End Class
End Class
