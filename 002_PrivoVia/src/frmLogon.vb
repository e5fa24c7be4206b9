' Declares the designer-generated half of a Windows Forms window: the control fields it hosts, a
' disposal override that tears down its component container, a public event for subscribers and
' one private project field. Panels, labels, buttons, combo boxes, link labels, a list view, a
' tool strip, a status strip, a split container and a tab control are held as fields. Each field
' starts as Nothing until the designer's initialization code creates the control.
Imports System.ComponentModel
Imports PrivoVia.GeoSyncGo

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmLogon
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes sure the base Form disposal still runs even if disposing the
        ' component container throws.
        Try
            ' disposing is False when the call comes from the finalizer, and managed objects must
            ' not be touched then. The Nothing check covers a form whose designer added no
            ' non-visual components.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Base disposal releases the window handle and the child controls.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend WithEvents lets Handles clauses on this class bind to each control's events.
    ''' Assigning a new control to one of these fields moves those handlers from the old control to
    ''' the new one.
    ''' </summary>
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents butLookup As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtDeviceID As System.Windows.Forms.TextBox
    Friend WithEvents LLNotification As System.Windows.Forms.LinkLabel
    Friend WithEvents LLCreatePrivate As System.Windows.Forms.LinkLabel
    Friend WithEvents LLCreatePublic As System.Windows.Forms.LinkLabel
    Friend WithEvents LLProjectList As System.Windows.Forms.LinkLabel
    Friend WithEvents LLDeviceConnections As System.Windows.Forms.LinkLabel
    Friend WithEvents LLforms As System.Windows.Forms.LinkLabel
    ''' <summary>
    ''' Panel fields such as panConsole, panPC, panManager and panOffice are plain Panel containers,
    ''' so any grouping or switching between them is done in code.
    ''' </summary>
    Friend WithEvents panConsole As System.Windows.Forms.Panel
    Friend WithEvents ListView2 As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    ''' <summary>
    ''' The ImageList holds images by index or key, which controls such as the list views or tool
    ''' strip can use.
    ''' </summary>
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents butOpenProject2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents lblActiveProject As System.Windows.Forms.ToolStripLabel
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblExpires As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusPC As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblUsed As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripProgressBar1 As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents panPC As System.Windows.Forms.Panel
    Friend WithEvents LLFindProjects As System.Windows.Forms.LinkLabel
    Friend WithEvents butSync As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Columnheader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents LLOpenFolder As System.Windows.Forms.LinkLabel
    Friend WithEvents LLOpenFolder2 As System.Windows.Forms.LinkLabel
    Friend WithEvents LLStartMediaDownload As System.Windows.Forms.LinkLabel
    Friend WithEvents LLSendReports As System.Windows.Forms.LinkLabel
    Friend WithEvents panManager As System.Windows.Forms.Panel
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents panOffice As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cboServerName As System.Windows.Forms.ComboBox
    Friend WithEvents LLUserInfo As System.Windows.Forms.LinkLabel
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage

    ''' <summary>
    ''' Outside code subscribes to this event with AddHandler or WithEvents, and the form raises it
    ''' with RaiseEvent. The handler signature is fixed by the LogonAttemptEventHandler delegate.
    ''' </summary>
    Public Event LogonAttempt As LogonAttemptEventHandler

    ''' <summary>
    ''' A class-level Dim is Private to this form. Each form instance has its own reference, which
    ''' stays Nothing until code assigns it.
    ''' </summary>
    Dim m_SelectedProject As GoProjectEntity

End Class
