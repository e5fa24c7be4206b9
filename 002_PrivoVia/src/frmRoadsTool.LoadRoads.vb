' Loads the road segment table into a DataSet and drives the roads tool's two list views, along
' with helpers for shape-style geometry bytes. LoadTool queries roadslayer over ODBC into m_DS.
' Each list item then holds in Tag its row's index in m_DS.Tables(0), which UpdateRoadsListView,
' GetLength and CheckSegmentOrder use to find the row again. GetSegmentsbyRoadName fills ListView1
' with one road's segments and totals their length in the status strip. ReverseShape and ReadShape
' parse the same geometry byte layout: one flips the point order and the other returns the points.
' CheckSegmentOrder tests whether ListView2's segments join end to start in list order.
Imports System.IO
Imports GeoSyncGo.Utilities
Imports GMap.NET
Imports GMap.NET.MapProviders
Imports GMap.NET.WindowsForms
Imports GMap.NET.WindowsForms.Markers
Imports GMap.NET.WindowsForms.ToolTips
Imports GMap.NET.Internals
Imports System.Dynamic
Imports IxtaVik
Imports IxtaVik.GeoLib
Imports GeoSyncGo.Utilities.Providers
Imports GMap.NET.WindowsForms.CustomMarkers
Imports Microsoft.WindowsAzure.StorageClient
Imports Microsoft.WindowsAzure
Imports System.Data.Common
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.IO.Compression
Imports GMS.Interop

