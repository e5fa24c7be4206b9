' Main form of the program, in the designer-managed half of a partial class. It declares every
' control on the form as a Friend WithEvents field, so Handles clauses anywhere in the class can
' bind to their events. The Dispose override releases the designer's component container before
' the base Form cleanup runs. Six class-level fields near the end hold a grid form, a map form,
' the active screen object, a message timer, a message-viewing form and a working form. These are
' not designer controls, but they are shared by all the code in the partial class.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure MyBase.Dispose still runs if disposing the component container
        ' throws, so the form's own handle and child controls are always released.
        Try
            ' A disposing value of True means Dispose was called explicitly rather than from a
            ' finalizer, so managed objects may still be touched. The Nothing check covers a form
            ' whose container was never created, which would otherwise raise a
            ' NullReferenceException here.
            If disposing AndAlso components IsNot Nothing Then
                ' Disposing the container disposes each component that was registered with it.
                ' Those are typically non-control components such as image lists and tooltips,
                ' which are not children of the form and so are not reached by the base control
                ' disposal.
                components.Dispose()
            End If
        Finally
            ' Base Form disposal destroys the window handle and disposes the child controls. It
            ' runs last so the container's components are gone first, and it receives the same
            ' disposing flag so finalizer-time calls skip managed cleanup there too.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declaring each control WithEvents lets methods attach to its events with Handles clauses.
    ''' Reassigning one of these fields automatically moves those handlers to the new object, and
    ''' setting it to Nothing detaches them.
    ''' </summary>
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents Button1 As System.Windows.Forms.Button
    ''' <summary>
    ''' The three status labels that follow sit in StatusStrip1 and are read and written by name
    ''' from the form's code, so renaming any of them means updating every reference.
    ''' </summary>
    Friend WithEvents StatusLabelRootPath As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusLabelVersion As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusLabelWebID As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusDeviceID As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents SplitContainer3 As System.Windows.Forms.SplitContainer
    Friend WithEvents DataGridView2 As System.Windows.Forms.DataGridView
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripLabel2 As System.Windows.Forms.ToolStripLabel
    ''' <summary>
    ''' The toolstrip buttons and drop-downs from here on are ToolStripItem objects, not Controls.
    ''' They are owned by their strip, not the form's Controls collection, and are disposed with
    ''' that strip.
    ''' </summary>
    Friend WithEvents FeatureZoomTo As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FeatureTools As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ReportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SplitContainer4 As System.Windows.Forms.SplitContainer
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents but1 As System.Windows.Forms.Button
    Friend WithEvents but5 As System.Windows.Forms.Button
    Friend WithEvents but4 As System.Windows.Forms.Button
    Friend WithEvents butRecord As System.Windows.Forms.Button
    Friend WithEvents but2 As System.Windows.Forms.Button
    Friend WithEvents but3 As System.Windows.Forms.Button
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents MS4GISToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MoveFeatureToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents tlLogon As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' txtUser is a ToolStripTextBox hosted inside a menu item. Its text is read through the field
    ''' like any other text box, but it only exists while its owning menu is alive.
    ''' </summary>
    Friend WithEvents txtUser As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents tlSignOut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tlConnected As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents TabControl2 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents panLayers As System.Windows.Forms.Panel
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents butCreateReport As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblWelcome As System.Windows.Forms.Label
    Friend WithEvents lblWelcome2 As System.Windows.Forms.Label
    Friend WithEvents tlInbox As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuViewMessages As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuPostMessage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SplitContainer5 As System.Windows.Forms.SplitContainer
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents panSearchFilter As System.Windows.Forms.Panel
    Friend WithEvents butFilter As System.Windows.Forms.Button
    Friend WithEvents cboColumn As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboFilterOption As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtFilter As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkOnScreen As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cboToolTip As System.Windows.Forms.ComboBox
    Friend WithEvents cboBasemap As System.Windows.Forms.ComboBox
    Friend WithEvents treeLayers As System.Windows.Forms.TreeView
    Friend WithEvents SplitContainer6 As System.Windows.Forms.SplitContainer
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents chkUseFilterPolygon As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtRadius As System.Windows.Forms.TextBox
    Friend WithEvents chkUseFilterRadius As System.Windows.Forms.CheckBox
    Friend WithEvents TabPage7 As System.Windows.Forms.TabPage
    Friend WithEvents treeLinks As System.Windows.Forms.TreeView
    Friend WithEvents tlAdmin As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents panAcct As System.Windows.Forms.Panel
    Friend WithEvents labAccount As System.Windows.Forms.Label
    Friend WithEvents tlHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CheckforUpdates As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tlVisitGeoSyncGo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents butPostMessage As System.Windows.Forms.ToolStripButton
    Friend WithEvents MenuPreferences As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuModifyPreferences As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditFeatureMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents butCollectMedia As System.Windows.Forms.ToolStripButton
    Friend WithEvents cboRefLayer As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents butAddMapFeature As System.Windows.Forms.ToolStripButton
    Friend WithEvents butMoveMapFeature As System.Windows.Forms.ToolStripButton
    Friend WithEvents butClearFilter As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cboSymbol As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' A NumericUpDown holds a Decimal Value limited to its Minimum and Maximum. Code that reads
    ''' numSize must convert that Decimal before using it as an integer or single.
    ''' </summary>
    Friend WithEvents numSize As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents butEditMapFeature As System.Windows.Forms.ToolStripButton
    Friend WithEvents labProject As System.Windows.Forms.Label
    Friend WithEvents ReportMonitoringToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents chkHasmedia As System.Windows.Forms.CheckBox
    Friend WithEvents MediaMonitoringToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuEmTools As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InitialDamageReportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ActiveEventsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MS4ToolsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MS4DashboardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EMDashboard As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents LabelSyncMedia As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents IPSToolsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SQLImportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents AddressSearchType As System.Windows.Forms.ComboBox
    Friend WithEvents butClearSearch As System.Windows.Forms.Button
    Friend WithEvents butAddressSearch As System.Windows.Forms.Button
    Friend WithEvents txtAddressSearch As System.Windows.Forms.TextBox
    Friend WithEvents butGrowGrid As System.Windows.Forms.Button
    Friend WithEvents chkShowGridLines As System.Windows.Forms.CheckBox
    Friend WithEvents ManageWorkflowsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents butPrintReport As System.Windows.Forms.ToolStripButton
    Friend WithEvents GeoSearchBuilderToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Import911ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuAvailable As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WorkflowWizardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

