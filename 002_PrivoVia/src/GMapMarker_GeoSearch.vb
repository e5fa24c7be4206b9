' Draws a fixed ring marker at a map point: one 20x20 ellipse centred on the point, stroked in
' black, white and red with shrinking widths.
Imports GMap.NET
Imports GMap.NET.WindowsForms
Imports GMap.NET.WindowsForms.Markers
Imports System.Drawing.Drawing2D

Imports GMap.NET.MapProviders
Imports GsGo.Cloud.MapServer


Public Class GMapMarker_GeoSearch
    Inherits GMap.NET.WindowsForms.GMapMarker

    Private _image As System.Drawing.Image
    Private _point As PointLatLng = Nothing


    Public Sub New(ByVal iPoint As PointLatLng)
        MyBase.New(iPoint)
        _point = iPoint
    End Sub

    Public Overrides Sub OnRender(g As Graphics)
        MyBase.OnRender(g)
        ' Drawing objects are made on each paint and disposed before OnRender returns.
        Dim PenSym As New Pen(Color.Black)
        Dim BrushBKG As Brush = New SolidBrush(Color.White)
        Dim BrushSym As Brush = New SolidBrush(Color.Black)
        Dim sansFont As New Font(FontFamily.GenericSansSerif, 11, FontStyle.Regular, GraphicsUnit.Pixel, 2)
        Dim archGraph As Graphics = g
        archGraph.SmoothingMode = SmoothingMode.HighQuality
        '-----------------------------------------------------------------------------------------
        Dim iRad As Rectangle
        Dim ptPos As Point
        With Me
            ' Subtracting 12 and then adding 2 centres the ring: at local (100,100) its box is
            ' Rectangle(90,90,20,20).
            ptPos.X = Me.LocalPosition.X - 12
            ptPos.Y = Me.LocalPosition.Y - 12
        End With
        iRad = New Rectangle
        iRad.X = ptPos.X + 2
        iRad.Y = ptPos.Y + 2
        iRad.Width = 20
        iRad.Height = 20
        ' Wide black goes first, then narrower white and red over it. Each stroke covers the
        ' middle of the previous one, so the red core is bordered by white inside a black edge.
        PenSym.Color = Color.Black
        PenSym.Width = 8
        archGraph.DrawEllipse(PenSym, iRad)
        PenSym.Color = Color.White
        PenSym.Width = 6
        archGraph.DrawEllipse(PenSym, iRad)
        PenSym.Color = Color.Red
        PenSym.Width = 3
        archGraph.DrawEllipse(PenSym, iRad)
        PenSym.Dispose()
        BrushBKG.Dispose()
        BrushSym.Dispose()
        sansFont.Dispose()
        '----------------------------------------------------------------------------------------------------------

    End Sub

End Class
