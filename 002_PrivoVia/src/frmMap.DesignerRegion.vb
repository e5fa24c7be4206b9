Imports GMap.NET
Imports GMap.NET.MapProviders
Imports GMap.NET.WindowsForms
Imports GMap.NET.WindowsForms.ToolTips
Imports GMap.NET.WindowsForms.Markers
Imports System.Timers

Partial Public Class frmMap
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region


End Class
