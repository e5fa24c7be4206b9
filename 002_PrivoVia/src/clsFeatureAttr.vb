''' <summary>
''' The drawing attributes of one feature on the map: the layer that gives its colour, width and
''' marker, and the text shown over it (frmAddTool's address markers).
''' </summary>
Public Class clsFeatureAttr

    Private m_Layer As clsLayer = Nothing
    Private m_Tooltip As String = ""

    Public Property Layer As clsLayer
        Get
            Return m_Layer
        End Get
        Set(ByVal value As clsLayer)
            m_Layer = value
        End Set
    End Property

    Public Property Tooltip As String
        Get
            Return m_Tooltip
        End Get
        Set(ByVal value As String)
            m_Tooltip = value
        End Set
    End Property

End Class
