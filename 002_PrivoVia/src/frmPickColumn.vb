''' <summary>
''' Reports whether the dialog was confirmed. The flag starts True, Button1 sets it True and closes,
''' and Button2 clears it and closes, so any close other than through Button2 reads as canceled.
''' </summary>
Public Class frmPickColumn
#Region "Class Variables"
    Private m_Cancel As Boolean = True
#End Region

#Region "Public Properties/Declarations"
    Friend Property Cancel() As Boolean
        Get
            Return m_Cancel
        End Get
        Set(ByVal value As Boolean)

        End Set
    End Property
#End Region

#Region "Internal Methods"
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        m_Cancel = True
        Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        m_Cancel = False
        Me.Close()
    End Sub
#End Region


End Class
