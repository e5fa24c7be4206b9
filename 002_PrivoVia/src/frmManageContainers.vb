''' <summary>
''' Admin window for accounts ("containers") held through one blob service: it lists and filters
''' accounts into a DataTable bound to gridContainers, then creates, edits and deletes them and runs
''' batch maintenance and usage reports. All handlers share the single m_Blob instance, and some
''' read m_Blob.GoUser after a QueryGoUser call, so the service's current user is shared state
''' between calls. The table built by butRefresh is reused by butAdd and by the double-click editor,
''' which finds its DataRow through the fid column. A timer and a background worker take usage
''' snapshots of all accounts at fixed times of day and reschedule after each run. dtFrom and dtTo,
''' set by the ComboBox1 presets, bound the usage reports.
''' </summary>
Friend Class frmManageContainers
    ''' <summary>
    ''' The only service instance for the form; it is also handed to frmEditContainer, so both forms
    ''' work through the same connection and current-user state.
    ''' </summary>
    Private m_Blob As New GeoSyncGo.GsGoBlobService
    ''' <summary>
    ''' InitializeComponent must run first, because the lines after it use ComboBox1 and the
    ''' designer-created controls.
    ''' </summary>
    Friend Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Connects the shared service before any handler can query it.
        m_Blob.ConnecttoAzure()
        ' Setting index 0 fires ComboBox1_SelectedIndexChanged, so dtFrom and dtTo hold the first
        ' preset's range as soon as the form opens. Cancellation is enabled on m_LogWorker right
        ' after, so CheckBox1 can call CancelAsync.
        Me.ComboBox1.SelectedIndex = 0

        ' Add any initialization after the InitializeComponent() call.
        m_LogWorker.WorkerSupportsCancellation = True

    End Sub
    ''' <summary>
    ''' Drives the scheduled usage snapshot. Button3 starts it with a 20 ms interval, and each
    ''' completed run resets Interval to the time left until the next slot.
    ''' </summary>
    Private WithEvents m_LogTimer As New Timer
    ''' <summary>
    ''' Runs the snapshot off the UI thread, so the form stays responsive while every account is
    ''' logged.
    ''' </summary>
    Private WithEvents m_LogWorker As New System.ComponentModel.BackgroundWorker
    Private m_Watch As New Stopwatch
    ''' <summary>
    ''' Seconds from now to the next scheduled slot, recomputed by Button3 and after each worker
    ''' run.
    ''' </summary>
    Private m_CountDown As Integer

    ''' <summary>
    ''' Rebuilds the grid: it asks the service for accounts matching txtSearch (active only if
    ''' ticked), filters them locally by plan and expiry, and binds a fresh DataTable.
    ''' </summary>
    Private Sub butRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butRefresh.Click
        Try
            ' Counts only the rows that pass the filters, so each row's fid equals its position in
            ' dt1.Rows; the double-click handler relies on that to find the DataRow.
            Dim idx As Integer
            With Me.gridContainers
                ' Unbinding first keeps the grid from showing the old table while the new one is
                ' built.
                .DataSource = Nothing
                .MultiSelect = False
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            End With

            ' The dr("...") lookups here and in the other handlers use lower-case names; DataTable
            ' column lookup ignores case when only one column matches, so they reach these
            ' columns.
            Dim ds1 As New DataSet
            Dim dt1 As DataTable = ds1.Tables.Add
            With dt1
                .Columns.Add("WebId", GetType(String))
                .Columns.Add("GoUID", GetType(String))
                .Columns.Add("Description", GetType(String))
                .Columns.Add("IxtaVikType", GetType(String))
                .Columns.Add("Expires", GetType(Date))
                .Columns.Add("Connections", GetType(String))
                .Columns.Add("IsActive", GetType(Integer))
                .Columns.Add("ViewLimit", GetType(Integer))
                .Columns.Add("GoEmail", GetType(String))
                .Columns.Add("GoPlan", GetType(String))
                .Columns.Add("LastName", GetType(String))
                .Columns.Add("FirstName", GetType(String))
                .Columns.Add("Storage", GetType(String))
                .Columns.Add("password", GetType(String))
                .Columns.Add("UsedStorage", GetType(Double))
                .Columns.Add("UsedStorageDate", GetType(Date))
                .Columns.Add("fid", GetType(Integer))

            End With

            Dim lst As List(Of GeoSyncGo.GoContainerEntity) = m_Blob.QueryGoUsers(Me.txtSearch.Text, Me.chkActiveOnly.Checked)
            Dim pas As Boolean = False
            For Each ent1 In lst
                With ent1
                    pas = True

                    ' A blank plan box lets every account through. Otherwise the plan must equal
                    ' cboPlan's text ignoring case, so "Free" matches "free".
                    If Me.cboPlan.Text.Trim = "" Then
                        pas = True
                    Else
                        If ent1.GoPlan.ToLower = Me.cboPlan.Text.ToLower Then
                            pas = True
                        Else
                            pas = False
                        End If
                    End If


                    If pas Then
                        ' With chkExpired ticked, only accounts whose expiry day is today or
                        ' earlier are kept. The month/day/year string drops the time, so CDate
                        ' gives midnight. An account expiring later today still passes because
                        ' midnight is before Now, while one expiring tomorrow is dropped. CDate
                        ' reads the string in the current culture's date order.
                        If Me.chkExpired.Checked Then
                            Dim txt As String = CType(ent1.Expires.Month, String) & "/" & CType(ent1.Expires.Day, String) & "/" & CType(ent1.Expires.Year, String)
                            If CDate(txt) > Now Then
                                pas = False
                            End If
                        End If
                    End If

                    If pas Then
                        Dim dr As DataRow = dt1.Rows.Add
                        dr("webid") = ent1.WebID
                        dr("gouid") = .GoUID
                        dr("description") = ent1.Description
                        dr("Ixtaviktype") = ent1.IxtaVikType
                        dr("expires") = ent1.Expires
                        dr("connections") = ent1.Connections
                        dr("viewlimit") = ent1.ViewLimit
                        dr("isactive") = ent1.IsActive
                        dr("goemail") = ent1.GoEmail
                        dr("lastname") = .LastName
                        dr("firstname") = .FirstName
                        dr("storage") = ent1.Storage
                        dr("goplan") = ent1.GoPlan
                        dr("usedstorage") = ent1.UsedStorage
                        dr("usedstoragedate") = ent1.UsedStorageDate
                        ' fid is the running count of kept rows, not the account's position in
                        ' lst.
                        dr("fid") = idx
                        dr("password") = ent1.Password
                        idx += 1
                    End If

                End With
            Next

            With Me.gridContainers
                .DataSource = dt1
                ' Hides the password column from view; the value stays in the row for the edit
                ' dialog.
                .Columns("password").Visible = False
            End With

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Creates an account from the two values typed into frmIDMaker, then fills in default fields
    ''' and saves them before showing the new row.
    ''' </summary>
    Private Sub butAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAdd.Click
        Try
            Dim frm As New frmIDMaker
            frm.StartPosition = FormStartPosition.CenterParent
            frm.ShowDialog(Me)
            Dim id1 As String = ""
            Dim pwd As String = ""
            ' Both values are read before Dispose, while the dialog's controls still exist.
            id1 = frm.TextBox1.Text
            pwd = frm.TextBox2.Text
            frm.Dispose()
            frm = Nothing
            ' An empty value in either box, such as after closing the dialog without typing, ends
            ' the handler without touching the service.
            If id1 = "" Or pwd = "" Then
                Exit Sub
            End If

            ' The second dialog value is passed first to both AddGoContainer and QueryGoUser, and
            ' is also stored as GoEmail below. The account is read back only when the add reports
            ' success.
            If m_Blob.AddGoContainer(pwd, id1) Then
                Dim ent1 As GeoSyncGo.GoContainerEntity = m_Blob.QueryGoUser(pwd, id1)
                If Not ent1 Is Nothing Then
                    With ent1
                        ent1.GoEmail = pwd
                        .GoPlan = "free"
                        .LastName = ""
                        .FirstName = ""
                        .IxtaVikType = "cw"
                        .Password = "CHANGE_ME"
                        .IsActive = True
                        .Storage = 100000000
                        .Expires = "1/1/2050"
                        .Connections = 0
                        .Description = "New Account"
                        .Created = Date.UtcNow
                        .UsedStorage = 0
                        .UsedStorageDate = Date.UtcNow
                        .ActiveConnections = 0
                        .ActiveConnectionsDate = Date.UtcNow
                        .Identifier = Guid.NewGuid.ToString
                        ' A fresh salt is generated, and SecurePassword is the PBKDF2 hash of the
                        ' placeholder password with that salt, so the stored hash matches the
                        ' plain Password set above.
                        Dim sp As New SimpleCrypto.PBKDF2
                        .Salt = sp.GenerateSalt
                        .SecurePassword = sp.Compute("CHANGE_ME", .Salt)
                    End With
                    ' The new row is added to the grid's table only when the save succeeded. The
                    ' columns not filled here, fid and the usage ones among them, stay empty until
                    ' the next refresh.
                    If m_Blob.UpdateGoContainer(ent1) Then
                        Dim dt1 As DataTable = Me.gridContainers.DataSource
                        Dim dr As DataRow = dt1.Rows.Add
                        With ent1
                            dr("webid") = ent1.WebID
                            dr("gouid") = .GoUID
                            dr("goplan") = .GoPlan
                            dr("goemail") = .GoEmail
                            dr("expires") = .Expires
                            dr("connections") = .Connections
                            dr("storage") = .Storage
                            dr("lastname") = .LastName
                            dr("firstname") = .FirstName
                            dr("isactive") = .IsActive
                            dr("ixtaviktype") = .IxtaVikType
                            dr("description") = .Description
                            dr("password") = .Password

                        End With
                        ' AcceptChanges marks the row Unchanged, so the table holds no pending
                        ' edits.
                        dr.AcceptChanges()
                        Me.gridContainers.Refresh()
                    End If


                End If
            End If


        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Opens frmEditContainer for the double-clicked row, then writes the result back into the row
    ''' and into the stored account.
    ''' </summary>
    Private Sub gridContainers_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridContainers.CellDoubleClick
        Try
            Dim dt1 As DataTable = Me.gridContainers.DataSource
            ' The grid row's fid picks the DataRow by position, which holds while the table's rows
            ' stay in load order. A header double-click gives RowIndex -1, which throws and ends
            ' the handler through the Catch.
            Dim dr As DataRow = dt1.Rows(CType(gridContainers.Rows(e.RowIndex).Cells("fid").Value, Integer))

            If Not dr Is Nothing Then
                Dim frm As New frmEditContainer
                With frm
                    .txtWebID.Text = dr("webid")
                    .txtGoUID.Text = dr("gouid")
                    .TextBox1.Text = "[" & dr("webid") & "|" & dr("gouid") & "]"
                    ' A null password falls back to the placeholder, which then fills both
                    ' confirmation boxes.
                    If Not IsDBNull(dr("password")) Then
                        .PWD = dr("password")
                    Else
                        .PWD = "CHANGE_ME"
                    End If
                    .txtPWD1.Text = .PWD
                    .txtPWD2.Text = .PWD
                    If Not IsDBNull(dr("goplan")) Then
                        .txtGoPlan.Text = dr("goplan")
                    End If
                    If Not IsDBNull(dr("goemail")) Then
                        .txtGoEmail.Text = dr("goemail")
                    End If

                    If Not IsDBNull(dr("expires")) Then
                        .txtExpires.Text = dr("expires")
                    End If

                    If Not IsDBNull(dr("connections")) Then
                        .txtConnections.Text = dr("connections")
                    End If

                    If Not IsDBNull(dr("storage")) Then
                        .txtStorage.Text = dr("storage")
                    End If

                    If Not IsDBNull(dr("lastname")) Then
                        .txtLastname.Text = dr("lastname")
                    End If

                    If Not IsDBNull(dr("firstname")) Then
                        .txtFirstName.Text = dr("firstname")
                    End If

                    If Not IsDBNull(dr("isactive")) Then
                        .CheckBox1.Checked = CType(dr("isactive"), Boolean)
                    End If


                    If Not IsDBNull(dr("ixtaviktype")) Then
                        .txtIxtaVikType.Text = CType(dr("ixtaviktype"), String)
                    End If

                    If Not IsDBNull(dr("description")) Then
                        .txtDescription.Text = CType(dr("description"), String)
                    End If


                    ' This step has its own Try, so a non-numeric ViewLimit only skips this step.
                    ' A value below 250 is raised to 250, so 100 becomes 250. An empty box fails
                    ' the Integer conversion and stays empty.
                    Try
                        If Not IsDBNull(dr("viewlimit")) Then
                            .txtViewLimit.Text = dr("viewlimit")
                        End If
                        If CType(.txtViewLimit.Text, Integer) < 250 Then
                            .txtViewLimit.Text = 250
                        End If
                    Catch ex As Exception

                    End Try


                End With

                Dim ent1 As GeoSyncGo.GoContainerEntity = m_Blob.QueryGoUser(dr("webid"), dr("gouid"))
                ' The dialog gets the shared service.
                frm.Blob = m_Blob
                frm.ShowDialog()
                ' Nothing is written back unless the dialog reports it was not cancelled.
                If frm.Cancel = False Then

                    With frm
                        ' The typed columns (expires as Date, viewlimit and isactive as Integer)
                        ' convert the text on assignment. Bad text throws here, before
                        ' AcceptChanges, and the stored account is left unchanged.
                        dr("goplan") = .txtGoPlan.Text
                        dr("expires") = .txtExpires.Text
                        dr("connections") = .txtConnections.Text
                        dr("storage") = .txtStorage.Text
                        dr("lastname") = .txtLastname.Text
                        dr("firstname") = .txtFirstName.Text
                        dr("viewlimit") = .txtViewLimit.Text
                        dr("goemail") = .txtGoEmail.Text
                        dr("isactive") = .CheckBox1.Checked
                        dr("ixtaviktype") = .txtIxtaVikType.Text
                        dr("description") = .txtDescription.Text
                        dr("password") = .PWD
                    End With
                    dr.AcceptChanges()

                    ' The account is read again just before the update, so the save starts from
                    ' the current stored copy with only the edited fields replaced from the row.
                    ent1 = m_Blob.QueryGoUser(dr("webid"), dr("gouid"))
                    If Not ent1 Is Nothing Then
                        With ent1
                            .Expires = dr("expires")
                            .IxtaVikType = dr("ixtaviktype")
                            .GoPlan = dr("goplan")
                            .Storage = dr("storage")

                            .LastName = dr("lastname")
                            .FirstName = dr("firstname")
                            .Description = dr("description")
                            .IsActive = dr("isactive")
                            .GoEmail = dr("goemail")
                            .Connections = dr("connections")
                            .ViewLimit = dr("viewlimit")
                            If IsDBNull(dr("password")) Then
                                .Password = ""
                            Else
                                .Password = dr("password")
                            End If
                        End With
                        ' The grid keeps the edited row whatever this update returns.
                        m_Blob.UpdateGoContainer(ent1)
                    End If

                    Me.gridContainers.Refresh()
                End If
                ' Dispose runs only on the path that created the form.
                frm.Dispose()
                frm = Nothing
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Swaps the light image to show the toggle's state; the list itself changes only on the next
    ''' refresh.
    ''' </summary>
    Private Sub chkActiveOnly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkActiveOnly.CheckedChanged
        If Me.chkActiveOnly.Checked Then
            Me.chkActiveOnly.Image = My.Resources.lighton
        Else
            chkActiveOnly.Image = My.Resources.lightoff
        End If
    End Sub

    ''' <summary>
    ''' Same light-image toggle as chkActiveOnly; the expiry filter applies on the next refresh.
    ''' </summary>
    Private Sub chkExpired_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkExpired.CheckedChanged
        If Me.chkExpired.Checked Then
            Me.chkExpired.Image = My.Resources.lighton
        Else
            chkExpired.Image = My.Resources.lightoff
        End If

    End Sub


    ''' <summary>
    ''' Loads the account and project data while the wait cursor shows. The cursor is reset before
    ''' ShowDialog, so the modal form does not open under it.
    ''' </summary>
    Private Sub butAccountInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAccountInfo.Click
        If Not gridContainers.CurrentRow Is Nothing Then
            Me.Cursor = Cursors.WaitCursor
            Dim frm As New frmProjectInfo
            ' Uses CurrentRow rather than a clicked row, and does nothing when no row is current.
            frm.SetWebID(gridContainers.CurrentRow.Cells("webid").Value)
            frm.GetAccountInfo()
            frm.GetProjectInfo()
            Me.Cursor = Cursors.Default
            frm.ShowDialog()
            frm.Dispose()
            frm = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Seeds device logs once. If no project has any device log, it adds one active log for each
    ''' active device link of the service's current user whose project is in the full project list.
    ''' </summary>
    Private Sub InitialLoadDeviceLog()
        Try
            Dim lstp As List(Of GeoSyncGo.GoProjectEntity) = m_Blob.QueryGoProjectsAll
            Dim logExists As Boolean = False
            For Each prj In lstp
                ' The existence check goes through g_Blob, while every other call here uses
                ' m_Blob.
                Dim logs As List(Of GeoSyncGo.GoDeviceLog) = g_Blob.QueryGoDeviceLogs(prj.GoProjectID)
                If logs.Count > 0 Then
                    logExists = True
                End If
            Next

            If Not logExists Then
                Try
                    ' m_Blob.GoUser must already be set by an earlier query; if it is Nothing, the
                    ' inner Catch ends the seeding.
                    Dim lstd As List(Of GeoSyncGo.GoDeviceEntity) = m_Blob.QueryGoDevices2(m_Blob.GoUser.WebID)
                    For Each dev In lstd
                        If dev.IsActive Then
                            Dim lstdp As List(Of GeoSyncGo.GoPDeviceEntity) = m_Blob.QueryGoDevices(dev.DeviceID)
                            For Each ent In lstdp
                                Dim exists As Boolean = False
                                ' Linear scan over lstp; a link whose project is not in the list
                                ' gets no log.
                                For Each prj1 In lstp
                                    If prj1.GoProjectID = ent.GoProjectID Then
                                        exists = True
                                    End If
                                Next
                                If exists Then
                                    ' The key is the project ID joined to the current tick count,
                                    ' so repeated calls for one project get distinct keys as long
                                    ' as the ticks advance.
                                    Dim ident As String = ent.GoProjectID & "-" & DateTime.Now.Ticks.ToString
                                    If m_Blob.AddGoDeviceLog(ent.GoProjectID, ident) Then
                                        ' The entry is read back after it is added, so its fields
                                        ' can be set and then saved with UpdateGoDeviceLog.
                                        Dim ent1 As GeoSyncGo.GoDeviceLog = m_Blob.QueryGoDeviceLog(ent.GoProjectID, ident)
                                        With ent1
                                            ' Activate and deactivate times are both set to the
                                            ' same UTC moment.
                                            .ActivateDate = Date.Now.ToUniversalTime
                                            .DeactivateDate = Date.Now.ToUniversalTime
                                            .DeviceID = ent.DeviceID
                                            .DeviceDesc = ent.DeviceDesc
                                            .DeviceType = ent.DeviceType
                                            .DeviceDesc = ent.DeviceDesc
                                            .IsActive = True
                                        End With
                                        m_Blob.UpdateGoDeviceLog(ent1)
                                    End If

                                End If
                            Next

                        End If
                    Next
                Catch ex As Exception

                End Try

            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Deletes every usage log of the account with a Timestamp on or before Date2; Date1 is parsed
    ''' but does not limit the deletion.
    ''' </summary>
    Private Sub DeleteUsageRecords2(ByVal argWebID As String, ByVal Date1 As String, ByVal Date2 As String)


        Try
            Dim cnt As Integer
            Dim aveCnt As Single
            Dim aveStor As Double
            Dim dt1 As New DateTimePicker
            Dim dt2 As New DateTimePicker

            ' The strings are converted in the current culture and held as DateTimePicker values.
            ' Text that is not a date, or a date outside the picker's range, throws, and the Catch
            ' ends the method with nothing deleted.
            dt1.Value = CType(Date1, Date)
            dt2.Value = CType(Date2, Date)

            Dim usage As IEnumerable(Of GeoSyncGo.GoUsageLog) = From usage1 In m_Blob.QueryGoUsageLogs(argWebID) Where
                             usage1.Timestamp <= dt2.Value

            ' Each matching log is deleted with its own call; cnt only feeds the debug output.
            For Each usage1 In usage
                cnt += 1
                m_Blob.DeleteGoUsageLog(usage1)
            Next

            If cnt > 0 Then
                Debug.WriteLine(cnt)
            End If

        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Like DeleteUsageRecords2, but bounded at both ends: a log is deleted only when Date1 &lt;=
    ''' Timestamp &lt;= Date2. A log stamped mid-range is removed, while one from the day before
    ''' Date1 stays.
    ''' </summary>
    Private Sub DeleteUsageRecords(ByVal argWebID As String, ByVal Date1 As String, ByVal Date2 As String)



        Try
            Dim cnt As Integer
            Dim aveCnt As Single
            Dim aveStor As Double
            Dim dt1 As New DateTimePicker
            Dim dt2 As New DateTimePicker

            dt1.Value = CType(Date1, Date)
            dt2.Value = CType(Date2, Date)

            Dim usage As IEnumerable(Of GeoSyncGo.GoUsageLog) = From usage1 In m_Blob.QueryGoUsageLogs(argWebID)

            For Each usage1 In usage
                ' And evaluates both comparisons; since neither has side effects, the result
                ' matches AndAlso.
                If usage1.Timestamp >= dt1.Value And usage1.Timestamp <= dt2.Value Then
                    cnt += 1
                    m_Blob.DeleteGoUsageLog(usage1)
                End If
            Next

            If cnt > 0 Then
                Debug.WriteLine(cnt)
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Counts the account's usage logs inside dtFrom..dtTo and returns by reference the mean
    ''' active-device count and the mean storage. Three logs with storage 100, 200 and 300 and
    ''' devices 1, 2 and 4 return 3, with retAveStorage 200 and retAveCnt 7/3 ≈ 2.33.
    ''' </summary>
    Private Function GetUsage2(ByVal argWebID As String, ByRef retAveCnt As Single, ByRef retAveStorage As Double) As Integer

        Try
            Dim cnt As Integer
            Dim aveCnt As Single
            Dim aveStor As Double

            Dim usage As IEnumerable(Of GeoSyncGo.GoUsageLog) = From usage1 In m_Blob.QueryGoUsageLogs(argWebID) Where
                                                                    usage1.Timestamp >= Me.dtFrom.Value And _
                                                                    usage1.Timestamp <= Me.dtTo.Value

            For Each usage1 In usage
                cnt += 1
                aveStor += usage1.Storage
                aveCnt += usage1.ActiveDevices
            Next
            ' When no log is in range, both averages are -1 and the return is 0, so callers can
            ' tell "no data" from a zero average.
            If cnt = 0 Then
                retAveCnt = -1
                retAveStorage = -1
            Else
                retAveCnt = aveCnt / cnt
                retAveStorage = aveStor / cnt
            End If

            Return cnt
        Catch ex As Exception

        End Try
        ' Reached only after an exception; the ByRef outputs then keep whatever the caller passed
        ' in.
        Return 0
    End Function

    ''' <summary>
    ''' Gives the same result as GetUsage2 but filters inside the loop instead of in the query;
    ''' Button1 uses this one.
    ''' </summary>
    Private Function GetUsage(ByVal argWebID As String, ByRef retAveCnt As Single, ByRef retAveStorage As Double) As Integer

        Try
            Dim cnt As Integer
            Dim aveCnt As Single
            Dim aveStor As Double

            Dim usage As IEnumerable(Of GeoSyncGo.GoUsageLog) = From usage1 In m_Blob.QueryGoUsageLogs(argWebID)

            For Each usage1 In usage
                ' Both bounds are inclusive and compare full date-times, so when dtTo is at
                ' midnight, logs from later that day fall outside.
                If usage1.Timestamp >= dtFrom.Value And usage1.Timestamp <= dtTo.Value Then
                    cnt += 1
                    aveStor += usage1.Storage
                    aveCnt += usage1.ActiveDevices
                End If
            Next
            If cnt = 0 Then
                retAveCnt = -1
                retAveStorage = -1
            Else
                retAveCnt = aveCnt / cnt
                retAveStorage = aveStor / cnt
            End If

            Return cnt
        Catch ex As Exception

        End Try
        Return 0
    End Function

    ''' <summary>
    ''' Builds a per-account usage summary in DataGridView2 from the rows currently shown in
    ''' gridContainers.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Cursor = Cursors.WaitCursor
        Try
            Dim dsx As New DataSet
            Dim dtx As DataTable = dsx.Tables.Add
            With dtx
                .Columns.Add("webid", GetType(String))
                .Columns.Add("description", GetType(String))
                .Columns.Add("expires", GetType(Date))
                .Columns.Add("goplan", GetType(String))
                .Columns.Add("mstype", GetType(String))
                .Columns.Add("dnum", GetType(Integer))
                .Columns.Add("storage", GetType(String))
                .Columns.Add("sample", GetType(Integer))
                .Columns.Add("used", GetType(String))

                .Columns.Add("projects", GetType(Integer))
                .Columns.Add("devices", GetType(Integer))
            End With

            For Each row As DataGridViewRow In Me.gridContainers.Rows
                Dim dr As DataRow = dtx.Rows.Add
                Dim val As Double
                ' The return value is not used; the lines below read the account from
                ' m_Blob.GoUser, which this call is relied on to set.
                m_Blob.QueryGoUser(row.Cells("webid").Value, row.Cells("gouid").Value)
                With m_Blob
                    dr("webid") = .GoUser.WebID
                    dr("description") = .GoUser.Description

                    dr("expires") = .GoUser.Expires
                    dr("goplan") = .GoUser.GoPlan
                    dr("mstype") = .GoUser.IxtaVikType
                    dr("dnum") = .GoUser.Connections
                    ' Storage is divided by 1,000,000 and labelled MB, so 100000000 shows as
                    ' "100.00 MB".
                    dr("storage") = Format(.GoUser.Storage / 1000000, "0.00 MB")
                    ' This first value uses val from the previous row (0 for the first row) and is
                    ' overwritten a few lines down by the average storage from GetUsage.
                    dr("used") = Format(val / 1000000, "0.00 MB")
                    Dim lstp As List(Of GeoSyncGo.GoProjectEntity) =
                               m_Blob.QueryGoProjects(True)

                    dr("projects") = lstp.Count
                    Dim cnt As Single = 0
                    val = 0
                    ' cnt and val are reset before the call. With no logs in the dtFrom..dtTo
                    ' range, both come back as -1 and sample is 0.
                    Dim rs As Integer = GetUsage(m_Blob.GoUser.WebID, cnt, val)
                    dr("devices") = cnt
                    dr("used") = val
                    dr("sample") = rs

                    ' After the averages are taken, the account's usage logs within a fixed range
                    ' are deleted. This comes after GetUsage, so the averages still include those
                    ' logs.
                    DeleteUsageRecords(m_Blob.GoUser.WebID, "1/1/2014", "5/31/2014")
                End With

            Next

            DataGridView2.DataSource = dtx
        Catch ex As Exception

        End Try
        ' This sits outside the Try, so the cursor is restored even when a row throws.
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Turns the preset chosen in ComboBox1 into a from/to range on dtFrom and dtTo, keeping the
    ''' pickers disabled for every preset except Custom.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        Dim curMonth As Integer = Date.Now.Month
        Dim beginMonth As DateTime
        Dim endMonth As DateTime

        Dim nextMonth As Integer = curMonth + 1

        Dim lastMonth As Integer = curMonth - 1

        ' Wraps the month numbers at year ends: in January lastMonth becomes 12, and in December
        ' nextMonth becomes 1.
        If lastMonth = 0 Then lastMonth = 12
        If nextMonth > 12 Then nextMonth = 1

        Dim curDay As Integer = Date.Now.Day
        Dim curYear As Integer = Date.Now.Year

        Dim strCur As String = CType(Date.Now.Month, String) & "/" & CType(Date.Now.Day, String) & "/" & _
        CType(DateTime.Now.Year, String)

        Dim dtCur As Date = Date.Today
        Me.dtTo.Enabled = False
        Me.dtFrom.Enabled = False
        Select Case Me.ComboBox1.Text

            ' The range runs from 30 days before today up to today, both at midnight.
            Case "Last 30 Days"
                endMonth = dtCur
                beginMonth = DateAdd(DateInterval.Day, -30, dtCur)

            Case "This Month"
                beginMonth = New Date(curYear, curMonth, 1)
                endMonth = New Date(curYear, curMonth, DateTime.DaysInMonth(curYear, curMonth))

            Case "This Year to Date"
                beginMonth = CType("1/1/" & CType(curYear, String), Date)
                endMonth = dtCur

            Case "Last Year"
                beginMonth = CType("1/1/" & CType(curYear - 1, String), Date)
                endMonth = New Date(curYear - 1, 12, 31)

            ' In January, lastMonth is 12, so the range is the previous year's December, from the
            ' 1st to the 31st.
            Case "Last Month"
                If lastMonth = 12 Then
                    beginMonth = New Date(curYear - 1, lastMonth, 1)
                    endMonth = New Date(curYear - 1, lastMonth, DateTime.DaysInMonth(curYear - 1, lastMonth))
                Else
                    beginMonth = New Date(curYear, lastMonth, 1)
                    endMonth = New Date(curYear, lastMonth, DateTime.DaysInMonth(curYear, lastMonth))
                End If

            ' curMonth - 1 gives a zero-based month, so each group of three values is one quarter.
            ' May gives 4, which selects April 1 to June 30.
            Case "This Quarter"
                Select Case curMonth - 1
                    Case 0, 1, 2
                        beginMonth = CType("1/1/" & CType(curYear, String), Date)
                        endMonth = New Date(curYear, 3, 31)
                    Case 3, 4, 5
                        beginMonth = New Date(curYear, 4, 1)
                        endMonth = New Date(curYear, 6, 30)
                    Case 6, 7, 8
                        beginMonth = New Date(curYear, 7, 1)
                        endMonth = New Date(curYear, 9, 30)
                    Case 9, 10, 11
                        beginMonth = New Date(curYear, 10, 1)
                        endMonth = New Date(curYear, 12, 31)

                End Select

            ' Selects the quarter before the current one. May gives 4, which selects January 1 to
            ' March 31. January to March give 0 to 2, which select October to December of the
            ' previous year.
            Case "Last Quarter"
                Select Case curMonth - 1
                    Case 3, 4, 5
                        beginMonth = CType("1/1/" & CType(curYear, String), Date)
                        endMonth = New Date(curYear, 3, 31)
                    Case 6, 7, 8
                        beginMonth = New Date(curYear, 4, 1)
                        endMonth = New Date(curYear, 6, 30)
                    Case 9, 10, 11
                        beginMonth = New Date(curYear, 7, 1)
                        endMonth = New Date(curYear, 9, 30)
                    Case 0, 1, 2
                        beginMonth = New Date(curYear - 1, 10, 1)
                        endMonth = New Date(curYear - 1, 12, 31)
                End Select
            ' Custom enables the pickers and leaves their current values alone.
            Case "Custom"
                Me.dtTo.Enabled = True
                Me.dtFrom.Enabled = True
                Exit Sub
        End Select
        ' Any text not matched above leaves beginMonth and endMonth at their default Date values.
        With Me
            dtFrom.Value = beginMonth
            dtTo.Value = endMonth
        End With

    End Sub

    ''' <summary>
    ''' Starts the snapshot schedule. It finds the next slot among 8 AM, 2 PM and 8 PM and logs it,
    ''' then arms the timer at 20 ms so the first snapshot starts almost at once rather than waiting
    ''' for the slot.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim dt As Date = Date.Now
        Dim dtw As Date

        ' Hours 8 to 13 pick 2 PM today, 14 to 19 pick 8 PM today, 20 to 23 pick 8 AM tomorrow,
        ' and 0 to 7 pick 8 AM today. The chosen slot is therefore always later than now.
        If dt.Hour >= 8 And dt.Hour < 14 Then
            'schedule next 2pm
            dtw = CType(CType(Date.Now.Month, String) & "/" & CType(Date.Now.Day, String) & "/" & _
            CType(DateTime.Now.Year, String) & " 2:00:00 PM", Date)
        ElseIf dt.Hour >= 14 And dt.Hour < 20 Then
            'schedule for next 8pm
            dtw = CType(CType(Date.Now.Month, String) & "/" & CType(Date.Now.Day, String) & "/" & _
               CType(DateTime.Now.Year, String) & " 8:00:00 PM", Date)

        ElseIf dt.Hour >= 20 Then
            ' Adding the day before building the string carries over month and year ends, so the
            ' last day of a month rolls to the 1st of the next.
            dt = DateAdd(DateInterval.Day, 1, Date.Now)
            'schedule for tomorrow 8 am
            dtw = CType(CType(dt.Month, String) & "/" & CType(dt.Day, String) & "/" & _
            CType(dt.Year, String) & " 8:00:00 AM", Date)
        Else
            dtw = CType(CType(Date.Now.Month, String) & "/" & CType(Date.Now.Day, String) & "/" & _
                       CType(DateTime.Now.Year, String) & " 8:00:00 AM", Date)

        End If
        ' Only RunWorkerCompleted turns the countdown into a timer interval; here the first run
        ' starts at once.
        m_CountDown = DateDiff(DateInterval.Second, Date.Now, dtw)

        m_LogTimer.Interval = 20

        Me.ListBox1.Items.Insert(0, "Next: " & dtw.ToString)
        Me.Button3.Enabled = False
        ' Ticking CheckBox1 arms the stop control; unticking it later runs
        ' CheckBox1_CheckedChanged.
        Me.CheckBox1.Checked = True
        Me.CheckBox1.Enabled = True
        m_LogTimer.Enabled = True
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Unticking stops the schedule. It re-enables Button3, disables itself so only Button3 can
    ''' restart, asks the worker to cancel (checked between accounts in DoWork) and disables the
    ''' timer.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        If Not CheckBox1.Checked Then
            Me.ListBox1.Items.Insert(0, "Stopped: " & Date.Now.ToString)
            Me.Button3.Enabled = True
            Me.CheckBox1.Enabled = False
            Me.m_LogWorker.CancelAsync()
            Me.m_LogTimer.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Each tick starts a snapshot unless one is still running, so runs never overlap. The timer
    ''' stays enabled, and once a run has set the long interval, the next tick starts the next run.
    ''' </summary>
    Private Sub m_LogTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_LogTimer.Tick
        Me.Label1.Text = "Working..."
        If Not m_LogWorker.IsBusy Then
            Me.ListBox1.Items.Insert(0, "Started: " & Date.Now.ToString)
            m_LogWorker.RunWorkerAsync()
        End If
        Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Takes one usage snapshot. For each account it adds a usage log holding the account's current
    ''' ActiveConnections and UsedStorage, and raises ViewLimit to at least 500. An exception on any
    ''' account ends the whole run.
    ''' </summary>
    Private Sub m_LogWorker_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles m_LogWorker.DoWork
        Try
            ' An empty search with the active-only flag off asks for all accounts.
            Dim lst As List(Of GeoSyncGo.GoContainerEntity) = m_Blob.QueryGoUsers("", False)
            For Each ent1 In lst
                ' Cancellation is checked once per account, so the account being logged always
                ' finishes first.
                If m_LogWorker.CancellationPending Then Exit Sub
                Dim cnt As Integer = 0
                Dim storage As Double = 0
                ' This read has its own Try, so an account whose counters cannot be read is still
                ' logged, with 0 for both.
                Try
                    cnt = ent1.ActiveConnections
                    storage = ent1.UsedStorage
                Catch ex As Exception

                End Try

                ' A new GUID keys each log. The log is read back by that key so its values can be
                ' filled in and saved.
                Dim ident As String = Guid.NewGuid.ToString
                m_Blob.AddGoUsageLog(ent1.WebID, ident)
                Dim l1 As GeoSyncGo.GoUsageLog = m_Blob.QueryGoUsageLog(ent1.WebID, ident)
                l1.ActiveDevices = cnt
                l1.Storage = storage
                m_Blob.UpdateGoUsageLog(l1)

                ' A ViewLimit of 250 is saved as 500; accounts already at 500 or more are not
                ' updated.
                If ent1.ViewLimit < 500 Then
                    ent1.ViewLimit = 500
                    m_Blob.UpdateGoContainer(ent1)
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs on the UI thread after each snapshot run. It finds the next slot with the same hour
    ''' rules as Button3_Click and sets the timer to fire then.
    ''' </summary>
    Private Sub m_LogWorker_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles m_LogWorker.RunWorkerCompleted
        Me.Label1.Text = "Idle..."
        Dim dt As Date = Date.Now
        Dim dtw As Date

        If dt.Hour >= 8 And dt.Hour < 14 Then
            'schedule next 2pm
            dtw = CType(CType(Date.Now.Month, String) & "/" & CType(Date.Now.Day, String) & "/" & _
            CType(DateTime.Now.Year, String) & " 2:00:00 PM", Date)
        ElseIf dt.Hour >= 14 And dt.Hour < 20 Then
            'schedule for next 8pm
            dtw = CType(CType(Date.Now.Month, String) & "/" & CType(Date.Now.Day, String) & "/" & _
               CType(DateTime.Now.Year, String) & " 8:00:00 PM", Date)

        ElseIf dt.Hour >= 20 Then
            dt = DateAdd(DateInterval.Day, 1, Date.Now)
            'schedule for tomorrow 8 am
            dtw = CType(CType(dt.Month, String) & "/" & CType(dt.Day, String) & "/" & _
            CType(dt.Year, String) & " 8:00:00 AM", Date)
        Else
            dtw = CType(CType(Date.Now.Month, String) & "/" & CType(Date.Now.Day, String) & "/" & _
                       CType(DateTime.Now.Year, String) & " 8:00:00 AM", Date)

        End If
        ' At 3:30 PM the slot is 8 PM, so m_CountDown is 16,200 seconds and Interval becomes
        ' 16,200,000 ms.
        m_CountDown = DateDiff(DateInterval.Second, Date.Now, dtw)
        ' Disabling the timer and enabling it again starts the countdown from now with the new
        ' interval.
        Me.m_LogTimer.Enabled = False
        Me.m_LogTimer.Interval = m_CountDown * 1000
        Me.m_LogTimer.Enabled = True

        Me.ListBox1.Items.Insert(0, "Idle: " & Date.Now.ToString)
        Me.ListBox1.Items.Insert(0, "Next: " & dtw.ToString)
        Application.DoEvents()


    End Sub

    ''' <summary>
    ''' Backfills every account. It resets Created to now, repairs old or unreadable activity and
    ''' storage dates, and fills in a missing Identifier, Salt or Password. It then recomputes
    ''' SecurePassword from the password and salt and saves the account.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim lst As List(Of GeoSyncGo.GoContainerEntity) = m_Blob.QueryGoUsers("", False)
        Dim sp As New SimpleCrypto.PBKDF2
        Dim i As Integer
        Dim strPWD As String
        Dim curPWD As String

        For Each ent In lst
            i += 1
            Dim sdt As String
            Try
                ' Created is overwritten for every account, not only where it is missing.
                ent.Created = Date.UtcNow
                sdt = ent.Created.ToString
            Catch ex As Exception
                ent.Created = Date.UtcNow
            End Try

            Try
                If IsDBNull(ent.ActiveConnectionsDate) Then
                    sdt = ent.ActiveConnectionsDate.ToString
                End If
                ' A date before the cut-off is replaced with now. If reading the date throws, the
                ' connection count is also reset to 0.
                If ent.ActiveConnectionsDate < CType("1/1/2000", Date) Then
                    ent.ActiveConnectionsDate = Date.UtcNow
                End If

            Catch ex As Exception
                ent.ActiveConnections = 0
                ent.ActiveConnectionsDate = Date.UtcNow
            End Try

            Try
                If ent.UsedStorageDate < CType("1/1/2000", Date) Then
                    ent.UsedStorageDate = Date.UtcNow
                End If


            Catch ex As Exception
                ent.UsedStorage = 0
                ent.UsedStorageDate = Date.UtcNow
            End Try


            ' Nothing and an empty string are treated alike for Identifier, Salt and Password.
            If ent.Identifier Is Nothing Then
                ent.Identifier = Guid.NewGuid.ToString
            Else
                If ent.Identifier = "" Then
                    ent.Identifier = Guid.NewGuid.ToString
                End If

            End If
            If ent.Salt Is Nothing Then
                ent.Salt = sp.GenerateSalt
            Else
                If ent.Salt = "" Then
                    ent.Salt = sp.GenerateSalt
                End If
            End If

            ' An account with no password gets the placeholder, and its hash below is computed
            ' from that placeholder.
            If ent.Password Is Nothing Then
                ent.Password = "CHANGE_ME"
                strPWD = ent.Password
            Else
                If ent.Password = "" Then
                    ent.Password = "CHANGE_ME"
                    strPWD = ent.Password
                Else
                    strPWD = ent.Password
                End If
            End If


            ' The hash is recomputed even when salt and password were already set. PBKDF2 gives
            ' the same output for the same password and salt, so unchanged accounts keep their
            ' hash.
            curPWD = sp.Compute(strPWD, ent.Salt)
            ent.SecurePassword = curPWD
            ' No Try surrounds the loop, so an exception from the service stops the backfill at
            ' that account, with the earlier accounts already saved.
            m_Blob.UpdateGoContainer(ent)

        Next
    End Sub

    ''' <summary>
    ''' For every account, sets each of its projects' OwnerWebID to that project's own WebID and
    ''' saves the project.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Try
            Dim lst As List(Of GeoSyncGo.GoContainerEntity) = m_Blob.QueryGoUsers("", False)
            Dim sp As New SimpleCrypto.PBKDF2
            Dim webid As String
            Dim pwd As String


            For Each ent In lst
                ' Projects are looked up by the account's GoUID.
                Dim lstp As List(Of GeoSyncGo.GoProjectEntity) = m_Blob.QueryGoProjects(ent.GoUID)
                For Each prj In lstp
                    prj.OwnerWebID = prj.WebID
                    m_Blob.UpdateGoProject(prj)
                Next


            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Deletes the current row's account after a Yes/No prompt. It clears blobs, storage and device
    ''' links for each project and deletes the projects, then removes the account's devices, the
    ''' account storage and the account itself.
    ''' </summary>
    Private Sub DeleteAccountToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteAccountToolStripMenuItem.Click
        Try
            If Not Me.gridContainers.CurrentRow Is Nothing Then
                Me.Cursor = Cursors.WaitCursor
                ' Looks the account up by WebID, passing an empty second argument.
                Dim ent As GeoSyncGo.GoContainerEntity = m_Blob.QueryGoUserbyWebID(Me.gridContainers.CurrentRow.Cells("webid").Value, "")
                If Not ent Is Nothing Then
                    If MsgBox("do you want to delete " & ent.WebID & "-" & ent.Description, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        ' The projects come from QueryGoProjectsAll, so the cleanup loop runs over
                        ' every project it returns.
                        Dim lst As List(Of GeoSyncGo.GoProjectEntity) = m_Blob.QueryGoProjectsAll
                        Dim devs As List(Of GeoSyncGo.GoDeviceEntity) = m_Blob.QueryGoDevices2(ent.WebID)
                        For Each prj In lst

                            ' Each cleanup stage has its own Try, so a failure in one stage does
                            ' not stop the later stages or the remaining projects.
                            Try
                                m_Blob.ClearProjectBlobs(prj.GoProjectID)
                            Catch ex As Exception

                            End Try

                            Try

                                m_Blob.ClearStoragea(prj.GoProjectID)

                                m_Blob.ClearStorageb(prj.GoProjectID)
                                For Each dev In devs
                                    m_Blob.ClearGoPDevices(dev.DeviceID, prj.GoProjectID)
                                Next

                            Catch ex As Exception

                            End Try

                            Try
                                m_Blob.DeleteGoProject(prj.GoProjectID)
                            Catch ex As Exception

                            End Try

                        Next
                        ' These calls are covered only by the outer Try, so a failure here stops
                        ' the handler before DeleteGoUser.
                        m_Blob.ClearGoDevices2(ent.WebID)
                        m_Blob.ClearAccountStorageMM()
                        m_Blob.ClearAccountStorageMR()
                        m_Blob.DeleteGoUser(ent)


                    End If

                End If

            End If

        Catch ex As Exception

        End Try
        ' This sits outside the Try, so the wait cursor is always reset.
        Me.Cursor = Cursors.Default
    End Sub
End Class
