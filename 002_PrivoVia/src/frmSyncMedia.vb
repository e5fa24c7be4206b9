' Dialog that syncs media for the map's active dataset through clsSyncMedia. The Sync button reads
' the radio and checkbox choices into the sync object, then starts SyncDataset. The sync object's
' progress events drive the progress bar. Cancel stays True unless Sync was clicked, which callers
' can read after the dialog closes.
Imports PrivoVia.GeoSyncGo
Imports PrivoVia.GeoSyncGo.GSGEnums
Public Class frmSyncMedia


    ''' <summary>
    ''' Starts True so closing the dialog without syncing reports a cancel.
    ''' </summary>
    Private m_Cancel As Boolean = True
    Private WithEvents m_Sync As New clsSyncMedia

    Friend ReadOnly Property Cancel() As Boolean
        Get
            Return m_Cancel
        End Get
    End Property

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        m_Cancel = False

        ' Only Button1 is re-enabled after the sync, so the dialog cannot start a second run.
        Me.Button2.Enabled = False
        Me.Button1.Enabled = False
        Me.CheckBox1.Enabled = False
        Me.CheckBox2.Enabled = False
        Me.GroupBox1.Enabled = False

        Dim intOpt As Integer = 0
        ' Each checked radio overwrites intOpt; with none checked it stays 0.
        If Me.RadioButton1.Checked Then intOpt = 0

        If Me.RadioButton2.Checked Then intOpt = 1

        If Me.RadioButton3.Checked Then intOpt = 2

        m_Sync.SyncOption = intOpt

        ' Cloud deletion applies only to option 1; any other option forces it off even if the box
        ' is checked.
        If intOpt = 1 Then
            m_Sync.DeletefromCloud = chkDeleteFromCloud.Checked
        Else
            m_Sync.DeletefromCloud = False
        End If

        ' CheckBox1 picks the map media folder tagged "media"; otherwise the report folder tagged
        ' "report" is used.
        If Me.CheckBox1.Checked Then
            m_Sync.SyncDataset(g_MapForm.GetActiveDS, g_RootMediaMapFolder, "media")
        Else
            m_Sync.SyncDataset(g_MapForm.GetActiveDS, g_RootMediaRepFolder, "report")
        End If

        Me.Button1.Enabled = True
        Return

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        m_Cancel = True
        Me.Close()

    End Sub
    Private Sub m_Sync_ProgressPCT(ByVal argPCT As Integer, ByVal argVisible As Boolean) Handles m_Sync.ProgressPCT
        ' The bar's visibility is set before its value on each progress event.
        Me.ProgressBar1.Visible = argVisible
        Me.ProgressBar1.Value = argPCT
    End Sub


    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged

        ' Keeps the checkbox usable only for option 1, matching the rule applied when the sync
        ' starts.
        Me.chkDeleteFromCloud.Enabled = Me.RadioButton2.Checked

    End Sub
End Class
