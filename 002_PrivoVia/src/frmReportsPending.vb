Imports PrivoVia.GeoSyncGo

''' <summary>
''' Summarises the reports waiting in the cloud for the office, per project and form: the caller
''' hands it the projects (SetProjects), has it count them (GetSummary) and shows it. "Refresh Map"
''' closes it with FlgRefresh True, and the caller then reopens the project map so processed reports
''' show on it.
''' </summary>
Public Class frmReportsPending

    Public FlgRefresh As Boolean = False
    Private m_Projects As List(Of GoProjectEntity) = New List(Of GoProjectEntity)

    Friend Sub SetProjects(ByVal argProjects As List(Of GoProjectEntity))
        m_Projects = argProjects
    End Sub

    ''' <summary>
    ''' One row per project and form with its count of pending reports; a project with none gets a
    ''' single row with 0. The form's name comes from the project's form list, or its ID when unknown.
    ''' </summary>
    Friend Sub GetSummary()
        ListView1.Items.Clear()
        Dim total As Integer = 0
        If m_Projects Is Nothing Then Exit Sub
        For Each proj As GoProjectEntity In m_Projects
            Try
                Dim headers As List(Of GoReportHeaderEntity) = g_Blob.QueryGoReportHeaders(proj.GoProjectID)
                If headers Is Nothing OrElse headers.Count = 0 Then
                    Dim item As ListViewItem = ListView1.Items.Add(proj.Description)
                    item.SubItems.Add("")
                    item.SubItems.Add("0")
                    Continue For
                End If
                For Each grp In headers.GroupBy(Function(h) h.FormID.ToLower)
                    Dim formName As String = grp.First.FormID
                    Dim pForm As GoPFormEntity = g_Blob.QueryGoPForm(proj.GoProjectID, grp.First.FormID)
                    If pForm IsNot Nothing AndAlso pForm.FormName <> "" Then formName = pForm.FormName
                    Dim item As ListViewItem = ListView1.Items.Add(proj.Description)
                    item.SubItems.Add(formName)
                    item.SubItems.Add(grp.Count.ToString)
                    item.BackColor = Color.LightYellow
                    total += grp.Count
                Next
            Catch ex As Exception
            End Try
        Next
        lblTotal.Text = "Reports pending: " & total.ToString
    End Sub

    Private Sub butRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butRefresh.Click
        FlgRefresh = True
        Me.Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

End Class
