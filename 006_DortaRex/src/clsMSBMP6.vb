''' <summary>
''' Supplies fixed milestone data for five groups, 6.A to 6.E, using three methods per group. A fill
''' method appends numbered labels to a combo box. A table method formats a MILESTONES title plus
''' one row of five year ticks per label through the shared rtf helper. A lookup method reads one
''' label by one-based position after a leading "None". GetMilestoneTable and GetAssociatedMilestone
''' send group numbers 1 to 5 to these methods and return an empty string for any other number, and
''' each label list appears in both the fill and table methods, which must keep the same wording and
''' order.
''' </summary>
Public Class clsMSBMP6
    ''' <summary>
    ''' The single formatter used by every table method in this class.
    ''' </summary>
    Dim rtf As New clsRTF

    'BMP6_1
    Friend Sub FillCBO6_1(ByVal cbo As ComboBox)
        ' Entries come out as, for example, "6.A.2 Implement O & M Program" and are appended after
        ' anything already in the combo.
        Dim ciNum As String = "6.A."
        Dim l1, l2, l3, l4, l5, l6 As String
        ' Same labels and order as GetMSTable6_1; edit both together.
        l1 = "Develop an O & M Program for Municipal Facilities"
        l2 = "Implement O & M Program"
        l3 = "Develop Training Topics & Materials for Employees"


        With cbo.Items
            .Add(ciNum & "1 " & l1)
            .Add(ciNum & "2 " & l2)
            .Add(ciNum & "3 " & l3)
        End With
    End Sub
    Friend Function GetMSTable6_1() As String
        Dim s As String = ""
        Dim l1, l2, l3, l4, l5, l6 As String
        l1 = "Develop an O & M Program for Municipal Facilities"
        l2 = "Implement O & M Program"
        l3 = "Develop Training Topics & Materials for Employees"
        Dim header As String = "Yr1 []" & vbTab & "Yr2 []" & vbTab & "Yr3 []" & vbTab & "Yr4 []" & vbTab & "Yr5 []" & vbTab

        s = rtf.RTF_BD("MILESTONES", True, True)

        ' Only 6.A.1 is limited to Yr2; the other two rows tick Yr2 through Yr5.
        header = "Yr1 [ ]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [ ]" & vbTab & "Yr4 [ ]" & vbTab & "Yr5 [ ]" & vbTab
        s = s & rtf.RTF_BD(header & l1, False, False)
        header = "Yr1 [ ]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [x]" & vbTab & "Yr4 [x]" & vbTab & "Yr5 [x]" & vbTab
        s = s & rtf.RTF_BD(header & l2, False, False)
        header = "Yr1 [ ]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [x]" & vbTab & "Yr4 [x]" & vbTab & "Yr5 [x]" & vbTab
        s = s & rtf.RTF_BD(header & l3, False, False)

        Return s
    End Function
    ''' <summary>
    ''' Positions 1 to 4 are valid: 1 gives "None", 2 to 4 give 6.A.1 to 6.A.3, and anything larger
    ''' gives an empty string.
    ''' </summary>
    Friend Function GetMS6_1(ByVal argIndex As Integer) As String
        Dim cbo As New ComboBox

        'Convert index to selected index, first item is 'none'
        cbo.Items.Add("None")
        FillCBO6_1(cbo)

        If argIndex <= cbo.Items.Count Then
            Return cbo.Items(argIndex - 1)
        End If

        Return ""
    End Function

    'BMP6_2
    Friend Sub FillCBO6_2(ByVal cbo As ComboBox)
        ' Two items, so the combo in GetMS6_2 ends with three entries.
        Dim ciNum As String = "6.B."
        Dim l1, l2, l3, l4 As String
        l1 = "Employee Training Schedule"
        l2 = "Conduct Employee Training"


        With cbo.Items
            .Add(ciNum & "1 " & l1)
            .Add(ciNum & "2 " & l2)
        End With
    End Sub
    Friend Function GetMSTable6_2() As String
        Dim s As String = ""
        Dim l1, l2, l3, l4 As String
        l1 = "Employee Training Schedule"
        l2 = "Conduct Employee Training"
        Dim header As String = "Yr1 []" & vbTab & "Yr2 []" & vbTab & "Yr3 []" & vbTab & "Yr4 []" & vbTab & "Yr5 []" & vbTab

        s = rtf.RTF_BD("MILESTONES", True, True)

        ' Both rows tick all five years.
        header = "Yr1 [x]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [x]" & vbTab & "Yr4 [x]" & vbTab & "Yr5 [x]" & vbTab
        s = s & rtf.RTF_BD(header & l1, False, False)
        header = "Yr1 [x]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [x]" & vbTab & "Yr4 [x]" & vbTab & "Yr5 [x]" & vbTab
        s = s & rtf.RTF_BD(header & l2, False, False)

        Return s
    End Function
    Friend Function GetMS6_2(ByVal argIndex As Integer) As String
        Dim cbo As New ComboBox

        'Convert index to selected index, first item is 'none'
        cbo.Items.Add("None")
        FillCBO6_2(cbo)

        If argIndex <= cbo.Items.Count Then
            Return cbo.Items(argIndex - 1)
        End If

        Return ""
    End Function


    'BMP6_3
    Friend Sub FillCBO6_3(ByVal cbo As ComboBox)
        ' A single item, 6.C.1.
        Dim ciNum As String = "6.C."

        Dim l1, l2, l3, l4, l5, l6 As String
        l1 = "Municipal Facility Inventory"


        With cbo.Items
            .Add(ciNum & "1 " & l1)

        End With
    End Sub
    Friend Function GetMSTable6_3() As String
        Dim s As String = ""
        Dim l1, l2, l3, l4, l5, l6 As String
        l1 = "Municipal Facility Inventory"
        Dim header As String = "Yr1 []" & vbTab & "Yr2 []" & vbTab & "Yr3 []" & vbTab & "Yr4 []" & vbTab & "Yr5 []" & vbTab

        s = rtf.RTF_BD("MILESTONES", True, True)

        ' The single row ticks Yr2 and Yr5, with Yr3 and Yr4 left empty between them.
        header = "Yr1 [ ]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [ ]" & vbTab & "Yr4 [ ]" & vbTab & "Yr5 [x]" & vbTab
        s = s & rtf.RTF_BD(header & l1, False, False)

        Return s
    End Function
    ''' <summary>
    ''' Position 2 gives "6.C.1 Municipal Facility Inventory"; 3 or more gives an empty string.
    ''' </summary>
    Friend Function GetMS6_3(ByVal argIndex As Integer) As String
        Dim cbo As New ComboBox

        'Convert index to selected index, first item is 'none'
        cbo.Items.Add("None")
        FillCBO6_3(cbo)

        If argIndex <= cbo.Items.Count Then
            Return cbo.Items(argIndex - 1)
        End If

        Return ""
    End Function


    'BMP6_4
    Friend Sub FillCBO6_4(ByVal cbo As ComboBox)
        ' Two items, 6.D.1 and 6.D.2, appended in that order.
        Dim ciNum As String = "6.D."

        Dim l1, l2, l3, l4, l5, l6 As String
        l1 = "Develop Procedural Review Process for the O & M Program"
        l2 = "Revise & Implement Updated O & M Program"


        With cbo.Items
            .Add(ciNum & "1 " & l1)
            .Add(ciNum & "2 " & l2)

        End With
    End Sub
    Friend Function GetMSTable6_4() As String
        Dim s As String = ""
        Dim l1, l2, l3, l4, l5, l6 As String
        l1 = "Develop Procedural Review Process for the O & M Program"
        l2 = "Revise & Implement Updated O & M Program"
        Dim header As String = "Yr1 []" & vbTab & "Yr2 []" & vbTab & "Yr3 []" & vbTab & "Yr4 []" & vbTab & "Yr5 []" & vbTab

        s = rtf.RTF_BD("MILESTONES", True, True)

        ' Both rows tick Yr2 to Yr5 and leave Yr1 empty.
        header = "Yr1 [ ]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [x]" & vbTab & "Yr4 [x]" & vbTab & "Yr5 [x]" & vbTab
        s = s & rtf.RTF_BD(header & l1, False, False)
        header = "Yr1 [ ]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [x]" & vbTab & "Yr4 [x]" & vbTab & "Yr5 [x]" & vbTab
        s = s & rtf.RTF_BD(header & l2, False, False)

        Return s
    End Function
    Friend Function GetMS6_4(ByVal argIndex As Integer) As String
        Dim cbo As New ComboBox

        'Convert index to selected index, first item is 'none'
        cbo.Items.Add("None")
        FillCBO6_4(cbo)

        If argIndex <= cbo.Items.Count Then
            Return cbo.Items(argIndex - 1)
        End If

        Return ""
    End Function
    

    'BMP6_5
    Friend Sub FillCBO6_5(ByVal cbo As ComboBox)
        ' Two items; GetMSTable6_5 repeats the same two labels.
        Dim ciNum As String = "6.E."

        Dim l1, l2, l3, l4, l5, l6 As String
        l1 = "Track Annual Activities"
        l2 = "BRASS Participation"


        With cbo.Items
            .Add(ciNum & "1 " & l1)
            .Add(ciNum & "2 " & l2)
        End With
    End Sub
    Friend Function GetMSTable6_5() As String
        Dim s As String = ""
        Dim l1, l2, l3, l4, l5, l6 As String
        l1 = "Track Annual Activities"
        l2 = "BRASS Participation"
        Dim header As String = "Yr1 []" & vbTab & "Yr2 []" & vbTab & "Yr3 []" & vbTab & "Yr4 []" & vbTab & "Yr5 []" & vbTab

        s = rtf.RTF_BD("MILESTONES", True, True)

        ' Both rows tick every year.
        header = "Yr1 [x]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [x]" & vbTab & "Yr4 [x]" & vbTab & "Yr5 [x]" & vbTab
        s = s & rtf.RTF_BD(header & l1, False, False)
        header = "Yr1 [x]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [x]" & vbTab & "Yr4 [x]" & vbTab & "Yr5 [x]" & vbTab
        s = s & rtf.RTF_BD(header & l2, False, False)

        Return s
    End Function
    ''' <summary>
    ''' Position 3 gives "6.E.2 BRASS Participation".
    ''' </summary>
    Friend Function GetMS6_5(ByVal argIndex As Integer) As String
        Dim cbo As New ComboBox

        'Convert index to selected index, first item is 'none'
        cbo.Items.Add("None")
        FillCBO6_5(cbo)

        If argIndex <= cbo.Items.Count Then
            Return cbo.Items(argIndex - 1)
        End If

        Return ""
    End Function

    ''' <summary>
    ''' Numbers 1 to 5 map to 6.A through 6.E. Cases 6 to 12 are empty and, like any other number,
    ''' end at the empty-string return.
    ''' </summary>
    Friend Function GetMilestoneTable(ByVal argIndex As Integer) As String

        Select Case argIndex
            Case 1 : Return GetMSTable6_1()
            Case 2 : Return GetMSTable6_2()
            Case 3 : Return GetMSTable6_3()
            Case 4 : Return GetMSTable6_4()
            Case 5 : Return GetMSTable6_5()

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
    ''' argBMP picks the group, 1 for 6.A through 5 for 6.E, and argIndex is passed through
    ''' unchanged, with 1 meaning "None". For example (2, 3) returns "6.B.2 Conduct Employee
    ''' Training". Group numbers from 6 upward, or outside the range, return an empty string.
    ''' </summary>
    Friend Function GetAssociatedMilestone(ByVal argBMP As Integer, ByVal argIndex As Integer) As String

        Select Case argBMP
            Case 1 : Return GetMS6_1(argIndex)
            Case 2 : Return GetMS6_2(argIndex)
            Case 3 : Return GetMS6_3(argIndex)
            Case 4 : Return GetMS6_4(argIndex)
            Case 5 : Return GetMS6_5(argIndex)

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
