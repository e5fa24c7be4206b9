' Declares a Windows Forms form's control fields and private state, and releases its component
' container when it is disposed. Dispose frees the container only on an explicit dispose, then
' always hands off to the base form's Dispose. The private fields start as Nothing, empty strings
' or False until other code sets them.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRoadsTool
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base Dispose run even if releasing the component container throws.
        Try
            ' Containers are only released when disposing is True, so the finalizer path skips
            ' them; the Nothing check covers a form that never created a container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods with Handles clauses attach to these controls, so assigning a new
    ''' object to a field moves those handlers onto it.
    ''' </summary>
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtLT As System.Windows.Forms.TextBox
    Friend WithEvents txtRT As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtRF As System.Windows.Forms.TextBox
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents tLayoutEdit As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ToolStrip4 As System.Windows.Forms.ToolStrip
    Friend WithEvents tlUp As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlDown As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlOrder As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents txtOrder As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents ToolStripDropDownButton1 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ReverseSelectedToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReverseCheckedToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cboFlag As System.Windows.Forms.ComboBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents tlOptions As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents tlAutoZoom As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tlFlagReview As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtRUnit As System.Windows.Forms.TextBox
    Friend WithEvents txtLUnit As System.Windows.Forms.TextBox
    Friend WithEvents tlRangeLow As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tlRangeHigh As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tlRangeUnit As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tlStripUpdate As System.Windows.Forms.ToolStripButton
    Friend WithEvents txtZipR As System.Windows.Forms.TextBox
    Friend WithEvents txtZipL As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label

    ''' <summary>
    ''' No initializer is given, so the DataSet stays Nothing until it is assigned.
    ''' </summary>
    Private m_DS As DataSet
    ''' <summary>
    ''' These strings start empty rather than Nothing, so string operations on them do not need a
    ''' null check.
    ''' </summary>
    Private m_SQL As String = ""
    Private m_Layer As clsLayer = Nothing
    Private m_SelOverlay As GMap.NET.WindowsForms.GMapOverlay
    Private m_Root As String = ""
    Private m_XGRoads As String = ""
    ''' <summary>
    ''' Starts False, so it reads False until some code sets it.
    ''' </summary>
    Private m_SegmentOrderPass As Boolean = False

End Class
