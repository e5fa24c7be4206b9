<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLayerSettings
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLayerSettings))
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.txtPrompt = New System.Windows.Forms.TextBox()
        Me.txtMinZoom = New System.Windows.Forms.TextBox()
        Me.txtMaxZoom = New System.Windows.Forms.TextBox()
        Me.txtMaxDrawFeatures = New System.Windows.Forms.TextBox()
        Me.txtDescription = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.chkAllowClientExport = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.chkAllowXMLEdit = New System.Windows.Forms.CheckBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.chkAllowODBCEdit = New System.Windows.Forms.CheckBox()
        Me.txtRelates = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.txtGroup = New System.Windows.Forms.TextBox()
        Me.ListView2 = New System.Windows.Forms.ListView()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Button4 = New System.Windows.Forms.Button()
        Me.txtWorkflowID = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtTable = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtFilter = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.txtPrintTemplate = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.butTools = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.Location = New System.Drawing.Point(581, 496)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(82, 35)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "Close"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button2.Location = New System.Drawing.Point(493, 496)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(82, 35)
        Me.Button2.TabIndex = 1
        Me.Button2.Text = "Update"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(254, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(85, 15)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Search Prompt"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(254, 38)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(96, 15)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Min / Max Zoom"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(254, 68)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(40, 15)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Group"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(254, 97)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(138, 15)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Maximum Draw Features"
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.ListView1.Location = New System.Drawing.Point(257, 351)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(404, 136)
        Me.ListView1.TabIndex = 6
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Setting"
        Me.ColumnHeader1.Width = 150
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Value"
        Me.ColumnHeader2.Width = 200
        '
        'txtPrompt
        '
        Me.txtPrompt.Location = New System.Drawing.Point(401, 6)
        Me.txtPrompt.Name = "txtPrompt"
        Me.txtPrompt.Size = New System.Drawing.Size(262, 23)
        Me.txtPrompt.TabIndex = 7
        '
        'txtMinZoom
        '
        Me.txtMinZoom.Location = New System.Drawing.Point(401, 35)
        Me.txtMinZoom.Name = "txtMinZoom"
        Me.txtMinZoom.Size = New System.Drawing.Size(94, 23)
        Me.txtMinZoom.TabIndex = 8
        '
        'txtMaxZoom
        '
        Me.txtMaxZoom.Location = New System.Drawing.Point(499, 35)
        Me.txtMaxZoom.Name = "txtMaxZoom"
        Me.txtMaxZoom.Size = New System.Drawing.Size(164, 23)
        Me.txtMaxZoom.TabIndex = 9
        '
        'txtMaxDrawFeatures
        '
        Me.txtMaxDrawFeatures.Location = New System.Drawing.Point(401, 94)
        Me.txtMaxDrawFeatures.Name = "txtMaxDrawFeatures"
        Me.txtMaxDrawFeatures.Size = New System.Drawing.Size(262, 23)
        Me.txtMaxDrawFeatures.TabIndex = 10
        '
        'txtDescription
        '
        Me.txtDescription.Location = New System.Drawing.Point(401, 123)
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(262, 23)
        Me.txtDescription.TabIndex = 12
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(254, 126)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(67, 15)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "Description"
        '
        'chkAllowClientExport
        '
        Me.chkAllowClientExport.AutoSize = True
        Me.chkAllowClientExport.Location = New System.Drawing.Point(662, 150)
        Me.chkAllowClientExport.Name = "chkAllowClientExport"
        Me.chkAllowClientExport.Size = New System.Drawing.Size(15, 14)
        Me.chkAllowClientExport.TabIndex = 13
        Me.chkAllowClientExport.UseVisualStyleBackColor = True
        Me.chkAllowClientExport.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(515, 149)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(107, 15)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "Allow Client Export"
        Me.Label6.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(255, 151)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(97, 15)
        Me.Label7.TabIndex = 16
        Me.Label7.Text = "Allow ODBC Add"
        '
        'chkAllowXMLEdit
        '
        Me.chkAllowXMLEdit.AutoSize = True
        Me.chkAllowXMLEdit.Location = New System.Drawing.Point(509, 152)
        Me.chkAllowXMLEdit.Name = "chkAllowXMLEdit"
        Me.chkAllowXMLEdit.Size = New System.Drawing.Size(15, 14)
        Me.chkAllowXMLEdit.TabIndex = 15
        Me.chkAllowXMLEdit.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(255, 180)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(95, 15)
        Me.Label8.TabIndex = 18
        Me.Label8.Text = "Allow ODBC Edit"
        '
        'chkAllowODBCEdit
        '
        Me.chkAllowODBCEdit.AutoSize = True
        Me.chkAllowODBCEdit.Location = New System.Drawing.Point(509, 181)
        Me.chkAllowODBCEdit.Name = "chkAllowODBCEdit"
        Me.chkAllowODBCEdit.Size = New System.Drawing.Size(15, 14)
        Me.chkAllowODBCEdit.TabIndex = 17
        Me.chkAllowODBCEdit.UseVisualStyleBackColor = True
        '
        'txtRelates
        '
        Me.txtRelates.Location = New System.Drawing.Point(401, 204)
        Me.txtRelates.Name = "txtRelates"
        Me.txtRelates.ReadOnly = True
        Me.txtRelates.Size = New System.Drawing.Size(221, 23)
        Me.txtRelates.TabIndex = 20
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(254, 207)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(44, 15)
        Me.Label9.TabIndex = 19
        Me.Label9.Text = "Relates"
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(628, 204)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(33, 23)
        Me.Button3.TabIndex = 21
        Me.Button3.Text = "..."
        Me.Button3.UseVisualStyleBackColor = True
        '
        'txtGroup
        '
        Me.txtGroup.Location = New System.Drawing.Point(401, 65)
        Me.txtGroup.Name = "txtGroup"
        Me.txtGroup.Size = New System.Drawing.Size(262, 23)
        Me.txtGroup.TabIndex = 22
        '
        'ListView2
        '
        Me.ListView2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ListView2.FullRowSelect = True
        Me.ListView2.Location = New System.Drawing.Point(12, 6)
        Me.ListView2.Name = "ListView2"
        Me.ListView2.Size = New System.Drawing.Size(225, 481)
        Me.ListView2.SmallImageList = Me.ImageList1
        Me.ListView2.TabIndex = 23
        Me.ListView2.UseCompatibleStateImageBehavior = False
        Me.ListView2.View = System.Windows.Forms.View.List
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "check2.png")
        Me.ImageList1.Images.SetKeyName(1, "document.png")
        '
        'Button4
        '
        Me.Button4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button4.Location = New System.Drawing.Point(257, 493)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(82, 35)
        Me.Button4.TabIndex = 24
        Me.Button4.Text = "Delete"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'txtWorkflowID
        '
        Me.txtWorkflowID.Location = New System.Drawing.Point(399, 233)
        Me.txtWorkflowID.Name = "txtWorkflowID"
        Me.txtWorkflowID.Size = New System.Drawing.Size(262, 23)
        Me.txtWorkflowID.TabIndex = 26
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(252, 233)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(72, 15)
        Me.Label10.TabIndex = 25
        Me.Label10.Text = "Workflow ID"
        '
        'txtTable
        '
        Me.txtTable.Location = New System.Drawing.Point(399, 262)
        Me.txtTable.Name = "txtTable"
        Me.txtTable.Size = New System.Drawing.Size(264, 23)
        Me.txtTable.TabIndex = 28
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(254, 262)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(35, 15)
        Me.Label11.TabIndex = 27
        Me.Label11.Text = "Table"
        '
        'txtFilter
        '
        Me.txtFilter.Location = New System.Drawing.Point(399, 291)
        Me.txtFilter.Name = "txtFilter"
        Me.txtFilter.Size = New System.Drawing.Size(264, 23)
        Me.txtFilter.TabIndex = 30
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(254, 291)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(33, 15)
        Me.Label12.TabIndex = 29
        Me.Label12.Text = "Filter"
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(628, 320)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(33, 23)
        Me.Button5.TabIndex = 33
        Me.Button5.Text = "..."
        Me.Button5.UseVisualStyleBackColor = True
        '
        'txtPrintTemplate
        '
        Me.txtPrintTemplate.Location = New System.Drawing.Point(401, 320)
        Me.txtPrintTemplate.Name = "txtPrintTemplate"
        Me.txtPrintTemplate.ReadOnly = True
        Me.txtPrintTemplate.Size = New System.Drawing.Size(221, 23)
        Me.txtPrintTemplate.TabIndex = 32
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(254, 323)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(84, 15)
        Me.Label13.TabIndex = 31
        Me.Label13.Text = "Print Template"
        '
        'Button6
        '
        Me.Button6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button6.Location = New System.Drawing.Point(155, 493)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(82, 35)
        Me.Button6.TabIndex = 34
        Me.Button6.Text = "Merge"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'butTools
        '
        Me.butTools.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.butTools.Location = New System.Drawing.Point(12, 493)
        Me.butTools.Name = "butTools"
        Me.butTools.Size = New System.Drawing.Size(82, 35)
        Me.butTools.TabIndex = 35
        Me.butTools.Text = "Tools"
        Me.butTools.UseVisualStyleBackColor = True
        '
        'frmLayerSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(691, 543)
        Me.ControlBox = False
        Me.Controls.Add(Me.butTools)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.txtPrintTemplate)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.txtFilter)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.txtTable)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.txtWorkflowID)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.ListView2)
        Me.Controls.Add(Me.txtGroup)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.txtRelates)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.chkAllowODBCEdit)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.chkAllowXMLEdit)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.chkAllowClientExport)
        Me.Controls.Add(Me.txtDescription)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtMaxDrawFeatures)
        Me.Controls.Add(Me.txtMaxZoom)
        Me.Controls.Add(Me.txtMinZoom)
        Me.Controls.Add(Me.txtPrompt)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmLayerSettings"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Layer Settings"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents txtPrompt As System.Windows.Forms.TextBox
    Friend WithEvents txtMinZoom As System.Windows.Forms.TextBox
    Friend WithEvents txtMaxZoom As System.Windows.Forms.TextBox
    Friend WithEvents txtMaxDrawFeatures As System.Windows.Forms.TextBox
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents chkAllowClientExport As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents chkAllowXMLEdit As System.Windows.Forms.CheckBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents chkAllowODBCEdit As System.Windows.Forms.CheckBox
    Friend WithEvents txtRelates As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents txtGroup As System.Windows.Forms.TextBox
    Friend WithEvents ListView2 As System.Windows.Forms.ListView
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents txtWorkflowID As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtTable As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtFilter As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents txtPrintTemplate As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents butTools As System.Windows.Forms.Button
End Class
