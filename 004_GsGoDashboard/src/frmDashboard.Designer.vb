<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDashboard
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
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tlRefresh = New System.Windows.Forms.ToolStripButton()
        Me.tlEditRow = New System.Windows.Forms.ToolStripButton()
        Me.tlZoomTo = New System.Windows.Forms.ToolStripButton()
        Me.tlAddMedia = New System.Windows.Forms.ToolStripButton()
        Me.tlSaveImage = New System.Windows.Forms.ToolStripButton()
        Me.tlReporter = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tlFromCloud = New System.Windows.Forms.ToolStripButton()
        Me.tlToCloud = New System.Windows.Forms.ToolStripButton()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.Panel1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.TabControl1)
        Me.Panel1.Controls.Add(Me.lblStatus)
        Me.Panel1.Controls.Add(Me.ToolStrip1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(784, 561)
        Me.Panel1.TabIndex = 0
        '
        'TabControl1
        '
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 25)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(784, 513)
        Me.TabControl1.TabIndex = 1
        '
        'lblStatus
        '
        Me.lblStatus.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblStatus.Location = New System.Drawing.Point(0, 538)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(784, 23)
        Me.lblStatus.TabIndex = 2
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tlRefresh, Me.tlEditRow, Me.tlZoomTo, Me.tlAddMedia, Me.tlSaveImage, Me.tlReporter, Me.ToolStripSeparator1, Me.tlFromCloud, Me.tlToCloud})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(784, 25)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tlRefresh
        '
        Me.tlRefresh.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tlRefresh.Name = "tlRefresh"
        Me.tlRefresh.Size = New System.Drawing.Size(59, 22)
        Me.tlRefresh.Text = "Refresh"
        Me.tlRefresh.ToolTipText = "Reload every report of the list"
        '
        'tlEditRow
        '
        Me.tlEditRow.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tlEditRow.Name = "tlEditRow"
        Me.tlEditRow.Size = New System.Drawing.Size(66, 22)
        Me.tlEditRow.Text = "Edit Row"
        Me.tlEditRow.ToolTipText = "Edit the selected row"
        '
        'tlZoomTo
        '
        Me.tlZoomTo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tlZoomTo.Name = "tlZoomTo"
        Me.tlZoomTo.Size = New System.Drawing.Size(59, 22)
        Me.tlZoomTo.Text = "Zoom To"
        Me.tlZoomTo.ToolTipText = "Zoom the map to the selected row"
        '
        'tlAddMedia
        '
        Me.tlAddMedia.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tlAddMedia.Name = "tlAddMedia"
        Me.tlAddMedia.Size = New System.Drawing.Size(73, 22)
        Me.tlAddMedia.Text = "Add Media"
        Me.tlAddMedia.ToolTipText = "Add media files to the selected row"
        '
        'tlSaveImage
        '
        Me.tlSaveImage.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tlSaveImage.Name = "tlSaveImage"
        Me.tlSaveImage.Size = New System.Drawing.Size(80, 22)
        Me.tlSaveImage.Text = "Save Image"
        Me.tlSaveImage.ToolTipText = "Save the grid as an image"
        '
        'tlReporter
        '
        Me.tlReporter.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tlReporter.Name = "tlReporter"
        Me.tlReporter.Size = New System.Drawing.Size(66, 22)
        Me.tlReporter.Text = "Reporter"
        Me.tlReporter.ToolTipText = "Open the grid in the reporter"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'tlFromCloud
        '
        Me.tlFromCloud.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tlFromCloud.Name = "tlFromCloud"
        Me.tlFromCloud.Size = New System.Drawing.Size(80, 22)
        Me.tlFromCloud.Text = "From Cloud"
        Me.tlFromCloud.ToolTipText = "Get the dashboard settings from the cloud"
        '
        'tlToCloud
        '
        Me.tlToCloud.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tlToCloud.Name = "tlToCloud"
        Me.tlToCloud.Size = New System.Drawing.Size(66, 22)
        Me.tlToCloud.Text = "To Cloud"
        Me.tlToCloud.ToolTipText = "Send the dashboard settings to the cloud"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Multiselect = True
        Me.OpenFileDialog1.Title = "Add Media"
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.DefaultExt = "png"
        Me.SaveFileDialog1.Filter = "PNG Image (*.png)|*.png"
        Me.SaveFileDialog1.Title = "Save Grid Image"
        '
        'frmDashboard
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 561)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "frmDashboard"
        Me.Text = "Dashboard"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tlRefresh As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlEditRow As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlZoomTo As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlAddMedia As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlSaveImage As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlReporter As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tlFromCloud As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlToCloud As System.Windows.Forms.ToolStripButton
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
End Class
