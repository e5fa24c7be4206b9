' Opens the map project picked on the logon form. OpenProjectPC and OpenProjectManager check the
' selection, reset the tree and cursor, and then call Logon. Logon finds the project entity,
' either from the connected store or from m_SelectedProject, and raises LogonAttempt with the
' result. When it succeeds, it stores the project in g_GoProject, updates the status labels, and
' creates the project's data folders; for non-managers it also calls SetSQLServer to pick the
' server name and load saved credentials. For "ma2" and "ma" projects it then copies preference,
' layer and dashboard templates from the startup folder and, if the project has no project forms
' yet, registers the template forms in the store. The PC path first calls SyncProjectPC when the
' project's local folder is missing, so Logon runs against synced data.
Imports System.Xml
Imports System.IO
Imports System.Threading
Imports PrivoVia.GeoSyncGo

Partial Public Class frmLogon
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared WithEvents so that Handles clauses on this form can bind to the worker's and
    ''' timer's events.
    ''' </summary>
    Private WithEvents m_WorkerPCProjects As System.ComponentModel.BackgroundWorker
    Private WithEvents m_PCTimer As System.Windows.Forms.Timer


    ''' <summary>
    ''' Sets g_ServerName from the project's IxtaVikType and saves it with SaveSetting, so
    ''' GetSetting can read it back later. It starts by hiding the server controls and storing a
    ''' default name; only the types listed in the second Case show the controls and replace that
    ''' default.
    ''' </summary>
    Private Sub SetSQLServer()
        Try
            cboServerName.Visible = False
            Label5.Visible = False
            LLUserInfo.Visible = False


            SaveSetting("GeoSyncGo", "Preferences", "ServerName", "GeoSyncGoCloud")
            g_ServerName = "GeoSyncGoCloud"
            ' ToLower makes the type match case-insensitive. "ma" and "ma2" keep the default
            ' written above, the listed types get a per-project server, and any other type falls
            ' through to the local default name.
            Select Case g_GoProject.IxtaVikType.ToLower
                Case "ma", "ma2"
                Case "gsms4", "ad", "cw", "ws", "em", "cm"
                    cboServerName.Visible = True
                    Label5.Visible = True
                    LLUserInfo.Visible = True

                    ' A per-project file, named from the lowercased GoUID followed by
                    ' "SQLServer.txt", takes priority over the saved preference. Its whole text
                    ' becomes the server name and is saved again as the preference.
                    If File.Exists(CheckforSlash(g_RootData) & "common\Preferences\" & g_GoProject.GoUID.ToLower & "SQLServer.txt") Then
                        cboServerName.Text = File.ReadAllText(CheckforSlash(g_RootData) & "common\Preferences\" & g_GoProject.GoUID.ToLower & "SQLServer.txt")
                        SaveSetting("GeoSyncGo", "Preferences", "ServerName", cboServerName.Text)
                        g_ServerName = cboServerName.Text

                    Else
                        ' Reads the ServerName setting, which this method already wrote at its
                        ' start; the local name passed here is used only when no value is stored.
                        cboServerName.Text = GetSetting("GeoSyncGo", "Preferences", "ServerName", "GeoSyncGoLocalDB")
                        g_ServerName = cboServerName.Text

                    End If
                    Dim argfile As String
                    argfile = CheckforSlash(g_RootData) & "common\Preferences\" & g_GoProject.GoUID.ToLower & "Info.txt"
                    ' The credentials are cleared before reading, so a missing info file leaves
                    ' them empty instead of keeping the previous project's values.
                    g_CWPwd = ""
                    g_CWUser = ""
                    Try
                        'Set Password
                        If File.Exists(argfile) Then
                            Dim tString As String
                            tString = File.ReadAllText(argfile)
                            ' The decrypted text is split on ";" into user and password. For
                            ' example, "u1;p1" gives user "u1" and password "p1", and anything
                            ' after a second ";" is ignored. With no ";", reading index 1 throws
                            ' into the inner Catch, which leaves the user set and the password
                            ' empty.
                            tString = Decrypt(tString, g_EncKey)
                            Dim tStringArr As String()
                            tStringArr = tString.Split(";")
                            g_CWUser = tStringArr(0)
                            g_CWPwd = tStringArr(1)
                        End If
                    Catch ex As Exception

                    End Try
                Case Else
                    SaveSetting("GeoSyncGo", "Preferences", "ServerName", "GeoSyncGoLocalDB")
                    g_ServerName = "GeoSyncGoLocalDB"
            End Select


        Catch ex As Exception

        End Try


    End Sub
    ''' <summary>
    ''' argProject is display text whose project ID comes before the first "&gt;". For "proj1-&gt;
    ''' Desc", splitting gives "proj1-", Trim leaves it unchanged, and TrimEnd("-") gives "proj1",
    ''' which is lowercased for the store lookup.
    ''' </summary>
    Private Sub Logon(ByVal argGoUID As String, ByVal argProject As String)
        Dim tProject() As String = argProject.Split(">")
        tProject(0) = tProject(0).Trim
        tProject(0) = tProject(0).TrimEnd("-")
        g_Form.StatusLabelWebID.Text = "Project: "
        Dim tGoProject As GoProjectEntity
        ' When connected, the project is looked up by parsed ID and GoUID. When offline, the
        ' parsed name is not used and m_SelectedProject is taken as the project.
        If g_Blob.IsConnected Then

            tGoProject = g_Blob.QueryGoProject(tProject(0).ToLower, argGoUID)
        Else
            tGoProject = m_SelectedProject
        End If

        If Not (tGoProject Is Nothing) Then

            g_GoProject = tGoProject
            Button1.Enabled = True

            ' Raised after g_GoProject is set, with the full argProject text. The failure branch
            ' raises it with ComboBox1.Text instead.
            RaiseEvent LogonAttempt(argProject, True)

            g_Form.StatusLabelWebID.Text = "Project: " + g_GoProject.GoProjectID
            g_Form.StatusLabelRootPath.Text = g_GoProject.GoProjectID + "->" + g_GoProject.Description
            ' Only managers get the map settings check; only non-managers reach SetSQLServer
            ' below.
            If g_IsManager Then
                CheckforMapSettings(g_GoProject.GoProjectID)
            End If


            ' If the folders cannot be created, a message is shown and all type-specific setup is
            ' skipped, although LogonAttempt has already reported success.
            If Not CreateWebIDFolders(g_GoProject.GoProjectID) Then
                MsgBox("Problem creating data folders.")
            Else
                If g_IsManager = True Then
                Else
                    SetSQLServer()
                End If

                ' The ma2 branch copies with overwrite set to True on every logon, so these
                ' preference, layer and dashboard files are replaced from the templates each time.
                ' The ma branch below only fills in missing files.
                If g_GoProject.IxtaVikType.ToLower = "ma2" Then
                    Try
                        Dim tMAPath As String
                        tMAPath = Application.StartupPath & "\Templates\ma2\"
                        Dim tMonTemplate, tPubTemplate As String
                        tMonTemplate = tMAPath & "[ma2]_Monitoring.txt"
                        tPubTemplate = tMAPath & "[ma2]_Publishing.txt"
                        ' This inner Try keeps a failure in the preference templates from stopping
                        ' the layer and dashboard copies that follow.
                        Try
                            File.Copy(tMonTemplate, CheckforSlash(g_RootData) & "common\Preferences\" & g_GoProject.GoUID & "_Monitoring.txt", True)
                            File.Copy(tPubTemplate, CheckforSlash(g_RootData) & "common\Preferences\" & g_GoProject.GoUID & "_Publishing.txt", True)

                            Dim tSTring As String
                            tSTring = File.ReadAllText(CheckforSlash(g_RootData) & "common\Preferences\" & g_GoProject.GoUID & "_Monitoring.txt")
                            ' The "[ma2]" placeholder becomes the project ID. In the publishing
                            ' file, "<gopath>" also becomes the GeoSearchLayers folder under
                            ' g_RootWebIDPath.
                            tSTring = tSTring.Replace("[ma2]", g_GoProject.GoProjectID)
                            File.WriteAllText(CheckforSlash(g_RootData) & "common\Preferences\" & g_GoProject.GoUID & "_Monitoring.txt", tSTring)
                            tSTring = File.ReadAllText(CheckforSlash(g_RootData) & "common\Preferences\" & g_GoProject.GoUID & "_Publishing.txt")
                            tSTring = tSTring.Replace("[ma2]", g_GoProject.GoProjectID)
                            tSTring = tSTring.Replace("<gopath>", CheckforSlash(g_RootWebIDPath) & "GeoSearchLayers")
                            File.WriteAllText(CheckforSlash(g_RootData) & "common\Preferences\" & g_GoProject.GoUID & "_Publishing.txt", tSTring)

                        Catch ex As Exception

                        End Try
                        Dim tFolderPath As String
                        tFolderPath = CheckforSlash(g_RootData) & "common\Renderer"
                        ' Only the Renderer folder is created here. A copy below into a missing
                        ' folder throws to the outer Catch, which also skips the field-option and
                        ' form seeding.
                        CreateFolder(tFolderPath)
                        File.Copy(tMAPath & "AllDA.gse.xml.ini", CheckforSlash(g_RootData) & "common\Renderer\AllDA.gse.xml.ini", True)
                        File.Copy(tMAPath & "AllDA.gse.xml", CheckforSlash(g_RootWebIDPath) & "GeoSearchLayers\AllDA.gse.xml", True)
                        File.Copy(tMAPath & "DA_Individual.gse.xml", CheckforSlash(g_RootWebIDPath) & "GeoSearchLayers\DA_Individual.gse.xml", True)
                        File.Copy(tMAPath & "DA_Casualty.gse.xml", CheckforSlash(g_RootWebIDPath) & "GeoSearchLayers\DA_Casualty.gse.xml", True)
                        File.Copy(tMAPath & "DA_Public.gse.xml", CheckforSlash(g_RootWebIDPath) & "GeoSearchLayers\DA_Public.gse.xml", True)
                        File.Copy(tMAPath & "DA_Business.gse.xml", CheckforSlash(g_RootWebIDPath) & "GeoSearchLayers\DA_Business.gse.xml", True)

                        File.Copy(tMAPath & "DashboardActivity.go.txt", CheckforSlash(g_RootData) & "GsGo\" & g_GoProject.GoUID & "\DashboardActivity.go.txt", True)
                        File.Copy(tMAPath & "DashboardReportList.go.txt", CheckforSlash(g_RootData) & "GsGo\" & g_GoProject.GoUID & "\DashboardReportList.go.txt", True)
                        'Sync user fieldOptions for from template so they can modify it.
                        Try
                            Dim tDataSet As DataSet
                            ' Looks up field options for the current user's web ID, with single
                            ' quotes doubled for the SQL literal. Template rows are copied only
                            ' when the user has no rows, so a user's own edits survive later
                            ' logons.
                            tDataSet = modGetOdbcDataSet("dsn=gsgocmcloud", "select * from gsgofieldoptions where webid = '" & g_Blob.GoUser.WebID.Replace("'", "''") & "'", "gsgo", "")
                            If tDataSet Is Nothing = False Then
                                If tDataSet.Tables(0).Rows.Count = 0 Then
                                    tDataSet = modGetOdbcDataSet("dsn=gsgocmcloud", "select * from gsgofieldoptions where webid = 'template'", "gsgo", "")
                                    If tDataSet Is Nothing = False Then
                                        ' Each template row is passed to UpdateODBCFieldOption2,
                                        ' with null name, option or alias columns turned into
                                        ' empty strings.
                                        For Each dr As DataRow In tDataSet.Tables(0).Rows
                                            Dim tFieldName As String = ""
                                            Dim tFieldOption As String = ""
                                            Dim tFieldAlias As String = ""
                                            If Not IsDBNull(dr("gsfieldname")) Then
                                                tFieldName = dr("gsfieldname")
                                            End If
                                            If Not IsDBNull(dr("gsfieldoption")) Then
                                                tFieldOption = dr("gsfieldoption")
                                            End If
                                            If Not IsDBNull(dr("gsfieldalias")) Then
                                                tFieldAlias = dr("gsfieldalias")
                                            End If
                                            UpdateODBCFieldOption2("dsn=gsgocmcloud", tFieldName, tFieldOption, tFieldAlias)

                                        Next
                                    End If
                                End If
                            End If
                        Catch ex As Exception

                        End Try

                        ' Template forms are registered only while the project has no project
                        ' forms, so this runs at most until the first seeding succeeds.
                        ' GetListofForms reads the template folder without its trailing backslash.
                        Dim pList As List(Of GoPFormEntity) = g_Blob.QueryGoPForms(g_GoProject.GoProjectID)
                        If pList.Count = 0 Then
                            Dim tFormHandler As New GoXMLHandler
                            Dim tList As List(Of GoXMLHandler.objForm)
                            tList = tFormHandler.GetListofForms(tMAPath.TrimEnd("\"))

                            For Each tItem As GoXMLHandler.objForm In tList
                                'add to goforms

                                If g_Blob.AddGoForm(g_Blob.GoUser.WebID, tItem.ID) Then
                                    ' The user form is queried and filled only if AddGoForm
                                    ' returned True. The project form is created only if
                                    ' UpdateGoForm then returned True, so a failure at either step
                                    ' skips that form entirely.
                                    Dim tDefinition As GoFormEntity = g_Blob.QueryGoForm(g_Blob.GoUser.WebID, tItem.ID)
                                    If Not tDefinition Is Nothing Then
                                        tDefinition.FormName = tItem.Name
                                        tDefinition.FormDescription = tItem.GoForm.FormDescription
                                        tDefinition.FormDefinition = tItem.GoForm.FormDefinition
                                        tDefinition.InUse = GeoSyncGo.InUseTypes.NotInUse
                                        If g_Blob.UpdateGoForm(tDefinition) Then
                                            Dim tpDefinition As New GoPFormEntity(g_GoProject.GoProjectID, tItem.ID)
                                            With tpDefinition
                                                .FormDefinition = tItem.GoForm.FormDefinition
                                                .FormDescription = tItem.GoForm.FormDescription
                                                ' The project form takes its name from
                                                ' tItem.GoForm.FormName, while the user form above
                                                ' uses tItem.Name.
                                                .FormName = tItem.GoForm.FormName
                                            End With
                                            g_Blob.AddGoPForm(g_GoProject.GoProjectID, tItem.ID)
                                            g_Blob.UpdateGoPForm(tpDefinition)
                                        End If
                                    End If
                                End If
                            Next
                            ' The monitor table is reloaded only after forms were seeded.
                            g_FMonitor.LoadTable()

                        End If
                    Catch ex As Exception

                    End Try
                End If
                ' The ma branch copies only files that are absent, so local edits survive later
                ' logons. The existence of the monitoring file decides whether both preference
                ' files are copied. If only the publishing file already exists, the copy without
                ' overwrite throws to the outer Catch and skips the rest.
                If g_GoProject.IxtaVikType.ToLower = "ma" Then
                    Try
                        Dim tMAPath As String
                        tMAPath = Application.StartupPath & "\Templates\ma\"
                        Dim tMonTemplate, tPubTemplate As String
                        tMonTemplate = tMAPath & "[ma]_Monitoring.txt"
                        tPubTemplate = tMAPath & "[ma]_Publishing.txt"

                        If Not File.Exists(CheckforSlash(g_RootData) & "common\Preferences\" & g_GoProject.GoUID & "_Monitoring.txt") Then
                            File.Copy(tMonTemplate, CheckforSlash(g_RootData) & "common\Preferences\" & g_GoProject.GoUID & "_Monitoring.txt")
                            File.Copy(tPubTemplate, CheckforSlash(g_RootData) & "common\Preferences\" & g_GoProject.GoUID & "_Publishing.txt")

                            Dim tSTring As String
                            tSTring = File.ReadAllText(CheckforSlash(g_RootData) & "common\Preferences\" & g_GoProject.GoUID & "_Monitoring.txt")
                            tSTring = tSTring.Replace("[ma]", g_GoProject.GoProjectID)
                            File.WriteAllText(CheckforSlash(g_RootData) & "common\Preferences\" & g_GoProject.GoUID & "_Monitoring.txt", tSTring)
                            tSTring = File.ReadAllText(CheckforSlash(g_RootData) & "common\Preferences\" & g_GoProject.GoUID & "_Publishing.txt")
                            tSTring = tSTring.Replace("[ma]", g_GoProject.GoProjectID)
                            tSTring = tSTring.Replace("<gopath>", CheckforSlash(g_RootWebIDPath) & "GeoSearchLayers")
                            File.WriteAllText(CheckforSlash(g_RootData) & "common\Preferences\" & g_GoProject.GoUID & "_Publishing.txt", tSTring)
                        End If
                        ' The GoFeature and GoPlace layers are checked and copied separately, each
                        ' only when missing.
                        If Not File.Exists(CheckforSlash(g_RootWebIDPath) & "GeoSearchLayers\GoFeature.gse.xml") Then
                            File.Copy(tMAPath & "GoFeature.gse.xml", CheckforSlash(g_RootWebIDPath) & "GeoSearchLayers\GoFeature.gse.xml", True)
                        End If
                        If Not File.Exists(CheckforSlash(g_RootWebIDPath) & "GeoSearchLayers\GoPlace.gse.xml") Then
                            File.Copy(tMAPath & "GoPlace.gse.xml", CheckforSlash(g_RootWebIDPath) & "GeoSearchLayers\GoPlace.gse.xml", True)
                        End If
                        If Not File.Exists(CheckforSlash(g_RootData) & "GsGo\" & g_GoProject.GoUID & "\DashboardActivity.go.txt") Then
                            File.Copy(tMAPath & "DashboardActivity.go.txt", CheckforSlash(g_RootData) & "GsGo\" & g_GoProject.GoUID & "\DashboardActivity.go.txt")
                        End If
                        If Not File.Exists(CheckforSlash(g_RootData) & "GsGo\" & g_GoProject.GoUID & "\DashboardReportList.go.txt") Then
                            File.Copy(tMAPath & "DashboardReportList.go.txt", CheckforSlash(g_RootData) & "GsGo\" & g_GoProject.GoUID & "\DashboardReportList.go.txt")
                        End If

                        ' Same one-time form seeding as the ma2 branch, but read from the ma
                        ' template folder.
                        Dim pList As List(Of GoPFormEntity) = g_Blob.QueryGoPForms(g_GoProject.GoProjectID)
                        If pList.Count = 0 Then
                            Dim tFormHandler As New GoXMLHandler
                            Dim tList As List(Of GoXMLHandler.objForm)
                            tList = tFormHandler.GetListofForms(tMAPath.TrimEnd("\"))

                            For Each tItem As GoXMLHandler.objForm In tList
                                'add to goforms

                                If g_Blob.AddGoForm(g_Blob.GoUser.WebID, tItem.ID) Then
                                    Dim tDefinition As GoFormEntity = g_Blob.QueryGoForm(g_Blob.GoUser.WebID, tItem.ID)
                                    If Not tDefinition Is Nothing Then
                                        tDefinition.FormName = tItem.Name
                                        tDefinition.FormDescription = tItem.GoForm.FormDescription
                                        tDefinition.FormDefinition = tItem.GoForm.FormDefinition
                                        tDefinition.InUse = GeoSyncGo.InUseTypes.NotInUse
                                        If g_Blob.UpdateGoForm(tDefinition) Then
                                            Dim tpDefinition As New GoPFormEntity(g_GoProject.GoProjectID, tItem.ID)
                                            With tpDefinition
                                                .FormDefinition = tItem.GoForm.FormDefinition
                                                .FormDescription = tItem.GoForm.FormDescription
                                                .FormName = tItem.GoForm.FormName
                                            End With
                                            g_Blob.AddGoPForm(g_GoProject.GoProjectID, tItem.ID)
                                            g_Blob.UpdateGoPForm(tpDefinition)
                                        End If
                                    End If
                                End If
                            Next
                            g_FMonitor.LoadTable()

                        End If
                    Catch ex As Exception

                    End Try
                End If
            End If

        Else
            ' On failure, the combo text is reported and Button1 is enabled again, just as on
            ' success.
            RaiseEvent LogonAttempt(ComboBox1.Text, False)
            Button1.Enabled = True
        End If

        ' TextBox2 is cleared after every attempt, whether it succeeded or failed.
        TextBox2.Text = ""
    End Sub
    ''' <summary>
    ''' Has an empty body, so calling it does nothing.
    ''' </summary>
    Private Sub LogonOld()


    End Sub
    ''' <summary>
    ''' Takes the project before the GoUID, which is the reverse of Logon's parameter order. An
    ''' empty selection shows a message and returns, whichever button is pressed.
    ''' </summary>
    Private Sub OpenProjectPC(ByVal argProject As String, ByVal argGoUID As String)
        Try


            If argProject = "" Then
                MsgBox("You must select a map project to open", vbOKCancel, "GeoSync GO Manager")

                Return
            End If

            ' Stops any media download and sets the sync indicator before opening, so the new
            ' project starts with downloading stopped and the start link available.
            g_Form.StopMediaDownload()
            LLStartMediaDownload.Enabled = True
            g_Form.LabelSyncMedia.BackColor = Color.Green

            Dim sRoot As String
            ' The project's local folder is built from g_RootData, "GsGo", the GoUID and the
            ' project text.
            sRoot = CheckforSlash(g_RootData) + "GsGo\" + argGoUID + "\" + argProject


            ' LogonAttempt is raised with False before Logon, which raises it again with the real
            ' result. DoEvents lets the cleared tree and wait cursor show before the blocking
            ' Logon call.
            If Directory.Exists(sRoot) Then

                RaiseEvent LogonAttempt(argProject, False)
                ClearTree()
                ' Button1 is disabled only in this branch; Logon enables it again on both
                ' outcomes.
                Button1.Enabled = False
                ShowWaitCursor(True)
                Application.DoEvents()
                Logon(argGoUID, argProject)
                ' Sync is available only while the store is connected.
                butSync.Enabled = g_Blob.IsConnected
                ShowWaitCursor(False)

            Else
                RaiseEvent LogonAttempt(argProject, False)
                ClearTree()
                ' When the local folder does not exist, the project is synced first and then
                ' opened.
                SyncProjectPC(argProject, argGoUID)
                ShowWaitCursor(True)
                Application.DoEvents()
                Logon(argGoUID, argProject)
                butSync.Enabled = g_Blob.IsConnected
                ShowWaitCursor(False)

            End If

        Catch ex As Exception
            ' Any exception from sync or Logon ends up here; the wait cursor is restored so it is
            ' not left showing.
            MsgBox("Error: " & ex.Message)
            ShowWaitCursor(False)

        End Try
    End Sub
    ''' <summary>
    ''' Follows the same sequence as the PC path's existing-folder branch, but without stopping
    ''' media, checking the folder, syncing, or updating butSync.
    ''' </summary>
    Private Sub OpenProjectManager(ByVal argProject As String, ByVal argGoUID As String)
        Try

            If argProject = "" Then
                MsgBox("You must select a map project to open", vbOKCancel, "GeoSync GO Manager")

                Return
            End If
            RaiseEvent LogonAttempt(argProject, False)
            ClearTree()
            Button1.Enabled = False
            ShowWaitCursor(True)
            Application.DoEvents()
            Logon(argGoUID, argProject)
            ShowWaitCursor(False)
        Catch ex As Exception
            MsgBox("Error: " & ex.Message)
            ShowWaitCursor(False)
        End Try

    End Sub


End Class
