' Logs the desktop form on to a project, prepares its folders, templates and forms, and handles
' the menu and label clicks that open the project's tool dialogs. Logon resolves a project entity,
' from the connected store in g_Blob or from the cached g_GoProject, and makes it the current
' project. It then seeds preference files, search-layer files, dashboard files, field options and
' data-collector forms, with the steps chosen by the project's IxtaVikType. The click handlers
' open modal dialogs and afterwards refresh shared state such as g_CWUser, g_CWPwd, g_ServerName,
' the device count and the project list. The fMonitor event handlers keep the processing and
' publishing status lights in step with the running jobs.
#Region "Imports"

Imports PrivoVia.GeoSyncGo
Imports System.Xml
Imports PrivoVia.modGeoSyncGo

#End Region

Imports System.IO
Imports System.Security.Cryptography.X509Certificates
Imports SimpleCrypto
Imports System.ComponentModel
Imports GoXMLHandler
Imports GeoSync.Utility

Imports Microsoft.SqlServer
Imports Microsoft.SqlServer.Management
Imports Microsoft.SqlServer.Management.Smo
Imports Microsoft.SqlServer.Management.Common

Imports System.Transactions

Imports System.Runtime.InteropServices

Partial Public Class frmDesktop
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' argProject is the display text of a project entry, and only the part before the first "&gt;"
  ''' is used as the project name.
  ''' </summary>
  Private Sub Logon(argGoUID As String, argProject As String)
    Try
      ' The grid is emptied before the switch so the previous project's rows are not left on
      ' screen; a failure here does not stop the logon.
      FillDisplayGrid(Nothing, "", "")
    Catch ex As Exception

    End Try
    Dim project As String = argProject

    ' With no ">" in the text, the array has one element holding the whole text. For example,
    ' "Parks-> Owner" gives "Parks-", which the next two lines reduce to "Parks".
    Dim prjList As String() = project.Split(">")
    prjList(0) = prjList(0).Trim
    prjList(0) = prjList(0).TrimEnd("-")

    Dim gopentity As GoProjectEntity

    ' When connected, the project is looked up by its lowercased name and the user ID. When not
    ' connected, the cached g_GoProject is reused, so offline logon only works for a project that
    ' was loaded earlier.
    If g_Blob.IsConnected = True Then
      gopentity = g_Blob.QueryGoProject(prjList(0).ToLower, argGoUID)
    Else
      gopentity = g_GoProject
    End If
    ' If no project is found, nothing more happens and g_GoProject keeps its old value.
    If gopentity IsNot Nothing Then
      g_GoProject = gopentity
      ' Manager-only setup. CreateMediaFolders and SetServerConnection share one Try, so an
      ' exception in the first also skips the second.
      If g_IsManager = True Then
        CheckforMapSettings(g_GoProject.GoProjectID)
        Try
          CreateMediaFolders()
          SetServerConnection()
        Catch ex As Exception

        End Try

      End If


      ' If the per-web-ID folders cannot be created, all of the template seeding below is skipped.
      If CreateWebIDFolders(g_GoProject.GoProjectID) = False Then
        MsgBox("Problem creating data folders.")
      Else
        Try
          ' Written as "user description|project description(project ID)".
          Dim clientinfo As String = g_Blob.GoUser.Description & "|" & g_GoProject.Description & "(" & g_GoProject.GoProjectID & ")"
          File.WriteAllText(g_RootWebIDPath & "\GsGo.Info.txt", clientinfo)
        Catch ex As Exception

        End Try

        ' In this branch the templates are copied with overwrite on every logon, so any local
        ' edits to these files are replaced each time.
        If g_GoProject.IxtaVikType.ToLower = "ma2" Then
          Try
            Dim initPrefsPath As String = Application.StartupPath & "\Templates\ma2\"
            Dim initMonitorPath As String = initPrefsPath & "[ma2]_Monitoring.txt"
            Dim initPublishPath As String = initPrefsPath & "[ma2]_Publishing.txt"

            Try
              ' Each template is first copied under the project's GoUID and then rewritten in
              ' place with its placeholders filled in.
              File.Copy(initMonitorPath, CheckforSlash(g_RootData) & "common\Preferences\" & g_GoProject.GoUID & "_Monitoring.txt", True)
              File.Copy(initPublishPath, CheckforSlash(g_RootData) & "common\Preferences\" & g_GoProject.GoUID & "_Publishing.txt", True)

              Dim xmlfile As String
              xmlfile = File.ReadAllText(CheckforSlash(g_RootData) & "common\Preferences\" & g_GoProject.GoUID & "_Monitoring.txt")
              ' Each occurrence of the "[ma2]" token is replaced with the project ID.
              xmlfile = xmlfile.Replace("[ma2]", g_GoProject.GoProjectID)
              File.WriteAllText(CheckforSlash(g_RootData) & "common\Preferences\" & g_GoProject.GoUID & "_Monitoring.txt", xmlfile)

              xmlfile = File.ReadAllText(CheckforSlash(g_RootData) & "common\Preferences\" & g_GoProject.GoUID & "_Publishing.txt")
              xmlfile = xmlfile.Replace("[ma2]", g_GoProject.GoProjectID)
              ' The "<gopath>" token becomes the GeoSearchLayers folder under the web-ID root.
              xmlfile = xmlfile.Replace("<gopath>", CheckforSlash(g_RootWebIDPath) & "GeoSearchLayers")
              File.WriteAllText(CheckforSlash(g_RootData) & "common\Preferences\" & g_GoProject.GoUID & "_Publishing.txt", xmlfile)

            Catch ex As Exception

            End Try
            ' These copies sit outside the inner Try. An exception here goes to the outer Catch
            ' and skips the field-option and form seeding that follows.
            CreateFolder(CheckforSlash(g_RootData) & "common\Renderer")
            File.Copy(initPrefsPath & "AllDA.gse.xml.ini", CheckforSlash(g_RootData) & "common\Renderer\AllDA.gse.xml.ini", True)
            File.Copy(initPrefsPath & "AllDA.gse.xml", CheckforSlash(g_RootWebIDPath) & "GeoSearchLayers\AllDA.gse.xml", True)
            File.Copy(initPrefsPath & "DA_Individual.gse.xml", CheckforSlash(g_RootWebIDPath) & "GeoSearchLayers\DA_Individual.gse.xml", True)
            File.Copy(initPrefsPath & "DA_Casualty.gse.xml", CheckforSlash(g_RootWebIDPath) & "GeoSearchLayers\DA_Casualty.gse.xml", True)
            File.Copy(initPrefsPath & "DA_Public.gse.xml", CheckforSlash(g_RootWebIDPath) & "GeoSearchLayers\DA_Public.gse.xml", True)
            File.Copy(initPrefsPath & "DA_Business.gse.xml", CheckforSlash(g_RootWebIDPath) & "GeoSearchLayers\DA_Business.gse.xml", True)
            File.Copy(initPrefsPath & "DashboardActivity.go.txt", CheckforSlash(g_RootData) & "GsGo\" & g_GoProject.GoUID & "\DashboardActivity.go.txt", True)
            File.Copy(initPrefsPath & "DashboardReportList.go.txt", CheckforSlash(g_RootData) & "GsGo\" & g_GoProject.GoUID & "\DashboardReportList.go.txt", True)


            'Now update the GsGoFieldOptions table
            Try
              ' Single quotes in the WebID are doubled so the value stays a single SQL string
              ' literal.
              Dim gsgoDS As DataSet = modGeoSyncGo.modGetOdbcDataSet("dsn=gsgocmcloud", "select * from gsgofieldoptions where webid = '" & Replace(g_Blob.GoUser.WebID, "'", "''") & "'", "gsgo", "")
              If gsgoDS Is Nothing = False Then
                ' Field options are copied from the rows whose webid is 'template', and only when
                ' this user has no rows yet, so later logons leave existing options alone.
                If gsgoDS.Tables(0).Rows.Count = 0 Then
                  'go to gsgofieldoptions table and get all of the record and insert it.
                  gsgoDS = modGeoSyncGo.modGetOdbcDataSet("dsn=gsgocmcloud", "select * from gsgofieldoptions where webid = 'template'", "gsgo", "")
                  If gsgoDS Is Nothing = False Then
                    For Each row As DataRow In gsgoDS.Tables(0).Rows
                      Dim fieldname As String = ""
                      Dim fieldoption As String = ""
                      Dim alias1 As String = ""
                      ' A DBNull column is passed on as an empty string.
                      If IsDBNull(row("gsfieldname")) = False Then fieldname = row("gsfieldname")
                      If IsDBNull(row("gsfieldoption")) = False Then fieldoption = row("gsfieldoption")
                      If IsDBNull(row("gsfieldalias")) = False Then alias1 = row("gsfieldalias")
                      modGeoSyncGo.UpdateODBCFieldOption2("dsn=gsgocmcloud", fieldname, fieldoption, alias1)
                    Next

                  End If

                End If

              End If
            Catch ex As Exception

            End Try

            'Load all of the xml forms
            Dim listforms As List(Of GeoSyncGo.GoPFormEntity) = modGeoSyncGo.g_Blob.QueryGoPForms(modGeoSyncGo.g_GoProject.GoProjectID)
            ' Forms are seeded only while the project has no forms, so this runs once per project.
            If listforms.Count = 0 Then
              'insert the datacollector forms for this project only.
              Dim goxml As New GoXMLHandler
              ' The template folder is passed without its trailing backslash.
              Dim listofforms As List(Of GoXMLHandler.objForm) = goxml.GetListofForms(initPrefsPath.TrimEnd("\"))
              For Each objform As GoXMLHandler.objForm In listofforms
                'add to GoPForms
                If modGeoSyncGo.g_Blob.AddGoForm(g_Blob.GoUser.WebID, objform.ID) Then
                  'update the xml
                  Dim goform As GeoSyncGo.GoFormEntity = modGeoSyncGo.g_Blob.QueryGoForm(g_Blob.GoUser.WebID, objform.ID)
                  If (goform IsNot Nothing) Then
                    goform.FormName = objform.Name
                    goform.FormDescription = objform.GoForm.FormDescription
                    goform.FormDefinition = objform.GoForm.FormDefinition
                    ' A newly seeded form starts as NotInUse.
                    goform.InUse = GeoSyncGo.InUseTypes.NotInUse
                    If modGeoSyncGo.g_Blob.UpdateGoForm(goform) Then
                      ' The project-form link is built from the template's definition, description
                      ' and name.
                      Dim gopform As New GoPFormEntity(modGeoSyncGo.g_GoProject.GoProjectID, objform.ID)
                      With gopform
                        .FormDefinition = objform.GoForm.FormDefinition
                        .FormDescription = objform.GoForm.FormDescription
                        .FormName = objform.GoForm.FormName
                      End With
                      ' The link is added first and then updated with the values set above.
                      modGeoSyncGo.g_Blob.AddGoPForm(g_GoProject.GoProjectID, objform.ID)
                      modGeoSyncGo.g_Blob.UpdateGoPForm(gopform)
                    End If
                  End If
                End If


              Next
              ' The monitor table is reloaded so the newly added forms show up in it.
              modGeoSyncGo.g_FMonitor.LoadTable()
            End If
          Catch ex As Exception

          End Try
        End If

        ' This is a separate check rather than ElseIf. Since IxtaVikType holds one value, at most
        ' one branch runs.
        If g_GoProject.IxtaVikType.ToLower = "ma" Then
          Try
            Dim initPrefsPath As String = Application.StartupPath & "\Templates\ma\"
            Dim initMonitorPath As String = initPrefsPath & "[ma]_Monitoring.txt"
            Dim initPublishPath As String = initPrefsPath & "[ma]_Publishing.txt"
            ' The monitoring file alone decides whether both preference files are created. If the
            ' publishing file already exists while the monitoring file does not, the
            ' non-overwriting Copy throws and the rest of this branch is skipped.
            If File.Exists(CheckforSlash(g_RootData) & "common\Preferences\" & g_GoProject.GoUID & "_Monitoring.txt") = False Then

              File.Copy(initMonitorPath, CheckforSlash(g_RootData) & "common\Preferences\" & g_GoProject.GoUID & "_Monitoring.txt")
              File.Copy(initPublishPath, CheckforSlash(g_RootData) & "common\Preferences\" & g_GoProject.GoUID & "_Publishing.txt")

              Dim xmlfile As String
              xmlfile = File.ReadAllText(CheckforSlash(g_RootData) & "common\Preferences\" & g_GoProject.GoUID & "_Monitoring.txt")
              xmlfile = xmlfile.Replace("[ma]", g_GoProject.GoProjectID)
              File.WriteAllText(CheckforSlash(g_RootData) & "common\Preferences\" & g_GoProject.GoUID & "_Monitoring.txt", xmlfile)

              xmlfile = File.ReadAllText(CheckforSlash(g_RootData) & "common\Preferences\" & g_GoProject.GoUID & "_Publishing.txt")
              xmlfile = xmlfile.Replace("[ma]", g_GoProject.GoProjectID)
              xmlfile = xmlfile.Replace("<gopath>", CheckforSlash(g_RootWebIDPath) & "GeoSearchLayers")
              File.WriteAllText(CheckforSlash(g_RootData) & "common\Preferences\" & g_GoProject.GoUID & "_Publishing.txt", xmlfile)

            End If

            ' Unlike the ma2 branch, each layer and dashboard file here is copied only when it is
            ' missing, so existing files are kept.
            If File.Exists(CheckforSlash(g_RootWebIDPath) & "GeoSearchLayers\GoFeature.gse.xml") = False Then

              File.Copy(initPrefsPath & "GoFeature.gse.xml", CheckforSlash(g_RootWebIDPath) & "GeoSearchLayers\GoFeature.gse.xml", True)
            End If
            If File.Exists(CheckforSlash(g_RootWebIDPath) & "GeoSearchLayers\GoPlace.gse.xml") = False Then
              File.Copy(initPrefsPath & "GoPlace.gse.xml", CheckforSlash(g_RootWebIDPath) & "GeoSearchLayers\GoPlace.gse.xml", True)
            End If
            If File.Exists(CheckforSlash(g_RootData) & "GsGo\" & g_GoProject.GoUID & "\DashboardActivity.go.txt") = False Then
              File.Copy(initPrefsPath & "DashboardActivity.go.txt", CheckforSlash(g_RootData) & "GsGo\" & g_GoProject.GoUID & "\DashboardActivity.go.txt")
            End If
            If File.Exists(CheckforSlash(g_RootData) & "GsGo\" & g_GoProject.GoUID & "\DashboardReportList.go.txt") = False Then
              File.Copy(initPrefsPath & "DashboardReportList.go.txt", CheckforSlash(g_RootData) & "GsGo\" & g_GoProject.GoUID & "\DashboardReportList.go.txt")
            End If

            'Load all of the xml forms
            Dim listforms As List(Of GeoSyncGo.GoPFormEntity) = modGeoSyncGo.g_Blob.QueryGoPForms(modGeoSyncGo.g_GoProject.GoProjectID)
            ' Same one-time form seeding as the ma2 branch, using this branch's template folder.
            If listforms.Count = 0 Then
              'insert the datacollector forms for this project only.
              Dim goxml As New GoXMLHandler
              Dim listofforms As List(Of GoXMLHandler.objForm) = goxml.GetListofForms(initPrefsPath.TrimEnd("\"))
              For Each objform As GoXMLHandler.objForm In listofforms
                'add to GoPForms
                If modGeoSyncGo.g_Blob.AddGoForm(g_Blob.GoUser.WebID, objform.ID) Then
                  'update the xml
                  Dim goform As GeoSyncGo.GoFormEntity = modGeoSyncGo.g_Blob.QueryGoForm(g_Blob.GoUser.WebID, objform.ID)
                  If (goform IsNot Nothing) Then
                    goform.FormName = objform.Name
                    goform.FormDescription = objform.GoForm.FormDescription
                    goform.FormDefinition = objform.GoForm.FormDefinition
                    goform.InUse = GeoSyncGo.InUseTypes.NotInUse
                    If modGeoSyncGo.g_Blob.UpdateGoForm(goform) Then
                      Dim gopform As New GoPFormEntity(modGeoSyncGo.g_GoProject.GoProjectID, objform.ID)
                      With gopform
                        .FormDefinition = objform.GoForm.FormDefinition
                        .FormDescription = objform.GoForm.FormDescription
                        .FormName = objform.GoForm.FormName
                      End With
                      modGeoSyncGo.g_Blob.AddGoPForm(g_GoProject.GoProjectID, objform.ID)
                      modGeoSyncGo.g_Blob.UpdateGoPForm(gopform)
                    End If
                  End If
                End If


              Next
              ' Reloads the monitor table after the forms are added.
              modGeoSyncGo.g_FMonitor.LoadTable()
            End If
          Catch ex As Exception

          End Try
        End If
      End If
    End If

  End Sub


  ''' <summary>
  ''' One handler serves both labels and picks the dialog from the sender's Text. If the matching
  ''' dialog has not been created, the click does nothing.
  ''' </summary>
  Private Sub OfficeProcessingAndPublishingToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles labelProcesses.Click, LabelPublishing.Click
    If sender.text = "Processing" Then
      If fMonitor Is Nothing = True Then
        Exit Sub
      End If
      fMonitor.ShowDialog()
    Else
      If fPublish Is Nothing = True Then
        Exit Sub
      End If
      fPublish.ShowDialog()
    End If
  End Sub

  ''' <summary>
  ''' Loads the stored credentials, shows the connection dialog, then either saves the new values or
  ''' restores the old ones.
  ''' </summary>
  Private Sub DatabaseConnectionToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles DatabaseConnectionToolStripMenuItem.Click
    'now update the sqlserver.txt file and save to settings
    Dim cw As New ODBCConnection
    ' If no entry matches, cw keeps the new blank connection.
    For Each lItem As ODBCConnection In g_ODBCList
      ' The name is compared case-insensitively. The first match is used, and if none matches, the
      ' dialog gets the new blank connection.
      If lItem.Name.ToLower = "gsgo cloud connection" Then
        cw = lItem
        'found it.
        Exit For
      End If
    Next

    Dim preference As String

    Dim preferenceuid As String = ""
    ' Managers read and write files named after their own GoUID, while other users use the
    ' project's GoUID. For a GoUID of "abc" the credential file is "abcInfo.txt".
    If g_IsManager = True Then
      preferenceuid = g_Blob.GoUser.GoUID.ToLower
    Else
      preferenceuid = g_GoProject.GoUID.ToLower
    End If
    Dim preferencefile As String = CheckforSlash(g_RootData) & "common\Preferences\" & preferenceuid & "Info.txt"
    ' The credentials are cleared first, so a missing file or one that cannot be decrypted leaves
    ' them empty.
    g_CWPwd = ""
    g_CWUser = ""
    Try
      If File.Exists(preferencefile) = True Then
        'now we want to open the file.
        preference = File.ReadAllText(preferencefile)

        preference = Decrypt(preference, g_EncKey)
        ' Stored as "user;password". Text without a ";" sets the user and then throws on cred(1),
        ' which leaves the password empty.
        Dim cred() As String = preference.Split(";")
        g_CWUser = cred(0)
        g_CWPwd = cred(1)
      End If
    Catch ex As Exception

    End Try


    ' These values are kept so they can be restored if the dialog is cancelled.
    Dim olduser As String = g_CWUser
    Dim oldpassword As String = g_CWPwd
    Dim oldservername As String = cboServerName.Text

    Dim f As New frmCWUserInfo
    f.TextBox3.Text = cboServerName.Text
    f.SetOdbc(cw)
    f.ShowDialog()

    ' On accept, the server name is saved to the registry settings and to g_ServerName. The
    ' credentials are encrypted into the Info file, and the server name goes to the SQLServer
    ' file.
    If Not f.Cancel Then
      g_CWUser = f.TextBox1.Text
      g_CWPwd = f.TextBox2.Text
      cboServerName.Text = f.TextBox3.Text
      'update the preferences file.

      SaveSetting("GeoSyncGo", "Preferences", "ServerName", cboServerName.Text)
      g_ServerName = cboServerName.Text
      preference = g_CWUser & ";" & g_CWPwd

      preference = Encrypt(preference, g_EncKey)
      File.WriteAllText(preferencefile, preference)
      File.WriteAllText(CheckforSlash(g_RootData) & "common\Preferences\" & preferenceuid & "SQLServer.txt", f.TextBox3.Text)

      m_WorkerTestDB.WorkerSupportsCancellation = True
      ' RunWorkerAsync throws if the worker is still busy, so a pending retest is flagged instead
      ' of starting it again.
      If m_WorkerTestDB.IsBusy Then m_RetestDBPending = True Else m_WorkerTestDB.RunWorkerAsync()
    Else
      ' On cancel, the values from before the dialog are put back and the server name setting is
      ' saved again.
      g_CWUser = olduser
      g_CWPwd = oldpassword
      cboServerName.Text = oldservername
      'update the preferences file.

      SaveSetting("GeoSyncGo", "Preferences", "ServerName", cboServerName.Text)
      g_ServerName = cboServerName.Text

    End If

    f.Dispose()
    f = Nothing

  End Sub

  Private Sub PublishLayersToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles PublishLayersToolStripMenuItem.Click
    Dim f As New frmGeoSearchDeploy
    ' The dialog's split container is set to vertical before it is shown.
    f.SplitContainer1.Orientation = Orientation.Vertical
    f.StartPosition = FormStartPosition.CenterParent
    f.ShowDialog()

    f.Dispose()
    f = Nothing

  End Sub

  Private Sub MapSettingsToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles MapSettingsToolStripMenuItem.Click
    ' DoEvents lets the wait cursor appear before the blocking map settings call.
    ShowWaitCursor(True)
    Application.DoEvents()
    g_MapForm.MapSettingsTool()
    ShowWaitCursor(False)
  End Sub

  ''' <summary>
  ''' After the device dialog closes, the active devices are counted again and the count is stored
  ''' on the user's container.
  ''' </summary>
  Private Sub ManageDevicesToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ManageDevicesToolStripMenuItem.Click, butDevices.Click
    Try
      Dim f As New frmDevices
      f.StartPosition = FormStartPosition.CenterParent
      f.FillDeviceList()
      f.ShowDialog()
      f.Dispose()
      f = Nothing

      'update the active devices
      Dim count As Integer

      ShowWorkingGo(True, "Updating Devices")
      Application.DoEvents()

      Dim gc As List(Of GoDeviceEntity) = g_Blob.QueryGoDevices2(g_Blob.GoUser.WebID)

      For Each device As GoDeviceEntity In gc
        ' A device counts as active when IsActive is any value other than 0.
        If device.IsActive = 0 Then

        Else
          count += 1
        End If
      Next

      lblActive.Text = "Active (" & count.ToString & ")"
      g_Blob.GoUser.ActiveConnections = count
      ' The count is stamped with the time in UTC and saved with the container.
      g_Blob.GoUser.ActiveConnectionsDate = DateTime.UtcNow
      g_Blob.UpdateGoContainer(g_Blob.GoUser)


    Catch ex As Exception

    End Try
    ' This sits outside the Try, so the working indicator is hidden even when the update fails.
    ShowWorkingGo(False, "")


  End Sub

  Private Sub AddNewProjectToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles AddNewProjectToolStripMenuItem.Click
    Try


      Dim f As New frmAddPublicMap
      f.SetIsPublic(False)
      f.ShowDialog()
      f.Dispose()
      f = Nothing
      ' The project list is refreshed after the dialog closes, whether or not a project was added.
      GetProjects()

    Catch ex As Exception

    End Try
  End Sub

  Private Sub BuildGsGoLayersToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles BuildGsGoLayersToolStripMenuItem.Click
    Try


      Dim f As New frmBuildGseXML2
      f.ShowDialog()
      f.Dispose()
      f = Nothing


      ' The map's GeoSearch layers are reloaded so layers built in the dialog are picked up.
      g_MapForm.GetGSLayers2()
    Catch ex As Exception

    End Try
  End Sub

  ''' <summary>
  ''' The processing light follows argRunning. The publishing light is re-read from
  ''' fPublish.PubRunning at the same time, when that form exists.
  ''' </summary>
  Private Sub fMonitor_ProcessStatus(ByVal argRunning As Boolean) Handles fMonitor.ProcessStatus
    If argRunning = True Then
      labelProcesses.Image = My.Resources.lighton

    Else
      labelProcesses.Image = My.Resources.lightoff

    End If
    If fPublish Is Nothing = False Then
      If fPublish.PubRunning = True Then
        LabelPublishing.Image = My.Resources.lighton
      Else
        LabelPublishing.Image = My.Resources.lightoff
      End If
    End If
  End Sub

  ''' <summary>
  ''' Sets only the publishing light.
  ''' </summary>
  Private Sub fMonitor_PublishStatus(argRunning As Boolean) Handles fMonitor.PublishStatus
    If argRunning = True Then
      LabelPublishing.Image = My.Resources.lighton

    Else
      LabelPublishing.Image = My.Resources.lightoff

    End If

  End Sub

End Class
