Option Explicit On
Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices

Module modGeometry
    Private Const C_RADIUS_EARTH_KM As Double = 6371.1
    Private Const C_RADIUS_EARTH_MI As Double = 3958.82
    Private Const C_PI As Double = 3.14159265358979
    ' Return the distance between two points.
    'GreatCircleDistance (latitude1, longitude1, latitude2, longitude2, values as decimal degress = TRUE, results as miles = FALSE)
    Friend Function GreatCircleDistance(ByVal Latitude1 As Double, ByVal Longitude1 As Double, ByVal Latitude2 As Double, ByVal Longitude2 As Double, ByVal ValuesAsDecimalDegrees As Boolean, ByVal ResultAsMiles As Boolean) As Double
        ' Conversion factors.

        Dim lat1 As Double
        Dim long1 As Double
        Dim lat2 As Double
        Dim long2 As Double
        Dim arc As Double
        Dim Factor As Long
        If ValuesAsDecimalDegrees = True Then Factor = 1 Else Factor = 15

        lat1 = Latitude1 * Factor
        long1 = Longitude1 * Factor
        lat2 = Latitude2 * Factor
        long2 = Longitude2 * Factor
        lat1 = lat1 / 180 * C_PI
        lat2 = lat2 / 180 * C_PI
        long1 = long1 / 180 * C_PI
        long2 = long2 / 180 * C_PI
        ' Find the arc in hours.
        arc = 2 * ArcSin(System.Math.Sqrt(System.Math.Pow(Math.Sin((lat1 - lat2) / 2), 2) + Math.Cos(lat1) * Math.Cos(lat2) * System.Math.Pow(Math.Sin((long1 - long2) / 2), 2)))
        If ResultAsMiles = True Then
            ' Convert arc distance to miles.
            Return arc * C_RADIUS_EARTH_MI
        Else
            ' Convert arc distance to kilometers.
            Return arc * C_RADIUS_EARTH_KM
        End If
    End Function

    ' Return the arc sine of X.
    Friend Function ArcSin(ByVal X As Double) As Double
        ' X must lie in [-1, 1]. At exactly 1 the denominator is 0, X / 0 gives +Infinity, and
        ' Atan returns pi / 2.
        Return Math.Atan(X / Math.Sqrt(-X * X + 1))
    End Function
