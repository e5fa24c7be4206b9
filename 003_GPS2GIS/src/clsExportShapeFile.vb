' Writes a DataTable of GPS features out as a shapefile, pushes its attribute rows into dBASE or
' ODBC tables, and can also export a CSV. The .shp and .shx are built byte by byte in a temp
' folder under VB file numbers 1 and 2. A record writer (arcs or points) walks the rows, writes
' each record and its index entry, and leaves the record count, total length in 16-bit words and
' overall bounding box in class fields. WriteShapeFileMainHeader must run after that writer,
' because it reads those fields to fill the 100-byte headers. The attribute table is then written
' through OleDb, and the three files are copied over the target set. Big-endian fields are first
' written little-endian, then read back and byte-swapped in place.
#Region " Imports "
Imports System.IO
Imports System.Data.Odbc
Imports System.Text
Imports System.Xml
Imports Microsoft.VisualBasic.Compatibility.VB6
#End Region
''' <summary>
''' The byte cursors, counters and bounding box are instance fields shared by the record writers and
''' the header writer, so each export overwrites the previous export's values.
''' </summary>
Public Class clsExportShapeFile
#Region " Class-level Variables "
   ''' <summary>
   ''' Taken from g_DocsTemp when the instance is created; AppendShapeFile reads it again, but
   ''' WriteShapeFile uses the value from construction.
   ''' </summary>
   Dim m_TargetPath As String = CheckforSlash(g_DocsTemp)
   ''' <summary>
   ''' Base name of the scratch .shp, .shx and .dbf in the temp folder; it is also used as the table
   ''' name in the SQL run against that .dbf.
   ''' </summary>
   Dim m_TargetName As String = "temp9x"
   Dim m_DT As DataTable = Nothing
   ''' <summary>
   ''' Shapefile type code: 1 point, 3 polyline, 5 polygon, 11 PointZ. It is written into every
   ''' record and into both headers, and it keeps its last value when the type text matches no case.
   ''' </summary>
   Dim m_ShapeType As Integer = 0
   ''' <summary>
   ''' 1-based FilePut position of the next byte in the .shp; 101 is the first byte after the
   ''' 100-byte header.
   ''' </summary>
   Dim m_BytePosition As Integer
   ''' <summary>
   ''' Same cursor for the .shx, which gets 8 bytes per record: the offset and the content length.
   ''' </summary>
   Dim m_BytePositionSHX As Integer
   Dim m_Version As Integer
   ''' <summary>
   ''' Sum over all records of 4 header words plus the content length, in 16-bit words; the header
   ''' writer adds 50 words for itself.
   ''' </summary>
   Dim m_TotalFileSize As Integer
   ''' <summary>
   ''' Four-character buffer that reads back an integer's four little-endian bytes before they are
   ''' rewritten in reverse order.
   ''' </summary>
   Dim m_BigInteger As FixedLengthString = New FixedLengthString(4)
   Dim m_FileCode As Integer
   Dim m_RecNum As Integer
   Dim m_NumParts As Integer
   Dim m_NumPart As Integer
   Dim m_part As Integer
   Dim m_NumPoints As Integer
   ''' <summary>
   ''' Record content length in 16-bit words, not counting the 8-byte record header.
   ''' </summary>
   Dim m_ContentLength As Integer
   ''' <summary>
   ''' Overall bounding box across all records, written into both file headers at bytes 37 and 53.
   ''' </summary>
   Dim m_Min As PNT2D
   Dim m_Max As PNT2D
   ''' <summary>
   ''' Reused buffer for each vertex written to the .shp.
   ''' </summary>
   Dim m_nPoints As PNT2D
   ''' <summary>
   ''' When set, WriteShapeFile recreates an outNm-GsImages folder beside the output.
   ''' </summary>
   Friend IncludeGsImageField As Boolean = False
   Dim m_ImageFolder As String = ""
#End Region
#Region " Events "
   ''' <summary>
   ''' Raised with a percentage and True while rows are processed, and with 0 and False when a step
   ''' ends.
   ''' </summary>
   Friend Event ProgressPCT(ByVal argPct As Integer, ByVal argVisible As Boolean)
#End Region
#Region " Procedures "
   ''' <summary>
   ''' Reverses the four bytes at position in file 1 in place. Big holds those bytes as read back.
   ''' With i = 0 the fourth char goes to position, and with i = 3 the first char goes to position +
   ''' 3. A record number 1 stored as 01 00 00 00 therefore becomes 00 00 00 01.
   ''' </summary>
   Private Sub LittleToBigSHP(ByRef position As Integer, ByRef Big As String)
      Dim s As String
      Dim i As Integer

      For i = 0 To 3
         s = Mid(Big, 4 - i, 1)
         FilePut(1, s, position + i)
      Next
   End Sub
   ''' <summary>
   ''' Same four-byte reversal as LittleToBigSHP, applied to file 2, the .shx.
   ''' </summary>
   Private Sub LittleToBigSHX(ByRef position As Integer, ByRef Big As String)
      Dim s As String
      Dim i As Integer

      For i = 0 To 3
         s = Mid(Big, 4 - i, 1)
         FilePut(2, s, position + i)
      Next
   End Sub
   ''' <summary>
   ''' Writes a fresh shapefile for argDT to outPth\outNm. The shape type comes from the m_arctype
   ''' of the first row only. An empty table throws at that point, and the catch just closes the
   ''' files and resets progress, so no error reaches the caller.
   ''' </summary>
   Friend Sub WriteShapeFile(ByVal argDT As DataTable, ByVal outPth As String, ByVal outNm As String, Optional ByVal IsReport As Boolean = False)
      Dim ex As Exception

      Try
         m_DT = argDT
         ' The scratch files are deleted first because binary FileOpen does not truncate an
         ' existing file, so bytes from a longer earlier export would stay past the new data.
         DeleteFile2(m_TargetPath & m_TargetName & ".shp")
         DeleteFile2(m_TargetPath & m_TargetName & ".shx")
         RaiseEvent ProgressPCT(0, False)
         ' set the shapetype to be consistent with shapelib.net 
         Select Case argDT.Rows(0).Item("m_arctype").ToString.ToLower
            Case "polygon"
               m_ShapeType = 5
            Case "polyline"
               m_ShapeType = 3
            ' Here point3d is written as a plain 2D point; AppendShapeFile maps it to 11.
            Case "point", "point3d"
               m_ShapeType = 1
         End Select
         'open the file
         FileOpen(1, m_TargetPath & m_TargetName & ".shp", OpenMode.Binary)
         FileOpen(2, m_TargetPath & m_TargetName & ".shx", OpenMode.Binary)
         If m_ShapeType = 3 Then
            WriteArcsToShape()
         ElseIf m_ShapeType = 5 Then
            WriteArcsToShape()
         ElseIf m_ShapeType = 1 Then
            WritePointsToShape(IsReport)
         End If
         RaiseEvent ProgressPCT(0, False)
         ' Must follow the record writer, since it needs the m_TotalFileSize, m_RecNum and
         ' bounding box that writer leaves behind.
         WriteShapeFileMainHeader()
         ' close the shapefiles
         FileClose()
         ' Any image folder from an earlier export is removed before it is recreated, so stale
         ' images do not survive.
         If Directory.Exists(outPth & "\" & outNm & "-GsImages") Then
            Try
               Directory.Delete(outPth & "\" & outNm & "-GsImages", True)
            Catch ex
               MsgBox("Error in deleting image folders " & ex.Message)
            End Try
         End If
         If IncludeGsImageField Then
            CreateFolder(outPth & "\" & outNm & "-GsImages")
            m_ImageFolder = outPth & "\" & outNm & "-GsImages"
         End If
         ' With ignoreAppend True, every row of m_DT goes to the scratch .dbf regardless of
         ' m_append; the table already in that .dbf defines which columns are copied.
         WriteDBF(IsReport, True)
         RaiseEvent ProgressPCT(0, False)
         ' The old .prj, .sbn and .sbx are removed along with the main three files. Only .shp,
         ' .dbf and .shx are copied back, so the target ends up with no projection or spatial
         ' index file.
         DeleteFile2(outPth & "\" & outNm & ".dbf")
         DeleteFile2(outPth & "\" & outNm & ".shp")
         DeleteFile2(outPth & "\" & outNm & ".shx")
         DeleteFile2(outPth & "\" & outNm & ".prj")
         DeleteFile2(outPth & "\" & outNm & ".sbn")
         DeleteFile2(outPth & "\" & outNm & ".sbx")
         File.Copy(m_TargetPath & m_TargetName & ".shp", outPth & "\" & outNm & ".shp", True)
         File.Copy(m_TargetPath & m_TargetName & ".dbf", outPth & "\" & outNm & ".dbf", True)
         File.Copy(m_TargetPath & m_TargetName & ".shx", outPth & "\" & outNm & ".shx", True)
      Catch ex
         ' FileClose with no arguments closes every file opened with FileOpen, which releases both
         ' scratch files if a write failed.
         FileClose()
         RaiseEvent ProgressPCT(0, False)
      End Try
   End Sub
   ''' <summary>
   ''' Copies every file in outPth whose name starts with outNM plus a dot, compared without case,
   ''' into a new GUID-named folder under GPS2GIS_Backup, so each call gets its own copy. For outNM
   ''' roads, roads.shp and roads.dbf are copied but roads2.shp is not. Errors are swallowed.
   ''' </summary>
   Private Sub BackupFiles(outPth As String, outNM As String)
      Dim fN As String
      Dim fExt As String
      Try
         Dim guid As String = System.Guid.NewGuid.ToString
         CreateFolder(outPth & "\GPS2GIS_Backup")
         Dim smallPath As String = outPth & "\GPS2GIS_Backup"
         CreateFolder(smallPath & "\" & guid)
         smallPath = smallPath & "\" & guid
         For Each file As String In Directory.GetFiles(outPth)
            GetFileName(file, fN, fExt)
            If fN.ToLower.StartsWith(outNM.ToLower & ".") Then
               CopyFile2(file, smallPath & "\" & fN)
            End If
         Next

      Catch ex As Exception

      End Try
   End Sub
   ''' <summary>
   ''' Fills the X and Y fields of a shapefile's attribute table through ODBC from a comma-separated
   ''' pair. The first value goes to FieldY and the second to FieldX, so -122.4,37.8 gives FieldX
   ''' 37.8 and FieldY -122.4. Without argClear, only null or zero values are replaced; with it,
   ''' every row is overwritten. A string with no comma throws on latlong(1) and ends in the error
   ''' message.
   ''' </summary>
   Friend Sub SetDefaultLatLong(argShpFileInfo As clsFileInfoShp, argLatLong As String, Optional ByVal argClear As Boolean = False)
      Try
         Dim latlong() As String = argLatLong.Split(","c)
         ' Val yields 0 for text it cannot parse, so a bad value writes zeros.
         Dim lat As Double = Val(latlong(1))
         Dim lng As Double = Val(latlong(0))
         Dim i As Integer
         Dim dr As DataRow
         Dim ds As New DataSet
         Dim cs As New clsCN
         Dim cmdBuilder As OdbcCommandBuilder
         Dim dta As OdbcDataAdapter = New OdbcDataAdapter
         dta.SelectCommand = New OdbcCommand("Select * from " & argShpFileInfo.TableName, New Odbc.OdbcConnection(cs.GetConnectionString(argShpFileInfo.FullName)))
         dta.Fill(ds, "tmp")
         ' The command builder derives the UPDATE statements from the select, with bracket quoting
         ' around names; dta.Update below relies on it.
         cmdBuilder = New OdbcCommandBuilder(dta)
         cmdBuilder.QuotePrefix = "["
         cmdBuilder.QuoteSuffix = "]"
         Dim maxNum As Integer = ds.Tables(0).Rows.Count
         Dim isbusy As Boolean = False
         With ds.Tables(0)
            isbusy = True
            i = 0
            For Each dr In .Rows
               i = i + 1
               ' i / maxNum is a Double here and is converted to Integer for the event; for
               ' example, 1 of 3 rows gives 33.
               RaiseEvent ProgressPCT(i / maxNum * 100, True)
               If Not argClear Then
                  If IsDBNull(dr(argShpFileInfo.FieldX)) Then
                     dr(argShpFileInfo.FieldX) = lat
                  Else
                     ' A stored zero counts as missing, the same as null.
                     If Val(dr(argShpFileInfo.FieldX)) = 0 Then
                        dr(argShpFileInfo.FieldX) = lat
                     End If
                  End If
                  If IsDBNull(dr(argShpFileInfo.FieldY)) Then
                     dr(argShpFileInfo.FieldY) = lng
                  Else
                     If Val(dr(argShpFileInfo.FieldY)) = 0 Then
                        dr(argShpFileInfo.FieldY) = lng
                     End If
                  End If
               Else
                  dr(argShpFileInfo.FieldY) = lng
                  dr(argShpFileInfo.FieldX) = lat
               End If

            Next
         End With
         ' All changed rows are sent back in one Update after the loop.
         dta.Update(ds, "tmp")
         RaiseEvent ProgressPCT(0, False)
         cmdBuilder.Dispose()
         cmdBuilder = Nothing
         dta.Dispose()
         dta = Nothing
      Catch ex As Exception
         g_Form.ShowMessage2(False, "Error: " & ex.Message)
      End Try
   End Sub
   ''' <summary>
   ''' Gives every row whose muid_g is null or blank a new GUID string, using the same ODBC fill,
   ''' edit and update pattern as SetDefaultLatLong. A table without muid_g throws on the first row
   ''' and ends in the error message.
   ''' </summary>
   Friend Sub UpdateMUIDG(argShpFileInfo As clsFileInfoShp)
      Try
         Dim i As Integer
         Dim dr As DataRow
         Dim ds As New DataSet
         Dim cs As New clsCN
         Dim cmdBuilder As OdbcCommandBuilder
         Dim dta As OdbcDataAdapter = New OdbcDataAdapter

         dta.SelectCommand = New OdbcCommand("Select * from " & argShpFileInfo.TableName, New Odbc.OdbcConnection(cs.GetConnectionString(argShpFileInfo.FullName)))
         dta.Fill(ds, "tmp")
         cmdBuilder = New OdbcCommandBuilder(dta)
         cmdBuilder.QuotePrefix = "["
         cmdBuilder.QuoteSuffix = "]"
         Dim maxNum As Integer = ds.Tables(0).Rows.Count
         Dim isbusy As Boolean = False
         With ds.Tables(0)
            isbusy = True
            i = 0
            For Each dr In .Rows
               i = i + 1
               RaiseEvent ProgressPCT(i / maxNum * 100, True)
               If Not IsDBNull(dr("muid_g")) Then
                  If dr("muid_g").ToString.Trim = "" Then
                     dr("muid_g") = System.Guid.NewGuid.ToString
                  End If
               Else
                  dr("muid_g") = System.Guid.NewGuid.ToString
               End If
            Next
         End With
         dta.Update(ds, "tmp")
         RaiseEvent ProgressPCT(0, False)
         cmdBuilder.Dispose()
         cmdBuilder = Nothing
         dta.Dispose()
         dta = Nothing
      Catch ex As Exception
         g_Form.ShowMessage2(False, "Error: " & ex.Message)
      End Try
   End Sub
   ''' <summary>
   ''' Appends the rows of argDT marked m_append = YES to an ODBC table, optionally after deleting
   ''' all its rows. The whole target table is first filled into memory to get its schema; new rows
   ''' are then added and flushed in batches of 1000. Each target column is read from argDT by its
   ''' caption, so argDT needs a column for every target column. A missing one throws and ends the
   ''' append, with earlier batches already saved and the error sent only to Debug.
   ''' </summary>
   Friend Sub AppendODBC(argDT As DataTable, argConnString As String, argTable As String, argClearTable As Boolean)
      If argClearTable Then
         ClearODBCTable(argConnString, argTable)
      End If
      Try
         Dim i As Integer
         Dim dr As DataRow
         Dim ds As New DataSet
         Dim cs As New clsCN
         Dim cmdBuilder As OdbcCommandBuilder
         Dim dta As OdbcDataAdapter = New OdbcDataAdapter
         ' Strings starting with DSN are expanded by clsCN, and anything else is used as a full
         ' connection string; ClearODBCTable passes every string through clsCN.
         If argConnString.ToUpper.StartsWith("DSN") Then
            argConnString = cs.GetConnectionString(argConnString)
         End If
         dta.SelectCommand = New OdbcCommand("Select * from " & argTable, New Odbc.OdbcConnection(argConnString))
         dta.Fill(ds, "tmp")
         cmdBuilder = New OdbcCommandBuilder(dta)
         cmdBuilder.QuotePrefix = "["
         cmdBuilder.QuoteSuffix = "]"
         ' maxNum counts all source rows, so progress ends below 100 when some rows are not marked
         ' YES.
         Dim maxNum As Integer = argDT.Rows.Count
         Dim hasMuid As Boolean = False
         With ds.Tables(0)
            Dim dtCol As DataColumn
            For Each dtCol In argDT.Columns
               ' muid_g is looked for in argDT's columns, but the GUID is written to the target
               ' row, so the target also needs that column.
               If dtCol.Caption.ToLower = "muid_g" Then
                  hasMuid = True
               End If
            Next
            Dim dr1 As DataTableReader = argDT.CreateDataReader
            Dim nRows As Integer = 0
            i = 0
            Dim goodVal As Boolean = False
            Dim totLen As Integer = 0
            While dr1.Read
               goodVal = False
               ' The YES test ignores case; a source without an m_append column throws here.
               If dr1("m_append").ToString.ToUpper = "YES" Then goodVal = True
               If goodVal Then
                  i = i + 1
                  nRows = nRows + 1
                  dr = .Rows.Add
                  RaiseEvent ProgressPCT(i / maxNum * 100, True)
                  For Each dtCol In .Columns
                     If Not IsDBNull(dr1(dtCol.Caption)) Then
                        totLen = dr1(dtCol.Caption).ToString.Length
                        ' Values whose text is longer than 250 characters are cut to their first
                        ' 250; a 300-character note keeps characters 1 to 250.
                        If totLen > 250 Then
                           dr(dtCol.Caption) = Mid(dr1(dtCol.Caption).ToString, 1, 250)
                        Else
                           dr(dtCol.Caption) = dr1(dtCol.Caption)
                        End If
                     Else
                        dr(dtCol.Caption) = dr1(dtCol.Caption)
                     End If
                  Next
                  If hasMuid Then
                     If IsDBNull(dr("muid_g")) Then
                        dr("muid_g") = System.Guid.NewGuid.ToString
                     Else
                        If dr("muid_g") = "" Then
                           dr("muid_g") = System.Guid.NewGuid.ToString
                        End If
                     End If
                  End If
                  If DataTableColumnExists(ds.Tables(0), "created") Then
                     If IsDBNull(dr("created")) Then
                        ' Only a null created value is stamped, using the current time as text.
                        dr("created") = DateTime.Now.ToString
                     End If
                  End If
                  ' Every 1000 added rows are flushed so the pending set stays small. Update
                  ' accepts those rows, so the final Update below sends only the rows added since
                  ' then. The command builder is rebuilt after each flush.
                  If nRows = 1000 Then
                     dta.Update(ds, "tmp")
                     nRows = 0
                     cmdBuilder.Dispose()
                     cmdBuilder = Nothing
                     cmdBuilder = New OdbcCommandBuilder(dta)
                     cmdBuilder.QuotePrefix = "["
                     cmdBuilder.QuoteSuffix = "]"
                  End If
               End If
            End While
         End With

         dta.Update(ds, "tmp")
         cmdBuilder.Dispose()
         cmdBuilder = Nothing
         dta.Dispose()
         dta = Nothing
      Catch ex As Exception
         Debug.WriteLine(ex.Message)
      End Try
   End Sub
   ''' <summary>
   ''' Rewrites the shapefile at outPth\outNm from argDT after backing up its current files. Unlike
   ''' WriteShapeFile, it takes the shape type from shapeType, and point3d becomes PointZ (11). The
   ''' existing .dbf is copied into the scratch folder, so new attribute rows are added to its rows
   ''' unless ClearDBF empties it first.
   ''' </summary>
   Friend Sub AppendShapeFile(ByVal argDT As DataTable, ByVal outPth As String, ByVal outNm As String, ByVal shapeType As String, Optional ByVal IsReport As Boolean = False, Optional ByVal ClearDBF As Boolean = False)
      Try
         m_TargetPath = CheckforSlash(g_DocsTemp)
         BackupFiles(outPth, outNm)
         m_DT = argDT
         DeleteFile2(m_TargetPath & m_TargetName & ".shp")
         DeleteFile2(m_TargetPath & m_TargetName & ".shx")
         RaiseEvent ProgressPCT(0, False)
         Select Case shapeType
            Case "polygon"
               m_ShapeType = 5
            Case "polyline"
               m_ShapeType = 3
            Case "point"
               m_ShapeType = 1
            Case "point3d"
               m_ShapeType = 11
         End Select
         'open the file
         FileOpen(1, m_TargetPath & m_TargetName & ".shp", OpenMode.Binary)
         FileOpen(2, m_TargetPath & m_TargetName & ".shx", OpenMode.Binary)
         If m_ShapeType = 3 Then
            WriteArcsToShape()
         ElseIf m_ShapeType = 5 Then
            WriteArcsToShape()
         ElseIf m_ShapeType = 1 Then
            WritePointsToShape(IsReport)
         ElseIf m_ShapeType = 11 Then
            WritePointsToShape(IsReport)
         End If
         RaiseEvent ProgressPCT(0, False)
         WriteShapeFileMainHeader()
         ' close the shapefiles
         FileClose()
         ' The target's .dbf becomes the scratch .dbf, so its columns and existing rows carry into
         ' WriteDBF.
         CopyFile2(outPth & "\" & outNm & ".dbf", m_TargetPath & m_TargetName & ".dbf")
         If ClearDBF Then
            ClearDBFTable()
         End If
         ' With ignoreAppend False, only rows with m_append = YES are added to the .dbf.
         WriteDBF(IsReport, False)
         RaiseEvent ProgressPCT(0, False)
         DeleteFile2(outPth & "\" & outNm & ".dbf")
         DeleteFile2(outPth & "\" & outNm & ".shp")
         DeleteFile2(outPth & "\" & outNm & ".shx")
         DeleteFile2(outPth & "\" & outNm & ".prj")
         DeleteFile2(outPth & "\" & outNm & ".sbn")
         DeleteFile2(outPth & "\" & outNm & ".sbx")
         File.Copy(m_TargetPath & m_TargetName & ".shp", outPth & "\" & outNm & ".shp", True)
         File.Copy(m_TargetPath & m_TargetName & ".dbf", outPth & "\" & outNm & ".dbf", True)
         File.Copy(m_TargetPath & m_TargetName & ".shx", outPth & "\" & outNm & ".shx", True)
      Catch ex As Exception
         FileClose()
         RaiseEvent ProgressPCT(0, False)
      End Try
   End Sub
   ''' <summary>
   ''' Writes argDT to argPath\argNm.csv as ASCII, asking before overwriting; declining leaves the
   ''' file unchanged and returns. Columns starting with m_arc or geometry are left out of both the
   ''' header and the rows. Errors are swallowed, and the cursor and progress are reset after the
   ''' Try either way.
   ''' </summary>
   Friend Sub ExportCSV(ByVal argPath As String, ByVal argNm As String, ByVal argDT As DataTable, Optional ByVal ShowMsg As Boolean = True)
      Dim i As Integer
      Try
         Dim fileExists As Boolean = False
         Dim line As String = ""
         fileExists = File.Exists(argPath & "\" & argNm & ".csv")
         Dim colNum As Integer = 0
         If fileExists Then
            If MsgBox("Output file already exists. Do you want to overwrite?", MsgBoxStyle.YesNo, "Data Manager") = MsgBoxResult.Yes Then
               fileExists = False
            Else
               Exit Sub
            End If
         End If
         If Not fileExists Then
            RaiseEvent ProgressPCT(0, True)
            g_Form.Cursor = Cursors.WaitCursor
            Dim sb As New StringBuilder
            Dim dt As DataTable = argDT
            colNum = 0
            For Each dtCol As DataColumn In dt.Columns
               ' colNum counts every column, skipped ones included, so the prefix number is the
               ' column's 1-based position in argDT.
               colNum = colNum + 1
               If Not dtCol.Caption.ToLower.StartsWith("m_arc") Then
                  If Not dtCol.Caption.ToLower.StartsWith("geometry") Then
                     Select Case dtCol.Caption.ToLower
                        Case "m_x", "m_y", "m_arctype", "m_append", "m_fid"
                           ' Each m in the lower-cased caption becomes exp plus the column number.
                           ' These captions each hold one m, so m_x at column 4 gives exp4_x.
                           line = dtCol.Caption.ToLower.Replace("m", "exp" & colNum.ToString) & ","
                        Case Else
                           line = dtCol.Caption & ","
                     End Select
                     sb = sb.Append(line)
                  End If
               End If
            Next
            ' Turns the trailing comma of the header into a line break.
            sb.Replace(",", vbCrLf, sb.Length - 1, 1)
            Dim rowNum As Integer = 0
            For Each dr As DataRow In dt.Rows
               rowNum = rowNum + 1
               RaiseEvent ProgressPCT(rowNum / dt.Rows.Count * 100, True)
               For i = 0 To dt.Columns.Count - 1
                  line = ""
                  If Not dt.Columns(i).Caption.ToLower.StartsWith("m_arc") Then
                     If Not dt.Columns(i).Caption.ToLower.StartsWith("geometry") Then
                        ' Columns typed Object are written as empty quoted fields whatever they
                        ' hold.
                        If Not dt.Columns(i).DataType Is GetType(Object) Then
                           If Not IsDBNull(dr(i)) Then
                              ' Every value is wrapped in double quotes and followed by a comma;
                              ' the last comma of the row becomes a line break below.
                              line = """" & dr(i).ToString & ""","
                              sb = sb.Append(line)
                           Else
                              line = """"","
                              sb = sb.Append(line)
                           End If
                        Else
                           line = """"","
                           sb = sb.Append(line)
                        End If
                     End If
                  End If
               Next
               sb.Replace(",", vbCrLf, sb.Length - 1, 1)
            Next
            If Not fileExists Then
               ' Trim drops the last row's line break, and Encoding.ASCII writes any non-ASCII
               ' character as a question mark.
               My.Computer.FileSystem.WriteAllText(argPath & "\" & argNm & ".csv", sb.ToString.Trim, False, Encoding.ASCII)
               If ShowMsg Then
                  MsgBox("File exported." & vbCrLf & argPath & "\" & argNm & ".csv", MsgBoxStyle.OkCancel, "Data Manager")
               End If
            End If
         End If
      Catch ex As Exception
      End Try
      RaiseEvent ProgressPCT(0, False)
      g_Form.Cursor = Cursors.Default
   End Sub
   ''' <summary>
   ''' Deletes every row of argTable; the adapter's DeleteCommand serves only as a command to run.
   ''' Any failure is swallowed.
   ''' </summary>
   Private Sub ClearODBCTable(argConnString As String, argTable As String)
      Dim dta As OdbcDataAdapter = New OdbcDataAdapter
      Dim cs As New clsCN
      Dim conn As Odbc.OdbcConnection = New Odbc.OdbcConnection(cs.GetConnectionString(argConnString))
      Try
         conn.Open()
         dta.DeleteCommand = conn.CreateCommand
         dta.DeleteCommand.CommandText = "delete from " & argTable
         dta.DeleteCommand.ExecuteNonQuery()
         conn.Close()
         conn.Dispose()
      Catch ex As Exception
      End Try
   End Sub
   ''' <summary>
   ''' Empties the scratch .dbf table before WriteDBF when AppendShapeFile is called with ClearDBF.
   ''' </summary>
   Private Sub ClearDBFTable()
      Dim dta As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter
      Dim cs As New clsCN
      Dim conn As OleDb.OleDbConnection = New OleDb.OleDbConnection(cs.GetConnectionString(m_TargetPath & m_TargetName & ".dbf"))
      Try
         conn.Open()
         dta.DeleteCommand = conn.CreateCommand
         dta.DeleteCommand.CommandText = "delete from " & m_TargetName
         dta.DeleteCommand.ExecuteNonQuery()
         conn.Close()
         conn.Dispose()
      Catch ex As Exception
      End Try
   End Sub
   ''' <summary>
   ''' Adds rows of m_DT to the scratch .dbf through OleDb, mirroring AppendODBC but without text
   ''' truncation or the created stamp. With ignoreAppend, every row is added; otherwise only rows
   ''' with m_append = YES are added. Each .dbf column is read from m_DT by caption, so m_DT must
   ''' supply all of them. Any failure shows a bare Error box, with earlier 1000-row batches already
   ''' saved.
   ''' </summary>
   Private Sub WriteDBF(Optional ByVal isReport As Boolean = False, Optional ByVal ignoreAppend As Boolean = False)
      Try
         Dim i As Integer
         Dim dr As DataRow
         Dim ds As New DataSet
         Dim cs As New clsCN
         Dim cmdBuilder As OleDb.OleDbCommandBuilder
         Dim dta As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter
         dta.SelectCommand = New OleDb.OleDbCommand("Select * from " & m_TargetName, New OleDb.OleDbConnection(cs.GetConnectionString(m_TargetPath & m_TargetName & ".dbf")))
         dta.Fill(ds, "tmp")
         cmdBuilder = New OleDb.OleDbCommandBuilder(dta)
         cmdBuilder.QuotePrefix = "["
         cmdBuilder.QuoteSuffix = "]"
         Dim maxNum As Integer = m_DT.Rows.Count
         Dim hasMuid As Boolean = False
         With ds.Tables(0)
            Dim dtCol As DataColumn
            For Each dtCol In m_DT.Columns
               If dtCol.Caption.ToLower = "muid_g" Then
                  hasMuid = True
               End If
            Next
            Dim dr1 As DataTableReader = m_DT.CreateDataReader
            Dim nRows As Integer = 0
            i = 0
            Dim goodVal As Boolean = False
            While dr1.Read
               goodVal = False
               If Not ignoreAppend Then
                  If dr1("m_append").ToString.ToUpper = "YES" Then goodVal = True
               Else
                  goodVal = True
               End If
               If goodVal Then
                  i = i + 1
                  nRows = nRows + 1
                  dr = .Rows.Add
                  RaiseEvent ProgressPCT(i / maxNum * 100, True)
                  For Each dtCol In .Columns
                     dr(dtCol.Caption) = dr1(dtCol.Caption)
                  Next
                  If hasMuid Then
                     If IsDBNull(dr("muid_g")) Then
                        dr("muid_g") = System.Guid.NewGuid.ToString
                     Else
                        If dr("muid_g") = "" Then
                           dr("muid_g") = System.Guid.NewGuid.ToString
                        End If
                     End If
                  End If
                  If nRows = 1000 Then
                     dta.Update(ds, "tmp")
                     nRows = 0
                     cmdBuilder.Dispose()
                     cmdBuilder = Nothing
                     cmdBuilder = New OleDb.OleDbCommandBuilder(dta)
                     cmdBuilder.QuotePrefix = "["
                     cmdBuilder.QuoteSuffix = "]"
                  End If
               End If
            End While
         End With

         dta.Update(ds, "tmp")
         cmdBuilder.Dispose()
         cmdBuilder = Nothing
         dta.Dispose()
         dta = Nothing
      Catch ex As Exception
         MsgBox("Error")
      End Try
   End Sub
   ''' <summary>
   ''' Writes one single-part polyline or polygon record per row of m_DT to the .shp and one index
   ''' entry to the .shx. The record box comes from the minx, miny, maxx and maxy columns, and the
   ''' vertices come from the geometry column, read as XML with X and Y elements. Leaves m_RecNum,
   ''' m_TotalFileSize and the overall box for the header writer.
   ''' </summary>
   Private Sub WriteArcsToShape()

      Dim reader As DataTableReader = m_DT.CreateDataReader
      Dim maxnum As Integer = m_DT.Rows.Count
      Dim xText As String
      Dim yText As String
      ' Sentinels far outside any coordinate, so the first record sets the box.
      m_Max.x = -999999999999.0
      m_Max.y = -999999999999.0
      m_Min.x = 9999999999999.0
      m_Min.y = 9999999999999.0

      ' Every record is one part that starts at vertex 0.
      m_NumParts = 1
      m_part = 0
      m_RecNum = 0
      m_TotalFileSize = 0
      m_BytePosition = 101
      m_BytePositionSHX = 101
      Dim tempPoint As Integer
      Dim shxOffset As Integer
      Dim numRows As Integer
      While reader.Read
         numRows = numRows + 1
         RaiseEvent ProgressPCT(numRows / maxnum * 100, True)
         Dim minx As Double = reader("minx")
         Dim miny As Double = reader("miny")
         Dim Maxx As Double = reader("maxx")
         Dim Maxy As Double = reader("maxy")
         ' The record keeps its own box; m_Min and m_Max grow to hold every record for the header.
         Dim recMin As PNT2D = New PNT2D With {.x = minx, .y = miny}
         Dim recMax As PNT2D = New PNT2D With {.x = Maxx, .y = Maxy}
         If minx < m_Min.x Then
            m_Min.x = minx
         End If
         If miny < m_Min.y Then
            m_Min.y = miny
         End If
         If Maxx > m_Max.x Then
            m_Max.x = Maxx
         End If
         If Maxy > m_Max.y Then
            m_Max.y = Maxy
         End If

         ' geometry is turned into bytes and scanned for X and Y elements. Each Y closes a point
         ' with the X read before it, so X must precede Y.
         Dim xmlRead As New XmlTextReader(New MemoryStream(StrToByteArray(reader("geometry"))))
         Dim lst As List(Of PointF) = New List(Of PointF)
         xText = ""
         yText = ""
         While xmlRead.Read
            If xmlRead.Name = "X" Then
               xText = xmlRead.ReadString
            ElseIf xmlRead.Name = "Y" Then
               yText = xmlRead.ReadString
               lst.Add(New PointF(CDbl(xText), CDbl(yText)))
               xText = 0
               yText = 0
            End If
         End While
         xmlRead = Nothing
         ' Vertices start 56 bytes into the record: 8 for the header, 4 for the type, 32 for the
         ' box, 4 for the part count, 4 for the point count and 4 for the single part index.
         tempPoint = m_BytePosition + 56
         m_RecNum = m_RecNum + 1
         Dim ccPoints As Short = lst.Count
         If ccPoints > 0 Then
            m_NumPoints = ccPoints
            For Each pt As PointF In lst
               m_nPoints.x = pt.X
               m_nPoints.y = pt.Y
               FilePut(1, m_nPoints, tempPoint)
               tempPoint = tempPoint + 16
            Next
         End If
         ' Content words are 48 fixed bytes plus 16 bytes per vertex, halved; three vertices give
         ' 3 * 8 + 24 = 48 words, or 96 bytes.
         m_ContentLength = m_NumPoints * 8 + 2 * 12
         ' Adds the 4-word record header too, so that three-vertex record adds 52 words.
         m_TotalFileSize = m_TotalFileSize + 4 + m_ContentLength
         FilePut(1, m_RecNum, m_BytePosition)
         FileGet(1, m_BigInteger.Value, m_BytePosition)
         LittleToBigSHP(m_BytePosition, m_BigInteger.Value)
         ' The .shx offset is the record's 0-based byte offset in 16-bit words; the first record,
         ' at position 101, gives 50. Record sizes are even, so the division is exact.
         shxOffset = (m_BytePosition - 1) / 2
         FilePut(2, shxOffset, m_BytePositionSHX)
         FileGet(2, m_BigInteger.Value, m_BytePositionSHX)
         LittleToBigSHX(m_BytePositionSHX, m_BigInteger.Value)
         ' The record header is two big-endian integers, the record number and then the content
         ' length; the .shx entry repeats the content length.
         m_BytePosition = m_BytePosition + 4
         m_BytePositionSHX = m_BytePositionSHX + 4
         FilePut(1, m_ContentLength, m_BytePosition)
         FileGet(1, m_BigInteger.Value, m_BytePosition)
         LittleToBigSHP(m_BytePosition, m_BigInteger.Value)
         FilePut(2, m_ContentLength, m_BytePositionSHX)
         FileGet(2, m_BigInteger.Value, m_BytePositionSHX)
         LittleToBigSHX(m_BytePositionSHX, m_BigInteger.Value)
         m_BytePosition = m_BytePosition + 4
         ' Type, box, part count and point count follow in little-endian order, as FilePut writes
         ' them.
         FilePut(1, m_ShapeType, m_BytePosition)
         m_BytePosition = m_BytePosition + 4
         FilePut(1, recMin, m_BytePosition)
         m_BytePosition = m_BytePosition + 16
         FilePut(1, recMax, m_BytePosition)
         m_BytePosition = m_BytePosition + 16
         FilePut(1, m_NumParts, m_BytePosition)
         m_BytePosition = m_BytePosition + 4
         FilePut(1, m_NumPoints, m_BytePosition)
         m_BytePosition = m_BytePosition + 4
         FilePut(1, m_part, m_BytePosition)
         ' Jumps past the vertices written earlier, to where the next record starts.
         m_BytePosition = tempPoint
         m_BytePositionSHX = m_BytePositionSHX + 4
      End While

   End Sub
   ''' <summary>
   ''' Writes one point record per row, or a PointZ record when m_ShapeType is 11. The point comes
   ''' from longitude and latitude for reports and from m_x and m_y otherwise. For PointZ, the z
   ''' value is taken from the first Point3d in the row's m_arc list, which must hold at least one.
   ''' </summary>
   Private Sub WritePointsToShape(Optional ByVal IsReport As Boolean = False)
      Dim reader As DataTableReader = m_DT.CreateDataReader
      Dim maxnum As Integer = m_DT.Rows.Count
      Dim longitude As Double
      Dim latitude As Double
      m_Max.x = -999999999999.0
      m_Max.y = -999999999999.0
      m_Min.x = 9999999999999.0
      m_Min.y = 9999999999999.0

      m_NumParts = 1
      m_part = 0
      m_RecNum = 0
      m_TotalFileSize = 0
      m_BytePosition = 101
      m_BytePositionSHX = 101
      Dim tempPoint As Integer
      Dim tmPoint2d As PointF
      Dim numRows As Integer
      While reader.Read
         numRows = numRows + 1
         RaiseEvent ProgressPCT(numRows / maxnum * 100, True)

         longitude = 0.0
         latitude = 0.0
         Dim m_arcx As Double = 0.0
         Dim m_arcy As Double = 0.0
         Dim lstP As List(Of Point3d)
         lstP = Nothing
         If IsReport Then
            tmPoint2d = New PointF(reader("longitude"), reader("latitude"))
         ElseIf m_ShapeType = 11 Then
            lstP = CType(reader("m_arc"), List(Of Point3d))
            tmPoint2d = New PointF(reader("m_x"), reader("m_y"))

         Else
            tmPoint2d = New PointF(reader("m_x"), reader("m_y"))
         End If
         If tmPoint2d.X < m_Min.x Then
            m_Min.x = tmPoint2d.X
         End If
         If tmPoint2d.Y < m_Min.y Then
            m_Min.y = tmPoint2d.Y
         End If
         If tmPoint2d.X > m_Max.x Then
            m_Max.x = tmPoint2d.X
         End If
         If tmPoint2d.Y > m_Max.y Then
            m_Max.y = tmPoint2d.Y
         End If
         Dim nPT2D As New PNT2D
         nPT2D.x = tmPoint2d.X
         nPT2D.y = tmPoint2d.Y

         Dim tmPoint3d2 As New Point3d

         tmPoint3d2.x = tmPoint2d.X
         tmPoint3d2.y = tmPoint2d.Y
         tmPoint3d2.z = 0
         If m_ShapeType = 11 Then
            Dim nTP3d As Point3d
            nTP3d = lstP.Item(0)
            tmPoint3d2.z = nTP3d.z
         End If
         tempPoint = m_BytePosition
         m_RecNum = m_RecNum + 1
         m_NumPoints = 1
         If m_ShapeType = 11 Then
            ' Point content is 4 type bytes plus 16 bytes for x and y (10 words), or plus 24 bytes
            ' for x, y and z (14 words).
            m_ContentLength = m_NumPoints * 12 + 2
         Else
            m_ContentLength = m_NumPoints * 8 + 2
         End If
         m_TotalFileSize = m_TotalFileSize + 4 + m_ContentLength
         FilePut(1, m_RecNum, m_BytePosition)
         FileGet(1, m_BigInteger.Value, m_BytePosition)
         LittleToBigSHP(m_BytePosition, m_BigInteger.Value)
         ' tempPoint is reused here as the word offset for the .shx; the first record gives (101 -
         ' 1) / 2 = 50 and the next (129 - 1) / 2 = 64.
         tempPoint = (m_BytePosition - 1) / 2
         FilePut(2, tempPoint, m_BytePositionSHX)
         FileGet(2, m_BigInteger.Value, m_BytePositionSHX)
         LittleToBigSHX(m_BytePositionSHX, m_BigInteger.Value)
         m_BytePosition = m_BytePosition + 4
         m_BytePositionSHX = m_BytePositionSHX + 4
         FilePut(1, m_ContentLength, m_BytePosition)
         FileGet(1, m_BigInteger.Value, m_BytePosition)
         LittleToBigSHP(m_BytePosition, m_BigInteger.Value)
         FilePut(2, m_ContentLength, m_BytePositionSHX)
         FileGet(2, m_BigInteger.Value, m_BytePositionSHX)
         LittleToBigSHX(m_BytePositionSHX, m_BigInteger.Value)
         m_BytePosition = m_BytePosition + 4
         FilePut(1, m_ShapeType, m_BytePosition)
         m_BytePosition = m_BytePosition + 4
         If m_ShapeType = 11 Then
            ' Point3d takes 24 bytes and PNT2D 16, matching the cursor steps.
            FilePut(1, tmPoint3d2, m_BytePosition)
            m_BytePosition = m_BytePosition + 24
         Else

            FilePut(1, nPT2D, m_BytePosition)
            m_BytePosition = m_BytePosition + 16
         End If
         m_BytePositionSHX = m_BytePositionSHX + 4
      End While

   End Sub
   ''' <summary>
   ''' Fills the 100-byte headers of both files once all records are written, then closes every open
   ''' file. The first 100 bytes are zeroed, so unused fields read 0.
   ''' </summary>
   Private Sub WriteShapeFileMainHeader()
      Dim bufferString As FixedLengthString = New FixedLengthString(1)
      bufferString.Value = vbNullChar
      Dim i As Integer
      For i = 1 To 100
         FilePut(1, bufferString.Value, i)
         FilePut(2, bufferString.Value, i)
      Next
      Dim k As Integer
      Dim j As Integer
      ' File code 9994, big-endian at offset 0.
      k = 9994
      ' File length in words, big-endian at offset 24: the records plus the 50-word header.
      j = m_TotalFileSize + 50
      m_BytePosition = 1

      FilePut(1, k, m_BytePosition)
      FileGet(1, m_BigInteger.Value, m_BytePosition)
      LittleToBigSHP(m_BytePosition, m_BigInteger.Value)
      FilePut(2, k, m_BytePosition)
      FileGet(2, m_BigInteger.Value, m_BytePosition)
      LittleToBigSHX(m_BytePosition, m_BigInteger.Value)
      m_BytePosition = 25
      FilePut(1, j, m_BytePosition)
      FileGet(1, m_BigInteger.Value, m_BytePosition)
      LittleToBigSHP(m_BytePosition, m_BigInteger.Value)
      ' The .shx length is 50 words plus 4 words per 8-byte index entry; 10 records give 90.
      j = m_RecNum * 4 + 50
      FilePut(2, j, m_BytePosition)
      FileGet(2, m_BigInteger.Value, m_BytePosition)
      LittleToBigSHX(m_BytePosition, m_BigInteger.Value)
      m_BytePosition = 29
      ' Version 1000 is little-endian at offset 28, as are the fields after it.
      m_Version = 1000
      FilePut(1, m_Version, m_BytePosition)
      FilePut(2, m_Version, m_BytePosition)
      ' Position -1 writes at the current position, right after the 4-byte version, so the type
      ' lands at offset 32.
      FilePut(1, m_ShapeType, -1)
      FilePut(2, m_ShapeType, -1)
      m_BytePosition = 37
      ' Xmin and Ymin go at offset 36 and Xmax and Ymax at offset 52; the z and m range bytes stay
      ' zero.
      FilePut(1, m_Min, m_BytePosition)
      FilePut(2, m_Min, m_BytePosition)
      m_BytePosition = 53
      FilePut(1, m_Max, m_BytePosition)
      FilePut(2, m_Max, m_BytePosition)
      FileClose()
   End Sub
#End Region
End Class
