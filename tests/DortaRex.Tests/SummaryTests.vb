Imports DortaRex

''' <summary>
''' frmSummary driven as 002's clsScreen1.m_Activity_RefreshSummary drives it: FillTree, then for
''' each activity report its DataSet is written to the Reports folder as &lt;ReportID&gt;.goreport.xml
''' and handed to ProcessRecord with the form name and report ID, then CountActivities; for the
''' report, CreateRTF(folder) and SaveTextFile(folder &amp; "MS4ActivityReport.rtf").
''' </summary>
Public Class SummaryTests

    ''' <summary>An activity report: its fields in table 0 and an MCMBMPS table of 8 rows of 12
    ''' cells, where cells(mcm, bmp) holds the value of that MCM/BMP.</summary>
    Private Shared Function MakeReport(ByVal argDate As String, ByVal argParty As String,
                                       ByVal argCells As Dictionary(Of Tuple(Of Integer, Integer), String),
                                       Optional ByVal argMCMTable As String = "MCMBMPS") As DataSet
        ' Table 0 holds one row per field with name, label, type and value columns. The header and
        ' group rows carry an empty value, and GenerateReport expects neither to reach the report.
        ' The Responsible Party row is added only for a non-empty party, so R2's entry must show
        ' its Date line alone.
        Dim ds As New DataSet("goreport")
        Dim t As DataTable = ds.Tables.Add("attribute")
        t.Columns.Add("name")
        t.Columns.Add("label")
        t.Columns.Add("type")
        t.Columns.Add("value")
        t.Rows.Add("Activity", "Activity", "header", "")
        t.Rows.Add("date", "Date", "date", argDate)
        If argParty <> "" Then t.Rows.Add("Responsible Party", "Responsible Party", "text", argParty)
        t.Rows.Add("Details", "Details", "group", "")
        t.Rows.Add("Attendees", "Attendees", "number", "40")
        ' An empty table name leaves the DataSet with table 0 only, as R3 has. The name is used as
        ' given, so R2's lowercase "mcmbmps" must still be found, since the tests count R2.
        If argMCMTable <> "" Then
            Dim m As DataTable = ds.Tables.Add(argMCMTable)
            ' The columns are BMP1 to BMP12 in order, so r(j - 1) is BMP j and row i is MCM i.
            For j As Integer = 1 To 12
                m.Columns.Add("BMP" & j)
            Next
            For i As Integer = 1 To 8
                Dim r As DataRow = m.NewRow
                For j As Integer = 1 To 12
                    Dim v As String = Nothing
                    ' Pairs not in argCells get "0". argCells may be Nothing only when argMCMTable
                    ' is empty, because TryGetValue on Nothing throws. Example: Cells(1, 1, "2",
                    ' 3, 2, "1") gives row 1 BMP1 = "2" and row 3 BMP2 = "1", with all 94 other
                    ' cells "0".
                    r(j - 1) = If(argCells.TryGetValue(Tuple.Create(i, j), v), v, "0")
                Next
                m.Rows.Add(r)
            Next
        End If
        Return ds
    End Function

    ''' <summary>
    ''' Reads its arguments as triples of MCM, BMP and value, so the count must be a multiple of 3
    ''' or the index runs past the end. A repeated pair keeps its last value, because the indexer
    ''' overwrites.
    ''' </summary>
    Private Shared Function Cells(ParamArray argCells() As Object) As Dictionary(Of Tuple(Of Integer, Integer), String)
        Dim d As New Dictionary(Of Tuple(Of Integer, Integer), String)
        For k As Integer = 0 To argCells.Length - 1 Step 3
            d(Tuple.Create(CInt(argCells(k)), CInt(argCells(k + 1)))) = CStr(argCells(k + 2))
        Next
        Return d
    End Function

    ''' <summary>
    ''' Each test gets its own folder, because xUnit makes a new instance per test. The trailing
    ''' separator lets file names be joined to it with plain concatenation.
    ''' </summary>
    Private ReadOnly m_Folder As String = Path.Combine(Path.GetTempPath(), "dortarex-" & Guid.NewGuid.ToString("N")) & Path.DirectorySeparatorChar

    Public Sub New()
        Directory.CreateDirectory(m_Folder)
    End Sub

    ''' <summary>Two MCM reports and one report of a form without an MCMBMPS table.</summary>
    Private Sub Refresh(ByVal f As frmSummary)
        ' FillTree runs first because ProcessRecord puts each activity under the BMP nodes it
        ' builds.
        f.FillTree()
        ' The tuples are report ID, form name and DataSet. R1 marks 1.A.1 and 3.B, R2 marks 1.A.1
        ' and 1.B, and R3 has no MCM table, so it must add nothing.
        Dim reports As New List(Of Tuple(Of String, String, DataSet)) From {
            Tuple.Create("R1", "Outreach Log", MakeReport("2024-05-01", "J. Doe", Cells(1, 1, "2", 3, 2, "1"))),
            Tuple.Create("R2", "Inspection", MakeReport("2024-06-02", "", Cells(1, 1, "1", 1, 3, "1"), "mcmbmps")),
            Tuple.Create("R3", "Hydrant", MakeReport("2024-07-03", "", Nothing, ""))}
        For Each rep In reports
            ' The file is named after the report ID and written, with its schema, into the same
            ' folder that later goes to CreateRTF.
            rep.Item3.WriteXml(m_Folder & rep.Item1 & ".goreport.xml", XmlWriteMode.WriteSchema)
            f.ProcessRecord(rep.Item3, rep.Item2, rep.Item1)
        Next
        ' Runs after every record is in, putting the bracketed counts into the node texts.
        f.CountActivities()
    End Sub

    ''' <summary>
    ''' Searches all nested controls; the (0) throws if no control named TreeView1 exists.
    ''' </summary>
    Private Shared Function Tree(ByVal f As frmSummary) As TreeView
        Return CType(f.GetMS4Panel.Controls.Find("TreeView1", True)(0), TreeView)
    End Function

    ''' <summary>The RTF that SaveTextFile wrote, as the text a reader of it sees.</summary>
    Private Function SavedReportText(ByVal f As frmSummary) As String
        ' Writes whatever the last CreateRTF built. Loading it into a RichTextBox drops the RTF
        ' control words, so the asserts see plain text with vbLf line ends.
        f.SaveTextFile(m_Folder & "MS4ActivityReport.rtf")
        Using rtb As New RichTextBox
            rtb.Rtf = File.ReadAllText(m_Folder & "MS4ActivityReport.rtf")
            Return rtb.Text
        End Using
    End Function

    <Fact>
    Public Sub Summarize_CountsActivitiesUnderEachMcmAndBmp()
        Using f As New frmSummary
            Refresh(f)
            ' 002 runs the whole refresh again on each click; the counts must not add up.
            Refresh(f)

            Dim tv As TreeView = Tree(f)
            ' One node per MCM, keyed "1" to "8".
            Assert.Equal(8, tv.Nodes.Count)
            Dim mcm1 As TreeNode = tv.Nodes("1")
            ' The [3] counts activity entries, not cell values: 1.A.1 holds R1 and R2, and 1.B
            ' holds R2. So R1's cell value 2 adds one entry, not two, and a second Refresh must
            ' not double it.
            Assert.Equal("MCM 1 Public Education and Outreach [3]", mcm1.Text)
            Assert.Equal(6, mcm1.Nodes.Count)
            Assert.Equal("BMP Summary: 1.A.1 [2]", mcm1.Nodes(0).Text)
            Assert.Equal({"Outreach Log; R1; Outreach Log; 2", "Inspection; R2; Inspection; 1"},
                         mcm1.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray)
            Assert.Equal("BMP Summary: 1.A.2 [0]", mcm1.Nodes(1).Text)
            Assert.Equal("BMP Summary: 1.B [1]", mcm1.Nodes(2).Text)
            Assert.Equal("BMP Summary: 3.B [1]", tv.Nodes("3").Nodes(1).Text)
            Assert.Equal("MCM 2 Public Involvement and Participation [0]", tv.Nodes("2").Text)
            Assert.Equal("BMP Summary: 5.A [0]", tv.Nodes("5").Nodes(0).Text)
            Assert.Empty(tv.Nodes("7").Nodes)
            ' Child counts per MCM: MCM 7 has no BMP and MCM 8 has only 8.A.
            Assert.Equal({6, 5, 11, 4, 8, 5, 0, 1}, tv.Nodes.Cast(Of TreeNode).Select(Function(n) n.Nodes.Count).ToArray)
        End Using
    End Sub

    <Fact>
    Public Sub GenerateReport_ListsEachReportUnderItsBmp()
        Using f As New frmSummary
            Refresh(f)
            Dim rtf As String = f.CreateRTF(m_Folder)
            Dim text As String = SavedReportText(f)

            Assert.Equal(File.ReadAllText(m_Folder & "MS4ActivityReport.rtf"), rtf)
            Dim r1 As Integer = text.IndexOf("Date: 2024-05-01   Responsible Party: J. Doe" & vbLf & "Report Form: Outreach Log" & vbLf & "Attendees: 40")
            Dim r2 As Integer = text.IndexOf("Date: 2024-06-02" & vbLf & "Report Form: Inspection" & vbLf & "Attendees: 40")
            Assert.True(text.IndexOf("MCM 1 Public Education and Outreach") < text.IndexOf("Activities completed for 1.A.1"))
            ' Entries under a BMP follow the order the reports were processed: R1 before R2.
            Assert.InRange(r1, text.IndexOf("Activities completed for 1.A.1"), r2)
            Assert.True(r2 < text.IndexOf("BMP Summary: 1.A.2"))
            Dim b3 As Integer = text.IndexOf("Activities completed for 3.B")
            ' The 3.B section runs up to the 3.C heading, so R1 must appear inside it.
            Assert.Contains("Report Form: Outreach Log", text.Substring(b3, text.IndexOf("BMP Summary: 3.C") - b3))
            ' Four activity entries (R2 twice); header and group rows and the report without MCMBMPS stay out.
            Assert.Equal(4, text.Split({"Report Form: "}, StringSplitOptions.None).Length - 1)
            Assert.DoesNotContain("Details", text)
            Assert.DoesNotContain("Hydrant", text)
            ' The tree's bracketed counts must not appear in the report.
            Assert.DoesNotContain("[", text)
        End Using
    End Sub

    <Fact>
    Public Sub GenerateReport_WithNoReportsListsTheMcmsAndBmpsOnly()
        Using f As New frmSummary
            ' 002 offline: no report is fetched, so only FillTree and CountActivities run.
            f.FillTree()
            f.CountActivities()
            f.CreateRTF(m_Folder)
            Dim text As String = SavedReportText(f)

            Assert.Contains("MCM 1 Public Education and Outreach", text)
            Assert.Contains("Activities completed for 8.A", text)
            Assert.DoesNotContain("Report Form:", text)
        End Using
    End Sub

    <Fact>
    Public Sub Summarize_ActivityInASlotWithNoBmp_KeepsTheRestOfTheReport()
        Using f As New frmSummary
            f.FillTree()
            ' MCM 7 has no BMP node; the 8.A activity read after it must still be listed.
            f.ProcessRecord(MakeReport("2024-05-01", "", Cells(7, 1, "1", 8, 1, "1")), "Funding", "R4")
            ' The "8" node's first BMP (8.A) holds exactly the R4 entry.
            Assert.Equal(1, Tree(f).Nodes("8").Nodes(0).Nodes.Count)
        End Using
    End Sub

    <Fact>
    Public Sub SaveReport_IntoAMissingFolder_TellsTheUser()
        ' The timer ticks inside the message box's own modal loop and closes it by type name. It
        ' is never stopped, so it keeps ticking until End Using disposes it.
        Using f As New frmSummary, tm As New System.Windows.Forms.Timer With {.Interval = 50}
            Dim shown As Boolean = False
            AddHandler tm.Tick, Sub(s, e)
                                    Dim box As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.Visible AndAlso x.GetType.Name = "MessageBoxForm")
                                    If box Is Nothing Then Exit Sub
                                    shown = True
                                    box.Close()
                                End Sub
            tm.Start()
            ' The "missing" subfolder is never created, so writing the file there fails.
            f.SaveTextFile(m_Folder & "missing" & Path.DirectorySeparatorChar & "MS4ActivityReport.rtf")
            Assert.True(shown)
        End Using
    End Sub

End Class