#Region "centroid calculations"
    Public Function FindCentroid(ByVal points() As PointF) As PointF
        ' Find the centroid.
        Dim X As Double = 0
        Dim Y As Double = 0
        Dim second_factor As Double = 0
        Dim i As Integer
        Dim signed_area As Double = 0
        ' The loop stops at the last pair and never wraps. The closing edge only counts if points
        ' ends with a copy of the first vertex. GetArea2 does wrap, so both stay consistent for
        ' closed input.
        For i = 0 To points.Length - 2
            second_factor = points(i).X * points(i + 1).Y - _
                points(i + 1).X * points(i).Y
            X += (points(i).X + points(i + 1).X) * second_factor
            Y += (points(i).Y + points(i + 1).Y) * second_factor
            signed_area += second_factor
        Next i


        ' Divide by 6 times the polygon's area.
        Dim polygon_area As Double = GetArea2(points)
        X /= 6 * polygon_area
        Y /= 6 * polygon_area

        ' If the signed area is negative, the polygon is
        ' oriented the other way so reverse the signs.
        If signed_area < 0 Then
            X = -X
            Y = -Y
        End If

        Return New PointF(CType(X, Single), CType(Y, Single))
    End Function
    ' Find the point's centroid.
    Public Function FindCentroid2(ByVal points() As PNT2D) As PNT2D
        ' Find the centroid.
        Dim X As Double = 0
        Dim Y As Double = 0
        Dim second_factor As Double = 0
        Dim i As Integer
        Dim nPointsTest() As PNT2D
        Dim polygon_area As Double
        Dim RetPNT As PNT2D
        ' The centroid is computed on absolute coordinates in a working copy. The signs are then
        ' restored from points(0), so this assumes every vertex lies in the same quadrant as the
        ' first one.
        ReDim nPointsTest(points.Length - 1)
        For i = 0 To points.Length - 1
            nPointsTest(i).X = points(i).X
            nPointsTest(i).Y = points(i).Y
            If nPointsTest(i).X < 0 Then nPointsTest(i).X = nPointsTest(i).X * -1
            If nPointsTest(i).Y < 0 Then nPointsTest(i).Y = nPointsTest(i).Y * -1

        Next
        For i = 0 To nPointsTest.Length - 2
            second_factor = nPointsTest(i).X * nPointsTest(i + 1).Y - _
                nPointsTest(i + 1).X * nPointsTest(i).Y
            X += (nPointsTest(i).X + nPointsTest(i + 1).X) * second_factor
            Y += (nPointsTest(i).Y + nPointsTest(i + 1).Y) * second_factor
        Next i


        ' Divide by 6 times the polygon's area.
        polygon_area = GetArea2D(nPointsTest)
        X /= 6 * polygon_area
        Y /= 6 * polygon_area

        ' If the values are negative, the polygon is
        ' oriented counterclockwise so reverse the signs.
        If X < 0 Then
            X = -X
            Y = -Y
        End If
        If points(0).X < 0 And X > 0 Then
            X = -1 * X
        ElseIf points(0).X > 0 And X < 0 Then
            X = -1 * X
        End If
        If points(0).Y < 0 And Y > 0 Then
            Y = -1 * Y
        ElseIf points(0).Y > 0 And Y < 0 Then
            Y = -1 * Y
        End If
        RetPNT.X = X
        RetPNT.Y = Y
        ' For a concave shape the centroid can fall outside the polygon. In that case the first
        ' vertex is returned instead, so the result is always a point on or inside the input.
        If PointInPolygon2(points, RetPNT.X, RetPNT.Y) = False Then
            RetPNT.X = points(0).X
            RetPNT.Y = points(0).Y
        End If

        Return RetPNT
    End Function
    ''' <summary>
    ''' Planar distance in the same units as the coordinates, computed by reusing the polyline
    ''' measure on two points.
    ''' </summary>
    Friend Function GetDistance2(ByVal argPT1 As PNT2D, ByVal argPT2 As PNT2D) As Double
        Dim Measureable() As PNT2D
        ReDim Measureable(1)
        Measureable(0) = argPT1
        Measureable(1) = argPT2
        Return MeasureDistance2(Measureable)
    End Function
    Friend Function GetDistance(ByVal argPT1 As PointF, ByVal argPT2 As PointF) As Double
        Dim Measureable() As PointF
        ReDim Measureable(1)
        Measureable(0) = argPT1
        Measureable(1) = argPT2
        Return MeasureDistance(Measureable)
    End Function
    Friend Function PointisBetween(ByVal argP1F As PointF, ByVal argP2f As PointF, ByVal argTest As PointF) As Boolean
        'does not account for curved lines
        'a point is considered on a lineunless it is beyond the end points
        Try
            Dim RetVal As Boolean
            RetVal = True 'assume true and prove false
            ' Inclusive bounding-box test. Combined with a foot from GetPerp, which already lies
            ' on the line, this tells whether the foot falls within the segment's span.
            If argP1F.X < argP2f.X Then
                If argTest.X >= argP1F.X And argTest.X <= argP2f.X Then
                Else
                    '                X is not between
                    RetVal = False
                End If
            Else
                If argTest.X >= argP2f.X And argTest.X <= argP1F.X Then
                Else
                    '                X is not between
                    RetVal = False
                End If
            End If
            If argP1F.Y < argP2f.Y Then
                If argTest.Y >= argP1F.Y And argTest.Y <= argP2f.Y Then
                Else
                    '                Y is not between
                    RetVal = False
                End If
            Else
                If argTest.Y >= argP2f.Y And argTest.Y <= argP1F.Y Then
                Else
                    '                Y is not between
                    RetVal = False
                End If
            End If
            Return RetVal
        Catch ex As Exception
            Return False
        End Try
    End Function
    Friend Function PointisBetweenLL(ByVal argP1F As PNT2D, ByVal argP2f As PNT2D, ByVal argTest As PNT2D) As Boolean
        'does not account for curved lines
        'a point is considered on a lineunless it is beyond the end points
        Try
            Dim RetVal As Boolean
            RetVal = True 'assume true and prove false
            If argP1F.X < argP2f.X Then
                If argTest.X >= argP1F.X And argTest.X <= argP2f.X Then
                Else
                    '                X is not between
                    RetVal = False
                End If
            Else
                If argTest.X >= argP2f.X And argTest.X <= argP1F.X Then
                Else
                    '                X is not between
                    RetVal = False
                End If
            End If
            If argP1F.Y < argP2f.Y Then
                If argTest.Y >= argP1F.Y And argTest.Y <= argP2f.Y Then
                Else
                    '                Y is not between
                    RetVal = False
                End If
            Else
                If argTest.Y >= argP2f.Y And argTest.Y <= argP1F.Y Then
                Else
                    '                Y is not between
                    RetVal = False
                End If
            End If
            Return RetVal
        Catch ex As Exception
            Return False
        End Try
    End Function
    Public Function DistancetoPLineLL(ByVal points() As PNT2D, ByVal x As Double, ByVal y As Double) As Double
        Dim Distance As Double
        Dim RetVal As Double
        Dim i As Integer
        Dim thispt As PNT2D
        Dim nextpt As PNT2D
        Dim RetX As Double
        Dim RetY As Double
        Dim ApproxPT As PointF
        Dim TestPT As PNT2D
        Dim ANSPT As PNT2D
        Try

            Distance = 0
            RetVal = 9999999999.0#
            For Each thispt In points
                ' Results are in feet (miles * 5280). Testing every vertex first means the result
                ' is never larger than the distance to the nearest vertex, even when no
                ' perpendicular foot lands on a segment.
                Distance = GreatCircleDistance(thispt.Y, thispt.X, y, x, True, True) * 5280

                If Distance < RetVal Then RetVal = Distance
            Next

            For i = 0 To points.Length - 2
                thispt = points(i)
                nextpt = points(i + 1)
                RetX = 0
                RetY = 0
                TestPT.X = x
                TestPT.Y = y
                ' The foot is found by treating longitude and latitude as planar X and Y. Only the
                ' distance to it is measured on the sphere, with Y passed as latitude and X as
                ' longitude.
                If GetPerpLL(RetX, RetY, thispt, nextpt, TestPT) Then
                    'a perp was found from the line
                    ANSPT.X = RetX
                    ANSPT.Y = RetY
                    If PointisBetweenLL(thispt, nextpt, ANSPT) Then
                        'the perp was on the line
                        'get the distance
                        ApproxPT = New PointF(x, y)
                        Distance = GetDistance(ApproxPT, New PointF(RetX, RetY))
                        Distance = GreatCircleDistance(y, x, RetY, RetX, True, True) * 5280
                        If Distance < RetVal Then RetVal = Distance
                    End If
                End If
            Next

            'Return location of the Closest segment
            If RetVal = 9999999999.0# Then RetVal = 99999999.0#
            Return RetVal
        Catch ex As Exception
            Return -1.0#
        End Try
    End Function
    Public Function DistancetoPLine(ByVal points() As PointF, ByVal x As Double, ByVal y As Double) As Double
        Dim Distance As Double
        Dim RetVal As Double
        Dim i As Integer
        Dim thispt As PointF
        Dim nextpt As PointF
        Dim RetX As Double
        Dim RetY As Double
        Dim ApproxPT As PointF
        Dim TestPT As PointF
        Try

            Distance = 0
            RetVal = 9999999999.0#
            For Each thispt In points
                Distance = GetDistance(thispt, New PointF(x, y))

                If Distance < RetVal Then RetVal = Distance
            Next

            For i = 0 To points.Length - 2
                thispt = points(i)
                nextpt = points(i + 1)
                RetX = 0
                RetY = 0
                If GetPerp(RetX, RetY, thispt, nextpt, New PointF(x, y)) Then
                    'a perp was found from the line
                    If PointisBetween(thispt, nextpt, New PointF(RetX, RetY)) Then
                        'the perp was on the line
                        'get the distance
                        ApproxPT = New PointF(x, y)
                        Distance = GetDistance(ApproxPT, New PointF(RetX, RetY))
                        If Distance < RetVal Then RetVal = Distance
                    End If
                End If
            Next

            'Return location of the Closest segment
            If RetVal = 9999999999.0# Then RetVal = 99999999.0#
            Return RetVal
        Catch ex As Exception
            Return -1.0#
        End Try
    End Function
    Public Function GetMidPointofPolyline(ByVal points() As PointF) As PointF
        '(x0 + (x1 - x0) * ((y2 - y0) / (y1 - y0)), y2)
        Try
            Dim TotalLength As Double
            TotalLength = MeasureDistance(points)
            TotalLength = TotalLength / 2.0#
            Dim CurrentLength As Double
            Dim p0 As PointF
            Dim p1 As PointF
            Dim PerLineLength As Double
            Dim x As Double
            Dim y As Double
            Dim N As Integer
            Dim SegLength As Double
            Dim FoundPT As PointF
            FoundPT = Nothing
            For N = 0 To points.Length - 2
                SegLength = GetDistance(points(N), points(N + 1))
                ' Linear interpolation inside the segment that crosses half the length. For
                ' example, with segment lengths 3 and 5 (half = 4), the point lies (4 - 3) / 5 =
                ' 0.2 of the way along the second segment.
                If CurrentLength + SegLength > TotalLength Then
                    p0 = points(N)
                    p1 = points(N + 1)
                    PerLineLength = TotalLength - CurrentLength
                    x = (p1.X - p0.X) * (PerLineLength / SegLength)
                    x = p0.X + x
                    y = (p1.Y - p0.Y) * (PerLineLength / SegLength)
                    y = p0.Y + y
                    FoundPT = New PointF(x, y)
                    Return FoundPT
                ElseIf CurrentLength + SegLength = TotalLength Then
                    'the input point is the midpoint
                    p1 = points(N + 1)
                    x = p1.X
                    y = p1.Y
                    FoundPT = New PointF(x, y)
                    Return FoundPT
                Else
                    CurrentLength = CurrentLength + SegLength
                End If

            Next
            'total length will be exceeded
            'an error must have occurred
            Return points(0)
        Catch Ex As Exception
            Return points(0)
        End Try
    End Function
    Public Function GetMidPointofPolyline2(ByVal points() As PNT2D) As PNT2D
        '(x0 + (x1 - x0) * ((y2 - y0) / (y1 - y0)), y2)
        Try
            Dim TotalLength As Double
            TotalLength = MeasureDistance2(points)
            TotalLength = TotalLength / 2.0#
            Dim CurrentLength As Double
            Dim p0 As PNT2D
            Dim p1 As PNT2D
            Dim PerLineLength As Double
            Dim x As Double
            Dim y As Double
            Dim N As Integer
            Dim SegLength As Double
            Dim FoundPT As PNT2D
            For N = 0 To points.Length - 2
                SegLength = GetDistance2(points(N), points(N + 1))
                If CurrentLength + SegLength > TotalLength Then
                    p0 = points(N)
                    p1 = points(N + 1)
                    PerLineLength = TotalLength - CurrentLength
                    x = (p1.X - p0.X) * (PerLineLength / SegLength)
                    x = p0.X + x
                    y = (p1.Y - p0.Y) * (PerLineLength / SegLength)
                    y = p0.Y + y
                    FoundPT.X = x
                    FoundPT.Y = y
                    Return FoundPT
                ElseIf CurrentLength + SegLength = TotalLength Then
                    'the input point is the midpoint
                    p1 = points(N + 1)
                    x = p1.X
                    y = p1.Y
                    FoundPT.X = x
                    FoundPT.Y = y
                    Return FoundPT
                Else
                    CurrentLength = CurrentLength + SegLength
                End If

            Next
            'total length will be exceeded
            'an error must have occurred
            Return points(0)
        Catch Ex As Exception
            Return points(0)
        End Try
    End Function
