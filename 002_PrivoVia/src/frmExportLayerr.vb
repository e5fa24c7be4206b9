''' <summary>
''' Exports the map form's active dataset in one of three formats, picked by radio buttons: a
''' shapefile with its DBF, a CSV file, or a GeoSearch layer XML file. The radio handler stores the
''' choice in m_Option and sets a default output folder, and the export button's click handler uses
''' m_Option to choose the export routine. Shapefile and CSV output go through clsExportShapeFile,
''' whose progress events drive the progress bar. A GeoSearch export first lets the user choose
''' which leading columns to keep, then writes the XML and copies it under the web root. On load,
''' the form creates the export folders and fills in a default file name.
''' </summary>
Public Class frmExportLayerr

    ''' <summary>
    ''' Declared WithEvents so that m_SHP_ProgressPCT receives its progress events; a fresh instance
    ''' is created for each shapefile or CSV export.
    ''' </summary>
    Private WithEvents m_SHP As clsExportShapeFile = Nothing
    ''' <summary>
    ''' Read only by the export click handler: 0 exports a shapefile, 1 a CSV file, 2 a GeoSearch
    ''' layer.
    ''' </summary>
    Private m_Option As Integer = 0  ' this indicates which button was pushed. 0 = radio1, 1 = radio2, etc.

    Private Sub ExportGeoSearchLayer()
        Try

        Dim BlnExist As Boolean = False

        ' The target is the folder, a backslash, the name and ".gse.xml"; for example, folder
        ' C:\Out and name roads give C:\Out\roads.gse.xml.
        BlnExist = System.IO.File.Exists(txtOutPthShp.Text & "\" & (txtOutNmShp.Text) & ".gse.xml")

        If BlnExist = True Then
            Dim bln As Boolean = ShowMessageGo(True, "Output file already exists. Do you want to overwrite?")
            ' Declining leaves the sub at once; accepting clears the flag so that the write block
            ' below runs.
            If bln = True Then BlnExist = False Else Exit Sub
        End If

        If BlnExist = False Then

            Dim m_ds As DataSet = g_MapForm.GetActiveDS.Copy
            ' Works on a copy so that the geometry changes and column removals below do not touch
            ' the map's live dataset.
            Dim DS As DataSet = g_MapForm.GetActiveDS().Copy

            ' Sets geometrytype to "point" on every row of the first two tables and commits each
            ' edit, so the rows carry no pending changes.
            For Each DR As DataRow In DS.Tables(0).Rows
                DR("geometrytype") = "point"
                DR.AcceptChanges()
            Next

            For Each DR As DataRow In DS.Tables(1).Rows
                DR("geometrytype") = "point"
                DR.AcceptChanges()
            Next

            Dim frm As New frmPickTable
            frm.Text = "Pick Export Columns"
            frm.ListBox1.Visible = False
            frm.CheckedListBox1.Visible = True


            ' Columns are offered in order and all start checked, up to the first one captioned
            ' "muid_g" (any case); that column and every column after it are never listed, so they
            ' are always exported.
            For Each dc As DataColumn In DS.Tables(0).Columns
                If dc.Caption.ToLower = "muid_g" Then Exit For
                frm.CheckedListBox1.Items.Add(dc.Caption)
                frm.CheckedListBox1.SetItemChecked(frm.CheckedListBox1.Items.Count - 1, True)

            Next
            frm.ShowDialog()
            If frm.Cancel = False Then
                For x = 0 To frm.CheckedListBox1.Items.Count - 1
                    If frm.CheckedListBox1.GetItemChecked(x) = False Then
                        ' Removes unchecked columns from the first table only; the second table
                        ' keeps all of its columns.
                        DS.Tables(0).Columns.Remove(frm.CheckedListBox1.Items(x))
                    End If
                Next

                frm.Dispose()
                frm = Nothing


                ' Writing the schema with the data lets a reader rebuild the column types.
                DS.WriteXml(txtOutPthShp.Text & "\" & (txtOutNmShp.Text) & ".gse.xml", XmlWriteMode.WriteSchema)

                ' Also copies the file into GeoSearchLayers under the web root, overwriting any
                ' file there with the same name.
                System.IO.File.Copy(txtOutPthShp.Text & "\" & (txtOutNmShp.Text) & ".gse.xml", CheckforSlash(g_RootWebIDPath) & "GeoSearchLayers\" & (txtOutNmShp.Text) & ".gse.xml", True)

                ShowMessageGo(False, "File exported." & vbNewLine & txtOutPthShp.Text & "\" & (txtOutNmShp.Text) & ".gse.xml")
            Else
                frm.Dispose()
                frm = Nothing
                ShowMessageGo(False, "Process Cancelled.")
            End If

        End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Private Sub ExportShapeFile()
        Try



            Dim blnExist As Boolean

            ' An existing .shp or an existing .dbf with the same name is enough to ask before
            ' overwriting.
            blnExist = System.IO.File.Exists(txtOutPthShp.Text & "\" & (txtOutNmShp.Text) & ".shp")
            blnExist = blnExist Or System.IO.File.Exists(txtOutPthShp.Text & "\" & (txtOutNmShp.Text) & ".dbf")
            If blnExist = True Then
                Dim bln As Boolean = ShowMessageGo(True, "Output file already exists. Do you want to overwrite?")
                If bln = True Then blnExist = False Else Exit Sub
            End If

            If blnExist = False Then
                butExportShapeFile.Enabled = False
                ShowWaitCursor(True)
                ' The DBF is built first, and the shapefile is written only if that returns True;
                ' both use the live active table, not a copy.
                If CreateDBFfromDT(g_MapForm.GetActiveDS.Tables(0), chkGsImage.Checked) = True Then
                    m_SHP = Nothing
                    m_SHP = New clsExportShapeFile
                    m_SHP.IncludeGsImageField = chkGsImage.Checked
                    m_SHP.WriteShapeFile(g_MapForm.GetActiveDS.Tables(0), txtOutPthShp.Text, txtOutNmShp.Text, False)
                    ShowMessageGo(False, "File exported." & vbNewLine & txtOutPthShp.Text & "\" & (txtOutNmShp.Text) & ".shp")
                End If

            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        ' Runs after a finished or a caught export; an Exit Sub at the overwrite prompt skips it,
        ' but the click handler re-enables the button after this sub returns.
        butExportShapeFile.Enabled = True
        ShowWaitCursor(False)
    End Sub
    Private Sub butExportShapeFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butExportShapeFile.Click
        ' Disabled while an export runs, so repeated clicks cannot start a second export.
        butExportShapeFile.Enabled = False


        Select Case m_Option
            Case 0
                ExportShapeFile()
            Case 1
                m_SHP = Nothing
                m_SHP = New clsExportShapeFile
                ' This branch asks no overwrite question here, and it reads the table through
                ' ActiveDS rather than GetActiveDS.
                m_SHP.ExportCSV(txtOutPthShp.Text, txtOutNmShp.Text, g_MapForm.ActiveDS.Tables(0), True)
            Case 2
                ExportGeoSearchLayer()

        End Select
        butExportShapeFile.Enabled = True
    End Sub
    ''' <summary>
    ''' Above 90 percent the bar switches to marquee style, so the last part of the export shows as
    ''' ongoing work and not as a fixed fill.
    ''' </summary>
    Private Sub m_SHP_ProgressPCT(ByVal argPct As Integer, ByVal argVisible As Boolean) Handles m_SHP.ProgressPCT
        ProgressBar1.Visible = argVisible
        ProgressBar1.Value = argPct
        If argPct > 90 Then
            ProgressBar1.Style = ProgressBarStyle.Marquee
        Else
            ProgressBar1.Style = ProgressBarStyle.Continuous
        End If
    End Sub
    Private Sub frmExportLayerr_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Starts disabled; setting txtOutNmShp below raises TextChanged, which enables the button
        ' if the name is not empty.
        butExportShapeFile.Enabled = False


        CreateFolder(System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\GeoSync Go\Export")
        CreateFolder(System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\GeoSync Go\Export\ShapeFiles")
        CreateFolder(System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\GeoSync Go\Export\CSV")

        CreateFolder(System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\GeoSync Go\Export\GeoSearchLayer")

        txtOutPthShp.Text = System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\GeoSync Go\Export\ShapeFiles"

        Dim s As String = g_MapForm.GsLayer
        ' Keeps the text before the first dot, so a layer "roads.gse" gives the default name
        ' "roads".
        s = s.Split("."c)(0)


        txtOutNmShp.Text = s

    End Sub

    Private Sub txtOutNmShp_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOutNmShp.TextChanged
        ' An empty name leaves no export target, so the button stays disabled until one is typed.
        If txtOutNmShp.Text = "" Then
            butExportShapeFile.Enabled = False
        Else
            butExportShapeFile.Enabled = True
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' A single handler for all three buttons; it fires for the button being unchecked as well as
    ''' for the one being checked. Both calls clear chkGsImage, but only the checked button sets
    ''' m_Option, the image option's availability and the default folder.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged, RadioButton2.CheckedChanged, RadioButton3.CheckedChanged
        Dim rb As RadioButton = DirectCast(sender, RadioButton)
        chkGsImage.Checked = False
        If rb.Checked = True Then
            Select Case rb.Name.ToLower
                Case "radiobutton1"
                    m_Option = 0
                    chkGsImage.Enabled = True
                    txtOutPthShp.Text = System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\GeoSync Go\Export\ShapeFiles"
                Case "radiobutton2"
                    m_Option = 1
                    chkGsImage.Enabled = False
                    txtOutPthShp.Text = System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\GeoSync Go\Export\CSV"
                Case "radiobutton3"
                    m_Option = 2
                    chkGsImage.Enabled = False
                    txtOutPthShp.Text = System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\GeoSync Go\Export\GeoSearchLayer"
            End Select


        End If
    End Sub

    ''' <summary>
    ''' Opens the output folder through the shell, with any trailing backslash removed; non-managers
    ''' get this only when g_GoProject is set. Exceptions are swallowed.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Try
            If g_IsManager = True Then
                If g_GoProject Is Nothing Then
                    Dim pp As New Process
                    pp.StartInfo.UseShellExecute = True
                    pp.StartInfo.FileName = txtOutPthShp.Text.TrimEnd(CChar("\"))
                    pp.Start()
                Else
                    Dim pp As New Process
                    pp.StartInfo.UseShellExecute = True
                    pp.StartInfo.FileName = txtOutPthShp.Text.TrimEnd(CChar("\"))
                    pp.Start()
                End If

            Else
                If g_GoProject IsNot Nothing Then
                    Dim pp As New Process
                    pp.StartInfo.UseShellExecute = True
                    pp.StartInfo.FileName = txtOutPthShp.Text.TrimEnd(CChar("\"))
                    pp.Start()
                End If
            End If
        Catch ex As Exception

        End Try



    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim pth As New FolderBrowserDialog
        pth.SelectedPath = txtOutPthShp.Text
        ' Any result other than Cancel takes the chosen folder; the dialog opens at the current
        ' path.
        If Not pth.ShowDialog = System.Windows.Forms.DialogResult.Cancel Then
            txtOutPthShp.Text = pth.SelectedPath

        End If
        pth.Dispose()
        pth = Nothing
    End Sub


End Class
