Imports System.IO

''' <summary>
''' The dashboard: one grid a report of DashboardReportList.go.txt, each report's .sql.txt run
''' through clsCN against the connection given to GetMainPanel. 002 shows Panel1 in its own
''' screen (GetMainPanel) or this form; the work the grids lead to (editing a row, zooming the map,
''' the grid image, the cloud copy of the settings) is done by 002's handlers of the events.
''' </summary>
Public Class frmDashboard

    Public Event AddRelateMedia(ByVal argFiles As List(Of String), ByVal argMUIDG As String)
    Public Event EditRowEvent(ByVal argRow As DataGridViewRow, ByVal argCS As String)
    Public Event EditRowEventSchema(ByVal argRow As DataGridViewRow, ByVal argCS As String)
    Public Event FromGsGoDashboardSettings(ByVal argFile As String)
    Public Event ToGsGoDashboardSettings(ByVal argFile As String)
    Public Event SaveGridImage(ByVal argGrid As DataGridView, ByVal argFile As String)
    Public Event ShowWorking(ByVal argMsg As String, ByVal argVisible As Boolean)
    Public Event ZoomToEvent(ByVal argLat As Double, ByVal argLong As Double)
    Public Event LaunchReporter(ByVal argDS As DataSet, ByVal argName As String)

    Const REPORTLIST As String = "DashboardReportList.go.txt"

    Private m_CS As String = ""
    Private m_MediaPath As String = ""
    Private m_IsManager As Boolean = False
    Private m_DefaultLat As Double = 0
    Private m_DefaultLon As Double = 0

#Region "Settings"
    Public Sub SetServerName(ByVal argServerName As String)
        g_ServerName = argServerName
    End Sub

    Public Sub SetWebIDPath(ByVal argPath As String)
        g_RootWebIDPath = argPath
    End Sub

    Public Sub SetConnectionUID(ByVal argUser As String, ByVal argPwd As String)
        g_CWUser = argUser
        g_CWPwd = argPwd
    End Sub

    Public Sub SetMediaPath(ByVal argPath As String)
        m_MediaPath = argPath
    End Sub

    Public Sub SetIxtaVikType(ByVal argType As String, ByVal argIsManager As Boolean)
        g_IxtaVikType = argType
        m_IsManager = argIsManager
    End Sub

    Public Sub SetDefaultLatLon(ByVal argLat As Double, ByVal argLon As Double)
        m_DefaultLat = argLat
        m_DefaultLon = argLon
    End Sub
#End Region

    ''' <summary>
    ''' With a web ID the dashboard takes it and the connection and loads its reports; with "" it
    ''' only hands back the panel.
    ''' </summary>
    Public Function GetMainPanel(ByVal argWebID As String, ByVal argCS As String) As Panel
        If argWebID <> "" Then
            g_WebID = argWebID
            m_CS = argCS
            RefreshDashboard()
        End If
        Return Panel1
    End Function

    Public Sub RefreshDashboard()
        LoadReports(True)
    End Sub

    ''' <summary>
    ''' The report list and its .sql.txt files lie in the folder above the web ID path, where 002's
    ''' FromGsGoDashboardSettings handler downloads them.
    ''' </summary>
    Private Function ReportFolder() As String
        Dim lName As String = "", lPath As String = ""
        GetFileName(g_RootWebIDPath.TrimEnd("\"c), lName, lPath)
        Return lPath
    End Function

    ''' <summary>
    ''' The entries of the report list, "title^file.sql.txt^type" each, split by "|".
    ''' </summary>
    Private Function ReadReportList() As List(Of String())
        Dim lList As New List(Of String())
        For Each lEntry As String In File.ReadAllText(ReportFolder() & REPORTLIST).Split("|"c)
            If lEntry.Trim <> "" Then
                Dim lParts() As String = lEntry.Trim.Split("^"c)
                If lParts.Length > 1 AndAlso lParts(1).Trim.ToLower.EndsWith(".sql.txt") Then
                    lList.Add(Array.ConvertAll(lParts, Function(p) p.Trim))
                End If
            End If
        Next
        Return lList
    End Function

    ''' <summary>
    ''' Builds one tab with a grid for each report. A missing list is asked from the cloud once
    ''' (argDownload); a report whose query fails keeps an empty grid and its error in lblStatus.
    ''' A report of type "schema" lists the fields of its query, one row each.
    ''' </summary>
    Private Sub LoadReports(ByVal argDownload As Boolean)
        RaiseEvent ShowWorking("Loading dashboard...", True)
        Dim lSelected As Integer = TabControl1.SelectedIndex
        For Each lPage As TabPage In TabControl1.TabPages
            lPage.Dispose()
        Next
        TabControl1.TabPages.Clear()
        lblStatus.Text = ""

        Dim lFile As String = ReportFolder() & REPORTLIST
        If Not File.Exists(lFile) AndAlso argDownload Then RaiseEvent FromGsGoDashboardSettings(lFile)
        If Not File.Exists(lFile) Then
            lblStatus.Text = "No dashboard report list: " & lFile
            RaiseEvent ShowWorking("", False)
            Exit Sub
        End If

        Dim cn As New clsCN
        For Each lParts As String() In ReadReportList()
            Dim lGrid As New DataGridView
            lGrid.Dock = DockStyle.Fill
            lGrid.ReadOnly = True
            lGrid.AllowUserToAddRows = False
            lGrid.AllowUserToDeleteRows = False
            lGrid.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            lGrid.MultiSelect = False
            Dim lPage As New TabPage(lParts(0))
            lPage.Controls.Add(lGrid)
            TabControl1.TabPages.Add(lPage)

            Dim lSqlFile As String = ReportFolder() & lParts(1)
            If Not File.Exists(lSqlFile) Then
                lblStatus.Text &= lParts(0) & ": " & lParts(1) & " not found. "
                Continue For
            End If
            Dim lSQL As String = File.ReadAllText(lSqlFile)
            Dim ds As DataSet
            If lParts.Length > 2 AndAlso lParts(2).ToLower = "schema" Then
                lGrid.Tag = "schema"
                ds = FieldList(cn.modGetOdbcDataSetSchema(m_CS, lSQL, lParts(0), ""), lParts(0))
            Else
                ds = cn.modGetOdbcDataSet(m_CS, lSQL, lParts(0), "")
            End If
            If ds Is Nothing Then
                lblStatus.Text &= lParts(0) & ": " & cn.g_LastErrorMsg & " "
            Else
                lGrid.DataSource = ds.Tables(0)
            End If
        Next
        cn.CleanUp()

        If lSelected >= 0 AndAlso lSelected < TabControl1.TabCount Then TabControl1.SelectedIndex = lSelected
        RaiseEvent ShowWorking("", False)
    End Sub

    ''' <summary>
    ''' One row a field of the schema: its name first, as EditRowEventSchema's handler reads it.
    ''' </summary>
    Private Function FieldList(ByVal argSchema As DataSet, ByVal argName As String) As DataSet
        If argSchema Is Nothing Then Return Nothing
        Dim ds As New DataSet
        Dim dt As DataTable = ds.Tables.Add(argName)
        dt.Columns.Add("field", GetType(String))
        dt.Columns.Add("type", GetType(String))
        For Each lCol As DataColumn In argSchema.Tables(0).Columns
            dt.Rows.Add(lCol.ColumnName, lCol.DataType.Name)
        Next
        Return ds
    End Function

    Private Function CurrentGrid() As DataGridView
        If TabControl1.SelectedTab Is Nothing OrElse TabControl1.SelectedTab.Controls.Count = 0 Then Return Nothing
        Return TryCast(TabControl1.SelectedTab.Controls(0), DataGridView)
    End Function

    Private Function CurrentRow() As DataGridViewRow
        Dim lGrid As DataGridView = CurrentGrid()
        If lGrid Is Nothing Then Return Nothing
        Return lGrid.CurrentRow
    End Function

    ''' <summary>
    ''' The value of the row's first column whose header is one of argNames (any case), or "".
    ''' </summary>
    Private Function CellText(ByVal argRow As DataGridViewRow, ByVal ParamArray argNames() As String) As String
        For Each lCol As DataGridViewColumn In argRow.DataGridView.Columns
            If Array.IndexOf(argNames, lCol.HeaderText.ToLower) >= 0 Then
                Dim lValue As Object = argRow.Cells(lCol.Index).Value
                If lValue Is Nothing OrElse IsDBNull(lValue) Then Return ""
                Return lValue.ToString
            End If
        Next
        Return ""
    End Function

    Private Sub tlRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlRefresh.Click
        RefreshDashboard()
    End Sub

    Private Sub tlEditRow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlEditRow.Click
        Dim lRow As DataGridViewRow = CurrentRow()
        If lRow Is Nothing Then Exit Sub
        If CStr(lRow.DataGridView.Tag) = "schema" Then
            RaiseEvent EditRowEventSchema(lRow, m_CS)
        Else
            RaiseEvent EditRowEvent(lRow, m_CS)
        End If
    End Sub

    Private Sub tlZoomTo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlZoomTo.Click
        Dim lRow As DataGridViewRow = CurrentRow()
        If lRow Is Nothing Then Exit Sub
        Dim lLat As String = CellText(lRow, "latitude", "lat")
        Dim lLon As String = CellText(lRow, "longitude", "lng", "lon")
        If lLat <> "" AndAlso lLon <> "" Then RaiseEvent ZoomToEvent(Val(lLat), Val(lLon))
    End Sub

    Private Sub tlAddMedia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlAddMedia.Click
        Dim lRow As DataGridViewRow = CurrentRow()
        If lRow Is Nothing Then Exit Sub
        Dim lMUIDG As String = CellText(lRow, "muid_g")
        If lMUIDG = "" Then Exit Sub
        If Directory.Exists(m_MediaPath) Then OpenFileDialog1.InitialDirectory = m_MediaPath
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            RaiseEvent AddRelateMedia(New List(Of String)(OpenFileDialog1.FileNames), lMUIDG)
        End If
    End Sub

    Private Sub tlSaveImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlSaveImage.Click
        Dim lGrid As DataGridView = CurrentGrid()
        If lGrid Is Nothing Then Exit Sub
        If Directory.Exists(m_MediaPath) Then SaveFileDialog1.InitialDirectory = m_MediaPath
        SaveFileDialog1.FileName = TabControl1.SelectedTab.Text & ".png"
        If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
            RaiseEvent SaveGridImage(lGrid, SaveFileDialog1.FileName)
        End If
    End Sub

    Private Sub tlReporter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlReporter.Click
        Dim lGrid As DataGridView = CurrentGrid()
        If lGrid Is Nothing OrElse lGrid.DataSource Is Nothing Then Exit Sub
        RaiseEvent LaunchReporter(CType(lGrid.DataSource, DataTable).DataSet, TabControl1.SelectedTab.Text)
    End Sub

    Private Sub tlFromCloud_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlFromCloud.Click
        RaiseEvent FromGsGoDashboardSettings(ReportFolder() & REPORTLIST)
        LoadReports(False)
    End Sub

    ''' <summary>
    ''' Sends the report list and each .sql.txt it names that is here.
    ''' </summary>
    Private Sub tlToCloud_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlToCloud.Click
        Dim lFile As String = ReportFolder() & REPORTLIST
        If Not File.Exists(lFile) Then Exit Sub
        RaiseEvent ToGsGoDashboardSettings(lFile)
        For Each lParts As String() In ReadReportList()
            If File.Exists(ReportFolder() & lParts(1)) Then RaiseEvent ToGsGoDashboardSettings(ReportFolder() & lParts(1))
        Next
    End Sub

End Class
