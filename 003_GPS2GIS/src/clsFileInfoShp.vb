''' <summary>
''' Collects metadata about one spatial data file (name parts, folder, extension, feature count,
''' shape type, projection, size and last write time) and exposes it through Friend properties.
''' GetProperties fills everything in one pass. It chooses a branch by file suffix (.gse.xml, .shp,
''' .csv or .mdb) and calls the helper functions below to read shape types and count rows.
''' GetShapeType and GetShapeTypeMDB also reset and set m_Is3d, so Is3d is only meaningful after one
''' of them has run. For .mdb files, IsGDB and TableName must be assigned before GetProperties is
''' called, because that branch reads both.
''' </summary>
Public Class clsFileInfoShp

    Dim m_FieldX As String = ""
    Dim m_FieldY As String = ""

    ''' <summary>
    ''' Chooses the .mdb branch in GetProperties: True reads shape type and projection through
    ''' GetShapeTypeMDB, False treats the table as plain rows with shape type "table".
    ''' </summary>
    Dim m_IsGDB As Boolean = False   'Flags that it is from new ESRI GDB geodatabase
    Dim m_Is3d As Boolean = False
    Dim m_TableName As String
    Dim m_ShapeType As String = ""
    Dim m_IsValidShp As Boolean = False

    Dim m_FullName As String
    Dim m_Name As String
    Dim m_Path As String
    Dim m_Ext As String
    Dim m_Size As Integer
    Dim m_Features As Integer
    Dim m_Projection As String
    Dim m_FileDate As Date

    Friend Property FieldX() As String
        Get
            Return m_FieldX
        End Get
        Set(ByVal value As String)
            m_FieldX = value
        End Set
    End Property

    Friend Property FieldY() As String
        Get
            Return m_FieldY
        End Get
        Set(ByVal value As String)
            m_FieldY = value
        End Set
    End Property

    Friend Property IsGDB() As Boolean
        Get
            Return m_IsGDB
        End Get
        Set(ByVal value As Boolean)
            m_IsGDB = value
        End Set
    End Property

    Friend Property Is3d() As Boolean
        Get
            Return m_Is3d
        End Get
        Set(ByVal value As Boolean)
            m_Is3d = value
        End Set
    End Property
    Friend Property TableName() As String
        Get
            Return m_TableName
        End Get
        Set(ByVal value As String)
            m_TableName = value
        End Set
    End Property
    Friend Property ShapeType() As String
        Get
            Return m_ShapeType
        End Get
        Set(ByVal value As String)
            m_ShapeType = value
        End Set
    End Property

    Friend ReadOnly Property IsValidShp() As Boolean
        Get
            Return m_IsValidShp
        End Get
    End Property


    Friend Property FullName() As String
        Get
            Return m_FullName
        End Get
        Set(ByVal value As String)
            m_FullName = value
        End Set
    End Property

    Friend Property Name() As String
        Get
            Return m_Name
        End Get
        Set(ByVal value As String)
            m_Name = value
        End Set
    End Property

    Friend Property Path() As String
        Get
            Return m_Path
        End Get
        Set(ByVal value As String)
            m_Path = value
        End Set
    End Property

    Friend Property Ext() As String
        Get
            Return m_Ext
        End Get
        Set(ByVal value As String)
            m_Ext = value
        End Set
    End Property

    Friend Property FileSize() As Integer
        Get
            Return m_Size
        End Get
        Set(ByVal value As Integer)
            m_Size = value
        End Set
    End Property

    Friend Property Features() As Integer
        Get
            Return m_Features
        End Get
        Set(ByVal value As Integer)
            m_Features = value
        End Set
    End Property

    Friend Property Projection() As String
        Get
            Return m_Projection
        End Get
        Set(ByVal value As String)
            m_Projection = value
        End Set
    End Property

    Friend Property FileDate() As Date
        Get
            Return m_FileDate
        End Get
        Set(ByVal value As Date)
            m_FileDate = value
        End Set
    End Property


    ''' <summary>
    ''' Any exception is swallowed, so a failure part way leaves earlier fields set and later ones
    ''' holding whatever they held before.
    ''' </summary>
    Friend Sub GetProperties(ByVal argFileName As String)
        Dim filNam As String = ""
        Dim filPath As String = ""
        Try
            m_FullName = argFileName
            GetFileName(argFileName, filNam, filPath)
            ' The extension is the text after the last dot and the name is everything before it,
            ' so "roads.gse.xml" gives Ext "xml" and Name "roads.gse". A name with no dot makes
            ' Ext the whole name and Substring throws, which ends in the empty Catch.
            Dim ex() As String = filNam.Split(".")
            m_Ext = ex(ex.Length - 1)
            m_Name = filNam.Substring(0, filNam.Length - (m_Ext.Length + 1))
            m_Path = filPath.TrimEnd("\")

            ' This suffix is tested first. Its projection is always "Geographic", and the feature
            ' count is the row count of the first table in the XML.
            If argFileName.ToLower.EndsWith(".gse.xml") Then
                Dim ds As New DataSet
                ds.ReadXml(argFileName, XmlReadMode.ReadSchema)
                m_Projection = "Geographic"
                m_Features = ds.Tables(0).Rows.Count
                m_ShapeType = GetShapeTypeXML(argFileName)

            ElseIf argFileName.ToLower.EndsWith(".shp") Then
                ' The .dbf beside the .shp is copied to a fixed temp name so the ODBC query can
                ' always address table "temp99". The copy is deleted right after counting.
                CopyFile2(CheckforSlash(filPath) & m_Name & ".dbf", CheckforSlash(g_DocsTemp) & "temp99.dbf")
                m_Features = GetFeatureCnt(g_DocsTemp, "temp99.dbf", "temp99")
                DeleteFile(CheckforSlash(g_DocsTemp) & "temp99.dbf")

                Dim prj As New clsProjection
                ' The projection name comes from the sibling .prj. If the name comes back empty,
                ' the check after the branches turns it into "UNKNOWN".
                prj.ReadProjection(CheckforSlash(filPath) & m_Name & ".prj")
                m_Projection = prj.PrjName

                m_ShapeType = GetShapeType(argFileName)

            ElseIf argFileName.ToLower.EndsWith(".csv") Then
                m_ShapeType = "point"
                m_Projection = "UNKNOWN"
                Dim line() As String
                line = System.IO.File.ReadAllLines(argFileName)
                ' The first line is taken as a header. A 101-line file gives 100 features, and an
                ' empty file gives -1.
                m_Features = line.Length - 1

            ElseIf argFileName.ToLower.EndsWith(".mdb") Then
                If m_IsGDB Then
                    m_ShapeType = GetShapeTypeMDB(argFileName, m_TableName)
                    m_Features = GetMDBFeaturesCnt(argFileName, m_TableName)
                Else
                    m_Projection = "UNKNOWN"
                    m_Features = GetMDBFeaturesCnt(argFileName, m_TableName)
                    m_ShapeType = "table"
                End If
            End If


            ' In VB a Nothing string also compares equal to "", so an unset projection becomes
            ' "UNKNOWN" too. This also covers files whose suffix matched no branch.
            If m_Projection = "" Then m_Projection = "UNKNOWN"

            ' Size and date come from the named file only, so a shapefile's .dbf and .prj do not
            ' count toward FileSize.
            Dim fi As New System.IO.FileInfo(argFileName)
            m_FileDate = fi.LastWriteTime
            ' FileInfo.Length is a Long stored into an Integer. A file over Integer.MaxValue bytes
            ' throws here, which lands in the empty Catch after FileDate has already been set.
            m_Size = fi.Length
            fi = Nothing

            GC.Collect()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Returns the table's row count, or -1 when the query yields Nothing or throws. Removing "]"
    ''' from the name keeps it inside the bracket quoting: "a]b" becomes "[ab]".
    ''' </summary>
    Friend Function GetMDBFeaturesCnt(ByVal argMDB As String, ByVal argTable As String) As Integer
        Try
            Dim cln As New clsCN
            Dim cnt As Integer = -1
            Dim RS As DataSet = cln.modGetOdbcDataSet(argMDB, "Select * from [" & Replace(argTable, "]", "") & "]", argTable, "")
            If RS IsNot Nothing Then
                cnt = RS.Tables(0).Rows.Count
            End If
            cln.CleanUp()
            cln = Nothing
            RS = Nothing
            Return cnt
        Catch ex As Exception
            Return -1
        End Try
    End Function

    Friend Function GetShapeTypeXML(ByVal argShpFile As String) As String
        Try
            Dim ds As New DataSet
            ds.ReadXml(argShpFile, XmlReadMode.ReadSchema)
            ' Reads the "geometrytype" column from the first row of the "settings" table. A
            ' missing table, row or column throws and gives "unknown".
            Return CStr(ds.Tables("settings").Rows(0).Item("geometrytype"))

        Catch ex As Exception
            Return "unknown"
        End Try
    End Function

    ''' <summary>
    ''' The shape type is the little-endian Int32 at byte offset 32 of the .shp header. Codes 1, 3
    ''' and 5 map to 2D point, polyline and polygon, 11, 13 and 15 to their 3D forms, and any other
    ''' code to "unknown".
    ''' </summary>
    Friend Function GetShapeType(ByVal argShpFile As String) As String
        Try
            Dim reader = New System.IO.BinaryReader(System.IO.File.OpenRead(argShpFile))
            Dim shp As Integer
            Try
                'just read it, we don't need it, our interested portion begins after 32 bytes
                reader.ReadBytes(32)


                'next 4 bytes is the shape type
                shp = reader.ReadInt32()
            Finally
                ' The stream is closed even when the file is shorter than 36 bytes and ReadInt32
                ' throws. The outer Catch then returns "unknown".
                reader.Close()
            End Try
            reader = Nothing

            ' m_Is3d is reset before mapping so a previous 3D result does not carry over, but a
            ' failure to open the file skips the reset.
            m_Is3d = False
            Select Case shp
                Case 1 : Return "point"
                Case 11 : m_Is3d = True : Return "point3d"
                Case 5 : Return "polygon"
                Case 15 : m_Is3d = True : Return "polygon3d"
                Case 3 : Return "polyline"
                Case 13 : m_Is3d = True : Return "polyline3d"
                Case Else : Return "unknown"
            End Select

        Catch ex As Exception
            Return "unknown"
        End Try
    End Function

    Friend Function GetShapeTypeMDB(ByVal argMDBFile As String, ByVal argTable As String) As String
        Try
            Dim shp As Integer = 0
            ' This call also sets m_Projection as a side effect. shp starts at 0, and if it is
            ' still 0 afterwards the Select returns "unknown".
            m_Projection = GetProjectionMDBTable(argMDBFile, argTable, shp)

            m_Is3d = False
            Select Case shp
                Case 1 : Return "point"
                Case 11 : m_Is3d = True : Return "point3d"
                Case 5 : Return "polygon"
                Case 15 : m_Is3d = True : Return "polygon3d"
                Case 3 : Return "polyline"
                Case 13 : m_Is3d = True : Return "polyline3d"
                Case Else : Return "unknown"
            End Select

        Catch ex As Exception
            Return "unknown"
        End Try
    End Function


    ''' <summary>
    ''' Unlike GetMDBFeaturesCnt, a failure here gives 0 rather than -1, so a caller cannot tell an
    ''' empty table from an error.
    ''' </summary>
    Friend Function GetFeatureCnt(ByVal argPath As String, ByVal argDBF As String, ByVal argTable As String) As Integer
        Try
            Dim cnt As Integer = 0
            Dim cln As New clsCN
            Dim RS As DataSet = cln.modGetOdbcDataSet(CheckforSlash(argPath) & argDBF, "Select * from [" & Replace(argTable, "]", "") & "]", argTable, "")
            If RS IsNot Nothing Then
                cnt = RS.Tables(0).Rows.Count
                RS.Dispose()
                RS = Nothing
            End If
            cln.CleanUp()
            cln = Nothing

            Return cnt
        Catch ex As Exception
            Return 0
        End Try
    End Function



End Class
