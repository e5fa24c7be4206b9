' modGeoSyncGo's shared helpers and types.
' The project needs 002's <InternalsVisibleTo Include="PrivoVia.Tests" /> (the helpers are Friend),
' the stubs 002 references (CryptoXML for GetMapSetting) and the ODBC environment of tests/run.sh
' (odbc/env.sh: the GsGo DSN on SQLite). Paths are absolute, so MONO_IOMAP=all maps the program's
' backslashes. The collection "PrivoVia globals" (Collection.vb) runs the tests that touch the
' module's globals one at a time.
Imports System.Data.Odbc
Imports PrivoVia
Imports PrivoVia.GeoSyncGo

''' <summary>
''' The tests here read and set module-wide globals (g_RootData, g_GoProject, g_IsManager, g_Form
''' and others), so they join this collection and never run side by side.
''' </summary>
<Collection("PrivoVia globals")>
Public Class ModGeoSyncGoTests

    ''' <summary>
    ''' Each call gives a new empty folder whose name carries a GUID in "N" format (32 hex digits,
    ''' no dashes), so tests that write files never share one; nothing removes the folders
    ''' afterwards.
    ''' </summary>
    Private Shared Function NewFolder() As String
        Dim lFolder As String = Path.Combine(Path.GetTempPath(), "gsgo13_" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(lFolder)
        Return lFolder
    End Function

    ''' <summary>
    ''' xUnit makes a new instance for every test, so this resets the manager flag, server name and
    ''' current project before each one; g_RootData and the rest are set by the tests that use them.
    ''' </summary>
    Public Sub New()
        modGeoSyncGo.g_IsManager = False
        modGeoSyncGo.g_ServerName = ""
        modGeoSyncGo.g_GoProject = Nothing
    End Sub

#Region "Encrypt, device ID"
    <Fact>
    Public Sub EncryptDecrypt_RoundTrip_AndWrongKeyDoesNotReveal()
        Dim lPlain As String = "DSN=GsGo;UID=ixtavik;PWD=p@ss;"
        Dim lCipher As String = modGeoSyncGo.Encrypt(lPlain, modGeoSyncGo.g_EncKey)
        Assert.NotEqual(lPlain, lCipher)
        Assert.Equal(lPlain, modGeoSyncGo.Decrypt(lCipher, modGeoSyncGo.g_EncKey))
        ' Three checks: the cipher differs from the plain text, the same key restores it, and
        ' another key does not give the plain text back.
        Assert.NotEqual(lPlain, modGeoSyncGo.Decrypt(lCipher, "OTHERKEY"))
    End Sub

    <Fact>
    Public Sub GenerateDeviceID_KeepsTheIDItMade()
        Dim lID As String = modGeoSyncGo.GenerateDeviceID()
        ' year digit and day of year, hour-minute-second, random number
        Assert.Matches("^\d{4}-\d{3,6}-\d{6,7}$", lID)
        ' The second call must return the same string, so GenerateDeviceID hands back the ID it
        ' already made instead of making a new one.
        Assert.Equal(lID, modGeoSyncGo.GenerateDeviceID())
    End Sub
#End Region

#Region "ODBC connections"
    ''' <summary>
    ''' Each ParamArray item is one five-element row. The file is rewritten whole, so an earlier
    ''' ODBCConnections.txt in that root is replaced.
    ''' </summary>
    Private Shared Sub WriteConnections(ByVal argRoot As String, ByVal ParamArray argLines As String()())
        Dim lFolder As String = Path.Combine(argRoot, "common", "Preferences")
        Directory.CreateDirectory(lFolder)
        Dim lText As String = ""
        For Each l As String() In argLines
            ' As frmPreferences saves them: Name|DSN|UID|PWD|Desc, the middle three encrypted.
            lText &= l(0) & "|" & modGeoSyncGo.Encrypt(l(1), modGeoSyncGo.g_EncKey) & "|" & modGeoSyncGo.Encrypt(l(2), modGeoSyncGo.g_EncKey) & "|" &
                modGeoSyncGo.Encrypt(l(3), modGeoSyncGo.g_EncKey) & "|" & l(4) & vbCrLf
        Next
        File.WriteAllText(Path.Combine(lFolder, "ODBCConnections.txt"), lText)
    End Sub

    <Fact>
    Public Sub ReadODBCConnections_ReadsTheSavedOnes_AndAddsTheCloudConnection()
        ' A fresh root means ReadODBCConnections sees only the file written just below.
        modGeoSyncGo.g_RootData = NewFolder()
        WriteConnections(modGeoSyncGo.g_RootData, {"Roads", "gsgofpcloud", "u1", "p1", "road layer"}, {"Local", "GsGo", "", "", "local db"})

        modGeoSyncGo.ReadODBCConnections()

        ' Two saved rows plus the cloud connection, appended after them, make 3; the saved rows
        ' keep their file order.
        Assert.Equal(3, modGeoSyncGo.g_ODBCList.Count)
        Dim lRoads As modGeoSyncGo.ODBCConnection = modGeoSyncGo.g_ODBCList(0)
        Assert.Equal("Roads", lRoads.Name)
        Assert.Equal("road layer", lRoads.Desc)
        ' CS is rebuilt from the decrypted DSN, UID and PWD as "DSN=…;UID=…;PWD=…;".
        Assert.Equal("DSN=gsgofpcloud;UID=u1;PWD=p1;", lRoads.CS)
        Assert.Equal("GsGoCMCloud", modGeoSyncGo.g_ODBCList(2).DSN)
    End Sub

    <Fact>
    Public Sub ReadODBCConnections_SavedCloudConnectionIsNotAddedTwice()
        modGeoSyncGo.g_RootData = NewFolder()
        ' The saved DSN is upper case while the added one is "GsGoCMCloud", so only a case-blind
        ' match keeps the list at one entry; Desc "mine" shows the saved entry is the one kept.
        WriteConnections(modGeoSyncGo.g_RootData, {"GsGo Cloud Connection", "GSGOCMCLOUD", "u", "p", "mine"})

        modGeoSyncGo.ReadODBCConnections()

        Assert.Single(modGeoSyncGo.g_ODBCList)
        Assert.Equal("mine", modGeoSyncGo.g_ODBCList(0).Desc)
    End Sub

    <Fact>
    Public Sub ReadODBCConnections_BlankLineDoesNotEndTheLoad()
        modGeoSyncGo.g_RootData = NewFolder()
        WriteConnections(modGeoSyncGo.g_RootData, {"Roads", "gsgofpcloud", "u1", "p1", "road layer"}, {"Local", "GsGo", "", "", "local db"})
        ' A blank line between the two (the file edited by hand).
        Dim lFile As String = Path.Combine(modGeoSyncGo.g_RootData, "common", "Preferences", "ODBCConnections.txt")
        Dim lLines As String() = File.ReadAllLines(lFile)
        File.WriteAllLines(lFile, {lLines(0), "", lLines(1)})

        modGeoSyncGo.ReadODBCConnections()

        ' Comparing the whole sequence checks both order and that the blank line is skipped rather
        ' than ending the read; the added entry's name is spelled "GsGO Cloud Connection".
        Assert.Equal({"Roads", "Local", "GsGO Cloud Connection"}, modGeoSyncGo.g_ODBCList.Select(Function(o) o.Name))
    End Sub
#End Region

#Region "Map settings"
    Private Shared Function OpenProject(ByVal argProjectID As String) As String
        modGeoSyncGo.g_RootData = NewFolder()
        modGeoSyncGo.g_GoProject = New GoProjectEntity(argProjectID, "uid13")
        modGeoSyncGo.g_RootWebIDPath = modGeoSyncGo.g_RootData & "\GsGo\uid13\" & argProjectID
        Directory.CreateDirectory(Path.Combine(modGeoSyncGo.g_RootData, "GsGo", "uid13", argProjectID))
        modGeoSyncGo.g_IsManager = True
        Return Path.Combine(modGeoSyncGo.g_RootData, "GsGo", "uid13", argProjectID, "gosettings.xml")
    End Function

    <Fact>
    Public Sub GetMapSetting_ReadsBothTables_AndTheProjectWins()
        Dim lFile As String = OpenProject("prj13a")
        ' Two tables of Setting/SettingValue pairs, Settings and Managersettings, written with
        ' their schema so ReadSchema can load them back.
        Dim ds As New DataSet
        Dim dt As DataTable = ds.Tables.Add("Settings")
        dt.Columns.Add("Setting")
        dt.Columns.Add("SettingValue")
        dt.Rows.Add("StartupLatLng", "38.2,-85.7")
        dt.Rows.Add("StartupLevel", "12")
        dt = ds.Tables.Add("Managersettings")
        dt.Columns.Add("Setting")
        dt.Columns.Add("SettingValue")
        dt.Rows.Add("DefaultSymbol", "Circle")
        ds.WriteXml(lFile, XmlWriteMode.WriteSchema)

        ' "startuplatlng" finds StartupLatLng, so names match without regard to case;
        ' Managersettings is searched too, and an unknown name yields "" rather than Nothing.
        Assert.Equal("38.2,-85.7", modGeoSyncGo.GetMapSetting("startuplatlng"))
        Assert.Equal("Circle", modGeoSyncGo.GetMapSetting("DefaultSymbol"))
        Assert.Equal("", modGeoSyncGo.GetMapSetting("nosuchsetting"))
        ' The file says 12, but once the project carries StartupLevel "9" that value is returned,
        ' so the project's own value wins over the file.
        modGeoSyncGo.g_GoProject.StartupLevel = "9"
        Assert.Equal("9", modGeoSyncGo.GetMapSetting("StartupLevel"))
    End Sub

    <Fact>
    Public Sub GetMapSetting_WithoutSettingsFile_MakesTheDefaultOne()
        Dim lFile As String = OpenProject("prj13b")

        ' With no gosettings.xml the call writes a default one (StartupLevel 4, with a geosearch
        ' table) and answers from it.
        Assert.Equal("4", modGeoSyncGo.GetMapSetting("StartupLevel"))
        Assert.True(File.Exists(lFile))
        Dim ds As New DataSet
        ds.ReadXml(lFile, XmlReadMode.ReadSchema)
        Assert.NotNull(ds.Tables("geosearch"))
    End Sub
#End Region

#Region "GsGo layer from an ODBC table"
    ''' <summary>
    ''' The shared GsGo DSN with empty user and password; this exact string must come back when the
    ''' layer's stored connection is decrypted.
    ''' </summary>
    Const CS As String = "DSN=GsGo;UID=;PWD=;"

    ''' <summary>
    ''' Opens a connection per statement. ODBC binds parameters by position to the ? markers, so the
    ''' names p0, p1… only need to be distinct and values bind in argument order.
    ''' </summary>
    Private Shared Sub Run(ByVal argSQL As String, ByVal ParamArray argValues() As Object)
        Using cn As New Odbc.OdbcConnection(CS)
            cn.Open()
            Using cmd As New OdbcCommand(argSQL, cn)
                For Each lValue As Object In argValues
                    cmd.Parameters.AddWithValue("p" & cmd.Parameters.Count, lValue)
                Next
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub WriteODBCtoXML_WritesTheTableAsAPointLayer_ThatReadsBack()
        ' CREATE IF NOT EXISTS followed by DELETE lets the test run again on the same SQLite
        ' database.
        Run("CREATE TABLE IF NOT EXISTS tst13hydrants (muid_g TEXT, name TEXT, flow REAL, xlong REAL, ylat REAL, zone TEXT)")
        Run("DELETE FROM tst13hydrants")
        For Each r As Object() In {New Object() {"h1", "Elm", 1200.5, -85.7, 38.2, "A"},
                                   New Object() {"h2", "Oak", 900, -85.9, 38.4, "A"},
                                   New Object() {"h3", "Ash", 1500, -85.5, 38.1, "A"},
                                   New Object() {"h4", "Fir", 700, -86.0, 38.0, "B"}}
            ' r is passed as the ParamArray array itself, so its six values fill the six markers
            ' in order.
            Run("INSERT INTO tst13hydrants VALUES (?, ?, ?, ?, ?, ?)", r)
        Next
        ' The "layers" folder is not created here, so the write must create it; the backslash is
        ' mapped by MONO_IOMAP and swapped for "/" when reading back.
        Dim lFile As String = Path.Combine(NewFolder(), "layers") & "\Hydrants.gse.xml"
        modGeoSyncGo.g_AllowODBCEdit = True
        modGeoSyncGo.g_AllowXMLEdit = False

        ' Row 2 (counted from 1, as frmBuildGseXML lists them) is left out; zone B by the filter.
        modGeoSyncGo.WriteODBCtoXML({"name", "flow^(number)"}, CS, "tst13hydrants", 1, "MUID_G", lFile, {"xlong", "ylat"},
                                    New List(Of String) From {"2,XY = 0"}, "3,17,250,Water,", "vwInsp:MUID_G:LINKID", "zone = 'A'", "hydrants", 1)

        ' Of the four rows, h2 is dropped by "2,XY = 0" and h4 by the zone filter, leaving h1 then
        ' h3. Each row gets its key as muid_g, the X/Y fields as x1/y1 and geometrytype "point";
        ' "3,17,250,Water," fills minimumzoom, maximumzoom, maxdrawfeatures and group.
        Dim ds As New DataSet
        ds.ReadXml(lFile.Replace("\", "/"), XmlReadMode.ReadSchema)
        Dim dt As DataTable = ds.Tables("GsLayer")
        Assert.Equal(2, dt.Rows.Count)
        Assert.Equal("h1", dt.Rows(0)("muid_g"))
        Assert.Equal("Elm", dt.Rows(0)("name"))
        Assert.Equal(1200.5, CDbl(dt.Rows(0)("flow")))
        Assert.Equal(-85.7, CDbl(dt.Rows(0)("x1")), 6)
        Assert.Equal(38.2, CDbl(dt.Rows(0)("y1")), 6)
        Assert.Equal("point", dt.Rows(0)("geometrytype"))
        Assert.Equal("h3", dt.Rows(1)("muid_g"))

        ' The settings row keeps the connection string encrypted with g_EncKey, the two edit
        ' globals as 1 and 0, and an extent from written rows only: minx −85.7 (h1) and maxx −85.5
        ' (h3), not h4's −86.0.
        Dim st As DataRow = ds.Tables("Settings").Rows(0)
        Assert.Equal(CS, modGeoSyncGo.Decrypt(st("connectionstring"), modGeoSyncGo.g_EncKey))
        Assert.Equal("tst13hydrants", st("table"))
        Assert.Equal("xlong", st("xsourcefield"))
        Assert.Equal(3, CInt(st("minimumzoom")))
        Assert.Equal(17, CInt(st("maximumzoom")))
        Assert.Equal(250, CInt(st("maxdrawfeatures")))
        Assert.Equal("Water", st("group"))
        Assert.Equal("vwInsp:MUID_G:LINKID", st("relates"))
        Assert.Equal("zone = 'A'", st("filter"))
        Assert.Equal(1, CInt(st("allowodbcedit")))
        Assert.Equal(0, CInt(st("allowxmledit")))
        Assert.Equal(-85.7, CDbl(st("minx")), 6)
        Assert.Equal(-85.5, CDbl(st("maxx")), 6)
    End Sub

    <Fact>
    Public Sub WriteODBCtoXML_AutoGeneratesMUIDs_AndTheLayerRefreshesFromItsSettings()
        ' The map's refresh (frmMap's refresh worker, frmAutoPublish) rewrites a layer from what it
        ' stored: decrypted connection, table, X/Y fields and the "min,max,draw,group," defaults.
        Run("CREATE TABLE IF NOT EXISTS tst13valves (id INTEGER, kind TEXT, lng REAL, lat REAL)")
        Run("DELETE FROM tst13valves")
        Run("INSERT INTO tst13valves VALUES (?, ?, ?, ?)", 1, "gate", -84.5, 37.9)
        Dim lFile As String = Path.Combine(NewFolder(), "Valves.gse.xml")
        ' "AutoGenerate" as the key field gives each row a new GUID in muid_g; an empty defaults
        ' string leads to maximumzoom 18.
        modGeoSyncGo.WriteODBCtoXML({"kind"}, CS, "tst13valves", 1, "AutoGenerate", lFile, {"lng", "lat"}, New List(Of String), "", "", "", "", 0)
        Dim ds As New DataSet
        ds.ReadXml(lFile, XmlReadMode.ReadSchema)
        Dim lMUIDG As String = ds.Tables(0).Rows(0)("muid_g").ToString
        Assert.True(Guid.TryParse(lMUIDG, Nothing))
        Dim st As DataRow = ds.Tables(1).Rows(0)
        Assert.Equal(18, CInt(st("maximumzoom")))

        Run("INSERT INTO tst13valves VALUES (?, ?, ?, ?)", 2, "check", -84.6, 37.8)
        ' Rebuilds the "min,max,draw,group," string from what the first write stored, so 18
        ' becomes its second item.
        Dim lDefaults As String = st("minimumzoom") & "," & st("maximumzoom") & "," & st("maxdrawfeatures") & "," & st("group") & ","
        ' The second write uses only stored values. Two rows afterwards, not three, show the file
        ' is rewritten from the table, with the new row second.
        modGeoSyncGo.WriteODBCtoXML({"kind^(string)"}, modGeoSyncGo.Decrypt(st("connectionstring"), modGeoSyncGo.g_EncKey), st("table"), 1, "MUID_G", lFile,
                                    {CStr(st("xsourcefield")), CStr(st("ysourcefield"))}, New List(Of String), lDefaults, "", "", "", 0)
        ds = New DataSet
        ds.ReadXml(lFile, XmlReadMode.ReadSchema)
        Assert.Equal(2, ds.Tables(0).Rows.Count)
        Assert.Equal("check", ds.Tables(0).Rows(1)("kind"))
        Assert.Equal(37.8, CDbl(ds.Tables(0).Rows(1)("y1")), 6)
    End Sub

    <Fact>
    Public Sub GetODBCFieldOption2_FindsTheStoredOption_WhateverTheCaseOfTheFieldName()
        ' A database of its own, made from odbc/schema.sql, behind the GsGo DSN's driver.
        Dim lCS As String = "DSN=GsGo;Database=" & Path.Combine(NewFolder(), "options.db") & ";"
        Dim lSchema As String = AppDomain.CurrentDomain.BaseDirectory
        ' Climbs from the test binary's folder to the first parent holding odbc/schema.sql.
        Do Until File.Exists(Path.Combine(lSchema, "odbc", "schema.sql"))
            lSchema = Path.GetDirectoryName(lSchema.TrimEnd(Path.DirectorySeparatorChar))
        Loop
        Using cn As New Odbc.OdbcConnection(lCS)
            cn.Open()
            ' Comment lines are dropped and the script is split on semicolons, since each
            ' OdbcCommand runs one statement; empty pieces, such as the one after the final
            ' semicolon, are skipped.
            Dim lSQL As String = String.Join(vbLf, File.ReadAllLines(Path.Combine(lSchema, "odbc", "schema.sql")).Where(Function(l) Not l.TrimStart.StartsWith("--")))
            For Each lStmt As String In lSQL.Split(";"c).Where(Function(s) s.Trim <> "")
                Call New OdbcCommand(lStmt, cn).ExecuteNonQuery()
            Next
            Call New OdbcCommand("INSERT INTO GsGoFieldOptions (GsFieldName, GsFieldOption, GsFieldAlias) VALUES ('callresolved', 'Yes,No', 'Resolved')", cn).ExecuteNonQuery()
        End Using
        modGeoSyncGo.g_GoProject = New GoProjectEntity("prj30", "uid30")
        Dim lFound, lFldFound As Boolean
        Dim lAlias As String = ""

        ' Stored as "callresolved", asked for as "CallResolved"; the ByRef flag and alias are
        ' filled on the way back.
        Assert.Equal("Yes,No", modGeoSyncGo.GetODBCFieldOption2(lCS, "CallResolved", lFound, lFldFound, lAlias))
        Assert.True(lFldFound)
        Assert.Equal("Resolved", lAlias)
    End Sub
#End Region

#Region "Symbol and color of the main window"
    <Fact>
    Public Sub GoSelectedColor_WithTheManagerWindowOpen_GivesNoSymbolName()
        ' Form1 has a symbol list and no color list.
        Using f As New Form1
            ' Item 1 of cboSymbol must read "Circle". Finally clears g_Form so no later test
            ' reaches a disposed form.
            f.cboSymbol.SelectedIndex = 1
            modGeoSyncGo.g_Form = f
            Try
                Assert.Equal("Circle", modGeoSyncGo.GoSelectedSymbol())
                Assert.Null(modGeoSyncGo.GoSelectedColor())
            Finally
                modGeoSyncGo.g_Form = Nothing
            End Try
        End Using
    End Sub
#End Region

#Region "PNT2D geometry"
    ''' <summary>
    ''' A Structure local needs no New; the fields are set directly.
    ''' </summary>
    Private Shared Function P(ByVal x As Double, ByVal y As Double) As modGeoSyncGo.PNT2D
        Dim lP As modGeoSyncGo.PNT2D
        lP.X = x
        lP.Y = y
        Return lP
    End Function

    <Fact>
    Public Sub Geometry_DistanceOfPNT2D()
        ' A 3-4-5 triangle gives 5. One degree of arc on the 3958.82-mile sphere is about 69.094
        ' miles, or about 364,819 feet.
        Assert.Equal(5.0, modGeometry.GetDistance2(P(0, 0), P(3, 4)), 9)
        ' One degree of latitude on the program's sphere (3958.82 miles), in feet.
        Assert.Equal(3958.82 * Math.PI / 180 * 5280, modGeometry.MeasureDistanceLL2({P(-85, 38), P(-85, 39)}), 0)
    End Sub

    <Fact>
    Public Sub Geometry_CentroidAndPointInPolygon()
        ' A closed ring whose last point repeats the first; the 2 by 2 square centres on (−85,
        ' 39).
        Dim lSquare() As modGeoSyncGo.PNT2D = {P(-86, 38), P(-84, 38), P(-84, 40), P(-86, 40), P(-86, 38)}
        Dim c As modGeoSyncGo.PNT2D = modGeometry.FindCentroid2(lSquare)
        Assert.Equal(-85.0, c.X, 6)
        Assert.Equal(39.0, c.Y, 6)
        Assert.True(modGeometry.PointInPolygon2(lSquare, -85.5, 38.5))
        ' −83.9 lies just east of the edge at −84, so the point is outside.
        Assert.False(modGeometry.PointInPolygon2(lSquare, -83.9, 39))
        ' An L-shaped polygon's centroid (3.6, 3.6) falls outside it; the first vertex is given instead.
        Dim lL() As modGeoSyncGo.PNT2D = {P(1, 1), P(10, 1), P(10, 2), P(2, 2), P(2, 10), P(1, 10), P(1, 1)}
        ' The arms have areas 9 and 8 with centres (5.5, 1.5) and (1.5, 6), so both coordinates
        ' are 61.5 / 17 ≈ 3.62, a point the polygon does not contain.
        Dim cl As modGeoSyncGo.PNT2D = modGeometry.FindCentroid2(lL)
        Assert.Equal(1.0, cl.X)
        Assert.Equal(1.0, cl.Y)
    End Sub

    <Fact>
    Public Sub Geometry_DistanceToAShortDiagonalSegment_IsToItsFoot()
        ' A 0.005-degree diagonal street; the foot from this pick is the segment's middle.
        Dim d As Double = modGeometry.DistancetoPLineLL({P(-84.5, 38.0), P(-84.495, 38.005)}, -84.5, 38.005)
        ' Projecting the pick onto the 45° segment gives t = 0.5, the midpoint (−84.4975,
        ' 38.0025); the expected value is the great-circle distance to it in miles times 5280,
        ' within half a foot.
        Assert.Equal(modGeometry.GreatCircleDistance(38.005, -84.5, 38.0025, -84.4975, True, True) * 5280, d, 0.5)
    End Sub

    <Fact>
    Public Sub Geometry_AreaOfALatLngPolygon_InSquareFeet()
        ' 0.01 x 0.01 degrees at the equator: about 1113.2 m by 1105.7 m.
        Dim lCell() As modGeoSyncGo.PNT2D = {P(3, 0), P(3.01, 0), P(3.01, 0.01), P(3, 0.01)}
        Dim lSqFt As Double = modGeometry.GetArea2LL2(lCell)
        ' About 13.25 million square feet (1113.2 × 1105.7 m², 10.7639 sq ft per m²), allowed
        ' ±0.5%; the ring is left open.
        Assert.InRange(lSqFt, 1113.2 * 1105.7 * 10.7639 * 0.995, 1113.2 * 1105.7 * 10.7639 * 1.005)
    End Sub
#End Region

End Class
