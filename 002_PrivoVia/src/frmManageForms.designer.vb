Partial Class frmManageForms
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmManageForms))
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Form Usage Report")
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Purge Report List (No saved reports found)")
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.lsvForms = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.butCancel = New System.Windows.Forms.ToolStripButton()
        Me.butUpdate = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.butAdd = New System.Windows.Forms.ToolStripButton()
        Me.butCopy = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.butDelete = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.butRefresh = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.dropSaveForms = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ExportFormsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportFormsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.chkUpdateFeatures = New System.Windows.Forms.CheckBox()
        Me.chkUseGPS = New System.Windows.Forms.CheckBox()
        Me.cboTable = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cboWFID = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtDesc = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ToolStrip3 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.field = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.prompt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.fieldtype = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.fieldlist = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ToolStrip4 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.butAddField = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.butDeleteField = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.butMoveUp = New System.Windows.Forms.ToolStripButton()
        Me.butMoveDown = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.butAddGroup = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.WorkflowTableToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.ODBCSourceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MDBSourceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CSVSourceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.dropFormTools = New System.Windows.Forms.ToolStripDropDownButton()
        Me.SendToFieldOptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UpdateOptionsFromGsGo = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.panLayout = New System.Windows.Forms.Panel()
        Me.DataGridView2 = New System.Windows.Forms.DataGridView()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel3 = New System.Windows.Forms.ToolStripLabel()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.SplitContainer4 = New System.Windows.Forms.SplitContainer()
        Me.ListView2 = New System.Windows.Forms.ListView()
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader7 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.StatusStrip2 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tlAllowed = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tlAssigned = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStrip5 = New System.Windows.Forms.ToolStrip()
        Me.tlReset = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.tlUpdateFormAssignments = New System.Windows.Forms.ToolStripButton()
        Me.lsvDevices = New System.Windows.Forms.ListView()
        Me.ColumnHeader8 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader9 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStrip6 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripDropDownButton3 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tlCheckAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlUncheckAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.tlDeleteChecked = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.tlAddDevices = New System.Windows.Forms.ToolStripButton()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.SplitContainer5 = New System.Windows.Forms.SplitContainer()
        Me.trvReport = New System.Windows.Forms.TreeView()
        Me.trvPurge = New System.Windows.Forms.TreeView()
        Me.ToolStrip7 = New System.Windows.Forms.ToolStrip()
        Me.butRefreshPurgeReport = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.butDeleteCheckedReports = New System.Windows.Forms.ToolStripButton()
        Me.Panel1.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.ToolStrip3.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip4.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip2.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.SplitContainer4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer4.Panel1.SuspendLayout()
        Me.SplitContainer4.Panel2.SuspendLayout()
        Me.SplitContainer4.SuspendLayout()
        Me.StatusStrip2.SuspendLayout()
        Me.ToolStrip5.SuspendLayout()
        Me.ToolStrip6.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.SplitContainer5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer5.Panel1.SuspendLayout()
        Me.SplitContainer5.Panel2.SuspendLayout()
        Me.SplitContainer5.SuspendLayout()
        Me.ToolStrip7.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.SplitContainer1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(745, 555)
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
        Me.SplitContainer1.Panel1.Controls.Add(Me.SplitContainer3)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.SplitContainer2)
        Me.SplitContainer1.Size = New System.Drawing.Size(745, 555)
        Me.SplitContainer1.SplitterDistance = 269
        Me.SplitContainer1.SplitterWidth = 5
        Me.SplitContainer1.TabIndex = 0
        '
        'SplitContainer3
        '
        Me.SplitContainer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer3.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer3.Name = "SplitContainer3"
        '
        'SplitContainer3.Panel1
        '
        Me.SplitContainer3.Panel1.Controls.Add(Me.lsvForms)
        Me.SplitContainer3.Panel1.Controls.Add(Me.ToolStrip1)
        '
        'SplitContainer3.Panel2
        '
        Me.SplitContainer3.Panel2.Controls.Add(Me.chkUpdateFeatures)
        Me.SplitContainer3.Panel2.Controls.Add(Me.chkUseGPS)
        Me.SplitContainer3.Panel2.Controls.Add(Me.cboTable)
        Me.SplitContainer3.Panel2.Controls.Add(Me.Label4)
        Me.SplitContainer3.Panel2.Controls.Add(Me.cboWFID)
        Me.SplitContainer3.Panel2.Controls.Add(Me.Label3)
        Me.SplitContainer3.Panel2.Controls.Add(Me.txtDesc)
        Me.SplitContainer3.Panel2.Controls.Add(Me.Label2)
        Me.SplitContainer3.Panel2.Controls.Add(Me.txtName)
        Me.SplitContainer3.Panel2.Controls.Add(Me.Label1)
        Me.SplitContainer3.Panel2.Controls.Add(Me.ToolStrip3)
        Me.SplitContainer3.Size = New System.Drawing.Size(745, 269)
        Me.SplitContainer3.SplitterDistance = 410
        Me.SplitContainer3.SplitterWidth = 5
        Me.SplitContainer3.TabIndex = 0
        '
        'lsvForms
        '
        Me.lsvForms.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader3})
        Me.lsvForms.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lsvForms.Location = New System.Drawing.Point(0, 31)
        Me.lsvForms.Name = "lsvForms"
        Me.lsvForms.Size = New System.Drawing.Size(410, 238)
        Me.lsvForms.SmallImageList = Me.ImageList1
        Me.lsvForms.TabIndex = 1
        Me.lsvForms.UseCompatibleStateImageBehavior = False
        Me.lsvForms.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Form Name"
        Me.ColumnHeader1.Width = 200
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "In Use"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "bluearrow")
        Me.ImageList1.Images.SetKeyName(1, "greenarrow")
        Me.ImageList1.Images.SetKeyName(2, "check")
        Me.ImageList1.Images.SetKeyName(3, "formblue")
        Me.ImageList1.Images.SetKeyName(4, "formgreen")
        Me.ImageList1.Images.SetKeyName(5, "formred")
        Me.ImageList1.Images.SetKeyName(6, "formyellow")
        Me.ImageList1.Images.SetKeyName(7, "folder_window.png")
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.butCancel, Me.butUpdate, Me.ToolStripSeparator1, Me.butAdd, Me.butCopy, Me.ToolStripSeparator2, Me.butDelete, Me.ToolStripSeparator3, Me.butRefresh, Me.ToolStripSeparator12, Me.dropSaveForms})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(410, 31)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'butCancel
        '
        Me.butCancel.Enabled = False
        Me.butCancel.Image = CType(resources.GetObject("butCancel.Image"), System.Drawing.Image)
        Me.butCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butCancel.Name = "butCancel"
        Me.butCancel.Size = New System.Drawing.Size(71, 28)
        Me.butCancel.Text = "Cancel"
        '
        'butUpdate
        '
        Me.butUpdate.Image = CType(resources.GetObject("butUpdate.Image"), System.Drawing.Image)
        Me.butUpdate.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butUpdate.Name = "butUpdate"
        Me.butUpdate.Size = New System.Drawing.Size(73, 28)
        Me.butUpdate.Text = "Update"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 31)
        '
        'butAdd
        '
        Me.butAdd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butAdd.Image = CType(resources.GetObject("butAdd.Image"), System.Drawing.Image)
        Me.butAdd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butAdd.Name = "butAdd"
        Me.butAdd.Size = New System.Drawing.Size(28, 28)
        Me.butAdd.Text = "Add"
        '
        'butCopy
        '
        Me.butCopy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butCopy.Image = CType(resources.GetObject("butCopy.Image"), System.Drawing.Image)
        Me.butCopy.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butCopy.Name = "butCopy"
        Me.butCopy.Size = New System.Drawing.Size(28, 28)
        Me.butCopy.Text = "Copy"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 31)
        '
        'butDelete
        '
        Me.butDelete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butDelete.Image = CType(resources.GetObject("butDelete.Image"), System.Drawing.Image)
        Me.butDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butDelete.Name = "butDelete"
        Me.butDelete.Size = New System.Drawing.Size(28, 28)
        Me.butDelete.Text = "Delete"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 31)
        '
        'butRefresh
        '
        Me.butRefresh.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butRefresh.Image = CType(resources.GetObject("butRefresh.Image"), System.Drawing.Image)
        Me.butRefresh.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butRefresh.Name = "butRefresh"
        Me.butRefresh.Size = New System.Drawing.Size(28, 28)
        Me.butRefresh.Text = "Refresh"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(6, 31)
        '
        'dropSaveForms
        '
        Me.dropSaveForms.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExportFormsToolStripMenuItem, Me.ImportFormsToolStripMenuItem})
        Me.dropSaveForms.Image = CType(resources.GetObject("dropSaveForms.Image"), System.Drawing.Image)
        Me.dropSaveForms.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.dropSaveForms.Name = "dropSaveForms"
        Me.dropSaveForms.Size = New System.Drawing.Size(77, 28)
        Me.dropSaveForms.Text = "Forms"
        '
        'ExportFormsToolStripMenuItem
        '
        Me.ExportFormsToolStripMenuItem.Name = "ExportFormsToolStripMenuItem"
        Me.ExportFormsToolStripMenuItem.Size = New System.Drawing.Size(146, 22)
        Me.ExportFormsToolStripMenuItem.Text = "Export Forms"
        '
        'ImportFormsToolStripMenuItem
        '
        Me.ImportFormsToolStripMenuItem.Name = "ImportFormsToolStripMenuItem"
        Me.ImportFormsToolStripMenuItem.Size = New System.Drawing.Size(146, 22)
        Me.ImportFormsToolStripMenuItem.Text = "Import Forms"
        '
        'chkUpdateFeatures
        '
        Me.chkUpdateFeatures.AutoSize = True
        Me.chkUpdateFeatures.Location = New System.Drawing.Point(83, 195)
        Me.chkUpdateFeatures.Name = "chkUpdateFeatures"
        Me.chkUpdateFeatures.Size = New System.Drawing.Size(111, 19)
        Me.chkUpdateFeatures.TabIndex = 30
        Me.chkUpdateFeatures.Text = "Update Features"
        Me.chkUpdateFeatures.UseVisualStyleBackColor = True
        '
        'chkUseGPS
        '
        Me.chkUseGPS.AutoSize = True
        Me.chkUseGPS.Location = New System.Drawing.Point(83, 170)
        Me.chkUseGPS.Name = "chkUseGPS"
        Me.chkUseGPS.Size = New System.Drawing.Size(86, 19)
        Me.chkUseGPS.TabIndex = 29
        Me.chkUseGPS.Text = "Use GPS XY"
        Me.chkUseGPS.UseVisualStyleBackColor = True
        '
        'cboTable
        '
        Me.cboTable.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboTable.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTable.FormattingEnabled = True
        Me.cboTable.Location = New System.Drawing.Point(83, 140)
        Me.cboTable.Name = "cboTable"
        Me.cboTable.Size = New System.Drawing.Size(215, 23)
        Me.cboTable.TabIndex = 9
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(13, 143)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(36, 15)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Table"
        '
        'cboWFID
        '
        Me.cboWFID.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboWFID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboWFID.FormattingEnabled = True
        Me.cboWFID.Location = New System.Drawing.Point(83, 111)
        Me.cboWFID.Name = "cboWFID"
        Me.cboWFID.Size = New System.Drawing.Size(215, 23)
        Me.cboWFID.TabIndex = 7
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(13, 114)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(58, 15)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Workflow"
        '
        'txtDesc
        '
        Me.txtDesc.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDesc.Location = New System.Drawing.Point(83, 57)
        Me.txtDesc.Multiline = True
        Me.txtDesc.Name = "txtDesc"
        Me.txtDesc.Size = New System.Drawing.Size(215, 48)
        Me.txtDesc.TabIndex = 5
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(13, 54)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(67, 15)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Description"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(83, 28)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(230, 23)
        Me.txtName.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 31)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 15)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Name"
        '
        'ToolStrip3
        '
        Me.ToolStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel1})
        Me.ToolStrip3.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip3.Name = "ToolStrip3"
        Me.ToolStrip3.Size = New System.Drawing.Size(330, 25)
        Me.ToolStrip3.TabIndex = 1
        Me.ToolStrip3.Text = "ToolStrip3"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(91, 22)
        Me.ToolStripLabel1.Text = "Form Properties"
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.TabControl2)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.DataGridView2)
        Me.SplitContainer2.Panel2.Controls.Add(Me.ToolStrip2)
        Me.SplitContainer2.Panel2Collapsed = True
        Me.SplitContainer2.Size = New System.Drawing.Size(745, 281)
        Me.SplitContainer2.SplitterDistance = 492
        Me.SplitContainer2.SplitterWidth = 5
        Me.SplitContainer2.TabIndex = 0
        '
        'TabControl2
        '
        Me.TabControl2.Controls.Add(Me.TabPage4)
        Me.TabControl2.Controls.Add(Me.TabPage5)
        Me.TabControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl2.Location = New System.Drawing.Point(0, 0)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(745, 281)
        Me.TabControl2.TabIndex = 3
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.DataGridView1)
        Me.TabPage4.Controls.Add(Me.ToolStrip4)
        Me.TabPage4.Location = New System.Drawing.Point(4, 24)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(737, 253)
        Me.TabPage4.TabIndex = 0
        Me.TabPage4.Text = "Form Definition"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.field, Me.prompt, Me.fieldtype, Me.fieldlist})
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.Location = New System.Drawing.Point(3, 34)
        Me.DataGridView1.MultiSelect = False
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.Size = New System.Drawing.Size(731, 216)
        Me.DataGridView1.TabIndex = 2
        '
        'field
        '
        Me.field.HeaderText = "Field"
        Me.field.Name = "field"
        Me.field.ReadOnly = True
        Me.field.Width = 60
        '
        'prompt
        '
        Me.prompt.HeaderText = "Prompt"
        Me.prompt.Name = "prompt"
        Me.prompt.ReadOnly = True
        Me.prompt.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.prompt.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.prompt.Width = 150
        '
        'fieldtype
        '
        Me.fieldtype.HeaderText = "Type"
        Me.fieldtype.Name = "fieldtype"
        Me.fieldtype.ReadOnly = True
        Me.fieldtype.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.fieldtype.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.fieldtype.Width = 60
        '
        'fieldlist
        '
        Me.fieldlist.HeaderText = "FieldList"
        Me.fieldlist.Name = "fieldlist"
        Me.fieldlist.ReadOnly = True
        Me.fieldlist.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.fieldlist.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.fieldlist.Width = 200
        '
        'ToolStrip4
        '
        Me.ToolStrip4.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ToolStrip4.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel2, Me.ToolStripSeparator6, Me.butAddField, Me.ToolStripSeparator4, Me.butDeleteField, Me.ToolStripSeparator5, Me.butMoveUp, Me.butMoveDown, Me.ToolStripSeparator10, Me.butAddGroup, Me.ToolStripDropDownButton1, Me.dropFormTools})
        Me.ToolStrip4.Location = New System.Drawing.Point(3, 3)
        Me.ToolStrip4.Name = "ToolStrip4"
        Me.ToolStrip4.Size = New System.Drawing.Size(731, 31)
        Me.ToolStrip4.TabIndex = 1
        Me.ToolStrip4.Text = "ToolStrip4"
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Size = New System.Drawing.Size(116, 28)
        Me.ToolStripLabel2.Text = "Def (dblClick to edit)"
        Me.ToolStripLabel2.Visible = False
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 31)
        '
        'butAddField
        '
        Me.butAddField.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butAddField.Image = CType(resources.GetObject("butAddField.Image"), System.Drawing.Image)
        Me.butAddField.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butAddField.Name = "butAddField"
        Me.butAddField.Size = New System.Drawing.Size(28, 28)
        Me.butAddField.Text = "Add Field"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 31)
        '
        'butDeleteField
        '
        Me.butDeleteField.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butDeleteField.Image = CType(resources.GetObject("butDeleteField.Image"), System.Drawing.Image)
        Me.butDeleteField.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butDeleteField.Name = "butDeleteField"
        Me.butDeleteField.Size = New System.Drawing.Size(28, 28)
        Me.butDeleteField.Text = "Delete Field"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 31)
        '
        'butMoveUp
        '
        Me.butMoveUp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butMoveUp.Image = CType(resources.GetObject("butMoveUp.Image"), System.Drawing.Image)
        Me.butMoveUp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butMoveUp.Name = "butMoveUp"
        Me.butMoveUp.Size = New System.Drawing.Size(28, 28)
        Me.butMoveUp.Text = "Move Up"
        '
        'butMoveDown
        '
        Me.butMoveDown.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butMoveDown.Image = CType(resources.GetObject("butMoveDown.Image"), System.Drawing.Image)
        Me.butMoveDown.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butMoveDown.Name = "butMoveDown"
        Me.butMoveDown.Size = New System.Drawing.Size(28, 28)
        Me.butMoveDown.Text = "Move Down"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(6, 31)
        '
        'butAddGroup
        '
        Me.butAddGroup.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butAddGroup.Image = CType(resources.GetObject("butAddGroup.Image"), System.Drawing.Image)
        Me.butAddGroup.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butAddGroup.Name = "butAddGroup"
        Me.butAddGroup.Size = New System.Drawing.Size(28, 28)
        Me.butAddGroup.Text = "Add Group"
        Me.butAddGroup.Visible = False
        '
        'ToolStripDropDownButton1
        '
        Me.ToolStripDropDownButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.WorkflowTableToolStripMenuItem, Me.ToolStripSeparator13, Me.ODBCSourceToolStripMenuItem, Me.MDBSourceToolStripMenuItem, Me.CSVSourceToolStripMenuItem})
        Me.ToolStripDropDownButton1.Image = CType(resources.GetObject("ToolStripDropDownButton1.Image"), System.Drawing.Image)
        Me.ToolStripDropDownButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        Me.ToolStripDropDownButton1.Size = New System.Drawing.Size(37, 28)
        Me.ToolStripDropDownButton1.Text = "Import"
        Me.ToolStripDropDownButton1.ToolTipText = "Import"
        '
        'WorkflowTableToolStripMenuItem
        '
        Me.WorkflowTableToolStripMenuItem.Name = "WorkflowTableToolStripMenuItem"
        Me.WorkflowTableToolStripMenuItem.Size = New System.Drawing.Size(157, 22)
        Me.WorkflowTableToolStripMenuItem.Text = "Workflow Table"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(154, 6)
        '
        'ODBCSourceToolStripMenuItem
        '
        Me.ODBCSourceToolStripMenuItem.Name = "ODBCSourceToolStripMenuItem"
        Me.ODBCSourceToolStripMenuItem.Size = New System.Drawing.Size(157, 22)
        Me.ODBCSourceToolStripMenuItem.Text = "ODBC Source"
        '
        'MDBSourceToolStripMenuItem
        '
        Me.MDBSourceToolStripMenuItem.Name = "MDBSourceToolStripMenuItem"
        Me.MDBSourceToolStripMenuItem.Size = New System.Drawing.Size(157, 22)
        Me.MDBSourceToolStripMenuItem.Text = "MDB Source"
        '
        'CSVSourceToolStripMenuItem
        '
        Me.CSVSourceToolStripMenuItem.Name = "CSVSourceToolStripMenuItem"
        Me.CSVSourceToolStripMenuItem.Size = New System.Drawing.Size(157, 22)
        Me.CSVSourceToolStripMenuItem.Text = "CSV Source"
        '
        'dropFormTools
        '
        Me.dropFormTools.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.dropFormTools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SendToFieldOptionsToolStripMenuItem, Me.UpdateOptionsFromGsGo})
        Me.dropFormTools.Image = CType(resources.GetObject("dropFormTools.Image"), System.Drawing.Image)
        Me.dropFormTools.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.dropFormTools.Name = "dropFormTools"
        Me.dropFormTools.Size = New System.Drawing.Size(37, 28)
        Me.dropFormTools.Text = "Tools"
        '
        'SendToFieldOptionsToolStripMenuItem
        '
        Me.SendToFieldOptionsToolStripMenuItem.Name = "SendToFieldOptionsToolStripMenuItem"
        Me.SendToFieldOptionsToolStripMenuItem.Size = New System.Drawing.Size(290, 22)
        Me.SendToFieldOptionsToolStripMenuItem.Text = "Send to GsGo Field Options"
        '
        'UpdateOptionsFromGsGo
        '
        Me.UpdateOptionsFromGsGo.Name = "UpdateOptionsFromGsGo"
        Me.UpdateOptionsFromGsGo.Size = New System.Drawing.Size(290, 22)
        Me.UpdateOptionsFromGsGo.Text = "Update Options from GsGo Field Options"
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.panLayout)
        Me.TabPage5.Location = New System.Drawing.Point(4, 24)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(737, 253)
        Me.TabPage5.TabIndex = 1
        Me.TabPage5.Text = "Preview Form Layout"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'panLayout
        '
        Me.panLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panLayout.Location = New System.Drawing.Point(3, 3)
        Me.panLayout.Name = "panLayout"
        Me.panLayout.Size = New System.Drawing.Size(731, 247)
        Me.panLayout.TabIndex = 0
        '
        'DataGridView2
        '
        Me.DataGridView2.AllowUserToAddRows = False
        Me.DataGridView2.AllowUserToDeleteRows = False
        Me.DataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView2.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridView2.ReadOnly = True
        Me.DataGridView2.Size = New System.Drawing.Size(96, 100)
        Me.DataGridView2.TabIndex = 3
        '
        'ToolStrip2
        '
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel3})
        Me.ToolStrip2.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(96, 25)
        Me.ToolStrip2.TabIndex = 0
        Me.ToolStrip2.Text = "ToolStrip2"
        Me.ToolStrip2.Visible = False
        '
        'ToolStripLabel3
        '
        Me.ToolStripLabel3.Name = "ToolStripLabel3"
        Me.ToolStripLabel3.Size = New System.Drawing.Size(89, 15)
        Me.ToolStripLabel3.Text = "Fixed Definition"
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
        Me.TabControl1.Size = New System.Drawing.Size(759, 589)
        Me.TabControl1.TabIndex = 1
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.SplitContainer4)
        Me.TabPage2.Location = New System.Drawing.Point(4, 24)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(751, 561)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Assign Inspection Forms to Projects"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'SplitContainer4
        '
        Me.SplitContainer4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer4.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainer4.Name = "SplitContainer4"
        '
        'SplitContainer4.Panel1
        '
        Me.SplitContainer4.Panel1.Controls.Add(Me.ListView2)
        Me.SplitContainer4.Panel1.Controls.Add(Me.StatusStrip2)
        Me.SplitContainer4.Panel1.Controls.Add(Me.ToolStrip5)
        '
        'SplitContainer4.Panel2
        '
        Me.SplitContainer4.Panel2.Controls.Add(Me.lsvDevices)
        Me.SplitContainer4.Panel2.Controls.Add(Me.StatusStrip1)
        Me.SplitContainer4.Panel2.Controls.Add(Me.ToolStrip6)
        Me.SplitContainer4.Size = New System.Drawing.Size(745, 555)
        Me.SplitContainer4.SplitterDistance = 312
        Me.SplitContainer4.TabIndex = 1
        '
        'ListView2
        '
        Me.ListView2.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader6, Me.ColumnHeader7})
        Me.ListView2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView2.FullRowSelect = True
        Me.ListView2.Location = New System.Drawing.Point(0, 31)
        Me.ListView2.Name = "ListView2"
        Me.ListView2.Size = New System.Drawing.Size(312, 500)
        Me.ListView2.SmallImageList = Me.ImageList1
        Me.ListView2.TabIndex = 3
        Me.ListView2.UseCompatibleStateImageBehavior = False
        Me.ListView2.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Map Project"
        Me.ColumnHeader6.Width = 200
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Cnt"
        '
        'StatusStrip2
        '
        Me.StatusStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.tlAllowed, Me.ToolStripStatusLabel2, Me.tlAssigned})
        Me.StatusStrip2.Location = New System.Drawing.Point(0, 531)
        Me.StatusStrip2.Name = "StatusStrip2"
        Me.StatusStrip2.Size = New System.Drawing.Size(312, 24)
        Me.StatusStrip2.TabIndex = 2
        Me.StatusStrip2.Text = "StatusStrip2"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(53, 19)
        Me.ToolStripStatusLabel1.Text = "Allowed:"
        '
        'tlAllowed
        '
        Me.tlAllowed.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.tlAllowed.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenInner
        Me.tlAllowed.Name = "tlAllowed"
        Me.tlAllowed.Size = New System.Drawing.Size(17, 19)
        Me.tlAllowed.Text = "0"
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(58, 19)
        Me.ToolStripStatusLabel2.Text = "Assigned:"
        '
        'tlAssigned
        '
        Me.tlAssigned.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.tlAssigned.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenInner
        Me.tlAssigned.Name = "tlAssigned"
        Me.tlAssigned.Size = New System.Drawing.Size(17, 19)
        Me.tlAssigned.Text = "0"
        '
        'ToolStrip5
        '
        Me.ToolStrip5.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ToolStrip5.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tlReset, Me.ToolStripSeparator7, Me.tlUpdateFormAssignments})
        Me.ToolStrip5.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip5.Name = "ToolStrip5"
        Me.ToolStrip5.Size = New System.Drawing.Size(312, 31)
        Me.ToolStrip5.TabIndex = 1
        Me.ToolStrip5.Text = "ToolStrip5"
        '
        'tlReset
        '
        Me.tlReset.Image = CType(resources.GetObject("tlReset.Image"), System.Drawing.Image)
        Me.tlReset.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlReset.Name = "tlReset"
        Me.tlReset.Size = New System.Drawing.Size(63, 28)
        Me.tlReset.Text = "Reset"
        Me.tlReset.Visible = False
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 31)
        '
        'tlUpdateFormAssignments
        '
        Me.tlUpdateFormAssignments.Enabled = False
        Me.tlUpdateFormAssignments.Image = CType(resources.GetObject("tlUpdateFormAssignments.Image"), System.Drawing.Image)
        Me.tlUpdateFormAssignments.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlUpdateFormAssignments.Name = "tlUpdateFormAssignments"
        Me.tlUpdateFormAssignments.Size = New System.Drawing.Size(73, 28)
        Me.tlUpdateFormAssignments.Text = "Update"
        '
        'lsvDevices
        '
        Me.lsvDevices.CheckBoxes = True
        Me.lsvDevices.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader8, Me.ColumnHeader9, Me.ColumnHeader2})
        Me.lsvDevices.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lsvDevices.FullRowSelect = True
        Me.lsvDevices.Location = New System.Drawing.Point(0, 31)
        Me.lsvDevices.Name = "lsvDevices"
        Me.lsvDevices.Size = New System.Drawing.Size(429, 502)
        Me.lsvDevices.SmallImageList = Me.ImageList1
        Me.lsvDevices.TabIndex = 4
        Me.lsvDevices.UseCompatibleStateImageBehavior = False
        Me.lsvDevices.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "Name"
        Me.ColumnHeader8.Width = 100
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "Desc"
        Me.ColumnHeader9.Width = 200
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "ID"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 533)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(429, 22)
        Me.StatusStrip1.TabIndex = 1
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStrip6
        '
        Me.ToolStrip6.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ToolStrip6.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripDropDownButton3, Me.ToolStripSeparator9, Me.tlAddDevices})
        Me.ToolStrip6.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip6.Name = "ToolStrip6"
        Me.ToolStrip6.Size = New System.Drawing.Size(429, 31)
        Me.ToolStrip6.TabIndex = 0
        Me.ToolStrip6.Text = "ToolStrip6"
        '
        'ToolStripDropDownButton3
        '
        Me.ToolStripDropDownButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripDropDownButton3.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tlCheckAll, Me.tlUncheckAll, Me.ToolStripSeparator8, Me.tlDeleteChecked})
        Me.ToolStripDropDownButton3.Image = CType(resources.GetObject("ToolStripDropDownButton3.Image"), System.Drawing.Image)
        Me.ToolStripDropDownButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton3.Name = "ToolStripDropDownButton3"
        Me.ToolStripDropDownButton3.Size = New System.Drawing.Size(37, 28)
        Me.ToolStripDropDownButton3.Text = "ToolStripDropDownButton1"
        '
        'tlCheckAll
        '
        Me.tlCheckAll.Name = "tlCheckAll"
        Me.tlCheckAll.Size = New System.Drawing.Size(210, 30)
        Me.tlCheckAll.Text = "Check All"
        '
        'tlUncheckAll
        '
        Me.tlUncheckAll.Name = "tlUncheckAll"
        Me.tlUncheckAll.Size = New System.Drawing.Size(210, 30)
        Me.tlUncheckAll.Text = "Uncheck All"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(207, 6)
        '
        'tlDeleteChecked
        '
        Me.tlDeleteChecked.Image = CType(resources.GetObject("tlDeleteChecked.Image"), System.Drawing.Image)
        Me.tlDeleteChecked.Name = "tlDeleteChecked"
        Me.tlDeleteChecked.Size = New System.Drawing.Size(210, 30)
        Me.tlDeleteChecked.Text = "Remove Checked Forms"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(6, 31)
        '
        'tlAddDevices
        '
        Me.tlAddDevices.Enabled = False
        Me.tlAddDevices.Image = CType(resources.GetObject("tlAddDevices.Image"), System.Drawing.Image)
        Me.tlAddDevices.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlAddDevices.Name = "tlAddDevices"
        Me.tlAddDevices.Size = New System.Drawing.Size(101, 28)
        Me.tlAddDevices.Text = "Add Form(s)"
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Panel1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 24)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(751, 561)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Create Inspection Forms"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Panel2)
        Me.TabPage3.Location = New System.Drawing.Point(4, 24)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(751, 561)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Forms Report and Purge"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.SplitContainer5)
        Me.Panel2.Controls.Add(Me.ToolStrip7)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(751, 561)
        Me.Panel2.TabIndex = 0
        '
        'SplitContainer5
        '
        Me.SplitContainer5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer5.Location = New System.Drawing.Point(0, 31)
        Me.SplitContainer5.Name = "SplitContainer5"
        '
        'SplitContainer5.Panel1
        '
        Me.SplitContainer5.Panel1.Controls.Add(Me.trvReport)
        '
        'SplitContainer5.Panel2
        '
        Me.SplitContainer5.Panel2.Controls.Add(Me.trvPurge)
        Me.SplitContainer5.Size = New System.Drawing.Size(751, 530)
        Me.SplitContainer5.SplitterDistance = 373
        Me.SplitContainer5.TabIndex = 1
        '
        'trvReport
        '
        Me.trvReport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.trvReport.Location = New System.Drawing.Point(0, 0)
        Me.trvReport.Name = "trvReport"
        TreeNode1.Name = "root"
        TreeNode1.Text = "Form Usage Report"
        Me.trvReport.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode1})
        Me.trvReport.Size = New System.Drawing.Size(373, 530)
        Me.trvReport.TabIndex = 0
        '
        'trvPurge
        '
        Me.trvPurge.Dock = System.Windows.Forms.DockStyle.Fill
        Me.trvPurge.Location = New System.Drawing.Point(0, 0)
        Me.trvPurge.Name = "trvPurge"
        TreeNode2.Name = "root"
        TreeNode2.Text = "Purge Report List (No saved reports found)"
        Me.trvPurge.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode2})
        Me.trvPurge.Size = New System.Drawing.Size(374, 530)
        Me.trvPurge.TabIndex = 1
        '
        'ToolStrip7
        '
        Me.ToolStrip7.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ToolStrip7.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.butRefreshPurgeReport, Me.ToolStripSeparator11, Me.butDeleteCheckedReports})
        Me.ToolStrip7.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip7.Name = "ToolStrip7"
        Me.ToolStrip7.Size = New System.Drawing.Size(751, 31)
        Me.ToolStrip7.TabIndex = 0
        Me.ToolStrip7.Text = "ToolStrip7"
        '
        'butRefreshPurgeReport
        '
        Me.butRefreshPurgeReport.Image = CType(resources.GetObject("butRefreshPurgeReport.Image"), System.Drawing.Image)
        Me.butRefreshPurgeReport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butRefreshPurgeReport.Name = "butRefreshPurgeReport"
        Me.butRefreshPurgeReport.Size = New System.Drawing.Size(112, 28)
        Me.butRefreshPurgeReport.Text = "Refresh Report"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(6, 31)
        '
        'butDeleteCheckedReports
        '
        Me.butDeleteCheckedReports.Enabled = False
        Me.butDeleteCheckedReports.Image = CType(resources.GetObject("butDeleteCheckedReports.Image"), System.Drawing.Image)
        Me.butDeleteCheckedReports.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butDeleteCheckedReports.Name = "butDeleteCheckedReports"
        Me.butDeleteCheckedReports.Size = New System.Drawing.Size(215, 28)
        Me.butDeleteCheckedReports.Text = "Delete Checked Report Definitions"
        '
        'frmManageForms
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(759, 589)
        Me.Controls.Add(Me.TabControl1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmManageForms"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Manage Inspection Forms..."
        Me.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel1.PerformLayout()
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        Me.SplitContainer3.Panel2.PerformLayout()
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer3.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ToolStrip3.ResumeLayout(False)
        Me.ToolStrip3.PerformLayout()
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.Panel2.PerformLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip4.ResumeLayout(False)
        Me.ToolStrip4.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.SplitContainer4.Panel1.ResumeLayout(False)
        Me.SplitContainer4.Panel1.PerformLayout()
        Me.SplitContainer4.Panel2.ResumeLayout(False)
        Me.SplitContainer4.Panel2.PerformLayout()
        CType(Me.SplitContainer4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer4.ResumeLayout(False)
        Me.StatusStrip2.ResumeLayout(False)
        Me.StatusStrip2.PerformLayout()
        Me.ToolStrip5.ResumeLayout(False)
        Me.ToolStrip5.PerformLayout()
        Me.ToolStrip6.ResumeLayout(False)
        Me.ToolStrip6.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.SplitContainer5.Panel1.ResumeLayout(False)
        Me.SplitContainer5.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer5.ResumeLayout(False)
        Me.ToolStrip7.ResumeLayout(False)
        Me.ToolStrip7.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
