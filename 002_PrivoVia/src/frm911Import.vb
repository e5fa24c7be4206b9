' Sends a project's road and address data to an ODBC database and to an external export tools
' program. Connect (Button1) finds the ODBC entry, checks the local roads MDB, builds the shared
' coordinate transformer and makes every muid_g unique. A successful Connect enables Update
' (Button2), which pushes roads and matches rows by muid_g. The mapping buttons (Button3, Button6)
' list the roadslayer and xgstructures columns in a grid. The export buttons (Button4, Button7)
' turn the edited mapping into a DBF, an XML copy of the mapping and a field ini, then run the
' tools program with a temporary command ini; every path comes from m_Root, set at load.
Imports System.Data.OleDb
Imports System.Data.Odbc
Imports System.IO

Partial Public Class frm911Import

    ''' <summary>
    ''' Per-user project data folder built at load. Every tools path (DBFs, mapping XML, ini files)
    ''' is built from it, so it must be set before any export button is used.
    ''' </summary>
    Private m_Root As String
    ''' <summary>
    ''' Coordinate transformer created by Connect and read by ReadShapePoints. Connect resets it to
    ''' Nothing first, and Update refuses to run while it is Nothing.
    ''' </summary>
    Private m_Transformer As clsEPSG9802 = Nothing
    ''' <summary>
    ''' ODBC entry chosen by DSN match. Connect and both mapping buttons overwrite it on each run.
    ''' </summary>
    Private m_ODBC As ODBCConnection
    ''' <summary>
    ''' Road mapping table shown in DataGridView1. The grid is bound to its only table, so grid
    ''' edits to ExportName land here, and Button4 writes them out.
    ''' </summary>
    Private m_RdsDS As DataSet = Nothing
    ''' <summary>
    ''' Address counterpart of m_RdsDS, bound to DataGridView2 and written by Button7.
    ''' </summary>
    Private m_AdrDS As DataSet = Nothing
    ''' <summary>
    ''' Full path of the tools program, or "" when neither install location has it.
    ''' </summary>
    Private m_GsProgram As String = ""
    ''' <summary>
    ''' Set by Connect when the local roads table has a muid_g column. Update will not run while it
    ''' is False.
    ''' </summary>
    Private FNDMuidg As Boolean = False

    Public Sub New()
        InitializeComponent()
        ' Button2_Click has no Handles clause, so this line is its only wiring; removing it leaves
        ' the Update button dead.
        AddHandler Button2.Click, AddressOf Button2_Click
    End Sub

    ''' <summary>
    ''' Builds m_Root from the project root read from the shared ini plus the user id, then fills
    ''' the three path boxes. It looks for the tools program first under the 32-bit Program Files
    ''' folder, then under the plain one. Any exception is swallowed, leaving whatever was set
    ''' before it.
    ''' </summary>
    Private Sub frm911Import_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Dim mpath As String = "C:\Program Files (x86)\IxtaVik\GeoSync Go Pro911\GSGOPro911Tools.exe"
            Dim mroot As String = ReadINI("c:\_XGPersonalLayers\Common\GsPro911Tools\GSPro911.ini", "[PROJECTROOT]")
            mroot = mroot & "\" & g_Blob.GoUser.GoUID & "\_CurrentProject\Data\XGAPP_PRO911"
            m_Root = mroot
            txtXGRoads.Text = mroot & "\XG_Roads.mdb"
            txtExportRds.Text = mroot & "\_tools\rds.dbf"
            TextBox1.Text = mroot & "\_tools\adr.dbf"
            m_GsProgram = ""
            If System.IO.File.Exists(mpath) Then
                m_GsProgram = mpath
            Else
                mpath = "C:\Program Files\IxtaVik\GeoSync Go Pro911\GSGOPro911Tools.exe"
                If System.IO.File.Exists(mpath) Then
                    m_GsProgram = mpath
                End If
            End If
            ' This is only a warning; the form stays usable and the export buttons still try to
            ' start m_GsProgram.
            If m_GsProgram = "" Then
                g_Form.ShowMessage2(False, "Cannot find GSGOPro911Tools.exe - Export will not work.")
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Connect runs its checks in order, stops at the first failure and logs each step to ListBox1.
    ''' Button2 is enabled only when every check passes and no duplicate muid_g remains after
    ''' repair.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ShowWorkingGo(True, "Checking Connection")
        Application.DoEvents()
        Try
            Dim odbcFound As Boolean = False
            ' Both resets mean a failed or partial Connect leaves Update refusing to run.
            m_Transformer = Nothing
            Button2.Enabled = False
            With ListBox1
                .Items.Clear()
                .Items.Add("Start Connect Test...")
                odbcFound = False
                ' There is no Exit For, so when several entries match, the last one in g_ODBCList
                ' wins.
                For Each mOdbc As ODBCConnection In g_ODBCList
                    If (mOdbc.DSN.ToLower = "gsgocmcloud") Then
                        odbcFound = True
                        m_ODBC = mOdbc
                    End If
                Next
                If odbcFound Then
                    .Items.Add("ODBC information found...")
                Else
                    .Items.Add("Could not find ODBC information...")
                    .Items.Add("FAILED")
                    Exit Sub
                End If
                Dim mds As DataSet
                mds = modGetOdbcDataSet(txtXGRoads.Text, "select * from RoadsLayer", "RoadsLayer", "")
                Dim mtbl As DataTable
                If Not mds Is Nothing Then
                    mtbl = mds.Tables(0)
                    .Items.Add("Connected to XGRoads Successfully...")
                Else
                    .Items.Add("Unable to connect to Roadslayer table...")
                    .Items.Add("FAILED")
                    Exit Sub
                End If
                If System.IO.File.Exists(txtXGRoads.Text) Then
                    .Items.Add("Layer File Found")
                Else
                    .Items.Add("Layer File NOT Found")
                    .Items.Add("FAILED")
                    Exit Sub
                End If
                ' The transformer must be ready before Update, since ReadShapePoints feeds every
                ' shape point through it.
                m_Transformer = New clsEPSG9802()
                With m_Transformer
                    .ReadKY1Z()
                End With
                If Not m_Transformer Is Nothing Then
                    .Items.Add("Transformer created: " & m_Transformer.PrjName)
                End If
                mds = Nothing
                mds = modGetOdbcDataSet(txtXGRoads.Text, "select * from roadslayer", "roadslayer", "")
                If Not mds Is Nothing Then
                    Dim mdt As DataTable = mds.Tables(0)
                    .Items.Add("Connected to Layer Attributes Successfully...")
                    .Items.Add(mdt.Rows.Count.ToString & " Records Found")
                    ' A missing column does not stop Connect. The duplicate queries then fail and
                    ' count 0, so Button2 is enabled, but Update still refuses because FNDMuidg is
                    ' False.
                    If DataTableColumnExists(mdt, "muid_g") Then
                        .Items.Add("MUID_G Found")
                        FNDMuidg = True
                    Else
                        .Items.Add("MUID_G NOT Found")
                        FNDMuidg = False
                    End If
                    Dim mCnt As Integer = 0
                    ' This count is taken before repair and is for the log only; the recount after
                    ' RepairMUIDG decides success.
                    .Items.Add(MUIDGDuplicateCnt.ToString & " MUID_G Duplicates Found")
                    .Items.Add("Running MUID_G Repair")
                    RepairMUIDG()
                    mCnt = MUIDGDuplicateCnt()
                    .Items.Add(CStr(mCnt) & " MUID_G Duplicates Found")
                    ' Update matches rows by muid_g alone, so this check keeps one local road per
                    ' key.
                    If mCnt > 0 Then
                        .Items.Add("Duplicate MUID_G - Connection Failed")
                        Exit Sub
                    End If
                    .Items.Add("Connection successful...")
                    Button2.Enabled = True
                Else
                    .Items.Add("Unable to connect to Layer Attributes...")
                    .Items.Add("FAILED")
                    Exit Sub
                End If
            End With


        Catch ex As Exception
            ' Button2 is enabled only as the last step of the try, so any exception leaves it
            ' disabled.
            ListBox1.Items.Add("Error:" & ex.Message)
            ListBox1.Items.Add("FAILED")
        Finally
            ShowWorkingGo(False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Update: copies the roads of XG_Roads.mdb into the roadslayer table of the GsGoCMCloud
    ''' connection Connect found. Roads are matched by muid_g, which Connect made unique: a known
    ''' road is updated, a new one added. Columns of the same name are copied; the MDB shape (state
    ''' plane) becomes the latitude/longitude polyline of the geometry column through Connect's
    ''' transformer, and its length in the projection's feet becomes gslength.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ShowWorkingGo(True, "Updating Roads")
        Application.DoEvents()
        Try
            With ListBox1
                .Items.Add("Start Update...")
                Dim msrc As DataSet = modGetOdbcDataSet(txtXGRoads.Text, "select * from roadslayer", "roadslayer", "")
                ' This passes when the latest Connect got past the transformer step and saw a
                ' muid_g column. The local table is reread here, so edits made since Connect are
                ' included.
                If msrc Is Nothing Or m_Transformer Is Nothing Or Not FNDMuidg Then
                    .Items.Add("Unable to read XG_Roads.mdb - run Connect first")
                    .Items.Add("FAILED")
                    Exit Sub
                End If
                Dim madt As New OdbcDataAdapter
                ' The adapter opens and closes this connection itself in Fill and Update. The
                ' command builder below derives its insert and update commands from this select.
                madt.SelectCommand = New OdbcCommand("select * from roadslayer", New Odbc.OdbcConnection(GetConnectionString(m_ODBC.CS)))
                Dim mdsDst As New DataSet
                madt.Fill(mdsDst, "roadslayer")
                Dim cb As New OdbcCommandBuilder(madt)
                Dim mdt As DataTable = mdsDst.Tables(0)
                ' Index of remote rows by lowercased muid_g, so matching ignores case; if two
                ' remote rows share a key, the later one is updated. Rows added during this run
                ' are not put in the index.
                Dim mRows As New Dictionary(Of String, DataRow)
                For Each mdr As DataRow In mdt.Rows
                    If Not IsDBNull(mdr("muid_g")) Then mRows(mdr("muid_g").ToString.ToLower) = mdr
                Next
                Dim mUpd As Integer = 0, mAdd As Integer = 0
                Dim mBytes As New clsToByteArray
                For Each msr As DataRow In msrc.Tables(0).Rows
                    ' Local roads without a muid_g are skipped entirely, neither updated nor
                    ' added.
                    If IsDBNull(msr("muid_g")) Then Continue For
                    Dim mdr As DataRow = Nothing
                    If mRows.TryGetValue(msr("muid_g").ToString.ToLower, mdr) Then
                        mUpd += 1
                    Else
                        mdr = mdt.NewRow
                        mdt.Rows.Add(mdr)
                        mAdd += 1
                    End If
                    For Each mCol As DataColumn In mdt.Columns
                        Select Case mCol.ColumnName.ToLower
                            ' These three are never copied by name. Geometry and gslength are
                            ' computed from the shape below, and gsid keeps whatever the remote
                            ' row holds.
                            Case "gsid", "geometry", "gslength"
                            Case Else
                                ' DataColumnCollection.Contains ignores case, so a remote column
                                ' is filled from a local one whose name differs only in case.
                                If msrc.Tables(0).Columns.Contains(mCol.ColumnName) Then mdr(mCol) = msr(mCol.ColumnName)
                        End Select
                    Next
                    If msrc.Tables(0).Columns.Contains("shape") AndAlso Not IsDBNull(msr("shape")) Then
                        ' If the shape cannot be parsed, geometry and gslength keep their earlier
                        ' values; for an added row they stay null.
                        Dim mPts() As PointF = ReadShapePoints(msr("shape"), mdr)
                        If Not mPts Is Nothing Then mdr("geometry") = mBytes.PointstoXML(mPts, "polyline")
                    End If
                    ' These are stamped on every matched or added row, so even unchanged roads
                    ' count as updated.
                    mdr("lastupdated") = Date.Now
                    mdr("lasteditor") = My.Computer.Name
                Next
                ' One Update call sends every change, so an exception before it leaves the remote
                ' table untouched.
                madt.Update(mdsDst, "roadslayer")
                .Items.Add(mUpd.ToString & " Roads Updated, " & mAdd.ToString & " Roads Added")
                .Items.Add("Update complete")
            End With
        Catch ex As Exception
            ListBox1.Items.Add("Error:" & ex.Message)
            ListBox1.Items.Add("FAILED")
        Finally
            ShowWorkingGo(False, "")
        End Try
    End Sub

    ''' <summary>
    ''' The points of a shape record (type, box, part count, point count, parts, X/Y doubles) turned
    ''' to longitude/latitude by m_Transformer; the record's length in projection units goes to
    ''' argRow's gslength. Nothing for a record that cannot be read.
    ''' </summary>
    Private Function ReadShapePoints(ByVal argShape() As Byte, ByVal argRow As DataRow) As PointF()
        Try
            ' The layout as read is a 4-byte integer, 32 skipped bytes, the part count, the point
            ' count, 4 bytes per part, then two doubles per point, all little-endian. Example: one
            ' part with 2 points is 4+32+4+4+4+32 = 80 bytes.
            Dim mBR As New BinaryReader(New MemoryStream(argShape))
            mBR.ReadInt32()
            mBR.ReadBytes(32)
            Dim mParts As Integer = mBR.ReadInt32
            Dim mCnt As Integer = mBR.ReadInt32
            ' Part entries are skipped, so all parts are read as one run of points.
            mBR.ReadBytes(4 * mParts)
            ' A point count of 0 gives an empty array and a gslength of 0.
            Dim mPts(mCnt - 1) As PointF
            Dim mLen As Double = 0, mX0 As Double = 0, mY0 As Double = 0
            For i As Integer = 0 To mCnt - 1
                Dim mX As Double = mBR.ReadDouble
                Dim mY As Double = mBR.ReadDouble
                ' The length is the sum of straight steps in source units, including the step from
                ' the end of one part to the start of the next. Example: (0,0), (3,4), (3,10)
                ' gives 5 + 6 = 11.
                If i > 0 Then mLen += Math.Sqrt((mX - mX0) ^ 2 + (mY - mY0) ^ 2)
                mX0 = mX
                mY0 = mY
                ' X and Y must both be set before Reverse, and Lng/Lat read after it; the shared
                ' transformer holds only the latest point.
                m_Transformer.X = mX
                m_Transformer.Y = mY
                m_Transformer.Reverse()
                ' PointF holds Single values, so each coordinate is narrowed from Double here.
                mPts(i) = New PointF(m_Transformer.Lng, m_Transformer.Lat)
            Next
            argRow("gslength") = mLen
            Return mPts
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Deletes every row of argTable through its own connection. An error is logged to ListBox1 and
    ''' reported as False; success gives True.
    ''' </summary>
    Private Function ClearODBCTable(ByVal argConnString As String, ByVal argTable As String) As Boolean
        Dim mcommand As New OdbcDataAdapter
        Dim mconnect As Odbc.OdbcConnection
        mconnect = New Odbc.OdbcConnection(argConnString)
        Try
            mconnect.Open()
            mcommand.DeleteCommand = mconnect.CreateCommand()
            mcommand.DeleteCommand.CommandText = "delete from " & argTable
            mcommand.DeleteCommand.ExecuteNonQuery()
            mconnect.Close()
            mconnect.Dispose()
        Catch ex As Exception
            ListBox1.Items.Add("Clear Error: " & ex.Message)
            Return False
        End Try
        Return True
    End Function
    ''' <summary>
    ''' Counts the muid_g values held by more than one row of the local roads table, leaving nulls
    ''' out. Example: a, a, b, c, c, c gives 2. Any failure, such as a missing muid_g column,
    ''' returns 0, so 0 alone does not prove the table was read.
    ''' </summary>
    Private Function MUIDGDuplicateCnt() As Integer
        Try
            Dim mStr As String = ""
            Dim mRem As String = ""
            Dim mAdd As String = ""
            Dim mdsCnt As DataSet = modGetOdbcDataSet(txtXGRoads.Text, "Select  muid_g, count(objectid) as cnt from roadslayer group by muid_g having count(objectid) > 1;", "fullname", "")
            Dim mdsUpd As New DataSet
            Dim mContainer As New List(Of String)
            If (mdsCnt.Tables(0).Rows.Count > 0) Then
                For Each mdr As DataRow In mdsCnt.Tables(0).Rows
                    If Not IsDBNull(mdr("muid_g")) Then
                        mContainer.Add(mdr("muid_g"))
                    End If
                Next
            End If
            Return mContainer.Count

        Catch ex As Exception
        End Try
        Return 0
    End Function
    ''' <summary>
    ''' Gives a new GUID to every row whose trimmed muid_g is null, shorter than 5 characters, or
    ''' one of the duplicated values (compared without case). Every row sharing a value is
    ''' renumbered, not just the extras. Example: "road-1", "road-1", "ab", "road-2" end with three
    ''' new GUIDs and "road-2" kept. Errors are swallowed; Connect's recount shows whether it
    ''' worked.
    ''' </summary>
    Private Sub RepairMUIDG()
        Try
            Dim mStr As String = ""
            Dim mRem As String = ""
            Dim mAdd As String = ""
            Dim mdsCnt As DataSet = modGetOdbcDataSet(txtXGRoads.Text, "Select  muid_g, count(objectid) as cnt from roadslayer group by muid_g having count(objectid) > 1;", "fullname", "")
            Dim mdsUpd As New DataSet
            Dim mContainer As New List(Of String)
            Dim mdr As DataRow
            If (mdsCnt.Tables(0).Rows.Count > 0) Then
                For Each mdr In mdsCnt.Tables(0).Rows
                    If Not IsDBNull(mdr("muid_g")) Then
                        mContainer.Add(mdr("muid_g"))
                    End If
                Next
            End If
            Dim madt As New OdbcDataAdapter
            ' Only these two columns are loaded and written back to the local table.
            madt.SelectCommand = New OdbcCommand("Select objectid, muid_g from Roadslayer", New Odbc.OdbcConnection(GetConnectionString(txtXGRoads.Text)))
            ' "xgstructures" is only the DataSet table name here; Fill and Update must use the
            ' same name.
            madt.Fill(mdsUpd, "xgstructures")
            Dim cb As New OdbcCommandBuilder(madt)
            Dim mdt As DataTable = mdsUpd.Tables(0)
            Dim mCnt As Integer = mdt.Rows.Count
            Dim mPos As Integer
            Dim mReplace As String
            For mPos = 0 To mdt.Rows.Count - 1
                mdr = mdt.Rows(mPos)
                mStr = ""
                If Not IsDBNull(mdr("muid_g")) Then
                    mStr = mdr("muid_g").ToString.Trim
                Else
                    mStr = ""
                End If
                For Each mItem As String In mContainer
                    If mItem.ToLower = mStr.ToLower Then
                        mStr = ""
                        Exit For
                    End If
                Next
                ' A GUID string is 36 characters, so a row renumbered here passes this test on the
                ' next run.
                If mStr.Length < 5 Then
                    mdr("muid_g") = System.Guid.NewGuid.ToString()
                End If
            Next
            madt.Update(mdsUpd, "xgstructures")

        Catch ex As Exception
        End Try
        Return
    End Sub
    ''' <summary>
    ''' Returns the ExportName saved for a source field in a mapping XML written by Button4 or
    ''' Button7. Rows match on column 0 without case, column 3 is returned, and the last match wins.
    ''' A missing file, null export names and any read error give "".
    ''' </summary>
    Private Function FindColumnMatch(ByVal argXML As String, ByVal argMatch As String) As String
        FindColumnMatch = ""
        Try
            If File.Exists(argXML) Then
                Dim mds As New DataSet
                mds.ReadXml(argXML, XmlReadMode.ReadSchema)
                For Each mDr As DataRow In mds.Tables(0).Rows
                    If Not IsDBNull(mDr(3)) Then
                        If mDr(0).ToString.ToLower = argMatch.ToLower Then
                            FindColumnMatch = mDr(3)
                        End If
                    End If
                Next
            End If
        Catch ex As Exception

        End Try
        Return FindColumnMatch
    End Function
    ''' <summary>
    ''' Builds the road mapping grid from the schema of the ODBC roadslayer table. Each ExportName
    ''' is prefilled from rds.dbf.xml, so earlier choices survive a rebuild. Any exception is
    ''' swallowed and leaves the grid empty or partly filled.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Try
            Dim mfndGo As Boolean = False
            DataGridView1.DataSource = Nothing
            DataGridView1.Columns.Clear()
            DataGridView1.Rows.Clear()
            mfndGo = True
            For Each mOdbc As ODBCConnection In g_ODBCList
                If (mOdbc.DSN.ToLower = "gsgocmcloud") Then
                    mfndGo = True
                    m_ODBC = mOdbc
                End If
            Next
            With m_ODBC
                Dim mds As DataSet = modGetOdbcDataSetSchema(m_ODBC.CS, "Select * from roadslayer", "roadslayer", "")
                Dim mDSp As DataSet = New DataSet
                m_RdsDS = mDSp
                Dim mTbl As DataTable = mDSp.Tables.Add
                mTbl.Columns.Add("SourceField", GetType(String))
                mTbl.Columns.Add("DataType", GetType(String))
                mTbl.Columns.Add("MaxLength", GetType(String))
                mTbl.Columns.Add("ExportName", GetType(String))
                ' Caps typed ExportName values at 10 characters.
                mTbl.Columns.Item(3).MaxLength = 10
                Dim mDr As DataRow
                For Each mCol As DataColumn In mds.Tables(0).Columns
                    Select Case mCol.DataType.Name.ToLower
                        Case "string"
                            ' Strings are listed only with a length from 1 to 254. Other strings
                            ' and any type not named in these cases are left out of the mapping.
                            If mCol.MaxLength > 0 And mCol.MaxLength < 255 Then
                                mDr = mTbl.Rows.Add
                                mDr(0) = mCol.Caption
                                mDr(1) = mCol.DataType.Name
                                mDr(2) = mCol.MaxLength.ToString
                                mDr(3) = FindColumnMatch(m_Root & "\_tools\rds.dbf.xml", mDr(0))
                            End If
                        ' Numbers and dates get a blank MaxLength, since CreateDBF types them by
                        ' DataType alone.
                        Case "double", "int32", "datetime", "integer"
                            mDr = mTbl.Rows.Add
                            mDr(0) = mCol.Caption
                            mDr(1) = mCol.DataType.Name
                            mDr(2) = ""
                            mDr(3) = FindColumnMatch(m_Root & "\_tools\rds.dbf.xml", mDr(0))
                        Case Else

                    End Select
                Next
                DataGridView1.DataSource = mTbl
                DataGridView1.AllowUserToAddRows = False
                DataGridView1.AllowUserToDeleteRows = False
                ' Only ExportName stays editable. Because the grid is bound to the table, edits go
                ' straight into m_RdsDS.
                DataGridView1.Columns.Item(0).ReadOnly = True
                DataGridView1.Columns.Item(1).ReadOnly = True
                DataGridView1.Columns.Item(2).ReadOnly = True
                Button4.Enabled = True
            End With
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Replaces argFile with a new table whose columns are the grid rows with a non-empty
    ''' ExportName. Spaces become hyphens and brackets are stripped before the name is bracketed;
    ''' String columns become Char of their MaxLength, DateTime becomes Char(50) and anything else
    ''' Double. Example: "ST NAME" on a String of length 40 adds "[ST-NAME] Char(40),". Errors are
    ''' shown but not rethrown, so callers carry on.
    ''' </summary>
    Private Sub CreateDBF(ByVal argFile As String, ByVal argDBF As String, ByVal argGrid As DataGridView)
        Try

            Dim mFile As String = argFile
            ' The export buttons copy the old file to .bak before calling, so it can be deleted
            ' here.
            modGeoSyncGo.DeleteFile2(mFile)
            Dim mConnect = New OleDbConnection(modGeoSyncGo.GetConnectionString(mFile))
            mConnect.Open()
            Dim mSql As String = "create table " & argDBF & " ("
            Dim mPos As Integer = 1
            Dim mCol As String = ""
            For Each mDrG As DataGridViewRow In argGrid.Rows
                If Not IsDBNull(mDrG.Cells(3).Value) Then
                    If mDrG.Cells(3).Value <> "" Then
                        mCol = mDrG.Cells(3).Value
                        mCol = mCol.Replace(" ", "-")
                        mCol = mCol.Replace("[", "").Replace("]", "")
                        mCol = "[" & mCol & "]"
                        If mDrG.Cells(1).Value.ToString.ToLower = "string" Then
                            mSql = mSql & mCol & " Char(" & mDrG.Cells(2).Value & "),"
                        ElseIf mDrG.Cells(1).Value.ToString.ToLower = "datetime" Then
                            mSql = mSql & mCol & " Char(50),"
                        Else
                            mSql = mSql & mCol & " Double,"
                        End If
                        mPos = mPos + 1
                    End If
                End If
            Next
            ' Drops the comma after the last column before closing the list.
            mSql = mSql.TrimEnd(","c) & ")"
            Dim cmd = New OleDbCommand(mSql, mConnect)
            Try
                cmd.ExecuteNonQuery()
                cmd.Dispose()
                cmd = Nothing
            Catch ex As Exception
                modGeoSyncGo.ShowMessageGo(False, "Create DBF Error: " & ex.Message)
            End Try
            mConnect.Close()
            mConnect.Dispose()
            mConnect = Nothing
        Catch ex As Exception
            modGeoSyncGo.ShowMessageGo(False, "Create DBF Error: " & ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Road export: backs up rds.dbf, rebuilds it from the grid, saves the mapping XML that Button3
    ''' reads back and writes rds.ini. It then runs the tools program with a one-off command ini and
    ''' restores the old ini. It needs Button3 first, since m_RdsDS is set only there.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Try
            Dim dbfPath As String = m_Root & "\_tools\rds.dbf"
            If File.Exists(dbfPath) Then
                File.Copy(dbfPath, dbfPath & ".bak", True)
            End If
            CreateDBF(dbfPath, "rds.dbf", DataGridView1)
            m_RdsDS.WriteXml(dbfPath & ".xml", XmlWriteMode.WriteSchema)
            Dim iniText As String = ""
            For Each mDr As DataRow In m_RdsDS.Tables(0).Rows
                If Not IsDBNull(mDr(3)) Then
                    If mDr(3) <> "" Then
                        ' Each mapped field becomes two lines, the bracketed export name and then
                        ' the source field; for example "[STNAME]" followed by "streetname".
                        iniText = iniText & "[" & mDr(3) & "]" & vbCrLf & mDr(0) & vbCrLf
                    End If
                End If
            Next
            modGeoSyncGo.DeleteFile2(m_Root & "\_tools\rds.ini")
            File.WriteAllText(m_Root & "\_tools\rds.ini", iniText)
            ' The backup is taken before the inner try. If the tools ini is missing, the copy
            ' throws, nothing runs and the outer catch reports it.
            File.Copy(m_Root & "\_tools\GSPro911Tools.ini", m_Root & "\_tools\GSPro911Tools.ini.bak", True)
            ' The command ini is a section naming the task plus one line, and it replaces the
            ' whole file for the run.
            iniText = "[ROADS-UPDATE]" & vbCrLf
            iniText = iniText & "CAD Export (Road)"
            Try
                File.WriteAllText(m_Root & "\_tools\GSPro911Tools.ini", iniText)
                Dim myPInfo As System.Diagnostics.ProcessStartInfo = New System.Diagnostics.ProcessStartInfo
                myPInfo.FileName = m_GsProgram
                myPInfo.Arguments = m_Root
                Dim myProcess As Process = Process.Start(myPInfo)
                ' Blocks the UI thread until the tool exits, so the original ini is restored only
                ' after the tool has finished with it, or when the tool cannot start.
                myProcess.WaitForExit()
            Finally
                ' This runs even if the write, the start or the wait throws, so the backed-up ini
                ' always goes back.
                File.Copy(m_Root & "\_tools\GSPro911Tools.ini.bak", m_Root & "\_tools\GSPro911Tools.ini", True)
            End Try

        Catch CmEx As Exception
            MsgBox("Error: " & CmEx.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Address mapping: the same steps as Button3, but on xgstructures and adr.dbf.xml. It accepts
    ''' string columns up to 255 long and enables Button7.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Try
            Dim mfndGo As Boolean = False
            DataGridView2.DataSource = Nothing
            DataGridView2.Columns.Clear()
            DataGridView2.Rows.Clear()
            mfndGo = True
            For Each mOdbc As ODBCConnection In g_ODBCList
                If (mOdbc.DSN.ToLower = "gsgocmcloud") Then
                    mfndGo = True
                    m_ODBC = mOdbc
                End If
            Next
            With m_ODBC
                Dim mds As DataSet = modGetOdbcDataSetSchema(m_ODBC.CS, "Select * from xgstructures", "xgstructures", "")
                Dim mDSp As DataSet = New DataSet
                m_AdrDS = mDSp
                Dim mTbl As DataTable = mDSp.Tables.Add
                mTbl.Columns.Add("SourceField", GetType(String))
                mTbl.Columns.Add("DataType", GetType(String))
                mTbl.Columns.Add("MaxLength", GetType(String))
                mTbl.Columns.Add("ExportName", GetType(String))
                mTbl.Columns.Item(3).MaxLength = 10
                Dim mDr As DataRow
                For Each mCol As DataColumn In mds.Tables(0).Columns
                    Select Case mCol.DataType.Name.ToLower
                        Case "string"
                            If mCol.MaxLength > 0 And mCol.MaxLength <= 255 Then
                                mDr = mTbl.Rows.Add
                                mDr(0) = mCol.Caption
                                mDr(1) = mCol.DataType.Name
                                mDr(2) = mCol.MaxLength.ToString
                                mDr(3) = FindColumnMatch(m_Root & "\_tools\adr.dbf.xml", mDr(0))
                            End If
                        Case "double", "int32", "datetime", "integer"
                            mDr = mTbl.Rows.Add
                            mDr(0) = mCol.Caption
                            mDr(1) = mCol.DataType.Name
                            mDr(2) = ""
                            mDr(3) = FindColumnMatch(m_Root & "\_tools\adr.dbf.xml", mDr(0))
                        Case Else

                    End Select
                Next
                DataGridView2.DataSource = mTbl
                DataGridView2.AllowUserToAddRows = False
                DataGridView2.AllowUserToDeleteRows = False
                DataGridView2.Columns.Item(0).ReadOnly = True
                DataGridView2.Columns.Item(1).ReadOnly = True
                DataGridView2.Columns.Item(2).ReadOnly = True
                Button7.Enabled = True
            End With
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Address export: the same steps as Button4, with adr.dbf, adr.ini and the address command
    ''' section. It needs Button6 first for m_AdrDS.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Try
            Dim dbfPath As String = m_Root & "\_tools\adr.dbf"
            If File.Exists(dbfPath) Then
                File.Copy(dbfPath, dbfPath & ".bak", True)
            End If
            CreateDBF(dbfPath, "adr.dbf", DataGridView2)

            m_AdrDS.WriteXml(dbfPath & ".xml", XmlWriteMode.WriteSchema)
            Dim iniText As String = ""
            For Each mDr As DataRow In m_AdrDS.Tables(0).Rows
                If Not IsDBNull(mDr(3)) Then
                    If mDr(3) <> "" Then
                        iniText = iniText & "[" & mDr(3) & "]" & vbCrLf & mDr(0) & vbCrLf
                    End If
                End If
            Next
            modGeoSyncGo.DeleteFile2(m_Root & "\_tools\adr.ini")
            File.WriteAllText(m_Root & "\_tools\adr.ini", iniText)
            File.Copy(m_Root & "\_tools\GSPro911Tools.ini", m_Root & "\_tools\GSPro911Tools.ini.bak", True)
            iniText = "[ADDRESS-UPDATE]" & vbCrLf
            iniText = iniText & "Export CAD (Address)"
            Try
                File.WriteAllText(m_Root & "\_tools\GSPro911Tools.ini", iniText)
                Dim myPInfo As System.Diagnostics.ProcessStartInfo = New System.Diagnostics.ProcessStartInfo
                myPInfo.FileName = m_GsProgram
                myPInfo.Arguments = m_Root
                Dim myProcess As Process = Process.Start(myPInfo)
                ' This blocks the UI thread, as the road export does, until the tool exits and the
                ' ini can be restored.
                myProcess.WaitForExit()
            Finally
                File.Copy(m_Root & "\_tools\GSPro911Tools.ini.bak", m_Root & "\_tools\GSPro911Tools.ini", True)
            End Try

        Catch CmEx As Exception
            MsgBox("Error: " & CmEx.Message)


        End Try
    End Sub

End Class
