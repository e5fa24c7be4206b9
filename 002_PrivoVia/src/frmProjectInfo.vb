Imports PrivoVia.GeoSyncGo
Public Class frmProjectInfo

#Region "Variables"
    ''' <summary>
    ''' The project whose row is selected in ListView2. Each selection change resets it to Nothing
    ''' first, so it is Nothing whenever no row is selected. The support-codes link reads it.
    ''' </summary>
    Private m_ActiveProject As GoProjectEntity = Nothing
    ''' <summary>
    ''' Holds the account WebID passed to SetWebID. Nothing else in this class reads it.
    ''' </summary>
    Private m_WebID As String = ""
    ''' <summary>
    ''' Projects that back ComboBox2. Item 0 of the combo is "Account", so combo index i (i ≥ 1)
    ''' maps to m_PList(i - 1). Button1_Click relies on this offset, so keep the list and the combo
    ''' items rebuilt together.
    ''' </summary>
    Private m_PList As List(Of GoProjectEntity) = New List(Of GoProjectEntity)
    ''' <summary>
    ''' Index of the next DataGridView2 row to print. It persists between PrintPage calls so the
    ''' next page resumes where the last one stopped, and it goes back to 0 once every row has been
    ''' printed.
    ''' </summary>
    Private mRow As Integer
    ''' <summary>
    ''' When True, the next printed line is the column-header row rather than a data row.
    ''' Button2_Click sets it before the preview, and PrintPage sets it whenever a page fills up.
    ''' </summary>
    Private newPage As Boolean
    ''' <summary>
    ''' Four text columns (Project, URL, Viewlimit, CurrentViews), one row per project, bound to
    ''' DataGridView3 in the constructor.
    ''' </summary>
    Private m_DTWeb As DataTable
    ''' <summary>
    ''' Service object behind every query and update on this form. The constructor takes it from the
    ''' shared global, and SetWebID replaces it with a fresh connected instance.
    ''' </summary>
    Private m_Blob As GsGoBlobService
#End Region

#Region "Support"
    ''' <summary>
    ''' Replaces m_Blob with a new connected service, loads the user for argID, then rebuilds
    ''' ComboBox2 as "Account" plus one "id-&gt;description" entry per project. The result of
    ''' ConnecttoAzure is not checked here.
    ''' </summary>
    Friend Sub SetWebID(ByVal argID As String)
        m_WebID = argID
        m_Blob = New GsGoBlobService
        m_Blob.ConnecttoAzure()
        m_Blob.QueryGoUserbyWebID(argID, "")
        ComboBox2.Items.Clear()
        ' m_PList is replaced in the same step as the combo rebuild, so combo index minus one
        ' still points at the matching project.
        m_PList = m_Blob.QueryGoProjectsAll()
        ComboBox2.Items.Add("Account")
        For Each Glp As GoProjectEntity In m_PList
            ComboBox2.Items.Add(Glp.GoProjectID & "->" & Glp.Description)
        Next

        ' Index 0 ("Account") makes the usage report in Button1_Click cover all projects.
        ComboBox2.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Copies fields of m_Blob.GoUser into the text boxes and appends name/value rows to ListView1.
    ''' It never clears ListView1, so callers that refresh the form clear it first. An exception
    ''' stops filling partway and is swallowed.
    ''' </summary>
    Friend Sub GetAccountInfo()
        Dim lvitem As ListViewItem

        Try
            Dim glu As GoContainerEntity = Nothing

            glu = m_Blob.GoUser
            txtWebID.Text = glu.WebID
            txtAcctDesc.Text = glu.Description
            txtType.Text = glu.IxtaVikType
            txtLastName.Text = glu.LastName
            txtFirstName.Text = glu.FirstName
            txtEmail.Text = glu.GoEmail

            lvitem = ListView1.Items.Add("GoUID")
            lvitem.SubItems.Add(glu.GoUID)

            lvitem = ListView1.Items.Add("Expires")
            lvitem.SubItems.Add(glu.Expires)

            lvitem = ListView1.Items.Add("Devices Allowed")
            lvitem.SubItems.Add(glu.Connections)

            lvitem = ListView1.Items.Add("Devices Active")
            ' The active-connections date is converted to local time before display.
            lvitem.SubItems.Add(glu.ActiveConnections & " (" & glu.ActiveConnectionsDate.ToLocalTime.ToString & ")")

            lvitem = ListView1.Items.Add("WebMap Views Per Month")
            lvitem.SubItems.Add(glu.ViewLimit)

            lvitem = ListView1.Items.Add("Allowed")
            ' Storage is divided by 1,000,000 and shown with two decimals. For example, 2,500,000
            ' is shown as 2.50 MB.
            lvitem.SubItems.Add(Format(glu.Storage / 1000000, "0.00 MB"))

            lvitem = ListView1.Items.Add("UsedStorage")
            lvitem.SubItems.Add("Download / Upload")
            ' Light-blue rows act as section captions inside ListView1. GetProjectInfo appends its
            ' "Space" rows after them, so it must run after this method.
            lvitem.BackColor = Color.LightBlue

            lvitem = ListView1.Items.Add("UsedStorage")
            lvitem.SubItems.Add("Projects")
            lvitem.BackColor = Color.LightBlue

            glu = Nothing
        Catch ex As Exception
            Exit Try
        End Try
    End Sub

    ''' <summary>
    ''' Fills ListView2 with the projects for the current GoUID, one row per project: description,
    ''' type, ID and size. It then sets the status labels and appends the space rows to ListView1.
    ''' ListView2 is not cleared here, so callers clear it before calling.
    ''' </summary>
    Friend Sub GetProjectInfo()
        '-- Get all the projects for this account
        Try
            Dim TotalSize As Double = 0        '-- Set the total size of account
            Dim cnt As Integer = 0             '-- Return value
            Dim lvi As ListViewItem
            Dim blist As List(Of GoProjectEntity) = m_Blob.QueryGoProjectsAll(m_Blob.GoUID)

            StatusAccount.Text = m_Blob.GoUser.WebID
            StatusAllowable.Text = Format(m_Blob.GoUser.Storage / 1000000, "0.00") & " MB"
            ' These are provisional values. TotalSize is still 0 here, so Used shows 0.00 MB and
            ' Available shows the whole allowance until the loop finishes and both labels are
            ' rewritten.
            StatusUsed.Text = Format(TotalSize / 1000000, "0.00 MB")
            StatusAvailable.Text = Format((m_Blob.GoUser.Storage - TotalSize) / 1000000, "0.00 MB")

            With ListView2
                Dim sz As Double = 0
                Try
                    For Each bc As GoProjectEntity In blist
                        lvi = .Items.Add(bc.Description)
                        lvi.SubItems.Add(bc.ProjectType)
                        lvi.SubItems.Add(bc.GoProjectID)
                        ' The row keeps its entity in Tag. The selection, update, delete and clear
                        ' handlers all read the project back from here.
                        lvi.Tag = bc
                        sz = 0
                        ' sz is reset for each project, so each row shows only that project's own
                        ' used space.
                        sz = sz + m_Blob.GetUsedSpacebyProjectID(bc.GoProjectID)
                        lvi.SubItems.Add(Format(sz / 1000000, "0.00") & " MB")
                        TotalSize = TotalSize + sz

                        If bc.IsActive = 0 Then
                            lvi.ImageKey = "inactive"
                        Else
                            lvi.ImageKey = "active"
                        End If
                    Next bc
                    ' The status figures come from the account's stored UsedStorage, not from the
                    ' sum of the per-row sizes. For example, an allowance of 100,000,000 with
                    ' 120,000,000 used gives -20.00 MB. Val reads that as -20, so the next line
                    ' replaces the text with "0".
                    TotalSize = m_Blob.GoUser.UsedStorage
                    StatusUsed.Text = Format(TotalSize / 1000000, "0.00 MB")
                    StatusAvailable.Text = Format((m_Blob.GoUser.Storage - TotalSize) / 1000000, "0.00 MB")
                    If Val(StatusAvailable.Text) < 0 Then StatusAvailable.Text = "0"

                    lvi = ListView1.Items.Add("Space Used")
                    lvi.SubItems.Add(Format(TotalSize / 1000000, "0.00 MB") & " (" & m_Blob.GoUser.UsedStorageDate.ToLocalTime.ToString & ")")
                    lvi = ListView1.Items.Add("Space")
                    lvi.SubItems.Add("Available")
                    lvi.BackColor = Color.LightBlue
                    lvi = ListView1.Items.Add("Space Available")
                    ' The value is copied from the status label, so it shows "0" when Available
                    ' was clamped.
                    lvi.SubItems.Add(StatusAvailable.Text)
                Catch ex As Exception
                    Exit Try
                End Try
            End With
        Catch ex As Exception
            Exit Try
        End Try

    End Sub


