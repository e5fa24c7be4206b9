<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExportImportMap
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
        Me.butFieldPath = New System.Windows.Forms.Button()
        Me.txtFieldSource = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkXMLLayers = New System.Windows.Forms.CheckBox()
        Me.chkBaseLayers = New System.Windows.Forms.CheckBox()
        Me.chkLocalDBs = New System.Windows.Forms.CheckBox()
        Me.butRun = New System.Windows.Forms.Button()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.CheckedListBox1 = New System.Windows.Forms.CheckedListBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'butFieldPath
        '
        Me.butFieldPath.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butFieldPath.Location = New System.Drawing.Point(404, 45)
        Me.butFieldPath.Name = "butFieldPath"
        Me.butFieldPath.Size = New System.Drawing.Size(30, 23)
        Me.butFieldPath.TabIndex = 6
        Me.butFieldPath.Text = "..."
        Me.butFieldPath.UseVisualStyleBackColor = True
        '
        'txtFieldSource
        '
        Me.txtFieldSource.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFieldSource.Location = New System.Drawing.Point(12, 45)
        Me.txtFieldSource.Name = "txtFieldSource"
        Me.txtFieldSource.Size = New System.Drawing.Size(386, 23)
        Me.txtFieldSource.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 27)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(67, 15)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Base Folder"
        '
        'chkXMLLayers
        '
        Me.chkXMLLayers.AutoSize = True
        Me.chkXMLLayers.Checked = True
        Me.chkXMLLayers.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkXMLLayers.Location = New System.Drawing.Point(108, 88)
        Me.chkXMLLayers.Name = "chkXMLLayers"
        Me.chkXMLLayers.Size = New System.Drawing.Size(128, 19)
        Me.chkXMLLayers.TabIndex = 7
        Me.chkXMLLayers.Text = "GeoSync GO Layers"
        Me.chkXMLLayers.UseVisualStyleBackColor = True
        '
        'chkBaseLayers
        '
        Me.chkBaseLayers.AutoSize = True
        Me.chkBaseLayers.Checked = True
        Me.chkBaseLayers.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkBaseLayers.Location = New System.Drawing.Point(108, 119)
        Me.chkBaseLayers.Name = "chkBaseLayers"
        Me.chkBaseLayers.Size = New System.Drawing.Size(86, 19)
        Me.chkBaseLayers.TabIndex = 8
        Me.chkBaseLayers.Text = "Base Layers"
        Me.chkBaseLayers.UseVisualStyleBackColor = True
        '
        'chkLocalDBs
        '
        Me.chkLocalDBs.AutoSize = True
        Me.chkLocalDBs.Checked = True
        Me.chkLocalDBs.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkLocalDBs.Location = New System.Drawing.Point(108, 150)
        Me.chkLocalDBs.Name = "chkLocalDBs"
        Me.chkLocalDBs.Size = New System.Drawing.Size(130, 19)
        Me.chkLocalDBs.TabIndex = 9
        Me.chkLocalDBs.Text = "Local Geodatabases"
        Me.chkLocalDBs.UseVisualStyleBackColor = True
        '
        'butRun
        '
        Me.butRun.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butRun.Location = New System.Drawing.Point(326, 232)
        Me.butRun.Name = "butRun"
        Me.butRun.Size = New System.Drawing.Size(108, 35)
        Me.butRun.TabIndex = 10
        Me.butRun.Text = "Run"
        Me.butRun.UseVisualStyleBackColor = True
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ProgressBar1.Location = New System.Drawing.Point(0, 283)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(455, 20)
        Me.ProgressBar1.TabIndex = 11
        '
        'CheckedListBox1
        '
        Me.CheckedListBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckedListBox1.BackColor = System.Drawing.SystemColors.Control
        Me.CheckedListBox1.FormattingEnabled = True
        Me.CheckedListBox1.Location = New System.Drawing.Point(131, 173)
        Me.CheckedListBox1.Name = "CheckedListBox1"
        Me.CheckedListBox1.Size = New System.Drawing.Size(159, 94)
        Me.CheckedListBox1.TabIndex = 12
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(12, 84)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(90, 25)
        Me.Button1.TabIndex = 13
        Me.Button1.Text = "Clear Folder"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(12, 115)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(90, 25)
        Me.Button2.TabIndex = 14
        Me.Button2.Text = "Clear Folder"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(12, 146)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(90, 25)
        Me.Button3.TabIndex = 15
        Me.Button3.Text = "Clear Folder"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'frmExportImportMap
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(455, 303)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.CheckedListBox1)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.butRun)
        Me.Controls.Add(Me.chkLocalDBs)
        Me.Controls.Add(Me.chkBaseLayers)
        Me.Controls.Add(Me.chkXMLLayers)
        Me.Controls.Add(Me.butFieldPath)
        Me.Controls.Add(Me.txtFieldSource)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Name = "frmExportImportMap"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "ExportImportMap"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents butFieldPath As System.Windows.Forms.Button
    Friend WithEvents txtFieldSource As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkXMLLayers As System.Windows.Forms.CheckBox
    Friend WithEvents chkBaseLayers As System.Windows.Forms.CheckBox
    Friend WithEvents chkLocalDBs As System.Windows.Forms.CheckBox
    Friend WithEvents butRun As System.Windows.Forms.Button
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents CheckedListBox1 As System.Windows.Forms.CheckedListBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
End Class
