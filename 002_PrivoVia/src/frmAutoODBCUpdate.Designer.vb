Partial Class frmAutoODBCUpdate
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAutoODBCUpdate))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.TabControl2 = New System.Windows.Forms.TabControl
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.ListView1 = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.chkAllowPublish = New System.Windows.Forms.CheckBox
        Me.chkAllowProcessing = New System.Windows.Forms.CheckBox
        Me.Button5 = New System.Windows.Forms.Button
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.Button4 = New System.Windows.Forms.Button
        Me.labDateTime = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtAutoPublish = New System.Windows.Forms.TextBox
        Me.butPublish = New System.Windows.Forms.Button
        Me.butStop = New System.Windows.Forms.Button
        Me.butStart = New System.Windows.Forms.Button
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.butSave = New System.Windows.Forms.Button
        Me.butReload = New System.Windows.Forms.Button
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.panSummary = New System.Windows.Forms.Panel
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.panUpdateProcess = New System.Windows.Forms.Panel
        Me.TabPage7 = New System.Windows.Forms.TabPage
        Me.TreeView1 = New System.Windows.Forms.TreeView
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.buttoGsGo2 = New System.Windows.Forms.Button
        Me.butFromGsgo2 = New System.Windows.Forms.Button
        Me.butSave2 = New System.Windows.Forms.Button
        Me.butReload2 = New System.Windows.Forms.Button
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.chkASProcess = New System.Windows.Forms.CheckBox
        Me.butSaveAS = New System.Windows.Forms.Button
        Me.chkASPublish = New System.Windows.Forms.CheckBox
        Me.TabPage6 = New System.Windows.Forms.TabPage
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtThisComputer = New System.Windows.Forms.TextBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.butSaveSecurity = New System.Windows.Forms.Button
        Me.txtRestrictPublishing = New System.Windows.Forms.TextBox
        Me.txtRestrictProcesses = New System.Windows.Forms.TextBox
        Me.chkRestrictPublishing = New System.Windows.Forms.CheckBox
        Me.chkRestrictProcesses = New System.Windows.Forms.CheckBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.labelDescription = New System.Windows.Forms.ToolStripStatusLabel
        Me.labelGoUID = New System.Windows.Forms.ToolStripStatusLabel
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.butHide = New System.Windows.Forms.Button
        Me.Panel1.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.panSummary.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.TabControl2)
        Me.Panel1.Controls.Add(Me.StatusStrip1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(784, 467)
        Me.Panel1.TabIndex = 0
        '
        'TabControl2
        '
        Me.TabControl2.Controls.Add(Me.TabPage4)
        Me.TabControl2.Controls.Add(Me.TabPage2)
        Me.TabControl2.Controls.Add(Me.TabPage3)
        Me.TabControl2.Controls.Add(Me.TabPage7)
        Me.TabControl2.Controls.Add(Me.TabPage5)
        Me.TabControl2.Controls.Add(Me.TabPage6)
        Me.TabControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl2.Location = New System.Drawing.Point(0, 0)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(784, 443)
        Me.TabControl2.TabIndex = 5
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.TabPage4.Controls.Add(Me.ListView1)
        Me.TabPage4.Controls.Add(Me.Panel2)
        Me.TabPage4.Location = New System.Drawing.Point(4, 24)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(776, 415)
        Me.TabPage4.TabIndex = 2
        Me.TabPage4.Text = "Status"
        '
        'ListView1
        '
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader4, Me.ColumnHeader2, Me.ColumnHeader3})
        Me.ListView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView1.FullRowSelect = True
        Me.ListView1.GridLines = True
        Me.ListView1.HideSelection = False
        Me.ListView1.Location = New System.Drawing.Point(0, 100)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(776, 315)
        Me.ListView1.SmallImageList = Me.ImageList1
        Me.ListView1.TabIndex = 1
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Process"
        Me.ColumnHeader1.Width = 100
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Project:Form"
        Me.ColumnHeader4.Width = 200
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Status"
        Me.ColumnHeader2.Width = 100
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Warnings or Errors"
        Me.ColumnHeader3.Width = 200
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "error.png")
        Me.ImageList1.Images.SetKeyName(1, "running.png")
        Me.ImageList1.Images.SetKeyName(2, "stopped.png")
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.chkAllowPublish)
        Me.Panel2.Controls.Add(Me.chkAllowProcessing)
        Me.Panel2.Controls.Add(Me.Button5)
        Me.Panel2.Controls.Add(Me.ComboBox1)
        Me.Panel2.Controls.Add(Me.Button4)
        Me.Panel2.Controls.Add(Me.labDateTime)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.txtAutoPublish)
        Me.Panel2.Controls.Add(Me.butPublish)
        Me.Panel2.Controls.Add(Me.butStop)
        Me.Panel2.Controls.Add(Me.butStart)
        Me.Panel2.Controls.Add(Me.TextBox1)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(776, 100)
        Me.Panel2.TabIndex = 0
        '
        'chkAllowPublish
        '
        Me.chkAllowPublish.AutoSize = True
        Me.chkAllowPublish.Enabled = False
        Me.chkAllowPublish.Location = New System.Drawing.Point(359, 42)
        Me.chkAllowPublish.Name = "chkAllowPublish"
        Me.chkAllowPublish.Size = New System.Drawing.Size(98, 19)
        Me.chkAllowPublish.TabIndex = 23
        Me.chkAllowPublish.Text = "Allow Publish"
        Me.chkAllowPublish.UseVisualStyleBackColor = True
        Me.chkAllowPublish.Visible = False
        '
        'chkAllowProcessing
        '
        Me.chkAllowProcessing.AutoSize = True
        Me.chkAllowProcessing.Enabled = False
        Me.chkAllowProcessing.Location = New System.Drawing.Point(12, 3)
        Me.chkAllowProcessing.Name = "chkAllowProcessing"
        Me.chkAllowProcessing.Size = New System.Drawing.Size(116, 19)
        Me.chkAllowProcessing.TabIndex = 22
        Me.chkAllowProcessing.Text = "Allow Processing"
        Me.chkAllowProcessing.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button5.Location = New System.Drawing.Point(143, 66)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(86, 23)
        Me.Button5.TabIndex = 21
        Me.Button5.Text = "Start All"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Items.AddRange(New Object() {"1 Minutes", "5 Minutes", "10 Minutes", "15 Minutes", "30 Minutes", "1 Hours", "4 Hours"})
        Me.ComboBox1.Location = New System.Drawing.Point(731, 50)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(86, 23)
        Me.ComboBox1.TabIndex = 20
        Me.ComboBox1.Visible = False
        '
        'Button4
        '
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button4.Location = New System.Drawing.Point(643, 19)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(82, 25)
        Me.Button4.TabIndex = 19
        Me.Button4.Text = "Run Once"
        Me.Button4.UseVisualStyleBackColor = True
        Me.Button4.Visible = False
        '
        'labDateTime
        '
        Me.labDateTime.AutoSize = True
        Me.labDateTime.Location = New System.Drawing.Point(731, 29)
        Me.labDateTime.Name = "labDateTime"
        Me.labDateTime.Size = New System.Drawing.Size(16, 15)
        Me.labDateTime.TabIndex = 18
        Me.labDateTime.Text = "..."
        Me.labDateTime.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(348, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(129, 15)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "Publish Selected Layers"
        Me.Label2.Visible = False
        '
        'txtAutoPublish
        '
        Me.txtAutoPublish.Location = New System.Drawing.Point(483, 21)
        Me.txtAutoPublish.Name = "txtAutoPublish"
        Me.txtAutoPublish.ReadOnly = True
        Me.txtAutoPublish.Size = New System.Drawing.Size(153, 23)
        Me.txtAutoPublish.TabIndex = 16
        Me.txtAutoPublish.Text = "Stopped"
        Me.txtAutoPublish.Visible = False
        '
        'butPublish
        '
        Me.butPublish.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.butPublish.Location = New System.Drawing.Point(643, 50)
        Me.butPublish.Name = "butPublish"
        Me.butPublish.Size = New System.Drawing.Size(82, 25)
        Me.butPublish.TabIndex = 15
        Me.butPublish.Text = "Start / Stop"
        Me.butPublish.UseVisualStyleBackColor = True
        Me.butPublish.Visible = False
        '
        'butStop
        '
        Me.butStop.AutoSize = True
        Me.butStop.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.butStop.Image = My.Resources.Resources.stop16
        Me.butStop.Location = New System.Drawing.Point(331, 39)
        Me.butStop.Name = "butStop"
        Me.butStop.Size = New System.Drawing.Size(22, 22)
        Me.butStop.TabIndex = 3
        Me.butStop.UseVisualStyleBackColor = True
        '
        'butStart
        '
        Me.butStart.AutoSize = True
        Me.butStart.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.butStart.Image = My.Resources.Resources.play16
        Me.butStart.Location = New System.Drawing.Point(303, 38)
        Me.butStart.Name = "butStart"
        Me.butStart.Size = New System.Drawing.Size(22, 22)
        Me.butStart.TabIndex = 2
        Me.butStart.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(143, 37)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Size = New System.Drawing.Size(153, 23)
        Me.TextBox1.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(94, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Selected Process"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.SplitContainer1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 24)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(750, 448)
        Me.TabPage2.TabIndex = 0
        Me.TabPage2.Text = "Processes"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.IsSplitterFixed = True
        Me.SplitContainer1.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.SplitContainer1.Panel1.Controls.Add(Me.Button3)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Button2)
        Me.SplitContainer1.Panel1.Controls.Add(Me.butSave)
        Me.SplitContainer1.Panel1.Controls.Add(Me.butReload)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label7)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label6)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label5)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label4)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label3)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Button1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.panSummary)
        Me.SplitContainer1.Size = New System.Drawing.Size(744, 442)
        Me.SplitContainer1.SplitterDistance = 60
        Me.SplitContainer1.TabIndex = 3
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(313, 3)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(91, 33)
        Me.Button3.TabIndex = 14
        Me.Button3.Text = "To GsGo"
        Me.Button3.UseVisualStyleBackColor = True
        Me.Button3.Visible = False
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(410, 3)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(91, 33)
        Me.Button2.TabIndex = 13
        Me.Button2.Text = "From GsGo"
        Me.Button2.UseVisualStyleBackColor = True
        Me.Button2.Visible = False
        '
        'butSave
        '
        Me.butSave.Location = New System.Drawing.Point(200, 3)
        Me.butSave.Name = "butSave"
        Me.butSave.Size = New System.Drawing.Size(91, 33)
        Me.butSave.TabIndex = 12
        Me.butSave.Text = "Save"
        Me.butSave.UseVisualStyleBackColor = True
        Me.butSave.Visible = False
        '
        'butReload
        '
        Me.butReload.Location = New System.Drawing.Point(103, 3)
        Me.butReload.Name = "butReload"
        Me.butReload.Size = New System.Drawing.Size(91, 33)
        Me.butReload.TabIndex = 11
        Me.butReload.Text = "Reload"
        Me.butReload.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(107, 39)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(44, 15)
        Me.Label7.TabIndex = 10
        Me.Label7.Text = "Project"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Image = My.Resources.Resources.play16
        Me.Label6.Location = New System.Drawing.Point(79, 39)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(22, 15)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "     "
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(360, 39)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(104, 15)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "ODBC Connection"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(232, 39)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(81, 15)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Form / Report"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(5, 39)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(47, 15)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Process"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(6, 3)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(95, 33)
        Me.Button1.TabIndex = 5
        Me.Button1.Text = "Add"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'panSummary
        '
        Me.panSummary.Controls.Add(Me.SplitContainer2)
        Me.panSummary.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panSummary.Location = New System.Drawing.Point(0, 0)
        Me.panSummary.Name = "panSummary"
        Me.panSummary.Size = New System.Drawing.Size(744, 378)
        Me.panSummary.TabIndex = 0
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
        Me.SplitContainer2.Panel2Collapsed = True
        Me.SplitContainer2.Size = New System.Drawing.Size(744, 378)
        Me.SplitContainer2.SplitterDistance = 258
        Me.SplitContainer2.TabIndex = 2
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
        Me.SplitContainer3.Panel1.Controls.Add(Me.TableLayoutPanel1)
        '
        'SplitContainer3.Panel2
        '
        Me.SplitContainer3.Panel2.Controls.Add(Me.TabControl1)
        Me.SplitContainer3.Size = New System.Drawing.Size(744, 378)
        Me.SplitContainer3.SplitterDistance = 217
        Me.SplitContainer3.TabIndex = 2
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 8
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 90.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 125.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 110.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 250.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(744, 217)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(744, 157)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Location = New System.Drawing.Point(4, 24)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(736, 129)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.panUpdateProcess)
        Me.TabPage3.Location = New System.Drawing.Point(4, 24)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(750, 448)
        Me.TabPage3.TabIndex = 1
        Me.TabPage3.Text = "Inspection Update Processes"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'panUpdateProcess
        '
        Me.panUpdateProcess.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panUpdateProcess.Location = New System.Drawing.Point(3, 3)
        Me.panUpdateProcess.Name = "panUpdateProcess"
        Me.panUpdateProcess.Size = New System.Drawing.Size(744, 442)
        Me.panUpdateProcess.TabIndex = 0
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.TreeView1)
        Me.TabPage7.Controls.Add(Me.Panel6)
        Me.TabPage7.Location = New System.Drawing.Point(4, 24)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Size = New System.Drawing.Size(776, 415)
        Me.TabPage7.TabIndex = 5
        Me.TabPage7.Text = "Publishing"
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'TreeView1
        '
        Me.TreeView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeView1.Location = New System.Drawing.Point(0, 51)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.Size = New System.Drawing.Size(776, 364)
        Me.TreeView1.TabIndex = 1
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Panel6.Controls.Add(Me.buttoGsGo2)
        Me.Panel6.Controls.Add(Me.butFromGsgo2)
        Me.Panel6.Controls.Add(Me.butSave2)
        Me.Panel6.Controls.Add(Me.butReload2)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel6.Location = New System.Drawing.Point(0, 0)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(776, 51)
        Me.Panel6.TabIndex = 0
        '
        'buttoGsGo2
        '
        Me.buttoGsGo2.Location = New System.Drawing.Point(314, 6)
        Me.buttoGsGo2.Name = "buttoGsGo2"
        Me.buttoGsGo2.Size = New System.Drawing.Size(91, 33)
        Me.buttoGsGo2.TabIndex = 18
        Me.buttoGsGo2.Text = "To GsGo"
        Me.buttoGsGo2.UseVisualStyleBackColor = True
        '
        'butFromGsgo2
        '
        Me.butFromGsgo2.Location = New System.Drawing.Point(411, 6)
        Me.butFromGsgo2.Name = "butFromGsgo2"
        Me.butFromGsgo2.Size = New System.Drawing.Size(91, 33)
        Me.butFromGsgo2.TabIndex = 17
        Me.butFromGsgo2.Text = "From GsGo"
        Me.butFromGsgo2.UseVisualStyleBackColor = True
        '
        'butSave2
        '
        Me.butSave2.Location = New System.Drawing.Point(198, 6)
        Me.butSave2.Name = "butSave2"
        Me.butSave2.Size = New System.Drawing.Size(91, 33)
        Me.butSave2.TabIndex = 16
        Me.butSave2.Text = "Save"
        Me.butSave2.UseVisualStyleBackColor = True
        '
        'butReload2
        '
        Me.butReload2.Location = New System.Drawing.Point(101, 6)
        Me.butReload2.Name = "butReload2"
        Me.butReload2.Size = New System.Drawing.Size(91, 33)
        Me.butReload2.TabIndex = 15
        Me.butReload2.Text = "Reload"
        Me.butReload2.UseVisualStyleBackColor = True
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.Panel3)
        Me.TabPage5.Location = New System.Drawing.Point(4, 24)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(750, 448)
        Me.TabPage5.TabIndex = 3
        Me.TabPage5.Text = "Auto Start Settings"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Panel3.Controls.Add(Me.GroupBox1)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(750, 448)
        Me.Panel3.TabIndex = 0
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
        Me.GroupBox1.Location = New System.Drawing.Point(8, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(731, 204)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Auto Start Settings"
        '
        'Label8
        '
        Me.Label8.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.Location = New System.Drawing.Point(7, 19)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(718, 62)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "If you want the Office Processes and / or Publishing to start automatically when " & _
            "you log on to your account then check the appropriate box and click Save."
        '
        'Label9
        '
        Me.Label9.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(220, 177)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(271, 15)
        Me.Label9.TabIndex = 4
        Me.Label9.Text = "The Auto Start settings are for this computer only." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'chkASProcess
        '
        Me.chkASProcess.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.chkASProcess.AutoSize = True
        Me.chkASProcess.Location = New System.Drawing.Point(248, 90)
        Me.chkASProcess.Name = "chkASProcess"
        Me.chkASProcess.Size = New System.Drawing.Size(217, 19)
        Me.chkASProcess.TabIndex = 1
        Me.chkASProcess.Text = "Start Office Processes Automatically"
        Me.chkASProcess.UseVisualStyleBackColor = True
        '
        'butSaveAS
        '
        Me.butSaveAS.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.butSaveAS.Location = New System.Drawing.Point(248, 140)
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
        Me.chkASPublish.Location = New System.Drawing.Point(248, 115)
        Me.chkASPublish.Name = "chkASPublish"
        Me.chkASPublish.Size = New System.Drawing.Size(187, 19)
        Me.chkASPublish.TabIndex = 2
        Me.chkASPublish.Text = "Start Publishing Automatically"
        Me.chkASPublish.UseVisualStyleBackColor = True
        Me.chkASPublish.Visible = False
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.Panel5)
        Me.TabPage6.Location = New System.Drawing.Point(4, 24)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(750, 448)
        Me.TabPage6.TabIndex = 4
        Me.TabPage6.Text = "Security"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Panel5.Controls.Add(Me.Label11)
        Me.Panel5.Controls.Add(Me.txtThisComputer)
        Me.Panel5.Controls.Add(Me.GroupBox2)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.Location = New System.Drawing.Point(0, 0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(750, 448)
        Me.Panel5.TabIndex = 0
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(15, 181)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(86, 15)
        Me.Label11.TabIndex = 9
        Me.Label11.Text = "This Computer"
        '
        'txtThisComputer
        '
        Me.txtThisComputer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtThisComputer.Location = New System.Drawing.Point(144, 178)
        Me.txtThisComputer.Name = "txtThisComputer"
        Me.txtThisComputer.ReadOnly = True
        Me.txtThisComputer.Size = New System.Drawing.Size(589, 23)
        Me.txtThisComputer.TabIndex = 10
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
        Me.GroupBox2.Location = New System.Drawing.Point(8, 3)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(731, 169)
        Me.GroupBox2.TabIndex = 8
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Security"
        '
        'butSaveSecurity
        '
        Me.butSaveSecurity.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.butSaveSecurity.Location = New System.Drawing.Point(248, 123)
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
        Me.txtRestrictPublishing.Location = New System.Drawing.Point(137, 94)
        Me.txtRestrictPublishing.Name = "txtRestrictPublishing"
        Me.txtRestrictPublishing.Size = New System.Drawing.Size(587, 23)
        Me.txtRestrictPublishing.TabIndex = 5
        Me.txtRestrictPublishing.Visible = False
        '
        'txtRestrictProcesses
        '
        Me.txtRestrictProcesses.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRestrictProcesses.Location = New System.Drawing.Point(137, 69)
        Me.txtRestrictProcesses.Name = "txtRestrictProcesses"
        Me.txtRestrictProcesses.Size = New System.Drawing.Size(587, 23)
        Me.txtRestrictProcesses.TabIndex = 4
        '
        'chkRestrictPublishing
        '
        Me.chkRestrictPublishing.AutoSize = True
        Me.chkRestrictPublishing.Location = New System.Drawing.Point(10, 96)
        Me.chkRestrictPublishing.Name = "chkRestrictPublishing"
        Me.chkRestrictPublishing.Size = New System.Drawing.Size(113, 17)
        Me.chkRestrictPublishing.TabIndex = 3
        Me.chkRestrictPublishing.Text = "Restrict Publishing"
        Me.chkRestrictPublishing.UseVisualStyleBackColor = True
        Me.chkRestrictPublishing.Visible = False
        '
        'chkRestrictProcesses
        '
        Me.chkRestrictProcesses.AutoSize = True
        Me.chkRestrictProcesses.Location = New System.Drawing.Point(10, 71)
        Me.chkRestrictProcesses.Name = "chkRestrictProcesses"
        Me.chkRestrictProcesses.Size = New System.Drawing.Size(114, 17)
        Me.chkRestrictProcesses.TabIndex = 2
        Me.chkRestrictProcesses.Text = "Restrict Processes"
        Me.chkRestrictProcesses.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label10.Location = New System.Drawing.Point(7, 19)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(718, 30)
        Me.Label10.TabIndex = 1
        Me.Label10.Text = "You can restrict office processes and publishing to a specific computer (CompterN" & _
            "ame.DeviceID)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.labelDescription, Me.labelGoUID})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 443)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(784, 24)
        Me.StatusStrip1.TabIndex = 4
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'labelDescription
        '
        Me.labelDescription.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.labelDescription.BorderStyle = System.Windows.Forms.Border3DStyle.Sunken
        Me.labelDescription.Name = "labelDescription"
        Me.labelDescription.Size = New System.Drawing.Size(71, 19)
        Me.labelDescription.Text = "Description"
        '
        'labelGoUID
        '
        Me.labelGoUID.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.labelGoUID.BorderStyle = System.Windows.Forms.Border3DStyle.Sunken
        Me.labelGoUID.Name = "labelGoUID"
        Me.labelGoUID.Size = New System.Drawing.Size(45, 19)
        Me.labelGoUID.Text = "GoUID"
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.DarkGray
        Me.Panel4.Controls.Add(Me.butHide)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel4.Location = New System.Drawing.Point(0, 467)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(784, 56)
        Me.Panel4.TabIndex = 1
        '
        'butHide
        '
        Me.butHide.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butHide.Location = New System.Drawing.Point(693, 3)
        Me.butHide.Name = "butHide"
        Me.butHide.Size = New System.Drawing.Size(87, 32)
        Me.butHide.TabIndex = 0
        Me.butHide.Text = "Hide"
        Me.butHide.UseVisualStyleBackColor = True
        '
        'frmAutoODBCUpdate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 523)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel4)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmAutoODBCUpdate"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Report Monitoring"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.panSummary.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer3.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage7.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
