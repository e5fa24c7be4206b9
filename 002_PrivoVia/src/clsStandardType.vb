' Holds three string values, a name, an alias and a value, with no validation. Each property only
' reads or writes its own backing field, so a property that was never set returns Nothing.
Option Explicit On
Class clsStandardType
    Private m_TypeName As String
    Private m_TypeAlias As String
    Private m_TypeValue As String

    Friend Property TypeName As String
        Get
            Return m_TypeName
        End Get
        Set(ByVal value As String)
            m_TypeName = value
        End Set
    End Property
    Friend Property TypeAlias As String
        Get
            Return m_TypeAlias
        End Get
        Set(ByVal value As String)
            m_TypeAlias = value
        End Set
    End Property
    Friend Property TypeValue As String
        Get
            Return m_TypeValue
        End Get
        Set(ByVal value As String)
            m_TypeValue = value
        End Set
    End Property

End Class
