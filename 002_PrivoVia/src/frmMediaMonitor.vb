''' <summary>
''' Form1's Media Monitoring window: the media log (g_MediaLog) that the media download worker
''' fills, one row per file (time, success, feature folder, name, size), newest first, with a
''' count of the files, the failures and the bytes. The worker adds rows from its own thread, so
''' the grid shows a copy taken on each refresh.
''' </summary>
Public Class frmMediaMonitor

    Private Sub frmMediaMonitor_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        RefreshLog()
        m_Timer.Enabled = chkAutoRefresh.Checked
    End Sub

    Friend Sub RefreshLog()
        Try
            If g_MediaLog Is Nothing OrElse g_MediaLog.Tables.Count = 0 Then
                DataGridView1.DataSource = Nothing
                labStatus.Text = "No media log"
                Exit Sub
            End If
            Dim dt As DataTable = g_MediaLog.Tables(0).Copy
            Dim iFailed As Integer = 0
            Dim dSize As Double = 0
            For Each dr As DataRow In dt.Rows
                If Not IsDBNull(dr("success")) AndAlso CBool(dr("success")) = False Then iFailed += 1
                If Not IsDBNull(dr("size")) Then dSize += CDbl(dr("size"))
            Next
            Dim dv As New DataView(dt)
            dv.Sort = "logtime desc"
            DataGridView1.DataSource = dv
            labStatus.Text = dt.Rows.Count.ToString & " files, " & iFailed.ToString & " failed, " & Format(dSize / 1024, "0") & " KB"
        Catch ex As Exception
            ' the worker changed the log while it was copied; the next refresh shows it
        End Try
    End Sub

    Private Sub butRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butRefresh.Click
        RefreshLog()
    End Sub

    Private Sub chkAutoRefresh_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAutoRefresh.CheckedChanged
        m_Timer.Enabled = chkAutoRefresh.Checked
    End Sub

    Private Sub m_Timer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_Timer.Tick
        RefreshLog()
    End Sub

    Private Sub frmMediaMonitor_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        m_Timer.Enabled = False
    End Sub

End Class
