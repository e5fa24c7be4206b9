''' <summary>
''' Supplies the fixed milestone texts for four numbered items under prefix 4, each as ComboBox
''' labels and as a rich-text five-year schedule table. FillCBO4_n appends labels such as "4.A.1
''' Site Plan Review Authority" to a caller's ComboBox. GetMS4_n rebuilds that list behind a "None"
''' entry to pick one label by a 1-based index. GetMSTable4_n joins a "MILESTONES" header and one
''' row per milestone through the shared clsRTF instance. GetMilestoneTable and
''' GetAssociatedMilestone route item numbers 1 to 4 to these methods and return an empty string for
''' every other number.
''' </summary>
Public Class clsMSBMP4
    ''' <summary>
    ''' Shared clsRTF instance used by every GetMSTable4_n method for the header and each row.
    ''' </summary>
    Private rtf As New clsRTF
    ''' <summary>
    ''' Adds the seven milestones of item 1 under prefix "4.A.", from "4.A.1" to "4.A.7", after any
    ''' entries already in the ComboBox.
    ''' </summary>
    Friend Sub FillCBO4_1(ByVal cbo As ComboBox)
        Dim msg, msg1, msg2, msg3, msg4, msg5, msg6, msg7, use1, use2 As String
        Dim msgType As String = "4.A."

        msg1 = "Site Plan Review Authority"
        msg2 = "Site Inspection Authority"
        msg3 = "Public Information"
        msg4 = "NOI Submittal"
        msg5 = "Construction Waste and Material Storage Facilities"
        msg6 = "Establish Acceptable Erosion & Sediment Control Measures"
        msg7 = "In-stream Water Uses"

        With cbo.Items
            .Add(msgType & "1" & " " & msg1)
            .Add(msgType & "2" & " " & msg2)
            .Add(msgType & "3" & " " & msg3)
            .Add(msgType & "4" & " " & msg4)
            .Add(msgType & "5" & " " & msg5)
            .Add(msgType & "6" & " " & msg6)
            .Add(msgType & "7" & " " & msg7)

        End With

    End Sub
    ''' <summary>
    ''' Builds the item 1 table: header first, then seven rows in the same order as FillCBO4_1.
    ''' Every row here is marked for Yr1 and Yr2 only. The texts are repeated from FillCBO4_1 and
    ''' must be kept in step with it.
    ''' </summary>
    Friend Function GetMSTable4_1() As String
        Dim msg, msg1, msg2, msg3, msg4, msg5, msg6, msg7, use1, use2 As String
        Dim msStr, useStr As String
        Dim msgType As String = ""

        msg1 = "Site Plan Review Authority"
        msg2 = "Site Inspection Authority"
        msg3 = "Public Information"
        msg4 = "NOI Submittal"
        msg5 = "Construction Waste and Material Storage Facilities"
        msg6 = "Establish Acceptable Erosion & Sediment Control Measures"
        msg7 = "In-stream Water Uses"

        Dim str As String = "Yr1 []" & vbTab & "Yr2 []" & vbTab & "Yr3 []" & vbTab & "Yr4 []" & vbTab & "Yr5 []" & vbTab
        msStr = rtf.RTF_BD("MILESTONES", True, True)

        str = "Yr1 [x]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [ ]" & vbTab & "Yr4 [ ]" & vbTab & "Yr5 [ ]" & vbTab
        msStr &= rtf.RTF_BD(str & msg1, False, False)

        str = "Yr1 [x]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [ ]" & vbTab & "Yr4 [ ]" & vbTab & "Yr5 [ ]" & vbTab
        msStr &= rtf.RTF_BD(str & msg2, False, False)

        str = "Yr1 [x]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [ ]" & vbTab & "Yr4 [ ]" & vbTab & "Yr5 [ ]" & vbTab
        msStr &= rtf.RTF_BD(str & msg3, False, False)

        str = "Yr1 [x]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [ ]" & vbTab & "Yr4 [ ]" & vbTab & "Yr5 [ ]" & vbTab
        msStr &= rtf.RTF_BD(str & msg4, False, False)

        str = "Yr1 [x]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [ ]" & vbTab & "Yr4 [ ]" & vbTab & "Yr5 [ ]" & vbTab
        msStr &= rtf.RTF_BD(str & msg5, False, False)

        str = "Yr1 [x]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [ ]" & vbTab & "Yr4 [ ]" & vbTab & "Yr5 [ ]" & vbTab
        msStr &= rtf.RTF_BD(str & msg6, False, False)

        str = "Yr1 [x]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [ ]" & vbTab & "Yr4 [ ]" & vbTab & "Yr5 [ ]" & vbTab
        msStr &= rtf.RTF_BD(str & msg7, False, False)

        Return msStr

    End Function
    ''' <summary>
    ''' Slot 1 is "None" and slot k+1 holds milestone k. With eight entries, argIndex 8 returns
    ''' "4.A.7 In-stream Water Uses" and 9 returns ""; argIndex must be at least 1 to stay inside
    ''' the list.
    ''' </summary>
    Friend Function GetMS4_1(ByVal argIndex As Integer) As String
        Dim cbo As New ComboBox
        cbo.Items.Add("None")
        FillCBO4_1(cbo)
        If argIndex > cbo.Items.Count Then Return ""

        Return cbo.Items.Item(argIndex - 1)

    End Function

    ''' <summary>
    ''' Adds the six training, inspection and enforcement milestones of item 2 under prefix "4.B.".
    ''' </summary>
    Friend Sub FillCBO4_2(ByVal cbo As ComboBox)
        Dim msg, msg1, msg2, msg3, msg4, msg5, msg6, use1, use2, use3 As String
        Dim msgType As String = "4.B."

        msg1 = "Training - MS4 Staff"
        msg2 = "Training - Operators"
        msg3 = "Site Inspections"
        msg4 = "Plan Review"
        msg5 = "Inventory of Construction Sites"
        msg6 = "Enforcement Protocol"

        With cbo.Items
            .Add(msgType & "1" & " " & msg1)
            .Add(msgType & "2" & " " & msg2)
            .Add(msgType & "3" & " " & msg3)
            .Add(msgType & "4" & " " & msg4)
            .Add(msgType & "5" & " " & msg5)
            .Add(msgType & "6" & " " & msg6)
        End With

    End Sub
    ''' <summary>
    ''' Builds the item 2 table; each of the six rows is marked for Yr2 only.
    ''' </summary>
    Friend Function GetMSTable4_2() As String
        Dim msg, msg1, msg2, msg3, msg4, msg5, msg6, use1, use2, use3 As String
        Dim msStr, useStr As String
        Dim msgType As String = ""
        msg1 = "Training - MS4 Staff"
        msg2 = "Training - Operators"
        msg3 = "Site Inspections"
        msg4 = "Plan Review"
        msg5 = "Inventory of Construction Sites"
        msg6 = "Enforcement Protocol"
        Dim str As String = "Yr1 []" & vbTab & "Yr2 []" & vbTab & "Yr3 []" & vbTab & "Yr4 []" & vbTab & "Yr5 []" & vbTab
        msStr = rtf.RTF_BD("MILESTONES", True, True)

        str = "Yr1 [ ]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [ ]" & vbTab & "Yr4 [ ]" & vbTab & "Yr5 [ ]" & vbTab
        msStr &= rtf.RTF_BD(str & msg1, False, False)

        str = "Yr1 [ ]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [ ]" & vbTab & "Yr4 [ ]" & vbTab & "Yr5 [ ]" & vbTab
        msStr &= rtf.RTF_BD(str & msg2, False, False)

        str = "Yr1 [ ]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [ ]" & vbTab & "Yr4 [ ]" & vbTab & "Yr5 [ ]" & vbTab
        msStr &= rtf.RTF_BD(str & msg3, False, False)

        str = "Yr1 [ ]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [ ]" & vbTab & "Yr4 [ ]" & vbTab & "Yr5 [ ]" & vbTab
        msStr &= rtf.RTF_BD(str & msg4, False, False)

        str = "Yr1 [ ]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [ ]" & vbTab & "Yr4 [ ]" & vbTab & "Yr5 [ ]" & vbTab
        msStr &= rtf.RTF_BD(str & msg5, False, False)

        str = "Yr1 [ ]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [ ]" & vbTab & "Yr4 [ ]" & vbTab & "Yr5 [ ]" & vbTab
        msStr &= rtf.RTF_BD(str & msg6, False, False)

        Return msStr

    End Function
    ''' <summary>
    ''' Count is 7; argIndex 2 returns "4.B.1 Training - MS4 Staff", 7 returns "4.B.6 Enforcement
    ''' Protocol", 8 returns "".
    ''' </summary>
    Friend Function GetMS4_2(ByVal argIndex As Integer) As String
        Dim cbo As New ComboBox
        cbo.Items.Add("None")
        FillCBO4_2(cbo)
        If argIndex > cbo.Items.Count Then Return ""

        Return cbo.Items.Item(argIndex - 1)

    End Function

    ''' <summary>
    ''' Adds the two construction-runoff program milestones of item 3 under prefix "4.C.".
    ''' </summary>
    Friend Sub FillCBO4_3(ByVal cbo As ComboBox)
        Dim msg, msg1, msg2, use1, use2 As String
        Dim msgType As String = "4.C."

        msg1 = "Procedural Review Process - Construction Site SW Runoff"
        msg2 = "Revise & Implement Construction Site SW Runoff Program"
        With cbo.Items
            .Add(msgType & "1" & " " & msg1)
            .Add(msgType & "2" & " " & msg2)

        End With

    End Sub
    ''' <summary>
    ''' Builds the item 3 table; both rows are marked from Yr2 to Yr5 and blank in Yr1.
    ''' </summary>
    Friend Function GetMSTable4_3() As String
        Dim msg, msg1, msg2, use1, use2 As String
        Dim msStr, useStr As String
        Dim msgType As String = ""

        msg1 = "Procedural Review Process - Construction Site SW Runoff"
        msg2 = "Revise & Implement Construction Site SW Runoff Program"


        Dim str As String = "Yr1 []" & vbTab & "Yr2 []" & vbTab & "Yr3 []" & vbTab & "Yr4 []" & vbTab & "Yr5 []" & vbTab
        msStr = rtf.RTF_BD("MILESTONES", True, True)

        str = "Yr1 [ ]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [x]" & vbTab & "Yr4 [x]" & vbTab & "Yr5 [x]" & vbTab
        msStr &= rtf.RTF_BD(str & msg1, False, False)

        str = "Yr1 [ ]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [x]" & vbTab & "Yr4 [x]" & vbTab & "Yr5 [x]" & vbTab
        msStr &= rtf.RTF_BD(str & msg2, False, False)

        Return msStr

    End Function
    ''' <summary>
    ''' Count is 3; argIndex 2 and 3 return the two "4.C." labels, 4 returns "".
    ''' </summary>
    Friend Function GetMS4_3(ByVal argIndex As Integer) As String
        Dim cbo As New ComboBox
        cbo.Items.Add("None")
        FillCBO4_3(cbo)
        If argIndex > cbo.Items.Count Then Return ""

        Return cbo.Items.Item(argIndex - 1)

    End Function

    ''' <summary>
    ''' Adds the two tracking and evaluation milestones of item 4 under prefix "4.D.".
    ''' </summary>
    Friend Sub FillCBO4_4(ByVal cbo As ComboBox)
        Dim msg, msg1, msg2, use1, use2 As String
        Dim msgType As String = "4.D."


        msg1 = "Track Activities for MCM 4"
        msg2 = "Evaluate Effectiveness of Program for MCM 4"
        With cbo.Items
            .Add(msgType & "1" & " " & msg1)
            .Add(msgType & "2" & " " & msg2)

        End With

    End Sub
    ''' <summary>
    ''' Builds the item 4 table; both rows are marked for all five years.
    ''' </summary>
    Friend Function GetMSTable4_4() As String
        Dim msg, msg1, msg2, use1, use2 As String
        Dim msStr, useStr As String
        Dim msgType As String = ""

        msg1 = "Track Activities for MCM 4"
        msg2 = "Evaluate Effectiveness of Program for MCM 4"


        Dim str As String = "Yr1 []" & vbTab & "Yr2 []" & vbTab & "Yr3 []" & vbTab & "Yr4 []" & vbTab & "Yr5 []" & vbTab
        msStr = rtf.RTF_BD("MILESTONES", True, True)

        str = "Yr1 [x]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [x]" & vbTab & "Yr4 [x]" & vbTab & "Yr5 [x]" & vbTab
        msStr &= rtf.RTF_BD(str & msg1, False, False)

        str = "Yr1 [x]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [x]" & vbTab & "Yr4 [x]" & vbTab & "Yr5 [x]" & vbTab
        msStr &= rtf.RTF_BD(str & msg2, False, False)

        Return msStr

    End Function
    ''' <summary>
    ''' Count is 3; argIndex 3 returns "4.D.2 Evaluate Effectiveness of Program for MCM 4", 4
    ''' returns "".
    ''' </summary>
    Friend Function GetMS4_4(ByVal argIndex As Integer) As String
        Dim cbo As New ComboBox
        cbo.Items.Add("None")
        FillCBO4_4(cbo)
        If argIndex > cbo.Items.Count Then Return ""

        Return cbo.Items.Item(argIndex - 1)

    End Function

    ''' <summary>
    ''' Maps item numbers 1 to 4 to their tables. Any other number falls through to the final Return
    ''' and yields an empty string.
    ''' </summary>
    Friend Function GetMilestoneTable(ByVal argIndex As Integer) As String

        Select Case argIndex

            Case 1
                Return GetMSTable4_1() '4.A.
            Case 2
                Return GetMSTable4_2() '4.B.
            Case 3
                Return GetMSTable4_3() '4.C.
            Case 4
                Return GetMSTable4_4() '4.D.
            ' Cases 5 to 12 have no body, so they exit the Select and return "" just as an
            ' unlisted number would.
            Case 5
            Case 6
            Case 7
            Case 8
            Case 9
            Case 10
            Case 11
            Case 12
        End Select
        Return ""

    End Function

    ''' <summary>
    ''' Picks the item by argBMP (1 to 4) and hands argIndex to that item's GetMS4_n unchanged.
    ''' Example: argBMP 3 with argIndex 2 returns "4.C.1 Procedural Review Process - Construction
    ''' Site SW Runoff".
    ''' </summary>
    Friend Function GetAssociatedMilestone(ByVal argBMP As Integer, ByVal argIndex As Integer) As String

        Select Case argBMP

            Case 1
                Return GetMS4_1(argIndex) '4.A.
            Case 2
                Return GetMS4_2(argIndex) '4.B.
            Case 3
                Return GetMS4_3(argIndex) '4.C.
            Case 4
                Return GetMS4_4(argIndex) '4.D.

            ' argBMP 5 to 12 match empty cases and return "" without using argIndex.
            Case 5
            Case 6
            Case 7
            Case 8
            Case 9
            Case 10
            Case 11
            Case 12
        End Select
        Return ""

    End Function
End Class
