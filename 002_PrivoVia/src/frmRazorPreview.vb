' Turns a print-layout DataSet into an HTML page and shows it for printing. GetPrintValues fills
' each field row's value from the shared g_LinkObject.DS lookup. RazorPreview optionally adds
' photo and map sections from files in _Temp\Printing under g_RootData, nests rows, columns and
' fields into HTML, and renders that through the Custom.cshtml Razor template into WebBrowser1.
' Row 0 of table 3 holds the settings: the title in column 0, the photo flag in column 1 and an
' optional map flag in column 2.
Imports System.IO
Imports System.Net

Friend Class frmRazorPreview

#Region "Internal Functions"
    ''' <summary>
    ''' Works in place on argPrintXML and returns the same DataSet. Each row of table 2 uses column
    ''' 4 as a key, matched case-insensitively against column 0 of table 0 in the shared DataSet,
    ''' and copies column 1 of the match into column 3. With no match, column 3 stays empty; with
    ''' several matches, the last one wins.
    ''' </summary>
    Friend Function GetPrintValues(ByVal argPrintXML As DataSet) As DataSet
        Dim ds As DataSet = g_LinkObject.DS

        For Each row As DataRow In argPrintXML.Tables(2).Rows
            Dim fld As String = row(4)
            row(3) = ""

            For Each dr As DataRow In ds.Tables(0).Rows
                If dr(0).ToString.ToLower = fld.ToLower Then
                    row(3) = dr(1)
                End If
            Next
        Next

        argPrintXML.AcceptChanges()

        Return argPrintXML
    End Function
