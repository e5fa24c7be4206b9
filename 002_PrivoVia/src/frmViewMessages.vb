''' <summary>
''' Fetches posts for the current device or manager user, merges them into a local Messages.go.xml
''' file and shows them as a project tree beside a scrolling detail panel. LoadPosts sets
''' m_MsgFolder, writes the file and sets m_DS, so it must run before FillTreePost, which rereads
''' that file; butLoadMessages_Click calls them in that order. Clicking a project node lays out its
''' messages from the DataRow kept in each child node's Tag, and clicking a message's timestamp
''' label enables mapping for geo messages. Deleting only flags rows in m_DS and rewrites the file,
''' and SaveSentPost appends outgoing posts to SentMessages.go.xml in the same folder.
''' </summary>
Public Class frmViewMessages
    ''' <summary>
    ''' Active devices only, filled by GetDevices and searched by FindDevicebyId; it stays Nothing
    ''' until GetDevices succeeds.
    ''' </summary>
    Private m_DList As List(Of GeoSyncGo.GoDeviceEntity)
    ''' <summary>
    ''' Folder holding Messages.go.xml and SentMessages.go.xml. LoadPosts and SaveSentPost set it,
    ''' and FillTreePost and butDeleteSelected_Click rely on the value they left.
    ''' </summary>
    Private m_MsgFolder As String = ""
    ''' <summary>
    ''' The posts DataSet from the last successful LoadPosts. Row lookups for highlighting, deleting
    ''' and mapping go through it, not through the rows held in tree node tags.
    ''' </summary>
    Private m_DS As DataSet

    ''' <summary>
    ''' Builds an empty single-table schema with device columns. Any exception gives Nothing instead
    ''' of a DataSet.
    ''' </summary>
    Friend Function CreateMsgDS() As DataSet
        Try
            Dim d As New DataSet
            Dim dt As DataTable = d.Tables.Add
            Dim e As New GeoSyncGo.GoMessageEntity

            dt.Columns.Add("Row", GetType(Integer))
            With e
                dt.Columns.Add("MsgType", GetType(String))
                dt.Columns.Add("TimeStamp", GetType(Date))
                dt.Columns.Add("Message", GetType(String))
                dt.Columns.Add("MessageID", GetType(String))
                dt.Columns.Add("DeviceID", GetType(String))
                dt.Columns.Add("DeviceDesc", GetType(String))
                dt.Columns.Add("DeviceType", GetType(String))
                dt.Columns.Add("ProjectID", GetType(String))
                dt.Columns.Add("Latitude", GetType(String))
                dt.Columns.Add("Longitude", GetType(String))
                dt.Columns.Add("WebID", GetType(String))
            End With
            Return d
        Catch ex As Exception
            Return Nothing
        End Try

    End Function
    ''' <summary>
    ''' Builds the empty post schema that SaveSentPost and LoadPosts fill when no file exists yet.
    ''' Rows are later addressed in lower case, such as "messageid", which DataRow matches because
    ''' column lookup falls back to a case-insensitive match when no exact name exists.
    ''' </summary>
    Friend Function CreatePostDS() As DataSet
        Try
            Dim d As New DataSet
            Dim dt As DataTable = d.Tables.Add
            Dim e As New GeoSyncGo.GoMessageEntity

            dt.Columns.Add("Row", GetType(Integer))
            With e
                dt.Columns.Add("MsgType", GetType(String))
                dt.Columns.Add("TimeStamp", GetType(Date))
                dt.Columns.Add("Message", GetType(String))
                dt.Columns.Add("MessageID", GetType(String))
                dt.Columns.Add("DeviceID", GetType(String))
                dt.Columns.Add("ProjectID", GetType(String))
                dt.Columns.Add("ProjectDesc", GetType(String))
                dt.Columns.Add("Latitude", GetType(String))
                dt.Columns.Add("Longitude", GetType(String))
                dt.Columns.Add("SenderID", GetType(String))
                dt.Columns.Add("SenderName", GetType(String))
                dt.Columns.Add("GoUID", GetType(String))
                dt.Columns.Add("Deleted", GetType(Boolean))
            End With
            Return d
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

