' Holds the designer-managed half of a form class: the control fields, a list of GoProjectEntity
' items, a DataTable field and a PublishStatus event. Dispose releases the designer's component
' container before the base form cleans up, and the try/finally makes sure that the base cleanup
' always runs.
Imports PrivoVia.GeoSyncGo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmAutoPublish
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are freed only on an explicit Dispose (disposing is True), not during
            ' finalization; the container stays Nothing when the designer added no components.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Placed in Finally, so the base form still releases its resources even if disposing
            ' the container throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods subscribe to these controls' events through Handles clauses.
    ''' </summary>
    Friend WithEvents txtSpaceAvailable As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents butProperties As System.Windows.Forms.Button
    Friend WithEvents lblSize As System.Windows.Forms.Label
    Friend WithEvents lblCnt As System.Windows.Forms.Label
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents butProperties2 As System.Windows.Forms.Button
    Friend WithEvents butUnchkall2 As System.Windows.Forms.Button
    Friend WithEvents chkAll2 As System.Windows.Forms.Button
    Friend WithEvents txtSpaceAvailable2 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtDeleteStatus As System.Windows.Forms.TextBox
    Friend WithEvents butCancelDelete As System.Windows.Forms.Button
    Friend WithEvents butDeleteTiles As System.Windows.Forms.Button
    Friend WithEvents CheckedListBox2 As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cboCloudMaps As System.Windows.Forms.ComboBox
    Friend WithEvents txtURL As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents chkSyncMedia As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' A reference field with no initializer, so it is Nothing until code assigns a list.
    ''' </summary>
    Private m_Projects As List(Of GoProjectEntity)


    ''' <summary>
    ''' Also starts as Nothing until a table is assigned.
    ''' </summary>
    Private m_DTLast As DataTable
    ''' <summary>
    ''' Friend, like its delegate, so the desktop (frmDesktop.MenuCommands.vb) can handle it.
    ''' </summary>
    Friend Event PublishStatus As PublishStatusEventHandler
End Class
