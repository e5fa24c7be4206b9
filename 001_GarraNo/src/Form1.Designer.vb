<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
		Me.Panel1 = New System.Windows.Forms.Panel()
		Me.TabControl1 = New System.Windows.Forms.TabControl()
		Me.TabPage3 = New System.Windows.Forms.TabPage()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.txtTitle2 = New System.Windows.Forms.TextBox()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.txtTitle = New System.Windows.Forms.TextBox()
		Me.TabPage1 = New System.Windows.Forms.TabPage()
		Me.rtfCntrl = New ValreRenRichTextBoxPrintCntrl.ValreRenRichTextBoxPrintCtrl.RichTextBoxPrintCtrl()
		Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
		Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
		Me.butPageSetup = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
		Me.butPrintPreview = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
		Me.butPrint = New System.Windows.Forms.ToolStripButton()
		Me.butPrevious = New System.Windows.Forms.ToolStripButton()
		Me.butNext = New System.Windows.Forms.ToolStripButton()
		Me.butGenerateAll = New System.Windows.Forms.ToolStripButton()
		Me.TabPage2 = New System.Windows.Forms.TabPage()
		Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
		Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
		Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
		Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
		Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog()
		Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
		Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
		Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
		Me.TrackBar1 = New System.Windows.Forms.TrackBar()
		Me.Label3 = New System.Windows.Forms.Label()
		Me.Panel1.SuspendLayout()
		Me.TabControl1.SuspendLayout()
		Me.TabPage3.SuspendLayout()
		Me.TabPage1.SuspendLayout()
		Me.ToolStrip1.SuspendLayout()
		Me.TabPage2.SuspendLayout()
		CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SplitContainer1.Panel1.SuspendLayout()
		Me.SplitContainer1.Panel2.SuspendLayout()
		Me.SplitContainer1.SuspendLayout()
		CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'Panel1
		'
		Me.Panel1.Controls.Add(Me.TabControl1)
		Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
		Me.Panel1.Location = New System.Drawing.Point(0, 0)
		Me.Panel1.Name = "Panel1"
		Me.Panel1.Size = New System.Drawing.Size(733, 507)
		Me.Panel1.TabIndex = 0
		'
		'TabControl1
		'
		Me.TabControl1.Controls.Add(Me.TabPage3)
		Me.TabControl1.Controls.Add(Me.TabPage1)
		Me.TabControl1.Controls.Add(Me.TabPage2)
		Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
		Me.TabControl1.Location = New System.Drawing.Point(0, 0)
		Me.TabControl1.Name = "TabControl1"
		Me.TabControl1.SelectedIndex = 0
		Me.TabControl1.Size = New System.Drawing.Size(733, 507)
		Me.TabControl1.TabIndex = 0
		'
		'TabPage3
		'
		Me.TabPage3.BackColor = System.Drawing.SystemColors.ButtonFace
		Me.TabPage3.Controls.Add(Me.Label3)
		Me.TabPage3.Controls.Add(Me.TrackBar1)
		Me.TabPage3.Controls.Add(Me.Label2)
		Me.TabPage3.Controls.Add(Me.txtTitle2)
		Me.TabPage3.Controls.Add(Me.Label1)
		Me.TabPage3.Controls.Add(Me.txtTitle)
		Me.TabPage3.Location = New System.Drawing.Point(4, 24)
		Me.TabPage3.Name = "TabPage3"
		Me.TabPage3.Size = New System.Drawing.Size(725, 479)
		Me.TabPage3.TabIndex = 2
		Me.TabPage3.Text = "Title"
		'
		'Label2
		'
		Me.Label2.AutoSize = True
		Me.Label2.Location = New System.Drawing.Point(22, 140)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(39, 15)
		Me.Label2.TabIndex = 3
		Me.Label2.Text = "Title 2"
		'
		'txtTitle2
		'
		Me.txtTitle2.Location = New System.Drawing.Point(25, 158)
		Me.txtTitle2.Name = "txtTitle2"
		Me.txtTitle2.Size = New System.Drawing.Size(403, 23)
		Me.txtTitle2.TabIndex = 2
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.Location = New System.Drawing.Point(22, 66)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(39, 15)
		Me.Label1.TabIndex = 1
		Me.Label1.Text = "Title 1"
		'
		'txtTitle
		'
		Me.txtTitle.Location = New System.Drawing.Point(25, 84)
		Me.txtTitle.Name = "txtTitle"
		Me.txtTitle.Size = New System.Drawing.Size(403, 23)
		Me.txtTitle.TabIndex = 0
		Me.txtTitle.Text = "DalneRex Go Report"
		'
		'TabPage1
		'
		Me.TabPage1.Controls.Add(Me.rtfCntrl)
		Me.TabPage1.Controls.Add(Me.StatusStrip1)
		Me.TabPage1.Controls.Add(Me.ToolStrip1)
		Me.TabPage1.Location = New System.Drawing.Point(4, 24)
		Me.TabPage1.Name = "TabPage1"
		Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
		Me.TabPage1.Size = New System.Drawing.Size(725, 479)
		Me.TabPage1.TabIndex = 0
		Me.TabPage1.Text = "Report"
		Me.TabPage1.UseVisualStyleBackColor = True
		'
		'rtfCntrl
		'
		Me.rtfCntrl.Dock = System.Windows.Forms.DockStyle.Fill
		Me.rtfCntrl.Location = New System.Drawing.Point(3, 34)
		Me.rtfCntrl.Name = "rtfCntrl"
		Me.rtfCntrl.Size = New System.Drawing.Size(719, 420)
		Me.rtfCntrl.TabIndex = 1
		Me.rtfCntrl.Text = ""
		'
		'StatusStrip1
		'
		Me.StatusStrip1.Location = New System.Drawing.Point(3, 454)
		Me.StatusStrip1.Name = "StatusStrip1"
		Me.StatusStrip1.Size = New System.Drawing.Size(719, 22)
		Me.StatusStrip1.TabIndex = 2
		Me.StatusStrip1.Text = "StatusStrip1"
		'
		'ToolStrip1
		'
		Me.ToolStrip1.BackColor = System.Drawing.Color.DarkGray
		Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(24, 24)
		Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.butPageSetup, Me.ToolStripSeparator1, Me.butPrintPreview, Me.ToolStripSeparator2, Me.butPrint, Me.butPrevious, Me.butNext, Me.butGenerateAll})
		Me.ToolStrip1.Location = New System.Drawing.Point(3, 3)
		Me.ToolStrip1.Name = "ToolStrip1"
		Me.ToolStrip1.Size = New System.Drawing.Size(719, 31)
		Me.ToolStrip1.TabIndex = 0
		Me.ToolStrip1.Text = "ToolStrip1"
		'
		'butPageSetup
		'
		Me.butPageSetup.Image = CType(resources.GetObject("butPageSetup.Image"), System.Drawing.Image)
		Me.butPageSetup.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.butPageSetup.Name = "butPageSetup"
		Me.butPageSetup.Size = New System.Drawing.Size(94, 28)
		Me.butPageSetup.Text = "Page Setup"
		'
		'ToolStripSeparator1
		'
		Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
		Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 31)
		'
		'butPrintPreview
		'
		Me.butPrintPreview.Image = CType(resources.GetObject("butPrintPreview.Image"), System.Drawing.Image)
		Me.butPrintPreview.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.butPrintPreview.Name = "butPrintPreview"
		Me.butPrintPreview.Size = New System.Drawing.Size(104, 28)
		Me.butPrintPreview.Text = "Print Preview"
		'
		'ToolStripSeparator2
		'
		Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
		Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 31)
		'
		'butPrint
		'
		Me.butPrint.Image = CType(resources.GetObject("butPrint.Image"), System.Drawing.Image)
		Me.butPrint.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.butPrint.Name = "butPrint"
		Me.butPrint.Size = New System.Drawing.Size(60, 28)
		Me.butPrint.Text = "Print"
		'
		'butPrevious
		'
		Me.butPrevious.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.butPrevious.Image = CType(resources.GetObject("butPrevious.Image"), System.Drawing.Image)
		Me.butPrevious.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.butPrevious.Name = "butPrevious"
		Me.butPrevious.Size = New System.Drawing.Size(28, 28)
		Me.butPrevious.Text = "Previous"
		Me.butPrevious.Visible = False
		'
		'butNext
		'
		Me.butNext.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.butNext.Image = CType(resources.GetObject("butNext.Image"), System.Drawing.Image)
		Me.butNext.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.butNext.Name = "butNext"
		Me.butNext.Size = New System.Drawing.Size(28, 28)
		Me.butNext.Text = "Next"
		Me.butNext.Visible = False
		'
		'butGenerateAll
		'
		Me.butGenerateAll.Image = CType(resources.GetObject("butGenerateAll.Image"), System.Drawing.Image)
		Me.butGenerateAll.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.butGenerateAll.Name = "butGenerateAll"
		Me.butGenerateAll.Size = New System.Drawing.Size(92, 28)
		Me.butGenerateAll.Text = "All Reports"
		Me.butGenerateAll.Visible = False
		'
		'TabPage2
		'
		Me.TabPage2.Controls.Add(Me.SplitContainer1)
		Me.TabPage2.Controls.Add(Me.ToolStrip2)
		Me.TabPage2.Location = New System.Drawing.Point(4, 24)
		Me.TabPage2.Name = "TabPage2"
		Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
		Me.TabPage2.Size = New System.Drawing.Size(725, 479)
		Me.TabPage2.TabIndex = 1
		Me.TabPage2.Text = "Data"
		Me.TabPage2.UseVisualStyleBackColor = True
		'
		'SplitContainer1
		'
		Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
		Me.SplitContainer1.Location = New System.Drawing.Point(3, 28)
		Me.SplitContainer1.Name = "SplitContainer1"
		Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
		'
		'SplitContainer1.Panel1
		'
		Me.SplitContainer1.Panel1.Controls.Add(Me.TableLayoutPanel1)
		'
		'SplitContainer1.Panel2
		'
		Me.SplitContainer1.Panel2.Controls.Add(Me.TableLayoutPanel2)
		Me.SplitContainer1.Size = New System.Drawing.Size(719, 448)
		Me.SplitContainer1.SplitterDistance = 290
		Me.SplitContainer1.TabIndex = 0
		'
		'TableLayoutPanel1
		'
		Me.TableLayoutPanel1.AutoScroll = True
		Me.TableLayoutPanel1.AutoScrollMargin = New System.Drawing.Size(20, 0)
		Me.TableLayoutPanel1.AutoSize = True
		Me.TableLayoutPanel1.BackColor = System.Drawing.Color.DarkGray
		Me.TableLayoutPanel1.ColumnCount = 4
		Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
		Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
		Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
		Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
		Me.TableLayoutPanel1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
		Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
		Me.TableLayoutPanel1.RowCount = 1
		Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.TableLayoutPanel1.Size = New System.Drawing.Size(719, 290)
		Me.TableLayoutPanel1.TabIndex = 7
		'
		'TableLayoutPanel2
		'
		Me.TableLayoutPanel2.ColumnCount = 4
		Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
		Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
		Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
		Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
		Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
		Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
		Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
		Me.TableLayoutPanel2.RowCount = 1
		Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.TableLayoutPanel2.Size = New System.Drawing.Size(719, 154)
		Me.TableLayoutPanel2.TabIndex = 0
		'
		'ToolStrip2
		'
		Me.ToolStrip2.BackColor = System.Drawing.Color.DarkGray
		Me.ToolStrip2.ImageScalingSize = New System.Drawing.Size(24, 24)
		Me.ToolStrip2.Location = New System.Drawing.Point(3, 3)
		Me.ToolStrip2.Name = "ToolStrip2"
		Me.ToolStrip2.Size = New System.Drawing.Size(719, 25)
		Me.ToolStrip2.TabIndex = 1
		Me.ToolStrip2.Text = "ToolStrip2"
		'
		'PageSetupDialog1
		'
		Me.PageSetupDialog1.Document = Me.PrintDocument1
		'
		'PrintPreviewDialog1
		'
		Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
		Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
		Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
		Me.PrintPreviewDialog1.Document = Me.PrintDocument1
		Me.PrintPreviewDialog1.Enabled = True
		Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
		Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
		Me.PrintPreviewDialog1.Visible = False
		'
		'PrintDialog1
		'
		Me.PrintDialog1.Document = Me.PrintDocument1
		Me.PrintDialog1.UseEXDialog = True
		'
		'TrackBar1
		'
		Me.TrackBar1.BackColor = System.Drawing.Color.Gray
		Me.TrackBar1.LargeChange = 1
		Me.TrackBar1.Location = New System.Drawing.Point(25, 240)
		Me.TrackBar1.Maximum = 2
		Me.TrackBar1.Name = "TrackBar1"
		Me.TrackBar1.Size = New System.Drawing.Size(403, 45)
		Me.TrackBar1.TabIndex = 4
		'
		'Label3
		'
		Me.Label3.AutoSize = True
		Me.Label3.Location = New System.Drawing.Point(22, 222)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(105, 15)
		Me.Label3.TabIndex = 5
		Me.Label3.Text = "Report Field Width"
		'
		'Form1
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(733, 507)
		Me.Controls.Add(Me.Panel1)
		Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Name = "Form1"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "DalneRex Go Generic Print"
		Me.Panel1.ResumeLayout(False)
		Me.TabControl1.ResumeLayout(False)
		Me.TabPage3.ResumeLayout(False)
		Me.TabPage3.PerformLayout()
		Me.TabPage1.ResumeLayout(False)
		Me.TabPage1.PerformLayout()
		Me.ToolStrip1.ResumeLayout(False)
		Me.ToolStrip1.PerformLayout()
		Me.TabPage2.ResumeLayout(False)
		Me.TabPage2.PerformLayout()
		Me.SplitContainer1.Panel1.ResumeLayout(False)
		Me.SplitContainer1.Panel1.PerformLayout()
		Me.SplitContainer1.Panel2.ResumeLayout(False)
		CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.SplitContainer1.ResumeLayout(False)
		CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents Panel1 As System.Windows.Forms.Panel
	Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
	Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
	Friend WithEvents rtfCntrl As ValreRenRichTextBoxPrintCntrl.ValreRenRichTextBoxPrintCtrl.RichTextBoxPrintCtrl
	Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
	Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
	Friend WithEvents butPageSetup As System.Windows.Forms.ToolStripButton
	Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents butPrintPreview As System.Windows.Forms.ToolStripButton
	Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents butPrint As System.Windows.Forms.ToolStripButton
	Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
	Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
	Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
	Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
	Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
	Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
	Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
	Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
	Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
	Friend WithEvents butPrevious As System.Windows.Forms.ToolStripButton
	Friend WithEvents butNext As System.Windows.Forms.ToolStripButton
	Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents txtTitle2 As System.Windows.Forms.TextBox
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents txtTitle As System.Windows.Forms.TextBox
	Friend WithEvents butGenerateAll As System.Windows.Forms.ToolStripButton
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents TrackBar1 As System.Windows.Forms.TrackBar

End Class