#End Region

    Friend Sub RazorPreview(ByVal argPrintXML As DataSet)

        Dim ds As DataSet = argPrintXML

        '--first add images to the mix
        If ds.Tables(3).Rows(0).Item(1) = True Then
            ' Rows added to tables 0, 1 and 2 reach the page only if those are the Rows, Columns
            ' and Fields tables read by name below. The photo section is one header row with two
            ' width-4 columns, 1-gsgophotos and 2-gsgophotos.
            Dim nr As DataRow = ds.Tables(0).Rows.Add()
            nr(0) = "gsgophotos"
            nr(1) = "Photos"
            nr.AcceptChanges()

            nr = ds.Tables(1).Rows.Add
            nr(0) = "1-gsgophotos"
            nr(1) = "gsgophotos"
            nr(2) = "4"
            nr.AcceptChanges()

            nr = ds.Tables(1).Rows.Add
            nr(0) = "2-gsgophotos"
            nr(1) = "gsgophotos"
            nr(2) = "4"
            nr.AcceptChanges()

            '-- need to add 2 records for jpg and png files
            Dim position As Integer = 1
            Dim left As Boolean = True
            ' position counts every listed file, not just images, so a file is taken only if its
            ' name ends with its own 1-based listing index. For example, a1.jpg, b2.png,
            ' notes.txt, d4.jpg places a1 on the left, b2 on the right and d4 on the left.
            For Each f As String In Directory.GetFiles(CheckforSlash(g_RootData) & "_Temp\Printing")
                If f.ToLower.EndsWith(position.ToString & ".jpg") Then
                    nr = ds.Tables(2).Rows.Add()
                    If left Then
                        nr(0) = "1-gsgophotos"
                    Else
                        nr(0) = "2-gsgophotos"
                    End If
                    left = Not left
                    nr(1) = "image"
                    nr(2) = ""
                    nr(3) = f
                    nr(4) = ""
                    nr.AcceptChanges()
                End If

                If f.ToLower.EndsWith(position.ToString & ".png") Then
                    nr = ds.Tables(2).Rows.Add()
                    If left Then
                        nr(0) = "1-gsgophotos"
                    Else
                        nr(0) = "2-gsgophotos"
                    End If
                    left = Not left
                    nr(1) = "image"
                    nr(2) = ""
                    nr(3) = f
                    nr(4) = ""
                    nr.AcceptChanges()
                End If
                position += 1
            Next
            ds.AcceptChanges()
        End If

        ' A settings table with only two columns has no map flag, so the map section is skipped.
        If ds.Tables(3).Columns.Count > 2 Then
            If ds.Tables(3).Rows(0).Item(2) = True Then
                '-- Add maps
                Dim drMap As DataRow = ds.Tables(0).Rows.Add
                drMap(0) = "gsmap"
                drMap(1) = "Map"
                drMap.AcceptChanges()

                drMap = ds.Tables(1).Rows.Add
                drMap(0) = "1-gsmap"
                drMap(1) = "gsmap"
                drMap(2) = "6"
                drMap.AcceptChanges()

                drMap = ds.Tables(1).Rows.Add
                drMap(0) = "2-gsmap"
                drMap(1) = "gsmap"
                drMap(2) = "6"

                drMap.AcceptChanges()

                ' Only the first file ending in 640_map.png is used, and it always goes in the
                ' left map column; the right column stays empty.
                For Each f As String In Directory.GetFiles(CheckforSlash(g_RootData) & "_Temp\Printing")
                    If f.ToLower.EndsWith("640_map.png") Then
                        Dim nr As DataRow = ds.Tables(2).Rows.Add()
                        nr(0) = "1-gsmap"
                        nr(1) = "image"
                        nr(2) = ""
                        nr(3) = f
                        nr(4) = ""
                        nr.AcceptChanges()
                        Exit For
                    End If
                Next
            End If
        End If

        Debug.WriteLine(ds.Tables(0).Rows.Count)

        Dim sCommand As String = CStr(ds.Tables(3).Rows(0)(0))

        Dim vPrinting As String = ""

        ' Each Rows row becomes a div with its header, holding one grid_<Width> div per matching
        ' column (Width 4 gives grid_4), and each of those holds that column's fields. Headers,
        ' labels and values are HTML-encoded.
        For Each dr As DataRow In ds.Tables("Rows").Rows
            vPrinting = vPrinting + "<div class=""row""><h2>" + WebUtility.HtmlEncode(Convert.ToString(dr("Header"))) + "</h2>"
            Dim qColumns = From column In ds.Tables("Columns") _
                 Where column.Field(Of String)("RowID") = dr("RowID")

            For Each column In qColumns
                vPrinting = vPrinting + "<div class=""grid_" + column("Width") + """><dl>"

                Dim qFields = From field In ds.Tables("Fields") _
                 Where field.Field(Of String)("ColumnID") = column("ColumnID")

                For Each field In qFields
                    ' Image fields use Value as the img source, which is how the file paths added
                    ' above appear as pictures.
                    If field("Type") = "image" Then
                        vPrinting = vPrinting + "<div class=""thumbnail_container""><div class=""thumbnail""><img src=""" + WebUtility.HtmlEncode(Convert.ToString(field("Value"))) + """/></div></div>"
                    Else
                        vPrinting = vPrinting + "<dt>" + WebUtility.HtmlEncode(Convert.ToString(field("Label"))) + "</dt><dd>" + WebUtility.HtmlEncode(Convert.ToString(field("Value"))) + "</dd><br /><br />"
                    End If
                Next

                vPrinting &= "</dl></div>"
            Next
            vPrinting &= "</div>"
        Next

        Dim templateFullPath As String = "Templates\" & "\Custom.cshtml"

        Dim htmlContent As String = System.IO.File.ReadAllText(templateFullPath)
        Dim razor As New Xipton.Razor.RazorMachine()

        ' The template receives the title, the built HTML and a logo path under My Documents as
        ' Name, Content and Logo.
        Dim str As String = razor.Execute(htmlContent,
                                          New With {.Name = sCommand,
                                          .Content = vPrinting,
                                            .Logo = System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\GeoSync Go\Manager\common\Printing\logos\genericlogo.png"}).ToString()

        WebBrowser1.DocumentText = str

        ' The copy of the page is optional: a missing c:\temp folder does not end the preview.
        Try
            File.WriteAllText("c:\temp\test.html", str)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Previews whatever page RazorPreview last loaded into the browser.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        WebBrowser1.ShowPrintPreviewDialog()
    End Sub

End Class
