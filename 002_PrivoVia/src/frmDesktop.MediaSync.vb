' Keeps local media folders in step with cloud blob storage on a background worker, and also
' handles sign-out, form construction and a few UI events of the desktop form. A one-shot timer
' starts m_WorkerGetMedia when the worker is idle. DoWork checks a preference and the blob
' connection, then refreshes the reports-pending light through BeginInvoke. It then downloads
' missing blobs under the "lm" prefix into matching local folders, moves change-list media from
' report folders to feature folders, and uploads local files. RunWorkerCompleted re-arms the timer
' only when the run was not cancelled and a user is still set, so runs never overlap. Sign-out
' disables the timer, cancels the workers, writes the change list to disk and tears down the child
' forms.
Imports System.IO
Imports System.IO.Directory
Imports System.Drawing
Imports PrivoVia.modGeoSyncGo
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Threading
Imports Microsoft.WindowsAzure.StorageClient
Imports PrivoVia.GeoSyncGo
Imports GsGoDashboard
Imports GMap.NET
Imports System.Data
Imports GarraNo.modGenericPrint
Imports System.Data.SQLite
Imports ICSharpCode.SharpZipLib.Zip
Imports Microsoft.SqlServer
Imports Microsoft.SqlServer.Management.Smo.RegisteredServers
Imports Microsoft.SqlServer.Management.Smo
Imports Microsoft.SqlServer.Management.Common
Imports System.Data.Services.Client
Imports System.Data.Services
Imports Microsoft.WindowsAzure
Imports Microsoft.WindowsAzure.Utilities
Imports Microsoft.WindowsAzure.Storage
Imports Microsoft.WindowsAzure.StorageClient.Protocol
Imports System.Security.AccessControl

