''' <summary>
''' Builds Rich Text Format text as plain strings. A document is put together by calling StartDoc,
''' then AddText as often as needed (typically with strings from the RTF_ helpers or
''' RTF_BuildTable), and finally EndDoc, with m_Doc carrying the text between those calls. The
''' inline helpers wrap text in RTF control words. The heading and size helpers instead format the
''' text in a temporary RichTextBox and return its full Rtf output. The milestone methods pick a
''' clsMSBMP class by number and pass the request on to it, and RTF_BuildTable turns a DataTable
''' into RTF table rows.
''' </summary>
Public Class clsRTF

    ''' <summary>
    ''' Holds the document being built. It stays Nothing until StartDoc runs, and VB's &amp; treats
    ''' Nothing as an empty string, so AddText before StartDoc yields text without the opening
    ''' group.
    ''' </summary>
    Private m_Doc As String

    Public Sub StartDoc()
        ' Replaces m_Doc rather than appending, so any earlier unfinished document is discarded.
        m_Doc = "{\rtf1 "
    End Sub
    Public Sub AddText(ByVal argText As String)
        m_Doc = m_Doc & argText
    End Sub
    ''' <summary>
    ''' Leaves m_Doc unchanged, so a second call returns the same text. The added brace closes the
    ''' group opened in StartDoc.
    ''' </summary>
    Public Function EndDoc() As String
        EndDoc = m_Doc & "}"
    End Function
    Public Function RTF_tab() As String
        RTF_tab = "\tab "
    End Function
    ''' <summary>
    ''' argText is inserted as is, so any backslash or brace in it is read as RTF markup. Only
    ''' RTF_BuildTable escapes its values.
    ''' </summary>
    Public Function RTF_u(ByVal argText As String) As String
        RTF_u = "\ul " & argText & "\ul0"
    End Function
    Public Function RTF_b(ByVal argText As String) As String
        RTF_b = "\b " & argText & "\b0"
    End Function
    Public Function RTF_br() As String
        RTF_br = "\par "
    End Function
    Public Function RTF_i(ByVal argText As String) As String
        RTF_i = "\i " & argText & "\i0"
    End Function
    ''' <summary>
    ''' No \pard or reset word is added, so this method never switches the alignment back. The same
    ''' holds for RTF_Justify.
    ''' </summary>
    Public Function RTF_Center(ByVal argText As String) As String
        RTF_Center = "\qc " & argText
    End Function
    Public Function RTF_Justify(ByVal argText As String) As String
        RTF_Justify = "\qj " & argText
    End Function
    ''' <summary>
    ''' RichTextBox.Rtf returns a whole document with its own header and font table, not a fragment.
    ''' H1, H2 and H3 differ only in point size (18, 16, 14), and all three are always bold, with
    ''' underline added only on request.
    ''' </summary>
    Public Function RTF_H1(ByVal argText As String, Optional ByVal argUnderline As Boolean = False) As String
        Dim myrtb As New RichTextBox
        myrtb.Text = argText
        ' The font is applied to the selection, so everything must be selected first for it to
        ' cover all of argText.
        myrtb.SelectAll()
        If argUnderline Then
            myrtb.SelectionFont = New Font(New FontFamily("Segoe UI"), 18, FontStyle.Underline Or FontStyle.Bold, GraphicsUnit.Point)
        Else
            myrtb.SelectionFont = New Font(New FontFamily("Segoe UI"), 18, FontStyle.Bold, GraphicsUnit.Point)
        End If
        RTF_H1 = myrtb.Rtf
    End Function
    Public Function RTF_H2(ByVal argText As String, Optional ByVal argUnderline As Boolean = False) As String
        Dim myrtb As New RichTextBox
        myrtb.Text = argText
        myrtb.SelectAll()
        If argUnderline Then
            myrtb.SelectionFont = New Font(New FontFamily("Segoe UI"), 16, FontStyle.Underline Or FontStyle.Bold, GraphicsUnit.Point)
        Else
            myrtb.SelectionFont = New Font(New FontFamily("Segoe UI"), 16, FontStyle.Bold, GraphicsUnit.Point)
        End If
        RTF_H2 = myrtb.Rtf
    End Function
    Public Function RTF_H3(ByVal argText As String, Optional ByVal argUnderline As Boolean = False) As String
        Dim myrtb As New RichTextBox
        myrtb.Text = argText
        myrtb.SelectAll()
        If argUnderline Then
            myrtb.SelectionFont = New Font(New FontFamily("Segoe UI"), 14, FontStyle.Underline Or FontStyle.Bold, GraphicsUnit.Point)
        Else
            myrtb.SelectionFont = New Font(New FontFamily("Segoe UI"), 14, FontStyle.Bold, GraphicsUnit.Point)
        End If
        RTF_H3 = myrtb.Rtf
    End Function
    ''' <summary>
    ''' The four branches cover every combination of the two flags at 9 points. For example,
    ''' argUnderline=True with argBold=False gives 9pt underline only, and both False gives regular.
    ''' </summary>
    Public Function RTF_SM(ByVal argText As String, Optional ByVal argUnderline As Boolean = False, Optional ByVal argBold As Boolean = False) As String
        Dim myrtb As New RichTextBox
        myrtb.Text = argText
        myrtb.SelectAll()
        If argUnderline And Not argBold Then
            myrtb.SelectionFont = New Font(New FontFamily("Segoe UI"), 9, FontStyle.Underline, GraphicsUnit.Point)
        ElseIf Not argUnderline And argBold Then
            myrtb.SelectionFont = New Font(New FontFamily("Segoe UI"), 9, FontStyle.Bold, GraphicsUnit.Point)
        ElseIf argUnderline And argBold Then
            myrtb.SelectionFont = New Font(New FontFamily("Segoe UI"), 9, FontStyle.Bold Or FontStyle.Underline, GraphicsUnit.Point)
        Else
            myrtb.SelectionFont = New Font(New FontFamily("Segoe UI"), 9, FontStyle.Regular, GraphicsUnit.Point)
        End If
        RTF_SM = myrtb.Rtf
    End Function
    ''' <summary>
    ''' Same flag handling as RTF_SM, but at 11 points.
    ''' </summary>
    Public Function RTF_BD(ByVal argText As String, Optional ByVal argUnderline As Boolean = False, Optional ByVal argBold As Boolean = False) As String
        Dim myrtb As New RichTextBox
        myrtb.Text = argText
        myrtb.SelectAll()
        If argUnderline And Not argBold Then
            myrtb.SelectionFont = New Font(New FontFamily("Segoe UI"), 11, FontStyle.Underline, GraphicsUnit.Point)
        ElseIf Not argUnderline And argBold Then
            myrtb.SelectionFont = New Font(New FontFamily("Segoe UI"), 11, FontStyle.Bold, GraphicsUnit.Point)
        ElseIf argUnderline And argBold Then
            myrtb.SelectionFont = New Font(New FontFamily("Segoe UI"), 11, FontStyle.Bold Or FontStyle.Underline, GraphicsUnit.Point)
        Else
            myrtb.SelectionFont = New Font(New FontFamily("Segoe UI"), 11, FontStyle.Regular, GraphicsUnit.Point)
        End If
        RTF_BD = myrtb.Rtf
    End Function

    Public Function GetMileStoneTable(ByVal argMCM As Integer, ByVal argBMP As Integer) As String
        ' Starts as an empty string so that 7, or any number outside 1 to 8, returns "" rather
        ' than Nothing.
        GetMileStoneTable = ""
        Select Case argMCM
            Case 1
                ' A new milestone object is created on every call, and nothing is cached between
                ' calls.
                Dim myMs1 As New clsMSBMP1()
                GetMileStoneTable = myMs1.GetMilestoneTable(argBMP)
            Case 2
                Dim myMs2 As New clsMSBMP2()
                GetMileStoneTable = myMs2.GetMilestoneTable(argBMP)
            Case 3
                Dim myMs3 As New clsMSBMP3()
                GetMileStoneTable = myMs3.GetMilestoneTable(argBMP)
            Case 4
                Dim myMs4 As New clsMSBMP4()
                GetMileStoneTable = myMs4.GetMilestoneTable(argBMP)
            Case 5
                Dim myMs5 As New clsMSBMP5()
                GetMileStoneTable = myMs5.GetMilestoneTable(argBMP)
            Case 6
                Dim myMs6 As New clsMSBMP6()
                GetMileStoneTable = myMs6.GetMilestoneTable(argBMP)
            Case 7
                'No milestone table for 7
            Case 8
                Dim myMs8 As New clsMSBMP8()
                GetMileStoneTable = myMs8.GetMilestoneTable(argBMP)
        End Select

    End Function

    Public Function GetAssociateMilestone(ByVal argMCM As Integer, ByVal argBMP As Integer, ByVal argIndex As Integer) As String
        GetAssociateMilestone = ""
        ' A negative index returns "" before any milestone class is created. Other indexes and
        ' argBMP are passed on unchecked.
        If argIndex < 0 Then Return ""
        Select Case argMCM
            Case 1
                Dim myMs1 As New clsMSBMP1()
                GetAssociateMilestone = myMs1.GetAssociatedMilestone(argBMP, argIndex)
            Case 2
                Dim myMs2 As New clsMSBMP2()
                GetAssociateMilestone = myMs2.GetAssociatedMilestone(argBMP, argIndex)
            Case 3
                Dim myMs3 As New clsMSBMP3()
                GetAssociateMilestone = myMs3.GetAssociatedMilestone(argBMP, argIndex)
            Case 4
                Dim myMs4 As New clsMSBMP4()
                GetAssociateMilestone = myMs4.GetAssociatedMilestone(argBMP, argIndex)
            Case 5
                Dim myMs5 As New clsMSBMP5()
                GetAssociateMilestone = myMs5.GetAssociatedMilestone(argBMP, argIndex)
            Case 6
                Dim myMs6 As New clsMSBMP6()
                GetAssociateMilestone = myMs6.GetAssociatedMilestone(argBMP, argIndex)
            Case 7
                'No milestone table for 7
            Case 8
                Dim myMs8 As New clsMSBMP8()
                GetAssociateMilestone = myMs8.GetAssociatedMilestone(argBMP, argIndex)
        End Select

    End Function

    Public Function GetTable() As String

    End Function

    ''' <summary>
    ''' Produces a bare table fragment with no \rtf1 header, meant to be added between StartDoc and
    ''' EndDoc. It emits one header row of column captions and then one row per DataTable row, each
    ''' built as a row definition, a group of cell texts, and a group repeating the definition
    ''' followed by \row.
    ''' </summary>
    Public Function RTF_BuildTable(ByVal myRS As DataTable) As String
        Dim col As DataColumn
        Dim myReader As DataTableReader
        Dim row As Integer, cell As Integer
        Dim NumFields As Integer, RowIndex As Integer
        Dim NumRows As Integer, CellWidth As Integer
        myReader = myRS.CreateDataReader
        ' Puts the reader on the first record before the loop, because each pass reads the current
        ' record and advances only at its end. For an empty table Read returns False and NumRows
        ' is 0, so only the header row is output.
        myReader.Read()   'as in DAO - start at first record
        ' FieldCount equals the table's column count, so the header and every data row get the
        ' same number of cells.
        NumFields = myReader.FieldCount  'number columns
        NumRows = myRS.Rows.Count    'number of rows
        RTF_BuildTable = "\trowd\trautofit1\intbl"
        ' Cell boundaries are right edges in twips, with each column 1000 wide. For 3 fields the
        ' result is \cellx1000\cellx2000\cellx3000.
        CellWidth = 1000
        For cell = 1 To NumFields
            RTF_BuildTable = RTF_BuildTable & "\cellx" & CellWidth
            CellWidth = CellWidth + 1000
        Next
        RTF_BuildTable = RTF_BuildTable & "{"
        For Each col In myRS.Columns
            ' Captions are appended unescaped, unlike the data values below.
            RTF_BuildTable = RTF_BuildTable & col.Caption & "\cell "
        Next
        RTF_BuildTable = RTF_BuildTable & "}"
        RTF_BuildTable = RTF_BuildTable & "{"

        ' The row definition is repeated inside its own group just before \row, the same closing
        ' pattern used for every data row.
        RTF_BuildTable = RTF_BuildTable & "\trowd\trautofit1\intbl"
        CellWidth = 1000
        For cell = 1 To NumFields
            RTF_BuildTable = RTF_BuildTable & "\cellx" & CellWidth
            CellWidth = CellWidth + 1000
        Next
        RTF_BuildTable = RTF_BuildTable & "\row }"

        For RowIndex = 1 To NumRows

            RTF_BuildTable = RTF_BuildTable & "\trowd\trautofit1\intbl"
            CellWidth = 1000
            For cell = 1 To NumFields
                RTF_BuildTable = RTF_BuildTable & "\cellx" & CellWidth
                CellWidth = CellWidth + 1000
            Next

            RTF_BuildTable = RTF_BuildTable & "{"

            For cell = 1 To NumFields
                ' The reader index is zero-based while cell counts from 1. Values are appended as
                ' text with backslashes and braces escaped.
                RTF_BuildTable = RTF_BuildTable & Replace(Replace(Replace(myReader(cell - 1) & "", "\", "\\"), "{", "\{"), "}", "\}") & "\cell "
            Next
            RTF_BuildTable = RTF_BuildTable & "}"

            RTF_BuildTable = RTF_BuildTable & "{"
            RTF_BuildTable = RTF_BuildTable & "\trowd\trautofit1\intbl"
            CellWidth = 1000
            For cell = 1 To NumFields
                RTF_BuildTable = RTF_BuildTable & "\cellx" & CellWidth
                CellWidth = CellWidth + 1000
            Next
            RTF_BuildTable = RTF_BuildTable & "\row }"

            ' After the last record Read returns False. The loop ends by its row count, not by
            ' that result.
            myReader.Read()   'Move to the next line
        Next
    End Function


End Class
