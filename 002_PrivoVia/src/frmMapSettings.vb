' The designer-generated half of a map settings dialog. It declares the form's controls, releases
' designer components when the form is disposed, and holds a DataSet reference that the caller
' supplies through SetDS. Several tab pages group the controls, and a few private fields hold list
' and counter state for the rest of the class. m_DS stays Nothing until SetDS runs, so anything
' that reads it needs that call to happen first.
Imports PrivoVia.GeoSyncGo
Imports PrivoVia.SyncServices
Imports System
Imports System.Web.HttpUtility

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMapSettings
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure MyBase.Dispose still runs if disposing a designer component
        ' throws, so the window handle and the child controls are not left alive.
        Try
            ' disposing is False when the call comes from the finalizer, where other managed
            ' objects may already be finalized. components is Nothing if no designer component was
            ' ever put into the container.
            If disposing AndAlso components IsNot Nothing Then
                ' Disposing the container also disposes every component it holds, such as
                ' ImageLists and tooltips.
                components.Dispose()
            End If
        Finally
            ' The base Control.Dispose destroys the handle and disposes each child in the Controls
            ' collection, so the controls declared below need no separate disposal here.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each control is Friend, so other code in the assembly can reach it. WithEvents lets Handles
    ''' clauses name it. Renaming a field therefore means updating every Handles clause that names
    ''' it.
    ''' </summary>
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtStartupLevel As System.Windows.Forms.TextBox
    Friend WithEvents txtMaxZoom As System.Windows.Forms.TextBox
    Friend WithEvents txtStartLatLng As System.Windows.Forms.TextBox
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    ''' <summary>
    ''' A LinkLabel reports clicks on its link text through LinkClicked, not only through Click, so
    ''' handlers for the link belong on that event.
    ''' </summary>
    Friend WithEvents LLCreateFireLayers As System.Windows.Forms.LinkLabel
    ''' <summary>
    ''' The order of tab pages on screen follows the TabPages collection of this control, not the
    ''' order in which TabPage1 to TabPage7 are declared here.
    ''' </summary>
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents chkFeatureEdit As System.Windows.Forms.CheckBox
    Friend WithEvents txtArcGISService As System.Windows.Forms.TextBox
    Friend WithEvents txtCustomProvider As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Radio buttons are exclusive only among siblings that share the same parent container. Which
    ''' of radCustom1, radCustom2, radGsGo and radCustom turn each other off depends on where each
    ''' one is parented.
    ''' </summary>
    Friend WithEvents radCustom2 As System.Windows.Forms.RadioButton
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents radCustom1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtLocalProvider As System.Windows.Forms.TextBox
    Friend WithEvents chkMasterTimer As System.Windows.Forms.CheckBox
    Friend WithEvents txtRefreshInterval As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents chkAutoRefreshLayers As System.Windows.Forms.CheckBox
    Friend WithEvents cboSymbol As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents ListView2 As System.Windows.Forms.ListView
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cboMP As System.Windows.Forms.ComboBox
    Friend WithEvents radGsGo As System.Windows.Forms.RadioButton
    Friend WithEvents radCustom As System.Windows.Forms.RadioButton
    Friend WithEvents txtMPCredits As System.Windows.Forms.TextBox
    Friend WithEvents txtMPServers As System.Windows.Forms.TextBox
    Friend WithEvents txtMPName As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents butAddWF As System.Windows.Forms.Button
    Friend WithEvents butDeleteWF As System.Windows.Forms.Button
    Friend WithEvents butMPUpdate As System.Windows.Forms.Button
    ''' <summary>
    ''' An ImageList is a Component, not a Control, so disposing the Controls tree does not release
    ''' it. It is released only through components, if it was added there.
    ''' </summary>
    Friend WithEvents ImageListLarge As System.Windows.Forms.ImageList
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtMPLevel As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents txtMPLatLng As System.Windows.Forms.TextBox
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents butUpdateMap As System.Windows.Forms.Button
    Friend WithEvents chkmedia As System.Windows.Forms.CheckBox
    Friend WithEvents chkreports As System.Windows.Forms.CheckBox
    Friend WithEvents chksnaps As System.Windows.Forms.CheckBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtWebCredits As System.Windows.Forms.TextBox
    Friend WithEvents txtWebServers As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtWebURL As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtWebName As System.Windows.Forms.TextBox
    Friend WithEvents chkWebMapEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents cboWebProvider As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' A TextBox shows its text in the clear unless PasswordChar or UseSystemPasswordChar is set on
    ''' it.
    ''' </summary>
    Friend WithEvents txtPassPhrase As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents cboGseProjection As System.Windows.Forms.ComboBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents cboGeoSearchFile As System.Windows.Forms.ComboBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents chkGeosearchActive As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' NumericUpDown.Value is a Decimal and is held within Minimum and Maximum, so reading it into
    ''' an Integer needs a conversion.
    ''' </summary>
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents txtAvailable As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents txtAccount As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents txtViewsThisMonth As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents cboDefault2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents cboDefault1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents butGetWebLayers As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The unsuffixed cboColor, cboStyle, cbo1 and txtSize form a set beside the ...2 and ...3 sets
    ''' declared further down. Code that handles the sets by suffix has to treat this first set on
    ''' its own.
    ''' </summary>
    Friend WithEvents cboColor As System.Windows.Forms.ComboBox
    Friend WithEvents cboStyle As System.Windows.Forms.ComboBox
    Friend WithEvents cbo1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents txtSize3 As System.Windows.Forms.TextBox
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents cboColor3 As System.Windows.Forms.ComboBox
    Friend WithEvents cboStyle3 As System.Windows.Forms.ComboBox
    Friend WithEvents cboLayer3 As System.Windows.Forms.ComboBox
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents txtSize2 As System.Windows.Forms.TextBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents cboColor2 As System.Windows.Forms.ComboBox
    Friend WithEvents cboStyle2 As System.Windows.Forms.ComboBox
    Friend WithEvents cboLayer2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents txtSize As System.Windows.Forms.TextBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents TabPage7 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The txtBSize, cboBColor, cboBStyle and cboBase controls come in three sets numbered 1 to 3.
    ''' Unlike the set above, the first of these carries the suffix 1.
    ''' </summary>
    Friend WithEvents txtBSize3 As System.Windows.Forms.TextBox
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents cboBColor3 As System.Windows.Forms.ComboBox
    Friend WithEvents cboBStyle3 As System.Windows.Forms.ComboBox
    Friend WithEvents cboBase3 As System.Windows.Forms.ComboBox
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents txtBSize2 As System.Windows.Forms.TextBox
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents cboBColor2 As System.Windows.Forms.ComboBox
    Friend WithEvents cboBStyle2 As System.Windows.Forms.ComboBox
    Friend WithEvents cboBase2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents txtBSize1 As System.Windows.Forms.TextBox
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents cboBColor1 As System.Windows.Forms.ComboBox
    Friend WithEvents cboBStyle1 As System.Windows.Forms.ComboBox
    Friend WithEvents cboBase1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents Label56 As System.Windows.Forms.Label

    ''' <summary>
    ''' Holds a reference to the caller's DataSet, not a copy. Changes made through m_DS are seen by
    ''' whoever passed it in. It stays Nothing until SetDS is called.
    ''' </summary>
    Private m_DS As DataSet

    ''' <summary>The map settings (gosettings) the dialog edits, as frmMap hands them over.</summary>
    Friend Sub SetDS(ByVal argDS As DataSet)
        ' Only the reference is stored. Calling SetDS again replaces the earlier DataSet, and
        ' passing Nothing clears it, so anything that later reads m_DS must be ready for Nothing.
        m_DS = argDS
    End Sub
    ''' <summary>
    ''' Declared without New, so the list is Nothing until something assigns it. Calling Add or
    ''' Count before that throws a NullReferenceException.
    ''' </summary>
    Private m_Maps As List(Of GoMaps)
    ''' <summary>
    ''' Both are Integer fields that start at zero on each new instance of the form.
    ''' </summary>
    Private m_MX, m_CT As Integer

End Class
