''' <summary>
''' The date dialog of frmEditFeature's option buttons. For a next_insp field SetDate gets the
''' feature's inspection frequency (insp_freq) and proposes the next inspection date: today plus
''' that interval, with the intervals clsAutoProcess.UpdateNextInspDate uses. For a pickdate field
''' the frequency is empty and the caller hides CheckBox1, TextBox1 and Label1; the field's own date
''' (or today) is proposed. CheckBox1 tells whether the chosen date is past due, which the caller
''' shows in red. Cancel stays True unless OK is pressed.
''' </summary>
Public Class frmSetInspDate

    Public Cancel As Boolean = True

    ''' <summary>
    ''' argFreq: Weekly, 2-Weeks, Monthly, 2-Months, Quarterly, 6-Months, Yearly, 2-Years or 5-Years
    ''' (any case; another non-empty value counts as Monthly, as in UpdateNextInspDate). argDate:
    ''' the field's current text, used when there is no frequency.
    ''' </summary>
    Public Sub SetDate(ByVal argFreq As String, ByVal argDate As String)
        Dim dNext As Date = Date.Today
        TextBox1.Text = argFreq
        If argFreq <> "" Then
            Select Case argFreq.ToLower
                Case "weekly"
                    dNext = DateAdd(DateInterval.Day, 7, dNext)
                Case "2-weeks"
                    dNext = DateAdd(DateInterval.Day, 14, dNext)
                Case "monthly"
                    dNext = DateAdd(DateInterval.Month, 1, dNext)
                Case "2-months"
                    dNext = DateAdd(DateInterval.Month, 2, dNext)
                Case "quarterly"
                    dNext = DateAdd(DateInterval.Month, 3, dNext)
                Case "6-months"
                    dNext = DateAdd(DateInterval.Month, 6, dNext)
                Case "yearly"
                    dNext = DateAdd(DateInterval.Year, 1, dNext)
                Case "2-years"
                    dNext = DateAdd(DateInterval.Year, 2, dNext)
                Case "5-years"
                    dNext = DateAdd(DateInterval.Year, 5, dNext)
                Case Else
                    dNext = DateAdd(DateInterval.Month, 1, dNext)
            End Select
        ElseIf IsDate(argDate) Then
            dNext = CDate(argDate)
        End If
        DateTimePicker1.Value = dNext
        CheckBox1.Checked = DateTimePicker1.Value.Date < Date.Today
    End Sub

    Private Sub DateTimePicker1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker1.ValueChanged
        CheckBox1.Checked = DateTimePicker1.Value.Date < Date.Today
    End Sub

    Private Sub butOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOK.Click
        Cancel = False
        Me.Close()
    End Sub

    Private Sub butCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCancel.Click
        Cancel = True
        Me.Close()
    End Sub

End Class

''' <summary>
''' frmSetInspDate's date box. The editor reads its Text after the dialog has closed; Mono's
''' DateTimePicker then gives "" (its window is gone), so the box gives its date in its short
''' format instead.
''' </summary>
Public Class SetInspDatePicker
    Inherits DateTimePicker

    Public Overrides Property Text() As String
        Get
            Dim s As String = MyBase.Text
            If s = "" Then s = Value.ToShortDateString
            Return s
        End Get
        Set(ByVal value As String)
            MyBase.Text = value
        End Set
    End Property

End Class
