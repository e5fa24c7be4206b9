''' <summary>
''' One entry of a field's drop-down list, from a field option "value;display" (or a single word
''' used as both). The combo shows Display (its DisplayMember) and the save writes Value
''' (frmEditFeature, frmMap's feature panel).
''' </summary>
Public Class cValue

    Private m_Value As String = ""
    Private m_Display As String = ""

    Public Property Value() As String
        Get
            Return m_Value
        End Get
        Set(ByVal value As String)
            m_Value = value
        End Set
    End Property

    Public Property Display() As String
        Get
            Return m_Display
        End Get
        Set(ByVal value As String)
            m_Display = value
        End Set
    End Property

End Class
