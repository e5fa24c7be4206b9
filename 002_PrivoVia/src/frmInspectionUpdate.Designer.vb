<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInspectionUpdate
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInspectionUpdate))
        Me.SplitContainer4 = New System.Windows.Forms.SplitContainer()
        Me.butGetProcesses = New System.Windows.Forms.Button()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.butRefreshUpdateList = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.butPrevious = New System.Windows.Forms.ToolStripButton()
        Me.lblRecords = New System.Windows.Forms.ToolStripLabel()
        Me.butNext = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.butUpdateProcess = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.butUpdateSelected = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.butEditTo = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.butEditFrom = New System.Windows.Forms.ToolStripButton()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboProcesses = New System.Windows.Forms.ComboBox()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.RadioButton6 = New System.Windows.Forms.RadioButton()
        Me.RadioButton5 = New System.Windows.Forms.RadioButton()
        Me.RadioButton4 = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.lblRecordType = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cboOverride = New System.Windows.Forms.ComboBox()
        CType(Me.SplitContainer4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer4.Panel1.SuspendLayout()
        Me.SplitContainer4.Panel2.SuspendLayout()
        Me.SplitContainer4.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer4
        '
        Me.SplitContainer4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer4.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer4.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer4.Name = "SplitContainer4"
        Me.SplitContainer4.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer4.Panel1
        '
        Me.SplitContainer4.Panel1.BackColor = System.Drawing.Color.DarkGray
        Me.SplitContainer4.Panel1.Controls.Add(Me.butGetProcesses)
        Me.SplitContainer4.Panel1.Controls.Add(Me.RadioButton3)
        Me.SplitContainer4.Panel1.Controls.Add(Me.RadioButton2)
        Me.SplitContainer4.Panel1.Controls.Add(Me.ToolStrip1)
        Me.SplitContainer4.Panel1.Controls.Add(Me.TextBox2)
        Me.SplitContainer4.Panel1.Controls.Add(Me.Label8)
        Me.SplitContainer4.Panel1.Controls.Add(Me.TextBox1)
        Me.SplitContainer4.Panel1.Controls.Add(Me.Label2)
        Me.SplitContainer4.Panel1.Controls.Add(Me.Label1)
        Me.SplitContainer4.Panel1.Controls.Add(Me.cboProcesses)
        '
        'SplitContainer4.Panel2
        '
        Me.SplitContainer4.Panel2.Controls.Add(Me.DataGridView1)
        Me.SplitContainer4.Panel2.Controls.Add(Me.lblRecordType)
        Me.SplitContainer4.Panel2.Controls.Add(Me.Panel2)
        Me.SplitContainer4.Size = New System.Drawing.Size(563, 614)
        Me.SplitContainer4.SplitterDistance = 158
        Me.SplitContainer4.SplitterWidth = 5
        Me.SplitContainer4.TabIndex = 1
        '
        'butGetProcesses
        '
        Me.butGetProcesses.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butGetProcesses.Location = New System.Drawing.Point(422, 57)
        Me.butGetProcesses.Name = "butGetProcesses"
        Me.butGetProcesses.Size = New System.Drawing.Size(114, 42)
        Me.butGetProcesses.TabIndex = 10
        Me.butGetProcesses.Text = "Get Processes"
        Me.butGetProcesses.UseVisualStyleBackColor = True
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Location = New System.Drawing.Point(159, 69)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(141, 19)
        Me.RadioButton3.TabIndex = 9
        Me.RadioButton3.Text = "Capture New Features"
        Me.RadioButton3.UseVisualStyleBackColor = True
        Me.RadioButton3.Visible = False
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Checked = True
        Me.RadioButton2.Location = New System.Drawing.Point(12, 75)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(141, 19)
        Me.RadioButton2.TabIndex = 8
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "Update Linked Record"
        Me.RadioButton2.UseVisualStyleBackColor = True
        Me.RadioButton2.Visible = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.butRefreshUpdateList, Me.ToolStripSeparator1, Me.butPrevious, Me.lblRecords, Me.butNext, Me.ToolStripSeparator2, Me.butUpdateProcess, Me.ToolStripSeparator3, Me.butUpdateSelected, Me.ToolStripSeparator4, Me.butEditTo, Me.ToolStripSeparator5, Me.butEditFrom})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 127)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(563, 31)
        Me.ToolStrip1.TabIndex = 6
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'butRefreshUpdateList
        '
        Me.butRefreshUpdateList.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butRefreshUpdateList.Image = CType(resources.GetObject("butRefreshUpdateList.Image"), System.Drawing.Image)
        Me.butRefreshUpdateList.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butRefreshUpdateList.Name = "butRefreshUpdateList"
        Me.butRefreshUpdateList.Size = New System.Drawing.Size(28, 28)
        Me.butRefreshUpdateList.Text = "Refresh Update List"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 31)
        '
        'butPrevious
        '
        Me.butPrevious.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butPrevious.Enabled = False
        Me.butPrevious.Image = CType(resources.GetObject("butPrevious.Image"), System.Drawing.Image)
        Me.butPrevious.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butPrevious.Name = "butPrevious"
        Me.butPrevious.Size = New System.Drawing.Size(28, 28)
        Me.butPrevious.Text = "Previous"
        '
        'lblRecords
        '
        Me.lblRecords.Name = "lblRecords"
        Me.lblRecords.Size = New System.Drawing.Size(36, 28)
        Me.lblRecords.Text = "0 of 0"
        '
        'butNext
        '
        Me.butNext.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butNext.Enabled = False
        Me.butNext.Image = CType(resources.GetObject("butNext.Image"), System.Drawing.Image)
        Me.butNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butNext.Name = "butNext"
        Me.butNext.Size = New System.Drawing.Size(28, 28)
        Me.butNext.Text = "Next Record"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 31)
        '
        'butUpdateProcess
        '
        Me.butUpdateProcess.Enabled = False
        Me.butUpdateProcess.Image = CType(resources.GetObject("butUpdateProcess.Image"), System.Drawing.Image)
        Me.butUpdateProcess.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butUpdateProcess.Name = "butUpdateProcess"
        Me.butUpdateProcess.Size = New System.Drawing.Size(75, 28)
        Me.butUpdateProcess.Text = "Process"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 31)
        '
        'butUpdateSelected
        '
        Me.butUpdateSelected.Enabled = False
        Me.butUpdateSelected.Image = CType(resources.GetObject("butUpdateSelected.Image"), System.Drawing.Image)
        Me.butUpdateSelected.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butUpdateSelected.Name = "butUpdateSelected"
        Me.butUpdateSelected.Size = New System.Drawing.Size(73, 28)
        Me.butUpdateSelected.Text = "Update"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 31)
        '
        'butEditTo
        '
        Me.butEditTo.Enabled = False
        Me.butEditTo.Image = CType(resources.GetObject("butEditTo.Image"), System.Drawing.Image)
        Me.butEditTo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butEditTo.Name = "butEditTo"
        Me.butEditTo.Size = New System.Drawing.Size(69, 28)
        Me.butEditTo.Text = "EditTo"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 31)
        '
        'butEditFrom
        '
        Me.butEditFrom.Enabled = False
        Me.butEditFrom.Image = CType(resources.GetObject("butEditFrom.Image"), System.Drawing.Image)
        Me.butEditFrom.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butEditFrom.Name = "butEditFrom"
        Me.butEditFrom.Size = New System.Drawing.Size(83, 28)
        Me.butEditFrom.Text = "EditFrom"
        '
        'TextBox2
        '
        Me.TextBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox2.Location = New System.Drawing.Point(74, 90)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.ReadOnly = True
        Me.TextBox2.Size = New System.Drawing.Size(342, 23)
        Me.TextBox2.TabIndex = 5
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(44, 90)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(24, 15)
        Me.Label8.TabIndex = 4
        Me.Label8.Text = "To:"
        '
        'TextBox1
        '
        Me.TextBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox1.Location = New System.Drawing.Point(74, 57)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Size = New System.Drawing.Size(342, 23)
        Me.TextBox1.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(28, 57)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(38, 15)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "From:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(18, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(50, 15)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Process:"
        '
        'cboProcesses
        '
        Me.cboProcesses.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboProcesses.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProcesses.FormattingEnabled = True
        Me.cboProcesses.Location = New System.Drawing.Point(74, 16)
        Me.cboProcesses.Name = "cboProcesses"
        Me.cboProcesses.Size = New System.Drawing.Size(462, 23)
        Me.cboProcesses.TabIndex = 0
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToResizeRows = False
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.Location = New System.Drawing.Point(0, 63)
        Me.DataGridView1.MultiSelect = False
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.Size = New System.Drawing.Size(563, 388)
        Me.DataGridView1.TabIndex = 5
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.SystemColors.Control
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.cboOverride)
        Me.Panel2.Controls.Add(Me.RadioButton6)
        Me.Panel2.Controls.Add(Me.RadioButton5)
        Me.Panel2.Controls.Add(Me.RadioButton4)
        Me.Panel2.Controls.Add(Me.RadioButton1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(563, 40)
        Me.Panel2.TabIndex = 8
        '
        'RadioButton6
        '
        Me.RadioButton6.AutoSize = True
        Me.RadioButton6.BackColor = System.Drawing.SystemColors.Control
        Me.RadioButton6.Location = New System.Drawing.Point(244, 11)
        Me.RadioButton6.Name = "RadioButton6"
        Me.RadioButton6.Size = New System.Drawing.Size(65, 19)
        Me.RadioButton6.TabIndex = 10
        Me.RadioButton6.Text = "Manual"
        Me.RadioButton6.UseVisualStyleBackColor = False
        '
        'RadioButton5
        '
        Me.RadioButton5.AutoSize = True
        Me.RadioButton5.BackColor = System.Drawing.SystemColors.Control
        Me.RadioButton5.Location = New System.Drawing.Point(163, 11)
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton5.Size = New System.Drawing.Size(75, 19)
        Me.RadioButton5.TabIndex = 9
        Me.RadioButton5.Text = "Accepted"
        Me.RadioButton5.UseVisualStyleBackColor = False
        '
        'RadioButton4
        '
        Me.RadioButton4.AutoSize = True
        Me.RadioButton4.BackColor = System.Drawing.SystemColors.Control
        Me.RadioButton4.Location = New System.Drawing.Point(87, 11)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(70, 19)
        Me.RadioButton4.TabIndex = 8
        Me.RadioButton4.Text = "Rejected"
        Me.RadioButton4.UseVisualStyleBackColor = False
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.BackColor = System.Drawing.SystemColors.Control
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Location = New System.Drawing.Point(12, 11)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(69, 19)
        Me.RadioButton1.TabIndex = 7
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "Nothing"
        Me.RadioButton1.UseVisualStyleBackColor = False
        '
        'lblRecordType
        '
        Me.lblRecordType.BackColor = System.Drawing.Color.LightGreen
        Me.lblRecordType.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblRecordType.Location = New System.Drawing.Point(0, 40)
        Me.lblRecordType.Name = "lblRecordType"
        Me.lblRecordType.Size = New System.Drawing.Size(563, 23)
        Me.lblRecordType.TabIndex = 6
        Me.lblRecordType.Text = "Linked Record"
        Me.lblRecordType.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblRecordType.Visible = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.SplitContainer4)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(563, 614)
        Me.Panel1.TabIndex = 2
        '
        'cboOverride
        '
        Me.cboOverride.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboOverride.FormattingEnabled = True
        Me.cboOverride.Items.AddRange(New Object() {"Normal", "Reject All", "Accept All"})
        Me.cboOverride.Location = New System.Drawing.Point(326, 7)
        Me.cboOverride.Name = "cboOverride"
        Me.cboOverride.Size = New System.Drawing.Size(134, 23)
        Me.cboOverride.TabIndex = 11
        '
        'frmInspectionUpdate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(563, 614)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmInspectionUpdate"
        Me.Text = "frmInspectionUpdate"
        Me.SplitContainer4.Panel1.ResumeLayout(False)
        Me.SplitContainer4.Panel1.PerformLayout()
        Me.SplitContainer4.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer4.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SplitContainer4 As System.Windows.Forms.SplitContainer
    Friend WithEvents butGetProcesses As System.Windows.Forms.Button
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents butRefreshUpdateList As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents butPrevious As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblRecords As System.Windows.Forms.ToolStripLabel
    Friend WithEvents butNext As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents butUpdateProcess As System.Windows.Forms.ToolStripButton
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboProcesses As System.Windows.Forms.ComboBox
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents lblRecordType As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents butUpdateSelected As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents butEditTo As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents butEditFrom As System.Windows.Forms.ToolStripButton
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents RadioButton6 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton5 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents cboOverride As System.Windows.Forms.ComboBox
End Class
