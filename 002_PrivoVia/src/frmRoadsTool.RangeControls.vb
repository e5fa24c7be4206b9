' Handlers for a form's range and ordering controls keep several displayed values consistent. The
' apply buttons copy calculated ends into txtLT and txtRT, and the TextChanged handlers of those
' boxes then recompute each side's per-unit value from TxtLength. The up and down tools reorder
' the selected ListView2 entry and call UpdateRangeStatus after each real move. The update tool
' passes the selected ListView1 entry's Tag to UpdateAttributes.
Partial Public Class frmRoadsTool
    Inherits System.Windows.Forms.Form

    Private Sub tlFlagReview_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tlFlagReview.CheckedChanged
        'show text only if none is checked, otherwise show image and text.
        Dim count As Integer = 0
        For Each menuItem As ToolStripMenuItem In tlOptions.DropDownItems
            ' count is only a flag: it becomes 1 at the first checked item and never goes back to
            ' 0.
            If menuItem.Checked Then count = 1
        Next
        If count = 0 Then
            tlOptions.DisplayStyle = ToolStripItemDisplayStyle.Text
        Else
            tlOptions.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
        End If
    End Sub


    Private Sub butApplyLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butApplyLeft.Click
        ' Setting txtLT.Text raises txtLT_TextChanged, so the left per-unit value is recomputed
        ' from the applied number.
        txtLT.Text = txtCalcLT.Text
    End Sub

    Private Sub butApplyRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butApplyRight.Click
        ' Setting txtRT.Text raises txtRT_TextChanged, which recomputes txtRUnit.
        txtRT.Text = txtCalcRT.Text
    End Sub


    Private Sub tlDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlDown.Click
        Dim itm As ListViewItem
        Dim Ind As Integer
        If ListView2.SelectedItems.Count > 0 Then

            itm = ListView2.SelectedItems(0)
            Ind = itm.Index

            ' The last item cannot move down. Ind holds the old index because the item's own Index
            ' changes once it is removed.
            If itm.Index < ListView2.Items.Count - 1 Then
                ListView2.Items.Remove(itm)
                ' Reinserting at Ind + 1 swaps the item with its lower neighbour, so index 2 of 5
                ' becomes 3. UpdateRangeStatus runs only when an item actually moved.
                ListView2.Items.Insert(Ind + 1, itm)
                UpdateRangeStatus()
            End If

        End If
    End Sub

    Private Sub tlUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlUp.Click
        Dim Ind As Integer = 0
        Dim itm As ListViewItem
        If ListView2.SelectedItems.Count > 0 Then


            itm = ListView2.SelectedItems(0)
            Ind = itm.Index

            ' The top item stays put, and an item at index 3 is reinserted at 2.
            If itm.Index > 0 Then
                ListView2.Items.Remove(itm)
                ListView2.Items.Insert(Ind - 1, itm)
                UpdateRangeStatus()
            End If
        End If
    End Sub

    Private Sub txtLT_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLT.TextChanged
        Dim total As Integer
        txtLUnit.Text = ""
        ' Val gives 0 for text with no leading number. CInt rounds the difference, so a range of
        ' 100.4 to 150 counts as 50.
        total = CInt(Val(txtLT.Text) - Val(txtLF.Text))
        If total > 0 Then
            Dim len As Double = Val(TxtLength.Text)
            If len > 0 Then
                ' With length 500 and range 100 to 150, 500 / 50 shows 10.00. A zero or negative range or
                ' a length of zero or less leaves this blank.
                txtLUnit.Text = Format(len / total, "0.00")
            End If
        End If
    End Sub

    Private Sub txtRT_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRT.TextChanged
        Dim total As Integer
        txtRUnit.Text = ""
        ' With length 300 and range 10 to 70, this shows 5.00.
        total = CInt(Val(txtRT.Text) - Val(txtRF.Text))
        If total > 0 Then
            Dim len As Double = Val(TxtLength.Text)
            If len > 0 Then
                txtRUnit.Text = Format(len / total, "0.00")
            End If
        End If
    End Sub

    Private Sub tlStripUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlStripUpdate.Click
        Try
            If ListView1.SelectedItems.Count > 0 Then
                ' Any exception from the Tag conversion or the update is caught and shown
                ' in a message.
                UpdateAttributes(CInt(ListView1.SelectedItems(0).Tag))
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub butUpdateName_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles butUpdateName.LostFocus
        txtSTRDIR.Focus()
    End Sub

    Private Sub butUpdateRange_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles butUpdateRange.LostFocus
        txtLF.Focus()
    End Sub


End Class
