' Starts and stops automatic publishing from one toggle button, whose FlatStyle records the state:
' System means idle and Flat means running. Starting gathers every checked layer under the two
' tree roots into m_PubList (second root) and m_PubList2 (first root) as "projectID|layerName"
' keys, colours them green, saves the chosen interval and launches the background worker. Stopping
' turns those green marks back into check states, recomputes the parent checks, cancels the worker
' and disables the timer. Both paths end by raising PublishStatus with the running flag, and
' GetPublishTime turns the combo text into a millisecond interval.
Imports System.ComponentModel

Partial Public Class frmAutoPublish
    Inherits System.Windows.Forms.Form

#Region "Public Interface"

#End Region

#Region "Private Methods"

    Private Sub butPublish_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butPublish.Click

        ' Both controls stay disabled while the handler runs; the button is re-enabled at the end,
        ' which also covers the nested call made when nothing is selected.
        butPublish.Enabled = False
        ComboBox1.Enabled = False

        ' Clearing the lists and resetting the flag here means a stop, or a start with nothing
        ' selected, reports not running.
        m_PubList.Clear()
        m_PubList2.Clear()

        m_PubRunning = False


        ' System style means idle, so this click starts publishing.
        If butPublish.FlatStyle = Windows.Forms.FlatStyle.System Then

            butPublish.FlatStyle = Windows.Forms.FlatStyle.Flat
            butPublish.BackColor = Color.LightGreen
            Button4.Enabled = False

            ' Each project node under the second root is reset, then checked again only if at
            ' least one of its layers is checked. The node is late bound, and its Tag is read as
            ' the project.
            For Each node In TreeView1.Nodes(1).Nodes

                node.backcolor = Color.White
                node.checked = False

                Dim project As GeoSyncGo.GoProjectEntity = node.tag

                For Each layer As Windows.Forms.TreeNode In node.nodes

                    If layer.Checked = True Then
                        layer.BackColor = Color.LightGreen
                        layer.Parent.BackColor = Color.LightGreen
                        layer.Parent.Checked = True
                        ' For project ID 42 and a layer named Roads the entry is "42|Roads". The
                        ' green colour also marks the layer so that stopping can restore it.
                        m_PubList.Add(project.GoProjectID & "|" & layer.Name)
                    Else
                        layer.BackColor = Color.White
                    End If
                Next
            Next

            ' This is the same pass for the first root, and it feeds m_PubList2.
            For Each node In TreeView1.Nodes(0).Nodes

                node.backcolor = Color.White
                node.checked = False

                Dim project As GeoSyncGo.GoProjectEntity = node.tag

                For Each layer As Windows.Forms.TreeNode In node.nodes

                    If layer.Checked = True Then
                        layer.BackColor = Color.LightGreen
                        layer.Parent.BackColor = Color.LightGreen
                        layer.Parent.Checked = True
                        m_PubList2.Add(project.GoProjectID & "|" & layer.Name)
                    Else
                        layer.BackColor = Color.White
                    End If
                Next
            Next

            If m_PubList.Count > 0 Or m_PubList2.Count > 0 Then

                txtAutoPublish.Text = "Running... Publishing"
                SaveSetting("GeoSyncGo", "Preferences", "PublishTimer", ComboBox1.Text)
                m_PubRunning = True
                m_PublishRunOnce = False 'means wont publish on form open next time

                ' RunWorkerAsync throws if the worker is still busy, for example while it winds
                ' down after a cancel, so a fresh cancellable worker replaces it.
                If m_PubWorker Is Nothing OrElse m_PubWorker.IsBusy Then
                    m_PubWorker = New BackgroundWorker
                    m_PubWorker.WorkerSupportsCancellation = True
                End If

                ' The timer is only sized here and left disabled. If GetPublishTime returns 0, the
                ' interval is left unchanged, so a new Timer keeps its default.
                If m_PubTimer Is Nothing Then
                    m_PubTimer = New Windows.Forms.Timer
                    If GetPublishTime() > 0 Then m_PubTimer.Interval = GetPublishTime()
                    m_PubTimer.Enabled = False
                Else
                    If GetPublishTime() > 0 Then m_PubTimer.Interval = GetPublishTime()
                    m_PubTimer.Enabled = False
                End If

                'run the timer
                m_PubWorker.RunWorkerAsync()
                ' Hiding the checkboxes stops the selection from changing while publishing runs.
                TreeView1.CheckBoxes = False
            Else
                ' Nothing was selected. The button is now Flat, so calling the handler again takes
                ' the stop branch, which restores the idle state.
                butPublish_Click(sender, New System.EventArgs)
            End If

        Else

            ' Flat style means running, so this click stops publishing.
            butPublish.FlatStyle = Windows.Forms.FlatStyle.System
            Button4.Enabled = True
            ComboBox1.Enabled = True
            TreeView1.CheckBoxes = True

            For Each node In TreeView1.Nodes(1).Nodes

                node.backcolor = Color.White

                For Each layer As Windows.Forms.TreeNode In node.nodes

                    ' Green was set when publishing started, so it is the only record of which
                    ' layers were selected. It is cleared straight after.
                    If layer.BackColor = Color.LightGreen Then
                        layer.Checked = True
                        layer.Parent.Checked = True
                    Else
                        layer.Checked = False
                    End If

                    layer.BackColor = Color.White

                Next
            Next

            For Each node In TreeView1.Nodes(0).Nodes

                node.backcolor = Color.White

                For Each layer As Windows.Forms.TreeNode In node.nodes

                    If layer.BackColor = Color.LightGreen Then
                        layer.Checked = True
                        layer.Parent.Checked = True
                    Else
                        layer.Checked = False
                    End If

                    layer.BackColor = Color.White

                Next
            Next

            'check parents too
            Try

                ' The empty Catch swallows any failure, for example a missing root, and leaves the
                ' parent checks partly updated.
                Dim basicRoot As TreeNode = TreeView1.Nodes(0)
                Dim workflowRoot As TreeNode = TreeView1.Nodes(1)
                Dim count As Integer = 0
                basicRoot.Checked = False
                workflowRoot.Checked = False

                For Each node In basicRoot.Nodes

                    count = 0

                    For Each layer In node.Nodes
                        If layer.Checked Then count += 1
                    Next

                    ' A project is checked only if at least one of its layers is, and any checked
                    ' project also checks its root.
                    If count = 0 Then
                        node.Checked = False
                    Else
                        node.Checked = True
                        basicRoot.Checked = True
                    End If
                Next

                count = 0

                For Each node In workflowRoot.Nodes

                    count = 0

                    For Each layer In node.Nodes
                        If layer.Checked Then count += 1
                    Next

                    If count = 0 Then
                        node.Checked = False
                    Else
                        node.Checked = True
                        workflowRoot.Checked = True
                    End If
                Next

            Catch ex As Exception
            End Try

            'stop the timer and notify 
            If Not m_PubWorker Is Nothing Then
                ' CancelAsync only requests cancellation, so the worker may still be busy at the
                ' next start, which is why IsBusy is tested there.
                m_PubWorker.CancelAsync()
            End If

            If Not m_PubTimer Is Nothing Then
                m_PubTimer.Enabled = False
            End If

            txtAutoPublish.Text = "Stopped"

        End If

        butPublish.Enabled = True
        ' Listeners get True only after a successful start; every stop or empty start sends False.
        RaiseEvent PublishStatus(m_PubRunning) '<-- Raise an event

    End Sub

    ''' <summary>
    ''' Maps the interval text, compared without regard to case, to milliseconds: "15 minutes" gives
    ''' 15 × 60 × 1000 = 900000. Any other text, including an empty box, falls through and returns
    ''' 0, which callers treat as keeping the current interval.
    ''' </summary>
    Private Function GetPublishTime() As Integer

        Try
            Select Case ComboBox1.Text.ToLower
                Case "1 minutes"
                    Return 60000
                Case "5 minutes"
                    Return 300000
                Case "10 minutes"
                    Return 600000
                Case "15 minutes"
                    Return 900000
                Case "30 minutes"
                    Return 1800000
                Case "1 hours"
                    Return 3600000
                Case "4 hours"
                    Return 14400000
            End Select
        Catch ex As Exception

        End Try

    End Function

#End Region

End Class
