' Draws a ringed marker for the current position and, in the same paint, each point of the current
' GPS track as a small orange dot. The ring is one ellipse stroked three times with shrinking
' widths. The track strings come from modGeoSyncGo.g_LinkObject.CurrentGPS.GetTracks, and every
' point is projected through the global main map, so both must exist when the marker paints.
Imports GMap.NET
Imports GMap.NET.WindowsForms
Imports GMap.NET.WindowsForms.Markers
Imports System.Drawing.Drawing2D

Imports GMap.NET.MapProviders
Imports GsGo.Cloud.MapServer


Public Class GMapMarker_GPS
    Inherits GMap.NET.WindowsForms.GMapMarker

    Private _image As System.Drawing.Image
    Private _point As PointLatLng = Nothing


    Public Sub New(ByVal iPoint As PointLatLng)
        MyBase.New(iPoint)
        _point = iPoint

    End Sub

    Public Overrides Sub OnRender(g As Graphics)
        MyBase.OnRender(g)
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
            ' Subtracting 12 and then adding 2 leaves the 20x20 ring centred: at local (100,100)
            ' its box is Rectangle(90,90,20,20).
            ptPos.X = Me.LocalPosition.X - 12
            ptPos.Y = Me.LocalPosition.Y - 12
        End With
        iRad = New Rectangle
        iRad.X = ptPos.X + 2
        iRad.Y = ptPos.Y + 2
        iRad.Width = 20
        iRad.Height = 20
        PenSym.Color = Color.Black
        ' The same ellipse is stroked 8, 6 and then 3 px wide. Each later stroke covers the middle
        ' of the one before, leaving a black edge, a white band and a cyan core.
        PenSym.Width = 8
        archGraph.DrawEllipse(PenSym, iRad)
        PenSym.Color = Color.White
        PenSym.Width = 6
        archGraph.DrawEllipse(PenSym, iRad)
        PenSym.Color = Color.Cyan
        PenSym.Width = 3
        archGraph.DrawEllipse(PenSym, iRad)
        '----------------------------------------------------------------------------------------------------------
        '----------------------------------------------------------------------------------------------------------
        'Draw GPS Points
        '----------------------------------------------------------------------------------------------------------
        Dim sTracks As String()
        Dim Track As String
        Dim sParts As String()
        sTracks = modGeoSyncGo.g_LinkObject.CurrentGPS.GetTracks
        Dim iCtr As Integer
        Dim ptGPS As PointLatLng
        Dim ptL As GMap.NET.GPoint
        If sTracks Is Nothing = False Then
            ' Entries are read from index 1 on, and Nothing or empty strings are skipped.
            For iCtr = 1 To sTracks.Length - 1
                Track = sTracks(iCtr)
                If Track Is Nothing = False Then
                    If Track <> "" Then
                        sParts = Track.Split(",")
                        ' Each entry is longitude then latitude, so "-97.5,35.2" becomes
                        ' PointLatLng(35.2, -97.5).
                        ptGPS = New PointLatLng(Val(sParts(1)), Val(sParts(0)))
                        ptL = (modGeoSyncGo.g_MapForm.MainMap.FromLatLngToLocal(ptGPS))

                        ' Subtracting 4 centres the 8x8 dot on the projected point; it is outlined
                        ' in 2-px black and then filled orange over that.
                        ptPos.X = Val(ptL.X) - 4
                        ptPos.Y = Val(ptL.Y) - 4

                        iRad = New Rectangle
                        iRad.X = ptPos.X
                        iRad.Y = ptPos.Y
                        iRad.Width = 8
                        iRad.Height = 8
                        PenSym.Color = Color.Black
                        PenSym.Width = 2
                        archGraph.DrawEllipse(PenSym, iRad)
                        archGraph.FillEllipse(Brushes.Orange, iRad)
                    End If
                End If
            Next
        End If
        PenSym.Dispose()
        BrushBKG.Dispose()
        BrushSym.Dispose()
        sansFont.Dispose()
    End Sub

End Class
