' Builds and queries a saved address-search file for roads. Button1_Click chooses a coordinate
' projection and rebuilds m_DS on the UI thread with BuildXMLBase2, which reads the roadslayer and
' inter tables of the .gse source. It then starts a BackgroundWorker that fills POINTS with house
' numbers interpolated along each segment from the pnts table. RunWorkerCompleted writes the set
' as XML with its schema and rebinds the three grids. The constructor loads the last written file,
' and Button2_Click searches that file by house number and street prefix. m_DS and m_gc are shared
' by the build, the worker and the completion handler, so the worker starts only after the build
' has returned True.
Imports System.ComponentModel

Public Class frmRoadSearch
    ''' <summary>
    ''' Start time text captured in Button1_Click and shown beside the finish time when the worker
    ''' completes.
    ''' </summary>
    Dim m_Start As String
    ''' <summary>
    ''' Dataset holding POINTS, FIDS and INTERSECTION, shared by the constructor, the builds, the
    ''' worker and the completion handler; each build disposes it and replaces it with a new
    ''' instance.
    ''' </summary>
    Dim m_DS As DataSet
    ''' <summary>
    ''' Declared WithEvents so the Handles clauses below attach DoWork, ProgressChanged and
    ''' RunWorkerCompleted; the one instance created here is reused on every run, and RunWorkerAsync
    ''' throws if it is still busy.
    ''' </summary>
    Dim WithEvents m_Worker As New BackgroundWorker
    ''' <summary>
    ''' Coordinate converter prepared in Button1_Click; BuildXMLBase, BuildXMLBase2 and DoWork call
    ''' its ConvertXY, DoWork from the worker thread, so it must be set before any of them runs.
    ''' </summary>
    Dim m_gc As clsXGGs
    ''' <summary>
    ''' Shows the last saved build, if one exists, as soon as the form is created.
    ''' </summary>
    Sub New()
        InitializeComponent()
        ' The name is fixed and the box disabled, so RunWorkerCompleted writes the same file that
        ' this constructor and Button2_Click read.
        ComboBox1.Text = "GeoSyncGO.rdsearch.xml"
        ComboBox1.Enabled = False
        ' When the file is absent nothing is loaded, and m_DS stays Nothing until the first build.
        If IO.File.Exists(g_RootWebIDPath & "\GeoSearchLayers\GeoSyncGO.rdsearch.xml") Then
            m_DS = New DataSet
            ' ReadSchema restores the typed columns written by RunWorkerCompleted; a file with
            ' fewer than three tables makes the Tables(2) binding below throw.
            m_DS.ReadXml(g_RootWebIDPath & "\GeoSearchLayers\GeoSyncGO.rdsearch.xml", XmlReadMode.ReadSchema)
            DataGridView1.DataSource = m_DS.Tables(0)
            DataGridView2.DataSource = m_DS.Tables(1)
            DataGridView3.DataSource = m_DS.Tables(2)

        End If
    End Sub
    ''' <summary>
    ''' Starts a rebuild: set up the converter, build the tables synchronously, then hand the point
    ''' pass to the worker.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim gc As New clsXGGs
        ' The projection comes from the Tag of the address box on g_Form2; a Nothing Tag, or one
        ' matching none of the names, leaves GoProjection and IsWGS84 unassigned here.
        If g_Form2.txtAddressSearch.Tag IsNot Nothing Then
            If g_Form2.txtAddressSearch.Tag.ToString.ToLower = "gcs_wgs_1984_prj" Then
                gc.IsWGS84 = True
                gc.GoProjection = "WGS84.txt"
            Else
                ' The Tag is lowered before matching, so its case does not matter; each
                ' state-plane name maps to its own projection file.
                Select Case g_Form2.txtAddressSearch.Tag.ToString.ToLower
                    Case "nad_1983_stateplane_kentucky_south_fips_1602_feet_prj"
                        gc.GoProjection = "KYSZ.txt"
                    Case "nad_1983_stateplane_kentucky_north_fips_1601_feet_prj"
                        gc.GoProjection = "KYNZ.txt"
                    Case "nad_1983_stateplane_kentucky_fips_1600_feet_prj"
                        gc.GoProjection = "KY1Z.txt"
                    Case "nad_1983_stateplane_tennessee_fips_4100_feet_prj"
                        gc.GoProjection = "TN1Z.txt"
                End Select
            End If
        End If
        ' The projection properties are assigned before InitializeSearch runs on the same object.
        gc.InitializeSearch(g_RootWebIDPath & "\GeoSearchLayers\AddressGeoSearch.gse")

        ' Published to the field only after setup, because the build and the worker both convert
        ' points through m_gc.
        m_gc = gc
        ' The button stays disabled until RunWorkerCompleted or a failed build re-enables it,
        ' which keeps a second RunWorkerAsync from reaching the busy worker.
        Button1.Enabled = False
        ' Lets the disabled button repaint before the synchronous build holds the UI thread.
        Application.DoEvents()
        m_Start = Date.Now.ToString
        ' BuildXMLBase2 runs on the UI thread and only the per-segment point pass moves to the
        ' worker; on False the build has already shown its error, so only the button is restored.
        If BuildXMLBase2(g_RootWebIDPath & "\GeoSearchLayers\" & ComboBox1.Text) Then
            GetLatLng()
        Else
            Button1.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Builds POINTS, FIDS and INTERSECTION in one pass on the calling thread, with POINTS numbers
    ''' generated from address ranges at a fixed step and zero coordinates; any exception is caught
    ''' and dropped, leaving the tables partly filled.
    ''' </summary>
    Friend Sub BuildXMLBase(ByVal argFile As String)
        Dim id As Integer
        If Not m_DS Is Nothing Then
            m_DS.Dispose()
            m_DS = Nothing
        End If
        m_DS = New DataSet
        Dim dtp As Data.DataTable = m_DS.Tables.Add("POINTS")
        Dim ndc As Data.DataColumn = dtp.Columns.Add("ID", GetType(System.Int32))
        ndc = dtp.Columns.Add("RDFID", GetType(System.Int32))
        ndc = dtp.Columns.Add("GsStreet", GetType(System.String))
        ndc = dtp.Columns.Add("GsNum", GetType(System.Int32))
        ndc = dtp.Columns.Add("GsCounty", GetType(System.String))
        ndc = dtp.Columns.Add("GsZip", GetType(System.String))
        ndc = dtp.Columns.Add("GsCity", GetType(System.String))
        ndc = dtp.Columns.Add("GsEsn", GetType(System.String))
        ndc = dtp.Columns.Add("XLong", GetType(System.Double))
        ndc = dtp.Columns.Add("YLat", GetType(System.Double))

        Dim dt As Data.DataTable = m_DS.Tables.Add("FIDS")
        ndc = dt.Columns.Add("ID", GetType(System.Int32))
        ndc = dt.Columns.Add("RDFID", GetType(System.Int32))
        ndc = dt.Columns.Add("GsStreet", GetType(System.String))
        ndc = dt.Columns.Add("GsCounty", GetType(System.String))
        ndc = dt.Columns.Add("GsZip", GetType(System.String))
        ndc = dt.Columns.Add("GsCity", GetType(System.String))
        ndc = dt.Columns.Add("GsEsn", GetType(System.String))
        ndc = dt.Columns.Add("OddEven", GetType(System.String))
        ndc = dt.Columns.Add("OddEvenR", GetType(System.String))
        ndc = dt.Columns.Add("OddEvenL", GetType(System.String))
        ndc = dt.Columns.Add("Lfrom", GetType(System.Int32))
        ndc = dt.Columns.Add("Lto", GetType(System.Int32))
        ndc = dt.Columns.Add("Rfrom", GetType(System.Int32))
        ndc = dt.Columns.Add("Rto", GetType(System.Int32))
        ndc = dt.Columns.Add("Low", GetType(System.Int32))
        ndc = dt.Columns.Add("High", GetType(System.Int32))
        ndc = dt.Columns.Add("XLong", GetType(System.Double))
        ndc = dt.Columns.Add("YLat", GetType(System.Double))

        Dim dti As Data.DataTable = m_DS.Tables.Add("INTERSECTION")
        ndc = dti.Columns.Add("ID", GetType(System.Int32))
        ndc = dti.Columns.Add("GsStreet", GetType(System.String))
        ndc = dti.Columns.Add("Street1", GetType(System.String))
        ndc = dti.Columns.Add("Street2", GetType(System.String))
        ndc = dti.Columns.Add("GsCounty", GetType(System.String))
        ndc = dti.Columns.Add("GsZip", GetType(System.String))
        ndc = dti.Columns.Add("GsCity", GetType(System.String))
        ndc = dti.Columns.Add("XLong", GetType(System.Double))
        ndc = dti.Columns.Add("YLat", GetType(System.Double))
        Try
            Dim m_GSEStr As String = CheckforSlash(g_RootWebIDPath) & "GeoSearchLayers\" & "AddressGeoSearch.gse"
            Dim rsOdbc As Data.DataTableReader = modGetOdbcDataReader(m_GSEStr, "select fid, fullname, city, state, county, zipcode, oddevenl, oddevenr, esn, high, low, lfrom, lto, rfrom, rto, x1, y1 from roadslayer", "roadslayer", "DB_PASSWORD_PLACEHOLDER")
            Dim numIDs As Integer
            numIDs = 0
            ' Step between generated house numbers; a non-integer TextBox1 throws here and the
            ' empty Catch ends the build with all three tables empty.
            Dim freq As Integer = CInt(TextBox1.Text)

            If Not rsOdbc Is Nothing Then
                While rsOdbc.Read()
                    Dim leftlen, rightlen As Integer
                    leftlen = rsOdbc("lto") - rsOdbc("lfrom")
                    rightlen = rsOdbc("rto") - rsOdbc("rfrom")
                    ' Same side-balance test as BuildXMLBase2, on the raw from and to values.
                    If Math.Abs(leftlen - rightlen) < 10 Then
                        Dim dr As Data.DataRow = dt.Rows.Add
                        id += 1
                        dr("id") = id
                        dr("rdfid") = rsOdbc("fid")
                        dr("gsstreet") = rsOdbc("fullname")
                        dr("gscity") = rsOdbc("city")
                        dr("gszip") = rsOdbc("zipcode")
                        dr("gscounty") = rsOdbc("county")
                        dr("gsesn") = rsOdbc("esn")
                        dr("low") = rsOdbc("low")
                        dr("high") = rsOdbc("high")
                        dr("oddeven") = "OE"
                        dr("oddevenl") = rsOdbc("oddevenl")
                        dr("oddevenr") = rsOdbc("oddevenr")
                        If rsOdbc("lfrom") > rsOdbc("lto") Then
                            dr("lfrom") = rsOdbc("lto")
                            dr("lto") = rsOdbc("lfrom")
                        Else
                            dr("lfrom") = rsOdbc("lfrom")
                            dr("lto") = rsOdbc("lto")
                        End If
                        If rsOdbc("rfrom") > rsOdbc("rto") Then
                            dr("rfrom") = rsOdbc("rto")
                            dr("rto") = rsOdbc("rfrom")
                        Else
                            dr("rfrom") = rsOdbc("rfrom")
                            dr("rto") = rsOdbc("rto")
                        End If
                        dr("length") = rsOdbc("length")
                        Dim ptX As Double = rsOdbc("x1")
                        Dim ptY As Double = rsOdbc("y1")
                        m_gc.ConvertXY(ptX, ptY)
                        dr("xlong") = ptX
                        dr("ylat") = ptY

                        If Not rsOdbc("low") = 0 Then
                            numIDs += 1
                            Dim dr1 As Data.DataRow = dtp.Rows.Add
                            dr1("id") = numIDs
                            dr1("rdfid") = rsOdbc("fid")
                            dr1("gsstreet") = rsOdbc("fullname")
                            dr1("gscity") = rsOdbc("city")
                            dr1("gszip") = rsOdbc("zipcode")
                            dr1("gscounty") = rsOdbc("county")
                            dr1("gsesn") = rsOdbc("esn")
                            dr1("gsnum") = rsOdbc("low")
                            dr1("xlong") = 0
                            dr1("ylat") = 0
                            numIDs += 1
                            dr1 = dtp.Rows.Add
                            dr1("id") = numIDs
                            dr1("rdfid") = rsOdbc("fid")
                            dr1("gsstreet") = rsOdbc("fullname")
                            dr1("gscity") = rsOdbc("city")
                            dr1("gszip") = rsOdbc("zipcode")
                            dr1("gscounty") = rsOdbc("county")
                            dr1("gsesn") = rsOdbc("esn")
                            dr1("gsnum") = rsOdbc("high")
                            dr1("xlong") = 0
                            dr1("ylat") = 0
                            Dim idc As Integer = rsOdbc("low") + freq
                            For idInc As Integer = rsOdbc("low") To rsOdbc("high")
                                If idInc = idc Then
                                    idc = idInc + freq
                                    numIDs += 1
                                    dr1 = dtp.Rows.Add
                                    dr1("id") = numIDs
                                    dr1("rdfid") = rsOdbc("fid")
                                    dr1("gsstreet") = rsOdbc("fullname")
                                    dr1("gscity") = rsOdbc("city")
                                    dr1("gszip") = rsOdbc("zipcode")
                                    dr1("gscounty") = rsOdbc("county")
                                    dr1("gsesn") = rsOdbc("esn")
                                    dr1("gsnum") = idInc
                                    dr1("xlong") = 0
                                    dr1("ylat") = 0
                                End If
                            Next

                        End If
                    Else
                        Dim dr As Data.DataRow = dt.Rows.Add
                        id += 1
                        dr("id") = id
                        dr("rdfid") = rsOdbc("fid")
                        dr("gsstreet") = rsOdbc("fullname")
                        dr("gscity") = rsOdbc("city")
                        dr("gszip") = rsOdbc("zipcode")
                        dr("gscounty") = rsOdbc("county")
                        dr("gsesn") = rsOdbc("esn")
                        dr("low") = rsOdbc("low")
                        dr("high") = rsOdbc("high")
                        ' Left-side row of a split segment: X marks a side whose lfrom is 0,
                        ' otherwise the left parity code is copied.
                        If rsOdbc("lfrom") = 0 Then
                            dr("oddeven") = "X"
                        Else
                            dr("oddeven") = rsOdbc("oddevenl")
                        End If

                        dr("oddevenl") = rsOdbc("oddevenl")
                        dr("oddevenr") = rsOdbc("oddevenr")
                        If rsOdbc("lfrom") > rsOdbc("lto") Then
                            dr("lfrom") = rsOdbc("lto")
                            dr("lto") = rsOdbc("lfrom")
                        Else
                            dr("lfrom") = rsOdbc("lfrom")
                            dr("lto") = rsOdbc("lto")
                        End If
                        If rsOdbc("rfrom") > rsOdbc("rto") Then
                            dr("rfrom") = rsOdbc("rto")
                            dr("rto") = rsOdbc("rfrom")
                        Else
                            dr("rfrom") = rsOdbc("rfrom")
                            dr("rto") = rsOdbc("rto")
                        End If
                        Dim ptX As Double = rsOdbc("x1")
                        Dim ptY As Double = rsOdbc("y1")
                        m_gc.ConvertXY(ptX, ptY)
                        dr("xlong") = ptX
                        dr("ylat") = ptY

                        ' Generated points are made only for a left range that does not start at
                        ' 0, beginning with one row each for the sorted lfrom and lto.
                        If Not dr("lfrom") = 0 Then
                            numIDs += 1
                            Dim dr1 As Data.DataRow = dtp.Rows.Add
                            dr1("id") = numIDs
                            dr1("rdfid") = rsOdbc("fid")
                            dr1("gsstreet") = rsOdbc("fullname")
                            dr1("gscity") = rsOdbc("city")
                            dr1("gszip") = rsOdbc("zipcode")
                            dr1("gscounty") = rsOdbc("county")
                            dr1("gsesn") = rsOdbc("esn")
                            dr1("gsnum") = dr("lfrom")
                            dr1("xlong") = 0
                            dr1("ylat") = 0
                            numIDs += 1
                            dr1 = dtp.Rows.Add
                            dr1("id") = numIDs
                            dr1("rdfid") = rsOdbc("fid")
                            dr1("gsstreet") = rsOdbc("fullname")
                            dr1("gscity") = rsOdbc("city")
                            dr1("gszip") = rsOdbc("zipcode")
                            dr1("gscounty") = rsOdbc("county")
                            dr1("gsesn") = rsOdbc("esn")
                            dr1("gsnum") = dr("lto")
                            dr1("xlong") = 0
                            dr1("ylat") = 0
                            ' For an unswapped range, lfrom 100, lto 130 and freq 10 add 110, 120
                            ' and 130 after the two endpoint rows, so lto appears twice; xlong and
                            ' ylat stay 0 on every generated row.
                            Dim idc As Integer = rsOdbc("lfrom") + freq
                            For idInc As Integer = dr("lfrom") To dr("lto")
                                If idInc = idc Then
                                    idc = idInc + freq
                                    numIDs += 1
                                    dr1 = dtp.Rows.Add
                                    dr1("id") = numIDs
                                    dr1("rdfid") = rsOdbc("fid")
                                    dr1("gsstreet") = rsOdbc("fullname")
                                    dr1("gscity") = rsOdbc("city")
                                    dr1("gszip") = rsOdbc("zipcode")
                                    dr1("gscounty") = rsOdbc("county")
                                    dr1("gsesn") = rsOdbc("esn")
                                    dr1("gsnum") = idInc
                                    dr1("xlong") = 0
                                    dr1("ylat") = 0
                                End If
                            Next
                        End If


                        Dim dr2 As Data.DataRow = dt.Rows.Add
                        id += 1
                        dr2("id") = id
                        ' Right-side rows carry the fid plus 9000000, so the two sides of one
                        ' segment get distinct rdfid values.
                        dr2("rdfid") = 9000000 + rsOdbc("fid")
                        dr2("gsstreet") = rsOdbc("fullname")
                        dr2("gscity") = rsOdbc("city")
                        dr2("gszip") = rsOdbc("zipcode")
                        dr2("gscounty") = rsOdbc("county")
                        dr2("gsesn") = rsOdbc("esn")
                        dr2("low") = rsOdbc("low")
                        dr2("high") = rsOdbc("high")
                        If rsOdbc("rfrom") = 0 Then
                            dr2("oddeven") = "X"
                        Else
                            dr2("oddeven") = rsOdbc("oddevenr")
                        End If
                        dr2("oddevenl") = rsOdbc("oddevenl")
                        dr2("oddevenr") = rsOdbc("oddevenr")
                        If rsOdbc("lfrom") > rsOdbc("lto") Then
                            dr2("lfrom") = rsOdbc("lto")
                            dr2("lto") = rsOdbc("lfrom")
                        Else
                            dr2("lfrom") = rsOdbc("lfrom")
                            dr2("lto") = rsOdbc("lto")
                        End If
                        If rsOdbc("rfrom") > rsOdbc("rto") Then
                            dr2("rfrom") = rsOdbc("rto")
                            dr2("rto") = rsOdbc("rfrom")
                        Else
                            dr2("rfrom") = rsOdbc("rfrom")
                            dr2("rto") = rsOdbc("rto")
                        End If
                        ptX = rsOdbc("x1")
                        ptY = rsOdbc("y1")
                        m_gc.ConvertXY(ptX, ptY)
                        dr2("xlong") = ptX
                        dr2("ylat") = ptY

                        ' The right side follows the same pattern as the left, keyed on the offset
                        ' rdfid and the sorted rfrom and rto.
                        If Not dr2("rfrom") = 0 Then
                            numIDs += 1
                            Dim dr1 As Data.DataRow = dtp.Rows.Add
                            dr1("id") = numIDs
                            dr1("rdfid") = 9000000 + rsOdbc("fid")
                            dr1("gsstreet") = rsOdbc("fullname")
                            dr1("gscity") = rsOdbc("city")
                            dr1("gszip") = rsOdbc("zipcode")
                            dr1("gscounty") = rsOdbc("county")
                            dr1("gsesn") = rsOdbc("esn")
                            dr1("gsnum") = dr2("rfrom")
                            dr1("xlong") = 0
                            dr1("ylat") = 0
                            numIDs += 1
                            dr1 = dtp.Rows.Add
                            dr1("id") = numIDs
                            dr1("rdfid") = 9000000 + rsOdbc("fid")
                            dr1("gsstreet") = rsOdbc("fullname")
                            dr1("gscity") = rsOdbc("city")
                            dr1("gszip") = rsOdbc("zipcode")
                            dr1("gscounty") = rsOdbc("county")
                            dr1("gsesn") = rsOdbc("esn")
                            dr1("gsnum") = dr2("rto")
                            dr1("xlong") = 0
                            dr1("ylat") = 0

                            Dim idc As Integer = rsOdbc("rfrom") + freq
                            For idInc As Integer = dr2("rfrom") To dr2("rto")
                                If idInc = idc Then
                                    idc = idInc + freq
                                    numIDs += 1
                                    dr1 = dtp.Rows.Add
                                    dr1("id") = numIDs
                                    dr1("rdfid") = 9000000 + rsOdbc("fid")
                                    dr1("gsstreet") = rsOdbc("fullname")
                                    dr1("gscity") = rsOdbc("city")
                                    dr1("gszip") = rsOdbc("zipcode")
                                    dr1("gscounty") = rsOdbc("county")
                                    dr1("gsesn") = rsOdbc("esn")
                                    dr1("gsnum") = idInc
                                    dr1("xlong") = 0
                                    dr1("ylat") = 0
                                End If
                            Next
                        End If
                    End If
                End While
            End If
            rsOdbc = modGetOdbcDataReader(m_GSEStr, "select id, location, street1, street2, city, state, county, zipcode, x1, y1 from inter", "roadslayer", "DB_PASSWORD_PLACEHOLDER")
            If Not rsOdbc Is Nothing Then

                ' Intersection ids restart at 1, independent of the FIDS numbering.
                id = 0
                While rsOdbc.Read()
                    Dim dr As Data.DataRow = dti.Rows.Add
                    id += 1
                    dr("id") = id
                    dr("gsstreet") = rsOdbc("location")
                    dr("street1") = rsOdbc("street1")
                    dr("street2") = rsOdbc("street2")
                    dr("gscity") = rsOdbc("city")
                    dr("gszip") = rsOdbc("zipcode")
                    dr("gscounty") = rsOdbc("county")
                    Dim ptX As Double = rsOdbc("x1")
                    Dim ptY As Double = rsOdbc("y1")
                    m_gc.ConvertXY(ptX, ptY)
                    dr("xlong") = ptX
                    dr("ylat") = ptY
                End While
            End If

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds m_DS as POINTS, FIDS and INTERSECTION, in that order. The constructor and the
    ''' worker address the tables by index 0, 1 and 2. A build that fails is shown and returns False.
    ''' </summary>
    Friend Function BuildXMLBase2(ByVal argFile As String) As Boolean
        ' Counts FIDS rows across both the single and the split branches, so ids run 1, 2, 3 in
        ' insertion order.
        Dim id As Integer
        If Not m_DS Is Nothing Then
            m_DS.Dispose()
            m_DS = Nothing
        End If
        m_DS = New DataSet
        Dim dtp As Data.DataTable = m_DS.Tables.Add("POINTS")
        Dim ndc As Data.DataColumn = dtp.Columns.Add("ID", GetType(System.Int32))
        ndc = dtp.Columns.Add("RDFID", GetType(System.Int32))
        ndc = dtp.Columns.Add("GsStreet", GetType(System.String))
        ndc = dtp.Columns.Add("GsNum", GetType(System.Int32))
        ndc = dtp.Columns.Add("GsCounty", GetType(System.String))
        ndc = dtp.Columns.Add("GsZip", GetType(System.String))
        ndc = dtp.Columns.Add("GsCity", GetType(System.String))
        ndc = dtp.Columns.Add("GsEsn", GetType(System.String))
        ndc = dtp.Columns.Add("XLong", GetType(System.Double))
        ndc = dtp.Columns.Add("YLat", GetType(System.Double))

        Dim dt As Data.DataTable = m_DS.Tables.Add("FIDS")
        ndc = dt.Columns.Add("ID", GetType(System.Int32))
        ndc = dt.Columns.Add("RDFID", GetType(System.Int32))
        ndc = dt.Columns.Add("GsStreet", GetType(System.String))
        ndc = dt.Columns.Add("GsCounty", GetType(System.String))
        ndc = dt.Columns.Add("GsZip", GetType(System.String))
        ndc = dt.Columns.Add("GsCity", GetType(System.String))
        ndc = dt.Columns.Add("GsEsn", GetType(System.String))
        ndc = dt.Columns.Add("OddEven", GetType(System.String))
        ndc = dt.Columns.Add("OddEvenR", GetType(System.String))
        ndc = dt.Columns.Add("OddEvenL", GetType(System.String))
        ' Reversed and Length are read by DoWork: Reversed picks the pnts walk order and Length
        ' scales stations into house numbers.
        ndc = dt.Columns.Add("Reversed", GetType(System.String))
        ndc = dt.Columns.Add("Lfrom", GetType(System.Int32))
        ndc = dt.Columns.Add("Lto", GetType(System.Int32))
        ndc = dt.Columns.Add("Rfrom", GetType(System.Int32))
        ndc = dt.Columns.Add("Rto", GetType(System.Int32))
        ndc = dt.Columns.Add("Low", GetType(System.Int32))
        ndc = dt.Columns.Add("High", GetType(System.Int32))
        ndc = dt.Columns.Add("Length", GetType(System.Double))
        ndc = dt.Columns.Add("XLong", GetType(System.Double))
        ndc = dt.Columns.Add("YLat", GetType(System.Double))

        Dim dti As Data.DataTable = m_DS.Tables.Add("INTERSECTION")
        ndc = dti.Columns.Add("ID", GetType(System.Int32))
        ndc = dti.Columns.Add("GsStreet", GetType(System.String))
        ndc = dti.Columns.Add("Street1", GetType(System.String))
        ndc = dti.Columns.Add("Street2", GetType(System.String))
        ndc = dti.Columns.Add("GsCounty", GetType(System.String))
        ndc = dti.Columns.Add("GsZip", GetType(System.String))
        ndc = dti.Columns.Add("GsCity", GetType(System.String))
        ndc = dti.Columns.Add("XLong", GetType(System.Double))
        ndc = dti.Columns.Add("YLat", GetType(System.Double))
        Try
            Dim m_GSEStr As String = CheckforSlash(g_RootWebIDPath) & "GeoSearchLayers\" & "AddressGeoSearch.gse"
            ' Each roadslayer row is one segment with a left range (lfrom, lto), a right range
            ' (rfrom, rto) and a start point x1, y1.
            Dim rsOdbc As Data.DataTableReader = modGetOdbcDataReader(m_GSEStr, "select fid, fullname, city, state, county, zipcode, oddevenl, oddevenr, reversed, esn, high, low, lfrom, lto, rfrom, rto, length, x1, y1 from roadslayer", "roadslayer", "DB_PASSWORD_PLACEHOLDER")
            Dim numIDs As Integer
            numIDs = 0
            ' TextBox1 must hold an integer; otherwise CInt throws into the Catch below before any
            ' row is read.
            Dim freq As Integer = CInt(TextBox1.Text)

            If Not rsOdbc Is Nothing Then
                While rsOdbc.Read()
                    Dim leftlen, rightlen As Integer
                    leftlen = rsOdbc("lto") - rsOdbc("lfrom")
                    rightlen = rsOdbc("rto") - rsOdbc("rfrom")
                    ' Spans use the raw values before any swap. Left 100 to 198 and right 101 to
                    ' 199 give 98 and 98, a difference of 0, so one OE row covers both sides. Left
                    ' 100 to 150 against right 101 to 199 gives 50 and 98, a difference of 48, so
                    ' the segment splits into a left row and a right row. A range stored high to
                    ' low, such as left 198 to 100, gives -98 and also splits.
                    If Math.Abs(leftlen - rightlen) < 10 Then
                        Dim dr As Data.DataRow = dt.Rows.Add
                        id += 1
                        dr("id") = id
                        dr("rdfid") = rsOdbc("fid")
                        dr("gsstreet") = rsOdbc("fullname")
                        dr("gscity") = rsOdbc("city")
                        dr("gszip") = rsOdbc("zipcode")
                        dr("gscounty") = rsOdbc("county")
                        dr("gsesn") = rsOdbc("esn")
                        dr("low") = rsOdbc("low")
                        dr("high") = rsOdbc("high")
                        dr("reversed") = rsOdbc("reversed")
                        ' OE marks a row that stands for both sides; Low and High keep the
                        ' segment-wide source values.
                        dr("oddeven") = "OE"
                        dr("oddevenl") = rsOdbc("oddevenl")
                        dr("oddevenr") = rsOdbc("oddevenr")
                        ' Each side's range is stored low first, whatever order the source holds
                        ' it in, so later range checks can rely on from <= to.
                        If rsOdbc("lfrom") > rsOdbc("lto") Then
                            dr("lfrom") = rsOdbc("lto")
                            dr("lto") = rsOdbc("lfrom")
                        Else
                            dr("lfrom") = rsOdbc("lfrom")
                            dr("lto") = rsOdbc("lto")
                        End If
                        If rsOdbc("rfrom") > rsOdbc("rto") Then
                            dr("rfrom") = rsOdbc("rto")
                            dr("rto") = rsOdbc("rfrom")
                        Else
                            dr("rfrom") = rsOdbc("rfrom")
                            dr("rto") = rsOdbc("rto")
                        End If
                        dr("length") = rsOdbc("length")
                        ' The segment start is converted by m_gc and read back from ptX and ptY;
                        ' DoWork reuses these coordinates for the first point of the segment.
                        Dim ptX As Double = rsOdbc("x1")
                        Dim ptY As Double = rsOdbc("y1")
                        m_gc.ConvertXY(ptX, ptY)
                        dr("xlong") = ptX
                        dr("ylat") = ptY
                    Else
                        Dim dr As Data.DataRow = dt.Rows.Add
                        id += 1
                        dr("id") = id
                        dr("rdfid") = rsOdbc("fid")
                        dr("gsstreet") = rsOdbc("fullname")
                        dr("gscity") = rsOdbc("city")
                        dr("gszip") = rsOdbc("zipcode")
                        dr("gscounty") = rsOdbc("county")
                        dr("gsesn") = rsOdbc("esn")
                        dr("low") = rsOdbc("low")
                        dr("high") = rsOdbc("high")
                        ' Split branch, left side: X marks a side whose lfrom is 0, otherwise the
                        ' left parity code is copied.
                        If rsOdbc("lfrom") = 0 Then
                            dr("oddeven") = "X"
                        Else
                            dr("oddeven") = rsOdbc("oddevenl")
                        End If
                        dr("reversed") = rsOdbc("reversed")
                        dr("oddevenl") = rsOdbc("oddevenl")
                        dr("oddevenr") = rsOdbc("oddevenr")
                        If rsOdbc("lfrom") > rsOdbc("lto") Then
                            dr("lfrom") = rsOdbc("lto")
                            dr("lto") = rsOdbc("lfrom")
                        Else
                            dr("lfrom") = rsOdbc("lfrom")
                            dr("lto") = rsOdbc("lto")
                        End If
                        If rsOdbc("rfrom") > rsOdbc("rto") Then
                            dr("rfrom") = rsOdbc("rto")
                            dr("rto") = rsOdbc("rfrom")
                        Else
                            dr("rfrom") = rsOdbc("rfrom")
                            dr("rto") = rsOdbc("rto")
                        End If
                        ' Low and High are replaced by the sorted left range, so searches and
                        ' interpolation use this side's numbers rather than the segment-wide ones.
                        dr("low") = dr("lfrom")
                        dr("high") = dr("lto")
                        dr("length") = rsOdbc("length")
                        Dim ptX As Double = rsOdbc("x1")
                        Dim ptY As Double = rsOdbc("y1")
                        m_gc.ConvertXY(ptX, ptY)
                        dr("xlong") = ptX
                        dr("ylat") = ptY


                        ' Second row, for the right side of the same segment, with its own id.
                        Dim dr2 As Data.DataRow = dt.Rows.Add
                        id += 1
                        dr2("id") = id
                        ' The offset keeps this rdfid distinct from the left row's; DoWork strips
                        ' it to query pnts but keeps it on the POINTS rows it writes.
                        dr2("rdfid") = 9000000 + rsOdbc("fid")
                        dr2("gsstreet") = rsOdbc("fullname")
                        dr2("gscity") = rsOdbc("city")
                        dr2("gszip") = rsOdbc("zipcode")
                        dr2("gscounty") = rsOdbc("county")
                        dr2("gsesn") = rsOdbc("esn")
                        dr2("low") = rsOdbc("low")
                        dr2("high") = rsOdbc("high")
                        ' X when rfrom is 0, otherwise the right parity code.
                        If rsOdbc("rfrom") = 0 Then
                            dr2("oddeven") = "X"
                        Else
                            dr2("oddeven") = rsOdbc("oddevenr")
                        End If
                        dr2("reversed") = rsOdbc("reversed")
                        dr2("oddevenl") = rsOdbc("oddevenl")
                        dr2("oddevenr") = rsOdbc("oddevenr")
                        If rsOdbc("lfrom") > rsOdbc("lto") Then
                            dr2("lfrom") = rsOdbc("lto")
                            dr2("lto") = rsOdbc("lfrom")
                        Else
                            dr2("lfrom") = rsOdbc("lfrom")
                            dr2("lto") = rsOdbc("lto")
                        End If
                        If rsOdbc("rfrom") > rsOdbc("rto") Then
                            dr2("rfrom") = rsOdbc("rto")
                            dr2("rto") = rsOdbc("rfrom")
                        Else
                            dr2("rfrom") = rsOdbc("rfrom")
                            dr2("rto") = rsOdbc("rto")
                        End If
                        ' Low and High become the sorted right range; for example, rfrom 199 and
                        ' rto 101 give Low 101 and High 199.
                        dr2("low") = dr2("rfrom")
                        dr2("high") = dr2("rto")
                        dr2("length") = rsOdbc("length")
                        ptX = rsOdbc("x1")
                        ptY = rsOdbc("y1")
                        m_gc.ConvertXY(ptX, ptY)
                        dr2("xlong") = ptX
                        dr2("ylat") = ptY

                    End If
                End While
            End If
            ' Intersection rows come from the inter table, with ids restarting at 1 and their
            ' points converted the same way.
            rsOdbc = modGetOdbcDataReader(m_GSEStr, "select id, location, street1, street2, city, state, county, zipcode, x1, y1 from inter", "roadslayer", "DB_PASSWORD_PLACEHOLDER")
            If Not rsOdbc Is Nothing Then

                id = 0
                While rsOdbc.Read()
                    Dim dr As Data.DataRow = dti.Rows.Add
                    id += 1
                    dr("id") = id
                    dr("gsstreet") = rsOdbc("location")
                    dr("street1") = rsOdbc("street1")
                    dr("street2") = rsOdbc("street2")
                    dr("gscity") = rsOdbc("city")
                    dr("gszip") = rsOdbc("zipcode")
                    dr("gscounty") = rsOdbc("county")
                    Dim ptX As Double = rsOdbc("x1")
                    Dim ptY As Double = rsOdbc("y1")
                    m_gc.ConvertXY(ptX, ptY)
                    dr("xlong") = ptX
                    dr("ylat") = ptY
                End While
            End If

        Catch ex As Exception
            ' Any failure in either query or in filling rows lands here; m_DS keeps whatever rows
            ' were added before the error.
            MsgBox(ex.Message)
            Return False
        End Try
        Return True
    End Function
    ''' <summary>
    ''' Prepares the worker and starts DoWork on a thread-pool thread; completion is handled in
    ''' RunWorkerCompleted.
    ''' </summary>
    Private Sub GetLatLng()
        m_Worker.WorkerReportsProgress = True
        m_Worker.WorkerSupportsCancellation = True
        m_Worker.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Turns each FIDS row into a run of POINTS rows. The first row sits at the segment start with
    ''' the Low number, then one row follows for each pnts vertex, with its house number
    ''' interpolated from its distance along the segment. The grids keep their earlier binding until
    ''' RunWorkerCompleted rebinds them to these tables.
    ''' </summary>
    Private Sub m_Worker_DoWork(sender As Object, e As DoWorkEventArgs) Handles m_Worker.DoWork
        Dim dtfid As Data.DataTable = m_DS.Tables(1)
        Dim dtp As Data.DataTable = m_DS.Tables(0)
        ' POINTS ids start at 0 here and run on across all segments.
        Dim idstr As Integer = 0
        Dim Count As Integer = 0
        Dim sw As Stopwatch = New Stopwatch()

        ' BuildXMLBase2 leaves POINTS empty, so this clear matters only when the table already
        ' holds rows.
        dtp.Rows.Clear()
        Try
            For Each FIDRow As Data.DataRow In dtfid.Rows
                ' Reported before Count advances, so 4 segments give 0, 25, 50 and 75; the body
                ' never runs on an empty FIDS table, so the division never sees 0 rows.
                m_Worker.ReportProgress(CInt((Count / m_DS.Tables(1).Rows.Count * 100)))
                Count += 1
                Dim fid As Integer = CInt(FIDRow("rdfid"))
                ' Subtracting restores the roadslayer fid that pnts is keyed on; for example,
                ' 9000123 becomes 123.
                If fid > 9000000 Then
                    fid = fid - 9000000
                End If
                ' A zero or missing length makes the ratio infinite or NaN. The Integer conversion
                ' then throws, and the outer Catch ends the whole pass and hands the error on to
                ' RunWorkerCompleted.
                Dim len As Double = FIDRow("length")
                Dim m_GSEStr As String = CheckforSlash(g_RootWebIDPath) & "GeoSearchLayers\" & "AddressGeoSearch.gse"
                Dim query As String
                Dim rsOdbc As Data.DataTableReader
                ' Y walks the segment's vertices from the last pid back to the first, adding up
                ' distance as it goes.
                If FIDRow("reversed").ToString.ToUpper = "Y" Then
                    query = "select * from pnts where fid = " & Format(fid, "") & " order by pid desc"
                    rsOdbc = modGetOdbcDataReader(m_GSEStr, query, "PNTS", "DB_PASSWORD_PLACEHOLDER")
                    ' One retry after a one-second busy wait on the Stopwatch, during which the
                    ' thread spins; if the retry also returns Nothing, this branch adds no POINTS
                    ' rows for the segment.
                    If rsOdbc Is Nothing Then
                        sw.Reset()
                        sw.Start()
                        While sw.ElapsedMilliseconds < 1000
                        End While
                        sw.Reset()
                        rsOdbc = modGetOdbcDataReader(m_GSEStr, query, "PNTS", "DB_PASSWORD_PLACEHOLDER")
                    End If
                    If rsOdbc IsNot Nothing Then
                        ' First point of the segment: the converted segment start carrying the Low
                        ' number.
                        Dim dr1 As Data.DataRow = dtp.Rows.Add
                        dr1("id") = idstr
                        dr1("rdfid") = FIDRow("rdfid")
                        dr1("gsstreet") = FIDRow("gsstreet")
                        dr1("gscity") = FIDRow("gscity")
                        dr1("gszip") = FIDRow("gszip")
                        dr1("gscounty") = FIDRow("gscounty")
                        dr1("gsesn") = FIDRow("gsesn")
                        dr1("gsnum") = FIDRow("low")
                        dr1("xlong") = FIDRow("xlong")
                        dr1("ylat") = FIDRow("ylat")
                        idstr += 1
                        Dim sta As Double = 0
                        While rsOdbc.Read()
                            dr1 = dtp.Rows.Add
                            ' Running distance in reverse order. With length 500, Low 100, High
                            ' 200 and len values 100 then 150, the stations are 100 and 250, the
                            ' ratios 0.2 and 0.5, and the numbers 120 and 150.
                            sta = sta + rsOdbc("len")
                            Dim d As Double = sta / len
                            ' Assigning the Double to an Integer rounds to the nearest whole
                            ' number, with halves going to the even one: 150.5 becomes 150 and
                            ' 151.5 becomes 152.
                            Dim numnum As Integer = FIDRow("low") + (d * (FIDRow("high") - FIDRow("low")))
                            ' The reverse walk places each point at the vertex's x1, y1.
                            Dim ptX As Double = rsOdbc("x1")
                            Dim ptY As Double = rsOdbc("y1")
                            m_gc.ConvertXY(ptX, ptY)
                            dr1("id") = idstr
                            dr1("xlong") = ptX
                            dr1("ylat") = ptY
                            dr1("rdfid") = FIDRow("rdfid")
                            dr1("gsstreet") = FIDRow("gsstreet")
                            dr1("gscity") = FIDRow("gscity")
                            dr1("gszip") = FIDRow("gszip")
                            dr1("gscounty") = FIDRow("gscounty")
                            dr1("gsesn") = FIDRow("gsesn")
                            dr1("gsnum") = numnum
                            idstr += 1
                        End While
                    End If
                Else
                    ' Forward walk in pid order; here each pnts row supplies its own station in
                    ' sta, rather than a running sum.
                    query = "select * from pnts where fid = " & Format(fid, "") & " order by pid"
                    rsOdbc = modGetOdbcDataReader(m_GSEStr, query, "PNTS", "DB_PASSWORD_PLACEHOLDER")
                    ' Same single retry after a one-second spin as the reverse branch.
                    If rsOdbc Is Nothing Then
                        sw.Reset()
                        sw.Start()
                        While sw.ElapsedMilliseconds < 1000
                        End While
                        sw.Reset()
                        rsOdbc = modGetOdbcDataReader(m_GSEStr, query, "PNTS", "DB_PASSWORD_PLACEHOLDER")
                    End If
                    If rsOdbc IsNot Nothing Then
                        Dim dr1 As Data.DataRow = dtp.Rows.Add
                        dr1("id") = idstr
                        dr1("rdfid") = FIDRow("rdfid")
                        dr1("gsstreet") = FIDRow("gsstreet")
                        dr1("gscity") = FIDRow("gscity")
                        dr1("gszip") = FIDRow("gszip")
                        dr1("gscounty") = FIDRow("gscounty")
                        dr1("gsesn") = FIDRow("gsesn")
                        dr1("gsnum") = FIDRow("low")
                        dr1("xlong") = FIDRow("xlong")
                        dr1("ylat") = FIDRow("ylat")
                        idstr += 1
                        Dim sta As Double
                        While rsOdbc.Read()
                            dr1 = dtp.Rows.Add
                            ' Ratio of station to segment length: sta 250 on a 500 segment with
                            ' Low 100 and High 200 gives 0.5 and number 150.
                            sta = rsOdbc("sta") / len
                            Dim numnum As Integer = FIDRow("low") + (sta * (FIDRow("high") - FIDRow("low")))
                            ' The forward walk places each point at the vertex's x2, y2.
                            Dim ptX As Double = rsOdbc("x2")
                            Dim ptY As Double = rsOdbc("y2")
                            m_gc.ConvertXY(ptX, ptY)
                            dr1("id") = idstr
                            dr1("xlong") = ptX
                            dr1("ylat") = ptY
                            dr1("rdfid") = FIDRow("rdfid")
                            dr1("gsstreet") = FIDRow("gsstreet")
                            dr1("gscity") = FIDRow("gscity")
                            dr1("gszip") = FIDRow("gszip")
                            dr1("gscounty") = FIDRow("gscounty")
                            dr1("gsesn") = FIDRow("gsesn")
                            dr1("gsnum") = numnum
                            idstr += 1
                        End While
                    Else
                        ' With no reader after the retry, the forward branch calls Debugger.Break
                        ' and adds no POINTS rows for this segment.
                        Debugger.Break()
                    End If
                End If
                ' Drops the reader and forces a full collection after each segment, before the
                ' next query.
                rsOdbc = Nothing
                GC.Collect()
            Next
        Catch ex As Exception
            Throw
        End Try

    End Sub

    Private Sub m_Worker_ProgressChanged(sender As Object, e As ProgressChangedEventArgs) Handles m_Worker.ProgressChanged
        ' Raised on the UI thread that started the worker, so the bar is set directly; DoWork
        ' sends values from 0 up to below 100.
        ProgressBar1.Value = e.ProgressPercentage
    End Sub

    ''' <summary>
    ''' Runs on the UI thread once DoWork returns. A pass that failed is shown and saves nothing, so
    ''' the search file keeps its last good build.
    ''' </summary>
    Private Sub m_Worker_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles m_Worker.RunWorkerCompleted
        If e.Error IsNot Nothing Then
            MsgBox(e.Error.Message)
        Else
            ' Written with its schema so the constructor and Button2_Click get typed columns back
            ' through ReadSchema; the name is the fixed ComboBox1 text.
            m_DS.WriteXml(g_RootWebIDPath & "\GeoSearchLayers\" & ComboBox1.Text, XmlWriteMode.WriteSchema)
        End If
        ' Re-enabled on both outcomes, so another build can start.
        Button1.Enabled = True
        ShowWorkingGo(False, "")
        ' Rebinding shows the new tables, including a partly filled POINTS when the pass failed.
        DataGridView1.DataSource = m_DS.Tables(0)
        DataGridView2.DataSource = m_DS.Tables(1)
        DataGridView3.DataSource = m_DS.Tables(2)

        ' Start and finish times of the run, one per line.
        MsgBox(m_Start & ControlChars.CrLf & Date.Now.ToString)
    End Sub

    ''' <summary>
    ''' Looks up a house number on a street in the saved file rather than in m_DS, so it sees only
    ''' the last successful save.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ListBox1.Items.Clear()
        If IO.File.Exists(g_RootWebIDPath & "\GeoSearchLayers\GeoSyncGO.rdsearch.xml") Then
            ' Input is split on single spaces: the first token must be an integer house number and
            ' the second is the street prefix. Later tokens are ignored, so 130 MAIN ST searches
            ' for streets starting with main. Fewer than two tokens, or a non-numeric first one,
            ' throws on the UI thread.
            Dim parmValues() As String = TextBox2.Text.Split(" ")
            Dim number As Integer = CInt(parmValues(0))
            Dim m_sourceDS As New DataSet
            m_sourceDS.ReadXml(g_RootWebIDPath & "\GeoSearchLayers\GeoSyncGO.rdsearch.xml", XmlReadMode.ReadSchema)
            ' The house number must satisfy low <= number <= high. With low 100 and high 200,
            ' numbers 100 to 200 match.
            Dim m_SelectedFids = From m_FidRows In m_sourceDS.Tables("fids").Rows _
            Where (m_FidRows("GsStreet").ToString.ToLower.StartsWith(parmValues(1).ToLower) And number >= m_FidRows("low") And number <= m_FidRows("high"))

            ' Each match is either a whole segment (OE) or one side; its points are the POINTS
            ' rows sharing its rdfid, offset included, so a side sees only its own points.
            For Each rfid As DataRow In m_SelectedFids
                Dim rdfid As String = rfid("rdfid")
                Dim m_SelectedPoints = From m_pointRows In m_sourceDS.Tables("points").Rows _
                    Where (m_pointRows("rdfid") = rdfid)

                ' Points are visited in the order DoWork wrote them. The first point numbered
                ' above the query is listed and ends the loop, while an exact match is listed and
                ' the loop goes on. With points 100, 120, 150 and 200, a query for 130 lists the
                ' 150 point, and a query for 120 lists both the 120 and the 150 points.
                For Each rpnt As DataRow In m_SelectedPoints
                    If number < rpnt("gsnum") Then
                        ' Each result reads the queried number, the street and the point as
                        ' [lat,long].
                        Dim res As String = number.ToString & " " & rpnt("gsstreet") & "[" & rpnt("ylat") & "," & rpnt("xlong") & "]"
                        ListBox1.Items.Add(res)
                        Exit For
                    ElseIf number = rpnt("gsnum") Then
                        Dim res As String = number.ToString & " " & rpnt("gsstreet") & "[" & rpnt("ylat") & "," & rpnt("xlong") & "]"
                        ListBox1.Items.Add(res)
                    End If
                Next
            Next
        End If
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click

    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click

    End Sub
End Class