#End Region
#Region "Is point in polygon?"

    ' Return True if the point is in the polygon.
    Public Function PointInPolygon2(ByVal points() As PNT2D, ByVal X As Double, ByVal Y As Double) As Boolean
        Dim i As Integer

        ' Find the last nonzero entry in the points array.
        Dim last As Integer
        ' The ring is closed implicitly by the last-to-first term. If the last point repeats the
        ' first, that term is GetAngle(A, P, A), which is Atan2(0, |PA|^2) = 0. An empty array
        ' throws IndexOutOfRangeException.
        last = points.Length - 1

        ' Add the angle formed by the last point,
        ' the point in question, and the first point.
        Dim total_angle As Double = GetAngle(points(last).X, points(last).Y, _
            X, Y, points(0).X, points(0).Y)

        For i = 0 To last - 1
            total_angle += _
                GetAngle(points(i).X, points(i).Y, _
                X, Y, points(i + 1).X, points(i + 1).Y)
        Next i

        ' The total angle should be 2 * PI or -2 * PI if
        ' the point is in the polygon and close to zero
        ' if the point is outside the polygon.
        Return (Math.Abs(total_angle) > 6)
    End Function

    ' Return True if the point is in the polygon.
    Public Function PointInPolygon(ByVal points() As PointF, ByVal X As Double, ByVal Y As Double) As Boolean
        Dim i As Integer

        ' Find the last nonzero entry in the points array.
        Dim last As Integer
        last = points.Length - 1

        ' Add the angle formed by the last point,
        ' the point in question, and the first point.
        Dim total_angle As Double = GetAngle(points(last).X, points(last).Y, _
            X, Y, points(0).X, points(0).Y)

        For i = 0 To last - 1
            total_angle += _
                GetAngle(points(i).X, points(i).Y, _
                X, Y, points(i + 1).X, points(i + 1).Y)
        Next i

        ' The total angle should be 2 * PI or -2 * PI if
        ' the point is in the polygon and close to zero
        ' if the point is outside the polygon.
        Return (Math.Abs(total_angle) > 0.000001)
    End Function
