' Moves form definitions and reports between Azure tables, local XML files and DataSets. The write
' methods fetch the form entities of a web or of a project, attach an info table with id, name and
' description, and save each one as a .goform.xml with schema. FindLocalFormbyID and
' GetListofForms later read these files back from the same Forms folder under g_RootWebIDPath.
' Each report, read from a folder or from a report entity, is a DataSet whose first table lists
' fields with the name in column 0, the type in column 2 and a value column; GetXMLValue2 looks
' values up there, and BuildReportLayer merges a list of reports into one point layer. The form
' and lookup methods catch errors and return "", False, Nothing or an empty list, while report
' reading skips unreadable reports one at a time.
Imports System.Xml
Imports System.Web
Public Class GoXMLHandler
    ''' <summary>
    ''' Finds the row whose first column equals argItemName, ignoring case, and returns its value
    ''' column as text. For example, a row ("Latitude", …, "51.2") gives "51.2" for "latitude". With
    ''' no match, or no value column, the lookup fails and the Catch returns ""; a DBNull value is
    ''' not Nothing and converts to "".
    ''' </summary>
    Friend Function GetXMLValue2(ByVal argTable As DataTable, ByVal argItemName As String) As String
        Try
            Dim matches = From row In argTable.Rows Where row(0).ToString.ToLower = argItemName.ToLower
            If matches(0)("value") IsNot Nothing Then
                Return matches(0)("value").ToString
            Else
                Return ""
            End If
        Catch ex As Exception
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Returns True when at least one row's first column equals argItemName, ignoring case; any
    ''' error, such as a Nothing table, gives False.
    ''' </summary>
    Friend Function FieldExists(ByVal argTable As DataTable, ByVal argItemName As String) As Boolean
        Try
            Dim matches = From row In argTable.Rows Where row(0).ToString.ToLower = argItemName.ToLower
            If matches.Count = 0 Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Returns the first file in the forms folder whose info id matches, ignoring case.
    ''' Nothing means no match, or that the folder or a file could not be read.
    ''' </summary>
    Friend Function FindLocalFormbyID(ByVal argFormID As String) As System.Data.DataSet
        Try
            Dim tmpXml As System.Data.DataSet
            Dim FormID As String
            ' Searches the same folder and name pattern that WriteFormstoXML and
            ' WriteAllFormstoXML fill when no save path is given; the GetFiles order decides which
            ' file wins if two share an id.
            Dim filepaths As String() = IO.Directory.GetFiles(CheckforSlash(g_RootWebIDPath) & "Forms", "*.goform.xml")
            For Each xmlfile As String In filepaths
                tmpXml = New System.Data.DataSet
                tmpXml.ReadXml(xmlfile, XmlReadMode.ReadSchema)
                ' Only the first info row is read; a file without an info table throws and ends
                ' the whole search with Nothing instead of skipping that file.
                FormID = tmpXml.Tables("info").Rows(0)("id").ToString
                If FormID.ToLower = argFormID.ToLower Then
                    Return tmpXml
                End If
            Next
            tmpXml = Nothing
            Return Nothing
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Represents one local form as GetListofForms lists it: id, name, an optional office process
    ''' and workflow id, and a form entity whose keys, name, description and definition that method
    ''' fills.
    ''' </summary>
    Friend Class objForm
        Private m_ID As String = ""
        Private m_Name As String = ""
        ''' <summary>
        ''' Created with the objForm and never replaced, since GoForm is read-only; callers change
        ''' the entity's members, not the reference.
        ''' </summary>
        Private m_GoForm As New GoPFormEntity
        Private m_OfficeProcess As String = ""
        Private m_WorkflowID As String = ""
        Friend ReadOnly Property GoForm() As GoPFormEntity
            Get
                Return m_GoForm
            End Get
        End Property
        Friend Property ID() As String
            Get
                Return m_ID
            End Get
            Set(ByVal value As String)
                m_ID = value
            End Set
        End Property
        Friend Property OfficeProcess() As String
            Get
                Return m_OfficeProcess
            End Get
            Set(ByVal value As String)
                m_OfficeProcess = value
            End Set
        End Property
        Friend Property WorkflowID() As String
            Get
                Return m_WorkflowID
            End Get
            Set(ByVal value As String)
                m_WorkflowID = value
            End Set
        End Property
        Friend Property Name() As String
            Get
                Return m_Name
            End Get
            Set(ByVal value As String)
                m_Name = value
            End Set
        End Property
    End Class
    ''' <summary>
    ''' Fetches the web's form entities and writes each one to disk. The default path is
    ''' Forms\&lt;FormID&gt;.goform.xml, so a later run overwrites the file of the same id; with
    ''' argSavePath the name is &lt;FormName&gt;-&lt;FormID&gt;.goform.xml and that folder must
    ''' already exist, as only Forms is created. Any exception ends the loop silently and leaves the
    ''' files already written.
    ''' </summary>
    Friend Sub WriteAllFormstoXML(ByVal argWebID As String, Optional ByVal argSavePath As String = "")
        Try
            Dim tmpForm As DataSet
            Dim taskList As List(Of GoFormEntity) = g_Blob.QueryGoForms(argWebID)
            CreateFolder(CheckforSlash(g_RootWebIDPath) & "Forms")
            ''--updating existing map forms from azure
            For Each webForm As GoFormEntity In taskList
                tmpForm = New DataSet
                Dim sr As System.IO.StringReader = New System.IO.StringReader(webForm.FormDefinition)
                tmpForm.ReadXml(sr)
                ' Adds the info table from which FindLocalFormbyID and GetListofForms read the id;
                ' a definition that already has an info table makes Add throw, which ends the run.
                tmpForm.Tables.Add("info")
                tmpForm.Tables("info").Columns.Add("id", GetType(String))
                tmpForm.Tables("info").Columns.Add("name", GetType(String))
                tmpForm.Tables("info").Columns.Add("description", GetType(String))
                Dim tmpRow As DataRow = tmpForm.Tables("info").Rows.Add()
                tmpRow("id") = webForm.FormID
                tmpRow("name") = webForm.FormName
                tmpRow("description") = webForm.FormDescription
                tmpRow.AcceptChanges()
                If argSavePath = "" Then
                    ' WriteSchema embeds the column types, so reading back with
                    ' XmlReadMode.ReadSchema restores the info table's string columns.
                    tmpForm.WriteXml(CheckforSlash(g_RootWebIDPath) & "Forms\" & webForm.FormID & ".goform.xml", XmlWriteMode.WriteSchema)
                Else
                    tmpForm.WriteXml(CheckforSlash(argSavePath) & webForm.FormName & "-" & webForm.FormID & ".goform.xml", XmlWriteMode.WriteSchema)
                End If
                tmpForm.Dispose()
                tmpForm = Nothing

            Next
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Follows the same steps as WriteAllFormstoXML, but for the project's GoPFormEntity list and
    ''' into the same Forms folder, so a project form and a web form with the same id overwrite each
    ''' other's file.
    ''' </summary>
    Friend Sub WriteFormstoXML(ByVal argProjectID As String, Optional ByVal argSavePath As String = "")
        Try
            Dim tmpForm As DataSet
            Dim taskList As List(Of GoPFormEntity) = g_Blob.QueryGoPForms(argProjectID)
            CreateFolder(CheckforSlash(g_RootWebIDPath) & "Forms")
            ''--updating existing map forms from azure
            For Each webForm As GoPFormEntity In taskList
                tmpForm = New DataSet
                Dim sr As System.IO.StringReader = New System.IO.StringReader(webForm.FormDefinition)
                tmpForm.ReadXml(sr)
                tmpForm.Tables.Add("info")
                tmpForm.Tables("info").Columns.Add("id", GetType(String))
                tmpForm.Tables("info").Columns.Add("name", GetType(String))
                tmpForm.Tables("info").Columns.Add("description", GetType(String))
                Dim tmpRow As DataRow = tmpForm.Tables("info").Rows.Add()
                tmpRow("id") = webForm.FormID
                tmpRow("name") = webForm.FormName
                tmpRow("description") = webForm.FormDescription
                tmpRow.AcceptChanges()
                If argSavePath = "" Then
                    tmpForm.WriteXml(CheckforSlash(g_RootWebIDPath) & "Forms\" & webForm.FormID & ".goform.xml", XmlWriteMode.WriteSchema)
                Else
                    tmpForm.WriteXml(CheckforSlash(argSavePath) & webForm.FormName & "-" & webForm.FormID & ".goform.xml", XmlWriteMode.WriteSchema)
                End If
                tmpForm.Dispose()
                tmpForm = Nothing

            Next
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Lists every .goform.xml in the Forms folder, or in argPath, as objForm items whose GoForm
    ''' entity is filled and keyed to the current project, g_GoProject.GoProjectID. Any failure,
    ''' including one bad file, returns an empty list instead of the forms read so far.
    ''' </summary>
    Friend Function GetListofForms(Optional ByVal argPath As String = "") As List(Of objForm)
        Try
            Dim tmpForm As DataSet
            Dim filepaths As String()
            Dim mList As New List(Of objForm)
            If argPath = "" Then
                filepaths = System.IO.Directory.GetFiles(CheckforSlash(g_RootWebIDPath) & "Forms", "*.goform.xml")
            Else
                filepaths = System.IO.Directory.GetFiles(argPath, "*.goform.xml")
            End If
            For Each xmlfile As String In filepaths
                tmpForm = New DataSet
                tmpForm.ReadXml(xmlfile, XmlReadMode.ReadSchema)
                Dim tmpGoform As New objForm
                ' The id and name are assigned without a DBNull check, so a file that lacks either
                ' value makes the conversion throw and the call return an empty list.
                tmpGoform.ID = tmpForm.Tables("info").Rows(0)("id")
                ' officeprocess and workflowid are optional columns; when a column is absent or
                ' holds DBNull, the objForm keeps its "" default.
                If DataTableColumnExists(tmpForm.Tables("info"), "officeprocess") Then
                    Debug.WriteLine(tmpForm.Tables("info").Rows(0)("officeprocess"))
                    If Not IsDBNull(tmpForm.Tables("info").Rows(0)("officeprocess")) Then
                        tmpGoform.OfficeProcess = tmpForm.Tables("info").Rows(0)("officeprocess")
                    End If
                End If
                If DataTableColumnExists(tmpForm.Tables("info"), "workflowid") Then
                    Debug.WriteLine(tmpForm.Tables("info").Rows(0)("workflowid"))
                    If Not IsDBNull(tmpForm.Tables("info").Rows(0)("workflowid")) Then
                        tmpGoform.WorkflowID = tmpForm.Tables("info").Rows(0)("workflowid")
                    End If
                End If
                tmpGoform.Name = tmpForm.Tables("info").Rows(0)("name")
                tmpGoform.GoForm.PartitionKey = g_GoProject.GoProjectID
                ' The row key is the form id, so forms with the same id map to the same project
                ' entity.
                tmpGoform.GoForm.RowKey = tmpGoform.ID
                If Not IsDBNull(tmpForm.Tables("info").Rows(0)("description")) Then
                    tmpGoform.GoForm.FormDescription = tmpForm.Tables("info").Rows(0)("description")
                Else
                    tmpGoform.GoForm.FormDescription = ""
                End If
                tmpGoform.GoForm.FormName = tmpGoform.Name
                ' Writing only Tables(0) and reading it back yields the definition XML without the
                ' info table. The shared temp file means one call at a time, and the _Temp folder
                ' must exist.
                tmpForm.Tables(0).WriteXml(CheckforSlash(g_RootData) & "_Temp\tmpform.xml")
                tmpForm = Nothing
                tmpForm = New DataSet
                tmpForm.ReadXml(CheckforSlash(g_RootData) & "_Temp\tmpform.xml")
                ' GetXml returns the reread definition as a string without schema, and that string
                ' becomes FormDefinition.
                tmpGoform.GoForm.FormDefinition = tmpForm.GetXml
                mList.Add(tmpGoform)
                ' Removing the temp file after each form leaves _Temp empty when the loop ends; if
                ' an exception occurs mid-form, the file stays behind.
                DeleteFile2(CheckforSlash(g_RootData) & "_Temp\tmpform.xml")
            Next
            tmpForm = Nothing
            Return mList
        Catch ex As Exception
            Return New List(Of objForm)
        End Try
    End Function
    ''' <summary>
    ''' The saved (insp) or sent (insp_sent) report files of a folder as a point layer, one row per
    ''' report (see BuildReportLayer). argSaved names the layer "Saved Reports", else "Sent Reports".
    ''' </summary>
    Friend Function BuildGseXMLfromReports(ByVal argFolder As String, ByVal argSaved As Boolean) As DataSet
        Dim reports As New List(Of DataSet)
        ReadReportFiles(argFolder, reports)
        If argSaved Then
            Return BuildReportLayer(reports, "Saved Reports")
        Else
            Return BuildReportLayer(reports, "Sent Reports")
        End If
    End Function
    ''' <summary>
    ''' The "My Reports" layer: the reports of both folders, saved and sent, in one point layer.
    ''' </summary>
    Friend Function BuildGseXMLMyReports(ByVal argFolder As String, ByVal argSentFolder As String) As DataSet
        Dim reports As New List(Of DataSet)
        ReadReportFiles(argFolder, reports)
        ReadReportFiles(argSentFolder, reports)
        Return BuildReportLayer(reports, "My Reports")
    End Function
    ''' <summary>
    ''' A point layer of cloud reports whose ReportXML has already been decoded (as the report
    ''' managers' lists hold them), described by argTitle. Reports without XML are left out.
    ''' </summary>
    Friend Function BuildGseXMLfromReports2(ByVal argReports As List(Of GeoSyncGo.GoReportEntity), ByVal argTitle As String) As DataSet
        Dim reports As New List(Of DataSet)
        For Each gr As GeoSyncGo.GoReportEntity In argReports
            If gr.ReportXML <> "" Then
                ' An undecodable ReportXML goes to the debug output and is skipped, so one bad
                ' report does not drop the layer.
                Try
                    Dim ds As New DataSet
                    ds.ReadXml(New System.IO.StringReader(gr.ReportXML))
                    If ds.Tables.Count <> 0 Then reports.Add(ds)
                Catch ex As Exception
                    Debug.WriteLine(gr.ReportID & ": " & ex.Message)
                End Try
            End If
        Next
        Return BuildReportLayer(reports, argTitle)
    End Function
    ''' <summary>
    ''' Reads every .xml report of a folder; a missing folder or an unreadable file adds nothing.
    ''' </summary>
    Private Sub ReadReportFiles(ByVal argFolder As String, ByVal argReports As List(Of DataSet))
        If Not IO.Directory.Exists(argFolder) Then Exit Sub
        For Each xmlfile As String In IO.Directory.GetFiles(argFolder, "*.xml")
            ' A GetFiles pattern with a three-letter extension also matches longer extensions that
            ' begin with it, such as .xmlx, so the EndsWith test keeps only true .xml files.
            If xmlfile.ToLower.EndsWith(".xml") Then
                Try
                    Dim ds As New DataSet
                    ds.ReadXml(xmlfile)
                    ' Files that yield no table are skipped, since BuildReportLayer reads
                    ' Tables(0) of each report.
                    If ds.Tables.Count <> 0 Then argReports.Add(ds)
                Catch ex As Exception
                    Debug.WriteLine(xmlfile & ": " & ex.Message)
                End Try
            End If
        Next
    End Sub
    ''' <summary>
    ''' Builds the .gse.xml layer (BuildGseXMLDataset) of a list of reports: the columns are the
    ''' reports' field names (groups left out, each name once, names of the layer's own columns
    ''' skipped), a row per report with its values, muid_g its reportid and the point at its
    ''' longitude/latitude. The settings row describes a point layer in geographic coordinates
    ''' with the reports' extent.
    ''' </summary>
    Private Function BuildReportLayer(ByVal argReports As List(Of DataSet), ByVal argTitle As String) As DataSet
        ' Report fields named like these layer columns are dropped, so a report field cannot
        ' overwrite the id, coordinates or geometry set for each row below.
        Dim fixedCols() As String = {"muid_g", "x1", "y1", "minx", "miny", "maxx", "maxy", "m_arc", "m_arctype", "geometry", "geometrytype", "gslength", "gsarea", "flagreview", "fid"}
        Dim fields As New List(Of String)
        For Each ds As DataSet In argReports
            For Each row As DataRow In ds.Tables(0).Rows
                Dim sName As String = row(0).ToString
                ' Column 0 holds the field name and column 2 its type. Because And does not
                ' short-circuit, a report table with fewer than three columns makes row(2) throw,
                ' and nothing here catches that. The name check ignores case, so "Depth" and
                ' "depth" give one column, named as first seen.
                If sName <> "" And row(2).ToString.ToLower <> "group" And Array.IndexOf(fixedCols, sName.ToLower) < 0 Then
                    If Not fields.Exists(Function(f) f.ToLower = sName.ToLower) Then fields.Add(sName)
                End If
            Next
        Next

        Dim dsLayer As DataSet = BuildGseXMLDataset(fields.ToArray)
        If dsLayer Is Nothing Then Return Nothing
        Dim minx, miny, maxx, maxy As Double
        Dim bFirst As Boolean = True
        With dsLayer.Tables(0)
            For Each ds As DataSet In argReports
                Dim dr As DataRow = .NewRow
                For Each row As DataRow In ds.Tables(0).Rows
                    ' Only fields in the column list are copied; DataTable column lookup ignores
                    ' case when a single column matches, so a later report's "depth" fills the
                    ' "Depth" column.
                    If fields.Exists(Function(f) f.ToLower = row(0).ToString.ToLower) And row(2).ToString.ToLower <> "group" Then
                        ' Reports whose table has no value column add only their id and position.
                        If DataTableColumnExists(ds.Tables(0), "value") Then
                            If Not IsDBNull(row("value")) Then dr(row(0).ToString) = row("value").ToString
                        End If
                    End If
                Next
                ' Val reads the leading number of the text and gives 0 for a missing or
                ' non-numeric value, so a report without longitude or latitude lands at 0,0.
                Dim x As Double = Val(GetXMLValue2(ds.Tables(0), "longitude"))
                Dim y As Double = Val(GetXMLValue2(ds.Tables(0), "latitude"))
                ' muid_g, the row id, takes the report's reportid field, or "" if the report has
                ' none.
                dr("muid_g") = GetXMLValue2(ds.Tables(0), "reportid")
                dr("x1") = x
                dr("y1") = y
                dr("minx") = x
                dr("miny") = y
                dr("maxx") = x
                dr("maxy") = y
                dr("geometry") = ""
                dr("geometrytype") = "point"
                dr("gslength") = 0
                dr("gsarea") = 0
                .Rows.Add(dr)
                ' Reports without a position stay in the table but not in the extent.
                If x <> 0 And y <> 0 Then
                    ' Example: reports at (-1.5, 50) and (-2, 51) give minx -2, maxx -1.5, miny 50
                    ' and maxy 51; a report at (0, 51) is left out, since a zero on either axis
                    ' counts as no position.
                    If bFirst Then
                        minx = x : maxx = x : miny = y : maxy = y
                        bFirst = False
                    Else
                        minx = Math.Min(minx, x) : maxx = Math.Max(maxx, x)
                        miny = Math.Min(miny, y) : maxy = Math.Max(maxy, y)
                    End If
                End If
            Next
        End With

        Dim drSet As DataRow = dsLayer.Tables("settings").Rows.Add()
        drSet("SearchPrompt") = "Search " & argTitle
        drSet("Description") = argTitle
        drSet("Projection") = "Geographic"
        drSet("MinimumZoom") = 0
        drSet("MaximumZoom") = 18
        drSet("AllowClientExport") = 0
        drSet("MaxDrawFeatures") = 500
        drSet("sDate") = Date.Now
        drSet("geometrytype") = "point"
        ' The extent goes in as a rectangle with its corners in the order (minx,miny),
        ' (minx,maxy), (maxx,maxy), (maxx,miny); if no report has a position, bFirst stays True
        ' and every corner is 0,0.
        drSet("geometry") = New clsToByteArray().PointstoXML2({New PNT2D With {.X = minx, .Y = miny}, New PNT2D With {.X = minx, .Y = maxy}, New PNT2D With {.X = maxx, .Y = maxy}, New PNT2D With {.X = maxx, .Y = miny}}, "polygon")
        drSet("minx") = minx
        drSet("miny") = miny
        drSet("maxx") = maxx
        drSet("maxy") = maxy
        drSet("allowodbcedit") = 0
        drSet("allowxmledit") = 0
        ' AcceptChanges marks every row as unchanged, so the returned layer has no pending edits.
        dsLayer.AcceptChanges()
        Return dsLayer
    End Function
End Class
