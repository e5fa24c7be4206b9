' Designer-side partial of a Windows Forms window that releases its designer component container
' on dispose and declares several buttons, a tab page, a text box and a radio button, plus private
' string, DataSet, object-array and Exception fields.
Imports System.Data.SqlClient
Imports System.Data.SQLite
Imports PrivoVia.My
Imports System.ComponentModel


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmGISSpatial
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form's Dispose still runs even if disposing the
        ' component container throws.
        Try
            ' Managed components are released only on an explicit Dispose call, and only when the
            ' container exists.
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
    ''' With WithEvents, any handler declared with a Handles clause for these controls is attached
    ''' automatically whenever the field is assigned.
    ''' </summary>
    Friend WithEvents butShrink As System.Windows.Forms.Button
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents txtToolLog As System.Windows.Forms.TextBox
    Friend WithEvents butExportBacpac As System.Windows.Forms.Button
    Friend WithEvents butGJson As System.Windows.Forms.Button
    Friend WithEvents butQS As System.Windows.Forms.Button
    Friend WithEvents butViewQS As System.Windows.Forms.Button
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton

    Private m_CS As String
    Private m_ActiveLayer As String
    Private tmpShp As String
    Private tmpDBF As String
    Private tmpXML As String
    Private m_DBAlias As String
    Private m_TmpDS As DataSet
    Private m_sList() As Object
    Private m_Exception As Exception
    Private m_Log As String

End Class
