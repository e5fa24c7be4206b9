<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMediaMonitor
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
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.butRefresh = New System.Windows.Forms.Button()
        Me.chkAutoRefresh = New System.Windows.Forms.CheckBox()
        Me.labStatus = New System.Windows.Forms.Label()
        Me.m_Timer = New System.Windows.Forms.Timer(Me.components)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.Location = New System.Drawing.Point(0, 35)
        Me.DataGridView1.Size = New System.Drawing.Size(584, 304)
        Me.DataGridView1.TabIndex = 1
        Me.DataGridView1.Name = "DataGridView1"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.butRefresh)
        Me.Panel1.Controls.Add(Me.chkAutoRefresh)
        Me.Panel1.Controls.Add(Me.labStatus)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Size = New System.Drawing.Size(584, 35)
        Me.Panel1.TabIndex = 0
        Me.Panel1.Name = "Panel1"
        '
        'butRefresh
        '
        Me.butRefresh.Location = New System.Drawing.Point(5, 6)
        Me.butRefresh.Size = New System.Drawing.Size(75, 23)
        Me.butRefresh.Text = "Refresh"
        Me.butRefresh.TabIndex = 0
        Me.butRefresh.UseVisualStyleBackColor = True
        Me.butRefresh.Name = "butRefresh"
        '
        'chkAutoRefresh
        '
        Me.chkAutoRefresh.AutoSize = True
        Me.chkAutoRefresh.Checked = True
        Me.chkAutoRefresh.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAutoRefresh.Location = New System.Drawing.Point(90, 10)
        Me.chkAutoRefresh.Text = "Refresh every 5 seconds"
        Me.chkAutoRefresh.TabIndex = 1
        Me.chkAutoRefresh.UseVisualStyleBackColor = True
        Me.chkAutoRefresh.Name = "chkAutoRefresh"
        '
        'labStatus
        '
        Me.labStatus.AutoSize = True
        Me.labStatus.Location = New System.Drawing.Point(260, 11)
        Me.labStatus.Text = ""
        Me.labStatus.TabIndex = 2
        Me.labStatus.Name = "labStatus"
        '
        'm_Timer
        '
        Me.m_Timer.Interval = 5000
        '
        'frmMediaMonitor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(584, 339)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "frmMediaMonitor"
        Me.Text = "Media Monitoring"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents butRefresh As System.Windows.Forms.Button
    Friend WithEvents chkAutoRefresh As System.Windows.Forms.CheckBox
    Friend WithEvents labStatus As System.Windows.Forms.Label
    Friend WithEvents m_Timer As System.Windows.Forms.Timer
End Class
