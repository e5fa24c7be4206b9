''' <summary>
''' Exports the loaded source layer (IsTargetLayer False) or target layer (True) of g_Form as an
''' ESRI shape file (CreateDBFfromDT, then WriteShapeFile) or a CSV file (ExportCSV), to the
''' Documents\GeoSync Go\Export folders by default.
''' </summary>
Friend Class frmExportLayerr

    ''' <summary>
    ''' Set by the caller before the form is shown. True means the target layer, with g_GISFileinfo
    ''' naming it; False means the source layer, with g_GPSFileInfo.
    ''' </summary>
    Public IsTargetLayer As Boolean = False
    ''' <summary>
    ''' A new instance is created for each export. WithEvents lets its ProgressPCT events drive
    ''' ProgressBar1.
    ''' </summary>
    Private WithEvents m_SHP As clsExportShapeFile = Nothing

    ''' <summary>
    ''' Gives Personal\GeoSync Go\Export\ followed by argSub, with no trailing backslash, so callers
    ''' add "\" before a file name.
    ''' </summary>
    Private Function ExportFolder(ByVal argSub As String) As String
        Return Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\GeoSync Go\Export\" & argSub
    End Function

    Private Sub frmExportLayerr_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' CreateFolder is called for both folders before either radio choice can point at one.
        CreateFolder(ExportFolder("ShapeFiles"))
        CreateFolder(ExportFolder("CSV"))
        txtOutPth.Text = ExportFolder("ShapeFiles")

        Dim info As clsFileInfoShp = If(IsTargetLayer, g_GISFileinfo, g_GPSFileInfo)
        If IsTargetLayer Then Me.Text = "Export Target Layer" Else Me.Text = "Export Source Layer"
        ' With no layer loaded, the form stays open with Export disabled and the name left blank.
        If g_Form.GetSourceDS(IsTargetLayer) Is Nothing Then
            lblLayer.Text = "No layer is loaded."
            butExport.Enabled = False
            Exit Sub
        End If
        If info IsNot Nothing Then
            ' An ODBC or Access table is named by its table, a file by its name.
            If info.TableName <> "" Then txtOutNm.Text = info.TableName Else txtOutNm.Text = info.Name
            lblLayer.Text = "Layer: " & txtOutNm.Text
        End If
    End Sub

    Private Sub txtOutNm_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOutNm.TextChanged
        ' Also runs when Load fills txtOutNm, so Export becomes enabled only with a name and a
        ' loaded layer.
        butExport.Enabled = txtOutNm.Text <> "" AndAlso g_Form.GetSourceDS(IsTargetLayer) IsNot Nothing
    End Sub

    ''' <summary>
    ''' One handler serves both buttons. Switching format resets the path to that format's default
    ''' folder, replacing any folder picked with butOutPth.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged, RadioButton2.CheckedChanged
        If RadioButton1.Checked Then
            txtOutPth.Text = ExportFolder("ShapeFiles")
        Else
            txtOutPth.Text = ExportFolder("CSV")
        End If
    End Sub

    Private Sub butOutPth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOutPth.Click
        Dim pth As New FolderBrowserDialog
        pth.SelectedPath = txtOutPth.Text
        If pth.ShowDialog <> System.Windows.Forms.DialogResult.Cancel Then
            txtOutPth.Text = pth.SelectedPath
        End If
        pth.Dispose()
    End Sub

    Private Sub butExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butExport.Click
        Dim dt As DataTable = g_Form.GetSourceDS(IsTargetLayer).Tables(0)
        ' Disabled while exporting and enabled again at the end, including when the user declines
        ' to overwrite.
        butExport.Enabled = False
        m_SHP = New clsExportShapeFile
        If RadioButton1.Checked Then
            ' Only shape-file output is checked for an existing file; CSV goes straight to
            ' ExportCSV.
            If System.IO.File.Exists(txtOutPth.Text & "\" & txtOutNm.Text & ".shp") Then
                If Not g_Form.ShowMessage2(True, "Output file already exists. Do you want to overwrite?") Then
                    butExport.Enabled = True
                    Exit Sub
                End If
            End If
            Me.Cursor = Cursors.WaitCursor
            ' WriteShapeFile runs only after the dBase attribute table was built from dt.
            If CreateDBFfromDT(dt, False) Then
                m_SHP.WriteShapeFile(dt, txtOutPth.Text, txtOutNm.Text)
                g_Form.ShowMessage2(False, "File exported." & vbNewLine & txtOutPth.Text & "\" & txtOutNm.Text & ".shp")
            Else
                g_Form.ShowMessage2(False, "The attribute table (dBase) could not be created.")
            End If
            Me.Cursor = Cursors.Default
        Else
            m_SHP.ExportCSV(txtOutPth.Text, txtOutNm.Text, dt, True)
        End If
        butExport.Enabled = True
    End Sub

    Private Sub m_SHP_ProgressPCT(ByVal argPct As Integer, ByVal argVisible As Boolean) Handles m_SHP.ProgressPCT
        ProgressBar1.Visible = argVisible
        ' Clamped to 0..100, so a reported 105 shows as 100 and -3 as 0.
        ProgressBar1.Value = Math.Max(0, Math.Min(100, argPct))
    End Sub

    Private Sub butClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butClose.Click
        Me.Close()
    End Sub

End Class
