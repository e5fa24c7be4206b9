Imports System.IO     'StreamWriter

Public Class frmSummary

    ''' <summary>
    ''' False only refreshes the summary; True also builds the report.
    ''' </summary>
    Public Event RefreshSummary(ByVal argCreateRTF As Boolean)
    Public Function GetMS4Panel() As Panel
        Return panSummary
    End Function
    Public Sub FillTree()

        Dim fMCMBMP As New frmMCMBMP
        Dim arrMCMBMP(8, 12) As Integer
        Dim arrMCMBMP2(8, 12) As String  'used for display text
        Dim nodeMCM As TreeNode
        Dim nodeBMP As TreeNode
        Dim i As Integer
        Dim j As Integer

        TreeView1.Nodes.Clear()     'clean current nodes
        fMCMBMP.LoadMCMs()
        arrMCMBMP = fMCMBMP.BMPs
        arrMCMBMP2 = fMCMBMP.BMPsText

        For i = 1 To 8
            ' The key i.ToString lets ProcessRecord find this MCM node again; tab i-1 holds MCM i.
            nodeMCM = TreeView1.Nodes.Add(i.ToString, fMCMBMP.TabControl1.TabPages(i - 1).Text)
            nodeMCM.Text = "MCM " & nodeMCM.Text
            ' Tag holds the activity count that CountActivities shows.
            nodeMCM.Tag = 0
            For j = 1 To 12
                ' -1 marks a BMP slot with no practice, and no node is made for it.
                If arrMCMBMP(i, j) <> -1 Then
                    nodeBMP = nodeMCM.Nodes.Add(j.ToString, arrMCMBMP2(i, j))
                    nodeBMP.Text = "BMP Summary: " & nodeBMP.Text
                    nodeBMP.Tag = 0 'object to store # of activities
                End If
            Next j
        Next i

        fMCMBMP.Dispose()
        fMCMBMP = Nothing

    End Sub
    Public Sub ProcessRecord(ByVal argDS As DataSet, ByVal argTemplate As String, _
                             ByVal argReportID As String)
        'parse through dataset and generate summary nodes under TreeView
        'for activities with 1 or values
        'MCM1
        '--BMP1
        '  --date; project; act #; activity name; implementation site; 1
        '  --date; project; act #; activity name; implementation site; 1
        ';argTemplate       BMP template
        ';argReportID       Activity #

        Dim MCMBMPActivities(,) As Integer
        Dim adoDR As DataTableReader
        Dim adoDR2 As DataTableReader
        Dim adoDS As DataSet
        Dim nodeBMP As TreeNode
        Dim i As Integer
        Dim j As Integer

        'initialize array
        Try
            MCMBMPActivities = New Integer(8, 12) {}
            adoDS = argDS

            If Not adoDS Is Nothing Then

                'data is assigned to dataset
                adoDR = adoDS.CreateDataReader

                'read 1st record to see if there are any records
                If adoDR.Read = True Then
                    Dim adoDT, adoDT2 As DataTable
                    adoDT = Nothing
                    For Each adoDT2 In adoDS.Tables
                        'we need to find table with MCMBMPS
                        If adoDT2.TableName.ToUpper = "MCMBMPS" Then
                            adoDT = adoDT2
                            'create datareader object
                            adoDR2 = adoDT.CreateDataReader
                            ' Assumes the MCMBMPS table holds at least 8 rows of 12 columns. A
                            ' shorter table throws, and the Catch reports it; the tree is left
                            ' partly updated.
                            For i = 1 To 8 'MCMs
                                adoDR2.Read()

                                For j = 1 To 12 'BMPs
                                    ' Val gives 0 for text that is not a number, so such cells
                                    ' count as no activity.
                                    MCMBMPActivities(i, j) = Val(adoDR2.Item(j - 1))
                                    'determine if activities for this MCM/BMP intersection
                                    ' A cell of a slot that FillTree made no BMP node for is
                                    ' skipped, so the rest of the record is still read.
                                    If Val(adoDR2.Item(j - 1)) > 0 AndAlso TreeView1.Nodes(i.ToString).Nodes.ContainsKey(j.ToString) Then
                                        'create node
                                        nodeBMP = TreeView1.Nodes(i.ToString)
                                        ' The MCM node is found by the key FillTree gave it (i as
                                        ' text). Its Tag counts BMP cells with activity, not the
                                        ' activities under them.
                                        nodeBMP.Tag += 1 'increment # of activities
                                        ' BMP children are found by the key FillTree gave them
                                        ' (j as text), so skipped -1 slots do not shift them.
                                        nodeBMP = nodeBMP.Nodes(j.ToString)
                                        ' Keep this "template; report ID; template; value" layout
                                        ' in step with CreateRTF, which takes field 1 as the
                                        ' report file name and field 0 as the report form.
                                        nodeBMP.Nodes.Add(argTemplate & "; " & _
                                                          argReportID & "; " & _
                                                          argTemplate & "; " & _
                                                          adoDR2.Item(j - 1))
                                        nodeBMP.Tag += 1 'increment # of activities
                                    End If
                                Next j
                            Next i 'i for MCMBMPActivities loop
                        End If
                    Next adoDT2

                End If 'if adodr.read

            End If 'if not adods is nothing

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub
    Public Sub CountActivities()
        'cycles thru tree appending activity count next to each BMP
        'traveerse thru existing tree
        Dim oNode As Object
        Dim oNode2 As Object

        Try
            For Each oNode In TreeView1.Nodes

                ' CountActivities appends " [n]" on every call; pTrim cuts at the first "[" so
                ' later parsing still works, but displayed text grows unless FillTree rebuilds the
                ' tree.
                oNode.Text = oNode.Text & " [" & oNode.Tag & "]"
                'get bmp child nodes
                For Each oNode2 In oNode.Nodes

                    oNode2.Text = oNode2.Text & " [" & oNode2.Tag & "]"

                Next oNode2

            Next oNode
        Catch ex As Exception

        End Try

    End Sub
    Public Function CreateRTF(ByVal argReportFolder As String) As String
        'parses through summary form treeview and selects .goreport.xml based
        'on node information - BMP & Report Form


        'traveerse thru existing tree
        Dim oNode As TreeNode
        Dim oNode2 As TreeNode
        Dim oNode3 As TreeNode
        Dim strReportFile As String
        Dim adoDS As DataSet
        Dim adoDT As DataTable
        Dim rtfMain As clsRTF
        Dim fMCMBMP As frmMCMBMP
        Dim arrFilter As String()
        Dim adoDR As DataTableReader
        Dim reportPath As String

        Try
            rtfMain = New clsRTF
            fMCMBMP = New frmMCMBMP
            'RICH TEXT
            With rtfMain
                .StartDoc()

                .AddText(.RTF_br)
                'MCM
                For Each oNode In TreeView1.Nodes

                    'bmp level
                    .AddText((.RTF_b(.RTF_H1(pTrim(oNode.Text)))) & .RTF_br)

                    For Each oNode2 In oNode.Nodes

                        .AddText((.RTF_b(.RTF_H2(pTrim(oNode2.Text)))) & .RTF_br)

                        .AddText(.RTF_br)
                        ' "BMP Summary: name" splits to the name at index 1; a name holding ":" is
                        ' cut at that colon.
                        arrFilter = pTrim(oNode2.Text).Split(":")
                        .AddText(.RTF_BD("Activities completed for " & arrFilter(1).Trim, True, True) & .RTF_br)

                        For Each oNode3 In oNode2.Nodes
                            arrFilter = oNode3.Text.Split(";")
                            ' The folder is joined without a separator, so argReportFolder must
                            ' end with one.
                            reportPath = argReportFolder & arrFilter(1).Trim & ".goreport.xml"

                            adoDS = New DataSet
                            adoDS.ReadXml(reportPath)
                            If Not adoDS Is Nothing Then
                                adoDT = adoDS.Tables(0)
                                'add date and responsible party summary
                                'only line that gets a line underneath it
                                Dim responsibleParty As String
                                responsibleParty = GetXMLValue2(adoDT, "responsible party")
                                If responsibleParty <> "" Then
                                    .AddText(.RTF_BD("Date: " & GetXMLValue2(adoDT, "date") & "   Responsible Party: " & GetXMLValue2(adoDT, "responsible party"), False, True))
                                Else
                                    .AddText(.RTF_BD("Date: " & GetXMLValue2(adoDT, "date"), False, True))
                                End If
                                .AddText(.RTF_BD("Report Form: " & arrFilter(0).Trim, False, False))
                                adoDR = adoDT.CreateDataReader

                                While adoDR.Read
                                    'don't process group or header attr
                                    If adoDR.Item(2).ToString.ToLower <> "header" Then
                                        If adoDR.Item(2).ToString.ToLower <> "group" Then
                                            'don't process attrs starting w/date or respPty names
                                            Dim strAttr As String = adoDR.Item(0).ToString.ToLower
                                            If strAttr = "responsible party" OrElse _
                                                strAttr = "date" Then
                                                'do nothing

                                            Else
                                                .AddText(.RTF_BD(adoDR.Item(0).ToString & ": " & adoDR.Item("value"), False, False))
                                            End If
                                        End If

                                    End If
                                End While
                                .AddText(.RTF_br)
                            End If
                        Next oNode3


                        .AddText(.RTF_br)

                    Next oNode2

                Next oNode

                RichTextBox1.Rtf = .EndDoc
                CreateRTF = RichTextBox1.Rtf

            End With

            ' Saving is enabled only after the preview RTF was built, since any exception jumps
            ' past this line.
            SaveReportToolStripMenuItem.Enabled = True

            fMCMBMP.Dispose()
            fMCMBMP = Nothing

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Function
    Public Sub SaveTextFile(ByVal argFile As String)

        'Write to output.txt.
        Try
            Dim strValue1 As String = ""
            Dim strValue2 As String = ""
            WriteTextFile(argFile, Me.RichTextBox1.Rtf)
        Catch ex As Exception

        End Try
    End Sub
    Friend Function GetXMLValue2(ByVal argTable As DataTable, _
                           ByVal argItemName As String) As String

        Dim adoRows As IEnumerable(Of Object)
        Try

            ' Matches column 0 case-insensitively and returns the first match. No match makes
            ' adoRows(0) throw, which returns "".
            adoRows = argTable.Rows.Cast(Of Object)().Where(Function(m) m.Item(0).ToString.ToLower = argItemName.ToLower)

            Return adoRows(0).Item("value").ToString 'value

        Catch ex As Exception
            Return ""
        End Try
    End Function
    Friend Sub WriteTextFile(ByVal path As String, ByVal value As String)
        Try
            ' StreamWriter replaces an existing file, and write errors are shown to the user.
            Dim writer As StreamWriter = New StreamWriter(path)
            writer.Write(value)
            writer.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub
    Friend Function DRFieldExists(argDR As DataTableReader, _
                         ByVal argField As String) As Boolean
        Try
            ' The reader's indexer throws for an unknown field name, which gives False.
            Dim rec = argDR(argField)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Sub tlRefreshSummary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlRefreshSummary.Click
        RaiseEvent RefreshSummary(False)
    End Sub
    ''' <summary>
    ''' Example: "MCM Outreach [3]" gives "MCM Outreach " with its trailing space.
    ''' </summary>
    Friend Function pTrim(ByVal argText As String) As String
        'format of string - BMP:[#]

        Return argText.Split("[")(0)

    End Function
    ''' <summary>
    ''' The tree is built here so ProcessRecord has nodes to add to.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        FillTree()

    End Sub


    Private Sub tlPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlPrint.Click
        RaiseEvent RefreshSummary(True)
    End Sub

    Private Sub SaveReportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveReportToolStripMenuItem.Click
        Using dlg As New SaveFileDialog
            dlg.Filter = "Rich Text Format (*.rtf)|*.rtf"
            dlg.FileName = "MS4ActivityReport.rtf"
            If dlg.ShowDialog = DialogResult.OK Then SaveTextFile(dlg.FileName)
        End Using
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub
End Class
