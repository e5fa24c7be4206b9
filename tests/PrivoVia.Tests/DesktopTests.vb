' frmDesktop, the main window: sign-in through LoginForm1, the project list it fills, the
' expiry check, and the pick dialogs the jobs read (frmPickTable, frmGrid). Needs
' 002's <InternalsVisibleTo Include="PrivoVia.Tests" /> (modGeoSyncGo and
' the forms' controls are Friend). Each test keeps its cloud in a new folder (GSGO_CLOUD) and makes
' its account with the admin tool (frmManageContainers' Add, answered in frmIDMaker). The program's
' data folder is the user's, as frmDesktop_Load sets it (Documents\GeoSync Go\Manager).
Imports PrivoVia
Imports PrivoVia.GeoSyncGo

<Collection("PrivoVia globals")>
Public Class DesktopTests
    Implements IDisposable

    Private ReadOnly m_Folder As String
    Private m_Desktop As frmDesktop

    Public Sub New()
        m_Folder = Path.Combine(Path.GetTempPath(), "GsGo14_" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(m_Folder)
        Environment.SetEnvironmentVariable("GSGO_CLOUD", Path.Combine(m_Folder, "Cloud"))
        modGeoSyncGo.g_Blob = Nothing
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If m_Desktop IsNot Nothing Then
            m_Desktop.Close()
            m_Desktop.Dispose()
            ' What the closed window still has queued runs out before the globals are reset.
            For i As Integer = 1 To 50
                Application.DoEvents()
                Threading.Thread.Sleep(10)
            Next
        End If
        modGeoSyncGo.g_Form2 = Nothing
        modGeoSyncGo.g_MapForm = Nothing
        modGeoSyncGo.g_Blob = Nothing
        modGeoSyncGo.g_GoProject = Nothing
        modGeoSyncGo.g_IsManager = False
        ' Sign-in sets the project's server (GeoSyncGoLocalDB), which turns every DSN into LocalDB's.
        modGeoSyncGo.g_ServerName = ""
    End Sub

    ''' <summary>
    ''' Answers the next modal dialog of type T, as a user would: a WinForms timer ticks inside the
    ''' dialog's own message loop and hands the first visible open T to the answer, once.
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

    ''' <summary>Lets the form's message loop run until the condition holds (at most 20 s).</summary>
    Private Shared Sub WaitFor(ByVal argCondition As Func(Of Boolean))
        Dim sw As Diagnostics.Stopwatch = Diagnostics.Stopwatch.StartNew
        While Not argCondition() AndAlso sw.ElapsedMilliseconds < 20000
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub

    ''' <summary>
    ''' The admin tool's Add: frmIDMaker offers a new account ID and takes the WebID; the account
    ''' gets the free plan, type "cw" and the password CHANGE_ME. With argExpired its plan and date
    ''' are then changed so that it ran out yesterday.
    ''' </summary>
    Private Shared Sub AddAccount(ByVal argWebID As String, Optional ByVal argExpired As Boolean = False)
        Dim admin As New frmManageContainers
        admin.Show()
        admin.butRefresh.PerformClick()
        Answer(Of frmIDMaker)(Sub(d)
                                  d.TextBox2.Text = argWebID
                                  d.butOK.PerformClick()
                              End Sub)
        admin.butAdd.PerformClick()
        admin.Close()
        admin.Dispose()
        If argExpired Then
            Dim blob As New GsGoBlobService
            blob.ConnecttoAzure()
            Dim acct As GoContainerEntity = blob.QueryGoUserbyWebID(argWebID, "CHANGE_ME")
            acct.GoPlan = "standard"
            acct.Expires = Date.Now.AddDays(-1)
            Assert.True(blob.UpdateGoContainer(acct))
        End If
    End Sub

    ''' <summary>Starts the main window and waits until the cloud is reached and sign-in is offered.</summary>
    Private Sub StartDesktop()
        m_Desktop = New frmDesktop
        m_Desktop.Show()
        WaitFor(Function() m_Desktop.tlLogon2.Enabled)
        Assert.True(m_Desktop.tlLogon2.Enabled)
    End Sub

    ''' <summary>
    ''' Sign In, LoginForm1 answered with the WebID and password. A new "cw" account has no project
    ''' yet, so sign-in makes its default project and asks for it in frmSetDefaultProject (answered
    ''' with its defaults). Returns whether LoginForm1 showed its sign-in error.
    ''' </summary>
    Private Function SignIn(ByVal argWebID As String, ByVal argPassword As String) As Boolean
        Dim failed As Boolean = False
        Answer(Of LoginForm1)(Sub(d)
                                  d.UsernameTextBox.Text = argWebID
                                  d.PasswordTextBox.Text = argPassword
                                  d.OK.PerformClick()
                                  failed = d.Label1.Visible
                                  If failed Then d.Cancel.PerformClick()
                              End Sub)
        If Not failed Then Answer(Of frmSetDefaultProject)(Sub(d) d.Button1.PerformClick())
        m_Desktop.tlLogon2.PerformClick()
        Return failed
    End Function

    <Fact>
    Public Sub SignIn_RightPassword_FillsTheProjectList()
        AddAccount("desk@example.org")
        StartDesktop()

        Assert.False(SignIn("desk@example.org", "CHANGE_ME"))

        Assert.Equal("desk@example.org", modGeoSyncGo.g_Blob.GoUser.WebID)
        Assert.Equal("Free Account", m_Desktop.lblExpires.Text)
        Assert.True(m_Desktop.SplitContainer1.Enabled)
        Assert.True(m_Desktop.tlSignOut2.Enabled)
        Assert.Equal(1, m_Desktop.cboProjects.Items.Count)
        Assert.StartsWith("Default Project", m_Desktop.cboProjects.Items(0).ToString)
        Assert.Equal(0, m_Desktop.cboProjects.SelectedIndex)
        Assert.NotNull(modGeoSyncGo.g_GoProject)

        ' Sign Out clears the account and offers sign-in again.
        m_Desktop.tlSignOut2.PerformClick()
        Assert.Null(modGeoSyncGo.g_Blob.GoUser)
        Assert.True(m_Desktop.tlLogon2.Enabled)
        Assert.False(m_Desktop.tlSignOut2.Enabled)
    End Sub

    <Fact>
    Public Sub SignIn_WrongPassword_IsRefusedAndNothingOpens()
        AddAccount("desk2@example.org")
        StartDesktop()

        Assert.True(SignIn("desk2@example.org", "change_me"))

        Assert.Null(modGeoSyncGo.g_Blob.GoUser)
        Assert.Equal(0, m_Desktop.cboProjects.Items.Count)
        Assert.False(m_Desktop.tlSignOut2.Enabled)
        Assert.True(m_Desktop.tlLogon2.Enabled)
    End Sub

    <Fact>
    Public Sub SignIn_ExpiredAccount_ShowsTheDateAndLocksTheWorkArea()
        AddAccount("late@example.org", True)
        StartDesktop()

        Assert.False(SignIn("late@example.org", "CHANGE_ME"))

        Assert.True(modGeoSyncGo.g_Blob.GoUser.IsExpired)
        Assert.EndsWith("(-1) Days Left", m_Desktop.lblExpires.Text)
        Assert.False(m_Desktop.SplitContainer1.Enabled)
    End Sub

    <Fact>
    Public Sub ReportMonitoring_SaveWritesTheFile_ToGsGoUploadsIt_AutostartStaysTicked()
        AddAccount("mon@example.org")
        StartDesktop()
        Assert.False(SignIn("mon@example.org", "CHANGE_ME"))
        Dim uid As String = modGeoSyncGo.g_Blob.GoUser.GoUID
        Dim sFile As String = Path.Combine(modGeoSyncGo.g_RootData, "common", "Preferences", uid & "_Monitoring.txt")
        File.Delete(sFile)

        ' Tools > Report Processing: Save, To GsGo, then the auto start box ticked and saved.
        Answer(Of frmAutoODBCUpdate)(Sub(d)
                                         d.TabControl2.SelectedTab = d.TabPage2
                                         d.butSave.PerformClick()
                                         d.Button3.PerformClick()
                                         d.TabControl2.SelectedTab = d.TabPage5
                                         d.chkASProcess.Checked = True
                                         d.butSaveAS.PerformClick()
                                         d.Close()
                                     End Sub)
        m_Desktop.ReportProcessingToolStripMenuItem.PerformClick()

        Assert.True(File.Exists(sFile))
        Assert.True(modGeoSyncGo.g_Blob.DownloadTo("preferences", uid & "_Monitoring.txt", m_Folder))
        ' Reloaded, as the next sign-in does, the box stays ticked.
        modGeoSyncGo.g_FMonitor.LoadTable()
        Assert.True(modGeoSyncGo.g_FMonitor.chkASProcess.Checked)
    End Sub

    <Fact>
    Public Sub Publishing_Hide_EndsTheDialog_AndTheDesktopCanBeUsedAgain()
        AddAccount("hide@example.org")
        StartDesktop()
        Assert.False(SignIn("hide@example.org", "CHANGE_ME"))

        ' Tools > Publishing, then its Hide.
        Answer(Of frmAutoPublish)(Sub(d) d.butHide.PerformClick())
        m_Desktop.PublishingToolStripMenuItem.PerformClick()

        Assert.True(m_Desktop.Enabled)
        Assert.False(modGeoSyncGo.g_FPublish.Visible)
    End Sub

    <Fact>
    Public Sub GetLayers_ADownloadThatFails_IsReported()
        AddAccount("getl@example.org")
        StartDesktop()
        Assert.False(SignIn("getl@example.org", "CHANGE_ME"))
        Dim sLayer As String = modGeoSyncGo.g_RootWebIDPath & "\GeoSearchLayers\Pipes.gse.xml"
        MapDialogsTests.WritePipesLayer(sLayer)
        Assert.True(modGeoSyncGo.g_Blob.UploadTo("gotemplate", sLayer, ""))

        ' Project > Get Layers: the layer ticked, but gone from the cloud before OK is pressed.
        Answer(Of frmGetLayers)(Sub(d)
                                    d.LSV.Items(0).Checked = True
                                    modGeoSyncGo.g_Blob.DeleteBlob("gotemplate", "Pipes.gse.xml")
                                    d.Button2.PerformClick()
                                End Sub)
        Dim shown As String = ""
        Answer(Of GPS2GIS.frmMessage)(Sub(m)
                                          shown = m.label1.Text
                                          m.Close()
                                      End Sub)
        m_Desktop.butGetLayers.PerformClick()

        Assert.Contains("Pipes.gse.xml", shown)
    End Sub

    <Fact>
    Public Sub PrintReport_AFeatureWithoutAMediaFolder_OffersTheReports()
        AddAccount("print@example.org")
        StartDesktop()
        Assert.False(SignIn("print@example.org", "CHANGE_ME"))
        MapDialogsTests.WritePipesLayer(modGeoSyncGo.g_RootWebIDPath & "\GeoSearchLayers\Pipes.gse.xml")
        modGeoSyncGo.g_MapForm.SetActiveGSLayer("Pipes.gse.xml")
        ' A pipe identified on the map, whose media folder (made by the identify) is gone.
        Dim fields As New DataSet
        fields.Tables.Add("results").Columns.Add("Field", GetType(String))
        fields.Tables(0).Columns.Add("Value", GetType(String))
        fields.Tables(0).Rows.Add("name", "P0")
        fields.Tables(0).Rows.Add("muid_g", "pipe-0")
        m_Desktop.FillDisplayGrid(fields, "Pipes.gse.xml", "pipe-0")
        Directory.Delete((modGeoSyncGo.g_RootMediaMapFolder & "\pipe-0").Replace("\", "/"), True)

        ' Print Report: the report list is offered, then cancelled. Under Mono the map picture
        ' cannot be taken (GetWindowDC), so the map export's error box is closed as well.
        Dim offered As Boolean = False
        Answer(Of frmPickTable)(Sub(d)
                                    offered = True
                                    d.Button1.PerformClick()
                                End Sub)
        Dim tm As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler tm.Tick, Sub(s, e) Application.OpenForms.Cast(Of Form).Where(Function(x) x.Visible AndAlso x.GetType.Name = "MessageBoxForm").ToList.ForEach(Sub(x) x.Close())
        tm.Start()
        m_Desktop.butPrintReport.PerformClick()
        tm.Dispose()

        Assert.True(offered)
        m_Desktop.FillDisplayGrid(Nothing, "", "")
    End Sub

    <Fact>
    Public Sub ManageAccount_PrintForm_WritesTheSummary()
        AddAccount("sum@example.org")
        StartDesktop()
        Assert.False(SignIn("sum@example.org", "CHANGE_ME"))
        Dim sFile As String = Path.Combine(modGeoSyncGo.g_RootData, "_Temp", "tmp.rtf")
        File.Delete(sFile)

        ' Tools > Manage Account > Print Form.
        Answer(Of frmProjectInfo)(Sub(d)
                                      d.butPrintForm.PerformClick()
                                      d.Close()
                                  End Sub)
        m_Desktop.ManageAccountToolStripMenuItem.PerformClick()

        Dim rtf As String = File.ReadAllText(sFile)
        Assert.Contains("Account - Project Summary", rtf)
        Assert.Contains("sum@example.org", rtf)
    End Sub

    <Fact>
    Public Sub PickTable_OK_GivesTheChosenEntry_CancelGivesNone()
        ' As the print button fills it (butPrintReport_Click).
        Dim picker As New frmPickTable
        picker.Text = "Pick Feature Report..."
        picker.ListBox1.Items.Add("Generic Report")
        picker.ListBox1.Items.Add("Hydrant.goprint.exe")
        picker.ListBox1.SelectedIndex = 0
        Answer(Of frmPickTable)(Sub(d)
                                    d.ListBox1.SelectedIndex = 1
                                    d.Button2.PerformClick()
                                End Sub)
        picker.ShowDialog()
        Assert.False(picker.Cancel)
        Assert.Equal("Hydrant.goprint.exe", picker.ListBox1.SelectedItem)
        picker.Dispose()

        ' Several columns at once (SelectionMode MultiSimple), then Cancel.
        Dim cols As New frmPickTable
        cols.ListBox1.SelectionMode = SelectionMode.MultiSimple
        cols.ListBox1.Items.AddRange(New Object() {"muid_g", "name", "x", "y"})
        Answer(Of frmPickTable)(Sub(d)
                                    d.ListBox1.SetSelected(1, True)
                                    d.ListBox1.SetSelected(3, True)
                                    d.Button2.PerformClick()
                                End Sub)
        cols.ShowDialog()
        Assert.False(cols.Cancel)
        Assert.Equal({"name", "y"}, cols.ListBox1.SelectedItems.Cast(Of String).ToArray)
        Answer(Of frmPickTable)(Sub(d) d.Button1.PerformClick())
        cols.ShowDialog()
        Assert.True(cols.Cancel)
        cols.Dispose()
    End Sub

    <Fact>
    Public Sub Grid_OK_GivesTheChosenRow_CancelGivesNone()
        ' As frmEditFeature fills it from the edit table and reads CurrentRow.
        Dim t As New DataTable("hydrants")
        t.Columns.Add("muid_g", GetType(String))
        t.Columns.Add("name", GetType(String))
        t.Rows.Add("a-1", "Hydrant 1")
        t.Rows.Add("b-2", "Hydrant 2")
        t.Rows.Add("c-3", "Hydrant 3")
        Dim f As New frmGrid
        f.DataGridView1.DataSource = t
        Answer(Of frmGrid)(Sub(d)
                               d.DataGridView1.CurrentCell = d.DataGridView1.Rows(1).Cells(0)
                               d.Button2.PerformClick()
                           End Sub)
        f.ShowDialog()
        Assert.False(f.Cancel)
        Assert.Equal("Hydrant 2", f.DataGridView1.CurrentRow.Cells("name").Value)

        Answer(Of frmGrid)(Sub(d) d.Button1.PerformClick())
        f.ShowDialog()
        Assert.True(f.Cancel)
        f.Dispose()
    End Sub

End Class
