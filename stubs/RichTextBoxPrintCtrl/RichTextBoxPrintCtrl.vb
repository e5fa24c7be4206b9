' Stands in for RichTextBoxPrintCtrl (namespace ValreRenRichTextBoxPrintCntrl.ValreRenRichTextBoxPrintCtrl),
' the RichTextBox that 001_GarraNo's Form1 shows its report in and prints from. The usual control
' prints with the Windows message EM_FORMATRANGE; this one lays the text out and draws it in
' managed code, with the font of each character as the RichTextBox holds it. Only what Form1 calls.
Imports System.IO
Imports System.Text.RegularExpressions

Namespace ValreRenRichTextBoxPrintCntrl.ValreRenRichTextBoxPrintCtrl

    Public Class RichTextBoxPrintCtrl
        Inherits RichTextBox

        ' A page break stays in the text as a form feed, as in RichEdit. Mono's RichTextBox reads the
        ' RTF word \page as a plain line end, so Rtf and LoadFile turn it into a form feed first.
        Private Const PageBreak As Char = ChrW(12)
        ' RichEdit's default tab stop, half an inch (print units are hundredths of an inch).
        Private Const TabWidth As Single = 50

        Public Shadows Property Rtf As String
            Get
                Return MyBase.Rtf.Replace(PageBreak, "\page ")
            End Get
            Set(value As String)
                MyBase.Rtf = Regex.Replace(value, "(?<!\\)((?:\\\\)*)\\page(?![a-zA-Z]) ?", "$1\'0c")
            End Set
        End Property

        Public Shadows Sub LoadFile(path As String)
            Rtf = File.ReadAllText(path)
        End Sub

        ''' <summary>
        ''' Draws the text from charFrom up to charTo into e.MarginBounds and returns the index of the
        ''' first character not printed: the start of the first line that does not fit, or the
        ''' character after a page break. When only blank lines are left, that is charTo.
        ''' </summary>
        Public Function Print(charFrom As Integer, charTo As Integer, e As PrintPageEventArgs) As Integer
            Dim txt As String = Text
            charTo = Math.Min(charTo, txt.Length)
            Dim g As Graphics = e.Graphics
            Dim area As Rectangle = e.MarginBounds
            Dim selStart As Integer = SelectionStart, selLength As Integer = SelectionLength
            Dim fonts(Math.Max(charTo - charFrom, 0)) As Font
            Dim fontAt = Function(k As Integer) As Font
                             If fonts(k - charFrom) Is Nothing Then
                                 [Select](k, 1)
                                 fonts(k - charFrom) = If(SelectionFont, Font)
                             End If
                             Return fonts(k - charFrom)
                         End Function
            Dim ascentOf = Function(f As Font) f.GetHeight(g) * f.FontFamily.GetCellAscent(f.Style) / f.FontFamily.GetLineSpacing(f.Style)
            Dim wordFormat As StringFormat = CType(StringFormat.GenericTypographic.Clone(), StringFormat)
            Dim spaceFormat As StringFormat = CType(StringFormat.GenericTypographic.Clone(), StringFormat)
            spaceFormat.FormatFlags = spaceFormat.FormatFlags Or StringFormatFlags.MeasureTrailingSpaces

            Dim pos As Integer = charFrom
            Dim y As Single = area.Top
            Do While pos < charTo
                ' One line: words in one font each, wrapped at the right margin.
                Dim pieces As New List(Of Tuple(Of String, Font, Single))
                Dim x As Single = area.Left
                Dim k As Integer = pos
                Dim height As Single = fontAt(pos).GetHeight(g), ascent As Single = ascentOf(fontAt(pos))
                Dim pageEnd As Boolean = False
                Do While k < charTo
                    Dim c As Char = txt(k)
                    Dim f As Font = fontAt(k)
                    If c = vbLf OrElse c = PageBreak Then
                        k += 1
                        pageEnd = (c = PageBreak)
                        Exit Do
                    End If
                    If c = vbTab Then
                        Dim tabX As Single = area.Left + (CInt(Math.Floor((x - area.Left) / TabWidth)) + 1) * TabWidth
                        If tabX > area.Right AndAlso x > area.Left Then Exit Do
                        x = tabX
                        k += 1
                        Continue Do
                    End If
                    Dim w As Integer = k
                    Do While w < charTo AndAlso Not Char.IsWhiteSpace(txt(w)) AndAlso fontAt(w).Equals(f)
                        w += 1
                    Loop
                    Dim wordEnd As Integer = Math.Max(w, k + 1)
                    If x + g.MeasureString(txt.Substring(k, wordEnd - k), f, PointF.Empty, wordFormat).Width > area.Right Then
                        If x > area.Left Then Exit Do
                        ' A word wider than the line is cut where it stops fitting.
                        Do While wordEnd > k + 1 AndAlso x + g.MeasureString(txt.Substring(k, wordEnd - k), f, PointF.Empty, wordFormat).Width > area.Right
                            wordEnd -= 1
                        Loop
                    End If
                    w = wordEnd
                    Do While w < charTo AndAlso txt(w) = " "c AndAlso fontAt(w).Equals(f)
                        w += 1
                    Loop
                    Dim piece As String = txt.Substring(k, w - k)
                    pieces.Add(Tuple.Create(piece, f, x))
                    x += g.MeasureString(piece, f, PointF.Empty, spaceFormat).Width
                    height = Math.Max(height, f.GetHeight(g))
                    ascent = Math.Max(ascent, ascentOf(f))
                    k = w
                Loop

                ' The first line of a page is always printed, so every page moves on.
                If y + height > area.Bottom AndAlso y > area.Top Then Exit Do
                For Each p In pieces
                    g.DrawString(p.Item1, p.Item2, Brushes.Black, p.Item3, y + ascent - ascentOf(p.Item2), wordFormat)
                Next
                y += height
                pos = k
                If pageEnd Then Exit Do
            Loop

            [Select](selStart, selLength)
            If txt.Substring(pos, charTo - pos).Trim() = "" Then pos = charTo
            Return pos
        End Function
    End Class

End Namespace
