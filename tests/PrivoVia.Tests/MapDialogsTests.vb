' The map dialogs: map settings (frmMapSettings, gosettings.xml), base layers
' (frmBaseLayers), Find XY (frmFindXY), the search file builder (frmGsGoSearch), the address search (frmSearchAddress), the tile option
' (frmTileBuilder, frmPickOption), the layer merge (frmLayerSettings, frmMergeXML), IPS tools and
' new maps (frmAddPublicMap). Needs 002's
' <InternalsVisibleTo Include="PrivoVia.Tests" />, the ODBC environment of tests/run.sh and
' Collection.vb ("PrivoVia globals"). Each test keeps its cloud (GSGO_CLOUD) and data folder in a
' new folder and makes its account and project through the program's own cloud class. The web
' geocoders are not called.
Imports PrivoVia
Imports PrivoVia.GeoSyncGo
Imports GMap.NET

''' <summary>
''' Belongs to the "PrivoVia globals" collection, so xUnit never runs these tests in parallel with
''' other tests that set the shared modGeoSyncGo globals such as g_MapForm, g_Blob and g_RootData.
''' </summary>
<Collection("PrivoVia globals")>
Public Class MapDialogsTests
    Implements IDisposable

    ''' <summary>
    ''' Each test instance gets its own temp folder, named with a fresh GUID, and it holds the
    ''' cloud, the data root and the project.
    ''' </summary>
    Private ReadOnly m_Folder As String
    Private ReadOnly m_Map As frmMap
    Private ReadOnly m_Project As String

    ''' <summary>
    ''' xUnit makes a new instance for each test, so this runs before every test. The steps follow a
    ''' fixed order: GSGO_CLOUD is set before the blob service is made, the account is added before
    ''' it is queried, and the project is added before QueryGoProject loads it into g_GoProject.
    ''' </summary>
    Public Sub New()
        m_Folder = Path.Combine(Path.GetTempPath(), "GsGo19_" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(m_Folder)
        Environment.SetEnvironmentVariable("GSGO_CLOUD", Path.Combine(m_Folder, "cloud"))
        modGeoSyncGo.g_RootData = m_Folder

        ' An account and a project, made the way the admin tool and the desktop make them.
        Dim sWebID As String = "m19" & Guid.NewGuid.ToString("N").Substring(0, 8)
        Dim sUID As String = Guid.NewGuid.ToString
        modGeoSyncGo.g_Blob = New GsGoBlobService
        modGeoSyncGo.g_Blob.ConnecttoAzure()
        modGeoSyncGo.g_Blob.AddGoContainer(sWebID, sUID)
        modGeoSyncGo.g_Blob.QueryGoUser(sWebID, sUID)
        modGeoSyncGo.g_Blob.AddGoProject("p19")
        modGeoSyncGo.g_GoProject = modGeoSyncGo.g_Blob.QueryGoProject("p19")
        modGeoSyncGo.g_IsManager = True
        ' g_RootWebIDPath and m_Project name the same folder, folder\GsGo\<uid>\p19. The program
        ' finds layers through the global, and the test writes them through m_Project.
        modGeoSyncGo.g_RootWebIDPath = m_Folder & "\GsGo\" & sUID & "\p19"
        m_Project = Path.Combine(m_Folder, "GsGo", sUID, "p19")
        ' GeoSearchLayers is created here because WriteLayer and WritePipesLayer write straight
        ' into it.
        Directory.CreateDirectory(Path.Combine(m_Project, "GeoSearchLayers"))

        ' g_Form2 gets a desktop form before the map is made. The map is then shown and registered
        ' as g_MapForm, and the tests read dialog results from m_Map.MainMap.
        modGeoSyncGo.g_Form2 = New frmDesktop
        ' The map as frmDesktop opens it: shown once so its Load runs.
        m_Map = New frmMap
        m_Map.Show()
        modGeoSyncGo.g_MapForm = m_Map
    End Sub

    ''' <summary>
    ''' Closes and disposes both forms, then clears the globals this class set so the next test in
    ''' the collection starts without them. g_RootData and GSGO_CLOUD are overwritten by the next
    ''' constructor.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        m_Map.Close()
        m_Map.Dispose()
        modGeoSyncGo.g_Form2.Dispose()
        modGeoSyncGo.g_MapForm = Nothing
        modGeoSyncGo.g_Form2 = Nothing
        modGeoSyncGo.g_Blob = Nothing
        modGeoSyncGo.g_GoProject = Nothing
        modGeoSyncGo.g_IsManager = False
    End Sub

#Region "Helpers"
    ''' <summary>
    ''' Answers the next modal dialog of type T, as a user would: a WinForms timer ticks inside the
    ''' dialog's own message loop and hands the first visible open T to the answer, once.
    ''' </summary>
    Private Shared Sub Answer(Of T As Form)(ByVal argAnswer As Action(Of T))
        ' Answer must be called before the click that opens the dialog, because ShowDialog blocks
        ' the test. Only a WinForms timer, whose Tick runs on the UI thread inside the dialog's
        ' modal loop, can reach the dialog then. Every 50 ms it polls Application.OpenForms for a
        ' visible T.
        Dim tm As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler tm.Tick, Sub(s, e)
                                Dim f As T = Application.OpenForms.OfType(Of T).FirstOrDefault(Function(x) x.Visible)
                                If f Is Nothing Then Exit Sub
                                ' The timer is stopped and disposed before argAnswer runs. The
                                ' answer may click a button that opens another modal loop, and a
                                ' live timer would keep ticking there and answer the same form
                                ' again. A nested Answer inside an answer registers its own timer
                                ' before that click.
                                tm.Stop()
                                tm.Dispose()
                                argAnswer(f)
                            End Sub
        tm.Start()
    End Sub

    ''' <summary>Three pipes in a row over nodes 1-2-3-4, a polyline layer with the builders' columns.</summary>
    Friend Shared Sub WritePipesLayer(ByVal argFile As String)
        ' BuildGseXMLDataset with the single field "name" gives the GsLayer and Settings tables,
        ' whose fixed feature columns are filled below.
        Dim ds As DataSet = modGeoSyncGo.BuildGseXMLDataset({"name"})
        ' Each node is 0.001 degrees west of and 0.0005 degrees north of the one before it, and
        ' pipe i runs from node i to node i+1.
        Dim x() As Double = {-85.0, -85.001, -85.002, -85.003}, y() As Double = {37.0, 37.0005, 37.001, 37.0015}
        For i As Integer = 0 To 2
            Dim dr As DataRow = ds.Tables("GsLayer").Rows.Add()
            dr("name") = "P" & i
            dr("muid_g") = Guid.NewGuid.ToString
            ' x falls and y rises along the row, so the bounds of pipe i are minx = x(i+1), maxx =
            ' x(i), miny = y(i) and maxy = y(i+1). For P0 that gives x from -85.001 to -85.0 and y
            ' from 37.0 to 37.0005.
            dr("x1") = x(i) : dr("y1") = y(i) : dr("minx") = x(i + 1) : dr("maxx") = x(i) : dr("miny") = y(i) : dr("maxy") = y(i + 1)
            ' The geometry is the two end points as single-precision PointF values, serialised by
            ' PointstoXML with the "polyline" type.
            dr("geometry") = New clsToByteArray().PointstoXML({New PointF(CSng(x(i)), CSng(y(i))), New PointF(CSng(x(i + 1)), CSng(y(i + 1)))}, "polyline")
            dr("geometrytype") = "polyline"
        Next
        Dim st As DataRow = ds.Tables("Settings").Rows.Add()
        ' Zoom 0 to 18 and at most 500 drawn features, the same settings WriteLayer writes.
        st("SearchPrompt") = "Search by name" : st("MinimumZoom") = 0 : st("MaximumZoom") = 18 : st("MaxDrawFeatures") = 500 : st("geometrytype") = "polyline"
        ' WriteSchema stores the column types alongside the rows, so readers using ReadSchema get
        ' them back.
        ds.WriteXml(argFile, XmlWriteMode.WriteSchema)
    End Sub

    ''' <summary>
    ''' The path of a layer file in the project's GeoSearchLayers folder. The name must include the
    ''' .gse.xml extension.
    ''' </summary>
    Private Function GseFile(ByVal argName As String) As String
        Return Path.Combine(m_Project, "GeoSearchLayers", argName)
    End Function

    ''' <summary>
    ''' A GsGo point layer as the layer builders write it: its fields, the fixed feature columns
    ''' and the Settings row.
    ''' </summary>
    Private Sub WriteLayer(ByVal argName As String, ByVal argField As String, ParamArray argRows As Object()())
        ' Each argRows entry is {field value, x, y}. A point's bounding box collapses onto its own
        ' x1 and y1.
        Dim ds As DataSet = modGeoSyncGo.BuildGseXMLDataset({argField})
        For Each r As Object() In argRows
            Dim dr As DataRow = ds.Tables("GsLayer").Rows.Add()
            dr(argField) = r(0)
            dr("muid_g") = Guid.NewGuid.ToString
            dr("x1") = r(1)
            dr("y1") = r(2)
            dr("minx") = r(1)
            dr("maxx") = r(1)
            dr("miny") = r(2)
            dr("maxy") = r(2)
            dr("geometrytype") = "point"
        Next
        Dim st As DataRow = ds.Tables("Settings").Rows.Add()
        st("SearchPrompt") = "Search by " & argField
        st("Description") = argName
        st("MinimumZoom") = 0
        st("MaximumZoom") = 18
        st("MaxDrawFeatures") = 500
        st("geometrytype") = "point"
        ' The Settings bounds span all rows. For example, South's rows at (-85.6, 38.1) and
        ' (-85.5, 38.0) give miny 38.0 and maxy 38.1. argRows must not be empty, because Min and
        ' Max of doubles throw on an empty sequence.
        st("minx") = argRows.Min(Function(r) CDbl(r(1)))
        st("maxx") = argRows.Max(Function(r) CDbl(r(1)))
        st("miny") = argRows.Min(Function(r) CDbl(r(2)))
        st("maxy") = argRows.Max(Function(r) CDbl(r(2)))
        ds.AcceptChanges()
        ds.WriteXml(GseFile(argName), XmlWriteMode.WriteSchema)
    End Sub
