' Part of the logon form that holds a background worker for cloud work.
Imports System.Security.Permissions
Imports System.ComponentModel
Imports System.Data.SqlClient

Imports Microsoft.SqlServer.Dac

Imports ICSharpCode.SharpZipLib
Imports ICSharpCode.SharpZipLib.Zip


Partial Public Class frmLogon
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Private; WithEvents lets Handles clauses bind its events, and it stays Nothing until
    ''' assigned.
    ''' </summary>
    Dim WithEvents m_WorkerCloud As BackgroundWorker


End Class
