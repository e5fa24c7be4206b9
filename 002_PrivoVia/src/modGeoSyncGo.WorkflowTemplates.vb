' Turns raw geometry bytes into point arrays, builds the empty two-table DataSet used for layer
' XML, loads the saved ODBC connection list, reads table or view schemas, and installs workflow
' templates into the gsgocmcloud DSN. Both template installers follow the same path: stop if the
' workflow already exists, write the workflow row and create it, and add each field to the feature
' table and its Inspection twin. They then build views, write one or more search-layer XML files,
' and copy the template's forms into the user's and the current project's form stores. They
' override the shared g_AllowXMLEdit and g_AllowODBCEdit flags from the template settings for the
' layer writes and restore them in a Finally block. Errors are mostly turned into Nothing, -1,
' False or a silent exit; only the XML installer rethrows.
Imports System.IO
Imports System.Data.OleDb
Imports IxtaVik.GeoLib
Imports System.Reflection
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports System.Data.Common
Imports System.Xml
Imports PrivoVia.GoXMLHandler
Imports PrivoVia.GeoSyncGo
Imports OutlookStorage
Imports System.Security.Cryptography

Partial Module modGeoSyncGo

    ''' <summary>
    ''' Reads a little-endian record in this order: a 4-byte type, 32 skipped bytes (room for four
    ''' doubles), a part count and a point count. Then comes one 4-byte index per part, read only to
    ''' move past it, and one X/Y pair of doubles per point. Example: 1 part and 3 points need
    ''' 4+32+4+4+4+3*16 = 96 bytes. Short or Nothing input throws inside the Try and gives Nothing;
    ''' a point count of 0 gives an empty array.
    ''' </summary>
    Friend Function ReadShape(argC() As Byte) As Drawing.PointF()
        Try
            Dim filePoints As Drawing.PointF()
            Dim sShape As System.IO.MemoryStream
            Dim binReader As System.IO.BinaryReader
            Dim fileType As Integer
            Dim minX As Double = 0.0#
            Dim minY As Double = 0.0#
            Dim constant As Integer = 0
            sShape = New System.IO.MemoryStream(argC)
            binReader = New System.IO.BinaryReader(sShape)

            fileType = binReader.ReadInt32
            binReader.ReadBytes(32)
            Dim i As Integer
            Dim io As Integer
            Dim numParts As Integer = binReader.ReadInt32
            Dim numPts As Integer = binReader.ReadInt32

            For i = 0 To numParts - 1
                io = binReader.ReadInt32
            Next
            ReDim filePoints(numPts - 1)
            Dim tPair As New Drawing.PointF
            For i = 0 To numPts - 1
                tPair = New Drawing.PointF
                ' Each double is narrowed into the Single fields of PointF, so coordinates keep
                ' only about seven significant digits.
                tPair.X() = binReader.ReadDouble()
                tPair.Y() = binReader.ReadDouble
                filePoints(i) = tPair
            Next
            binReader.Close()
            sShape.Close()
            sShape.Dispose()
            ReadShape = filePoints
        Catch ex As Exception
            ReadShape = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Returns just the first 4-byte little-endian integer, the same value ReadShape reads first;
    ''' fewer than four bytes or a Nothing array gives -1.
    ''' </summary>
    Friend Function GetShapeType(argC() As Byte) As Integer
        Try
            Dim sShape As System.IO.MemoryStream
            Dim binReader As System.IO.BinaryReader
            sShape = New System.IO.MemoryStream(argC)
            binReader = New System.IO.BinaryReader(sShape)

            Dim lType As Integer
            lType = binReader.ReadInt32
            binReader.Close()
            sShape.Close()
            sShape.Dispose()
            Return lType
        Catch ex As Exception
            Return -1
        End Try
    End Function
    ''' <summary>
    ''' Each entry of flds is 'name' or 'name^type'. The text after the first caret picks the column
    ''' type, ignoring case: '(number)' gives Double, '(date)' gives Date and anything else gives
    ''' String, and further caret parts are ignored. Example: {"Depth^(Number)", "Owner", ""} gives
    ''' a Double column Depth and a String column Owner, and skips the empty entry. A repeated name,
    ''' including one equal to a fixed column added below such as minx, makes Columns.Add throw, and
    ''' the whole result is Nothing.
    ''' </summary>
    Function BuildGseXMLDataset(flds() As String) As DataSet
        Try
            Dim MyDS As New DataSet
            Dim MyDT As DataTable

            MyDT = MyDS.Tables.Add("GsLayer")

            For Each f As String In flds
                If f <> "" Then
                    Dim tf() As String = f.Split(Chr(94))
                    If tf.Length > 1 Then
                        Select Case tf(1).ToLower
                            Case "(number)"
                                MyDT.Columns.Add(tf(0), GetType(Double))
                            Case "(date)"
                                MyDT.Columns.Add(tf(0), GetType(Date))
                            Case Else
                                MyDT.Columns.Add(tf(0), GetType(String))
                        End Select

                    Else
                        MyDT.Columns.Add(f, GetType(String))
                    End If


                End If
            Next

            ' These fixed columns are appended after the user fields, so user columns come first
            ' in GsLayer's column order.
            MyDT.Columns.Add("muid_g", GetType(String))
            MyDT.Columns.Add("x1", GetType(Double))
            MyDT.Columns.Add("y1", GetType(Double))
            MyDT.Columns.Add("minx", GetType(Double))
            MyDT.Columns.Add("miny", GetType(Double))
            MyDT.Columns.Add("maxx", GetType(Double))
            MyDT.Columns.Add("maxy", GetType(Double))
            MyDT.Columns.Add("m_arc", GetType(Object))
            MyDT.Columns.Add("m_arctype", GetType(String))
            MyDT.Columns.Add("geometry", GetType(String))
            MyDT.Columns.Add("geometrytype", GetType(String))
            MyDT.Columns.Add("gslength", GetType(Double))
            MyDT.Columns.Add("gsarea", GetType(Double))
            MyDT.Columns.Add("FlagReview", GetType(String))

            ' MyDT is repointed to the second table, so GsLayer stays at MyDS.Tables(0) and
            ' Settings becomes MyDS.Tables(1).
            MyDT = MyDS.Tables.Add("Settings")
            MyDT.Columns.Add("SearchPrompt", GetType(String))
            MyDT.Columns.Add("Description", GetType(String))
            MyDT.Columns.Add("Projection", GetType(String))
            MyDT.Columns.Add("MinimumZoom", GetType(Integer))
            MyDT.Columns.Add("MaximumZoom", GetType(Integer))
            MyDT.Columns.Add("AllowClientExport", GetType(Integer))
            MyDT.Columns.Add("MaxDrawFeatures", GetType(Integer))
            MyDT.Columns.Add("sDate", GetType(Date))
            MyDT.Columns.Add("geometrytype", GetType(String))
            MyDT.Columns.Add("geometry", GetType(String))
            MyDT.Columns.Add("minx", GetType(Double))
            MyDT.Columns.Add("miny", GetType(Double))
            MyDT.Columns.Add("maxx", GetType(Double))
            MyDT.Columns.Add("maxy", GetType(Double))
            MyDT.Columns.Add("connectionstring", GetType(String))
            MyDT.Columns.Add("table", GetType(String))
            MyDT.Columns.Add("xsourcefield", GetType(String))
            MyDT.Columns.Add("ysourcefield", GetType(String))
            MyDT.Columns.Add("allowodbcedit", GetType(Integer))
            MyDT.Columns.Add("allowxmledit", GetType(Integer))
            MyDT.Columns.Add("relates", GetType(String))
            MyDT.Columns.Add("filter", GetType(String))
            MyDT.Columns.Add("group", GetType(String))
            MyDT.Columns.Add("workflowid", GetType(String))
            MyDT.Columns.Add("autopublish", GetType(Integer))

            Return MyDS
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Resolves both paths to full form and checks that the target starts with the base plus one
    ''' separator, ignoring case; a path GetFullPath rejects gives False. Example: base
    ''' C:\Data\Layers with target C:\Data\Layers\..\Other\a.xml resolves to C:\Data\Other\a.xml and
    ''' gives False. C:\Data\LayersOld\a.xml and the base folder itself also give False.
    ''' </summary>
    Private Function IsPathInsideFolder(ByVal baseDir As String, ByVal target As String) As Boolean
        Try
            ' Trimming and then re-adding the separator makes 'C:\Data\Layers' and
            ' 'C:\Data\Layers\' give the same prefix.
            Dim b As String = Path.GetFullPath(baseDir).TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar) & Path.DirectorySeparatorChar
            Dim t As String = Path.GetFullPath(target)
            Return t.StartsWith(b, StringComparison.OrdinalIgnoreCase)
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Matches on Caption, not ColumnName, ignoring case via ToLower; a Nothing table or name
    ''' throws inside the Try and gives False.
    ''' </summary>
    Friend Function DataTableColumnExists(ByVal argDT As DataTable, ByVal argColumnName As String) As Boolean
        Try
            For Each col As DataColumn In argDT.Columns
                If col.Caption.ToLower = argColumnName.ToLower Then
                    Return True
                End If
            Next

            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Rebuilds the shared g_ODBCList from the preferences file and adds a 'GsGO Cloud Connection'
    ''' entry with DSN GsGoCMCloud when none was read. The list is cleared first, so an exception,
    ''' for example while reading the file, leaves it empty or partly filled without the default
    ''' entry, and the Catch ends the sub with no message.
    ''' </summary>
    Friend Sub ReadODBCConnections()
        Try
            Dim foundGSGoCMCloud As Boolean
            g_ODBCList.Clear()
            foundGSGoCMCloud = False
            'common\Preferences\ODBCConnections.txt
            Dim str As String = g_RootData
            str = CheckforSlash(str)
            str += "common\Preferences\ODBCConnections.txt"
            Dim Lines() As String
            Dim tv() As String
            Dim ODBC As ODBCConnection

            If System.IO.File.Exists(str) = True Then
                Lines = System.IO.File.ReadAllLines(str)
                For Each l As String In Lines
                    ' Each line is Name|DSN|UID|PWD|Desc, with the middle three encrypted with
                    ' g_EncKey. A line with fewer than five parts is skipped.
                    tv = l.Split(Chr(124))
                    ' Parts beyond the fifth are ignored.
                    If tv.Length < 5 Then Continue For
                    ODBC.Name = tv(0)
                    ODBC.DSN = Decrypt(tv(1), g_EncKey)
                    ' The built-in entry counts as present only when both the name and the
                    ' decrypted DSN match, ignoring case; a line with that name but another DSN
                    ' still leads to the default being added as a second entry.
                    If ODBC.Name.ToLower = "gsgo cloud connection" Then
                        If ODBC.DSN.ToLower = "gsgocmcloud" Then
                            foundGSGoCMCloud = True
                        End If
                    End If
                    ODBC.UID = Decrypt(tv(2), g_EncKey)
                    ODBC.PWD = Decrypt(tv(3), g_EncKey)
                    ODBC.Desc = tv(4)
                    ' Example: DSN 'Sales', UID 'u' and PWD 'p' give 'DSN=Sales;UID=u;PWD=p;'.
                    ODBC.CS = "DSN=" & ODBC.DSN & ";UID=" & ODBC.UID & ";PWD=" & ODBC.PWD & ";"
                    g_ODBCList.Add(ODBC)
                Next
                'always add
                If foundGSGoCMCloud = False Then
                    ODBC.Name = "GsGO Cloud Connection"
                    ODBC.DSN = "GsGoCMCloud"
                    ODBC.UID = ""
                    ODBC.PWD = ""
                    ODBC.Desc = "GsGo Cloud Connection General"
                    ODBC.CS = "DSN=" & ODBC.DSN & ";UID=" & ODBC.UID & ";PWD=" & ODBC.PWD & ";"
                    g_ODBCList.Add(ODBC)
                End If
            Else
                ' With no file, the list holds only this default entry, with empty UID and PWD.
                ODBC.Name = "GsGO Cloud Connection"
                ODBC.DSN = "GsGoCMCloud"
                ODBC.UID = ""
                ODBC.PWD = ""
                ODBC.Desc = "GsGo Cloud Connection General"
                ODBC.CS = "DSN=" & ODBC.DSN & ";UID=" & ODBC.UID & ";PWD=" & ODBC.PWD & ";"
                g_ODBCList.Add(ODBC)
            End If
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Builds the connection string from Database, then opens it with OleDb when the name ends in
    ''' .GSE, .AVA or .DBF (any case) and with ODBC otherwise. It returns GetSchema("Views") or
    ''' GetSchema("Tables"), and Using closes the connection before the table is returned. On any
    ''' exception g_LastErrorMsg gets the message, plus the inner message after '---&gt;', and the
    ''' result is Nothing.
    ''' </summary>
    Public Function modGetOdbcCNSchema(Database As String, Optional argPWD As String = "", Optional getViews As Boolean = False) As DataTable
        Try
            Dim ConnStr As String = ""
            Dim tDT As DataTable

            ' The password goes into the shared mvarPassword before GetConnectionString runs, so
            ' it is in place during that call.
            mvarPassword = argPWD
            ConnStr = GetConnectionString(Database)


            Dim dt As DataSet
            Dim ret(3) As String

            If Database.ToUpper.EndsWith(".GSE") Then
                Using cn As OleDb.OleDbConnection = New OleDbConnection(ConnStr)
                    cn.Open()
                    If getViews = True Then
                        tDT = cn.GetSchema("Views")
                    Else
                        tDT = cn.GetSchema("Tables")
                    End If
                End Using

            ElseIf Database.ToUpper.EndsWith(".AVA") Then
                Using cn As OleDb.OleDbConnection = New OleDbConnection(ConnStr)
                    cn.Open()
                    If getViews = True Then
                        tDT = cn.GetSchema("Views")
                    Else
                        tDT = cn.GetSchema("Tables")
                    End If
                End Using
            ElseIf Database.ToUpper.EndsWith(".DBF") Then
                Using cn As OleDb.OleDbConnection = New OleDbConnection(ConnStr)
                    cn.Open()
                    If getViews = True Then
                        tDT = cn.GetSchema("Views")
                    Else
                        tDT = cn.GetSchema("Tables")
                    End If
                End Using
            Else
                Using cn As Odbc.OdbcConnection = New Odbc.OdbcConnection(ConnStr)
                    cn.Open()
                    If getViews = True Then
                        tDT = cn.GetSchema("Views")
                    Else
                        tDT = cn.GetSchema("Tables")
                    End If
                End Using

            End If

            If tDT Is Nothing Then
                g_LastErrorMsg = "modGetOdbcDataSet Failed"
            Else
                g_LastErrorMsg = "modGetOdbcDataSet Success"
            End If
            Return tDT

        Catch ex As Exception
            g_LastErrorMsg = ex.Message
            If ex.InnerException Is Nothing = False Then g_LastErrorMsg += "--->" & ex.InnerException.Message
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Installs a template described by the INI file at argPath and two sibling files,
    ''' argPath.table.txt and argPath.forms. Nothing happens when a workflow of that name already
    ''' exists. Every exception is swallowed, so a failure midway ends the install silently and
    ''' leaves whatever tables, fields and views were already created.
    ''' </summary>
    Friend Sub AddWorkflowTemplate(ByVal argPath As String)
        Try

            Dim wfName As String = ReadINI(argPath, "[wfname]")
            Dim wfDesc As String = ReadINI(argPath, "[wfdescription]")
            Dim wfSettings As String = ReadINI(argPath, "[wfsettings]")
            Dim d As String
            Dim n As String
            GetFileName(argPath, d, n)
            Dim wf As New clsWorkFlows
            If wf.WorkflowExists("dsn=gsgocmcloud", wfName) = False Then


                wf.UpdateWFTable(GetConnectionString("dsn=gsgocmcloud"), wfName, wfDesc, wfName, wfSettings, "lyrPoint", False)

                wf.CreateWorkFlow(GetConnectionString("dsn=gsgocmcloud"), wfName, "lyrpoint")

                'add fields
                Dim Lines() As String
                Lines = File.ReadAllLines(argPath & ".table.txt")
                Dim fm As String = ""

                For Each l As String In Lines
                    Dim tLine() As String = l.Split(Chr(44)) 'field, type, size

                    ' A line with fewer than three comma parts, such as a blank line, throws here,
                    ' and the outer Catch ends the install.
                    wf.AddField(GetConnectionString("dsn=gsgocmcloud"), wfName, tLine(0), tLine(1), tLine(2))
                    wf.AddField(GetConnectionString("dsn=gsgocmcloud"), wfName & "Inspection", tLine(0), tLine(1), tLine(2))

                    ' fm keeps a trailing comma: lines 'Name,Text,50' and 'Depth,Double,0' give
                    ' 'Name,Depth,'. The view calls get it as is, while WriteODBCtoXML gets it
                    ' trimmed and split into {"Name","Depth"}.
                    fm &= tLine(0) & ","
                Next

                wf.CreateMapLayerView(GetConnectionString("dsn=gsgocmcloud"), wfName, fm)

                wf.CreateViews(GetConnectionString("dsn=gsgocmcloud"), wfName, fm, "Feature", "lyrPoint")

                ' The Inspection table gets the same field list with view type 'Inspection' and an
                ' empty layer name.
                wf.CreateViews(GetConnectionString("dsn=gsgocmcloud"), wfName & "Inspection", fm, "Inspection", "")
                ' Layer files are written under this per-user folder, in a <project
                ' id>\GeoSearchLayers subfolder.
                Dim xroot As String = g_RootData & "\GsGo\" & g_Blob.GoUser.GoUID & "\"
                Dim xmlpath As String = ""

                Dim keyfields() As String = {"xlong", "ylat"}

                Dim descriptivefields As New List(Of String)
                Dim stmp As String = wfSettings

                ' Comma-separated settings: part 4 sets XML edit, part 5 sets ODBC edit, part 6 is
                ' a field list using ';' in place of ',', and part 7 is the draw limit.
                Dim d1() As String = wfSettings.Split(Chr(44))
                Dim maxdrawfeature As Integer = 0
                Dim fe As String = ""
                ' The current flags are saved so the Finally below can put them back after the
                ' layer write.
                Dim oldadedit As Boolean = g_AllowXMLEdit
                Dim oldodbcedit As Boolean = g_AllowODBCEdit
                ' Both flags are forced to True first, so when the settings run short the unread
                ' parts leave True, True, an empty field list and 0.
                g_AllowXMLEdit = True
                g_AllowODBCEdit = True
                ' Each assignment converts text implicitly, and the first missing part or
                ' unconvertible text throws, keeping the values already set. Example:
                ' '2,19,500,,True,False' sets XML edit True and ODBC edit False; d1(6) is then out
                ' of range, so fe stays empty and maxdrawfeature stays 0.
                Try
                    g_AllowXMLEdit = d1(4)
                    g_AllowODBCEdit = d1(5)
                    fe = d1(6).Replace(";", ",")
                    maxdrawfeature = d1(7)
                Catch ex As Exception

                End Try


                Try
                    xmlpath = xroot & g_GoProject.GoProjectID & "\GeoSearchLayers\" & wfName & ".gse.xml"
                    ' Writes the main layer file <wfName>.gse.xml for table 'lyr' & wfName, with
                    ' key fields xlong and ylat, no descriptive fields, and the raw settings
                    ' string.
                    WriteODBCtoXML(fm.TrimEnd(Chr(44)).Split(Chr(44)), "dsn=gsgocmcloud", "lyr" & wfName, 1, "MUID_G", xmlpath, keyfields, descriptivefields, stmp, fe, "", wfName, maxdrawfeature)

                    ' The previous edit flags are put back whether or not the steps above finish.
                Finally
                    g_AllowXMLEdit = oldadedit
                    g_AllowODBCEdit = oldodbcedit
                End Try

                'update go project with the forms
                Dim formlist As List(Of GoPFormEntity) = g_Blob.QueryGoPForms(g_GoProject.GoProjectID)
                ' The project form list is used only as a check: a Nothing result skips all form
                ' copying, while an empty list still allows it.
                If Not formlist Is Nothing Then
                    Dim xml As New GoXMLHandler
                    ' Each template form is written first at user level, keyed by WebID and form
                    ' ID, and then at project level, keyed by project ID and form ID.
                    Dim FormList2 As List(Of objForm) = xml.GetListofForms(argPath & ".forms")


                    For Each f As objForm In FormList2
                        Dim form As GoFormEntity = g_Blob.QueryGoForm(g_Blob.GoUser.WebID, f.ID)


                        If Not form Is Nothing Then

                            ' An existing user form is deleted and added again, so its fields are
                            ' rebuilt from the template rather than merged.
                            g_Blob.DeleteGoForm(form)
                        End If
                        Dim tf As Boolean = g_Blob.AddGoForm(g_Blob.GoUser.WebID, f.ID)
                        If tf = True Then
                            ' The form is queried back after AddGoForm so that the update below
                            ' works on the stored record.
                            form = g_Blob.QueryGoForm(g_Blob.GoUser.WebID, f.ID)

                            If Not form Is Nothing Then
                                form.FormName = f.Name
                                form.FormDescription = f.GoForm.FormDescription
                                form.FormDefinition = f.GoForm.FormDefinition
                                ' Example: WebID 'w1' and workflow 'Hydrants' give 'w1.Hydrants';
                                ' the project copy reuses this value.
                                form.WorkflowID = g_Blob.GoUser.WebID & "." & wfName
                                form.OfficeProcess = f.OfficeProcess
                                form.InUse = GeoSyncGo.InUseTypes.NotInUse
                                ' The project-level copy is made only when this update reports
                                ' success.
                                tf = g_Blob.UpdateGoForm(form)
                                If tf = True Then
                                    Dim form2 As GoPFormEntity = g_Blob.QueryGoPForm(g_GoProject.GoProjectID, f.ID)
                                    If Not form2 Is Nothing Then
                                        g_Blob.DeleteGoPForm(form2)
                                    End If

                                    form2 = New GoPFormEntity(g_GoProject.GoProjectID, f.ID)
                                    With form2
                                        .FormDefinition = f.GoForm.FormDefinition
                                        .FormDescription = f.GoForm.FormDescription
                                        .FormName = f.GoForm.FormName
                                        .WorkflowID = form.WorkflowID
                                        .OfficeProcess = form.OfficeProcess
                                    End With
                                    ' The project form is first added by key and then filled with
                                    ' form2's values by UpdateGoPForm.
                                    g_Blob.AddGoPForm(g_GoProject.GoProjectID, f.ID)
                                    g_Blob.UpdateGoPForm(form2)


                                End If
                            End If
                        End If

                    Next

                    ' Runs once, after every template form has been handled, and only when the
                    ' project form query returned a list.
                    g_FMonitor.LoadTable()
                End If

            End If
            wf = Nothing

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Installs a template from a DataSet XML file with an embedded schema. Table 0 holds the
    ''' workflow row, table 1 the fields, and an optional table 2 extra layer files; forms come from
    ''' argPath &amp; '.forms' as in AddWorkflowTemplate. Unlike that sub, any exception is rethrown
    ''' to the caller.
    ''' </summary>
    Friend Sub AddWorkflowTemplateXML(ByVal argPath As String)
        Try
            'new XML format
            'reading the wftable row
            Dim wfd As New DataSet
            Dim d As String
            Dim n As String

            ' ReadSchema applies the schema stored in the file, so the tables and column types
            ' come from it.
            wfd.ReadXml(argPath, XmlReadMode.ReadSchema)

            ' Table 0, row 0 holds the workflow row. A missing table or row, or a DBNull name or
            ' description, throws, and the outer Catch hands the error to the caller.
            Dim wfName As String = wfd.Tables(0).Rows(0).Item("wfname")
            Dim wfDesc As String = wfd.Tables(0).Rows(0).Item("wfdescription")
            'Workflow settings
            'Workflow Search Options
            'SearchMode
            '0=System Default
            '1=Begins with
            '2=Like
            '3=Exact Match

            'Workflow Edit Options
            'allow xml edit
            'allow odbc edit
            Dim wfSettings As String = ""
            If Not IsDBNull(wfd.Tables(0).Rows(0).Item("wfsettings")) Then
                wfSettings = wfd.Tables(0).Rows(0).Item("wfsettings")

            Else
                ' With no stored settings this default applies: parts 4 and 5 turn both edit flags
                ' on, part 6 is empty so fe stays empty, and part 7 sets maxdrawfeature to 1.
                wfSettings = "2,19,500,,True,True,,1"
            End If

            GetFileName(argPath, d, n)
            Dim wf As New clsWorkFlows
            If wf.WorkflowExists("dsn=gsgocmcloud", wfName) = False Then

                wf.UpdateWFTable(GetConnectionString("dsn=gsgocmcloud"), wfName, wfDesc, wfName, wfSettings, "lyrPoint", False)

                wf.CreateWorkFlow(GetConnectionString("dsn=gsgocmcloud"), wfName, "lyrpoint")

                'add fields
                Dim fm As String = ""

                ' Columns 0 to 2 hold name, type and size. A 'projectid' row (any case) gets no
                ' AddField calls, but its name is still appended to fm and passed on with the
                ' others.
                For Each l As System.Data.DataRow In wfd.Tables(1).Rows

                    Select Case l(0).ToString.ToLower
                        Case "projectid"

                        Case Else
                            wf.AddField(GetConnectionString("dsn=gsgocmcloud"), wfName, l(0), l(1), l(2))
                            wf.AddField(GetConnectionString("dsn=gsgocmcloud"), wfName & "Inspection", l(0), l(1), l(2))

                    End Select

                    fm &= l(0) & ","
                Next

                wf.CreateMapLayerView(GetConnectionString("dsn=gsgocmcloud"), wfName, fm)

                wf.CreateViews(GetConnectionString("dsn=gsgocmcloud"), wfName, fm, "Feature", "lyrPoint")

                wf.CreateViews(GetConnectionString("dsn=gsgocmcloud"), wfName & "Inspection", fm, "Inspection", "")
                Dim xroot As String = g_RootData & "\GsGo\" & g_Blob.GoUser.GoUID & "\"
                Dim xmlpath As String = ""

                Dim keyfields() As String = {"xlong", "ylat"}

                Dim descriptivefields As New List(Of String)
                Dim stmp As String = wfSettings

                ' Parsed exactly as in AddWorkflowTemplate, with the same fallbacks when parts run
                ' out.
                Dim d1() As String = wfSettings.Split(Chr(44))
                Dim maxdrawfeature As Integer = 0
                Dim fe As String = ""
                Dim oldadedit As Boolean = g_AllowXMLEdit
                Dim oldodbcedit As Boolean = g_AllowODBCEdit
                g_AllowXMLEdit = True
                g_AllowODBCEdit = True
                Try
                    g_AllowXMLEdit = d1(4)
                    g_AllowODBCEdit = d1(5)
                    fe = d1(6).Replace(";", ",")
                    maxdrawfeature = d1(7)
                Catch ex As Exception

                End Try


                Try
                ' The main layer file is written first, using the flags taken from the settings.
                xmlpath = xroot & g_GoProject.GoProjectID & "\GeoSearchLayers\" & wfName & ".gse.xml"
                WriteODBCtoXML(fm.TrimEnd(Chr(44)).Split(Chr(44)), "dsn=gsgocmcloud", "lyr" & wfName, 1, "MUID_G", xmlpath, keyfields, descriptivefields, stmp, fe, "", wfName, maxdrawfeature)

                ' Each row of the optional table 2 names one more file relative to
                ' GeoSearchLayers. Each file is written with the same fields and settings, but
                ' with its own ODBC edit flag and draw limit.
                If wfd.Tables.Count > 2 Then
                    For Each rw In wfd.Tables(2).Rows

                        Dim layerDir As String = xroot & g_GoProject.GoProjectID & "\GeoSearchLayers\"
                        xmlpath = layerDir & rw(0)
                        ' Names that resolve outside GeoSearchLayers, such as '..\a.xml', are
                        ' skipped without a write.
                        If Not IsPathInsideFolder(layerDir, xmlpath) Then Continue For
                        ' Only the value 1 turns ODBC edit on. The flag is set on every row, so no
                        ' row inherits the previous row's value, and g_AllowXMLEdit keeps the
                        ' value from the settings.
                        If rw("edit") = 1 Then
                            g_AllowODBCEdit = True
                        Else
                            g_AllowODBCEdit = False
                        End If

                        ' The 'publish' column supplies the draw limit for this file.
                        maxdrawfeature = rw("publish")

                        WriteODBCtoXML(fm.TrimEnd(Chr(44)).Split(Chr(44)), "dsn=gsgocmcloud", "lyr" & wfName, 1, "MUID_G", xmlpath, keyfields, descriptivefields, stmp, fe, "", wfName, maxdrawfeature)


                    Next

                End If
                Finally
                ' The flags return to their saved values before any exception from the layer
                ' writes reaches the outer Catch.
                g_AllowXMLEdit = oldadedit
                g_AllowODBCEdit = oldodbcedit
                End Try

                'update go project with the forms
                Dim formlist As List(Of GoPFormEntity) = g_Blob.QueryGoPForms(g_GoProject.GoProjectID)
                ' The form copy from here on matches AddWorkflowTemplate step for step.
                If Not formlist Is Nothing Then
                    Dim xml As New GoXMLHandler
                    Dim FormList2 As List(Of objForm) = xml.GetListofForms(argPath & ".forms")


                    For Each f As objForm In FormList2
                        Dim form As GoFormEntity = g_Blob.QueryGoForm(g_Blob.GoUser.WebID, f.ID)


                        If Not form Is Nothing Then

                            g_Blob.DeleteGoForm(form)
                        End If
                        Dim tf As Boolean = g_Blob.AddGoForm(g_Blob.GoUser.WebID, f.ID)
                        If tf = True Then
                            form = g_Blob.QueryGoForm(g_Blob.GoUser.WebID, f.ID)

                            If Not form Is Nothing Then
                                form.FormName = f.Name
                                form.FormDescription = f.GoForm.FormDescription
                                form.FormDefinition = f.GoForm.FormDefinition
                                form.WorkflowID = g_Blob.GoUser.WebID & "." & wfName
                                form.OfficeProcess = f.OfficeProcess
                                form.InUse = GeoSyncGo.InUseTypes.NotInUse
                                tf = g_Blob.UpdateGoForm(form)
                                If tf = True Then
                                    Dim form2 As GoPFormEntity = g_Blob.QueryGoPForm(g_GoProject.GoProjectID, f.ID)
                                    If Not form2 Is Nothing Then
                                        g_Blob.DeleteGoPForm(form2)
                                    End If

                                    form2 = New GoPFormEntity(g_GoProject.GoProjectID, f.ID)
                                    With form2
                                        .FormDefinition = f.GoForm.FormDefinition
                                        .FormDescription = f.GoForm.FormDescription
                                        .FormName = f.GoForm.FormName
                                        .WorkflowID = form.WorkflowID
                                        .OfficeProcess = form.OfficeProcess
                                    End With
                                    g_Blob.AddGoPForm(g_GoProject.GoProjectID, f.ID)
                                    g_Blob.UpdateGoPForm(form2)


                                End If
                            End If
                        End If

                    Next

                End If


            End If
            wf = Nothing

        Catch ex As Exception
            ' Rethrows with the original stack trace, so a malformed template surfaces to the
            ' caller.
            Throw
        End Try
    End Sub
End Module
