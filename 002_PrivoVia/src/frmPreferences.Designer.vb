<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPreferences
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPreferences))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.chkEnableSync = New System.Windows.Forms.CheckBox()
        Me.chkLinkReports = New System.Windows.Forms.CheckBox()
        Me.chkLinkMedia = New System.Windows.Forms.CheckBox()
        Me.chkFeatureEdit2 = New System.Windows.Forms.CheckBox()
        Me.chkFeatureEdit = New System.Windows.Forms.CheckBox()
        Me.chkLocalDashboardConfig = New System.Windows.Forms.CheckBox()
        Me.txtRefreshInterval2 = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.chkAutoRefreshLayers2 = New System.Windows.Forms.CheckBox()
        Me.chkMasterTimer2 = New System.Windows.Forms.CheckBox()
        Me.chkMasterTimer = New System.Windows.Forms.CheckBox()
        Me.txtRefreshInterval = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.chkAutoRefreshLayers = New System.Windows.Forms.CheckBox()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.chkGPSAutoRotate = New System.Windows.Forms.CheckBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtGPSTracking = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.UpDownFar = New System.Windows.Forms.NumericUpDown()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.UpDownZoomClose = New System.Windows.Forms.NumericUpDown()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.chkAllowLayerGroups = New System.Windows.Forms.CheckBox()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtUserMediaFolder = New System.Windows.Forms.TextBox()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtDropBoxPath = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cboSymbol = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtMediaRoot = New System.Windows.Forms.TextBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.TreeView1 = New System.Windows.Forms.TreeView()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtCustomCredits = New System.Windows.Forms.TextBox()
        Me.txtArcGISService = New System.Windows.Forms.ComboBox()
        Me.txtCustomProvider = New System.Windows.Forms.TextBox()
        Me.radCustom2 = New System.Windows.Forms.RadioButton()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.radCustom1 = New System.Windows.Forms.RadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtLocalProvider = New System.Windows.Forms.TextBox()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.cboServerName = New System.Windows.Forms.ComboBox()
        Me.cboRefreshODBC = New System.Windows.Forms.ComboBox()
        Me.butODBCName = New System.Windows.Forms.Button()
        Me.txtODBC = New System.Windows.Forms.TextBox()
        Me.butEditODBC = New System.Windows.Forms.Button()
        Me.butDeleteODBC = New System.Windows.Forms.Button()
        Me.butAddODBC = New System.Windows.Forms.Button()
        Me.TreeView2 = New System.Windows.Forms.TreeView()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.TabControl1.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.UpDownFar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UpDownZoomClose, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(628, 349)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.chkEnableSync)
        Me.TabPage6.Controls.Add(Me.chkLinkReports)
        Me.TabPage6.Controls.Add(Me.chkLinkMedia)
        Me.TabPage6.Controls.Add(Me.chkFeatureEdit2)
        Me.TabPage6.Controls.Add(Me.chkFeatureEdit)
        Me.TabPage6.Controls.Add(Me.chkLocalDashboardConfig)
        Me.TabPage6.Controls.Add(Me.txtRefreshInterval2)
        Me.TabPage6.Controls.Add(Me.Label9)
        Me.TabPage6.Controls.Add(Me.chkAutoRefreshLayers2)
        Me.TabPage6.Controls.Add(Me.chkMasterTimer2)
        Me.TabPage6.Controls.Add(Me.chkMasterTimer)
        Me.TabPage6.Controls.Add(Me.txtRefreshInterval)
        Me.TabPage6.Controls.Add(Me.Label4)
        Me.TabPage6.Controls.Add(Me.chkAutoRefreshLayers)
        Me.TabPage6.Location = New System.Drawing.Point(4, 24)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(620, 321)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = "General"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'chkEnableSync
        '
        Me.chkEnableSync.AutoSize = True
        Me.chkEnableSync.Location = New System.Drawing.Point(378, 107)
        Me.chkEnableSync.Name = "chkEnableSync"
        Me.chkEnableSync.Size = New System.Drawing.Size(231, 19)
        Me.chkEnableSync.TabIndex = 27
        Me.chkEnableSync.Text = "Enable Sync Reports and Media Option"
        Me.chkEnableSync.UseVisualStyleBackColor = True
        Me.chkEnableSync.Visible = False
        '
        'chkLinkReports
        '
        Me.chkLinkReports.AutoSize = True
        Me.chkLinkReports.Checked = True
        Me.chkLinkReports.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkLinkReports.Location = New System.Drawing.Point(378, 54)
        Me.chkLinkReports.Name = "chkLinkReports"
        Me.chkLinkReports.Size = New System.Drawing.Size(198, 19)
        Me.chkLinkReports.TabIndex = 26
        Me.chkLinkReports.Text = "Link Reports to Features Allowed"
        Me.chkLinkReports.UseVisualStyleBackColor = True
        Me.chkLinkReports.Visible = False
        '
        'chkLinkMedia
        '
        Me.chkLinkMedia.AutoSize = True
        Me.chkLinkMedia.Checked = True
        Me.chkLinkMedia.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkLinkMedia.Location = New System.Drawing.Point(378, 29)
        Me.chkLinkMedia.Name = "chkLinkMedia"
        Me.chkLinkMedia.Size = New System.Drawing.Size(191, 19)
        Me.chkLinkMedia.TabIndex = 25
        Me.chkLinkMedia.Text = "Link Media to Features Allowed"
        Me.chkLinkMedia.UseVisualStyleBackColor = True
        Me.chkLinkMedia.Visible = False
        '
        'chkFeatureEdit2
        '
        Me.chkFeatureEdit2.AutoSize = True
        Me.chkFeatureEdit2.Location = New System.Drawing.Point(42, 214)
        Me.chkFeatureEdit2.Name = "chkFeatureEdit2"
        Me.chkFeatureEdit2.Size = New System.Drawing.Size(297, 19)
        Me.chkFeatureEdit2.TabIndex = 24
        Me.chkFeatureEdit2.Text = "GO .NET: Feature Editing (Add, Move, Edit) Allowed"
        Me.chkFeatureEdit2.UseVisualStyleBackColor = True
        '
        'chkFeatureEdit
        '
        Me.chkFeatureEdit.AutoSize = True
        Me.chkFeatureEdit.Location = New System.Drawing.Point(42, 92)
        Me.chkFeatureEdit.Name = "chkFeatureEdit"
        Me.chkFeatureEdit.Size = New System.Drawing.Size(315, 19)
        Me.chkFeatureEdit.TabIndex = 23
        Me.chkFeatureEdit.Text = "GO Desktop: Feature Editing (Add, Move, Edit) Allowed"
        Me.chkFeatureEdit.UseVisualStyleBackColor = True
        '
        'chkLocalDashboardConfig
        '
        Me.chkLocalDashboardConfig.AutoSize = True
        Me.chkLocalDashboardConfig.Location = New System.Drawing.Point(35, 286)
        Me.chkLocalDashboardConfig.Name = "chkLocalDashboardConfig"
        Me.chkLocalDashboardConfig.Size = New System.Drawing.Size(191, 19)
        Me.chkLocalDashboardConfig.TabIndex = 22
        Me.chkLocalDashboardConfig.Text = "Local Dashboard Configuration"
        Me.chkLocalDashboardConfig.UseVisualStyleBackColor = True
        Me.chkLocalDashboardConfig.Visible = False
        '
        'txtRefreshInterval2
        '
        Me.txtRefreshInterval2.Location = New System.Drawing.Point(231, 185)
        Me.txtRefreshInterval2.Name = "txtRefreshInterval2"
        Me.txtRefreshInterval2.Size = New System.Drawing.Size(37, 23)
        Me.txtRefreshInterval2.TabIndex = 21
        Me.txtRefreshInterval2.Text = "60"
        Me.txtRefreshInterval2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(274, 188)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(100, 15)
        Me.Label9.TabIndex = 20
        Me.Label9.Text = "Interval (seconds)"
        '
        'chkAutoRefreshLayers2
        '
        Me.chkAutoRefreshLayers2.AutoSize = True
        Me.chkAutoRefreshLayers2.Location = New System.Drawing.Point(42, 187)
        Me.chkAutoRefreshLayers2.Name = "chkAutoRefreshLayers2"
        Me.chkAutoRefreshLayers2.Size = New System.Drawing.Size(184, 19)
        Me.chkAutoRefreshLayers2.TabIndex = 19
        Me.chkAutoRefreshLayers2.Text = "Auto Refresh Workflow Layers"
        Me.chkAutoRefreshLayers2.UseVisualStyleBackColor = True
        '
        'chkMasterTimer2
        '
        Me.chkMasterTimer2.AutoSize = True
        Me.chkMasterTimer2.Location = New System.Drawing.Point(42, 164)
        Me.chkMasterTimer2.Name = "chkMasterTimer2"
        Me.chkMasterTimer2.Size = New System.Drawing.Size(164, 19)
        Me.chkMasterTimer2.TabIndex = 18
        Me.chkMasterTimer2.Text = "Go .NET: Master Timer On"
        Me.chkMasterTimer2.UseVisualStyleBackColor = True
        '
        'chkMasterTimer
        '
        Me.chkMasterTimer.AutoSize = True
        Me.chkMasterTimer.Location = New System.Drawing.Point(41, 44)
        Me.chkMasterTimer.Name = "chkMasterTimer"
        Me.chkMasterTimer.Size = New System.Drawing.Size(182, 19)
        Me.chkMasterTimer.TabIndex = 17
        Me.chkMasterTimer.Text = "Go Desktop: Master Timer On"
        Me.chkMasterTimer.UseVisualStyleBackColor = True
        '
        'txtRefreshInterval
        '
        Me.txtRefreshInterval.Location = New System.Drawing.Point(231, 65)
        Me.txtRefreshInterval.Name = "txtRefreshInterval"
        Me.txtRefreshInterval.Size = New System.Drawing.Size(37, 23)
        Me.txtRefreshInterval.TabIndex = 16
        Me.txtRefreshInterval.Text = "60"
        Me.txtRefreshInterval.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(274, 68)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(100, 15)
        Me.Label4.TabIndex = 15
        Me.Label4.Text = "Interval (seconds)"
        '
        'chkAutoRefreshLayers
        '
        Me.chkAutoRefreshLayers.AutoSize = True
        Me.chkAutoRefreshLayers.Location = New System.Drawing.Point(41, 67)
        Me.chkAutoRefreshLayers.Name = "chkAutoRefreshLayers"
        Me.chkAutoRefreshLayers.Size = New System.Drawing.Size(184, 19)
        Me.chkAutoRefreshLayers.TabIndex = 14
        Me.chkAutoRefreshLayers.Text = "Auto Refresh Workflow Layers"
        Me.chkAutoRefreshLayers.UseVisualStyleBackColor = True
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.chkGPSAutoRotate)
        Me.TabPage1.Controls.Add(Me.Label14)
        Me.TabPage1.Controls.Add(Me.txtGPSTracking)
        Me.TabPage1.Controls.Add(Me.Label13)
        Me.TabPage1.Controls.Add(Me.UpDownFar)
        Me.TabPage1.Controls.Add(Me.Label11)
        Me.TabPage1.Controls.Add(Me.UpDownZoomClose)
        Me.TabPage1.Controls.Add(Me.Label10)
        Me.TabPage1.Controls.Add(Me.chkAllowLayerGroups)
        Me.TabPage1.Controls.Add(Me.Button11)
        Me.TabPage1.Controls.Add(Me.Button10)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.txtUserMediaFolder)
        Me.TabPage1.Controls.Add(Me.Button9)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.txtDropBoxPath)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.cboSymbol)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.Button7)
        Me.TabPage1.Controls.Add(Me.Button6)
        Me.TabPage1.Controls.Add(Me.Button3)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.txtMediaRoot)
        Me.TabPage1.Location = New System.Drawing.Point(4, 24)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(620, 321)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Media and Display"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'chkGPSAutoRotate
        '
        Me.chkGPSAutoRotate.AutoSize = True
        Me.chkGPSAutoRotate.Location = New System.Drawing.Point(407, 116)
        Me.chkGPSAutoRotate.Name = "chkGPSAutoRotate"
        Me.chkGPSAutoRotate.Size = New System.Drawing.Size(113, 19)
        Me.chkGPSAutoRotate.TabIndex = 25
        Me.chkGPSAutoRotate.Text = "GPS Auto Rotate"
        Me.chkGPSAutoRotate.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(242, 96)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(76, 15)
        Me.Label14.TabIndex = 24
        Me.Label14.Text = "GPS Tracking"
        '
        'txtGPSTracking
        '
        Me.txtGPSTracking.Location = New System.Drawing.Point(245, 114)
        Me.txtGPSTracking.Name = "txtGPSTracking"
        Me.txtGPSTracking.Size = New System.Drawing.Size(37, 23)
        Me.txtGPSTracking.TabIndex = 23
        Me.txtGPSTracking.Text = "5"
        Me.txtGPSTracking.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(288, 117)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(100, 15)
        Me.Label13.TabIndex = 22
        Me.Label13.Text = "Interval (seconds)"
        '
        'UpDownFar
        '
        Me.UpDownFar.Location = New System.Drawing.Point(123, 115)
        Me.UpDownFar.Maximum = New Decimal(New Integer() {18, 0, 0, 0})
        Me.UpDownFar.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.UpDownFar.Name = "UpDownFar"
        Me.UpDownFar.Size = New System.Drawing.Size(95, 23)
        Me.UpDownFar.TabIndex = 21
        Me.UpDownFar.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(120, 97)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(88, 15)
        Me.Label11.TabIndex = 20
        Me.Label11.Text = "Zoom Far Level"
        '
        'UpDownZoomClose
        '
        Me.UpDownZoomClose.Location = New System.Drawing.Point(13, 115)
        Me.UpDownZoomClose.Maximum = New Decimal(New Integer() {18, 0, 0, 0})
        Me.UpDownZoomClose.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.UpDownZoomClose.Name = "UpDownZoomClose"
        Me.UpDownZoomClose.Size = New System.Drawing.Size(95, 23)
        Me.UpDownZoomClose.TabIndex = 19
        Me.UpDownZoomClose.Value = New Decimal(New Integer() {15, 0, 0, 0})
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(10, 97)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(101, 15)
        Me.Label10.TabIndex = 18
        Me.Label10.Text = "Zoom Close Level"
        '
        'chkAllowLayerGroups
        '
        Me.chkAllowLayerGroups.AutoSize = True
        Me.chkAllowLayerGroups.Location = New System.Drawing.Point(310, 64)
        Me.chkAllowLayerGroups.Name = "chkAllowLayerGroups"
        Me.chkAllowLayerGroups.Size = New System.Drawing.Size(128, 19)
        Me.chkAllowLayerGroups.TabIndex = 17
        Me.chkAllowLayerGroups.Text = "Allow Layer Groups"
        Me.chkAllowLayerGroups.UseVisualStyleBackColor = True
        Me.chkAllowLayerGroups.Visible = False
        '
        'Button11
        '
        Me.Button11.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button11.Location = New System.Drawing.Point(8, 216)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(52, 23)
        Me.Button11.TabIndex = 16
        Me.Button11.Text = "Clear"
        Me.Button11.UseVisualStyleBackColor = True
        '
        'Button10
        '
        Me.Button10.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button10.Location = New System.Drawing.Point(562, 216)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(52, 23)
        Me.Button10.TabIndex = 15
        Me.Button10.Text = "..."
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(10, 198)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(245, 15)
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "User Media Path - Overrides Root Media Path"
        '
        'txtUserMediaFolder
        '
        Me.txtUserMediaFolder.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtUserMediaFolder.Location = New System.Drawing.Point(66, 216)
        Me.txtUserMediaFolder.Name = "txtUserMediaFolder"
        Me.txtUserMediaFolder.ReadOnly = True
        Me.txtUserMediaFolder.Size = New System.Drawing.Size(492, 23)
        Me.txtUserMediaFolder.TabIndex = 13
        '
        'Button9
        '
        Me.Button9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button9.Location = New System.Drawing.Point(562, 264)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(52, 23)
        Me.Button9.TabIndex = 12
        Me.Button9.Text = "..."
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(10, 246)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(149, 15)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "Local Cloud Sharing Folder"
        '
        'txtDropBoxPath
        '
        Me.txtDropBoxPath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDropBoxPath.Location = New System.Drawing.Point(8, 264)
        Me.txtDropBoxPath.Name = "txtDropBoxPath"
        Me.txtDropBoxPath.ReadOnly = True
        Me.txtDropBoxPath.Size = New System.Drawing.Size(550, 23)
        Me.txtDropBoxPath.TabIndex = 10
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(10, 14)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(319, 15)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "Note: Changes will be applied next time a project is opened"
        '
        'cboSymbol
        '
        Me.cboSymbol.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboSymbol.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSymbol.FormattingEnabled = True
        Me.cboSymbol.Items.AddRange(New Object() {"Location Marker", "Circle", "Square", "Triangle"})
        Me.cboSymbol.Location = New System.Drawing.Point(8, 62)
        Me.cboSymbol.Name = "cboSymbol"
        Me.cboSymbol.Size = New System.Drawing.Size(296, 23)
        Me.cboSymbol.TabIndex = 8
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(10, 44)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(88, 15)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "Default Symbol"
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(501, 43)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(75, 23)
        Me.Button7.TabIndex = 4
        Me.Button7.Text = "decrypt"
        Me.Button7.UseVisualStyleBackColor = True
        Me.Button7.Visible = False
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(501, 14)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(75, 23)
        Me.Button6.TabIndex = 3
        Me.Button6.Text = "encrypt"
        Me.Button6.UseVisualStyleBackColor = True
        Me.Button6.Visible = False
        '
        'Button3
        '
        Me.Button3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button3.Location = New System.Drawing.Point(562, 161)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(52, 23)
        Me.Button3.TabIndex = 2
        Me.Button3.Text = "..."
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 143)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(98, 15)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Root Media Path "
        '
        'txtMediaRoot
        '
        Me.txtMediaRoot.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMediaRoot.Location = New System.Drawing.Point(8, 161)
        Me.txtMediaRoot.Name = "txtMediaRoot"
        Me.txtMediaRoot.ReadOnly = True
        Me.txtMediaRoot.Size = New System.Drawing.Size(550, 23)
        Me.txtMediaRoot.TabIndex = 0
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.TextBox1)
        Me.TabPage2.Controls.Add(Me.CheckBox1)
        Me.TabPage2.Controls.Add(Me.Button4)
        Me.TabPage2.Controls.Add(Me.Button1)
        Me.TabPage2.Controls.Add(Me.TreeView1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 24)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(620, 321)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Map Cache"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox1.Location = New System.Drawing.Point(17, 270)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Size = New System.Drawing.Size(582, 23)
        Me.TextBox1.TabIndex = 4
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(136, 33)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(214, 19)
        Me.CheckBox1.TabIndex = 3
        Me.CheckBox1.Text = "Use Project Cache when Map Loads"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.AutoSize = True
        Me.Button4.Image = My.Resources.Resources.delete
        Me.Button4.Location = New System.Drawing.Point(53, 26)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(30, 30)
        Me.Button4.TabIndex = 2
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.AutoSize = True
        Me.Button1.Image = My.Resources.Resources.add
        Me.Button1.Location = New System.Drawing.Point(17, 26)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(30, 30)
        Me.Button1.TabIndex = 1
        Me.Button1.UseVisualStyleBackColor = True
        '
        'TreeView1
        '
        Me.TreeView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TreeView1.Location = New System.Drawing.Point(17, 62)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.Size = New System.Drawing.Size(582, 202)
        Me.TreeView1.TabIndex = 0
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.Label12)
        Me.TabPage4.Controls.Add(Me.txtCustomCredits)
        Me.TabPage4.Controls.Add(Me.txtArcGISService)
        Me.TabPage4.Controls.Add(Me.txtCustomProvider)
        Me.TabPage4.Controls.Add(Me.radCustom2)
        Me.TabPage4.Controls.Add(Me.Button8)
        Me.TabPage4.Controls.Add(Me.radCustom1)
        Me.TabPage4.Controls.Add(Me.Label3)
        Me.TabPage4.Controls.Add(Me.Button5)
        Me.TabPage4.Controls.Add(Me.Label2)
        Me.TabPage4.Controls.Add(Me.txtLocalProvider)
        Me.TabPage4.Location = New System.Drawing.Point(4, 24)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(620, 321)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Map Provider"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(8, 262)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(89, 15)
        Me.Label12.TabIndex = 15
        Me.Label12.Text = "Custom Credits"
        '
        'txtCustomCredits
        '
        Me.txtCustomCredits.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCustomCredits.Location = New System.Drawing.Point(11, 280)
        Me.txtCustomCredits.Name = "txtCustomCredits"
        Me.txtCustomCredits.Size = New System.Drawing.Size(541, 23)
        Me.txtCustomCredits.TabIndex = 14
        '
        'txtArcGISService
        '
        Me.txtArcGISService.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtArcGISService.FormattingEnabled = True
        Me.txtArcGISService.Location = New System.Drawing.Point(13, 176)
        Me.txtArcGISService.Name = "txtArcGISService"
        Me.txtArcGISService.Size = New System.Drawing.Size(541, 23)
        Me.txtArcGISService.TabIndex = 13
        '
        'txtCustomProvider
        '
        Me.txtCustomProvider.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCustomProvider.Location = New System.Drawing.Point(13, 227)
        Me.txtCustomProvider.Name = "txtCustomProvider"
        Me.txtCustomProvider.ReadOnly = True
        Me.txtCustomProvider.Size = New System.Drawing.Size(541, 23)
        Me.txtCustomProvider.TabIndex = 9
        '
        'radCustom2
        '
        Me.radCustom2.AutoSize = True
        Me.radCustom2.Location = New System.Drawing.Point(13, 205)
        Me.radCustom2.Name = "radCustom2"
        Me.radCustom2.Size = New System.Drawing.Size(107, 19)
        Me.radCustom2.TabIndex = 12
        Me.radCustom2.Text = "Local Map Tiles"
        Me.radCustom2.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button8.Location = New System.Drawing.Point(560, 227)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(52, 23)
        Me.Button8.TabIndex = 11
        Me.Button8.Text = "..."
        Me.Button8.UseVisualStyleBackColor = True
        '
        'radCustom1
        '
        Me.radCustom1.AutoSize = True
        Me.radCustom1.Checked = True
        Me.radCustom1.Location = New System.Drawing.Point(13, 154)
        Me.radCustom1.Name = "radCustom1"
        Me.radCustom1.Size = New System.Drawing.Size(265, 19)
        Me.radCustom1.TabIndex = 8
        Me.radCustom1.TabStop = True
        Me.radCustom1.Text = "Map Tile Service (OSM or ArcGIS Rest Service)"
        Me.radCustom1.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(10, 136)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(333, 15)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Custom Provider (Local Map Tiles or Web Map Tile Service)"
        '
        'Button5
        '
        Me.Button5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button5.Location = New System.Drawing.Point(560, 75)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(52, 23)
        Me.Button5.TabIndex = 5
        Me.Button5.Text = "..."
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(10, 57)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(131, 15)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Local Map Tile Provider"
        '
        'txtLocalProvider
        '
        Me.txtLocalProvider.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLocalProvider.Location = New System.Drawing.Point(13, 75)
        Me.txtLocalProvider.Name = "txtLocalProvider"
        Me.txtLocalProvider.Size = New System.Drawing.Size(541, 23)
        Me.txtLocalProvider.TabIndex = 3
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.cboServerName)
        Me.TabPage5.Controls.Add(Me.cboRefreshODBC)
        Me.TabPage5.Controls.Add(Me.butODBCName)
        Me.TabPage5.Controls.Add(Me.txtODBC)
        Me.TabPage5.Controls.Add(Me.butEditODBC)
        Me.TabPage5.Controls.Add(Me.butDeleteODBC)
        Me.TabPage5.Controls.Add(Me.butAddODBC)
        Me.TabPage5.Controls.Add(Me.TreeView2)
        Me.TabPage5.Location = New System.Drawing.Point(4, 24)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(620, 321)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Database Connections"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'cboServerName
        '
        Me.cboServerName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboServerName.FormattingEnabled = True
        Me.cboServerName.Items.AddRange(New Object() {"GeoSyncGoCloud"})
        Me.cboServerName.Location = New System.Drawing.Point(352, 32)
        Me.cboServerName.Name = "cboServerName"
        Me.cboServerName.Size = New System.Drawing.Size(249, 23)
        Me.cboServerName.TabIndex = 15
        '
        'cboRefreshODBC
        '
        Me.cboRefreshODBC.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRefreshODBC.FormattingEnabled = True
        Me.cboRefreshODBC.Items.AddRange(New Object() {"Update Only (No ADD or DELETE)", "Replace Layer (Full Update)"})
        Me.cboRefreshODBC.Location = New System.Drawing.Point(181, 32)
        Me.cboRefreshODBC.Name = "cboRefreshODBC"
        Me.cboRefreshODBC.Size = New System.Drawing.Size(165, 23)
        Me.cboRefreshODBC.TabIndex = 14
        '
        'butODBCName
        '
        Me.butODBCName.AutoSize = True
        Me.butODBCName.Image = CType(resources.GetObject("butODBCName.Image"), System.Drawing.Image)
        Me.butODBCName.Location = New System.Drawing.Point(19, 275)
        Me.butODBCName.Name = "butODBCName"
        Me.butODBCName.Size = New System.Drawing.Size(30, 30)
        Me.butODBCName.TabIndex = 10
        Me.butODBCName.UseVisualStyleBackColor = True
        '
        'txtODBC
        '
        Me.txtODBC.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtODBC.Location = New System.Drawing.Point(55, 280)
        Me.txtODBC.Name = "txtODBC"
        Me.txtODBC.Size = New System.Drawing.Size(546, 23)
        Me.txtODBC.TabIndex = 9
        '
        'butEditODBC
        '
        Me.butEditODBC.AutoSize = True
        Me.butEditODBC.Image = CType(resources.GetObject("butEditODBC.Image"), System.Drawing.Image)
        Me.butEditODBC.Location = New System.Drawing.Point(134, 27)
        Me.butEditODBC.Name = "butEditODBC"
        Me.butEditODBC.Size = New System.Drawing.Size(30, 30)
        Me.butEditODBC.TabIndex = 8
        Me.butEditODBC.UseVisualStyleBackColor = True
        '
        'butDeleteODBC
        '
        Me.butDeleteODBC.AutoSize = True
        Me.butDeleteODBC.Image = My.Resources.Resources.delete
        Me.butDeleteODBC.Location = New System.Drawing.Point(55, 27)
        Me.butDeleteODBC.Name = "butDeleteODBC"
        Me.butDeleteODBC.Size = New System.Drawing.Size(30, 30)
        Me.butDeleteODBC.TabIndex = 7
        Me.butDeleteODBC.UseVisualStyleBackColor = True
        '
        'butAddODBC
        '
        Me.butAddODBC.AutoSize = True
        Me.butAddODBC.Image = My.Resources.Resources.add
        Me.butAddODBC.Location = New System.Drawing.Point(19, 27)
        Me.butAddODBC.Name = "butAddODBC"
        Me.butAddODBC.Size = New System.Drawing.Size(30, 30)
        Me.butAddODBC.TabIndex = 6
        Me.butAddODBC.UseVisualStyleBackColor = True
        '
        'TreeView2
        '
        Me.TreeView2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TreeView2.ImageIndex = 1
        Me.TreeView2.ImageList = Me.ImageList1
        Me.TreeView2.Location = New System.Drawing.Point(19, 63)
        Me.TreeView2.Name = "TreeView2"
        Me.TreeView2.SelectedImageIndex = 2
        Me.TreeView2.Size = New System.Drawing.Size(582, 206)
        Me.TreeView2.TabIndex = 5
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "folder_view.png")
        Me.ImageList1.Images.SetKeyName(1, "arrow_right_blue.png")
        Me.ImageList1.Images.SetKeyName(2, "check2.png")
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Button2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 349)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(628, 81)
        Me.Panel1.TabIndex = 1
        '
        'Button2
        '
        Me.Button2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button2.Location = New System.Drawing.Point(527, 15)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(89, 37)
        Me.Button2.TabIndex = 1
        Me.Button2.Text = "OK"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'frmPreferences
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(628, 430)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Name = "frmPreferences"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Preferences"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.UpDownFar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UpDownZoomClose, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtMediaRoot As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtLocalProvider As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents butEditODBC As System.Windows.Forms.Button
    Friend WithEvents butDeleteODBC As System.Windows.Forms.Button
    Friend WithEvents butAddODBC As System.Windows.Forms.Button
    Friend WithEvents TreeView2 As System.Windows.Forms.TreeView
    Friend WithEvents butODBCName As System.Windows.Forms.Button
    Friend WithEvents txtODBC As System.Windows.Forms.TextBox
    Friend WithEvents cboRefreshODBC As System.Windows.Forms.ComboBox
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents chkMasterTimer As System.Windows.Forms.CheckBox
    Friend WithEvents txtRefreshInterval As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents chkAutoRefreshLayers As System.Windows.Forms.CheckBox
    Friend WithEvents radCustom2 As System.Windows.Forms.RadioButton
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents txtCustomProvider As System.Windows.Forms.TextBox
    Friend WithEvents radCustom1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cboSymbol As System.Windows.Forms.ComboBox
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtDropBoxPath As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtUserMediaFolder As System.Windows.Forms.TextBox
    Friend WithEvents chkAllowLayerGroups As System.Windows.Forms.CheckBox
    Friend WithEvents chkMasterTimer2 As System.Windows.Forms.CheckBox
    Friend WithEvents txtRefreshInterval2 As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents chkAutoRefreshLayers2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkLocalDashboardConfig As System.Windows.Forms.CheckBox
    Friend WithEvents cboServerName As System.Windows.Forms.ComboBox
    Friend WithEvents chkEnableSync As System.Windows.Forms.CheckBox
    Friend WithEvents chkLinkReports As System.Windows.Forms.CheckBox
    Friend WithEvents chkLinkMedia As System.Windows.Forms.CheckBox
    Friend WithEvents chkFeatureEdit2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkFeatureEdit As System.Windows.Forms.CheckBox
    Friend WithEvents UpDownZoomClose As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents UpDownFar As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtArcGISService As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtCustomCredits As System.Windows.Forms.TextBox
    Friend WithEvents chkGPSAutoRotate As System.Windows.Forms.CheckBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtGPSTracking As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
End Class
