<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSupport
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
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.listView1 = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader()
        Me.ContextMenuLocal = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CheckAllLocal = New System.Windows.Forms.ToolStripMenuItem()
        Me.UncheckAllLocal = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteCheckLocal = New System.Windows.Forms.ToolStripMenuItem()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.ListView2 = New System.Windows.Forms.ListView()
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader7 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader8 = New System.Windows.Forms.ColumnHeader()
        Me.ContextMenuCloud = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CheckAllCloud = New System.Windows.Forms.ToolStripMenuItem()
        Me.UncheckAllCloud = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteCheckFilesCloud = New System.Windows.Forms.ToolStripMenuItem()
        Me.panFolder = New System.Windows.Forms.Panel()
        Me.labProcessComplete = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.cboFolder = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tlDeploy = New System.Windows.Forms.ToolStripButton()
        Me.tlCopytoLocal = New System.Windows.Forms.ToolStripButton()
        Me.tlImporttoLocal = New System.Windows.Forms.ToolStripButton()
        Me.tlStripMapSelected = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.cboCloudType = New System.Windows.Forms.ToolStripComboBox()
        Me.tlCloudURI = New System.Windows.Forms.ToolStripLabel()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TreeView2 = New System.Windows.Forms.TreeView()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.ListView5 = New System.Windows.Forms.ListView()
        Me.ColumnHeader9 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader10 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader11 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader12 = New System.Windows.Forms.ColumnHeader()
        Me.ListView6 = New System.Windows.Forms.ListView()
        Me.ColumnHeader13 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader14 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader15 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader16 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader17 = New System.Windows.Forms.ColumnHeader()
        Me.ListView4 = New System.Windows.Forms.ListView()
        Me.ColumnHeader18 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader19 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader20 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader21 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader22 = New System.Windows.Forms.ColumnHeader()
        Me.panPro911 = New System.Windows.Forms.Panel()
        Me.pbarUpload = New System.Windows.Forms.ProgressBar()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.butPro911DownloadField = New System.Windows.Forms.Button()
        Me.txtGeoSearchFolder = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtPro911Folder = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.ListView7 = New System.Windows.Forms.ListView()
        Me.ColumnHeader23 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader24 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader25 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader26 = New System.Windows.Forms.ColumnHeader()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.panMessages = New System.Windows.Forms.Panel()
        Me.butClearMessages = New System.Windows.Forms.Button()
        Me.butGetMessages = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        Me.ContextMenuLocal.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.ContextMenuCloud.SuspendLayout()
        Me.panFolder.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.panPro911.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panMessages.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.TabControl1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(884, 561)
        Me.Panel1.TabIndex = 0
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(884, 561)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.SplitContainer1)
        Me.TabPage1.Controls.Add(Me.panFolder)
        Me.TabPage1.Controls.Add(Me.ToolStrip1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(876, 535)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "File Transfer"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(3, 63)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.SplitContainer3)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.SplitContainer2)
        Me.SplitContainer1.Size = New System.Drawing.Size(870, 469)
        Me.SplitContainer1.SplitterDistance = 430
        Me.SplitContainer1.TabIndex = 2
        '
        'SplitContainer3
        '
        Me.SplitContainer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer3.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer3.Name = "SplitContainer3"
        '
        'SplitContainer3.Panel2
        '
        Me.SplitContainer3.Panel2.Controls.Add(Me.listView1)
        Me.SplitContainer3.Size = New System.Drawing.Size(430, 469)
        Me.SplitContainer3.SplitterDistance = 120
        Me.SplitContainer3.TabIndex = 0
        '
        'listView1
        '
        Me.listView1.CheckBoxes = True
        Me.listView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4})
        Me.listView1.ContextMenuStrip = Me.ContextMenuLocal
        Me.listView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.listView1.FullRowSelect = True
        Me.listView1.HideSelection = False
        Me.listView1.Location = New System.Drawing.Point(0, 0)
        Me.listView1.Name = "listView1"
        Me.listView1.Size = New System.Drawing.Size(306, 469)
        Me.listView1.TabIndex = 0
        Me.listView1.UseCompatibleStateImageBehavior = False
        Me.listView1.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Local File"
        Me.ColumnHeader1.Width = 160
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Modified"
        Me.ColumnHeader2.Width = 120
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Type"
        Me.ColumnHeader3.Width = 50
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Size"
        Me.ColumnHeader4.Width = 70
        '
        'ContextMenuLocal
        '
        Me.ContextMenuLocal.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CheckAllLocal, Me.UncheckAllLocal, Me.DeleteCheckLocal})
        Me.ContextMenuLocal.Name = "ContextMenuLocal"
        Me.ContextMenuLocal.Size = New System.Drawing.Size(190, 70)
        '
        'CheckAllLocal
        '
        Me.CheckAllLocal.Name = "CheckAllLocal"
        Me.CheckAllLocal.Size = New System.Drawing.Size(189, 22)
        Me.CheckAllLocal.Text = "Check All"
        '
        'UncheckAllLocal
        '
        Me.UncheckAllLocal.Name = "UncheckAllLocal"
        Me.UncheckAllLocal.Size = New System.Drawing.Size(189, 22)
        Me.UncheckAllLocal.Text = "Uncheck All"
        '
        'DeleteCheckLocal
        '
        Me.DeleteCheckLocal.Name = "DeleteCheckLocal"
        Me.DeleteCheckLocal.Size = New System.Drawing.Size(189, 22)
        Me.DeleteCheckLocal.Text = "Delete Checked Files"
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.ListView2)
        Me.SplitContainer2.Size = New System.Drawing.Size(436, 469)
        Me.SplitContainer2.SplitterDistance = 120
        Me.SplitContainer2.TabIndex = 0
        '
        'ListView2
        '
        Me.ListView2.CheckBoxes = True
        Me.ListView2.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader5, Me.ColumnHeader6, Me.ColumnHeader7, Me.ColumnHeader8})
        Me.ListView2.ContextMenuStrip = Me.ContextMenuCloud
        Me.ListView2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView2.FullRowSelect = True
        Me.ListView2.HideSelection = False
        Me.ListView2.Location = New System.Drawing.Point(0, 0)
        Me.ListView2.Name = "ListView2"
        Me.ListView2.Size = New System.Drawing.Size(312, 469)
        Me.ListView2.TabIndex = 0
        Me.ListView2.UseCompatibleStateImageBehavior = False
        Me.ListView2.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Cloud File"
        Me.ColumnHeader5.Width = 160
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Modified (UTC)"
        Me.ColumnHeader6.Width = 120
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Type"
        Me.ColumnHeader7.Width = 50
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "Size"
        Me.ColumnHeader8.Width = 70
        '
        'ContextMenuCloud
        '
        Me.ContextMenuCloud.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CheckAllCloud, Me.UncheckAllCloud, Me.DeleteCheckFilesCloud})
        Me.ContextMenuCloud.Name = "ContextMenuCloud"
        Me.ContextMenuCloud.Size = New System.Drawing.Size(190, 70)
        '
        'CheckAllCloud
        '
        Me.CheckAllCloud.Name = "CheckAllCloud"
        Me.CheckAllCloud.Size = New System.Drawing.Size(189, 22)
        Me.CheckAllCloud.Text = "Check All"
        '
        'UncheckAllCloud
        '
        Me.UncheckAllCloud.Name = "UncheckAllCloud"
        Me.UncheckAllCloud.Size = New System.Drawing.Size(189, 22)
        Me.UncheckAllCloud.Text = "Uncheck All"
        '
        'DeleteCheckFilesCloud
        '
        Me.DeleteCheckFilesCloud.Name = "DeleteCheckFilesCloud"
        Me.DeleteCheckFilesCloud.Size = New System.Drawing.Size(189, 22)
        Me.DeleteCheckFilesCloud.Text = "Delete Checked Files"
        '
        'panFolder
        '
        Me.panFolder.Controls.Add(Me.labProcessComplete)
        Me.panFolder.Controls.Add(Me.Button2)
        Me.panFolder.Controls.Add(Me.Button1)
        Me.panFolder.Controls.Add(Me.cboFolder)
        Me.panFolder.Controls.Add(Me.Label1)
        Me.panFolder.Dock = System.Windows.Forms.DockStyle.Top
        Me.panFolder.Location = New System.Drawing.Point(3, 28)
        Me.panFolder.Name = "panFolder"
        Me.panFolder.Size = New System.Drawing.Size(870, 35)
        Me.panFolder.TabIndex = 1
        '
        'labProcessComplete
        '
        Me.labProcessComplete.AutoSize = True
        Me.labProcessComplete.ForeColor = System.Drawing.Color.DarkGreen
        Me.labProcessComplete.Location = New System.Drawing.Point(640, 10)
        Me.labProcessComplete.Name = "labProcessComplete"
        Me.labProcessComplete.Size = New System.Drawing.Size(97, 13)
        Me.labProcessComplete.TabIndex = 4
        Me.labProcessComplete.Text = "Process Complete"
        Me.labProcessComplete.Visible = False
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(480, 5)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(30, 23)
        Me.Button2.TabIndex = 2
        Me.Button2.Text = "..."
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(520, 5)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(100, 23)
        Me.Button1.TabIndex = 3
        Me.Button1.Text = "Refresh"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'cboFolder
        '
        Me.cboFolder.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFolder.FormattingEnabled = True
        Me.cboFolder.Location = New System.Drawing.Point(80, 6)
        Me.cboFolder.Name = "cboFolder"
        Me.cboFolder.Size = New System.Drawing.Size(390, 21)
        Me.cboFolder.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(5, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(69, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Local Folder:"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tlDeploy, Me.tlCopytoLocal, Me.tlImporttoLocal, Me.tlStripMapSelected, Me.ToolStripSeparator1, Me.cboCloudType, Me.tlCloudURI})
        Me.ToolStrip1.Location = New System.Drawing.Point(3, 3)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(870, 25)
        Me.ToolStrip1.TabIndex = 0
        '
        'tlDeploy
        '
        Me.tlDeploy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tlDeploy.Name = "tlDeploy"
        Me.tlDeploy.Size = New System.Drawing.Size(129, 22)
        Me.tlDeploy.Text = "Upload Checked Files"
        '
        'tlCopytoLocal
        '
        Me.tlCopytoLocal.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tlCopytoLocal.Name = "tlCopytoLocal"
        Me.tlCopytoLocal.Size = New System.Drawing.Size(145, 22)
        Me.tlCopytoLocal.Text = "Download Checked Files"
        '
        'tlImporttoLocal
        '
        Me.tlImporttoLocal.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tlImporttoLocal.Name = "tlImporttoLocal"
        Me.tlImporttoLocal.Size = New System.Drawing.Size(111, 22)
        Me.tlImporttoLocal.Text = "Add Local Files..."
        '
        'tlStripMapSelected
        '
        Me.tlStripMapSelected.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tlStripMapSelected.Name = "tlStripMapSelected"
        Me.tlStripMapSelected.Size = New System.Drawing.Size(82, 22)
        Me.tlStripMapSelected.Text = "Map Selected"
        Me.tlStripMapSelected.Visible = False
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'cboCloudType
        '
        Me.cboCloudType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCloudType.Items.AddRange(New Object() {"Files", "Folders"})
        Me.cboCloudType.Name = "cboCloudType"
        Me.cboCloudType.Size = New System.Drawing.Size(100, 25)
        '
        'tlCloudURI
        '
        Me.tlCloudURI.Name = "tlCloudURI"
        Me.tlCloudURI.Size = New System.Drawing.Size(25, 22)
        Me.tlCloudURI.Text = "uri:"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.TreeView2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(876, 535)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Local Folders"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'TreeView2
        '
        Me.TreeView2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeView2.Location = New System.Drawing.Point(3, 3)
        Me.TreeView2.Name = "TreeView2"
        Me.TreeView2.Size = New System.Drawing.Size(870, 529)
        Me.TreeView2.TabIndex = 0
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.ListView5)
        Me.TabPage3.Controls.Add(Me.ListView6)
        Me.TabPage3.Controls.Add(Me.ListView4)
        Me.TabPage3.Controls.Add(Me.panPro911)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(876, 535)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Pro911 Files"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'ListView5
        '
        Me.ListView5.CheckBoxes = True
        Me.ListView5.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader9, Me.ColumnHeader10, Me.ColumnHeader11, Me.ColumnHeader12})
        Me.ListView5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView5.FullRowSelect = True
        Me.ListView5.HideSelection = False
        Me.ListView5.Location = New System.Drawing.Point(443, 73)
        Me.ListView5.Name = "ListView5"
        Me.ListView5.Size = New System.Drawing.Size(430, 459)
        Me.ListView5.TabIndex = 3
        Me.ListView5.UseCompatibleStateImageBehavior = False
        Me.ListView5.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "Cloud File"
        Me.ColumnHeader9.Width = 160
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Text = "Modified (UTC)"
        Me.ColumnHeader10.Width = 120
        '
        'ColumnHeader11
        '
        Me.ColumnHeader11.Text = "Type"
        Me.ColumnHeader11.Width = 50
        '
        'ColumnHeader12
        '
        Me.ColumnHeader12.Text = "Size"
        Me.ColumnHeader12.Width = 70
        '
        'ListView6
        '
        Me.ListView6.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader13, Me.ColumnHeader14, Me.ColumnHeader15, Me.ColumnHeader16, Me.ColumnHeader17})
        Me.ListView6.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ListView6.FullRowSelect = True
        Me.ListView6.Location = New System.Drawing.Point(3, 382)
        Me.ListView6.Name = "ListView6"
        Me.ListView6.Size = New System.Drawing.Size(440, 150)
        Me.ListView6.TabIndex = 2
        Me.ListView6.UseCompatibleStateImageBehavior = False
        Me.ListView6.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader13
        '
        Me.ColumnHeader13.Text = "Local File in Cloud"
        Me.ColumnHeader13.Width = 150
        '
        'ColumnHeader14
        '
        Me.ColumnHeader14.Text = "Folder"
        Me.ColumnHeader14.Width = 70
        '
        'ColumnHeader15
        '
        Me.ColumnHeader15.Text = "Modified"
        Me.ColumnHeader15.Width = 120
        '
        'ColumnHeader16
        '
        Me.ColumnHeader16.Text = "Type"
        Me.ColumnHeader16.Width = 40
        '
        'ColumnHeader17
        '
        Me.ColumnHeader17.Text = "Size"
        Me.ColumnHeader17.Width = 60
        '
        'ListView4
        '
        Me.ListView4.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader18, Me.ColumnHeader19, Me.ColumnHeader20, Me.ColumnHeader21, Me.ColumnHeader22})
        Me.ListView4.Dock = System.Windows.Forms.DockStyle.Left
        Me.ListView4.FullRowSelect = True
        Me.ListView4.Location = New System.Drawing.Point(3, 73)
        Me.ListView4.Name = "ListView4"
        Me.ListView4.Size = New System.Drawing.Size(440, 309)
        Me.ListView4.TabIndex = 1
        Me.ListView4.UseCompatibleStateImageBehavior = False
        Me.ListView4.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader18
        '
        Me.ColumnHeader18.Text = "Local File"
        Me.ColumnHeader18.Width = 150
        '
        'ColumnHeader19
        '
        Me.ColumnHeader19.Text = "Folder"
        Me.ColumnHeader19.Width = 70
        '
        'ColumnHeader20
        '
        Me.ColumnHeader20.Text = "Modified"
        Me.ColumnHeader20.Width = 120
        '
        'ColumnHeader21
        '
        Me.ColumnHeader21.Text = "Type"
        Me.ColumnHeader21.Width = 40
        '
        'ColumnHeader22
        '
        Me.ColumnHeader22.Text = "Size"
        Me.ColumnHeader22.Width = 60
        '
        'panPro911
        '
        Me.panPro911.Controls.Add(Me.pbarUpload)
        Me.panPro911.Controls.Add(Me.Label4)
        Me.panPro911.Controls.Add(Me.butPro911DownloadField)
        Me.panPro911.Controls.Add(Me.txtGeoSearchFolder)
        Me.panPro911.Controls.Add(Me.Label3)
        Me.panPro911.Controls.Add(Me.txtPro911Folder)
        Me.panPro911.Controls.Add(Me.Label2)
        Me.panPro911.Dock = System.Windows.Forms.DockStyle.Top
        Me.panPro911.Location = New System.Drawing.Point(3, 3)
        Me.panPro911.Name = "panPro911"
        Me.panPro911.Size = New System.Drawing.Size(870, 70)
        Me.panPro911.TabIndex = 0
        '
        'pbarUpload
        '
        Me.pbarUpload.Location = New System.Drawing.Point(640, 38)
        Me.pbarUpload.Name = "pbarUpload"
        Me.pbarUpload.Size = New System.Drawing.Size(200, 20)
        Me.pbarUpload.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.pbarUpload.TabIndex = 6
        Me.pbarUpload.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(640, 42)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(103, 13)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Download Complete"
        Me.Label4.Visible = False
        '
        'butPro911DownloadField
        '
        Me.butPro911DownloadField.Location = New System.Drawing.Point(640, 8)
        Me.butPro911DownloadField.Name = "butPro911DownloadField"
        Me.butPro911DownloadField.Size = New System.Drawing.Size(200, 23)
        Me.butPro911DownloadField.TabIndex = 4
        Me.butPro911DownloadField.Text = "Download Checked Cloud Files"
        Me.butPro911DownloadField.UseVisualStyleBackColor = True
        '
        'txtGeoSearchFolder
        '
        Me.txtGeoSearchFolder.Location = New System.Drawing.Point(120, 38)
        Me.txtGeoSearchFolder.Name = "txtGeoSearchFolder"
        Me.txtGeoSearchFolder.ReadOnly = True
        Me.txtGeoSearchFolder.Size = New System.Drawing.Size(500, 20)
        Me.txtGeoSearchFolder.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(5, 41)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(96, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "GeoSearch Folder:"
        '
        'txtPro911Folder
        '
        Me.txtPro911Folder.Location = New System.Drawing.Point(120, 10)
        Me.txtPro911Folder.Name = "txtPro911Folder"
        Me.txtPro911Folder.ReadOnly = True
        Me.txtPro911Folder.Size = New System.Drawing.Size(500, 20)
        Me.txtPro911Folder.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(5, 13)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(77, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Pro911 Folder:"
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.ListView7)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(876, 535)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Office Cloud"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'ListView7
        '
        Me.ListView7.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader23, Me.ColumnHeader24, Me.ColumnHeader25, Me.ColumnHeader26})
        Me.ListView7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView7.FullRowSelect = True
        Me.ListView7.Location = New System.Drawing.Point(3, 3)
        Me.ListView7.Name = "ListView7"
        Me.ListView7.Size = New System.Drawing.Size(870, 529)
        Me.ListView7.TabIndex = 0
        Me.ListView7.UseCompatibleStateImageBehavior = False
        Me.ListView7.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader23
        '
        Me.ColumnHeader23.Text = "Office Cloud File"
        Me.ColumnHeader23.Width = 200
        '
        'ColumnHeader24
        '
        Me.ColumnHeader24.Text = "Modified (UTC)"
        Me.ColumnHeader24.Width = 120
        '
        'ColumnHeader25
        '
        Me.ColumnHeader25.Text = "Type"
        Me.ColumnHeader25.Width = 50
        '
        'ColumnHeader26
        '
        Me.ColumnHeader26.Text = "Size"
        Me.ColumnHeader26.Width = 70
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.DataGridView1)
        Me.TabPage5.Controls.Add(Me.panMessages)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(876, 535)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Messages"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.Location = New System.Drawing.Point(3, 38)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.Size = New System.Drawing.Size(870, 494)
        Me.DataGridView1.TabIndex = 1
        '
        'panMessages
        '
        Me.panMessages.Controls.Add(Me.butClearMessages)
        Me.panMessages.Controls.Add(Me.butGetMessages)
        Me.panMessages.Dock = System.Windows.Forms.DockStyle.Top
        Me.panMessages.Location = New System.Drawing.Point(3, 3)
        Me.panMessages.Name = "panMessages"
        Me.panMessages.Size = New System.Drawing.Size(870, 35)
        Me.panMessages.TabIndex = 0
        '
        'butClearMessages
        '
        Me.butClearMessages.Location = New System.Drawing.Point(130, 5)
        Me.butClearMessages.Name = "butClearMessages"
        Me.butClearMessages.Size = New System.Drawing.Size(120, 23)
        Me.butClearMessages.TabIndex = 1
        Me.butClearMessages.Text = "Clear Messages"
        Me.butClearMessages.UseVisualStyleBackColor = True
        '
        'butGetMessages
        '
        Me.butGetMessages.Location = New System.Drawing.Point(5, 5)
        Me.butGetMessages.Name = "butGetMessages"
        Me.butGetMessages.Size = New System.Drawing.Size(120, 23)
        Me.butGetMessages.TabIndex = 0
        Me.butGetMessages.Text = "Get Messages"
        Me.butGetMessages.UseVisualStyleBackColor = True
        '
        'frmSupport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(884, 561)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "frmSupport"
        Me.Text = "GeoSync Go Support"
        Me.Panel1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer3.ResumeLayout(False)
        Me.ContextMenuLocal.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        Me.ContextMenuCloud.ResumeLayout(False)
        Me.panFolder.ResumeLayout(False)
        Me.panFolder.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.panPro911.ResumeLayout(False)
        Me.panPro911.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panMessages.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ContextMenuLocal As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CheckAllLocal As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteCheckLocal As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ContextMenuCloud As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CheckAllCloud As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UncheckAllCloud As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteCheckFilesCloud As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents panFolder As System.Windows.Forms.Panel
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tlDeploy As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlImporttoLocal As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlStripMapSelected As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader11 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader12 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader13 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader14 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader15 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader16 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader17 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader18 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader19 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader20 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader21 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader22 As System.Windows.Forms.ColumnHeader
    Friend WithEvents panPro911 As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader23 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader24 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader25 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader26 As System.Windows.Forms.ColumnHeader
    Friend WithEvents panMessages As System.Windows.Forms.Panel
    Friend WithEvents butClearMessages As System.Windows.Forms.Button
    Friend WithEvents butGetMessages As System.Windows.Forms.Button
End Class
