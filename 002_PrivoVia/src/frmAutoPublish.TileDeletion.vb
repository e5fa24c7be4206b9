' Runs the tile-deletion part of the publish form and shows storage usage as tiles are removed.
' The delete button reads the checked tile folders, turns them back into folder names, disables
' itself and hands the list to m_DeleteTiles. Progress events then refresh the status from the
' deleter's current file and size. The completion event re-enables the button, adds the freed size
' to the available space and updates the usage bar. It then reloads the folder list. The
' completion handler reads the starting free space that the click handler left in
' txtSpaceAvailable2.Tag, so a deletion must be started through the click handler.
Imports IxtaVik.GeoLib
Imports GPS2GIS

Partial Public Class frmAutoPublish
    Inherits System.Windows.Forms.Form

    Friend Delegate Sub PublishStatusEventHandler(ByVal argRunning As Boolean)

#Region "Delete Manager..."
    Private Sub m_DeleteTiles_PubDeleteProcessComplete(ByVal argCancelled As Boolean) Handles m_DeleteTiles.PubDeleteProcessComplete

        butDeleteTiles.Enabled = True

        If argCancelled = False Then
            txtDeleteStatus.Text = "Process Complete"
        Else
            txtDeleteStatus.Text = "Process Cancelled"
        End If

        ' Adds the bytes freed to the free space noted when the run started; with a Tag of "500"
        ' and CurSize 120 the box shows "620".
        txtSpaceAvailable2.Text = (Val(txtSpaceAvailable2.Tag) + m_DeleteTiles.CurSize).ToString

        ' Passing a negative amount takes the deleted size off the user's recorded usage.
        g_Blob.UpdateUserSpace(-1 * m_DeleteTiles.CurSize)

        Try
            ' The usage fraction becomes a whole percent; 30 used of 120 gives 0.25 and then 25.
            ' Any exception here leaves the status bar as it was.
            Dim pct As Double = g_Blob.GoUser.UsedStorage / g_Blob.GoUser.Storage
            Dim pct2 = CInt(pct * 100)
            If pct2 >= 0 Then
                ' Above 100 the bar is held at 100 and the user is flagged out of space; a
                ' negative percent shows "??".
                If pct2 > 100 Then
                    pct2 = 100
                    g_Blob.GoUser.IsOutofSpace = True
                End If
                g_Form2.ToolStripProgressBar1.Value = pct2
                g_Form2.lblUsed.Text = ("Used (" + (pct2.ToString + " %)"))
            Else
                g_Form2.ToolStripProgressBar1.Value = 0
                g_Form2.lblUsed.Text = "Used (??)"
            End If
        Catch ex As Exception

        End Try

        Try

            Me.CheckedListBox2.Items.Clear()
            Dim sContainer As String = "tile" + "/" & Me.cboCloudMaps.SelectedItem
            Dim dList As List(Of String) = g_Blob.QueryBlobsFoldersPub(sContainer)
            For Each f In dList
                ' Folder names are padded to two digits so "5" lists as "05"; the click handler
                ' strips this padding again.
                f = f.PadLeft(2, "0")
                Me.CheckedListBox2.Items.Add(f)
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    Private Sub butDeleteTiles_Click(sender As System.Object, e As System.EventArgs) Handles butDeleteTiles.Click

        ' Nothing starts unless CreatePubContainer returns True.
        If g_Blob.CreatePubContainer = True Then

            txtSpaceAvailable2.Text = (g_Blob.GoUser.Storage - g_Blob.GoUser.UsedStorage).ToString
            ' Keeps this starting value for the completion handler, which adds the freed size to
            ' it.
            txtSpaceAvailable2.Tag = txtSpaceAvailable2.Text

            Dim aFolders As New List(Of String)
            For Each fileName In CheckedListBox2.CheckedItems
                ' This reverses the padding, so "05" becomes "5". A folder shown as "00" becomes
                ' "0".
                Dim sFolder As String = fileName.ToString.TrimStart(CChar("0"))
                If sFolder = "" Then sFolder = "0"
                aFolders.Add(sFolder)
            Next

            ' Stays disabled until the completion event re-enables it, so a second run cannot
            ' start while one is active.
            butDeleteTiles.Enabled = False
            Me.txtDeleteStatus.Text = "Started..."
            m_DeleteTiles.DeleteTiles(Me.cboCloudMaps.Text, aFolders)

        Else
            Me.txtDeleteStatus.Text = "Failed to start..."
        End If

    End Sub
    Private Sub butCancelDelete_Click(sender As System.Object, e As System.EventArgs) Handles butCancelDelete.Click
        m_DeleteTiles.CancelPublishing()
    End Sub

    Private Sub m_DeleteTiles_PubDeleteProgressPCT(ByVal argPCT As Integer) Handles m_DeleteTiles.PubDeleteProgressPCT
        ' The percent argument is not used; the status comes from the deleter's current file and
        ' size.
        DeleteTileStatus(m_DeleteTiles.CurFile, m_DeleteTiles.CurSize)
    End Sub


#End Region

    Private Sub chkSyncMedia_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkSyncMedia.CheckedChanged
        SyncLocalFolders = Me.chkSyncMedia.Checked
    End Sub
End Class
