' Keeps a local folder per map item in step with blob storage under "lm/map/<id>", and writes an
' item's reports to disk as XML files. SyncDataset walks a table of item IDs, reporting progress,
' and hands each ID to SyncMapMedia or SyncMapReportsDown according to the sync type. SyncMapMedia
' uploads new or changed local files, then downloads cloud blobs and rewrites the gssync.go.txt
' manifest of "folder\name;etag" entries joined by "|". SyncFileFound reads that manifest to map a
' local file to its "[guid]"-prefixed cloud name and last recorded ETag. IsPathInFolder keeps
' every path written during a download inside the target folder.
Imports PrivoVia.GeoSyncGo
Imports System.Data.SqlClient
Imports System.IO
Imports System.Xml
Imports System.Collections.Specialized
Imports Microsoft.WindowsAzure


Public Class clsSyncMedia
    ''' <summary>
    ''' Chooses the passes in SyncMapMedia: 0 runs the local-to-cloud upload and then the
    ''' cloud-to-local download, 2 runs only the upload, and 1 runs only the download. Any other
    ''' value runs neither pass.
    ''' </summary>
    Friend SyncOption As Integer = 0
    ''' <summary>
    ''' Overwritten by each SyncDataset call. Only the exact, case-sensitive value "media" routes
    ''' rows to SyncMapMedia; any other value sends them to SyncMapReportsDown.
    ''' </summary>
    Friend SyncType As String = "media"

    ''' <summary>
    ''' Raised once per row with the percent done and True, then once with 0 and False when the run
    ''' ends or fails, so listeners can hide their indicator.
    ''' </summary>
    Friend Event ProgressPCT(argPCT As Integer, argVisible As Boolean)
    ''' <summary>
    ''' When True, the download pass deletes each blob after handling it, including ones left alone
    ''' as unchanged, but not ones skipped by the path check.
    ''' </summary>
    Friend DeletefromCloud As Boolean = False

    ''' <summary>
    ''' Each row of the first table must carry a "muid_g" column, whose value names both the local
    ''' subfolder and the cloud prefix. Any exception stops the remaining rows and only resets
    ''' progress.
    ''' </summary>
    Friend Sub SyncDataset(argDS As DataSet, argLocalFolder As String, argSyncType As String)
        Try
            Dim Count As Integer
            Dim ProjTotal As Integer
            Dim mRow As DataRow

            ProjTotal = argDS.Tables(0).Rows.Count

            SyncType = argSyncType

            ' Non-manager devices first look up their device record, then look up the project user
            ' through that device's WebID, before any item is synced.
            If (g_IsManager = False) Then
                Dim lGDev As GoPDeviceEntity
                lGDev = g_Blob.QueryGoDevice(DeviceID:=g_DeviceID, argGoProjectID:=g_GoProject.GoProjectID)
                g_Blob.QueryGoUser(argGoWebID:=lGDev.WebID, argGoUserID:=g_GoProject.GoUID)
                If (g_Blob.GoUser Is Nothing) Then
                End If
            End If

            For Each mRow In argDS.Tables(0).Rows
                Count = Count + 1
                ' The percent is taken after incrementing, so with 3 rows the events carry 33, 67
                ' and 100. An empty table skips the loop and never divides by zero.
                RaiseEvent ProgressPCT(CInt(Count / ProjTotal * 100), True)
                If (SyncType = "media") Then
                    SyncMapMedia(CStr(mRow.Item("muid_g")), argLocalFolder)
                Else
                    SyncMapReportsDown(CStr(mRow.Item("muid_g")), argLocalFolder)
                End If

            Next
            RaiseEvent ProgressPCT(0, False)

        Catch ex As Exception
            RaiseEvent ProgressPCT(0, False)
        End Try

    End Sub
    ''' <summary>
    ''' Writes each report linked to the item as "&lt;ReportID&gt;.go.report.xml" in a subfolder
    ''' named after the item, replacing files of the same name. Nothing is written when the blob
    ''' store is not connected. Any exception ends the method silently, and the remaining reports
    ''' are not written.
    ''' </summary>
    Friend Sub SyncMapReportsDown(argMUIDG As String, argLocalFolder As String)
        Try
            Dim DSFile As DataSet
            If (g_Blob.IsConnected = True) Then
                Dim FolderName As String
                Dim strFolderRoot As String
                Dim strXMLFile As String
                Dim mylist As List(Of GoReportEntity)
                FolderName = CheckforSlash(argLocalFolder)
                strFolderRoot = FolderName & argMUIDG
                strXMLFile = ""

                CreateFolder(strFolderRoot)
                mylist = g_Blob.QueryGoReportsbyLinkID(argGoProjectID:=g_GoProject.GoProjectID, argLinkID:=argMUIDG)

                For Each myGoReport As GoReportEntity In mylist
                    strXMLFile = myGoReport.ReportID & ".go.report.xml"
                    ' Skips a report whose ID would place the file outside the item folder, for
                    ' example an ID containing "..\".
                    If (IsPathInFolder(strFolderRoot, CheckforSlash(strFolderRoot) & strXMLFile) = False) Then
                        Continue For
                    End If
                    ' The stored XML is URI-escaped. Unescaping it and loading it into a DataSet
                    ' lets WriteXml with WriteSchema emit the schema inline, so the file reads
                    ' back as typed tables.
                    Dim sr As New System.IO.StringReader(System.Uri.UnescapeDataString(myGoReport.ReportXML))
                    DSFile = New DataSet
                    DSFile.ReadXml(sr)
                    DSFile.WriteXml(CheckforSlash(strFolderRoot) & strXMLFile, XmlWriteMode.WriteSchema)
                    DSFile.Dispose()
                    DSFile = Nothing
                Next
            End If


        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Does nothing unless the blob store is connected. With option 0 the upload runs first, so
    ''' local changes reach the cloud before the listing is pulled down. Exceptions abandon the rest
    ''' of both passes silently.
    ''' </summary>
    Friend Sub SyncMapMedia(argMUIDG As String, argLocalFolder As String)
        If (g_Blob.IsConnected = True) Then
            Try
                Dim strTopFilename As String = ""
                Dim strTopFoldername As String = ""

                Dim strMapLocationCloud As String
                Dim strMapLocal As String
                Dim localFileArray As String()
                Dim localFoldersArray As String()

                Dim localFolderName As String

                Dim strlocalTopFileName As String = ""
                Dim strlocalFileName As String = ""
                Dim strlocalFolderName As String = ""

                Dim strBlobETAG As String = ""
                Dim strBlobCloudName As String = ""

                Dim strArray As List(Of String)
                Dim strFoldernameCloud As String = ""

                Dim strContent As String = ""

                Dim mylist As List(Of GoCloudBlob)
                Dim col As NameValueCollection
                ' The cloud prefix and local folder share the item ID: ID "abc" maps "lm/map/abc"
                ' to "<local>\abc". The local folder is created first so GetFiles does not fail on
                ' a new item.
                strMapLocationCloud = "lm/map/" & argMUIDG
                strMapLocal = CheckforSlash(argLocalFolder) & argMUIDG
                CreateFolder(strMapLocal)
                localFileArray = Directory.GetFiles(strMapLocal)

                strBlobETAG = ""
                strBlobCloudName = ""
                strArray = New List(Of String)
                localFolderName = ""
                If (SyncOption = 0 Or SyncOption = 2) Then 'Synch from Local
                    'First deal with files only

                    For Each itm In localFileArray
                        GetFileName(fName:=itm, ReturnPath:=strTopFoldername, ReturnName:=strTopFilename)
                        ' The manifest itself is never uploaded.
                        If (strTopFilename.ToLower <> "gssync.go.txt") Then

                            ' For a known file, it uploads only when the cloud blob's ETag no
                            ' longer equals the one recorded in the manifest, and it keeps the
                            ' existing "[guid]" cloud name.
                            If (SyncFileFound(argFile:=itm, argRoot:=strMapLocal, argSubFolder:="root", retETAG:=strBlobETAG, retCloudName:=strBlobCloudName) = True) Then
                                strTopFilename = strBlobCloudName
                                If (g_Blob.TestBlobETAG(argFolder:=strMapLocationCloud & "/" & strBlobCloudName, argETAG:=strBlobETAG) = True) Then
                                    'it has not changed or been modified, so no need to deal with it
                                Else
                                    'Need to upload file
                                    strTopFilename = strTopFoldername & strBlobCloudName
                                    g_Blob.UploadTo(argBlobLocation:=strMapLocationCloud.ToLower, argStreamFrom:=strTopFilename.ToLower, argSubFolder:="root")
                                End If

                            Else    'need to create new file
                                ' A file the manifest does not know gets a fresh "[guid]" prefix,
                                ' so a new upload never reuses an existing blob name.
                                strTopFilename = "[" & Guid.NewGuid.ToString & "]" & strTopFilename
                                strTopFilename = strTopFoldername & strTopFilename
                                g_Blob.UploadTo(argBlobLocation:=strMapLocationCloud.ToLower, argStreamFrom:=strTopFilename.ToLower, argSubFolder:="root")
                            End If
                        End If

                    Next

                    '****************************************************


                    localFoldersArray = Directory.GetDirectories(strMapLocal)

                    ' Only one level of subfolders is visited. Each subfolder's name becomes the
                    ' upload's folder and the first path segment matched in the manifest.
                    For Each fldr In localFoldersArray
                        GetFileName(fName:=fldr, ReturnPath:=strlocalFileName, ReturnName:=strlocalFolderName)
                        'now loop through each
                        'get a list of files in each folder
                        'upload files in each folder
                        localFileArray = Directory.GetFiles(fldr)

                        For Each itm In localFileArray
                            GetFileName(fName:=itm, ReturnPath:=strlocalTopFileName, ReturnName:=strlocalFileName)
                            strBlobCloudName = ""
                            strBlobETAG = ""

                            ' Same rules as for top-level files, but the manifest entry must also
                            ' carry this subfolder's name.
                            If (SyncFileFound(argFile:=itm, argRoot:=strMapLocal, argSubFolder:=strlocalFolderName, retETAG:=strBlobETAG, retCloudName:=strBlobCloudName) = True) Then
                                strlocalFileName = strBlobCloudName
                                If (g_Blob.TestBlobETAG(argFolder:=strMapLocationCloud & "\" & strBlobCloudName, argETAG:=strBlobETAG) = True) Then
                                    'it has not changed or been modified, so no need to deal with it

                                Else
                                    'Need to upload file
                                    strlocalFileName = strlocalTopFileName & strBlobCloudName
                                    g_Blob.UploadTo(argBlobLocation:=strMapLocationCloud.ToLower, argStreamFrom:=strlocalFileName.ToLower, argSubFolder:=strlocalFolderName.ToLower)
                                End If
                            Else
                                'need to create new file
                                strlocalFileName = "[" & Guid.NewGuid.ToString & "]" & strlocalFileName
                                strlocalFileName = strlocalTopFileName & strlocalFileName
                                g_Blob.UploadTo(argBlobLocation:=strMapLocationCloud.ToLower, argStreamFrom:=strlocalFileName.ToLower, argSubFolder:=strlocalFolderName.ToLower)
                            End If

                        Next
                    Next

                End If
                If (SyncOption = 0 Or SyncOption = 1) Then 'Synch from Cloud
                    mylist = g_Blob.QueryBlobs(argFolderPath:=strMapLocationCloud)

                    For Each itm In mylist

                        ' FetchAttributes loads the blob's metadata and properties. The
                        ' "foldername" value says which local subfolder the blob belongs in;
                        ' "root" means the item folder itself.
                        itm.Blob.FetchAttributes()
                        col = itm.Blob.Metadata
                        strFoldernameCloud = col("foldername")
                        Dim strLocalTarget As String = strMapLocal
                        If (strFoldernameCloud Is Nothing = False AndAlso strFoldernameCloud <> "root") Then
                            strLocalTarget = strMapLocal & "\" & strFoldernameCloud
                        End If
                        ' Both the raw blob name and its stripped local name must resolve inside
                        ' the item folder. Otherwise the blob is skipped and gets no manifest
                        ' entry and no deletion.
                        If (IsPathInFolder(strMapLocal, strLocalTarget & "\" & itm.Name) = False OrElse IsPathInFolder(strMapLocal, strLocalTarget & "\" & StripBlobName(itm.Name)) = False) Then
                            Continue For
                        End If
                        ' Every blob that passes the path check is recorded with its current ETag,
                        ' whether or not it is downloaded, so the rebuilt manifest mirrors the
                        ' cloud listing.
                        If (strFoldernameCloud Is Nothing = False) Then
                            'deal with folders
                            strArray.Add(strFoldernameCloud & "\" & itm.Name & ";" & itm.Blob.Properties.ETag)

                            If (strFoldernameCloud = "root") Then
                                ' An existing local file is never overwritten here; changes to it
                                ' go through the upload pass. A missing file that the manifest
                                ' records with the same ETag is not fetched again.
                                If (File.Exists(strMapLocal & "\" & StripBlobName(itm.Name)) = False) Then
                                    If (SyncFileFound(argFile:=strMapLocal & "\" & StripBlobName(itm.Name), argRoot:=strMapLocal, argSubFolder:="root", retETAG:=strBlobETAG, retCloudName:=strBlobCloudName) = True) Then
                                        If (strBlobETAG <> itm.Blob.Properties.ETag) Then
                                            ' The blob arrives under its "[guid]" name and is then
                                            ' moved to the stripped name, so "[guid]a.jpg" becomes
                                            ' "a.jpg".
                                            g_Blob.DownloadTo(argBlobLocation:=strMapLocationCloud.ToLower, argStream:=itm.Name.ToLower, argLocalFolder:=strMapLocal.ToLower)
                                            MoveFile(source:=strMapLocal & "\" & itm.Name, dest:=strMapLocal & "\" & StripBlobName(itm.Name))
                                        End If
                                    Else
                                        g_Blob.DownloadTo(argBlobLocation:=strMapLocationCloud.ToLower, argStream:=itm.Name.ToLower, argLocalFolder:=strMapLocal.ToLower)
                                        MoveFile(source:=strMapLocal & "\" & itm.Name, dest:=strMapLocal & "\" & StripBlobName(itm.Name))
                                    End If
                                End If
                            Else
                                ' Subfolder blobs follow the same rules inside
                                ' strMapLocal\<foldername>. The folder is created first so the
                                ' download has a target.
                                CreateFolder(argPath:=strMapLocal & "\" & strFoldernameCloud)
                                If (File.Exists(strMapLocal & "\" & strFoldernameCloud & "\" & StripBlobName(itm.Name)) = False) Then
                                    If (SyncFileFound(argFile:=strMapLocal & "\" & strFoldernameCloud & "\" & StripBlobName(itm.Name), argRoot:=strMapLocal, argSubFolder:=strFoldernameCloud, retETAG:=strBlobETAG, retCloudName:=strBlobCloudName) = True) Then
                                        If (strBlobETAG <> itm.Blob.Properties.ETag) Then
                                            g_Blob.DownloadTo(argBlobLocation:=strMapLocationCloud.ToLower, argStream:=itm.Name.ToLower, argLocalFolder:=strMapLocal & "\" & strFoldernameCloud)
                                            MoveFile(source:=strMapLocal & "\" & strFoldernameCloud & "\" & itm.Name, dest:=strMapLocal & "\" & strFoldernameCloud & "\" & StripBlobName(itm.Name))
                                        End If
                                    Else
                                        g_Blob.DownloadTo(argBlobLocation:=strMapLocationCloud.ToLower, argStream:=itm.Name.ToLower, argLocalFolder:=strMapLocal & "\" & strFoldernameCloud)
                                        MoveFile(source:=strMapLocal & "\" & strFoldernameCloud & "\" & itm.Name, dest:=strMapLocal & "\" & strFoldernameCloud & "\" & StripBlobName(itm.Name))
                                    End If
                                End If
                            End If
                        Else
                            'here it is a file
                            strFoldernameCloud = "root"
                            ' Blobs without a "foldername" value are recorded under "root". The
                            ' existence test here uses the blob name as stored in the cloud.
                            strArray.Add(strFoldernameCloud & "\" & itm.Name & ";" & itm.Blob.Properties.ETag)
                            If (File.Exists(strMapLocal & "\" & itm.Name) = False) Then
                                If (SyncFileFound(argFile:=strMapLocal & "\" & StripBlobName(itm.Name), argRoot:=strMapLocal, argSubFolder:="root", retETAG:=strBlobETAG, retCloudName:=strBlobCloudName) = True) Then
                                    If (strBlobETAG <> itm.Blob.Properties.ETag) Then
                                        g_Blob.DownloadTo(argBlobLocation:=strMapLocationCloud.ToLower, argStream:=itm.Name.ToLower, argLocalFolder:=strMapLocal.ToLower)
                                        MoveFile(source:=strMapLocal & "\" & itm.Name, dest:=strMapLocal & "\" & StripBlobName(itm.Name))
                                    End If
                                Else
                                    g_Blob.DownloadTo(argBlobLocation:=strMapLocationCloud.ToLower, argStream:=itm.Name.ToLower, argLocalFolder:=strMapLocal.ToLower)
                                    MoveFile(source:=strMapLocal & "\" & itm.Name, dest:=strMapLocal & "\" & StripBlobName(itm.Name))
                                End If
                            End If
                        End If

                        'Permanently remove the blobs
                        If (Me.DeletefromCloud = True) Then
                            g_Blob.DeleteBlob(AccountName:="", argBlobName:=itm.Blob.Name)
                        End If

                    Next
                    ' Entries are joined with a trailing "|", for example
                    ' "root\[guid]a.jpg;etag1|pics\[guid]b.jpg;etag2|". The manifest is written
                    ' only after the loop, so SyncFileFound calls during this pass still see the
                    ' previous run's entries.
                    strContent = ""
                    For Each itm In strArray
                        strContent = strContent & itm & "|"
                    Next


                    ' The manifest is written under g_RootMediaMapFolder rather than
                    ' argLocalFolder. With SyncOption 2 this line is never reached, so the
                    ' manifest is not rewritten.
                    File.WriteAllText(CheckforSlash(g_RootMediaMapFolder) & argMUIDG & "\gssync.go.txt", strContent)

                End If

            Catch ex As Exception

            End Try
        End If
    End Sub
    ''' <summary>
    ''' Looks up a local file in the manifest at argRoot and, on a match, returns True with the
    ''' recorded ETag and the full cloud name. Without a manifest it returns False with the plain
    ''' file name and an empty ETag. Any other miss leaves both ByRef values as they were.
    ''' </summary>
    Private Function SyncFileFound(argFile As String, argRoot As String, argSubFolder As String, ByRef retETAG As String, ByRef retCloudName As String) As Boolean
        Try
            Dim strArray As String()
            Dim strFolderInfo As String()
            Dim strFoldername As String = ""
            Dim strFilename As String = ""
            Dim strRoot As String = ""

            GetFileName(fName:=argFile, ReturnPath:=strFoldername, ReturnName:=strFilename)
            strRoot = CheckforSlash(argRoot)
            If (File.Exists(strRoot & "\" & "gssync.go.txt") = True) Then
                Dim strSync As String
                strSync = File.ReadAllText(strRoot & "\" & "gssync.go.txt")
                strArray = strSync.Split("|"c)

            Else
                retCloudName = strFilename
                retETAG = ""
                Return False
            End If

            ' The empty entry after the final "|" has no "\" segment. Indexing it throws, and the
            ' Catch returns the same False a plain miss would.
            For Each itm As String In strArray
                strFolderInfo = itm.Split(";"c)
                Dim strfolderPath() As String
                strfolderPath = strFolderInfo(0).Split("\"c)
                ' Matching ignores case and needs the whole name, alone or after the "[guid]"
                ' prefix; the first entry wins. Local "a.jpg" matches "[guid]a.jpg" but not
                ' "[guid]ba.jpg".
                If (strfolderPath(1).ToLower = strFilename.ToLower OrElse strfolderPath(1).ToLower.EndsWith("]" & strFilename.ToLower) = True) Then
                    ' The subfolder comparison ignores case and uses "root" for top-level files.
                    If (argSubFolder.ToLower = strfolderPath(0).ToLower) Then
                        retETAG = strFolderInfo(1)
                        retCloudName = strfolderPath(1)
                        Return True
                    End If
                End If
            Next
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Resolves both paths to full form and requires argPath to start with argFolder plus a
    ''' separator, so "C:\maps\ab" does not admit "C:\maps\abc\x". The comparison ignores case. A
    ''' path that GetFullPath rejects counts as outside.
    ''' </summary>
    Private Function IsPathInFolder(argFolder As String, argPath As String) As Boolean
        Try
            Dim strBase As String = Path.GetFullPath(argFolder)
            If (strBase.EndsWith(Path.DirectorySeparatorChar.ToString) = False) Then
                strBase = strBase & Path.DirectorySeparatorChar
            End If
            Return Path.GetFullPath(argPath).StartsWith(strBase, StringComparison.OrdinalIgnoreCase)
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Reverse lookup: given a cloud name, it returns that entry's lowercased subfolder and its
    ''' ETag from the manifest. Matching is exact apart from case, with no "[guid]" suffix rule, and
    ''' a miss leaves retSubFolder unchanged.
    ''' </summary>
    Private Function SyncFileFound2(argCloudFile As String, argRoot As String, ByRef retSubFolder As String, ByRef retETAG As String) As Boolean
        Try
            Dim strArray As String()
            Dim strFolderInfo As String()
            Dim strFoldername As String = ""
            Dim strFilename As String = ""
            Dim strRoot As String = ""

            strRoot = CheckforSlash(argRoot)
            If (File.Exists(strRoot & "\" & "gssync.go.txt") = True) Then
                Dim strSync As String
                strSync = File.ReadAllText(strRoot & "\" & "gssync.go.txt")
                strArray = strSync.Split("|"c)

            Else

                retETAG = ""
                Return False
            End If
            Dim strfolderPath() As String
            For Each itm As String In strArray
                strFolderInfo = itm.Split(";"c)

                strfolderPath = strFolderInfo(0).Split("\"c)
                If (strfolderPath(1).ToLower = argCloudFile.ToLower) Then
                    retSubFolder = strfolderPath(0).ToLower
                    retETAG = strFolderInfo(1)
                    Return True
                End If
            Next
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function


End Class
