' Declares part of a Windows form: designer-component disposal, two buttons, private entity lists
' and datasets, and two events that each pass a single Boolean.
Imports Microsoft.WindowsAzure.StorageClient
Imports PrivoVia.GeoSyncGo

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmAutoODBCUpdate
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base form dispose even if disposing the component container
        ' throws.
        Try
            ' Components are released only on an explicit Dispose call, and only when the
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

    Friend WithEvents butSave2 As System.Windows.Forms.Button
    Friend WithEvents butReload2 As System.Windows.Forms.Button

    Private m_Forms As List(Of GoPFormEntity)
    Private m_Projects As List(Of GoProjectEntity)

    ' Update lists


    Private m_DSUpdateSource As DataSet
    Private m_DSP As DataSet

#Region "  Properties  "

#End Region

#Region "  Custom UI events  "

    Public Delegate Sub ProcessStatusEventHandler(ByVal argRunning As Boolean)
    Public Delegate Sub PublishStatusEventHandler(ByVal argRunning As Boolean)
    Public Event ProcessStatus As ProcessStatusEventHandler
    Public Event PublishStatus As PublishStatusEventHandler

#End Region

End Class
