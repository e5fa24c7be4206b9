' Edits and saves a map project's settings through this form. LoadManagerPreferences fills the
' controls from an XML settings file, stored application settings and per-user environment
' variables. Button2_Click first checks that a changed web map name is free. It then rewrites the
' key/value rows in the first table of m_DS, pushes the startup values into g_GoProject, and
' rebuilds the remaining tables. Finally it writes gosettings.xml with its schema, uploads it
' through g_Blob and closes the form. FillList and FillBaseList fill combo boxes from ODBC
' queries, and FillList uses the connection string the constructor stores in m_CS.
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports GeoSyncGo
Imports IxtaVik.GeoLib
Imports System.Xml
Imports System.Data.SqlClient
Imports System.Linq
Imports System.Data.Odbc
Imports System.IO

Partial Public Class frmMapSettings
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' ODBC connection string, set in the constructor and read by FillList; it stays empty until
    ''' the constructor runs.
    ''' </summary>
    Dim m_CS As String = ""
    Dim m_ActiveLayer As String = ""
    ''' <summary>
    ''' Web map name the project held when the form opened, so a save can tell whether the name was
    ''' changed.
    ''' </summary>
    Dim m_CurrentWebMap As String = ""

    Dim m_json As String = "{'layers':[],'featureSets':[],'config':{'project':'XPROJECTX','attribution':'XATTRIBUTIONX','defaultLayer':'','passphrase':'XPASSPHRASEX','tileUrl':'XTILEURLX','tileServer':'XTILESERVERX','initLatLng':[XLATLONGX],'initZoom':'XINITZOOMX','maxZoom':'XMAXZOOM','showReports':XSHOWREPORTSX,'showMedia':XSHOWMEDIAX,'showSnaps':XSHOWSNAPSX}}"


    ''' <summary>
    ''' The settings file is read with ReadSchema, so the table and column structure written by
    ''' Button2_Click (WriteSchema) comes back with it.
    ''' </summary>
    Private Sub LoadManagerPreferences()
        Try
            Dim ds As DataSet = New DataSet
            Dim tb As DataTable
            Dim xml As String = g_RootWebIDPath & "\gosettings.xml"
            ' With no project file, the shared preferences file is the source and its first table
            ' is used.
            If Not File.Exists(xml) Then
                xml = g_RootData & "\common\Preferences\ManagerPreferences.xml"
                ds.ReadXml(xml, XmlReadMode.ReadSchema)
                tb = ds.Tables(0)
            Else
                ds.ReadXml(xml, XmlReadMode.ReadSchema)
                ' A project file holding only one table has no Managersettings table, so the
                ' shared preferences file is read into the same DataSet and table 0 is used.
                If ds.Tables.Count = 1 Then
                    xml = g_RootData & "\common\Preferences\ManagerPreferences.xml"
                    ds.ReadXml(xml, XmlReadMode.ReadSchema)
                    tb = ds.Tables(0)
                Else
                    tb = ds.Tables(1)
                End If

            End If


            ' xml is whichever path was read last, so this checks that file, not necessarily the
            ' project file.
            If File.Exists(xml) Then

                For Each ro In tb.Rows

                    ' Column 0 holds the setting key, compared in lower case, and column 1 holds
                    ' its value.
                    Select Case ro(0).ToString.ToLower
                        Case "defaultsymbol"
                            cboSymbol.Text = ro(1)
                            SaveSetting("GeoSyncGo", "Preferences", "DefaultSymbol", ro(1))

                    End Select

                Next
            End If
            ' A stored value of "0" leaves radCustom1 unchecked; any other value checks it.
            If GetSetting("GeoSyncGo", "Preferences", "CustomProvider", "") = 0 Then
                radCustom1.Checked = False
            Else
                radCustom1.Checked = True
            End If


            ' These come from the current user's environment variables, not from the XML file or
            ' stored settings.
            txtLocalProvider.Text = Environment.GetEnvironmentVariable("GeoSyncGoLocalProvider", EnvironmentVariableTarget.User)
            txtCustomProvider.Text = Environment.GetEnvironmentVariable("GeoSyncGoCustomProvider", EnvironmentVariableTarget.User)
            txtArcGISService.Text = Environment.GetEnvironmentVariable("AVAArcGISProvider", EnvironmentVariableTarget.User)

            chkAutoRefreshLayers.Checked = GetSetting("GeoSyncGo", "Preferences", "RefreshODBCLayers", "")
            chkMasterTimer.Checked = GetSetting("GeoSyncGo", "Preferences", "MasterTimerOn", "")
            chkFeatureEdit.Checked = GetSetting("GeoSyncGo", "Preferences", "AllowFeatureEditing", "")

            txtRefreshInterval.Text = GetSetting("GeoSyncGo", "Preferences", "RefreshODBCInterval", "")

        Catch ex As Exception

        End Try

    End Sub


    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Try
            Dim newWeb As Boolean = False

            ' The uniqueness check runs only when the name differs from the one loaded, ignoring
            ' case, so saving an unchanged name never reports itself as taken.
            If txtWebName.Text.ToLower <> m_CurrentWebMap.ToLower Then
                Dim gw As GeoSyncGo.GoProjectWeb = g_Blob.QueryGoProjectWeb(txtWebName.Text.ToLower)

                ' A non-null result means another project already owns this web name; newWeb then
                ' blocks the save.
                If gw IsNot Nothing Then

                    newWeb = True
                End If
            End If

            If newWeb Then
                ShowMessageGo(False, "Web Map URL already in use. Try again.")
                Exit Sub
            End If


            ' With a non-empty web name, the map update handler runs before any setting rows are
            ' rewritten.
            If txtWebName.Text <> "" Then
                butUpdateMap_Click(butUpdateMap, New System.EventArgs())
            End If

            Dim found1 As Boolean = False
            Dim found2 As Boolean = False
            Dim found3 As Boolean = False
            Dim foundbase1 As Boolean = False
            Dim foundbase2 As Boolean = False
            Dim foundbase3 As Boolean = False
            ' Each of these six loops deletes only the first row with its key and exits at once,
            ' so enumeration does not continue over a collection that has just changed.
            For Each dr As DataRow In m_DS.Tables(0).Rows
                If dr(0).ToString.ToLower = "weblayer1" Then
                    dr.Delete()
                    Exit For
                End If
            Next
            For Each dr As DataRow In m_DS.Tables(0).Rows
                If dr(0).ToString.ToLower = "weblayer2" Then
                    dr.Delete()
                    Exit For
                End If
            Next
            For Each dr As DataRow In m_DS.Tables(0).Rows
                If dr(0).ToString.ToLower = "weblayer3" Then
                    dr.Delete()
                    Exit For
                End If
            Next
            For Each dr As DataRow In m_DS.Tables(0).Rows
                If dr(0).ToString.ToLower = "baselayer1" Then
                    dr.Delete()
                    Exit For
                End If
            Next
            For Each dr As DataRow In m_DS.Tables(0).Rows
                If dr(0).ToString.ToLower = "baselayer2" Then
                    dr.Delete()
                    Exit For
                End If
            Next
            For Each dr As DataRow In m_DS.Tables(0).Rows
                If dr(0).ToString.ToLower = "baselayer3" Then
                    dr.Delete()
                    Exit For
                End If
            Next
            ' Startup values go both into the row and into g_GoProject, which UpdateGoProject
            ' sends on after the loop.
            For Each dr As DataRow In m_DS.Tables(0).Rows

                Select Case dr(0).ToString.ToLower
                    Case "startuplatlng"
                        dr(1) = txtStartLatLng.Text
                        g_GoProject.StartupLatLng = txtStartLatLng.Text

                    Case "maxzoomlevel"

                        dr(1) = txtMaxZoom.Text
                        g_GoProject.MaxZoomLevel = txtMaxZoom.Text

                    Case "description"
                        dr(1) = txtDescription.Text

                    Case "startuplevel"

                        dr(1) = txtStartupLevel.Text
                        g_GoProject.StartupLevel = txtStartupLevel.Text

                    Case "weblayer1"
                        ' The found flags record whether a key row was still present; keys that
                        ' were not are appended as new rows after the loop.
                        found1 = True
                        If cbo1.Text <> "" Then
                            ' The layer combo item already contains pipes, so the stored value
                            ' nests them. For example, item "Roads|gisspatial|7|2|18" with style
                            ' "Line", color "Red" and size "3" gives
                            ' "Roads|gisspatial|7|2|18|Line|Red|3".
                            dr(1) = cbo1.Text & "|" & cboStyle.Text & "|" & cboColor.Text & "|" & txtSize.Text

                        Else
                            dr(1) = ""
                        End If


                    Case "weblayer2"
                        found2 = True
                        If cboLayer2.Text <> "" Then
                            dr(1) = cboLayer2.Text & "|" & cboStyle2.Text & "|" & cboColor2.Text & "|" & txtSize2.Text

                        Else
                            dr(1) = ""
                        End If

                    Case "weblayer3"
                        found3 = True
                        If cboLayer3.Text <> "" Then
                            dr(1) = cboLayer3.Text & "|" & cboStyle3.Text & "|" & cboColor3.Text & "|" & txtSize3.Text
                        Else
                            dr(1) = ""
                        End If
                End Select

                ' Each visited row is committed so its RowState is Unchanged before the DataSet is
                ' written.
                dr.AcceptChanges()

            Next
            If found1 = False Then
                Dim dr As DataRow = m_DS.Tables(0).Rows.Add
                dr(0) = "weblayer1"
                If cbo1.Text <> "" Then
                    dr(1) = cbo1.Text & "|" & cboStyle.Text & "|" & cboColor.Text & "|" & txtSize.Text
                Else
                    dr(1) = ""
                End If

                dr.AcceptChanges()
            End If
            If found2 = False Then
                Dim dr As DataRow = m_DS.Tables(0).Rows.Add
                dr(0) = "weblayer2"
                If cboLayer2.Text <> "" Then
                    dr(1) = cboLayer2.Text & "|" & cboStyle2.Text & "|" & cboColor2.Text & "|" & txtSize2.Text
                Else
                    dr(1) = ""
                End If

                dr.AcceptChanges()
            End If
            If found3 = False Then
                Dim dr As DataRow = m_DS.Tables(0).Rows.Add
                dr(0) = "weblayer3"
                If cboLayer3.Text <> "" Then
                    dr(1) = cboLayer3.Text & "|" & cboStyle3.Text & "|" & cboColor3.Text & "|" & txtSize3.Text

                Else
                    dr(1) = ""
                End If

                dr.AcceptChanges()
            End If

            ' foundbase1 to foundbase3 are never set in the loop, so the three baselayer rows are
            ' always appended here.
            If foundbase1 = False Then
                Dim dr As DataRow = m_DS.Tables(0).Rows.Add
                dr(0) = "baselayer1"
                If cboBase1.Text <> "" Then
                    dr(1) = cboBase1.Text & "|" & cboBStyle1.Text & "|" & cboBColor1.Text & "|" & txtBSize1.Text

                Else
                    dr(1) = ""
                End If

                dr.AcceptChanges()
            End If
            If foundbase2 = False Then
                Dim dr As DataRow = m_DS.Tables(0).Rows.Add
                dr(0) = "baselayer2"
                If cboBase2.Text <> "" Then
                    dr(1) = cboBase2.Text & "|" & cboBStyle2.Text & "|" & cboBColor2.Text & "|" & txtBSize2.Text

                Else
                    dr(1) = ""
                End If

                dr.AcceptChanges()
            End If
            If foundbase3 = False Then
                Dim dr As DataRow = m_DS.Tables(0).Rows.Add
                dr(0) = "baselayer3"
                If cboBase3.Text <> "" Then
                    dr(1) = cboBase3.Text & "|" & cboBStyle3.Text & "|" & cboBColor3.Text & "|" & txtBSize3.Text

                Else
                    dr(1) = ""
                End If

                dr.AcceptChanges()
            End If

            g_Blob.UpdateGoProject(g_GoProject)


            ' Every table after the first is dropped, and tables 1 to 3 are rebuilt in a fixed
            ' order: Managersettings, Providers, Geosearch. LoadManagerPreferences reads index 1
            ' as Managersettings. With only one table, the loop does not run.
            For I = 1 To m_DS.Tables.Count - 1
                ' Index 1 is removed every time because the later tables shift down; the upper
                ' bound is taken once at the start of the loop.
                m_DS.Tables.RemoveAt(1)
            Next


            m_DS.Tables.Add("Managersettings")
            m_DS.Tables(1).Columns.Add("Setting")
            m_DS.Tables(1).Columns.Add("SettingValue")

            Dim dr5 As DataRow = m_DS.Tables(1).Rows.Add()
            dr5(0) = "DefaultSymbol"
            dr5(1) = cboSymbol.Text
            'end add settings

            'add providers

            m_DS.Tables.Add("Providers")
            m_DS.Tables(2).Columns.Add("Name")
            m_DS.Tables(2).Columns.Add("URL")
            m_DS.Tables(2).Columns.Add("Servers")
            m_DS.Tables(2).Columns.Add("Attribution")
            m_DS.Tables(2).Columns.Add("TileSource")
            m_DS.Tables(2).Columns.Add("Latitude")
            m_DS.Tables(2).Columns.Add("Longitude")
            m_DS.Tables(2).Columns.Add("Zoom")

            For Each L As ListViewItem In ListView2.Items


                ' Each provider item's Tag must hold a DataRow with these columns, and a missing
                ' one there throws to the outer handler.
                Dim drx As DataRow = L.Tag
                Dim dr As DataRow = m_DS.Tables(2).Rows.Add()
                dr("name") = drx("name")
                dr("url") = drx("url")
                dr("servers") = drx("servers")
                dr("attribution") = drx("attribution")
                dr("tilesource") = drx("tilesource")
                ' The inner Try lets providers whose source row lacks latitude, longitude or zoom
                ' still be saved with their other five values.
                Try

                    dr("latitude") = drx("latitude")
                    dr("longitude") = drx("longitude")
                    dr("zoom") = drx("zoom")

                Catch ex As Exception

                End Try

            Next

            m_DS.Tables.Add("Geosearch")
            ' Lower-case lookups find "Geosearch" because table name lookup ignores case when only
            ' one table matches.
            m_DS.Tables("geosearch").Columns.Add("Active")
            m_DS.Tables("geosearch").Columns.Add("Source")
            m_DS.Tables("geosearch").Columns.Add("Projection")

            Dim drz As DataRow = m_DS.Tables("geosearch").Rows.Add()
            ' Stored as the text "True" or "False".
            drz("active") = chkGeosearchActive.Checked.ToString
            drz("source") = cboGeoSearchFile.Text
            drz("projection") = cboGseProjection.Text
            ' WriteSchema keeps the column layout in the file so LoadManagerPreferences can read
            ' it back with ReadSchema.
            m_DS.WriteXml(CheckforSlash(g_RootWebIDPath) & "gosettings.xml", XmlWriteMode.WriteSchema)
            g_Blob.UploadTo(g_GoProject.GoProjectID, CheckforSlash(g_RootWebIDPath) & "gosettings.xml", "")
        Catch ex As Exception

        End Try
        ' A separate Try, so a failure syncing g_Form2's symbol does not stop the form from
        ' closing. The form also closes when the save above failed, because that exception is
        ' swallowed.
        Try
            If g_Form2 IsNot Nothing Then
                g_Form2.cboSym.SelectedIndex = cboSymbol.SelectedIndex
            End If
        Catch ex As Exception

        End Try
        Me.Close()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Builds "lat,lng" from the main map's current centre; for example, 45.5 and -122.6 give
        ' "45.5,-122.6".
        Dim sLocation As String = g_MapForm.MainMap.Position.Lat.ToString
        sLocation = sLocation & "," & g_MapForm.MainMap.Position.Lng.ToString
        txtStartLatLng.Text = sLocation

    End Sub


    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()


        ' Add any initialization after the InitializeComponent() call.
        If g_IsManager Then
            ' Only managers of a project whose type is "fire" see the fire layer link;
            ' non-managers cannot save, because Button2 is disabled for them.
            If g_GoProject.IxtaVikType.ToLower = "fire" Then
                Me.LLCreateFireLayers.Visible = True
            End If
        Else
            Me.Button2.Enabled = False
        End If

        m_CS = ""

        Dim server1 As String = "tcp:sqlserver.example,1433"
        Dim userid1 As String = "gisuser@sqlserver"

        m_CS = "Driver={SQL Server Native Client 10.0};Server=" & server1 & ";Database=gisspatial;Uid=" & userid1 & ";Pwd=YOUR_PASSWORD;Encrypt=yes;Connection Timeout=30;"
        Try
            ' After the first removal the later pages shift down, so the second call removes what
            ' was originally the seventh page; an exception from either call is swallowed.
            TabControl1.TabPages.RemoveAt(4)
            TabControl1.TabPages.RemoveAt(5)
        Catch ex As Exception

        End Try
        chksnaps.Enabled = True
        chkreports.Enabled = True
        chkmedia.Enabled = True
    End Sub

    Private Sub FillList(ByVal cbo As ComboBox)
        Try


            ' ODBC uses positional "?" markers, so the parameter name is ignored; Fill opens and
            ' closes the new connection itself.
            Dim cmd As OdbcCommand = New OdbcCommand("select * from gslayers where webid = ?", New Odbc.OdbcConnection(m_CS))
            ' Appending "" turns a Nothing WebID into an empty string, so the parameter never
            ' carries a null.
            cmd.Parameters.AddWithValue("@webid", g_GoProject.WebID & "")
            Dim da As OdbcDataAdapter = New OdbcDataAdapter(cmd)
            Dim ds As DataSet = New DataSet

            da.Fill(ds, "wf")

            For Each oRow In ds.Tables(0).Rows

                ' Each item reads "layername|gisspatial|layerid|zoommin|zoommax", and that whole
                ' string becomes the first part of a weblayer value on save.
                cbo.Items.Add(oRow("layername") & "|gisspatial|" & oRow("layerid") & "|" & oRow("zoommin") & "|" & oRow("zoommax"))

            Next

        Catch ex As Exception

        End Try
    End Sub


    Private Sub FillBaseList(ByVal cbo As ComboBox)
        Try

            Dim ds As DataSet = modGetOdbcDataSet("DSN=GsGoCMCloud;UID=;PWD=;", "Select * from gsworkflows", "wf", "")


            For Each oRow In ds.Tables(0).Rows

                ' For example, wfname "Hydrants" with WebID "abc" gives
                ' "Hydrants|abcL|lyrHydrants|2|22"; the fixed "2|22" occupies the positions where
                ' FillList puts zoommin and zoommax.
                cbo.Items.Add(oRow("wfname") & "|" & g_GoProject.WebID & "L|lyr" & oRow("wfname") & "|2|22")

            Next

        Catch ex As Exception

        End Try
    End Sub

End Class
