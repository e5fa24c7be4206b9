' The road and address tools on the gsgofpcloud tables, the water network, clsToByteArray.
' Needs 002's <InternalsVisibleTo Include="PrivoVia.Tests" />
' (LoadTool, OpenRoadTool, clsNetwork and the forms' controls are Friend) and the ODBC environment of
' tests/run.sh (odbc/env.sh). GetConnectionString turns "dsn=gsgofpcloud" into a SQL Server string
' with Database=<WebID>L, which SQLite opens in the working folder: each test works in a new folder
' and makes its tables there. The map is a frmMap whose selection overlay is set as frmMap_Load sets
' it; the tools open through frmMap.OpenRoadTool/OpenAddressTool.
Imports System.Data.Odbc
Imports System.Reflection
Imports GMap.NET.WindowsForms
Imports PrivoVia
Imports PrivoVia.GeoSyncGo

''' <summary>
''' Each test drives the road, address and road-search forms and the network and byte-array classes
''' directly through their Friend members, and checks the result by querying the same tables or
''' files the code wrote. xUnit builds a new instance for every test, so the constructor's temp
''' folder, working directory and project globals are set before each test, and Dispose undoes them
''' afterwards. Exec and Query reach the database through the application's own GetConnectionString,
''' so the tables they create are the ones the tools open. Answering wraps any UI action, clicks
''' away the message boxes it raises and returns their texts for the asserts. The collection name
''' stops this class running in parallel with any other class in the same collection, because all of
''' them change process-wide globals and the current directory.
''' </summary>
<Collection("PrivoVia globals")>
Public Class RoadsNetworkTests
    Implements IDisposable

    ''' <summary>
    ''' Unique per test instance because of the Guid ("N" gives 32 hex digits and no dashes), so one
    ''' test's database file can never be opened by another.
    ''' </summary>
    Private ReadOnly m_Folder As String
    ''' <summary>
    ''' Saved before the change so Dispose can put the process back in its earlier working
    ''' directory.
    ''' </summary>
    Private ReadOnly m_OldDir As String
    ''' <summary>
    ''' Set only by MakeMap; tests that never open a tool leave it Nothing, which is why Dispose
    ''' checks it.
    ''' </summary>
    Private m_Map As frmMap

    ''' <summary>
    ''' The folder must be current before any connection opens, and the project's WebID "rt25" names
    ''' the database, so every test here works in an "rt25L" database inside its own folder.
    ''' </summary>
    Public Sub New()
        m_Folder = Path.Combine(Path.GetTempPath(), "gsgo25_" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(m_Folder)
        m_OldDir = Directory.GetCurrentDirectory
        Directory.SetCurrentDirectory(m_Folder)
        modGeoSyncGo.g_IsManager = False
        modGeoSyncGo.g_ServerName = ""
        Dim p As New GoProjectEntity("proj25", "uid25")
        p.WebID = "rt25"
        p.IxtaVikType = "cw"
        modGeoSyncGo.g_GoProject = p
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' ToList takes a snapshot because closing a form removes it from Application.OpenForms
        ' while the loop runs. This only matters when a test fails before reaching its own Close
        ' call.
        For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) TypeOf x Is frmRoadsTool OrElse TypeOf x Is frmAddTool).ToList
            f.Close()
        Next
        ' The map is disposed before g_MapForm is cleared, so the global never points at a live
        ' map once cleanup ends.
        If m_Map IsNot Nothing Then m_Map.Dispose()
        modGeoSyncGo.g_MapForm = Nothing
        modGeoSyncGo.g_GoProject = Nothing
        ' Done last, after the forms are closed. The temp folder itself is not deleted.
        Directory.SetCurrentDirectory(m_OldDir)
    End Sub

#Region "Helpers"
    ''' <summary>
    ''' Opens a new connection for each statement. The values bind to the "?" markers in order, so
    ''' every parameter can share the name "p"; what matters is that argValues follows the order of
    ''' the markers in argSQL.
    ''' </summary>
    Private Shared Sub Exec(ByVal argSQL As String, ByVal ParamArray argValues() As Object)
        Using cn As New Odbc.OdbcConnection(modGeoSyncGo.GetConnectionString("dsn=gsgofpcloud"))
            cn.Open()
            Using cmd As New OdbcCommand(argSQL, cn)
                For Each v As Object In argValues
                    cmd.Parameters.AddWithValue("p", v)
                Next
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' The adapter opens and closes its own connection during Fill, so no connection object is
    ''' kept.
    ''' </summary>
    Private Shared Function Query(ByVal argSQL As String) As DataTable
        Dim dt As New DataTable
        Using da As New OdbcDataAdapter(argSQL, modGeoSyncGo.GetConnectionString("dsn=gsgofpcloud"))
            da.Fill(dt)
        End Using
        Return dt
    End Function

    ''' <summary>The roadslayer of odbc/schema.sql, with segments of a road: each (muid, name, points).</summary>
    Private Shared Sub MakeRoads(ByVal ParamArray argSegments As Object()())
        ' CREATE TABLE has no IF NOT EXISTS, so MakeRoads may run only once per test; the fresh
        ' folder of each test guarantees the table is not there yet.
        Exec("CREATE TABLE roadslayer (gsid INTEGER PRIMARY KEY AUTOINCREMENT, objectid INT, muid_g NVARCHAR(50), fullname NVARCHAR(250), strdir NVARCHAR(250), strname NVARCHAR(250), strtype NVARCHAR(250), suffix NVARCHAR(250), lfrom INT, lto INT, rfrom INT, rto INT, esn_l NVARCHAR(250), esn_r NVARCHAR(250), comm_l NVARCHAR(250), comm_r NVARCHAR(250), zip_l NVARCHAR(250), zip_r NVARCHAR(250), geometry TEXT, gslength FLOAT, lastupdated DATETIME, lasteditor NVARCHAR(250), flag_1 NVARCHAR(250), flag_2 NVARCHAR(250))")
        Dim tb As New clsToByteArray
        For Each s As Object() In argSegments
            ' The name is split at its first space into strname and strtype ("MAIN ST" gives
            ' "MAIN" and "ST"), so every name passed in must contain a space.
            Dim name() As String = CStr(s(1)).Split(" "c)
            ' Every segment starts with ranges of 0, length 500 and flag_1 'OK'. The fixed 500 is
            ' the length the range tests divide numbers by. The geometry is the polyline XML that
            ' clsToByteArray writes.
            Exec("INSERT INTO roadslayer (muid_g, fullname, strname, strtype, lfrom, lto, rfrom, rto, geometry, gslength, flag_1) VALUES (?, ?, ?, ?, 0, 0, 0, 0, ?, 500, 'OK')",
                 s(0), s(1), name(0), name(1), tb.PointstoXML(CType(s(2), PointF()), "polyline"))
        Next
    End Sub

    ''' <summary>The map the tools draw on: its selection overlay as frmMap_Load makes it.</summary>
    Private Sub MakeMap()
        ' The form is only constructed, never shown, so frmMap_Load does not run; the selection
        ' overlay has to be added here by hand.
        m_Map = New frmMap
        m_Map.m_SelOverlay = New GMapOverlay("selection")
        m_Map.MainMap.Overlays.Add(m_Map.m_SelOverlay)
        ' Registered globally so tool code that looks up the map through the module finds this
        ' instance.
        modGeoSyncGo.g_MapForm = m_Map
    End Sub

    ''' <summary>
    ''' First throws if no form of type T is open, so the tool must already have been opened through
    ''' the map.
    ''' </summary>
    Private Shared Function Tool(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T).First
    End Function

    ''' <summary>
    ''' Runs argAction answering every message box as a user would (Yes where offered, else OK);
    ''' returns their texts.
    ''' </summary>
    Private Shared Function Answering(ByVal argAction As Action) As List(Of String)
        ' Shared with the timer's handler. The handler runs on the UI thread inside the modal loop
        ' of each message box, so no locking is needed.
        Dim texts As New List(Of String)
        ' HashSet.Add returns False for a box already handled, so a box that is still closing on a
        ' later tick is not read or clicked a second time.
        Dim done As New HashSet(Of Form)
        Dim tm As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler tm.Tick, Sub(s, e)
                                For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
                                    ' The box is found by its type name, and its text and buttons
                                    ' are read from the private fields msgbox_text and buttons.
                                    ' This depends on the WinForms implementation showing message
                                    ' boxes as a form of that name.
                                    If f.Visible AndAlso f.GetType.Name = "MessageBoxForm" AndAlso done.Add(f) Then
                                        texts.Add(CStr(f.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                                        Dim b() As Button = CType(f.GetType.GetField("buttons", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), Button())
                                        ' Mnemonic ampersands are removed before comparing ("&Yes"
                                        ' becomes "Yes"). If there is no Yes button, the first
                                        ' non-null button is pressed, which is OK on a one-button
                                        ' box.
                                        Dim yes As Button = b.FirstOrDefault(Function(x) x IsNot Nothing AndAlso x.Text.Replace("&", "") = "Yes")
                                        If yes Is Nothing Then yes = b.First(Function(x) x IsNot Nothing)
                                        yes.PerformClick()
                                    End If
                                Next
                            End Sub
        tm.Start()
        Try
            argAction()
            ' A final pump lets boxes queued just as the action returned be shown and answered
            ' before the timer stops.
            Application.DoEvents()
        Finally
            ' Stopped in Finally so that a throwing action cannot leave a live timer clicking
            ' boxes during later tests.
            tm.Stop()
            tm.Dispose()
        End Try
        Return texts
    End Function

    ''' <summary>Clicks a button as a user would: its tab is brought to the front first.</summary>
    Private Shared Sub Click(ByVal argButton As Button)
        ' Walks from the button up through its parents and brings each enclosing TabPage to the
        ' front of its TabControl, so a button nested several tabs deep is visible when it is
        ' clicked.
        Dim c As Control = argButton
        While c IsNot Nothing
            If TypeOf c Is TabPage Then CType(c.Parent, TabControl).SelectedTab = CType(c, TabPage)
            c = c.Parent
        End While
        ' Lets the tab-change handlers run before the click, so the button's handler sees the form
        ' in the state a user would leave it.
        Application.DoEvents()
        argButton.PerformClick()
    End Sub

    ''' <summary>
    ''' Values are read in X,Y pairs, so Pts(-85, 37, -85.001, 37) gives two points. The upper bound
    ''' Length \ 2 - 1 silently drops a trailing unpaired value.
    ''' </summary>
    Private Shared Function Pts(ByVal ParamArray argXY() As Single) As PointF()
        Dim r(argXY.Length \ 2 - 1) As PointF
        For i As Integer = 0 To r.Length - 1
            r(i) = New PointF(argXY(2 * i), argXY(2 * i + 1))
        Next
        Return r
    End Function
#End Region

#Region "Road tool (frmRoadsTool)"
    <Fact>
    Public Sub RoadTool_RenamesASegment_AndChangesItsRange()
        MakeRoads(New Object() {"m1", "MAIN ST", Pts(-85.0F, 37.0F, -85.001F, 37.0F)},
                  New Object() {"m2", "MAIN ST", Pts(-85.001F, 37.0F, -85.002F, 37.0F)})
        MakeMap()
        m_Map.OpenRoadTool()
        Dim rt As frmRoadsTool = Tool(Of frmRoadsTool)()
        ' The combo lists distinct road names, so the two MAIN ST segments appear as one entry.
        Assert.Equal({"MAIN ST"}, rt.ComboBox1.Items.Cast(Of Object).Select(Function(o) o.ToString))

        ' Road Name tab, "Selected segment": the segment picked in the list becomes ELM RD.
        rt.ComboBox1.SelectedIndex = 0
        ' Choosing the road fills ListView1 with its segments, and each item's Name is the
        ' segment's muid_g.
        Assert.Equal(2, rt.ListView1.Items.Count)
        rt.ListView1.Items.Cast(Of ListViewItem).First(Function(i) i.Name = "m1").Selected = True
        rt.RadioButton1.Checked = True
        rt.txtSTRNAME.Text = "ELM"
        rt.txtSTRTYPE.Text = "RD"
        ' The Access message comes after the table update, so only m1's row changes; ordering by
        ' muid_g below puts m1 at row 0.
        Dim msgs As List(Of String) = Answering(Sub() Click(rt.butUpdateName))
        ' XG_Roads.mdb (Access) can't be opened here: the tool says so after the table's update.
        Assert.Equal({"MDB Update Failed"}, msgs)
        Dim dt As DataTable = Query("select muid_g, fullname, strname, strtype, flag_2 from roadslayer order by muid_g")
        Assert.Equal("ELM RD", dt.Rows(0)("fullname"))
        Assert.Equal("UPDATENAME", dt.Rows(0)("flag_2"))
        Assert.Equal("MAIN ST", dt.Rows(1)("fullname"))

        ' Range tab, one segment: left odd 101-199, right even 100-198.
        ' The tool reloads and names the road in the box with an empty list; the road is picked again.
        Assert.Equal("ELM RD", rt.ComboBox1.Text)
        ' After the update the combo text shows the new name but the segment list is empty.
        Assert.Equal(0, rt.ListView1.Items.Count)
        ' The index is cleared first so that setting the same item again is a real selection
        ' change and the segments are loaded again.
        rt.ComboBox1.SelectedIndex = -1
        rt.ComboBox1.SelectedItem = "ELM RD"
        rt.ListView1.Items(0).Selected = True
        ' RadioButton4 applies the range to the selected segment only, and CheckBox1 requires the
        ' left side to be odd, which 101-199 meets.
        rt.RadioButton4.Checked = True
        rt.CheckBox1.Checked = True
        rt.txtLF.Text = "101" : rt.txtLT.Text = "199" : rt.txtRF.Text = "100" : rt.txtRT.Text = "198"
        msgs = Answering(Sub() Click(rt.butUpdateRange))
        ' Only the last box is checked, so any earlier prompts answered Yes along the way do not
        ' matter.
        Assert.Equal("Range Updated Successfully", msgs.Last)
        dt = Query("select lfrom, lto, rfrom, rto, flag_2 from roadslayer where muid_g = 'm1'")
        Assert.Equal({101, 199, 100, 198}, {CInt(dt.Rows(0)(0)), CInt(dt.Rows(0)(1)), CInt(dt.Rows(0)(2)), CInt(dt.Rows(0)(3))})
        Assert.Equal("UPDATERANGE", dt.Rows(0)("flag_2"))
        ' m2 keeps the 0 that MakeRoads gave it, showing the range was written to the selected
        ' segment alone.
        Assert.Equal(0, CInt(Query("select lfrom from roadslayer where muid_g = 'm2'").Rows(0)(0)))

        ' Reverse Selected turns the segment round in the table.
        msgs = Answering(Sub() rt.ReverseSelectedToolStripMenuItem.PerformClick())
        Assert.Equal({"Process Complete - Reload Segments"}, msgs)
        Dim geo As String = CStr(Query("select geometry from roadslayer where muid_g = 'm1'").Rows(0)(0))
        ' The stored points come back in reverse order, -85.001 first, read through the tool's own
        ' ReadGeometry.
        Assert.Equal(Pts(-85.001F, 37.0F, -85.0F, 37.0F), rt.ReadGeometry(geo))
        rt.Close()
    End Sub

    <Fact>
    Public Sub RoadTool_RangeCheck_RefusesAWrongSide()
        MakeRoads(New Object() {"m1", "MAIN ST", Pts(-85.0F, 37.0F, -85.001F, 37.0F)})
        MakeMap()
        m_Map.OpenRoadTool()
        Dim rt As frmRoadsTool = Tool(Of frmRoadsTool)()
        rt.ComboBox1.SelectedIndex = 0
        rt.ListView1.Items(0).Selected = True
        rt.RadioButton4.Checked = True
        ' Left odd is checked, but the left range is even.
        rt.CheckBox1.Checked = True
        ' The even numbers are on the left and the odd numbers on the right, so the left-odd check
        ' fails before anything is written.
        rt.txtLF.Text = "100" : rt.txtLT.Text = "198" : rt.txtRF.Text = "101" : rt.txtRT.Text = "199"
        Dim msgs As List(Of String) = Answering(Sub() Click(rt.butUpdateRange))
        Assert.Equal({"Problem found with proposed ranges. Please revise."}, msgs)
        ' The one row's lfrom stays at the 0 from MakeRoads, so a refused range leaves the table
        ' untouched.
        Assert.Equal(0, CInt(Query("select lfrom from roadslayer").Rows(0)(0)))
        rt.Close()
    End Sub

    <Fact>
    Public Sub RoadTool_OrdersSegmentsEndToStart_ThenNumbersTheRun()
        ' Stored out of order: the run is c, a, b going west.
        MakeRoads(New Object() {"b", "OAK AVE", Pts(-85.002F, 37.0F, -85.003F, 37.0F)},
                  New Object() {"a", "OAK AVE", Pts(-85.001F, 37.0F, -85.002F, 37.0F)},
                  New Object() {"c", "OAK AVE", Pts(-85.0F, 37.0F, -85.001F, 37.0F)})
        MakeMap()
        m_Map.OpenRoadTool()
        Dim rt As frmRoadsTool = Tool(Of frmRoadsTool)()
        rt.ComboBox1.SelectedIndex = 0
        ' Address Range tab: the first segment of the run is picked, then Order.
        rt.TabControl1.SelectedTab = rt.TabPage1
        Application.DoEvents()
        ' c is chosen because its first point (-85.0) is the only one not shared with the end of
        ' another segment, which makes it the head of the run.
        rt.ListView2.Items.Cast(Of ListViewItem).First(Function(i) i.Name = "c").Selected = True
        ' Ordering raises no message box; its outcome appears in ListView2's order and in
        ' txtOrder.
        Assert.Empty(Answering(Sub() rt.tlOrder.PerformClick()))
        Assert.Equal({"c", "a", "b"}, rt.ListView2.Items.Cast(Of ListViewItem).Select(Function(i) i.Name))
        Assert.Equal("PASSED", rt.txtOrder.Text)

        ' The ordered run is numbered from 1 (left) and 2 (right) over its 1500 ft.
        rt.RadioButton3.Checked = True
        rt.txtLF.Text = "1" : rt.txtLT.Text = "299" : rt.txtRF.Text = "2" : rt.txtRT.Text = "300"
        Answering(Sub() Click(rt.butUpdateRange))
        Dim dt As DataTable = Query("select muid_g, lfrom, lto from roadslayer")
        Dim rng = dt.Rows.Cast(Of DataRow).ToDictionary(Function(r) CStr(r(0)), Function(r) CInt(r(1)) & "-" & CInt(r(2)))
        Assert.Equal("1-99", rng("c"))
        Assert.Equal("101-199", rng("a"))
        Assert.Equal("201-299", rng("b"))
        rt.Close()
    End Sub

    <Fact>
    Public Sub RoadTool_Reverse_KeepsEveryDigitOfTheCoordinates()
        MakeRoads(New Object() {"m1", "MAIN ST", Pts(-85.0F, 37.0F, -85.001F, 37.0F)})
        ' Nine decimals are more than a Single can hold (about seven significant digits). The
        ' exact equality below therefore fails if the reverse passes the coordinates through
        ' PointF anywhere.
        Exec("UPDATE roadslayer SET geometry = '<Polyline><X>-85.123456789</X><Y>37.987654321</Y><X>-85.124456789</X><Y>37.988654321</Y></Polyline>'")
        MakeMap()
        m_Map.OpenRoadTool()
        Dim rt As frmRoadsTool = Tool(Of frmRoadsTool)()
        rt.ComboBox1.SelectedIndex = 0
        rt.ListView1.Items(0).Selected = True
        Assert.Equal({"Process Complete - Reload Segments"}, Answering(Sub() rt.ReverseSelectedToolStripMenuItem.PerformClick()))
        ' Read with clsNetwork's parser, which returns doubles, so the assert sees every digit
        ' that was stored.
        Dim p() As PNT2D = New clsNetwork().ReadGeometry(CStr(Query("select geometry from roadslayer").Rows(0)(0)))
        Assert.Equal({-85.124456789, 37.988654321, -85.123456789, 37.987654321}, {p(0).X, p(0).Y, p(1).X, p(1).Y})
        rt.Close()
    End Sub

    <Fact>
    Public Sub RoadTool_ASegmentWithNoLength_IsListedMeasuredAndEdited()
        MakeRoads(New Object() {"m1", "MAIN ST", Pts(-85.0F, 37.0F, -85.001F, 37.0F)},
                  New Object() {"m2", "MAIN ST", Pts(-85.001F, 37.0F, -85.002F, 37.0F)})
        ' Only m1 loses its length; m2 keeps the 500 from MakeRoads.
        Exec("UPDATE roadslayer SET gslength = NULL WHERE muid_g = 'm1'")
        MakeMap()
        m_Map.OpenRoadTool()
        Dim rt As frmRoadsTool = Tool(Of frmRoadsTool)()
        rt.ComboBox1.SelectedIndex = 0
        ' A segment whose length is NULL is still listed, and the range label still shows 500.
        Assert.Equal(2, rt.ListView1.Items.Count)
        Assert.Equal("L:500", rt.tlRangeLength.Text)
        ' Attributes tab: the segment's empty length box is saved as it is.
        rt.ListView1.Items.Cast(Of ListViewItem).First(Function(i) i.Name = "m1").Selected = True
        ' The attribute update on m1 succeeds even though m1's length is empty, and it flags the
        ' row UPDATEATTR.
        Assert.Equal({"Attributes Updated."}, Answering(Sub() rt.tlStripUpdate.PerformClick()))
        Assert.Equal("UPDATEATTR", Query("select flag_2 from roadslayer where muid_g = 'm1'").Rows(0)(0))
        rt.Close()
    End Sub
#End Region

#Region "Address tool (frmAddTool)"
    <Fact>
    Public Sub AddressTool_ChangesTheNumberOfAnAddressPoint()
        ' Both tests build the xgstructures table the same way. flagdelete defaults to 0 only when
        ' an INSERT leaves the column out.
        Exec("CREATE TABLE xgstructures (gsid INTEGER PRIMARY KEY AUTOINCREMENT, muid_g NVARCHAR(50), stnum INT, street NVARCHAR(250), unit NVARCHAR(250), addtype NVARCHAR(250), addcompliant NVARCHAR(250), addvisible NVARCHAR(250), fulladdress NVARCHAR(250), fulladdressr NVARCHAR(250), flagdelete INT DEFAULT 0, placename NVARCHAR(250), strdir NVARCHAR(250), strname NVARCHAR(250), strtype NVARCHAR(250), suffix NVARCHAR(250), esn NVARCHAR(250), community NVARCHAR(250), xlong FLOAT, ylat FLOAT, lastupdated DATETIME, lasteditor NVARCHAR(250), flag_1 NVARCHAR(250), flag_2 NVARCHAR(250))")
        Exec("INSERT INTO xgstructures (muid_g, stnum, street, unit, xlong, ylat) VALUES ('a1', 10, 'MAIN ST', '', -85.0, 37.0)")
        Exec("INSERT INTO xgstructures (muid_g, stnum, street, unit, xlong, ylat) VALUES ('a2', 12, 'MAIN ST', '', -85.001, 37.0)")
        MakeMap()
        m_Map.OpenAddressTool()
        Dim at As frmAddTool = Tool(Of frmAddTool)()
        at.ComboBox1.SelectedIndex = 0
        ' Street numbers are shown zero-padded to five digits (10 becomes "00010"). They are
        ' sorted here because the list's own order is not part of what is checked.
        Assert.Equal({"00010", "00012"}, at.ListView1.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).OrderBy(Function(s) s))
        at.ListView1.Items.Cast(Of ListViewItem).First(Function(i) i.Name = "a2").Selected = True
        at.txtSTNUM.Text = "14"
        ' Ticking chkVisible is stored in addvisible as "YES" alongside the new number.
        at.chkVisible.Checked = True
        Dim msgs As List(Of String) = Answering(Sub() Click(at.butUpdateNum))
        Assert.Equal({"Update Completed"}, msgs)
        Dim dt As DataTable = Query("select muid_g, stnum, addvisible, flag_2 from xgstructures order by muid_g")
        ' a1 keeps 10, so only the selected point's number changed.
        Assert.Equal(10, CInt(dt.Rows(0)("stnum")))
        Assert.Equal(14, CInt(dt.Rows(1)("stnum")))
        Assert.Equal("YES", dt.Rows(1)("addvisible"))
        Assert.Equal("UPDATESTNUM", dt.Rows(1)("flag_2"))
        at.Close()
    End Sub

    <Fact>
    Public Sub AddressTool_ListsEveryAddressOfTheStreet_WhenOneHasNoDeleteFlag()
        Exec("CREATE TABLE xgstructures (gsid INTEGER PRIMARY KEY AUTOINCREMENT, muid_g NVARCHAR(50), stnum INT, street NVARCHAR(250), unit NVARCHAR(250), addtype NVARCHAR(250), addcompliant NVARCHAR(250), addvisible NVARCHAR(250), fulladdress NVARCHAR(250), fulladdressr NVARCHAR(250), flagdelete INT DEFAULT 0, placename NVARCHAR(250), strdir NVARCHAR(250), strname NVARCHAR(250), strtype NVARCHAR(250), suffix NVARCHAR(250), esn NVARCHAR(250), community NVARCHAR(250), xlong FLOAT, ylat FLOAT, lastupdated DATETIME, lasteditor NVARCHAR(250), flag_1 NVARCHAR(250), flag_2 NVARCHAR(250))")
        ' The first point was added without a delete flag.
        Exec("INSERT INTO xgstructures (muid_g, stnum, street, unit, flagdelete, xlong, ylat) VALUES ('a1', 10, 'MAIN ST', '', NULL, -85.0, 37.0)")
        Exec("INSERT INTO xgstructures (muid_g, stnum, street, unit, xlong, ylat) VALUES ('a2', 12, 'MAIN ST', '', -85.001, 37.0)")
        MakeMap()
        m_Map.OpenAddressTool()
        Dim at As frmAddTool = Tool(Of frmAddTool)()
        at.ComboBox1.SelectedIndex = 0
        ' Both points are listed, so the listing does not drop a row because its delete flag is
        ' NULL.
        Assert.Equal({"00010", "00012"}, at.ListView1.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).OrderBy(Function(s) s))
        at.Close()
    End Sub

    <Fact>
    Public Sub AddressTool_UpdatesTheAttributes_OfAPointWithNoDeleteFlag()
        Exec("CREATE TABLE xgstructures (gsid INTEGER PRIMARY KEY AUTOINCREMENT, muid_g NVARCHAR(50), stnum INT, street NVARCHAR(250), unit NVARCHAR(250), addtype NVARCHAR(250), addcompliant NVARCHAR(250), addvisible NVARCHAR(250), fulladdress NVARCHAR(250), fulladdressr NVARCHAR(250), flagdelete INT DEFAULT 0, placename NVARCHAR(250), strdir NVARCHAR(250), strname NVARCHAR(250), strtype NVARCHAR(250), suffix NVARCHAR(250), esn NVARCHAR(250), community NVARCHAR(250), xlong FLOAT, ylat FLOAT, lastupdated DATETIME, lasteditor NVARCHAR(250), flag_1 NVARCHAR(250), flag_2 NVARCHAR(250))")
        ' The street's only point has a NULL delete flag, and the attribute update must still
        ' reach its row.
        Exec("INSERT INTO xgstructures (muid_g, stnum, street, unit, flagdelete, xlong, ylat) VALUES ('a1', 10, 'MAIN ST', '', NULL, -85.0, 37.0)")
        MakeMap()
        m_Map.OpenAddressTool()
        Dim at As frmAddTool = Tool(Of frmAddTool)()
        at.ComboBox1.SelectedIndex = 0
        at.ListView1.Items(0).Selected = True
        Assert.Equal({"Attributes Updated."}, Answering(Sub() at.tlStripUpdate.PerformClick()))
        Assert.Equal("UPDATEATTR", Query("select flag_2 from xgstructures").Rows(0)(0))
        at.Close()
    End Sub
#End Region

#Region "Water network (clsNetwork)"
    ' Pipes (fid: from-to) on a line of nodes 0.001 degrees apart, with a loop: 0: N1-N2, 1: N2-N3,
    ' 2: N3-N4, 3: N3-N5, 4: N4-N6, 5: N5-N7, 6: N7-N6. Valves V2, V4, V5 sit on N2, N4, N5.
    Private Shared ReadOnly m_Nodes()() As Double = {
        New Double() {-85.0, 37.0}, New Double() {-85.001, 37.0}, New Double() {-85.002, 37.0},
        New Double() {-85.003, 37.0}, New Double() {-85.002, 37.001}, New Double() {-85.004, 37.0},
        New Double() {-85.004, 37.002}}
    ''' <summary>
    ''' Node numbers here are 1-based indexes into m_Nodes, and a pipe's fid is its position in this
    ''' array. For example, pipe 4 joins m_Nodes(3) and m_Nodes(5).
    ''' </summary>
    Private Shared ReadOnly m_Pipes()() As Integer = {
        New Integer() {1, 2}, New Integer() {2, 3}, New Integer() {3, 4}, New Integer() {3, 5},
        New Integer() {4, 6}, New Integer() {5, 7}, New Integer() {7, 6}}

    ''' <summary>frmCreateNetwork's build: the layer and valve files, CreateNetworkXML, the .nwk file the map reads.</summary>
    Private Function BuildNetwork() As clsNetwork
        ' The DataSet copies the shape CreateNetworkXML reads: a "features" table with fid and
        ' polyline XML, plus a one-row "layerinfo" table.
        Dim layer As New DataSet
        Dim dt As DataTable = layer.Tables.Add("features")
        dt.Columns.Add("fid", GetType(Integer))
        dt.Columns.Add("geometry", GetType(String))
        For i As Integer = 0 To m_Pipes.Length - 1
            Dim a() As Double = m_Nodes(m_Pipes(i)(0) - 1), b() As Double = m_Nodes(m_Pipes(i)(1) - 1)
            ' InvariantCulture makes sure the coordinates are written with a "." decimal point
            ' whatever the test machine's culture is.
            dt.Rows.Add(i, String.Format(Globalization.CultureInfo.InvariantCulture, "<Polyline><X>{0}</X><Y>{1}</Y><X>{2}</X><Y>{3}</Y></Polyline>", a(0), a(1), b(0), b(1)))
        Next
        Dim info As DataTable = layer.Tables.Add("layerinfo")
        For Each c As String In {"workflowid", "connectionstring", "table", "geometrytype"}
            info.Columns.Add(c, GetType(String))
        Next
        info.Rows.Add("", "", "", "polyline")
        Dim valves As New DataSet
        Dim vt As DataTable = valves.Tables.Add("valves")
        vt.Columns.Add("valveid", GetType(String))
        vt.Columns.Add("x1", GetType(Double))
        vt.Columns.Add("y1", GetType(Double))
        ' Each valve is placed at exactly its node's coordinates, so the network can attach valve
        ' V2 to N2, and so on.
        For Each n As Integer In {2, 4, 5}
            vt.Rows.Add("V" & n, m_Nodes(n - 1)(0), m_Nodes(n - 1)(1))
        Next
        Dim valveFile As String = Path.Combine(m_Folder, "Valves.shp.gse.xml")
        valves.WriteXml(valveFile, XmlWriteMode.WriteSchema)

        Dim net As New clsNetwork
        ' "None" turns off one-way handling, so every pipe can be walked in both directions.
        net.SetNetworkFilter("None")
        Assert.NotNull(net.CreateNetworkXML(layer, "", valveFile, "valveid"))
        net.SaveDsNetwork(Path.Combine(m_Folder, "Pipes"))
        ' Tracing runs on a fresh instance loaded from the saved file, so the tests check what
        ' SaveDsNetwork wrote and not the builder's in-memory state.
        Dim traced As New clsNetwork
        Assert.True(traced.FillLineArray(Path.Combine(m_Folder, "Pipes_Network.gse.xml")))
        Return traced
    End Function

    ''' <summary>
    ''' Node indexes in clsNetwork start at 1, so the scan skips 0, and GetNodesCnt - 1 is the real
    ''' node count. Coordinates are matched within 1e-7, and -1 means no node lies there.
    ''' </summary>
    Private Shared Function NodeAt(ByVal argNet As clsNetwork, ByVal argNode As Integer) As Integer
        Dim p As modGeoSyncGo.PNT2D
        p.X = m_Nodes(argNode - 1)(0)
        p.Y = m_Nodes(argNode - 1)(1)
        For i As Integer = 1 To argNet.GetNodesCnt - 1
            If Math.Abs(argNet.GetNodeX(i) - p.X) < 0.0000001 AndAlso Math.Abs(argNet.GetNodeY(i) - p.Y) < 0.0000001 Then Return i
        Next
        Return -1
    End Function

    <Fact>
    Public Sub Network_TraceReachesEveryPipe_ValveIsolationStopsAtTheNearestValves()
        Dim net As clsNetwork = BuildNetwork()
        ' Seven nodes, one per entry of m_Nodes, so shared pipe ends were merged into single
        ' nodes.
        Assert.Equal(7, net.GetNodesCnt - 1)
        Assert.Equal("V4", net.GetNodeName(NodeAt(net, 4)))

        ' Trace from pipe 0: every pipe is connected.
        net.TraceNetwork(NodeAt(net, 1), NodeAt(net, 2), False)
        Assert.Equal({0, 1, 2, 3, 4, 5, 6}, net.FIDList.Distinct.OrderBy(Function(i) i))

        ' Valve isolation of pipe 1 (N2-N3): the valves to close and the pipes they cut off.
        net.TraceNetwork(NodeAt(net, 2), NodeAt(net, 3), True)
        Assert.Equal({"V2", "V4", "V5"}, net.FNDValve.Select(Function(n) net.GetNodeName(n)).OrderBy(Function(s) s))
        Assert.Equal({1, 2, 3}, net.FIDList.Distinct.OrderBy(Function(i) i))
    End Sub

    <Fact>
    Public Sub Network_ShortestPathTakesTheShorterSideOfTheLoop()
        ' In plain degree distance, N3 to N6 by way of N4 is 0.001 + 0.001 = 0.002, while the way
        ' by N5 and N7 is about 0.001 + 0.00224 + 0.002 = 0.00524, so the path through N4 is
        ' expected.
        Dim net As clsNetwork = BuildNetwork()
        Dim desc() As String = Nothing
        Dim path() As modGeoSyncGo.PNT2D = net.FindShortestPath(desc, NodeAt(net, 1), NodeAt(net, 6))
        ' From the end back to the start: N6, N4, N3, N2, N1 (not round by N7 and N5).
        Dim nodes As IEnumerable(Of Integer) = path.Select(Function(p) Array.FindIndex(m_Nodes, Function(n) Math.Abs(n(0) - p.X) < 0.0000001 AndAlso Math.Abs(n(1) - p.Y) < 0.0000001) + 1)
        Assert.Equal({6, 4, 3, 2, 1}, nodes)
        ' The first description line names the path's first point, which is N6, because the path
        ' is returned from the end back to the start.
        Assert.StartsWith("Start|" & NodeAt(net, 6), desc(0))
    End Sub

    <Fact>
    Public Sub Network_FilterFT_BlocksTheForwardRowOfAToFromOneWay()
        Dim layer As New DataSet
        Dim dt As DataTable = layer.Tables.Add("features")
        dt.Columns.Add("fid", GetType(Integer))
        dt.Columns.Add("geometry", GetType(String))
        dt.Columns.Add("oneway", GetType(String))
        ' The line's oneway value "TF" is set against the "FT" filter set below.
        dt.Rows.Add(0, "<Polyline><X>-85</X><Y>37</Y><X>-85.001</X><Y>37</Y></Polyline>", "TF")
        Dim info As DataTable = layer.Tables.Add("layerinfo")
        For Each c As String In {"workflowid", "connectionstring", "table", "geometrytype"}
            info.Columns.Add(c, GetType(String))
        Next
        info.Rows.Add("", "", "", "polyline")

        Dim net As New clsNetwork
        net.SetNetworkFilter("FT")
        ' Called with the layer alone, so this network has no valve file.
        Assert.NotNull(net.CreateNetworkXML(layer))
        net.SaveDsNetwork(Path.Combine(m_Folder, "OneWay"))
        Dim saved As New DataSet
        saved.ReadXml(Path.Combine(m_Folder, "OneWay_Network.gse.xml.nwk"), XmlReadMode.ReadSchema)
        ' Only the from-to row is kept, and a TF line may not be travelled that way.
        Dim row As DataRow = Assert.Single(saved.Tables("network").Rows.Cast(Of DataRow))
        ' A dist of -1 is what marks the kept row as not travellable.
        Assert.Equal(-1, CInt(row("dist")))
    End Sub
#End Region

    <Fact>
    Public Sub RoadSearch_TurnsTheSearchFilesCoordinatesIntoDegrees()
        Dim gse As String = Path.Combine(m_Folder, "AddressGeoSearch.gse")
        Dim gc As New clsXGGs
        ' Fails while the search file does not exist; an empty file is enough for the next call to
        ' succeed.
        Assert.False(gc.InitializeSearch(gse))
        File.WriteAllText(gse, "")
        ' No projection named: Kentucky single zone; its false origin is 36°20'N 85°45'W.
        Assert.True(gc.InitializeSearch(gse))
        Dim x As Double = 4921250.0, y As Double = 3280833.333
        ' The converted values are read back out of x and y. The test expects this input to land
        ' on the origin given above: -85.75 and 36.333333 (36 + 20/60), checked to six places.
        gc.ConvertXY(x, y)
        Assert.Equal(-85.75, x, 6)
        Assert.Equal(36.0 + 20.0 / 60, y, 6)
        ' Degrees stay degrees; a projection file that isn't there fails the start.
        Dim wgs As New clsXGGs With {.IsWGS84 = True, .GoProjection = "wgs84.txt"}
        ' wgs84.txt is never created in the folder, yet the start succeeds, so with IsWGS84 set
        ' the named projection file is not needed.
        Assert.True(wgs.InitializeSearch(gse))
        x = -85.5 : y = 37.5
        wgs.ConvertXY(x, y)
        Assert.Equal({-85.5, 37.5}, {x, y})
        Dim other As New clsXGGs With {.GoProjection = "none25.txt"}
        Assert.False(other.InitializeSearch(gse))
    End Sub

    ''' <summary>
    ''' Opens the road search builder over a saved search file with one road (MAIN ST) and runs
    ''' argRun on it until Build is enabled again, answering the message boxes; returns their texts.
    ''' </summary>
    Private Function RunRoadSearch(ByVal argRun As Action(Of frmRoadSearch)) As List(Of String)
        ' The builder reads its file from GeoSearchLayers under g_RootWebIDPath, so pointing that
        ' path at the temp folder keeps each test's search file separate.
        modGeoSyncGo.g_RootWebIDPath = m_Folder
        Directory.CreateDirectory(Path.Combine(m_Folder, "GeoSearchLayers"))
        Dim ds As New DataSet
        ' All three tables get a GsStreet column, and only FIDS gets a row. SavedRoads later
        ' checks that this single MAIN ST row survived.
        For Each sTable As String In {"POINTS", "FIDS", "INTERSECTION"}
            ds.Tables.Add(sTable).Columns.Add("GsStreet", GetType(String))
        Next
        ds.Tables("FIDS").Rows.Add("MAIN ST")
        ds.WriteXml(Path.Combine(m_Folder, "GeoSearchLayers", "GeoSyncGO.rdsearch.xml"), XmlWriteMode.WriteSchema)
        ' The form uses g_Form2 while it runs; the Finally block disposes and clears it even if
        ' the form throws.
        modGeoSyncGo.g_Form2 = New frmDesktop
        Try
            Using f As New frmRoadSearch
                f.Show()
                Return Answering(Sub()
                                     argRun(f)
                                     Dim sw As Stopwatch = Stopwatch.StartNew
                                     ' Build disables Button1 while it works. Pumping messages
                                     ' lets that work finish and its message boxes be answered.
                                     ' After 10 seconds the loop gives up without failing the
                                     ' test, and the later asserts decide the result.
                                     While Not f.Button1.Enabled AndAlso sw.ElapsedMilliseconds < 10000
                                         Application.DoEvents()
                                     End While
                                 End Sub)
            End Using
        Finally
            modGeoSyncGo.g_Form2.Dispose()
            modGeoSyncGo.g_Form2 = Nothing
        End Try
    End Function

    ''' <summary>The streets of the road search file's FIDS table.</summary>
    Private Function SavedRoads() As String()
        ' Reads the file back from disk, so a build that overwrote it would show up here.
        Dim ds As New DataSet
        ds.ReadXml(Path.Combine(m_Folder, "GeoSearchLayers", "GeoSyncGO.rdsearch.xml"), XmlReadMode.ReadSchema)
        Return ds.Tables("FIDS").Rows.Cast(Of DataRow).Select(Function(r) CStr(r("GsStreet"))).ToArray
    End Function

    <Fact>
    Public Sub RoadSearch_BuildThatFails_IsReported_AndKeepsTheSavedSearchFile()
        Dim texts As List(Of String) = RunRoadSearch(Sub(f)
                                                         ' A word where a number is expected. The error box
                                                         ' must quote it, and the saved file must still hold
                                                         ' only MAIN ST.
                                                         f.TextBox1.Text = "fifty"
                                                         f.Button1.PerformClick()
                                                     End Sub)
        Assert.Contains(texts, Function(s) s.Contains("fifty"))
        Assert.Equal({"MAIN ST"}, SavedRoads())
    End Sub

    <Fact>
    Public Sub RoadSearch_PointsPassThatFails_IsReported_AndKeepsTheSavedSearchFile()
        ' The points pass as Build starts it, over a built road whose length is empty.
        Dim texts As List(Of String) = RunRoadSearch(Sub(f)
                                                         Dim ds As New DataSet
                                                         ds.Tables.Add("POINTS")
                                                         Dim dt As DataTable = ds.Tables.Add("FIDS")
                                                         dt.Columns.Add("RDFID", GetType(Integer))
                                                         dt.Columns.Add("GsStreet", GetType(String))
                                                         dt.Columns.Add("Length", GetType(Double))
                                                         dt.Rows.Add(1, "ELM ST", DBNull.Value)
                                                         ds.Tables.Add("INTERSECTION")
                                                         ' The form's private m_DS is swapped for a built
                                                         ' road whose Length is DBNull, and Button1 is
                                                         ' disabled as Build would do. GetLatLng is then
                                                         ' called directly, so only the points pass runs.
                                                         GetType(frmRoadSearch).GetField("m_DS", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(f, ds)
                                                         f.Button1.Enabled = False
                                                         GetType(frmRoadSearch).GetMethod("GetLatLng", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, Nothing)
                                                     End Sub)
        ' The failure reaches the user as a message mentioning DBNull, and the saved file is not
        ' replaced.
        Assert.Contains(texts, Function(s) s.Contains("DBNull"))
        Assert.Equal({"MAIN ST"}, SavedRoads())
    End Sub

    <Fact>
    Public Sub RoadSearch_TestFindsTheHighestNumberOfARange()
        ' MAIN ST 100-200 with its points at 100 and 200, as the points pass makes them.
        Dim found() As String = Nothing
        RunRoadSearch(Sub(f)
                          Dim ds As New DataSet
                          ' The file is rewritten with lowercase table names and a 100-200 range,
                          ' so the search test reads this data and not the MAIN ST file written by
                          ' RunRoadSearch.
                          Dim fids As DataTable = ds.Tables.Add("fids")
                          fids.Columns.Add("rdfid", GetType(String))
                          fids.Columns.Add("GsStreet", GetType(String))
                          fids.Columns.Add("low", GetType(Integer))
                          fids.Columns.Add("high", GetType(Integer))
                          fids.Rows.Add("1", "MAIN ST", 100, 200)
                          Dim pts As DataTable = ds.Tables.Add("points")
                          pts.Columns.Add("rdfid", GetType(String))
                          pts.Columns.Add("gsstreet", GetType(String))
                          pts.Columns.Add("gsnum", GetType(Integer))
                          pts.Columns.Add("xlong", GetType(Double))
                          pts.Columns.Add("ylat", GetType(Double))
                          pts.Rows.Add("1", "MAIN ST", 100, -85.7, 38.2)
                          pts.Rows.Add("1", "MAIN ST", 200, -85.6, 38.3)
                          ds.WriteXml(Path.Combine(m_Folder, "GeoSearchLayers", "GeoSyncGO.rdsearch.xml"), XmlWriteMode.WriteSchema)
                          f.TextBox2.Text = "200 main"
                          Click(f.Button2)
                          ' Read inside the action, while the form is still open; it is disposed
                          ' when RunRoadSearch returns.
                          found = f.ListBox1.Items.Cast(Of String).ToArray
                      End Sub)
        ' "200 main" is shown as the full street name with the coordinates of point 200 in
        ' [lat,long] order: [38.3,-85.6].
        Assert.Equal({"200 MAIN ST[38.3,-85.6]"}, found)
    End Sub

    <Fact>
    Public Sub ToByteArray_PointsRoundTripThroughBytesAndXML()
        Dim tb As New clsToByteArray
        Dim p() As PointF = Pts(-85.5F, 37.25F, -85.25F, 37.5F, 1.0F, -2.0F)
        Dim bytes() As Byte = tb.PointstoByteArray(p)
        ' Three points give 4 + 3 * 16 = 52 bytes, and the round trip must give back equal PointF
        ' values.
        Assert.Equal(4 + 3 * 16, bytes.Length)
        Assert.Equal(p, tb.ByteArraytoPoints(bytes))
        ' A five-byte array gives Nothing instead of points.
        Assert.Null(tb.ByteArraytoPoints(New Byte() {5, 0, 0, 0, 1}))
        Dim net As New clsNetwork
        Dim back() As modGeoSyncGo.PNT2D = net.ReadGeometry(tb.PointstoXML(p, "polyline"))
        ' The XML parsed by clsNetwork gives doubles, which equal the Single X values widened with
        ' CDbl.
        Assert.Equal(p.Select(Function(q) CDbl(q.X)), back.Select(Function(q) q.X))
        ' Asked for a "point" geometry with three points, PointstoXML returns an empty string.
        Assert.Equal("", tb.PointstoXML(p, "point"))
    End Sub

End Class
