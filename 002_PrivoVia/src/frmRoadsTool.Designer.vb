Partial Class frmRoadsTool
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRoadsTool))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.tlRefreshRoads = New System.Windows.Forms.ToolStripButton()
        Me.tlOnScreen = New System.Windows.Forms.ToolStripButton()
        Me.tlOptions = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tlAutoZoom = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlFlagReview = New System.Windows.Forms.ToolStripMenuItem()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.tlStatusCnt = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tlStatusLength = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tlStatusOdd = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tlStatusReversed = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tlCheckAll = New System.Windows.Forms.ToolStripButton()
        Me.tlUncheckAll = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ReverseSelectedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReverseCheckedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.txtZipR = New System.Windows.Forms.TextBox()
        Me.txtZipL = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.cboFlag = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtCOMMR = New System.Windows.Forms.TextBox()
        Me.txtCOMML = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtESNR = New System.Windows.Forms.TextBox()
        Me.txtESNL = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.butUpdateName = New System.Windows.Forms.Button()
        Me.txtSUFFIX = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtSTRTYPE = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtSTRNAME = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtSTRDIR = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.ListView2 = New System.Windows.Forms.ListView()
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.StatusStrip2 = New System.Windows.Forms.StatusStrip()
        Me.tlRangeCnt = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tlRangeLength = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tlRangeLow = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tlRangeHigh = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tlRangeOdd = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tlRangeReverse = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tlRangeUnit = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStrip3 = New System.Windows.Forms.ToolStrip()
        Me.tlUp = New System.Windows.Forms.ToolStripButton()
        Me.tlDown = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tlOrder = New System.Windows.Forms.ToolStripButton()
        Me.txtRUnit = New System.Windows.Forms.TextBox()
        Me.txtLUnit = New System.Windows.Forms.TextBox()
        Me.txtOrder = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.TextBox8 = New System.Windows.Forms.TextBox()
        Me.RadioButton4 = New System.Windows.Forms.RadioButton()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.butUpdateRange = New System.Windows.Forms.Button()
        Me.TxtLength = New System.Windows.Forms.TextBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.butApplyRight = New System.Windows.Forms.Button()
        Me.txtCalcLT = New System.Windows.Forms.TextBox()
        Me.butApplyLeft = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtCalcRT = New System.Windows.Forms.TextBox()
        Me.txtLF = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtLT = New System.Windows.Forms.TextBox()
        Me.txtRT = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtRF = New System.Windows.Forms.TextBox()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.tLayoutEdit = New System.Windows.Forms.TableLayoutPanel()
        Me.ToolStrip4 = New System.Windows.Forms.ToolStrip()
        Me.tlStripUpdate = New System.Windows.Forms.ToolStripButton()
        Me.Panel1.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        Me.StatusStrip2.SuspendLayout()
        Me.ToolStrip3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.ToolStrip4.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.SplitContainer1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(485, 560)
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
        Me.SplitContainer1.Panel1.Controls.Add(Me.SplitContainer2)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.TabControl1)
        Me.SplitContainer1.Size = New System.Drawing.Size(485, 560)
        Me.SplitContainer1.SplitterDistance = 171
        Me.SplitContainer1.TabIndex = 0
        Me.SplitContainer1.TabStop = False
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.ComboBox1)
        Me.SplitContainer2.Panel1.Controls.Add(Me.ToolStrip2)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.ListView1)
        Me.SplitContainer2.Panel2.Controls.Add(Me.StatusStrip1)
        Me.SplitContainer2.Panel2.Controls.Add(Me.ToolStrip1)
        Me.SplitContainer2.Size = New System.Drawing.Size(485, 171)
        Me.SplitContainer2.SplitterDistance = 223
        Me.SplitContainer2.TabIndex = 0
        Me.SplitContainer2.TabStop = False
        '
        'ComboBox1
        '
        Me.ComboBox1.BackColor = System.Drawing.SystemColors.Control
        Me.ComboBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(0, 27)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(223, 144)
        Me.ComboBox1.TabIndex = 1
        Me.ComboBox1.TabStop = False
        '
        'ToolStrip2
        '
        Me.ToolStrip2.BackColor = System.Drawing.Color.DarkGray
        Me.ToolStrip2.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tlRefreshRoads, Me.tlOnScreen, Me.tlOptions})
        Me.ToolStrip2.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(223, 27)
        Me.ToolStrip2.TabIndex = 1
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'tlRefreshRoads
        '
        Me.tlRefreshRoads.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tlRefreshRoads.Image = CType(resources.GetObject("tlRefreshRoads.Image"), System.Drawing.Image)
        Me.tlRefreshRoads.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlRefreshRoads.Name = "tlRefreshRoads"
        Me.tlRefreshRoads.Size = New System.Drawing.Size(24, 24)
        Me.tlRefreshRoads.Text = "Refresh"
        '
        'tlOnScreen
        '
        Me.tlOnScreen.Image = CType(resources.GetObject("tlOnScreen.Image"), System.Drawing.Image)
        Me.tlOnScreen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlOnScreen.Name = "tlOnScreen"
        Me.tlOnScreen.Size = New System.Drawing.Size(85, 24)
        Me.tlOnScreen.Text = "On Screen"
        '
        'tlOptions
        '
        Me.tlOptions.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tlOptions.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tlAutoZoom, Me.tlFlagReview})
        Me.tlOptions.Image = CType(resources.GetObject("tlOptions.Image"), System.Drawing.Image)
        Me.tlOptions.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlOptions.Name = "tlOptions"
        Me.tlOptions.Size = New System.Drawing.Size(62, 24)
        Me.tlOptions.Text = "Options"
        '
        'tlAutoZoom
        '
        Me.tlAutoZoom.CheckOnClick = True
        Me.tlAutoZoom.Image = CType(resources.GetObject("tlAutoZoom.Image"), System.Drawing.Image)
        Me.tlAutoZoom.Name = "tlAutoZoom"
        Me.tlAutoZoom.Size = New System.Drawing.Size(168, 26)
        Me.tlAutoZoom.Text = "Auto Zoom"
        '
        'tlFlagReview
        '
        Me.tlFlagReview.CheckOnClick = True
        Me.tlFlagReview.Image = CType(resources.GetObject("tlFlagReview.Image"), System.Drawing.Image)
        Me.tlFlagReview.Name = "tlFlagReview"
        Me.tlFlagReview.Size = New System.Drawing.Size(168, 26)
        Me.tlFlagReview.Text = "Flag: ReviewOnly"
        '
        'ListView1
        '
        Me.ListView1.BackColor = System.Drawing.SystemColors.Control
        Me.ListView1.CheckBoxes = True
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3})
        Me.ListView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView1.FullRowSelect = True
        Me.ListView1.Location = New System.Drawing.Point(0, 27)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(258, 122)
        Me.ListView1.SmallImageList = Me.ImageList1
        Me.ListView1.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.ListView1.TabIndex = 1
        Me.ListView1.TabStop = False
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "lfrom-lto"
        Me.ColumnHeader1.Width = 150
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "rfrom-rto"
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "roadname"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "arrow_left_blue.png")
        Me.ImageList1.Images.SetKeyName(1, "check.png")
        '
        'StatusStrip1
        '
        Me.StatusStrip1.BackColor = System.Drawing.Color.DarkGray
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tlStatusCnt, Me.tlStatusLength, Me.tlStatusOdd, Me.tlStatusReversed})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 149)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(258, 22)
        Me.StatusStrip1.TabIndex = 2
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'tlStatusCnt
        '
        Me.tlStatusCnt.Name = "tlStatusCnt"
        Me.tlStatusCnt.Size = New System.Drawing.Size(18, 17)
        Me.tlStatusCnt.Text = "C:"
        '
        'tlStatusLength
        '
        Me.tlStatusLength.Name = "tlStatusLength"
        Me.tlStatusLength.Size = New System.Drawing.Size(16, 17)
        Me.tlStatusLength.Text = "L:"
        '
        'tlStatusOdd
        '
        Me.tlStatusOdd.Name = "tlStatusOdd"
        Me.tlStatusOdd.Size = New System.Drawing.Size(19, 17)
        Me.tlStatusOdd.Text = "O:"
        '
        'tlStatusReversed
        '
        Me.tlStatusReversed.Name = "tlStatusReversed"
        Me.tlStatusReversed.Size = New System.Drawing.Size(17, 17)
        Me.tlStatusReversed.Text = "R:"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.DarkGray
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tlCheckAll, Me.tlUncheckAll, Me.ToolStripDropDownButton1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(258, 27)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tlCheckAll
        '
        Me.tlCheckAll.Image = CType(resources.GetObject("tlCheckAll.Image"), System.Drawing.Image)
        Me.tlCheckAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlCheckAll.Name = "tlCheckAll"
        Me.tlCheckAll.Size = New System.Drawing.Size(45, 24)
        Me.tlCheckAll.Text = "All"
        '
        'tlUncheckAll
        '
        Me.tlUncheckAll.Image = CType(resources.GetObject("tlUncheckAll.Image"), System.Drawing.Image)
        Me.tlUncheckAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlUncheckAll.Name = "tlUncheckAll"
        Me.tlUncheckAll.Size = New System.Drawing.Size(45, 24)
        Me.tlUncheckAll.Text = "All"
        '
        'ToolStripDropDownButton1
        '
        Me.ToolStripDropDownButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ReverseSelectedToolStripMenuItem, Me.ReverseCheckedToolStripMenuItem})
        Me.ToolStripDropDownButton1.Image = CType(resources.GetObject("ToolStripDropDownButton1.Image"), System.Drawing.Image)
        Me.ToolStripDropDownButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        Me.ToolStripDropDownButton1.Size = New System.Drawing.Size(33, 24)
        Me.ToolStripDropDownButton1.Text = "ToolStripDropDownButton1"
        '
        'ReverseSelectedToolStripMenuItem
        '
        Me.ReverseSelectedToolStripMenuItem.Name = "ReverseSelectedToolStripMenuItem"
        Me.ReverseSelectedToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.ReverseSelectedToolStripMenuItem.Text = "Reverse Selected"
        '
        'ReverseCheckedToolStripMenuItem
        '
        Me.ReverseCheckedToolStripMenuItem.Name = "ReverseCheckedToolStripMenuItem"
        Me.ReverseCheckedToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.ReverseCheckedToolStripMenuItem.Text = "Reverse Checked"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(485, 385)
        Me.TabControl1.TabIndex = 0
        Me.TabControl1.TabStop = False
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.DarkGray
        Me.TabPage2.Controls.Add(Me.Panel2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 24)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(477, 357)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Road Name"
        '
        'Panel2
        '
        Me.Panel2.AutoScroll = True
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Controls.Add(Me.txtZipR)
        Me.Panel2.Controls.Add(Me.txtZipL)
        Me.Panel2.Controls.Add(Me.Label15)
        Me.Panel2.Controls.Add(Me.cboFlag)
        Me.Panel2.Controls.Add(Me.Label14)
        Me.Panel2.Controls.Add(Me.txtCOMMR)
        Me.Panel2.Controls.Add(Me.txtCOMML)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Controls.Add(Me.txtESNR)
        Me.Panel2.Controls.Add(Me.txtESNL)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.butUpdateName)
        Me.Panel2.Controls.Add(Me.txtSUFFIX)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.txtSTRTYPE)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.txtSTRNAME)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.txtSTRDIR)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.RadioButton2)
        Me.Panel2.Controls.Add(Me.RadioButton1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(3, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(471, 351)
        Me.Panel2.TabIndex = 0
        '
        'txtZipR
        '
        Me.txtZipR.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.txtZipR.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtZipR.Location = New System.Drawing.Point(246, 225)
        Me.txtZipR.MaxLength = 10
        Me.txtZipR.Name = "txtZipR"
        Me.txtZipR.Size = New System.Drawing.Size(88, 23)
        Me.txtZipR.TabIndex = 10
        '
        'txtZipL
        '
        Me.txtZipL.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.txtZipL.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtZipL.Location = New System.Drawing.Point(152, 225)
        Me.txtZipL.MaxLength = 20
        Me.txtZipL.Name = "txtZipL"
        Me.txtZipL.Size = New System.Drawing.Size(88, 23)
        Me.txtZipL.TabIndex = 9
        '
        'Label15
        '
        Me.Label15.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label15.AutoSize = True
        Me.Label15.ForeColor = System.Drawing.Color.Black
        Me.Label15.Location = New System.Drawing.Point(80, 228)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(24, 15)
        Me.Label15.TabIndex = 21
        Me.Label15.Text = "ZIP"
        '
        'cboFlag
        '
        Me.cboFlag.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cboFlag.FormattingEnabled = True
        Me.cboFlag.Items.AddRange(New Object() {"OK", "REVIEW"})
        Me.cboFlag.Location = New System.Drawing.Point(152, 252)
        Me.cboFlag.Name = "cboFlag"
        Me.cboFlag.Size = New System.Drawing.Size(182, 23)
        Me.cboFlag.TabIndex = 11
        '
        'Label14
        '
        Me.Label14.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label14.AutoSize = True
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Location = New System.Drawing.Point(80, 253)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(35, 15)
        Me.Label14.TabIndex = 19
        Me.Label14.Text = "FLAG"
        '
        'txtCOMMR
        '
        Me.txtCOMMR.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.txtCOMMR.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCOMMR.Location = New System.Drawing.Point(246, 198)
        Me.txtCOMMR.MaxLength = 20
        Me.txtCOMMR.Name = "txtCOMMR"
        Me.txtCOMMR.Size = New System.Drawing.Size(88, 23)
        Me.txtCOMMR.TabIndex = 8
        '
        'txtCOMML
        '
        Me.txtCOMML.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.txtCOMML.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCOMML.Location = New System.Drawing.Point(152, 198)
        Me.txtCOMML.MaxLength = 20
        Me.txtCOMML.Name = "txtCOMML"
        Me.txtCOMML.Size = New System.Drawing.Size(88, 23)
        Me.txtCOMML.TabIndex = 7
        '
        'Label8
        '
        Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(80, 201)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(46, 15)
        Me.Label8.TabIndex = 15
        Me.Label8.Text = "COMM"
        '
        'txtESNR
        '
        Me.txtESNR.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.txtESNR.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtESNR.Location = New System.Drawing.Point(246, 171)
        Me.txtESNR.MaxLength = 10
        Me.txtESNR.Name = "txtESNR"
        Me.txtESNR.Size = New System.Drawing.Size(88, 23)
        Me.txtESNR.TabIndex = 6
        '
        'txtESNL
        '
        Me.txtESNL.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.txtESNL.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtESNL.Location = New System.Drawing.Point(152, 171)
        Me.txtESNL.MaxLength = 10
        Me.txtESNL.Name = "txtESNL"
        Me.txtESNL.Size = New System.Drawing.Size(88, 23)
        Me.txtESNL.TabIndex = 5
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(80, 174)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(28, 15)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "ESN"
        '
        'butUpdateName
        '
        Me.butUpdateName.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.butUpdateName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.butUpdateName.Location = New System.Drawing.Point(83, 281)
        Me.butUpdateName.Name = "butUpdateName"
        Me.butUpdateName.Size = New System.Drawing.Size(251, 38)
        Me.butUpdateName.TabIndex = 12
        Me.butUpdateName.Text = "Update"
        Me.butUpdateName.UseVisualStyleBackColor = True
        '
        'txtSUFFIX
        '
        Me.txtSUFFIX.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.txtSUFFIX.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtSUFFIX.Location = New System.Drawing.Point(152, 144)
        Me.txtSUFFIX.MaxLength = 10
        Me.txtSUFFIX.Name = "txtSUFFIX"
        Me.txtSUFFIX.Size = New System.Drawing.Size(49, 23)
        Me.txtSUFFIX.TabIndex = 4
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(80, 147)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(43, 15)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "SUFFIX"
        '
        'txtSTRTYPE
        '
        Me.txtSTRTYPE.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.txtSTRTYPE.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtSTRTYPE.Location = New System.Drawing.Point(152, 117)
        Me.txtSTRTYPE.MaxLength = 10
        Me.txtSTRTYPE.Name = "txtSTRTYPE"
        Me.txtSTRTYPE.Size = New System.Drawing.Size(49, 23)
        Me.txtSTRTYPE.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(80, 120)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(54, 15)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "STRTYPE"
        '
        'txtSTRNAME
        '
        Me.txtSTRNAME.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.txtSTRNAME.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtSTRNAME.Location = New System.Drawing.Point(152, 90)
        Me.txtSTRNAME.MaxLength = 50
        Me.txtSTRNAME.Name = "txtSTRNAME"
        Me.txtSTRNAME.Size = New System.Drawing.Size(182, 23)
        Me.txtSTRNAME.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(80, 93)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(61, 15)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "STRNAME"
        '
        'txtSTRDIR
        '
        Me.txtSTRDIR.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.txtSTRDIR.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtSTRDIR.Location = New System.Drawing.Point(152, 63)
        Me.txtSTRDIR.MaxLength = 10
        Me.txtSTRDIR.Name = "txtSTRDIR"
        Me.txtSTRDIR.Size = New System.Drawing.Size(49, 23)
        Me.txtSTRDIR.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(80, 66)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 15)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "STRDIR"
        '
        'RadioButton2
        '
        Me.RadioButton2.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.RadioButton2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButton2.ForeColor = System.Drawing.Color.Black
        Me.RadioButton2.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadioButton2.ImageIndex = 0
        Me.RadioButton2.ImageList = Me.ImageList1
        Me.RadioButton2.Location = New System.Drawing.Point(83, 29)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(251, 33)
        Me.RadioButton2.TabIndex = 1
        Me.RadioButton2.Text = "All Checked Segments"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButton1.ForeColor = System.Drawing.Color.Black
        Me.RadioButton1.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadioButton1.ImageIndex = 1
        Me.RadioButton1.ImageList = Me.ImageList1
        Me.RadioButton1.Location = New System.Drawing.Point(83, 6)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(251, 33)
        Me.RadioButton1.TabIndex = 0
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "Selected Segment"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Panel3)
        Me.TabPage1.Location = New System.Drawing.Point(4, 24)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(477, 357)
        Me.TabPage1.TabIndex = 2
        Me.TabPage1.Text = "Address Range"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Black
        Me.Panel3.Controls.Add(Me.SplitContainer3)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(477, 357)
        Me.Panel3.TabIndex = 0
        '
        'SplitContainer3
        '
        Me.SplitContainer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer3.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer3.Name = "SplitContainer3"
        '
        'SplitContainer3.Panel1
        '
        Me.SplitContainer3.Panel1.Controls.Add(Me.ListView2)
        Me.SplitContainer3.Panel1.Controls.Add(Me.StatusStrip2)
        Me.SplitContainer3.Panel1.Controls.Add(Me.ToolStrip3)
        '
        'SplitContainer3.Panel2
        '
        Me.SplitContainer3.Panel2.AutoScroll = True
        Me.SplitContainer3.Panel2.BackColor = System.Drawing.Color.DarkGray
        Me.SplitContainer3.Panel2.Controls.Add(Me.txtRUnit)
        Me.SplitContainer3.Panel2.Controls.Add(Me.txtLUnit)
        Me.SplitContainer3.Panel2.Controls.Add(Me.txtOrder)
        Me.SplitContainer3.Panel2.Controls.Add(Me.Label10)
        Me.SplitContainer3.Panel2.Controls.Add(Me.Label12)
        Me.SplitContainer3.Panel2.Controls.Add(Me.RadioButton3)
        Me.SplitContainer3.Panel2.Controls.Add(Me.TextBox8)
        Me.SplitContainer3.Panel2.Controls.Add(Me.RadioButton4)
        Me.SplitContainer3.Panel2.Controls.Add(Me.Label11)
        Me.SplitContainer3.Panel2.Controls.Add(Me.butUpdateRange)
        Me.SplitContainer3.Panel2.Controls.Add(Me.TxtLength)
        Me.SplitContainer3.Panel2.Controls.Add(Me.CheckBox1)
        Me.SplitContainer3.Panel2.Controls.Add(Me.Label9)
        Me.SplitContainer3.Panel2.Controls.Add(Me.butApplyRight)
        Me.SplitContainer3.Panel2.Controls.Add(Me.txtCalcLT)
        Me.SplitContainer3.Panel2.Controls.Add(Me.butApplyLeft)
        Me.SplitContainer3.Panel2.Controls.Add(Me.Label7)
        Me.SplitContainer3.Panel2.Controls.Add(Me.txtCalcRT)
        Me.SplitContainer3.Panel2.Controls.Add(Me.txtLF)
        Me.SplitContainer3.Panel2.Controls.Add(Me.Label13)
        Me.SplitContainer3.Panel2.Controls.Add(Me.txtLT)
        Me.SplitContainer3.Panel2.Controls.Add(Me.txtRT)
        Me.SplitContainer3.Panel2.Controls.Add(Me.Label6)
        Me.SplitContainer3.Panel2.Controls.Add(Me.txtRF)
        Me.SplitContainer3.Size = New System.Drawing.Size(477, 357)
        Me.SplitContainer3.SplitterDistance = 187
        Me.SplitContainer3.TabIndex = 41
        Me.SplitContainer3.TabStop = False
        '
        'ListView2
        '
        Me.ListView2.BackColor = System.Drawing.SystemColors.Control
        Me.ListView2.CheckBoxes = True
        Me.ListView2.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6})
        Me.ListView2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView2.FullRowSelect = True
        Me.ListView2.Location = New System.Drawing.Point(0, 27)
        Me.ListView2.Name = "ListView2"
        Me.ListView2.Size = New System.Drawing.Size(187, 308)
        Me.ListView2.SmallImageList = Me.ImageList1
        Me.ListView2.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.ListView2.TabIndex = 4
        Me.ListView2.TabStop = False
        Me.ListView2.UseCompatibleStateImageBehavior = False
        Me.ListView2.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "lfrom-lto"
        Me.ColumnHeader4.Width = 150
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "rfrom-rto"
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "roadname"
        '
        'StatusStrip2
        '
        Me.StatusStrip2.BackColor = System.Drawing.Color.DarkGray
        Me.StatusStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tlRangeCnt, Me.tlRangeLength, Me.tlRangeLow, Me.tlRangeHigh, Me.tlRangeOdd, Me.tlRangeReverse, Me.tlRangeUnit})
        Me.StatusStrip2.Location = New System.Drawing.Point(0, 335)
        Me.StatusStrip2.Name = "StatusStrip2"
        Me.StatusStrip2.Size = New System.Drawing.Size(187, 22)
        Me.StatusStrip2.TabIndex = 5
        Me.StatusStrip2.Text = "StatusStrip2"
        '
        'tlRangeCnt
        '
        Me.tlRangeCnt.Name = "tlRangeCnt"
        Me.tlRangeCnt.Size = New System.Drawing.Size(18, 17)
        Me.tlRangeCnt.Text = "C:"
        '
        'tlRangeLength
        '
        Me.tlRangeLength.Name = "tlRangeLength"
        Me.tlRangeLength.Size = New System.Drawing.Size(16, 17)
        Me.tlRangeLength.Text = "L:"
        '
        'tlRangeLow
        '
        Me.tlRangeLow.Name = "tlRangeLow"
        Me.tlRangeLow.Size = New System.Drawing.Size(25, 17)
        Me.tlRangeLow.Text = "Lw:"
        '
        'tlRangeHigh
        '
        Me.tlRangeHigh.Name = "tlRangeHigh"
        Me.tlRangeHigh.Size = New System.Drawing.Size(22, 17)
        Me.tlRangeHigh.Text = "Hi:"
        '
        'tlRangeOdd
        '
        Me.tlRangeOdd.Name = "tlRangeOdd"
        Me.tlRangeOdd.Size = New System.Drawing.Size(19, 17)
        Me.tlRangeOdd.Text = "O:"
        Me.tlRangeOdd.Visible = False
        '
        'tlRangeReverse
        '
        Me.tlRangeReverse.Name = "tlRangeReverse"
        Me.tlRangeReverse.Size = New System.Drawing.Size(17, 17)
        Me.tlRangeReverse.Text = "R:"
        Me.tlRangeReverse.Visible = False
        '
        'tlRangeUnit
        '
        Me.tlRangeUnit.Name = "tlRangeUnit"
        Me.tlRangeUnit.Size = New System.Drawing.Size(28, 17)
        Me.tlRangeUnit.Text = "0/Ft"
        '
        'ToolStrip3
        '
        Me.ToolStrip3.BackColor = System.Drawing.Color.DarkGray
        Me.ToolStrip3.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tlUp, Me.tlDown, Me.ToolStripSeparator1, Me.tlOrder})
        Me.ToolStrip3.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip3.Name = "ToolStrip3"
        Me.ToolStrip3.Size = New System.Drawing.Size(187, 27)
        Me.ToolStrip3.TabIndex = 3
        Me.ToolStrip3.Text = "ToolStrip3"
        '
        'tlUp
        '
        Me.tlUp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tlUp.Image = CType(resources.GetObject("tlUp.Image"), System.Drawing.Image)
        Me.tlUp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlUp.Name = "tlUp"
        Me.tlUp.Size = New System.Drawing.Size(24, 24)
        Me.tlUp.Text = "Up"
        '
        'tlDown
        '
        Me.tlDown.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tlDown.Image = CType(resources.GetObject("tlDown.Image"), System.Drawing.Image)
        Me.tlDown.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlDown.Name = "tlDown"
        Me.tlDown.Size = New System.Drawing.Size(24, 24)
        Me.tlDown.Text = "Down"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 27)
        '
        'tlOrder
        '
        Me.tlOrder.Image = CType(resources.GetObject("tlOrder.Image"), System.Drawing.Image)
        Me.tlOrder.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlOrder.Name = "tlOrder"
        Me.tlOrder.Size = New System.Drawing.Size(61, 24)
        Me.tlOrder.Text = "Order"
        '
        'txtRUnit
        '
        Me.txtRUnit.BackColor = System.Drawing.Color.DarkGray
        Me.txtRUnit.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtRUnit.ForeColor = System.Drawing.Color.White
        Me.txtRUnit.Location = New System.Drawing.Point(216, 198)
        Me.txtRUnit.MaxLength = 10
        Me.txtRUnit.Name = "txtRUnit"
        Me.txtRUnit.ReadOnly = True
        Me.txtRUnit.Size = New System.Drawing.Size(51, 23)
        Me.txtRUnit.TabIndex = 44
        Me.txtRUnit.TabStop = False
        '
        'txtLUnit
        '
        Me.txtLUnit.BackColor = System.Drawing.Color.DarkGray
        Me.txtLUnit.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtLUnit.ForeColor = System.Drawing.Color.White
        Me.txtLUnit.Location = New System.Drawing.Point(216, 171)
        Me.txtLUnit.MaxLength = 10
        Me.txtLUnit.Name = "txtLUnit"
        Me.txtLUnit.ReadOnly = True
        Me.txtLUnit.Size = New System.Drawing.Size(51, 23)
        Me.txtLUnit.TabIndex = 43
        Me.txtLUnit.TabStop = False
        '
        'txtOrder
        '
        Me.txtOrder.BackColor = System.Drawing.Color.Red
        Me.txtOrder.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtOrder.Location = New System.Drawing.Point(85, 121)
        Me.txtOrder.MaxLength = 10
        Me.txtOrder.Name = "txtOrder"
        Me.txtOrder.ReadOnly = True
        Me.txtOrder.Size = New System.Drawing.Size(60, 23)
        Me.txtOrder.TabIndex = 42
        Me.txtOrder.TabStop = False
        Me.txtOrder.Text = "FAILED"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(13, 121)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(44, 15)
        Me.Label10.TabIndex = 41
        Me.Label10.Text = "ORDER"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(13, 66)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(58, 15)
        Me.Label12.TabIndex = 19
        Me.Label12.Text = "UNITADD"
        '
        'RadioButton3
        '
        Me.RadioButton3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButton3.ForeColor = System.Drawing.Color.Black
        Me.RadioButton3.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadioButton3.ImageIndex = 0
        Me.RadioButton3.ImageList = Me.ImageList1
        Me.RadioButton3.Location = New System.Drawing.Point(16, 31)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(251, 23)
        Me.RadioButton3.TabIndex = 40
        Me.RadioButton3.Text = "All Checked Segments"
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'TextBox8
        '
        Me.TextBox8.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox8.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TextBox8.Location = New System.Drawing.Point(85, 63)
        Me.TextBox8.MaxLength = 10
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Size = New System.Drawing.Size(49, 23)
        Me.TextBox8.TabIndex = 20
        Me.TextBox8.TabStop = False
        Me.TextBox8.Text = "5.28"
        '
        'RadioButton4
        '
        Me.RadioButton4.Checked = True
        Me.RadioButton4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButton4.ForeColor = System.Drawing.Color.Black
        Me.RadioButton4.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadioButton4.ImageIndex = 1
        Me.RadioButton4.ImageList = Me.ImageList1
        Me.RadioButton4.Location = New System.Drawing.Point(16, 6)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(251, 25)
        Me.RadioButton4.TabIndex = 39
        Me.RadioButton4.TabStop = True
        Me.RadioButton4.Text = "Selected Segment"
        Me.RadioButton4.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(13, 93)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(52, 15)
        Me.Label11.TabIndex = 21
        Me.Label11.Text = "LENGTH"
        '
        'butUpdateRange
        '
        Me.butUpdateRange.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.butUpdateRange.Location = New System.Drawing.Point(16, 258)
        Me.butUpdateRange.Name = "butUpdateRange"
        Me.butUpdateRange.Size = New System.Drawing.Size(251, 38)
        Me.butUpdateRange.TabIndex = 38
        Me.butUpdateRange.Text = "Update"
        Me.butUpdateRange.UseVisualStyleBackColor = True
        '
        'TxtLength
        '
        Me.TxtLength.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtLength.Location = New System.Drawing.Point(85, 90)
        Me.TxtLength.MaxLength = 50
        Me.TxtLength.Name = "TxtLength"
        Me.TxtLength.Size = New System.Drawing.Size(182, 23)
        Me.TxtLength.TabIndex = 22
        Me.TxtLength.TabStop = False
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Checked = True
        Me.CheckBox1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox1.ForeColor = System.Drawing.Color.Black
        Me.CheckBox1.Location = New System.Drawing.Point(168, 65)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(91, 19)
        Me.CheckBox1.TabIndex = 37
        Me.CheckBox1.TabStop = False
        Me.CheckBox1.Text = "ODD IS LEFT"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(13, 147)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(55, 15)
        Me.Label9.TabIndex = 25
        Me.Label9.Text = "CALC-LT"
        '
        'butApplyRight
        '
        Me.butApplyRight.Image = CType(resources.GetObject("butApplyRight.Image"), System.Drawing.Image)
        Me.butApplyRight.Location = New System.Drawing.Point(217, 225)
        Me.butApplyRight.Name = "butApplyRight"
        Me.butApplyRight.Size = New System.Drawing.Size(22, 27)
        Me.butApplyRight.TabIndex = 36
        Me.butApplyRight.TabStop = False
        Me.butApplyRight.UseVisualStyleBackColor = True
        '
        'txtCalcLT
        '
        Me.txtCalcLT.BackColor = System.Drawing.Color.DarkGray
        Me.txtCalcLT.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCalcLT.Location = New System.Drawing.Point(151, 144)
        Me.txtCalcLT.MaxLength = 10
        Me.txtCalcLT.Name = "txtCalcLT"
        Me.txtCalcLT.ReadOnly = True
        Me.txtCalcLT.Size = New System.Drawing.Size(60, 23)
        Me.txtCalcLT.TabIndex = 26
        Me.txtCalcLT.TabStop = False
        '
        'butApplyLeft
        '
        Me.butApplyLeft.Image = CType(resources.GetObject("butApplyLeft.Image"), System.Drawing.Image)
        Me.butApplyLeft.Location = New System.Drawing.Point(217, 138)
        Me.butApplyLeft.Name = "butApplyLeft"
        Me.butApplyLeft.Size = New System.Drawing.Size(22, 27)
        Me.butApplyLeft.TabIndex = 35
        Me.butApplyLeft.TabStop = False
        Me.butApplyLeft.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(13, 174)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(50, 15)
        Me.Label7.TabIndex = 27
        Me.Label7.Text = "LF-->LT"
        '
        'txtCalcRT
        '
        Me.txtCalcRT.BackColor = System.Drawing.Color.DarkGray
        Me.txtCalcRT.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCalcRT.Location = New System.Drawing.Point(151, 225)
        Me.txtCalcRT.MaxLength = 10
        Me.txtCalcRT.Name = "txtCalcRT"
        Me.txtCalcRT.ReadOnly = True
        Me.txtCalcRT.Size = New System.Drawing.Size(60, 23)
        Me.txtCalcRT.TabIndex = 34
        Me.txtCalcRT.TabStop = False
        '
        'txtLF
        '
        Me.txtLF.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtLF.Location = New System.Drawing.Point(85, 171)
        Me.txtLF.MaxLength = 10
        Me.txtLF.Name = "txtLF"
        Me.txtLF.Size = New System.Drawing.Size(60, 23)
        Me.txtLF.TabIndex = 28
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.Location = New System.Drawing.Point(13, 228)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(56, 15)
        Me.Label13.TabIndex = 33
        Me.Label13.Text = "CALC-RT"
        '
        'txtLT
        '
        Me.txtLT.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtLT.Location = New System.Drawing.Point(151, 171)
        Me.txtLT.MaxLength = 10
        Me.txtLT.Name = "txtLT"
        Me.txtLT.Size = New System.Drawing.Size(60, 23)
        Me.txtLT.TabIndex = 29
        '
        'txtRT
        '
        Me.txtRT.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtRT.Location = New System.Drawing.Point(151, 198)
        Me.txtRT.MaxLength = 20
        Me.txtRT.Name = "txtRT"
        Me.txtRT.Size = New System.Drawing.Size(60, 23)
        Me.txtRT.TabIndex = 32
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(13, 201)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(52, 15)
        Me.Label6.TabIndex = 30
        Me.Label6.Text = "RF-->RT"
        '
        'txtRF
        '
        Me.txtRF.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtRF.Location = New System.Drawing.Point(85, 198)
        Me.txtRF.MaxLength = 20
        Me.txtRF.Name = "txtRF"
        Me.txtRF.Size = New System.Drawing.Size(60, 23)
        Me.txtRF.TabIndex = 31
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.Panel4)
        Me.TabPage4.Location = New System.Drawing.Point(4, 24)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(477, 357)
        Me.TabPage4.TabIndex = 4
        Me.TabPage4.Text = "Attributes"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.Black
        Me.Panel4.Controls.Add(Me.tLayoutEdit)
        Me.Panel4.Controls.Add(Me.ToolStrip4)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(477, 357)
        Me.Panel4.TabIndex = 0
        '
        'tLayoutEdit
        '
        Me.tLayoutEdit.AutoSize = True
        Me.tLayoutEdit.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tLayoutEdit.BackColor = System.Drawing.Color.DarkGray
        Me.tLayoutEdit.ColumnCount = 3
        Me.tLayoutEdit.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
        Me.tLayoutEdit.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tLayoutEdit.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tLayoutEdit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tLayoutEdit.Location = New System.Drawing.Point(0, 25)
        Me.tLayoutEdit.Name = "tLayoutEdit"
        Me.tLayoutEdit.RowCount = 1
        Me.tLayoutEdit.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tLayoutEdit.Size = New System.Drawing.Size(477, 332)
        Me.tLayoutEdit.TabIndex = 3
        '
        'ToolStrip4
        '
        Me.ToolStrip4.BackColor = System.Drawing.Color.DarkGray
        Me.ToolStrip4.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tlStripUpdate})
        Me.ToolStrip4.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip4.Name = "ToolStrip4"
        Me.ToolStrip4.Size = New System.Drawing.Size(477, 25)
        Me.ToolStrip4.TabIndex = 0
        Me.ToolStrip4.Text = "ToolStrip4"
        '
        'tlStripUpdate
        '
        Me.tlStripUpdate.ForeColor = System.Drawing.Color.Black
        Me.tlStripUpdate.Image = CType(resources.GetObject("tlStripUpdate.Image"), System.Drawing.Image)
        Me.tlStripUpdate.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlStripUpdate.Name = "tlStripUpdate"
        Me.tlStripUpdate.Size = New System.Drawing.Size(65, 22)
        Me.tlStripUpdate.Text = "Update"
        '
        'frmRoadsTool
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkGray
        Me.ClientSize = New System.Drawing.Size(485, 560)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.White
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Name = "frmRoadsTool"
        Me.Text = "Road Tool..."
        Me.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.PerformLayout()
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.Panel2.PerformLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel1.PerformLayout()
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        Me.SplitContainer3.Panel2.PerformLayout()
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer3.ResumeLayout(False)
        Me.StatusStrip2.ResumeLayout(False)
        Me.StatusStrip2.PerformLayout()
        Me.ToolStrip3.ResumeLayout(False)
        Me.ToolStrip3.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.ToolStrip4.ResumeLayout(False)
        Me.ToolStrip4.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
