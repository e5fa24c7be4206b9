' Handles the Clear Lat/Long menu click by passing "0,0" and True to m_SHP.SetDefaultLatLong for
' mdb or ODBC sources, reporting other sources and any exception through ShowMessage2.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form



    Private Sub ClearLatLongToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearLatLongToolStripMenuItem.Click

        Try
            Dim l_Latlong As String = "0,0"

            Me.Cursor = Cursors.WaitCursor

            ' Lowercasing lets "MDB" match "mdb".
            Select Case g_GPSFileInfo.Ext.ToLower
                Case "mdb"
                    m_SHP.SetDefaultLatLong(g_GPSFileInfo, l_Latlong, True)

                Case "odbc"
                    m_SHP.SetDefaultLatLong(g_GPSFileInfo, l_Latlong, True)


                Case Else
                    ShowMessage2(False, "Tool is not available for this source")
            End Select

        Catch ex As Exception
            ShowMessage2(False, ex.Message)
        End Try

        ' Runs after the Try block, so the cursor and progress bar reset on success, unsupported
        ' source or error.
        Me.Cursor = Cursors.Default
        pBarMain.Visible = False

    End Sub
End Class
