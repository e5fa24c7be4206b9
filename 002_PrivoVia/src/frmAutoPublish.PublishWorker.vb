' Publishes map layer and search files to Azure blob containers from a background worker. Each
' entry in m_PubList and m_PubList2 is "container|path". Plain .gse and .rdsearch.xml files are
' uploaded as they are. A layer XML file whose settings table names a database source is first
' refreshed from that source through WriteODBCtoXML, and only then uploaded. A .search.xml file
' from the second list has every layer it names refreshed in place, and BuildGsGoSearch then
' rebuilds the index into m_File, which is uploaded. The global flags g_AllowODBCEdit and
' g_AllowXMLEdit are overwritten per layer and put back afterwards, and m_File must be set before
' BuildGsGoSearch runs.
Imports System.Text.RegularExpressions
Imports System.Data.SqlClient
Imports System.Math
Imports System.Data.DataTable
Imports System.Data.DataView
Imports GPSToolKit.GPSNavigation
Imports GPSToolKit.GPSCoordinateConversion
Imports GPSToolKit.geoFilters
Imports System.IO
Imports System.Xml
Imports System.Security.Cryptography
Imports System.Web.HttpUtility
Imports System.Net.Mail
Imports Microsoft.WindowsAzure
Imports Microsoft.WindowsAzure.StorageClient
Imports System.Data.SQLite
Imports ICSharpCode.SharpZipLib.Core
Imports ICSharpCode.SharpZipLib.Zip
Imports System.IO.Compression
Imports System.Web.Mail
Imports System.ComponentModel
Imports GarraNo

Partial Public Class frmAutoPublish
    Inherits System.Windows.Forms.Form

