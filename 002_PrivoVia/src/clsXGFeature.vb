Option Explicit On
''' <summary>
''' Holds one feature record. A new instance has zero coordinates, ID 0, Type -1 and empty
''' strings, so the text properties are never Nothing until a caller sets them.
''' </summary>
Public Class clsXGFeature

    ''' <summary>
    ''' The two coordinate pairs are stored independently with no check that X1 &lt;= X2 or Y1 &lt;=
    ''' Y2, so callers decide what the pairs mean and how they relate.
    ''' </summary>
    Private m_x1 As Double = 0.0#
    Private m_y1 As Double = 0.0#
    Private m_x2 As Double = 0.0#
    Private m_y2 As Double = 0.0#
    ''' <summary>
    ''' Exposed through the ID property, not a property named FID.
    ''' </summary>
    Private m_FID As Integer = 0
    ''' <summary>
    ''' Type starts at -1 rather than 0, so a caller can tell an unset type from a set value of 0,
    ''' whereas an unset ID cannot be told apart from an ID of 0.
    ''' </summary>
    Private m_Type As Integer = -1
    Private m_FullName As String = ""
    Private m_LayerName As String = ""
    Private m_MUIDG As String = ""


    ''' <summary>
    ''' The string setters store the value as given, so assigning Nothing replaces the empty default
    ''' and later readers must then handle Nothing.
    ''' </summary>
    Public Property MUIDG As String
        Get
            Return m_MUIDG
        End Get
        Set(ByVal value As String)
            m_MUIDG = value
        End Set
    End Property

    Public Property LayerName As String
        Get
            Return m_LayerName
        End Get
        Set(ByVal value As String)
            m_LayerName = value
        End Set
    End Property

    Public Property FullName As String
        Get
            Return m_FullName
        End Get
        Set(ByVal value As String)
            m_FullName = value
        End Set
    End Property
    Public Property X1 As Double
        Get
            Return m_x1
        End Get
        Set(ByVal value As Double)
            m_x1 = value
        End Set
    End Property
    Public Property Y1 As Double
        Get
            Return m_y1
        End Get
        Set(ByVal value As Double)
            m_y1 = value
        End Set
    End Property

    Public Property X2 As Double
        Get
            Return m_x2
        End Get
        Set(ByVal value As Double)
            m_x2 = value
        End Set
    End Property
    Public Property Y2 As Double
        Get
            Return m_y2
        End Get
        Set(ByVal value As Double)
            m_y2 = value
        End Set
    End Property
    ''' <summary>
    ''' Type is a plain Integer with no range check; any value, including the -1 default, passes
    ''' through unchanged.
    ''' </summary>
    Public Property Type As Integer
        Get
            Return m_Type
        End Get
        Set(ByVal value As Integer)
            m_Type = value
        End Set
    End Property
    Public Property ID As Integer
        Get
            Return m_FID
        End Get
        Set(ByVal value As Integer)
            m_FID = value
        End Set
    End Property

End Class
