<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNetwork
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.gridPipes = New System.Windows.Forms.DataGridView()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.gridNodesFnd = New System.Windows.Forms.DataGridView()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.gridNodesNotFnd = New System.Windows.Forms.DataGridView()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.labSummary = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.gridPipes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.gridNodesFnd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        CType(Me.gridNodesNotFnd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(484, 339)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.gridPipes)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Text = "Pipes Found"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'gridPipes
        '
        Me.gridPipes.AllowUserToAddRows = False
        Me.gridPipes.AllowUserToDeleteRows = False
        Me.gridPipes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridPipes.Name = "gridPipes"
        Me.gridPipes.ReadOnly = True
        Me.gridPipes.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.gridPipes.TabIndex = 0
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.gridNodesFnd)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Text = "Nodes Found"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'gridNodesFnd
        '
        Me.gridNodesFnd.AllowUserToAddRows = False
        Me.gridNodesFnd.AllowUserToDeleteRows = False
        Me.gridNodesFnd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridNodesFnd.Name = "gridNodesFnd"
        Me.gridNodesFnd.ReadOnly = True
        Me.gridNodesFnd.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.gridNodesFnd.TabIndex = 0
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.gridNodesNotFnd)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Text = "Nodes Not Found"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'gridNodesNotFnd
        '
        Me.gridNodesNotFnd.AllowUserToAddRows = False
        Me.gridNodesNotFnd.AllowUserToDeleteRows = False
        Me.gridNodesNotFnd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridNodesNotFnd.Name = "gridNodesNotFnd"
        Me.gridNodesNotFnd.ReadOnly = True
        Me.gridNodesNotFnd.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.gridNodesNotFnd.TabIndex = 0
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.labSummary})
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.TabIndex = 1
        '
        'labSummary
        '
        Me.labSummary.Name = "labSummary"
        Me.labSummary.Text = ""
        '
        'frmNetwork
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(484, 361)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Name = "frmNetwork"
        Me.ShowInTaskbar = False
        Me.Text = "Network"
        Me.TopMost = True
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        CType(Me.gridPipes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        CType(Me.gridNodesFnd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        CType(Me.gridNodesNotFnd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents gridPipes As System.Windows.Forms.DataGridView
    Friend WithEvents gridNodesFnd As System.Windows.Forms.DataGridView
    Friend WithEvents gridNodesNotFnd As System.Windows.Forms.DataGridView
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents labSummary As System.Windows.Forms.ToolStripStatusLabel
End Class
