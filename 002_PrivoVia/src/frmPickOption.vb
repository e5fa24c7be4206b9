''' <summary>
''' The tile option of frmTileBuilder: either one tile of the current view as a tile package, or
''' the area already selected on the map. The caller fills ComboBox1 with the view's tiles
''' ("Tile: (x,y)") and ComboBox2 with their zoom level, then reads RadioButton1, the picked index
''' and the package name (TextBox1). The picked tile is shown as the map's selected area, which is
''' the area frmTileBuilder fetches; the caller puts the old selection back when the option is
''' not taken.
''' </summary>
Public Class frmPickOption

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged, ComboBox2.TextChanged, RadioButton1.CheckedChanged
        ComboBox1.Enabled = RadioButton1.Checked
        TextBox1.Enabled = RadioButton1.Checked
        If Not RadioButton1.Checked Then Exit Sub
        ' "Tile: (1205,1539)" gives column 1205 and row 1539 of the 2^level tiles a side.
        Dim sXY() As String = ComboBox1.Text.Replace("Tile: (", "").Replace(")", "").Split(","c)
        If sXY.Length < 2 OrElse ComboBox2.Text = "" Then Exit Sub
        Dim n As Double = Math.Pow(2, CInt(Val(ComboBox2.Text)))
        Dim dWest As Double = Val(sXY(0)) / n * 360 - 180
        Dim dEast As Double = (Val(sXY(0)) + 1) / n * 360 - 180
        Dim dNorth As Double = TileLatitude(Val(sXY(1)), n)
        Dim dSouth As Double = TileLatitude(Val(sXY(1)) + 1, n)
        g_MapForm.MainMap.SelectedArea = New GMap.NET.RectLatLng(dNorth, dWest, dEast - dWest, dNorth - dSouth)
        g_MapForm.MainMap.Refresh()
    End Sub

    ''' <summary>
    ''' Latitude of the top edge of tile row argY in Web Mercator with argN tiles a side.
    ''' </summary>
    Private Shared Function TileLatitude(ByVal argY As Double, ByVal argN As Double) As Double
        Return Math.Atan(Math.Sinh(Math.PI * (1 - 2 * argY / argN))) * 180 / Math.PI
    End Function

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
End Class
