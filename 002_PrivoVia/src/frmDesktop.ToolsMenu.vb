' Menu, toolbar and background handlers for the desktop form. They load saved search results into
' the grid and tree, download layer files, open tool dialogs and make a daily backup of workflow
' tables. Backup work runs on m_WorkerBackup: each timer tick starts it unless it is already
' running, and its completion re-enables the timer. Several dialogs are created per click and
' disposed after ShowDialog returns. m_SearchAddress and m_frmAdmin are kept as single instances,
' and their close handlers dispose the form and clear the field.
Imports System.Data.Services.Client
Imports System.Data.Common
Imports System.Data.Odbc
Imports System.Data.SQLite
Imports System.IO
Imports PrivoVia.GeoSyncGo
Imports PrivoVia.Web
Imports PrivoVia.GoWebData
Imports PrivoVia.DalneRexGoMobile
Imports PrivoVia.GeoSearchService
Imports System.ComponentModel
Imports PrivoVia.GeoMobileLibrary.Geometries
Imports GMap.NET.MapProviders

Partial Public Class frmDesktop
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Does nothing unless the search file exists under the web ID path. Rows are appended to the
    ''' grid's current table when there is one, so results pile up until butClearSearch_Click sets
    ''' the grid's DataSource to Nothing.
    ''' </summary>
    Private Sub FindCustomSearch()
        If File.Exists(g_RootWebIDPath & "\GeoSearchLayers\" & "GeoSyncGO.search.xml") = True Then
            Dim ds As DataSet = New DataSet()
            ' ReadSchema applies the column types saved in the file, and the rows are then read
            ' from its "search" table.
            ds.ReadXml(g_RootWebIDPath & "\GeoSearchLayers\" & "GeoSyncGO.search.xml", XmlReadMode.ReadSchema)
            Dim SearchRows = From row In ds.Tables("search").Rows

            Dim dt As System.Data.DataTable

            ' A fresh table gets all six columns. A table already bound to the grid may lack Desc
            ' and Type, and those two are always added together.
            If DataGridView2.DataSource Is Nothing Then
                dt = New System.Data.DataTable()
                dt.Columns.Add("Result")
                dt.Columns.Add("Desc")
                dt.Columns.Add("Type")
                dt.Columns.Add("Lat")
                dt.Columns.Add("Lng")
                dt.Columns.Add("FID")
            Else
                dt = DataGridView2.DataSource
                If Not DataTableColumnExists(dt, "desc") Then
                    dt.Columns.Add("Desc", GetType(String))
                    dt.Columns.Add("Type", GetType(String))
                End If

            End If
            Dim loc As String

            ' FID continues from the existing row count, so with 5 rows already in the grid the
            ' new rows get FID 5, 6 and so on.
            Dim fid As Integer = dt.Rows.Count
            For Each SRow In SearchRows
                loc = SRow(0) & "," & SRow(1) & "," & SRow(2) & "[" & SRow("latitude").ToString() & "," & SRow("longitude").ToString() & "]"
                Dim row As DataRow = dt.Rows.Add()
                row(0) = SRow(0)
                row("desc") = SRow(1)
                row("type") = SRow(2)
                row("lat") = SRow("latitude")
                row("lng") = SRow("longitude")
                row("fid") = fid
                fid += 1

                ' Each result becomes a root tree node, and its Tag holds the DataRow so the node
                ' can be traced back to the grid row.
                Dim rootNode As TreeNode = tvGC.Nodes.Add(row(0))
                rootNode.ImageIndex = 3
                rootNode.Tag = row
                For Each col As DataColumn In row.Table.Columns

                    ' Matching is on the lowercased caption, which defaults to the column name, so
                    ' "Desc" matches "desc". Result and FID get no child node.
                    Select Case col.Caption.ToLower
                        Case "desc"
                            ' A description containing "|" becomes one child node per part. For
                            ' example, "Main St|Unit 4" gives two children.
                            Dim l() As String = row(col.Caption).split("|")
                            Dim parent As TreeNode
                            For Each v As String In l
                                parent = rootNode.Nodes.Add(v)
                            Next
                        Case "type", "lat", "lng"
                            Dim parent As TreeNode = rootNode.Nodes.Add(col.Caption & ": " & row(col.Caption).ToString())
                    End Select

                Next
                ' In touch mode each root node is cloned into m_GSTreeNodes and the tree is
                ' emptied after every result, so tvGC never keeps more than one node.
                If g_UseTouch Then
                    m_GSTreeNodes.Add(rootNode.Clone)
                    tvGC.Nodes.Clear()
                End If
            Next
            ' The table is bound only after the loop, so the grid refreshes once with all new
            ' rows.
            DataGridView2.DataSource = dt
        End If

    End Sub

    Private Sub butClearSearch_Click(sender As Object, e As EventArgs) Handles butClearSearch.Click
        DataGridView2.RowHeadersVisible = False

        DataGridView2.DataSource = Nothing
        ' Clearing the flag and the location marker ends the active geo search along with the grid
        ' contents.
        m_GeoSearchActive = False
        g_MapForm.ClearLocationMarker()
    End Sub

    ''' <summary>
    ''' Runs on the background worker, so it must not touch controls. Any exception is swallowed,
    ''' and the run just ends, which re-enables the timer.
    ''' </summary>
    Private Sub m_WorkerBackup_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles m_WorkerBackup.DoWork
        Try

            Dim localpath As String
            localpath = CheckforSlash(g_RootData) & "GsGo\" & g_Blob.GoUser.GoUID & "\Backup"
            CreateFolder(localpath)


            ' The dated folder name is zero-padded year-month-day, for example 2024-03-07.
            localpath = localpath & "\" & System.DateTime.Now.Year.ToString & "-" & Format(System.DateTime.Now.Month, "00") & "-" & Format(System.DateTime.Now.Day, "00")
            CreateFolder(localpath)


            Dim Fds As DataSet
            Fds = modGetOdbcDataSet("dsn=gsgocmcloud", "select * from gsworkflows", "wf", "")
            If (Not (Fds Is Nothing)) Then
                ' For Each reads Fds.Tables(0).Rows once at the start, so reassigning Fds inside
                ' the loop does not change the list of workflow rows being walked.
                For Each k As DataRow In Fds.Tables(0).Rows
                    Fds = modGetOdbcDataSet("dsn=gsgocmcloud", "select * from " & k("wftable"), "wf", "")
                    If (Not (Fds Is Nothing)) Then
                        ' The ticks suffix keeps several runs on the same day from overwriting
                        ' each other's files.
                        Fds.WriteXml(localpath & "\" & k("wftable") & "." & DateTime.Now.Ticks.ToString & ".xml", XmlWriteMode.WriteSchema)
                    End If
                    ' Each workflow table has a companion table named with "Inspection" appended,
                    ' dumped in the same way.
                    Fds = modGetOdbcDataSet("dsn=gsgocmcloud", "select * from " & k("wftable") & "Inspection", "wf", "")
                    If (Not (Fds Is Nothing)) Then
                        Fds.WriteXml(localpath & "\" & k("wftable") & "Inspection." & DateTime.Now.Ticks.ToString & ".xml", XmlWriteMode.WriteSchema)
                    End If
                Next
            End If

            ' Sums the sizes of the files directly inside every backup folder (subfolders are not
            ' counted) and collects the folders dated before the 30-day cutoff.
            Dim clusterSize As Double = 0
            Dim Path As String = (CheckforSlash(g_RootData) & "GsGo\" & g_Blob.GoUser.GoUID & "\Backup")
            Dim backupFolder() As String = Directory.GetDirectories(Path)
            Dim listfolders As List(Of String) = New List(Of String)
            Dim datenow As DateTime = DateAdd(DateInterval.Day, -30, DateTime.Now)
            For Each folderPath As String In backupFolder
                Dim filename As String
                Dim parentPath As String
                GetFileName(folderPath, filename, parentPath)
                Dim month As Integer = 0
                Dim day As Integer = 0
                Dim year As Integer = 0
                Dim fn() As String

                fn = filename.Split("-"c)
                ' A folder name that does not split into three numbers throws here. The exception
                ' is swallowed, so that folder is never deleted but its files still count toward
                ' the total.
                Try
                    month = CInt(fn(0))

                    day = CInt(fn(1))


                    year = CInt(fn(2))

                    Dim sMonth As String = day.ToString & "/" & year.ToString & "/" & month.ToString
                    If IsDate(sMonth) Then
                        Dim sDate As DateTime = CDate(sMonth)
                        If (sDate < datenow) Then
                            listfolders.Add(folderPath)
                        End If
                    End If
                Catch ex As Exception

                End Try

                Dim folderfiles() As String
                folderfiles = Directory.GetFiles(folderPath)
                For Each filedbPath As String In folderfiles
                    Dim fiinfo As FileInfo = New FileInfo(filedbPath)
                    clusterSize = clusterSize + fiinfo.Length
                    fiinfo = Nothing
                Next
                GC.Collect()
            Next
            ' Old folders are removed only when the backups together exceed 1,000,000,000 bytes.
            ' For example, 1.2 GB in total with two expired folders deletes the files in both,
            ' then the folders themselves.
            If clusterSize > 1000000000 Then
                If listfolders.Count > 0 Then
                    For Each foldername As String In listfolders
                        Dim lfiles() As String
                        lfiles = Directory.GetFiles(foldername)
                        For Each m_file In lfiles
                            DeleteFile2(m_file)
                        Next
                        Try
                            ' Directory.Delete without recursion fails if a subfolder remains, and
                            ' that failure is ignored.
                            Directory.Delete(foldername)
                        Catch ex As Exception

                        End Try

                    Next
                End If
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Re-enabling the timer here means the next tick can only come after a run has finished.
    ''' </summary>
    Private Sub m_WorkerBackup_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles m_WorkerBackup.RunWorkerCompleted
        m_TimerBackup.Enabled = True
    End Sub

    Private Sub m_TimerBackup_Tick(sender As Object, e As EventArgs) Handles m_TimerBackup.Tick
        ' RunWorkerAsync throws if the worker is still busy, so a tick that arrives during a run
        ' is skipped.
        If (Not m_WorkerBackup.IsBusy) Then
            m_WorkerBackup.RunWorkerAsync()
        End If

    End Sub

    Private Sub ToolsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ToolsToolStripMenuItem.Click

    End Sub

    Private Sub ProjectToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ProjectToolStripMenuItem.Click

    End Sub

    Private Sub IPSToolsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles IPSToolsToolStripMenuItem.Click

        Dim ipsTools As New frmIPSTools
        ipsTools.ShowDialog()
        ipsTools.Dispose()
        ipsTools = Nothing


    End Sub

    ''' <summary>
    ''' The wait cursor comes on before the picker dialog opens. Every exit path turns it off and
    ''' disposes the dialog.
    ''' </summary>
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles butGetLayers.Click

        ShowWaitCursor(True)
        Dim s As New frmGetLayers
        s.ShowDialog()

        If s.Cancel Then
            ShowWaitCursor(False)
            s.Dispose()
            s = Nothing
            Return
        End If


        ' The active layer is set to none before any layer files are replaced on disk.
        SetLayertoNone()
        ShowWorkingGo(True, "Downloading layers...")
        ' DoEvents lets the working indicator paint before the blocking downloads start.
        Windows.Forms.Application.DoEvents()

        Try
            Dim searchList As List(Of String) = New List(Of String)
            Dim exceedLayer As List(Of String) = New List(Of String)
            ' Names are sorted case-insensitively by suffix. ".gse.xml.ini" files go to the
            ' renderer folder, "gosettings.xml" is never downloaded, and everything else goes to
            ' the search layer folder.
            For Each Item As ListViewItem In s.LSV.CheckedItems
                Dim txtlayername As String = Item.Text
                If txtlayername.ToLower.EndsWith(".gse.xml.ini") Then
                    exceedLayer.Add(txtlayername)
                    Continue For
                End If

                If txtlayername.ToLower.EndsWith("gosettings.xml") Then
                    Continue For
                End If
                searchList.Add(txtlayername)
            Next
            CreateFolder(CheckforSlash(g_RootData) & "common\Renderer")

            For Each bname In exceedLayer
                ' The local copy is deleted first, then fetched again from the "gotemplate"
                ' container.
                DeleteFile2(CheckforSlash(g_RootData) & "common\Renderer\" & bname)
                ' A failed download throws with the file name as the message, which stops all
                ' remaining downloads and is shown to the user.
                If Not g_Blob.DownloadTo("gotemplate", bname, CheckforSlash(g_RootData) & "common\Renderer") Then Throw New IOException(bname)
            Next

            For Each bname In searchList
                DeleteFile2(CheckforSlash(g_RootWebIDPath) & "GeoSearchLayers\" & bname)
                If Not g_Blob.DownloadTo("gotemplate", bname, CheckforSlash(g_RootWebIDPath) & "GeoSearchLayers") Then Throw New IOException(bname)
            Next

        Catch ex As Exception
            ShowWorkingGo(False, "")
            ShowMessageGo(False, "Layers could not be downloaded: " & ex.Message)
        End Try
        ShowWorkingGo(False, "")
        ShowWaitCursor(False)
        s.Dispose()
        s = Nothing

    End Sub


    Private Sub butSearchAddress_Click(sender As Object, e As EventArgs) Handles butSearchAddress.Click
        ' Only one address search window exists at a time. Once it is created, later clicks just
        ' show it again.
        If m_SearchAddress Is Nothing Then
            m_SearchAddress = New frmSearchAddress()
            m_SearchAddress.TopLevel = True

            m_SearchAddress.Left = Me.Left
            ' The window opens aligned with the desktop's left edge, 100 pixels below its top.
            m_SearchAddress.Top = Me.Top + 100
            m_SearchAddress.Show(Me)
        Else
            m_SearchAddress.Show(Me)
        End If
    End Sub

    Private Sub m_SearchAddress_FormClosing(sender As Object, e As FormClosingEventArgs) Handles m_SearchAddress.FormClosing
        Try
            ' Disposing and clearing the field on close makes the next click build a new window.
            m_SearchAddress.Dispose()
            m_SearchAddress = Nothing
        Catch ex As Exception

        End Try

    End Sub


    Private Sub BuildMapTilesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BuildMapTilesToolStripMenuItem.Click
        ' Both grid builders need an area selected on the map. Tiles use LoadFormTiles and grids
        ' use LoadForm on the same form class.
        If g_MapForm.MainMap.SelectedArea.IsEmpty = True Then
            ShowMessageGo(False, "Selected area is not found.")
            Return
        End If
        Dim s As New frmBuildGrids
        s.LoadFormTiles()
        s.ShowDialog()
        s.Dispose()
        s = Nothing


    End Sub

    Private Sub BuildMapGridsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BuildMapGridsToolStripMenuItem.Click
        If g_MapForm.MainMap.SelectedArea.IsEmpty = True Then
            ShowMessageGo(False, "Selected area is not found.")
            Return
        End If
        Dim s As New frmBuildGrids
        s.LoadForm()
        s.ShowDialog()
        s.Dispose()
        s = Nothing
    End Sub


    Private Sub InitialDamageReportToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InitialDamageReportToolStripMenuItem.Click
        Dim RptFullName As String = CheckforSlash(g_RootData) & "common\EM\Damage_initialreport2.exe"
        ' The report program runs only if it is present, and it receives the connection string for
        ' the DSN as its command-line argument. If it is missing, nothing happens.
        If File.Exists(RptFullName) = True Then
            Dim o As ODBCConnection
            Dim connectString As String = ""
            Dim L As New frmODBC
            Dim DsReports As DataTable = Nothing
            Dim dtcat As DataTable = Nothing

            connectString = GetConnectionString("DSN=GsGoCMCloud")

            System.Diagnostics.Process.Start(RptFullName, connectString)

        Else
        End If

    End Sub


    Private Sub ActiveEventsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ActiveEventsToolStripMenuItem.Click
        Try
            Dim o As ODBCConnection
            Dim connectString As String = ""
            Dim L As New frmODBC
            Dim DsReports As DataTable = Nothing
            Dim dtcat As DataTable = Nothing
            ' The event dialog loads its values from the DSN before it is shown. Any exception
            ' here is ignored.
            Dim fm As New frmODBCEventID
            fm.LoadValues("DSN=GsGoCMCloud")
            fm.ShowDialog()
            fm.Dispose()
            fm = Nothing
        Catch ex As Exception

        End Try

    End Sub

    Private Sub CheckforUpdates_Click(sender As Object, e As EventArgs) Handles menuAvailable.Click, CheckforUpdates.Click

        Dim UpdateCheck As Boolean = False
        Try

            ' Updates are offered only while m_fmap is Nothing. Otherwise the user is asked to
            ' sign out first.
            If ((m_fmap Is Nothing) = True) Then
                UpdateCheck = True
            End If
        Catch ex As Exception

        End Try
        If UpdateCheck = True Then
            Dim f As New frmCheckforUpdate

            f.ShowDialog()
            f.Dispose()
            f = Nothing
        Else
            ShowMessageGo(False, "Please sign out of your account before running any software updates.")

        End If


    End Sub


    Private Sub LabelReportsPending_Click(sender As Object, e As EventArgs) Handles LabelReportsPending.Click
        Dim f As New frmReportsPending
        Dim FlgRefresh As Boolean
        ShowWorkingGo(True, "Summarizing Reports")
        ' With a project login only the current project is summarized, otherwise all projects in
        ' m_Projects.
        If g_ProjectLogin = True Then
            Dim p As List(Of GoProjectEntity) = New List(Of GoProjectEntity)
            p.Add(g_GoProject)
            f.SetProjects(p)
        Else
            f.SetProjects(m_Projects)
        End If

        ' The summary is built before the dialog opens, while the working indicator is showing.
        f.GetSummary()
        ShowWorkingGo(False, "")
        f.ShowDialog()
        FlgRefresh = False
        FlgRefresh = f.FlgRefresh
        f.Dispose()
        f = Nothing
        ' If the dialog asks for a refresh, the open action runs again as though butOpen had been
        ' clicked.
        If FlgRefresh Then
            butOpen_Click(butOpen, New EventArgs())
        End If


    End Sub

    ''' <summary>
    ''' Does the same as LabelReportsPending_Click: same projects, same summary, same refresh on
    ''' close.
    ''' </summary>
    Private Sub MediaMonitoringToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MediaMonitoringToolStripMenuItem.Click

        Dim f As New frmReportsPending
        Dim FlgRefresh As Boolean
        ShowWorkingGo(True, "Summarizing Reports")
        If g_ProjectLogin = True Then
            Dim p As List(Of GoProjectEntity) = New List(Of GoProjectEntity)
            p.Add(g_GoProject)
            f.SetProjects(p)
        Else
            f.SetProjects(m_Projects)
        End If

        FlgRefresh = False

        f.GetSummary()
        ShowWorkingGo(False, "")
        f.ShowDialog()
        FlgRefresh = f.FlgRefresh
        f.Dispose()
        f = Nothing
        If FlgRefresh Then
            butOpen_Click(butOpen, New EventArgs())
        End If

    End Sub

    Private Sub AdminToolsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AdminToolsToolStripMenuItem.Click
        ' The admin form is shown only if the code typed into the prompt matches a fixed string.
        ' Otherwise the new instance is disposed straight away and the field stays Nothing.
        If m_frmAdmin Is Nothing Then
            m_frmAdmin = New frmManageContainers
            If InputBox("Enter Code: ", "DalneRex GO", "", CInt(Me.Left + (Me.Width / 2)), CInt(Me.Top + (Me.Height / 2))) = "mpyc" Then
                m_frmAdmin.Show()
            Else
                m_frmAdmin.Dispose()
                m_frmAdmin = Nothing
            End If
        Else
            ' An admin form that is already open is shown again without asking for the code.
            m_frmAdmin.Show()
        End If

    End Sub

    Private Sub m_frmAdmin_FormClosed(sender As Object, e As FormClosedEventArgs) Handles m_frmAdmin.FormClosed

        Try
            m_frmAdmin.Dispose()
            m_frmAdmin = Nothing
        Catch ex As Exception

        End Try

        ' When the program was started with an "admintools" command line, closing the admin form
        ' also closes the desktop.
        If Command().StartsWith("admintools") Then
            Try
                Close()
            Catch ex As Exception

            End Try

        End If

    End Sub

    Private Sub m_frmAdmin_FormClosing(sender As Object, e As FormClosingEventArgs) Handles m_frmAdmin.FormClosing

    End Sub

End Class
