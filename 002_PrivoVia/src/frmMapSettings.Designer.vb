Partial Class frmMapSettings
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMapSettings))
        Me.txtDescription = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtStartupLevel = New System.Windows.Forms.TextBox()
        Me.txtMaxZoom = New System.Windows.Forms.TextBox()
        Me.txtStartLatLng = New System.Windows.Forms.TextBox()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.LLCreateFireLayers = New System.Windows.Forms.LinkLabel()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.cboSymbol = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.chkMasterTimer = New System.Windows.Forms.CheckBox()
        Me.txtRefreshInterval = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.chkAutoRefreshLayers = New System.Windows.Forms.CheckBox()
        Me.txtArcGISService = New System.Windows.Forms.TextBox()
        Me.txtCustomProvider = New System.Windows.Forms.TextBox()
        Me.radCustom2 = New System.Windows.Forms.RadioButton()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.radCustom1 = New System.Windows.Forms.RadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtLocalProvider = New System.Windows.Forms.TextBox()
        Me.chkFeatureEdit = New System.Windows.Forms.CheckBox()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtMPLevel = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.txtMPLatLng = New System.Windows.Forms.TextBox()
        Me.butMPUpdate = New System.Windows.Forms.Button()
        Me.butAddWF = New System.Windows.Forms.Button()
        Me.butDeleteWF = New System.Windows.Forms.Button()
        Me.cboMP = New System.Windows.Forms.ComboBox()
        Me.radGsGo = New System.Windows.Forms.RadioButton()
        Me.radCustom = New System.Windows.Forms.RadioButton()
        Me.txtMPCredits = New System.Windows.Forms.TextBox()
        Me.txtMPServers = New System.Windows.Forms.TextBox()
        Me.txtMPName = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.ListView2 = New System.Windows.Forms.ListView()
        Me.ImageListLarge = New System.Windows.Forms.ImageList(Me.components)
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.cboGseProjection = New System.Windows.Forms.ComboBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.cboGeoSearchFile = New System.Windows.Forms.ComboBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.chkGeosearchActive = New System.Windows.Forms.CheckBox()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.txtBSize3 = New System.Windows.Forms.TextBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.cboBColor3 = New System.Windows.Forms.ComboBox()
        Me.cboBStyle3 = New System.Windows.Forms.ComboBox()
        Me.cboBase3 = New System.Windows.Forms.ComboBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.txtBSize2 = New System.Windows.Forms.TextBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.cboBColor2 = New System.Windows.Forms.ComboBox()
        Me.cboBStyle2 = New System.Windows.Forms.ComboBox()
        Me.cboBase2 = New System.Windows.Forms.ComboBox()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.txtBSize1 = New System.Windows.Forms.TextBox()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.cboBColor1 = New System.Windows.Forms.ComboBox()
        Me.cboBStyle1 = New System.Windows.Forms.ComboBox()
        Me.cboBase1 = New System.Windows.Forms.ComboBox()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.cboDefault2 = New System.Windows.Forms.ComboBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.cboDefault1 = New System.Windows.Forms.ComboBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.txtViewsThisMonth = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.txtAvailable = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
        Me.txtAccount = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txtPassPhrase = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.cboWebProvider = New System.Windows.Forms.ComboBox()
        Me.butUpdateMap = New System.Windows.Forms.Button()
        Me.chkmedia = New System.Windows.Forms.CheckBox()
        Me.chkreports = New System.Windows.Forms.CheckBox()
        Me.chksnaps = New System.Windows.Forms.CheckBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtWebCredits = New System.Windows.Forms.TextBox()
        Me.txtWebServers = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtWebURL = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtWebName = New System.Windows.Forms.TextBox()
        Me.chkWebMapEnabled = New System.Windows.Forms.CheckBox()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.txtSize3 = New System.Windows.Forms.TextBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.cboColor3 = New System.Windows.Forms.ComboBox()
        Me.cboStyle3 = New System.Windows.Forms.ComboBox()
        Me.cboLayer3 = New System.Windows.Forms.ComboBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.txtSize2 = New System.Windows.Forms.TextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.cboColor2 = New System.Windows.Forms.ComboBox()
        Me.cboStyle2 = New System.Windows.Forms.ComboBox()
        Me.cboLayer2 = New System.Windows.Forms.ComboBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtSize = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.cboColor = New System.Windows.Forms.ComboBox()
        Me.cboStyle = New System.Windows.Forms.ComboBox()
        Me.cbo1 = New System.Windows.Forms.ComboBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.butGetWebLayers = New System.Windows.Forms.Button()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage6.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtDescription
        '
        Me.txtDescription.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDescription.Location = New System.Drawing.Point(175, 139)
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(470, 23)
        Me.txtDescription.TabIndex = 25
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(14, 142)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(67, 15)
        Me.Label5.TabIndex = 24
        Me.Label5.Text = "Description"
        '
        'txtStartupLevel
        '
        Me.txtStartupLevel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtStartupLevel.Location = New System.Drawing.Point(175, 105)
        Me.txtStartupLevel.Name = "txtStartupLevel"
        Me.txtStartupLevel.Size = New System.Drawing.Size(470, 23)
        Me.txtStartupLevel.TabIndex = 23
        '
        'txtMaxZoom
        '
        Me.txtMaxZoom.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMaxZoom.Location = New System.Drawing.Point(175, 72)
        Me.txtMaxZoom.Name = "txtMaxZoom"
        Me.txtMaxZoom.Size = New System.Drawing.Size(470, 23)
        Me.txtMaxZoom.TabIndex = 22
        '
        'txtStartLatLng
        '
        Me.txtStartLatLng.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtStartLatLng.Location = New System.Drawing.Point(175, 6)
        Me.txtStartLatLng.Name = "txtStartLatLng"
        Me.txtStartLatLng.Size = New System.Drawing.Size(470, 23)
        Me.txtStartLatLng.TabIndex = 20
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.ListView1.Location = New System.Drawing.Point(17, 184)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(628, 286)
        Me.ListView1.TabIndex = 19
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Setting"
        Me.ColumnHeader1.Width = 150
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Value"
        Me.ColumnHeader2.Width = 200
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(14, 108)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(75, 15)
        Me.Label4.TabIndex = 18
        Me.Label4.Text = "Startup Level"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(14, 75)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(96, 15)
        Me.Label3.TabIndex = 17
        Me.Label3.Text = "Maximum Zoom"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(14, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(87, 15)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "Startup Lat Lng"
        '
        'Button2
        '
        Me.Button2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button2.Location = New System.Drawing.Point(481, 536)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(96, 40)
        Me.Button2.TabIndex = 14
        Me.Button2.Text = "OK"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.Location = New System.Drawing.Point(583, 536)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(96, 40)
        Me.Button1.TabIndex = 13
        Me.Button1.Text = "Cancel"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button3.Location = New System.Drawing.Point(520, 33)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(125, 33)
        Me.Button3.TabIndex = 26
        Me.Button3.Text = "Get Map Position"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'LLCreateFireLayers
        '
        Me.LLCreateFireLayers.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LLCreateFireLayers.AutoSize = True
        Me.LLCreateFireLayers.Location = New System.Drawing.Point(14, 166)
        Me.LLCreateFireLayers.Name = "LLCreateFireLayers"
        Me.LLCreateFireLayers.Size = New System.Drawing.Size(149, 15)
        Me.LLCreateFireLayers.TabIndex = 27
        Me.LLCreateFireLayers.TabStop = True
        Me.LLCreateFireLayers.Text = "Create Fire Planning Layers"
        Me.LLCreateFireLayers.Visible = False
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage7)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Location = New System.Drawing.Point(12, 12)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(671, 518)
        Me.TabControl1.TabIndex = 28
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.TabPage1.Controls.Add(Me.Button4)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.LLCreateFireLayers)
        Me.TabPage1.Controls.Add(Me.Button3)
        Me.TabPage1.Controls.Add(Me.txtDescription)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.txtStartupLevel)
        Me.TabPage1.Controls.Add(Me.ListView1)
        Me.TabPage1.Controls.Add(Me.txtMaxZoom)
        Me.TabPage1.Controls.Add(Me.txtStartLatLng)
        Me.TabPage1.Location = New System.Drawing.Point(4, 24)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(663, 490)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Map"
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(17, 34)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(146, 31)
        Me.Button4.TabIndex = 28
        Me.Button4.Text = "Save as Default"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.TabPage2.Controls.Add(Me.cboSymbol)
        Me.TabPage2.Controls.Add(Me.Label8)
        Me.TabPage2.Controls.Add(Me.chkMasterTimer)
        Me.TabPage2.Controls.Add(Me.txtRefreshInterval)
        Me.TabPage2.Controls.Add(Me.Label7)
        Me.TabPage2.Controls.Add(Me.chkAutoRefreshLayers)
        Me.TabPage2.Controls.Add(Me.txtArcGISService)
        Me.TabPage2.Controls.Add(Me.txtCustomProvider)
        Me.TabPage2.Controls.Add(Me.radCustom2)
        Me.TabPage2.Controls.Add(Me.Button8)
        Me.TabPage2.Controls.Add(Me.radCustom1)
        Me.TabPage2.Controls.Add(Me.Label2)
        Me.TabPage2.Controls.Add(Me.Button5)
        Me.TabPage2.Controls.Add(Me.Label6)
        Me.TabPage2.Controls.Add(Me.txtLocalProvider)
        Me.TabPage2.Controls.Add(Me.chkFeatureEdit)
        Me.TabPage2.Location = New System.Drawing.Point(4, 24)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(663, 490)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Preferences"
        '
        'cboSymbol
        '
        Me.cboSymbol.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboSymbol.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSymbol.FormattingEnabled = True
        Me.cboSymbol.Items.AddRange(New Object() {"Location Marker", "Circle", "Square", "Triangle"})
        Me.cboSymbol.Location = New System.Drawing.Point(31, 28)
        Me.cboSymbol.Name = "cboSymbol"
        Me.cboSymbol.Size = New System.Drawing.Size(336, 23)
        Me.cboSymbol.TabIndex = 27
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(28, 10)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(88, 15)
        Me.Label8.TabIndex = 26
        Me.Label8.Text = "Default Symbol"
        '
        'chkMasterTimer
        '
        Me.chkMasterTimer.AutoSize = True
        Me.chkMasterTimer.Enabled = False
        Me.chkMasterTimer.Location = New System.Drawing.Point(31, 286)
        Me.chkMasterTimer.Name = "chkMasterTimer"
        Me.chkMasterTimer.Size = New System.Drawing.Size(186, 19)
        Me.chkMasterTimer.TabIndex = 25
        Me.chkMasterTimer.Text = "Go Manager: Master Timer On"
        Me.chkMasterTimer.UseVisualStyleBackColor = True
        '
        'txtRefreshInterval
        '
        Me.txtRefreshInterval.Location = New System.Drawing.Point(221, 307)
        Me.txtRefreshInterval.Name = "txtRefreshInterval"
        Me.txtRefreshInterval.Size = New System.Drawing.Size(37, 23)
        Me.txtRefreshInterval.TabIndex = 24
        Me.txtRefreshInterval.Text = "60"
        Me.txtRefreshInterval.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Enabled = False
        Me.Label7.Location = New System.Drawing.Point(264, 310)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(100, 15)
        Me.Label7.TabIndex = 23
        Me.Label7.Text = "Interval (seconds)"
        '
        'chkAutoRefreshLayers
        '
        Me.chkAutoRefreshLayers.AutoSize = True
        Me.chkAutoRefreshLayers.Enabled = False
        Me.chkAutoRefreshLayers.Location = New System.Drawing.Point(31, 309)
        Me.chkAutoRefreshLayers.Name = "chkAutoRefreshLayers"
        Me.chkAutoRefreshLayers.Size = New System.Drawing.Size(184, 19)
        Me.chkAutoRefreshLayers.TabIndex = 22
        Me.chkAutoRefreshLayers.Text = "Auto Refresh Workflow Layers"
        Me.chkAutoRefreshLayers.UseVisualStyleBackColor = True
        '
        'txtArcGISService
        '
        Me.txtArcGISService.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtArcGISService.Enabled = False
        Me.txtArcGISService.Location = New System.Drawing.Point(31, 195)
        Me.txtArcGISService.Name = "txtArcGISService"
        Me.txtArcGISService.Size = New System.Drawing.Size(571, 23)
        Me.txtArcGISService.TabIndex = 16
        '
        'txtCustomProvider
        '
        Me.txtCustomProvider.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCustomProvider.Enabled = False
        Me.txtCustomProvider.Location = New System.Drawing.Point(31, 246)
        Me.txtCustomProvider.Name = "txtCustomProvider"
        Me.txtCustomProvider.ReadOnly = True
        Me.txtCustomProvider.Size = New System.Drawing.Size(571, 23)
        Me.txtCustomProvider.TabIndex = 19
        '
        'radCustom2
        '
        Me.radCustom2.AutoSize = True
        Me.radCustom2.Enabled = False
        Me.radCustom2.Location = New System.Drawing.Point(31, 224)
        Me.radCustom2.Name = "radCustom2"
        Me.radCustom2.Size = New System.Drawing.Size(107, 19)
        Me.radCustom2.TabIndex = 21
        Me.radCustom2.Text = "Local Map Tiles"
        Me.radCustom2.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button8.Enabled = False
        Me.Button8.Location = New System.Drawing.Point(608, 246)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(42, 23)
        Me.Button8.TabIndex = 20
        Me.Button8.Text = "..."
        Me.Button8.UseVisualStyleBackColor = True
        '
        'radCustom1
        '
        Me.radCustom1.AutoSize = True
        Me.radCustom1.Checked = True
        Me.radCustom1.Enabled = False
        Me.radCustom1.Location = New System.Drawing.Point(31, 173)
        Me.radCustom1.Name = "radCustom1"
        Me.radCustom1.Size = New System.Drawing.Size(117, 19)
        Me.radCustom1.TabIndex = 18
        Me.radCustom1.TabStop = True
        Me.radCustom1.Text = "Web Hosted Tiles"
        Me.radCustom1.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(28, 155)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(309, 15)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "Custom Provider (Local Map Tiles or Web Hosted Tiles)"
        '
        'Button5
        '
        Me.Button5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button5.Enabled = False
        Me.Button5.Location = New System.Drawing.Point(608, 121)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(42, 23)
        Me.Button5.TabIndex = 15
        Me.Button5.Text = "..."
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(28, 103)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(131, 15)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "Local Map Tile Provider"
        '
        'txtLocalProvider
        '
        Me.txtLocalProvider.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLocalProvider.Enabled = False
        Me.txtLocalProvider.Location = New System.Drawing.Point(31, 122)
        Me.txtLocalProvider.Name = "txtLocalProvider"
        Me.txtLocalProvider.ReadOnly = True
        Me.txtLocalProvider.Size = New System.Drawing.Size(571, 23)
        Me.txtLocalProvider.TabIndex = 13
        '
        'chkFeatureEdit
        '
        Me.chkFeatureEdit.AutoSize = True
        Me.chkFeatureEdit.Enabled = False
        Me.chkFeatureEdit.Location = New System.Drawing.Point(31, 71)
        Me.chkFeatureEdit.Name = "chkFeatureEdit"
        Me.chkFeatureEdit.Size = New System.Drawing.Size(319, 19)
        Me.chkFeatureEdit.TabIndex = 1
        Me.chkFeatureEdit.Text = "GO Manager: Feature Editing (Add, Move, Edit) Allowed"
        Me.chkFeatureEdit.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage3.Controls.Add(Me.Label16)
        Me.TabPage3.Controls.Add(Me.txtMPLevel)
        Me.TabPage3.Controls.Add(Me.Label15)
        Me.TabPage3.Controls.Add(Me.Button6)
        Me.TabPage3.Controls.Add(Me.txtMPLatLng)
        Me.TabPage3.Controls.Add(Me.butMPUpdate)
        Me.TabPage3.Controls.Add(Me.butAddWF)
        Me.TabPage3.Controls.Add(Me.butDeleteWF)
        Me.TabPage3.Controls.Add(Me.cboMP)
        Me.TabPage3.Controls.Add(Me.radGsGo)
        Me.TabPage3.Controls.Add(Me.radCustom)
        Me.TabPage3.Controls.Add(Me.txtMPCredits)
        Me.TabPage3.Controls.Add(Me.txtMPServers)
        Me.TabPage3.Controls.Add(Me.txtMPName)
        Me.TabPage3.Controls.Add(Me.Label14)
        Me.TabPage3.Controls.Add(Me.Label13)
        Me.TabPage3.Controls.Add(Me.Label12)
        Me.TabPage3.Controls.Add(Me.Label11)
        Me.TabPage3.Controls.Add(Me.Label10)
        Me.TabPage3.Controls.Add(Me.ListView2)
        Me.TabPage3.Controls.Add(Me.Label9)
        Me.TabPage3.Location = New System.Drawing.Point(4, 24)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(663, 490)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Map Providers"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(462, 350)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(75, 15)
        Me.Label16.TabIndex = 30
        Me.Label16.Text = "Startup Level"
        '
        'txtMPLevel
        '
        Me.txtMPLevel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMPLevel.Location = New System.Drawing.Point(543, 347)
        Me.txtMPLevel.Name = "txtMPLevel"
        Me.txtMPLevel.Size = New System.Drawing.Size(102, 23)
        Me.txtMPLevel.TabIndex = 31
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(192, 350)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(87, 15)
        Me.Label15.TabIndex = 27
        Me.Label15.Text = "Startup Lat Lng"
        '
        'Button6
        '
        Me.Button6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button6.Location = New System.Drawing.Point(331, 375)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(125, 27)
        Me.Button6.TabIndex = 29
        Me.Button6.Text = "Get Map Position"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'txtMPLatLng
        '
        Me.txtMPLatLng.Location = New System.Drawing.Point(285, 347)
        Me.txtMPLatLng.Name = "txtMPLatLng"
        Me.txtMPLatLng.Size = New System.Drawing.Size(171, 23)
        Me.txtMPLatLng.TabIndex = 28
        '
        'butMPUpdate
        '
        Me.butMPUpdate.Location = New System.Drawing.Point(81, 375)
        Me.butMPUpdate.Name = "butMPUpdate"
        Me.butMPUpdate.Size = New System.Drawing.Size(105, 28)
        Me.butMPUpdate.TabIndex = 15
        Me.butMPUpdate.Text = "Update"
        Me.butMPUpdate.UseVisualStyleBackColor = True
        '
        'butAddWF
        '
        Me.butAddWF.AutoSize = True
        Me.butAddWF.Image = My.Resources.Resources.add
        Me.butAddWF.Location = New System.Drawing.Point(16, 44)
        Me.butAddWF.Name = "butAddWF"
        Me.butAddWF.Size = New System.Drawing.Size(30, 30)
        Me.butAddWF.TabIndex = 13
        Me.butAddWF.UseVisualStyleBackColor = True
        '
        'butDeleteWF
        '
        Me.butDeleteWF.AutoSize = True
        Me.butDeleteWF.Image = My.Resources.Resources.delete
        Me.butDeleteWF.Location = New System.Drawing.Point(52, 44)
        Me.butDeleteWF.Name = "butDeleteWF"
        Me.butDeleteWF.Size = New System.Drawing.Size(30, 30)
        Me.butDeleteWF.TabIndex = 14
        Me.butDeleteWF.UseVisualStyleBackColor = True
        '
        'cboMP
        '
        Me.cboMP.FormattingEnabled = True
        Me.cboMP.Location = New System.Drawing.Point(81, 283)
        Me.cboMP.Name = "cboMP"
        Me.cboMP.Size = New System.Drawing.Size(564, 23)
        Me.cboMP.TabIndex = 12
        '
        'radGsGo
        '
        Me.radGsGo.AutoSize = True
        Me.radGsGo.Location = New System.Drawing.Point(104, 253)
        Me.radGsGo.Name = "radGsGo"
        Me.radGsGo.Size = New System.Drawing.Size(159, 19)
        Me.radGsGo.TabIndex = 11
        Me.radGsGo.Text = "GeoSync GO Hosted Tiles"
        Me.radGsGo.UseVisualStyleBackColor = True
        '
        'radCustom
        '
        Me.radCustom.AutoSize = True
        Me.radCustom.Location = New System.Drawing.Point(293, 253)
        Me.radCustom.Name = "radCustom"
        Me.radCustom.Size = New System.Drawing.Size(114, 19)
        Me.radCustom.TabIndex = 10
        Me.radCustom.Text = "Custom Provider"
        Me.radCustom.UseVisualStyleBackColor = True
        '
        'txtMPCredits
        '
        Me.txtMPCredits.Location = New System.Drawing.Point(81, 313)
        Me.txtMPCredits.Name = "txtMPCredits"
        Me.txtMPCredits.Size = New System.Drawing.Size(564, 23)
        Me.txtMPCredits.TabIndex = 9
        '
        'txtMPServers
        '
        Me.txtMPServers.Location = New System.Drawing.Point(81, 344)
        Me.txtMPServers.Name = "txtMPServers"
        Me.txtMPServers.Size = New System.Drawing.Size(105, 23)
        Me.txtMPServers.TabIndex = 8
        '
        'txtMPName
        '
        Me.txtMPName.Location = New System.Drawing.Point(81, 223)
        Me.txtMPName.Name = "txtMPName"
        Me.txtMPName.Size = New System.Drawing.Size(564, 23)
        Me.txtMPName.TabIndex = 7
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(13, 316)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(44, 15)
        Me.Label14.TabIndex = 6
        Me.Label14.Text = "Credits"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(12, 255)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(32, 15)
        Me.Label13.TabIndex = 5
        Me.Label13.Text = "Type"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(13, 347)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(44, 15)
        Me.Label12.TabIndex = 4
        Me.Label12.Text = "Servers"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(12, 286)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(51, 15)
        Me.Label11.TabIndex = 3
        Me.Label11.Text = "Provider"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(12, 226)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(39, 15)
        Me.Label10.TabIndex = 2
        Me.Label10.Text = "Name"
        '
        'ListView2
        '
        Me.ListView2.LargeImageList = Me.ImageListLarge
        Me.ListView2.Location = New System.Drawing.Point(15, 80)
        Me.ListView2.Name = "ListView2"
        Me.ListView2.Size = New System.Drawing.Size(630, 130)
        Me.ListView2.TabIndex = 1
        Me.ListView2.UseCompatibleStateImageBehavior = False
        '
        'ImageListLarge
        '
        Me.ImageListLarge.ImageStream = CType(resources.GetObject("ImageListLarge.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListLarge.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListLarge.Images.SetKeyName(0, "documents_gear.png")
        Me.ImageListLarge.Images.SetKeyName(1, "check2.png")
        Me.ImageListLarge.Images.SetKeyName(2, "window_earth.png")
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(12, 10)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(336, 45)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "Add or modify custom map providers for use in GeoSync GO.  " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "These providers will be" & _
            " synced to your GeoSync GO device." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'TabPage5
        '
        Me.TabPage5.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage5.Controls.Add(Me.cboGseProjection)
        Me.TabPage5.Controls.Add(Me.Label24)
        Me.TabPage5.Controls.Add(Me.cboGeoSearchFile)
        Me.TabPage5.Controls.Add(Me.Label23)
        Me.TabPage5.Controls.Add(Me.chkGeosearchActive)
        Me.TabPage5.Location = New System.Drawing.Point(4, 24)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(663, 490)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "GeoSearch"
        '
        'cboGseProjection
        '
        Me.cboGseProjection.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboGseProjection.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboGseProjection.FormattingEnabled = True
        Me.cboGseProjection.Items.AddRange(New Object() {"NAD_1983_StatePlane_Kentucky_FIPS_1600_Feet_prj", "NAD_1983_StatePlane_Kentucky_North_FIPS_1601_Feet_prj", "NAD_1983_StatePlane_Kentucky_South_FIPS_1602_Feet_prj", "NAD_1983_StatePlane_Tennessee_FIPS_4100_Feet_prj", "GCS_WGS_1984_prj"})
        Me.cboGseProjection.Location = New System.Drawing.Point(23, 172)
        Me.cboGseProjection.Name = "cboGseProjection"
        Me.cboGseProjection.Size = New System.Drawing.Size(615, 23)
        Me.cboGseProjection.TabIndex = 24
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(20, 154)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(164, 15)
        Me.Label24.TabIndex = 23
        Me.Label24.Text = "Projection - XG Search Engine"
        '
        'cboGeoSearchFile
        '
        Me.cboGeoSearchFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboGeoSearchFile.FormattingEnabled = True
        Me.cboGeoSearchFile.Items.AddRange(New Object() {"<AddressGeosearch>"})
        Me.cboGeoSearchFile.Location = New System.Drawing.Point(23, 94)
        Me.cboGeoSearchFile.Name = "cboGeoSearchFile"
        Me.cboGeoSearchFile.Size = New System.Drawing.Size(615, 23)
        Me.cboGeoSearchFile.TabIndex = 22
        Me.cboGeoSearchFile.Text = "<AddressGeosearch>"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(20, 76)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(439, 15)
        Me.Label23.TabIndex = 21
        Me.Label23.Text = "XG Search Engine Source - This source file will be copied when project is refresh" & _
            "ed"
        '
        'chkGeosearchActive
        '
        Me.chkGeosearchActive.AutoSize = True
        Me.chkGeosearchActive.Checked = True
        Me.chkGeosearchActive.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkGeosearchActive.Location = New System.Drawing.Point(23, 26)
        Me.chkGeosearchActive.Name = "chkGeosearchActive"
        Me.chkGeosearchActive.Size = New System.Drawing.Size(118, 19)
        Me.chkGeosearchActive.TabIndex = 1
        Me.chkGeosearchActive.Text = "GeoSearch Active"
        Me.chkGeosearchActive.UseVisualStyleBackColor = True
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.GroupBox5)
        Me.TabPage7.Controls.Add(Me.GroupBox6)
        Me.TabPage7.Controls.Add(Me.GroupBox7)
        Me.TabPage7.Location = New System.Drawing.Point(4, 24)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Size = New System.Drawing.Size(663, 490)
        Me.TabPage7.TabIndex = 6
        Me.TabPage7.Text = "Base Map Layers"
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.txtBSize3)
        Me.GroupBox5.Controls.Add(Me.Label45)
        Me.GroupBox5.Controls.Add(Me.cboBColor3)
        Me.GroupBox5.Controls.Add(Me.cboBStyle3)
        Me.GroupBox5.Controls.Add(Me.cboBase3)
        Me.GroupBox5.Controls.Add(Me.Label46)
        Me.GroupBox5.Controls.Add(Me.Label47)
        Me.GroupBox5.Controls.Add(Me.Label48)
        Me.GroupBox5.Location = New System.Drawing.Point(34, 305)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(594, 87)
        Me.GroupBox5.TabIndex = 93
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Base Layer 3"
        '
        'txtBSize3
        '
        Me.txtBSize3.Location = New System.Drawing.Point(510, 35)
        Me.txtBSize3.Name = "txtBSize3"
        Me.txtBSize3.Size = New System.Drawing.Size(59, 23)
        Me.txtBSize3.TabIndex = 8
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(507, 21)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(27, 15)
        Me.Label45.TabIndex = 7
        Me.Label45.Text = "Size"
        '
        'cboBColor3
        '
        Me.cboBColor3.FormattingEnabled = True
        Me.cboBColor3.Location = New System.Drawing.Point(400, 35)
        Me.cboBColor3.Name = "cboBColor3"
        Me.cboBColor3.Size = New System.Drawing.Size(101, 23)
        Me.cboBColor3.TabIndex = 2
        '
        'cboBStyle3
        '
        Me.cboBStyle3.FormattingEnabled = True
        Me.cboBStyle3.Location = New System.Drawing.Point(290, 35)
        Me.cboBStyle3.Name = "cboBStyle3"
        Me.cboBStyle3.Size = New System.Drawing.Size(104, 23)
        Me.cboBStyle3.TabIndex = 1
        '
        'cboBase3
        '
        Me.cboBase3.FormattingEnabled = True
        Me.cboBase3.Location = New System.Drawing.Point(20, 35)
        Me.cboBase3.Name = "cboBase3"
        Me.cboBase3.Size = New System.Drawing.Size(264, 23)
        Me.cboBase3.TabIndex = 0
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(287, 21)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(32, 15)
        Me.Label46.TabIndex = 3
        Me.Label46.Text = "Style"
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(400, 21)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(36, 15)
        Me.Label47.TabIndex = 4
        Me.Label47.Text = "Color"
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(17, 21)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(35, 15)
        Me.Label48.TabIndex = 5
        Me.Label48.Text = "Layer"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.txtBSize2)
        Me.GroupBox6.Controls.Add(Me.Label49)
        Me.GroupBox6.Controls.Add(Me.cboBColor2)
        Me.GroupBox6.Controls.Add(Me.cboBStyle2)
        Me.GroupBox6.Controls.Add(Me.cboBase2)
        Me.GroupBox6.Controls.Add(Me.Label50)
        Me.GroupBox6.Controls.Add(Me.Label51)
        Me.GroupBox6.Controls.Add(Me.Label52)
        Me.GroupBox6.Location = New System.Drawing.Point(34, 200)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(594, 87)
        Me.GroupBox6.TabIndex = 92
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Base  Layer 2"
        '
        'txtBSize2
        '
        Me.txtBSize2.Location = New System.Drawing.Point(510, 35)
        Me.txtBSize2.Name = "txtBSize2"
        Me.txtBSize2.Size = New System.Drawing.Size(59, 23)
        Me.txtBSize2.TabIndex = 8
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(507, 21)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(27, 15)
        Me.Label49.TabIndex = 7
        Me.Label49.Text = "Size"
        '
        'cboBColor2
        '
        Me.cboBColor2.FormattingEnabled = True
        Me.cboBColor2.Location = New System.Drawing.Point(400, 35)
        Me.cboBColor2.Name = "cboBColor2"
        Me.cboBColor2.Size = New System.Drawing.Size(101, 23)
        Me.cboBColor2.TabIndex = 2
        '
        'cboBStyle2
        '
        Me.cboBStyle2.FormattingEnabled = True
        Me.cboBStyle2.Location = New System.Drawing.Point(290, 35)
        Me.cboBStyle2.Name = "cboBStyle2"
        Me.cboBStyle2.Size = New System.Drawing.Size(104, 23)
        Me.cboBStyle2.TabIndex = 1
        '
        'cboBase2
        '
        Me.cboBase2.FormattingEnabled = True
        Me.cboBase2.Location = New System.Drawing.Point(20, 35)
        Me.cboBase2.Name = "cboBase2"
        Me.cboBase2.Size = New System.Drawing.Size(264, 23)
        Me.cboBase2.TabIndex = 0
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(287, 21)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(32, 15)
        Me.Label50.TabIndex = 3
        Me.Label50.Text = "Style"
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(400, 21)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(36, 15)
        Me.Label51.TabIndex = 4
        Me.Label51.Text = "Color"
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(17, 17)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(35, 15)
        Me.Label52.TabIndex = 5
        Me.Label52.Text = "Layer"
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.txtBSize1)
        Me.GroupBox7.Controls.Add(Me.Label53)
        Me.GroupBox7.Controls.Add(Me.cboBColor1)
        Me.GroupBox7.Controls.Add(Me.cboBStyle1)
        Me.GroupBox7.Controls.Add(Me.cboBase1)
        Me.GroupBox7.Controls.Add(Me.Label54)
        Me.GroupBox7.Controls.Add(Me.Label55)
        Me.GroupBox7.Controls.Add(Me.Label56)
        Me.GroupBox7.Location = New System.Drawing.Point(34, 98)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(594, 87)
        Me.GroupBox7.TabIndex = 91
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Base Layer 1"
        '
        'txtBSize1
        '
        Me.txtBSize1.Location = New System.Drawing.Point(510, 35)
        Me.txtBSize1.Name = "txtBSize1"
        Me.txtBSize1.Size = New System.Drawing.Size(59, 23)
        Me.txtBSize1.TabIndex = 8
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(507, 21)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(27, 15)
        Me.Label53.TabIndex = 7
        Me.Label53.Text = "Size"
        '
        'cboBColor1
        '
        Me.cboBColor1.FormattingEnabled = True
        Me.cboBColor1.Location = New System.Drawing.Point(400, 35)
        Me.cboBColor1.Name = "cboBColor1"
        Me.cboBColor1.Size = New System.Drawing.Size(101, 23)
        Me.cboBColor1.TabIndex = 2
        '
        'cboBStyle1
        '
        Me.cboBStyle1.FormattingEnabled = True
        Me.cboBStyle1.Location = New System.Drawing.Point(290, 35)
        Me.cboBStyle1.Name = "cboBStyle1"
        Me.cboBStyle1.Size = New System.Drawing.Size(104, 23)
        Me.cboBStyle1.TabIndex = 1
        '
        'cboBase1
        '
        Me.cboBase1.FormattingEnabled = True
        Me.cboBase1.Location = New System.Drawing.Point(20, 35)
        Me.cboBase1.Name = "cboBase1"
        Me.cboBase1.Size = New System.Drawing.Size(264, 23)
        Me.cboBase1.TabIndex = 0
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(287, 21)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(32, 15)
        Me.Label54.TabIndex = 3
        Me.Label54.Text = "Style"
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(400, 21)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(36, 15)
        Me.Label55.TabIndex = 4
        Me.Label55.Text = "Color"
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(17, 21)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(35, 15)
        Me.Label56.TabIndex = 5
        Me.Label56.Text = "Layer"
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.cboDefault2)
        Me.TabPage4.Controls.Add(Me.Label31)
        Me.TabPage4.Controls.Add(Me.cboDefault1)
        Me.TabPage4.Controls.Add(Me.Label30)
        Me.TabPage4.Controls.Add(Me.Label29)
        Me.TabPage4.Controls.Add(Me.txtViewsThisMonth)
        Me.TabPage4.Controls.Add(Me.Label28)
        Me.TabPage4.Controls.Add(Me.GroupBox1)
        Me.TabPage4.Controls.Add(Me.txtPassPhrase)
        Me.TabPage4.Controls.Add(Me.Label22)
        Me.TabPage4.Controls.Add(Me.cboWebProvider)
        Me.TabPage4.Controls.Add(Me.butUpdateMap)
        Me.TabPage4.Controls.Add(Me.chkmedia)
        Me.TabPage4.Controls.Add(Me.chkreports)
        Me.TabPage4.Controls.Add(Me.chksnaps)
        Me.TabPage4.Controls.Add(Me.Label21)
        Me.TabPage4.Controls.Add(Me.txtWebCredits)
        Me.TabPage4.Controls.Add(Me.txtWebServers)
        Me.TabPage4.Controls.Add(Me.Label19)
        Me.TabPage4.Controls.Add(Me.Label20)
        Me.TabPage4.Controls.Add(Me.Button7)
        Me.TabPage4.Controls.Add(Me.Label18)
        Me.TabPage4.Controls.Add(Me.txtWebURL)
        Me.TabPage4.Controls.Add(Me.Label17)
        Me.TabPage4.Controls.Add(Me.txtWebName)
        Me.TabPage4.Controls.Add(Me.chkWebMapEnabled)
        Me.TabPage4.Location = New System.Drawing.Point(4, 24)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(663, 490)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Web Map"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'cboDefault2
        '
        Me.cboDefault2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboDefault2.FormattingEnabled = True
        Me.cboDefault2.Location = New System.Drawing.Point(441, 366)
        Me.cboDefault2.Name = "cboDefault2"
        Me.cboDefault2.Size = New System.Drawing.Size(197, 23)
        Me.cboDefault2.TabIndex = 33
        Me.cboDefault2.Visible = False
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(438, 348)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(100, 15)
        Me.Label31.TabIndex = 32
        Me.Label31.Text = "Reference Default"
        Me.Label31.Visible = False
        '
        'cboDefault1
        '
        Me.cboDefault1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboDefault1.FormattingEnabled = True
        Me.cboDefault1.Location = New System.Drawing.Point(441, 323)
        Me.cboDefault1.Name = "cboDefault1"
        Me.cboDefault1.Size = New System.Drawing.Size(197, 23)
        Me.cboDefault1.TabIndex = 31
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(438, 305)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(89, 15)
        Me.Label30.TabIndex = 30
        Me.Label30.Text = "Primary Default"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.ForeColor = System.Drawing.Color.Red
        Me.Label29.Location = New System.Drawing.Point(43, 7)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(54, 25)
        Me.Label29.TabIndex = 29
        Me.Label29.Text = "BETA"
        '
        'txtViewsThisMonth
        '
        Me.txtViewsThisMonth.Location = New System.Drawing.Point(330, 323)
        Me.txtViewsThisMonth.Name = "txtViewsThisMonth"
        Me.txtViewsThisMonth.ReadOnly = True
        Me.txtViewsThisMonth.Size = New System.Drawing.Size(93, 23)
        Me.txtViewsThisMonth.TabIndex = 28
        Me.txtViewsThisMonth.Visible = False
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(327, 305)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(98, 15)
        Me.Label28.TabIndex = 27
        Me.Label28.Text = "Views this Month"
        Me.Label28.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label27)
        Me.GroupBox1.Controls.Add(Me.txtAvailable)
        Me.GroupBox1.Controls.Add(Me.Label26)
        Me.GroupBox1.Controls.Add(Me.NumericUpDown1)
        Me.GroupBox1.Controls.Add(Me.txtAccount)
        Me.GroupBox1.Controls.Add(Me.Label25)
        Me.GroupBox1.Location = New System.Drawing.Point(483, 7)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(155, 112)
        Me.GroupBox1.TabIndex = 26
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Monthly View Limits"
        Me.GroupBox1.Visible = False
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(14, 57)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(55, 15)
        Me.Label27.TabIndex = 28
        Me.Label27.Text = "Available"
        '
        'txtAvailable
        '
        Me.txtAvailable.Location = New System.Drawing.Point(72, 54)
        Me.txtAvailable.Name = "txtAvailable"
        Me.txtAvailable.ReadOnly = True
        Me.txtAvailable.Size = New System.Drawing.Size(56, 23)
        Me.txtAvailable.TabIndex = 27
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(14, 84)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(52, 15)
        Me.Label26.TabIndex = 26
        Me.Label26.Text = "Account"
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Location = New System.Drawing.Point(72, 26)
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(56, 23)
        Me.NumericUpDown1.TabIndex = 23
        '
        'txtAccount
        '
        Me.txtAccount.Location = New System.Drawing.Point(72, 83)
        Me.txtAccount.Name = "txtAccount"
        Me.txtAccount.ReadOnly = True
        Me.txtAccount.Size = New System.Drawing.Size(56, 23)
        Me.txtAccount.TabIndex = 25
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(9, 28)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(56, 15)
        Me.Label25.TabIndex = 24
        Me.Label25.Text = "This Map"
        '
        'txtPassPhrase
        '
        Me.txtPassPhrase.Location = New System.Drawing.Point(134, 323)
        Me.txtPassPhrase.Name = "txtPassPhrase"
        Me.txtPassPhrase.Size = New System.Drawing.Size(187, 23)
        Me.txtPassPhrase.TabIndex = 22
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(131, 305)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(68, 15)
        Me.Label22.TabIndex = 21
        Me.Label22.Text = "Pass Phrase"
        '
        'cboWebProvider
        '
        Me.cboWebProvider.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboWebProvider.FormattingEnabled = True
        Me.cboWebProvider.Location = New System.Drawing.Point(23, 204)
        Me.cboWebProvider.Name = "cboWebProvider"
        Me.cboWebProvider.Size = New System.Drawing.Size(615, 23)
        Me.cboWebProvider.TabIndex = 20
        '
        'butUpdateMap
        '
        Me.butUpdateMap.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butUpdateMap.Location = New System.Drawing.Point(151, 25)
        Me.butUpdateMap.Name = "butUpdateMap"
        Me.butUpdateMap.Size = New System.Drawing.Size(131, 37)
        Me.butUpdateMap.TabIndex = 19
        Me.butUpdateMap.Text = "Update Web Map"
        Me.butUpdateMap.UseVisualStyleBackColor = True
        Me.butUpdateMap.Visible = False
        '
        'chkmedia
        '
        Me.chkmedia.AutoSize = True
        Me.chkmedia.Location = New System.Drawing.Point(224, 366)
        Me.chkmedia.Name = "chkmedia"
        Me.chkmedia.Size = New System.Drawing.Size(97, 19)
        Me.chkmedia.TabIndex = 18
        Me.chkmedia.Text = "Linked Media"
        Me.chkmedia.UseVisualStyleBackColor = True
        '
        'chkreports
        '
        Me.chkreports.AutoSize = True
        Me.chkreports.Enabled = False
        Me.chkreports.Location = New System.Drawing.Point(108, 366)
        Me.chkreports.Name = "chkreports"
        Me.chkreports.Size = New System.Drawing.Size(110, 19)
        Me.chkreports.TabIndex = 17
        Me.chkreports.Text = "Reports (Forms)"
        Me.chkreports.UseVisualStyleBackColor = True
        '
        'chksnaps
        '
        Me.chksnaps.AutoSize = True
        Me.chksnaps.Checked = True
        Me.chksnaps.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chksnaps.Enabled = False
        Me.chksnaps.Location = New System.Drawing.Point(23, 366)
        Me.chksnaps.Name = "chksnaps"
        Me.chksnaps.Size = New System.Drawing.Size(78, 19)
        Me.chksnaps.TabIndex = 16
        Me.chksnaps.Text = "GeoSnaps"
        Me.chksnaps.UseVisualStyleBackColor = True
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(20, 186)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(78, 15)
        Me.Label21.TabIndex = 15
        Me.Label21.Text = "Map Provider"
        '
        'txtWebCredits
        '
        Me.txtWebCredits.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtWebCredits.Location = New System.Drawing.Point(23, 263)
        Me.txtWebCredits.Name = "txtWebCredits"
        Me.txtWebCredits.Size = New System.Drawing.Size(615, 23)
        Me.txtWebCredits.TabIndex = 13
        '
        'txtWebServers
        '
        Me.txtWebServers.Location = New System.Drawing.Point(23, 323)
        Me.txtWebServers.Name = "txtWebServers"
        Me.txtWebServers.Size = New System.Drawing.Size(105, 23)
        Me.txtWebServers.TabIndex = 12
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(20, 245)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(44, 15)
        Me.Label19.TabIndex = 11
        Me.Label19.Text = "Credits"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(20, 305)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(44, 15)
        Me.Label20.TabIndex = 10
        Me.Label20.Text = "Servers"
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(324, 81)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(99, 28)
        Me.Button7.TabIndex = 5
        Me.Button7.Text = "Check Name"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(20, 125)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(241, 15)
        Me.Label18.TabIndex = 4
        Me.Label18.Text = "URL (add ""/admin"" to URL for admin access)"
        '
        'txtWebURL
        '
        Me.txtWebURL.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtWebURL.Location = New System.Drawing.Point(23, 143)
        Me.txtWebURL.Name = "txtWebURL"
        Me.txtWebURL.ReadOnly = True
        Me.txtWebURL.Size = New System.Drawing.Size(615, 23)
        Me.txtWebURL.TabIndex = 3
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(20, 67)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(233, 15)
        Me.Label17.TabIndex = 2
        Me.Label17.Text = "Map Name (Letters, Numbers, and Dashes)"
        '
        'txtWebName
        '
        Me.txtWebName.Location = New System.Drawing.Point(23, 85)
        Me.txtWebName.Name = "txtWebName"
        Me.txtWebName.Size = New System.Drawing.Size(295, 23)
        Me.txtWebName.TabIndex = 1
        '
        'chkWebMapEnabled
        '
        Me.chkWebMapEnabled.AutoSize = True
        Me.chkWebMapEnabled.Location = New System.Drawing.Point(23, 35)
        Me.chkWebMapEnabled.Name = "chkWebMapEnabled"
        Me.chkWebMapEnabled.Size = New System.Drawing.Size(122, 19)
        Me.chkWebMapEnabled.TabIndex = 0
        Me.chkWebMapEnabled.Text = "Web Map Enabled"
        Me.chkWebMapEnabled.UseVisualStyleBackColor = True
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.GroupBox4)
        Me.TabPage6.Controls.Add(Me.GroupBox3)
        Me.TabPage6.Controls.Add(Me.GroupBox2)
        Me.TabPage6.Controls.Add(Me.butGetWebLayers)
        Me.TabPage6.Controls.Add(Me.Label32)
        Me.TabPage6.Location = New System.Drawing.Point(4, 24)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage6.Size = New System.Drawing.Size(663, 490)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = "Web Layers"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.txtSize3)
        Me.GroupBox4.Controls.Add(Me.Label41)
        Me.GroupBox4.Controls.Add(Me.cboColor3)
        Me.GroupBox4.Controls.Add(Me.cboStyle3)
        Me.GroupBox4.Controls.Add(Me.cboLayer3)
        Me.GroupBox4.Controls.Add(Me.Label42)
        Me.GroupBox4.Controls.Add(Me.Label43)
        Me.GroupBox4.Controls.Add(Me.Label44)
        Me.GroupBox4.Location = New System.Drawing.Point(24, 279)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(594, 87)
        Me.GroupBox4.TabIndex = 90
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Web Layer 3"
        '
        'txtSize3
        '
        Me.txtSize3.Location = New System.Drawing.Point(510, 35)
        Me.txtSize3.Name = "txtSize3"
        Me.txtSize3.Size = New System.Drawing.Size(59, 23)
        Me.txtSize3.TabIndex = 8
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(507, 21)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(27, 15)
        Me.Label41.TabIndex = 7
        Me.Label41.Text = "Size"
        '
        'cboColor3
        '
        Me.cboColor3.FormattingEnabled = True
        Me.cboColor3.Location = New System.Drawing.Point(400, 35)
        Me.cboColor3.Name = "cboColor3"
        Me.cboColor3.Size = New System.Drawing.Size(101, 23)
        Me.cboColor3.TabIndex = 2
        '
        'cboStyle3
        '
        Me.cboStyle3.FormattingEnabled = True
        Me.cboStyle3.Location = New System.Drawing.Point(290, 35)
        Me.cboStyle3.Name = "cboStyle3"
        Me.cboStyle3.Size = New System.Drawing.Size(104, 23)
        Me.cboStyle3.TabIndex = 1
        '
        'cboLayer3
        '
        Me.cboLayer3.FormattingEnabled = True
        Me.cboLayer3.Location = New System.Drawing.Point(20, 35)
        Me.cboLayer3.Name = "cboLayer3"
        Me.cboLayer3.Size = New System.Drawing.Size(264, 23)
        Me.cboLayer3.TabIndex = 0
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(287, 21)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(32, 15)
        Me.Label42.TabIndex = 3
        Me.Label42.Text = "Style"
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(400, 21)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(36, 15)
        Me.Label43.TabIndex = 4
        Me.Label43.Text = "Color"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(17, 21)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(35, 15)
        Me.Label44.TabIndex = 5
        Me.Label44.Text = "Layer"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.txtSize2)
        Me.GroupBox3.Controls.Add(Me.Label37)
        Me.GroupBox3.Controls.Add(Me.cboColor2)
        Me.GroupBox3.Controls.Add(Me.cboStyle2)
        Me.GroupBox3.Controls.Add(Me.cboLayer2)
        Me.GroupBox3.Controls.Add(Me.Label38)
        Me.GroupBox3.Controls.Add(Me.Label39)
        Me.GroupBox3.Controls.Add(Me.Label40)
        Me.GroupBox3.Location = New System.Drawing.Point(24, 174)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(594, 87)
        Me.GroupBox3.TabIndex = 89
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Web Layer 2"
        '
        'txtSize2
        '
        Me.txtSize2.Location = New System.Drawing.Point(510, 35)
        Me.txtSize2.Name = "txtSize2"
        Me.txtSize2.Size = New System.Drawing.Size(59, 23)
        Me.txtSize2.TabIndex = 8
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(507, 21)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(27, 15)
        Me.Label37.TabIndex = 7
        Me.Label37.Text = "Size"
        '
        'cboColor2
        '
        Me.cboColor2.FormattingEnabled = True
        Me.cboColor2.Location = New System.Drawing.Point(400, 35)
        Me.cboColor2.Name = "cboColor2"
        Me.cboColor2.Size = New System.Drawing.Size(101, 23)
        Me.cboColor2.TabIndex = 2
        '
        'cboStyle2
        '
        Me.cboStyle2.FormattingEnabled = True
        Me.cboStyle2.Location = New System.Drawing.Point(290, 35)
        Me.cboStyle2.Name = "cboStyle2"
        Me.cboStyle2.Size = New System.Drawing.Size(104, 23)
        Me.cboStyle2.TabIndex = 1
        '
        'cboLayer2
        '
        Me.cboLayer2.FormattingEnabled = True
        Me.cboLayer2.Location = New System.Drawing.Point(20, 35)
        Me.cboLayer2.Name = "cboLayer2"
        Me.cboLayer2.Size = New System.Drawing.Size(264, 23)
        Me.cboLayer2.TabIndex = 0
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(287, 21)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(32, 15)
        Me.Label38.TabIndex = 3
        Me.Label38.Text = "Style"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(400, 21)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(36, 15)
        Me.Label39.TabIndex = 4
        Me.Label39.Text = "Color"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(17, 17)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(35, 15)
        Me.Label40.TabIndex = 5
        Me.Label40.Text = "Layer"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtSize)
        Me.GroupBox2.Controls.Add(Me.Label36)
        Me.GroupBox2.Controls.Add(Me.cboColor)
        Me.GroupBox2.Controls.Add(Me.cboStyle)
        Me.GroupBox2.Controls.Add(Me.cbo1)
        Me.GroupBox2.Controls.Add(Me.Label33)
        Me.GroupBox2.Controls.Add(Me.Label34)
        Me.GroupBox2.Controls.Add(Me.Label35)
        Me.GroupBox2.Location = New System.Drawing.Point(24, 72)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(594, 87)
        Me.GroupBox2.TabIndex = 88
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Web Layer 1"
        '
        'txtSize
        '
        Me.txtSize.Location = New System.Drawing.Point(510, 35)
        Me.txtSize.Name = "txtSize"
        Me.txtSize.Size = New System.Drawing.Size(59, 23)
        Me.txtSize.TabIndex = 8
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(507, 21)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(27, 15)
        Me.Label36.TabIndex = 7
        Me.Label36.Text = "Size"
        '
        'cboColor
        '
        Me.cboColor.FormattingEnabled = True
        Me.cboColor.Location = New System.Drawing.Point(400, 35)
        Me.cboColor.Name = "cboColor"
        Me.cboColor.Size = New System.Drawing.Size(101, 23)
        Me.cboColor.TabIndex = 2
        '
        'cboStyle
        '
        Me.cboStyle.FormattingEnabled = True
        Me.cboStyle.Location = New System.Drawing.Point(290, 35)
        Me.cboStyle.Name = "cboStyle"
        Me.cboStyle.Size = New System.Drawing.Size(104, 23)
        Me.cboStyle.TabIndex = 1
        '
        'cbo1
        '
        Me.cbo1.FormattingEnabled = True
        Me.cbo1.Location = New System.Drawing.Point(20, 35)
        Me.cbo1.Name = "cbo1"
        Me.cbo1.Size = New System.Drawing.Size(264, 23)
        Me.cbo1.TabIndex = 0
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(287, 21)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(32, 15)
        Me.Label33.TabIndex = 3
        Me.Label33.Text = "Style"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(400, 21)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(36, 15)
        Me.Label34.TabIndex = 4
        Me.Label34.Text = "Color"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(17, 21)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(35, 15)
        Me.Label35.TabIndex = 5
        Me.Label35.Text = "Layer"
        '
        'butGetWebLayers
        '
        Me.butGetWebLayers.Location = New System.Drawing.Point(104, 6)
        Me.butGetWebLayers.Name = "butGetWebLayers"
        Me.butGetWebLayers.Size = New System.Drawing.Size(230, 33)
        Me.butGetWebLayers.TabIndex = 87
        Me.butGetWebLayers.Text = "Get Web Layers"
        Me.butGetWebLayers.UseVisualStyleBackColor = True
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.ForeColor = System.Drawing.Color.Red
        Me.Label32.Location = New System.Drawing.Point(43, 7)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(54, 25)
        Me.Label32.TabIndex = 30
        Me.Label32.Text = "BETA"
        '
        'frmMapSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(695, 591)
        Me.ControlBox = False
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Button2)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmMapSettings"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Map / Project Settings"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.TabPage7.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
