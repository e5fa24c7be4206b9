Imports GPS2GIS

''' <summary>
''' The writers the append and the export form use: clsExportShapeFile.AppendShapeFile (.shp and
''' .shx written byte by byte, read back here) and ExportCSV.
''' </summary>
Public Class ExportTests
    Implements IDisposable

    Private ReadOnly m_Folder As String = Path.Combine(Path.GetTempPath(), "g2g_" & Guid.NewGuid.ToString("N"))
    Private ReadOnly m_Form As Form1

    Public Sub New()
        Directory.CreateDirectory(m_Folder)
        ' The program's window sets the work folders and is the owner the writers report to.
        m_Form = New Form1
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        m_Form.Dispose()
        Directory.Delete(m_Folder, True)
    End Sub

    ''' <summary>A layer as AddGPS2GISFields and AppendDatasets leave it: attributes, then the m_ columns.</summary>
    Private Shared Function Layer(ByVal ParamArray argPoints() As Double) As DataTable
        Dim dt As New DataTable("GsLayer")
        dt.Columns.Add("name", GetType(String))
        dt.Columns.Add("m_arc", GetType(Object))
        dt.Columns.Add("m_arctype", GetType(String))
        dt.Columns.Add("m_x", GetType(Double))
        dt.Columns.Add("m_y", GetType(Double))
        dt.Columns.Add("m_append", GetType(String))
        dt.Columns.Add("m_fid", GetType(Integer))
        For i As Integer = 0 To argPoints.Length - 1 Step 2
            dt.Rows.Add(If(i = 2, Nothing, "P" & i \ 2), Nothing, "point", argPoints(i), argPoints(i + 1), "YES", i \ 2)
        Next
        Return dt
    End Function

    Private Shared Function BigInt(ByVal b() As Byte, ByVal at As Integer) As Integer
        Return (CInt(b(at)) << 24) Or (CInt(b(at + 1)) << 16) Or (CInt(b(at + 2)) << 8) Or b(at + 3)
    End Function

    <Fact>
    Public Sub AppendShapeFileWritesPointsThatReadBack()
        ' The target's attribute table; its DBF step goes through Jet, which Mono lacks: the
        ' writer reports "Error" in a message box and copies the table back unchanged.
        File.WriteAllText(Path.Combine(m_Folder, "wells.dbf"), "dbf")
        Dim shp As New clsExportShapeFile

        For Each points As Double() In {New Double() {-75.2, 40.1, -75.25, 40.15}, New Double() {-75.2, 40.1, -75.25, 40.15, -75.3, 40.05}}
            ' Appending twice with the one writer, as Form1 does, must give a header that fits each file.
            CloseMessageBox()
            shp.AppendShapeFile(Layer(points), m_Folder, "wells", "point")
            Dim n As Integer = points.Length \ 2

            Dim b() As Byte = File.ReadAllBytes(Path.Combine(m_Folder, "wells.shp"))
            Assert.Equal(9994, BigInt(b, 0))
            Assert.Equal(b.Length, BigInt(b, 24) * 2)
            Assert.Equal(100 + n * 28, b.Length)
            Assert.Equal(1000, BitConverter.ToInt32(b, 28))
            Assert.Equal(1, BitConverter.ToInt32(b, 32))
            Assert.Equal(points.Where(Function(v, i) i Mod 2 = 0).Min, BitConverter.ToDouble(b, 36), 4)
            Assert.Equal(points.Where(Function(v, i) i Mod 2 = 1).Max, BitConverter.ToDouble(b, 60), 4)
            ' The last record: number, content length 10 words, type 1, x, y.
            Dim r As Integer = 100 + (n - 1) * 28
            Assert.Equal(n, BigInt(b, r))
            Assert.Equal(10, BigInt(b, r + 4))
            Assert.Equal(1, BitConverter.ToInt32(b, r + 8))
            Assert.Equal(points(2 * n - 2), BitConverter.ToDouble(b, r + 12), 4)
            Assert.Equal(points(2 * n - 1), BitConverter.ToDouble(b, r + 20), 4)

            ' The index: one entry a record, each the record's offset and length in words.
            Dim x() As Byte = File.ReadAllBytes(Path.Combine(m_Folder, "wells.shx"))
            Assert.Equal(100 + n * 8, x.Length)
            Assert.Equal(x.Length, BigInt(x, 24) * 2)
            Assert.Equal(r \ 2, BigInt(x, 100 + (n - 1) * 8))
            Assert.Equal(10, BigInt(x, 104 + (n - 1) * 8))
            Assert.Equal("dbf", File.ReadAllText(Path.Combine(m_Folder, "wells.dbf")))
        Next

        ' Each append first copied the target's files into GPS2GIS_Backup\<guid>: the second, the
        ' two-point file of the first.
        Dim backups = Directory.GetFiles(Path.Combine(m_Folder, "GPS2GIS_Backup"), "wells.shp", SearchOption.AllDirectories)
        Assert.Equal(100 + 2 * 28, Assert.Single(backups.Select(Function(f) New FileInfo(f).Length)))
    End Sub

    <Fact>
    Public Sub AppendShapeFilePolylinesKeepEachRecordsOwnBox()
        File.WriteAllText(Path.Combine(m_Folder, "mains.dbf"), "dbf")
        Dim dt As New DataTable("GsLayer")
        For Each c As String In {"minx", "miny", "maxx", "maxy"}
            dt.Columns.Add(c, GetType(Double))
        Next
        dt.Columns.Add("geometry", GetType(String))
        dt.Columns.Add("m_append", GetType(String))
        dt.Rows.Add(-100.6, 37.8, -100.5, 37.85, "<Polyline><X>-100.6</X><Y>37.8</Y><X>-100.5</X><Y>37.85</Y></Polyline>", "YES")
        dt.Rows.Add(-100.2, 38.1, -100.1, 38.2, "<Polyline><X>-100.2</X><Y>38.1</Y><X>-100.1</X><Y>38.2</Y></Polyline>", "YES")
        CloseMessageBox()
        Call New clsExportShapeFile().AppendShapeFile(dt, m_Folder, "mains", "polyline")

        Dim b() As Byte = File.ReadAllBytes(Path.Combine(m_Folder, "mains.shp"))
        ' The header box holds both records; the second record (after the first's 88 bytes) keeps its own.
        Assert.Equal({-100.6, 37.8, -100.1, 38.2}, {36, 44, 52, 60}.Select(Function(at) Math.Round(BitConverter.ToDouble(b, at), 4)).ToArray())
        Assert.Equal({-100.2, 38.1, -100.1, 38.2}, {200, 208, 216, 224}.Select(Function(at) Math.Round(BitConverter.ToDouble(b, at), 4)).ToArray())
    End Sub

    <Fact>
    Public Sub GseXmlLayerWithQualifiedColumnNamesLoads()
        ' A layer exported from a joined table: its column "parcels.OWNER" loads as OWNER.
        Dim f As String = Path.Combine(m_Folder, "parcels.gse.xml")
        File.WriteAllText(f, "<NewDataSet><GsLayer><parcels.OWNER>Smith</parcels.OWNER><x1>-75.2</x1><y1>40.1</y1></GsLayer></NewDataSet>")
        Dim ds As DataSet = New clsShptoGseXML().CreateXMLfromGseXML(f)
        Assert.NotNull(ds)
        Assert.Equal("Smith", ds.Tables(0).Rows(0)("OWNER"))
        Assert.Equal(-75.2, CDbl(ds.Tables(0).Rows(0)("m_x")), 6)
    End Sub

    <Fact>
    Public Sub ExportCSVWritesQuotedRowsAndRenamesCoordinateColumns()
        Dim shp As New clsExportShapeFile
        shp.ExportCSV(m_Folder, "points", Layer(-75.2, 40.1, -75.25, 40.15), False)

        ' m_arc and m_arctype are left out; the other m_ columns get "exp" and their column number.
        Dim lines() As String = File.ReadAllLines(Path.Combine(m_Folder, "points.csv"))
        Assert.Equal({"name,exp4_x,exp5_y,exp6_append,exp7_fid",
                      """P0"",""-75.2"",""40.1"",""YES"",""0""",
                      """"",""-75.25"",""40.15"",""YES"",""1"""}, lines)
    End Sub

End Class