#Region "DevicesPosts"
    ''' <summary>
    ''' Replaces m_DList with the user's devices whose IsActive is 1. If the query throws, the old
    ''' list is kept because the reset comes after the query.
    ''' </summary>
    Private Sub GetDevices()
        Try
            Dim l As List(Of GeoSyncGo.GoDeviceEntity) = g_Blob.QueryGoDevices2(g_Blob.GoUser.WebID)


            m_DList = Nothing
            m_DList = New List(Of GeoSyncGo.GoDeviceEntity)
            For Each d As GeoSyncGo.GoDeviceEntity In l
                If d.IsActive = 1 Then m_DList.Add(d)
            Next

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Case-insensitive match returning the first device found. It also returns Nothing when
    ''' m_DList is Nothing, because the loop's exception is caught.
    ''' </summary>
    Private Function FindDevicebyId(ByVal argDeviceId As String) As GeoSyncGo.GoDeviceEntity
        Try
            For Each d As GeoSyncGo.GoDeviceEntity In m_DList
                If d.DeviceID.ToLower = argDeviceId.ToLower Then
                    Return d
                End If
            Next
            Return Nothing
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    Friend Sub LoadInbox()
        Try
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Case-insensitive duplicate test used by LoadPosts. Rows flagged as deleted still count, so a
    ''' deleted post is never re-added from the server.
    ''' </summary>
    Private Function MessageIDExists(ByVal argDT As DataTable, ByVal argID As String) As Boolean
        Try
            For Each r As DataRow In argDT.Rows
                If r.Item("messageid").ToString.ToLower = argID.ToLower Then
                    Return True
                End If
            Next
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Appends one outgoing post to SentMessages.go.xml, creating the folder and the schema on
    ''' first use.
    ''' </summary>
    Friend Sub SaveSentPost(ByVal argPost As GeoSyncGo.GoPostEntity)
        Try
            ' Outside manager mode the folder is keyed by the open project's GoUID, and in manager
            ' mode by the user's GoUID. LoadPosts uses the same rule, so both files share one
            ' folder.
            If g_IsManager = False Then
                m_MsgFolder = CheckforSlash(g_RootData) & "GsGo\" & g_GoProject.GoUID & "\Messages"
            Else
                m_MsgFolder = CheckforSlash(g_RootData) & "GsGo\" & g_Blob.GoUser.GoUID & "\Messages"
            End If

            CreateFolder(m_MsgFolder)
            Dim d As DataSet
            If IO.File.Exists(m_MsgFolder & "\SentMessages.go.xml") Then
                d = New DataSet
                d.ReadXml(m_MsgFolder & "\SentMessages.go.xml")
            Else
                d = CreatePostDS()
            End If

            Dim t As DataTable = (d.Tables(0))
            Dim xDeviceID As String = g_DeviceID
            If g_IsManager = True Then xDeviceID = g_Blob.GoUser.GoUID

            With argPost
                Dim dr As DataRow = t.Rows.Add()
                ' The index is taken after Rows.Add, so a table that held 3 rows gives the new row
                ' the value 3, and the first row ever gets 0.
                dr.Item("row") = t.Rows.Count - 1
                dr.Item("messageid") = .MessageID
                dr.Item("message") = .Message
                dr.Item("projectid") = .GoProjectID
                dr.Item("projectdesc") = ""
                ' Sender and project description are filled only for project posts. For posts with
                ' no project, senderid and sendername stay DBNull and projectdesc stays "".
                If .GoProjectID <> "" Then
                    dr.Item("senderid") = .SenderID
                    Dim xProject As GeoSyncGo.GoProjectEntity = g_Blob.QueryGoProject(.GoProjectID, .GoUID)
                    dr.Item("projectdesc") = xProject.Description
                    dr.Item("sendername") = .SenderName
                End If
                ' Unlike LoadPosts, the timestamp is stored as given, without ToLocalTime.
                dr.Item("timestamp") = .Timestamp
                dr.Item("latitude") = .Latitude
                dr.Item("longitude") = .Longitude
                dr.Item("msgtype") = .MsgType
                dr.Item("gouid") = .GoUID
                dr.Item("deleted") = False
            End With

            ' Any exception, including one from reading the file or querying the project, is only
            ' written to the debug output, and the post is then not saved.
            d.AcceptChanges()
            d.WriteXml(m_MsgFolder & "\SentMessages.go.xml")
        Catch ex As Exception
            Debug.WriteLine(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Merges server posts into Messages.go.xml and sets m_DS. The panel is cleared first, so no
    ''' stale rows remain shown.
    ''' </summary>
    Friend Sub LoadPosts()
        Try
            With TableLayoutPanel1
                .AutoSizeMode = Windows.Forms.AutoSizeMode.GrowAndShrink
                .Controls.Clear()
                .RowCount = 0
                .AutoScroll = True
            End With

            If g_IsManager = False Then
                ' Without an open project there is no folder key, so the load stops after showing
                ' a message. m_MsgFolder then keeps its previous value.
                If g_GoProject Is Nothing Then
                    g_Form.ShowMessage2(False, "No Active Project.  You must open a project to check for posts.")
                    Exit Sub
                End If
                m_MsgFolder = CheckforSlash(g_RootData) & "GsGo\" & g_GoProject.GoUID & "\Messages"
            Else
                m_MsgFolder = CheckforSlash(g_RootData) & "GsGo\" & g_Blob.GoUser.GoUID & "\Messages"
            End If

            CreateFolder(m_MsgFolder)
            Dim d As DataSet
            If IO.File.Exists(m_MsgFolder & "\Messages.go.xml") Then
                d = New DataSet
                d.ReadXml(m_MsgFolder & "\Messages.go.xml")
            Else
                d = CreatePostDS()
            End If
            Dim t As DataTable
            ' A file that was read but contains no table is replaced by a fresh schema, so t
            ' always exists.
            If d.Tables.Count > 0 Then
                t = d.Tables(0)
            Else
                d = Nothing
                d = CreatePostDS()
                t = d.Tables(0)
            End If

            ' Posts are queried for the device ID, or for the user's GoUID in manager mode.
            Dim xDeviceID As String = g_DeviceID
            If g_IsManager = True Then xDeviceID = g_Blob.GoUser.GoUID


            Dim xPostList As List(Of GeoSyncGo.GoPostEntity) = g_Blob.QueryGoPosts(xDeviceID)
            Dim xDeleteList As New List(Of GeoSyncGo.GoPostEntity)
            For Each xPost As GeoSyncGo.GoPostEntity In xPostList
                ' Only posts whose MessageID is not yet stored are added. Loading twice therefore
                ' adds nothing the second time.
                If MessageIDExists(t, xPost.MessageID) = False Then
                    With xPost
                        Dim dr As DataRow = t.Rows.Add()
                        dr.Item("row") = t.Rows.Count - 1
                        dr.Item("messageid") = .MessageID
                        dr.Item("message") = .Message
                        dr.Item("projectid") = .GoProjectID
                        dr.Item("projectdesc") = ""
                        ' If QueryGoProject returns Nothing, reading Description throws. The catch
                        ' then ends the whole load, so nothing is written and nothing is deleted.
                        If .GoProjectID <> "" Then
                            dr.Item("senderid") = .SenderID
                            Dim xProject As GeoSyncGo.GoProjectEntity = g_Blob.QueryGoProject(.GoProjectID, .GoUID)
                            dr.Item("projectdesc") = xProject.Description
                            dr.Item("sendername") = .SenderName
                        End If
                        ' Server timestamps are converted to local time before storage.
                        Dim dx As Date = .Timestamp
                        dx = dx.ToLocalTime
                        dr.Item("timestamp") = dx
                        dr.Item("latitude") = .Latitude
                        dr.Item("longitude") = .Longitude
                        dr.Item("msgtype") = .MsgType
                        dr.Item("gouid") = .GoUID
                        dr.Item("deleted") = False
                    End With
                End If
                ' Outside manager mode every fetched post goes to DeleteGoPost, including posts
                ' already stored locally, once Messages.go.xml has been written below. That file is
                ' then the only copy this form keeps of them.
                If g_IsManager = False Then xDeleteList.Add(xPost)
            Next
            ' The file is written before any server deletion. If the write throws, the loop below
            ' is skipped and the server keeps the posts.
            d.AcceptChanges()
            d.WriteXml(m_MsgFolder & "\Messages.go.xml")
            For Each xPost As GeoSyncGo.GoPostEntity In xDeleteList
                g_Blob.DeleteGoPost(xPost)
            Next
            ' m_DS is set only after a successful run. After a failure, the earlier DataSet stays
            ' in use.
            m_DS = d
        Catch ex As Exception
            Debug.WriteLine(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the tree from the saved file, not from m_DS. Root nodes are keyed by projectid and
    ''' child nodes by messageid, newest first.
    ''' </summary>
    Friend Sub FillTreePost()
        Try
            SplitContainer1.Orientation = Orientation.Vertical
            TreeView1.Nodes.Clear()

            ' No stored file (no open project) or a file without posts is an empty inbox, not an error.
            If Not IO.File.Exists(m_MsgFolder & "\Messages.go.xml") Then Exit Sub
            Dim d As New DataSet
            d.ReadXml(m_MsgFolder & "\Messages.go.xml")
            If d.Tables.Count = 0 Then Exit Sub
            ' Rows are ordered by timestamp, newest first. This makes children appear newest first
            ' under each project node.
            Dim s As IOrderedEnumerable(Of Object) = From row In d.Tables(0).Rows Order By row("timestamp") Descending
            For Each x In s
                ' Rows flagged by DeleteMsgbyMessageID are skipped, so deleted messages disappear
                ' once the tree is rebuilt.
                If Not (x("deleted") = True) Then
                    Dim xParent As TreeNode
                    Dim xKey As String = x("projectid").ToString
                    ' Posts without a project are grouped under the root node whose Name is "".
                    ' Otherwise Find searches only root nodes by Name. For example, projectids
                    ' "A", "" and "A" yield two roots, with A holding two children.
                    Dim xNode() As TreeNode = If(xKey = "", TreeView1.Nodes.Cast(Of TreeNode)().Where(Function(n) n.Name = "").ToArray, TreeView1.Nodes.Find(xKey, False))
                    If xNode IsNot Nothing Then
                        If xNode.Length > 0 Then
                            xParent = xNode(0)
                        Else
                            xParent = TreeView1.Nodes.Add(x("projectdesc"))
                        End If
                    Else
                        xParent = TreeView1.Nodes.Add(x("projectdesc"))
                    End If

                    ' Setting Name on the new root makes the next row with the same projectid find
                    ' it.
                    xParent.Name = xKey
                    Dim xDate As DateTime = x("timestamp")
                    xDate = xDate.ToLocalTime
                    Dim xChildMsg As TreeNode = xParent.Nodes.Add(xDate.ToShortTimeString)
                    ' The child's Name is the message ID, which DeleteMsgbyMessageID searches for.
                    xChildMsg.Name = x("messageid")

                    ' The Tag holds a row of this freshly read DataSet, not of m_DS. FillLayout
                    ' reads it for display only.
                    xChildMsg.Tag = x
                End If
            Next
            TreeView1.ExpandAll()
        Catch ex As Exception
            g_Form.ShowMessage2(False, "Unable to display messages.  " & ex.Message)
        End Try
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        If TabControl1.SelectedTab Is Nothing Then Exit Sub
    End Sub

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        If g_IsManager = True Then Exit Sub

    End Sub

    ''' <summary>
    ''' MouseDown handler for the timestamp labels created by FillLayout. Labels with a Tag are
    ''' reset to gray and the clicked label is highlighted.
    ''' </summary>
    Private Sub Message_Clicked(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            butMapIt.Enabled = False

            With TableLayoutPanel1
                For Each ctrl In .Controls
                    If TypeOf (ctrl) Is Label And ctrl.tag IsNot Nothing Then
                        ctrl.backcolor = Color.DarkGray
                        ctrl.forecolor = Color.Black
                    End If
                Next
                sender.backcolor = Color.Blue
                sender.forecolor = Color.White

                ' The label's first child is the CheckBox that FillLayout added, and its Tag
                ' carries the message ID.
                Dim c As CheckBox = sender.controls(0)
                Dim m As String = c.Tag
                Dim r As DataRow = FindMsgbyMessageID(m_DS.Tables(0), m)
                If r Is Nothing = False Then
                    ' Only geo messages enable mapping. The message ID is stored in butMapIt.Tag
                    ' for butMapIt_Click to look up later.
                    If r.Item("msgtype") = "geo" Then
                        butMapIt.Enabled = True
                        butMapIt.Tag = m
                    End If
                End If
            End With
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Lays out one panel row for each child message of a project node. Each row holds a timestamp
    ''' label with a checkbox, a sender label with an icon and a read-only message box.
    ''' </summary>
    Private Sub FillLayout(ByVal argNode As TreeNode)
        Try
            Dim icnt As Integer = 0
            ' Any earlier map selection is dropped because the rows it referred to are being
            ' replaced.
            butMapIt.Tag = Nothing
            butMapIt.Enabled = False
            Dim c As CheckBox
            Dim a As Label
            Dim ib As Button
            Dim tx As TextBox
            Dim dx As Date
            With TableLayoutPanel1
                .Controls.Clear()
                .RowCount = 0
                .AutoSizeMode = Windows.Forms.AutoSizeMode.GrowAndShrink
                .AutoScroll = True
                For Each x As TreeNode In argNode.Nodes
                    Dim r As DataRow = x.Tag
                    icnt += 1
                    .RowCount = icnt
                    a = New Label
                    dx = r.Item("timestamp")
                    dx = dx.ToLocalTime
                    a.Text = dx.ToString
                    a.Dock = DockStyle.Fill
                    a.Visible = True
                    a.AutoSize = False
                    a.TextAlign = ContentAlignment.TopCenter
                    a.BackColor = Color.DarkGray

                    c = New CheckBox
                    c.Left = 5
                    c.Top = 5
                    c.Visible = True
                    c.Text = ""
                    c.AutoSize = True
                    c.Tag = r.Item("messageid")
                    a.Controls.Add(c)

                    a.Cursor = Cursors.Hand
                    ' Only this label gets a Tag, which marks it for Message_Clicked's color
                    ' reset. The sender label and the trailing blank label stay untouched.
                    a.Tag = .RowCount
                    AddHandler a.MouseDown, AddressOf Message_Clicked
                    .Controls.Add(a)
                    ' All three controls of a message share panel row icnt-1.
                    ' butDeleteSelected_Click relies on this to hide a whole message by its row
                    ' number.
                    .SetRow(a, icnt - 1)

                    a = New Label
                    a.Image = My.Resources.msg
                    If r.Item("msgtype") = "geo" Then a.Image = My.Resources.geo
                    a.ImageAlign = ContentAlignment.TopLeft
                    a.Text = "Sender " & r.Item("senderid")
                    a.Dock = DockStyle.Fill
                    a.Visible = True
                    a.AutoSize = False
                    a.TextAlign = ContentAlignment.TopCenter
                    a.BackColor = Color.LightGray
                    .Controls.Add(a)
                    .SetRow(a, icnt - 1)


                    tx = New TextBox
                    tx.Multiline = True
                    tx.Height = 30
                    tx.BorderStyle = BorderStyle.FixedSingle
                    tx.ReadOnly = True
                    tx.BackColor = Color.White

                    tx.Visible = True
                    tx.Dock = DockStyle.Fill
                    tx.Text = r.Item("message")
                    tx.ScrollBars = ScrollBars.Vertical
                    .Controls.Add(tx)
                    .SetRow(tx, icnt - 1)

                Next
                ' A blank label fills one extra last row. With two messages, rows 0 and 1 hold the
                ' messages, row 2 is blank and RowCount ends at 3.
                icnt += 1
                a = New Label
                a.Height = 24
                a.Text = ""
                a.Dock = DockStyle.Fill
                a.Visible = True
                a.AutoSize = False
                a.TextAlign = ContentAlignment.TopCenter
                .Controls.Add(a)
                .SetRow(a, icnt - 1)
            End With
        Catch ex As Exception

        End Try
    End Sub
    Private Sub TreeView1_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect

    End Sub
    ''' <summary>
    ''' The panel is always cleared, but only a root (project) node refills it. Clicking a message
    ''' node leaves the panel empty.
    ''' </summary>
    Private Sub TreeView1_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles TreeView1.NodeMouseClick
        With TableLayoutPanel1
            .AutoSizeMode = Windows.Forms.AutoSizeMode.GrowAndShrink
            .Controls.Clear()
            .RowCount = 0
            .AutoScroll = True
        End With
        If e.Node.Parent Is Nothing Then
            FillLayout(e.Node)
        End If
    End Sub

    ''' <summary>
    ''' Returns the first row whose messageid equals argID, using a case-sensitive comparison unlike
    ''' MessageIDExists. It returns Nothing on no match or on error.
    ''' </summary>
    Private Function FindMsgbyMessageID(ByVal argDT As DataTable, ByVal argID As String) As DataRow
        Try
            For Each r In argDT.Rows
                If r("messageid") = argID Then
                    Return r

                End If
            Next
            Return Nothing
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Soft delete: each matching row keeps its data and gets deleted set to True. The first tree
    ''' node at any depth with that Name is then removed.
    ''' </summary>
    Private Sub DeleteMsgbyMessageID(ByVal argDT As DataTable, ByVal argID As String)
        Try
            For Each r In argDT.Rows
                If r("messageid") = argID Then
                    r("deleted") = True
                End If
            Next
            Dim c() As TreeNode = TreeView1.Nodes.Find(argID, True)
            If c.Length > 0 Then
                TreeView1.Nodes.Remove(c(0))
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The first pass collects the panel row of each checked message and flags it in m_DS. The
    ''' second pass hides every control in those rows, and the file is then rewritten from m_DS.
    ''' </summary>
    Private Sub butDeleteSelected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDeleteSelected.Click
        Try
            Dim l As New List(Of Integer)
            For Each item In TableLayoutPanel1.Controls
                If TypeOf (item) Is Label Then
                    For Each c In item.controls
                        If TypeOf (c) Is CheckBox Then
                            If c.checked = True Then
                                Dim id As String = c.tag
                                DeleteMsgbyMessageID(m_DS.Tables(0), id)
                                ' GetRow gives the row set by FillLayout's SetRow, which the
                                ' timestamp label shares with its sender label and message box.
                                l.Add(TableLayoutPanel1.GetRow(item))


                            End If
                        End If
                    Next

                End If
            Next
            For Each item In TableLayoutPanel1.Controls
                For Each r In l
                    If r = TableLayoutPanel1.GetRow(item) Then

                        item.visible = False

                    End If
                Next
            Next

            ' Flagged rows stay in the file, so FillTreePost skips them and LoadPosts's duplicate
            ' check keeps them from returning.
            m_DS.WriteXml(m_MsgFolder & "\Messages.go.xml")
        Catch ex As Exception
            g_Form.ShowMessage2(False, "Unable to delete the selected messages.  " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' LoadPosts must come first, since it sets m_MsgFolder and writes the file that FillTreePost
    ''' reads.
    ''' </summary>
    Private Sub butLoadMessages_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butLoadMessages.Click
        LoadPosts()
        FillTreePost()
    End Sub

    ''' <summary>
    ''' The form is fully opaque while active and drops to 0.8 when another window takes focus.
    ''' </summary>
    Private Sub frmViewMessages_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Me.Opacity = 1.0
    End Sub

    Private Sub frmViewMessages_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        Me.Opacity = 0.8
    End Sub

    ''' <summary>
    ''' Finds the row for the message ID that Message_Clicked stored in butMapIt.Tag. Val turns the
    ''' stored coordinate text into a number, giving 0 for text that does not start with one, before
    ''' the map sets and zooms to the point.
    ''' </summary>
    Private Sub butMapIt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butMapIt.Click
        Try
            If butMapIt.Tag Is Nothing = True Then Exit Sub
            Dim r As DataRow = FindMsgbyMessageID(m_DS.Tables(0), butMapIt.Tag)
            If r Is Nothing = True Then Exit Sub
            g_MapForm.SetPickPnt(Val(r.Item("latitude")), Val(r.Item("longitude")), r.Item("message"))
            g_MapForm.ZoomtoPickPnt()
        Catch ex As Exception

        End Try
    End Sub

#End Region

End Class
