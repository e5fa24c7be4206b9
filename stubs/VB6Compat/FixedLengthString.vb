' Stand-in for Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString (the VB6 compatibility
' library is not to be had here). Callers use New(length) and Value: a string that always holds
' exactly that many characters. A new one holds that many null characters; a value set is cut to
' the length or padded with spaces, as a VB6 "String * n" was.

Namespace Microsoft.VisualBasic.Compatibility.VB6

    Public Class FixedLengthString

        Private ReadOnly m_Length As Integer
        Private m_Value As String

        Public Sub New(ByVal MaxChars As Integer)
            If MaxChars < 0 Then Throw New ArgumentOutOfRangeException("MaxChars")
            m_Length = MaxChars
            m_Value = New String(ChrW(0), MaxChars)
        End Sub

        Public Property Value() As String
            Get
                Return m_Value
            End Get
            Set(ByVal value As String)
                If value Is Nothing Then value = ""
                If value.Length >= m_Length Then
                    m_Value = value.Substring(0, m_Length)
                Else
                    m_Value = value.PadRight(m_Length)
                End If
            End Set
        End Property

        Public Overrides Function ToString() As String
            Return m_Value
        End Function

    End Class

End Namespace
