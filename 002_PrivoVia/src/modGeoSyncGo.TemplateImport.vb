' Imports a workflow template from an XML dataset into the "gsgocmcloud" data source and the blob
' store, and provides general helpers: local database setup, mail sending, schema and data reads
' chosen by file extension, address search list filling, post upserts, folder clearing and
' support-device lookup. In the template import, each dataset table in turn feeds the workflow
' fields, map layers, views, GeoSearch layer XML files and forms. The routines share module
' globals: g_Blob for entity storage, g_GoProject for the current project, g_AllowXMLEdit and
' g_AllowODBCEdit as edit flags, and g_LastErrorMsg for the last data-access result.
Imports System.Web
Imports System.Security.Cryptography
Imports System.Net.Mail
Imports GarraNo
Imports GPSToolkit
Imports System.Data.Odbc
Imports System.Data.OleDb
Imports System.Data.DataTableExtensions
Imports System.Text
Imports System.IO
Imports System.Net
Imports System.Web.Services
Imports System.Xml.XPath
Imports PrivoVia.GoXMLHandler
Imports Xipton.Razor
Imports System.Windows.Forms.Design
Imports System.Data.SqlClient
Imports ICSharpCode.SharpZipLib.Zip
Imports ICSharpCode.SharpZipLib.Core
Imports System.Reflection
Imports System.Data.SQLite
Imports Microsoft.Win32


