Option Explicit On
Option Strict On

Public Class frmFormProperties

    ''' <summary>
    ''' Starts True, so Cancel reports cancelled until something sets it otherwise.
    ''' </summary>
    Dim m_Cancel As Boolean = True
    Dim m_WFDs As DataSet

    Friend ReadOnly Property Cancel As Boolean
        Get
            Return m_Cancel
        End Get
    End Property

    Friend Sub SetWFDs(argDS As DataSet)
        m_WFDs = argDS
    End Sub

End Class
