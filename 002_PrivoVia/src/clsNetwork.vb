' Turns a table of polyline features into a directed node-and-edge network, saves it as an XML
' DataSet, and later loads that file into fixed-width adjacency arrays for tracing and routing.
' CreateNetworkXML snaps each line's first and last vertex to a shared node table, merging
' endpoints closer than a small threshold and tagging nodes that coincide with valve points. It
' then writes one edge row per allowed direction, using -1 as the distance of a direction that
' one-way rules block. FillLineArray must read the saved file back before any node lookup,
' FindNearestNode, TraceNetwork, GetGeometryFromNodes or FindShortestPath is called, since those
' read the arrays it fills. TraceNetwork floods outward from a start node and can stop at valves,
' while FindShortestPath labels distances from a source, keeps that state between calls for the
' same source, and walks back from the target to list the route.
Imports System.IO
Imports System.Xml
Imports GMap.NET
Imports GMap.NET.WindowsForms
Imports System.Math

Public Class clsNetwork
	''' <summary>
	''' Holds the network being built by CreateNetworkXML, or the one loaded by FillLineArray. Table
	''' and column lookups by name ignore case, so "network" finds "Network".
	''' </summary>
	Dim m_DSNetwork As DataSet = Nothing
	Dim m_File As String = ""
    ''' <summary>
    ''' Path of the valve point file. When it is empty, CreateNetworkXML reports both ends of every
    ''' line as valve ends.
    ''' </summary>
    Dim m_FileValve As String = ""

	Private m_LineArrayValid As Boolean = False
	''' <summary>
	''' Adjacency table indexed by (node id, slot). Slots 1 to 5 hold neighbour node ids and 0 means
	''' an empty slot, so a node keeps at most five outgoing edges and node 0 can never be a
	''' neighbour. FillLineArray resizes this array and the five parallel arrays below to the same
	''' shape.
	''' </summary>
	Dim m_LineArray(0, 0) As Integer
	''' <summary>
	''' Edge length for the matching m_LineArray slot. A value of -1 marks a direction closed by
	''' one-way rules, and the routing code does not travel such an edge.
	''' </summary>
	Dim m_LineDist(5, 0) As Integer
	Dim m_LineDesc(5, 0) As String
	Dim m_LineGeom(5, 0) As Object
	''' <summary>
	''' m_LineValve and m_LineFID both receive the row's gsid. TraceNetwork reports the m_LineFID
	''' values.
	''' </summary>
	Dim m_LineValve(5, 0) As Integer
	Dim m_LineFID(5, 0) As Integer

	''' <summary>
	''' Chooses which directions CreateNetworkXML builds: "none" gives both, "ft" only start-to-end
	''' and "tf" only end-to-start. Any other value builds no edges at all.
	''' </summary>
	Dim m_NFilter As String = "none"

    ''' <summary>
    ''' Optional polygon. Nodes inside it are singled out by CheckforFilterZone, which changes how
    ''' TraceNetwork stops and what it reports.
    ''' </summary>
    Dim m_FilterZone() As PNT2D = Nothing
    ''' <summary>
    ''' Per-node search flags and running distances for FindShortestPath, indexed by node id. A
    ''' distance of 0 means not yet reached, except at the source.
    ''' </summary>
    Dim m_Search() As Boolean
    Dim m_Dist() As Integer

    ''' <summary>
    ''' Valve points read by BuildGValveList. While this is Nothing, FindNodePoint types every new
    ''' node as a valve.
    ''' </summary>
    Dim m_GValveList As List(Of GValve) = New List(Of GValve)


	''' <summary>
	''' Node coordinates, type (1 for any non-empty type text) and name, indexed by node id as
	''' loaded by FillLineArray. Ids written by FindNodePoint start at 1, so index 0 stays empty.
	''' </summary>
	Dim m_Nodes() As PNT2D
	Dim m_NodesType() As Integer
	Dim m_NodesName() As String
    ''' <summary>
    ''' Outputs of TraceNetwork: the line ids crossed, which can repeat, and the valve nodes where
    ''' the trace stopped.
    ''' </summary>
    Dim m_FIDList As List(Of Integer)
    Dim m_FndValve As List(Of Integer)


	Dim m_StartNode1 As Integer
	Dim m_StartNode2 As Integer
    Dim m_StartPts() As PNT2D
    Dim m_StartGeom() As PNT2D
    Dim m_StartPnt As PNT2D
    Dim m_Path() As Integer
    Dim m_PathDesc() As String
    Dim m_PathCnt As Integer
    Dim m_FromX As Double
    Dim m_FromY As Double
    Dim m_ToX As Double
    Dim m_ToY As Double
    Dim m_PointsF() As PNT2D
    ''' <summary>
    ''' Nodes already expanded by FindShortestPath, in expansion order. GetNextNode rescans them to
    ''' find where to resume.
    ''' </summary>
    Dim m_PrevNode() As Integer
    Dim m_PrevNodeCnt As Integer
	Dim m_GeoCodeDB As String
    ''' <summary>
    ''' Source node of the last FindShortestPath call. A later call with the same source and no
    ''' buffer distance keeps m_Search, m_Dist and m_PrevNode and resumes from them.
    ''' </summary>
    Dim m_FromNode As Integer

	''' <summary>
	''' Buffer results from FindShortestPath, indexed by the node an edge leaves from. They hold the
	''' interpolated point where the route distance reaches the requested buffer distance, and the
	''' distance already covered at that node.
	''' </summary>
	Dim m_PBufferDist() As Integer
    Dim m_PBuffer() As PointF
    Dim m_PSelect() As PointF
    Dim m_PSelectDist() As Integer

    ''' <summary>
    ''' Entries left at the default PointF belong to nodes where no buffer crossing was recorded.
    ''' </summary>
    Public ReadOnly Property GetBuffer() As PointF()
        Get
            Return m_PBuffer
        End Get
    End Property

    ''' <summary>
    ''' Running distances indexed by node id from the last FindShortestPath, or zeros right after
    ''' FillLineArray.
    ''' </summary>
    Public ReadOnly Property GetDist() As Integer()
        Get
            Return m_Dist
        End Get
    End Property

    ''' <summary>
    ''' The count is one more than the number of node rows, because FillLineArray sizes the node
    ''' arrays from 0 to the count.
    ''' </summary>
    Friend Function GetNodesCnt() As Integer
        Return m_Nodes.Length
    End Function

    ''' <summary>
    ''' Passing Nothing turns the zone off for CheckforFilterZone and TraceNetwork.
    ''' </summary>
    Friend Sub SetFilterZone(ByVal argPnts() As PNT2D)
        m_FilterZone = argPnts
    End Sub

    ''' <summary>
    ''' Lowercased so that "FT" and "ft" act the same in CreateNetworkXML.
    ''' </summary>
    Friend Sub SetNetworkFilter(ByVal argFilter As String)
        m_NFilter = argFilter.ToLower
    End Sub

    Public ReadOnly Property FNDValve() As List(Of Integer)
        Get
            Return m_FndValve
        End Get
    End Property

    Public ReadOnly Property FIDList() As List(Of Integer)
        Get
            Return m_FIDList
        End Get
    End Property

