<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLinkMedia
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
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.labID = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.butAdd = New System.Windows.Forms.Button()
        Me.cboOption = New System.Windows.Forms.ComboBox()
        Me.butOpen = New System.Windows.Forms.Button()
        Me.butRemove = New System.Windows.Forms.Button()
        Me.butClose = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'ListView1
        '
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3})
        Me.ListView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView1.FullRowSelect = True
        Me.ListView1.HideSelection = False
        Me.ListView1.Location = New System.Drawing.Point(0, 30)
        Me.ListView1.Size = New System.Drawing.Size(524, 266)
        Me.ListView1.TabIndex = 1
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        Me.ListView1.Name = "ListView1"
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "File"
        Me.ColumnHeader1.Width = 260
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Size"
        Me.ColumnHeader2.Width = 80
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Modified"
        Me.ColumnHeader3.Width = 150
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.labID)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Size = New System.Drawing.Size(524, 30)
        Me.Panel1.TabIndex = 0
        Me.Panel1.Name = "Panel1"
        '
        'labID
        '
        Me.labID.AutoSize = True
        Me.labID.Location = New System.Drawing.Point(6, 9)
        Me.labID.Text = "ID:"
        Me.labID.TabIndex = 0
        Me.labID.Name = "labID"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.butAdd)
        Me.Panel2.Controls.Add(Me.cboOption)
        Me.Panel2.Controls.Add(Me.butOpen)
        Me.Panel2.Controls.Add(Me.butRemove)
        Me.Panel2.Controls.Add(Me.butClose)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 296)
        Me.Panel2.Size = New System.Drawing.Size(524, 35)
        Me.Panel2.TabIndex = 2
        Me.Panel2.Name = "Panel2"
        '
        'butAdd
        '
        Me.butAdd.Location = New System.Drawing.Point(6, 6)
        Me.butAdd.Size = New System.Drawing.Size(85, 23)
        Me.butAdd.Text = "Add Files..."
        Me.butAdd.TabIndex = 0
        Me.butAdd.UseVisualStyleBackColor = True
        Me.butAdd.Name = "butAdd"
        '
        'cboOption
        '
        Me.cboOption.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboOption.Items.AddRange(New Object() {"Copy Files", "Move Files"})
        Me.cboOption.Location = New System.Drawing.Point(97, 7)
        Me.cboOption.Size = New System.Drawing.Size(90, 21)
        Me.cboOption.TabIndex = 1
        Me.cboOption.Name = "cboOption"
        '
        'butOpen
        '
        Me.butOpen.Location = New System.Drawing.Point(200, 6)
        Me.butOpen.Size = New System.Drawing.Size(85, 23)
        Me.butOpen.Text = "Open"
        Me.butOpen.TabIndex = 2
        Me.butOpen.UseVisualStyleBackColor = True
        Me.butOpen.Name = "butOpen"
        '
        'butRemove
        '
        Me.butRemove.Location = New System.Drawing.Point(291, 6)
        Me.butRemove.Size = New System.Drawing.Size(85, 23)
        Me.butRemove.Text = "Remove"
        Me.butRemove.TabIndex = 3
        Me.butRemove.UseVisualStyleBackColor = True
        Me.butRemove.Name = "butRemove"
        '
        'butClose
        '
        Me.butClose.Location = New System.Drawing.Point(430, 6)
        Me.butClose.Size = New System.Drawing.Size(85, 23)
        Me.butClose.Text = "Close"
        Me.butClose.TabIndex = 4
        Me.butClose.UseVisualStyleBackColor = True
        Me.butClose.Name = "butClose"
        '
        'frmLinkMedia
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.butClose
        Me.ClientSize = New System.Drawing.Size(524, 331)
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.Name = "frmLinkMedia"
        Me.Text = "Linked Media"
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents labID As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents butAdd As System.Windows.Forms.Button
    Friend WithEvents cboOption As System.Windows.Forms.ComboBox
    Friend WithEvents butOpen As System.Windows.Forms.Button
    Friend WithEvents butRemove As System.Windows.Forms.Button
    Friend WithEvents butClose As System.Windows.Forms.Button
End Class
