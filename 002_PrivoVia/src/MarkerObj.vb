''' <summary>
''' Holds the state of one map marker: a latitude and longitude pair, a location string, an
''' identifier string, an image index and three Boolean flags. Each value has a read/write property
''' that stores and returns the backing field with no checks, so any link between the values is up
''' to the callers.
''' </summary>
Friend Class MarkerObj
#Region "Class Variables"
    Private m_MuidG As String = ""
    Private m_Active As Boolean = False
    ''' <summary>
    ''' Latitude and longitude both start at 0, so a new marker reports position 0,0 until a caller
    ''' sets them.
    ''' </summary>
    Private m_Lat As Double = 0
    Private m_Lng As Double = 0
    Private m_Loc As String = ""
    Private m_Exists As Boolean = False
    ''' <summary>
    ''' Starts at -1, below any zero-based index, until a caller assigns an image.
    ''' </summary>
    Private m_ImageIndex As Integer = -1
    Private m_UpdateSymbol As Boolean = False
#End Region
#Region "Class Properties"
    ''' <summary>
    ''' Any integer is stored as given, including negatives other than -1.
    ''' </summary>
    Friend Property ImageIndex() As Integer
        Get

            Return m_ImageIndex
        End Get
        Set(value As Integer)
            m_ImageIndex = value
        End Set
    End Property
    Friend Property UpdateSymbol() As Boolean
        Get

            Return m_UpdateSymbol
        End Get
        Set(value As Boolean)
            m_UpdateSymbol = value
        End Set
    End Property
    Friend Property Exists() As Boolean
        Get

            Return m_Exists
        End Get
        Set(value As Boolean)
            m_Exists = value
        End Set
    End Property
    Friend Property Lng() As Double
        Get
            Return m_Lng
        End Get
        Set(value As Double)
            m_Lng = value
        End Set
    End Property
    ''' <summary>
    ''' No range check keeps the value within -90 to 90.
    ''' </summary>
    Friend Property Lat() As Double
        Get
            Return m_Lat
        End Get
        Set(value As Double)
            m_Lat = value
        End Set
    End Property
    Friend Property Loc() As String
        Get
            Return m_Loc
        End Get
        Set(value As String)
            m_Loc = value
        End Set
    End Property
    Friend Property MuidG() As String
        Get
            Return m_MuidG
        End Get
        Set(value As String)
            m_MuidG = value
        End Set
    End Property
    Friend Property Active() As Boolean
        Get
            Return m_Active
        End Get
        Set(value As Boolean)
            m_Active = value
        End Set
    End Property
#End Region
End Class