Partial Module modGeoSyncGo
    '----------------------------GLOBALS------------------------------

    '----------------------------GEOSEARCH FILES-----------------------------------------
    'This builds the workflow table
    Friend Sub AddWorkflowTemplateXML2(argPath As String)
        ' Any exception is rethrown unchanged, so the caller sees every failure, including partway
        ' through, when some tables, views or forms may already have been written.
        Try
            Dim swapName, swapPath As String
            Dim dsWFTmp As New System.Data.DataSet
            dsWFTmp.ReadXml(argPath, XmlReadMode.ReadSchema)


            ' Table 0 row 0 carries the header values; wfname and wfdescription are read without a
            ' DBNull check, so a null there raises a conversion error, while wfsettings falls back
            ' to a default string.
            Dim wfName As String = dsWFTmp.Tables(0).Rows(0)("wfname")
            Dim wfDescription As String = dsWFTmp.Tables(0).Rows(0)("wfdescription")
            Dim wfSettings As String = ""
            If IsDBNull(dsWFTmp.Tables(0).Rows(0)("wfsettings")) = False Then
                wfSettings = dsWFTmp.Tables(0).Rows(0)("wfsettings")
            Else
                wfSettings = "2,19,500,,True,True,,1"
            End If
            GetFileName(argPath, swapName, swapPath)
            Dim clsWF As New clsWorkFlows
            ' All of the import work runs only when no workflow of this name exists yet; importing
            ' an existing name does nothing beyond releasing clsWF.
            If clsWF.WorkflowExists("dsn=gsgocmcloud", wfName) = False Then
                '4. make sure we add a minimum of fields options to our workflows.  This will cover most cases.
                clsWF.UpdateWFTable(GetConnectionString("dsn=gsgocmcloud"), wfName, wfDescription, wfName, wfSettings, "lyrPoint", False)
                clsWF.CreateWorkFlow(GetConnectionString("dsn=gsgocmcloud"), wfName, "lyrpoint")
                'Go and see if need to automatically add each field to each view.

                Dim swapField As String
                swapField = ""
                ' Table 1 rows give a field name and two further values passed to AddField; any
                ' field named projectid, in any letter case, is skipped, and every other field is
                ' added to both the workflow and its Inspection counterpart.
                For Each row As DataRow In dsWFTmp.Tables(1).Rows

                    Select Case row(0).ToString.ToLower
                        Case "projectid"
                            'skip name.
                        Case Else
                            clsWF.AddField(GetConnectionString("dsn=gsgocmcloud"), wfName, row(0), row(1), row(2))
                            clsWF.AddField(GetConnectionString("dsn=gsgocmcloud"), wfName & "Inspection", row(0), row(1), row(2))
                    End Select
                Next
                'Add the different layers needed for this workflow.
                swapField = ""
                ' Each layer list is built as a trailing-comma string, for example rows "a" and
                ' "b" give "a,b,"; table 5 feeds the map layer view, table 3 the Feature views and
                ' table 4 the Inspection views.
                For Each row As DataRow In dsWFTmp.Tables(5).Rows
                    swapField &= row(0) & ","
                Next
                clsWF.CreateMapLayerView(GetConnectionString("dsn=gsgocmcloud"), wfName, swapField) 'This adds the fields to the workflow
                swapField = ""
                For Each row As DataRow In dsWFTmp.Tables(3).Rows
                    swapField &= row(0) & ","
                Next
                clsWF.CreateViews(GetConnectionString("dsn=gsgocmcloud"), wfName, swapField, "Feature", "lyrPoint") 'This adds the fields to the workflow

                'Add the different layers needed for this workflow.
                swapField = ""
                For Each row As DataRow In dsWFTmp.Tables(4).Rows
                    swapField &= row(0) & ","
                Next
                clsWF.CreateViews(GetConnectionString("dsn=gsgocmcloud"), wfName & "Inspection", swapField, "Inspection", "") 'This adds the fields to the workflow
                '6. Then make our g_gosearchlayers file.   This we have to do for each layer.
                Dim swapFolder, xmlFileName As String
                ' GeoSearch layer files go under the root data folder, then GsGo, the user's GoUID
                ' and the project ID, named after the workflow with a .gse.xml ending.
                swapFolder = g_RootData & "\GsGo\" & g_Blob.GoUser.GoUID & "\"
                xmlFileName = ""
                Dim xmlFields() As String = {"xlong", "ylat"}
                Dim xmlOptions As New List(Of String)
                ' The whole settings string, not a single part of it, is passed to WriteODBCtoXML
                ' in the user name argument.
                Dim swapUserName As String = wfSettings
                Dim tmpString() As String = wfSettings.Split(",")
                Dim swapID As Integer = 0
                Dim swapWhere As String = ""
                Dim swapEdit, swapEdit2 As Boolean
                ' The global edit flags are saved here and restored in the Finally block, so the
                ' per-template values set below never outlive this import, even if a write fails.
                swapEdit = g_AllowXMLEdit
                swapEdit2 = g_AllowODBCEdit
                g_AllowXMLEdit = True
                g_AllowODBCEdit = True
                Try
                ' Settings items 4 to 7 are read in order; with the default string, items 4 and 5
                ' give True, item 6 gives an empty filter and item 7 gives 1, while a missing item
                ' or non-boolean text stops the reads and leaves the remaining values at their
                ' defaults of True, empty and 0.
                Try
                    g_AllowXMLEdit = tmpString(4)
                    g_AllowODBCEdit = tmpString(5)
                    ' Semicolons in the stored filter become commas, which lets the filter sit
                    ' inside a comma-separated settings string.
                    swapWhere = tmpString(6).Replace(";", ",")
                    swapID = tmpString(7)
                Catch ex As Exception

                End Try
                Dim GoProperty = g_GoProject
                xmlFileName = swapFolder & GoProperty.GoProjectID & "\GeoSearchLayers\" & wfName & ".gse.xml"

                ' swapField still holds the table 4 list here, so those field names are written;
                ' "a,b," becomes {"a","b"}, and an empty table yields one empty name.
                WriteODBCtoXML(swapField.TrimEnd(",").Split(","), "dsn=gsgocmcloud", "lyr" & wfName, 1, "MUID_G", xmlFileName, xmlFields, xmlOptions, swapUserName, swapWhere, "", wfName, swapID)


                If dsWFTmp.Tables.Count > 2 Then
                    ' Each row of table 2 writes one extra layer file named by its first column,
                    ' with its own edit flag (1 allows ODBC editing), publish ID and row filter
                    ' added to the settings filter.
                    For Each row In dsWFTmp.Tables(2).Rows
                        xmlFileName = swapFolder & GoProperty.GoProjectID & "\GeoSearchLayers\" & row(0)
                        If row("edit") = 1 Then
                            g_AllowODBCEdit = True
                        Else
                            g_AllowODBCEdit = False
                        End If
                        swapID = row("publish")


                        WriteODBCtoXML(swapField.TrimEnd(",").Split(","), "dsn=gsgocmcloud", "lyr" & wfName, 1, "MUID_G", xmlFileName, xmlFields, xmlOptions, swapUserName, swapWhere, row("where"), wfName, swapID)
                    Next
                End If

                Finally
                g_AllowXMLEdit = swapEdit
                g_AllowODBCEdit = swapEdit2
                End Try

                ' Forms are imported only when the project's form list query returns a list; the
                ' definitions come from a companion file named as the template path plus ".forms".
                Dim currentForms As List(Of GeoSyncGo.GoPFormEntity) = g_Blob.QueryGoPForms(g_GoProject.GoProjectID)
                If currentForms Is Nothing = False Then
                    Dim xmlProcess As New GoXMLHandler
                    Dim GoForms As List(Of objForm) = xmlProcess.GetListofForms(argPath & ".forms")

                    For Each newformImport In GoForms
                        ' Any existing user form with the same ID is deleted first, so the
                        ' re-added form starts empty before its fields are copied in.
                        Dim currentFormOld = g_Blob.QueryGoForm(g_Blob.GoUser.WebID, newformImport.ID)
                        If currentFormOld Is Nothing = False Then
                            g_Blob.DeleteGoForm(currentFormOld)
                        End If
                        If g_Blob.AddGoForm(g_Blob.GoUser.WebID, newformImport.ID) = True Then
                            Dim currentForm = g_Blob.QueryGoForm(g_Blob.GoUser.WebID, newformImport.ID)
                            If currentForm Is Nothing = False Then
                                With currentForm
                                    .FormName = newformImport.Name
                                    .FormDescription = newformImport.GoForm.FormDescription
                                    .FormDefinition = newformImport.GoForm.FormDefinition
                                    ' The workflow ID joins the user's WebID and workflow name
                                    ' with a dot, for example "u1" and "Trees" give "u1.Trees".
                                    .WorkflowID = g_Blob.GoUser.WebID & "." & wfName
                                    .OfficeProcess = newformImport.OfficeProcess
                                    .InUse = GeoSyncGo.InUseTypes.NotInUse
                                End With

                                If g_Blob.UpdateGoForm(currentForm) = True Then

                                    ' The project-level form is replaced the same way: the old
                                    ' entry is deleted, a new one is added, and then the
                                    ' separately built entity is written over it with
                                    ' UpdateGoPForm, so the add must come before the update.
                                    Dim foundMe = g_Blob.QueryGoPForm(g_GoProject.GoProjectID, newformImport.ID)
                                    If foundMe Is Nothing = False Then
                                        g_Blob.DeleteGoPForm(foundMe)
                                    End If
                                    Dim newForm As New GeoSyncGo.GoPFormEntity(g_GoProject.GoProjectID, newformImport.ID)
                                    With newForm


                                        .FormDefinition = newformImport.GoForm.FormDefinition
                                        .FormDescription = newformImport.GoForm.FormDescription
                                        ' Unlike the user-level form, which takes
                                        ' newformImport.Name, the project form takes its name from
                                        ' the imported GoForm.
                                        .FormName = newformImport.GoForm.FormName
                                        .WorkflowID = currentForm.WorkflowID
                                        .OfficeProcess = currentForm.OfficeProcess
                                    End With
                                    g_Blob.AddGoPForm(g_GoProject.GoProjectID, newformImport.ID)
                                    g_Blob.UpdateGoPForm(newForm)
                                End If
                            End If
                        End If

                    Next
                End If

            End If
            clsWF = Nothing
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Every exception is swallowed, so a failed folder, database or file step ends the routine
    ''' silently.
    ''' </summary>
    Friend Sub DeployLocalDB()
        Try


            ' The local folder chain is created one level at a time under the user's local
            ' application data, ending in GeoSyncGoDesktop\LocalDB.
            Dim swapDir As String = System.Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\IxtaVik"
            Dim swapString, appDir As String
            swapString = ""
            CreateFolder(swapDir)
            swapDir &= "\GeoSyncGoDesktop"
            CreateFolder(swapDir)
            swapDir &= "\LocalDB"
            CreateFolder(swapDir)
            appDir = Application.StartupPath & "\Templates\LocalDB\"
            'Check  for our db, make sure is properly attatched.
            If System.IO.File.Exists(swapDir & "\" & g_Blob.GoUser.WebID & "L.mdf") = False Then
                '1. create mdf (sql database) and attach it
                Dim dbName As String = g_Blob.GoUser.WebID & "L"
                Dim swapWFclass As New clsWorkFlows
                ' The database file is named from the user's WebID plus "L"; the three tables are
                ' created through the GsGoCMCloud data source only when CreateDatabase reports
                ' success.
                If swapWFclass.CreateDatabase(dbName, swapDir & "\" & g_Blob.GoUser.WebID & "L.mdf") = True Then
                    swapWFclass.CreateGsGOUpdateProcessesTable(GetConnectionString("DSN=GsGoCMCloud"))
                    swapWFclass.CreateGsGOFieldOptionsTable(GetConnectionString("DSN=GsGoCMCloud"))
                    swapWFclass.CreateWorkFlowTable(GetConnectionString("DSN=GsGoCMCloud"))
                End If
                'LOCAL DB ONLY ONE GOPROJECT.
                If g_ServerName.ToLower = "geosyncgolocaldb" Then
                    ' For the local database server name, both the autostart and auto-publish
                    ' preference files for this user are written with "false|false".
                    swapString = "false|false"
                    System.IO.File.WriteAllText(CheckforSlash(g_RootData) & "common\Preferences\" & g_Blob.GoUser.GoUID & "_Autostart.txt", swapString, System.Text.Encoding.ASCII)
                    System.IO.File.WriteAllText(CheckforSlash(g_RootData) & "common\Preferences\" & g_Blob.GoUser.GoUID & "_AutoPublish.txt", swapString, System.Text.Encoding.ASCII)
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Nothing catches errors here, so a failure from address parsing or Send reaches the caller;
    ''' both Using blocks dispose the client and the message even then.
    ''' </summary>
    Friend Sub SendEmail(ByVal argSubject As String, ByVal argTo As String, ByVal argFrom As String, ByVal argBody As String)
        ' Instantiate a new instance of the SmtpClient class
        Using client As New SmtpClient("smtp.gmail.com", 587)

        Using Msg As New MailMessage()


        With Msg
            .To.Add(argTo)
            .From = New MailAddress(argFrom, "GeoSync GO")
            .Body = argBody
            .Subject = argSubject
        End With
        client.DeliveryMethod = SmtpDeliveryMethod.Network
        client.EnableSsl = True
        client.UseDefaultCredentials = False

        ' The stored password value is decrypted with g_EncKey just before it becomes the SMTP
        ' credential.
        Dim swapValue As String = "ENCRYPTED_SMTP_PASSWORD_PLACEHOLDER"
        swapValue = Decrypt(swapValue, g_EncKey)
        client.Credentials = New System.Net.NetworkCredential("mailer@company.example", swapValue)


        ' Send the message
        client.Send(Msg)
        End Using
        End Using
    End Sub
    ''' <summary>
    ''' Only string-typed columns of the first table are checked, and the caption is compared
    ''' without regard to case; -1 means not found or an error, and is also the ADO.NET MaxLength of
    ''' a column with no set limit.
    ''' </summary>
    Friend Function GetColMaxLength(ByVal argColName As String, ByVal argDsSchema As DataSet) As Integer
        Try
            For Each row In argDsSchema.Tables(0).Columns
                Dim colType As String
                colType = CType(row, DataColumn).DataType.Name.ToLower
                If colType = "string" Then
                    If CType(row, DataColumn).Caption.ToLower = argColName.ToLower Then

                        Return CType(row, DataColumn).MaxLength
                    End If
                End If
            Next
        Catch ex As Exception

        End Try
        Return -1
    End Function

    ''' <summary>
    ''' mvarPassword is set before the connection string is built; .GSE, .AVA and .DBF names use OLE
    ''' DB, and every other name uses ODBC.
    ''' </summary>
    Public Function modGetOdbcDataSetSchema(ByVal Database As String, ByVal argSQL As String, ByVal argTablename As String, Optional ByVal argPWD As String = "") As DataSet
        Try
            Dim psConString As String = ""
            Dim DataAdapt As System.Data.Odbc.OdbcDataAdapter
            Dim dbaData As OleDb.OleDbDataAdapter
            mvarPassword = argPWD
            psConString = GetConnectionString(Database)
            Dim ds1 As New DataSet

            If Database.ToUpper.EndsWith(".GSE") Then
                dbaData = New OleDb.OleDbDataAdapter
                dbaData.SelectCommand = New OleDb.OleDbCommand(argSQL, New OleDb.OleDbConnection(psConString))
                ' FillSchema loads only column definitions into a table named "Schema", whatever
                ' argTablename is, and opens and closes the connection itself.
                dbaData.FillSchema(ds1, SchemaType.Source, "Schema")
            ElseIf Database.ToUpper.EndsWith(".AVA") Then
                dbaData = New OleDb.OleDbDataAdapter
                dbaData.SelectCommand = New OleDb.OleDbCommand(argSQL, New OleDb.OleDbConnection(psConString))
                dbaData.FillSchema(ds1, SchemaType.Source, "Schema")
            ElseIf Database.ToUpper.EndsWith(".DBF") Then
                dbaData = New OleDb.OleDbDataAdapter
                dbaData.SelectCommand = New OleDb.OleDbCommand(argSQL, New OleDb.OleDbConnection(psConString))
                dbaData.FillSchema(ds1, SchemaType.Source, "Schema")
            Else
                DataAdapt = New System.Data.Odbc.OdbcDataAdapter
                DataAdapt.SelectCommand = New System.Data.Odbc.OdbcCommand(argSQL, New System.Data.Odbc.OdbcConnection(psConString))
                DataAdapt.FillSchema(ds1, SchemaType.Source, "Schema")
            End If
            If ds1 Is Nothing Then
                g_LastErrorMsg = "modGetOdbcDataSet Failed"
            Else
                g_LastErrorMsg = "modGetOdbcDataSet Success"
            End If
            Return ds1
        Catch myError As Exception
            ' On failure the outer and inner exception messages are joined with "--->" into
            ' g_LastErrorMsg and Nothing is returned, so callers must check for Nothing.
            g_LastErrorMsg = myError.Message()
            If myError.InnerException Is Nothing = False Then
                g_LastErrorMsg = g_LastErrorMsg & "--->" & myError.InnerException.Message
            End If
            Return Nothing
        End Try

    End Function
    ''' <summary>
    ''' Unlike the schema reader, this one also sends .SQLITE names to the SQLite provider; the rows
    ''' are filled into memory, so the returned reader needs no open connection.
    ''' </summary>
    Public Function modGetOdbcDataReader(ByVal Database As String, ByVal argSQL As String, ByVal argTablename As String, ByVal argPWD As String) As DataTableReader
        Try
            Dim psConString As String = ""
            Dim DataAdapt As System.Data.Odbc.OdbcDataAdapter
            Dim dbaData As OleDb.OleDbDataAdapter
            Dim dbaDataSQLite As SQLiteDataAdapter
            Dim dtrData As DataTableReader = Nothing
            mvarPassword = argPWD
            psConString = GetConnectionString(Database)
            Dim ds1 As New DataSet

            If Database.ToUpper.EndsWith(".GSE") Then
                dbaData = New OleDb.OleDbDataAdapter
                dbaData.SelectCommand = New OleDb.OleDbCommand(argSQL, New OleDb.OleDbConnection(psConString))
                dbaData.Fill(ds1, argTablename)
            ElseIf Database.ToUpper.EndsWith(".SQLITE") Then
                dbaDataSQLite = New SQLiteDataAdapter()
                dbaDataSQLite.SelectCommand = New SQLiteCommand(argSQL, New SQLiteConnection(psConString))
                dbaDataSQLite.Fill(ds1, argTablename)
            ElseIf Database.ToUpper.EndsWith(".DBF") Then
                dbaData = New OleDb.OleDbDataAdapter
                dbaData.SelectCommand = New OleDb.OleDbCommand(argSQL, New OleDb.OleDbConnection(psConString))
                dbaData.Fill(ds1, argTablename)
            ElseIf Database.ToUpper.EndsWith(".AVA") Then
                dbaData = New OleDb.OleDbDataAdapter
                dbaData.SelectCommand = New OleDb.OleDbCommand(argSQL, New OleDb.OleDbConnection(psConString))
                dbaData.Fill(ds1, argTablename)
            Else
                DataAdapt = New System.Data.Odbc.OdbcDataAdapter
                DataAdapt.SelectCommand = New System.Data.Odbc.OdbcCommand(argSQL, New System.Data.Odbc.OdbcConnection(psConString))
                DataAdapt.Fill(ds1, argTablename)
            End If
            If ds1 Is Nothing = False Then
                ' The reader walks the tables filled into ds1, which here is the single table
                ' named argTablename.
                dtrData = ds1.CreateDataReader
            End If
            Return dtrData
        Catch myError As Exception
            g_LastErrorMsg = myError.Message()
            If myError.InnerException Is Nothing = False Then
                g_LastErrorMsg = g_LastErrorMsg & "--->" & myError.InnerException.Message
            End If
            Return Nothing
        End Try

    End Function
#Region "CSV FILE PARSING"

    ''' <summary>
    ''' Any error is swallowed; if the folder listing fails, the combo box stays empty because
    ''' MapQuest is added only after the scan.
    ''' </summary>
    Public Sub GetAddressSearchList()
        Try

            g_Form.DataGridView2.DataSource = Nothing
            g_Form.DataGridView2.Rows.Clear()
            g_Form.DataGridView2.Columns.Clear()
            g_Form.AddressSearchType.Items.Clear()
            Dim swapFile, swapName, swapPath As String
            Dim xmlFiles() As String = IO.Directory.GetFiles(g_RootWebIDPath & "\GeoSearchLayers")

            For Each swapFile In xmlFiles
                ' Only .GSE files whose names start with ADDRESSGEOSEARCH, in any letter case,
                ' become search types.
                If swapFile.ToUpper.EndsWith(".GSE") Then
                    GetFileName(swapFile, swapName, swapPath)
                    If swapName.ToUpper.StartsWith("ADDRESSGEOSEARCH") Then g_Form.AddressSearchType.Items.Add(swapName)
                End If
            Next
            ' MapQuest is always appended last, so after a good scan the list has at least one
            ' item and selecting index 0 cannot fail.
            g_Form.AddressSearchType.Items.Add("MapQuest")
            g_Form.AddressSearchType.SelectedIndex = 0
        Catch ex As Exception

        End Try
    End Sub


#End Region
    ''' <summary>
    ''' Acts as an upsert keyed on project ID and message ID: a missing post is added and then
    ''' queried again, so the update always writes to a stored entity.
    ''' </summary>
    Public Sub PostMessage(ByVal argPost As GeoSyncGo.GoPostEntity)
        Try
            Dim mID As String
            Dim swapPost As GeoSyncGo.GoPostEntity
            Dim swapSplit() As String = argPost.DeviceList.Split(",")

            mID = argPost.MessageID

            swapPost = g_Blob.QueryGoPost(argPost.GoProjectID, mID)

            If swapPost Is Nothing Then
                g_Blob.AddGoPost(argPost.GoProjectID, mID)
                swapPost = g_Blob.QueryGoPost(argPost.GoProjectID, mID)
            End If
            With swapPost
                .Latitude = argPost.Latitude
                .Longitude = argPost.Longitude
                .Message = argPost.Message
                .MsgType = argPost.MsgType
                .SenderID = argPost.SenderID
                .SenderName = argPost.SenderName
                .GoUID = argPost.GoUID
                .AddressSource = argPost.AddressSource
                .Address = argPost.Address
                .City = argPost.City
                .State = argPost.State
                .Subject = argPost.Subject
                .County = argPost.County
                .Country = argPost.Country
                .ZipCode = argPost.ZipCode
            End With
            g_Blob.UpdateGoPost(swapPost)
        Catch ex As Exception
            ' Exceptions are rethrown, so a failed add, query or update reaches the caller.
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Only files directly in the folder are deleted, one at a time through DeleteFile2; subfolders
    ''' are left alone, and errors are swallowed.
    ''' </summary>
    Friend Sub ClearFolder(ByVal argFolder As String)
        Try
            For Each swapFile In System.IO.Directory.GetFiles(argFolder)
                DeleteFile2(swapFile)
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Returns the first active device with the fixed support WebID, or Nothing when the list is
    ''' empty, nothing matches, the search is not run, or an error occurs.
    ''' </summary>
    Friend Function HasIxtaVikSupport(ByVal argDevice As String) As GeoSyncGo.GoPDeviceEntity
        Try

            Dim lstDevices As List(Of GeoSyncGo.GoPDeviceEntity) = g_Blob.QueryGoDevices(argDevice)
            If lstDevices Is Nothing = False Then
                If lstDevices.Count <> 0 Then
                    If g_Blob.GoUser Is Nothing = False Then
                        ' With a signed-in user, the user's type is copied into g_GoIxtaVikType
                        ' first, and the search runs only when that type is exactly "solution",
                        ' with matching case.
                        g_GoIxtaVikType = g_Blob.GoUser.IxtaVikType
                        If g_Blob.GoUser.IxtaVikType = "solution" Then
                            For Each newDevice In lstDevices
                                If CInt(newDevice.IsActive) = True And newDevice.WebID = "support@company.example" Then
                                    Return newDevice
                                End If
                            Next
                        End If
                    Else
                        'This allows us to check for the support capability in standalone mode
                        If g_GoIxtaVikType.ToLower.Contains("support") = False Then
                            ' Without a user, the stored g_GoIxtaVikType decides: the search runs
                            ' only when it does not contain "support" in any letter case.
                            For Each newDevice In lstDevices
                                If CInt(newDevice.IsActive) = True And newDevice.WebID = "support@company.example" Then
                                    Return newDevice
                                End If
                            Next
                        End If
                    End If
                End If
            End If
            Return Nothing


        Catch ex As Exception
            Return Nothing
        End Try
    End Function

End Module
