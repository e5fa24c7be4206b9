Namespace My

    ' The program starts with Form1, which takes its report folder from the command line.
    Partial Friend Class MyApplication

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.GarraNo.Form1
        End Sub
    End Class
End Namespace
