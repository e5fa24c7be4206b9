' Stand-in for GMap.NET (no tiles): GMapRoute (namespace GMap.NET.WindowsForms), a line on the map
' through its points. Before calling OnRender the map turns Points into LocalPoints, pixels of the
' map control; the base OnRender draws the line with Stroke (its width, colour, dashes and caps).

Namespace GMap.NET.WindowsForms

    ''' <summary>A line on the map.</summary>
    Public Class GMapRoute
        Inherits MapShape

        ''' <summary>A route through a copy of the points.</summary>
        Public Sub New(ByVal points As List(Of PointLatLng), ByVal name As String)
            MyBase.New(points, name, New Pen(Color.FromArgb(160, Color.MidnightBlue), 3.0!))
        End Sub

        ''' <summary>Draws the line with Stroke, through LocalPoints.</summary>
        Public Overrides Sub OnRender(ByVal g As Graphics)
            If LocalPoints.Count < 2 OrElse Stroke Is Nothing Then Return
            g.DrawLines(Stroke, LocalDrawingPoints())
        End Sub
    End Class

End Namespace