#End Region

    Friend Function FindClosestSegment(ByVal argPTS() As PointF, ByVal argPick As PointF) As Integer
        'check all segments for perpendicular fall within start and end point
        'get distance
        'find closest distance
        'return segment offset
        Try
            Dim lowsegment As Integer
            lowsegment = -1
            Dim ldist As Double
            ldist = 9999999999.0#
            Dim RetPT As PointF
            RetPT = New PointF(0, 0)
            Dim i As Integer
            Dim thispt As PointF
            Dim nextpt As PointF
            For i = 0 To argPTS.Length - 2
                thispt = argPTS(i)
                nextpt = argPTS(i + 1)
                GetPerp(RetPT.X, RetPT.Y, thispt, nextpt, argPick)
                ' Unlike DistancetoPLine, vertices are not considered. A pick whose feet fall
                ' outside every segment's span returns -1, as do fewer than two points. A returned
                ' i means the segment from argPTS(i) to argPTS(i + 1).
                If PointisBetween(thispt, nextpt, RetPT) Then
                    'the perp was on the segment
                    'get the distance
                    If GetDistance(argPick, RetPT) < ldist Then
                        ldist = GetDistance(argPick, RetPT)
                        lowsegment = i
                    End If
                End If
            Next

            'Return location of the Closest segment
            Return lowsegment
        Catch ex As Exception
            Return -1
        End Try
    End Function
