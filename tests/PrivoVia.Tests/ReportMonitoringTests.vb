' Report monitoring and publishing (frmAutoODBCUpdate, clsAutoProcess, clsGoHydrantCalc,
' frmAutoPublish, clsCacheTiles, frmODBCEventID).
' Needs 002's <InternalsVisibleTo Include="PrivoVia.Tests" />, the stubs 002 references
' (StorageClient, GMap.NET, SimpleCrypto) and the ODBC environment of tests/run.sh (odbc/env.sh).
' Each test keeps its cloud (GSGO_CLOUD) and data in a new folder and works there: the account's
' database "<WebID>L" that GetConnectionString makes of DSN=GsGoCMCloud is a SQLite file in the
' working folder, made from odbc/schema.sql. Under Xvfb (the forms are created and shown).
Imports System.Data.Odbc
Imports PrivoVia
Imports PrivoVia.GeoSyncGo

''' <summary>
''' Drives the report monitoring, layer and tile publishing, and event ID windows end to end against
''' a real ODBC database and a local cloud store, clicking through the forms much as a user would.
''' xUnit builds a new instance for each test, and the constructor gives each one a fresh temp
''' folder as working directory and cloud location and resets the shared module globals. Each test
''' then signs in a new account through SignIn, which also builds that account's database from the
''' schema script. Helpers add projects, reports and layers through the blob service calls the
''' program uses. Tests click with ClickOn, pump the message loop with WaitFor, answer modal message
''' boxes with Answer, and wrap background runs in OnWindowThread. The tests change process-wide
''' state (current directory, environment variable, module globals), so the class sits in an xUnit
''' collection, whose tests never run in parallel with each other.
''' </summary>
<Collection("PrivoVia globals")>
Public Class ReportMonitoringTests
    Implements IDisposable

    ''' <summary>
    ''' Unique per test: the GUID in "N" form is 32 hex digits with no dashes, so two tests never
    ''' share a folder, database or cloud.
    ''' </summary>
    Private ReadOnly m_Folder As String
    ''' <summary>
    ''' The working directory from before the test, which Dispose puts back so the runner is not
    ''' left inside the temp folder.
    ''' </summary>
    Private ReadOnly m_OldDir As String

    Public Sub New()
        m_Folder = Path.Combine(Path.GetTempPath(), "gsgo23_" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(m_Folder)
        m_OldDir = Directory.GetCurrentDirectory()
        ' The account database file is created in the working folder, so the directory must change
        ' before SignIn opens any connection.
        Directory.SetCurrentDirectory(m_Folder)
        ' Set before SignIn so this test's cloud store is created inside its own temp folder.
        Environment.SetEnvironmentVariable("GSGO_CLOUD", Path.Combine(m_Folder, "Cloud"))
        ' Clears any service left by an earlier test; SignIn sets a new one. The device ID set
        ' here reappears in the process-security value the restriction test expects to find saved.
        modGeoSyncGo.g_Blob = Nothing
        modGeoSyncGo.g_IsManager = True
        modGeoSyncGo.g_ServerName = ""
        modGeoSyncGo.g_GoProject = Nothing
        modGeoSyncGo.g_DeviceID = "dev-23"
        modGeoSyncGo.g_RootData = Path.Combine(m_Folder, "data")
        ' The Preferences folder must exist beforehand, because the monitoring form writes its
        ' _Autostart and _Monitoring files there.
        Directory.CreateDirectory(Path.Combine(m_Folder, "data", "common", "Preferences"))
        ' Cleared so assertions on the change list see only entries made by this test.
        modGeoSyncGo.g_ChangeList.Clear()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Only the directory is restored; the environment variable and globals are reset by the
        ' next test's constructor.
        Directory.SetCurrentDirectory(m_OldDir)
    End Sub

#Region "Helpers"

    ''' <summary>
    ''' An account made as the admin tool makes it (frmManageContainers.butAdd_Click), signed in as
    ''' the logon does; its database (DSN=GsGoCMCloud) is made from odbc/schema.sql.
    ''' </summary>
    Private Shared Function SignIn(ByVal argWebID As String) As GsGoBlobService
        ' A separate admin service creates and fills the account. AuthenticateAzureUser then signs
        ' in as the logon does, and SignIn returns the global service left after that sign-in, not
        ' admin.
        Dim admin As New GsGoBlobService
        Assert.True(admin.ConnecttoAzure())
        Dim id1 As String = Guid.NewGuid.ToString
        Assert.True(admin.AddGoContainer(argWebID, id1))
        Dim ent1 As GoContainerEntity = admin.QueryGoUser(argWebID, id1)
        With ent1
            .GoEmail = argWebID
            .GoPlan = "free"
            .IxtaVikType = "cw"
            .Password = "CHANGE_ME"
            .IsActive = True
            .Storage = 100000000
            .Expires = "1/1/2050"
            .Description = "New Account"
            .UsedStorage = 0
            ' A salt and the PBKDF2 hash of the same password that the sign-in below uses are
            ' stored with the account.
            Dim sp As New SimpleCrypto.PBKDF2
            .Salt = sp.GenerateSalt
            .SecurePassword = sp.Compute("CHANGE_ME", .Salt)
        End With
        Assert.True(admin.UpdateGoContainer(ent1))
        Assert.True(modGeoSyncGo.AuthenticateAzureUser(argWebID, "CHANGE_ME"))
        ' Walks up from the test binary's folder, one directory at a time, until a folder holding
        ' odbc/schema.sql is found. TrimEnd is needed because GetDirectoryName on a path ending in
        ' a separator only strips that separator.
        Dim schema As String = AppDomain.CurrentDomain.BaseDirectory
        Do Until File.Exists(Path.Combine(schema, "odbc", "schema.sql"))
            schema = Path.GetDirectoryName(schema.TrimEnd(Path.DirectorySeparatorChar))
        Loop
        ' Whole lines starting with "--" are dropped before splitting on semicolons, so a
        ' semicolon inside a comment line cannot cut a statement. Blank pieces, such as the one
        ' after the final semicolon, are skipped.
        Dim sql As String = String.Join(vbLf, File.ReadAllLines(Path.Combine(schema, "odbc", "schema.sql")).Where(Function(l) Not l.TrimStart.StartsWith("--")))
        For Each stmt As String In sql.Split(";"c).Where(Function(s) s.Trim <> "")
            Run(stmt)
        Next
        Return modGeoSyncGo.g_Blob
    End Function

    ''' <summary>Runs SQL on the account's database, the values as parameters.</summary>
    Private Shared Sub Run(ByVal argSQL As String, ByVal ParamArray argValues() As Object)
        ' Each call opens its own connection, so statements run one at a time with nothing shared
        ' between calls.
        Using cn As New Odbc.OdbcConnection(modGeoSyncGo.GetConnectionString("DSN=GsGoCMCloud"))
            cn.Open()
            Using cmd As New OdbcCommand(argSQL, cn)
                For Each lValue As Object In argValues
                    ' ODBC binds parameters by position to the "?" markers, so only the order of
                    ' argValues matters. The names p0, p1 and so on come from the count taken
                    ' before each Add and only keep the parameters distinct.
                    cmd.Parameters.AddWithValue("p" & cmd.Parameters.Count, lValue)
                Next
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    Private Shared Function Rows(ByVal argSQL As String) As DataTable
        ' Returns the first table of the data set the module helper fills; "t" is just the table
        ' name handed to it.
        Return modGeoSyncGo.modGetOdbcDataSet("DSN=GsGoCMCloud", argSQL, "t", "").Tables(0)
    End Function

    ''' <summary>A project with one form, as the project and form managers make them; returns the form ID.</summary>
    Private Shared Function AddProject(ByVal blob As GsGoBlobService, ByVal argProjectID As String, ByVal argFormName As String, ByVal argOfficeProcess As String) As String
        Assert.True(blob.AddGoProject(argProjectID))
        ' The project is read back and updated so its description, active flag and owner WebID are
        ' stored. Monitoring rows later read "Hydrants:<form name>" from this description.
        Dim ent As GoProjectEntity = blob.QueryGoProject(argProjectID)
        ent.Description = "Hydrants"
        ent.IsActive = 1
        ent.WebID = blob.GoUser.WebID
        Assert.True(blob.UpdateGoProject(ent))
        Dim formID As String = Guid.NewGuid.ToString
        Dim PItem As New GoPFormEntity(argProjectID, formID)
        PItem.FormName = argFormName
        PItem.FormDefinition = "<form/>"
        ' Most tests pass an empty office process. The tests that let frmAutoODBCUpdate build its
        ' row from the form pass "cfg:<table>|false|false".
        PItem.OfficeProcess = argOfficeProcess
        Assert.True(blob.AddGoPForm(argProjectID, formID))
        Assert.True(blob.UpdateGoPForm(PItem))
        ' Overwritten by every AddProject, so it always points at the project added last; the
        ' search-file test relies on that order. The path uses backslashes, and tests swap them
        ' for forward slashes when touching the files directly.
        modGeoSyncGo.g_RootWebIDPath = modGeoSyncGo.g_RootData & "\GsGo\" & blob.GoUser.GoUID & "\" & argProjectID
        Return formID
    End Function

    ''' <summary>A field report in the cloud, as a device sends it: one "name, value" row per field.</summary>
    Private Shared Sub PutReport(ByVal blob As GsGoBlobService, ByVal argProjectID As String, ByVal argReportID As String, ByVal argFormID As String, ByVal ParamArray argFields() As String)
        ' The report is added, read back and updated so its form ID, link and XML are stored.
        ' LinkID "feature-<report ID>" is what a later change-list entry carries.
        blob.AddGoReport(argProjectID, argReportID)
        Dim xReport As GoReportEntity = blob.QueryGoReport(argProjectID, argReportID)
        xReport.FormID = argFormID
        xReport.LinkID = "feature-" & argReportID
        Dim xml As String = "<report>"
        ' argFields is read as name/value pairs, so it needs an even count; with an odd count the
        ' last i + 1 is out of range. Values go in unescaped, so ("callresolved", "Yes") gives
        ' <field><name>callresolved</name><value>Yes</value></field>.
        For i As Integer = 0 To argFields.Length - 1 Step 2
            xml &= "<field><name>" & argFields(i) & "</name><value>" & argFields(i + 1) & "</value></field>"
        Next
        xReport.ReportXML = xml & "</report>"
        Assert.True(blob.UpdateGoReport(xReport))
    End Sub

    ''' <summary>A project with one service call, and its Calls.gse.xml layer in the project's layer folder.</summary>
    Private Shared Sub AddCallsLayer(ByVal blob As GsGoBlobService, ByVal argProjectID As String)
        AddProject(blob, argProjectID, "ServiceCall", "")
        ' The project's single GsCitizenCall row, id c1 with callresolved "No", is all the layer
        ' will hold.
        Run("INSERT INTO GsCitizenCall (muid_g, xlong, ylat, callresolved) VALUES (?, ?, ?, ?)", "c1", -85.7, 38.2, "No")
        Dim layers As String = modGeoSyncGo.g_RootData & "\GsGo\" & blob.GoUser.GoUID & "\" & argProjectID & "\GeoSearchLayers"
        ' The layer folder must exist before WriteODBCtoXML writes Calls.gse.xml into it.
        Directory.CreateDirectory(layers.Replace("\", "/"))
        modGeoSyncGo.WriteODBCtoXML({"callresolved"}, "DSN=GsGoCMCloud;UID=;PWD=;", "GsCitizenCall", 1, "MUID_G", layers & "\Calls.gse.xml",
                                    {"xlong", "ylat"}, New List(Of String), "", "", "", "", 0)
    End Sub

    Private Shared Function CallsNode(ByVal f As frmAutoPublish) As TreeNode
        ' The tree is three levels deep: root, project, layer. Single fails the test when no layer
        ' node, or more than one, starts with "Calls.gse.xml", so each test using this helper has
        ' exactly one such layer in its account.
        Return (From root As TreeNode In f.TreeView1.Nodes, pj As TreeNode In root.Nodes, n As TreeNode In pj.Nodes
                Where n.Text.StartsWith("Calls.gse.xml") Select n).Single()
    End Function

    ''' <summary>Runs argAction as in the program, where a worker's end comes back on the window's thread.</summary>
    Private Shared Sub OnWindowThread(ByVal argAction As Action)
        ' The old context is kept so it comes back in Finally even when argAction throws. With a
        ' WindowsFormsSynchronizationContext installed, work posted back to the captured context
        ' runs through the message loop that WaitFor pumps.
        Dim oldContext As Threading.SynchronizationContext = Threading.SynchronizationContext.Current
        Threading.SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext)
        Try
            argAction()
        Finally
            Threading.SynchronizationContext.SetSynchronizationContext(oldContext)
        End Try
    End Sub

    ''' <summary>Answers the next modal dialog of type T, once, from a timer inside its loop.</summary>
    Private Shared Sub Answer(Of T As Form)(ByVal argAnswer As Action(Of T))
        ' A WinForms Timer ticks from the message loop, and a modal ShowDialog runs its own loop,
        ' so the tick fires while the dialog is open. For that reason Answer has to be called
        ' before the action that opens the dialog.
        Dim tm As New Timer With {.Interval = 50}
        AddHandler tm.Tick, Sub(s, e)
                                ' Only a visible form of type T counts, so a hidden instance of
                                ' the same type does not take the answer.
                                Dim f As T = Application.OpenForms.OfType(Of T).FirstOrDefault(Function(x) x.Visible)
                                If f Is Nothing Then Exit Sub
                                ' Stopped and disposed before argAnswer runs, so each call answers
                                ' at most one dialog; if none appears, the timer keeps ticking for
                                ' the rest of the test.
                                tm.Stop()
                                tm.Dispose()
                                argAnswer(f)
                            End Sub
        tm.Start()
    End Sub

    ''' <summary>Clicks a button as the user does: its tab is brought to the front first.</summary>
    Private Shared Sub ClickOn(ByVal argButton As Button)
        ' Button.PerformClick does nothing when the button cannot be selected, and a button on a
        ' tab page that is not in front is not visible. Walking all the way up brings every
        ' enclosing TabPage, nested ones included, to the front of its TabControl.
        Dim c As Control = argButton
        Do Until c Is Nothing
            If TypeOf c Is TabPage Then DirectCast(c.Parent, TabControl).SelectedTab = DirectCast(c, TabPage)
            c = c.Parent
        Loop
        argButton.PerformClick()
    End Sub

    Private Shared Sub WaitFor(ByVal argCondition As Func(Of Boolean), Optional ByVal argSeconds As Integer = 30)
        ' Checks the condition every 50 ms, running pending messages with DoEvents so timers,
        ' posted completions and UI updates happen between checks. After argSeconds (30 by
        ' default) the assertion fails with "timed out".
        Dim watch As Stopwatch = Stopwatch.StartNew()
        Do Until argCondition()
            Assert.True(watch.Elapsed.TotalSeconds < argSeconds, "timed out")
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        Loop
    End Sub

#End Region

#Region "Report monitoring"

    <Fact>
    Public Sub StartAll_ImportsTheReport_BacksItUp_AndDeletesItFromTheCloud()
        Dim blob As GsGoBlobService = SignIn("mon@example.org")
        ' The office process names GsCitizenCall, so LoadTable builds this form's process row
        ' without the user choosing a table.
        Dim formID As String = AddProject(blob, "p-1", "ServiceCall", "cfg:GsCitizenCall|false|false")
        PutReport(blob, "p-1", "r-1", formID, "callresolved", "Yes", "latitude", "38.25", "longitude", "-85.75")

        Using f As New frmAutoODBCUpdate
            ' The form's office process gives a row with project, form and the cloud table.
            f.LoadTable()
            f.Show()
            Assert.Equal("Process 1*", f.TableLayoutPanel1.GetControlFromPosition(0, 0).Text)
            Assert.Equal("Hydrants:ServiceCall", f.ListView1.Items(0).SubItems(1).Text)
            ' Button5 starts all processes, and the list shows Running at once.
            ClickOn(f.Button5)
            Assert.Equal("Running", f.ListView1.Items(0).SubItems(2).Text)
            ' The project's report headers in the cloud drop to zero only after the running
            ' process has taken the report, so this waits for the import.
            WaitFor(Function() blob.QueryGoReportHeaders("p-1").Count = 0)
            ' Processes are stopped before the form is disposed.
            f.CloseProcesses()
        End Using

        Dim dt As DataTable = Rows("select * from GsCitizenCall")
        Assert.Equal(1, dt.Rows.Count)
        ' The report ID becomes muid_g, the "longitude" field lands in xlong, and the signed-in
        ' account's WebID is written to webid.
        Assert.Equal("r-1", dt.Rows(0)("muid_g"))
        Assert.Equal("Yes", dt.Rows(0)("callresolved"))
        Assert.Equal(-85.75, CDbl(dt.Rows(0)("xlong")), 6)
        Assert.Equal(blob.GoUser.WebID, dt.Rows(0)("webid"))
        ' The backup is named "<form name>-<report ID>.goreport.xml" under the project's
        ' ReportBackup folder.
        Assert.True(File.Exists(modGeoSyncGo.g_RootData & "\GsGo\" & blob.GoUser.GoUID & "\p-1\ReportBackup\ServiceCall-r-1.goreport.xml"))
    End Sub

    <Fact>
    Public Sub AddODBCReport_InsertsTheRow_ThenUpdatesTheSameRowByMuidG()
        Dim blob As GsGoBlobService = SignIn("upd@example.org")
        Dim formID As String = AddProject(blob, "p-2", "ServiceCall", "")
        PutReport(blob, "p-2", "r-2", formID, "callresolved", "No", "deviceid", "d1")

        Dim p As New clsAutoProcess
        ' StartManualProcess imports the listed report IDs once, with no running process.
        p.StartManualProcess("p-2", formID, "ServiceCall", "DSN=GsGoCMCloud;UID=;PWD=;", "GsCitizenCall", New List(Of String) From {"r-2"})
        Assert.Equal("No", Rows("select * from GsCitizenCall where muid_g = 'r-2'").Rows(0)("callresolved"))
        ' The first import of r-2 inserts a new row and adds nothing to the change list.
        Assert.Empty(modGeoSyncGo.g_ChangeList)

        ' The same report sent again: the row keyed by muid_g is overwritten, not added.
        PutReport(blob, "p-2", "r-2", formID, "callresolved", "Yes", "deviceid", "")
        Assert.True(p.AddODBCReport(blob.QueryGoReport("p-2", "r-2")))
        Dim dt As DataTable = Rows("select * from GsCitizenCall")
        Assert.Equal(1, dt.Rows.Count)
        Assert.Equal("Yes", dt.Rows(0)("callresolved"))
        ' A blank value keeps what the row held.
        Assert.Equal("d1", dt.Rows(0)("deviceid"))
        ' Unlike the insert, the update adds exactly one change entry, carrying the report's
        ' LinkID.
        Assert.Equal("feature-r-2", modGeoSyncGo.g_ChangeList.Single().featureMUID_G)
        ' Once processed, the report is gone from the cloud project.
        Assert.Empty(blob.QueryGoReportHeaders("p-2"))
    End Sub

    <Fact>
    Public Sub HydrantFlowTest_WritesFlowFlowAt20PsiRatingAndWaterLoss()
        Dim blob As GsGoBlobService = SignIn("fh@example.org")
        ' A table made for this test, holding the hydrant inputs and the result columns the flow
        ' calculation fills.
        Run("CREATE TABLE tst23hydrants (GsID INTEGER PRIMARY KEY AUTOINCREMENT, muid_g NVARCHAR(50), created DATETIME, lastupdated DATETIME, flagdelete INT, flagprocess INT, flagactive INT, projectid NVARCHAR(50), webid NVARCHAR(50), xlong FLOAT, ylat FLOAT, fhcoeficient FLOAT, fhdiameter FLOAT, fhflowpressure FLOAT, fhstaticpressure FLOAT, fhresidualpressure FLOAT, fhflowgpm FLOAT, flow20psi FLOAT, fhrating NVARCHAR(50), fhflushtime FLOAT, fhwaterloss FLOAT)")
        Dim formID As String = AddProject(blob, "p-3", "Flow Test", "")
        ' Inputs: coefficient 0.9, diameter 2.5, flow pressure 16, static 80, residual 60, flush
        ' time 15.
        PutReport(blob, "p-3", "r-3", formID, "fhcoeficient", "0.9", "fhdiameter", "2.5", "fhflowpressure", "16",
                  "fhstaticpressure", "80", "fhresidualpressure", "60", "fhflushtime", "15")

        Dim p As New clsAutoProcess
        p.StartManualProcess("p-3", formID, "Flow Test", "DSN=GsGoCMCloud;UID=;PWD=;", "tst23hydrants", New List(Of String) From {"r-3"})

        Dim row As DataRow = Rows("select * from tst23hydrants").Rows(0)
        ' 29.83 × 2.5² × 0.9 × √16, and that × (60 / 20)^0.54, each to one decimal.
        Assert.Equal(671.2, CDbl(row("fhflowgpm")), 6)
        Assert.Equal(1214.8, CDbl(row("flow20psi")), 6)
        Assert.Equal("Green", row("fhrating"))
        ' Water loss is flow times flush time: 671.2 × 15 = 10068.
        Assert.Equal(671.2 * 15, CDbl(row("fhwaterloss")), 6)
    End Sub

    <Fact>
    Public Sub HydrantFlow_KeepsItsDecimal_UnderACommaDecimalCulture()
        Dim oldCulture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        ' Under de-DE the decimal separator is a comma, yet the same inputs must give the same
        ' results as in the flow test.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Try
            Dim h As New clsGoHydrantCalc
            h.Hydrant_Diameter = 2.5
            h.Hydrant_Coef = 0.9
            Assert.Equal(671.2, h.CalculateHydrantFlow_GPM(16), 6)
            Assert.Equal(1214.8, h.CalculateHydrantFlow_20PSI(80, 60, 671.2), 6)
        Finally
            ' The culture is restored in Finally so later tests on this thread keep the runner's
            ' culture.
            Threading.Thread.CurrentThread.CurrentCulture = oldCulture
        End Try
    End Sub

    <Fact>
    Public Sub ProcessesRestrictedToAnotherComputer_AreRefused_AndThisComputerCanBeAllowed()
        Dim blob As GsGoBlobService = SignIn("sec@example.org")
        Dim formID As String = AddProject(blob, "p-4", "ServiceCall", "cfg:GsCitizenCall|false|false")
        ' The saved value has the form "<computer>.<device>", as the final assertion shows. It
        ' names another computer and device, not this one (dev-23), and is stored in the cloud
        ' before the form loads.
        blob.GoUser.Settings = "processsecurity=othercomputer.dev-9|"
        Assert.True(blob.UpdateGoContainer(blob.GoUser))

        Using f As New frmAutoODBCUpdate
            f.LoadTable()
            f.Show()
            ' Auto start is saved, but this computer may not run the processes.
            f.chkASProcess.Checked = True
            ClickOn(f.butSaveAS)
            ' butSaveAS writes the auto start choice to "<GoUID>_Autostart.txt" in Preferences.
            Assert.Equal("True|False", File.ReadAllText(modGeoSyncGo.g_RootData & "\common\Preferences\" & blob.GoUser.GoUID & "_Autostart.txt"))
            f.LoadTable()
            Assert.True(f.chkASProcess.Checked)
            ' The restriction names another computer, so LoadTable unticks Allow processing,
            ' disables Start all and leaves the process stopped, even with auto start on.
            Assert.False(f.chkAllowProcessing.Checked)
            Assert.False(f.Button5.Enabled)
            Assert.Equal("othercomputer.dev-9", f.txtRestrictProcesses.Text)
            Assert.False(DirectCast(f.TableLayoutPanel1.GetControlFromPosition(0, 0).Tag, clsAutoProcess).IsRunning)

            ' Restricted to this computer, the saved auto start starts the process.
            f.txtRestrictProcesses.Text = f.txtThisComputer.Text
            f.chkRestrictProcesses.Checked = True
            ClickOn(f.butSaveSecurity)
            f.LoadTable()
            Assert.True(f.chkAllowProcessing.Checked)
            ' Now that this computer is allowed, the saved auto start starts the process during
            ' LoadTable.
            Assert.True(DirectCast(f.TableLayoutPanel1.GetControlFromPosition(0, 0).Tag, clsAutoProcess).IsRunning)
            f.CloseProcesses()
        End Using
        ' A new service reads the account back from the cloud, showing the setting was stored
        ' there, lowercased.
        Dim blob2 As New GsGoBlobService
        blob2.ConnecttoAzure()
        Assert.Equal("processsecurity=" & (My.Computer.Name & ".dev-23").ToLower & "|", blob2.QueryGoUser("sec@example.org", blob.GoUser.GoUID).Settings)
    End Sub

    <Fact>
    Public Sub SavedProcesses_ComeBackOnReload_AndStartAllStartsThem()
        Dim blob As GsGoBlobService = SignIn("save@example.org")
        AddProject(blob, "p-6", "ServiceCall", "")
        AddProject(blob, "p-7", "Inspection", "")

        Using f As New frmAutoODBCUpdate
            f.LoadTable()
            f.Show()
            ' Two processes added as the user adds them: Add, project, form, then "..." (SetODBC).
            For Each vTable As String In {"GsCitizenCall", "tblEvent_ID"}
                ClickOn(f.Button1)
                ' Button1 has just added the last row. Column 1 is the project combo, so row 0
                ' takes the first project and row 1 the second. Column 2 is the form combo. Column
                ' 3 is the "..." control, whose Tag and Text are set as SetODBC leaves them.
                Dim vRow As Integer = f.TableLayoutPanel1.RowCount - 1
                DirectCast(f.TableLayoutPanel1.GetControlFromPosition(1, vRow), ComboBox).SelectedIndex = vRow
                DirectCast(f.TableLayoutPanel1.GetControlFromPosition(2, vRow), ComboBox).SelectedIndex = 0
                f.TableLayoutPanel1.GetControlFromPosition(3, vRow).Tag = "DSN=GsGoCMCloud;UID=;PWD=;|" & vTable
                f.TableLayoutPanel1.GetControlFromPosition(3, vRow).Text = "GsGoCMCloud|" & vTable
            Next
            ' butSave writes one comma-separated line per row to "<GoUID>_Monitoring.txt".
            ClickOn(f.butSave)
            ' A line of a project that is gone is skipped.
            File.AppendAllText(modGeoSyncGo.g_RootData & "\common\Preferences\" & blob.GoUser.GoUID & "_Monitoring.txt", "p-gone,f-gone,x,GsGoCMCloud|x,False,False" & vbCrLf)

            f.LoadTable()
            ' Only the two saved rows come back, in saved order; the line of the missing project
            ' is dropped.
            Assert.Equal(2, f.TableLayoutPanel1.RowCount)
            Assert.Equal({"Hydrants:ServiceCall", "Hydrants:Inspection"}, f.ListView1.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(1).Text).ToArray())
            Assert.Equal("GsGoCMCloud|tblEvent_ID", f.TableLayoutPanel1.GetControlFromPosition(3, 1).Text)
            ' Both saved processes start.
            ClickOn(f.Button5)
            Assert.Equal({"Running", "Running"}, f.ListView1.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(2).Text).ToArray())
            f.CloseProcesses()
        End Using
    End Sub

#End Region

#Region "Publishing"

    <Fact>
    Public Sub PublishLayer_UploadsTheLayer_AndTheCloudListShowsIt()
        Dim blob As GsGoBlobService = SignIn("pub@example.org")
        AddCallsLayer(blob, "p-5")

        Using f As New frmAutoPublish
            f.LoadTable()
            f.Show()
            Dim node As TreeNode = CallsNode(f)
            f.TreeView1.SelectedNode = node
            ' What the Publish Layer button does for a layer of the first tree, then the cloud
            ' list's Refresh.
            frmAutoPublish.PublishLayer(New List(Of String), New List(Of String) From {"p-5|" & node.Name})
            f.butRefresh.PerformClick()
            ' The cloud list of the project (ListView2) is filled again after the upload.
            Dim cloudList As ListView = f.Controls.Find("ListView2", True).Single()
            Assert.Equal("Calls.gse.xml", cloudList.Items.Cast(Of ListViewItem).Single().Text)
        End Using
        ' The upload is checked in the cloud as well as in the window.
        Assert.Equal("Calls.gse.xml", blob.QueryBlobs("p-5").Single().Name)
    End Sub

    <Fact>
    Public Sub PublishButton_PressedAgainToStop_StaysStopped_WhenTheRunEnds()
        Dim blob As GsGoBlobService = SignIn("pubstop@example.org")
        AddCallsLayer(blob, "p-7")

        OnWindowThread(
            Sub()
                Using f As New frmAutoPublish
                    f.LoadTable()
                    f.Show()
                    Dim node As TreeNode = CallsNode(f)
                    node.Checked = True
                    Dim shown As New List(Of String)
                    ' Records every text the status box takes, so the test can check that nothing
                    ' replaces "Stopped" once the run ends.
                    AddHandler f.txtAutoPublish.TextChanged, Sub() shown.Add(f.txtAutoPublish.Text)
                    ' Publish, then Publish again to stop it before the run has ended.
                    ClickOn(f.Button4)
                    ClickOn(f.Button4)
                    ' The run's end writes its time; no new run was started by it.
                    WaitFor(Function() f.labDateTime.Text <> "...")
                    Assert.Equal({"Running... Publishing", "Stopped"}, shown.ToArray())
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub PublishButton_PressedWithNothingTicked_ThenWithALayerTicked_Publishes()
        Dim blob As GsGoBlobService = SignIn("pubnone@example.org")
        AddCallsLayer(blob, "p-9")
        ' The message box shows over the main window.
        modGeoSyncGo.g_Form2 = New frmDesktop
        Try
            Using f As New frmAutoPublish
                f.LoadTable()
                f.Show()
                ' Publish with nothing ticked: "Selected layer list is empty" is closed.
                Answer(Of GPS2GIS.frmMessage)(Sub(m) m.Close())
                ClickOn(f.Button4)
                ' Then a layer ticked and Publish again.
                Dim node As TreeNode = CallsNode(f)
                node.Checked = True
                ClickOn(f.Button4)
                ' With a layer ticked, the run starts and the status shows at once.
                Assert.Equal("Running... Publishing", f.txtAutoPublish.Text)
                WaitFor(Function() f.labDateTime.Text <> "...")
            End Using
            Assert.Equal("Calls.gse.xml", blob.QueryBlobs("p-9").Single().Name)
        Finally
            ' g_Form2 is a shared global, so it is disposed and cleared even when the test fails.
            modGeoSyncGo.g_Form2.Dispose()
            modGeoSyncGo.g_Form2 = Nothing
        End Try
    End Sub

    <Fact>
    Public Sub StartStop_StoppedWhenTheRunHasPublishedAll_ShowsStopped()
        Dim blob As GsGoBlobService = SignIn("pubauto@example.org")
        AddCallsLayer(blob, "p-8")

        OnWindowThread(
            Sub()
                Using f As New frmAutoPublish
                    f.LoadTable()
                    f.Show()
                    Dim node As TreeNode = CallsNode(f)
                    node.Checked = True
                    ' Start; Stop is pressed once the layer is up, before the window hears the run end.
                    ClickOn(f.butPublish)
                    Dim watch As Stopwatch = Stopwatch.StartNew()
                    ' This loop sleeps without pumping messages, so the window cannot yet handle
                    ' the run's end. It waits up to 30 s for the layer to reach the cloud.
                    Do Until blob.QueryBlobs("p-8").Count > 0 OrElse watch.Elapsed.TotalSeconds > 30
                        Threading.Thread.Sleep(50)
                    Loop
                    ' An extra half second lets the run finish while its completion is still
                    ' queued behind the stopped pump.
                    Threading.Thread.Sleep(500)
                    ClickOn(f.butPublish)
                    ' Pumping now delivers the completion after Stop, and the status must stay
                    ' "Stopped".
                    WaitFor(Function() f.labDateTime.Text <> "...")
                    Assert.Equal("Stopped", f.txtAutoPublish.Text)
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub RunOnce_SearchFileOfAnotherProject_IsBuiltFromItsOwnLayers_AndTheOpenProjectsFileIsKept()
        Dim blob As GsGoBlobService = SignIn("pubsearch@example.org")
        ' A manager's other project: Calls.gse.xml and a search file that indexes it.
        AddCallsLayer(blob, "p-12")
        Dim ds As New DataSet
        ' A Search table of search values with coordinates and a Definition table saying which
        ' layer and field to search. The single definition points at Calls.gse.xml's callresolved
        ' field with type "Call".
        ds.Tables.Add("Search").Columns.AddRange({New DataColumn("SearchValue"), New DataColumn("Description"), New DataColumn("Type"),
                                                  New DataColumn("Latitude", GetType(Double)), New DataColumn("Longitude", GetType(Double))})
        ds.Tables.Add("Definition").Columns.AddRange({New DataColumn("Layer"), New DataColumn("SearchField"), New DataColumn("DescField"), New DataColumn("Type")})
        ds.Tables(1).Rows.Add("Calls.gse.xml", "callresolved", "callresolved||", "Call")
        ' g_RootWebIDPath still points at p-12 here, so the file goes into that project's layer
        ' folder. It is written with its schema so the columns and types read back.
        ds.WriteXml((modGeoSyncGo.g_RootWebIDPath & "\GeoSearchLayers\GeoSyncGO.search.xml").Replace("\", "/"), XmlWriteMode.WriteSchema)
        ' The open project has its own search file.
        AddProject(blob, "p-11", "ServiceCall", "")
        Dim own As String = (modGeoSyncGo.g_RootWebIDPath & "\GeoSearchLayers\GeoSyncGO.search.xml").Replace("\", "/")
        Directory.CreateDirectory(Path.GetDirectoryName(own))
        File.WriteAllText(own, "<own/>")

        OnWindowThread(
            Sub()
                Using f As New frmAutoPublish
                    f.LoadTable()
                    f.Show()
                    ' The node is picked by the project entity in its parent node's Tag, since
                    ' both projects can list a file with this name.
                    Dim node As TreeNode = (From root As TreeNode In f.TreeView1.Nodes, pj As TreeNode In root.Nodes, n As TreeNode In pj.Nodes
                                            Where n.Text = "GeoSyncGO.search.xml" AndAlso CType(pj.Tag, GoProjectEntity).GoProjectID = "p-12" Select n).Single()
                    node.Checked = True
                    ClickOn(f.Button4)
                    WaitFor(Function() f.labDateTime.Text <> "...")
                End Using
            End Sub)

        ' Publishing p-12's search file leaves p-11's file unchanged.
        Assert.Equal("<own/>", File.ReadAllText(own))
        Assert.True(blob.DownloadTo("p-12", "GeoSyncGO.search.xml", Path.Combine(m_Folder, "dl")))
        Dim got As New DataSet
        got.ReadXml(Path.Combine(m_Folder, "dl", "GeoSyncGO.search.xml"), XmlReadMode.ReadSchema)
        ' The uploaded file was rebuilt from p-12's Calls layer. Its one call has callresolved
        ' "No", which appears as search value "NO" with type "CALL".
        Assert.Equal("NO|CALL", String.Join(";", got.Tables(0).Rows.Cast(Of DataRow).Select(Function(r) r("SearchValue") & "|" & r("Type"))))
    End Sub

    <Fact>
    Public Sub PublishLayer_ALayerFileWithOneTable_DoesNotStopTheLayersAfterIt()
        Dim blob As GsGoBlobService = SignIn("pub1@example.org")
        AddProject(blob, "p-6", "ServiceCall", "")
        Run("INSERT INTO GsCitizenCall (muid_g, xlong, ylat, callresolved) VALUES (?, ?, ?, ?)", "c1", -85.7, 38.2, "No")
        Dim layers As String = modGeoSyncGo.g_RootData & "\GsGo\" & blob.GoUser.GoUID & "\p-6\GeoSearchLayers"
        Directory.CreateDirectory(layers.Replace("\", "/"))
        ' A layer file of one table (no settings row), then a database layer.
        Dim plain As New DataSet
        plain.Tables.Add("features").Columns.Add("name", GetType(String))
        plain.Tables(0).Rows.Add("a")
        plain.WriteXml((layers & "\Notes.gse.xml").Replace("\", "/"), XmlWriteMode.WriteSchema)
        modGeoSyncGo.WriteODBCtoXML({"callresolved"}, "DSN=GsGoCMCloud;UID=;PWD=;", "GsCitizenCall", 1, "MUID_G", layers & "\Calls.gse.xml",
                                    {"xlong", "ylat"}, New List(Of String), "", "", "", "", 0)

        ' Both layers go in the first list, Notes first. Only Calls reaches the cloud, so the
        ' one-table file is skipped without ending the loop.
        frmAutoPublish.PublishLayer(New List(Of String) From {"p-6|" & layers & "\Notes.gse.xml", "p-6|" & layers & "\Calls.gse.xml"}, New List(Of String))
        Assert.Equal({"Calls.gse.xml"}, blob.QueryBlobs("p-6").Select(Function(b) b.Name).ToArray())
    End Sub

    <Fact>
    Public Sub PublishLayer_ALayerFileThatIsGone_OrAnUploadThatFails_IsReported()
        Dim blob As GsGoBlobService = SignIn("pubgone@example.org")
        AddCallsLayer(blob, "p-13")
        Dim layer As String = modGeoSyncGo.g_RootWebIDPath & "\GeoSearchLayers\Calls.gse.xml"
        ' The message box shows over the main window.
        modGeoSyncGo.g_Form2 = New frmDesktop
        Try
            Dim shown As String = ""
            Answer(Of GPS2GIS.frmMessage)(Sub(m)
                                              shown = m.label1.Text
                                              m.Close()
                                          End Sub)
            ' Swapping "Calls" for "Gone" gives a path with no file, and the message must name
            ' that file.
            frmAutoPublish.PublishLayer(New List(Of String) From {"p-13|" & layer.Replace("Calls", "Gone")}, New List(Of String))
            Assert.Contains("Gone.gse.xml", shown)
            ' The layer is there, but the account is out of space (as sign-in marks it), so the upload fails.
            shown = ""
            ' Set only on the in-memory account, which is enough for this upload to fail.
            blob.GoUser.IsOutofSpace = True
            Answer(Of GPS2GIS.frmMessage)(Sub(m)
                                              shown = m.label1.Text
                                              m.Close()
                                          End Sub)
            frmAutoPublish.PublishLayer(New List(Of String), New List(Of String) From {"p-13|" & layer})
            Assert.Contains("Calls.gse.xml", shown)
        Finally
            modGeoSyncGo.g_Form2.Dispose()
            modGeoSyncGo.g_Form2 = Nothing
        End Try
    End Sub

    <Fact>
    Public Sub MapTiles_BuiltPublishedListedAndDeleted()
        Dim blob As GsGoBlobService = SignIn("tile@example.org")
        Dim map As String = "Tst23Map" & Guid.NewGuid.ToString("N").Substring(0, 6)
        ' The cache lies under the user's documents folder, outside the test's temp folder. The
        ' random suffix keeps runs apart, and Finally deletes the folder.
        Dim root As String = Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\GeoSync Go\Cache\" & map
        Try
            Dim tiles As New clsCacheTiles
            Dim built As Integer = -1
            ' ProcessComplete hands over the level that was built.
            AddHandler tiles.ProcessComplete, Sub(z) built = z
            ' The area covers 2 × 2 tiles at level 12.
            Dim area As New GMap.NET.RectLatLng(38.3, -85.9, 0.1, 0.1)
            tiles.StartWork(map, GMap.NET.MapProviders.EmptyProvider.Instance, 12, area, False, "")
            WaitFor(Function() built = 12)
            Assert.Null(tiles.GetLastError(False))
            ' Every tile counted for the area was written.
            Assert.Equal(tiles.GetTileCount, tiles.GetWriteCnt)
            Assert.True(File.Exists((root & "\12.grid.csv").Replace("\", "/")))

            Dim done As Boolean = False
            AddHandler tiles.PubProcessComplete, Sub(c) done = True
            ' The public container is created before the tiles are published.
            Assert.True(blob.CreatePubContainer())
            tiles.PublishTiles(root, New List(Of String) From {"12"})
            WaitFor(Function() done)
            ' Tiles are stored under "tile/<map in lower case>/<level>/…", one folder per map.
            Assert.Equal({map.ToLower}, blob.QueryBlobsFoldersPub("tile").ToArray())
            Dim x As String = blob.QueryBlobsFoldersPub("tile/" & map.ToLower & "/12").First()
            Assert.True(blob.QueryBlobsPub("tile/" & map.ToLower & "/12/" & x).Count > 0)
            Assert.True(tiles.CurSize > 0)

            done = False
            ' done is set only when the event's argument is False.
            AddHandler tiles.PubDeleteProcessComplete, Sub(c) done = Not c
            tiles.DeleteTiles(map.ToLower, New List(Of String) From {"12"})
            WaitFor(Function() done)
            ' After deletion the level's folder lists nothing.
            Assert.Empty(blob.QueryBlobsFoldersPub("tile/" & map.ToLower & "/12"))
        Finally
            Directory.Delete(root.Replace("\", "/"), True)
        End Try
    End Sub

    <Fact>
    Public Sub CloudTiles_PropertiesOfALevelShownWithALeadingZero_CountItsTiles()
        Dim blob As GsGoBlobService = SignIn("tileprop@example.org")
        Dim map As String = "Tst23Prop" & Guid.NewGuid.ToString("N").Substring(0, 6)
        Dim root As String = Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\GeoSync Go\Cache\" & map
        ' The working and message boxes show over the main window.
        modGeoSyncGo.g_Form2 = New frmDesktop
        Try
            Dim tiles As New clsCacheTiles
            Dim built As Boolean = False
            AddHandler tiles.ProcessComplete, Sub(z) built = True
            tiles.StartWork(map, GMap.NET.MapProviders.EmptyProvider.Instance, 5, New GMap.NET.RectLatLng(38.3, -85.9, 0.1, 0.1), False, "")
            WaitFor(Function() built)
            Dim done As Boolean = False
            AddHandler tiles.PubProcessComplete, Sub(c) done = True
            Assert.True(blob.CreatePubContainer())
            ' The level is passed as "05", and the cloud list then shows it the same way.
            tiles.PublishTiles(root, New List(Of String) From {"05"})
            WaitFor(Function() done)

            Using f As New frmAutoPublish
                f.LoadTable()
                f.Show()
                ' The cloud map picked, its level 5 listed as "05" and ticked, then Properties.
                f.cboCloudMaps.Items.Add(map.ToLower)
                f.cboCloudMaps.SelectedIndex = 0
                Assert.Equal({"05"}, f.CheckedListBox2.Items.Cast(Of String).ToArray())
                f.CheckedListBox2.SetItemChecked(0, True)
                Dim shown As String = ""
                Answer(Of GPS2GIS.frmMessage)(Sub(m)
                                                  shown = m.label1.Text
                                                  m.Close()
                                              End Sub)
                ClickOn(f.butProperties2)
                ' The message starts with "Count = <tiles written>" and a CRLF, so the leading
                ' zero in the level does not stop the count.
                Assert.StartsWith("Count = " & tiles.GetWriteCnt & vbCrLf, shown)
            End Using
        Finally
            modGeoSyncGo.g_Form2.Dispose()
            modGeoSyncGo.g_Form2 = Nothing
            Directory.Delete(root.Replace("\", "/"), True)
        End Try
    End Sub

    <Fact>
    Public Sub GridWithFilterPolygon_ListsOnlyTheTilesThePolygonTouches()
        Dim map As String = "Tst23Grid" & Guid.NewGuid.ToString("N").Substring(0, 6)
        Dim root As String = Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\GeoSync Go\Cache\" & map
        Try
            ' A small polygon in the north-west corner of an area of several tiles.
            modGeoSyncGo.g_FilterPolygon = New GMap.NET.WindowsForms.GMapPolygon(New List(Of GMap.NET.PointLatLng) From {
                New GMap.NET.PointLatLng(38.299, -85.899), New GMap.NET.PointLatLng(38.299, -85.897), New GMap.NET.PointLatLng(38.297, -85.898)}, "filter")
            ' UseFilterPolygon makes the build test tiles against the shared g_FilterPolygon.
            Dim tiles As New clsCacheTiles With {.UseFilterPolygon = True}
            Dim built As Boolean = False
            AddHandler tiles.ProcessComplete, Sub(z) built = True
            tiles.StartWork(map, GMap.NET.MapProviders.EmptyProvider.Instance, 14, New GMap.NET.RectLatLng(38.3, -85.9, 0.1, 0.1), True, "")
            WaitFor(Function() built)
            Dim lines() As String = File.ReadAllLines((root & "\14.grid.csv").Replace("\", "/"))
            Assert.True(tiles.GetTileCount > 4)
            ' The whole area is counted, but only the one tile under the polygon is written and
            ' listed in the grid file, whose line starts with the level.
            Assert.Equal(1, tiles.GetWriteCnt)
            Assert.Single(lines)
            Assert.StartsWith("14,", lines(0))
        Finally
            ' Reset because the polygon is a shared global that later tests would otherwise see.
            modGeoSyncGo.g_FilterPolygon = Nothing
            Directory.Delete(root.Replace("\", "/"), True)
        End Try
    End Sub

#End Region

#Region "Emergency events"

    <Fact>
    Public Sub EventIDs_NewEventMadeActive_IsSavedToTblEventID()
        SignIn("em@example.org")
        ' The year row 2018 is marked ActiveYR, and event 2018-1 is the active event.
        Run("INSERT INTO tblEvent_ID (Event_ID, Active, ActiveYR, Description) VALUES (?, ?, ?, ?)", "2018", 0, 1, "Year 2018")
        Run("INSERT INTO tblEvent_ID (Event_ID, Active, ActiveYR, Description) VALUES (?, ?, ?, ?)", "2018-1", 1, 0, "Flood")

        Using f As New frmODBCEventID
            f.LoadValues("DSN=GsGoCMCloud")
            f.Show()
            ' Combos show the active event as "<ID>_<description>" beside the active year.
            Assert.Equal("2018-1_Flood", f.cboActiveEvent.Text)
            Assert.Equal("2018", f.cboActiveYear.Text)
            ' The years to pick are the designer's list (2012 to 2018).
            f.cboYear.Text = "2018"
            ClickOn(f.Button1)
            ClickOn(f.Button4)
            ' After Button1 and Button4, an event 2018-2 is offered in the active event list; it
            ' is picked, then Button3 saves.
            f.cboActiveEvent.Text = f.cboActiveEvent.Items.Cast(Of Object).Select(Function(o) o.ToString).Single(Function(s) s.StartsWith("2018-2_"))
            ClickOn(f.Button3)
            ' Cancel stays False when the values are saved.
            Assert.False(f.Cancel)
        End Using

        Dim dt As DataTable = Rows("select Event_ID, Active from tblEvent_ID order by Event_ID")
        Assert.Equal({"2018", "2018-1", "2018-2"}, dt.Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString).ToArray())
        ' Only the new event ends up active; the earlier active event is cleared.
        Assert.Equal({False, False, True}, dt.Rows.Cast(Of DataRow).Select(Function(r) CBool(r(1))).ToArray())
    End Sub

    <Fact>
    Public Sub EventIDs_NewEvent_TakesTheNumberAfterTheLargest_WhateverTheRowOrder()
        SignIn("em2@example.org")
        Run("INSERT INTO tblEvent_ID (Event_ID, Active, ActiveYR, Description) VALUES (?, ?, ?, ?)", "2017", 0, 1, "Year 2017")
        ' The later event is stored first, so the grid lists 2017-3 before 2017-1.
        Run("INSERT INTO tblEvent_ID (Event_ID, Active, ActiveYR, Description) VALUES (?, ?, ?, ?)", "2017-3", 0, 0, "Storm")
        Run("INSERT INTO tblEvent_ID (Event_ID, Active, ActiveYR, Description) VALUES (?, ?, ?, ?)", "2017-1", 1, 0, "Flood")

        Using f As New frmODBCEventID
            f.LoadValues("DSN=GsGoCMCloud")
            f.Show()
            f.cboYear.Text = "2017"
            ClickOn(f.Button1)
            ' The new ID is one past the largest suffix (3 → 4), not one past the last row listed,
            ' which would give 2017-2.
            Assert.Equal({"2017-3", "2017-1", "2017-4"}, f.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(0).Value)).ToArray())
        End Using
    End Sub

#End Region

End Class
