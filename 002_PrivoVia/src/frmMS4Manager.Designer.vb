<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMS4Manager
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMS4Manager))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.Panel15 = New System.Windows.Forms.Panel
        Me.butDownload = New System.Windows.Forms.Button
        Me.butUploadOperations = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.LLActivtyApp = New System.Windows.Forms.LinkLabel
        Me.Button1 = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Button3 = New System.Windows.Forms.Button
        Me.chkFieldDB = New System.Windows.Forms.CheckBox
        Me.txtOperationsMdb = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtAsistPath = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.GroupBox11 = New System.Windows.Forms.GroupBox
        Me.LLOpenAsist = New System.Windows.Forms.LinkLabel
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.LLOpenOutfall = New System.Windows.Forms.LinkLabel
        Me.LLOpenConstruction = New System.Windows.Forms.LinkLabel
        Me.LLOpenStormwater = New System.Windows.Forms.LinkLabel
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.DT2 = New System.Windows.Forms.DateTimePicker
        Me.DT1 = New System.Windows.Forms.DateTimePicker
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.butRefreshSummary = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.cboReportDates = New System.Windows.Forms.ToolStripComboBox
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.butMakeReportLayer = New System.Windows.Forms.ToolStripButton
        Me.panSummary = New System.Windows.Forms.Panel
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.Panel1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.Panel15.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.panSummary.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.TabControl1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(577, 534)
        Me.Panel1.TabIndex = 0
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(577, 534)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Panel15)
        Me.TabPage1.Location = New System.Drawing.Point(4, 24)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(569, 506)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Tools"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Panel15
        '
        Me.Panel15.AutoScroll = True
        Me.Panel15.BackColor = System.Drawing.Color.Gray
        Me.Panel15.Controls.Add(Me.butDownload)
        Me.Panel15.Controls.Add(Me.butUploadOperations)
        Me.Panel15.Controls.Add(Me.Button2)
        Me.Panel15.Controls.Add(Me.GroupBox1)
        Me.Panel15.Controls.Add(Me.Button1)
        Me.Panel15.Controls.Add(Me.GroupBox2)
        Me.Panel15.Controls.Add(Me.GroupBox11)
        Me.Panel15.Controls.Add(Me.GroupBox9)
        Me.Panel15.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel15.ForeColor = System.Drawing.Color.White
        Me.Panel15.Location = New System.Drawing.Point(3, 3)
        Me.Panel15.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Panel15.Name = "Panel15"
        Me.Panel15.Size = New System.Drawing.Size(563, 500)
        Me.Panel15.TabIndex = 2
        '
        'butDownload
        '
        Me.butDownload.ForeColor = System.Drawing.Color.Black
        Me.butDownload.Image = CType(resources.GetObject("butDownload.Image"), System.Drawing.Image)
        Me.butDownload.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.butDownload.Location = New System.Drawing.Point(282, 60)
        Me.butDownload.Name = "butDownload"
        Me.butDownload.Size = New System.Drawing.Size(206, 38)
        Me.butDownload.TabIndex = 10
        Me.butDownload.Text = "Download Operations DB"
        Me.butDownload.UseVisualStyleBackColor = True
        Me.butDownload.Visible = False
        '
        'butUploadOperations
        '
        Me.butUploadOperations.ForeColor = System.Drawing.Color.Black
        Me.butUploadOperations.Image = CType(resources.GetObject("butUploadOperations.Image"), System.Drawing.Image)
        Me.butUploadOperations.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.butUploadOperations.Location = New System.Drawing.Point(282, 16)
        Me.butUploadOperations.Name = "butUploadOperations"
        Me.butUploadOperations.Size = New System.Drawing.Size(206, 38)
        Me.butUploadOperations.TabIndex = 9
        Me.butUploadOperations.Text = "Upload Operations DB"
        Me.butUploadOperations.UseVisualStyleBackColor = True
        Me.butUploadOperations.Visible = False
        '
        'Button2
        '
        Me.Button2.Enabled = False
        Me.Button2.ForeColor = System.Drawing.Color.Black
        Me.Button2.Location = New System.Drawing.Point(328, 33)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(206, 38)
        Me.Button2.TabIndex = 8
        Me.Button2.Text = "Create Mobile Features"
        Me.Button2.UseVisualStyleBackColor = True
        Me.Button2.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.LLActivtyApp)
        Me.GroupBox1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.Color.White
        Me.GroupBox1.Location = New System.Drawing.Point(496, 421)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBox1.Size = New System.Drawing.Size(471, 49)
        Me.GroupBox1.TabIndex = 7
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Programs"
        Me.GroupBox1.Visible = False
        '
        'LLActivtyApp
        '
        Me.LLActivtyApp.AutoSize = True
        Me.LLActivtyApp.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LLActivtyApp.Location = New System.Drawing.Point(31, 18)
        Me.LLActivtyApp.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LLActivtyApp.Name = "LLActivtyApp"
        Me.LLActivtyApp.Size = New System.Drawing.Size(178, 17)
        Me.LLActivtyApp.TabIndex = 6
        Me.LLActivtyApp.TabStop = True
        Me.LLActivtyApp.Text = "Launch Activity Application"
        '
        'Button1
        '
        Me.Button1.ForeColor = System.Drawing.Color.Black
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.Location = New System.Drawing.Point(17, 16)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(206, 38)
        Me.Button1.TabIndex = 6
        Me.Button1.Text = "Refresh MS4 Features"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Button3)
        Me.GroupBox2.Controls.Add(Me.chkFieldDB)
        Me.GroupBox2.Controls.Add(Me.txtOperationsMdb)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.txtAsistPath)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.ForeColor = System.Drawing.Color.White
        Me.GroupBox2.Location = New System.Drawing.Point(17, 276)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBox2.Size = New System.Drawing.Size(471, 196)
        Me.GroupBox2.TabIndex = 5
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Asist Settings"
        '
        'Button3
        '
        Me.Button3.ForeColor = System.Drawing.Color.Black
        Me.Button3.Location = New System.Drawing.Point(285, 140)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(156, 31)
        Me.Button3.TabIndex = 5
        Me.Button3.Text = "Check DB Location"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'chkFieldDB
        '
        Me.chkFieldDB.AutoSize = True
        Me.chkFieldDB.Location = New System.Drawing.Point(35, 151)
        Me.chkFieldDB.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkFieldDB.Name = "chkFieldDB"
        Me.chkFieldDB.Size = New System.Drawing.Size(124, 21)
        Me.chkFieldDB.TabIndex = 4
        Me.chkFieldDB.Text = "Is Field Dataase"
        Me.chkFieldDB.UseVisualStyleBackColor = True
        '
        'txtOperationsMdb
        '
        Me.txtOperationsMdb.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtOperationsMdb.Location = New System.Drawing.Point(35, 105)
        Me.txtOperationsMdb.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtOperationsMdb.Name = "txtOperationsMdb"
        Me.txtOperationsMdb.ReadOnly = True
        Me.txtOperationsMdb.Size = New System.Drawing.Size(407, 25)
        Me.txtOperationsMdb.TabIndex = 3
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(31, 81)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(137, 17)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "Operations Database"
        '
        'txtAsistPath
        '
        Me.txtAsistPath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAsistPath.Location = New System.Drawing.Point(35, 47)
        Me.txtAsistPath.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtAsistPath.Name = "txtAsistPath"
        Me.txtAsistPath.ReadOnly = True
        Me.txtAsistPath.Size = New System.Drawing.Size(407, 25)
        Me.txtAsistPath.TabIndex = 1
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(31, 25)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(63, 17)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "EXE Path"
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.LLOpenAsist)
        Me.GroupBox11.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox11.ForeColor = System.Drawing.Color.White
        Me.GroupBox11.Location = New System.Drawing.Point(17, 77)
        Me.GroupBox11.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBox11.Size = New System.Drawing.Size(471, 49)
        Me.GroupBox11.TabIndex = 4
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "Asist Enterprise "
        '
        'LLOpenAsist
        '
        Me.LLOpenAsist.AutoSize = True
        Me.LLOpenAsist.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LLOpenAsist.Location = New System.Drawing.Point(31, 18)
        Me.LLOpenAsist.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LLOpenAsist.Name = "LLOpenAsist"
        Me.LLOpenAsist.Size = New System.Drawing.Size(141, 17)
        Me.LLOpenAsist.TabIndex = 6
        Me.LLOpenAsist.TabStop = True
        Me.LLOpenAsist.Text = "Open Asist Enterprise"
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.LLOpenOutfall)
        Me.GroupBox9.Controls.Add(Me.LLOpenConstruction)
        Me.GroupBox9.Controls.Add(Me.LLOpenStormwater)
        Me.GroupBox9.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox9.ForeColor = System.Drawing.Color.White
        Me.GroupBox9.Location = New System.Drawing.Point(17, 132)
        Me.GroupBox9.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBox9.Size = New System.Drawing.Size(471, 138)
        Me.GroupBox9.TabIndex = 3
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Operations"
        '
        'LLOpenOutfall
        '
        Me.LLOpenOutfall.AutoSize = True
        Me.LLOpenOutfall.Location = New System.Drawing.Point(31, 29)
        Me.LLOpenOutfall.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LLOpenOutfall.Name = "LLOpenOutfall"
        Me.LLOpenOutfall.Size = New System.Drawing.Size(139, 17)
        Me.LLOpenOutfall.TabIndex = 5
        Me.LLOpenOutfall.TabStop = True
        Me.LLOpenOutfall.Text = "Open Outfall Module"
        '
        'LLOpenConstruction
        '
        Me.LLOpenConstruction.AutoSize = True
        Me.LLOpenConstruction.Location = New System.Drawing.Point(31, 91)
        Me.LLOpenConstruction.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LLOpenConstruction.Name = "LLOpenConstruction"
        Me.LLOpenConstruction.Size = New System.Drawing.Size(175, 17)
        Me.LLOpenConstruction.TabIndex = 4
        Me.LLOpenConstruction.TabStop = True
        Me.LLOpenConstruction.Text = "Open Construction Module"
        '
        'LLOpenStormwater
        '
        Me.LLOpenStormwater.AutoSize = True
        Me.LLOpenStormwater.Location = New System.Drawing.Point(31, 59)
        Me.LLOpenStormwater.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LLOpenStormwater.Name = "LLOpenStormwater"
        Me.LLOpenStormwater.Size = New System.Drawing.Size(225, 17)
        Me.LLOpenStormwater.TabIndex = 3
        Me.LLOpenStormwater.TabStop = True
        Me.LLOpenStormwater.Text = "Open Stormwater Facilities Module"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Panel2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 24)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(569, 506)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Inspection Summary"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.SystemColors.Control
        Me.Panel2.Controls.Add(Me.SplitContainer1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(569, 506)
        Me.Panel2.TabIndex = 0
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.IsSplitterFixed = True
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label2)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.DT2)
        Me.SplitContainer1.Panel1.Controls.Add(Me.DT1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ToolStrip1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.panSummary)
        Me.SplitContainer1.Size = New System.Drawing.Size(569, 506)
        Me.SplitContainer1.SplitterDistance = 80
        Me.SplitContainer1.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(209, 51)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 15)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Date 2"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(5, 51)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 15)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Date 1"
        '
        'DT2
        '
        Me.DT2.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DT2.Location = New System.Drawing.Point(255, 45)
        Me.DT2.Name = "DT2"
        Me.DT2.Size = New System.Drawing.Size(129, 23)
        Me.DT2.TabIndex = 2
        '
        'DT1
        '
        Me.DT1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DT1.Location = New System.Drawing.Point(52, 45)
        Me.DT1.Name = "DT1"
        Me.DT1.Size = New System.Drawing.Size(129, 23)
        Me.DT1.TabIndex = 1
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.DarkGray
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.butRefreshSummary, Me.ToolStripSeparator1, Me.cboReportDates, Me.ToolStripSeparator2, Me.butMakeReportLayer})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(569, 31)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'butRefreshSummary
        '
        Me.butRefreshSummary.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butRefreshSummary.Image = Global.PrivoVia.My.Resources.Resources.refresh
        Me.butRefreshSummary.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butRefreshSummary.Name = "butRefreshSummary"
        Me.butRefreshSummary.Size = New System.Drawing.Size(28, 28)
        Me.butRefreshSummary.Text = "ToolStripButton1"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 31)
        '
        'cboReportDates
        '
        Me.cboReportDates.Items.AddRange(New Object() {"Last 7 days", "Last 30 days", "This month", "Last month", "Custom"})
        Me.cboReportDates.Name = "cboReportDates"
        Me.cboReportDates.Size = New System.Drawing.Size(200, 31)
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 31)
        '
        'butMakeReportLayer
        '
        Me.butMakeReportLayer.Image = CType(resources.GetObject("butMakeReportLayer.Image"), System.Drawing.Image)
        Me.butMakeReportLayer.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butMakeReportLayer.Name = "butMakeReportLayer"
        Me.butMakeReportLayer.Size = New System.Drawing.Size(133, 28)
        Me.butMakeReportLayer.Text = "Make Report Layer"
        '
        'panSummary
        '
        Me.panSummary.Controls.Add(Me.TableLayoutPanel1)
        Me.panSummary.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panSummary.Location = New System.Drawing.Point(0, 0)
        Me.panSummary.Name = "panSummary"
        Me.panSummary.Size = New System.Drawing.Size(569, 422)
        Me.panSummary.TabIndex = 0
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(569, 422)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'frmMS4Manager
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(577, 534)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmMS4Manager"
        Me.Text = "frmMS4Manager"
        Me.Panel1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.Panel15.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.panSummary.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Panel15 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents chkFieldDB As System.Windows.Forms.CheckBox
    Friend WithEvents txtOperationsMdb As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtAsistPath As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents LLOpenAsist As System.Windows.Forms.LinkLabel
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents LLOpenOutfall As System.Windows.Forms.LinkLabel
    Friend WithEvents LLOpenConstruction As System.Windows.Forms.LinkLabel
    Friend WithEvents LLOpenStormwater As System.Windows.Forms.LinkLabel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents LLActivtyApp As System.Windows.Forms.LinkLabel
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents butUploadOperations As System.Windows.Forms.Button
    Friend WithEvents butDownload As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents DT2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents DT1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents butRefreshSummary As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cboReportDates As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents panSummary As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents butMakeReportLayer As System.Windows.Forms.ToolStripButton
End Class
