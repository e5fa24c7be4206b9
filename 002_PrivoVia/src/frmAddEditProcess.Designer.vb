<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAddEditProcess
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
        Me.txtProcessName = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtFromTable = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtToTable = New System.Windows.Forms.TextBox()
        Me.chkProcessActive = New System.Windows.Forms.CheckBox()
        Me.chkXYUpdate = New System.Windows.Forms.CheckBox()
        Me.butOK = New System.Windows.Forms.Button()
        Me.butCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(48, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Process:"
        '
        'txtProcessName
        '
        Me.txtProcessName.Location = New System.Drawing.Point(90, 12)
        Me.txtProcessName.Name = "txtProcessName"
        Me.txtProcessName.ReadOnly = True
        Me.txtProcessName.Size = New System.Drawing.Size(230, 20)
        Me.txtProcessName.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 41)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(63, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "From table:"
        '
        'txtFromTable
        '
        Me.txtFromTable.Location = New System.Drawing.Point(90, 38)
        Me.txtFromTable.Name = "txtFromTable"
        Me.txtFromTable.ReadOnly = True
        Me.txtFromTable.Size = New System.Drawing.Size(230, 20)
        Me.txtFromTable.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 67)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "To table:"
        '
        'txtToTable
        '
        Me.txtToTable.Location = New System.Drawing.Point(90, 64)
        Me.txtToTable.Name = "txtToTable"
        Me.txtToTable.ReadOnly = True
        Me.txtToTable.Size = New System.Drawing.Size(230, 20)
        Me.txtToTable.TabIndex = 5
        '
        'chkProcessActive
        '
        Me.chkProcessActive.AutoSize = True
        Me.chkProcessActive.Location = New System.Drawing.Point(90, 94)
        Me.chkProcessActive.Name = "chkProcessActive"
        Me.chkProcessActive.Size = New System.Drawing.Size(97, 17)
        Me.chkProcessActive.TabIndex = 6
        Me.chkProcessActive.Text = "Process active"
        Me.chkProcessActive.UseVisualStyleBackColor = True
        '
        'chkXYUpdate
        '
        Me.chkXYUpdate.AutoSize = True
        Me.chkXYUpdate.Location = New System.Drawing.Point(90, 117)
        Me.chkXYUpdate.Name = "chkXYUpdate"
        Me.chkXYUpdate.Size = New System.Drawing.Size(165, 17)
        Me.chkXYUpdate.TabIndex = 7
        Me.chkXYUpdate.Text = "Update the feature's location"
        Me.chkXYUpdate.UseVisualStyleBackColor = True
        '
        'butOK
        '
        Me.butOK.Location = New System.Drawing.Point(164, 146)
        Me.butOK.Name = "butOK"
        Me.butOK.Size = New System.Drawing.Size(75, 30)
        Me.butOK.TabIndex = 8
        Me.butOK.Text = "OK"
        Me.butOK.UseVisualStyleBackColor = True
        '
        'butCancel
        '
        Me.butCancel.Location = New System.Drawing.Point(245, 146)
        Me.butCancel.Name = "butCancel"
        Me.butCancel.Size = New System.Drawing.Size(75, 30)
        Me.butCancel.TabIndex = 9
        Me.butCancel.Text = "Cancel"
        Me.butCancel.UseVisualStyleBackColor = True
        '
        'frmAddEditProcess
        '
        Me.AcceptButton = Me.butOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.butCancel
        Me.ClientSize = New System.Drawing.Size(334, 188)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtProcessName)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtFromTable)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtToTable)
        Me.Controls.Add(Me.chkProcessActive)
        Me.Controls.Add(Me.chkXYUpdate)
        Me.Controls.Add(Me.butOK)
        Me.Controls.Add(Me.butCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAddEditProcess"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Update Process"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtProcessName As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtFromTable As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtToTable As System.Windows.Forms.TextBox
    Friend WithEvents chkProcessActive As System.Windows.Forms.CheckBox
    Friend WithEvents chkXYUpdate As System.Windows.Forms.CheckBox
    Friend WithEvents butOK As System.Windows.Forms.Button
    Friend WithEvents butCancel As System.Windows.Forms.Button
End Class
