' Runs address searches and shows the results in DataGridView2, where each result row can be
' selected to place a marker on the map. The button handler chooses between the geocoding web
' service, parsed here by hand from its text response, and the clsXGGs address or intersection
' search. Every path produces a table with lat, lng and fid columns, where fid equals the row's
' position. The selection handler uses fid to pick the row for the location marker, and
' m_GeoSearchActive blocks that handler while a grid is being rebuilt. The rest of the class
' handles the feature attribute grid, editing, MS4 actions, moving a feature, media download start
' and stop, and two debug buttons.
Imports System.Xml
Imports System.Xml.XPath
Imports System.IO
Imports System.Net

Imports GMap.NET
Imports GMap.NET.WindowsForms
Imports GMap.NET.WindowsForms.Markers

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Geo Search"


    ''' <summary>
    ''' Builds a fresh "geocode" table from the service's text response without a JSON parser: it
    ''' cuts out the results array, splits it into one string per result, then reads each key:value
    ''' pair as plain text.
    ''' </summary>
    Private Sub MapQuestSearch()
        ' Create a request for the URL.

        'search results table
        Dim drx As DataRow
        ' Running feature id, stored in each row so DataGridView2_SelectionChanged can find that
        ' row again by index.
        Dim fid As Integer

        Dim gsDS As DataSet = New DataSet()
        gsDS.Tables.Add("geocode")

        Dim dtX As DataTable = gsDS.Tables(0)
        dtX.Columns.Add("street", GetType(String))
        dtX.Columns.Add("city", GetType(String))
        dtX.Columns.Add("state", GetType(String))
        dtX.Columns.Add("county", GetType(String))
        dtX.Columns.Add("zip", GetType(String))
        dtX.Columns.Add("lat", GetType(String))
        dtX.Columns.Add("lng", GetType(String))
        dtX.Columns.Add("fid", GetType(Integer))

        fid = 0

        Dim j As Integer
        Dim val As String

        ' Unbinding first stops the grid from showing the previous search while this one runs.
        DataGridView2.DataSource = Nothing
        DataGridView2.RowHeadersVisible = True
        DataGridView2.RowHeadersWidth = 20
        DataGridView2.AllowUserToAddRows = False
        DataGridView2.SelectionMode = DataGridViewSelectionMode.FullRowSelect

        Dim responseStream As StreamReader = Nothing
        Dim response As HttpWebResponse = Nothing
        Dim fields() As String = Nothing
        Dim fieldVals() As String = Nothing
        Dim subfieldVals() As String = Nothing
        Try
            Dim url As String
            url = "http://www.mapquestapi.com/geocoding/v1/address?key=YOUR_MAPQUEST_KEY&outFormat=json&location="
            ' The search text is escaped before it is appended to the query string.
            url = url & Uri.EscapeDataString(txtAddressSearch.Text) & "&callback=renderGeocode"

            Dim request As HttpWebRequest = DirectCast(WebRequest.Create(url), HttpWebRequest)

            ' Get the response.
            response = DirectCast(request.GetResponse(), HttpWebResponse)

            ' Get the response stream.
            responseStream = New StreamReader(response.GetResponseStream())

            ' The whole response body is read into memory before any parsing starts.
            val = responseStream.ReadToEnd
            Dim SearchResults, fieldInfo As String
            Dim start, finish As Integer
            Dim chars() As Char
            SearchResults = ""
            fieldInfo = ""
            start = 0
            finish = 0

            ' [{"street":"","city":"Saint Louis","state":"Missouri",

            'performs two quick loops finding the second occurance of "["
            For e = 1 To 2
                ' Searching from start + 1 skips index 0 on the first pass, so the two passes land
                ' on the second "[" in the body, which opens the results array.
                start = val.IndexOf("[", start + 1)
            Next
            ' The substring below runs from the "[" up to but not including the first "]" after
            ' it.
            finish = val.IndexOf("]", start)

            'get smaller string with only "results"
            SearchResults = val.Substring(start, finish - start)

            'turn string into character array
            chars = SearchResults.ToCharArray

            'find the "}" that is followed by ',{'
            start = 0
            finish = 0
            ' finish is the index of chr within chars. A record ends at a "}" that is followed by
            ' ",{" or that is the last character, and the "}" itself is not copied.
            For Each chr As Char In chars
                If chr = "}" Then
                    If finish = chars.Length - 1 Then
                        ' The last record is stored without incrementing j.
                        fieldInfo = SearchResults.Substring(start, finish - start)
                        ReDim Preserve fieldVals(j)
                        fieldVals(j) = fieldInfo
                    Else
                        If chars(finish + 1) = "," Then
                            If chars(finish + 2) = "{" Then
                                fieldInfo = SearchResults.Substring(start, finish - start)
                                ReDim Preserve fieldVals(j)
                                fieldVals(j) = fieldInfo
                                j += 1
                                ' The next record starts at the "{" after the comma.
                                start = finish + 2
                            End If
                        End If
                    End If
                End If
                finish = finish + 1
            Next

            'break each record into fieldvals based on ",{"
            If Not fieldVals Is Nothing Then
                'subfieldvals represent: 0="street", 1="city", 2="lat"....
                For Each str As String In fieldVals
                    'each string is row
                    'add record to datatable
                    drx = dtX.Rows.Add
                    ' fid matches the row's position in dtX, because rows are only ever appended
                    ' here.
                    drx("fid") = fid ' set the feature id on the record so we can use it later
                    fid += 1

                    'remove all quotes in string
                    str = str.Replace(Chr(34), "")
                    ' Removing braces flattens nested objects. For example, a nested pair such as
                    ' latLng:{lat:38.6 becomes latLng:lat:38.6, which is why every lookup below
                    ' reads the last two pieces of the ":" split.
                    str = str.Replace("{", "")
                    str = str.Replace("}", "")


                    ' Splitting on "," also breaks any value that contains a comma, so each piece
                    ' is one flattened key:value pair.
                    subfieldVals = str.Split(",")
                    Dim adminVal As String
                    Dim sbLvl As Integer = -1
                    adminVal = ""
                    ' This pass finds the key whose value is "county" and drops the last four
                    ' characters of that key to get the key holding the name. For example,
                    ' regionType:County gives adminVal "region".
                    For Each field As String In subfieldVals
                        fields = field.Split(":")
                        If fields.Length > 1 Then
                            'look for subadmin level
                            If fields(fields.Length - 1).ToLower = "county" Then
                                adminVal = fields(fields.Length - 2)
                                adminVal = adminVal.Substring(0, adminVal.Length - 4)
                            End If
                        End If
                    Next
                    'find subadmin level value
                    For Each field As String In subfieldVals
                        fields = field.Split(":")
                        If fields.Length > 1 Then
                            ' Each of these lookups writes every match into the row, so when a key
                            ' occurs more than once, the last occurrence wins.
                            If fields(fields.Length - 2).ToLower = adminVal.ToLower Then
                                drx("county") = fields(fields.Length - 1)
                            End If
                        End If
                    Next

                    Dim admLvl As Integer = -1
                    adminVal = ""
                    For Each field As String In subfieldVals
                        fields = field.Split(":")
                        If fields.Length > 1 Then
                            'look for admin level
                            If fields(fields.Length - 1).ToLower = "city" Then
                                ' A city-type key is used only if its name starts with "admin", so
                                ' for example adminAreaType:City gives adminVal "adminArea".
                                If fields(fields.Length - 2).ToLower.StartsWith("admin") Then
                                    adminVal = fields(fields.Length - 2)
                                    adminVal = adminVal.Substring(0, adminVal.Length - 4)
                                End If
                            End If
                        End If
                    Next
                    'find admin level value
                    For Each field As String In subfieldVals
                        fields = field.Split(":")
                        If fields.Length > 1 Then
                            If fields(fields.Length - 2).ToLower = adminVal.ToLower Then
                                drx("city") = fields(fields.Length - 1)
                            End If
                        End If
                    Next

                    For Each field As String In subfieldVals
                        fields = field.Split(":")
                        If fields.Length > 1 Then
                            ' Exact, case-sensitive key match. Because the key is the
                            ' second-to-last piece, both lat:38.6 and latLng:lat:38.6 match.
                            If fields(fields.Length - 2) = "lat" Then
                                drx("lat") = fields(fields.Length - 1)
                            End If
                        End If
                    Next

                    For Each field As String In subfieldVals
                        fields = field.Split(":")
                        If fields.Length > 1 Then
                            If fields(fields.Length - 2) = "lng" Then
                                drx("lng") = fields(fields.Length - 1)
                            End If
                        End If
                    Next

                    For Each field As String In subfieldVals
                        fields = field.Split(":")
                        If fields.Length > 1 Then
                            If fields(fields.Length - 2) = "street" Then
                                drx("street") = fields(fields.Length - 1)
                            End If
                        End If
                    Next

                    ' Reset so that a record with no state-type key does not reuse the city key
                    ' from the loop above.
                    adminVal = ""
                    For Each field As String In subfieldVals
                        fields = field.Split(":")
                        If fields.Length > 1 Then
                            'look for state level
                            If fields(fields.Length - 1).ToLower = "state" Then
                                adminVal = fields(fields.Length - 2)
                                adminVal = adminVal.Substring(0, adminVal.Length - 4)
                            End If
                        End If
                    Next
                    'find state level value
                    For Each field As String In subfieldVals
                        fields = field.Split(":")
                        If fields.Length > 1 Then
                            If fields(fields.Length - 2).ToLower = adminVal.ToLower Then
                                drx("state") = fields(fields.Length - 1)
                            End If
                        End If
                    Next

                    ' AcceptChanges commits the row so the grid sees it as an unchanged row.
                    drx.AcceptChanges()
                Next
            End If
            ' Binding happens even when no records were parsed, which leaves an empty grid with
            ' the column headers.
            DataGridView2.DataSource = gsDS.Tables(0)
            txtAddressSearch.AutoCompleteMode = AutoCompleteMode.Suggest
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            ' Closing the response also releases its stream and connection.
            If Not response Is Nothing Then response.Close()
        End Try
    End Sub


    ''' <summary>
    ''' Loads the search layer named by AddressSearchType from the GeoSearchLayers folder and runs a
    ''' single-address search through clsXGGs.
    ''' </summary>
    Private Sub FindAddress()
        Try
            Dim clsXGGs As New clsXGGs
            DataGridView2.DataSource = Nothing
            DataGridView2.Rows.Clear()
            ' When InitializeSearch fails, the grid is left empty and no error is shown.
            If clsXGGs.InitializeSearch(g_RootWebIDPath & "\GeoSearchLayers\" & AddressSearchType.Text) = True Then
                Dim i As Integer

                ' Perform search
                ' The extra 0 parameter searches GeoSearchServer and not LocalGeoSearchServer.
                clsXGGs.FindAddress(txtAddressSearch.Text, 0)

                Dim retDS As DataSet
                retDS = clsXGGs.GetResults
                If retDS IsNot Nothing Then
                    ' Renaming ylat and xlong to lat and lng, and adding fid, gives this result
                    ' the same column names as the web-service table.
                    retDS.Tables(0).Columns("ylat").ColumnName = "lat"
                    retDS.Tables(0).Columns("xlong").ColumnName = "lng"
                    retDS.Tables(0).Columns.Add("fid", GetType(Integer))
                    For i = 0 To retDS.Tables(0).Rows.Count - 1
                        ' fid equals the row index, which DataGridView2_SelectionChanged relies
                        ' on.
                        retDS.Tables(0).Rows(i)("fid") = i 'set fid on listview splits
                    Next
                    DataGridView2.DataSource = retDS.Tables(0)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Intersection search through clsXGGs, triggered when the search text contains "&amp;".
    ''' </summary>
    Private Sub FindIntersection()
        Try
            Dim clsXGGs As clsXGGs
            Dim i As Integer
            clsXGGs = New clsXGGs
            DataGridView2.DataSource = Nothing
            DataGridView2.Rows.Clear()

            Dim searchString As String
            searchString = ""

            If clsXGGs.InitializeSearch(g_RootWebIDPath & "\GeoSearchLayers\" & AddressSearchType.Text) = True Then
                searchString = txtAddressSearch.Text
                ' Each "&" is turned into ",", so for example "Main & 5th" is passed on as "Main ,
                ' 5th".
                searchString = searchString.Replace("&", ",")
                clsXGGs.FindIntersection(searchString)

                Dim retDS As DataSet
                retDS = clsXGGs.GetResults
                If retDS IsNot Nothing Then
                    ' The first column is renamed to "Intersection" and widened to 200 pixels
                    ' below.
                    retDS.Tables(0).Columns(0).ColumnName = "Intersection"
                    retDS.Tables(0).Columns("ylat").ColumnName = "lat"
                    retDS.Tables(0).Columns("xlong").ColumnName = "lng"
                    retDS.Tables(0).Columns.Add("fid", GetType(Integer))
                    For i = 0 To retDS.Tables(0).Rows.Count - 1
                        retDS.Tables(0).Rows(i)("fid") = i 'set fid on listview splits
                    Next
                    DataGridView2.DataSource = retDS.Tables(0)
                    DataGridView2.Columns(0).Width = 200
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Clears the old marker, runs the chosen search, and then turns marker updates back on only if
    ''' the search returned rows.
    ''' </summary>
    Private Sub butAddressSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAddressSearch.Click
        Dim fulltext As String

        DataGridView2.RowHeadersVisible = False

        ' Keeping this False while the grid is rebound stops the selection changes fired during
        ' binding from moving the marker.
        m_GeoSearchActive = False

        g_MapForm.ClearLocationMarker()


        ' The comparison is case-insensitive, so any capitalisation of "mapquest" selects the web
        ' service. Every other value is used as a clsXGGs layer name.
        Dim searchTYpe As String = AddressSearchType.Text.ToLower
        Select Case searchTYpe

            Case "mapquest"
                MapQuestSearch()
            Case Else
                fulltext = txtAddressSearch.Text
                If fulltext.Contains("&") Then
                    FindIntersection()
                Else
                    FindAddress()
                End If
        End Select

        If DataGridView2.Rows.Count > 0 Then
            ' Binding auto-selects row 0, so it is deselected first and no marker appears until
            ' the user picks a row.
            DataGridView2.Rows(0).Selected = False
            m_GeoSearchActive = True
        End If

    End Sub

    ''' <summary>
    ''' Hiding and then showing the text box forces it to be laid out again at the new toolstrip
    ''' size.
    ''' </summary>
    Private Sub ToolStrip2_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs)
        txtAddressSearch.Visible = False
        txtAddressSearch.Visible = True
    End Sub

    Private Sub DataGridView2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView2.GotFocus
        DataGridView2.ScrollBars = ScrollBars.None
        If DataGridView2.SelectedRows.Count > 0 Then
            ' Scrolls so the selected row is the first one visible.
            DataGridView2.FirstDisplayedScrollingRowIndex = DataGridView2.SelectedRows(0).Index
        End If
    End Sub

    ''' <summary>
    ''' Besides restoring the scroll position, this expands Panel2 of SplitContainer3 again and
    ''' re-enables butGrowGrid.
    ''' </summary>
    Private Sub DataGridView2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView2.LostFocus
        DataGridView2.ScrollBars = ScrollBars.None
        SplitContainer3.Panel2Collapsed = False
        butGrowGrid.Enabled = True
        If DataGridView2.SelectedRows.Count > 0 Then
            DataGridView2.FirstDisplayedScrollingRowIndex = DataGridView2.SelectedRows(0).Index
        End If

    End Sub

    Private Sub DataGridView2_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGridView2.MouseClick
    End Sub
    Private Sub DataGridView2_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView2.MouseHover
        DataGridView2.Focus()
    End Sub

    ''' <summary>
    ''' Passes the selected result row to the map marker. The row is found by fid, so fid must equal
    ''' the row's index in the bound table.
    ''' </summary>
    Private Sub DataGridView2_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView2.SelectionChanged
        If m_GeoSearchActive Then
            If DataGridView2.SelectedRows.Count > 0 Then
                Dim irows As Integer
                Dim drTab As DataTable
                ' The fid cell value is used directly as a row index.
                irows = DataGridView2.SelectedRows(0).Cells("fid").Value
                drTab = DataGridView2.DataSource
                ' The row passed on comes from a copy of the bound table, not from the table the
                ' grid is bound to.
                Dim dt2 As DataTable = drTab.Copy
                g_MapForm.SetLocationMarker(dt2.Rows(irows))
            End If
        End If

    End Sub