#End Region

#Region "Account And Projects"
    Private Sub frmProjectInfo_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Restores the icon of the previously selected row, marks the new row "check", and loads its
    ''' fields into the edit controls. It then lists the storage breakdown in TreeView1 and fills
    ''' DataGridView1 with that project's device links. ListView2.Tag is the single record of the
    ''' current row for the other handlers.
    ''' </summary>
    Private Sub ListView2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListView2.SelectedIndexChanged
        Dim LV As ListViewItem
        Dim gp As GoProjectEntity
        Dim parent As TreeNode
        Dim gdl As List(Of GoDeviceEntity)
        Dim gu As GoDeviceEntity
        Dim pdl As List(Of GoPDeviceEntity)
        Dim gpd As GoPDeviceEntity

        Me.Cursor = Cursors.WaitCursor

        ' DoEvents lets the wait cursor appear before the blocking service calls that follow.
        Application.DoEvents()

        Try
            LLSupportCodes.Visible = False

            '-- Clear The Permissions Grid
            DataGridView1.Rows.Clear()

            ' SelectedIndexChanged also fires when the selection empties. Clearing the field here
            ' leaves no active project in that case.
            m_ActiveProject = Nothing

            ' The previous row gets its active or inactive icon back, based on its entity's
            ' IsActive.
            If ListView2.Tag IsNot Nothing Then
                LV = CType(ListView2.Tag, ListViewItem)
                gp = CType(LV.Tag, GoProjectEntity)
                If gp.IsActive = 0 Then
                    LV.ImageKey = "inactive"
                Else
                    LV.ImageKey = "active"
                End If
            End If

            If ListView2.SelectedItems.Count > 0 Then
                LV = ListView2.SelectedItems(0)
                gp = CType(LV.Tag, GoProjectEntity)

                m_ActiveProject = gp

                ' The item is remembered in the list's Tag. The Tag is not cleared when the
                ' selection later empties, so update, delete and clear still act on the last
                ' selected row.
                ListView2.Tag = LV

                LV.ImageKey = "check"

                With gp

                    butUpdate.Enabled = True
                    CheckBox1.Enabled = True

                    ' The support-codes link is shown only when the logged-in account matches this
                    ' one WebID.
                    If m_Blob.GoUser.WebID = "support@vendor.example" Then
                        LLSupportCodes.Visible = True
                    End If

                    txtDescription.Text = .Description
                    cboCountry.Text = .Country
                    cboCounty.Text = .County
                    cboState.Text = .State
                    txtOrganization.Text = .Organization
                    TextBox2.Text = .KeyWord 'Key word for search
                    If .IsActive = 0 Then
                        CheckBox1.Checked = False
                    Else
                        CheckBox1.Checked = True
                    End If


                    '-- Get Media Items
                    TreeView1.Nodes.Clear()
                    ' Each node is a separate size query divided by 1,000,000. No child nodes are
                    ' added, so reassigning parent each time is harmless.
                    parent = TreeView1.Nodes.Add("Map Space: " & Format(m_Blob.GetMapSize(gp.GoProjectID) / 1000000, "0.00") & " MB")

                    parent = TreeView1.Nodes.Add("Report Space: " & Format(m_Blob.GetReportSize(gp.GoProjectID) / 1000000, "0.00") & " MB")
                    parent = TreeView1.Nodes.Add("Upload Space: " & Format(m_Blob.GetStorageb(gp.GoProjectID) / 1000000, "0.00") & " MB")
                    'Download storage is not stored in the account.  It cannot be accessed instantly.  
                    parent = TreeView1.Nodes.Add("Download Space: " & Format(m_Blob.GetStoragea(gp.GoProjectID) / 1000000, "0.00") & " MB")

                    ' Loads the account's devices, then each device's project links. Only links to
                    ' the selected project reach the grid, so the work grows with devices times
                    ' links.
                    gdl = m_Blob.QueryGoDevices2(m_Blob.GoUser.WebID)
                    For Each gu In gdl
                        pdl = m_Blob.QueryGoDevices(gu.DeviceID)

                        For Each gpd In pdl
                            ' Both IDs are lowercased, so a difference in letter case between the
                            ' stored IDs still counts as a match.
                            If gpd.GoProjectID.ToLower = .GoProjectID.ToLower Then
                                '-- Add device to grid
                                AddPDevicetoGrid(gpd)
                            End If
                        Next gpd
                    Next gu

                End With
            End If
        Catch ex As Exception
            Exit Try
        End Try

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Copies the edit controls into the entity held by the remembered row and saves it. On success
    ''' it re-queries the project and refreshes the row's Tag, text and icon.
    ''' </summary>
    Private Sub butUpdate_Click(sender As Object, e As EventArgs) Handles butUpdate.Click
        Dim ListViewitem As ListViewItem
        Dim gp As GoProjectEntity
        Dim gpp As GoProjectEntity

        Me.Cursor = Cursors.WaitCursor

        Try
            ' If no row has been selected since the form opened, there is nothing to update.
            If ListView2.Tag Is Nothing Then Exit Sub
            ListViewitem = CType(ListView2.Tag, ListViewItem)
            gp = CType(ListViewitem.Tag, GoProjectEntity)

            gpp = gp

            gpp.IsActive = CheckBox1.Checked
            gpp.Description = txtDescription.Text
            gpp.Country = cboCountry.Text
            gpp.KeyWord = TextBox2.Text
            gpp.State = cboState.Text
            gpp.County = cboCounty.Text
            ' The owner and the WebID are both stamped with the current account's WebID.
            gpp.OwnerWebID = m_Blob.GoUser.WebID
            gpp.WebID = m_Blob.GoUser.WebID

            gpp = Nothing

            If m_Blob.UpdateGoProject(gp) Then
                ' The row is refreshed from a fresh query, so it shows what the service stored
                ' rather than what was typed.
                gp = m_Blob.QueryGoProject(gp.GoProjectID)

                ListViewitem.Tag = gp
                ListViewitem.Text = gp.Description

                If gp.IsActive = 0 Then
                    ListViewitem.ImageKey = "inactive"
                Else
                    ListViewitem.ImageKey = "active"
                End If
            End If

        Catch ex As Exception
            ' Unlike most handlers here, this one reports the error text to the user.
            ShowMessageGo(False, ex.Message)
            Exit Try
        End Try

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Pulls an account and a second value out of the active project's Description, written as
    ''' "text[account|value]". It looks that user up through a separate connection and shows the
    ''' codes in a message. Example: "Job[abc|xyz]" splits on "[" into "abc|xyz]", on "]" into
    ''' "abc|xyz", then on "|" into smAccount "abc" and sm "xyz".
    ''' </summary>
    Private Sub LLSupportCodes_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LLSupportCodes.LinkClicked
        Dim bc As GsGoBlobService
        Dim sc As GoContainerEntity

        Dim sm As String
        Dim smUID As String
        Dim smUserID As String
        Dim cn As String
        Dim smPWD As String
        Dim msg As String
        Dim vs As String()
        Dim vs2 As String()
        Dim smAccount As String


        Try
            smUID = m_Blob.GoUser.GoUID
            ' With no project selected, m_ActiveProject is Nothing, the access throws, and the
            ' handler exits silently.
            smUserID = m_ActiveProject.GoProjectID

            '-- Seperate Data in GoDeviceID field
            vs = m_ActiveProject.Description.Split("["c)
            smAccount = ""
            sm = ""
            cn = ""
            smPWD = ""
            ' Without "[" in the Description, both fields stay empty strings and the lookup runs
            ' with them.
            If vs.Length > 1 Then
                vs2 = vs(1).Split("]"c)
                vs = vs2(0).Split("|"c)
                smAccount = vs(0)
                If vs.Length > 1 Then sm = vs(1)
            End If

            ' A new service instance is connected for this lookup; m_Blob is not used for it.
            bc = New GsGoBlobService

            If bc.ConnecttoAzure Then
                sc = bc.QueryGoUser(smAccount, sm)
                ' If the connection fails or no user is found, the password and the name in the
                ' message stay empty.
                If Not sc Is Nothing Then
                    smPWD = sc.Password
                    cn = sc.Description
                End If
            End If
            bc = Nothing

            msg = "GeoSync Go Support Project Codes for " & cn & vbCrLf
            msg = msg & vbCrLf & "Support Type = " & smUID
            msg = msg & vbCrLf & "WebID = " & smAccount
            msg = msg & vbCrLf & "Account = " & sm
            msg = msg & vbCrLf & "Password = " & smPWD
            msg = msg & vbCrLf & "Support Project = " & smUserID

            msg = msg & vbCrLf & vbCrLf & "Thank you!!!"

            g_Form.ShowMessage2(False, msg)

        Catch ex As Exception
            Exit Try
        End Try

    End Sub

    ''' <summary>
    ''' Builds an RTF summary of the account and the listed projects through the clsRTF helpers. It
    ''' writes the result to _Temp\tmp.rtf under the data root and opens that file with the shell.
    ''' Each print overwrites the same file.
    ''' </summary>
    Private Sub butPrintForm_Click(sender As Object, e As EventArgs) Handles butPrintForm.Click
        Dim Prtobj As DortaRex.clsRTF
        Dim str As String
        Dim gsWebID As String
        Dim gsGoUID As String
        Dim crlf As String

        Dim rtfbox As RichTextBox
        Dim lvi As ListViewItem


        Try


            Prtobj = New DortaRex.clsRTF
            gsWebID = "" : gsGoUID = ""
            crlf = "     "

            With Prtobj
                .StartDoc()
                .AddText(.RTF_SM("GeoSync Go Report - " & DateTime.Now.ToString, False, False))
                .AddText(.RTF_H2("Account - Project Summary", False) & .RTF_br)
                .AddText(.RTF_BD("-> Web ID: " & txtWebID.Text, False, False))
                .AddText(.RTF_BD("-> GoUID: " & m_Blob.GoUser.GoUID, False, False))
                .AddText(.RTF_BD("-> Organization: " & txtOrganization.Text, False, False))
                .AddText(.RTF_BD("-> Email: " & txtEmail.Text, False, False) & .RTF_br)
                .AddText(.RTF_BD("-> Description: " & txtAcctDesc.Text, False, False) & .RTF_br)

                .AddText(.RTF_H3("Projects List", False) & .RTF_br)

                For Each lvi In ListView2.Items
                    ' The SubItems indexes follow the order set in GetProjectInfo: 0 description,
                    ' 1 type, 2 ID, 3 size.
                    .AddText(.RTF_BD("-> " & lvi.SubItems(2).Text & ": " & lvi.Text, False, False))
                    .AddText(.RTF_tab & .RTF_SM("Size: " & lvi.SubItems(3).Text & " Type: " & lvi.SubItems(1).Text, False, False))
                Next

                str = .EndDoc()
                rtfbox = New RichTextBox
                ' Assigning Rtf and reading it back makes the RichTextBox emit the document as its
                ' own RTF. Text it cannot parse throws, and the catch below ends the handler.
                rtfbox.Rtf = str
                str = rtfbox.Rtf
            End With

            ' WriteAllText needs the _Temp folder to exist. If it does not, the exception ends the
            ' handler with no message.
            System.IO.File.WriteAllText(CheckforSlash(g_RootData) & "_Temp\tmp.rtf", str)

            Dim pid As Process = New Process()
            ' UseShellExecute lets the operating system open the .rtf file with its associated
            ' program.
            pid.StartInfo.UseShellExecute = True
            pid.StartInfo.FileName = CheckforSlash(g_RootData) & "_Temp\tmp.rtf"
            pid.Start()
            ' Dispose releases only the Process object. The program that was launched keeps
            ' running.
            pid.Dispose()

            pid = Nothing

        Catch ex As Exception
            Exit Try
        End Try


    End Sub

    ''' <summary>
    ''' Rewrites the permissions of every device row. The checkbox in column 1 becomes "editmedia=1"
    ''' or "editmedia=0", and each entity read from the cell 0 Tag is saved. The whole Permissions
    ''' string is replaced, so any other comma-separated entries are not kept.
    ''' </summary>
    Private Sub butUpdatePermissions_Click(sender As Object, e As EventArgs) Handles butUpdatePermissions.Click
        Dim gpd As GoPDeviceEntity
        Dim row As DataGridViewRow

        Try
            '-- Update permissions
            For Each row In DataGridView1.Rows
                gpd = CType(row.Cells(0).Tag, GoPDeviceEntity)
                If row.Cells(1).Value = True Then
                    gpd.Permissions = "editmedia=1"
                Else
                    gpd.Permissions = "editmedia=0"
                End If
                m_Blob.UpdateGoDevice(gpd)
            Next row

        Catch ex As Exception
            Exit Try
        End Try

    End Sub

    ''' <summary>
    ''' After confirmation, works on the remembered project. It clears its forms, logs and unlinks
    ''' each device in the grid, clears reports, blobs and both storages, marks the project
    ''' inactive, then reloads both lists. It relies on DataGridView1 still holding this project's
    ''' devices from the last selection.
    ''' </summary>
    Private Sub butDeleteProject_Click(sender As Object, e As EventArgs) Handles butDeleteProject.Click
        If ShowMessageGo(True, "Are you sure you want to DELETE this project? " & vbCrLf & vbCrLf & "All data will be lost.") Then
            Me.Cursor = Cursors.WaitCursor
            Try
                Dim dev As GoPDeviceEntity
                Dim row As DataGridViewRow
                Dim lvi As ListViewItem
                Dim sid As String
                Dim lp As GoProjectEntity
                Dim dl As GoDeviceLog


                If ListView2.Tag Is Nothing Then Exit Try

                lvi = CType(ListView2.Tag, ListViewItem)
                lp = CType(lvi.Tag, GoProjectEntity)


                m_Blob.ClearGoPForms(lp.GoProjectID)

                Dim g As Guid

                For Each row In DataGridView1.Rows
                    dev = CType(row.Cells(0).Tag, GoPDeviceEntity)
                    g = Guid.NewGuid
                    sid = g.ToString
                    ' Each device gets a new log record keyed by a fresh GUID, which is added,
                    ' read back, filled and saved. If the add fails, no log is written but the
                    ' device link is still removed.
                    If m_Blob.AddGoDeviceLog(lp.GoProjectID, sid) Then
                        dl = m_Blob.QueryGoDeviceLog(lp.GoProjectID, sid)
                        With dl
                            .IsActive = 0
                            ' Both dates are set to now in UTC and IsActive to 0, so Button1_Click
                            ' reads these records as deactivations.
                            .ActivateDate = DateTime.Now.ToUniversalTime
                            .DeactivateDate = DateTime.Now.ToUniversalTime
                            .DeviceID = dev.DeviceID
                            .DeviceDesc = dev.DeviceDesc
                            .DeviceType = dev.DeviceType
                        End With
                        m_Blob.UpdateGoDeviceLog(dl)
                    End If

                    m_Blob.ClearGoPDevices(dev.DeviceID, lp.GoProjectID)
                Next row

                m_Blob.ClearGoReports(lp.GoProjectID)
                m_Blob.ClearProjectBlobs(lp.GoProjectID)
                m_Blob.ClearStoragea(lp.GoProjectID)
                m_Blob.ClearStorageb(lp.GoProjectID)

                ' The project record is kept but marked inactive rather than removed.
                lp.IsActive = 0
                m_Blob.UpdateGoProject(lp)


                ' Both lists are cleared because GetAccountInfo and GetProjectInfo only append
                ' rows.
                ListView2.Items.Clear()
                ListView1.Items.Clear()
                GetAccountInfo()
                GetProjectInfo()

            Catch ex As Exception
                ShowMessageGo(False, ex.Message)
                Exit Try
            End Try

            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' After confirmation, runs two account-wide clears that take no project ID, then rebuilds only
    ''' the account list. The cursor is reset even when the user declines.
    ''' </summary>
    Private Sub butClearLinkedMedia_Click(sender As Object, e As EventArgs) Handles butClearLinkedMedia.Click
        If ShowMessageGo(True, "Are you sure you want to DELETE linked media? " & vbCrLf & vbCrLf & "All data will be lost.") Then
            Me.Cursor = Cursors.WaitCursor
            Try
                m_Blob.ClearAccountStorageMM()
                m_Blob.ClearAccountStorageMR()

                ListView1.Items.Clear()
                GetAccountInfo()

            Catch ex As Exception
                Exit Try
            End Try
        End If
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Runs the same clearing steps as delete, but writes no device logs and leaves the project
    ''' active, so the project stays listed with its data removed.
    ''' </summary>
    Private Sub butClear_Click(sender As Object, e As EventArgs) Handles butClear.Click

        '-- Clear data
        If ShowMessageGo(True, "Are you sure you want to CLEAR this project? " & vbCrLf & vbCrLf & "Data will be lost.") Then
            Me.Cursor = Cursors.WaitCursor
            Try

                Dim dev As GoPDeviceEntity
                Dim row As DataGridViewRow
                Dim lvi As ListViewItem
                Dim lp As GoProjectEntity


                If ListView2.Tag Is Nothing Then Exit Try

                lvi = CType(ListView2.Tag, ListViewItem)
                lp = CType(lvi.Tag, GoProjectEntity)

                '-- Delete all forms
                m_Blob.ClearGoPForms(lp.GoProjectID)

                '-- Delete all devices in grid
                For Each row In Me.DataGridView1.Rows
                    dev = CType(row.Cells(0).Tag, GoPDeviceEntity)
                    m_Blob.ClearGoPDevices(dev.DeviceID, lp.GoProjectID)
                Next row

                m_Blob.ClearGoReports(lp.GoProjectID)
                m_Blob.ClearProjectBlobs(lp.GoProjectID)
                m_Blob.ClearStoragea(lp.GoProjectID)
                m_Blob.ClearStorageb(lp.GoProjectID)

                ListView2.Items.Clear()
                ListView1.Items.Clear()
                GetAccountInfo()
                GetProjectInfo()

            Catch ex As Exception
                Exit Try
            End Try

            Me.Cursor = Cursors.Default
        End If
    End Sub