#Region "Populate Valve List"

    ''' <summary>
    ''' Reads valve points from m_FileValve with its embedded schema, taking each point from columns
    ''' x1/y1 and its id from argField, with "UNK" for a null id. Every exception is swallowed. A
    ''' failing read therefore leaves the previous list (Nothing when called from CreateNetworkXML),
    ''' and a failure partway through keeps the valves read so far.
    ''' </summary>
    Private Sub BuildGValveList(ByVal argField As String)
        Try
            Dim ds As New DataSet
            ds.ReadXml(m_FileValve, XmlReadMode.ReadSchema)
            m_GValveList = Nothing
            m_GValveList = New List(Of GValve)

            Dim tb As DataTable = ds.Tables(0)
            For Each row As Object In tb.Rows
                Dim v As GValve
                If Not IsDBNull(row(argField)) Then
                    v.ID = row(argField)
                Else
                    v.ID = "UNK"
                End If

                v.X = row("x1")
                v.y = row("y1")

                v.Type = ""

                m_GValveList.Add(v)
            Next
        Catch ex As Exception
        End Try

    End Sub

#End Region

#Region "Parse Geometry"

    ''' <summary>
    ''' Parses a geometry string the same way as ReadGeometry but returns map points, built with Y
    ''' as latitude and X as longitude. An empty list comes back when the text has no Y element.
    ''' </summary>
    Friend Function ReadGeometryPLL(ByVal argGeo As String) As List(Of PointLatLng)
		Dim ms As New MemoryStream(StrToByteArray(argGeo))
		Dim xr As New XmlTextReader(ms)
		' With no resolver set, the reader does not fetch external DTDs or entities named in the
		' geometry text.
		xr.XmlResolver = Nothing

		Dim xGeo() As PNT2D = Nothing
		Dim xX As String = "", xY As String = ""
		Dim xCnt As Integer = 0


		Dim retPts As List(Of PointLatLng) = New List(Of PointLatLng)

		Do While xr.Read
			' Each Y element closes a point using the most recent X text. Both are reset to 0
			' after each point, so a Y without its own preceding X gets X = 0.
			If xr.Name = "X" Then
				xX = xr.ReadString
			ElseIf xr.Name = "Y" Then
				xY = xr.ReadString

				ReDim Preserve xGeo(xCnt)
				xCnt += 1
				xGeo(xCnt - 1).X = xX
				xGeo(xCnt - 1).Y = xY

				retPts.Add(New PointLatLng(xY, xX))

                xX = 0
				xY = 0
			End If
		Loop

        Return retPts
	End Function

    ''' <summary>
    ''' Returns the vertices of a geometry string in document order, or Nothing when it contains no
    ''' Y element. Callers take element 0 and the last element as the line's end points.
    ''' </summary>
    Friend Function ReadGeometry(ByVal argGeo As String) As PNT2D()
        Dim ms As New MemoryStream(StrToByteArray(argGeo))
        Dim xr As New XmlTextReader(ms)
        xr.XmlResolver = Nothing

        Dim xGeo() As PNT2D = Nothing
        Dim xX As String = "", xY As String = ""
        Dim xCnt As Integer = 0

        Do While xr.Read
            If xr.Name = "X" Then
                xX = xr.ReadString
            ElseIf xr.Name = "Y" Then
                xY = xr.ReadString

                ' The array grows by one element per completed X/Y pair.
                ReDim Preserve xGeo(xCnt)
                xCnt += 1
                xGeo(xCnt - 1).X = xX
                xGeo(xCnt - 1).Y = xY

                xX = 0
                xY = 0
            End If
        Loop

        Return xGeo
    End Function

#End Region

