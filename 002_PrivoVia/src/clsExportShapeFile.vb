' Writes the rows of a DataTable as a shapefile (.shp, .shx, .dbf plus a WGS 1984 .prj) and also
' offers a plain CSV export of the same table. WriteShapeFile drives the export: it builds the
' .shp and .shx in a temp folder through VB file numbers 1 and 2, lets WritePointsToShape or
' WriteArcsToShape write the records first, then fills in the 100-byte main header from the totals
' those record writers leave in the shared fields. WriteDBF then fills the attribute table and can
' copy linked images into a folder beside the output. Finally the temp files are copied over the
' destination names.
Option Strict Off
Option Explicit On

Imports System.Drawing
Imports System.Windows.Forms
Imports Microsoft.VisualBasic.Compatibility


Public Class clsExportShapeFile

    ''' <summary>
    ''' Scratch folder where the shapefile parts are built before being copied to the caller's
    ''' output path; WriteDBF also reads the .dbf of the same base name from here.
    ''' </summary>
    Dim m_TargetPath As String = CheckforSlash(g_RootData) & "_Temp\"
    Dim m_TargetName As String = "temp9x"
    Dim m_DT As DataTable = Nothing
    Dim m_ShapeType As Integer = 0
    ''' <summary>
    ''' 1-based byte position in the .shp (file number 1) for the next write; records start at 101
    ''' because the first 100 bytes are the main header.
    ''' </summary>
    Dim m_BytePosition As Integer
    ''' <summary>
    ''' 1-based position in the .shx (file number 2); it advances 8 bytes per record, 4 for the
    ''' offset and 4 for the content length.
    ''' </summary>
    Dim m_BytePositionSHX As Integer
    Dim m_Version As Integer
    ''' <summary>
    ''' Sum of record sizes in 16-bit words (record header of 4 words plus content), used for the
    ''' file length in the main header.
    ''' </summary>
    Dim m_TotalFileSize As Integer
    ''' <summary>
    ''' Four-character buffer used to read back an Integer just written, so its bytes can be
    ''' rewritten in reverse order.
    ''' </summary>
    Dim m_BigInteger As New VB6.FixedLengthString(4)
    Dim m_FileCode As Integer
    Dim m_RecNum As Integer
    Dim m_NumParts As Integer
    Dim m_NumPart As Integer
    ''' <summary>
    ''' Start index of the only part in each polyline or polygon record, so every record has one
    ''' part beginning at point 0.
    ''' </summary>
    Dim m_part As Integer
    Dim m_NumPoints As Integer
    Dim m_ContentLength As Integer
    Dim m_Min As PNT2D
    Dim m_Max As PNT2D
    Dim m_nPoints As PNT2D
    ''' <summary>
    ''' When True, WriteShapeFile creates an image folder and WriteDBF copies each row's linked
    ''' images into it and fills the "gsimage" column.
    ''' </summary>
    Friend IncludeGsImageField As Boolean = False
    Dim m_ImageFolder As String = ""
    ''' <summary>
    ''' Raised with a percentage and a visibility flag; the writers raise it once per row, and the
    ''' export raises it with 0 and False when done or failed.
    ''' </summary>
    Friend Event ProgressPCT(ByVal argPct As Integer, ByVal argVisible As Boolean)


    ''' <summary>
    ''' Turns the little-endian Integer already stored at position in .shp into big-endian by
    ''' writing the four characters of Big back in reverse order, so the byte at position+3 moves to
    ''' position and so on. Shapefile file codes, lengths, record numbers and content lengths are
    ''' big-endian.
    ''' </summary>
    Private Sub LittleToBigSHP(ByRef position As Integer, ByRef Big As String)

        For I As Integer = 0 To 3
            Dim Char1 As String = Mid(Big, 4 - I, 1)
            FilePut(1, Char1, position + I)
        Next

    End Sub

    ''' <summary>
    ''' Same reversal as LittleToBigSHP, applied to the .shx through file number 2.
    ''' </summary>
    Private Sub LittleToBigSHX(ByRef position As Integer, ByRef Big As String)

        For I As Integer = 0 To 3
            Dim Char1 As String = Mid(Big, 4 - I, 1)
            FilePut(2, Char1, position + I)
        Next

    End Sub
   


    ''' <summary>
    ''' Writes the temp .shp and .shx, then the .dbf, then replaces outNm.* in outPth with copies;
    ''' any error is swallowed after closing the open files.
    ''' </summary>
    Friend Sub WriteShapeFile(ByVal argDT As DataTable, ByVal outPth As String, ByVal outNm As String, Optional ByVal IsReport As Boolean = False)

        Try

            m_DT = argDT
            ' Binary-mode files are overwritten in place, not truncated, so the old temp files are
            ' removed first to keep no stale bytes beyond the new end.
            DeleteFile2(m_TargetPath & m_TargetName & ".shp")
            DeleteFile2(m_TargetPath & m_TargetName & ".shx")
            RaiseEvent ProgressPCT(0, False)
            ' The geometry type of the first row decides the type for every row; an empty table
            ' throws here and ends in the Catch. An unmatched type leaves m_ShapeType at its
            ' previous value.
            Dim cmd As String = argDT.Rows(0)("geometrytype").ToString.ToLower
            If cmd = "polygon" Then
                m_ShapeType = 5
            ElseIf cmd = "polyline" Then
                m_ShapeType = 3
            ElseIf cmd = "point" Then
                m_ShapeType = 1
            End If

            ' The record writers and the header writer use these two file numbers directly, so
            ' they must stay 1 for .shp and 2 for .shx.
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
            ' The main header needs the record count, total size and overall box collected by the
            ' record writers, so it can only be written after them; it also closes both files.
            WriteShapeFileMainHeader()
            FileClose()

            ' Any image folder of an earlier export with this name is removed before a new one is
            ' created, so only images of this export remain.
            If System.IO.Directory.Exists(outPth & "\" & outNm & "-GsImages") Then
                Try
                    System.IO.Directory.Delete(outPth & "\" & outNm & "-GsImages", True)
                Catch ex As Exception
                    MsgBox("Error in deleting image folders " & ex.Message)
                End Try

            End If

            If IncludeGsImageField = True Then
                CreateFolder(outPth & "\" & outNm & "-GsImages")
                m_ImageFolder = outPth & "\" & outNm & "-GsImages"
            End If

            ' Runs after the shape files are closed, using the same m_DT row order so each .dbf
            ' row lines up with its shape record.
            WriteDBF(IsReport)

            RaiseEvent ProgressPCT(0, False)
            ' Removes every existing part of an earlier export, including .sbn and .sbx, so no
            ' index files of that export remain beside the new ones.
            DeleteFile2(outPth & "\" & outNm & ".dbf")
            DeleteFile2(outPth & "\" & outNm & ".shp")
            DeleteFile2(outPth & "\" & outNm & ".shx")
            DeleteFile2(outPth & "\" & outNm & ".prj")
            DeleteFile2(outPth & "\" & outNm & ".sbn")
            DeleteFile2(outPth & "\" & outNm & ".sbx")

            IO.File.Copy(m_TargetPath & m_TargetName & ".shp", outPth & "\" & outNm & ".shp", True)
            IO.File.Copy(m_TargetPath & m_TargetName & ".dbf", outPth & "\" & outNm & ".dbf", True)
            IO.File.Copy(m_TargetPath & m_TargetName & ".shx", outPth & "\" & outNm & ".shx", True)
            ' The .prj always declares geographic WGS 1984 coordinates in degrees, whatever the
            ' source data holds.
            IO.File.WriteAllText(outPth & "\" & outNm & ".prj", _
                "GEOGCS[""GCS_WGS_1984"",DATUM[""D_WGS_1984"",SPHEROID[""WGS_1984"",6378137,298.257223563]],PRIMEM[""Greenwich"",0],UNIT[""Degree"",0.017453292519943295]]")


        Catch ex As Exception
            ' Closes both files so a failed export does not keep them open, and hides the progress
            ' display.
            FileClose()
            RaiseEvent ProgressPCT(0, False)
        End Try

    End Sub

    ''' <summary>
    ''' Writes argDT as a CSV to argPath\argNm.csv, leaving out columns whose caption starts with
    ''' "m_arc" or "geometry". If the file exists and the user declines the overwrite prompt,
    ''' nothing is written.
    ''' </summary>
    Friend Sub ExportCSV(ByVal argPath As String, ByVal argNm As String, ByVal argDT As DataTable, Optional ByVal ShowMsg As Boolean = True)

        Try
            Dim bChk2 As Boolean
            Dim tstrField As String = ""
            bChk2 = System.IO.File.Exists(argPath & "\" & argNm & ".csv")
            ' bChk2 ends False when the file is absent or the user agrees to overwrite, and that
            ' False is what lets the export run.
            If bChk2 = True Then
                bChk2 = modGeoSyncGo.ShowMessageGo(True, "Output file already exists. Do you want to overwrite?")
                If bChk2 = True Then
                    bChk2 = False
                Else
                    Exit Sub
                End If
            End If
            If bChk2 = False Then


                RaiseEvent ProgressPCT(0, True)
                ShowWaitCursor(True)
                Dim theString As System.Text.StringBuilder = New System.Text.StringBuilder
                With argDT
                    For Each aCol As DataColumn In .Columns
                        If aCol.Caption.ToLower.StartsWith("m_arc") = False Then
                            If aCol.Caption.ToLower.StartsWith("geometry") = False Then
                                tstrField = aCol.Caption & ","
                                theString = theString.Append(tstrField)
                            End If
                        End If
                    Next
                    ' Each header field is appended with a trailing comma; replacing only the last
                    ' character turns the final comma into a line break. For captions A and B the
                    ' text becomes "A,B" plus a new line.
                    theString.Replace(",", vbNewLine, theString.Length - 1, 1)

                    Dim cntr As Integer = 0
                    For Each aRow As DataRow In .Rows
                        cntr = cntr + 1
                        RaiseEvent ProgressPCT(cntr / .Rows.Count * 100, True)
                        For J As Integer = 0 To .Columns.Count - 1
                            tstrField = ""
                            If .Columns(J).Caption.ToLower.StartsWith("m_arc") = False Then
                                If .Columns(J).Caption.ToLower.StartsWith("geometry") = False Then
                                    ' Columns typed Object, like null values, are written as an
                                    ' empty quoted field so each row keeps the same number of
                                    ' fields as the header.
                                    If .Columns(J).DataType Is GetType(Object) = False Then
                                        If IsDBNull(aRow(J)) = False Then
                                            tstrField = """" & aRow(J).ToString & ""","
                                            theString = theString.Append(tstrField)
                                        Else
                                            tstrField = """" & "" & ""","
                                            theString = theString.Append(tstrField)
                                        End If

                                    Else
                                        tstrField = """" & "" & ""","
                                        theString = theString.Append(tstrField)
                                    End If
                                End If
                            End If
                        Next
                        theString.Replace(",", vbNewLine, theString.Length - 1, 1)
                    Next

                    If bChk2 = False Then
                        ' ASCII encoding writes any character outside that range as "?".
                        My.Computer.FileSystem.WriteAllText(argPath & "\" & argNm & ".csv", theString.ToString, False, System.Text.Encoding.ASCII)
                        If ShowMsg = True Then modGeoSyncGo.ShowMessageGo(False, "File exported." & vbCrLf & argPath & "\" & argNm & ".csv")
                    End If

                End With


            End If
        Catch ex As Exception

        End Try
        RaiseEvent ProgressPCT(0, False)
        ShowWaitCursor(False)

    End Sub

    ''' <summary>
    ''' Writes one polyline or polygon record per row into the .shp and its index entry into the
    ''' .shx. Points come from the "geometry" column as XML, where each Y element closes a point
    ''' with the X seen before it.
    ''' </summary>
    Private Sub WriteArcsToShape()

        Dim ptCount As Integer
        Dim mValue(7) As Byte
        ' Sentinel values so the first record's box replaces them; the overall box then widens
        ' with each record.
        m_Max.X = -999999999999.0#
        m_Max.Y = -999999999999.0#
        m_Min.X = 9999999999999.0#
        m_Min.Y = 9999999999999.0#
        m_NumParts = 1
        m_part = 0
        m_RecNum = 0
        m_TotalFileSize = 0
        m_BytePosition = 101
        m_BytePositionSHX = 101
        Dim nextRec As Integer

        Dim dr As DataTableReader = m_DT.CreateDataReader

        Dim cmPts As Integer = m_DT.Rows.Count
        Do While dr.Read
            ptCount = ptCount + 1


            RaiseEvent ProgressPCT((ptCount / cmPts * 100), True)
            Dim allPts As PNT2D
            Dim maxX As Double = -9999999999.0#
            Dim maxY As Double = -9999999999.0#
            Dim minX As Double = 9999999999.0#
            Dim minY As Double = 9999999999.0#


            Dim tReader As New Xml.XmlTextReader(New IO.MemoryStream(StrToByteArray(dr.Item("geometry"))))
            Dim listPt As New List(Of PointF)
            Dim findX As String = ""
            Dim findy As String = ""
            While (tReader.Read())
                If tReader.Name = "X" Then
                    findX = tReader.ReadString
                ElseIf tReader.Name = "Y" Then
                    findy = tReader.ReadString
                    listPt.Add(New PointF(CDbl(findX), CDbl(findy)))
                    findX = 0
                    findy = 0
                End If
            End While

            tReader = Nothing
            For Each tpt As PointF In listPt
                If tpt.X < minX Then minX = tpt.X
                If tpt.X > maxX Then maxX = tpt.X
                If tpt.Y < minY Then minY = tpt.Y
                If tpt.Y > maxY Then maxY = tpt.Y
            Next

            ' The record keeps its own box; m_Min and m_Max grow to hold every record for the
            ' main header.
            Dim recMin As PNT2D
            Dim recMax As PNT2D
            recMin.X = minX
            recMin.Y = minY
            recMax.X = maxX
            recMax.Y = maxY
            If minX < m_Min.X Then m_Min.X = minX
            If minY < m_Min.Y Then m_Min.Y = minY
            If maxX > m_Max.X Then m_Max.X = maxX
            If maxY > m_Max.Y Then m_Max.Y = maxY

            ' Points are written first, after the 56 fixed bytes of the record: 8 header, 4 type,
            ' 32 box, 4 part count, 4 point count, 4 part index. A record at 101 puts its first
            ' point at 157.
            nextRec = m_BytePosition + (14 * 4)

            m_RecNum = m_RecNum + 1
            Dim nCt As Short = listPt.Count
            If nCt > 0 Then
                m_NumPoints = nCt


                For Each tpt As PointF In listPt
                    m_nPoints.X = tpt.X
                    m_nPoints.Y = tpt.Y
                    FilePut(1, m_nPoints, nextRec)
                    nextRec = nextRec + (2 * 8)
                Next
            End If

            ' Content length in 16-bit words is 24 fixed words plus 8 per point. For 3 points it
            ' is 48 words (96 bytes), so the next record starts at 101 + 8 + 96 = 205, which is
            ' where nextRec ends.
            m_ContentLength = (m_NumPoints * 4 * 2) + (6 * 4)
            m_TotalFileSize = m_TotalFileSize + 4 + m_ContentLength
            FilePut(1, m_RecNum, m_BytePosition)
            FileGet(1, m_BigInteger.Value, m_BytePosition)
            LittleToBigSHP(m_BytePosition, m_BigInteger.Value)

            ' The .shx offset is the zero-based byte position in 16-bit words; a record at
            ' position 101 gives (101 - 1) / 2 = 50.
            Dim tempSHX As Integer = (m_BytePosition - 1) / 2
            FilePut(2, tempSHX, m_BytePositionSHX)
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

            FilePut(1, recMin, m_BytePosition)
            m_BytePosition = m_BytePosition + 16
            FilePut(1, recMax, m_BytePosition)
            m_BytePosition = m_BytePosition + 16
            FilePut(1, m_NumParts, m_BytePosition)
            m_BytePosition = m_BytePosition + 4
            FilePut(1, m_NumPoints, m_BytePosition)
            m_BytePosition = m_BytePosition + 4
            FilePut(1, m_part, m_BytePosition)
            ' Skips past the points written earlier, so the next record begins right after this
            ' one.
            m_BytePosition = nextRec
            m_BytePositionSHX = m_BytePositionSHX + 4

        Loop
    End Sub

    ''' <summary>
    ''' Appends one .dbf row per m_DT row through OleDb, copying values by column position. The .dbf
    ''' is read here, not created, so it must already exist in the temp folder with columns ordered
    ''' like m_DT. Errors show a message box.
    ''' </summary>
    Private Sub WriteDBF(Optional ByVal isReport As Boolean = False)

        Try

            Dim ds As New DataSet()
            Dim da As New OleDb.OleDbDataAdapter()

            ' Loading the table gives the schema of the .dbf, and the command builder derives the
            ' insert commands from this select.
            da.SelectCommand = New OleDb.OleDbCommand("Select * from " & m_TargetName, New OleDb.OleDbConnection(GetConnectionString(m_TargetPath & m_TargetName & ".dbf")))
            da.Fill(ds, "tmp")

            Dim cb As New System.Data.OleDb.OleDbCommandBuilder(da)

            cb.QuotePrefix = "["
            cb.QuoteSuffix = "]"
            Dim ptCount As Integer
            Dim cmPts As Integer = m_DT.Rows.Count
            Dim tbl1 As DataTable = ds.Tables(0)

            Dim dr As DataTableReader = m_DT.CreateDataReader
            Dim i As Integer
            Dim sCt As Integer = 0
            Dim imgMuidg As String
            Do While dr.Read
                ptCount = ptCount + 1
                sCt = sCt + 1

                Dim row As DataRow = tbl1.Rows.Add()

                RaiseEvent ProgressPCT(ptCount / cmPts * 100, True)
                If isReport = True Then
                    imgMuidg = dr.Item("reportid")
                Else
                    imgMuidg = dr.Item("muid_g")
                End If

                ' Copying stops after the "y1" column for normal rows or before "xml" for reports,
                ' so later columns of m_DT are never written.
                For i = 0 To tbl1.Columns.Count - 1

                    If isReport = True Then
                        If dr.GetName(i).ToLower = "xml" Then Exit For
                    End If

                    If Not tbl1.Columns(i).DataType Is GetType(Object) Then
                        If IsDBNull(dr(i)) = False Then
                            ' Values are cut to their first 100 characters; null values leave the
                            ' field unset.
                            If Len(dr(i).ToString) > 100 Then
                                row(i) = Left(dr(i).ToString, 100)
                            Else
                                row(i) = dr(i).ToString
                            End If
                        End If
                    Else
                        row(i) = "Object"
                    End If
                    If isReport = False Then
                        If dr.GetName(i).ToLower = "y1" Then Exit For
                    End If
                Next i


                ' Every image linked to the row's id is copied into its own subfolder named by
                ' that id; a failed copy is skipped without a message.
                If IncludeGsImageField = True Then

                    CreateFolder(m_ImageFolder & "\" & imgMuidg)

                    Dim lstPhotos As List(Of String) = GetLinkedImages(imgMuidg)
                    Dim chkCount As Integer = 0
                    Dim finalName As String
                    Dim finalImgPath As String
                    For Each aPic As String In lstPhotos
                        chkCount = chkCount + 1
                        GetFileName(aPic, finalName, finalImgPath)
                        Try
                            System.IO.File.Copy(aPic, m_ImageFolder & "\" & imgMuidg & "\" & finalName, True)
                        Catch ex As Exception
                        End Try
                        ' Only the first image's new path is stored in "gsimage"; the others are
                        ' copied but not referenced.
                        If chkCount = 1 Then
                            finalImgPath = m_ImageFolder & "\" & imgMuidg & "\" & finalName
                            row("gsimage") = finalImgPath
                        End If
                    Next

                End If

                

                ' Pending rows are sent to the .dbf every 1000 rows, and the command builder is
                ' rebuilt with the same bracket quoting; the final Update after the loop writes
                ' the rest.
                If sCt = 1000 Then
                    da.Update(ds, "tmp")
                    sCt = 0
                    cb.Dispose()
                    cb = Nothing
                    cb = New System.Data.OleDb.OleDbCommandBuilder(da)
                    cb.QuotePrefix = "["
                    cb.QuoteSuffix = "]"
                End If

            Loop
            da.Update(ds, "tmp")
            cb.Dispose()
            cb = Nothing
            da.Dispose()
            da = Nothing


        Catch ex As Exception
            MsgBox("Error")
        End Try

    End Sub


    ''' <summary>
    ''' Returns the paths of files in g_RootMediaMapFolder\argMuidg whose extension is jpg, gif, bmp
    ''' or png in any case; a missing folder or any error gives an empty list.
    ''' </summary>
    Private Function GetLinkedImages(ByVal argMuidg As String) As List(Of String)
        Dim retPaths As New List(Of String)
        Try
            If System.IO.Directory.Exists(g_RootMediaMapFolder & "\" & argMuidg) = True Then
                Dim fls() As String = System.IO.Directory.GetFiles(g_RootMediaMapFolder & "\" & argMuidg)
                For Each itm As String In fls
                    Dim fName As String
                    Dim nm As String
                    GetFileName(itm, fName, nm)
                    Dim ext As String = ""
                    ' The extension is the text after the last dot of the first output of
                    ' GetFileName; a name with no dot yields the whole name, which then never
                    ' matches.
                    ext = fName.Split(".")(fName.Split(".").Length - 1).ToLower
                    Select Case ext.ToUpper
                        Case "JPG", "GIF", "BMP", "PNG"
                            retPaths.Add(itm)
                    End Select
                Next
                Return retPaths
            Else
                Return retPaths
            End If
        Catch ex As Exception
            Return retPaths
        End Try
    End Function

    ''' <summary>
    ''' Writes one point record per row, from "longitude" and "latitude" for reports or "x1" and
    ''' "y1" otherwise, and widens the overall box with each point.
    ''' </summary>
    Private Sub WritePointsToShape(Optional ByVal IsReport As Boolean = False)
        Dim ptCount As Integer
        Dim mValue(7) As Byte
        m_Max.X = -999999999999.0#
        m_Max.Y = -999999999999.0#
        m_Min.X = 9999999999999.0#
        m_Min.Y = 9999999999999.0#
        m_NumParts = 1
        m_part = 0
        m_RecNum = 0
        m_TotalFileSize = 0
        m_BytePosition = 101
        m_BytePositionSHX = 101
        Dim nextRec As Integer

        Dim dr As DataTableReader = m_DT.CreateDataReader
        Dim cmPts As Integer = m_DT.Rows.Count
        Do While dr.Read
            ptCount = ptCount + 1
            RaiseEvent ProgressPCT((ptCount / cmPts * 100), True)
            Dim maxX As Double = 0
            Dim maxY As Double = 0
            Dim minX As Double = 0
            Dim minY As Double = 0

            Dim tpt As PointF
            Dim tpt1 As PNT2D
            If IsReport = True Then
                tpt = New PointF(dr.Item("longitude"), dr.Item("latitude"))
                tpt1.X = dr.Item("longitude")
                tpt1.Y = dr.Item("latitude")
            Else
                tpt = New PointF(dr.Item("x1"), dr.Item("y1"))
                tpt1.X = dr.Item("x1")
                tpt1.Y = dr.Item("y1")
            End If

            If tpt.X < m_Min.X Then m_Min.X = tpt.X
            If tpt.Y < m_Min.Y Then m_Min.Y = tpt.Y
            If tpt.X > m_Max.X Then m_Max.X = tpt.X
            If tpt.Y > m_Max.Y Then m_Max.Y = tpt.Y


            nextRec = m_BytePosition
            m_RecNum = m_RecNum + 1
            m_NumPoints = 1

            ' A point record holds 20 content bytes (4 type and 16 coordinates), which is 10
            ' words, so each record takes 28 bytes: records start at 101, 129, 157.
            m_ContentLength = (m_NumPoints * 8) + 2
            m_TotalFileSize = m_TotalFileSize + 4 + m_ContentLength
            FilePut(1, m_RecNum, m_BytePosition)
            FileGet(1, m_BigInteger.Value, m_BytePosition)
            LittleToBigSHP(m_BytePosition, m_BigInteger.Value)

            Dim tempSHX As Integer = (m_BytePosition - 1) / 2
            FilePut(2, tempSHX, m_BytePositionSHX)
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
            ' Position then advances 16 bytes, matching the X and Y doubles a shapefile point
            ' takes.
            FilePut(1, tpt1, m_BytePosition)
            m_BytePosition = m_BytePosition + (2 * 8)
            m_BytePositionSHX = m_BytePositionSHX + 4

        Loop
    End Sub

    ''' <summary>
    ''' Fills the 100-byte main header of both files from the totals of the record writers, then
    ''' closes all open files.
    ''' </summary>
    Private Sub WriteShapeFileMainHeader()

        Dim nullByte As New VB6.FixedLengthString(1)
        nullByte.Value = vbNullChar
        ' Clears the header area first, so unused bytes between the fields written below are zero.
        For I As Integer = 1 To 100
            FilePut(1, nullByte.Value, I)
            FilePut(2, nullByte.Value, I)
        Next I

        Dim fileLength As Integer
        Dim fileCode As Integer
        fileCode = 9994
        ' The .shp length in 16-bit words is the records' total plus 50 words for the 100-byte
        ' header.
        fileLength = m_TotalFileSize + 50
        m_BytePosition = 1
        FilePut(1, fileCode, m_BytePosition)
        FileGet(1, m_BigInteger.Value, m_BytePosition)
        LittleToBigSHP(m_BytePosition, m_BigInteger.Value)
        FilePut(2, fileCode, m_BytePosition)
        FileGet(2, m_BigInteger.Value, m_BytePosition)
        LittleToBigSHX(m_BytePosition, m_BigInteger.Value)
        m_BytePosition = 25
        FilePut(1, fileLength, m_BytePosition)
        FileGet(1, m_BigInteger.Value, m_BytePosition)
        LittleToBigSHP(m_BytePosition, m_BigInteger.Value)

        ' Each .shx entry is 8 bytes, so its length is 4 words per record plus the 50-word header;
        ' 10 records give 90.
        fileLength = (m_RecNum * 4) + 50
        FilePut(2, fileLength, m_BytePosition)
        FileGet(2, m_BigInteger.Value, m_BytePosition)
        LittleToBigSHX(m_BytePosition, m_BigInteger.Value)

        m_BytePosition = 29
        m_Version = 1000
        FilePut(1, m_Version, m_BytePosition)
        FilePut(2, m_Version, m_BytePosition)
        ' With no position given, the shape type is written at the current position, right after
        ' the 4-byte version at 29, so it lands at byte 33.
        FilePut(1, m_ShapeType)
        FilePut(2, m_ShapeType)

        m_BytePosition = 37
        ' The overall box goes at byte 37 as Xmin, Ymin, followed at 53 by Xmax, Ymax, in both
        ' files.
        FilePut(1, m_Min, m_BytePosition)
        FilePut(2, m_Min, m_BytePosition)

        m_BytePosition = 53
        FilePut(1, m_Max, m_BytePosition)
        FilePut(2, m_Max, m_BytePosition)

        FileClose()

    End Sub


End Class