#End Region

#Region "Devices"
    '-- Add Device
    Private Sub AddPDevicetoGrid(ByVal argPDevice As GoPDeviceEntity)
        ' Adds one permissions row for a device link. Cell 0 shows "id- >description" and keeps
        ' the entity in Tag for the update, delete and clear handlers. The checkbox in cell 1
        ' comes from the "editmedia" entry of the comma-separated Permissions. For example,
        ' "view=1, editmedia=1" yields 1, which checks the box; a missing entry leaves 0, which
        ' clears it.
        Dim iEditMedia As Integer
        Dim row As DataGridViewRow
        Try
            iEditMedia = 0
            With DataGridView1
                row = .Rows(.Rows.Add())
                row.Cells(0).Value = argPDevice.DeviceID & "- >" & argPDevice.DeviceDesc
                row.Cells(0).Tag = argPDevice

                '-- Get permission values
                If IsDBNull(argPDevice.Permissions) Then
                    iEditMedia = 0
                Else
                    Dim perms() As String
                    Dim perm As String
                    Dim vs() As String

                    perms = argPDevice.Permissions.Split(","c)
                    For Each perm In perms
                        If perm.Trim.ToLower.StartsWith("editmedia") Then
                            vs = perm.Split("="c)
                            If vs.Length > 0 Then
                                ' Val returns 0 for text that does not start with a number, so an
                                ' unreadable value leaves the box unchecked. Any nonzero number
                                ' checks it.
                                iEditMedia = CInt(Val(vs(1).Trim))
                            End If
                        End If
                    Next
                End If

                If iEditMedia = 0 Then
                    row.Cells(1).Value = False
                Else
                    row.Cells(1).Value = True
                End If

            End With

        Catch ex As Exception
            Exit Try
        End Try

    End Sub

