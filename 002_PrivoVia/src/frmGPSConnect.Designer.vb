<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGPSConnect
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
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.txtNMEA = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblLatitude = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblLongitude = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblSpeed = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblCourse = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblGPSTime = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblSatellites = New System.Windows.Forms.Label()
        Me.panTop = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboPort = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboBaud = New System.Windows.Forms.ComboBox()
        Me.butConnect = New System.Windows.Forms.Button()
        Me.butDisconnect = New System.Windows.Forms.Button()
        Me.labStatus = New System.Windows.Forms.Label()
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.m_ReadTimer = New System.Windows.Forms.Timer(Me.components)
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.panTop.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.txtNMEA)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.panTop)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Size = New System.Drawing.Size(584, 411)
        Me.Panel1.TabIndex = 0
        Me.Panel1.Name = "Panel1"
        '
        'txtNMEA
        '
        Me.txtNMEA.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtNMEA.Font = New System.Drawing.Font("Courier New", 8.25!)
        Me.txtNMEA.Location = New System.Drawing.Point(0, 190)
        Me.txtNMEA.Multiline = True
        Me.txtNMEA.ReadOnly = True
        Me.txtNMEA.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNMEA.Size = New System.Drawing.Size(584, 221)
        Me.txtNMEA.TabIndex = 2
        Me.txtNMEA.Name = "txtNMEA"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.lblLatitude)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.lblLongitude)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.lblSpeed)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.lblCourse)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.lblGPSTime)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.lblSatellites)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox1.Location = New System.Drawing.Point(0, 40)
        Me.GroupBox1.Size = New System.Drawing.Size(584, 150)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Position"
        Me.GroupBox1.Name = "GroupBox1"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 22)
        Me.Label3.Text = "Latitude:"
        Me.Label3.TabIndex = 0
        Me.Label3.Name = "Label3"
        '
        'lblLatitude
        '
        Me.lblLatitude.AutoSize = True
        Me.lblLatitude.Location = New System.Drawing.Point(120, 22)
        Me.lblLatitude.Text = ""
        Me.lblLatitude.TabIndex = 1
        Me.lblLatitude.Name = "lblLatitude"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 42)
        Me.Label4.Text = "Longitude:"
        Me.Label4.TabIndex = 2
        Me.Label4.Name = "Label4"
        '
        'lblLongitude
        '
        Me.lblLongitude.AutoSize = True
        Me.lblLongitude.Location = New System.Drawing.Point(120, 42)
        Me.lblLongitude.Text = ""
        Me.lblLongitude.TabIndex = 3
        Me.lblLongitude.Name = "lblLongitude"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 62)
        Me.Label5.Text = "Speed (knots):"
        Me.Label5.TabIndex = 4
        Me.Label5.Name = "Label5"
        '
        'lblSpeed
        '
        Me.lblSpeed.AutoSize = True
        Me.lblSpeed.Location = New System.Drawing.Point(120, 62)
        Me.lblSpeed.Text = ""
        Me.lblSpeed.TabIndex = 5
        Me.lblSpeed.Name = "lblSpeed"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 82)
        Me.Label6.Text = "Course:"
        Me.Label6.TabIndex = 6
        Me.Label6.Name = "Label6"
        '
        'lblCourse
        '
        Me.lblCourse.AutoSize = True
        Me.lblCourse.Location = New System.Drawing.Point(120, 82)
        Me.lblCourse.Text = ""
        Me.lblCourse.TabIndex = 7
        Me.lblCourse.Name = "lblCourse"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(12, 102)
        Me.Label7.Text = "GPS Time (UTC):"
        Me.Label7.TabIndex = 8
        Me.Label7.Name = "Label7"
        '
        'lblGPSTime
        '
        Me.lblGPSTime.AutoSize = True
        Me.lblGPSTime.Location = New System.Drawing.Point(120, 102)
        Me.lblGPSTime.Text = ""
        Me.lblGPSTime.TabIndex = 9
        Me.lblGPSTime.Name = "lblGPSTime"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(12, 122)
        Me.Label8.Text = "Satellites:"
        Me.Label8.TabIndex = 10
        Me.Label8.Name = "Label8"
        '
        'lblSatellites
        '
        Me.lblSatellites.AutoSize = True
        Me.lblSatellites.Location = New System.Drawing.Point(120, 122)
        Me.lblSatellites.Text = ""
        Me.lblSatellites.TabIndex = 11
        Me.lblSatellites.Name = "lblSatellites"
        '
        'panTop
        '
        Me.panTop.Controls.Add(Me.Label1)
        Me.panTop.Controls.Add(Me.cboPort)
        Me.panTop.Controls.Add(Me.Label2)
        Me.panTop.Controls.Add(Me.cboBaud)
        Me.panTop.Controls.Add(Me.butConnect)
        Me.panTop.Controls.Add(Me.butDisconnect)
        Me.panTop.Controls.Add(Me.labStatus)
        Me.panTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.panTop.Location = New System.Drawing.Point(0, 0)
        Me.panTop.Size = New System.Drawing.Size(584, 40)
        Me.panTop.TabIndex = 0
        Me.panTop.Name = "panTop"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(5, 13)
        Me.Label1.Text = "Port:"
        Me.Label1.TabIndex = 0
        Me.Label1.Name = "Label1"
        '
        'cboPort
        '
        Me.cboPort.Location = New System.Drawing.Point(40, 9)
        Me.cboPort.Size = New System.Drawing.Size(100, 21)
        Me.cboPort.TabIndex = 1
        Me.cboPort.Name = "cboPort"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(150, 13)
        Me.Label2.Text = "Baud:"
        Me.Label2.TabIndex = 2
        Me.Label2.Name = "Label2"
        '
        'cboBaud
        '
        Me.cboBaud.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBaud.Items.AddRange(New Object() {"4800", "9600", "19200", "38400", "57600", "115200"})
        Me.cboBaud.Location = New System.Drawing.Point(188, 9)
        Me.cboBaud.Size = New System.Drawing.Size(80, 21)
        Me.cboBaud.TabIndex = 3
        Me.cboBaud.Name = "cboBaud"
        '
        'butConnect
        '
        Me.butConnect.Location = New System.Drawing.Point(278, 8)
        Me.butConnect.Size = New System.Drawing.Size(80, 23)
        Me.butConnect.Text = "Connect"
        Me.butConnect.TabIndex = 4
        Me.butConnect.UseVisualStyleBackColor = True
        Me.butConnect.Name = "butConnect"
        '
        'butDisconnect
        '
        Me.butDisconnect.Location = New System.Drawing.Point(362, 8)
        Me.butDisconnect.Size = New System.Drawing.Size(80, 23)
        Me.butDisconnect.Text = "Disconnect"
        Me.butDisconnect.TabIndex = 5
        Me.butDisconnect.UseVisualStyleBackColor = True
        Me.butDisconnect.Name = "butDisconnect"
        '
        'labStatus
        '
        Me.labStatus.AutoSize = True
        Me.labStatus.Location = New System.Drawing.Point(450, 13)
        Me.labStatus.Text = "Not connected"
        Me.labStatus.TabIndex = 6
        Me.labStatus.Name = "labStatus"
        '
        'SerialPort1
        '
        '
        'm_ReadTimer
        '
        Me.m_ReadTimer.Interval = 500
        '
        'frmGPSConnect
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(584, 411)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "frmGPSConnect"
        Me.Text = "GPS Console"
        Me.panTop.ResumeLayout(False)
        Me.panTop.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txtNMEA As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblLatitude As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblLongitude As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblSpeed As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblCourse As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblGPSTime As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblSatellites As System.Windows.Forms.Label
    Friend WithEvents panTop As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboPort As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboBaud As System.Windows.Forms.ComboBox
    Friend WithEvents butConnect As System.Windows.Forms.Button
    Friend WithEvents butDisconnect As System.Windows.Forms.Button
    Friend WithEvents labStatus As System.Windows.Forms.Label
    Friend WithEvents SerialPort1 As System.IO.Ports.SerialPort
    Friend WithEvents m_ReadTimer As System.Windows.Forms.Timer
End Class
