''' <summary>
''' Dialog that reports through Cancel whether it was closed by Button2 (False) or any other way
''' (True), with buttons to check or uncheck every item in lsv.
''' </summary>
Public Class frmPickDevice
    ''' <summary>
    ''' Starts as True, so closing the form without Button2 also reads as cancelled.
    ''' </summary>
    Private m_Cancel As Boolean = True
    Friend ReadOnly Property Cancel() As Boolean
        Get
            Return m_Cancel
        End Get
    End Property

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' This is the only place Cancel becomes False.
        m_Cancel = False
        Me.Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        m_Cancel = True
        Me.Close()
    End Sub

    Private Sub CheckAllLocal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckAllLocal.Click
        ' Sets every listed item, with no filtering.
        For Each itm As ListViewItem In lsv.Items
            itm.Checked = True
        Next
    End Sub

    Private Sub UncheckAllLocal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UncheckAllLocal.Click
        For Each itm As ListViewItem In lsv.Items
            itm.Checked = False
        Next
    End Sub
End Class
