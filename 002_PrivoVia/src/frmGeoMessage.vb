''' <summary>
''' Fills a pair of date pickers from a preset range chosen in a combo box. On load the first preset
''' is selected, and the resulting selection change runs the handler that sets the first range. That
''' handler locks both pickers and works out a start and end date from today for the chosen preset.
''' It then writes those dates into dtFrom and dtTo. Only the Custom preset unlocks the pickers and
''' leaves their values as they are.
''' </summary>
Public Class frmGeoMessage

    Private Sub frmGeoMessage_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Changing the index raises ComboBox1_SelectedIndexChanged, so the pickers get their first
        ' range without a separate call.
        ComboBox1.SelectedIndex = 0

    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged

        Dim dateStart, dateEnd As Date
        Dim dCurrentMonth As Integer = DateTime.Now.Month
        Dim dNextMonth As Integer = dCurrentMonth + 1
        Dim dPreviousMonth As Integer = dCurrentMonth - 1

        ' January's previous month wraps to 12, and Last Month then takes it from the prior year,
        ' e.g. in January 2024 it gives December 1 to 31 of 2023.
        If dPreviousMonth = 0 Then
            dPreviousMonth = 12
        End If

        If dNextMonth > 12 Then
            dNextMonth = 1
        End If

        Dim dDay As Integer = DateTime.Now.Day
        Dim dYear As Integer = DateTime.Now.Year
        Dim dDate As Date = DateTime.Today


        ' Every preset locks the pickers; only Custom unlocks them below.
        dtTo.Enabled = False
        dtFrom.Enabled = False


        Select Case ComboBox1.Text
            Case "Last 30 Days"
                dateEnd = dDate
                ' e.g. on March 31 this gives March 1 through March 31.
                dateStart = DateAdd(DateInterval.Day, -30, dDate)

            Case "This Month"
                dateStart = New Date(dYear, dCurrentMonth, 1)
                dateEnd = New Date(dYear, dCurrentMonth, Date.DaysInMonth(dYear, dCurrentMonth))

            Case "This Year to Date"
                ' The start date is built as a month/day/year string and converted implicitly to a
                ' Date.
                dateStart = "1/1/" & dYear
                dateEnd = dDate

            Case "Last Year"
                dateStart = New Date(dYear - 1, 1, 1)
                dateEnd = New Date(dYear - 1, 12, 31)

            Case "Last Month"

                If dPreviousMonth = 12 Then
                    dateStart = New Date(dYear - 1, dPreviousMonth, 1)
                    dateEnd = New Date(dYear - 1, dPreviousMonth, Date.DaysInMonth(dYear - 1, dPreviousMonth))

                Else
                    dateStart = New Date(dYear, dPreviousMonth, 1)
                    dateEnd = New Date(dYear, dPreviousMonth, Date.DaysInMonth(dYear, dPreviousMonth))
                End If

            Case "This Quarter"

                ' Subtracting one makes the month zero-based, so each group of three maps to one
                ' quarter; e.g. May gives 4, which is Q2 (April 1 to June 30).
                Select Case dCurrentMonth - 1

                    Case 0, 1, 2 'Q1
                        dateStart = "1/1/" & dYear
                        dateEnd = New Date(dYear, 3, 31)

                    Case 3, 4, 5 'Q2
                        dateStart = New Date(dYear, 4, 1)
                        dateEnd = New Date(dYear, 6, 30)

                    Case 6, 7, 8 'Q3
                        dateStart = New Date(dYear, 7, 1)
                        dateEnd = New Date(dYear, 9, 30)

                    Case 9, 10, 11 'Q4
                        dateStart = New Date(dYear, 10, 1)
                        dateEnd = New Date(dYear, 12, 31)

                End Select

            Case "Last Quarter"

                ' This uses the same zero-based month shifted one quarter back; January to March
                ' give October 1 to December 31 of the prior year.
                Select Case dCurrentMonth - 1

                    Case 3, 4, 5 'Q1
                        dateStart = "1/1/" & dYear
                        dateEnd = New Date(dYear, 3, 31)

                    Case 6, 7, 8 'Q2
                        dateStart = New Date(dYear, 4, 1)
                        dateEnd = New Date(dYear, 6, 30)

                    Case 9, 10, 11 'Q3
                        dateStart = New Date(dYear, 7, 1)
                        dateEnd = New Date(dYear, 9, 30)

                    Case 0, 1, 2 'Q4
                        dateStart = New Date(dYear - 1, 10, 1)
                        dateEnd = New Date(dYear - 1, 12, 31)

                End Select

            Case "Custom"
                dtTo.Enabled = True
                dtFrom.Enabled = True
                ' Leaving here keeps the user's current picker values rather than overwriting
                ' them.
                Exit Sub
        End Select

        dtFrom.Value = dateStart
        dtTo.Value = dateEnd

    End Sub


    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        Me.Close()

    End Sub
End Class
