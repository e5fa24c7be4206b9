''' <summary>
''' Kinds of the features CalculateAddress lists in m_CalcFeatures (clsXGFeature.Type).
''' </summary>
Public Enum FeatureType
    wmtroads_Line = 1
    wmtinter_Point = 2
End Enum

''' <summary>
''' GeoSearch over an address search file (AddressGeoSearch.gse): the roads in roadslayer (fid,
''' fullname, city, state, county, zipcode, lfrom, lto, rfrom, rto, x1, y1), the straight pieces of
''' each road in pnts (fid, pid, len, x1, y1, x2, y2, in digitized order) and the intersections in
''' inter (location, street1, street2, city, state, county, zipcode, x1, y1). The file's coordinates
''' are in the projection GoProjection names (a .prj text in the user's application data folder, as
''' frmDesktop.SavePRJFiles writes them; none means Kentucky single zone) or, with IsWGS84, in
''' degrees. Searches give rows with ylat/xlong in degrees; CalculateAddress works in the file's
''' units.
''' </summary>
Public Class clsXGGs

    Private Const m_PWD As String = "DB_PASSWORD_PLACEHOLDER"

    Private m_IsWGS84 As Boolean = False
    Private m_GoProjection As String = ""
    Private m_File As String = ""
    Private m_Transformer As clsEPSG9802 = Nothing
    Private m_Results As DataSet = Nothing

    ' Results of CalculateAddress.
    Public m_CalcAddress As String = ""
    Public m_CalcMP As String = ""
    Public m_CalcPlace As String = ""
    Public m_CalcStreet As String = ""
    Public m_CalcCounty As String = ""
    Public m_CalcState As String = ""
    Public m_CalcFeatures As List(Of clsXGFeature) = Nothing

    Public Property IsWGS84 As Boolean
        Get
            Return m_IsWGS84
        End Get
        Set(ByVal value As Boolean)
            m_IsWGS84 = value
        End Set
    End Property

    Public Property GoProjection As String
        Get
            Return m_GoProjection
        End Get
        Set(ByVal value As String)
            m_GoProjection = value
        End Set
    End Property

    ''' <summary>
    ''' Opens the search file and its projection. False when the file is missing or the projection
    ''' file cannot be read.
    ''' </summary>
    Friend Function InitializeSearch(ByVal argFile As String) As Boolean
        m_File = ""
        m_Results = Nothing
        m_Transformer = Nothing
        If Not IO.File.Exists(argFile) Then Return False
        If Not m_IsWGS84 And m_GoProjection.ToLower <> "wgs84.txt" Then
            m_Transformer = New clsEPSG9802
            If m_GoProjection = "" Then
                m_Transformer.ReadKY1Z()
            ElseIf Not m_Transformer.ReadProjection(Application.LocalUserAppDataPath & "\" & m_GoProjection) Then
                m_Transformer = Nothing
                Return False
            End If
        End If
        m_File = argFile
        Return True
    End Function

    ''' <summary>
    ''' Turns a point of the search file into degrees in place: X becomes the longitude, Y the
    ''' latitude. Degrees (IsWGS84) are left as they are.
    ''' </summary>
    Friend Sub ConvertXY(ByRef argX As Double, ByRef argY As Double)
        If m_Transformer Is Nothing Then Exit Sub
        m_Transformer.X = argX
        m_Transformer.Y = argY
        m_Transformer.Reverse()
        argX = m_Transformer.Lng
        argY = m_Transformer.Lat
    End Sub

    ''' <summary>
    ''' The rows of the last FindAddress or FindIntersection: the found text, city, state, county,
    ''' zipcode, ylat and xlong.
    ''' </summary>
    Friend Function GetResults() As DataSet
        Return m_Results
    End Function

    ''' <summary>
    ''' Finds "number street": every road whose name starts with the street (ignoring case) and
    ''' whose left or right range holds the number with the range's odd/even, placed at the
    ''' number's share of the range along the road. argServer names the search server of the
    ''' GeoSearch service; the search file is the only one here.
    ''' </summary>
    Friend Function FindAddress(ByVal argText As String, ByVal argServer As Integer) As Boolean
        m_Results = NewResults("Address")
        Dim parts() As String = argText.Trim.Split(New Char() {" "c}, 2, StringSplitOptions.RemoveEmptyEntries)
        If parts.Length < 2 OrElse Not IsNumeric(parts(0)) Then Return False
        Dim houseNumber As Integer = CInt(Val(parts(0)))
        Dim street As String = parts(1).Trim.ToUpper
        Dim roads As DataTable = ReadTable("select * from roadslayer", "roadslayer")
        If roads Is Nothing Then Return False
        Dim pnts As DataTable = Nothing
        For Each rw As DataRow In roads.Rows
            If Not rw("fullname").ToString.ToUpper.StartsWith(street) Then Continue For
            Dim t As Double
            If Not InRange(houseNumber, rw("lfrom"), rw("lto"), t) AndAlso Not InRange(houseNumber, rw("rfrom"), rw("rto"), t) Then Continue For
            If pnts Is Nothing Then pnts = ReadTable("select * from pnts", "pnts")
            Dim x, y As Double
            PointAlong(rw, pnts, t, x, y)
            ConvertXY(x, y)
            AddResult(houseNumber.ToString & " " & rw("fullname").ToString, rw, x, y)
        Next
        Return m_Results.Tables(0).Rows.Count > 0
    End Function

    ''' <summary>
    ''' Finds the intersections of "street1,street2" (either order; names match from their start,
    ''' ignoring case), or with one name every intersection whose location holds it.
    ''' </summary>
    Friend Function FindIntersection(ByVal argText As String) As Boolean
        m_Results = NewResults("Location")
        Dim names() As String = argText.ToUpper.Split(","c)
        For i As Integer = 0 To names.Length - 1
            names(i) = names(i).Trim
        Next
        If names(0) = "" Then Return False
        Dim inter As DataTable = ReadTable("select * from inter", "inter")
        If inter Is Nothing Then Return False
        For Each rw As DataRow In inter.Rows
            Dim s1 As String = rw("street1").ToString.ToUpper
            Dim s2 As String = rw("street2").ToString.ToUpper
            Dim found As Boolean
            If names.Length > 1 AndAlso names(1) <> "" Then
                found = (s1.StartsWith(names(0)) And s2.StartsWith(names(1))) Or (s1.StartsWith(names(1)) And s2.StartsWith(names(0)))
            Else
                found = rw("location").ToString.ToUpper.Contains(names(0))
            End If
            If found Then
                Dim x As Double = Val(rw("x1").ToString)
                Dim y As Double = Val(rw("y1").ToString)
                ConvertXY(x, y)
                AddResult(rw("location").ToString, rw, x, y)
            End If
        Next
        Return m_Results.Tables(0).Rows.Count > 0
    End Function

    ''' <summary>
    ''' The address at a point given in the search file's units: the nearest road within argWidth,
    ''' the side of the road the point lies on (left of the digitized direction takes lfrom-lto) and
    ''' the number at the point's share of the road's length, with the range's odd/even. Sets
    ''' m_CalcAddress ("number street"), m_CalcStreet, m_CalcCounty, m_CalcState, m_CalcPlace
    ''' ("Place:" and the city) and m_CalcFeatures (the road and, with argIntersections, the
    ''' intersections within argWidth). m_CalcMP stays empty: the file holds no mile posts.
    ''' False when neither a road nor an intersection is near.
    ''' </summary>
    Friend Function CalculateAddress(ByVal argX As Double, ByVal argY As Double, ByVal argWidth As Double, ByVal argIntersections As Boolean) As Boolean
        m_CalcAddress = ""
        m_CalcMP = ""
        m_CalcPlace = ""
        m_CalcStreet = ""
        m_CalcCounty = ""
        m_CalcState = ""
        m_CalcFeatures = New List(Of clsXGFeature)
        Dim roads As DataTable = ReadTable("select * from roadslayer", "roadslayer")
        If roads Is Nothing Then Return False
        Dim pnts As DataTable = ReadTable("select * from pnts", "pnts")

        Dim bestRow As DataRow = Nothing
        Dim bestDist As Double = argWidth
        Dim bestT As Double, bestLeft As Boolean, bestX, bestY As Double
        For Each rw As DataRow In roads.Rows
            Dim pieces As Double()() = GetPieces(rw, pnts)
            Dim total As Double = 0
            For Each p As Double() In pieces
                total += p(4)
            Next
            Dim sta As Double = 0
            For Each p As Double() In pieces
                ' p = x1, y1, x2, y2, len: the point's foot on the piece, clamped to its ends.
                Dim dx As Double = p(2) - p(0), dy As Double = p(3) - p(1)
                Dim l2 As Double = dx * dx + dy * dy
                Dim f As Double = 0
                If l2 > 0 Then f = Math.Max(0, Math.Min(1, ((argX - p(0)) * dx + (argY - p(1)) * dy) / l2))
                Dim fx As Double = p(0) + f * dx, fy As Double = p(1) + f * dy
                Dim d As Double = Math.Sqrt((argX - fx) ^ 2 + (argY - fy) ^ 2)
                If d <= bestDist Then
                    bestDist = d
                    bestRow = rw
                    bestT = 0
                    If total > 0 Then bestT = (sta + f * p(4)) / total
                    bestLeft = (dx * (argY - p(1)) - dy * (argX - p(0))) > 0
                    bestX = fx
                    bestY = fy
                End If
                sta += p(4)
            Next
        Next

        If Not bestRow Is Nothing Then
            Dim rFrom As Integer, rTo As Integer
            If bestLeft Then
                rFrom = CInt(Val(bestRow("lfrom").ToString)) : rTo = CInt(Val(bestRow("lto").ToString))
            Else
                rFrom = CInt(Val(bestRow("rfrom").ToString)) : rTo = CInt(Val(bestRow("rto").ToString))
            End If
            Dim houseNumber As Integer = CInt(rFrom + bestT * (rTo - rFrom))
            ' The number takes the odd/even of its range, one step back toward the range's start.
            If rFrom <> 0 AndAlso (houseNumber Mod 2) <> (rFrom Mod 2) Then houseNumber -= Math.Sign(rTo - rFrom)
            m_CalcStreet = bestRow("fullname").ToString
            m_CalcAddress = houseNumber.ToString & " " & m_CalcStreet
            m_CalcCounty = bestRow("county").ToString
            m_CalcState = bestRow("state").ToString
            If bestRow("city").ToString <> "" Then m_CalcPlace = "Place:" & bestRow("city").ToString
            Dim rf As New clsXGFeature
            rf.Type = FeatureType.wmtroads_Line
            rf.ID = CInt(Val(bestRow("fid").ToString))
            rf.FullName = m_CalcStreet
            rf.LayerName = "roadslayer"
            rf.X1 = bestX
            rf.Y1 = bestY
            m_CalcFeatures.Add(rf)
        End If

        If argIntersections Then
            Dim inter As DataTable = ReadTable("select * from inter", "inter")
            If Not inter Is Nothing Then
                For Each rw As DataRow In inter.Rows
                    Dim x As Double = Val(rw("x1").ToString)
                    Dim y As Double = Val(rw("y1").ToString)
                    If Math.Sqrt((argX - x) ^ 2 + (argY - y) ^ 2) <= argWidth Then
                        Dim f As New clsXGFeature
                        f.Type = FeatureType.wmtinter_Point
                        f.FullName = rw("location").ToString
                        f.LayerName = "inter"
                        f.X1 = x
                        f.Y1 = y
                        m_CalcFeatures.Add(f)
                    End If
                Next
            End If
        End If
        Return m_CalcFeatures.Count > 0
    End Function

    Private Function ReadTable(ByVal argSQL As String, ByVal argTable As String) As DataTable
        If m_File = "" Then Return Nothing
        Dim rd As DataTableReader = modGetOdbcDataReader(m_File, argSQL, argTable, m_PWD)
        If rd Is Nothing Then Return Nothing
        Dim dt As New DataTable(argTable)
        dt.Load(rd)
        Return dt
    End Function

    Private Function NewResults(ByVal argFirstColumn As String) As DataSet
        Dim ds As New DataSet
        Dim dt As DataTable = ds.Tables.Add("results")
        dt.Columns.Add(argFirstColumn, GetType(String))
        dt.Columns.Add("city", GetType(String))
        dt.Columns.Add("state", GetType(String))
        dt.Columns.Add("county", GetType(String))
        dt.Columns.Add("zipcode", GetType(String))
        dt.Columns.Add("ylat", GetType(Double))
        dt.Columns.Add("xlong", GetType(Double))
        Return ds
    End Function

    Private Sub AddResult(ByVal argText As String, ByVal argRow As DataRow, ByVal argX As Double, ByVal argY As Double)
        Dim r As DataRow = m_Results.Tables(0).Rows.Add
        r(0) = argText
        For Each c As String In New String() {"city", "state", "county", "zipcode"}
            If argRow.Table.Columns.Contains(c) Then r(c) = argRow(c).ToString
        Next
        r("ylat") = argY
        r("xlong") = argX
    End Sub

    ''' <summary>
    ''' True when argNum lies in the range from-to (either way round) and, for a range that does not
    ''' start at 0, has the odd/even of its start; argT is then its share of the way from "from" to
    ''' "to".
    ''' </summary>
    Private Function InRange(ByVal argNum As Integer, ByVal argFrom As Object, ByVal argTo As Object, ByRef argT As Double) As Boolean
        Dim rFrom As Integer = CInt(Val(argFrom.ToString))
        Dim rTo As Integer = CInt(Val(argTo.ToString))
        If rFrom = 0 And rTo = 0 Then Return False
        If argNum < Math.Min(rFrom, rTo) Or argNum > Math.Max(rFrom, rTo) Then Return False
        If rFrom <> 0 AndAlso (argNum Mod 2) <> (rFrom Mod 2) Then Return False
        argT = 0
        If rTo <> rFrom Then argT = (argNum - rFrom) / (rTo - rFrom)
        Return True
    End Function

    ''' <summary>
    ''' The road's pieces in digitized order as x1, y1, x2, y2, len; a road without pieces is the
    ''' single point x1, y1.
    ''' </summary>
    Private Function GetPieces(ByVal argRoad As DataRow, ByVal argPnts As DataTable) As Double()()
        Dim lst As New List(Of Double())
        If Not argPnts Is Nothing Then
            For Each p As DataRow In argPnts.Select("fid = " & CInt(Val(argRoad("fid").ToString)), "pid")
                Dim x1 As Double = Val(p("x1").ToString), y1 As Double = Val(p("y1").ToString)
                Dim x2 As Double = Val(p("x2").ToString), y2 As Double = Val(p("y2").ToString)
                Dim l As Double = Val(p("len").ToString)
                If l <= 0 Then l = Math.Sqrt((x2 - x1) ^ 2 + (y2 - y1) ^ 2)
                lst.Add(New Double() {x1, y1, x2, y2, l})
            Next
        End If
        If lst.Count = 0 Then
            Dim x As Double = Val(argRoad("x1").ToString), y As Double = Val(argRoad("y1").ToString)
            lst.Add(New Double() {x, y, x, y, 0})
        End If
        Return lst.ToArray
    End Function

    ''' <summary>
    ''' The point at share argT of the road's length.
    ''' </summary>
    Private Sub PointAlong(ByVal argRoad As DataRow, ByVal argPnts As DataTable, ByVal argT As Double, ByRef argX As Double, ByRef argY As Double)
        Dim pieces As Double()() = GetPieces(argRoad, argPnts)
        Dim total As Double = 0
        For Each p As Double() In pieces
            total += p(4)
        Next
        Dim target As Double = argT * total
        Dim sta As Double = 0
        For Each p As Double() In pieces
            If sta + p(4) >= target Then
                Dim f As Double = 0
                If p(4) > 0 Then f = (target - sta) / p(4)
                argX = p(0) + f * (p(2) - p(0))
                argY = p(1) + f * (p(3) - p(1))
                Exit Sub
            End If
            sta += p(4)
        Next
        argX = pieces(pieces.Length - 1)(2)
        argY = pieces(pieces.Length - 1)(3)
    End Sub

End Class
