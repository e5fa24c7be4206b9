''' <summary>
''' Exports the DataTable passed in through DT to a user-chosen folder and file name, either as a
''' shapefile or as CSV. The radio buttons set m_Option and fill in a default folder, the name box
''' enables the export button, and the button runs the exporter for the current option. DT must be
''' set before an export runs, because both export paths read m_DT. Load creates the export folders
''' under the user's documents folder and starts in shapefile mode.
''' </summary>
Public Class frmExportReports
    Private WithEvents m_SHP As clsExportShapeFile = Nothing
    Private m_Option As Integer = 0
    Private m_DT As DataTable
    Friend WriteOnly Property DT() As DataTable
        Set(ByVal value As DataTable)
            m_DT = value
        End Set
    End Property
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        Me.Close()

    End Sub
    ''' <summary>
    ''' Checks both the .shp and the .dbf, so either one existing triggers the overwrite prompt. For
    ''' example, folder C:\Out and name roads checks C:\Out\roads.shp and C:\Out\roads.dbf.
    ''' </summary>
    Private Sub ExportShapeFile()
        Try

            Dim ret As Boolean = False

            ret = IO.File.Exists(txtOutPthShp.Text & "\" & txtOutNmShp.Text & ".shp")
            ret = ret OrElse IO.File.Exists(txtOutPthShp.Text & "\" & txtOutNmShp.Text & ".dbf")

            If ret = True Then

                If g_Form.ShowMessage2(True, "Output file already exists. Do you want to overwrite?") = True Then
                    ret = False
                Else
                    ' Leaving here skips the re-enable at the end of this method, but the click
                    ' handler re-enables the button once this returns.
                    Exit Sub
                End If

            End If

            If ret = False Then


                butExportShapeFile.Enabled = False

                ShowWaitCursor(True)

                Dim boolReturn As Boolean = False

                ' The shapefile is written only when the DBF is built successfully, and the
                ' image-field checkbox is passed to both steps so they agree.
                boolReturn = CreateDBFfromDT(m_DT, chkGsImage.Checked)

                If boolReturn = True Then

                    m_SHP = Nothing

                    m_SHP = New clsExportShapeFile

                    m_SHP.IncludeGsImageField = chkGsImage.Checked

                    m_SHP.WriteShapeFile(m_DT, txtOutPthShp.Text, txtOutNmShp.Text, True)

                    g_Form.ShowMessage2(False, "File exported." & vbNewLine & txtOutPthShp.Text & "\" & txtOutNmShp.Text & ".shp")

                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        ' Runs after success, a declined overwrite prompt, a failed DBF step or a caught
        ' exception.
        butExportShapeFile.Enabled = True
        ShowWaitCursor(False)
    End Sub
    Private Sub butExportShapeFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butExportShapeFile.Click
        butExportShapeFile.Enabled = False
        ' m_Option is 0 for shapefile and 1 for CSV, as set by the radio button handler.
        Select Case m_Option

            Case 0

                ExportShapeFile()

            Case 1
                m_SHP = Nothing
                m_SHP = New clsExportShapeFile
                m_SHP.ExportCSV(txtOutPthShp.Text, txtOutNmShp.Text, m_DT, True)


            Case 2


        End Select

        butExportShapeFile.Enabled = True

    End Sub
    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged, RadioButton3.CheckedChanged, RadioButton2.CheckedChanged
        ' One handler serves all three buttons. Unchecking a button also raises the event, so only
        ' the newly checked one acts, and it is identified by its lowercased control name.
        Dim RadioButton As RadioButton = CType(sender, RadioButton)
        Dim myChar As String
        If RadioButton.Checked = True Then
            myChar = RadioButton.Name.ToLower

            If myChar = "radiobutton1" Then
                m_Option = 0
                txtOutPthShp.Text = Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\GeoSync Go\Export\ShapeFiles"
            ElseIf myChar = "radiobutton2" Then
                m_Option = 1
                ' The folder as Load creates it ("CSV"); where paths keep case "csv" is another one.
                txtOutPthShp.Text = Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\GeoSync Go\Export\CSV"
            ElseIf myChar = "radiobutton3" Then
                m_Option = 2
                txtOutPthShp.Text = Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\GeoSync Go\Export\GeoSearchLayer"
            End If
        End If
    End Sub
    Private Sub txtOutNmShp_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOutNmShp.TextChanged
        ' Only a truly empty name disables the button; a name of spaces enables it.
        If txtOutNmShp.Text = "" Then
            butExportShapeFile.Enabled = False
        Else
            butExportShapeFile.Enabled = True
        End If
    End Sub
    Private Sub frmExportReports_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The button stays off until a name is typed. The default folder below matches m_Option's
        ' starting value of 0.
        butExportShapeFile.Enabled = False
        CreateFolder(Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\GeoSync Go\Export")
        CreateFolder(Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\GeoSync Go\Export\ShapeFiles")
        CreateFolder(Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\GeoSync Go\Export\CSV")

        CreateFolder(Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\GeoSync Go\Export\GeoSearchLayer")

        txtOutPthShp.Text = Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\GeoSync Go\Export\ShapeFiles"

    End Sub

End Class
