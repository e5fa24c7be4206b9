' Declares the Windows Forms window Form1. It covers the disposal of the form's designer component
' container, the toolbar, panel, grid, tab, text box and button controls as event-capable fields,
' and three DataSet fields that the form holds. Because Form1 is declared Partial, every field
' here belongs to that one class and is reachable from all of its declarations.
Imports System.Double
Imports System.Math

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes sure the base form is still disposed even if disposing the
        ' component container throws.
        Try
            ' Managed components are released only on an explicit Dispose call, when disposing is
            ' True, and not during finalization. The Nothing check covers a form whose container
            ' was never created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base Form then releases the window handle and child controls. This runs exactly
            ' once per call, whichever branch was taken.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets procedures in this class bind to these controls' events through Handles
    ''' clauses. Assigning a new control to the field moves those bindings to the new instance.
    ''' </summary>
    Friend WithEvents pBarMain As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents butOpenLookup As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents butSaveLookup As System.Windows.Forms.ToolStripButton
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents butPickKeyFields As System.Windows.Forms.Button
    Friend WithEvents chkByKeyValue As System.Windows.Forms.CheckBox
    Friend WithEvents txtUniqeKeyFields As System.Windows.Forms.TextBox
    Friend WithEvents chkByGeometry As System.Windows.Forms.CheckBox
    Friend WithEvents chkDupsActive As System.Windows.Forms.CheckBox
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents SplitContainer5 As System.Windows.Forms.SplitContainer
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents chkAttrActive As System.Windows.Forms.CheckBox
    Friend WithEvents DataGridView5 As System.Windows.Forms.DataGridView
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents txtTargetGDB As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents txtTargetMDB As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents txtTargetSHP As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents txtSourceGDB As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents txtSourceMDB As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents txtSourceSHP As System.Windows.Forms.TextBox
    Friend WithEvents cboDupMUIDG As System.Windows.Forms.ComboBox
    Friend WithEvents SetDefaultLatLongToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ClearLatLongToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' These three DataSet fields start as Nothing and stay private to Form1. Any code that reads
    ''' them must run after they are assigned.
    ''' </summary>
    Private m_DsGPS As DataSet
    Private m_DsGIS As DataSet
    Private m_DsOUT As DataSet

End Class
