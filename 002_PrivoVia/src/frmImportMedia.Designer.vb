<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportMedia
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
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.chkDeleteField = New System.Windows.Forms.CheckBox()
        Me.radUpdate = New System.Windows.Forms.RadioButton()
        Me.radAdd = New System.Windows.Forms.RadioButton()
        Me.butMasterPath = New System.Windows.Forms.Button()
        Me.txtMasterPath = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.butFieldPath = New System.Windows.Forms.Button()
        Me.txtFieldSource = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.SplitContainer1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(450, 512)
        Me.Panel1.TabIndex = 0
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
        Me.SplitContainer1.Panel1.Controls.Add(Me.ProgressBar1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Button1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.chkDeleteField)
        Me.SplitContainer1.Panel1.Controls.Add(Me.radUpdate)
        Me.SplitContainer1.Panel1.Controls.Add(Me.radAdd)
        Me.SplitContainer1.Panel1.Controls.Add(Me.butMasterPath)
        Me.SplitContainer1.Panel1.Controls.Add(Me.txtMasterPath)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label2)
        Me.SplitContainer1.Panel1.Controls.Add(Me.butFieldPath)
        Me.SplitContainer1.Panel1.Controls.Add(Me.txtFieldSource)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label1)
        Me.SplitContainer1.Size = New System.Drawing.Size(450, 512)
        Me.SplitContainer1.SplitterDistance = 280
        Me.SplitContainer1.TabIndex = 0
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ProgressBar1.Location = New System.Drawing.Point(0, 262)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(450, 18)
        Me.ProgressBar1.TabIndex = 11
        Me.ProgressBar1.Visible = False
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.Button1.Location = New System.Drawing.Point(329, 226)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(92, 30)
        Me.Button1.TabIndex = 10
        Me.Button1.Text = "Import Media"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'chkDeleteField
        '
        Me.chkDeleteField.AutoSize = True
        Me.chkDeleteField.Location = New System.Drawing.Point(72, 194)
        Me.chkDeleteField.Name = "chkDeleteField"
        Me.chkDeleteField.Size = New System.Drawing.Size(252, 19)
        Me.chkDeleteField.TabIndex = 9
        Me.chkDeleteField.Text = "Delete files from Field Source after copying"
        Me.chkDeleteField.UseVisualStyleBackColor = True
        '
        'radUpdate
        '
        Me.radUpdate.AutoSize = True
        Me.radUpdate.Location = New System.Drawing.Point(72, 156)
        Me.radUpdate.Name = "radUpdate"
        Me.radUpdate.Size = New System.Drawing.Size(239, 19)
        Me.radUpdate.TabIndex = 8
        Me.radUpdate.Text = "Add and update media to Master folder  "
        Me.radUpdate.UseVisualStyleBackColor = True
        '
        'radAdd
        '
        Me.radAdd.AutoSize = True
        Me.radAdd.Checked = True
        Me.radAdd.Location = New System.Drawing.Point(72, 131)
        Me.radAdd.Name = "radAdd"
        Me.radAdd.Size = New System.Drawing.Size(221, 19)
        Me.radAdd.TabIndex = 7
        Me.radAdd.TabStop = True
        Me.radAdd.Text = "Only add new media to Master folder"
        Me.radAdd.UseVisualStyleBackColor = True
        '
        'butMasterPath
        '
        Me.butMasterPath.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.butMasterPath.Location = New System.Drawing.Point(369, 92)
        Me.butMasterPath.Name = "butMasterPath"
        Me.butMasterPath.Size = New System.Drawing.Size(52, 23)
        Me.butMasterPath.TabIndex = 6
        Me.butMasterPath.Text = "..."
        Me.butMasterPath.UseVisualStyleBackColor = True
        '
        'txtMasterPath
        '
        Me.txtMasterPath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.txtMasterPath.Location = New System.Drawing.Point(29, 92)
        Me.txtMasterPath.Name = "txtMasterPath"
        Me.txtMasterPath.Size = New System.Drawing.Size(334, 23)
        Me.txtMasterPath.TabIndex = 5
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(26, 74)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(109, 15)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Master Source Path"
        '
        'butFieldPath
        '
        Me.butFieldPath.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.butFieldPath.Location = New System.Drawing.Point(369, 34)
        Me.butFieldPath.Name = "butFieldPath"
        Me.butFieldPath.Size = New System.Drawing.Size(52, 23)
        Me.butFieldPath.TabIndex = 3
        Me.butFieldPath.Text = "..."
        Me.butFieldPath.UseVisualStyleBackColor = True
        '
        'txtFieldSource
        '
        Me.txtFieldSource.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.txtFieldSource.Location = New System.Drawing.Point(29, 34)
        Me.txtFieldSource.Name = "txtFieldSource"
        Me.txtFieldSource.Size = New System.Drawing.Size(334, 23)
        Me.txtFieldSource.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(26, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(98, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Field Source Path"
        '
        'frmImportMedia
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7!, 15!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(450, 512)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Name = "frmImportMedia"
        Me.Text = "frmImportMedia"
        Me.Panel1.ResumeLayout(false)
        Me.SplitContainer1.Panel1.ResumeLayout(false)
        Me.SplitContainer1.Panel1.PerformLayout
        CType(Me.SplitContainer1,System.ComponentModel.ISupportInitialize).EndInit
        Me.SplitContainer1.ResumeLayout(false)
        Me.ResumeLayout(false)

End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents txtFieldSource As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents butFieldPath As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents chkDeleteField As System.Windows.Forms.CheckBox
    Friend WithEvents radUpdate As System.Windows.Forms.RadioButton
    Friend WithEvents radAdd As System.Windows.Forms.RadioButton
    Friend WithEvents butMasterPath As System.Windows.Forms.Button
    Friend WithEvents txtMasterPath As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
End Class
