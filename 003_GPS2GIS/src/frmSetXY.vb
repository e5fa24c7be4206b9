''' <summary>
''' Picks the X (longitude/easting) field in ComboBox1 and the Y (latitude/northing) field in
''' ComboBox2. The caller fills both lists ("None" first) and reads their Text afterwards, whether it
''' showed the dialog or called CheckforXYFields instead. Public, with Public controls, so 002 uses
''' the same dialog.
''' </summary>
Public Class frmSetXY

    ' Field names taken as X or Y when no choice is made, in order of preference (any case).
    Private Shared ReadOnly XNames() As String = {"x", "lon", "long", "longitude", "lng", "x1", "easting", "point_x"}
    Private Shared ReadOnly YNames() As String = {"y", "lat", "latitude", "y1", "northing", "point_y"}

    ''' <summary>
    ''' Without showing the dialog: where a list still stands on "None", selects the first field
    ''' named like a coordinate (XNames, YNames), else one whose name ends in "_x" or "_y" (as
    ''' ExportCSV names the coordinate columns). A choice already made is kept.
    ''' </summary>
    Public Sub CheckforXYFields()
        If ComboBox1.Text = "" OrElse ComboBox1.Text.ToLower = "none" Then PickField(ComboBox1, XNames, "_x")
        If ComboBox2.Text = "" OrElse ComboBox2.Text.ToLower = "none" Then PickField(ComboBox2, YNames, "_y")
    End Sub

    Private Sub PickField(ByVal argCombo As ComboBox, ByVal argNames() As String, ByVal argSuffix As String)
        For Each name As String In argNames
            For i As Integer = 0 To argCombo.Items.Count - 1
                If argCombo.Items(i).ToString.ToLower = name Then
                    argCombo.SelectedIndex = i
                    Exit Sub
                End If
            Next
        Next
        For i As Integer = 0 To argCombo.Items.Count - 1
            If argCombo.Items(i).ToString.ToLower.EndsWith(argSuffix) Then
                argCombo.SelectedIndex = i
                Exit Sub
            End If
        Next
    End Sub

    Private Sub butOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOK.Click
        Me.Close()
    End Sub

End Class
