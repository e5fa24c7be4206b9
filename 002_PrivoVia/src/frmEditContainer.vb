''' <summary>
''' Edits an account for the admin tool (frmManageContainers.gridContainers_CellDoubleClick). The
''' caller fills the boxes, PWD (the stored password) and Blob (its own cloud service), and after OK
''' stores the account fields from the boxes itself. A new password (both password boxes alike) is
''' stored here, as the admin tool's Add does: Password, a new Salt and its PBKDF2 SecurePassword;
''' PWD then holds it. Cancel stays True unless OK closes the dialog.
''' </summary>
Friend Class frmEditContainer

    Private m_Cancel As Boolean = True
    Private m_PWD As String = ""
    Private m_Blob As GeoSyncGo.GsGoBlobService

    Friend ReadOnly Property Cancel() As Boolean
        Get
            Return m_Cancel
        End Get
    End Property

    Friend Property PWD() As String
        Get
            Return m_PWD
        End Get
        Set(ByVal value As String)
            m_PWD = value
        End Set
    End Property

    Friend Property Blob() As GeoSyncGo.GsGoBlobService
        Get
            Return m_Blob
        End Get
        Set(ByVal value As GeoSyncGo.GsGoBlobService)
            m_Blob = value
        End Set
    End Property

    Private Sub butOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butOK.Click
        If txtPWD1.Text <> txtPWD2.Text Then
            MsgBox("The two passwords differ.")
            Exit Sub
        End If
        If txtPWD1.Text = "" Then
            MsgBox("Enter a password.")
            Exit Sub
        End If
        If txtPWD1.Text <> m_PWD Then
            If Not SavePassword(txtPWD1.Text) Then
                MsgBox("The password could not be stored.")
                Exit Sub
            End If
            m_PWD = txtPWD1.Text
        End If
        m_Cancel = False
        Me.Close()
    End Sub

    Private Function SavePassword(ByVal argPassword As String) As Boolean
        Try
            Dim ent As GeoSyncGo.GoContainerEntity = m_Blob.QueryGoUser(txtWebID.Text, txtGoUID.Text)
            If ent Is Nothing Then Return False
            Dim sp As New SimpleCrypto.PBKDF2
            ent.Password = argPassword
            ent.Salt = sp.GenerateSalt
            ent.SecurePassword = sp.Compute(argPassword, ent.Salt)
            Return m_Blob.UpdateGoContainer(ent)
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Sub butCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butCancel.Click
        m_Cancel = True
        Me.Close()
    End Sub

End Class
