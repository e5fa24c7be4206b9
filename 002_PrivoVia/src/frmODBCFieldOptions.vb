''' <summary>
''' The kinds of pick option a column can carry in the field-options table (GsGoFieldOptions).
''' </summary>
Friend Enum enuFieldOpts
    none = 0
    pickfile = 1
    pickfolder = 2
    pickstreet = 3
    pickintersection = 4
    pickaddress = 5
    list = 6
    getlocation = 7
    comment = 8
    pickdate = 9
End Enum

''' <summary>
''' Edits one column's pick option and alias. The caller fills fOption, the radio button, txtList
''' and txtAlias from the stored option, shows the dialog, and on OK turns fOption (and txtList for
''' a list) back into the stored token. Cancel stays True unless OK closes the dialog.
''' </summary>
Friend Class frmODBCFieldOptions

    Private m_Cancel As Boolean = True

    ''' <summary>The chosen option. A click on a radio button sets it; OK keeps it.</summary>
    Friend fOption As enuFieldOpts = enuFieldOpts.none

    Friend ReadOnly Property Cancel() As Boolean
        Get
            Return m_Cancel
        End Get
    End Property

    ''' <summary>
    ''' Names the column the options belong to and its alias. argType is the kind of value the
    ''' caller edits ("list" for a pick list).
    ''' </summary>
    Friend Sub SetColumn(ByVal argColumn As String, ByVal argType As String, ByVal argAlias As String)
        lblColumn.Text = "Column: " & argColumn & " (" & argType & ")"
        Me.Text = "Field Options - " & argColumn
        txtAlias.Text = argAlias
    End Sub

    Private Function OptionButton(ByVal argOption As enuFieldOpts) As RadioButton
        Select Case argOption
            Case enuFieldOpts.pickfile : Return RadioButton7
            Case enuFieldOpts.pickfolder : Return RadioButton2
            Case enuFieldOpts.pickstreet : Return RadioButton3
            Case enuFieldOpts.pickintersection : Return RadioButton4
            Case enuFieldOpts.pickaddress : Return RadioButton5
            Case enuFieldOpts.list : Return RadioButton6
            Case enuFieldOpts.getlocation : Return RadioButton8
            Case enuFieldOpts.comment : Return RadioButton9
            Case enuFieldOpts.pickdate : Return RadioButton10
            Case Else : Return RadioButton1
        End Select
    End Function

    ''' <summary>
    ''' The callers check RadioButton7 both for no option and for a file pick; the button shown is
    ''' the one of the option fOption holds.
    ''' </summary>
    Private Sub frmODBCFieldOptions_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        OptionButton(fOption).Checked = True
        txtList.Enabled = (fOption = enuFieldOpts.list)
    End Sub

    Private Sub RadioButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RadioButton1.Click, RadioButton2.Click, RadioButton3.Click, RadioButton4.Click, RadioButton5.Click, RadioButton6.Click, RadioButton7.Click, RadioButton8.Click, RadioButton9.Click, RadioButton10.Click
        For Each opt As enuFieldOpts In [Enum].GetValues(GetType(enuFieldOpts))
            If OptionButton(opt) Is sender Then fOption = opt
        Next
        txtList.Enabled = (fOption = enuFieldOpts.list)
    End Sub

    Private Sub butOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butOK.Click
        m_Cancel = False
        Me.Close()
    End Sub

    Private Sub butCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butCancel.Click
        m_Cancel = True
        Me.Close()
    End Sub

End Class
