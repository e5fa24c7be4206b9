' Builds Rich Text Format markup for reports. StartDoc, AddText and EndDoc build one document in
' m_Doc. The small helpers return bare control words wrapped around their text. The heading,
' field, size and image helpers format text in a temporary RichTextBox and return that box's
' complete Rtf, header included. RTF_BuildTable turns a DataTable into table-row markup and
' escapes every field value through RtfEscape.
Imports System
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Linq
Imports System.Windows.Forms

Public Class clsRTF
    ''' <summary>
    ''' The document being built. StartDoc resets it, and AddText only appends to it. EndDoc leaves
    ''' it unchanged, so calling EndDoc twice returns the same text.
    ''' </summary>
    Private m_Doc As String
    Sub StartDoc()
        m_Doc = "{\rtf1 "
    End Sub
    Sub AddText(argText As String)
        m_Doc = m_Doc & argText
    End Sub
    Function EndDoc() As String
        ' The closing brace goes only on the returned copy, so m_Doc stays open for more AddText
        ' calls.
        Return m_Doc & "}"
    End Function
    Function RTF_tab() As String
        Return "\tab "
    End Function
    Function RTF_u(argText As String) As String
        Return "\ul " & argText & "\ul0"
    End Function
    Function RTF_b(argText As String) As String

        Return "\b " & argText & "\b0"
    End Function
    Function RTF_br() As String
        Return "\par "
    End Function
    Function RTF_i(argText As String) As String
        Return "\i " & argText & "\i0"
    End Function
    Function RTF_Center(argText As String) As String
        ' \qc is a paragraph property with no \pard reset, so it stays in effect for the
        ' paragraphs that follow until another alignment is set.
        Return "\qc " & argText
    End Function
    Function RTF_Justify(argText As String) As String
        ' \qj sets justified alignment.
        Return "\qj " & argText
    End Function

    ''' <summary>
    ''' Selecting all the text before setting SelectionFont makes the 18-point style cover every
    ''' character. The H2, H3 and H4 helpers repeat this pattern at 16, 14 and 12 points.
    ''' </summary>
    Function RTF_H1(argText As String, Optional argUnderline As Boolean = False) As String
        Dim rtb As New RichTextBox
        rtb.Text = argText
        rtb.SelectAll()

        If argUnderline Then
            rtb.SelectionFont = New Font(New FontFamily("Segoe UI"), 18, FontStyle.Bold Or FontStyle.Underline, GraphicsUnit.Point)
        Else
            rtb.SelectionFont = New Font(New FontFamily("Segoe UI"), 18, FontStyle.Bold, GraphicsUnit.Point)
        End If

        Return rtb.Rtf
    End Function
    Function RTF_H2(argText As String, Optional argUnderline As Boolean = False) As String
        Dim rtb As New RichTextBox
        rtb.Text = argText
        rtb.SelectAll()

        If argUnderline Then
            rtb.SelectionFont = New Font(New FontFamily("Segoe UI"), 16, FontStyle.Bold Or FontStyle.Underline, GraphicsUnit.Point)
        Else
            rtb.SelectionFont = New Font(New FontFamily("Segoe UI"), 16, FontStyle.Bold, GraphicsUnit.Point)
        End If

        Return rtb.Rtf
    End Function
    Function RTF_H3(argText As String, Optional argUnderline As Boolean = False, Optional argCenter As Boolean = False) As String
        Dim rtb As New RichTextBox
        rtb.Text = argText
        rtb.SelectAll()


        If argUnderline Then
            rtb.SelectionFont = New Font(New FontFamily("Segoe UI"), 14, FontStyle.Bold Or FontStyle.Underline, GraphicsUnit.Point)
        Else
            rtb.SelectionFont = New Font(New FontFamily("Segoe UI"), 14, FontStyle.Bold, GraphicsUnit.Point)
        End If

        If argCenter Then
            rtb.SelectionAlignment = HorizontalAlignment.Center
        End If

        Return rtb.Rtf
    End Function
    Function RTF_pg() As String
        Return "\page "
    End Function
    Function RTF_H4(argText As String, Optional argUnderline As Boolean = False, Optional argCenter As Boolean = False) As String
        Dim rtb As New RichTextBox
        rtb.Text = argText
        rtb.SelectAll()

        If argUnderline Then
            rtb.SelectionFont = New Font(New FontFamily("Segoe UI"), 12, FontStyle.Bold Or FontStyle.Underline, GraphicsUnit.Point)
        Else
            rtb.SelectionFont = New Font(New FontFamily("Segoe UI"), 12, FontStyle.Bold, GraphicsUnit.Point)
        End If

        If argCenter Then
            rtb.SelectionAlignment = HorizontalAlignment.Center
        End If

        Return rtb.Rtf
    End Function
    ''' <summary>
    ''' Appends each image, in array order, at the end of one box. Every image is scaled to width
    ''' argW, and its height keeps the aspect ratio: an 800×600 image at argW 200 becomes 200×150.
    ''' </summary>
    Function RTF_Img(Imgs() As Image, argW As Single) As String
        Dim rtb As New RichTextBox

        Dim W As Single = argW
        Dim H As Single
        Dim i As Integer
        For i = 0 To Imgs.Length - 1
            ' Works on a clone so the Dispose call below releases only the copy, never the
            ' caller's image.
            Dim img As Bitmap = Imgs(i).Clone
            H = W * (img.Height / img.Width)
            Dim thumbnail1 As Image = img.GetThumbnailImage(W, H, Nothing, Nothing)
            With rtb
                .SelectionStart = rtb.TextLength
                ' Pasting goes through the system clipboard, which overwrites whatever the user
                ' had copied. Clipboard access needs a single-threaded apartment thread.
                Clipboard.SetImage(thumbnail1)
                .Paste()
            End With
            thumbnail1.Dispose()
            img.Dispose()
        Next

        Return rtb.Rtf

    End Function
    Function RTF_FLD(argText1 As String, argText2 As String, Optional fw As Integer = 200) As String
        Dim rtb As New RichTextBox
        ' Tab stops in pixels: the value column starts fw pixels from the left edge, which is 200
        ' by default.
        rtb.SelectionTabs = {0, fw}

        Dim g As Graphics = rtb.CreateGraphics
        Dim f As New Font("Segoe UI", 10, FontStyle.Bold)
        Dim fSize As SizeF = g.MeasureString(argText1, f)
        g.Dispose()

        ' The label is upper-cased and padded with two leading spaces, a tab and two trailing
        ' spaces. For example, "Name" becomes "  NAME\t  ", which is 10 characters long.
        argText1 = "  " & argText1.ToUpper & "" & vbTab & "  "
        rtb.Text = argText1 & argText2

        ' Covers the label through the tab but not the two trailing spaces. For "  NAME\t  " that
        ' is characters 0–7, which get bold 10-point text.
        rtb.Select(0, argText1.Length - 2)
        rtb.SelectionFont = f

        ' The value starts right after the padding and gets regular 11-point text.
        rtb.Select(argText1.Length, argText2.Length)
        rtb.SelectionFont = New Font(New FontFamily("Segoe UI"), 11, FontStyle.Regular, GraphicsUnit.Point)

        Dim result As String = rtb.Rtf
        rtb.Dispose()
        Return result
    End Function
    Function RTF_SM(argText As String, Optional argUnderline As Boolean = False, Optional argBold As Boolean = False, Optional argCenter As Boolean = False) As String
        Dim rtb As New RichTextBox
        rtb.Text = argText
        rtb.SelectAll()

        ' The four branches cover every underline/bold combination at 10 points. Centering is
        ' applied separately afterwards.
        If argUnderline And Not argBold Then
            rtb.SelectionFont = New Font(New FontFamily("Segoe UI"), 10, FontStyle.Underline, GraphicsUnit.Point)
        ElseIf Not argUnderline And argBold Then
            rtb.SelectionFont = New Font(New FontFamily("Segoe UI"), 10, FontStyle.Bold, GraphicsUnit.Point)
        ElseIf argUnderline And argBold Then
            rtb.SelectionFont = New Font(New FontFamily("Segoe UI"), 10, FontStyle.Bold Or FontStyle.Underline, GraphicsUnit.Point)
        Else
            rtb.SelectionFont = New Font(New FontFamily("Segoe UI"), 10, FontStyle.Regular, GraphicsUnit.Point)
        End If

        If argCenter Then
            rtb.SelectionAlignment = HorizontalAlignment.Center
        End If

        Return rtb.Rtf
    End Function
    ''' <summary>
    ''' Same style choice as RTF_SM but at 11 points, with no alignment option.
    ''' </summary>
    Function RTF_BD(argText As String, Optional argUnderline As Boolean = False, Optional argBold As Boolean = False) As String
        Dim rtb As New RichTextBox
        rtb.Text = argText
        rtb.SelectAll()

        If argUnderline And Not argBold Then
            rtb.SelectionFont = New Font(New FontFamily("Segoe UI"), 11, FontStyle.Underline, GraphicsUnit.Point)
        ElseIf Not argUnderline And argBold Then
            rtb.SelectionFont = New Font(New FontFamily("Segoe UI"), 11, FontStyle.Bold, GraphicsUnit.Point)
        ElseIf argUnderline And argBold Then
            rtb.SelectionFont = New Font(New FontFamily("Segoe UI"), 11, FontStyle.Bold Or FontStyle.Underline, GraphicsUnit.Point)
        Else
            rtb.SelectionFont = New Font(New FontFamily("Segoe UI"), 11, FontStyle.Regular, GraphicsUnit.Point)
        End If

        Return rtb.Rtf
    End Function

    Function GetTable() As String

    End Function
    Function RTF_BuildTable(myRS As DataTable) As String
        Dim myDr As System.Data.DataTableReader = myRS.CreateDataReader
        ' Positions the reader on the first row before the loop. On an empty table this Read
        ' returns False, RowCount is 0, and only the header markup is produced.
        myDr.Read()

        Dim ColCount As Integer = myDr.FieldCount
        Dim RowCount As Integer = myRS.Rows.Count
        Dim col As Integer
        Dim row As Integer
        Dim x As Integer
        Dim rtf As String = "\trowd\trautofit1\intbl"
        ' Cell right edges step by 1000 twips per column. Three columns give
        ' \cellx1000\cellx2000\cellx3000.
        x = 1000
        For col = 1 To ColCount
            rtf = rtf & "\cellx" & x
            x = x + 1000
        Next

        rtf = rtf & "{"
        For Each RC As DataColumn In myRS.Columns
            ' Captions are concatenated as they are, without going through RtfEscape.
            rtf = rtf & RC.Caption & "\cell "
        Next
        rtf = rtf & "}"


        rtf = rtf & "{"
        rtf = rtf & "\trowd\trautofit1\intbl"
        x = 1000
        For col = 1 To ColCount
            rtf = rtf & "\cellx" & x
            x = x + 1000
        Next
        rtf = rtf & "\row }"

        ' Each data row is written as a row definition, a group holding its cells, then a repeated
        ' definition closed by \row.
        For row = 1 To RowCount
            rtf = rtf & "\trowd\trautofit1\intbl"
            x = 1000
            For col = 1 To ColCount
                rtf = rtf & "\cellx" & x
                x = x + 1000
            Next


            rtf = rtf & "{"
            For col = 1 To ColCount
                ' Field values are escaped and written in column order.
                rtf = rtf & RtfEscape(myDr(col - 1)) & "\cell "
            Next
            rtf = rtf & "}"

            rtf = rtf & "{"
            rtf = rtf & "\trowd\trautofit1\intbl"
            x = 1000
            For col = 1 To ColCount
                rtf = rtf & "\cellx" & x
                x = x + 1000
            Next
            rtf = rtf & "\row }"
            ' Advances the reader at the end of each pass, so pass n reads data row n. After the
            ' last row, Read simply returns False.
            myDr.Read()
        Next

        Return rtf
    End Function
    Private Function RtfEscape(value As Object) As String
        ' Concatenating with "" turns Nothing into an empty string. Backslashes are escaped first
        ' so the backslashes added for braces are not doubled.
        Dim s As String = value & ""
        Return s.Replace("\", "\\").Replace("{", "\{").Replace("}", "\}")
    End Function
End Class
