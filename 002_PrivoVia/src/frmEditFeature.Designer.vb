<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEditFeature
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEditFeature))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tlCancel = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tlClose = New System.Windows.Forms.ToolStripButton()
        Me.tlUpdate = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tlDelete = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.butPrint = New System.Windows.Forms.ToolStripButton()
        Me.Tools = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ClearAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShowAllFieldsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ShowFieldOptionButtonsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblODBCActive = New System.Windows.Forms.ToolStripLabel()
        Me.butBrowseRecords = New System.Windows.Forms.ToolStripButton()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.labEditTable = New System.Windows.Forms.ToolStripStatusLabel()
        Me.labStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.labLastReportDate = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Panel1.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.TableLayoutPanel1)
        Me.Panel1.Controls.Add(Me.DataGridView1)
        Me.Panel1.Controls.Add(Me.ToolStrip1)
        Me.Panel1.Controls.Add(Me.StatusStrip1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(619, 516)
        Me.Panel1.TabIndex = 0
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoScroll = True
        Me.TableLayoutPanel1.AutoScrollMargin = New System.Drawing.Size(20, 0)
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.DarkGray
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 233.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(24, 151)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(533, 255)
        Me.TableLayoutPanel1.TabIndex = 4
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Location = New System.Drawing.Point(422, 82)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.Size = New System.Drawing.Size(395, 528)
        Me.DataGridView1.TabIndex = 1
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tlCancel, Me.ToolStripSeparator1, Me.tlClose, Me.tlUpdate, Me.ToolStripSeparator4, Me.tlDelete, Me.ToolStripSeparator2, Me.butPrint, Me.butBrowseRecords, Me.Tools, Me.lblODBCActive})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(619, 31)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tlCancel
        '
        Me.tlCancel.Image = CType(resources.GetObject("tlCancel.Image"), System.Drawing.Image)
        Me.tlCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlCancel.Name = "tlCancel"
        Me.tlCancel.Size = New System.Drawing.Size(71, 28)
        Me.tlCancel.Text = "Cancel"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 31)
        '
        'tlClose
        '
        Me.tlClose.Image = CType(resources.GetObject("tlClose.Image"), System.Drawing.Image)
        Me.tlClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlClose.Name = "tlClose"
        Me.tlClose.Size = New System.Drawing.Size(114, 28)
        Me.tlClose.Text = "Close and Save"
        '
        'tlUpdate
        '
        Me.tlUpdate.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tlUpdate.Image = CType(resources.GetObject("tlUpdate.Image"), System.Drawing.Image)
        Me.tlUpdate.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlUpdate.Name = "tlUpdate"
        Me.tlUpdate.Size = New System.Drawing.Size(28, 28)
        Me.tlUpdate.Text = "Update"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 31)
        '
        'tlDelete
        '
        Me.tlDelete.Image = CType(resources.GetObject("tlDelete.Image"), System.Drawing.Image)
        Me.tlDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlDelete.Name = "tlDelete"
        Me.tlDelete.Size = New System.Drawing.Size(68, 28)
        Me.tlDelete.Text = "Delete"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 31)
        '
        'butPrint
        '
        Me.butPrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butPrint.Image = CType(resources.GetObject("butPrint.Image"), System.Drawing.Image)
        Me.butPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butPrint.Name = "butPrint"
        Me.butPrint.Size = New System.Drawing.Size(28, 28)
        Me.butPrint.Text = "Print"
        Me.butPrint.Visible = False
        '
        'Tools
        '
        Me.Tools.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Tools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ClearAllToolStripMenuItem, Me.ShowAllFieldsToolStripMenuItem, Me.ToolStripSeparator3, Me.ShowFieldOptionButtonsToolStripMenuItem})
        Me.Tools.Image = CType(resources.GetObject("Tools.Image"), System.Drawing.Image)
        Me.Tools.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Tools.Name = "Tools"
        Me.Tools.Size = New System.Drawing.Size(37, 28)
        Me.Tools.Text = "Tools"
        '
        'ClearAllToolStripMenuItem
        '
        Me.ClearAllToolStripMenuItem.Name = "ClearAllToolStripMenuItem"
        Me.ClearAllToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.ClearAllToolStripMenuItem.Text = "Clear All"
        Me.ClearAllToolStripMenuItem.Visible = False
        '
        'ShowAllFieldsToolStripMenuItem
        '
        Me.ShowAllFieldsToolStripMenuItem.CheckOnClick = True
        Me.ShowAllFieldsToolStripMenuItem.Name = "ShowAllFieldsToolStripMenuItem"
        Me.ShowAllFieldsToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.ShowAllFieldsToolStripMenuItem.Text = "Show All Fields"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(180, 6)
        '
        'ShowFieldOptionButtonsToolStripMenuItem
        '
        Me.ShowFieldOptionButtonsToolStripMenuItem.CheckOnClick = True
        Me.ShowFieldOptionButtonsToolStripMenuItem.Name = "ShowFieldOptionButtonsToolStripMenuItem"
        Me.ShowFieldOptionButtonsToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.ShowFieldOptionButtonsToolStripMenuItem.Text = "Field Option Buttons"
        '
        'lblODBCActive
        '
        Me.lblODBCActive.ForeColor = System.Drawing.Color.ForestGreen
        Me.lblODBCActive.Name = "lblODBCActive"
        Me.lblODBCActive.Size = New System.Drawing.Size(75, 28)
        Me.lblODBCActive.Text = "ODBC Active"
        '
        'butBrowseRecords
        '
        Me.butBrowseRecords.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butBrowseRecords.Image = CType(resources.GetObject("butBrowseRecords.Image"), System.Drawing.Image)
        Me.butBrowseRecords.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butBrowseRecords.Name = "butBrowseRecords"
        Me.butBrowseRecords.Size = New System.Drawing.Size(28, 28)
        Me.butBrowseRecords.Text = "Browse"
        Me.butBrowseRecords.Visible = False
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.labEditTable, Me.labStatus, Me.labLastReportDate})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 492)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Padding = New System.Windows.Forms.Padding(1, 0, 16, 0)
        Me.StatusStrip1.Size = New System.Drawing.Size(619, 24)
        Me.StatusStrip1.TabIndex = 5
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'labEditTable
        '
        Me.labEditTable.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.labEditTable.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenInner
        Me.labEditTable.Name = "labEditTable"
        Me.labEditTable.Size = New System.Drawing.Size(60, 19)
        Me.labEditTable.Text = "EditTable"
        '
        'labStatus
        '
        Me.labStatus.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.labStatus.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenInner
        Me.labStatus.Name = "labStatus"
        Me.labStatus.Size = New System.Drawing.Size(43, 19)
        Me.labStatus.Text = "Status"
        '
        'labLastReportDate
        '
        Me.labLastReportDate.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.labLastReportDate.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenInner
        Me.labLastReportDate.Name = "labLastReportDate"
        Me.labLastReportDate.Size = New System.Drawing.Size(91, 19)
        Me.labLastReportDate.Text = "LastReportDate"
        '
        'frmEditFeature
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(619, 516)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Name = "frmEditFeature"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Edit Feature"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tlClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tlUpdate As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tlDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents Tools As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ClearAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tlCancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblODBCActive As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ShowFieldOptionButtonsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents labEditTable As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents labStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents labLastReportDate As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents butPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents ShowAllFieldsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents butBrowseRecords As System.Windows.Forms.ToolStripButton
End Class
