''' <summary>
''' Answers the modal dialogs a step of the Data Manager opens, as a user would: a WinForms timer,
''' which ticks inside the dialog's own message loop, hands the first visible open form that
''' matches to the answer, once.
''' </summary>
Friend Module Ui

    Friend Sub Answer(ByVal argMatch As Func(Of Form, Boolean), ByVal argAnswer As Action(Of Form))
        Dim tm As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler tm.Tick, Sub(s, e)
                                Dim f As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.Visible AndAlso argMatch(x))
                                If f Is Nothing Then Exit Sub
                                tm.Stop()
                                tm.Dispose()
                                argAnswer(f)
                            End Sub
        tm.Start()
    End Sub

    Friend Sub Answer(Of T As Form)(ByVal argAnswer As Action(Of T))
        Answer(Function(f) TypeOf f Is T, Sub(f) argAnswer(DirectCast(f, T)))
    End Sub

    ''' <summary>Closes the next message box (MsgBox), as its OK button would.</summary>
    Friend Sub CloseMessageBox()
        Answer(Function(f) f.GetType.Name = "MessageBoxForm", Sub(f) f.Close())
    End Sub

    ''' <summary>Selects the list item with that text, as a click on it does.</summary>
    Friend Sub Pick(ByVal argList As ListView, ByVal argText As String)
        argList.Items.Cast(Of ListViewItem).First(Function(i) i.Text = argText).Selected = True
    End Sub

End Module
