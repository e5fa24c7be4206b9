Imports System.Security.Cryptography
Imports System.IO

Imports PrivoVia.GeoSyncGo
Imports PrivoVia.XgGsService

Imports System.Data.SqlClient
Imports SimpleCrypto.PBKDF2


Imports System.Xml
Imports System.Data.OleDb
Imports CryptoXML
Imports MCMNamespace.MBMPublic
Imports Microsoft.WindowsAzure.StorageClient

Imports System.Web.Services

Partial Module modGeoSyncGo

    ''' <summary>
    ''' Lists the user tables of an Access database through the OLE DB schema: index 3 of the Tables
    ''' restriction array is the table type, and "Table" leaves out system tables and views. Returns
    ''' Nothing when the file cannot be opened or read.
    ''' </summary>
    Friend Function GetListofMDBTables(ByVal argMDB As String) As DataTable
        Try
            Dim OLEConnection As OleDbConnection
            Dim arrRestriction() As String = New String(3) {}
            Dim arrTable As DataTable = Nothing

            'Create and open connection to current database.
            OLEConnection = New OleDbConnection
            OLEConnection.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & argMDB
            arrRestriction(3) = "Table"
            OLEConnection.Open()

            'Create restriction parameters for GetSchema function. 
            arrTable = OLEConnection.GetSchema("Tables", arrRestriction)

            'Close the connection.
            OLEConnection.Close()
            Return arrTable
        Catch ex As Exception
            Return Nothing
        End Try


    End Function

    ''' <summary>
    ''' Non-managers read the encrypted gosettings.xml.enc, decrypted with the lower-cased project
    ''' id, while managers read the plain gosettings.xml. On any failure the file that failed is
    ''' deleted, the blob copy of gosettings.xml is removed, CheckforMapSettings is called and
    ''' Nothing is returned.
    ''' </summary>
    Friend Function GetMapSettingDS() As DataSet
        Dim mXMLE As New XMLEncryptor(g_GoProject.GoProjectID.ToLower, "xml-password-placeholder")
        Dim ds As New DataSet

        Dim doc As String = CheckforSlash(g_RootWebIDPath) _
            & "gosettings.xml"

        Try
            If g_IsManager = False Then
                ' doc is reassigned here, so when the encrypted read fails the Catch deletes the
                ' .enc file rather than the plain one.
                doc = g_RootWebIDPath _
                    & "\gosettings.xml.enc"
                ds = mXMLE.ReadEncryptedXML(doc)
                mXMLE = Nothing
            Else
                If IO.File.Exists(doc) Then
                    ds.ReadXml(doc)
                Else
                    ' ReadXml then reads the same path; if the file is still missing, the Catch
                    ' below handles it.
                    CheckforMapSettings(g_GoProject.GoProjectID.ToLower)
                    ds.ReadXml(doc)
                End If
            End If

            Return ds
        Catch ex As Exception
            If IO.File.Exists(doc) Then
                IO.File.Delete(doc)
                g_Blob.DeleteBlob(g_GoProject.GoProjectID, _
                    "gosettings.xml")

            End If
            CheckforMapSettings(g_GoProject.GoProjectID.ToLower)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' A name ending in .enc, in any case, is decrypted with the lower-cased project id. Any other
    ''' file is read with its embedded schema so column types come back as saved. Returns Nothing on
    ''' any error.
    ''' </summary>
    Friend Function GetDSfromFile(ByVal argXML As String) As DataSet
        Try
            Dim mXMLE As New XMLEncryptor(g_GoProject.GoProjectID.ToLower, "YOUR_ENCRYPTION_KEY")
            Dim ds As DataSet

            If argXML.ToLower.EndsWith(".enc") Then
                ds = mXMLE.ReadEncryptedXML(argXML)
            Else
                ds = New DataSet
                ds.ReadXml(argXML, XmlReadMode.ReadSchema)
            End If


            Return ds
        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Writes the reverse of GetDSfromFile: .enc names are encrypted with the lower-cased
    ''' g_GoAccount, others are written with their schema so types can be restored on reading.
    ''' Errors are rethrown to the caller instead of being swallowed.
    ''' </summary>
    Friend Sub SaveDStoFile(ByVal argDS As DataSet, ByVal argXML As String)
        Try
            Dim mXMLE As New XMLEncryptor(g_GoAccount.ToLower, "XML_KEY_PLACEHOLDER")


            If argXML.ToLower.EndsWith(".enc") Then
                mXMLE.WriteEncryptedXML(argDS, argXML)
            Else
                argDS.WriteXml(argXML, XmlWriteMode.WriteSchema)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub


    ''' <summary>
    ''' Looks the name up in the first table of the settings dataset (name in the first column,
    ''' value in the second), then in the second table only if absent, ignoring case; within a table
    ''' the last matching row wins. For startuplatlng, maxzoomlevel and startuplevel, a non-empty
    ''' project value then overrides the file, so a file value "15" with MaxZoomLevel "18" returns
    ''' "18". Any failure, including a Nothing dataset, returns an empty string.
    ''' </summary>
    Friend Function GetMapSetting(ByVal argSetting As String, Optional ByVal argDoc As String = "") As String
        Try
            Dim strSettingValue As String = ""
            Dim r As DataTableReader

            Dim ds As DataSet = GetMapSettingDS()
            Dim goGo As Boolean = True

            r = ds.Tables(0).CreateDataReader
            While r.Read
                If r.Item(0).ToString.ToUpper = argSetting.ToUpper Then
                    strSettingValue = r.Item(1)
                    goGo = False
                End If
            End While

            If goGo Then
                r = ds.Tables(1).CreateDataReader
                While r.Read
                    If r.Item(0).ToString.ToUpper = argSetting.ToUpper Then
                        strSettingValue = r.Item(1)
                        goGo = False
                    End If
                End While
            End If


            ds.Dispose()
            ds = Nothing

            Dim projectSetting As String = ""
            ' A failure reading the project property leaves projectSetting empty, so the value
            ' from the file is kept.
            Try
                Select Case argSetting.ToLower
                    Case "startuplatlng"
                        projectSetting = g_GoProject.StartupLatLng
                    Case "maxzoomlevel"
                        projectSetting = g_GoProject.MaxZoomLevel
                    Case "startuplevel"
                        projectSetting = g_GoProject.StartupLevel
                End Select
            Catch ex As Exception
                projectSetting = ""
            End Try
            If projectSetting <> "" Then
                strSettingValue = projectSetting
            End If
            Return strSettingValue
        Catch ex As Exception
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Reads a setting from a fixed AVA database. Single quotes in the name are doubled for the SQL
    ''' literal, and with several matching rows the last one's settingvalue is returned. Returns an
    ''' empty string when no row matches.
    ''' </summary>
    Friend Function GetMapSettingAVA(ByVal argSetting As String, Optional ByVal argDoc As String = "") As String
        Try
            Dim strSettingValue As String = ""
            Dim ds As DataSet

            Dim ava As String = "c:\_XgPersonalLayers\GMAP\Projects\GeoSyncGO\AVASettings.AVA"
            ds = modGetOdbcDataSet(ava, _
                    "select * from tblsettings where settingname = '" & Replace(argSetting, "'", "''") & "'", "Settings", "")
            strSettingValue = ""

            If ds Is Nothing = False Then
                With ds.CreateDataReader
                    While .Read
                        strSettingValue = .Item("settingvalue")
                    End While
                End With
            End If
            ds.Dispose()
            ds = Nothing
            Return strSettingValue
        Catch ex As Exception
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Splits at the last backslash or forward slash, and the path keeps that trailing slash. For
    ''' "C:\a\b.mdb" the slash is at position 5, giving name "b.mdb" and path "C:\a\". With no slash
    ''' neither ByRef argument is assigned, so callers keep whatever they passed in.
    ''' </summary>
    Friend Sub GetFileName(ByVal fName As String, ByRef ReturnName As String, ByRef ReturnPath As String)
        ' Extracts name and path information
        Dim intI As Integer
        Try
            For intI = Len(fName) To 1 Step -1
                If Mid(fName, intI, 1) = "\" Or Mid(fName, intI, 1) = "/" Then
                    ReturnName = Mid(fName, intI + 1)
                    ReturnPath = fName.Substring(0, intI)
                    Exit For
                End If
            Next intI
        Catch ex As Exception
            Debug.WriteLine(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Returns the text after the first "]" that follows the first "[". "[media]folder/file.jpg"
    ''' splits into "" and "media]folder/file.jpg", then into "media" and "folder/file.jpg", which
    ''' is returned. A name with no "[" makes strBlob(1) throw, and the Catch returns the name
    ''' unchanged; text after a second "[" is dropped.
    ''' </summary>
    Friend Function StripBlobName(ByVal argName As String) As String
        Try
            Dim delimStr As String = "["
            Dim delimiter As Char() = delimStr.ToCharArray()
            Dim strBlob As String() = argName.Split(delimiter)

            If strBlob.Length > 0 Then
                ' Gets Path to strip away
                Dim xstr As String = strBlob(1)
                delimStr = "]"
                delimiter = delimStr.ToCharArray()
                strBlob = xstr.Split(delimiter)


                'Gets Filename w/folder
                If strBlob.Length > 0 Then
                    Return strBlob(1)
                End If
            End If
            Return argName
        Catch ex As Exception
            Return argName
        End Try
    End Function

    Friend Sub MoveFile(ByVal source As String, ByVal dest As String)
        ' A failed move is skipped on purpose: media sync (clsSyncMedia, frmMap.MapMedia) moves each
        ' downloaded file with this and goes on with the next one.
        Try
            IO.File.Move(source, dest)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' FolderFrom is joined to the file name as is, so it must already end with a separator, while
    ''' FolderTo goes through CheckforSlash. An existing destination file is deleted first; any
    ''' error returns False.
    ''' </summary>
    Friend Function CopyFile(ByVal FileName As String, ByVal FolderFrom As String, ByVal FolderTo As String) As Boolean
        Try
            Dim FullNameTo As String

            FullNameTo = CheckforSlash(FolderTo) & FileName

            If File.Exists(FullNameTo) Then
                File.Delete(FullNameTo)
            End If

            File.Copy(FolderFrom & FileName, CheckforSlash(FolderTo) & FileName)
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' A missing file is a no-op, and any error from the delete is ignored.
    ''' </summary>
    Friend Sub DeleteFile2(ByVal argFile As String)
        Try
            If IO.File.Exists(argFile) Then
                IO.File.Delete(argFile)
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' CreateDirectory builds every missing parent level and succeeds when the folder already
    ''' exists, so False means the path itself could not be created.
    ''' </summary>
    Friend Function CreateFolder(ByVal argPath As String) As Boolean
        Try
            Directory.CreateDirectory(argPath)
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>The files of a feature's media folder; none when the feature has no folder.</summary>
    Friend Function MediaMapFiles(ByVal argMUIDG As String) As String()
        Dim folder As String = CheckforSlash(g_RootMediaMapFolder) & argMUIDG
        ' An empty array rather than Nothing lets callers loop without a check; GetFiles returns
        ' full paths from the top level only.
        If Not Directory.Exists(folder) Then Return New String() {}
        Return Directory.GetFiles(folder)
    End Function

    ''' <summary>
    ''' Returns "account- &gt;description" entries for the current WebID's accounts whose goplan
    ''' starts with "basic", in any case. Two such rows give "A1- &gt;North|A2- &gt;South", split
    ''' into two items. With none, splitting the empty string yields one empty item rather than an
    ''' empty array. Any error returns Nothing.
    ''' </summary>
    Friend Function GetPrivateProjectList() As String()
        Try

            Dim sql As String = "select * from goaccount where webid = '" _
                & Replace(g_GoUser.WebID, "'", "''") & "'"

            Dim ds As DataSet
            ds = g_Web.GetOdbcDataSet(g_GoAccountDB, sql, "goaccount", "")

            Dim strReturn As String = ""
            If ds IsNot Nothing Then
                For Each row As Object In ds.Tables(0).Rows
                    If row("goplan").ToString.ToLower.StartsWith("basic") Then
                        strReturn = strReturn & row("goaccount") & "- >" & row("description") & "|"
                    End If
                Next
            End If

            ds.Dispose()
            ds = Nothing

            strReturn = strReturn.TrimEnd("|")
            Return strReturn.Split("|")
        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Creates Documents\GeoSync Go\SQLImport\&lt;GoUID&gt;\SHPWGS84 one level at a time, ignoring
    ''' failures.
    ''' </summary>
    Friend Sub CreateSQLImportFolders(ByVal argGoUID As String)
        Try
            Dim io As String = System.Environment.GetFolderPath(Environment.SpecialFolder.Personal)
            io = io & "\GeoSync Go"
            CreateFolder(io)
            io = io & "\SQLImport"
            CreateFolder(io)
            io = io & "\" & argGoUID
            CreateFolder(io)
            io = io & "\SHPWGS84"
            CreateFolder(io)

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Prepares the local folder tree for a project and sets the module's folder globals. The
    ''' MyPoints layer file is written only when absent. g_RootWebIDPath is cleared and set only
    ''' once the project folder exists, so a False return there leaves it empty. Media folders
    ''' default under Documents, and the RootMediaPath and RootMediaPathUser preferences can move
    ''' them. Any other exception returns False.
    ''' </summary>
    Friend Function CreateWebIDFolders(ByVal argProjectID As String) As Boolean
        Try
            CreateFolder(g_RootData & "\_MyPoints")
            If IO.File.Exists(g_RootData & "\_MyPoints\MyPoints_General.gse.xml") = False Then

                ' Eight field names, indexes 0 to 7, become the MyPoints layer's attribute
                ' columns.
                Dim fields(7) As String
                fields(0) = "FeatureName"
                fields(1) = "FeatureType"
                fields(2) = "Project"
                fields(3) = "Street"
                fields(4) = "City"
                fields(5) = "County"
                fields(6) = "State"
                fields(7) = "Description"

                Dim dsH As DataSet = BuildGseXMLDataset(fields)

                If dsH IsNot Nothing Then
                    ' Create a new parent row.
                    Dim parentDSRow As DataRow
                    With dsH.Tables("settings")
                        ' Rows.Add with no values appends a row of defaults, which is then filled
                        ' in: a point layer in geographic coordinates with a zero extent and zoom
                        ' 0 to 18.
                        parentDSRow = .Rows.Add()
                    End With
                    parentDSRow("projection") = "Geographic"
                    parentDSRow("minimumzoom") = 0
                    parentDSRow("maximumzoom") = 18
                    parentDSRow("sdate") = Date.Now
                    parentDSRow("geometrytype") = "point"
                    parentDSRow("minx") = 0
                    parentDSRow("miny") = 0
                    parentDSRow("maxx") = 0
                    parentDSRow("maxy") = 0
                    parentDSRow("MaxDrawFeatures") = 500
                    parentDSRow("SearchPrompt") = "Search by FeatureName"
                    parentDSRow("Description") = "GeoSearch Layer"
                    parentDSRow("geometry") = ""
                    ' Accepting changes marks the row unchanged before the dataset is written with
                    ' its schema.
                    parentDSRow.AcceptChanges()

                    dsH.WriteXml(g_RootData & "\_MyPoints\MyPoints_General.gse.xml", _
                        XmlWriteMode.WriteSchema)
                End If

            End If

            ' Cleared first so that a project folder which cannot be created leaves no stale path
            ' from an earlier project.
            g_RootWebIDPath = ""

            CreateFolder(g_RootData & "\GsGo\")
            CreateFolder(g_RootData & "\GsGo\" & g_GoProject.GoUID)
            Try

                CreateFolder(g_RootData & "\GsGo\" & g_GoProject.GoUID & "\GISDatabases")
                CreateFolder(g_RootData & "\GsGo\" & g_GoProject.GoUID & "\GISDatabases\Templates")
                ' Templates are copied from the application folder with overwrite; the inner Try
                ' lets a missing template skip its copy without stopping folder setup.
                IO.File.Copy(Application.StartupPath & "\Templates\GISDatabases\_GISTemplate.lyr.ini", g_RootData & "\GsGo\" & g_GoProject.GoUID & "\GISDatabases\Templates\_GISTemplate.lyr.ini", True)
                IO.File.Copy(Application.StartupPath & "\Templates\GISDatabases\_GISTemplate.mdf", g_RootData & "\GsGo\" & g_GoProject.GoUID & "\GISDatabases\Templates\_GISTemplate.mdf", True)
            Catch ex As Exception

            End Try
            CreateFolder(g_RootData & "\GsGo\" & g_GoProject.GoUID & "\" & argProjectID)
            If IO.Directory.Exists(g_RootData & "\GsGo\" & g_GoProject.GoUID & "\" & argProjectID) Then
                g_RootWebIDPath = g_RootData & "\GsGo\" & g_GoProject.GoUID & "\" & argProjectID
            Else
                Return False
            End If


            CreateFolder(System.Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\GeoSync Go")
            CreateFolder(System.Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\GeoSync Go\UserWorkflows")


            CreateFolder(System.Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\GeoSync Go\GsGo")

            CreateFolder(System.Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\GeoSync Go\GsGo\" & g_GoProject.GoUID)

            CreateFolder(System.Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\GeoSync Go\GsGo\" & g_GoProject.GoUID & "\LM")
            CreateFolder(System.Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\GeoSync Go\GsGo\" & g_GoProject.GoUID & "\LR")
            CreateFolder(System.Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\GeoSync Go\GsGo\" & g_GoProject.GoUID & "\LRM")


            ' These defaults under Documents are replaced below when a media preference is set.
            g_RootMediaMapFolder = System.Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\GeoSync Go\GsGo\" & g_GoProject.GoUID & "\LM"
            g_RootMediaRepFolder = System.Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\GeoSync Go\GsGo\" & g_GoProject.GoUID & "\LR"
            g_RootMediaRepMFolder = System.Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\GeoSync Go\GsGo\" & g_GoProject.GoUID & "\LRM"

            Dim strPath As String = ""
            ' GetSetting reads the per-user VB program settings in the registry. A non-empty
            ' RootMediaPath moves all three media folders under that root and also creates Map and
            ' Report subfolders in LM there.
            If GetSetting("GeoSyncGo", "Preferences", "RootMediaPath", "") <> "" Then
                strPath = GetSetting("GeoSyncGo", "Preferences", "RootMediaPath", "")
                strPath = strPath.TrimEnd("\")
                CreateFolder(strPath & "\GeoSync Go")
                CreateFolder(strPath & "\GeoSync Go\GsGo")

                CreateFolder(strPath & "\GeoSync Go\GsGo\" & g_GoProject.GoUID)
                CreateFolder(strPath & "\GeoSync Go\GsGo\" & g_GoProject.GoUID & "\LM")
                CreateFolder(strPath & "\GeoSync Go\GsGo\" & g_GoProject.GoUID & "\LM\Map")
                CreateFolder(strPath & "\GeoSync Go\GsGo\" & g_GoProject.GoUID & "\LM\Report")
                CreateFolder(strPath & "\GeoSync Go\GsGo\" & g_GoProject.GoUID & "\LR")
                CreateFolder(strPath & "\GeoSync Go\GsGo\" & g_GoProject.GoUID & "\LRM")
                g_RootMediaMapFolder = strPath & "\GeoSync Go\GsGo\" & g_GoProject.GoUID & "\LM"
                g_RootMediaRepFolder = strPath & "\GeoSync Go\GsGo\" & g_GoProject.GoUID & "\LR"
                g_RootMediaRepMFolder = strPath & "\GeoSync Go\GsGo\" & g_GoProject.GoUID & "\LRM"

            End If

            ' Checked after RootMediaPath, so it wins: the map folder becomes the given path
            ' itself, while the two report folders are built beneath it and are not created here.
            If GetSetting("GeoSyncGo", "Preferences", "RootMediaPathUser", "") <> "" Then
                strPath = GetSetting("GeoSyncGo", "Preferences", "RootMediaPathUser", "")
                g_RootMediaMapFolder = strPath
                g_RootMediaRepFolder = strPath & "\GeoSync Go\GsGo\" & g_GoProject.GoUID & "\LR"
                g_RootMediaRepMFolder = strPath & "\GeoSync Go\GsGo\" & g_GoProject.GoUID & "\LRM"
            End If
            GetAddressSearchList()

            CreateFolder(g_RootWebIDPath & "\GeoSearchLayers")
            CreateFolder(g_RootWebIDPath & "\insp")
            CreateFolder(g_RootWebIDPath & "\insp_sent")
            CreateFolder(g_RootWebIDPath & "\MediaSend")
            CreateFolder(g_RootWebIDPath & "\Reports")
            CreateFolder(g_RootWebIDPath & "\SQLLayers")
            ' Only non-manager sessions get a Forms folder.
            If g_IsManager = False Then
                CreateFolder(g_RootWebIDPath & "\Forms")
            End If

            Return True


        Catch ex As Exception
            Return False
        End Try
    End Function

    Friend Function SendSignInMessage()
        Try

        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Creates and connects the blob service on first use. A query result other than Nothing signs
    ''' the user in, except for the one support WebID compared below. That WebID also needs
    ''' g_IsAdminUser and a password equal to the loaded user's. A failed connection shows a message
    ''' and the query is still attempted; any exception there returns False.
    ''' </summary>
    Friend Function AuthenticateAzureUser(ByVal argUserID As String, ByVal argPassword As String) As Boolean
        Try
            If g_Blob Is Nothing Then
                g_Blob = New GeoSyncGo.GsGoBlobService
                g_Blob.ConnecttoAzure()
            End If

        Catch ex As Exception
            g_LastErrorMsg = ex.Message
            MsgBox("Could not connect to BlobService")
        End Try

        Try
            If g_Blob.QueryGoUserbyWebID(argUserID, argPassword) IsNot Nothing Then
                If argUserID = "support@vendor.example" Then
                    If g_IsAdminUser = True Then
                        If g_Blob.GoUser.Password = argPassword Then
                            Return True
                        Else
                            Return False
                        End If
                    Else
                        Return False
                    End If
                End If

                Return True
            Else
                Return False
            End If


        Catch ex As Exception
            Return False
        End Try


    End Function

    Friend Function AuthenticateUser(ByVal argUserId As String, ByVal argPassword As String) As Boolean

        Try
            ' Quotes are doubled in both literals, and only rows with gowebactive = 1 count, so an
            ' inactive WebID fails like a wrong password.
            Dim sql As String = "select * from gowebid " & _
                "where webid = '" & Replace(argUserId, "'", "''") & "' and password = '" & _
                Replace(argPassword, "'", "''") & "' "
            sql = sql & " and gowebactive = 1"

            Dim ds As DataSet
            ds = g_Web.GetOdbcDataSet("DSN=GsGo;uid=<user>;pwd=<password>;", sql, "GoWebid", "")

            If ds Is Nothing Then
                Return False
            End If
            If ds.Tables(0).Rows.Count = 0 Then
                Return False
            End If

            ' A new GoUser is filled from the first matching row. webid, the names and devicecnt
            ' are assigned as they are, so a DBNull there throws and the Catch returns False. uid
            ' and expires become empty strings through ToString.
            g_GoUser = Nothing
            g_GoUser = New GoUser

            With g_GoUser
                .WebID = ds.Tables(0).Rows(0)("webid")
                .FirstName = ds.Tables(0).Rows(0)("firstname")
                .LastName = ds.Tables(0).Rows(0)("lastname")
                .UID = ds.Tables(0).Rows(0)("uid").ToString
                .Expires = ds.Tables(0).Rows(0)("expires").ToString
                .DeviceCnt = ds.Tables(0).Rows(0)("devicecnt")
            End With


            SendSignInMessage()

            Return True
        Catch ex As Exception

            Return False
        End Try

    End Function

    ''' <summary>
    ''' Copies only the defaultsymbol entry from the second table of the plain gosettings.xml into
    ''' the DefaultSymbol preference. A missing file does nothing and any error is ignored.
    ''' </summary>
    Friend Sub LoadProjectSettings()
        Try
            Dim path As String = g_RootWebIDPath & "\gosettings.xml"
            If IO.File.Exists(path) Then
                Dim ds As New DataSet
                ds.ReadXml(path, XmlReadMode.ReadSchema)
                For Each row As Object In ds.Tables(1).Rows
                    Dim strField As String = row(0).ToString.ToLower
                    Select Case strField
                        Case "defaultsymbol"
                            SaveSetting("GeoSyncGo", "Preferences", "DefaultSymbol", row(1))
                    End Select
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub

End Module
