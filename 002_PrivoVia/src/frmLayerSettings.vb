''' <summary>
''' Lists the layer definition files (.gse.xml) in the GeoSearchLayers folder and lets the user view
''' and edit the single "settings" row of the selected one. Selecting a file in ListView2 reads it
''' with its schema, runs the ODBC check into the shared g_IsValidODBCLayer flag, and then calls
''' SetDS. SetDS fills the controls and keeps the DataSet, geometry type and decrypted connection
''' string in the form's fields. Button2 writes the edited row back to the file. Other buttons
''' delete a layer, edit relates through frmRelates and the workflow tables, build a print template,
''' merge files or open layer tools. g_IsManager decides whether saving and editing are enabled.
''' </summary>
Public Class frmLayerSettings
    ''' <summary>
    ''' Set by SetDS and cleared to Nothing when loading a layer fails; Button2 reads row 0 of its
    ''' "settings" table.
    ''' </summary>
    Dim m_DS As DataSet
    ''' <summary>
    ''' Decrypted connection string of the loaded layer, used by Button3 for the relates dialog and
    ''' workflow calls; stays empty when the column is null.
    ''' </summary>
    Dim m_CS As String = ""
    ''' <summary>
    ''' Geometry type of the last loaded layer, passed on to the layer tools dialog.
    ''' </summary>
    Dim m_GeometryType As String = ""
    ''' <summary>
    ''' Only row 0 of "settings" is used. Optional columns are added to the schema first, so the
    ''' reads below cannot fail on them. Any error shows a message and leaves the controls partly
    ''' filled.
    ''' </summary>
    Friend Sub SetDS(ByVal argDS As DataSet)
        Try

            m_DS = argDS
            Dim dr As DataRow
            dr = m_DS.Tables("settings").Rows(0)
            m_GeometryType = dr("geometrytype")

            ' AllowClientExport is added with capitals but read as "allowclientexport", which
            ' works because DataRow column lookup falls back to a case-insensitive match.
            If Not modGeoSyncGo.DataTableColumnExists(m_DS.Tables("settings"), "allowclientexport") Then
                m_DS.Tables("settings").Columns.Add("AllowClientExport", GetType(Integer))
                dr("allowclientexport") = 0
            End If

            If Not modGeoSyncGo.DataTableColumnExists(m_DS.Tables("settings"), "group") Then
                m_DS.Tables("settings").Columns.Add("group", GetType(String))
                dr("group") = ""
            End If

            If Not modGeoSyncGo.DataTableColumnExists(m_DS.Tables("settings"), "allowodbcedit") Then
                m_DS.Tables("settings").Columns.Add("allowodbcedit", GetType(Integer))
                dr("allowodbcedit") = 0
            End If

            If Not modGeoSyncGo.DataTableColumnExists(m_DS.Tables("settings"), "allowxmledit") Then
                m_DS.Tables("settings").Columns.Add("allowxmledit", GetType(Integer))
                dr("allowxmledit") = 0
            End If

            If Not modGeoSyncGo.DataTableColumnExists(m_DS.Tables("settings"), "relates") Then
                m_DS.Tables("settings").Columns.Add("relates", GetType(String))
                dr("relates") = ""
            End If

            ' A null flag is replaced by a default and AcceptChanges is called, so the default is
            ' not tracked as a pending edit.
            If Not IsDBNull(dr("allowclientexport")) Then
                chkAllowClientExport.Checked = dr("allowclientexport")
            Else
                dr("allowclientexport") = False
                dr.AcceptChanges()
                chkAllowClientExport.Checked = False
            End If


            If Not IsDBNull(dr("allowodbcedit")) Then
                chkAllowODBCEdit.Checked = dr("allowodbcedit")
            Else
                dr("allowodbcedit") = 0
                dr.AcceptChanges()
                chkAllowODBCEdit.Checked = False
            End If
            If Not IsDBNull(dr("allowxmledit")) Then
                chkAllowXMLEdit.Checked = dr("allowxmledit")
            Else
                dr("allowxmledit") = 0
                dr.AcceptChanges()
                chkAllowXMLEdit.Checked = False
            End If

            ' Only the checkbox is cleared here; the stored value stays in the row until Button2
            ' saves.
            If Not g_IsValidODBCLayer Then chkAllowXMLEdit.Checked = False

            If Not IsDBNull(dr("group")) Then
                txtGroup.Text = dr("group")
            Else
                txtGroup.Text = ""
            End If

            ' These four columns are required: converting a null value to text throws, and the
            ' outer catch reports it.
            txtPrompt.Text = dr("searchprompt")
            txtMaxZoom.Text = dr("maximumzoom")
            txtMinZoom.Text = dr("minimumzoom")
            txtMaxDrawFeatures.Text = dr("maxdrawfeatures")
            txtFilter.Text = ""
            txtWorkflowID.Text = ""
            txtTable.Text = ""

            ' The reads run in order, so if "filter" is missing, workflowid and table are skipped
            ' too, and the boxes keep the empty text set above.
            Try

                txtFilter.Text = dr("filter").ToString
                txtWorkflowID.Text = dr("workflowid").ToString
                txtTable.Text = dr("table").ToString
            Catch ex As Exception

            End Try

            txtDescription.Text = dr("description").ToString
            'txtRelates
            If Not IsDBNull(dr("relates")) Then
                txtRelates.Text = dr("relates")
            Else
                txtRelates.Text = ""
            End If
            ' Cleared so that Button3 does nothing unless the loop below finds a workflowid
            ' column.
            txtRelates.Tag = Nothing


            Dim i As Integer
            Dim lvi As ListViewItem
            Dim fn As String
            ' Every other column is listed in ListView1 as a name/value pair, except the five
            ' already shown in their own text boxes.
            For i = 0 To dr.Table.Columns.Count - 1

                fn = dr.Table.Columns(i).Caption.ToLower
                Select Case fn
                    Case "description", "searchprompt", "maximumzoom", "minimumzoom", "maxdrawfeatures"
                    ' The list shows the stored connection string, while m_CS holds the value
                    ' decrypted with g_EncKey; a null connection string adds no list row.
                    Case "connectionstring"
                        m_CS = ""
                        If Not IsDBNull(dr(i)) Then

                            m_CS = dr(i)
                            m_CS = Decrypt(m_CS, g_EncKey)
                            lvi = ListView1.Items.Add(dr.Table.Columns(i).Caption)
                            lvi.SubItems.Add(dr(i))
                        End If
                    Case Else
                        lvi = ListView1.Items.Add(dr.Table.Columns(i).Caption)
                        If Not IsDBNull(dr(i)) Then
                            lvi.SubItems.Add(dr(i))
                        Else
                            lvi.SubItems.Add("")
                        End If
                        ' The workflowid value becomes the workflow id that Button3 uses for the
                        ' relates view and tables.
                        If lvi.Text.ToLower = "workflowid" Then
                            txtRelates.Tag = lvi.SubItems(1).Text
                        End If

                End Select

            Next


        Catch ex As Exception
            MsgBox("Error: " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Copies the controls back into row 0 and writes the whole DataSet, schema included. Numbers
    ''' go through Val and then CInt, so "12abc" saves 12 and text with no leading digits saves 0.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Try

            Dim dr As DataRow
            dr = m_DS.Tables("settings").Rows(0)
            dr("searchprompt") = txtPrompt.Text
            dr("minimumzoom") = CInt(Val(txtMinZoom.Text))
            dr("maximumzoom") = CInt(Val(txtMaxZoom.Text))
            dr("maxdrawfeatures") = CInt(Val(txtMaxDrawFeatures.Text))
            dr("description") = txtDescription.Text
            ' As in SetDS, a missing optional column makes these writes throw, and the error is
            ' ignored.
            Try

                dr("filter") = txtFilter.Text
                dr("workflowid") = txtWorkflowID.Text
                dr("table") = txtTable.Text
            Catch ex As Exception

            End Try
            ' SetDS has normally added these columns already, so these checks only matter if the
            ' table changed in between.
            If Not DataTableColumnExists(m_DS.Tables("settings"), "allowclientexport") Then
                m_DS.Tables("settings").Columns.Add("AllowClientExport", GetType(Integer))

            End If
            If Not DataTableColumnExists(m_DS.Tables("settings"), "allowodbcedit") Then
                m_DS.Tables("settings").Columns.Add("allowodbcedit", GetType(Integer))
                dr("allowodbcedit") = 0

            End If
            If Not DataTableColumnExists(m_DS.Tables("settings"), "allowxmledit") Then
                m_DS.Tables("settings").Columns.Add("allowxmledit", GetType(Integer))
                dr("allowxmledit") = 0
            End If

            If Not DataTableColumnExists(m_DS.Tables("settings"), "relates") Then
                m_DS.Tables("settings").Columns.Add("relates", GetType(String))
                dr("relates") = ""
            End If
            dr("relates") = txtRelates.Text

            dr("group") = txtGroup.Text

            ' The Boolean checkbox states are stored into Integer columns.
            dr("allowxmledit") = chkAllowXMLEdit.Checked
            dr("allowodbcedit") = chkAllowODBCEdit.Checked
            dr("allowclientexport") = chkAllowClientExport.Checked
            dr.AcceptChanges()
            Try
                ' Removes fid from the gslayer table before writing, so it is not saved. Because
                ' m_DS is changed in place, later saves in the same session lack it too.
                m_DS.Tables("gslayer").Columns.Remove("fid")
            Catch ex As Exception

            End Try
            ' The path is built from the item's file name, while loading used the full path in the
            ' item's Name. If nothing is selected or the write fails, the error is shown in a
            ' message.
            m_DS.WriteXml(CheckforSlash(g_RootWebIDPath) & "GeoSearchLayers\" & ListView2.SelectedItems(0).Text, XmlWriteMode.WriteSchema)
            ShowMessageGo(False, "GsGo Layer Updated")

        Catch ex As Exception
            MsgBox("Error: " & ex.Message)
        End Try

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Non-managers cannot save. The XML edit checkbox follows g_IsValidODBCLayer, which at this
    ''' point reflects the last layer checked.
    ''' </summary>
    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        If Not g_IsManager Then Button2.Enabled = False
        chkAllowXMLEdit.Enabled = False
        If g_IsManager Then
            chkAllowXMLEdit.Enabled = g_IsValidODBCLayer
        End If
    End Sub

    ''' <summary>
    ''' txtRelates holds comma-separated entries of up to four colon-separated fields. For example,
    ''' "Parcels" becomes Parcels, MUID_G, LINKID, NA; "Parcels:PID" becomes Parcels, PID, LINKID,
    ''' NA; and "Parcels:PID:KEY:X" keeps all four fields.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        If txtRelates.Tag = Nothing Then Exit Sub
        Dim argfrmRelates As New frmRelates
        Dim lvirelates As ListViewItem
        Dim strRelates As String() = txtRelates.Text.Split(",")
        'ONLY SET THIS IF WORKFLOWID Exists
        argfrmRelates.m_ODBC.CS = m_CS
        ' Exsited in the GsGo Layer Setings

        argfrmRelates.m_WFTable = "vw" & txtRelates.Tag
        For Each strValue As String In strRelates
            Select Case strValue.Split(":").Length
                ' Empty entries, such as those from an empty text box or a trailing comma, are
                ' skipped.
                Case 1 : If Not strValue.Split(":")(0) = "" Then
                        lvirelates = argfrmRelates.ListView1.Items.Add(strValue.Split(":")(0))
                        lvirelates.SubItems.Add("MUID_G")
                        lvirelates.SubItems.Add("LINKID")
                        lvirelates.SubItems.Add("NA")
                    End If
                Case Else
                    lvirelates = argfrmRelates.ListView1.Items.Add(strValue.Split(":")(0))
                    lvirelates.SubItems.Add(strValue.Split(":")(1))
                    If strValue.Split(":").Length > 2 Then
                        lvirelates.SubItems.Add(strValue.Split(":")(2))
                    Else
                        lvirelates.SubItems.Add("LINKID")
                    End If
                    If strValue.Split(":").Length = 4 Then
                        lvirelates.SubItems.Add(strValue.Split(":")(3))
                    Else
                        lvirelates.SubItems.Add("NA")
                    End If

            End Select
            If Not lvirelates Is Nothing Then lvirelates.ImageIndex = 0
        Next

        argfrmRelates.ShowDialog()
        Dim strRelateEntry As String = ""
        Dim WFC As New clsWorkFlows

        ' However the dialog is closed, all relates for the workflow are deleted and rewritten
        ' from its list. The fourth field is always sent as "NA", while the text box keeps the
        ' value from the list.
        WFC.DeleteWFRelates(GetConnectionString(m_CS), txtRelates.Tag)

        For Each LVI As ListViewItem In argfrmRelates.ListView1.Items
            strRelateEntry = strRelateEntry & LVI.Text & ":" & LVI.SubItems(1).Text & ":" & LVI.SubItems(2).Text & ":" & LVI.SubItems(3).Text & ","
            WFC.UpdateWFRelates(GetConnectionString(m_CS), txtRelates.Tag, LVI.Text, LVI.SubItems(1).Text, LVI.SubItems(2).Text, "NA")
        Next
        WFC = Nothing
        ' Only the text box changes here; the file keeps the old relates until Button2 saves.
        strRelateEntry = strRelateEntry.TrimEnd(",")
        txtRelates.Text = strRelateEntry

        argfrmRelates.Dispose()
        argfrmRelates = Nothing
    End Sub

    Private Sub frmLayerSettings_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadLayers()
    End Sub
    ''' <summary>
    ''' Each file's full path is stored as the item's Name, and the strName that GetFileName returns
    ''' is used as its Text. Directory.GetFiles throws if the folder does not exist, and nothing
    ''' here catches that.
    ''' </summary>
    Private Sub LoadLayers()
        Dim lvi As ListViewItem
        Dim strOutDir As String = g_RootWebIDPath & "\GeoSearchLayers"
        Dim strFile As String

        Dim filePaths() As String = System.IO.Directory.GetFiles(strOutDir)
        Dim strName As String, strValue As String
        For Each strFile In filePaths

            GetFileName(strFile, strName, strValue)

            If strName.ToLower.EndsWith(".gse.xml") Then


                If strName.ToLower = "my reports.gse.xml" Then

                Else
                    ' Image index 1 marks an item that is not loaded; the selection handler
                    ' switches the loaded item to 0.
                    lvi = ListView2.Items.Add(strFile, strName, 1)


                End If
            End If
        Next


        If ListView2.Items.Count > 0 Then
            ' Selecting the first item raises SelectedIndexChanged, which loads that layer.
            ListView2.Items(0).Selected = True
        End If

    End Sub


    Private Sub ListView2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView2.SelectedIndexChanged
        If ListView2.SelectedItems.Count = 0 Then Exit Sub

        ' ListView2.Tag remembers the previously loaded item, so its icon can be reset.
        If Not ListView2.Tag Is Nothing Then
            Try

                Dim lvi As ListViewItem
                lvi = ListView2.Tag
                lvi.ImageIndex = 1

                ListView1.Tag = Nothing

            Catch ex As Exception

            End Try
        End If


        ListView2.SelectedItems(0).ImageIndex = 0
        ListView2.Tag = ListView2.SelectedItems(0)

        ListView1.Items.Clear()
        Try
            Dim argDS As DataSet
            argDS = New DataSet
            argDS.ReadXml(ListView2.SelectedItems(0).Name, XmlReadMode.ReadSchema)
            ShowWorkingGo(True, "Checking layer...")
            ' DoEvents lets the working message paint before the connection check, which may take
            ' a while.
            Application.DoEvents()
            ' The result is stored in the global flag, which SetDS and the constructor read.
            g_IsValidODBCLayer = CheckValidODBCConnection(argDS, True)
            Button3.Enabled = False
            chkAllowXMLEdit.Enabled = False
            txtFilter.ReadOnly = Not g_IsValidODBCLayer
            txtTable.ReadOnly = Not g_IsValidODBCLayer

            txtWorkflowID.ReadOnly = Not g_IsValidODBCLayer
            txtPrintTemplate.Text = ""


            ' A print template is found by the naming rule <item text>.wfprint.xml in the
            ' PrintTemplates folder.
            If System.IO.File.Exists(CheckforSlash(g_RootWebIDPath) & "\GeoSearchLayers\PrintTemplates\" & ListView2.SelectedItems(0).Text & ".wfprint.xml") Then
                txtPrintTemplate.Text = ListView2.SelectedItems(0).Text & ".wfprint.xml"
            End If


            If g_IsManager Then
                Button3.Enabled = True
                chkAllowXMLEdit.Enabled = g_IsValidODBCLayer
                chkAllowODBCEdit.Enabled = g_IsValidODBCLayer

            End If
            ' SetDS runs last so that it sees the updated ODBC flag and control states.
            SetDS(argDS)
        Catch ex As Exception
            m_DS = Nothing
            MsgBox("Error: " & ex.Message)
        End Try
        ShowWorkingGo(False, "")
    End Sub

    ''' <summary>
    ''' Deletes the selected layer file and rebuilds the list, which selects and loads the first
    ''' remaining file; errors are ignored.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        If ListView2.SelectedItems.Count > 0 Then
            Try
                System.IO.File.Delete(ListView2.SelectedItems(0).Name)
                ListView2.Tag = Nothing
                ListView2.Items.Clear()
                LoadLayers()
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' The template name is fixed to the layer name plus ".wfprint.xml", and the PrintTemplates
    ''' folder is created before the builder opens.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        If ListView2.SelectedItems.Count = 0 Then Exit Sub
        Dim strLayername As String = ListView2.SelectedItems(0).Text
        Dim strLayerXML As String = ListView2.SelectedItems(0).Name
        Dim strFolder As String = CheckforSlash(g_RootWebIDPath) & "GeoSearchLayers"
        Dim strPrintFolder As String = strFolder & "\PrintTemplates"
        CreateFolder(strPrintFolder)
        Dim strTemplate As String = strLayername & ".wfprint.xml"
        Dim strPath As String = strPrintFolder & "\" & strTemplate
        Dim argfrmBuildTemplate As New frmBuildTemplate
        argfrmBuildTemplate.Setpath(strPrintFolder)


        argfrmBuildTemplate.GetFieldListfromXML(strLayerXML)
        argfrmBuildTemplate.cboTemplate.Text = strTemplate
        argfrmBuildTemplate.cboTemplate.Enabled = False
        argfrmBuildTemplate.OpenTemplate()
        argfrmBuildTemplate.ShowDialog()
        'chk to see if the template exists

        If IO.File.Exists(strPath) Then
            txtPrintTemplate.Text = strTemplate
        End If
        argfrmBuildTemplate.Dispose()
        argfrmBuildTemplate = Nothing
    End Sub

    ''' <summary>
    ''' The list is rebuilt after the merge dialog closes, so any files it creates show up.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Dim argfrmMergeXML As New frmMergeXML
        argfrmMergeXML.ShowDialog()
        ListView2.Items.Clear()
        LoadLayers()
        argfrmMergeXML.Dispose()
        argfrmMergeXML = Nothing
    End Sub

    Private Sub txtPrintTemplate_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPrintTemplate.TextChanged

    End Sub

    ''' <summary>
    ''' Passes the geometry type of the most recently loaded layer together with the selected file's
    ''' path.
    ''' </summary>
    Private Sub butTools_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butTools.Click
        If ListView2.SelectedItems.Count > 0 Then


            Dim argfrmLayerTools As New frmLayerTools
            argfrmLayerTools.LoadTools(CheckforSlash(g_RootWebIDPath) & "GeoSearchLayers\" & ListView2.SelectedItems(0).Text, ListView2.SelectedItems(0).Text, CheckforSlash(g_RootWebIDPath) & "GeoSearchLayers", m_GeometryType)
            argfrmLayerTools.ShowDialog(Me)

            argfrmLayerTools.Dispose()
            argfrmLayerTools = Nothing
        End If
    End Sub
End Class
