Imports ValreRenRichTextBoxPrintCntrl.ValreRenRichTextBoxPrintCtrl

' One class, so that the forms are made one after another. Each test gets its own report folder
' with a PrintFeature.xml of two features, a map image for the first one and the logo.
Public Class Form1Tests
    Implements IDisposable

    ''' <summary>
    ''' The folder name holds a space, which the command-line test needs.
    ''' </summary>
    Private ReadOnly m_Folder As String = Path.Combine(Path.GetTempPath(), "garrano " & Guid.NewGuid().ToString("N"))
    Private ReadOnly m_Form As New GarraNo.Form1

    Public Sub New()
        Directory.CreateDirectory(m_Folder)
        ' One row per field and one column per feature, F1 and F2. The first feature's GSArea is
        ' empty, so the Data tab leaves it out.
        Dim ds As New DataSet("features")
        Dim t As DataTable = ds.Tables.Add("fields")
        t.Columns.Add("Field")
        t.Columns.Add("F1")
        t.Columns.Add("F2")
        t.Rows.Add("FID", "1", "2")
        t.Rows.Add("MUID_G", "M-1", "M-2")
        t.Rows.Add("Name", "Oak Street culvert", "Pine Road inlet")
        t.Rows.Add("GSArea", "", "12.5")
        ' Written with its schema, so every column reads back as declared.
        ds.WriteXml(Path.Combine(m_Folder, "PrintFeature.xml"), XmlWriteMode.WriteSchema)
        ' The same blank bitmap serves as the first feature's map and as the logo.
        Using img As New Bitmap(40, 30)
            img.Save(Path.Combine(m_Folder, "1_Map.png"), Imaging.ImageFormat.Png)
            img.Save(Path.Combine(m_Folder, "genericlogo.png"), Imaging.ImageFormat.Png)
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        m_Form.Dispose()
        Directory.Delete(m_Folder, True)
    End Sub

    ' As 002 hands the folder on: Windows style, its last steps joined by backslashes.
    Private Sub Open()
        ' ReportPath must end in a backslash, because the form joins file names to it.
        m_Form.ReportPath = Path.GetDirectoryName(m_Folder) & "\" & Path.GetFileName(m_Folder) & "\"
        ' Show raises Load, which reads PrintFeature.xml and fills the tabs.
        m_Form.Show()
    End Sub

    Private Function DataRows() As List(Of String)
        Dim rows As New List(Of String)
        With m_Form.TableLayoutPanel1
            ' Column 0 of each row is the field's check box, column 1 its label and column 2 its
            ' value box.
            For r As Integer = 0 To .RowCount - 1
                rows.Add(.GetControlFromPosition(1, r).Text & "=" & .GetControlFromPosition(2, r).Text)
            Next
        End With
        Return rows
    End Function

    Private Function PreviewPages() As PreviewPageInfo()
        ' The preview controller keeps the pages instead of printing them, so their count can be
        ' checked.
        Dim preview As New PreviewPrintController
        m_Form.PrintDocument1.PrintController = preview
        m_Form.PrintDocument1.Print()
        Return preview.GetPreviewPageInfo()
    End Function

    <Fact>
    Public Sub Load_FillsTheDataTabWithTheFirstFeature()
        Open()
        ' FID is left out, and so is an empty GSArea.
        Assert.Equal({"MUID_G=M-1", "Name=Oak Street culvert"}, DataRows())
        ' Row 0 (MUID_G) is read-only; row 1 (Name) can be edited.
        Assert.True(CType(m_Form.TableLayoutPanel1.GetControlFromPosition(2, 0), TextBox).ReadOnly)
        Assert.False(CType(m_Form.TableLayoutPanel1.GetControlFromPosition(2, 1), TextBox).ReadOnly)
        Assert.NotNull(Assert.Single(m_Form.TableLayoutPanel2.Controls.OfType(Of PictureBox)()).Image)
        Assert.True(m_Form.butNext.Available)
    End Sub

    <Fact>
    Public Sub Load_FeatureWithoutAnAreaValue_FillsTheDataTabAndTheReport()
        ' A feature with no GSArea value has a null cell (no element in the XML).
        Dim file As String = Path.Combine(m_Folder, "PrintFeature.xml")
        Dim ds As New DataSet
        ds.ReadXml(file, XmlReadMode.ReadSchema)
        ' Row 3 is GSArea; DBNull makes the element disappear from the rewritten XML.
        ds.Tables(0).Rows(3)("F1") = DBNull.Value
        ds.WriteXml(file, XmlWriteMode.WriteSchema)
        Open()
        Assert.Equal({"MUID_G=M-1", "Name=Oak Street culvert"}, DataRows())
        Assert.Contains("Oak Street culvert", m_Form.rtfCntrl.Text)
        Assert.True(m_Form.butNext.Available)
    End Sub

    <Fact>
    Public Sub Load_WithoutPrintfeatureXml_LeavesTheFormEmpty()
        File.Delete(Path.Combine(m_Folder, "PrintFeature.xml"))
        Open()
        Assert.Empty(DataRows())
        Assert.Equal("", m_Form.rtfCntrl.Text)
        Assert.False(m_Form.butNext.Available)
    End Sub

    <Fact>
    Public Sub Start_WithTheFolderQuotedOnTheCommandLine_LoadsTheReport()
        ' The folder's name holds a space, so the command line gives it in quotes. Loading writes
        ' the report to tmp.rtf in that folder.
        Dim exe As String = GetType(GarraNo.Form1).Assembly.Location
        ' Runs the program under mono with both paths quoted, and without the shell so the process
        ' can be killed. It polls every 500 ms, up to 60 times (30 seconds), for tmp.rtf, then
        ' kills the process, since the window never closes on its own.
        Using p As Process = Process.Start(New ProcessStartInfo("mono", """" & exe & """ """ & m_Folder & """") With {.UseShellExecute = False})
            Dim tries As Integer = 0
            While Not File.Exists(Path.Combine(m_Folder, "tmp.rtf")) AndAlso tries < 60
                Threading.Thread.Sleep(500) : tries += 1
            End While
            p.Kill()
        End Using
        Assert.True(File.Exists(Path.Combine(m_Folder, "tmp.rtf")))
    End Sub

    <Fact>
    Public Sub ReportTab_BuildsTheReportFromTheTitleAndTheCheckedFields()
        Open()
        m_Form.txtTitle.Text = "Culvert report"
        ' Unchecking row 0 keeps MUID_G out of the report built below.
        CType(m_Form.TableLayoutPanel1.GetControlFromPosition(0, 0), CheckBox).Checked = False
        ' Selecting the report tab is what builds the report.
        m_Form.TabControl1.SelectedIndex = 1

        Dim report As String = m_Form.rtfCntrl.Text
        Assert.StartsWith("Culvert report", report)
        ' The label is upper-cased and followed by a tab and two spaces.
        Assert.Contains("NAME" & vbTab & "  Oak Street culvert", report)
        Assert.DoesNotContain("MUID_G", report)
        Assert.Contains("Oak Street culvert", File.ReadAllText(Path.Combine(m_Folder, "tmp.rtf")))
        Assert.Single(PreviewPages())
    End Sub

    <Fact>
    Public Sub NextAndAllReports_GoThroughBothFeatures_OnePageEach()
        Open()
        m_Form.butNext.PerformClick()
        ' The second feature has a GSArea value, so its row appears. Next is disabled at the last
        ' feature.
        Assert.Equal({"MUID_G=M-2", "Name=Pine Road inlet", "GSArea=12.5"}, DataRows())
        Assert.False(m_Form.butNext.Enabled)
        Assert.True(m_Form.butPrevious.Enabled)

        m_Form.butGenerateAll.PerformClick()
        Dim report As String = m_Form.rtfCntrl.Text
        Assert.True(report.IndexOf("Oak Street culvert") < report.IndexOf("Pine Road inlet"))
        ' Generate All gives one page per feature, so two pages.
        Assert.Equal(2, PreviewPages().Length)
    End Sub

    <Fact>
    Public Sub RtfUnderline_UnderlinesTheText()
        Dim rtf As New clsRTF
        ' StartDoc comes first and EndDoc last; EndDoc returns the whole document.
        rtf.StartDoc()
        rtf.AddText(rtf.RTF_u("Culvert"))
        Using box As New RichTextBox
            box.Rtf = rtf.EndDoc()
            Assert.Equal("Culvert", box.Text.TrimEnd())
            box.Select(0, 7)
            Assert.True(box.SelectionFont.Underline)
        End Using
    End Sub

    <Fact>
    Public Sub RtfTable_KeepsBackslashesAndBracesOfAValue()
        ' Backslashes and braces are RTF control characters, so the table must escape them for the
        ' value to show as typed.
        Dim t As New DataTable
        t.Columns.Add("Photo")
        t.Rows.Add("C:\Photos\{2024}\a.jpg")
        Dim rtf As New clsRTF
        rtf.StartDoc()
        rtf.AddText(rtf.RTF_BuildTable(t))
        Using box As New RichTextBox
            box.Rtf = rtf.EndDoc()
            Assert.Contains("C:\Photos\{2024}\a.jpg", box.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Print_ReturnsTheNextIndexAtAPageBreak()
        Using box As New RichTextBoxPrintCtrl, page As New Bitmap(400, 300), g As Graphics = Graphics.FromImage(page)
            ' Margin bounds of 380 by 280 inside a 400 by 300 page.
            Dim e As New PrintPageEventArgs(g, New Rectangle(10, 10, 380, 280), New Rectangle(0, 0, 400, 300), Nothing)
            box.Rtf = "{\rtf1 first\par\page second\par}"
            ' The explicit page break ends the first call at the index where "second" begins. The
            ' second call prints the rest and returns TextLength.
            Dim n As Integer = box.Print(0, box.TextLength, e)
            Assert.Equal(box.Text.IndexOf("second"), n)
            Assert.Equal(box.TextLength, box.Print(n, box.TextLength, e))

            ' A full page stops at the start of the first line that does not fit.
            box.Text = String.Join(vbLf, Enumerable.Range(1, 60).Select(Function(i) "line " & i))
            n = box.Print(0, box.TextLength, e)
            Assert.InRange(n, 1, box.TextLength - 1)
            ' The character just before the returned index is a line feed, so the next page starts
            ' on a whole line.
            Assert.Equal(vbLf(0), box.Text(n - 1))
        End Using
    End Sub
End Class
