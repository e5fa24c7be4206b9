''' <summary>
''' Form1's support sign-in (mode "support empty"): the support type, WebID, project and account,
''' the local root, upload and GeoSearch folders and the password, filled from the last saved
''' values. Form1 reads the boxes back and saves them once the dialog closes with OK.
''' </summary>
Public Class frmSupportSignin

    ''' <summary>
    ''' Starts True so the dialog reports cancelled unless OK was pressed.
    ''' </summary>
    Dim m_cancel As Boolean = True
    Friend ReadOnly Property Cancel() As Boolean
        Get
            Return m_cancel
        End Get
    End Property

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        m_cancel = False
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        m_cancel = True
        Me.Close()
    End Sub

End Class
