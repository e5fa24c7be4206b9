' Stand-in for GMap.NET (no tiles): the coordinate types of namespace GMap.NET.
' PointLatLng is a geographic point in degrees, GPoint a pixel or tile position, SizeLatLng and
' RectLatLng a size and a rectangle in degrees (a rectangle is its top-left corner plus a width in
' longitude and a height in latitude).

Namespace GMap.NET

    ''' <summary>A point in degrees of latitude and longitude.</summary>
    <Serializable>
    Public Structure PointLatLng
        Private m_Lat As Double
        Private m_Lng As Double

        Public Sub New(ByVal lat As Double, ByVal lng As Double)
            m_Lat = lat
            m_Lng = lng
        End Sub

        Public Property Lat As Double
            Get
                Return m_Lat
            End Get
            Set(ByVal value As Double)
                m_Lat = value
            End Set
        End Property

        Public Property Lng As Double
            Get
                Return m_Lng
            End Get
            Set(ByVal value As Double)
                m_Lng = value
            End Set
        End Property

        ''' <summary>True for the point 0,0 (also the default value).</summary>
        Public ReadOnly Property IsZero As Boolean
            Get
                Return m_Lat = 0 AndAlso m_Lng = 0
            End Get
        End Property
    End Structure

    ''' <summary>A position in whole pixels of the control, or a tile's column (X) and row (Y).</summary>
    <Serializable>
    Public Structure GPoint
        Private m_X As Long
        Private m_Y As Long

        Public Sub New(ByVal x As Long, ByVal y As Long)
            m_X = x
            m_Y = y
        End Sub

        Public Property X As Long
            Get
                Return m_X
            End Get
            Set(ByVal value As Long)
                m_X = value
            End Set
        End Property

        Public Property Y As Long
            Get
                Return m_Y
            End Get
            Set(ByVal value As Long)
                m_Y = value
            End Set
        End Property
    End Structure

    ''' <summary>A size in degrees: a height in latitude and a width in longitude.</summary>
    <Serializable>
    Public Structure SizeLatLng
        Private m_HeightLat As Double
        Private m_WidthLng As Double

        Public Sub New(ByVal heightLat As Double, ByVal widthLng As Double)
            m_HeightLat = heightLat
            m_WidthLng = widthLng
        End Sub

        Public Property HeightLat As Double
            Get
                Return m_HeightLat
            End Get
            Set(ByVal value As Double)
                m_HeightLat = value
            End Set
        End Property

        Public Property WidthLng As Double
            Get
                Return m_WidthLng
            End Get
            Set(ByVal value As Double)
                m_WidthLng = value
            End Set
        End Property
    End Structure

    ''' <summary>
    ''' A rectangle in degrees: its top-left corner (Lat is the top, Lng the left edge), a width in
    ''' longitude and a height in latitude. The default value, with no width or height, is empty.
    ''' </summary>
    <Serializable>
    Public Structure RectLatLng
        Private m_Lat As Double
        Private m_Lng As Double
        Private m_WidthLng As Double
        Private m_HeightLat As Double

        Public Sub New(ByVal lat As Double, ByVal lng As Double, ByVal widthLng As Double, ByVal heightLat As Double)
            m_Lat = lat
            m_Lng = lng
            m_WidthLng = widthLng
            m_HeightLat = heightLat
        End Sub

        Public Sub New(ByVal location As PointLatLng, ByVal size As SizeLatLng)
            Me.New(location.Lat, location.Lng, size.WidthLng, size.HeightLat)
        End Sub

        ''' <summary>No area: the width or the height is zero or less.</summary>
        Public ReadOnly Property IsEmpty As Boolean
            Get
                Return m_WidthLng <= 0 OrElse m_HeightLat <= 0
            End Get
        End Property

        Public ReadOnly Property Top As Double
            Get
                Return m_Lat
            End Get
        End Property

        Public ReadOnly Property Left As Double
            Get
                Return m_Lng
            End Get
        End Property

        Public ReadOnly Property Bottom As Double
            Get
                Return m_Lat - m_HeightLat
            End Get
        End Property

        Public ReadOnly Property Right As Double
            Get
                Return m_Lng + m_WidthLng
            End Get
        End Property

        Public ReadOnly Property WidthLng As Double
            Get
                Return m_WidthLng
            End Get
        End Property

        Public ReadOnly Property HeightLat As Double
            Get
                Return m_HeightLat
            End Get
        End Property

        Public ReadOnly Property LocationTopLeft As PointLatLng
            Get
                Return New PointLatLng(Top, Left)
            End Get
        End Property

        Public ReadOnly Property LocationRightBottom As PointLatLng
            Get
                Return New PointLatLng(Bottom, Right)
            End Get
        End Property

        ''' <summary>True when the point lies inside the rectangle or on its edge.</summary>
        Public Function Contains(ByVal point As PointLatLng) As Boolean
            Return point.Lng >= Left AndAlso point.Lng <= Right AndAlso point.Lat <= Top AndAlso point.Lat >= Bottom
        End Function

        ''' <summary>The smallest rectangle around the points (empty when there are none).</summary>
        Friend Shared Function FromPoints(ByVal points As IEnumerable(Of PointLatLng)) As RectLatLng
            Dim found As Boolean = False
            Dim top, left, bottom, right As Double
            For Each p As PointLatLng In points
                If Not found Then
                    top = p.Lat : bottom = p.Lat : left = p.Lng : right = p.Lng
                    found = True
                Else
                    top = Math.Max(top, p.Lat) : bottom = Math.Min(bottom, p.Lat)
                    left = Math.Min(left, p.Lng) : right = Math.Max(right, p.Lng)
                End If
            Next
            If Not found Then Return New RectLatLng()
            Return New RectLatLng(top, left, right - left, top - bottom)
        End Function
    End Structure

End Namespace
