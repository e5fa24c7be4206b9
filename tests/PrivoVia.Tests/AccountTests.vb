' The account screens on the account web service: frmAddAccount (add, update, change
' password), frmAccountInfo as Form1's "info" screen (clsScreen1; pc mode's tree) shows and saves it, and
' frmAccountLookup as frmLogon opens it (search by WebID or the open-plan SQL). Every call goes
' through the program's own client g_Web (XgGsService.Service1) to the stand-in server
' stubs/XgGsService, which the fixture starts on the port of the program's setting.
' Needs 002's <InternalsVisibleTo Include="PrivoVia.Tests" />
' (the globals and the forms' controls are Friend), <Reference Include="System.Web.Services" />, a
' ProjectReference to ..\..\stubs\XgGsService\XgGsService.vbproj (its exe is copied beside the
' tests), the ODBC environment of tests/run.sh (DSN GsGo on a fresh data folder) and Collection.vb.
' Accounts are made by frmAddAccount's Add; its code is built from the time to the second, so each
' Add waits for a new second.
Imports System.Diagnostics
Imports System.Net.Sockets
Imports System.Reflection
Imports PrivoVia

''' <summary>Starts the stand-in account server on the port of g_Web's URL and stops it after.</summary>
Public Class XgGsServiceFixture
    Implements IDisposable

    Private ReadOnly m_Server As Process

    Public Sub New()
        Dim port As Integer = New Uri(modGeoSyncGo.g_Web.Url).Port
        Dim exe As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "XgGsService.exe")
        m_Server = Process.Start(New ProcessStartInfo("mono", """" & exe & """ " & port) With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
        m_Server.BeginOutputReadLine()
        m_Server.BeginErrorReadLine()
        Dim until As Date = Date.Now.AddSeconds(30)
        Do
            Try
                Using c As New TcpClient("127.0.0.1", port)
                End Using
                Exit Do
            Catch ex As SocketException
                If m_Server.HasExited OrElse Date.Now > until Then Throw New InvalidOperationException("XgGsService did not start on port " & port)
                Threading.Thread.Sleep(200)
            End Try
        Loop
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not m_Server.HasExited Then m_Server.Kill()
        m_Server.WaitForExit()
        m_Server.Dispose()
    End Sub
End Class

<Collection("PrivoVia globals")>
Public Class AccountTests
    Implements IClassFixture(Of XgGsServiceFixture), IDisposable

    Private Shared s_LastAdd As String = ""
    Private ReadOnly m_Forms As New List(Of Form)

    Public Sub New(ByVal argServer As XgGsServiceFixture)
        ' Signed on with a master plan; the account record is the account table's shape as the
        ' program's own lookups read it (GetOdbcDataSet), which is all frmAddAccount's Add copies.
        modGeoSyncGo.g_GoPlan = "master"
        modGeoSyncGo.g_IsManager = True
        modGeoSyncGo.g_DSAccount = modGeoSyncGo.g_Web.GetOdbcDataSet(modGeoSyncGo.g_GoAccountDB, "select * from goaccount where 1 = 0", "goaccount", "")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f As Form In m_Forms
            f.Close()
            f.Dispose()
        Next
        If modGeoSyncGo.g_Form2 IsNot Nothing Then modGeoSyncGo.g_Form2.Dispose()
        modGeoSyncGo.g_Form2 = Nothing
        modGeoSyncGo.g_DSAccount = Nothing
        modGeoSyncGo.g_Tree = Nothing
        modGeoSyncGo.g_GoProject = Nothing
        modGeoSyncGo.g_GoPlan = ""
        modGeoSyncGo.g_IsManager = False
    End Sub

#Region "Helpers"
    Private Function Shown(Of T As Form)(ByVal argForm As T) As T
        m_Forms.Add(argForm)
        argForm.Show()
        Return argForm
    End Function

    ''' <summary>
    ''' Hands the first visible open form that matches to the answer, once, while the returned timer
    ''' is not disposed.
    ''' </summary>
    Private Shared Function Answer(ByVal argMatch As Func(Of Form, Boolean), ByVal argAnswer As Action(Of Form)) As System.Windows.Forms.Timer
        Dim tm As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler tm.Tick, Sub(s, e)
                                Dim f As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.Visible AndAlso argMatch(x))
                                If f Is Nothing Then Exit Sub
                                tm.Stop()
                                tm.Dispose()
                                argAnswer(f)
                            End Sub
        tm.Start()
        Return tm
    End Function

    ''' <summary>Clicks the button and returns the text of the message box it shows (closed as OK).</summary>
    Private Shared Function Message(ByVal argButton As Button) As String
        Dim text As String = Nothing
        Using Answer(Function(f) f.GetType.Name = "MessageBoxForm",
                     Sub(f)
                         text = CStr(f.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f))
                         f.Close()
                     End Sub)
            argButton.PerformClick()
        End Using
        Return text
    End Function

    ''' <summary>frmAddAccount's Add, in a second of its own (the new code is made from the time).</summary>
    Private Shared Function Add(ByVal argForm As frmAddAccount) As String
        While Date.Now.ToString("HHmmss") = s_LastAdd
            Threading.Thread.Sleep(50)
        End While
        argForm.Button3.PerformClick()
        s_LastAdd = Date.Now.ToString("HHmmss")
        Return argForm.txtWebid.Text
    End Function

    ''' <summary>An account added and saved with frmAddAccount, open to lookups or not.</summary>
    Private Shared Function NewAccount(ByVal argWebID As String, ByVal argDescription As String, ByVal argAllowLookup As Boolean) As String
        Using f As New frmAddAccount
            f.Show()
            Dim code As String = Add(f)
            f.txtIxtaVikID.Text = argWebID
            f.txtDescription.Text = argDescription
            f.chkAllowLookup.Checked = argAllowLookup
            Assert.Equal("Updated", Message(f.Button1))
            f.Close()
            Return code
        End Using
    End Function

    Private Shared Function Stored(ByVal argCode As String) As DataRow
        Return modGeoSyncGo.g_Web.GetGoAccount(argCode, "", "").Tables(0).Rows(0)
    End Function
