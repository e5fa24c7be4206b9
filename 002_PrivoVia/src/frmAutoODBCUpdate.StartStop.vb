' Handles each row of TableLayoutPanel1 as one automatic process: the Start/Stop button starts or
' stops the clsAutoProcess kept in its parent's Tag, and the row and its ListView1 entry show the
' result. Columns used: 0 name, 1 project, 2 form combo, 3 "first|second" Tag, 4 status, 5–7
' optional checkboxes. The button's own Tag holds the state, "running" or Nothing.
' ProjectSelectedIndex fills a row's form combo and records that list in m_FormsByCombo, and
' FormSelectedIndex maps the chosen index back to a form. A project must therefore be picked
' before its form, and both before starting. SetODBC builds an ODBC connection string from a
' dialog and lets the user pick a table or view.
Imports PrivoVia.modGeoSyncGo
Imports PrivoVia.GeoSyncGo
Imports System.Data.SqlClient
Imports System.Data
Imports System.Data.OleDb
Imports GsGoDashboard.clsTableDelta
Imports System.Web
Imports System.Security.Cryptography

Partial Public Class frmAutoODBCUpdate
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Toggles one row between running and stopped, depending on whether the clicked button's Tag
    ''' is "running", and shows the busy indicator while it works.
    ''' </summary>
    Private Sub StartStopProcess(ByVal sender As Object, ByVal e As System.EventArgs)
        ' DoEvents lets the busy indicator paint before the slower start or stop work blocks the
        ' UI thread.
        ShowWorkingGo(True, "Start - Stop Process...") : Application.DoEvents()
        Dim btn As Button = sender
        Dim ctl As Control
        Dim chk As CheckBox
        Dim bOK As Boolean = False
        Dim lvi As ListViewItem
        ' The clsAutoProcess for this row lives in the Tag of the button's parent, and the row
        ' number is read from that same parent.
        Dim oodbc As clsAutoProcess = sender.parent.tag
        Dim guid As String
        Dim proj As GoProjectEntity
        Dim form As GoPFormEntity
        Dim msg As String
        Dim table() As String
        Dim row As Integer = TableLayoutPanel1.GetRow(sender.parent)
        ListView1.SelectedItems.Clear()

        ' Tabs are offset by one from rows, so row 0 shows tab 1; the tab's first control must be
        ' the TextBox that receives StartProcess/StopProcess messages.
        TabControl1.SelectedIndex = row + 1
        Dim tb As TextBox = TabControl1.SelectedTab.Controls(0)
        ' The button stays disabled until the end of the method, so the DoEvents above cannot
        ' deliver a second click into a half-finished toggle.
        btn.Enabled = False

        If sender.tag = "running" Then
            sender.tag = Nothing
            btn.FlatStyle = FlatStyle.System

            'DateTimePicker1
            ctl = TableLayoutPanel1.GetControlFromPosition(1, row) : ctl.Enabled = True
            'ComboBoxForm
            ctl = TableLayoutPanel1.GetControlFromPosition(2, row) : ctl.Enabled = True
            'ComboBoxTable
            ctl = TableLayoutPanel1.GetControlFromPosition(3, row) : ctl.Enabled = True
            'Status
            ctl = TableLayoutPanel1.GetControlFromPosition(4, row) : ctl.Enabled = True : ctl.Text = "Stopped"
            '1.8.3.1
            '2.0.0.3
            'CheckBoxRunFirst
            Try
                ' Columns 5–7 may be empty cells; GetControlFromPosition then returns Nothing and
                ' setting Enabled throws, which is swallowed so the remaining steps still run.
                ctl = TableLayoutPanel1.GetControlFromPosition(5, row) : ctl.Enabled = True
            Catch ex As Exception

            End Try
            'CheckBoxXYGPS
            Try
                ctl = TableLayoutPanel1.GetControlFromPosition(6, row) : ctl.Enabled = True
            Catch ex As Exception

            End Try
            'CheckBoxUseLinkID
            Try
                ctl = TableLayoutPanel1.GetControlFromPosition(7, row) : ctl.Enabled = True 'CheckBoxUseLinkID
            Catch ex As Exception

            End Try

            ' The row is unlocked before StopProcess runs, and the text StopProcess returns
            ' replaces the tab's text.
            msg = oodbc.StopProcess()
            tb.Text = msg

            ctl = TableLayoutPanel1.GetControlFromPosition(0, row)
            ' ListView1 items are looked up by key, the column 0 text with trailing asterisks
            ' removed, e.g. "Orders**" becomes "Orders"; a missing key gives Nothing and the list
            ' update is skipped.
            lvi = ListView1.Items(ctl.Text.TrimEnd("*"))
            If Not lvi Is Nothing Then
                ' Image 2 pairs with "Stopped" and image 1 with "Running" throughout this file.
                lvi.ImageIndex = 2
                lvi.SubItems(2).Text = "Stopped"
            End If
        Else
            ' The list item's Tag is read before starting; its text after the last "." names the
            ' workflow table checked for local-time reporting.
            Dim lvitag As String = ""
            ctl = TableLayoutPanel1.GetControlFromPosition(0, row)
            lvi = ListView1.Items(ctl.Text.TrimEnd("*"))
            If Not lvi Is Nothing Then lvitag = lvi.Tag

            ' The running state is set before the inputs are checked; the Else branch below undoes
            ' it when they are incomplete.
            sender.tag = "running"
            btn.FlatStyle = FlatStyle.Flat : btn.BackColor = Color.LightGreen

            ctl = TableLayoutPanel1.GetControlFromPosition(1, row) : ctl.Enabled = False 'DateTimePicker1
            ' Column 1's Tag holds the project entity that ProjectSelectedIndex stores on its
            ' combo; it is Nothing until a project is chosen.
            proj = ctl.Tag

            ctl = TableLayoutPanel1.GetControlFromPosition(2, row) : ctl.Enabled = False 'ComboBoxForm
            ' The form combo's Tag is set by FormSelectedIndex and cleared by
            ' ProjectSelectedIndex, so a project change without a new form pick blocks the start.
            form = ctl.Tag

            ctl = TableLayoutPanel1.GetControlFromPosition(3, row) : ctl.Enabled = False

            '1.8.3.1
            '2.0.0.3
            'CheckBoxRunFirst
            Try
                ctl = TableLayoutPanel1.GetControlFromPosition(5, row) : ctl.Enabled = False
            Catch ex As Exception

            End Try
            'CheckBoxXYGPS
            Try
                ctl = TableLayoutPanel1.GetControlFromPosition(6, row) : ctl.Enabled = False
            Catch ex As Exception

            End Try
            'CheckBoxUseLinkID
            Try
                ctl = TableLayoutPanel1.GetControlFromPosition(7, row) : ctl.Enabled = False 'CheckBoxUseLinkID
            Catch ex As Exception

            End Try

            ' Starting requires all three: a Tag on column 3, a project and a form. StartProcess
            ' reads both halves of the split, so that Tag must contain a "|".
            ctl = TableLayoutPanel1.GetControlFromPosition(3, row)
            If Not ctl.Tag Is Nothing Then
                table = ctl.Tag.ToString().Split("|")

                If Not proj Is Nothing Then
                    If Not form Is Nothing Then bOK = True
                End If
            End If

            If bOK = True Then '1.7.9.3 '1.9.8.3 '3.1.4.21
                ' Reset on every start so a value left from an earlier run of this process object
                ' does not carry over; any query failure below leaves it False.
                oodbc.UseLocalTime = False
                Try
                    ' Takes the last dotted segment: "dbo.Orders" gives "Orders" and
                    ' "db.dbo.Orders" gives "Orders". A Tag with no dot skips the lookup.
                    Dim table_info() As String = lvitag.Split(".")
                    If table_info.Length > 1 Then
                        ' The first half of column 3's Tag serves as the ODBC connection, and
                        ' single quotes are doubled for the SQL literal, e.g. O'Neil becomes
                        ' O''Neil.
                        Dim dsLT As DataSet = modGeoSyncGo.modGetOdbcDataSet(table(0), "select * from gsworkflows where wftable = '" & table_info(table_info.Length - 1).Replace("'", "''") & "'", "gsworkflows", "")

                        If Not dsLT Is Nothing Then
                            If dsLT.Tables(0).Rows.Count > 0 Then
                                ' Only the first matching workflow row counts; any nonzero
                                ' reportlocaltime turns local time on.
                                If dsLT.Tables(0).Rows(0).Item("reportlocaltime") <> 0 Then 'int
                                    oodbc.UseLocalTime = True
                                End If
                            End If
                            dsLT.Dispose()
                        End If
                        dsLT = Nothing
                    End If
                Catch ex As Exception

                End Try

                ctl = TableLayoutPanel1.GetControlFromPosition(6, row) : chk = ctl
                ' The flag is True only when column 6 holds a CheckBox that is checked; an empty
                ' cell gives Nothing and therefore False.
                oodbc.XYGPS = Not chk Is Nothing AndAlso chk.Checked

                ctl = TableLayoutPanel1.GetControlFromPosition(7, row) : chk = ctl 'CheckBoxUseLinkID
                oodbc.UseLinkID = Not chk Is Nothing AndAlso chk.Checked

                ' The settings above must be assigned before StartProcess, which receives project
                ' ID, form ID and name, and both halves of column 3's Tag.
                msg = oodbc.StartProcess(proj.GoProjectID, form.FormID, form.FormName, table(0), table(1))

                tb.Text = msg

                ctl = TableLayoutPanel1.GetControlFromPosition(4, row) : ctl.Enabled = False : ctl.Text = "Started"

                ctl = TableLayoutPanel1.GetControlFromPosition(0, row)
                lvi = ListView1.Items(ctl.Text.TrimEnd("*"))
                If Not lvi Is Nothing Then
                    lvi.ImageIndex = 1
                    lvi.SubItems(2).Text = "Running"
                End If
            Else
                ' Incomplete inputs undo every change made above: the button state, the disabled
                ' controls and the list status. Here the optional columns 5–7 use null checks
                ' instead of Try blocks.
                tb.Text = "Cannot start process..."
                sender.tag = Nothing
                btn.FlatStyle = FlatStyle.System

                ctl = TableLayoutPanel1.GetControlFromPosition(1, row) : ctl.Enabled = True
                ctl = TableLayoutPanel1.GetControlFromPosition(2, row) : ctl.Enabled = True
                ctl = TableLayoutPanel1.GetControlFromPosition(3, row) : ctl.Enabled = True
                ctl = TableLayoutPanel1.GetControlFromPosition(4, row) : ctl.Enabled = True : ctl.Text = "Stopped"
                ctl = TableLayoutPanel1.GetControlFromPosition(5, row) : If Not ctl Is Nothing Then ctl.Enabled = True
                ctl = TableLayoutPanel1.GetControlFromPosition(6, row) : If Not ctl Is Nothing Then ctl.Enabled = True
                ctl = TableLayoutPanel1.GetControlFromPosition(7, row) : If Not ctl Is Nothing Then ctl.Enabled = True

                ctl = TableLayoutPanel1.GetControlFromPosition(0, row)
                lvi = ListView1.Items(ctl.Text.TrimEnd("*"))
                If Not lvi Is Nothing Then
                    lvi.ImageIndex = 2
                    lvi.SubItems(2).Text = "Stopped"
                End If
            End If
        End If

        ' Runs on every path, so the button and busy indicator are always restored unless an
        ' exception escapes earlier.
        btn.Enabled = True
        ShowWorkingGo(False, "")

    End Sub

    ''' <summary>
    ''' Same toggle as StartStopProcess, but without the busy indicator and with a different rule
    ''' for picking the workflow table name.
    ''' </summary>
    Private Sub StartStopProcess2(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim btn As Button = sender
        Dim ctl As Control
        Dim chk As CheckBox
        Dim bOK As Boolean = False
        Dim lvi As ListViewItem
        Dim oodbc As clsAutoProcess = sender.parent.tag
        Dim guid As String
        Dim proj As GoProjectEntity
        Dim form As GoPFormEntity
        Dim msg As String
        Dim table() As String
        Dim row As Integer = TableLayoutPanel1.GetRow(sender.parent)
        ListView1.SelectedItems.Clear()

        TabControl1.SelectedIndex = row + 1
        Dim tb As TextBox = TabControl1.SelectedTab.Controls(0)
        btn.Enabled = False

        If sender.tag = "running" Then
            sender.tag = Nothing
            btn.FlatStyle = FlatStyle.System

            'DateTimePicker1
            ctl = TableLayoutPanel1.GetControlFromPosition(1, row) : ctl.Enabled = True
            'ComboBoxForm
            ctl = TableLayoutPanel1.GetControlFromPosition(2, row) : ctl.Enabled = True
            'ComboBoxTable
            ctl = TableLayoutPanel1.GetControlFromPosition(3, row) : ctl.Enabled = True
            'Status
            ctl = TableLayoutPanel1.GetControlFromPosition(4, row) : ctl.Enabled = True : ctl.Text = "Stopped"
            '1.8.3.1
            '2.0.0.3
            'CheckBoxRunFirst
            Try
                ctl = TableLayoutPanel1.GetControlFromPosition(5, row) : ctl.Enabled = True
            Catch ex As Exception

            End Try
            'CheckBoxXYGPS
            Try
                ctl = TableLayoutPanel1.GetControlFromPosition(6, row) : ctl.Enabled = True
            Catch ex As Exception

            End Try
            'CheckBoxUseLinkID
            Try
                ctl = TableLayoutPanel1.GetControlFromPosition(7, row) : ctl.Enabled = True 'CheckBoxUseLinkID
            Catch ex As Exception

            End Try

            msg = oodbc.StopProcess()
            tb.Text = msg

            ctl = TableLayoutPanel1.GetControlFromPosition(0, row)
            lvi = ListView1.Items(ctl.Text.TrimEnd("*"))
            If Not lvi Is Nothing Then
                lvi.ImageIndex = 2
                lvi.SubItems(2).Text = "Stopped"
            End If
        Else
            Dim lvitag As String = ""
            ctl = TableLayoutPanel1.GetControlFromPosition(0, row)
            lvi = ListView1.Items(ctl.Text.TrimEnd("*"))
            If Not lvi Is Nothing Then lvitag = lvi.Tag

            sender.tag = "running"
            btn.FlatStyle = FlatStyle.Flat : btn.BackColor = Color.LightGreen

            ctl = TableLayoutPanel1.GetControlFromPosition(1, row) : ctl.Enabled = False 'DateTimePicker1
            proj = ctl.Tag

            ctl = TableLayoutPanel1.GetControlFromPosition(2, row) : ctl.Enabled = False 'ComboBoxForm
            form = ctl.Tag

            ctl = TableLayoutPanel1.GetControlFromPosition(3, row) : ctl.Enabled = False

            '1.8.3.1
            '2.0.0.3
            'CheckBoxRunFirst
            Try
                ctl = TableLayoutPanel1.GetControlFromPosition(5, row) : ctl.Enabled = False
            Catch ex As Exception

            End Try
            'CheckBoxXYGPS
            Try
                ctl = TableLayoutPanel1.GetControlFromPosition(6, row) : ctl.Enabled = False
            Catch ex As Exception

            End Try
            'CheckBoxUseLinkID
            Try
                ctl = TableLayoutPanel1.GetControlFromPosition(7, row) : ctl.Enabled = False 'CheckBoxUseLinkID
            Catch ex As Exception

            End Try

            ctl = TableLayoutPanel1.GetControlFromPosition(3, row)
            If Not ctl.Tag Is Nothing Then
                table = ctl.Tag.ToString().Split("|")

                If Not proj Is Nothing Then
                    If Not form Is Nothing Then bOK = True
                End If
            End If

            If bOK = True Then '1.7.9.3 '1.9.8.3
                oodbc.UseLocalTime = False
                Try
                    Dim table_info() As String = lvitag.Split(".")
                    If table_info.Length > 1 Then
                        ' Uses the second dotted segment rather than the last: "db.dbo.Orders"
                        ' gives "dbo" here, whereas StartStopProcess would query "Orders"; both
                        ' give "Orders" for "dbo.Orders".
                        Dim dsLT As DataSet = modGeoSyncGo.modGetOdbcDataSet(table(0), "select * from gsworkflows where wftable = '" & table_info(1).Replace("'", "''") & "'", "gsworkflows", "")

                        If Not dsLT Is Nothing Then
                            If dsLT.Tables(0).Rows.Count > 0 Then
                                If dsLT.Tables(0).Rows(0).Item("reportlocaltime") <> 0 Then 'int
                                    oodbc.UseLocalTime = True
                                End If
                            End If
                            dsLT.Dispose()
                        End If
                        dsLT = Nothing
                    End If
                Catch ex As Exception

                End Try

                ctl = TableLayoutPanel1.GetControlFromPosition(6, row) : chk = ctl
                oodbc.XYGPS = Not chk Is Nothing AndAlso chk.Checked

                ctl = TableLayoutPanel1.GetControlFromPosition(7, row) : chk = ctl 'CheckBoxUseLinkID
                oodbc.UseLinkID = Not chk Is Nothing AndAlso chk.Checked

                msg = oodbc.StartProcess(proj.GoProjectID, form.FormID, form.FormName, table(0), table(1))

                tb.Text = msg

                ctl = TableLayoutPanel1.GetControlFromPosition(4, row) : ctl.Enabled = False : ctl.Text = "Started"

                ctl = TableLayoutPanel1.GetControlFromPosition(0, row)
                lvi = ListView1.Items(ctl.Text.TrimEnd("*"))
                If Not lvi Is Nothing Then
                    lvi.ImageIndex = 1
                    lvi.SubItems(2).Text = "Running"
                End If
            Else
                tb.Text = "Cannot start process..."
                sender.tag = Nothing
                btn.FlatStyle = FlatStyle.System

                ctl = TableLayoutPanel1.GetControlFromPosition(1, row) : ctl.Enabled = True
                ctl = TableLayoutPanel1.GetControlFromPosition(2, row) : ctl.Enabled = True
                ctl = TableLayoutPanel1.GetControlFromPosition(3, row) : ctl.Enabled = True
                ctl = TableLayoutPanel1.GetControlFromPosition(4, row) : ctl.Enabled = True : ctl.Text = "Stopped"
                ctl = TableLayoutPanel1.GetControlFromPosition(5, row) : If Not ctl Is Nothing Then ctl.Enabled = True
                ctl = TableLayoutPanel1.GetControlFromPosition(6, row) : If Not ctl Is Nothing Then ctl.Enabled = True
                ctl = TableLayoutPanel1.GetControlFromPosition(7, row) : If Not ctl Is Nothing Then ctl.Enabled = True

                ctl = TableLayoutPanel1.GetControlFromPosition(0, row)
                lvi = ListView1.Items(ctl.Text.TrimEnd("*"))
                If Not lvi Is Nothing Then
                    lvi.ImageIndex = 2
                    lvi.SubItems(2).Text = "Stopped"
                End If
            End If
        End If

        ' No busy indicator was shown, so only the button needs re-enabling.
        btn.Enabled = True

    End Sub

    ''' <summary>
    ''' Adds one more process row to the table layout.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        AddTableRow()

    End Sub

    ''' <summary>
    ''' Shows frmODBC to build a DSN connection string, lists that source's views and/or tables in
    ''' frmPickTable, and stores the chosen name on the sender's parent. Any exception, including
    ''' one from the schema queries, is swallowed without a message.
    ''' </summary>
    Private Sub SetODBC(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim conn As modGeoSyncGo.ODBCConnection
        Try
            Dim f2 As New frmODBC
            Dim CS As String = ""
            Dim dtViews As DataTable = Nothing
            Dim dtTables As DataTable = Nothing
            Dim Title As String = ""
            Dim ODBCName As String = ""
            Dim DSN As String = ""

            f2.ComboBox2.Items.Clear()
            ' "User" is always the first entry and is selected by default, followed by each name
            ' in g_ODBCList.
            f2.ComboBox2.Items.Add("User")
            For Each conn In g_ODBCList
                f2.ComboBox2.Items.Add(conn.Name)
            Next
            f2.ComboBox2.SelectedIndex = 0

            f2.ShowDialog()

            If Not f2.Cancel Then
                With f2
                    conn.Name = .ComboBox2.Text

                    conn.DSN = .txtDSN.Text
                    conn.UID = .TextBox1.Text
                    conn.PWD = .TextBox2.Text

                    ' For DSN "Sales" and UID "reader" this yields "DSN=Sales;UID=reader;PWD="
                    ' followed by the password and ";".
                    conn.CS = "DSN=" & conn.DSN & ";UID=" & conn.UID & ";PWD=" & conn.PWD & ";"
                    CS = conn.CS
                    ' "Views" loads only views and "Tables" only tables; any other choice loads
                    ' both. The final modGetOdbcCNSchema argument chooses views when True.
                    Select Case .ComboBox1.Text
                        Case "Views"
                            dtViews = modGetOdbcCNSchema(CS, "", True)
                        Case "Tables"
                            dtTables = modGetOdbcCNSchema(CS, "", False)
                        Case Else
                            dtViews = modGetOdbcCNSchema(CS, "", True)
                            dtTables = modGetOdbcCNSchema(CS, "", False)
                    End Select

                    Dim f As New frmPickTable
                    If Not dtViews Is Nothing Then
                        For Each Row As DataRow In dtViews.Rows
                            ' Views in the sys or information_schema schemas are dropped, compared
                            ' case-insensitively; tables are listed without this filter.
                            If Row("table_schem").ToString.ToLower <> "sys" Then
                                If Row("table_schem").ToString.ToLower <> "information_schema" Then
                                    f.ListBox1.Items.Add(Row("table_name"))
                                End If
                            End If
                        Next
                    End If

                    If Not dtTables Is Nothing Then
                        For Each Row As DataRow In dtTables.Rows
                            f.ListBox1.Items.Add(Row("table_name"))
                        Next
                    End If
                    f.ShowDialog()

                    If Not f.Cancel Then
                        Dim s As String = f.ListBox1.SelectedItem
                        ' In Visual Basic a Nothing string compares equal to "", so closing the
                        ' picker with no selection leaves the parent unchanged.
                        If s <> "" Then
                            ' The visible Text shows the connection name with the table, while the
                            ' Tag keeps the full connection string, including the password, with
                            ' the table.
                            sender.parent.text = conn.Name & "|" & s
                            sender.parent.tag = conn.CS & "|" & s
                        End If
                    End If
                    f.Dispose()
                    f = Nothing

                End With
            End If
            ' Reached only when no exception occurs; after an exception the dialog is left
            ' undisposed.
            f2.Dispose()

        Catch ex As Exception

        End Try

    End Sub

    ' Form lists loaded by ProjectSelectedIndex, keyed by the form combo they fill.
    Private m_FormsByCombo As New Dictionary(Of Control, List(Of GoPFormEntity))

    ''' <summary>
    ''' The form is taken by position from the list that ProjectSelectedIndex loaded for this
    ''' combo, or from m_Forms when no list was loaded for it.
    ''' </summary>
    Private Sub FormSelectedIndex(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim cb As ComboBox = sender
        Dim row As Integer = TableLayoutPanel1.GetRow(sender)
        Dim rowForms As List(Of GoPFormEntity) = Nothing
        ' Combos never loaded by ProjectSelectedIndex fall back to m_Forms, the list from the most
        ' recent project selection in any row.
        If Not m_FormsByCombo.TryGetValue(cb, rowForms) Then rowForms = m_Forms
        ' Indexes line up because ProjectSelectedIndex adds form names to the combo in the same
        ' order as the list.
        Dim form As GoPFormEntity = rowForms(cb.SelectedIndex)
        cb.Tag = form

    End Sub

    ''' <summary>
    ''' Loads the chosen project's forms, stores the project on this combo, and refills the form
    ''' combo in column 2 of the same row.
    ''' </summary>
    Private Sub ProjectSelectedIndex(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim cb As ComboBox = sender
        Dim row As Integer = TableLayoutPanel1.GetRow(sender)
        Dim proj As GoProjectEntity = m_Projects(cb.SelectedIndex)
        ' Each project change queries g_Blob again for that project's forms.
        Dim forms As List(Of GoPFormEntity) = g_Blob.QueryGoPForms(proj.GoProjectID)

        ' m_Forms is shared by all rows and reflects only the last project chosen, which is why
        ' the per-combo list is also kept.
        m_Forms = forms
        cb.Tag = proj

        cb = TableLayoutPanel1.GetControlFromPosition(2, row)
        m_FormsByCombo(cb) = forms
        cb.Items.Clear()
        ' Clearing the form Tag stops a form from the previous project from being started with the
        ' new one; StartStopProcess refuses to start until a form is picked again.
        cb.Tag = Nothing

        For Each form As GoPFormEntity In m_Forms
            cb.Items.Add(form.FormName)
        Next

    End Sub

End Class
