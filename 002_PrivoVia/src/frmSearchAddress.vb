' Geocodes an address typed into the street, city, state and zip fields through a web geocoding
' service and turns each match into a ListBox1 entry of the form text[lat,lon],url. A search
' handler resets the latitude and longitude boxes and the list, sends the request, and parses the
' reply by splitting strings rather than with a JSON or XML parser. Selecting an entry parses that
' same text back into TextBox3 (latitude), TextBox4 (longitude) and LinkLabel2.Tag, so every code
' path that adds list entries must keep the bracket format. Button2 then passes the two box values
' to g_MapForm.
Imports System.IO.IsolatedStorage.IsolatedStorageFile
Imports System.Net
Imports System.IO
Imports System.Xml
Public Class frmSearchAddress

    ''' <summary>
    ''' Raw reply text from the most recent GetResultsGeocodio call.
    ''' </summary>
    Private m_sRet As String = ""

    ''' <summary>
    ''' Shared result buffer. GetResultsGeocodio clears and refills it and returns this same list,
    ''' so the next call also empties a list a caller got earlier.
    ''' </summary>
    Private m_Results As List(Of GeoADD) = New List(Of GeoADD)

#Region "old"
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Hides rather than closes, so the form instance, its fields and the current list are
        ' still there the next time it is shown.
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Parses a JSON reply by hand. It cuts out the text between the second '[' and the next ']',
    ''' splits that text into per-result entries at each '},{' boundary, and reads label:value
    ''' fields to build street,city,state[lat,lon],url lines. Any exception is swallowed, so the
    ''' list keeps whatever was added before the failure.
    ''' </summary>
    Private Sub OLDSEARCH()

        ShowWorkingGo(True, "Geocoding...")
        ' Lets the form repaint the working indicator before the blocking web request.
        Application.DoEvents()
        Dim strOutput As StreamReader
        Dim request As HttpWebRequest
        Dim response As HttpWebResponse = Nothing
        Dim intc1 As Integer, intc2 As Integer, strRet() As String = Nothing
        ' Sets latitude and longitude to zero and disables the result link until a new entry is
        ' selected.
        TextBox3.Text = 0
        TextBox4.Text = 0
        ListBox1.Items.Clear()
        LinkLabel2.Enabled = False
        Try
            Dim strURL As String = "http://www.mapquestapi.com/geocoding/v1/address?key=YOUR_MAPQUEST_KEY&inFormat=kvp&outFormat=json&location="
            ' The fields are joined with commas and escaped as one query value, so an empty field
            ' still leaves its comma in place.
            strURL &= Uri.EscapeDataString(txtStreet.Text & "," & txtCity.Text & "," & cboState.Text & "," & txtZipcode.Text)
            strURL &= "&MaxResults=100&callback=renderGeocode"
            ' http://www.mapquestapi.com/geocoding/v1/address?key=KEY&inFormat=kvp&outFormat=json&location=Washington,DC
            'http://dev.virtualearth.net/REST/v1/Locations?countryRegion=Us&locality=<CITY>&adminDistrict=<STATE>&postalCode=<ZIP>&addressLine=<STREET>&key=<API KEY>


            'Return as is - not client side - will get crazy 
            request = CType(WebRequest.Create(strURL), HttpWebRequest)
            response = CType(request.GetResponse(), HttpWebResponse)
            strOutput = New StreamReader(response.GetResponseStream())
            Dim strContents As String = strOutput.ReadToEnd()
            'izLoc, "items":[{"id":"6853964","title":"EXPWY to US 22, Portland, OR",

            'get the items
            Dim sLat As String = ""
            Dim sLon As String = ""
            Dim sEntry As String = ""
            Dim sStreet As String = ""
            Dim sweb As String = ""


            Dim sItem As String = ""
            Dim isIn As Integer = 0

            ' Two searches leave intc1 on the second '[' of the reply. Each search starts one
            ' character past the previous hit, so a '[' at index 0 is not counted.
            For intc2 = 1 To 2
                intc1 = strContents.IndexOf("[", intc1 + 1)
            Next


            intc2 = strContents.IndexOf("]", intc1)

            sItem = strContents.Substring(intc1, intc2 - intc1)

            Dim c As Char
            Dim cs As Char() = sItem.ToCharArray

            intc1 = 0
            isIn = 0
            ' For sItem '[{a},{b}', the '}' at index 3 is followed by ',{', so '[{a' is stored and
            ' intc1 moves to the '{' at index 5. The '}' at index 7 is the last character, so '{b'
            ' becomes the final entry. A final entry is stored only when sItem ends in '}'.
            For intc2 = 0 To cs.Length - 1

                c = cs(intc2)

                If c = "}" Then
                    If intc2 = sItem.Length - 1 Then
                        'end
                        sEntry = sItem.Substring(intc1, intc2 - intc1)
                        ReDim Preserve strRet(isIn)
                        strRet(isIn) = sEntry
                    Else
                        If sItem(intc2 + 1) = "," Then
                            If sItem(intc2 + 2) = "{" Then
                                sEntry = sItem.Substring(intc1, intc2 - intc1)
                                ReDim Preserve strRet(isIn)
                                strRet(isIn) = sEntry
                                isIn = isIn + 1
                                intc1 = intc2 + 2

                            End If
                        End If

                    End If

                End If

            Next
            ' Each entry has its quotes and braces removed and is split on commas into fields.
            ' Where a field is read, the value is the last ':' part and the label is the part
            ' before it.
            If strRet Is Nothing = False Then
                For Each scurItem As String In strRet
                    sStreet = ""
                    sweb = ""
                    sLat = "0"
                    sLon = "0"
                    scurItem = scurItem.Replace(ControlChars.Quote, "")
                    scurItem = scurItem.Replace("{", "")
                    scurItem = scurItem.Replace("}", "")
                    Dim args() As String = scurItem.Split(",")
                    Dim lccity As Integer = -1
                    Dim scty As String = ""
                    'do city

                    For Each a1 As String In args
                        Dim args1() As String = a1.Split(":")
                        If args1.Length > 1 Then
                            If args1(args1.Length - 1).ToLower = "county" Then
                                scty = args1(args1.Length - 2)
                                scty = scty.Substring(0, scty.Length - 4)
                            End If
                        End If
                    Next
                    For Each a1 As String In args
                        Dim args1() As String = a1.Split(":")
                        If args1.Length > 1 Then
                            If args1(args1.Length - 2).ToLower = scty.ToLower Then
                                'issue - area code returning as city only
                            End If
                        End If
                    Next

                    Dim lrecity As Integer = -1
                    Dim scty2 As String = ""
                    'do city
                    For Each a1 As String In args
                        Dim args1() As String = a1.Split(":")
                        If args1.Length > 1 Then
                            If args1(args1.Length - 1).ToLower = "city" Then
                                If args1(args1.Length - 2).ToLower.StartsWith("admin") Then
                                    scty2 = args1(args1.Length - 2)
                                    scty2 = scty2.Substring(0, scty2.Length - 4)
                                End If
                            End If
                        End If
                    Next
                    For Each a1 As String In args
                        Dim args1() As String = a1.Split(":")
                        If args1.Length > 1 Then
                            If args1(args1.Length - 2).ToLower = scty2.ToLower Then
                                scty2 = args1(args1.Length - 1)
                            End If
                        End If
                    Next

                    ' The lat, lng and street labels must match exactly, including case. If
                    ' several fields match, the last one wins, and missing coordinates stay '0'.
                    For Each a1 As String In args
                        Dim args1() As String = a1.Split(":")
                        If args1.Length > 1 Then
                            If args1(args1.Length - 2) = "lat" Then
                                sLat = args1(args1.Length - 1)
                            End If
                        End If
                    Next
                    For Each a1 As String In args
                        Dim args1() As String = a1.Split(":")
                        If args1.Length > 1 Then
                            If args1(args1.Length - 2) = "lng" Then
                                sLon = args1(args1.Length - 1)
                            End If
                        End If
                    Next
                    For Each a1 As String In args
                        Dim args1() As String = a1.Split(":")
                        If args1.Length > 1 Then
                            If args1(args1.Length - 2) = "street" Then
                                sStreet = args1(args1.Length - 1)
                            End If
                        End If
                    Next

                    Dim sState2 As String = ""
                    ' State uses the same two-step key lookup as the city, without the 'admin'
                    ' prefix check.
                    For Each a1 As String In args
                        Dim args1() As String = a1.Split(":")
                        If args1.Length > 1 Then
                            If args1(args1.Length - 1).ToLower = "state" Then
                                sState2 = args1(args1.Length - 2)
                                sState2 = sState2.Substring(0, sState2.Length - 4)
                            End If
                        End If
                    Next
                    For Each a1 As String In args
                        Dim args1() As String = a1.Split(":")
                        If args1.Length > 1 Then
                            If args1(args1.Length - 2).ToLower = sState2.ToLower Then
                                sState2 = args1(args1.Length - 1)
                            End If
                        End If
                    Next

                    ' Only a search that included a street gets 'No Match' for a missing street,
                    ' so searches without a street leave that part blank.
                    If txtStreet.Text <> "" Then
                        If sStreet = "" Then
                            sStreet = "No Match"
                        End If
                    End If

                    args = scurItem.Split(":")

                    For intc1 = 0 To args.Length - 1
                        If args(intc1).ToLower.Contains("mapurl") Then
                            sweb = "http:" & args(intc1 + 2)
                            Dim x() As String = sweb.Split(",")
                            sweb = sweb.Replace(x(x.Length - 1), "")
                            sweb = sweb.TrimEnd(",")
                        End If
                    Next


                    ' This line must keep the street,city,state[lat,lon],url layout that
                    ' ListBox1_SelectedIndexChanged parses. TrimStart removes the leading commas
                    ' left when the street, or the street and city, are empty.
                    sItem = sStreet & "," & scty2 & "," & sState2 & "[" & sLat & "," & sLon & "]," & sweb
                    sItem = sItem.TrimStart(",")
                    'totals&list
                    ListBox1.Items.Add(sItem)
                Next
            End If

        Catch ex As Exception


        End Try
        ShowWorkingGo(False, "")
    End Sub
    ''' <summary>
    ''' Reads an XML reply by scanning for the text of the lat=, lon= and display_name= attributes
    ''' instead of parsing the XML. The nth value of each list is then combined into one
    ''' 'title,[lat,lon],' entry with an empty URL part.
    ''' </summary>
    Private Sub Oldsearch2(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ShowWorkingGo(True, "Geocoding...")
        Application.DoEvents()
        Dim strOutput As StreamReader
        Dim request As HttpWebRequest
        Dim response As HttpWebResponse = Nothing
        Dim intc1 As Integer, intc2 As Integer, strRet() As String = Nothing

        TextBox3.Text = 0
        TextBox4.Text = 0
        ListBox1.Items.Clear()
        LinkLabel2.Enabled = False

        Try
            Dim s As String = "http://203.0.113.10/search?q="
            s &= txtStreet.Text & "," & txtCity.Text & "," & cboState.Text & "," & txtZipcode.Text
            s &= "&format=xml&Limit=3"
            request = CType(WebRequest.Create(s), HttpWebRequest)
            response = CType(request.GetResponse(), HttpWebResponse)
            strOutput = New StreamReader(response.GetResponseStream())
            Dim strContents As String = strOutput.ReadToEnd()
            'izLoc, "items":[{"id":"6853964","title":"EXPWY to US 22, Portland, OR",

            'get the items
            Dim itLat As New List(Of String)
            Dim itLon As New List(Of String)
            Dim itTitle As New List(Of String)
            Dim sItem As String = ""
            Dim intc3 As Integer = 0
            intc1 = 0
            Do Until intc1 = -1
                ' Each search starts one character past the previous hit. Mid is 1-based, so
                ' Mid(s, i) starts one character before the 0-based match, and the value is the
                ' text between the first two single quotes. For "<p lat='1.5'>" the match is at
                ' index 3, and the split gives " lat=", "1.5", ">", so the value is "1.5".
                intc1 = strContents.IndexOf("lat=", intc1 + 1)
                If intc1 = -1 Then Exit Do
                Dim substr = Mid(strContents, intc1)
                strRet = substr.Split("'")
                sItem = strRet(1)
                itLat.Add(sItem)
            Loop

            intc1 = 0
            Do Until intc1 = -1
                intc1 = strContents.IndexOf("lon=", intc1 + 1)
                If intc1 = -1 Then Exit Do
                Dim substr = Mid(strContents, intc1)
                strRet = substr.Split("'")
                sItem = strRet(1)
                itLon.Add(sItem)
            Loop
            intc1 = 0
            Do Until intc1 = -1
                intc1 = strContents.IndexOf("display_name=", intc1 + 1)
                If intc1 = -1 Then Exit Do
                Dim substr = Mid(strContents, intc1)
                strRet = substr.Split("'")
                sItem = strRet(1)
                itTitle.Add(sItem)
            Loop
            'totals&list
            Dim inttot As Integer = itTitle.Count - 1
            ' The number of titles sets the number of entries, and the lat and lon lists are read
            ' at the same index.
            For intc3 = 0 To inttot
                ' Because the entry ends in '],', the URL part is empty, so the selection handler
                ' sets LinkLabel2.Tag to an empty string.
                sItem = itTitle(intc3) & ",[" & itLat(intc3) & "," & itLon(intc3) & "],"
                ListBox1.Items.Add(sItem)
            Next

        Catch ex As Exception

        End Try
        ShowWorkingGo(False, "")
    End Sub
    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        If ListBox1.SelectedIndex < 0 Then Exit Sub
        Dim as1() As String = ListBox1.SelectedItem.ToString.Split("[")
        Dim as2() As String = as1(as1.Length - 1).Split(",")
        TextBox3.Text = as2(0)
        Dim as3() As String = as2(1).Split("]")
        TextBox4.Text = as3(0)
        Dim as4() As String = ListBox1.SelectedItem.ToString.Split("]")
        ' Only the piece right after the first ']' becomes the link target, with its surrounding
        ' commas trimmed.
        LinkLabel2.Tag = as4(1).Trim(",")
        LinkLabel2.Enabled = True

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Setting SelectedIndex raises SelectedIndexChanged, which fills TextBox3 and TextBox4
        ' before they are read below.
        If ListBox1.Items.Count = 0 Then Exit Sub
        If ListBox1.SelectedItem Is Nothing Then
            ListBox1.SelectedIndex = 0
            Application.DoEvents()
        End If
        ' ZoomtoXY gets longitude (TextBox4) first, while SetPickPnt gets latitude first plus the
        ' selected entry text as its third argument.
        g_MapForm.ZoomtoXY(TextBox4.Text, TextBox3.Text)
        g_MapForm.SetPickPnt(TextBox3.Text, TextBox4.Text, ListBox1.SelectedItem.ToString)
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Dim process As New Process
        process.StartInfo.UseShellExecute = True
        process.StartInfo.FileName = "http://www.mapquest.com"
        process.Start()
    End Sub

    Private Sub frmSearchAddress_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' The state abbreviations come from a resource string with one per line. Trimming each
        ' piece removes any line-break characters left by the split.
        Dim sStateAbbrs As String = My.Resources.stabbr
        Dim as1() As String = sStateAbbrs.Split(ControlChars.CrLf)
        Dim as2 As String
        For Each as2 In as1
            cboState.Items.Add(as2.Trim)
        Next
    End Sub

    Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        Try
            Dim process As New Process
            process.StartInfo.UseShellExecute = True
            ' The target is the URL parsed from the selected entry. An empty or unusable target
            ' makes Start throw, and the exception is swallowed.
            process.StartInfo.FileName = LinkLabel2.Tag
            process.Start()
        Catch ex As Exception

        End Try

    End Sub
