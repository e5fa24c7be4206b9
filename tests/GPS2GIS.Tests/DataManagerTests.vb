Imports System.Data.Odbc
Imports GPS2GIS

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Form1, the Data Manager, driven as a user drives it: an ODBC source and an ODBC target picked
''' through frmODBC (DSN GsGo of odbc/, on SQLite), X/Y fields set, the field map built, saved and
''' opened, and the append run.
''' </summary>
Public Class DataManagerTests
    Implements IDisposable

    ''' <summary>
    ''' Every connection in these tests, and the form's, goes through this one DSN.
    ''' </summary>
    Const CS As String = "DSN=GsGo;UID=;PWD=;"
    ''' <summary>
    ''' Unique table names per test instance, dropped again in Dispose.
    ''' </summary>
    Private ReadOnly m_Src As String = "g2g_src_" & Guid.NewGuid.ToString("N").Substring(0, 8)
    Private ReadOnly m_Tgt As String = "g2g_tgt_" & Guid.NewGuid.ToString("N").Substring(0, 8)
    Private m_Form As Form1

    Public Sub New()
        ' The source has gsid as an integer primary key, left out of the inserts so SQLite assigns
        ' it. Its coordinates are lat and lon, while the target's are x and y.
        Run("CREATE TABLE " & m_Src & " (gsid integer primary key, muid_g varchar(50), name varchar(40), lat double, lon double, notes varchar(100))")
        Run("INSERT INTO " & m_Src & " (muid_g, name, lat, lon, notes) VALUES (?, ?, ?, ?, ?)", "a-1", "Hydrant 1", 40.1, -75.2, "ok")
        Run("INSERT INTO " & m_Src & " (muid_g, name, lat, lon, notes) VALUES (?, ?, ?, ?, ?)", "b-2", "Hydrant 2", 40.11, -75.21, "leaking")
        Run("CREATE TABLE " & m_Tgt & " (muid_g varchar(50) primary key, name varchar(40), x double, y double, notes varchar(100), flagreview varchar(10))")
        ' b-2 already exists in the target with its own name; the append test expects this row
        ' untouched and no second b-2 row.
        Run("INSERT INTO " & m_Tgt & " VALUES (?, ?, ?, ?, ?, ?)", "b-2", "Hydrant 2 (old)", -75.21, 40.11, "", "OK")

        ' As the program's start does.
        OdbcMetaData.Register()
        m_Form = New Form1
        ' Shown first, because Answer only hands over forms that are visible.
        m_Form.Show()
        m_Form.SetPromptXY(False, False)

        ' Source: ODBC Data Source, "...", the DSN typed into frmODBC, the table clicked; an ODBC
        ' source always asks for its X and Y fields.
        m_Form.ComboBox1.SelectedIndex = 2
        ' Armed before the click that opens frmODBC; the timer fires inside that dialog's modal
        ' loop.
        Answer(Of frmODBC)(Sub(d)
                               d.txtDSN.Text = "GsGo"
                               d.butOK.PerformClick()
                           End Sub)
        m_Form.butGPSExport.PerformClick()
        ' Armed after the click returns, so it answers the X/Y dialog opened by the table Pick
        ' below.
        Answer(Of frmSetXY)(Sub(d)
                                d.ComboBox1.Text = "lon"
                                d.ComboBox2.Text = "lat"
                                d.butOK.PerformClick()
                            End Sub)
        Pick(m_Form.lsvGPS, m_Src)

        ' Target: the same; with SetPromptXY(False, False) its X and Y fields are guessed.
        m_Form.ComboBox2.SelectedIndex = 2
        Answer(Of frmODBC)(Sub(d)
                               d.txtDSN.Text = "GsGo"
                               d.butOK.PerformClick()
                           End Sub)
        ' Opens frmODBC for the target, answered by the timer armed just above.
        m_Form.butGISFolder.PerformClick()
        Pick(m_Form.lsvGIS, m_Tgt)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        m_Form.Close()
        m_Form.Dispose()
        Run("DROP TABLE " & m_Src)
        Run("DROP TABLE " & m_Tgt)
    End Sub

    ''' <summary>
    ''' OdbcCommand binds parameters by position to the ? markers, so argValues must follow their
    ''' order; the names p0, p1 and so on only keep each name distinct.
    ''' </summary>
    Private Shared Sub Run(ByVal argSQL As String, ByVal ParamArray argValues() As Object)
        ' Qualified: 003's Module1.ODBCConnection hides OdbcConnection, VB names ignoring case.
        Using cn As New Odbc.OdbcConnection(CS)
            cn.Open()
            Using cmd As New OdbcCommand(argSQL, cn)
                For Each v As Object In argValues
                    cmd.Parameters.AddWithValue("p" & cmd.Parameters.Count, v)
                Next
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Column 0 is the target field, column 1 its source match and column 2 is read by the save and
    ''' open test. First throws if no row names the field.
    ''' </summary>
    Private Function MapRow(ByVal argField As String) As DataGridViewRow
        Return m_Form.DataGridView3.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(0).Value) = argField)
    End Function

    ''' <summary>Auto Match, then x from lon and y from lat, as picked in the Source Match column.</summary>
    Private Sub MapFields()
        ' Auto Match is what pairs muid_g, name and notes, which share names with source columns.
        ' x and y have no same-named source column, so they are set by hand.
        m_Form.butAutoMatch.PerformClick()
        MapRow("x").Cells(1).Value = "lon"
        MapRow("y").Cells(1).Value = "lat"
    End Sub

    <Fact>
    Public Sub AppendsOdbcSourceIntoOdbcTargetWithoutDuplicateMuidG()
        ' The target's X and Y fields were guessed, not asked for, because of SetPromptXY(False,
        ' False).
        Assert.Equal("x,y", g_GISFileinfo.FieldX & "," & g_GISFileinfo.FieldY)
        MapFields()

        m_Form.butAppend.PerformClick()

        Dim ds As New DataSet
        ' Ordering by muid_g puts the appended a-1 row first and the old b-2 row second.
        Using da As New OdbcDataAdapter("SELECT * FROM " & m_Tgt & " ORDER BY muid_g", CS)
            da.Fill(ds)
        End Using
        Dim rows = ds.Tables(0).Rows
        ' b-2 is in the target already: filtered out, the target's row left as it was.
        Assert.Equal(2, rows.Count)
        Assert.Equal("a-1", rows(0)("muid_g"))
        Assert.Equal("Hydrant 1", rows(0)("name"))
        Assert.Equal("ok", rows(0)("notes"))
        ' x comes from lon and y from lat, compared to 6 decimal places.
        Assert.Equal(-75.2, CDbl(rows(0)("x")), 6)
        Assert.Equal(40.1, CDbl(rows(0)("y")), 6)
        ' The new row has "OK" in flagreview even though no source column maps to it.
        Assert.Equal("OK", rows(0)("flagreview"))
        Assert.Equal("Hydrant 2 (old)", rows(1)("name"))
    End Sub

    <Fact>
    Public Sub AppendOfMissingSourceColumnFailsWithoutHalfRow()
        ' A field map naming a column the source lacks: the append must fail, not hand back a half row.
        Dim target As DataSet = m_Form.GetSourceDS(True).Copy
        Dim n As Integer = target.Tables(0).Rows.Count
        ' The field list names a column the source lacks; any exception type passes.
        Assert.ThrowsAny(Of Exception)(Function() New clsFileTools().AppendDatasets(target, m_Form.GetSourceDS(False), {"nosuch"}, g_GISFileinfo))
        ' The row count must be unchanged, so no partly filled row is left behind.
        Assert.Equal(n, target.Tables(0).Rows.Count)
    End Sub

    <Fact>
    Public Sub UpdateSourceMuidGFillsOnlyEmptyAndNullRows()
        ' Three new rows: one with a muid_g to keep, one with NULL and one with an empty string.
        Run("INSERT INTO " & m_Src & " (muid_g, name) VALUES (?, ?)", "keep-me", "kept")
        Run("INSERT INTO " & m_Src & " (muid_g, name) VALUES (NULL, ?)", "null")
        Run("INSERT INTO " & m_Src & " (muid_g, name) VALUES (?, ?)", "", "empty")

        m_Form.UpdateSourceMUIDGToolStripMenuItem.PerformClick()

        Dim ds As New DataSet
        Using da As New OdbcDataAdapter("SELECT name, muid_g FROM " & m_Src, CS)
            da.Fill(ds)
        End Using
        ' ToString turns DBNull into an empty string, so a row left NULL fails the TryParse below.
        ' The names are unique among the source rows, so ToDictionary does not throw.
        Dim muid = ds.Tables(0).Rows.Cast(Of DataRow).ToDictionary(Function(r) CStr(r("name")), Function(r) r("muid_g").ToString)
        Assert.Equal("keep-me", muid("kept"))
        Assert.True(Guid.TryParse(muid("null"), Nothing))
        Assert.True(Guid.TryParse(muid("empty"), Nothing))
    End Sub

    <Fact>
    Public Sub FieldMapSavedIsOpenedAgain()
        MapFields()
        MapRow("notes").Cells(1).Value = "None"
        ' A non-ASCII character in the value, which must survive the save and reopen unchanged.
        MapRow("notes").Cells(2).Value = "from GPS Stra" & ChrW(&HDF) & "e"
        Dim mapName As String = "test_" & m_Tgt
        Dim mapFile As String = CheckforSlash(g_Docs) & "FieldMap\" & mapName
        Try
            ' Armed before butSaveLookup, whose frmPickFile takes the map name typed here.
            Answer(Of frmPickFile)(Sub(d)
                                       d.txtFileName.Text = mapName
                                       d.butOK.PerformClick()
                                   End Sub)
            m_Form.butSaveLookup.PerformClick()
            Assert.True(File.Exists(mapFile))

            ' Every row is cleared, so the values checked after opening can only come from the
            ' saved file.
            For Each r As DataGridViewRow In m_Form.DataGridView3.Rows
                r.Cells(1).Value = "None"
                r.Cells(2).Value = ""
            Next
            Answer(Of frmPickFile)(Sub(d)
                                       d.ListBox1.SelectedItem = mapName
                                       d.butOK.PerformClick()
                                   End Sub)
            m_Form.butOpenLookup.PerformClick()

            Assert.Equal("muid_g", MapRow("muid_g").Cells(1).Value)
            Assert.Equal("lon", MapRow("x").Cells(1).Value)
            Assert.Equal("lat", MapRow("y").Cells(1).Value)
            Assert.Equal("None", MapRow("flagreview").Cells(1).Value)
            Assert.Equal("None", MapRow("notes").Cells(1).Value)
            Assert.Equal("from GPS Stra" & ChrW(&HDF) & "e", MapRow("notes").Cells(2).Value)
        Finally
            ' Runs even when an assert fails, so the map file is never left in the user's FieldMap
            ' folder.
            File.Delete(mapFile)
        End Try
    End Sub

    ''' <summary>A folder holding a point .shp header alone: its .dbf and .shx are missing.</summary>
    Private Shared Function HeaderOnlyShapefile(ByVal argName As String) As String
        ' The folder is named after the test's table, so it is unique per test.
        Dim dir As String = Path.Combine(Path.GetTempPath, argName)
        Directory.CreateDirectory(dir)
        Dim hdr(99) As Byte
        ' A 100-byte header, all zero except offset 32, the little-endian shape type, where 1
        ' means point.
        hdr(32) = 1
        File.WriteAllBytes(Path.Combine(dir, "pts.shp"), hdr)
        Return dir
    End Function

    <Fact>
    Public Sub ShapefileWithoutDbfLeavesPreviousSourceLoaded()
        Dim dir As String = HeaderOnlyShapefile(m_Src)
        Try
            m_Form.AddtoComboBox(dir, m_Form.GetCboSource)
            m_Form.GetCboSource.SelectedItem = dir
            ' Armed before the Pick, which brings up the frmMessage that Button2 answers.
            Answer(Of frmMessage)(Sub(d) d.Button2.PerformClick())
            Pick(m_Form.lsvGPS, "pts")

            Assert.True(m_Form.lsvGPS.Enabled)
            ' The failed load must leave the earlier source table selected in the list's Tag and
            ' in g_GPSFileInfo.
            Assert.Equal(m_Src, DirectCast(m_Form.lsvGPS.Tag, ListViewItem).Text)
            Assert.Equal(m_Src, g_GPSFileInfo.TableName)
        Finally
            Directory.Delete(dir, True)
        End Try
    End Sub

    <Fact>
    Public Sub TargetShapefileWithoutDbfLeavesListUsable()
        Dim dir As String = HeaderOnlyShapefile(m_Tgt)
        Try
            m_Form.ComboBox2.SelectedIndex = 0
            m_Form.AddtoComboBox(dir, m_Form.GetCboTarget)
            m_Form.GetCboTarget.SelectedItem = dir
            Answer(Of frmMessage)(Sub(d) d.Button2.PerformClick())
            Pick(m_Form.lsvGIS, "pts")

            Assert.True(m_Form.lsvGIS.Enabled)
        Finally
            Directory.Delete(dir, True)
        End Try
    End Sub

End Class
