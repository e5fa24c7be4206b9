''' <summary>
''' Supplies the fixed milestone texts for eleven numbered items under prefix 3, in two forms:
''' labels for a ComboBox and a rich-text table with a five-year schedule. For item n (1 to 11),
''' FillCBO3_n adds labels such as "3.A.1 ..." to a caller's ComboBox. GetMS3_n builds a throwaway
''' ComboBox with a leading "None" entry and picks one label by a 1-based index. GetMSTable3_n joins
''' a "MILESTONES" header and one row per milestone through the shared clsRTF instance.
''' GetMilestoneTable and GetAssociatedMilestone route an item number to the matching method and
''' return an empty string for numbers they do not handle. Each FillCBO and GetMSTable pair writes
''' its milestone texts out separately, so the two must be edited together.
''' </summary>
Public Class clsMSBMP3
    ''' <summary>
    ''' One clsRTF instance per object, reused by every GetMSTable3_n method to format the header
    ''' and each row.
    ''' </summary>
    Private rtf As New clsRTF
    ''' <summary>
    ''' Appends the two milestones of item 1 after whatever the ComboBox already holds, so callers
    ''' that want a blank or "None" choice must add it first, as GetMS3_1 does.
    ''' </summary>
    Friend Sub FillCBO3_1(ByVal cbo As ComboBox)
        Dim msg, msg1, msg2, use1, use2, use3, use4 As String
        Dim msgType As String = "3.A."

        msg1 = "Develop or Revise Illicit Discharge Ordinance"
        msg2 = "Implement Illicit Discharge Ordinance"

        With cbo.Items
            ' Each label is prefix, step number, a space and the text, giving "3.A.1 Develop or
            ' Revise Illicit Discharge Ordinance" for the first entry.
            .Add(msgType & "1" & " " & msg1)
            .Add(msgType & "2" & " " & msg2)
        End With

    End Sub
    ''' <summary>
    ''' Builds the schedule table for item 1: a header, then one row per milestone in the same order
    ''' as FillCBO3_1, each row starting with five tab-separated year slots.
    ''' </summary>
    Friend Function GetMSTable3_1() As String

        Dim msg, msg1, msg2, use1, use2, use3, use4 As String
        Dim msStr, useStr As String
        Dim msgType As String = ""

        msg1 = "Develop or Revise Illicit Discharge Ordinance"
        msg2 = "Implement Illicit Discharge Ordinance"

        Dim str As String = "Yr1 []" & vbTab & "Yr2 []" & vbTab & "Yr3 []" & vbTab & "Yr4 []" & vbTab & "Yr5 []" & vbTab
        ' The header passes True for both RTF_BD flags while every milestone row passes False,
        ' which is the only difference between heading and row formatting here.
        msStr = rtf.RTF_BD("MILESTONES", True, True)

        ' Only the Yr2 slot carries an x, so this milestone is scheduled for the second year
        ' alone; the text follows the last tab so it lines up after the five slots.
        str = "Yr1 [ ]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [ ]" & vbTab & "Yr4 [ ]" & vbTab & "Yr5 [ ]" & vbTab
        msStr &= rtf.RTF_BD(str & msg1, False, False)

        str = "Yr1 [ ]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [ ]" & vbTab & "Yr4 [ ]" & vbTab & "Yr5 [ ]" & vbTab
        msStr &= rtf.RTF_BD(str & msg2, False, False)

        Return msStr

    End Function
    ''' <summary>
    ''' Returns one label of item 1 by position. Slot 1 is "None" and slot k+1 is milestone k, so
    ''' the index here is one larger than the step number in the label. Example: the list holds None
    ''' plus two labels, Count is 3; argIndex 2 returns "3.A.1 Develop or Revise Illicit Discharge
    ''' Ordinance", 3 returns "3.A.2 Implement Illicit Discharge Ordinance", 4 returns "".
    ''' </summary>
    Friend Function GetMS3_1(ByVal argIndex As Integer) As String
        Dim cbo As New ComboBox
        ' "None" is added before filling so that index 1 maps to no milestone and the real labels
        ' start at index 2.
        cbo.Items.Add("None")
        FillCBO3_1(cbo)
        ' Indexes beyond the list give an empty string; argIndex must be at least 1, because lower
        ' values fall outside the ComboBox item list.
        If argIndex > cbo.Items.Count Then Return ""

        ' Converts the 1-based argIndex to the 0-based item position; the Object item is returned
        ' as a String.
        Return cbo.Items.Item(argIndex - 1)

    End Function

    ''' <summary>
    ''' Adds the six milestones of item 2 under prefix "3.B.", from "3.B.1" to "3.B.6".
    ''' </summary>
    Friend Sub FillCBO3_2(ByVal cbo As ComboBox)
        Dim msg, msg1, msg2, msg3, msg4, msg5, msg6, use1, use2, use3, use4 As String
        Dim msgType As String = "3.B."

        msg1 = "Field Assessments of Priority Areas"
        msg2 = "Locate Priority Areas"
        msg3 = "Source Tracing Protocol"
        msg4 = "Illicit Discharge source Removal Procedures"
        msg5 = "Illicit Discharge Assessment Procedure"
        msg6 = "Establish Response Time Frames"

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
    ''' Builds the item 2 table; unlike the other tables it collects the RTF text in msgType rather
    ''' than in a separate string.
    ''' </summary>
    Friend Function GetMSTable3_2() As String


        Dim msg, msg1, msg2, msg3, msg4, msg5, msg6, use1, use2, use3, use4 As String
        Dim msgType As String = ""
        Dim str As String
        msg1 = "Field Assessments of Priority Areas"
        msg2 = "Locate Priority Areas"
        msg3 = "Source Tracing Protocol"
        msg4 = "Illicit Discharge source Removal Procedures"
        msg5 = "Illicit Discharge Assessment Procedure"
        msg6 = "Establish Response Time Frames"

        str = "Yr1 []" & vbTab & "Yr2 []" & vbTab & "Yr3 []" & vbTab & "Yr4 []" & vbTab & "Yr5 []" & vbTab
        ' msgType holds the growing table from here on, starting with the header.
        msgType = rtf.RTF_BD("MILESTONES", True, True)

        ' This one schedule string, with only Yr1 marked, serves the first four milestones.
        str = "Yr1 [x]" & vbTab & "Yr2 [ ]" & vbTab & "Yr3 [ ]" & vbTab & "Yr4 [ ]" & vbTab & "Yr5 [ ]" & vbTab
        msgType &= rtf.RTF_BD(str & msg1, False, False)
        msgType &= rtf.RTF_BD(str & msg2, False, False)
        msgType &= rtf.RTF_BD(str & msg3, False, False)
        msgType &= rtf.RTF_BD(str & msg4, False, False)

        ' The last two milestones are marked for Yr2 only, matching "3.B.5" and "3.B.6" in
        ' FillCBO3_2.
        str = "Yr1 [ ]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [ ]" & vbTab & "Yr4 [ ]" & vbTab & "Yr5 [ ]" & vbTab
        msgType &= rtf.RTF_BD(str & msg5, False, False)
        msgType &= rtf.RTF_BD(str & msg6, False, False)

        Return msgType

    End Function
    ''' <summary>
    ''' Example: the list holds None plus six labels, Count is 7; argIndex 7 returns "3.B.6
    ''' Establish Response Time Frames" and argIndex 8 returns "".
    ''' </summary>
    Friend Function GetMS3_2(ByVal argIndex As Integer) As String
        Dim cbo As New ComboBox
        cbo.Items.Add("None")
        FillCBO3_2(cbo)
        If argIndex > cbo.Items.Count Then Return ""

        Return cbo.Items.Item(argIndex - 1)

    End Function

    ''' <summary>
    ''' Item 3 has a single milestone, so this adds only "3.C.1 Staff Trainings".
    ''' </summary>
    Friend Sub FillCBO3_3(ByVal cbo As ComboBox)
        Dim msg, msg1, use1 As String
        Dim msgType As String = "3.C."

        msg1 = "Staff Trainings"

        With cbo.Items
            .Add(msgType & "1" & " " & msg1)
        End With

    End Sub
    ''' <summary>
    ''' Builds the item 3 table: the header and one row.
    ''' </summary>
    Friend Function GetMSTable3_3() As String

        Dim msg, msg1, use1 As String
        Dim msStr, useStr As String
        Dim msgType As String = ""

        msg1 = "Staff Trainings"

        Dim str As String = "Yr1 []" & vbTab & "Yr2 []" & vbTab & "Yr3 []" & vbTab & "Yr4 []" & vbTab & "Yr5 []" & vbTab
        msStr = rtf.RTF_BD("MILESTONES", True, True)

        ' Years 2 through 4 are marked, so the row reads x in the middle three slots and blank in
        ' Yr1 and Yr5.
        str = "Yr1 [ ]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [x]" & vbTab & "Yr4 [x]" & vbTab & "Yr5 [ ]" & vbTab
        msStr &= rtf.RTF_BD(str & msg1, False, False)

        Return msStr

    End Function
    ''' <summary>
    ''' With None plus one label Count is 2; argIndex 1 returns "None", 2 returns "3.C.1 Staff
    ''' Trainings", and any higher index returns "".
    ''' </summary>
    Friend Function GetMS3_3(ByVal argIndex As Integer) As String
        Dim cbo As New ComboBox
        cbo.Items.Add("None")
        FillCBO3_3(cbo)
        If argIndex > cbo.Items.Count Then Return ""

        Return cbo.Items.Item(argIndex - 1)

    End Function

    ''' <summary>
    ''' Adds the four mapping milestones of item 4 under prefix "3.D.".
    ''' </summary>
    Friend Sub FillCBO3_4(ByVal cbo As ComboBox)
        Dim msg, msg1, msg2, msg3, msg4, use1, use2 As String
        Dim msgType As String = "3.D."

        msg1 = "Develop and Maintain Map in Acceptable Formats"
        msg2 = "MS4 Boundary Layer"
        msg3 = "Waters of the Commonwealth"
        msg4 = "Major Outfall Locations"

        With cbo.Items
            .Add(msgType & "1" & " " & msg1)
            .Add(msgType & "2" & " " & msg2)
            .Add(msgType & "3" & " " & msg3)
            .Add(msgType & "4" & " " & msg4)
        End With

    End Sub
    ''' <summary>
    ''' Builds the item 4 table, where each of the four rows carries its own year pattern.
    ''' </summary>
    Friend Function GetMSTable3_4() As String
        Dim msg, msg1, msg2, msg3, msg4, use1, use2 As String
        Dim msStr, useStr As String
        Dim msgType As String = ""

        msg1 = "Develop and Maintain Map in Acceptable Formats"
        msg2 = "MS4 Boundary Layer"
        msg3 = "Waters of the Commonwealth"
        msg4 = "Major Outfall Locations"

        Dim str As String = "Yr1 []" & vbTab & "Yr2 []" & vbTab & "Yr3 []" & vbTab & "Yr4 []" & vbTab & "Yr5 []" & vbTab
        msStr = rtf.RTF_BD("MILESTONES", True, True)

        ' The first two milestones are marked for all five years.
        str = "Yr1 [x]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [x]" & vbTab & "Yr4 [x]" & vbTab & "Yr5 [x]" & vbTab
        msStr &= rtf.RTF_BD(str & msg1, False, False)

        str = "Yr1 [x]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [x]" & vbTab & "Yr4 [x]" & vbTab & "Yr5 [x]" & vbTab
        msStr &= rtf.RTF_BD(str & msg2, False, False)

        ' The third milestone is marked for Yr1 only.
        str = "Yr1 [x]" & vbTab & "Yr2 [ ]" & vbTab & "Yr3 [ ]" & vbTab & "Yr4 [ ]" & vbTab & "Yr5 [ ]" & vbTab
        msStr &= rtf.RTF_BD(str & msg3, False, False)

        ' The fourth milestone is marked in alternate years: Yr1, Yr3 and Yr5.
        str = "Yr1 [x]" & vbTab & "Yr2 [ ]" & vbTab & "Yr3 [x]" & vbTab & "Yr4 [ ]" & vbTab & "Yr5 [x]" & vbTab
        msStr &= rtf.RTF_BD(str & msg4, False, False)

        Return msStr

    End Function
    ''' <summary>
    ''' Count is 5 here (None plus four labels); argIndex 5 returns "3.D.4 Major Outfall Locations",
    ''' 6 returns "".
    ''' </summary>
    Friend Function GetMS3_4(ByVal argIndex As Integer) As String
        Dim cbo As New ComboBox
        cbo.Items.Add("None")
        FillCBO3_4(cbo)
        If argIndex > cbo.Items.Count Then Return ""

        Return cbo.Items.Item(argIndex - 1)

    End Function

    ''' <summary>
    ''' Adds the two outfall milestones of item 5 under prefix "3.E.".
    ''' </summary>
    Friend Sub FillCBO3_5(ByVal cbo As ComboBox)
        Dim msg, msg1, msg2, use1, use2 As String
        Dim msgType As String = "3.E."

        msg1 = "Determination and Location of Major Outfalls"
        msg2 = "Update Outfall Inventory"

        With cbo.Items
            .Add(msgType & "1" & " " & msg1)
            .Add(msgType & "2" & " " & msg2)
        End With

    End Sub
    ''' <summary>
    ''' Builds the item 5 table; the two rows split the five years between them.
    ''' </summary>
    Friend Function GetMSTable3_5() As String

        Dim msg, msg1, msg2, use1, use2 As String
        Dim msStr, useStr As String
        Dim msgType As String = ""

        msg1 = "Determination and Location of Major Outfalls"
        msg2 = "Update Outfall Inventory"

        Dim str As String = "Yr1 []" & vbTab & "Yr2 []" & vbTab & "Yr3 []" & vbTab & "Yr4 []" & vbTab & "Yr5 []" & vbTab
        msStr = rtf.RTF_BD("MILESTONES", True, True)

        ' The first milestone covers Yr1 and Yr2, and the second covers Yr3 to Yr5, so no year is
        ' marked in both rows.
        str = "Yr1 [x]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [ ]" & vbTab & "Yr4 [ ]" & vbTab & "Yr5 [ ]" & vbTab
        msStr &= rtf.RTF_BD(str & msg1, False, False)

        str = "Yr1 [ ]" & vbTab & "Yr2 [ ]" & vbTab & "Yr3 [x]" & vbTab & "Yr4 [x]" & vbTab & "Yr5 [x]" & vbTab
        msStr &= rtf.RTF_BD(str & msg2, False, False)

        Return msStr

    End Function
    ''' <summary>
    ''' Count is 3; argIndex 2 and 3 return the two "3.E." labels, 4 returns "".
    ''' </summary>
    Friend Function GetMS3_5(ByVal argIndex As Integer) As String
        Dim cbo As New ComboBox
        cbo.Items.Add("None")
        FillCBO3_5(cbo)
        If argIndex > cbo.Items.Count Then Return ""

        Return cbo.Items.Item(argIndex - 1)

    End Function

    ''' <summary>
    ''' Adds the three inspection milestones of item 6 under prefix "3.F.".
    ''' </summary>
    Friend Sub FillCBO3_6(ByVal cbo As ComboBox)
        Dim msg, msg1, msg2, msg3, use1, use2, use3 As String
        Dim msgType As String = "3.F."

        msg1 = "Location of Pollutants During Outfall Inspection"
        msg2 = "Visual Inspection of Outfalls"
        msg3 = "Schedule of Screening for Major Outfalls"

        With cbo.Items
            .Add(msgType & "1" & " " & msg1)
            .Add(msgType & "2" & " " & msg2)
            .Add(msgType & "3" & " " & msg3)
        End With

    End Sub
    ''' <summary>
    ''' Builds the item 6 table; all three rows mark every year from Yr1 to Yr5.
    ''' </summary>
    Friend Function GetMSTable3_6() As String
        Dim msg, msg1, msg2, msg3, use1, use2, use3 As String
        Dim msStr, useStr As String
        Dim msgType As String = ""

        msg1 = "Location of Pollutants During Outfall Inspection"
        msg2 = "Visual Inspection of Outfalls"
        msg3 = "Schedule of Screening for Major Outfalls"

        Dim str As String = "Yr1 []" & vbTab & "Yr2 []" & vbTab & "Yr3 []" & vbTab & "Yr4 []" & vbTab & "Yr5 []" & vbTab
        msStr = rtf.RTF_BD("MILESTONES", True, True)

        str = "Yr1 [x]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [x]" & vbTab & "Yr4 [x]" & vbTab & "Yr5 [x]" & vbTab
        msStr &= rtf.RTF_BD(str & msg1, False, False)

        str = "Yr1 [x]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [x]" & vbTab & "Yr4 [x]" & vbTab & "Yr5 [x]" & vbTab
        msStr &= rtf.RTF_BD(str & msg2, False, False)

        str = "Yr1 [x]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [x]" & vbTab & "Yr4 [x]" & vbTab & "Yr5 [x]" & vbTab
        msStr &= rtf.RTF_BD(str & msg3, False, False)

        Return msStr

    End Function
    ''' <summary>
    ''' Count is 4; argIndex 4 returns "3.F.3 Schedule of Screening for Major Outfalls", 5 returns
    ''' "".
    ''' </summary>
    Friend Function GetMS3_6(ByVal argIndex As Integer) As String
        Dim cbo As New ComboBox
        cbo.Items.Add("None")
        FillCBO3_6(cbo)
        If argIndex > cbo.Items.Count Then Return ""

        Return cbo.Items.Item(argIndex - 1)

    End Function

    ''' <summary>
    ''' Adds the two spill-reporting milestones of item 7 under prefix "3.G.".
    ''' </summary>
    Friend Sub FillCBO3_7(ByVal cbo As ComboBox)
        Dim msg, msg1, msg2, use1, use2 As String
        Dim msgType As String = "3.G."

        msg1 = "Spill Reports Received and Action Taken"
        msg2 = "Public Reporting of Spills and Other Discharges"

        With cbo.Items
            .Add(msgType & "1" & " " & msg1)
            .Add(msgType & "2" & " " & msg2)
        End With

    End Sub
    ''' <summary>
    ''' Builds the item 7 table: the first row is marked for all five years, the second for Yr2
    ''' only.
    ''' </summary>
    Friend Function GetMSTable3_7() As String

        Dim msg1, msg2 As String
        Dim msStr, useStr As String
        Dim msgType As String = ""

        msg1 = "Spill Reports Received and Action Taken"
        msg2 = "Public Reporting of Spills and Other Discharges"

        Dim str As String = "Yr1 []" & vbTab & "Yr2 []" & vbTab & "Yr3 []" & vbTab & "Yr4 []" & vbTab & "Yr5 []" & vbTab
        msStr = rtf.RTF_BD("MILESTONES", True, True)

        str = "Yr1 [x]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [x]" & vbTab & "Yr4 [x]" & vbTab & "Yr5 [x]" & vbTab
        msStr &= rtf.RTF_BD(str & msg1, False, False)

        str = "Yr1 [ ]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [ ]" & vbTab & "Yr4 [ ]" & vbTab & "Yr5 [ ]" & vbTab
        msStr &= rtf.RTF_BD(str & msg2, False, False)

        Return msStr

    End Function
    ''' <summary>
    ''' Count is 3; argIndex 2 returns the "3.G.1" label, 3 returns "3.G.2", 4 returns "".
    ''' </summary>
    Friend Function GetMS3_7(ByVal argIndex As Integer) As String
        Dim cbo As New ComboBox
        cbo.Items.Add("None")
        FillCBO3_7(cbo)
        If argIndex > cbo.Items.Count Then Return ""

        Return cbo.Items.Item(argIndex - 1)

    End Function

    ''' <summary>
    ''' Adds the three training and outreach milestones of item 8 under prefix "3.H.".
    ''' </summary>
    Friend Sub FillCBO3_8(ByVal cbo As ComboBox)
        Dim msg, msg1, msg2, msg3, use1, use2, use3 As String
        Dim msgType As String = "3.H."

        msg1 = "Employee Training"
        msg2 = "Flyer for Businesses"
        msg3 = "Advertising for General Public"

        With cbo.Items
            .Add(msgType & "1" & " " & msg1)
            .Add(msgType & "2" & " " & msg2)
            .Add(msgType & "3" & " " & msg3)
        End With

    End Sub
    ''' <summary>
    ''' Builds the item 8 table, whose three rows use different alternating year patterns.
    ''' </summary>
    Friend Function GetMSTable3_8() As String

        Dim msg, msg1, msg2, msg3, use1, use2, use3 As String
        Dim msStr, useStr As String
        Dim msgType As String = ""

        msg1 = "Employee Training"
        msg2 = "Flyer for Businesses"
        msg3 = "Advertising for General Public"

        Dim str As String = "Yr1 []" & vbTab & "Yr2 []" & vbTab & "Yr3 []" & vbTab & "Yr4 []" & vbTab & "Yr5 []" & vbTab
        msStr = rtf.RTF_BD("MILESTONES", True, True)

        ' Employee training is marked in Yr3 and Yr5, the flyer in Yr2 and Yr4, and public
        ' advertising in Yr1, Yr3 and Yr5.
        str = "Yr1 [ ]" & vbTab & "Yr2 [ ]" & vbTab & "Yr3 [x]" & vbTab & "Yr4 [ ]" & vbTab & "Yr5 [x]" & vbTab
        msStr &= rtf.RTF_BD(str & msg1, False, False)

        str = "Yr1 [ ]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [ ]" & vbTab & "Yr4 [x]" & vbTab & "Yr5 [ ]" & vbTab
        msStr &= rtf.RTF_BD(str & msg2, False, False)

        str = "Yr1 [x]" & vbTab & "Yr2 [ ]" & vbTab & "Yr3 [x]" & vbTab & "Yr4 [ ]" & vbTab & "Yr5 [x]" & vbTab
        msStr &= rtf.RTF_BD(str & msg3, False, False)

        Return msStr

    End Function
    ''' <summary>
    ''' Count is 4; argIndex 3 returns "3.H.2 Flyer for Businesses", 5 returns "".
    ''' </summary>
    Friend Function GetMS3_8(ByVal argIndex As Integer) As String
        Dim cbo As New ComboBox
        cbo.Items.Add("None")
        FillCBO3_8(cbo)
        If argIndex > cbo.Items.Count Then Return ""

        Return cbo.Items.Item(argIndex - 1)

    End Function

    ''' <summary>
    ''' Adds the three milestones of item 9 under prefix "3.I.".
    ''' </summary>
    Friend Sub FillCBO3_9(ByVal cbo As ComboBox)
        Dim msg, msg1, msg2, msg3, use1, use2, use3 As String
        Dim msgType As String = "3.I."

        msg1 = "Inform KDOW of Any IDDEs"
        msg2 = "Develop Remediation Activities"
        msg3 = "Employ Corrective Action Plan to Adjust SOP"

        With cbo.Items
            .Add(msgType & "1" & " " & msg1)
            .Add(msgType & "2" & " " & msg2)
            .Add(msgType & "3" & " " & msg3)
        End With

    End Sub
    ''' <summary>
    ''' Builds the item 9 table; every row is marked for all five years.
    ''' </summary>
    Friend Function GetMSTable3_9() As String

        Dim msg, msg1, msg2, msg3, use1, use2, use3 As String
        Dim msStr, useStr As String
        Dim msgType As String = ""

        msg1 = "Inform KDOW of Any IDDEs"
        msg2 = "Develop Remediation Activities"
        msg3 = "Employ Corrective Action Plan to Adjust SOP"

        Dim str As String = "Yr1 []" & vbTab & "Yr2 []" & vbTab & "Yr3 []" & vbTab & "Yr4 []" & vbTab & "Yr5 []" & vbTab
        msStr = rtf.RTF_BD("MILESTONES", True, True)

        str = "Yr1 [x]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [x]" & vbTab & "Yr4 [x]" & vbTab & "Yr5 [x]" & vbTab
        msStr &= rtf.RTF_BD(str & msg1, False, False)

        str = "Yr1 [x]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [x]" & vbTab & "Yr4 [x]" & vbTab & "Yr5 [x]" & vbTab
        msStr &= rtf.RTF_BD(str & msg2, False, False)

        str = "Yr1 [x]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [x]" & vbTab & "Yr4 [x]" & vbTab & "Yr5 [x]" & vbTab
        msStr &= rtf.RTF_BD(str & msg3, False, False)

        Return msStr

    End Function
    ''' <summary>
    ''' Count is 4; argIndex 2 to 4 return the three "3.I." labels in order.
    ''' </summary>
    Friend Function GetMS3_9(ByVal argIndex As Integer) As String
        Dim cbo As New ComboBox
        cbo.Items.Add("None")
        FillCBO3_9(cbo)
        If argIndex > cbo.Items.Count Then Return ""

        Return cbo.Items.Item(argIndex - 1)

    End Function

    ''' <summary>
    ''' Adds the two program-review milestones of item 10 under prefix "3.J.".
    ''' </summary>
    Friend Sub FillCBO3_10(ByVal cbo As ComboBox)
        Dim msg, msg1, msg2, use1, use2, use3 As String
        Dim msgType As String = "3.J."

        msg1 = "Develop Procedural Review of Process for IDDE Program"
        msg2 = "Revise and Implement Updated IDDE Program"

        With cbo.Items
            .Add(msgType & "1" & " " & msg1)
            .Add(msgType & "2" & " " & msg2)
        End With

    End Sub
    ''' <summary>
    ''' Builds the item 10 table; both rows are marked from Yr2 to Yr5 and blank in Yr1.
    ''' </summary>
    Friend Function GetMSTable3_10() As String
        Dim msg, msg1, msg2, use1, use2, use3 As String
        Dim msStr, useStr As String
        Dim msgType As String = ""

        msg1 = "Develop Procedural Review of Process for IDDE Program"
        msg2 = "Revise and Implement Updated IDDE Program"

        Dim str As String = "Yr1 []" & vbTab & "Yr2 []" & vbTab & "Yr3 []" & vbTab & "Yr4 []" & vbTab & "Yr5 []" & vbTab
        msStr = rtf.RTF_BD("MILESTONES", True, True)

        str = "Yr1 [ ]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [x]" & vbTab & "Yr4 [x]" & vbTab & "Yr5 [x]" & vbTab
        msStr &= rtf.RTF_BD(str & msg1, False, False)

        str = "Yr1 [ ]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [x]" & vbTab & "Yr4 [x]" & vbTab & "Yr5 [x]" & vbTab
        msStr &= rtf.RTF_BD(str & msg2, False, False)

        Return msStr

    End Function
    ''' <summary>
    ''' Count is 3; argIndex 3 returns "3.J.2 Revise and Implement Updated IDDE Program", 4 returns
    ''' "".
    ''' </summary>
    Friend Function GetMS3_10(ByVal argIndex As Integer) As String
        Dim cbo As New ComboBox
        cbo.Items.Add("None")
        FillCBO3_10(cbo)
        If argIndex > cbo.Items.Count Then Return ""

        Return cbo.Items.Item(argIndex - 1)

    End Function

    ''' <summary>
    ''' Adds the two tracking and evaluation milestones of item 11 under prefix "3.K.".
    ''' </summary>
    Friend Sub FillCBO3_11(ByVal cbo As ComboBox)
        Dim msg, msg1, msg2, use1, use2, use3 As String
        Dim msgType As String = "3.K."


        msg1 = "Track Annual Activities"
        msg2 = "Evaluate Effectiveness of Program MCM 3"

        With cbo.Items
            .Add(msgType & "1" & " " & msg1)
            .Add(msgType & "2" & " " & msg2)
        End With

    End Sub
    ''' <summary>
    ''' Builds the item 11 table; both rows are marked for all five years.
    ''' </summary>
    Friend Function GetMSTable3_11() As String

        Dim msg, msg1, msg2, use1, use2, use3 As String
        Dim msStr, useStr As String
        Dim msgType As String = ""




        msg1 = "Track Annual Activities"
        msg2 = "Evaluate Effectiveness of Program MCM 3"


        Dim str As String = "Yr1 []" & vbTab & "Yr2 []" & vbTab & "Yr3 []" & vbTab & "Yr4 []" & vbTab & "Yr5 []" & vbTab
        msStr = rtf.RTF_BD("MILESTONES", True, True)

        str = "Yr1 [x]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [x]" & vbTab & "Yr4 [x]" & vbTab & "Yr5 [x]" & vbTab
        msStr &= rtf.RTF_BD(str & msg1, False, False)

        str = "Yr1 [x]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [x]" & vbTab & "Yr4 [x]" & vbTab & "Yr5 [x]" & vbTab
        msStr &= rtf.RTF_BD(str & msg2, False, False)

        Return msStr

    End Function
    ''' <summary>
    ''' Count is 3; argIndex 2 returns "3.K.1 Track Annual Activities", 4 returns "".
    ''' </summary>
    Friend Function GetMS3_11(ByVal argIndex As Integer) As String
        Dim cbo As New ComboBox
        cbo.Items.Add("None")
        FillCBO3_11(cbo)
        If argIndex > cbo.Items.Count Then Return ""

        Return cbo.Items.Item(argIndex - 1)

    End Function

    ''' <summary>
    ''' Maps an item number to its table: 1 gives the "3.A." table and so on up to 11 for "3.K.".
    ''' Any other number, including 0 and 12, reaches the final Return and yields an empty string.
    ''' </summary>
    Friend Function GetMilestoneTable(ByVal argIndex As Integer) As String

        Select Case argIndex

            Case 1
                Return GetMSTable3_1() '3.1 Develop or Revise Illicit Discharge Ordinance
            Case 2
                Return GetMSTable3_2() '3.2 Locate Priority Areas
            Case 3
                Return GetMSTable3_3()
            Case 4
                Return GetMSTable3_4() '3.4 Develop and Maintain Map in Acceptable Formats
            Case 5
                Return GetMSTable3_5() '3.5 Determination and Location of Major Outfalls
            Case 6
                Return GetMSTable3_6()
            Case 7
                Return GetMSTable3_7() '3.7 Spill Reports Received
            Case 8
                Return GetMSTable3_8() '3.8 Employee Training
            Case 9
                Return GetMSTable3_9()
            Case 10
                Return GetMSTable3_10()
            Case 11
                Return GetMSTable3_11() '3.11 Track and Evaluate Illicit Discharge/Illegal Connection Activities

            ' Case 12 has no body, so it leaves the Select and ends up returning "" like an
            ' unmatched number.
            Case 12
        End Select
        Return ""

    End Function

    ''' <summary>
    ''' Picks the item by argBMP (1 to 11) and passes argIndex unchanged to that item's GetMS3_n, so
    ''' argIndex keeps the None-first, 1-based meaning described there. Example: argBMP 2 with
    ''' argIndex 3 returns "3.B.2 Locate Priority Areas".
    ''' </summary>
    Friend Function GetAssociatedMilestone(ByVal argBMP As Integer, ByVal argIndex As Integer) As String

        Select Case argBMP

            Case 1
                Return GetMS3_1(argIndex) '3.1 Develop or Revise Illicit Discharge Ordinance
            Case 2
                Return GetMS3_2(argIndex) '3.2 Locate Priority Areas
            Case 3
                Return GetMS3_3(argIndex)
            Case 4
                Return GetMS3_4(argIndex) '3.4 Develop and Maintain Map in Acceptable Formats
            Case 5
                Return GetMS3_5(argIndex) '3.5 Determination and Location of Major Outfalls
            Case 6
                Return GetMS3_6(argIndex)
            Case 7
                Return GetMS3_7(argIndex) '3.7 Spill Reports Received 
            Case 8
                Return GetMS3_8(argIndex) '3.8 Employee Training
            Case 9
                Return GetMS3_9(argIndex)
            Case 10
                Return GetMS3_10(argIndex)
            Case 11
                Return GetMS3_11(argIndex) '3.11 Track and Evaluate Illicit Discharge/Illegal Connection Activities

            ' Case 12, like any argBMP outside 1 to 11, returns "" without looking at argIndex.
            Case 12
        End Select
        Return ""

    End Function
End Class
