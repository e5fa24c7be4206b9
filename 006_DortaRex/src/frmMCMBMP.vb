''' <summary>
''' The MCM/BMP layout that frmSummary reads: TabControl1 holds a page per MCM (page i-1 is
''' MCM i), and LoadMCMs puts on it a milestone picker for each BMP that the clsMSBMP classes
''' define, filled through clsRTF.GetAssociateMilestone.
''' </summary>
Public Class frmMCMBMP

    ''' <summary>
    ''' BMPs(mcm, bmp) is the selected index of that BMP's milestone picker, and -1 where the MCM
    ''' has no such BMP. Indexes run from 1, as frmSummary reads them.
    ''' </summary>
    Public BMPs(8, 12) As Integer
    ''' <summary>
    ''' BMPsText(mcm, bmp) is the BMP's section, e.g. "1.A.1" or "3.B", taken from its first
    ''' milestone; empty where the MCM has no such BMP.
    ''' </summary>
    Public BMPsText(8, 12) As String

    Public Sub LoadMCMs()

        Dim rtf As New clsRTF
        Dim cbo As ComboBox
        Dim lbl As Label
        Dim strMS As String
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim y As Integer

        For i = 1 To 8
            TabControl1.TabPages(i - 1).Controls.Clear()
            y = 8
            For j = 1 To 12
                BMPs(i, j) = -1
                BMPsText(i, j) = ""
                ' Each BMP's lookup puts "None" at index 1 ahead of its milestones, so an empty
                ' answer at index 1 means the MCM has no such BMP.
                strMS = rtf.GetAssociateMilestone(i, j, 1)
                If strMS <> "" Then
                    cbo = New ComboBox
                    cbo.DropDownStyle = ComboBoxStyle.DropDownList
                    k = 1
                    Do While strMS <> ""
                        cbo.Items.Add(strMS)
                        k += 1
                        strMS = rtf.GetAssociateMilestone(i, j, k)
                    Loop
                    cbo.SelectedIndex = 0

                    ' "1.A.1.a Establish funding" gives "1.A.1"; "3.B.1 Locate ..." gives "3.B".
                    strMS = cbo.Items(1).ToString.Split(" "c)(0)
                    BMPsText(i, j) = strMS.Substring(0, Math.Max(strMS.LastIndexOf("."), 0))
                    BMPs(i, j) = cbo.SelectedIndex

                    lbl = New Label
                    lbl.AutoSize = True
                    lbl.Text = "BMP " & BMPsText(i, j)
                    lbl.Location = New Point(8, y + 3)
                    cbo.Location = New Point(100, y)
                    cbo.Width = 440
                    cbo.Name = "cboBMP" & i & "_" & j
                    TabControl1.TabPages(i - 1).Controls.Add(lbl)
                    TabControl1.TabPages(i - 1).Controls.Add(cbo)
                    y += 30
                End If
            Next j
        Next i

    End Sub

End Class
