' Dialog that creates a new map project for the current user. The caller sets the public and
' shared flags. Load reads the public flag to pick the title, license text and defaults, and the
' create handler reads both flags to choose the project type. Creating registers a generated ID
' through the shared blob, fills the returned record from the form and the current user, then
' saves it.
Imports PrivoVia.GeoSyncGo

Public Class frmAddPublicMap
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private m_DS As DataSet = Nothing
    Private m_NewProject As GoProjectEntity
    ''' <summary>
    ''' Stays Nothing unless the save succeeds, so callers can test it after the dialog closes to
    ''' see whether a project was made.
    ''' </summary>
    Friend ReadOnly Property NewProject As GoProjectEntity
        Get
            Return m_NewProject
        End Get
    End Property

    Private m_IsPublic As Boolean = False
    Friend Sub SetIsShared(argTrue As Boolean)
        m_IsShared = argTrue
    End Sub
    Private m_IsShared As Boolean = False
    ''' <summary>
    ''' Call this before showing the form: Load reads the flag to choose the public or private
    ''' texts, and the create handler reads it again.
    ''' </summary>
    Friend Sub SetIsPublic(argTrue As Boolean)
        m_IsPublic = argTrue
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        Try
            m_DS = Nothing
            Dim rel As String = CStr(Date.Now.Year)
            rel = Mid(rel, rel.Length, 1)
            rel &= CStr(Date.Now.DayOfYear).PadLeft(3, "0"c) & "-"

            Dim s As String = "CBMTXNKGHP"
            Dim t() As Char
            t = s.ToCharArray
            Dim v As String = ""
            For i As Integer = 0 To rel.Length - 2
                v &= t(CInt(Mid(rel, i + 1, 1)))
            Next

            rel = v & "-"
            rel &= Date.Now.Hour.ToString
            rel &= Date.Now.Minute.ToString
            rel &= Date.Now.Second.ToString

            v = rel

            v = modGeoSyncGo.GenerateProjectID

            If Me.txtPrefix.Text <> "" Then
                ' With prefix "lake" and a generated ID "A1B2", the ID becomes "lake-A1B2", which
                ' is lowercased when registered and queried.
                v = Me.txtPrefix.Text.Trim & "-" & v
            End If


            If modGeoSyncGo.g_Blob.AddGoProject(v.ToLower) = True Then
                Dim ent As GoProjectEntity
                ent = modGeoSyncGo.g_Blob.QueryGoProject(v.ToLower)
                If ent Is Nothing = False Then
                    With ent
                        .Country = Me.cboCountry.Text
                        .County = Me.cboCounty.Text
                        .Organization = Me.txtOrganization.Text
                        .Description = Me.txtDescription.Text
                        .IsActive = 1
                        .KeyWord = Me.TextBox2.Text
                        .State = Me.cboState.Text

                        If m_IsPublic = True Then
                            .ProjectType = "Public"
                        Else
                            .ProjectType = "Private"
                        End If
                        ' Shared is checked last, so it overrides Public or Private when both
                        ' flags are set.
                        If m_IsShared = True Then
                            .ProjectType = "shared"
                        End If
                        .WebID = modGeoSyncGo.g_Blob.GoUser.WebID
                        .OwnerWebID = modGeoSyncGo.g_Blob.GoUser.WebID
                        .IxtaVikType = modGeoSyncGo.g_Blob.GoUser.IxtaVikType



                    End With

                    ' NewProject is set and the dialog closes only after a successful save;
                    ' otherwise the dialog stays open for another try.
                    If modGeoSyncGo.g_Blob.UpdateGoProject(ent) = True Then
                        m_NewProject = ent
                        Me.Close()
                    Else
                        MsgBox("Add Project Failed")
                    End If

                End If
            End If

        Catch ex As Exception
            ' Any exception is shown to the user, and the dialog stays open with NewProject
            ' unchanged.
            MsgBox("Error: " & ex.Message)
        End Try
    End Sub

    Private Sub frmAddPublicMap_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        If m_IsPublic = True Then
            Me.Text = "Create Free Open Map"
            Me.TextBox1.Text = "Open Map License - Northwind, Co" & vbNewLine & "By clicking create you agree to abide by the terms"
            Me.txtDescription.Text = "New Open Map"
            Me.TextBox2.Text = "OpenMap"
            Me.TextBox2.ReadOnly = False
        Else
            Me.Text = "Create Private Map"
            Me.TextBox1.Text = "Private Use Map License - Northwind, Co" & vbNewLine & "By clicking create you agree to abide by the terms"
            Me.txtDescription.Text = "New Private Map"
            Me.TextBox2.Text = "Private Map"

            ' Private maps keep their fixed keyword, while open maps let the user edit it.
            Me.TextBox2.ReadOnly = True
        End If
    End Sub
End Class
