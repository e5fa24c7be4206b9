' Tools menu items and buttons on the main form open secondary tools. Most of them follow the same
' path: they fill an ODBC picker with "User" and the names in g_ODBCList, show it modally, and if
' it is not cancelled they build a DSN/UID/PWD connection string and pass it, or the connection
' record, to the next dialog or to the dashboard. The dashboard is held in a form field, so only
' one launch can be active at a time, and that field is cleared when the dashboard closes, fails
' or is cancelled. The print button copies the linked feature's data, the map image, the logo and
' media images into a temp folder, then runs either the generic report viewer or an external print
' program that reads that folder. The other handlers start an external builder program, open
' import or tools dialogs, or change grid and map display.
Imports System.Xml
Imports System.Math
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports System.Data.Odbc
Imports Microsoft.SqlServer.Dac
Imports System.Drawing.Printing
Imports Microsoft.VisualBasic.Compatibility
Imports System.Runtime.InteropServices
Imports GPS2GIS

Partial Public Class Form1
    Inherits System.Windows.Forms.Form


#Region "Internal Classes"

    ''' <summary>
    ''' Holds a state and county name pair as two plain read/write properties.
    ''' </summary>
    Friend Class Counties
        Private _state As String
        Friend Property State() As String
            Get
                Return _state
            End Get
            Set(ByVal value As String)
                _state = value
            End Set
        End Property
        Private _county As String
        Friend Property County() As String
            Get
                Return _county
            End Get
            Set(ByVal value As String)
                _county = value
            End Set
        End Property
    End Class

#End Region


#Region "Active Events Report"

    ''' <summary>
    ''' Asks for an ODBC connection, then opens the event ID dialog loaded with the resulting
    ''' connection string.
    ''' </summary>
    Private Sub ActiveEventsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ActiveEventsToolStripMenuItem.Click
        Try

            Dim importstring As String = ""
            Dim fODBC As New frmODBC
            Dim dt As DataTable = Nothing
            Dim Fields As DataTable = Nothing
            Dim apTemp As String = ""
            Dim vTemp As String
            Dim sCircuit As String = ""
            Dim sTitle As String = ""
            Dim objSpot As ODBCConnection

            ' Index 0 is always the fixed "User" entry, followed by each name in g_ODBCList in
            ' list order, so preselecting 0 opens the picker on "User".
            fODBC.ComboBox2.Items.Clear()
            fODBC.ComboBox2.Items.Add("User")
            For Each objSpot In g_ODBCList
                fODBC.ComboBox2.Items.Add(objSpot.Name)
            Next
            fODBC.ComboBox2.SelectedIndex = 0
            fODBC.ShowDialog()
            ' The picker reports acceptance through its Cancel flag rather than a DialogResult, so
            ' the dialog is disposed on both branches.
            If fODBC.Cancel = False Then
                ' The loop variable is reused as the holder for the chosen connection, and its
                ' fields are overwritten from the picker's text boxes.
                objSpot.Name = fODBC.ComboBox2.Text
                objSpot.DSN = fODBC.txtDSN.Text
                objSpot.UID = fODBC.TextBox1.Text
                objSpot.PWD = fODBC.TextBox2.Text
                ' Example: DSN "Main", UID "u" and PWD "p" give "DSN=Main;UID=u;PWD=p;".
                objSpot.CS = "DSN=" & objSpot.DSN & ";UID=" & objSpot.UID & ";PWD=" & objSpot.PWD & ";"
                fODBC.Dispose()
                fODBC = Nothing
                importstring = objSpot.CS


                ' This is shown only after the picker is disposed, so the two dialogs never appear
                ' together.
                Dim fEventID As New frmODBCEventID
                fEventID.LoadValues(importstring)
                fEventID.ShowDialog()
                fEventID.Dispose()
                fEventID = Nothing
            Else
                fODBC.Dispose()
                fODBC = Nothing
            End If
        Catch ex As Exception

        End Try
    End Sub

#End Region


#Region "Dashboard"
    ''' <summary>
    ''' Non-Nothing while a dashboard launch is in progress or open. Every exit path that ends the
    ''' dashboard's life resets it to Nothing.
    ''' </summary>
    Private WithEvents m_Dashboard As GsGoDashboard.GsDashboardClass
    Friend Sub DashboardLaunch()
        ' When a dashboard already exists, the call returns at once without showing the picker
        ' again, which keeps the launch to a single instance.
        If m_Dashboard Is Nothing Then m_Dashboard = New GsGoDashboard.GsDashboardClass Else Exit Sub
        Try

            Dim la As String = ""
            Dim fODBC As New frmODBC
            Dim dt As DataTable = Nothing
            Dim Fields As DataTable = Nothing
            Dim apTemp As String = ""
            Dim vTemp As String
            Dim sCircuit As String = ""
            Dim sTitle As String = ""
            Dim objSpot As ODBCConnection

            fODBC.ComboBox2.Items.Clear()
            fODBC.ComboBox2.Items.Add("User")
            For Each objSpot In g_ODBCList
                fODBC.ComboBox2.Items.Add(objSpot.Name)
            Next
            fODBC.ComboBox2.SelectedIndex = 0
            fODBC.ShowDialog()
            If fODBC.Cancel = False Then
                objSpot.Name = fODBC.ComboBox2.Text
                objSpot.DSN = fODBC.txtDSN.Text
                objSpot.UID = fODBC.TextBox1.Text
                objSpot.PWD = fODBC.TextBox2.Text
                objSpot.CS = "DSN=" & objSpot.DSN & ";UID=" & objSpot.UID & ";PWD=" & objSpot.PWD & ";"
                fODBC.Dispose()
                fODBC = Nothing
                ' The dashboard receives the current user's WebID and the connection string built
                ' just above.
                m_Dashboard.StartDashboard(g_Blob.GoUser.WebID(), objSpot.CS)
            Else
                fODBC.Dispose()
                fODBC = Nothing
                ' Cancelling the picker clears the field so the next menu click can start a fresh
                ' launch.
                m_Dashboard = Nothing
            End If
        Catch ex As Exception
            ' A failed start also clears the field, otherwise later launches would hit the early
            ' exit and do nothing.
            m_Dashboard = Nothing
            g_Form.ShowMessage2(False, ex.Message)
        End Try
    End Sub
    Private Sub MS4DashboardToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles MS4DashboardToolStripMenuItem.Click
        DashboardLaunch()
    End Sub

    ''' <summary>
    ''' Raised by the dashboard object when its window closes; clearing the field here allows it to
    ''' be launched again.
    ''' </summary>
    Private Sub m_Dashboard_FormClosed() Handles m_Dashboard.FormClosed
        m_Dashboard = Nothing
    End Sub
#End Region

#Region "EM Dashboard"
    ''' <summary>
    ''' Uses the same launcher as the MS4 item, so both menu entries share the single dashboard
    ''' instance.
    ''' </summary>
    Private Sub EMDashboard_Click(sender As System.Object, e As System.EventArgs) Handles EMDashboard.Click
        DashboardLaunch()
    End Sub
#End Region


#Region "IPS Tools"
    Private Sub DataGridView1_RowPostPaint(sender As Object, e As System.Windows.Forms.DataGridViewRowPostPaintEventArgs) Handles DataGridView1.RowPostPaint
    End Sub

    ''' <summary>
    ''' Opens the IPS tools dialog modally and disposes it once it closes.
    ''' </summary>
    Private Sub IPSToolsToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles IPSToolsToolStripMenuItem.Click
        Dim fIPS As New frmIPSTools
        fIPS.ShowDialog()
        fIPS.Dispose()
        fIPS = Nothing
    End Sub