#End Region

    <Fact>
    Public Sub MapSettings_SavedByOK_AreReadBackFromGosettings()
        ' The map is moved first so the dialog's Get Map Position button has a known position,
        ' 38.25,-85.75, to copy into the startup field.
        m_Map.MainMap.Position = New PointLatLng(38.25, -85.75)
        Answer(Of frmMapSettings)(Sub(d)
                                      d.Button3.PerformClick()          ' Get Map Position
                                      d.txtMaxZoom.Text = "17"
                                      ' On the providers tab, butAddWF adds one provider row.
                                      ' Selecting that row before butMPUpdate is what lets the
                                      ' update write the name "Aerials" into it.
                                      d.TabControl1.SelectedTab = d.TabPage3
                                      d.butAddWF.PerformClick()         ' a new map provider
                                      d.ListView2.Items(0).Selected = True
                                      d.txtMPName.Text = "Aerials"
                                      d.butMPUpdate.PerformClick()
                                      d.Button2.PerformClick()          ' OK
                                  End Sub)
        ' MapSettingsTool opens the dialog modally and returns only after the answer above has
        ' pressed OK.
        m_Map.MapSettingsTool()

        ' Saved settings come back as (setting, value) rows in the first table plus a providers
        ' table. The startup position is also stored on the cloud project.
        Dim ds As DataSet = modGeoSyncGo.GetMapSettingDS()
        Dim dt As DataTable = ds.Tables(0)
        Assert.Equal("38.25,-85.75", dt.Select("setting = 'startuplatlng'")(0)(1))
        Assert.Equal("17", dt.Select("setting = 'maxzoomlevel'")(0)(1))
        Assert.Equal("Aerials", ds.Tables("providers").Rows(0)("name"))
        Assert.Equal("38.25,-85.75", modGeoSyncGo.g_Blob.QueryGoProject("p19").StartupLatLng)

        ' Opened again, the dialog shows what was saved; Cancel writes nothing.
        Dim sLatLng As String = "", iProviders As Integer = -1
        ' The second answer records what the dialog loaded, changes the max zoom to 5 and presses
        ' Button1 (Cancel). The last assertion shows maxzoomlevel still at 17.
        Answer(Of frmMapSettings)(Sub(d)
                                      sLatLng = d.txtStartLatLng.Text
                                      iProviders = d.ListView2.Items.Count
                                      d.txtMaxZoom.Text = "5"
                                      d.Button1.PerformClick()
                                  End Sub)
        m_Map.MapSettingsTool()
        Assert.Equal("38.25,-85.75", sLatLng)
        Assert.Equal(1, iProviders)
        Assert.Equal("17", modGeoSyncGo.GetMapSettingDS().Tables(0).Select("setting = 'maxzoomlevel'")(0)(1))
    End Sub

    <Fact>
    Public Sub MapSettings_WebMapThatCannotBeSaved_IsReported()
        ' The project was deleted from the cloud while its map settings were open: OK with a web
        ' map name cannot store it.
        modGeoSyncGo.g_Blob.DeleteGoProject("p19")
        ' texts is assigned inside the answer, which runs on the UI thread while MapSettingsTool
        ' is still blocked. It is therefore filled before the assertion runs.
        Dim texts As New List(Of String)
        Answer(Of frmMapSettings)(Sub(d)
                                      d.txtWebName.Text = "water19"
                                      ' MessagesWhile wraps the OK click so the message OK raises
                                      ' is recorded and closed instead of blocking the modal loop.
                                      texts = MessagesWhile(AddressOf d.Button2.PerformClick)
                                  End Sub)
        m_Map.MapSettingsTool()
        Assert.Contains("Web map not saved. Try again.", texts)
    End Sub

    <Fact>
    Public Sub BaseLayers_AnIniYouMake_IsListedByGroup_AndTicking_ShowsIt()
        ' Base layers are read from the project's SQLLayers folder. Baselayers.lyr.ini lists
        ' entries as file|visibility|group (here roads.lyr.ini, hidden, in group Streets), and
        ' each listed ini gives the layer's name, type and table.
        Dim sFolder As String = Path.Combine(m_Project, "SQLLayers")
        Directory.CreateDirectory(sFolder)
        File.WriteAllLines(Path.Combine(sFolder, "Baselayers.lyr.ini"), {"[BASELAYER1]", "roads.lyr.ini|false|Streets"})
        File.WriteAllLines(Path.Combine(sFolder, "roads.lyr.ini"), {"[LAYERNAME]", "Roads", "[LAYERTYPE]", "polyline", "[LAYERTABLE]", "roads"})
        ' GetSQLBaseLayers loads the list, and the layer starts hidden because its entry says
        ' false.
        m_Map.GetSQLBaseLayers()
        Assert.False(m_Map.BaseLayers(0).Visible)

        Dim sListed As String = ""
        Answer(Of frmBaseLayers)(Sub(d)
                                     ' The tree has three levels (root, group, layer), so
                                     ' Nodes(0).Nodes(0).Nodes(0) is the first layer of the first
                                     ' group, and its parent's text is the group label.
                                     Dim nd As TreeNode = d.TreeView1.Nodes(0).Nodes(0).Nodes(0)
                                     sListed = nd.Parent.Text & "/" & nd.Text
                                     nd.Checked = True
                                     ' Ticking the node does not change the map by itself;
                                     ' butUpdateVisibility applies the checked state to the map's
                                     ' BaseLayers.
                                     d.butUpdateVisibility.PerformClick()
                                     d.Close()
                                 End Sub)
        m_Map.butBaseLayers.PerformClick()

        Assert.Equal("Group = Streets/Layer = Roads", sListed)
        Assert.True(m_Map.BaseLayers(0).Visible)
    End Sub

    <Fact>
    Public Sub FindXY_DD_DM_DMS_CentreTheMap_AndMinutesOf60_AreRefused()
        ' frmFindXY is shown non-modally, so each Find click moves the registered map at once and
        ' the assertions can follow directly.
        Dim f As New frmFindXY
        f.Show()
        f.txtDDLat.Text = "38.5"
        f.txtDDLng.Text = "-85.25"
        f.butFindDD.PerformClick()
        ' The third argument compares to six decimal places.
        Assert.Equal(38.5, m_Map.MainMap.Position.Lat, 6)
        Assert.Equal(-85.25, m_Map.MainMap.Position.Lng, 6)

        f.TabControl1.SelectedTab = f.TabPage2
        f.txtLatDM1.Text = "-33"
        f.txtLatDM2.Text = "52.2"
        f.txtLngDM1.Text = "151"
        f.txtLngDM2.Text = "12.6"
        f.butFindDM.PerformClick()
        ' In DM form, -33 degrees 52.2 minutes is -(33 + 52.2/60) = -33.87, and 151 degrees 12.6
        ' minutes is 151 + 0.21 = 151.21. A negative degree value makes the minutes negative too.
        Assert.Equal(-33.87, m_Map.MainMap.Position.Lat, 6)
        Assert.Equal(151.21, m_Map.MainMap.Position.Lng, 6)

        f.TabControl1.SelectedTab = f.TabPage3
        f.txtLatDMS1.Text = "10"
        f.txtLatDMS2.Text = "30"
        f.txtLatDMS3.Text = "36"
        f.txtLngDMS1.Text = "-75"
        f.txtLngDMS2.Text = "0"
        f.txtLngDMS3.Text = "0"
        f.butFindDMS.PerformClick()
        ' In DMS form, 10 + 30/60 + 36/3600 = 10 + 0.5 + 0.01 = 10.51.
        Assert.Equal(10.51, m_Map.MainMap.Position.Lat, 6)
        Assert.Equal(-75.0, m_Map.MainMap.Position.Lng, 6)

        ' 60 minutes is no position: the map stays where it was.
        f.txtLatDMS2.Text = "60"
        f.butFindDMS.PerformClick()
        Assert.Equal(10.51, m_Map.MainMap.Position.Lat, 6)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub ExportLayer_Dataset_CancelledInTheColumnPicker_LeavesTheExistingFile()
        ' A one-hydrant layer is written and made active so the export form has a layer to export.
        WriteLayer("Hydrants.gse.xml", "HYD_ID", New Object() {"H-100", -85.7, 38.2})
        m_Map.SetActiveGSLayer("Hydrants.gse.xml")
        Dim f As New frmExportLayerr
        f.Show()
        ' RadioButton3 chooses the dataset output, which is why the expected file below ends in
        ' .gse.xml.
        f.RadioButton3.Checked = True
        ' A unique output name avoids clashes, because the output folder is whatever txtOutPthShp
        ' holds by default rather than the test folder.
        f.txtOutNmShp.Text = "hydrants19_" & Guid.NewGuid.ToString("N")
        Dim outFile As String = f.txtOutPthShp.Text & "\" & f.txtOutNmShp.Text & ".gse.xml"
        ' Writing a file at the output path first makes the export ask to overwrite, and its text
        ' "kept" shows afterwards whether the file survived.
        File.WriteAllText(outFile, "kept")
        ' Overwrite? Yes; then the column picker is cancelled, and the "Process Cancelled." message closed.
        Answer(Of GPS2GIS.frmMessage)(Sub(m)
                                          Answer(Of frmPickTable)(Sub(p)
                                                                      Answer(Of GPS2GIS.frmMessage)(Sub(m2) m2.Close())
                                                                      p.Button1.PerformClick()
                                                                  End Sub)
                                          m.Button2.PerformClick()
                                      End Sub)
        f.butExportShapeFile.PerformClick()
        ' The file is read and deleted before the assertion, so it is removed even when the
        ' assertion fails.
        Dim kept As String = File.ReadAllText(outFile)
        File.Delete(outFile)
        f.Dispose()
        Assert.Equal("kept", kept)
    End Sub

    <Fact>
    Public Sub FindXY_MinusZeroDegrees_KeepTheWestAndSouthSigns()
        Dim f As New frmFindXY
        f.Show()
        f.TabControl1.SelectedTab = f.TabPage2
        ' "-0" parses to zero, which carries no sign, so the sign has to come from the text. -0
        ' degrees 30 minutes must give -0.5, and -0 degrees 15 minutes must give -0.25.
        f.txtLatDM1.Text = "-0"
        f.txtLatDM2.Text = "30"
        f.txtLngDM1.Text = "-0"
        f.txtLngDM2.Text = "15"
        f.butFindDM.PerformClick()
        Assert.Equal(-0.5, m_Map.MainMap.Position.Lat, 6)
        Assert.Equal(-0.25, m_Map.MainMap.Position.Lng, 6)

        f.TabControl1.SelectedTab = f.TabPage3
        f.txtLatDMS1.Text = "-0"
        f.txtLatDMS2.Text = "30"
        f.txtLatDMS3.Text = "36"
        f.txtLngDMS1.Text = "-0"
        f.txtLngDMS2.Text = "45"
        f.txtLngDMS3.Text = "0"
        f.butFindDMS.PerformClick()
        ' -(0 + 30/60 + 36/3600) = -0.51 and -(0 + 45/60) = -0.75.
        Assert.Equal(-0.51, m_Map.MainMap.Position.Lat, 6)
        Assert.Equal(-0.75, m_Map.MainMap.Position.Lng, 6)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub PickAddress_DMS_KeepsTheWestSign_OfALongitudeJustWestOfGreenwich()
        Using f As New frmPickAddress
            ' Chr(176) is the degree sign and seconds show three decimals. -0.5 degrees must read
            ' -0°30'0.000", keeping the minus although the whole degrees are 0.
            Assert.Equal("-0" & Chr(176) & "30'0.000""", f.DegtoDMS(-0.5))
            Assert.Equal("-84" & Chr(176) & "30'0.000""", f.DegtoDMS(-84.5))
        End Using
        ' The DegtoDMS in modGeometry must give the same text as the form's.
        Assert.Equal("-0" & Chr(176) & "30'0.000""", modGeometry.DegtoDMS(-0.5))
    End Sub

    <Fact>
    Public Sub PickAddress_DMS_CarriesSecondsThatRoundTo60()
        Using f As New frmPickAddress
            ' -84.1 is 84 degrees 6 minutes, but 0.1 has no exact binary form, so the minutes can
            ' come out just under 6 with seconds that round to 60.000. The expected text shows
            ' them carried as 06'0.000".
            Assert.Equal("-84" & Chr(176) & "06'0.000""", f.DegtoDMS(-84.1))
        End Using
    End Sub

    <Fact>
    Public Sub GsGoSearch_DefinitionSaved_IsReadBack_AndTheBuiltFileFindsTheValue()
        ' Two hydrants: H-100 at (-85.7, 38.2) and H-200 at (-85.6, 38.3).
        WriteLayer("Hydrants.gse.xml", "HYD_ID", New Object() {"H-100", -85.7, 38.2}, New Object() {"H-200", -85.6, 38.3})
        Dim f As New frmGsGoSearch
        f.Show()
        ' butAdd adds an empty definition row. That row must be selected before the edits, because
        ' butUpdate writes the combos and texts into the selected row.
        f.butAdd.PerformClick()
        f.ListView1.Items(0).Selected = True
        f.cboLayer.Text = "Hydrants.gse.xml"
        f.cboSearchField.Text = "HYD_ID"
        f.cboDesc.Text = "HYD_ID"
        f.chkDesc.Checked = True
        f.txtType.Text = "Hydrant"
        f.butUpdate.PerformClick()
        ' The first form is disposed and a new one is opened, which shows the definition was saved
        ' and is loaded again when a form opens.
        f.Dispose()

        f = New frmGsGoSearch
        f.Show()
        Assert.Equal(1, f.ListView1.Items.Count)
        Dim lvi As ListViewItem = f.ListView1.Items(0)
        ' The columns are layer, search field, description fields and type. The ^ after HYD_ID
        ' comes from chkDesc, and the preview below shows its effect as a [HYD_ID]= prefix.
        Assert.Equal({"Hydrants.gse.xml", "HYD_ID", "HYD_ID^||", "Hydrant"}, lvi.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text).ToArray)

        ' Build Search File, then Preview and Test.
        Answer(Of GPS2GIS.frmMessage)(Sub(d) d.Close())
        f.Button1.PerformClick()
        f.TabControl1.SelectedIndex = 1
        ' The preview matches without regard to case: "h-2" finds only H-200. Each result line is
        ' value; description; upper-cased type [lat,lng].
        f.TextBox1.Text = "h-2"
        f.Button2.PerformClick()
        Assert.Equal({"H-200; [HYD_ID]=H-200; HYDRANT [38.3,-85.6]"}, f.ListBox1.Items.Cast(Of String).ToArray)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub GsGoSearch_ALayerThatFailsToRefresh_IsReported_AndTheLayersAfterItAreRefreshed()
        ' Two layers read from one ODBC table, whose hydrant H-100 has since become H-300, and
        ' between them a layer added but never filled in (it has no file).
        modGeoSyncGo.g_ServerName = ""
        ' The DSN's Database is a new file in the test folder, so the table hyd belongs to this
        ' test alone.
        Dim sCS As String = "DSN=GsGo;Database=" & Path.Combine(m_Folder, "source.db")
        Using cn As New Odbc.OdbcConnection(sCS)
            cn.Open()
            ' hyd holds only H-300, while the layers are written with H-100. Seeing H-300 after
            ' the build shows the layer was refreshed from the table.
            For Each sSQL As String In {"CREATE TABLE hyd (HYD_ID TEXT, x REAL, y REAL)", "INSERT INTO hyd VALUES ('H-300', -85.6, 38.3)"}
                Using cmd As New Odbc.OdbcCommand(sSQL, cn)
                    cmd.ExecuteNonQuery()
                End Using
            Next
        End Using
        Dim f As New frmGsGoSearch
        f.Show()
        For Each sLayer As String In {"Hydrants.gse.xml", "<NewLayer>", "Valves.gse.xml"}
            ' Each definition row is added straight to the list: layer, search field HYD_ID,
            ' description HYD_ID|| without the ^ marker, and as type the name before its first
            ' dot.
            f.ListView1.Items.Add(sLayer).SubItems.AddRange({"HYD_ID", "HYD_ID||", sLayer.Split("."c)(0)})
            ' <NewLayer> gets no file, so the layer between the two real ones is the one whose
            ' refresh fails.
            If sLayer.StartsWith("<") Then Continue For
            WriteLayer(sLayer, "HYD_ID", New Object() {"H-100", -85.7, 38.2})
            Dim ds As New DataSet
            ds.ReadXml(GseFile(sLayer), XmlReadMode.ReadSchema)
            Dim st As DataRow = ds.Tables("Settings").Rows(0)
            ' The connection string is stored encrypted with g_EncKey. The table and the x and y
            ' source fields tell the refresh where to read, and both edit flags of each layer are
            ' 0.
            st("connectionstring") = modGeoSyncGo.Encrypt(sCS, modGeoSyncGo.g_EncKey)
            st("table") = "hyd"
            st("xsourcefield") = "x"
            st("ysourcefield") = "y"
            st("allowodbcedit") = 0
            st("allowxmledit") = 0
            ds.WriteXml(GseFile(sLayer), XmlWriteMode.WriteSchema)
        Next
        ' The edit globals are saved and set to True, and the values kept here are restored after
        ' the build. flags records what the build left the globals at.
        Dim kept() As Boolean = {modGeoSyncGo.g_AllowODBCEdit, modGeoSyncGo.g_AllowXMLEdit}
        modGeoSyncGo.g_AllowODBCEdit = True
        modGeoSyncGo.g_AllowXMLEdit = True

        Dim texts As List(Of String) = MessagesWhile(AddressOf f.Button1.PerformClick)
        Dim flags() As Boolean = {modGeoSyncGo.g_AllowODBCEdit, modGeoSyncGo.g_AllowXMLEdit}
        modGeoSyncGo.g_AllowODBCEdit = kept(0)
        modGeoSyncGo.g_AllowXMLEdit = kept(1)

        ' The failing layer is reported by a message that contains its name.
        Assert.Contains(texts, Function(t) t.Contains("<NewLayer>"))
        ' The edit rights the layers were read with are given back.
        Assert.Equal({True, True}, flags)
        f.TabControl1.SelectedIndex = 1
        f.TextBox1.Text = "h-"
        f.Button2.PerformClick()
        ' Both real layers now find H-300. Without the ^ marker the description is the plain
        ' value, and the type is upper-cased. The results are sorted because their order is not
        ' part of the test.
        Assert.Equal({"H-300; H-300; HYDRANTS [38.3,-85.6]", "H-300; H-300; VALVES [38.3,-85.6]"}, f.ListBox1.Items.Cast(Of String).OrderBy(Function(x) x).ToArray)
        f.Dispose()
    End Sub

    ''' <summary>Runs argAction with every message answered; gives the messages' texts.</summary>
    Private Shared Function MessagesWhile(ByVal argAction As Action) As List(Of String)
        ' Unlike Answer, this timer is not stopped by the first dialog. Each tick closes every
        ' visible frmMessage and records its label, until argAction returns and the timer is
        ' disposed. Ticks arrive only while argAction pumps messages, as a modal message does.
        Dim texts As New List(Of String)
        Dim tm As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler tm.Tick, Sub(s, e)
                                For Each d As GPS2GIS.frmMessage In Application.OpenForms.OfType(Of GPS2GIS.frmMessage).Where(Function(x) x.Visible).ToList
                                    texts.Add(d.label1.Text)
                                    d.Close()
                                Next
                            End Sub
        tm.Start()
        argAction()
        tm.Dispose()
        Return texts
    End Function

    <Fact>
    Public Sub GsGoSearch_ALayerWithNoSettingsTable_IsBuiltWithoutAnError()
        ' A layer file holding only its feature table.
        WriteLayer("Hydrants.gse.xml", "HYD_ID", New Object() {"H-100", -85.7, 38.2})
        ' The layer is read back, its Settings table is removed, and the file is rewritten so it
        ' holds only the feature table.
        Dim ds As New DataSet
        ds.ReadXml(GseFile("Hydrants.gse.xml"), XmlReadMode.ReadSchema)
        ds.Tables.Remove("Settings")
        ds.WriteXml(GseFile("Hydrants.gse.xml"), XmlWriteMode.WriteSchema)
        Dim f As New frmGsGoSearch
        f.Show()
        f.ListView1.Items.Add("Hydrants.gse.xml").SubItems.AddRange({"HYD_ID", "HYD_ID||", "Hydrant"})

        Dim texts As List(Of String) = MessagesWhile(AddressOf f.Button1.PerformClick)
        ' No message naming the layer means the build met no error on it.
        Assert.DoesNotContain(texts, Function(t) t.Contains("Hydrants.gse.xml"))
        f.TabControl1.SelectedIndex = 1
        f.TextBox1.Text = "h-1"
        f.Button2.PerformClick()
        ' The preview still finds H-100, taking its type "Hydrant" from the definition row.
        Assert.Equal({"H-100; H-100; HYDRANT [38.2,-85.7]"}, f.ListBox1.Items.Cast(Of String).ToArray)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub AddressSearch_GeocodioAnswer_PairsAddressesWithLocations_AndPickCentresTheMap()
        ' An answer in Geocodio's format (the service itself is not called).
        Dim sAnswer As String = "{""input"":{""formatted_address"":""Vernon Ave, Portland, OR""},""results"":[" &
            "{""address_components"":{""number"":""5"",""predirectional"":""N"",""street"":""Vernon"",""suffix"":""Ave"",""postdirectional"":"""",""city"":""Portland"",""county"":""Multnomah County"",""state"":""OR"",""zip"":""97227""},""location"":{""lat"":45.51722,""lng"":-122.666885},""accuracy"":1}," &
            "{""address_components"":{""number"":""7"",""street"":""Vernon"",""suffix"":""Ave"",""city"":""Salem"",""state"":""OR"",""zip"":""97301""},""location"":{""lat"":44.9429,""lng"":-123.0351},""accuracy"":0.8}]}"
        Dim f As New frmSearchAddress
        f.Show()
        ' Each result becomes one GeoADD, in answer order. The expected lines show that the
        ' predirectional N and the county do not appear in Num, Street, Suffix or City.
        Dim ret As List(Of GeoADD) = f.GetResultsGeocodio(sAnswer)
        Assert.Equal({"5 Vernon Ave Portland 45.51722 -122.666885", "7 Vernon Ave Salem 44.9429 -123.0351"},
                     ret.Select(Function(g) String.Join(" ", g.Num, g.Street, g.Suffix, g.City, g.Lat, g.Lng)).ToArray)

        ' A listed answer as butSearch lists it; the pick button (Button2) centres the map on it.
        f.ListBox1.Items.Add("7 Vernon Ave ,Salem,OR[44.9429,-123.0351],")
        ' The listed line has the form address,city,state[lat,lng]. The pick reads the coordinates
        ' between the brackets and centres g_MapForm on them.
        f.Button2.PerformClick()
        Assert.Equal(44.9429, m_Map.MainMap.Position.Lat, 6)
        Assert.Equal(-123.0351, m_Map.MainMap.Position.Lng, 6)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub AddressSearch_GeocodioStreetAnswer_ReadsStateAndZip()
        ' A street-level answer lists formatted_street and county before state and zip.
        Dim sAnswer As String = "{""input"":{},""results"":[{""address_components"":{""number"":""5"",""predirectional"":""N"",""street"":""Vernon Ave"",""suffix"":"""",""postdirectional"":"""",""formatted_street"":""North Vernon Ave"",""city"":""Portland"",""county"":""Multnomah County"",""state"":""OR"",""zip"":""97227"",""country"":""US""},""formatted_address"":""5 N Vernon Ave, Portland, OR 97227"",""location"":{""lat"":45.51722,""lng"":-122.666885},""accuracy"":1}]}"
        Using f As New frmSearchAddress
            ' Assert.Single also checks that this answer yields exactly one GeoADD.
            Dim g As GeoADD = Assert.Single(f.GetResultsGeocodio(sAnswer))
            Assert.Equal("Portland OR 97227", String.Join(" ", g.City, g.State, g.Zip))
        End Using
    End Sub

    <Fact>
    Public Sub TileOption_ATilePicked_BecomesTheSelectedArea_AndNamesThePackage()
        ' A known centre and zoom 12 fix which tiles the option dialog lists.
        m_Map.MainMap.Position = New PointLatLng(38.25, -85.75)
        m_Map.MainMap.Zoom = 12
        Dim sTile As String = ""
        ' frmPickOption opens modally while frmTileBuilder is being shown. The answer records the
        ' first tile offered, names the package Downtown and accepts.
        Answer(Of frmPickOption)(Sub(d)
                                     sTile = d.ComboBox1.Text
                                     d.TextBox1.Text = "Downtown"
                                     d.Button1.PerformClick()
                                 End Sub)
        Dim tb As New frmTileBuilder
        tb.Show()

        ' The first tile of the view at zoom 12, by the Web Mercator tile formulas.
        Dim xy() As String = sTile.Replace("Tile: (", "").Replace(")", "").Split(","c)
        Dim n As Double = 2 ^ 12
        Dim a As RectLatLng = m_Map.MainMap.SelectedArea
        ' With n = 2^12 = 4096 tiles across, tile x starts at x/4096*360-180 degrees and is
        ' 360/4096 ≈ 0.0879 degrees wide. The top edge is the inverse Mercator latitude of row y.
        Assert.Equal(CDbl(xy(0)) / n * 360 - 180, a.Left, 6)
        Assert.Equal(Math.Atan(Math.Sinh(Math.PI * (1 - 2 * CDbl(xy(1)) / n))) * 180 / Math.PI, a.Top, 6)
        Assert.Equal(360 / n, a.WidthLng, 6)
        ' m_SPackage is private and is read by reflection. The package name holds the label, the
        ' Street map, the zoom range 12-16 and the tile's x,y.
        Assert.StartsWith("[Downtown]GoMap(Street,12-16," & xy(0) & "," & xy(1) & ")-", GetType(frmTileBuilder).GetField("m_SPackage", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(tb))
        Assert.True(m_Map.MainMap.ShowTileGridLines)
        tb.Close()
        tb.Dispose()
    End Sub

    <Fact>
    Public Sub LayerSettings_Merge_WritesOneLayerOfBoth_ThatTheListShows()
        ' North has A at latitude 38.2, and South has B and C at 38.1 and 38.0. The merged extent
        ' should therefore run from miny 38.0 to maxy 38.2.
        WriteLayer("North.gse.xml", "NAME", New Object() {"A", -85.7, 38.2})
        WriteLayer("South.gse.xml", "NAME", New Object() {"B", -85.6, 38.1}, New Object() {"C", -85.5, 38.0})
        Dim f As New frmLayerSettings
        f.Show()
        ' Button6 opens frmMergeXML modally. The answer picks both layers, gives the new name
        ' without extension, closes the completion message and then closes the dialog.
        Answer(Of frmMergeXML)(Sub(d)
                                   d.cboLayer1.Text = "North.gse.xml"
                                   d.cboLayer2.Text = "South.gse.xml"
                                   d.txtNewLayer.Text = "All"
                                   Answer(Of GPS2GIS.frmMessage)(Sub(m) m.Close())
                                   d.butMerge.PerformClick()
                                   d.Close()
                               End Sub)
        f.Button6.PerformClick()

        ' The merged layer is listed as All.gse.xml, and its rows keep North's before South's.
        Assert.Contains("All.gse.xml", f.ListView2.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
        Dim ds As New DataSet
        ds.ReadXml(GseFile("All.gse.xml"), XmlReadMode.ReadSchema)
        Assert.Equal({"A", "B", "C"}, ds.Tables("GsLayer").Rows.Cast(Of DataRow).Select(Function(r) CStr(r("NAME"))).ToArray)
        Assert.Equal(38.0, CDbl(ds.Tables("Settings").Rows(0)("miny")))
        Assert.Equal(38.2, CDbl(ds.Tables("Settings").Rows(0)("maxy")))
        f.Close()
        f.Dispose()
    End Sub

    <Fact>
    Public Sub IPSTools_ParcelXYFromAGsGoLayer_ReplacesGoParcelXY()
        ' An IPS account's manager: the connection strings go to the DSN GsGoIPS.
        modGeoSyncGo.g_Blob.GoUser.IxtaVikType = "ips"
        ' Two parcels with map numbers P-1 and P-2 and their points.
        WriteLayer("Parcels.gse.xml", "MAP_NUM", New Object() {"P-1", -85.7, 38.2}, New Object() {"P-2", -85.6, 38.1})
        Dim f As New frmIPSTools
        f.Show()
        ' The parcel source is a .gse.xml layer path, with MAP_NUM as the parcel id field.
        f.txtParcelShp.Text = GseFile("Parcels.gse.xml")
        f.txtParcelPIDField.Text = "MAP_NUM"
        ' Button1 checks the connection and Button2 builds the table. Each reports its outcome as
        ' the last line of ListBox1.
        f.Button1.PerformClick()
        Assert.Equal("Connection successful...", f.ListBox1.Items(f.ListBox1.Items.Count - 1))
        f.Button2.PerformClick()
        Assert.Equal("Build Complete...", f.ListBox1.Items(f.ListBox1.Items.Count - 1))
        f.Dispose()

        Dim dt As New DataTable
        ' The built table is read straight from the GsGoIPS DSN. MAP_NUM becomes map_number, and
        ' each parcel's x and y become xlong and ylat.
        Using da As New Odbc.OdbcDataAdapter("select map_number, xlong, ylat from GoParcelXY order by map_number", "DSN=GsGoIPS")
            da.Fill(dt)
        End Using
        Assert.Equal({"P-1|-85.7|38.2", "P-2|-85.6|38.1"}, dt.Rows.Cast(Of DataRow).Select(Function(r) r(0) & "|" & r(1) & "|" & r(2)).ToArray)
    End Sub

    <Fact>
    Public Sub Import911_RoadsExport_ToolThatCannotStart_LeavesTheToolsIniAsItWas()
        ' GSGOPro911Tools.exe is not here, so Export fails to start it after writing its command
        ' section into the shared ini. Jet is not here either: the rds.dbf error box is closed.
        Dim root As String = Path.Combine(m_Folder, "XGAPP_PRO911")
        ' The ini sits under root\_tools. Its section and text are compared byte for byte at the
        ' end.
        Dim ini As String = Path.Combine(root, "_tools", "GSPro911Tools.ini")
        Directory.CreateDirectory(Path.GetDirectoryName(ini))
        File.WriteAllText(ini, "[ADDRESS-UPDATE]" & vbCrLf & "Export CAD (Address)")
        Dim f As New frm911Import
        f.Show()
        ' The mapping Connect (Button3) builds from the cloud's roadslayer.
        Dim ds As New DataSet
        ' The mapping exports the source field fullname as STNAME, a String with maximum length
        ' 250.
        ds.Tables.Add().Columns.AddRange({New DataColumn("SourceField"), New DataColumn("DataType"), New DataColumn("MaxLength"), New DataColumn("ExportName")})
        ds.Tables(0).Rows.Add("fullname", "String", "250", "STNAME")
        ' m_Root and m_RdsDS are private, so they are set by reflection, and Export then works
        ' from this root and this mapping.
        Dim flags As Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic
        GetType(frm911Import).GetField("m_Root", flags).SetValue(f, root)
        GetType(frm911Import).GetField("m_RdsDS", flags).SetValue(f, ds)
        Answer(Of GPS2GIS.frmMessage)(Sub(m) m.Close())
        ' A second timer closes every visible form whose type name is MessageBoxForm, such as the
        ' rds.dbf error box, for the whole Export call. frmMessage is left to Answer.
        Dim tm As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler tm.Tick, Sub(s, e) Application.OpenForms.Cast(Of Form).Where(Function(x) x.Visible AndAlso x.GetType.Name = "MessageBoxForm").ToList.ForEach(Sub(x) x.Close())
        tm.Start()
        ' Button4 is enabled directly because this test does not run Connect.
        f.Button4.Enabled = True
        f.TabControl1.SelectedTab = f.TabPage2
        f.Button4.PerformClick()
        tm.Dispose()
        f.Dispose()

        ' The ini must read exactly as it did before Export.
        Assert.Equal("[ADDRESS-UPDATE]" & vbCrLf & "Export CAD (Address)", File.ReadAllText(ini))
    End Sub

    <Fact>
    Public Sub AddPublicMap_MakesTheOpenMapInTheCloud()
        Dim f As New frmAddPublicMap
        ' SetIsPublic(True) comes before Show. The assertions expect a cloud project of type
        ' Public with the keyword OpenMap.
        f.SetIsPublic(True)
        f.Show()
        f.txtOrganization.Text = "Water Co"
        ' Button2 creates the project. NewProject holds it, and its id is used to read the project
        ' back from the cloud.
        f.Button2.PerformClick()

        Assert.NotNull(f.NewProject)
        Dim p As GoProjectEntity = modGeoSyncGo.g_Blob.QueryGoProject(f.NewProject.GoProjectID)
        Assert.Equal("Public", p.ProjectType)
        Assert.Equal("OpenMap", p.KeyWord)
        Assert.Equal("Water Co", p.Organization)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub TraceNetwork_ListsTheNetworksNodesOnly_TheLastOneToo()
        ' Three pipes over nodes 1-2-3-4, as WritePipesLayer writes them.
        WritePipesLayer(GseFile("Pipes.gse.xml"))
        m_Map.MainMap.Zoom = 16
        ' (37.00075, -85.0015) is the midpoint of the middle pipe P1, between (-85.001, 37.0005)
        ' and (-85.002, 37.001), so the view at zoom 16 covers the network.
        m_Map.MainMap.Position = New PointLatLng(37.00075, -85.0015)
        m_Map.SetActiveGSLayer("Pipes.gse.xml")
        ' Network > Build Network, named Pipes, then the network layer, its middle pipe picked and traced.
        Answer(Of frmCreateNetwork)(Sub(d)
                                        d.txtName.Text = "Pipes"
                                        d.cboFilter.Text = "None"
                                        Answer(Of GPS2GIS.frmMessage)(Sub(m) m.Close())
                                        d.Button1.PerformClick()
                                        d.Close()
                                    End Sub)
        ' The menu item opens frmCreateNetwork modally. The build writes Pipes_Network.gse.xml,
        ' which is made active next.
        m_Map.BuildNetworkMenuItem1.PerformClick()
        m_Map.SetActiveGSLayer("Pipes_Network.gse.xml")
        ' Picks the network marker whose Tag is 1. The search test in MapTests shows that a
        ' marker's Tag is the fid of its row.
        m_Map.IdentifyMarker(m_Map.GsOverlay.Markers.First(Function(m) CInt(m.Tag) = 1))
        m_Map.TraceNetworkMenuItem1.PerformClick()

        ' The trace leaves one frmNetwork open, and Single fails if there are none or several.
        Dim f As frmNetwork = Application.OpenForms.OfType(Of frmNetwork).Single
        ' ids reads the ID column of a grid's DataTable and sorts it, so the grid's row order does
        ' not matter.
        Dim ids = Function(g As DataGridView) CType(g.DataSource, DataTable).Rows.Cast(Of DataRow).Select(Function(r) CInt(r("ID"))).OrderBy(Function(n) n).ToArray
        Assert.Equal({1, 2, 3, 4}, ids(f.gridNodesFnd))
        Assert.Empty(ids(f.gridNodesNotFnd))
        ' The summary counts the 3 pipes and, at its end, the 4 nodes, the last node included.
        Assert.StartsWith("Network pipes: 3 ", f.labSummary.Text)
        Assert.EndsWith(" Nodes: 4", f.labSummary.Text)
        f.Close()
    End Sub
End Class
