' Connects the project to an external MS4 operations database, its companion ASIST programs and
' the cloud blob store. The database path from g_MS4 is kept in txtOperationsMdb, and that text
' box feeds the layer export, the mobile layer export and the upload, so a refresh of the path
' must come before those buttons act on a new database. The upload stages a copy of the database
' in a per-project toCloud folder and sends it to a blob path that depends on whether the user is
' a manager. The summary refresh pulls every cloud report, keeps those matching each form and the
' picker date range, and shows one collapsible row per form. As a side effect it fills
' m_ReportList, which the report-layer button later turns into an encrypted layer file, so a
' summary refresh must run first.
Imports System.Data.SQLite
Imports System.IO
Imports ICSharpCode.SharpZipLib
Imports CryptoXML
Imports System.Drawing
Public Class frmMS4Manager
    ''' <summary>
    ''' Set by the field initializer before the constructor body runs. The operations link handler
    ''' stores the CheckforSlash result back here, so later clicks reuse that value.
    ''' </summary>
    Private m_ProgramDir As String = g_MS4.FindMS4ProgramPath
    ''' <summary>
    ''' Holds every report that passed the form and date filters in GetSavedReports, across all
    ''' forms. Each summary refresh clears it, and butMakeReportLayer reads it.
    ''' </summary>
    Private m_ReportList As New List(Of GeoSyncGo.GoReportEntity)

    ''' <summary>
    ''' The three desktop layer files are written only when both a database path and a program path
    ''' come back non-empty. The completion message is shown either way.
    ''' </summary>
    Friend Sub GetMS4Settings(ByVal argProjectID As String)
        Try
            ShowWaitCursor(True)
            ' The boxes are blanked first, so if GetMS4DB throws they stay empty rather than
            ' showing the previous project's values.
            txtOperationsMdb.Text = ""
            txtAsistPath.Text = ""

            txtOperationsMdb.Text = g_MS4.GetMS4DB(chkFieldDB.Checked, argProjectID)
            txtAsistPath.Text = g_MS4.FindMS4ProgramPath

            If txtOperationsMdb.Text <> "" Then
                If txtAsistPath.Text <> "" Then
                    Dim path As String = ""
                    path = g_RootWebIDPath & "\GeoSearchLayers\MS4OutFalls.gse.xml"
                    ' All three layers come from the same database. Each call pairs one key with
                    ' one output file, and these names have no "m." prefix, unlike the mobile set
                    ' written by Button2.
                    WriteMS4PointstoXML(txtOperationsMdb.Text, "ofinfo", path)
                    path = g_RootWebIDPath & "\GeoSearchLayers\MS4StormFacilities.gse.xml"
                    WriteMS4PointstoXML(txtOperationsMdb.Text, "swinfo", path)
                    path = g_RootWebIDPath & "\GeoSearchLayers\MS4ConstructionSites.gse.xml"
                    WriteMS4PointstoXML(txtOperationsMdb.Text, "csinfo", path)
                End If
            End If
            ShowWaitCursor(False)
            g_Form.ShowMessage2(False, "MS4 Feature Layers Refreshed.")

        Catch ex As Exception
            ShowWaitCursor(False)
            g_Form.ShowMessage2(False, "Error occurred. " & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' The constructor disables this button for non-managers.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        GetMS4Settings(g_GoProject.GoProjectID)
    End Sub

    ''' <summary>
    ''' One handler serves three link labels and picks the program by the control's upper-cased
    ''' name. If the executable is missing nothing happens, and any exception is swallowed without a
    ''' message.
    ''' </summary>
    Private Sub ToolsOperations_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LLOpenStormwater.LinkClicked, LLOpenConstruction.LinkClicked, LLOpenOutfall.LinkClicked
        Try
            Dim filename As String = ""
            Dim ll As LinkLabel = DirectCast(sender, LinkLabel)
            m_ProgramDir = CheckforSlash(m_ProgramDir)


            Select Case ll.Name.ToUpper
                Case "LLOPENCONSTRUCTION"
                    filename = m_ProgramDir & "ASIST_cs.exe"
                    If File.Exists(filename) Then
                        ' The program path is quoted so that spaces in the install folder do not
                        ' split the command line. The mode switch is appended outside the quotes.
                        filename = """" & filename & """" & " /construction3404"
                        ' Shell starts the program and returns without waiting for it to exit.
                        Shell(filename, AppWinStyle.NormalFocus)
                    End If

                Case "LLOPENSTORMWATER"
                    filename = m_ProgramDir & "ASIST_sw.exe"
                    If File.Exists(filename) Then
                        filename = """" & filename & """" & " /stormwater3404"
                        Shell(filename, AppWinStyle.NormalFocus)
                    End If

                Case "LLOPENOUTFALL"
                    filename = m_ProgramDir & "ASIST_of.exe"
                    If File.Exists(filename) Then
                        filename = """" & filename & """" & " /outfall3404"
                        Shell(filename, AppWinStyle.NormalFocus)
                    End If

            End Select

        Catch ex As Exception

        End Try
    End Sub

    Private Sub LLOpenAsist_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LLOpenAsist.LinkClicked
        Try
            Dim filename As String = ""
            ' Unlike the operations handler, this one does not store the slashed path back into
            ' m_ProgramDir.
            filename = CheckforSlash(m_ProgramDir) & "ASIST_enterprise.exe"
            If File.Exists(filename) Then
                Shell("""" & filename & """", AppWinStyle.NormalFocus)
            End If
        Catch ex As Exception
        End Try
    End Sub


    Private Sub LLActivtyApp_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LLActivtyApp.LinkClicked
        Try
            Dim filename As String = ""
            ' This program is looked up under a separate path from g_MS4, not under m_ProgramDir.
            filename = CheckforSlash(g_MS4.FindActivityProgramPath) & "CDPMS4Forms.exe"
            If File.Exists(filename) Then
                Shell("""" & filename & """", AppWinStyle.NormalFocus)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Writes the same three layers under "m."-prefixed names. It uses whatever path
    ''' txtOperationsMdb holds now, without re-reading settings or checking for an empty path.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Try
            ShowWaitCursor(True)
            Dim path As String = ""
            path = g_RootWebIDPath & "\GeoSearchLayers\m.MS4OutFalls.gse.xml"
            WriteMS4PointstoXML(txtOperationsMdb.Text, "ofinfo", path)
            path = g_RootWebIDPath & "\GeoSearchLayers\m.MS4StormFacilities.gse.xml"
            WriteMS4PointstoXML(txtOperationsMdb.Text, "swinfo", path)
            path = g_RootWebIDPath & "\GeoSearchLayers\m.MS4ConstructionSites.gse.xml"
            WriteMS4PointstoXML(txtOperationsMdb.Text, "csinfo", path)

            ShowWaitCursor(False)
            g_Form.ShowMessage2(False, "MS4 Mobile Layers Refreshed.")

        Catch ex As Exception
            g_Form.ShowMessage2(False, "Error occurred. " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Upload sequence: ensure the toCloud and fromCloud folders exist under GsGo\&lt;GoUID&gt;,
    ''' empty toCloud, copy the database in as "&lt;DeviceID&gt;-Operations.mdb", then upload only
    ''' if connected. The copy overwrites any existing file and happens before the connection check,
    ''' so the staged file exists even when offline.
    ''' </summary>
    Private Sub butUploadOperations_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butUploadOperations.Click
        Try
            Dim gp As GeoSyncGo.GoProjectEntity
            CreateFolder(CheckforSlash(g_RootData) & "GsGo\" & g_GoProject.GoUID & "\" & "toCloud")
            CreateFolder(CheckforSlash(g_RootData) & "GsGo\" & g_GoProject.GoUID & "\" & "fromCloud")
            ' Emptying the staging folder leaves only this device's fresh copy in it.
            ClearFolder(CheckforSlash(g_RootData) & "GsGo\" & g_GoProject.GoUID & "\" & "toCloud")
            File.Copy(txtOperationsMdb.Text, CheckforSlash(g_RootData) & "GsGo\" & g_GoProject.GoUID & "\" & "toCloud\" & g_DeviceID & "-" & "Operations.mdb", True)

            If g_Blob.IsConnected Then
                butUploadOperations.Enabled = False
                ShowWorkingGo(True, "Uploading")
                ' DoEvents lets the disabled button and the working indicator repaint before the
                ' blocking upload starts.
                System.Windows.Forms.Application.DoEvents()

                ShowWaitCursor(True)
                ' WebID is fetched from the cloud only when it is empty. If the query returns
                ' Nothing, WebID stays empty and the user query below runs with that value.
                If g_GoProject.WebID = "" Then
                    gp = g_Blob.QueryGoProject(g_GoProject.GoProjectID, g_GoProject.GoUID)
                    If Not gp Is Nothing Then
                        g_GoProject.WebID = gp.WebID
                    End If
                End If
                'need to verify guid and webid so user access wont lock out
                g_Blob.QueryGoUser(g_GoProject.WebID, g_GoProject.GoUID)
                ' Both branches upload the same staged file. Managers send it to "<ProjectID>/a"
                ' and everyone else to "<ProjectID>/b".
                If g_IsManager Then

                    g_Blob.UploadTo(g_GoProject.GoProjectID & "/" & "a", CheckforSlash(g_RootData) & "GsGo\" & g_GoProject.GoUID & "\" & "toCloud\" & g_DeviceID & "-" & "Operations.mdb", "")

                Else
                    g_Blob.UploadTo(g_GoProject.GoProjectID & "/" & "b", CheckforSlash(g_RootData) & "GsGo\" & g_GoProject.GoUID & "\" & "toCloud\" & g_DeviceID & "-" & "Operations.mdb", "")

                End If
                ShowWaitCursor(False)

                ShowWorkingGo(False, "")
                System.Windows.Forms.Application.DoEvents()
                butUploadOperations.Enabled = True
            Else
                g_Form.ShowMessage2(False, "Not Connected...")
            End If

        Catch
            ' A failure anywhere, including the local copy, resets the cursor and re-enables the
            ' button so the user can retry.
            ShowWaitCursor(False)
            g_Form.ShowMessage2(False, "Upload failed")
            butUploadOperations.Enabled = True

        End Try
    End Sub
    ''' <summary>
    ''' Writes a zip at outPathname from the files that CompressFolder selects in folderName, at
    ''' compression level 3.
    ''' </summary>
    Private Sub CreateZip(ByVal outPathname As String, ByVal password As String, ByVal folderName As String)

        Dim fsOut As FileStream = File.Create(outPathname)
        Dim zipStream As New Zip.ZipOutputStream(fsOut)

        zipStream.SetLevel(3)       '0-9, 9 being the highest level of compression

        ' This setting will strip the leading part of the folder path in the entries, to
        ' make the entries relative to the starting folder.
        ' To include the full path for each entry up to the drive root, assign folderOffset = 0.
        Dim folderOffset As Integer = folderName.Length + (If(folderName.EndsWith("\"), 0, 1))

        CompressFolder(folderName, zipStream, folderOffset)

        zipStream.IsStreamOwner = True
        ' Makes the Close also Close the underlying stream
        zipStream.Close()
    End Sub
    ''' <summary>
    ''' Reads only the top level of the folder, since GetFiles is not recursive. Only files named
    ''' operations.mdb, in any letter case, are added; every other file is skipped.
    ''' </summary>
    Private Sub CompressFolder(ByVal path As String, ByVal zipStream As Zip.ZipOutputStream, ByVal folderOffset As Integer)

        Dim files As String() = IO.Directory.GetFiles(path)

        For Each filename As String In files
            Dim fi As New FileInfo(filename)
            If fi.Name.ToLower = "operations.mdb" Then
                Dim entryName As String = filename.Substring(folderOffset)  ' Makes the name in zip based on the folder
                entryName = Zip.ZipEntry.CleanName(entryName)       ' Removes drive from name and fixes slash direction
                Dim newEntry As New Zip.ZipEntry(entryName)
                newEntry.DateTime = fi.LastWriteTime            ' Note the zip format stores 2 second granularity
                ' The entry size is set before any data is written, taken from the file length on
                ' disk.
                newEntry.Size = fi.Length

                zipStream.PutNextEntry(newEntry)

                ' Zip the file in buffered chunks
                ' the "using" will close the stream even if an exception occurs
                Dim buffer As Byte() = New Byte(4095) {}
                Using streamReader As FileStream = IO.File.OpenRead(filename)
                    Core.StreamUtils.Copy(streamReader, zipStream, buffer)
                End Using
                zipStream.CloseEntry()
            End If
        Next
    End Sub
    Private Sub butDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDownload.Click
        Try

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Setting SelectedIndex raises cboReportDates_SelectedIndexChanged. The lines after it then
    ''' set a seven-day window explicitly, whatever the text of item 0 is.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        cboReportDates.SelectedIndex = 0
        cboReportDates.DropDownStyle = ComboBoxStyle.DropDownList
        DT1.Value = DateAdd(DateInterval.Day, -7, Date.Now)
        DT2.Value = Date.Now
        DT1.Enabled = False
        DT2.Enabled = False
        ' Non-managers cannot regenerate the desktop or mobile layers.
        If Not g_IsManager Then
            Button1.Enabled = False
            Button2.Enabled = False
        End If
        txtOperationsMdb.Text = ""
        txtAsistPath.Text = ""

        txtOperationsMdb.Text = g_MS4.GetMS4DB(chkFieldDB.Checked, g_GoProject.GoProjectID)
        txtAsistPath.Text = g_MS4.FindMS4ProgramPath

        ' A mismatch turns the path box red. Only Button3 sets it back to white.
        If Not g_MS4.ValidPCPath Then
            g_Form.ShowMessage2(False, "Warning: Operations database path mismatch. Make sure ASIST is pointed to correct database.")
            txtOperationsMdb.BackColor = Color.Red
        End If

        'remove report tab until ready
        TabControl1.TabPages.RemoveAt(1)
    End Sub

    ''' <summary>
    ''' Re-reads both paths for the current project. The box colour is then set from ValidPCPath, so
    ''' a corrected path clears the red warning.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Try
            txtOperationsMdb.Text = g_MS4.GetMS4DB(chkFieldDB.Checked, g_GoProject.GoProjectID)
            txtAsistPath.Text = g_MS4.FindMS4ProgramPath
            If Not g_MS4.ValidPCPath Then
                g_Form.ShowMessage2(False, "Warning: Operations database path mismatch. Make sure ASIST is pointed to correct database.")
                txtOperationsMdb.BackColor = Color.Red
            Else
                txtOperationsMdb.BackColor = Color.White
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Clearing the list and the panel and setting RowCount to 0 lets AddtoLayout start its first
    ''' group at row index 0. When offline, the panel is simply left empty.
    ''' </summary>
    Private Sub butRefreshSummary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butRefreshSummary.Click
        Try
            Dim goxml As New GoXMLHandler
            Dim ds As DataSet
            m_ReportList.Clear()
            With TableLayoutPanel1
                .Controls.Clear()
                .RowCount = 0
                .AutoScroll = True
            End With

            'only refresh if connected to cloud.
            If g_Blob.IsConnected Then
                ' Form definitions are written before the list is read, so GetListofForms sees the
                ' current project's forms.
                goxml.WriteFormstoXML(g_GoProject.GoProjectID, "")
                Dim forms As List(Of GoXMLHandler.objForm) = goxml.GetListofForms("")
                For Each gf As GoXMLHandler.objForm In forms
                    ' Each form triggers a fresh query of all project reports, and matches
                    ' accumulate in m_ReportList across forms. A Nothing result from a failed
                    ' parse simply skips that form.
                    ds = GetSavedReports(gf.GoForm)
                    If Not ds Is Nothing Then
                        If ds.Tables(0).Rows.Count > 0 Then
                            AddtoLayout(ds, gf.GoForm)
                        End If
                    End If
                Next
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the clicked report from its row's "xml" cell and writes it, with schema, to the
    ''' fixed file _Temp\tmp.xml. It then opens it in frmReport using the form entity AddtoLayout
    ''' stored in the grid's Tag. A double-click on the header row gives RowIndex -1, and the
    ''' resulting exception is swallowed.
    ''' </summary>
    Private Sub ReportDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs)
        Try
            Dim path As String = ""
            Dim RowIndex As Integer = e.RowIndex
            Dim ds As DataSet
            Dim dg As DataGridView = sender
            ' The "xml" column is filled by GetSavedReports with the report XML already unescaped.
            Dim sr As New StringReader(dg.Rows(RowIndex).Cells("xml").Value)
            ds = New DataSet()
            ds.ReadXml(sr)

            path = CheckforSlash(g_RootData) & "_Temp\tmp.xml"
            ds.WriteXml(path, XmlWriteMode.WriteSchema)

            Dim frm As New frmReport
            frm.OpenExistingReport(dg.Tag, path, "")
            frm.StartPosition = FormStartPosition.CenterParent

            ' The dialog is modal, so the shared temp file cannot be overwritten by another
            ' double-click while the report is open.
            frm.ShowDialog(g_Form)
            frm.Dispose()
            frm = Nothing


        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The sender is the small button placed inside a group's header label, so sender.parent is
    ''' that label and its row identifies the group. The grid and the label tagged 1 (the toolbar)
    ''' in that row are toggled, while the header, tagged 0, stays visible.
    ''' </summary>
    Private Sub ExpandButtonClicked(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            With TableLayoutPanel1
                Dim row As Integer = .GetRow(sender.parent)
                For Each c As Object In .Controls
                    If TypeOf c Is DataGridView Then
                        If .GetRow(c) = row Then
                            c.visible = Not c.visible
                        End If

                    End If
                    If TypeOf c Is Label Then
                        ' Tag holds a boxed Integer set in AddtoLayout, and the late-bound
                        ' comparison with 1 picks out the toolbar label.
                        If .GetRow(c) = row And c.tag = 1 Then
                            c.visible = Not c.visible
                        End If
                    End If
                Next
            End With
        Catch ex As Exception

        End Try
    End Sub

    Private Sub SendtoAsist(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            g_Form.ShowMessage2(False, "Send to ASIST")
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Requires two confirmations. If the second is declined, proceed stays False and no cancel
    ''' message is shown. The sender is a link label inside the toolbar label, whose row locates the
    ''' group's grid. Each report is written to ReportBackup and deleted from the cloud only if its
    ''' backup file then exists.
    ''' </summary>
    Private Sub BackupandDelete(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Dim proceed As Boolean = False
            Dim msg As String = "Are you sure you want to proceed with Backup and Delete? "
            msg += vbCrLf
            msg += "Reports will be backed up to ...\" & g_GoProject.GoProjectID & "\ReportBackup"
            msg += " before being permanently deleted from cloud storage"

            If g_Form.ShowMessage2(True, msg) Then
                If g_Form.ShowMessage2(True, "Are you sure????") Then
                    proceed = True
                End If
            Else
                g_Form.ShowMessage2(False, "Cancelled")
                proceed = False
            End If

            Dim dg As DataGridView = Nothing
            ' Controls are compared by row, so this relies on AddtoLayout putting exactly one grid
            ' in each group's row.
            Dim row As Integer = TableLayoutPanel1.GetRow(sender.parent)
            For Each c As Object In TableLayoutPanel1.Controls
                If TypeOf c Is DataGridView Then
                    If TableLayoutPanel1.GetRow(c) = row Then
                        dg = c
                    End If
                End If
            Next
            Dim success As Boolean = False
            Dim filename As String = ""
            Dim rowsdeleted As Integer = 0
            Dim xmlloaded As Integer = 0
            If Not dg Is Nothing And proceed Then
                'get formname first
                Dim GoPForm As GeoSyncGo.GoPFormEntity = dg.Tag 'gets formname
                ' The total is taken before the loop, so any row whose backup or deletion fails
                ' makes the final counts differ.
                xmlloaded = dg.Rows.Count
                ' The backup folder sits under g_RootWebIDPath.
                Dim backuppath As String = CheckforSlash(g_RootWebIDPath) & "ReportBackup"
                CreateFolder(backuppath)

                If IO.Directory.Exists(backuppath) Then
                    For Each row2 As DataGridViewRow In dg.Rows
                        ' Cells(1) is the Name column, which GetSavedReports fills with the
                        ' ReportID. For form "Outfall Inspection" and report "r1", the file is
                        ' "Outfall Inspection-r1.goreport.xml".
                        filename = GoPForm.FormName & "-" & row2.Cells(1).Value & ".goreport.xml"
                        Dim sr As New StringReader(row2.Cells("xml").Value)

                        Dim sds As DataSet
                        sds = New DataSet()
                        sds.ReadXml(sr)

                        sds.WriteXml(backuppath & "\" & filename, XmlWriteMode.WriteSchema)
                        ' Deleting only after the backup file is confirmed on disk means a failed
                        ' write leaves that report in the cloud.
                        If File.Exists(backuppath & "\" & filename) Then
                            Dim gr As GeoSyncGo.GoReportEntity = g_Blob.QueryGoReport(g_GoProject.GoProjectID, row2.Cells(1).Value)
                            If Not gr Is Nothing Then
                                If g_Blob.DeleteGoReport(gr) Then
                                    rowsdeleted += 1
                                End If
                            End If
                        End If
                    Next
                End If
                ' Success needs every row deleted. With 5 rows and 4 deletions the failure message
                ' shows, even though those 4 reports are already gone. The grid is not refreshed
                ' either way.
                If rowsdeleted = xmlloaded Then
                    success = True
                End If
                If Not success Then
                    g_Form.ShowMessage2(False, "Backup and delete process failed.")
                Else
                    g_Form.ShowMessage2(False, "Backup and delete process was successfully completed.")
                End If
            End If

        Catch ex As Exception
            g_Form.ShowMessage2(False, "Error in backup and delete " & vbCrLf & ex.Message)
        End Try
    End Sub
    Private Sub ExportReports(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub ZoomTo(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    ''' <summary>
    ''' Adds one group as a new row holding three controls: a header label (Tag 0), a hidden toolbar
    ''' label (Tag 1) and a hidden read-only grid. ExpandButtonClicked and BackupandDelete both find
    ''' a group's controls by this shared row number and these tags.
    ''' </summary>
    Private Sub AddtoLayout(ByVal argDS As DataSet, ByVal argForm As GeoSyncGo.GoPFormEntity)
        Try
            With TableLayoutPanel1
                .RowCount += 1 'start new row for each object
                Dim tl As New Label
                tl.BackColor = Color.DarkGray
                tl.Font = New Font("Segoe UI", 11, FontStyle.Bold)
                tl.Visible = True
                tl.AutoSize = False
                ' For form "Outfall Inspection", description "Monthly" and 3 rows, the text is
                ' "Outfall Inspection- >Monthly[3]".
                tl.Text = argForm.FormName & "- >" & argForm.FormDescription & "[" & argDS.Tables(0).Rows.Count.ToString & "]"
                ' Padding to the length plus 5 adds exactly five leading spaces, leaving room for
                ' the expand button placed at left 2.
                tl.Text = tl.Text.PadLeft(tl.Text.Length + 5)
                tl.Dock = DockStyle.Fill
                tl.Height = 24
                tl.Tag = 0
                .Controls.Add(tl)
                .SetRow(tl, .RowCount - 1)

                Dim btn As New Button
                btn.Width = 15
                btn.Height = 15
                btn.Visible = True

                AddHandler btn.Click, AddressOf ExpandButtonClicked
                ' The button is a child of the header label so that its Parent gives
                ' ExpandButtonClicked the row to toggle.
                tl.Controls.Add(btn)
                btn.Left = 2
                btn.Top = 2

                Dim p1 As New Label
                p1.AutoSize = False
                p1.Text = ""
                p1.Height = 30
                p1.Visible = False
                p1.Dock = DockStyle.Fill

                .Controls.Add(p1)
                .SetRow(p1, .RowCount - 1)
                p1.Tag = 1


                btn = New Button
                btn.Height = 5
                btn.Width = 5
                btn.AutoSize = True
                btn.Visible = True
                btn.Image = My.Resources.zoomto
                btn.Top = 0
                btn.Left = 0
                AddHandler btn.Click, AddressOf ZoomTo
                p1.Controls.Add(btn)
                ' l tracks the next free x position. With a zoom button of width w at left 0, the
                ' export button goes at w + 5 and l becomes w + 5 plus the export button's width.
                Dim l As Single = btn.Width + btn.Left

                btn = New Button
                btn.Height = 5
                btn.Width = 5
                btn.AutoSize = True
                btn.Visible = True
                btn.Image = My.Resources.export
                btn.Top = 0
                btn.Left = l + 5
                p1.Controls.Add(btn)
                AddHandler btn.Click, AddressOf ExportReports
                l = l + 5 + btn.Width

                ' Only managers get the Backup and Delete link. The Send to ASIST link is added
                ' only for the two form names listed, compared in lower case.
                If g_IsManager Then
                    Dim ll As New LinkLabel
                    ll.AutoSize = True
                    ll.Visible = True
                    ll.Top = 5
                    ll.Left = l + 5
                    ll.Text = "Backup and Delete..."
                    ll.LinkColor = Color.Blue
                    AddHandler ll.LinkClicked, AddressOf BackupandDelete
                    p1.Controls.Add(ll)
                    l = l + 5 + ll.Width
                    Select Case argForm.FormName.ToLower
                        Case "outfall inspection", "construction site inspection"
                            ll = New LinkLabel
                            ll.AutoSize = True
                            ll.Visible = True
                            ll.Top = 5
                            ll.Left = l + 5
                            ll.Text = "Send to ASIST..."
                            ll.LinkColor = Color.Blue
                            AddHandler ll.LinkClicked, AddressOf SendtoAsist
                            p1.Controls.Add(ll)
                    End Select
                End If

                Dim dgv As New DataGridView
                dgv.AllowUserToAddRows = False
                dgv.AllowUserToDeleteRows = False
                dgv.AllowUserToOrderColumns = False
                dgv.SelectionMode = DataGridViewSelectionMode.FullRowSelect
                dgv.ReadOnly = True
                ' Columns come from GetSavedReports: LastUpdated, Name, one column per non-group
                ' form field, and xml.
                dgv.DataSource = argDS.Tables(0)
                dgv.Dock = DockStyle.Fill
                dgv.Visible = False
                AddHandler dgv.CellMouseDoubleClick, AddressOf ReportDoubleClick
                ' The form entity in Tag is what ReportDoubleClick and BackupandDelete read back.
                dgv.Tag = argForm
                .Controls.Add(dgv)
                .SetRow(dgv, .RowCount - 1)
            End With
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Returns a one-table dataset of this form's reports within the picker range, or Nothing on
    ''' any error. Every call queries all project reports and reparses each non-empty ReportXML. The
    ''' first matching report defines the field columns, so a later report carrying a field name not
    ''' among them throws, and the whole form is dropped.
    ''' </summary>
    Private Function GetSavedReports(ByVal argFM As GeoSyncGo.GoPFormEntity) As DataSet
        Try
            Dim ds As New DataSet
            Dim dsxml As New DataSet
            Dim gxml As New GoXMLHandler
            Dim dt As DataTable = dsxml.Tables.Add
            dt.Columns.Add("LastUpdated", GetType(DateTime))
            dt.Columns.Add("Name", GetType(String))

            Dim fs As List(Of GeoSyncGo.GoReportEntity) = g_Blob.QueryGoReports(g_GoProject.GoProjectID)

            Dim loadxml As Boolean = False
            For Each gr As GeoSyncGo.GoReportEntity In fs
                loadxml = True
                If gr.ReportXML <> "" And loadxml Then
                    ' The unescaped text is written back into the entity, so the copy in
                    ' m_ReportList and the xml column hold plain XML.
                    gr.ReportXML = Uri.UnescapeDataString(gr.ReportXML)
                    Dim sr As New StringReader(gr.ReportXML)
                    ds = New DataSet
                    ds.ReadXml(sr)
                    If ds.Tables.Count <> 0 Then
                        Dim id As String = gxml.GetXMLValue2(ds.Tables(0), "formid")
                        'load reports for the selected form
                        If id = argFM.FormID.ToLower Then
                            ' The value from GetXMLValue2 is converted implicitly to a Date. Text
                            ' that cannot be converted throws, and the method returns Nothing.
                            Dim reportDate As Date = gxml.GetXMLValue2(ds.Tables(0), "lastupdated")
                            ' The start includes the picker's time of day; the end takes in the
                            ' whole of the end day.
                            If reportDate >= DT1.Value And reportDate < DT2.Value.Date.AddDays(1) Then 'see if date range is set
                                m_ReportList.Add(gr)
                                Dim dr As DataRow = dt.Rows.Add
                                dr(1) = gr.ReportID
                                dr(0) = gxml.GetXMLValue2(ds.Tables(0), "lastupdated")
                                ' A count of exactly 2 means only LastUpdated and Name exist,
                                ' which is true only for the first matching report. A duplicate
                                ' field name among its rows makes Columns.Add throw.
                                If dsxml.Tables(0).Columns.Count = 2 Then 'add columns
                                    For Each row As DataRow In ds.Tables(0).Rows
                                        ' Each report row holds the field name in column 0 and a
                                        ' type in column 2. Rows typed "group" are skipped both
                                        ' when columns are created and when values are filled.
                                        If row(2).ToString.ToLower <> "group" Then
                                            dsxml.Tables(0).Columns.Add(row(0), GetType(String))
                                        End If
                                    Next
                                    dsxml.Tables(0).Columns.Add("xml", GetType(String))
                                End If
                                dr.Item("xml") = gr.ReportXML
                                For Each row As DataRow In ds.Tables(0).Rows
                                    If row(2).ToString.ToLower <> "group" Then


                                        dr.Item(row(0)) = row.Item("value")


                                    End If
                                Next
                            End If
                        End If
                    End If
                    ds.Dispose()
                    ds = Nothing
                End If
            Next

            ' When nothing matches, the table has zero rows and only the two fixed columns, and
            ' butRefreshSummary_Click skips it.
            Return dsxml
        Catch ex As Exception
            System.Diagnostics.Debug.WriteLine(ex.Message)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Sets the pickers from the selected text. Only "custom" enables them for editing, and any
    ''' unlisted text leaves them unchanged.
    ''' </summary>
    Private Sub cboReportDates_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboReportDates.SelectedIndexChanged
        Try
            Dim daysinmonth As Integer
            Dim monthnumber As Integer
            Dim yearnumber As Integer
            Dim currentyear As Integer

            Select Case cboReportDates.Text.ToLower
                Case "last 7 days"
                    DT1.Value = DateAdd(DateInterval.Day, -7, Date.Now)
                    DT2.Value = Date.Now
                    DT1.Enabled = False
                    DT2.Enabled = False
                Case "last 30 days"
                    DT1.Value = DateAdd(DateInterval.Day, -30, Date.Now)
                    DT2.Value = Date.Now
                    DT1.Enabled = False
                    DT2.Enabled = False
                Case "last month"
                    monthnumber = Date.Now.Month
                    currentyear = Date.Now.Year
                    If monthnumber = 1 Then
                        monthnumber = 12
                    Else
                        monthnumber = monthnumber - 1
                    End If
                    ' The resulting month is 12 only when the current month was January, so the
                    ' year moves back exactly then. A March selection gives February of the same
                    ' year, with 28 or 29 days from DaysInMonth.
                    If monthnumber = 12 Then
                        yearnumber = currentyear - 1
                    Else
                        yearnumber = currentyear
                    End If
                    daysinmonth = Date.DaysInMonth(yearnumber, monthnumber)
                    DT1.Value = New Date(yearnumber, monthnumber, 1)
                    ' DT2 lands on midnight of the last day, but GetSavedReports extends its upper
                    ' bound to the end of that day, so the whole day counts.
                    DT2.Value = New Date(yearnumber, monthnumber, daysinmonth)
                    DT1.Enabled = False
                    DT2.Enabled = False
                Case "this month"
                    monthnumber = Date.Now.Month
                    currentyear = Date.Now.Year
                    yearnumber = currentyear
                    daysinmonth = Date.DaysInMonth(yearnumber, monthnumber)
                    DT1.Value = New Date(yearnumber, monthnumber, 1)
                    DT2.Value = New Date(currentyear, monthnumber, daysinmonth)
                    DT1.Enabled = False
                    DT2.Enabled = False
                ' "custom" starts from the current calendar month and then lets the user change
                ' both ends.
                Case "custom"
                    monthnumber = Date.Now.Month
                    currentyear = Date.Now.Year
                    yearnumber = currentyear
                    daysinmonth = Date.DaysInMonth(yearnumber, monthnumber)
                    DT1.Value = New Date(yearnumber, monthnumber, 1)
                    DT2.Value = New Date(currentyear, monthnumber, daysinmonth)
                    DT1.Enabled = True
                    DT2.Enabled = True
            End Select
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Builds the layer from whatever m_ReportList holds from the last summary refresh, which is
    ''' empty if none has run. The title uses the combo's current text, even if that was changed
    ''' after the refresh. The result is written as ReportLayer.gse.xml.enc, encrypted with the
    ''' project id, and any failure is swallowed silently.
    ''' </summary>
    Private Sub butMakeReportLayer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butMakeReportLayer.Click
        Try
            Dim goxml As New GoXMLHandler
            Dim ds As DataSet = goxml.BuildGseXMLfromReports2(m_ReportList, "Reports - " & cboReportDates.Text)
            Dim path As String = CheckforSlash(g_RootWebIDPath) & "GeoSearchLayers\" & "ReportLayer.gse.xml"
            Dim enc As New XMLEncryptor(g_GoProject.GoProjectID, "mpyc")
            enc.WriteEncryptedXML(ds, path & ".enc")

        Catch ex As Exception

        End Try
    End Sub
End Class
