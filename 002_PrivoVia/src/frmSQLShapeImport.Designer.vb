<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSQLShapeImport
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
        Me.labODBC = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtFolder = New System.Windows.Forms.TextBox()
        Me.butBrowse = New System.Windows.Forms.Button()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtTable = New System.Windows.Forms.TextBox()
        Me.chkAppend = New System.Windows.Forms.CheckBox()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.labStatus = New System.Windows.Forms.Label()
        Me.butImport = New System.Windows.Forms.Button()
        Me.butClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'labODBC
        '
        Me.labODBC.AutoSize = True
        Me.labODBC.Location = New System.Drawing.Point(12, 12)
        Me.labODBC.Text = "DSN:"
        Me.labODBC.TabIndex = 0
        Me.labODBC.Name = "labODBC"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 40)
        Me.Label1.Text = "Shapefile folder (WGS84):"
        Me.Label1.TabIndex = 1
        Me.Label1.Name = "Label1"
        '
        'txtFolder
        '
        Me.txtFolder.Location = New System.Drawing.Point(12, 58)
        Me.txtFolder.ReadOnly = True
        Me.txtFolder.Size = New System.Drawing.Size(380, 20)
        Me.txtFolder.TabIndex = 2
        Me.txtFolder.Name = "txtFolder"
        '
        'butBrowse
        '
        Me.butBrowse.Location = New System.Drawing.Point(398, 56)
        Me.butBrowse.Size = New System.Drawing.Size(30, 23)
        Me.butBrowse.Text = "..."
        Me.butBrowse.TabIndex = 3
        Me.butBrowse.UseVisualStyleBackColor = True
        Me.butBrowse.Name = "butBrowse"
        '
        'ListBox1
        '
        Me.ListBox1.Location = New System.Drawing.Point(12, 86)
        Me.ListBox1.Size = New System.Drawing.Size(416, 160)
        Me.ListBox1.TabIndex = 4
        Me.ListBox1.Name = "ListBox1"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 258)
        Me.Label2.Text = "Table:"
        Me.Label2.TabIndex = 5
        Me.Label2.Name = "Label2"
        '
        'txtTable
        '
        Me.txtTable.Location = New System.Drawing.Point(60, 255)
        Me.txtTable.Size = New System.Drawing.Size(200, 20)
        Me.txtTable.TabIndex = 6
        Me.txtTable.Name = "txtTable"
        '
        'chkAppend
        '
        Me.chkAppend.AutoSize = True
        Me.chkAppend.Location = New System.Drawing.Point(275, 257)
        Me.chkAppend.Text = "Add to existing table"
        Me.chkAppend.TabIndex = 7
        Me.chkAppend.UseVisualStyleBackColor = True
        Me.chkAppend.Name = "chkAppend"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(12, 285)
        Me.ProgressBar1.Size = New System.Drawing.Size(416, 15)
        Me.ProgressBar1.TabIndex = 8
        Me.ProgressBar1.Name = "ProgressBar1"
        '
        'labStatus
        '
        Me.labStatus.AutoSize = True
        Me.labStatus.Location = New System.Drawing.Point(12, 310)
        Me.labStatus.Text = ""
        Me.labStatus.TabIndex = 9
        Me.labStatus.Name = "labStatus"
        '
        'butImport
        '
        Me.butImport.Location = New System.Drawing.Point(272, 330)
        Me.butImport.Size = New System.Drawing.Size(75, 23)
        Me.butImport.Text = "Import"
        Me.butImport.TabIndex = 10
        Me.butImport.UseVisualStyleBackColor = True
        Me.butImport.Name = "butImport"
        '
        'butClose
        '
        Me.butClose.Location = New System.Drawing.Point(353, 330)
        Me.butClose.Size = New System.Drawing.Size(75, 23)
        Me.butClose.Text = "Close"
        Me.butClose.TabIndex = 11
        Me.butClose.UseVisualStyleBackColor = True
        Me.butClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.butClose.Name = "butClose"
        '
        'frmSQLShapeImport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.butClose
        Me.ClientSize = New System.Drawing.Size(440, 365)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Controls.Add(Me.labODBC)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtFolder)
        Me.Controls.Add(Me.butBrowse)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtTable)
        Me.Controls.Add(Me.chkAppend)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.labStatus)
        Me.Controls.Add(Me.butImport)
        Me.Controls.Add(Me.butClose)
        Me.Name = "frmSQLShapeImport"
        Me.Text = "SQL Import - Shapefiles"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents labODBC As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtFolder As System.Windows.Forms.TextBox
    Friend WithEvents butBrowse As System.Windows.Forms.Button
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtTable As System.Windows.Forms.TextBox
    Friend WithEvents chkAppend As System.Windows.Forms.CheckBox
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents labStatus As System.Windows.Forms.Label
    Friend WithEvents butImport As System.Windows.Forms.Button
    Friend WithEvents butClose As System.Windows.Forms.Button
End Class
