Partial Class frmLogon
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLogon))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.panConsole = New System.Windows.Forms.Panel()
        Me.ListView2 = New System.Windows.Forms.ListView()
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader7 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Columnheader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblExpires = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusPC = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblUsed = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripProgressBar1 = New System.Windows.Forms.ToolStripProgressBar()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.butSync = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.butOpenProject2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.lblActiveProject = New System.Windows.Forms.ToolStripLabel()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.panOffice = New System.Windows.Forms.Panel()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.panManager = New System.Windows.Forms.Panel()
        Me.panPC = New System.Windows.Forms.Panel()
        Me.LLSendReports = New System.Windows.Forms.LinkLabel()
        Me.LLStartMediaDownload = New System.Windows.Forms.LinkLabel()
        Me.LLOpenFolder = New System.Windows.Forms.LinkLabel()
        Me.LLFindProjects = New System.Windows.Forms.LinkLabel()
        Me.txtDeviceID = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.LLNotification = New System.Windows.Forms.LinkLabel()
        Me.LLProjectList = New System.Windows.Forms.LinkLabel()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.LLOpenFolder2 = New System.Windows.Forms.LinkLabel()
        Me.butLookup = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.LLforms = New System.Windows.Forms.LinkLabel()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.LLDeviceConnections = New System.Windows.Forms.LinkLabel()
        Me.LLCreatePublic = New System.Windows.Forms.LinkLabel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.LLCreatePrivate = New System.Windows.Forms.LinkLabel()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.LLUserInfo = New System.Windows.Forms.LinkLabel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cboServerName = New System.Windows.Forms.ComboBox()
        Me.Panel1.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.panConsole.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.panManager.SuspendLayout()
        Me.panPC.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.SplitContainer1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(748, 584)
        Me.Panel1.TabIndex = 0
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.panConsole)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.TabControl1)
        Me.SplitContainer1.Size = New System.Drawing.Size(748, 584)
        Me.SplitContainer1.SplitterDistance = 180
        Me.SplitContainer1.TabIndex = 24
        '
        'panConsole
        '
        Me.panConsole.Controls.Add(Me.ListView2)
        Me.panConsole.Controls.Add(Me.StatusStrip1)
        Me.panConsole.Controls.Add(Me.ToolStrip1)
        Me.panConsole.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panConsole.Location = New System.Drawing.Point(0, 0)
        Me.panConsole.Name = "panConsole"
        Me.panConsole.Size = New System.Drawing.Size(748, 180)
        Me.panConsole.TabIndex = 23
        '
        'ListView2
        '
        Me.ListView2.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader6, Me.ColumnHeader7, Me.ColumnHeader1, Me.ColumnHeader2, Me.Columnheader3})
        Me.ListView2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView2.FullRowSelect = True
        Me.ListView2.Location = New System.Drawing.Point(0, 39)
        Me.ListView2.Name = "ListView2"
        Me.ListView2.Size = New System.Drawing.Size(748, 112)
        Me.ListView2.SmallImageList = Me.ImageList1
        Me.ListView2.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.ListView2.TabIndex = 4
        Me.ListView2.UseCompatibleStateImageBehavior = False
        Me.ListView2.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Description"
        Me.ColumnHeader6.Width = 250
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Type"
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Project ID"
        Me.ColumnHeader1.Width = 100
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "GoUID"
        Me.ColumnHeader2.Width = 100
        '
        'Columnheader3
        '
        Me.Columnheader3.Text = "IxtaVikType"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "document_plain.png")
        Me.ImageList1.Images.SetKeyName(1, "star_yellow_preferences.png")
        Me.ImageList1.Images.SetKeyName(2, "folder_window.png")
        Me.ImageList1.Images.SetKeyName(3, "lightbulb.png")
        Me.ImageList1.Images.SetKeyName(4, "lightbulb_on.png")
        Me.ImageList1.Images.SetKeyName(5, "check2.png")
        '
        'StatusStrip1
        '
        Me.StatusStrip1.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.lblExpires, Me.StatusPC, Me.lblUsed, Me.ToolStripProgressBar1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 151)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(748, 29)
        Me.StatusStrip1.TabIndex = 6
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel1.Image = CType(resources.GetObject("ToolStripStatusLabel1.Image"), System.Drawing.Image)
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(67, 24)
        Me.ToolStripStatusLabel1.Text = "Expires"
        '
        'lblExpires
        '
        Me.lblExpires.BackColor = System.Drawing.Color.LightGreen
        Me.lblExpires.Name = "lblExpires"
        Me.lblExpires.Size = New System.Drawing.Size(55, 24)
        Me.lblExpires.Text = "Free Trial"
        '
        'StatusPC
        '
        Me.StatusPC.Name = "StatusPC"
        Me.StatusPC.Size = New System.Drawing.Size(492, 24)
        Me.StatusPC.Spring = True
        '
        'lblUsed
        '
        Me.lblUsed.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUsed.Image = CType(resources.GetObject("lblUsed.Image"), System.Drawing.Image)
        Me.lblUsed.Name = "lblUsed"
        Me.lblUsed.Size = New System.Drawing.Size(57, 24)
        Me.lblUsed.Text = "Used"
        '
        'ToolStripProgressBar1
        '
        Me.ToolStripProgressBar1.Name = "ToolStripProgressBar1"
        Me.ToolStripProgressBar1.Size = New System.Drawing.Size(60, 23)
        Me.ToolStripProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.butSync, Me.ToolStripSeparator2, Me.butOpenProject2, Me.ToolStripSeparator1, Me.ToolStripLabel1, Me.lblActiveProject})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(748, 39)
        Me.ToolStrip1.TabIndex = 5
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'butSync
        '
        Me.butSync.Image = CType(resources.GetObject("butSync.Image"), System.Drawing.Image)
        Me.butSync.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butSync.Name = "butSync"
        Me.butSync.Size = New System.Drawing.Size(68, 36)
        Me.butSync.Text = "Sync"
        Me.butSync.Visible = False
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 39)
        '
        'butOpenProject2
        '
        Me.butOpenProject2.Image = CType(resources.GetObject("butOpenProject2.Image"), System.Drawing.Image)
        Me.butOpenProject2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butOpenProject2.Name = "butOpenProject2"
        Me.butOpenProject2.Size = New System.Drawing.Size(72, 36)
        Me.butOpenProject2.Text = "Open"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(43, 36)
        Me.ToolStripLabel1.Text = "Active:"
        '
        'lblActiveProject
        '
        Me.lblActiveProject.Name = "lblActiveProject"
        Me.lblActiveProject.Size = New System.Drawing.Size(0, 36)
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(748, 400)
        Me.TabControl1.TabIndex = 27
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.TabPage1.Controls.Add(Me.panOffice)
        Me.TabPage1.Location = New System.Drawing.Point(4, 24)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(740, 372)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Office Processing"
        '
        'panOffice
        '
        Me.panOffice.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panOffice.Location = New System.Drawing.Point(3, 3)
        Me.panOffice.Name = "panOffice"
        Me.panOffice.Size = New System.Drawing.Size(734, 366)
        Me.panOffice.TabIndex = 0
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.TabPage2.Controls.Add(Me.panManager)
        Me.TabPage2.Location = New System.Drawing.Point(4, 24)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(740, 372)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Management"
        '
        'panManager
        '
        Me.panManager.Controls.Add(Me.panPC)
        Me.panManager.Controls.Add(Me.LLProjectList)
        Me.panManager.Controls.Add(Me.Button3)
        Me.panManager.Controls.Add(Me.LLOpenFolder2)
        Me.panManager.Controls.Add(Me.butLookup)
        Me.panManager.Controls.Add(Me.Button2)
        Me.panManager.Controls.Add(Me.LLforms)
        Me.panManager.Controls.Add(Me.ComboBox1)
        Me.panManager.Controls.Add(Me.Label1)
        Me.panManager.Controls.Add(Me.Button1)
        Me.panManager.Controls.Add(Me.LLDeviceConnections)
        Me.panManager.Controls.Add(Me.LLCreatePublic)
        Me.panManager.Controls.Add(Me.Label2)
        Me.panManager.Controls.Add(Me.Label4)
        Me.panManager.Controls.Add(Me.Label3)
        Me.panManager.Controls.Add(Me.LLCreatePrivate)
        Me.panManager.Controls.Add(Me.TextBox2)
        Me.panManager.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panManager.Location = New System.Drawing.Point(3, 3)
        Me.panManager.Name = "panManager"
        Me.panManager.Size = New System.Drawing.Size(734, 366)
        Me.panManager.TabIndex = 26
        '
        'panPC
        '
        Me.panPC.Controls.Add(Me.LLSendReports)
        Me.panPC.Controls.Add(Me.LLStartMediaDownload)
        Me.panPC.Controls.Add(Me.LLOpenFolder)
        Me.panPC.Controls.Add(Me.LLFindProjects)
        Me.panPC.Controls.Add(Me.txtDeviceID)
        Me.panPC.Controls.Add(Me.Label7)
        Me.panPC.Controls.Add(Me.LLNotification)
        Me.panPC.Location = New System.Drawing.Point(318, 31)
        Me.panPC.Name = "panPC"
        Me.panPC.Size = New System.Drawing.Size(312, 295)
        Me.panPC.TabIndex = 23
        Me.panPC.Visible = False
        '
        'LLSendReports
        '
        Me.LLSendReports.AutoSize = True
        Me.LLSendReports.BackColor = System.Drawing.SystemColors.Control
        Me.LLSendReports.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LLSendReports.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LLSendReports.Location = New System.Drawing.Point(30, 38)
        Me.LLSendReports.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LLSendReports.Name = "LLSendReports"
        Me.LLSendReports.Size = New System.Drawing.Size(211, 17)
        Me.LLSendReports.TabIndex = 23
        Me.LLSendReports.TabStop = True
        Me.LLSendReports.Text = "Send Pending Reports and Media"
        Me.LLSendReports.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LLStartMediaDownload
        '
        Me.LLStartMediaDownload.AutoSize = True
        Me.LLStartMediaDownload.BackColor = System.Drawing.SystemColors.Control
        Me.LLStartMediaDownload.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LLStartMediaDownload.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LLStartMediaDownload.Location = New System.Drawing.Point(30, 141)
        Me.LLStartMediaDownload.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LLStartMediaDownload.Name = "LLStartMediaDownload"
        Me.LLStartMediaDownload.Size = New System.Drawing.Size(143, 17)
        Me.LLStartMediaDownload.TabIndex = 22
        Me.LLStartMediaDownload.TabStop = True
        Me.LLStartMediaDownload.Text = "Start Media Download"
        '
        'LLOpenFolder
        '
        Me.LLOpenFolder.AutoSize = True
        Me.LLOpenFolder.BackColor = System.Drawing.SystemColors.Control
        Me.LLOpenFolder.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LLOpenFolder.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LLOpenFolder.Location = New System.Drawing.Point(30, 82)
        Me.LLOpenFolder.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LLOpenFolder.Name = "LLOpenFolder"
        Me.LLOpenFolder.Size = New System.Drawing.Size(172, 17)
        Me.LLOpenFolder.TabIndex = 21
        Me.LLOpenFolder.TabStop = True
        Me.LLOpenFolder.Text = "Open Local Project Folder..."
        '
        'LLFindProjects
        '
        Me.LLFindProjects.BackColor = System.Drawing.SystemColors.Control
        Me.LLFindProjects.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LLFindProjects.Image = CType(resources.GetObject("LLFindProjects.Image"), System.Drawing.Image)
        Me.LLFindProjects.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LLFindProjects.Location = New System.Drawing.Point(24, 11)
        Me.LLFindProjects.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LLFindProjects.Name = "LLFindProjects"
        Me.LLFindProjects.Size = New System.Drawing.Size(206, 18)
        Me.LLFindProjects.TabIndex = 20
        Me.LLFindProjects.TabStop = True
        Me.LLFindProjects.Text = "Find Public Projects..."
        Me.LLFindProjects.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.LLFindProjects.Visible = False
        '
        'txtDeviceID
        '
        Me.txtDeviceID.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtDeviceID.Location = New System.Drawing.Point(33, 262)
        Me.txtDeviceID.Name = "txtDeviceID"
        Me.txtDeviceID.ReadOnly = True
        Me.txtDeviceID.Size = New System.Drawing.Size(107, 23)
        Me.txtDeviceID.TabIndex = 12
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(146, 265)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(84, 15)
        Me.Label7.TabIndex = 13
        Me.Label7.Text = "Your Device ID"
        '
        'LLNotification
        '
        Me.LLNotification.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LLNotification.AutoSize = True
        Me.LLNotification.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LLNotification.Location = New System.Drawing.Point(30, 242)
        Me.LLNotification.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LLNotification.Name = "LLNotification"
        Me.LLNotification.Size = New System.Drawing.Size(255, 17)
        Me.LLNotification.TabIndex = 14
        Me.LLNotification.TabStop = True
        Me.LLNotification.Text = "Send DeviceID to GeoSync Go Manager..."
        '
        'LLProjectList
        '
        Me.LLProjectList.AutoSize = True
        Me.LLProjectList.BackColor = System.Drawing.SystemColors.Control
        Me.LLProjectList.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LLProjectList.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LLProjectList.Location = New System.Drawing.Point(14, 12)
        Me.LLProjectList.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LLProjectList.Name = "LLProjectList"
        Me.LLProjectList.Size = New System.Drawing.Size(156, 17)
        Me.LLProjectList.TabIndex = 19
        Me.LLProjectList.TabStop = True
        Me.LLProjectList.Text = "My Account Summary... "
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(17, 306)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(86, 29)
        Me.Button3.TabIndex = 24
        Me.Button3.Text = "Button3"
        Me.Button3.UseVisualStyleBackColor = True
        Me.Button3.Visible = False
        '
        'LLOpenFolder2
        '
        Me.LLOpenFolder2.AutoSize = True
        Me.LLOpenFolder2.BackColor = System.Drawing.SystemColors.Control
        Me.LLOpenFolder2.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LLOpenFolder2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LLOpenFolder2.Location = New System.Drawing.Point(14, 163)
        Me.LLOpenFolder2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LLOpenFolder2.Name = "LLOpenFolder2"
        Me.LLOpenFolder2.Size = New System.Drawing.Size(172, 17)
        Me.LLOpenFolder2.TabIndex = 25
        Me.LLOpenFolder2.TabStop = True
        Me.LLOpenFolder2.Text = "Open Local Project Folder..."
        '
        'butLookup
        '
        Me.butLookup.AutoSize = True
        Me.butLookup.Enabled = False
        Me.butLookup.Image = CType(resources.GetObject("butLookup.Image"), System.Drawing.Image)
        Me.butLookup.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.butLookup.Location = New System.Drawing.Point(456, 130)
        Me.butLookup.Name = "butLookup"
        Me.butLookup.Size = New System.Drawing.Size(131, 38)
        Me.butLookup.TabIndex = 11
        Me.butLookup.Text = "Find Map"
        Me.butLookup.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.butLookup.UseVisualStyleBackColor = True
        Me.butLookup.Visible = False
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(531, 0)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(109, 44)
        Me.Button2.TabIndex = 10
        Me.Button2.Text = "Logon"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'LLforms
        '
        Me.LLforms.AutoSize = True
        Me.LLforms.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LLforms.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LLforms.Location = New System.Drawing.Point(14, 82)
        Me.LLforms.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LLforms.Name = "LLforms"
        Me.LLforms.Size = New System.Drawing.Size(141, 17)
        Me.LLforms.TabIndex = 22
        Me.LLforms.TabStop = True
        Me.LLforms.Text = "My inspection forms..."
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(418, 241)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(283, 25)
        Me.ComboBox1.TabIndex = 9
        Me.ComboBox1.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(434, 197)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(196, 25)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Manage Map Projects"
        Me.Label1.Visible = False
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(382, 58)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(109, 44)
        Me.Button1.TabIndex = 6
        Me.Button1.Text = "Open Project"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'LLDeviceConnections
        '
        Me.LLDeviceConnections.AutoSize = True
        Me.LLDeviceConnections.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LLDeviceConnections.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LLDeviceConnections.Location = New System.Drawing.Point(14, 46)
        Me.LLDeviceConnections.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LLDeviceConnections.Name = "LLDeviceConnections"
        Me.LLDeviceConnections.Size = New System.Drawing.Size(155, 17)
        Me.LLDeviceConnections.TabIndex = 21
        Me.LLDeviceConnections.TabStop = True
        Me.LLDeviceConnections.Text = "My device connections..."
        '
        'LLCreatePublic
        '
        Me.LLCreatePublic.AutoSize = True
        Me.LLCreatePublic.Enabled = False
        Me.LLCreatePublic.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LLCreatePublic.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LLCreatePublic.Location = New System.Drawing.Point(109, 69)
        Me.LLCreatePublic.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LLCreatePublic.Name = "LLCreatePublic"
        Me.LLCreatePublic.Size = New System.Drawing.Size(231, 17)
        Me.LLCreatePublic.TabIndex = 15
        Me.LLCreatePublic.TabStop = True
        Me.LLCreatePublic.Text = "Create New Public Mapping Project..."
        Me.LLCreatePublic.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(415, 223)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(105, 15)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Select Map Project"
        Me.Label2.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(497, 93)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(108, 15)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "GoAccount Web ID"
        Me.Label4.Visible = False
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Maroon
        Me.Label3.Location = New System.Drawing.Point(363, 105)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(307, 40)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "You should have recieved your GoAccount Number and Password by email"
        Me.Label3.Visible = False
        '
        'LLCreatePrivate
        '
        Me.LLCreatePrivate.AutoSize = True
        Me.LLCreatePrivate.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LLCreatePrivate.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LLCreatePrivate.Location = New System.Drawing.Point(14, 130)
        Me.LLCreatePrivate.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LLCreatePrivate.Name = "LLCreatePrivate"
        Me.LLCreatePrivate.Size = New System.Drawing.Size(241, 17)
        Me.LLCreatePrivate.TabIndex = 16
        Me.LLCreatePrivate.TabStop = True
        Me.LLCreatePrivate.Text = "Create New Private Mapping Project... "
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(497, 112)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.ReadOnly = True
        Me.TextBox2.Size = New System.Drawing.Size(109, 23)
        Me.TextBox2.TabIndex = 4
        Me.TextBox2.Visible = False
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.TabPage3.Controls.Add(Me.LLUserInfo)
        Me.TabPage3.Controls.Add(Me.Label5)
        Me.TabPage3.Controls.Add(Me.cboServerName)
        Me.TabPage3.Location = New System.Drawing.Point(4, 24)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(740, 372)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "SQL Server"
        '
        'LLUserInfo
        '
        Me.LLUserInfo.AutoSize = True
        Me.LLUserInfo.BackColor = System.Drawing.SystemColors.Control
        Me.LLUserInfo.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LLUserInfo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LLUserInfo.Location = New System.Drawing.Point(15, 110)
        Me.LLUserInfo.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LLUserInfo.Name = "LLUserInfo"
        Me.LLUserInfo.Size = New System.Drawing.Size(120, 17)
        Me.LLUserInfo.TabIndex = 28
        Me.LLUserInfo.TabStop = True
        Me.LLUserInfo.Text = "User Information..."
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(15, 66)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(98, 15)
        Me.Label5.TabIndex = 27
        Me.Label5.Text = "SQL Server Name"
        '
        'cboServerName
        '
        Me.cboServerName.FormattingEnabled = True
        Me.cboServerName.Items.AddRange(New Object() {"GeoSyncGoCloud"})
        Me.cboServerName.Location = New System.Drawing.Point(18, 84)
        Me.cboServerName.Name = "cboServerName"
        Me.cboServerName.Size = New System.Drawing.Size(249, 23)
        Me.cboServerName.TabIndex = 26
        '
        'frmLogon
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(748, 584)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmLogon"
        Me.ShowInTaskbar = False
        Me.Text = "frmLogon"
        Me.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.panConsole.ResumeLayout(False)
        Me.panConsole.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.panManager.ResumeLayout(False)
        Me.panManager.PerformLayout()
        Me.panPC.ResumeLayout(False)
        Me.panPC.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