#Region "Create Network: XML"

    ''' <summary>
    ''' Builds m_DSNetwork from the first table of argDsXML and returns argDsXML itself. Each input
    ''' row gets added _FNType/_TNType columns (1 for a valve end) and _FNID/_TNID columns (valve
    ''' name), and three fields of the second table are blanked. Nothing comes back if any row
    ''' fails. Edge length comes from argDistanceField when given, otherwise from the measured line
    ''' length. Optional service lines are copied into the services table with their end points.
    ''' </summary>
    Friend Function CreateNetworkXML(ByVal argDsXML As DataSet, Optional ByVal argDistanceField As String = "",
                                     Optional ByVal argFileValve As String = "", Optional ByVal argValveField As String = "",
                                     Optional ByVal argFileService As String = "", Optional ByVal argServiceField As String = "") As DataSet
        Dim tmpFileName As String = ""
        Dim ssToByte As New clsToByteArray
        Dim dt As DataTable = argDsXML.Tables(0)
        Dim ft, tn, fid As String

        ' Starts a fresh DataSet so that node ids restart at 1 for each build.
        CreateDSNetwork()

        m_FileValve = argFileValve

        ' Cleared so that FindNodePoint tags every new node as a valve unless BuildGValveList
        ' succeeds below.
        m_GValveList = Nothing

        Dim nline As String = "", gsid As String = ""
        Dim dr As DataRow
        Dim cnt As Integer = 0
        Dim nod As Integer

        Dim nwPts() As PNT2D
        Dim fNode As PNT2D
        Dim tNode As PNT2D
        Dim fClosestNode As Integer
        Dim tClosestNode As Integer


        If IO.File.Exists(m_FileValve) = True Then
            BuildGValveList(argValveField)
        End If

        ' Oneway codes are read per row. Without a oneway column, every created edge is open.
        Dim onewayExists As Boolean = False
        Dim oneway As String = ""
        onewayExists = DataTableColumnExists(dt, "oneway")
        If DataTableColumnExists(dt, "_fntype") = False Then dt.Columns.Add("_FNType", GetType(Integer))
        If DataTableColumnExists(dt, "_tntype") = False Then dt.Columns.Add("_TNType", GetType(Integer))

        If DataTableColumnExists(dt, "_fnID") = False Then dt.Columns.Add("_FNID", GetType(String))
        If DataTableColumnExists(dt, "_tnID") = False Then dt.Columns.Add("_TNID", GetType(String))

        ' Needs a second table with at least one row holding these three columns. These lines sit
        ' outside the Try, so a missing table or column throws to the caller.
        argDsXML.Tables(1).Rows(0).Item("workflowid") = ""
        argDsXML.Tables(1).Rows(0).Item("connectionstring") = ""
        argDsXML.Tables(1).Rows(0).Item("table") = ""

        Try
            For Each rw As Object In dt.Rows
                nwPts = ReadGeometry(rw("geometry"))

                oneway = ""
                If onewayExists = True Then
                    If Not IsDBNull(rw("oneway")) Then
                        oneway = rw("oneway")
                        ' Only the codes listed below are kept. Any other value is treated as no
                        ' restriction.
                        Select Case oneway.ToUpper
                            Case "TF", "FT"
                            Case "B"
                            Case "X", "Y"    'tracing algo uses 1,1 one-way from true to false
                            Case "T", "F"
                            Case Else

                                oneway = ""
                        End Select
                    End If
                End If

                ' A geometry with no vertices leaves nwPts as Nothing. That throws here, and the
                ' whole call then returns Nothing.
                fNode = nwPts(0)
                tNode = nwPts(nwPts.Length - 1)

                Dim isNodeValve As Boolean = False
                Dim retNodeName As String = ""
                ' Endpoints within the snapping threshold of an existing node reuse its id, which
                ' is what joins separate lines into one network.
                fClosestNode = FindNodePoint(fNode, isNodeValve, retNodeName)
                If isNodeValve = True Then
                    rw("_fntype") = 1
                Else
                    rw("_fntype") = 0
                End If

                rw("_fnid") = retNodeName
                tClosestNode = FindNodePoint(tNode, isNodeValve, retNodeName)
                If isNodeValve = True Then
                    rw("_tntype") = 1
                Else
                    rw("_tntype") = 0
                End If

                ' Without a valve file, both ends are reported as valve ends. This matches
                ' FindNodePoint, which types every new node as a valve when no valve list exists.
                If m_FileValve = "" Then
                    rw("_tntype") = 1
                    rw("_fntype") = 1
                End If

                rw("_tnid") = retNodeName
                Dim isValid As Boolean = False, stateOK As Boolean = False
                ' isValid/isValid2 decide whether the start-to-end and end-to-start edges are
                ' created at all, and stateOK/stateOK2 decide whether a created edge is blocked.
                ' For example, "FT" leaves the forward edge open and gives the reverse edge -1,
                ' while "TF" or "T" blocks the forward edge instead.
                If m_NFilter = "none" Or m_NFilter = "ft" Then
                    isValid = True
                End If
                If onewayExists = True Then
                    Select Case oneway.ToUpper.Trim
                        Case "FT", "Y", "F"
                            stateOK = True
                        Case Else
                            stateOK = False
                    End Select
                End If


                Dim isValid2 As Boolean = False, stateOK2 As Boolean = False
                If m_NFilter = "none" Or m_NFilter = "tf" Then
                    isValid2 = True
                End If
                If onewayExists = True Then
                    Select Case oneway.ToUpper.Trim
                        Case "TF", "X"
                            stateOK2 = True
                        Case "T"
                            stateOK2 = True
                        Case Else
                            stateOK2 = False
                    End Select
                End If

                ' Forward edge, from the first-vertex node to the last-vertex node. Ids are
                ' numbered consecutively across both directions.
                If isValid = True Then
                    dr = m_DSNetwork.Tables("network").Rows.Add()
                    cnt += 1
                    dr("id") = cnt
                    dr("fromnode") = fClosestNode
                    dr("tonode") = tClosestNode

                    dr("dist") = 0
                    ' The distance goes through Val, so text such as "12.7ft" becomes 13, and text
                    ' with no leading number becomes 0.
                    If argDistanceField <> "" Then
                        If Not IsDBNull(rw(argDistanceField)) Then
                            dr("dist") = CInt(Val(rw(argDistanceField)))
                        Else
                            dr("dist") = 0
                        End If
                    Else
                        ' If measuring fails, the distance stays 0.
                        Try
                            dr("dist") = CInt(MeasureDistanceLL2(nwPts))
                        Catch ex As Exception

                        End Try
                    End If

                    ' A blocked direction keeps its row, with -1 in place of the length. Routing
                    ' can still see the line but never travels it that way.
                    If stateOK2 = True Then
                        dr("dist") = -1
                    End If

                    dr("geometry") = rw("geometry")
                    ' gsid carries the source fid, which FillLineArray later loads as the line id
                    ' that TraceNetwork reports.
                    dr("gsid") = rw("fid")
                End If

                If isValid2 = True Then
                    dr = m_DSNetwork.Tables("network").Rows.Add()
                    cnt += 1
                    dr("id") = cnt
                    dr("fromnode") = tClosestNode
                    dr("tonode") = fClosestNode
                    dr("dist") = 0
                    If argDistanceField <> "" Then
                        If Not IsDBNull(rw(argDistanceField)) Then
                            dr("dist") = CInt(Val(rw(argDistanceField)))
                        Else
                            dr("dist") = 0
                        End If
                    Else
                        Try
                            dr("dist") = CInt(MeasureDistanceLL2(nwPts))
                        Catch ex As Exception

                        End Try
                    End If

                    If stateOK = True Then
                        dr("dist") = -1
                    End If


                    dr("geometry") = rw("geometry")
                    dr("gsid") = rw("fid")
                End If
            Next

            ' Each service line becomes a row in the services table (index 2). Its first vertex
            ' goes to FX/FY, its last vertex to TX/TY, and LineID is set to -1.
            If argFileService <> "" Then

                'process services
                Dim dsServices As New DataSet
                dsServices.ReadXml(argFileService, XmlReadMode.ReadSchema)

                cnt = 0
                With m_DSNetwork
                    For Each row As Object In dsServices.Tables(0).Rows
                        Dim ttPts() As PNT2D = ReadGeometry(row("geometry"))
                        fNode = ttPts(0)
                        tNode = ttPts(ttPts.Length - 1)

                        With .Tables(2)
                            Dim rwSvr As DataRow = .Rows.Add()

                            cnt += 1
                            rwSvr("id") = cnt
                            If Not IsDBNull(row(argServiceField)) Then
                                rwSvr("name") = row(argServiceField)
                            Else
                                rwSvr("name") = ""
                            End If

                            rwSvr("tx") = tNode.X
                            rwSvr("ty") = tNode.Y

                            rwSvr("fx") = fNode.X
                            rwSvr("fy") = fNode.Y

                            rwSvr("geometry") = row("geometry")
                            rwSvr("lineid") = -1
                        End With
                    Next
                End With

                dsServices.Dispose()
                dsServices = Nothing
                GC.Collect()
            End If


            Return argDsXML
        Catch ex As Exception
        End Try

        ' Reached only when processing throws. Rows already added stay in m_DSNetwork.
        Return Nothing
    End Function

    Friend Sub SaveDsNetwork(ByVal argfile As String)
        ' FillLineArray appends only ".nwk", so it must be given the name including
        ' "_Network.gse.xml", the layer file frmCreateNetwork writes beside it, to read this back.
        m_DSNetwork.WriteXml(argfile + "_Network.gse.xml.nwk", XmlWriteMode.WriteSchema)
    End Sub

    ''' <summary>
    ''' Looks through the five outgoing slots of argNode1 for argNode2 and returns that edge's
    ''' stored geometry text. It returns an empty string when the two nodes are not joined in that
    ''' direction. Needs FillLineArray first.
    ''' </summary>
    Friend Function GetGeometryFromNodes(ByVal argNode1 As Integer, ByVal argNode2 As Integer) As String
        For ix As Integer = 1 To 5
            If m_LineArray(argNode1, ix) = argNode2 Then
                Return m_LineGeom(argNode1, ix)
            End If
        Next
        Return ""
    End Function

    ''' <summary>
    ''' Finds the network row whose polyline lies closest to argPnt, then returns whichever of its
    ''' two end nodes is nearer by great-circle distance. Returns -1 when the network table has no
    ''' rows. Every call parses each row's geometry again, so the cost grows with the total vertex
    ''' count. Reads m_Nodes, so FillLineArray must have run.
    ''' </summary>
    Friend Function FindNearestNode(ByVal argPnt As PNT2D) As Integer
        Dim tb As DataTable = m_DSNetwork.Tables("network")

        Dim minDist As Double = 9999999999.0

        Dim minIndex As Integer = -1
        Dim secminIndex As Integer = -1


        Dim dist As Double
        Dim dr As DataRow
        Dim strGeo As String

        Dim pts() As PNT2D
        Dim bb As New clsToByteArray

        For Each dr In tb.Rows
            strGeo = dr("geometry")

            pts = ReadGeometry(strGeo)
            dist = DistancetoPLineLL(pts, argPnt.X, argPnt.Y)

            ' The strict comparison keeps the first of equally close rows. Both direction rows of
            ' a line share its geometry and end nodes, so either one gives the same pair.
            If dist < minDist Then
                minIndex = dr("fromnode")
                secminIndex = dr("tonode")
                minDist = dist
            End If
        Next

        If minIndex <> -1 Then
            Dim dst As Double, dst2 As Double
            dst = GreatCircleDistance(GetNodeY(minIndex), GetNodeX(minIndex), argPnt.Y, argPnt.X, True, True)
            dst *= (5280)

            dst2 = GreatCircleDistance(GetNodeY(secminIndex), GetNodeX(secminIndex), argPnt.Y, argPnt.X, True, True)
            dst2 *= (5280)

            ' A tie returns the to-node of the chosen row.
            If dst < dst2 Then
                Return minIndex
            Else
                Return secminIndex
            End If
        Else
            Return -1
        End If
    End Function

    ''' <summary>
    ''' Returns the id of the node at argPnt, creating the node if needed. An existing node counts
    ''' as the same point when the scaled distance is below 1.0, and the first such node in table
    ''' order wins. A new node gets id = row count, so ids run 1, 2, 3 in creation order. It is
    ''' tagged as a valve when a listed valve lies within the same threshold, or always when no
    ''' valve list is loaded. Any exception gives -1.
    ''' </summary>
    Private Function FindNodePoint(ByVal argPnt As PNT2D, ByRef isValve As Boolean, ByRef retName As String) As Integer
        Try

            Dim dist As Double
            Dim dt As DataTable = m_DSNetwork.Tables("nodes")

            Dim val As String = ""
            For Each row As DataRow In dt.Rows
                dist = GreatCircleDistance(row("y"), row("x"), argPnt.Y, argPnt.X, True, True)
                ' The helper's result is multiplied by 5280 before the comparison with 1.0, so the
                ' threshold is 1/5280 of the helper's distance unit.
                dist *= (5280)

                If dist < 1.0 Then
                    isValve = False
                    If row("type") = "valve" Then isValve = True
                    retName = row("name")

                    Return row("id")
                End If
            Next

            Dim nRow As DataRow = dt.Rows.Add
            nRow("id") = dt.Rows.Count
            nRow("x") = argPnt.X
            nRow("y") = argPnt.Y
            nRow("type") = ""
            nRow("name") = ""

            ' The first valve within the threshold wins and supplies the node name.
            If m_GValveList IsNot Nothing Then
                For Each va In m_GValveList
                    dist = GreatCircleDistance(va.y, va.X, argPnt.Y, argPnt.X, True, True)
                    dist *= (5280)

                    If dist < 1.0 Then
                        nRow("type") = "valve"
                        nRow("name") = va.ID
                        Exit For
                    End If
                Next
            Else
                nRow("type") = "valve"
            End If
            nRow.AcceptChanges()

            isValve = False
            If nRow("type") = "valve" Then isValve = True
            retName = nRow("name")

            Return nRow("id")
        Catch ex As Exception
        End Try
        Return -1
    End Function

    ''' <summary>
    ''' Replaces m_DSNetwork with an empty DataSet holding the network, nodes and services tables,
    ''' in that order. CreateNetworkXML relies on services being table index 2.
    ''' </summary>
    Private Sub CreateDSNetwork()
        If m_DSNetwork IsNot Nothing Then
            m_DSNetwork.Dispose()
            m_DSNetwork = Nothing
        End If

        m_DSNetwork = New DataSet
        m_DSNetwork.Tables.Add("Network")
        m_DSNetwork.Tables.Add("Nodes")

        With m_DSNetwork.Tables("network")
            .Columns.Add("ID", GetType(Integer))
            .Columns.Add("FromNode", GetType(Integer))
            .Columns.Add("ToNode", GetType(Integer))
            .Columns.Add("Dist", GetType(Integer))
            .Columns.Add("GsID", GetType(Integer))
            .Columns.Add("Description", GetType(String))
            .Columns.Add("Geometry", GetType(String))
        End With

        With m_DSNetwork.Tables("nodes")
            .Columns.Add("ID", GetType(Integer))
            .Columns.Add("X", GetType(Double))
            .Columns.Add("Y", GetType(Double))
            .Columns.Add("Type", GetType(String))
            .Columns.Add("Name", GetType(String))
        End With
        m_DSNetwork.Tables.Add("services")
        With m_DSNetwork.Tables("services")
            .Columns.Add("ID", GetType(Integer))
            .Columns.Add("LineID", GetType(Integer))
            .Columns.Add("FX", GetType(Double))
            .Columns.Add("FY", GetType(Double))

            .Columns.Add("TX", GetType(Double))
            .Columns.Add("TY", GetType(Double))
            .Columns.Add("Type", GetType(String))
            .Columns.Add("Name", GetType(String))
            .Columns.Add("Geometry", GetType(String))
        End With
    End Sub

    ''' <summary>
    ''' Variant of FindNodePoint in which the caller decides the valve flag. A matched node has its
    ''' type overwritten from isValve. A new node gets no name, so retName is left unchanged when a
    ''' node is created. Returns -1 on any exception.
    ''' </summary>
    Private Function FindNodePoint2(ByVal argPnt As PNT2D, ByVal isValve As Boolean, ByRef retName As String) As Integer
        Try

            Dim dist As Double
            Dim dt As DataTable = m_DSNetwork.Tables("nodes")

            Dim val As String = ""
            For Each row As DataRow In dt.Rows
                dist = GreatCircleDistance(row("y"), row("x"), argPnt.Y, argPnt.X, True, True)
                dist *= (5280)

                If dist < 1.0 Then
                    If isValve = True Then
                        row("type") = "valve"
                    Else
                        row("type") = ""
                    End If

                    retName = row("name")

                    Return row("id")
                End If
            Next

            Dim nRow As DataRow = dt.Rows.Add
            nRow("id") = dt.Rows.Count
            nRow("x") = argPnt.X
            nRow("y") = argPnt.Y
            nRow("type") = ""

            If isValve = True Then
                nRow("type") = "valve"
            Else
                nRow("type") = ""
            End If

            Return nRow("id")
        Catch ex As Exception
        End Try
        Return -1
    End Function

