' Holds the designer-managed half of a Windows form. Dispose releases the designer's component
' container and then always runs the base form's cleanup. The form's controls are declared here:
' tabs, tree views, toolstrip buttons and menus, combo boxes, text boxes and check boxes. It also
' keeps private fields for the active project, the active list item, a DataSet and an ODBC
' connection, which the form's other members share.
Imports GPSToolKit.NET
Imports DortaRex
Imports IxtaVik.GeoLib.GeoDB.SqlServerCE
Imports Microsoft.SqlServer
Imports Microsoft.SqlServer.Dac
Imports SimpleCrypto
Imports System.ComponentModel
Imports System.Data
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports System.Web
Imports System.Xml.Serialization

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmManageForms
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base disposal run even if disposing the component container
        ' throws, so the form's own handle and child controls are still released.
        Try
            ' disposing is False when the call comes from finalization, and then managed objects
            ' must not be touched. components stays Nothing when the designer created no
            ' container-owned components, so both checks are needed.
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
    ''' Declaring controls WithEvents lets Handles clauses attach handlers to them. Assigning a
    ''' different control to one of these fields moves those handlers to the new instance.
    ''' </summary>
    Friend WithEvents TabControl2 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents panLayout As System.Windows.Forms.Panel
    Friend WithEvents butCancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents SplitContainer5 As System.Windows.Forms.SplitContainer
    Friend WithEvents trvReport As System.Windows.Forms.TreeView
    Friend WithEvents trvPurge As System.Windows.Forms.TreeView
    Friend WithEvents ToolStrip7 As System.Windows.Forms.ToolStrip
    Friend WithEvents butRefreshPurgeReport As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents butDeleteCheckedReports As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents dropSaveForms As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ExportFormsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportFormsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripDropDownButton1 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ODBCSourceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MDBSourceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CSVSourceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents dropFormTools As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents SendToFieldOptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UpdateOptionsFromGsGo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cboTable As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cboWFID As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtDesc As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents WorkflowTableToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents chkUpdateFeatures As System.Windows.Forms.CheckBox
    Friend WithEvents chkUseGPS As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' These start as Nothing, and nothing here assigns them, so code that reads them must handle
    ''' the unset case.
    ''' </summary>
    Private m_ActiveProject As Project
    Private m_ActiveItem As ListViewItem

    ''' <summary>
    ''' The DataSet and the connection object are owned by this form instance and are not released
    ''' by Dispose above.
    ''' </summary>
    Private m_WFDs As DataSet
    Private m_ODBC As modGeoSyncGo.ODBCConnection

End Class
