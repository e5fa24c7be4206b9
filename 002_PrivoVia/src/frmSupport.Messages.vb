' Lists the support messages for the current office unit in a grid and deletes the listed ones in
' bulk. GetMessages rebuilds a five-column table from g_BlobSupport.QueryGoPosts and binds it to
' DataGridView1. The clear handler relies on that bound table: it reads each row's id column,
' looks the message up, deletes it and then calls GetMessages again. Both paths depend on the
' shared g_BlobSupport and g_SupportObj globals.
Imports System.Windows.Forms
Imports PrivoVia.GeoSyncGo


Partial Public Class frmSupport
    Inherits System.Windows.Forms.Form

    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView

    Public Delegate Sub MapSelectedEventHandler(ByVal argFile As String)

    Private Sub GetMessages()
        Dim ds As New DataSet
        Dim dt As DataTable = ds.Tables.Add("msg")
        Dim r As DataRow
        Dim lstPost As List(Of GoPostEntity)
        Dim bIsOffice As Boolean

        ' Detach the grid before the new table is built, so a failed query still ends with a
        ' freshly bound table rather than stale rows.
        Me.DataGridView1.DataSource = Nothing

        ' Column order matters: the row fill below writes by index, and the clear handler reads
        ' the id from index 4.
        dt.Columns.Add("timestamp", GetType(DateTime))
        dt.Columns.Add("from device", GetType(String))
        dt.Columns.Add("from computer", GetType(String))
        dt.Columns.Add("message", GetType(String))
        dt.Columns.Add("id", GetType(String))


        Try
            If Not g_BlobSupport Is Nothing Then
                ' The type comparison ignores case, so "Office" also qualifies; any other type
                ' leaves the table empty.
                bIsOffice = g_SupportObj.Type.ToLower = "office"
                If bIsOffice Then
                    lstPost = g_BlobSupport.QueryGoPosts(g_SupportObj.GoUID)


                    For Each sp As GoPostEntity In lstPost
                        r = dt.Rows.Add
                        r(0) = sp.Timestamp
                        r(1) = sp.SenderID
                        r(2) = sp.SenderName
                        r(3) = sp.Message
                        r(4) = sp.MessageID
                    Next
                End If
            End If
        Catch ex As Exception
        End Try

        Me.DataGridView1.DataSource = dt



    End Sub

    Private Sub butGetMessages_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butGetMessages.Click
        GetMessages()
    End Sub

    Private Sub butClearMessages_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butClearMessages.Click
        Dim dt As DataTable
        Dim r As DataRow
        Dim rowEnum As System.Collections.IEnumerator
        Dim m As GeoSyncGo.GoMessageEntity
        Try
            ' The rows to delete come from the table GetMessages bound, not from a new query.
            dt = CType(DataGridView1.DataSource, DataTable)


            If Not g_BlobSupport Is Nothing Then
                ' loop thru datatable
                rowEnum = dt.Rows.GetEnumerator
                Do While rowEnum.MoveNext
                    r = rowEnum.Current
                    ' Each id is resolved back to a message entity, and that entity is what
                    ' DeleteGoMessage takes.
                    m = g_BlobSupport.QueryGoMessage(g_SupportObj.GoUID, CStr(r(4)))
                    g_BlobSupport.DeleteGoMessage(m)
                Loop

            End If
            Me.GetMessages()
        Catch ex As Exception
            ' not an open map or maybe not a Go ?
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Reload after an error too, so the grid shows which messages remain.
            Me.GetMessages()
        End Try

    End Sub
End Class