#End Region

#Region "Create Network: gsoObject"

    ''' <summary>
    ''' Returns True only when a filter polygon is set and the node's coordinates fall inside it
    ''' according to PointInPolygon2. An out-of-range node id or any other exception gives False.
    ''' Reads m_Nodes, so FillLineArray must have run.
    ''' </summary>
    Friend Function CheckforFilterZone(ByVal argNodeID As Integer) As Boolean
        Try
            If m_FilterZone IsNot Nothing Then
                Dim pt As PNT2D = m_Nodes(argNodeID)
                Return PointInPolygon2(m_FilterZone, pt.X, pt.Y)
            Else
                Return False
            End If
        Catch ex As Exception
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Flood fill over m_LineArray from StartNode, returning an array indexed by node id: -1 never
    ''' reached, 0 reached and waiting, 2 expanded or stopped. m_FIDList gets the line id of every
    ''' edge leaving an expanded node, repeats included. m_FndValve gets the valve nodes where the
    ''' trace stopped. Edge distances are never checked, so edges blocked with -1 are followed too.
    ''' </summary>
    Friend Function TraceNetwork(ByVal StartNode As Integer, ByVal StartNode2 As Integer, ByVal argValveIsolation As Boolean) As Integer()
        m_FIDList = Nothing
        m_FIDList = New List(Of Integer)

        m_FIDList.Clear()

        m_FndValve = Nothing
        m_FndValve = New List(Of Integer)

        Dim Flag As Boolean
        Dim tNode As Integer
        Dim rslt As Integer

        ' Indices run from 0 to m_Nodes.Length, one past the last node id, and all start at -1.
        Dim retRslt(m_Nodes.Length) As Integer     'node connectivity


        For ix As Integer = 0 To m_Nodes.Length
            retRslt(ix) = -1
        Next

        retRslt(StartNode) = 0

        ' With valve isolation, a start node that is a valve outside the filter zone is closed at
        ' once and the trace runs from StartNode2 instead. StartNode2 is seeded only in that case,
        ' and it is closed too if it is itself such a valve, which leaves nothing to expand.
        If argValveIsolation = True Then
            If m_NodesType(StartNode) = 1 And CheckforFilterZone(StartNode) = False Then
                m_FndValve.Add(StartNode)
                retRslt(StartNode) = 2

                retRslt(StartNode2) = 0
                If m_NodesType(StartNode2) = 1 And CheckforFilterZone(StartNode2) = False Then
                    m_FndValve.Add(StartNode2)
                    retRslt(StartNode2) = 2
                End If
            End If
        End If

        ' Each pass expands every node currently at 0 and marks it 2. Neighbours not yet at 2 are
        ' set to 0, so a higher index in the same pass, or the next pass, expands them. The loop
        ' ends after a pass that finds no 0.
        Flag = True
        Do While Flag = True
            Flag = False
            For i As Integer = 0 To retRslt.Length - 1
                If retRslt(i) = 0 Then
                    retRslt(i) = 2
                    Flag = True
                    ' Empty slots hold 0. All five slots are scanned, even past the first empty
                    ' one.
                    For ix As Integer = 1 To 5
                        tNode = m_LineArray(i, ix)
                        If tNode <> 0 Then
                            If retRslt(tNode) <> 2 Then
                                retRslt(tNode) = 0
                                m_FIDList.Add(m_LineFID(i, ix))

                                If argValveIsolation = True Then
                                    ' A valve outside the filter zone is recorded and closed
                                    ' without being expanded, so the trace stops there. Valves
                                    ' inside the zone are passed through.
                                    If m_NodesType(tNode) = 1 And CheckforFilterZone(tNode) = False Then
                                        If m_FndValve Is Nothing Then m_FndValve = New List(Of Integer)
                                        m_FndValve.Add(tNode)
                                        retRslt(tNode) = 2
                                    End If
                                End If
                            Else
                                'hit the end
                                m_FIDList.Add(m_LineFID(i, ix))
                            End If
                        End If
                    Next
                End If
            Next
        Loop

        ' Without valve isolation, the zone acts as a keep-area. Reached nodes outside it are
        ' reset from 2 to 0 in the result, leaving 2 only for reached nodes inside the zone.
        If argValveIsolation = False Then
            If m_FilterZone IsNot Nothing Then
                For i As Integer = 0 To retRslt.Length - 1
                    If retRslt(i) = 2 Then
                        If CheckforFilterZone(i) = False Then
                            retRslt(i) = 0
                        End If
                    End If
                Next
            End If
        End If

        Return retRslt
    End Function

    ''' <summary>
    ''' Indexed by node id as loaded by FillLineArray. There is no range check.
    ''' </summary>
    Friend Function GetNodeName(ByVal argIndex As Integer) As String
        Return m_NodesName(argIndex)
    End Function

    Friend Function GetNodeX(ByVal argIndex As Integer) As Double
        Return m_Nodes(argIndex).X
    End Function

    Friend Function GetNodeY(ByVal argIndex As Integer) As Double
        Return m_Nodes(argIndex).Y
    End Function


