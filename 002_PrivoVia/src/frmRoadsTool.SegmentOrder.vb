' Orders, draws and checks the road segments that share one name. Choosing a name in ComboBox1
' clears the tabs, runs GetSegmentsbyRoadName and then draws every ListView1 item as a route in
' m_SelOverlay. Checking a ListView1 item shows or hides its route, mirrors it into ListView2 and
' refreshes the range status computed over ListView2. OrderSegments rebuilds ListView2 as a chain:
' it starts at the selected item and keeps appending the checked segment whose first vertex meets
' the previous segment's last vertex. Every list item stores its row index in m_DS.Tables(0) in
' Tag and its matching key in Name, and segment shapes come from the XML text that ReadGeometry
' parses.
#Const DEBUG = True

Imports System.Xml

Imports GMap.NET.MapProviders
Imports GMap.NET
Imports GMap.NET.WindowsForms
Imports GMap.NET.WindowsForms.Markers

Imports Microsoft.WindowsAzure
Imports Microsoft.WindowsAzure.StorageClient
Imports System.Web.Services

Imports GPSToolKit.NET
Imports DortaRex
Imports GPS2GIS
Imports System.Data.Services.Client

Imports System.Data.SqlClient


Imports System.Data.OleDb

Imports System.Web
Imports IxtaVik.GeoLib

