' Keeps the desktop form's cloud account state current and pushes locally queued media files and
' inspection reports to the cloud. A background worker's used-storage result is turned into a
' percentage and a count of active devices, both written back to the user record through g_Blob.
' Queued media in MediaSend and report XML files in insp are sent one by one. Each file is removed
' locally only after the cloud call reports success. The rest of the code picks the local media
' folders and the server name and credentials from the user's account type, admin flag and stored
' preference files.
Imports System.IO
Imports PrivoVia.GeoSyncGo
Imports System.Xml
Imports IxtaVik.GeoLib

Partial Public Class frmDesktop
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs once per worker: the worker is disposed and cleared at the end, outside the Try, so a
    ''' new one must be created before storage is measured again. e.Result is the used storage,
    ''' compared against GoUser.Storage.
    ''' </summary>
    Private Sub m_WorkerSpace_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles m_WorkerSpace.RunWorkerCompleted

        Try

            ' Cleared first so the flag is only True when this run finds usage above the limit.
            g_Blob.GoUser.IsOutofSpace = False

            ' Worked example: 750 used of 1000 gives 0.75, so 75 and "Used (75 %)". A zero Storage
            ' makes the quotient infinite, CInt then throws, and the Catch skips all updates
            ' below.
            Dim xValue As Double = e.Result / g_Blob.GoUser.Storage
            Dim xPrcnt As Integer = CInt(xValue * 100)

            lblUsed.BackColor = StatusStrip1.BackColor
            If xPrcnt >= 0 Then

                ' Exactly 100 % is not out of space. Only above it, for example 1200 of 1000
                ' giving 120, is the bar clamped to 100 and the flag set.
                If xPrcnt > 100 Then
                    xPrcnt = 100
                    g_Blob.GoUser.IsOutofSpace = True
                End If
                ToolStripProgressBar1.Value = xPrcnt
                lblUsed.Text = "Used (" & xPrcnt.ToString & " %)"
            Else
                ToolStripProgressBar1.Value = 0
                lblUsed.Text = "Used (??)"
            End If

            'Update Connections here
            Dim xConnected As Integer
            ' Every device whose IsActive is nonzero counts as one active connection.
            Dim xDevices As List(Of GoDeviceEntity) = g_Blob.QueryGoDevices2(g_Blob.GoUser.WebID)
            For Each Dvce As GoDeviceEntity In xDevices
                If Dvce.IsActive <> 0 Then
                    xConnected += 1
                End If
            Next
            lblActive.Text = "Active (" & xConnected.ToString & ")"
            g_Blob.GoUser.ActiveConnections = xConnected
            ' Usage and connection counts are stamped in UTC. FullStorageDate holds the same
            ' moment as text, and all of it is saved before any dialog is shown.
            g_Blob.GoUser.UsedStorage = e.Result
            g_Blob.GoUser.ActiveConnectionsDate = System.DateTime.Now.ToUniversalTime
            g_Blob.GoUser.UsedStorageDate = System.DateTime.Now.ToUniversalTime
            g_Blob.GoUser.FullStorageDate = DateTime.UtcNow.ToString
            g_Blob.UpdateGoContainer(g_Blob.GoUser)

            ' The over-quota warning is modal and only shown to users whose account has not
            ' expired.
            If g_Blob.GoUser.IsExpired = False Then
                If g_Blob.GoUser.IsOutofSpace = True Then
                    Dim xFM As New frmMessage
                    xFM.label1.Text = "You have exceeded your allowed storage space." & vbCrLf & "Some functions will be disabled."
                    xFM.StartPosition = FormStartPosition.CenterParent
                    xFM.ShowDialog()
                    xFM.Dispose()
                    xFM = Nothing
                End If
            End If

        Catch ex As Exception
            'Do Nothing
        End Try

        m_WorkerSpace.Dispose()
        m_WorkerSpace = Nothing

    End Sub

#Region "Media Functions Desktop"
    ''' <summary>
    ''' Returns True when the file is already in the cloud folder "lm/" plus argMUIDG, or when the
    ''' upload succeeds. Returns False when there is no connected g_Blob or when an exception is
    ''' shown in a message box.
    ''' </summary>
    Private Function MediaAddtoCloud(ByVal argFile As String, ByVal argMUIDG As String) As Boolean

        Try
            Dim xName As String
            Dim xRelative As String

            ' The call leaves xName set to the file name used for the duplicate check below.
            Call GetFileName(argFile, xName, xRelative)

            If g_Blob Is Nothing = False Then
                If g_Blob.IsConnected = True Then
                    ' Reloads the user record when the open project belongs to a different user,
                    ' so the upload goes to that user's storage.
                    If g_Blob.GoUser.GoUID <> g_GoProject.GoUID Then
                        g_Blob.QueryGoUser(g_GoProject.WebID, g_GoProject.GoUID)
                    End If

                    'need to get contents
                    Dim xFiles As List(Of GoCloudBlob) = g_Blob.QueryBlobs("lm/" & argMUIDG)
                    Dim xExists As Boolean = False
                    For Each Tmp As GoCloudBlob In xFiles
                        ' Names are compared without case, so "Photo.JPG" matches an existing
                        ' "photo.jpg" and is not uploaded again.
                        If Tmp.Name.ToLower = xName.ToLower Then
                            xExists = True
                            Exit For
                        End If
                    Next

                    If xExists = False Then
                        ' A failed upload raises no message here.
                        Return g_Blob.UploadTo("lm/" & argMUIDG, argFile, "")
                    End If
                    Return True
                End If
            End If

        Catch ex As Exception
            MsgBox("Error AddtoCloud: " & ex.Message)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Queued files are named "(folder)file". "(abc)photo.jpg" splits on ")" into "(abc" and
    ''' "photo.jpg", and the leading "(" is trimmed to give "abc". The file is renamed to
    ''' "photo.jpg" and sent to "lm/abc". Names with no ")" or more than one are left in the queue
    ''' untouched.
    ''' </summary>
    Private Sub SendUnsentMedia()

        Try
            Dim xName As String
            Dim xRelative As String

            ' The queue folder is created if needed, so a first run finds it empty instead of
            ' failing.
            CreateFolder(CheckforSlash(g_RootWebIDPath) & "MediaSend")
            If Directory.Exists(CheckforSlash(g_RootWebIDPath) & "MediaSend") Then
                Dim xfiles() As String = Directory.GetFiles(CheckforSlash(g_RootWebIDPath) & "MediaSend")
                For Each xfile As String In xfiles
                    Call GetFileName(xfile, xName, xRelative)
                    Dim xstr() As String = xName.Split(")")
                    If xstr.Length = 2 Then
                        xstr(0) = xstr(0).TrimStart("(")
                        ' This rename is only covered by the outer Try. If "file" already exists
                        ' in the folder, the move throws and the remaining queued files wait for
                        ' the next run.
                        File.Move(xfile, CheckforSlash(g_RootWebIDPath) & "MediaSend\" & xstr(1))
                        Dim xSent As Boolean = MediaAddtoCloud(CheckforSlash(g_RootWebIDPath) & "MediaSend\" & xstr(1), xstr(0))
                        Try
                            ' The local copy is removed only once the file is in the cloud;
                            ' otherwise it gets its queued name back for the next run.
                            If xSent Then
                                DeleteFile2(CheckforSlash(g_RootWebIDPath) & "MediaSend\" & xstr(1))
                            Else
                                File.Move(CheckforSlash(g_RootWebIDPath) & "MediaSend\" & xstr(1), xfile)
                            End If
                        Catch ex As Exception
                            'Do Nothing
                        End Try
                    End If
                Next
            End If

        Catch ex As Exception
            'Do Nothing
        End Try

    End Sub

#End Region 'Media Functions

    ''' <summary>
    ''' Each XML in insp is read as a DataSet of name/value rows. It is matched to a cloud report by
    ''' its reportid value and sent as that report's ReportXML. On success it is moved to insp_sent.
    ''' A missing insp folder makes GetFiles throw, and the outer Catch ends the run.
    ''' </summary>
    Private Sub SendUnsentReports()

        Try

            Dim xName As String
            Dim xRelative As String
            Dim xFileCount As Integer

            Dim xRepWasSent As Boolean = False
            CreateFolder(CheckforSlash(g_RootWebIDPath) & "insp_sent")
            Dim xInspfiles() As String = Directory.GetFiles(CheckforSlash(g_RootWebIDPath) & "insp", "*.xml")
            For Each xinspfile As String In xInspfiles
              Try

                GetFileName(xinspfile, xName, xRelative)
                xFileCount += 1

                'read xml to get the formID need to validate report exists, also need to pass deviceID
                Dim xDS As New DataSet
                ' ReadSchema applies any schema embedded in the file, so the rows load with the
                ' file's own table layout.
                xDS.ReadXml(xinspfile, System.Data.XmlReadMode.ReadSchema)
                'Send to the BLOB
                Dim ClearFile As String = xinspfile
                Dim ClearinspFile As String = CheckforSlash(g_RootWebIDPath) & "insp_sent\" & xName
                Dim xRows As IEnumerable(Of Object) = xDS.Tables(0).Rows.Cast(Of Object)().Where(AddressOf IsReportIdRow)
                ' If no report id row exists, indexing the Nothing result throws. The per-file
                ' Catch then skips this file only.
                Dim xReport As GoReportEntity = g_Blob.QueryGoReport(g_GoProject.GoProjectID, xRows.ElementAtOrDefault(0)("value").ToString)
                ' A cloud report that exists but has an empty ReportID or FormID sets this flag.
                ' Such files are skipped and stay in insp.
                Dim ireportExists As Boolean = False
                If xReport Is Nothing = False Then
                    If xReport.ReportID = "" Then
                        ireportExists = True
                    End If
                    If xReport.FormID = "" Then
                        ireportExists = True
                    End If
                End If

                If ireportExists = False Then

                    ' No report with this id exists yet, so one is added and queried back before
                    ' its fields are filled. If the add fails, the file stays for the next run.
                    If xReport Is Nothing Then
                        If g_Blob.AddGoReport(g_GoProject.GoProjectID, xRows.ElementAtOrDefault(0)("value").ToString) =
                        True Then
                            xReport = g_Blob.QueryGoReport(g_GoProject.GoProjectID, xRows.ElementAtOrDefault(0)("value").ToString)
                            xRows = xDS.Tables(0).Rows.Cast(Of Object)().Where(AddressOf IsNewLinkIdRow)
                            ' An empty link id cell, read as DBNull, is stored as "".
                            If Not IsDBNull(xRows.ElementAtOrDefault(0)("value")) Then
                                xReport.LinkID = xRows.ElementAtOrDefault(0)("value")
                            Else
                                xReport.LinkID = ""
                            End If

                            xReport.DeviceID = g_DeviceID
                            xRows = xDS.Tables(0).Rows.Cast(Of Object)().Where(AddressOf IsNewFormIdRow)
                            xReport.FormID = xRows.ElementAtOrDefault(0)("value").ToString
                            ' Tabs, line feeds and carriage returns are stripped so the report XML
                            ' is kept as one unbroken line.
                            Dim xRepXML As String = xDS.GetXml
                            xRepXML = xRepXML.Replace(vbTab, "")
                            xRepXML = xRepXML.Replace(vbLf, "")
                            xRepXML = xRepXML.Replace(vbCr, "")
                            xReport.ReportXML = xRepXML
                            ' The file is copied to insp_sent, overwriting any earlier copy, and
                            ' then deleted from insp. A failed copy leaves the original in place
                            ' to be sent again.
                            If g_Blob.UpdateGoReport(xReport) = True Then
                                Try
                                    File.Copy(ClearFile, ClearinspFile, True)
                                    Try
                                        File.Delete(ClearFile)
                                    Catch ex As Exception

                                    End Try
                                Catch ex As Exception

                                End Try
                            End If
                        End If

                    Else
                        ' The report already exists, so it is refreshed with the file's link id,
                        ' form id, this device and the current XML.
                        xRows = xDS.Tables(0).Rows.Cast(Of Object)().Where(AddressOf IsLinkIdRow)
                        If Not IsDBNull(xRows.ElementAtOrDefault(0)("value")) Then
                            xReport.LinkID = xRows.ElementAtOrDefault(0)("value")
                        Else
                            xReport.LinkID = ""
                        End If

                        xReport.DeviceID = g_DeviceID
                        xRows = xDS.Tables(0).Rows.Cast(Of Object)().Where(AddressOf IsFormIdRow)
                        xReport.FormID = xRows.ElementAtOrDefault(0)("value").ToString
                        Dim xRepXML As String = xDS.GetXml
                        xRepXML = xRepXML.Replace(vbTab, "")
                        xRepXML = xRepXML.Replace(vbLf, "")
                        xRepXML = xRepXML.Replace(vbCr, "")
                        xReport.ReportXML = xRepXML
                        If g_Blob.UpdateGoReport(xReport) = True Then
                            Try
                                File.Copy(ClearFile, ClearinspFile, True)
                                Try
                                    File.Delete(ClearFile)
                                Catch ex As Exception

                                End Try
                            Catch ex As Exception

                            End Try
                        End If
                    End If
                End If

              Catch ex As Exception
                ' Errors in one file are logged and the loop moves on to the next file.
                Debug.WriteLine(ex.Message)
              End Try
            Next

        Catch ex As Exception
            Debug.WriteLine(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Row filters for SendUnsentReports. A report file holds name/value rows whose first column is
    ''' the field name, compared without case, as frmLogon reads the same files. The New... filters
    ''' serve a report not yet in the cloud and read the same fields.
    ''' </summary>
    Private Function IsReportIdRow(ByVal argRow As Object) As Boolean
        Return argRow(0).ToString.ToLower = "reportid"
    End Function

    Private Function IsNewLinkIdRow(ByVal argRow As Object) As Boolean
        Return IsLinkIdRow(argRow)
    End Function

    Private Function IsNewFormIdRow(ByVal argRow As Object) As Boolean
        Return IsFormIdRow(argRow)
    End Function

    Private Function IsLinkIdRow(ByVal argRow As Object) As Boolean
        Return argRow(0).ToString.ToLower = "linkid"
    End Function

    Private Function IsFormIdRow(ByVal argRow As Object) As Boolean
        Return argRow(0).ToString.ToLower = "formid"
    End Function

    'Create Media Folders
    Private Sub CreateMediaFolders()
        ' Parent folders are created before their children. The LM, LR and LRM folders sit under
        ' Documents, in a folder named after the user's GoUID.
        CreateFolder(Environment.GetFolderPath((Environment.SpecialFolder.MyDocuments)) & "\GeoSync Go")
        CreateFolder(Environment.GetFolderPath((Environment.SpecialFolder.MyDocuments)) & "\GeoSync Go\GsGo")
        CreateFolder(Environment.GetFolderPath((Environment.SpecialFolder.MyDocuments)) & "\GeoSync Go\GsGo\" & g_Blob.GoUser.GoUID)
        CreateFolder(Environment.GetFolderPath((Environment.SpecialFolder.MyDocuments)) & "\GeoSync Go\GsGo\" & g_Blob.GoUser.GoUID & "\LM")
        CreateFolder(Environment.GetFolderPath((Environment.SpecialFolder.MyDocuments)) & "\GeoSync Go\GsGo\" & g_Blob.GoUser.GoUID & "\LR")
        CreateFolder(Environment.GetFolderPath((Environment.SpecialFolder.MyDocuments)) & "\GeoSync Go\GsGo\" & g_Blob.GoUser.GoUID & "\LRM")
        ' These globals default to the Documents folders and are only repointed when a custom root
        ' is saved.
        g_RootMediaMapFolder = Environment.GetFolderPath((Environment.SpecialFolder.MyDocuments)) & "\GeoSync Go\GsGo\" & g_Blob.GoUser.GoUID & "\LM"
        g_RootMediaRepFolder = Environment.GetFolderPath((Environment.SpecialFolder.MyDocuments)) & "\GeoSync Go\GsGo\" & g_Blob.GoUser.GoUID & "\LR"
        g_RootMediaRepMFolder = Environment.GetFolderPath((Environment.SpecialFolder.MyDocuments)) & "\GeoSync Go\GsGo\" & g_Blob.GoUser.GoUID & "\LRM"

        Dim xRootMedia As String = ""
        ' A saved RootMediaPath moves all three media folders under that root. Only there are the
        ' LM\Map and LM\Report subfolders created.
        If GetSetting("GeoSyncGo", "Preferences", "RootMediaPath", "") <> "" Then
            xRootMedia = GetSetting("GeoSyncGo", "Preferences", "RootMediaPath", "")
            ' "C:\Media\" becomes "C:\Media", so appending "\GeoSync Go" gives no doubled
            ' separator.
            xRootMedia = xRootMedia.TrimEnd("\")
            CreateFolder(xRootMedia & "\GeoSync Go")
            CreateFolder(xRootMedia & "\GeoSync Go\GsGo")
            CreateFolder(xRootMedia & "\GeoSync Go\GsGo\" & g_Blob.GoUser.GoUID)
            CreateFolder(xRootMedia & "\GeoSync Go\GsGo\" & g_Blob.GoUser.GoUID & "\LM")
            CreateFolder(xRootMedia & "\GeoSync Go\GsGo\" & g_Blob.GoUser.GoUID & "\LM\Map")
            CreateFolder(xRootMedia & "\GeoSync Go\GsGo\" & g_Blob.GoUser.GoUID & "\LM\Report")
            CreateFolder(xRootMedia & "\GeoSync Go\GsGo\" & g_Blob.GoUser.GoUID & "\LR")
            CreateFolder(xRootMedia & "\GeoSync Go\GsGo\" & g_Blob.GoUser.GoUID & "\LRM")

            g_RootMediaMapFolder = xRootMedia & "\GeoSync Go\GsGo\" & g_Blob.GoUser.GoUID & "\LM"
            g_RootMediaRepFolder = xRootMedia & "\GeoSync Go\GsGo\" & g_Blob.GoUser.GoUID & "\LR"
            g_RootMediaRepMFolder = xRootMedia & "\GeoSync Go\GsGo\" & g_Blob.GoUser.GoUID & "\LRM"
        End If

    End Sub

    ''' <summary>
    ''' Chooses g_ServerName and the stored credentials from the user's account type. Types not
    ''' listed fall back to the local database name, which is also saved as a preference.
    ''' </summary>
    Private Sub SetServerConnection()

        ' Compared in lower case, so "MA" and "ma" take the same branch.
        Select Case g_Blob.GoUser.IxtaVikType.ToLower
            Case "ma", "ma2"

                ' Only admin users of these types see the server box and load per-user server and
                ' credential files. Non-admins are forced to the local database.
                If g_IsAdminUser = True Then
                    cboServerName.Visible = True
                    ' The server name comes from a file named after the lower-cased GoUID, with
                    ' "GeoSyncGoLocalDB" used when that file is absent.
                    If File.Exists(CheckforSlash(g_RootData) & "common\Preferences\" & g_Blob.GoUID.ToLower & "SQLServer.txt") Then
                        cboServerName.Text = File.ReadAllText(CheckforSlash(g_RootData) & "common\Preferences\" & g_Blob.GoUID.ToLower & "SQLServer.txt")
                        g_ServerName = cboServerName.Text
                    Else
                        'Set to local
                        cboServerName.Text = "GeoSyncGoLocalDB"
                        g_ServerName = cboServerName.Text
                    End If

                    'Get the stored credentials
                    Dim xFile As String = CheckforSlash(g_RootData) & "common\Preferences\" & g_Blob.GoUID.ToLower & "Info.txt"
                    Dim xUser() As String
                    ' Credentials are cleared first so a missing or unreadable file leaves none
                    ' from an earlier user.
                    g_CWPwd = ""
                    g_CWUser = ""
                    Try
                        If File.Exists(xFile) Then
                            Dim xString As String = File.ReadAllText(xFile)
                            ' The decrypted text is expected as "user;password". Without a second
                            ' part, indexing throws after the user is set, leaving the password
                            ' empty.
                            xString = Decrypt(xString, g_EncKey)
                            xUser = xString.Split(";")
                            g_CWUser = xUser(0)
                            g_CWPwd = xUser(1)
                        End If
                    Catch ex As Exception

                    End Try
                Else
                    'Set to local
                    SaveSetting("GeoSyncGo", "Preferences", "ServerName", "GeoSyncGoLocalDB")
                    g_ServerName = "GeoSyncGoLocalDB"
                End If


            Case "gsms4", "ad", "cw", "ws", "em", "cm"
                cboServerName.Visible = True
                ' With no projects yet, the busy indicator is hidden while a default project is
                ' created and the project list is reloaded. The server box then shows whatever
                ' g_ServerName already holds.
                If m_Projects.Count = 0 Then
                    ShowWorkingGo(False, "")
                    CreateDefaultProject()
                    m_Projects = g_Blob.QueryGoProjects(True)
                    cboServerName.Text = g_ServerName
                    ' The indicator is restored and DoEvents repaints it before sign-in continues.
                    ShowWorkingGo(True, "Signing in...")
                    Application.DoEvents()
                Else

                    ' Same server and credential lookup as the admin branch above, but done for
                    ' every user of these types.
                    If File.Exists(CheckforSlash(g_RootData) & "common\Preferences\" & g_Blob.GoUID.ToLower & "SQLServer.txt") Then
                        cboServerName.Text = File.ReadAllText(CheckforSlash(g_RootData) & "common\Preferences\" & g_Blob.GoUID.ToLower & "SQLServer.txt")
                        g_ServerName = cboServerName.Text
                    Else
                        'Set to local
                        cboServerName.Text = "GeoSyncGoLocalDB"
                        g_ServerName = cboServerName.Text
                    End If
                    'Get the stored credentials
                    Dim xFile As String = CheckforSlash(g_RootData) & "common\Preferences\" & g_Blob.GoUID.ToLower & "Info.txt"
                    Dim xUser() As String
                    g_CWPwd = ""
                    g_CWUser = ""
                    Try
                        If File.Exists(xFile) Then
                            Dim xString As String = File.ReadAllText(xFile)
                            xString = Decrypt(xString, g_EncKey)
                            xUser = xString.Split(";")
                            g_CWUser = xUser(0)
                            g_CWPwd = xUser(1)
                        End If
                    Catch ex As Exception

                    End Try
                End If

            ' Saved as the preference as well as set globally, so the choice persists.
            Case Else
                'Set to local
                SaveSetting("GeoSyncGo", "Preferences", "ServerName", "GeoSyncGoLocalDB")
                g_ServerName = "GeoSyncGoLocalDB"
        End Select

    End Sub


End Class
