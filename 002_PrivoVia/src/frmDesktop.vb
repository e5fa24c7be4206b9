' Declares the child forms, a timer and three background workers that this part of the desktop
' form holds as WithEvents fields, so methods with Handles clauses can receive their events.
Imports GPS2GIS
Imports GMap.NET.WindowsForms
Imports GMap.NET
Imports GMap.NET.WindowsForms.Markers
Imports GMap.NET.MapProviders
Imports GMap.NET.WindowsForms.ToolTips
Imports System.Drawing.Drawing2D
Imports DortaRex
Imports SimpleCrypto
Imports System.Data.SqlClient
Imports System.ComponentModel
Partial Public Class frmDesktop
    Inherits System.Windows.Forms.Form


    Private WithEvents m_fmap As frmMap

    Private WithEvents m_SearchAddress As frmSearchAddress

    Private WithEvents m_frmFindXY As frmFindXY

    Private WithEvents m_MessageTimer As Timer
    ''' <summary>
    ''' Each job has its own BackgroundWorker, since one worker cannot start again while it is busy.
    ''' </summary>
    Private WithEvents m_WorkerCloud As BackgroundWorker
    Private WithEvents m_WorkerSpace As BackgroundWorker
    Private WithEvents m_WorkerBackup As BackgroundWorker


    Private WithEvents m_frmMessage As frmViewMessages
    Private WithEvents m_frmWorking As frmWorking

End Class
