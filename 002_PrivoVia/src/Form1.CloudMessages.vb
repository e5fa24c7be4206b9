' Connects the main window's tabs, layer tree, filter and tooltip controls, report creation and
' cloud connection to the shared map form in g_MapForm and the blob service in g_Blob. At startup
' the constructor sets control defaults, and a background worker then connects to the cloud. Its
' completion handler lights the connection icon and starts a five-second message poll for ordinary
' users. For support users it instead checks the account and loads a support screen. Selecting a
' layer resets filter and renderer state, rebuilds the My Reports file when needed, and passes the
' layer name to SetActiveGSLayer. The long-running handlers bracket their work with
' ShowWorking(True) and ShowWorking(False), which disable and re-enable the main form.
Imports System.IO
Imports System.IO.Compression
Imports System.Data.OleDb
Imports GMap.NET.MapProviders
Imports GMap.NET
Imports GMap.NET.WindowsForms
Imports GMap.NET.WindowsForms.Markers
Imports GMap.NET.WindowsForms.ToolTips
Imports GMap.NET.Internals
Imports IxtaVik.GeoLib
Imports PrivoVia.GeoSyncGo

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Keeps the tree selection in step with the tab and does nothing without a loaded project. Tab
    ''' 0 selects the first root node. Any other tab selects the node keyed "viewmap", but only once
    ''' a map form exists. Errors are swallowed.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        Try
            ' The map-tool split container stays hidden until a map form has been created.
            If g_MapForm Is Nothing Then
                SplitContainer2.Visible = False
            Else
                SplitContainer2.Visible = True
            End If

            If g_GoProject IsNot Nothing Then
                If TabControl1.SelectedIndex = 0 Then
                    TreeView1.SelectedNode = TreeView1.Nodes(0)
                Else
                    If g_MapForm IsNot Nothing Then
                        ' With searchAllChildren set to True, Find also searches nested nodes, and
                        ' it matches on the node's Name key rather than its displayed text.
                        Dim tnodes() As TreeNode = TreeView1.Nodes.Find("viewmap", True)
                        If tnodes.Count() > 0 Then
                            TreeView1.SelectedNode = tnodes(0)
                        End If
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Opens the report dialog with a header built from the current link object. If the map's
    ''' active layer is My Reports, it then rebuilds and reloads that layer so the new report
    ''' appears.
    ''' </summary>
    Private Sub butCreateReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCreateReport.Click
        Try
            Dim tfrm As New frmReport
            tfrm.GetForms()
            Dim theader As New GeoSyncGo.GoReportHeaderEntity
            With theader
                .Latitude = CStr(g_LinkObject.Latitude)
                .Longitude = CStr(g_LinkObject.Longitude)
                .LinkInfo = "source =" & g_LinkObject.LinkSource & ";"
                .LinkID = g_LinkObject.MUIDG
                ' GPSInfo stays "NotConnected" unless a connected GPS is present, and the inner
                ' Try keeps a failed GPS read from stopping the report.
                .GPSInfo = "NotConnected"
                Try
                    If g_LinkObject.CurrentGPS IsNot Nothing Then
                        If g_LinkObject.CurrentGPS.IsConnected Then
                            ' Val parses only the leading number and returns 0 for non-numeric
                            ' text, so "38.2abc" gives 38.2 and "" gives 0. GPSInfo then reads
                            ' like "gpstime:…;latitude:38.2;longitude:-85.7;speed:…;".
                            Dim tlat As Double = Val(g_LinkObject.CurrentGPS.Latitude)
                            Dim tlon As Double = Val(g_LinkObject.CurrentGPS.Longitude)
                            .GPSInfo = "gpstime:" & g_LinkObject.CurrentGPS.GPSTime & ";"
                            .GPSInfo = .GPSInfo & "latitude:" & CStr(tlat) & ";"
                            .GPSInfo = .GPSInfo & "longitude:" & CStr(tlon) & ";"
                            .GPSInfo = .GPSInfo & "speed:" & g_LinkObject.CurrentGPS.Speed & ";"
                        End If
                    End If
                Catch ex As Exception

                End Try
            End With
            tfrm.SetReportHeader(theader)
            ' ShowDialog blocks until the user closes the report, so the layer refresh below only
            ' runs after the report is finished.
            tfrm.ShowDialog()
            tfrm.Dispose()
            tfrm = Nothing

            ' The file is rebuilt only when both the map's active layer and the tree's selected
            ' node start with "my reports". If only the map layer matches, the layer is reloaded
            ' from the existing file.
            If g_MapForm.GsLayer.ToLower.StartsWith("my reports") Then
                ShowWorking(True, "Setting Active Layer...")
                ' DoEvents lets the working window paint before the slow rebuild starts.
                My.Application.DoEvents()

                If treeLayers.SelectedNode.Text.ToLower.StartsWith("my reports") Then
                    Try
                        Dim gspathfilename As String = CheckforSlash(g_RootWebIDPath) & "GeoSearchLayers\My Reports.gse.xml"

                        ' The file is deleted and rebuilt from both the insp and insp_sent
                        ' folders. WriteSchema embeds the schema so column types survive reading
                        ' back. If the rebuild fails, SetActiveGSLayer still runs on whatever file
                        ' is left.
                        If File.Exists(gspathfilename) Then
                            DeleteFile2(gspathfilename)
                        End If

                        Dim tgoxml As New GoXMLHandler
                        Dim tds As DataSet = tgoxml.BuildGseXMLMyReports(CheckforSlash(g_RootWebIDPath) & "insp", CheckforSlash(g_RootWebIDPath) & "insp_sent")
                        tds.WriteXml(gspathfilename, XmlWriteMode.WriteSchema)
                    Catch ex As Exception

                    End Try
                End If

                ' The reload uses the tree node's text, not GsLayer, so the tree decides which
                ' layer becomes active.
                g_MapForm.SetActiveGSLayer(Me.treeLayers.SelectedNode.Text)
                ' Resets the refresh indicator to the status strip's normal colour.
                g_MapForm.StatusRefresh.BackColor = g_MapForm.StatusStrip1.BackColor
                ShowWorking(False, "")
            End If
        Catch ex As Exception
            ' Re-enables the main form and closes the working window if anything above throws.
            ShowWorking(False, "")
        End Try
    End Sub

#Region "Constructor"
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

        Try
            Dim s As String = ""
            ' Reads the tile provider template from the user-scope environment. If it is missing,
            ' a default template is written back at user scope so later reads find it.
            s = System.Environment.GetEnvironmentVariable("AVAArcGISProvider", EnvironmentVariableTarget.User)
            If s = "" Or s Is Nothing Then

                s = "http://kygisserver.ky.gov/arcgis/rest/services/WGS84WM_Services/Ky_TCM_Base_WGS84WM/MapServer/tile/{0}/{1}/{2}"
                Environment.SetEnvironmentVariable("AVAArcGISProvider", s, EnvironmentVariableTarget.User)
            End If

        Catch ex As Exception

        End Try
        ResetEMSettings()
        tlAdmin.Visible = False

        SplitContainer1.SplitterDistance = 400
        ' These indexes assume the designer lists hold at least three basemap entries and one
        ' symbol entry.
        cboBasemap.SelectedIndex = 2
        cboSymbol.SelectedIndex = 0
        'Set it up to Support Cancellation
        m_WorkerGetMedia.WorkerSupportsCancellation = True
        ' 30000 ms means the media timer ticks every 30 seconds.
        m_TimerGetMedia.Interval = 30000
    End Sub
#End Region
#Region "Class Level Declarations"
    Private m_GeoSearchActive As Boolean = False
    ' receiving

#End Region

    ''' <summary>
    ''' Runs on a worker thread and creates and connects the shared blob service only when none
    ''' exists yet. If connecting throws, g_Blob is reset to Nothing, so the completion handler
    ''' leaves the connected state untouched and a later run can try again.
    ''' </summary>
    Private Sub m_WorkerCloud_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles m_WorkerCloud.DoWork
        Try
            If g_Blob Is Nothing Then
                g_Blob = New GeoSyncGo.GsGoBlobService
                g_Blob.ConnecttoAzure()
            End If
        Catch ex As Exception
            g_Blob = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Runs back on the UI thread after DoWork and branches on the connection state and the
    ''' manager, support and admin flags.
    ''' </summary>
    Private Sub m_WorkerCloud_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles m_WorkerCloud.RunWorkerCompleted
        lblWelcome2.Visible = False

        ' When g_Blob is Nothing, nothing below runs and the welcome labels keep their earlier
        ' text.
        If Not g_Blob Is Nothing Then

            If (g_Blob.IsConnected) Then

                Me.tlConnected.Image = My.Resources.lighton

                ' Only users who are neither manager nor support get polling. Assigning a new
                ' timer to the event-bound field attaches m_MessageTimer_Tick to it, so inbox
                ' checks begin five seconds later.
                If Not g_IsManager Then
                    If Not g_IsSupport Then
                        Me.m_MessageTimer = New System.Windows.Forms.Timer
                        Me.m_MessageTimer.Interval = 5000
                        Me.m_MessageTimer.Enabled = True
                    End If

                End If

                Me.CheckforUpdates.Enabled = True

                ' Do a check for updates
                If g_IsManager And Not g_IsAdminUser Then
                    Dim ufrm As New frmCheckforUpdate
                    menuAvailable.Visible = ufrm.CheckforUpdate
                    ufrm.Dispose()
                    ufrm = Nothing

                End If

                Me.tlLogon.Enabled = True

                lblWelcome.Text = "Welcome! Sign In..." & vbCrLf & vbCrLf & _
                    "   You are connected to GeoSync Go."
                lblWelcome2.Text = ""

                ' Ordinary users have the welcome labels hidden once they are connected.
                If Not g_IsManager Then
                    lblWelcome.Visible = False
                    lblWelcome2.Visible = False
                End If


                ' The support path has three possible failures: an expired account, a failed
                ' second connection, or no user found. Each one shows a message and stores
                ' Support=False in the startup settings, while success stores True.
                If g_IsSupport Then
                    ' Check for license
                    Dim flag As Boolean = g_Blob.HasAccountExpired(g_SupportObj.WebID, "")
                    ' flag is reused: here it means the account has expired, and after the
                    ' reconnect it means the connection succeeded.
                    If Not flag Then
                        g_BlobSupport = New GsGoBlobService
                        flag = g_BlobSupport.ConnecttoAzure()
                        If flag Then

                            g_SupportDevice = Nothing

                            ' Field and office types look the user up by web ID and password. Any
                            ' other type queries a fixed support account and passes the lowercased
                            ' type as the second argument.
                            If g_SupportObj.Type.ToLower = "field" Or g_SupportObj.Type.ToLower = "office" Then
                                g_BlobSupport.QueryGoUserbyWebID(g_SupportObj.WebID.ToLower, g_SupportObj.PWD)
                            Else
                                g_BlobSupport.QueryGoUser("support@vendor.example", g_SupportObj.Type.ToLower)
                            End If

                            If g_BlobSupport.GoUser Is Nothing Then
                                Me.lblWelcome.Text = "GeoSync Go not connected"
                                Me.lblWelcome.Visible = True
                                Me.lblWelcome2.Text = ""
                                Me.lblWelcome2.Visible = True
                                SaveSetting("GeoSyncGo", "Startup", "Support", "False")

                            Else
                                ' Builds the "supload" screen and parents its panel into the right
                                ' pane of SplitContainer1 before showing it.
                                Me.m_ActiveScreen = New clsScreen1
                                m_ActiveScreen.Type = "supload"
                                Dim tpanel As Panel = m_ActiveScreen.GetScreen
                                If Not tpanel Is Nothing Then
                                    tpanel.Parent = Me.SplitContainer1.Panel2
                                End If
                                m_ActiveScreen.ScreenVisible(True)
                                SaveSetting("GeoSyncGo", "Startup", "Support", "True")
                            End If

                        Else

                            ' fail connecting to the cloud
                            Me.lblWelcome.Text = "GeoSync Go not connected"
                            Me.lblWelcome.Visible = True
                            Me.lblWelcome2.Text = ""
                            Me.lblWelcome2.Visible = True
                            SaveSetting("GeoSyncGo", "Startup", "Support", "False")

                        End If

                    Else
                        ' License Expired
                        Me.lblWelcome.Text = "GeoSync Go Support is not active or expired"
                        Me.lblWelcome.Visible = True
                        Me.lblWelcome2.Text = ""
                        Me.lblWelcome2.Visible = True
                        SaveSetting("GeoSyncGo", "Startup", "Support", "False")
                    End If

                End If

            Else

                ' The service object exists but is not connected. Managers see that the service is
                ' unavailable, while other users get a disconnected-work note that stays hidden.
                If g_IsManager Then


                    Me.lblWelcome.Text = "Could not connect to GeoSync Go"
                    Me.lblWelcome2.Text = "GeoSync Go Manager service is not available."
                    lblWelcome2.Visible = True
                Else

                    Me.lblWelcome.Text = "Could not connect to GeoSync Go"
                    Me.lblWelcome2.Text = "You can work disconnected on previously downloaded projects"
                    lblWelcome2.Visible = False
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows a modal message centred on the main form and returns True unless the dialog's Cancel
    ''' is set. When argYesNo is True, Button2 becomes Yes and Button1 becomes No. For example, a
    ''' form at Left 100 and Width 800 with a dialog 300 wide gives 100 + 400 − 150 = 350.
    ''' </summary>
    Friend Function ShowMessage2(argYesNo As Boolean, argMessage As String) As Boolean
        Dim tfrm As New frmMessage
        ShowMessage2 = False
        tfrm.label1.Text = argMessage
        tfrm.TopLevel = True
        tfrm.FormBorderStyle = FormBorderStyle.SizableToolWindow
        tfrm.StartPosition = FormStartPosition.Manual
        tfrm.Left = modGeoSyncGo.g_Form.Left + (modGeoSyncGo.g_Form.Width / 2) - (tfrm.Width / 2)
        tfrm.Top = modGeoSyncGo.g_Form.Top + (modGeoSyncGo.g_Form.Height / 2) - (tfrm.Height / 2)
        If argYesNo Then
            tfrm.Button2.Text = "Yes"
            tfrm.Button1.Text = "No"
        End If
        tfrm.ShowDialog(modGeoSyncGo.g_Form)
        If tfrm.Cancel Then
            ShowMessage2 = False
        Else
            ShowMessage2 = True
        End If
        tfrm.Dispose()
        tfrm = Nothing
        ' The wait cursor is cleared whatever the user answered.
        modGeoSyncGo.ShowWaitCursor(False)
    End Function

    ''' <summary>
    ''' Reuses a single working window held in m_frmWorking. The False branch disposes it, so the
    ''' next True call creates a fresh one.
    ''' </summary>
    Friend Sub ShowWorking(argTrue As Boolean, argMessage As String)

        If argTrue Then
            If Me.m_frmWorking Is Nothing Then
                Me.m_frmWorking = New frmWorking
            End If
            ' Disabling the main form blocks input while the modeless working window is up, so
            ' every True call must be followed by a False call or the form stays disabled.
            modGeoSyncGo.g_Form.Enabled = False


            Me.m_frmWorking.Label1.Text = argMessage
            m_frmWorking.TopLevel = True
            m_frmWorking.FormBorderStyle = FormBorderStyle.Sizable
            m_frmWorking.StartPosition = FormStartPosition.Manual
            m_frmWorking.Left = modGeoSyncGo.g_Form.Left + (modGeoSyncGo.g_Form.Width / 2) - (m_frmWorking.Width / 2)
            m_frmWorking.Top = modGeoSyncGo.g_Form.Top + (modGeoSyncGo.g_Form.Height / 2) - (m_frmWorking.Height / 2)
            ' Shown modeless so the caller keeps running, and owned by the main form so it stays
            ' on top of it.
            Me.m_frmWorking.Show(modGeoSyncGo.g_Form)
            modGeoSyncGo.ShowWaitCursor(True)
        Else
            modGeoSyncGo.g_Form.Enabled = True
            If Not Me.m_frmWorking Is Nothing Then
                m_frmWorking.Close()
                m_frmWorking.Dispose()
                Me.m_frmWorking = Nothing
            End If
            modGeoSyncGo.ShowWaitCursor(False)
        End If

    End Sub

    ''' <summary>
    ''' Enables the inbox and allows posting only for a private project. It also turns the inbox
    ''' yellow when posts are waiting: managers are checked by their GoUID and everyone else by
    ''' g_DeviceID.
    ''' </summary>
    Private Sub m_MessageTimer_Tick(sender As Object, e As EventArgs) Handles m_MessageTimer.Tick

        Try
            If Not g_Blob Is Nothing Then
                If (g_Blob.IsConnected) Then
                    Me.tlInbox.Enabled = True

                    If g_GoProject IsNot Nothing Then
                        If g_GoProject.ProjectType.ToLower = "private" Then
                            Me.menuPostMessage.Enabled = True
                        Else
                            Me.menuPostMessage.Enabled = False
                        End If
                    Else
                        Me.menuPostMessage.Enabled = False
                    End If

                    If g_IsManager Then
                        If (g_Blob.HasGoPosts(g_Blob.GoUser.GoUID)) Then
                            Me.tlInbox.Image = My.Resources.inbox
                            Me.tlInbox.BackColor = Color.Yellow
                            ' Disabling and then re-enabling only for a private project gives the
                            ' same menu state as the check above.
                            Me.menuPostMessage.Enabled = False
                            If g_GoProject IsNot Nothing Then
                                If g_GoProject.ProjectType.ToLower = "private" Then
                                    Me.menuPostMessage.Enabled = True
                                End If
                            End If

                        Else
                            Me.tlInbox.Image = My.Resources.inboxempty
                            ' An empty inbox takes the connection indicator's background colour.
                            Me.tlInbox.BackColor = tlConnected.BackColor
                        End If
                    Else
                        If g_Blob.HasGoPosts(g_DeviceID) Then
                            Me.tlInbox.Image = My.Resources.inbox
                            Me.tlInbox.BackColor = Color.Yellow
                            Me.menuPostMessage.Enabled = False
                            If g_GoProject IsNot Nothing Then
                                If g_GoProject.ProjectType.ToLower = "private" Then
                                    Me.menuPostMessage.Enabled = True
                                End If
                            End If
                        Else
                            Me.tlInbox.Image = My.Resources.inboxempty
                            Me.tlInbox.BackColor = tlConnected.BackColor
                        End If
                    End If

                End If

            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Creates the message viewer only once, but reloads the posts and rebuilds the post tree on
    ''' every click. The viewer is shown modeless and owned by this form.
    ''' </summary>
    Private Sub menuViewMessages_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuViewMessages.Click
        Try
            If m_frmMessage Is Nothing Then
                m_frmMessage = New frmViewMessages
            End If

            With m_frmMessage
                If g_IsManager Then
                    .LoadPosts()
                Else
                    .LoadPosts()
                End If


                .FillTreePost()
                .Show(CType(Me, Form))
                .TopLevel = True
            End With
        Catch ex As Exception

        End Try

    End Sub

    Private Sub menuPostMessage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuPostMessage.Click
        Try

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Disposing and clearing the field here makes the next menuViewMessages_Click build a new
    ''' viewer instead of reusing a closed one.
    ''' </summary>
    Private Sub m_frmMessage_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles m_frmMessage.FormClosed
        Try
            m_frmMessage.Dispose()
            m_frmMessage = Nothing


        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Enter runs the same handler as the search button.
    ''' </summary>
    Private Sub txtAddressSearch_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtAddressSearch.KeyDown
        If e.KeyCode = Keys.Enter Then
            butAddressSearch_Click(butAddressSearch, New EventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Rebuilt each time the list opens so it follows the current active layer. "All Columns" is
    ''' always at index 0, followed by the column captions of the first table.
    ''' </summary>
    Private Sub cboColumn_DropDown(sender As Object, e As System.EventArgs) Handles cboColumn.DropDown
        Dim col As DataColumn
        cboColumn.Items.Clear()
        cboColumn.Items.Add("All Columns")
        cboColumn.SelectedIndex = 0
        If Not g_MapForm.GetActiveDS Is Nothing Then
            ' builds the search column list from the active gslayer
            For Each col In g_MapForm.GetActiveDS.Tables(0).Columns

                cboColumn.Items.Add(col.Caption)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Picks the first filter option when none is chosen, so the filter never starts with an empty
    ''' option.
    ''' </summary>
    Private Sub txtFilter_GotFocus(sender As Object, e As System.EventArgs) Handles txtFilter.GotFocus
        If Me.cboFilterOption.SelectedIndex < 0 Then
            Me.cboFilterOption.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Passes the chosen column, option, text and the on-screen, polygon and radius flags to
    ''' SearchLayer2, with the last two arguments fixed at False.
    ''' </summary>
    Private Sub butFilter_Click(sender As System.Object, e As System.EventArgs) Handles butFilter.Click
        Try
            If Not g_MapForm.GetActiveDS Is Nothing Then
                modGeoSyncGo.ShowWaitCursor(True)
                ShowWorking(True, "Filtering Active Layer...")
                My.Application.DoEvents()

                g_MapForm.SearchLayer2(CStr(Me.cboColumn.SelectedItem), CStr(Me.cboFilterOption.SelectedItem), Me.txtFilter.Text, Me.chkOnScreen.Checked, Me.chkUseFilterPolygon.Checked, Me.chkUseFilterRadius.Checked, False, False)
                modGeoSyncGo.ShowWaitCursor(False)
            End If
            g_MapForm.GsLayerisFiltered.Checked = True
            ShowWorking(False, "")

        Catch ex As Exception
            modGeoSyncGo.ShowWaitCursor(False)
            ShowWorking(False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Lists only the captions before the first column named muid_g, compared case-insensitively.
    ''' For example, columns Name, Addr, MUID_G, X give Name and Addr, so each list index matches
    ''' the table's column position.
    ''' </summary>
    Private Sub cboToolTip_DropDown(sender As Object, e As System.EventArgs) Handles cboToolTip.DropDown
        Dim col As DataColumn
        cboToolTip.Items.Clear()
        If Not g_MapForm.GetActiveDS Is Nothing Then
            ' builds the search column list from the active gslayer

            For Each col In g_MapForm.GetActiveDS.Tables(0).Columns
                If String.Compare(col.Caption.ToLower, "muid_g") = 0 Then
                    Exit For
                End If

                cboToolTip.Items.Add(col.Caption)

            Next
        End If
        If cboToolTip.Items.Count > 0 Then
            cboToolTip.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Resets the filter text, the on-screen flag, the filtered mark and EM, then prepares the
    ''' renderer and symbol, rebuilds My Reports if needed, and activates the selected layer.
    ''' </summary>
    Private Sub treeLayers_AfterSelect(sender As System.Object, e As System.Windows.Forms.TreeViewEventArgs) Handles treeLayers.AfterSelect

        Try
            ' Set renderer
            txtFilter.Text = ""
            Me.chkOnScreen.Checked = False
            If g_MapForm.GetActiveDS Is Nothing Then
                Me.cboSymbol.SelectedIndex = 0
            End If


            g_MapForm.GsLayerisFiltered.Checked = False


            ' Reset EM 
            g_EM.Active = False

            ' Removes any "Renderer" entry left by the previous layer. The loop exits right after
            ' RemoveAt because changing the collection during For Each would throw.
            Dim indexrenderer As Integer = 0
            Dim obj As Object
            For Each obj In Me.cboSymbol.Items
                If obj.ToString.ToUpper = "RENDERER" Then
                    Me.cboSymbol.SelectedIndex = 0
                    Me.cboSymbol.Items.RemoveAt(indexrenderer)
                    Exit For
                Else
                    indexrenderer = indexrenderer + 1
                End If

            Next
            g_MapForm.GsRenderer.LayerName = Me.treeLayers.SelectedNode.Text
            g_MapForm.GsRenderer.IsActiveLayer = True
            If Not g_IsManager Then

                ' Non-manager layer names may end in ".enc". Four characters are dropped, so
                ' "Roads.enc" becomes "Roads", before ResetRendererPC runs. Managers use
                ' ResetRenderer with the full name.
                If treeLayers.SelectedNode.Text.ToLower.EndsWith(".enc") Then
                    Dim tstr As String = g_MapForm.GsRenderer.LayerName
                    ' remove .enc
                    tstr = tstr.Substring(0, tstr.Length - 4)
                    g_MapForm.GsRenderer.LayerName = tstr

                End If
                g_MapForm.GsRenderer.ResetRendererPC()

            Else
                g_MapForm.GsRenderer.ResetRenderer()
            End If

            ' An active renderer adds "Renderer" and selects it. Otherwise, when index 0 or
            ' nothing is selected, the symbol falls back to the saved DefaultSymbol preference.
            If g_MapForm.GsRenderer.Active Then
                Me.cboSymbol.Items.Add("Renderer")
                Me.cboSymbol.SelectedIndex = Me.cboSymbol.Items.Count - 1
            Else
                Try

                    If Me.cboSymbol.SelectedIndex <= 0 Then
                        ' Setting Text selects the matching item when one exists. Any error falls
                        ' back to index 0.
                        Me.cboSymbol.Text = GetSetting("GeoSyncGo", "Preferences", "DefaultSymbol", "Location Marker")
                    End If

                Catch ex As Exception
                    Me.cboSymbol.SelectedIndex = 0
                End Try

            End If


            ShowWaitCursor(True)
            Me.cboToolTip.Items.Clear()
            g_MapForm.TabControl1.SelectedIndex = 0


            ShowWorking(True, "Setting Active Layer...")

            My.Application.DoEvents()


            ' Same delete-and-rebuild of My Reports from the insp and insp_sent folders as after
            ' report creation.
            If treeLayers.SelectedNode.Text.ToLower.StartsWith("my reports") Then

                Try

                    Dim gspathfilename As String = CheckforSlash(g_RootWebIDPath) & "GeoSearchLayers\My Reports.gse.xml"

                    If File.Exists(gspathfilename) Then
                        DeleteFile2(gspathfilename)
                    End If

                    Dim tgoxml As New GoXMLHandler
                    Dim tds As DataSet = tgoxml.BuildGseXMLMyReports(CheckforSlash(g_RootWebIDPath) & "insp", CheckforSlash(g_RootWebIDPath) & "insp_sent")
                    tds.WriteXml(gspathfilename, XmlWriteMode.WriteSchema)


                Catch ex As Exception

                End Try

            End If

            g_InitialLoad = True

            g_MapForm.SetActiveGSLayer(Me.treeLayers.SelectedNode.Text)
            g_MapForm.StatusRefresh.BackColor = g_MapForm.StatusStrip1.BackColor

            modGeoSyncGo.ShowWaitCursor(False)
        Catch ex As Exception
            modGeoSyncGo.ShowWaitCursor(False)
        End Try


        ' Placed outside the Try so the working window closes and the main form is re-enabled even
        ' after an error.
        ShowWorking(False, "")

    End Sub

    ''' <summary>
    ''' Uses the same ".enc" handling as the active layer but marks this renderer as inactive.
    ''' SetActiveReferenceLayer receives the unstripped item text.
    ''' </summary>
    Private Sub cboRefLayer_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboRefLayer.SelectedIndexChanged
        Try
            modGeoSyncGo.ShowWaitCursor(True)

            g_MapForm.RefRenderer.LayerName = Me.cboRefLayer.SelectedItem
            g_MapForm.RefRenderer.IsActiveLayer = False
            If Not g_IsManager Then
                If Me.cboRefLayer.SelectedItem.ToString.ToLower.EndsWith(".enc") Then
                    Dim tstr As String = g_MapForm.RefRenderer.LayerName
                    ' remove .enc
                    tstr = tstr.Substring(0, tstr.Length - 4)
                    g_MapForm.RefRenderer.LayerName = tstr

                End If
                g_MapForm.RefRenderer.ResetRendererPC()
            Else
                g_MapForm.RefRenderer.ResetRenderer()
            End If

            g_MapForm.SetActiveReferenceLayer(Me.cboRefLayer.SelectedItem)
            modGeoSyncGo.ShowWaitCursor(False)
        Catch ex As Exception
            modGeoSyncGo.ShowWaitCursor(False)
        End Try


    End Sub

    Private Sub cboToolTip_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboToolTip.SelectedIndexChanged
        Try
            ' The selected index is used as a column index, which is valid because the list was
            ' built in column order and stopped before muid_g.
            g_MapForm.ToolTipColumn = Me.cboToolTip.SelectedIndex
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Val reads the leading number, so "2.5km" gives 2.5. Zero, negative or non-numeric text such
    ''' as "abc" sets g_Radius to 0.001 instead, and the map is then redrawn.
    ''' </summary>
    Private Sub txtRadius_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtRadius.TextChanged
        If Val(txtRadius.Text) > 0 Then
            g_Radius = Val(txtRadius.Text)
        Else
            g_Radius = 0.001
        End If

        If Not g_MapForm Is Nothing Then
            g_MapForm.MainMap.Refresh()
        End If
    End Sub

End Class
