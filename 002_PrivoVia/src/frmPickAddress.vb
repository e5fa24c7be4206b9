' Presents a form for choosing a location string for a lat/lng point. The choices are a street,
' intersection or address from lists read out of a local geosearch database, a value computed near
' the point, or the point itself in degrees-minutes or degrees-minutes-seconds. SetLatLng must
' store the point before GetLocation runs, because GetLocation projects the stored coordinate with
' TranslatetoXY and fills the calculate tab through GetLocationText. Cancel and ReturnValue hold
' the outcome once either button closes the form. Two further routines reverse-geocode a point
' through MapQuest web services and hand the address parts back through ByRef arguments.
Imports System.IO
Imports System.Net
Public Class frmPickAddress
    Inherits System.Windows.Forms.Form

#Region "Form Variables"
    ''' <summary>
    ''' Set to True only by the cancel button and to False by the OK button, so it stays False if
    ''' the form is closed some other way.
    ''' </summary>
    Private m_Cancel As Boolean = False
    ''' <summary>
    ''' Filled by the OK button from whichever tab is selected; it stays empty if the form is
    ''' cancelled.
    ''' </summary>
    Private m_ReturnValue As String = ""
    ''' <summary>
    ''' Projected coordinates written by TranslatetoXY, with X taken from longitude and Y from
    ''' latitude; they stay in degrees when GoProjection is "wgs84.txt".
    ''' </summary>
    Private m_X As Double
    Private m_Y As Double
    ''' <summary>
    ''' The point stored by SetLatLng; GetLocation projects these values rather than its own
    ''' arguments.
    ''' </summary>
    Private m_Lat As Double
    Private m_Lng As Double
    ''' <summary>
    ''' These address parts are all reset at the start of GetLocationText and refilled only from
    ''' what the geosearch finds.
    ''' </summary>
    Private m_Address As String = ""
    Private m_Address2 As String = ""
    Private m_Street As String = ""
    Private m_County As String = ""
    Private m_State As String = ""
    Private m_Intersection As String = ""
    ''' <summary>
    ''' Holds the Name of the checked option radio button, recorded by CalculateOption; the default
    ''' matches radStreet once lowercased in the OK handler.
    ''' </summary>
    Private m_calcOption As String = "RadStreet"
    ''' <summary>
    ''' An empty value selects the default projection read by ReadKY1Z, "wgs84.txt" (any case) keeps
    ''' raw degrees, and any other value is a projection file name under the local user application
    ''' data folder.
    ''' </summary>
    Private m_GoProjection As String = ""
#End Region
#Region "Form Properties"
    Friend Property GoProjection() As String
        Get
            Return m_GoProjection
        End Get
        Set(ByVal Value As String)
            m_GoProjection = Value
        End Set
    End Property

    ''' <summary>
    ''' Exposes the Boolean field boxed as Object, so the caller must convert it before testing it.
    ''' </summary>
    Friend ReadOnly Property Cancel() As Object
        Get
            Return m_Cancel
        End Get
    End Property

    Friend ReadOnly Property ReturnValue() As Object
        Get
            Return m_ReturnValue
        End Get
    End Property
