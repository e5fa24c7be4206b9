' Lists inspection reports grouped by form in a scrolling TableLayoutPanel, one section per form
' with a header, a hidden toolbar row and a hidden grid. Sections are filled either from cloud
' storage through g_Blob, within the DT1 to DT2 date range, or from local XML files linked to one
' map object. Buttons in a section find their grid by sharing its table row, then open a report in
' an embedded frmReport, export it, back it up and delete it, or run an SQL update. m_ReportView
' holds the single open viewer; its panel is borrowed into SplitContainer2.Panel2 and must be
' handed back before the viewer is disposed. A second tab lists unsent report files from the insp
' folder and uploads them, and a groups editor keeps named sets of forms in GroupForms.txt.
Imports System.IO

Imports System.Web

Public Class frmReportManager

    ''' <summary>
    ''' Names of the project's forms collected by LoadActiveFormsList; butSelectForms_Click offers
    ''' them in its picker, so the picker is empty for non-managers or when storage is not
    ''' connected.
    ''' </summary>
    Dim m_ActiveForms As New List(Of String)

    ''' <summary>
    ''' A named set of forms; Forms is one comma-separated string of form names, the same text
    ''' written after the '|' in GroupForms.txt. Being a structure, a copy taken from a ListViewItem
    ''' Tag must be assigned back to that Tag for a change to stick.
    ''' </summary>
    Private Structure FormGroup
        Dim Name As String
        Dim Forms As String
    End Structure

    ''' <summary>
    ''' Report entities kept by GetSavedReports when they pass the form and date filters;
    ''' butMakeReportLayer_Click builds its layer from this list, and ClearReport and
    ''' GetLinkedReports empty it, so after a linked-map load it holds nothing.
    ''' </summary>
    Dim m_ReportList As New List(Of GeoSyncGo.GoReportEntity)

    Dim m_IsLinkedMap As Boolean = False

    ''' <summary>
    ''' Read by AddtoLayout as each section is built, by EditReport and by the back-button handler;
    ''' set it before GetLinkedReports runs, because buttons already created keep the state they
    ''' were built with.
    ''' </summary>
    Friend Property IsLinkedMap() As Boolean
        Get
            Return m_IsLinkedMap
        End Get
        Set(value As Boolean)
            m_IsLinkedMap = value
        End Set
    End Property

    ''' <summary>
    ''' Switches the window to the linked-map layout by hiding the left panel, showing the
    ''' linked-map toolstrip and retitling the first tab; IsLinkedMap itself is not changed here.
    ''' </summary>
    Friend Sub SetLinkedMap()

        SplitContainer1.Panel1Collapsed = True
        ToolStripLM.Visible = True
        TabControl1.TabPages(0).Text = "Linked Reports..."
    End Sub

    Sub New()
        InitializeComponent()

        ToolStripLM.Visible = False
        FireMainDropDown.Visible = False

        ' Setting SelectedIndex raises cboReportDates_SelectedIndexChanged, which sets a range for
        ' the first entry; the next lines then fix the range to the last seven days with both
        ' pickers locked, whatever that entry is.
        cboReportDates.SelectedIndex = 0
        cboReportDates.DropDownStyle = ComboBoxStyle.DropDownList
        DT1.Value = DateAdd(DateInterval.Day, -7, Date.Now)
        DT2.Value = Date.Now
        DT1.Enabled = False
        DT2.Enabled = False

        ' Passing AllFormsItem as the sender copies its text into DropForms, so the drop-down
        ' starts on the all-forms entry.
        SetActiveFormsList(AllFormsItem, New System.EventArgs)

        LoadActiveFormsList()

        ' Removes the third tab page; index 2 counts from zero, so this depends on the designer
        ' order of the tabs.
        TabControl1.TabPages.RemoveAt(2)

        DropForms.Enabled = False

    End Sub

    ''' <summary>
    ''' Rebuilds the list from XML files held locally for one linked map object: argMUIDG names the
    ''' subfolder of g_RootMediaRepFolder that GetLocalReports reads. Each form with at least one
    ''' such report gets a section through AddtoLayout. Any exception ends the loop silently,
    ''' leaving the sections built so far.
    ''' </summary>
    Friend Sub GetLinkedReports(ByVal argMUIDG As String)
        Dim m_HelpDataSet As DataSet
        Dim argFM As GoXMLHandler.objForm
        Try
            Dim m_GoXMLHandler As New GoXMLHandler

            Dim repfolder As String = CheckforSlash(g_RootWebIDPath) & "Reports\"

            ' Emptied here because GetLocalReports never adds to this list, so
            ' butMakeReportLayer_Click has nothing to write after a linked load.
            m_ReportList.Clear()
            With TableLayoutPanel1
                .Controls.Clear()

                .RowCount = 0
                .AutoScroll = True
                .Visible = True

            End With

            ' Shows only the list side of SplitContainer2; the report side is opened later by
            ' EditReport or ReportDoubleClick.
            SplitContainer1.Panel1Collapsed = True
            SplitContainer2.Visible = True
            SplitContainer2.Panel1Collapsed = False
            SplitContainer2.Panel2Collapsed = True


            ' WriteFormstoXML runs before GetListofForms so the list is read from freshly written
            ' data; the same pair appears in butRefreshSummary_Click and butOpenReport_Click.
            m_GoXMLHandler.WriteFormstoXML(g_GoProject.GoProjectID, "")
            Dim fList = m_GoXMLHandler.GetListofForms("")


            For Each argFM In fList

                m_HelpDataSet = GetLocalReports(argFM.GoForm, argMUIDG)
                If Not m_HelpDataSet Is Nothing Then
                    ' GetLocalReports returns a table even when no file matches, holding only the
                    ' LastUpdated column and no rows, so the row count decides whether a section
                    ' is added.
                    If m_HelpDataSet.Tables(0).Rows.Count > 0 Then
                        AddtoLayout(m_HelpDataSet, argFM.GoForm)

                        ' The project type is compared case-sensitively here, whereas ClearReport
                        ' lowercases it before comparing.
                        If g_GoProject.IxtaVikType = "fire" Then
                            FireMainDropDown.Enabled = True
                        End If


                    End If ' End If m_HelpDataSet.Tables(0).Rows.Count > 0 Then

                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Empties the report sections and closes any open viewer, then sets the sync and add buttons
    ''' from the connection state and the user's role. Because unchecking butSync raises
    ''' butSync_CheckedChanged, butAddReport is disabled along with it.
    ''' </summary>
    Friend Sub ClearReport()
        m_ReportList.Clear()

        With TableLayoutPanel1
            .Controls.Clear()
            .RowCount = 0
            .AutoScroll = True
        End With

        If Not m_ReportView Is Nothing Then
            ' Panel1 was moved into SplitContainer2.Panel2 to show the report inside this window.
            ' It must go back to its own form before Dispose, or it stays here and is not freed
            ' with the form. Close runs m_ReportView_FormClosing, which disposes the view and
            ' clears it.
            m_ReportView.Panel1.Parent = m_ReportView
            m_ReportView.Close()
            If Not m_ReportView Is Nothing Then
                m_ReportView.Dispose()
                m_ReportView = Nothing
            End If

        End If

        'CHECK IF CONNECTION TO AZURE STORAGE
        If g_Blob.IsConnected Then
            butSync.Enabled = True
        Else
            ' When storage is not connected, butSync is forced off; the change of Checked makes
            ' the CheckedChanged handler swap its image and disable butAddReport.
            butSync.Checked = False
            butSync.Enabled = False
        End If

        'CHECK IF MANAGER - IF NOT DISABLE STUFF...
        If Not g_IsManager Then
            ' Non-managers lose sync and add rights first; sync is re-enabled only when connected
            ' and the 'editmedia' permission reads as a nonzero number. Val returns 0 for text
            ' that does not start with a number, so such a permission keeps sync off.
            butSync.Checked = False
            butSync.Enabled = False
            butAddReport.Enabled = False

            If g_Blob.IsConnected Then
                If Not Val(CheckCurrentPermission("editmedia")) = 0 Then
                    butSync.Enabled = True

                End If
            End If

        End If

        If g_GoProject.IxtaVikType.ToLower = "fire" Then
            FireMainDropDown.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' Reloads the cloud report list for the date range in DT1 and DT2. Nothing is loaded when
    ''' storage is not connected, and an exception leaves whatever sections were added before it.
    ''' </summary>
    Private Sub butRefreshSummary_Click(sender As System.Object, e As System.EventArgs) Handles butRefreshSummary.Click

        ShowWaitCursor(True)
        Dim m_HelpDataSet As DataSet
        Try
            Dim m_GoXMLHandler As New GoXMLHandler

            Dim repfolder As String = CheckforSlash(g_RootWebIDPath) & "Reports\"

            ClearReport()

            If g_Blob.IsConnected Then
                m_GoXMLHandler.WriteFormstoXML(g_GoProject.GoProjectID, "")
                Dim fList = m_GoXMLHandler.GetListofForms("")
                For Each argFM As GoXMLHandler.objForm In fList
                    ' GetSavedReports queries every report of the project again for each form and
                    ' keeps only that form's reports, so one storage query is made per listed
                    ' form.
                    m_HelpDataSet = GetSavedReports(argFM.GoForm)
                    If Not m_HelpDataSet Is Nothing Then
                        If m_HelpDataSet.Tables(0).Rows.Count > 0 Then
                            AddtoLayout(m_HelpDataSet, argFM.GoForm)

                        End If ' End If m_HelpDataSet.Tables(0).Rows.Count > 0 Then

                    End If
                Next
            End If

        Catch ex As Exception

        End Try
        ShowWaitCursor(False)


    End Sub

    ''' <summary>
    ''' Opens the selected report of a section inside this window. The sender is a button inside the
    ''' section's toolbar label, which shares its TableLayoutPanel row with the section's grid; that
    ''' shared row is how the grid is found. The row's xml cell is written to _Temp\tmp.xml with its
    ''' schema and opened by a new frmReport, whose Panel1 is then moved into
    ''' SplitContainer2.Panel2.
    ''' </summary>
    Private Sub EditReport(ByVal sender As Object, ByVal e As System.EventArgs)

        ShowWaitCursor(True)


        Try

            Dim sRepName As String = ""
            Dim gDataset As DataSet

            Dim m_HelpDataGrid As DataGridView = Nothing
            ' sender.parent is the toolbar label added in AddtoLayout; the loop keeps the last
            ' DataGridView found in that row, and AddtoLayout places one grid per row.
            Dim iRow As Integer = Me.TableLayoutPanel1.GetRow(sender.parent)
            For Each ctl In Me.TableLayoutPanel1.Controls
                If TypeOf ctl Is DataGridView Then
                    If Me.TableLayoutPanel1.GetRow(ctl) = iRow Then
                        m_HelpDataGrid = ctl
                    End If
                End If
            Next

            ' If the grid has no current cell, CurrentCell is Nothing and the exception reaches
            ' the Catch, which shows its message.
            iRow = m_HelpDataGrid.CurrentCell.RowIndex
            Dim sr As StringReader = New StringReader(m_HelpDataGrid.Rows(iRow).Cells("xml").Value)
            gDataset = New DataSet()
            gDataset.ReadXml(sr)

            sRepName = CheckforSlash(g_RootData) & "_Temp\tmp.xml"
            ' The temporary file has a fixed name, so each opened report replaces the previous
            ' one.
            DeleteFile2(sRepName)
            gDataset.WriteXml(sRepName, XmlWriteMode.WriteSchema)

            If Not m_ReportView Is Nothing Then
                ' The panel is returned before Close so the old view takes it along when disposed.
                ' Close runs m_ReportView_FormClosing, which disposes the view and clears it.
                m_ReportView.Panel1.Parent = m_ReportView
                m_ReportView.Close()
                If Not m_ReportView Is Nothing Then
                    m_ReportView.Dispose()
                    m_ReportView = Nothing
                End If
            End If
            ' The grid row is kept in Tag so m_ReportView_ReportSaved can write saved values back
            ' into that same row.
            m_ReportView = New frmReport

            m_ReportView.Tag = m_HelpDataGrid.Rows(iRow)

            ' The grid's Tag holds the form entity AddtoLayout stored there, which
            ' OpenExistingReport receives together with the temporary file.
            m_ReportView.OpenExistingReport(m_HelpDataGrid.Tag, sRepName, "")

            m_ReportView.Panel2.Visible = False
            m_ReportView.butClear.Visible = False
            m_ReportView.butNewReport.Visible = False
            m_ReportView.butBack.Visible = True

            ' For a non-manager in linked-map mode, saving is allowed only with a storage
            ' connection and a nonzero 'editmedia' permission; in other cases the save button
            ' keeps whatever state frmReport gave it.
            If Not g_IsManager Then
                If m_IsLinkedMap Then
                    m_ReportView.butSave.Visible = False
                    If g_Blob.IsConnected Then
                        If Not Val(CheckCurrentPermission("editmedia")) = 0 Then
                            m_ReportView.butSave.Visible = True
                        End If
                    End If
                End If
            End If

            ' The report form itself stays minimized and out of the taskbar; only its Panel1, now
            ' parented here, is meant to be seen, and the split panels are set so the report side
            ' replaces the list.
            m_ReportView.WindowState = FormWindowState.Minimized
            m_ReportView.ShowInTaskbar = False
            m_ReportView.Panel1.Parent = SplitContainer2.Panel2
            m_ReportView.ViewForm = True
            SplitContainer1.Panel1Collapsed = True
            SplitContainer2.Panel1Collapsed = True
            SplitContainer2.Panel2Collapsed = False

            ' Show lets the form go through its first showing, including its Load event, before it
            ' is hidden again; the panel moved into this window stays in view because it now sits
            ' in SplitContainer2.
            m_ReportView.Show()
            m_ReportView.Hide()
            m_ReportView.Visible = False


        Catch ex As Exception
            MsgBox(ex.Message)

        End Try

        ShowWaitCursor(False)

    End Sub

    ''' <summary>
    ''' Opens a report by double-clicking a grid row, like EditReport but without the save-button
    ''' rules, and the viewer form is left shown rather than hidden again. The row comes from
    ''' e.RowIndex; a double-click on the column header gives -1, the row lookup throws, and the
    ''' empty Catch leaves the screen unchanged.
    ''' </summary>
    Private Sub ReportDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs)

        ShowWaitCursor(True)


        Try
            Dim sRepName As String = ""
            Dim gDataset As DataSet

            Dim iRow As Integer
            iRow = e.RowIndex


            Dim mDataGridView As DataGridView = CType(sender, DataGridView)


            Dim sr As StringReader = New StringReader(mDataGridView.Rows(iRow).Cells("xml").Value)


            gDataset = New DataSet()
            gDataset.ReadXml(sr)

            sRepName = CheckforSlash(g_RootData) & "_Temp\tmp.xml"
            ' Unlike EditReport, the old temporary file is not deleted first; WriteXml overwrites
            ' it.
            gDataset.WriteXml(sRepName, XmlWriteMode.WriteSchema)


            If Not m_ReportView Is Nothing Then
                ' The panel returns to its own form before the old viewer closes, so it is
                ' disposed together with that form.
                m_ReportView.Panel1.Parent = m_ReportView
                m_ReportView.Close()
                If Not m_ReportView Is Nothing Then
                    m_ReportView.Dispose()

                    m_ReportView = Nothing
                End If
            End If
            m_ReportView = New frmReport

            m_ReportView.Tag = mDataGridView.Rows(iRow)

            m_ReportView.OpenExistingReport(mDataGridView.Tag, sRepName, "")
            m_ReportView.Panel2.Visible = False
            m_ReportView.butClear.Visible = False
            m_ReportView.butNewReport.Visible = False
            m_ReportView.butBack.Visible = True

            m_ReportView.WindowState = FormWindowState.Minimized
            m_ReportView.ShowInTaskbar = False
            m_ReportView.Panel1.Parent = SplitContainer2.Panel2
            m_ReportView.ViewForm = True
            SplitContainer1.Panel1Collapsed = True
            SplitContainer2.Panel1Collapsed = True
            SplitContainer2.Panel2Collapsed = False

            m_ReportView.Show()

        Catch ex As Exception

        End Try
        ShowWaitCursor(False)

    End Sub


    ''' <summary>
    ''' Toggles a section open or closed. The expand button sits inside the header label, which
    ''' shares its TableLayoutPanel row with the grid and the toolbar label. The grid and any Label
    ''' tagged 1, the toolbar, flip visibility while the header, tagged 0, stays shown.
    ''' </summary>
    Private Sub ExpandButtonClicked(ByVal sender As Object, ByVal e As System.EventArgs)

        Try

            With Me.TableLayoutPanel1
                Dim iRow As Integer = .GetRow(sender.parent)
                For Each ctl In .Controls

                    If TypeOf ctl Is DataGridView Then
                        If .GetRow(ctl) = iRow Then
                            ctl.visible = Not ctl.visible
                        End If
                    End If


                    If TypeOf ctl Is Label Then
                        ' Only the toolbar label carries Tag 1, so the header label holding this
                        ' button is never hidden by the toggle.
                        If .GetRow(ctl) = iRow And ctl.tag = 1 Then
                            ctl.visible = Not ctl.visible
                        End If
                    End If

                Next
            End With

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Exports the section's table to a CSV in a fresh GUID-named folder under _Temp and opens the
    ''' GPS2GIS form on that folder with the project's ODBC connections loaded. After the modal
    ''' dialog closes, the CSV and then the folder are removed.
    ''' </summary>
    Private Sub DataManager(ByVal sender As Object, ByVal e As System.EventArgs)

        Try

            Dim mDataGridView As DataGridView = Nothing

            Dim iRow As Integer = Me.TableLayoutPanel1.GetRow(sender.parent)
            For Each ctl In Me.TableLayoutPanel1.Controls

                If TypeOf ctl Is DataGridView Then
                    If Me.TableLayoutPanel1.GetRow(ctl) = iRow Then
                        mDataGridView = ctl
                    End If
                End If
            Next

            Dim dt As DataTable
            ' The grid's DataSource is the DataTable that GetSavedReports or GetLocalReports
            ' built, so every row of the section is exported, not only the selected ones.
            dt = mDataGridView.DataSource

            Dim gps2gisform As New GPS2GIS.Form1

            Dim tmp As String = CheckforSlash(g_RootData)
            Dim sFolderName As Guid = Guid.NewGuid
            Dim sFolder As String = tmp & "_Temp\" & sFolderName.ToString
            CreateFolder(sFolder)
            Dim fs As New clsExportShapeFile

            Dim sfilename As String = "reportexport"
            fs.ExportCSV(sFolder, sfilename, dt, False)

            gps2gisform.ClearODBCList()

            For Each conn As ODBCConnection In g_ODBCList
                gps2gisform.ODBCListAdd(conn.Name, conn.DSN, conn.UID, conn.PWD, conn.Desc, conn.CS)
            Next

            gps2gisform.SetPromptXY(False, False)

            gps2gisform.AddtoComboBox(sFolder, gps2gisform.GetCboSource)
            ' AddtoComboBox appends the folder, so selecting the last item makes the new export
            ' the source.
            gps2gisform.GetCboSource.SelectedIndex = gps2gisform.GetCboSource.Items.Count - 1
            gps2gisform.GetCboTargetType.SelectedIndex = 2

            gps2gisform.ShowDialog()
            gps2gisform.Dispose()
            gps2gisform = Nothing
            DeleteFile2(sFolder & "\" & sfilename & ".csv")
            ' Directory.Delete without the recursive flag works only on an empty folder; any other
            ' file left there makes it throw, and the Catch shows the error.
            System.IO.Directory.Delete(sFolder)

        Catch ex As Exception
            MsgBox("error: " & ex.Message)

        End Try
    End Sub

    Private Sub SendtoAsist(ByVal sender As Object, ByVal e As System.EventArgs)

        Try
            g_Form.ShowMessage2(False, "Send to ASIST")

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Runs the manual SQL update for the selected reports of one section and, if it reports no
    ''' errors, backs them up and deletes them from storage. The link label's Tag is the matching
    ''' line of the monitoring file found by CheckforProcess; its third comma field is decrypted
    ''' with g_EncKey and split on '|', and the first two parts go to StartManualProcess.
    ''' </summary>
    Private Sub UpdateSQLDb(ByVal sender As Object, ByVal e As System.EventArgs)

        Try

            Dim mDataGridView As DataGridView = Nothing
            Dim iRow As Integer = Me.TableLayoutPanel1.GetRow(sender.parent)
            Dim sReportNames As New List(Of String)
            For Each ctl In Me.TableLayoutPanel1.Controls

                If TypeOf ctl Is DataGridView Then
                    If Me.TableLayoutPanel1.GetRow(ctl) = iRow Then
                        mDataGridView = ctl
                    End If
                End If

            Next

            Dim aRow As DataGridViewRow

            If mDataGridView.SelectedRows Is Nothing Then
                g_Form.ShowMessage2(False, "Nothing Selected")
                Return
            End If

            Dim bCopySuccessful As Boolean = False
            Dim sBackupName As String = ""
            Dim iCopiesMade As Integer = 0
            Dim iReportCount As Integer = 0
            Dim argFM As GeoSyncGo.GoPFormEntity

            If Not mDataGridView Is Nothing Then
                argFM = mDataGridView.Tag
                iReportCount = mDataGridView.Rows.Count

                For Each aRow In mDataGridView.Rows
                    If aRow.Selected Then
                        ' The 'name' column holds the ReportID written by GetSavedReports, so the
                        ' process receives report IDs.
                        sReportNames.Add(aRow.Cells("name").Value)
                    End If
                Next

                ShowWorkingGo(True, "Running SQL Update Process...")

                Dim mStr As String = sender.tag.ToString
                Dim aStr() As String = mStr.Split(",")

                Dim sToken As String
                ' A line with fewer than three comma fields, or a decrypted token without '|',
                ' throws here or below; the empty Catch then ends the method with the working
                ' display still shown.
                sToken = aStr(2)
                sToken = Decrypt(sToken, g_EncKey)

                Dim bStr() As String = sToken.Split("|")


                Dim mSQLupdate As New clsAutoProcess

                Dim m_ImportNetworkFile As String = mSQLupdate.StartManualProcess(g_GoProject.GoProjectID, argFM.FormID, argFM.FormName, bStr(0), bStr(1), sReportNames)
                If mSQLupdate.ErrorList.Count = 0 Then
                    ' The same sender is passed on, so BackupandDelete finds the same grid through
                    ' its parent's row; SuppressMsg skips its confirmations and messages.
                    BackupandDelete(sender, e, True)
                End If

                ShowWorkingGo(False, "")
                g_Form.ShowMessage2(False, m_ImportNetworkFile)

            End If


        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Writes each selected report of a section to the project's ReportBackup folder as &lt;form
    ''' name&gt;-&lt;report id&gt;.goreport.xml, and deletes the storage copy only after that backup
    ''' file exists. Success means every selected row was both backed up and deleted; only then is
    ''' the section's grid reloaded from storage. Without SuppressMsg the user must confirm twice.
    ''' </summary>
    Private Sub BackupandDelete(ByVal sender As Object, ByVal e As System.EventArgs, Optional SuppressMsg As Boolean = False)

        Try

            Dim bContinue As Boolean = False
            Dim sMsg As String = "Are you sure you want to proceed with Backup and Delete? "
            sMsg &= vbCrLf
            sMsg &= "Selected reports will be backed up to ...\" & g_GoProject.GoProjectID & "\ReportBackup"
            sMsg &= " before being permanently deleted from cloud storage"

            If Not SuppressMsg Then
                ' Answering no to the first question shows 'Cancelled'; answering no to the second
                ' only leaves bContinue False, with no message.
                If g_Form.ShowMessage2(True, sMsg) Then
                    If g_Form.ShowMessage2(True, "Are you sure????") Then
                        bContinue = True
                    End If


                Else
                    g_Form.ShowMessage2(False, "Cancelled")
                    bContinue = False
                End If
            Else
                'automated manager sync
                bContinue = True
            End If


            Dim iRow As Integer
            Dim mDataGridView As DataGridView = Nothing
            iRow = Me.TableLayoutPanel1.GetRow(sender.parent)
            For Each ctl In Me.TableLayoutPanel1.Controls

                If TypeOf ctl Is DataGridView Then
                    If Me.TableLayoutPanel1.GetRow(ctl) = iRow Then
                        mDataGridView = ctl
                    End If
                End If

            Next

            Dim aRow As DataGridViewRow

            If mDataGridView.SelectedRows Is Nothing Then
                If Not SuppressMsg Then
                    g_Form.ShowMessage2(False, "Nothing Selected")

                End If
                bContinue = False
            End If

            Dim bCopySuccessful As Boolean = False
            Dim sBackupName As String = ""
            Dim iCopiesMade As Integer = 0
            Dim iReportCount As Integer = 0
            Dim argFM As GeoSyncGo.GoPFormEntity


            Dim sr As System.IO.StringReader
            Dim gDataset As DataSet

            If Not mDataGridView Is Nothing And bContinue = True Then

                argFM = mDataGridView.Tag
                ' The selected-row count is the target: with three rows selected and two deletions
                ' succeeding, iCopiesMade is 2, the check below fails, and the grid is not
                ' reloaded although two reports are already gone from storage.
                iReportCount = mDataGridView.SelectedRows.Count

                Dim sBackupFolder = CheckforSlash(g_RootWebIDPath) & "ReportBackup"
                CreateFolder(sBackupFolder)

                ' If the folder still does not exist, no row is processed and iCopiesMade stays 0;
                ' that fails the check below whenever rows were selected, while with no rows
                ' selected both counts are 0 and the grid is reloaded.
                If IO.Directory.Exists(sBackupFolder) Then
                    For Each aRow In mDataGridView.Rows

                        If aRow.Selected Then
                            ' Cells(1) is the Name column, holding the ReportID from
                            ' GetSavedReports; it also keys the storage lookup below.
                            sBackupName = argFM.FormName & "-" & aRow.Cells(1).Value & ".goreport.xml"

                            sr = New System.IO.StringReader(aRow.Cells("xml").Value)
                            gDataset = New DataSet()
                            gDataset.ReadXml(sr)

                            gDataset.WriteXml(sBackupFolder & "\" & sBackupName, XmlWriteMode.WriteSchema)
                            If IO.File.Exists(sBackupFolder & "\" & sBackupName) Then


                                Dim myreport = g_Blob.QueryGoReport(g_GoProject.GoProjectID, aRow.Cells(1).Value)
                                If Not myreport Is Nothing Then
                                    If g_Blob.DeleteGoReport(myreport) Then
                                        iCopiesMade += 1
                                    End If


                                End If
                            End If
                        End If
                    Next
                End If

                If iCopiesMade = iReportCount Then
                    bCopySuccessful = True
                End If

                If bCopySuccessful = False Then
                    If Not SuppressMsg Then
                        ShowMessageGo(False, "Backup and delete process failed.")
                    End If
                    Exit Sub
                End If

                gDataset = GetSavedReports(argFM)
                If Not gDataset Is Nothing Then
                    If gDataset.Tables.Count <> 0 Then
                        mDataGridView.DataSource = Nothing
                        mDataGridView.DataSource = gDataset.Tables(0)


                    End If ' End If m_HelpDataSet.Tables(0).Rows.Count > 0 Then

                End If

                If Not SuppressMsg Then
                    ShowMessageGo(False, "Backup and delete process was successfully completed.")
                End If
            End If

        Catch ex As Exception
            ShowMessageGo(False, "Error in backup and delete " & vbCrLf & ex.Message)

        End Try


    End Sub


    ''' <summary>
    ''' Opens the export dialog on the section's whole DataTable, modal over g_Form. There is no Try
    ''' here, so an error in the grid lookup reaches the caller of the click event.
    ''' </summary>
    Private Sub ExportReports(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim mDataGridView As DataGridView = Nothing
        Dim sForm As frmExportReports

        Dim iRow As Integer = Me.TableLayoutPanel1.GetRow(sender.parent)
        For Each ctl In Me.TableLayoutPanel1.Controls

            If TypeOf ctl Is DataGridView Then
                If Me.TableLayoutPanel1.GetRow(ctl) = iRow Then
                    mDataGridView = ctl
                End If
            End If

        Next

        sForm = New frmExportReports

        sForm.DT = mDataGridView.DataSource
        sForm.ShowDialog(g_Form)
        sForm.Dispose()
        sForm = Nothing
    End Sub

    ''' <summary>
    ''' Returns the whole line of &lt;g_RootData&gt;\common\Preferences\&lt;user
    ''' id&gt;_Monitoring.txt whose first two comma fields equal the current project ID and the
    ''' given form ID, compared exactly. A missing file, or a line with fewer than two fields met
    ''' before a match, ends the search with an empty string, and empty means AddtoLayout adds no
    ''' SQL update link.
    ''' </summary>
    Private Function CheckforProcess(ByVal formID As String) As String

        Try
            Dim SourceString() As String
            Dim m_PMLines() As String
            SourceString = File.ReadAllLines(CheckforSlash(g_RootData) & "common\Preferences\" & g_Blob.GoUser.GoUID & "_Monitoring.txt")

            For Each sLine As String In SourceString
                m_PMLines = sLine.Split(",")
                If m_PMLines(0) = g_GoProject.GoProjectID Then
                    If formID = m_PMLines(1) Then
                        Return sLine

                    End If

                End If
            Next
            Return ""
        Catch ex As Exception
            Return ""
        End Try

    End Function

    Private Sub ZoomTo(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Appends one section for a form: RowCount grows by one and a header label, a hidden toolbar
    ''' label and a hidden grid are all placed in that new row, the only link the click handlers use
    ''' to find the grid. The running value c is the right edge of the last toolbar control, and
    ''' each next control starts 5 pixels further: a first button of width 24 at Left 0 gives c =
    ''' 24, the next starts at 29 and moves c to 29 plus its width.
    ''' </summary>
    Private Sub AddtoLayout(ByVal argDS As DataSet, ByVal argForm As GeoSyncGo.GoPFormEntity)

        Try
            Dim sPrevPL As String = ""
            Dim c As Single

            Dim m_Button As Button

            With TableLayoutPanel1

                .RowCount += 1

                Dim m_Label = New Label
                With m_Label

                    .BackColor = Color.DarkGray
                    .Font = New Font("Segoe UI", 11, FontStyle.Bold)
                    .Visible = True
                    .AutoSize = False
                    ' Example: form 'Hydrants' with description 'Annual' and 12 rows gives
                    ' 'Hydrants- >Annual[12]'; the next line adds five leading spaces so the text
                    ' starts to the right of the expand button placed in this label.
                    .Text = argForm.FormName & "- >" & argForm.FormDescription & "[" & argDS.Tables(0).Rows.Count.ToString & "]"
                    .Text = .Text.PadLeft(.Text.Length + 5)
                    .Dock = DockStyle.Fill
                    .Height = 24
                    .Tag = 0 'VALUE 0 FOR TABLE HEADER LABEL
                End With
                .Controls.Add(m_Label)
                .SetRow(m_Label, .RowCount - 1)

                'ADD BUTTON TO EXPAND
                m_Button = New Button
                With m_Button
                    .Width = 15
                    .Height = 15
                    .Visible = True
                    AddHandler .Click, AddressOf ExpandButtonClicked
                    m_Label.Controls.Add(m_Button)
                    .Left = 2
                    .Top = 2

                End With

                Dim m_ButtonLabel As New Label
                With m_ButtonLabel
                    .AutoSize = False
                    .Text = ""
                    .Height = 30
                    ' The toolbar starts hidden and is shown together with the grid by
                    ' ExpandButtonClicked.
                    .Visible = False
                    .Dock = DockStyle.Fill
                End With

                .Controls.Add(m_ButtonLabel)
                .SetRow(m_ButtonLabel, .RowCount - 1)
                m_ButtonLabel.Tag = 1 'VALUE 1 FOR BUTTON LABEL - ACTS AS CONTAINER FOR BUTTONS

                m_Button = New Button
                With m_Button
                    .Height = 5
                    .Width = 5
                    .AutoSize = True
                    .Visible = True
                    ' In linked-map mode the zoom and export buttons are created disabled; the
                    ' open-report button below stays enabled in both modes.
                    .Enabled = Not m_IsLinkedMap
                    .Image = My.Resources.zoomto
                    .Top = 0
                    .Left = 0

                    AddHandler .Click, AddressOf ZoomTo
                    m_ButtonLabel.Controls.Add(m_Button)

                    c = .Width + .Left

                End With


                m_Button = New Button
                With m_Button
                    .Height = 5
                    .Width = 5
                    .AutoSize = True
                    .Visible = True
                    .Enabled = Not m_IsLinkedMap

                    .Image = My.Resources.export
                    .Top = 0
                    .Left = c + 5
                    m_ButtonLabel.Controls.Add(m_Button)
                    AddHandler .Click, AddressOf ExportReports
                    c = c + 5 + .Width
                End With


                m_Button = New Button
                With m_Button
                    .Height = 5
                    .Width = 5
                    .AutoSize = True
                    .Visible = True

                    .Image = My.Resources.openreport
                    .Top = 0
                    .Left = c + 5
                    m_ButtonLabel.Controls.Add(m_Button)
                    AddHandler .Click, AddressOf EditReport
                    c = c + 5 + .Width
                End With

                ' Managers outside linked-map mode get the backup-and-delete link, an SQL update
                ' link when the form is monitored, and the send link for two named forms. Managers
                ' who are also admin users get Data Manager in either mode; it is the last
                ' control, so c is not advanced after it.
                If g_IsManager Then
                    If Not m_IsLinkedMap Then

                        Dim mLinklabel As New LinkLabel
                        With mLinklabel
                            .AutoSize = True
                            .Visible = True
                            .Top = 5
                            .Left = c + 5
                            .Text = "Backup and Delete..."
                            .LinkColor = Color.Blue
                            AddHandler .LinkClicked, AddressOf BackupandDelete
                            m_ButtonLabel.Controls.Add(mLinklabel)
                            c = c + 5 + .Width
                        End With

                        ' A form the user monitors (_Monitoring.txt) gets the SQL update; its line
                        ' is the Tag whose connection UpdateSQLDb decrypts.
                        Dim sProcess As String = CheckforProcess(argForm.FormID)
                        If sProcess <> "" Then
                            mLinklabel = New LinkLabel
                            With mLinklabel
                                .AutoSize = True
                                .Visible = True
                                .Top = 5
                                .Left = c + 5
                                .Text = "Run SQL Update..."
                                .LinkColor = Color.Blue
                                .Tag = sProcess
                                AddHandler .LinkClicked, AddressOf UpdateSQLDb
                                m_ButtonLabel.Controls.Add(mLinklabel)
                                c = c + 5 + .Width
                            End With
                        End If

                        ' As in frmMS4Manager, only these two forms, by name ignoring case.
                        Select Case argForm.FormName.ToLower
                            Case "outfall inspection", "construction site inspection"
                                mLinklabel = New LinkLabel
                                With mLinklabel
                                    .AutoSize = True
                                    .Visible = True
                                    .Top = 5
                                    .Left = c + 5
                                    .Text = "Send to ASIST..."
                                    .LinkColor = Color.Blue
                                    AddHandler .LinkClicked, AddressOf SendtoAsist
                                    m_ButtonLabel.Controls.Add(mLinklabel)
                                    c = c + 5 + .Width
                                End With
                        End Select
                    End If

                    If g_IsAdminUser Then
                        Dim sLower As String
                        sLower = argForm.FormName.ToLower()
                        Dim mLinklabel As New LinkLabel
                        With mLinklabel
                            .AutoSize = True
                            .Visible = True
                            .Top = 5
                            .Left = c + 5
                            .Text = "Data Manager..."
                            .LinkColor = Color.Blue
                            AddHandler .LinkClicked, AddressOf DataManager
                            m_ButtonLabel.Controls.Add(mLinklabel)
                        End With
                    End If

                End If

                Dim dbgv As New DataGridView
                With dbgv
                    .AllowUserToAddRows = False
                    .AllowUserToDeleteRows = False
                    .AllowUserToOrderColumns = False

                    ' Full-row selection is what BackupandDelete and UpdateSQLDb rely on when they
                    ' read aRow.Selected.
                    .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                    .ReadOnly = True
                    ' Linked-map grids use a larger font and let the user reorder columns.
                    If m_IsLinkedMap Then

                        .Font = New Font("Segoe UI", 10.0!)

                        .AllowUserToOrderColumns = True

                    End If

                    ' The grid binds directly to the DataTable, so edits made by
                    ' m_ReportView_ReportSaved land in that table, and DataManager and
                    ' ExportReports read it back through DataSource.
                    .DataSource = argDS.Tables(0)
                    .Dock = DockStyle.Fill
                    .Visible = False


                    AddHandler .CellMouseDoubleClick, AddressOf ReportDoubleClick

                    ' The form entity in Tag is what EditReport, ReportDoubleClick, UpdateSQLDb
                    ' and BackupandDelete read as the section's form.
                    .Tag = argForm

                End With

                .Controls.Add(dbgv)
                .SetRow(dbgv, .RowCount - 1)

            End With

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Builds one table from the *.xml files in g_RootMediaRepFolder\&lt;argMUIDG&gt;, creating
    ''' that folder first. Each file's first table is read as field rows: column 0 is the field
    ''' name, column 2 its type and 'value' its value. Files whose formid equals the lowercased form
    ''' ID become rows with LastUpdated, each non-group field and an xml column holding the whole
    ''' file as XML. Any exception returns Nothing.
    ''' </summary>
    Private Function GetLocalReports(ByVal argFM As GeoSyncGo.GoPFormEntity, ByVal argMUIDG As String) As DataSet

        Try
            Dim m_CompareDataSet As New DataSet
            Dim m_HelpDataSet As New DataSet

            Dim datum As DateTime
            Dim m_GoXMLHandler As New GoXMLHandler
            Dim m_ColTable As DataTable = m_HelpDataSet.Tables().Add

            Dim row As DataRow
            Dim M_HelpRow As DataRow

            m_ColTable.Columns.Add("LastUpdated", GetType(DateTime))

            CreateFolder(CheckforSlash(g_RootMediaRepFolder) & argMUIDG)
            Dim aFiles() = Directory.GetFiles(CheckforSlash(g_RootMediaRepFolder) & argMUIDG, "*.xml")
            Dim isAUser As Boolean = False

            For Each mFile In aFiles

                isAUser = True

                If isAUser Then
                    m_CompareDataSet = New DataSet()
                    m_CompareDataSet.ReadXml(mFile)
                    If m_CompareDataSet.Tables.Count <> 0 Then
                        Dim iFormID = m_GoXMLHandler.GetXMLValue2(m_CompareDataSet.Tables(0), "formid")

                        ' The comparison is case-sensitive against the lowercased form ID.
                        If iFormID = argFM.FormID.ToLower Then

                            datum = m_GoXMLHandler.GetXMLValue2(m_CompareDataSet.Tables(0), "lastupdated")
                            row = m_ColTable.Rows.Add()
                            row(0) = m_GoXMLHandler.GetXMLValue2(m_CompareDataSet.Tables(0), "lastupdated")

                            ' A table holding only LastUpdated has no field columns yet, so the
                            ' field columns are created once, from the first matching file; a
                            ' later file with a field name not among them throws when its value is
                            ' written, and the whole result becomes Nothing.
                            If m_HelpDataSet.Tables(0).Columns.Count = 1 Then


                                For Each M_HelpRow In m_CompareDataSet.Tables(0).Rows
                                    If Not M_HelpRow(2).ToString.ToLower = "group" Then

                                        m_HelpDataSet.Tables(0).Columns.Add(M_HelpRow(0), GetType(String))
                                    End If

                                Next

                                'ADD ON ROW FOR XML
                                m_HelpDataSet.Tables(0).Columns.Add("xml", GetType(String))
                            End If

                            row("xml") = m_CompareDataSet.GetXml

                            For Each M_HelpRow In m_CompareDataSet.Tables(0).Rows

                                If Not M_HelpRow(2).ToString.ToLower = "group" Then
                                    row(M_HelpRow(0)) = M_HelpRow("value")
                                End If

                            Next
                        End If

                    End If ' End If m_CompareDataSet.Tables.Count <> 0 Then

                    m_CompareDataSet.Dispose()
                    m_CompareDataSet = Nothing
                End If

            Next

            Return m_HelpDataSet

        Catch ex As Exception
            Debug.WriteLine(ex.Message)
            Return Nothing

        End Try

    End Function

    ''' <summary>
    ''' Builds one table of this form's reports from storage. Every report of the project is
    ''' queried, its ReportXML URL-decoded with the windows-1252 encoding, character code 31
    ''' replaced by ';', then parsed. Reports whose formid equals the lowercased form ID and whose
    ''' time lies between DT1 and DT2 in UTC become rows and are also added to m_ReportList. Columns
    ''' are LastUpdated, Name holding the ReportID, the non-group fields of the first kept report
    ''' except lastupdated, then geometrytype and xml.
    ''' </summary>
    Private Function GetSavedReports(ByVal argFM As GeoSyncGo.GoPFormEntity) As DataSet
        Dim LastReport As String = ""

        Try
            Dim m_DataSet As New DataSet

            Dim m_HelpDataSet As New DataSet

            Dim m_GoXMLHandler As New GoXMLHandler
            Dim m_ColTable As DataTable = m_HelpDataSet.Tables().Add
            Dim sTimeStamp As String
            Dim row As DataRow
            Dim M_HelpRow As DataRow


            m_ColTable.Columns.Add("LastUpdated", GetType(DateTime))
            m_ColTable.Columns.Add("Name", GetType(String))

            Dim ReportList As List(Of GeoSyncGo.GoReportEntity) = g_Blob.QueryGoReports(g_GoProject.GoProjectID)

            Dim isAUser As Boolean = False

            For Each i In ReportList

                isAUser = True
                ' Declared outside the Try so the debug message can name the report being read
                ' when an exception ends the method with Nothing.
                LastReport = i.RowKey

                If Not i.ReportXML = "" And isAUser Then

                    ' The decoded text is written back to the entity, so entities placed in
                    ' m_ReportList carry the decoded XML, and the xml cell below receives the same
                    ' text.
                    i.ReportXML = HttpUtility.UrlDecode(i.ReportXML, System.Text.Encoding.GetEncoding("windows-1252"))
                    Dim sXML As String = i.ReportXML

                    'clean up
                    Try
                        sXML = sXML.Replace(ChrW(31), ";")
                        i.ReportXML = sXML
                    Catch ex As Exception

                    End Try


                    Dim sr As System.IO.StringReader
                    sr = New System.IO.StringReader(i.ReportXML)

                    m_DataSet = New DataSet()
                    m_DataSet.ReadXml(sr)

                    If m_DataSet.Tables.Count <> 0 Then
                        Dim iFormID = m_GoXMLHandler.GetXMLValue2(m_DataSet.Tables(0), "formid")
                        If iFormID = argFM.FormID.ToLower Then

                            sTimeStamp = m_GoXMLHandler.GetXMLValue2(m_DataSet.Tables(0), "lastupdated")

                            Dim objDateTime As DateTime
                            ' When lastupdated is not a date the entity's Timestamp is used
                            ' instead. Both bounds are converted to UTC; with DT1 seven days ago
                            ' and DT2 now, a report from eight days ago is left out.
                            If IsDate(sTimeStamp) = True Then
                                objDateTime = CDate(sTimeStamp)
                            Else
                                objDateTime = i.Timestamp
                            End If

                            If objDateTime >= DT1.Value.ToUniversalTime And objDateTime <= DT2.Value.ToUniversalTime Then
                                m_ReportList.Add(i)

                                row = m_ColTable.Rows.Add()
                                row(1) = i.ReportID
                                row(0) = objDateTime

                                ' Only LastUpdated and Name exist until the first kept report adds
                                ' its fields. A duplicate field name is skipped by the inner
                                ' Catch, so a repeated name yields one column.
                                If m_HelpDataSet.Tables(0).Columns.Count = 2 Then


                                    For Each M_HelpRow In m_DataSet.Tables(0).Rows
                                        If Not M_HelpRow(0).ToString.ToLower = "lastupdated" Then
                                            If Not M_HelpRow(2).ToString.ToLower = "group" Then
                                                Try
                                                    m_HelpDataSet.Tables(0).Columns.Add(M_HelpRow(0), GetType(String))
                                                Catch ex As Exception

                                                End Try

                                            End If
                                        End If

                                    Next

                                    m_HelpDataSet.Tables(0).Columns.Add("geometrytype", GetType(String))
                                    m_HelpDataSet.Tables(0).Columns.Add("xml", GetType(String))
                                End If

                                ' Every row gets the fixed geometry type 'point'.
                                row("geometrytype") = "point"

                                row("xml") = i.ReportXML

                                For Each M_HelpRow In m_DataSet.Tables(0).Rows
                                    If Not M_HelpRow(0).ToString.ToLower = "lastupdated" Then
                                        If Not M_HelpRow(2).ToString.ToLower = "group" Then
                                            row(M_HelpRow(0)) = M_HelpRow("value")
                                        End If
                                    End If

                                Next

                            End If 'End if check if is A user and date criteria is met

                        End If

                    End If

                    m_DataSet.Dispose()
                    m_DataSet = Nothing


                End If
            Next

            Return m_HelpDataSet

        Catch ex As Exception
            Debug.WriteLine("LastReport=" & LastReport & vbCrLf & ex.Message)
            Return Nothing

        End Try

    End Function

    ''' <summary>
    ''' Sets DT1 and DT2 from the chosen range and locks both pickers, except for 'custom', which
    ''' starts them on the current month and unlocks them. The month cases build text in
    ''' month/day/year order that VB converts to a Date on assignment. Text matching no case leaves
    ''' the range unchanged.
    ''' </summary>
    Private Sub cboReportDates_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboReportDates.SelectedIndexChanged
        Try
            'last 30 days 
            'this month 
            'last month
            'custom

            Dim m As Integer
            Dim yr As Integer
            Dim y As Integer
            Dim m_days As Integer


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

                    m = Date.Now.Month
                    y = Date.Now.Year

                    ' January wraps to December of the previous year and any other month steps
                    ' back by one; after the step m = 12 occurs only for January, which decides
                    ' the year. In March, m becomes 2, yr stays the current year and DaysInMonth
                    ' gives 28 or 29.
                    If m = 1 Then
                        m = 12
                    Else
                        m = m - 1
                    End If

                    If m = 12 Then
                        yr = y - 1
                    Else
                        yr = y
                    End If

                    m_days = Date.DaysInMonth(yr, m)

                    DT1.Value = m.ToString & "/" & "01" & "/" & yr.ToString
                    DT2.Value = m.ToString & "/" & m_days.ToString & "/" & yr.ToString
                    DT1.Enabled = False
                    DT2.Enabled = False
                Case "this month"


                    m = Date.Now.Month
                    y = Date.Now.Year

                    yr = y
                    m_days = Date.DaysInMonth(yr, m)

                    DT1.Value = m.ToString & "/" & "01" & "/" & yr.ToString
                    DT2.Value = m.ToString & "/" & m_days.ToString & "/" & y.ToString
                    DT1.Enabled = False
                    DT2.Enabled = False
                Case "custom"

                    m = Date.Now.Month
                    y = Date.Now.Year

                    yr = y
                    m_days = Date.DaysInMonth(yr, m)

                    DT1.Value = m.ToString & "/" & "01" & "/" & yr.ToString
                    DT2.Value = m.ToString & "/" & m_days.ToString & "/" & y.ToString
                    DT1.Enabled = True
                    DT2.Enabled = True
            End Select


        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Writes the reports held in m_ReportList, titled with the chosen range, as a layer at
    ''' GeoSearchLayers\ReportLayer.gse.xml.enc under the project web folder, encrypted by an
    ''' XMLEncryptor built from the project ID. Its content is whatever the last cloud refresh kept
    ''' in the list.
    ''' </summary>
    Private Sub butMakeReportLayer_Click(sender As System.Object, e As System.EventArgs) Handles butMakeReportLayer.Click
        Try
            Dim m_GoXMLHandler As New GoXMLHandler

            Dim myds As DataSet
            myds = m_GoXMLHandler.BuildGseXMLfromReports2(m_ReportList, "Reports - " & cboReportDates.Text)

            Dim sZipfile = CheckforSlash(g_RootWebIDPath) & "GeoSearchLayers\ReportLayer.gse.xml"

            Dim mCrypto As New CryptoXML.XMLEncryptor(g_GoProject.GoProjectID, "mpyc")
            mCrypto.WriteEncryptedXML(myds, sZipfile & ".enc")

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Returns from the embedded report to the list, restoring the toolstrip and left panel for the
    ''' current mode, then closes the viewer; Close raises m_ReportView_FormClosing, which hands the
    ''' panel back and disposes the form.
    ''' </summary>
    Private Sub m_ReportView_BackButtonClicked() Handles m_ReportView.BackButtonClicked
        Try
            SplitContainer2.Panel2Collapsed = True
            SplitContainer2.Panel1Collapsed = False

            If m_IsLinkedMap Then
                SplitContainer1.Panel1Collapsed = True
                TableLayoutPanel1.Visible = True
                ToolStripLM.Visible = True
            Else
                SplitContainer1.Panel1Collapsed = False
                TableLayoutPanel1.Visible = True
                ToolStripLM.Visible = False
            End If

            m_ReportView.Close()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' WithEvents ties this field to the BackButtonClicked, FormClosing and ReportSaved handlers;
    ''' each code path that opens a viewer closes the previous one first, so one viewer is open at a
    ''' time.
    ''' </summary>
    Private WithEvents m_ReportView As frmReport = Nothing

    ''' <summary>
    ''' Runs on every close of the viewer, whichever code calls Close; clearing the field here is
    ''' why callers test it for Nothing again right after Close.
    ''' </summary>
    Private Sub m_ReportView_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles m_ReportView.FormClosing

        Try
            m_ReportView.Panel1.Parent = m_ReportView
            m_ReportView.Dispose()
            m_ReportView = Nothing
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Copies values from the saved report back into the grid row kept in the viewer's Tag. For
    ''' each column, the first field row whose name equals the header text, ignoring case, supplies
    ''' the cell value, and columns without a match keep theirs. The xml cell then receives the
    ''' saved dataset's XML, so reopening the row shows the saved version.
    ''' </summary>
    Private Sub m_ReportView_ReportSaved(argDS As System.Data.DataSet) Handles m_ReportView.ReportSaved
        Try
            Dim aRow As DataGridViewRow = m_ReportView.Tag

            For i As Integer = 0 To aRow.Cells.Count - 1
                Dim fName = aRow.DataGridView.Columns(i).HeaderText

                For Each arDR As DataRow In argDS.Tables(0).Rows
                    If arDR(0).ToString.ToLower = fName.ToLower Then
                        aRow.Cells(fName).Value = arDR("value")
                        Exit For
                    End If

                Next

            Next
            aRow.Cells("xml").Value = argDS.GetXml
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Creates a report for the current link object: the header gets its latitude, longitude, link
    ''' source and MUIDG, and frmReport opens modally. Afterwards the list is cleared, reports for
    ''' that MUIDG are synced down into g_RootMediaRepFolder, and GetLinkedReports reloads them from
    ''' that same folder, so the new report appears once the sync has fetched it.
    ''' </summary>
    Private Sub butAddReport_Click(sender As System.Object, e As System.EventArgs) Handles butAddReport.Click
        Try

            Dim mForm = New frmReport
            mForm.GetForms()

            Dim m_HelpGoReportHeaderEntity As New GeoSyncGo.GoReportHeaderEntity

            With m_HelpGoReportHeaderEntity

                .Latitude = g_LinkObject.Latitude
                .Longitude = g_LinkObject.Longitude

                .LinkInfo = "source =" & g_LinkObject.LinkSource & ";"
                .LinkID = g_LinkObject.MUIDG

            End With

            mForm.SetReportHeader(m_HelpGoReportHeaderEntity)
            mForm.ShowDialog()
            mForm.Dispose()
            mForm = Nothing

            ClearReport()

            Dim missyncmedia As New clsSyncMedia

            missyncmedia.SyncMapReportsDown(g_LinkObject.MUIDG, g_RootMediaRepFolder)
            GetLinkedReports(g_LinkObject.MUIDG)

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Keeps butAddReport tied to the sync toggle: adding is possible only while sync is checked.
    ''' </summary>
    Private Sub butSync_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles butSync.CheckedChanged
        If butSync.Checked Then
            butSync.Image = My.Resources.lighton
            butAddReport.Enabled = True
        Else
            butSync.Image = My.Resources.lightoff
            butAddReport.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Lists the local report files in the project's insp folder whose name ends with
    ''' '.goreport.xml' and whose first table has a non-empty formid. Columns are LastUpdated, Name,
    ''' FormID, LinkID and XML, sorted newest first. SendReports and the open and delete buttons
    ''' read the name, formid and xml cells of this grid.
    ''' </summary>
    Private Sub RefreshUnsentReports()

        Try
            Dim m_CompareDataSet As New DataSet
            Dim m_HelpDataSet As New DataSet

            DataGridView1.DataSource = Nothing

            Dim m_GoXMLHandler As New GoXMLHandler

            Dim m_ColTable As DataTable = m_HelpDataSet.Tables().Add
            Dim row As DataRow
            Dim sName As String
            Dim sExt As String

            m_ColTable.Columns.Add("LastUpdated", GetType(DateTime))

            m_ColTable.Columns.Add("Name", GetType(String))
            m_ColTable.Columns.Add("FormID", GetType(String))
            m_ColTable.Columns.Add("LinkID", GetType(String))
            m_ColTable.Columns.Add("XML", GetType(String))

            Dim aFiles() = IO.Directory.GetFiles(CheckforSlash(g_RootWebIDPath) & "insp")

            For Each mFile In aFiles

                GetFileName(mFile, sName, sExt)

                If sName.ToLower.EndsWith(".goreport.xml") Then

                    m_CompareDataSet = New DataSet()
                    m_CompareDataSet.ReadXml(mFile)


                    If m_CompareDataSet.Tables.Count <> 0 Then

                        Dim iFormID = m_GoXMLHandler.GetXMLValue2(m_CompareDataSet.Tables(0), "formid")

                        If iFormID <> "" Then

                            row = m_ColTable.Rows.Add()
                            row(1) = sName

                            row(0) = m_GoXMLHandler.GetXMLValue2(m_CompareDataSet.Tables(0), "lastupdated")

                            row(2) = iFormID
                            row(3) = m_GoXMLHandler.GetXMLValue2(m_CompareDataSet.Tables(0), "linkid")

                            row(4) = m_CompareDataSet.GetXml

                        End If

                    End If

                    m_CompareDataSet.Dispose()
                    m_CompareDataSet = Nothing
                End If

            Next
            ' Old columns and rows are cleared before rebinding so nothing from the previous
            ' binding remains.
            DataGridView1.DataSource = Nothing
            DataGridView1.Columns.Clear()
            DataGridView1.Rows.Clear()
            DataGridView1.DataSource = m_HelpDataSet.Tables(0)

            DataGridView1.Sort(DataGridView1.Columns(0), System.ComponentModel.ListSortDirection.Descending)

        Catch ex As Exception
            Debug.WriteLine(ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' The unsent list is reloaded each time the tab named 'reports' is selected.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles TabControl1.SelectedIndexChanged

        Try
            If TabControl1.SelectedTab.Name = "reports" Then
                RefreshUnsentReports()
            End If

        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' Uploads every file listed in DataGridView1, not only selected rows. For each, the reportid
    ''' field picks the storage entity, and if none exists one is added and queried back. LinkID,
    ''' DeviceID, FormID and the XML with tabs and line breaks removed are set; only after
    ''' UpdateGoReport succeeds is the file copied to insp_sent, overwriting, and deleted from insp.
    ''' Any exception stops the whole loop and shows its message.
    ''' </summary>
    Private Sub SendReports()

        Try

            Dim bSendEmail As Boolean = False

            CreateFolder(CheckforSlash(g_RootWebIDPath) & "insp_sent")

            For Each aRow As DataGridViewRow In DataGridView1.Rows

                Dim sRepName As String = CheckforSlash(g_RootWebIDPath) & "insp\" & aRow.Cells("name").Value
                Dim sDestName As String = CheckforSlash(g_RootWebIDPath) & "insp_sent\" & aRow.Cells("name").Value

                Dim mDS As New DataSet

                mDS.ReadXml(sRepName, XmlReadMode.ReadSchema)

                'Create goReport Entity
                'Write to blob
                Dim reportid = From r In mDS.Tables(0).Rows Where r(0).ToString.ToLower = "reportid"
                ' reportid(0) takes the first field row named reportid; a file without one throws
                ' here and ends the loop for all remaining files.
                Dim myreport As GeoSyncGo.GoReportEntity = g_Blob.QueryGoReport(g_GoProject.GoProjectID, reportid(0)("value").ToString)

                If myreport Is Nothing Then
                    ' If adding fails, the file stays in insp and is listed again on the next
                    ' refresh.
                    If g_Blob.AddGoReport(g_GoProject.GoProjectID, reportid(0)("value").ToString) Then

                        myreport = g_Blob.QueryGoReport(g_GoProject.GoProjectID, reportid(0)("value").ToString)

                        reportid = From r In mDS.Tables(0).Rows Where r(0).ToString.ToLower = "linkid"
                        myreport.LinkID = reportid(0)("value")
                        myreport.DeviceID = g_DeviceID
                        myreport.FormID = aRow.Cells("formid").Value.ToString

                        Dim sXML = mDS.GetXml

                        sXML = sXML.Replace(vbTab, "")
                        sXML = sXML.Replace(vbLf, "")
                        sXML = sXML.Replace(vbCr, "")

                        myreport.ReportXML = sXML

                        If g_Blob.UpdateGoReport(myreport) Then
                            Try
                                ' Copy comes before delete, so a failed copy leaves the original
                                ' in place; a failed delete leaves both files and the report
                                ' listed again.
                                File.Copy(sRepName, sDestName, True)

                                Try
                                    File.Delete(sRepName)
                                Catch ex As Exception

                                End Try
                            Catch ex As Exception

                            End Try

                        End If


                    End If


                Else


                    'Update GoReport Entity
                    reportid = From r In mDS.Tables(0).Rows Where r(0).ToString.ToLower = "linkid"
                    myreport.LinkID = reportid(0)("value")
                    myreport.DeviceID = g_DeviceID


                    myreport.FormID = aRow.Cells("formid").Value.ToString

                    Dim sXML = mDS.GetXml

                    sXML = sXML.Replace(vbTab, "")
                    sXML = sXML.Replace(vbLf, "")
                    sXML = sXML.Replace(vbCr, "")

                    myreport.ReportXML = sXML


                    If g_Blob.UpdateGoReport(myreport) Then
                        Try
                            File.Copy(sRepName, sDestName, True)

                            Try
                                File.Delete(sRepName)
                            Catch ex As Exception

                            End Try

                        Catch ex As Exception

                        End Try
                    End If

                End If

            Next


        Catch ex As Exception

            Debug.WriteLine(ex.Message)
            MsgBox("Error on send: " & ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Opens the current unsent report read-only in a modal frmReport. The grid's Tag is set to the
    ''' form whose ID equals the row's formid; if none matches, Tag keeps the form set by an earlier
    ''' open.
    ''' </summary>
    Private Sub butOpenReport_Click(sender As System.Object, e As System.EventArgs) Handles butOpenReport.Click
        Try
            Dim sRepName As String = ""
            Dim gDataset As DataSet

            Dim iRow As Integer = DataGridView1.CurrentCell.RowIndex

            With DataGridView1

                Dim sr As StringReader = New StringReader(.Rows(iRow).Cells("xml").Value)
                gDataset = New DataSet()
                gDataset.ReadXml(sr)

                sRepName = CheckforSlash(g_RootData) & "_Temp\tmp.xml"
                gDataset.WriteXml(sRepName, XmlWriteMode.WriteSchema)

                Dim mGoXMLHandler As New GoXMLHandler
                mGoXMLHandler.WriteFormstoXML(g_GoProject.GoProjectID, "")
                Dim fList = mGoXMLHandler.GetListofForms("")

                For Each argf As GoXMLHandler.objForm In fList
                    If argf.ID = .Rows(iRow).Cells("formid").Value Then
                        .Tag = argf.GoForm
                    End If


                Next


                Dim myReportFrm = New frmReport
                With myReportFrm

                    .GetForms()
                    .OpenExistingReport(DataGridView1.Tag, sRepName, "")

                    .butSave.Visible = False
                    .butScript.Visible = False
                    .Text = "View Report"
                    .butNewReport.Visible = False
                    .butClear.Visible = False
                    .Panel2.Visible = False

                    .StartPosition = FormStartPosition.CenterParent

                    .ShowDialog(g_Form)

                    .Dispose()
                End With
                myReportFrm = Nothing

            End With

        Catch ex As Exception

        End Try
        ShowWaitCursor(False)
    End Sub

    ''' <summary>
    ''' Sending needs a storage connection; the list is reloaded afterwards so sent files drop out.
    ''' </summary>
    Private Sub butSendReports_Click(sender As System.Object, e As System.EventArgs) Handles butSendReports.Click
        If g_Blob.IsConnected Then
            ShowWaitCursor(True)
            SendReports()
            RefreshUnsentReports()
        Else
            g_Form.ShowMessage2(False, "Cannot send - you are not connected to GeoSync Go")
        End If

        ShowWaitCursor(False)

    End Sub

    ''' <summary>
    ''' Deletes the current unsent report after confirmation, first copying it to the same name plus
    ''' '.del'. That name no longer ends with '.goreport.xml', so RefreshUnsentReports leaves it
    ''' out.
    ''' </summary>
    Private Sub butDeleteReport_Click(sender As System.Object, e As System.EventArgs) Handles butDeleteReport.Click
        Try
            If g_Form.ShowMessage2(True, "Are you sure you want to delete the selected report") Then
                Dim iRow As Integer = DataGridView1.CurrentCell.RowIndex

                With DataGridView1

                    Dim sOrigName As String = CheckforSlash(g_RootWebIDPath) & "insp\" & .Rows(iRow).Cells("name").Value

                    If File.Exists(sOrigName) Then
                        File.Copy(sOrigName, sOrigName & ".del", True)
                        DeleteFile2(sOrigName)
                    End If
                    RefreshUnsentReports()
                End With
            End If


        Catch ex As Exception

        End Try

    End Sub

    Private Sub butRefreshUnsent_Click(sender As System.Object, e As System.EventArgs) Handles butRefreshUnsent.Click
        RefreshUnsentReports()
    End Sub

    ''' <summary>
    ''' Both this handler and SetActiveFormsListGroup take the clicked menu item's text; the group
    ''' version prefixes 'Group: '.
    ''' </summary>
    Private Sub SetActiveFormsList(sender As Object, e As System.EventArgs)

        DropForms.Text = sender.text

    End Sub

    Private Sub SetActiveFormsListGroup(sender As Object, e As System.EventArgs)

        DropForms.Text = "Group: " & sender.text

    End Sub

    ''' <summary>
    ''' Closing this window closes an open viewer, whose FormClosing handler hands its panel back
    ''' and disposes it.
    ''' </summary>
    Private Sub frmReportManager_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try

            If Not m_ReportView Is Nothing Then
                m_ReportView.Close()

            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub AllFormsItem_Click(sender As System.Object, e As System.EventArgs) Handles AllFormsItem.Click

        SetActiveFormsList(sender, e)

    End Sub

    ''' <summary>
    ''' Only a connected manager gets the project's forms: each becomes a DropForms item and its
    ''' name goes to m_ActiveForms. Otherwise both stay empty.
    ''' </summary>
    Private Sub LoadActiveFormsList()

        Dim gXMLHandler As New GoXMLHandler
        Dim gFormList As List(Of GeoSyncGo.GoPFormEntity)
        Dim MenuItem As ToolStripItem

        If g_IsManager And g_Blob.IsConnected Then

            gFormList = g_Blob.QueryGoPForms(g_GoProject.GoProjectID)
            CreateFolder(CheckforSlash(g_RootWebIDPath) & "Forms")


            For Each m_GoPFormEntity In gFormList
                MenuItem = DropForms.DropDownItems.Add(m_GoPFormEntity.FormName)
                AddHandler MenuItem.Click, AddressOf SetActiveFormsList

                m_ActiveForms.Add(m_GoPFormEntity.FormName)

            Next

        Else


        End If


    End Sub


    Private Sub Panel1_VisibleChanged(sender As System.Object, e As System.EventArgs) Handles Panel1.VisibleChanged

        If Panel1.Visible Then


        End If

    End Sub

    ''' <summary>
    ''' Adds a group named 'New' plus a GUID, so new names do not collide, and starts label editing.
    ''' The name stored in the Tag now is replaced by lsvGroups_AfterLabelEdit, which also saves the
    ''' file; a cancelled edit leaves the group unsaved.
    ''' </summary>
    Private Sub butAddGroup_Click(sender As System.Object, e As System.EventArgs) Handles butAddGroup.Click
        Dim MyFormGrp As FormGroup
        Dim xLVI As ListViewItem = lsvGroups.Items.Add("New" & System.Guid.NewGuid.ToString)

        xLVI.ImageIndex = 0
        xLVI.Selected = True

        xLVI.BeginEdit()
        MyFormGrp.Name = xLVI.Text
        MyFormGrp.Forms = ""
        xLVI.Tag = MyFormGrp

    End Sub


    ''' <summary>
    ''' Reads GroupForms.txt from the project's Preferences folder: each line 'name|forms' becomes
    ''' an lsvGroups item with its FormGroup in Tag, plus an entry in the Groups menu. A line
    ''' without '|' throws, since aString(1) does not exist.
    ''' </summary>
    Private Sub OpenGroupPreferences()

        Dim mFile As String = CheckforSlash(g_RootWebIDPath) & "Preferences"
        CreateFolder(mFile)
        mFile &= "\GroupForms.txt"
        If System.IO.File.Exists(mFile) Then
            Dim SourceString() As String
            Dim aString() As String
            Dim argFG As FormGroup
            Dim src As ListViewItem
            SourceString = File.ReadAllLines(mFile)

            Dim DropItem As ToolStripItem
            For Each sLine As String In SourceString

                aString = sLine.Split("|")

                argFG.Name = aString(0)
                argFG.Forms = aString(1)

                src = lsvGroups.Items.Add(argFG.Name)
                src.Tag = argFG
                src.ImageIndex = 0


                DropItem = GroupsItem.DropDownItems.Add(argFG.Name)
                AddHandler DropItem.Click, AddressOf SetActiveFormsListGroup

            Next

        End If

    End Sub


    ''' <summary>
    ''' Rewrites GroupForms.txt from every item in lsvGroups and rebuilds the Groups menu to match;
    ''' DropForms is reset to the all-forms text each time the groups are saved.
    ''' </summary>
    Private Sub SaveGroupPreferences()

        Dim mFile As String = CheckforSlash(g_RootWebIDPath) & "Preferences"
        CreateFolder(mFile)
        mFile &= "\GroupForms.txt"

        Dim sPref As String = ""

        SetActiveFormsList(AllFormsItem, New System.EventArgs)
        GroupsItem.DropDownItems.Clear()

        For Each xLVI As ListViewItem In lsvGroups.Items
            Dim argFG As FormGroup = xLVI.Tag

            sPref = sPref & argFG.Name & "|" & argFG.Forms & vbCrLf
            Dim DropItem As ToolStripItem
            DropItem = GroupsItem.DropDownItems.Add(argFG.Name)
            AddHandler DropItem.Click, AddressOf SetActiveFormsListGroup
        Next

        File.WriteAllText(mFile, sPref)


    End Sub
    ''' <summary>
    ''' The file is rewritten even when nothing was selected.
    ''' </summary>
    Private Sub butDeleteGroup_Click(sender As System.Object, e As System.EventArgs) Handles butDeleteGroup.Click


        If lsvGroups.SelectedItems.Count <> 0 Then
            lsvGroups.Items.Remove(lsvGroups.SelectedItems(0))

        End If
        SaveGroupPreferences()
    End Sub

    ''' <summary>
    ''' Lets the user pick forms for the selected group from m_ActiveForms, preselecting its current
    ''' forms by case-insensitive name. On confirm the names are joined with commas and the trailing
    ''' one trimmed, so 'A,B,' becomes 'A,B', and the FormGroup copy is assigned back to the Tag.
    ''' The file is written only when SaveGroupPreferences next runs.
    ''' </summary>
    Private Sub butSelectForms_Click(sender As System.Object, e As System.EventArgs) Handles butSelectForms.Click

        If lsvGroups.SelectedItems.Count = 0 Then
            Exit Sub
        End If

        lsvForms.Items.Clear()

        Dim mForm As New frmPickTable
        mForm.Text = "Pick Forms"


        mForm.ListBox1.SelectionMode = SelectionMode.MultiSimple

        For Each fm In m_ActiveForms
            mForm.ListBox1.Items.Add(fm)
        Next

        Dim m_CurrentFormGroup As FormGroup = lsvGroups.SelectedItems(0).Tag

        Dim aFormlist() As String = m_CurrentFormGroup.Forms.Split(",")

        For Each sForm As String In aFormlist
            For Each sListBoxItem As String In mForm.ListBox1.Items
                If sListBoxItem.ToString.ToLower = sForm.ToLower Then
                    mForm.ListBox1.SelectedItems.Add(sListBoxItem)
                    Exit For
                End If
            Next
        Next


        mForm.ShowDialog()

        If mForm.Cancel = False Then
            Dim strFilterList As String = ""

            lsvForms.Items.Clear()

            For Each sitem As String In mForm.ListBox1.SelectedItems
                Dim lvi As ListViewItem = lsvForms.Items.Add(sitem)
                lvi.ImageIndex = 1
                strFilterList &= sitem & ","

            Next
            strFilterList = strFilterList.TrimEnd(",")
            m_CurrentFormGroup.Forms = strFilterList
            lsvGroups.SelectedItems(0).Tag = m_CurrentFormGroup

        End If

        mForm.Dispose()


        mForm = Nothing

    End Sub

    ''' <summary>
    ''' e.Label is Nothing when the edit is cancelled; then the Tag and the file are left as they
    ''' were.
    ''' </summary>
    Private Sub lsvGroups_AfterLabelEdit(sender As Object, e As System.Windows.Forms.LabelEditEventArgs) Handles lsvGroups.AfterLabelEdit

        Dim argFG As FormGroup = lsvGroups.Items.Item(e.Item).Tag
        If e.Label IsNot Nothing Then

            argFG.Name = e.Label
            lsvGroups.Items.Item(e.Item).Tag = argFG
            SaveGroupPreferences()

        End If

    End Sub

    ''' <summary>
    ''' Shows the forms of the selected group; splitting an empty Forms string gives one empty
    ''' entry, which is skipped.
    ''' </summary>
    Private Sub lsvGroups_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles lsvGroups.SelectedIndexChanged
        lsvForms.Items.Clear()
        If lsvGroups.SelectedItems.Count = 0 Then
            Exit Sub
        End If

        Dim argFG As FormGroup = lsvGroups.SelectedItems(0).Tag
        If argFG.Forms IsNot Nothing Then
            Dim aForms() As String = argFG.Forms.Split(",")
            For Each sItem As String In aForms
                If Not sItem = "" Then
                    Dim lvi As ListViewItem = lsvForms.Items.Add(sItem)
                    lvi.ImageIndex = 1
                End If


            Next
        End If


    End Sub
End Class
