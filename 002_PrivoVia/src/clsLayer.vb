' Holds the settings for one map layer drawn with GMap.NET: its source, style, label, tooltip,
' zoom and feature-count settings, three relates, a buffer settings object and an optional
' clsGoRenderer. It also carries runtime state. That state is a growable marker list and
' add/delete list of MarkerObj entries found by MuidG, plus a per-object loaded-flag array that
' works only for large layers. It also includes an icon image array and two render lists. Most
' members are plain properties, while the array helpers grow or reset their own storage.
Imports System.Data.SqlClient
Imports GMap.NET
Imports GMap.NET.WindowsForms
Imports GMap.NET.WindowsForms.Markers
Imports GMap.NET.MapProviders
Imports System.Math
Public Class clsLayer
    Dim m_LayerName As String = ""
    ''' <summary>
    ''' The starting values, -1 for the level and "UNK" for type, source and tooltip field, stay
    ''' until the matching properties are set.
    ''' </summary>
    Dim m_LayerLevel As Integer = -1
    Dim m_LayerType As String = "UNK"
    Dim m_LayerSource As String = "UNK"
    Dim m_ToolTipField As String = "UNK"
    Dim m_LayerColor As String = "RED"
    Dim m_LayerWidth As Integer = 1
    Dim m_LayerSolid As Boolean = False
    Dim m_LayerMarker As String = ""
    Dim m_Overlay As GMap.NET.WindowsForms.GMapOverlay = Nothing
    Dim m_LayerFields() As String
    Dim m_Connection As String = "GeoSyncGOCloud"
    Dim m_GsID As Integer = -1 ' layer id value
    Dim m_LayerFillColor As String = "TRANSPARENT"
    Dim m_ToolTipActive As Boolean = False
    Dim m_LayerHighlight As Boolean = False
    Dim m_LayerTable As String = ""
    Dim m_LayerEdit As Boolean = False
    Dim m_LayerUpdate As Boolean = True
    Dim m_idxGridSize As Double
    Dim m_isLarge As Boolean = False
    Dim m_LayerVisible As Boolean = False
    Dim m_Image As Image = Nothing
    Dim m_LayerSourceType As String = ""
    ''' <summary>
    ''' One flag per object index, allocated by SetObjLoadedMax. Reads and writes are ignored unless
    ''' m_isLarge is True.
    ''' </summary>
    Dim m_ObjLoaded() As Boolean
    ''' <summary>
    ''' Grows by one slot per AddtoMarkerList call and stays Nothing until the first add.
    ''' </summary>
    Dim m_MarkerList() As MarkerObj = Nothing
    ''' <summary>
    ''' Built up by AddtoAddDelList and dropped as a whole by ClearAddDelList.
    ''' </summary>
    Dim m_AddDelList() As MarkerObj = Nothing
    ''' <summary>
    ''' Filled by LoadImageArray from index 1, so index 0 stays Nothing.
    ''' </summary>
    Dim m_ImageArray() As Image = Nothing
    Dim m_Renderer As clsGoRenderer = Nothing
    ' buffer object
    Dim m_Buffer As New BufferObj
    ''' <summary>
    ''' Both render lists are emptied together by ClearRenderList and exposed directly through
    ''' RenderList and RenderObjList.
    ''' </summary>
    Dim m_RenderList As New List(Of RectangleF)
    Dim m_RenderObjList As New List(Of Object)
    Dim m_LabelOn As Boolean = False
    Dim m_LabelLevel As Integer = 14
    Dim m_LabelFilterDups As Boolean = False
    Dim m_LabelFilterOverlaps As Boolean = False
    Dim m_LabelColor As String = "WHITE"
    Dim m_LabelAngle As String = "AUTO"
    Dim m_LabelField As String = ""
    Dim m_DrawVertices As Boolean = False
    Dim m_RtDir As String = "OneWayField"
    Dim m_RtSQL As String = ""
    Dim m_GoRenderValue As String = ""
    Dim m_IsReferenceLayer As Boolean = False
    Private m_sWhere As String = ""
    ''' <summary>
    ''' The defaults allow 500 features and zoom 2 to 23, and nothing here checks that MinZoom stays
    ''' at or below MaxZoom.
    ''' </summary>
    Private m_MaxFeatures As Integer = 500
    Private m_MinZoom As Integer = 2
    Private m_MaxZoom As Integer = 23
    Private m_Relate1 As modGeoSyncGo.GsRelate
    Private m_Relate2 As modGeoSyncGo.GsRelate
    Private m_Relate3 As modGeoSyncGo.GsRelate
    Private m_HasMediaSymbol As Boolean = False

    Friend Property Relate3() As modGeoSyncGo.GsRelate
        Get
            Return m_Relate3
        End Get
        Set(ByVal Value As modGeoSyncGo.GsRelate)
            m_Relate3 = Value
        End Set
    End Property

    Friend Property Relate2() As modGeoSyncGo.GsRelate
        Get
            Return m_Relate2
        End Get
        Set(ByVal Value As modGeoSyncGo.GsRelate)
            m_Relate2 = Value
        End Set
    End Property

    Friend Property Relate1() As modGeoSyncGo.GsRelate
        Get
            Return m_Relate1
        End Get
        Set(ByVal Value As modGeoSyncGo.GsRelate)
            m_Relate1 = Value
        End Set
    End Property

    Friend Property MaxFeatures() As Integer
        Get
            Return m_MaxFeatures
        End Get
        Set(ByVal Value As Integer)
            m_MaxFeatures = Value
        End Set
    End Property

    Friend Property MaxZoom() As Integer
        Get
            Return m_MaxZoom
        End Get
        Set(ByVal Value As Integer)
            m_MaxZoom = Value
        End Set
    End Property

    Friend Property MinZoom() As Integer
        Get
            Return m_MinZoom
        End Get
        Set(ByVal Value As Integer)
            m_MinZoom = Value
        End Set
    End Property

    Friend Property sWhere() As String
        Get
            Return m_sWhere
        End Get
        Set(ByVal Value As String)
            m_sWhere = Value
        End Set
    End Property

    Friend Property Connection() As String
        Get
            Return m_Connection
        End Get
        Set(ByVal Value As String)
            m_Connection = Value
        End Set
    End Property

    Friend Property GsID() As Integer
        Get
            Return m_GsID
        End Get
        Set(ByVal Value As Integer)
            m_GsID = Value
        End Set
    End Property


    Friend Property IsReferenceLayer() As Boolean
        Get
            Return m_IsReferenceLayer
        End Get
        Set(ByVal Value As Boolean)
            m_IsReferenceLayer = Value
        End Set
    End Property

    ''' <summary>
    ''' Nothing until assigned; the layer never creates a renderer of its own.
    ''' </summary>
    Friend Property GoRenderer() As clsGoRenderer
        Get
            Return m_Renderer
        End Get
        Set(ByVal Value As clsGoRenderer)
            m_Renderer = Value
        End Set
    End Property

    Friend Property GoRenderValue() As String
        Get
            Return m_GoRenderValue
        End Get
        Set(ByVal Value As String)
            m_GoRenderValue = Value
        End Set
    End Property

    Friend Property HasMediaSymbol() As Boolean
        Get
            Return m_HasMediaSymbol
        End Get
        Set(ByVal Value As Boolean)
            m_HasMediaSymbol = Value
        End Set
    End Property

    Friend Property RtSQL() As String
        Get
            Return m_RtSQL
        End Get
        Set(ByVal value As String)
            m_RtSQL = value
        End Set

    End Property

    Friend Property RtDir() As String
        Get
            Return m_RtDir
        End Get
        Set(ByVal value As String)
            m_RtDir = value
        End Set
    End Property

    Friend Property DrawVertices() As Boolean
        Get
            Return m_DrawVertices
        End Get
        Set(ByVal value As Boolean)
            m_DrawVertices = value
        End Set
    End Property

    ' label properties
    Friend Property LabelField() As String
        Get
            Return m_LabelField
        End Get
        Set(ByVal value As String)
            m_LabelField = value
        End Set
    End Property
    Friend Property LabelAngle() As String
        Get
            Return m_LabelAngle
        End Get
        Set(ByVal value As String)
            m_LabelAngle = value
        End Set
    End Property
    Friend Property LabelColor() As String
        Get
            Return m_LabelColor
        End Get
        Set(ByVal value As String)
            m_LabelColor = value
        End Set
    End Property
    Friend Property LabelFilterOverlaps() As Boolean
        Get
            Return m_LabelFilterOverlaps
        End Get
        Set(ByVal value As Boolean)
            m_LabelFilterOverlaps = value
        End Set
    End Property
    Friend Property LabelFilterDups() As Boolean
        Get
            Return m_LabelFilterDups
        End Get
        Set(ByVal value As Boolean)
            m_LabelFilterDups = value
        End Set
    End Property

    Friend Property LabelLevel() As Integer
        Get
            Return m_LabelLevel
        End Get
        Set(ByVal value As Integer)
            m_LabelLevel = value
        End Set
    End Property

    Friend Property LabelOn() As Boolean
        Get
            Return m_LabelOn
        End Get
        Set(ByVal value As Boolean)
            m_LabelOn = value
        End Set
    End Property


    ' buffer property
    Friend ReadOnly Property Buffer() As BufferObj
        Get
            Return m_Buffer
        End Get
    End Property

    Friend Property LayerUpdate() As Boolean
        Get
            Return m_LayerUpdate
        End Get
        Set(ByVal value As Boolean)
            m_LayerUpdate = value
        End Set
    End Property

    Friend Sub ClearRenderList()
        m_RenderList.Clear()
        m_RenderObjList.Clear()
    End Sub

    ''' <summary>
    ''' Returns the list object itself, so anything a caller adds is held by the layer.
    ''' </summary>
    Friend ReadOnly Property RenderObjList() As List(Of Object)
        Get
            Return m_RenderObjList
        End Get
    End Property

    Friend ReadOnly Property RenderList() As List(Of RectangleF)
        Get
            Return m_RenderList
        End Get
    End Property

    ''' <summary>
    ''' Rebuilds m_ImageArray from gmap\icons under g_Rootpath. "calltaker" loads ct1 to ct4 into
    ''' slots 1 to 4, and "damage" loads dt1 to dt5 into slots 1 to 5. Any other type leaves the
    ''' array as it was.
    ''' </summary>
    Friend Sub LoadImageArray(ByVal argType As String)
        Try
            Dim sPath As String
            sPath = ""
            sPath = CheckforSlash(g_Rootpath)
            sPath &= "gmap\icons\"
            Select Case argType
                Case "calltaker"
                    ' ReDim without Preserve drops the old images first. If a file then fails to
                    ' load, the exception is swallowed and the later slots stay Nothing.
                    ReDim m_ImageArray(4)
                    m_ImageArray(1) = Image.FromFile(sPath & "ct1.png")
                    m_ImageArray(2) = Image.FromFile(sPath & "ct2.png")
                    m_ImageArray(3) = Image.FromFile(sPath & "ct3.png")
                    m_ImageArray(4) = Image.FromFile(sPath & "ct4.png")
                Case "damage"
                    ReDim m_ImageArray(5)
                    m_ImageArray(1) = Image.FromFile(sPath & "dt1.png")
                    m_ImageArray(2) = Image.FromFile(sPath & "dt2.png")
                    m_ImageArray(3) = Image.FromFile(sPath & "dt3.png")
                    m_ImageArray(4) = Image.FromFile(sPath & "dt4.png")
                    m_ImageArray(5) = Image.FromFile(sPath & "dt5.png")
            End Select
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Returns the array itself, which is Nothing if no known type has been loaded.
    ''' </summary>
    Friend Function GetImageArray() As Image()
        Return m_ImageArray
    End Function

    ''' <summary>
    ''' After this the next AddtoAddDelList starts again at index 0.
    ''' </summary>
    Friend Sub ClearAddDelList()
        m_AddDelList = Nothing
    End Sub
    Friend ReadOnly Property AddDelList() As MarkerObj()
        Get
            Return m_AddDelList
        End Get
    End Property

    ''' <summary>
    ''' Appends a new MarkerObj with the given MuidG and Active flag and returns it, so the caller
    ''' can set more on it. There is no duplicate check. Each call copies the array: with 3 entries
    ''' nDim is 3, ReDim Preserve(3) makes 4 slots, and the new object goes to index 3.
    ''' </summary>
    Friend Function AddtoAddDelList(ByVal argMuidg As String, ByVal argActive As Boolean) As MarkerObj
        Dim nDim As Integer = 0
        If m_AddDelList Is Nothing Then
            ReDim m_AddDelList(0)
        Else
            nDim = m_AddDelList.Length
            ReDim Preserve m_AddDelList(nDim)
        End If
        Dim lObj As New MarkerObj
        lObj.MuidG = argMuidg
        lObj.Active = argActive
        m_AddDelList(nDim) = lObj
        AddtoAddDelList = lObj
    End Function

    ''' <summary>
    ''' Grows the list the same way as AddtoAddDelList and returns nothing. The new marker is always
    ''' Active, and argImageIndex is -1 when omitted.
    ''' </summary>
    Friend Sub AddtoMarkerList(ByVal argMuidg As String, Optional ByVal argImageIndex As Integer = -1)
        Dim nDim As Integer = 0
        If m_MarkerList Is Nothing Then
            ReDim m_MarkerList(0)
        Else
            nDim = m_MarkerList.Length
            ReDim Preserve m_MarkerList(nDim)
        End If
        Dim lObj As New MarkerObj
        lObj.MuidG = argMuidg
        lObj.Active = True
        lObj.ImageIndex = argImageIndex
        m_MarkerList(nDim) = lObj
    End Sub

    Friend ReadOnly Property MarkerList() As MarkerObj()
        Get
            Return m_MarkerList
        End Get
    End Property

    ''' <summary>
    ''' Returns the first marker whose MuidG matches ignoring case, or Nothing. A Nothing list or a
    ''' Nothing MuidG throws inside the Try, and that also gives Nothing.
    ''' </summary>
    Friend Function GetMarkerObjbyMUIDG(ByVal argMuidG As String) As MarkerObj
        Try
            For Each gMarker As MarkerObj In m_MarkerList
                If gMarker.MuidG.ToUpper = argMuidG.ToUpper Then
                    Return gMarker
                End If
            Next gMarker
            Return Nothing
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Updates only the first case-insensitive match and does nothing for an unknown MuidG. With no
    ''' Try, m_MarkerList must already exist, which means AddtoMarkerList has run at least once.
    ''' </summary>
    Friend Sub SetMarkerObjActive(ByVal argMuidg As String, ByVal argActive As Boolean)
        For Each gMarker As MarkerObj In m_MarkerList
            If gMarker.MuidG.ToUpper = argMuidg.ToUpper Then
                gMarker.Active = argActive
                Exit Sub
            End If
        Next gMarker
    End Sub

    ' layer loaded array
    Friend Sub SetObjLoadedMax(ByVal argMax As Integer)
        ReDim m_ObjLoaded(argMax)
    End Sub
    ''' <summary>
    ''' Writes are dropped when the layer is not large, the array is unallocated, or argIndex is
    ''' past the end. argIndex must not be negative.
    ''' </summary>
    Friend Sub SetObjLoadedValue(ByVal argIndex As Integer, ByVal argValue As Boolean)
        If m_isLarge = False Then Exit Sub
        If m_ObjLoaded Is Nothing Then Exit Sub
        If argIndex < m_ObjLoaded.Length Then
            m_ObjLoaded(argIndex) = argValue
        End If
    End Sub
    ''' <summary>
    ''' Returns the highest index, or 0 when nothing is allocated. So a 0 result cannot tell a
    ''' missing array from the one-flag array made by SetObjLoadedMax(0).
    ''' </summary>
    Friend Function GetObjLoadedMax() As Integer
        If m_ObjLoaded Is Nothing Then Return 0
        Return m_ObjLoaded.Length - 1
    End Function
    ''' <summary>
    ''' Layers that are not large always read False, as do indexes past the end. For a large layer
    ''' SetObjLoadedMax must have run first, because the array is used here without a Nothing check.
    ''' </summary>
    Friend Function GetObjLoadedValue(ByVal argIndex As Integer) As Boolean
        If m_isLarge Then
            If argIndex > (m_ObjLoaded.Length - 1) Then
                Return False
            Else
                Return m_ObjLoaded(argIndex)
            End If
        End If
        Return False
    End Function


    Friend Property LayerSourceType() As String
        Get
            Return m_LayerSourceType
        End Get
        Set(ByVal value As String)
            m_LayerSourceType = value
        End Set
    End Property

    Friend Property Image() As Image
        Get
            Return m_Image
        End Get
        Set(ByVal value As Image)
            m_Image = value
        End Set
    End Property

    Friend Property LayerVisible() As Boolean
        Get
            Return m_LayerVisible
        End Get
        Set(ByVal value As Boolean)
            m_LayerVisible = value
        End Set
    End Property

    ''' <summary>
    ''' Turning this on makes the loaded-flag reads and writes take effect, but it does not allocate
    ''' the flag array.
    ''' </summary>
    Friend Property IsLarge() As Boolean
        Get
            Return m_isLarge
        End Get
        Set(ByVal Value As Boolean)
            m_isLarge = Value
        End Set
    End Property

    Friend Property idxGridSize() As Double
        Get
            Return m_idxGridSize
        End Get
        Set(ByVal value As Double)
            m_idxGridSize = value
        End Set
    End Property

    Friend Property LayerEdit() As Boolean
        Get
            Return m_LayerEdit
        End Get
        Set(ByVal value As Boolean)
            m_LayerEdit = value
        End Set
    End Property

    Friend Property LayerTable() As String
        Get
            Return m_LayerTable
        End Get
        Set(ByVal value As String)
            m_LayerTable = value
        End Set
    End Property

    Friend Property LayerHighlight() As Boolean
        Get
            Return m_LayerHighlight
        End Get
        Set(ByVal value As Boolean)
            m_LayerHighlight = value
        End Set
    End Property


    Friend Property ToolTipActive() As Boolean
        Get
            Return m_ToolTipActive
        End Get
        Set(ByVal value As Boolean)
            m_ToolTipActive = value
        End Set
    End Property

    Friend Property LayerSolid() As Boolean
        Get
            Return m_LayerSolid
        End Get
        Set(ByVal value As Boolean)
            m_LayerSolid = value
        End Set
    End Property


    ''' <summary>
    ''' The getter and setter pass the array reference straight through, so the caller and the layer
    ''' share one array.
    ''' </summary>
    Friend Property LayerFields() As String()
        Get
            Return m_LayerFields
        End Get
        Set(ByVal value As String())
            m_LayerFields = value
        End Set
    End Property



    Friend Property Overlay() As GMap.NET.WindowsForms.GMapOverlay
        Get
            Return m_Overlay
        End Get
        Set(ByVal value As GMap.NET.WindowsForms.GMapOverlay)
            m_Overlay = value
        End Set
    End Property

    Friend Property LayerMarker() As String
        Get
            Return m_LayerMarker
        End Get
        Set(ByVal value As String)
            m_LayerMarker = value
        End Set
    End Property

    Friend Property LayerFillColor() As String
        Get
            Return m_LayerFillColor
        End Get
        Set(ByVal value As String)
            m_LayerFillColor = value
        End Set
    End Property
    Friend Property LayerColor() As String
        Get
            Return m_LayerColor
        End Get
        Set(ByVal value As String)
            m_LayerColor = value
        End Set
    End Property

    Friend Property ToolTipField() As String
        Get
            Return m_ToolTipField
        End Get
        Set(ByVal value As String)
            m_ToolTipField = value
        End Set
    End Property

    Friend Property LayerName() As String
        Get
            Return m_LayerName
        End Get
        Set(ByVal value As String)
            m_LayerName = value
        End Set
    End Property
    Friend Property LayerType() As String
        Get
            Return m_LayerType
        End Get
        Set(ByVal value As String)
            m_LayerType = value
        End Set
    End Property

    Friend Property LayerWidth() As Integer
        Get
            Return m_LayerWidth
        End Get
        Set(ByVal value As Integer)
            m_LayerWidth = value
        End Set
    End Property
    Friend Property LayerLevel() As Integer
        Get
            Return m_LayerLevel
        End Get
        Set(ByVal value As Integer)
            m_LayerLevel = value
        End Set
    End Property

    Friend Property LayerSource() As String
        Get
            Return m_LayerSource
        End Get
        Set(ByVal value As String)
            m_LayerSource = value
        End Set
    End Property

    ''' <summary>
    ''' Gives each relate an empty LayerField at construction, so readers see "" before any relate
    ''' is assigned.
    ''' </summary>
    Public Sub New()
        m_Relate1.LayerField = ""
        m_Relate2.LayerField = ""
        m_Relate3.LayerField = ""
    End Sub

End Class

    ''' <summary>
    ''' Holds one layer's buffer settings: two on/active flags and two widths, all starting off or
    ''' at 0. Each clsLayer creates one instance and exposes it through the read-only Buffer
    ''' property.
    ''' </summary>
    Friend Class BufferObj
        Dim m_BufferOn As Boolean = False
        Dim m_BufferWidth As Double = 0
        Dim m_BufferWidth2 As Double = 0
        Dim m_BufferName As String = ""
        Dim m_BufferActive As Boolean = False


        Friend Property BufferActive() As Boolean
            Get
                Return m_BufferActive
            End Get
            Set(ByVal value As Boolean)
                m_BufferActive = value
            End Set
        End Property


        Friend Property BufferOn() As Boolean
            Get
                Return m_BufferOn
            End Get
            Set(ByVal value As Boolean)
                m_BufferOn = value
            End Set
        End Property

        Friend Property BufferWidth2() As Double
            Get
                Return m_BufferWidth2
            End Get
            Set(ByVal value As Double)
                m_BufferWidth2 = value
            End Set
        End Property

        Friend Property BufferWidth() As Double
            Get
                Return m_BufferWidth
            End Get
            Set(ByVal value As Double)
                m_BufferWidth = value
            End Set
        End Property

    End Class