#End Region


    ''' <summary>
    ''' Opens the edit dialog for the feature shown in DataGridView1, then rebuilds the Field/Value
    ''' display from the saved row.
    ''' </summary>
    Private Sub EditToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Dim dt As DataTable
            ' Editing is refused while the active layer is filtered.
            If g_MapForm.GsLayerisFiltered.Checked = True Then
                ShowMessage2(False, "Cannot edit while Active GsLayer is filtered")
                Exit Sub
            End If
            Dim ln As String
            ln = treeLayers.SelectedNode.Text

            Dim ds As DataSet
            ds = g_MapForm.GetActiveDS

            Dim fid As Integer = -1

            dt = DataGridView1.DataSource

            ' DataGridView1 holds Field/Value pairs, and the feature id is the Value on the row
            ' whose Field is "fid". It stays -1 if there is no such row.
            For Each dr As DataRow In dt.Rows
                If dr(0).ToString.ToLower = "fid" Then
                    fid = CInt(dr(1))
                    Exit For
                End If
            Next


            'make sure select somthing
            If fid >= 0 Then
                Dim frmEdit As New frmEditFeature
                frmEdit.LoadFeature(ds, fid, False)
                frmEdit.ShowDialog()


                If frmEdit.SaveGrid = True Then
                    'save edits
                    g_MapForm.SaveActiveDSLayer()
                    ' fid is used as a row index into the active layer's first table.
                    Dim dr As DataRow = g_MapForm.GetActiveDS.Tables(0).Rows(fid)
                    'display updated info
                    Dim drs As New DataSet
                    Dim muid As String = ""
                    Dim dr2 As DataRow
                    drs.Tables.Add("results")
                    drs.Tables(0).Columns.Add("Field", GetType(String))
                    drs.Tables(0).Columns.Add("Value", GetType(String))
                    For indx As Integer = 0 To g_MapForm.GetActiveDS.Tables(0).Columns.Count - 1
                        dr2 = drs.Tables(0).Rows.Add
                        dr2(0) = dr.Table.Columns(indx).Caption
                        ' The MUID_G value is picked up during the copy and passed to
                        ' FillDisplayGrid.
                        If dr2(0).ToString.ToUpper = "MUID_G" Then
                            muid = dr(indx).ToString
                        End If
                        If Not IsDBNull(dr(indx)) Then
                            dr2(1) = dr(indx)
                        Else
                            ' DBNull values are shown as empty strings.
                            dr2(1) = ""
                        End If
                    Next

                    FillDisplayGrid(drs, g_MapForm.GsLayer, muid)
                End If
                ' The dialog is disposed whether or not the edits were saved.
                frmEdit.Dispose()
                frmEdit = Nothing
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub DataGridView1_CellMouseEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellMouseEnter
        Try
            ' Cells painted red are treated as clickable and get a hand cursor. Header cells have
            ' RowIndex -1, which makes Rows(e.RowIndex) throw, and the empty Catch absorbs that.
            If DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Style.ForeColor = Color.Red Then
                DataGridView1.Cursor = Cursors.Hand
            Else
                DataGridView1.Cursor = Cursors.Default
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub DataGridView1_CellPainting(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles DataGridView1.CellPainting

    End Sub

    Private Sub DataGridView1_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGridView1.MouseHover

    End Sub

    ''' <summary>
    ''' Stretches column 1 so the two columns fill the grid less 25 pixels. For example, a width of
    ''' 300 with columns of 100 and 150 gives adjust 50, so column 1 becomes 175.
    ''' </summary>
    Private Sub DataGridView1_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGridView1.Resize
        Try
            If DataGridView1.Columns.Count > 0 Then
                Dim curwidth As Single
                Dim adjust As Single
                curwidth = DataGridView1.Columns(0).Width
                curwidth = curwidth + DataGridView1.Columns(1).Width
                adjust = DataGridView1.Width - curwidth
                DataGridView1.Columns(1).Width = DataGridView1.Columns(1).Width + adjust - 25
            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub butRecord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butRecord.Click
        g_MS4.ShowMS4Record(g_MS4.ActiveID, g_MS4.ActiveMS4Feature)
    End Sub

    ''' <summary>
    ''' Five buttons share this handler. Each button's Tag is passed to the add routine for the
    ''' active MS4 feature type, and any other feature type does nothing.
    ''' </summary>
    Private Sub but1_Click(sender As System.Object, e As System.EventArgs) Handles but1.Click, but2.Click, but3.Click, but4.Click, but5.Click
        Dim butx As Button
        butx = sender
        Select Case g_MS4.ActiveMS4Feature.ToLower
            Case "ofinfo"
                g_MS4.RunAddOF(butx.Tag)
            Case "swinfo"
                g_MS4.RunAddSW(butx.Tag)
            Case "csinfo"
                g_MS4.RunAddCS(butx.Tag)
        End Select

    End Sub

    ''' <summary>
    ''' Sends the move point's coordinates and the project id for the active feature, then clears
    ''' the point. Nothing happens without a move point.
    ''' </summary>
    Private Sub MoveFeatureToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles MoveFeatureToolStripMenuItem.Click
        ShowWaitCursor(True)
        If g_MapForm.MovePnt IsNot Nothing Then
            g_MS4.MoveAsist(g_MS4.ActiveID, g_MapForm.MovePnt.Position.Lat, g_MapForm.MovePnt.Position.Lng, g_GoProject.GoProjectID)
            g_MapForm.ClearMovePnt()
        End If
        ShowWaitCursor(False)
    End Sub

    ''' <summary>
    ''' Debug helper that reads an encrypted XML file and writes the pipeid of each row whose PipeID
    ''' text equals "15693".
    ''' </summary>
    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        Dim encryptor As New CryptoXML.XMLEncryptor("YOUR_ENCRYPTOR_ID", "YOUR_ENCRYPTOR_KEY")
        Dim ebeds As DataSet = encryptor.ReadEncryptedXML(g_RootData & "\test.gse.xml.enc")
        Dim row As Object
        Dim rows = ebeds.Tables(0).Rows.Cast(Of DataRow).Where(Function(get_row) get_row("PipeID").ToString = "15693")
        For Each row In rows
            Debug.WriteLine(row("pipeid"))
        Next
    End Sub

    ''' <summary>
    ''' Debug helper that lists the distinct country names from the embedded Country.xml resource
    ''' and shows its second table in a grid.
    ''' </summary>
    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        Dim ds As New DataSet
        Dim st As System.IO.Stream
        Dim frmx As frmGrid
        st = System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream("PrivoVia.Country.xml")
        ds.ReadXml(st)
        Dim list As String = ""
        For Each row As Object In ds.Tables(1).Rows
            ' Wrapping both sides in "|" matches only whole names. For example, a list of "A|B|"
            ' is checked as "|A|B|" against "|B|".
            If Not ("|" & list).Contains("|" & row("countryname") & "|") Then
                list = list & row("countryname") & "|"
            End If
        Next
        ' The list ends with "|", so the split count is the number of distinct names plus one
        ' empty entry.
        Debug.WriteLine(list.Split("|").Length)
        Dim names() As String = list.Split("|")
        For Each nam As String In names
            Debug.WriteLine(nam)
        Next
        frmx = New frmGrid
        frmx.DataGridView1.DataSource = ds.Tables(1)
        frmx.ShowDialog()
        frmx.Dispose()
        frmx = Nothing
    End Sub

    ''' <summary>
    ''' Background worker and timer for media download, started and stopped through the two methods
    ''' below.
    ''' </summary>
    Private WithEvents m_WorkerGetMedia As New System.ComponentModel.BackgroundWorker
    Private WithEvents m_TimerGetMedia As New System.Windows.Forms.Timer

    ''' <summary>
    ''' Disables the timer first, so it cannot fire again, then asks the worker to cancel.
    ''' </summary>
    Friend Sub StopMediaDownload()
        m_TimerGetMedia.Enabled = False
        m_WorkerGetMedia.CancelAsync()
    End Sub

    ''' <summary>
    ''' RunWorkerAsync throws if the worker is already busy, so this must not be called while a
    ''' download is running.
    ''' </summary>
    Friend Sub StartMediaDownload()
        m_WorkerGetMedia.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Zooms to the picked point and switches the map form to its first tab.
    ''' </summary>
    Private Sub FeatureZoomTo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FeatureZoomTo.Click
        g_MapForm.ZoomtoPickPnt()
        g_MapForm.TabControl1.SelectedIndex = 0
    End Sub


End Class
