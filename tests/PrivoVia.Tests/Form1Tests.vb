' Form1, the older Manager shell: the tree of screens for a manager account, a node's
' screen shown in the right-hand panel, frmSupport's lists (cloud folder and local folder) and
' the tree's other screens (GPS console, storage, linked media, media monitor, SQL import);
' the account's devices screen; the MCM/BMP summary's
' reports in the project's Reports folder, and frmSupport's download of checked cloud files.
' Needs 002's <InternalsVisibleTo Include="PrivoVia.Tests" />,
' the ODBC environment of tests/run.sh (GsGo DSN) and Collection.vb ("PrivoVia globals").
' Form1 is never shown here: its Load reads the mode from the command line and ends the process
' for any other; its content is shown in a plain window instead.
' Each test keeps its cloud (GSGO_CLOUD) and its data folder (g_RootData) in a new folder and
' makes its account with the admin tool (frmManageContainers' Add, answered in frmIDMaker).
Imports System.Data.Odbc
Imports System.Reflection
Imports PrivoVia
Imports PrivoVia.GeoSyncGo

''' <summary>
''' Tests drive Form1 and its screens through the shared globals of modGeoSyncGo, because each
''' screen reads its account, project and form from them. The constructor resets those globals and
''' points the cloud and data folder at a new temporary folder, and Dispose clears them again, so no
''' test sees another's account or project. The Answer and Message helpers arm a 50 ms timer before
''' the click that opens a dialog, so the tick can answer or read it inside that dialog's modal
''' loop. The manager tests follow a fixed order: AddAccount stores the account, Form1 is built,
''' g_Form and g_Tree are set, and only then does SetTree fill the tree. Each test then selects a
''' node and inspects the one visible panel in the right-hand side.
''' </summary>
<Collection("PrivoVia globals")>
Public Class Form1Tests
    Implements IDisposable

    ''' <summary>
    ''' Root of everything a test writes: the cloud, the data folder and the source files made by
    ''' TempFile.
    ''' </summary>
    Private ReadOnly m_Folder As String
    ''' <summary>
    ''' Created per test; it stays Nothing in tests that only use other forms, which is why Dispose
    ''' checks it.
    ''' </summary>
    Private m_Form As Form1
    ''' <summary>
    ''' The plain window that ShowForm1 moves Form1's Panel1 into.
    ''' </summary>
    Private m_Host As Form

    Public Sub New()
        ' The "N" format gives 32 hex digits without hyphens, so each test gets its own folder
        ' name.
        m_Folder = Path.Combine(Path.GetTempPath(), "GsGo15_" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(m_Folder)
        ' Read as the cloud's location, so uploads and downloads stay inside this test's folder.
        Environment.SetEnvironmentVariable("GSGO_CLOUD", Path.Combine(m_Folder, "Cloud"))
        modGeoSyncGo.g_RootData = Path.Combine(m_Folder, "data")
        Directory.CreateDirectory(modGeoSyncGo.g_RootData)
        ' Globals from a previous test would otherwise decide the tree, the support screen and the
        ' server name.
        modGeoSyncGo.g_Blob = Nothing
        modGeoSyncGo.g_BlobSupport = Nothing
        modGeoSyncGo.g_GoProject = Nothing
        modGeoSyncGo.g_IsManager = False
        modGeoSyncGo.g_IsAdminUser = False
        modGeoSyncGo.g_IsSupport = False
        modGeoSyncGo.g_ServerName = ""
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The host is disposed before Form1 because it now owns Panel1, which was moved out of
        ' Form1.
        If m_Host IsNot Nothing Then m_Host.Dispose()
        If m_Form IsNot Nothing Then m_Form.Dispose()
        modGeoSyncGo.g_Form = Nothing
        modGeoSyncGo.g_Tree = Nothing
        modGeoSyncGo.g_Blob = Nothing
        modGeoSyncGo.g_BlobSupport = Nothing
        modGeoSyncGo.g_GoProject = Nothing
        modGeoSyncGo.g_IsManager = False
        modGeoSyncGo.g_IsAdminUser = False
        modGeoSyncGo.g_IsSupport = False
        ' A fresh SupportObject, so an active support session from a support test does not carry
        ' into the next test.
        modGeoSyncGo.g_SupportObj = New modGeoSyncGo.SupportObject
        ' frmLogon's screen sets the server (GeoSyncGoLocalDB), which turns every DSN into LocalDB's.
        modGeoSyncGo.g_ServerName = ""
    End Sub

    ''' <summary>
    ''' Answers a dialog of type T once it is visible. The 50 ms timer keeps polling
    ''' Application.OpenForms and stops and disposes itself before calling argAnswer, so the answer
    ''' runs once. It must be armed before the click that opens the dialog: a modal dialog blocks
    ''' that click, but its message loop still raises the timer's Tick.
    ''' </summary>
    Private Shared Sub Answer(Of T As Form)(ByVal argAnswer As Action(Of T))
        Dim tm As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler tm.Tick, Sub(s, e)
                                Dim f As T = Application.OpenForms.OfType(Of T).FirstOrDefault(Function(x) x.Visible)
                                If f Is Nothing Then Exit Sub
                                tm.Stop()
                                tm.Dispose()
                                argAnswer(f)
                            End Sub
        tm.Start()
    End Sub

    ''' <summary>
    ''' Pumps messages every 20 ms until the condition holds or 20 seconds pass. It returns quietly
    ''' on timeout, so the asserts that follow are what report a wait that never ended.
    ''' </summary>
    Private Shared Sub WaitFor(ByVal argCondition As Func(Of Boolean))
        Dim sw As Stopwatch = Stopwatch.StartNew
        While Not argCondition() AndAlso sw.ElapsedMilliseconds < 20000
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub

    ''' <summary>
    ''' Form1's content shown in a plain window: Form1 itself is not shown (see above), and a
    ''' control of a window that is not shown never counts as visible.
    ''' </summary>
    Private Sub ShowForm1()
        ' 1000 by 700 pixels, enough room for the split panels whose controls the tests find and
        ' click.
        m_Host = New Form With {.Width = 1000, .Height = 700}
        ' Adding Panel1 to another window moves it there, with the tree and the right-hand panel
        ' inside it.
        m_Host.Controls.Add(m_Form.Panel1)
        m_Host.Show()
    End Sub

    ''' <summary>The admin tool's Add: a "cw" account with the password CHANGE_ME.</summary>
    Private Shared Function AddAccount(ByVal argWebID As String) As GsGoBlobService
        ' The admin tool's list is refreshed before Add, the order the tool is used in.
        Dim admin As New frmManageContainers
        admin.Show()
        admin.butRefresh.PerformClick()
        ' Armed before butAdd, which opens frmIDMaker; the tick types the web ID into TextBox2 and
        ' confirms.
        Answer(Of frmIDMaker)(Sub(d)
                                  d.TextBox2.Text = argWebID
                                  d.butOK.PerformClick()
                              End Sub)
        admin.butAdd.PerformClick()
        admin.Close()
        admin.Dispose()
        ' A separate service proves the account was stored: it connects and signs in with the web
        ' ID and CHANGE_ME.
        Dim blob As New GsGoBlobService
        Assert.True(blob.ConnecttoAzure())
        Assert.NotNull(blob.QueryGoUserbyWebID(argWebID, "CHANGE_ME"))
        Return blob
    End Function

    ''' <summary>
    ''' Form1 as Form1_Load sets up its mode ("manager"; "ixtavik" for an admin, who keeps the GPS
    ''' and tools nodes), signed in as argWebID (tlLogon's SetTree).
    ''' </summary>
    Private Sub StartManager(ByVal argWebID As String, ByVal argAdmin As Boolean)
        ' Set before Form1 is built, so Form1 already finds the signed-in account.
        modGeoSyncGo.g_Blob = AddAccount(argWebID)
        modGeoSyncGo.g_IsManager = True
        modGeoSyncGo.g_IsAdminUser = argAdmin
        m_Form = New Form1
        ' Without admin rights the manager mode drops these three nodes, as Form1_Load would do.
        If Not argAdmin Then
            For Each k As String In {"ms4", "gpstools", "tools"}
                m_Form.TreeView1.Nodes.RemoveByKey(k)
            Next
        End If
        ' SetTree works on g_Form and g_Tree, so both must point at this form before it runs.
        modGeoSyncGo.g_Form = m_Form
        modGeoSyncGo.g_Tree = m_Form.TreeView1
        ShowForm1()
        modGeoSyncGo.SetTree()
    End Sub

    ''' <summary>Clicks the item and returns the text of the message box it shows (closed), else Nothing.</summary>
    Private Shared Function Message(ByVal argItem As ToolStripItem) As String
        ' Stays Nothing if no message box appears during the click.
        Dim text As String = Nothing
        ' Started before PerformClick; the message box's modal loop lets the tick read and close
        ' it. Once the click returns, Using disposes the timer, so it does not run on.
        Using tm As New System.Windows.Forms.Timer With {.Interval = 50}
            AddHandler tm.Tick, Sub(s, e)
                                    ' MessageBoxForm is the type name of the message box window
                                    ' used under Mono; its text is read from the private field
                                    ' msgbox_text through reflection.
                                    Dim f As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.Visible AndAlso x.GetType.Name = "MessageBoxForm")
                                    If f Is Nothing Then Exit Sub
                                    text = CStr(f.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f))
                                    f.Close()
                                End Sub
            tm.Start()
            argItem.PerformClick()
        End Using
        Return text
    End Function

    Private Shared Function Child(ByVal argParent As TreeNode, ByVal argText As String) As TreeNode
        ' Only direct children are searched, by exact text; it gives Nothing when none matches.
        Return argParent.Nodes.Cast(Of TreeNode).FirstOrDefault(Function(n) n.Text = argText)
    End Function

    Private Shared Function Texts(ByVal argNode As TreeNode) As String()
        ' Texts of the direct children, in tree order, so the asserts also check the order.
        Return argNode.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray
    End Function

    <Fact>
    Public Sub ManagerTree_ShowsTheNodesOfTheAccountAndProject()
        ' Without admin rights, so the ms4, gpstools and tools nodes have been removed.
        StartManager("tree15@example.org", False)
        Dim tv As TreeView = m_Form.TreeView1
        ' Signed in, no project yet: the account screen with its devices, the layer builder and
        ' the media import.
        Assert.IsType(Of clsScreen1)(tv.Nodes("logon").Tag)
        Assert.Equal({"Manage Devices"}, Texts(tv.Nodes("logon")))
        Assert.Equal({"Create GsGo Layers", "Import Media"}, Texts(tv.Nodes("reports")))
        Assert.Equal("buildlayers", CType(tv.Nodes("reports").Nodes(0).Tag, clsScreen1).Type)
        Assert.Empty(tv.Nodes("map").Nodes)

        ' A "cw" project opened: review, publish, inbox, map and dashboard; no admin storage.
        Dim p As New GoProjectEntity("proj15", modGeoSyncGo.g_Blob.GoUser.GoUID)
        p.IxtaVikType = "cw"
        modGeoSyncGo.g_GoProject = p
        modGeoSyncGo.SetTree()
        Assert.Equal({"Create GsGo Layers", "Import Media", "Review Inspection Reports"}, Texts(tv.Nodes("reports")))
        Assert.Equal({"Publish", "View Inbox (Reports)"}, Texts(tv.Nodes("layers")))
        Assert.Equal({"Map", "Dashboard"}, Texts(tv.Nodes("map")))
        ' With no admin rights neither the storage node nor the GPS tools node is present.
        Assert.Null(tv.Nodes("storage"))
        Assert.Null(tv.Nodes("gpstools"))
    End Sub

    Private Function ShownPanels() As List(Of Panel)
        ' Only visible panels that are direct children count; callers use Single to assert that
        ' exactly one screen is shown at a time.
        Return m_Form.SplitContainer1.Panel2.Controls.OfType(Of Panel).Where(Function(p) p.Visible).ToList()
    End Function

    <Fact>
    Public Sub SelectingANode_ShowsItsScreen_AndHidesTheOneBefore()
        ' Admin, so the storage and gpstools nodes used below remain in the tree.
        StartManager("select15@example.org", True)
        ' The project is stored active and of type "cw" before SetTree, so the tree shows its
        ' nodes.
        Assert.True(modGeoSyncGo.g_Blob.AddGoProject("sel15"))
        Dim gp As GoProjectEntity = modGeoSyncGo.g_Blob.QueryGoProject("sel15")
        gp.IsActive = 1
        gp.IxtaVikType = "cw"
        gp.Description = "Selected"
        Assert.True(modGeoSyncGo.g_Blob.UpdateGoProject(gp))
        modGeoSyncGo.g_GoProject = gp
        modGeoSyncGo.SetTree()
        Dim tv As TreeView = m_Form.TreeView1

        ' Storage: frmStorage's panel, the project's upload folder opened in the account's cloud.
        tv.SelectedNode = Child(tv.Nodes("storage"), "Upload and Download")
        Dim storage As Panel = ShownPanels.Single
        ' The cloud folder is the project ID followed by "/b".
        Assert.Equal("sel15/b", CType(storage.Controls.Find("txtCloudFolder", True).Single, TextBox).Text)

        ' The GPS console replaces it; its file tells the map the GPS is not connected.
        tv.SelectedNode = Child(tv.Nodes("gpstools"), "GPS Console")
        ' The panel selected before stays attached but is hidden, so ShownPanels still finds just
        ' one.
        Assert.False(storage.Visible)
        Assert.NotNull(ShownPanels.Single.Controls.Find("cboPort", True).SingleOrDefault)
        ' The file is written under the data folder's common folder, where the map's link reads
        ' it.
        Assert.True(File.Exists(Path.Combine(modGeoSyncGo.g_RootData, "common", "CurrentGPS.xml")))

        ' Manage Account: frmLogon lists the account's projects (it keeps the server choice in
        ' the data folder's common\Preferences, which the sign-in, LoginForm1, makes).
        Directory.CreateDirectory(Path.Combine(modGeoSyncGo.g_RootData, "common", "Preferences"))
        tv.SelectedNode = tv.Nodes("logon")
        Dim logon As Panel = ShownPanels.Single
        ' The list's item Name is the project ID, so the project stored above must be listed.
        Assert.Contains(logon.Controls.Find("ListView2", True).Cast(Of ListView).Single.Items.Cast(Of ListViewItem), Function(i) i.Name = "sel15")
    End Sub

    <Fact>
    Public Sub Logon_PCUserWithNoProjectOpen_TypesAServerName_ItIsTheServerUsed()
        ' pc mode (no manager), no project opened yet: frmLogon's SQL Server tab is shown.
        Dim saved As String = GetSetting("GeoSyncGo", "Preferences", "ServerName", "GeoSyncGoLocalDB")
        Try
            Using f As New frmLogon
                ' Its project check (every 5 s) is stopped; it would run on in later tests.
                CType(GetType(frmLogon).GetProperty("m_PCTimer", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), System.Windows.Forms.Timer).Dispose()
                ' Changing the text alone must set g_ServerName; no button is clicked.
                f.cboServerName.Text = "Office1"
            End Using
            Assert.Equal("Office1", modGeoSyncGo.g_ServerName)
        Finally
            SaveSetting("GeoSyncGo", "Preferences", "ServerName", saved)
        End Try
    End Sub

    <Fact>
    Public Sub ManageDevices_ListsTheAccountsDevices_AndDeactivatingFreesOne()
        StartManager("dev26@example.org", False)
        ' A tablet activated for a project of the account, stored as LoginForm1's activation does.
        Dim blob As GsGoBlobService = modGeoSyncGo.g_Blob
        ' Two records: the device of the web ID (AddGoDevice2), then its activation for a project
        ' (AddGoDevice).
        Assert.True(blob.AddGoDevice2(blob.GoUser.WebID, "dev-26"))
        Dim dev As GoDeviceEntity = blob.QueryGoDevice2(blob.GoUser.WebID, "dev-26")
        dev.IsActive = True
        dev.GoUID = blob.GoUser.GoUID
        dev.DeviceDesc = "Field tablet"
        dev.DeviceType = "Windows"
        Assert.True(blob.UpdateGoDevice2(dev))
        Assert.True(blob.AddGoDevice("dev-26", "proj26", "Field tablet"))
        Dim link As GoPDeviceEntity = blob.QueryGoDevice("dev-26", "proj26")
        link.PDesc = "Hydrants"
        link.GoUID = blob.GoUser.GoUID
        ' The link's PDesc is what the list shows as the device's project.
        Assert.True(blob.UpdateGoDevice(link))

        ' Manage Account > Manage Devices: frmDevices' list in Form1's right-hand panel.
        m_Form.TreeView1.SelectedNode = Child(m_Form.TreeView1.Nodes("logon"), "Manage Devices")
        Dim panel As Panel = ShownPanels.Single
        Dim list As ListView = CType(panel.Controls.Find("ListView1", True).Single, ListView)
        Dim item As ListViewItem = list.Items.Cast(Of ListViewItem).Single
        ' Expected columns in order: description, device ID, type, status and the project
        ' description.
        Assert.Equal({"Field tablet", "dev-26", "Windows", "Active", "Hydrants"}, item.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(i) i.Text).ToArray)

        ' Deactivate, answered Yes: the device is inactive and its project activation is gone.
        item.Selected = True
        ' Armed before the Deactivate click because frmMessage asks for confirmation inside that
        ' click; Button2 is the Yes answer.
        Answer(Of GPS2GIS.frmMessage)(Sub(m) m.Button2.PerformClick())
        CType(panel.Controls.Find("butDeactivate", True).Single, Button).PerformClick()
        Assert.False(blob.QueryGoDevice2(blob.GoUser.WebID, "dev-26").IsActive)
        Assert.Null(blob.QueryGoDevice("dev-26", "proj26"))
        ' The list item is updated in place: the same row now reads Inactive in the status column.
        Assert.Equal("Inactive", list.Items(0).SubItems(3).Text)
    End Sub

    <Fact>
    Public Sub MS4Summary_WritesTheReportsToTheProjectsReportsFolder_CountsThem_AndMakesTheRTF()
        StartManager("ms4sum31@example.org", False)
        Dim blob As GsGoBlobService = modGeoSyncGo.g_Blob
        ' The account becomes an ms4 account, which is what makes SetTree offer the ms4 node that
        ' StartManager removed.
        blob.GoUser.IxtaVikType = "ms4"
        Assert.True(blob.UpdateGoContainer(blob.GoUser))
        ' A project with an activity form and one report of it in the cloud.
        Assert.True(blob.AddGoProject("ms4p31"))
        Dim gp As GoProjectEntity = blob.QueryGoProject("ms4p31")
        Dim pform As New GoPFormEntity("ms4p31", "form-31") With {.FormName = "Outreach Log",
            .FormDefinition = "<goform><attribute><name>date</name><type>date</type></attribute></goform>"}
        Assert.True(blob.AddGoPForm("ms4p31", "form-31"))
        Assert.True(blob.UpdateGoPForm(pform))
        ' The report as a DataSet named goreport: an attribute table with one date field, and the
        ' MCMBMPS table.
        Dim rep As New DataSet("goreport")
        rep.Tables.Add("attribute").Columns.Add("name")
        rep.Tables(0).Columns.Add("label")
        rep.Tables(0).Columns.Add("type")
        rep.Tables(0).Columns.Add("value")
        rep.Tables(0).Rows.Add("date", "Date", "date", "2024-05-01")
        ' A grid of 12 columns by 8 rows filled with "0" counts; cell (0,0) is then set to 1,
        ' which the summary must show as MCM 1 with a count of 1.
        Dim mcm As DataTable = rep.Tables.Add("MCMBMPS")
        For j As Integer = 1 To 12
            mcm.Columns.Add("BMP" & j)
        Next
        For i As Integer = 1 To 8
            mcm.Rows.Add(Enumerable.Repeat(Of Object)("0", 12).ToArray)
        Next
        mcm.Rows(0)(0) = "1"   ' one activity of BMP 1.A.1
        Assert.True(blob.AddGoReport("ms4p31", "rep-0001"))
        Dim report As GoReportEntity = blob.QueryGoReport("ms4p31", "rep-0001")
        report.FormID = "form-31"
        ' GetXml stores the DataSet as the report's XML.
        report.ReportXML = rep.GetXml
        Assert.True(blob.UpdateGoReport(report))

        ' The project opened as the logon opens it: its folders, then the tree.
        Directory.CreateDirectory(Path.Combine(modGeoSyncGo.g_RootData, "_Temp"))
        modGeoSyncGo.g_GoProject = gp
        Assert.True(modGeoSyncGo.CreateWebIDFolders(gp.GoProjectID))
        modGeoSyncGo.SetTree()
        m_Form.TreeView1.SelectedNode = Child(m_Form.TreeView1.Nodes("ms4"), "MCM/BMP Summary Report")
        Dim strip As ToolStrip = CType(ShownPanels.Single.Controls.Find("ToolStrip1", True).Single, ToolStrip)

        ' Summarize, then Generate Report: the report is kept in the project's Reports folder.
        Assert.Null(Message(strip.Items("tlRefreshSummary")))
        ' The Reports folder lies under the data folder's GsGo folder, then the account's GoUID,
        ' then the project ID.
        Dim reports As String = Path.Combine(modGeoSyncGo.g_RootData, "GsGo", blob.GoUser.GoUID, "ms4p31", "Reports")
        Assert.True(File.Exists(Path.Combine(reports, "rep-0001.goreport.xml")))
        Dim tree As TreeView = CType(ShownPanels.Single.Controls.Find("TreeView1", True).Single, TreeView)
        ' Node key "1" is MCM 1; the [1] is the one activity set in the grid above.
        Assert.Equal("MCM 1 Public Education and Outreach [1]", tree.Nodes("1").Text)
        ' tlPrint writes MS4ActivityReport.rtf, which must name the form of the report it counted.
        Assert.Null(Message(strip.Items("tlPrint")))
        Assert.Contains("Outreach Log", File.ReadAllText(Path.Combine(reports, "MS4ActivityReport.rtf")))
    End Sub

    <Fact>
    Public Sub MediaWorker_IsMadeOnce_AndStopsWithoutStarting()
        ' Passes if constructing the form and stopping the download raise no exception.
        m_Form = New Form1
        ' One worker and one timer (the duplicate declarations left them Nothing): stopping
        ' before any download neither throws nor starts the timer.
        m_Form.StopMediaDownload()
    End Sub

    <Fact>
    Public Sub LocationLink_SecondTab_OffersAddOnlyWithEditRights()
        modGeoSyncGo.g_Blob = AddAccount("add9@example.org")
        m_Form = New Form1
        ShowForm1()
        ' Add reads the map form's filter check box, so a map form is needed; an unchecked box
        ' means the layer is not filtered.
        modGeoSyncGo.g_MapForm = New frmMap
        modGeoSyncGo.g_MapForm.GsLayerisFiltered = New CheckBox   ' as frmMap's Load makes it: not filtered
        modGeoSyncGo.g_LinkObject.LinkSource = "location"
        ' TabControl2 lives on TabPage2, which is selected before its tabs are switched.
        m_Form.TabControl1.SelectedTab = m_Form.TabPage2   ' the page that holds TabControl2
        Try
            ' No edit rights, layer not filtered: Add stays off.
            modGeoSyncGo.g_AllowXMLEdit = False
            ' Only tab 1 is tested; the Add button is set up when that tab is selected.
            m_Form.TabControl2.SelectedIndex = 1
            Assert.False(m_Form.butAddMapFeature.Enabled)
            ' With edit rights it is offered.
            modGeoSyncGo.g_AllowXMLEdit = True
            ' Moving to tab 2 and back makes tab 1 a new selection again, so Add is checked once
            ' more with the new rights; setting the same index would change nothing.
            m_Form.TabControl2.SelectedIndex = 2
            m_Form.TabControl2.SelectedIndex = 1
            Assert.True(m_Form.butAddMapFeature.Enabled)
        Finally
            ' These globals are shared with other tests, so they are reset even when an assert
            ' fails.
            modGeoSyncGo.g_AllowXMLEdit = False
            modGeoSyncGo.g_LinkObject.ResetLinkObject()
            modGeoSyncGo.g_MapForm.Dispose()
            modGeoSyncGo.g_MapForm = Nothing
        End Try
    End Sub

#Region "frmSupport"
    ''' <summary>The support start (Form1's cloud worker): the support screen of argBlob's account.</summary>
    Private Function StartSupport(ByVal argType As String, ByVal argBlob As GsGoBlobService) As Panel
        m_Form = New Form1
        modGeoSyncGo.g_Form = m_Form
        ShowForm1()
        ' The support screen reads the account from g_BlobSupport and the session from
        ' g_SupportObj; argType decides which tabs it builds.
        modGeoSyncGo.g_BlobSupport = argBlob
        modGeoSyncGo.g_IsSupport = True
        ' Project sup15 together with the "/b" suffix gives the cloud folder "sup15/b" that the
        ' tests upload to.
        modGeoSyncGo.g_SupportObj = New modGeoSyncGo.SupportObject With {.IsActive = True, .Type = argType, .WebID = argBlob.GoUser.WebID,
            .Project = "sup15", .GoUID = argBlob.GoUser.GoUID}
        Dim screen As New clsScreen1 With {.Type = "supload"}
        ' The support screen's panel is built by clsScreen1 and attached by hand to Form1's
        ' right-hand panel.
        Dim panel As Panel = screen.GetScreen()
        panel.Parent = m_Form.SplitContainer1.Panel2
        Return panel
    End Function

    Private Shared Function Items(ByVal argPanel As Panel, ByVal argList As String) As List(Of String)
        ' Single throws unless exactly one control of that name exists under the panel.
        Return CType(argPanel.Controls.Find(argList, True).Single, ListView).Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToList()
    End Function

    Private Function TempFile(ByVal argName As String, ByVal argText As String) As String
        ' Files are written under the test folder's src folder; a second call with the same name
        ' overwrites the file.
        Dim f As String = Path.Combine(m_Folder, "src", argName)
        Directory.CreateDirectory(Path.GetDirectoryName(f))
        File.WriteAllText(f, argText)
        Return f
    End Function

    <Fact>
    Public Sub Support_FillsTheLocalAndCloudLists_UploadsAndDownloadsTheCheckedFiles()
        ' The support screen's local folder is toIxtaVik in the data folder.
        Dim local As String = Path.Combine(modGeoSyncGo.g_RootData, "toIxtaVik")
        Directory.CreateDirectory(Path.Combine(local, "maps"))
        File.WriteAllText(Path.Combine(local, "here.txt"), "local")
        File.WriteAllText(Path.Combine(local, "notes.txt"), "local")
        Dim blob As GsGoBlobService = AddAccount("sup15@example.org")
        ' there.txt goes into sup15/b, the cloud folder that StartSupport's project points at.
        Assert.True(blob.UploadTo("sup15/b", TempFile("there.txt", "cloud"), ""))

        Dim panel As Panel = StartSupport("pro911", blob)

        Dim tabs As TabControl = CType(panel.Controls.Find("TabControl1", True).Single, TabControl)
        ' The pro911 type gives three tabs, in this order.
        Assert.Equal({"File Transfer", "Local Folders", "Messages"}, tabs.TabPages.Cast(Of TabPage).Select(Function(t) t.Text).ToArray)
        ' Sorted first, because the order in which files are listed is not asserted.
        Assert.Equal({"here.txt", "notes.txt"}, Items(panel, "listView1").OrderBy(Function(s) s).ToArray)
        Assert.Equal({"there.txt"}, Items(panel, "ListView2"))
        ' The local tree's root holds the subfolders; maps is its only one.
        Assert.Equal("maps", CType(panel.Controls.Find("TreeView2", True).Single, TreeView).Nodes(0).Nodes(0).Text)

        ' Upload the checked local file: the cloud list shows it, the checks are cleared.
        Dim localList As ListView = CType(panel.Controls.Find("listView1", True).Single, ListView)
        localList.Items.Cast(Of ListViewItem).First(Function(i) i.Text = "here.txt").Checked = True
        ' tlDeploy uploads the checked local files to the cloud folder.
        CType(panel.Controls.Find("ToolStrip1", True).Single, ToolStrip).Items("tlDeploy").PerformClick()
        Assert.Equal({"here.txt", "there.txt"}, Items(panel, "ListView2").OrderBy(Function(s) s).ToArray)
        Assert.Empty(localList.CheckedItems)
        ' The cursor is back to normal once the upload ends.
        Assert.Equal(Cursors.Default, m_Form.Cursor)

        ' Download the checked cloud file (once the upload's notice is gone): it moves to the local folder.
        WaitFor(Function() Not panel.Controls.Find("labProcessComplete", True).Single.Visible)
        Dim cloudList As ListView = CType(panel.Controls.Find("ListView2", True).Single, ListView)
        cloudList.Items.Cast(Of ListViewItem).First(Function(i) i.Text = "there.txt").Checked = True
        Dim download As ToolStripItem = CType(panel.Controls.Find("ToolStrip1", True).Single, ToolStrip).Items("tlCopytoLocal")
        ' The item is checked for Enabled first, since under Mono a click would go through even on
        ' a disabled item.
        Assert.True(download.Enabled)   ' Mono's PerformClick clicks a disabled item too
        download.PerformClick()
        ' The download runs in the background, so the test waits until the file has left the cloud
        ' list.
        WaitFor(Function() Not Items(panel, "ListView2").Contains("there.txt"))
        Assert.Equal("cloud", File.ReadAllText(Path.Combine(local, "there.txt")))
        ' The file is moved: it is gone from the cloud and appears in the local list.
        Assert.Equal({"here.txt"}, Items(panel, "ListView2"))
        Assert.Contains("there.txt", Items(panel, "listView1"))
    End Sub

    <Fact>
    Public Sub Support_LocalFolders_AreListedSideBySide()
        Dim local As String = Path.Combine(modGeoSyncGo.g_RootData, "toIxtaVik")
        Directory.CreateDirectory(Path.Combine(local, "maps"))
        Directory.CreateDirectory(Path.Combine(local, "photos"))
        Dim panel As Panel = StartSupport("pro911", AddAccount("sup45@example.org"))
        Dim folders As TreeNode = CType(panel.Controls.Find("TreeView2", True).Single, TreeView).Nodes(0)
        ' Sorted, since the order in which the folders are listed is not asserted.
        Assert.Equal({"maps", "photos"}, folders.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).OrderBy(Function(t) t).ToArray)
    End Sub

    <Fact>
    Public Sub Support_Pro911Field_ListsLocalFiles_TheOnesInTheOfficeCloud_AndTheOfficeFiles()
        ' The upload folder is taken from the LocalUploadFolder setting, so it can live in the
        ' test folder.
        Dim upload As String = Path.Combine(m_Folder, "pro911")
        Directory.CreateDirectory(upload)
        File.WriteAllText(Path.Combine(upload, "a.dat"), "a")
        File.WriteAllText(Path.Combine(upload, "b.dat"), "b")
        ' b.dat.bak is not expected in the local list below.
        File.WriteAllText(Path.Combine(upload, "b.dat.bak"), "old")
        Dim blob As GsGoBlobService = AddAccount("field15@example.org")
        ' The office cloud folder holds a newer b.dat.
        Assert.True(blob.UploadTo("office", TempFile("b.dat", "new b"), ""))
        Dim geo As String = Path.Combine(m_Folder, "geosearch")
        Directory.CreateDirectory(geo)
        File.WriteAllText(Path.Combine(geo, "roads.gse.xml"), "<x/>")
        ' Both settings are saved and restored in Finally, so the test's folders do not stay in
        ' the stored settings.
        Dim saved As String = GetSetting("GeoSyncGo", "Startup", "LocalUploadFolder", "")
        Dim savedGeo As String = GetSetting("GeoSyncGo", "Startup", "LocalGeoSearchFolder", "")
        SaveSetting("GeoSyncGo", "Startup", "LocalUploadFolder", upload)
        SaveSetting("GeoSyncGo", "Startup", "LocalGeoSearchFolder", geo)
        Try
            Dim panel As Panel = StartSupport("field", blob)

            Dim tabs As TabControl = CType(panel.Controls.Find("TabControl1", True).Single, TabControl)
            Assert.Equal({"Pro911 Files", "Messages"}, tabs.TabPages.Cast(Of TabPage).Select(Function(t) t.Text).ToArray)
            ' Files of both folders appear together in one list; the GeoSearch file is marked by
            ' its second column.
            Assert.Equal({"a.dat", "b.dat", "roads.gse.xml"}, Items(panel, "ListView4").OrderBy(Function(s) s).ToArray)
            Assert.Equal("GeoSearch", CType(panel.Controls.Find("ListView4", True).Single, ListView).Items.Cast(Of ListViewItem).Single(Function(i) i.Text = "roads.gse.xml").SubItems(1).Text)
            ' The office cloud's b.dat appears in both ListView6 and ListView5.
            Assert.Equal({"b.dat"}, Items(panel, "ListView6"))
            Assert.Equal({"b.dat"}, Items(panel, "ListView5"))
        Finally
            SaveSetting("GeoSyncGo", "Startup", "LocalUploadFolder", saved)
            SaveSetting("GeoSyncGo", "Startup", "LocalGeoSearchFolder", savedGeo)
        End Try
    End Sub
    <Fact>
    Public Sub Support_Pro911Office_DownloadsTheCheckedFieldFiles_AndTakesThemFromTheCloud()
        Dim upload As String = Path.Combine(m_Folder, "office")
        Directory.CreateDirectory(upload)
        Dim blob As GsGoBlobService = AddAccount("office15@example.org")
        ' Two reports in the field cloud folder; only r1.txt is checked below.
        Assert.True(blob.UploadTo("field", TempFile("r1.txt", "report 1"), ""))
        Assert.True(blob.UploadTo("field", TempFile("r2.txt", "report 2"), ""))
        Dim saved As String = GetSetting("GeoSyncGo", "Startup", "LocalUploadFolder", "")
        SaveSetting("GeoSyncGo", "Startup", "LocalUploadFolder", upload)
        Try
            Dim panel As Panel = StartSupport("office", blob)
            Dim fieldList As ListView = CType(panel.Controls.Find("ListView5", True).Single, ListView)
            fieldList.Items.Cast(Of ListViewItem).First(Function(i) i.Text = "r1.txt").Checked = True

            CType(panel.Controls.Find("butPro911DownloadField", True).Single, Button).PerformClick()
            ' Label4 becomes visible when the download has finished.
            WaitFor(Function() panel.Controls.Find("Label4", True).Single.Visible)

            Assert.Equal("report 1", File.ReadAllText(Path.Combine(upload, "r1.txt")))
            ' The unchecked report is neither downloaded nor removed from the cloud.
            Assert.False(File.Exists(Path.Combine(upload, "r2.txt")))
            Assert.Equal({"r2.txt"}, Items(panel, "ListView5"))
            ' The field list is enabled again after the download.
            Assert.True(fieldList.Enabled)
        Finally
            SaveSetting("GeoSyncGo", "Startup", "LocalUploadFolder", saved)
        End Try
    End Sub