Partial Public Class frmDesktop
    Inherits System.Windows.Forms.Form

    Private m_GSTreeNodes As List(Of TreeNode) = New List(Of TreeNode)
    Private m_GSTreePos As Integer = 0
    ''' <summary>
    ''' While False, selection changes in DataGridView2 leave the map marker untouched.
    ''' </summary>
    Private m_GeoSearchActive As Boolean = False

    ''' <summary>
    ''' Cancellation is enabled in the constructor, and DoWork polls CancellationPending only
    ''' between folders, so a cancel request lands at the next folder boundary.
    ''' </summary>
    Private WithEvents m_WorkerGetMedia As BackgroundWorker = New BackgroundWorker()
    Private WithEvents m_WorkerTestDB As BackgroundWorker = New BackgroundWorker()
    ''' <summary>
    ''' Its interval is 30000 ms, set in New. Tick disables the timer and RunWorkerCompleted
    ''' re-enables it, so it fires once per finished run rather than every 30 seconds regardless.
    ''' </summary>
    Private WithEvents m_TimerGetMedia As System.Windows.Forms.Timer = New System.Windows.Forms.Timer()
    ''' <summary>
    ''' The interval of 3600000 ms set in New is one hour.
    ''' </summary>
    Private WithEvents m_TimerBackup As System.Windows.Forms.Timer = New System.Windows.Forms.Timer()
    Private WithEvents cboServerName As New ComboBox


    Private Sub m_WorkerGetMedia_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles m_WorkerGetMedia.DoWork
        ' The setting defaults to "True", so sync runs unless the preference is explicitly turned
        ' off. The comparison ignores case.
        Dim syncCloudMedia As String = GetSetting("GeoSyncGo", "Preferences", "AutoSyncCloudMedia", "True")
        If syncCloudMedia.ToLower <> "true" Then Exit Sub
        If g_Blob.IsConnected = False Then Exit Sub

        Try
            ' Refreshes the user record first, and any failure here silently ends the whole run
            ' before any file work.
            g_Blob.QueryGoUser(g_Blob.GoUser.WebID, g_Blob.GoUser.GoUID)
        Catch ex As Exception
            Exit Sub
        End Try

        Try
            'Lets see if there are any Reports pending
            Dim iTotal As Integer = 0
            ' After one project reports a nonzero count, later projects are not queried, so iTotal
            ' only serves as a zero/nonzero flag. For example, projects with 0, 3 and 5 headers
            ' give iTotal = 3, and the third project is never queried.
            For Each proj As GoProjectEntity In m_Projects
                If iTotal = 0 Then
                    Dim goReports As List(Of GoReportHeaderEntity) = g_Blob.QueryGoReportHeaders(proj.GoProjectID)
                    iTotal += goReports.Count
                End If
            Next

            ' DoWork runs off the UI thread, so the label is changed through BeginInvoke, which
            ' queues the update and returns without waiting for it.
            Me.BeginInvoke(New MethodInvoker(Sub()
                                                 Me.LabelReportsPending.Visible = True
                                                 If iTotal = 0 Then
                                                     Me.LabelReportsPending.Image = My.Resources.lightoff
                                                 Else
                                                     Me.LabelReportsPending.Image = My.Resources.lighton
                                                 End If
                                             End Sub))

        Catch ex As Exception

        End Try

        ' Under a project login only the reports light is refreshed, and no media is downloaded or
        ' uploaded.
        If g_ProjectLogin = True Then Exit Sub

        Try
            Dim sLocalDir As String = CheckforSlash(g_RootMediaMapFolder)
            If Directory.Exists(sLocalDir) = False Then Exit Sub


            ' Each blob folder under the "lm" prefix maps by name to a subfolder of the local
            ' media root, which is created if missing.
            Dim folders As List(Of String) = g_Blob.QueryBlobsFolders("lm") 'lm is for legacy enconding
            For Each folder As String In folders

                ' Setting e.Cancel makes RunWorkerCompleted see Cancelled = True, which keeps the
                ' timer from being re-armed.
                If m_WorkerGetMedia.CancellationPending Then e.Cancel = True
                If e.Cancel = False Then
                    CreateFolder(sLocalDir & folder)

                    'First check Cloud
                    Dim CloudBlobs As List(Of GoCloudBlob) = g_Blob.QueryBlobs("lm/" & folder)
                    For Each blob As GoCloudBlob In CloudBlobs
                        Dim sFileName As String = blob.Name
                        ' Only files absent locally are downloaded. An existing local file with
                        ' the same name is never compared or replaced.
                        If System.IO.File.Exists(sLocalDir & folder & "\" & sFileName) = False Then
                            sFileName = blob.Name
                            ' Each download attempt adds a row to the first table of g_MediaLog.
                            ' The row starts with success False and then takes the result of
                            ' DownloadTo.
                            Dim rLOG As DataRow = g_MediaLog.Tables(0).Rows.Add()
                            rLOG("logtime") = DateTime.Now
                            rLOG("folder") = folder
                            rLOG("name") = sFileName
                            rLOG("size") = blob.Blob.Attributes.Properties.Length
                            rLOG("success") = False

                            'file is not in the local Folder
                            If g_Blob.DownloadTo("lm/" & folder, sFileName, sLocalDir & folder) = True Then
                                rLOG("success") = True
                            Else
                                rLOG("success") = False
                            End If

                            rLOG.AcceptChanges()
                        End If
                    Next

                Else
                    Exit Sub
                End If

            Next

            'Se if there are any Blob Files to Upload to the Cloud.
            Try

                ' Each change-list entry pairs a report MUID with a feature MUID, and both name
                ' folders under the media root. Media found in the report folder is moved into the
                ' feature folder.
                For Each rChg As ChangeList In g_ChangeList 'new emergency support via changelist
                    Dim blobSaveDir As String = CheckforSlash(g_RootMediaMapFolder) & rChg.featureMUID_G
                    Dim reportFolder As String = CheckforSlash(g_RootMediaMapFolder) & rChg.reportMUID_G
                    If System.IO.Directory.Exists(reportFolder) Then
                        CreateFolder(blobSaveDir)
                        Dim files2 As String() = System.IO.Directory.GetFiles(reportFolder)
                        For Each file2 As String In files2
                            Dim f As String = file2
                            Dim part1, part2 As String
                            ' The first output of GetFileName is used as the bare file name when
                            ' building the target path.
                            GetFileName(f, part1, part2)

                            Try
                                ' Steps per file: copy into the feature folder, overwriting any
                                ' existing copy, then delete the source, then upload to the
                                ' feature's blob folder if absent, then delete the blob from the
                                ' report's folder. An exception skips the remaining steps for that
                                ' file only, and the loop continues.
                                System.IO.File.Copy(file2, blobSaveDir & "\" & part1, True)
                                DeleteFile2(file2)
                                If g_Blob.BlobExists("lm/" & rChg.featureMUID_G, part1) = False Then
                                    g_Blob.UploadTo("lm/" & rChg.featureMUID_G, blobSaveDir & "\" & part1, "")
                                Else
                                End If
                                If g_Blob.BlobExists("lm/" & rChg.reportMUID_G, part1) = True Then
                                    g_Blob.DeleteBlob("lm/" & rChg.reportMUID_G, part1)
                                Else
                                End If
                            Catch ex As Exception

                            End Try
                        Next
                    End If
                Next

            Catch ex As Exception

            End Try

            Dim b As Boolean = False
            ' Upload pass over every immediate subfolder of the local media root. The last segment
            ' of each folder path becomes the blob folder name under "lm".
            Dim folderArr() As String = System.IO.Directory.GetDirectories(sLocalDir)
            For Each folder As String In folderArr
                If m_WorkerGetMedia.CancellationPending Then e.Cancel = True
                If e.Cancel = False Then
                Else
                    Exit Sub
                End If
                b = False
                Dim UploadFolder As String
                GetFileName(folder, UploadFolder, "")
                Dim files As String() = System.IO.Directory.GetFiles(folder)
                For Each file As String In files
                    ' Among .del files, only synclist.del is acted on. It holds a comma-separated
                    ' list of file names, and only the listed files that exist locally and are
                    ' under 15,000,000 bytes are uploaded. The list file is then deleted, so each
                    ' list is processed once.
                    If file.ToLower.EndsWith(".del") Then
                        'File that tells us to Delete a Features Media in the Cloud.
                        If file.ToLower.EndsWith("synclist.del") Then
                            'File that shows us the contents of the Feature.
                            Dim list As String() = System.IO.File.ReadAllText(file).Split(",")
                            For Each f As String In list
                                'We are only going to upload items in the list.
                                If f <> "" Then
                                    If System.IO.File.Exists(folder & "\" & f) Then
                                        Dim fiLarge As New System.IO.FileInfo(folder & "\" & f)
                                        If (fiLarge.Length < 15000000) Then
                                            If g_Blob.BlobExists("lm/" & UploadFolder, fiLarge.Name) = False Then
                                                g_Blob.UploadTo("lm/" & UploadFolder, folder & "\" & f, "")
                                            Else
                                            End If
                                        End If
                                        fiLarge = Nothing
                                    End If
                                End If 'f <> ""
                            Next
                            DeleteFile2(file)
                        End If

                    ElseIf System.IO.Path.GetFileName(file).ToLower() = "gsgodefault.jpg" Then
                        b = True
                    ElseIf file.ToLower.EndsWith(".gomedia.txt") Then
                        'don't upload 
                    Else
                        ' All other files are uploaded only when SyncLocalFolders is True.
                        ' RunWorkerCompleted resets that flag, so a full folder upload covers a
                        ' single run per request.
                        If SyncLocalFolders = False Then
                            'this is for emergency report transmission.
                        Else
                            Dim fiLarge As New System.IO.FileInfo(file)
                            ' The limit is strict: a 14,999,999-byte file uploads, while a
                            ' 15,000,000-byte file is skipped silently. Files whose blob already
                            ' exists are not re-uploaded, even if they changed locally.
                            If (fiLarge.Length < 15000000) Then
                                If g_Blob.BlobExists("lm/" & UploadFolder, fiLarge.Name) = False Then
                                    g_Blob.UploadTo("lm/" & UploadFolder, file, "")
                                Else
                                End If
                            End If
                            fiLarge = Nothing
                        End If
                    End If
                Next
                If b = False Then
                    Try
                    Catch ex As Exception

                    End Try
                End If
            Next

            ' Forces a collection after a pass that may have created many FileInfo and blob
            ' objects.
            GC.Collect()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs on the UI thread after every run, cancelled or not, so the label and flags here can be
    ''' set directly.
    ''' </summary>
    Private Sub m_WorkerGetMedia_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles m_WorkerGetMedia.RunWorkerCompleted
        Me.LabelSyncMedia.BackColor = Color.Green
        ' Clearing the flag means the next timer-driven run uploads only files named in
        ' synclist.del lists.
        SyncLocalFolders = False
        Try

            If fPublish IsNot Nothing Then
                ' Unticks the publish form's sync box so it matches the cleared flag.
                fPublish.chkSyncMedia.Checked = False
            End If

        Catch ex As Exception

        End Try
        ' A cancelled run, or a run after the user was cleared, leaves the timer off. This is how
        ' sign-out stops the cycle for good.
        If e.Cancelled = False AndAlso g_Blob.GoUser IsNot Nothing Then
            If (m_TimerGetMedia IsNot Nothing) Then
                m_TimerGetMedia.Enabled = True
            End If
        End If
    End Sub

    Private Sub m_TimerGetMedia_Tick(sender As Object, e As System.EventArgs) Handles m_TimerGetMedia.Tick
        ' The timer is disabled before starting the worker so it cannot tick again mid-run. The
        ' label is red while a run is active and returns to green on completion.
        m_TimerGetMedia.Enabled = False
        Me.LabelSyncMedia.BackColor = Color.Green
        If (m_WorkerGetMedia Is Nothing) = False Then
            If m_WorkerGetMedia.IsBusy = False Then
                Me.LabelSyncMedia.BackColor = Color.Red
                m_WorkerGetMedia.RunWorkerAsync()
            End If
        End If
    End Sub

    Private Sub tlSignOut_Click(sender As Object, e As System.EventArgs) Handles tlSignOut2.Click
        Try
            Me.AdminToolsToolStripMenuItem.Visible = False
            Try
                If m_frmAdmin IsNot Nothing Then
                    m_frmAdmin.Close()
                    m_frmAdmin.Dispose()
                    m_frmAdmin = Nothing
                End If
            Catch ex As Exception
            End Try

            Me.Text = "GeoSync Go Desktop " & Application.ProductVersion
            Try
                ' The pending change list is saved as "report|feature," pairs in changelist.txt.
                ' The file goes into the path portion that GetFileName returns from
                ' g_RootWebIDPath.
                If g_ChangeList.Count > 0 Then
                    Dim changelist As String = ""
                    For Each ch As ChangeList In g_ChangeList
                        changelist &= ch.reportMUID_G & "|" & ch.featureMUID_G & ","
                    Next
                    Dim sPart1, sPart2 As String
                    GetFileName(g_RootWebIDPath, sPart1, sPart2)
                    System.IO.File.WriteAllText(sPart2 & "changelist.txt", changelist)
                End If
            Catch ex As Exception

            End Try


            ' The timer is stopped before cancelling so it cannot restart the worker. CancelAsync
            ' only requests a stop, and DoWork may still finish its current folder.
            m_TimerGetMedia.Enabled = False
            m_WorkerGetMedia.CancelAsync()
            m_WorkerBackup.CancelAsync()
            If m_WorkerSpace IsNot Nothing Then
                m_WorkerSpace.CancelAsync()
            End If
            m_WorkerSpace = Nothing

            Me.butGetLayers.Enabled = False
            butMessaging.Enabled = False
            butReport.Enabled = False
            butCreateReport.Enabled = False
            WorkFlowsToolStripMenuItem.Enabled = False
            lblWelcome2.Visible = False
            LabelDatabase.Image = My.Resources.lightoff
            tlDashboard.Enabled = False
            tlStrip911.Visible = False

            menuEmTools.Visible = False

            Me.LabelReportsPending.Visible = False
            If (m_fmap Is Nothing) = False Then
                ' Panel1 is returned to m_fmap before closing, so disposing the form also disposes
                ' the panel with its other child controls.
                m_fmap.Panel1.Parent = m_fmap
                m_fmap.Close()
                m_fmap.Dispose()
                m_fmap = Nothing
            End If

            If m_Dashboard IsNot Nothing Then
                Try
                    m_Dashboard.Close()
                    m_Dashboard.Dispose()
                    m_Dashboard = Nothing
                Catch ex As Exception

                End Try
            End If

            If fMonitor IsNot Nothing Then
                Try
                    fMonitor.CloseProcesses()
                    fMonitor.Close()
                    fMonitor = Nothing
                Catch ex As Exception

                End Try
                g_FMonitor = Nothing
            End If

            If fPublish IsNot Nothing Then
                Try
                    fPublish.Close()
                    fPublish = Nothing
                Catch ex As Exception

                End Try
                g_FPublish = Nothing
            End If

            SplitContainer1.Panel1Collapsed = True
            ToolsToolStripMenuItem.Enabled = False
            butDevices.Enabled = False
            ProjectToolStripMenuItem.Enabled = False
            Me.LabelSyncMedia.BackColor = Color.Green
            If (g_MediaLog Is Nothing) = False Then

            End If
            ' Dropping the media log means download logging has no table until it is set up again.
            g_MediaLog = Nothing

            If Not m_MessageTimer Is Nothing Then
                m_MessageTimer.Enabled = False
                m_MessageTimer = Nothing
            End If

            tlSignOut2.Enabled = False
            tlLogon2.Enabled = True


            ' The user is cleared from the main blob client and from the support client, and the
            ' support client is released.
            g_Blob.ClearGoUser()
            If Not g_BlobSupport Is Nothing Then
                g_BlobSupport.ClearGoUser()
                g_BlobSupport = Nothing
            End If
            Me.lblWelcome.Visible = True
            Me.PictureBox1.Visible = True
            lblWelcome2.Visible = False
            butSearchAddress.Enabled = False
            If (m_SearchAddress Is Nothing) = False Then
                m_SearchAddress.Close()
            End If

            m_WorkerCloud.RunWorkerAsync()
        Catch ex As Exception
        End Try

    End Sub

    Private Sub GeoSearchBuilderToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GeoSearchBuilderToolStripMenuItem.Click
        Try
            ' The 32-bit Program Files location is tried first, then the 64-bit one. The tool
            ' receives the current project's data folder, built from the INI project root plus the
            ' user's GoUID.
            Dim sSearch As String = "C:\Program Files (x86)\IxtaVik\GeoSync Go Pro911\GeoSearchBuilder.exe"
            Dim sProjectRoot As String = ReadINI("c:\_XGPersonalLayers\Common\GsPro911Tools\GSPro911.ini", "[PROJECTROOT]")
            sProjectRoot = sProjectRoot & "\" & g_Blob.GoUser.GoUID & "\_CurrentProject\Data\XGAPP_PRO911"
            If System.IO.File.Exists(sSearch) = False Then
                sSearch = "C:\Program Files\IxtaVik\GeoSync Go Pro911\GeoSearchBuilder.exe"
            End If
            If System.IO.File.Exists(sSearch) Then
                Dim p As New ProcessStartInfo
                p.Arguments = sProjectRoot
                p.FileName = sSearch
                Dim proc As Process
                proc = System.Diagnostics.Process.Start(p)
                ' WaitForExit blocks the UI thread until the tool exits, so the form is
                ' unresponsive meanwhile.
                proc.WaitForExit()
                proc = Nothing
            Else
                ShowMessageGo(False, "GeoSearch Builder not found")
            End If
        Catch ex As Exception

        End Try
    End Sub

    Public Sub New()

        InitializeComponent()

        ' Starting with an "admintools" argument opens only the container manager, minimized,
        ' behind a code prompt. A wrong code ends the process with End, and none of the normal
        ' setup below runs.
        If Command().ToLower().StartsWith("admintools") Then
            m_frmAdmin = New frmManageContainers()
            m_frmAdmin.WindowState = FormWindowState.Minimized
            m_frmAdmin.Show()
            If InputBox("Enter Code: ", "GeoSync GO", "", My.Computer.Screen.WorkingArea.Width / 2, My.Computer.Screen.WorkingArea.Height / 2) = "mpyc" Then
                m_frmAdmin.Show()
                m_frmAdmin.WindowState = FormWindowState.Normal
            Else
                End
            End If
        Else
            'A change in the forms text property in the designer doesin't show up in the 
            'designer itself until the application is run.
            Me.Text = "GeoSync Go Desktop " & Application.ProductVersion
            LoadManagerPreferences2()


            butMessaging.Enabled = False
            butReport.Enabled = False
            butCreateReport.Enabled = False
            panGs.Visible = False
            LabelReportsPending.Visible = False
            WorkFlowsToolStripMenuItem.Enabled = False
            ToolsToolStripMenuItem.Enabled = False
            butDevices.Enabled = False
            ProjectToolStripMenuItem.Enabled = False

            SplitContainer1.Panel1Collapsed = True

            'Set AVA Environment Variables
            Try
                Dim sEnvironment As String = ""
                ' The map tile provider variable is written at user level only when it is missing
                ' or empty, so an existing user value is kept.
                sEnvironment = Environment.GetEnvironmentVariable("AVAArcGISProvider", EnvironmentVariableTarget.User)
                If sEnvironment = "" Or sEnvironment Is Nothing Then
                    sEnvironment = "http://kygisserver.ky.gov/arcgis/rest/services/WGS84WM_Services/Ky_TCM_Base_WGS84WM/MapServer/tile/{0}/{1}/{2}"
                    Environment.SetEnvironmentVariable("AVAArcGISProvider", sEnvironment, EnvironmentVariableTarget.User)
                End If
            Catch ex As Exception

            End Try

            ' Setup order here: reset settings and write projection files, then configure the
            ' workers and timers, then pick the first symbol and colour.
            ResetEMSettings()
            SavePRJFiles()
            m_WorkerGetMedia.WorkerSupportsCancellation = True
            m_TimerGetMedia.Interval = 30000
            m_TimerBackup.Interval = 3600000

            ' m_WorkerBackup is created only in this branch; sign-out later calls CancelAsync on
            ' it.
            m_WorkerBackup = New System.ComponentModel.BackgroundWorker()
            m_WorkerBackup.WorkerSupportsCancellation = True
            cboSym.SelectedIndex = 0
            cboColor.SelectedIndex = 0
        End If

    End Sub

    Private Sub txtAddressSearch_KeyDown(sender As Object, e As KeyEventArgs) Handles txtAddressSearch.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Pressing Enter runs the same handler as clicking the search button.
            butAddressSearch_Click(butAddressSearch, New EventArgs)
        End If
    End Sub

    Private Sub DataGridView2_SelectionChanged(sender As Object, e As EventArgs) Handles DataGridView2.SelectionChanged
        If m_GeoSearchActive = True Then
            If DataGridView2.SelectedRows.Count > 0 Then

                ' The selected row's fid is used as a row index into a copy of the bound table, so
                ' fid must match the row's position in that table.
                Dim iFid As Integer = CInt(DataGridView2.SelectedRows(0).Cells("fid").Value)
                Dim t As DataTable = CType(DataGridView2.DataSource, DataTable)
                Dim t2 As DataTable = t.Copy()

                ' Passing a row from the copy keeps anything SetLocationMarker does to it away
                ' from the grid's own data source.
                g_MapForm.SetLocationMarker(t2.Rows(iFid))

            End If
        Else

        End If
    End Sub

    Private Sub cboProjects_MouseWheel(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles cboProjects.MouseWheel
        ' WinForms delivers MouseWheel as HandledMouseEventArgs. Marking it handled stops the
        ' wheel from changing the selected project while the pointer is over the combo box.
        Dim ee As HandledMouseEventArgs = CType(e, HandledMouseEventArgs)
        ee.Handled = True
    End Sub

End Class