#End Region

    <Fact>
    Public Sub AddAccount_AddsTheAccount_ShowsWhatWasStored_AndUpdatesIt()
        Dim f As frmAddAccount = Shown(New frmAddAccount)
        Dim code As String = Add(f)
        Assert.Matches("^[A-Z]{4}-\d+$", code)
        ' The form shows the account as the service read it back.
        Assert.Equal("NA", f.txtIxtaVikID.Text)
        Assert.Equal("New Account", f.txtDescription.Text)
        Assert.Equal(New Date(2050, 1, 1), CDate(f.txtExpires.Text))
        Assert.Equal("Open", f.txtPlanType.Text)
        Assert.False(f.chkAllowLookup.Checked)

        f.txtIxtaVikID.Text = "ann@example.org"
        f.txtPhone.Text = "555-0100"
        f.chkAllowLookup.Checked = True
        f.txtPWD1.Text = "s3cret"
        f.txtPWD2.Text = "s3cret"
        f.Button2.PerformClick()   ' Change Password
        Assert.Equal("Updated", Message(f.Button1))

        Dim row As DataRow = Stored(code)
        Assert.Equal("ann@example.org", row("webid"))
        Assert.Equal("555-0100", row("phone"))
        Assert.Equal(1, CInt(row("allowlookup")))
        Assert.Equal("s3cret", row("password"))
    End Sub

    <Fact>
    Public Sub AddAccount_RefusesABlankWebID_KeepsThePasswordOnAMismatch_AndShowsEachAddsOwnPhone()
        Dim f As frmAddAccount = Shown(New frmAddAccount)
        Dim first As String = Add(f)
        ' The service's error path, shown by the form: nothing is written.
        f.txtIxtaVikID.Text = ""
        f.txtPhone.Text = "555-0100"
        Assert.Equal("Failed: UpdateGoAccount: the account has no WebID", Message(f.Button1))
        Assert.Equal("NA", Stored(first)("webid"))
        Assert.True(IsDBNull(Stored(first)("password")))

        ' Boxes that differ change nothing; the loaded password is saved.
        f.txtIxtaVikID.Text = "bo@example.org"
        f.txtPWD1.Text = "one"
        f.txtPWD2.Text = "two"
        Assert.Equal("The passwords do not match", Message(f.Button2))
        Assert.Equal("Updated", Message(f.Button1))
        Assert.Equal("mpyc", Stored(first)("password"))
        Assert.Equal("555-0100", Stored(first)("phone"))

        ' The next Add shows the new account's own (empty) phone, so its Update keeps it empty.
        Dim second As String = Add(f)
        Assert.NotEqual(first, second)
        Assert.Equal("", f.txtPhone.Text)
        f.txtIxtaVikID.Text = "bo@example.org"
        Assert.Equal("Updated", Message(f.Button1))
        Assert.Equal("", Stored(second)("phone"))
    End Sub

    <Fact>
    Public Sub AccountInfo_FromThePCTree_ShowsTheOpenedAccount_OpensAddForAMasterPlan_AndSaves()
        Dim code As String = NewAccount("cy@example.org", "Water mains", False)
        ' Form1 in pc mode (no manager) with that account's project opened (frmLogon's Logon), then
        ' its tree's Account Info.
        modGeoSyncGo.g_IsManager = False
        modGeoSyncGo.g_GoProject = New GeoSyncGo.GoProjectEntity(code, "uid-16")
        Dim f1 As New Form1
        m_Forms.Add(f1)
        Dim host As Form = Shown(New Form With {.Width = 1000, .Height = 700})
        host.Controls.Add(f1.Panel1)
        modGeoSyncGo.g_Tree = f1.TreeView1
        modGeoSyncGo.SetTree()
        f1.TreeView1.SelectedNode = f1.TreeView1.Nodes("logon").Nodes("info")
        Dim panel As Panel = f1.SplitContainer1.Panel2.Controls.OfType(Of Panel).Single(Function(p) p.Visible)
        Dim find As Func(Of String, Control) = Function(n) panel.Controls.Find(n, True).Single
        Try
            Assert.Equal(code, find("txtWebid").Text)
            Assert.Equal("cy@example.org", find("txtIxtaVikID").Text)
            Assert.Equal("Water mains", find("txtDescription").Text)
            Assert.Equal("", find("txtKeyWord").Text)
            Assert.True(find("Button3").Visible)
            Dim opened As Boolean = False
            Using Answer(Function(d) TypeOf d Is frmAddAccount, Sub(d)
                                                                    opened = True
                                                                    d.Close()
                                                                End Sub)
                CType(find("Button3"), Button).PerformClick()
            End Using
            Assert.True(opened)

            find("txtOrganization").Text = "Clark County"
            find("txtKeyWord").Text = "water"
            Assert.Equal("Updated", Message(CType(find("Button1"), Button)))
            Dim row As DataRow = Stored(code)
            Assert.Equal("Clark County", row("organization"))
            Assert.Equal("water", row("keyword"))
            Assert.Equal("cy@example.org", row("webid"))
        Finally
            CType(f1.TreeView1.SelectedNode.Tag, clsScreen1).CloseForms()
        End Try
    End Sub

    <Fact>
    Public Sub AccountLookup_FindsByWebIDOrOpenPlan_OnlyAccountsThatAllowLookup_AndHandsBackTheCode()
        Dim tag As String = Guid.NewGuid.ToString("N").Substring(0, 6)
        Dim listed As String = NewAccount("o'dea" & tag & "@example.org", "Shown " & tag, True)
        NewAccount("hid" & tag & "@example.org", "Hidden " & tag, False)
        modGeoSyncGo.g_Form2 = New frmDesktop   ' the wait cursor goes through the main window

        ' As frmLogon opens it: one dialog, kept and shown again, its choice read on AccountSelected.
        Dim lookup As New frmAccountLookup
        m_Forms.Add(lookup)
        Dim selected As String = Nothing
        AddHandler lookup.AccountSelected, Sub() selected = lookup.GoAccount
        Dim openList As String() = Nothing, hiddenCount As Integer = -1, found As String() = Nothing
        Dim owner As Form = Shown(New Form)
        Using Answer(Function(d) d Is lookup,
                     Sub(d)
                         Try
                             lookup.butSearch.PerformClick()
                             openList = lookup.ListView1.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray
                             lookup.TabControl1.SelectedIndex = 1
                             lookup.txtWebIDSearch.Text = "hid" & tag & "@example.org"
                             lookup.butRunWebIDSearch.PerformClick()
                             hiddenCount = lookup.ListView2.Items.Count
                             lookup.txtWebIDSearch.Text = "o'dea" & tag & "@example.org"
                             lookup.butRunWebIDSearch.PerformClick()
                             found = lookup.ListView2.Items.Cast(Of ListViewItem).Select(Function(i) i.Text & "|" & i.SubItems(1).Text).ToArray
                             lookup.ListView2.Items(0).Selected = True
                             lookup.Button2.PerformClick()   ' OK
                         Finally
                             If lookup.Visible Then lookup.Close()
                         End Try
                     End Sub)
            Assert.Equal(DialogResult.OK, lookup.ShowDialog(owner))
        End Using
        Assert.True(owner.Enabled)

        Assert.Contains("Shown " & tag, openList)
        Assert.DoesNotContain("Hidden " & tag, openList)
        Assert.Equal(0, hiddenCount)
        Assert.Equal({"Shown " & tag & "|United States"}, found)
        Assert.Equal(listed, selected)
        Assert.Equal(listed, lookup.GoAccount)

        ' Shown again and hidden without a choice.
        Using Answer(Function(d) d Is lookup, Sub(d) lookup.Button1.PerformClick())
            Assert.Equal(DialogResult.Cancel, lookup.ShowDialog(owner))
        End Using
        Assert.True(owner.Enabled)
    End Sub

End Class
