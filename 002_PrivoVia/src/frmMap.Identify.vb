' Identifies features and locations picked on the GMap.NET map and shows their details as
' Field/Value rows through modGeoSyncGo.GoFillDisplayGrid. IdentifyGISLayer reads one record by
' gsid, turns each of its columns into a display row, and highlights the picked geometry in yellow
' on the m_Top overlay with m_PickPnt at its center. When the layer's relate field has a value,
' relate views are filled afterwards. IDLocation builds the same kind of table for a bare location
' at m_PickPnt, adding coordinate formats and address details from frmPickAddress according to
' whether g_Form or g_Form2 is set. The remaining members find overlays by id, move the
' DataGridView1 selection, and enable butDrawFeatures when a loaded gslayer table is very large.
Imports System.Data.OleDb
Imports System.Data.Odbc
Imports PrivoVia.modGeometry
Imports PrivoVia.modMSSQLServerSpatial
Imports PrivoVia.modOracleSpatial
Imports PrivoVia.modGs
Imports PrivoVia.modGsOnM
Imports PrivoVia.modRelational
Imports GMap.NET.WindowsForms
Imports GMap.NET
Imports GMap.NET.MapProviders

Partial Public Class frmMap
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' argGeo must be the map object that matches layer.LayerType: a GMapRoute for "polyline", a
    ''' GMapMarker for "point" and a GMapPolygon for "polygon". It is assigned to that type without
    ''' a check. A mismatch throws, the exception is caught, and the wait cursor is turned off at
    ''' the end.
    ''' </summary>
    Friend Sub IdentifyGISLayer(argGeo As Object, argLayer As clsLayer, argGsID As Integer)
        Try
            modGeoSyncGo.ShowWaitCursor(True)
            Dim nGsID As Integer = argGsID
            Dim layer As clsLayer = argLayer
            Dim szConnect As String
            Dim szSQL As String = ""
            szConnect = ""

            szSQL = ""

            ' Connection names are compared case-insensitively. The cloud name maps to a fixed
            ' DSN, "websql…" strings pass through unchanged, and anything else gets a "mobile:"
            ' prefix. For example, a connection of "Roads.db" becomes "mobile:Roads.db".
            If layer.Connection.ToLower = "geosyncgocloud" Then
                szConnect = "DSN=GsGoCMCloud"
            ElseIf layer.Connection.ToLower.StartsWith("websql") Then
                szConnect = layer.Connection
            Else
                szConnect = "mobile:" & layer.Connection
            End If
            szSQL = "select  * from " & layer.LayerTable & " where "

            ' The gsid is compared as quoted text. For example, argGsID 42 with table Roads gives
            ' "select  * from Roads where gsid = '42'".
            szSQL = szSQL & "gsid = '" & CStr(argGsID) & "'"


            Dim ds As DataSet
            ds = modGeoSyncGo.modGetOdbcDataSet(szConnect, szSQL, "base", "")
            ' With no DataSet or no rows, nothing is highlighted or shown. These early exits turn
            ' off the wait cursor themselves because they skip the call at the end of the method.
            If ds Is Nothing Then
                'no data selected
                ShowWaitCursor(False)
                Exit Sub
            End If
            If ds.Tables(0).Rows.Count = 0 Then
                'no data selected
                ShowWaitCursor(False)
                Exit Sub
            End If
            Dim szMuid_G As String = ""
            Dim szMuid_G_LastKnown As String = ""
            Dim szMuid_G_Time As String = ""
            Dim dsCurrent As DataSet
            Dim rFind As DataRow
            Dim muid_g As String = ""
            Dim drshow As DataRow
            ' Only the first returned row is displayed, even if gsid matches more than one row.
            rFind = ds.Tables(0).Rows(0)
            dsCurrent = New DataSet
            dsCurrent.Tables.Add("results")
            dsCurrent.Tables(0).Columns.Add("Field", GetType(String))
            dsCurrent.Tables(0).Columns.Add("Value", GetType(String))
            ' Each source column becomes one display row, in column order. Captions xlong and
            ' ylat, in any case, are shown as x1 and y1.
            For i As Integer = 0 To ds.Tables(0).Columns.Count - 1
                drshow = dsCurrent.Tables(0).Rows.Add
                If ds.Tables(0).Columns(i).Caption.ToLower = "xlong" Then
                    drshow(0) = "x1"
                ElseIf ds.Tables(0).Columns(i).Caption.ToLower = "ylat" Then
                    drshow(0) = "y1"
                Else
                    drshow(0) = ds.Tables(0).Columns(i).Caption
                End If
                ' muid_g is passed to the display grid. A blank or DBNull value, since
                ' DBNull.ToString gives "", is replaced by "tmp-" plus a new GUID. If the table
                ' has no MUID_G column, muid_g stays "".
                If (drshow(0).ToString.ToUpper = "MUID_G") Then
                    muid_g = rFind(i).ToString
                    If muid_g = "" Then
                        'set temp muid_g
                        muid_g = "tmp-" & Guid.NewGuid.ToString
                    End If
                End If
                ' DBNull values are shown as "". A non-null value whose column name matches
                ' Relate1.LayerField, ignoring case, is kept in szMuid_G to drive the relate views
                ' below.
                If Not IsDBNull(rFind(i)) Then
                    drshow(1) = rFind(i)
                    Select Case ds.Tables(0).Columns(i).Caption.ToLower
                        Case argLayer.Relate1.LayerField.ToLower
                            szMuid_G = CType(rFind(i), String)
                    End Select
                Else
                    drshow(1) = ""
                End If
            Next
            ' Any previous highlight is removed before the new one is drawn. Clearing empties the
            ' whole Polygons or Routes collection of m_Top, but only when a previous selection is
            ' recorded.
            If Not (m_SelectPoly Is Nothing) Then
                m_Top.Polygons.Clear()
            End If
            m_SelectPoly = Nothing

            If Not (m_SelectRoute Is Nothing) Then
                m_Top.Routes.Clear()
            End If
            m_SelectRoute = Nothing

            ' The display grid is filled only inside these three cases, so an unrecognised
            ' LayerType gets no highlight and no grid. The comparison is case-insensitive.
            Select Case layer.LayerType.ToLower
                Case Is = "polyline"
                    Dim mapRoute As GMapRoute
                    mapRoute = argGeo
                    Dim vertex2D() As PNT2D
                    ' Vertices are stored with X as longitude and Y as latitude. That is why
                    ' vCenter.Y comes first when the PointLatLng (lat, lng) is built below.
                    ReDim vertex2D(mapRoute.Points.Count - 1)
                    Dim i As Integer
                    For i = 0 To mapRoute.Points.Count - 1
                        vertex2D(i).X = mapRoute.Points(i).Lng
                        vertex2D(i).Y = mapRoute.Points(i).Lat
                    Next
                    Dim vCenter As PNT2D
                    vCenter = GetMidPointofPolyline2(vertex2D)
                    m_PickPnt.Position = New PointLatLng(vCenter.Y, vCenter.X)
                    m_PickPnt.ToolTipText = "PickPnt"
                    m_PickPnt.IsVisible = True
                    m_PickPnt.ToolTipMode = MarkerTooltipMode.Never
                    m_Top.IsVisibile = True
                    ' The highlight is a new route built from the picked route's points and name
                    ' and drawn on m_Top. Its stroke is 2 wider than the original, so a width of 3
                    ' becomes 5.
                    m_SelectRoute = New GMapRoute(mapRoute.Points, mapRoute.Name)
                    m_Top.Routes.Add(m_SelectRoute)
                    m_SelectRoute.Stroke.Color = Color.Yellow
                    m_SelectRoute.Stroke.Width = mapRoute.Stroke.Width + 2
                    m_SelectRoute.IsVisible = True
                    modGeoSyncGo.GoFillDisplayGrid(dsCurrent, layer.LayerName, muid_g)
                Case Is = "point"
                    Dim pnt As GMapMarker
                    pnt = argGeo
                    ' A point needs no highlight shape; the pick marker is placed on the marker's
                    ' own position.
                    m_PickPnt.Position = New PointLatLng(pnt.Position.Lat, pnt.Position.Lng)
                    m_PickPnt.ToolTipText = "PickPnt"
                    m_PickPnt.IsVisible = True
                    m_PickPnt.ToolTipMode = MarkerTooltipMode.Never
                    m_Top.IsVisibile = True
                    modGeoSyncGo.GoFillDisplayGrid(dsCurrent, layer.LayerName, muid_g)
                Case Is = "polygon"
                    Dim mapPoly As GMapPolygon
                    mapPoly = argGeo
                    ' These are the same longitude/latitude vertices as for polylines, but the
                    ' marker goes to the polygon's centroid instead of a line midpoint.
                    Dim vertex2D() As PNT2D
                    ReDim vertex2D(mapPoly.Points.Count - 1)
                    Dim i As Integer
                    For i = 0 To mapPoly.Points.Count - 1
                        vertex2D(i).X = mapPoly.Points(i).Lng
                        vertex2D(i).Y = mapPoly.Points(i).Lat
                    Next
                    Dim vCenter As PNT2D
                    vCenter = FindCentroid2(vertex2D)
                    m_PickPnt.Position = New PointLatLng(vCenter.Y, vCenter.X)
                    m_PickPnt.ToolTipText = "PickPnt"
                    m_PickPnt.IsVisible = True
                    m_PickPnt.ToolTipMode = MarkerTooltipMode.Never
                    m_Top.IsVisibile = True
                    ' The highlight polygon copies the picked polygon's points and name, in yellow
                    ' and 2 wider than the original stroke.
                    m_SelectPoly = New GMapPolygon(mapPoly.Points, mapPoly.Name)
                    m_Top.Polygons.Add(m_SelectPoly)
                    m_SelectPoly.Stroke.Color = Color.Yellow
                    m_SelectPoly.Stroke.Width = mapPoly.Stroke.Width + 2
                    m_SelectPoly.IsVisible = True
                    modGeoSyncGo.GoFillDisplayGrid(dsCurrent, layer.LayerName, muid_g)


            End Select


            ' Relate views are tried only when the Relate1 field had a value. Relate1 is passed
            ' True and the others False. Relate2 depends on szMuid_G_LastKnown, and Relate3 also
            ' needs szMuid_G_Time.
            If szMuid_G <> "" Then
                'handle Relate 1 one layer
                FillGISRelatesView(szMuid_G, argLayer.Relate1, True)
                If szMuid_G_LastKnown <> "" Then
                    FillGISRelatesView(szMuid_G, argLayer.Relate2, False)
                    If szMuid_G_Time <> "" Then
                        FillGISRelatesView(szMuid_G, argLayer.Relate3, False)
                    End If

                End If
            End If

        Catch ex As Exception

        End Try
        ' This runs after normal completion and after a caught exception, so the cursor is
        ' restored on both paths.
        modGeoSyncGo.ShowWaitCursor(False)
    End Sub
    Private Sub MainMap_OnMarkerClick(item As GMap.NET.WindowsForms.GMapMarker, e As System.Windows.Forms.MouseEventArgs) Handles MainMap.OnMarkerClick
        Try

            If e.Button = Windows.Forms.MouseButtons.Left Then

            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' m_PickPnt must already be positioned, because every coordinate and lookup reads it. A
    ''' non-empty argAddress replaces the looked-up address rows. reverseGeocode only affects the
    ''' g_Form2 branch.
    ''' </summary>
    Private Sub IDLocation(Optional argAddress As String = "", Optional reverseGeocode As Boolean = True)
        Try
            'assumes that m_pickPnt is populated
            modGeoSyncGo.ShowWaitCursor(True)
            Me.EditLocationTextMenu.Enabled = True
            Dim dsCurrent As DataSet
            Dim rShow As DataRow
            dsCurrent = New DataSet
            Dim muid_g As String = ""
            dsCurrent.Tables.Add("results")
            dsCurrent.Tables(0).Columns.Add("Field", GetType(String))
            dsCurrent.Tables(0).Columns.Add("Value", GetType(String))
            ' The Y1 and X1 rows always come first, whatever branch follows. The numbers use the
            ' current culture's ToString format.
            rShow = dsCurrent.Tables(0).Rows.Add
            rShow(0) = "Y1"
            rShow(1) = m_PickPnt.Position.Lat.ToString
            rShow = dsCurrent.Tables(0).Rows.Add
            rShow(0) = "X1"
            rShow(1) = m_PickPnt.Position.Lng.ToString

            ' g_Form is checked before g_Form2, so g_Form2 is ignored when both are set. With
            ' neither set, only the Y1 and X1 rows are shown.
            If Not g_Form Is Nothing Then
                ' The search type is compared case-insensitively. Any other value adds a single
                ' Address row holding argAddress, even when it is empty.
                If g_Form.AddressSearchType.Text.ToLower = "addressgeosearch.gse" Then
                    Dim frmSearch As New frmPickAddress
                    frmSearch.SetLatLng(m_PickPnt.Position.Lat, m_PickPnt.Position.Lng)
                    ' The DM, DMS, street, address, intersection and point values are read from
                    ' frmSearch's controls only after SetLatLng and GetLocation have both run.
                    frmSearch.GetLocation(m_PickPnt.Position.Lat, m_PickPnt.Position.Lng)
                    rShow = dsCurrent.Tables(0).Rows.Add
                    rShow(0) = "DM"
                    rShow(1) = frmSearch.txtDM.Text
                    rShow = dsCurrent.Tables(0).Rows.Add
                    rShow(0) = "DMS"
                    rShow(1) = frmSearch.txtDMS.Text
                    If argAddress = "" Then
                        rShow = dsCurrent.Tables(0).Rows.Add
                        rShow(0) = "Street"
                        rShow(1) = frmSearch.txtStreet.Text
                        rShow = dsCurrent.Tables(0).Rows.Add
                        rShow(0) = "Address"
                        rShow(1) = frmSearch.txtAdd.Text
                        rShow = dsCurrent.Tables(0).Rows.Add
                        rShow(0) = "Intersection"
                        rShow(1) = frmSearch.cboCalcInter.Text
                        rShow = dsCurrent.Tables(0).Rows.Add
                        rShow(0) = "Point"
                        rShow(1) = frmSearch.cboPoint.Text
                    Else
                        rShow = dsCurrent.Tables(0).Rows.Add
                        rShow(0) = "Address"
                        rShow(1) = argAddress
                    End If
                    ' One or two lines are added to the marker tooltip. Without a street, the DMS
                    ' text is split at commas and its first two parts go on separate lines; for
                    ' example, "A,B" adds "A" then "B".
                    If Not argAddress = "" Then
                        m_PickPnt.ToolTipText = m_PickPnt.ToolTipText & vbCrLf & argAddress
                    Else
                        If frmSearch.txtStreet.Text = "" Then
                            Dim szToken() As String
                            szToken = frmSearch.txtDMS.Text.Split(",")
                            m_PickPnt.ToolTipText = m_PickPnt.ToolTipText & vbCrLf & szToken(0) & vbCrLf & szToken(1)
                        Else
                            m_PickPnt.ToolTipText = m_PickPnt.ToolTipText & vbCrLf & frmSearch.txtStreet.Text & vbCrLf & frmSearch.txtAdd.Text
                        End If
                    End If
                    ' The helper form is disposed only after all of its control values have been
                    ' copied into rows and the tooltip.
                    frmSearch.Dispose()
                    frmSearch = Nothing
                Else
                    rShow = dsCurrent.Tables(0).Rows.Add
                    rShow(0) = "Address"
                    rShow(1) = argAddress
                End If

            ElseIf Not g_Form2 Is Nothing Then
                'handles MQ
                Dim frmSearch2 As New frmPickAddress
                Dim szAddress As String = ""
                Dim szState As String = ""
                Dim szCity As String = ""
                Dim szCountry As String = ""
                Dim szCounty As String = ""
                Dim szZip As String = ""
                ' The six strings go to OpenMQReverse only when reverseGeocode is True; otherwise
                ' they stay "". The lookup form is disposed right after this call.
                If reverseGeocode = True Then
                    frmSearch2.OpenMQReverse(m_PickPnt.Position.Lat, m_PickPnt.Position.Lng, szAddress, szState, szCity, szCountry, szCounty, szZip)
                End If
                frmSearch2.Dispose()
                frmSearch2 = Nothing
                ' When panGs is visible, the geosearch form supplies the coordinate rows and may
                ' supply the address. Otherwise only the reverse-lookup fields are shown, with
                ' their attribution row.
                If g_Form2.panGs.Visible = True Then

                    Dim frmSearch As New frmPickAddress
                    If Not (g_Form2.txtAddressSearch.Tag Is Nothing) Then

                        ' Known state-plane tags select a matching projection file, and any other
                        ' tag selects WGS84.txt. A missing tag leaves GoProjection at whatever
                        ' frmPickAddress sets by default.
                        Select Case g_Form2.txtAddressSearch.Tag.ToString.ToLower
                            Case Is = "nad_1983_stateplane_kentucky_south_fips_1602_feet_prj"
                                frmSearch.GoProjection = "KYSZ.txt"
                            Case Is = "nad_1983_stateplane_kentucky_north_fips_1601_feet_prj"
                                frmSearch.GoProjection = "KYNZ.txt"
                            Case Is = "nad_1983_stateplane_kentucky_fips_1600_feet_prj"
                                frmSearch.GoProjection = "KY1Z.txt"
                            Case Is = "nad_1983_stateplane_tennessee_fips_4100_feet_prj"
                                frmSearch.GoProjection = "TN1Z.txt"
                            Case Else
                                frmSearch.GoProjection = "WGS84.txt"
                        End Select
                    End If
                    frmSearch.SetLatLng(m_PickPnt.Position.Lat, m_PickPnt.Position.Lng)
                    frmSearch.GetLocation(m_PickPnt.Position.Lat, m_PickPnt.Position.Lng)
                    rShow = dsCurrent.Tables(0).Rows.Add
                    rShow(0) = "DM"
                    rShow(1) = frmSearch.txtDM.Text
                    rShow = dsCurrent.Tables(0).Rows.Add
                    rShow(0) = "DMS"
                    rShow(1) = frmSearch.txtDMS.Text
                    If argAddress = "" Then
                        ' If the geosearch form finds no street, the reverse-lookup fields and
                        ' their attribution are used. Otherwise its street, address, intersection
                        ' and point are used with AddressSource "GeoSearch".
                        If frmSearch.txtStreet.Text = "" Then
                            rShow = dsCurrent.Tables(0).Rows.Add
                            rShow(0) = "Address"
                            rShow(1) = szAddress
                            rShow = dsCurrent.Tables(0).Rows.Add
                            rShow(0) = "State"
                            rShow(1) = szState
                            rShow = dsCurrent.Tables(0).Rows.Add
                            rShow(0) = "City"
                            rShow(1) = szCity
                            rShow = dsCurrent.Tables(0).Rows.Add
                            rShow(0) = "ZipCode"
                            rShow(1) = szZip
                            rShow = dsCurrent.Tables(0).Rows.Add
                            rShow(0) = "County"
                            rShow(1) = szCounty
                            rShow = dsCurrent.Tables(0).Rows.Add
                            rShow(0) = "Country"
                            rShow(1) = szCountry
                            rShow = dsCurrent.Tables(0).Rows.Add
                            rShow(0) = "AddressSource"
                            rShow(1) = "Map data (c) OpenStreetMap contributors, CC-BY-SA"
                        Else
                            rShow = dsCurrent.Tables(0).Rows.Add
                            rShow(0) = "Street"
                            rShow(1) = frmSearch.txtStreet.Text
                            rShow = dsCurrent.Tables(0).Rows.Add
                            rShow(0) = "Address"
                            rShow(1) = frmSearch.txtAdd.Text
                            rShow = dsCurrent.Tables(0).Rows.Add
                            rShow(0) = "Intersection"
                            rShow(1) = frmSearch.cboCalcInter.Text
                            rShow = dsCurrent.Tables(0).Rows.Add
                            rShow(0) = "Point"
                            rShow(1) = frmSearch.cboPoint.Text
                            rShow = dsCurrent.Tables(0).Rows.Add
                            rShow(0) = "AddressSource"
                            rShow(1) = "GeoSearch"
                        End If

                    Else
                        rShow = dsCurrent.Tables(0).Rows.Add
                        rShow(0) = "Address"
                        rShow(1) = argAddress
                    End If
                    If Not argAddress = "" Then
                        m_PickPnt.ToolTipText = m_PickPnt.ToolTipText & vbCrLf & argAddress
                    Else
                        If frmSearch.txtStreet.Text = "" Then
                            Dim szToken() As String
                            szToken = frmSearch.txtDMS.Text.Split(",")
                            m_PickPnt.ToolTipText = m_PickPnt.ToolTipText & vbCrLf & szToken(0) & vbCrLf & szToken(1)
                        Else
                            m_PickPnt.ToolTipText = m_PickPnt.ToolTipText & vbCrLf & frmSearch.txtStreet.Text & vbCrLf & frmSearch.txtAdd.Text
                        End If
                    End If
                    frmSearch.Dispose()
                    frmSearch = Nothing
                Else
                    rShow = dsCurrent.Tables(0).Rows.Add
                    rShow(0) = "Address"
                    rShow(1) = szAddress
                    rShow = dsCurrent.Tables(0).Rows.Add
                    rShow(0) = "State"
                    rShow(1) = szState
                    rShow = dsCurrent.Tables(0).Rows.Add
                    rShow(0) = "City"
                    rShow(1) = szCity
                    rShow = dsCurrent.Tables(0).Rows.Add
                    rShow(0) = "ZipCode"
                    rShow(1) = szZip
                    rShow = dsCurrent.Tables(0).Rows.Add
                    rShow(0) = "County"
                    rShow(1) = szCounty
                    rShow = dsCurrent.Tables(0).Rows.Add
                    rShow(0) = "Country"
                    rShow(1) = szCountry
                    rShow = dsCurrent.Tables(0).Rows.Add
                    rShow(0) = "AddressSource"
                    rShow(1) = "Map data (c) OpenStreetMap contributors, CC-BY-SA"

                End If


            End If
            ' Location results are shown under the name "Location" with muid_g still "", unlike
            ' feature results, which carry a row id.
            modGeoSyncGo.GoFillDisplayGrid(dsCurrent, "Location", muid_g)
            modGeoSyncGo.ShowWaitCursor(False)
        Catch ex As Exception
            ' On error the grid is not filled, so rows built before the failure are dropped. Only
            ' the cursor is reset.
            modGeoSyncGo.ShowWaitCursor(False)
        End Try

    End Sub
    ''' <summary>
    ''' Returns X as longitude and Y as latitude, narrowed to Single precision by PointF. Any error
    ''' returns (0, 0).
    ''' </summary>
    Friend Function GetPickPntLocation() As PointF
        Try

            Return New PointF(m_PickPnt.Position.Lng, m_PickPnt.Position.Lat)

        Catch ex As Exception
            Return New PointF(0, 0)
        End Try


    End Function
    ''' <summary>
    ''' Acts only when a row is already selected. If the first selected row already has this muid_g,
    ''' the grid only scrolls to it. Otherwise the selection is cleared and the first matching row
    ''' is selected and scrolled into view, or none if nothing matches.
    ''' </summary>
    Private Sub SelectDataGridRowbyMUIDG(argMUIDG As String)
        Try
            Dim currentRow As System.Windows.Forms.DataGridViewRow
            Dim i As Integer
            If Me.DataGridView1.SelectedRows.Count > 0 Then
                currentRow = Me.DataGridView1.SelectedRows(0)
                If currentRow.Cells("muid_g").Value = argMUIDG Then
                    Me.DataGridView1.FirstDisplayedScrollingRowIndex = currentRow.Index
                Else
                    'start looking
                    Me.DataGridView1.ClearSelection()
                    For i = 0 To Me.DataGridView1.Rows.Count - 1 Step 1
                        ' The = compares the cell's Object value through late binding, so a cell
                        ' of another type is converted before comparison.
                        If Me.DataGridView1.Rows(i).Cells("muid_g").Value = argMUIDG Then
                            Me.DataGridView1.Rows(i).Selected = True
                            Me.DataGridView1.FirstDisplayedScrollingRowIndex = i
                            Exit For
                        End If
                    Next
                End If
            End If

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Follows the same steps as SelectDataGridRowbyMUIDG but matches the "fid" column against an
    ''' integer.
    ''' </summary>
    Private Sub SelectDataGridRowbyFID(argFID As Integer)
        Try
            Dim currentRow As System.Windows.Forms.DataGridViewRow
            Dim i As Integer
            If Me.DataGridView1.SelectedRows.Count > 0 Then
                currentRow = Me.DataGridView1.SelectedRows(0)
                If currentRow.Cells("fid").Value = argFID Then
                    Me.DataGridView1.FirstDisplayedScrollingRowIndex = currentRow.Index
                Else
                    'start looking
                    Me.DataGridView1.ClearSelection()
                    For i = 0 To Me.DataGridView1.Rows.Count - 1 Step 1
                        If Me.DataGridView1.Rows(i).Cells("fid").Value = argFID Then
                            Me.DataGridView1.Rows(i).Selected = True
                            Me.DataGridView1.FirstDisplayedScrollingRowIndex = i
                            Exit For
                        End If
                    Next
                End If
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' m_Center follows the map center. Large-data mode is recomputed from False on every move and
    ''' turns on if either dataset's "gslayer" table has more than 100000 rows; 100000 rows stays
    ''' off and 100001 turns it on.
    ''' </summary>
    Private Sub MainMap_OnPositionChanged(point As GMap.NET.PointLatLng) Handles MainMap.OnPositionChanged

        m_Center.Position = point
        m_LargeDataMode = False
        If Not (m_RefDS Is Nothing) Then
            If m_RefDS.Tables("gslayer").Rows.Count > 100000 Then
                m_LargeDataMode = True
            End If
        End If
        If Not (m_ActiveDS Is Nothing) Then
            If m_ActiveDS.Tables("gslayer").Rows.Count > 100000 Then
                m_LargeDataMode = True
            End If
        End If
        ' The draw-features button is usable only in large-data mode.
        Me.butDrawFeatures.Enabled = m_LargeDataMode
    End Sub
    ''' <summary>
    ''' Returns the first overlay whose Id matches argName ignoring case, or Nothing when none
    ''' matches.
    ''' </summary>
    Friend Function GetOverlaybyName(argMap As GMapControl, argName As String) As GMapOverlay
        For Each item As GMapOverlay In argMap.Overlays
            If item.Id.ToUpper = argName.ToUpper Then
                Return item
            End If
        Next
        Return Nothing
    End Function

    Private Sub MainMap_SizeChanged(sender As Object, e As EventArgs) Handles MainMap.SizeChanged

    End Sub

    ''' <summary>
    ''' The Refresh Layers menu item reloads the layer list through GetGSLayers2.
    ''' </summary>
    Private Sub tlRefreshGSLayers_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RefreshLayersToolStripMenuItem.Click
        GetGSLayers2()
    End Sub

End Class
