''' <summary>
''' The measure window of the map: Distance (feet and miles) or Area (square feet and acres) of the
''' points clicked on the map. frmMap writes the results into TextBox1 and TextBox2. Switching
''' between Distance and Area raises DrawMeasure so the map redraws the shape as a line or a
''' polygon. While a filter boundary is drawn, Button3 ("Make Filter") is shown; it hides itself and
''' raises DrawMeasure, and the map makes the drawn polygon the filter boundary.
''' </summary>
Public Class frmMeasure

    Public Event DrawMeasure()

    Private Sub RadioButton1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        If RadioButton1.Checked Then
            Label1.Text = "Feet"
            Label2.Text = "Miles"
        Else
            Label1.Text = "Sq Feet"
            Label2.Text = "Acres"
        End If
        TextBox1.Text = ""
        TextBox2.Text = ""
        RaiseEvent DrawMeasure()
    End Sub

    Private Sub Button3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button3.Click
        Button3.Visible = False
        RaiseEvent DrawMeasure()
    End Sub

End Class
