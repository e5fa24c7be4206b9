<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSendDeviceID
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtDeviceID = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtTo = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtFrom = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtMessage = New System.Windows.Forms.TextBox()
        Me.labStatus = New System.Windows.Forms.Label()
        Me.butSend = New System.Windows.Forms.Button()
        Me.butClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Text = "Device ID:"
        Me.Label1.TabIndex = 0
        Me.Label1.Name = "Label1"
        '
        'txtDeviceID
        '
        Me.txtDeviceID.Location = New System.Drawing.Point(130, 12)
        Me.txtDeviceID.Size = New System.Drawing.Size(300, 20)
        Me.txtDeviceID.TabIndex = 1
        Me.txtDeviceID.ReadOnly = True
        Me.txtDeviceID.Name = "txtDeviceID"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 43)
        Me.Label2.Text = "Manager's e-mail:"
        Me.Label2.TabIndex = 2
        Me.Label2.Name = "Label2"
        '
        'txtTo
        '
        Me.txtTo.Location = New System.Drawing.Point(130, 40)
        Me.txtTo.Size = New System.Drawing.Size(300, 20)
        Me.txtTo.TabIndex = 3
        Me.txtTo.Name = "txtTo"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 71)
        Me.Label3.Text = "Your e-mail:"
        Me.Label3.TabIndex = 4
        Me.Label3.Name = "Label3"
        '
        'txtFrom
        '
        Me.txtFrom.Location = New System.Drawing.Point(130, 68)
        Me.txtFrom.Size = New System.Drawing.Size(300, 20)
        Me.txtFrom.TabIndex = 5
        Me.txtFrom.Name = "txtFrom"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 99)
        Me.Label4.Text = "Message:"
        Me.Label4.TabIndex = 6
        Me.Label4.Name = "Label4"
        '
        'txtMessage
        '
        Me.txtMessage.Location = New System.Drawing.Point(130, 96)
        Me.txtMessage.Multiline = True
        Me.txtMessage.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMessage.Size = New System.Drawing.Size(300, 80)
        Me.txtMessage.TabIndex = 7
        Me.txtMessage.Name = "txtMessage"
        '
        'labStatus
        '
        Me.labStatus.Location = New System.Drawing.Point(12, 184)
        Me.labStatus.Size = New System.Drawing.Size(255, 30)
        Me.labStatus.Text = ""
        Me.labStatus.TabIndex = 8
        Me.labStatus.Name = "labStatus"
        '
        'butSend
        '
        Me.butSend.Location = New System.Drawing.Point(274, 186)
        Me.butSend.Size = New System.Drawing.Size(75, 23)
        Me.butSend.Text = "Send"
        Me.butSend.TabIndex = 9
        Me.butSend.UseVisualStyleBackColor = True
        Me.butSend.Name = "butSend"
        '
        'butClose
        '
        Me.butClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.butClose.Location = New System.Drawing.Point(355, 186)
        Me.butClose.Size = New System.Drawing.Size(75, 23)
        Me.butClose.Text = "Close"
        Me.butClose.TabIndex = 10
        Me.butClose.UseVisualStyleBackColor = True
        Me.butClose.Name = "butClose"
        '
        'frmSendDeviceID
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.butClose
        Me.ClientSize = New System.Drawing.Size(444, 221)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtDeviceID)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtTo)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtFrom)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtMessage)
        Me.Controls.Add(Me.labStatus)
        Me.Controls.Add(Me.butSend)
        Me.Controls.Add(Me.butClose)
        Me.Name = "frmSendDeviceID"
        Me.Text = "Send Device ID"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtDeviceID As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtTo As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtFrom As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtMessage As System.Windows.Forms.TextBox
    Friend WithEvents labStatus As System.Windows.Forms.Label
    Friend WithEvents butSend As System.Windows.Forms.Button
    Friend WithEvents butClose As System.Windows.Forms.Button
End Class
