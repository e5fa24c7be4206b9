' GsGoBlobService, the program's cloud class.
' Needs 002's <InternalsVisibleTo Include="PrivoVia.Tests" /> (entity keys, GoUser's session
' fields and modGeoSyncGo are Friend) and the stubs 002 references (StorageClient, SimpleCrypto).
' Each test keeps its cloud in a new folder (GSGO_CLOUD); the collection "PrivoVia globals"
' (Collection.vb) runs the tests that touch g_Blob one at a time.
Imports PrivoVia
Imports PrivoVia.GeoSyncGo

<Collection("PrivoVia globals")>
Public Class GsGoBlobServiceTests

    ''' <summary>
    ''' Each test gets its own temp folder for local files and for the cloud folder. xUnit builds a
    ''' new class instance for every test, so the folder name is unique per test.
    ''' </summary>
    Private ReadOnly m_Folder As String

    Public Sub New()
        m_Folder = Path.Combine(Path.GetTempPath(), "GsGo11_" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(m_Folder)
        ' Pointing GSGO_CLOUD at a fresh subfolder means each test starts with no accounts,
        ' projects, reports or blobs left by an earlier test.
        Environment.SetEnvironmentVariable("GSGO_CLOUD", Path.Combine(m_Folder, "Cloud"))
        ' Cleared so a session left by an earlier test cannot pass for this one.
        ' AuthenticateAzureUser sets g_Blob again on sign-in.
        modGeoSyncGo.g_Blob = Nothing
    End Sub

    ''' <summary>
    ''' An account as the admin tool makes it (frmManageContainers.butAdd_Click): AddGoContainer,
    ''' read back, filled with the free plan, 100 MB and the password CHANGE_ME as salt and PBKDF2
    ''' hash, stored with UpdateGoContainer. Returns the GoUID.
    ''' </summary>
    Private Shared Function AddAccount(ByVal argWebID As String, Optional ByVal argPlan As String = "free", Optional ByVal argExpires As String = "1/1/2050") As String
        ' A separate service instance plays the admin tool, so creating the account leaves the
        ' signed-in g_Blob untouched.
        Dim admin As New GsGoBlobService
        Assert.True(admin.ConnecttoAzure())
        ' The random GUID becomes the account's GoUID. The sign-in test later compares it with
        ' g_Blob.GoUID.
        Dim id1 As String = Guid.NewGuid.ToString
        Assert.True(admin.AddGoContainer(argWebID, id1))
        Dim ent1 As GoContainerEntity = admin.QueryGoUser(argWebID, id1)
        With ent1
            .GoEmail = argWebID
            .GoPlan = argPlan
            .IxtaVikType = "cw"
            .Password = "CHANGE_ME"
            .IsActive = True
            .Storage = 100000000
            .Expires = argExpires
            .Description = "New Account"
            .UsedStorage = 0
            ' The salt and PBKDF2 hash come from the same literal that SignIn passes, so sign-in
            ' succeeds only with exactly that password.
            Dim sp As New SimpleCrypto.PBKDF2
            .Salt = sp.GenerateSalt
            .SecurePassword = sp.Compute("CHANGE_ME", .Salt)
        End With
        Assert.True(admin.UpdateGoContainer(ent1))
        ' Returned so a test can look the account up by WebID and GoUID.
        Return id1
    End Function

    ''' <summary>Signs in as LoginForm1 does (AuthenticateAzureUser) and returns g_Blob.</summary>
    Private Shared Function SignIn(ByVal argWebID As String) As GsGoBlobService
        ' Asserted, so a failed sign-in stops the test here rather than handing back a g_Blob with
        ' no user.
        Assert.True(modGeoSyncGo.AuthenticateAzureUser(argWebID, "CHANGE_ME"))
        Return modGeoSyncGo.g_Blob
    End Function

    <Fact>
    Public Sub Account_FromAdminTool_SignsInWithItsPasswordOnly()
        Dim id1 As String = AddAccount("ann@example.org")

        ' The password check is case-sensitive. The lower-cased password fails, and g_Blob then
        ' exists but holds no GoUser.
        Assert.False(modGeoSyncGo.AuthenticateAzureUser("ann@example.org", "change_me"))
        Assert.Null(modGeoSyncGo.g_Blob.GoUser)
        Assert.True(modGeoSyncGo.AuthenticateAzureUser("ann@example.org", "CHANGE_ME"))
        Assert.Equal(id1, modGeoSyncGo.g_Blob.GoUID)
        Assert.Equal("New Account", modGeoSyncGo.g_Blob.GoUser.Description)

        ' QueryGoUser: by e-mail and password, or by WebID and the account's GoUID.
        Dim blob As New GsGoBlobService
        blob.ConnecttoAzure()
        ' The second argument works as either a password or a GoUID. The right password or the
        ' account's own GoUID finds the account; a wrong password, or a GoUID paired with another
        ' e-mail, gives Nothing.
        Assert.NotNull(blob.QueryGoUser("ann@example.org", "CHANGE_ME"))
        Assert.Null(blob.QueryGoUser("ann@example.org", "wrong"))
        Assert.Null(blob.QueryGoUser("bob@example.org", id1))
        Assert.Equal(id1, blob.QueryGoUser("ann@example.org", id1).GoUID())
    End Sub

    <Fact>
    Public Sub ExpiredAccount_IsReportedAndMayNotUpload()
        ' Three accounts separate the plan from the date: pro expired yesterday, free expired
        ' yesterday, and pro due in 30 days.
        AddAccount("old@example.org", "pro", Date.Now.AddDays(-1).ToString)
        AddAccount("free@example.org", "free", Date.Now.AddDays(-1).ToString)
        AddAccount("paid@example.org", "pro", Date.Now.AddDays(30).ToString)
        Dim blob As New GsGoBlobService
        blob.ConnecttoAzure()

        ' These checks pin down the rule: a past Expires date counts only on a non-free plan. An
        ' address with no account at all is reported as expired.
        Assert.True(blob.HasAccountExpired("old@example.org", ""))
        Assert.False(blob.HasAccountExpired("free@example.org", ""))
        Assert.False(blob.HasAccountExpired("paid@example.org", ""))
        Assert.True(blob.HasAccountExpired("nobody@example.org", ""))

        Dim lFile As String = Path.Combine(m_Folder, "a.txt")
        File.WriteAllText(lFile, "x")
        Assert.True(SignIn("old@example.org").GoUser.IsExpired)
        ' An expired session is flagged at sign-in, and UploadTo refuses to write for it.
        Assert.False(modGeoSyncGo.g_Blob.UploadTo("dashboard", lFile, ""))
        ' Over its quota, a paid account may not upload either.
        Dim paid As GsGoBlobService = SignIn("paid@example.org")
        Assert.True(paid.UploadTo("dashboard", lFile, ""))
        ' Setting the used space one byte over Storage (100000000 + 1) is enough to set
        ' IsOutofSpace. It blocks an upload that succeeded a moment earlier.
        paid.UpdateUserSpace(paid.GoUser.Storage + 1)
        Assert.True(paid.GoUser.IsOutofSpace)
        Assert.False(paid.UploadTo("dashboard", lFile, ""))
    End Sub

    <Fact>
    Public Sub Project_WithAssignedForm_IsListedBack()
        AddAccount("pat@example.org")
        Dim blob As GsGoBlobService = SignIn("pat@example.org")

        ' A project as frmAddPublicMap adds it, a form as frmManageForms adds it.
        Assert.True(blob.AddGoProject("p-1001"))
        Dim ent As GoProjectEntity = blob.QueryGoProject("p-1001")
        ent.Description = "Hydrants"
        ent.IsActive = 1
        ent.WebID = blob.GoUser.WebID
        Assert.True(blob.UpdateGoProject(ent))
        Dim formID As String = Guid.NewGuid.ToString
        Assert.True(blob.AddGoForm(blob.GoUser.WebID, formID))
        Dim gform As GoFormEntity = blob.QueryGoForm(blob.GoUser.WebID, formID)
        gform.FormName = "Inspection"
        gform.FormDefinition = "<form/>"
        Assert.True(blob.UpdateGoForm(gform))

        ' Assigned as WorkflowWizard.SaveFormAssignments does, from a new entity.
        Dim PItem As New GoPFormEntity("p-1001", formID)
        PItem.FormName = gform.FormName
        PItem.FormDefinition = gform.FormDefinition
        ' A second AddGoPForm for the same project and form returns False. Adding is an insert
        ' that refuses duplicates, while UpdateGoPForm fills in the fields.
        Assert.True(blob.AddGoPForm("p-1001", PItem.FormID()))
        Assert.True(blob.UpdateGoPForm(PItem))
        Assert.False(blob.AddGoPForm("p-1001", PItem.FormID()))

        Dim project As GoProjectEntity = blob.QueryGoProjects(True).Single()
        Assert.Equal("Hydrants", project.Description)
        ' The project's form is found under the project's ID. Its name and definition were copied
        ' from the account-level form, which is still listed on its own.
        Dim pform As GoPFormEntity = blob.QueryGoPForms(project.GoProjectID()).Single()
        Assert.Equal("Inspection", pform.FormName)
        Assert.Equal("<form/>", pform.FormDefinition)
        Assert.Equal(formID, blob.QueryGoForms(blob.GoUser.WebID).Single().FormID())
    End Sub

    <Fact>
    Public Sub File_UploadedListedDownloadedTestedDeleted()
        AddAccount("fay@example.org")
        Dim blob As GsGoBlobService = SignIn("fay@example.org")
        ' VB array bounds are inclusive, so bytes(70000) holds 70001 bytes. The fixed seed 11
        ' makes the content the same on every run.
        Dim bytes(70000) As Byte
        Dim rnd As New Random(11)
        rnd.NextBytes(bytes)
        Dim lFile As String = Path.Combine(m_Folder, "photo.jpg")
        File.WriteAllBytes(lFile, bytes)

        ' As frmDesktop.AddtoCloud: into the feature's media folder.
        Assert.True(blob.UploadTo("lm/abc-123", lFile, ""))
        Dim listed As GoCloudBlob = blob.QueryBlobs("lm/abc-123").Single()
        Assert.Equal("photo.jpg", listed.Name)
        Assert.Equal(CLng(bytes.Length), listed.Blob.Properties.Length)
        ' QueryBlobsFolders returns only the next path segment under the prefix, here abc-123.
        Assert.Equal({"abc-123"}, blob.QueryBlobsFolders("lm").ToArray())

        Dim lDown As String = Path.Combine(m_Folder, "down")
        Assert.True(blob.DownloadTo("lm/abc-123", listed.Name, lDown))
        Assert.Equal(bytes, File.ReadAllBytes(Path.Combine(lDown, "photo.jpg")))

        Dim etag As String = listed.Blob.Properties.ETag
        ' The ETag taken at listing matches the blob as it was. After the same file is uploaded
        ' again, the test expects the old ETag check to fail.
        Assert.True(blob.TestBlobETAG("lm/abc-123/photo.jpg", etag))
        Assert.True(blob.UploadTo("lm/abc-123", lFile, ""))
        Assert.False(blob.TestBlobETAG("lm/abc-123\photo.jpg", etag))
        ' After two uploads under one name, the used space is still 70001 bytes, so an upload with
        ' the same name replaces the blob instead of adding to the total.
        Assert.Equal(CDbl(bytes.Length), blob.GetUsedAccountSpace())

        Assert.True(blob.DeleteBlob("lm/abc-123", "photo.jpg"))
        Assert.False(blob.BlobExists("lm/abc-123", "photo.jpg"))
        ' Downloading a blob that no longer exists returns False and creates no target folder.
        Assert.False(blob.DownloadTo("lm/abc-123", "photo.jpg", lDown & "2"))
        Assert.False(Directory.Exists(lDown & "2"))
    End Sub

    <Fact>
    Public Sub MapMedia_SyncNamesAndLowerCasedPaths_AsClsSyncMedia()
        AddAccount("max@example.org")
        Dim blob As GsGoBlobService = SignIn("max@example.org")
        Dim lMap As String = Path.Combine(m_Folder, "Media", "M1")
        Directory.CreateDirectory(Path.Combine(lMap, "Pics"))
        File.WriteAllText(Path.Combine(lMap, "Pics", "Site.JPG"), "site")

        ' The cloud name gets a "[guid]" prefix and the whole path is lower-cased (Windows paths).
        Dim cloudName As String = "[" & Guid.NewGuid.ToString & "]site.jpg"
        ' The local path is lower-cased before upload; because cloudName is already lower case,
        ' the blob keeps that exact name. The third argument ends up as the blob's foldername
        ' metadata.
        Assert.True(blob.UploadTo("lm/map/m1", (lMap & "\Pics\" & cloudName).ToLower, "pics"))
        Dim item As GoCloudBlob = blob.QueryBlobs("lm/map/m1").Single()
        Assert.Equal(cloudName, item.Name)
        ' Metadata is only filled after FetchAttributes loads it from the blob.
        item.Blob.FetchAttributes()
        Assert.Equal("pics", item.Blob.Metadata("foldername"))

        ' The download writes the file under the cloud name, prefix included, into the given
        ' folder.
        Assert.True(blob.DownloadTo("lm/map/m1", item.Name, (lMap & "\Pics").ToLower))
        Assert.Equal("site", File.ReadAllText(Path.Combine(lMap, "Pics", cloudName)))
        ' An empty folder plus the blob's full name deletes the same blob as folder and name given
        ' apart.
        Assert.True(blob.DeleteBlob("", item.Blob.Name))
        Assert.Empty(blob.QueryBlobs("lm/map/m1"))
    End Sub

    <Fact>
    Public Sub Reports_ListedReadDeleted_AsClsAutoProcess()
        AddAccount("rae@example.org")
        Dim blob As GsGoBlobService = SignIn("rae@example.org")
        ' Reports as the desktop sends them (frmDesktop.SendInspections): added, then filled.
        For Each r As String() In {New String() {"r1", "f1"}, New String() {"r2", "f2"}}
            ' AddGoReport creates the entry first; QueryGoReport then fetches it so it can be
            ' filled and stored with UpdateGoReport.
            Assert.True(blob.AddGoReport("p-7", r(0)))
            Dim xReport As GoReportEntity = blob.QueryGoReport("p-7", r(0))
            xReport.FormID = r(1)
            xReport.LinkID = "muid-" & r(0)
            xReport.ReportXML = "<NewDataSet><t><value>" & r(0) & "</value></t></NewDataSet>"
            Assert.True(blob.UpdateGoReport(xReport))
        Next

        ' clsAutoProcess.m_Worker_DoWork: headers of the project, those of its form read whole,
        ' imported, then deleted from the cloud (AddODBCReport).
        Dim done As New List(Of String)
        For Each xHeader As GoReportHeaderEntity In blob.QueryGoReportHeaders("p-7")
            ' FormID is compared lower-cased, so only r1 (form f1) is read whole, collected and
            ' deleted; r2 is left in the cloud.
            If xHeader.FormID.ToLower = "f1" Then
                Dim xReport As GoReportEntity = blob.QueryGoReport("p-7", xHeader.ReportID)
                done.Add(xReport.ReportXML)
                Assert.True(blob.DeleteGoReport(xReport))
            End If
        Next
        Assert.Equal({"<NewDataSet><t><value>r1</value></t></NewDataSet>"}, done.ToArray())
        Assert.Equal("r2", blob.QueryGoReportHeaders("p-7").Single().ReportID())
        ' The remaining report can be found both through the headers and through its LinkID.
        Assert.Equal("r2", blob.QueryGoReportsbyLinkID("p-7", "muid-r2").Single().ReportID())
        ' Deleting a report that is already gone returns False.
        Assert.False(blob.DeleteGoReport(New GoReportEntity("p-7", "r1")))
    End Sub

End Class
