' Handles the desktop form's startup and shutdown, along with helpers that show a centred modal
' message or a busy overlay. On load, unless the command line starts with "admintools", it sets
' the device ID, starts a background worker that connects the shared blob service, and creates the
' local data folders. When that worker finishes, its handler sets the connection light, the update
' check and the sign-in button. Closing releases child forms, saves pending change-list entries to
' a text file while connected, and disposes the workers. ShowMessage2 and ShowWorking position
' themselves on g_Form2, so Load assigns it on every path.
Imports System.ComponentModel
Imports PrivoVia.GeoSyncGo

Partial Public Class frmDesktop
    Inherits System.Windows.Forms.Form

#Region "Variables"

    Private WithEvents fMonitor As frmAutoODBCUpdate
    Private WithEvents fPublish As frmAutoPublish

    Private WithEvents m_Dashboard As GsGoDashboard.frmDashboard
    Private WithEvents m_frmAdmin As frmManageContainers

#End Region

    ''' <summary>
    ''' Returns m_Dashboard as it stands, so it is Nothing whenever the field is unset, including
    ''' after FormClosing clears it.
    ''' </summary>
    Friend ReadOnly Property Dashboard As GsGoDashboard.frmDashboard
        Get
            Return m_Dashboard
        End Get
    End Property

