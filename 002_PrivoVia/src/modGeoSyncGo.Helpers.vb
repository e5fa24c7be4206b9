''' <summary>
''' The shared helpers the forms call: the Form1 tree, the project's map settings file, the
''' .gse.xml layer writers (ODBC table, shapefile, geodatabase, MS4 points), the manager
''' preferences, street names for the road search, print template folders and the UTM projection
''' the measures use.
''' </summary>
Partial Module modGeoSyncGo

#Region "Tree"
    ''' <summary>
    ''' Builds Form1's tree (g_Tree) for the signed-in user: the children of the top-level nodes are
    ''' cleared, then BuildTree adds those the user's role and account type call for.
    ''' </summary>
    Friend Sub SetTree()
        If g_Tree Is Nothing Then Exit Sub
        ClearTree()
        BuildTree()
    End Sub

    ''' <summary>
    ''' Takes from Form1's tree (g_Tree) every node BuildTree added: the children of the top-level
    ''' nodes, and the support node it adds as a top-level node. The top-level nodes of the designer
    ''' stay, with their screens.
    ''' </summary>
    Friend Sub ClearTree()
        If g_Tree Is Nothing Then Exit Sub
        g_Tree.Nodes.RemoveByKey("support")
        For Each nd As TreeNode In g_Tree.Nodes
            nd.Nodes.Clear()
        Next
    End Sub
#End Region

#Region "Map settings"
    ''' <summary>
    ''' Makes sure the project's gosettings.xml is in its folder (g_RootData\GsGo\GoUID\ProjectID):
    ''' when missing it is taken from the project's cloud container, and when the cloud has none a
    ''' default one is written and uploaded. Its tables are those frmMapSettings saves: the map
    ''' settings (start view, zoom, web and base layers, plan), Managersettings, Providers and
    ''' Geosearch.
    ''' </summary>
    Friend Sub CheckforMapSettings(ByVal argProjectID As String)
        Try
            Dim sGoUID As String
            Dim sProjectID As String = argProjectID
            Dim bCurrent As Boolean = False
            If Not g_GoProject Is Nothing Then
                bCurrent = (g_GoProject.GoProjectID.ToLower = argProjectID.ToLower)
            End If
            If bCurrent Then
                sGoUID = g_GoProject.GoUID
                sProjectID = g_GoProject.GoProjectID
            Else
                sGoUID = g_Blob.GoUser.GoUID
            End If
            Dim sFolder As String = g_RootData & "\GsGo\" & sGoUID & "\" & sProjectID
            CreateFolder(sFolder)
            Dim sFile As String = sFolder & "\gosettings.xml"
            If IO.File.Exists(sFile) Then Exit Sub

            Dim bConnected As Boolean = False
            If Not g_Blob Is Nothing Then bConnected = g_Blob.IsConnected
            If bConnected Then
                If g_Blob.BlobExists(sProjectID, "gosettings.xml") Then
                    g_Blob.DownloadTo(sProjectID, "gosettings.xml", sFolder)
                    If IO.File.Exists(sFile) Then Exit Sub
                End If
            End If

            Dim ds As New DataSet
            Dim dt As DataTable = ds.Tables.Add("Settings")
            dt.Columns.Add("Setting")
            dt.Columns.Add("SettingValue")
            Dim sDescription As String = ""
            If bCurrent Then sDescription = g_GoProject.Description
            Dim sPlan As String = ""
            If Not g_Blob Is Nothing Then
                If Not g_Blob.GoUser Is Nothing Then sPlan = g_Blob.GoUser.GoPlan
            End If
            For Each s() As String In {New String() {"description", sDescription},
                                        New String() {"startuplatlng", "39.8283,-98.5795"},
                                        New String() {"startuplevel", "4"},
                                        New String() {"maxzoomlevel", "18"},
                                        New String() {"goplan", sPlan},
                                        New String() {"weblayer1", ""}, New String() {"weblayer2", ""}, New String() {"weblayer3", ""},
                                        New String() {"baselayer1", ""}, New String() {"baselayer2", ""}, New String() {"baselayer3", ""}}
                dt.Rows.Add(s(0), s(1))
            Next

            dt = ds.Tables.Add("Managersettings")
            dt.Columns.Add("Setting")
            dt.Columns.Add("SettingValue")
            dt.Rows.Add("DefaultSymbol", GetSetting("GeoSyncGo", "Preferences", "DefaultSymbol", "Location Marker"))

            dt = ds.Tables.Add("Providers")
            For Each c As String In {"Name", "URL", "Servers", "Attribution", "TileSource", "Latitude", "Longitude", "Zoom"}
                dt.Columns.Add(c)
            Next

            dt = ds.Tables.Add("Geosearch")
            dt.Columns.Add("Active")
            dt.Columns.Add("Source")
            dt.Columns.Add("Projection")
            dt.Rows.Add("False", "", "")

            ds.AcceptChanges()
            ds.WriteXml(sFile, XmlWriteMode.WriteSchema)
            If bConnected Then g_Blob.UploadTo(sProjectID, sFile, "")
        Catch ex As Exception
            g_LastErrorMsg = ex.Message
        End Try
    End Sub