#Region "Measurement functions"


    Friend Function MeasureDistanceLLtoUTM(ByVal argPntF() As PointF) As Double
        'This function measures the distance between each point
        'its purpose is to calclate the length measurement of a
        'polygon

        Dim lLength As Double
        Dim N As Integer
        Dim dDistance As Double
        Dim p1 As PointF
        Dim p2 As PointF
        dDistance = 0
        lLength = 0
        For N = 0 To argPntF.Length - 2
            p1 = modGeoSyncGo.ProjectLLtoUTM(argPntF(N))
            p2 = modGeoSyncGo.ProjectLLtoUTM(argPntF(N + 1))
            dDistance = ((p1.X - p2.X) ^ 2 + (p1.Y - p2.Y) ^ 2) ^ 0.5
            lLength = lLength + dDistance
        Next
        'convert meters to feet
        Return lLength * 39.37 / 12

    End Function
    Friend Function MeasureDistanceLL2(ByVal argPntF() As PNT2D) As Double
        'This function measures the distance between each point
        'its purpose is to calclate the length measurement of a
        'polygon

        Dim lLength As Double
        Dim N As Integer
        Dim dDistance As Double
        Dim p1 As PNT2D
        Dim p2 As PNT2D
        dDistance = 0
        lLength = 0
        For N = 0 To argPntF.Length - 2
            p1 = argPntF(N)
            p2 = argPntF(N + 1)
            dDistance = modGeometry.GreatCircleDistance(p1.Y, p1.X, p2.Y, p2.X, True, True)
            lLength = lLength + dDistance

        Next
        'convert miles to feet
        Return lLength * 5280
    End Function
    Friend Function MeasureDistanceLL(ByVal argPntF() As PointF) As Double
        'This function measures the distance between each point
        'its purpose is to calclate the length measurement of a
        'polygon

        Dim lLength As Double
        Dim N As Integer
        Dim dDistance As Double
        Dim p1 As PointF
        Dim p2 As PointF
        dDistance = 0
        lLength = 0
        For N = 0 To argPntF.Length - 2
            p1 = argPntF(N)
            p2 = argPntF(N + 1)
            dDistance = modGeometry.GreatCircleDistance(p1.Y, p1.X, p2.Y, p2.X, True, True)
            lLength = lLength + dDistance

        Next
        'convert miles to feet
        Return lLength * 5280
    End Function
    Friend Function MeasureDistance2(ByVal argPntF() As PNT2D) As Double
        'This function measures the distance between each point
        'its purpose is to calclate the length measurement of a
        'polygon
        Dim lLength As Double
        Dim N As Integer
        Dim dDistance As Double

        dDistance = 0
        lLength = 0
        For N = 0 To argPntF.Length - 2
            dDistance = ((argPntF(N).X - argPntF(N + 1).X) ^ 2 + (argPntF(N).Y - argPntF(N + 1).Y) ^ 2) ^ 0.5
            lLength = lLength + dDistance

        Next
        Return lLength
    End Function
    Friend Function MeasureDistance(ByVal argPntF() As PointF) As Double
        'This function measures the distance between each point
        'its purpose is to calclate the length measurement of a
        'polygon
        Dim lLength As Double
        Dim N As Integer
        Dim dDistance As Double

        dDistance = 0
        lLength = 0
        ' Open polyline: there is no closing segment, so a perimeter requires the first point
        ' repeated at the end. Fewer than two points give 0.
        For N = 0 To argPntF.Length - 2
            dDistance = ((argPntF(N).X - argPntF(N + 1).X) ^ 2 + (argPntF(N).Y - argPntF(N + 1).Y) ^ 2) ^ 0.5
            lLength = lLength + dDistance

        Next
        Return lLength
    End Function
