Partial Class WorkflowWizard
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(WorkflowWizard))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TabControl3 = New System.Windows.Forms.TabControl()
        Me.TabPage9 = New System.Windows.Forms.TabPage()
        Me.chkReportLocalTime = New System.Windows.Forms.CheckBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.butHelp = New System.Windows.Forms.Button()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.llExportTemplate = New System.Windows.Forms.LinkLabel()
        Me.txtMapDefaults = New System.Windows.Forms.TextBox()
        Me.llAddEditUpdateProcess = New System.Windows.Forms.LinkLabel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cboWfType = New System.Windows.Forms.ComboBox()
        Me.butUpdateWF = New System.Windows.Forms.Button()
        Me.txtWFDesc = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtWFTable = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtWFName = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.ImageListLarge = New System.Windows.Forms.ImageList(Me.components)
        Me.butAddWF = New System.Windows.Forms.Button()
        Me.butDeleteWF = New System.Windows.Forms.Button()
        Me.TabPage11 = New System.Windows.Forms.TabPage()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.lsvFeature = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.ToolStrip10 = New System.Windows.Forms.ToolStrip()
        Me.butRefreshColumns = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator26 = New System.Windows.Forms.ToolStripSeparator()
        Me.butAddColumn = New System.Windows.Forms.ToolStripButton()
        Me.butDeleteColumn = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator()
        Me.butMoveColUp = New System.Windows.Forms.ToolStripButton()
        Me.butMoveColDown = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator19 = New System.Windows.Forms.ToolStripSeparator()
        Me.butPickoptions = New System.Windows.Forms.ToolStripButton()
        Me.butImportColumns = New System.Windows.Forms.ToolStripButton()
        Me.ComboBox1 = New System.Windows.Forms.ToolStripComboBox()
        Me.lsvInsp = New System.Windows.Forms.ListView()
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.ToolStrip11 = New System.Windows.Forms.ToolStrip()
        Me.butMatchChecked = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator24 = New System.Windows.Forms.ToolStripSeparator()
        Me.butInspUp = New System.Windows.Forms.ToolStripButton()
        Me.butInspDown = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator25 = New System.Windows.Forms.ToolStripSeparator()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.SplitContainer6 = New System.Windows.Forms.SplitContainer()
        Me.ListView3 = New System.Windows.Forms.ListView()
        Me.ColumnHeader9 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader10 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader11 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.SplitContainer7 = New System.Windows.Forms.SplitContainer()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.chkAutoPublish = New System.Windows.Forms.CheckBox()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.txtRelates = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtMaxZoom = New System.Windows.Forms.TextBox()
        Me.txtMinZoom = New System.Windows.Forms.TextBox()
        Me.chkAllowAdd = New System.Windows.Forms.CheckBox()
        Me.chkAllowEdit = New System.Windows.Forms.CheckBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.ToolStrip8 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel8 = New System.Windows.Forms.ToolStripLabel()
        Me.ListView4 = New System.Windows.Forms.ListView()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolStrip7 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel9 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStrip6 = New System.Windows.Forms.ToolStrip()
        Me.butMapUp = New System.Windows.Forms.ToolStripButton()
        Me.butMapDown = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator20 = New System.Windows.Forms.ToolStripSeparator()
        Me.butBuildLayer = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator23 = New System.Windows.Forms.ToolStripSeparator()
        Me.butBuildInspLayer = New System.Windows.Forms.ToolStripButton()
        Me.cboMapLayerType = New System.Windows.Forms.ToolStripComboBox()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.lsvForms = New System.Windows.Forms.ListView()
        Me.ColumnHeader7 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader8 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.SplitContainer5 = New System.Windows.Forms.SplitContainer()
        Me.chkUpdateFeatures = New System.Windows.Forms.CheckBox()
        Me.chkUseGPS = New System.Windows.Forms.CheckBox()
        Me.cboTable = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cboWFID = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtDesc = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.ToolStrip3 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.ListView2 = New System.Windows.Forms.ListView()
        Me.ToolStrip5 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel4 = New System.Windows.Forms.ToolStripLabel()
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
        Me.ToolStripSeparator29 = New System.Windows.Forms.ToolStripSeparator()
        Me.dropSaveForms = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ExportFormsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportFormsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SplitContainer4 = New System.Windows.Forms.SplitContainer()
        Me.DataGridView2 = New System.Windows.Forms.DataGridView()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel3 = New System.Windows.Forms.ToolStripLabel()
        Me.TabPage10 = New System.Windows.Forms.TabPage()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.field = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.prompt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.fieldtype = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.fieldlist = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.fieldkey = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.fielddefault = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.fieldrequired = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ToolStrip4 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel()
        Me.butSave = New System.Windows.Forms.ToolStripButton()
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
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.panLayout = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtActiveForm = New System.Windows.Forms.TextBox()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.butSQLImport = New System.Windows.Forms.Button()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.SplitContainer8 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer9 = New System.Windows.Forms.SplitContainer()
        Me.ListView5 = New System.Windows.Forms.ListView()
        Me.ColumnHeader12 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader13 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader14 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader15 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chkCustomPublish = New System.Windows.Forms.CheckBox()
        Me.chkCustomEdit = New System.Windows.Forms.CheckBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.txtWhere = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtLayerName = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.DataGridView3 = New System.Windows.Forms.DataGridView()
        Me.ToolStrip9 = New System.Windows.Forms.ToolStrip()
        Me.butRefreshLayers = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator22 = New System.Windows.Forms.ToolStripSeparator()
        Me.butAddCustomLayer = New System.Windows.Forms.ToolStripButton()
        Me.butDeleteCustomlayer = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator21 = New System.Windows.Forms.ToolStripSeparator()
        Me.butPreviewData = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator27 = New System.Windows.Forms.ToolStripSeparator()
        Me.butBuildCustomLayer = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator28 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel7 = New System.Windows.Forms.ToolStripLabel()
        Me.cboProject = New System.Windows.Forms.ToolStripComboBox()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.RadioButton5 = New System.Windows.Forms.RadioButton()
        Me.RadioButton4 = New System.Windows.Forms.RadioButton()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.txtWF = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel6 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripLabel5 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.lblGsGoLayer = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.butBuildAllLayers = New System.Windows.Forms.ToolStripButton()
        Me.TabPage12 = New System.Windows.Forms.TabPage()
        Me.chkNotifications = New System.Windows.Forms.CheckBox()
        Me.txtNField1 = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtNField2 = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtNMap = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtNGroup = New System.Windows.Forms.TextBox()
        Me.butNSave = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.TabControl3.SuspendLayout()
        Me.TabPage9.SuspendLayout()
        Me.TabPage11.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.ToolStrip10.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.ToolStrip11.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.SplitContainer6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer6.Panel1.SuspendLayout()
        Me.SplitContainer6.Panel2.SuspendLayout()
        Me.SplitContainer6.SuspendLayout()
        CType(Me.SplitContainer7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer7.Panel1.SuspendLayout()
        Me.SplitContainer7.Panel2.SuspendLayout()
        Me.SplitContainer7.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.ToolStrip8.SuspendLayout()
        Me.ToolStrip7.SuspendLayout()
        Me.ToolStrip6.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        CType(Me.SplitContainer5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer5.Panel1.SuspendLayout()
        Me.SplitContainer5.Panel2.SuspendLayout()
        Me.SplitContainer5.SuspendLayout()
        Me.ToolStrip3.SuspendLayout()
        Me.ToolStrip5.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.SplitContainer4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer4.Panel2.SuspendLayout()
        Me.SplitContainer4.SuspendLayout()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip2.SuspendLayout()
        Me.TabPage10.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip4.SuspendLayout()
        Me.TabPage8.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.Panel8.SuspendLayout()
        CType(Me.SplitContainer8, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer8.Panel1.SuspendLayout()
        Me.SplitContainer8.Panel2.SuspendLayout()
        Me.SplitContainer8.SuspendLayout()
        CType(Me.SplitContainer9, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer9.Panel1.SuspendLayout()
        Me.SplitContainer9.Panel2.SuspendLayout()
        Me.SplitContainer9.SuspendLayout()
        CType(Me.DataGridView3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip9.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.TabPage12.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.TabControl3)
        Me.Panel1.Controls.Add(Me.StatusStrip1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(793, 569)
        Me.Panel1.TabIndex = 0
        '
        'TabControl3
        '
        Me.TabControl3.Controls.Add(Me.TabPage9)
        Me.TabControl3.Controls.Add(Me.TabPage11)
        Me.TabControl3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl3.Location = New System.Drawing.Point(0, 0)
        Me.TabControl3.Name = "TabControl3"
        Me.TabControl3.SelectedIndex = 0
        Me.TabControl3.Size = New System.Drawing.Size(793, 547)
        Me.TabControl3.TabIndex = 8
        '
        'TabPage9
        '
        Me.TabPage9.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage9.Controls.Add(Me.chkReportLocalTime)
        Me.TabPage9.Controls.Add(Me.Button2)
        Me.TabPage9.Controls.Add(Me.butHelp)
        Me.TabPage9.Controls.Add(Me.RadioButton3)
        Me.TabPage9.Controls.Add(Me.RadioButton2)
        Me.TabPage9.Controls.Add(Me.RadioButton1)
        Me.TabPage9.Controls.Add(Me.llExportTemplate)
        Me.TabPage9.Controls.Add(Me.txtMapDefaults)
        Me.TabPage9.Controls.Add(Me.llAddEditUpdateProcess)
        Me.TabPage9.Controls.Add(Me.Label4)
        Me.TabPage9.Controls.Add(Me.cboWfType)
        Me.TabPage9.Controls.Add(Me.butUpdateWF)
        Me.TabPage9.Controls.Add(Me.txtWFDesc)
        Me.TabPage9.Controls.Add(Me.Label3)
        Me.TabPage9.Controls.Add(Me.txtWFTable)
        Me.TabPage9.Controls.Add(Me.Label2)
        Me.TabPage9.Controls.Add(Me.txtWFName)
        Me.TabPage9.Controls.Add(Me.Label1)
        Me.TabPage9.Controls.Add(Me.ListView1)
        Me.TabPage9.Controls.Add(Me.butAddWF)
        Me.TabPage9.Controls.Add(Me.butDeleteWF)
        Me.TabPage9.Location = New System.Drawing.Point(4, 24)
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage9.Size = New System.Drawing.Size(785, 519)
        Me.TabPage9.TabIndex = 0
        Me.TabPage9.Text = "Workflows"
        '
        'chkReportLocalTime
        '
        Me.chkReportLocalTime.AutoSize = True
        Me.chkReportLocalTime.Location = New System.Drawing.Point(451, 286)
        Me.chkReportLocalTime.Name = "chkReportLocalTime"
        Me.chkReportLocalTime.Size = New System.Drawing.Size(122, 19)
        Me.chkReportLocalTime.TabIndex = 45
        Me.chkReportLocalTime.Text = "Report Local Time"
        Me.chkReportLocalTime.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(302, 414)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(92, 40)
        Me.Button2.TabIndex = 44
        Me.Button2.Text = "Button2"
        Me.Button2.UseVisualStyleBackColor = True
        Me.Button2.Visible = False
        '
        'butHelp
        '
        Me.butHelp.AutoSize = True
        Me.butHelp.Image = CType(resources.GetObject("butHelp.Image"), System.Drawing.Image)
        Me.butHelp.Location = New System.Drawing.Point(137, 6)
        Me.butHelp.Name = "butHelp"
        Me.butHelp.Size = New System.Drawing.Size(30, 30)
        Me.butHelp.TabIndex = 43
        Me.butHelp.UseVisualStyleBackColor = True
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Checked = True
        Me.RadioButton3.Location = New System.Drawing.Point(304, 313)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(101, 19)
        Me.RadioButton3.TabIndex = 42
        Me.RadioButton3.TabStop = True
        Me.RadioButton3.Text = "Active Normal"
        Me.RadioButton3.UseVisualStyleBackColor = True
        Me.RadioButton3.Visible = False
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(304, 363)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(90, 19)
        Me.RadioButton2.TabIndex = 41
        Me.RadioButton2.Text = "Active Event"
        Me.RadioButton2.UseVisualStyleBackColor = True
        Me.RadioButton2.Visible = False
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Location = New System.Drawing.Point(304, 338)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(83, 19)
        Me.RadioButton1.TabIndex = 40
        Me.RadioButton1.Text = "Active Year"
        Me.RadioButton1.UseVisualStyleBackColor = True
        Me.RadioButton1.Visible = False
        '
        'llExportTemplate
        '
        Me.llExportTemplate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.llExportTemplate.AutoSize = True
        Me.llExportTemplate.Location = New System.Drawing.Point(584, 287)
        Me.llExportTemplate.Name = "llExportTemplate"
        Me.llExportTemplate.Size = New System.Drawing.Size(92, 15)
        Me.llExportTemplate.TabIndex = 39
        Me.llExportTemplate.TabStop = True
        Me.llExportTemplate.Text = "Export Template"
        Me.llExportTemplate.Visible = False
        '
        'txtMapDefaults
        '
        Me.txtMapDefaults.Location = New System.Drawing.Point(473, 352)
        Me.txtMapDefaults.Name = "txtMapDefaults"
        Me.txtMapDefaults.Size = New System.Drawing.Size(100, 23)
        Me.txtMapDefaults.TabIndex = 38
        Me.txtMapDefaults.Visible = False
        '
        'llAddEditUpdateProcess
        '
        Me.llAddEditUpdateProcess.AutoSize = True
        Me.llAddEditUpdateProcess.Location = New System.Drawing.Point(470, 334)
        Me.llAddEditUpdateProcess.Name = "llAddEditUpdateProcess"
        Me.llAddEditUpdateProcess.Size = New System.Drawing.Size(138, 15)
        Me.llAddEditUpdateProcess.TabIndex = 37
        Me.llAddEditUpdateProcess.TabStop = True
        Me.llAddEditUpdateProcess.Text = "Add/Edit Update Process"
        Me.llAddEditUpdateProcess.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(301, 266)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(74, 15)
        Me.Label4.TabIndex = 36
        Me.Label4.Text = "Feature Type"
        '
        'cboWfType
        '
        Me.cboWfType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboWfType.Enabled = False
        Me.cboWfType.FormattingEnabled = True
        Me.cboWfType.Items.AddRange(New Object() {"lyrPoint", "lyrPolyline", "lyrPolygon"})
        Me.cboWfType.Location = New System.Drawing.Point(304, 284)
        Me.cboWfType.Name = "cboWfType"
        Me.cboWfType.Size = New System.Drawing.Size(140, 23)
        Me.cboWfType.TabIndex = 35
        '
        'butUpdateWF
        '
        Me.butUpdateWF.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butUpdateWF.Location = New System.Drawing.Point(683, 276)
        Me.butUpdateWF.Name = "butUpdateWF"
        Me.butUpdateWF.Size = New System.Drawing.Size(94, 37)
        Me.butUpdateWF.TabIndex = 34
        Me.butUpdateWF.Text = "Update"
        Me.butUpdateWF.UseVisualStyleBackColor = True
        '
        'txtWFDesc
        '
        Me.txtWFDesc.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtWFDesc.Location = New System.Drawing.Point(304, 165)
        Me.txtWFDesc.MaxLength = 250
        Me.txtWFDesc.Multiline = True
        Me.txtWFDesc.Name = "txtWFDesc"
        Me.txtWFDesc.Size = New System.Drawing.Size(473, 87)
        Me.txtWFDesc.TabIndex = 33
        '
        'Label3
        '
        Me.Label3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(310, 147)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(123, 15)
        Me.Label3.TabIndex = 32
        Me.Label3.Text = "WorkFlow Description"
        '
        'txtWFTable
        '
        Me.txtWFTable.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtWFTable.Location = New System.Drawing.Point(304, 113)
        Me.txtWFTable.Name = "txtWFTable"
        Me.txtWFTable.ReadOnly = True
        Me.txtWFTable.Size = New System.Drawing.Size(473, 23)
        Me.txtWFTable.TabIndex = 31
        '
        'Label2
        '
        Me.Label2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(310, 95)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(74, 15)
        Me.Label2.TabIndex = 30
        Me.Label2.Text = "WorkFlow ID"
        '
        'txtWFName
        '
        Me.txtWFName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtWFName.Location = New System.Drawing.Point(304, 66)
        Me.txtWFName.Name = "txtWFName"
        Me.txtWFName.ReadOnly = True
        Me.txtWFName.Size = New System.Drawing.Size(473, 23)
        Me.txtWFName.TabIndex = 29
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(310, 48)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(95, 15)
        Me.Label1.TabIndex = 28
        Me.Label1.Text = "WorkFlow Name"
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ListView1.LargeImageList = Me.ImageListLarge
        Me.ListView1.Location = New System.Drawing.Point(8, 42)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(281, 454)
        Me.ListView1.TabIndex = 3
        Me.ListView1.UseCompatibleStateImageBehavior = False
        '
        'ImageListLarge
        '
        Me.ImageListLarge.ImageStream = CType(resources.GetObject("ImageListLarge.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListLarge.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListLarge.Images.SetKeyName(0, "chart_donut.png")
        Me.ImageListLarge.Images.SetKeyName(1, "check2.png")
        Me.ImageListLarge.Images.SetKeyName(2, "documents_gear.png")
        '
        'butAddWF
        '
        Me.butAddWF.AutoSize = True
        Me.butAddWF.Image = CType(resources.GetObject("butAddWF.Image"), System.Drawing.Image)
        Me.butAddWF.Location = New System.Drawing.Point(6, 6)
        Me.butAddWF.Name = "butAddWF"
        Me.butAddWF.Size = New System.Drawing.Size(30, 30)
        Me.butAddWF.TabIndex = 4
        Me.butAddWF.UseVisualStyleBackColor = True
        '
        'butDeleteWF
        '
        Me.butDeleteWF.AutoSize = True
        Me.butDeleteWF.Image = CType(resources.GetObject("butDeleteWF.Image"), System.Drawing.Image)
        Me.butDeleteWF.Location = New System.Drawing.Point(42, 6)
        Me.butDeleteWF.Name = "butDeleteWF"
        Me.butDeleteWF.Size = New System.Drawing.Size(30, 30)
        Me.butDeleteWF.TabIndex = 5
        Me.butDeleteWF.UseVisualStyleBackColor = True
        '
        'TabPage11
        '
        Me.TabPage11.Controls.Add(Me.TabControl1)
        Me.TabPage11.Location = New System.Drawing.Point(4, 24)
        Me.TabPage11.Name = "TabPage11"
        Me.TabPage11.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage11.Size = New System.Drawing.Size(785, 519)
        Me.TabPage11.TabIndex = 1
        Me.TabPage11.Text = "Settings"
        Me.TabPage11.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage10)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Controls.Add(Me.TabPage7)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage12)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Enabled = False
        Me.TabControl1.Location = New System.Drawing.Point(3, 3)
        Me.TabControl1.Multiline = True
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(779, 513)
        Me.TabControl1.TabIndex = 6
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.SplitContainer1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 24)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(771, 485)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Workflow Definition"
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
        Me.SplitContainer1.Panel1.Controls.Add(Me.lsvFeature)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel6)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ToolStrip10)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.lsvInsp)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel5)
        Me.SplitContainer1.Panel2.Controls.Add(Me.ToolStrip11)
        Me.SplitContainer1.Size = New System.Drawing.Size(765, 479)
        Me.SplitContainer1.SplitterDistance = 365
        Me.SplitContainer1.TabIndex = 2
        '
        'lsvFeature
        '
        Me.lsvFeature.AllowDrop = True
        Me.lsvFeature.CheckBoxes = True
        Me.lsvFeature.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3})
        Me.lsvFeature.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lsvFeature.FullRowSelect = True
        Me.lsvFeature.GridLines = True
        Me.lsvFeature.HideSelection = False
        Me.lsvFeature.Location = New System.Drawing.Point(0, 31)
        Me.lsvFeature.Name = "lsvFeature"
        Me.lsvFeature.Size = New System.Drawing.Size(365, 411)
        Me.lsvFeature.TabIndex = 2
        Me.lsvFeature.UseCompatibleStateImageBehavior = False
        Me.lsvFeature.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Column"
        Me.ColumnHeader1.Width = 150
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Datatype"
        Me.ColumnHeader2.Width = 100
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Size"
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.DarkGray
        Me.Panel6.Controls.Add(Me.Label16)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel6.Location = New System.Drawing.Point(0, 442)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(365, 37)
        Me.Panel6.TabIndex = 7
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(15, 10)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(128, 15)
        Me.Label16.TabIndex = 1
        Me.Label16.Text = "Feature Table and View"
        '
        'ToolStrip10
        '
        Me.ToolStrip10.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStrip10.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ToolStrip10.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.butRefreshColumns, Me.ToolStripSeparator26, Me.butAddColumn, Me.butDeleteColumn, Me.ToolStripSeparator18, Me.butMoveColUp, Me.butMoveColDown, Me.ToolStripSeparator19, Me.butPickoptions, Me.butImportColumns, Me.ComboBox1})
        Me.ToolStrip10.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip10.Name = "ToolStrip10"
        Me.ToolStrip10.Size = New System.Drawing.Size(365, 31)
        Me.ToolStrip10.TabIndex = 4
        Me.ToolStrip10.Text = "ToolStrip10"
        '
        'butRefreshColumns
        '
        Me.butRefreshColumns.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butRefreshColumns.Image = CType(resources.GetObject("butRefreshColumns.Image"), System.Drawing.Image)
        Me.butRefreshColumns.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butRefreshColumns.Name = "butRefreshColumns"
        Me.butRefreshColumns.Size = New System.Drawing.Size(28, 28)
        Me.butRefreshColumns.Text = "Refresh Columns"
        '
        'ToolStripSeparator26
        '
        Me.ToolStripSeparator26.Name = "ToolStripSeparator26"
        Me.ToolStripSeparator26.Size = New System.Drawing.Size(6, 31)
        '
        'butAddColumn
        '
        Me.butAddColumn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butAddColumn.Image = CType(resources.GetObject("butAddColumn.Image"), System.Drawing.Image)
        Me.butAddColumn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butAddColumn.Name = "butAddColumn"
        Me.butAddColumn.Size = New System.Drawing.Size(28, 28)
        Me.butAddColumn.Text = "Add Column"
        '
        'butDeleteColumn
        '
        Me.butDeleteColumn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butDeleteColumn.Image = CType(resources.GetObject("butDeleteColumn.Image"), System.Drawing.Image)
        Me.butDeleteColumn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butDeleteColumn.Name = "butDeleteColumn"
        Me.butDeleteColumn.Size = New System.Drawing.Size(28, 28)
        Me.butDeleteColumn.Text = "Delete Column"
        '
        'ToolStripSeparator18
        '
        Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
        Me.ToolStripSeparator18.Size = New System.Drawing.Size(6, 31)
        '
        'butMoveColUp
        '
        Me.butMoveColUp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butMoveColUp.Image = CType(resources.GetObject("butMoveColUp.Image"), System.Drawing.Image)
        Me.butMoveColUp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butMoveColUp.Name = "butMoveColUp"
        Me.butMoveColUp.Size = New System.Drawing.Size(28, 28)
        Me.butMoveColUp.Text = "Move Up"
        '
        'butMoveColDown
        '
        Me.butMoveColDown.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butMoveColDown.Image = CType(resources.GetObject("butMoveColDown.Image"), System.Drawing.Image)
        Me.butMoveColDown.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butMoveColDown.Name = "butMoveColDown"
        Me.butMoveColDown.Size = New System.Drawing.Size(28, 28)
        Me.butMoveColDown.Text = "Move Down"
        '
        'ToolStripSeparator19
        '
        Me.ToolStripSeparator19.Name = "ToolStripSeparator19"
        Me.ToolStripSeparator19.Size = New System.Drawing.Size(6, 31)
        '
        'butPickoptions
        '
        Me.butPickoptions.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butPickoptions.Image = CType(resources.GetObject("butPickoptions.Image"), System.Drawing.Image)
        Me.butPickoptions.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butPickoptions.Name = "butPickoptions"
        Me.butPickoptions.Size = New System.Drawing.Size(28, 28)
        Me.butPickoptions.Text = "Column Pick Options"
        '
        'butImportColumns
        '
        Me.butImportColumns.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butImportColumns.Image = CType(resources.GetObject("butImportColumns.Image"), System.Drawing.Image)
        Me.butImportColumns.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butImportColumns.Name = "butImportColumns"
        Me.butImportColumns.Size = New System.Drawing.Size(28, 28)
        Me.butImportColumns.Text = "Import Columns"
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.Items.AddRange(New Object() {"DBF", "MDB", "GsGO", "GSE.XML"})
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(75, 31)
        '
        'lsvInsp
        '
        Me.lsvInsp.AllowDrop = True
        Me.lsvInsp.CheckBoxes = True
        Me.lsvInsp.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6})
        Me.lsvInsp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lsvInsp.GridLines = True
        Me.lsvInsp.HideSelection = False
        Me.lsvInsp.Location = New System.Drawing.Point(0, 31)
        Me.lsvInsp.Name = "lsvInsp"
        Me.lsvInsp.Size = New System.Drawing.Size(396, 411)
        Me.lsvInsp.TabIndex = 3
        Me.lsvInsp.UseCompatibleStateImageBehavior = False
        Me.lsvInsp.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Column"
        Me.ColumnHeader4.Width = 150
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Datatype"
        Me.ColumnHeader5.Width = 100
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Size"
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.DarkGray
        Me.Panel5.Controls.Add(Me.Label15)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel5.Location = New System.Drawing.Point(0, 442)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(396, 37)
        Me.Panel5.TabIndex = 6
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(15, 10)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(144, 15)
        Me.Label15.TabIndex = 1
        Me.Label15.Text = "Inspection Table and View"
        '
        'ToolStrip11
        '
        Me.ToolStrip11.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStrip11.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ToolStrip11.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.butMatchChecked, Me.ToolStripSeparator24, Me.butInspUp, Me.butInspDown, Me.ToolStripSeparator25})
        Me.ToolStrip11.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip11.Name = "ToolStrip11"
        Me.ToolStrip11.Size = New System.Drawing.Size(396, 31)
        Me.ToolStrip11.TabIndex = 5
        Me.ToolStrip11.Text = "ToolStrip11"
        '
        'butMatchChecked
        '
        Me.butMatchChecked.Image = CType(resources.GetObject("butMatchChecked.Image"), System.Drawing.Image)
        Me.butMatchChecked.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butMatchChecked.Name = "butMatchChecked"
        Me.butMatchChecked.Size = New System.Drawing.Size(144, 28)
        Me.butMatchChecked.Text = "Match Feature Fields"
        '
        'ToolStripSeparator24
        '
        Me.ToolStripSeparator24.Name = "ToolStripSeparator24"
        Me.ToolStripSeparator24.Size = New System.Drawing.Size(6, 31)
        '
        'butInspUp
        '
        Me.butInspUp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butInspUp.Image = CType(resources.GetObject("butInspUp.Image"), System.Drawing.Image)
        Me.butInspUp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butInspUp.Name = "butInspUp"
        Me.butInspUp.Size = New System.Drawing.Size(28, 28)
        Me.butInspUp.Text = "Move Up"
        '
        'butInspDown
        '
        Me.butInspDown.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butInspDown.Image = CType(resources.GetObject("butInspDown.Image"), System.Drawing.Image)
        Me.butInspDown.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butInspDown.Name = "butInspDown"
        Me.butInspDown.Size = New System.Drawing.Size(28, 28)
        Me.butInspDown.Text = "Move Down"
        '
        'ToolStripSeparator25
        '
        Me.ToolStripSeparator25.Name = "ToolStripSeparator25"
        Me.ToolStripSeparator25.Size = New System.Drawing.Size(6, 31)
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.Panel4)
        Me.TabPage5.Location = New System.Drawing.Point(4, 24)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(771, 485)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Workflow Layer"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.SplitContainer6)
        Me.Panel4.Controls.Add(Me.ToolStrip6)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(771, 485)
        Me.Panel4.TabIndex = 0
        '
        'SplitContainer6
        '
        Me.SplitContainer6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer6.Location = New System.Drawing.Point(0, 31)
        Me.SplitContainer6.Name = "SplitContainer6"
        '
        'SplitContainer6.Panel1
        '
        Me.SplitContainer6.Panel1.Controls.Add(Me.ListView3)
        '
        'SplitContainer6.Panel2
        '
        Me.SplitContainer6.Panel2.Controls.Add(Me.SplitContainer7)
        Me.SplitContainer6.Size = New System.Drawing.Size(771, 454)
        Me.SplitContainer6.SplitterDistance = 378
        Me.SplitContainer6.TabIndex = 1
        '
        'ListView3
        '
        Me.ListView3.AllowDrop = True
        Me.ListView3.CheckBoxes = True
        Me.ListView3.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader9, Me.ColumnHeader10, Me.ColumnHeader11})
        Me.ListView3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView3.FullRowSelect = True
        Me.ListView3.GridLines = True
        Me.ListView3.HideSelection = False
        Me.ListView3.Location = New System.Drawing.Point(0, 0)
        Me.ListView3.Name = "ListView3"
        Me.ListView3.Size = New System.Drawing.Size(378, 454)
        Me.ListView3.TabIndex = 3
        Me.ListView3.UseCompatibleStateImageBehavior = False
        Me.ListView3.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "Column"
        Me.ColumnHeader9.Width = 150
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Text = "Datatype"
        Me.ColumnHeader10.Width = 100
        '
        'ColumnHeader11
        '
        Me.ColumnHeader11.Text = "Size"
        '
        'SplitContainer7
        '
        Me.SplitContainer7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer7.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer7.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer7.Name = "SplitContainer7"
        Me.SplitContainer7.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer7.Panel1
        '
        Me.SplitContainer7.Panel1.Controls.Add(Me.Panel7)
        Me.SplitContainer7.Panel1.Controls.Add(Me.ToolStrip8)
        '
        'SplitContainer7.Panel2
        '
        Me.SplitContainer7.Panel2.Controls.Add(Me.ListView4)
        Me.SplitContainer7.Panel2.Controls.Add(Me.ToolStrip7)
        Me.SplitContainer7.Size = New System.Drawing.Size(389, 454)
        Me.SplitContainer7.SplitterDistance = 243
        Me.SplitContainer7.TabIndex = 0
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.SystemColors.Control
        Me.Panel7.Controls.Add(Me.chkAutoPublish)
        Me.Panel7.Controls.Add(Me.Button4)
        Me.Panel7.Controls.Add(Me.txtRelates)
        Me.Panel7.Controls.Add(Me.Label14)
        Me.Panel7.Controls.Add(Me.txtMaxZoom)
        Me.Panel7.Controls.Add(Me.txtMinZoom)
        Me.Panel7.Controls.Add(Me.chkAllowAdd)
        Me.Panel7.Controls.Add(Me.chkAllowEdit)
        Me.Panel7.Controls.Add(Me.Label11)
        Me.Panel7.Controls.Add(Me.Label10)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel7.Location = New System.Drawing.Point(0, 25)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(389, 218)
        Me.Panel7.TabIndex = 2
        '
        'chkAutoPublish
        '
        Me.chkAutoPublish.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkAutoPublish.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.chkAutoPublish.Location = New System.Drawing.Point(6, 122)
        Me.chkAutoPublish.Name = "chkAutoPublish"
        Me.chkAutoPublish.Size = New System.Drawing.Size(192, 24)
        Me.chkAutoPublish.TabIndex = 25
        Me.chkAutoPublish.Text = "Auto Publish:"
        Me.chkAutoPublish.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button4.Location = New System.Drawing.Point(347, 162)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(28, 23)
        Me.Button4.TabIndex = 24
        Me.Button4.Text = "..."
        Me.Button4.UseVisualStyleBackColor = True
        '
        'txtRelates
        '
        Me.txtRelates.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRelates.Location = New System.Drawing.Point(91, 162)
        Me.txtRelates.Name = "txtRelates"
        Me.txtRelates.ReadOnly = True
        Me.txtRelates.Size = New System.Drawing.Size(250, 23)
        Me.txtRelates.TabIndex = 23
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(3, 166)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(44, 15)
        Me.Label14.TabIndex = 22
        Me.Label14.Text = "Relates"
        '
        'txtMaxZoom
        '
        Me.txtMaxZoom.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMaxZoom.Location = New System.Drawing.Point(91, 44)
        Me.txtMaxZoom.Name = "txtMaxZoom"
        Me.txtMaxZoom.Size = New System.Drawing.Size(284, 23)
        Me.txtMaxZoom.TabIndex = 5
        '
        'txtMinZoom
        '
        Me.txtMinZoom.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMinZoom.Location = New System.Drawing.Point(91, 15)
        Me.txtMinZoom.Name = "txtMinZoom"
        Me.txtMinZoom.Size = New System.Drawing.Size(284, 23)
        Me.txtMinZoom.TabIndex = 4
        '
        'chkAllowAdd
        '
        Me.chkAllowAdd.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkAllowAdd.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.chkAllowAdd.Location = New System.Drawing.Point(3, 92)
        Me.chkAllowAdd.Name = "chkAllowAdd"
        Me.chkAllowAdd.Size = New System.Drawing.Size(195, 24)
        Me.chkAllowAdd.TabIndex = 3
        Me.chkAllowAdd.Text = "Allow Add:"
        Me.chkAllowAdd.UseVisualStyleBackColor = True
        '
        'chkAllowEdit
        '
        Me.chkAllowEdit.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkAllowEdit.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.chkAllowEdit.Location = New System.Drawing.Point(3, 73)
        Me.chkAllowEdit.Name = "chkAllowEdit"
        Me.chkAllowEdit.Size = New System.Drawing.Size(195, 24)
        Me.chkAllowEdit.TabIndex = 2
        Me.chkAllowEdit.Text = "Allow Edit:"
        Me.chkAllowEdit.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(4, 47)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(67, 15)
        Me.Label11.TabIndex = 1
        Me.Label11.Text = "Max Zoom:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(4, 18)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(66, 15)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "Min Zoom:"
        '
        'ToolStrip8
        '
        Me.ToolStrip8.BackColor = System.Drawing.Color.DarkGray
        Me.ToolStrip8.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ToolStrip8.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel8})
        Me.ToolStrip8.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip8.Name = "ToolStrip8"
        Me.ToolStrip8.Size = New System.Drawing.Size(389, 25)
        Me.ToolStrip8.TabIndex = 1
        Me.ToolStrip8.Text = "ToolStrip8"
        '
        'ToolStripLabel8
        '
        Me.ToolStripLabel8.Name = "ToolStripLabel8"
        Me.ToolStripLabel8.Size = New System.Drawing.Size(60, 22)
        Me.ToolStripLabel8.Text = "Properties"
        '
        'ListView4
        '
        Me.ListView4.BackColor = System.Drawing.SystemColors.Control
        Me.ListView4.CheckBoxes = True
        Me.ListView4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView4.Location = New System.Drawing.Point(0, 25)
        Me.ListView4.Name = "ListView4"
        Me.ListView4.Size = New System.Drawing.Size(389, 182)
        Me.ListView4.SmallImageList = Me.ImageList1
        Me.ListView4.TabIndex = 4
        Me.ListView4.UseCompatibleStateImageBehavior = False
        Me.ListView4.View = System.Windows.Forms.View.List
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
        Me.ImageList1.Images.SetKeyName(8, "key3.png")
        Me.ImageList1.Images.SetKeyName(9, "users_relation2.png")
        '
        'ToolStrip7
        '
        Me.ToolStrip7.BackColor = System.Drawing.Color.DarkGray
        Me.ToolStrip7.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ToolStrip7.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel9})
        Me.ToolStrip7.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip7.Name = "ToolStrip7"
        Me.ToolStrip7.Size = New System.Drawing.Size(389, 25)
        Me.ToolStrip7.TabIndex = 3
        Me.ToolStrip7.Text = "ToolStrip7"
        '
        'ToolStripLabel9
        '
        Me.ToolStripLabel9.Name = "ToolStripLabel9"
        Me.ToolStripLabel9.Size = New System.Drawing.Size(49, 22)
        Me.ToolStripLabel9.Text = "Projects"
        '
        'ToolStrip6
        '
        Me.ToolStrip6.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStrip6.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ToolStrip6.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.butMapUp, Me.butMapDown, Me.ToolStripSeparator20, Me.butBuildLayer, Me.ToolStripSeparator23, Me.butBuildInspLayer, Me.cboMapLayerType})
        Me.ToolStrip6.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip6.Name = "ToolStrip6"
        Me.ToolStrip6.Size = New System.Drawing.Size(771, 31)
        Me.ToolStrip6.TabIndex = 0
        Me.ToolStrip6.Text = "ToolStrip6"
        '
        'butMapUp
        '
        Me.butMapUp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butMapUp.Image = CType(resources.GetObject("butMapUp.Image"), System.Drawing.Image)
        Me.butMapUp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butMapUp.Name = "butMapUp"
        Me.butMapUp.Size = New System.Drawing.Size(28, 28)
        Me.butMapUp.Text = "Move Up"
        '
        'butMapDown
        '
        Me.butMapDown.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butMapDown.Image = CType(resources.GetObject("butMapDown.Image"), System.Drawing.Image)
        Me.butMapDown.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butMapDown.Name = "butMapDown"
        Me.butMapDown.Size = New System.Drawing.Size(28, 28)
        Me.butMapDown.Text = "Move Down"
        '
        'ToolStripSeparator20
        '
        Me.ToolStripSeparator20.Name = "ToolStripSeparator20"
        Me.ToolStripSeparator20.Size = New System.Drawing.Size(6, 31)
        '
        'butBuildLayer
        '
        Me.butBuildLayer.Image = CType(resources.GetObject("butBuildLayer.Image"), System.Drawing.Image)
        Me.butBuildLayer.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butBuildLayer.Name = "butBuildLayer"
        Me.butBuildLayer.Size = New System.Drawing.Size(143, 28)
        Me.butBuildLayer.Text = "Build and Save Layer"
        '
        'ToolStripSeparator23
        '
        Me.ToolStripSeparator23.Name = "ToolStripSeparator23"
        Me.ToolStripSeparator23.Size = New System.Drawing.Size(6, 31)
        '
        'butBuildInspLayer
        '
        Me.butBuildInspLayer.Image = CType(resources.GetObject("butBuildInspLayer.Image"), System.Drawing.Image)
        Me.butBuildInspLayer.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butBuildInspLayer.Name = "butBuildInspLayer"
        Me.butBuildInspLayer.Size = New System.Drawing.Size(178, 28)
        Me.butBuildInspLayer.Text = "Build Map Inspection Layer"
        Me.butBuildInspLayer.Visible = False
        '
        'cboMapLayerType
        '
        Me.cboMapLayerType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMapLayerType.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.cboMapLayerType.Items.AddRange(New Object() {"Feature", "Inspection"})
        Me.cboMapLayerType.Name = "cboMapLayerType"
        Me.cboMapLayerType.Size = New System.Drawing.Size(121, 31)
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.Panel2)
        Me.TabPage4.Location = New System.Drawing.Point(4, 24)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(771, 485)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Workflow Form"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.SplitContainer2)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(771, 485)
        Me.Panel2.TabIndex = 1
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.SplitContainer3)
        Me.SplitContainer2.Panel1.Controls.Add(Me.ToolStrip1)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.SplitContainer4)
        Me.SplitContainer2.Panel2Collapsed = True
        Me.SplitContainer2.Size = New System.Drawing.Size(771, 485)
        Me.SplitContainer2.SplitterDistance = 193
        Me.SplitContainer2.SplitterWidth = 5
        Me.SplitContainer2.TabIndex = 0
        '
        'SplitContainer3
        '
        Me.SplitContainer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer3.Location = New System.Drawing.Point(0, 31)
        Me.SplitContainer3.Name = "SplitContainer3"
        '
        'SplitContainer3.Panel1
        '
        Me.SplitContainer3.Panel1.Controls.Add(Me.lsvForms)
        '
        'SplitContainer3.Panel2
        '
        Me.SplitContainer3.Panel2.Controls.Add(Me.SplitContainer5)
        Me.SplitContainer3.Size = New System.Drawing.Size(771, 454)
        Me.SplitContainer3.SplitterDistance = 369
        Me.SplitContainer3.SplitterWidth = 5
        Me.SplitContainer3.TabIndex = 0
        '
        'lsvForms
        '
        Me.lsvForms.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader7, Me.ColumnHeader8})
        Me.lsvForms.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lsvForms.LargeImageList = Me.ImageList1
        Me.lsvForms.Location = New System.Drawing.Point(0, 0)
        Me.lsvForms.Name = "lsvForms"
        Me.lsvForms.Size = New System.Drawing.Size(369, 454)
        Me.lsvForms.SmallImageList = Me.ImageList1
        Me.lsvForms.TabIndex = 1
        Me.lsvForms.UseCompatibleStateImageBehavior = False
        Me.lsvForms.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Form Name"
        Me.ColumnHeader7.Width = 200
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "In Use"
        '
        'SplitContainer5
        '
        Me.SplitContainer5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer5.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer5.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer5.Name = "SplitContainer5"
        Me.SplitContainer5.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer5.Panel1
        '
        Me.SplitContainer5.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.SplitContainer5.Panel1.Controls.Add(Me.chkUpdateFeatures)
        Me.SplitContainer5.Panel1.Controls.Add(Me.chkUseGPS)
        Me.SplitContainer5.Panel1.Controls.Add(Me.cboTable)
        Me.SplitContainer5.Panel1.Controls.Add(Me.Label5)
        Me.SplitContainer5.Panel1.Controls.Add(Me.cboWFID)
        Me.SplitContainer5.Panel1.Controls.Add(Me.Label6)
        Me.SplitContainer5.Panel1.Controls.Add(Me.txtDesc)
        Me.SplitContainer5.Panel1.Controls.Add(Me.Label7)
        Me.SplitContainer5.Panel1.Controls.Add(Me.txtName)
        Me.SplitContainer5.Panel1.Controls.Add(Me.Label8)
        Me.SplitContainer5.Panel1.Controls.Add(Me.ToolStrip3)
        '
        'SplitContainer5.Panel2
        '
        Me.SplitContainer5.Panel2.Controls.Add(Me.ListView2)
        Me.SplitContainer5.Panel2.Controls.Add(Me.ToolStrip5)
        Me.SplitContainer5.Size = New System.Drawing.Size(397, 454)
        Me.SplitContainer5.SplitterDistance = 254
        Me.SplitContainer5.TabIndex = 0
        '
        'chkUpdateFeatures
        '
        Me.chkUpdateFeatures.AutoSize = True
        Me.chkUpdateFeatures.Location = New System.Drawing.Point(86, 226)
        Me.chkUpdateFeatures.Name = "chkUpdateFeatures"
        Me.chkUpdateFeatures.Size = New System.Drawing.Size(111, 19)
        Me.chkUpdateFeatures.TabIndex = 28
        Me.chkUpdateFeatures.Text = "Update Features"
        Me.chkUpdateFeatures.UseVisualStyleBackColor = True
        '
        'chkUseGPS
        '
        Me.chkUseGPS.AutoSize = True
        Me.chkUseGPS.Location = New System.Drawing.Point(86, 201)
        Me.chkUseGPS.Name = "chkUseGPS"
        Me.chkUseGPS.Size = New System.Drawing.Size(86, 19)
        Me.chkUseGPS.TabIndex = 27
        Me.chkUseGPS.Text = "Use GPS XY"
        Me.chkUseGPS.UseVisualStyleBackColor = True
        '
        'cboTable
        '
        Me.cboTable.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboTable.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTable.FormattingEnabled = True
        Me.cboTable.Location = New System.Drawing.Point(86, 162)
        Me.cboTable.Name = "cboTable"
        Me.cboTable.Size = New System.Drawing.Size(295, 23)
        Me.cboTable.TabIndex = 26
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(16, 165)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(47, 15)
        Me.Label5.TabIndex = 25
        Me.Label5.Text = "Process"
        '
        'cboWFID
        '
        Me.cboWFID.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboWFID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboWFID.FormattingEnabled = True
        Me.cboWFID.Location = New System.Drawing.Point(86, 133)
        Me.cboWFID.Name = "cboWFID"
        Me.cboWFID.Size = New System.Drawing.Size(295, 23)
        Me.cboWFID.TabIndex = 24
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(16, 136)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(58, 15)
        Me.Label6.TabIndex = 23
        Me.Label6.Text = "Workflow"
        '
        'txtDesc
        '
        Me.txtDesc.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDesc.Location = New System.Drawing.Point(86, 79)
        Me.txtDesc.Multiline = True
        Me.txtDesc.Name = "txtDesc"
        Me.txtDesc.Size = New System.Drawing.Size(295, 48)
        Me.txtDesc.TabIndex = 22
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(16, 76)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(67, 15)
        Me.Label7.TabIndex = 21
        Me.Label7.Text = "Description"
        '
        'txtName
        '
        Me.txtName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtName.Location = New System.Drawing.Point(86, 50)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(295, 23)
        Me.txtName.TabIndex = 20
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(16, 53)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(39, 15)
        Me.Label8.TabIndex = 19
        Me.Label8.Text = "Name"
        '
        'ToolStrip3
        '
        Me.ToolStrip3.BackColor = System.Drawing.Color.DarkGray
        Me.ToolStrip3.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ToolStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel1})
        Me.ToolStrip3.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip3.Name = "ToolStrip3"
        Me.ToolStrip3.Size = New System.Drawing.Size(397, 25)
        Me.ToolStrip3.TabIndex = 0
        Me.ToolStrip3.Text = "ToolStrip3"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(60, 22)
        Me.ToolStripLabel1.Text = "Properties"
        '
        'ListView2
        '
        Me.ListView2.BackColor = System.Drawing.SystemColors.Control
        Me.ListView2.CheckBoxes = True
        Me.ListView2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView2.Location = New System.Drawing.Point(0, 25)
        Me.ListView2.Name = "ListView2"
        Me.ListView2.Size = New System.Drawing.Size(397, 171)
        Me.ListView2.SmallImageList = Me.ImageList1
        Me.ListView2.TabIndex = 2
        Me.ListView2.UseCompatibleStateImageBehavior = False
        Me.ListView2.View = System.Windows.Forms.View.List
        '
        'ToolStrip5
        '
        Me.ToolStrip5.BackColor = System.Drawing.Color.DarkGray
        Me.ToolStrip5.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ToolStrip5.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel4})
        Me.ToolStrip5.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip5.Name = "ToolStrip5"
        Me.ToolStrip5.Size = New System.Drawing.Size(397, 25)
        Me.ToolStrip5.TabIndex = 1
        Me.ToolStrip5.Text = "ToolStrip5"
        '
        'ToolStripLabel4
        '
        Me.ToolStripLabel4.Name = "ToolStripLabel4"
        Me.ToolStripLabel4.Size = New System.Drawing.Size(49, 22)
        Me.ToolStripLabel4.Text = "Projects"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.butCancel, Me.butUpdate, Me.ToolStripSeparator1, Me.butAdd, Me.butCopy, Me.ToolStripSeparator2, Me.butDelete, Me.ToolStripSeparator3, Me.butRefresh, Me.ToolStripSeparator29, Me.dropSaveForms})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(771, 31)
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
        Me.butUpdate.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butUpdate.Image = CType(resources.GetObject("butUpdate.Image"), System.Drawing.Image)
        Me.butUpdate.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butUpdate.Name = "butUpdate"
        Me.butUpdate.Size = New System.Drawing.Size(28, 28)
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
        'ToolStripSeparator29
        '
        Me.ToolStripSeparator29.Name = "ToolStripSeparator29"
        Me.ToolStripSeparator29.Size = New System.Drawing.Size(6, 31)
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
        'SplitContainer4
        '
        Me.SplitContainer4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer4.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer4.Name = "SplitContainer4"
        '
        'SplitContainer4.Panel2
        '
        Me.SplitContainer4.Panel2.Controls.Add(Me.DataGridView2)
        Me.SplitContainer4.Panel2.Controls.Add(Me.ToolStrip2)
        Me.SplitContainer4.Panel2Collapsed = True
        Me.SplitContainer4.Size = New System.Drawing.Size(150, 46)
        Me.SplitContainer4.SplitterDistance = 125
        Me.SplitContainer4.SplitterWidth = 5
        Me.SplitContainer4.TabIndex = 0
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
        'TabPage10
        '
        Me.TabPage10.Controls.Add(Me.TabControl2)
        Me.TabPage10.Controls.Add(Me.Panel3)
        Me.TabPage10.Location = New System.Drawing.Point(4, 24)
        Me.TabPage10.Name = "TabPage10"
        Me.TabPage10.Size = New System.Drawing.Size(771, 485)
        Me.TabPage10.TabIndex = 8
        Me.TabPage10.Text = "Form Designer"
        Me.TabPage10.UseVisualStyleBackColor = True
        '
        'TabControl2
        '
        Me.TabControl2.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.TabControl2.Controls.Add(Me.TabPage3)
        Me.TabControl2.Controls.Add(Me.TabPage8)
        Me.TabControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl2.Location = New System.Drawing.Point(0, 0)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(771, 435)
        Me.TabControl2.TabIndex = 4
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.DataGridView1)
        Me.TabPage3.Controls.Add(Me.ToolStrip4)
        Me.TabPage3.Location = New System.Drawing.Point(4, 4)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(763, 407)
        Me.TabPage3.TabIndex = 0
        Me.TabPage3.Text = "Form Definition"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.field, Me.prompt, Me.fieldtype, Me.fieldlist, Me.fieldkey, Me.fielddefault, Me.fieldrequired})
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.Location = New System.Drawing.Point(3, 34)
        Me.DataGridView1.MultiSelect = False
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.Size = New System.Drawing.Size(757, 370)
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
        '
        'fieldkey
        '
        Me.fieldkey.HeaderText = "Key"
        Me.fieldkey.Name = "fieldkey"
        Me.fieldkey.ReadOnly = True
        '
        'fielddefault
        '
        Me.fielddefault.HeaderText = "Default"
        Me.fielddefault.Name = "fielddefault"
        Me.fielddefault.ReadOnly = True
        '
        'fieldrequired
        '
        Me.fieldrequired.HeaderText = "Required"
        Me.fieldrequired.Name = "fieldrequired"
        Me.fieldrequired.ReadOnly = True
        Me.fieldrequired.Width = 60
        '
        'ToolStrip4
        '
        Me.ToolStrip4.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStrip4.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ToolStrip4.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel2, Me.butSave, Me.ToolStripSeparator6, Me.butAddField, Me.ToolStripSeparator4, Me.butDeleteField, Me.ToolStripSeparator5, Me.butMoveUp, Me.butMoveDown, Me.ToolStripSeparator10, Me.butAddGroup, Me.ToolStripDropDownButton1, Me.dropFormTools})
        Me.ToolStrip4.Location = New System.Drawing.Point(3, 3)
        Me.ToolStrip4.Name = "ToolStrip4"
        Me.ToolStrip4.Size = New System.Drawing.Size(757, 31)
        Me.ToolStrip4.TabIndex = 1
        Me.ToolStrip4.Text = "ToolStrip4"
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Size = New System.Drawing.Size(116, 28)
        Me.ToolStripLabel2.Text = "Def (dblClick to edit)"
        '
        'butSave
        '
        Me.butSave.Image = CType(resources.GetObject("butSave.Image"), System.Drawing.Image)
        Me.butSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butSave.Name = "butSave"
        Me.butSave.Size = New System.Drawing.Size(59, 28)
        Me.butSave.Text = "Save"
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
        Me.WorkflowTableToolStripMenuItem.Size = New System.Drawing.Size(156, 22)
        Me.WorkflowTableToolStripMenuItem.Text = "Workflow Table"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(153, 6)
        '
        'ODBCSourceToolStripMenuItem
        '
        Me.ODBCSourceToolStripMenuItem.Name = "ODBCSourceToolStripMenuItem"
        Me.ODBCSourceToolStripMenuItem.Size = New System.Drawing.Size(156, 22)
        Me.ODBCSourceToolStripMenuItem.Text = "ODBC Source"
        '
        'MDBSourceToolStripMenuItem
        '
        Me.MDBSourceToolStripMenuItem.Name = "MDBSourceToolStripMenuItem"
        Me.MDBSourceToolStripMenuItem.Size = New System.Drawing.Size(156, 22)
        Me.MDBSourceToolStripMenuItem.Text = "MDB Source"
        '
        'CSVSourceToolStripMenuItem
        '
        Me.CSVSourceToolStripMenuItem.Name = "CSVSourceToolStripMenuItem"
        Me.CSVSourceToolStripMenuItem.Size = New System.Drawing.Size(156, 22)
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
        'TabPage8
        '
        Me.TabPage8.Controls.Add(Me.panLayout)
        Me.TabPage8.Location = New System.Drawing.Point(4, 4)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage8.Size = New System.Drawing.Size(763, 409)
        Me.TabPage8.TabIndex = 1
        Me.TabPage8.Text = "Preview Form Layout"
        Me.TabPage8.UseVisualStyleBackColor = True
        '
        'panLayout
        '
        Me.panLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panLayout.Location = New System.Drawing.Point(3, 3)
        Me.panLayout.Name = "panLayout"
        Me.panLayout.Size = New System.Drawing.Size(757, 403)
        Me.panLayout.TabIndex = 0
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.SystemColors.Control
        Me.Panel3.Controls.Add(Me.Label9)
        Me.Panel3.Controls.Add(Me.txtActiveForm)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Location = New System.Drawing.Point(0, 435)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(771, 50)
        Me.Panel3.TabIndex = 5
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(15, 15)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(71, 15)
        Me.Label9.TabIndex = 1
        Me.Label9.Text = "Active Form"
        '
        'txtActiveForm
        '
        Me.txtActiveForm.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtActiveForm.Location = New System.Drawing.Point(93, 12)
        Me.txtActiveForm.Name = "txtActiveForm"
        Me.txtActiveForm.ReadOnly = True
        Me.txtActiveForm.Size = New System.Drawing.Size(650, 23)
        Me.txtActiveForm.TabIndex = 0
        '
        'TabPage6
        '
        Me.TabPage6.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage6.Controls.Add(Me.butSQLImport)
        Me.TabPage6.Location = New System.Drawing.Point(4, 24)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(771, 485)
        Me.TabPage6.TabIndex = 9
        Me.TabPage6.Text = "Data Import"
        '
        'butSQLImport
        '
        Me.butSQLImport.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.butSQLImport.Location = New System.Drawing.Point(313, 167)
        Me.butSQLImport.Name = "butSQLImport"
        Me.butSQLImport.Size = New System.Drawing.Size(148, 73)
        Me.butSQLImport.TabIndex = 0
        Me.butSQLImport.Text = "Workflow Import"
        Me.butSQLImport.UseVisualStyleBackColor = True
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.Panel8)
        Me.TabPage7.Location = New System.Drawing.Point(4, 24)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Size = New System.Drawing.Size(771, 485)
        Me.TabPage7.TabIndex = 10
        Me.TabPage7.Text = "Customized Layers"
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'Panel8
        '
        Me.Panel8.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Panel8.Controls.Add(Me.SplitContainer8)
        Me.Panel8.Controls.Add(Me.ToolStrip9)
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel8.Location = New System.Drawing.Point(0, 0)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(771, 485)
        Me.Panel8.TabIndex = 0
        '
        'SplitContainer8
        '
        Me.SplitContainer8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer8.Location = New System.Drawing.Point(0, 31)
        Me.SplitContainer8.Name = "SplitContainer8"
        Me.SplitContainer8.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer8.Panel1
        '
        Me.SplitContainer8.Panel1.Controls.Add(Me.SplitContainer9)
        '
        'SplitContainer8.Panel2
        '
        Me.SplitContainer8.Panel2.Controls.Add(Me.DataGridView3)
        Me.SplitContainer8.Size = New System.Drawing.Size(771, 454)
        Me.SplitContainer8.SplitterDistance = 215
        Me.SplitContainer8.TabIndex = 1
        '
        'SplitContainer9
        '
        Me.SplitContainer9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer9.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer9.Name = "SplitContainer9"
        '
        'SplitContainer9.Panel1
        '
        Me.SplitContainer9.Panel1.Controls.Add(Me.ListView5)
        '
        'SplitContainer9.Panel2
        '
        Me.SplitContainer9.Panel2.Controls.Add(Me.chkCustomPublish)
        Me.SplitContainer9.Panel2.Controls.Add(Me.chkCustomEdit)
        Me.SplitContainer9.Panel2.Controls.Add(Me.Button1)
        Me.SplitContainer9.Panel2.Controls.Add(Me.txtWhere)
        Me.SplitContainer9.Panel2.Controls.Add(Me.Label13)
        Me.SplitContainer9.Panel2.Controls.Add(Me.txtLayerName)
        Me.SplitContainer9.Panel2.Controls.Add(Me.Label12)
        Me.SplitContainer9.Size = New System.Drawing.Size(771, 215)
        Me.SplitContainer9.SplitterDistance = 337
        Me.SplitContainer9.TabIndex = 0
        '
        'ListView5
        '
        Me.ListView5.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader12, Me.ColumnHeader13, Me.ColumnHeader14, Me.ColumnHeader15})
        Me.ListView5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView5.LargeImageList = Me.ImageList1
        Me.ListView5.Location = New System.Drawing.Point(0, 0)
        Me.ListView5.Name = "ListView5"
        Me.ListView5.Size = New System.Drawing.Size(337, 215)
        Me.ListView5.SmallImageList = Me.ImageList1
        Me.ListView5.TabIndex = 2
        Me.ListView5.UseCompatibleStateImageBehavior = False
        Me.ListView5.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader12
        '
        Me.ColumnHeader12.Text = "Layer Name"
        Me.ColumnHeader12.Width = 267
        '
        'ColumnHeader13
        '
        Me.ColumnHeader13.Text = "Where"
        Me.ColumnHeader13.Width = 200
        '
        'ColumnHeader14
        '
        Me.ColumnHeader14.Text = "Edit"
        '
        'ColumnHeader15
        '
        Me.ColumnHeader15.Text = "Publish"
        '
        'chkCustomPublish
        '
        Me.chkCustomPublish.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkCustomPublish.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.chkCustomPublish.Location = New System.Drawing.Point(131, 52)
        Me.chkCustomPublish.Name = "chkCustomPublish"
        Me.chkCustomPublish.Size = New System.Drawing.Size(102, 24)
        Me.chkCustomPublish.TabIndex = 27
        Me.chkCustomPublish.Text = "Auto Publish:"
        Me.chkCustomPublish.UseVisualStyleBackColor = True
        '
        'chkCustomEdit
        '
        Me.chkCustomEdit.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkCustomEdit.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.chkCustomEdit.Location = New System.Drawing.Point(17, 52)
        Me.chkCustomEdit.Name = "chkCustomEdit"
        Me.chkCustomEdit.Size = New System.Drawing.Size(98, 24)
        Me.chkCustomEdit.TabIndex = 26
        Me.chkCustomEdit.Text = "Allow Edit:"
        Me.chkCustomEdit.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.AutoSize = True
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.Location = New System.Drawing.Point(17, 18)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(30, 30)
        Me.Button1.TabIndex = 25
        Me.Button1.UseVisualStyleBackColor = True
        '
        'txtWhere
        '
        Me.txtWhere.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtWhere.Location = New System.Drawing.Point(17, 97)
        Me.txtWhere.Multiline = True
        Me.txtWhere.Name = "txtWhere"
        Me.txtWhere.Size = New System.Drawing.Size(385, 105)
        Me.txtWhere.TabIndex = 24
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(14, 79)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(101, 15)
        Me.Label13.TabIndex = 23
        Me.Label13.Text = "Where Statement:"
        '
        'txtLayerName
        '
        Me.txtLayerName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLayerName.Location = New System.Drawing.Point(91, 23)
        Me.txtLayerName.Name = "txtLayerName"
        Me.txtLayerName.Size = New System.Drawing.Size(311, 23)
        Me.txtLayerName.TabIndex = 22
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(53, 26)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(39, 15)
        Me.Label12.TabIndex = 21
        Me.Label12.Text = "Name"
        '
        'DataGridView3
        '
        Me.DataGridView3.AllowUserToAddRows = False
        Me.DataGridView3.AllowUserToDeleteRows = False
        Me.DataGridView3.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView3.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView3.Name = "DataGridView3"
        Me.DataGridView3.ReadOnly = True
        Me.DataGridView3.Size = New System.Drawing.Size(771, 235)
        Me.DataGridView3.TabIndex = 0
        '
        'ToolStrip9
        '
        Me.ToolStrip9.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStrip9.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ToolStrip9.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.butRefreshLayers, Me.ToolStripSeparator22, Me.butAddCustomLayer, Me.butDeleteCustomlayer, Me.ToolStripSeparator21, Me.butPreviewData, Me.ToolStripSeparator27, Me.butBuildCustomLayer, Me.ToolStripSeparator28, Me.ToolStripLabel7, Me.cboProject})
        Me.ToolStrip9.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip9.Name = "ToolStrip9"
        Me.ToolStrip9.Size = New System.Drawing.Size(771, 31)
        Me.ToolStrip9.TabIndex = 0
        Me.ToolStrip9.Text = "ToolStrip9"
        '
        'butRefreshLayers
        '
        Me.butRefreshLayers.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butRefreshLayers.Image = CType(resources.GetObject("butRefreshLayers.Image"), System.Drawing.Image)
        Me.butRefreshLayers.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butRefreshLayers.Name = "butRefreshLayers"
        Me.butRefreshLayers.Size = New System.Drawing.Size(28, 28)
        Me.butRefreshLayers.Text = "Refresh"
        '
        'ToolStripSeparator22
        '
        Me.ToolStripSeparator22.Name = "ToolStripSeparator22"
        Me.ToolStripSeparator22.Size = New System.Drawing.Size(6, 31)
        '
        'butAddCustomLayer
        '
        Me.butAddCustomLayer.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butAddCustomLayer.Image = CType(resources.GetObject("butAddCustomLayer.Image"), System.Drawing.Image)
        Me.butAddCustomLayer.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butAddCustomLayer.Name = "butAddCustomLayer"
        Me.butAddCustomLayer.Size = New System.Drawing.Size(28, 28)
        Me.butAddCustomLayer.Text = "Add Custom Layer"
        '
        'butDeleteCustomlayer
        '
        Me.butDeleteCustomlayer.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butDeleteCustomlayer.Image = CType(resources.GetObject("butDeleteCustomlayer.Image"), System.Drawing.Image)
        Me.butDeleteCustomlayer.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butDeleteCustomlayer.Name = "butDeleteCustomlayer"
        Me.butDeleteCustomlayer.Size = New System.Drawing.Size(28, 28)
        Me.butDeleteCustomlayer.Text = "Delete Custom Layer"
        '
        'ToolStripSeparator21
        '
        Me.ToolStripSeparator21.Name = "ToolStripSeparator21"
        Me.ToolStripSeparator21.Size = New System.Drawing.Size(6, 31)
        '
        'butPreviewData
        '
        Me.butPreviewData.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butPreviewData.Image = CType(resources.GetObject("butPreviewData.Image"), System.Drawing.Image)
        Me.butPreviewData.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butPreviewData.Name = "butPreviewData"
        Me.butPreviewData.Size = New System.Drawing.Size(28, 28)
        Me.butPreviewData.Text = "Preview Data"
        '
        'ToolStripSeparator27
        '
        Me.ToolStripSeparator27.Name = "ToolStripSeparator27"
        Me.ToolStripSeparator27.Size = New System.Drawing.Size(6, 31)
        '
        'butBuildCustomLayer
        '
        Me.butBuildCustomLayer.Image = CType(resources.GetObject("butBuildCustomLayer.Image"), System.Drawing.Image)
        Me.butBuildCustomLayer.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butBuildCustomLayer.Name = "butBuildCustomLayer"
        Me.butBuildCustomLayer.Size = New System.Drawing.Size(112, 28)
        Me.butBuildCustomLayer.Text = "Build and Save"
        '
        'ToolStripSeparator28
        '
        Me.ToolStripSeparator28.Name = "ToolStripSeparator28"
        Me.ToolStripSeparator28.Size = New System.Drawing.Size(6, 31)
        '
        'ToolStripLabel7
        '
        Me.ToolStripLabel7.Name = "ToolStripLabel7"
        Me.ToolStripLabel7.Size = New System.Drawing.Size(47, 28)
        Me.ToolStripLabel7.Text = "Project:"
        '
        'cboProject
        '
        Me.cboProject.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProject.Name = "cboProject"
        Me.cboProject.Size = New System.Drawing.Size(200, 31)
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.Button6)
        Me.TabPage1.Controls.Add(Me.Button5)
        Me.TabPage1.Controls.Add(Me.Button3)
        Me.TabPage1.Controls.Add(Me.ListBox1)
        Me.TabPage1.Controls.Add(Me.Label17)
        Me.TabPage1.Controls.Add(Me.RadioButton5)
        Me.TabPage1.Controls.Add(Me.RadioButton4)
        Me.TabPage1.Location = New System.Drawing.Point(4, 24)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(771, 485)
        Me.TabPage1.TabIndex = 11
        Me.TabPage1.Text = "Print Templates"
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(154, 241)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(81, 30)
        Me.Button6.TabIndex = 6
        Me.Button6.Text = "Delete"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(241, 241)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(81, 30)
        Me.Button5.TabIndex = 5
        Me.Button5.Text = "Edit"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(67, 241)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(81, 30)
        Me.Button3.TabIndex = 4
        Me.Button3.Text = "Add"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.ItemHeight = 15
        Me.ListBox1.Location = New System.Drawing.Point(25, 96)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(297, 139)
        Me.ListBox1.TabIndex = 3
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(22, 78)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(104, 15)
        Me.Label17.TabIndex = 2
        Me.Label17.Text = "Existing Templates"
        '
        'RadioButton5
        '
        Me.RadioButton5.AutoSize = True
        Me.RadioButton5.Location = New System.Drawing.Point(128, 37)
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton5.Size = New System.Drawing.Size(80, 19)
        Me.RadioButton5.TabIndex = 1
        Me.RadioButton5.Text = "Inspection"
        Me.RadioButton5.UseVisualStyleBackColor = True
        '
        'RadioButton4
        '
        Me.RadioButton4.AutoSize = True
        Me.RadioButton4.Checked = True
        Me.RadioButton4.Location = New System.Drawing.Point(25, 37)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(64, 19)
        Me.RadioButton4.TabIndex = 0
        Me.RadioButton4.TabStop = True
        Me.RadioButton4.Text = "Feature"
        Me.RadioButton4.UseVisualStyleBackColor = True
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.txtWF})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 547)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(793, 22)
        Me.StatusStrip1.TabIndex = 9
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'txtWF
        '
        Me.txtWF.Name = "txtWF"
        Me.txtWF.Size = New System.Drawing.Size(16, 17)
        Me.txtWF.Text = "   "
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(28, 28)
        Me.ToolStripButton1.Text = "ToolStripButton1"
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        Me.ToolStripSeparator15.Size = New System.Drawing.Size(6, 31)
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        Me.ToolStripSeparator16.Size = New System.Drawing.Size(6, 31)
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        Me.ToolStripSeparator17.Size = New System.Drawing.Size(6, 31)
        '
        'ToolStripLabel6
        '
        Me.ToolStripLabel6.Name = "ToolStripLabel6"
        Me.ToolStripLabel6.Size = New System.Drawing.Size(60, 22)
        Me.ToolStripLabel6.Text = "Properties"
        '
        'ToolStripLabel5
        '
        Me.ToolStripLabel5.Name = "ToolStripLabel5"
        Me.ToolStripLabel5.Size = New System.Drawing.Size(49, 22)
        Me.ToolStripLabel5.Text = "Projects"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 31)
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 31)
        '
        'lblGsGoLayer
        '
        Me.lblGsGoLayer.Name = "lblGsGoLayer"
        Me.lblGsGoLayer.Size = New System.Drawing.Size(96, 28)
        Me.lblGsGoLayer.Text = "GsGo Map Layer:"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(6, 31)
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(6, 31)
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(6, 31)
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(6, 31)
        '
        'butBuildAllLayers
        '
        Me.butBuildAllLayers.Image = CType(resources.GetObject("butBuildAllLayers.Image"), System.Drawing.Image)
        Me.butBuildAllLayers.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butBuildAllLayers.Name = "butBuildAllLayers"
        Me.butBuildAllLayers.Size = New System.Drawing.Size(115, 28)
        Me.butBuildAllLayers.Text = "Build All Layers"
        Me.butBuildAllLayers.Visible = False
        '
        'TabPage12
        '
        Me.TabPage12.Controls.Add(Me.butNSave)
        Me.TabPage12.Controls.Add(Me.Label21)
        Me.TabPage12.Controls.Add(Me.txtNGroup)
        Me.TabPage12.Controls.Add(Me.Label20)
        Me.TabPage12.Controls.Add(Me.txtNMap)
        Me.TabPage12.Controls.Add(Me.Label19)
        Me.TabPage12.Controls.Add(Me.txtNField2)
        Me.TabPage12.Controls.Add(Me.Label18)
        Me.TabPage12.Controls.Add(Me.txtNField1)
        Me.TabPage12.Controls.Add(Me.chkNotifications)
        Me.TabPage12.Location = New System.Drawing.Point(4, 24)
        Me.TabPage12.Name = "TabPage12"
        Me.TabPage12.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage12.Size = New System.Drawing.Size(771, 485)
        Me.TabPage12.TabIndex = 12
        Me.TabPage12.Text = "Notifications"
        Me.TabPage12.UseVisualStyleBackColor = True
        '
        'chkNotifications
        '
        Me.chkNotifications.AutoSize = True
        Me.chkNotifications.Location = New System.Drawing.Point(36, 32)
        Me.chkNotifications.Name = "chkNotifications"
        Me.chkNotifications.Size = New System.Drawing.Size(113, 19)
        Me.chkNotifications.TabIndex = 0
        Me.chkNotifications.Text = "Notifications On"
        Me.chkNotifications.UseVisualStyleBackColor = True
        '
        'txtNField1
        '
        Me.txtNField1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNField1.Location = New System.Drawing.Point(36, 80)
        Me.txtNField1.Name = "txtNField1"
        Me.txtNField1.Size = New System.Drawing.Size(693, 23)
        Me.txtNField1.TabIndex = 1
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(33, 62)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(116, 15)
        Me.Label18.TabIndex = 2
        Me.Label18.Text = "Location Field Name"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(33, 120)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(77, 15)
        Me.Label19.TabIndex = 4
        Me.Label19.Text = "Message Text"
        '
        'txtNField2
        '
        Me.txtNField2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNField2.Location = New System.Drawing.Point(36, 138)
        Me.txtNField2.MaxLength = 250
        Me.txtNField2.Multiline = True
        Me.txtNField2.Name = "txtNField2"
        Me.txtNField2.Size = New System.Drawing.Size(693, 108)
        Me.txtNField2.TabIndex = 3
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(33, 259)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(55, 15)
        Me.Label20.TabIndex = 6
        Me.Label20.Text = "Map URL"
        '
        'txtNMap
        '
        Me.txtNMap.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNMap.Location = New System.Drawing.Point(36, 277)
        Me.txtNMap.Name = "txtNMap"
        Me.txtNMap.Size = New System.Drawing.Size(693, 23)
        Me.txtNMap.TabIndex = 5
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(33, 323)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(81, 15)
        Me.Label21.TabIndex = 8
        Me.Label21.Text = "Default Group"
        '
        'txtNGroup
        '
        Me.txtNGroup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNGroup.Location = New System.Drawing.Point(36, 341)
        Me.txtNGroup.Name = "txtNGroup"
        Me.txtNGroup.Size = New System.Drawing.Size(693, 23)
        Me.txtNGroup.TabIndex = 7
        '
        'butNSave
        '
        Me.butNSave.Enabled = False
        Me.butNSave.Location = New System.Drawing.Point(178, 24)
        Me.butNSave.Name = "butNSave"
        Me.butNSave.Size = New System.Drawing.Size(98, 33)
        Me.butNSave.TabIndex = 9
        Me.butNSave.Text = "Save"
        Me.butNSave.UseVisualStyleBackColor = True
        '
        'WorkflowWizard
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(793, 569)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Name = "WorkflowWizard"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "WorkflowWizard"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TabControl3.ResumeLayout(False)
        Me.TabPage9.ResumeLayout(False)
        Me.TabPage9.PerformLayout()
        Me.TabPage11.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.ToolStrip10.ResumeLayout(False)
        Me.ToolStrip10.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.ToolStrip11.ResumeLayout(False)
        Me.ToolStrip11.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.SplitContainer6.Panel1.ResumeLayout(False)
        Me.SplitContainer6.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer6.ResumeLayout(False)
        Me.SplitContainer7.Panel1.ResumeLayout(False)
        Me.SplitContainer7.Panel1.PerformLayout()
        Me.SplitContainer7.Panel2.ResumeLayout(False)
        Me.SplitContainer7.Panel2.PerformLayout()
        CType(Me.SplitContainer7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer7.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.ToolStrip8.ResumeLayout(False)
        Me.ToolStrip8.PerformLayout()
        Me.ToolStrip7.ResumeLayout(False)
        Me.ToolStrip7.PerformLayout()
        Me.ToolStrip6.ResumeLayout(False)
        Me.ToolStrip6.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.PerformLayout()
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer3.ResumeLayout(False)
        Me.SplitContainer5.Panel1.ResumeLayout(False)
        Me.SplitContainer5.Panel1.PerformLayout()
        Me.SplitContainer5.Panel2.ResumeLayout(False)
        Me.SplitContainer5.Panel2.PerformLayout()
        CType(Me.SplitContainer5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer5.ResumeLayout(False)
        Me.ToolStrip3.ResumeLayout(False)
        Me.ToolStrip3.PerformLayout()
        Me.ToolStrip5.ResumeLayout(False)
        Me.ToolStrip5.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.SplitContainer4.Panel2.ResumeLayout(False)
        Me.SplitContainer4.Panel2.PerformLayout()
        CType(Me.SplitContainer4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer4.ResumeLayout(False)
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.TabPage10.ResumeLayout(False)
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip4.ResumeLayout(False)
        Me.ToolStrip4.PerformLayout()
        Me.TabPage8.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage7.ResumeLayout(False)
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.SplitContainer8.Panel1.ResumeLayout(False)
        Me.SplitContainer8.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer8, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer8.ResumeLayout(False)
        Me.SplitContainer9.Panel1.ResumeLayout(False)
        Me.SplitContainer9.Panel2.ResumeLayout(False)
        Me.SplitContainer9.Panel2.PerformLayout()
        CType(Me.SplitContainer9, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer9.ResumeLayout(False)
        CType(Me.DataGridView3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip9.ResumeLayout(False)
        Me.ToolStrip9.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.TabPage12.ResumeLayout(False)
        Me.TabPage12.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
