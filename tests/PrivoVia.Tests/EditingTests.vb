' Feature editing (frmEditFeature), inspection updates (frmInspectionUpdate), building a
' layer from an ODBC table (frmBuildGseXML2) and the print template (frmRazorPreview).
' Needs 002's <InternalsVisibleTo Include="PrivoVia.Tests" />
' and the ODBC environment of tests/run.sh (odbc/env.sh, MONO_IOMAP=all). The DSN GsGoCMCloud is the
' account's database: GetConnectionString turns it into Database=<WebID>L, the SQLite file of that
' name in the working folder, so each test runs in its own temp folder with its own WebID and makes
' that file from odbc/schema.sql. Dialogs are answered as a user would (a timer inside their loop).
Imports System.Data.Odbc
Imports System.Reflection
Imports PrivoVia
Imports PrivoVia.GeoSyncGo

''' <summary>
''' Tests in one xUnit collection never run in parallel with each other. That matters here because
''' every test rewrites the same shared globals, the process's working folder and an environment
''' variable.
''' </summary>
<Collection("PrivoVia globals")>
Public Class EditingTests
    Implements IDisposable

    Private Const CS As String = "DSN=GsGoCMCloud;UID=;PWD=;"
    ''' <summary>
    ''' Computed once, when the class is first used, and shared by all its tests.
    ''' </summary>
    Private Shared ReadOnly s_Schema As String = FindSchema()
    Private ReadOnly m_Folder As String
    ''' <summary>
    ''' Eight hex digits of a fresh GUID make each instance's folder and database name distinct.
    ''' xUnit builds a new instance for every test, so no two tests share a database.
    ''' </summary>
    Private ReadOnly m_WebID As String = "ed" & Guid.NewGuid.ToString("N").Substring(0, 8)
    ''' <summary>
    ''' Read at field initialisation, before the constructor changes folder, so Dispose can return
    ''' to the runner's own folder.
    ''' </summary>
    Private ReadOnly m_OldDir As String = Directory.GetCurrentDirectory()

    Public Sub New()
        m_Folder = Path.Combine(Path.GetTempPath(), m_WebID)
        Directory.CreateDirectory(m_Folder)
        ' The database file and the program's relative paths resolve against the working folder,
        ' so it must point at the test folder before the first Exec call.
        Directory.SetCurrentDirectory(m_Folder)
        ' Keeping the cloud folder under the test folder means Dispose's delete removes it too.
        Environment.SetEnvironmentVariable("GSGO_CLOUD", Path.Combine(m_Folder, "cloud"))
        g_RootData = m_Folder
        ' These globals keep the backslash form the program itself builds; only the folders made
        ' below are converted.
        g_RootWebIDPath = m_Folder & "\gsgo\uid1\p1"
        g_RootMediaMapFolder = m_Folder & "\media"
        ' The folders the desktop's start and the project's opening make.
        For Each sFolder As String In {"common\odbclookup", "_GeoSearchLayers", "_Temp", "gsgo\uid1\p1\GeoSearchLayers", "media"}
            ' Backslashes become slashes so CreateDirectory makes nested folders on a Unix file
            ' system, where the program's backslash paths land under the I/O mapping.
            Directory.CreateDirectory(Path.Combine(m_Folder, sFolder.Replace("\", "/")))
        Next
        ' Reset to defaults because an earlier test in the collection may have left them set.
        g_ServerName = ""
        g_IsManager = False
        g_Form = Nothing
        g_GoProject = New GoProjectEntity("p1", "uid1")
        ' This WebID decides the database file name, so it must be set before the first Exec
        ' below.
        g_GoProject.WebID = m_WebID
        g_GoProject.IxtaVikType = "cm"
        g_GoProject.Description = "Water"
        g_Blob = New GsGoBlobService
        g_Form2 = New frmDesktop
        GPS2GIS.OdbcMetaData.Register()

        ' The account's database, from the schema, and three hydrants in it.
        Dim lines = File.ReadAllLines(s_Schema).Where(Function(l) Not l.TrimStart.StartsWith("--"))
        For Each sql As String In String.Join(vbLf, lines).Split(";"c)
            If sql.Trim <> "" Then Exec(sql)
        Next
        ' gsid as INTEGER PRIMARY KEY numbers rows automatically. lastupdated and next_insp start
        ' null, so a test can tell when the program writes them.
        Exec("CREATE TABLE hydrants (gsid INTEGER PRIMARY KEY, muid_g TEXT, name TEXT, condition TEXT, flow REAL, insp_freq TEXT, " &
             "next_insp TEXT, xlong REAL, ylat REAL, lastupdated DATETIME)")
        ' Insert order sets row order: h-1, h-2 and h-3 come back as rows 0, 1 and 2. That is why
        ' the tests load index 1 to get H-102.
        Exec("INSERT INTO hydrants (muid_g, name, condition, flow, insp_freq, xlong, ylat) VALUES ('h-1','H-101','OK',900,'Monthly',-84.50,38.05), " &
             "('h-2','H-102','BRK',0,'Quarterly',-84.49,38.04), ('h-3','H-103','OK',1100,'Yearly',-84.51,38.06)")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Tests that never call OpenMap leave the map Nothing, so it is disposed only when
        ' present.
        If g_MapForm IsNot Nothing Then g_MapForm.Dispose()
        g_MapForm = Nothing
        g_Form2.Dispose()
        g_Form2 = Nothing
        g_Blob = Nothing
        ' Edit rights and the link object's data are reset so a later test does not inherit them.
        g_AllowODBCEdit = False
        g_LinkObject.ResetLinkObject()
        ' The working folder is moved back first, so the test folder is not the current folder
        ' while it is removed.
        Directory.SetCurrentDirectory(m_OldDir)
        ' A failed delete, for example of a file still held open, is ignored so cleanup never
        ' fails a test that passed.
        Try
            Directory.Delete(m_Folder, True)
        Catch ex As Exception
        End Try
    End Sub

#Region "Helpers"
    Private Shared Function FindSchema() As String
        ' The search walks upward from both the working folder and the test binary's folder, so
        ' the schema is found whether tests start in the source tree or in the build output. The
        ' first ancestor holding odbc/schema.sql wins.
        For Each sStart As String In {Directory.GetCurrentDirectory(), AppDomain.CurrentDomain.BaseDirectory}
            Dim sDir As New DirectoryInfo(sStart)
            While sDir IsNot Nothing
                If File.Exists(Path.Combine(sDir.FullName, "odbc", "schema.sql")) Then Return Path.Combine(sDir.FullName, "odbc", "schema.sql")
                sDir = sDir.Parent
            End While
        Next
        Return ""
    End Function

    Private Shared Sub Exec(ByVal argSQL As String)
        ' Each statement gets its own connection and commits on its own; no transaction spans
        ' calls.
        Using cn As New Odbc.OdbcConnection(GetConnectionString(CS))
            cn.Open()
            Using cmd As New OdbcCommand(argSQL, cn)
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    Private Shared Function Row(ByVal argTable As String, ByVal argMUIDG As String) As DataRow
        ' Returns the first matching row. When nothing matches, Rows(0) throws, so a missing
        ' record fails the test at this call.
        Return modGetOdbcDataSet(CS, "select * from " & argTable & " where muid_g = '" & argMUIDG & "'", argTable, "").Tables(0).Rows(0)
    End Function

    ''' <summary>
    ''' The hydrants' layer as the map holds it filtered: its features numbered by FID, and the
    ''' filter keeping H-102 (fid 1) and H-103 (fid 2).
    ''' </summary>
    Private Shared Function FilteredHydrantLayer() As DataSet
        Dim ds As DataSet = HydrantLayer()
        ' The column is added as "FID" and filled through "fid"; DataRow lookup by name ignores
        ' case when only one column matches, so both refer to it.
        ds.Tables(0).Columns.Add("FID", GetType(Integer))
        For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
            ds.Tables(0).Rows(i)("fid") = i
        Next
        ' Clone copies every table's columns, FID included, but no rows.
        Dim filtered As DataSet = ds.Clone
        ' Positions 1 and 2 (H-102 with fid 1, H-103 with fid 2) become the filtered table's rows
        ' 0 and 1. So position 1 now holds H-103, while fid 1 still means H-102.
        filtered.Tables(0).ImportRow(ds.Tables(0).Rows(1))
        filtered.Tables(0).ImportRow(ds.Tables(0).Rows(2))
        ' The layer's other tables are copied whole; only the feature table is filtered.
        For t As Integer = 1 To ds.Tables.Count - 1
            For Each r As DataRow In ds.Tables(t).Rows
                filtered.Tables(t).ImportRow(r)
            Next
        Next
        Return filtered
    End Function

    ''' <summary>The hydrants' layer, written by the program's WriteODBCtoXML, read back as the map holds it.</summary>
    Private Shared Function HydrantLayer() As DataSet
        Dim sLayer As String = g_RootWebIDPath & "\GeoSearchLayers\Hydrants.gse.xml"
        ' Writes the layer file through the program's own routine, so tests read the same format
        ' the map opens.
        WriteODBCtoXML(New String() {"name", "condition"}, CS, "hydrants", 1, "muid_g", sLayer, New String() {"xlong", "ylat"},
                       New List(Of String), "", "", "", "", 0)
        ' Each call rewrites and rereads the file, so every test gets a fresh DataSet.
        Return GetDSfromFile(sLayer)
    End Function

    ''' <summary>The map, as the desktop opens it (its Load makes the layer filter box).</summary>
    Private Shared Sub OpenMap()
        g_MapForm = New frmMap
        g_MapForm.Show()
        ' DoEvents lets the form's queued load messages run, so controls made during Load exist
        ' before the test uses them.
        Application.DoEvents()
    End Sub

    ''' <summary>The value box of a field on the editor (cell 1 of the row whose cell 0 names it).</summary>
    Private Shared Function FieldBox(ByVal argForm As frmEditFeature, ByVal argName As String) As Control
        With argForm.TableLayoutPanel1
            ' Labels are matched case-insensitively, and Nothing comes back when none matches. A
            ' row with no control in column 0 would throw instead.
            For v As Integer = 0 To .RowCount - 1
                If .GetControlFromPosition(0, v).Text.ToLower = argName.ToLower Then Return .GetControlFromPosition(1, v)
            Next
        End With
        Return Nothing
    End Function

    ''' <summary>Clicks a button of a form, by name (also one that is Friend in another part).</summary>
    Private Shared Sub Click(ByVal argForm As Form, ByVal argButton As String)
        ' Find with True searches nested containers. The first match is clicked, and an unknown
        ' name throws.
        DirectCast(argForm.Controls.Find(argButton, True)(0), Button).PerformClick()
    End Sub

    ''' <summary>Answers the next modal dialog that matches, once, from a timer inside its loop.</summary>
    Private Shared Sub Answer(ByVal argMatch As Func(Of Form, Boolean), ByVal argAnswer As Action(Of Form))
        ' A Windows Forms timer ticks on the UI thread, so it keeps firing while a modal dialog
        ' runs its own message loop. It must therefore be armed before the click that opens the
        ' dialog.
        Dim tm As New Timer With {.Interval = 50}
        AddHandler tm.Tick, Sub(s, e)
                                ' Only visible forms count, so a form not yet shown is skipped
                                ' until a later tick.
                                Dim f As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.Visible AndAlso argMatch(x))
                                If f Is Nothing Then Exit Sub
                                ' Stopping before the answer runs makes it answer once, even if
                                ' the answer opens another matching form. If nothing ever matches,
                                ' the timer keeps ticking every 50 ms.
                                tm.Stop()
                                tm.Dispose()
                                argAnswer(f)
                            End Sub
        tm.Start()
    End Sub

    Private Shared Sub Answer(Of T As Form)(ByVal argAnswer As Action(Of T))
        ' Matches by TypeOf, so a subclass of T is answered too.
        Answer(Function(f) TypeOf f Is T, Sub(f) argAnswer(DirectCast(f, T)))
    End Sub
#End Region

#Region "frmEditFeature"
    <Fact>
    Public Sub EditFeature_SavesTheEditedFieldsBackToTheTable()
        ' condition is a closed list: the stored value is shown by its display text and saved back as the value.
        Exec("INSERT INTO GsGoFieldOptions (GsFieldName, GsFieldOption) VALUES ('condition', ',OK;Good,BRK;Broken,REP;Repaired')")
        Dim ds As DataSet = HydrantLayer()
        OpenMap()
        g_AllowODBCEdit = True

        Using f As New frmEditFeature
            f.LoadFeature(ds, 1, True)
            f.Show()
            Dim cbo As ComboBox = DirectCast(FieldBox(f, "condition"), ComboBox)
            Assert.Equal("H-102", FieldBox(f, "name").Text)
            Assert.Equal("Broken", cbo.Text)
            ' The pick is made by display text; the test then checks that the stored code REP, not
            ' the text, reaches the table.
            cbo.SelectedItem = cbo.Items.Cast(Of cValue).First(Function(v) v.Display = "Repaired")
            ' The unit is typed on purpose: the saved flow of 750.5 shows the save keeps only the
            ' number from "750.5 gpm".
            FieldBox(f, "flow").Text = "750.5 gpm"
            f.tlClose.PerformClick()
            ' Closing is what writes the edits; SaveGrid reports that it did.
            Assert.True(f.SaveGrid)
        End Using

        Dim r As DataRow = Row("hydrants", "h-2")
        Assert.Equal("REP", r("condition"))
        Assert.Equal(750.5, CDbl(r("flow")))
        ' lastupdated started null, so a value here proves the save stamps the row.
        Assert.False(IsDBNull(r("lastupdated")))
        ' h-1 is unchanged, so the save touched only the edited feature's row.
        Assert.Equal("OK", Row("hydrants", "h-1")("condition"))
    End Sub

    <Fact>
    Public Sub EditFeature_GenericReport_OpensIn001WithTheFeaturesRows()
        Dim ds As DataSet = HydrantLayer()
        OpenMap()
        Dim rows As New List(Of String)
        Using f As New frmEditFeature
            f.LoadFeature(ds, 1, True)
            f.Show()
            ' Print: Generic Report (the first entry) opens 001's print window on the folder 002 wrote.
            Answer(Of frmPickTable)(Sub(d) d.Button2.PerformClick())
            ' Rows are collected inside the callback and asserted only after the editor is
            ' disposed.
            Answer(Of GarraNo.Form1)(Sub(g)
                                         With DirectCast(g.Controls.Find("TableLayoutPanel1", True)(0), TableLayoutPanel)
                                             For r As Integer = 0 To .RowCount - 1
                                                 rows.Add(.GetControlFromPosition(1, r).Text & "=" & .GetControlFromPosition(2, r).Text)
                                             Next
                                         End With
                                         g.Close()
                                     End Sub)
            f.butPrint.PerformClick()
        End Using
        Assert.Contains("name=H-102", rows)
        ' This test's database holds no field options, so condition shows its stored code BRK.
        Assert.Contains("condition=BRK", rows)
    End Sub

    <Fact>
    Public Sub EditFeature_NextButtonSetsTheNextInspectionFromTheFrequency()
        Dim ds As DataSet = HydrantLayer()
        OpenMap()
        g_AllowODBCEdit = True

        Using f As New frmEditFeature
            f.LoadFeature(ds, 1, True)
            f.Show()
            Dim box As TextBox = DirectCast(FieldBox(f, "next_insp"), TextBox)
            Dim shown As String = ""
            Answer(Of frmSetInspDate)(Sub(d)
                                          shown = d.TextBox1.Text
                                          Click(d, "butOK")
                                      End Sub)
            ' The field's button is the text box's first child control, and it opens the frequency
            ' dialog modally.
            DirectCast(box.Controls(0), Button).PerformClick()
            ' h-2's insp_freq is Quarterly, so the dialog shows that and the date becomes today
            ' plus three months.
            Assert.Equal("Quarterly", shown)
            Assert.Equal(Date.Today.AddMonths(3), CDate(box.Text))
            Assert.Equal(Color.LightGreen, box.BackColor)
            f.tlClose.PerformClick()
        End Using

        ' The date reaches the table only when the editor closes, so it is read after disposal.
        Assert.Equal(Date.Today.AddMonths(3), CDate(Row("hydrants", "h-2")("next_insp")))
    End Sub

    <Fact>
    Public Sub EditFeature_CachedView_OfAFilteredLayer_ShowsTheFeatureOfTheFid()
        Dim filtered As DataSet = FilteredHydrantLayer()
        OpenMap()
        ' With the filter box checked, index 1 is read as a fid. Position 1 of the filtered table
        ' is H-103, but the expected H-102 is fid 1.
        g_MapForm.GsLayerisFiltered.Checked = True

        Using f As New frmEditFeature
            f.LoadFeature(filtered, 1, False)
            f.Show()
            Assert.Equal("H-102", FieldBox(f, "name").Text)
        End Using
    End Sub

    <Fact>
    Public Sub EditFeature_PrintOnAFilteredLayer_WritesTheFeatureOfTheFid()
        ' The feature of fid 1 is printed.
        Dim filtered As DataSet = FilteredHydrantLayer()
        OpenMap()
        g_MapForm.GsLayerisFiltered.Checked = True

        Using f As New frmEditFeature
            f.LoadFeature(filtered, 1, False)
            f.Show()
            ' The report list is cancelled; the feature's values are already written for it.
            Answer(Of frmPickTable)(Sub(d) d.Button1.PerformClick())
            f.butPrint.PerformClick()
        End Using
        Dim printed As New DataSet
        ' One Field/Value row per field; the name must be fid 1's H-102, not H-103 at position 1.
        printed.ReadXml(Path.Combine(m_Folder, "_Temp", "Printing", "PrintFeature.xml"))
        Assert.Equal("H-102", printed.Tables(0).Select("Field = 'name'").Single()("Value"))
    End Sub

    <Fact>
    Public Sub EditFeature_LoadRelate_ARecordWithNoLocationShowsItsFields()
        ' h-4 is left with null xlong and ylat, the record without a location.
        Exec("INSERT INTO hydrants (muid_g, name, condition) VALUES ('h-4','H-104','OK')")
        Dim rel As New GsRelate With {.CS = CS, .table = "hydrants"}
        Using f As New frmEditFeature
            f.LoadRelate(rel, Row("hydrants", "h-4"))
            f.Show()
            ' The null-conditional keeps a missing field from throwing, so the assert reports
            ' Nothing instead.
            Assert.Equal("H-104", FieldBox(f, "name")?.Text)
        End Using
    End Sub
#End Region

#Region "frmInspectionUpdate"
    <Fact>
    Public Sub InspectionUpdate_CopiesTheAcceptedRecordIntoTheFeatureTable()
        ' flagprocess defaults to 0, the state of a record not yet processed. linkid holds the
        ' muid_g of the hydrant each record updates.
        Exec("CREATE TABLE hydrantsinspection (gsid INTEGER PRIMARY KEY, muid_g TEXT, linkid TEXT, condition TEXT, flow REAL, " &
             "xlong REAL, ylat REAL, flagprocess INT DEFAULT 0, lastupdated DATETIME)")
        ' i-1's coordinates differ slightly from h-2's. With XYUpdate 0 below, h-2's xlong stays
        ' -84.49, as checked after the update.
        Exec("INSERT INTO hydrantsinspection (muid_g, linkid, condition, flow, xlong, ylat) VALUES ('i-1','h-2','REP',750,-84.4901,38.0401), " &
             "('i-2','h-3','BRK',0,-84.51,38.06), ('i-3','h-1','OK',950,-84.50,38.05)")
        Exec("INSERT INTO GsGoUpdateProcesses (ProcessName, FromTable, ToTable, ProcessActive, XYUpdate) VALUES ('Hydrant inspections','hydrantsinspection','hydrants',1,0)")

        Using f As New frmInspectionUpdate
            f.Show()
            f.butGetProcesses.PerformClick()
            Assert.Equal("Hydrant inspections", f.cboProcesses.Text)
            ' All three inspection records start unprocessed.
            Assert.Equal("0 of 3", f.lblRecords.Text)
            ' The first record is accepted, the second rejected, the third left as it is.
            f.butNext.PerformClick()
            f.RadioButton5.Checked = True
            f.butNext.PerformClick()
            f.RadioButton4.Checked = True
            f.butNext.PerformClick()
            f.butUpdateProcess.PerformClick()
            ' Only i-3, left undecided, still counts as unprocessed after the update.
            Assert.Equal("0 of 1", f.lblRecords.Text)
        End Using

        ' Accepted i-1 copies REP and 750 onto h-2. Rejected i-2 leaves h-3 as OK, and untouched
        ' i-3 leaves h-1's flow at 900.
        Dim h2 As DataRow = Row("hydrants", "h-2")
        Assert.Equal("REP", h2("condition"))
        Assert.Equal(750.0, CDbl(h2("flow")))
        Assert.Equal(-84.49, CDbl(h2("xlong")))
        Assert.Equal("OK", Row("hydrants", "h-3")("condition"))
        Assert.Equal(900.0, CDbl(Row("hydrants", "h-1")("flow")))
        ' The flags record each outcome: 1 accepted, 2 rejected, 0 left.
        Assert.Equal(1, CInt(Row("hydrantsinspection", "i-1")("flagprocess")))
        Assert.Equal(2, CInt(Row("hydrantsinspection", "i-2")("flagprocess")))
        Assert.Equal(0, CInt(Row("hydrantsinspection", "i-3")("flagprocess")))
    End Sub
#End Region

#Region "frmBuildGseXML2"
    ''' <summary>
    ''' Source type ODBC, Browse (the DSN, then the table), Connect (the X/Y fields, then the table's
    ''' layer list, where the one layer gets argFilter).
    ''' </summary>
    Private Shared Sub ConnectHydrants(ByVal f As frmBuildGseXML2, ByVal argFilter As String)
        f.cboSourceType.SelectedItem = "ODBC"
        ' Both browse dialogs are armed before butBrowse. The DSN dialog is answered first and the
        ' table list after it, each by its own timer.
        Answer(Of GPS2GIS.frmODBC)(Sub(d)
                                       d.txtDSN.Text = "GsGoCMCloud"
                                       d.ComboBox1.Text = "Tables"
                                       Click(d, "butOK")
                                   End Sub)
        Answer(Of frmPickTable)(Sub(d)
                                    d.ListBox1.SelectedItem = "hydrants"
                                    d.Button2.PerformClick()
                                End Sub)
        f.butBrowse.PerformClick()
        ' The source box joins table and DSN as "ODBC:table|DSN=name".
        Assert.Equal("ODBC:hydrants|DSN=GsGoCMCloud", f.txtSourceFile.Text)

        Answer(Of GPS2GIS.frmSetXY)(Sub(d)
                                        d.ComboBox1.Text = "xlong"
                                        d.ComboBox2.Text = "ylat"
                                        Click(d, "butOK")
                                    End Sub)
        ' Selecting the first list item before Update attaches the filter to that layer, and OK
        ' then closes the list.
        Answer(Of frmBuildODBC)(Sub(d)
                                    d.ListView1.Items(0).Selected = True
                                    d.txtFilter.Text = argFilter
                                    d.butUpdate.PerformClick()
                                    d.butOK.PerformClick()
                                End Sub)
        f.butConnect.PerformClick()
    End Sub

    <Fact>
    Public Sub BuildGseXML2_BuildsTheLayerOfAnOdbcTableWithItsFilter()
        Dim message As String = ""
        Using f As New frmBuildGseXML2
            f.Show()
            ConnectHydrants(f, "condition = 'OK'")
            Assert.Equal("condition = 'OK'", f.txtFilter.Text)
            ' Row 1, column 1 holds the search field, prefilled with name.
            Assert.Equal("name", f.DataGridView1.Rows(1).Cells(1).Value)
            ' The platform's message box form is not public, so it is matched by type name and its
            ' text is read from a non-public field by reflection.
            Answer(Function(m) m.GetType.Name = "MessageBoxForm",
                   Sub(m)
                       message = CStr(m.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(m))
                       m.Close()
                   End Sub)
            f.butBuild.PerformClick()
        End Using
        Assert.EndsWith("hydrants.gse.xml created!", message)
        ' The layer is also copied to the project's layers.
        Assert.True(File.Exists(Path.Combine(m_Folder, "gsgo", "uid1", "p1", "GeoSearchLayers", "hydrants.gse.xml")))

        ' Only H-101 and H-103 pass condition = 'OK'; H-102, with BRK, is left out. x1 of the
        ' first row is h-1's xlong, -84.5.
        Dim layer As DataSet = GetDSfromFile(m_Folder & "\_GeoSearchLayers\hydrants.gse.xml")
        Assert.Equal({"H-101", "H-103"}, layer.Tables("gslayer").Rows.Cast(Of DataRow).Select(Function(r) r("name").ToString).ToArray)
        Assert.Equal({"h-1", "h-3"}, layer.Tables("gslayer").Rows.Cast(Of DataRow).Select(Function(r) r("muid_g").ToString).ToArray)
        Assert.Equal(-84.5, CDbl(layer.Tables("gslayer").Rows(0)("x1")))
        ' Table 1 holds the layer's source settings: the table name and its filter.
        Assert.Equal("hydrants", layer.Tables(1).Rows(0)("table"))
        Assert.Equal("condition = 'OK'", layer.Tables(1).Rows(0)("filter"))
        ' The lookup file keeps the layer's settings for the next build.
        Dim lookup As String = File.ReadAllText(Path.Combine(m_Folder, "common", "odbclookup", "GsGoCMCloud.hydrants.gse.go"))
        Assert.Contains(";MUID_G;xlong;ylat;condition = 'OK'", lookup)
    End Sub

    <Fact>
    Public Sub BuildGseXML2_ADuplicateFieldStopsTheBuildWithItsMessage()
        Dim message As String = ""
        Using f As New frmBuildGseXML2
            f.Show()
            ConnectHydrants(f, "")
            ' Setting row 2 to name duplicates row 1's field, which the build must refuse.
            f.DataGridView1.Rows(2).Cells(1).Value = "name"
            ' Either message form may appear, so both are matched, but only frmMessage supplies
            ' the checked text.
            Answer(Function(m) TypeOf m Is GPS2GIS.frmMessage OrElse m.GetType.Name = "MessageBoxForm",
                   Sub(m)
                       If TypeOf m Is GPS2GIS.frmMessage Then message = DirectCast(m, GPS2GIS.frmMessage).label1.Text
                       m.Close()
                   End Sub)
            f.butBuild.PerformClick()
            Assert.True(f.butBuild.Enabled)
        End Using

        Assert.StartsWith("Duplicate found: name", message)
        ' The refused build writes no layer file.
        Assert.False(File.Exists(Path.Combine(m_Folder, "_GeoSearchLayers", "hydrants.gse.xml")))
    End Sub

    <Fact>
    Public Sub BuildGseXML2_PrefillsTheTablesUserColumnsUpToTheLast()
        Using f As New frmBuildGseXML2
            f.Show()
            ConnectHydrants(f, "")
            ' The user columns name, condition, flow, insp_freq and next_insp fill SearchField and
            ' INFO1 to INFO4, the last one included.
            Assert.Equal("name", f.DataGridView1.Rows(1).Cells(1).Value)
            ' Rows 1 to 5 take the five user columns in order. next_insp in row 5 shows the last
            ' column is kept.
            Assert.Equal("next_insp", f.DataGridView1.Rows(5).Cells(1).Value)
        End Using
    End Sub
#End Region

#Region "frmDesktop media queue"
    <Fact>
    Public Sub SendUnsentMedia_NotConnected_KeepsTheQueuedFileForTheNextRun()
        ' A photo queued as "(MUIDG)name" while the cloud is not connected.
        Dim sQueue As String = Path.Combine(m_Folder, "gsgo", "uid1", "p1", "MediaSend")
        Directory.CreateDirectory(sQueue)
        File.WriteAllText(Path.Combine(sQueue, "(h-1)photo.jpg"), "jpg")
        Assert.False(g_Blob.IsConnected)
        ' The method is private, so it is called by reflection on the desktop form made in the
        ' constructor. A rename makes GetMethod return Nothing and fails the test here.
        GetType(frmDesktop).GetMethod("SendUnsentMedia", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(g_Form2, Nothing)
        Assert.True(File.Exists(Path.Combine(sQueue, "(h-1)photo.jpg")))
    End Sub
#End Region

#Region "frmRazorPreview"
    <Fact>
    Public Sub RazorPreview_RendersThePrintTemplateWithTheFeaturesValues()
        ' The program reads Templates\Custom.cshtml from its working folder (frmRazorPreview.RazorPreview).
        Directory.CreateDirectory(Path.Combine(m_Folder, "Templates"))
        ' The template must be deployed with the test's build output, from which it is copied.
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Templates", "Custom.cshtml"), Path.Combine(m_Folder, "Templates", "Custom.cshtml"))
        ' Its page also goes to c:\temp\test.html (frmRazorPreview.RazorPreview): under MONO_IOMAP=all the
        ' folder "c:/temp" of the working folder, which must exist.
        Directory.CreateDirectory(Path.Combine(m_Folder, "c:", "temp"))
        ' A template as frmBuildTemplate saves it: one section, one column, two fields.
        Dim tpl As New DataSet("wfprint")
        ' The tables link by id: a field's ColumnID names its column, and that column's RowID
        ' names its section.
        tpl.Tables.Add("Rows").Columns.AddRange({New DataColumn("RowID"), New DataColumn("Header")})
        tpl.Tables.Add("Columns").Columns.AddRange({New DataColumn("ColumnID"), New DataColumn("RowID"), New DataColumn("Width")})
        tpl.Tables.Add("Fields").Columns.AddRange({New DataColumn("ColumnID"), New DataColumn("Type"), New DataColumn("Label"), New DataColumn("Value"), New DataColumn("Field")})
        tpl.Tables.Add("Settings").Columns.AddRange({New DataColumn("Name"), New DataColumn("Photos", GetType(Boolean)), New DataColumn("Map", GetType(Boolean))})
        tpl.Tables("Rows").Rows.Add("r1", "Hydrant")
        ' Width 6 shows up as the grid_6 class in the page.
        tpl.Tables("Columns").Rows.Add("1-r1", "r1", "6")
        ' The field is named NAME while the feature has name, so finding H-102 below shows fields
        ' are matched case-insensitively.
        tpl.Tables("Fields").Rows.Add("1-r1", "text", "Name", "", "NAME")
        tpl.Tables("Fields").Rows.Add("1-r1", "text", "Condition", "", "condition")
        tpl.Tables("Settings").Rows.Add("Hydrant Report", False, False)
        Dim sTemplate As String = Path.Combine(m_Folder, "Hydrants.gse.xml.wfprint.xml")
        tpl.WriteXml(sTemplate, XmlWriteMode.WriteSchema)
        ' The picked feature, as the identify hands it on.
        Dim feature As New DataSet
        feature.Tables.Add("results").Columns.AddRange({New DataColumn("Field"), New DataColumn("Value")})
        feature.Tables(0).Rows.Add("name", "H-102")
        ' The value carries <, > and &, so the page must show them HTML-encoded.
        feature.Tables(0).Rows.Add("condition", "Broken <cap> & chain")
        ' GetPrintValues reads the picked feature from the link object, which Dispose resets.
        g_LinkObject.DS = feature

        Dim html As String
        Using prev As New frmRazorPreview
            Dim printValues As New DataSet
            printValues.ReadXml(sTemplate, XmlReadMode.ReadSchema)
            ' A copy is passed, and the returned set has each field's Value filled from the
            ' feature.
            printValues = prev.GetPrintValues(printValues.Copy)
            Assert.Equal("H-102", printValues.Tables("Fields").Rows(0)("Value"))
            prev.RazorPreview(printValues)
        End Using
        ' Mono's WebBrowser keeps no DocumentText: the page is read from the form's own copy.
        html = File.ReadAllText(Path.Combine(m_Folder, "c:", "temp", "test.html"))

        ' The Settings Name becomes the page title, and the section's Header becomes its h2.
        Assert.Contains("<title>Hydrant Report</title>", html)
        Assert.Contains("<div class=""row""><h2>Hydrant</h2><div class=""grid_6""><dl><dt>Name</dt><dd>H-102</dd>", html)
        Assert.Contains("<dt>Condition</dt><dd>Broken &lt;cap&gt; &amp; chain</dd>", html)
    End Sub
#End Region

End Class
