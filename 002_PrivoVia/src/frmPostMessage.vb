' Lets the user review and send a post before it goes out. The caller first assigns a post through
' NewPost or EditPost; both store it in the same m_NewPost field that Load and the send button
' later use. Load fills the address boxes from that post and loads the signed-in user's devices.
' The device button rewrites the comma-separated device IDs in TextBox1. The send button copies
' the boxes back into the same post object and calls PostMessage, and the caller reads Cancel once
' the form has closed.
Imports System
Imports System.Collections.Generic
Imports System.Windows.Forms
Imports PrivoVia.GeoSyncGo

Public Class frmPostMessage

    Private m_DList As New List(Of GoDeviceEntity)
    Private m_PList As New List(Of GoProjectEntity)
    ''' <summary>
    ''' Starts True, so any close other than a successful send reports a cancel to the caller.
    ''' </summary>
    Private m_Cancel As Boolean = True
    Private m_NewPost As GoPostEntity

    ''' <summary>
    ''' The setter reads fields of the assigned post, so the value must not be Nothing; unlike
    ''' NewPost it also loads the subject and message.
    ''' </summary>
    Friend Property EditPost() As GoPostEntity
        Get
            Return m_NewPost
        End Get

        Set(ByVal value As GoPostEntity)
            m_NewPost = value
            TextBox3.Text = m_NewPost.SenderName
            TextBox1.Text = m_NewPost.SenderID
            TextBox8.Text = m_NewPost.Subject
            TextBox2.Text = m_NewPost.Message
        End Set
    End Property

    Friend Property NewPost() As GoPostEntity
        Get
            Return m_NewPost
        End Get

        Set(ByVal value As GoPostEntity)
            m_NewPost = value
            TextBox3.Text = m_NewPost.SenderName
            TextBox1.Text = m_NewPost.SenderID
        End Set
    End Property
    Friend ReadOnly Property Cancel() As Boolean
        Get
            Return m_Cancel
        End Get
    End Property

    Private Sub frmPostMessage_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
    End Sub

    Private Sub frmPostMessage_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ' Load dereferences m_NewPost, so NewPost or EditPost must be set before the form is
        ' shown.
        Me.MessageType.Text = "Message Type = " & m_NewPost.MsgType

        Me.ProjectID.Text = "ProjectID = " & g_GoProject.GoProjectID & "- >" & g_GoProject.Description
        Dim PL As List(Of GoProjectEntity) = g_Blob.QueryGoProjects(True)
        For Each Project In PL
            ' Keeps only projects whose type is "private", compared case-insensitively through
            ' ToLower.
            If Project.ProjectType.ToLower = "private" Then
                m_PList.Add(Project)
            End If
        Next
        Dim DeviceID As String = ""
        ' With no signed-in user m_DList stays empty, so the device picker opens with no rows.
        If g_Blob.GoUser Is Nothing Then
        Else
            m_DList = g_Blob.QueryGoDevices2(g_Blob.GoUser.WebID)
        End If
        ' This replaces any sender name the property setter placed in TextBox3 with the machine
        ' name in parentheses.
        TextBox3.Text = "(" & My.Computer.Name & ")"
        TextBox4.Text = m_NewPost.Address
        TextBox5.Text = m_NewPost.City
        TextBox6.Text = m_NewPost.State
        TextBox7.Text = m_NewPost.AddressSource
        TextBox9.Text = m_NewPost.County
        TextBox10.Text = m_NewPost.Country
    End Sub

    Private Sub Button3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button3.Click
        Try
            Dim frmPDev = New frmPickDevice
            With frmPDev.lsv
                For Each D In m_DList
                    Dim Lvi = .Items.Add(D.DeviceID)
                    ' The item key is the device ID, so the Find call below can look rows up by
                    ' ID.
                    Lvi.Name = D.DeviceID
                    Lvi.SubItems.Add(D.DeviceDesc)
                    Lvi.SubItems.Add(D.DeviceType)
                Next
                'Try to select the list of devices from the post
                For Each DeviceID In Me.TextBox1.Text.Split(New Char() {CChar(",")})
                    ' For example, "A,B" is split into A and B, and each ID's row is checked; IDs
                    ' not in the list are skipped.
                    Dim LVis = .Items.Find(DeviceID, False)
                    If LVis Is Nothing = False AndAlso LVis.Length > 0 Then
                        LVis(0).Checked = True
                    End If
                Next
            End With
            frmPDev.ShowDialog()

            If frmPDev.Cancel = False Then
                TextBox1.Text = ""
                For Each Itm As ListViewItem In frmPDev.lsv.Items
                    ' Checked rows A and B build ",A,B", and the trim below turns it into "A,B".
                    ' If no row is checked the box ends up empty, and sending is then refused.
                    If Itm.Checked Then Me.TextBox1.Text &= "," & Itm.Text
                Next
                Me.TextBox1.Text = Me.TextBox1.Text.Trim(New Char() {CChar(",")})
            End If
            frmPDev.Dispose()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        m_Cancel = True
        Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button2.Click
        ' An empty device list shows the Label3 warning and keeps the form open.
        If Me.TextBox1.Text = "" Then
            Label3.Visible = True
        Else
            With NewPost
                .Message = TextBox2.Text
                .SenderName = TextBox3.Text
                .Address = TextBox4.Text
                .City = TextBox5.Text
                .State = TextBox6.Text
                .AddressSource = TextBox7.Text
                .Subject = TextBox8.Text
                .County = TextBox9.Text
                .Country = TextBox10.Text
                .ZipCode = m_NewPost.ZipCode
            End With
            Cursor = Cursors.WaitCursor

            Try
                PostMessage(NewPost)
            Catch ex As Exception
                ' The form stays open, so the post can be sent again or cancelled.
                Cursor = Cursors.Default
                ShowMessageGo(False, "Error occurred. " & ex.Message)
                Exit Sub
            End Try
            ' This is reached only when PostMessage returns without throwing, so Cancel is False
            ' only after a completed send.
            m_Cancel = False

            Cursor = Cursors.Default
            Close()
        End If
    End Sub

    Private Sub Button4_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button4.Click
        Dim frmMedia As New frmLinkMedia
        ' The media dialog is keyed by this post's message ID, so linked files attach to this
        ' post.
        frmMedia.MapMuidg = m_NewPost.MessageID()
        frmMedia.GetMediaFiles(frmMedia.MapMuidg)
        frmMedia.IdisMap = True
        frmMedia.CheckIDS()
        frmMedia.ShowDialog(Me)
        frmMedia.Dispose()
        frmMedia = Nothing
    End Sub
End Class
