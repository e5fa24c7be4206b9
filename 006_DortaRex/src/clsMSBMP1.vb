''' <summary>
''' Milestones for MCM 1, BMPs 1 to 6. Each BMP has three routines that share one milestone list:
''' one fills a pick list, one builds a table and one looks up a milestone by index. The two
''' dispatchers at the end route a BMP number to those routines.
''' </summary>
Public Class clsMSBMP1
    ''' <summary>
    ''' One instance formats every table this object builds.
    ''' </summary>
    Private rtf As New clsRTF

    '----------
    'MCM #1 BMP 1
    '----------
    'fill the combobox
    Friend Sub FillCBO1_1(ByVal cbo As ComboBox)

        'establish constants
        Const MS1 As String = "1.A.1."

        'these are the recommended milestones
        Const MS1A As String = "a Establish funding"
        Const MS1B As String = "b Determine Annual activity"
        Const MS1C As String = "c Coordinate with KYTC"
        Const MS1D As String = "d Conduct Annual Review of program"
        Const MS1E As String = "e Identify parties involved and/or responsible for P.E."

        '-----------
        'refresh the combo box
        '-----------
        With cbo.Items
            ' Items are appended, not replaced, so the caller must clear the list first or the
            ' milestones appear twice. Each entry is the prefix joined to the lettered text with
            ' no space between them, e.g. "1.A.1.a Establish funding". The lookup below depends on
            ' this order, so new milestones belong at the end.
            .Add(MS1 & MS1A)
            .Add(MS1 & MS1B)
            .Add(MS1 & MS1C)
            .Add(MS1 & MS1D)
            .Add(MS1 & MS1E)
        End With

    End Sub

    'returns milestone table info from NPDESplanner
    Friend Function GetMSTable1_1() As String
        Dim strRTF As String = ""
        Dim s As String

        s = "Yr1 []" & vbTab & "Yr2 []" & vbTab & "Yr3 []" & vbTab & "Yr4 []" & vbTab & "Yr5 []" & vbTab
        ' The heading row is the only one passed True, True. Each later row is five year cells, a
        ' tab, then the milestone label, so the label sits in the sixth tab column.
        strRTF = rtf.RTF_BD("MILESTONES", True, True)
        s = "Yr1 [x]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [x]" & vbTab & "Yr4 [x]" & vbTab & "Yr5 [x]" & vbTab
        ' An [x] marks a year in which the milestone applies, and this row and the next three are
        ' marked in all five years. The labels here are typed separately from the pick list
        ' constants, so a renamed milestone has to be changed in both places.
        strRTF &= rtf.RTF_BD(s & "Establish funding", False, False)
        s = "Yr1 [x]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [x]" & vbTab & "Yr4 [x]" & vbTab & "Yr5 [x]" & vbTab
        strRTF &= rtf.RTF_BD(s & "Determine Annual Activity", False, False)
        s = "Yr1 [x]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [x]" & vbTab & "Yr4 [x]" & vbTab & "Yr5 [x]" & vbTab
        strRTF &= rtf.RTF_BD(s & "Coordinate with KYTC", False, False)
        s = "Yr1 [x]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [x]" & vbTab & "Yr4 [x]" & vbTab & "Yr5 [x]" & vbTab
        strRTF &= rtf.RTF_BD(s & "Conduct Annual Review of Program", False, False)
        ' Only years 1, 3 and 5 are marked, so this milestone falls every other year.
        s = "Yr1 [x]" & vbTab & "Yr2 [ ]" & vbTab & "Yr3 [x]" & vbTab & "Yr4 [ ]" & vbTab & "Yr5 [x]" & vbTab
        strRTF &= rtf.RTF_BD(s & "Identify parties involved and/or responsible for P.E.", False, False)
        Return strRTF
    End Function

    'returns the milestone associated with the index from NPDESplanner
    Friend Function GetMS1_1(ByVal argIndex As Integer) As String

        ' A throwaway list rebuilds the same sequence the form shows, with "None" placed ahead of
        ' the milestones.
        Dim cbo As New ComboBox
        cbo.Items.Add("None")
        FillCBO1_1(cbo)

        ' Valid input runs from 1 to the item count, here 6. An argIndex of 1 returns "None", 2
        ' returns "1.A.1.a Establish funding" and 6 returns the last milestone. Zero, negatives
        ' and anything above 6 return an empty string.
        If (argIndex <= cbo.Items.Count And argIndex > 0) Then
            Return cbo.Items.Item(argIndex - 1)
        Else
            Return ""
        End If

    End Function

    '----------
    'MCM #1 BMP 2
    '----------
    'fill the combobox
    Friend Sub FillCBO1_2(ByVal cbo As ComboBox)

        'establish constants
        Const MS1 As String = "1.A.2."

        'these are the recommended milestones
        Const MS1A As String = "a Conduct SWAC Meetings"
        Const MS1B As String = "b Participate in KSA (KY Stormwater Assoc.)"
        Const MS1C As String = "c Implement Public Outreach Strategy"
        Const MS1D As String = "d Community Officials Activity"
        Const MS1E As String = "e Activity Related to Target Audience or Pollutant"
        Const MS1F As String = "f General Public Activity"

        '-----------
        'refresh the combo box
        '-----------
        With cbo.Items
            ' Same append rule as BMP 1. This list has six entries, so the lookup accepts 1 to 7.
            .Add(MS1 & MS1A)
            .Add(MS1 & MS1B)
            .Add(MS1 & MS1C)
            .Add(MS1 & MS1D)
            .Add(MS1 & MS1E)
            .Add(MS1 & MS1F)
        End With

    End Sub

    'returns milestone table info from NPDESplanner
    Friend Function GetMSTable1_2() As String
        Dim strRTF As String = ""
        Dim s As String

        'these are the recommended milestones
        Const c1 As String = "Conduct SWAC Meetings"
        Const c2 As String = "Participate in KSA (KY Stormwater Assoc.)"
        Const c3 As String = "Implement Public Outreach Strategy"
        Const c4 As String = "Community Officials Activity"
        Const c5 As String = "Activity Related to Target Audience or Pollutant"
        Const c6 As String = "General Public Activity"

        s = "Yr1 []" & vbTab & "Yr2 []" & vbTab & "Yr3 []" & vbTab & "Yr4 []" & vbTab & "Yr5 []" & vbTab
        strRTF = rtf.RTF_BD("MILESTONES", True, True)
        s = "Yr1 [x]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [x]" & vbTab & "Yr4 [x]" & vbTab & "Yr5 [x]" & vbTab
        ' Every row of this table is marked in all five years.
        strRTF &= rtf.RTF_BD(s & c1, False, False)
        s = "Yr1 [x]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [x]" & vbTab & "Yr4 [x]" & vbTab & "Yr5 [x]" & vbTab
        strRTF &= rtf.RTF_BD(s & c2, False, False)
        s = "Yr1 [x]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [x]" & vbTab & "Yr4 [x]" & vbTab & "Yr5 [x]" & vbTab
        strRTF &= rtf.RTF_BD(s & c3, False, False)
        s = "Yr1 [x]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [x]" & vbTab & "Yr4 [x]" & vbTab & "Yr5 [x]" & vbTab
        strRTF &= rtf.RTF_BD(s & c4, False, False)
        s = "Yr1 [x]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [x]" & vbTab & "Yr4 [x]" & vbTab & "Yr5 [x]" & vbTab
        strRTF &= rtf.RTF_BD(s & c5, False, False)
        s = "Yr1 [x]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [x]" & vbTab & "Yr4 [x]" & vbTab & "Yr5 [x]" & vbTab
        strRTF &= rtf.RTF_BD(s & c6, False, False)
        Return strRTF
    End Function

    'returns the milestone associated with the index from NPDESplanner
    Friend Function GetMS1_2(ByVal argIndex As Integer) As String

        Dim cbo As New ComboBox
        cbo.Items.Add("None")
        FillCBO1_2(cbo)
        ' An index of 1 gives "None" and 2 gives "1.A.2.a Conduct SWAC Meetings".
        If argIndex <= cbo.Items.Count And argIndex > 0 Then
            'return the list item (argIndex)
            Return cbo.Items.Item(argIndex - 1)
        Else
            Return ""
        End If

    End Function

    '----------
    'MCM #1 BMP 3
    '----------
    'fill the combobox
    Friend Sub FillCBO1_3(ByVal cbo As ComboBox)

        'establish constants
        Const MS1 As String = "1.B."

        'these are the recommended milestones
        Const MS1A As String = "1 Review of Available Guidance Materials"
        Const MS1B As String = "2 Utilize Available Guidance Materials"

        '-----------
        'refresh the combo box
        '-----------
        With cbo.Items
            ' Here the prefix ends in a dot and the milestones carry numbers instead of letters,
            ' which gives "1.B.1 Review of Available Guidance Materials".
            .Add(MS1 & MS1A)
            .Add(MS1 & MS1B)
        End With

    End Sub

    'returns milestone table info from NPDESplanner
    Friend Function GetMSTable1_3() As String
        Dim strRTF As String = ""
        Dim s As String

        'these are the recommended milestones
        Const c1 As String = "Review of Available Guidance Materials"
        Const c2 As String = "Utilize Available Guidance Materials"

        s = "Yr1 []" & vbTab & "Yr2 []" & vbTab & "Yr3 []" & vbTab & "Yr4 []" & vbTab & "Yr5 []" & vbTab
        strRTF = rtf.RTF_BD("MILESTONES", True, True)
        s = "Yr1 [x]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [x]" & vbTab & "Yr4 [x]" & vbTab & "Yr5 [x]" & vbTab
        ' Both rows are marked in all five years.
        strRTF &= rtf.RTF_BD(s & c1, False, False)
        s = "Yr1 [x]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [x]" & vbTab & "Yr4 [x]" & vbTab & "Yr5 [x]" & vbTab
        strRTF &= rtf.RTF_BD(s & c2, False, False)
        Return strRTF
    End Function

    'returns the milestone associated with the index from NPDESplanner
    Friend Function GetMS1_3(ByVal argIndex As Integer) As String

        Dim cbo As New ComboBox
        cbo.Items.Add("None")
        FillCBO1_3(cbo)
        ' Accepts 1 to 3, with 1 returning "None".
        If argIndex <= cbo.Items.Count And argIndex > 0 Then
            'return the list item (argIndex)
            Return cbo.Items.Item(argIndex - 1)
        Else
            Return ""
        End If

    End Function

    '----------
    'MCM #1 BMP 4
    '----------
    'fill the combobox
    Friend Sub FillCBO1_4(ByVal cbo As ComboBox)

        'establish constants
        Const MS4 As String = "1.C."

        'these are the recommended milestones
        Const MS4A As String = "1 Pollutant Determination Method"
        Const MS4B As String = "2 Assessment of data collected"
        Const MS4C As String = "3 Distribute Primary Pollutants Data"
        Const MS4D As String = "4 Prioritize Public Education Activities"

        '-----------
        'refresh the combo box
        '-----------
        With cbo.Items
            ' Entries read like "1.C.1 Pollutant Determination Method", appended in this order.
            .Add(MS4 & MS4A)
            .Add(MS4 & MS4B)
            .Add(MS4 & MS4C)
            .Add(MS4 & MS4D)
        End With

    End Sub

    'returns milestone table info from NPDESplanner
    Friend Function GetMSTable1_4() As String
        Dim strRTF As String = ""
        Dim s As String

        'these are the recommended milestones
        Const c1 As String = "Pollutant Determination Method"
        Const c2 As String = "Assessment of data collected"
        Const c3 As String = "Distribute Primary Pollutants Data"
        Const c4 As String = "Prioritize Public Education Activities"

        s = "Yr1 []" & vbTab & "Yr2 []" & vbTab & "Yr3 []" & vbTab & "Yr4 []" & vbTab & "Yr5 []" & vbTab
        strRTF = rtf.RTF_BD("MILESTONES", True, True)
        ' The first three rows are marked for year 1 only. The last row is marked in years 1, 3
        ' and 5.
        s = "Yr1 [x]" & vbTab & "Yr2 [ ]" & vbTab & "Yr3 [ ]" & vbTab & "Yr4 [ ]" & vbTab & "Yr5 [ ]" & vbTab
        strRTF &= rtf.RTF_BD(s & c1, False, False)
        s = "Yr1 [x]" & vbTab & "Yr2 [ ]" & vbTab & "Yr3 [ ]" & vbTab & "Yr4 [ ]" & vbTab & "Yr5 [ ]" & vbTab
        strRTF &= rtf.RTF_BD(s & c2, False, False)
        s = "Yr1 [x]" & vbTab & "Yr2 [ ]" & vbTab & "Yr3 [ ]" & vbTab & "Yr4 [ ]" & vbTab & "Yr5 [ ]" & vbTab
        strRTF &= rtf.RTF_BD(s & c3, False, False)
        s = "Yr1 [x]" & vbTab & "Yr2 [ ]" & vbTab & "Yr3 [x]" & vbTab & "Yr4 [ ]" & vbTab & "Yr5 [x]" & vbTab
        strRTF &= rtf.RTF_BD(s & c4, False, False)
        Return strRTF
    End Function

    'returns the milestone associated with the index from NPDESplanner
    Friend Function GetMS1_4(ByVal argIndex As Integer) As String

        Dim cbo As New ComboBox
        cbo.Items.Add("None")
        FillCBO1_4(cbo)
        ' Accepts 1 to 5, with 1 returning "None" and 5 returning "1.C.4 Prioritize Public
        ' Education Activities".
        If argIndex <= cbo.Items.Count And argIndex > 0 Then
            'return the list item (argIndex)
            Return cbo.Items.Item(argIndex - 1)
        Else
            Return ""
        End If

    End Function

    '----------
    'MCM #1 BMP 5
    '----------
    'fill the combobox
    Friend Sub FillCBO1_5(ByVal cbo As ComboBox)

        'establish constants
        Const MS1 As String = "1.D."

        'these are the recommended milestones
        Const MS1A As String = "1 Establish Means to Track Educational Outreach"

        '-----------
        'refresh the combo box
        '-----------
        With cbo.Items
            ' With a single milestone the lookup accepts only 1, which returns "None", and 2.
            .Add(MS1 & MS1A)
        End With

    End Sub

    'returns milestone table info from NPDESplanner
    Friend Function GetMSTable1_5() As String
        Dim strRTF As String = ""
        Dim s As String

        'these are the recommended milestones
        Const c1 As String = "Establish Means to Track Educational Outreach"

        s = "Yr1 []" & vbTab & "Yr2 []" & vbTab & "Yr3 []" & vbTab & "Yr4 []" & vbTab & "Yr5 []" & vbTab
        strRTF = rtf.RTF_BD("MILESTONES", True, True)
        s = "Yr1 [x]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [x]" & vbTab & "Yr4 [x]" & vbTab & "Yr5 [x]" & vbTab
        ' The one milestone is marked in all five years.
        strRTF &= rtf.RTF_BD(s & c1, False, False)
        Return strRTF
    End Function

    'returns the milestone associated with the index from NPDESplanner
    Friend Function GetMS1_5(ByVal argIndex As Integer) As String

        Dim cbo As New ComboBox
        cbo.Items.Add("None")
        FillCBO1_5(cbo)
        If argIndex <= cbo.Items.Count And argIndex > 0 Then
            'return the list item (argIndex)
            Return cbo.Items.Item(argIndex - 1)
        Else
            Return ""
        End If

    End Function

    '----------
    'MCM #1 BMP 6
    '----------
    'fill the combobox
    Friend Sub FillCBO1_6(ByVal cbo As ComboBox)

        'establish constants
        Const MS1 As String = "1.E."

        'these are the recommended milestones
        Const MS1A As String = "1 Maintain Public Education Activities"
        Const MS1B As String = "2 Evaluate Effectiveness of Program for MCM 1"

        '-----------
        'refresh the combo box
        '-----------
        With cbo.Items
            ' Appended in this order, so the maintain step sits at lookup index 2 and the
            ' evaluation at 3.
            .Add(MS1 & MS1A)
            .Add(MS1 & MS1B)
        End With

    End Sub

    'returns milestone table info from NPDESplanner
    Friend Function GetMSTable1_6() As String
        Dim strRTF As String = ""
        Dim s As String

        'these are the recommended milestones
        Const c1 As String = "Maintain Public Education Activities"
        Const c2 As String = "Evaluate Effectiveness of Program for MCM 1"

        s = "Yr1 []" & vbTab & "Yr2 []" & vbTab & "Yr3 []" & vbTab & "Yr4 []" & vbTab & "Yr5 []" & vbTab
        strRTF = rtf.RTF_BD("MILESTONES", True, True)
        s = "Yr1 [x]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [x]" & vbTab & "Yr4 [x]" & vbTab & "Yr5 [x]" & vbTab
        ' Both rows are marked in all five years.
        strRTF &= rtf.RTF_BD(s & c1, False, False)
        s = "Yr1 [x]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [x]" & vbTab & "Yr4 [x]" & vbTab & "Yr5 [x]" & vbTab
        strRTF &= rtf.RTF_BD(s & c2, False, False)
        Return strRTF
    End Function

    'returns the milestone associated with the index from NPDESplanner
    Friend Function GetMS1_6(ByVal argIndex As Integer) As String

        Dim cbo As New ComboBox
        cbo.Items.Add("None")
        FillCBO1_6(cbo)
        If argIndex <= cbo.Items.Count And argIndex > 0 Then
            'return the list item (argIndex)
            Return cbo.Items.Item(argIndex - 1)
        Else
            Return ""
        End If

    End Function

    '----------
    'GET MILESTONES
    '----------
    Friend Function GetMilestoneTable(ByVal argIndex As Integer) As String
        '--------------
        'This function will return the milestone frequency table
        '--------------
        Select Case argIndex
            ' The argument is the BMP number from 1 to 6, not a list position. Each case returns
            ' the table from the matching routine above.
            Case 1 'BMP 1 milestones
                Return GetMSTable1_1()
            Case 2 'BMP 2 milestones
                Return GetMSTable1_2()
            Case 3 'BMP 3 milestones
                Return GetMSTable1_3()
            Case 4 'BMP 4 milestones
                Return GetMSTable1_4()
            Case 5 'BMP 5 milestones
                Return GetMSTable1_5()
            Case 6 'BMP 6 milestones
                Return GetMSTable1_6()
            Case 7 'BMP 7 milestones
            Case 8 'BMP 8 milestones
            Case 9 'BMP 9 milestones
            Case 10 'BMP 10 milestones
            Case 11
            Case 12
        End Select
        ' Any number without a table, including zero and negatives, ends here with an empty
        ' string.
        Return ""

    End Function

    '----------
    'GET ASSOCIATED MILESTONE
    '----------
    Friend Function GetAssociatedMilestone(ByVal argBMP As Integer, ByVal argIndex As Integer) As String
        '--------------
        'This function will return the milestone associated with the array
        'index from NPDESplanner (argIndex)
        '--------------
        Select Case argBMP
            ' argBMP picks the BMP and argIndex is passed on unchanged, so the valid range of
            ' argIndex depends on the length of that BMP's list.
            Case 1 'BMP 1 milestones
                Return GetMS1_1(argIndex)
            Case 2 'BMP 2 milestones
                Return GetMS1_2(argIndex)
            Case 3 'BMP 3 milestones
                Return GetMS1_3(argIndex)
            Case 4 'BMP 4 milestones
                Return GetMS1_4(argIndex)
            Case 5 'BMP 5 milestones
                Return GetMS1_5(argIndex)
            Case 6 'BMP 6 milestones
                Return GetMS1_6(argIndex)
            Case 7 'BMP 7 milestones
            Case 8 'BMP 8 milestones
            Case 9 'BMP 9 milestones
            Case 10 'BMP 10 milestones
            Case 11
            Case 12
        End Select
        ' A BMP number with no lookup routine returns an empty string, the same result an
        ' out-of-range index gives inside each lookup.
        Return ""

    End Function


End Class
