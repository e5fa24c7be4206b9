' Stand-in for GMap.NET (no tiles): GMaps, the process-wide settings of the map (namespace GMap.NET),
' with the AccessMode and MouseWheelZoomType enums. There is no tile server and no tile cache here,
' so Mode and UseMemoryCache are kept for the callers to read back and change nothing on the map.

Namespace GMap.NET

    ''' <summary>Where tiles would come from: the server, the server and the cache, or the cache only.</summary>
    Public Enum AccessMode
        ServerOnly
        ServerAndCache
        CacheOnly
    End Enum

    ''' <summary>How the mouse wheel zooms: MousePositionAndCenter centres the map on the point under
    ''' the mouse and zooms one level in or out.</summary>
    Public Enum MouseWheelZoomType
        MousePositionAndCenter
    End Enum

    ''' <summary>Settings shared by every map control of the process.</summary>
    Public NotInheritable Class GMaps
        Private Shared ReadOnly s_Instance As New GMaps()

        Private m_Mode As AccessMode = AccessMode.ServerAndCache
        Private m_UseMemoryCache As Boolean = True

        Private Sub New()
        End Sub

        Public Shared ReadOnly Property Instance As GMaps
            Get
                Return s_Instance
            End Get
        End Property

        Public Property Mode As AccessMode
            Get
                Return m_Mode
            End Get
            Set(ByVal value As AccessMode)
                m_Mode = value
            End Set
        End Property

        Public Property UseMemoryCache As Boolean
            Get
                Return m_UseMemoryCache
            End Get
            Set(ByVal value As Boolean)
                m_UseMemoryCache = value
            End Set
        End Property
    End Class

End Namespace
