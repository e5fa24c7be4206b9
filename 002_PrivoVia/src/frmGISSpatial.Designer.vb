Partial Class frmGISSpatial
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGISSpatial))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.RadioButton4 = New System.Windows.Forms.RadioButton()
        Me.cboLocalDB = New System.Windows.Forms.ComboBox()
        Me.butConnect = New System.Windows.Forms.Button()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.cbolayerstyle = New System.Windows.Forms.ComboBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtMaxZoom = New System.Windows.Forms.TextBox()
        Me.txtMinZoom = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.butUpdateWF = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtCnt = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtYMax = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtXMax = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtYMin = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtXMin = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cboWfType = New System.Windows.Forms.ComboBox()
        Me.txtDesc = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtID = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.ImageListLarge = New System.Windows.Forms.ImageList(Me.components)
        Me.butAddWF = New System.Windows.Forms.Button()
        Me.butDeleteWF = New System.Windows.Forms.Button()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.panShp = New System.Windows.Forms.Panel()
        Me.ListView2 = New System.Windows.Forms.ListView()
        Me.cboLabel = New System.Windows.Forms.ComboBox()
        Me.butOpenXML = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtShpType = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtShpFeatures = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtShpYMAX = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtShpXMAX = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtShpYMIN = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtShpXMIN = New System.Windows.Forms.TextBox()
        Me.butImportSHP = New System.Windows.Forms.Button()
        Me.butConnectSHP = New System.Windows.Forms.Button()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.butOpenShp = New System.Windows.Forms.Button()
        Me.txtShp = New System.Windows.Forms.TextBox()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.pangrid = New System.Windows.Forms.Panel()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.butViewQS = New System.Windows.Forms.Button()
        Me.butView = New System.Windows.Forms.Button()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.txtINI = New System.Windows.Forms.TextBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.butGetINI = New System.Windows.Forms.Button()
        Me.butSaveINI = New System.Windows.Forms.Button()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.butQS = New System.Windows.Forms.Button()
        Me.butGJson = New System.Windows.Forms.Button()
        Me.txtToolLog = New System.Windows.Forms.TextBox()
        Me.butExportBacpac = New System.Windows.Forms.Button()
        Me.butCreateIndex = New System.Windows.Forms.Button()
        Me.butShrink = New System.Windows.Forms.Button()
        Me.butClearNULL = New System.Windows.Forms.Button()
        Me.butFixGeometry = New System.Windows.Forms.Button()
        Me.TabControl1.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.panShp.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.pangrid.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(714, 609)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.RadioButton4)
        Me.TabPage4.Controls.Add(Me.cboLocalDB)
        Me.TabPage4.Controls.Add(Me.butConnect)
        Me.TabPage4.Controls.Add(Me.RadioButton3)
        Me.TabPage4.Controls.Add(Me.RadioButton2)
        Me.TabPage4.Controls.Add(Me.RadioButton1)
        Me.TabPage4.Location = New System.Drawing.Point(4, 24)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(706, 581)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Connection"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'RadioButton4
        '
        Me.RadioButton4.AutoSize = True
        Me.RadioButton4.Location = New System.Drawing.Point(230, 296)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(82, 19)
        Me.RadioButton4.TabIndex = 6
        Me.RadioButton4.Text = "Web layers"
        Me.RadioButton4.UseVisualStyleBackColor = True
        '
        'cboLocalDB
        '
        Me.cboLocalDB.FormattingEnabled = True
        Me.cboLocalDB.Location = New System.Drawing.Point(250, 209)
        Me.cboLocalDB.Name = "cboLocalDB"
        Me.cboLocalDB.Size = New System.Drawing.Size(271, 23)
        Me.cboLocalDB.TabIndex = 5
        '
        'butConnect
        '
        Me.butConnect.Location = New System.Drawing.Point(230, 339)
        Me.butConnect.Name = "butConnect"
        Me.butConnect.Size = New System.Drawing.Size(122, 35)
        Me.butConnect.TabIndex = 4
        Me.butConnect.Text = "Connect"
        Me.butConnect.UseVisualStyleBackColor = True
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Location = New System.Drawing.Point(230, 247)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(91, 19)
        Me.RadioButton3.TabIndex = 3
        Me.RadioButton3.Text = "GeoSync GO"
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Checked = True
        Me.RadioButton2.Location = New System.Drawing.Point(230, 184)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(71, 19)
        Me.RadioButton2.TabIndex = 1
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "Local DB"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Enabled = False
        Me.RadioButton1.Location = New System.Drawing.Point(230, 131)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(80, 19)
        Me.RadioButton1.TabIndex = 0
        Me.RadioButton1.Text = "GIS Spatial"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.cbolayerstyle)
        Me.TabPage1.Controls.Add(Me.Label18)
        Me.TabPage1.Controls.Add(Me.Label17)
        Me.TabPage1.Controls.Add(Me.txtMaxZoom)
        Me.TabPage1.Controls.Add(Me.txtMinZoom)
        Me.TabPage1.Controls.Add(Me.Label16)
        Me.TabPage1.Controls.Add(Me.butUpdateWF)
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Controls.Add(Me.txtCnt)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.txtYMax)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.txtXMax)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.txtYMin)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.txtXMin)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.cboWfType)
        Me.TabPage1.Controls.Add(Me.txtDesc)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.txtName)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.txtID)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.ListView1)
        Me.TabPage1.Controls.Add(Me.butAddWF)
        Me.TabPage1.Controls.Add(Me.butDeleteWF)
        Me.TabPage1.Location = New System.Drawing.Point(4, 24)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(706, 581)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Manage"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'cbolayerstyle
        '
        Me.cbolayerstyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbolayerstyle.Enabled = False
        Me.cbolayerstyle.FormattingEnabled = True
        Me.cbolayerstyle.Items.AddRange(New Object() {"Default"})
        Me.cbolayerstyle.Location = New System.Drawing.Point(534, 314)
        Me.cbolayerstyle.Name = "cbolayerstyle"
        Me.cbolayerstyle.Size = New System.Drawing.Size(156, 23)
        Me.cbolayerstyle.TabIndex = 61
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(534, 296)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(32, 15)
        Me.Label18.TabIndex = 60
        Me.Label18.Text = "Style"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(420, 296)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(64, 15)
        Me.Label17.TabIndex = 59
        Me.Label17.Text = "Max Zoom"
        '
        'txtMaxZoom
        '
        Me.txtMaxZoom.Location = New System.Drawing.Point(420, 314)
        Me.txtMaxZoom.Name = "txtMaxZoom"
        Me.txtMaxZoom.Size = New System.Drawing.Size(108, 23)
        Me.txtMaxZoom.TabIndex = 58
        '
        'txtMinZoom
        '
        Me.txtMinZoom.Location = New System.Drawing.Point(338, 314)
        Me.txtMinZoom.Name = "txtMinZoom"
        Me.txtMinZoom.Size = New System.Drawing.Size(76, 23)
        Me.txtMinZoom.TabIndex = 57
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(341, 296)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(63, 15)
        Me.Label16.TabIndex = 56
        Me.Label16.Text = "Min Zoom"
        '
        'butUpdateWF
        '
        Me.butUpdateWF.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butUpdateWF.Location = New System.Drawing.Point(596, 65)
        Me.butUpdateWF.Name = "butUpdateWF"
        Me.butUpdateWF.Size = New System.Drawing.Size(94, 37)
        Me.butUpdateWF.TabIndex = 55
        Me.butUpdateWF.Text = "Update"
        Me.butUpdateWF.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(344, 479)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(51, 15)
        Me.Label9.TabIndex = 54
        Me.Label9.Text = "Features"
        '
        'txtCnt
        '
        Me.txtCnt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCnt.Location = New System.Drawing.Point(416, 471)
        Me.txtCnt.Name = "txtCnt"
        Me.txtCnt.ReadOnly = True
        Me.txtCnt.Size = New System.Drawing.Size(112, 23)
        Me.txtCnt.TabIndex = 53
        '
        'Label7
        '
        Me.Label7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(534, 401)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(40, 15)
        Me.Label7.TabIndex = 52
        Me.Label7.Text = "YMAX"
        '
        'txtYMax
        '
        Me.txtYMax.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtYMax.Location = New System.Drawing.Point(577, 398)
        Me.txtYMax.Name = "txtYMax"
        Me.txtYMax.ReadOnly = True
        Me.txtYMax.Size = New System.Drawing.Size(113, 23)
        Me.txtYMax.TabIndex = 51
        '
        'Label8
        '
        Me.Label8.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(341, 406)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(40, 15)
        Me.Label8.TabIndex = 50
        Me.Label8.Text = "XMAX"
        '
        'txtXMax
        '
        Me.txtXMax.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtXMax.Location = New System.Drawing.Point(416, 398)
        Me.txtXMax.Name = "txtXMax"
        Me.txtXMax.ReadOnly = True
        Me.txtXMax.Size = New System.Drawing.Size(112, 23)
        Me.txtXMax.TabIndex = 49
        '
        'Label6
        '
        Me.Label6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(534, 369)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(37, 15)
        Me.Label6.TabIndex = 48
        Me.Label6.Text = "YMIN"
        '
        'txtYMin
        '
        Me.txtYMin.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtYMin.Location = New System.Drawing.Point(577, 366)
        Me.txtYMin.Name = "txtYMin"
        Me.txtYMin.ReadOnly = True
        Me.txtYMin.Size = New System.Drawing.Size(113, 23)
        Me.txtYMin.TabIndex = 47
        '
        'Label5
        '
        Me.Label5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(341, 369)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(37, 15)
        Me.Label5.TabIndex = 46
        Me.Label5.Text = "XMIN"
        '
        'txtXMin
        '
        Me.txtXMin.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtXMin.Location = New System.Drawing.Point(416, 366)
        Me.txtXMin.Name = "txtXMin"
        Me.txtXMin.ReadOnly = True
        Me.txtXMin.Size = New System.Drawing.Size(112, 23)
        Me.txtXMin.TabIndex = 45
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(344, 55)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(63, 15)
        Me.Label4.TabIndex = 44
        Me.Label4.Text = "Layer Type"
        '
        'cboWfType
        '
        Me.cboWfType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboWfType.Enabled = False
        Me.cboWfType.FormattingEnabled = True
        Me.cboWfType.Items.AddRange(New Object() {"lyrPoint", "lyrPolyline", "lyrPolygon"})
        Me.cboWfType.Location = New System.Drawing.Point(338, 73)
        Me.cboWfType.Name = "cboWfType"
        Me.cboWfType.Size = New System.Drawing.Size(174, 23)
        Me.cboWfType.TabIndex = 43
        '
        'txtDesc
        '
        Me.txtDesc.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDesc.Location = New System.Drawing.Point(338, 229)
        Me.txtDesc.MaxLength = 250
        Me.txtDesc.Multiline = True
        Me.txtDesc.Name = "txtDesc"
        Me.txtDesc.Size = New System.Drawing.Size(352, 55)
        Me.txtDesc.TabIndex = 42
        '
        'Label3
        '
        Me.Label3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(341, 211)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(98, 15)
        Me.Label3.TabIndex = 41
        Me.Label3.Text = "Layer Description"
        '
        'txtName
        '
        Me.txtName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtName.Location = New System.Drawing.Point(338, 177)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(352, 23)
        Me.txtName.TabIndex = 40
        '
        'Label2
        '
        Me.Label2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(344, 159)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(70, 15)
        Me.Label2.TabIndex = 39
        Me.Label2.Text = "Layer Name"
        '
        'txtID
        '
        Me.txtID.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtID.Location = New System.Drawing.Point(338, 130)
        Me.txtID.Name = "txtID"
        Me.txtID.ReadOnly = True
        Me.txtID.Size = New System.Drawing.Size(352, 23)
        Me.txtID.TabIndex = 38
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(344, 112)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(49, 15)
        Me.Label1.TabIndex = 37
        Me.Label1.Text = "Layer ID"
        '
        'ListView1
        '
        Me.ListView1.LargeImageList = Me.ImageListLarge
        Me.ListView1.Location = New System.Drawing.Point(13, 51)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(319, 449)
        Me.ListView1.SmallImageList = Me.ImageListLarge
        Me.ListView1.TabIndex = 8
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.List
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
        Me.butAddWF.Location = New System.Drawing.Point(13, 15)
        Me.butAddWF.Name = "butAddWF"
        Me.butAddWF.Size = New System.Drawing.Size(30, 30)
        Me.butAddWF.TabIndex = 6
        Me.butAddWF.UseVisualStyleBackColor = True
        '
        'butDeleteWF
        '
        Me.butDeleteWF.AutoSize = True
        Me.butDeleteWF.Image = CType(resources.GetObject("butDeleteWF.Image"), System.Drawing.Image)
        Me.butDeleteWF.Location = New System.Drawing.Point(49, 15)
        Me.butDeleteWF.Name = "butDeleteWF"
        Me.butDeleteWF.Size = New System.Drawing.Size(30, 30)
        Me.butDeleteWF.TabIndex = 7
        Me.butDeleteWF.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.panShp)
        Me.TabPage2.Location = New System.Drawing.Point(4, 24)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(706, 581)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Import"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'panShp
        '
        Me.panShp.Controls.Add(Me.ListView2)
        Me.panShp.Controls.Add(Me.cboLabel)
        Me.panShp.Controls.Add(Me.butOpenXML)
        Me.panShp.Controls.Add(Me.GroupBox1)
        Me.panShp.Controls.Add(Me.butImportSHP)
        Me.panShp.Controls.Add(Me.butConnectSHP)
        Me.panShp.Controls.Add(Me.TextBox1)
        Me.panShp.Controls.Add(Me.butOpenShp)
        Me.panShp.Controls.Add(Me.txtShp)
        Me.panShp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panShp.Location = New System.Drawing.Point(3, 3)
        Me.panShp.Name = "panShp"
        Me.panShp.Size = New System.Drawing.Size(700, 575)
        Me.panShp.TabIndex = 0
        Me.panShp.Visible = False
        '
        'ListView2
        '
        Me.ListView2.CheckBoxes = True
        Me.ListView2.FullRowSelect = True
        Me.ListView2.Location = New System.Drawing.Point(16, 99)
        Me.ListView2.Name = "ListView2"
        Me.ListView2.Size = New System.Drawing.Size(248, 262)
        Me.ListView2.TabIndex = 9
        Me.ListView2.UseCompatibleStateImageBehavior = False
        Me.ListView2.View = System.Windows.Forms.View.List
        '
        'cboLabel
        '
        Me.cboLabel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLabel.FormattingEnabled = True
        Me.cboLabel.Location = New System.Drawing.Point(16, 70)
        Me.cboLabel.Name = "cboLabel"
        Me.cboLabel.Size = New System.Drawing.Size(248, 23)
        Me.cboLabel.TabIndex = 8
        '
        'butOpenXML
        '
        Me.butOpenXML.Location = New System.Drawing.Point(515, 70)
        Me.butOpenXML.Name = "butOpenXML"
        Me.butOpenXML.Size = New System.Drawing.Size(81, 36)
        Me.butOpenXML.TabIndex = 7
        Me.butOpenXML.Text = "*.GSE.XML"
        Me.butOpenXML.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.txtShpType)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.txtShpFeatures)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.txtShpYMAX)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.txtShpXMAX)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.txtShpYMIN)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.txtShpXMIN)
        Me.GroupBox1.Location = New System.Drawing.Point(270, 64)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(235, 297)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Shape File Info"
        '
        'Label15
        '
        Me.Label15.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(19, 44)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(32, 15)
        Me.Label15.TabIndex = 66
        Me.Label15.Text = "Type"
        '
        'txtShpType
        '
        Me.txtShpType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtShpType.Location = New System.Drawing.Point(91, 41)
        Me.txtShpType.Name = "txtShpType"
        Me.txtShpType.ReadOnly = True
        Me.txtShpType.Size = New System.Drawing.Size(104, 23)
        Me.txtShpType.TabIndex = 65
        '
        'Label10
        '
        Me.Label10.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(19, 235)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(51, 15)
        Me.Label10.TabIndex = 64
        Me.Label10.Text = "Features"
        '
        'txtShpFeatures
        '
        Me.txtShpFeatures.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtShpFeatures.Location = New System.Drawing.Point(91, 232)
        Me.txtShpFeatures.Name = "txtShpFeatures"
        Me.txtShpFeatures.ReadOnly = True
        Me.txtShpFeatures.Size = New System.Drawing.Size(104, 23)
        Me.txtShpFeatures.TabIndex = 63
        '
        'Label11
        '
        Me.Label11.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(19, 185)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(40, 15)
        Me.Label11.TabIndex = 62
        Me.Label11.Text = "YMAX"
        '
        'txtShpYMAX
        '
        Me.txtShpYMAX.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtShpYMAX.Location = New System.Drawing.Point(91, 182)
        Me.txtShpYMAX.Name = "txtShpYMAX"
        Me.txtShpYMAX.ReadOnly = True
        Me.txtShpYMAX.Size = New System.Drawing.Size(104, 23)
        Me.txtShpYMAX.TabIndex = 61
        '
        'Label12
        '
        Me.Label12.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(19, 156)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(40, 15)
        Me.Label12.TabIndex = 60
        Me.Label12.Text = "XMAX"
        '
        'txtShpXMAX
        '
        Me.txtShpXMAX.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtShpXMAX.Location = New System.Drawing.Point(91, 153)
        Me.txtShpXMAX.Name = "txtShpXMAX"
        Me.txtShpXMAX.ReadOnly = True
        Me.txtShpXMAX.Size = New System.Drawing.Size(104, 23)
        Me.txtShpXMAX.TabIndex = 59
        '
        'Label13
        '
        Me.Label13.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(19, 127)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(37, 15)
        Me.Label13.TabIndex = 58
        Me.Label13.Text = "YMIN"
        '
        'txtShpYMIN
        '
        Me.txtShpYMIN.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtShpYMIN.Location = New System.Drawing.Point(91, 124)
        Me.txtShpYMIN.Name = "txtShpYMIN"
        Me.txtShpYMIN.ReadOnly = True
        Me.txtShpYMIN.Size = New System.Drawing.Size(104, 23)
        Me.txtShpYMIN.TabIndex = 57
        '
        'Label14
        '
        Me.Label14.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(19, 98)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(37, 15)
        Me.Label14.TabIndex = 56
        Me.Label14.Text = "XMIN"
        '
        'txtShpXMIN
        '
        Me.txtShpXMIN.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtShpXMIN.Location = New System.Drawing.Point(91, 95)
        Me.txtShpXMIN.Name = "txtShpXMIN"
        Me.txtShpXMIN.ReadOnly = True
        Me.txtShpXMIN.Size = New System.Drawing.Size(104, 23)
        Me.txtShpXMIN.TabIndex = 55
        '
        'butImportSHP
        '
        Me.butImportSHP.Enabled = False
        Me.butImportSHP.Location = New System.Drawing.Point(515, 180)
        Me.butImportSHP.Name = "butImportSHP"
        Me.butImportSHP.Size = New System.Drawing.Size(167, 36)
        Me.butImportSHP.TabIndex = 5
        Me.butImportSHP.Text = "Import"
        Me.butImportSHP.UseVisualStyleBackColor = True
        '
        'butConnectSHP
        '
        Me.butConnectSHP.Enabled = False
        Me.butConnectSHP.Location = New System.Drawing.Point(515, 141)
        Me.butConnectSHP.Name = "butConnectSHP"
        Me.butConnectSHP.Size = New System.Drawing.Size(167, 36)
        Me.butConnectSHP.TabIndex = 4
        Me.butConnectSHP.Text = "Connect"
        Me.butConnectSHP.UseVisualStyleBackColor = True
        Me.butConnectSHP.Visible = False
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(16, 367)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Size = New System.Drawing.Size(666, 125)
        Me.TextBox1.TabIndex = 3
        '
        'butOpenShp
        '
        Me.butOpenShp.Location = New System.Drawing.Point(602, 70)
        Me.butOpenShp.Name = "butOpenShp"
        Me.butOpenShp.Size = New System.Drawing.Size(81, 36)
        Me.butOpenShp.TabIndex = 1
        Me.butOpenShp.Text = "*.SHP"
        Me.butOpenShp.UseVisualStyleBackColor = True
        '
        'txtShp
        '
        Me.txtShp.Location = New System.Drawing.Point(16, 35)
        Me.txtShp.Name = "txtShp"
        Me.txtShp.ReadOnly = True
        Me.txtShp.Size = New System.Drawing.Size(667, 23)
        Me.txtShp.TabIndex = 0
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.pangrid)
        Me.TabPage3.Location = New System.Drawing.Point(4, 24)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(706, 581)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "View"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'pangrid
        '
        Me.pangrid.Controls.Add(Me.DataGridView1)
        Me.pangrid.Controls.Add(Me.Panel1)
        Me.pangrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pangrid.Location = New System.Drawing.Point(3, 3)
        Me.pangrid.Name = "pangrid"
        Me.pangrid.Size = New System.Drawing.Size(700, 575)
        Me.pangrid.TabIndex = 0
        Me.pangrid.Visible = False
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.Location = New System.Drawing.Point(0, 46)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.Size = New System.Drawing.Size(700, 529)
        Me.DataGridView1.TabIndex = 1
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.butViewQS)
        Me.Panel1.Controls.Add(Me.butView)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(700, 46)
        Me.Panel1.TabIndex = 0
        '
        'butViewQS
        '
        Me.butViewQS.Location = New System.Drawing.Point(167, 3)
        Me.butViewQS.Name = "butViewQS"
        Me.butViewQS.Size = New System.Drawing.Size(156, 39)
        Me.butViewQS.TabIndex = 1
        Me.butViewQS.Text = "View QuickSearch"
        Me.butViewQS.UseVisualStyleBackColor = True
        '
        'butView
        '
        Me.butView.Location = New System.Drawing.Point(5, 3)
        Me.butView.Name = "butView"
        Me.butView.Size = New System.Drawing.Size(156, 39)
        Me.butView.TabIndex = 0
        Me.butView.Text = "View Top 1000"
        Me.butView.UseVisualStyleBackColor = True
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.txtINI)
        Me.TabPage5.Controls.Add(Me.Panel2)
        Me.TabPage5.Location = New System.Drawing.Point(4, 24)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(706, 581)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Layer Template INI"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'txtINI
        '
        Me.txtINI.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtINI.Location = New System.Drawing.Point(0, 46)
        Me.txtINI.Multiline = True
        Me.txtINI.Name = "txtINI"
        Me.txtINI.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtINI.Size = New System.Drawing.Size(706, 535)
        Me.txtINI.TabIndex = 2
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.butGetINI)
        Me.Panel2.Controls.Add(Me.butSaveINI)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(706, 46)
        Me.Panel2.TabIndex = 1
        '
        'butGetINI
        '
        Me.butGetINI.Location = New System.Drawing.Point(14, 3)
        Me.butGetINI.Name = "butGetINI"
        Me.butGetINI.Size = New System.Drawing.Size(97, 37)
        Me.butGetINI.TabIndex = 1
        Me.butGetINI.Text = "Get INI"
        Me.butGetINI.UseVisualStyleBackColor = True
        '
        'butSaveINI
        '
        Me.butSaveINI.Location = New System.Drawing.Point(117, 3)
        Me.butSaveINI.Name = "butSaveINI"
        Me.butSaveINI.Size = New System.Drawing.Size(97, 37)
        Me.butSaveINI.TabIndex = 0
        Me.butSaveINI.Text = "Save INI"
        Me.butSaveINI.UseVisualStyleBackColor = True
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.butQS)
        Me.TabPage6.Controls.Add(Me.butGJson)
        Me.TabPage6.Controls.Add(Me.txtToolLog)
        Me.TabPage6.Controls.Add(Me.butExportBacpac)
        Me.TabPage6.Controls.Add(Me.butCreateIndex)
        Me.TabPage6.Controls.Add(Me.butShrink)
        Me.TabPage6.Controls.Add(Me.butClearNULL)
        Me.TabPage6.Controls.Add(Me.butFixGeometry)
        Me.TabPage6.Location = New System.Drawing.Point(4, 24)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(706, 581)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = "Tools"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'butQS
        '
        Me.butQS.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butQS.Location = New System.Drawing.Point(24, 407)
        Me.butQS.Name = "butQS"
        Me.butQS.Size = New System.Drawing.Size(155, 39)
        Me.butQS.TabIndex = 68
        Me.butQS.Text = "Import Quick Search"
        Me.butQS.UseVisualStyleBackColor = True
        '
        'butGJson
        '
        Me.butGJson.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butGJson.Location = New System.Drawing.Point(24, 325)
        Me.butGJson.Name = "butGJson"
        Me.butGJson.Size = New System.Drawing.Size(155, 39)
        Me.butGJson.TabIndex = 67
        Me.butGJson.Text = "Update GeoJson"
        Me.butGJson.UseVisualStyleBackColor = True
        '
        'txtToolLog
        '
        Me.txtToolLog.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtToolLog.Location = New System.Drawing.Point(237, 24)
        Me.txtToolLog.Multiline = True
        Me.txtToolLog.Name = "txtToolLog"
        Me.txtToolLog.ReadOnly = True
        Me.txtToolLog.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtToolLog.Size = New System.Drawing.Size(450, 534)
        Me.txtToolLog.TabIndex = 66
        '
        'butExportBacpac
        '
        Me.butExportBacpac.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butExportBacpac.Location = New System.Drawing.Point(24, 248)
        Me.butExportBacpac.Name = "butExportBacpac"
        Me.butExportBacpac.Size = New System.Drawing.Size(155, 39)
        Me.butExportBacpac.TabIndex = 65
        Me.butExportBacpac.Text = "Export bacpac"
        Me.butExportBacpac.UseVisualStyleBackColor = True
        '
        'butCreateIndex
        '
        Me.butCreateIndex.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butCreateIndex.Location = New System.Drawing.Point(24, 38)
        Me.butCreateIndex.Name = "butCreateIndex"
        Me.butCreateIndex.Size = New System.Drawing.Size(155, 39)
        Me.butCreateIndex.TabIndex = 0
        Me.butCreateIndex.Text = "Create Index"
        Me.butCreateIndex.UseVisualStyleBackColor = True
        '
        'butShrink
        '
        Me.butShrink.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butShrink.Location = New System.Drawing.Point(24, 173)
        Me.butShrink.Name = "butShrink"
        Me.butShrink.Size = New System.Drawing.Size(155, 39)
        Me.butShrink.TabIndex = 64
        Me.butShrink.Text = "Shrink DB"
        Me.butShrink.UseVisualStyleBackColor = True
        '
        'butClearNULL
        '
        Me.butClearNULL.Location = New System.Drawing.Point(24, 83)
        Me.butClearNULL.Name = "butClearNULL"
        Me.butClearNULL.Size = New System.Drawing.Size(155, 39)
        Me.butClearNULL.TabIndex = 1
        Me.butClearNULL.Text = "Clear NULL Geometry"
        Me.butClearNULL.UseVisualStyleBackColor = True
        '
        'butFixGeometry
        '
        Me.butFixGeometry.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butFixGeometry.Location = New System.Drawing.Point(24, 128)
        Me.butFixGeometry.Name = "butFixGeometry"
        Me.butFixGeometry.Size = New System.Drawing.Size(155, 39)
        Me.butFixGeometry.TabIndex = 63
        Me.butFixGeometry.Text = "Fix Geometry"
        Me.butFixGeometry.UseVisualStyleBackColor = True
        '
        'frmGISSpatial
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(714, 609)
        Me.Controls.Add(Me.TabControl1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Name = "frmGISSpatial"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Manage SQL GIS Databases"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.panShp.ResumeLayout(False)
        Me.panShp.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.pangrid.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        Me.ResumeLayout(False)

    End Sub


End Class
