' Declares the controls of a Windows Forms form as WithEvents fields, plus the private state the
' form keeps between events: one Project, two ListViewItem references, a DataSet, an
' ODBCConnection and a list of GoProjectEntity objects. No method appears here, so nothing in this
' code creates a control or assigns a field, and each reference-typed member starts as Nothing.
Imports sSQL = PrivoVia.SqlSupport
Imports System.Data.SqlClient
Imports PrivoVia.GeoSyncGo
Imports PrivoVia.GeoSyncGo.PocketGoClasses
Imports PrivoVia.frmDesigner
Imports System.ComponentModel
Imports PrivoVia.GeoSyncGo.PocketGoClasses.ReportField
Imports PrivoVia.frmMap
Imports PrivoVia.modGeoSyncGo
Imports PrivoVia.SqlSupport
Imports PrivoVia.GeoSyncGo.GoMapLayer

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class WorkflowWizard
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend WithEvents lets methods of this class attach handlers with a Handles clause, and lets
    ''' other code in the same assembly reach the control directly; assigning a new instance to the
    ''' field moves those Handles-bound handlers to it.
    ''' </summary>
    Friend WithEvents butBuildInspLayer As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStrip11 As System.Windows.Forms.ToolStrip
    Friend WithEvents butMatchChecked As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator24 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents butInspUp As System.Windows.Forms.ToolStripButton
    Friend WithEvents butInspDown As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator25 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents butRefreshColumns As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator26 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents ToolStripSeparator27 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator28 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripLabel7 As System.Windows.Forms.ToolStripLabel
    ''' <summary>
    ''' A ToolStripComboBox starts with an empty Items collection, so SelectedIndex is -1 until
    ''' items are added and one is chosen.
    ''' </summary>
    Friend WithEvents cboProject As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripSeparator29 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripLabel8 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripLabel9 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents butHelp As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents chkReportLocalTime As System.Windows.Forms.CheckBox
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents RadioButton5 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' The same empty-until-filled rule as cboProject holds here, so a selection must be checked
    ''' before it is read.
    ''' </summary>
    Friend WithEvents cboMapLayerType As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents TabPage12 As System.Windows.Forms.TabPage
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtNGroup As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtNMap As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtNField2 As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtNField1 As System.Windows.Forms.TextBox
    Friend WithEvents chkNotifications As System.Windows.Forms.CheckBox
    Friend WithEvents butNSave As System.Windows.Forms.Button

#Region "Properties"
    ''' <summary>
    ''' Holds at most one Project at a time and stays Nothing until assigned, so readers must check
    ''' for Nothing first.
    ''' </summary>
    Private m_ActiveProject As Project
    ''' <summary>
    ''' ListViewItem is a reference type, so this field points at the very item shown in its
    ''' ListView; edits through it show in the list, and removing the item from the list does not
    ''' clear this field.
    ''' </summary>
    Private m_ActiveLayer As System.Windows.Forms.ListViewItem
    Private m_ActiveItem As System.Windows.Forms.ListViewItem
    ''' <summary>
    ''' Dim at class level declares a Private field, the same access as the fields above.
    ''' </summary>
    Dim m_WFDs As System.Data.DataSet
    Dim m_ODBC As ODBCConnection
    ''' <summary>
    ''' Nothing until a List is assigned, so calling Add or reading Count before then throws a
    ''' NullReferenceException.
    ''' </summary>
    Dim m_Projects As List(Of GoProjectEntity)
#End Region
End Class
