Partial Class frmDesktop
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDesktop))
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.butInfoDown = New System.Windows.Forms.Button()
        Me.butInfoUp = New System.Windows.Forms.Button()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.butFindLL = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtIndex = New System.Windows.Forms.TextBox()
        Me.butNext = New System.Windows.Forms.Button()
        Me.txtFeatureCnt = New System.Windows.Forms.TextBox()
        Me.butPrev = New System.Windows.Forms.Button()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.cboColor = New System.Windows.Forms.ComboBox()
        Me.numSymSize = New System.Windows.Forms.NumericUpDown()
        Me.cboSym = New System.Windows.Forms.ComboBox()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.butPrintReport = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel()
        Me.FeatureZoomTo = New System.Windows.Forms.ToolStripButton()
        Me.FeatureTools = New System.Windows.Forms.ToolStripDropDownButton()
        Me.EditFeatureMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MS4GISToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MoveFeatureToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.butRelates = New System.Windows.Forms.ToolStripButton()
        Me.butLinkedMedia = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.butCollectMedia = New System.Windows.Forms.ToolStripButton()
        Me.butAddMapFeature = New System.Windows.Forms.ToolStripButton()
        Me.butMoveMapFeature = New System.Windows.Forms.ToolStripButton()
        Me.butEditMapFeature = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.butCreateReport = New System.Windows.Forms.ToolStripButton()
        Me.butPostMessage = New System.Windows.Forms.ToolStripButton()
        Me.panGs = New System.Windows.Forms.Panel()
        Me.tvGC = New System.Windows.Forms.TreeView()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.butTVDown = New System.Windows.Forms.Button()
        Me.butTVUp = New System.Windows.Forms.Button()
        Me.DataGridView2 = New System.Windows.Forms.DataGridView()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.butClearSearch = New System.Windows.Forms.Button()
        Me.butAddressSearch = New System.Windows.Forms.Button()
        Me.txtAddressSearch = New System.Windows.Forms.TextBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.labProject = New System.Windows.Forms.Label()
        Me.butOpen = New System.Windows.Forms.Button()
        Me.cboProjects = New System.Windows.Forms.ComboBox()
        Me.lblWelcome2 = New System.Windows.Forms.Label()
        Me.lblWelcome = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.LabelSyncMedia = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblExpires = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblUsed = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripProgressBar1 = New System.Windows.Forms.ToolStripProgressBar()
        Me.lblActive = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.LabelDatabase = New System.Windows.Forms.ToolStripStatusLabel()
        Me.LabelReportsPending = New System.Windows.Forms.ToolStripStatusLabel()
        Me.labelProcesses = New System.Windows.Forms.ToolStripStatusLabel()
        Me.LabelPublishing = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.tlConnected = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.tlLogon2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlSignOut2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.butSearchAddress = New System.Windows.Forms.ToolStripButton()
        Me.butMessaging = New System.Windows.Forms.ToolStripMenuItem()
        Me.butReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.tlDashboard = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.WorkFlowsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.butDevices = New System.Windows.Forms.ToolStripButton()
        Me.ToolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.butQuickForm = New System.Windows.Forms.ToolStripMenuItem()
        Me.MediaMonitoringToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ManageDevicesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator19 = New System.Windows.Forms.ToolStripSeparator()
        Me.ManageAccountToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator()
        Me.SharedProjectsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.DatabaseConnectionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OfficeProcessingAndPublishingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PublishingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReportProcessingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WorkflowWizardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BuildSearchFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportMapFilesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.BuildMapGridsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BuildMapTilesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LaunchGoTileBuilderToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator()
        Me.AdvancedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FormBuilderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RoadSearchBuilderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ManageWebLayersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AdminToolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProjectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PreferencesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MapSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.PublishLayersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ManageLayersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.butGetLayers = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportMapFilesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator()
        Me.AddNewProjectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.BuildGsGoLayersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenProjectFolderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlStrip911 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddressToolToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RoadToolToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.Import911ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GeoSearchBuilderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.tlHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.CheckforUpdates = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlVisitDalneRexGo = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.DeviceIDToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LatestVersionInfoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.IPSToolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuEmTools = New System.Windows.Forms.ToolStripMenuItem()
        Me.InitialDamageReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ActiveEventsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuAvailable = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuMS4Tools = New System.Windows.Forms.ToolStripDropDownButton()
        Me.butAddEducation = New System.Windows.Forms.ToolStripMenuItem()
        Me.butAddGeneral = New System.Windows.Forms.ToolStripMenuItem()
        Me.butAddTraining = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel1.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel7.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.numSymSize, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.panGs.SuspendLayout()
        Me.Panel8.SuspendLayout()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel6.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.SplitContainer1)
        Me.Panel1.Controls.Add(Me.StatusStrip1)
        Me.Panel1.Controls.Add(Me.ToolStrip2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(808, 562)
        Me.Panel1.TabIndex = 0
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 31)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel3)
        Me.SplitContainer1.Panel1.Controls.Add(Me.panGs)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel2)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.BackColor = System.Drawing.Color.DarkGray
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblWelcome2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblWelcome)
        Me.SplitContainer1.Panel2.Controls.Add(Me.PictureBox1)
        Me.SplitContainer1.Size = New System.Drawing.Size(808, 506)
        Me.SplitContainer1.SplitterDistance = 288
        Me.SplitContainer1.TabIndex = 2
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.DataGridView1)
        Me.Panel3.Controls.Add(Me.Panel7)
        Me.Panel3.Controls.Add(Me.Panel5)
        Me.Panel3.Controls.Add(Me.Panel4)
        Me.Panel3.Controls.Add(Me.ToolStrip1)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(0, 222)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(288, 284)
        Me.Panel3.TabIndex = 9
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToResizeRows = False
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.Location = New System.Drawing.Point(0, 31)
        Me.DataGridView1.MultiSelect = False
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.DataGridView1.Size = New System.Drawing.Size(258, 183)
        Me.DataGridView1.TabIndex = 7
        Me.DataGridView1.TabStop = False
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.DarkGray
        Me.Panel7.Controls.Add(Me.butInfoDown)
        Me.Panel7.Controls.Add(Me.butInfoUp)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel7.Location = New System.Drawing.Point(258, 31)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(30, 183)
        Me.Panel7.TabIndex = 9
        '
        'butInfoDown
        '
        Me.butInfoDown.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.butInfoDown.Image = CType(resources.GetObject("butInfoDown.Image"), System.Drawing.Image)
        Me.butInfoDown.Location = New System.Drawing.Point(0, 151)
        Me.butInfoDown.Name = "butInfoDown"
        Me.butInfoDown.Size = New System.Drawing.Size(30, 32)
        Me.butInfoDown.TabIndex = 1
        Me.butInfoDown.UseVisualStyleBackColor = True
        '
        'butInfoUp
        '
        Me.butInfoUp.Dock = System.Windows.Forms.DockStyle.Top
        Me.butInfoUp.Image = CType(resources.GetObject("butInfoUp.Image"), System.Drawing.Image)
        Me.butInfoUp.Location = New System.Drawing.Point(0, 0)
        Me.butInfoUp.Name = "butInfoUp"
        Me.butInfoUp.Size = New System.Drawing.Size(30, 32)
        Me.butInfoUp.TabIndex = 0
        Me.butInfoUp.UseVisualStyleBackColor = True
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.DarkGray
        Me.Panel5.Controls.Add(Me.butFindLL)
        Me.Panel5.Controls.Add(Me.Label1)
        Me.Panel5.Controls.Add(Me.txtIndex)
        Me.Panel5.Controls.Add(Me.butNext)
        Me.Panel5.Controls.Add(Me.txtFeatureCnt)
        Me.Panel5.Controls.Add(Me.butPrev)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel5.Location = New System.Drawing.Point(0, 214)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(288, 39)
        Me.Panel5.TabIndex = 5
        '
        'butFindLL
        '
        Me.butFindLL.Location = New System.Drawing.Point(218, 3)
        Me.butFindLL.Name = "butFindLL"
        Me.butFindLL.Size = New System.Drawing.Size(71, 30)
        Me.butFindLL.TabIndex = 8
        Me.butFindLL.Text = "Find LL"
        Me.butFindLL.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(93, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(18, 15)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "of"
        '
        'txtIndex
        '
        Me.txtIndex.Location = New System.Drawing.Point(57, 8)
        Me.txtIndex.Name = "txtIndex"
        Me.txtIndex.ReadOnly = True
        Me.txtIndex.Size = New System.Drawing.Size(31, 23)
        Me.txtIndex.TabIndex = 7
        Me.txtIndex.TabStop = False
        Me.txtIndex.Text = "0"
        Me.txtIndex.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'butNext
        '
        Me.butNext.AutoSize = True
        Me.butNext.Image = CType(resources.GetObject("butNext.Image"), System.Drawing.Image)
        Me.butNext.Location = New System.Drawing.Point(166, 4)
        Me.butNext.Name = "butNext"
        Me.butNext.Size = New System.Drawing.Size(49, 30)
        Me.butNext.TabIndex = 6
        Me.butNext.UseVisualStyleBackColor = True
        '
        'txtFeatureCnt
        '
        Me.txtFeatureCnt.Location = New System.Drawing.Point(119, 8)
        Me.txtFeatureCnt.Name = "txtFeatureCnt"
        Me.txtFeatureCnt.ReadOnly = True
        Me.txtFeatureCnt.Size = New System.Drawing.Size(31, 23)
        Me.txtFeatureCnt.TabIndex = 5
        Me.txtFeatureCnt.TabStop = False
        Me.txtFeatureCnt.Text = "0"
        Me.txtFeatureCnt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'butPrev
        '
        Me.butPrev.AutoSize = True
        Me.butPrev.Image = CType(resources.GetObject("butPrev.Image"), System.Drawing.Image)
        Me.butPrev.Location = New System.Drawing.Point(3, 4)
        Me.butPrev.Name = "butPrev"
        Me.butPrev.Size = New System.Drawing.Size(48, 30)
        Me.butPrev.TabIndex = 5
        Me.butPrev.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.DarkGray
        Me.Panel4.Controls.Add(Me.cboColor)
        Me.Panel4.Controls.Add(Me.numSymSize)
        Me.Panel4.Controls.Add(Me.cboSym)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel4.Location = New System.Drawing.Point(0, 253)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(288, 31)
        Me.Panel4.TabIndex = 8
        '
        'cboColor
        '
        Me.cboColor.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboColor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboColor.FormattingEnabled = True
        Me.cboColor.Items.AddRange(New Object() {"Red", "Black", "Green", "Blue", "Orange", "Yellow"})
        Me.cboColor.Location = New System.Drawing.Point(212, 3)
        Me.cboColor.Name = "cboColor"
        Me.cboColor.Size = New System.Drawing.Size(71, 23)
        Me.cboColor.TabIndex = 6
        '
        'numSymSize
        '
        Me.numSymSize.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.numSymSize.Location = New System.Drawing.Point(163, 3)
        Me.numSymSize.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.numSymSize.Name = "numSymSize"
        Me.numSymSize.Size = New System.Drawing.Size(43, 23)
        Me.numSymSize.TabIndex = 5
        Me.numSymSize.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'cboSym
        '
        Me.cboSym.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboSym.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSym.FormattingEnabled = True
        Me.cboSym.Items.AddRange(New Object() {"Location Marker", "Circle", "Square", "Triangle"})
        Me.cboSym.Location = New System.Drawing.Point(3, 3)
        Me.cboSym.Name = "cboSym"
        Me.cboSym.Size = New System.Drawing.Size(154, 23)
        Me.cboSym.TabIndex = 5
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator5, Me.butPrintReport, Me.ToolStripSeparator3, Me.ToolStripLabel2, Me.FeatureZoomTo, Me.FeatureTools, Me.butRelates, Me.butLinkedMedia, Me.ToolStripSeparator9, Me.butCollectMedia, Me.butAddMapFeature, Me.butMoveMapFeature, Me.butEditMapFeature, Me.ToolStripSeparator7, Me.butCreateReport, Me.butPostMessage})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(288, 31)
        Me.ToolStrip1.TabIndex = 6
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.BackColor = System.Drawing.Color.DarkGray
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 31)
        '
        'butPrintReport
        '
        Me.butPrintReport.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butPrintReport.Image = CType(resources.GetObject("butPrintReport.Image"), System.Drawing.Image)
        Me.butPrintReport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butPrintReport.Name = "butPrintReport"
        Me.butPrintReport.Size = New System.Drawing.Size(28, 28)
        Me.butPrintReport.Text = "Print Report"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 31)
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Size = New System.Drawing.Size(71, 28)
        Me.ToolStripLabel2.Text = "ID - Feature:"
        Me.ToolStripLabel2.Visible = False
        '
        'FeatureZoomTo
        '
        Me.FeatureZoomTo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.FeatureZoomTo.Image = CType(resources.GetObject("FeatureZoomTo.Image"), System.Drawing.Image)
        Me.FeatureZoomTo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.FeatureZoomTo.Name = "FeatureZoomTo"
        Me.FeatureZoomTo.Size = New System.Drawing.Size(28, 28)
        Me.FeatureZoomTo.Text = "Zoom To"
        '
        'FeatureTools
        '
        Me.FeatureTools.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.FeatureTools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EditFeatureMenuItem, Me.ReportToolStripMenuItem, Me.MS4GISToolStripMenuItem})
        Me.FeatureTools.Image = CType(resources.GetObject("FeatureTools.Image"), System.Drawing.Image)
        Me.FeatureTools.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.FeatureTools.Name = "FeatureTools"
        Me.FeatureTools.Size = New System.Drawing.Size(37, 28)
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
        'butRelates
        '
        Me.butRelates.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butRelates.Enabled = False
        Me.butRelates.Image = CType(resources.GetObject("butRelates.Image"), System.Drawing.Image)
        Me.butRelates.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butRelates.Name = "butRelates"
        Me.butRelates.Size = New System.Drawing.Size(28, 28)
        Me.butRelates.Text = "Relates"
        '
        'butLinkedMedia
        '
        Me.butLinkedMedia.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butLinkedMedia.Enabled = False
        Me.butLinkedMedia.Image = CType(resources.GetObject("butLinkedMedia.Image"), System.Drawing.Image)
        Me.butLinkedMedia.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butLinkedMedia.Name = "butLinkedMedia"
        Me.butLinkedMedia.Size = New System.Drawing.Size(28, 28)
        Me.butLinkedMedia.Text = "Linked Media"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(6, 31)
        '
        'butCollectMedia
        '
        Me.butCollectMedia.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butCollectMedia.Image = CType(resources.GetObject("butCollectMedia.Image"), System.Drawing.Image)
        Me.butCollectMedia.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butCollectMedia.Name = "butCollectMedia"
        Me.butCollectMedia.Size = New System.Drawing.Size(28, 28)
        Me.butCollectMedia.Text = "Collect Media"
        Me.butCollectMedia.Visible = False
        '
        'butAddMapFeature
        '
        Me.butAddMapFeature.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butAddMapFeature.Enabled = False
        Me.butAddMapFeature.Image = CType(resources.GetObject("butAddMapFeature.Image"), System.Drawing.Image)
        Me.butAddMapFeature.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butAddMapFeature.Name = "butAddMapFeature"
        Me.butAddMapFeature.Size = New System.Drawing.Size(28, 28)
        Me.butAddMapFeature.Text = "Add Map Feature"
        '
        'butMoveMapFeature
        '
        Me.butMoveMapFeature.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butMoveMapFeature.Enabled = False
        Me.butMoveMapFeature.Image = CType(resources.GetObject("butMoveMapFeature.Image"), System.Drawing.Image)
        Me.butMoveMapFeature.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butMoveMapFeature.Name = "butMoveMapFeature"
        Me.butMoveMapFeature.Size = New System.Drawing.Size(28, 28)
        Me.butMoveMapFeature.Text = "Move Map Feature"
        '
        'butEditMapFeature
        '
        Me.butEditMapFeature.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butEditMapFeature.Enabled = False
        Me.butEditMapFeature.Image = CType(resources.GetObject("butEditMapFeature.Image"), System.Drawing.Image)
        Me.butEditMapFeature.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butEditMapFeature.Name = "butEditMapFeature"
        Me.butEditMapFeature.Size = New System.Drawing.Size(28, 28)
        Me.butEditMapFeature.Text = "Edit Database Record"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 31)
        '
        'butCreateReport
        '
        Me.butCreateReport.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butCreateReport.Image = CType(resources.GetObject("butCreateReport.Image"), System.Drawing.Image)
        Me.butCreateReport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butCreateReport.Name = "butCreateReport"
        Me.butCreateReport.Size = New System.Drawing.Size(28, 28)
        Me.butCreateReport.Text = "Create Report"
        '
        'butPostMessage
        '
        Me.butPostMessage.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butPostMessage.Image = CType(resources.GetObject("butPostMessage.Image"), System.Drawing.Image)
        Me.butPostMessage.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butPostMessage.Name = "butPostMessage"
        Me.butPostMessage.Size = New System.Drawing.Size(28, 28)
        Me.butPostMessage.Text = "Post Geo Message"
        '
        'panGs
        '
        Me.panGs.Controls.Add(Me.tvGC)
        Me.panGs.Controls.Add(Me.Panel8)
        Me.panGs.Controls.Add(Me.DataGridView2)
        Me.panGs.Controls.Add(Me.Panel6)
        Me.panGs.Dock = System.Windows.Forms.DockStyle.Top
        Me.panGs.Location = New System.Drawing.Point(0, 47)
        Me.panGs.Name = "panGs"
        Me.panGs.Size = New System.Drawing.Size(288, 175)
        Me.panGs.TabIndex = 5
        '
        'tvGC
        '
        Me.tvGC.BackColor = System.Drawing.SystemColors.Control
        Me.tvGC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvGC.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tvGC.FullRowSelect = True
        Me.tvGC.HideSelection = False
        Me.tvGC.ImageIndex = 1
        Me.tvGC.ImageList = Me.ImageList1
        Me.tvGC.Location = New System.Drawing.Point(0, 42)
        Me.tvGC.Name = "tvGC"
        Me.tvGC.Scrollable = False
        Me.tvGC.SelectedImageIndex = 0
        Me.tvGC.Size = New System.Drawing.Size(258, 133)
        Me.tvGC.TabIndex = 13
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "check.png")
        Me.ImageList1.Images.SetKeyName(1, "arrow_squiggly.png")
        Me.ImageList1.Images.SetKeyName(2, "mailbox_full.png")
        Me.ImageList1.Images.SetKeyName(3, "document_pinned.png")
        '
        'Panel8
        '
        Me.Panel8.BackColor = System.Drawing.Color.DarkGray
        Me.Panel8.Controls.Add(Me.butTVDown)
        Me.Panel8.Controls.Add(Me.butTVUp)
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel8.Location = New System.Drawing.Point(258, 42)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(30, 133)
        Me.Panel8.TabIndex = 14
        '
        'butTVDown
        '
        Me.butTVDown.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.butTVDown.Image = CType(resources.GetObject("butTVDown.Image"), System.Drawing.Image)
        Me.butTVDown.Location = New System.Drawing.Point(0, 101)
        Me.butTVDown.Name = "butTVDown"
        Me.butTVDown.Size = New System.Drawing.Size(30, 32)
        Me.butTVDown.TabIndex = 1
        Me.butTVDown.UseVisualStyleBackColor = True
        '
        'butTVUp
        '
        Me.butTVUp.Dock = System.Windows.Forms.DockStyle.Top
        Me.butTVUp.Image = CType(resources.GetObject("butTVUp.Image"), System.Drawing.Image)
        Me.butTVUp.Location = New System.Drawing.Point(0, 0)
        Me.butTVUp.Name = "butTVUp"
        Me.butTVUp.Size = New System.Drawing.Size(30, 32)
        Me.butTVUp.TabIndex = 0
        Me.butTVUp.UseVisualStyleBackColor = True
        '
        'DataGridView2
        '
        Me.DataGridView2.AllowUserToAddRows = False
        Me.DataGridView2.AllowUserToDeleteRows = False
        Me.DataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.LightYellow
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView2.DefaultCellStyle = DataGridViewCellStyle8
        Me.DataGridView2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView2.Location = New System.Drawing.Point(0, 42)
        Me.DataGridView2.MultiSelect = False
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridView2.ReadOnly = True
        Me.DataGridView2.RowHeadersVisible = False
        Me.DataGridView2.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.DataGridView2.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView2.Size = New System.Drawing.Size(288, 133)
        Me.DataGridView2.TabIndex = 12
        Me.DataGridView2.TabStop = False
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.DarkGray
        Me.Panel6.Controls.Add(Me.butClearSearch)
        Me.Panel6.Controls.Add(Me.butAddressSearch)
        Me.Panel6.Controls.Add(Me.txtAddressSearch)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel6.Location = New System.Drawing.Point(0, 0)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(288, 42)
        Me.Panel6.TabIndex = 11
        '
        'butClearSearch
        '
        Me.butClearSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butClearSearch.AutoSize = True
        Me.butClearSearch.Image = CType(resources.GetObject("butClearSearch.Image"), System.Drawing.Image)
        Me.butClearSearch.Location = New System.Drawing.Point(250, 4)
        Me.butClearSearch.Name = "butClearSearch"
        Me.butClearSearch.Size = New System.Drawing.Size(33, 30)
        Me.butClearSearch.TabIndex = 3
        Me.butClearSearch.TabStop = False
        Me.butClearSearch.UseVisualStyleBackColor = True
        '
        'butAddressSearch
        '
        Me.butAddressSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butAddressSearch.AutoSize = True
        Me.butAddressSearch.Image = CType(resources.GetObject("butAddressSearch.Image"), System.Drawing.Image)
        Me.butAddressSearch.Location = New System.Drawing.Point(219, 3)
        Me.butAddressSearch.Name = "butAddressSearch"
        Me.butAddressSearch.Size = New System.Drawing.Size(30, 30)
        Me.butAddressSearch.TabIndex = 2
        Me.butAddressSearch.TabStop = False
        Me.butAddressSearch.UseVisualStyleBackColor = True
        '
        'txtAddressSearch
        '
        Me.txtAddressSearch.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAddressSearch.BackColor = System.Drawing.Color.LightYellow
        Me.txtAddressSearch.Location = New System.Drawing.Point(9, 8)
        Me.txtAddressSearch.Name = "txtAddressSearch"
        Me.txtAddressSearch.Size = New System.Drawing.Size(204, 23)
        Me.txtAddressSearch.TabIndex = 1
        Me.txtAddressSearch.TabStop = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.DarkGray
        Me.Panel2.Controls.Add(Me.labProject)
        Me.Panel2.Controls.Add(Me.butOpen)
        Me.Panel2.Controls.Add(Me.cboProjects)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(288, 47)
        Me.Panel2.TabIndex = 8
        '
        'labProject
        '
        Me.labProject.AutoSize = True
        Me.labProject.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labProject.Location = New System.Drawing.Point(6, 2)
        Me.labProject.Name = "labProject"
        Me.labProject.Size = New System.Drawing.Size(42, 13)
        Me.labProject.TabIndex = 5
        Me.labProject.Text = "Project"
        '
        'butOpen
        '
        Me.butOpen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butOpen.AutoSize = True
        Me.butOpen.Image = CType(resources.GetObject("butOpen.Image"), System.Drawing.Image)
        Me.butOpen.Location = New System.Drawing.Point(252, 11)
        Me.butOpen.Name = "butOpen"
        Me.butOpen.Size = New System.Drawing.Size(33, 30)
        Me.butOpen.TabIndex = 1
        Me.butOpen.UseVisualStyleBackColor = True
        '
        'cboProjects
        '
        Me.cboProjects.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboProjects.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProjects.FormattingEnabled = True
        Me.cboProjects.Location = New System.Drawing.Point(9, 16)
        Me.cboProjects.Name = "cboProjects"
        Me.cboProjects.Size = New System.Drawing.Size(240, 23)
        Me.cboProjects.TabIndex = 2
        Me.cboProjects.TabStop = False
        '
        'lblWelcome2
        '
        Me.lblWelcome2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblWelcome2.BackColor = System.Drawing.Color.Transparent
        Me.lblWelcome2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWelcome2.Location = New System.Drawing.Point(38, 32)
        Me.lblWelcome2.Name = "lblWelcome2"
        Me.lblWelcome2.Size = New System.Drawing.Size(466, 31)
        Me.lblWelcome2.TabIndex = 3
        Me.lblWelcome2.Text = "Trying to connect to DalneRex GO..."
        Me.lblWelcome2.Visible = False
        '
        'lblWelcome
        '
        Me.lblWelcome.BackColor = System.Drawing.Color.Transparent
        Me.lblWelcome.Font = New System.Drawing.Font("Segoe UI Semibold", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWelcome.ForeColor = System.Drawing.Color.Black
        Me.lblWelcome.Location = New System.Drawing.Point(14, 6)
        Me.lblWelcome.Name = "lblWelcome"
        Me.lblWelcome.Size = New System.Drawing.Size(320, 26)
        Me.lblWelcome.TabIndex = 2
        Me.lblWelcome.Text = "Trying to connect to DalneRex GO..."
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(58, 49)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(413, 420)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 4
        Me.PictureBox1.TabStop = False
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LabelSyncMedia, Me.ToolStripStatusLabel2, Me.lblExpires, Me.lblUsed, Me.ToolStripProgressBar1, Me.lblActive, Me.ToolStripStatusLabel1, Me.LabelDatabase, Me.LabelReportsPending, Me.labelProcesses, Me.LabelPublishing})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 537)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(808, 25)
        Me.StatusStrip1.TabIndex = 1
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'LabelSyncMedia
        '
        Me.LabelSyncMedia.BackColor = System.Drawing.Color.Green
        Me.LabelSyncMedia.Name = "LabelSyncMedia"
        Me.LabelSyncMedia.Size = New System.Drawing.Size(10, 20)
        Me.LabelSyncMedia.Text = " "
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel2.Image = CType(resources.GetObject("ToolStripStatusLabel2.Image"), System.Drawing.Image)
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(59, 20)
        Me.ToolStripStatusLabel2.Text = "Expires"
        '
        'lblExpires
        '
        Me.lblExpires.BackColor = System.Drawing.Color.LightGreen
        Me.lblExpires.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.lblExpires.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenInner
        Me.lblExpires.Name = "lblExpires"
        Me.lblExpires.Size = New System.Drawing.Size(16, 20)
        Me.lblExpires.Text = "_"
        '
        'lblUsed
        '
        Me.lblUsed.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUsed.Image = CType(resources.GetObject("lblUsed.Image"), System.Drawing.Image)
        Me.lblUsed.Name = "lblUsed"
        Me.lblUsed.Size = New System.Drawing.Size(49, 20)
        Me.lblUsed.Text = "Used"
        '
        'ToolStripProgressBar1
        '
        Me.ToolStripProgressBar1.Name = "ToolStripProgressBar1"
        Me.ToolStripProgressBar1.Size = New System.Drawing.Size(60, 23)
        Me.ToolStripProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.ToolStripProgressBar1.Visible = False
        '
        'lblActive
        '
        Me.lblActive.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblActive.Image = CType(resources.GetObject("lblActive.Image"), System.Drawing.Image)
        Me.lblActive.Name = "lblActive"
        Me.lblActive.Size = New System.Drawing.Size(56, 20)
        Me.lblActive.Text = "Active"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(294, 20)
        Me.ToolStripStatusLabel1.Spring = True
        '
        'LabelDatabase
        '
        Me.LabelDatabase.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.LabelDatabase.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenInner
        Me.LabelDatabase.Image = CType(resources.GetObject("LabelDatabase.Image"), System.Drawing.Image)
        Me.LabelDatabase.Name = "LabelDatabase"
        Me.LabelDatabase.Size = New System.Drawing.Size(75, 20)
        Me.LabelDatabase.Text = "Database"
        '
        'LabelReportsPending
        '
        Me.LabelReportsPending.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.LabelReportsPending.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenInner
        Me.LabelReportsPending.Image = CType(resources.GetObject("LabelReportsPending.Image"), System.Drawing.Image)
        Me.LabelReportsPending.Name = "LabelReportsPending"
        Me.LabelReportsPending.Size = New System.Drawing.Size(67, 20)
        Me.LabelReportsPending.Text = "Reports"
        '
        'labelProcesses
        '
        Me.labelProcesses.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.labelProcesses.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenInner
        Me.labelProcesses.Image = CType(resources.GetObject("labelProcesses.Image"), System.Drawing.Image)
        Me.labelProcesses.Name = "labelProcesses"
        Me.labelProcesses.Size = New System.Drawing.Size(84, 20)
        Me.labelProcesses.Text = "Processing"
        '
        'LabelPublishing
        '
        Me.LabelPublishing.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.LabelPublishing.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenInner
        Me.LabelPublishing.Image = CType(resources.GetObject("LabelPublishing.Image"), System.Drawing.Image)
        Me.LabelPublishing.Name = "LabelPublishing"
        Me.LabelPublishing.Size = New System.Drawing.Size(83, 20)
        Me.LabelPublishing.Text = "Publishing"
        '
        'ToolStrip2
        '
        Me.ToolStrip2.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tlConnected, Me.ToolStripSeparator15, Me.tlLogon2, Me.tlSignOut2, Me.ToolStripSeparator2, Me.butSearchAddress, Me.butMessaging, Me.butReport, Me.ToolStripSeparator12, Me.tlDashboard, Me.ToolStripSeparator13, Me.WorkFlowsToolStripMenuItem, Me.ToolStripSeparator11, Me.butDevices, Me.ToolsToolStripMenuItem, Me.ProjectToolStripMenuItem, Me.tlStrip911, Me.ToolStripSeparator14, Me.tlHelp, Me.IPSToolsToolStripMenuItem, Me.menuEmTools, Me.menuAvailable, Me.menuMS4Tools})
        Me.ToolStrip2.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(808, 31)
        Me.ToolStrip2.TabIndex = 0
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'tlConnected
        '
        Me.tlConnected.AutoToolTip = True
        Me.tlConnected.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tlConnected.Image = CType(resources.GetObject("tlConnected.Image"), System.Drawing.Image)
        Me.tlConnected.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tlConnected.Name = "tlConnected"
        Me.tlConnected.Size = New System.Drawing.Size(36, 31)
        Me.tlConnected.Text = "Cloud"
        Me.tlConnected.ToolTipText = "Cloud Connection"
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        Me.ToolStripSeparator15.Size = New System.Drawing.Size(6, 31)
        '
        'tlLogon2
        '
        Me.tlLogon2.Image = CType(resources.GetObject("tlLogon2.Image"), System.Drawing.Image)
        Me.tlLogon2.Name = "tlLogon2"
        Me.tlLogon2.Size = New System.Drawing.Size(79, 31)
        Me.tlLogon2.Text = "Sign In"
        '
        'tlSignOut2
        '
        Me.tlSignOut2.AutoToolTip = True
        Me.tlSignOut2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tlSignOut2.Enabled = False
        Me.tlSignOut2.Image = CType(resources.GetObject("tlSignOut2.Image"), System.Drawing.Image)
        Me.tlSignOut2.Name = "tlSignOut2"
        Me.tlSignOut2.Size = New System.Drawing.Size(36, 31)
        Me.tlSignOut2.Text = "Sign Out"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 31)
        '
        'butSearchAddress
        '
        Me.butSearchAddress.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butSearchAddress.Enabled = False
        Me.butSearchAddress.Image = CType(resources.GetObject("butSearchAddress.Image"), System.Drawing.Image)
        Me.butSearchAddress.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butSearchAddress.Name = "butSearchAddress"
        Me.butSearchAddress.Size = New System.Drawing.Size(28, 28)
        Me.butSearchAddress.Text = "Address Search"
        Me.butSearchAddress.Visible = False
        '
        'butMessaging
        '
        Me.butMessaging.AutoToolTip = True
        Me.butMessaging.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butMessaging.Image = CType(resources.GetObject("butMessaging.Image"), System.Drawing.Image)
        Me.butMessaging.Name = "butMessaging"
        Me.butMessaging.Size = New System.Drawing.Size(36, 31)
        Me.butMessaging.Text = "Messaging"
        Me.butMessaging.Visible = False
        '
        'butReport
        '
        Me.butReport.AutoToolTip = True
        Me.butReport.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butReport.Image = CType(resources.GetObject("butReport.Image"), System.Drawing.Image)
        Me.butReport.Name = "butReport"
        Me.butReport.Size = New System.Drawing.Size(36, 31)
        Me.butReport.Text = "Create Reports"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(6, 31)
        '
        'tlDashboard
        '
        Me.tlDashboard.AutoToolTip = True
        Me.tlDashboard.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tlDashboard.Enabled = False
        Me.tlDashboard.Image = CType(resources.GetObject("tlDashboard.Image"), System.Drawing.Image)
        Me.tlDashboard.Name = "tlDashboard"
        Me.tlDashboard.Size = New System.Drawing.Size(36, 31)
        Me.tlDashboard.Text = "Dashboard"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(6, 31)
        '
        'WorkFlowsToolStripMenuItem
        '
        Me.WorkFlowsToolStripMenuItem.AutoToolTip = True
        Me.WorkFlowsToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.WorkFlowsToolStripMenuItem.Image = CType(resources.GetObject("WorkFlowsToolStripMenuItem.Image"), System.Drawing.Image)
        Me.WorkFlowsToolStripMenuItem.Name = "WorkFlowsToolStripMenuItem"
        Me.WorkFlowsToolStripMenuItem.Size = New System.Drawing.Size(36, 31)
        Me.WorkFlowsToolStripMenuItem.Text = "Workflow Wizard"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(6, 31)
        '
        'butDevices
        '
        Me.butDevices.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butDevices.Image = CType(resources.GetObject("butDevices.Image"), System.Drawing.Image)
        Me.butDevices.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butDevices.Name = "butDevices"
        Me.butDevices.Size = New System.Drawing.Size(28, 28)
        Me.butDevices.Text = "Manage Devices"
        '
        'ToolsToolStripMenuItem
        '
        Me.ToolsToolStripMenuItem.AutoToolTip = True
        Me.ToolsToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.butQuickForm, Me.MediaMonitoringToolStripMenuItem, Me.ManageDevicesToolStripMenuItem, Me.ToolStripSeparator19, Me.ManageAccountToolStripMenuItem, Me.ToolStripSeparator17, Me.SharedProjectsToolStripMenuItem, Me.ToolStripMenuItem1, Me.DatabaseConnectionToolStripMenuItem, Me.OfficeProcessingAndPublishingToolStripMenuItem, Me.WorkflowWizardToolStripMenuItem, Me.BuildSearchFileToolStripMenuItem, Me.ExportMapFilesToolStripMenuItem, Me.ToolStripSeparator4, Me.BuildMapGridsToolStripMenuItem, Me.BuildMapTilesToolStripMenuItem, Me.LaunchGoTileBuilderToolStripMenuItem1, Me.ToolStripSeparator18, Me.AdvancedToolStripMenuItem, Me.AdminToolsToolStripMenuItem})
        Me.ToolsToolStripMenuItem.Image = CType(resources.GetObject("ToolsToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ToolsToolStripMenuItem.Name = "ToolsToolStripMenuItem"
        Me.ToolsToolStripMenuItem.Size = New System.Drawing.Size(36, 31)
        Me.ToolsToolStripMenuItem.Text = "Manager Tools"
        '
        'butQuickForm
        '
        Me.butQuickForm.Image = CType(resources.GetObject("butQuickForm.Image"), System.Drawing.Image)
        Me.butQuickForm.Name = "butQuickForm"
        Me.butQuickForm.Size = New System.Drawing.Size(265, 30)
        Me.butQuickForm.Text = "Quick Form"
        '
        'MediaMonitoringToolStripMenuItem
        '
        Me.MediaMonitoringToolStripMenuItem.Image = CType(resources.GetObject("MediaMonitoringToolStripMenuItem.Image"), System.Drawing.Image)
        Me.MediaMonitoringToolStripMenuItem.Name = "MediaMonitoringToolStripMenuItem"
        Me.MediaMonitoringToolStripMenuItem.Size = New System.Drawing.Size(265, 30)
        Me.MediaMonitoringToolStripMenuItem.Text = "Reports and Media"
        '
        'ManageDevicesToolStripMenuItem
        '
        Me.ManageDevicesToolStripMenuItem.Image = CType(resources.GetObject("ManageDevicesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ManageDevicesToolStripMenuItem.Name = "ManageDevicesToolStripMenuItem"
        Me.ManageDevicesToolStripMenuItem.Size = New System.Drawing.Size(265, 30)
        Me.ManageDevicesToolStripMenuItem.Text = "Manage Devices..."
        Me.ManageDevicesToolStripMenuItem.Visible = False
        '
        'ToolStripSeparator19
        '
        Me.ToolStripSeparator19.Name = "ToolStripSeparator19"
        Me.ToolStripSeparator19.Size = New System.Drawing.Size(262, 6)
        '
        'ManageAccountToolStripMenuItem
        '
        Me.ManageAccountToolStripMenuItem.Name = "ManageAccountToolStripMenuItem"
        Me.ManageAccountToolStripMenuItem.Size = New System.Drawing.Size(265, 30)
        Me.ManageAccountToolStripMenuItem.Text = "Manage Account..."
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        Me.ToolStripSeparator17.Size = New System.Drawing.Size(262, 6)
        '
        'SharedProjectsToolStripMenuItem
        '
        Me.SharedProjectsToolStripMenuItem.Name = "SharedProjectsToolStripMenuItem"
        Me.SharedProjectsToolStripMenuItem.Size = New System.Drawing.Size(265, 30)
        Me.SharedProjectsToolStripMenuItem.Text = "Shared Projects..."
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(262, 6)
        '
        'DatabaseConnectionToolStripMenuItem
        '
        Me.DatabaseConnectionToolStripMenuItem.Name = "DatabaseConnectionToolStripMenuItem"
        Me.DatabaseConnectionToolStripMenuItem.Size = New System.Drawing.Size(265, 30)
        Me.DatabaseConnectionToolStripMenuItem.Text = "Database Connection..."
        '
        'OfficeProcessingAndPublishingToolStripMenuItem
        '
        Me.OfficeProcessingAndPublishingToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PublishingToolStripMenuItem, Me.ReportProcessingToolStripMenuItem})
        Me.OfficeProcessingAndPublishingToolStripMenuItem.Name = "OfficeProcessingAndPublishingToolStripMenuItem"
        Me.OfficeProcessingAndPublishingToolStripMenuItem.Size = New System.Drawing.Size(265, 30)
        Me.OfficeProcessingAndPublishingToolStripMenuItem.Text = "Office Processing and Publishing..."
        '
        'PublishingToolStripMenuItem
        '
        Me.PublishingToolStripMenuItem.Name = "PublishingToolStripMenuItem"
        Me.PublishingToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.PublishingToolStripMenuItem.Text = "Publishing..."
        '
        'ReportProcessingToolStripMenuItem
        '
        Me.ReportProcessingToolStripMenuItem.Name = "ReportProcessingToolStripMenuItem"
        Me.ReportProcessingToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.ReportProcessingToolStripMenuItem.Text = "Report Processing..."
        '
        'WorkflowWizardToolStripMenuItem
        '
        Me.WorkflowWizardToolStripMenuItem.Image = CType(resources.GetObject("WorkflowWizardToolStripMenuItem.Image"), System.Drawing.Image)
        Me.WorkflowWizardToolStripMenuItem.Name = "WorkflowWizardToolStripMenuItem"
        Me.WorkflowWizardToolStripMenuItem.Size = New System.Drawing.Size(265, 30)
        Me.WorkflowWizardToolStripMenuItem.Text = "Workflow Wizard..."
        Me.WorkflowWizardToolStripMenuItem.Visible = False
        '
        'BuildSearchFileToolStripMenuItem
        '
        Me.BuildSearchFileToolStripMenuItem.Name = "BuildSearchFileToolStripMenuItem"
        Me.BuildSearchFileToolStripMenuItem.Size = New System.Drawing.Size(265, 30)
        Me.BuildSearchFileToolStripMenuItem.Text = "Build Search File..."
        '
        'ExportMapFilesToolStripMenuItem
        '
        Me.ExportMapFilesToolStripMenuItem.Name = "ExportMapFilesToolStripMenuItem"
        Me.ExportMapFilesToolStripMenuItem.Size = New System.Drawing.Size(265, 30)
        Me.ExportMapFilesToolStripMenuItem.Text = "Export Map Files..."
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(262, 6)
        '
        'BuildMapGridsToolStripMenuItem
        '
        Me.BuildMapGridsToolStripMenuItem.Name = "BuildMapGridsToolStripMenuItem"
        Me.BuildMapGridsToolStripMenuItem.Size = New System.Drawing.Size(265, 30)
        Me.BuildMapGridsToolStripMenuItem.Text = "Build Map Grids..."
        '
        'BuildMapTilesToolStripMenuItem
        '
        Me.BuildMapTilesToolStripMenuItem.Name = "BuildMapTilesToolStripMenuItem"
        Me.BuildMapTilesToolStripMenuItem.Size = New System.Drawing.Size(265, 30)
        Me.BuildMapTilesToolStripMenuItem.Text = "Build Map Tiles..."
        '
        'LaunchGoTileBuilderToolStripMenuItem1
        '
        Me.LaunchGoTileBuilderToolStripMenuItem1.Name = "LaunchGoTileBuilderToolStripMenuItem1"
        Me.LaunchGoTileBuilderToolStripMenuItem1.Size = New System.Drawing.Size(265, 30)
        Me.LaunchGoTileBuilderToolStripMenuItem1.Text = "Launch Go Tile Builder..."
        Me.LaunchGoTileBuilderToolStripMenuItem1.Visible = False
        '
        'ToolStripSeparator18
        '
        Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
        Me.ToolStripSeparator18.Size = New System.Drawing.Size(262, 6)
        '
        'AdvancedToolStripMenuItem
        '
        Me.AdvancedToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FormBuilderToolStripMenuItem, Me.RoadSearchBuilderToolStripMenuItem, Me.ManageWebLayersToolStripMenuItem})
        Me.AdvancedToolStripMenuItem.Name = "AdvancedToolStripMenuItem"
        Me.AdvancedToolStripMenuItem.Size = New System.Drawing.Size(265, 30)
        Me.AdvancedToolStripMenuItem.Text = "Advanced..."
        '
        'FormBuilderToolStripMenuItem
        '
        Me.FormBuilderToolStripMenuItem.Name = "FormBuilderToolStripMenuItem"
        Me.FormBuilderToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.FormBuilderToolStripMenuItem.Text = "Form Builder"
        '
        'RoadSearchBuilderToolStripMenuItem
        '
        Me.RoadSearchBuilderToolStripMenuItem.Name = "RoadSearchBuilderToolStripMenuItem"
        Me.RoadSearchBuilderToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.RoadSearchBuilderToolStripMenuItem.Text = "Road Search Builder"
        Me.RoadSearchBuilderToolStripMenuItem.Visible = False
        '
        'ManageWebLayersToolStripMenuItem
        '
        Me.ManageWebLayersToolStripMenuItem.Name = "ManageWebLayersToolStripMenuItem"
        Me.ManageWebLayersToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.ManageWebLayersToolStripMenuItem.Text = "Manage GIS Layers"
        '
        'AdminToolsToolStripMenuItem
        '
        Me.AdminToolsToolStripMenuItem.Name = "AdminToolsToolStripMenuItem"
        Me.AdminToolsToolStripMenuItem.Size = New System.Drawing.Size(265, 30)
        Me.AdminToolsToolStripMenuItem.Text = "Admin Tools..."
        Me.AdminToolsToolStripMenuItem.Visible = False
        '
        'ProjectToolStripMenuItem
        '
        Me.ProjectToolStripMenuItem.AutoToolTip = True
        Me.ProjectToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ProjectToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PreferencesToolStripMenuItem, Me.MapSettingsToolStripMenuItem, Me.ToolStripSeparator1, Me.PublishLayersToolStripMenuItem, Me.ManageLayersToolStripMenuItem, Me.butGetLayers, Me.ImportMapFilesToolStripMenuItem, Me.ToolStripSeparator16, Me.AddNewProjectToolStripMenuItem, Me.ToolStripSeparator8, Me.BuildGsGoLayersToolStripMenuItem, Me.OpenProjectFolderToolStripMenuItem})
        Me.ProjectToolStripMenuItem.Image = CType(resources.GetObject("ProjectToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ProjectToolStripMenuItem.Name = "ProjectToolStripMenuItem"
        Me.ProjectToolStripMenuItem.Size = New System.Drawing.Size(36, 31)
        Me.ProjectToolStripMenuItem.Text = "Project Settings and Tools"
        '
        'PreferencesToolStripMenuItem
        '
        Me.PreferencesToolStripMenuItem.Name = "PreferencesToolStripMenuItem"
        Me.PreferencesToolStripMenuItem.Size = New System.Drawing.Size(197, 30)
        Me.PreferencesToolStripMenuItem.Text = "Preferences"
        '
        'MapSettingsToolStripMenuItem
        '
        Me.MapSettingsToolStripMenuItem.Name = "MapSettingsToolStripMenuItem"
        Me.MapSettingsToolStripMenuItem.Size = New System.Drawing.Size(197, 30)
        Me.MapSettingsToolStripMenuItem.Text = "Map Settings..."
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(194, 6)
        '
        'PublishLayersToolStripMenuItem
        '
        Me.PublishLayersToolStripMenuItem.Image = CType(resources.GetObject("PublishLayersToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PublishLayersToolStripMenuItem.Name = "PublishLayersToolStripMenuItem"
        Me.PublishLayersToolStripMenuItem.Size = New System.Drawing.Size(197, 30)
        Me.PublishLayersToolStripMenuItem.Text = "Publish Layers..."
        '
        'ManageLayersToolStripMenuItem
        '
        Me.ManageLayersToolStripMenuItem.Name = "ManageLayersToolStripMenuItem"
        Me.ManageLayersToolStripMenuItem.Size = New System.Drawing.Size(197, 30)
        Me.ManageLayersToolStripMenuItem.Text = "Manage Layers..."
        '
        'butGetLayers
        '
        Me.butGetLayers.Name = "butGetLayers"
        Me.butGetLayers.Size = New System.Drawing.Size(197, 30)
        Me.butGetLayers.Text = "Get Template Layers..."
        '
        'ImportMapFilesToolStripMenuItem
        '
        Me.ImportMapFilesToolStripMenuItem.Name = "ImportMapFilesToolStripMenuItem"
        Me.ImportMapFilesToolStripMenuItem.Size = New System.Drawing.Size(197, 30)
        Me.ImportMapFilesToolStripMenuItem.Text = "Import Map Files..."
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        Me.ToolStripSeparator16.Size = New System.Drawing.Size(194, 6)
        '
        'AddNewProjectToolStripMenuItem
        '
        Me.AddNewProjectToolStripMenuItem.Name = "AddNewProjectToolStripMenuItem"
        Me.AddNewProjectToolStripMenuItem.Size = New System.Drawing.Size(197, 30)
        Me.AddNewProjectToolStripMenuItem.Text = "Add New Project..."
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(194, 6)
        '
        'BuildGsGoLayersToolStripMenuItem
        '
        Me.BuildGsGoLayersToolStripMenuItem.Name = "BuildGsGoLayersToolStripMenuItem"
        Me.BuildGsGoLayersToolStripMenuItem.Size = New System.Drawing.Size(197, 30)
        Me.BuildGsGoLayersToolStripMenuItem.Text = "Build GsGo Layers..."
        '
        'OpenProjectFolderToolStripMenuItem
        '
        Me.OpenProjectFolderToolStripMenuItem.Name = "OpenProjectFolderToolStripMenuItem"
        Me.OpenProjectFolderToolStripMenuItem.Size = New System.Drawing.Size(197, 30)
        Me.OpenProjectFolderToolStripMenuItem.Text = "Open Project Folder..."
        '
        'tlStrip911
        '
        Me.tlStrip911.AutoToolTip = True
        Me.tlStrip911.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddressToolToolStripMenuItem, Me.RoadToolToolStripMenuItem, Me.ToolStripSeparator10, Me.Import911ToolStripMenuItem, Me.GeoSearchBuilderToolStripMenuItem})
        Me.tlStrip911.Image = CType(resources.GetObject("tlStrip911.Image"), System.Drawing.Image)
        Me.tlStrip911.Name = "tlStrip911"
        Me.tlStrip911.Size = New System.Drawing.Size(76, 31)
        Me.tlStrip911.Text = "Go911"
        Me.tlStrip911.Visible = False
        '
        'AddressToolToolStripMenuItem
        '
        Me.AddressToolToolStripMenuItem.Name = "AddressToolToolStripMenuItem"
        Me.AddressToolToolStripMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.AddressToolToolStripMenuItem.Text = "Address Tool"
        '
        'RoadToolToolStripMenuItem
        '
        Me.RoadToolToolStripMenuItem.Name = "RoadToolToolStripMenuItem"
        Me.RoadToolToolStripMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.RoadToolToolStripMenuItem.Text = "Road Tool"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(196, 6)
        '
        'Import911ToolStripMenuItem
        '
        Me.Import911ToolStripMenuItem.Name = "Import911ToolStripMenuItem"
        Me.Import911ToolStripMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.Import911ToolStripMenuItem.Text = "911 Import and Export..."
        '
        'GeoSearchBuilderToolStripMenuItem
        '
        Me.GeoSearchBuilderToolStripMenuItem.Name = "GeoSearchBuilderToolStripMenuItem"
        Me.GeoSearchBuilderToolStripMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.GeoSearchBuilderToolStripMenuItem.Text = "GeoSearch Builder..."
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(6, 31)
        '
        'tlHelp
        '
        Me.tlHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CheckforUpdates, Me.tlVisitDalneRexGo, Me.ToolStripSeparator6, Me.DeviceIDToolStripMenuItem, Me.LatestVersionInfoToolStripMenuItem})
        Me.tlHelp.Image = CType(resources.GetObject("tlHelp.Image"), System.Drawing.Image)
        Me.tlHelp.Name = "tlHelp"
        Me.tlHelp.Size = New System.Drawing.Size(36, 31)
        '
        'CheckforUpdates
        '
        Me.CheckforUpdates.Name = "CheckforUpdates"
        Me.CheckforUpdates.Size = New System.Drawing.Size(179, 22)
        Me.CheckforUpdates.Text = "Check for Updates"
        '
        'tlVisitDalneRexGo
        '
        Me.tlVisitDalneRexGo.Name = "tlVisitDalneRexGo"
        Me.tlVisitDalneRexGo.Size = New System.Drawing.Size(179, 22)
        Me.tlVisitDalneRexGo.Text = "Help Center"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(176, 6)
        '
        'DeviceIDToolStripMenuItem
        '
        Me.DeviceIDToolStripMenuItem.Name = "DeviceIDToolStripMenuItem"
        Me.DeviceIDToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.DeviceIDToolStripMenuItem.Text = "Device ID"
        '
        'LatestVersionInfoToolStripMenuItem
        '
        Me.LatestVersionInfoToolStripMenuItem.Name = "LatestVersionInfoToolStripMenuItem"
        Me.LatestVersionInfoToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.LatestVersionInfoToolStripMenuItem.Text = "Latest Version Info..."
        '
        'IPSToolsToolStripMenuItem
        '
        Me.IPSToolsToolStripMenuItem.Name = "IPSToolsToolStripMenuItem"
        Me.IPSToolsToolStripMenuItem.Size = New System.Drawing.Size(75, 31)
        Me.IPSToolsToolStripMenuItem.Text = "IPS Tools..."
        Me.IPSToolsToolStripMenuItem.Visible = False
        '
        'menuEmTools
        '
        Me.menuEmTools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InitialDamageReportToolStripMenuItem, Me.ActiveEventsToolStripMenuItem})
        Me.menuEmTools.Name = "menuEmTools"
        Me.menuEmTools.Size = New System.Drawing.Size(76, 31)
        Me.menuEmTools.Text = "EM Tools..."
        Me.menuEmTools.Visible = False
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
        'menuAvailable
        '
        Me.menuAvailable.ForeColor = System.Drawing.Color.DarkOrange
        Me.menuAvailable.Name = "menuAvailable"
        Me.menuAvailable.Size = New System.Drawing.Size(111, 31)
        Me.menuAvailable.Text = "Update Available!"
        Me.menuAvailable.Visible = False
        '
        'menuMS4Tools
        '
        Me.menuMS4Tools.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.menuMS4Tools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.butAddEducation, Me.butAddGeneral, Me.butAddTraining})
        Me.menuMS4Tools.Image = CType(resources.GetObject("menuMS4Tools.Image"), System.Drawing.Image)
        Me.menuMS4Tools.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.menuMS4Tools.Name = "menuMS4Tools"
        Me.menuMS4Tools.Size = New System.Drawing.Size(103, 28)
        Me.menuMS4Tools.Text = "MS4 Activities..."
        Me.menuMS4Tools.Visible = False
        '
        'butAddEducation
        '
        Me.butAddEducation.Name = "butAddEducation"
        Me.butAddEducation.Size = New System.Drawing.Size(204, 22)
        Me.butAddEducation.Text = "Add Education Activity..."
        '
        'butAddGeneral
        '
        Me.butAddGeneral.Name = "butAddGeneral"
        Me.butAddGeneral.Size = New System.Drawing.Size(204, 22)
        Me.butAddGeneral.Text = "Add General Activity..."
        '
        'butAddTraining
        '
        Me.butAddTraining.Name = "butAddTraining"
        Me.butAddTraining.Size = New System.Drawing.Size(204, 22)
        Me.butAddTraining.Text = "Add Training Activity..."
        '
        'frmDesktop
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(808, 562)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmDesktop"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "DalneRex Go Manager"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel7.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        CType(Me.numSymSize, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.panGs.ResumeLayout(False)
        Me.Panel8.ResumeLayout(False)
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
