' Draws a small cyan dot with a black outline at a map point and enables hit testing on an 8x8
' area around it.
Imports GMap.NET
Imports GMap.NET.WindowsForms
Imports GMap.NET.WindowsForms.Markers
Imports System.Drawing.Drawing2D

Imports GMap.NET.MapProviders
Imports GsGo.Cloud.MapServer


Public Class GMapMarker_Centroid
    Inherits GMap.NET.WindowsForms.GMapMarker

    Private _image As System.Drawing.Image
    Private _point As PointLatLng = Nothing


    ''' <summary>
    ''' Hit testing is switched on here, with a size matching the 8x8 dot drawn in OnRender.
    ''' </summary>
    Public Sub New(ByVal iPoint As PointLatLng)
        MyBase.New(iPoint)
        _point = iPoint
        IsHitTestVisible = True
        Me.Size = New System.Drawing.Size(8, 8)
    End Sub

    ''' <summary>
    ''' Reports a fixed 10x10 size; it does not read the marker's Size or anything drawn.
    ''' </summary>
    Public Function SizeST() As Size
        Return New Size(10, 10)
    End Function

    Private Sub DrawRadius(ByVal argG As Graphics)
        Dim g As System.Drawing.Graphics = argG
        Dim redPen As Pen = New Pen(Brushes.Red)
        Dim BrushTxt = New SolidBrush(Color.Black)
        Dim fontLabel As New Font("Arial", 9)

        redPen.Width = 2
        Dim pt As PointF
        Dim pt1 As PointF
        Dim pt2 As PointF
        Dim p(1) As PointF
        Dim p1() As PointF
        Dim rRadius As System.Drawing.Rectangle
        Dim sCaption As String = ""
        Dim dDistance As Double = 0.0#
    End Sub

    Public Overrides Sub OnRender(g As Graphics)
        MyBase.OnRender(g)
        ' Pens, brushes and the font are created on each paint and disposed before OnRender
        ' returns.
        Dim PenSym As New Pen(Color.Black)
        Dim BrushBKG As Brush = New SolidBrush(Color.White)
        Dim BrushSym As Brush = New SolidBrush(Color.Cyan)
        Dim sansFont As New Font(FontFamily.GenericSansSerif, 11, FontStyle.Regular, GraphicsUnit.Pixel, 2)
        Dim archGraph As Graphics = g
        archGraph.SmoothingMode = SmoothingMode.HighQuality
        '-----------------------------------------------------------------------------------------
        Dim iRad As Rectangle
        Dim ptPos As Point
        With Me
            ' The dot's 8x8 box starts 5 px up and left of the point: at local (100,100) it is
            ' Rectangle(95,95,8,8).
            ptPos.X = Me.LocalPosition.X - 5
            ptPos.Y = Me.LocalPosition.Y - 5
        End With
        iRad = New Rectangle
        iRad.Location = ptPos
        iRad.Width = 8
        iRad.Height = 8
        ' Fill first, then outline, so the 1-px black edge sits on top of the cyan.
        archGraph.FillEllipse(BrushSym, iRad)
        PenSym.Color = Color.Black
        PenSym.Width = 1
        archGraph.DrawEllipse(PenSym, iRad)
        PenSym.Dispose()
        BrushBKG.Dispose()
        BrushSym.Dispose()
        sansFont.Dispose()
        '----------------------------------------------------------------------------------------------------------
    End Sub

End Class
