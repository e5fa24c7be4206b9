''' <summary>
''' The convex hull of a point set (the filter boundary the map makes around a layer's features or a
''' network buffer). Points are X = longitude, Y = latitude, treated as plane coordinates.
''' </summary>
Public Class clsConvexHull

    ''' <summary>
    ''' Returns the corners of the smallest convex polygon holding every point, counter-clockwise
    ''' (X to the right, Y up) from the point with the lowest X (lowest Y on a tie), without repeating
    ''' the first corner. Points on an edge are left out and repeated points count once. Fewer than
    ''' three distinct points come back as they are, sorted.
    ''' </summary>
    Friend Function MakeConvexHull(ByVal argPoints As List(Of PointF)) As List(Of PointF)
        Dim lPoints As New List(Of PointF)
        If argPoints Is Nothing Then Return lPoints
        For Each p As PointF In argPoints
            If Not lPoints.Contains(p) Then lPoints.Add(p)
        Next
        lPoints.Sort(Function(a As PointF, b As PointF)
                         If a.X <> b.X Then Return a.X.CompareTo(b.X)
                         Return a.Y.CompareTo(b.Y)
                     End Function)
        If lPoints.Count < 3 Then Return lPoints

        ' Andrew's monotone chain: the lower hull left to right, then the upper hull right to left.
        Dim lHull As New List(Of PointF)
        For Each p As PointF In lPoints
            Do While lHull.Count >= 2 AndAlso Cross(lHull(lHull.Count - 2), lHull(lHull.Count - 1), p) <= 0
                lHull.RemoveAt(lHull.Count - 1)
            Loop
            lHull.Add(p)
        Next
        Dim lLowerCount As Integer = lHull.Count + 1
        For i As Integer = lPoints.Count - 2 To 0 Step -1
            Dim p As PointF = lPoints(i)
            Do While lHull.Count >= lLowerCount AndAlso Cross(lHull(lHull.Count - 2), lHull(lHull.Count - 1), p) <= 0
                lHull.RemoveAt(lHull.Count - 1)
            Loop
            lHull.Add(p)
        Next
        ' The last point added is the first one again.
        lHull.RemoveAt(lHull.Count - 1)
        Return lHull
    End Function

    ''' <summary>Positive when o, a, b turn counter-clockwise, zero when they are in line.</summary>
    Private Shared Function Cross(ByVal o As PointF, ByVal a As PointF, ByVal b As PointF) As Double
        Return (CDbl(a.X) - o.X) * (CDbl(b.Y) - o.Y) - (CDbl(a.Y) - o.Y) * (CDbl(b.X) - o.X)
    End Function

End Class
