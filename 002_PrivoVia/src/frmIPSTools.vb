' Windows form that checks a parcel layer and then loads its parcel centres and outlines into the
' GoParcelXY table over ODBC, and that refreshes GsGoFieldOptions from tblCharTypes. Button1 runs
' a connect test chosen by the ".gse.xml" suffix of the parcel path and logs each step to
' ListBox1. It enables Button2 only when every check passes, and Button2 then picks the matching
' build by the same suffix test. The connect step leaves state that the build reads: m_ODBC for
' the target connection, FNDMuidg for whether the layer carries MUID_G, and on the shapefile path
' also m_Transformer plus temp.shp/temp.dbf copies under g_RootData\_Temp. Each build empties
' GoParcelXY before appending, so a run replaces its contents, and the layer and field settings
' are restored on load and saved on close.
Partial Public Class frmIPSTools

    ''' <summary>
    ''' Set by ConnectSHP from the layer's .prj when ReadProjection succeeds, and reset to Nothing
    ''' at the start of each connect test; UpdateParcelSHP projects points through it only when it
    ''' is not Nothing.
    ''' </summary>
    Dim m_Transformer As clsEPSG9802 = Nothing
    ''' <summary>
    ''' The connection whose CS the builds use; ConnectSHP and Button3_Click take the last GsGoIPS
    ''' entry of g_ODBCList, while ConnectXML overwrites its CS in place.
    ''' </summary>
    Dim m_ODBC As ODBCConnection
    ''' <summary>
    ''' True when the last connect test found a muid_g column; the builds then copy that column
    ''' instead of generating "GS-" ids, so it must describe the same layer the build reads.
    ''' </summary>
    Dim FNDMuidg As Boolean = False

    ''' <summary>
    ''' Persists the four text boxes in the VB settings store under GeoSyncGo/IPSSettings; the key
    ''' names must match those read in frmIPSTools_Load.
    ''' </summary>
    Private Sub frmIPSTools_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        SaveSetting("GeoSyncGo", "IPSSettings", "ParcelLayer", txtParcelShp.Text)
        SaveSetting("GeoSyncGo", "IPSSettings", "BuildingLayer", txtBuildShp.Text)
        SaveSetting("GeoSyncGo", "IPSSettings", "ParcelLayerField", txtParcelPIDField.Text)
        SaveSetting("GeoSyncGo", "IPSSettings", "BuildLayerField", txtBuildPIDField.Text)
    End Sub

    ''' <summary>
    ''' Restores the saved paths and field names, with an empty string when nothing has been saved
    ''' yet.
    ''' </summary>
    Private Sub frmIPSTools_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtParcelShp.Text = GetSetting("GeoSyncGo", "IPSSettings", "ParcelLayer", "")
        txtBuildShp.Text = GetSetting("GeoSyncGo", "IPSSettings", "BuildingLayer", "")
        txtParcelPIDField.Text = GetSetting("GeoSyncGo", "IPSSettings", "ParcelLayerField", "")
        txtBuildPIDField.Text = GetSetting("GeoSyncGo", "IPSSettings", "BuildLayerField", "")
    End Sub

    ''' <summary>
    ''' Case-insensitive suffix test: "Parcels.GSE.XML" goes to ConnectXML, and anything else, such
    ''' as "parcels.shp", is treated as a shapefile.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If txtParcelShp.Text.ToLower.EndsWith(".gse.xml") = True Then
            ConnectXML()
        Else
            ConnectSHP()
        End If
    End Sub

    ''' <summary>
    ''' Deletes every row of argTable on its own short-lived connection and, when opening or
    ''' deleting fails, logs the error and returns False rather than throwing; both builds stop when
    ''' it returns False. argTable is put into the SQL text exactly as given.
    ''' </summary>
    Private Function ClearODBCTable(ByVal argConnString As String, ByVal argTable As String) As Boolean

        Dim da As Odbc.OdbcDataAdapter = New Odbc.OdbcDataAdapter
        Dim conStr As String = argConnString

        Dim conn As Odbc.OdbcConnection = New Odbc.OdbcConnection(conStr)
        Try
            conn.Open()
            da.DeleteCommand = conn.CreateCommand
            da.DeleteCommand.CommandText = "delete from " & argTable
            da.DeleteCommand.ExecuteNonQuery()
            conn.Close()
            conn.Dispose()

        Catch ex As Exception
            ListBox1.Items.Add("Clear Error: " & ex.Message)
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Shapefile connect test: each check appends a line to ListBox1, and a failing check writes
    ''' FAILED and leaves by Exit Try, so Button2, disabled at the start, is enabled only when the
    ''' checks reach the end.
    ''' </summary>
    Private Sub ConnectSHP()
        Try
            Dim DSNFND As Boolean = False
            m_Transformer = Nothing
            Button2.Enabled = False
            With ListBox1
                .Items.Clear()
                .Items.Add("Start Connect Test...")
                DSNFND = False
                ' The loop does not stop at a match, so with several GsGoIPS entries the last one
                ' becomes m_ODBC.
                For Each p As ODBCConnection In g_ODBCList
                    If p.DSN = "GsGoIPS" Then
                        DSNFND = True
                        m_ODBC = p
                    End If
                Next
                If DSNFND = True Then
                    .Items.Add("ODBC information found...")
                Else
                    .Items.Add("Could not find ODBC information...")
                    .Items.Add("FAILED")
                    Exit Try
                End If

                Dim lnk As ODBCConnection = m_ODBC
                ' Reading GoParcelXY only proves that the IPS connection works; the table read
                ' here is replaced further down by the layer's attributes.
                Dim ds As DataSet = modGeoSyncGo.modGetOdbcDataSet(lnk.CS, "select * from GoParcelXY", "GoParcelXY", "")
                Dim dt As DataTable = Nothing
                If ds Is Nothing = False Then
                    dt = ds.Tables(0)
                    .Items.Add("Connected to IPS Successfully...")
                Else
                    .Items.Add("Unable to connect to IPS table...")
                    .Items.Add("FAILED")
                    Exit Try
                End If

                If System.IO.File.Exists(txtParcelShp.Text) = True Then
                    .Items.Add("Layer File Found")
                Else
                    .Items.Add("Layer File NOT Found")
                    .Items.Add("FAILED")
                    Exit Try
                End If

                ' The layer is copied to fixed names, overwriting any earlier copy, so
                ' UpdateParcelSHP can reopen temp.shp and temp.dbf whatever the layer is called.
                modGeoSyncGo.CreateFolder(modGeoSyncGo.g_RootData & "\_Temp")
                System.IO.File.Copy(txtParcelShp.Text, modGeoSyncGo.g_RootData & "\_Temp\temp.shp", True)
                ' Sibling files come from cutting off the last three characters: "parcels.shp"
                ' gives "parcels." plus "dbf" or "prj", so the path must end in a three-letter
                ' extension.
                System.IO.File.Copy(txtParcelShp.Text.Substring(0, txtParcelShp.Text.Length - 3) & "dbf", modGeoSyncGo.g_RootData & "\_Temp\temp.dbf", True)
                ' A missing or unreadable .prj leaves m_Transformer Nothing, and the build then
                ' stores coordinates in the layer's own units.
                If System.IO.File.Exists(txtParcelShp.Text.Substring(0, txtParcelShp.Text.Length - 3) & "prj") = True Then
                    m_Transformer = New clsEPSG9802
                    With m_Transformer
                        If .ReadProjection(txtParcelShp.Text.Substring(0, txtParcelShp.Text.Length - 3) & "prj") = False Then
                            m_Transformer = Nothing
                        End If
                    End With

                End If
                If m_Transformer Is Nothing = False Then
                    .Items.Add("Transformer created: " & m_Transformer.PrjName)
                End If
                ds = Nothing
                ' The attribute table is read from the copied .dbf by passing its path where the
                ' IPS probe passed a connection string, with the table named temp.
                ds = modGeoSyncGo.modGetOdbcDataSet(modGeoSyncGo.g_RootData & "\_Temp\temp.dbf", "select * from temp", "temp", "")
                If ds Is Nothing = False Then
                    dt = ds.Tables(0)
                    .Items.Add("Connected to Layer Attributes Successfully...")
                    .Items.Add(dt.Rows.Count.ToString & " Records Found")

                    ' The parcel ID field, XCen and YCen are required, and each one stops the test
                    ' when absent; muid_g is optional and only sets FNDMuidg.
                    If DataTableColumnExists(dt, txtParcelPIDField.Text) = True Then
                        .Items.Add(txtParcelPIDField.Text.ToUpper & " Found")
                    Else
                        .Items.Add(txtParcelPIDField.Text.ToUpper & " NOT Found")
                        .Items.Add("FAILED")
                        Exit Try
                    End If

                    If DataTableColumnExists(dt, "muid_g") = True Then
                        .Items.Add("MUID_G Found")
                        FNDMuidg = True
                    Else
                        .Items.Add("MUID_G NOT Found")
                        FNDMuidg = False
                    End If


                    If DataTableColumnExists(dt, "XCen") = True Then
                        .Items.Add("XCen Found")
                    Else
                        .Items.Add("XCen NOT Found")
                        .Items.Add("FAILED")
                        Exit Try
                    End If

                    If DataTableColumnExists(dt, "YCen") = True Then
                        .Items.Add("YCen Found")
                    Else
                        .Items.Add("YCen NOT Found")
                        .Items.Add("FAILED")
                        Exit Try
                    End If

                    .Items.Add("Connection successful...")
                    Button2.Enabled = True

                Else
                    .Items.Add("Unable to connect to Layer Attributes...")
                    .Items.Add("FAILED")
                    Exit Try
                End If
            End With

        Catch ex As Exception
            ListBox1.Items.Add("Error:" & ex.Message)
            ListBox1.Items.Add("FAILED")
            Exit Try
        End Try

    End Sub

    ''' <summary>
    ''' Runs the same checks as ConnectSHP for a .gse.xml layer, but with no DSN lookup and no
    ''' projection. The ODBC step always reports found, the attributes come from the XML file
    ''' itself, and the centre columns checked are X1 and Y1 although the log names XCen and YCen.
    ''' </summary>
    Private Sub ConnectXML()
        Try
            Dim DSNFND As Boolean = False
            m_Transformer = Nothing
            Button2.Enabled = False
            With ListBox1
                .Items.Clear()
                .Items.Add("Start Connect Test...")
                DSNFND = True
                ' Assigning into m_ODBC needs it to have been set by an earlier ConnectSHP or
                ' Button3_Click; the CS written here is what the IPS probe and UpdateParcelXML
                ' then use.
                m_ODBC.CS = "GsGoCMCloud"
                If DSNFND = True Then
                    .Items.Add("ODBC information found...")
                Else
                    .Items.Add("Could not find ODBC information...")
                    .Items.Add("FAILED")
                    Exit Try
                End If

                Dim lnk As ODBCConnection = m_ODBC
                Dim ds As DataSet = modGeoSyncGo.modGetOdbcDataSet(m_ODBC.CS, "select * from GoParcelXY", "GoParcelXY", "")
                Dim dt As DataTable = Nothing
                If ds Is Nothing = False Then
                    dt = ds.Tables(0)
                    .Items.Add("Connected to IPS Successfully...")
                Else
                    .Items.Add("Unable to connect to IPS table...")
                    .Items.Add("FAILED")
                    Exit Try
                End If

                If System.IO.File.Exists(txtParcelShp.Text) = True Then
                    .Items.Add("Layer File Found")
                Else
                    .Items.Add("Layer File NOT Found")
                    .Items.Add("FAILED")
                    Exit Try
                End If

                ds = New DataSet
                ' ReadSchema takes the column types from the schema inline in the file; only the
                ' first table is checked.
                ds.ReadXml(txtParcelShp.Text, XmlReadMode.ReadSchema)
                If ds Is Nothing = False Then
                    dt = ds.Tables(0)
                    .Items.Add("Connected to Layer Attributes Successfully...")
                    .Items.Add(dt.Rows.Count.ToString & " Records Found")

                    If DataTableColumnExists(dt, txtParcelPIDField.Text) = True Then
                        .Items.Add(txtParcelPIDField.Text.ToUpper & " Found")
                    Else
                        .Items.Add(txtParcelPIDField.Text.ToUpper & " NOT Found")
                        .Items.Add("FAILED")
                        Exit Try
                    End If

                    If DataTableColumnExists(dt, "muid_g") = True Then
                        .Items.Add("MUID_G Found")
                        FNDMuidg = True
                    Else
                        .Items.Add("MUID_G NOT Found")
                        FNDMuidg = False
                    End If


                    If DataTableColumnExists(dt, "X1") = True Then
                        .Items.Add("XCen Found")
                    Else
                        .Items.Add("XCen Not Found")
                        .Items.Add("FAILED")
                        Exit Try
                    End If

                    If DataTableColumnExists(dt, "Y1") = True Then
                        .Items.Add("YCen Found")
                    Else
                        .Items.Add("YCen NOT Found")
                        .Items.Add("FAILED")
                        Exit Try
                    End If
                    .Items.Add("Connection successful...")
                    Button2.Enabled = True

                Else
                    .Items.Add("Unable to connect to Layer Attributes...")
                    .Items.Add("FAILED")
                    Exit Try
                End If
            End With
        Catch ex As Exception
            ListBox1.Items.Add("Error:" & ex.Message)
            ListBox1.Items.Add("FAILED")
            Exit Try
        End Try
    End Sub

    ''' <summary>
    ''' Same suffix test as Button1_Click, so the build follows the kind of layer named in the text
    ''' box at the moment of the click.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If txtParcelShp.Text.ToLower.EndsWith(".gse.xml") = True Then
            UpdateParcelXML()
        Else
            UpdateParcelSHP()
        End If
    End Sub

    ''' <summary>
    ''' Refills GoParcelXY from the .gse.xml layer: the table is emptied first, each XML row becomes
    ''' one added row, and a single Update at the end writes them all. Coordinates and geometry are
    ''' copied without projection.
    ''' </summary>
    Private Sub UpdateParcelXML()
        Dim tfmr As clsEPSG9802 = Nothing

        tfmr = m_Transformer

        ListBox1.Items.Add("Start Build")
        ' Progress is shown as a fixed half bar plus the working notice; DoEvents lets them paint
        ' before the long loop blocks the UI thread.
        ProgressBar1.Style = ProgressBarStyle.Continuous
        ProgressBar1.Value = 50
        ShowWorkingGo(True, "Building Parcel XY")
        Application.DoEvents()

        Try
            Dim lSuccess As Boolean

            lSuccess = ClearODBCTable(GetConnectionString(m_ODBC.CS), "GoParcelXY")
            If lSuccess = True Then
                ListBox1.Items.Add("Clear Table Successful")
            Else
                ListBox1.Items.Add("Clear Table FAILED")
                Exit Sub
            End If

            ' Fill reads the emptied table only to get its columns; the command builder then
            ' derives the INSERT that Update runs for each added row, with table and column names
            ' wrapped in brackets.
            Dim da As Odbc.OdbcDataAdapter = New Odbc.OdbcDataAdapter("select * from GoParcelXY", New Odbc.OdbcConnection(GetConnectionString(m_ODBC.CS)))
            Dim ds As New DataSet()
            da.Fill(ds, "GoParcelXY")
            Dim cb As New Odbc.OdbcCommandBuilder(da)
            cb.QuotePrefix = "["
            cb.QuoteSuffix = "]"
            Dim dt As DataTable = ds.Tables(0)

            If dt Is Nothing = False Then
                ListBox1.Items.Add("GoParcelXY Opened for Append")
            End If

            Dim ProgInt As Integer = 1500
            Dim CLS As New clsToByteArray
            Dim tds As DataSet = New DataSet
            ' The layer file is read again here rather than reused from ConnectXML, so the rows
            ' reflect the file as it is when the build runs.
            tds.ReadXml(txtParcelShp.Text, XmlReadMode.ReadSchema)
            ' The reader walks the rows of the first table of the XML data set.
            Dim dr As DataTableReader = tds.CreateDataReader
            ListBox1.Items.Add("Data Reader Created")
            Do While dr.Read
                ' Rows.Add with no values adds a new row with default values, which are filled in
                ' below; a null parcel ID or muid_g leaves that column at its default.
                Dim ZR As DataRow = dt.Rows.Add
                If IsDBNull(dr(txtParcelPIDField.Text)) = False Then
                    ZR.Item("map_number") = dr(txtParcelPIDField.Text)
                End If
                If FNDMuidg = True Then
                    If IsDBNull(dr("muid_g")) = False Then
                        ZR.Item("parcelmuidg") = dr("muid_g")
                    End If
                Else
                    ' Without muid_g in the layer, each parcel gets "GS-" followed by a new GUID,
                    ' so these ids differ on every build.
                    ZR.Item("parcelmuidg") = "GS-" & Guid.NewGuid.ToString
                End If

                Dim X As Double = 0
                Dim Y As Double = 0

                ' A null x1 or y1 is stored as 0.
                If IsDBNull(dr("x1")) = False Then
                    X = dr("x1")
                End If
                If IsDBNull(dr("y1")) = False Then
                    Y = dr("y1")
                End If

                ZR.Item("xlong") = X
                ZR.Item("ylat") = Y
                ZR.Item("geometry") = dr("geometry")
                ZR.Item("minx") = dr("minx")
                ZR.Item("miny") = dr("miny")
                ZR.Item("maxx") = dr("maxx")
                ZR.Item("maxy") = dr("maxy")
            Loop
            ' The added rows reach the database only here; an error inside the loop therefore
            ' leaves GoParcelXY empty, since it was cleared above.
            da.Update(ds, "GoParcelXY")
        Catch ex As Exception
            ListBox1.Items.Add("Error:" & ex.Message)
            ListBox1.Items.Add("FAILED")
            modGeoSyncGo.ShowWorkingGo(False, "")
            Exit Sub
        End Try

        ListBox1.Items.Add("Build Complete...")
        ProgressBar1.Style = ProgressBarStyle.Continuous
        ProgressBar1.Value = 0
        ' Button2 stays disabled until another connect test succeeds.
        Button2.Enabled = False
        modGeoSyncGo.ShowWorkingGo(False, "")
    End Sub

    ''' <summary>
    ''' The shapefile form of UpdateParcelXML: GoParcelXY is refilled from the copy ConnectSHP made
    ''' (temp.shp and its attribute table temp.dbf, one shape record a row, in order): the parcel
    ''' ID, MUID_G (a new "GS-" id when the layer has none), the centre from XCen/YCen, the outline
    ''' as X/Y XML and its bounds, all turned into longitude/latitude by the layer's projection when
    ''' ConnectSHP found one.
    ''' </summary>
    Private Sub UpdateParcelSHP()
        Dim tfmr As clsEPSG9802 = Nothing

        tfmr = m_Transformer

        ListBox1.Items.Add("Start Build")
        ProgressBar1.Style = ProgressBarStyle.Continuous
        ProgressBar1.Value = 50
        ShowWorkingGo(True, "Building Parcel XY")
        Application.DoEvents()

        Dim br As IO.BinaryReader = Nothing
        Try
            Dim lSuccess As Boolean

            lSuccess = ClearODBCTable(GetConnectionString(m_ODBC.CS), "GoParcelXY")
            If lSuccess = True Then
                ListBox1.Items.Add("Clear Table Successful")
            Else
                ListBox1.Items.Add("Clear Table FAILED")
                Exit Sub
            End If

            Dim da As Odbc.OdbcDataAdapter = New Odbc.OdbcDataAdapter("select * from GoParcelXY", New Odbc.OdbcConnection(GetConnectionString(m_ODBC.CS)))
            Dim ds As New DataSet()
            da.Fill(ds, "GoParcelXY")
            Dim cb As New Odbc.OdbcCommandBuilder(da)
            cb.QuotePrefix = "["
            cb.QuoteSuffix = "]"
            Dim dt As DataTable = ds.Tables(0)

            If dt Is Nothing = False Then
                ListBox1.Items.Add("GoParcelXY Opened for Append")
            End If

            Dim CLS As New clsToByteArray
            ' Attribute rows and shape records are paired by position: the n-th row of temp.dbf
            ' goes with the n-th record of temp.shp.
            Dim tds As DataSet = modGeoSyncGo.modGetOdbcDataSet(modGeoSyncGo.g_RootData & "\_Temp\temp.dbf", "select * from temp", "temp", "")
            br = New IO.BinaryReader(IO.File.OpenRead(modGeoSyncGo.g_RootData & "\_Temp\temp.shp"))
            ' The 100-byte file header comes first.
            br.ReadBytes(100)
            ListBox1.Items.Add("Data Reader Created")
            For Each dr As DataRow In tds.Tables(0).Rows
                ' Each record: its number and its content length in 16-bit words (big-endian),
                ' then the shape.
                Dim hdr() As Byte = br.ReadBytes(8)
                ' If the .shp has fewer records than the .dbf has rows, the loop ends early and
                ' the remaining rows are not added.
                If hdr.Length < 8 Then Exit For
                ' Reads bytes 4 to 7 of the record header as a big-endian number: 00 00 00 38
                ' gives 56 words, so the next 112 bytes are read as the shape content.
                Dim iWords As Integer = (CInt(hdr(4)) << 24) Or (CInt(hdr(5)) << 16) Or (CInt(hdr(6)) << 8) Or CInt(hdr(7))
                Dim rec() As Byte = br.ReadBytes(iWords * 2)

                Dim ZR As DataRow = dt.Rows.Add
                If IsDBNull(dr(txtParcelPIDField.Text)) = False Then
                    ZR.Item("map_number") = dr(txtParcelPIDField.Text)
                End If
                If FNDMuidg = True Then
                    If IsDBNull(dr("muid_g")) = False Then
                        ZR.Item("parcelmuidg") = dr("muid_g")
                    End If
                Else
                    ZR.Item("parcelmuidg") = "GS-" & Guid.NewGuid.ToString
                End If

                Dim pt As modGeoSyncGo.PNT2D
                ' A null XCen or YCen leaves that coordinate at its default.
                If IsDBNull(dr("xcen")) = False Then pt.X = dr("xcen")
                If IsDBNull(dr("ycen")) = False Then pt.Y = dr("ycen")
                Dim pts() As modGeoSyncGo.PNT2D = Nothing
                ' When ReadShape returns Nothing or no points, pts stays Nothing, and the geometry
                ' and bounds are left unset for this row.
                Dim ptf() As PointF = ReadShape(rec)
                If ptf IsNot Nothing AndAlso ptf.Length > 0 Then
                    ReDim pts(ptf.Length - 1)
                    For i As Integer = 0 To ptf.Length - 1
                        pts(i).X = ptf(i).X
                        pts(i).Y = ptf(i).Y
                    Next
                End If
                ' The transformer holds one point at a time: X and Y are set, Reverse is called,
                ' and then Lng and Lat are read, so these steps must stay in this order for each
                ' point.
                If tfmr Is Nothing = False Then
                    tfmr.X = pt.X
                    tfmr.Y = pt.Y
                    tfmr.Reverse()
                    pt.X = tfmr.Lng
                    pt.Y = tfmr.Lat
                    If pts IsNot Nothing Then
                        For i As Integer = 0 To pts.Length - 1
                            tfmr.X = pts(i).X
                            tfmr.Y = pts(i).Y
                            tfmr.Reverse()
                            pts(i).X = tfmr.Lng
                            pts(i).Y = tfmr.Lat
                        Next
                    End If
                End If

                ZR.Item("xlong") = pt.X
                ZR.Item("ylat") = pt.Y
                If pts IsNot Nothing Then
                    ZR.Item("geometry") = CLS.PointstoXML2(pts, "polygon")
                    ' Bounds are taken after projection, so they are in the same units as the
                    ' stored geometry.
                    ZR.Item("minx") = pts.Min(Function(p) p.X)
                    ZR.Item("miny") = pts.Min(Function(p) p.Y)
                    ZR.Item("maxx") = pts.Max(Function(p) p.X)
                    ZR.Item("maxy") = pts.Max(Function(p) p.Y)
                End If
            Next
            ' The reader is closed here on the normal path and in the Catch on error, so temp.shp
            ' is released either way.
            br.Close()
            br = Nothing
            da.Update(ds, "GoParcelXY")
        Catch ex As Exception
            If br IsNot Nothing Then br.Close()
            ListBox1.Items.Add("Error:" & ex.Message)
            ListBox1.Items.Add("FAILED")
            modGeoSyncGo.ShowWorkingGo(False, "")
            Exit Sub
        End Try

        ListBox1.Items.Add("Build Complete...")
        ProgressBar1.Style = ProgressBarStyle.Continuous
        ProgressBar1.Value = 0
        Button2.Enabled = False
        modGeoSyncGo.ShowWorkingGo(False, "")
    End Sub

    ''' <summary>
    ''' Rebuilds GsGoFieldOptions from tblCharTypes: names are grouped by key into one option string
    ''' per key, and each string is then written to the row whose gsfieldname equals that key, with
    ''' a row added when none does.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Try
            Dim lbSuccess As Boolean = True
            Dim lbExists As Boolean = False
            Dim lbControlFound As Boolean = False
            Dim FieldNames As New Generic.List(Of String)
            Dim FieldOptions As New Generic.List(Of String)
            Dim lsFieldName As String = ""
            Dim lsCharType As String = ""

            lbExists = False
            ShowWorkingGo(True, "Updating Field Options")
            ' As in ConnectSHP, the last GsGoIPS entry wins and becomes m_ODBC, which the builds
            ' also use.
            For Each p As ODBCConnection In g_ODBCList
                If p.DSN = "GsGoIPS" Then
                    lbExists = True
                    m_ODBC = p
                End If
            Next

            If lbExists = True Then
                Dim lnk As ODBCConnection = m_ODBC
                Dim laResults As DataSet = modGeoSyncGo.modGetOdbcDataSet(lnk.CS, "select * from tblCharTypes", "GoParcelXY", "")
                Dim lrRow As DataRow
                Dim ldt As DataTable
                Dim lidx As Integer
                If Not (laResults Is Nothing) Then
                    ldt = laResults.Tables(0)

                    For Each lrRow In ldt.Rows
                        lsFieldName = lrRow("key")
                        ' The first row of a key only seeds "NA;NA", and later rows with a
                        ' non-empty name append ",name;name". For example, rows A/"Flat" and
                        ' A/"Gable" give "NA;NA,Gable;Gable".
                        lidx = FieldNames.IndexOf(lsFieldName)
                        If lidx >= 0 Then
                            lsCharType = FieldOptions.Item(lidx)
                            If Not (IsDBNull(lrRow("name"))) Then
                                If Not (lrRow("name") = "") Then
                                    lsCharType = lsCharType & "," & lrRow("name").trim & ";" & lrRow("name").trim
                                    FieldOptions.Item(lidx) = lsCharType
                                End If
                            End If
                        Else
                            FieldNames.Add(lsFieldName)
                            FieldOptions.Add("NA;NA")
                        End If
                    Next

                    'Now add field options to GsGoFieldOptions
                    Dim da As Odbc.OdbcDataAdapter = New Odbc.OdbcDataAdapter("select * from GsGoFieldOptions", New Odbc.OdbcConnection(lnk.CS))
                    Dim ds As New DataSet()
                    da.Fill(ds, "GsGoFieldOptions")
                    Dim cb As New Odbc.OdbcCommandBuilder(da)
                    cb.QuotePrefix = "["
                    cb.QuoteSuffix = "]"
                    Dim dt As DataTable = ds.Tables(0)
                    For lidx = 0 To FieldNames.Count - 1
                        lbControlFound = False
                        ' On a match, Exit For leaves lrRow on the first matching row, which is
                        ' then overwritten; otherwise lrRow is replaced by a newly added row.
                        For Each lrRow In dt.Rows
                            If lrRow("gsfieldname") = FieldNames(lidx) Then
                                lbControlFound = True
                                Exit For
                            End If
                        Next
                        If lbControlFound = False Then
                            lrRow = dt.Rows.Add
                        End If
                        lrRow("gsfieldname") = FieldNames(lidx)
                        lrRow("gsfieldoption") = FieldOptions.Item(lidx)
                    Next
                    ' Update writes both the changed and the added rows, using commands derived by
                    ' the builder.
                    da.Update(ds, "GsGoFieldOptions")
                    ' lbSuccess is cleared only after the save, so the failure message below
                    ' appears when no GsGoIPS entry exists or tblCharTypes could not be read.
                    lbSuccess = False

                End If

            Else

            End If
            ShowWorkingGo(False, "")
            If lbSuccess = True Then
                ShowMessageGo(False, "Process failed...")
            End If
        Catch ex As Exception
            ShowMessageGo(False, "Process failed... Error: " & vbNewLine & ex.Message)
        End Try
        ' The working notice is hidden again here, so it also goes away after an exception.
        ShowWorkingGo(False, "")
    End Sub

End Class
