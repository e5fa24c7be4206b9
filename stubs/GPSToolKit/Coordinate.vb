' Stand-in for GPSToolKit's GPS.Coordinate and GPS.CoordinateType (GPSToolKit is not served):
' a latitude or a longitude in decimal degrees, as 003's ProjectLLtoUTM builds them.

Namespace GPS

    Public Enum CoordinateType
        Latitude
        Longitude
    End Enum

    Public Class Coordinate

        Private ReadOnly m_Degrees As Decimal
        Private ReadOnly m_Type As CoordinateType

        ''' <summary>degrees: decimal degrees, negative for south or west.</summary>
        Public Sub New(ByVal degrees As Decimal, ByVal type As CoordinateType)
            Dim limit As Decimal = If(type = CoordinateType.Latitude, 90D, 180D)
            If degrees < -limit OrElse degrees > limit Then Throw New ArgumentOutOfRangeException("degrees")
            m_Degrees = degrees
            m_Type = type
        End Sub

        Friend ReadOnly Property Degrees() As Double
            Get
                Return CDbl(m_Degrees)
            End Get
        End Property

        Friend ReadOnly Property Type() As CoordinateType
            Get
                Return m_Type
            End Get
        End Property

    End Class

End Namespace
