''' <summary>
''' Supplies fixed milestone data for a single group, 8.A, using one fill method, one table method
''' and one lookup method that share the same six labels. GetMilestoneTable and
''' GetAssociatedMilestone give a result only for group number 1; every other number returns an
''' empty string.
''' </summary>
Public Class clsMSBMP8
    Dim rtf As New clsRTF

    'BMP8_1
    Friend Sub FillCBO8_1(ByVal cbo As ComboBox)
        ' Six items, 8.A.1 to 8.A.6, appended after whatever the combo already holds.
        Dim ciNum As String = "8.A."
        Dim l1, l2, l3, l4, l5, l6 As String
        ' Keep these labels identical to those in GetMSTable8_1, in the same order.
        l1 = "Determine Annual Need for Minimum Compliance MCM 1-7"
        l2 = "Determine Need for Maintenance of MS4 Infrastructure"
        l3 = "Determine O&M Equipment List for MS4"
        l4 = "Develop Annual Budget Extended Over Permit Term"
        l5 = "Request Obligation of Funds from Community to Fund Program"
        l6 = "Encourage Establishment of Dedicated Funding Mechanism"

        With cbo.Items
            .Add(ciNum & "1 " & l1)
            .Add(ciNum & "2 " & l2)
            .Add(ciNum & "3 " & l3)
            .Add(ciNum & "4 " & l4)
            .Add(ciNum & "5 " & l5)
            .Add(ciNum & "6 " & l6)
        End With
    End Sub
    Friend Function GetMSTable8_1() As String
        Dim s As String = ""
        Dim l1, l2, l3, l4, l5, l6 As String
        l1 = "Determine Annual Need for Minimum Compliance MCM 1-7"
        l2 = "Determine Need for Maintenance of MS4 Infrastructure"
        l3 = "Determine O&M Equipment List for MS4"
        l4 = "Develop Annual Budget Extended Over Permit Term"
        l5 = "Request Obligation of Funds from Community to Fund Program"
        l6 = "Encourage Establishment of Dedicated Funding Mechanism"

        Dim header As String = "Yr1 []" & vbTab & "Yr2 []" & vbTab & "Yr3 []" & vbTab & "Yr4 []" & vbTab & "Yr5 []" & vbTab

        s = rtf.RTF_BD("MILESTONES", True, True)

        ' The first four rows tick Yr1 and Yr4 only; 8.A.5 and 8.A.6 tick all five years.
        header = "Yr1 [x]" & vbTab & "Yr2 [ ]" & vbTab & "Yr3 [ ]" & vbTab & "Yr4 [x]" & vbTab & "Yr5 [ ]" & vbTab
        s = s & rtf.RTF_BD(header & l1, False, False)
        header = "Yr1 [x]" & vbTab & "Yr2 [ ]" & vbTab & "Yr3 [ ]" & vbTab & "Yr4 [x]" & vbTab & "Yr5 [ ]" & vbTab
        s = s & rtf.RTF_BD(header & l2, False, False)
        header = "Yr1 [x]" & vbTab & "Yr2 [ ]" & vbTab & "Yr3 [ ]" & vbTab & "Yr4 [x]" & vbTab & "Yr5 [ ]" & vbTab
        s = s & rtf.RTF_BD(header & l3, False, False)
        header = "Yr1 [x]" & vbTab & "Yr2 [ ]" & vbTab & "Yr3 [ ]" & vbTab & "Yr4 [x]" & vbTab & "Yr5 [ ]" & vbTab
        s = s & rtf.RTF_BD(header & l4, False, False)
        header = "Yr1 [x]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [x]" & vbTab & "Yr4 [x]" & vbTab & "Yr5 [x]" & vbTab
        s = s & rtf.RTF_BD(header & l5, False, False)
        header = "Yr1 [x]" & vbTab & "Yr2 [x]" & vbTab & "Yr3 [x]" & vbTab & "Yr4 [x]" & vbTab & "Yr5 [x]" & vbTab
        s = s & rtf.RTF_BD(header & l6, False, False)


        Return s
    End Function
    ''' <summary>
    ''' Valid positions are 1 to 7: 1 gives "None" and 7 gives "8.A.6 Encourage Establishment of
    ''' Dedicated Funding Mechanism".
    ''' </summary>
    Friend Function GetMS8_1(ByVal argIndex As Integer) As String
        Dim cbo As New ComboBox

        'Convert index to selected index, first item is 'none'
        cbo.Items.Add("None")
        FillCBO8_1(cbo)

        If argIndex <= cbo.Items.Count Then
            Return cbo.Items(argIndex - 1)
        End If

        Return ""

    End Function

    ''' <summary>
    ''' Only 1 returns a table; Cases 2 to 12 have no body and fall through to the empty string.
    ''' </summary>
    Friend Function GetMilestoneTable(ByVal argIndex As Integer) As String

        Select Case argIndex
            Case 1 : Return GetMSTable8_1()
            Case 2

            Case 3

            Case 4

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
    ''' Group 1 passes argIndex unchanged to GetMS8_1; for example (1, 5) returns "8.A.4 Develop
    ''' Annual Budget Extended Over Permit Term". Any other group returns an empty string.
    ''' </summary>
    Friend Function GetAssociatedMilestone(ByVal argBMP As Integer, ByVal argIndex As Integer) As String

        Select Case argBMP
            Case 1 : Return GetMS8_1(argIndex)
            Case 2

            Case 3

            Case 4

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