#End Region


#Region "SQL Import"
    ''' <summary>
    ''' Same ODBC picker flow as above, but it hands the whole connection record (name, DSN, UID,
    ''' PWD, CS) to the shape import dialog.
    ''' </summary>
    Private Sub SQLImportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SQLImportToolStripMenuItem.Click
        Dim sSerial As String = ""
        Dim objConnectionSpot As ODBCConnection
        Dim fODBC As New frmODBC
        Dim stable As DataTable = Nothing
        Dim itable As DataTable = Nothing
        Dim importstring As String = ""
        Dim sName As String
        Dim stempstring As String = ""
        Dim sDSN As String = ""
        fODBC.ComboBox2.Items.Clear()
        fODBC.ComboBox2.Items.Add("User")
        For Each objConnectionSpot In g_ODBCList
            fODBC.ComboBox2.Items.Add(objConnectionSpot.Name)
        Next
        fODBC.ComboBox2.SelectedIndex = 0
        fODBC.ShowDialog()
        If fODBC.Cancel = False Then
            objConnectionSpot.Name = fODBC.ComboBox2.Text
            objConnectionSpot.DSN = fODBC.txtDSN.Text
            objConnectionSpot.UID = fODBC.TextBox1.Text
            objConnectionSpot.PWD = fODBC.TextBox2.Text
            objConnectionSpot.CS = "DSN=" & objConnectionSpot.DSN & ";UID=" & objConnectionSpot.UID & ";PWD=" & objConnectionSpot.PWD & ";"
            fODBC.Dispose()
            fODBC = Nothing
            Dim fSQL As New frmSQLShapeImport
            fSQL.SetODBC(objConnectionSpot)
            fSQL.ShowDialog()
            fSQL.Dispose()
            fSQL = Nothing
        Else
            fODBC.Dispose()
            fODBC = Nothing
        End If


    End Sub
#End Region


#Region "GeoSearch"

    ''' <summary>
    ''' Resets the search results grid and the map marker, and marks the geo search as inactive.
    ''' </summary>
    Private Sub butClearSearch_Click(sender As System.Object, e As System.EventArgs) Handles butClearSearch.Click
        DataGridView2.RowHeadersVisible = False
        DataGridView2.DataSource = Nothing
        m_GeoSearchActive = False
        g_MapForm.ClearLocationMarker()
    End Sub

    ''' <summary>
    ''' Collapsing Panel2 gives the grid the full split area; the button stays disabled because
    ''' nothing here re-enables it.
    ''' </summary>
    Private Sub butGrowGrid_Click(sender As System.Object, e As System.EventArgs) Handles butGrowGrid.Click
        SplitContainer3.Panel2Collapsed = True
        butGrowGrid.Enabled = False
    End Sub

    ''' <summary>
    ''' Mirrors the checkbox straight onto the map's tile grid line setting.
    ''' </summary>
    Private Sub chkShowGridLines_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkShowGridLines.CheckedChanged
        g_MapForm.MainMap.ShowTileGridLines = chkShowGridLines.Checked
    End Sub

    ''' <summary>
    ''' Picker flow again; the accepted connection record goes to the workflow manager dialog.
    ''' </summary>
    Private Sub ManageWorkflowsToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ManageWorkflowsToolStripMenuItem.Click
        Dim sSerial As String = ""
        Dim objConnectionSpot As ODBCConnection
        Dim fODBC As New frmODBC
        Dim stable As DataTable = Nothing
        Dim itable As DataTable = Nothing
        Dim importstring As String = ""
        Dim sName As String
        Dim stempstring As String = ""
        Dim sDSN As String = ""
        fODBC.ComboBox2.Items.Clear()
        fODBC.ComboBox2.Items.Add("User")
        For Each objConnectionSpot In g_ODBCList
            fODBC.ComboBox2.Items.Add(objConnectionSpot.Name)
        Next
        fODBC.ComboBox2.SelectedIndex = 0
        fODBC.ShowDialog()
        If fODBC.Cancel = False Then
            objConnectionSpot.Name = fODBC.ComboBox2.Text
            objConnectionSpot.DSN = fODBC.txtDSN.Text
            objConnectionSpot.UID = fODBC.TextBox1.Text
            objConnectionSpot.PWD = fODBC.TextBox2.Text
            objConnectionSpot.CS = "DSN=" & objConnectionSpot.DSN & ";UID=" & objConnectionSpot.UID & ";PWD=" & objConnectionSpot.PWD & ";"
            fODBC.Dispose()
            fODBC = Nothing
            Dim fWorkflow As New frmWorkflows
            fWorkflow.SetODBC(objConnectionSpot)
            fWorkflow.ShowDialog()
            fWorkflow.Dispose()
            fWorkflow = Nothing
        Else
            fODBC.Dispose()
            fODBC = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Builds a print package for the linked feature in _Temp\Printing, then lets the user choose
    ''' how to render it. Nothing is staged or shown when g_LinkObject or its DataSet is Nothing.
    ''' </summary>
    Private Sub butPrintReport_Click(sender As System.Object, e As System.EventArgs) Handles butPrintReport.Click
        Try
            ' Print programs and the logo live under common\Printing; the package is assembled in
            ' a separate temp folder under the same root.
            Dim PrintBin As String = CheckforSlash(g_RootData) & "common\Printing"
            Dim TempPath As String = CheckforSlash(g_RootData) & "_Temp\Printing"
            CreateFolder(PrintBin)
            PrintBin = PrintBin & "" '\common\Printing
            CreateFolder(PrintBin)
            CreateFolder(TempPath)
            ' Emptying the temp folder first stops files from an earlier report, such as extra
            ' images, from appearing in this one.
            ClearFolder(TempPath)
            If Not g_LinkObject Is Nothing Then
                If Not g_LinkObject.DS Is Nothing Then

                    'Copy Native data
                    g_LinkObject.DS.WriteXml(TempPath & "\PrintFeature.xml", XmlWriteMode.WriteSchema)

                    'Copy Map
                    g_MapForm.ExportMap(TempPath & "\1_Map.png")

                    'Copy logo

                    If System.IO.File.Exists(PrintBin & "\genericlogo.png") = True Then
                        System.IO.File.Copy(PrintBin & "\genericlogo.png", TempPath & "\genericlogo.png", True)
                    End If



                    'Copy records

                    Dim files() As String = MediaMapFiles(g_LinkObject.MUIDG)
                    ' i numbers images across both extensions, so names never collide. Example:
                    ' a.png, b.txt, c.JPG become 1_img1.png and 1_img2.jpg, and b.txt is skipped.
                    Dim i As Integer
                    Dim fromFile As String

                    i = 0
                    For Each fromFile In files
                        ' ToLower makes the extension test case-insensitive.
                        If fromFile.ToLower.EndsWith(".png") = True Then

                            i = i + 1

                            ' Copies overwrite, although the folder was already cleared above.
                            System.IO.File.Copy(fromFile, TempPath & "\" & "1_img" & i.ToString & ".png", True)
                        End If
                        If fromFile.ToLower.EndsWith(".jpg") = True Then

                            i = i + 1

                            System.IO.File.Copy(fromFile, TempPath & "\" & "1_img" & i.ToString & ".jpg", True)
                        End If
                    Next


                    ' The list always starts with "Generic Report", followed by one entry per
                    ' *.goprint.exe file found in PrintBin.
                    Dim fPrint As New frmPickTable
                    fPrint.Button2.Enabled = True
                    fPrint.Text = "Pick Feature Report..."
                    fPrint.ListBox1.Items.Add("Generic Report")

                    Dim spath2 As String

                    ' Only the top level of PrintBin is searched, because GetFiles is called
                    ' without a recursive option.
                    Dim printFiles() As String = System.IO.Directory.GetFiles(PrintBin, "*.goprint.exe")
                    For Each spath2 In printFiles
                        Dim filename As String
                        Dim dummy As String

                        ' The name added to the list is later joined to PrintBin to form the path
                        ' of the program that gets started.
                        GetFileName(spath2, filename, dummy)
                        fPrint.ListBox1.Items.Add(filename)
                        fPrint.Button2.Enabled = True
                    Next
                    If fPrint.ListBox1.Items.Count > 0 Then fPrint.ListBox1.SelectedIndex = 0
                    fPrint.ShowDialog()
                    If fPrint.Cancel = False Then
                        Try
                            ' The generic entry opens the built-in report viewer pointed at the
                            ' temp folder; any other entry runs the matching external print
                            ' program.
                            If fPrint.ListBox1.SelectedItem = "Generic Report" Then
                                Dim reportViewer As New GarraNo.Form1
                                reportViewer.ReportPath = CheckforSlash(g_RootData) & "_Temp\Printing"
                                reportViewer.ShowDialog()
                                reportViewer.Dispose()
                                reportViewer = Nothing

                            Else
                                Dim myProcess As New Process()

                                ' The temp folder path is the only argument, so a print program
                                ' must read everything it needs from that folder.
                                myProcess = Process.Start(CStr(PrintBin & "\" & fPrint.ListBox1.SelectedItem), CheckforSlash(g_RootData) & "_Temp\Printing")

                                ' Waiting here blocks the form until the print program exits.
                                ' Process.Start can return Nothing, which is why the result is
                                ' checked first.
                                If myProcess IsNot Nothing Then myProcess.WaitForExit()
                            End If

                        Catch ex As Exception
                            g_Form.ShowMessage2(False, ex.Message)
                        End Try
                    End If
                    fPrint.Dispose()
                    fPrint = Nothing

                End If
            End If

        Catch ex As Exception
            g_Form.ShowMessage2(False, ex.Message)
        End Try
    End Sub

#End Region

#Region "SearchPlanner"

    ''' <summary>
    ''' Starts the external GeoSearch builder for the current user's project folder and waits until
    ''' it exits.
    ''' </summary>
    Private Sub GeoSearchBuilderToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles GeoSearchBuilderToolStripMenuItem.Click
        Try

            Dim BuilderExe As String = "C:\Program Files (x86)\IxtaVik\GeoSync Go Pro911\GeoSearchBuilder.exe"
            ' The project root comes from the "[PROJECTROOT]" entry of a fixed ini file.
            Dim configFile As String = ReadINI("c:\_XGPersonalLayers\Common\GsPro911Tools\GSPro911.ini", "[PROJECTROOT]")
            ' Example: root "D:\Proj" and user ID "abc" give
            ' "D:\Proj\abc\_CurrentProject\Data\XGAPP_PRO911", which becomes the builder's
            ' command-line argument.
            configFile = configFile & "\" & g_Blob.GoUser.GoUID() & "\_CurrentProject\Data\XGAPP_PRO911"
            ' The 32-bit Program Files location is tried first, and the plain Program Files path
            ' is used only when that file is absent.
            If System.IO.File.Exists(BuilderExe) = False Then BuilderExe = "C:\Program Files\IxtaVik\GeoSync Go Pro911\GeoSearchBuilder.exe"
            If System.IO.File.Exists(BuilderExe) = True Then

                Dim sParams As System.Diagnostics.ProcessStartInfo
                sParams = New System.Diagnostics.ProcessStartInfo
                sParams.Arguments = configFile
                sParams.FileName = BuilderExe
                Dim sMyProcess As Process
                ' WaitForExit keeps the form blocked until the builder closes.
                sMyProcess = Process.Start(sParams)
                sMyProcess.WaitForExit()
                sMyProcess = Nothing

            Else
                g_Form.ShowMessage2(False, "GeoSearch Builder not found")
            End If
        Catch ex As Exception
            g_Form.ShowMessage2(False, ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the 911 import dialog modally and disposes it afterwards.
    ''' </summary>
    Private Sub Import911ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles Import911ToolStripMenuItem.Click
        Dim f911 As New frm911Import
        f911.ShowDialog()
        f911.Dispose()
        f911 = Nothing
    End Sub

#End Region

#Region "Workflow Wizard"

    ''' <summary>
    ''' Picker flow that leads to the workflow wizard, followed by a refresh of fMonitor.
    ''' </summary>
    Private Sub WorkflowWizardToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles WorkflowWizardToolStripMenuItem.Click
        Dim sSerial As String = ""
        Dim objConnectionSpot As ODBCConnection
        Dim fODBC As New frmODBC
        Dim stable As DataTable = Nothing
        Dim itable As DataTable = Nothing
        Dim importstring As String = ""
        Dim sName As String
        Dim stempstring As String = ""
        Dim sDSN As String = ""
        fODBC.ComboBox2.Items.Clear()
        fODBC.ComboBox2.Items.Add("User")
        For Each objConnectionSpot In g_ODBCList
            fODBC.ComboBox2.Items.Add(objConnectionSpot.Name)
        Next
        fODBC.ComboBox2.SelectedIndex = 0
        ' SetLayertoNone runs before the picker is shown, so it takes effect even if the user then
        ' cancels.
        SetLayertoNone()
        fODBC.ShowDialog()
        If fODBC.Cancel = False Then
            objConnectionSpot.Name = fODBC.ComboBox2.Text
            objConnectionSpot.DSN = fODBC.txtDSN.Text
            objConnectionSpot.UID = fODBC.TextBox1.Text
            objConnectionSpot.PWD = fODBC.TextBox2.Text
            objConnectionSpot.CS = "DSN=" & objConnectionSpot.DSN & ";UID=" & objConnectionSpot.UID & ";PWD=" & objConnectionSpot.PWD & ";"
            fODBC.Dispose()
            fODBC = Nothing
            Dim fWorkflow As New WorkflowWizard
            fWorkflow.SetODBC(objConnectionSpot)
            fWorkflow.ShowDialog()
            ' These two calls run only on the accepted path and only after the modal wizard has
            ' closed, so fMonitor's processes are closed and its table is reloaded after any
            ' changes made in the wizard.
            fMonitor.CloseProcesses()
            fMonitor.LoadTable()
            fWorkflow.Dispose()
            fWorkflow = Nothing
        Else
            fODBC.Dispose()
            fODBC = Nothing
        End If
    End Sub

#End Region

End Class
