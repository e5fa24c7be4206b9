' Lets the user edit the rows of the tblEvent_ID table read over ODBC: year rows, whose event_id
' has no hyphen, and event rows, whose ids have the form year-number. LoadValues must be called
' first, because it fills the shared m_DS DataSet that most other handlers read and edit in
' memory. The two active combos set the active and activeyr flags, the year combo filters the
' grid, and Button1 adds a new numbered event. Only Button3 writes back to the database:
' UpdateEventTable reloads the table, copies values across by event_id and saves them through a
' command builder.
Imports System.Data.Odbc.OdbcCommandBuilder

Public Class frmODBCEventID
    ''' <summary>
    ''' Starts True and is cleared only in Button3's save path, so a caller reading Cancel after the
    ''' form closes sees True for Button2 or any other way of closing.
    ''' </summary>
    Private m_Cancel As Boolean = True
    Friend ReadOnly Property Cancel() As Boolean
        Get
            Return Me.m_Cancel
        End Get
    End Property

    Private m_CS As String = ""

    ''' <summary>
    ''' In-memory copy of tblEvent_ID. Edits to it are accepted at once, so its row states carry no
    ''' pending changes, and UpdateEventTable copies values over itself instead of relying on them.
    ''' </summary>
    Private m_DS As DataSet = Nothing
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        ' Commits a pending cell edit so that CellEndEdit pushes it into m_DS before the save
        ' copies from it.
        DataGridView1.EndEdit()
        Me.m_Cancel = False
        UpdateEventTable()
        Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
    Friend Sub LoadValues(ByVal argCS As String)
        Me.m_CS = argCS
        Me.cboActiveEvent.Items.Clear()
        Me.cboActiveYear.Items.Clear()
        Me.m_DS = Nothing

        Try
            ' m_DS is assigned before the combos are filled, so the active-combo handlers that
            ' fire when Text is set below already work on the loaded data.
            Dim ds As DataSet = modGeoSyncGo.modGetOdbcDataSet(Me.m_CS, "select * from tblEvent_ID", "events", "")
            If ds IsNot Nothing Then
                Me.m_DS = ds

                For Each dr As DataRow In ds.Tables(0).Rows
                    ' Ids without a hyphen are listed as years. For example, 2015 goes to the year
                    ' combo and 2015-3 goes to the event combo.
                    If Not dr.Item("event_id").ToString.Contains("-") Then

                        Me.cboActiveYear.Items.Add(dr.Item("event_id"))

                        ' Setting Text raises cboActiveYear_TextChanged, which clears activeyr on
                        ' every row and sets it again only on this id.
                        If dr.Item("activeyr") = True Then
                            Me.cboActiveYear.Text = dr.Item("event_id")
                        End If
                    Else
                        ' Shown as id_description. cboActiveEvent_TextChanged later splits on the
                        ' underscore to recover the id.
                        Me.cboActiveEvent.Items.Add(dr.Item("event_id") & "_" & dr.Item("description"))
                        If dr.Item("active") = True Then
                            Me.cboActiveEvent.Text = dr.Item("event_id") & "_" & dr.Item("description")
                        End If
                    End If
                Next
                ' With no year rows in the table, the current year is offered so the combo is not
                ' empty.
                If Me.cboActiveYear.Items.Count = 0 Then
                    Me.cboActiveYear.Items.Add(Year(Date.Now).ToString)
                End If

            End If

        Catch ex As Exception
            ' On error the message is shown and m_DS stays Nothing.
            modGeoSyncGo.ShowMessageGo(False, "Error: " & ex.Message)
        End Try
    End Sub

    Private Sub UpdateEventTable()

        Dim strSelect As String

        Try
            strSelect = Me.m_CS

            ' The stored string is passed through GetConnectionString before a new connection is
            ' built from it.
            strSelect = modGeoSyncGo.GetConnectionString(strSelect)

            Dim daEvents As Data.Odbc.OdbcDataAdapter = _
                New Data.Odbc.OdbcDataAdapter("select * from tblEvent_ID", _
                    New Data.Odbc.OdbcConnection(strSelect))

            Dim dsEvents As DataSet = New DataSet
            daEvents.Fill(dsEvents, "event")
            Dim bldEvents As Data.Odbc.OdbcCommandBuilder = _
                New Data.Odbc.OdbcCommandBuilder(daEvents)
            ' The command builder wraps table and column names in brackets in the INSERT and
            ' UPDATE commands it generates.
            bldEvents.QuotePrefix = "["
            bldEvents.QuoteSuffix = "]"

            ' Each in-memory row is matched by event_id against the freshly read table. A match
            ' gets active, activeyr and description copied over; an unmatched row is appended as a
            ' new row.
            For Each dr As DataRow In Me.m_DS.Tables(0).Rows
                Dim dr2 As DataRow
                Dim blnNewE As Boolean = True
                Dim strID As String = dr.Item("event_id")
                For Each dr2 In dsEvents.Tables(0).Rows
                    If dr2("event_id") = strID Then
                        blnNewE = False
                        dr2("active") = dr("active")
                        dr2("activeyr") = dr("activeyr")
                        dr2("description") = dr("description")
                    End If
                Next
                If blnNewE = True Then
                    dr2 = dsEvents.Tables(0).Rows.Add()
                    dr2("event_id") = dr.Item("event_id")
                    dr2("active") = dr.Item("active")
                    dr2("activeyr") = dr.Item("activeyr")
                    dr2("description") = dr.Item("description")
                End If

            Next
            ' Update sends the generated commands for the rows modified or added above.
            daEvents.Update(dsEvents, "event")
        Catch ex As Exception
            modGeoSyncGo.ShowMessageGo(False, "Error: " & ex.Message)
        End Try
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click

        ' Rebuilds both combos from m_DS without reading the database, so they reflect the unsaved
        ' edits held in memory.
        Me.cboActiveEvent.Items.Clear()
        Me.cboActiveYear.Items.Clear()
        Me.cboActiveEvent.Text = ""
        Me.cboActiveYear.Text = ""

        With Me.m_DS
            For Each dr As DataRow In .Tables(0).Rows

                If Not dr.Item("event_id").ToString.Contains("-") Then

                    Me.cboActiveYear.Items.Add(dr.Item("event_id"))

                    If dr.Item("activeyr") = True Then
                        Me.cboActiveYear.Text = dr.Item("event_id")
                    End If
                Else
                    Me.cboActiveEvent.Items.Add(dr.Item("event_id") & "_" & dr.Item("description"))
                    If dr.Item("active") = True Then
                        Me.cboActiveEvent.Text = dr.Item("event_id") & "_" & dr.Item("description")
                    End If
                End If
            Next
        End With
    End Sub

    Private Sub UpdateEvents()

    End Sub

    Private Sub cboYear_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboYear.TextChanged, cboYear.SelectedIndexChanged
        Dim strYr As String = Me.cboYear.Text
        Me.DataGridView1.EndEdit()
        Me.DataGridView1.Rows.Clear()
        ' Ids that start with the year text but are not the year itself are listed. For example,
        ' year 2015 shows 2015-1 and 2015-2 but not 2015.
        Me.DataGridView1.Sort(Me.DataGridView1.Columns(0), System.ComponentModel.ListSortDirection.Ascending)
        With Me.m_DS
            For Each dr As DataRow In .Tables(0).Rows
                If dr.Item("event_id").ToString.StartsWith(strYr) Then
                    If dr.Item("event_id").ToString <> strYr Then
                        Dim drNewC As DataGridViewRow
                        drNewC = Me.DataGridView1.Rows(Me.DataGridView1.Rows.Add)
                        drNewC.Cells(0).Value = dr.Item("event_id")
                        drNewC.Cells(1).Value = dr.Item("description")
                    End If
                End If
            Next
        End With
    End Sub

    Private Sub DataGridView1_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit
        ' Every grid row, not only the edited one, has its description copied into the m_DS row
        ' with the same id.
        For Each drNewC As DataGridViewRow In Me.DataGridView1.Rows

            Dim strID As String = drNewC.Cells(0).Value
            For Each dr As DataRow In Me.m_DS.Tables(0).Rows
                If dr.Item("event_id") = strID Then
                    dr.Item("description") = drNewC.Cells(1).Value
                End If
                ' Accepting each row keeps m_DS free of pending changes, consistent with the other
                ' handlers.
                dr.AcceptChanges()
            Next
        Next
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        Me.DataGridView1.EndEdit()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If Me.cboYear.Text = "" Then
            Exit Sub
        End If


        ' The new number is the row count plus one, raised past the largest row suffix when that is
        ' larger. Example: rows 2015-1 and 2015-5 give 3, then 6, so the new id is 2015-6. An
        ' empty grid gives 2015-1.
        Dim count As Integer = Me.DataGridView1.Rows.Count
        Dim NewEventID As String
        If count = 0 Then
            count = 1
        Else
            Dim maxNum As Integer = 0
            For Each gridRow As DataGridViewRow In Me.DataGridView1.Rows
                ' The part after the hyphen is read with Val, so 2015-5 yields 5.
                Dim saEventID() As String = gridRow.Cells(0).Value.ToString.Split("-")
                If CInt(Val(saEventID(1))) > maxNum Then
                    maxNum = CInt(Val(saEventID(1)))
                End If
            Next
            count = count + 1
            If maxNum >= count Then
                count = maxNum + 1
            End If
        End If
        NewEventID = Me.cboYear.Text & "-" & count.ToString
        Dim drNewC As DataGridViewRow
        drNewC = Me.DataGridView1.Rows(Me.DataGridView1.Rows.Add)
        drNewC.Cells(0).Value = NewEventID
        drNewC.Cells(1).Value = "New event " & Date.Now.ToString

        Dim dr As DataRow
        ' The new row is added to m_DS as well, so the save inserts it. Both flags start False.
        dr = Me.m_DS.Tables(0).Rows.Add
        dr.Item("event_id") = NewEventID
        dr.Item("description") = "New event " & Date.Now.ToString
        dr.Item("active") = False
        dr.Item("activeyr") = False
        dr.AcceptChanges()

    End Sub

    Private Sub cboActiveEvent_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboActiveEvent.TextChanged, cboActiveEvent.SelectedIndexChanged
        ' The text is split on underscore and its first part is taken as the id. Every row's
        ' active flag is cleared and then set only on that id, so at most one event is active.
        If Me.cboActiveEvent.Text <> "" Then
            Dim saText() As String = Me.cboActiveEvent.Text.Split("_")
            For Each dataRow As DataRow In Me.m_DS.Tables(0).Rows
                dataRow.Item("active") = False
                If dataRow.Item("event_id") = saText(0) Then
                    dataRow.Item("active") = True
                End If

            Next
            Me.m_DS.AcceptChanges()
        End If
    End Sub

    Private Sub cboActiveYear_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboActiveYear.TextChanged, cboActiveYear.SelectedIndexChanged
        ' Works like the event combo, but the whole text is compared with event_id, so only a year
        ' row with exactly that id gets activeyr set.
        If Me.cboActiveYear.Text <> "" Then
            Dim strText As String = Me.cboActiveYear.Text
            For Each dataRow As DataRow In Me.m_DS.Tables(0).Rows
                dataRow.Item("activeyr") = False
                If dataRow.Item("event_id") = strText Then
                    dataRow.Item("activeyr") = True
                End If

            Next
            Me.m_DS.AcceptChanges()
        End If
    End Sub
End Class