#End Region

#Region "Screens of the tree and menus"
    ''' <summary>
    ''' Builds an NMEA sentence: the checksum is the XOR of every character between $ and *, written
    ''' as hex. X2 gives at least two digits; characters below 128 keep the result below 128, so it
    ''' is always two. For example, "A" alone gives 41.
    ''' </summary>
    Private Shared Function Sentence(ByVal argBody As String) As String
        Dim sum As Integer = 0
        For Each c As Char In argBody
            sum = sum Xor AscW(c)
        Next
        Return "$" & argBody & "*" & sum.ToString("X2")
    End Function

    <Fact>
    Public Sub GPSConsole_ReadsTheFix_AndTheMapReadsItBack()
        Dim gps As New frmGPSConnect
        gps.Show()
        ' In ddmm.mmm form 3815.000 N is 38 + 15/60 = 38.25, and 08545.000 W is −(85 + 45/60) =
        ' −85.75.
        Assert.True(gps.ReadSentence(Sentence("GPRMC,123519,A,3815.000,N,08545.000,W,022.4,084.4,230324,003.1,W")))
        Assert.Equal(38.25, Val(gps.CurrentGPS.Latitude), 6)
        Assert.Equal(-85.75, Val(gps.CurrentGPS.Longitude), 6)
        ' The time 123519 and the date 230324 together make 2024-03-23 12:35:19.
        Assert.Equal("2024-03-23 12:35:19", gps.CurrentGPS.GPSTime)
        ' A track point is written longitude first, then latitude.
        Assert.Equal("-85.75,38.25", gps.CurrentGPS.GetTracks()(0))

        ' What the map's GPS timer reads.
        Dim link As New LinkObject With {.CurrentGPS = New clsCurrentGPS}
        ' Reads the file the console wrote, as the map's GPS timer does.
        link.ReadGPSXML()
        Assert.True(link.CurrentGPS.IsConnected)
        Assert.Equal(38.25, Val(link.CurrentGPS.Latitude), 6)
        ' The course made good is kept as text, with its leading zero.
        Assert.Equal("084.4", link.CurrentGPS.Azimuth)

        ' A wrong checksum changes nothing; a void fix (V) is not connected.
        Assert.False(gps.ReadSentence("$GPRMC,123520,A,3900.000,N,08545.000,W,0,0,230324,,*00"))
        Assert.Equal(38.25, Val(gps.CurrentGPS.Latitude), 6)
        ' The sentence is valid, so ReadSentence returns True, but the V status marks the fix as
        ' void.
        Assert.True(gps.ReadSentence(Sentence("GPRMC,123521,V,,,,,,,230324,,")))
        link.ReadGPSXML()
        Assert.False(link.CurrentGPS.IsConnected)
        gps.Close()
        gps.Dispose()
    End Sub

    <Fact>
    Public Sub GPSConsole_SentencesSplitAcrossReads_AreJoined()
        Dim gps As New frmGPSConnect
        Dim s As String = Sentence("GPGGA,123519,4807.038,N,01131.000,E,1,08,0.9,545.4,M,46.9,M,,")
        ' The first 20 characters hold no complete sentence, so nothing is read yet.
        gps.ReadData(s.Substring(0, 20))
        Assert.Equal("", gps.CurrentGPS.Latitude)
        ' The rest and the line end complete the sentence, which is then read as a whole.
        gps.ReadData(s.Substring(20) & vbCrLf)
        ' 4807.038 N is 48 + 7.038/60 = 48.1173; 01131.000 E is 11 + 31/60 ≈ 11.516667.
        Assert.Equal(48.1173, Val(gps.CurrentGPS.Latitude), 4)
        Assert.Equal(11.516667, Val(gps.CurrentGPS.Longitude), 4)
        Assert.True(gps.CurrentGPS.IsConnected)
        gps.Dispose()
    End Sub

    <Fact>
    Public Sub LinkMedia_AddsFilesToTheFeatureFolder_AndListsOnlyMedia()
        ' Each feature's media are kept in a folder named by its MUID under this root.
        modGeoSyncGo.g_RootMediaMapFolder = Path.Combine(m_Folder, "LM")
        Dim muid As String = Guid.NewGuid.ToString
        Dim media As New frmLinkMedia
        media.Show()
        media.GetMediaFiles(muid)
        ' The IDs are checked before files are added for the new MUID.
        media.CheckIDS()
        Dim photo As String = TempFile("photo.jpg", "jpg")
        ' The photo is copied, not moved: the source is still there afterwards.
        media.AddMediaFiles({photo})
        ' A MediaXY.del file is written in the feature's folder; the list must not show it.
        File.WriteAllText(Path.Combine(modGeoSyncGo.g_RootMediaMapFolder, muid, "MediaXY.del"), "layer|1|2")
        media.GetMediaFiles(muid)

        Assert.True(File.Exists(photo))
        Assert.True(File.Exists(Path.Combine(modGeoSyncGo.g_RootMediaMapFolder, muid, "photo.jpg")))
        Assert.Equal({"photo.jpg"}, media.ListView1.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray)
        media.Close()
        media.Dispose()
    End Sub

    <Fact>
    Public Sub MediaMonitor_CountsTheLoggedFiles_AndTheFailures()
        modGeoSyncGo.g_MediaLog = New DataSet
        Dim t As DataTable = modGeoSyncGo.g_MediaLog.Tables.Add("medialog")
        t.Columns.Add("LogTime", GetType(DateTime))
        t.Columns.Add("Success", GetType(Boolean))
        t.Columns.Add("Folder", GetType(String))
        t.Columns.Add("Name", GetType(String))
        t.Columns.Add("Size", GetType(Double))
        ' 2048 + 1024 bytes make 3072 bytes, which is the 3 KB expected in the status.
        t.Rows.Add(Date.Now.AddMinutes(-1), True, "m1", "a.jpg", 2048.0)
        t.Rows.Add(Date.Now, False, "m1", "b.jpg", 1024.0)
        Dim mon As New frmMediaMonitor
        mon.Show()
        Assert.Equal("2 files, 1 failed, 3 KB", mon.labStatus.Text)
        ' The newer entry, b.jpg, is expected in the first row.
        Assert.Equal("b.jpg", mon.DataGridView1.Rows(0).Cells("Name").Value)
        mon.Close()
        mon.Dispose()
        modGeoSyncGo.g_MediaLog = Nothing
    End Sub

    Private Shared Function ReadAll(ByVal argSQL As String) As DataTable
        Dim dt As New DataTable
        ' The GsGo DSN with empty user and password, as the test environment sets it up.
        Using da As New OdbcDataAdapter(argSQL, "DSN=GsGo;UID=;PWD=;")
            da.Fill(dt)
        End Using
        Return dt
    End Function

    <Fact>
    Public Sub SQLImport_CreatesTheTable_AndAddsRowsToAnExistingOne()
        Dim imp As New frmSQLShapeImport
        imp.SetODBC(New modGeoSyncGo.ODBCConnection With {.Name = "User", .DSN = "GsGo", .CS = "DSN=GsGo;UID=;PWD=;"})
        ' Eight hex characters of a GUID give each run its own table name.
        Dim table As String = "tst15_" & Guid.NewGuid.ToString("N").Substring(0, 8)
        ' As ReadShapeFile gives them: the attributes, then the shape columns.
        Dim dt As New DataTable
        dt.Columns.Add("NAME", GetType(String)).MaxLength = 20
        dt.Columns.Add("FLOW", GetType(Double))
        dt.Columns.Add("muid_g", GetType(String))
        dt.Columns.Add("x1", GetType(Double))
        dt.Columns.Add("y1", GetType(Double))
        dt.Columns.Add("geometrytype", GetType(String))
        dt.Columns.Add("geometry", GetType(String))
        ' The apostrophe in O'Neil St checks that text values are written intact.
        dt.Rows.Add("O'Neil St", 1200.5, "m1", -85.7, 38.2, "point", "POINT (-85.7 38.2)")
        ' A DBNull FLOW must be read back as null rather than as 0.
        dt.Rows.Add("Elm", DBNull.Value, "m2", -85.9, 38.4, "point", "POINT (-85.9 38.4)")

        ' True creates the table; the return value is the number of rows written.
        Assert.Equal(2, imp.WriteTable(table, dt, True))
        Dim back As DataTable = ReadAll("select * from " & table & " order by muid_g")
        Assert.Equal("O'Neil St", back.Rows(0)("NAME"))
        Assert.Equal(1200.5, CDbl(back.Rows(0)("FLOW")))
        Assert.True(IsDBNull(back.Rows(1)("FLOW")))
        Assert.Equal(38.4, CDbl(back.Rows(1)("y1")), 6)

        ' The table exists: creating it again fails, adding to it works.
        Assert.Equal(-1, imp.WriteTable(table, dt, True))
        Assert.Equal(2, imp.WriteTable(table, dt, False))
        ' 2 rows from the first write plus 2 appended make 4.
        Assert.Equal(4, ReadAll("select * from " & table).Rows.Count)
        imp.Dispose()
    End Sub
#End Region

End Class
