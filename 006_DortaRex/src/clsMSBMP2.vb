''' <summary>
''' Milestones for MCM 2, BMPs 1 to 5, laid out like the MCM 1 class: fill, table and lookup
''' routines for each BMP, plus two dispatchers.
''' </summary>
Public Class clsMSBMP2
    ''' <summary>
    ''' One instance formats every table this object builds.
    ''' </summary>
    Private rtf As New clsRTF()

    '----------
    'MCM #2 BMP 1
    '----------
    'fill the combobox
    Friend Sub FillCBO2_1(ByVal cbo As ComboBox)

        'establish constants
        Const MS1 As String = "2.A."

        'these are the recommended milestones
        Const MS1A As String = "1 Develop Potential List of Public Involvement"
        Const MS1B As String = "2 Conduct Annual Public Involvement Activities"
        Const MS1C As String = "3 Establish a Stormwater Advisory Committee (SWAC)"
        Const MS1D As String = "4 Hold SWAC Meetings"
        Const MS1E As String = "5 Participate in Community Events"

        '-----------
        'refresh the combo box
        '-----------
        With cbo.Items
            ' Appended in this order, so the lookup positions follow it. Clear the list before
            ' filling or the entries repeat. Entries read like "2.A.1 Develop Potential List of
            ' Public Involvement".
            .Add(MS1 & MS1A)
            .Add(MS1 & MS1B)
            .Add(MS1 & MS1C)
            .Add(MS1 & MS1D)
            .Add(MS1 & MS1E)
        End With

    End Sub

    'returns milestone table info from NPDESplanner
    Friend Function GetMSTable2_1() As String
        Dim strRTF As String = ""
        Dim s As String

        'these are the recommended milestones
        Const c1 As String = "Develop Potential List of Public Involvement"
        Const c2 As String = "Conduct Annual Public Involvement Activities"
        Const c3 As String = "Establish a Stormwater Advisory Committee (SWAC)"
        Const c4 As String = "Hold SWAC Meetings"
        Const c5 As String = "Participate in Community Events"

        s = "Yr1 []" & vbTab & "Yr2 []" & vbTab & "Yr3 []" & vbTab & "Yr4 []" & vbTab & "Yr5 []" & vbTab
        ' The heading row is the only one passed True, True. Later rows carry five year cells,
        ' then the label after a tab.
        strRTF = rtf.RTF_BD("MILESTONES", True, True)
        s = "Yr1 [x]" & vbTab & "Yr2 [ ]" & vbTab & "Yr3 [x]" & vbTab & "Yr4 [ ]" & vbTab & "Yr5 [x]" & vbTab
        ' An [x] marks a year in which the milestone applies, and this row is marked in years 1, 3
        ' and 5 only. The labels are separate constants from the pick list, so a rename must be
        ' made in both.
        strRTF &= rtf.RTF_BD(s & c1, False, False)
        s = "Yr1 [x]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [x]" & vbTab & "Yr4 [x]" & vbTab & "Yr5 [x]" & vbTab
        strRTF &= rtf.RTF_BD(s & c2, False, False)
        s = "Yr1 [x]" & vbTab & "Yr2 [ ]" & vbTab & "Yr3 [ ]" & vbTab & "Yr4 [ ]" & vbTab & "Yr5 [ ]" & vbTab
        ' Setting up the committee is marked for year 1 only, while the meetings on the next row
        ' run all five years.
        strRTF &= rtf.RTF_BD(s & c3, False, False)
        s = "Yr1 [x]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [x]" & vbTab & "Yr4 [x]" & vbTab & "Yr5 [x]" & vbTab
        strRTF &= rtf.RTF_BD(s & c4, False, False)
        s = "Yr1 [x]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [x]" & vbTab & "Yr4 [x]" & vbTab & "Yr5 [x]" & vbTab
        strRTF &= rtf.RTF_BD(s & c5, False, False)
        Return strRTF
    End Function

    'returns the milestone associated with the index from NPDESplanner
    Friend Function GetMS2_1(ByVal argIndex As Integer) As String

        ' Rebuilds the list with "None" at position 0, ahead of the milestones.
        Dim cbo As New ComboBox
        cbo.Items.Add("None")
        FillCBO2_1(cbo)
        ' Accepts 1 to 6. An index of 1 returns "None", 2 returns "2.A.1 Develop Potential List of
        ' Public Involvement", and anything else returns an empty string.
        If argIndex <= cbo.Items.Count And argIndex > 0 Then
            'return the list item (argIndex)
            Return cbo.Items.Item(argIndex - 1)
        Else
            Return ""
        End If

    End Function

    '----------
    'MCM #2 BMP 2
    '----------
    'fill the combobox
    Friend Sub FillCBO2_2(ByVal cbo As ComboBox)

        'establish constants
        Const MS1 As String = "2.B."

        'these are the recommended milestones
        Const MS1A As String = "1 Develop List of Possible Volunteer Activities"
        Const MS1B As String = "2 Identify Potential Sources of Volunteers"

        '-----------
        'refresh the combo box
        '-----------
        With cbo.Items
            ' Appended in this order, giving lookup indexes 2 and 3 for the two milestones.
            .Add(MS1 & MS1A)
            .Add(MS1 & MS1B)
        End With

    End Sub

    'returns milestone table info from NPDESplanner
    Friend Function GetMSTable2_2() As String
        Dim strRTF As String = ""
        Dim s As String

        'these are the recommended milestones
        Const c1 As String = "Develop List of Possible Volunteer Activities"
        Const c2 As String = "Identify Potential Sources of Volunteers"

        s = "Yr1 []" & vbTab & "Yr2 []" & vbTab & "Yr3 []" & vbTab & "Yr4 []" & vbTab & "Yr5 []" & vbTab
        strRTF = rtf.RTF_BD("MILESTONES", True, True)
        ' Both rows are marked in years 1, 2 and 4 and left open in years 3 and 5.
        s = "Yr1 [x]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [ ]" & vbTab & "Yr4 [x]" & vbTab & "Yr5 [ ]" & vbTab
        strRTF &= rtf.RTF_BD(s & c1, False, False)
        s = "Yr1 [x]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [ ]" & vbTab & "Yr4 [x]" & vbTab & "Yr5 [ ]" & vbTab
        strRTF &= rtf.RTF_BD(s & c2, False, False)
        Return strRTF
    End Function

    'returns the milestone associated with the index from NPDESplanner
    Friend Function GetMS2_2(ByVal argIndex As Integer) As String

        Dim cbo As New ComboBox
        cbo.Items.Add("None")
        FillCBO2_2(cbo)
        ' Accepts 1 to 3, with 1 returning "None".
        If argIndex <= cbo.Items.Count And argIndex > 0 Then
            'return the list item (argIndex)
            Return cbo.Items.Item(argIndex - 1)
        Else
            Return ""
        End If

    End Function

    '----------
    'MCM #2 BMP 3
    '----------
    'fill the combobox
    Friend Sub FillCBO2_3(ByVal cbo As ComboBox)

        'establish constants
        Const MS1 As String = "2.C."

        'these are the recommended milestones
        Const MS1A As String = "1 Develop Public Notice Protocol"
        Const MS1B As String = "2 Implement Public Notice Protocol"
        Const MS1C As String = "3 Provide Public Notice for MCM 3 Activities"

        '-----------
        'refresh the combo box
        '-----------
        With cbo.Items
            ' Develop, implement, then notice for MCM 3 activities; lookup indexes 2 to 4 follow
            ' this order.
            .Add(MS1 & MS1A)
            .Add(MS1 & MS1B)
            .Add(MS1 & MS1C)
        End With

    End Sub

    'returns milestone table info from NPDESplanner
    Friend Function GetMSTable2_3() As String
        Dim strRTF As String = ""
        Dim s As String

        'these are the recommended milestones
        Const c1 As String = "Develop Public Notice Protocol"
        Const c2 As String = "Implement Public Notice Protocol"
        Const c3 As String = "Provide Public Notice for MCM 3 Activities"

        s = "Yr1 []" & vbTab & "Yr2 []" & vbTab & "Yr3 []" & vbTab & "Yr4 []" & vbTab & "Yr5 []" & vbTab
        strRTF = rtf.RTF_BD("MILESTONES", True, True)
        ' All three milestones are marked for year 1 only.
        s = "Yr1 [x]" & vbTab & "Yr2 [ ]" & vbTab & "Yr3 [ ]" & vbTab & "Yr4 [ ]" & vbTab & "Yr5 [ ]" & vbTab
        strRTF &= rtf.RTF_BD(s & c1, False, False)
        s = "Yr1 [x]" & vbTab & "Yr2 [ ]" & vbTab & "Yr3 [ ]" & vbTab & "Yr4 [ ]" & vbTab & "Yr5 [ ]" & vbTab
        strRTF &= rtf.RTF_BD(s & c2, False, False)
        s = "Yr1 [x]" & vbTab & "Yr2 [ ]" & vbTab & "Yr3 [ ]" & vbTab & "Yr4 [ ]" & vbTab & "Yr5 [ ]" & vbTab
        strRTF &= rtf.RTF_BD(s & c3, False, False)
        Return strRTF
    End Function

    'returns the milestone associated with the index from NPDESplanner
    Friend Function GetMS2_3(ByVal argIndex As Integer) As String

        Dim cbo As New ComboBox
        cbo.Items.Add("None")
        FillCBO2_3(cbo)
        ' Accepts 1 to 4, with 1 returning "None".
        If argIndex <= cbo.Items.Count And argIndex > 0 Then
            'return the list item (argIndex)
            Return cbo.Items.Item(argIndex - 1)
        Else
            Return ""
        End If

    End Function

    '----------
    'MCM #2 BMP 4
    '----------
    'fill the combobox
    Friend Sub FillCBO2_4(ByVal cbo As ComboBox)

        'establish constants
        Const MS1 As String = "2.D."

        'these are the recommended milestones
        Const MS1A As String = "1 Establish Means to Measure Public Involvement Activities"

        '-----------
        'refresh the combo box
        '-----------
        With cbo.Items
            ' With a single milestone the lookup accepts only 1, which returns "None", and 2.
            .Add(MS1 & MS1A)
        End With

    End Sub

    'returns milestone table info from NPDESplanner
    Friend Function GetMSTable2_4() As String
        Dim strRTF As String = ""
        Dim s As String

        'these are the recommended milestones
        Const c1 As String = "Establish Means to Measure Public Involvement Activities"

        s = "Yr1 []" & vbTab & "Yr2 []" & vbTab & "Yr3 []" & vbTab & "Yr4 []" & vbTab & "Yr5 []" & vbTab
        strRTF = rtf.RTF_BD("MILESTONES", True, True)
        ' The one milestone is marked in all five years.
        s = "Yr1 [x]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [x]" & vbTab & "Yr4 [x]" & vbTab & "Yr5 [x]" & vbTab
        strRTF &= rtf.RTF_BD(s & c1, False, False)
        Return strRTF
    End Function

    'returns the milestone associated with the index from NPDESplanner
    Friend Function GetMS2_4(ByVal argIndex As Integer) As String

        Dim cbo As New ComboBox
        cbo.Items.Add("None")
        FillCBO2_4(cbo)
        If argIndex <= cbo.Items.Count And argIndex > 0 Then
            'return the list item (argIndex)
            Return cbo.Items.Item(argIndex - 1)
        Else
            Return ""
        End If

    End Function

    '----------
    'MCM #2 BMP 5
    '----------
    'fill the combobox
    Friend Sub FillCBO2_5(ByVal cbo As ComboBox)

        'establish constants
        Const MS1 As String = "2.E."

        'these are the recommended milestones
        Const MS1A As String = "1 Track Public Involvement Activities"
        Const MS1B As String = "2 Evaluate Effectiveness of Program for MCM 2"

        '-----------
        'refresh the combo box
        '-----------
        With cbo.Items
            ' Tracking comes before the evaluation, at lookup indexes 2 and 3.
            .Add(MS1 & MS1A)
            .Add(MS1 & MS1B)
        End With

    End Sub

    'returns milestone table info from NPDESplanner
    Friend Function GetMSTable2_5() As String
        Dim strRTF As String = ""
        Dim s As String

        'these are the recommended milestones
        Const c1 As String = "Track Public Involvement Activities"
        Const c2 As String = "Evaluate Effectiveness of Program for MCM 2"

        s = "Yr1 []" & vbTab & "Yr2 []" & vbTab & "Yr3 []" & vbTab & "Yr4 []" & vbTab & "Yr5 []" & vbTab
        strRTF = rtf.RTF_BD("MILESTONES", True, True)
        ' Both rows are marked in all five years.
        s = "Yr1 [x]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [x]" & vbTab & "Yr4 [x]" & vbTab & "Yr5 [x]" & vbTab
        strRTF &= rtf.RTF_BD(s & c1, False, False)
        s = "Yr1 [x]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [x]" & vbTab & "Yr4 [x]" & vbTab & "Yr5 [x]" & vbTab
        strRTF &= rtf.RTF_BD(s & c2, False, False)
        Return strRTF
    End Function

    'returns the milestone associated with the index from NPDESplanner
    Friend Function GetMS2_5(ByVal argIndex As Integer) As String

        Dim cbo As New ComboBox
        cbo.Items.Add("None")
        FillCBO2_5(cbo)
        ' Accepts 1 to 3, with 1 returning "None".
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
            ' argIndex is the BMP number from 1 to 5. Numbers from 6 up, and anything below 1,
            ' reach the empty-string return after the Select.
            Case 1 'BMP 1 milestones
                Return GetMSTable2_1()
            Case 2 'BMP 2 milestones
                Return GetMSTable2_2()
            Case 3 'BMP 3 milestones
                Return GetMSTable2_3()
            Case 4 'BMP 4 milestones
                Return GetMSTable2_4()
            Case 5 'BMP 5 milestones
                Return GetMSTable2_5()
            Case 6 'BMP 6 milestones
            Case 7 'BMP 7 milestones
            Case 8 'BMP 8 milestones
            Case 9 'BMP 9 milestones
            Case 10 'BMP 10 milestones
            Case 11
            Case 12
        End Select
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
            ' argBMP picks the BMP and argIndex passes through unchanged. Its valid range is 1 to
            ' one more than that BMP's milestone count.
            Case 1 'BMP 1 milestones
                Return GetMS2_1(argIndex)
            Case 2 'BMP 2 milestones
                Return GetMS2_2(argIndex)
            Case 3 'BMP 3 milestones
                Return GetMS2_3(argIndex)
            Case 4 'BMP 4 milestones
                Return GetMS2_4(argIndex)
            Case 5 'BMP 5 milestones
                Return GetMS2_5(argIndex)
            Case 6 'BMP 6 milestones
            Case 7 'BMP 7 milestones
            Case 8 'BMP 8 milestones
            Case 9 'BMP 9 milestones
            Case 10 'BMP 10 milestones
            Case 11
            Case 12
        End Select
        ' A BMP number with no lookup routine returns an empty string, as an out-of-range index
        ' does inside each lookup.
        Return ""

    End Function

End Class