#End Region
    ''' <summary>
    ''' Sends one comma-joined, escaped query to the geocoding service, passes the reply to
    ''' GetResultsGeocodio, and lists each result as 'number street suffix
    ''' postdirectional,city,state[lat,lng],'. Errors are swallowed and the response is closed in
    ''' Finally; because entries are added only after parsing succeeds, a failed search leaves the
    ''' list empty.
    ''' </summary>
    Private Sub butSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSearch.Click
        ShowWorkingGo(True, "Geocoding...")
        Application.DoEvents()
        Dim strOutput As StreamReader
        Dim request As HttpWebRequest
        Dim response As HttpWebResponse = Nothing
        Dim intc1 As Integer, intc2 As Integer, strRet() As String = Nothing
        TextBox3.Text = 0
        TextBox4.Text = 0
        ListBox1.Items.Clear()
        LinkLabel2.Enabled = False
        Try

            Dim strQ As String = ""
            Dim strURL = "https://api.geocod.io/v1/geocode?q=<S>&api_key=YOUR_GEOCODIO_API_KEY"
            strQ = txtStreet.Text & "," & txtCity.Text & "," & cboState.Text & "," & txtZipcode.Text
            strURL = strURL.Replace("<S>", Uri.EscapeDataString(strQ))

            request = CType(WebRequest.Create(strURL), HttpWebRequest)
            response = CType(request.GetResponse(), HttpWebResponse)
            strOutput = New StreamReader(response.GetResponseStream())
            Dim strContents As String = strOutput.ReadToEnd()
            Dim ret As List(Of GeoADD) = GetResultsGeocodio(strContents)

            Dim strItem As String = ""
            For Each ge As GeoADD In ret
                ' Empty address parts still leave their spaces in the entry. The trailing '],'
                ' gives an empty URL part for the selection handler.
                strItem = ge.Num & " " & ge.Street & " " & ge.Suffix & " " & ge.Post & "," & ge.City & "," & _
                ge.State & "[" & ge.Lat & "," & ge.Lng & "],"
                strItem = strItem.TrimStart(",")
                ListBox1.Items.Add(strItem)
            Next


        Catch ex As Exception
        Finally
            If response IsNot Nothing Then response.Close()
        End Try
        ShowWorkingGo(False, "")
    End Sub
    ''' <summary>
    ''' Makes two passes over the text between the reply's first and second '['. First, each
    ''' location marker adds one result with lat and lng. Then the address-component blocks are
    ''' matched to those results in the order they appear. Marker searches run on the upper-cased
    ''' text, so labels match whatever their case, and a reply with no '[' throws.
    ''' </summary>
    Friend Function GetResultsGeocodio(ByVal argRet As String) As List(Of GeoADD)
        Dim m_Position As GeoADD
        m_Results.Clear()
        m_sRet = argRet
        Dim CurPos As Integer = 1
        Dim line As Integer

        '"location":{"lat":45.51722,"lng":-122.666885},"accuracy":0.8,"accuracy_type":"place","source":"US_Census_TIGER_2015" 

        Dim intc0 As Integer = 0
        Dim sloc As String = ""
        Dim itemslice As String = ""
        Dim strsplit() As String
        Dim sFromMarker As String

        sloc = """LOCATION"":"
        Dim slice() As String = m_sRet.Split("[")
        itemslice = slice(1)
        ' IndexOf is 0-based and Mid is 1-based, so adding 1 gives Mid's start position. A miss
        ' returns -1, which becomes 0 and ends the loop. Passing the 1-based value back to IndexOf
        ' resumes the search one character after the start of the previous marker.
        CurPos = itemslice.ToUpper.IndexOf(sloc, CurPos) + 1
        Do Until CurPos <= 0
            sFromMarker = Mid(itemslice, CurPos)
            ' After the marker, the first two comma pieces hold lat and lng, and each value is the
            ' last ':' part with '}' trimmed. For '"location":{"lat":1.5,"lng":-2.5}' the values
            ' are '1.5' and '-2.5'.
            strsplit = sFromMarker.Split(",")
            For intc0 = 0 To 1
                Dim as1() As String = strsplit(intc0).Split(":")
                Select Case intc0
                    Case 0
                        m_Position.Lat = as1(as1.Length - 1).TrimEnd("}")
                    Case 1
                        m_Position.Lng = as1(as1.Length - 1).TrimEnd("}")
                End Select
            Next
            ' The address fields are blanked here and filled by the second pass.
            m_Position.City = ""
            m_Position.Num = ""
            m_Position.Post = ""
            m_Position.State = ""
            m_Position.City = ""
            m_Position.Suffix = ""
            m_Position.Zip = ""
            m_Results.Add(m_Position)
            CurPos = itemslice.ToUpper.IndexOf(sloc, CurPos) + 1
        Loop

        sloc = """ADDRESS_COMPONENTS"":"
        '"number":"5","predirectional":"N","street":"Vernon Ave","suffix":"","postdirectional":"","formatted_street":"North Vernon Ave","city":"Portland","county":"Multnomah County","state":"OR","zip":"97227"}

        line = 0
        ' CurPos is 0 when the first loop ends, so the first search starts at the beginning. Each
        ' later search continues after the previous block, which pairs the nth address block with
        ' the nth location.
        For line = 0 To m_Results.Count - 1
            m_Position = m_Results.Item(line)
            CurPos = itemslice.ToUpper.IndexOf(sloc, CurPos) + 1
            sFromMarker = Mid(itemslice, CurPos)
            strsplit = sFromMarker.Split(",")
            ' Comma-separated fields after the marker are checked up to the one that closes the
            ' block with "}".
            For intc0 = 0 To strsplit.Length - 1
                ' The quotes in each label stop '"formatted_street":' from matching STREET,
                ' because an underscore, not a quote, comes before STREET in that label.
                Dim sNum As String = """NUMBER"":"
                Dim sSuffix As String = """SUFFIX"":"
                Dim sPostDir As String = """POSTDIRECTIONAL"":"
                Dim sStreet As String = """STREET"":"
                Dim sZip As String = """ZIP"":"
                Dim sCity As String = """CITY"":"
                Dim sState As String = """STATE"":"

                ' Each value is the last ':' part with '}' and quotes removed, so '"number":"5"'
                ' gives 5.
                If strsplit(intc0).ToUpper.Contains(sNum) Then
                    Dim as1() As String = strsplit(intc0).Split(":")
                    m_Position.Num = as1(as1.Length - 1).TrimEnd("}").Replace("""", "")
                End If
                If strsplit(intc0).ToUpper.Contains(sStreet) Then
                    Dim as1() As String = strsplit(intc0).Split(":")
                    m_Position.Street = as1(as1.Length - 1).TrimEnd("}").Replace("""", "")
                End If
                If strsplit(intc0).ToUpper.Contains(sCity) Then
                    Dim as1() As String = strsplit(intc0).Split(":")
                    m_Position.City = as1(as1.Length - 1).TrimEnd("}").Replace("""", "")
                End If
                If strsplit(intc0).ToUpper.Contains(sState) Then
                    Dim as1() As String = strsplit(intc0).Split(":")
                    m_Position.State = as1(as1.Length - 1).TrimEnd("}").Replace("""", "")
                End If
                If strsplit(intc0).ToUpper.Contains(sPostDir) Then
                    Dim as1() As String = strsplit(intc0).Split(":")
                    m_Position.Post = as1(as1.Length - 1).TrimEnd("}").Replace("""", "")
                End If
                If strsplit(intc0).ToUpper.Contains(sSuffix) Then
                    Dim as1() As String = strsplit(intc0).Split(":")
                    m_Position.Suffix = as1(as1.Length - 1).TrimEnd("}").Replace("""", "")
                End If
                If strsplit(intc0).ToUpper.Contains(sZip) Then
                    Dim as1() As String = strsplit(intc0).Split(":")
                    m_Position.Zip = as1(as1.Length - 1).TrimEnd("}").Replace("""", "")
                End If
                If strsplit(intc0).Contains("}") Then Exit For


            Next
            ' The filled result is written back at the same index so the returned list holds the
            ' address fields.
            m_Results.Item(line) = m_Position

        Next

        Return m_Results
    End Function
End Class