#Region "Publish"
    
    ''' <summary>
    ''' Runs on the BackgroundWorker thread and handles the first list completely before the second.
    ''' Everything sits in one Try whose Catch is empty. A malformed entry, an unreadable XML file
    ''' or a failed upload anywhere in the first list therefore ends the whole run without a report,
    ''' and the second list is never reached.
    ''' </summary>
    Private Sub m_PubWorker_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles m_PubWorker.DoWork


        Try
            Dim xFile As String
            Dim xPath As String
            Dim strLine As String

            Dim pDS As DataSet
            Dim strContainer As String
            Dim strFile As String
            Dim pData() As String
            Dim strConnection As String
            Dim pDT As DataTable
            Dim strExportODBC As String
            Dim strXField As String
            Dim strYField As String
            Dim strFilter As String
            Dim strTable As String
            Dim strGroup As String
            Dim strRelates As String
            Dim intIter As Integer
            Dim blnXMLEdit As Boolean
            Dim blnODBCEdit As Boolean
            Dim pRDT As DataTable
            Dim strTemp As String
            Dim strRDS As DataSet
            Dim strWF As String
            Dim strColType As String

            ' Layers from the first list are refreshed into this _Temp folder under g_RootData
            ' rather than over their source files, and the temp copy is what gets uploaded.
            strTemp = CheckforSlash(g_RootData) & "_Temp"
            ' The user's global edit flags are saved here because each database-backed layer
            ' temporarily replaces them with its own values. They are restored after each layer,
            ' and in the second list's Catch.
            blnXMLEdit = g_AllowXMLEdit
            blnODBCEdit = g_AllowODBCEdit

            For Each strLine In m_PubList

                ' Only the first two fields are used, container then full file path. An entry
                ' without a "|" has no pData(1), and the exception ends the run through the outer
                ' Catch.
                pData = strLine.Split("|")
                strContainer = pData(0)
                strFile = pData(1)
                ' GetFileName supplies xFile, the bare file name, and xPath, the folder. xFile
                ' names the temp output, and xPath locates the layers a search file lists.
                GetFileName(strFile, xFile, xPath)

                'test if search xml & exclude it.
                'if this looks funny.. I suppose this is to exclude search files from being published via this tool
                If strLine.ToLower.EndsWith("search.xml") = True AndAlso strLine.ToLower.EndsWith(".rdsearch.xml") = False Then

                Else
                    ' After Stop (CancelAsync) Cancel is set, and this loop skips the remaining
                    ' entries one by one instead of leaving.
                    e.Cancel = m_PubWorker.CancellationPending
                    ' When cancellation is pending, nothing is uploaded for the remaining entries,
                    ' but the loop still visits each of them.
                    If e.Cancel = False Then
                        'check extension to determine if gse or other
                        If strFile.ToLower.EndsWith(".gse") Then
                            ' Files that don't exist are skipped quietly and are not reported.
                            If File.Exists(strFile) = True Then
                                g_Blob.UploadTo(strContainer, strFile, "")
                            End If
                        ElseIf strFile.ToLower.EndsWith(".rdsearch.xml") Then
                            If File.Exists(strFile) = True Then
                                g_Blob.UploadTo(strContainer, strFile, "")
                            End If
                        Else

                            ' Every other file is read as a layer dataset with its embedded
                            ' schema. Table 0 holds the features, and table 1 holds a single
                            ' settings row that describes the source.
                            pDS = New DataSet
                            pDS.ReadXml(strFile, XmlReadMode.ReadSchema)
                            If pDS.Tables.Count > 0 Then
                                pDT = pDS.Tables(1)
                                strGroup = ""
                                ' Only layers with a connectionstring column are refreshed. Layers
                                ' without one are neither rewritten nor uploaded by this loop.
                                If DataTableColumnExists(pDT, "connectionstring") Then

                                    ' Each Continue For in this block skips only this layer and
                                    ' moves on to the next entry. That covers an empty decrypted
                                    ' connection string or a null connectionstring, table,
                                    ' xsourcefield or ysourcefield.
                                    If IsDBNull(pDT.Rows(0)("connectionstring")) = False Then
                                        strConnection = CType(pDT.Rows(0)("connectionstring"), String)
                                        ' The stored connection string is encrypted with g_EncKey.
                                        ' Decrypt returning an empty string is treated as
                                        ' unusable, and the layer is skipped.
                                        strConnection = Decrypt(strConnection, g_EncKey)
                                        If strConnection = "" Then
                                            'most likely a bad password in .config files or a bad Project file
                                            Continue For
                                        End If
                                    Else
                                        strConnection = ""
                                        Continue For
                                    End If


                                    If IsDBNull(pDT.Rows(0)("table")) = False Then
                                        strTable = CType(pDT.Rows(0)("table"), String)
                                    Else
                                        strTable = ""
                                        Continue For
                                    End If

                                    If IsDBNull(pDT.Rows(0)("xsourcefield")) = False Then
                                        strXField = CType(pDT.Rows(0)("xsourcefield"), String)
                                    Else
                                        strXField = ""
                                        Continue For
                                    End If

                                    If IsDBNull(pDT.Rows(0)("ysourcefield")) = False Then
                                        strYField = CType(pDT.Rows(0)("ysourcefield"), String)
                                    Else
                                        strYField = ""
                                        Continue For
                                    End If

                                    strFilter = ""
                                    If DataTableColumnExists(pDT, "filter") = True Then
                                        If IsDBNull(pDT.Rows(0)("filter")) = False Then
                                            strFilter = pDT.Rows(0)("filter")
                                        End If
                                    End If

                                    strWF = ""
                                    If DataTableColumnExists(pDT, "workflowid") = True Then
                                        If IsDBNull(pDT.Rows(0)("workflowid")) = False Then
                                            strWF = pDT.Rows(0)("workflowid")
                                        End If
                                    End If

                                    ' Packs four settings into one comma-joined string, with a
                                    ' trailing comma. For example, minimumzoom 5, maximumzoom 18,
                                    ' maxdrawfeatures 500 and group Roads give "5,18,500,Roads,".
                                    ' A null value adds nothing between its commas.
                                    strGroup = strGroup & pDT.Rows(0)("minimumzoom") & ","
                                    strGroup = strGroup & pDT.Rows(0)("maximumzoom") & ","
                                    strGroup = strGroup & pDT.Rows(0)("maxdrawfeatures") & ","
                                    strGroup = strGroup & pDT.Rows(0)("group") & ","

                                    strRelates = ""
                                    If IsDBNull(pDT.Rows(0)("relates")) = False Then
                                        strRelates = pDT.Rows(0)("relates")
                                    End If

                                    ' The flags are cleared first so that a null setting means
                                    ' False. WriteODBCtoXML is then called while the globals hold
                                    ' this layer's values. Every Continue For above comes before
                                    ' this point, so the restore at the end of the block is always
                                    ' reached unless an exception is thrown.
                                    g_AllowODBCEdit = False
                                    g_AllowXMLEdit = False

                                    If IsDBNull(pDT.Rows(0)("allowodbcedit")) = False Then
                                        g_AllowODBCEdit = CType(pDT.Rows(0)("allowodbcedit"), Boolean)
                                    End If
                                    If IsDBNull(pDT.Rows(0)("allowxmledit")) = False Then
                                        g_AllowXMLEdit = CType(pDT.Rows(0)("allowxmledit"), Boolean)
                                    End If

                                    ' intIter is set to 1 just before the Select, so Case 1 is the
                                    ' branch that runs.
                                    intIter = 1
                                    Select Case intIter
                                        Case 1

                                            strExportODBC = ""
                                            pDT = pDS.Tables(0)
                                            ' Builds the export list from table 0's columns as
                                            ' "Caption^(type)". Double and Int32 become number,
                                            ' DateTime becomes date, and everything else, Int64
                                            ' and Decimal included, becomes string. The loop stops
                                            ' at MUID_G, so columns placed after it are left out.
                                            ' For example, NAME(String), SIZE(Double), MUID_G, X1
                                            ' gives "NAME^(string),SIZE^(number)".
                                            For Each pDC As DataColumn In pDT.Columns
                                                If pDC.Caption.ToLower <> "muid_g" Then
                                                    strColType = pDC.DataType.Name.ToLower
                                                    If strColType = "double" OrElse strColType = "integer" OrElse strColType = "int32" Then
                                                        strExportODBC = strExportODBC & pDC.Caption & "^(number),"
                                                    Else
                                                        If strColType = "date" OrElse strColType = "datetime" Then
                                                            strExportODBC = strExportODBC & pDC.Caption & "^(date),"
                                                        Else
                                                            strExportODBC = strExportODBC & pDC.Caption & "^(string),"
                                                        End If
                                                    End If
                                                Else
                                                    Exit For
                                                End If
                                            Next

                                            ' Removing the trailing comma keeps Split from
                                            ' producing an empty last element. If there are no
                                            ' columns before MUID_G, the array holds one empty
                                            ' string.
                                            strExportODBC = strExportODBC.TrimEnd(",")
                                            Dim pAExportODBC() As String = strExportODBC.Split(",")

                                            Dim pAXMLFields(0 To 1) As String
                                            pAXMLFields(0) = strXField
                                            pAXMLFields(1) = strYField
                                            Dim pAKey As New List(Of String)
                                            ' Rewrites the layer from the database table into the
                                            ' temp folder. MUID_G is passed as the key field name,
                                            ' the x and y source fields travel together in
                                            ' pAXMLFields, and pAKey starts empty.
                                            WriteODBCtoXML(pAExportODBC, strConnection, strTable, 1, "MUID_G", strTemp & "\" & xFile, pAXMLFields, pAKey, strGroup, strRelates, strFilter, strWF, 0)
                                            ' The refreshed copy is uploaded only if it was
                                            ' actually written and CheckLastUpdate approves it
                                            ' against g_MaxLastUpdated and g_MaxLastCount.
                                            ' Otherwise nothing is uploaded for this layer.
                                            If File.Exists(strTemp & "\" & xFile) Then
                                                If CheckLastUpdate(strTemp & "\" & xFile, g_MaxLastUpdated, g_MaxLastCount) = True Then
                                                    g_Blob.UploadTo(strContainer, strTemp & "\" & xFile, "")
                                                Else
                                                End If
                                            End If

                                    End Select
                                    ' Puts back the flags saved before the loop, so the next layer
                                    ' and the rest of the program see the user's own settings.
                                    g_AllowODBCEdit = blnODBCEdit
                                    g_AllowXMLEdit = blnXMLEdit

                                End If
                            End If


                        End If
                    End If
                End If
            Next

            ' Unlike the first list, a pending cancellation here leaves the loop at once.
            For Each strLine In m_PubList2

                e.Cancel = m_PubWorker.CancellationPending
                If e.Cancel = False Then

                    pData = strLine.Split("|")
                    strContainer = pData(0)
                    strFile = pData(1)
                    GetFileName(strFile, xFile, xPath)
                    ' ".rdsearch.xml" does not end with ".search.xml", because the character
                    ' before "search" is "d" and not a dot. So a file like "a.rdsearch.xml" falls
                    ' to the Else branch and is uploaded unchanged.
                    If strFile.ToLower.EndsWith(".search.xml") Then
                        'load file
                        Try

                            strRDS = New DataSet
                            strRDS.ReadXml(strFile, XmlReadMode.ReadSchema)
                            ' Table 1 of the search file lists the layers to index, one per row.
                            ' Its "layer" value is a file name resolved against the search file's
                            ' folder.
                            pRDT = strRDS.Tables(1)
                            For Each pRow As DataRow In pRDT.Rows
                                ' strFile is reused for each layer path. This is why the search
                                ' file's own path is rebuilt later from xPath and xFile instead of
                                ' being read back from strFile.
                                strFile = xPath & pRow("layer")
                                If File.Exists(strFile) Then
                                    pDS = New DataSet
                                    pDS.ReadXml(strFile, XmlReadMode.ReadSchema)
                                    If pDS.Tables.Count > 0 Then
                                        'get connection string etc.. then the necessary atts to write xml
                                        pDT = pDS.Tables(1)
                                        strGroup = ""

                                        If DataTableColumnExists(pDT, "connectionstring") Then

                                            If IsDBNull(pDT.Rows(0)("connectionstring")) = False Then
                                                strConnection = CType(pDT.Rows(0)("connectionstring"), String)
                                                strConnection = Decrypt(strConnection, g_EncKey)
                                                ' Continue For inside this inner loop skips only the
                                                ' current layer. The search index is still rebuilt
                                                ' from the layers that remain.
                                                If strConnection = "" Then
                                                    'most likely a bad password in .config files or a bad Project file
                                                    Continue For
                                                End If
                                            Else
                                                strConnection = ""
                                                Continue For
                                            End If

                                            If IsDBNull(pDT.Rows(0)("table")) = False Then
                                                strTable = CType(pDT.Rows(0)("table"), String)
                                            Else
                                                strTable = ""
                                                Continue For
                                            End If

                                            If IsDBNull(pDT.Rows(0)("xsourcefield")) = False Then
                                                strXField = CType(pDT.Rows(0)("xsourcefield"), String)
                                            Else
                                                strXField = ""
                                                Continue For
                                            End If

                                            If IsDBNull(pDT.Rows(0)("ysourcefield")) = False Then
                                                strYField = CType(pDT.Rows(0)("ysourcefield"), String)
                                            Else
                                                strYField = ""
                                                Continue For
                                            End If


                                            strFilter = ""
                                            If DataTableColumnExists(pDT, "filter") = True Then
                                                If IsDBNull(pDT.Rows(0)("filter")) = False Then
                                                    strFilter = pDT.Rows(0)("filter")
                                                End If
                                            End If
                                            strWF = ""
                                            If DataTableColumnExists(pDT, "workflowid") = True Then
                                                If IsDBNull(pDT.Rows(0)("workflowid")) = False Then
                                                    strWF = pDT.Rows(0)("workflowid")
                                                End If
                                            End If
                                            strGroup = strGroup & pDT.Rows(0)("minimumzoom") & ","
                                            strGroup = strGroup & pDT.Rows(0)("maximumzoom") & ","
                                            strGroup = strGroup & pDT.Rows(0)("maxdrawfeatures") & ","
                                            strGroup = strGroup & pDT.Rows(0)("group") & ","

                                            strRelates = ""
                                            If IsDBNull(pDT.Rows(0)("relates")) = False Then
                                                strRelates = pDT.Rows(0)("relates")
                                            End If

                                            g_AllowODBCEdit = False
                                            g_AllowXMLEdit = False

                                            If IsDBNull(pDT.Rows(0)("allowodbcedit")) = False Then
                                                g_AllowODBCEdit = CType(pDT.Rows(0)("allowodbcedit"), Boolean)
                                            End If
                                            If IsDBNull(pDT.Rows(0)("allowxmledit")) = False Then
                                                g_AllowXMLEdit = CType(pDT.Rows(0)("allowxmledit"), Boolean)
                                            End If

                                            intIter = 1
                                            Select Case intIter
                                                Case 1


                                                    strExportODBC = ""

                                                    pDT = pDS.Tables(0)
                                                    For Each pDC As DataColumn In pDT.Columns
                                                        If pDC.Caption.ToLower <> "muid_g" Then
                                                            strColType = pDC.DataType.Name.ToLower
                                                            If strColType = "double" OrElse strColType = "integer" OrElse strColType = "int32" Then
                                                                strExportODBC = strExportODBC & pDC.Caption & "^(number),"
                                                            Else
                                                                If strColType = "date" OrElse strColType = "datetime" Then
                                                                    strExportODBC = strExportODBC & pDC.Caption & "^(date),"
                                                                Else
                                                                    strExportODBC = strExportODBC & pDC.Caption & "^(string),"
                                                                End If

                                                            End If
                                                        Else
                                                            Exit For
                                                        End If
                                                    Next

                                                    strExportODBC = strExportODBC.TrimEnd(",")
                                                    Dim pAExportODBC() As String = strExportODBC.Split(",")
                                                    Dim pAXMLFields(0 To 1) As String
                                                    pAXMLFields(0) = strXField
                                                    pAXMLFields(1) = strYField
                                                    Dim pAKey As New List(Of String)
                                                    Dim blnTest As Boolean
                                                    blnTest = False
                                                    ' The layer is rewritten only when
                                                    ' CheckValidODBCConnection accepts its dataset.
                                                    ' Otherwise the existing file is left as it is and
                                                    ' is still indexed.
                                                    If CheckValidODBCConnection(pDS, blnTest) Then
                                                        ' Unlike the first list, the refresh writes over the
                                                        ' layer file itself. That lets BuildGsGoSearch read
                                                        ' the fresh data from the same folder.
                                                        WriteODBCtoXML(pAExportODBC, strConnection, strTable, 1, "MUID_G", strFile, pAXMLFields, pAKey, strGroup, strRelates, strFilter, strWF, 0)
                                                    End If

                                            End Select
                                            g_AllowODBCEdit = blnODBCEdit
                                            g_AllowXMLEdit = blnXMLEdit

                                        End If
                                    End If
                                End If
                            Next

                            ' BuildGsGoSearch reads the layers beside this search file and writes the
                            ' rebuilt index over it (m_File), the file uploaded.
                            m_File = xPath & xFile
                            BuildGsGoSearch(strRDS)
                            ' BuildGsGoSearch absorbs its own exceptions, so this upload runs even
                            ' when the index was not rewritten, and it then sends the file as it
                            ' already was.
                            g_Blob.UploadTo(strContainer, m_File, "")

                        Catch ex As Exception
                            ' A failure anywhere in this search file restores the edit flags and
                            ' moves on to the next entry, so the second list is not abandoned.
                            g_AllowODBCEdit = blnODBCEdit
                            g_AllowXMLEdit = blnXMLEdit
                        End Try
                    Else
                        ' Entries in the second list that are not search files are uploaded
                        ' unchanged if they exist.
                        If File.Exists(strFile) = True Then
                            g_Blob.UploadTo(strContainer, strFile, "")
                        End If
                    End If
                Else
                    Exit For
                End If
            Next
        Catch ex As Exception

        End Try

    End Sub

#End Region

#Region "Functions"

    ''' <summary>
    ''' Rebuilds the search index held in table 0 of argDS. Table 1 lists one searchable layer per
    ''' row, and its first column is a file name in m_File's folder. Each feature of each layer
    ''' becomes one index row, and the sorted result is written to m_File.
    ''' </summary>
    Private Sub BuildGsGoSearch(ByVal argDS As DataSet)

        Try
            Dim pDS As DataSet
            Dim pDT_G As DataTable
            Dim pDT As DataTable
            Dim strTable As String
            Dim strSearchField As String
            Dim pDR As DataRow
            Dim strInput As String
            Dim pDRY() As DataRow
            Dim pFDS_Data As DataSet
            Dim intI As Integer
            Dim blnValid As Boolean
            Dim strType As String
            Dim pDR_1 As DataRow
            Dim strDesc As String
            Dim strItem As String
            Dim pArry() As String
            Dim blnDBR As Boolean
            Dim blnURL As Boolean
            Dim blnHTML As Boolean
            Dim pDR_Search As DataRow
            Dim pDC As DataColumn

            ' Table 0 receives the index rows and table 1 supplies the layer definitions. Both
            ' belong to the dataset the caller read from the search file.
            pDT_G = argDS.Tables(0)

            pDT = argDS.Tables(1)
            blnValid = True
            ' The index is rebuilt from scratch, and this clears rows in the caller's own dataset
            ' object.
            pDT_G.Rows.Clear()
            intI = 0
            For Each pDR In pDT.Rows
                strDesc = ""
                strItem = ""
                strTable = ""
                strType = ""
                strSearchField = ""
                strInput = ""
                blnHTML = False
                blnURL = False
                blnDBR = False


                ' Column 0 is the layer file name. descfield holds up to three field names
                ' separated by "|": description, item and table. A trailing "^" on a name means
                ' its value is written with a "[FIELD]=" label.
                strInput = pDR(0)
                strSearchField = pDR("searchfield")
                pArry = pDR("descfield").ToString.Split("|")

                ' TrimEnd removes every trailing "^", so the bare field name is kept while the
                ' flag is taken from the untrimmed part. For example, "NAME^|ADDRESS|PARCEL^"
                ' gives NAME labelled, ADDRESS plain and PARCEL labelled.
                strDesc = pArry(0).TrimEnd("^")

                If pArry(0).EndsWith("^") Then
                    blnHTML = True
                End If
                If pArry.Length > 1 Then
                    strItem = pArry(1).TrimEnd("^")
                    If pArry(1).EndsWith("^") Then
                        blnURL = True
                    End If
                End If
                If pArry.Length > 2 Then
                    strTable = pArry(2).TrimEnd("^")
                    If pArry(2).EndsWith("^") Then
                        blnDBR = True
                    End If
                End If

                strType = pDR("type")
                blnValid = True
                ' Layer files are looked up in m_File's folder. A missing file, or a layer without
                ' the search field, adds no rows to the index.
                If File.Exists(Path.GetDirectoryName(m_File) & "\" & strInput) Then
                    pFDS_Data = New DataSet
                    pFDS_Data.ReadXml(Path.GetDirectoryName(m_File) & "\" & strInput, XmlReadMode.ReadSchema)
                    ' Feature values come from table 0 of the layer file.
                    If DataTableColumnExists(pFDS_Data.Tables(0), strSearchField) = True Then
                        ' A desc, item or table field that is missing from the layer is
                        ' blanked, so its description part is skipped rather than throwing.
                        If DataTableColumnExists(pFDS_Data.Tables(0), strDesc) = False Then
                            strDesc = ""
                        End If
                        If DataTableColumnExists(pFDS_Data.Tables(0), strItem) = False Then
                            strItem = ""
                        End If
                        If DataTableColumnExists(pFDS_Data.Tables(0), strTable) = False Then
                            strTable = ""
                        End If

                        For Each pDR_1 In pFDS_Data.Tables(0).Rows
                            ' Adds one index row per feature, including features whose search
                            ' value turns out empty. Those are filtered out in the sorting pass
                            ' below.
                            pDR_Search = pDT_G.Rows.Add()

                            If IsDBNull(pDR_1(strSearchField)) = False Then
                                ' Values are stored uppercased and trimmed, so the sort and any
                                ' matching are effectively case-insensitive.
                                pDR_Search("searchvalue") = pDR_1(strSearchField).ToString.ToUpper.Trim
                            Else
                                pDR_Search("searchvalue") = ""
                            End If

                            If strDesc <> "" Then
                                If IsDBNull(pDR_1(strDesc)) = False Then

                                    ' With the example flags and a feature with NAME "Oak St",
                                    ' ADDRESS "12" and PARCEL "A7", the description builds up as
                                    ' "[NAME]=OAK ST", then "|12", then "|[PARCEL]=A7".
                                    If blnHTML Then
                                        pDR_Search("description") = "[" & strDesc.ToUpper & "]=" & pDR_1(strDesc).ToString.ToUpper
                                    Else
                                        pDR_Search("description") = pDR_1(strDesc).ToString.ToUpper
                                    End If
                                Else
                                    pDR_Search("description") = ""
                                End If
                            End If
                            ' The item and table parts are appended only when their fields
                            ' exist in the layer.
                            If strItem <> "" Then
                                ' A null item or table value appends nothing, not even the "|"
                                ' separator. The position of the later parts therefore shifts
                                ' within the description.
                                If IsDBNull(pDR_1(strItem)) = False Then
                                    If blnURL Then
                                        pDR_Search("description") = pDR_Search("description") & "|[" & strItem.ToUpper & "]=" & pDR_1(strItem).ToString.ToUpper
                                    Else
                                        pDR_Search("description") = pDR_Search("description") & "|" & pDR_1(strItem).ToString.ToUpper
                                    End If
                                Else
                                End If
                            End If

                            If strTable <> "" Then
                                If IsDBNull(pDR_1(strTable)) = False Then
                                    If blnDBR Then
                                        pDR_Search("description") = pDR_Search("description") & "|[" & strTable.ToUpper & "]=" & pDR_1(strTable).ToString.ToUpper
                                    Else
                                        pDR_Search("description") = pDR_Search("description") & "|" & pDR_1(strTable).ToString.ToUpper
                                    End If
                                Else
                                End If
                            End If

                            pDR_Search("type") = strType.ToUpper
                            ' Every layer table must have y1 and x1 columns. Without them an
                            ' exception reaches this method's Catch, and nothing is written to
                            ' m_File.
                            pDR_Search("latitude") = pDR_1("y1")
                            pDR_Search("longitude") = pDR_1("x1")

                            intI += 1
                            ' Each row is committed as soon as it is filled.
                            pDR_Search.AcceptChanges()
                        Next
                    Else
                        blnValid = False
                    End If
                Else
                    blnValid = False
                End If
            Next

            ' The copy carries the schema and every table, table 1 included, into the output. Only
            ' table 0 is then cleared and refilled in sorted order.
            pDS = argDS.Copy

            ' Drops rows whose latitude is 0 and orders the rest by search value, then by
            ' description. For example, a feature with y1 = 0 never appears in the written index.
            pDRY = argDS.Tables(0).Select("latitude <> 0", "searchvalue ASC, description ASC")
            pDS.Tables(0).Rows.Clear()

            For Each pDR In pDRY

                ' Rows whose first column is null or blank are left out, which removes features
                ' that had no search value.
                If IsDBNull(pDR(0)) = False Then
                    If pDR(0).ToString.Trim <> "" Then
                        pDR_Search = pDS.Tables(0).Rows.Add
                        ' The columns are copied by caption. Both tables share one schema because
                        ' pDS is a copy of argDS.
                        For Each pDC In pDR_Search.Table.Columns
                            pDR_Search(pDC.Caption) = pDR(pDC.Caption)
                        Next

                    End If
                End If
            Next

            ' This only replaces the local reference. The caller's dataset keeps the unsorted rows
            ' built above, and the sorted result exists only in what is written next.
            argDS = pDS.Copy

            ' The schema is written with the data so that a later ReadXml with ReadSchema restores
            ' the same tables and column types.
            argDS.WriteXml(m_File, XmlWriteMode.WriteSchema)
        Catch ex As Exception

        End Try

    End Sub

#End Region

End Class
