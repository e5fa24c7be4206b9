#Region "Imports"

Imports IxtaVik.GeoLib
Imports System.Xml
Imports System.ComponentModel
Imports System.IO
Imports GMap.NET
Imports GMap.NET.MapProviders
Imports GMap.NET.WindowsForms
Imports GMap.NET.WindowsForms.Markers
Imports System.Runtime.InteropServices
Imports System.Drawing.Imaging
Imports System.Security.Cryptography
Imports System.Collections.Generic
Imports System.Data.Sql
Imports System.Web.Mail
Imports System.Security.Permissions
Imports System.Data.Odbc
Imports System.Data.OleDb
Imports System.Xml.XPath
Imports System.Net.Mail

#End Region

Partial Public Class frmMap
    Inherits System.Windows.Forms.Form

#Region "Private Declarations"
#End Region

#Region "Control Declarations"
#End Region

#Region "Worker and Timer Declarations"

#End Region

#Region "Private Routines"
    ''' <summary>
    ''' Builds a new one-second timer and a new stopwatch, then turns each on from registry
    ''' preferences under "GeoSyncGo". Managers read MasterTimerOn and RefreshODBCLayers, which
    ''' default to on. Other users read MasterTimerOn2 and RefreshODBCLayers2, which default to off.
    ''' Any exception is swallowed, which can leave the timer disabled or the stopwatch stopped.
    ''' </summary>
    Friend Sub StartMasterTimer()
        Try
            ' Dropping the old references first means the Handles clause is wired to the fresh
            ' timer only, so ticks come from one instance.
            m_RefreshWatch = Nothing
            m_ActiveRefreshTimer = Nothing
            m_RefreshWatch = New Stopwatch
            m_ActiveRefreshTimer = New Windows.Forms.Timer
            ' The tick handler runs once a second; it both shows the layer age and decides when a
            ' refresh is due.
            m_ActiveRefreshTimer.Interval = 1000
            If g_IsManager = True Then
                If GetSetting("GeoSyncGo", "Preferences", "MasterTimerOn", "true").ToLower = "true" Then
                    m_ActiveRefreshTimer.Enabled = True
                End If
            Else
                If GetSetting("GeoSyncGo", "Preferences", "MasterTimerOn2", "False").ToLower = "true" Then
                    m_ActiveRefreshTimer.Enabled = True
                End If
            End If
            If g_IsManager = True Then
                If GetSetting("GeoSyncGo", "Preferences", "RefreshODBCLayers", "true").ToLower = "true" Then
                    m_RefreshWatch.Start()
                End If
            Else
                If GetSetting("GeoSyncGo", "Preferences", "RefreshODBCLayers2", "").ToLower = "true" Then
                    m_RefreshWatch.Start()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' StopRefresh must run first because it calls Stop on m_RefreshWatch, which is cleared
    ''' straight after. Once both fields are Nothing, StartMasterTimer has to run again before
    ''' RestartRefresh or StopRefresh can be used.
    ''' </summary>
    Friend Sub StopMasterTimer()
        StopRefresh()
        m_RefreshWatch = Nothing
        m_ActiveRefreshTimer = Nothing
    End Sub

    ''' <summary>
    ''' The flag is read by the next tick, which starts its refresh decision from it, so the refresh
    ''' happens within about a second, without waiting for the elapsed-time threshold.
    ''' </summary>
    Friend Sub ForceRefresh()
        m_ForceRefresh = True
        RestartRefresh()
    End Sub

    ''' <summary>
    ''' Clears the stop flag so RunWorkerCompleted may restart the stopwatch again. The stopwatch is
    ''' started only while g_Blob reports a connection and the user's refresh preference is on.
    ''' </summary>
    Friend Sub RestartRefresh()
        m_StopRefresh = False
        If g_Blob.IsConnected = True Then
            If g_IsManager = True Then
                ' Unlike StartMasterTimer, the manager key defaults to "" here, so a missing key
                ' leaves the stopwatch stopped. Start on a paused stopwatch resumes from its
                ' elapsed time rather than from zero.
                If GetSetting("GeoSyncGo", "Preferences", "RefreshODBCLayers", "").ToLower = "true" Then
                    m_RefreshWatch.Start()
                End If
            Else
                If GetSetting("GeoSyncGo", "Preferences", "RefreshODBCLayers2", "").ToLower = "true" Then
                    m_RefreshWatch.Start()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Stop pauses the stopwatch without zeroing it, and m_StopRefresh keeps RunWorkerCompleted
    ''' from restarting it, so no automatic refresh comes due until RestartRefresh runs.
    ''' </summary>
    Friend Sub StopRefresh()
        m_RefreshWatch.Stop()
        m_StopRefresh = True
        butRefreshLayer.Enabled = False
        m_ForceRefresh = False
        labRefreshTime.Text = "0.00"
        labRefreshTime.ForeColor = System.Drawing.Color.Black
    End Sub
#End Region

    ''' <summary>
    ''' Runs on the UI thread every second. It updates the age label and refresh button, then
    ''' decides whether to launch the background refresh of the active and reference layers.
    ''' </summary>
    Private Sub m_ActiveRefreshTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_ActiveRefreshTimer.Tick
        Try
            ' Flipping between red and green on each tick gives a visible heartbeat that the timer
            ' is running.
            If Me.statusTimer.BackColor = Color.Red Then
                statusTimer.BackColor = Color.Green
            Else
                statusTimer.BackColor = Color.Red
            End If
            ' A pending ForceRefresh request counts as due, even if the elapsed-time threshold has
            ' not been reached.
            Dim RefreshMe As Boolean = m_ForceRefresh
            Dim ms As String = ""
            If m_ActiveDS IsNot Nothing Then
                ' With no valid ODBC layer, the force flag is dropped too, so a request made now
                ' is not kept for later.
                If g_IsValidODBCLayer = False Then
                    butRefreshLayer.Enabled = False
                    m_ForceRefresh = False
                    RefreshMe = False
                    labRefreshTime.Text = "0.00"
                    labRefreshTime.ForeColor = System.Drawing.Color.Black
                Else
                    butRefreshLayer.Enabled = True
                    ' Layer age is the stopwatch seconds plus m_ActiveLag minutes. For example,
                    ' 90000 ms gives 90 s; with a lag of 2 minutes, 90 + 120 = 210 s; 210 / 3600 =
                    ' 0.0583 hours, which is then passed to HourstoHMS for the label.
                    ms = CInt((m_RefreshWatch.ElapsedMilliseconds) / 1000)
                    ms += (m_ActiveLag * 60) 'convert min to seconds
                    Dim hr As Double = ms / 3600
                    ms = HourstoHMS(hr)
                    labRefreshTime.Text = ms
                    labRefreshTime.ForeColor = Color.Yellow
                    ' The first entry of m_TimerList is the refresh interval in milliseconds that
                    ' the stopwatch must pass.
                    If m_RefreshWatch.ElapsedMilliseconds > m_TimerList(0) Then
                        RefreshMe = True
                    End If
                End If
            Else
                butRefreshLayer.Enabled = False
                m_ForceRefresh = False
                RefreshMe = False
                labRefreshTime.Text = "0.00"
                labRefreshTime.ForeColor = System.Drawing.Color.Black
            End If
            ' Refreshes run only while the first tab is selected; on any other tab even a forced
            ' request waits.
            If TabControl1.SelectedIndex <> 0 Then RefreshMe = False
            If RefreshMe = True Then
                butRefreshLayer.Enabled = False
                labRefreshTime.Text = "Refreshing..."
                labRefreshTime.ForeColor = Color.Blue
                ' Lets the "Refreshing..." label paint before the DataSet copies and checks below
                ' tie up the UI thread.
                System.Windows.Forms.Application.DoEvents()
                ' Reset stops and zeros the stopwatch. It is started again by RunWorkerCompleted,
                ' or at once for a filtered layer.
                m_RefreshWatch.Reset()
                If m_ActiveDS IsNot Nothing Then
                    StatusRefresh.BackColor = Color.Blue
                    Dim ads As DataTable = m_ActiveDS.Tables(1)
                    ' The worker gets its own copy so the background thread never touches
                    ' m_ActiveDS while the UI keeps using it.
                    Dim activedsCopy As DataSet = m_ActiveDS.Copy
                    Dim cs As String 'connection string
                    Dim tbl As String 'odbc table 
                    Dim xfld As String
                    Dim yfld As String
                    ' Only the first row of the layer's second table is checked. The values are
                    ' not used here; this only confirms the worker will have a connection string,
                    ' table and both coordinate fields.
                    If DataTableColumnExists(ads, "connectionstring") = True Then
                        If Not IsDBNull(ads.Rows(0).Item("connectionstring")) Then
                            cs = ads.Rows(0).Item("connectionstring")
                            cs = cs.Trim()
                            Debug.WriteLine(cs.Length)
                            ' The connection string is still encrypted here, so only its trimmed
                            ' length is tested. Any Exit Sub in this block ends the whole tick, so
                            ' the reference layer below is skipped as well.
                            If cs.Trim.Length < 5 Then
                                Exit Sub
                            End If
                        Else
                            cs = ""
                            Exit Sub
                        End If
                        If Not IsDBNull(ads.Rows(0).Item("table")) Then
                            tbl = ads.Rows(0).Item("table")
                        Else
                            tbl = ""
                            Exit Sub
                        End If
                        If Not IsDBNull(ads.Rows(0).Item("xsourcefield")) Then
                            xfld = ads.Rows(0).Item("xsourcefield")
                        Else
                            xfld = ""
                            Exit Sub
                        End If
                        If Not IsDBNull(ads.Rows(0).Item("ysourcefield")) Then
                            yfld = ads.Rows(0).Item("ysourcefield")
                        Else
                            yfld = ""
                            Exit Sub
                        End If

                        ' Layers loaded with a filter are never re-read by the worker. Restarting
                        ' the stopwatch just begins the next countdown.
                        If GsLayerisFiltered.Checked = False Then
                            If m_ActiveRefreshWorker.IsBusy <> True Then
                                m_ActiveRefreshWorker.RunWorkerAsync(activedsCopy)
                            Else
                                ' A busy worker leaves this refresh undone; red shows it was
                                ' skipped. The worker's own completion restarts the stopwatch.
                                StatusRefresh.BackColor = Color.Red
                            End If
                        Else
                            'no worker call when there is a filter in the query passed via the datasource table
                            StatusRefresh.BackColor = Color.Green
                            m_RefreshWatch.Restart()
                        End If
                    End If
                End If
                ' The reference layer is handled independently of the active one, with the same
                ' checks. If its worker is still busy, the refresh is silently skipped.
                If m_RefDS IsNot Nothing Then
                    StatusRefresh.BackColor = Color.Blue
                    Dim ads As DataTable = m_RefDS.Tables(1)
                    Dim refdsCopy As DataSet = m_RefDS.Copy
                    Dim cs As String 'connection string
                    Dim tbl As String 'odbc table 
                    Dim xfld As String
                    Dim yfld As String
                    If DataTableColumnExists(ads, "connectionstring") = True Then
                        If Not IsDBNull(ads.Rows(0).Item("connectionstring")) Then
                            cs = ads.Rows(0).Item("connectionstring")
                            cs = cs.Trim()
                            Debug.WriteLine(cs.Length)
                            If cs.Trim.Length < 5 Then
                                Exit Sub
                            End If
                        Else
                            cs = ""
                            Exit Sub
                        End If
                        If Not IsDBNull(ads.Rows(0).Item("table")) Then
                            tbl = ads.Rows(0).Item("table")
                        Else
                            tbl = ""
                            Exit Sub
                        End If
                        If Not IsDBNull(ads.Rows(0).Item("xsourcefield")) Then
                            xfld = ads.Rows(0).Item("xsourcefield")
                        Else
                            xfld = ""
                            Exit Sub
                        End If
                        If Not IsDBNull(ads.Rows(0).Item("ysourcefield")) Then
                            yfld = ads.Rows(0).Item("ysourcefield")
                        Else
                            yfld = ""
                            Exit Sub
                        End If

                        If m_RefRefreshWorker.IsBusy <> True Then
                            m_RefRefreshWorker.RunWorkerAsync(refdsCopy)
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Runs on a background thread with the DataSet copy from the tick. It reads the layer
    ''' definition from the first row of Tables(1), then rewrites the layer file from the ODBC
    ''' source. It returns Nothing in e.Result, which RunWorkerCompleted treats as a signal to
    ''' redraw. Every early exit or caught exception also leaves e.Result as Nothing.
    ''' </summary>
    Private Sub m_ActiveRefreshWorker_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles m_ActiveRefreshWorker.DoWork
        Try
            'streamread all layers and determine which layers need refresh. if they do process.
            'call drawing routine after refresh
            Dim ds As DataSet = e.Argument
            Dim dt As DataTable = ds.Tables(1)
            Dim filter As String
            Dim cs As String 'connection string
            Dim tbl As String 'odbc table 
            Dim xfld As String
            Dim yfld As String
            Dim MaxDrawFeatures As String = ""
            Dim workflowId As String = ""
            Dim sFieldList As String
            Dim relates As String
            MaxDrawFeatures = ""
            workflowId = ""
            e.Result = Nothing
            If DataTableColumnExists(dt, "connectionstring") = True Then
                If Not IsDBNull(dt.Rows(0).Item("connectionstring")) Then
                    cs = dt.Rows(0).Item("connectionstring")
                    ' The stored connection string is decrypted with g_EncKey; an empty result
                    ' ends the work with no file written.
                    cs = Decrypt(cs, g_EncKey)
                    If cs = "" Then
                        Exit Sub
                    End If
                Else
                    cs = ""
                    Exit Sub
                End If
                If Not IsDBNull(dt.Rows(0).Item("table")) Then
                    tbl = dt.Rows(0).Item("table")
                Else
                    tbl = ""
                    Exit Sub
                End If
                If Not IsDBNull(dt.Rows(0).Item("xsourcefield")) Then
                    xfld = dt.Rows(0).Item("xsourcefield")
                Else
                    xfld = ""
                    Exit Sub
                End If
                If Not IsDBNull(dt.Rows(0).Item("ysourcefield")) Then
                    yfld = dt.Rows(0).Item("ysourcefield")
                Else
                    yfld = ""
                    Exit Sub
                End If
                ' filter and workflowid are optional columns, and an absent or null value passes
                ' on as an empty string.
                filter = ""
                If DataTableColumnExists(dt, "filter") = True Then
                    If Not IsDBNull(dt.Rows(0).Item("filter")) Then
                        filter = dt.Rows(0).Item("filter")
                    End If
                End If
                workflowId = ""
                If DataTableColumnExists(dt, "workflowid") = True Then
                    If Not IsDBNull(dt.Rows(0).Item("workflowid")) Then
                        workflowId = dt.Rows(0).Item("workflowid")
                    End If
                End If
                ' Packs layer settings into one comma-terminated string, such as "10,18,500," or
                ' "10,18,500,roads," when a group is set. These three columns are read without
                ' null checks, so an absent column throws and ends the work.
                MaxDrawFeatures = MaxDrawFeatures & dt.Rows(0).Item("minimumzoom") & ","
                MaxDrawFeatures = MaxDrawFeatures & dt.Rows(0).Item("maximumzoom") & ","
                MaxDrawFeatures = MaxDrawFeatures & dt.Rows(0).Item("maxdrawfeatures") & ","
                If DataTableColumnExists(dt, "group") = True Then
                    If Not IsDBNull(dt.Rows(0).Item("group")) Then MaxDrawFeatures = MaxDrawFeatures & dt.Rows(0).Item("group") & ","
                End If
                relates = ""
                If IsDBNull(dt.Rows(0).Item("relates")) = False Then
                    relates = dt.Rows(0).Item("relates")
                End If
                'New table Code 
                Select Case 1
                    Case 0
                        Dim x As New cr
                        dt = ds.Tables(0)
                        Dim mainds As DataSet = modGetOdbcDataSet(cs, "select * from " & tbl, tbl, "")
                        If mainds IsNot Nothing Then
                            If DataTableColumnExists(mainds.Tables(0), "muid_g") = True Then
                                'muid_g column to compare exists go thru on going thru features
                                For Each dr As DataRow In dt.Rows
                                    x.MUIDG = dr.Item("muid_g")
                                    Dim odbcRow As DataRow = (From oDr As DataRow In mainds.Tables(0).Rows Where x.CheckId(oDr) Select oDr).FirstOrDefault
                                    If odbcRow Is Nothing = False Then
                                        'must use loop to look thru all other fields to see which one is not dbnull
                                        Dim odbcRowTmp As DataRow = odbcRow
                                        For Each dc As DataColumn In dr.Table.Columns
                                            If dc.Caption.ToLower = "muid_g" Then Exit For
                                            If IsDBNull(odbcRowTmp.Item(dc.Caption)) = False Then
                                                dr.Item(dc.Caption) = odbcRowTmp.Item(dc.Caption)
                                            End If
                                        Next
                                        dr.AcceptChanges()
                                    End If
                                Next
                            End If
                        End If
                        e.Result = mainds
                    ' Builds the "name^(type)" field list from the data table's columns, stopping
                    ' at the first muid_g column, so any column after it is left out. For example,
                    ' Name (String), Depth (Double), muid_g gives "Name^(string),Depth^(number)".
                    Case 1
                        '   Set feature fieldnames and types - required 
                        sFieldList = ""
                        'build select statement
                        dt = ds.Tables(0)
                        'build fields
                        For Each dCol As DataColumn In dt.Columns
                            If Not dCol.Caption.ToLower = "muid_g" Then
                                ' DataType.Name gives CLR names, so Int32 and Double become number
                                ' and DateTime becomes date. Int64, Decimal, Boolean and all other
                                ' types fall through to string.
                                Dim sType As String = dCol.DataType.Name.ToLower
                                If sType = "double" OrElse sType = "integer" OrElse sType = "int32" Then
                                    sFieldList = sFieldList & dCol.Caption & "^(number),"
                                ElseIf sType = "date" OrElse sType = "datetime" Then
                                    sFieldList = sFieldList & dCol.Caption & "^(date),"
                                Else
                                    sFieldList = sFieldList & dCol.Caption & "^(string),"
                                End If
                            Else
                                Exit For
                            End If
                        Next
                        'strip ',' from end of string
                        sFieldList = sFieldList.TrimEnd(",")
                        ' Each array element is one "name^(type)" entry, in column order.
                        Dim cols() As String = sFieldList.Split(",")
                        ' A two-element array, with the x source field first and the y source
                        ' field second.
                        Dim myFields(1) As String
                        myFields(0) = xfld
                        myFields(1) = yfld
                        Dim myCoords As New List(Of String)
                        ' Writes the refreshed layer to the GeoSearchLayers folder under the web
                        ' root, in the file named by m_GsLayer. The RunWorkerCompleted handler
                        ' later reads this same path's write time.
                        WriteODBCtoXML(cols, cs, tbl, 1, "MUID_G", CheckforSlash(g_RootWebIDPath) & "GeoSearchLayers\" & m_GsLayer, myFields, myCoords, MaxDrawFeatures, relates, filter, workflowId, 0)
                        e.Result = Nothing
                End Select
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Runs on the UI thread after DoWork. A Nothing result means the layer file was rewritten (or
    ''' the work stopped early), and the map is redrawn. A DataSet result replaces m_ActiveDS.
    ''' Either way, it records the file's age and restarts the refresh cycle.
    ''' </summary>
    Private Sub m_ActiveRefreshWorker_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles m_ActiveRefreshWorker.RunWorkerCompleted
        'draw map here
        Dim refreshMap As Boolean = False
        If e.Result Is Nothing Then
            ' Off the map tab, a redraw happens only if it was forced.
            If TabControl1.SelectedIndex = 0 Then
                refreshMap = True
            Else
                refreshMap = m_ForceRefresh
            End If
            If refreshMap = True Then
                'render currentlayer (just refresh currentODBCDatatable) - 
                Dim gglPnt As PointLatLng
                ' The pick point is saved before the layer reload so it can be put back at the
                ' same position afterwards.
                Dim pickPos As New PointLatLng(m_PickPnt.Position.Lat, m_PickPnt.Position.Lng)
                Dim link As String
                ' gglPnt stays at its default zero position unless a link object with a non-empty
                ' MUIDG exists, so IsZero below tells whether a link is in play.
                If g_LinkObject Is Nothing = False Then
                    If g_LinkObject.MUIDG <> "" Then
                        link = g_LinkObject.MUIDG
                        gglPnt = New PointLatLng(g_LinkObject.Latitude, g_LinkObject.Longitude)
                    End If
                End If
                ' On the initial load the layer is not reloaded here; the forced refresh set at
                ' the end of this handler does the reload on the following cycle.
                If g_InitialLoad = False Then SetActiveGSLayer(m_GsLayer)
                ' With a linked feature, the marker at that point in the Gs overlay is found and
                ' identified. Otherwise the pick point is restored and the display grid refilled.
                If gglPnt.IsZero = False Then
                    Dim m As GMapMarker = FindMarkerFeature(gglPnt, MainMap.FromLatLngToLocal(gglPnt), m_GsOverlay)
                    If m Is Nothing = False Then IdentifyMarker(m)
                Else
                    m_PickPnt.Position = pickPos
                    GoFillDisplayGrid(Nothing, "", "")
                End If
            End If
        ElseIf TypeOf (e.Result) Is DataSet Then
            m_ActiveDS = e.Result
        End If
        m_ForceRefresh = False
        ' m_ActiveLag is the age of the layer file in whole minutes, added to the stopwatch age
        ' shown by the tick. For example, a file written 7 minutes ago adds 420 seconds. A write
        ' time in the future is clamped to 0.
        Dim fInfo As New FileInfo(CheckforSlash(g_RootWebIDPath) & "GeoSearchLayers\" & m_GsLayer)
        Dim lag As Double = DateDiff(DateInterval.Minute, fInfo.LastWriteTime, DateTime.Now)
        If lag < 0 Then lag = 0
        m_ActiveLag = lag
        butRefreshLayer.Enabled = True
        StatusRefresh.BackColor = Color.Yellow
        ' A StopRefresh during the worker run wins, and the stopwatch stays stopped.
        If m_StopRefresh <> True Then m_RefreshWatch.Restart()
        ' The first completed load sets up a forced refresh for the next tick. Because
        ' g_InitialLoad is cleared just below, that pass also runs SetActiveGSLayer.
        If g_InitialLoad = True Then
            m_ForceRefresh = True
        End If
        g_InitialLoad = False
    End Sub

    ''' <summary>
    ''' Holds one muid_g value so a LINQ Where can test each row against it through CheckId.
    ''' </summary>
    Private Class cr
        Private _muidg As String
        Public Property MUIDG() As String
            Get
                Return _muidg
            End Get
            Set(ByVal value As String)
                _muidg = value
            End Set
        End Property
        Public Function CheckId(ByVal dr As DataRow) As Boolean
            ' Compares with VB = on the row's Object value, so a DBNull muid_g in the row does not
            ' produce a match.
            Return (dr.Item("muid_g") = MUIDG)
        End Function
    End Class

    ''' <summary>
    ''' The XML and ODBC relate buttons act as a radio pair. Clicking the already-selected one does
    ''' nothing. Otherwise the view is filled from the button's Tag, this button is marked checked,
    ''' and the other is cleared.
    ''' </summary>
    Private Sub chkRelateXML_Click(sender As Object, e As System.EventArgs) Handles chkRelateXML.Click
        If chkRelateXML.Checked = False Then
            FillRelatesView(chkRelateXML.Tag, Nothing)
            chkRelateXML.Checked = True
            chkRelateXML.Image = My.Resources.check
            chkRelateODBC.Image = My.Resources.forbidden
            chkRelateODBC.Checked = False
        End If
    End Sub

    Private Sub chkRelateODBC_Click(sender As Object, e As System.EventArgs) Handles chkRelateODBC.Click
        If chkRelateODBC.Checked = False Then
            FillRelatesView(chkRelateODBC.Tag, Nothing)
            chkRelateODBC.Checked = True
            chkRelateODBC.Image = My.Resources.check
            chkRelateXML.Image = My.Resources.forbidden
            chkRelateXML.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Queries the relate's ODBC source and adds one child node under argNode for each returned
    ''' row. Each node is labelled with the row's first column, or "NULL", and the DataRow is kept
    ''' in its Tag. If the query returns Nothing, the Tables access throws, the exception is
    ''' swallowed, and no nodes are added.
    ''' </summary>
    Private Sub GetLinkedRecordsODBC(ByVal argRel As GsRelate,
                                     ByVal argNode As System.Windows.Forms.TreeNode)
        Try
            'get data from database 
            Dim odbcDS As DataSet
            Dim dt As DataTable
            Dim tn As TreeNode
            Dim relFld As String
            ' The key value depends on the relate type. GIS relates match RelateField to the
            ' source MUIDG; non-GIS relates with no DataSet match the linkid column to MUIDG.
            ' Otherwise RelateField is matched to the LayerField value read from the relate's
            ' DataSet.
            If argRel.isGIS = True Then
                'relfld is the muid of source (if its a link)
                relFld = argRel.MUIDG
                ' Single quotes inside the key are doubled for the SQL literal, so O'Brien becomes
                ' O''Brien. "order by 1 desc" sorts on the first column, newest or largest first.
                odbcDS = modGetOdbcDataSet(argRel.CS, "select * from " & argRel.table & " where " & argRel.RelateField & " = '" & Replace(relFld, "'", "''") & "'" & " order by 1 desc", argRel.table, "")
            Else
                If argRel.DS Is Nothing Then
                    'relfld is the gid of source 
                    odbcDS = modGetOdbcDataSet(argRel.CS, "select * from " & argRel.table & " where linkid = '" & Replace(argRel.MUIDG, "'", "''") & "'" & " order by 1 desc", argRel.table, "")
                Else
                    Dim xml As New GoXMLHandler
                    relFld = xml.GetXMLValue2(argRel.DS.Tables(0), argRel.LayerField)
                    odbcDS = modGetOdbcDataSet(argRel.CS, "select * from " & argRel.table & " where " & argRel.RelateField & " = '" & Replace(relFld, "'", "''") & "'" & " order by 1 desc", argRel.table, "")
                End If
            End If
            dt = odbcDS.Tables(0)
            For Each odbcRow As DataRow In dt.Rows
                ' The first column's value becomes the node text, which is why the queries sort on
                ' column 1.
                If IsDBNull(odbcRow(0)) = False Then
                    tn = argNode.Nodes.Add(odbcRow(0))

                Else
                    tn = argNode.Nodes.Add("NULL")
                End If
                tn.Tag = odbcRow
            Next

        Catch ex As Exception

        End Try

    End Sub

End Class
