' Starts, shapes and shuts down the main window, and fills the feature grid when a map item is
' picked. Form1_Load reads the mode from the first command-line argument and sets the global role
' flags, icon, menus and tree for that mode. After that it builds the data folders under
' g_RootData and publishes itself as g_Form. FillDisplayGrid puts a DataSet's first table in
' DataGridView1, records it in g_LinkObject, and sets the editing buttons from the role, project
' type, registry preferences and connection state; for MS4 layers it sets g_MS4.ActiveMS4Feature
' before calling SetMS4Buttons. Form1_FormClosed stops timers and workers, closes child forms and
' writes the change list.
Imports System.Drawing.Imaging
Imports System.IO
Imports System.IO.Ports
Imports System.Security.Permissions
Imports System.Threading.Thread
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.DateAndTime
Imports Ionic.Zip
Imports System.Data
Imports System.Data.SqlClient
Imports GMap.NET
Imports System.Device.Location
Imports Microsoft.Win32
Imports System.Data.SQLite
Imports System.Windows.Forms
Imports GsGoCloud
Imports System.ComponentModel
Imports GMap.NET.WindowsForms

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Created and started fresh in each Form1_Load; being declared WithEvents, any Handles clauses
    ''' on its events attach when the field is assigned.
    ''' </summary>
    Private WithEvents m_WorkerCloud As BackgroundWorker

    ''' <summary>
    ''' Needs at least four command-line arguments; with fewer, indexing CommandLineArgs throws, the
    ''' Catch below shows the start-up message, and End stops the process at once.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The array has five slots (0 to 4), but only slots 0 to 3 come from the command line;
            ' slot 4 is filled only by the support branch when it reads saved values.
            Dim args(4) As String
            args(0) = My.Application.CommandLineArgs(0)
            args(1) = My.Application.CommandLineArgs(1)
            args(2) = My.Application.CommandLineArgs(2)
            args(3) = My.Application.CommandLineArgs(3)
            ' The mode is compared in lower case, so "Manager" and "MANAGER" both select the
            ' manager branch; the other arguments are not lowered here.
            Select Case args(0).ToLower
                Case "manager"
                    TreeView1.Enabled = False
                    g_IsManager = True
                    g_GoAppType = "GoAppManager"
                    Me.Icon = My.Resources.Green_Cog
                    ' RemoveByKey does nothing when no node has that key, so these calls are
                    ' harmless if the tree lacks a node.
                    TreeView1.Nodes.RemoveByKey("ms4")
                    TreeView1.Nodes.RemoveByKey("gpstools")
                    TreeView1.Nodes.RemoveByKey("tools")
                ' Sets up like the manager mode but also sets g_IsAdminUser, and it keeps every
                ' tree node.
                Case "ixtavik"
                    TreeView1.Enabled = False
                    g_IsManager = True
                    g_GoAppType = "GoAppManager"
                    g_IsAdminUser = True
                    Me.Icon = My.Resources.Yellow_Cog
                Case "support"
                    g_IsSupport = True
                    g_IsManager = False
                    ' The literal "empty" as the second argument means the support values are not
                    ' on the command line: the last saved values are read from the registry and
                    ' offered for editing.
                    If args(1) = "empty" Then
                        args(1) = GetSetting("GeoSyncGO", "Startup", "Type", "")
                        args(2) = GetSetting("GeoSyncGO", "Startup", "WebID", "")
                        args(3) = GetSetting("GeoSyncGO", "Startup", "Project", "")
                        args(4) = GetSetting("GeoSyncGO", "Startup", "Account", "")
                        Me.Text = "GeoSync Go Support - File Transfer..."
                        Dim fsi As New frmSupportSignin
                        fsi.TextBox1.Text = args(1)
                        fsi.TextBox2.Text = args(2)
                        fsi.TextBox3.Text = args(3)
                        fsi.TextBox4.Text = args(4)
                        ' These settings use a differently cased application name than the four
                        ' above; registry key names are case-insensitive, so both spellings reach
                        ' the same section.
                        fsi.TextBox5.Text = GetSetting("GeoSyncGo", "Startup", "LocalRootFolder", "")
                        fsi.TextBox6.Text = GetSetting("GeoSyncGo", "Startup", "LocalUploadFolder", "")
                        fsi.TextBox7.Text = GetSetting("GeoSyncGo", "Startup", "LocalGeoSearchFolder", "")
                        ' The password is kept encrypted with g_EncKey and is decrypted only to
                        ' fill the dialog.
                        fsi.TextBox8.Text = Decrypt(GetSetting("GeoSyncGo", "Startup", "Pwd", "9999"), g_EncKey)
                        fsi.ShowDialog()
                        ' On cancel, the form is closed from inside its own Load, and Exit Sub
                        ' skips all of the start-up steps after the Select.
                        If fsi.Cancel = True Then
                            fsi.Dispose()
                            fsi = Nothing
                            Me.Close()
                            Exit Sub
                        Else
                            ' Type, web id, project and account are lowered before use and saving,
                            ' while the folders and password are saved exactly as typed.
                            args(1) = fsi.TextBox1.Text.ToLower
                            args(2) = fsi.TextBox2.Text.ToLower
                            args(3) = fsi.TextBox3.Text.ToLower
                            args(4) = fsi.TextBox4.Text.ToLower
                            ' Saving here lets the next "empty" start offer these same values in
                            ' the dialog.
                            SaveSetting("GeoSyncGO", "Startup", "Type", args(1))
                            SaveSetting("GeoSyncGO", "Startup", "WebID", args(2))
                            SaveSetting("GeoSyncGO", "Startup", "Project", args(3))
                            SaveSetting("GeoSyncGO", "Startup", "Account", args(4))
                            'save root folders
                            SaveSetting("GeoSyncGo", "Startup", "LocalRootFolder", fsi.TextBox5.Text)
                            SaveSetting("GeoSyncGo", "Startup", "LocalUploadFolder", fsi.TextBox6.Text)
                            SaveSetting("GeoSyncGo", "Startup", "LocalGeoSearchFolder", fsi.TextBox7.Text)
                            'save pwd 
                            SaveSetting("GeoSyncGo", "Startup", "Pwd", Encrypt(fsi.TextBox8.Text, g_EncKey))

                            fsi.Dispose()
                            fsi = Nothing
                        End If
                    End If
                    g_GoIxtaVikType = args(1)
                    Me.Icon = My.Resources.Yellow_Cog
                    g_SupportObj.IsActive = True
                    g_SupportObj.Type = args(1)
                    g_SupportObj.WebID = args(2)
                    g_SupportObj.Project = args(3)
                    g_SupportObj.GoUID = args(4)
                    ' The password is read back from the registry instead of the dialog, so a
                    ' start with command-line values also uses the last stored password.
                    g_SupportObj.PWD = Decrypt(GetSetting("GeoSyncGo", "Startup", "Pwd", "9999"), g_EncKey)
                    ''hide few menus in menustrip
                    tlLogon.Visible = False
                    tlSignOut.Visible = False
                    txtUser.Visible = False
                    tlInbox.Text = "Posts"
                    menuViewMessages.Text = "View Posts"

                    SplitContainer1.Panel1Collapsed = True
                Case "pc"
                    Me.MenuPreferences.Enabled = True
                    g_IsManager = False
                    Dim tmp As String = ""
                    Dim sFolderName As String
                    Dim sParentPath As String
                    GetFileName(Application.LocalUserAppDataPath, sFolderName, sParentPath)
                    tmp = sParentPath
                    ' Trailing slashes are trimmed before the compare, so a parent path ending in
                    ' a separator still matches the folder-name test.
                    If tmp.TrimEnd("\"c, "/"c).ToLower.EndsWith("geosyncgodesktop") = False Then
                        Directory.Delete(tmp.TrimEnd("\"c, "/"c))
                    End If

                    Me.Icon = My.Resources.Blue_Cog
                    g_GoAppType = "GoAppPC"
                    ' sParentPath is concatenated directly, so it must already end with a path separator.
                    ' In this method only pc mode assigns g_RootData.
                    g_RootData = sParentPath & "GeoSyncGO"
                    Me.Text = "GeoSync GO .NET"
                    ' Item(0) needs the tree to hold at least one node; otherwise the Catch ends
                    ' the program.
                    TreeView1.Nodes.Item(0).Text = "Select Project and Sync"
                    TreeView1.Nodes.RemoveByKey("layers")
                    ''hide few menus in menustrip
                    tlLogon.Visible = False
                    tlSignOut.Visible = False
                    txtUser.Visible = False
                    tlInbox.Text = "Posts"
                    menuViewMessages.Text = "View Posts"

                    lblWelcome.Visible = False
                    lblWelcome2.Visible = False

                ' End ends the process straight away, so FormClosed and its cleanup do not run on
                ' this path.
                Case Else
                    MsgBox("GeoSync GO could not start")
                    End
            End Select
        Catch ex As Exception
            MsgBox("GeoSync GO could not start")
            End
        End Try

        ' Runs for every mode that got past the Select without exiting, so each run gets a device
        ' id and starts the cloud worker.
        Dim tmpDevId As String = GenerateDeviceID()
        StatusDeviceID.Text = tmpDevId
        g_DeviceID = tmpDevId
        tlLogon.Enabled = False
        m_WorkerCloud = New BackgroundWorker
        m_WorkerCloud.RunWorkerAsync()
        Console.WriteLine(tmpDevId)
        'initialize environment and datapaths - db, map, images, attachments
        CreateFolder(g_RootData)
        CreateFolder(g_RootData & "\common")
        CreateFolder(g_RootData & "\Map")
        CreateFolder(g_RootData & "\Map\GeoSyncGo")
        CreateFolder(g_RootData & "\_GeoSearchLayers")
        CreateFolder(g_RootData & "\common\gsmobile")
        CreateFolder(g_RootData & "\common\odbclookup")
        'read connections.ini and create connection objects
        ReadODBCConnections()
        'create the temp folder
        CreateFolder(g_RootData & "\_Temp")

        Me.StatusLabelRootPath.Text = "Data Path: " & g_RootData
        Me.StatusLabelVersion.Text = Application.ProductVersion

        ' g_Form stays set for the life of this window and is set back to Nothing at the end of
        ' Form1_FormClosed.
        g_Form = Me
        ' Support mode does not assign g_Tree or g_Grid and skips SetTree, so those globals keep
        ' whatever value they already had.
        If g_IsSupport = False Then
            g_Tree = Me.TreeView1
            SetTree()
            If g_IsManager = False Then
                Me.TreeView1.SelectedNode = Me.TreeView1.Nodes(0)
            End If

            ' frmGrid here is the class name, which Visual Basic resolves to that form's default
            ' instance.
            g_Grid = frmGrid
        End If
    End Sub

    ''' <summary>
    ''' Cleans up what this shell started, as frmDesktop_FormClosing does for its own: the timers
    ''' and the media worker stop, the child forms and the screens of the tree close, the change list
    ''' is written while connected, and g_Form is cleared.
    ''' </summary>
    Private Sub Form1_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Each cleanup group has its own Try with an empty Catch, so a failure in one group does
        ' not stop the later ones from running.
        Try
            If Not m_MessageTimer Is Nothing Then
                m_MessageTimer.Enabled = False
                m_MessageTimer = Nothing
            End If
            m_TimerGetMedia.Enabled = False
            ' CancelAsync only asks the worker to stop; the worker itself must notice
            ' CancellationPending and end its work.
            If m_WorkerGetMedia.IsBusy Then m_WorkerGetMedia.CancelAsync()
        Catch ex As Exception
        End Try

        Try
            If Not m_Admin Is Nothing Then m_Admin.Close()
            If Not m_MediaMonitor Is Nothing Then m_MediaMonitor.Close()
            If Not m_frmMessage Is Nothing Then m_frmMessage.Close()
            If Not fMonitor Is Nothing Then
                ' Panel1 is put back under fMonitor before CloseProcesses and Close, and both
                ' references to the monitor are then cleared.
                fMonitor.Panel1.Parent = fMonitor
                fMonitor.CloseProcesses()
                fMonitor.Close()
                fMonitor = Nothing
                g_FMonitor = Nothing
            End If
            m_Dashboard = Nothing
        Catch ex As Exception
        End Try

        Try
            Dim tNodes As New List(Of TreeNode)
            For Each tNode As TreeNode In TreeView1.Nodes
                tNodes.Add(tNode)
            Next
            For i As Integer = 0 To tNodes.Count - 1
                For Each tChild As TreeNode In tNodes(i).Nodes
                    tNodes.Add(tChild)
                Next
                If TypeOf tNodes(i).Tag Is clsScreen1 Then CType(tNodes(i).Tag, clsScreen1).CloseForms()
            Next
            ' The active screen is closed apart from the tree pass and then cleared.
            If Not m_ActiveScreen Is Nothing Then m_ActiveScreen.CloseForms()
            m_ActiveScreen = Nothing
        Catch ex As Exception
        End Try

        'Write the changelist file
        Try
            ' The file is written only when g_Blob reports a connection and the list has entries;
            ' if either is false, any earlier file is left as it is.
            If g_Blob.IsConnected() Then
                If modGeoSyncGo.g_ChangeList.Count > 0 Then
                    Dim _changeListString As String = ""
                    For Each _change As modGeoSyncGo.ChangeList In modGeoSyncGo.g_ChangeList
                        ' Each change becomes "report|feature," so two changes (A,B) and (C,D)
                        ' give "A|B,C|D," with a trailing comma.
                        _changeListString &= _change.reportMUID_G & "|" & _change.featureMUID_G & ","
                    Next
                    Dim aFileName As String = ""
                    Dim aFilePath As String = ""
                    ' Only the folder part of g_RootWebIDPath is used; it is joined directly to
                    ' the file name, and WriteAllText replaces any older file.
                    Call modGeoSyncGo.GetFileName(modGeoSyncGo.g_RootWebIDPath, aFileName, aFilePath)
                    IO.File.WriteAllText(aFilePath & "changelist.txt", _changeListString)
                End If
            End If
        Catch ex As Exception
        End Try

        g_Form = Nothing
    End Sub

    ''' <summary>
    ''' Reads g_MS4.ActiveMS4Feature, so the caller must set it first. but1 to but3 are hidden and
    ''' butRecord's Tag is reset on every call, and then each feature code sets its own images, Tags
    ''' and tooltips. A code that matches no case leaves only those resets, and but4 and but5 keep
    ''' their earlier images and Tags.
    ''' </summary>
    Friend Sub SetMS4Buttons()
        but1.Visible = False

        but2.Visible = False

        but3.Visible = False

        butRecord.Tag = "record"

        MS4GISToolStripMenuItem.Enabled = True
        ' Move Feature is enabled only while the map form holds a MovePnt.
        If IsNothing(g_MapForm.MovePnt) = False Then
            MoveFeatureToolStripMenuItem.Enabled = True
        Else
            MoveFeatureToolStripMenuItem.Enabled = False
        End If

        ' Upper-casing makes the match case-insensitive; an empty code, as set in FillDisplayGrid,
        ' matches no case.
        Select Case g_MS4.ActiveMS4Feature.ToUpper
            Case "OFINFO"
                butRecord.Image = ImageList2.Images(8)
                ToolTip1.SetToolTip(butRecord, "Show Outfall Form")

                but2.Visible = True
                but3.Visible = True

                but2.Image = ImageList2.Images(7)
                but3.Image = ImageList2.Images(6) 'constr
                but4.Image = ImageList2.Images(10)
                but5.Image = ImageList2.Images(0)

                but2.Tag = "inspection"
                but3.Tag = "illicit"
                but4.Tag = "sample"
                but5.Tag = "workorder"

                ToolTip1.SetToolTip(but2, "Add Inspection")
                but3.Tag = "illicit"
                ToolTip1.SetToolTip(but3, "Add Illicit")
                but4.Tag = "sample"
                ToolTip1.SetToolTip(but4, "Add Sample")
                but5.Tag = "workorder"
                ToolTip1.SetToolTip(but5, "Add Workorder")
            Case "SWINFO"
                butRecord.Image = ImageList2.Images(8)
                ToolTip1.SetToolTip(butRecord, "Show Stormwater Form")

                but2.Visible = True
                but3.Visible = True

                but2.Image = ImageList2.Images(7)
                but3.Image = ImageList2.Images(6) 'constr
                but4.Image = ImageList2.Images(10)
                but5.Image = ImageList2.Images(0)

                but2.Tag = "inspection"
                but3.Tag = "illicit"
                but4.Tag = "sample"
                but5.Tag = "workorder"

                ToolTip1.SetToolTip(but2, "Add Inspection")
                but3.Tag = "illicit"
                ToolTip1.SetToolTip(but3, "Add Illicit")
                but4.Tag = "sample"
                ToolTip1.SetToolTip(but4, "Add Sample")
                but5.Tag = "workorder"
                ToolTip1.SetToolTip(but5, "Add Workorder")
            ' Construction sites leave but2 and but3 hidden and change only butRecord, but4 and
            ' but5.
            Case "CSINFO"
                butRecord.Image = ImageList2.Images(4)
                ToolTip1.SetToolTip(butRecord, "Show Construction Site Form")

                but4.Image = ImageList2.Images(3)
                but5.Image = ImageList2.Images(7)

                but4.Tag = "complaint"
                but5.Tag = "inspection"

                ToolTip1.SetToolTip(but4, "Add Complaint")
                but5.Tag = "inspection"
                ToolTip1.SetToolTip(but5, "Add Inspection")
        End Select

    End Sub

    ''' <summary>
    ''' Shows the wait cursor for the whole call. Both Try blocks swallow errors, so
    ''' ShowWaitCursor(False) at the end is still reached when a step fails. Passing Nothing for
    ''' argDS clears the link object and the grid and disables the feature tools. The registry and
    ''' connection checks run last, so they can hide editing controls that the earlier steps made
    ''' visible.
    ''' </summary>
    Friend Sub FillDisplayGrid(ByVal argDS As DataSet, ByVal gsName As String, ByVal argMUIDG As String)
        ShowWaitCursor(True)
        Try
            If argDS IsNot Nothing Then
                'initialize link Object
                If g_LinkObject.MUIDG <> argMUIDG Then
                    g_LinkObject.ResetLinkObject()
                Else
                    If gsName.ToLower <> "location" Then
                    End If
                End If

                g_LinkObject.DS = argDS
                g_LinkObject.LinkSource = gsName
                g_LinkObject.MUIDG = argMUIDG
                Dim gox As New GoXMLHandler

                ' Val turns text with no leading number into 0, so a missing "y1" gives latitude
                ' 0; "12.5x" would give 12.5.
                g_LinkObject.Latitude = Val(gox.GetXMLValue2(argDS.Tables(0), "y1"))
                g_LinkObject.Longitude = Val(gox.GetXMLValue2(argDS.Tables(0), "x1"))
            Else
                g_LinkObject.ResetLinkObject()
            End If

            'initialize ms4 objects
            Me.SplitContainer4.Panel1Collapsed = True
            GroupBox3.Visible = True
            EditFeatureMenuItem.Enabled = False

            Me.MS4GISToolStripMenuItem.Enabled = False
            Me.MoveFeatureToolStripMenuItem.Enabled = False
            g_MapForm.ClearMapMedia(True)

            g_MS4.ActiveMS4Feature = ""
            g_MS4.ActiveID = argMUIDG

            With DataGridView1
                .AllowUserToAddRows = False
                .RowHeadersVisible = False
            End With

            'fill grid
            ToolStripLabel2.Text = "ID"
            ' The data source is dropped first because Rows.Clear throws on a data-bound grid.
            DataGridView1.DataSource = Nothing
            DataGridView1.Rows.Clear()
            DataGridView1.Columns.Clear()

            If argDS Is Nothing Then
                DataGridView1.DataSource = Nothing
                butCreateReport.Enabled = False
                butCollectMedia.Enabled = False
                butPostMessage.Enabled = False
                butAddMapFeature.Enabled = False
                butMoveMapFeature.Enabled = False
                butEditMapFeature.Enabled = False
                butMoveMapFeature.Visible = False
                butAddMapFeature.Visible = False
                butEditMapFeature.Visible = False
                FeatureZoomTo.Enabled = False
                FeatureTools.Enabled = False
                butPrintReport.Enabled = False
                EditFeatureMenuItem.Enabled = False
            Else
                If gsName.ToLower = "location" Then
                    'disable certain buttons
                    ToolStripLabel2.Text = "ID-Location"
                    ' The add button follows g_AllowXMLEdit and is then turned off while the layer
                    ' filter is checked; for example, allowed plus filtered gives disabled.
                    butAddMapFeature.Enabled = g_AllowXMLEdit
                    If butAddMapFeature.Enabled = True Then butAddMapFeature.Enabled = Not g_MapForm.GsLayerisFiltered.Checked
                    butPostMessage.Enabled = True
                    'reports and media are attach to surveys
                    butMoveMapFeature.Enabled = False
                    butCollectMedia.Enabled = False
                    butEditMapFeature.Enabled = False
                Else
                    ToolStripLabel2.Text = "ID-Feature"
                    butPostMessage.Enabled = False
                    ' Only layers whose names start with "mypoints_" enable the Edit Feature menu
                    ' for non-location items.
                    If gsName.ToLower.StartsWith("mypoints_") = True Then EditFeatureMenuItem.Enabled = True
                    butAddMapFeature.Enabled = False
                    butMoveMapFeature.Enabled = False
                    butEditMapFeature.Enabled = True
                    If IsNothing(g_MapForm.MovePnt) = False Then
                        butMoveMapFeature.Enabled = g_AllowXMLEdit
                    End If
                End If

                ' Managers see every edit control. Other users see them only for the listed
                ' project types; for other types the visibility is left as it was before.
                If g_IsManager = True Then
                    EditFeatureMenuItem.Enabled = True
                    butMoveMapFeature.Visible = True
                    butAddMapFeature.Visible = True
                    EditFeatureMenuItem.Visible = True
                    butEditMapFeature.Visible = True
                Else
                    Select Case g_GoProject.IxtaVikType.ToLower
                        Case "em", "fp", "cm", "ws", "ad", "cw", "ma", "ma2", "gsms4"
                            EditFeatureMenuItem.Enabled = True
                            butMoveMapFeature.Visible = True
                            butAddMapFeature.Visible = True
                            EditFeatureMenuItem.Visible = True
                            butEditMapFeature.Visible = True
                    End Select
                End If


                butCreateReport.Enabled = True
                butCollectMedia.Enabled = True

                FeatureZoomTo.Enabled = True
                FeatureTools.Enabled = True
                butPrintReport.Enabled = True

                'items for MS4
                If g_GoProject.IxtaVikType.ToLower.StartsWith("ms4") = True Then
                    If gsName.ToLower.StartsWith("ms4constructionsites") = True Then
                        Me.SplitContainer4.Panel1Collapsed = False
                        g_MS4.ActiveMS4Feature = "CSINFO"
                        SetMS4Buttons()
                    End If
                    If gsName.ToLower.StartsWith("ms4outfalls") = True Then
                        Me.SplitContainer4.Panel1Collapsed = False
                        g_MS4.ActiveMS4Feature = "OFINFO"
                        SetMS4Buttons()
                    End If
                    If gsName.ToLower.StartsWith("ms4stormfacilities") = True Then
                        Me.SplitContainer4.Panel1Collapsed = False
                        g_MS4.ActiveMS4Feature = "SWINFO"
                        SetMS4Buttons()
                    End If
                End If

                DataGridView1.DataSource = argDS.Tables(0)

                ' Column 1 is widened to fill the grid minus 45 pixels. For a grid 500 wide with
                ' two columns of 100, w = 300 and column 1 becomes 100 + 300 − 45 = 355. With
                ' fewer than two columns this throws, and the Catch skips the media loading below.
                Dim fwidth As Single = (DataGridView1.Columns.Item(0).Width)
                fwidth = fwidth + (DataGridView1.Columns.Item(1).Width + 0)
                Dim w As Single = 0
                w = (DataGridView1.Width - fwidth)
                DataGridView1.Columns.Item(1).Width = DataGridView1.Columns.Item(1).Width + w - 45

                ' Each row is a name/value pair. Geometry and extent rows are always hidden, and
                ' length or area rows are hidden only when their value is empty.
                For Each dr As DataGridViewRow In DataGridView1.Rows
                    Select Case dr.Cells(0).Value.ToString.ToLower
                        Case "geometry", "geometrytype", "m_arctype", "m_arc", "minx", "maxx", "maxy", "miny"
                            dr.Visible = False
                        Case "gslength", "gsarea"
                            If dr.Cells(1).Value.ToString = "" Then dr.Visible = False
                    End Select
                Next

                ' After the grid is filled, the second tab is shown and the media and related
                ' records are loaded for the same id.
                TabControl2.SelectedIndex = 1
                'load media here
                g_MapForm.AddMapMediaFolder(argMUIDG)
                g_MapForm.FillRelatesView(argMUIDG, Nothing)
            End If

        Catch ex As Exception

        End Try
        Try
            ' The stored setting is compared with the exact text "False". When the setting has
            ' never been saved, the default is "False", so the editing controls stay hidden until
            ' "True" is stored.
            If GetSetting("GeoSyncGo", "Preferences", "AllowFeatureEditing", CStr(False)) = "False" Then
                butAddMapFeature.Visible = False
                butMoveMapFeature.Visible = False
                EditFeatureMenuItem.Visible = False
                butEditMapFeature.Visible = False
            End If
            'enable feature editing when application type = "PC"
            If g_IsManager = False Then
                ' Non-managers need this second flag as well; either flag set to "False" hides the
                ' controls.
                If GetSetting("GeoSyncGo", "Preferences", "AllowFeatureEditing2", CStr(False)) = "False" Then
                    butAddMapFeature.Visible = False
                    butMoveMapFeature.Visible = False
                    EditFeatureMenuItem.Visible = False
                    butEditMapFeature.Visible = False
                End If
            End If
            ' Report and media linking default to allowed, so only a stored "False" disables them.
            If GetSetting("GeoSyncGo", "Preferences", "AllowReportLinking", CStr(True)) = "False" Then butCreateReport.Enabled = False
            If GetSetting("GeoSyncGo", "Preferences", "AllowMediaLinking", CStr(True)) = "False" Then butCollectMedia.Enabled = False
            'disable editing if connection is failed
            If g_IsManager = False Then
                ' For non-managers, the editing controls are hidden whenever g_Blob reports no
                ' connection, whatever the preferences above allowed.
                If g_Blob.IsConnected = False Then
                    butAddMapFeature.Visible = False
                    butMoveMapFeature.Visible = False
                    EditFeatureMenuItem.Visible = False
                    butEditMapFeature.Visible = False
                End If
            End If


        Catch ex As Exception

        End Try
        ShowWaitCursor(False)
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim DS As New DataSet
        Dim dt As DataTable = DS.Tables.Add("test")
        dt.Columns.Add("id", GetType(Integer))
        dt.Columns.Add("image", GetType(String))
        dt.Rows.Add()
        dt.Rows(0).Item("id") = 1
        Dim drx() As DataRow = dt.Rows(0).GetChildRows("child")

        Dim frmGridx As New frmGrid
        frmGridx.DataGridView1.DataSource = DS.Tables(0)
        frmGridx.ShowDialog()
        frmGridx.Dispose()
        frmGridx = Nothing
    End Sub


End Class
