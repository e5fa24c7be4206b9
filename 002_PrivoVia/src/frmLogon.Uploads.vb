' Handles the logon form's cloud work: it uploads saved inspection reports and queued media,
' refreshes the connection state, opens the data folder and stores per-user server and credential
' settings. A background worker connects and loads the selected project and its user, and its
' completion handler sets the status text, links and connection light from g_Blob.IsConnected. The
' send-reports link then pushes each XML report in the "insp" folder through g_Blob and moves it
' to "insp_sent", then uploads every queued file in "MediaSend" under its media id. The state is
' shared through the globals g_Blob, g_GoProject, g_RootWebIDPath and m_SelectedProject, which
' each handler reads or replaces.
Imports System.Data.OleDb

Imports System.Xml
Imports System.Xml.XPath
Imports matrixcode.Net
Imports System.Drawing
Imports System.Drawing.Imaging
Imports IxtaVik.GeoLib


Imports PrivoVia.GeoSyncGo

Imports Microsoft.SqlServer.Dac
Imports System.IO

Partial Public Class frmLogon
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Groups Device entries under an ID and a description.
    ''' </summary>
    Private Class Project

        Private m_Id As String = ""
        Private m_Desc As String = ""

        Private m_List As New List(Of Device)

        Friend Property [ID]() As String
            Get
                Return m_Id
            End Get
            Set(ByVal value As String)
                m_Id = value
            End Set
        End Property

        Friend Property Desc() As String
            Get
                Return m_Desc
            End Get
            Set(ByVal value As String)
                m_Desc = value
            End Set
        End Property

        Friend Sub AddtoList(ByVal argDevice As Device)
            m_List.Add(argDevice)
        End Sub

        ''' <summary>
        ''' Removes only the first device whose ID matches, ignoring case. Exit For is required
        ''' because changing m_List while For Each is still enumerating it would throw on the next
        ''' step. A device that isn't in the list leaves it unchanged.
        ''' </summary>
        Friend Sub RemovefromList(ByVal argDevice As Device)
            For Each xDevice As Device In m_List
                If xDevice.ID.ToLower = argDevice.ID.ToLower Then
                    m_List.Remove(xDevice)
                    Exit For
                End If
            Next
        End Sub

        ''' <summary>
        ''' Returns the same List instance the project holds, so callers that add to or remove from
        ''' it change the project's devices.
        ''' </summary>
        Friend Function GetList() As List(Of Device)
            Return m_List
        End Function
    End Class

    ''' <summary>
    ''' Plain holder for a device's ID, description, type and active flag. Every string defaults to
    ''' "" and Active defaults to False.
    ''' </summary>
    Private Class Device

        Private m_ID As String = ""
        Private m_Desc As String = ""
        Private m_Type As String = ""
        Private m_Active As Boolean = False

        Friend Property Active() As Boolean
            Get
                Return m_Active
            End Get
            Set(ByVal value As Boolean)
                m_Active = value
            End Set
        End Property

        Friend Property [ID]() As String
            Get
                Return m_ID
            End Get
            Set(ByVal value As String)
                m_ID = value
            End Set
        End Property

        Friend Property [Type]() As String
            Get
                Return m_Type
            End Get
            Set(ByVal value As String)
                m_Type = value
            End Set
        End Property


        Friend Property Desc() As String
            Get
                Return m_Desc
            End Get
            Set(ByVal value As String)
                m_Desc = value
            End Set
        End Property

    End Class

    Private Sub butSync_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSync.Click
        ShowWaitCursor(True)
        SyncProjectPC(g_GoProject.GoProjectID, g_GoProject.GoUID)
        ShowWaitCursor(False)
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

    End Sub

    ''' <summary>
    ''' The folder shown depends on role. A manager with no project open gets g_RootData, and anyone
    ''' with a project open gets g_RootWebIDPath. A non-manager with no project gets nothing.
    ''' Trailing backslashes are trimmed before the shell opens the path, and any failure to start
    ''' the process is ignored.
    ''' </summary>
    Private Sub LLOpenFolder_LinkClicked(ByVal sender As System.Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles LLOpenFolder.LinkClicked, LLOpenFolder2.LinkClicked
        Try
            If g_IsManager Then
                If g_GoProject Is Nothing Then
                    Dim xProcess As New Process
                    xProcess.StartInfo.UseShellExecute = True
                    xProcess.StartInfo.FileName = g_RootData.TrimEnd("\"c)
                    xProcess.Start()
                Else
                    Dim xProcess As New Process
                    xProcess.StartInfo.UseShellExecute = True
                    xProcess.StartInfo.FileName = g_RootWebIDPath.TrimEnd("\"c)
                    xProcess.Start()
                End If
            Else
                If g_GoProject IsNot Nothing Then
                    Dim xProcess As New Process
                    xProcess.StartInfo.UseShellExecute = True
                    xProcess.StartInfo.FileName = g_RootWebIDPath.TrimEnd("\"c)
                    xProcess.Start()
                End If


            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Runs on the worker thread, so it touches no controls. It only reloads the project and user
    ''' objects, which the completion handler then reflects in the UI.
    ''' </summary>
    Private Sub m_WorkerPCProjects_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles m_WorkerPCProjects.DoWork
        Try
            'Pull the latest from the cloud
            g_Blob.ConnecttoAzure()
            If m_SelectedProject IsNot Nothing Then
                ' A selected project with a blank WebID is replaced by a fresh query on its
                ' project ID and GoUID, so the user lookup below has a WebID to query with.
                If m_SelectedProject.WebID = "" Then
                    m_SelectedProject = g_Blob.QueryGoProject(m_SelectedProject.GoProjectID, m_SelectedProject.GoUID)
                End If
                If g_Blob.GoUser Is Nothing Then
                    g_Blob.QueryGoUser(m_SelectedProject.WebID, m_SelectedProject.GoUID)
                End If
                ' VB's Or evaluates both comparisons, so GoUser must be non-null here. If it is
                ' still Nothing, the access throws and the empty catch ends the work without a
                ' message.
                If Not g_Blob.GoUser.WebID = m_SelectedProject.WebID Or Not g_Blob.GoUser.GoUID = m_SelectedProject.GoUID Then
                    'WebID changed, need to load a new user object
                    g_Blob.QueryGoUser(m_SelectedProject.WebID, m_SelectedProject.GoUID)
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Each report file is processed inside its own Try, so one bad file is logged to debug output
    ''' and the loop moves on to the next. Only failures outside the loop, such as a missing "insp"
    ''' folder, reach the message box.
    ''' </summary>
    Private Sub SendUnsentReports()
        Try
            Dim xResend As Boolean = False
            CreateFolder(CheckforSlash(g_RootWebIDPath) + "insp_sent")
            Dim xInspFiles() As String = Directory.GetFiles(CheckforSlash(g_RootWebIDPath) + "insp", "*.xml")

            For Each xFile As String In xInspFiles
              Try
                Dim xFileName As String
                Dim xSentFileName As String
                GetFileName(xFile, xFileName, xSentFileName)
                Dim xDataSet As New DataSet
                Dim xSettings As New XmlReaderSettings
                ' With DTDs prohibited and no resolver, a file that declares a DTD throws instead
                ' of being expanded, and the per-file catch skips it. ReadSchema uses any inline
                ' schema the file carries.
                xSettings.DtdProcessing = DtdProcessing.Prohibit
                xSettings.XmlResolver = Nothing
                Using xReader As XmlReader = XmlReader.Create(xFile, xSettings)
                    xDataSet.ReadXml(xReader, XmlReadMode.ReadSchema)
                End Using
                Dim xOrigFile As String = xFile
                Dim xMoveFile As String = CheckforSlash(g_RootWebIDPath) + "insp_sent\" + xFileName

                Dim xReport As GoReportEntity
                Dim xRows As IEnumerable(Of Object)

                ' Report files are read as name/value rows: the first column holds the field name,
                ' compared without case, and the "value" column holds its data. If a file has no
                ' "reportid", "linkid" or "formid" row, xRows(0) throws and the per-file catch
                ' skips this file only.
                xRows = From xNode As Object In xDataSet.Tables(0).Rows Where xNode(0).ToString.ToLower = "reportid"
                xReport = g_Blob.QueryGoReport(g_GoProject.GoProjectID, xRows(0)("value").ToString)
                ' When the cloud has no report with this id, one is created and fetched again
                ' before its fields are filled. If AddGoReport returns False, the file stays in
                ' "insp" and is tried on the next send.
                If xReport Is Nothing Then
                    If g_Blob.AddGoReport(g_GoProject.GoProjectID, xRows(0)("value").ToString) Then
                        xReport = g_Blob.QueryGoReport(g_GoProject.GoProjectID, xRows(0)("value").ToString)
                        xRows = From xNode As Object In xDataSet.Tables(0).Rows Where xNode(0).ToString.ToLower = "linkid"
                        xReport.LinkID = xRows(0)("value")
                        xReport.DeviceID = g_DeviceID
                        xRows = From xNode As Object In xDataSet.Tables(0).Rows Where xNode(0).ToString.ToLower = "formid"
                        xReport.FormID = xRows(0)("value").ToString
                        ' GetXml serializes the whole DataSet. Removing tabs, line feeds and
                        ' carriage returns stores it on one line, and any such characters inside
                        ' field values are removed as well.
                        Dim xxml As String = xDataSet.GetXml
                        xxml = xxml.Replace(vbTab, "")
                        xxml = xxml.Replace(vbLf, "")
                        xxml = xxml.Replace(vbCr, "")
                        xReport.ReportXML = xxml
                        If g_Blob.UpdateGoReport(xReport) Then
                            Try
                                ' The copy overwrites any earlier file of the same name in
                                ' "insp_sent". The original is deleted only after the copy
                                ' succeeds. If the delete fails, the file stays in "insp" and the
                                ' next send updates the now existing report again.
                                File.Copy(xOrigFile, xMoveFile, True)
                                Try
                                    File.Delete(xOrigFile)
                                Catch exe As Exception

                                End Try
                            Catch exd As Exception

                            End Try
                        End If
                    End If
                Else
                    'Report found..
                    xRows = From xNode As Object In xDataSet.Tables(0).Rows Where xNode(0).ToString.ToLower = "linkid"
                    xReport.LinkID = xRows(0)("value")
                    xReport.DeviceID = g_DeviceID
                    xRows = From xNode As Object In xDataSet.Tables(0).Rows Where xNode(0).ToString.ToLower = "formid"
                    xReport.FormID = xRows(0)("value").ToString
                    Dim xxml As String = xDataSet.GetXml
                    xxml = xxml.Replace(vbTab, "")
                    xxml = xxml.Replace(vbLf, "")
                    xxml = xxml.Replace(vbCr, "")
                    xReport.ReportXML = xxml
                    If g_Blob.UpdateGoReport(xReport) Then
                        Try
                            File.Copy(xOrigFile, xMoveFile, True)
                            Try
                                File.Delete(xOrigFile)
                            Catch exe As Exception

                            End Try
                        Catch ex As Exception

                        End Try
                    End If
                End If

              Catch exf As Exception
                Debug.WriteLine(exf.Message)
              End Try
            Next

        Catch ex1 As Exception
            Debug.WriteLine(ex1.Message)
            MsgBox("Error on send: " + ex1.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Runs back on the UI thread after DoWork. The connected branch reloads the project list and
    ''' enables sync only when a project is open. m_PCTimer is re-enabled in both branches, and also
    ''' when a step before it throws, the empty catch skips it.
    ''' </summary>
    Private Sub m_WorkerPCProjects_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles m_WorkerPCProjects.RunWorkerCompleted
        Try
            If g_Blob.IsConnected Then
                StatusPC.Text = "Connected..."


                GetProjectsPC()
                LLFindProjects.Enabled = True
                LLNotification.Enabled = True
                If Not g_GoProject Is Nothing Then
                    butSync.Enabled = True
                End If
                g_Form.tlConnected.Image = My.Resources.lighton

            Else
                StatusPC.Text = "Working disconnected..."
                LLFindProjects.Enabled = False
                LLNotification.Enabled = False
                butSync.Enabled = False
                g_Form.tlConnected.Image = My.Resources.lightoff
            End If
            m_PCTimer.Enabled = True
        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmLogon_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    Private Sub frmLogon_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
    End Sub

    ''' <summary>
    ''' Each click starts a new, empty media log: a "medialog" table with LogTime, Success, Folder,
    ''' Name and Size columns. The link stays disabled and the label stays red once the download has
    ''' started. Nothing happens without an open project and a connection.
    ''' </summary>
    Private Sub LLStartMediaDownload_LinkClicked(ByVal sender As System.Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles LLStartMediaDownload.LinkClicked
        'log every instance of media download..back to LogTime, Success, Folder, Name, Size
        If Not (g_GoProject Is Nothing) Then
            If g_Blob.IsConnected Then
                g_MediaLog = Nothing
                g_MediaLog = New DataSet
                Dim xTable As DataTable = g_MediaLog.Tables.Add("medialog")
                Dim xColumn As DataColumn = xTable.Columns.Add("LogTime", GetType(Date))
                xColumn = xTable.Columns.Add("Success", GetType(Boolean))
                xColumn = xTable.Columns.Add("Folder", GetType(String))
                xColumn = xTable.Columns.Add("Name", GetType(String))
                xColumn = xTable.Columns.Add("Size", GetType(Double))

                g_Form.LabelSyncMedia.BackColor = Color.Red
                LLStartMediaDownload.Enabled = False
                g_Form.StartMediaDownload()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Returns True when the file is already in the cloud or the upload succeeds, and False when
    ''' g_Blob is missing, not connected or anything throws. Blobs live under "lm/" plus the media
    ''' id, and names are matched without case. For example, "Photo.JPG" counts as present if
    ''' "photo.jpg" is listed, and then no upload is made.
    ''' </summary>
    Private Function MediaAddtoCloud(ByVal argFile As String, ByVal argMUIDG As String) As Boolean
        Try
            Dim xName As String
            Dim xSentFileName As String
            GetFileName(argFile, xName, xSentFileName)
            If Not g_Blob Is Nothing Then
                If g_Blob.IsConnected Then
                    ' The user is re-queried when it belongs to a different GoUID than the open
                    ' project, so the listing and upload act for the project's user.
                    If Not g_Blob.GoUser.GoUID = g_GoProject.GoUID Then
                        g_Blob.QueryGoUser(g_GoProject.WebID, g_GoProject.GoUID)
                    End If
                    Dim xGoBlobMediaList As List(Of GoCloudBlob)
                    xGoBlobMediaList = g_Blob.QueryBlobs("lm/" + argMUIDG)
                    Dim xFound As Boolean = False
                    For Each xMedia As GoCloudBlob In xGoBlobMediaList
                        If xMedia.Name.ToLower = xName.ToLower Then
                            xFound = True
                            Exit For
                        End If

                    Next
                    If Not xFound Then
                        Return g_Blob.UploadTo("lm/" + argMUIDG, argFile, "")
                    End If
                    Return True
                End If
            End If
        Catch ex As Exception
            MsgBox("Error AddtoCloud: " + ex.Message)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Reports go first, then media. ShowWorkingGo(False) runs after the Try, so the busy display
    ''' is cleared even when sending fails.
    ''' </summary>
    Private Sub LLSendReports_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LLSendReports.Click
        If Not g_Blob.IsConnected Then
            'Can't send if not connected..
        Else
            If m_SelectedProject Is Nothing Then
                Exit Sub
            End If
            Try
                ' Loads the project from the selected entry when none is open yet, and always
                ' reloads the user for it before sending.
                If g_GoProject Is Nothing Then
                    g_GoProject = g_Blob.QueryGoProject(m_SelectedProject.GoProjectID, m_SelectedProject.GoUID)
                End If
                g_Blob.QueryGoUser(g_GoProject.WebID, g_GoProject.GoUID)
                ShowWorkingGo(True, "Sending Reports and Media...")
                SendUnsentReports()
                CreateFolder(CheckforSlash(g_RootWebIDPath) + "MediaSend")
                If Directory.Exists(CheckforSlash(g_RootWebIDPath) + "MediaSend") Then
                    Dim xFiles() As String = Directory.GetFiles(CheckforSlash(g_RootWebIDPath) + "MediaSend")
                    Dim xSentFileName As String
                    Dim xFileName As String
                    For Each xFile As String In xFiles
                        GetFileName(xFile, xFileName, xSentFileName)
                        ' Queued media names carry their media id in parentheses, and only names
                        ' that split into exactly two parts are handled. For example,
                        ' "(abc)photo.jpg" gives the id "abc" and the name "photo.jpg". Names with
                        ' no ")" or with more than one ")" stay in the folder untouched.
                        Dim xUID() As String = xFileName.Split(")"c)
                        If xUID.Length = 2 Then
                            xUID(0) = xUID(0).TrimStart("("c)
                            ' The file is renamed to its bare name before upload, so it reaches
                            ' the cloud without the id prefix. If a file with that bare name
                            ' already exists in the folder, Move throws and the outer catch stops
                            ' the whole media pass.
                            File.Move(xFile, CheckforSlash(g_RootWebIDPath) + "MediaSend\" + xUID(1))
                            Dim xSent As Boolean = MediaAddtoCloud(CheckforSlash(g_RootWebIDPath) + "MediaSend\" + xUID(1), xUID(0))
                            Try
                                ' A file that did not reach the cloud gets its queued name back.
                                If xSent Then DeleteFile2(CheckforSlash(g_RootWebIDPath) + "MediaSend\" + xUID(1)) Else File.Move(CheckforSlash(g_RootWebIDPath) + "MediaSend\" + xUID(1), xFile)
                            Catch ex As Exception

                            End Try

                        End If
                    Next
                End If

            Catch ex As Exception
                MsgBox("Error Sending.." + ex.Message)

            End Try
            ShowWorkingGo(False, "")
        End If

    End Sub


    Private Sub LLFindProjects_LinkClicked(ByVal sender As System.Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles LLFindProjects.LinkClicked
    End Sub

    ''' <summary>
    ''' Only a double-click that lands on an item opens the project, by reusing the open button's
    ''' handler.
    ''' </summary>
    Private Sub ListView2_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListView2.MouseDoubleClick
        Dim xItem As ListViewItem = ListView2.GetItemAt(e.X, e.Y)
        If Not xItem Is Nothing Then
            butOpenProject2_Click(butOpenProject2, New EventArgs)
        End If
    End Sub

    Private Sub cboServerName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboServerName.TextChanged
        Dim xUser As String = ""
        ' The manager's own GoUID or the open project's GoUID picks the file. Lowercasing gives
        ' the same file name however the id is cased.
        If g_IsManager Then
            xUser = g_Blob.GoUser.GoUID.ToLower
        ElseIf g_GoProject IsNot Nothing Then

            xUser = g_GoProject.GoUID.ToLower

        End If
        ' Each user has a separate server file named "<GoUID>SQLServer.txt". It is rewritten on
        ' every text change, along with the registry setting. A non-manager with no project open
        ' has no user yet, so only the setting is saved.
        Dim xFilePath As String = CheckforSlash(g_RootData) + "common\Preferences\" + xUser + "SQLServer.txt"
        If xUser <> "" Then File.WriteAllText(xFilePath, cboServerName.Text)
        SaveSetting("GeoSyncGo", "Preferences", "ServerName", cboServerName.Text)
        g_ServerName = cboServerName.Text

    End Sub

    Private Sub LLUserInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LLUserInfo.Click
        Dim xOdbc As New ODBCConnection
        ' The loop leaves xOdbc on the entry named "gsgo cloud connection". If no entry has that
        ' name, xOdbc holds the last entry enumerated, or the new empty instance when g_ODBCList
        ' is empty.
        For Each xOdbc In g_ODBCList
            If xOdbc.Name.ToLower = "gsgo cloud connection" Then
                Exit For

            End If
        Next

        Dim xUser As String = ""
        If g_IsManager Then
            xUser = g_Blob.GoUser.GoUID.ToLower
        ElseIf g_GoProject IsNot Nothing Then

            xUser = g_GoProject.GoUID.ToLower

        End If
        ' The per-user "<GoUID>Info.txt" file holds "user;password", encrypted with g_EncKey. With
        ' no user the path becomes just "Info.txt" in the Preferences folder. That file is read
        ' but never written here.
        Dim xFilePath As String = CheckforSlash(g_RootData) + "common\Preferences\" + xUser + "Info.txt"
        g_CWPwd = ""
        g_CWUser = ""


        Try
            If File.Exists(xFilePath) Then
                Dim xFileText As String = File.ReadAllText(xFilePath)
                xFileText = Decrypt(xFileText, g_EncKey)
                ' For example, a decrypted "bob;secret" gives the user "bob" and the password
                ' "secret". Text without ";" sets the user, then throws on the password, which
                ' stays "".
                Dim xUserPwd() As String = xFileText.Split(";"c)
                g_CWUser = xUserPwd(0)
                g_CWPwd = xUserPwd(1)

            End If
        Catch ex As Exception

        End Try
        ' The current values are kept so a cancelled dialog can restore them.
        Dim xuTemp As String = g_CWUser
        Dim xPwdTemp As String = g_CWPwd
        Dim xSNTemp As String = cboServerName.Text
        Dim xFormInfo As New frmCWUserInfo
        xFormInfo.TextBox3.Text = cboServerName.Text
        xFormInfo.SetOdbc(xOdbc)
        xFormInfo.ShowDialog()
        If Not xFormInfo.Cancel Then
            g_CWUser = xFormInfo.TextBox1.Text
            g_CWPwd = xFormInfo.TextBox2.Text
            ' Assigning a different text here raises cboServerName_TextChanged, which also
            ' rewrites the per-user server file before the setting is saved again below.
            cboServerName.Text = xFormInfo.TextBox3.Text
            SaveSetting("GeoSyncGo", "Preferences", "ServerName", cboServerName.Text)
            g_ServerName = cboServerName.Text

            Dim xUserPwd As String = g_CWUser + ";" + g_CWPwd
            xUserPwd = Encrypt(xUserPwd, g_EncKey)
            ' Credentials are written back encrypted, in the same "user;password" form that is
            ' read above.
            If xUser <> "" Then File.WriteAllText(xFilePath, xUserPwd)

        Else
            ' Cancelling restores the credentials and server name that were in place before the
            ' dialog opened, and saves the server setting again.
            g_CWUser = xuTemp
            g_CWPwd = xPwdTemp
            cboServerName.Text = xSNTemp
            SaveSetting("GeoSyncGo", "Preferences", "ServerName", cboServerName.Text)
            g_ServerName = cboServerName.Text

        End If
        xFormInfo.Dispose()
        xFormInfo = Nothing

    End Sub

    ''' <summary>
    ''' Delegate type for a callback that takes a WebID string and a flag telling whether the logon
    ''' attempt succeeded.
    ''' </summary>
    Public Delegate Sub LogonAttemptEventHandler(ByVal argWebID As String, ByVal argSuccess As Boolean)
End Class
