''' <summary>
''' Reads a shape file's .prj, the projection as Well-Known Text (WKT), for the name shown in the
''' layer lists: PrjName is the name of the outer PROJCS or GEOGCS, for example "GCS_WGS_1984" from
''' GEOGCS["GCS_WGS_1984",DATUM[...]...]. A missing or unreadable file leaves PrjName empty.
''' </summary>
Friend Class clsProjection

    Private m_PrjName As String = ""
    Private m_WKT As String = ""

    Friend ReadOnly Property PrjName() As String
        Get
            Return m_PrjName
        End Get
    End Property

    Friend Function ReadProjection(ByVal argPrjFile As String) As Boolean
        m_PrjName = ""
        m_WKT = ""
        Try
            If Not System.IO.File.Exists(argPrjFile) Then Return False
            m_WKT = System.IO.File.ReadAllText(argPrjFile).Trim
            ' The name is the first quoted string after the outer keyword and its bracket.
            Dim open As Integer = m_WKT.IndexOfAny(New Char() {"["c, "("c})
            If open < 0 Then Return False
            Dim q1 As Integer = m_WKT.IndexOf(""""c, open)
            If q1 < 0 Then Return False
            Dim q2 As Integer = m_WKT.IndexOf(""""c, q1 + 1)
            If q2 < 0 Then Return False
            m_PrjName = m_WKT.Substring(q1 + 1, q2 - q1 - 1)
            Return True
        Catch ex As Exception
            m_PrjName = ""
            Return False
        End Try
    End Function

End Class
