<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBuildTemplate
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboTemplate = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.chkPhotos = New System.Windows.Forms.CheckBox()
        Me.chkMap = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lstFields = New System.Windows.Forms.ListBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.tvLayout = New System.Windows.Forms.TreeView()
        Me.txtText = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.nudWidth = New System.Windows.Forms.NumericUpDown()
        Me.butAddRow = New System.Windows.Forms.Button()
        Me.butAddColumn = New System.Windows.Forms.Button()
        Me.butAddField = New System.Windows.Forms.Button()
        Me.butSetText = New System.Windows.Forms.Button()
        Me.butRemove = New System.Windows.Forms.Button()
        Me.butUp = New System.Windows.Forms.Button()
        Me.butDown = New System.Windows.Forms.Button()
        Me.butSave = New System.Windows.Forms.Button()
        Me.butClose = New System.Windows.Forms.Button()
        CType(Me.nudWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(54, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Template:"
        '
        'cboTemplate
        '
        Me.cboTemplate.FormattingEnabled = True
        Me.cboTemplate.Location = New System.Drawing.Point(90, 12)
        Me.cboTemplate.Name = "cboTemplate"
        Me.cboTemplate.Size = New System.Drawing.Size(260, 21)
        Me.cboTemplate.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 42)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(58, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Report title:"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(90, 39)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(260, 20)
        Me.txtName.TabIndex = 3
        '
        'chkPhotos
        '
        Me.chkPhotos.AutoSize = True
        Me.chkPhotos.Location = New System.Drawing.Point(370, 14)
        Me.chkPhotos.Name = "chkPhotos"
        Me.chkPhotos.Size = New System.Drawing.Size(80, 17)
        Me.chkPhotos.TabIndex = 4
        Me.chkPhotos.Text = "Add photos"
        Me.chkPhotos.UseVisualStyleBackColor = True
        '
        'chkMap
        '
        Me.chkMap.AutoSize = True
        Me.chkMap.Location = New System.Drawing.Point(370, 41)
        Me.chkMap.Name = "chkMap"
        Me.chkMap.Size = New System.Drawing.Size(68, 17)
        Me.chkMap.TabIndex = 5
        Me.chkMap.Text = "Add map"
        Me.chkMap.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 70)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(71, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Layer fields:"
        '
        'lstFields
        '
        Me.lstFields.FormattingEnabled = True
        Me.lstFields.Location = New System.Drawing.Point(12, 88)
        Me.lstFields.Name = "lstFields"
        Me.lstFields.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstFields.Size = New System.Drawing.Size(160, 290)
        Me.lstFields.TabIndex = 7
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(184, 70)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(42, 13)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Layout:"
        '
        'tvLayout
        '
        Me.tvLayout.HideSelection = False
        Me.tvLayout.Location = New System.Drawing.Point(184, 88)
        Me.tvLayout.Name = "tvLayout"
        Me.tvLayout.Size = New System.Drawing.Size(250, 290)
        Me.tvLayout.TabIndex = 9
        '
        'txtText
        '
        Me.txtText.Location = New System.Drawing.Point(446, 88)
        Me.txtText.Name = "txtText"
        Me.txtText.Size = New System.Drawing.Size(130, 20)
        Me.txtText.TabIndex = 10
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(446, 117)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(70, 13)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "Width (1-12):"
        '
        'nudWidth
        '
        Me.nudWidth.Location = New System.Drawing.Point(526, 114)
        Me.nudWidth.Maximum = New Decimal(New Integer() {12, 0, 0, 0})
        Me.nudWidth.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudWidth.Name = "nudWidth"
        Me.nudWidth.Size = New System.Drawing.Size(50, 20)
        Me.nudWidth.TabIndex = 12
        Me.nudWidth.Value = New Decimal(New Integer() {6, 0, 0, 0})
        '
        'butAddRow
        '
        Me.butAddRow.Location = New System.Drawing.Point(446, 144)
        Me.butAddRow.Name = "butAddRow"
        Me.butAddRow.Size = New System.Drawing.Size(130, 26)
        Me.butAddRow.TabIndex = 13
        Me.butAddRow.Text = "Add Section"
        Me.butAddRow.UseVisualStyleBackColor = True
        '
        'butAddColumn
        '
        Me.butAddColumn.Location = New System.Drawing.Point(446, 174)
        Me.butAddColumn.Name = "butAddColumn"
        Me.butAddColumn.Size = New System.Drawing.Size(130, 26)
        Me.butAddColumn.TabIndex = 14
        Me.butAddColumn.Text = "Add Column"
        Me.butAddColumn.UseVisualStyleBackColor = True
        '
        'butAddField
        '
        Me.butAddField.Location = New System.Drawing.Point(446, 204)
        Me.butAddField.Name = "butAddField"
        Me.butAddField.Size = New System.Drawing.Size(130, 26)
        Me.butAddField.TabIndex = 15
        Me.butAddField.Text = "Add Field"
        Me.butAddField.UseVisualStyleBackColor = True
        '
        'butSetText
        '
        Me.butSetText.Location = New System.Drawing.Point(446, 234)
        Me.butSetText.Name = "butSetText"
        Me.butSetText.Size = New System.Drawing.Size(130, 26)
        Me.butSetText.TabIndex = 16
        Me.butSetText.Text = "Set Text / Width"
        Me.butSetText.UseVisualStyleBackColor = True
        '
        'butRemove
        '
        Me.butRemove.Location = New System.Drawing.Point(446, 264)
        Me.butRemove.Name = "butRemove"
        Me.butRemove.Size = New System.Drawing.Size(130, 26)
        Me.butRemove.TabIndex = 17
        Me.butRemove.Text = "Remove"
        Me.butRemove.UseVisualStyleBackColor = True
        '
        'butUp
        '
        Me.butUp.Location = New System.Drawing.Point(446, 294)
        Me.butUp.Name = "butUp"
        Me.butUp.Size = New System.Drawing.Size(63, 26)
        Me.butUp.TabIndex = 18
        Me.butUp.Text = "Up"
        Me.butUp.UseVisualStyleBackColor = True
        '
        'butDown
        '
        Me.butDown.Location = New System.Drawing.Point(513, 294)
        Me.butDown.Name = "butDown"
        Me.butDown.Size = New System.Drawing.Size(63, 26)
        Me.butDown.TabIndex = 19
        Me.butDown.Text = "Down"
        Me.butDown.UseVisualStyleBackColor = True
        '
        'butSave
        '
        Me.butSave.Location = New System.Drawing.Point(420, 390)
        Me.butSave.Name = "butSave"
        Me.butSave.Size = New System.Drawing.Size(75, 30)
        Me.butSave.TabIndex = 20
        Me.butSave.Text = "Save"
        Me.butSave.UseVisualStyleBackColor = True
        '
        'butClose
        '
        Me.butClose.Location = New System.Drawing.Point(501, 390)
        Me.butClose.Name = "butClose"
        Me.butClose.Size = New System.Drawing.Size(75, 30)
        Me.butClose.TabIndex = 21
        Me.butClose.Text = "Close"
        Me.butClose.UseVisualStyleBackColor = True
        '
        'frmBuildTemplate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.butClose
        Me.ClientSize = New System.Drawing.Size(588, 432)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cboTemplate)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.chkPhotos)
        Me.Controls.Add(Me.chkMap)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lstFields)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.tvLayout)
        Me.Controls.Add(Me.txtText)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.nudWidth)
        Me.Controls.Add(Me.butAddRow)
        Me.Controls.Add(Me.butAddColumn)
        Me.Controls.Add(Me.butAddField)
        Me.Controls.Add(Me.butSetText)
        Me.Controls.Add(Me.butRemove)
        Me.Controls.Add(Me.butUp)
        Me.Controls.Add(Me.butDown)
        Me.Controls.Add(Me.butSave)
        Me.Controls.Add(Me.butClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmBuildTemplate"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Print Template"
        CType(Me.nudWidth, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboTemplate As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents chkPhotos As System.Windows.Forms.CheckBox
    Friend WithEvents chkMap As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lstFields As System.Windows.Forms.ListBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents tvLayout As System.Windows.Forms.TreeView
    Friend WithEvents txtText As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents nudWidth As System.Windows.Forms.NumericUpDown
    Friend WithEvents butAddRow As System.Windows.Forms.Button
    Friend WithEvents butAddColumn As System.Windows.Forms.Button
    Friend WithEvents butAddField As System.Windows.Forms.Button
    Friend WithEvents butSetText As System.Windows.Forms.Button
    Friend WithEvents butRemove As System.Windows.Forms.Button
    Friend WithEvents butUp As System.Windows.Forms.Button
    Friend WithEvents butDown As System.Windows.Forms.Button
    Friend WithEvents butSave As System.Windows.Forms.Button
    Friend WithEvents butClose As System.Windows.Forms.Button
End Class