#End Region

#Region "GsGo layers (.gse.xml)"
    ''' <summary>
    ''' Writes the .gse.xml layer of an ODBC table: one point a row, from the X (longitude) and Y
    ''' (latitude) fields. argFields are the layer's fields ("name" or "name^(number)" /
    ''' "name^(date)"), the first one being the search field; argLinkField is the column that gives
    ''' each feature its MUID_G ("AutoGenerate", or a column the table lacks, gives a new one).
    ''' argExcludeList holds "row,reason" entries of rows to leave out, rows counted from 1 as
    ''' frmBuildGseXML's analysis counts them. argMapDefaults is "minimum zoom,maximum zoom,maximum
    ''' draw features,group". The settings keep the connection (encrypted with g_EncKey), table,
    ''' X/Y fields, relates, filter, workflow, autopublish and the edit rights of g_AllowODBCEdit
    ''' and g_AllowXMLEdit, so the map can refresh, edit and publish the layer from its table.
    ''' </summary>
    Friend Sub WriteODBCtoXML(ByVal argFields() As String, ByVal argCS As String, ByVal argTable As String, ByVal argShapeType As Integer, ByVal argLinkField As String, ByVal argSavePath As String, ByVal argXYFields() As String, ByVal argExcludeList As List(Of String), ByVal argMapDefaults As String, ByVal argRelates As String, ByVal argFilter As String, ByVal argWorkflowID As String, ByVal argAutoPublish As Integer)
        Try
            Dim dsGse As DataSet = BuildGseXMLDataset(argFields)
            If dsGse Is Nothing Then Exit Sub

            Dim sSQL As String = "select * from " & argTable
            If argFilter <> "" Then sSQL &= " where " & argFilter
            Dim dsSource As DataSet = modGetOdbcDataSet(argCS, sSQL, argTable, "")
            If dsSource Is Nothing Then Exit Sub

            Dim iRow As Integer = 0
            For Each drSource As DataRow In dsSource.Tables(0).Rows
                iRow += 1
                If IsGseRowExcluded(argExcludeList, iRow) Then Continue For
                Dim pt As PNT2D
                pt.X = GseValue(drSource, argXYFields(0))
                pt.Y = GseValue(drSource, argXYFields(1))
                AddGseFeature(dsGse, drSource, argFields, argLinkField, "point", New PNT2D() {pt})
            Next

            Dim drSet As DataRow = AddGseSettings(dsGse, argFields, GseGeometryType(argShapeType), argMapDefaults)
            drSet("connectionstring") = Encrypt(argCS, g_EncKey)
            drSet("table") = argTable
            drSet("xsourcefield") = argXYFields(0)
            drSet("ysourcefield") = argXYFields(1)
            drSet("allowodbcedit") = If(g_AllowODBCEdit, 1, 0)
            drSet("allowxmledit") = If(g_AllowXMLEdit, 1, 0)
            drSet("relates") = argRelates
            drSet("filter") = argFilter
            drSet("workflowid") = argWorkflowID
            drSet("autopublish") = argAutoPublish

            WriteGseFile(dsGse, argSavePath)
        Catch ex As Exception
            g_LastErrorMsg = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Writes the .gse.xml layer of the shapefile frmBuildGseXML copied to g_RootData\_Temp
    ''' (temp.shp and its table temp.dbf): points, polylines or polygons, reprojected to latitude
    ''' and longitude by argTransformer when the shapefile had a .prj. Rows of argExcludeList
    ''' ("row,reason", rows counted from 0) and shapes of more than argFilterLimit vertices are left
    ''' out.
    ''' </summary>
    Friend Sub WriteShapetoXML(ByVal argFields() As String, ByVal argLinkField As String, ByVal argSavePath As String, ByVal argTransformer As clsEPSG9802, ByVal argExcludeList As List(Of String), ByVal argFilterLimit As Double)
        Dim br As IO.BinaryReader = Nothing
        Try
            Dim dsGse As DataSet = BuildGseXMLDataset(argFields)
            If dsGse Is Nothing Then Exit Sub
            Dim dsSource As DataSet = modGetOdbcDataSet(g_RootData & "\_Temp\temp.dbf", "select * from [temp]", "temp", "")
            If dsSource Is Nothing Then Exit Sub

            br = New IO.BinaryReader(IO.File.OpenRead(g_RootData & "\_Temp\temp.shp"))
            ' The shape type sits at byte 32 of the 100-byte header.
            br.ReadBytes(32)
            Dim iShapeType As Integer = br.ReadInt32
            br.ReadBytes(64)
            For i As Integer = 0 To dsSource.Tables(0).Rows.Count - 1
                ' Each record: its number and its content length in 16-bit words (big-endian),
                ' then the content, which ReadShape/ReadPointShape read as in a geodatabase.
                Dim hdr() As Byte = br.ReadBytes(8)
                If hdr.Length < 8 Then Exit For
                Dim iWords As Integer = (CInt(hdr(4)) << 24) Or (CInt(hdr(5)) << 16) Or (CInt(hdr(6)) << 8) Or CInt(hdr(7))
                Dim rec() As Byte = br.ReadBytes(iWords * 2)
                If IsGseRowExcluded(argExcludeList, i) Then Continue For
                AddGseShape(dsGse, dsSource.Tables(0).Rows(i), argFields, argLinkField, rec, argTransformer, argFilterLimit)
            Next
            br.Close()
            br = Nothing

            AddGseSettings(dsGse, argFields, GseGeometryType(iShapeType), "")
            WriteGseFile(dsGse, argSavePath)
        Catch ex As Exception
            g_LastErrorMsg = ex.Message
            If Not br Is Nothing Then br.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Writes the .gse.xml layer of a personal geodatabase table (argMDB, argTable), whose "shape"
    ''' column holds each feature's geometry; argShapeType is the table's shape type. Rows of
    ''' argExcludeList ("row,reason", rows counted from 0) are left out.
    ''' </summary>
    Friend Sub WriteGDBtoXML(ByVal argFields() As String, ByVal argMDB As String, ByVal argTable As String, ByVal argShapeType As Integer, ByVal argLinkField As String, ByVal argSavePath As String, ByVal argTransformer As clsEPSG9802, ByVal argExcludeList As List(Of String))
        Try
            Dim dsGse As DataSet = BuildGseXMLDataset(argFields)
            If dsGse Is Nothing Then Exit Sub
            Dim dsSource As DataSet = modGetOdbcDataSet(argMDB, "select * from " & argTable, argTable, "")
            If dsSource Is Nothing Then Exit Sub

            For i As Integer = 0 To dsSource.Tables(0).Rows.Count - 1
                If IsGseRowExcluded(argExcludeList, i) Then Continue For
                Dim dr As DataRow = dsSource.Tables(0).Rows(i)
                If IsDBNull(dr("shape")) Then Continue For
                AddGseShape(dsGse, dr, argFields, argLinkField, CType(dr("shape"), Byte()), argTransformer, 0)
            Next

            AddGseSettings(dsGse, argFields, GseGeometryType(argShapeType), "")
            WriteGseFile(dsGse, argSavePath)
        Catch ex As Exception
            g_LastErrorMsg = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Writes the .gse.xml point layer of an MS4 (ASIST) table (ofinfo, csinfo, swinfo) of the
    ''' database argMDB: every column of the table, one point a row from its longitude and latitude,
    ''' with the row's id as MUID_G, which is how the map hands a feature back to the ASIST tools.
    ''' </summary>
    Friend Sub WriteMS4PointstoXML(ByVal argMDB As String, ByVal argTable As String, ByVal argSavePath As String)
        Try
            Dim dsSource As DataSet = modGetOdbcDataSet(argMDB, "select * from " & argTable, argTable, "")
            If dsSource Is Nothing Then Exit Sub

            Dim lFields As New List(Of String)
            For Each col As DataColumn In dsSource.Tables(0).Columns
                Select Case col.ColumnName.ToLower
                    ' The layer's own columns (BuildGseXMLDataset) can't come twice.
                    Case "muid_g", "x1", "y1", "minx", "miny", "maxx", "maxy", "m_arc", "m_arctype", "geometry", "geometrytype", "gslength", "gsarea", "flagreview"
                    Case Else
                        If col.DataType Is GetType(Date) Then
                            lFields.Add(col.ColumnName & "^(date)")
                        ElseIf col.DataType Is GetType(String) OrElse col.DataType Is GetType(Boolean) OrElse col.DataType Is GetType(Byte()) Then
                            lFields.Add(col.ColumnName)
                        Else
                            lFields.Add(col.ColumnName & "^(number)")
                        End If
                End Select
            Next
            Dim sFields() As String = lFields.ToArray
            Dim dsGse As DataSet = BuildGseXMLDataset(sFields)
            If dsGse Is Nothing Then Exit Sub

            For Each dr As DataRow In dsSource.Tables(0).Rows
                Dim pt As PNT2D
                pt.X = GseValue(dr, "longitude")
                pt.Y = GseValue(dr, "latitude")
                AddGseFeature(dsGse, dr, sFields, "id", "point", New PNT2D() {pt})
            Next

            AddGseSettings(dsGse, sFields, "point", "")
            WriteGseFile(dsGse, argSavePath)
        Catch ex As Exception
            g_LastErrorMsg = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' True when argRow is one of the "row,reason" entries of the list.
    ''' </summary>
    Private Function IsGseRowExcluded(ByVal argList As List(Of String), ByVal argRow As Integer) As Boolean
        If argList Is Nothing Then Return False
        For Each s As String In argList
            If s.Split(","c)(0).Trim = argRow.ToString Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' The number in a column of the row, 0 when the column is "None", missing, empty or not a
    ''' number.
    ''' </summary>
    Private Function GseValue(ByVal argRow As DataRow, ByVal argColumn As String) As Double
        If argColumn Is Nothing OrElse Not argRow.Table.Columns.Contains(argColumn) Then Return 0
        Dim v As Object = argRow(argColumn)
        If IsDBNull(v) OrElse Not IsNumeric(v) Then Return 0
        Return CDbl(v)
    End Function

    ''' <summary>
    ''' The layer's geometry type for a shape type (1 point, 3 polyline, 5 polygon, and their Z and
    ''' M forms).
    ''' </summary>
    Private Function GseGeometryType(ByVal argShapeType As Integer) As String
        Select Case argShapeType
            Case 3, 13, 23
                Return "polyline"
            Case 5, 15, 25
                Return "polygon"
            Case Else
                Return "point"
        End Select
    End Function

    ''' <summary>
    ''' Adds the feature of one shape record (type, then its point or its parts and points) with the
    ''' attributes of argSource. Null shapes, lines of fewer than two vertices and shapes of more
    ''' than argFilterLimit vertices (when above 0) are skipped.
    ''' </summary>
    Private Sub AddGseShape(ByVal argDS As DataSet, ByVal argSource As DataRow, ByVal argFields() As String, ByVal argLinkField As String, ByVal argShape() As Byte, ByVal argTransformer As clsEPSG9802, ByVal argFilterLimit As Double)
        Dim iType As Integer = GetShapeType(argShape)
        Dim sType As String = GseGeometryType(iType)
        Dim pts() As PNT2D
        Select Case iType
            Case 1, 11, 21
                Dim x As Double, y As Double, t As Integer
                ReadPointShape(argShape, t, x, y)
                If t = -1 Then Exit Sub
                ReDim pts(0)
                pts(0).X = x
                pts(0).Y = y
            Case 3, 5, 13, 15, 23, 25
                Dim ptf() As PointF = ReadShape(argShape)
                If ptf Is Nothing OrElse ptf.Length < 2 Then Exit Sub
                If argFilterLimit > 0 AndAlso ptf.Length > argFilterLimit Then Exit Sub
                ReDim pts(ptf.Length - 1)
                For i As Integer = 0 To ptf.Length - 1
                    pts(i).X = ptf(i).X
                    pts(i).Y = ptf(i).Y
                Next
            Case Else
                Exit Sub
        End Select
        If Not argTransformer Is Nothing Then
            For i As Integer = 0 To pts.Length - 1
                argTransformer.X = pts(i).X
                argTransformer.Y = pts(i).Y
                argTransformer.Reverse()
                pts(i).X = argTransformer.Lng
                pts(i).Y = argTransformer.Lat
            Next
        End If
        AddGseFeature(argDS, argSource, argFields, argLinkField, sType, pts)
    End Sub

    ''' <summary>
    ''' Adds a feature to the GsLayer table: the attributes of argFields from argSource, MUID_G from
    ''' argLinkField, x1/y1 (the first vertex), the bounding box, and for lines and polygons the
    ''' vertices as X/Y XML with the length (feet) and area (square feet).
    ''' </summary>
    Private Sub AddGseFeature(ByVal argDS As DataSet, ByVal argSource As DataRow, ByVal argFields() As String, ByVal argLinkField As String, ByVal argType As String, ByVal argPoints() As PNT2D)
        Dim dt As DataTable = argDS.Tables("GsLayer")
        Dim dr As DataRow = dt.NewRow

        For Each f As String In argFields
            If f = "" Then Continue For
            Dim sName As String = f.Split(Chr(94))(0)
            If Not dt.Columns.Contains(sName) OrElse Not argSource.Table.Columns.Contains(sName) Then Continue For
            Dim v As Object = argSource(sName)
            If IsDBNull(v) Then Continue For
            If dt.Columns(sName).DataType Is GetType(Double) Then
                If IsNumeric(v) Then dr(sName) = CDbl(v)
            ElseIf dt.Columns(sName).DataType Is GetType(Date) Then
                If IsDate(v) Then dr(sName) = CDate(v)
            Else
                dr(sName) = v.ToString
            End If
        Next

        Dim sMUIDG As String = ""
        If argLinkField <> "" AndAlso argSource.Table.Columns.Contains(argLinkField) Then
            If Not IsDBNull(argSource(argLinkField)) Then sMUIDG = argSource(argLinkField).ToString
        End If
        If sMUIDG = "" Then sMUIDG = Guid.NewGuid.ToString
        dr("muid_g") = sMUIDG

        Dim minx As Double = argPoints(0).X, maxx As Double = argPoints(0).X
        Dim miny As Double = argPoints(0).Y, maxy As Double = argPoints(0).Y
        For Each p As PNT2D In argPoints
            minx = Math.Min(minx, p.X)
            maxx = Math.Max(maxx, p.X)
            miny = Math.Min(miny, p.Y)
            maxy = Math.Max(maxy, p.Y)
        Next
        dr("x1") = argPoints(0).X
        dr("y1") = argPoints(0).Y
        dr("minx") = minx
        dr("miny") = miny
        dr("maxx") = maxx
        dr("maxy") = maxy
        dr("geometrytype") = argType
        dr("m_arctype") = argType
        If argType = "point" Then
            dr("geometry") = ""
            dr("gslength") = 0
            dr("gsarea") = 0
        Else
            Dim tb As New clsToByteArray
            dr("geometry") = tb.PointstoXML2(argPoints, argType)
            dr("gslength") = modGeometry.MeasureDistanceLL2(argPoints)
            If argType = "polygon" Then
                dr("gsarea") = modGeometry.GetArea2LL2(argPoints)
            Else
                dr("gsarea") = 0
            End If
        End If
        dt.Rows.Add(dr)
    End Sub

    ''' <summary>
    ''' Adds the layer's settings row, as CreateWebIDFolders does for MyPoints: the search prompt
    ''' of the first field, the geographic projection, the zoom range, maximum draw features and
    ''' group of argMapDefaults ("minimum,maximum,draw features,group"; 0, 18, 500 and none when
    ''' not given), the date, the geometry type and the extent of the features.
    ''' </summary>
    Private Function AddGseSettings(ByVal argDS As DataSet, ByVal argFields() As String, ByVal argGeometryType As String, ByVal argMapDefaults As String) As DataRow
        Dim dr As DataRow = argDS.Tables("Settings").Rows.Add()
        Dim sSearch As String = ""
        If argFields.Length > 0 Then sSearch = argFields(0).Split(Chr(94))(0)
        Dim d() As String = If(argMapDefaults, "").Split(","c)
        dr("SearchPrompt") = "Search by " & sSearch
        dr("Description") = "GeoSearch Layer"
        dr("Projection") = "Geographic"
        dr("MinimumZoom") = If(d.Length > 0 AndAlso IsNumeric(d(0)), CInt(Val(d(0))), 0)
        dr("MaximumZoom") = If(d.Length > 1 AndAlso IsNumeric(d(1)), CInt(Val(d(1))), 18)
        dr("MaxDrawFeatures") = If(d.Length > 2 AndAlso IsNumeric(d(2)), CInt(Val(d(2))), 500)
        dr("group") = If(d.Length > 3, d(3), "")
        dr("sDate") = Date.Now
        dr("geometrytype") = argGeometryType

        Dim dt As DataTable = argDS.Tables("GsLayer")
        Dim minx As Double = 0, miny As Double = 0, maxx As Double = 0, maxy As Double = 0
        For i As Integer = 0 To dt.Rows.Count - 1
            Dim r As DataRow = dt.Rows(i)
            If i = 0 OrElse r("minx") < minx Then minx = r("minx")
            If i = 0 OrElse r("miny") < miny Then miny = r("miny")
            If i = 0 OrElse r("maxx") > maxx Then maxx = r("maxx")
            If i = 0 OrElse r("maxy") > maxy Then maxy = r("maxy")
        Next
        dr("minx") = minx
        dr("miny") = miny
        dr("maxx") = maxx
        dr("maxy") = maxy
        ' The extent's outline, as the map's DrawExtentPolygon reads it and Zoom to layer uses it.
        dr("geometry") = New clsToByteArray().PointstoXML2({New PNT2D With {.X = minx, .Y = miny}, New PNT2D With {.X = minx, .Y = maxy}, New PNT2D With {.X = maxx, .Y = maxy}, New PNT2D With {.X = maxx, .Y = miny}}, "polygon")
        Return dr
    End Function

    ''' <summary>
    ''' Writes the layer with its schema, making its folder first.
    ''' </summary>
    Private Sub WriteGseFile(ByVal argDS As DataSet, ByVal argPath As String)
        Dim sName As String = ""
        Dim sFolder As String = ""
        GetFileName(argPath, sName, sFolder)
        If sFolder = "" Then sFolder = IO.Path.GetDirectoryName(argPath)
        If sFolder <> "" Then CreateFolder(sFolder)
        argDS.AcceptChanges()
        argDS.WriteXml(argPath, XmlWriteMode.WriteSchema)
    End Sub