#Region "Form Event Handlers"

    ''' <summary>
    ''' Each teardown step sits in its own Try so a failure in one does not skip the rest; only the
    ''' search-address close is unguarded.
    ''' </summary>
    Private Sub frmDesktop_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If (Not m_frmAdmin Is Nothing) Then
                m_frmAdmin.Close()
                m_frmAdmin.Dispose()
                m_frmAdmin = Nothing
            End If
        Catch ex As Exception
        End Try

        '----------------------------------
        'Write the changelist file
        '----------------------------------
        Try
            ' Saved only when the blob service reports a connection and the list has entries; each
            ' entry becomes "report|feature," so two entries give "r1|f1,r2|f2," with a trailing
            ' comma. If g_Blob is Nothing the call throws and the Try skips the write.
            If g_Blob.IsConnected() Then
                If modGeoSyncGo.g_ChangeList.Count > 0 Then
                    Dim _changeListString As String = ""
                    For Each _change As modGeoSyncGo.ChangeList In modGeoSyncGo.g_ChangeList
                        _changeListString &= _change.reportMUID_G & "|" & _change.featureMUID_G & ","
                    Next
                    Dim aFileName As String = ""
                    Dim aFilePath As String = ""
                    Call modGeoSyncGo.GetFileName(modGeoSyncGo.g_RootWebIDPath, aFileName, aFilePath)
                    ' changelist.txt is joined to the directory from GetFileName with no separator
                    ' added here, so that value is used exactly as returned.
                    IO.File.WriteAllText(aFilePath & "changelist.txt", _changeListString)
                End If
            End If
        Catch ex As Exception
        End Try
        '----------------------------------

        Try
            ' For both the monitor and the publish form, the local field and the matching global
            ' are cleared, so any later check on either sees Nothing.
            If (Not fMonitor Is Nothing) Then
                fMonitor.CloseProcesses()
                fMonitor.Close()
                fMonitor = Nothing
                g_FMonitor = Nothing
            End If
            If (Not fPublish Is Nothing) Then
                fPublish.Close()
                fPublish = Nothing
                g_FPublish = Nothing
            End If
        Catch ex As Exception

        End Try

        If (Not m_SearchAddress Is Nothing) Then
            m_SearchAddress.Close()
        End If

        Try
            If (Not m_fmap Is Nothing) Then
                ' Putting Panel1 back under m_fmap before Close means disposing the map form also
                ' disposes the panel, wherever it was placed.
                m_fmap.Panel1.Parent = m_fmap
                m_fmap.Close()
                m_fmap.Dispose()
                m_fmap = Nothing
                g_MapForm = Nothing
            End If
        Catch ex As Exception

        End Try

        ' The field is checked again after Close, and Dispose with the reset sits in a Try so an
        ' error there does not stop the shutdown.
        If (Not m_Dashboard Is Nothing) Then
            m_Dashboard.Close()
            If (Not m_Dashboard Is Nothing) Then
                Try
                    m_Dashboard.Dispose()
                    m_Dashboard = Nothing
                Catch ex As Exception

                End Try
            End If
        End If

        Try
            ' Both disposals share one Try, so if the first throws the second is skipped; both
            ' fields are cleared afterwards either way.
            m_WorkerBackup.Dispose()
            m_WorkerGetMedia.Dispose()
        Catch ex As Exception

        End Try

        m_WorkerBackup = Nothing
        m_WorkerGetMedia = Nothing
    End Sub

    Private Sub frmDesktop_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            ' Command() is the raw argument string; a value starting with "admintools" in any
            ' letter case shows the form minimized and out of the taskbar and skips device, cloud
            ' and folder setup.
            If Command().ToLower.StartsWith("admintools") Then
                ' ShowInTaskbar recreates the window, so it comes before Minimized: under Mono a window
                ' recreated minimized during its first show waits for a show message that never comes.
                Me.ShowInTaskbar = False
                Me.WindowState = FormWindowState.Minimized
                g_Form2 = Me
                Exit Sub

            End If

            ' The completion handler reads g_IsManager to pick the disconnected message and to
            ' decide whether sign-in is re-enabled.
            g_IsManager = True


            Dim aID As String = GenerateDeviceID()
            g_DeviceID = aID
            DeviceIDToolStripMenuItem.Text = "Device ID: " & g_DeviceID

            ' Sign-in stays disabled until the cloud worker completes; the completion handler
            ' re-enables it when connected, or when disconnected with g_IsManager set.
            Me.tlLogon2.Enabled = False

            ' Connecting runs on a background worker so the form finishes loading meanwhile; its
            ' DoWork and RunWorkerCompleted handlers follow.
            m_WorkerCloud = New BackgroundWorker
            m_WorkerCloud.RunWorkerAsync()

            Console.WriteLine(aID)

            '**************************************************************
            'Set up initial data folders...
            '**************************************************************
            modGeoSyncGo.CreateFolder(g_RootData)
            ' Parents are created before subfolders, and ReadODBCConnections is called only after
            ' the common\odbclookup folder has been created.
            modGeoSyncGo.CreateFolder(g_RootData & "\common")
            modGeoSyncGo.CreateFolder(g_RootData & "\Map")
            modGeoSyncGo.CreateFolder(g_RootData & "\Map\DalneRexGo")
            modGeoSyncGo.CreateFolder(g_RootData & "\_GeoSearchLayers")
            modGeoSyncGo.CreateFolder(g_RootData & "\common\gsmobile")
            modGeoSyncGo.CreateFolder(g_RootData & "\common\odbclookup")
            modGeoSyncGo.ReadODBCConnections()
            modGeoSyncGo.CreateFolder(g_RootData & "\_Temp")

            ' g_Form2 is set last. If any step above throws, it is set in the handler below, since
            ' ShowMessage2 and ShowWorking use it for centring and ownership.
            g_Form2 = Me

        Catch ex As Exception
            g_Form2 = Me
        End Try
    End Sub

    Private Sub m_WorkerCloud_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles m_WorkerCloud.DoWork
        Try
            Dim aReturn As Boolean = False

            ' The first run creates and connects the shared service. Later runs test with a
            ' throwaway instance, and the shared one reconnects only when its IsConnected differs
            ' from the test: test True with shared False, or the reverse, both trigger
            ' ConnecttoAzure.
            If g_Blob Is Nothing Then
                g_Blob = New GsGoBlobService()
                g_Blob.ConnecttoAzure()
            Else
                Dim loBlob As New GeoSyncGo.GsGoBlobService

                aReturn = loBlob.ConnecttoAzure()
                loBlob.ClearGoUser()
                loBlob = Nothing

                If aReturn <> g_Blob.IsConnected Then
                    g_Blob.ConnecttoAzure()
                End If
            End If

        Catch ex As Exception
            ' With g_Blob Nothing, the completion handler does nothing beyond hiding lblWelcome2,
            ' and closing skips the change-list write.
            g_Blob = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' BackgroundWorker raises this on the thread that started it, here the UI thread, so controls
    ''' are updated directly.
    ''' </summary>
    Private Sub m_WorkerCloud_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles m_WorkerCloud.RunWorkerCompleted
        lblWelcome2.Visible = False
        If Not g_Blob Is Nothing Then
            If g_Blob.IsConnected Then
                Me.tlConnected.Image = My.Resources.lighton
                Me.CheckforUpdates.Enabled = True
                ' The update form is created only to call CheckforUpdate, whose result shows or
                ' hides the update menu item, and is disposed at once.
                Dim checkForUpdate As New frmCheckforUpdate
                menuAvailable.Visible = checkForUpdate.CheckforUpdate()
                checkForUpdate.Dispose()
                checkForUpdate = Nothing
                Me.tlLogon2.Enabled = True
                Me.lblWelcome.Text = "Welcome! Sign In..." & vbNewLine & vbNewLine & "   You are connected to DalneRex Go."
                Me.lblWelcome2.Text = ""
            Else
                Me.tlConnected.Image = My.Resources.lightoff
                If g_IsManager Then
                    Me.lblWelcome.Text = "Could not connect to DalneRex Go"
                    Me.lblWelcome2.Text = "You can work disconnected on previously activated projects"
                    Me.lblWelcome2.Visible = True
                    Me.tlLogon2.Enabled = True
                Else
                    Me.lblWelcome.Text = "Could not connect to DalneRex Go"
                    Me.lblWelcome2.Text = "You can work disconnected on previously downloaded projects"
                    Me.lblWelcome2.Visible = False
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns True unless the dialog's Cancel is set after it closes. With argYesNo the buttons
    ''' read Yes and No; otherwise their designer captions stay. The wait cursor is cleared whatever
    ''' the answer.
    ''' </summary>
    Friend Function ShowMessage2(ByVal argYesNo As Boolean, ByVal argMessage As String) As Boolean
        Dim aMsg As New frmMessage
        Dim aReturn As Boolean = False
        aMsg.Label1.Text = argMessage

        aMsg.TopLevel = True
        aMsg.FormBorderStyle = Windows.Forms.FormBorderStyle.SizableToolWindow
        aMsg.StartPosition = Windows.Forms.FormStartPosition.Manual
        ' The "/" results are Doubles and are converted back for Left and Top; an 800-wide owner
        ' at Left 100 and a 300-wide dialog give 100 + (400 − 150) = 350.
        aMsg.Left = g_Form2.Left + ((g_Form2.Width / 2) - (aMsg.Width / 2))
        aMsg.Top = g_Form2.Top + ((g_Form2.Height / 2) - (aMsg.Height / 2))

        If argYesNo Then
            aMsg.Button2.Text = "Yes"
            aMsg.Button1.Text = "No"
        End If

        ' Owned by g_Form2, so the dialog blocks that form and stays above it until dismissed.
        aMsg.ShowDialog(g_Form2)
        If aMsg.Cancel Then
            aReturn = False
        Else
            aReturn = True
        End If
        aMsg.Dispose()
        aMsg = Nothing
        Call ShowWaitCursor(False)
        Return aReturn
    End Function

    ''' <summary>
    ''' True replaces any existing overlay with a new one showing argMessage, so repeated calls
    ''' leave only the latest message. False re-enables g_Form2, removes the overlay if present and
    ''' restores the cursor; each True call needs a matching False, since this method is where the
    ''' owner is re-enabled.
    ''' </summary>
    Friend Sub ShowWorking(ByVal argTrue As Boolean, ByVal argMessage As String)
        If argTrue Then
            If m_frmWorking Is Nothing Then
                m_frmWorking = New frmWorking
            Else
                m_frmWorking.Close()
                m_frmWorking.Dispose()
                m_frmWorking = Nothing
                m_frmWorking = New frmWorking
            End If
            ' The owner is disabled before the overlay appears, so clicks on it are ignored while
            ' work runs; Show (not ShowDialog) returns at once so the caller keeps working.
            g_Form2.Enabled = False
            m_frmWorking.Label1.Text = argMessage

            m_frmWorking.TopLevel = True
            m_frmWorking.FormBorderStyle = Windows.Forms.FormBorderStyle.None
            m_frmWorking.StartPosition = Windows.Forms.FormStartPosition.Manual
            m_frmWorking.Left = g_Form2.Left + ((g_Form2.Width / 2) - (m_frmWorking.Width / 2))
            m_frmWorking.Top = g_Form2.Top + ((g_Form2.Height / 2) - (m_frmWorking.Height / 2))
            m_frmWorking.Show(g_Form2)
            g_Form2.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Else
            g_Form2.Enabled = True
            If Not m_frmWorking Is Nothing Then
                m_frmWorking.Close()
                m_frmWorking.Dispose()
                m_frmWorking = Nothing
            End If
            g_Form2.Cursor = System.Windows.Forms.Cursors.Default
        End If
    End Sub

    Private Sub m_MessageTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles m_MessageTimer.Tick
        Try

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Refreshes m_Projects and the combo while keeping the previous choice when a project with the
    ''' same description, ignoring case, is still listed. With "Survey" selected and new
    ''' descriptions "survey" and "Roads", the text becomes "survey". The combo is cleared only
    ''' after the query succeeds, so a failing query leaves the old items.
    ''' </summary>
    Private Sub GetProjects()
        Try
            Dim aProjList As List(Of GoProjectEntity) = g_Blob.QueryGoProjects(True)

            m_Projects = aProjList

            Dim aSelText As String = Me.cboProjects.Text
            cboProjects.Items.Clear()

            For Each proj As GoProjectEntity In aProjList
                Me.cboProjects.Items.Add(proj.Description)
                If proj.Description.ToLower = aSelText.ToLower Then
                    Me.cboProjects.Text = proj.Description
                End If
            Next


            ' With no match the first project is chosen; an empty list leaves nothing selected.
            If Me.cboProjects.SelectedIndex = -1 AndAlso Me.cboProjects.Items.Count > 0 Then
                Me.cboProjects.SelectedIndex = 0
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' e.Result stays -1 unless the service is connected and the size sum succeeds. Devices are
    ''' first reconciled against projects, then the user's container sizes are totalled.
    ''' </summary>
    Private Sub m_WorkerSpace_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles m_WorkerSpace.DoWork
        e.Result = -1
        If g_Blob.IsConnected Then
            Try


                Dim aProjList As List(Of GoProjectEntity) = g_Blob.QueryGoProjects(True)

                Dim aDevList As List(Of GoDeviceEntity) = g_Blob.QueryGoDevices2(g_Blob.GoUser.WebID)


                Dim aPDevList As List(Of GoPDeviceEntity)
                ' A device linked to a project but missing from the user's list is registered,
                ' copied from the link, marked active and added to aDevList, so a later project
                ' sharing that device finds it and does not add it again.
                For Each proj As GoProjectEntity In aProjList
                    aPDevList = g_Blob.QueryGoDevicesbyProject(proj.GoProjectID)
                    For Each pdevice As GoPDeviceEntity In aPDevList
                        Dim aExists As Boolean = False
                        For Each dev As GoDeviceEntity In aDevList
                            If dev.DeviceID = pdevice.DeviceID Then
                                aExists = True
                            End If
                        Next
                        If Not aExists Then
                            If g_Blob.AddGoDevice2(g_Blob.GoUser.WebID, pdevice.DeviceID) Then
                                Dim aDev As GoDeviceEntity = g_Blob.QueryGoDevice2(g_Blob.GoUser.WebID, pdevice.DeviceID)
                                With aDev
                                    .DeviceDesc = pdevice.DeviceDesc
                                    .DeviceType = pdevice.DeviceType
                                    .GoUID = pdevice.GoUID
                                    .IsActive = True
                                End With
                                g_Blob.UpdateGoDevice2(aDev)
                                aDevList.Add(aDev)
                            End If
                        End If
                    Next

                Next


                'remove db(s) associated with inactive projects
                Dim aRowsProcessed As Integer = 0
                For Each dev As GoDeviceEntity In aDevList
                    ' For each active device, links to inactive projects are deleted, and a device
                    ' with no links at all is deactivated at once.
                    If dev.IsActive <> 0 Then

                        'If active, remove any db that have corresponding inactive project
                        Dim aProjDevList As List(Of GoPDeviceEntity) = g_Blob.QueryGoDevices(dev.DeviceID)
                        If aProjDevList Is Nothing Then
                            dev.IsActive = 0
                            g_Blob.UpdateGoDevice2(dev)
                        ElseIf aProjDevList.Count = 0 Then
                            dev.IsActive = 0
                            g_Blob.UpdateGoDevice2(dev)
                        Else
                            For Each pdev As GoPDeviceEntity In aProjDevList
                                Dim aProj As GoProjectEntity = g_Blob.QueryGoProject(pdev.GoProjectID())
                                If aProj Is Nothing Then
                                    aRowsProcessed += 1
                                Else
                                    If aProj.IsActive = 0 Then
                                        g_Blob.DeleteGoDevice(pdev)
                                        aRowsProcessed += 1
                                    End If
                                End If
                            Next
                        End If
                    End If
                Next

                ' A second pass catches devices whose last links were deleted above: a device
                ' linked only to one inactive project loses that link in the first pass, then gets
                ' an empty list here and is set inactive.
                For Each dev As GoDeviceEntity In aDevList
                    If dev.IsActive <> 0 Then
                        Dim alist As List(Of GoPDeviceEntity) = g_Blob.QueryGoDevices(dev.DeviceID)
                        If alist Is Nothing Then
                            dev.IsActive = 0
                            g_Blob.UpdateGoDevice2(dev)
                        ElseIf alist.Count = 0 Then
                            dev.IsActive = 0
                            g_Blob.UpdateGoDevice2(dev)
                        End If
                    End If
                Next

            Catch ex As Exception

            End Try

            ' Kept in its own Try so a reconciliation failure still reports a size; the total is
            ' the user's container plus the one suffixed "-pub", and any error here gives -1.
            Try
                Dim aSize As Double = g_Blob.SumContainer(g_Blob.GoUser.GoUID())
                aSize += g_Blob.SumContainer(g_Blob.GoUser.GoUID() & "-pub")
                e.Result = aSize
            Catch ex As Exception
                e.Result = -1
            End Try
        End If
    End Sub

#End Region

End Class
