''' <summary>
''' Lets the user pick an account from one of two lists and returns the choice to the caller through
''' GoAccount, Cancel and the AccountSelected event. One list is filled with accounts whose goplan
''' is 'Open', the other with accounts matching a typed web ID. Both lists are filled through
''' g_Web.GetOdbcDataSet, and each item stores its row's goaccount value in its Tag. Selecting an
''' item copies that Tag into m_GoAccount and enables Button2, while each list's own Tag remembers
''' the highlighted item so its image can be reset later. Starting a search or switching tabs clears
''' the selection, so callers should read GoAccount only after AccountSelected or an OK result.
''' </summary>
Public Class frmAccountLookup

#Region " Properties "
    ''' <summary>
    ''' Starts True, so a form closed without pressing either button reads as cancelled.
    ''' </summary>
    Private m_Cancel As Boolean = True
    Friend Delegate Sub AccountSelectedEventHandler()
    Friend Event AccountSelected As AccountSelectedEventHandler
    ''' <summary>
    ''' Holds the goaccount of the current selection and is emptied whenever the selection is reset.
    ''' </summary>
    Private m_GoAccount As String = ""
#End Region
#Region " Properties "
    Friend ReadOnly Property GoAccount() As String
        Get
            Return m_GoAccount
        End Get
    End Property
    Friend ReadOnly Property Cancel() As Boolean
        Get
            Return m_Cancel
        End Get
    End Property
#End Region

#Region " Control Events "

    ''' <summary>
    ''' Cancel is set to False before the event is raised, so AccountSelected handlers already see
    ''' the final Cancel and GoAccount values.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        m_Cancel = False
        RaiseEvent AccountSelected()
        ' Shown with ShowDialog: the result ends it and frees the owner (Mono leaves the owner
        ' disabled when a modal form only hides).
        Me.DialogResult = DialogResult.OK
        Me.Hide()
    End Sub

    ''' <summary>
    ''' m_GoAccount is not cleared here, so after a cancel GoAccount may still hold the last
    ''' selection; callers must check Cancel rather than an empty GoAccount.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        m_Cancel = True
        Me.DialogResult = DialogResult.Cancel
        Me.Hide()
    End Sub

#End Region

    ''' <summary>
    ''' Clears the Open list, the stored account and the remembered highlight before refilling.
    ''' FillListOpen shows its own errors in a message box.
    ''' </summary>
    Private Sub Search()
        Dim strSQL As String = ""

        ListView1.Items.Clear()
        ListView1.SmallImageList = imageList1
        m_GoAccount = ""
        Button2.Enabled = False
        ListView1.Tag = Nothing
        Try
            strSQL = "select * from goaccount where goplan = 'Open' and allowlookup = 1"
            If strSQL <> "" Then
                FillListOpen(strSQL)
            End If
        Catch ex As Exception

        End Try

    End Sub
    Private Sub Search2()
        Dim strSQL As String = ""

        ListView2.Items.Clear()
        ListView2.SmallImageList = imageList1
        m_GoAccount = ""
        Button2.Enabled = False
        ListView2.Tag = Nothing
        Try
            ' Single quotes in the typed ID are doubled, so an input of ab'c becomes ab''c inside
            ' the quoted literal.
            strSQL = "select * from goaccount where webid = '" & Replace(Me.txtWebIDSearch.Text, "'", "''") & "' and allowlookup = 1"
            If strSQL <> "" Then
                FillListWebID(strSQL)
            End If
        Catch ex As Exception

        End Try

    End Sub
    Private Sub FillListWebID(ByVal argSQL As String)
        Dim rs As DataSet
        Dim dtr As DataTableReader
        Dim li As ListViewItem

        Try
            ListView2.Items.Clear()
            ' Sorting is set before rows are added, so new items go in ascending order of their
            ' description text.
            ListView2.Sorting = SortOrder.Ascending
            ListView2.Sort()

            rs = g_Web.GetOdbcDataSet("DSN=GsGo;uid=<user>;pwd=<password>;", argSQL, "GoAccount", "")
            ' A Nothing result adds one placeholder row with no Tag, which the selection handler
            ' treats as no account.
            If rs Is Nothing Then
                li = ListView2.Items.Add("Nothing Found")
            Else
                dtr = rs.Tables("goaccount").CreateDataReader
                Do While dtr.Read
                    ' Rows whose goaccount equals 000-0000 are left out of the list.
                    If Not (dtr("goaccount") = "000-0000") Then
                        li = ListView2.Items.Add(dtr("description"))
                        With li
                            .ImageIndex = 4
                            .SubItems.Add(dtr("country"))
                            .SubItems.Add(dtr("state"))
                            .SubItems.Add(dtr("county"))
                            ' The account key is kept in Tag; it becomes GoAccount once the row is
                            ' selected.
                            .Tag = dtr("goaccount")
                        End With
                    End If
                Loop
                ListView2.Sort()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Works like FillListWebID, but fills ListView1 with the Open accounts.
    ''' </summary>
    Private Sub FillListOpen(ByVal argSQL As String)
        Dim rs As DataSet
        Dim dtr As DataTableReader
        Dim li As ListViewItem

        Try
            ListView1.Items.Clear()
            ListView1.Sorting = SortOrder.Ascending
            ListView1.Sort()

            rs = g_Web.GetOdbcDataSet("DSN=GsGo;uid=<user>;pwd=<password>;", argSQL, "GoAccount", "")
            If rs Is Nothing Then
                li = ListView1.Items.Add("Nothing Found")
            Else
                dtr = rs.Tables("goaccount").CreateDataReader
                Do While dtr.Read
                    If Not (dtr("goaccount") = "000-0000") Then
                        li = ListView1.Items.Add(dtr("description"))
                        With li
                            .ImageIndex = 4
                            .SubItems.Add(dtr("country"))
                            .SubItems.Add(dtr("state"))
                            .SubItems.Add(dtr("county"))
                            .Tag = dtr("goaccount")
                        End With
                    End If
                Loop
                ListView1.Sort()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    Private Sub butSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSearch.Click
        ShowWaitCursor(True)
        Button2.Enabled = False
        Search()
        ShowWaitCursor(False)
    End Sub
    ''' <summary>
    ''' Restores the previously highlighted item to image 4, then marks the new one with image 5 and
    ''' remembers it in ListView1.Tag. When nothing is selected, m_GoAccount and Button2 are left as
    ''' they were.
    ''' </summary>
    Private Sub ListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged
        Dim li As ListViewItem
        If Not (ListView1.Tag Is Nothing) Then
            li = ListView1.Tag
            li.ImageIndex = 4
        End If
        If ListView1.SelectedItems.Count > 0 Then
            If ListView1.SelectedItems(0).Tag IsNot Nothing Then
                m_GoAccount = ListView1.SelectedItems(0).Tag
                Button2.Enabled = True
                ListView1.SelectedItems(0).ImageIndex = 5
                ListView1.Tag = ListView1.SelectedItems(0)
            Else
                m_GoAccount = ""
                Button2.Enabled = False
            End If
        End If
    End Sub

    Private Sub frmAccountLookup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ToolStrip1.Visible = True
        ToolStrip2.Visible = True
        ' Managers get the web ID search and a second tab titled Private Maps; other users get the
        ' device ID controls instead.
        If g_IsManager Then
            lblDeviceID.Visible = False
            txtDeviceID.Visible = False
            butRefreshList.Visible = False
            TabControl1.TabPages(1).Text = "Private Maps"
        Else
            lblWebID.Visible = False
            butRunWebIDSearch.Visible = False
            txtWebIDSearch.Visible = False
        End If
    End Sub

    Private Sub butRunWebIDSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butRunWebIDSearch.Click
        ShowWaitCursor(True)
        Button2.Enabled = False
        Search2()
        ShowWaitCursor(False)
    End Sub

    ''' <summary>
    ''' Works like ListView1_SelectedIndexChanged, for the web ID list.
    ''' </summary>
    Private Sub ListView2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView2.SelectedIndexChanged
        Dim li As ListViewItem
        If Not (ListView2.Tag Is Nothing) Then
            li = ListView2.Tag
            li.ImageIndex = 4
        End If
        If ListView2.SelectedItems.Count > 0 Then
            If ListView2.SelectedItems(0).Tag IsNot Nothing Then
                m_GoAccount = ListView2.SelectedItems(0).Tag
                Button2.Enabled = True
                ListView2.SelectedItems(0).ImageIndex = 5
                ListView2.Tag = ListView2.SelectedItems(0)
            Else
                m_GoAccount = ""
                Button2.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Both lists are reset on any tab change, so a selection left on the now hidden tab cannot be
    ''' confirmed with Button2.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        If Not (ListView2.Tag Is Nothing) Then
            Dim li As ListViewItem = ListView2.Tag
            li.ImageIndex = 4
            ListView2.Tag = Nothing
            ListView2.SelectedItems.Clear()
        End If
        If Not (ListView1.Tag Is Nothing) Then
            Dim li As ListViewItem = ListView1.Tag
            li.ImageIndex = 4
            ListView1.Tag = Nothing
            ListView1.SelectedItems.Clear()
        End If
        Button2.Enabled = False
        m_GoAccount = ""
    End Sub

End Class