#End Region
#Region "Form Functions"
#Region "DegtoDM conversion."
    Friend Function DegtoDMS(ByVal dAngle As Double) As String

        ' Any runtime error makes execution continue with the next statement instead of leaving
        ' the function.
        On Error Resume Next

        Dim iDegrees As Double
        Dim dMinutes As Double
        Dim dSeconds As Double
        Dim bNegative As Boolean
        Dim cPI As Double = Math.PI

        ' The sign is recorded and the arithmetic is done on the absolute value, so that Int
        ' truncates toward zero for both hemispheres.
        If dAngle < 0 Then bNegative = True
        dAngle = Math.Abs(dAngle)
        iDegrees = Int(dAngle)
        dMinutes = (dAngle - iDegrees) * 60
        dSeconds = (dMinutes - Int(dMinutes)) * 60
        ' Rounding carry, as in modGeometry.DegtoDMS: 84.1 gives seconds that format as 60.000.
        If Format(dSeconds, "0.000") = "60.000" Then
            dSeconds = 0
            dMinutes = dMinutes + 1
        End If
        dMinutes = Int(dMinutes)
        ' Carries the minute into the degrees when the seconds carry has pushed the minutes to a
        ' full 60.
        If dMinutes = 60 Then
            dMinutes = 0
            iDegrees = iDegrees + 1
        End If
        If bNegative Then iDegrees = -1 * iDegrees
        ' A negative angle under one degree gives iDegrees of 0, which loses its sign, so the
        ' minus is written explicitly: -0.5 gives "-0°30'0.000"".
        DegtoDMS = If(bNegative AndAlso iDegrees = 0, "-", "") & CInt(iDegrees).ToString & Chr(176)
        DegtoDMS &= (Format(CInt(dMinutes), "00")) & "'"
        DegtoDMS &= Format(dSeconds, "0.000") & """"
    End Function
    Friend Function DegtoDM(ByVal argDeg As Double) As String
        ' Works on the decimal text of the number. For 84.5 the parts are "84" and "5", Val(".5")
        ' gives 0.5, and 0.5 * 60 gives "84°30.000'". A negative value keeps its sign in the
        ' degrees part.
        Try
            Dim tmpString As String = argDeg.ToString
            Dim myVals() As String
            myVals = tmpString.Split(CChar("."))
            Dim tmpMin As Double
            tmpMin = Val("." & myVals(1))
            tmpMin = tmpMin * 60
            Return myVals(0) & Chr(176) & Format(tmpMin, "0.000") & "'"
        Catch ex As Exception
            Return ""
        End Try
    End Function
#End Region
#Region "Reverse geocoding functions"
    Friend Sub MQReverse(ByVal argLat As Double, ByVal argLng As Double, ByRef retStreet As String, ByRef retState As String, ByRef retCity As String, ByRef retCountry As String, ByRef retCounty As String, ByRef RetZip As String)
        Try
            ' The request asks MapQuest's reverse geocoder for JSON with the point given as
            ' "lat,lng" in the location parameter.
            Dim URL As String = "http://www.mapquestapi.com/geocoding/v1/reverse?key=YOUR_MAPQUEST_KEY&inFormat=kvp&outFormat=json&location="
            URL &= argLat.ToString & "," & argLng.ToString
            URL &= "&MaxResults=100&callback=renderReverse"

            Dim myReq As HttpWebRequest = WebRequest.Create(URL)
            Dim myRes As HttpWebResponse = myReq.GetResponse()
            Dim myRead As StreamReader

            myRead = New StreamReader(myRes.GetResponseStream())
            Dim responseStr As String = myRead.ReadToEnd()
            myRead.Close()
            myRes.Close()
            Dim arrItems() As String = Nothing

            Dim tmpBuffer As String = ""
            Dim tmpItem As String = ""
            Dim tmpPosStart As Integer = 0
            Dim tmpPosEnd As Integer = 0
            ' Advances to the second "[" in the response, taken as the start of the location
            ' array, then cuts up to the first "]" after it. The cut begins with the "[" itself
            ' and excludes the closing bracket.
            For x As Integer = 1 To 2
                tmpPosStart = responseStr.IndexOf("[", tmpPosStart + 1)
            Next
            tmpPosEnd = responseStr.IndexOf("]", tmpPosStart)
            tmpBuffer = responseStr.Substring(tmpPosStart, tmpPosEnd - tmpPosStart)

            ' Walks the characters and splits the array into objects wherever "}" is followed by
            ' ",{". Each piece runs from its start up to but not including the "}". Later pieces
            ' start at their "{", and the final piece is closed by a "}" in the last position.
            Dim chartmpBuffer() As Char = tmpBuffer.ToCharArray
            tmpPosStart = 0
            Dim tmpPosLast As Integer = 0
            Dim cntItem As Integer = 0
            For Each x As Char In chartmpBuffer
                If x = "}" Then
                    If tmpPosLast = chartmpBuffer.Length - 1 Then
                        'test for the last element
                        tmpItem = tmpBuffer.Substring(tmpPosStart, tmpPosLast - tmpPosStart)
                        ReDim Preserve arrItems(cntItem)
                        arrItems(cntItem) = tmpItem
                    ElseIf chartmpBuffer(tmpPosLast + 1) = "," Then
                        If chartmpBuffer(tmpPosLast + 2) = "{" Then
                            'Start of another object
                            tmpItem = tmpBuffer.Substring(tmpPosStart, tmpPosLast - tmpPosStart)
                            ReDim Preserve arrItems(cntItem)
                            arrItems(cntItem) = tmpItem
                            cntItem += 1
                            tmpPosStart = tmpPosLast + 2
                        End If

                    End If
                End If
                tmpPosLast += 1
            Next
            ' Every location object is parsed in turn and all the ByRef results are overwritten
            ' for each one, so the last object's values are what the caller receives.
            If arrItems Is Nothing = False Then
                For Each tmpBuffer In arrItems
                    Dim tmpStreet As String = ""
                    Dim tmpMapURL As String = ""
                    Dim tmpLat As String = "0"
                    Dim tmpLng As String = "0"
                    Dim tmpSplit() As String
                    Dim tmpSplit2() As String
                    ' Quotes and braces are stripped so that nested objects flatten into
                    ' comma-separated key:value text. For example "latLng:{lat:33.1" becomes
                    ' "latLng:lat:33.1", which is why the key is read from the second-to-last
                    ' colon piece.
                    tmpBuffer = tmpBuffer.Replace("""", "")
                    tmpBuffer = tmpBuffer.Replace("{", "")
                    tmpBuffer = tmpBuffer.Replace("}", "")
                    tmpSplit = tmpBuffer.Split(CChar(","))

                    Dim tmpAdminCode As Integer = -1
                    Dim tmpAdmin1 As String = ""
                    'Get Admin 1
                    For Each tmpItem In tmpSplit
                        tmpSplit2 = tmpItem.Split(CChar(":"))
                        If tmpSplit2.Length > 1 Then
                            If tmpSplit2(tmpSplit2.Length - 1).ToLower = "county" Then
                                tmpAdmin1 = tmpSplit2(tmpSplit2.Length - 2)
                                tmpAdmin1 = tmpAdmin1.Substring(0, tmpAdmin1.Length - 4)
                            End If

                        End If
                    Next
                    For Each tmpItem In tmpSplit
                        tmpSplit2 = tmpItem.Split(CChar(":"))
                        If tmpSplit2.Length > 1 Then
                            If tmpSplit2(tmpSplit2.Length - 2).ToLower = tmpAdmin1.ToLower Then
                                tmpAdmin1 = tmpSplit2(tmpSplit2.Length - 1)
                            End If
                        End If
                    Next
                    tmpAdminCode = -1
                    Dim tmpAdmin As String = ""
                    'Get Admin 3
                    For Each tmpItem In tmpSplit
                        tmpSplit2 = tmpItem.Split(CChar(":"))
                        If tmpSplit2.Length > 1 Then
                            If tmpSplit2(tmpSplit2.Length - 1).ToLower = "city" Then
                                If tmpSplit2(tmpSplit2.Length - 2).ToLower.StartsWith("admin") Then
                                    tmpAdmin = tmpSplit2(tmpSplit2.Length - 2)
                                    tmpAdmin = tmpAdmin.Substring(0, tmpAdmin.Length - 4)
                                End If
                            End If

                        End If
                    Next
                    For Each tmpItem In tmpSplit
                        tmpSplit2 = tmpItem.Split(CChar(":"))
                        If tmpSplit2.Length > 1 Then
                            If tmpSplit2(tmpSplit2.Length - 2).ToLower = tmpAdmin.ToLower Then
                                tmpAdmin = tmpSplit2(tmpSplit2.Length - 1)
                            End If
                        End If
                    Next

                    ' Key matches here are case-sensitive and each loop keeps its last match, so a
                    ' later "lat" pair overrides an earlier one.
                    For Each tmpItem In tmpSplit
                        tmpSplit2 = tmpItem.Split(CChar(":"))
                        If tmpSplit2.Length > 1 Then
                            If tmpSplit2(tmpSplit2.Length - 2) = "lat" Then
                                tmpLat = tmpSplit2(tmpSplit2.Length - 1)
                            End If
                        End If
                    Next
                    For Each tmpItem In tmpSplit
                        tmpSplit2 = tmpItem.Split(CChar(":"))
                        If tmpSplit2.Length > 1 Then
                            If tmpSplit2(tmpSplit2.Length - 2) = "lng" Then
                                tmpLng = tmpSplit2(tmpSplit2.Length - 1)
                            End If
                        End If

                    Next
                    Dim strZip As String = ""
                    For Each tmpItem In tmpSplit
                        tmpSplit2 = tmpItem.Split(CChar(":"))
                        If tmpSplit2.Length > 1 Then
                            If tmpSplit2(tmpSplit2.Length - 2).ToLower = "postalcode" Then
                                strZip = tmpSplit2(tmpSplit2.Length - 1)
                            End If
                        End If

                    Next
                    For Each tmpItem In tmpSplit
                        tmpSplit2 = tmpItem.Split(CChar(":"))
                        If tmpSplit2.Length > 1 Then
                            If tmpSplit2(tmpSplit2.Length - 2) = "street" Then
                                tmpStreet = tmpSplit2(tmpSplit2.Length - 1)
                            End If
                        End If
                    Next
                    Dim tmpStateAbv As String = ""
                    'Get State
                    For Each tmpItem In tmpSplit
                        tmpSplit2 = tmpItem.Split(CChar(":"))
                        If tmpSplit2.Length > 1 Then
                            If tmpSplit2(tmpSplit2.Length - 1).ToLower = "state" Then
                                tmpStateAbv = tmpSplit2(tmpSplit2.Length - 2)
                                tmpStateAbv = tmpStateAbv.Substring(0, tmpStateAbv.Length - 4)
                            End If

                        End If
                    Next
                    For Each tmpItem In tmpSplit
                        tmpSplit2 = tmpItem.Split(CChar(":"))
                        If tmpSplit2.Length > 1 Then
                            If tmpSplit2(tmpSplit2.Length - 2).ToLower = tmpStateAbv.ToLower Then
                                tmpStateAbv = tmpSplit2(tmpSplit2.Length - 1)
                            End If
                        End If
                    Next
                    Dim tmpCountry As String = ""
                    For Each tmpItem In tmpSplit
                        tmpSplit2 = tmpItem.Split(CChar(":"))
                        If tmpSplit2.Length > 1 Then
                            If tmpSplit2(tmpSplit2.Length - 1).ToLower = "country" Then
                                tmpCountry = tmpSplit2(tmpSplit2.Length - 2)
                                tmpCountry = tmpCountry.Substring(0, tmpCountry.Length - 4)
                            End If

                        End If
                    Next
                    For Each tmpItem In tmpSplit
                        tmpSplit2 = tmpItem.Split(CChar(":"))
                        If tmpSplit2.Length > 1 Then
                            If tmpSplit2(tmpSplit2.Length - 2).ToLower = tmpCountry.ToLower Then
                                tmpCountry = tmpSplit2(tmpSplit2.Length - 1)
                            End If
                        End If
                    Next
                    ' When the form already shows a calculated street but the service returned
                    ' none, "No Match" is reported instead of an empty street.
                    If txtStreet.Text <> "" Then
                        If tmpStreet = "" Then
                            tmpStreet = "No Match"
                        End If
                    End If

                    ' A link holds a colon after its scheme, so the split on colons puts "http" in
                    ' the next piece and the remainder two pieces on. "http:" is prefixed back
                    ' onto that remainder, and the following key that trails after the last comma
                    ' is cut away.
                    Dim items As String() = tmpBuffer.Split(CChar(":"))

                    For i As Integer = 0 To items.Length - 1
                        If items(i).ToLower.Contains("mapurl") Then
                            tmpMapURL = "http:" & items(i + 2)
                            Dim tmpItems() As String = tmpMapURL.Split(CChar(","))
                            tmpMapURL = tmpMapURL.Replace(tmpItems(tmpItems.Length - 1), "")
                            tmpMapURL = tmpMapURL.TrimEnd(CChar(","))
                        End If
                    Next
                    retStreet = tmpStreet
                    ' The county, state and country parts go through the same type-label lookup as
                    ' the city; the country code is then turned into a name by GetCountry.
                    retCity = tmpAdmin
                    retState = tmpStateAbv
                    retCountry = GetCountry(tmpCountry)
                    retCounty = tmpAdmin1
                    RetZip = strZip
                Next
            End If

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' The country's name for the code MapQuest gives as its Country area (adminArea1, e.g. "US"
    ''' gives "United States"), the names OpenMQReverse returns. An unknown code is returned as is.
    ''' </summary>
    Private Function GetCountry(ByVal argCode As String) As String
        Try
            Return New System.Globalization.RegionInfo(argCode.Trim).EnglishName
        Catch ex As Exception
            Return argCode
        End Try
    End Function
    Friend Sub OpenMQReverse(ByVal argLat As Double, ByVal argLng As Double, ByRef retStreet As String, ByRef retState As String, ByRef retCity As String, ByRef retCountry As String, ByRef retCounty As String, ByRef RetZip As String)
        Try
            ' The request asks the Nominatim reverse endpoint on MapQuest's open service for JSON
            ' wrapped in a GsGo callback.
            Dim URL As String = "http://open.mapquestapi.com/nominatim/v1/reverse.php?format=json&json_callback=GsGo&"
            URL &= "lat=" & argLat.ToString & "&lon=" & argLng.ToString

            Dim myReq As HttpWebRequest = WebRequest.Create(URL)
            Dim myRes As HttpWebResponse = myReq.GetResponse()
            Dim myRead As StreamReader

            myRead = New StreamReader(myRes.GetResponseStream())
            Dim responseStr As String = myRead.ReadToEnd()
            myRead.Close()
            myRes.Close()
            Dim arrItems() As String = Nothing

            Dim tmpBuffer As String = ""
            Dim tmpItem As String = ""
            Dim tmpPosStart As Integer = 0
            Dim tmpPosEnd As Integer = 0
            ' The second "{" begins the nested address object, and the text is cut up to the first
            ' "}" after it. Removing quotes and the leading brace leaves plain key:value pairs
            ' separated by commas.
            For x As Integer = 1 To 2
                tmpPosStart = responseStr.IndexOf("{", tmpPosStart + 1)
            Next
            tmpPosEnd = responseStr.IndexOf("}", tmpPosStart)
            tmpBuffer = responseStr.Substring(tmpPosStart, tmpPosEnd - tmpPosStart)

            tmpBuffer = tmpBuffer.Replace("""", "")
            tmpBuffer = tmpBuffer.TrimStart(CChar("{"))
            arrItems = tmpBuffer.Split(CChar(","))
            Dim tmpArray2() As String
            Dim tmpKey As String
            ' Only the keys listed here are copied out, and each key's value is the first colon
            ' piece after it. An argument whose key is missing stays as the caller passed it. When
            ' both hamlet and city appear, the later one fills retCity.
            For Each tmpItem In arrItems
                tmpArray2 = tmpItem.Split(CChar(":"))
                tmpKey = tmpArray2(0).ToLower
                If tmpKey = "road" Then
                    retStreet = tmpArray2(1)
                ElseIf tmpKey = "hamlet" OrElse tmpKey = "city" Then
                    retCity = tmpArray2(1)
                ElseIf tmpKey = "state" Then
                    retState = tmpArray2(1)
                ElseIf tmpKey = "county" Then
                    retCounty = tmpArray2(1)
                ElseIf tmpKey = "country" Then
                    retCountry = tmpArray2(1)
                ElseIf tmpKey = "postcode" Then
                    RetZip = tmpArray2(1)
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub
#End Region
#Region "Coord determination"
    ''' <summary>
    ''' Stores the point for later projection, shows it in both labels and in both text formats, and
    ''' clears earlier calculate-tab results so they cannot be mistaken for the new point's.
    ''' </summary>
    Friend Sub SetLatLng(ByVal argLat As Double, ByVal argLng As Double)
        m_Lat = argLat
        m_Lng = argLng
        labLatLong.Text = "Current Lat,Lng: " & m_Lat.ToString & ", " & m_Lng.ToString
        labLatLng2.Text = "Current Lat,Lng: " & m_Lat.ToString & ", " & m_Lng.ToString
        txtDM.Text = DegtoDM(m_Lat) & ", " & DegtoDM(m_Lng)
        txtDMS.Text = DegtoDMS(m_Lat) & ", " & DegtoDMS(m_Lng)
        ClearCalculate()
    End Sub

    ''' <summary>
    ''' Returns True and sets m_X and m_Y when the point could be placed in the chosen coordinate
    ''' system. Inputs are converted from degrees to radians before Forward.
    ''' </summary>
    Private Function TranslatetoXY(ByVal argLat As Double, ByVal argLng As Double) As Boolean
        Try
            Dim GPSClass As New clsEPSG9802
            If m_GoProjection = "" Then
                ' The default projection is used only if ReadKY1Z succeeds; otherwise the function
                ' falls through and returns False.
                If GPSClass.ReadKY1Z Then
                    GPSClass.Lat = argLat * Math.PI / 180
                    GPSClass.Lng = argLng * Math.PI / 180
                    GPSClass.Forward()
                    m_X = GPSClass.X
                    m_Y = GPSClass.Y
                    GPSClass = Nothing
                    Return True
                End If
            Else
                ' For plain WGS84 no transform is done: X is the longitude and Y the latitude,
                ' both still in degrees.
                If m_GoProjection.ToLower = "wgs84.txt" Then
                    m_X = argLng
                    m_Y = argLat
                    Return True
                Else
                    If GPSClass.ReadProjection(Application.LocalUserAppDataPath & "\" & m_GoProjection) Then
                        GPSClass.Lat = argLat * Math.PI / 180
                        GPSClass.Lng = argLng * Math.PI / 180
                        GPSClass.Forward()
                        m_X = GPSClass.X
                        m_Y = GPSClass.Y
                        GPSClass = Nothing
                        Return True
                    End If
                End If
            End If

            GPSClass = Nothing
            Return False
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Clears the stored address parts, then asks the geosearch layer for features within argWidth
    ''' of the point. It fills the calculate-tab controls and returns the found texts each prefixed
    ''' by "|". For example, an address "12 Main St" and street "Main St" give "|12 Main St|Main
    ''' St". With argAuto False it only clears and returns "".
    ''' </summary>
    Private Function GetLocationText(ByVal argX As Double, ByVal argY As Double, ByVal argWidth As Double, Optional ByVal argAuto As Boolean = True) As String
        Try
            Dim retText As String = ""
            m_Address = ""
            m_Address2 = ""
            m_Street = ""
            m_County = ""
            m_State = ""
            m_Intersection = ""
            If argAuto = False Then Return ""
            Dim tmpDist As Double = 0.0
            Dim chkDist As Double = 9999999
            Dim tmpIntersection As String = ""
            Dim GSClass As New clsXGGs
            If Not GSClass Is Nothing Then
                If GSClass.InitializeSearch(modGeoSyncGo.CheckforSlash(modGeoSyncGo.g_RootWebIDPath) & "GeoSearchLayers\AddressGeoSearch.gse") Then
                    If GSClass.CalculateAddress(argX, argY, argWidth, True) Then
                        If GSClass.m_CalcFeatures Is Nothing = False Then
                            ' Every intersection point is offered in the list, while the
                            ' straight-line distance in projected units keeps the combo text on
                            ' the nearest one seen so far.
                            For Each cf As clsXGFeature In GSClass.m_CalcFeatures
                                If cf.Type = FeatureType.wmtinter_Point Then
                                    cboCalcInter.Items.Add(cf.FullName)
                                    tmpDist = Math.Pow(Math.Pow(argX - cf.X1, 2) + Math.Pow(argY - cf.Y1, 2), 0.5)
                                    If tmpDist < chkDist Then
                                        chkDist = tmpDist
                                        tmpIntersection = cf.FullName
                                        cboCalcInter.Text = tmpIntersection
                                    End If
                                End If
                            Next
                        End If
                        If tmpIntersection <> "" Then
                            m_Intersection = tmpIntersection
                        End If
                        ' An address that starts with "0" is left out of the result and the
                        ' address box.
                        If GSClass.m_CalcAddress.StartsWith("0") = False Then
                            retText &= "|" & GSClass.m_CalcAddress
                            m_Address = GSClass.m_CalcAddress
                            txtAdd.Text = m_Address
                        End If
                        If GSClass.m_CalcMP <> "" Then retText &= "|" & GSClass.m_CalcMP
                        If GSClass.m_CalcPlace <> "" Then
                            ' The first six characters of the place text are dropped; a shorter
                            ' text throws and the function returns "".
                            retText &= "|" & GSClass.m_CalcPlace.Remove(0, 6).Trim
                            m_Address2 = GSClass.m_CalcPlace.Remove(0, 6).Trim
                        End If
                        ' County and state are stored only when a street was found, alongside it.
                        If GSClass.m_CalcStreet <> "" Then
                            retText &= "|" & GSClass.m_CalcStreet
                            m_Street = GSClass.m_CalcStreet
                            m_County = GSClass.m_CalcCounty
                            m_State = GSClass.m_CalcState
                            txtStreet.Text = m_Street
                        End If
                    End If
                End If
            End If
            GSClass = Nothing
            Return retText
        Catch ex As Exception
            Return ""
        End Try
    End Function
#End Region
#Region "Fill Lists"
    Friend Sub FillStreets()
        Try
            Dim tmpPath As String = modGeoSyncGo.CheckforSlash(modGeoSyncGo.g_RootWebIDPath) & "GeoSearchLayers\AddressGeoSearch.gse"
            ' Grouping by fullname gives one list entry per distinct road name from the geosearch
            ' database.
            Dim myReader As DataTableReader = modGeoSyncGo.modGetOdbcDataReader(tmpPath, "select fullname from roadslayer group by fullname", "roadslayer", "YOUR_DB_PASSWORD")
            cboStreets.Items.Clear()
            If myReader Is Nothing = False Then
                While myReader.Read
                    cboStreets.Items.Add(myReader(0))
                End While
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Grouping by location gives one entry per distinct intersection.
    ''' </summary>
    Friend Sub FillIntersection()
        Try
            Dim tmpPath As String = modGeoSyncGo.CheckforSlash(modGeoSyncGo.g_RootWebIDPath) & "GeoSearchLayers\AddressGeoSearch.gse"
            Dim myReader As DataTableReader = modGeoSyncGo.modGetOdbcDataReader(tmpPath, "select location from inter group by location", "roadslayer", "YOUR_DB_PASSWORD")
            cboInter.Items.Clear()
            If myReader Is Nothing = False Then
                While myReader.Read
                    cboInter.Items.Add(myReader(0))
                End While
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Rows with a null or empty name are skipped; each remaining entry is the name followed by the
    ''' address number, as in "Main St 12".
    ''' </summary>
    Friend Sub FillAddress()
        Try
            Dim tmpPath As String = modGeoSyncGo.CheckforSlash(modGeoSyncGo.g_RootWebIDPath) & "GeoSearchLayers\AddressGeoSearch.gse"
            Dim myReader As DataTableReader = modGeoSyncGo.modGetOdbcDataReader(tmpPath, "select add_num, fullname from addresslayer", "roadslayer", "YOUR_DB_PASSWORD")
            cboAdd.Items.Clear()
            If myReader Is Nothing = False Then
                While myReader.Read
                    Dim tmpName As String = ""
                    If Not IsDBNull(myReader(1)) Then tmpName = CStr(myReader(1))
                    If tmpName <> "" Then
                        Dim tmpNum As Integer = 0
                        If Not IsDBNull(myReader(0)) Then tmpNum = CInt(myReader(0))
                        cboAdd.Items.Add(myReader(1) & " " & myReader(0))
                    End If
                End While
            End If
        Catch ex As Exception

        End Try
    End Sub
#End Region
#Region "Tab Control"
    ''' <summary>
    ''' Each list is loaded on the first visit to its tab, while it is still empty. ClearCalculate
    ''' empties the address list, so it is reloaded on the next visit to that tab.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        Select Case TabControl1.SelectedIndex
            Case 0
                If cboStreets.Items.Count = 0 Then
                    FillStreets()
                End If
            Case 1
                If cboInter.Items.Count = 0 Then
                    FillIntersection()
                End If
            Case 2
                If cboAdd.Items.Count = 0 Then
                    FillAddress()
                End If
        End Select
    End Sub
#End Region
#Region "Command Buttons"
    ''' <summary>
    ''' The OK button chooses the value from the selected tab. On the calculate tab m_calcOption
    ''' chooses the control; on the coordinate tab the DM or DMS text is taken. Any other tab index
    ''' leaves the previous return value.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        m_Cancel = False
        Select Case TabControl1.SelectedIndex
            Case 0
                m_ReturnValue = cboStreets.Text
            Case 1
                m_ReturnValue = cboInter.Text
            Case 2
                m_ReturnValue = cboAdd.Text
            Case 3
                Select Case m_calcOption.ToLower
                    Case "radstreet"
                        m_ReturnValue = txtStreet.Text
                    Case "radaddress"
                        m_ReturnValue = txtAdd.Text
                    Case "radpoint"
                        m_ReturnValue = cboPoint.Text
                    Case "radinter"
                        m_ReturnValue = cboCalcInter.Text
                    Case "radgeosearch"
                        m_ReturnValue = txtGeoSearch.Text
                End Select
            Case 4
                If radDM.Checked Then
                    m_ReturnValue = txtDM.Text
                Else
                    m_ReturnValue = txtDMS.Text
                End If
        End Select
        Me.Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        m_Cancel = True
        Me.Close()
    End Sub
#End Region
#Region "Address Dialog"
    ''' <summary>
    ''' Empties the calculated address and street, the address list and the nearest-intersection
    ''' list, so GetLocationText starts from a clean set of controls.
    ''' </summary>
    Private Sub ClearCalculate()
        txtAdd.Text = ""
        txtStreet.Text = ""
        cboAdd.Items.Clear()
        cboAdd.Text = ""
        cboCalcInter.Text = ""
        cboCalcInter.Items.Clear()
    End Sub

    ''' <summary>
    ''' Requires SetLatLng first, since the stored point is projected and not argLat/argLng. A
    ''' translation failure shows a message and leaves the controls cleared.
    ''' </summary>
    Friend Sub GetLocation(ByVal argLat As Double, ByVal argLng As Double)
        ClearCalculate()



        If TranslatetoXY(m_Lat, m_Lng) Then
            ' When Y equals the latitude the point is still in degrees (the WGS84 case), so the
            ' search width is set to 0.0006 degrees. Otherwise the width typed in the box is used,
            ' and non-numeric text gives 0 through Val.
            If m_Y = argLat Then
                txtBox.Text = "0.0006"
                GetLocationText(m_X, m_Y, Val(txtBox.Text))
            Else
                GetLocationText(m_X, m_Y, Val(txtBox.Text))
            End If
        Else
            MsgBox("Translate Failed")
        End If

    End Sub

    ''' <summary>
    ''' Errors from the calculation are swallowed so that the form stays open.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Try
            GetLocation(m_Lat, m_Lng)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' If a location marker is visible on the map, its Tag is read as a DataRow and the first
    ''' column seeds the geosearch text.
    ''' </summary>
    Private Sub frmPickAddress_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim myRow As DataRow
        If g_LinkObject Is Nothing = False Then
            labLatLong.Text = "Current Lat,Lng: " & m_Lat.ToString & ", " & m_Lng.ToString
        End If
        If g_MapForm.LocationMarker Is Nothing = False Then
            If g_MapForm.LocationMarker.IsVisible Then
                myRow = g_MapForm.LocationMarker.Tag
                txtGeoSearch.Text = myRow.Item(0).ToString
            End If
        End If
    End Sub

    ''' <summary>
    ''' Every option radio button is wired here, and both the unchecked and the newly checked button
    ''' raise the event; only the checked one records its Name. Checked and Name are read late-bound
    ''' from the sender.
    ''' </summary>
    Private Sub CalculateOption(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            If sender.checked Then
                m_calcOption = sender.name
            End If
        Catch ex As Exception

        End Try
    End Sub
#End Region
#End Region
#Region "Form Class"

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        AddHandler radStreet.CheckedChanged, AddressOf CalculateOption
        ' The handlers are attached after InitializeComponent because the radio buttons exist only
        ' once it has run.
        AddHandler radAddress.CheckedChanged, AddressOf CalculateOption
        AddHandler radInter.CheckedChanged, AddressOf CalculateOption
        AddHandler radPoint.CheckedChanged, AddressOf CalculateOption
        AddHandler radGeoSearch.CheckedChanged, AddressOf CalculateOption
    End Sub
#End Region 

End Class
