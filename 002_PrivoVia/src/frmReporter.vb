''' <summary>
''' A printable report of a layer's table (the map's "Reporter" button): the rows of the first
''' table of the DataSet with its column names as headings, the layer name as title and the page
''' number at the foot. Columns share the page width evenly; rows run on over as many pages as
''' needed.
''' </summary>
Public Class frmReporter

    Private m_DS As DataSet
    Private m_LayerName As String = ""
    ''' <summary>
    ''' Index of the next row of the first table to print; it carries over from one PrintPage call
    ''' to the next, so each page picks up where the last one stopped.
    ''' </summary>
    Private m_NextRow As Integer
    Private m_Page As Integer

    ''' <summary>
    ''' Must be called before printing or previewing, since the print handlers read m_DS and
    ''' m_LayerName; only Tables(0) is ever shown or printed.
    ''' </summary>
    Friend Sub SetLayer(ByVal argDS As DataSet, ByVal argLayerName As String)
        m_DS = argDS
        m_LayerName = argLayerName
        labLayer.Text = argLayerName
        Me.Text = "Reporter: " & argLayerName
        ' Unbinding first keeps a previous layer's rows from staying on screen when the new
        ' DataSet is Nothing or has no tables.
        DataGridView1.DataSource = Nothing
        If argDS IsNot Nothing AndAlso argDS.Tables.Count > 0 Then DataGridView1.DataSource = argDS.Tables(0)
    End Sub

    Private Sub butPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butPrint.Click
        Try
            Using dlg As New PrintDialog
                dlg.Document = PrintDocument1
                dlg.UseEXDialog = True
                If dlg.ShowDialog(Me) = DialogResult.OK Then PrintDocument1.Print()
            End Using
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub butPreview_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butPreview.Click
        Try
            Using dlg As New PrintPreviewDialog
                dlg.Document = PrintDocument1
                dlg.ShowDialog(Me)
            End Using
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Runs at the start of every print job, including each preview, so a preview followed by a
    ''' print starts again at row 0 and page 1.
    ''' </summary>
    Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint
        m_NextRow = 0
        m_Page = 0
    End Sub

    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        m_Page += 1
        Dim bounds As Rectangle = e.MarginBounds
        Dim g As Graphics = e.Graphics
        Using fTitle As New Font("Arial", 12, FontStyle.Bold), fHead As New Font("Arial", 8, FontStyle.Bold), fRow As New Font("Arial", 8)
            Dim y As Single = bounds.Top
            g.DrawString(m_LayerName, fTitle, Brushes.Black, bounds.Left, y)
            y += fTitle.GetHeight(g) + 6
            ' Without a table the page carries only the title; HasMorePages stays False, so the
            ' job ends after one page.
            If m_DS Is Nothing OrElse m_DS.Tables.Count = 0 Then Exit Sub
            Dim table As DataTable = m_DS.Tables(0)
            ' Math.Max keeps colW from being a division by zero when the table has no columns.
            Dim cols As Integer = Math.Max(1, table.Columns.Count)
            ' For example, a margin width of 650 with 5 columns gives each column 130.
            Dim colW As Single = bounds.Width / cols
            Dim rowH As Single = fRow.GetHeight(g) + 2
            ' Text wider than its cell stays on one line and is cut off with an ellipsis.
            Dim fmt As New StringFormat With {.Trimming = StringTrimming.EllipsisCharacter, .FormatFlags = StringFormatFlags.NoWrap}
            For c As Integer = 0 To table.Columns.Count - 1
                g.DrawString(table.Columns(c).Caption, fHead, Brushes.Black, New RectangleF(bounds.Left + c * colW, y, colW, rowH), fmt)
            Next
            y += rowH
            g.DrawLine(Pens.Black, bounds.Left, y, bounds.Right, y)
            y += 2
            ' One row height at the bottom is kept free for the page number.
            Dim footer As Single = bounds.Bottom - rowH
            Do While m_NextRow < table.Rows.Count AndAlso y + rowH <= footer
                Dim r As DataRow = table.Rows(m_NextRow)
                For c As Integer = 0 To table.Columns.Count - 1
                    ' DBNull values print as empty cells.
                    Dim v As String = If(IsDBNull(r(c)), "", r(c).ToString)
                    g.DrawString(v, fRow, Brushes.Black, New RectangleF(bounds.Left + c * colW, y, colW, rowH), fmt)
                Next
                y += rowH
                m_NextRow += 1
            Loop
            g.DrawString("Page " & m_Page, fRow, Brushes.Black, bounds.Left, footer)
            ' While rows remain, PrintPage is raised again and resumes at m_NextRow.
            e.HasMorePages = m_NextRow < table.Rows.Count
        End Using
    End Sub

End Class
