' Holds the map form's event-bound references to its tool forms, background workers and timers,
' and exposes the base layer list.
Imports System.Threading
Imports System.Resources

Partial Public Class frmMap
    Inherits System.Windows.Forms.Form

#Region "Controls"

#End Region

#Region "Member Variables"


    ''' <summary>
    ''' WithEvents attaches any Handles-bound handlers when a field is assigned and detaches them
    ''' when it is replaced.
    ''' </summary>
    Private WithEvents m_frmNetwork As frmNetwork
    Private WithEvents m_AddTool As frmAddTool
    Private WithEvents m_RoadTool As frmRoadsTool

    Private WithEvents m_ActiveRefreshWorker As System.ComponentModel.BackgroundWorker
    Private WithEvents m_GPSTimer As System.Windows.Forms.Timer
    Private WithEvents m_ActiveRefreshTimer As System.Windows.Forms.Timer

    Private WithEvents m_RefRefreshWorker As System.ComponentModel.BackgroundWorker
    Private WithEvents m_MeasureFrm As frmMeasure
    Private WithEvents m_RepManager As frmReportManager

    Private WithEvents m_ManagerReview As frmInspectionUpdate


#End Region

#Region "Properties"

    ''' <summary>
    ''' Get returns the list itself rather than a copy, so edits by callers change the form's
    ''' layers.
    ''' </summary>
    Friend Property BaseLayers() As List(Of BaseLayer)
        Get
            Return m_BaseLayer
        End Get
        Set(ByVal value As List(Of BaseLayer))
            m_BaseLayer = value
        End Set
    End Property

#End Region


End Class