Partial Public Class frmRoadsTool
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the first checked ListView1 item not yet in ListView2 whose geometry starts less
    ''' than 0.000001 (in GetDistance's units, degrees) from argEndPnt, the tolerance
    ''' CheckSegmentOrder takes as connected. A segment whose shape is empty or fails to read is
    ''' passed over. Returns Nothing when there is no such item or when any row fails to read.
    ''' </summary>
    Private Function GetNextSegment(ByVal argEndPnt As PointF) As ListViewItem
        Dim lvItem As ListViewItem
        Dim lvItems() As ListViewItem
        Dim dr As DataRow = Nothing
        Dim ordid As Integer
        Dim shape() As Byte = Nothing
        Dim shapepnts() As PointF = Nothing
        Dim dist As Double
        Try
            For Each lvItem In ListView1.CheckedItems
                ' Find matches on the item key (Name). Skipping segments already in ListView2
                ' means each one is returned at most once, which is what lets OrderSegments' loop
                ' end.
                lvItems = ListView2.Items.Find(lvItem.Name, False)
                If lvItems.Length = 0 Then
                    ordid = CInt(lvItem.Tag)
                    dr = m_DS.Tables(0).Rows(ordid)
                    shapepnts = ReadGeometry(dr("geometry"))
                    If shapepnts Is Nothing OrElse shapepnts.Length = 0 Then Continue For
                    dist = GetDistance(argEndPnt, shapepnts(0))
                    If dist < 0.000001 Then ' Found it!
                        Return lvItem
                    End If
                End If
            Next
            Return Nothing
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Rebuilds ListView2 by chaining from its selected item. With no selected item,
    ''' SelectedItems(0) throws before Clear runs, and the empty Catch leaves the list as it was.
    ''' Segments that come before the start segment in the chain are never reached by the forward
    ''' walk, so they end up in the unordered tail.
    ''' </summary>
    Private Sub OrderSegments()
        Dim lvItem As ListViewItem
        Dim lastItem As ListViewItem
        Dim nextItem As ListViewItem
        Dim lvItems() As ListViewItem
        Dim ordid As Integer
        Dim dr As DataRow
        Dim geoPnts() As PointF
        Dim firstGeoPnts() As PointF = Nothing
        Dim retPnt As PointF
        Dim shape() As Byte
        Dim shapepnts() As PointF
        Dim dist As Double
        Dim shapeIndex As Integer
        Try
            firstGeoPnts = Nothing
            ' The selected item is copied before Clear, because clearing ListView2 removes the
            ' original item.
            lvItem = ListView2.SelectedItems(0).Clone
            lvItem.Name = ListView2.SelectedItems(0).Name 'Set to original ora on new item.  No reference existed until now.
            ListView2.Items.Clear()
            ' The item is rebuilt field by field (text, Tag, Name, two subitem texts and image),
            ' the same way every appended item is built below.
            lastItem = ListView2.Items.Add(lvItem.Text)
            lastItem.Tag = lvItem.Tag
            lastItem.Name = lvItem.Name
            lastItem.SubItems.Add(lvItem.SubItems(1).Text)
            lastItem.SubItems.Add(lvItem.SubItems(2).Text)
            lastItem.ImageIndex = lvItem.ImageIndex
            lastItem.Selected = True
            While (Not lastItem Is Nothing)
                ordid = CInt(lastItem.Tag)
                dr = m_DS.Tables(0).Rows(ordid)
                geoPnts = ReadGeometry(dr("geometry"))
                If geoPnts Is Nothing OrElse geoPnts.Length = 0 Then Exit While
                ' Takes the last vertex as the join point. For example, if this segment ends at
                ' (-80.1, 26.2), a checked segment whose first vertex lies within 0.000001 of it
                ' is appended, and that segment's own last vertex becomes the next join point.
                lvItem = GetNextSegment(geoPnts(geoPnts.Length - 1)) ' Returns Nothing if we are the last segment.
                ' Cleared first so the loop ends when no next segment is found.
                lastItem = Nothing
                If Not lvItem Is Nothing Then
                    nextItem = ListView2.Items.Add(lvItem.Text)
                    lastItem = nextItem
                    nextItem.Tag = lvItem.Tag
                    nextItem.Name = lvItem.Name
                    nextItem.SubItems.Add(lvItem.SubItems(1).Text)
                    nextItem.SubItems.Add(lvItem.SubItems(2).Text)
                    nextItem.ImageIndex = lvItem.ImageIndex
                End If
            End While
            ' Go back and find any checked roads not yet ordered and put them on the bottom of the list.
            For Each lvItem In ListView1.CheckedItems
                lvItems = ListView2.Items.Find(lvItem.Name, False)
                If lvItems.Length = 0 Then
                    lastItem = ListView2.Items.Add(lvItem.Text)
                    lastItem.Tag = lvItem.Tag
                    lastItem.Name = lvItem.Name
                    lastItem.SubItems.Add(lvItem.SubItems(1).Text)
                    lastItem.SubItems.Add(lvItem.SubItems(2).Text)
                    lastItem.ImageIndex = 0 'Initialize to not found
                End If
            Next
            ' The range tab is refilled for the whole list only when RadioButton4 is off. When it
            ' is on, ListView1_SelectedIndexChanged fills it for a single item.
            If Not RadioButton4.Checked Then FillRangeTab(Nothing)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Builds a point array from XML by pairing each element named Y with the most recent X text.
    ''' Returns Nothing if the text is not well-formed XML or a value does not convert to a number.
    ''' </summary>
    Friend Function ReadGeometry(ByVal argGeometry As String) As PointF()
        Try
            Dim geoPoints() As PointF = Nothing
            Dim geoList As Generic.List(Of PointF)
            Dim x As String
            Dim y As String
            Dim reader As XmlTextReader
            reader = New XmlTextReader(New IO.MemoryStream(modGeoSyncGo.StrToByteArray(argGeometry)))
            geoList = New List(Of PointF)
            While reader.Read
                If reader.Name = "X" Then
                    x = reader.ReadString
                ElseIf reader.Name = "Y" Then
                    y = reader.ReadString
                    ' PointF holds Singles, so the Double coordinates are narrowed here.
                    geoList.Add(New PointF(CDbl(x), CDbl(y)))
                    ' Resets X to "0", so a Y that comes without a fresh X produces a point with X
                    ' = 0.
                    x = 0
                    y = 0
                End If
            End While
            reader = Nothing
            ' ReDim to Count - 1 gives an empty array when no Y was found. Callers therefore see
            ' Length 0 rather than Nothing.
            ReDim geoPoints(geoList.Count - 1)
            For i As Integer = 0 To (geoList.Count - 1)
                geoPoints(i) = New PointF
                geoPoints(i).X = geoList(i).X
                geoPoints(i).Y = geoList(i).Y
            Next
            Return geoPoints
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Adds one route to m_SelOverlay for each ListView1 item, checked or not, and names it by the
    ''' row's muid_g. SetFeatureVisible later finds routes by that name. Rows whose geometry is
    ''' empty or unreadable get no route.
    ''' </summary>
    Private Sub AddSegmentstoSelection()
        Dim lvItem As ListViewItem
        Dim lastRoute As GMapRoute
        Dim lastMarker As GMapMarker
        Dim gsLayer As clsLayer
        Dim ptLL As PointLatLng
        Dim points As List(Of PointLatLng)
        Dim dr As DataRow
        Dim mroute As GMapRoute
        Dim geoPnts() As PointF
        Dim ordid As Integer
        Try
            lastRoute = Nothing
            lastMarker = Nothing
            gsLayer = New clsLayer()
            gsLayer.LayerColor = "orange"
            gsLayer.LayerWidth = 8
            gsLayer.LayerMarker = "circle"
            gsLayer.LayerFillColor = "orange"
            For Each lvItem In Me.ListView1.Items
                ordid = CInt(lvItem.Tag)
                dr = m_DS.Tables(0).Rows(ordid)
                geoPnts = ReadGeometry(dr("geometry"))
                If geoPnts IsNot Nothing AndAlso geoPnts.Length <> 0 Then
                    points = New System.Collections.Generic.List(Of PointLatLng)
                    For Each pt As PointF In geoPnts
                        ' PointLatLng takes latitude first, so Y is latitude and X is longitude.
                        points.Add(New PointLatLng(pt.Y, pt.X))
                    Next
                    If points.Count > 0 Then
                        mroute = New GMapRoute(points, dr("muid_g"))
                        m_SelOverlay.Routes.Add(mroute)
                        mroute.Stroke.Color = Color.Yellow
                        mroute.Stroke.Width = 3
                        ' An arrow cap at the route's last vertex shows the segment's vertex
                        ' order, which is the direction OrderSegments chains along.
                        mroute.Stroke.CustomEndCap = New System.Drawing.Drawing2D.AdjustableArrowCap(5, 3)
                        ' Unchecked items still get a route, only hidden, so ListView1_ItemCheck
                        ' can just toggle it later.
                        mroute.IsVisible = lvItem.Checked
                    End If
                End If
            Next
        Catch ex As Exception
            MsgBox("Error: " & ex.Message)
        End Try
    End Sub

    Friend Function FieldNameisProtected(ByVal argName As String) As Boolean
        ' The match ignores case because argName is lowered first. argName must not be Nothing,
        ' since ToLower is called on it.
        Select Case argName.ToLower
            Case "muid_g", "objectid", "object_id", "oid", "gsid", "id", "created", "geometry", "shape", "shape_length"
                Return True
            Case "lastupdate", "lastupdated", "xlong", "ylat", "x", "y", "lasteditor", "flagdelete", "local_id"
                Return True
            Case "fullname", "strdir", "strname", "strtype", "suffix", "lfrom", "lto", "rfrom", "rto", "flag_2"
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Fills ComboBox1 with the fullname values that gs.Add accepts, with gs set to Unique. With
    ''' argOnScreen, only rows having at least one vertex inside the map's current view count. With
    ''' tlFlagReview checked, only rows whose flag_1 is "review", compared ignoring case, count.
    ''' </summary>
    Private Sub FillRoadsList(Optional ByVal argOnScreen As Boolean = False)
        Dim dr As DataTableReader
        Dim foundOneEndPoint As Boolean
        Dim gs As clsGSStrings
        Dim i As Integer
        Dim bAdd As Boolean
        Dim geoPnts() As PointF
        Try
            gs = New clsGSStrings
            gs.Unique = True
            foundOneEndPoint = False
            dr = m_DS.CreateDataReader()
            Me.ComboBox1.Items.Clear()
            Me.ComboBox1.Text = ""
            Me.ComboBox1.Sorted = True
            While dr.Read
                ' Reset for each row so an earlier row's hit does not carry over.
                foundOneEndPoint = False
                If Not IsDBNull(dr("fullname")) Then
                    If argOnScreen Then
                        geoPnts = ReadGeometry(dr("geometry"))
                        ' An unreadable geometry becomes an empty array, so that row simply never
                        ' counts as on screen.
                        If geoPnts Is Nothing Then geoPnts = New PointF() {}
                        For Each pt As PointF In geoPnts
                            If modGeoSyncGo.g_MapForm.MainMap.CurrentViewArea.Contains(New PointLatLng(pt.Y, pt.X)) Then
                                foundOneEndPoint = True
                                Exit For
                            End If
                        Next
                    Else
                        foundOneEndPoint = True 'argOnScreen = False
                    End If
                    If foundOneEndPoint Then ' In current view...
                        If Me.tlFlagReview.Checked Then
                            If Not IsDBNull(dr("flag_1")) Then
                                If dr("flag_1").ToString.ToLower = "review" Then
                                    bAdd = gs.Add(dr("fullname"))
                                    If bAdd Then
                                        Me.ComboBox1.Items.Add(dr("fullname"))
                                    End If
                                End If
                            End If
                        Else
                            bAdd = gs.Add(dr("fullname"))
                            If bAdd Then
                                Me.ComboBox1.Items.Add(dr("fullname"))
                            End If
                        End If
                    End If
                End If
            End While
        Catch ex As Exception
            ' Any failure stops the fill, and the names added so far stay in the combo.
            Debug.WriteLine(ex.Message)
        End Try
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        Me.Cursor = Cursors.WaitCursor
        ' Everything tied to the previous road is cleared before the new one is loaded.
        ClearSelectionLayer()
        ClearRoadNameTab()
        ClearAttributes()
        ClearRangeTab()
        GetSegmentsbyRoadName(ComboBox1.SelectedItem)
        ' AddSegmentstoSelection draws whatever ListView1 holds at this point, so it must run
        ' after GetSegmentsbyRoadName.
        AddSegmentstoSelection()
        If tlAutoZoom.Checked Then
            ' Zooms to the routes of the selection overlay, picked by its Id.
            modGeoSyncGo.g_MapForm.MainMap.ZoomAndCenterRoutes(m_SelOverlay.Id)
        End If
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' ItemCheck fires before the check state changes, so e.NewValue is used instead of the item's
    ''' Checked property. It converts to True for Checked and Indeterminate and to False for
    ''' Unchecked.
    ''' </summary>
    Private Sub ListView1_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles ListView1.ItemCheck
        Dim lvItems() As ListViewItem
        Dim lvItem As ListViewItem
        Dim name As String
        SetFeatureVisible(CInt(ListView1.Items(e.Index).Tag), e.NewValue)
        name = ListView1.Items(e.Index).Name
        lvItems = ListView2.Items.Find(name, True)
        ' Items are matched between the lists by Name. A newly checked item is appended to the end
        ' of ListView2 unordered, and an unchecked one is removed.
        If lvItems.Length = 0 Then
            If e.NewValue Then
                lvItem = ListView2.Items.Add(ListView1.Items(e.Index).Text)
                lvItem.SubItems.Add(ListView1.Items(e.Index).SubItems(1).Text)
                lvItem.SubItems.Add(ListView1.Items(e.Index).SubItems(2).Text)
                lvItem.Name = ListView1.Items(e.Index).Name
                lvItem.Tag = ListView1.Items(e.Index).Tag
                lvItem.ImageIndex = ListView1.Items(e.Index).ImageIndex
            End If
        Else
            If Not e.NewValue Then
                ListView2.Items.Remove(lvItems(0))
            End If
        End If
        UpdateRangeStatus()
        FillRangeTab(Nothing)
    End Sub

    ''' <summary>
    ''' Runs CheckSegmentOrder and reads m_SegmentOrderPass after it, then sums up ListView2's
    ''' address ranges in the status labels.
    ''' </summary>
    Private Sub UpdateRangeStatus()
        Dim oddType As String
        Dim reverse As Boolean
        Dim maxAddr As Integer
        Dim minAddr As Integer
        Dim lvItem As ListViewItem
        Dim ordid As Integer
        Dim dr As DataRow
        CheckSegmentOrder()
        Me.tlRangeCnt.Text = "C:" & ListView2.Items.Count
        Me.tlRangeLength.Text = "L:" & Format(GetLength(), "0")
        Me.txtOrder.ForeColor = Color.White
        ' Red or green status box from the order check; the rest of the labels are filled inside
        ' the Try below.
        If m_SegmentOrderPass Then
            Me.txtOrder.Text = "PASSED"
            Me.txtOrder.BackColor = Color.Green
        Else
            Me.txtOrder.Text = "FAILED"
            Me.txtOrder.BackColor = Color.Red
        End If

        Try
            oddType = ""
            reverse = False
            ' Acts as a sentinel. If no row gives a nonzero lfrom or a positive rfrom, minAddr
            ' keeps this value and the low and high labels are left blank.
            minAddr = 99999999
            maxAddr = 0
            For Each lvItem In Me.ListView2.Items
                ordid = CInt(lvItem.Tag)
                dr = m_DS.Tables(0).Rows(ordid)
                If Not IsDBNull(dr("lfrom")) Then
                    If dr("lfrom") <> 0 Then
                        ' oddType is "L" when the first nonzero lfrom is odd and "R" when it is
                        ' even. A later lfrom of the other parity sets it to "B", and no case ever
                        ' leaves "B". For example, lfrom values of 101 then 200 give "L", then
                        ' "B".
                        Select Case oddType
                            Case "L"
                                If Not IsOdd(dr("lfrom")) Then
                                    oddType = "B"
                                End If
                            Case "R"
                                If IsOdd(dr("lfrom")) Then
                                    oddType = "B"
                                End If
                            Case ""
                                If IsOdd(dr("lfrom")) Then
                                    oddType = "L"
                                Else
                                    oddType = "R"
                                End If
                        End Select
                        If dr("lfrom") < minAddr Then
                            minAddr = dr("lfrom")
                        End If
                    End If
                    ' One segment whose from address is above its to address on either side marks
                    ' the whole set as reversed.
                    If (dr("lfrom") > dr("lto")) Or (dr("rfrom") > dr("rto")) Then
                        reverse = True
                    End If
                    ' rfrom, lto and rto are read only when lfrom is not DBNull. A DBNull in any
                    ' of them throws, and the empty Catch then leaves the remaining labels as they
                    ' were.
                    If dr("rfrom") > 0 Then
                        If dr("rfrom") < minAddr Then
                            minAddr = dr("rfrom")
                        End If
                    End If
                    If dr("lto") > 0 Then
                        If dr("lto") > maxAddr Then
                            maxAddr = dr("lto")
                        End If
                    End If
                    If dr("rto") > 0 Then
                        If dr("rto") > maxAddr Then
                            maxAddr = dr("rto")
                        End If
                    End If
                End If
            Next
            Me.tlRangeOdd.Text = "O:" & oddType
            If reverse Then
                Me.tlRangeReverse.Text = "R:Yes"
            Else
                Me.tlRangeReverse.Text = "R:No"
            End If
            Me.tlRangeUnit.Text = "0/Ft"
            If minAddr <> 99999999 Then
                Me.tlRangeLow.Text = "Lw:" & minAddr.ToString
                Me.tlRangeHigh.Text = "Hi:" & maxAddr.ToString
                If maxAddr - minAddr > 0 Then
                    ' Divides length by address span. For example, a length of 1500 over addresses
                    ' 100 to 400 shows "5.0/Ft". With a span of zero or less, the label stays
                    ' "0/Ft".
                    Me.tlRangeUnit.Text = Format(GetLength() / (maxAddr - minAddr), "0.0") & "/Ft"
                End If
            Else
                Me.tlRangeLow.Text = "Lw:"
                Me.tlRangeHigh.Text = "Hi:"
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Matches the route whose name equals the row's muid_g, ignoring case, and changes only the
    ''' first match. A bad row index or a missing route is ignored.
    ''' </summary>
    Private Sub SetFeatureVisible(ByVal argRowIndex As Integer, ByVal argVisible As Boolean)
        Dim dr As DataRow
        Try
            dr = m_DS.Tables(0).Rows(argRowIndex)
            For Each mRoute As GMapRoute In m_SelOverlay.Routes
                If CType(mRoute, GMapRoute).Name.ToUpper = dr("muid_g").ToString.ToUpper Then
                    mRoute.IsVisible = argVisible
                    Exit For
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ListView1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListView1.MouseClick
    End Sub

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged

        Dim lvItem As ListViewItem
        Dim dr As DataRow
        Dim lvItems() As ListViewItem
        ' Each list's Tag holds its currently highlighted item, shown with ImageIndex 1. The
        ' ListView1 highlight is removed on every selection change, even when nothing is left
        ' selected.
        If Not ListView1.Tag Is Nothing Then
            lvItem = CType(ListView1.Tag, ListViewItem)
            lvItem.ImageIndex = 0
            ListView1.Tag = Nothing
        End If
        If Me.ListView1.SelectedItems.Count > 0 Then
            ' The ListView2 highlight is moved only when ListView1 has a selection.
            If Not ListView2.Tag Is Nothing Then
                lvItem = CType(ListView2.Tag, ListViewItem)
                lvItem.ImageIndex = 0
                ListView2.Tag = Nothing
            End If
            lvItem = Me.ListView1.SelectedItems(0)
            If Not lvItem Is Nothing Then
                dr = m_DS.Tables(0).Rows(CInt(lvItem.Tag))
                ListView1.Tag = lvItem
                lvItem.ImageIndex = 1
                MarkSegment(dr("muid_g"))
                FillRoadNameTab(CInt(lvItem.Tag))
                ClearAttributes()
                PopulateAttributes(CInt(lvItem.Tag))
                ' Highlights the matching ListView2 item so both lists point at the same segment.
                ' The range tab follows it only when RadioButton4 is on.
                lvItems = ListView2.Items.Find(lvItem.Name, True)
                If lvItems.Length > 0 Then
                    lvItems(0).ImageIndex = 1
                    ListView2.Tag = lvItems(0)
                    If Me.RadioButton4.Checked Then
                        FillRangeTab(lvItems(0))
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Setting ColumnCount to 0 and then 3 empties the layout, so PopulateAttributes rebuilds it
    ''' from scratch with column 1 fixed at 50 pixels.
    ''' </summary>
    Private Sub ClearAttributes()
        Me.tLayoutEdit.Controls.Clear()
        Me.tLayoutEdit.RowCount = 0
        Me.tLayoutEdit.ColumnCount = 0
        Me.tLayoutEdit.ColumnCount = 3
        Me.tLayoutEdit.ColumnStyles(1).SizeType = SizeType.Absolute
        Me.tLayoutEdit.ColumnStyles(1).Width = 50
    End Sub

End Class