#End Region

#Region "Device Usage"

    ''' <summary>
    ''' Uses the shared global service. When it exists, the constructor fills ComboBox2 ("Account"
    ''' plus one entry per project) and builds m_DTWeb, with each project's web map URL and view
    ''' counts, for DataGridView3. The fourth tab is then removed whether or not the service exists.
    ''' </summary>
    Public Sub New()


        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        m_Blob = modGeoSyncGo.g_Blob
        If Not m_Blob Is Nothing Then

            Dim gp As GoProjectEntity
            Dim dr As DataRow
            Dim gpweb As GoProjectWeb


            m_PList = m_Blob.QueryGoProjectsAll()
            ComboBox2.Items.Add("Account")
            m_DTWeb = New DataTable
            With m_DTWeb
                .Columns.Add("Project")
                .Columns.Add("URL")
                .Columns.Add("Viewlimit")
                .Columns.Add("CurrentViews")
            End With
            For Each gp In m_PList
                ComboBox2.Items.Add(gp.GoProjectID & "->" & gp.Description)
                dr = m_DTWeb.Rows.Add()

                ' Lowercase names still reach the capitalized columns, because DataTable column
                ' lookup falls back to a case-insensitive match.
                dr("project") = gp.GoProjectID & "->" & gp.Description
                '-- Retrieving the Web Info

                If Not IsDBNull(gp.WebMap) Then
                    dr("url") = gp.WebMap.ToString
                    ' The view limit and current views are filled only when the service returns a
                    ' web record; otherwise those cells stay empty.
                    gpweb = m_Blob.QueryGoProjectWeb(gp.WebMap)
                    If Not gpweb Is Nothing Then
                        dr("viewlimit") = gpweb.ViewLimit
                        dr("currentviews") = gpweb.ViewCount
                    End If
                End If
            Next

            ComboBox2.SelectedIndex = 0
            ' Setting the index raises ComboBox1_SelectedIndexChanged, which loads dtFrom and dtTo
            ' from the first preset.
            ComboBox1.SelectedIndex = 0
            DataGridView3.DataSource = m_DTWeb
        End If

        '-- Remove web tab
        TabControl1.TabPages.RemoveAt(3)

    End Sub

    ''' <summary>
    ''' Builds the usage report in DataGridView2 from device logs, covering all projects or only the
    ''' one picked in ComboBox2. Active log entries in the date range add rows, and later inactive
    ''' entries close the matching open row. It then counts distinct devices and totals the usage
    ''' days.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim cnt As Integer
        Try

            Dim lstProjects As List(Of GoProjectEntity) = m_Blob.QueryGoProjectsAll()
            Dim devices As List(Of String) = New List(Of String)
            Dim cellrow As DataGridViewRow
            Dim tc As Integer
            Dim proj As GoProjectEntity
            Dim log As GoDeviceLog
            Dim dl As List(Of GoDeviceLog)
            Dim days As Integer
            Dim datef As Date
            Dim dated As Date

            DataGridView2.Rows.Clear()

            If ComboBox2.SelectedIndex = 0 Then
            Else
                lstProjects.Clear()
                ' Index minus one points into m_PList because of the leading "Account" item.
                lstProjects.Add(m_PList(ComboBox2.SelectedIndex - 1))
            End If

            For Each proj In lstProjects
                dl = m_Blob.QueryGoDeviceLogs(proj.GoProjectID)
                For Each log In dl

                    If log.IsActive Then
                        If log.ActivateDate >= dtFrom.Value Then
                            ' The upper bound is midnight after dtTo's date, so an activation at
                            ' any time on the last day counts. For example, 15:00 on the final day
                            ' falls before the next midnight.
                            If log.ActivateDate < dtTo.Value.Date.AddDays(1) Then
                                cellrow = DataGridView2.Rows(DataGridView2.Rows.Add())
                                cellrow.Cells("project").Value = proj.GoProjectID & "->" & proj.Description
                                cellrow.Cells("deviceid").Value = log.DeviceID & "->" & log.DeviceDesc
                                cellrow.Cells("activedate").Value = log.ActivateDate.ToLocalTime
                                cellrow.Cells("isactive").Value = "Yes"
                                ' This key list runs parallel to the grid: entry tc belongs to row
                                ' tc, because every grid Add is paired with an Add here. That
                                ' pairing is why the row can be found by index further down.
                                devices.Add(proj.GoProjectID & "-" & log.DeviceID)
                            End If
                        End If
                    Else
                        If log.DeactivateDate <= dtTo.Value Then
                            For tc = 0 To devices.Count - 1
                                If devices.Item(tc).ToLower = log.ProjectID.ToLower & "-" & log.DeviceID.ToLower Then
                                    cellrow = DataGridView2.Rows(tc)
                                    cellrow.Cells("deactivedate").Value = log.DeactivateDate.ToLocalTime
                                    cellrow.Cells("isactive").Value = "No"
                                    ' The matched key is blanked, so a later deactivation of the
                                    ' same device cannot close this row a second time. A
                                    ' deactivation closes only rows added earlier in the same
                                    ' pass.
                                    devices.Item(tc) = ""
                                End If
                            Next
                        End If
                    End If

                Next

            Next


            ' The list is reused to collect distinct device labels, which give the device count.
            devices.Clear()

            For Each cellrow In DataGridView2.Rows
                If devices.IndexOf(cellrow.Cells("deviceid").Value) < 0 Then
                    devices.Add(cellrow.Cells("deviceid").Value)
                End If

                If cellrow.Cells("isactive").Value.ToString.ToLower = "no" Then
                    datef = CDate(cellrow.Cells("activedate").Value)
                    dated = CDate(cellrow.Cells("deactivedate").Value)

                    ' A closed row counts the whole days between activation and deactivation, with
                    ' a minimum of 1. For example, activation and deactivation 7 days apart at the
                    ' same time of day give 7; the same day gives 1.
                    days = DateDiff(DateInterval.Day, datef, dated)
                    If days = 0 Then days = 1
                    cellrow.Cells("usageunits").Value = days
                    cnt = cnt + days
                Else
                    datef = CDate(cellrow.Cells("activedate").Value)
                    ' An open row is counted up to the end of the report range.
                    dated = dtTo.Value 'currentdate

                    days = DateDiff(DateInterval.Day, datef, dated)

                    If days = 0 Then days = 1
                    cellrow.Cells("usageunits").Value = days
                    cnt = cnt + days

                End If

            Next

            ' txtNum shows the number of distinct devices; TextBox1 shows the total usage units.
            txtNum.Text = devices.Count.ToString
            TextBox1.Text = cnt.ToString

        Catch ex As Exception
            Exit Try
        End Try
    End Sub

    ''' <summary>
    ''' Draws DataGridView2 as bordered cells, one line per row at the on-screen cell sizes,
    ''' starting from mRow. When newPage is set, the first line holds the column headers. When the
    ''' next row would cross the bottom margin, it asks for another page and sets newPage so the
    ''' headers repeat.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        'http://www.codeproject.com/KB/vb/advanced_datagridview_pr.aspx
        Dim dgv As DataGridView
        Dim sf As StringFormat
        Dim x As Single
        Dim y As Single
        Dim row As DataGridViewRow
        Dim rowHeight As Single
        Dim cell As DataGridViewCell
        Dim ary As RectangleF

        dgv = DataGridView2 ' passing the grid here
        sf = New StringFormat(StringFormatFlags.LineLimit)
        sf.LineAlignment = StringAlignment.Center
        sf.Trimming = StringTrimming.EllipsisCharacter
        y = e.MarginBounds.Top 'measures current writing position on page
        While mRow < dgv.RowCount
            row = dgv.Rows(mRow)
            x = e.MarginBounds.Left
            rowHeight = 0.0F
            For Each cell In row.Cells
                ary = New RectangleF(x, y, cell.Size.Width, cell.Size.Height)
                e.Graphics.DrawRectangle(Pens.Black, ary.Left, ary.Top, ary.Width, ary.Height)

                ' The header pass does not advance mRow, so the same row index is drawn as data on
                ' the next line.
                If newPage Then
                    e.Graphics.DrawString(dgv.Columns(cell.ColumnIndex).HeaderText, dgv.Font, Brushes.Black, ary, sf)
                Else
                    e.Graphics.DrawString(dgv.Rows(cell.RowIndex).Cells(cell.ColumnIndex).FormattedValue.ToString(), dgv.Font, Brushes.Black, ary, sf)
                End If

                x += ary.Width
                rowHeight = System.Math.Max(rowHeight, ary.Height)
            Next
            y += rowHeight

            If newPage Then
                newPage = False
            Else
                mRow += 1
            End If

            ' The height of the row just drawn serves as the estimate for the next one. For
            ' example, bottom 1000, y 980 and rowHeight 22 give 1002, which forces a new page.
            If (y + rowHeight) > e.MarginBounds.Bottom Then
                e.HasMorePages = True
                newPage = True
                Return
            End If

        End While

        ' Resetting to 0 lets the next preview or print start from the first row.
        mRow = 0
        dgv = Nothing
    End Sub


    ''' <summary>
    ''' Sets newPage so the first page opens with headers. The preview dialog then drives PrintPage
    ''' once per page.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim PrintPreviewDialog1 As New PrintPreviewDialog()
        PrintPreviewDialog1.Document = PrintDocument1
        newPage = True
        PrintPreviewDialog1.ShowDialog()
        PrintPreviewDialog1.Dispose()
        PrintPreviewDialog1 = Nothing
    End Sub


    ''' <summary>
    ''' Fills dtFrom and dtTo for the chosen preset and locks both pickers. "Custom" is the
    ''' exception: it unlocks the pickers and keeps their current values.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        Dim tmp As Integer
        Dim dateFrom As Date
        Dim dateTo As Date
        Dim currentmonth As Integer = DateTime.Now.Month
        Dim lastmonth As Integer
        Dim nextmonth As Integer = currentmonth + 1
        Dim cd As Date
        Dim cyear As Integer
        Dim sm As String

        lastmonth = currentmonth - 1

        ' Month numbers wrap around: in January, lastmonth becomes 12, and in December, nextmonth
        ' becomes 1.
        If lastmonth = 0 Then lastmonth = 12
        If nextmonth > 12 Then nextmonth = 1

        tmp = DateTime.Now.Day
        cyear = DateTime.Now.Year

        cd = DateTime.Today 'default current date

        dtTo.Enabled = False
        dtFrom.Enabled = False

        sm = ComboBox1.Text

        If sm = "Last 30 Days" Then
            dateTo = cd
            ' The range runs from 30 days before today to today.
            dateFrom = DateAdd(DateInterval.Day, -30, cd)

        ElseIf sm = "This Month" Then
            dateFrom = New Date(cyear, currentmonth, 1)
            dateTo = New Date(cyear, currentmonth, DateTime.DaysInMonth(cyear, currentmonth))
        ElseIf sm = "This Year to Date" Then
            dateFrom = New Date(cyear, 1, 1)
            dateTo = cd
        ElseIf sm = "Last Year" Then
            dateFrom = New Date(cyear - 1, 1, 1)
            dateTo = New Date(cyear - 1, 12, 31)
        ElseIf sm = "Last Month" Then
            ' lastmonth is 12 only in January, so "Last Month" then means December of the previous
            ' year.
            If lastmonth = 12 Then
                dateFrom = New Date(cyear - 1, lastmonth, 1)
                dateTo = New Date(cyear - 1, lastmonth, DateTime.DaysInMonth(cyear - 1, lastmonth))
            Else
                dateFrom = New Date(cyear, lastmonth, 1)
                dateTo = New Date(cyear, lastmonth, DateTime.DaysInMonth(cyear, lastmonth))
            End If
        ElseIf sm = "This Quarter" Then
            ' currentmonth - 1 is the zero-based month, grouped in threes. For example, May gives
            ' 4, which selects April through June.
            Select Case currentmonth - 1
                Case 0, 1, 2
                    dateFrom = New Date(cyear, 1, 1)
                    dateTo = New Date(cyear, 3, 31)
                Case 3, 4, 5
                    dateFrom = New Date(cyear, 4, 1)
                    dateTo = New Date(cyear, 6, 30)
                Case 6, 7, 8
                    dateFrom = New Date(cyear, 7, 1)
                    dateTo = New Date(cyear, 9, 30)
                Case 9, 10, 11
                    dateFrom = New Date(cyear, 10, 1)
                    dateTo = New Date(cyear, 12, 31)
            End Select
        ElseIf sm = "Last Quarter" Then
            ' The quarter before the current one. In January to March it wraps to October through
            ' December of the previous year.
            Select Case currentmonth - 1
                Case 3, 4, 5
                    dateFrom = New Date(cyear, 1, 1)
                    dateTo = New Date(cyear, 3, 31)
                Case 6, 7, 8
                    dateFrom = New Date(cyear, 4, 1)
                    dateTo = New Date(cyear, 6, 30)
                Case 9, 10, 11
                    dateFrom = New Date(cyear, 7, 1)
                    dateTo = New Date(cyear, 9, 30)
                Case 0, 1, 2
                    dateFrom = New Date(cyear - 1, 10, 1)
                    dateTo = New Date(cyear - 1, 12, 31)
            End Select
        ElseIf sm = "Custom" Then
            dtTo.Enabled = True
            dtFrom.Enabled = True
            Exit Sub
        End If
        dtFrom.Value = dateFrom
        dtTo.Value = dateTo
    End Sub
#End Region

#Region "Testing"

    ''' <summary>
    ''' Creates 51 projects (cnt 0 through 50) with generated lowercase IDs, each made active,
    ''' private and tied to the account. It then registers 100 devices (cnt 1 through 100) with
    ''' random numbers under the account's WebID.
    ''' </summary>
    Private Sub butAddprojects_Click(sender As Object, e As EventArgs) Handles butAddprojects.Click
        Dim sh As String
        Dim gp As GoProjectEntity
        Dim gu As GoDeviceEntity
        Dim cnt As Integer = 0

        '-- Adding Projects
        Do

            sh = GenerateProjectID()
            sh = sh.ToLower
            ' Each record is added first and then queried back, so the returned entity can be
            ' filled in and saved.
            m_Blob.AddGoProject(sh)
            gp = m_Blob.QueryGoProject(sh)
            With gp
                .Description = "Project " & cnt.ToString
                .IsActive = 1
                .IxtaVikType = m_Blob.GoUser.IxtaVikType
                .ProjectType = "private"
                .WebID = m_Blob.GoUser.WebID
                m_Blob.UpdateGoProject(gp)
            End With

            cnt = cnt + 1
        Loop Until cnt > 50

        '-- Adding Devices

        cnt = 1
        Do
            sh = GenerateRandomNumber()
            m_Blob.AddGoDevice2(m_Blob.GoUser.WebID, sh)
            gu = m_Blob.QueryGoDevice2(m_Blob.GoUser.WebID, sh)
            With gu
                .IsActive = 0
                .GoUID = m_Blob.GoUser.GoUID
                .DeviceDesc = "device " & cnt.ToString
                .DeviceType = "test"
            End With
            cnt = cnt + 1
        Loop Until cnt > 100
    End Sub

    ''' <summary>
    ''' Writes fixed values to the shared global user and saves them with UpdateGoContainerDR. It
    ''' uses g_Blob, which need not be the same object as m_Blob after SetWebID.
    ''' </summary>
    Private Sub butDRTest_Click(sender As Object, e As EventArgs) Handles butDRTest.Click
        g_Blob.GoUser.DeedRunnerList = "testuser"
        g_Blob.GoUser.DeedRunnerCnt = 5
        g_Blob.UpdateGoContainerDR(g_Blob.GoUser)
    End Sub


#End Region
End Class
