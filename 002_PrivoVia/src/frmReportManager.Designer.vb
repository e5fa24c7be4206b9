<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReportManager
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReportManager))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.summary = New System.Windows.Forms.TabPage()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.DT2 = New System.Windows.Forms.DateTimePicker()
        Me.DT1 = New System.Windows.Forms.DateTimePicker()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.butRefreshSummary = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.cboReportDates = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.DropForms = New System.Windows.Forms.ToolStripDropDownButton()
        Me.AllFormsItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.GroupsItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.butMakeReportLayer = New System.Windows.Forms.ToolStripButton()
        Me.panSummary = New System.Windows.Forms.Panel()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.ToolStripLM = New System.Windows.Forms.ToolStrip()
        Me.butSync = New System.Windows.Forms.ToolStripButton()
        Me.butAddReport = New System.Windows.Forms.ToolStripButton()
        Me.FireMainDropDown = New System.Windows.Forms.ToolStripDropDownButton()
        Me.reports = New System.Windows.Forms.TabPage()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.butRefreshUnsent = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.butOpenReport = New System.Windows.Forms.ToolStripButton()
        Me.butDeleteReport = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.butSendReports = New System.Windows.Forms.ToolStripButton()
        Me.preferences = New System.Windows.Forms.TabPage()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.lsvGroups = New System.Windows.Forms.ListView()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolStrip4 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.butAddGroup = New System.Windows.Forms.ToolStripButton()
        Me.butDeleteGroup = New System.Windows.Forms.ToolStripButton()
        Me.lsvForms = New System.Windows.Forms.ListView()
        Me.ToolStrip3 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.butSelectForms = New System.Windows.Forms.ToolStripButton()
        Me.Panel1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.summary.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.panSummary.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.ToolStripLM.SuspendLayout()
        Me.reports.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip2.SuspendLayout()
        Me.preferences.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        Me.ToolStrip4.SuspendLayout()
        Me.ToolStrip3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.TabControl1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(507, 502)
        Me.Panel1.TabIndex = 0
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.summary)
        Me.TabControl1.Controls.Add(Me.reports)
        Me.TabControl1.Controls.Add(Me.preferences)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(507, 502)
        Me.TabControl1.TabIndex = 0
        '
        'summary
        '
        Me.summary.Controls.Add(Me.SplitContainer1)
        Me.summary.Location = New System.Drawing.Point(4, 24)
        Me.summary.Name = "summary"
        Me.summary.Padding = New System.Windows.Forms.Padding(3)
        Me.summary.Size = New System.Drawing.Size(499, 474)
        Me.summary.TabIndex = 0
        Me.summary.Text = "Summary"
        Me.summary.UseVisualStyleBackColor = True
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
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label2)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.DT2)
        Me.SplitContainer1.Panel1.Controls.Add(Me.DT1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ToolStrip1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.panSummary)
        Me.SplitContainer1.Size = New System.Drawing.Size(493, 468)
        Me.SplitContainer1.SplitterDistance = 80
        Me.SplitContainer1.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(211, 50)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 15)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Date 2"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 50)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 15)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Date 1"
        '
        'DT2
        '
        Me.DT2.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DT2.Location = New System.Drawing.Point(257, 44)
        Me.DT2.Name = "DT2"
        Me.DT2.Size = New System.Drawing.Size(129, 23)
        Me.DT2.TabIndex = 2
        '
        'DT1
        '
        Me.DT1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DT1.Location = New System.Drawing.Point(54, 44)
        Me.DT1.Name = "DT1"
        Me.DT1.Size = New System.Drawing.Size(129, 23)
        Me.DT1.TabIndex = 1
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.DarkGray
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.butRefreshSummary, Me.ToolStripSeparator1, Me.cboReportDates, Me.ToolStripSeparator2, Me.DropForms, Me.ToolStripSeparator6, Me.butMakeReportLayer})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(493, 31)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'butRefreshSummary
        '
        Me.butRefreshSummary.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butRefreshSummary.Image = My.Resources.Resources.refresh
        Me.butRefreshSummary.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butRefreshSummary.Name = "butRefreshSummary"
        Me.butRefreshSummary.Size = New System.Drawing.Size(28, 28)
        Me.butRefreshSummary.Text = "Refresh Reports"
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
        'DropForms
        '
        Me.DropForms.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AllFormsItem, Me.ToolStripSeparator5, Me.GroupsItem, Me.ToolStripSeparator7})
        Me.DropForms.Image = My.Resources.Resources.form_green
        Me.DropForms.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.DropForms.Name = "DropForms"
        Me.DropForms.Size = New System.Drawing.Size(37, 28)
        '
        'AllFormsItem
        '
        Me.AllFormsItem.Name = "AllFormsItem"
        Me.AllFormsItem.Size = New System.Drawing.Size(124, 22)
        Me.AllFormsItem.Text = "All Forms"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(121, 6)
        '
        'GroupsItem
        '
        Me.GroupsItem.Name = "GroupsItem"
        Me.GroupsItem.Size = New System.Drawing.Size(124, 22)
        Me.GroupsItem.Text = "Groups"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(121, 6)
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 31)
        '
        'butMakeReportLayer
        '
        Me.butMakeReportLayer.Image = CType(resources.GetObject("butMakeReportLayer.Image"), System.Drawing.Image)
        Me.butMakeReportLayer.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butMakeReportLayer.Name = "butMakeReportLayer"
        Me.butMakeReportLayer.Size = New System.Drawing.Size(133, 28)
        Me.butMakeReportLayer.Text = "Make Report Layer"
        Me.butMakeReportLayer.Visible = False
        '
        'panSummary
        '
        Me.panSummary.Controls.Add(Me.SplitContainer2)
        Me.panSummary.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panSummary.Location = New System.Drawing.Point(0, 0)
        Me.panSummary.Name = "panSummary"
        Me.panSummary.Size = New System.Drawing.Size(493, 384)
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
        Me.SplitContainer2.Panel1.Controls.Add(Me.TableLayoutPanel1)
        Me.SplitContainer2.Panel1.Controls.Add(Me.ToolStripLM)
        Me.SplitContainer2.Panel2Collapsed = True
        Me.SplitContainer2.Size = New System.Drawing.Size(493, 384)
        Me.SplitContainer2.SplitterDistance = 258
        Me.SplitContainer2.TabIndex = 2
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 31)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(493, 353)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'ToolStripLM
        '
        Me.ToolStripLM.BackColor = System.Drawing.Color.DarkGray
        Me.ToolStripLM.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ToolStripLM.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.butSync, Me.butAddReport, Me.FireMainDropDown})
        Me.ToolStripLM.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripLM.Name = "ToolStripLM"
        Me.ToolStripLM.Size = New System.Drawing.Size(493, 31)
        Me.ToolStripLM.TabIndex = 0
        Me.ToolStripLM.Text = "ToolStrip2"
        '
        'butSync
        '
        Me.butSync.CheckOnClick = True
        Me.butSync.Enabled = False
        Me.butSync.Image = My.Resources.Resources.lightoff
        Me.butSync.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butSync.Name = "butSync"
        Me.butSync.Size = New System.Drawing.Size(60, 28)
        Me.butSync.Text = "Sync"
        '
        'butAddReport
        '
        Me.butAddReport.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butAddReport.Enabled = False
        Me.butAddReport.Image = CType(resources.GetObject("butAddReport.Image"), System.Drawing.Image)
        Me.butAddReport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butAddReport.Name = "butAddReport"
        Me.butAddReport.Size = New System.Drawing.Size(28, 28)
        Me.butAddReport.Text = "Add Report"
        '
        'FireMainDropDown
        '
        Me.FireMainDropDown.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.FireMainDropDown.Image = CType(resources.GetObject("FireMainDropDown.Image"), System.Drawing.Image)
        Me.FireMainDropDown.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.FireMainDropDown.Name = "FireMainDropDown"
        Me.FireMainDropDown.Size = New System.Drawing.Size(57, 28)
        Me.FireMainDropDown.Text = "Go Fire"
        '
        'reports
        '
        Me.reports.Controls.Add(Me.DataGridView1)
        Me.reports.Controls.Add(Me.ToolStrip2)
        Me.reports.Location = New System.Drawing.Point(4, 24)
        Me.reports.Name = "reports"
        Me.reports.Size = New System.Drawing.Size(499, 474)
        Me.reports.TabIndex = 1
        Me.reports.Text = "Unsent Reports"
        Me.reports.UseVisualStyleBackColor = True
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.Location = New System.Drawing.Point(0, 31)
        Me.DataGridView1.MultiSelect = False
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.Size = New System.Drawing.Size(499, 443)
        Me.DataGridView1.TabIndex = 16
        '
        'ToolStrip2
        '
        Me.ToolStrip2.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.butRefreshUnsent, Me.ToolStripSeparator3, Me.butOpenReport, Me.butDeleteReport, Me.ToolStripSeparator4, Me.butSendReports})
        Me.ToolStrip2.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(499, 31)
        Me.ToolStrip2.TabIndex = 0
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'butRefreshUnsent
        '
        Me.butRefreshUnsent.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butRefreshUnsent.Image = My.Resources.Resources.refresh
        Me.butRefreshUnsent.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butRefreshUnsent.Name = "butRefreshUnsent"
        Me.butRefreshUnsent.Size = New System.Drawing.Size(28, 28)
        Me.butRefreshUnsent.Text = "Refresh Unsent List"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 31)
        '
        'butOpenReport
        '
        Me.butOpenReport.Image = CType(resources.GetObject("butOpenReport.Image"), System.Drawing.Image)
        Me.butOpenReport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butOpenReport.Name = "butOpenReport"
        Me.butOpenReport.Size = New System.Drawing.Size(102, 28)
        Me.butOpenReport.Text = "Open Report"
        '
        'butDeleteReport
        '
        Me.butDeleteReport.Image = My.Resources.Resources.delete
        Me.butDeleteReport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butDeleteReport.Name = "butDeleteReport"
        Me.butDeleteReport.Size = New System.Drawing.Size(106, 28)
        Me.butDeleteReport.Text = "Delete Report"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 31)
        '
        'butSendReports
        '
        Me.butSendReports.Image = CType(resources.GetObject("butSendReports.Image"), System.Drawing.Image)
        Me.butSendReports.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butSendReports.Name = "butSendReports"
        Me.butSendReports.Size = New System.Drawing.Size(61, 28)
        Me.butSendReports.Text = "Send"
        '
        'preferences
        '
        Me.preferences.BackColor = System.Drawing.SystemColors.Control
        Me.preferences.Controls.Add(Me.TabControl2)
        Me.preferences.Location = New System.Drawing.Point(4, 24)
        Me.preferences.Name = "preferences"
        Me.preferences.Size = New System.Drawing.Size(499, 474)
        Me.preferences.TabIndex = 2
        Me.preferences.Text = "Preferences"
        '
        'TabControl2
        '
        Me.TabControl2.Controls.Add(Me.TabPage1)
        Me.TabControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl2.Location = New System.Drawing.Point(0, 0)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(521, 518)
        Me.TabControl2.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.SplitContainer3)
        Me.TabPage1.Location = New System.Drawing.Point(4, 24)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(513, 490)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Forms"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'SplitContainer3
        '
        Me.SplitContainer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer3.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainer3.Name = "SplitContainer3"
        '
        'SplitContainer3.Panel1
        '
        Me.SplitContainer3.Panel1.Controls.Add(Me.lsvGroups)
        Me.SplitContainer3.Panel1.Controls.Add(Me.ToolStrip4)
        '
        'SplitContainer3.Panel2
        '
        Me.SplitContainer3.Panel2.Controls.Add(Me.lsvForms)
        Me.SplitContainer3.Panel2.Controls.Add(Me.ToolStrip3)
        Me.SplitContainer3.Size = New System.Drawing.Size(507, 486)
        Me.SplitContainer3.SplitterDistance = 187
        Me.SplitContainer3.TabIndex = 0
        '
        'lsvGroups
        '
        Me.lsvGroups.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lsvGroups.LabelEdit = True
        Me.lsvGroups.Location = New System.Drawing.Point(0, 31)
        Me.lsvGroups.Name = "lsvGroups"
        Me.lsvGroups.Size = New System.Drawing.Size(187, 455)
        Me.lsvGroups.SmallImageList = Me.ImageList1
        Me.lsvGroups.TabIndex = 2
        Me.lsvGroups.UseCompatibleStateImageBehavior = False
        Me.lsvGroups.View = System.Windows.Forms.View.List
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "folder_document.png")
        Me.ImageList1.Images.SetKeyName(1, "form_green.png")
        '
        'ToolStrip4
        '
        Me.ToolStrip4.BackColor = System.Drawing.Color.DarkGray
        Me.ToolStrip4.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ToolStrip4.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel1, Me.ToolStripSeparator8, Me.butAddGroup, Me.butDeleteGroup})
        Me.ToolStrip4.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip4.Name = "ToolStrip4"
        Me.ToolStrip4.Size = New System.Drawing.Size(187, 31)
        Me.ToolStrip4.TabIndex = 1
        Me.ToolStrip4.Text = "ToolStrip4"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(45, 28)
        Me.ToolStripLabel1.Text = "Groups"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 31)
        '
        'butAddGroup
        '
        Me.butAddGroup.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butAddGroup.Image = My.Resources.Resources.add
        Me.butAddGroup.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butAddGroup.Name = "butAddGroup"
        Me.butAddGroup.Size = New System.Drawing.Size(28, 28)
        Me.butAddGroup.Text = "Add"
        '
        'butDeleteGroup
        '
        Me.butDeleteGroup.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butDeleteGroup.Image = My.Resources.Resources.delete
        Me.butDeleteGroup.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butDeleteGroup.Name = "butDeleteGroup"
        Me.butDeleteGroup.Size = New System.Drawing.Size(28, 28)
        Me.butDeleteGroup.Text = "ToolStripButton2"
        '
        'lsvForms
        '
        Me.lsvForms.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lsvForms.Location = New System.Drawing.Point(0, 31)
        Me.lsvForms.Name = "lsvForms"
        Me.lsvForms.Size = New System.Drawing.Size(316, 455)
        Me.lsvForms.SmallImageList = Me.ImageList1
        Me.lsvForms.TabIndex = 1
        Me.lsvForms.UseCompatibleStateImageBehavior = False
        Me.lsvForms.View = System.Windows.Forms.View.List
        '
        'ToolStrip3
        '
        Me.ToolStrip3.BackColor = System.Drawing.Color.DarkGray
        Me.ToolStrip3.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ToolStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel2, Me.ToolStripSeparator9, Me.butSelectForms})
        Me.ToolStrip3.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip3.Name = "ToolStrip3"
        Me.ToolStrip3.Size = New System.Drawing.Size(316, 31)
        Me.ToolStrip3.TabIndex = 0
        Me.ToolStrip3.Text = "ToolStrip3"
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Size = New System.Drawing.Size(40, 28)
        Me.ToolStripLabel2.Text = "Forms"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(6, 31)
        '
        'butSelectForms
        '
        Me.butSelectForms.Image = My.Resources.Resources.form_red
        Me.butSelectForms.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butSelectForms.Name = "butSelectForms"
        Me.butSelectForms.Size = New System.Drawing.Size(102, 28)
        Me.butSelectForms.Text = "Select Forms"
        '
        'frmReportManager
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(507, 502)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmReportManager"
        Me.Text = "frmReportManager"
        Me.Panel1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.summary.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.panSummary.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.PerformLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        Me.ToolStripLM.ResumeLayout(False)
        Me.ToolStripLM.PerformLayout()
        Me.reports.ResumeLayout(False)
        Me.reports.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.preferences.ResumeLayout(False)
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel1.PerformLayout()
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        Me.SplitContainer3.Panel2.PerformLayout()
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer3.ResumeLayout(False)
        Me.ToolStrip4.ResumeLayout(False)
        Me.ToolStrip4.PerformLayout()
        Me.ToolStrip3.ResumeLayout(False)
        Me.ToolStrip3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents summary As System.Windows.Forms.TabPage
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents DT2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents DT1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents butRefreshSummary As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cboReportDates As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents butMakeReportLayer As System.Windows.Forms.ToolStripButton
    Friend WithEvents panSummary As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ToolStripLM As System.Windows.Forms.ToolStrip
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents butSync As System.Windows.Forms.ToolStripButton
    Friend WithEvents butAddReport As System.Windows.Forms.ToolStripButton
    Friend WithEvents FireMainDropDown As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents reports As System.Windows.Forms.TabPage
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents butRefreshUnsent As System.Windows.Forms.ToolStripButton
    Friend WithEvents butOpenReport As System.Windows.Forms.ToolStripButton
    Friend WithEvents butDeleteReport As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents butSendReports As System.Windows.Forms.ToolStripButton
    Friend WithEvents DropForms As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents AllFormsItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents GroupsItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents preferences As System.Windows.Forms.TabPage
    Friend WithEvents TabControl2 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents SplitContainer3 As System.Windows.Forms.SplitContainer
    Friend WithEvents lsvGroups As System.Windows.Forms.ListView
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ToolStrip4 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents butAddGroup As System.Windows.Forms.ToolStripButton
    Friend WithEvents butDeleteGroup As System.Windows.Forms.ToolStripButton
    Friend WithEvents lsvForms As System.Windows.Forms.ListView
    Friend WithEvents ToolStrip3 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripLabel2 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents butSelectForms As System.Windows.Forms.ToolStripButton
End Class
