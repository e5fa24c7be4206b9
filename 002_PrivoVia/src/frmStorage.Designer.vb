<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStorage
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
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader()
        Me.ListView2 = New System.Windows.Forms.ListView()
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader()
        Me.panTop = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtLocalFolder = New System.Windows.Forms.TextBox()
        Me.butBrowse = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtCloudFolder = New System.Windows.Forms.TextBox()
        Me.butRefresh = New System.Windows.Forms.Button()
        Me.butUpload = New System.Windows.Forms.Button()
        Me.butDownload = New System.Windows.Forms.Button()
        Me.butDeleteCloud = New System.Windows.Forms.Button()
        Me.labStatus = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.panTop.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.SplitContainer1)
        Me.Panel1.Controls.Add(Me.panTop)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Size = New System.Drawing.Size(784, 511)
        Me.Panel1.TabIndex = 0
        Me.Panel1.Name = "Panel1"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 70)
        Me.SplitContainer1.Size = New System.Drawing.Size(784, 441)
        Me.SplitContainer1.SplitterDistance = 390
        Me.SplitContainer1.TabIndex = 1
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.ListView1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.ListView2)
        '
        'ListView1
        '
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3})
        Me.ListView1.CheckBoxes = True
        Me.ListView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView1.FullRowSelect = True
        Me.ListView1.HideSelection = False
        Me.ListView1.Location = New System.Drawing.Point(0, 0)
        Me.ListView1.Size = New System.Drawing.Size(300, 400)
        Me.ListView1.TabIndex = 0
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        Me.ListView1.Name = "ListView1"
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Local File"
        Me.ColumnHeader1.Width = 170
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Modified"
        Me.ColumnHeader2.Width = 120
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Size"
        Me.ColumnHeader3.Width = 70
        '
        'ListView2
        '
        Me.ListView2.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6})
        Me.ListView2.CheckBoxes = True
        Me.ListView2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView2.FullRowSelect = True
        Me.ListView2.HideSelection = False
        Me.ListView2.Location = New System.Drawing.Point(0, 0)
        Me.ListView2.Size = New System.Drawing.Size(300, 400)
        Me.ListView2.TabIndex = 0
        Me.ListView2.UseCompatibleStateImageBehavior = False
        Me.ListView2.View = System.Windows.Forms.View.Details
        Me.ListView2.Name = "ListView2"
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Cloud File"
        Me.ColumnHeader4.Width = 170
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Modified (UTC)"
        Me.ColumnHeader5.Width = 120
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Size"
        Me.ColumnHeader6.Width = 70
        '
        'panTop
        '
        Me.panTop.Controls.Add(Me.Label1)
        Me.panTop.Controls.Add(Me.txtLocalFolder)
        Me.panTop.Controls.Add(Me.butBrowse)
        Me.panTop.Controls.Add(Me.Label2)
        Me.panTop.Controls.Add(Me.txtCloudFolder)
        Me.panTop.Controls.Add(Me.butRefresh)
        Me.panTop.Controls.Add(Me.butUpload)
        Me.panTop.Controls.Add(Me.butDownload)
        Me.panTop.Controls.Add(Me.butDeleteCloud)
        Me.panTop.Controls.Add(Me.labStatus)
        Me.panTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.panTop.Location = New System.Drawing.Point(0, 0)
        Me.panTop.Size = New System.Drawing.Size(784, 70)
        Me.panTop.TabIndex = 0
        Me.panTop.Name = "panTop"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(5, 11)
        Me.Label1.Text = "Local Folder:"
        Me.Label1.TabIndex = 0
        Me.Label1.Name = "Label1"
        '
        'txtLocalFolder
        '
        Me.txtLocalFolder.Location = New System.Drawing.Point(75, 8)
        Me.txtLocalFolder.Size = New System.Drawing.Size(200, 20)
        Me.txtLocalFolder.TabIndex = 1
        Me.txtLocalFolder.Name = "txtLocalFolder"
        '
        'butBrowse
        '
        Me.butBrowse.Location = New System.Drawing.Point(280, 7)
        Me.butBrowse.Size = New System.Drawing.Size(30, 23)
        Me.butBrowse.Text = "..."
        Me.butBrowse.TabIndex = 2
        Me.butBrowse.UseVisualStyleBackColor = True
        Me.butBrowse.Name = "butBrowse"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(320, 11)
        Me.Label2.Text = "Cloud Folder:"
        Me.Label2.TabIndex = 3
        Me.Label2.Name = "Label2"
        '
        'txtCloudFolder
        '
        Me.txtCloudFolder.Location = New System.Drawing.Point(395, 8)
        Me.txtCloudFolder.Size = New System.Drawing.Size(150, 20)
        Me.txtCloudFolder.TabIndex = 4
        Me.txtCloudFolder.Name = "txtCloudFolder"
        '
        'butRefresh
        '
        Me.butRefresh.Location = New System.Drawing.Point(410, 38)
        Me.butRefresh.Size = New System.Drawing.Size(70, 23)
        Me.butRefresh.Text = "Refresh"
        Me.butRefresh.TabIndex = 5
        Me.butRefresh.UseVisualStyleBackColor = True
        Me.butRefresh.Name = "butRefresh"
        '
        'butUpload
        '
        Me.butUpload.Location = New System.Drawing.Point(5, 38)
        Me.butUpload.Size = New System.Drawing.Size(120, 23)
        Me.butUpload.Text = "Upload Checked"
        Me.butUpload.TabIndex = 6
        Me.butUpload.UseVisualStyleBackColor = True
        Me.butUpload.Name = "butUpload"
        '
        'butDownload
        '
        Me.butDownload.Location = New System.Drawing.Point(130, 38)
        Me.butDownload.Size = New System.Drawing.Size(130, 23)
        Me.butDownload.Text = "Download Checked"
        Me.butDownload.TabIndex = 7
        Me.butDownload.UseVisualStyleBackColor = True
        Me.butDownload.Name = "butDownload"
        '
        'butDeleteCloud
        '
        Me.butDeleteCloud.Location = New System.Drawing.Point(265, 38)
        Me.butDeleteCloud.Size = New System.Drawing.Size(140, 23)
        Me.butDeleteCloud.Text = "Delete Checked Cloud"
        Me.butDeleteCloud.TabIndex = 8
        Me.butDeleteCloud.UseVisualStyleBackColor = True
        Me.butDeleteCloud.Name = "butDeleteCloud"
        '
        'labStatus
        '
        Me.labStatus.AutoSize = True
        Me.labStatus.Location = New System.Drawing.Point(490, 43)
        Me.labStatus.Text = ""
        Me.labStatus.TabIndex = 9
        Me.labStatus.Name = "labStatus"
        '
        'frmStorage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 511)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "frmStorage"
        Me.Text = "Storage - Upload and Download"
        Me.panTop.ResumeLayout(False)
        Me.panTop.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ListView2 As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents panTop As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtLocalFolder As System.Windows.Forms.TextBox
    Friend WithEvents butBrowse As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtCloudFolder As System.Windows.Forms.TextBox
    Friend WithEvents butRefresh As System.Windows.Forms.Button
    Friend WithEvents butUpload As System.Windows.Forms.Button
    Friend WithEvents butDownload As System.Windows.Forms.Button
    Friend WithEvents butDeleteCloud As System.Windows.Forms.Button
    Friend WithEvents labStatus As System.Windows.Forms.Label
End Class
