' Stand-in for GMap.NET (no tiles): GMapToolTip (namespace GMap.NET.WindowsForms.ToolTips), the
' box in which the map draws a marker's ToolTipText: a box filled with Fill, outlined,
' with the text in black, up and to the right of the marker's point with a line to it.

Namespace GMap.NET.WindowsForms.ToolTips

    ''' <summary>How a marker's tooltip is drawn.</summary>
    Public Class GMapToolTip
        Private Shared ReadOnly s_Font As New Font(FontFamily.GenericSansSerif, 9.0!, FontStyle.Regular)
        Private Shared ReadOnly s_Stroke As New Pen(Color.FromArgb(160, Color.MidnightBlue), 1.0!)
        Private Const Padding As Integer = 4
        Private Const Gap As Integer = 10

        Private m_Fill As Brush = New SolidBrush(Color.FromArgb(222, Color.AliceBlue))

        ''' <summary>Background of the box.</summary>
        Public Property Fill As Brush
            Get
                Return m_Fill
            End Get
            Set(ByVal value As Brush)
                m_Fill = value
            End Set
        End Property

        ''' <summary>Draws the text in its box next to the point (pixels of the map control).</summary>
        Friend Sub Render(ByVal g As Graphics, ByVal text As String, ByVal point As Point)
            Dim size As SizeF = g.MeasureString(text, s_Font)
            Dim box As New Rectangle(point.X + Gap, point.Y - Gap - CInt(size.Height) - 2 * Padding,
                                     CInt(size.Width) + 2 * Padding, CInt(size.Height) + 2 * Padding)
            g.DrawLine(s_Stroke, point.X, point.Y, box.Left, box.Bottom)
            If m_Fill IsNot Nothing Then g.FillRectangle(m_Fill, box)
            g.DrawRectangle(s_Stroke, box)
            g.DrawString(text, s_Font, Brushes.Black, box.Left + Padding, box.Top + Padding)
        End Sub
    End Class

End Namespace
