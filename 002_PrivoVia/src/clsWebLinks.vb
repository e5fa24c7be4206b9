''' <summary>
''' Opens a map site in the system's default handler at a given point. Both methods put latitude and
''' longitude into the site's query string and start the address through the shell. Any exception is
''' caught and dropped, so the caller gets no sign that nothing opened.
''' </summary>
Public Class clsWebLinks
    Friend Sub GoogleMaps(argLat As Double, argLong As Double)
        Try
            Dim webAddress As String = ""
            Try
                webAddress = "http://maps.google.com/maps?q="

                ' Invariant culture keeps a dot as the decimal mark, so 51.5 and -0.12 become
                ' "51.5,-0.12" even where the system writes decimals with commas.
                webAddress = webAddress & argLat.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & argLong.ToString(System.Globalization.CultureInfo.InvariantCulture)
                Dim proc As New System.Diagnostics.Process

                ' Shell execute lets the system open the URL in its registered browser.
                proc.StartInfo.UseShellExecute = True
                proc.StartInfo.FileName = webAddress

                proc.Start()
            Catch ex As System.Exception
                Exit Sub
            End Try
        Catch ex As System.Exception
            Exit Sub
        End Try
    End Sub
    Friend Sub MapQuest(argLat As Double, argLong As Double)
        Dim webAddress As String = ""
        webAddress = "http://mapq.st/?center="
        webAddress = webAddress & argLat.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & argLong.ToString(System.Globalization.CultureInfo.InvariantCulture)
        Dim proc As New System.Diagnostics.Process
        proc.StartInfo.UseShellExecute = True
        proc.StartInfo.FileName = webAddress
        Try
            proc.Start()
        Catch ex As System.Exception
        End Try
    End Sub
End Class
