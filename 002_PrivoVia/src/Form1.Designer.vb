Partial Class Form1
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Manage Account", 1, 2)
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Cloud Inbox and Outbox")
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Manager Tools")
        Dim TreeNode4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("View and Edit")
        Dim TreeNode5 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("MS4GIS")
        Dim TreeNode6 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("GPS")
        Dim TreeNode7 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Admin Tools")
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Dim TreeNode8 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("MapQuest")
        Dim TreeNode9 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Google Maps")
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.SplitContainer5 = New System.Windows.Forms.SplitContainer()
        Me.TreeView1 = New System.Windows.Forms.TreeView()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.panAcct = New System.Windows.Forms.Panel()
        Me.labProject = New System.Windows.Forms.Label()
        Me.labAccount = New System.Windows.Forms.Label()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.DataGridView2 = New System.Windows.Forms.DataGridView()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.butGrowGrid = New System.Windows.Forms.Button()
        Me.butClearSearch = New System.Windows.Forms.Button()
        Me.butAddressSearch = New System.Windows.Forms.Button()
        Me.txtAddressSearch = New System.Windows.Forms.TextBox()
        Me.AddressSearchType = New System.Windows.Forms.ComboBox()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.panLayers = New System.Windows.Forms.Panel()
        Me.SplitContainer6 = New System.Windows.Forms.SplitContainer()
        Me.treeLayers = New System.Windows.Forms.TreeView()
        Me.cboRefLayer = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cboBasemap = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.SplitContainer4 = New System.Windows.Forms.SplitContainer()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.but1 = New System.Windows.Forms.Button()
        Me.but5 = New System.Windows.Forms.Button()
        Me.but4 = New System.Windows.Forms.Button()
        Me.butRecord = New System.Windows.Forms.Button()
        Me.but2 = New System.Windows.Forms.Button()
        Me.but3 = New System.Windows.Forms.Button()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.panSearchFilter = New System.Windows.Forms.Panel()
        Me.butClearFilter = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtRadius = New System.Windows.Forms.TextBox()
        Me.chkUseFilterRadius = New System.Windows.Forms.CheckBox()
        Me.chkUseFilterPolygon = New System.Windows.Forms.CheckBox()
        Me.chkOnScreen = New System.Windows.Forms.CheckBox()
        Me.butFilter = New System.Windows.Forms.Button()
        Me.cboColumn = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cboFilterOption = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtFilter = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkShowGridLines = New System.Windows.Forms.CheckBox()
        Me.chkHasmedia = New System.Windows.Forms.CheckBox()
        Me.cboSymbol = New System.Windows.Forms.ComboBox()
        Me.numSize = New System.Windows.Forms.NumericUpDown()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cboToolTip = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.treeLinks = New System.Windows.Forms.TreeView()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel()
        Me.FeatureZoomTo = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.butPrintReport = New System.Windows.Forms.ToolStripButton()
        Me.FeatureTools = New System.Windows.Forms.ToolStripDropDownButton()
        Me.EditFeatureMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MS4GISToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MoveFeatureToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.butCreateReport = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.butCollectMedia = New System.Windows.Forms.ToolStripButton()
        Me.butPostMessage = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.butAddMapFeature = New System.Windows.Forms.ToolStripButton()
        Me.butMoveMapFeature = New System.Windows.Forms.ToolStripButton()
        Me.butEditMapFeature = New System.Windows.Forms.ToolStripButton()
        Me.lblWelcome2 = New System.Windows.Forms.Label()
        Me.lblWelcome = New System.Windows.Forms.Label()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.LabelSyncMedia = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusLabelVersion = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusDeviceID = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusLabelRootPath = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusLabelWebID = New System.Windows.Forms.ToolStripStatusLabel()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.tlAdmin = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlConnected = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlLogon = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlSignOut = New System.Windows.Forms.ToolStripMenuItem()
        Me.txtUser = New System.Windows.Forms.ToolStripTextBox()
        Me.tlInbox = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuViewMessages = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuPostMessage = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuPreferences = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuModifyPreferences = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReportMonitoringToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MediaMonitoringToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuEmTools = New System.Windows.Forms.ToolStripMenuItem()
        Me.EMDashboard = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.InitialDamageReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ActiveEventsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MS4ToolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MS4DashboardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.IPSToolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SQLImportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ManageWorkflowsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WorkflowWizardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GeoSearchBuilderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Import911ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.CheckforUpdates = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlVisitGeoSyncGo = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuAvailable = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Panel1.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.SplitContainer5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer5.Panel1.SuspendLayout()
        Me.SplitContainer5.SuspendLayout()
        Me.panAcct.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.panLayers.SuspendLayout()
        CType(Me.SplitContainer6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer6.Panel1.SuspendLayout()
        Me.SplitContainer6.Panel2.SuspendLayout()
        Me.SplitContainer6.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.SplitContainer4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer4.Panel1.SuspendLayout()
        Me.SplitContainer4.Panel2.SuspendLayout()
        Me.SplitContainer4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage6.SuspendLayout()
        Me.panSearchFilter.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.numSize, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage7.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.SplitContainer1)
        Me.Panel1.Controls.Add(Me.StatusStrip1)
        Me.Panel1.Controls.Add(Me.MenuStrip1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(993, 562)
        Me.Panel1.TabIndex = 0
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 28)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.TabControl1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblWelcome2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblWelcome)
        Me.SplitContainer1.Size = New System.Drawing.Size(993, 510)
        Me.SplitContainer1.SplitterDistance = 367
        Me.SplitContainer1.TabIndex = 2
        '
        'TabControl1
        '
        Me.TabControl1.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(365, 508)
        Me.TabControl1.TabIndex = 0
        Me.TabControl1.TabStop = False
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.SplitContainer5)
        Me.TabPage1.Location = New System.Drawing.Point(4, 4)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(357, 480)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Main"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'SplitContainer5
        '
        Me.SplitContainer5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer5.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainer5.Name = "SplitContainer5"
        Me.SplitContainer5.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer5.Panel1
        '
        Me.SplitContainer5.Panel1.Controls.Add(Me.TreeView1)
        Me.SplitContainer5.Panel1.Controls.Add(Me.panAcct)
        Me.SplitContainer5.Panel1.Controls.Add(Me.Button4)
        Me.SplitContainer5.Panel1.Controls.Add(Me.Button1)
        Me.SplitContainer5.Panel1.Controls.Add(Me.Button3)
        Me.SplitContainer5.Panel1.Controls.Add(Me.Button2)
        Me.SplitContainer5.Panel2Collapsed = True
        Me.SplitContainer5.Size = New System.Drawing.Size(351, 474)
        Me.SplitContainer5.SplitterDistance = 199
        Me.SplitContainer5.TabIndex = 6
        '
        'TreeView1
        '
        Me.TreeView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeView1.ImageIndex = 0
        Me.TreeView1.ImageList = Me.ImageList1
        Me.TreeView1.Location = New System.Drawing.Point(0, 29)
        Me.TreeView1.Name = "TreeView1"
        TreeNode1.ImageIndex = 1
        TreeNode1.Name = "logon"
        TreeNode1.SelectedImageIndex = 2
        TreeNode1.Text = "Manage Account"
        TreeNode2.Name = "layers"
        TreeNode2.SelectedImageIndex = 0
        TreeNode2.Text = "Cloud Inbox and Outbox"
        TreeNode3.Name = "reports"
        TreeNode3.SelectedImageIndex = 0
        TreeNode3.Text = "Manager Tools"
        TreeNode4.Name = "map"
        TreeNode4.SelectedImageIndex = 0
        TreeNode4.Text = "View and Edit"
        TreeNode5.Name = "ms4"
        TreeNode5.Text = "MS4GIS"
        TreeNode6.Name = "gpstools"
        TreeNode6.Text = "GPS"
        TreeNode7.Name = "tools"
        TreeNode7.Text = "Admin Tools"
        Me.TreeView1.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode1, TreeNode2, TreeNode3, TreeNode4, TreeNode5, TreeNode6, TreeNode7})
        Me.TreeView1.SelectedImageIndex = 0
        Me.TreeView1.Size = New System.Drawing.Size(351, 445)
        Me.TreeView1.TabIndex = 0
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "folder.png")
        Me.ImageList1.Images.SetKeyName(1, "arrow_right_blue.png")
        Me.ImageList1.Images.SetKeyName(2, "check2.png")
        Me.ImageList1.Images.SetKeyName(3, "about.png")
        '
        'panAcct
        '
        Me.panAcct.BackColor = System.Drawing.SystemColors.Control
        Me.panAcct.Controls.Add(Me.labProject)
        Me.panAcct.Controls.Add(Me.labAccount)
        Me.panAcct.Dock = System.Windows.Forms.DockStyle.Top
        Me.panAcct.Location = New System.Drawing.Point(0, 0)
        Me.panAcct.Name = "panAcct"
        Me.panAcct.Size = New System.Drawing.Size(351, 29)
        Me.panAcct.TabIndex = 7
        Me.panAcct.Visible = False
        '
        'labProject
        '
        Me.labProject.AutoSize = True
        Me.labProject.Location = New System.Drawing.Point(14, 20)
        Me.labProject.Name = "labProject"
        Me.labProject.Size = New System.Drawing.Size(31, 15)
        Me.labProject.TabIndex = 7
        Me.labProject.Text = "Proj:"
        Me.labProject.Visible = False
        '
        'labAccount
        '
        Me.labAccount.AutoSize = True
        Me.labAccount.Location = New System.Drawing.Point(14, 5)
        Me.labAccount.Name = "labAccount"
        Me.labAccount.Size = New System.Drawing.Size(37, 15)
        Me.labAccount.TabIndex = 6
        Me.labAccount.Text = "Acct: "
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(194, 168)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(55, 42)
        Me.Button4.TabIndex = 5
        Me.Button4.Text = "Button4"
        Me.Button4.UseVisualStyleBackColor = True
        Me.Button4.Visible = False
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(114, 96)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(159, 76)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(81, 168)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(56, 53)
        Me.Button3.TabIndex = 4
        Me.Button3.Text = "DropBox"
        Me.Button3.UseVisualStyleBackColor = True
        Me.Button3.Visible = False
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(143, 168)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(56, 53)
        Me.Button2.TabIndex = 3
        Me.Button2.Text = "Linq"
        Me.Button2.UseVisualStyleBackColor = True
        Me.Button2.Visible = False
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.SplitContainer2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 4)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(357, 480)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Map Tools"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitContainer2.Panel1Collapsed = True
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.SplitContainer3)
        Me.SplitContainer2.Size = New System.Drawing.Size(351, 474)
        Me.SplitContainer2.SplitterDistance = 206
        Me.SplitContainer2.TabIndex = 0
        Me.SplitContainer2.Visible = False
        '
        'SplitContainer3
        '
        Me.SplitContainer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer3.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer3.Name = "SplitContainer3"
        Me.SplitContainer3.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer3.Panel1
        '
        Me.SplitContainer3.Panel1.Controls.Add(Me.DataGridView2)
        Me.SplitContainer3.Panel1.Controls.Add(Me.Panel2)
        '
        'SplitContainer3.Panel2
        '
        Me.SplitContainer3.Panel2.Controls.Add(Me.TabControl2)
        Me.SplitContainer3.Panel2.Controls.Add(Me.ToolStrip1)
        Me.SplitContainer3.Size = New System.Drawing.Size(351, 474)
        Me.SplitContainer3.SplitterDistance = 150
        Me.SplitContainer3.TabIndex = 0
        '
        'DataGridView2
        '
        Me.DataGridView2.AllowUserToAddRows = False
        Me.DataGridView2.AllowUserToDeleteRows = False
        Me.DataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView2.Location = New System.Drawing.Point(0, 72)
        Me.DataGridView2.MultiSelect = False
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridView2.ReadOnly = True
        Me.DataGridView2.RowHeadersVisible = False
        Me.DataGridView2.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.DataGridView2.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView2.Size = New System.Drawing.Size(351, 78)
        Me.DataGridView2.TabIndex = 7
        Me.DataGridView2.TabStop = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.DarkGray
        Me.Panel2.Controls.Add(Me.butGrowGrid)
        Me.Panel2.Controls.Add(Me.butClearSearch)
        Me.Panel2.Controls.Add(Me.butAddressSearch)
        Me.Panel2.Controls.Add(Me.txtAddressSearch)
        Me.Panel2.Controls.Add(Me.AddressSearchType)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(351, 72)
        Me.Panel2.TabIndex = 8
        '
        'butGrowGrid
        '
        Me.butGrowGrid.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butGrowGrid.Image = CType(resources.GetObject("butGrowGrid.Image"), System.Drawing.Image)
        Me.butGrowGrid.Location = New System.Drawing.Point(276, 35)
        Me.butGrowGrid.Name = "butGrowGrid"
        Me.butGrowGrid.Size = New System.Drawing.Size(68, 31)
        Me.butGrowGrid.TabIndex = 4
        Me.butGrowGrid.UseVisualStyleBackColor = True
        '
        'butClearSearch
        '
        Me.butClearSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butClearSearch.Location = New System.Drawing.Point(276, 3)
        Me.butClearSearch.Name = "butClearSearch"
        Me.butClearSearch.Size = New System.Drawing.Size(68, 26)
        Me.butClearSearch.TabIndex = 3
        Me.butClearSearch.TabStop = False
        Me.butClearSearch.Text = "Clear"
        Me.butClearSearch.UseVisualStyleBackColor = True
        '
        'butAddressSearch
        '
        Me.butAddressSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butAddressSearch.Location = New System.Drawing.Point(202, 3)
        Me.butAddressSearch.Name = "butAddressSearch"
        Me.butAddressSearch.Size = New System.Drawing.Size(68, 26)
        Me.butAddressSearch.TabIndex = 2
        Me.butAddressSearch.TabStop = False
        Me.butAddressSearch.Text = "Search"
        Me.butAddressSearch.UseVisualStyleBackColor = True
        '
        'txtAddressSearch
        '
        Me.txtAddressSearch.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAddressSearch.BackColor = System.Drawing.Color.Wheat
        Me.txtAddressSearch.Location = New System.Drawing.Point(7, 35)
        Me.txtAddressSearch.Name = "txtAddressSearch"
        Me.txtAddressSearch.Size = New System.Drawing.Size(263, 23)
        Me.txtAddressSearch.TabIndex = 1
        Me.txtAddressSearch.TabStop = False
        '
        'AddressSearchType
        '
        Me.AddressSearchType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AddressSearchType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.AddressSearchType.FormattingEnabled = True
        Me.AddressSearchType.Items.AddRange(New Object() {"MapQuest", "AddressGeoSearch"})
        Me.AddressSearchType.Location = New System.Drawing.Point(7, 6)
        Me.AddressSearchType.Name = "AddressSearchType"
        Me.AddressSearchType.Size = New System.Drawing.Size(189, 23)
        Me.AddressSearchType.TabIndex = 0
        Me.AddressSearchType.TabStop = False
        '
        'TabControl2
        '
        Me.TabControl2.Controls.Add(Me.TabPage4)
        Me.TabControl2.Controls.Add(Me.TabPage3)
        Me.TabControl2.Controls.Add(Me.TabPage6)
        Me.TabControl2.Controls.Add(Me.TabPage5)
        Me.TabControl2.Controls.Add(Me.TabPage7)
        Me.TabControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl2.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl2.Location = New System.Drawing.Point(0, 39)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(351, 281)
        Me.TabControl2.TabIndex = 7
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.panLayers)
        Me.TabPage4.Location = New System.Drawing.Point(4, 29)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(343, 248)
        Me.TabPage4.TabIndex = 1
        Me.TabPage4.Text = "Content"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'panLayers
        '
        Me.panLayers.BackColor = System.Drawing.SystemColors.Control
        Me.panLayers.Controls.Add(Me.SplitContainer6)
        Me.panLayers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panLayers.Location = New System.Drawing.Point(3, 3)
        Me.panLayers.Name = "panLayers"
        Me.panLayers.Size = New System.Drawing.Size(337, 242)
        Me.panLayers.TabIndex = 0
        '
        'SplitContainer6
        '
        Me.SplitContainer6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer6.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer6.IsSplitterFixed = True
        Me.SplitContainer6.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer6.Name = "SplitContainer6"
        Me.SplitContainer6.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer6.Panel1
        '
        Me.SplitContainer6.Panel1.Controls.Add(Me.treeLayers)
        '
        'SplitContainer6.Panel2
        '
        Me.SplitContainer6.Panel2.Controls.Add(Me.cboRefLayer)
        Me.SplitContainer6.Panel2.Controls.Add(Me.Label7)
        Me.SplitContainer6.Panel2.Controls.Add(Me.cboBasemap)
        Me.SplitContainer6.Panel2.Controls.Add(Me.Label5)
        Me.SplitContainer6.Size = New System.Drawing.Size(337, 242)
        Me.SplitContainer6.SplitterDistance = 156
        Me.SplitContainer6.TabIndex = 6
        '
        'treeLayers
        '
        Me.treeLayers.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.treeLayers.Cursor = System.Windows.Forms.Cursors.Hand
        Me.treeLayers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.treeLayers.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.treeLayers.ImageIndex = 1
        Me.treeLayers.ImageList = Me.ImageList1
        Me.treeLayers.Indent = 10
        Me.treeLayers.Location = New System.Drawing.Point(0, 0)
        Me.treeLayers.Name = "treeLayers"
        Me.treeLayers.SelectedImageIndex = 2
        Me.treeLayers.ShowLines = False
        Me.treeLayers.Size = New System.Drawing.Size(337, 156)
        Me.treeLayers.TabIndex = 0
        '
        'cboRefLayer
        '
        Me.cboRefLayer.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.cboRefLayer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRefLayer.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboRefLayer.FormattingEnabled = True
        Me.cboRefLayer.Location = New System.Drawing.Point(0, 6)
        Me.cboRefLayer.Name = "cboRefLayer"
        Me.cboRefLayer.Size = New System.Drawing.Size(337, 23)
        Me.cboRefLayer.TabIndex = 7
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(0, 29)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(93, 15)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "Reference Layer "
        '
        'cboBasemap
        '
        Me.cboBasemap.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.cboBasemap.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBasemap.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboBasemap.FormattingEnabled = True
        Me.cboBasemap.Items.AddRange(New Object() {"No Background Map", "Project Cache Map", "Web Map"})
        Me.cboBasemap.Location = New System.Drawing.Point(0, 44)
        Me.cboBasemap.Name = "cboBasemap"
        Me.cboBasemap.Size = New System.Drawing.Size(337, 23)
        Me.cboBasemap.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(0, 67)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(97, 15)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "Base Map Source"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Panel3)
        Me.TabPage3.Location = New System.Drawing.Point(4, 29)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(343, 248)
        Me.TabPage3.TabIndex = 0
        Me.TabPage3.Text = "Info"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.SplitContainer4)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(3, 3)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(337, 242)
        Me.Panel3.TabIndex = 0
        '
        'SplitContainer4
        '
        Me.SplitContainer4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer4.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer4.IsSplitterFixed = True
        Me.SplitContainer4.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer4.Name = "SplitContainer4"
        Me.SplitContainer4.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer4.Panel1
        '
        Me.SplitContainer4.Panel1.Controls.Add(Me.GroupBox3)
        '
        'SplitContainer4.Panel2
        '
        Me.SplitContainer4.Panel2.Controls.Add(Me.DataGridView1)
        Me.SplitContainer4.Panel2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SplitContainer4.Size = New System.Drawing.Size(337, 242)
        Me.SplitContainer4.SplitterDistance = 70
        Me.SplitContainer4.TabIndex = 6
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.but1)
        Me.GroupBox3.Controls.Add(Me.but5)
        Me.GroupBox3.Controls.Add(Me.but4)
        Me.GroupBox3.Controls.Add(Me.butRecord)
        Me.GroupBox3.Controls.Add(Me.but2)
        Me.GroupBox3.Controls.Add(Me.but3)
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox3.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(337, 70)
        Me.GroupBox3.TabIndex = 20
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Visible = False
        '
        'but1
        '
        Me.but1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but1.AutoSize = True
        Me.but1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.but1.Image = CType(resources.GetObject("but1.Image"), System.Drawing.Image)
        Me.but1.Location = New System.Drawing.Point(106, 19)
        Me.but1.Name = "but1"
        Me.but1.Size = New System.Drawing.Size(38, 38)
        Me.but1.TabIndex = 17
        Me.but1.UseVisualStyleBackColor = True
        Me.but1.Visible = False
        '
        'but5
        '
        Me.but5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but5.AutoSize = True
        Me.but5.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.but5.Image = CType(resources.GetObject("but5.Image"), System.Drawing.Image)
        Me.but5.Location = New System.Drawing.Point(285, 19)
        Me.but5.Name = "but5"
        Me.but5.Size = New System.Drawing.Size(38, 38)
        Me.but5.TabIndex = 16
        Me.but5.UseVisualStyleBackColor = True
        '
        'but4
        '
        Me.but4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but4.AutoSize = True
        Me.but4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.but4.Image = CType(resources.GetObject("but4.Image"), System.Drawing.Image)
        Me.but4.Location = New System.Drawing.Point(241, 19)
        Me.but4.Name = "but4"
        Me.but4.Size = New System.Drawing.Size(38, 38)
        Me.but4.TabIndex = 15
        Me.but4.UseVisualStyleBackColor = True
        '
        'butRecord
        '
        Me.butRecord.AutoSize = True
        Me.butRecord.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.butRecord.Image = CType(resources.GetObject("butRecord.Image"), System.Drawing.Image)
        Me.butRecord.Location = New System.Drawing.Point(10, 19)
        Me.butRecord.Name = "butRecord"
        Me.butRecord.Size = New System.Drawing.Size(38, 38)
        Me.butRecord.TabIndex = 12
        Me.butRecord.UseVisualStyleBackColor = True
        '
        'but2
        '
        Me.but2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but2.AutoSize = True
        Me.but2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.but2.Image = CType(resources.GetObject("but2.Image"), System.Drawing.Image)
        Me.but2.Location = New System.Drawing.Point(151, 19)
        Me.but2.Name = "but2"
        Me.but2.Size = New System.Drawing.Size(38, 38)
        Me.but2.TabIndex = 13
        Me.but2.UseVisualStyleBackColor = True
        '
        'but3
        '
        Me.but3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but3.AutoSize = True
        Me.but3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.but3.Image = CType(resources.GetObject("but3.Image"), System.Drawing.Image)
        Me.but3.Location = New System.Drawing.Point(197, 19)
        Me.but3.Name = "but3"
        Me.but3.Size = New System.Drawing.Size(38, 38)
        Me.but3.TabIndex = 14
        Me.but3.UseVisualStyleBackColor = True
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToResizeRows = False
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView1.MultiSelect = False
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.DataGridView1.Size = New System.Drawing.Size(337, 168)
        Me.DataGridView1.TabIndex = 4
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.panSearchFilter)
        Me.TabPage6.Location = New System.Drawing.Point(4, 29)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage6.Size = New System.Drawing.Size(343, 248)
        Me.TabPage6.TabIndex = 3
        Me.TabPage6.Text = "Filter / Search"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'panSearchFilter
        '
        Me.panSearchFilter.BackColor = System.Drawing.SystemColors.Control
        Me.panSearchFilter.Controls.Add(Me.butClearFilter)
        Me.panSearchFilter.Controls.Add(Me.Label6)
        Me.panSearchFilter.Controls.Add(Me.txtRadius)
        Me.panSearchFilter.Controls.Add(Me.chkUseFilterRadius)
        Me.panSearchFilter.Controls.Add(Me.chkUseFilterPolygon)
        Me.panSearchFilter.Controls.Add(Me.chkOnScreen)
        Me.panSearchFilter.Controls.Add(Me.butFilter)
        Me.panSearchFilter.Controls.Add(Me.cboColumn)
        Me.panSearchFilter.Controls.Add(Me.Label3)
        Me.panSearchFilter.Controls.Add(Me.cboFilterOption)
        Me.panSearchFilter.Controls.Add(Me.Label2)
        Me.panSearchFilter.Controls.Add(Me.txtFilter)
        Me.panSearchFilter.Controls.Add(Me.Label1)
        Me.panSearchFilter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panSearchFilter.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panSearchFilter.Location = New System.Drawing.Point(3, 3)
        Me.panSearchFilter.Name = "panSearchFilter"
        Me.panSearchFilter.Size = New System.Drawing.Size(337, 242)
        Me.panSearchFilter.TabIndex = 0
        '
        'butClearFilter
        '
        Me.butClearFilter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butClearFilter.Location = New System.Drawing.Point(259, 150)
        Me.butClearFilter.Name = "butClearFilter"
        Me.butClearFilter.Size = New System.Drawing.Size(64, 31)
        Me.butClearFilter.TabIndex = 12
        Me.butClearFilter.Text = "Clear"
        Me.butClearFilter.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(9, 172)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(81, 15)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "Radius (Miles)"
        '
        'txtRadius
        '
        Me.txtRadius.Location = New System.Drawing.Point(12, 190)
        Me.txtRadius.Name = "txtRadius"
        Me.txtRadius.Size = New System.Drawing.Size(70, 23)
        Me.txtRadius.TabIndex = 10
        Me.txtRadius.Text = "1"
        '
        'chkUseFilterRadius
        '
        Me.chkUseFilterRadius.AutoSize = True
        Me.chkUseFilterRadius.Enabled = False
        Me.chkUseFilterRadius.Location = New System.Drawing.Point(12, 150)
        Me.chkUseFilterRadius.Name = "chkUseFilterRadius"
        Me.chkUseFilterRadius.Size = New System.Drawing.Size(112, 19)
        Me.chkUseFilterRadius.TabIndex = 9
        Me.chkUseFilterRadius.Text = "Use Filter Radius"
        Me.chkUseFilterRadius.UseVisualStyleBackColor = True
        '
        'chkUseFilterPolygon
        '
        Me.chkUseFilterPolygon.AutoSize = True
        Me.chkUseFilterPolygon.Enabled = False
        Me.chkUseFilterPolygon.Location = New System.Drawing.Point(12, 125)
        Me.chkUseFilterPolygon.Name = "chkUseFilterPolygon"
        Me.chkUseFilterPolygon.Size = New System.Drawing.Size(121, 19)
        Me.chkUseFilterPolygon.TabIndex = 8
        Me.chkUseFilterPolygon.Text = "Use Filter Polygon"
        Me.chkUseFilterPolygon.UseVisualStyleBackColor = True
        '
        'chkOnScreen
        '
        Me.chkOnScreen.AutoSize = True
        Me.chkOnScreen.Location = New System.Drawing.Point(12, 99)
        Me.chkOnScreen.Name = "chkOnScreen"
        Me.chkOnScreen.Size = New System.Drawing.Size(80, 19)
        Me.chkOnScreen.TabIndex = 7
        Me.chkOnScreen.Text = "On Screen"
        Me.chkOnScreen.UseVisualStyleBackColor = True
        '
        'butFilter
        '
        Me.butFilter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butFilter.Location = New System.Drawing.Point(259, 113)
        Me.butFilter.Name = "butFilter"
        Me.butFilter.Size = New System.Drawing.Size(64, 31)
        Me.butFilter.TabIndex = 6
        Me.butFilter.Text = "Filter"
        Me.butFilter.UseVisualStyleBackColor = True
        '
        'cboColumn
        '
        Me.cboColumn.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboColumn.BackColor = System.Drawing.Color.Wheat
        Me.cboColumn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboColumn.FormattingEnabled = True
        Me.cboColumn.Location = New System.Drawing.Point(91, 70)
        Me.cboColumn.Name = "cboColumn"
        Me.cboColumn.Size = New System.Drawing.Size(232, 23)
        Me.cboColumn.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(88, 52)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(90, 15)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Column Option"
        '
        'cboFilterOption
        '
        Me.cboFilterOption.BackColor = System.Drawing.Color.Wheat
        Me.cboFilterOption.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFilterOption.FormattingEnabled = True
        Me.cboFilterOption.Items.AddRange(New Object() {"Contains", "Starts With", "Ends With", "Greater Than", "Less Than", "Equal to", "Is Empty"})
        Me.cboFilterOption.Location = New System.Drawing.Point(12, 70)
        Me.cboFilterOption.Name = "cboFilterOption"
        Me.cboFilterOption.Size = New System.Drawing.Size(70, 23)
        Me.cboFilterOption.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 52)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(73, 15)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Filter Option"
        '
        'txtFilter
        '
        Me.txtFilter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFilter.BackColor = System.Drawing.SystemColors.Window
        Me.txtFilter.Location = New System.Drawing.Point(12, 26)
        Me.txtFilter.Name = "txtFilter"
        Me.txtFilter.Size = New System.Drawing.Size(311, 23)
        Me.txtFilter.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(113, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Filter / Search String"
        '
        'TabPage5
        '
        Me.TabPage5.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage5.Controls.Add(Me.GroupBox1)
        Me.TabPage5.Location = New System.Drawing.Point(4, 29)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(343, 248)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Display"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.chkShowGridLines)
        Me.GroupBox1.Controls.Add(Me.chkHasmedia)
        Me.GroupBox1.Controls.Add(Me.cboSymbol)
        Me.GroupBox1.Controls.Add(Me.numSize)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.cboToolTip)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(12, 14)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(353, 184)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Active Layer"
        '
        'chkShowGridLines
        '
        Me.chkShowGridLines.AutoSize = True
        Me.chkShowGridLines.Location = New System.Drawing.Point(10, 146)
        Me.chkShowGridLines.Name = "chkShowGridLines"
        Me.chkShowGridLines.Size = New System.Drawing.Size(132, 19)
        Me.chkShowGridLines.TabIndex = 9
        Me.chkShowGridLines.Text = "Show Tile Grid Lines"
        Me.chkShowGridLines.UseVisualStyleBackColor = True
        '
        'chkHasmedia
        '
        Me.chkHasmedia.AutoSize = True
        Me.chkHasmedia.Location = New System.Drawing.Point(10, 121)
        Me.chkHasmedia.Name = "chkHasmedia"
        Me.chkHasmedia.Size = New System.Drawing.Size(270, 19)
        Me.chkHasmedia.TabIndex = 8
        Me.chkHasmedia.Text = "Has Media Display (Blue Circle Around Smbol)"
        Me.chkHasmedia.UseVisualStyleBackColor = True
        '
        'cboSymbol
        '
        Me.cboSymbol.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboSymbol.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSymbol.FormattingEnabled = True
        Me.cboSymbol.Items.AddRange(New Object() {"Location Marker", "Circle", "Square", "Triangle"})
        Me.cboSymbol.Location = New System.Drawing.Point(6, 80)
        Me.cboSymbol.Name = "cboSymbol"
        Me.cboSymbol.Size = New System.Drawing.Size(296, 23)
        Me.cboSymbol.TabIndex = 7
        '
        'numSize
        '
        Me.numSize.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.numSize.Location = New System.Drawing.Point(305, 81)
        Me.numSize.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.numSize.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.numSize.Name = "numSize"
        Me.numSize.Size = New System.Drawing.Size(42, 23)
        Me.numSize.TabIndex = 6
        Me.numSize.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(7, 62)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(78, 15)
        Me.Label8.TabIndex = 5
        Me.Label8.Text = "Point Symbol"
        '
        'cboToolTip
        '
        Me.cboToolTip.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboToolTip.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboToolTip.FormattingEnabled = True
        Me.cboToolTip.Location = New System.Drawing.Point(6, 36)
        Me.cboToolTip.Name = "cboToolTip"
        Me.cboToolTip.Size = New System.Drawing.Size(341, 23)
        Me.cboToolTip.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 18)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(79, 15)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Tool Tip Field"
        '
        'TabPage7
        '
        Me.TabPage7.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage7.Controls.Add(Me.treeLinks)
        Me.TabPage7.Location = New System.Drawing.Point(4, 29)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Size = New System.Drawing.Size(343, 248)
        Me.TabPage7.TabIndex = 5
        Me.TabPage7.Text = "Links"
        '
        'treeLinks
        '
        Me.treeLinks.Cursor = System.Windows.Forms.Cursors.Hand
        Me.treeLinks.Dock = System.Windows.Forms.DockStyle.Fill
        Me.treeLinks.ForeColor = System.Drawing.Color.Blue
        Me.treeLinks.Location = New System.Drawing.Point(0, 0)
        Me.treeLinks.Name = "treeLinks"
        TreeNode8.Name = "mapquest"
        TreeNode8.Text = "MapQuest"
        TreeNode9.Name = "google"
        TreeNode9.Text = "Google Maps"
        Me.treeLinks.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode8, TreeNode9})
        Me.treeLinks.Size = New System.Drawing.Size(343, 248)
        Me.treeLinks.TabIndex = 0
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.DarkGray
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator3, Me.ToolStripLabel2, Me.FeatureZoomTo, Me.ToolStripSeparator5, Me.butPrintReport, Me.FeatureTools, Me.ToolStripSeparator6, Me.butCreateReport, Me.ToolStripSeparator9, Me.butCollectMedia, Me.butPostMessage, Me.ToolStripSeparator7, Me.butAddMapFeature, Me.butMoveMapFeature, Me.butEditMapFeature})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(351, 39)
        Me.ToolStrip1.TabIndex = 5
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Size = New System.Drawing.Size(71, 36)
        Me.ToolStripLabel2.Text = "ID - Feature:"
        Me.ToolStripLabel2.Visible = False
        '
        'FeatureZoomTo
        '
        Me.FeatureZoomTo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.FeatureZoomTo.Image = CType(resources.GetObject("FeatureZoomTo.Image"), System.Drawing.Image)
        Me.FeatureZoomTo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.FeatureZoomTo.Name = "FeatureZoomTo"
        Me.FeatureZoomTo.Size = New System.Drawing.Size(36, 36)
        Me.FeatureZoomTo.Text = "Zoom To"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 39)
        '
        'butPrintReport
        '
        Me.butPrintReport.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butPrintReport.Image = CType(resources.GetObject("butPrintReport.Image"), System.Drawing.Image)
        Me.butPrintReport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butPrintReport.Name = "butPrintReport"
        Me.butPrintReport.Size = New System.Drawing.Size(36, 36)
        Me.butPrintReport.Text = "Print Report"
        '
        'FeatureTools
        '
        Me.FeatureTools.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.FeatureTools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EditFeatureMenuItem, Me.ReportToolStripMenuItem, Me.MS4GISToolStripMenuItem})
        Me.FeatureTools.Image = CType(resources.GetObject("FeatureTools.Image"), System.Drawing.Image)
        Me.FeatureTools.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.FeatureTools.Name = "FeatureTools"
        Me.FeatureTools.Size = New System.Drawing.Size(45, 36)
        Me.FeatureTools.Text = "Feature Tools"
        Me.FeatureTools.Visible = False
        '
        'EditFeatureMenuItem
        '
        Me.EditFeatureMenuItem.Enabled = False
        Me.EditFeatureMenuItem.Name = "EditFeatureMenuItem"
        Me.EditFeatureMenuItem.Size = New System.Drawing.Size(146, 22)
        Me.EditFeatureMenuItem.Text = "Edit Feature"
        Me.EditFeatureMenuItem.Visible = False
        '
        'ReportToolStripMenuItem
        '
        Me.ReportToolStripMenuItem.Name = "ReportToolStripMenuItem"
        Me.ReportToolStripMenuItem.Size = New System.Drawing.Size(146, 22)
        Me.ReportToolStripMenuItem.Text = "Print Report..."
        '
        'MS4GISToolStripMenuItem
        '
        Me.MS4GISToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MoveFeatureToolStripMenuItem})
        Me.MS4GISToolStripMenuItem.Enabled = False
        Me.MS4GISToolStripMenuItem.Name = "MS4GISToolStripMenuItem"
        Me.MS4GISToolStripMenuItem.Size = New System.Drawing.Size(146, 22)
        Me.MS4GISToolStripMenuItem.Text = "MS4GIS..."
        Me.MS4GISToolStripMenuItem.Visible = False
        '
        'MoveFeatureToolStripMenuItem
        '
        Me.MoveFeatureToolStripMenuItem.Name = "MoveFeatureToolStripMenuItem"
        Me.MoveFeatureToolStripMenuItem.Size = New System.Drawing.Size(146, 22)
        Me.MoveFeatureToolStripMenuItem.Text = "Move Feature"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 39)
        '
        'butCreateReport
        '
        Me.butCreateReport.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butCreateReport.Image = CType(resources.GetObject("butCreateReport.Image"), System.Drawing.Image)
        Me.butCreateReport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butCreateReport.Name = "butCreateReport"
        Me.butCreateReport.Size = New System.Drawing.Size(36, 36)
        Me.butCreateReport.Text = "Create Report"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(6, 39)
        '
        'butCollectMedia
        '
        Me.butCollectMedia.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butCollectMedia.Image = CType(resources.GetObject("butCollectMedia.Image"), System.Drawing.Image)
        Me.butCollectMedia.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butCollectMedia.Name = "butCollectMedia"
        Me.butCollectMedia.Size = New System.Drawing.Size(36, 36)
        Me.butCollectMedia.Text = "Collect Media"
        Me.butCollectMedia.Visible = False
        '
        'butPostMessage
        '
        Me.butPostMessage.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butPostMessage.Image = CType(resources.GetObject("butPostMessage.Image"), System.Drawing.Image)
        Me.butPostMessage.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butPostMessage.Name = "butPostMessage"
        Me.butPostMessage.Size = New System.Drawing.Size(36, 36)
        Me.butPostMessage.Text = "Post Geo Message"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 39)
        '
        'butAddMapFeature
        '
        Me.butAddMapFeature.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butAddMapFeature.Enabled = False
        Me.butAddMapFeature.Image = CType(resources.GetObject("butAddMapFeature.Image"), System.Drawing.Image)
        Me.butAddMapFeature.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butAddMapFeature.Name = "butAddMapFeature"
        Me.butAddMapFeature.Size = New System.Drawing.Size(36, 36)
        Me.butAddMapFeature.Text = "Add Map Feature"
        '
        'butMoveMapFeature
        '
        Me.butMoveMapFeature.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butMoveMapFeature.Enabled = False
        Me.butMoveMapFeature.Image = CType(resources.GetObject("butMoveMapFeature.Image"), System.Drawing.Image)
        Me.butMoveMapFeature.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butMoveMapFeature.Name = "butMoveMapFeature"
        Me.butMoveMapFeature.Size = New System.Drawing.Size(36, 36)
        Me.butMoveMapFeature.Text = "Move Map Feature"
        '
        'butEditMapFeature
        '
        Me.butEditMapFeature.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butEditMapFeature.Enabled = False
        Me.butEditMapFeature.Image = CType(resources.GetObject("butEditMapFeature.Image"), System.Drawing.Image)
        Me.butEditMapFeature.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butEditMapFeature.Name = "butEditMapFeature"
        Me.butEditMapFeature.Size = New System.Drawing.Size(36, 36)
        Me.butEditMapFeature.Text = "Edit"
        '
        'lblWelcome2
        '
        Me.lblWelcome2.BackColor = System.Drawing.Color.Transparent
        Me.lblWelcome2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWelcome2.Location = New System.Drawing.Point(44, 103)
        Me.lblWelcome2.Name = "lblWelcome2"
        Me.lblWelcome2.Size = New System.Drawing.Size(299, 59)
        Me.lblWelcome2.TabIndex = 1
        Me.lblWelcome2.Text = "Trying to connect to GeoSync GO..."
        Me.lblWelcome2.Visible = False
        '
        'lblWelcome
        '
        Me.lblWelcome.BackColor = System.Drawing.Color.Transparent
        Me.lblWelcome.Font = New System.Drawing.Font("Segoe UI Semibold", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWelcome.Location = New System.Drawing.Point(23, 21)
        Me.lblWelcome.Name = "lblWelcome"
        Me.lblWelcome.Size = New System.Drawing.Size(320, 73)
        Me.lblWelcome.TabIndex = 0
        Me.lblWelcome.Text = "Trying to connect to GeoSync GO..."
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LabelSyncMedia, Me.StatusLabelVersion, Me.ToolStripStatusLabel1, Me.StatusDeviceID, Me.StatusLabelRootPath, Me.StatusLabelWebID})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 538)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(993, 24)
        Me.StatusStrip1.TabIndex = 0
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'LabelSyncMedia
        '
        Me.LabelSyncMedia.BackColor = System.Drawing.Color.Green
        Me.LabelSyncMedia.Name = "LabelSyncMedia"
        Me.LabelSyncMedia.Size = New System.Drawing.Size(10, 19)
        Me.LabelSyncMedia.Text = " "
        '
        'StatusLabelVersion
        '
        Me.StatusLabelVersion.Name = "StatusLabelVersion"
        Me.StatusLabelVersion.Size = New System.Drawing.Size(26, 19)
        Me.StatusLabelVersion.Text = "ver:"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(56, 19)
        Me.ToolStripStatusLabel1.Text = "DeviceID:"
        '
        'StatusDeviceID
        '
        Me.StatusDeviceID.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.StatusDeviceID.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenInner
        Me.StatusDeviceID.Name = "StatusDeviceID"
        Me.StatusDeviceID.Size = New System.Drawing.Size(23, 19)
        Me.StatusDeviceID.Text = "00"
        '
        'StatusLabelRootPath
        '
        Me.StatusLabelRootPath.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.StatusLabelRootPath.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenInner
        Me.StatusLabelRootPath.Name = "StatusLabelRootPath"
        Me.StatusLabelRootPath.Size = New System.Drawing.Size(863, 19)
        Me.StatusLabelRootPath.Spring = True
        Me.StatusLabelRootPath.Text = "Root Data:"
        '
        'StatusLabelWebID
        '
        Me.StatusLabelWebID.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.StatusLabelWebID.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.StatusLabelWebID.Name = "StatusLabelWebID"
        Me.StatusLabelWebID.Size = New System.Drawing.Size(49, 19)
        Me.StatusLabelWebID.Text = "WebID:"
        Me.StatusLabelWebID.Visible = False
        '
        'MenuStrip1
        '
        Me.MenuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tlAdmin, Me.tlConnected, Me.tlLogon, Me.tlSignOut, Me.txtUser, Me.tlInbox, Me.MenuPreferences, Me.tlHelp, Me.menuAvailable})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(993, 28)
        Me.MenuStrip1.TabIndex = 1
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'tlAdmin
        '
        Me.tlAdmin.Enabled = False
        Me.tlAdmin.Name = "tlAdmin"
        Me.tlAdmin.Size = New System.Drawing.Size(55, 24)
        Me.tlAdmin.Text = "Admin"
        '
        'tlConnected
        '
        Me.tlConnected.AutoToolTip = True
        Me.tlConnected.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tlConnected.Image = My.Resources.Resources.lightoff
        Me.tlConnected.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tlConnected.Name = "tlConnected"
        Me.tlConnected.Size = New System.Drawing.Size(32, 24)
        Me.tlConnected.Text = "Cloud"
        Me.tlConnected.ToolTipText = "Cloud Connection"
        '
        'tlLogon
        '
        Me.tlLogon.Image = CType(resources.GetObject("tlLogon.Image"), System.Drawing.Image)
        Me.tlLogon.Name = "tlLogon"
        Me.tlLogon.Size = New System.Drawing.Size(75, 24)
        Me.tlLogon.Text = "Sign In"
        '
        'tlSignOut
        '
        Me.tlSignOut.Enabled = False
        Me.tlSignOut.Image = CType(resources.GetObject("tlSignOut.Image"), System.Drawing.Image)
        Me.tlSignOut.Name = "tlSignOut"
        Me.tlSignOut.Size = New System.Drawing.Size(85, 24)
        Me.tlSignOut.Text = "Sign Out"
        '
        'txtUser
        '
        Me.txtUser.BackColor = System.Drawing.Color.LightGreen
        Me.txtUser.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUser.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtUser.Name = "txtUser"
        Me.txtUser.ReadOnly = True
        Me.txtUser.Size = New System.Drawing.Size(100, 24)
        '
        'tlInbox
        '
        Me.tlInbox.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuViewMessages, Me.menuPostMessage})
        Me.tlInbox.Enabled = False
        Me.tlInbox.Image = CType(resources.GetObject("tlInbox.Image"), System.Drawing.Image)
        Me.tlInbox.Name = "tlInbox"
        Me.tlInbox.Size = New System.Drawing.Size(90, 24)
        Me.tlInbox.Text = "Messages"
        '
        'menuViewMessages
        '
        Me.menuViewMessages.Name = "menuViewMessages"
        Me.menuViewMessages.Size = New System.Drawing.Size(155, 22)
        Me.menuViewMessages.Text = "View Messages"
        '
        'menuPostMessage
        '
        Me.menuPostMessage.Enabled = False
        Me.menuPostMessage.Name = "menuPostMessage"
        Me.menuPostMessage.Size = New System.Drawing.Size(155, 22)
        Me.menuPostMessage.Text = "Post a Message"
        '
        'MenuPreferences
        '
        Me.MenuPreferences.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuModifyPreferences, Me.ReportMonitoringToolStripMenuItem, Me.MediaMonitoringToolStripMenuItem, Me.menuEmTools, Me.MS4ToolsToolStripMenuItem, Me.IPSToolsToolStripMenuItem, Me.SQLImportToolStripMenuItem, Me.ManageWorkflowsToolStripMenuItem, Me.WorkflowWizardToolStripMenuItem, Me.GeoSearchBuilderToolStripMenuItem, Me.Import911ToolStripMenuItem})
        Me.MenuPreferences.Enabled = False
        Me.MenuPreferences.Name = "MenuPreferences"
        Me.MenuPreferences.Size = New System.Drawing.Size(61, 24)
        Me.MenuPreferences.Text = "Options"
        '
        'mnuModifyPreferences
        '
        Me.mnuModifyPreferences.Name = "mnuModifyPreferences"
        Me.mnuModifyPreferences.Size = New System.Drawing.Size(199, 22)
        Me.mnuModifyPreferences.Text = "Preferences"
        '
        'ReportMonitoringToolStripMenuItem
        '
        Me.ReportMonitoringToolStripMenuItem.Name = "ReportMonitoringToolStripMenuItem"
        Me.ReportMonitoringToolStripMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.ReportMonitoringToolStripMenuItem.Text = "Report Monitoring"
        Me.ReportMonitoringToolStripMenuItem.Visible = False
        '
        'MediaMonitoringToolStripMenuItem
        '
        Me.MediaMonitoringToolStripMenuItem.Name = "MediaMonitoringToolStripMenuItem"
        Me.MediaMonitoringToolStripMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.MediaMonitoringToolStripMenuItem.Text = "Media Monitoring"
        Me.MediaMonitoringToolStripMenuItem.Visible = False
        '
        'menuEmTools
        '
        Me.menuEmTools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EMDashboard, Me.ToolStripSeparator8, Me.InitialDamageReportToolStripMenuItem, Me.ActiveEventsToolStripMenuItem})
        Me.menuEmTools.Name = "menuEmTools"
        Me.menuEmTools.Size = New System.Drawing.Size(199, 22)
        Me.menuEmTools.Text = "EM Tools..."
        Me.menuEmTools.Visible = False
        '
        'EMDashboard
        '
        Me.EMDashboard.Name = "EMDashboard"
        Me.EMDashboard.Size = New System.Drawing.Size(188, 22)
        Me.EMDashboard.Text = "EM Dashboard"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(185, 6)
        '
        'InitialDamageReportToolStripMenuItem
        '
        Me.InitialDamageReportToolStripMenuItem.Name = "InitialDamageReportToolStripMenuItem"
        Me.InitialDamageReportToolStripMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.InitialDamageReportToolStripMenuItem.Text = "Initial Damage Report"
        '
        'ActiveEventsToolStripMenuItem
        '
        Me.ActiveEventsToolStripMenuItem.Name = "ActiveEventsToolStripMenuItem"
        Me.ActiveEventsToolStripMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.ActiveEventsToolStripMenuItem.Text = "Active Events"
        '
        'MS4ToolsToolStripMenuItem
        '
        Me.MS4ToolsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MS4DashboardToolStripMenuItem})
        Me.MS4ToolsToolStripMenuItem.Name = "MS4ToolsToolStripMenuItem"
        Me.MS4ToolsToolStripMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.MS4ToolsToolStripMenuItem.Text = "MS4 Tools..."
        Me.MS4ToolsToolStripMenuItem.Visible = False
        '
        'MS4DashboardToolStripMenuItem
        '
        Me.MS4DashboardToolStripMenuItem.Name = "MS4DashboardToolStripMenuItem"
        Me.MS4DashboardToolStripMenuItem.Size = New System.Drawing.Size(157, 22)
        Me.MS4DashboardToolStripMenuItem.Text = "MS4 Dashboard"
        '
        'IPSToolsToolStripMenuItem
        '
        Me.IPSToolsToolStripMenuItem.Name = "IPSToolsToolStripMenuItem"
        Me.IPSToolsToolStripMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.IPSToolsToolStripMenuItem.Text = "IPS Tools..."
        Me.IPSToolsToolStripMenuItem.Visible = False
        '
        'SQLImportToolStripMenuItem
        '
        Me.SQLImportToolStripMenuItem.Name = "SQLImportToolStripMenuItem"
        Me.SQLImportToolStripMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.SQLImportToolStripMenuItem.Text = "SQL Import..."
        Me.SQLImportToolStripMenuItem.Visible = False
        '
        'ManageWorkflowsToolStripMenuItem
        '
        Me.ManageWorkflowsToolStripMenuItem.Name = "ManageWorkflowsToolStripMenuItem"
        Me.ManageWorkflowsToolStripMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.ManageWorkflowsToolStripMenuItem.Text = "Manage Workflows..."
        Me.ManageWorkflowsToolStripMenuItem.Visible = False
        '
        'WorkflowWizardToolStripMenuItem
        '
        Me.WorkflowWizardToolStripMenuItem.Name = "WorkflowWizardToolStripMenuItem"
        Me.WorkflowWizardToolStripMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.WorkflowWizardToolStripMenuItem.Text = "Workflow Wizard..."
        '
        'GeoSearchBuilderToolStripMenuItem
        '
        Me.GeoSearchBuilderToolStripMenuItem.Name = "GeoSearchBuilderToolStripMenuItem"
        Me.GeoSearchBuilderToolStripMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.GeoSearchBuilderToolStripMenuItem.Text = "GeoSearch Builder..."
        '
        'Import911ToolStripMenuItem
        '
        Me.Import911ToolStripMenuItem.Name = "Import911ToolStripMenuItem"
        Me.Import911ToolStripMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.Import911ToolStripMenuItem.Text = "911 Import and Export..."
        '
        'tlHelp
        '
        Me.tlHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CheckforUpdates, Me.tlVisitGeoSyncGo})
        Me.tlHelp.Image = CType(resources.GetObject("tlHelp.Image"), System.Drawing.Image)
        Me.tlHelp.Name = "tlHelp"
        Me.tlHelp.Size = New System.Drawing.Size(64, 24)
        Me.tlHelp.Text = "Help"
        '
        'CheckforUpdates
        '
        Me.CheckforUpdates.Name = "CheckforUpdates"
        Me.CheckforUpdates.Size = New System.Drawing.Size(191, 22)
        Me.CheckforUpdates.Text = "Check for Updates"
        '
        'tlVisitGeoSyncGo
        '
        Me.tlVisitGeoSyncGo.Name = "tlVisitGeoSyncGo"
        Me.tlVisitGeoSyncGo.Size = New System.Drawing.Size(191, 22)
        Me.tlVisitGeoSyncGo.Text = "visit GeoSync Go Page"
        '
        'menuAvailable
        '
        Me.menuAvailable.ForeColor = System.Drawing.Color.DarkOrange
        Me.menuAvailable.Name = "menuAvailable"
        Me.menuAvailable.Size = New System.Drawing.Size(111, 24)
        Me.menuAvailable.Text = "Update Available!"
        Me.menuAvailable.Visible = False
        '
        'ImageList2
        '
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList2.Images.SetKeyName(0, "Work_Order-Group Labor.jpg")
        Me.ImageList2.Images.SetKeyName(1, "Add-Symbol Add.jpg")
        Me.ImageList2.Images.SetKeyName(2, "Business.jpg")
        Me.ImageList2.Images.SetKeyName(3, "CitizenCall.jpg")
        Me.ImageList2.Images.SetKeyName(4, "ConstructionSites.jpg")
        Me.ImageList2.Images.SetKeyName(5, "Delete-Symbol Delete.jpg")
        Me.ImageList2.Images.SetKeyName(6, "Illicit-Pipes.jpg")
        Me.ImageList2.Images.SetKeyName(7, "Inspection-Documents.jpg")
        Me.ImageList2.Images.SetKeyName(8, "OutfallsAndFacilities.jpg")
        Me.ImageList2.Images.SetKeyName(9, "planreview.JPG")
        Me.ImageList2.Images.SetKeyName(10, "Sample_Inspection-Science.jpg")
        Me.ImageList2.Images.SetKeyName(11, "SepticSystems.jpg")
        Me.ImageList2.Images.SetKeyName(12, "StreetSweeping.jpg")
        Me.ImageList2.Images.SetKeyName(13, "tools.JPG")
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(993, 562)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "GeoSync GO Manager"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.SplitContainer5.Panel1.ResumeLayout(False)
        CType(Me.SplitContainer5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer5.ResumeLayout(False)
        Me.panAcct.ResumeLayout(False)
        Me.panAcct.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        Me.SplitContainer3.Panel2.PerformLayout()
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer3.ResumeLayout(False)
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.panLayers.ResumeLayout(False)
        Me.SplitContainer6.Panel1.ResumeLayout(False)
        Me.SplitContainer6.Panel2.ResumeLayout(False)
        Me.SplitContainer6.Panel2.PerformLayout()
        CType(Me.SplitContainer6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer6.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.SplitContainer4.Panel1.ResumeLayout(False)
        Me.SplitContainer4.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer4.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage6.ResumeLayout(False)
        Me.panSearchFilter.ResumeLayout(False)
        Me.panSearchFilter.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.numSize, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage7.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
