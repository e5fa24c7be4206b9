Imports PrivoVia.GeoSyncGo

Public Class frmCheckforUpdate
    ''' <summary>
    ''' Shared cloud service used by every method in the form; the closing handler sets it to
    ''' Nothing, so Load checks for Nothing before reading IsConnected.
    ''' </summary>
    Private blob As GsGoBlobService = New GsGoBlobService()
    ''' <summary>
    ''' Set by Load when CheckforUpdate reports a newer package.
    ''' </summary>
    Private m_flgUpdate As Boolean = False
    ''' <summary>
    ''' Filled by CheckforUpdate with the first project's ID plus "/a". DownloadPackage lists this
    ''' folder, so it must not run before CheckforUpdate has set it. Load enables Button3 only when
    ''' the folder is known.
    ''' </summary>
    Private m_CloudFolder As String = ""
    ''' <summary>
    ''' CheckforUpdate returns False both when the software is current and when the check could not
    ''' run; this flag tells Load which of the two happened.
    ''' </summary>
    Private m_CheckFailed As Boolean = False

    ''' <summary>
    ''' Lists the blobs in m_CloudFolder and downloads the first one whose lower-cased name matches
    ''' the installer for the current mode. Returns the result of that DownloadTo call, or False
    ''' when nothing matches or any step throws. A throw also shows its message in a box.
    ''' </summary>
    Private Function DownloadPackage(Optional ByVal argTarget As String = "") As Boolean
        Try
            Dim query As List(Of GoCloudBlob) = blob.QueryBlobs(m_CloudFolder)
            ' With no target given, the package goes to g_RootData plus "_Temp", which is the
            ' folder Button1_Click later launches from.
            If argTarget = "" Then argTarget = CheckforSlash(g_RootData) & "_Temp"
            For Each blob1 As GoCloudBlob In query
                ' The branch order sets priority. No g_Form means the ".msi.2" package. Otherwise
                ' an active support object beats manager mode, and manager mode beats the default
                ' installer. Button1_Click uses the same order.
                If g_Form Is Nothing Then
                    If blob1.Name.ToLower = "setupprivovia.msi.2" Then
                        Return blob.DownloadTo(m_CloudFolder, blob1.Name, argTarget)
                    End If
                ElseIf g_SupportObj.IsActive Then
                    If blob1.Name.ToLower = "setupgeosyncgotransfer.msi" Then
                        Return blob.DownloadTo(m_CloudFolder, blob1.Name, argTarget)
                    End If
                ElseIf g_IsManager Then
                    If blob1.Name.ToLower = "setupprivovia.msi" Then
                        Return blob.DownloadTo(m_CloudFolder, blob1.Name, argTarget)
                    End If
                Else
                    If blob1.Name.ToLower = "setupgeosyncgopc.msi" Then
                        Return blob.DownloadTo(m_CloudFolder, blob1.Name, argTarget)
                    End If
                End If
            Next
            Return False
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Connects and signs in with a fixed account, then takes the first project from
    ''' QueryGoProjects(True). It scans that project's "/a" folder for the version text file that
    ''' fits the current mode. That file is downloaded to "_Temp", read, deleted, and its first "|"
    ''' field is compared with the running version. Returns True on the first match that signals an
    ''' update.
    ''' </summary>
    Friend Function CheckforUpdate() As Boolean
        Dim strTempversion As String = ""
        Dim strAr() As String
        Dim strCurrent As String
        Dim strNew As String
        Try
            ' Cleared on each call so an earlier failure does not carry over.
            m_CheckFailed = False
            If blob.ConnecttoAzure = True Then
                blob.QueryGoUser("updates@vendor.example", "YOUR_PASSWORD")
                Dim ggps As List(Of GoProjectEntity) = blob.QueryGoProjects(True)
                ' An empty project list makes Item(0) throw, which the Catch below reports as a
                ' failed check.
                Dim theProjectFolder As String = ggps.Item(0).GoProjectID & "/" & "a"
                m_CloudFolder = theProjectFolder
                Dim query2 As List(Of GoCloudBlob) = blob.QueryBlobs(theProjectFolder)
                For Each blob1 As GoCloudBlob In query2
                    If g_Form Is Nothing Then
                        If blob1.Name.ToLower = "setupprivovia.msi.2.txt" Then
                            blob.DownloadTo(theProjectFolder, blob1.Name, CheckforSlash(g_RootData) & "_Temp")
                            strTempversion = System.IO.File.ReadAllText(CheckforSlash(g_RootData) & "_Temp\" & blob1.Name)
                            DeleteFile2(CheckforSlash(g_RootData) & "_Temp\" & blob1.Name)
                            strAr = strTempversion.Split("|")
                            strCurrent = Application.ProductVersion.Replace("2.0.", "")
                            strNew = strAr(0).Replace("2.0.", "")
                            ' The "+" suffix is dropped from ProductVersion before parsing. For
                            ' example, a file starting "2.0.15|" against product "2.0.12+abc"
                            ' compares 2.0.15 > 2.0.12 and returns True. A text that does not
                            ' parse as a Version throws and counts as a failed check.
                            If New Version(strAr(0).Trim()) > New Version(Application.ProductVersion.Split("+"c)(0)) Then
                                Return True
                            End If
                        End If
                    Else
                        ' In manager mode the main version file is checked here even when the
                        ' support object is active. The branch at the ".msi.txt" check below
                        ' reaches it only when support is inactive.
                        If g_IsManager Then
                            If blob1.Name.ToLower = "setupprivovia.msi.txt" Then
                                blob.DownloadTo(theProjectFolder, blob1.Name, CheckforSlash(g_RootData) & "_Temp")
                                strTempversion = System.IO.File.ReadAllText(CheckforSlash(g_RootData) & "_Temp\" & blob1.Name)
                                DeleteFile2(CheckforSlash(g_RootData) & "_Temp\" & blob1.Name)
                                strAr = strTempversion.Split("|")
                                ' This is a plain string inequality, so any difference counts as
                                ' an update. That includes a file version lower than the running
                                ' one, such as "2.0.9" against "2.0.10".
                                If strAr(0) <> Application.ProductVersion Then
                                    Return True
                                End If
                            End If
                        End If
                        ' Only names ending in ".msi.txt" are version files, so other blobs are
                        ' skipped before the mode checks.
                        If blob1.Name.ToLower.EndsWith(".msi.txt") Then
                            If g_SupportObj.IsActive Then
                                If blob1.Name.ToLower = "setupgeosyncgotransfer.msi.txt" Then
                                    blob.DownloadTo(theProjectFolder, blob1.Name, CheckforSlash(g_RootData) & "_Temp")
                                    strTempversion = System.IO.File.ReadAllText(CheckforSlash(g_RootData) & "_Temp\" & blob1.Name)
                                    DeleteFile2(CheckforSlash(g_RootData) & "_Temp\" & blob1.Name)
                                    strAr = strTempversion.Split("|")
                                    If strAr(0) <> Application.ProductVersion Then
                                        Return True
                                    End If
                                End If
                            ElseIf g_IsManager Then
                                If blob1.Name.ToLower = "setupprivovia.msi.txt" Then
                                    blob.DownloadTo(theProjectFolder, blob1.Name, CheckforSlash(g_RootData) & "_Temp")
                                    strTempversion = System.IO.File.ReadAllText(CheckforSlash(g_RootData) & "_Temp\" & blob1.Name)
                                    DeleteFile2(CheckforSlash(g_RootData) & "_Temp\" & blob1.Name)
                                    strAr = strTempversion.Split("|")
                                    If strAr(0) <> Application.ProductVersion Then
                                        Return True
                                    End If
                                End If
                            Else
                                If blob1.Name.ToLower = "setupgeosyncgopc.msi.txt" Then
                                    blob.DownloadTo(theProjectFolder, blob1.Name, CheckforSlash(g_RootData) & "_Temp")
                                    strTempversion = System.IO.File.ReadAllText(CheckforSlash(g_RootData) & "_Temp\" & blob1.Name)
                                    DeleteFile2(CheckforSlash(g_RootData) & "_Temp\" & blob1.Name)
                                    strAr = strTempversion.Split("|")
                                    If strAr(0) <> Application.ProductVersion Then
                                        Return True
                                    End If
                                End If
                            End If
                        End If
                    End If
                Next
            Else
                ' Connection failure is reported as a failed check, not as "current".
                m_CheckFailed = True
                Return False
            End If
            Return False
        Catch ex As Exception
            ' Any exception, whether from network, file, split index or version parse, is reported
            ' as a failed check.
            m_CheckFailed = True
            Return False
        End Try
    End Function
    Private Sub frmCheckforUpdate_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Released here, which is why Load tests blob for Nothing.
        blob = Nothing
        GC.Collect()
    End Sub

    ''' <summary>
    ''' Runs the check synchronously and shows one of three results. Button3 can be enabled even
    ''' after a failed check, as long as the connection worked and the folder was set.
    ''' </summary>
    Private Sub frmCheckforUpdate_Load(sender As Object, e As EventArgs) Handles Me.Load
        If CheckforUpdate() Then
            m_flgUpdate = True
            Label1.Text = "Update Found..."
            Button1.Enabled = True
        ElseIf m_CheckFailed Then
            Label1.Text = "Unable to check for updates..."
        Else
            Label1.Text = "Software is current..."
        End If
        If Not blob Is Nothing Then
            If blob.IsConnected Then
                If m_CloudFolder <> "" Then Button3.Enabled = True
            End If
        End If
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Downloads the mode's package into "_Temp" and opens it through the shell. It then closes
    ''' g_Form2 in standalone mode or g_Form otherwise.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ShowWorkingGo(True, "Installing update...")
        If DownloadPackage() Then
            Dim p As New Process()
            p.StartInfo.UseShellExecute = True
            If g_Form Is Nothing Then
                Try
                    ' File.Move throws if the destination exists, so any earlier ".msi" is removed
                    ' first. Errors are ignored because the file may simply not be there.
                    System.IO.File.Delete(CheckforSlash(g_RootData) & "_Temp\SetupPrivoVia.msi")
                Catch ex As Exception
                End Try
                ' Renaming ".msi.2" to ".msi" gives the file the extension the shell opens as an
                ' installer.
                System.IO.File.Move(CheckforSlash(g_RootData) & "_Temp\SetupPrivoVia.msi.2", CheckforSlash(g_RootData) & "_Temp\SetupPrivoVia.msi")
                p.StartInfo.FileName = CheckforSlash(g_RootData) & "_Temp\SetupPrivoVia.msi"
                p.Start()
                ShowWorkingGo(False, "")
                g_Form2.Close()
            Else
                ' These branches match DownloadPackage's order, so the file launched is the one
                ' just downloaded.
                If g_SupportObj.IsActive Then
                    p.StartInfo.FileName = CheckforSlash(g_RootData) & "_Temp\SetupGeoSyncGoTransfer.msi"
                ElseIf g_IsManager Then
                    p.StartInfo.FileName = CheckforSlash(g_RootData) & "_Temp\SetupPrivoVia.msi"
                Else
                    p.StartInfo.FileName = CheckforSlash(g_RootData) & "_Temp\SetupGeoSyncGoPC.msi"
                End If
                p.Start()
                ShowWorkingGo(False, "")
                g_Form.Close()
            End If
        End If
        ' Also hides the working indicator when the download fails and nothing is launched.
        ShowWorkingGo(False, "")
    End Sub

    ''' <summary>
    ''' Lets the user pick a folder, downloads the mode's package into it, then opens that folder
    ''' through the shell and closes this form. If the user cancels or the download fails, the form
    ''' stays open.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Try
            Dim o As New FolderBrowserDialog
            If o.ShowDialog(g_Form) <> System.Windows.Forms.DialogResult.Cancel Then
                ShowWorkingGo(True, "Downloading...")
                ' Lets the working indicator paint before the blocking download starts.
                System.Windows.Forms.Application.DoEvents()
                Dim ok As Boolean = DownloadPackage(o.SelectedPath)
                ShowWorkingGo(False, "")
                If ok Then
                    Dim p As New Process()
                    p.StartInfo.UseShellExecute = True
                    p.StartInfo.FileName = o.SelectedPath
                    p.Start()
                    p.Dispose()
                    p = Nothing
                    o.Dispose()
                    o = Nothing
                    Me.Close()
                End If
            End If
            ' Disposes the dialog on the paths that did not close the form.
            If o IsNot Nothing Then o.Dispose()
            o = Nothing
        Catch ex As Exception
        End Try
    End Sub

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        If g_SupportObj Is Nothing Then
            g_SupportObj = New SupportObject
            g_SupportObj.IsActive = False
        End If
    End Sub
End Class
