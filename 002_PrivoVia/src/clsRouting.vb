' Builds a routable network from line records whose geometry is XML, answers shortest-path queries
' over it, and traces the part of the network reachable from a node up to valve nodes.
' BuildNetwork, or EnableXMLNetwork followed by BuildNetwork2, turns each line into a pair of
' directed edges between nodes that are matched by exact coordinates, then writes the node and
' edge tables to the line file path with ".nwk" appended. FillLineArray reads that file back into
' arrays indexed by node ID, with up to five outgoing edges per node. FindShortestPath and
' TraceNetwork both work on those arrays, so FillLineArray must run first; FindShortestPath does
' this itself whenever LineArrayValid is False. SetFrom/SetTo (or SetFromNode/SetToNode) supply
' the coordinates that FindShortestPath snaps to its start and end nodes.
Partial Friend Class clsRouting
    ''' <summary>
    ''' Working copy of the network: a "Network" table of directed edges and a "Nodes" table of
    ''' coordinates and type. CreateDSNetwork replaces it at the start of every build.
    ''' </summary>
    Dim m_DSNetwork As DataSet = Nothing
    ''' <summary>
    ''' Base path of the network file; FillLineArray and both build methods append ".nwk" to it.
    ''' </summary>
    Dim m_File As String = ""
    ''' <summary>
    ''' Path of the XML valve-point file that BuildGValveList reads when the file exists.
    ''' </summary>
    Dim m_FileValve As String = ""
    ''' <summary>
    ''' When False, the next FindShortestPath reloads every line array from the network file. This
    ''' also clears the -1 edge blocks that an earlier search left in m_LineDist.
    ''' </summary>
    Dim m_LineArrayValid As Boolean = False
    ''' <summary>
    ''' Adjacency by node ID and slot: m_LineArray(node, slot) holds the neighbour node ID for slots
    ''' 1 to 5, and 0 marks an empty slot. Slot 0 and node 0 are not used.
    ''' </summary>
    Dim m_LineArray(0, 0) As Integer ''Arrat of all lines
    ''' <summary>
    ''' Edge length for the same node and slot as m_LineArray. A value of -1 blocks the edge: both
    ''' the search and the path walk-back skip it, and FindShortestPath writes it when valve
    ''' handling is on.
    ''' </summary>
    Dim m_LineDist(5, 0) As Integer  ''Array of distances from nodes
    ''' <summary>
    ''' Per-edge description text, copied into the path descriptions that FindShortestPath returns.
    ''' </summary>
    Dim m_LineDesc(5, 0) As String
    Dim m_LineGeom(5, 0) As Object
    ''' <summary>
    ''' The edge's gsid for each node and slot. FindShortestPath treats any value above 0 as a valve
    ''' edge while FindValves is True.
    ''' </summary>
    Dim m_LineValve(5, 0) As Integer
    ''' <summary>
    ''' The edge's gsid for each node and slot; TraceNetwork collects these values into m_FIDList.
    ''' </summary>
    Dim m_LineFID(5, 0) As Integer
    ''' <summary>
    ''' Valve points read from the valve file. FindNodePoint marks a new node as "valve" when it
    ''' lies close enough to any of these points; a value of Nothing disables that check.
    ''' </summary>
    Dim m_GValveList As New List(Of modGeoSyncGo.GValve)
    ''' <summary>
    ''' The gsid of every edge that the last TraceNetwork crossed. The same edge can appear more
    ''' than once.
    ''' </summary>
    Dim m_FIDList As List(Of Integer)
    ''' <summary>
    ''' IDs of the valve nodes that the last TraceNetwork reached, including the start nodes if they
    ''' are valves.
    ''' </summary>
    Dim m_FndValve As List(Of Integer)
    Dim m_PF As Object = Nothing
    Dim m_StartNode1 As Integer
    Dim m_StartNode2 As Integer
    Dim m_StartPts() As PointF
    Dim m_StartGeom() As PointF
    Dim m_StartPnt As PointF
    ''' <summary>
    ''' Flags for nodes already expanded or blocked during FindShortestPath. Like m_Dist, it is
    ''' sized to the node count plus one and indexed by node ID.
    ''' </summary>
    Dim m_Search() As Boolean  ''Array of nodes searched
    ''' <summary>
    ''' Best known distance from the start node, indexed by node ID. A value of 0 also means "not
    ''' reached yet"; the search and the walk-back rely on that when they test for 0 or for values
    ''' above 0.
    ''' </summary>
    Dim m_Dist() As Integer ''Array of distances from nodes
    ''' <summary>
    ''' Node IDs of the last path, ordered from the destination back to the start.
    ''' </summary>
    Dim m_Path() As Integer
    ''' <summary>
    ''' One entry per path node, in the form "description|node|distance"; the first entry uses
    ''' "Start" as its description.
    ''' </summary>
    Dim m_PathDesc() As String
    Dim m_PathCnt As Integer
    Dim m_FromX As Double
    Dim m_FromY As Double
    Dim m_ToX As Double
    Dim m_ToY As Double
    ''' <summary>
    ''' Node coordinates indexed by node ID. Index 0 is left unset because IDs start at 1.
    ''' </summary>
    Dim m_Nodes() As PNT2D
    ''' <summary>
    ''' 1 for nodes whose "type" column is non-empty (valves), 0 otherwise, indexed by node ID.
    ''' </summary>
    Dim m_NodesType() As Integer
    Dim m_PointsF() As PointF
    ''' <summary>
    ''' Nodes expanded so far, in expansion order. GetNextNode scans this list to resume the search
    ''' when the last expanded node produced no next node.
    ''' </summary>
    Dim m_PrevNode() As Integer
    Dim m_PrevNodeCnt As Integer
    Dim m_GeoCodeDB As String
    ''' <summary>
    ''' Start node of the previous FindShortestPath. If the next call snaps to the same node and
    ''' uses no buffer distance, the distance and search arrays are kept rather than cleared.
    ''' </summary>
    Dim m_FromNode As Integer
    ''' <summary>
    ''' Distance already travelled at the node where a buffer point was interpolated, indexed by
    ''' that node.
    ''' </summary>
    Dim m_PBufferDist() As Integer
    ''' <summary>
    ''' Points where the search crossed the buffer distance, indexed by the node at the near end of
    ''' the crossed edge. Entries that do not hold such a point are (0,0).
    ''' </summary>
    Dim m_PBuffer() As PointF
    ''' <summary>
    ''' Node positions reached within the buffer distance, indexed by node ID.
    ''' </summary>
    Dim m_PSelect() As PointF
    Dim m_PSelectDist() As Integer
    Dim m_Valves() As PointF = Nothing
    Dim m_ValvesID() As Integer = Nothing
    ''' <summary>
    ''' gsid values of valve edges met by the last FindShortestPath, in discovery order. Duplicates
    ''' are kept.
    ''' </summary>
    Dim m_ValveList() As Integer = Nothing
    ''' <summary>
    ''' When True, FindShortestPath records valve edges and blocks travel beyond them.
    ''' </summary>
    Dim m_FindValves As Boolean = False
    Public Sub New()
    End Sub
    Public ReadOnly Property StartNode2() As Integer
        Get
            StartNode2 = m_StartNode2
        End Get
    End Property
    Public ReadOnly Property StartNode1() As Integer
        Get
            StartNode1 = m_StartNode1
        End Get
    End Property
    Public ReadOnly Property StartPTS() As PointF()
        Get
            StartPTS = m_StartPts
        End Get
    End Property
    Public ReadOnly Property FNDValve() As List(Of Integer)
        Get
            FNDValve = m_FndValve
        End Get
    End Property
    Public ReadOnly Property FIDList() As List(Of Integer)
        Get
            FIDList = m_FIDList
        End Get
    End Property
    Public ReadOnly Property StartGeom() As PointF()
        Get
            StartGeom = m_StartGeom
        End Get
    End Property
    Public ReadOnly Property StartPnt() As PointF
        Get
            StartPnt = m_StartPnt
        End Get
    End Property
    ''' <summary>
    ''' Setting this to False makes the next FindShortestPath call FillLineArray again.
    ''' </summary>
    Public Property LineArrayValid() As Boolean
        Get
            LineArrayValid = m_LineArrayValid
        End Get
        Set(ByVal Value As Boolean)
            m_LineArrayValid = Value
        End Set
    End Property
    Public Property FindValves() As Boolean
        Get
            FindValves = m_FindValves
        End Get
        Set(ByVal Value As Boolean)
            m_FindValves = Value
        End Set
    End Property
    ''' <summary>
    ''' Returns -1 when the array is Nothing or the index is out of range, because the exception is
    ''' caught.
    ''' </summary>
    Public Function GetValveIDbyIndex(ByVal argIndex As Integer) As Integer
        Try
            GetValveIDbyIndex = m_ValvesID(argIndex)
        Catch ex As Exception
            GetValveIDbyIndex = -1
        End Try
    End Function
    ''' <summary>
    ''' Linear search of m_ValvesID, returning the point stored at the same index of m_Valves. The
    ''' first match wins. When there is no match or no ID array, the result is (0,0).
    ''' </summary>
    Public Function GetValvebyValveID(ByVal argID As Integer) As PointF
        Dim I As Integer
        Dim ID As Integer
        Dim retPTF As PointF
        Try
            I = 0
            retPTF = New PointF(0, 0)
            If m_ValvesID Is Nothing Then
                GetValvebyValveID = retPTF
                Exit Function
            End If
            For Each ID In m_ValvesID
                If ID = argID Then
                    GetValvebyValveID = m_Valves(I)
                    Exit Function
                End If
                I = I + 1
            Next
            GetValvebyValveID = retPTF
        Catch ex As Exception
            GetValvebyValveID = New PointF(0, 0)
        End Try
    End Function
    Public ReadOnly Property ValveList() As Integer()
        Get
            ValveList = m_ValveList
        End Get
    End Property
    Public Property GeoCodeDB() As String
        Get
            GeoCodeDB = m_GeoCodeDB
        End Get
        Set(ByVal Value As String)
            m_GeoCodeDB = Value
        End Set
    End Property
    ''' <summary>
    ''' Returns the live m_Dist array rather than a copy, so its contents change with the next
    ''' search.
    ''' </summary>
    Public ReadOnly Property DistArray() As Integer()
        Get
            DistArray = m_Dist
        End Get
    End Property
    Public ReadOnly Property PSelect() As PointF()
        Get
            PSelect = m_PSelect
        End Get
    End Property
    Public ReadOnly Property Valves() As PointF()
        Get
            Valves = m_Valves
        End Get
    End Property
    Public ReadOnly Property PBuffer() As PointF()
        Get
            PBuffer = m_PBuffer
        End Get
    End Property
    ''' <summary>
    ''' argIndex is a node ID as used by the line arrays. Index 0 is the unused slot.
    ''' </summary>
    Public Function GetNodeX(ByVal argIndex As Integer) As Double
        GetNodeX = m_Nodes(argIndex).X
    End Function
    Public Function GetNodeY(ByVal argIndex As Integer) As Double
        GetNodeY = m_Nodes(argIndex).Y
    End Function
    ''' <summary>
    ''' Raw coordinates; FindShortestPath snaps them to a node through FindfromNode2.
    ''' </summary>
    Public Sub SetFrom(ByVal argX As Double, ByVal argY As Double)
        m_FromX = argX
        m_FromY = argY
    End Sub
    ''' <summary>
    ''' Copies the node's coordinates; FindtoNode2 still snaps them, so the result can be this node
    ''' or a neighbour.
    ''' </summary>
    Public Sub SetToNode(ByVal argNode As Integer)
        m_ToX = m_Nodes(argNode).X
        m_ToY = m_Nodes(argNode).Y
    End Sub
    Public Sub SetFromNode(ByVal argNode As Integer)
        m_FromX = m_Nodes(argNode).X
        m_FromY = m_Nodes(argNode).Y
    End Sub
    Public Sub SetTo(ByVal argX As Double, ByVal argY As Double)
        m_ToX = argX
        m_ToY = argY
    End Sub
    ''' <summary>
    ''' Straight-line planar distance; GetDistanceF below does the same for PointF values.
    ''' </summary>
    Private Function GetDistance(ByVal argPnt1 As PNT2D, ArgPnt2 As PNT2D) As Double
        GetDistance = ((argPnt1.X - ArgPnt2.X) ^ 2 + (argPnt1.Y - ArgPnt2.Y) ^ 2) ^ 0.5
    End Function
    Private Function GetDistanceF(ByVal argPnt1 As PointF, ArgPnt2 As PointF) As Double
        GetDistanceF = ((argPnt1.X - ArgPnt2.X) ^ 2 + (argPnt1.Y - ArgPnt2.Y) ^ 2) ^ 0.5
    End Function
    ''' <summary>
    ''' Appends one ID by growing the array by one element. For example, Nothing becomes a
    ''' one-element array holding the ID at index 0, and a three-element array becomes four with the
    ''' ID at index 3.
    ''' </summary>
    Private Sub AddtoValveList(ByVal argID As Integer)
        Dim cnt As Integer
        Try
            If m_ValveList Is Nothing Then
                cnt = 0
                ReDim m_ValveList(cnt)
            Else
                cnt = m_ValveList.Length
                ReDim Preserve m_ValveList(cnt)
            End If
            m_ValveList(cnt) = argID
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Resumes the search when the last expanded node produced no next node. It walks the expanded
    ''' nodes in expansion order, except any equal to argCur, and relaxes their unblocked edges. It
    ''' returns the first neighbour found that is unsearched and already has a positive distance.
    ''' This is the first such node in scan order, not necessarily the nearest one. It returns 0
    ''' when there is none, which ends the search loop.
    ''' </summary>
    Private Function GetNextNode(ByVal argCur As Integer) As Integer
        Dim I As Integer = 0
        Dim J As Integer
        Dim node As Integer
        Dim cnt As Integer
        cnt = m_PrevNodeCnt - 1
        For I = 0 To cnt
            ''Do not perform if the argCur is equal to the found node

            If m_PrevNode(I) <> argCur Then
                ' Slots are filled from 1 upward, so the first 0 ends that node's edge list.
                For J = 1 To 5
                    node = m_LineArray(m_PrevNode(I), J)
                    If node = 0 Then Exit For
                    If m_LineDist(m_PrevNode(I), J) <> -1 Then
                        ' Relaxation step: a shorter route through the expanded node lowers the
                        ' neighbour's distance. This only runs after the neighbour's own distance
                        ' is positive or it already has a route, because unreached nodes start at
                        ' 0 and 0 is never exceeded.
                        If m_Dist(m_PrevNode(I)) + m_LineDist(m_PrevNode(I), J) < m_Dist(node) Then m_Dist(node) = m_Dist(m_PrevNode(I)) + m_LineDist(m_PrevNode(I), J)
                        ''Get the smallest distance from the nodes
                        If m_Search(node) = False And m_Dist(node) > 0 Then
                            ' Requiring a positive distance excludes the start node, whose
                            ' distance is 0, as well as nodes that were never reached.
                            Return node
                        End If
                    End If
                Next

            End If
        Next
        ' 0 is not a valid node ID, so the caller reads it as "no node left".
        Return 0
    End Function
    Private Sub CreateDSNetwork()
        Dim tbl As System.Data.DataTable
        If m_DSNetwork IsNot Nothing Then
            m_DSNetwork.Dispose()
            m_DSNetwork = Nothing
        End If
        m_DSNetwork = New DataSet
        ' The tables are created as "Network" and "Nodes" but are looked up below as "network" and
        ' "nodes". DataTableCollection lookup ignores case when the name is unique.
        m_DSNetwork.Tables.Add("Network")
        m_DSNetwork.Tables.Add("Nodes")
        tbl = m_DSNetwork.Tables("network")
        tbl.Columns.Add("ID", GetType(Integer))
        tbl.Columns.Add("FromNode", GetType(Integer))
        tbl.Columns.Add("ToNode", GetType(Integer))
        tbl.Columns.Add("Dist", GetType(Integer))
        tbl.Columns.Add("GsID", GetType(Integer))
        tbl.Columns.Add("Description", GetType(String))
        tbl.Columns.Add("Geometry", GetType(String))
        tbl = Nothing
        tbl = m_DSNetwork.Tables("nodes")
        tbl.Columns.Add("ID", GetType(Integer))
        tbl.Columns.Add("X", GetType(Double))
        tbl.Columns.Add("Y", GetType(Double))
        tbl.Columns.Add("Type", GetType(String))
        tbl = Nothing
    End Sub
    ''' <summary>
    ''' Returns the ID of the node at exactly these coordinates, adding a new node when there is
    ''' none. isValve reports whether the node is typed "valve". Matching uses exact equality, so
    ''' two line ends share a node only when their coordinates are identical. Each lookup scans
    ''' every node row. Returns -1 on any exception.
    ''' </summary>
    Private Function FindNodePoint(ByVal argPnt As PNT2D, ByRef isValve As Boolean) As Integer
        Dim tbl As DataTable
        Dim r As DataRow
        Try
            tbl = m_DSNetwork.Tables("nodes")
            For Each r In tbl.Rows
                If r("x") = argPnt.X Then
                    If r("y") = argPnt.Y Then
                        isValve = False
                        If r("type") = "valve" Then isValve = True
                        FindNodePoint = r("id")
                        Exit Function
                    End If
                End If
            Next
            ''add node
            r = tbl.Rows.Add()
            ' The new row's ID is the row count after the add, so IDs run 1, 2, 3 and so on
            ' without gaps. FillLineArray depends on this, because it indexes arrays of size
            ' count+1 by ID.
            r("id") = tbl.Rows.Count
            r("x") = argPnt.X
            r("y") = argPnt.Y
            r("type") = ""
            Dim dist As Double
            ' Only new nodes are tested against the valve points; an existing node keeps the type
            ' it was given when it was created.
            If m_GValveList Is Nothing = False Then
                For Each m_TValve As modGeoSyncGo.GValve In m_GValveList
                    ' The point is tagged "valve" when GreatCircleDistance multiplied by 5280 is
                    ' below 1. The loop stops at the first valve that meets this.
                    dist = GreatCircleDistance(m_TValve.y, m_TValve.X, argPnt.Y, argPnt.X, True, True)
                    dist *= 5280
                    If dist < 1 Then
                        r("type") = "valve"
                        Exit For
                    End If

                Next

            End If
            r.AcceptChanges()
            isValve = False
            If r("type") = "valve" Then isValve = True
            FindNodePoint = r("id")
        Catch ex As Exception
            FindNodePoint = -1
        End Try
    End Function
    ''' <summary>
    ''' Like FindNodePoint, but the valve flag comes from the caller and nothing is measured. It
    ''' also rewrites the type of an existing node, so the last line that touches a shared node
    ''' decides whether that node is a valve.
    ''' </summary>
    Private Function FindNodePoint2(ByVal argPnt As PNT2D, ByVal isValve As Boolean) As Integer
        Dim tbl As DataTable
        Dim r As DataRow
        Try
            tbl = m_DSNetwork.Tables("nodes")
            For Each r In tbl.Rows
                If r("x") = argPnt.X Then
                    If r("y") = argPnt.Y Then
                        If isValve Then
                            r("type") = "valve"
                        Else
                            r("type") = ""
                        End If
                        FindNodePoint2 = r("id")
                        Exit Function
                    End If
                End If
            Next
            ''add node
            r = tbl.Rows.Add()
            ' Uses the same ID rule as FindNodePoint: the row count after the add, which gives
            ' 1-based, gap-free IDs.
            r("id") = tbl.Rows.Count
            r("x") = argPnt.X
            r("y") = argPnt.Y
            r("type") = ""
            If isValve Then
                r("type") = "valve"
            Else
                r("type") = ""
            End If
            FindNodePoint2 = r("id")
        Catch ex As Exception
            FindNodePoint2 = -1
        End Try
    End Function
    ''' <summary>
    ''' Loads valve points from m_FileValve, using its first table and its "objectid", "x1" and "y1"
    ''' columns. Exceptions are swallowed. A failure in ReadXml leaves m_GValveList as the caller
    ''' left it, which is Nothing in both callers; a failure while reading rows leaves a partly
    ''' filled list.
    ''' </summary>
    Private Sub BuildGValveList()
        Dim l_DS As DataSet
        Dim l_TBL As DataTable
        Try
            Dim l_Valve As modGeoSyncGo.GValve
            l_DS = New DataSet
            l_DS.ReadXml(m_FileValve, XmlReadMode.ReadSchema)
            m_GValveList = Nothing
            m_GValveList = New List(Of modGeoSyncGo.GValve)
            l_TBL = l_DS.Tables(0)
            For Each l_Row In l_TBL.Rows
                l_Valve.ID = l_Row("objectid")
                l_Valve.X = l_Row("x1")
                l_Valve.y = l_Row("y1")
                l_Valve.Type = ""
                m_GValveList.Add(l_Valve)

            Next
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Pre-pass for BuildNetwork2. It finds or creates a node for both ends of every line and
    ''' records on the input row whether each end is a valve (1) or not (0), in the new _FNType and
    ''' _TNType columns. The caller's DataSet is changed in place and returned. Calling it twice on
    ''' the same table throws, because the columns already exist and those Add calls sit outside the
    ''' Try. If any row fails, the function returns Nothing.
    ''' </summary>
    Friend Function EnableXMLNetwork(ByVal argDsXML As DataSet, Optional ByVal argFileValve As String = "") As DataSet
        Dim dt As DataTable
        Dim bArray As New clsToByteArray
        Dim lngNodeIndex As Integer
        Dim pt2d As PNT2D
        Dim ptsNew() As PNT2D
        Dim lngEndIndex As Integer
        Dim pt2dEnd As PNT2D

        ' Only the first table of the DataSet is read; it must have a "geometry" column holding
        ' XML text.
        dt = argDsXML.Tables(0)
        CreateDSNetwork()
        m_FileValve = argFileValve
        m_GValveList = Nothing
        ' Without a valve file m_GValveList stays Nothing, so FindNodePoint tags no valves.
        If System.IO.File.Exists(m_FileValve) = True Then
            BuildGValveList()
        End If
        dt.Columns.Add("_FNType", GetType(Integer))
        dt.Columns.Add("_TNType", GetType(Integer))
        Try
            For Each l_Row In dt.Rows
                ptsNew = Nothing
                ' The geometry text is converted to bytes and parsed as XML. Setting XmlResolver
                ' to Nothing stops the reader from resolving external resources named in it.
                Dim TextReader As New System.Xml.XmlTextReader(New System.IO.MemoryStream _
                                                               (StrToByteArray(l_Row("geometry"))))
                TextReader.XmlResolver = Nothing
                'here, we arrange nodes
                Dim xValue As String = ""
                Dim yValue As String = ""
                Dim pCount As Integer = 0
                ' Every element named Y closes one point using the most recent X. For example,
                ' <X>1</X><Y>2</Y><X>3</X><Y>4</Y> yields (1,2) and then (3,4). The strings become
                ' numbers by late-bound conversion.
                Do While TextReader.Read()
                    If TextReader.Name = "X" Then
                        'reads the X value of the coordinate
                        xValue = TextReader.ReadString()
                    ElseIf TextReader.Name = "Y" Then
                        'reads the Y value of the coordinate
                        yValue = TextReader.ReadString()
                        'add geometry point
                        ReDim Preserve ptsNew(pCount)
                        pCount = pCount + 1
                        ptsNew(pCount - 1).X = xValue
                        ptsNew(pCount - 1).Y = yValue
                        xValue = CStr(0)
                        yValue = CStr(0)
                    End If

                Loop
                ' Only the first and last vertices become nodes; interior vertices do not affect
                ' topology. A geometry with no X/Y pairs leaves ptsNew as Nothing, so this line
                ' throws and the catch ends the whole method.
                pt2d = ptsNew(0)
                pt2dEnd = ptsNew(ptsNew.Length - 1)
                Dim bValve As Boolean = False
                ' bValve is ByRef and is overwritten by each call, so the start-end result must be
                ' stored before the end-end lookup.
                lngNodeIndex = FindNodePoint(pt2d, bValve)
                If bValve Then
                    l_Row("_fntype") = 1
                Else
                    l_Row("_fntype") = 0
                End If
                lngEndIndex = FindNodePoint(pt2dEnd, bValve)
                If bValve Then
                    l_Row("_tntype") = 1
                Else
                    l_Row("_tntype") = 0
                End If
            Next
            ' The network table built here is not written to disk; BuildNetwork2 creates and saves
            ' its own.
            Return argDsXML
        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' Builds the network file from line rows that need "geometry", "shape_length" and "fid"
    ''' columns. Each line's end points are matched to nodes through FindNodePoint, which can tag
    ''' valves from the valve file. Each line becomes two directed edges that share length, geometry
    ''' and gsid. The result is written to argFileLine &amp; ".nwk" with its schema. Any exception
    ''' is rethrown to the caller.
    ''' </summary>
    Friend Sub BuildNetwork(ByVal argLineXML As DataTable, ByVal argFileLine As String, Optional ByVal argFileValve As String = "")
        Dim bArray As New clsToByteArray
        Dim r As DataRow
        Dim lngNodeIndex As Integer
        Dim pt2d As PNT2D
        Dim ptsNew() As PNT2D
        Dim ID As Integer
        Dim lngEndIndex As Integer
        Dim pt2dEnd As PNT2D

        ' Starting from a fresh DataSet restarts node numbering at 1 for every build.
        CreateDSNetwork()
        m_File = argFileLine
        m_FileValve = argFileValve
        m_GValveList = Nothing
        If System.IO.File.Exists(m_FileValve) = True Then
            BuildGValveList()
        End If
        Try
            ' The coordinate reading here works the same way as in EnableXMLNetwork: each Y closes
            ' a point with the latest X, and only the two end vertices are used.
            For Each l_Row In argLineXML.Rows
                ptsNew = Nothing
                Dim TextReader As New System.Xml.XmlTextReader(New System.IO.MemoryStream _
                                                               (StrToByteArray(l_Row("geometry"))))
                TextReader.XmlResolver = Nothing
                'here, we arrange nodes
                Dim xValue As String = ""
                Dim yValue As String = ""
                Dim pCount As Integer = 0
                Do While TextReader.Read()
                    If TextReader.Name = "X" Then
                        'reads the X value of the coordinate
                        xValue = TextReader.ReadString()
                    ElseIf TextReader.Name = "Y" Then
                        'reads the Y value of the coordinate
                        yValue = TextReader.ReadString()
                        'add geometry point
                        ReDim Preserve ptsNew(pCount)
                        pCount = pCount + 1
                        ptsNew(pCount - 1).X = xValue
                        ptsNew(pCount - 1).Y = yValue
                        xValue = CStr(0)
                        yValue = CStr(0)
                    End If

                Loop
                pt2d = ptsNew(0)
                pt2dEnd = ptsNew(ptsNew.Length - 1)
                Dim bValve As Boolean = False
                lngNodeIndex = FindNodePoint(pt2d, bValve)
                ' The valve flags are discarded here; they reach the network only through the node
                ' "type" column that FindNodePoint sets.
                lngEndIndex = FindNodePoint(pt2dEnd, bValve)
                ''Add to line list
                r = m_DSNetwork.Tables("network").Rows.Add()
                ID = ID + 1
                r.Item("id") = ID
                r.Item("fromnode") = lngNodeIndex
                r.Item("tonode") = lngEndIndex
                ' CInt rounds to the nearest integer, with halves going to the even value: 12.5
                ' becomes 12 and 13.5 becomes 14.
                r.Item("dist") = CInt(l_Row("shape_length"))
                r.Item("geometry") = l_Row("geometry")
                r.Item("gsid") = l_Row("fid")
                ' The reverse edge lets FillLineArray list the line under both end nodes, so the
                ' search can travel either way.
                r = m_DSNetwork.Tables("network").Rows.Add()
                ID = ID + 1
                r.Item("id") = ID
                r.Item("fromnode") = lngEndIndex
                r.Item("tonode") = lngNodeIndex
                r.Item("dist") = CInt(l_Row("shape_length"))
                r.Item("geometry") = l_Row("geometry")
                r.Item("gsid") = l_Row("fid")
            Next
            ' The "description" column is left empty here; FillLineArray reads the empty value as
            ' "".
            m_DSNetwork.WriteXml(m_File & ".nwk", XmlWriteMode.WriteSchema)

        Catch ex As Exception
            Throw
        End Try

    End Sub
    ''' <summary>
    ''' Same build as BuildNetwork, except that the valve type of each end comes from the _fntype
    ''' and _tntype columns written by EnableXMLNetwork, so no valve file is read. Rows without
    ''' those columns throw, and the exception is rethrown.
    ''' </summary>
    Friend Sub BuildNetwork2(ByVal argLineXML As DataTable, ByVal argFileLine As String)
        Dim bArray As New clsToByteArray
        Dim r As DataRow
        Dim lngNodeIndex As Integer
        Dim pt2d As PNT2D
        Dim ptsNew() As PNT2D
        Dim ID As Integer
        Dim lngEndIndex As Integer
        Dim pt2dEnd As PNT2D

        CreateDSNetwork()
        m_File = argFileLine
        ' Clearing the list means no distance-based valve tagging can happen during this build.
        m_GValveList = Nothing
        Try
            For Each l_Row In argLineXML.Rows
                ptsNew = Nothing
                Dim TextReader As New System.Xml.XmlTextReader(New System.IO.MemoryStream _
                                                               (StrToByteArray(l_Row("geometry"))))
                TextReader.XmlResolver = Nothing
                'here, we arrange nodes
                Dim xValue As String = ""
                Dim yValue As String = ""
                Dim pCount As Integer = 0
                Do While TextReader.Read()
                    If TextReader.Name = "X" Then
                        'reads the X value of the coordinate
                        xValue = TextReader.ReadString()
                    ElseIf TextReader.Name = "Y" Then
                        'reads the Y value of the coordinate
                        yValue = TextReader.ReadString()
                        'add geometry point
                        ReDim Preserve ptsNew(pCount)
                        pCount = pCount + 1
                        ptsNew(pCount - 1).X = xValue
                        ptsNew(pCount - 1).Y = yValue
                        xValue = CStr(0)
                        yValue = CStr(0)
                    End If
                Loop
                pt2d = ptsNew(0)
                pt2dEnd = ptsNew(ptsNew.Length - 1)
                Dim bValve As Boolean = False
                If l_Row("_fntype") = 1 Then
                    bValve = True
                End If
                ' FindNodePoint2 overwrites the type of an existing node, so a shared node ends up
                ' with the flag from the last line processed.
                lngNodeIndex = FindNodePoint2(pt2d, bValve)
                bValve = False
                If l_Row("_tntype") = 1 Then
                    bValve = True
                End If
                lngEndIndex = FindNodePoint2(pt2dEnd, bValve)

                ''Add to line list
                r = m_DSNetwork.Tables("network").Rows.Add()
                ID = ID + 1
                r.Item("id") = ID
                r.Item("fromnode") = lngNodeIndex
                r.Item("tonode") = lngEndIndex
                r.Item("dist") = CInt(l_Row("shape_length"))
                r.Item("geometry") = l_Row("geometry")
                r.Item("gsid") = l_Row("fid")
                r = m_DSNetwork.Tables("network").Rows.Add()
                ID = ID + 1
                r.Item("id") = ID
                r.Item("fromnode") = lngEndIndex
                r.Item("tonode") = lngNodeIndex
                r.Item("dist") = CInt(l_Row("shape_length"))
                r.Item("geometry") = l_Row("geometry")
                r.Item("gsid") = l_Row("fid")
            Next
            ' The output has the same layout as BuildNetwork's, so FillLineArray reads either one.
            m_DSNetwork.WriteXml(m_File & ".nwk", XmlWriteMode.WriteSchema)

        Catch ex As Exception
            Throw
        End Try

    End Sub
    ''' <summary>
    ''' Flood fill from StartNode over the loaded adjacency arrays that stops at valve nodes. Each
    ''' entry of the returned array is -1 (never reached), 0 (waiting to be expanded) or 2 (done).
    ''' Reached valves are listed in FNDValve and the crossed edge gsids in FIDList. StartNode2 is
    ''' only used when StartNode is itself a valve; the fill then starts from StartNode2 instead,
    ''' unless StartNode2 is also a valve.
    ''' </summary>
    Friend Function TraceNetwork(ByVal StartNode As Integer, ByVal StartNode2 As Integer) As Integer()
        Dim FoundNode As Integer
        Dim bFound As Boolean
        m_FIDList = Nothing
        m_FIDList = New List(Of Integer)
        m_FIDList.Clear()
        '''Write out all vectors downstream of the start node.
        m_FndValve = Nothing
        m_FndValve = New List(Of Integer)
        ' Sized m_Nodes.Length + 1, so the loop below runs through index m_Nodes.Length inclusive.
        Dim FindDS(m_Nodes.Length) As Integer

        For X = 0 To m_Nodes.Length
            FindDS(X) = -1
        Next

        '''StartNode DS has a zero to signify upstream.
        FindDS(StartNode) = 0
        ' A valve start node is marked done without being expanded, so the trace continues only
        ' from the second node.
        If m_NodesType(StartNode) = 1 Then
            m_FndValve.Add(StartNode)
            FindDS(StartNode) = 2
            FindDS(StartNode2) = 0
            If m_NodesType(StartNode2) = 1 Then
                m_FndValve.Add(StartNode2)
                FindDS(StartNode2) = 2
            End If

        End If
        ' Each pass sweeps every index and expands any node in state 0. A node set to 0 at a
        ' higher index than X is expanded in the same pass; one at a lower index waits for the
        ' next pass. The loop ends after a pass that expands nothing.
        bFound = True

        While bFound
            bFound = False
            For X = 0 To FindDS.Length - 1
                If FindDS(X) = 0 Then
                    FindDS(X) = 2
                    bFound = True
                    For j = 1 To 5
                        FoundNode = m_LineArray(X, j)
                        If FoundNode <> 0 Then
                            ' A neighbour that is not yet done joins the frontier. Its edge is
                            ' recorded even if it is already waiting, so an edge can be listed
                            ' twice.
                            If FindDS(FoundNode) <> 2 Then
                                FindDS(FoundNode) = 0
                                m_FIDList.Add(m_LineFID(X, j))
                                ' Valve nodes are marked done at once, so they are reported but
                                ' never expanded, and the trace stops at them.
                                If m_NodesType(FoundNode) = 1 Then 'Found Valve
                                    If m_FndValve Is Nothing Then m_FndValve = New List(Of Integer)
                                    m_FndValve.Add(FoundNode)
                                    FindDS(FoundNode) = 2
                                End If
                            Else
                                ' Edges into nodes that are already done are still recorded. For
                                ' nodes 1-2-3 traced from 1, the edge 1-2 is listed once from each
                                ' end.
                                m_FIDList.Add(m_LineFID(X, j))
                            End If
                        End If
                    Next
                End If
            Next
        End While
        Return FindDS
    End Function
    ''' <summary>
    ''' Snaps the From and To coordinates to nodes and grows outward from the start node. At each
    ''' step it expands the node's edges, keeps the nearest newly improved neighbour as the next
    ''' node, and stops when the destination is next to the expanded node. It then walks back from
    ''' the destination through neighbours with strictly smaller distances until it reaches the
    ''' start. It returns the path's node coordinates from destination to start, with matching
    ''' descriptions in retPath. argDist above 0 turns on buffer tracking, which also disables the
    ''' early stop at the destination.
    ''' </summary>
    Public Function FindShortestPath(ByRef retPath() As String, _
                                     Optional ByVal argDist As Double = 0) As PointF()
        Dim destFound As Boolean = False
        Dim startNode As Integer
        Dim destNode As Integer
        Dim I As Integer
        Dim J As Integer
        Dim K As Integer
        Dim Y As Integer
        Dim X As Integer
        Dim idxSave As Integer
        Dim currDist As Integer
        Dim shortDist As Integer = 999999999
        Dim curDesc As String
        Dim bDestReached As Boolean
        Dim SW As New Stopwatch
        Dim bContinue As Boolean = True
        ' Points and the valve list are cleared on every call. m_PathDesc is not, so a call that
        ' cannot load the network returns Nothing for the points and leaves retPath with the
        ' previous descriptions.
        m_PointsF = Nothing
        m_ValveList = Nothing
        Dim foundPtSelect As Boolean = False

        Dim nStart As Boolean = False
        ' Loads the arrays only when they are marked invalid. If the network file is missing,
        ' nStart stays False and no search happens.
        If m_LineArrayValid = False Then
            m_LineArrayValid = FillLineArray()
            nStart = m_LineArrayValid
        Else
            nStart = True
        End If
        If nStart Then
            Dim argStartNode As Integer
            Dim argEndNode As Integer
            ' Each returns 0 when no edge qualifies; node 0 has no edges, so the search then ends
            ' at once.
            argStartNode = FindfromNode2()
            argEndNode = FindtoNode2()
            ' Distances and search flags from the previous call are reused when the start node is
            ' unchanged and there is no buffer distance; otherwise they are reset to all
            ' zeros/False.
            If argStartNode <> m_FromNode Or argDist > 0 Then
                ReDim m_Search(m_Nodes.Length)
                ReDim m_Dist(m_Nodes.Length)
                m_PrevNodeCnt = 0
            End If
            ' Buffer and selection outputs are always cleared, so they describe only this call.
            ReDim m_PBuffer(m_Nodes.Length)
            ReDim m_PBufferDist(m_Nodes.Length)
            ReDim m_PSelect(m_Nodes.Length)
            ReDim m_PSelectDist(m_Nodes.Length)
            m_FromNode = argStartNode


            startNode = argStartNode
            destNode = argEndNode
            I = startNode
            ' The start node is fixed at distance 0 and marked searched; the loop below never
            ' relaxes it because its edges are filtered out.
            m_Dist(I) = 0
            m_Search(I) = True
            currDist = 0
            SW.Start()

            While bContinue
                If I <= 0 Then
                    I = GetNextNode(argEndNode)

                End If
                If I = 0 Then Exit While
                m_Search(I) = True
                currDist = m_Dist(I)
                shortDist = 999999999
                idxSave = 0
                foundPtSelect = False
                For J = 1 To 5
                    ' Slots are filled from 1 upward, so the first empty slot ends the node's edge
                    ' list.
                    If m_LineArray(I, J) = 0 Then Exit For
                    ' Edges back to the start node are skipped, which keeps its distance at 0.
                    If m_LineArray(I, J) > 0 And m_LineArray(I, J) <> startNode Then
                        ''Calculate the perp
                        '1 check to see if the gradient is set, 
                        If m_LineDist(I, J) <> -1 Then

                            ' A distance of 0 means "not reached yet", so the first route always
                            ' sets it; after that, only a shorter route replaces it.
                            If m_Dist(m_LineArray(I, J)) = 0 Or m_LineDist(I, J) + currDist < m_Dist(m_LineArray(I, J)) Then
                                ''' Set the distance to the node
                                m_Dist(m_LineArray(I, J)) = m_LineDist(I, J) + currDist
                                ''Calc Perp
                                If argDist > 0 Then
                                    ' While the distance so far is under the buffer distance, the
                                    ' node is recorded as selected together with its distance.
                                    If currDist < argDist Then
                                        m_PSelect(I).X = m_Nodes(I).X
                                        m_PSelect(I).Y = m_Nodes(I).Y
                                        m_PSelectDist(I) = currDist
                                    End If
                                    ' The edge crosses the buffer distance, so the crossing point
                                    ' is interpolated along it in proportion to the remaining
                                    ' distance. For example, with currDist 80, argDist 100, edge
                                    ' length 50, node at (0,0) and neighbour at (50,0), the point
                                    ' is (0 + 50*20/50, 0), which is (20,0).
                                    If currDist < argDist And m_Dist(m_LineArray(I, J)) >= argDist Then
                                        Dim xDist As Double
                                        Dim yDist As Double
                                        xDist = m_Nodes(m_LineArray(I, J)).X - m_Nodes(I).X
                                        yDist = m_Nodes(m_LineArray(I, J)).Y - m_Nodes(I).Y
                                        m_PBuffer(m_LineArray(I, J)) = New PointF(0, 0)
                                        ' The point is stored under the near node I; the far
                                        ' node's entry was reset to (0,0) just before.
                                        m_PBuffer(I).X = m_Nodes(I).X + (xDist * (argDist - currDist)) / m_LineDist(I, J)
                                        m_PBuffer(I).Y = m_Nodes(I).Y + (yDist * (argDist - currDist)) / m_LineDist(I, J)
                                        m_PBufferDist(I) = currDist

                                    ElseIf m_PBuffer(I).IsEmpty Then
                                        ' Nodes that did not produce a crossing get an explicit
                                        ' (0,0) entry with distance 0.
                                        m_PBuffer(I) = New PointF(0, 0)
                                        m_PBufferDist(I) = 0
                                    End If
                                    ' Valve handling runs only together with a buffer distance,
                                    ' because it is inside the argDist branch.
                                    If m_FindValves Then
                                        If m_LineValve(I, J) > 0 Then
                                            AddtoValveList(m_LineValve(I, J))
                                            ' For a valve edge that does not touch the start node,
                                            ' the far node is marked searched and all of its
                                            ' outgoing edges are set to -1, so the search does not
                                            ' pass beyond the valve. These -1 values stay in
                                            ' m_LineDist until the arrays are reloaded.
                                            If I <> m_FromNode And m_LineArray(I, J) <> m_FromNode Then
                                                m_Search(m_LineArray(I, J)) = True
                                                For K = 1 To 5
                                                    If m_LineArray(m_LineArray(I, J), K) > 0 Then
                                                        m_LineDist(m_LineArray(I, J), K) = -1
                                                    End If
                                                Next
                                            Else
                                                ' The valve edge touches the start node. Of I's
                                                ' edges, the one kept is the edge whose GetPerp
                                                ' point for the From coordinates passes
                                                ' PointisBetween and lies nearest to those
                                                ' coordinates.
                                                Dim shortestDistFromLineAtoX As Double
                                                Dim xNode As Integer = 0
                                                Dim lineStart As PointF
                                                Dim lineEnd As PointF
                                                Dim perpxy As PointF
                                                shortestDistFromLineAtoX = 9999999
                                                ' This loop reuses X, which the final point-copy
                                                ' loop later uses again as its own counter.
                                                For X = 1 To 5
                                                    If m_LineArray(I, X) > 0 Then
                                                        lineStart.X = m_Nodes(I).X
                                                        lineStart.Y = m_Nodes(I).Y
                                                        lineEnd.X = m_Nodes(m_LineArray(I, X)).X
                                                        lineEnd.Y = m_Nodes(m_LineArray(I, X)).Y
                                                        perpxy.X = 0
                                                        perpxy.Y = 0
                                                        If modWebGS.GetPerp(perpxy.X, perpxy.Y, lineStart, _
                                                                                     lineEnd, _
                                                                                     New PointF(m_FromX, m_FromY)) Then
                                                            If (modGeometry.PointisBetween(lineStart, lineEnd, perpxy)) Then
                                                                If GetDistanceF(perpxy, New PointF(m_FromX, m_FromY)) < shortestDistFromLineAtoX Then
                                                                    shortestDistFromLineAtoX = GetDistanceF(perpxy, New PointF(m_FromX, m_FromY))
                                                                    xNode = X
                                                                End If

                                                            End If
                                                        End If
                                                    End If
                                                Next

                                                For X = 1 To 5
                                                    If m_LineArray(I, X) > 0 Then
                                                        If X <> xNode Then
                                                            If m_LineArray(I, X) > 0 Then
                                                                m_LineDist(I, X) = -1
                                                                m_Search(m_LineArray(I, X)) = True
                                                                m_Dist(m_LineArray(I, X)) = 9999999
                                                            End If
                                                        End If
                                                    End If
                                                Next

                                            End If
                                            foundPtSelect = True
                                        End If
                                    End If
                                ElseIf m_LineArray(I, J) = destNode Then

                                    ''found the end node, unless you find a shorter path
                                    Y = 0
                                    ' The destination is next to the expanded node, so the search
                                    ' stops after this node is recorded. Y is overwritten after
                                    ' the loop, so the walk-back runs whether or not the
                                    ' destination was reached.
                                    bDestReached = True
                                    Exit For
                                End If
                                ''Have closest node, save it.
                                If m_Dist(m_LineArray(I, J)) < shortDist Then
                                    ' Only neighbours whose distance improved during this
                                    ' expansion are candidates for the next node.
                                    shortDist = m_Dist(m_LineArray(I, J))
                                    idxSave = m_LineArray(I, J)
                                End If
                            End If
                        End If
                    End If
                Next
                ' The expanded node is appended so GetNextNode can resume from it later.
                m_PrevNodeCnt = m_PrevNodeCnt + 1
                ReDim Preserve m_PrevNode(m_PrevNodeCnt - 1)
                m_PrevNode(m_PrevNodeCnt - 1) = I
                ' When no neighbour improved, idxSave is 0; the next iteration then calls
                ' GetNextNode. The node-0 entry of m_Search is set here but no edge points to node
                ' 0.
                I = idxSave
                m_Search(idxSave) = True
                If bDestReached Then Exit While
            End While
            ' Always equal to destNode, so the path walk-back below always runs.
            Y = destNode
            '''''''''''''''''''''''''''''''''''''''''''''''''''''''
            '''Start Path Finding
            '''''''''''''''''''''''''''''''''''''''''''''''''''''''
            If Y = destNode Then
                ' The walk-back starts at the destination and moves each step to a neighbour with
                ' a smaller distance. A neighbour is skipped when the edge from it back to the
                ' current node is blocked (-1).
                bContinue = True
                I = destNode
                ReDim Preserve m_Path(0)
                ReDim Preserve m_PathDesc(0)
                m_Path(0) = destNode
                m_PathDesc(0) = "Start|" & destNode.ToString & "|" & m_Dist(destNode).ToString
                m_PathCnt = 1
                ' Each step moves to a strictly smaller distance or straight to the start node, so
                ' the walk cannot revisit a node and must end.
                While bContinue
                    ' Only neighbours nearer than the current node can be chosen.
                    shortDist = m_Dist(I)
                    idxSave = 0
                    For J = 1 To 5
                        ' The start node is taken as soon as it is next to the current node,
                        ' whatever its distance, provided its own edge back is not blocked.
                        If m_LineArray(I, J) = startNode Then
                            'just check the 1st option for now
                            destFound = False
                            ' Checks the start node's edge back to I; a -1 there makes the start
                            ' node unusable from I.
                            For K = 1 To 5
                                If m_LineArray(startNode, K) = I Then
                                    If m_LineDist(startNode, K) = -1 Then
                                        destFound = True
                                    End If
                                End If
                            Next
                            ' Not blocked, so the start is chosen and the scan ends, because the
                            ' start is the walk's goal.
                            If destFound = False Then
                                idxSave = m_LineArray(I, J)
                                shortDist = m_Dist(m_LineArray(I, J))
                                curDesc = m_LineDesc(I, J)
                                Exit For
                            End If
                        ElseIf m_LineArray(I, J) = 0 Then
                            Exit For
                        ElseIf m_Dist(m_LineArray(I, J)) > 0 Then
                            ' Neighbours with distance 0 are skipped, since they were never
                            ' reached.
                            destFound = False
                            For K = 1 To 5
                                If m_LineArray(m_LineArray(I, J), K) = I Then
                                    If m_LineDist(m_LineArray(I, J), K) = -1 Then
                                        destFound = True
                                    End If
                                End If
                            Next
                            ' Among unblocked neighbours, the smallest distance wins; on ties the
                            ' first slot is kept. For example, from a destination at distance 30
                            ' with neighbours at 20 and 35, the neighbour at 20 is chosen.
                            If destFound = False Then
                                If m_Dist(m_LineArray(I, J)) < shortDist Then
                                    idxSave = m_LineArray(I, J)
                                    shortDist = m_Dist(m_LineArray(I, J))
                                    curDesc = m_LineDesc(I, J)
                                End If
                            End If
                        End If
                    Next
                    ' With no usable neighbour the walk stops early, and the path ends short of
                    ' the start node.
                    If idxSave > 0 Then

                        m_PathCnt = m_PathCnt + 1
                        ReDim Preserve m_Path(m_PathCnt - 1)
                        ReDim Preserve m_PathDesc(m_PathCnt - 1)
                        m_Path(m_PathCnt - 1) = idxSave
                        m_PathDesc(m_PathCnt - 1) = curDesc & "|" & idxSave.ToString & "|" & shortDist.ToString


                        ' Reaching the start ends the walk, so the path runs from the destination
                        ' to the start.
                        If idxSave = startNode Then
                            Exit While
                        End If
                        I = idxSave
                    Else
                        ' Also reached when the destination was never found; the path then holds
                        ' only the destination itself.
                        Exit While
                    End If
                End While
                SW.Stop()
                SW.Start()
                ' Converts the node IDs into their stored coordinates, in the same
                ' destination-to-start order.
                ReDim m_PointsF(0 To m_PathCnt - 1)
                For X = 0 To m_PathCnt - 1
                    Dim sPt As PointF
                    sPt = New PointF()
                    sPt.X = m_Nodes(m_Path(X)).X
                    sPt.Y = m_Nodes(m_Path(X)).Y
                    m_PointsF(X) = sPt
                Next
            End If


            SW.Stop()
        End If
        ' retPath receives the same array instance that is kept in m_PathDesc.
        retPath = m_PathDesc
        Return m_PointsF
    End Function
    ''' <summary>
    ''' Snaps the From point to a node. For every stored edge it calls GetPerp and keeps the point
    ''' only if it lies within the x range and the y range of the edge's two ends, counting ends as
    ''' inside. Of the kept points, the one nearest the From point decides the edge, and the end
    ''' nearer that point is returned. Strict comparisons mean the first qualifying edge wins a tie.
    ''' Returns 0 when no edge qualifies or on error.
    ''' </summary>
    Private Function FindfromNode2() As Integer
        Try
            Dim retNode As Integer = 0
            Dim perpY As Double
            Dim perpX As Double
            Dim lowDist As Double
            Dim nodeNew As Integer
            Dim ptFrom As PNT2D
            Dim SPoint As PointF
            Dim SPoint2 As PointF
            Dim perpPoint As PointF
            Dim dist12 As Double
            Dim dist1Perp As Double
            Dim dist2Perp As Double
            ptFrom = New PNT2D
            ptFrom.X = m_FromX
            ptFrom.Y = m_FromY
            ' Starting value larger than any expected distance, so the first qualifying edge
            ' always replaces it.
            lowDist = 9999999999
            Dim maxcnt As Integer
            maxcnt = m_Nodes.Length
            SPoint = New PointF
            SPoint2 = New PointF
            perpPoint = New PointF
            Dim isBetween As Boolean = False
            ' Node IDs start at 1. Each line is stored in both directions, so every segment is
            ' tested from each of its ends.
            For nodeNew = 1 To maxcnt - 1
                For j = 1 To 5
                    If m_LineArray(nodeNew, j) <> 0 Then
                        'Test for if Perp is between the points
                        isBetween = True
                        SPoint.X = m_Nodes(nodeNew).X
                        SPoint.Y = m_Nodes(nodeNew).Y
                        Dim cx As Integer
                        cx = nodeNew
                        SPoint2.X = m_Nodes(m_LineArray(nodeNew, j)).X
                        SPoint2.Y = m_Nodes(m_LineArray(nodeNew, j)).Y
                        Dim cx2 As Integer
                        cx2 = m_LineArray(nodeNew, j)
                        perpPoint.X = ptFrom.X
                        perpPoint.Y = ptFrom.Y
                        ' Only edges for which GetPerp returns True are considered.
                        If GetPerp(perpX, perpY, SPoint, SPoint2, perpPoint) Then
                            ''First check to see if the point is between in x
                            If SPoint.X > SPoint2.X Then
                                ' Empty branches mean "inside". Equality to either end is accepted
                                ' as inside so that edges with ends at the same x, or the same y,
                                ' still pass.
                                If perpX < SPoint.X And perpX > SPoint2.X Then
                                ElseIf perpX = SPoint.X Or perpX = SPoint2.X Then
                                Else
                                    isBetween = False
                                End If
                            Else
                                If perpX < SPoint2.X And perpX > SPoint.X Then
                                ElseIf perpX = SPoint.X Or perpX = SPoint2.X Then
                                Else
                                    isBetween = False
                                End If
                            End If
                            ' The y test uses the same rule and runs only if the x test passed.
                            If isBetween Then
                                If SPoint.Y > SPoint2.Y Then
                                    If perpY < SPoint.Y And perpY > SPoint2.Y Then
                                    ElseIf perpY = SPoint.Y Or perpY = SPoint2.Y Then
                                    Else
                                        isBetween = False
                                    End If
                                Else
                                    If perpY < SPoint2.Y And perpY > SPoint.Y Then
                                    ElseIf perpY = SPoint.Y Or perpY = SPoint2.Y Then
                                    Else
                                        isBetween = False
                                    End If
                                End If
                            End If
                        Else
                            isBetween = False
                        End If

                        If isBetween Then
                            ' Distance from the From point to its point on this edge; the edge
                            ' with the smallest value wins.
                            dist12 = ((perpPoint.X - perpX) ^ 2 + (perpPoint.Y - perpY) ^ 2) ^ 0.5
                            ' For example, with edge (0,0)-(10,0) and From point (2,5), if GetPerp
                            ' returns (2,0) the distance is 5. The end at (0,0) is 2 away and the
                            ' end at (10,0) is 8, so the node at (0,0) is chosen.
                            If dist12 < lowDist Then
                                dist1Perp = ((perpX - SPoint.X) ^ 2 + (perpY - SPoint.Y) ^ 2) ^ 0.5
                                dist2Perp = ((perpX - SPoint2.X) ^ 2 + (perpY - SPoint2.Y) ^ 2) ^ 0.5
                                ' On a tie between the two ends, the second end (cx2) is returned.
                                If dist1Perp < dist2Perp Then
                                    retNode = cx
                                Else
                                    retNode = cx2
                                End If
                                lowDist = dist12
                            End If
                        End If
                    End If
                Next
            Next
            ' 0 is never a node ID, so callers read it as "no node".
            Return retNode
        Catch
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' Snaps the To point to a node by FindfromNode2's rule: among the edges whose GetPerp point
    ''' falls inside the box of the edge's ends, the one whose point is nearest, and of it the end
    ''' closer to that point. Returns 0 when no edge qualifies or on error.
    ''' </summary>
    Private Function FindtoNode2() As Integer
        Try
            Dim retNode As Integer = 0
            Dim perpY As Double
            Dim perpX As Double
            Dim lowDist As Double = 9999999999
            Dim ptTo As New PointF(m_ToX, m_ToY)
            Dim SPoint As PointF
            Dim SPoint2 As PointF
            Dim isBetween As Boolean
            For nodeNew As Integer = 1 To m_Nodes.Length - 1
                For j As Integer = 1 To 5
                    Dim cx2 As Integer = m_LineArray(nodeNew, j)
                    If cx2 <> 0 Then
                        isBetween = True
                        SPoint = New PointF(m_Nodes(nodeNew).X, m_Nodes(nodeNew).Y)
                        SPoint2 = New PointF(m_Nodes(cx2).X, m_Nodes(cx2).Y)
                        If GetPerp(perpX, perpY, SPoint, SPoint2, ptTo) Then
                            ' Inclusive bounds, the same result as FindfromNode2's chain of strict
                            ' and equality tests.
                            isBetween = perpX >= Math.Min(SPoint.X, SPoint2.X) And perpX <= Math.Max(SPoint.X, SPoint2.X) And
                                        perpY >= Math.Min(SPoint.Y, SPoint2.Y) And perpY <= Math.Max(SPoint.Y, SPoint2.Y)
                        Else
                            isBetween = False
                        End If
                        If isBetween Then
                            Dim dist12 As Double = ((ptTo.X - perpX) ^ 2 + (ptTo.Y - perpY) ^ 2) ^ 0.5
                            If dist12 < lowDist Then
                                ' Squared distances order the two ends the same way as real
                                ' distances, so no square root is needed. A tie returns cx2.
                                If ((perpX - SPoint.X) ^ 2 + (perpY - SPoint.Y) ^ 2) < ((perpX - SPoint2.X) ^ 2 + (perpY - SPoint2.Y) ^ 2) Then
                                    retNode = nodeNew
                                Else
                                    retNode = cx2
                                End If
                                lowDist = dist12
                            End If
                        End If
                    End If
                Next
            Next
            Return retNode
        Catch
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' Picks the node nearest the To coordinates by straight-line distance, taking the first on
    ''' ties. Unlike FindtoNode2 it ignores edges altogether.
    ''' </summary>
    Private Function FindToNode() As Integer
        ''Using destpnt coords to find nearest node
        Dim retNode As Integer = 0
        Dim ptTo As PNT2D
        ptTo = New PNT2D
        ptTo.X = m_ToX
        ptTo.Y = m_ToY
        Dim lowDist As Double = 9999999999
        ' This scan starts at index 0, which is the unused node slot.
        For n = 0 To m_Nodes.Length - 1
            If GetDistance(ptTo, m_Nodes(n)) < lowDist Then
                retNode = n
                lowDist = GetDistance(ptTo, m_Nodes(n))
            End If
        Next
        Return retNode

    End Function
    ''' <summary>
    ''' Loads the ".nwk" file into the node and edge arrays that the search and the trace use. Node
    ''' arrays are sized count+1 so that 1-based IDs index them directly. Each edge row goes into
    ''' the first empty slot (1 to 5) of its from-node; a row with no empty slot left is dropped.
    ''' Returns False after a message box if the file is missing.
    ''' </summary>
    Friend Function FillLineArray() As Boolean
        Dim DS As DataSet
        Dim TBL As DataTable
        Dim rowcnt As Integer
        Dim R As Object
        Dim FromNode As Integer
        Dim toNode As Integer
        Dim dist As Integer
        Dim description As String
        Dim strGeom As Object = Nothing
        Dim bValves As Boolean = False
        Dim bFoundLines As Boolean = False
        Dim valveID As Integer
        Dim GSID As Integer
        Dim sPathDB As String = ""
        Dim fileDB As String = ""
        ' Must match the name that BuildNetwork and BuildNetwork2 write.
        fileDB = m_File & ".nwk"
        If System.IO.File.Exists(sPathDB & fileDB) = False Then
            MsgBox("Networking file not found. ", MsgBoxStyle.OkOnly, "GeoSync XG")
            Return False

        Else
            DS = New DataSet
            DS.ReadXml(fileDB, XmlReadMode.ReadSchema)
            If Not DS Is Nothing Then
                TBL = DS.Tables("nodes")
                Dim rNode As PNT2D
                rowcnt = TBL.Rows.Count
                ' ReDim to rowcnt gives rowcnt+1 elements, so index rowcnt, the highest node ID,
                ' fits.
                ReDim m_Nodes(rowcnt)
                ReDim m_NodesType(rowcnt)
                For Each R In TBL.Rows
                    rNode = New PNT2D
                    rNode.X = R("x")
                    rNode.Y = R("y")
                    m_Nodes(R("id")) = rNode
                    ' Any non-empty type counts as a valve (1) for TraceNetwork.
                    If R("type") <> "" Then
                        m_NodesType(R("Id")) = 1
                    Else
                        m_NodesType(R("id")) = 0
                    End If
                Next

                ' New, cleared search arrays, so the next FindShortestPath starts without cached
                ' distances.
                ReDim m_Search(rowcnt)
                ReDim m_Dist(rowcnt)

                TBL = DS.Tables("network")
                bFoundLines = False
                If (Not TBL Is Nothing) Then
                    ' Edge arrays are sized by node count, because their first index is the
                    ' from-node ID.
                    ReDim m_LineArray(rowcnt, 5)
                    ReDim m_LineDist(rowcnt, 5)
                    ReDim m_LineDesc(rowcnt, 5)
                    ReDim m_LineValve(rowcnt, 5)
                    ReDim m_LineGeom(rowcnt, 5)
                    ReDim m_LineFID(rowcnt, 5)
                    For Each R In TBL.Rows
                        FromNode = R("fromnode")
                        toNode = R("tonode")
                        dist = R("dist")
                        ' Both the valve ID and the FID come from the same "gsid" column.
                        valveID = R("gsid")
                        GSID = R("gsid")
                        Dim IDX As Integer
                        ' The builders never fill "description", so a DBNull here becomes "".
                        If Not IsDBNull(R("description")) Then
                            description = R("description")
                        Else
                            description = ""
                        End If
                        ' Because both directions are stored, a node joined to more than five
                        ' lines loses the extra ones, and the lost edges can differ between the
                        ' two ends.
                        For IDX = 1 To 5
                            If m_LineArray(FromNode, IDX) = 0 Then
                                m_LineArray(FromNode, IDX) = toNode
                                m_LineDist(FromNode, IDX) = dist
                                m_LineDesc(FromNode, IDX) = description
                                m_LineValve(FromNode, IDX) = valveID
                                m_LineFID(FromNode, IDX) = GSID
                                If bValves Then
                                    m_LineValve(FromNode, IDX) = valveID
                                    If Not strGeom Is Nothing Then
                                        m_LineGeom(FromNode, IDX) = strGeom
                                    End If
                                End If
                                Exit For
                            End If
                        Next
                    Next
                End If
                ' Reports success even when the "network" table is absent; the edge arrays then
                ' keep their previous contents.
                Return True
            Else
                MsgBox("Could not connect to Network file. ", MsgBoxStyle.OkOnly, "GeoSync XG")
                Return False
            End If
        End If
    End Function


End Class
