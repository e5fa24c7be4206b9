<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFindXY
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
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.butFindDD = New System.Windows.Forms.Button()
        Me.txtDDLng = New System.Windows.Forms.TextBox()
        Me.txtDDLat = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.txtLngDM1 = New System.Windows.Forms.TextBox()
        Me.txtLatDM1 = New System.Windows.Forms.TextBox()
        Me.butFindDM = New System.Windows.Forms.Button()
        Me.txtLngDM2 = New System.Windows.Forms.TextBox()
        Me.txtLatDM2 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.txtLngDMS2 = New System.Windows.Forms.TextBox()
        Me.txtLatDMS2 = New System.Windows.Forms.TextBox()
        Me.txtLngDMS1 = New System.Windows.Forms.TextBox()
        Me.txtLatDMS1 = New System.Windows.Forms.TextBox()
        Me.butFindDMS = New System.Windows.Forms.Button()
        Me.txtLngDMS3 = New System.Windows.Forms.TextBox()
        Me.txtLatDMS3 = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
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
        Me.TabControl1.Size = New System.Drawing.Size(301, 144)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.butFindDD)
        Me.TabPage1.Controls.Add(Me.txtDDLng)
        Me.TabPage1.Controls.Add(Me.txtDDLat)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 24)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(293, 116)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "DD"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'butFindDD
        '
        Me.butFindDD.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butFindDD.Location = New System.Drawing.Point(239, 17)
        Me.butFindDD.Name = "butFindDD"
        Me.butFindDD.Size = New System.Drawing.Size(48, 60)
        Me.butFindDD.TabIndex = 5
        Me.butFindDD.Text = "Find"
        Me.butFindDD.UseVisualStyleBackColor = True
        '
        'txtDDLng
        '
        Me.txtDDLng.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDDLng.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDDLng.Location = New System.Drawing.Point(37, 50)
        Me.txtDDLng.Name = "txtDDLng"
        Me.txtDDLng.Size = New System.Drawing.Size(196, 27)
        Me.txtDDLng.TabIndex = 4
        '
        'txtDDLat
        '
        Me.txtDDLat.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDDLat.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDDLat.Location = New System.Drawing.Point(37, 17)
        Me.txtDDLat.Name = "txtDDLat"
        Me.txtDDLat.Size = New System.Drawing.Size(196, 27)
        Me.txtDDLat.TabIndex = 3
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(4, 57)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(27, 15)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "Lng"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(4, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(23, 15)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Lat"
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 96)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(95, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Decimal Degrees"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.txtLngDM1)
        Me.TabPage2.Controls.Add(Me.txtLatDM1)
        Me.TabPage2.Controls.Add(Me.butFindDM)
        Me.TabPage2.Controls.Add(Me.txtLngDM2)
        Me.TabPage2.Controls.Add(Me.txtLatDM2)
        Me.TabPage2.Controls.Add(Me.Label6)
        Me.TabPage2.Controls.Add(Me.Label7)
        Me.TabPage2.Controls.Add(Me.Label2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 24)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(293, 116)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "DM"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'txtLngDM1
        '
        Me.txtLngDM1.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLngDM1.Location = New System.Drawing.Point(32, 48)
        Me.txtLngDM1.Name = "txtLngDM1"
        Me.txtLngDM1.Size = New System.Drawing.Size(48, 27)
        Me.txtLngDM1.TabIndex = 12
        '
        'txtLatDM1
        '
        Me.txtLatDM1.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLatDM1.Location = New System.Drawing.Point(32, 15)
        Me.txtLatDM1.Name = "txtLatDM1"
        Me.txtLatDM1.Size = New System.Drawing.Size(48, 27)
        Me.txtLatDM1.TabIndex = 11
        '
        'butFindDM
        '
        Me.butFindDM.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butFindDM.Location = New System.Drawing.Point(237, 15)
        Me.butFindDM.Name = "butFindDM"
        Me.butFindDM.Size = New System.Drawing.Size(48, 60)
        Me.butFindDM.TabIndex = 10
        Me.butFindDM.Text = "Find"
        Me.butFindDM.UseVisualStyleBackColor = True
        '
        'txtLngDM2
        '
        Me.txtLngDM2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLngDM2.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLngDM2.Location = New System.Drawing.Point(86, 48)
        Me.txtLngDM2.Name = "txtLngDM2"
        Me.txtLngDM2.Size = New System.Drawing.Size(145, 27)
        Me.txtLngDM2.TabIndex = 9
        '
        'txtLatDM2
        '
        Me.txtLatDM2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLatDM2.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLatDM2.Location = New System.Drawing.Point(86, 15)
        Me.txtLatDM2.Name = "txtLatDM2"
        Me.txtLatDM2.Size = New System.Drawing.Size(145, 27)
        Me.txtLatDM2.TabIndex = 8
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(2, 55)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(27, 15)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "Lng"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(3, 22)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(23, 15)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "Lat"
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 96)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(95, 15)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Degrees Minutes"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.txtLngDMS2)
        Me.TabPage3.Controls.Add(Me.txtLatDMS2)
        Me.TabPage3.Controls.Add(Me.txtLngDMS1)
        Me.TabPage3.Controls.Add(Me.txtLatDMS1)
        Me.TabPage3.Controls.Add(Me.butFindDMS)
        Me.TabPage3.Controls.Add(Me.txtLngDMS3)
        Me.TabPage3.Controls.Add(Me.txtLatDMS3)
        Me.TabPage3.Controls.Add(Me.Label8)
        Me.TabPage3.Controls.Add(Me.Label9)
        Me.TabPage3.Controls.Add(Me.Label3)
        Me.TabPage3.Location = New System.Drawing.Point(4, 24)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(293, 116)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "DMS"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'txtLngDMS2
        '
        Me.txtLngDMS2.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLngDMS2.Location = New System.Drawing.Point(86, 46)
        Me.txtLngDMS2.Name = "txtLngDMS2"
        Me.txtLngDMS2.Size = New System.Drawing.Size(48, 27)
        Me.txtLngDMS2.TabIndex = 21
        '
        'txtLatDMS2
        '
        Me.txtLatDMS2.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLatDMS2.Location = New System.Drawing.Point(86, 13)
        Me.txtLatDMS2.Name = "txtLatDMS2"
        Me.txtLatDMS2.Size = New System.Drawing.Size(48, 27)
        Me.txtLatDMS2.TabIndex = 20
        '
        'txtLngDMS1
        '
        Me.txtLngDMS1.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLngDMS1.Location = New System.Drawing.Point(32, 46)
        Me.txtLngDMS1.Name = "txtLngDMS1"
        Me.txtLngDMS1.Size = New System.Drawing.Size(48, 27)
        Me.txtLngDMS1.TabIndex = 19
        '
        'txtLatDMS1
        '
        Me.txtLatDMS1.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLatDMS1.Location = New System.Drawing.Point(32, 13)
        Me.txtLatDMS1.Name = "txtLatDMS1"
        Me.txtLatDMS1.Size = New System.Drawing.Size(48, 27)
        Me.txtLatDMS1.TabIndex = 18
        '
        'butFindDMS
        '
        Me.butFindDMS.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butFindDMS.Location = New System.Drawing.Point(237, 13)
        Me.butFindDMS.Name = "butFindDMS"
        Me.butFindDMS.Size = New System.Drawing.Size(48, 60)
        Me.butFindDMS.TabIndex = 17
        Me.butFindDMS.Text = "Find"
        Me.butFindDMS.UseVisualStyleBackColor = True
        '
        'txtLngDMS3
        '
        Me.txtLngDMS3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLngDMS3.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLngDMS3.Location = New System.Drawing.Point(140, 46)
        Me.txtLngDMS3.Name = "txtLngDMS3"
        Me.txtLngDMS3.Size = New System.Drawing.Size(91, 27)
        Me.txtLngDMS3.TabIndex = 16
        '
        'txtLatDMS3
        '
        Me.txtLatDMS3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLatDMS3.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLatDMS3.Location = New System.Drawing.Point(140, 13)
        Me.txtLatDMS3.Name = "txtLatDMS3"
        Me.txtLatDMS3.Size = New System.Drawing.Size(91, 27)
        Me.txtLatDMS3.TabIndex = 15
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(2, 53)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(27, 15)
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "Lng"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(3, 20)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(23, 15)
        Me.Label9.TabIndex = 13
        Me.Label9.Text = "Lat"
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(8, 96)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(142, 15)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Degrees Minutes Seconds"
        '
        'frmFindXY
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(301, 144)
        Me.Controls.Add(Me.TabControl1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmFindXY"
        Me.Text = "Find Lat Lng"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtDDLng As System.Windows.Forms.TextBox
    Friend WithEvents txtDDLat As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents butFindDD As System.Windows.Forms.Button
    Friend WithEvents txtLngDM1 As System.Windows.Forms.TextBox
    Friend WithEvents txtLatDM1 As System.Windows.Forms.TextBox
    Friend WithEvents butFindDM As System.Windows.Forms.Button
    Friend WithEvents txtLngDM2 As System.Windows.Forms.TextBox
    Friend WithEvents txtLatDM2 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtLngDMS2 As System.Windows.Forms.TextBox
    Friend WithEvents txtLatDMS2 As System.Windows.Forms.TextBox
    Friend WithEvents txtLngDMS1 As System.Windows.Forms.TextBox
    Friend WithEvents txtLatDMS1 As System.Windows.Forms.TextBox
    Friend WithEvents butFindDMS As System.Windows.Forms.Button
    Friend WithEvents txtLngDMS3 As System.Windows.Forms.TextBox
    Friend WithEvents txtLatDMS3 As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
End Class
