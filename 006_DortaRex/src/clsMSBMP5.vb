''' <summary>
''' Supplies fixed milestone data for eight groups, 5.A through 5.H, with three methods per group
''' that use the same hard-coded labels. A FillCBO method appends the numbered labels to a combo
''' box. A GetMSTable method builds a MILESTONES title and one row per label showing which of five
''' years are ticked. A GetMS method looks up one label by one-based position after putting "None"
''' in front. GetMilestoneTable and GetAssociatedMilestone choose the group by a number from 1 to 8
''' and return an empty string for any other number, and every table line goes through the single
''' shared rtf helper.
''' </summary>
Public Class clsMSBMP5
    ''' <summary>
    ''' Shared by every GetMSTable method in this class, so each title and row of every table is
    ''' produced by this one object's RTF_BD calls.
    ''' </summary>
    Dim rtf As New clsRTF

    'BMP5
    Friend Sub FillCBO5_1(ByVal cbo As ComboBox)
        ' Appends to whatever the combo already holds without clearing it, so an item's position
        ' depends on what the caller added first; GetMS5_1 relies on exactly one "None" entry
        ' ahead of these. Each entry is the prefix, the item number, a space and the label, e.g.
        ' "5.A.3 Define Public and Private Ownership".
        Dim ciNum As String = "5.A."

        Dim l1, l2, l3, l4, l5, l6 As String
        ' These labels must match GetMSTable5_1 word for word and in the same order, because the
        ' two lists are kept in step only by hand.
        l1 = "Ordinance for Post Construction SW Management"
        l2 = "Enforce Post Construction SW Ordinance"
        l3 = "Define Public and Private Ownership"
        l4 = "MS4 Staff Training"


        With cbo.Items
            .Add(ciNum & "1 " & l1)
            .Add(ciNum & "2 " & l2)
            .Add(ciNum & "3 " & l3)
            .Add(ciNum & "4 " & l4)
        End With
    End Sub
    ''' <summary>
    ''' Builds the 5.A milestone block: a title line, then one row per label made of five
    ''' tab-separated year cells, each "[x]" or "[ ]", followed by the label text.
    ''' </summary>
    Friend Function GetMSTable5_1() As String
        Dim s As String = ""
        Dim l1, l2, l3, l4, l5, l6 As String
        l1 = "Ordinance for Post Construction SW Management"
        l2 = "Enforce Post Construction SW Ordinance"
        l3 = "Define Public and Private Ownership"
        l4 = "MS4 Staff Training"

        Dim header As String = "Yr1 []" & vbTab & "Yr2 []" & vbTab & "Yr3 []" & vbTab & "Yr4 []" & vbTab & "Yr5 []" & vbTab

        ' The title is the only call made with both flags True; every row below is sent with both
        ' flags False.
        s = rtf.RTF_BD("MILESTONES", True, True)

        ' Each row rebuilds header in full before use, so ticks never carry over from the row
        ' above; 5.A.1 ticks only Yr1.
        header = "Yr1 [x]" & vbTab & "Yr2 [ ]" & vbTab & "Yr3 [ ]" & vbTab & "Yr4 [ ]" & vbTab & "Yr5 [ ]" & vbTab
        ' Each row is appended to s, so rows appear under the title in label order.
        s = s & rtf.RTF_BD(header & l1, False, False)
        header = "Yr1 [x]" & vbTab & "Yr2 [ ]" & vbTab & "Yr3 [ ]" & vbTab & "Yr4 [ ]" & vbTab & "Yr5 [ ]" & vbTab
        s = s & rtf.RTF_BD(header & l2, False, False)
        header = "Yr1 [x]" & vbTab & "Yr2 [ ]" & vbTab & "Yr3 [ ]" & vbTab & "Yr4 [ ]" & vbTab & "Yr5 [ ]" & vbTab
        s = s & rtf.RTF_BD(header & l3, False, False)
        ' 5.A.4 is the only row here with two ticks, Yr2 and Yr4, and the only one without Yr1.
        header = "Yr1 [ ]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [ ]" & vbTab & "Yr4 [x]" & vbTab & "Yr5 [ ]" & vbTab
        s = s & rtf.RTF_BD(header & l4, False, False)

        Return s
    End Function
    ''' <summary>
    ''' Turns a one-based position into a label: position 1 is "None" and positions 2 onward map to
    ''' 5.A.1 and later items.
    ''' </summary>
    Friend Function GetMS5_1(ByVal argIndex As Integer) As String
        ' The combo box is local to this call and serves only as a list, reusing FillCBO5_1's
        ' entries and order.
        Dim cbo As New ComboBox

        'Convert index to selected index, first item is 'none'
        cbo.Items.Add("None")
        FillCBO5_1(cbo)

        ' Count includes the "None" entry, so for this group the valid positions run from 1 to
        ' 5. Position 1 gives "None", and position 3 reads index 2, which is "5.A.2 Enforce
        ' Post Construction SW Ordinance". Larger values fall through to the empty string.
        If argIndex <= cbo.Items.Count Then
            ' Items returns an Object, which is converted to String on return.
            Return cbo.Items(argIndex - 1)
        End If

        ' Reached for any position past the last entry, so callers get an empty string instead of
        ' an error.
        Return ""
    End Function


    'BMP5.2
    Friend Sub FillCBO5_2(ByVal cbo As ComboBox)
        ' Five items, 5.B.1 to 5.B.5, so together with "None" the combo in GetMS5_2 holds six
        ' entries.
        Dim ciNum As String = "5.B."
        Dim l1, l2, l3, l4, l5 As String
        l1 = "On-site SW Runoff WQ Treatment Standard"
        l2 = "Include Standards in Ordinance"
        l3 = "Submit to KDOW"
        l4 = "Conditions for Discharge fo High Quality Water"
        l5 = "Mitigation of Water Quality Treatment Standard"


        With cbo.Items
            .Add(ciNum & "1 " & l1)
            .Add(ciNum & "2 " & l2)
            .Add(ciNum & "3 " & l3)
            .Add(ciNum & "4 " & l4)
            .Add(ciNum & "5 " & l5)
        End With
    End Sub
    ''' <summary>
    ''' Every row in this group ticks only Yr2, so all five rows use the same header text.
    ''' </summary>
    Friend Function GetMSTable5_2() As String
        Dim s As String = ""
        Dim l1, l2, l3, l4, l5 As String
        l1 = "On-site SW Runoff WQ Treatment Standard"
        l2 = "Include Standards in Ordinance"
        l3 = "Submit to KDOW"
        l4 = "Conditions for Discharge fo High Quality Water"
        l5 = "Mitigation of Water Quality Treatment Standard"
        Dim header As String = "Yr1 []" & vbTab & "Yr2 []" & vbTab & "Yr3 []" & vbTab & "Yr4 []" & vbTab & "Yr5 []" & vbTab

        s = rtf.RTF_BD("MILESTONES", True, True)

        header = "Yr1 [ ]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [ ]" & vbTab & "Yr4 [ ]" & vbTab & "Yr5 [ ]" & vbTab
        s = s & rtf.RTF_BD(header & l1, False, False)
        header = "Yr1 [ ]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [ ]" & vbTab & "Yr4 [ ]" & vbTab & "Yr5 [ ]" & vbTab
        s = s & rtf.RTF_BD(header & l2, False, False)
        header = "Yr1 [ ]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [ ]" & vbTab & "Yr4 [ ]" & vbTab & "Yr5 [ ]" & vbTab
        s = s & rtf.RTF_BD(header & l3, False, False)
        header = "Yr1 [ ]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [ ]" & vbTab & "Yr4 [ ]" & vbTab & "Yr5 [ ]" & vbTab
        s = s & rtf.RTF_BD(header & l4, False, False)
        header = "Yr1 [ ]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [ ]" & vbTab & "Yr4 [ ]" & vbTab & "Yr5 [ ]" & vbTab
        s = s & rtf.RTF_BD(header & l5, False, False)

        Return s
    End Function
    ''' <summary>
    ''' Position 6 gives "5.B.5 Mitigation of Water Quality Treatment Standard"; position 7 is past
    ''' the six entries and gives an empty string.
    ''' </summary>
    Friend Function GetMS5_2(ByVal argIndex As Integer) As String
        Dim cbo As New ComboBox

        'Convert index to selected index, first item is 'none'
        cbo.Items.Add("None")
        FillCBO5_2(cbo)

        ' Positions start at 1, which maps to index 0, the "None" entry.
        If argIndex <= cbo.Items.Count Then
            Return cbo.Items(argIndex - 1)
        End If

        Return ""
    End Function


    'BMP5.3
    Friend Sub FillCBO5_3(ByVal cbo As ComboBox)
        ' Three items; GetMSTable5_3 lists the same three labels in the same order.
        Dim ciNum As String = "5.C."
        Dim l1, l2, l3 As String
        l1 = "Review Municipal Policies"
        l2 = "Summarize Findings"
        l3 = "Revise Policies"


        With cbo.Items
            .Add(ciNum & "1 " & l1)
            .Add(ciNum & "2 " & l2)
            .Add(ciNum & "3 " & l3)
        End With
    End Sub
    Friend Function GetMSTable5_3() As String
        Dim s As String = ""
        Dim l1, l2, l3 As String
        l1 = "Review Municipal Policies"
        l2 = "Summarize Findings"
        l3 = "Revise Policies"
        Dim header As String = "Yr1 []" & vbTab & "Yr2 []" & vbTab & "Yr3 []" & vbTab & "Yr4 []" & vbTab & "Yr5 []" & vbTab

        s = rtf.RTF_BD("MILESTONES", True, True)

        header = "Yr1 [ ]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [ ]" & vbTab & "Yr4 [ ]" & vbTab & "Yr5 [ ]" & vbTab
        s = s & rtf.RTF_BD(header & l1, False, False)
        header = "Yr1 [ ]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [ ]" & vbTab & "Yr4 [ ]" & vbTab & "Yr5 [ ]" & vbTab
        s = s & rtf.RTF_BD(header & l2, False, False)
        ' 5.C.3 is ticked in both Yr2 and Yr3, while the first two rows tick only Yr2.
        header = "Yr1 [ ]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [x]" & vbTab & "Yr4 [ ]" & vbTab & "Yr5 [ ]" & vbTab
        s = s & rtf.RTF_BD(header & l3, False, False)


        Return s
    End Function
    ''' <summary>
    ''' Valid positions run from 1 to 4 here: 1 gives "None" and 4 gives "5.C.3 Revise Policies".
    ''' </summary>
    Friend Function GetMS5_3(ByVal argIndex As Integer) As String
        Dim cbo As New ComboBox

        'Convert index to selected index, first item is 'none'
        cbo.Items.Add("None")
        FillCBO5_3(cbo)

        If argIndex <= cbo.Items.Count Then
            Return cbo.Items(argIndex - 1)
        End If

        Return ""
    End Function


    'BMP5.4
    Friend Sub FillCBO5_4(ByVal cbo As ComboBox)
        ' Four items, 5.D.1 to 5.D.4, so the combo in GetMS5_4 ends with five entries, "None"
        ' included.
        Dim ciNum As String = "5.D."

        Dim l1, l2, l3, l4, l5 As String
        l1 = "Site Plan Review for Post-Construction BMPs"
        l2 = "Develop Enforcement Procedures"
        l3 = "Implement Review, Approval, and Enforcement Procedures"
        l4 = "Post-Construction Inspection"

        With cbo.Items
            .Add(ciNum & "1 " & l1)
            .Add(ciNum & "2 " & l2)
            .Add(ciNum & "3 " & l3)
            .Add(ciNum & "4 " & l4)
        End With
    End Sub
    Friend Function GetMSTable5_4() As String
        Dim s As String = ""
        Dim l1, l2, l3, l4, l5 As String
        l1 = "Site Plan Review for Post-Construction BMPs"
        l2 = "Develop Enforcement Procedures"
        l3 = "Implement Review, Approval, and Enforcement Procedures"
        l4 = "Post-Construction Inspection"
        Dim header As String = "Yr1 []" & vbTab & "Yr2 []" & vbTab & "Yr3 []" & vbTab & "Yr4 []" & vbTab & "Yr5 []" & vbTab

        s = rtf.RTF_BD("MILESTONES", True, True)

        header = "Yr1 [ ]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [ ]" & vbTab & "Yr4 [ ]" & vbTab & "Yr5 [ ]" & vbTab
        s = s & rtf.RTF_BD(header & l1, False, False)
        header = "Yr1 [ ]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [ ]" & vbTab & "Yr4 [ ]" & vbTab & "Yr5 [ ]" & vbTab
        s = s & rtf.RTF_BD(header & l2, False, False)
        ' 5.D.3 spans Yr2 through Yr5; the other three rows tick only Yr2.
        header = "Yr1 [ ]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [x]" & vbTab & "Yr4 [x]" & vbTab & "Yr5 [x]" & vbTab
        s = s & rtf.RTF_BD(header & l3, False, False)
        header = "Yr1 [ ]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [ ]" & vbTab & "Yr4 [ ]" & vbTab & "Yr5 [ ]" & vbTab
        s = s & rtf.RTF_BD(header & l4, False, False)


        Return s
    End Function
    ''' <summary>
    ''' Position 5 gives "5.D.4 Post-Construction Inspection", the last entry; 6 or more gives an
    ''' empty string.
    ''' </summary>
    Friend Function GetMS5_4(ByVal argIndex As Integer) As String
        Dim cbo As New ComboBox

        'Convert index to selected index, first item is 'none'
        cbo.Items.Add("None")
        FillCBO5_4(cbo)

        If argIndex <= cbo.Items.Count Then
            Return cbo.Items(argIndex - 1)
        End If

        Return ""
    End Function

    'BMP5.5
    Friend Sub FillCBO5_5(ByVal cbo As ComboBox)
        ' A single item, so GetMS5_5 returns a label only for positions 1 ("None") and 2.
        Dim ciNum As String = "5.E."

        Dim l1, l2, l3, l4, l5, l6 As String
        l1 = "Establish Long-Term Maintenance Agreements"


        With cbo.Items
            .Add(ciNum & "1 " & l1)
        End With
    End Sub
    Friend Function GetMSTable5_5() As String
        Dim s As String = ""
        Dim l1, l2, l3, l4, l5, l6 As String
        l1 = "Establish Long-Term Maintenance Agreements"
        Dim header As String = "Yr1 []" & vbTab & "Yr2 []" & vbTab & "Yr3 []" & vbTab & "Yr4 []" & vbTab & "Yr5 []" & vbTab

        s = rtf.RTF_BD("MILESTONES", True, True)

        ' The one row ticks Yr2 only.
        header = "Yr1 [ ]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [ ]" & vbTab & "Yr4 [ ]" & vbTab & "Yr5 [ ]" & vbTab
        s = s & rtf.RTF_BD(header & l1, False, False)


        Return s
    End Function
    ''' <summary>
    ''' Position 2 gives "5.E.1 Establish Long-Term Maintenance Agreements".
    ''' </summary>
    Friend Function GetMS5_5(ByVal argIndex As Integer) As String
        Dim cbo As New ComboBox

        'Convert index to selected index, first item is 'none'
        cbo.Items.Add("None")
        FillCBO5_5(cbo)

        If argIndex <= cbo.Items.Count Then
            Return cbo.Items(argIndex - 1)
        End If

        Return ""
    End Function


    'BMP5.6
    Friend Sub FillCBO5_6(ByVal cbo As ComboBox)
        ' Two items, 5.F.1 and 5.F.2.
        Dim ciNum As String = "5.F."


        Dim l1, l2, l3, l4, l5, l6 As String
        l1 = "Inspection Frequency"
        l2 = "Notice of Deficiencies"


        With cbo.Items
            .Add(ciNum & "1 " & l1)
            .Add(ciNum & "2 " & l2)
        End With
    End Sub
    Friend Function GetMSTable5_6() As String
        Dim s As String = ""
        Dim l1, l2, l3, l4, l5, l6 As String
        l1 = "Inspection Frequency"
        l2 = "Notice of Deficiencies"

        Dim header As String = "Yr1 []" & vbTab & "Yr2 []" & vbTab & "Yr3 []" & vbTab & "Yr4 []" & vbTab & "Yr5 []" & vbTab

        s = rtf.RTF_BD("MILESTONES", True, True)

        ' 5.F.1 ticks all five years, while 5.F.2 on the next row ticks Yr1 to Yr4 and leaves Yr5
        ' empty.
        header = "Yr1 [x]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [x]" & vbTab & "Yr4 [x]" & vbTab & "Yr5 [x]" & vbTab
        s = s & rtf.RTF_BD(header & l1, False, False)
        header = "Yr1 [x]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [x]" & vbTab & "Yr4 [x]" & vbTab & "Yr5 [ ]" & vbTab
        s = s & rtf.RTF_BD(header & l2, False, False)


        Return s
    End Function
    ''' <summary>
    ''' Position 3 gives "5.F.2 Notice of Deficiencies"; 4 or more gives an empty string.
    ''' </summary>
    Friend Function GetMS5_6(ByVal argIndex As Integer) As String
        Dim cbo As New ComboBox

        'Convert index to selected index, first item is 'none'
        cbo.Items.Add("None")
        FillCBO5_6(cbo)

        If argIndex <= cbo.Items.Count Then
            Return cbo.Items(argIndex - 1)
        End If

        Return ""
    End Function


    'BMP5.7
    Friend Sub FillCBO5_7(ByVal cbo As ComboBox)
        ' Two items; the order of the Add calls below fixes their positions 2 and 3 in GetMS5_7.
        Dim ciNum As String = "5.G."


        Dim l1, l2, l3, l4, l5, l6 As String
        l1 = "Review Process for Post-Construction SW Managment Program"
        l2 = "Review & Implement Post-Construction SW Management Program"


        With cbo.Items
            .Add(ciNum & "1 " & l1)
            .Add(ciNum & "2 " & l2)

        End With
    End Sub
    Friend Function GetMSTable5_7() As String
        Dim s As String = ""
        Dim l1, l2, l3, l4, l5, l6 As String
        l1 = "Review Process for Post-Construction SW Managment Program"
        l2 = "Review & Implement Post-Construction SW Management Program"
        Dim header As String = "Yr1 []" & vbTab & "Yr2 []" & vbTab & "Yr3 []" & vbTab & "Yr4 []" & vbTab & "Yr5 []" & vbTab

        s = rtf.RTF_BD("MILESTONES", True, True)

        ' Both rows tick Yr2 through Yr5 and leave Yr1 empty.
        header = "Yr1 [ ]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [x]" & vbTab & "Yr4 [x]" & vbTab & "Yr5 [x]" & vbTab
        s = s & rtf.RTF_BD(header & l1, False, False)
        header = "Yr1 [ ]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [x]" & vbTab & "Yr4 [x]" & vbTab & "Yr5 [x]" & vbTab
        s = s & rtf.RTF_BD(header & l2, False, False)


        Return s
    End Function
    ''' <summary>
    ''' Position 2 gives the 5.G.1 review-process label and position 3 gives 5.G.2.
    ''' </summary>
    Friend Function GetMS5_7(ByVal argIndex As Integer) As String
        Dim cbo As New ComboBox

        'Convert index to selected index, first item is 'none'
        cbo.Items.Add("None")
        FillCBO5_7(cbo)

        If argIndex <= cbo.Items.Count Then
            Return cbo.Items(argIndex - 1)
        End If

        Return ""
    End Function


    'BMP5.8
    Friend Sub FillCBO5_8(ByVal cbo As ComboBox)
        ' Three items; the order here fixes the positions, 2 to 4, that GetMS5_8 accepts for them.
        Dim ciNum As String = "5.H."
        Dim l1, l2, l3 As String
        l1 = "Track Maintenance Inspections"
        l2 = "Changes Made to Accomodate Green Infrastructure Alt"
        l3 = "Track Annual Activities Related to MCM"


        With cbo.Items
            .Add(ciNum & "1 " & l1)
            .Add(ciNum & "2 " & l2)
            .Add(ciNum & "3 " & l3)
        End With
    End Sub
    Friend Function GetMSTable5_8() As String
        Dim s As String = ""
        Dim l1, l2, l3 As String
        l1 = "Track Maintenance Inspections"
        l2 = "Changes Made to Accomodate Green Infrastructure Alt"
        l3 = "Track Annual Activities Related to MCM"
        Dim header As String = "Yr1 []" & vbTab & "Yr2 []" & vbTab & "Yr3 []" & vbTab & "Yr4 []" & vbTab & "Yr5 []" & vbTab

        s = rtf.RTF_BD("MILESTONES", True, True)

        header = "Yr1 [x]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [x]" & vbTab & "Yr4 [x]" & vbTab & "Yr5 [x]" & vbTab
        s = s & rtf.RTF_BD(header & l1, False, False)
        ' 5.H.2 ticks only Yr2 and Yr3, while the rows on either side tick all five years.
        header = "Yr1 [ ]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [x]" & vbTab & "Yr4 [ ]" & vbTab & "Yr5 [ ]" & vbTab
        s = s & rtf.RTF_BD(header & l2, False, False)
        header = "Yr1 [x]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [x]" & vbTab & "Yr4 [x]" & vbTab & "Yr5 [x]" & vbTab
        s = s & rtf.RTF_BD(header & l3, False, False)

        Return s
    End Function
    ''' <summary>
    ''' Position 4 gives "5.H.3 Track Annual Activities Related to MCM".
    ''' </summary>
    Friend Function GetMS5_8(ByVal argIndex As Integer) As String
        Dim cbo As New ComboBox

        'Convert index to selected index, first item is 'none'
        cbo.Items.Add("None")
        FillCBO5_8(cbo)

        If argIndex <= cbo.Items.Count Then
            Return cbo.Items(argIndex - 1)
        End If

        Return ""
    End Function

    ''' <summary>
    ''' Maps a group number to its table, 1 for 5.A up to 8 for 5.H. Cases 9 to 12 have no body, so
    ''' they, like any number outside 1 to 12, leave the Select and reach the empty-string return.
    ''' </summary>
    Friend Function GetMilestoneTable(ByVal argIndex As Integer) As String

        Select Case argIndex
            Case 1 : Return GetMSTable5_1()
            Case 2 : Return GetMSTable5_2()
            Case 3 : Return GetMSTable5_3()
            Case 4 : Return GetMSTable5_4()
            Case 5 : Return GetMSTable5_5()
            Case 6 : Return GetMSTable5_6()
            Case 7 : Return GetMSTable5_7()
            Case 8 : Return GetMSTable5_8()

            Case 9

            Case 10

            Case 11

            Case 12


        End Select

        Return ""
    End Function
    ''' <summary>
    ''' argBMP picks the group the same way as GetMilestoneTable, and argIndex is passed unchanged
    ''' to that group's GetMS method, where 1 means "None". For example (4, 3) returns "5.D.2
    ''' Develop Enforcement Procedures". Group numbers 9 to 12, or any others, return an empty
    ''' string.
    ''' </summary>
    Friend Function GetAssociatedMilestone(ByVal argBMP As Integer, ByVal argIndex As Integer) As String

        Select Case argBMP
            Case 1 : Return GetMS5_1(argIndex)
            Case 2 : Return GetMS5_2(argIndex)
            Case 3 : Return GetMS5_3(argIndex)
            Case 4 : Return GetMS5_4(argIndex)
            Case 5 : Return GetMS5_5(argIndex)
            Case 6 : Return GetMS5_6(argIndex)
            Case 7 : Return GetMS5_7(argIndex)
            Case 8 : Return GetMS5_8(argIndex)

            Case 9

            Case 10

            Case 11

            Case 12


        End Select

        Return ""
    End Function
End Class
