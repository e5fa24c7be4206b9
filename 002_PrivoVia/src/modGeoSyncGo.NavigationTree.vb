' Fills the application's navigation tree and supplies helpers used elsewhere in the module:
' choosing an ODBC connection, zipping database files, checking for support access, copying
' images, converting coordinates to map pixels and tiles, and loading query results into a
' DataSet. BuildTree reads the role flags g_IsManager and g_IsAdminUser and three separate
' account-type globals. It then adds or removes nodes in g_Tree, tagging each leaf with a
' clsScreen1 whose Type matches the node key. It calls CheckforSupport, which replaces
' g_BlobSupport and sets g_SupportDevice when the support lookup succeeds. The coordinate helpers
' depend only on their arguments, and most errors are caught locally and turned into Nothing,
' False or a message.
Imports PrivoVia.GeoSyncGo.GsGoBlobService
Imports GPSToolKit.NET
Imports GPSToolKit.NET.GPS
Imports System.Data.Services.Client
Imports PrivoVia.GeoSyncGo

Imports System.Drawing.Drawing2D
Imports ICSharpCode.SharpZipLib.Zip

Partial Module modGeoSyncGo

    ''' <summary>
    ''' Returns the stored "GsGo Cloud Connection" entry without any prompt when it is the only item
    ''' in g_ODBCList, comparing the name case-insensitively. Otherwise it shows frmODBC so the user
    ''' can pick or enter a connection.
    ''' </summary>
    Friend Function GetODBC() As ODBCConnection

        Dim tmp2 As String = ""

        Dim ods As ODBCConnection
        Dim ds As DataTable = Nothing
        Dim dt As DataTable = Nothing
        Dim SavedStatus As Boolean = False

        ' The dialog is created before the saved-connection check, so it exists even on the path
        ' that never shows it.
        Dim frmODBC As New frmODBC

        Try
            ' Any exception while inspecting the list is swallowed, which leaves SavedStatus False
            ' so the dialog path runs.
            If g_ODBCList.Count = 1 Then
                Dim odt As ODBCConnection
                odt = g_ODBCList.Item(0)
                If odt.Name.ToLower = "gsgo cloud connection" Then
                    ods = g_ODBCList.Item(0)
                    SavedStatus = True
                End If
            End If
        Catch ex As Exception
        End Try

        If SavedStatus = False Then
            Try

                Dim tmp As String = ""
                Dim tmp1 As String = ""

                Dim SQL As String = ""
                Dim Mask As String

                ' The combo list starts with a fixed "User" entry followed by every name in
                ' g_ODBCList, and index 0 makes "User" the default selection.
                frmODBC.ComboBox2.Items.Clear()
                frmODBC.ComboBox2.Items.Add("User")
                ' After the loop, ods keeps the value from the last pass, and the dialog values
                ' below are written into that same variable.
                For Each ods In g_ODBCList
                    frmODBC.ComboBox2.Items.Add(ods.Name)
                Next
                frmODBC.ComboBox2.SelectedIndex = 0
                ' ShowDialog blocks until the dialog closes, so the Cancel flag and text boxes are
                ' read only after the user has finished.
                frmODBC.ShowDialog()

                ' Only a confirmed dialog changes ods; on cancel the function returns ods as the
                ' loop left it.
                If frmODBC.Cancel = False Then
                    ods.Name = frmODBC.ComboBox2.Text
                    ods.DSN = frmODBC.txtDSN.Text
                    ods.UID = frmODBC.TextBox1.Text
                    ods.PWD = frmODBC.TextBox2.Text
                    ' The connection string uses plain DSN form; for DSN "Field", UID "u1" and PWD
                    ' "p1" it becomes "DSN=Field;UID=u1;PWD=p1;".
                    ods.CS = "DSN=" + ods.DSN + ";UID=" + ods.UID + ";PWD=" + ods.PWD + ";"

                    frmODBC.Dispose()
                    frmODBC = Nothing

                End If

                frmODBC.Dispose()
                frmODBC = Nothing
            Catch ex As Exception


            End Try
        End If

        Return ods

    End Function

    ''' <summary>
    ''' Adds the role- and type-dependent child nodes to a tree that already holds the top-level
    ''' keyed nodes "logon", "gpstools", "tools", "reports", "layers" and "map". Nodes.Item(key) returns
    ''' Nothing for a missing key. Adding under a missing parent throws, and the empty Catch then
    ''' stops the build silently, leaving the tree partly filled.
    ''' </summary>
    Public Sub BuildTree()
        Dim pNode As TreeNode
        Dim cNode As TreeNode
        Try

            ' The first top-level node gets a logon screen object only if it has none yet, so an
            ' existing tag survives a rebuild.
            pNode = g_Tree.Nodes.Item(0)

            If pNode.Tag Is Nothing Then
                Dim objLogon As New clsScreen1
                objLogon.Type = "logon"
                pNode.Tag = objLogon
            End If
            ' Storage is removed up front so that only the admin part of the manager branch can
            ' bring it back; non-manager users never see it.
            pNode = g_Tree.Nodes.Item("storage")
            If pNode Is Nothing = False Then

                g_Tree.Nodes.RemoveByKey("storage")

            End If
            ' The manager branch reads the type from g_Blob.GoUser.IxtaVikType, the review-report
            ' check reads g_GoProject.IxtaVikType, and the non-manager branch reads
            ' g_GoIxtaVikType. Changing one source does not change the others.
            If g_IsManager = True Then
                ' Unlike the other fixed parents in this branch, gpstools is checked for Nothing
                ' before use.
                pNode = g_Tree.Nodes.Item("gpstools")
                If pNode Is Nothing = False Then

                    cNode = pNode.Nodes.Add("GPS Console")
                    cNode.ImageIndex = 1
                    cNode.SelectedImageIndex = 2
                    cNode.Name = "gps"
                    Dim objGPS As clsScreen1
                    ' An existing g_GPSScreen is reused so the GPS node keeps pointing at the same
                    ' screen instance across rebuilds; a new clsScreen1 is made only when none
                    ' exists.
                    If g_GPSScreen Is Nothing Then
                        objGPS = New clsScreen1
                    Else
                        objGPS = g_GPSScreen
                    End If

                    objGPS.Type = "gps"
                    cNode.Tag = objGPS


                End If
                '------------------------------------

                If g_IsAdminUser = True Then
                    pNode = g_Tree.Nodes.Item("tools")
                    cNode = pNode.Nodes.Add("Data Manager")
                    cNode.ImageIndex = 1
                    cNode.SelectedImageIndex = 2
                    cNode.Name = "data"
                    Dim objDM As New clsScreen1
                    objDM.Type = "data"
                    cNode.Tag = objDM


                End If

                ' Lowercasing before StartsWith means any type beginning with "ma" in any case,
                ' such as "MA2", gets Create GsGo Layers only for admins, while every other type
                ' always gets it. A Nothing type throws here and the build stops.
                If g_Blob.GoUser.IxtaVikType.ToLower.StartsWith("ma") = False Then
                    pNode = g_Tree.Nodes.Item("reports")
                    cNode = pNode.Nodes.Add("Create GsGo Layers")
                    cNode.ImageIndex = 1
                    cNode.SelectedImageIndex = 2
                    cNode.Name = "buildlayers"
                    Dim objBL As New clsScreen1
                    objBL.Type = "buildlayers"
                    cNode.Tag = objBL
                Else
                    If g_IsAdminUser = True Then
                        pNode = g_Tree.Nodes.Item("reports")
                        cNode = pNode.Nodes.Add("Create GsGo Layers")
                        cNode.ImageIndex = 1
                        cNode.SelectedImageIndex = 2
                        cNode.Name = "buildlayers"
                        Dim objBL As New clsScreen1
                        objBL.Type = "buildlayers"
                        cNode.Tag = objBL
                    End If
                End If
                ' Import Media and Manage Devices are added for every manager, whatever the type
                ' or admin flag.
                pNode = g_Tree.Nodes.Item("reports")
                cNode = pNode.Nodes.Add("Import Media")
                cNode.ImageIndex = 1
                cNode.SelectedImageIndex = 2
                cNode.Name = "imp"
                Dim objIMP As New clsScreen1
                objIMP.Type = "imp"
                cNode.Tag = objIMP
                pNode = g_Tree.Nodes.Item("logon")
                cNode = pNode.Nodes.Add("Manage Devices")
                cNode.ImageIndex = 1
                cNode.SelectedImageIndex = 2
                cNode.Name = "devices"
                Dim objDEV As New clsScreen1
                objDEV.Type = "devices"
                cNode.Tag = objDEV
                ' This list is matched case-sensitively against g_GoProject rather than
                ' g_Blob.GoUser, so "GSMS4", or a user type that differs from the project type,
                ' does not decide the review node.
                If g_GoProject.IxtaVikType = "gsms4" Or
                    g_GoProject.IxtaVikType = "em" Or
                    g_GoProject.IxtaVikType = "fp" Or
                    g_GoProject.IxtaVikType = "cm" Or
                    g_GoProject.IxtaVikType = "ad" Or
                    g_GoProject.IxtaVikType = "ws" Or
                    g_GoProject.IxtaVikType = "ips" Or
                    g_GoProject.IxtaVikType = "cw" Then

                    pNode = g_Tree.Nodes.Item("reports")
                    pNode = g_Tree.Nodes.Item("reports")
                    cNode = pNode.Nodes.Add("Review Inspection Reports")
                    cNode.ImageIndex = 1
                    cNode.SelectedImageIndex = 2
                    cNode.Name = "pupd"
                    Dim objPUPD As New clsScreen1
                    objPUPD.Type = "pupd"
                    cNode.Tag = objPUPD
                End If
                pNode = g_Tree.Nodes.Item("layers")
                cNode = pNode.Nodes.Add("Publish")
                cNode.ImageIndex = 1
                cNode.SelectedImageIndex = 2
                cNode.Name = "layerdeploy"
                Dim objPUBL As New clsScreen1
                objPUBL.Type = "layerdeploy"
                cNode.Tag = objPUBL


                If g_IsManager = True Then

                    pNode = g_Tree.Nodes.Item("layers")
                    cNode = pNode.Nodes.Add("View Inbox (Reports)")
                    cNode.ImageIndex = 1
                    cNode.SelectedImageIndex = 2
                    cNode.Name = "repm"
                    Dim objRV As New clsScreen1
                    objRV.Type = "repm"
                    cNode.Tag = objRV


                End If

                '------------------------------------
                If g_IsAdminUser = True Then
                    ' Because storage was removed at the start, this normally creates a new root.
                    ' Add takes only the text, so Name is set afterwards to make later "storage"
                    ' key lookups find it.
                    pNode = g_Tree.Nodes.Item("storage")
                    If pNode Is Nothing = True Then
                        pNode = g_Tree.Nodes.Add("Storage")
                        pNode.Name = "storage"
                    End If
                    cNode = pNode.Nodes.Add("Upload and Download")
                    cNode.ImageIndex = 1
                    cNode.SelectedImageIndex = 2
                    cNode.Name = "upload"
                    Dim objUP As New clsScreen1
                    objUP.Type = "upload"
                    cNode.Tag = objUP
                End If

                '--------------------------------------------------------

                pNode = g_Tree.Nodes.Item("map")
                cNode = pNode.Nodes.Add("Map")
                cNode.ImageIndex = 1
                cNode.SelectedImageIndex = 2
                cNode.Name = "viewmap"
                Dim objViewMap As New clsScreen1
                objViewMap.Type = "viewmap"
                cNode.Tag = objViewMap
                ' Expanding the map parent shows the Map child without the user opening it.
                pNode.Expand()
                ' Each dashboard check below compares the exact, case-sensitive type string, so
                ' "CW" adds nothing in this branch. The literals are all distinct, so at most one
                ' dashboard node is added, always keyed "dash", and only "gsms4" gets the "MS4
                ' Dashboard" label.
                If g_Blob.GoUser.IxtaVikType = "gsms4" Then


                    pNode = g_Tree.Nodes.Item("map")
                    cNode = pNode.Nodes.Add("MS4 Dashboard")
                    cNode.ImageIndex = 1
                    cNode.SelectedImageIndex = 2
                    cNode.Name = "dash"
                    Dim obj8 As New clsScreen1
                    obj8.Type = "dash"
                    cNode.Tag = obj8

                End If

                If g_Blob.GoUser.IxtaVikType = "ad" Then


                    pNode = g_Tree.Nodes.Item("map")
                    cNode = pNode.Nodes.Add("Dashboard")
                    cNode.ImageIndex = 1
                    cNode.SelectedImageIndex = 2
                    cNode.Name = "dash"
                    Dim obj8 As New clsScreen1
                    obj8.Type = "dash"
                    cNode.Tag = obj8

                End If

                If g_Blob.GoUser.IxtaVikType = "cw" Then


                    pNode = g_Tree.Nodes.Item("map")
                    cNode = pNode.Nodes.Add("Dashboard")
                    cNode.ImageIndex = 1
                    cNode.SelectedImageIndex = 2
                    cNode.Name = "dash"
                    Dim obj8 As New clsScreen1
                    obj8.Type = "dash"
                    cNode.Tag = obj8

                End If
                If g_Blob.GoUser.IxtaVikType = "em" Then


                    pNode = g_Tree.Nodes.Item("map")
                    cNode = pNode.Nodes.Add("Dashboard")
                    cNode.ImageIndex = 1
                    cNode.SelectedImageIndex = 2
                    cNode.Name = "dash"
                    Dim obj8 As New clsScreen1
                    obj8.Type = "dash"
                    cNode.Tag = obj8

                End If
                If g_Blob.GoUser.IxtaVikType = "ma2" Then


                    pNode = g_Tree.Nodes.Item("map")
                    cNode = pNode.Nodes.Add("Dashboard")
                    cNode.ImageIndex = 1
                    cNode.SelectedImageIndex = 2
                    cNode.Name = "dash"
                    Dim obj8 As New clsScreen1
                    obj8.Type = "dash"
                    cNode.Tag = obj8

                End If
                If g_Blob.GoUser.IxtaVikType = "ma" Then


                    pNode = g_Tree.Nodes.Item("map")
                    cNode = pNode.Nodes.Add("Dashboard")
                    cNode.ImageIndex = 1
                    cNode.SelectedImageIndex = 2
                    cNode.Name = "dash"
                    Dim obj8 As New clsScreen1
                    obj8.Type = "dash"
                    cNode.Tag = obj8

                End If

                If g_Blob.GoUser.IxtaVikType = "cm" Then


                    pNode = g_Tree.Nodes.Item("map")
                    cNode = pNode.Nodes.Add("Dashboard")
                    cNode.ImageIndex = 1
                    cNode.SelectedImageIndex = 2
                    cNode.Name = "dash"
                    Dim obj8 As New clsScreen1
                    obj8.Type = "dash"
                    cNode.Tag = obj8

                End If

                If g_Blob.GoUser.IxtaVikType = "ws" Then


                    pNode = g_Tree.Nodes.Item("map")
                    cNode = pNode.Nodes.Add("Dashboard")
                    cNode.ImageIndex = 1
                    cNode.SelectedImageIndex = 2
                    cNode.Name = "dash"
                    Dim obj8 As New clsScreen1
                    obj8.Type = "dash"
                    cNode.Tag = obj8

                End If

                If g_Blob.GoUser.IxtaVikType = "fp" Then


                    pNode = g_Tree.Nodes.Item("map")
                    cNode = pNode.Nodes.Add("Dashboard")
                    cNode.ImageIndex = 1
                    cNode.SelectedImageIndex = 2
                    cNode.Name = "dash"
                    Dim obj8 As New clsScreen1
                    obj8.Type = "dash"
                    cNode.Tag = obj8

                End If

                ' Here the type is lowercased, unlike the dashboard checks above. An "ms4" type
                ' reuses or creates the root added with key "ms4" and text "MS4GIS"; any other
                ' type removes that root.
                If g_Blob.GoUser.IxtaVikType.ToLower = "ms4" Then
                    pNode = g_Tree.Nodes.Item("ms4")
                    If pNode Is Nothing = True Then
                        pNode = g_Tree.Nodes.Add("ms4", "MS4GIS")
                    End If
                    cNode = pNode.Nodes.Add("MCM/BMP Summary Report")
                    cNode.ImageIndex = 1
                    cNode.SelectedImageIndex = 2
                    cNode.Name = "ms4activity"
                    Dim obj8 As New clsScreen1
                    obj8.Type = "ms4activity"
                    cNode.Tag = obj8

                Else
                    g_Tree.Nodes.RemoveByKey("ms4")
                End If

                ' The support lookup runs only for types other than the exact string "general".
                ' CheckforSupport contacts the service, so the node appears only when a support
                ' device is found and the connection opens.
                If g_Blob.GoUser.IxtaVikType <> "general" Then
                    If CheckforSupport() = True Then
                        pNode = g_Tree.Nodes.Item("support")
                        If pNode Is Nothing = True Then
                            ' The support root and its child are coloured light blue to set them
                            ' apart from the regular nodes.
                            pNode = g_Tree.Nodes.Add("IxtaVik Solution Support")
                            pNode.Name = "support"
                            pNode.BackColor = Color.LightBlue

                        End If

                        cNode = pNode.Nodes.Add("Support Tools")
                        cNode.ImageIndex = 1
                        cNode.SelectedImageIndex = 2
                        cNode.Name = "supload"
                        Dim objUP As New clsScreen1
                        objUP.Type = "supload"
                        cNode.Tag = objUP
                        cNode.BackColor = Color.LightBlue

                    End If
                End If

            Else

                '---non manager users

                pNode = g_Tree.Nodes.Item("gpstools")
                ' Non-manager users get GPS Console, Account Info and Map on every build, and
                ' these parents are used without a Nothing check.
                cNode = pNode.Nodes.Add("GPS Console")
                cNode.ImageIndex = 1
                cNode.SelectedImageIndex = 2
                cNode.Name = "gps"
                Dim objGPS As clsScreen1
                If g_GPSScreen Is Nothing Then
                    objGPS = New clsScreen1
                Else
                    objGPS = g_GPSScreen
                End If

                objGPS.Type = "gps"
                cNode.Tag = objGPS

                pNode = g_Tree.Nodes.Item("logon")
                cNode = pNode.Nodes.Add("Account Info")
                cNode.ImageIndex = 1
                cNode.SelectedImageIndex = 2
                cNode.Name = "info"
                Dim objINFO As New clsScreen1
                objINFO.Type = "info"
                cNode.Tag = objINFO

                pNode = g_Tree.Nodes.Item("map")
                cNode = pNode.Nodes.Add("Map")
                cNode.ImageIndex = 1
                cNode.SelectedImageIndex = 2
                cNode.Name = "viewmap"
                Dim objViewMap As New clsScreen1
                objViewMap.Type = "viewmap"
                cNode.Tag = objViewMap
                pNode.Expand()

                ' Non-manager checks lowercase g_GoIxtaVikType first, so "CW" and "cw" both add
                ' the dashboard.
                If g_GoIxtaVikType.ToLower = "cw" Then

                    pNode = g_Tree.Nodes.Item("map")
                    cNode = pNode.Nodes.Add("Dashboard")
                    cNode.ImageIndex = 1
                    cNode.SelectedImageIndex = 2
                    cNode.Name = "dash"
                    Dim obj8 As New clsScreen1
                    obj8.Type = "dash"
                    cNode.Tag = obj8

                End If

                If g_GoIxtaVikType.ToLower = "ad" Then

                    pNode = g_Tree.Nodes.Item("map")
                    cNode = pNode.Nodes.Add("Dashboard")
                    cNode.ImageIndex = 1
                    cNode.SelectedImageIndex = 2
                    cNode.Name = "dash"
                    Dim obj8 As New clsScreen1
                    obj8.Type = "dash"
                    cNode.Tag = obj8

                End If


                If g_GoIxtaVikType.ToLower = "ma2" Then

                    pNode = g_Tree.Nodes.Item("map")
                    cNode = pNode.Nodes.Add("Dashboard")
                    cNode.ImageIndex = 1
                    cNode.SelectedImageIndex = 2
                    cNode.Name = "dash"
                    Dim obj8 As New clsScreen1
                    obj8.Type = "dash"
                    cNode.Tag = obj8

                End If

                If g_GoIxtaVikType.ToLower = "ma" Then

                    pNode = g_Tree.Nodes.Item("map")
                    cNode = pNode.Nodes.Add("Dashboard")
                    cNode.ImageIndex = 1
                    cNode.SelectedImageIndex = 2
                    cNode.Name = "dash"
                    Dim obj8 As New clsScreen1
                    obj8.Type = "dash"
                    cNode.Tag = obj8

                End If

                If g_GoIxtaVikType.ToLower = "gsms4" Then

                    pNode = g_Tree.Nodes.Item("map")
                    cNode = pNode.Nodes.Add("Dashboard")
                    cNode.ImageIndex = 1
                    cNode.SelectedImageIndex = 2
                    cNode.Name = "dash"
                    Dim obj8 As New clsScreen1
                    obj8.Type = "dash"
                    cNode.Tag = obj8

                End If

                If g_GoIxtaVikType.ToLower = "cm" Then

                    pNode = g_Tree.Nodes.Item("map")
                    cNode = pNode.Nodes.Add("Dashboard")
                    cNode.ImageIndex = 1
                    cNode.SelectedImageIndex = 2
                    cNode.Name = "dash"
                    Dim obj8 As New clsScreen1
                    obj8.Type = "dash"
                    cNode.Tag = obj8

                End If

                ' The summary report is added here only when the ms4 root is newly created; the
                ' block below checks ContainsKey before adding it again.
                If g_GoIxtaVikType.ToLower = "ms4" Then

                    pNode = g_Tree.Nodes.Item("ms4")
                    If pNode Is Nothing = True Then
                        pNode = g_Tree.Nodes.Add("ms4", "MS4GIS")
                        cNode = pNode.Nodes.Add("MCM/BMP Summary Report")
                        cNode.ImageIndex = 1
                        cNode.SelectedImageIndex = 2
                        cNode.Name = "ms4activity"
                        Dim obj8 As New clsScreen1
                        obj8.Type = "ms4activity"
                        cNode.Tag = obj8

                    End If
                End If

                ' For an "ms4" type, the package path decides the outcome. With a path, the root
                ' gets ASIST tools, the summary report (unless already present) and Manage Reports
                ' and Media. With an empty path the root is removed, so type "MS4" with no path
                ' creates the root and summary above and then drops both here.
                If g_GoIxtaVikType.ToLower = "ms4" Then
                    'load ms4 package
                    If g_MS4.FindMS4ProgramPath <> "" Then
                        pNode = g_Tree.Nodes.Item("ms4")
                        If pNode Is Nothing = True Then
                            pNode = g_Tree.Nodes.Add("ms4", "MS4GIS")
                        End If
                        cNode = pNode.Nodes.Add("ASIST Tools and Inspections")
                        cNode.ImageIndex = 1
                        cNode.SelectedImageIndex = 2
                        cNode.Name = "ms4manage"
                        Dim obj8 As New clsScreen1
                        obj8.Type = "ms4manage"
                        cNode.Tag = obj8


                        ' ContainsKey matches the Name set by the block above, so the summary node
                        ' is not duplicated when that block ran.
                        If pNode.Nodes.ContainsKey("ms4activity") = False Then
                            cNode = pNode.Nodes.Add("MCM/BMP Summary Report")
                            cNode.ImageIndex = 1
                            cNode.SelectedImageIndex = 2
                            cNode.Name = "ms4activity"

                            Dim objMS4Activity As New clsScreen1
                            objMS4Activity.Type = "ms4activity"
                            cNode.Tag = objMS4Activity
                        End If


                        cNode = pNode.Nodes.Add("Manage Reports and Media")
                        cNode.ImageIndex = 1
                        cNode.SelectedImageIndex = 2
                        cNode.Name = "repm"
                        Dim objReps As New clsScreen1
                        objReps.Type = "repm"
                        cNode.Tag = objReps

                    Else
                        pNode = g_Tree.Nodes.Item("ms4")
                        If pNode Is Nothing = False Then

                            g_Tree.Nodes.RemoveByKey("ms4")

                        End If


                    End If
                Else
                    pNode = g_Tree.Nodes.Item("ms4")
                    If pNode Is Nothing = False Then

                        g_Tree.Nodes.RemoveByKey("ms4")

                    End If
                End If

                ' The tools and storage roots are removed for non-managers, so Data Manager and
                ' Upload nodes left by an earlier manager build do not survive a rebuild.
                pNode = g_Tree.Nodes.Item("tools")
                If pNode Is Nothing = False Then

                    g_Tree.Nodes.RemoveByKey("tools")

                End If


                pNode = g_Tree.Nodes.Item("storage")
                If pNode Is Nothing = False Then

                    g_Tree.Nodes.RemoveByKey("storage")

                End If

            End If 'is manager


        Catch ex As Exception


        End Try
    End Sub

    ''' <summary>
    ''' Packs .mdb files from the directory of argFile into a zip named from the fname that
    ''' GetFileName fills, plus ".zip". Failures are shown in a message box instead of being thrown.
    ''' </summary>
    Friend Sub ZipFile(argFile As String)
        Try


            Dim fz As New FastZip
            Dim fname As String = ""
            Dim dir As String = ""
            GetFileName(argFile, fname, dir)
            ' The trailing backslash is trimmed before the directory is passed to FastZip as the
            ' source folder.
            dir = dir.TrimEnd("\"c)
            ' With recurse set to False, only the top directory is scanned. The filter is a
            ' regular expression, so every file there ending in ".mdb" is included, not only
            ' argFile.
            fz.CreateZip(fname & ".zip", dir, False, "\.mdb$")

        Catch ex As Exception
            MsgBox("Error creating zip. " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when the device has a support entry and a new blob service connects; any
    ''' exception yields False.
    ''' </summary>
    Friend Function CheckforSupport() As Boolean
        Try
            '----check for support string and establish the account type and gocid based on deviceid

            Dim result As GoPDeviceEntity = HasIxtaVikSupport(g_DeviceID)
            If Not result Is Nothing Then
                ' g_BlobSupport is replaced on every successful lookup, even when the connection
                ' that follows fails.
                g_BlobSupport = New GsGoBlobService

                If g_BlobSupport.ConnecttoAzure = True Then
                    ' g_SupportDevice is set only after the connection succeeds, and the support
                    ' user is queried with the device's WebID and GoUID before True is returned.
                    g_SupportDevice = result
                    g_BlobSupport.QueryGoUser(result.WebID, result.GoUID)
                    Return True
                End If

            End If

            Return False

        Catch ex As Exception
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Returns a full-size copy of the image file, or Nothing when the file cannot be loaded or
    ''' drawn.
    ''' </summary>
    Friend Function ShowImage(argFile As String) As Bitmap
        Try
            ' The Using block disposes the loaded image once it has been copied, and the returned
            ' Bitmap holds its own pixels. The caller owns that Bitmap and should dispose it.
            Using imageToThumb As System.Drawing.Image = System.Drawing.Image.FromFile(argFile)
            ' The copy has the same width and height as the source, so nothing is scaled despite
            ' the variable name.
            Dim thumb As New System.Drawing.Bitmap(imageToThumb.Width, imageToThumb.Height)

            Using g As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(thumb)
            ' No smoothing, nearest-neighbour interpolation and high-speed pixel offset keep the
            ' 1:1 draw from blending neighbouring pixels.
            g.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.None
            g.InterpolationMode =
              System.Drawing.Drawing2D.InterpolationMode.NearestNeighbor
            g.PixelOffsetMode = System.Drawing.Drawing2D.PixelOffsetMode.HighSpeed
            ' Only the frame active in the loaded image is drawn, which for a freshly loaded file
            ' is the first one.
            g.DrawImage(imageToThumb, 0, 0, imageToThumb.Width, imageToThumb.Height)
            End Using


            thumb.SelectActiveFrame(
             System.Drawing.Imaging.FrameDimension.Page, 0)

            Return thumb
            End Using

        Catch ex As Exception
            Return Nothing

        End Try

    End Function
    ''' <summary>
    ''' Converts a longitude to a global pixel X in a layout of 256-pixel Web Mercator tiles at the
    ''' given zoom.
    ''' </summary>
    Friend Function LonToX(Lon As Double, Zoom As UInt32) As UInt32
        Dim RetVal As UInt32
        ' Arithmetic binds tighter than <<, so this is 256 << (Zoom - 1), which is half the world
        ' width in pixels. Zoom 0 makes the unsigned subtraction overflow and throw.
        Dim n As Integer = 256 << Zoom - 1
        ' At Zoom 1 (n = 256), Lon 0 gives 256, Lon 90 gives 384, Lon -180 gives 0 and Lon 180
        ' gives 512. CUInt rounds to the nearest whole number and throws on a negative result, so
        ' longitudes below -180 fail.
        RetVal = CUInt(n + n * Lon / 180.0)
        Return RetVal
    End Function

    Friend Function LatToY(Lat As Double, Zoom As UInt32) As UInt32
        Dim RetVal As UInt32
        Dim pi As Double = Math.PI
        Dim n As Integer = 256 << Zoom - 1
        ' The log term divided by 2 is the Mercator projection of the latitude. At Zoom 1, Lat 0
        ' gives log 1 = 0 and Y = 256, the vertical centre. Above about 85.05 degrees the result
        ' turns negative, and at 90 the divisor is zero, so CUInt throws in both cases.
        RetVal = CUInt(n - n / pi *
          Math.Log((1 + Math.Sin(Lat * pi / 180.0)) /
          (1 - Math.Sin(Lat * pi / 180.0))) / 2.0)
        Return RetVal
    End Function

    ''' <summary>
    ''' Finds the slippy-map tile column and row containing a point, with 2^zoom tiles along each
    ''' axis.
    ''' </summary>
    Private Function CalcTileXY(lat As Single,
     lon As Single, zoom As Long) As System.Drawing.Point
        Dim x As Single, y As Single
        Dim tile As System.Drawing.Point
        ' The ^ operator yields a Double, so the tile arithmetic runs in floating point before it
        ' is narrowed to Single.
        Dim num_tiles = 2 ^ zoom


        '---calculate the x-tile
        x = CSng(((lon + 180) / 360.0F * num_tiles))

        '---calculate the y-tile
        y = CSng(((1.0 - Math.Log(Math.Tan(lat * Math.PI / _
         180.0) + 1.0 / Math.Cos(lat * Math.PI / _
         180.0)) / Math.PI) / 2.0 * num_tiles))


        ' Floor rather than rounding picks the tile the point falls in. At zoom 1, lat 0 and lon 0
        ' give x = 1 and y = 1, so tile (1, 1). Lon 180 gives an X equal to num_tiles, one past
        ' the last column.
        tile.X = CInt(CLng(Math.Floor(x)))
        tile.Y = CInt(CLng(Math.Floor(y)))


        Return tile
    End Function
    ''' <summary>
    ''' Appends a backslash only when the path does not already end with one: "C:\data" becomes
    ''' "C:\data\", and "C:\data\" is returned unchanged.
    ''' </summary>
    Friend Function CheckforSlash(argPath As String) As String
        On Error Resume Next
        If argPath.EndsWith("\") = True Then
            Return argPath
        Else
            argPath = argPath + "\"
            Return argPath
        End If


    End Function
    ''' <summary>
    ''' Runs the SQL and fills a new DataSet under argTablename. It uses OleDb for names ending in
    ''' .GSE, .AVA, .DBF or .CSV and ODBC for anything else, and records the outcome in
    ''' g_LastErrorMsg.
    ''' </summary>
    Friend Function modGetOdbcDataSet(Database As String, argSQL As String,
  argTablename As String, Optional argPWD As String = "") As DataSet
        Try

            Dim odapt As System.Data.Odbc.OdbcDataAdapter
            Dim dapt As System.Data.OleDb.OleDbDataAdapter
            Dim strProvider As String = ""
            ' The password goes into the module-level mvarPassword before GetConnectionString
            ' runs, so a connection string built from that field sees this call's value.
            mvarPassword = argPWD
            strProvider = GetConnectionString(Database)
            Dim ds As New DataSet
            ' The extension checks use ToUpper, so ".gse" and ".GSE" match alike.
            If Database.ToUpper.EndsWith(".GSE") Then
                dapt = New System.Data.OleDb.OleDbDataAdapter()
                dapt.SelectCommand =
                  New System.Data.OleDb.OleDbCommand(argSQL,
                   New System.Data.OleDb.OleDbConnection(strProvider))
                ' Fill opens and closes the connection itself when it is not already open.
                dapt.Fill(ds, argTablename)
            Else
                If Database.ToUpper.EndsWith(".AVA") Then
                    dapt = New System.Data.OleDb.OleDbDataAdapter()
                    dapt.SelectCommand =
                      New System.Data.OleDb.OleDbCommand(argSQL,
                       New System.Data.OleDb.OleDbConnection(strProvider))
                    dapt.Fill(ds, argTablename)
                Else
                    If Database.ToUpper.EndsWith(".DBF") Then
                        dapt = New System.Data.OleDb.OleDbDataAdapter()
                        dapt.SelectCommand =
                          New System.Data.OleDb.OleDbCommand(argSQL,
                           New System.Data.OleDb.OleDbConnection(strProvider))
                        dapt.Fill(ds, argTablename)
                    Else
                        If Database.ToUpper.EndsWith(".CSV") Then
                            dapt = New System.Data.OleDb.OleDbDataAdapter()
                            dapt.SelectCommand =
                              New System.Data.OleDb.OleDbCommand(argSQL,
                               New System.Data.OleDb.OleDbConnection(strProvider))
                            ' CSV results are stored under a lowercased name with ".csv" removed,
                            ' so argTablename "Points.CSV" becomes table "points".
                            dapt.Fill(ds, argTablename.ToLower.Replace(".csv", ""))
                        Else


                            ' Any other name, including a DSN rather than a file, goes through
                            ' ODBC with the same SQL.
                            odapt = New System.Data.Odbc.OdbcDataAdapter()
                            odapt.SelectCommand =
                              New System.Data.Odbc.OdbcCommand(argSQL,
                               New System.Data.Odbc.OdbcConnection(strProvider))
                            odapt.Fill(ds, argTablename)
                        End If


                    End If
                End If
            End If


            If ds Is Nothing = True Then
                g_LastErrorMsg = "modGetOdbcDataSet Failed"
            Else
                g_LastErrorMsg = "modGetOdbcDataSet Success"
            End If
            Return ds
        Catch Ex As Exception

            ' On failure the outer message is kept and any inner message is appended after "--->",
            ' as in "Syntax error--->Missing operator". Nothing is returned, so callers must check
            ' for it.
            g_LastErrorMsg = Ex.Message

            If Ex.InnerException Is Nothing = False Then
                g_LastErrorMsg = g_LastErrorMsg & "--->" & Ex.InnerException.Message
            End If

            Return Nothing
        End Try

    End Function

End Module
