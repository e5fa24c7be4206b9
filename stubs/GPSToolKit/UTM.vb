' Stand-in for GPSToolKit's GPS.UTM (GPSToolKit is not served): the Universal Transverse Mercator
' position of a latitude/longitude on the WGS84 ellipsoid, in metres, in the standard 6-degree zone
' of the longitude (false easting 500 000 m; false northing 10 000 000 m south of the equator).
' The series are the transverse Mercator formulas of Snyder, "Map Projections: A Working Manual"
' (USGS Professional Paper 1395), pp. 60-61.

Namespace GPS

    Public Class UTM

        Private Const A As Double = 6378137.0                 ' WGS84 semi-major axis
        Private Const F As Double = 1.0 / 298.257223563       ' WGS84 flattening
        Private Const K0 As Double = 0.9996                    ' scale on the central meridian

        Private m_Easting As Double
        Private m_Northing As Double
        Private m_Zone As Integer

        Public Sub New(ByVal latitude As Coordinate, ByVal longitude As Coordinate)
            If latitude Is Nothing OrElse latitude.Type <> CoordinateType.Latitude Then Throw New ArgumentException("latitude")
            If longitude Is Nothing OrElse longitude.Type <> CoordinateType.Longitude Then Throw New ArgumentException("longitude")

            Dim lat As Double = latitude.Degrees
            Dim lon As Double = longitude.Degrees
            m_Zone = CInt(Math.Floor((lon + 180.0) / 6.0)) + 1
            If m_Zone > 60 Then m_Zone = 60
            Dim lon0 As Double = (m_Zone - 1) * 6.0 - 180.0 + 3.0

            Dim e2 As Double = F * (2.0 - F)
            Dim ep2 As Double = e2 / (1.0 - e2)
            Dim phi As Double = lat * Math.PI / 180.0
            Dim sinPhi As Double = Math.Sin(phi)
            Dim cosPhi As Double = Math.Cos(phi)
            Dim tanPhi As Double = Math.Tan(phi)

            Dim n As Double = A / Math.Sqrt(1.0 - e2 * sinPhi * sinPhi)
            Dim t As Double = tanPhi * tanPhi
            Dim c As Double = ep2 * cosPhi * cosPhi
            Dim aa As Double = cosPhi * (lon - lon0) * Math.PI / 180.0
            Dim e4 As Double = e2 * e2
            Dim e6 As Double = e4 * e2
            Dim m As Double = A * ((1.0 - e2 / 4.0 - 3.0 * e4 / 64.0 - 5.0 * e6 / 256.0) * phi _
                - (3.0 * e2 / 8.0 + 3.0 * e4 / 32.0 + 45.0 * e6 / 1024.0) * Math.Sin(2.0 * phi) _
                + (15.0 * e4 / 256.0 + 45.0 * e6 / 1024.0) * Math.Sin(4.0 * phi) _
                - (35.0 * e6 / 3072.0) * Math.Sin(6.0 * phi))

            m_Easting = K0 * n * (aa + (1.0 - t + c) * aa ^ 3 / 6.0 _
                + (5.0 - 18.0 * t + t * t + 72.0 * c - 58.0 * ep2) * aa ^ 5 / 120.0) + 500000.0
            m_Northing = K0 * (m + n * tanPhi * (aa * aa / 2.0 _
                + (5.0 - t + 9.0 * c + 4.0 * c * c) * aa ^ 4 / 24.0 _
                + (61.0 - 58.0 * t + t * t + 600.0 * c - 330.0 * ep2) * aa ^ 6 / 720.0))
            If lat < 0 Then m_Northing += 10000000.0
        End Sub

        Public ReadOnly Property Easting() As Double
            Get
                Return m_Easting
            End Get
        End Property

        Public ReadOnly Property Northing() As Double
            Get
                Return m_Northing
            End Get
        End Property

    End Class

End Namespace
