Option Strict On
Option Explicit On


Namespace My

    Partial Friend Class MyApplication

        ''' <summary>
        ''' frmDesktop is the main window; a first argument of one of Form1's modes (manager,
        ''' ixtavik, support, pc; Form1.Startup.vb) starts the older Manager shell instead.
        ''' </summary>
        Protected Overrides Sub OnCreateMainForm()
            ' Lets OdbcConnection.GetSchema list an ODBC source's tables under Mono (003's OdbcMetaData).
            GPS2GIS.OdbcMetaData.Register()
            If CommandLineArgs.Count > 0 AndAlso Array.IndexOf({"manager", "ixtavik", "support", "pc"}, CommandLineArgs(0).ToLower) >= 0 Then
                Me.MainForm = Global.PrivoVia.Form1
            Else
                Me.MainForm = Global.PrivoVia.frmDesktop
            End If
        End Sub
    End Class
End Namespace
