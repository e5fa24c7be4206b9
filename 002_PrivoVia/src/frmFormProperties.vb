Option Explicit On
Option Strict On

Public Class frmFormProperties

    ''' <summary>
    ''' Starts True, so Cancel reports cancelled until something sets it otherwise.
    ''' </summary>
    Dim m_Cancel As Boolean = True
    Dim m_WFDs As DataSet

    ''' <summary>
    ''' Callers read this after the form closes: it is False once Button2 has been clicked, and True
    ''' for Button1 or any other close.
    ''' </summary>
    Friend ReadOnly Property Cancel As Boolean
        Get
            Return m_Cancel
        End Get
    End Property

    Friend Sub SetWFDs(argDS As DataSet)
        m_WFDs = argDS
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Set explicitly so a Button1 close reports cancelled even after an earlier Button2 click.
        m_Cancel = True
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        m_Cancel = False
        Me.Close()
    End Sub

End Class