#End Region
#Region "full geometry everything else"
    ' Return True if the points are oriented clockwise.
    Public Function PolygonIsOrientedClockwise(ByVal points() As PointF) As Boolean
        ' The sum of (x2 - x1) * (y2 + y1) is negative for the square (0,0),(1,0),(1,1),(0,1),
        ' which is counterclockwise with y up. So "clockwise" here means clockwise as drawn with y
        ' growing downward, as in System.Drawing screen coordinates.
        Return (SignedPolygonArea(points) < 0)
    End Function

    ' Force the polygon to be oriented clockwise.
    Private Sub OrientPolygonClockwise(ByVal points() As PointF)
        ' Orient clockwise if necessary.
        If PolygonIsOrientedClockwise(points) = False Then
            ' Array.Reverse works in place on the array object passed in, so the caller's element
            ' order changes.
            Array.Reverse(points)
        End If
    End Sub

    ' Return the polygon's area in "square units."
    Public Function PolygonArea(ByVal points() As PointF) As Double
        Return Math.Abs(SignedPolygonArea(points))
    End Function

    ' Return the polygon's signed area. Double the area
    ' of the triangle A, B, C is
    '   Area = (Bx - Ax) * (By + Ay) +
    '          (Cx - Bx) * (Cy + By) +
    '          (Ax - Cx) * (Ay + Cy)
    ' Find the area for triangles ACB, BCD, CAD, and DAB:
    '   Area = (Bx - Ax) * (By + Ay) +
    '          (Cx - Bx) * (Cy + By) +
    '          (Ax - Cx) * (Ay + Cy)
    '   Area = (Cx - Bx) * (Cy + By) +
    '          (Dx - Cx) * (Dy + Cy) +
    '          (Bx - Dx) * (By + Dy)
    '   Area = (Dx - Cx) * (Dy + Cy) +
    '          (Ax - Dx) * (Ay + Dy) +
    '          (Cx - Ax) * (Cy + Ay)
    '   Area = (Ax - Dx) * (Ay + Dy) +
    '          (Bx - Ax) * (By + Ay) +
    '          (Dx - Bx) * (Dy + By)
    ' Therefore:
    '   Total Area = 2 * Area =
    '       (Bx - Dx) * (By + Dy) +
    '       (Cx - Ax) * (Cy + Ay) +
    '       (Dx - Bx) * (Dy + By) +
    '       (Ax - Cx) * (Ay + Cy)
    '
    '              (By + Dy) (By - Dy)
    '              (Cy + Ay) (Ay - Cy)
    ' Total Area = ------------------
    '                     2
    Private Function SignedPolygonArea(ByVal points() As PointF) As Double
        ' Add the first point to the end.
        ReDim Preserve points(points.Length)
        points(points.Length - 1) = points(0)

        ' Get the areas.
        Dim area As Double = 0
        Dim i As Integer
        For i = 0 To points.Length - 2
            area += _
                (points(i + 1).X - points(i).X) * _
                (points(i + 1).Y + points(i).Y) / 2
        Next i

        ' Return the result.
        Return area
    End Function
    Public Function GetArea2D(ByVal argPnts() As PNT2D) As Double
        Try
            Dim RetVal As Double
            Dim TmpVal1 As Double
            Dim TmpVal2 As Double
            Dim LCount As Integer
            Dim i As Integer
            LCount = argPnts.Length

            For i = 0 To LCount - 1
                If i < LCount - 1 Then
                    TmpVal1 = TmpVal1 + argPnts(i).X * argPnts(i + 1).Y
                Else
                    TmpVal1 = TmpVal1 + argPnts(i).X * argPnts(0).Y
                End If
            Next
            For i = 0 To LCount - 1
                If i < LCount - 1 Then
                    TmpVal2 = TmpVal2 + argPnts(i + 1).X * argPnts(i).Y
                Else
                    TmpVal2 = TmpVal2 + argPnts(0).X * argPnts(i).Y
                End If
            Next

            ' Shoelace formula with the wrap to index 0. The absolute value makes the result
            ' independent of orientation, and a repeated closing vertex adds a zero term. The unit
            ' square gives 1.
            RetVal = Math.Abs(TmpVal1 - TmpVal2) / 2
            Return RetVal
        Catch ex As Exception
            Return 0
        End Try
    End Function
    Public Function GetArea2(ByVal argPnts() As PointF) As Double
        Try
            Dim RetVal As Double
            Dim TmpVal1 As Double
            Dim TmpVal2 As Double
            Dim LCount As Integer
            Dim i As Integer
            LCount = argPnts.Length

            For i = 0 To LCount - 1
                If i < LCount - 1 Then
                    TmpVal1 = TmpVal1 + argPnts(i).X * argPnts(i + 1).Y
                Else
                    TmpVal1 = TmpVal1 + argPnts(i).X * argPnts(0).Y
                End If
            Next
            For i = 0 To LCount - 1
                If i < LCount - 1 Then
                    TmpVal2 = TmpVal2 + argPnts(i + 1).X * argPnts(i).Y
                Else
                    TmpVal2 = TmpVal2 + argPnts(0).X * argPnts(i).Y
                End If
            Next

            RetVal = Math.Abs(TmpVal1 - TmpVal2) / 2
            Return RetVal
        Catch ex As Exception
            Return 0
        End Try
    End Function
    Public Function GetArea2LL2(ByVal argPnts() As PNT2D) As Single
        Try
            Dim RetVal As Double
            Dim TmpVal1 As Double
            Dim TmpVal2 As Double
            Dim LCount As Integer
            Dim i As Integer

            Dim NewPnts() As PNT2D
            ' Clone returns Object. The assignment relies on implicit conversion because Option
            ' Strict is not on. Projected coordinates are written into the clone rather than into
            ' argPnts.
            NewPnts = argPnts.Clone
            For i = 0 To NewPnts.Length - 1
                Dim TMPPT As PNT2D
                TMPPT = modGeoSyncGo.ProjectLLtoUTM2(NewPnts(i))
                NewPnts(i).X = TMPPT.X
                NewPnts(i).Y = TMPPT.Y
            Next

            LCount = NewPnts.Length
            For i = 0 To LCount - 1
                If i < LCount - 1 Then
                    TmpVal1 = TmpVal1 + NewPnts(i).X * NewPnts(i + 1).Y
                Else
                    TmpVal1 = TmpVal1 + NewPnts(i).X * NewPnts(0).Y
                End If
            Next
            For i = 0 To LCount - 1
                If i < LCount - 1 Then
                    TmpVal2 = TmpVal2 + NewPnts(i + 1).X * NewPnts(i).Y
                Else
                    TmpVal2 = TmpVal2 + NewPnts(0).X * NewPnts(i).Y
                End If
            Next
            RetVal = Math.Abs(TmpVal1 - TmpVal2) / 2
            ' 10.7639104 is the number of square feet per square meter, so 10,000 m^2 is about
            ' 107,639 ft^2. The Single return keeps about seven significant digits.
            Return (RetVal * 10.7639104)


        Catch ex As Exception
            Return 0
        End Try
    End Function
    Public Function PolygonIsConvex(ByVal points() As PointF) As Boolean
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim bGotNegative As Boolean = False
        Dim bGotPositive As Boolean = False
        Dim cross_product_length As Single
        Dim num_points As Integer = points.Length - 1

        For i = 0 To num_points
            ' Get the z-coordinate of the cross product of
            ' the vectors p1p2 and p2p3.
            j = i + 1
            If j > num_points Then j = 0
            k = j + 1
            If k > num_points Then k = 0
            cross_product_length = _
                CrossProductLength(points(i).X, points(i).Y, _
                    points(j).X, points(j).Y, _
                    points(k).X, points(k).Y)

            ' Keep track of the cross product's sign.
            If (cross_product_length < 0) Then
                bGotNegative = True
            ElseIf (cross_product_length > 0) Then
                bGotPositive = True
            End If

            ' If the signs are different, we have a concave angle.
            If bGotNegative And bGotPositive Then Return False
        Next i

        ' If we get this far, the polygon must be convex.
        Return True
    End Function
    Public Function CrossProductLength( _
        ByVal Ax As Double, ByVal Ay As Double, _
        ByVal Bx As Double, ByVal By As Double, _
        ByVal Cx As Double, ByVal Cy As Double) _
    As Double
        ' Get the vectors' coordinates.
        Dim BAx As Double = Ax - Bx
        Dim BAy As Double = Ay - By
        Dim BCx As Double = Cx - Bx
        Dim BCy As Double = Cy - By

        ' Calculate the Z coordinate of the cross product.
        Return (BAx * BCy - BAy * BCx)
    End Function

    Private Function DotProduct(ByVal Ax As Double, ByVal Ay As Double, ByVal Bx As Double, ByVal By As Double, ByVal Cx As Double, ByVal Cy As Double) As Double
        ' Get the vectors' coordinates.
        Dim BAx As Double = Ax - Bx
        Dim BAy As Double = Ay - By
        Dim BCx As Double = Cx - Bx
        Dim BCy As Double = Cy - By

        ' Calculate the dot product .
        Return (BAx * BCx + BAy * BCy)
    End Function
    Public Function GetAngle(ByVal Ax As Double, ByVal Ay As Double, ByVal Bx As Double, ByVal By As Double, ByVal Cx As Double, ByVal Cy As Double) As Double
        ' Get the dot product.
        Dim dot_product As Double = DotProduct(Ax, Ay, Bx, By, Cx, Cy)

        ' Get the cross product.
        Dim cross_product As Double = CrossProductLength(Ax, Ay, Bx, By, Cx, Cy)

        ' Calculate the angle.
        Return Math.Atan2(cross_product, dot_product)
    End Function


    ' Find a "clean" ear of the polygon, defined as having
    ' the following properties:
    '     - ABC makes a clockwise turn at B
    '     - no other polygon vertices lie in triangle ABC
    ' Since we know it's always possible to triangulate
    ' a polygon, there is no need to check for these conditions.
    ' This subroutine exits when it finds the first one.
    ' It returns the points in this triangle in counterclockwise
    ' order: A, B, C.
    Private Sub FindEar(ByRef points() As PointF, ByRef A As Integer, ByRef B As Integer, ByRef C As Integer)
        ' Find the last nonzero entry in the points array.
        Dim last As Integer = points.Length - 1

        ' Check all of the vertices. Don't do a
        ' For loop because we modify A in the loop.
        A = 0
        Do While A <= last
            ' Get B and C (A, B, and C are neigbhoring points).
            B = A + 1
            If (B > last) Then B = 0
            C = B + 1
            If (C > last) Then C = 0

            ' See if ABC is an ear.
            If FormsEar(points, A, B, C) Then Exit Sub

            ' Try the next A.
            A = A + 1
        Loop

        ' We should never reach this point.
        Stop
    End Sub

    ' Return True if triangle ABC is clean.
    Private Function FormsEar(ByVal points() As PointF, ByVal A As Integer, ByVal B As Integer, ByVal C As Integer) As Boolean
        ' If ABC is not a clockwise turn, then it is not an ear.
        If GetAngle(points(A).X, points(A).Y, _
            points(B).X, points(B).Y, _
            points(C).X, points(C).Y) > 0 Then Return False
        Dim tricoll() As PointF = New PointF(2) {}
        tricoll(0) = points(A)
        tricoll(1) = points(B)
        tricoll(2) = points(C)

        ' See if any of the other points lie in the triangle.
        For i As Integer = 0 To points.Length - 1
            ' Skip the vertices of the triangle itself.
            If i = A OrElse i = B OrElse i = C Then Continue For
            ' See if this point is in the triangle.
            If PointInPolygon(tricoll, points(i).X, points(i).Y) Then Return False
        Next i

        Return True
    End Function

    ' Find an ear and remove it from the points array
    ' inserting the ear into the triangles array.
    Private Sub RemoveEar(ByRef points() As PointF, ByRef triangles() As Triangle)
        Dim A As Integer, B As Integer, C As Integer
        FindEar(points, A, B, C)

        ReDim Preserve triangles(triangles.Length)
        triangles(triangles.Length - 1) = _
            New Triangle(points(A), points(B), points(C))
        ' Only the ear tip B is removed. A and C stay as neighbours, so the remaining polygon
        ' keeps its ring order.
        RemovePointFromArray(points, B)
    End Sub

    ' Remove the point at index target from the array.
    Private Sub RemovePointFromArray(ByRef points() As PointF, ByVal target As Integer)
        ' Shift the subsequent points.
        Array.Copy(points, target + 1, _
            points, target, points.Length - target - 1)

        ' Remove the last point.
        ReDim Preserve points(points.Length - 2)
    End Sub

    Public Function Triangulate(ByVal points() As PointF) As Triangle()
        ' Copy the polygon so we can modify it.
        Dim pts(points.Length - 1) As PointF
        Array.Copy(points, pts, points.Length)

        ' We must orient the points clockwise.
        OrientPolygonClockwise(pts)

        ' Remove triangles until we have only 3 points left.
        Dim triangles(-1) As Triangle
        ' An n-vertex polygon yields n - 2 triangles. At least three points are required, or
        ' pts(2) below throws.
        Do While pts.Length > 3
            RemoveEar(pts, triangles)
        Loop

        ' Add the last three points as the final triangle.
        ReDim Preserve triangles(triangles.Length)
        triangles(triangles.Length - 1) = _
            New Triangle(pts(0), pts(1), pts(2))

        Return triangles
    End Function
    Private Function GetPerpLL(ByRef RetX As Double, ByRef RetY As Double, ByVal LinePt1 As PNT2D, ByVal LinePt2 As PNT2D, ByVal PickPt As PNT2D) As Boolean
        'this function finds the perpendicular from one point to a line
        Try

            Dim mA As Double
            Dim mP As Double
            Dim bA As Double
            Dim bP As Double
            ' Segments within 0.0000001 degrees (about 1 cm) of vertical take LinePt1.X for the foot,
            ' which avoids a huge or infinite slope. The result is a foot on the infinite line; callers
            ' check PointisBetween for the segment itself.
            If Math.Abs(LinePt1.X - LinePt2.X) < 0.0000001 Then
                RetX = LinePt1.X
                RetY = PickPt.Y
                Return True
            End If
            If LinePt1.Y = LinePt2.Y Then
                RetX = PickPt.X
                RetY = LinePt1.Y
                Return True
            End If

            ' Slope-intercept intersection. For example, the line (0,0)-(2,2) with pick (0,2)
            ' gives mA = 1, mP = -1, bA = 0, bP = 2, so RetX = (0 - 2) / (-1 - 1) = 1 and RetY =
            ' 1. mA is never 0 because equal Y values returned earlier.
            mA = (LinePt1.Y - LinePt2.Y) / (LinePt1.X - LinePt2.X)
            mP = -1 / mA

            bA = LinePt1.Y - mA * LinePt1.X
            bP = PickPt.Y - mP * PickPt.X

            RetX = (bA - bP) / (mP - mA)
            RetY = mA * RetX + bA

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
#End Region
#Region "bearing calculations"
    Friend Function DegtoDMS(ByVal dAngle As Double) As String
        On Error Resume Next

        Dim nNeg As Boolean

        If dAngle < 0 Then nNeg = True
        dAngle = Math.Abs(dAngle)

        Dim nDeg As Double, nMin As Double, nSec As Double
        Dim nPi As Double = 3.14159265358979


        nDeg = Int(dAngle)
        nMin = (dAngle - nDeg) * 60
        nSec = ((nMin - Int(nMin)) * 60)
        ' Rounding carry. 10.99999999 gives seconds that format as 60.000, so seconds reset and
        ' minutes reach 60, which then carries to 11°00'0.000".
        If Format(nSec, "0.000") = "60.000" Then
            nSec = 0
            nMin = nMin + 1
        End If
        nMin = Int(nMin)
        If Format(nMin, "0") = "60" Then
            nMin = 0
            nDeg = nDeg + 1
        End If
        If nNeg = True Then
            nDeg = -1 * nDeg
        End If
        Dim retval As String
        ' Chr(176) is the degree sign and Chr(34) the seconds mark. For example, 12.5 becomes
        ' 12°30'0.000".
        retval = If(nNeg AndAlso nDeg = 0, "-", "") & CStr(CInt(nDeg)) & Chr(176)
        retval = retval & Format(CInt(nMin), "00") & "'"
        retval = retval & Format(nSec, "0.000") & Chr(34)

        Return retval

    End Function
    Friend Function HourstoHMS(ByVal dHours As Double) As String
        On Error Resume Next

        Dim nNeg As Boolean

        If dHours < 0 Then nNeg = True
        dHours = Math.Abs(dHours)

        Dim nHours As Double, nMin As Double, nSec As Double
        Dim nPi As Double = 3.14159265358979


        nHours = Int(dHours)
        nMin = (dHours - nHours) * 60
        nSec = ((nMin - Int(nMin)) * 60)
        If Format(nSec, "00") = "60" Then
            nSec = 0
            nMin = nMin + 1
        End If
        nMin = Int(nMin)
        If Format(nMin, "0") = "60" Then
            nMin = 0
            nHours = nHours + 1
        End If
        If nNeg = True Then
            nHours = -1 * nHours
        End If
        Dim retval As String
        ' For example, 1.5 becomes 01:30:00. Seconds are shown rounded to whole numbers.
        retval = Format(CInt(nHours), "00") & ":"
        retval = retval & Format(CInt(nMin), "00") & ":"
        retval = retval & Format(nSec, "00")

        Return retval

    End Function
#End Region
#Region "a triangle class to serve as a structure for the triangulation functions"
    Public Class Triangle
        ''' <summary>
        ''' Vertices are stored in the order given, which is A, B, C from the ear search.
        ''' </summary>
        Public Points(2) As PointF

        Public Sub New(ByVal p0 As PointF, ByVal p1 As PointF, ByVal p2 As PointF)
            Points(0) = p0
            Points(1) = p1
            Points(2) = p2
        End Sub
    End Class
#End Region
End Module