Partial Public Class frmRoadsTool
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Empties the selection overlay of routes, polygons and markers; it acts on whatever overlay
    ''' m_SelOverlay refers to at the time of the call.
    ''' </summary>
    Private Sub ClearSelectionLayer()
        m_SelOverlay.Routes.Clear()
        m_SelOverlay.Polygons.Clear()
        m_SelOverlay.Markers.Clear()
    End Sub

    Friend Sub LoadTool()


        Try

            Dim argFile As String = g_911Path
            Dim aFields As String = ReadINI(CheckforSlash(argFile) & "_tools\roadsuser.ini", "[FIELDS]")
            ' Trailing commas are dropped so the extra fields can follow a single separator; an
            ' INI value "col_a,col_b," becomes "col_a,col_b" and the query ends "flag_2
            ' ,col_a,col_b from roadslayer". An empty value adds no columns.
            aFields = aFields.TrimEnd(",")

            ' The overlay must be taken from the map form before ClearSelectionLayer runs, since
            ' that method clears whichever overlay m_SelOverlay holds.
            m_SelOverlay = g_MapForm.m_SelOverlay
            ClearSelectionLayer()

            m_SQL = "Select gsid, muid_g, fullname, strdir, strname, strtype, suffix, lfrom, lto, rfrom, rto, esn_l, esn_r, comm_l, comm_r, zip_l, zip_r, geometry, gslength, lastupdated, lasteditor, flag_1, flag_2 "
            If aFields <> "" Then
                m_SQL &= "," & aFields
            End If
            m_SQL &= " from roadslayer"


            ' Any earlier result set is cleared and released first; if the new query then throws,
            ' m_DS is left Nothing.
            If Not m_DS Is Nothing Then
                m_DS.Clear()
                m_DS = Nothing
            End If
            m_DS = modGetOdbcDataSet("dsn=gsgofpcloud", m_SQL, "roadslayer", "")
            ListView1.Items.Clear()
            ListView2.Items.Clear()
            ListView2.Tag = Nothing
            Dim aCnt As Integer = m_DS.Tables(0).Rows.Count
            Debug.WriteLine(aCnt.ToString)
            Me.FillRoadsList(False)

            'Verify Directory
            Try
                ' Only m_Root and m_XGRoads are kept from this block. Any failure here is
                ' swallowed so the tool still loads, and those fields then keep whatever they held
                ' before.
                Dim a911Path, aXGPath As String
                a911Path = "C:\Program Files (x86)\IxtaVik\GeoSync Go Pro911\GeoSearchBuilder.exe"
                aXGPath = ReadINI("c:\_XGPersonalLayers\Common\GsPro911Tools\GSPro911.ini", "[PROJECTROOT]")
                ' The project data folder is built from the INI's project root, the current user's
                ' GoUID and a fixed subpath, and XG_Roads.mdb is expected inside it.
                aXGPath = aXGPath & "\" & g_Blob.GoUser.GoUID & "\_CurrentProject\Data\XGAPP_PRO911"
                m_Root = aXGPath
                m_XGRoads = aXGPath & "\XG_Roads.mdb"

            Catch ex As Exception

            End Try

        Catch ex As Exception
            MsgBox("Error: " & ex.Message)
        End Try


    End Sub

    ''' <summary>
    ''' Rewrites the three visible columns of every item in both list views from its row's current
    ''' values, found by the row index in Tag, so changes to m_DS show without rebuilding the lists.
    ''' Items must already have two subitems. Any error silently stops the refresh and leaves later
    ''' items as they were.
    ''' </summary>
    Private Sub UpdateRoadsListView()
        Try
            Dim aRowX As DataRow
            Dim aListItem As ListViewItem
            Dim aName, sText As String
            For Each aListItem In ListView1.Items

                aRowX = m_DS.Tables(0).Rows(aListItem.Tag)

                ' Address numbers are zero-padded to five digits so they line up as text; lfrom 12
                ' and lto 99 give "LF:00012-LT:00099". Values longer than five digits are kept
                ' whole.
                sText = "LF:" & aRowX("lfrom").ToString.PadLeft(5, "0") & "-"
                sText = sText & "LT:" & aRowX("lto").ToString.PadLeft(5, "0")
                aListItem.Text = sText

                sText = "RF:" & aRowX("rfrom").ToString.PadLeft(5, "0") & "-"
                sText = sText & "RT:" & aRowX("rto").ToString.PadLeft(5, "0")
                aListItem.SubItems(1).Text = sText

                aName = aRowX.Item("fullname")
                aListItem.SubItems(2).Text = aName

            Next

            For Each aListItem In ListView2.Items

                aRowX = m_DS.Tables(0).Rows(aListItem.Tag)

                sText = "LF:" & aRowX("lfrom").ToString.PadLeft(5, "0") & "-"
                sText = sText & "LT:" & aRowX("lto").ToString.PadLeft(5, "0")
                aListItem.Text = sText

                sText = "RF:" & aRowX("rfrom").ToString.PadLeft(5, "0") & "-"
                sText = sText & "RT:" & aRowX("rto").ToString.PadLeft(5, "0")
                aListItem.SubItems(1).Text = sText

                aName = aRowX.Item("fullname")
                aListItem.SubItems(2).Text = aName

            Next
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Fills ListView1 with every segment whose fullname matches argName regardless of letter case.
    ''' It also resets ListView2 to an empty, unsorted, checkbox-free list and reports the match
    ''' count and summed gslength in the status strip.
    ''' </summary>
    Private Sub GetSegmentsbyRoadName(argName As String)
        Try
            ListView1.Items.Clear()
            ListView2.Items.Clear()
            ListView2.Tag = Nothing
            ListView2.SmallImageList = ImageList1
            ListView2.CheckBoxes = False
            ListView2.Sorting = System.Windows.Forms.SortOrder.None
            Dim aCnt As Integer = 0
            Dim aListItem As ListViewItem
            Dim aName As String = ""
            Dim aGSLength As Double = 0

            ' The reader walks rows in table order, and aCnt rises for every row, matching or not,
            ' so each item's Tag is its row index in m_DS.Tables(0).
            Dim aDR As DataTableReader = m_DS.CreateDataReader
            Do While aDR.Read
                If aDR("fullname").ToString.ToUpper = argName.ToUpper Then

                    aName = "LF:" & aDR("lfrom").ToString.PadLeft(5, "0") & "-"
                    aName = aName & "LT:" & aDR("lto").ToString.PadLeft(5, "0")
                    aListItem = ListView1.Items.Add(aName)

                    aName = "RF:" & aDR("rfrom").ToString.PadLeft(5, "0") & "-"
                    aName = aName & "RT:" & aDR("rto").ToString.PadLeft(5, "0")
                    aListItem.SubItems.Add(aName)

                    aName = argName
                    aListItem.SubItems.Add(aName)

                    aListItem.Name = aDR("MUID_G")

                    aListItem.ImageIndex = 0

                    aListItem.Tag = aCnt
                    aListItem.Checked = True
                    ' Segments whose flag_1 is REVIEW, in any letter case, are highlighted yellow.
                    If Not IsDBNull(aDR("flag_1")) Then
                        If aDR("flag_1").ToString.ToUpper = "REVIEW" Then
                            aListItem.BackColor = Color.Yellow
                        End If
                    End If
                    ' A null gslength adds nothing to the total.
                    If Not IsDBNull(aDR("gslength")) Then
                        aGSLength += aDR("gslength")
                    End If
                End If
                aCnt += 1
            Loop
            tlStatusCnt.Text = "C:" & ListView1.Items.Count.ToString
            ' The total is rounded to whole feet, so 1234.6 shows as "L:1235 Ft.".
            tlStatusLength.Text = "L:" & Format(aGSLength, "0") & " Ft."

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Returns a copy of a geometry buffer with its points in reverse order, so the line runs the
    ''' other way; the leading int32, the next 32 bytes and the part and point counts are copied
    ''' unchanged. The output has the input's length, so any bytes after the last point stay zero.
    ''' Truncated or inconsistent input makes a read or write throw, and Nothing is returned.
    ''' </summary>
    Friend Function ReverseShape(argC() As Byte) As Byte()
        Try
            Dim aMem As New IO.MemoryStream(argC)
            Dim aBR As New System.IO.BinaryReader(aMem)
            Dim aRawPoints() As PointF = Nothing
            Dim aLastX As Double = 0
            Dim aLastY As Double = 0
            Dim aSkip As Integer = 0

            Dim aCalcTmp(argC.Length - 1) As Byte
            Dim aCalcMem As New System.IO.MemoryStream(aCalcTmp)
            Dim aCalcWriter As New System.IO.BinaryWriter(aCalcMem)
            ' BinaryReader and BinaryWriter use little-endian order; the layout is an int32, 32
            ' bytes, the part count, the point count, one int32 start index per part, then an X
            ' and a Y double for each point.
            Dim aIndicated As Integer = aBR.ReadInt32   'Let's mimic shape format
            aCalcWriter.Write(aIndicated)
            aCalcWriter.Write(aBR.ReadBytes(32))
            Dim aPartCount As Integer = aBR.ReadInt32
            aCalcWriter.Write(aPartCount)
            Dim aPointCount As Integer = aBR.ReadInt32
            aCalcWriter.Write(aPointCount)

            ' Part start indices are rewritten for the reversed point order, in which the parts
            ' also appear in reverse order. With a single part the only index is 0.
            Dim aParts(aPartCount - 1) As Integer
            For x As Integer = 0 To aPartCount - 1
                aParts(x) = aBR.ReadInt32
            Next
            For x As Integer = 0 To aPartCount - 1
                If x = 0 Then
                    aCalcWriter.Write(0)
                Else
                    ' With 10 points and parts starting at 0, 4 and 7, the new starts are 0,
                    ' 10-7=3 and 10-4=6, so the old last part (points 7 to 9) now comes first.
                    aCalcWriter.Write(aPointCount - aParts(aPartCount - x))
                End If
            Next

            Dim aXs(aPointCount - 1) As Double
            Dim aYs(aPointCount - 1) As Double
            For x As Integer = 0 To aPointCount - 1
                aXs(x) = aBR.ReadDouble
                aYs(x) = aBR.ReadDouble
            Next

            For x As Integer = aPointCount - 1 To 0 Step -1
                aCalcWriter.Write(aXs(x))
                aCalcWriter.Write(aYs(x))
            Next

            aBR.Close()
            aMem.Close()
            aCalcWriter.Close()
            aCalcMem.Close()
            aCalcMem.Dispose()
            aMem.Dispose()

            Return aCalcTmp

        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Parses the same layout as ReverseShape and returns every point in one array with part
    ''' boundaries dropped, so a multi-part shape comes back as a single run of points. Each double
    ''' coordinate is stored in the PointF as a Single. Returns Nothing if the buffer ends early or
    ''' is malformed.
    ''' </summary>
    Friend Function ReadShape(argC() As Byte) As PointF()
        Try
            Dim aMem As New IO.MemoryStream(argC)
            Dim aBR As New System.IO.BinaryReader(aMem)
            Dim aRawPoints() As PointF = Nothing
            Dim aLastX As Double = 0
            Dim aLastY As Double = 0
            Dim aSkip As Integer = 0

            Dim aIndicated As Integer = aBR.ReadInt32   'Let's mimic shape format
            aBR.ReadBytes(32)
            Dim aPartCount As Integer = aBR.ReadInt32
            Dim aPointCount As Integer = aBR.ReadInt32

            ' Part start indices are read only to move past them.
            For x As Integer = 0 To aPartCount - 1
                Dim aPart As Integer = aBR.ReadInt32
            Next

            Dim aPoints(aPointCount - 1) As PointF
            For x As Integer = 0 To aPointCount - 1
                Dim aPoint As New PointF
                aPoint.X = aBR.ReadDouble
                aPoint.Y = aBR.ReadDouble
                aPoints(x) = aPoint
            Next

            aBR.Close()
            aMem.Close()
            aMem.Dispose()

            Return aPoints

        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Sums gslength over the rows behind ListView2's items, found through each item's Tag. It
    ''' returns -1 if any lookup fails, which callers can tell apart from the 0 of an empty list.
    ''' </summary>
    Private Function GetLength() As Double
        Try
            Dim aResult As Double = 0
            Dim aListItem As ListViewItem
            Dim aRow As DataRow
            Dim aIndex As Integer

            For Each aListItem In ListView2.Items
                aIndex = aListItem.Tag
                aRow = m_DS.Tables(0).Rows(aIndex)
                ' A null gslength adds nothing to the total.
                If Not IsDBNull(aRow("gslength")) Then aResult += aRow("gslength")
            Next
            Return aResult
        Catch ex As Exception
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' Colours ListView2's items by whether each segment starts where the one above it ends: the
    ''' first item green, a joined item blue and a gap red. m_SegmentOrderPass ends True only if no
    ''' gap and no error occurred, so an empty list passes.
    ''' </summary>
    Private Sub CheckSegmentOrder()

        Try
            m_SegmentOrderPass = False
            Dim aListItem As ListViewItem
            Dim aRow As DataRow
            Dim aIndex As Integer
            Dim aGeometry() As Byte
            Dim aPoints() As PointF
            Dim aPrevEnd() As PointF = Nothing
            m_SegmentOrderPass = True
            For Each aListItem In ListView2.Items
                aIndex = aListItem.Tag
                aRow = m_DS.Tables(0).Rows(aIndex)
                aPoints = ReadGeometry(aRow("geometry"))
                If Not aPrevEnd Is Nothing Then
                    ' Only the previous segment's last point is compared with this segment's first
                    ' point, and a distance above 0.000001 counts as a gap. Checking goes on after
                    ' a gap so every item is coloured.
                    Dim aX As Double = modGeometry.GetDistance(aPrevEnd(aPrevEnd.Length - 1), aPoints(0))
                    If aX > 0.000001 Then
                        m_SegmentOrderPass = False
                        aListItem.BackColor = Color.Red
                        aListItem.ForeColor = Color.White
                    Else
                        aListItem.BackColor = Color.Blue
                        aListItem.ForeColor = Color.White
                    End If
                Else
                    aListItem.BackColor = Color.Green
                    aListItem.ForeColor = Color.White
                End If
                ' The whole point array is copied so that the next item can read its last point.
                ReDim aPrevEnd(aPoints.Length - 1)
                For x2 As Integer = 0 To aPoints.Length - 1
                    Dim aPt As PointF = aPoints(x2)
                    aPrevEnd(x2).X = aPt.X
                    aPrevEnd(x2).Y = aPt.Y
                Next
            Next
        Catch ex As Exception
            ' Any error fails the check, and items after the failing one keep their previous
            ' colours.
            m_SegmentOrderPass = False
        End Try
    End Sub

End Class
