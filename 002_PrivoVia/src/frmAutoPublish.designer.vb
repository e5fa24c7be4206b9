Partial Class frmAutoPublish
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAutoPublish))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.TreeView1 = New System.Windows.Forms.TreeView()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel()
        Me.butSaveList = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.butRefreshLocal = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.butPublishLayer = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.butImportLayers = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.butDeleteLayer = New System.Windows.Forms.ToolStripButton()
        Me.ListView2 = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.butRefresh = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.butDeleteChecked = New System.Windows.Forms.ToolStripButton()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.chkAllowPublish = New System.Windows.Forms.CheckBox()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.butPublish = New System.Windows.Forms.Button()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.chkASProcess = New System.Windows.Forms.CheckBox()
        Me.butSaveAS = New System.Windows.Forms.Button()
        Me.chkASPublish = New System.Windows.Forms.CheckBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtThisComputer = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.butSaveSecurity = New System.Windows.Forms.Button()
        Me.txtRestrictPublishing = New System.Windows.Forms.TextBox()
        Me.txtRestrictProcesses = New System.Windows.Forms.TextBox()
        Me.chkRestrictPublishing = New System.Windows.Forms.CheckBox()
        Me.chkRestrictProcesses = New System.Windows.Forms.CheckBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.txtURL = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.lblSize = New System.Windows.Forms.Label()
        Me.lblCnt = New System.Windows.Forms.Label()
        Me.butProperties = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.txtSpaceAvailable = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtTileStatus = New System.Windows.Forms.TextBox()
        Me.butCancelTiles = New System.Windows.Forms.Button()
        Me.butPublishTiles = New System.Windows.Forms.Button()
        Me.CheckedListBox1 = New System.Windows.Forms.CheckedListBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboCachedMaps = New System.Windows.Forms.ComboBox()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.butProperties2 = New System.Windows.Forms.Button()
        Me.butUnchkall2 = New System.Windows.Forms.Button()
        Me.chkAll2 = New System.Windows.Forms.Button()
        Me.txtSpaceAvailable2 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtDeleteStatus = New System.Windows.Forms.TextBox()
        Me.butCancelDelete = New System.Windows.Forms.Button()
        Me.butDeleteTiles = New System.Windows.Forms.Button()
        Me.CheckedListBox2 = New System.Windows.Forms.CheckedListBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cboCloudMaps = New System.Windows.Forms.ComboBox()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.labelDescription = New System.Windows.Forms.ToolStripStatusLabel()
        Me.labelGoUID = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.butHide = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtAutoPublish = New System.Windows.Forms.TextBox()
        Me.labDateTime = New System.Windows.Forms.Label()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.chkSyncMedia = New System.Windows.Forms.CheckBox()
        Me.Panel1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.TabControl1)
        Me.Panel1.Controls.Add(Me.StatusStrip1)
        Me.Panel1.Controls.Add(Me.Panel4)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(784, 550)
        Me.Panel1.TabIndex = 0
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(784, 478)
        Me.TabControl1.TabIndex = 6
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.SplitContainer1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 24)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(776, 450)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Map Layers"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.TreeView1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ToolStrip1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.ListView2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.ToolStrip2)
        Me.SplitContainer1.Size = New System.Drawing.Size(770, 444)
        Me.SplitContainer1.SplitterDistance = 323
        Me.SplitContainer1.TabIndex = 3
        '
        'TreeView1
        '
        Me.TreeView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeView1.Location = New System.Drawing.Point(0, 25)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.Size = New System.Drawing.Size(323, 419)
        Me.TreeView1.TabIndex = 2
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel2, Me.butSaveList, Me.ToolStripSeparator1, Me.butRefreshLocal, Me.ToolStripSeparator4, Me.butPublishLayer, Me.ToolStripSeparator5, Me.butImportLayers, Me.ToolStripSeparator6, Me.butDeleteLayer})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(323, 25)
        Me.ToolStrip1.TabIndex = 3
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripLabel2.Image = CType(resources.GetObject("ToolStripLabel2.Image"), System.Drawing.Image)
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Size = New System.Drawing.Size(16, 22)
        Me.ToolStripLabel2.Text = "Local"
        Me.ToolStripLabel2.Visible = False
        '
        'butSaveList
        '
        Me.butSaveList.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butSaveList.Image = My.Resources.Resources.update
        Me.butSaveList.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butSaveList.Name = "butSaveList"
        Me.butSaveList.Size = New System.Drawing.Size(23, 22)
        Me.butSaveList.Text = "Save"
        Me.butSaveList.ToolTipText = "Save Publish List"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'butRefreshLocal
        '
        Me.butRefreshLocal.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butRefreshLocal.Image = My.Resources.Resources.refresh
        Me.butRefreshLocal.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butRefreshLocal.Name = "butRefreshLocal"
        Me.butRefreshLocal.Size = New System.Drawing.Size(23, 22)
        Me.butRefreshLocal.Text = "Refresh"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'butPublishLayer
        '
        Me.butPublishLayer.Enabled = False
        Me.butPublishLayer.Image = CType(resources.GetObject("butPublishLayer.Image"), System.Drawing.Image)
        Me.butPublishLayer.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butPublishLayer.Name = "butPublishLayer"
        Me.butPublishLayer.Size = New System.Drawing.Size(97, 22)
        Me.butPublishLayer.Text = "Publish Layer"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        'butImportLayers
        '
        Me.butImportLayers.Enabled = False
        Me.butImportLayers.Image = CType(resources.GetObject("butImportLayers.Image"), System.Drawing.Image)
        Me.butImportLayers.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butImportLayers.Name = "butImportLayers"
        Me.butImportLayers.Size = New System.Drawing.Size(63, 22)
        Me.butImportLayers.Text = "Import"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 25)
        '
        'butDeleteLayer
        '
        Me.butDeleteLayer.Enabled = False
        Me.butDeleteLayer.Image = My.Resources.Resources.delete
        Me.butDeleteLayer.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butDeleteLayer.Name = "butDeleteLayer"
        Me.butDeleteLayer.Size = New System.Drawing.Size(55, 22)
        Me.butDeleteLayer.Text = "Layer"
        Me.butDeleteLayer.ToolTipText = "Delete Layer"
        '
        'ListView2
        '
        Me.ListView2.CheckBoxes = True
        Me.ListView2.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4})
        Me.ListView2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListView2.FullRowSelect = True
        Me.ListView2.GridLines = True
        Me.ListView2.Location = New System.Drawing.Point(0, 25)
        Me.ListView2.Name = "ListView2"
        Me.ListView2.Size = New System.Drawing.Size(443, 419)
        Me.ListView2.SmallImageList = Me.ImageList2
        Me.ListView2.TabIndex = 5
        Me.ListView2.UseCompatibleStateImageBehavior = False
        Me.ListView2.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Name"
        Me.ColumnHeader1.Width = 169
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Modified"
        Me.ColumnHeader2.Width = 129
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Type"
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Size"
        Me.ColumnHeader4.Width = 72
        '
        'ImageList2
        '
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList2.Images.SetKeyName(0, "folder_cubes.png")
        Me.ImageList2.Images.SetKeyName(1, "gear.png")
        Me.ImageList2.Images.SetKeyName(2, "folders.png")
        Me.ImageList2.Images.SetKeyName(3, "folder_document.png")
        '
        'ToolStrip2
        '
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel1, Me.ToolStripSeparator2, Me.butRefresh, Me.ToolStripSeparator3, Me.butDeleteChecked})
        Me.ToolStrip2.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(443, 25)
        Me.ToolStrip2.TabIndex = 6
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.ForeColor = System.Drawing.Color.Blue
        Me.ToolStripLabel1.Image = CType(resources.GetObject("ToolStripLabel1.Image"), System.Drawing.Image)
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(55, 22)
        Me.ToolStripLabel1.Text = "Cloud"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'butRefresh
        '
        Me.butRefresh.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butRefresh.Image = My.Resources.Resources.refresh
        Me.butRefresh.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butRefresh.Name = "butRefresh"
        Me.butRefresh.Size = New System.Drawing.Size(23, 22)
        Me.butRefresh.Text = "Refresh"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'butDeleteChecked
        '
        Me.butDeleteChecked.Image = My.Resources.Resources.delete
        Me.butDeleteChecked.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butDeleteChecked.Name = "butDeleteChecked"
        Me.butDeleteChecked.Size = New System.Drawing.Size(73, 22)
        Me.butDeleteChecked.Text = "Checked"
        Me.butDeleteChecked.ToolTipText = "Delete Checked Items"
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Panel2)
        Me.TabPage1.Location = New System.Drawing.Point(4, 24)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(776, 450)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Auto Publishing"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.SystemColors.Control
        Me.Panel2.Controls.Add(Me.chkAllowPublish)
        Me.Panel2.Controls.Add(Me.ComboBox1)
        Me.Panel2.Controls.Add(Me.butPublish)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(3, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(770, 444)
        Me.Panel2.TabIndex = 0
        '
        'chkAllowPublish
        '
        Me.chkAllowPublish.AutoSize = True
        Me.chkAllowPublish.Enabled = False
        Me.chkAllowPublish.Location = New System.Drawing.Point(24, 14)
        Me.chkAllowPublish.Name = "chkAllowPublish"
        Me.chkAllowPublish.Size = New System.Drawing.Size(98, 19)
        Me.chkAllowPublish.TabIndex = 30
        Me.chkAllowPublish.Text = "Allow Publish"
        Me.chkAllowPublish.UseVisualStyleBackColor = True
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Items.AddRange(New Object() {"1 Minutes", "5 Minutes", "10 Minutes", "15 Minutes", "30 Minutes", "1 Hours", "4 Hours"})
        Me.ComboBox1.Location = New System.Drawing.Point(112, 61)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(86, 23)
        Me.ComboBox1.TabIndex = 29
        '
        'butPublish
        '
        Me.butPublish.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.butPublish.Location = New System.Drawing.Point(24, 59)
        Me.butPublish.Name = "butPublish"
        Me.butPublish.Size = New System.Drawing.Size(82, 25)
        Me.butPublish.TabIndex = 24
        Me.butPublish.Text = "Start / Stop"
        Me.butPublish.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage3.Controls.Add(Me.chkSyncMedia)
        Me.TabPage3.Controls.Add(Me.GroupBox1)
        Me.TabPage3.Controls.Add(Me.Label11)
        Me.TabPage3.Controls.Add(Me.txtThisComputer)
        Me.TabPage3.Controls.Add(Me.GroupBox2)
        Me.TabPage3.Location = New System.Drawing.Point(4, 24)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(776, 450)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Security and Settings"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.chkASProcess)
        Me.GroupBox1.Controls.Add(Me.butSaveAS)
        Me.GroupBox1.Controls.Add(Me.chkASPublish)
        Me.GroupBox1.Location = New System.Drawing.Point(10, 249)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(711, 185)
        Me.GroupBox1.TabIndex = 14
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Auto Start Settings"
        '
        'Label8
        '
        Me.Label8.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.Location = New System.Drawing.Point(7, 19)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(698, 62)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "If you want the Office Processes and / or Publishing to start automatically when y" & _
            "ou log on to your account then check the appropriate box and click Save."
        '
        'Label9
        '
        Me.Label9.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(211, 146)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(270, 15)
        Me.Label9.TabIndex = 4
        Me.Label9.Text = "The Auto Start settings are for this computer only." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'chkASProcess
        '
        Me.chkASProcess.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.chkASProcess.AutoSize = True
        Me.chkASProcess.Enabled = False
        Me.chkASProcess.Location = New System.Drawing.Point(477, 84)
        Me.chkASProcess.Name = "chkASProcess"
        Me.chkASProcess.Size = New System.Drawing.Size(216, 19)
        Me.chkASProcess.TabIndex = 1
        Me.chkASProcess.Text = "Start Office Processes Automatically"
        Me.chkASProcess.UseVisualStyleBackColor = True
        Me.chkASProcess.Visible = False
        '
        'butSaveAS
        '
        Me.butSaveAS.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.butSaveAS.Location = New System.Drawing.Point(238, 109)
        Me.butSaveAS.Name = "butSaveAS"
        Me.butSaveAS.Size = New System.Drawing.Size(211, 34)
        Me.butSaveAS.TabIndex = 3
        Me.butSaveAS.Text = "Save Auto Start Settings"
        Me.butSaveAS.UseVisualStyleBackColor = True
        '
        'chkASPublish
        '
        Me.chkASPublish.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.chkASPublish.AutoSize = True
        Me.chkASPublish.Location = New System.Drawing.Point(238, 84)
        Me.chkASPublish.Name = "chkASPublish"
        Me.chkASPublish.Size = New System.Drawing.Size(186, 19)
        Me.chkASPublish.TabIndex = 2
        Me.chkASPublish.Text = "Start Publishing Automatically"
        Me.chkASPublish.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(18, 195)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(86, 15)
        Me.Label11.TabIndex = 12
        Me.Label11.Text = "This Computer"
        '
        'txtThisComputer
        '
        Me.txtThisComputer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtThisComputer.Location = New System.Drawing.Point(147, 192)
        Me.txtThisComputer.Name = "txtThisComputer"
        Me.txtThisComputer.ReadOnly = True
        Me.txtThisComputer.Size = New System.Drawing.Size(569, 23)
        Me.txtThisComputer.TabIndex = 13
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.butSaveSecurity)
        Me.GroupBox2.Controls.Add(Me.txtRestrictPublishing)
        Me.GroupBox2.Controls.Add(Me.txtRestrictProcesses)
        Me.GroupBox2.Controls.Add(Me.chkRestrictPublishing)
        Me.GroupBox2.Controls.Add(Me.chkRestrictProcesses)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(711, 171)
        Me.GroupBox2.TabIndex = 11
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Security"
        '
        'butSaveSecurity
        '
        Me.butSaveSecurity.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.butSaveSecurity.Location = New System.Drawing.Point(230, 122)
        Me.butSaveSecurity.Name = "butSaveSecurity"
        Me.butSaveSecurity.Size = New System.Drawing.Size(211, 34)
        Me.butSaveSecurity.TabIndex = 6
        Me.butSaveSecurity.Text = "Save Security Settings"
        Me.butSaveSecurity.UseVisualStyleBackColor = True
        '
        'txtRestrictPublishing
        '
        Me.txtRestrictPublishing.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRestrictPublishing.Location = New System.Drawing.Point(129, 83)
        Me.txtRestrictPublishing.Name = "txtRestrictPublishing"
        Me.txtRestrictPublishing.Size = New System.Drawing.Size(567, 23)
        Me.txtRestrictPublishing.TabIndex = 5
        '
        'txtRestrictProcesses
        '
        Me.txtRestrictProcesses.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRestrictProcesses.Enabled = False
        Me.txtRestrictProcesses.Location = New System.Drawing.Point(129, 45)
        Me.txtRestrictProcesses.Name = "txtRestrictProcesses"
        Me.txtRestrictProcesses.Size = New System.Drawing.Size(567, 23)
        Me.txtRestrictProcesses.TabIndex = 4
        Me.txtRestrictProcesses.Visible = False
        '
        'chkRestrictPublishing
        '
        Me.chkRestrictPublishing.AutoSize = True
        Me.chkRestrictPublishing.Location = New System.Drawing.Point(2, 85)
        Me.chkRestrictPublishing.Name = "chkRestrictPublishing"
        Me.chkRestrictPublishing.Size = New System.Drawing.Size(124, 19)
        Me.chkRestrictPublishing.TabIndex = 3
        Me.chkRestrictPublishing.Text = "Restrict Publishing"
        Me.chkRestrictPublishing.UseVisualStyleBackColor = True
        '
        'chkRestrictProcesses
        '
        Me.chkRestrictProcesses.AutoSize = True
        Me.chkRestrictProcesses.Enabled = False
        Me.chkRestrictProcesses.Location = New System.Drawing.Point(2, 47)
        Me.chkRestrictProcesses.Name = "chkRestrictProcesses"
        Me.chkRestrictProcesses.Size = New System.Drawing.Size(119, 19)
        Me.chkRestrictProcesses.TabIndex = 2
        Me.chkRestrictProcesses.Text = "Restrict Processes"
        Me.chkRestrictProcesses.UseVisualStyleBackColor = True
        Me.chkRestrictProcesses.Visible = False
        '
        'Label10
        '
        Me.Label10.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label10.Location = New System.Drawing.Point(7, 19)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(698, 30)
        Me.Label10.TabIndex = 1
        Me.Label10.Text = "You can restrict office processes and publishing to a specific computer (CompterN" & _
            "ame.DeviceID)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.txtURL)
        Me.TabPage4.Controls.Add(Me.Label14)
        Me.TabPage4.Controls.Add(Me.lblSize)
        Me.TabPage4.Controls.Add(Me.lblCnt)
        Me.TabPage4.Controls.Add(Me.butProperties)
        Me.TabPage4.Controls.Add(Me.Button2)
        Me.TabPage4.Controls.Add(Me.Button1)
        Me.TabPage4.Controls.Add(Me.txtSpaceAvailable)
        Me.TabPage4.Controls.Add(Me.Label4)
        Me.TabPage4.Controls.Add(Me.Label3)
        Me.TabPage4.Controls.Add(Me.txtTileStatus)
        Me.TabPage4.Controls.Add(Me.butCancelTiles)
        Me.TabPage4.Controls.Add(Me.butPublishTiles)
        Me.TabPage4.Controls.Add(Me.CheckedListBox1)
        Me.TabPage4.Controls.Add(Me.Label1)
        Me.TabPage4.Controls.Add(Me.cboCachedMaps)
        Me.TabPage4.Location = New System.Drawing.Point(4, 24)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(776, 450)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Publish Map Tiles"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'txtURL
        '
        Me.txtURL.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtURL.Location = New System.Drawing.Point(295, 289)
        Me.txtURL.Name = "txtURL"
        Me.txtURL.ReadOnly = True
        Me.txtURL.Size = New System.Drawing.Size(448, 23)
        Me.txtURL.TabIndex = 37
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(292, 271)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(28, 15)
        Me.Label14.TabIndex = 36
        Me.Label14.Text = "URL"
        '
        'lblSize
        '
        Me.lblSize.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblSize.AutoSize = True
        Me.lblSize.Location = New System.Drawing.Point(8, 429)
        Me.lblSize.Name = "lblSize"
        Me.lblSize.Size = New System.Drawing.Size(30, 15)
        Me.lblSize.TabIndex = 35
        Me.lblSize.Text = "Size:"
        '
        'lblCnt
        '
        Me.lblCnt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblCnt.AutoSize = True
        Me.lblCnt.Location = New System.Drawing.Point(8, 414)
        Me.lblCnt.Name = "lblCnt"
        Me.lblCnt.Size = New System.Drawing.Size(29, 15)
        Me.lblCnt.TabIndex = 34
        Me.lblCnt.Text = "Cnt:"
        '
        'butProperties
        '
        Me.butProperties.Location = New System.Drawing.Point(190, 64)
        Me.butProperties.Name = "butProperties"
        Me.butProperties.Size = New System.Drawing.Size(83, 22)
        Me.butProperties.TabIndex = 33
        Me.butProperties.Text = "Properties"
        Me.butProperties.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(100, 64)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(83, 22)
        Me.Button2.TabIndex = 32
        Me.Button2.Text = "Uncheck All"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(11, 64)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(83, 22)
        Me.Button1.TabIndex = 31
        Me.Button1.Text = "Check All"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'txtSpaceAvailable
        '
        Me.txtSpaceAvailable.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSpaceAvailable.Location = New System.Drawing.Point(295, 231)
        Me.txtSpaceAvailable.Name = "txtSpaceAvailable"
        Me.txtSpaceAvailable.ReadOnly = True
        Me.txtSpaceAvailable.Size = New System.Drawing.Size(448, 23)
        Me.txtSpaceAvailable.TabIndex = 30
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(292, 213)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(89, 15)
        Me.Label4.TabIndex = 29
        Me.Label4.Text = "Space Available"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(292, 152)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(39, 15)
        Me.Label3.TabIndex = 28
        Me.Label3.Text = "Status"
        '
        'txtTileStatus
        '
        Me.txtTileStatus.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTileStatus.Location = New System.Drawing.Point(295, 170)
        Me.txtTileStatus.Name = "txtTileStatus"
        Me.txtTileStatus.ReadOnly = True
        Me.txtTileStatus.Size = New System.Drawing.Size(448, 23)
        Me.txtTileStatus.TabIndex = 27
        Me.txtTileStatus.Text = "Stopped"
        '
        'butCancelTiles
        '
        Me.butCancelTiles.Location = New System.Drawing.Point(422, 92)
        Me.butCancelTiles.Name = "butCancelTiles"
        Me.butCancelTiles.Size = New System.Drawing.Size(121, 49)
        Me.butCancelTiles.TabIndex = 4
        Me.butCancelTiles.Text = "Cancel Process"
        Me.butCancelTiles.UseVisualStyleBackColor = True
        '
        'butPublishTiles
        '
        Me.butPublishTiles.Location = New System.Drawing.Point(295, 92)
        Me.butPublishTiles.Name = "butPublishTiles"
        Me.butPublishTiles.Size = New System.Drawing.Size(121, 49)
        Me.butPublishTiles.TabIndex = 3
        Me.butPublishTiles.Text = "Publish Tiles"
        Me.butPublishTiles.UseVisualStyleBackColor = True
        '
        'CheckedListBox1
        '
        Me.CheckedListBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left)), System.Windows.Forms.AnchorStyles)
        Me.CheckedListBox1.FormattingEnabled = True
        Me.CheckedListBox1.Location = New System.Drawing.Point(11, 92)
        Me.CheckedListBox1.Name = "CheckedListBox1"
        Me.CheckedListBox1.Size = New System.Drawing.Size(262, 310)
        Me.CheckedListBox1.Sorted = True
        Me.CheckedListBox1.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(79, 15)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Cached Maps"
        '
        'cboCachedMaps
        '
        Me.cboCachedMaps.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCachedMaps.FormattingEnabled = True
        Me.cboCachedMaps.Location = New System.Drawing.Point(11, 33)
        Me.cboCachedMaps.Name = "cboCachedMaps"
        Me.cboCachedMaps.Size = New System.Drawing.Size(262, 23)
        Me.cboCachedMaps.TabIndex = 0
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.Label5)
        Me.TabPage5.Controls.Add(Me.Label6)
        Me.TabPage5.Controls.Add(Me.butProperties2)
        Me.TabPage5.Controls.Add(Me.butUnchkall2)
        Me.TabPage5.Controls.Add(Me.chkAll2)
        Me.TabPage5.Controls.Add(Me.txtSpaceAvailable2)
        Me.TabPage5.Controls.Add(Me.Label7)
        Me.TabPage5.Controls.Add(Me.Label12)
        Me.TabPage5.Controls.Add(Me.txtDeleteStatus)
        Me.TabPage5.Controls.Add(Me.butCancelDelete)
        Me.TabPage5.Controls.Add(Me.butDeleteTiles)
        Me.TabPage5.Controls.Add(Me.CheckedListBox2)
        Me.TabPage5.Controls.Add(Me.Label13)
        Me.TabPage5.Controls.Add(Me.cboCloudMaps)
        Me.TabPage5.Location = New System.Drawing.Point(4, 24)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(776, 450)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Cloud Tiles"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(8, 427)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(30, 15)
        Me.Label5.TabIndex = 49
        Me.Label5.Text = "Size:"
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(8, 412)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(29, 15)
        Me.Label6.TabIndex = 48
        Me.Label6.Text = "Cnt:"
        '
        'butProperties2
        '
        Me.butProperties2.Location = New System.Drawing.Point(190, 62)
        Me.butProperties2.Name = "butProperties2"
        Me.butProperties2.Size = New System.Drawing.Size(83, 22)
        Me.butProperties2.TabIndex = 47
        Me.butProperties2.Text = "Properties"
        Me.butProperties2.UseVisualStyleBackColor = True
        '
        'butUnchkall2
        '
        Me.butUnchkall2.Location = New System.Drawing.Point(100, 62)
        Me.butUnchkall2.Name = "butUnchkall2"
        Me.butUnchkall2.Size = New System.Drawing.Size(83, 22)
        Me.butUnchkall2.TabIndex = 46
        Me.butUnchkall2.Text = "Uncheck All"
        Me.butUnchkall2.UseVisualStyleBackColor = True
        '
        'chkAll2
        '
        Me.chkAll2.Location = New System.Drawing.Point(11, 62)
        Me.chkAll2.Name = "chkAll2"
        Me.chkAll2.Size = New System.Drawing.Size(83, 22)
        Me.chkAll2.TabIndex = 45
        Me.chkAll2.Text = "Check All"
        Me.chkAll2.UseVisualStyleBackColor = True
        '
        'txtSpaceAvailable2
        '
        Me.txtSpaceAvailable2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSpaceAvailable2.Location = New System.Drawing.Point(295, 229)
        Me.txtSpaceAvailable2.Name = "txtSpaceAvailable2"
        Me.txtSpaceAvailable2.ReadOnly = True
        Me.txtSpaceAvailable2.Size = New System.Drawing.Size(448, 23)
        Me.txtSpaceAvailable2.TabIndex = 44
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(292, 211)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(89, 15)
        Me.Label7.TabIndex = 43
        Me.Label7.Text = "Space Available"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(292, 150)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(39, 15)
        Me.Label12.TabIndex = 42
        Me.Label12.Text = "Status"
        '
        'txtDeleteStatus
        '
        Me.txtDeleteStatus.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDeleteStatus.Location = New System.Drawing.Point(295, 168)
        Me.txtDeleteStatus.Name = "txtDeleteStatus"
        Me.txtDeleteStatus.ReadOnly = True
        Me.txtDeleteStatus.Size = New System.Drawing.Size(448, 23)
        Me.txtDeleteStatus.TabIndex = 41
        Me.txtDeleteStatus.Text = "Stopped"
        '
        'butCancelDelete
        '
        Me.butCancelDelete.Location = New System.Drawing.Point(422, 90)
        Me.butCancelDelete.Name = "butCancelDelete"
        Me.butCancelDelete.Size = New System.Drawing.Size(121, 49)
        Me.butCancelDelete.TabIndex = 40
        Me.butCancelDelete.Text = "Cancel Process"
        Me.butCancelDelete.UseVisualStyleBackColor = True
        '
        'butDeleteTiles
        '
        Me.butDeleteTiles.Location = New System.Drawing.Point(295, 90)
        Me.butDeleteTiles.Name = "butDeleteTiles"
        Me.butDeleteTiles.Size = New System.Drawing.Size(121, 49)
        Me.butDeleteTiles.TabIndex = 39
        Me.butDeleteTiles.Text = "Delete Tiles"
        Me.butDeleteTiles.UseVisualStyleBackColor = True
        '
        'CheckedListBox2
        '
        Me.CheckedListBox2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left)), System.Windows.Forms.AnchorStyles)
        Me.CheckedListBox2.FormattingEnabled = True
        Me.CheckedListBox2.Location = New System.Drawing.Point(11, 90)
        Me.CheckedListBox2.Name = "CheckedListBox2"
        Me.CheckedListBox2.Size = New System.Drawing.Size(262, 310)
        Me.CheckedListBox2.Sorted = True
        Me.CheckedListBox2.TabIndex = 38
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(8, 13)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(71, 15)
        Me.Label13.TabIndex = 37
        Me.Label13.Text = "Cloud Maps"
        '
        'cboCloudMaps
        '
        Me.cboCloudMaps.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCloudMaps.FormattingEnabled = True
        Me.cboCloudMaps.Location = New System.Drawing.Point(11, 31)
        Me.cboCloudMaps.Name = "cboCloudMaps"
        Me.cboCloudMaps.Size = New System.Drawing.Size(262, 23)
        Me.cboCloudMaps.TabIndex = 36
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.labelDescription, Me.labelGoUID})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 478)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(784, 24)
        Me.StatusStrip1.TabIndex = 5
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'labelDescription
        '
        Me.labelDescription.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.labelDescription.BorderStyle = System.Windows.Forms.Border3DStyle.Sunken
        Me.labelDescription.Name = "labelDescription"
        Me.labelDescription.Size = New System.Drawing.Size(71, 19)
        Me.labelDescription.Text = "Description"
        '
        'labelGoUID
        '
        Me.labelGoUID.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.labelGoUID.BorderStyle = System.Windows.Forms.Border3DStyle.Sunken
        Me.labelGoUID.Name = "labelGoUID"
        Me.labelGoUID.Size = New System.Drawing.Size(45, 19)
        Me.labelGoUID.Text = "GoUID"
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.DarkGray
        Me.Panel4.Controls.Add(Me.butHide)
        Me.Panel4.Controls.Add(Me.Button4)
        Me.Panel4.Controls.Add(Me.Label2)
        Me.Panel4.Controls.Add(Me.txtAutoPublish)
        Me.Panel4.Controls.Add(Me.labDateTime)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel4.Location = New System.Drawing.Point(0, 502)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(784, 48)
        Me.Panel4.TabIndex = 2
        '
        'butHide
        '
        Me.butHide.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butHide.Location = New System.Drawing.Point(696, 10)
        Me.butHide.Name = "butHide"
        Me.butHide.Size = New System.Drawing.Size(84, 33)
        Me.butHide.TabIndex = 0
        Me.butHide.Text = "Hide"
        Me.butHide.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button4.Location = New System.Drawing.Point(216, 14)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(153, 25)
        Me.Button4.TabIndex = 28
        Me.Button4.Text = "Publish"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 19)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(39, 15)
        Me.Label2.TabIndex = 26
        Me.Label2.Text = "Status"
        '
        'txtAutoPublish
        '
        Me.txtAutoPublish.Location = New System.Drawing.Point(57, 16)
        Me.txtAutoPublish.Name = "txtAutoPublish"
        Me.txtAutoPublish.ReadOnly = True
        Me.txtAutoPublish.Size = New System.Drawing.Size(153, 23)
        Me.txtAutoPublish.TabIndex = 25
        Me.txtAutoPublish.Text = "Stopped"
        '
        'labDateTime
        '
        Me.labDateTime.AutoSize = True
        Me.labDateTime.Location = New System.Drawing.Point(375, 19)
        Me.labDateTime.Name = "labDateTime"
        Me.labDateTime.Size = New System.Drawing.Size(16, 15)
        Me.labDateTime.TabIndex = 27
        Me.labDateTime.Text = "..."
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "error.png")
        Me.ImageList1.Images.SetKeyName(1, "running.png")
        Me.ImageList1.Images.SetKeyName(2, "stopped.png")
        '
        'chkSyncMedia
        '
        Me.chkSyncMedia.AutoSize = True
        Me.chkSyncMedia.Location = New System.Drawing.Point(147, 224)
        Me.chkSyncMedia.Name = "chkSyncMedia"
        Me.chkSyncMedia.Size = New System.Drawing.Size(304, 19)
        Me.chkSyncMedia.TabIndex = 15
        Me.chkSyncMedia.Text = "Sync Media with Cloud  (Single pass - runs one time)"
        Me.chkSyncMedia.UseVisualStyleBackColor = True
        '
        'frmAutoPublish
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 550)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Name = "frmAutoPublish"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Auto Publish Layers"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
