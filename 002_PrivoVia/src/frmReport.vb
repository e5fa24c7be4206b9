Imports System.IO

''' <summary>
''' Lays out a cloud form's fields as a report: one tab for the header fields and one per group of
''' the form definition (a "formdef" table of field, prompt, type, list and key rows). The report is
''' that same table with a "value" column, kept in m_ReportDS while it is edited and saved as a
''' .goreport.xml in the project's insp folder (the unsent reports), then sent when connected.
''' Other windows use it three ways: as a dialog for a new report (GetForms, SetReportHeader), to
''' view or edit an existing report (OpenExistingReport, often with Panel1 borrowed into their own
''' window), and as a layout preview for the form builder, which borrows panLayout, sets IsPreview,
''' adds the group tabs itself and fills TableLayoutPanel1 through AddtoForm when a tab is chosen.
''' </summary>
Public Class frmReport

    ''' <summary>
    ''' Raised in preview mode when a tab is chosen: the tab's index and its Tag, the row of the
    ''' form definition where that tab's group starts.
    ''' </summary>
    Public Event ReportTabIndexChanged(ByVal argIndex As Integer, ByVal argRow As Integer)
    Public Event BackButtonClicked()
    ''' <summary>
    ''' Raised after a save with the report as saved (table 0: field, prompt, type, ..., value).
    ''' </summary>
    Public Event ReportSaved(ByVal argDS As DataSet)

    ''' <summary>
    ''' The fixed rows every report carries after the user's fields (see frmManageForms butUpdate).
    ''' </summary>
    Private Shared ReadOnly m_HeaderFields() As String = {"reportid", "formid", "linkid", "linkinfo", "gpsinfo", "latitude", "longitude", "deviceid", "lastupdated", "projectid"}

    Private m_IsPreview As Boolean = False
    Private m_ViewForm As Boolean = False
    Private m_Loading As Boolean = False
    Private m_Form As GeoSyncGo.GoPFormEntity = Nothing
    Private m_Header As GeoSyncGo.GoReportHeaderEntity = Nothing
    Private m_ReportDS As DataSet = Nothing
    ''' <summary>
    ''' Where Save writes the report; "" is the insp folder under the report's id.
    ''' </summary>
    Private m_SavePath As String = ""

    ''' <summary>
    ''' One entry of a list field. Options are "A,B" or value;display pairs such as
    ''' "na;na,yes;yes,no;no"; the display shows and the value is stored.
    ''' </summary>
    Private Class ListItem
        Friend Value As String
        Friend Display As String
        Public Overrides Function ToString() As String
            Return Display
        End Function
    End Class

#Region "Properties"

    ''' <summary>
    ''' True while the form builder previews a definition: choosing a tab then raises
    ''' ReportTabIndexChanged and the builder lays the fields out itself.
    ''' </summary>
    Friend Property IsPreview() As Boolean
        Get
            Return m_IsPreview
        End Get
        Set(ByVal value As Boolean)
            m_IsPreview = value
        End Set
    End Property

    ''' <summary>
    ''' True when one report is shown inside another window: the form list, New and Clear go and
    ''' Back comes, which hands control back to that window.
    ''' </summary>
    Friend Property ViewForm() As Boolean
        Get
            Return m_ViewForm
        End Get
        Set(ByVal value As Boolean)
            m_ViewForm = value
            Panel2.Visible = Not value
            butNewReport.Visible = Not value
            butClear.Visible = Not value
            butBack.Visible = value
        End Set
    End Property

#End Region

#Region "Forms and reports"

    ''' <summary>
    ''' Lists the project's forms. When connected they are first written from the cloud to the
    ''' local forms folder, so the list also works offline from the last download.
    ''' </summary>
    Friend Sub GetForms()
        Try
            lsvForms.Items.Clear()
            Dim mGoXMLHandler As New GoXMLHandler
            If g_Blob.IsConnected Then
                mGoXMLHandler.WriteFormstoXML(g_GoProject.GoProjectID, "")
            End If
            For Each argFM As GoXMLHandler.objForm In mGoXMLHandler.GetListofForms("")
                Dim item As ListViewItem = lsvForms.Items.Add(argFM.Name)
                item.SubItems.Add(argFM.GoForm.FormDescription)
                item.Name = argFM.ID
                item.Tag = argFM.GoForm
            Next
        Catch ex As Exception
            Debug.WriteLine(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Position, link and GPS of the feature a new report belongs to.
    ''' </summary>
    Friend Sub SetReportHeader(ByVal argHeader As GeoSyncGo.GoReportHeaderEntity)
        m_Header = argHeader
    End Sub

    ''' <summary>
    ''' Turns a form definition into an empty report: its first table gets a "value" column and any
    ''' of the fixed header rows it lacks. A "default" column, where the definition has one, gives
    ''' the starting values.
    ''' </summary>
    Friend Function BuildReport(ByVal argDefinition As String) As DataSet
        Dim ds As New DataSet
        If argDefinition <> "" Then
            ds.ReadXml(New StringReader(argDefinition))
        End If
        If ds.Tables.Count = 0 Then
            Dim dt As DataTable = ds.Tables.Add("formdef")
            For Each sCol As String In {"field", "prompt", "type", "list", "key"}
                dt.Columns.Add(sCol, GetType(String))
            Next
        End If
        CompleteReport(ds)
        With ds.Tables(0)
            For Each row As DataRow In .Rows
                row("value") = ""
                If DataTableColumnExists(ds.Tables(0), "default") Then
                    If Not IsDBNull(row("default")) Then row("value") = row("default").ToString
                End If
            Next
        End With
        ds.AcceptChanges()
        Return ds
    End Function

    ''' <summary>
    ''' Adds the "value" column and the missing header rows, so every report has the rows the
    ''' senders and readers look up (reportid, formid, linkid, lastupdated, ...).
    ''' </summary>
    Private Sub CompleteReport(ByVal argDS As DataSet)
        Dim dt As DataTable = argDS.Tables(0)
        ' Columns 0 and 2 are the field name and its type; a definition with fewer columns gets
        ' them added.
        Do While dt.Columns.Count < 3
            dt.Columns.Add("col" & dt.Columns.Count.ToString, GetType(String))
        Loop
        If Not DataTableColumnExists(dt, "value") Then
            dt.Columns.Add("value", GetType(String))
        End If
        For Each sName As String In m_HeaderFields
            If FindRow(argDS, sName) Is Nothing Then
                Dim row As DataRow = dt.NewRow
                row(0) = sName
                row(1) = sName
                row(2) = "header"
                If DataTableColumnExists(dt, "key") Then row("key") = sName
                row("value") = ""
                dt.Rows.Add(row)
            End If
        Next
    End Sub

    ''' <summary>
    ''' The row of a field, matched on its name ignoring case, or Nothing.
    ''' </summary>
    Private Function FindRow(ByVal argDS As DataSet, ByVal argName As String) As DataRow
        For Each row As DataRow In argDS.Tables(0).Rows
            If row(0).ToString.ToLower = argName.ToLower Then Return row
        Next
        Return Nothing
    End Function

    Private Sub SetValue(ByVal argName As String, ByVal argValue As String)
        Dim row As DataRow = FindRow(m_ReportDS, argName)
        If Not row Is Nothing Then row("value") = argValue
    End Sub

    Private Function GetValue(ByVal argName As String) As String
        Dim row As DataRow = FindRow(m_ReportDS, argName)
        If row Is Nothing Then Return ""
        If IsDBNull(row("value")) Then Return ""
        Return row("value").ToString
    End Function

    ''' <summary>
    ''' Starts a new report of a form: a new report id, the form and project, this device, and the
    ''' link, position and GPS of the header set by the caller.
    ''' </summary>
    Friend Sub NewReport(ByVal argForm As GeoSyncGo.GoPFormEntity)
        Try
            Dim ds As DataSet = BuildReport(argForm.FormDefinition)
            m_ReportDS = ds
            m_Form = argForm
            m_SavePath = ""
            SetValue("reportid", Guid.NewGuid.ToString)
            SetValue("formid", argForm.FormID)
            SetValue("deviceid", g_DeviceID)
            If Not g_GoProject Is Nothing Then SetValue("projectid", g_GoProject.GoProjectID)
            If Not m_Header Is Nothing Then
                SetValue("linkid", m_Header.LinkID)
                SetValue("linkinfo", m_Header.LinkInfo)
                SetValue("gpsinfo", m_Header.GPSInfo)
                SetValue("latitude", m_Header.Latitude)
                SetValue("longitude", m_Header.Longitude)
            End If
            ds.AcceptChanges()
            ShowReport(argForm.FormName)
        Catch ex As Exception
            ShowMessageGo(False, "Unable to open the form: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Opens a saved report file (a report DataSet, with or without schema) for viewing or editing.
    ''' argForm names the form, and may be Nothing; argSavePath is where Save writes it, "" for the
    ''' insp folder.
    ''' </summary>
    Friend Sub OpenExistingReport(ByVal argForm As GeoSyncGo.GoPFormEntity, ByVal argReportFile As String, ByVal argSavePath As String)
        Try
            Dim ds As New DataSet
            ds.ReadXml(argReportFile)
            If ds.Tables.Count = 0 Then Exit Sub
            CompleteReport(ds)
            ds.AcceptChanges()
            m_ReportDS = ds
            m_Form = argForm
            m_SavePath = argSavePath
            If Not argForm Is Nothing Then
                ShowReport(argForm.FormName)
            Else
                ShowReport(GetValue("formid"))
            End If
        Catch ex As Exception
            ShowMessageGo(False, "Unable to open the report: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Empties the layout and leaves one "Header" tab holding TableLayoutPanel1, as the form
    ''' builder's preview expects before it adds the group tabs.
    ''' </summary>
    Friend Sub ClearForm()
        m_ReportDS = Nothing
        m_Form = Nothing
        lblReport.Text = ""
        ResetTabs()
    End Sub

    Private Sub ResetTabs()
        m_Loading = True
        Try
            ClearLayout()
            TabControl2.TabPages.Clear()
            Dim tp As New TabPage("Header")
            tp.Name = "header"
            tp.AutoScroll = True
            TabControl2.TabPages.Add(tp)
            TableLayoutPanel1.Parent = tp
        Finally
            m_Loading = False
        End Try
    End Sub

    Private Sub ClearLayout()
        With TableLayoutPanel1
            .SuspendLayout()
            Do While .Controls.Count > 0
                .Controls(0).Dispose()
            Loop
            .RowCount = 0
            .RowStyles.Clear()
            .ResumeLayout()
        End With
    End Sub

    ''' <summary>
    ''' Builds the tabs of m_ReportDS: "Header" (Tag the first header row) and one tab per group row,
    ''' keyed by the field and titled by the prompt, with Tag its row. Fields before the first group
    ''' get a tab of their own. The first group is shown.
    ''' </summary>
    Private Sub ShowReport(ByVal argTitle As String)
        Dim firstTab As Integer = 0
        ResetTabs()
        lblReport.Text = argTitle
        m_Loading = True
        Try
            Dim rows As DataRowCollection = m_ReportDS.Tables(0).Rows
            For i As Integer = 0 To rows.Count - 1
                Dim sType As String = rows(i)(2).ToString.ToLower
                If sType = "group" Then
                    Dim sText As String = rows(i)(1).ToString
                    If sText = "" Then sText = rows(i)(0).ToString
                    TabControl2.TabPages.Add(rows(i)(0).ToString, sText)
                    TabControl2.TabPages(TabControl2.TabPages.Count - 1).Tag = i
                    TabControl2.TabPages(TabControl2.TabPages.Count - 1).AutoScroll = True
                ElseIf sType = "header" Then
                    If TabControl2.TabPages("header").Tag Is Nothing Then TabControl2.TabPages("header").Tag = i
                ElseIf TabControl2.TabPages.Count = 1 Then
                    TabControl2.TabPages.Add("fields", "Report")
                    TabControl2.TabPages(1).Tag = i
                    TabControl2.TabPages(1).AutoScroll = True
                End If
            Next
            If TabControl2.TabPages.Count > 1 Then firstTab = 1
            TabControl2.SelectedIndex = firstTab
        Finally
            m_Loading = False
        End Try
        LayoutTab()
    End Sub

    Private Sub TabControl2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl2.SelectedIndexChanged
        If m_Loading Then Exit Sub
        Try
            If m_IsPreview Then
                Dim iRow As Integer = 0
                If Not TabControl2.SelectedTab Is Nothing Then
                    If Not TabControl2.SelectedTab.Tag Is Nothing Then iRow = CInt(TabControl2.SelectedTab.Tag)
                End If
                RaiseEvent ReportTabIndexChanged(TabControl2.SelectedIndex, iRow)
            Else
                LayoutTab()
            End If
        Catch ex As Exception
            Debug.WriteLine(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Moves TableLayoutPanel1 onto the chosen tab and adds its rows: the header fields on the
    ''' header tab, otherwise the tab's starting row and those after it up to the next group or
    ''' header row. The editors write into the report rows, so switching tabs keeps the values.
    ''' </summary>
    Private Sub LayoutTab()
        If m_ReportDS Is Nothing Then Exit Sub
        Dim tp As TabPage = TabControl2.SelectedTab
        If tp Is Nothing Then Exit Sub
        TableLayoutPanel1.Parent = tp
        ClearLayout()
        TableLayoutPanel1.SuspendLayout()
        Dim dt As DataTable = m_ReportDS.Tables(0)
        If tp.Name = "header" Then
            For Each row As DataRow In dt.Rows
                If row(2).ToString.ToLower = "header" Then AddtoRow(row)
            Next
        ElseIf Not tp.Tag Is Nothing Then
            Dim iStart As Integer = CInt(tp.Tag)
            For i As Integer = iStart To dt.Rows.Count - 1
                Dim sType As String = dt.Rows(i)(2).ToString.ToLower
                If i > iStart And (sType = "group" Or sType = "header") Then Exit For
                AddtoRow(dt.Rows(i))
            Next
        End If
        TableLayoutPanel1.ResumeLayout()
    End Sub

    Private Sub AddtoRow(ByVal argRow As DataRow)
        ' The options are the "list" column, column 3 of a definition.
        Dim sOptions As String = ""
        If DataTableColumnExists(argRow.Table, "list") Then
            sOptions = argRow("list").ToString
        ElseIf argRow.Table.Columns.Count > 3 AndAlso argRow.Table.Columns(3).ColumnName <> "value" Then
            sOptions = argRow(3).ToString
        End If
        Dim sValue As String = ""
        If Not IsDBNull(argRow("value")) Then sValue = argRow("value").ToString
        AddtoForm(argRow(0).ToString, argRow(2).ToString, sOptions, sValue, argRow(1).ToString, argRow)
    End Sub

    ''' <summary>
    ''' Adds one field as a row of TableLayoutPanel1: its prompt (or name) in column 0 and an editor
    ''' in column 1 chosen by the type. "group" gives a heading across both columns; "list", and
    ''' "text" with options, a drop-down; "date" a date picker (unchecked for no date); "comment"
    ''' a multiline box; "header" a read-only box. With argRow the editor writes its value back to
    ''' that report row; without it (the form builder's preview) it is only shown.
    ''' </summary>
    Friend Sub AddtoForm(ByVal argName As String, ByVal argType As String, ByVal argOptions As String, ByVal argValue As Object, Optional ByVal argPrompt As String = "", Optional ByVal argRow As DataRow = Nothing)
        Try
            Dim sType As String = argType.ToLower
            Dim sLabel As String = argPrompt
            If sLabel = "" Then sLabel = argName
            Dim sValue As String = ""
            If Not argValue Is Nothing AndAlso Not IsDBNull(argValue) Then sValue = argValue.ToString
            If argOptions Is Nothing Then argOptions = ""
            Dim bReadOnly As Boolean = (sType = "header")
            If Not argRow Is Nothing AndAlso DataTableColumnExists(argRow.Table, "required") Then
                If argRow("required").ToString.ToLower = "readonly" Then bReadOnly = True
            End If

            With TableLayoutPanel1
                .RowCount += 1
                If .RowStyles.Count < .RowCount Then .RowStyles.Add(New RowStyle(SizeType.AutoSize))
                Dim iRow As Integer = .RowCount - 1

                If sType = "group" Then
                    Dim lblGroup As New Label
                    With lblGroup
                        .AutoSize = False
                        .Text = sLabel
                        .Height = 24
                        .Dock = DockStyle.Top
                        .TextAlign = ContentAlignment.MiddleLeft
                        .BackColor = Color.LightGreen
                        .Font = New Font("Segoe UI", 9, FontStyle.Bold)
                    End With
                    .Controls.Add(lblGroup, 0, iRow)
                    .SetColumnSpan(lblGroup, 2)
                    Exit Sub
                End If

                Dim lbl As New Label
                With lbl
                    .AutoSize = False
                    .Text = sLabel
                    .Height = 24
                    .Dock = DockStyle.Top
                    .TextAlign = ContentAlignment.MiddleLeft
                End With
                ToolTip1.SetToolTip(lbl, argName)
                .Controls.Add(lbl, 0, iRow)

                Dim ctl As Control
                Dim sList As String = argOptions.Trim
                If sType = "text" Then
                    ' A "<comment>" option is the comment box; other "<...>" options are pickers of
                    ' the feature editor and show here as plain text; any other options a list.
                    If sList.ToLower = "<comment>" Then
                        sType = "comment"
                    ElseIf sList <> "" And Not sList.StartsWith("<") Then
                        sType = "list"
                    End If
                End If

                Select Case sType
                    Case "list"
                        Dim cbo As New ComboBox
                        cbo.DropDownStyle = ComboBoxStyle.DropDown
                        For Each sItem As String In sList.Split(","c)
                            If sItem <> "" Then
                                Dim li As New ListItem
                                Dim kv() As String = sItem.Split(";"c)
                                li.Value = kv(0)
                                li.Display = kv(kv.Length - 1)
                                cbo.Items.Add(li)
                                If li.Value.ToLower = sValue.ToLower Then cbo.SelectedItem = li
                            End If
                        Next
                        If cbo.SelectedItem Is Nothing Then cbo.Text = sValue
                        ' A read-only list keeps its value: only the current entry stays pickable.
                        cbo.Enabled = Not bReadOnly
                        AddHandler cbo.TextChanged, AddressOf EditorChanged
                        AddHandler cbo.SelectedIndexChanged, AddressOf EditorChanged
                        ctl = cbo
                    Case "date", "datetime"
                        Dim dtp As New DateTimePicker
                        dtp.ShowCheckBox = True
                        dtp.Format = DateTimePickerFormat.Short
                        If IsDate(sValue) Then
                            dtp.Value = CDate(sValue)
                            dtp.Checked = True
                        Else
                            dtp.Checked = False
                        End If
                        dtp.Enabled = Not bReadOnly
                        AddHandler dtp.ValueChanged, AddressOf EditorChanged
                        ctl = dtp
                    Case Else
                        Dim txt As New TextBox
                        txt.Text = sValue
                        txt.ReadOnly = bReadOnly
                        If sType = "comment" Then
                            txt.Multiline = True
                            txt.Height = 60
                            txt.ScrollBars = ScrollBars.Vertical
                        End If
                        AddHandler txt.TextChanged, AddressOf EditorChanged
                        ctl = txt
                End Select
                ctl.Name = argName
                ctl.Dock = DockStyle.Top
                ' Set after the value, so filling the editor writes nothing back.
                ctl.Tag = argRow
                .Controls.Add(ctl, 1, iRow)
            End With
        Catch ex As Exception
            Debug.WriteLine(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Writes an editor's value into the report row in its Tag.
    ''' </summary>
    Private Sub EditorChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Dim row As DataRow = TryCast(sender.Tag, DataRow)
            If row Is Nothing Then Exit Sub
            If TypeOf sender Is ComboBox Then
                Dim cbo As ComboBox = sender
                Dim li As ListItem = TryCast(cbo.SelectedItem, ListItem)
                If Not li Is Nothing AndAlso li.Display = cbo.Text Then
                    row("value") = li.Value
                Else
                    row("value") = cbo.Text
                End If
            ElseIf TypeOf sender Is DateTimePicker Then
                Dim dtp As DateTimePicker = sender
                If dtp.Checked Then
                    row("value") = dtp.Value.ToShortDateString
                Else
                    row("value") = ""
                End If
            Else
                row("value") = sender.Text
            End If
        Catch ex As Exception
            Debug.WriteLine(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Saves the report: fields marked required must have a value; lastupdated (UTC), device and
    ''' project are set; the file goes to the save path or insp\&lt;reportid&gt;.goreport.xml. While
    ''' connected it is sent at once, as the unsent-reports list sends it, and moves to insp_sent.
    ''' False when nothing was saved.
    ''' </summary>
    Friend Function SaveReport() As Boolean
        If m_ReportDS Is Nothing Then
            ShowMessageGo(False, "Pick a form first.")
            Return False
        End If
        Try
            Dim dt As DataTable = m_ReportDS.Tables(0)
            If DataTableColumnExists(dt, "required") Then
                For Each row As DataRow In dt.Rows
                    If row("required").ToString.ToLower = "yes" And row("value").ToString.Trim = "" Then
                        ShowMessageGo(False, row(1).ToString & " is required.")
                        Return False
                    End If
                Next
            End If

            SetValue("lastupdated", Date.UtcNow.ToString("yyyy-MM-dd HH:mm:ss"))
            If GetValue("deviceid") = "" Then SetValue("deviceid", g_DeviceID)
            If GetValue("projectid") = "" And Not g_GoProject Is Nothing Then SetValue("projectid", g_GoProject.GoProjectID)
            m_ReportDS.AcceptChanges()

            Dim sFile As String = m_SavePath
            Dim sInsp As String = CheckforSlash(g_RootWebIDPath) & "insp"
            If sFile = "" Then
                CreateFolder(sInsp)
                sFile = sInsp & "\" & GetValue("reportid") & ".goreport.xml"
            End If
            m_ReportDS.WriteXml(sFile, XmlWriteMode.WriteSchema)

            If m_SavePath = "" And g_Blob.IsConnected Then
                SendReport(sFile)
            End If

            RaiseEvent ReportSaved(m_ReportDS)
            Return True
        Catch ex As Exception
            ShowMessageGo(False, "Error saving the report: " & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Adds or updates the cloud report (as frmReportManager.SendReports does) and, once stored,
    ''' moves the file from insp to insp_sent. A failure leaves it in insp to be sent later.
    ''' </summary>
    Private Sub SendReport(ByVal argFile As String)
        Try
            Dim sReportID As String = GetValue("reportid")
            Dim myreport As GeoSyncGo.GoReportEntity = g_Blob.QueryGoReport(g_GoProject.GoProjectID, sReportID)
            If myreport Is Nothing Then
                If g_Blob.AddGoReport(g_GoProject.GoProjectID, sReportID) Then
                    myreport = g_Blob.QueryGoReport(g_GoProject.GoProjectID, sReportID)
                End If
            End If
            If myreport Is Nothing Then Exit Sub

            myreport.LinkID = GetValue("linkid")
            myreport.DeviceID = g_DeviceID
            myreport.FormID = GetValue("formid")
            Dim sXML As String = m_ReportDS.GetXml
            sXML = sXML.Replace(vbTab, "")
            sXML = sXML.Replace(vbLf, "")
            sXML = sXML.Replace(vbCr, "")
            myreport.ReportXML = sXML

            If g_Blob.UpdateGoReport(myreport) Then
                Dim sSent As String = CheckforSlash(g_RootWebIDPath) & "insp_sent"
                CreateFolder(sSent)
                File.Copy(argFile, sSent & "\" & Path.GetFileName(argFile), True)
                File.Delete(argFile)
            End If
        Catch ex As Exception
            Debug.WriteLine(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The report as text, one "prompt: value" line per field, groups as headings.
    ''' </summary>
    Friend Function GetReportText() As String
        Dim sb As New System.Text.StringBuilder
        If m_ReportDS Is Nothing Then Return ""
        sb.AppendLine(lblReport.Text)
        For Each row As DataRow In m_ReportDS.Tables(0).Rows
            Dim sPrompt As String = row(1).ToString
            If sPrompt = "" Then sPrompt = row(0).ToString
            If row(2).ToString.ToLower = "group" Then
                sb.AppendLine()
                sb.AppendLine(sPrompt)
            Else
                sb.AppendLine(sPrompt & ": " & row("value").ToString)
            End If
        Next
        Return sb.ToString
    End Function

#End Region

#Region "Buttons"

    ''' <summary>
    ''' Shown minimized and kept off the taskbar (not as a dialog), the window only lends its panels
    ''' to another window; where minimizing does not hide a window (no window manager, where it also
    ''' reads back as Normal) it is hidden here.
    ''' </summary>
    Protected Overrides Sub SetVisibleCore(ByVal value As Boolean)
        MyBase.SetVisibleCore(value)
        If value And Not Me.ShowInTaskbar And Not Me.Modal Then
            Me.BeginInvoke(New MethodInvoker(AddressOf Me.Hide))
        End If
    End Sub

    Private Sub lsvForms_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lsvForms.SelectedIndexChanged
        If lsvForms.SelectedItems.Count > 0 Then
            NewReport(lsvForms.SelectedItems(0).Tag)
        End If
    End Sub

    Private Sub butNewReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butNewReport.Click
        If lsvForms.SelectedItems.Count > 0 Then
            NewReport(lsvForms.SelectedItems(0).Tag)
        ElseIf Not m_Form Is Nothing Then
            NewReport(m_Form)
        Else
            ShowMessageGo(False, "Pick a form first.")
        End If
    End Sub

    Private Sub butSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSave.Click
        ShowWaitCursor(True)
        Dim bSaved As Boolean = SaveReport()
        ShowWaitCursor(False)
        If bSaved Then
            ' A dialog closes once its report is saved; a report shown inside another window stays.
            If Me.Modal Then
                Me.DialogResult = DialogResult.OK
            Else
                ShowMessageGo(False, "Report saved.")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Empties the user's fields (the header rows stay) and shows the report again.
    ''' </summary>
    Private Sub butClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butClear.Click
        If m_ReportDS Is Nothing Then Exit Sub
        For Each row As DataRow In m_ReportDS.Tables(0).Rows
            If row(2).ToString.ToLower <> "header" Then row("value") = ""
        Next
        LayoutTab()
    End Sub

    Private Sub butBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butBack.Click
        RaiseEvent BackButtonClicked()
    End Sub

    Private Sub butScript_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butScript.Click
        Try
            Dim sText As String = GetReportText()
            If sText = "" Then Exit Sub
            Clipboard.SetText(sText)
            ShowMessageGo(False, "The report was copied to the clipboard as text.")
        Catch ex As Exception
            ShowMessageGo(False, ex.Message)
        End Try
    End Sub

#End Region

End Class