#End Region

#Region "Prepare For Shortest Path"

	''' <summary>
	''' Loads the network file written by SaveDsNetwork into m_DSNetwork and into the node and
	''' adjacency arrays that tracing and routing read. Node arrays are sized count + 1 and indexed
	''' directly by the stored id, so ids must lie between 0 and the node count, as FindNodePoint's
	''' 1-based numbering gives. Returns False with a message when the file is missing.
	''' </summary>
	Friend Function FillLineArray(ByVal argLayerFile As String) As Boolean
        Dim tmpFileName As String = ""
		Dim targetDir As String = ""

		Dim sFileName As String = argLayerFile & ".nwk"

		Dim dt As DataTable
		Dim rCnt As Integer

        Dim DOC As String = ""
        Dim dBaseType As Integer

        Dim ConnectString As String = ""


        Dim from As Integer
        Dim [to] As Integer
        Dim dist As Integer
        Dim description As String
        Dim geometry As Object = Nothing
        Dim strtmp As String
        Dim gsid As Integer
        Dim XFid As Integer
        Dim lineUseTab As Boolean = False
        Dim dr As DataRow


        ' targetDir is empty, so the path is checked as given, and a relative path resolves
        ' against the process's current directory.
        If IO.File.Exists(targetDir & sFileName) = False Then
			ShowMessageGo(False, "Networking file not found. ")
            Return False
        Else
            Dim ds As New DataSet
            ds.ReadXml(sFileName, XmlReadMode.ReadSchema)
            m_DSNetwork = ds

            If ds IsNot Nothing Then
                dt = ds.Tables("nodes")
                rCnt = dt.Rows.Count
                ReDim m_Nodes(rCnt)
                ReDim m_NodesType(rCnt)
                ReDim m_NodesName(rCnt)


                Dim nDS As PNT2D
                For Each row As Object In dt.Rows
                    nDS = New PNT2D
                    nDS.X = row("x")
                    nDS.Y = row("y")
                    m_Nodes(row("id")) = (nDS)

                    ' Any non-empty type text, such as "valve", marks the node as type 1.
                    If row("type") <> "" Then
                        m_NodesType(row("Id")) = 1
                    Else
                        m_NodesType(row("id")) = 0
                    End If

                    If Not IsDBNull(row("name")) Then
                        m_NodesName(row("id")) = row("name")
                    Else
                        m_NodesName(row("id")) = "UNK"
                    End If
                Next

                ' The search arrays are re-created with the new node count.
                ReDim m_Search(rCnt)
                ReDim m_Dist(rCnt)

                dt = ds.Tables("network")
                Dim geomExists As Boolean = True
                If dt IsNot Nothing Then
                    ' Dimensions run 0..rCnt by 0..5. Slot 0 of every node is left empty.
                    ReDim m_LineArray(rCnt, 5)
                    ReDim m_LineDist(rCnt, 5)
                    ReDim m_LineDesc(rCnt, 5)
                    ReDim m_LineValve(rCnt, 5)
                    ReDim m_LineGeom(rCnt, 5)
                    ReDim m_LineFID(rCnt, 5)

                    For Each row As Object In dt.Rows
                        from = row("fromnode")
                        [to] = row("tonode")
                        dist = row("dist")

                        gsid = row("gsid")
                        XFid = row("gsid")

                        If Not IsDBNull(row("description")) Then
                            description = row("description")
                        Else
                            description = ""
                        End If

                        If Not IsDBNull(row("geometry")) Then
                            geometry = row("geometry")
                        Else
                            geometry = ""
                        End If

                        ' Comparing an Integer with Nothing tests for 0, so the edge goes into the
                        ' first empty slot of its from-node. A sixth outgoing edge finds no slot
                        ' and is dropped without notice.
                        For x As Integer = 1 To 5
                            If m_LineArray(from, x) = Nothing Then
                                m_LineArray(from, x) = [to]
                                m_LineDist(from, x) = dist
                                m_LineDesc(from, x) = description
                                m_LineValve(from, x) = gsid
                                m_LineFID(from, x) = XFid

                                If geomExists = True Then
                                    If geometry IsNot Nothing Then
                                        m_LineGeom(from, x) = geometry
                                    End If
                                End If

                                Exit For
                            End If
                        Next
                    Next
                End If
                Return True
            Else
				MsgBox("Could not connect to Network file. ", MsgBoxStyle.OkOnly, "GeoSync XG")
                Return False
            End If
        End If
	End Function

