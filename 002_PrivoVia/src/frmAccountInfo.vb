Option Strict On
Public Class frmAccountInfo
    Dim m_DSDevices As DataSet = Nothing

    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Copies the first row of the first table of g_DSAccount into the form's controls. Any
    ''' failure, such as an empty table, is shown in a message box, and controls filled before the
    ''' failure keep their new text. Country, county and state are filled twice, and the later pass
    ''' decides the result, so a null column ends up showing "Not Set" rather than an empty box.
    ''' </summary>
    Friend Sub FillInfo()
        Try
            ' The comparison ignores case and surrounding spaces. Button3 is only ever made
            ' visible here and never hidden, so it stays visible after a reload.
            If g_GoPlan.ToLower.Trim = "master" Then
                Button3.Visible = True
            End If
            Dim sWebid As String = ""

            Dim dr As DataRow = g_DSAccount.Tables(0).Rows(0)
            If Not IsDBNull(dr.Item("description")) Then
                txtDescription.Text = CStr(dr.Item("description"))
            Else
                txtDescription.Text = ""
            End If
            If Not IsDBNull(dr.Item("keyword")) Then
                txtKeyWord.Text = CStr(dr.Item("keyword"))
            Else
                txtKeyWord.Text = ""
            End If


            If Not IsDBNull(dr.Item("country")) Then
                cboCountry.Text = CStr(dr.Item("country"))
            Else
                cboCountry.Text = ""
            End If

            If Not IsDBNull(dr.Item("county")) Then
                cboCounty.Text = CStr(dr.Item("county"))
            Else
                cboCounty.Text = ""
            End If

            If Not IsDBNull(dr.Item("state")) Then
                cboState.Text = CStr(dr.Item("state"))
            Else
                cboState.Text = ""
            End If

            ' A null webid shows "NA". Button1_Click treats "NA" as a marker so that the text is
            ' not written into a column that is still null.
            If Not IsDBNull(dr.Item("webid")) Then
                txtIxtaVikID.Text = CStr(dr.Item("webid"))
            Else
                txtIxtaVikID.Text = "NA"
            End If
            ' Plan type is shown only and Button1_Click never writes it back.
            If Not IsDBNull(dr.Item("goplan")) Then
                txtPlanType.Text = CStr(dr.Item("goplan"))
            Else
                txtPlanType.Text = "Not Set"
            End If
            If Not IsDBNull(dr.Item("goaccount")) Then txtWebid.Text = CStr(dr.Item("goaccount"))
            ' This pass replaces the empty text set above for null columns with "Not Set".
            ' Button1_Click checks for that same text when saving.
            If Not IsDBNull(dr.Item("country")) Then
                cboCountry.Text = CStr(dr.Item("country"))
            Else
                cboCountry.Text = "Not Set"
            End If
            If Not IsDBNull(dr.Item("county")) Then
                cboCounty.Text = CStr(dr.Item("county"))
            Else
                cboCounty.Text = "Not Set"
            End If
            If Not IsDBNull(dr.Item("state")) Then
                cboState.Text = CStr(dr.Item("state"))
            Else
                cboState.Text = "Not Set"
            End If
            If Not IsDBNull(dr.Item("organization")) Then
                txtOrganization.Text = CStr(dr.Item("organization"))
            Else
                txtOrganization.Text = "Not Set"
            End If


            ' Whatever goaccount holds is shown in txtWebid, which Button1_Click does not save.
            If Not IsDBNull(dr.Item("goaccount")) Then
                txtWebid.Text = CStr(dr.Item("goaccount"))
            Else

                txtWebid.Text = "NA"

            End If

        Catch ex As Exception
            MsgBox("Error: " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Reloads the controls from the in-memory row, so unsaved edits are lost.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        FillInfo()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            ' The text is written back as shown, so a "Not Set" organization left from FillInfo is
            ' stored as a real value.
            g_DSAccount.Tables(0).Rows(0)("organization") = txtOrganization.Text
            ' A field is skipped only when the box still shows "Not Set" and the column is null.
            ' For example, a null country showing "Not Set" stays null. A country holding a value
            ' whose box is changed to "Not Set" is stored as "Not Set".
            If Not (cboCountry.Text = "Not Set" AndAlso IsDBNull(g_DSAccount.Tables(0).Rows(0)("country"))) Then g_DSAccount.Tables(0).Rows(0)("country") = cboCountry.Text
            If Not (cboState.Text = "Not Set" AndAlso IsDBNull(g_DSAccount.Tables(0).Rows(0)("state"))) Then g_DSAccount.Tables(0).Rows(0)("state") = cboState.Text
            If Not (cboCounty.Text = "Not Set" AndAlso IsDBNull(g_DSAccount.Tables(0).Rows(0)("county"))) Then g_DSAccount.Tables(0).Rows(0)("county") = cboCounty.Text
            g_DSAccount.Tables(0).Rows(0)("lastupdated") = Date.Now
            If Not (txtIxtaVikID.Text = "NA" AndAlso IsDBNull(g_DSAccount.Tables(0).Rows(0)("webid"))) Then g_DSAccount.Tables(0).Rows(0)("webid") = txtIxtaVikID.Text
            ' The password column is set to a fixed string on every save, whatever the form shows.
            g_DSAccount.Tables(0).Rows(0)("password") = "PASSWORD_PLACEHOLDER"
            g_DSAccount.Tables(0).Rows(0)("keyword") = txtKeyWord.Text
            g_DSAccount.Tables(0).Rows(0)("description") = txtDescription.Text
            ' The row's modified state is cleared before the dataset is sent, so the new values
            ' stay in memory even if the update below fails.
            g_DSAccount.AcceptChanges()
            ' UpdateGoAccount reports success as a Boolean, and the reason for a failure comes
            ' from GetLastErrorMessage.
            If g_Web.UpdateGoAccount(g_DSAccount, "SERVICE_KEY_PLACEHOLDER") Then
                MsgBox("Updated")
            Else
                MsgBox("Failed: " & g_Web.GetLastErrorMessage)
            End If

        Catch ex As Exception
            MsgBox("Error: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Opens frmAddAccount modally and disposes it once it closes.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim f As New frmAddAccount
        f.ShowDialog()
        f.Dispose()
        f = Nothing
    End Sub


    Private Sub tlGetMessages_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlGetMessages.Click
    End Sub

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' The "*" in "**Empty" marks each row as free for GetCheckMessagesToolStripMenuItem_Click to
    ''' fill.
    ''' </summary>
    Private Sub tlClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlClearAll.Click
        For Each r As DataGridViewRow In DataGridView1.Rows
            r.Cells(1).Value = "**Empty"
            r.Cells(2).Value = ""
        Next
    End Sub

    ''' <summary>
    ''' Assigns checked list items to free grid rows in order. A row is free when column 1 is
    ''' Nothing, empty, or contains "*". Each free row takes the first item still checked, which is
    ''' then unchecked so it is used once. For example, rows "**Empty", "x" and Nothing with three
    ''' checked items give the first and third rows the first two items, and the third item stays
    ''' checked. Each checked item needs a second subitem.
    ''' </summary>
    Private Sub GetCheckMessagesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GetCheckMessagesToolStripMenuItem.Click
        Dim isFree As Boolean = False
        For Each r As DataGridViewRow In DataGridView1.Rows
            isFree = False
            If r.Cells(1).Value Is Nothing Then
                isFree = True
            Else
                If r.Cells(1).Value.ToString.Contains("*") Then
                    isFree = True
                End If
                If r.Cells(1).Value.ToString = "" Then
                    isFree = True
                End If
            End If
            If isFree = True Then
                For Each li As ListViewItem In ListView1.Items
                    If li.Checked Then
                        r.Cells(1).Value = li.Text
                        r.Cells(2).Value = li.SubItems(1).Text
                        li.Checked = False
                        Exit For
                    End If
                Next
            End If
        Next

    End Sub

End Class
