' Three button handlers act on the feature currently shown in DataGridView1 and on the active
' layer of g_MapForm. Printing copies the feature's data, two map images, an optional logo and the
' feature's png/jpg media into a temp folder, then offers the matching report types and hands that
' folder to the one picked. Editing and moving find the feature by scanning the grid's Field/Value
' rows for "fid" or "muid_g", then call into g_MapForm. Editing rebuilds the grid from the updated
' row. All shared state lives in globals such as g_MapForm, g_LinkObject, g_IsValidODBCLayer and
' the root paths.
Imports DalneRexGo.Utilities
Imports System.IO
Imports GMap.NET
Imports GMap.NET.WindowsForms
Imports GMap.NET.MapProviders
Imports GPSToolKitDotNET
Imports GsGoModule
Partial Public Class frmDesktop
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Nothing is staged or shown unless g_LinkObject and its DS both exist. Any failure while
    ''' staging reaches the outer Catch and is shown to the user.
    ''' </summary>
    Private Sub butPrintReport_Click(sender As Object, e As EventArgs) Handles butPrintReport.Click
        Try
            ' rptFolder holds the logo and any *.goprint.exe reports. rptTempPath is the folder
            ' every report reads its inputs from.
            Dim rptFolder As String = CheckforSlash(g_RootData) & "common\Printing"
            Dim rptTempPath As String = CheckforSlash(g_RootData) & "_Temp\Printing"
            CreateFolder(rptFolder)
            rptFolder = rptFolder
            CreateFolder(rptFolder)
            CreateFolder(rptTempPath)
            ClearFolder(rptTempPath)

            If g_LinkObject IsNot Nothing Then
                If g_LinkObject.DS IsNot Nothing Then
                    ' The schema is written with the data so a reader gets the column types back.
                    ' For ODBC layers this file is overwritten below.
                    g_LinkObject.DS.WriteXml(rptTempPath & "\PrintFeature.xml", XmlWriteMode.WriteSchema)

                    'SQL layer spacial id conversion code

                    If g_IsValidODBCLayer = True Then
                        ' For ODBC layers, a copy of the data has its first column replaced by a
                        ' spatial id, so g_LinkObject.DS itself is left unchanged. The lookup uses
                        ' the decrypted connection string from row 0 of the active layer's second
                        ' table.
                        Dim newDS As DataSet = g_LinkObject.DS.Copy
                        Dim cn As String = g_MapForm.GetActiveDS.Tables(1).Rows(0)("connectionstring")
                        cn = Decrypt(cn, g_EncKey)
                        Dim SpacialID As String = ""
                        Dim optionFlag1 As Boolean = False
                        Dim optionFlag2 As Boolean = False
                        For Each oRow As DataRow In newDS.Tables(0).Rows
                            Dim fieldName As String = GetODBCFieldOption2(cn, oRow(0), optionFlag1, optionFlag2, SpacialID)
                            ' While SpacialID is still empty, the row keeps its own first-column
                            ' value.
                            If SpacialID = "" Then SpacialID = oRow(0)
                            oRow(0) = SpacialID
                        Next
                        ' This replaces the PrintFeature.xml written above with the converted
                        ' copy.
                        newDS.WriteXml(rptTempPath & "\PrintFeature.xml", XmlWriteMode.WriteSchema)
                    End If
                    ' Two map renders are staged: 1_Map.png from ExportMap, and 640_Map.png from
                    ' ExportMapW called with 640.
                    g_MapForm.ExportMap(rptTempPath & "\1_Map.png")
                    g_MapForm.ExportMapW(rptTempPath & "\640_Map.png", 640)
                    ' The logo is optional. It is copied only when present, overwriting any
                    ' earlier copy.
                    If File.Exists(rptFolder & "\genericlogo.png") Then File.Copy(rptFolder & "\genericlogo.png", rptTempPath & "\genericlogo.png", True)


                    ' A feature without a media folder of its own has no images to copy.
                    Dim imgRows() As String = MediaMapFiles(g_LinkObject.MUIDG)
                    ' One counter numbers png and jpg files together. For example, a.jpg, b.txt,
                    ' c.PNG become 1_img1.jpg and 1_img2.png, because the extension test ignores
                    ' case and other types are skipped without using a number.
                    Dim i As Integer = 0

                    For Each imgFile As String In imgRows
                        If imgFile.ToLower.EndsWith(".png") Then
                            i += 1
                            System.IO.File.Copy(imgFile, rptTempPath & "\1_img" & i.ToString & ".png", True)
                        End If
                        If imgFile.ToLower.EndsWith(".jpg") Then
                            i += 1
                            System.IO.File.Copy(imgFile, rptTempPath & "\1_img" & i.ToString & ".jpg", True)
                        End If
                    Next
                    'We now need to see if we have any print exe's for this point.

                    Dim wfprintid As String = ""
                    ' The workflow id and table name come from the settings row. If either column
                    ' is missing, the exception is swallowed and the value stays empty, which
                    ' rules out the workflow-specific choices below.
                    Dim dr As DataRow = g_MapForm.GetActiveDS.Tables("settings").Rows(0)
                    Dim layername As String = ""
                    Try
                        wfprintid = dr("workflowid").ToString
                        layername = dr("table").ToString
                    Catch ex As Exception
                    End Try
                    ' "Generic Report" is added first and is always available.
                    Dim drd As New frmPickTable()
                    drd.Button2.Enabled = True
                    drd.Text = "Pick Feature Report..."
                    drd.ListBox1.Items.Add("Generic Report")

                    ' The *.goprint.exe reports are listed by file name only when the workflow id
                    ' is "gsconstructionsite" in any case. A picked name is later run from
                    ' rptFolder.
                    Dim gofiles() As String = System.IO.Directory.GetFiles(rptFolder, "*.goprint.exe")

                    Dim fn As String
                    Dim path As String
                    If wfprintid.ToLower = "gsconstructionsite" Then
                        For Each f As String In gofiles
                            GetFileName(f, fn, path)
                            drd.ListBox1.Items.Add(fn)
                            drd.Button2.Enabled = True
                        Next
                    End If
                    'check if we have a new format print template
                    Dim calcPath As String = CheckforSlash(g_RootWebIDPath) & "GeoSearchLayers\PrintTemplates"
                    Dim layer As String = g_MapForm.GsLayer
                    ' This choice is offered only when a template named after the active GsLayer
                    ' exists.
                    If File.Exists(calcPath & "\" & layer & ".wfprint.xml") Then
                        drd.ListBox1.Items.Add("Go Print Template")
                    End If

                    'Check for WF print templates

                    Dim path1 As String
                    ' The trailing backslash is trimmed so GetFileName splits off the last folder.
                    ' wfprinttemplates is then looked for under the path it returns.
                    path1 = g_RootWebIDPath.TrimEnd("\")
                    GetFileName(path1, fn, path)
                    path1 = path & "wfprinttemplates\"

                    Dim fil As String = path1 & "\Inspection\" & wfprintid & "_Inspection_0.wfprint.xml"

                    If File.Exists(fil) Then
                        ' The inspection template is offered only when the template file exists
                        ' and the settings table equals "lyr" + id + "inspection". For example, id
                        ' "Abc" needs table "lyrabcinspection".
                        If layername.ToLower = "lyr" & wfprintid.ToLower & "inspection" Then
                            'This needs t be a print inspection layer and the ws must match the settings layer
                            drd.ListBox1.Items.Add("WF Inspection Template")
                        End If
                    End If

                    fil = path1 & "\Feature\" & wfprintid & "_Feature_0.wfprint.xml"

                    If File.Exists(fil) Then
                        ' The feature template needs the table to equal "lyr" + id, compared in
                        ' lower case.
                        If layername.ToLower = "lyr" & wfprintid.ToLower Then
                            drd.ListBox1.Items.Add("WF Feature Template")
                        End If
                    End If




                    ' The list always holds at least the generic entry, so the first item starts
                    ' selected.
                    If drd.ListBox1.Items.Count > 0 Then drd.ListBox1.SelectedIndex = 0

                    drd.ShowDialog()
                    If drd.Cancel = False Then

                        Try
                            ' Each branch ends with Exit Try so no later branch runs. Errors while
                            ' a report runs are swallowed here rather than shown.
                            If drd.ListBox1.SelectedItem = "Generic Report" Then
                                Dim dlg As New GarraNo.Form1
                                dlg.ReportPath = CheckforSlash(g_RootData) & "_Temp\Printing"
                                dlg.ShowDialog()
                                dlg.Dispose()
                                dlg = Nothing
                                Exit Try
                            ElseIf drd.ListBox1.SelectedItem = "Go Print Template" Then
                                'Run new print template code

                                Dim prev As New frmRazorPreview
                                Dim gods As New DataSet()
                                ' The template DataSet is passed through GetPrintValues as a copy,
                                ' and RazorPreview renders what comes back.
                                gods.ReadXml(calcPath & "\" & layer & ".wfprint.xml", XmlReadMode.ReadSchema)
                                gods = prev.GetPrintValues(gods.Copy)
                                prev.RazorPreview(gods)
                                prev.ShowDialog()
                                prev.Dispose()
                                prev = Nothing
                                Exit Try
                            ElseIf drd.ListBox1.SelectedItem = "WF Inspection Template" Then

                                'Run new print template code

                                Dim prev As New frmRazorPreview
                                Dim wfds As New DataSet()
                                ' This is the same preview flow as the Go Print Template branch,
                                ' reading the inspection template located above.
                                wfds.ReadXml(path1 & "\Inspection\" & wfprintid & "_Inspection_0.wfprint.xml", XmlReadMode.ReadSchema)
                                wfds = prev.GetPrintValues(wfds.Copy)
                                prev.RazorPreview(wfds)
                                prev.ShowDialog()
                                prev.Dispose()
                                prev = Nothing
                                Exit Try
                            ElseIf drd.ListBox1.SelectedItem = "WF Feature Template" Then

                                'Run new print template code

                                Dim prev As New frmRazorPreview
                                Dim wfds As New DataSet()
                                ' This is the same preview flow again, reading the feature
                                ' template located above.
                                wfds.ReadXml(path1 & "\Feature\" & wfprintid & "_Feature_0.wfprint.xml", XmlReadMode.ReadSchema)
                                wfds = prev.GetPrintValues(wfds.Copy)
                                prev.RazorPreview(wfds)
                                prev.ShowDialog()
                                prev.Dispose()
                                prev = Nothing
                                Exit Try

                            Else
                                'external exe file selected
                                Dim p As New Process
                                ' Any other selection is treated as a goprint exe and receives the
                                ' temp printing folder as its argument. Process.Start can return
                                ' Nothing, so the handler waits only when a process object came
                                ' back.
                                p = Process.Start(rptFolder & "\" & drd.ListBox1.SelectedItem, CheckforSlash(g_RootData) & "_Temp\Printing")
                                If p IsNot Nothing Then p.WaitForExit()
                            End If

                        Catch ex As Exception

                        End Try
                    End If
                    ' The picker is disposed whether the user picked a report or cancelled.
                    drd.Dispose()
                    drd = Nothing
                End If
            End If
        Catch ex As Exception
            ShowMessageGo(False, ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The grid must hold a "fid" row. Any failure, such as a non-numeric fid or a grid not bound
    ''' to a DataTable, is swallowed silently.
    ''' </summary>
    Private Sub butEditMapFeature_Click(sender As Object, e As EventArgs) Handles butEditMapFeature.Click
        Try
            Dim layername As String = g_MapForm.GsLayer
            Dim ds As DataSet = g_MapForm.GetActiveDS()

            Dim r As DataRow
            Dim fid As Integer = -1
            Dim refresh As Boolean = False
            Dim newData As Boolean = False
            Dim dt As DataTable = DataGridView1.DataSource
            For Each r In dt.Rows
                If r(0).ToString.ToLower = "fid" Then
                    ' The value is converted to Integer here. A missing "fid" row leaves -1, and
                    ' nothing happens.
                    fid = r(1)
                    Exit For
                End If
            Next

            If fid >= 0 Then
                Dim fe As New frmEditFeature
                ' Managers and other users read different preference keys. Refresh becomes True
                ' only when that preference is "true" and the layer is ODBC, and map refresh is
                ' stopped while the dialog is open.
                If g_IsManager = True Then
                    If GetSetting("GeoSyncGo", "Preferences", "RefreshODBCLayers", "False").ToLower = "true" Then
                        refresh = g_IsValidODBCLayer
                        g_MapForm.StopRefresh()
                    Else
                        refresh = False
                    End If
                Else
                    If GetSetting("GeoSyncGo", "Preferences", "RefreshODBCLayers2", "False").ToLower = "true" Then
                        refresh = g_IsValidODBCLayer
                        g_MapForm.StopRefresh()
                    Else
                        refresh = False
                    End If
                End If
                fe.LoadFeature(ds, fid, refresh)
                fe.ShowDialog()
                ' The grid is rebuilt only when the edit dialog reports that it saved.
                If fe.SaveGrid = True Then
                    If refresh = False Then
                        'Change data
                        g_MapForm.SaveActiveDSLayer()
                        ' fid is used as a row index, so it must match the row's position in
                        ' Tables(0).
                        r = g_MapForm.GetActiveDS.Tables(0).Rows(fid)
                        Dim nds As New DataSet
                        Dim newmuid As String = ""
                        nds.Tables.Add("results")
                        nds.Tables(0).Columns.Add("Field", GetType(String))
                        nds.Tables(0).Columns.Add("Value", GetType(String))
                        ' The grid table is rebuilt from every column: caption as Field, value as
                        ' Value, and DBNull shown as "". The MUID_G value is kept for
                        ' FillDisplayGrid.
                        For col As Integer = 0 To g_MapForm.GetActiveDS.Tables(0).Columns.Count - 1
                            Dim newRow As DataRow = nds.Tables(0).Rows.Add()
                            newRow(0) = r.Table.Columns(col).Caption
                            If newRow(0).ToString.ToUpper = "MUID_G" Then newmuid = r(col)
                            If Not IsDBNull(r(col)) Then
                                newRow(1) = r(col)
                            Else
                                newRow(1) = ""
                            End If
                        Next
                        FillDisplayGrid(nds, g_MapForm.GsLayer, newmuid)
                    Else
                        'get data from map
                        r = g_MapForm.GetActiveDS.Tables(0).Rows(fid)
                        Dim ndsx As New DataSet
                        Dim newmuid As String = ""
                        ndsx.Tables.Add("results")
                        ndsx.Tables(0).Columns.Add("Field", GetType(String))
                        ndsx.Tables(0).Columns.Add("Value", GetType(String))
                        For col As Integer = 0 To g_MapForm.GetActiveDS.Tables(0).Columns.Count - 1
                            Dim newRow As DataRow = ndsx.Tables(0).Rows.Add()
                            newRow(0) = r.Table.Columns(col).Caption
                            If newRow(0).ToString.ToUpper = "MUID_G" Then newmuid = r(col)
                            If Not IsDBNull(r(col)) Then
                                newRow(1) = r(col)
                            Else
                                newRow(1) = ""
                            End If
                        Next
                        FillDisplayGrid(ndsx, g_MapForm.GsLayer, newmuid)
                    End If
                End If
                fe.Dispose()
                fe = Nothing
                ' RestartRefresh runs after every dialog, including when StopRefresh was never
                ' called.
                g_MapForm.RestartRefresh()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Moves the feature shown in the grid to the map's move marker. The grid's "muid_g" row (any case)
    ''' names the feature, read the way butEditMapFeature_Click reads "fid".
    ''' </summary>
    Private Sub butMoveMapFeature_Click(sender As Object, e As EventArgs) Handles butMoveMapFeature.Click
        Try
            Dim muidG As String = ""
            Dim dt As DataTable = DataGridView1.DataSource
            For Each r As DataRow In dt.Rows
                If r(0).ToString.ToLower = "muid_g" Then
                    muidG = r(1).ToString
                    Exit For
                End If
            Next

            ' An empty or missing muid_g skips the move.
            If muidG <> "" Then
                g_MapForm.MoveODBCFeature(muidG)
                ' The map is force-refreshed after the move.
                g_MapForm.ForceRefresh()
            End If
        Catch ex As Exception

        End Try
    End Sub

End Class
