' Moves point data between files, raw bytes and text. ReadFiletoByteArray and WriteByteArraytoFile
' copy whole files into and out of memory. PointstoByteArray and ByteArraytoPoints share one
' binary layout: an Int32 point count, then X and Y as doubles for each point. PointstoList emits
' well-known-text LINESTRING or POLYGON strings, and PointstoXML emits X/Y element sequences; the
' "2" variants do the same for modGeoSyncGo.PNT2D points. Every method catches all exceptions and
' returns Nothing or an empty string, or does nothing, so callers must check results themselves.
Option Explicit On
Public Class clsToByteArray

    Friend Function ReadFiletoByteArray(ByVal argFile As String) As Byte()

        Try

            ' A missing, locked or unreadable file throws here, and the catch turns that into a
            ' Nothing result.
            Dim stream = New System.IO.FileStream(argFile, System.IO.FileMode.Open, System.IO.FileAccess.Read)
            Dim reader = New System.IO.BinaryReader(stream)
            ' CInt overflows for files of 2 GB or more, and such files also return Nothing.
            Dim fileLength As Integer = CInt(stream.Length)
            Dim byteArray As Byte() = reader.ReadBytes(fileLength)
            reader.Close()
            stream.Close()
            stream.Dispose()
            Return byteArray

        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    Friend Sub DeleteFile(ByVal argFile As String)
        Try
            ' File.Delete does not throw for a file that is already absent, so a missing file is
            ' not an error here.
            System.IO.File.Delete(argFile)
        Catch ex As Exception

        End Try
    End Sub

    Friend Sub WriteByteArraytoFile(ByVal argFile As String, ByVal argBytes As Byte())

        Try

            ' Deleting first and then checking existence means a file that could not be deleted,
            ' for example because it is locked, is left unchanged and nothing is written.
            DeleteFile(argFile)

            If Not (System.IO.File.Exists(argFile)) Then
                Dim stream = New System.IO.FileStream(argFile, System.IO.FileMode.Create)
                Dim writer = New System.IO.BinaryWriter(stream)
                writer.Write(argBytes)
                writer.Close()
                stream.Close()
                stream.Dispose()

            End If

        Catch ex As Exception

        End Try
    End Sub

    Friend Function PointstoList(ByVal argPoints() As PointF, ByVal argType As String) As String

        Try

            Dim lstr As String = ""
            Dim apxpt As PointF
            ' The comparison ignores case, and any type other than "polyline" produces a polygon.
            If argType.ToLower = "polyline" Then
                lstr = "LINESTRING ("
            Else
                lstr = "POLYGON (("
            End If

            For Each apxpt In argPoints


                ' Invariant culture keeps the decimal separator as "." whatever the machine
                ' locale. Points are written in the order given, and the first point is not
                ' repeated at the end.
                lstr &= Convert.ToString(apxpt.X, System.Globalization.CultureInfo.InvariantCulture) & " " & Convert.ToString(apxpt.Y, System.Globalization.CultureInfo.InvariantCulture) & ", "
            Next

            ' Removes the trailing ", " after the last pair. For (1,2),(3,4) as a polyline the
            ' result is "LINESTRING (1 2, 3 4)". With an empty array the space after the keyword
            ' is trimmed as well, giving "LINESTRING()".
            lstr = lstr.TrimEnd(" ")
            lstr = lstr.TrimEnd(",")

            If argType.ToLower = "polyline" Then
                lstr &= ")"
            Else
                lstr &= "))"
            End If

            Return lstr

        Catch ex As Exception
            Return ""
        End Try


    End Function

    ''' <summary>
    ''' Same algorithm as PointstoList, for PNT2D points.
    ''' </summary>
    Friend Function PointstoList2(ByVal argPoints() As modGeoSyncGo.PNT2D, ByVal argType As String) As String

        Try

            Dim lstr As String = ""
            Dim apxpt As modGeoSyncGo.PNT2D
            If argType.ToLower = "polyline" Then
                lstr = "LINESTRING ("
            Else
                lstr = "POLYGON (("
            End If

            For Each apxpt In argPoints


                lstr &= Convert.ToString(apxpt.X, System.Globalization.CultureInfo.InvariantCulture) & " " & Convert.ToString(apxpt.Y, System.Globalization.CultureInfo.InvariantCulture) & ", "
            Next

            lstr = lstr.TrimEnd(" ")
            lstr = lstr.TrimEnd(",")

            If argType.ToLower = "polyline" Then
                lstr &= ")"
            Else
                lstr &= "))"
            End If

            Return lstr

        Catch ex As Exception
            Return ""
        End Try


    End Function

    Friend Function PointstoXML(ByVal argPoints() As PointF, ByVal argType As String) As String

        Try

            Dim lstr As String = ""
            Dim apxpt As PointF

            Dim tstr As New System.Text.StringBuilder

            ' The match ignores case. A type other than POLYGON or POLYLINE matches no case and
            ' returns an empty string.
            Select Case argType.ToUpper

                Case "POLYGON"
                    lstr = "<Polygon>"

                    tstr.Append(lstr)

                    For Each apxpt In argPoints

                        ' Each point becomes an <X> element followed by a <Y> element inside one
                        ' root element. Numbers use the current culture's format, unlike
                        ' PointstoList.
                        tstr.Append("<X>" & apxpt.X.ToString & "</X>")
                        tstr.Append("<Y>" & apxpt.Y.ToString & "</Y>")
                    Next

                    tstr.Append("</Polygon>")

                Case "POLYLINE"
                    lstr = "<Polyline>"
                    tstr.Append(lstr)

                    For Each apxpt In argPoints

                        tstr.Append("<X>" & apxpt.X.ToString & "</X>")
                        tstr.Append("<Y>" & apxpt.Y.ToString & "</Y>")
                    Next

                    tstr.Append("</Polyline>")

            End Select

            Return tstr.ToString

        Catch ex As Exception
            Return ""
        End Try


    End Function

    ''' <summary>
    ''' Same output as PointstoXML, for PNT2D points.
    ''' </summary>
    Friend Function PointstoXML2(ByVal argPoints() As modGeoSyncGo.PNT2D, ByVal argType As String) As String

        Try

            Dim lstr As String = ""
            Dim apxpt As modGeoSyncGo.PNT2D

            Dim tstr As New System.Text.StringBuilder

            Select Case argType.ToUpper

                Case "POLYGON"
                    lstr = "<Polygon>"

                    tstr.Append(lstr)

                    For Each apxpt In argPoints

                        tstr.Append("<X>" & apxpt.X.ToString & "</X>")
                        tstr.Append("<Y>" & apxpt.Y.ToString & "</Y>")
                    Next

                    tstr.Append("</Polygon>")

                Case "POLYLINE"
                    lstr = "<Polyline>"
                    tstr.Append(lstr)

                    For Each apxpt In argPoints

                        tstr.Append("<X>" & apxpt.X.ToString & "</X>")
                        tstr.Append("<Y>" & apxpt.Y.ToString & "</Y>")
                    Next

                    tstr.Append("</Polyline>")

            End Select

            Return tstr.ToString

        Catch ex As Exception
            Return ""
        End Try


    End Function

    Friend Function ByteArraytoPoints(ByVal argBytes As Byte()) As PointF()


        'Size of points (int32) -- 4 bytes
        'Size of singlepoint == double (x) + double (y) == 8 + 8 = 16 bytes

        Try

            ' The first 4 bytes must be the Int32 count written by PointstoByteArray, followed by
            ' 16 bytes for each point.
            Dim lStream As New System.IO.MemoryStream(argBytes)
            Dim lReader As New System.IO.BinaryReader(lStream)
            Dim lNumPoints As Integer

            'get num points
            lNumPoints = lReader.ReadInt32

            ' A count of 0 gives lret(-1), which is an empty array. A buffer shorter than the
            ' count requires makes ReadDouble throw, and the method returns Nothing.
            Dim lret(lNumPoints - 1) As PointF
            Dim lSinglePoint As PointF


            For mpt As Integer = 0 To lNumPoints - 1

                lSinglePoint = Nothing

                ' The doubles are narrowed to the Single fields of PointF, so precision beyond
                ' Single is lost.
                lSinglePoint.X = lReader.ReadDouble
                lSinglePoint.Y = lReader.ReadDouble

                lret(mpt) = lSinglePoint

            Next

            Return lret


        Catch ex As Exception
            Return Nothing
        End Try


    End Function

    ''' <summary>
    ''' Produces the layout that ByteArraytoPoints reads. A Nothing array throws on Length and
    ''' returns Nothing.
    ''' </summary>
    Friend Function PointstoByteArray(ByVal argPoints() As PointF) As Byte()

        Try

            Dim listSize As Integer
            listSize = argPoints.Length
            'add 4 bytes to store the size of the list
            listSize = (listSize * 16) + 4
            ' The buffer is sized exactly: 3 points give 3 * 16 + 4 = 52 bytes, and an empty array
            ' gives 4 bytes holding a count of 0.
            Dim cBytes(listSize - 1) As Byte

            ' A MemoryStream built over an existing array writes straight into cBytes and cannot
            ' grow, which is why returning cBytes afterwards returns the written data.
            Dim lStream As New System.IO.MemoryStream(cBytes)
            Dim lWriter As New System.IO.BinaryWriter(lStream)
            Dim lDouble As Double
            Dim lNumPoints As Integer

            lNumPoints = argPoints.Length

            'write length
            lWriter.Write(lNumPoints)
            ' Each Single coordinate is widened to Double before writing, so each point takes 16
            ' bytes.
            For Each mpt In argPoints

                'write x
                lDouble = mpt.X
                lWriter.Write(lDouble)
                'write y
                lDouble = mpt.Y
                lWriter.Write(lDouble)
            Next

            Return cBytes

        Catch ex As Exception
            Return Nothing
        End Try


    End Function



End Class
