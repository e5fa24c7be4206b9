' Lets the user edit map settings, tile providers, GeoSearch options, local preferences and the
' project's cloud web map. On load, the form fills its boxes from m_DS, then from the cloud
' records for the project and the user. Provider rows stay linked to their list items through the
' Tag, so edits write straight back into m_DS. The web map's name, options and view limit are
' saved to the cloud by butUpdateMap. m_CurrentWebMap and m_CT carry the saved name and the
' current view limit between handlers.
Partial Public Class frmMapSettings
    Inherits System.Windows.Forms.Form

#Region "Member Variables"
#End Region
    Private Sub SaveManagerPreferences()
        ' Writes a single two-column table of name/value rows, one per preference. Check boxes are
        ' stored as "True" or "False". WriteSchema puts the column definitions into the file with
        ' the data. Any exception, such as a missing Preferences folder, is discarded, so a failed
        ' save gives no message.
        Try
            Dim aDS As New DataSet
            aDS.Tables.Add("Mapsettings")
            aDS.Tables(0).Columns.Add("Setting")
            aDS.Tables(0).Columns.Add("SettingValue")
            Dim aDR As DataRow = aDS.Tables(0).Rows.Add()

            aDR.Item(0) = "DefaultSymbol"
            aDR.Item(1) = cboSymbol.Text
            aDR = aDS.Tables(0).Rows.Add()
            aDR.Item(0) = "LocalMapButton"
            aDR.Item(1) = txtLocalProvider.Text
            aDR = aDS.Tables(0).Rows.Add()
            aDR.Item(0) = "CustomUseRestService"
            aDR.Item(1) = radCustom1.Checked.ToString
            aDR = aDS.Tables(0).Rows.Add()
            aDR.Item(0) = "CustomRestProvider"
            aDR.Item(1) = txtArcGISService.Text
            aDR = aDS.Tables(0).Rows.Add()
            aDR.Item(0) = "CustomLocalTiles"
            aDR.Item(1) = txtCustomProvider.Text
            aDR = aDS.Tables(0).Rows.Add()
            aDR.Item(0) = "FeatureEditing"
            aDR.Item(1) = chkFeatureEdit.Checked.ToString
            aDR = aDS.Tables(0).Rows.Add()
            aDR.Item(0) = "MasterTimerOn"
            aDR.Item(1) = chkMasterTimer.Checked.ToString
            aDR = aDS.Tables(0).Rows.Add()
            aDR.Item(0) = "RefreshInterval"
            aDR.Item(1) = txtRefreshInterval.Text
            aDR = aDS.Tables(0).Rows.Add()
            aDR.Item(0) = "AutoRefreshLayers"
            aDR.Item(1) = chkAutoRefreshLayers.Checked.ToString

            aDS.AcceptChanges()
            aDS.WriteXml(g_RootData & "\common\Preferences\ManagerPreferences.xml", XmlWriteMode.WriteSchema)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Shows the settings frmMap handed over with SetDS (gosettings.xml): the map table (start
    ''' view, zoom, description, web and base layers "layer|style|color|size"), the providers, the
    ''' GeoSearch options, the preferences of this computer and the project's web map from the cloud.
    ''' </summary>
    Private Sub frmMapSettings_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Local preferences are loaded before the m_DS check, so they appear even when no map
        ' settings were handed over.
        LoadManagerPreferences()
        If m_DS Is Nothing Then Exit Sub
        ' Column 0 holds the setting name, matched without regard to case, and column 1 holds its
        ' value. Every row is also listed in ListView1. aV is split for every row but used only by
        ' the layer cases.
        For Each dr As DataRow In m_DS.Tables(0).Rows
            Dim lvi As ListViewItem = ListView1.Items.Add(dr(0).ToString)
            lvi.SubItems.Add(dr(1).ToString)
            Dim aV() As String = dr(1).ToString.Split("|"c)
            Select Case dr(0).ToString.ToLower
                Case "startuplatlng" : txtStartLatLng.Text = dr(1).ToString
                Case "maxzoomlevel" : txtMaxZoom.Text = dr(1).ToString
                Case "description" : txtDescription.Text = dr(1).ToString
                Case "startuplevel" : txtStartupLevel.Text = dr(1).ToString
                Case "weblayer1" : ShowLayerSetting(aV, cbo1, cboStyle, cboColor, txtSize)
                Case "weblayer2" : ShowLayerSetting(aV, cboLayer2, cboStyle2, cboColor2, txtSize2)
                Case "weblayer3" : ShowLayerSetting(aV, cboLayer3, cboStyle3, cboColor3, txtSize3)
                Case "baselayer1" : ShowLayerSetting(aV, cboBase1, cboBStyle1, cboBColor1, txtBSize1)
                Case "baselayer2" : ShowLayerSetting(aV, cboBase2, cboBStyle2, cboBColor2, txtBSize2)
                Case "baselayer3" : ShowLayerSetting(aV, cboBase3, cboBStyle3, cboBColor3, txtBSize3)
            End Select
        Next
        If m_DS.Tables.Contains("providers") Then
            For Each dr As DataRow In m_DS.Tables("providers").Rows
                Dim lvwItem As ListViewItem = ListView2.Items.Add(dr("name").ToString)
                ' Each item's Tag holds its m_DS row, so butMPUpdate edits that row in place.
                ' Image 2 marks an item that is not current, and ListView2_SelectedIndexChanged
                ' switches the current item to image 1.
                lvwItem.ImageIndex = 2
                lvwItem.Tag = dr
            Next
        End If
        If m_DS.Tables.Contains("geosearch") Then
            If m_DS.Tables("geosearch").Rows.Count > 0 Then
                ' Only the first GeoSearch row is read. Active is true only for the text "true" in
                ' any case. An empty source leaves the combo's text as it was.
                Dim dr As DataRow = m_DS.Tables("geosearch").Rows(0)
                chkGeosearchActive.Checked = (dr("active").ToString.ToLower = "true")
                If dr("source").ToString <> "" Then cboGeoSearchFile.Text = dr("source").ToString
                cboGseProjection.Text = dr("projection").ToString
            End If
        End If

        ' The web map: Button2 and butUpdateMap compare the name against m_CurrentWebMap, and
        ' NumericUpDown1_ValueChanged charges changes against txtAvailable from m_CT.
        Try
            m_CurrentWebMap = If(g_GoProject.WebMap, "").ToLower
            txtWebName.Text = If(g_GoProject.WebMap, "")
            chkWebMapEnabled.Checked = g_GoProject.WebEnabled
            ' iUsed adds up the view limits of the web maps of all the user's projects, including
            ' this one. txtAvailable is therefore the account limit minus everything already given
            ' out.
            Dim iAccount As Integer = g_Blob.GoUser.ViewLimit
            Dim iUsed As Integer = 0
            For Each p As GoProjectEntity In g_Blob.QueryGoProjects(g_Blob.GoUser.GoUID)
                Dim w As GeoSyncGo.GoProjectWeb = g_Blob.QueryGoProjectWeb(p.WebMap)
                If w IsNot Nothing Then iUsed += w.ViewLimit
            Next
            txtAccount.Text = iAccount.ToString
            Dim aGP As GeoSyncGo.GoProjectWeb = g_Blob.QueryGoProjectWeb(m_CurrentWebMap)
            If aGP IsNot Nothing Then
                txtWebServers.Text = aGP.Servers
                txtPassPhrase.Text = aGP.Passphrase
                cboWebProvider.Text = aGP.MapProvider
                chksnaps.Checked = aGP.GeoSnaps
                chkreports.Checked = aGP.Reports
                chkmedia.Checked = aGP.Media
                txtWebCredits.Text = aGP.Attribution
                cboDefault1.Text = aGP.Default1
                cboDefault2.Text = aGP.Default2
                txtViewsThisMonth.Text = aGP.ViewCount.ToString
                ' The stored limit is clamped to the spinner's range before use. For example, with
                ' a range of 0 to 100, a stored 150 becomes 100. If no web record exists, m_CT
                ' keeps its earlier value.
                m_CT = Math.Min(Math.Max(aGP.ViewLimit, CInt(NumericUpDown1.Minimum)), CInt(NumericUpDown1.Maximum))
            End If
            ' txtAvailable is filled before the spinner is set. The ValueChanged handler may fire
            ' at that point and reads txtAvailable as a number; the change it charges is then 0,
            ' because the value equals m_CT.
            txtAvailable.Text = (iAccount - iUsed).ToString
            NumericUpDown1.Value = m_CT
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Shows a "layer|style|color|size" setting (e.g. "Roads|Solid|Red|3") in its four boxes.
    ''' </summary>
    Private Sub ShowLayerSetting(ByVal argV() As String, ByVal argLayer As ComboBox, ByVal argStyle As ComboBox, ByVal argColor As ComboBox, ByVal argSize As TextBox)
        ' An empty first field leaves all four boxes untouched. With fewer than four fields, only
        ' the leading boxes are filled; for example, "Roads|Solid" sets only the layer and the
        ' style.
        If argV(0) = "" Then Exit Sub
        argLayer.Text = argV(0)
        If argV.Length > 1 Then argStyle.Text = argV(1)
        If argV.Length > 2 Then argColor.Text = argV(2)
        If argV.Length > 3 Then argSize.Text = argV(3)
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
    Private Sub Button5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim fd As New FolderBrowserDialog
        If Not fd.ShowDialog = Windows.Forms.DialogResult.Cancel Then
            Dim aPath As String = fd.SelectedPath
            aPath = aPath.Replace("\", "/")
            aPath = "File://" & aPath
            txtLocalProvider.Text = aPath
        End If
        fd.Dispose()
        fd = Nothing
    End Sub
    Private Sub Button8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button8.Click
        Dim fd As New FolderBrowserDialog
        ' Same conversion as Button5, but the result goes into the custom tile box.
        If Not fd.ShowDialog = Windows.Forms.DialogResult.Cancel Then
            Dim aPath As String = fd.SelectedPath
            aPath = aPath.Replace("\", "/")
            aPath = "File://" & aPath
            txtCustomProvider.Text = aPath
        End If
        fd.Dispose()
        fd = Nothing
    End Sub
    Private Sub Button4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button4.Click
        Try
            ' Saves the project description as "<GoUID>-ProjectDefault.txt" in common\Preferences.
            ' Write errors are discarded without a message.
            Dim pPath As String = CheckforSlash(g_RootData) & "common\Preferences"
            pPath = pPath & "\" & g_GoProject.GoUID & "-ProjectDefault.txt"
            IO.File.WriteAllText(pPath, g_GoProject.Description)
        Catch ex As Exception
        End Try
    End Sub
    Private Sub butMPUpdate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butMPUpdate.Click
        If ListView2.SelectedItems.Count > 0 Then
            Me.Cursor = Cursors.WaitCursor
            Dim lvwI As ListViewItem = ListView2.SelectedItems(0)
            Dim aDr As DataRow = lvwI.Tag
            aDr.Item("name") = txtMPName.Text
            lvwI.Text = txtMPName.Text
            ' Both branches store the combo text as the url; only the tilesource marker differs,
            ' "custom" or "gsgo".
            If radCustom.Checked Then
                aDr.Item("url") = cboMP.Text
                aDr.Item("tilesource") = "custom"
            Else
                aDr.Item("url") = cboMP.Text
                aDr.Item("tilesource") = "gsgo"
            End If
            aDr.Item("servers") = txtMPServers.Text
            aDr.Item("attribution") = txtMPCredits.Text
            Try
                Dim pStr As String
                pStr = txtMPLatLng.Text
                Dim SplitChar() As Char = {","c}
                Dim ParsedArray() As String
                ' The lat/lng box is split on commas. "45.1,-75.2" gives latitude "45.1" and
                ' longitude "-75.2". Text without a comma clears both. The Try means a missing
                ' column skips the rest of the position and zoom values.
                ParsedArray = pStr.Split(SplitChar)
                If ParsedArray.Length > 1 Then
                    aDr.Item("latitude") = ParsedArray(0)
                    aDr.Item("longitude") = ParsedArray(1)
                Else
                    aDr.Item("latitude") = ""
                    aDr.Item("longitude") = ""
                End If
                aDr.Item("zoom") = txtMPLevel.Text
            Catch ex As Exception
            End Try
            ' AcceptChanges marks the edited row as unchanged inside m_DS.
            aDr.AcceptChanges()
            lvwI.Tag = aDr
        End If
        ' The cursor is reset even when nothing was selected.
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub radGsGo_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radGsGo.CheckedChanged
        If radGsGo.Checked Then
            cboMP.Items.Clear()
            Dim aStr As List(Of String)
            ' Offers one tile template per public "tile" folder. For example, folder "roads"
            ' becomes "roads/${z}/${x}/${y}.png". The text is cleared so no earlier address
            ' remains. Leaving this option empties the list.
            aStr = g_Blob.QueryBlobsFoldersPub("tile")
            For Each fName As String In aStr
                cboMP.Items.Add(fName & "/${z}/${x}/${y}.png")
            Next
            cboMP.Text = ""
            Exit Sub
        End If
        cboMP.Items.Clear()
    End Sub
    Private Sub ListView2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView2.SelectedIndexChanged
        If ListView2.SelectedItems.Count = 0 Then Exit Sub
        Dim aDr As DataRow = ListView2.SelectedItems(0).Tag
        If Not ListView2.Tag Is Nothing Then
            Dim lvwO As ListViewItem = ListView2.Tag
            lvwO.ImageIndex = 2
        End If
        ' The row values are assigned straight to text boxes, so they must not be DBNull.
        txtMPName.Text = aDr.Item("name")
        txtMPServers.Text = aDr.Item("servers")
        txtMPCredits.Text = aDr.Item("attribution")
        ' Any tilesource other than "custom", including "gsgo", selects the service option. The
        ' url is assigned after the radio buttons change, because the radGsGo handler clears
        ' cboMP.Text when it fires.
        If aDr.Item("tilesource") <> "custom" Then
            radGsGo.Checked = True
            radCustom.Checked = False
            Application.DoEvents()
            Dim aStr As String = aDr.Item("url")
            cboMP.Text = aStr
        Else
            radCustom.Checked = True
            radGsGo.Checked = False
            Application.DoEvents()
            cboMP.Text = aDr.Item("url")
        End If
        ' The boxes are cleared first, so a row without position or zoom columns leaves them empty
        ' rather than holding the previous provider's values.
        txtMPLatLng.Text = ""
        txtMPLevel.Text = ""
        Try
            txtMPLatLng.Text = aDr.Item("latitude") & "," & aDr.Item("longitude")
            txtMPLevel.Text = aDr.Item("zoom")
        Catch ex As Exception
        End Try
        ' The previous item was reset to image 2 above; the new one gets image 1 and is remembered
        ' in ListView2.Tag for the next change.
        ListView2.SelectedItems(0).ImageIndex = 1
        ListView2.Tag = ListView2.SelectedItems(0)
    End Sub
    Private Sub butAddWF_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butAddWF.Click
        Try
            ' The new row goes into m_DS with default values and is linked to a new list item. If
            ' m_DS has no providers table, the error is discarded and nothing is added.
            Dim aDT As DataTable = m_DS.Tables("providers")
            Dim aDR As DataRow = aDT.Rows.Add
            aDR.Item("name") = "New" & GenerateRandomNumber().ToString
            aDR.Item("url") = "http://"
            aDR.Item("servers") = ""
            aDR.Item("attribution") = "(c)"
            aDR.Item("tilesource") = "custom"
            Dim lvwItem As ListViewItem = ListView2.Items.Add(aDR.Item("name"))
            lvwItem.ImageIndex = 2
            lvwItem.Tag = aDR
        Catch ex As Exception
        End Try
    End Sub
    Private Sub butDeleteWF_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butDeleteWF.Click
        If ListView2.SelectedItems.Count = 0 Then Exit Sub
        ListView2.Items.Remove(ListView2.SelectedItems(0))
    End Sub
    Private Sub Button6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button6.Click
        ' Produces "lat,lng", the format butMPUpdate splits back into latitude and longitude.
        Dim aStr As String = g_MapForm.MainMap.Position.Lat.ToString
        aStr = aStr & "," & g_MapForm.MainMap.Position.Lng.ToString
        txtMPLatLng.Text = aStr
    End Sub
    Private Function CheckMapName(ByVal argName As String) As Boolean
        'Only allow A-Z, a-z, 0-9 and (-,_)
        Dim aChars() As Char = argName.ToCharArray()
        Dim Asc1 As Integer
        Dim bReturn As Boolean = True
        ' The loop checks every character and does not stop at the first bad one. An empty name
        ' has no characters and returns True.
        For Each er As Char In aChars
            Asc1 = Asc(er)
            If ((Asc1 >= 65) And (Asc1 <= 90)) Then
                'A-Z OK
            ElseIf ((Asc1 >= 97) And (Asc1 <= 122)) Then
                'a-z OK 
            ElseIf ((Asc1 >= 48) And (Asc1 <= 57)) Then
                'numbers OK
            ElseIf (Asc1 = 95) Then
                '- accept underscore
            ElseIf (Asc1 = 45) Then
                '- accept dash
            Else
                bReturn = False
            End If
        Next
        Return bReturn
    End Function
    Private Sub Button7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button7.Click
        ' Only the name check is made here; a valid name leads to no further action.
        Dim bOK As Boolean = CheckMapName(txtWebName.Text)
        If Not bOK Then
            ShowMessageGo(False, "WebMap name contains unsupported characters")
            Exit Sub
        End If

    End Sub
    Private Sub cboWebProvider_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboWebProvider.DropDown
        Try
            cboWebProvider.Items.Clear()
            Me.Cursor = Cursors.WaitCursor
            ' m_Maps refers to the same list as aList, so the default provider added below also
            ' appears in the drop-down.
            Dim aList As List(Of GeoSyncGo.GoMaps) = g_Blob.QueryGoMaps("ixtavik")
            m_Maps = aList
            Dim aMap As New GeoSyncGo.GoMaps
            aMap.URL = "http://otile{s}.mqcdn.com/tiles/1.0.0/osm/{z}/{x}/{y}.png"   'default map
            aMap.Servers = "1,2,3,4"
            aMap.Attribution = "Tiles Courtesy of MapQuest. Map data © OpenStreetMap."
            m_Maps.Add(aMap)
            For Each bMap As GeoSyncGo.GoMaps In aList
                cboWebProvider.Items.Add(bMap.URL.Replace("$", ""))
            Next
        Catch ex As Exception
        End Try
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub cboWebProvider_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboWebProvider.SelectedIndexChanged
        Try
            For Each aMap As GeoSyncGo.GoMaps In m_Maps
                ' Matches on the URL with "$" removed, the same form used to fill the list. If
                ' several entries match, the last one wins.
                If aMap.URL.Replace("$", "") = cboWebProvider.Items(cboWebProvider.SelectedIndex) Then
                    txtWebServers.Text = aMap.Servers
                    txtWebCredits.Text = aMap.Attribution
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub
    Private Sub cboWebProvider_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboWebProvider.TextChanged
    End Sub

    Private Sub butUpdateMap_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butUpdateMap.Click
        Dim bDup As Boolean = False
        ' The duplicate check runs only when the name differs from the saved one, ignoring case,
        ' so re-saving under the same name is allowed.
        If txtWebName.Text.ToLower <> m_CurrentWebMap.ToLower Then
            Dim aNewGP As GeoSyncGo.GoProjectWeb
            aNewGP = g_Blob.QueryGoProjectWeb(txtWebName.Text.ToLower)
            If Not aNewGP Is Nothing Then bDup = True
        End If
        If bDup = True Then
            ShowMessageGo(False, "Web Map URL already in use. Try again.")
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        Try
            ' On a first save, m_CurrentWebMap is empty and takes the new name, so the web record
            ' is looked up or created under that name.
            If m_CurrentWebMap = "" Then m_CurrentWebMap = txtWebName.Text.ToLower
            g_GoProject.WebMap = txtWebName.Text
            g_GoProject.WebEnabled = chkWebMapEnabled.Checked
            Dim aStr As String = txtWebName.Text.ToLower
            ' The web record is written only after the project update succeeds.
            Dim bRes As Boolean = g_Blob.UpdateGoProject(g_GoProject)
            If bRes Then 'update gprojectweb
                Dim aGP As GeoSyncGo.GoProjectWeb = g_Blob.QueryGoProjectWeb(m_CurrentWebMap)
                If aGP Is Nothing Then
                    g_Blob.AddGoProjectWeb(m_CurrentWebMap)
                    aGP = g_Blob.QueryGoProjectWeb(m_CurrentWebMap)
                End If
                With aGP
                    ' Commas are removed from the server list, so "1,2,3,4" is stored as "1234".
                    .Servers = Replace(txtWebServers.Text, ",", "")
                    .Passphrase = txtPassPhrase.Text
                    .MapProvider = cboWebProvider.Text
                    .GeoSnaps = chksnaps.Checked
                    .Reports = chkreports.Checked
                    .Media = chkmedia.Checked
                    .Attribution = txtWebCredits.Text
                    .ContainerID = g_GoProject.GoUID
                    .ProjectID = g_GoProject.GoProjectID
                    .ViewCount = aGP.ViewCount
                    .ViewLimit = Convert.ToInt32(NumericUpDown1.Value)
                    .Default1 = cboDefault1.Text
                    .Default2 = cboDefault2.Text
                    .WebID = g_GoProject.WebID
                End With
                bRes = g_Blob.UpdateGoProjectWeb(aGP, aStr, aStr)
                ' After a successful save, the new name becomes the current one, so later renames
                ' and duplicate checks compare against it.
                If bRes Then m_CurrentWebMap = aStr
            End If
            If Not bRes Then ShowMessageGo(False, "Web map not saved. Try again.")
        Catch ex As Exception
            ShowMessageGo(False, "Web map not saved. " & ex.Message)
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub txtWebName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWebName.TextChanged
        ' Shows the public address preview, made of a fixed prefix plus the lowercase name.
        txtWebURL.Text = "http://www.webmaps.example/map/" & txtWebName.Text.ToLower
    End Sub

    Private Sub NumericUpDown1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumericUpDown1.ValueChanged
        ' Charges only the change to the available views. For example, with 50 available and m_CT
        ' at 10, raising the spinner to 15 gives I = 5, so 45 are available and m_CT becomes 15.
        Dim I As Integer = Convert.ToInt32(NumericUpDown1.Value - m_CT)
        txtAvailable.Text = CInt(txtAvailable.Text) - I
        m_CT = Convert.ToInt32(NumericUpDown1.Value)
    End Sub
    Private Sub butGetWebLayers_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butGetWebLayers.Click
        ShowWaitCursor(True)
        butGetWebLayers.Enabled = False
        ShowWaitCursor(False)
        butGetWebLayers.Enabled = True
    End Sub

    Private Sub LoadLayer(ByVal argLayerID As String)
        Try
            ' ODBC parameters are positional and fill the "?" in order, so the parameter name does
            ' not matter. A Nothing id is sent as an empty string.
            Dim aODA As New Odbc.OdbcDataAdapter("select * from gslayers where layerid = ?", New Odbc.OdbcConnection(m_CS))
            aODA.SelectCommand.Parameters.AddWithValue("@layerid", If(argLayerID, ""))
            Dim aDS As New DataSet
            aODA.Fill(aDS, "wf")
            If aDS.Tables(0).Rows.Count > 0 Then
                Dim aDR As DataRow = aDS.Tables(0).Rows(0)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' One handler serves all three web layer combos; each list is cleared and refilled every time
    ''' it opens.
    ''' </summary>
    Private Sub cbo1_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo1.DropDown, cboLayer2.DropDown, cboLayer3.DropDown
        Dim cbo As ComboBox = sender
        cbo.Items.Clear()
        FillList(cbo)
    End Sub

    ''' <summary>
    ''' Same pattern as the web layer combos, but for the three base layer combos, using
    ''' FillBaseList.
    ''' </summary>
    Private Sub cboBase1_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboBase1.DropDown, cboBase2.DropDown, cboBase3.DropDown
        Dim cbo As ComboBox = sender
        cbo.Items.Clear()
        FillBaseList(cbo)
    End Sub

End Class