#End Region

#Region "Manager preferences"
    ''' <summary>
    ''' At start: the manager preferences of this computer (Common\Preferences\ManagerPreferences.xml,
    ''' written by frmPreferences) go to the registry and environment, and the preferences kept in
    ''' globals are read.
    ''' </summary>
    Friend Sub LoadManagerPreferences2()
        Try
            Dim sFile As String = CheckforSlash(g_RootData) & "common\Preferences\ManagerPreferences.xml"
            If IO.File.Exists(sFile) Then
                Dim ds As New DataSet
                ds.ReadXml(sFile, XmlReadMode.ReadSchema)
                ApplyManagerPreferences(ds.Tables(0))
            End If
        Catch ex As Exception

        End Try
        ReadPreferenceGlobals()
    End Sub

    ''' <summary>
    ''' When a project opens: its gosettings.xml Managersettings (table 1) when it has them,
    ''' otherwise the computer's ManagerPreferences.xml, go to the registry and environment, and the
    ''' preferences kept in globals are read.
    ''' </summary>
    Friend Sub LoadManagerPreferences99()
        Try
            Dim sFile As String = CheckforSlash(g_RootWebIDPath) & "gosettings.xml"
            If IO.File.Exists(sFile) Then
                Dim ds As New DataSet
                ds.ReadXml(sFile, XmlReadMode.ReadSchema)
                If ds.Tables.Count > 1 Then
                    ApplyManagerPreferences(ds.Tables(1))
                    ReadPreferenceGlobals()
                    Exit Sub
                End If
            End If
        Catch ex As Exception

        End Try
        LoadManagerPreferences2()
    End Sub

    ''' <summary>
    ''' Setting/value rows, as frmPreferences saves them, to the registry (GeoSyncGo\Preferences) and
    ''' the user's environment, as frmPreferences loads them. Unknown settings are passed over.
    ''' </summary>
    Private Sub ApplyManagerPreferences(ByVal argTable As DataTable)
        For Each dr As DataRow In argTable.Rows
            Try
                Dim sValue As String = dr(1).ToString
                Select Case dr(0).ToString.ToLower
                    Case "defaultsymbol"
                        SaveSetting("GeoSyncGo", "Preferences", "DefaultSymbol", sValue)
                    Case "localmapbutton"
                        Environment.SetEnvironmentVariable("GeoSyncGoLocalProvider", sValue, EnvironmentVariableTarget.User)
                    Case "customuserestservice"
                        If sValue.ToLower = "true" Then
                            SaveSetting("GeoSyncGo", "Preferences", "CustomProvider", "0")
                        Else
                            SaveSetting("GeoSyncGo", "Preferences", "CustomProvider", "1")
                        End If
                    Case "customrestprovider"
                        Environment.SetEnvironmentVariable("AVAArcGISProvider", sValue, EnvironmentVariableTarget.User)
                    Case "customlocaltiles"
                        Environment.SetEnvironmentVariable("GeoSyncGoCustomProvider", sValue, EnvironmentVariableTarget.User)
                    Case "featureediting"
                        SaveSetting("GeoSyncGo", "Preferences", "AllowFeatureEditing", sValue)
                    Case "mastertimeron"
                        SaveSetting("GeoSyncGo", "Preferences", "MasterTimerOn", sValue)
                    Case "refreshinterval"
                        SaveSetting("GeoSyncGo", "Preferences", "RefreshODBCInterval", sValue)
                    Case "autorefreshlayers"
                        SaveSetting("GeoSyncGo", "Preferences", "RefreshODBCLayers", sValue)
                End Select
            Catch ex As Exception

            End Try
        Next
    End Sub

    ''' <summary>
    ''' The preferences the program keeps in globals: layer groups (frmPreferences'
    ''' AllowLayerGroups).
    ''' </summary>
    Private Sub ReadPreferenceGlobals()
        g_LyGroupsOn = (GetSetting("GeoSyncGo", "Preferences", "AllowLayerGroups", "False").ToLower = "true")
    End Sub
#End Region

#Region "Names and paths"
    ''' <summary>
    ''' A street name as the road layers write it: upper case, single spaces, no periods or commas,
    ''' and the street types and directions in their postal abbreviations ("North Main Street" gives
    ''' "N MAIN ST").
    ''' </summary>
    Friend Function FixNames(ByVal argStreet As String) As String
        Dim sWords() As String = argStreet.ToUpper.Replace(".", " ").Replace(",", " ").Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
        For i As Integer = 0 To sWords.Length - 1
            Select Case sWords(i)
                Case "STREET" : sWords(i) = "ST"
                Case "AVENUE" : sWords(i) = "AVE"
                Case "ROAD" : sWords(i) = "RD"
                Case "DRIVE" : sWords(i) = "DR"
                Case "LANE" : sWords(i) = "LN"
                Case "COURT" : sWords(i) = "CT"
                Case "BOULEVARD" : sWords(i) = "BLVD"
                Case "CIRCLE" : sWords(i) = "CIR"
                Case "PLACE" : sWords(i) = "PL"
                Case "HIGHWAY" : sWords(i) = "HWY"
                Case "PARKWAY" : sWords(i) = "PKWY"
                Case "TERRACE" : sWords(i) = "TER"
                Case "TRAIL" : sWords(i) = "TRL"
                Case "NORTH" : sWords(i) = "N"
                Case "SOUTH" : sWords(i) = "S"
                Case "EAST" : sWords(i) = "E"
                Case "WEST" : sWords(i) = "W"
            End Select
        Next
        Return String.Join(" ", sWords)
    End Function

    ''' <summary>
    ''' The folder of the account's workflow print templates (GsGo\GoUID\wfprinttemplates), with its
    ''' Feature and Inspection folders made. The templates of workflow table argTable are named
    ''' argTable_Feature_n.wfprint.xml and argTable_Inspection_n.wfprint.xml there.
    ''' </summary>
    Friend Function GetPrintTemplatePath(ByVal argTable As String) As String
        Dim sPath As String = g_RootData & "\GsGo\" & g_Blob.GoUser.GoUID & "\wfprinttemplates"
        CreateFolder(sPath & "\Feature")
        CreateFolder(sPath & "\Inspection")
        Return sPath
    End Function
#End Region

#Region "UTM"
    ''' <summary>
    ''' Longitude (X) and latitude (Y) in degrees to UTM easting and northing in metres on WGS84, in
    ''' the point's own zone (southern northings from 10,000,000).
    ''' </summary>
    Friend Function ProjectLLtoUTM2(ByVal argPoint As PNT2D) As PNT2D
        Const a As Double = 6378137.0
        Const f As Double = 1 / 298.257223563
        Const k0 As Double = 0.9996
        Dim e2 As Double = f * (2 - f)
        Dim ep2 As Double = e2 / (1 - e2)
        Dim iZone As Integer = CInt(Math.Floor((argPoint.X + 180) / 6)) + 1
        If iZone > 60 Then iZone = 60
        Dim lon0 As Double = ((iZone - 1) * 6 - 180 + 3) * Math.PI / 180
        Dim phi As Double = argPoint.Y * Math.PI / 180
        Dim lam As Double = argPoint.X * Math.PI / 180

        Dim N As Double = a / Math.Sqrt(1 - e2 * Math.Sin(phi) ^ 2)
        Dim T As Double = Math.Tan(phi) ^ 2
        Dim C As Double = ep2 * Math.Cos(phi) ^ 2
        Dim A1 As Double = Math.Cos(phi) * (lam - lon0)
        Dim M As Double = a * ((1 - e2 / 4 - 3 * e2 ^ 2 / 64 - 5 * e2 ^ 3 / 256) * phi _
            - (3 * e2 / 8 + 3 * e2 ^ 2 / 32 + 45 * e2 ^ 3 / 1024) * Math.Sin(2 * phi) _
            + (15 * e2 ^ 2 / 256 + 45 * e2 ^ 3 / 1024) * Math.Sin(4 * phi) _
            - (35 * e2 ^ 3 / 3072) * Math.Sin(6 * phi))

        Dim ret As PNT2D
        ret.X = k0 * N * (A1 + (1 - T + C) * A1 ^ 3 / 6 + (5 - 18 * T + T ^ 2 + 72 * C - 58 * ep2) * A1 ^ 5 / 120) + 500000
        ret.Y = k0 * (M + N * Math.Tan(phi) * (A1 ^ 2 / 2 + (5 - T + 9 * C + 4 * C ^ 2) * A1 ^ 4 / 24 _
            + (61 - 58 * T + T ^ 2 + 600 * C - 330 * ep2) * A1 ^ 6 / 720))
        If argPoint.Y < 0 Then ret.Y += 10000000
        Return ret
    End Function

    Friend Function ProjectLLtoUTM(ByVal argPoint As PointF) As PointF
        Dim p As PNT2D
        p.X = argPoint.X
        p.Y = argPoint.Y
        p = ProjectLLtoUTM2(p)
        Return New PointF(CSng(p.X), CSng(p.Y))
    End Function
#End Region

End Module
