''' <summary>
''' Converts coordinates typed in three formats (decimal degrees, degrees and minutes, or degrees,
''' minutes and seconds) into signed decimal degrees and asks the shared map form g_MapForm to zoom
''' to that longitude and latitude. Each button handler reads only its own text boxes, so the
''' handlers share no state.
''' </summary>
Public Class frmFindXY

    Private Sub butFindDD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butFindDD.Click
        Dim dLng As Double
        Dim dLat As Double

        ' Val reads the leading number and gives 0 for blank or non-numeric text, so empty boxes
        ' zoom to 0.
        dLng = Val(txtDDLng.Text)
        dLat = Val(txtDDLat.Text)

        g_MapForm.ZoomtoXY(dLng, dLat)

    End Sub

    Private Sub butFindDM_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butFindDM.Click
        Dim dLng As Double
        Dim dLat As Double
        '
        'prep for the west, south
        Dim bWest As Boolean = False
        ' The sign is also taken from the text because Val gives 0 for "-0", which would lose the
        ' west sign. For example, "-0" and 30 minutes gives -0.5.
        If Val(txtLngDM1.Text) < 0 OrElse txtLngDM1.Text.Trim().StartsWith("-") Then bWest = True
        Dim bSouth As Boolean = False
        If Val(txtLatDM1.Text) < 0 OrElse txtLatDM1.Text.Trim().StartsWith("-") Then bSouth = True
        '
        dLng = Val(txtLngDM2.Text)
        dLat = Val(txtLatDM2.Text)

        ' A value of 60 or more returns silently without zooming. Negative minutes are not caught
        ' here.
        If dLng >= 60 Or dLat >= 60 Then
            Exit Sub
        End If

        ' The absolute value of the degrees is used, and the sign is reapplied afterwards. For
        ' example, -75 degrees and 30 minutes gives 75.5, which becomes -75.5.
        dLng = Math.Abs(Val(txtLngDM1.Text)) + (dLng / 60)
        dLat = Math.Abs(Val(txtLatDM1.Text)) + (dLat / 60)
        '
        If bWest = True Then dLng = dLng * -1
        If bSouth = True Then dLat = dLat * -1
        '
        g_MapForm.ZoomtoXY(dLng, dLat)
    End Sub

    Private Sub butFindDMS_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butFindDMS.Click
        Dim dLng As Double
        Dim dLat As Double
        '
        'prep for the west, south
        Dim bWest As Boolean = False
        If Val(txtLngDMS1.Text) < 0 OrElse txtLngDMS1.Text.Trim().StartsWith("-") Then bWest = True
        Dim bSouth As Boolean = False
        If Val(txtLatDMS1.Text) < 0 OrElse txtLatDMS1.Text.Trim().StartsWith("-") Then bSouth = True
        '
        dLng = Val(txtLngDMS3.Text)
        dLat = Val(txtLatDMS3.Text)
        '
        If dLng >= 60 Or dLat >= 60 Then
            Exit Sub
        End If
        '
        'minutes
        If Val(txtLngDMS2.Text) >= 60 Or Val(txtLatDMS2.Text) >= 60 Then
            Exit Sub
        End If
        '
        dLng = Val(txtLngDMS2.Text) + (dLng / 60)
        dLat = Val(txtLatDMS2.Text) + (dLat / 60)
        '
        'degrees
        dLng = Math.Abs(Val(txtLngDMS1.Text)) + (dLng / 60)
        dLat = Math.Abs(Val(txtLatDMS1.Text)) + (dLat / 60)
        '
        If bWest = True Then dLng = dLng * -1
        If bSouth = True Then dLat = dLat * -1
        '
        g_MapForm.ZoomtoXY(dLng, dLat)
    End Sub
End Class
