' Fills the form-definition grid and the workflow settings screen whenever a form or a workflow is
' picked, and keeps field highlighting in step with the chosen table. Picking a form stores it in
' m_ActiveItem, and FillDisplay then rebuilds UserDef from that item's XML definition. Picking a
' workflow first resets every field, then reads the workflow's DataRow and its comma-separated
' settings, creating missing database tables and filling the relates text. Changing cboTable
' rebuilds m_FieldList from the table's columns, which LoadUserDef and the recolouring loop both
' use to mark unknown fields. Each list view keeps its previously highlighted item in its Tag so
' that item's icon can be restored on the next pick.
Imports System.Data.SqlClient
Imports GarraNo
Imports IxtaVik
Imports IxtaVik.GeoLib
Imports System.Drawing
Imports System.IO
Imports Microsoft.VisualBasic.FileIO
Partial Public Class WorkflowWizard
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds UserDef from the active item's FormDefinition XML, reading the first table of the
    ''' parsed DataSet and skipping rows whose type in column 2 is "header". Any exception is
    ''' swallowed, so a bad definition can leave the grid partly filled.
    ''' </summary>
    Private Sub LoadUserDef()
        Try
            Dim rowX As DataGridViewRow
            Dim ds As System.Data.DataSet = Nothing
            Dim SyncKey As String = ""

            If Not m_ActiveItem Is Nothing Then
                ' The grid is only cleared when there is an active item; with none, the previous
                ' rows stay on screen.
                UserDef.Rows.Clear()
                Dim wffm As GeoSyncGo.GoFormEntity = m_ActiveItem.Tag
                With wffm

                    If Not .FormDefinition = "" Then


                        Dim sr As New System.IO.StringReader(.FormDefinition)
                        ds = New DataSet
                        ' ReadXml infers the schema from the XML, so the cells below are read by
                        ' position and depend on the column order in the stored definition.
                        ds.ReadXml(sr)


                        For Each dr As DataRow In ds.Tables(0).Rows
                            If Not dr(2).ToString.ToLower = "header" Then
                                rowX = UserDef.Rows(UserDef.Rows.Add)
                                rowX.Cells(0).Value = dr(0)
                                rowX.Cells(1).Value = dr(1)
                                rowX.Cells(2).Value = dr(2)
                                rowX.Cells(3).Value = dr(3)
                                rowX.Cells(4).Value = dr(4)
                                ' Definitions with only five columns get defaults for the last two
                                ' cells: an empty string and "No".
                                If dr.Table.Columns.Count > 5 Then
                                    rowX.Cells(5).Value = dr(5)
                                    rowX.Cells(6).Value = dr(6)
                                Else
                                    rowX.Cells(5).Value = ""
                                    rowX.Cells(6).Value = "No"
                                End If

                                ' Group rows are painted light green, and are never checked
                                ' against the field list.
                                If dr(2).ToString.ToLower = "group" Then
                                    rowX.Cells(0).Style.BackColor = Color.LightGreen
                                    rowX.Cells(1).Style.BackColor = Color.LightGreen
                                    rowX.Cells(2).Style.BackColor = Color.LightGreen
                                    rowX.Cells(3).Style.BackColor = Color.LightGreen
                                    If rowX.Cells.Count > 4 Then
                                        rowX.Cells(4).Style.BackColor = Color.LightGreen
                                        rowX.Cells(5).Style.BackColor = Color.LightGreen
                                        rowX.Cells(6).Style.BackColor = Color.LightGreen
                                    End If

                                Else
                                    ' With m_FieldList still Nothing, no table columns are known,
                                    ' so every non-group field is marked coral.
                                    If Not m_FieldList Is Nothing Then
                                        ' A field counts as present if its lowercased name, with a
                                        ' comma before and after, appears in m_FieldList.
                                        If Not ("," & m_FieldList.ToLower).Contains("," & dr(0).ToString.ToLower & ",") Then
                                            ' With m_FieldList "ID,Name," the search text is
                                            ' ",id,name,", so a field "name" matches ",name," and
                                            ' keeps its colour, while "nam" does not and is
                                            ' marked.
                                            rowX.Cells(0).Style.BackColor = Color.LightCoral
                                        End If
                                    Else
                                        rowX.Cells(0).Style.BackColor = Color.LightCoral
                                    End If
                                End If
                            End If
                        Next
                    Else
                        ' With an empty definition, a single default group row "Group1" is created
                        ' so the grid is never left without a group.
                        If UserDef.Rows.Count = 0 Then
                            rowX = UserDef.Rows(UserDef.Rows.Add)
                            rowX.Cells(0).Value = "Group1"
                            rowX.Cells(1).Value = "Group1"
                            rowX.Cells(2).Value = "Group"
                            rowX.Cells(3).Value = ""
                            rowX.Cells(0).Style.BackColor = Color.LightGreen
                            rowX.Cells(1).Style.BackColor = Color.LightGreen
                            rowX.Cells(2).Style.BackColor = Color.LightGreen
                            rowX.Cells(3).Style.BackColor = Color.LightGreen
                        End If
                    End If

                End With
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Loads everything shown for the active form. m_ActiveItem and its Tag must be set, because
    ''' the entity is read here without a check.
    ''' </summary>
    Private Sub FillDisplay()

        ShowWorkingGo(True, "Loading Form Info")

        Dim wf As GeoSyncGo.GoFormEntity = m_ActiveItem.Tag

        LoadProps()

        LoadUserDef()
        UserDef.Dock = DockStyle.Top
        UserDef.Dock = DockStyle.Fill

        GetProjects()

        ' Forms marked NoEditsAllowed lose the add-field, delete-field and drop-down buttons;
        ' every other state turns them back on.
        If wf.InUse = GeoSyncGo.InUseTypes.NoEditsAllowed Then
            butAddField.Enabled = False
            butDeleteField.Enabled = False
            ToolStripDropDownButton1.Enabled = False
        Else
            butAddField.Enabled = True
            butDeleteField.Enabled = True
            ToolStripDropDownButton1.Enabled = True
        End If


        ShowWorkingGo(False, "")

    End Sub


    ''' <summary>
    ''' Makes the newly picked form the active item and fills the display, unless the same index is
    ''' picked again, in which case nothing reloads.
    ''' </summary>
    Private Sub lsvForms_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lsvForms.SelectedIndexChanged
        Try
            If lsvForms.SelectedItems.Count > 0 Then
                If Not m_ActiveItem Is Nothing Then
                    If m_ActiveItem.Index = lsvForms.SelectedItems(0).Index Then
                        Exit Sub
                    End If
                End If
                ' lsvForms.Tag holds the previously picked item, so its icon can be put back to
                ' "bluearrow" before the new item gets "check".
                If Not lsvForms.Tag Is Nothing Then
                    Dim lvx As ListViewItem = lsvForms.Tag
                    lvx.ImageKey = "bluearrow"
                    lsvForms.Tag = Nothing
                    m_ActiveItem = Nothing
                End If
                Dim lvi As ListViewItem = lsvForms.SelectedItems(0)
                lvi.ImageKey = "check"
                lsvForms.Tag = lvi
                m_ActiveItem = lvi
                ToolStrip4.Enabled = True
                ' A light green item cannot be deleted, so the delete button follows the item's
                ' back colour.
                If lvi.BackColor = Color.LightGreen Then
                    butDelete.Enabled = False
                Else
                    butDelete.Enabled = True
                End If
                ' FillDisplay runs before the panels are enabled, so an exception inside it jumps
                ' to the empty Catch and leaves the panels as they were.
                FillDisplay()
                SplitContainer2.Panel2.Enabled = True
                SplitContainer2.Panel1.Enabled = True
                SplitContainer3.Panel1.Enabled = True
                SplitContainer3.Panel2.Enabled = True
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Resets every workflow field to its default first, so deselecting leaves a cleared screen
    ''' with TabControl1 disabled. Only then does it load the selected workflow's DataRow from the
    ''' item's Tag.
    ''' </summary>
    Private Sub ListView1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListView1.SelectedIndexChanged

        Me.Cursor = Cursors.WaitCursor

        ShowWorkingGo(True, "Loading Workflow...")
        Application.DoEvents()

        TabControl1.Enabled = False
        flgLoading = True

        chkNotifications.Checked = False
        txtNField1.Text = ""
        ' Default notification text using the [TABLE], [LOCATION] and [MAP] placeholders; it stays
        ' unless the stored wfnfield2 is non-empty.
        txtNField2.Text = "[TABLE] Notification" & vbCrLf
        txtNField2.Text &= "A new [TABLE] has been added." & vbCrLf
        txtNField2.Text &= "Location: [LOCATION]" & vbCrLf & vbCrLf
        txtNField2.Text &= "URL: [MAP]" & vbCrLf
        txtNMap.Text = ""
        txtNGroup.Text = ""

        txtWFDesc.Text = ""
        txtWFName.Text = ""
        txtWFTable.Text = ""
        txtWFTable.Tag = Nothing

        txtMapDefaults.Text = ""

        chkReportLocalTime.Checked = False

        txtWF.Text = ""

        lblGsGoLayer.Text = "GsGo Map Layer: "

        lsvFeature.Items.Clear()
        lsvInsp.Items.Clear()
        ClearDisplay()

        cboWfType.Enabled = False

        ' ListView1.Tag holds the item highlighted last time, and its image is put back to index 0
        ' before another item is marked.
        If Not ListView1.Tag Is Nothing Then
            Try
                Dim lvx As ListViewItem = ListView1.Tag
                lvx.ImageIndex = 0
                ListView1.Tag = Nothing
            Catch ex As Exception
            End Try
        End If

        If Not ListView1.SelectedItems.Count = 0 Then
            Dim wf As New clsWorkFlows

            TabControl1.Enabled = True
            Dim dr As DataRow = ListView1.SelectedItems(0).Tag

            txtWFDesc.Text = dr("wfdescription")
            txtWFName.Text = dr("wfname")
            txtWFTable.Text = dr("wftable")
            Try
                ' If the value cannot be compared with 0, for example when it is DBNull, the
                ' exception is swallowed and the box stays unchecked.
                If dr("reportlocaltime") = 0 Then
                    chkReportLocalTime.Checked = False
                Else
                    chkReportLocalTime.Checked = True
                End If
            Catch ex As Exception
            End Try
            Try
                ' All notification fields share one Try, so a failure at any step skips the rest,
                ' which keep the defaults set above.
                If dr("WFNotifications") = 0 Then
                    chkNotifications.Checked = False
                Else
                    chkNotifications.Checked = True
                End If
                txtNField1.Text = dr("wfnfield1")
                If dr("wfnfield2") <> "" Then
                    txtNField2.Text = dr("wfnfield2")
                End If

                txtNMap.Text = dr("wfnmap")
                txtNGroup.Text = dr("wfngroup")

            Catch ex As Exception
            End Try



            ' The settings string holds, by position: min zoom, max zoom, two further parts, allow
            ' edit (4), allow add (5), relates (6) and auto publish (7). For table "Poles" the
            ' default is "2,19,500,,True,True,repnewPolesInspection".
            If Not IsDBNull(dr("wfsettings")) Then
                txtMapDefaults.Text = dr("wfsettings")
            Else
                txtMapDefaults.Text = "2,19,500,,True,True,repnew" & txtWFTable.Text & "Inspection"
            End If


            Dim flds() As String = txtMapDefaults.Text.Split(",")

            ' With fewer than 6 parts the settings are reset to the six-part default, which has no
            ' relates entry.
            If flds.Length < 6 Then
                txtMapDefaults.Text = "2,19,500,,True,True"
                flds = txtMapDefaults.Text.Split(",")
            End If
            txtMinZoom.Text = flds(0)
            txtMaxZoom.Text = flds(1)
            ' The Checked values come from converting the text "True" or "False" into a Boolean.
            chkAllowAdd.Checked = flds(5)
            chkAllowEdit.Checked = flds(4)
            ' A six-part setting has no relates entry, so the default "repnew<table>Inspection" is
            ' used instead.
            If flds.Length < 7 Then
                txtRelates.Text = "repnew" & txtWFTable.Text & "Inspection"
            Else
                ' Semicolons stand in for commas inside the relates part, because commas separate
                ' the settings; "A;B" becomes "A,B".
                txtRelates.Text = flds(6).Replace(";", ",")
            End If
            Dim dsx As System.Data.DataSet = modGetOdbcDataSet(m_ODBC.CS, "Select * from GsNotifications where gsid = 99", "GsNotifications", "")
            ' A Nothing result from the probe query is taken to mean the table is missing, so it
            ' is created.
            If dsx Is Nothing Then
                wf.CreateGSNotificationsTable(GetConnectionString(m_ODBC.CS))
            End If
            dsx = Nothing
            dsx = modGetOdbcDataSet(m_ODBC.CS, "Select * from GsWorkflowsRelates where wfname = ''", "relates", "")
            ' A freshly created relates table is seeded from txtRelates and then read back. A bare
            ' name such as "Insp" gets the fields MUID_G and LINKID, while "Insp:MUID:LINK"
            ' supplies its own. An entry with a single colon lacks a third part; the exception
            ' ends the loop and leaves txtRelates unchanged.
            If dsx Is Nothing Then
                wf.CreateWorkFlowRelatesTable(GetConnectionString(m_ODBC.CS))
                Try
                    Dim vals() As String = txtRelates.Text.Split(",")
                    For Each val As String In vals

                        Dim tname() As String = val.Split(":")
                        If tname.Length = 1 Then
                            wf.UpdateWFRelates(GetConnectionString(m_ODBC.CS), dr("wfname"), tname(0), "MUID_G", "LINKID", "NA")
                        Else
                            wf.UpdateWFRelates(GetConnectionString(m_ODBC.CS), dr("wfname"), tname(0), tname(1), tname(2), "NA")
                        End If
                    Next
                    ' Doubling each apostrophe keeps a workflow name such as "O'Neil" inside the
                    ' SQL string literal.
                    dsx = modGetOdbcDataSet(m_ODBC.CS, "Select * from GsWorkflowsRelates where wfname = '" & CStr(dr("wfname")).Replace("'", "''") & "'", "relates", "")
                    txtRelates.Text = ""
                    If Not dsx Is Nothing Then
                        For Each drx As DataRow In dsx.Tables(0).Rows
                            ' Rows read back here are listed as table:layerfield:relatefield,
                            ' without the fourth report-template part used in the other branch.
                            txtRelates.Text = txtRelates.Text & drx("relatetable") & ":" & drx("layerfield") & ":" & drx("relatefield") & ","
                        Next
                    End If
                    txtRelates.Text = txtRelates.Text.TrimEnd(",")
                Catch ex As Exception
                End Try
            Else
                Try
                    dsx = modGetOdbcDataSet(m_ODBC.CS, "Select * from GsWorkflowsRelates where wfname = '" & CStr(dr("wfname")).Replace("'", "''") & "'", "relates", "")
                    txtRelates.Text = ""
                    If Not dsx Is Nothing Then
                        ' Older relates tables get a ReportTemplate column, then the rows are
                        ' queried again so the new column can be read.
                        If Not DataTableColumnExists(dsx.Tables(0), "ReportTemplate") Then
                            wf.AddField(GetConnectionString(m_ODBC.CS), "gsworkflowsrelates", "ReportTemplate", "string", 250)
                            dsx = modGetOdbcDataSet(m_ODBC.CS, "Select * from GsWorkflowsRelates where wfname = '" & CStr(dr("wfname")).Replace("'", "''") & "'", "relates", "")
                        End If
                        For Each drx As DataRow In dsx.Tables(0).Rows
                            If Not IsDBNull(drx("reporttemplate")) Then
                                txtRelates.Text = txtRelates.Text & drx("relatetable") & ":" & drx("layerfield") & ":" & drx("relatefield") & ":" & drx("reporttemplate") & ","
                            Else
                                ' A null template is written as "NA", so every entry in this
                                ' branch has four colon-separated parts.
                                txtRelates.Text = txtRelates.Text & drx("relatetable") & ":" & drx("layerfield") & ":" & drx("relatefield") & ":NA" & ","
                            End If

                        Next
                    End If
                    txtRelates.Text = txtRelates.Text.TrimEnd(",")
                Catch ex As Exception
                End Try

            End If
            chkAutoPublish.Checked = False
            ' Auto publish is only read when there are exactly eight parts. A non-numeric eighth
            ' part makes the comparison throw, and the box stays unchecked.
            If flds.Length = 8 Then
                Try
                    If flds(7) = 1 Then chkAutoPublish.Checked = True
                Catch ex As Exception

                End Try
            End If

            lblGsGoLayer.Text = "GsGo Map Layer: " & dr("wfname") & ".gse.xml"
            txtWFTable.Tag = dr("gsid")


            cboWfType.Text = dr("wffeature")
            ListView1.Tag = ListView1.SelectedItems(0)
            ListView1.SelectedItems(0).ImageIndex = 1
            cboWfType.Enabled = False
            ' The names are derived from the table; for "Poles" they are "Poles Update Process",
            ' "vwPolesInspection" and "vwPoles".
            wf.UpdateProcessTable(GetConnectionString(m_ODBC.CS), txtWFTable.Text & " Update Process", "vw" & txtWFTable.Text & "Inspection", "vw" & txtWFTable.Text, dr("gsid"), 1, 0)

            txtWF.Text = txtWFName.Text

            ' Columns are listed for the feature table and for its matching "<table>Inspection"
            ' table.
            GetColumns(txtWFTable.Text, lsvFeature, True)
            GetColumns(txtWFTable.Text & "Inspection", lsvInsp, True)
            GetColumnsMapLayer(txtWFTable.Text, ListView3, False)
            GetMapProjects()
            GetForms()

            ' Clears the layer editor state before calling the refresh handler directly, so no
            ' earlier workflow's layer stays active.
            DataGridView3.DataSource = Nothing
            DataGridView3.Refresh()
            txtLayerName.Text = ""
            txtWhere.Text = ""
            ListView5.Items.Clear()
            m_ActiveLayer = Nothing
            butRefreshLayers_Click(butRefreshLayers, New EventArgs)

        End If
        ShowWorkingGo(False, "Loading Workflow...")
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Takes the text after the first colon of the part before "|"; for "Feature:Poles|x" the table
    ''' is "Poles". Only one row is fetched, since only the column captions are needed.
    ''' </summary>
    Private Sub cboTable_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboTable.SelectedIndexChanged
        If cboTable.SelectedIndex >= 0 Then
            m_FieldList = ""
            Dim s() As String = cboTable.Items(cboTable.SelectedIndex).ToString.Split("|")
            Dim s2() As String = s(0).Split(":")
            Dim tableX As String = s2(1)
            Dim ds As System.Data.DataSet = modGetOdbcDataSet(m_ODBC.CS, "select top(1) * from " & tableX, "wf", "")
            If Not ds Is Nothing Then
                For Each dc As System.Data.DataColumn In ds.Tables(0).Columns
                    ' Each caption is followed by a comma, so the last name can also be matched as
                    ' ",name,".
                    m_FieldList &= dc.Caption & ","
                Next
            End If

            For Each rowX As DataGridViewRow In UserDef.Rows
                ' Cell 0 is reset to white before each check, so fields that now exist lose any
                ' earlier coral marking.
                rowX.Cells(0).Style.BackColor = Color.White
                If rowX.Cells(2).Value.ToString.ToLower = "group" Then

                    rowX.Cells(0).Style.BackColor = Color.LightGreen
                    rowX.Cells(1).Style.BackColor = Color.LightGreen
                    rowX.Cells(2).Style.BackColor = Color.LightGreen
                    rowX.Cells(3).Style.BackColor = Color.LightGreen

                Else
                    If Not m_FieldList Is Nothing Then
                        If Not ("," & m_FieldList.ToLower).Contains("," & rowX.Cells(0).Value.ToString.ToLower & ",") Then
                            rowX.Cells(0).Style.BackColor = Color.LightCoral
                        End If
                    Else
                        rowX.Cells(0).Style.BackColor = Color.LightCoral
                    End If

                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Checks UserDef column 0 for the name without regard to case. Any exception, such as an empty
    ''' cell, returns True, so the name is treated as already taken.
    ''' </summary>
    Private Function CheckUserFieldExists(argField As String) As Boolean
        Try
            For Each rowX As DataGridViewRow In UserDef.Rows
                If rowX.Cells(0).Value.ToString.ToLower = argField.ToLower Then
                    Return True
                End If
            Next
            Return False
        Catch ex As Exception
            Return True
        End Try

    End Function


End Class
