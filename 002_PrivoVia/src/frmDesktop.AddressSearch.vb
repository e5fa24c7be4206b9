' Handles the desktop form's address search and steps through the map's identified markers. The
' search button sends the text to one of three lookups: an intersection search when it contains
' "&", a web street-to-coordinates service when it contains a comma, and otherwise a local address
' geosearch followed by a custom search. Each lookup binds DataGridView2 to a table with a result
' label and lat/lng columns. It also adds one tvGC node per row, whose Tag keeps the DataRow. In
' touch mode the nodes are cloned into m_GSTreeNodes and the tree is emptied. The local searches
' pick a projection file from the search box's Tag, using the short file names that SavePRJFiles
' writes into the local app-data folder.
Imports System.Data.SQLite.Linq
Imports System.IO
Imports System.Linq
Imports System.Xml.XPath
Imports Xipton.Razor
Imports System.Xml
Imports System.Xml.Linq

Imports GMap.NET.WindowsForms
Imports GMap.NET.ObjectModel
Imports GMap.NET.MapProviders
Imports GMap.NET

Imports PrivoVia.modMarkers
Imports PrivoVia.modGeoSyncGo
Imports PrivoVia.modGEOCoords

Partial Public Class frmDesktop
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Advances the one-based position shown in txtIndex through g_MapForm.m_IDMarkersList and
    ''' identifies the marker there. The list is zero-based, hence the minus one. Example: with 3
    ''' markers and txtIndex at 2, the index becomes 3, Next is disabled and item 2 is identified.
    ''' </summary>
    Private Sub butNext_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butNext.Click
        Dim argCnt As Integer = Val(txtFeatureCnt.Text)
        ' Val yields 0 for empty or non-numeric text, so a blank index box steps to the first
        ' marker.
        Dim argIndex As Integer = Val(txtIndex.Text)

        ' An empty marker list disables both stepping buttons and zeroes both counters.
        If g_MapForm.m_IDMarkersList.Count = 0 Then
            butPrev.Enabled = False
            butNext.Enabled = False
            txtFeatureCnt.Text = 0
            txtIndex.Text = 0
        Else
            ' The index is never raised past the list count, so it cannot point beyond the last
            ' marker.
            If argIndex < g_MapForm.m_IDMarkersList.Count Then
                argIndex = argIndex + 1
            End If
            If argIndex = g_MapForm.m_IDMarkersList.Count Then
                butNext.Enabled = False
            End If
            txtIndex.Text = argIndex
            g_MapForm.m_IDMarkersIndex += 1
            g_MapForm.IdentifyMarker(g_MapForm.m_IDMarkersList.Item(argIndex - 1))
            butPrev.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Clears the active layer before the layer settings dialog opens. After the dialog closes, it
    ''' resets the global ODBC and XML edit flags and the ODBC-layer flag, so editing stays off
    ''' until something sets them again.
    ''' </summary>
    Private Sub ManageLayersToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ManageLayersToolStripMenuItem.Click

        SetLayertoNone()

        Dim argFrm As New frmLayerSettings
        argFrm.ShowDialog()
        argFrm.Dispose()
        argFrm = Nothing
        g_IsValidODBCLayer = False
        g_AllowODBCEdit = False
        g_AllowXMLEdit = False

    End Sub

    ''' <summary>
    ''' Sends the search text to an HTTP street-to-coordinates service. It pulls latitude, longitude
    ''' and street_address out of the reply by plain string splitting rather than a JSON parser.
    ''' </summary>
    Private Sub FindWebAddress()
        Dim sStreetAddress As String
        Try
            Dim responder As System.IO.StreamReader
            Dim request As System.Net.HttpWebRequest
            Dim response As System.Net.HttpWebResponse = Nothing
            Dim url As String = "http://203.0.113.10/street2coordinates/"
            ' Escaping and then restoring spaces and commas keeps other reserved characters
            ' encoded. The replacements below then join the words with plus signs. Example: "100
            ' Main St, Town" becomes "100+Main+St,+Town".
            url &= Uri.EscapeDataString(txtAddressSearch.Text).Replace("%20", " ").Replace("%2C", ",")
            ' Two passes collapse a run of up to four spaces into one; five spaces would still
            ' leave two.
            url = url.Replace("  ", " ")
            url = url.Replace("  ", " ")
            url = url.Replace(", ", ",")
            url = url.Replace(",", ",+")
            url = url.Replace(" ", "+")

            request = DirectCast(System.Net.WebRequest.Create(url), System.Net.HttpWebRequest)
            response = DirectCast(request.GetResponse(), System.Net.HttpWebResponse)
            responder = New System.IO.StreamReader(response.GetResponseStream())

            Dim mString As String
            Dim aPieces() As String
            Dim sparts() As String
            Dim argLat As String = "0"
            Dim argLng As String = "0"

            mString = responder.ReadToEnd()
            responder.Close()
            response.Close()
            Debug.WriteLine(mString)
            ' With quotes removed, each comma-separated piece is one key:value pair, and the value
            ' is whatever follows the first colon. Example: the piece latitude:38.2 gives argLat
            ' "38.2". A value holding a comma or colon is cut at that character.
            mString = mString.Replace("""", "")

            aPieces = mString.Split(",")
            For Each sLine As String In aPieces
                If sLine.Contains("latitude") Then
                    sparts = sLine.Split(":")
                    argLat = sparts(1)
                End If
                If sLine.Contains("longitude") Then
                    sparts = sLine.Split(":")
                    argLng = sparts(1)
                End If
                If sLine.Contains("street_address") Then
                    sparts = sLine.Split(":")
                    sStreetAddress = sparts(1)
                End If
            Next

            ' argLat keeps its starting "0" when the reply had no latitude piece, so that case
            ' clears the grid instead of adding a row.
            If argLat <> 0 Then
                Dim argTitle As String = "[" & argLat & "," & argLng & "]"
                ' Builds a one-row table with the same Result/Lat/Lng/FID layout as the other
                ' searches, so the grid and tree handle web results the same way.
                Dim ds As DataSet
                ds = New DataSet
                ds.Tables.Add()
                ds.Tables(0).Columns.Add("Result")
                ds.Tables(0).Columns.Add("Lat")
                ds.Tables(0).Columns.Add("Lng")
                ds.Tables(0).Columns.Add("FID")
                Dim mrw As DataRow
                mrw = ds.Tables(0).Rows.Add()
                mrw(0) = sStreetAddress
                mrw(1) = argLat
                mrw(2) = argLng
                mrw(3) = 0
                DataGridView2.DataSource = ds.Tables(0)

                Dim mTN As TreeNode
                ' Each row becomes a top-level node with image 1, its Tag holding the DataRow, and
                ' one child per column showing "caption: value".
                For Each mrw In ds.Tables(0).Rows
                    mTN = tvGC.Nodes.Add(mrw(0))
                    mTN.ImageIndex = 1
                    mTN.Tag = mrw
                    Dim cn As DataColumn
                    Dim newtreenode As TreeNode
                    For Each cn In mrw.Table.Columns
                        newtreenode = mTN.Nodes.Add(cn.Caption & ": " & mrw(cn.Caption).ToString)
                    Next
                    ' In touch mode the node is cloned into m_GSTreeNodes and tvGC is emptied. The
                    ' saved clones, not the tree, carry the results onward.
                    If g_UseTouch Then
                        m_GSTreeNodes.Add(mTN.Clone())
                        tvGC.Nodes.Clear()
                    End If
                Next
            Else
                DataGridView2.DataSource = Nothing
            End If

        Catch ex As Exception
            ' Any failure, including a network error or an unexpected reply, clears the grid and
            ' shows the exception text.
            DataGridView2.DataSource = Nothing
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Writes five projection definitions from the resources into the local app-data folder. They
    ''' use the short file names that FindAddress and FindIntersection assign to GoProjection.
    ''' File.WriteAllText replaces any existing copy.
    ''' </summary>
    Private Sub SavePRJFiles()
        Dim argFile As String
        argFile = Application.LocalUserAppDataPath & "\KY1Z.txt"
        Dim argPRJ As String = My.Resources.NAD_1983_StatePlane_Kentucky_FIPS_1600_Feet_prj
        File.WriteAllText(argFile, argPRJ)

        argFile = Application.LocalUserAppDataPath & "\KYNZ.txt"
        argPRJ = My.Resources.NAD_1983_StatePlane_Kentucky_North_FIPS_1601_Feet_prj
        File.WriteAllText(argFile, argPRJ)

        argFile = Application.LocalUserAppDataPath & "\KYSZ.txt"
        argPRJ = My.Resources.NAD_1983_StatePlane_Kentucky_South_FIPS_1602_Feet_prj
        File.WriteAllText(argFile, argPRJ)

        argFile = Application.LocalUserAppDataPath & "\TN1Z.txt"
        argPRJ = My.Resources.NAD_1983_StatePlane_Tennessee_FIPS_4100_Feet_prj
        File.WriteAllText(argFile, argPRJ)

        argFile = Application.LocalUserAppDataPath & "\WGS84.txt"
        argPRJ = My.Resources.GCS_WGS_1984_prj
        File.WriteAllText(argFile, argPRJ)

    End Sub

    ''' <summary>
    ''' Runs a clsXGGs address search defined by AddressGeoSearch.gse under g_RootWebIDPath.
    ''' Exceptions are swallowed, so a failed search just leaves the grid empty.
    ''' </summary>
    Private Sub FindAddress()
        Try
            Dim src As New clsXGGs
            Dim ds As DataSet
            Dim mrw As DataRow
            Dim mTN As TreeNode

            ' The grid is unbound before Rows.Clear, because a data-bound DataGridView refuses to
            ' clear its rows directly.
            DataGridView2.DataSource = Nothing
            DataGridView2.Rows.Clear()



            'Set the correct projection
            If txtAddressSearch.Tag IsNot Nothing Then
                ' The Tag names a projection resource. Only the WGS84 entry also sets IsWGS84.
                ' With no Tag or an unlisted one, GoProjection keeps whatever clsXGGs starts with.
                Select Case txtAddressSearch.Tag.ToString.ToLower
                    Case "gcs_wgs_1984_prj" : src.IsWGS84 = True : src.GoProjection = "WGS84.txt"
                    Case "nad_1983_stateplane_kentucky_south_fips_1602_feet_prj" : src.GoProjection = "KYSZ.txt"
                    Case "nad_1983_stateplane_kentucky_north_fips_1601_feet_prj" : src.GoProjection = "KYNZ.txt"
                    Case "nad_1983_stateplane_kentucky_fips_1600_feet_prj" : src.GoProjection = "KY1Z.txt"
                    Case "nad_1983_stateplane_tennessee_fips_4100_feet_prj" : src.GoProjection = "TN1Z.txt"
                End Select
            End If

            If src.InitializeSearch(g_RootWebIDPath & "\GeoSearchLayers\AddressGeoSearch.gse") Then
                src.FindAddress(txtAddressSearch.Text, 0)
                ds = src.GetResults()
                If ds IsNot Nothing Then
                    ' Renaming the columns to Result, lat and lng matches the other searches.
                    ' DataTable column lookups ignore case, so "lat" also answers to "Lat"
                    ' elsewhere.
                    ds.Tables(0).Columns(0).ColumnName = "Result"
                    ds.Tables(0).Columns("ylat").ColumnName = "lat"
                    ds.Tables(0).Columns("xlong").ColumnName = "lng"
                    ' fid holds each row's zero-based position, so the third result gets 2.
                    ds.Tables(0).Columns.Add("fid", GetType(Integer))
                    For mi As Integer = 0 To ds.Tables(0).Rows.Count - 1
                        ds.Tables(0).Rows(mi).Item("fid") = mi
                    Next
                    For Each mrw In ds.Tables(0).Rows
                        mTN = tvGC.Nodes.Add(mrw(0))
                        mTN.ImageIndex = 1
                        mTN.Tag = mrw
                        Dim cn As DataColumn
                        Dim newtreenode As TreeNode
                        For Each cn In mrw.Table.Columns
                            newtreenode = mTN.Nodes.Add(cn.Caption & ": " & mrw(cn.Caption).ToString)
                        Next
                        If g_UseTouch Then
                            m_GSTreeNodes.Add(mTN.Clone())
                            tvGC.Nodes.Clear()
                        End If
                    Next
                    DataGridView2.DataSource = ds.Tables(0)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Runs the same clsXGGs search setup as FindAddress but asks for street intersections.
    ''' Exceptions are likewise swallowed.
    ''' </summary>
    Private Sub FindIntersection()
        Try
            Dim src As New clsXGGs
            Dim ds As DataSet
            Dim mrw As DataRow
            Dim mTN As TreeNode

            DataGridView2.DataSource = Nothing
            DataGridView2.Rows.Clear()
            

            'Set the correct projection
            If txtAddressSearch.Tag IsNot Nothing Then
                Select Case txtAddressSearch.Tag.ToString.ToLower
                    Case "gcs_wgs_1984_prj" : src.IsWGS84 = True : src.GoProjection = "WGS84.txt"
                    Case "nad_1983_stateplane_kentucky_south_fips_1602_feet_prj" : src.GoProjection = "KYSZ.txt"
                    Case "nad_1983_stateplane_kentucky_north_fips_1601_feet_prj" : src.GoProjection = "KYNZ.txt"
                    Case "nad_1983_stateplane_kentucky_fips_1600_feet_prj" : src.GoProjection = "KY1Z.txt"
                    Case "nad_1983_stateplane_tennessee_fips_4100_feet_prj" : src.GoProjection = "TN1Z.txt"
                End Select
            End If

            Dim mPat As String = ""
            If src.InitializeSearch(g_RootWebIDPath & "\GeoSearchLayers\AddressGeoSearch.gse") Then
                mPat = txtAddressSearch.Text
                ' The "&" that routed the text here becomes a comma before the query, so "Main St
                ' & Oak Ave" is passed as "Main St , Oak Ave".
                mPat = mPat.Replace("&", ",")
                src.FindIntersection(mPat)
                ds = src.GetResults()
                If ds IsNot Nothing Then
                    ds.Tables(0).Columns(0).ColumnName = "Intersection"
                    ds.Tables(0).Columns("ylat").ColumnName = "lat"
                    ds.Tables(0).Columns("xlong").ColumnName = "lng"
                    ds.Tables(0).Columns.Add("fid", GetType(Integer))
                    For mi As Integer = 0 To ds.Tables(0).Rows.Count - 1
                        ds.Tables(0).Rows(mi).Item("fid") = mi
                    Next
                For Each mrw In ds.Tables(0).Rows
                    mTN = tvGC.Nodes.Add(mrw(0))
                    mTN.ImageIndex = 1
                    mTN.Tag = mrw
                    Dim cn As DataColumn
                    Dim newtreenode As TreeNode
                    For Each cn In mrw.Table.Columns
                        newtreenode = mTN.Nodes.Add(cn.Caption & ": " & mrw(cn.Caption).ToString)
                    Next
                    If g_UseTouch Then
                        m_GSTreeNodes.Add(mTN.Clone())
                        tvGC.Nodes.Clear()
                    End If
                Next
                DataGridView2.DataSource = ds.Tables(0)
                ' Widens the first column to 200 pixels for the longer intersection labels.
                DataGridView2.Columns(0).Width = 200
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Resets the search state before routing: the tree, the saved touch nodes, their position and
    ''' the map's location marker. Text containing both "&amp;" and a comma goes to the intersection
    ''' search, because that test runs first.
    ''' </summary>
    Private Sub butAddressSearch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butAddressSearch.Click
        Me.Cursor = Cursors.WaitCursor
        DataGridView2.RowHeadersVisible = False
        m_GeoSearchActive = False
        tvGC.Nodes.Clear()
        m_GSTreeNodes.Clear()
        m_GSTreePos = 0
        g_MapForm.ClearLocationMarker()
        Dim argAddress As String = txtAddressSearch.Text

        If argAddress.Contains("&") Then
            FindIntersection()
        ElseIf argAddress.Contains(",") Then
            FindWebAddress()
        Else
            FindAddress()
            FindCustomSearch()
        End If

        ' The search counts as active only when at least one node was saved to m_GSTreeNodes,
        ' which the searches in this file do only in touch mode.
        If m_GSTreeNodes.Count > 0 Then
            m_GeoSearchActive = True
            If g_UseTouch Then
                butTVDown_Click(butTVDown, New EventArgs())
            End If
        End If
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Case-insensitive prefix test used inside LINQ Where clauses. The Boolean comes back boxed as
    ''' Object.
    ''' </summary>
    Private Function TestSearch(ByVal argVal As String, ByVal argSearch As String) As Object
        Return ((argVal.ToString.ToLower.StartsWith(argSearch.ToLower)))
    End Function

    ''' <summary>
    ''' Returns True when argNum lies within low..high inclusive and the oddeven flag allows its
    ''' parity: "oe" allows either, "o" only odd and "e" only even. Example: for low 100, high 198
    ''' and "e", 150 passes and 151 fails. Missing or non-numeric fields land in the catch and give
    ''' False.
    ''' </summary>
    Private Function ValidRDFID(ByVal argRW As DataRow, ByVal argNum As Integer) As Boolean
        Try
            If argNum >= argRW("low") And argNum <= argRW("high") Then
                If IsOdd(argNum) Then
                    If (argRW("oddeven").ToString.ToLower = "oe" Or argRW("oddeven").ToString.ToLower = "o") Then
                        Return True
                    End If
                Else
                    If (argRW("oddeven").ToString.ToLower = "oe" Or argRW("oddeven").ToString.ToLower = "e") Then
                        Return True
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
        Return False

    End Function

    ''' <summary>
    ''' Searches the road-range XML, read with its schema. Table fids holds numbered ranges per
    ''' rdfid and table points holds numbered points per rdfid. Results are appended to whatever the
    ''' grid already shows.
    ''' </summary>
    Private Sub FindCustomRDSearch()
        If IO.File.Exists(g_RootWebIDPath & "\GeoSearchLayers\GeoSyncGO.rdsearch.xml") Then
            'We only want the street minus the number
            Dim iWord As Integer
            Dim sStreet As String = ""
            Dim houseNumber As Integer
            ' The first word is taken as the house number when it parses, and the rest as the
            ' street. Example: "120 Main St" gives 120 and "Main St". Otherwise CType throws, the
            ' whole text becomes the street, and houseNumber stays 0, which skips interpolation.
            Dim sPhrase() As String = txtAddressSearch.Text.Split(" ")
            Try
                houseNumber = CType(sPhrase(0), Integer)
                For iWord = 1 To sPhrase.Length - 1
                    sStreet &= " " & sPhrase(iWord)
                Next
                sStreet = sStreet.Trim
            Catch ex As Exception
                houseNumber = 0
                sStreet = txtAddressSearch.Text
                sStreet = sStreet.Trim
            End Try

            Dim ds As New DataSet
            ds.ReadXml(g_RootWebIDPath & "\GeoSearchLayers\GeoSyncGO.rdsearch.xml", System.Data.XmlReadMode.ReadSchema)

            ' This LINQ query is deferred, so it is re-run by each For Each below. It yields the
            ' ranges whose rdfid starts with the FixNames form of the street.
            Dim mSearch4 = From mR In ds.Tables("fids").Rows _
                  Where ((TestSearch(mR("rdfid"), FixNames(sStreet))))

            Dim dtTable As DataTable
            ' A grid already bound to a table, for example by FindAddress, is extended in place
            ' with Desc and Type columns if needed. Otherwise a fresh table with the full column
            ' set is made.
            If DataGridView2.DataSource Is Nothing Then
                dtTable = New DataTable
                dtTable.Columns.Add("Result")
                dtTable.Columns.Add("Desc")
                dtTable.Columns.Add("Type")
                dtTable.Columns.Add("Lat")
                dtTable.Columns.Add("Lng")
                dtTable.Columns.Add("FID")
            Else
                dtTable = DataGridView2.DataSource
                If Not DataTableColumnExists(dtTable, "desc") Then
                    dtTable.Columns.Add("Desc", GetType(String))
                    dtTable.Columns.Add("Type", GetType(String))
                End If
            End If

            ' iRoads continues the fid numbering after the rows already in the table.
            Dim iRoads As Integer = dtTable.Rows.Count
            If houseNumber <> 0 Then
                For Each drRDS As DataRow In mSearch4
                    If ValidRDFID(drRDS, houseNumber) Then
                        Dim iMatches As Integer
                        iMatches += 1
                        Dim sRDFID As String = drRDS("rdfid")
                        Dim mSearch1 = From mR In ds.Tables("points").Rows _
                           Where (mR("rdfid").ToString = sRDFID)

                        'Look for a gsnum range that includes our number to find and give it to us
                        Dim iRW As Integer = 0
                        Dim iNum As Integer = 999
                        Dim iLow As Integer
                        Dim iHigh As Integer
                        Dim xlong As Double
                        Dim ylat As Double
                        Dim numSteps As Integer
                        Dim drD As DataRow = dtTable.NewRow()
                        ' Walks the range's points in stored order, remembering the last one
                        ' numbered below the house number, and stops at the first whose gsnum
                        ' reaches it. If no point reaches it, no row is added for this range,
                        ' though iRoads still advances.
                        For Each drRW As DataRow In mSearch1
                            If houseNumber <= drRW("gsnum") Then
                                'We know count,xlong,ylat exist because we created the data
                                iHigh = drRW("gsnum")
                                drD("result") = houseNumber.ToString & " " & drRW("gsstreet")
                                drD("lat") = drRW("ylat")
                                drD("lng") = drRW("xlong")
                                drD("fid") = iRoads
                                drD("type") = "roadpoint"
                                ' Interpolates linearly between the previous point and this one.
                                ' Example: a previous gsnum of 100 at lng -85.00, this gsnum of
                                ' 200 at -84.90 and house 150 give 50/100 = 0.5 and lng -84.95.
                                ' When the first point already reaches the number, its own
                                ' coordinates are used.
                                If iRW > 0 Then
                                numSteps = drRW("gsnum") - iLow
                                drD("lng") = xlong + (((houseNumber - iLow) / numSteps) * (drRW("xlong") - xlong))
                                drD("lat") = ylat + (((houseNumber - iLow) / numSteps) * (drRW("ylat") - ylat))
                                End If
                                dtTable.Rows.Add(drD)
                                Exit For
                            Else
                                iRW += 1
                                iLow = drRW("gsnum")
                                xlong = drRW("xlong")
                                ylat = drRW("ylat")
                            End If
                        Next
                        iRoads += 1
                    End If
                Next
            End If
            ' Every matching range is also listed as a "road" row labelled like "Main
            ' St[100-198]", whether or not a house number was given.
            For Each drRDS In mSearch4
                Dim drD As DataRow = dtTable.Rows.Add()
                drD("result") = drRDS("gsstreet") & "[" & drRDS("low") & "-" & drRDS("high") & "]"
                drD("lat") = drRDS("ylat")
                drD("lng") = drRDS("xlong")
                drD("fid") = iRoads
                drD("type") = "road"
                iRoads += 1
            Next

            DataGridView2.DataSource = dtTable
            End If
    End Sub


End Class
