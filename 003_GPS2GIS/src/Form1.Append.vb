' Lets the user map GPS source fields to GIS target fields, preview the merged table and write it
' back to the target as a shapefile, ODBC table or CSV. The mapping rows in DataGridView3 hold the
' source field in column 0, the target field in column 1 and an optional constant in column 2.
' Preview and append both turn those rows into a CopyFields array and pass it with m_DsGIS and
' m_DsGPS to m_FTools.AppendDatasets, which yields m_DsOUT. Both datasets must be loaded before
' either button does anything; changing the source or target type clears the mapping rows and
' datasets. The folder pickers remember their last folder in the registry, and field mappings can
' be saved to and reloaded from FieldMap files.
Imports System
Imports System.IO
Imports System.IO.Ports
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Data.OleDb
Imports System.Data.Common

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the merged table and shows it in DataGridView4 without writing anything to the
    ''' target.
    ''' </summary>
    Private Sub butAppendPreview_Click(sender As System.Object, e As System.EventArgs) Handles butAppendPreview.Click
        Dim CopyFields() As String
        Dim i As Integer
        Dim row As DataGridViewRow
        Dim DGOUTcolumn As DataGridViewColumn
        Dim CurrentRow As Integer


        If m_DsGIS Is Nothing Then
            Exit Sub
        End If
        ' CopyFields has one entry per mapping row at the same index, so AppendDatasets can pair
        ' it with the source field of that row.
        ReDim CopyFields(0 To DataGridView3.Rows.Count - 1)

        For i = 0 To DataGridView3.Rows.Count - 1
            row = DataGridView3.Rows(i)
            CopyFields(i) = row.Cells(1).Value
            ' A row set to "None" with a constant becomes a constant entry. For example, target
            ' "None" with constant "Park" gives "c:Park", while "None" with an empty constant
            ' stays "None".
            If CopyFields(i).ToLower = "none" Then
                If Not IsDBNull(row.Cells(2).Value) Then
                    If row.Cells(2).Value <> "" Then
                        CopyFields(i) = "c:" & row.Cells(2).Value
                    End If
                End If
            End If
        Next
        ' Remembers how many rows the previous output had, so the grid can scroll to where the
        ' newly appended rows begin.
        CurrentRow = m_DsOUT.Tables(0).Rows.Count
        ' Index 0 copies the target rows and appends after them. Any other index starts from the
        ' target schema only, with no rows, and scrolls to the top.
        If cboAppendOptions.SelectedIndex = 0 Then
            m_DsOUT = m_DsGIS.Copy
        Else
            m_DsOUT = m_DsGIS.Clone
            CurrentRow = 1
        End If
        m_FTools.FilterMUIDG = cboDupMUIDG.SelectedIndex
        Try
            ' On failure the message is shown and the grid is left unchanged, although m_DsOUT
            ' already holds the copy or clone.
            m_DsOUT = m_FTools.AppendDatasets(m_DsOUT, m_DsGPS, CopyFields, g_GISFileinfo)
        Catch ex As Exception
            ShowMessage2(False, ex.Message)
            Exit Sub
        End Try

        ' Clearing DataSource first forces the grid to rebind even when the same table object is
        ' assigned again.
        DataGridView4.DataSource = Nothing
        DataGridView4.DataSource = m_DsOUT.Tables(0)
        If CurrentRow > 0 Then
            DataGridView4.FirstDisplayedScrollingRowIndex = CurrentRow - 1
        End If

        ' Rows with no m_append value are marked "NO". "YES" rows are shaded light blue and "NO"
        ' rows light coral.
        For Each r As DataGridViewRow In DataGridView4.Rows
            If IsDBNull(r.Cells("m_append").Value) Then
                r.Cells("m_append").Value = "NO"
            End If
            If r.Cells("m_append").Value = "YES" Then
                r.DefaultCellStyle.BackColor = Color.LightBlue
            End If
            If r.Cells("m_append").Value = "NO" Then
                r.DefaultCellStyle.BackColor = Color.LightCoral
            End If
        Next

        ' Sorting is switched off so a header click cannot reorder rows away from the order
        ' AppendDatasets returned, which the scroll position relies on.
        For Each DGOUTcolumn In DataGridView4.Columns
            DGOUTcolumn.SortMode = DataGridViewColumnSortMode.NotSortable
        Next
    End Sub

    ''' <summary>
    ''' Shows a modal message centred on g_Form and returns True unless the dialog's Cancel flag is
    ''' set. With argYesNo the two buttons are relabelled Yes and No.
    ''' </summary>
    Friend Function ShowMessage2(ByVal argYesNo As Boolean, ByVal argMessage As String) As Boolean
        Dim msgform As New frmMessage
        Dim ReturnVal As Boolean = False

        msgform.label1.Text = argMessage
        msgform.TopLevel = True
        msgform.FormBorderStyle = FormBorderStyle.SizableToolWindow
        msgform.StartPosition = FormStartPosition.Manual
        ' Example: g_Form at Left 100 with Width 800 and a dialog 300 wide gives 100 + 400 - 150 =
        ' 350.
        msgform.Left = g_Form.Left + (g_Form.Width / 2) - (msgform.Width / 2)
        msgform.Top = g_Form.Top + (g_Form.Height / 2) - (msgform.Height / 2)

        If argYesNo = True Then
            msgform.Button2.Text = "Yes"
            msgform.Button1.Text = "No"
        End If
        msgform.ShowDialog(g_Form)
        If msgform.Cancel = True Then
            ReturnVal = False
        Else
            ReturnVal = True
        End If
        msgform.Dispose()
        msgform = Nothing
        ' Resets g_Form's cursor after every message, including error messages shown while a wait
        ' cursor is up.
        g_Form.Cursor = Cursors.Default
        Return ReturnVal
    End Function

    ''' <summary>
    ''' Resets each mapping row to "None", then picks the first target item whose text equals the
    ''' source field name, ignoring case. Source "STREET" matches item "Street", and the item itself
    ''' is stored so its exact casing is kept.
    ''' </summary>
    Private Sub butAutoMatch_Click(sender As System.Object, e As System.EventArgs) Handles butAutoMatch.Click
        Dim mapColumn As DataGridViewComboBoxColumn = DataGridView3.Columns(1)
        Dim DGrow As DataGridViewRow
        Dim gpsField As String
        Dim item As Object
        Dim ex As Exception

        For Each DGrow In DataGridView3.Rows
            Try
                gpsField = DGrow.Cells(0).Value
                DGrow.Cells(1).Value = "None"
                For Each item In mapColumn.Items
                    If item.ToString.ToLower = gpsField.ToLower Then
                        DGrow.Cells(1).Value = item
                        Exit For
                    End If
                Next
            Catch ex
                DGrow.Cells(1).Value = "None"
            End Try
        Next

    End Sub

    Private Sub DataGridView4_Sorted(sender As System.Object, e As System.EventArgs) Handles DataGridView4.Sorted

    End Sub

    ''' <summary>
    ''' Repeats the preview merge, then writes m_DsOUT to the target in the format given by the
    ''' target's extension.
    ''' </summary>
    Private Sub butAppend_Click(sender As System.Object, e As System.EventArgs) Handles butAppend.Click


        Dim CopyFields() As String
        Dim i As Integer
        Dim row As DataGridViewRow
        Dim DGOUTcolumn As DataGridViewColumn
        Dim CurrentRow As Integer
        Dim argExt As String

        If m_DsGIS Is Nothing Then
            Exit Sub
        End If

        ' The wait cursor is cleared at the end of this method and also by ShowMessage2 on the
        ' error path.
        Me.Cursor = Cursors.WaitCursor

        ReDim CopyFields(0 To DataGridView3.Rows.Count - 1)

        For i = 0 To DataGridView3.Rows.Count - 1
            row = DataGridView3.Rows(i)
            CopyFields(i) = row.Cells(1).Value
            If CopyFields(i).ToLower = "none" Then
                If Not IsDBNull(row.Cells(2).Value) Then
                    If row.Cells(2).Value <> "" Then
                        CopyFields(i) = "c:" & row.Cells(2).Value
                    End If
                End If
            End If
        Next
        CurrentRow = m_DsOUT.Tables(0).Rows.Count
        If cboAppendOptions.SelectedIndex = 0 Then
            m_DsOUT = m_DsGIS.Copy
        Else
            m_DsOUT = m_DsGIS.Clone
            CurrentRow = 1
        End If

        m_FTools.FilterMUIDG = cboDupMUIDG.SelectedIndex
        Try
            m_DsOUT = m_FTools.AppendDatasets(m_DsOUT, m_DsGPS, CopyFields, g_GISFileinfo)
        Catch ex As Exception
            ShowMessage2(False, ex.Message)
            Exit Sub
        End Try

        DataGridView4.DataSource = Nothing
        DataGridView4.DataSource = m_DsOUT.Tables(0)
        If CurrentRow > 0 Then
            DataGridView4.FirstDisplayedScrollingRowIndex = CurrentRow - 1
        End If

        For Each r As DataGridViewRow In DataGridView4.Rows
            ' Same row shading as the preview. Empty m_append cells are set to "NO" and shaded
            ' light coral.
            If Not IsDBNull(r.Cells("m_append").Value) Then
                If r.Cells("m_append").Value = "YES" Then
                    r.DefaultCellStyle.BackColor = Color.LightBlue
                End If
                If r.Cells("m_append").Value = "NO" Then
                    r.DefaultCellStyle.BackColor = Color.LightCoral
                End If

            Else
                r.Cells("m_append").Value = "NO"
                r.DefaultCellStyle.BackColor = Color.LightCoral
            End If

        Next

        For Each DGOUTcolumn In DataGridView4.Columns
            DGOUTcolumn.SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        argExt = g_GISFileinfo.Ext.ToLower

        If argExt = "shp" Then
            ' The last flag is True only for option 1, the schema-only output. Every other option
            ' passes False.
            If cboAppendOptions.SelectedIndex = 1 Then
                m_SHP.AppendShapeFile(m_DsOUT.Tables(0), g_GISFileinfo.Path, _
                                                       g_GISFileinfo.Name, _
                                                      g_GISFileinfo.ShapeType, False, True)
            Else
                m_SHP.AppendShapeFile(m_DsOUT.Tables(0), g_GISFileinfo.Path, _
                                                       g_GISFileinfo.Name, _
                                                      g_GISFileinfo.ShapeType, False, False)
            End If
        ElseIf argExt = "odbc" Then


            If cboAppendOptions.SelectedIndex = 1 Then
                m_SHP.AppendODBC(m_DsOUT.Tables(0), g_GISFileinfo.FullName, g_GISFileinfo.TableName, True)
            Else
                m_SHP.AppendODBC(m_DsOUT.Tables(0), g_GISFileinfo.FullName, g_GISFileinfo.TableName, False)
            End If

        ElseIf argExt = "csv" Then
            ' The six helper columns added for the merge are dropped so they are not exported.
            ' DataColumnCollection.Remove throws ArgumentException if one of them is absent.
            m_DsOUT.Tables(0).Columns.Remove("m_fid")
            m_DsOUT.Tables(0).Columns.Remove("m_x")
            m_DsOUT.Tables(0).Columns.Remove("m_y")
            m_DsOUT.Tables(0).Columns.Remove("m_append")
            m_DsOUT.Tables(0).Columns.Remove("m_arc")
            m_DsOUT.Tables(0).Columns.Remove("m_arctype")

            m_SHP.ExportCSV(g_GISFileinfo.Path, g_GISFileinfo.Name, m_DsOUT.Tables(0), True)
        ElseIf argExt = "gse.xml" Then


        End If
        lsvGIS.SelectedItems.Clear()

        Me.Cursor = Cursors.Default
        pBarMain.Visible = False

    End Sub

    ''' <summary>
    ''' These four accessors hand out the source type, target type, source folder and target folder
    ''' combo boxes.
    ''' </summary>
    Function GetCboSourceType() As ComboBox

        Return ComboBox1
    End Function
    Function GetCboTargetType() As ComboBox

        Return ComboBox2
    End Function
    Function GetCboSource() As ComboBox
        Return txtGPSExport
    End Function
    Function GetCboTarget() As ComboBox
        Return txtGISFolder
    End Function
    ''' <summary>
    ''' Adds argString only if no existing item matches it ignoring case, so "C:\Data" is not added
    ''' beside "c:\data". Here inlist = True means no match has been found. An exception during the
    ''' scan leaves the list unchanged.
    ''' </summary>
    Sub AddtoComboBox(ByVal argString As String, ByVal cbo As ComboBox)
        Dim inlist As Boolean
        Dim item As String
        Try
            inlist = True
            For Each item In cbo.Items
                If item.ToLower = argString.ToLower Then inlist = False
            Next
            If inlist = True Then
                cbo.Items.Add(argString)
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Changing the source type clears the file list, the mapping rows and the loaded data, since
    ''' the mapping rows belong to the old source. Only index 0 reloads a folder, the last one
    ''' picked, read from the "GPSFolder" registry setting. No empty entry joins the folder list:
    ''' clearing the text would select it and store an empty folder under that setting.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        lsvGPS.Items.Clear()
        lsvGPS.Tag = Nothing
        txtGPSExport.Text = ""
        DataGridView1.DataSource = Nothing
        DataGridView3.Rows.Clear()
        m_DsGPS = Nothing
        txtGPSExport.Enabled = False
        If ComboBox1.SelectedIndex = 0 Then
            txtGPSExport.Text = GetSetting("GPS2GIS", "Folder", "GPSFolder", "")
            m_FTools.FillLSVwithFiles(txtGPSExport.Text, lsvGPS)
            If txtGPSExport.Text <> "" Then AddtoComboBox(txtGPSExport.Text, txtGPSExport)
            txtGPSExport.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' This clears the target the same way. Only index 0 reloads a folder, read from "GISFolder".
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
        lsvGIS.Items.Clear()
        txtGISFolder.Text = ""
        DataGridView2.DataSource = Nothing
        DataGridView4.DataSource = Nothing
        DataGridView3.Rows.Clear()
        m_DsGIS = Nothing

        txtGISFolder.Enabled = False
        If ComboBox2.SelectedIndex = 0 Then
            txtGISFolder.Text = GetSetting("GPS2GIS", "Folder", "GISFolder", "")
            m_FTools.FillLSVwithFiles(txtGISFolder.Text, lsvGIS)
            If txtGISFolder.Text <> "" Then AddtoComboBox(txtGISFolder.Text, txtGISFolder)
            txtGISFolder.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Opens the export dialog for the source layer (IsTargetLayer False) modally and disposes it
    ''' afterwards.
    ''' </summary>
    Private Sub butExportSource_Click(sender As System.Object, e As System.EventArgs) Handles butExportSource.Click
        Dim frm As New frmExportLayerr
        frm.IsTargetLayer = False
        frm.ShowDialog()
        frm.Dispose()
        frm = Nothing
    End Sub

    Private Sub txtGPSExport_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles txtGPSExport.SelectedIndexChanged
        ' Acts only when a list item is selected, not while text is merely typed. The chosen
        ' folder becomes m_GPSFolder, lsvGPS is refilled and the folder joins the list.
        If txtGPSExport.SelectedIndex >= 0 Then

            m_GPSFolder = txtGPSExport.Text
            lsvGPS.Items.Clear()
            Me.Cursor = Cursors.WaitCursor
            m_FTools.FillLSVwithFiles(txtGPSExport.Text, lsvGPS)
            Me.Cursor = Cursors.Default


            AddtoComboBox(txtGPSExport.Text, txtGPSExport)
            ' The folder is stored under "GPSFolder", which a change of source type reads back.
            SaveSetting("GPS2GIS", "Folder", "GPSFolder", txtGPSExport.Text)
        End If

    End Sub

    Private Sub txtGISFolder_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles txtGISFolder.SelectedIndexChanged

        ' Same as the source folder picker, for the target folder, m_GISFolder and lsvGIS.
        If txtGISFolder.SelectedIndex >= 0 Then

            m_GISFolder = txtGISFolder.Text
            lsvGIS.Items.Clear()
            Me.Cursor = Cursors.WaitCursor
            m_FTools.FillLSVwithFiles(txtGISFolder.Text, lsvGIS)
            Me.Cursor = Cursors.Default


            AddtoComboBox(txtGISFolder.Text, txtGISFolder)
            ' The folder is stored under "GISFolder", which a change of target type reads back.
            SaveSetting("GPS2GIS", "Folder", "GISFolder", txtGISFolder.Text)
        End If

    End Sub

    ''' <summary>
    ''' Handling the event suppresses the grid's default error dialog, for instance when a mapped
    ''' value is not among the combo column's items. The bad value is cancelled instead.
    ''' </summary>
    Private Sub DataGridView3_DataError(sender As System.Object, e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView3.DataError
        e.Cancel = True
    End Sub

    Private Sub UpdateSourceMUIDGToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles UpdateSourceMUIDGToolStripMenuItem.Click
        Dim ex As Exception
        Dim argExt As String
        Try
            ' Requires a muid_g column in the loaded source table. Only mdb and odbc sources are
            ' processed, both through the same call. If no source is loaded, the exception is
            ' reported by the Catch.
            If DataTableColumnExists(m_DsGPS.Tables(0), "muid_g") Then
                Me.Cursor = Cursors.WaitCursor
                argExt = g_GPSFileInfo.Ext.ToLower
                If argExt = "mdb" Then
                    m_SHP.UpdateMUIDG(g_GPSFileInfo)

                ElseIf argExt = "odbc" Then
                    m_SHP.UpdateMUIDG(g_GPSFileInfo)
                Else
                    ShowMessage2(False, "Tool is not available for this source")
                End If
            Else
                ShowMessage2(False, "MUID_G Field not found")
            End If

        Catch ex
            ShowMessage2(False, ex.Message)
        End Try
        ' The cursor reset and progress bar hiding sit outside the Try, so they run after both
        ' success and error.
        Me.Cursor = Cursors.Default
        pBarMain.Visible = False

    End Sub

    ''' <summary>
    ''' Relays writer progress to pBarMain. Values above 90 switch to a marquee style: 95 shows
    ''' marquee and 50 shows a continuous bar at 50. The value must stay within the bar's Minimum
    ''' and Maximum.
    ''' </summary>
    Private Sub m_SHP_ProgressPCT(ByVal argPct As Integer, ByVal argVisible As Boolean) Handles m_SHP.ProgressPCT
        pBarMain.Visible = argVisible
        If argPct > 90 Then
            pBarMain.Style = ProgressBarStyle.Marquee
        Else
            pBarMain.Style = ProgressBarStyle.Continuous
        End If

        pBarMain.Value = argPct


    End Sub

    ''' <summary>
    ''' Same progress handling for events raised by m_FTools.
    ''' </summary>
    Private Sub m_FTools_ProgressPCT(ByVal argPCT As Integer, ByVal argVisible As Boolean) Handles m_FTools.ProgressPCT
        pBarMain.Visible = argVisible
        If argPCT > 90 Then
            pBarMain.Style = ProgressBarStyle.Marquee
        Else
            pBarMain.Style = ProgressBarStyle.Continuous
        End If

        pBarMain.Value = argPCT

    End Sub

    Private Sub butSaveLookup_Click(sender As System.Object, e As System.EventArgs) Handles butSaveLookup.Click
        Dim frmGet As New frmPickFile
        Dim row As Object
        Dim ErrorLog As String
        Dim GISField As String

        ' Makes sure the FieldMap folder under g_Docs exists before the picker lists its files.
        CreateFolder(CheckforSlash(g_Docs) & "FieldMap")

        frmGet.Type = "save"
        frmGet.LoadFiles(CheckforSlash(g_Docs) & "FieldMap")
        frmGet.ShowDialog()

        If Not frmGet.Cancel Then
            ErrorLog = ""
            GISField = ""
            ' The file holds two lines per mapping row: "[source field]", then the target field. A
            ' constant is stored as "c:value" and "None" as an empty line. The file is written as
            ' UTF-8, so non-ASCII characters are kept.
            For Each row In DataGridView3.Rows
                ErrorLog = ErrorLog & "[" & row.cells(0).value & "]" & vbNewLine

                GISField = row.cells(1).value
                If GISField = "None" Then
                    ' An empty but non-null constant is written as "c:", which loads back as an
                    ' empty constant.
                    If Not IsDBNull(row.cells(2).value) Then
                        If Not row.cells(2).value Is Nothing Then
                            GISField = "c:" & row.cells(2).value
                        End If
                    End If
                End If

                If GISField = "None" Then GISField = ""
                ErrorLog = ErrorLog & GISField & vbNewLine

            Next
            System.IO.File.WriteAllText(frmGet.SelectedFile, ErrorLog, System.Text.Encoding.UTF8)
        End If
        frmGet.Dispose()
        frmGet = Nothing

    End Sub

    ''' <summary>
    ''' Loads a saved mapping. Each row first resets to "None" with no constant, then takes the
    ''' value stored under the key "[source field]" in the chosen file. A source field with no entry
    ''' keeps the reset values.
    ''' </summary>
    Private Sub butOpenLookup_Click(sender As System.Object, e As System.EventArgs) Handles butOpenLookup.Click
        Dim frmGet As New frmPickFile
        Dim row As Object
        Dim Path As String
        Dim GISField As String

        CreateFolder(CheckforSlash(g_Docs) & "FieldMap")

        frmGet.Type = "open"
        frmGet.LoadFiles(CheckforSlash(g_Docs) & "FieldMap")
        frmGet.ShowDialog()

        If Not frmGet.Cancel Then
            Path = ""
            GISField = ""
            For Each row In DataGridView3.Rows
                Path = ReadIni(frmGet.SelectedFile, "[" & row.cells(0).value & "]")

                row.cells(2).value = ""
                row.cells(1).value = "None"
                If Not Path = "" Then
                    ' The prefix test ignores case. For example, "c:Park" puts "Park" in the
                    ' constant column and leaves the target at "None", while any other text
                    ' becomes the target field.
                    If Path.ToLower.StartsWith("c:") Then
                        row.cells(2).value = Mid(Path, 3)
                    Else
                        row.cells(1).value = Path
                    End If
                End If
            Next
        End If


        frmGet.Dispose()
        frmGet = Nothing
    End Sub

    ''' <summary>
    ''' Each of these six buttons passes SetDefaultPath a fixed key naming source or target together
    ''' with shp, mdb or gdb.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        SetDefaultPath("sourceshp")
    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        SetDefaultPath("sourcemdb")
    End Sub

    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        SetDefaultPath("sourcegdb")
    End Sub

    Private Sub Button6_Click(sender As System.Object, e As System.EventArgs) Handles Button6.Click
        SetDefaultPath("targetshp")
    End Sub

    Private Sub Button5_Click(sender As System.Object, e As System.EventArgs) Handles Button5.Click
        SetDefaultPath("targetmdb")
    End Sub

    Private Sub Button4_Click(sender As System.Object, e As System.EventArgs) Handles Button4.Click
        SetDefaultPath("targetgdb")
    End Sub

    Private Sub SetDefaultLatLongToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SetDefaultLatLongToolStripMenuItem.Click
        Dim latLong As String
        Dim argExt As String

        Try

            ' The input is only checked for being non-empty and containing a comma. "12.5,-3.2"
            ' passes, and nothing here checks that the parts are numbers.
            latLong = InputBox("Enter default Lat,Long", "Data Manager", "")
            If latLong = "" Then Exit Sub
            If Not latLong.Contains(",") Then
                MsgBox("Format is wrong")
                Exit Sub
            End If

            Me.Cursor = Cursors.WaitCursor

            ' As with the MUID_G tool, only mdb and odbc sources are handled, both through the
            ' same call with False.
            argExt = g_GPSFileInfo.Ext.ToLower
            If argExt = "mdb" Then
                m_SHP.SetDefaultLatLong(g_GPSFileInfo, latLong, False)

            ElseIf argExt = "odbc" Then
                m_SHP.SetDefaultLatLong(g_GPSFileInfo, latLong, False)
            Else
                ShowMessage2(False, "Tool is not available for this source")
            End If
        Catch ex As Exception
            ShowMessage2(False, ex.Message)
        End Try
        ' Runs after success, error or an unsupported source, but not after the early Exit Sub on
        ' empty or malformed input.
        Me.Cursor = Cursors.Default
        pBarMain.Visible = False
    End Sub



End Class
