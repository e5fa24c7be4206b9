' Draws a search area around a map point from global settings in modGeoSyncGo. OnRender hands the
' graphics to DrawRadius. When g_RadiusOn is set, DrawRadius draws a blue ellipse whose half-width
' and half-height are g_Radius scaled into pixels by g_UnitLng and g_UnitLat. DrawBox instead
' projects the lat/lng box g_RadiusR to screen corners, outlines it in orange and captions its
' measured width and height.
Imports GMap.NET
Imports GMap.NET.WindowsForms
Imports GMap.NET.WindowsForms.Markers
Imports System.Drawing.Drawing2D

Imports GMap.NET.MapProviders
Imports GsGo.Cloud.MapServer


Public Class GMapMarker_Radius
    Inherits GMap.NET.WindowsForms.GMapMarker

    Private _image As System.Drawing.Image
    Private _point As PointLatLng = Nothing


    Public Sub New(ByVal iPoint As PointLatLng)
        MyBase.New(iPoint)
        _point = iPoint
    End Sub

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
        If modGeoSyncGo.g_RadiusOn = True Then
            p(0).X = Me.LocalPosition.X
            p(0).Y = Me.LocalPosition.Y
            Dim dCalcR As Double
            Dim dCalcC As Double
            ' Example: g_Radius 2, g_UnitLat 30 and g_UnitLng 25 around local (300,200) give
            ' half-sizes 60 and 50, so the ellipse box is Rectangle(250,140,100,120). The Double
            ' values are converted to whole pixels.
            dCalcR = modGeoSyncGo.g_Radius * modGeoSyncGo.g_UnitLat
            dCalcC = modGeoSyncGo.g_Radius * modGeoSyncGo.g_UnitLng
            rRadius = New Rectangle(p(0).X - dCalcC, p(0).Y - dCalcR, dCalcC * 2, dCalcR * 2)
            Using bluePen As New Pen(Brushes.Blue, 2)
                g.DrawEllipse(bluePen, rRadius)
            End Using
        End If
        redPen.Dispose()
        BrushTxt.Dispose()
        fontLabel.Dispose()
    End Sub
    Private Sub DrawBox(ByVal argG As Graphics)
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
        If modGeoSyncGo.g_RadiusOn = True Then
            Dim ptL1 As GMap.NET.GPoint
            Dim ptL2 As GMap.NET.GPoint

            ' Top and Bottom serve as latitudes and Left and Right as longitudes, so ptL1 is the
            ' top-left screen corner and ptL2 the bottom-right.
            ptL1 = modGeoSyncGo.g_MapForm.MainMap.FromLatLngToLocal(New PointLatLng(modGeoSyncGo.g_RadiusR.Top, modGeoSyncGo.g_RadiusR.Left))
            ptL2 = modGeoSyncGo.g_MapForm.MainMap.FromLatLngToLocal(New PointLatLng(modGeoSyncGo.g_RadiusR.Bottom, modGeoSyncGo.g_RadiusR.Right))
            rRadius = New Rectangle(ptL1.X, ptL1.Y, ptL2.X - ptL1.X, ptL2.Y - ptL1.Y)

            g.DrawRectangle(New Pen(Brushes.Orange, 2), rRadius)
            Dim dMiles As Double
            Dim dMiles1 As Double
            ' dMiles measures the box's width along its top edge and dMiles1 its height along its
            ' left edge; the caption treats both as miles.
            dMiles = GreatCircleDistance(modGeoSyncGo.g_RadiusR.Top, modGeoSyncGo.g_RadiusR.Left, modGeoSyncGo.g_RadiusR.Top, modGeoSyncGo.g_RadiusR.Right, True, True)
            dMiles1 = GreatCircleDistance(modGeoSyncGo.g_RadiusR.Top, modGeoSyncGo.g_RadiusR.Left, modGeoSyncGo.g_RadiusR.Bottom, modGeoSyncGo.g_RadiusR.Left, True, True)
            ' Above a quarter mile on either side the caption uses miles, otherwise feet: 0.2 and
            ' 0.1 mi give "Box: 1056.0' , 528.0'".
            If dMiles > 0.25 Or dMiles1 > 0.25 Then
                sCaption = "Box: " & Format(dMiles, "0.0") & "mi , " & Format(dMiles1, "0.0") & "mi"
            Else
                sCaption = "Box: " & Format(dMiles * 5280, "0.0") & "' , " & Format(dMiles1 * 5280, "0.0") & "'"
            End If
            Dim iX As Integer
            Dim iY As Integer
            iX = CInt(g.MeasureString(sCaption, fontLabel).Width)
            iY = CInt(g.MeasureString(sCaption, fontLabel).Height)
            ' The caption appears only when the top edge is longer than 150 ft. It sits at the
            ' box's left edge, 10 px above its bottom edge, on a white background.
            If dMiles * 5280 > 150 Then
                rRadius = New Rectangle(ptL1.X, ptL2.Y - 10, iX, iY)
                g.DrawRectangle(Pens.Black, rRadius)
                g.FillRectangle(Brushes.White, rRadius)
                g.DrawString(sCaption, fontLabel, BrushTxt, ptL1.X, ptL2.Y - 10)
            End If
        End If
    End Sub


    Public Overrides Sub OnRender(g As Graphics)
        MyBase.OnRender(g)
        Dim PenSym As New Pen(Color.Black)
        Dim BrushBKG As Brush = New SolidBrush(Color.White)
        Dim BrushSym As Brush = New SolidBrush(Color.LightCyan)
        Dim sansFont As New Font(FontFamily.GenericSansSerif, 11, FontStyle.Regular, GraphicsUnit.Pixel, 2)
        Dim archGraph As Graphics = g
        archGraph.SmoothingMode = SmoothingMode.HighQuality

        Dim ptPos As Point
        ptPos.X = Me.LocalPosition.X
        ptPos.Y = Me.LocalPosition.Y
        ' The marker draws no symbol of its own, only the radius ellipse.
        DrawRadius(g)
        PenSym.Dispose()
        BrushBKG.Dispose()
        BrushSym.Dispose()
        sansFont.Dispose()

    End Sub

End Class
