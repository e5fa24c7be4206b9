' Shared helpers: a global error message and root path, a stored password, two simple file
' readers, and plane geometry for projecting a picked point onto a line and deciding on which side
' of the line the pick lies. PickPointLeft's sign tests assume that argPerpPt is the foot of the
' perpendicular from the pick point, which is what GetPerp computes, so that the offset from it to
' the pick is at right angles to the track.
Option Strict On
Imports System.IO
Module modWebGS
    ''' <summary>
    ''' Starts as "None" rather than empty.
    ''' </summary>
    Public g_LastErrorMsg As String = "None"


    Dim mvarPassword As String = ""
    Public g_Rootpath As String = ""


    ''' <summary>
    ''' The value is stored as given, converted from Object to String.
    ''' </summary>
    Friend Sub SetPassword(ByVal argString As Object)
        mvarPassword = CStr(argString)
    End Sub


    ''' <summary>
    ''' Reads a line-pair format: a line equal to argKey, ignoring case, is followed by its value
    ''' line. For lines "PORT" and "8080", ReadINI(f, "port") returns "8080". Returns "" when the
    ''' file or key is missing or the open fails.
    ''' </summary>
    Friend Function ReadINI(ByVal argFile As String, ByVal argKey As String) As String
        On Error Resume Next
        Dim tStr As String
        Dim tRet As String

        If Dir(argFile) <> "" Then
            ' FileClose with no arguments closes every file opened through FileOpen, so file
            ' number 1 is free to reuse. This also closes any other such files the program has
            ' open.
            FileClose()
            FileOpen(1, argFile, OpenMode.Input)
            If Err.Number <> 0 Then
                ReadINI = ""
                Exit Function
            End If
            tRet = ""
            Do Until EOF(1)
                tStr = LineInput(1)
                If UCase(tStr) = UCase(argKey) Then
                    tStr = LineInput(1)
                    tRet = tStr
                    FileClose()
                    ReadINI = tRet
                    Exit Function
                End If
            Loop
            FileClose()
            ReadINI = tRet
        Else
            ReadINI = ""
        End If
    End Function
    ''' <summary>
    ''' A failure and an empty file both return "", so callers cannot tell them apart.
    ''' </summary>
    Friend Function ReadTextFile(ByVal path As String) As String
        Dim text As String

        Try

            Dim sr As StreamReader = New StreamReader(path)
            text = sr.ReadToEnd()
            sr.Close()
            Return text

        Catch ex As Exception
            Return ""
        End Try

    End Function
    Public Function IsOdd(ByVal n As Integer) As Boolean
        ' Int floors n / 2. For 7: 3.5 gives 3, and 6 <> 7, so True. For -3: -1.5 gives -2, and -4
        ' <> -3, so True.
        If Int(n / 2) * 2 <> n Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Returns through RetX and RetY the foot of the perpendicular from PickPt onto the infinite
    ''' line through LinePt1 and LinePt2, not clamped to the segment.
    ''' </summary>
    Friend Function GetPerp(ByRef RetX As Double, ByRef RetY As Double, ByVal LinePt1 As PointF, ByVal LinePt2 As PointF, ByVal PickPt As PointF) As Boolean

        Dim tmpSlope As Double
        Dim tmpInverseSlope As Double
        Dim tmpTrackB As Double
        Dim tmpInverseB As Double

        Try

            ' if line is vertical
            If Math.Abs(LinePt1.X - LinePt2.X) < 0.00001 Then


                ' A near-vertical line, within 0.00001 in X, is treated as vertical. Identical end
                ' points also take this branch.
                RetX = LinePt1.X
                RetY = PickPt.Y
            ElseIf LinePt1.Y = LinePt2.Y Then
                RetX = PickPt.X
                RetY = LinePt1.Y
            Else
                ' Solves for the intersection of y = m*x + b with the perpendicular through
                ' PickPt, which has slope -1/m. For the line (0,0)-(2,2) and pick (0,2): m = 1, b
                ' = 0, the inverse intercept is 2, so RetX = (0 - 2) / (-1 - 1) = 1 and RetY = 1.
                tmpSlope = (LinePt1.Y - LinePt2.Y) / (LinePt1.X - LinePt2.X)
                tmpInverseSlope = (-1 / tmpSlope)
                tmpTrackB = LinePt1.Y - tmpSlope * LinePt1.X
                tmpInverseB = PickPt.Y - tmpInverseSlope * PickPt.X
                RetX = (tmpTrackB - tmpInverseB) / (tmpInverseSlope - tmpSlope)
                RetY = tmpSlope * RetX + tmpTrackB
            End If

            Return True

        Catch ex As Exception
            Return False

        End Try

    End Function

    Friend Function PickPointLeft(ByVal argPickPt As PointF, ByVal argStartPt As PointF, ByVal argPerpPt As PointF) As Boolean
        '   tests if we're working with right triangle (whether pick point is left or right of track line)

        Dim tmpDeltaXTrack As Double
        Dim tmpDeltaYTrack As Double
        Dim tmpDeltaXPick As Double
        Dim tmpDeltaYPick As Double

        Try

            ' The track direction runs from argStartPt to argPerpPt, and the pick offset is
            ' measured from argPerpPt. Left means left of travel with Y increasing upward.
            tmpDeltaXTrack = argPerpPt.X - argStartPt.X
            tmpDeltaYTrack = argPerpPt.Y - argStartPt.Y

            tmpDeltaXPick = argPickPt.X - argPerpPt.X
            tmpDeltaYPick = argPickPt.Y - argPerpPt.Y

            ' one of these cases should match

            ' line is directly up
            If tmpDeltaXTrack = 0 And tmpDeltaYTrack > 0 Then
                If tmpDeltaXPick < 0 Then
                    PickPointLeft = True
                Else
                    PickPointLeft = False
                End If
                Exit Function
            ElseIf tmpDeltaXTrack = 0 And tmpDeltaYTrack < 0 Then
                If tmpDeltaXPick > 0 Then
                    PickPointLeft = True
                Else
                    PickPointLeft = False
                End If
                Exit Function
            ElseIf tmpDeltaYTrack = 0 And tmpDeltaXTrack > 0 Then
                If tmpDeltaYPick > 0 Then
                    PickPointLeft = True
                Else
                    PickPointLeft = False
                End If
                Exit Function
            ElseIf tmpDeltaYTrack = 0 And tmpDeltaXTrack < 0 Then
                If tmpDeltaYPick < 0 Then
                    PickPointLeft = True
                Else
                    PickPointLeft = False
                End If
                Exit Function
            ElseIf tmpDeltaYTrack > 0 And tmpDeltaXTrack > 0 Then
                If tmpDeltaXPick < 0 And tmpDeltaYPick > 0 Then
                    PickPointLeft = True
                Else
                    PickPointLeft = False
                End If
                Exit Function
            ElseIf tmpDeltaYTrack < 0 And tmpDeltaXTrack > 0 Then
                If tmpDeltaXPick > 0 And tmpDeltaYPick > 0 Then
                    PickPointLeft = True
                Else
                    PickPointLeft = False
                End If
                Exit Function
            ElseIf tmpDeltaYTrack > 0 And tmpDeltaXTrack < 0 Then
                If tmpDeltaXPick < 0 And tmpDeltaYPick < 0 Then
                    PickPointLeft = True
                Else
                    PickPointLeft = False
                End If
                Exit Function
            ElseIf tmpDeltaYTrack < 0 And tmpDeltaXTrack < 0 Then
                If tmpDeltaXPick > 0 And tmpDeltaYPick < 0 Then
                    PickPointLeft = True
                Else
                    PickPointLeft = False
                End If
                Exit Function
            End If

            ' Reached only when argStartPt equals argPerpPt, so no direction exists and the result
            ' is False.
            PickPointLeft = False

        Catch ex As Exception
            Return False
        End Try

    End Function


End Module
