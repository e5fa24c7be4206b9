' The admin tool, shared projects, messages, media import, map export/import and the
' layer export. Needs 002's
' <InternalsVisibleTo Include="PrivoVia.Tests" /> (the forms' controls and the globals are Friend),
' the stubs 002 references (StorageClient, SimpleCrypto, VB6Compat) and the collection
' "PrivoVia globals" (Collection.vb). Each test keeps its cloud (GSGO_CLOUD) and files in a new
' folder; paths are absolute, so MONO_IOMAP=all maps the program's backslashes. Dialogs are
' answered as a user would, by a WinForms timer ticking inside the dialog's message loop.
Imports System.Reflection
Imports PrivoVia
Imports PrivoVia.GeoSyncGo

''' <summary>
''' xUnit runs the tests of one collection one after another, which the modGeoSyncGo globals set
''' here and in the other PrivoVia test classes need.
''' </summary>
<Collection("PrivoVia globals")>
Public Class AdminShareMediaTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance for every test, so each test gets its own folder here, and
    ''' Dispose removes it.
    ''' </summary>
    Private ReadOnly m_Folder As String

    Public Sub New()
        m_Folder = Path.Combine(Path.GetTempPath(), "gsgo24_" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(m_Folder)
        ' The variable is process-wide and is set before any sign-in, so every blob service made
        ' during the test works in this test's own Cloud folder.
        Environment.SetEnvironmentVariable("GSGO_CLOUD", Path.Combine(m_Folder, "Cloud"))
        ' The globals are cleared here as well as in Dispose, so a test never starts from another
        ' test's sign-in or project.
        modGeoSyncGo.g_Blob = Nothing
        modGeoSyncGo.g_GoProject = Nothing
        modGeoSyncGo.g_IsManager = False
        ' The shape file tests and the map export build their paths under this Data folder
        ' (Data\_Temp, Data\GsGo).
        modGeoSyncGo.g_RootData = Path.Combine(m_Folder, "Data")
        ' ShowWaitCursor works through the main window.
        modGeoSyncGo.g_Form2 = New frmDesktop
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' ToList copies the open forms first, because each Close takes a form out of
        ' Application.OpenForms while the loop walks it.
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
            f.Close()
        Next
        modGeoSyncGo.g_Form2.Dispose()
        modGeoSyncGo.g_Form2 = Nothing
        modGeoSyncGo.g_Blob = Nothing
        modGeoSyncGo.g_GoProject = Nothing
        modGeoSyncGo.g_IsManager = False
        ' Errors from the delete are swallowed, so a file still held open cannot fail a test that
        ' has already passed.
        Try
            Directory.Delete(m_Folder, True)
        Catch ex As Exception
        End Try
    End Sub

#Region "Helpers"
    ''' <summary>Hands the first visible open form that matches to the answer, once.</summary>
    Private Shared Sub Answer(ByVal argMatch As Func(Of Form, Boolean), ByVal argAnswer As Action(Of Form))
        ' The answer must be queued before the click or ShowDialog that opens the dialog, because
        ' those calls return only once the dialog has closed; a match is found within about 50 ms.
        Dim tm As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler tm.Tick, Sub(s, e)
                                ' The Visible check skips forms that are made but not yet shown,
                                ' or already hidden.
                                Dim f As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.Visible AndAlso argMatch(x))
                                If f Is Nothing Then Exit Sub
                                ' The timer stops and is disposed before the answer runs: an
                                ' answer that opens a message box or clicks OK starts another
                                ' message loop, where this timer would otherwise tick and answer
                                ' again.
                                tm.Stop()
                                tm.Dispose()
                                argAnswer(f)
                            End Sub
        tm.Start()
    End Sub

    Private Shared Sub Answer(Of T As Form)(ByVal argAnswer As Action(Of T))
        ' Matches by type and casts, so the caller's answer can reach the dialog's own controls.
        Answer(Function(f) TypeOf f Is T, Sub(f) argAnswer(DirectCast(f, T)))
    End Sub

    ''' <summary>Runs a form's own (private) event handler, as its control's event does.</summary>
    Private Shared Sub Raise(ByVal argForm As Object, ByVal argHandler As String, ByVal argArgs As EventArgs)
        ' The form itself is passed as sender. If the handler name is wrong, GetMethod returns
        ' Nothing and Invoke throws.
        argForm.GetType.GetMethod(argHandler, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(argForm, {argForm, argArgs})
    End Sub

    ''' <summary>Adds an account through the admin tool (Add, frmIDMaker) and returns its GoUID.</summary>
    Private Shared Function AddAccount(ByVal argAdmin As frmManageContainers, ByVal argWebID As String) As String
        Dim id1 As String = ""
        ' The generated ID is read from TextBox1 inside the dialog; butAdd's click returns only
        ' after OK closes it, so id1 is set by the time it is returned.
        Answer(Of frmIDMaker)(Sub(f)
                                  id1 = f.TextBox1.Text
                                  f.TextBox2.Text = argWebID
                                  f.butOK.PerformClick()
                              End Sub)
        argAdmin.butAdd.PerformClick()
        Return id1
    End Function

    ''' <summary>Signs in as LoginForm1 does and opens the account's first project.</summary>
    Private Function SignInWithProject(ByVal argWebID As String, ByVal argProjectID As String) As GsGoBlobService
        Using admin As New frmManageContainers
            admin.Show()
            admin.butRefresh.PerformClick()
            ' The admin form is needed only to make the account and is disposed when the Using
            ' ends.
            AddAccount(admin, argWebID)
        End Using
        Assert.True(modGeoSyncGo.AuthenticateAzureUser(argWebID, "CHANGE_ME"))
        Assert.True(modGeoSyncGo.g_Blob.AddGoProject(argProjectID))
        ' The project is read back, given the description that the message tree shows and a
        ' private type, then written again; g_GoProject then holds it for the forms each test
        ' opens.
        modGeoSyncGo.g_GoProject = modGeoSyncGo.g_Blob.QueryGoProject(argProjectID)
        modGeoSyncGo.g_GoProject.Description = "Default Project"
        modGeoSyncGo.g_GoProject.ProjectType = "Private"
        modGeoSyncGo.g_GoProject.IsActive = 1
        Assert.True(modGeoSyncGo.g_Blob.UpdateGoProject(modGeoSyncGo.g_GoProject))
        Return modGeoSyncGo.g_Blob
    End Function

    Private Shared Function Files(ByVal argRoot As String) As String()
        ' Each file becomes its path below the root, "=", and its text, sorted; trees under
        ' different roots then compare equal only when their relative paths and contents agree.
        Return Directory.GetFiles(argRoot, "*", SearchOption.AllDirectories).Select(
            Function(f) f.Substring(argRoot.Length) & "=" & File.ReadAllText(f)).OrderBy(Function(s) s).ToArray()
    End Function
#End Region

#Region "Admin tool"
    <Fact>
    Public Sub AdminTool_AddedAccount_IsFoundByQueryGoUser_AndCancelAddsNone()
        Using admin As New frmManageContainers
            admin.Show()
            admin.butRefresh.PerformClick()
            ' Closed with Cancel, the ID maker leaves no values, and nothing is added.
            Answer(Of frmIDMaker)(Sub(f)
                                      f.TextBox2.Text = "zed@example.org"
                                      f.butCancel.PerformClick()
                                  End Sub)
            admin.butAdd.PerformClick()
            Dim id1 As String = AddAccount(admin, "ann@example.org")

            ' A fresh blob service, connected on its own, reads back what the admin tool stored.
            Dim blob As New GsGoBlobService
            blob.ConnecttoAzure()
            ' Exactly one user exists: the cancelled dialog stored nothing.
            Assert.Single(blob.QueryGoUsers("", False))
            Dim ent As GoContainerEntity = blob.QueryGoUser("ann@example.org", id1)
            Assert.NotNull(ent)
            Assert.Equal("ann@example.org", ent.GoEmail)
            Assert.Equal("free", ent.GoPlan)
            Assert.Equal(New Date(2050, 1, 1), ent.Expires.Date)
            ' SecurePassword equals PBKDF2 of CHANGE_ME with the stored salt, so a new account's
            ' password is CHANGE_ME, the one SignInWithProject signs in with.
            Assert.Equal(New SimpleCrypto.PBKDF2().Compute("CHANGE_ME", ent.Salt), ent.SecurePassword)
            Assert.False(blob.HasAccountExpired("ann@example.org", "CHANGE_ME"))
            ' The grid has the new row.
            Assert.Equal("ann@example.org", admin.gridContainers.Rows(0).Cells("webid").Value)
        End Using
    End Sub

    <Fact>
    Public Sub AdminTool_EditedAccount_KeepsFieldsAndTheNewPassword()
        Using admin As New frmManageContainers
            admin.Show()
            admin.butRefresh.PerformClick()
            Dim id1 As String = AddAccount(admin, "ann@example.org")
            admin.butRefresh.PerformClick()

            ' Passwords that differ keep the dialog open (after a message); Cancel then stores nothing.
            Dim stayedOpen As Boolean = False
            Answer(Of frmEditContainer)(Sub(f)
                                            f.txtLastname.Text = "Ames"
                                            f.txtPWD1.Text = "s3cret"
                                            f.txtPWD2.Text = "s3cr3t"
                                            ' Queued inside the dialog's answer, before its OK,
                                            ' for the message box that the mismatch shows; once
                                            ' that box closes, f.Visible tells whether OK left the
                                            ' dialog open.
                                            Answer(Function(m) m.GetType.Name = "MessageBoxForm", Sub(m) m.Close())
                                            f.butOK.PerformClick()
                                            stayedOpen = f.Visible
                                            f.butCancel.PerformClick()
                                        End Sub)
            ' Column 0 and row 0 hold the grid's only account; the private handler runs directly,
            ' with no mouse double-click.
            Raise(admin, "gridContainers_CellDoubleClick", New DataGridViewCellEventArgs(0, 0))
            Assert.True(stayedOpen)
            Dim blob As New GsGoBlobService
            blob.ConnecttoAzure()
            ' The cancelled edit left LastName at the empty value a new account has.
            Assert.Equal("", blob.QueryGoUser("ann@example.org", id1).LastName)

            ' Second pass: the passwords match, so OK stores the last name and the new password.
            Answer(Of frmEditContainer)(Sub(f)
                                            f.txtLastname.Text = "Ames"
                                            f.txtPWD1.Text = "s3cret"
                                            f.txtPWD2.Text = "s3cret"
                                            f.butOK.PerformClick()
                                        End Sub)
            Raise(admin, "gridContainers_CellDoubleClick", New DataGridViewCellEventArgs(0, 0))

            Dim ent As GoContainerEntity = blob.QueryGoUser("ann@example.org", id1)
            Assert.Equal("Ames", ent.LastName)
            ' The dialog answer never touches ViewLimit, so this checks a field that the edit must
            ' carry through unchanged.
            Assert.Equal(250, ent.ViewLimit)
            ' The stored password and its hash agree, so the admin tool's rehash keeps it.
            Assert.Equal("s3cret", ent.Password)
            Assert.NotNull(blob.QueryGoUserbyWebID("ann@example.org", "s3cret"))
            ' The old password no longer finds the account; the new one does.
            Assert.Null(blob.QueryGoUserbyWebID("ann@example.org", "CHANGE_ME"))
        End Using
    End Sub
#End Region

#Region "Shared projects"
    <Fact>
    Public Sub SharedProject_ShareIsListedForTheOtherWebID_AndRevoked()
        Dim blob As GsGoBlobService = SignInWithProject("ann@example.org", "p-2401")
        Using frm As New frmProjectShares
            frm.Show()
            ' The project made through frmAddPublicMap is listed under the description typed here.
            Answer(Of frmAddPublicMap)(Sub(f)
                                           f.txtDescription.Text = "Hydrant Survey"
                                           f.Button2.PerformClick()
                                       End Sub)
            frm.butAddProject.PerformClick()
            ' Only the shared project is listed, not the private one.
            Dim item As ListViewItem = Assert.Single(frm.ListView1.Items.Cast(Of ListViewItem))
            Assert.Equal("Hydrant Survey", item.Text)
            item.Selected = True
            ' Pending messages are processed so the form takes in the selection before the share
            ' buttons act on it.
            Application.DoEvents()
            ' The project's ID is in the second column; shares are looked up by it.
            Dim projectID As String = item.SubItems(1).Text

            ' Cancel shares nothing.
            Answer(Of frmSharedWith)(Sub(f) f.butCancel.PerformClick())
            frm.butAddShare.PerformClick()
            Answer(Of frmSharedWith)(Sub(f)
                                         f.TextBox1.Text = "bob@example.org"
                                         f.butOK.PerformClick()
                                     End Sub)
            ' Only this second dialog, answered with OK, stores a share, so the query below finds
            ' just one.
            frm.butAddShare.PerformClick()

            ' The share records the typed address as Email and the signed-in account as WebID.
            Dim share As GoProjectShare = Assert.Single(blob.QueryGoShares(projectID))
            Assert.Equal("bob@example.org", share.Email)
            Assert.Equal("ann@example.org", share.WebID)
            ' A new share starts as pending, the state in which revoking it deletes it outright.
            Assert.Equal(CInt(GoProjectShare.eShareStatus.kPending), share.ShareStatus)
            Assert.Equal("bob@example.org", Assert.Single(frm.ListView2.Items.Cast(Of ListViewItem)).Text)

            ' Revoking the pending share (no linked project yet) deletes it.
            frm.ListView2.Items(0).Selected = True
            ' As above, the selection must reach the form before butDeleteShare reads it.
            Application.DoEvents()
            frm.butDeleteShare.PerformClick()
            Assert.Empty(blob.QueryGoShares(projectID))
            Assert.Empty(frm.ListView2.Items)
        End Using
    End Sub
#End Region

#Region "Messages"
    <Fact>
    Public Sub GeoMessage_PostedIsReadBackByTheManager()
        Dim blob As GsGoBlobService = SignInWithProject("ann@example.org", "p-2402")
        ' The stored post's senderid is checked against this device ID through the manager's tree.
        modGeoSyncGo.g_DeviceID = "1234-567-890123"
        Dim post As New GoPostEntity(modGeoSyncGo.g_GoProject.GoProjectID, Guid.NewGuid.ToString)
        post.MsgType = "geo"
        post.SenderID = modGeoSyncGo.g_DeviceID
        post.GoUID = blob.GoUID
        post.Latitude = "37.8"
        post.Longitude = "-100.6"
        Using frm As New frmPostMessage
            frm.NewPost = post
            ' Queued before ShowDialog, which blocks; Button2 must be what stores the post, since
            ' the manager reads it back below.
            Answer(Of frmPostMessage)(Sub(f)
                                          f.TextBox8.Text = "Hydrant 12"
                                          f.TextBox2.Text = "Check the valve."
                                          f.Button2.PerformClick()
                                      End Sub)
            frm.ShowDialog()
        End Using

        modGeoSyncGo.g_IsManager = True
        Using viewer As New frmViewMessages
            ' LoadPosts runs first and FillTreePost then builds one node per project, named by its
            ' description, with a child per post whose Tag is the post's DataRow.
            viewer.LoadPosts()
            viewer.FillTreePost()
            Dim projectNode As TreeNode = Assert.Single(viewer.TreeView1.Nodes.Cast(Of TreeNode))
            Assert.Equal("Default Project", projectNode.Text)
            Dim row As DataRow = DirectCast(Assert.Single(projectNode.Nodes.Cast(Of TreeNode)).Tag, DataRow)
            Assert.Equal("Check the valve.", row("message"))
            Assert.Equal("1234-567-890123", row("senderid"))
            Assert.Equal("geo", row("msgtype"))
        End Using
        ' A manager reads the posts without taking them from the cloud.
        Assert.Single(blob.QueryGoPosts(blob.GoUID))
    End Sub

    <Fact>
    Public Sub GeoMessage_DevicePicker_ListsTheAccountsDevicesAndKeepsTheSender()
        Dim blob As GsGoBlobService = SignInWithProject("eve@example.org", "p-5301")
        ' The device is linked to the signed-in WebID, so the picker has it to list.
        Assert.True(blob.AddGoDevice2(blob.GoUser.WebID, "dev-5301"))
        Dim listed() As String = Nothing
        Using frm As New frmPostMessage
            frm.NewPost = New GoPostEntity(modGeoSyncGo.g_GoProject.GoProjectID, Guid.NewGuid.ToString) With {.MsgType = "geo", .SenderID = "dev-5301"}
            frm.Show()
            Answer(Of frmPickDevice)(Sub(f)
                                         ' Only checked items are taken, so the sender's device
                                         ' must already be ticked when the picker opens.
                                         listed = f.lsv.CheckedItems.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray()
                                         f.Button2.PerformClick()
                                     End Sub)
            ' The picker's button (Button3) is hidden in the designer; its handler runs as its click would.
            Raise(frm, "Button3_Click", EventArgs.Empty)
            Assert.Equal({"dev-5301"}, listed)
            ' TextBox1 still holds dev-5301 after the picker's Button2.
            Assert.Equal("dev-5301", frm.TextBox1.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Posts_OneOfARemovedProject_TheFieldLosesNoPost()
        ' The device is still linked to p-4502, whose project is gone: its post cannot be stored.
        Dim blob As GsGoBlobService = SignInWithProject("cy@example.org", "p-4501")
        modGeoSyncGo.g_DeviceID = "dev-4501"
        ' p-4501 exists from the sign-in, but p-4502 was never added as a project, so the device
        ' is also linked to one that does not exist.
        For Each project As String In {"p-4501", "p-4502"}
            Assert.True(blob.AddGoDevice("dev-4501", project))
            modGeoSyncGo.PostMessage(New GoPostEntity(project, Guid.NewGuid.ToString) With {.GoUID = blob.GoUID, .SenderID = "office", .Message = "To " & project})
        Next
        Using viewer As New frmViewMessages
            ' g_IsManager is still False from the constructor, so the posts are read as a device
            ' reads them.
            viewer.LoadPosts()
        End Using
        ' Nothing was written to Messages.go.xml, so both posts stay in the cloud.
        Assert.Equal(2, blob.QueryGoPosts("dev-4501").Count)
    End Sub

    <Fact>
    Public Sub Posts_EmptyInbox_IsAnEmptyTreeWithoutError()
        SignInWithProject("dee@example.org", "p-4503")
        modGeoSyncGo.g_IsManager = True
        modGeoSyncGo.g_Form = Nothing   ' no Form1: an error message (g_Form.ShowMessage2) would throw
        Using viewer As New frmViewMessages
            viewer.LoadPosts()
            viewer.FillTreePost()
            ' No posts gives no nodes at all, not even a project node.
            Assert.Empty(viewer.TreeView1.Nodes)
        End Using
    End Sub

    <Fact>
    Public Sub GeoMessage_DayFirstCulture_ThisMonthIsTheWholeMonth()
        ' A machine that writes dates day first (en-GB) opens the date range and picks This Month.
        Dim oldCulture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        ' Under this culture, dates written and parsed as text put the day before the month.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-GB")
        Try
            Using frm As New frmGeoMessage
                frm.Show()
                Dim today As Date = Date.Today
                ' Setting SelectedItem raises the combo's change handler, which fills both date
                ' pickers.
                frm.ComboBox1.SelectedItem = "This Month"
                Assert.Equal(New Date(today.Year, today.Month, 1), frm.dtFrom.Value.Date)
                ' The last day comes from DaysInMonth, for example 29 for February of a leap year
                ' and 30 for April, so the range covers the whole month.
                Assert.Equal(New Date(today.Year, today.Month, Date.DaysInMonth(today.Year, today.Month)), frm.dtTo.Value.Date)
            End Using
        Finally
            ' The culture is restored even when an assert fails, so later tests do not see en-GB.
            Threading.Thread.CurrentThread.CurrentCulture = oldCulture
        End Try
    End Sub
#End Region

#Region "Media, map files, layer export"
    <Fact>
    Public Sub ImportMedia_CopiesNewFieldMediaOnly()
        Dim field As String = Path.Combine(m_Folder, "Field")
        Dim master As String = Path.Combine(m_Folder, "Master")
        Directory.CreateDirectory(Path.Combine(field, "p-2403", "media", "m1"))
        Directory.CreateDirectory(Path.Combine(field, "p-2403", "media", "m2"))
        ' m1 is in both trees with different contents and m2 is only in the field tree, so one run
        ' shows both a copy and a skip.
        Directory.CreateDirectory(Path.Combine(master, "m1"))
        File.WriteAllText(Path.Combine(field, "p-2403", "media", "m1", "a.jpg"), "field a")
        File.WriteAllText(Path.Combine(field, "p-2403", "media", "m2", "b.png"), "field b")
        File.WriteAllText(Path.Combine(master, "m1", "a.jpg"), "master a")

        modGeoSyncGo.g_GoProject = New GoProjectEntity("p-2403", "u-2403")
        Using frm As New frmImportMedia
            frm.Show()
            frm.txtFieldSource.Text = field
            frm.txtMasterPath.Text = master
            ' The import finishes after the click returns; the loop processes messages until
            ' Button1 is enabled again, for at most ten seconds, and the assert then tells a
            ' finished run from a timeout.
            frm.Button1.PerformClick()
            Dim started As Date = Date.Now
            Do Until frm.Button1.Enabled OrElse Date.Now > started.AddSeconds(10)
                Application.DoEvents()
                Threading.Thread.Sleep(10)
            Loop
            Assert.True(frm.Button1.Enabled)
            Assert.False(frm.ProgressBar1.Visible)
        End Using

        ' The field's m2 file is copied, the master's own a.jpg is kept, and the field copy stays
        ' where it was.
        Assert.Equal("field b", File.ReadAllText(Path.Combine(master, "m2", "b.png")))
        Assert.Equal("master a", File.ReadAllText(Path.Combine(master, "m1", "a.jpg")))
        Assert.True(File.Exists(Path.Combine(field, "p-2403", "media", "m2", "b.png")))
    End Sub

    <Fact>
    Public Sub MS4UploadOperations_AManagersCopyReachesTheProjectsAFolder()
        SignInWithProject("ms4@example.org", "p-2405")
        modGeoSyncGo.g_GoProject.WebID = "ms4@example.org"
        modGeoSyncGo.g_IsManager = True
        modGeoSyncGo.g_DeviceID = "dev-2405"
        ' Without ASIST here the database path can't be checked; taken as right.
        modGeoSyncGo.g_MS4 = New clsMS4 With {.ValidPCPath = True}
        Dim mdb As String = Path.Combine(m_Folder, "Operations.mdb")
        File.WriteAllText(mdb, "operations")
        Try
            Using frm As New frmMS4Manager
                frm.Show()
                frm.txtOperationsMdb.Text = mdb
                Raise(frm, "butUploadOperations_Click", EventArgs.Empty)
            End Using
            ' The blob is named by g_DeviceID, a hyphen and the file name, and is listed under the
            ' project ID followed by /a.
            Assert.Contains(modGeoSyncGo.g_Blob.QueryBlobs("p-2405/a"), Function(b) b.Name = "dev-2405-Operations.mdb")
        Finally
            ' The device ID and MS4 settings return to their empty state for the tests that
            ' follow.
            modGeoSyncGo.g_DeviceID = ""
            modGeoSyncGo.g_MS4 = New clsMS4
        End Try
    End Sub

    <Fact>
    Public Sub MS4Manager_DayFirstCulture_ThisMonthIsTheWholeMonth()
        Dim oldCulture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-GB")
        modGeoSyncGo.g_GoProject = New GoProjectEntity("p-2406", "u-2406")
        modGeoSyncGo.g_MS4 = New clsMS4 With {.ValidPCPath = True}
        Try
            Using frm As New frmMS4Manager
                frm.Show()
                Dim today As Date = Date.Today
                ' Items are matched as exact strings: this form's entry is "This month", while
                ' frmGeoMessage's is "This Month".
                frm.cboReportDates.SelectedItem = "This month"
                Assert.Equal(New Date(today.Year, today.Month, 1), frm.DT1.Value.Date)
                Assert.Equal(New Date(today.Year, today.Month, Date.DaysInMonth(today.Year, today.Month)), frm.DT2.Value.Date)
            End Using
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = oldCulture
            modGeoSyncGo.g_MS4 = New clsMS4
        End Try
    End Sub

    <Fact>
    Public Sub MS4Manager_LastMonth_TakesInTheReportsOfItsLastDay()
        Dim blob As GsGoBlobService = SignInWithProject("fay@example.org", "p-5302")
        modGeoSyncGo.g_MS4 = New clsMS4 With {.ValidPCPath = True}
        ' A report sent at 14:00 on the last day of last month.
        Dim sent As Date = New Date(Date.Today.Year, Date.Today.Month, 1).AddHours(-10)
        ' The report is added empty, read back, given its XML and written again; its formid value
        ' f-5302 ties it to the form entity passed to GetSavedReports.
        Assert.True(blob.AddGoReport("p-5302", "r-5302"))
        Dim report As GoReportEntity = blob.QueryGoReport("p-5302", "r-5302")
        ' One row a field: name, prompt, type, value.
        report.ReportXML = "<report><field><name>formid</name><prompt>Form</prompt><type>text</type><value>f-5302</value></field>" &
            "<field><name>lastupdated</name><prompt>Sent</prompt><type>date</type><value>" & sent.ToString & "</value></field></report>"
        Assert.True(blob.UpdateGoReport(report))
        Try
            Using frm As New frmMS4Manager
                frm.Show()
                frm.cboReportDates.SelectedItem = "Last month"
                ' GetSavedReports is private and runs by reflection, with the same project and
                ' form IDs that the report carries.
                Dim ds As DataSet = DirectCast(frm.GetType.GetMethod("GetSavedReports", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm, {New GoPFormEntity("p-5302", "f-5302")}), DataSet)
                Assert.Equal("r-5302", Assert.Single(ds.Tables(0).Rows.Cast(Of DataRow))("Name"))
            End Using
        Finally
            modGeoSyncGo.g_MS4 = New clsMS4
        End Try
    End Sub

    <Fact>
    Public Sub ImportFromShare_FillsALocalMediaFolderThatDoesNotExistYet()
        Dim share As String = Path.Combine(m_Folder, "Share")
        ' The share folder name adds the MUIDG in brackets, while the local copy goes into a
        ' folder named by the MUIDG alone under g_RootMediaMapFolder.
        Directory.CreateDirectory(Path.Combine(share, "Hydrant[m-25]"))
        File.WriteAllText(Path.Combine(share, "Hydrant[m-25]", "h.jpg"), "shared h")
        modGeoSyncGo.g_RootMediaMapFolder = Path.Combine(m_Folder, "LM")
        Dim n As New ShareFolder With {.Name = "Hydrant[m-25]", .MUIDG = "m-25"}

        Dim sync As New SyncShareList
        ' LM does not exist yet, so ImportFromShare must create it and the m-25 folder inside it.
        sync.ImportFromShare(New List(Of String) From {"m-25"}, New List(Of ShareFolder) From {n}, share)

        Assert.Equal("shared h", File.ReadAllText(Path.Combine(m_Folder, "LM", "m-25", "h.jpg")))
    End Sub

    <Fact>
    Public Sub MapFiles_ExportedThenImportedElsewhere_AreTheSame()
        modGeoSyncGo.g_GoProject = New GoProjectEntity("p-2404", "u-2404")
        ' The map files live under g_RootData, then GsGo, then the project's second ID, u-2404.
        Dim local As String = Path.Combine(m_Folder, "Data", "GsGo", "u-2404")
        Directory.CreateDirectory(Path.Combine(local, "p-2404", "GeoSearchLayers", "sub"))
        Directory.CreateDirectory(Path.Combine(local, "p-2404", "SQLLayers"))
        Directory.CreateDirectory(Path.Combine(local, "GISDatabases"))
        File.WriteAllText(Path.Combine(local, "p-2404", "GeoSearchLayers", "Hydrants.gse.xml"), "<hydrants/>")
        File.WriteAllText(Path.Combine(local, "p-2404", "GeoSearchLayers", "sub", "index.txt"), "idx")
        File.WriteAllText(Path.Combine(local, "p-2404", "SQLLayers", "baselayers.lyr.ini"), "[BASELAYER1]")
        File.WriteAllText(Path.Combine(local, "GISDatabases", "u-gis.mdf"), "mdf")
        File.WriteAllText(Path.Combine(local, "GISDatabases", "u-gis_log.ldf"), "ldf")
        ' other.mdf is never ticked, so it must not travel.
        File.WriteAllText(Path.Combine(local, "GISDatabases", "other.mdf"), "not picked")
        ' The export folder is a saved user setting; Finally restores its old value.
        Dim saved As String = GetSetting("GeoSyncGo", "ExportImportMap", "ExportFolder", "")
        Try
            Dim base As String = Path.Combine(m_Folder, "Base")
            SaveSetting("GeoSyncGo", "ExportImportMap", "ExportFolder", base)
            Using frm As New frmExportImportMap
                frm.Show()
                frm.SetType(True)
                ' Only u-gis.mdf is ticked; its u-gis_log.ldf must go with it, because the
                ' imported tree is compared with a source that holds both.
                frm.CheckedListBox1.SetItemChecked(frm.CheckedListBox1.Items.IndexOf("u-gis.mdf"), True)
                frm.butRun.PerformClick()
                Assert.Equal(100, frm.ProgressBar1.Value)
            End Using

            ' Imported on another computer: another data folder.
            modGeoSyncGo.g_RootData = Path.Combine(m_Folder, "Data2")
            Using frm As New frmExportImportMap
                frm.Show()
                ' Import mode lists the databases found in the export, and only the ticked one is
                ' there.
                frm.SetType(False)
                Assert.Equal({"u-gis.mdf"}, frm.CheckedListBox1.Items.Cast(Of String).ToArray())
                frm.CheckedListBox1.SetItemChecked(0, True)
                frm.butRun.PerformClick()
            End Using
            ' other.mdf is removed from the source because it was not exported; after that the two
            ' trees must match file for file.
            File.Delete(Path.Combine(local, "GISDatabases", "other.mdf"))
            Assert.Equal(Files(local), Files(Path.Combine(m_Folder, "Data2", "GsGo", "u-2404")))
        Finally
            SaveSetting("GeoSyncGo", "ExportImportMap", "ExportFolder", saved)
        End Try
    End Sub

    ''' <summary>A point layer as frmMap holds it, read from a GeoSearch layer file.</summary>
    Private Shared Function Layer() As DataTable
        ' Only the first five columns reach the CSV; the arc, geometry and type columns serve the
        ' shape writer.
        Dim dt As New DataTable("GsLayer")
        dt.Columns.Add("FeatureName", GetType(String))
        dt.Columns.Add("Street", GetType(String))
        dt.Columns.Add("muid_g", GetType(String))
        dt.Columns.Add("x1", GetType(Double))
        dt.Columns.Add("y1", GetType(Double))
        dt.Columns.Add("m_arc", GetType(Object))
        dt.Columns.Add("m_arctype", GetType(String))
        dt.Columns.Add("geometry", GetType(String))
        dt.Columns.Add("geometrytype", GetType(String))
        dt.Rows.Add("Hydrant 1", "Main St", "g1", -100.6, 37.8, Nothing, "point", "", "point")
        ' Street is null in the second row, to show how an empty value is written.
        dt.Rows.Add("Hydrant 2", Nothing, "g2", -100.5, 37.9, Nothing, "point", "", "point")
        Return dt
    End Function

    <Fact>
    Public Sub ExportCSV_WritesTheLayersRowsQuoted()
        Dim shp As New clsExportShapeFile
        shp.ExportCSV(m_Folder, "Hydrants", Layer(), False)

        ' The header names are bare, every value is quoted, and the null street becomes an empty
        ' quoted value.
        Assert.Equal({"FeatureName,Street,muid_g,x1,y1",
                      """Hydrant 1"",""Main St"",""g1"",""-100.6"",""37.8""",
                      """Hydrant 2"","""",""g2"",""-100.5"",""37.9"""},
                     File.ReadAllLines(Path.Combine(m_Folder, "Hydrants.csv")))
    End Sub

    Private Shared Function BigInt(ByVal b() As Byte, ByVal at As Integer) As Integer
        ' Reads four bytes as a big-endian integer, the byte order the shapefile format uses for
        ' its file code, file length and index offsets; BitConverter reads the little-endian
        ' fields.
        Return (CInt(b(at)) << 24) Or (CInt(b(at + 1)) << 16) Or (CInt(b(at + 2)) << 8) Or b(at + 3)
    End Function

    <Fact>
    Public Sub WriteShapeFile_PointsHeaderFitsEachExport()
        ' The writer builds temp9x in g_RootData\_Temp; its attribute table goes through Jet, which
        ' Mono lacks: a temp9x.dbf stands there, and the writer's "Error" box is closed.
        Dim temp As String = Path.Combine(m_Folder, "Data", "_Temp")
        Directory.CreateDirectory(temp)
        File.WriteAllText(Path.Combine(temp, "temp9x.dbf"), "dbf")
        Dim outDir As String = Path.Combine(m_Folder, "Out")
        Directory.CreateDirectory(outDir)
        Dim shp As New clsExportShapeFile

        ' The same writer exports two points and then one, so a header left over from the first
        ' export would fail the second.
        For Each n As Integer In {2, 1}
            Dim dt As DataTable = Layer()
            If n = 1 Then dt.Rows.RemoveAt(1)
            ' A new answer is queued on each pass, because each answer fires only once.
            Answer(Function(f) f.GetType.Name = "MessageBoxForm", Sub(f) f.Close())
            shp.WriteShapeFile(dt, outDir, "Hydrants")

            Dim b() As Byte = File.ReadAllBytes(Path.Combine(outDir, "Hydrants.shp"))
            Assert.Equal(9994, BigInt(b, 0))
            ' A point record is 8 header bytes plus 20 bytes of content, so two points give 100 +
            ' 56 = 156 bytes.
            Assert.Equal(100 + n * 28, b.Length)
            ' The header gives the file length in 16-bit words: 78 for 156 bytes.
            Assert.Equal(b.Length, BigInt(b, 24) * 2)
            ' These are version 1000 and shape type 1 (point), both little-endian; Xmin at byte 36
            ' is the smaller of -100.6 and -100.5.
            Assert.Equal(1000, BitConverter.ToInt32(b, 28))
            Assert.Equal(1, BitConverter.ToInt32(b, 32))
            Assert.Equal(-100.6, BitConverter.ToDouble(b, 36), 4)
            ' The first record's X follows the 100-byte file header, its 8-byte record header and
            ' its 4-byte shape type.
            Assert.Equal(-100.6, BitConverter.ToDouble(b, 100 + 12), 6)
            Dim x() As Byte = File.ReadAllBytes(Path.Combine(outDir, "Hydrants.shx"))
            ' The index holds 8 bytes per record, and the first record's offset is 50 words, which
            ' is byte 100.
            Assert.Equal(100 + n * 8, x.Length)
            Assert.Equal(50, BigInt(x, 100))
            Assert.True(File.Exists(Path.Combine(outDir, "Hydrants.prj")))
        Next
    End Sub

    <Fact>
    Public Sub WriteShapeFile_PolylinesHeaderBoxHoldsEveryRecord()
        Dim temp As String = Path.Combine(m_Folder, "Data", "_Temp")
        Directory.CreateDirectory(temp)
        File.WriteAllText(Path.Combine(temp, "temp9x.dbf"), "dbf")
        Dim dt As DataTable = Layer()
        ' The two polylines span -100.6 to -100.5 and -100.2 to -100.1 in X, so the file box takes
        ' its Xmin from one record and its Xmax from the other.
        dt.Rows(0)("geometry") = "<Polyline><X>-100.6</X><Y>37.8</Y><X>-100.5</X><Y>37.85</Y></Polyline>"
        dt.Rows(1)("geometry") = "<Polyline><X>-100.2</X><Y>38.1</Y><X>-100.1</X><Y>38.2</Y></Polyline>"
        For Each r As DataRow In dt.Rows
            r("geometrytype") = "polyline"
        Next
        Answer(Function(f) f.GetType.Name = "MessageBoxForm", Sub(f) f.Close())
        Dim shp As New clsExportShapeFile
        shp.WriteShapeFile(dt, m_Folder, "Mains")

        Dim b() As Byte = File.ReadAllBytes(Path.Combine(m_Folder, "Mains.shp"))
        ' The file box from byte 36 to 60 is Xmin, Ymin, Xmax, Ymax over both records: -100.6 and
        ' 37.8 from the first, -100.1 and 38.2 from the second.
        Assert.Equal({-100.6, 37.8, -100.1, 38.2}, {36, 44, 52, 60}.Select(Function(at) Math.Round(BitConverter.ToDouble(b, at), 4)).ToArray())
        ' The second record (after the first's 88 bytes) keeps its own box.
        Assert.Equal(-100.2, BitConverter.ToDouble(b, 188 + 12), 4)
    End Sub
#End Region

End Class
