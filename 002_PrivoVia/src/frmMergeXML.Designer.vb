<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMergeXML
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboLayer1 = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboLayer2 = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtNewLayer = New System.Windows.Forms.TextBox()
        Me.butMerge = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(44, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Layer 1"
        '
        'cboLayer1
        '
        Me.cboLayer1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLayer1.FormattingEnabled = True
        Me.cboLayer1.Location = New System.Drawing.Point(14, 30)
        Me.cboLayer1.Name = "cboLayer1"
        Me.cboLayer1.Size = New System.Drawing.Size(400, 23)
        Me.cboLayer1.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 62)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(44, 15)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Layer 2"
        '
        'cboLayer2
        '
        Me.cboLayer2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLayer2.FormattingEnabled = True
        Me.cboLayer2.Location = New System.Drawing.Point(14, 80)
        Me.cboLayer2.Name = "cboLayer2"
        Me.cboLayer2.Size = New System.Drawing.Size(400, 23)
        Me.cboLayer2.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 112)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(96, 15)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "New Layer Name"
        '
        'txtNewLayer
        '
        Me.txtNewLayer.Location = New System.Drawing.Point(14, 130)
        Me.txtNewLayer.Name = "txtNewLayer"
        Me.txtNewLayer.Size = New System.Drawing.Size(400, 23)
        Me.txtNewLayer.TabIndex = 5
        '
        'butMerge
        '
        Me.butMerge.Location = New System.Drawing.Point(216, 170)
        Me.butMerge.Name = "butMerge"
        Me.butMerge.Size = New System.Drawing.Size(96, 32)
        Me.butMerge.TabIndex = 6
        Me.butMerge.Text = "Merge"
        Me.butMerge.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(318, 170)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(96, 32)
        Me.Button1.TabIndex = 7
        Me.Button1.Text = "Close"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'frmMergeXML
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(428, 216)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cboLayer1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cboLayer2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtNewLayer)
        Me.Controls.Add(Me.butMerge)
        Me.Controls.Add(Me.Button1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmMergeXML"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Merge GsGo Layers"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboLayer1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboLayer2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtNewLayer As System.Windows.Forms.TextBox
    Friend WithEvents butMerge As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
End Class
