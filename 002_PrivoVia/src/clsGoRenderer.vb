''' <summary>
''' Loads per-layer symbol rules from an INI file and picks a marker symbol (name, size, colour) for
''' a feature value. One of the three Reset methods fills the render field name, a default entry and
''' up to nine rule strings. GetRenderSymbol then takes the value from the render field of the
''' DataRow in Row, while GetRenderSymbol2 takes the value directly. Both compare that value with
''' the rule keys. Active reports whether the last Reset found its file and finished reading it.
''' </summary>
Public Class clsGoRenderer
    Dim m_LayerName
    ''' <summary>
    ''' Each entry is expected as "value;Name;Size;Color", for example "HYDRANT;Triangle;8;Red".
    ''' Entries with another number of parts still take part in key matching.
    ''' </summary>
    Dim m_RenderList As New List(Of String)
    ''' <summary>
    ''' Default symbol text in the form "Name;Size;Color", read by GetDefaultSymbol. No Reset method
    ''' clears it before reading.
    ''' </summary>
    Dim m_Default As String = ""
    Dim m_Row As DataRow = Nothing
    Dim m_IsActiveLayer As Boolean
    Dim m_Active As Boolean = False
    Dim m_GoRenderField As String = ""
    Friend ReadOnly Property RenderList() As List(Of String)
        Get
            Return m_RenderList
        End Get
    End Property

    Friend Property LayerName() As String
        Get
            Return m_LayerName
        End Get
        Set(ByVal value As String)
            m_LayerName = value
        End Set
    End Property

    Friend Property Row() As DataRow
        Get
            Return m_Row
        End Get
        Set(ByVal value As DataRow)
            m_Row = value
        End Set
    End Property

    Friend Property IsActiveLayer() As Boolean
        Get
            Return m_IsActiveLayer
        End Get
        Set(ByVal value As Boolean)
            m_IsActiveLayer = value
        End Set
    End Property

    Friend ReadOnly Property Active() As Boolean
        Get
            Return m_Active
        End Get

    End Property

    Friend ReadOnly Property GoRenderField() As String
        Get
            Return m_GoRenderField
        End Get
    End Property

    ''' <summary>
    ''' Reads Common\Renderer\&lt;LayerName&gt;.ini under g_RootData. Active becomes True only when
    ''' the file exists and every read succeeds. An exception keeps whatever rules were already
    ''' read, with Active False. m_Default is not cleared here, so a missing file keeps the previous
    ''' default.
    ''' </summary>
    Friend Sub ResetRenderer()
        m_RenderList.Clear()
        m_GoRenderField = ""
        m_Active = False
        Dim ini As String = ""
        Try
            Dim sIniFile As String = CheckforSlash(g_RootData) & "common\Renderer\" & m_LayerName & ".ini"
            If IO.File.Exists(sIniFile) Then
                m_GoRenderField = ReadINI(sIniFile, "[RENDERFIELD]")
                m_Default = ReadINI(sIniFile, "[DEFAULT]")
                Dim sVal As Integer = 0
                ' Rules are read from RENDERVALUE1 upward and stop at the first empty value. A gap
                ' such as 1, 2, 4 loads only 1 and 2, and at most nine rules are read.
                For sVal = 1 To 9
                    ini = ReadINI(sIniFile, "[RENDERVALUE" & sVal.ToString & "]")
                    If ini <> "" Then
                        m_RenderList.Add(ini)
                    Else
                        Exit For
                    End If
                Next sVal
                m_Active = True
            Else
                m_Active = False
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Same load as ResetRenderer, but the file is GeoSearchLayers\&lt;LayerName&gt;.ini under
    ''' g_RootWebIDPath. Active and the rule list follow the same rules.
    ''' </summary>
    Friend Sub ResetRendererPC()
        m_RenderList.Clear()
        m_GoRenderField = ""
        m_Active = False
        Dim ini As String = ""
        Try
            Dim sIniFile As String = CheckforSlash(g_RootWebIDPath) & "GeoSearchLayers\" & m_LayerName & ".ini"
            If IO.File.Exists(sIniFile) Then
                m_GoRenderField = ReadINI(sIniFile, "[RENDERFIELD]")
                m_Default = ReadINI(sIniFile, "[DEFAULT]")
                Dim sVal As Integer = 0
                For sVal = 1 To 9
                    ini = ReadINI(sIniFile, "[RENDERVALUE" & sVal.ToString & "]")
                    If ini <> "" Then
                        m_RenderList.Add(ini)
                    Else
                        Exit For
                    End If
                Next sVal
                m_Active = True
            Else
                m_Active = False
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same load, from the full INI path given in argINI rather than a path built from LayerName.
    ''' </summary>
    Friend Sub ResetBaseRenderer(ByVal argINI As String)
        m_RenderList.Clear()
        m_GoRenderField = ""
        m_Active = False
        Dim ini As String = ""
        Try
            Dim sIniFile As String = argINI
            If IO.File.Exists(sIniFile) Then
                m_GoRenderField = ReadINI(sIniFile, "[RENDERFIELD]")
                m_Default = ReadINI(sIniFile, "[DEFAULT]")
                Dim sVal As Integer = 0
                For sVal = 1 To 9
                    ini = ReadINI(sIniFile, "[RENDERVALUE" & sVal.ToString & "]")
                    If ini <> "" Then
                        m_RenderList.Add(ini)
                    Else
                        Exit For
                    End If
                Next sVal
                m_Active = True
            Else
                m_Active = False
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The outputs start as Circle, 10, Green and are replaced only when m_Default splits into
    ''' exactly three parts. Val makes a non-numeric size 0, so "Square;abc;Red" gives Square, 0,
    ''' Red.
    ''' </summary>
    Friend Sub GetDefaultSymbol(ByRef Name As String, ByRef Size As Integer, ByRef Color As String)
        Name = "Circle"
        Size = 10
        Color = "Green"
        Try
            Dim sVal() As String = m_Default.Split(";")
            If sVal.Length = 3 Then
                Name = sVal(0)
                Size = Val(sVal(1))
                Color = sVal(2)
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Returns True with the matching rule's symbol when the Row's value in GoRenderField equals a
    ''' rule key, ignoring case.
    ''' </summary>
    Friend Function GetRenderSymbol(ByRef Name As String, ByRef Size As Integer, ByRef Color As String) As Boolean
        Name = "Circle"
        Size = 10
        Color = "Green"
        Dim sVal() As String
        Dim sData As String = ""
        Try
            ' A Nothing Row, a missing column or a DBNull value all leave sData empty. That skips
            ' the rule search and returns False with the Circle, 10, Green starting values.
            If IsDBNull(m_Row(m_GoRenderField)) = False Then
                sData = m_Row(m_GoRenderField).ToString
            End If
        Catch ex As Exception
            sData = ""
        End Try
        If sData <> "" Then
            Try
                For Each sRow As String In m_RenderList
                    sVal = sRow.Split(";")
                    ' The outputs are taken from each four-part rule before its key is compared.
                    ' On no match the caller gets False together with the last four-part rule's
                    ' symbol, not the defaults. A matching rule with fewer parts returns the
                    ' previous rule's symbol.
                    If sVal.Length = 4 Then
                        Name = sVal(1)
                        Size = Val(sVal(2))
                        Color = sVal(3)
                    End If
                    If sVal(0).ToUpper = sData.ToUpper Then
                        Return True
                    End If
                Next sRow
            Catch ex As Exception

            End Try
        End If
        Return False
    End Function

    ''' <summary>
    ''' Works like GetRenderSymbol, but it matches argVal instead of a Row field and starts from the
    ''' default symbol. Example: rule "HYDRANT;Triangle;8;Red" and argVal "hydrant" give Triangle,
    ''' 8, Red and True.
    ''' </summary>
    Friend Function GetRenderSymbol2(ByVal argVal As String, ByRef Name As String, ByRef Size As Integer, ByRef Color As String) As Boolean
        Name = "Circle"
        Size = 10
        Color = "Green"
        GetDefaultSymbol(Name, Size, Color)
        Dim sVal() As String
        Dim sData As String = argVal
        If sData <> "" Then
            Try
                For Each sRow As String In m_RenderList
                    sVal = sRow.Split(";")
                    If sVal.Length = 4 Then
                        Name = sVal(1)
                        Size = Val(sVal(2))
                        Color = sVal(3)
                    End If
                    If sVal(0).ToUpper = sData.ToUpper Then
                        Return True
                    End If
                Next sRow
            Catch ex As Exception

            End Try
        End If
        ' Reached on a miss, an empty argVal or an exception, and in each of those cases the
        ' outputs are reset to the default symbol.
        GetDefaultSymbol(Name, Size, Color)
        Return False
    End Function

End Class
