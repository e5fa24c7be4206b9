' The form builder (frmManageForms), the report form (frmReport), the report manager
' (frmReportManager) and GoXMLHandler's report layers.
' Needs 002's <InternalsVisibleTo Include="PrivoVia.Tests" /> (the forms' controls and
' modGeoSyncGo are Friend), the stubs 002 references and the ODBC environment of tests/run.sh.
' Each test keeps its cloud (GSGO_CLOUD) and its data folders in a new temp folder and makes its
' account as the admin tool does (AddGoContainer, then the password CHANGE_ME).
Imports System.IO
Imports PrivoVia
Imports PrivoVia.GeoSyncGo

<Collection("PrivoVia globals")>
Public Class FormsReportsTests
    Implements IDisposable

    Private ReadOnly m_Folder As String
    Private ReadOnly m_RootData As String = modGeoSyncGo.g_RootData
    Private ReadOnly m_RootWebIDPath As String = modGeoSyncGo.g_RootWebIDPath

    Public Sub New()
        m_Folder = Path.Combine(Path.GetTempPath(), "GsGo21_" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(Path.Combine(m_Folder, "_Temp"))
        Environment.SetEnvironmentVariable("GSGO_CLOUD", Path.Combine(m_Folder, "Cloud"))
        modGeoSyncGo.g_RootData = m_Folder
        modGeoSyncGo.g_RootWebIDPath = Path.Combine(m_Folder, "web")
        modGeoSyncGo.g_IsManager = False
        modGeoSyncGo.g_IsAdminUser = False
        modGeoSyncGo.g_GoProject = Nothing
        modGeoSyncGo.g_Blob = Nothing
        ' ShowWaitCursor and ShowMessageGo work through the main window.
        modGeoSyncGo.g_Form2 = New frmDesktop
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
            f.Close()
        Next
        modGeoSyncGo.g_Form2.Dispose()
        modGeoSyncGo.g_Form2 = Nothing
        modGeoSyncGo.g_Blob = Nothing
        modGeoSyncGo.g_GoProject = Nothing
        modGeoSyncGo.g_IsManager = False
        modGeoSyncGo.g_RootData = m_RootData
        modGeoSyncGo.g_RootWebIDPath = m_RootWebIDPath
    End Sub

    ''' <summary>
    ''' A manager signed in with project p-21 and its form "Hydrant" (form-77), and one report of it
    ''' filled in and saved through frmReport.
    ''' </summary>
    Private Shared Function SaveHydrantReport(ByVal argWebID As String) As GsGoBlobService
        Dim blob As GsGoBlobService = SignInWithProject(argWebID)
        modGeoSyncGo.g_IsManager = True
        Dim pform As New GoPFormEntity("p-21", "form-77")
        pform.FormName = "Hydrant"
        pform.FormDefinition = Definition()
        Assert.True(blob.AddGoPForm("p-21", "form-77"))
        Assert.True(blob.UpdateGoPForm(pform))

        Dim f As New frmReport
        f.GetForms()
        f.Show()
        Assert.True(FillAndSave(f))
        Return blob
    End Function

    ''' <summary>
    ''' An account as the admin tool makes it (frmManageContainers.butAdd_Click), signed in as
    ''' LoginForm1 does; a project "p-21" of it becomes the open project.
    ''' </summary>
    Private Shared Function SignInWithProject(ByVal argWebID As String) As GsGoBlobService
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
            Dim sp As New SimpleCrypto.PBKDF2
            .Salt = sp.GenerateSalt
            .SecurePassword = sp.Compute("CHANGE_ME", .Salt)
        End With
        Assert.True(admin.UpdateGoContainer(ent1))
        Assert.True(modGeoSyncGo.AuthenticateAzureUser(argWebID, "CHANGE_ME"))
        Dim blob As GsGoBlobService = modGeoSyncGo.g_Blob
        Assert.True(blob.AddGoProject("p-21"))
        Dim project As GoProjectEntity = blob.QueryGoProject("p-21")
        project.Description = "Hydrants"
        project.ProjectType = "Private"
        project.IsActive = 1
        project.WebID = blob.GoUser.WebID
        Assert.True(blob.UpdateGoProject(project))
        modGeoSyncGo.g_GoProject = project
        Return blob
    End Function

    ''' <summary>
    ''' A definition as frmManageForms' Update saves it: field, prompt, type, list, key; its header
    ''' rows are left for frmReport to add.
    ''' </summary>
    Private Shared Function Definition() As String
        Dim ds As New DataSet
        Dim dt As DataTable = ds.Tables.Add("formdef")
        For Each c As String In {"field", "prompt", "type", "list", "key"}
            dt.Columns.Add(c, GetType(String))
        Next
        dt.Rows.Add("Group1", "Inspection", "Group", "", "col1")
        dt.Rows.Add("hydrantno", "Hydrant No.", "Text", "", "col2")
        dt.Rows.Add("status", "Status", "List", "yes;Working,no;Broken,", "col3")
        dt.Rows.Add("Group2", "Flow", "Group", "", "col4")
        dt.Rows.Add("psi", "Static PSI", "Text", "", "col5")
        Return ds.GetXml
    End Function

    ''' <summary>Answers the next modal window of type T from inside its own message loop, once.</summary>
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

    Private Shared Function Editor(ByVal argReport As frmReport, ByVal argName As String) As Control
        Return argReport.TableLayoutPanel1.Controls(argName)
    End Function

    ''' <summary>Picks the form, fills both groups as a user would and saves.</summary>
    Private Shared Function FillAndSave(ByVal argReport As frmReport) As Boolean
        argReport.lsvForms.Items(0).Selected = True
        Editor(argReport, "hydrantno").Text = "H-7"
        DirectCast(Editor(argReport, "status"), ComboBox).SelectedIndex = 0
        argReport.TabControl2.SelectedIndex = 2
        Editor(argReport, "psi").Text = "65"
        Return argReport.SaveReport()
    End Function

    <Fact>
    Public Sub FormBuilder_SavesTheDefinitionAndPreviewsItsGroups()
        SignInWithProject("ann@example.org")
        Dim frm As New frmManageForms
        frm.GetForms()
        frm.GetProjects()
        frm.Show()
        frm.butAdd.PerformClick()
        frm.lsvForms.Items(0).Selected = True
        ' The new form starts with the group row Group1; fields as the field dialog adds them.
        frm.DataGridView1.Rows.Add("hydrantno", "Hydrant No.", "Text", "")
        frm.DataGridView1.Rows.Add("Group2", "Flow", "Group", "")
        frm.DataGridView1.Rows.Add("psi", "Static PSI", "Text", "")
        frm.txtName.Text = "Hydrant"
        frm.butUpdate.PerformClick()

        Dim saved As GoFormEntity = modGeoSyncGo.g_Blob.QueryGoForms(modGeoSyncGo.g_Blob.GoUser.WebID).Single()
        Assert.Equal("Hydrant", saved.FormName)
        Dim ds As New DataSet
        ds.ReadXml(New StringReader(saved.FormDefinition))
        Assert.Equal({"Group1", "hydrantno", "Group2", "psi", "reportid"}, ds.Tables(0).Rows.Cast(Of DataRow).Take(5).Select(Function(r) r(0).ToString))

        ' The preview tab borrows frmReport's layout: a tab per group, laid out when chosen.
        frm.TabControl2.SelectedIndex = 1
        Dim tabs As TabControl = frm.panLayout.Controls.OfType(Of Panel).Single().Controls.OfType(Of TabControl).Single()
        Assert.Equal({"Header", "Group1", "Group2"}, tabs.TabPages.Cast(Of TabPage).Select(Function(p) p.Text))
        tabs.SelectedIndex = 2
        Dim layout As TableLayoutPanel = tabs.SelectedTab.Controls.OfType(Of TableLayoutPanel).Single()
        Assert.Equal({"Group2", "psi", ""}, layout.Controls.Cast(Of Control).Select(Function(c) c.Text))
        Assert.IsType(Of TextBox)(layout.Controls(2))
    End Sub

    <Fact>
    Public Sub FormBuilder_AddedYesNoNAField_IsAListWithItsThreeEntries()
        SignInWithProject("ann@example.org")
        Dim frm As New frmManageForms
        frm.GetForms()
        frm.GetProjects()
        frm.Show()
        frm.butAdd.PerformClick()
        frm.lsvForms.Items(0).Selected = True
        ' Add Field: the field dialog answered with the preset list type.
        Answer(Of frmEditField)(Sub(d)
                                    d.txtName.Text = "working"
                                    d.cboType.Text = "List - Yes,No,NA"
                                    d.butOK.PerformClick()
                                End Sub)
        frm.butAddField.PerformClick()

        Dim row As DataGridViewRow = frm.DataGridView1.Rows(frm.DataGridView1.Rows.Count - 1)
        Assert.Equal("working", row.Cells(0).Value)
        Assert.Equal("List", row.Cells(2).Value)
        Assert.Equal("NA;NA,Yes;Yes,No;No", row.Cells(3).Value)
    End Sub

    <Fact>
    Public Sub FormBuilder_AssigningANewFormToTheProject_MarksItInUse()
        SignInWithProject("ann@example.org")
        Dim frm As New frmManageForms
        frm.GetForms()
        frm.GetProjects()
        frm.Show()
        frm.butAdd.PerformClick()
        ' Assign tab: the project picked, the form checked in Add Form(s), then Update.
        frm.TabControl1.SelectedIndex = 1
        frm.ListView2.Items(0).Selected = True
        Answer(Of frmPickDevice)(Sub(d)
                                     d.lsv.Items(0).Checked = True
                                     d.Button2.PerformClick()
                                 End Sub)
        frm.tlAddDevices.PerformClick()
        frm.tlUpdateFormAssignments.PerformClick()

        Dim saved As GoFormEntity = modGeoSyncGo.g_Blob.QueryGoForms(modGeoSyncGo.g_Blob.GoUser.WebID).Single()
        Assert.Equal(CInt(InUseTypes.InUse), saved.InUse)
        Assert.Equal("Yes", frm.lsvForms.Items(0).SubItems(1).Text)
    End Sub

    <Fact>
    Public Sub Report_SavedOffline_StaysUnsentAndReadsBack()
        ' The form as WriteFormstoXML left it in the forms folder at the last download.
        Dim ds As New DataSet
        ds.ReadXml(New StringReader(Definition()))
        ds.Tables.Add("info")
        For Each c As String In {"id", "name", "description"}
            ds.Tables("info").Columns.Add(c, GetType(String))
        Next
        ds.Tables("info").Rows.Add("form-77", "Hydrant", "Hydrant inspection")
        Directory.CreateDirectory(Path.Combine(m_Folder, "web", "Forms"))
        ds.WriteXml(Path.Combine(m_Folder, "web", "Forms", "form-77.goform.xml"), XmlWriteMode.WriteSchema)
        modGeoSyncGo.g_GoProject = New GoProjectEntity("p-21", "uid-21")
        modGeoSyncGo.g_Blob = New GsGoBlobService

        Dim f As New frmReport
        f.GetForms()
        Dim header As New GoReportHeaderEntity
        header.Latitude = "38.25"
        header.Longitude = "-85.76"
        header.LinkID = "MUID-1"
        f.SetReportHeader(header)
        f.Show()
        Assert.Equal("Hydrant", f.lsvForms.Items.Cast(Of ListViewItem).Single().Text)
        Assert.True(FillAndSave(f))
        Assert.Equal({"Header", "Inspection", "Flow"}, f.TabControl2.TabPages.Cast(Of TabPage).Select(Function(p) p.Text))

        ' Not connected: the report waits in insp as <reportid>.goreport.xml.
        Dim saved As String = Directory.GetFiles(Path.Combine(m_Folder, "web", "insp")).Single()
        Assert.False(Directory.Exists(Path.Combine(m_Folder, "web", "insp_sent")))
        Dim f2 As New frmReport
        f2.OpenExistingReport(Nothing, saved, "")
        f2.Show()
        Assert.Equal("H-7", Editor(f2, "hydrantno").Text)
        Assert.Equal("Working", Editor(f2, "status").Text)
        f2.TabControl2.SelectedIndex = 0
        Assert.Equal(Path.GetFileName(saved), Editor(f2, "reportid").Text & ".goreport.xml")
        Assert.Equal("form-77", Editor(f2, "formid").Text)
        Assert.Equal("MUID-1", Editor(f2, "linkid").Text)
        Assert.Equal("p-21", Editor(f2, "projectid").Text)
        Assert.True(IsDate(Editor(f2, "lastupdated").Text))
    End Sub

    <Fact>
    Public Sub Report_SavedOnline_IsSentAndListedByTheReportManager()
        Dim blob As GsGoBlobService = SaveHydrantReport("rae@example.org")
        Assert.Empty(Directory.GetFiles(Path.Combine(m_Folder, "web", "insp")))
        Assert.Single(Directory.GetFiles(Path.Combine(m_Folder, "web", "insp_sent")))
        Assert.Equal("form-77", blob.QueryGoReports("p-21").Single().FormID)

        ' The form is monitored (_Monitoring.txt as frmAutoODBCUpdate saves it), so its section
        ' also offers the SQL update.
        Directory.CreateDirectory(Path.Combine(m_Folder, "common", "Preferences"))
        File.WriteAllText(Path.Combine(m_Folder, "common", "Preferences", blob.GoUser.GoUID & "_Monitoring.txt"),
                          "p-21,form-77," & modGeoSyncGo.Encrypt("DSN=GsGo|hydrants", modGeoSyncGo.g_EncKey) & ",GsGo,False,False" & vbCrLf)
        Dim rm As New frmReportManager
        rm.Show()
        rm.butRefreshSummary.PerformClick()
        Dim grid As DataGridView = rm.TableLayoutPanel1.Controls.OfType(Of DataGridView).Single()
        Dim listed As DataTable = grid.DataSource
        Assert.Equal("H-7", listed.Rows.Cast(Of DataRow).Single()("hydrantno"))
        Dim links As String() = rm.TableLayoutPanel1.Controls.OfType(Of Label).SelectMany(Function(l) l.Controls.OfType(Of LinkLabel)).Select(Function(l) l.Text).ToArray
        Assert.Equal({"Backup and Delete...", "Run SQL Update..."}, links)

        ' Opened from its section the report shows inside the manager; clearing the manager, as
        ' the map does for another feature, closes it.
        rm.TableLayoutPanel1.Controls.OfType(Of Label).First().Controls.OfType(Of Button).Single().PerformClick()
        grid.CurrentCell = grid.Rows(0).Cells(0)
        Dim buttons As Label = rm.TableLayoutPanel1.Controls.OfType(Of Label).First(Function(l) CInt(l.Tag) = 1)
        buttons.Controls.OfType(Of Button).ElementAt(2).PerformClick()
        Assert.Single(rm.SplitContainer2.Panel2.Controls.OfType(Of Panel))
        rm.ClearReport()
        Assert.Empty(rm.SplitContainer2.Panel2.Controls)

        ' A custom range that ends before the report lists nothing.
        rm.cboReportDates.Text = "Custom"
        rm.DT1.Value = Date.Now.AddDays(-10)
        rm.DT2.Value = Date.Now.AddDays(-5)
        rm.butRefreshSummary.PerformClick()
        Assert.Empty(rm.TableLayoutPanel1.Controls.OfType(Of DataGridView))
    End Sub

    <Fact>
    Public Sub ReportManager_OpeningAnotherReportWhileOneIsShown_ShowsTheNewOne()
        SaveHydrantReport("ida@example.org")
        Dim rm As New frmReportManager
        rm.Show()
        rm.butRefreshSummary.PerformClick()
        rm.TableLayoutPanel1.Controls.OfType(Of Label).First().Controls.OfType(Of Button).Single().PerformClick()
        Dim grid As DataGridView = rm.TableLayoutPanel1.Controls.OfType(Of DataGridView).Single()
        grid.CurrentCell = grid.Rows(0).Cells(0)
        Dim open As Button = rm.TableLayoutPanel1.Controls.OfType(Of Label).First(Function(l) CInt(l.Tag) = 1).Controls.OfType(Of Button).ElementAt(2)
        ' The open button shows its error in a message box; it is closed so the case goes on.
        Dim tm As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler tm.Tick, Sub(s, e) Application.OpenForms.Cast(Of Form).Where(Function(x) x.Visible AndAlso x.GetType.Name = "MessageBoxForm").ToList.ForEach(Sub(x) x.Close())
        tm.Start()
        Dim flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        Dim shown As Func(Of Panel) = Function() rm.SplitContainer2.Panel2.Controls.OfType(Of Panel).SingleOrDefault()

        ' While a report is shown, the row's open button and then a double-click on the row open
        ' the report again: each time a new view takes the old one's place.
        open.PerformClick()
        Dim first As Panel = shown()
        GetType(Button).GetMethod("OnClick", flags).Invoke(open, {EventArgs.Empty})
        Dim second As Panel = shown()
        GetType(DataGridView).GetMethod("OnCellMouseDoubleClick", flags).Invoke(grid, {New DataGridViewCellMouseEventArgs(0, 0, 5, 5, New MouseEventArgs(MouseButtons.Left, 2, 5, 5, 0))})
        Dim third As Panel = shown()
        tm.Dispose()
        Assert.NotNull(first)
        Assert.NotNull(second)
        Assert.NotSame(first, second)
        Assert.NotNull(third)
        Assert.NotSame(second, third)
    End Sub

    <Fact>
    Public Sub ExportReports_WritesTheListedReportsAsCsv()
        ' A section's table as the report manager lists it and hands it to the export.
        Dim dt As New DataTable
        For Each c As String In {"LastUpdated", "Name", "hydrantno", "xml"}
            dt.Columns.Add(c, GetType(String))
        Next
        dt.Rows.Add("2026-01-02 10:00:00", "r1", "H-7", "<NewDataSet/>")
        Dim x As New frmExportReports
        x.DT = dt
        x.Show()
        x.RadioButton2.Checked = True
        x.txtOutNmShp.Text = "reports21_" & Guid.NewGuid.ToString("N")
        Answer(Of GPS2GIS.frmMessage)(Sub(m) m.Button2.PerformClick())
        x.butExportShapeFile.PerformClick()

        Dim csv As String = x.txtOutPthShp.Text & "\" & x.txtOutNmShp.Text & ".csv"
        Dim lines As String() = File.ReadAllLines(csv)
        File.Delete(csv)
        Assert.Equal("LastUpdated,Name,hydrantno,xml", lines(0))
        Assert.StartsWith("""2026-01-02 10:00:00"",""r1"",""H-7""", lines(1))
    End Sub

    ''' <summary>A saved report of the form, with a position and a value for psi.</summary>
    Private Function MakeReport(ByVal argID As String, ByVal argLat As String, ByVal argLon As String, ByVal argPsi As String) As DataSet
        Dim f As New frmReport
        Dim ds As DataSet = f.BuildReport(Definition())
        For Each row As DataRow In ds.Tables(0).Rows
            Select Case row(0).ToString
                Case "reportid" : row("value") = argID
                Case "latitude" : row("value") = argLat
                Case "longitude" : row("value") = argLon
                Case "psi" : row("value") = argPsi
            End Select
        Next
        f.Dispose()
        Return ds
    End Function

    <Fact>
    Public Sub ReportLayer_FromCloudReports_OneRowPerReport()
        Dim reports As New List(Of GoReportEntity)
        For Each r As DataSet In {MakeReport("r1", "38.25", "-85.76", "65"), MakeReport("r2", "38.5", "-85.5", "70")}
            Dim gr As New GoReportEntity("p-21", r.Tables(0).Rows.Cast(Of DataRow).First(Function(x) x(0).ToString = "reportid")("value"))
            gr.ReportXML = r.GetXml
            reports.Add(gr)
        Next
        reports.Add(New GoReportEntity("p-21", "r3"))

        Dim layer As DataSet = New GoXMLHandler().BuildGseXMLfromReports2(reports, "Reports - Last 7 days")

        Dim rows As DataRow() = layer.Tables("GsLayer").Rows.Cast(Of DataRow).ToArray
        Assert.Equal({"r1", "r2"}, rows.Select(Function(r) r("muid_g").ToString))
        Assert.Equal({-85.76, -85.5}, rows.Select(Function(r) CDbl(r("x1"))))
        Assert.Equal({38.25, 38.5}, rows.Select(Function(r) CDbl(r("y1"))))
        Assert.Equal({"65", "70"}, rows.Select(Function(r) r("psi").ToString))
        ' Groups are no columns; every row a point.
        Assert.False(layer.Tables("GsLayer").Columns.Contains("Group1"))
        Assert.All(rows, Sub(r) Assert.Equal("point", r("geometrytype")))
        Dim settings As DataRow = layer.Tables("Settings").Rows(0)
        Assert.Equal("Reports - Last 7 days", settings("Description"))
        Assert.Equal({-85.76, 38.25, -85.5, 38.5}, {CDbl(settings("minx")), CDbl(settings("miny")), CDbl(settings("maxx")), CDbl(settings("maxy"))})
    End Sub

    <Fact>
    Public Sub FormDownloaded_IsFoundByItsID()
        Dim blob As GsGoBlobService = SignInWithProject("fay@example.org")
        Assert.True(blob.AddGoForm(blob.GoUser.WebID, "form-77"))
        Dim form As GoFormEntity = blob.QueryGoForm(blob.GoUser.WebID, "form-77")
        form.FormName = "Hydrant"
        form.FormDefinition = Definition()
        Assert.True(blob.UpdateGoForm(form))

        Dim gx As New GoXMLHandler
        gx.WriteAllFormstoXML(blob.GoUser.WebID)
        Dim found As DataSet = gx.FindLocalFormbyID("FORM-77")
        Assert.NotNull(found)
        Assert.Equal("Hydrant", found.Tables("info").Rows(0)("name"))
        Assert.Null(gx.FindLocalFormbyID("form-78"))
    End Sub

    <Fact>
    Public Sub MyReports_JoinSavedAndSentFolders_AMissingFolderAddsNothing()
        Dim insp As String = Path.Combine(m_Folder, "web", "insp")
        Dim sent As String = Path.Combine(m_Folder, "web", "insp_sent")
        Directory.CreateDirectory(insp)
        Directory.CreateDirectory(sent)
        MakeReport("r1", "38.25", "-85.76", "65").WriteXml(Path.Combine(insp, "r1.goreport.xml"), XmlWriteMode.WriteSchema)
        MakeReport("r2", "38.5", "-85.5", "70").WriteXml(Path.Combine(sent, "r2.goreport.xml"), XmlWriteMode.WriteSchema)
        ' A report deleted from the unsent list is kept as .del and is no report any more.
        File.WriteAllText(Path.Combine(insp, "r9.goreport.xml.del"), "<x/>")

        Dim gx As New GoXMLHandler
        Assert.Equal({"r1", "r2"}, gx.BuildGseXMLMyReports(insp, sent).Tables(0).Rows.Cast(Of DataRow).Select(Function(r) r("muid_g").ToString))
        Assert.Equal({"r2"}, gx.BuildGseXMLfromReports(sent, False).Tables(0).Rows.Cast(Of DataRow).Select(Function(r) r("muid_g").ToString))
        Dim none As DataSet = gx.BuildGseXMLfromReports(Path.Combine(m_Folder, "nowhere"), True)
        Assert.Empty(none.Tables(0).Rows)
        Assert.Equal("Saved Reports", none.Tables("Settings").Rows(0)("Description"))
    End Sub

End Class