#Region "Global Variables"
    ''' <summary>
    ''' Dim at class level declares a Private field, so m_Grid, m_Map and m_ActiveScreen are
    ''' reachable only from this form's own code. Each starts as Nothing until assigned, so callers
    ''' must check before use.
    ''' </summary>
    Dim m_Grid As frmGrid
    Dim m_Map As frmMap
    ''' <summary>
    ''' m_ActiveScreen is a single reference, so only one clsScreen1 instance is tracked at a time.
    ''' Assigning a new one drops the form's hold on the previous one.
    ''' </summary>
    Dim m_ActiveScreen As clsScreen1
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread through the message loop, so Tick
    ''' handlers can touch controls directly without Invoke. WithEvents lets a Handles
    ''' m_MessageTimer.Tick method bind to it.
    ''' </summary>
    Friend WithEvents m_MessageTimer As System.Windows.Forms.Timer
    ''' <summary>
    ''' Because m_frmMessage is WithEvents, events raised by frmViewMessages can be handled here.
    ''' Assigning a new instance rebinds those handlers, and setting it to Nothing unhooks them, so
    ''' a closed form stops calling back.
    ''' </summary>
    Friend WithEvents m_frmMessage As frmViewMessages
    ''' <summary>
    ''' m_frmWorking follows the same WithEvents pattern. While the field still references a closed
    ''' or disposed form, handlers bound to it remain attached until the field is reassigned or set
    ''' to Nothing.
    ''' </summary>
    Friend WithEvents m_frmWorking As frmWorking

#End Region

End Class
