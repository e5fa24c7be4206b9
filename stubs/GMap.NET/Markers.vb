' Stand-in for GMap.NET (no tiles): the ready-made pin markers GMapMarkerGoogleRed and
' GMapMarkerGoogleGreen (namespace GMap.NET.WindowsForms.Markers). Each draws a map pin, red or
' green, whose tip is at the marker's point; the pin is the marker's clickable area.

Imports System.Drawing.Drawing2D

Namespace GMap.NET.WindowsForms.Markers

    ''' <summary>A red map pin.</summary>
    Public Class GMapMarkerGoogleRed
        Inherits GMapMarker

        Public Sub New(ByVal p As PointLatLng)
            MyBase.New(p)
            Size = Pin.PinSize
            Offset = Pin.PinOffset
        End Sub

        Public Overrides Sub OnRender(ByVal g As Graphics)
            Pin.Draw(g, LocalPosition, Color.FromArgb(219, 50, 54))
        End Sub
    End Class

    ''' <summary>A green map pin.</summary>
    Public Class GMapMarkerGoogleGreen
        Inherits GMapMarker

        Public Sub New(ByVal p As PointLatLng)
            MyBase.New(p)
            Size = Pin.PinSize
            Offset = Pin.PinOffset
        End Sub

        Public Overrides Sub OnRender(ByVal g As Graphics)
            Pin.Draw(g, LocalPosition, Color.FromArgb(60, 160, 70))
        End Sub
    End Class

    ''' <summary>Draws a pin: a round head over a point, in a box of PinSize.</summary>
    Friend Module Pin
        Friend ReadOnly PinSize As New Size(20, 32)
        Friend ReadOnly PinOffset As New Point(-10, -32)

        ''' <summary>Draws the pin with its box's top-left at topLeft (its tip at the bottom middle).</summary>
        Friend Sub Draw(ByVal g As Graphics, ByVal topLeft As Point, ByVal color As Color)
            Dim x As Integer = topLeft.X
            Dim y As Integer = topLeft.Y
            g.SmoothingMode = SmoothingMode.AntiAlias
            Using path As New GraphicsPath()
                path.AddArc(x + 1, y + 1, 18, 18, 150, 240)
                path.AddLine(x + 10 + 8, y + 15, x + 10, y + 32)
                path.CloseFigure()
                Using fill As New SolidBrush(color), outline As New Pen(ControlPaint.Dark(color), 1.5!)
                    g.FillPath(fill, path)
                    g.DrawPath(outline, path)
                End Using
            End Using
            g.FillEllipse(Brushes.White, x + 6, y + 6, 8, 8)
        End Sub
    End Module

End Namespace