#End Region

#Region "Shortest Path"

	''' <summary>
	''' Picks the next node to expand when the greedy walk has nowhere to go. It rescans every
	''' expanded node except argCur, relaxes their open edges into m_Dist, and returns the first
	''' neighbour not yet searched whose distance is above 0. Returns 0 when none is left, which
	''' ends the search. The result is the first candidate in expansion order, not necessarily the
	''' one with the smallest distance.
	''' </summary>
	Private Function GetNextNode(ByVal argCur As Integer) As Integer
		Dim tmpNode As Integer
		Dim i = 0
		Dim x As Integer

		For i = 0 To m_PrevNodeCnt - 1
			If m_PrevNode(i) <> argCur Then
				For x = 1 To 5
					tmpNode = m_LineArray(m_PrevNode(i), x)
					' Slots are filled from 1 upward, so the first empty slot ends the list.
					If tmpNode = Nothing Then Exit For
					If m_LineDist(m_PrevNode(i), x) <> -1 Then
						If m_Dist(m_PrevNode(i)) + m_LineDist(m_PrevNode(i), x) < m_Dist(tmpNode) Then
							m_Dist(tmpNode) = m_Dist(m_PrevNode(i)) + m_LineDist(m_PrevNode(i), x)
						End If

						If m_Search(tmpNode) = False And m_Dist(tmpNode) > 0 Then Return tmpNode
					End If
				Next
			End If
		Next
		Return 0
	End Function
''' <summary>
''' Labels distances from fromNode and returns the route to toNode as coordinates, ordered from
''' toNode back to fromNode. retPath receives matching "description|node|distance" texts, the first
''' beginning with "Start". The forward phase keeps expanding until GetNextNode has nothing left, so
''' the whole reachable network is labelled, not just the part up to toNode. When argDist is above
''' 0, it also records where the running distance crosses argDist.
''' </summary>
Public Function FindShortestPath(ByRef retPath As String(), ByVal fromNode As Integer, ByVal toNode As Integer, Optional ByVal argDist As Double = 0.0) As Object
    Dim lowDist As Integer = 999999999        '10/20/2013... was short instead of integer... could crash
    Dim stp As Stopwatch = New Stopwatch()
    Dim over As Boolean = False

    Dim lowNode As Integer
    Dim prevNode As Integer
    Dim cN As Integer

    Dim mNode As Integer
    Dim success As Boolean = True
    m_PointsF = Nothing
    Dim dx As Double
    Dim dy As Double
    Dim description As String

    Dim i As Integer
    Dim validPath As Boolean = False
    Dim isReady As Boolean = True

    If isReady = True Then

        Dim x As Integer

        ' State is reset only for a new source or a buffer request. Repeated calls from the same
        ' source continue from the labels already in m_Search, m_Dist and m_PrevNode.
        If fromNode <> m_FromNode Or argDist > 0.0 Then
            ReDim m_Search(m_Nodes.Length)
            ReDim m_Dist(m_Nodes.Length)

            m_PrevNodeCnt = 0

        End If
        ReDim m_PBuffer(m_Nodes.Length)
        ReDim m_PBufferDist(m_Nodes.Length)

        ReDim m_PSelect(m_Nodes.Length)
        ReDim m_PSelectDist(m_Nodes.Length)

        m_FromNode = fromNode           'use as an isActive check for earlier


        Dim thisNode As Integer = fromNode
        ' The source keeps distance 0, which elsewhere means unreached, so edges leading back into
        ' fromNode are excluded explicitly below.
        m_Dist(fromNode) = 0

        m_Search(fromNode) = True
        Dim xd As Integer = 0

        System.Diagnostics.Debug.WriteLine(m_Dist.Length)
        stp.Start()
        Do While success = True
            ' A positive thisNode continues the greedy walk to the nearest neighbour found in the
            ' last step. A value of 0 means that step updated nothing, and GetNextNode chooses
            ' where to resume.
            If thisNode > 0 Then
            Else
                thisNode = GetNextNode(toNode)
            End If
            If thisNode = 0 Then Exit Do
            m_Search(thisNode) = True
            xd = m_Dist(thisNode)
            lowDist = 999999999
            lowNode = 0
            Dim bufferPointSet As Boolean = False

            For x = 1 To 5
                If m_LineArray(thisNode, x) = Nothing Then Exit For
                If m_LineArray(thisNode, x) > 0 And m_LineArray(thisNode, x) <> fromNode Then

                    If m_LineDist(thisNode, x) <> -1 Then
                        ' A neighbour is updated when it has no distance yet (0) or this route is
                        ' shorter. Only updated neighbours are candidates for the next step.
                        If m_Dist(m_LineArray(thisNode, x)) = 0 Or m_LineDist(thisNode, x) + xd < m_Dist(m_LineArray(thisNode, x)) Then

                            m_Dist(m_LineArray(thisNode, x)) = m_LineDist(thisNode, x) + xd

                            If argDist > 0.0 Then
                                ' The edge starts before argDist and ends at or beyond it, so the
                                ' crossing point is interpolated along the straight segment
                                ' between the two nodes. For example, xd = 80, argDist = 100 and
                                ' an edge of 50 place the point (100 - 80) / 50 = 0.4 of the way
                                ' from thisNode toward the neighbour.
                                If xd < argDist And m_Dist(m_LineArray(thisNode, x)) >= argDist Then

                                    dx = m_Nodes(m_LineArray(thisNode, x)).X - m_Nodes(thisNode).X
                                    dy = m_Nodes(m_LineArray(thisNode, x)).Y - m_Nodes(thisNode).Y

                                    m_PBuffer(m_LineArray(thisNode, x)) = Nothing
                                    m_PBuffer(thisNode).X = m_Nodes(thisNode).X + dx * (argDist - xd) / m_LineDist(thisNode, x)
                                    m_PBuffer(thisNode).Y = m_Nodes(thisNode).Y + dy * (argDist - xd) / m_LineDist(thisNode, x)

                                    m_PBufferDist(thisNode) = xd
                                    bufferPointSet = True
                                ElseIf bufferPointSet = False Then
                                    m_PBuffer(thisNode) = Nothing
                                    m_PBufferDist(thisNode) = False
                                End If
                            End If

                            ' Tracks the nearest updated neighbour, which becomes the next node to
                            ' expand.
                            If m_Dist(m_LineArray(thisNode, x)) < lowDist Then
                                lowDist = m_Dist(m_LineArray(thisNode, x))
                                lowNode = m_LineArray(thisNode, x)
                            End If
                        End If
                    End If

                End If
            Next
            ' Records thisNode as expanded for GetNextNode. When no neighbour was updated, lowNode
            ' is 0 and the next pass falls back to GetNextNode.
            m_PrevNodeCnt += 1
            ReDim Preserve m_PrevNode(m_PrevNodeCnt - 1)
            m_PrevNode(m_PrevNodeCnt - 1) = thisNode
            thisNode = lowNode
            m_Search(lowNode) = True
            If over = True Then Exit Do

        Loop
        cN = toNode

        If cN = toNode Then
            success = True


            ' Backtracking starts at toNode. If toNode was never reached, its distance is 0, no
            ' neighbour has a smaller one, and the path holds only the start entry.
            prevNode = toNode
            ReDim Preserve m_Path(0)
            ReDim Preserve m_PathDesc(0)
            m_Path(0) = toNode
            m_PathDesc(0) = "Start|" & toNode.ToString & "|" & m_Dist(toNode).ToString

            m_PathCnt = 1
            Do While success = True
                lowDist = m_Dist(prevNode)
                lowNode = 0

                For x = 1 To 5
                    ' fromNode is accepted directly as long as the edge from fromNode to prevNode
                    ' is open, and the slot scan then stops.
                    If m_LineArray(prevNode, x) = fromNode Then
                        Dim dfExists As Boolean = False
                        For mLx As Integer = 1 To 5
                            If m_LineArray(fromNode, mLx) = prevNode Then 'check for destination node
                                If m_LineDist(fromNode, mLx) = -1 Then dfExists = True
                            End If
                        Next
                        If dfExists = False Then
                            lowNode = m_LineArray(prevNode, x)
                            lowDist = m_Dist(m_LineArray(prevNode, x))
                            description = m_LineDesc(prevNode, x)
                            Exit For
                        End If
                    ElseIf m_LineArray(prevNode, x) = Nothing Then
                        Exit For
                    ElseIf m_Dist(m_LineArray(prevNode, x)) > 0 Then
                        Dim dfExists As Boolean = False
                        For mLx As Integer = 1 To 5
                            If m_LineArray(m_LineArray(prevNode, x), mLx) = prevNode Then
                                If m_LineDist(m_LineArray(prevNode, x), mLx) = -1 Then dfExists = True
                            End If
                        Next
                        If dfExists = False Then
                            If m_Dist(m_LineArray(prevNode, x)) < lowDist Then
                                For mLx As Integer = 1 To 5
                                    If m_LineArray(m_LineArray(prevNode, x), mLx) = prevNode Then    '10/12/2009
                                        If m_LineDist(m_LineArray(prevNode, x), mLx) + m_Dist(m_LineArray(prevNode, x)) <= lowDist Then
                                            lowNode = m_LineArray(prevNode, x)
                                            lowDist = m_Dist(m_LineArray(prevNode, x))
                                            description = m_LineDesc(prevNode, x)
                                        End If
                                    End If
                                Next
                            End If
                        End If
                    End If
                Next

                ' When no predecessor is found, the loop ends with a partial path running from
                ' toNode.
                If lowNode > 0 Then
                    m_PathCnt += 1

                    ReDim Preserve m_Path(m_PathCnt - 1)
                    ReDim Preserve m_PathDesc(m_PathCnt - 1)

                    m_Path(m_PathCnt - 1) = lowNode
                    m_PathDesc(m_PathCnt - 1) = description & "|" & lowNode.ToString & "|" & lowDist.ToString

                    If lowNode = fromNode Then
                        Exit Do
                    Else
                        prevNode = lowNode
                    End If

                Else
                    'path not connected. 
                    Exit Do
                End If
            Loop

            stp.Stop()
            stp.Start()

            ' Coordinates follow the m_Path order, from toNode back toward fromNode.
            ReDim m_PointsF(m_PathCnt - 1)
            Dim pDS As New PNT2D
            For x = 0 To m_PathCnt - 1
                pDS.X = m_Nodes(m_Path(x)).X
                pDS.Y = m_Nodes(m_Path(x)).Y
                m_PointsF(x) = pDS
            Next
        End If

        stp.Stop()
    End If

    ' retPath receives the m_PathDesc array itself, not a copy.
    retPath = m_PathDesc
    Return m_PointsF
End Function

#End Region

End Class
