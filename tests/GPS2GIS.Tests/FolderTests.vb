Imports GPS2GIS

''' <summary>
''' The target folder the user picks is kept under the registry key GPS2GIS\Folder\GISFolder and
''' read back when the target type returns to shape files, CSV or GeoSearch layers.
''' </summary>
Public Class FolderTests

    <Fact>
    Public Sub TargetFolderPickedComesBackAfterTypeChange()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "g2g_" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(folder)
        File.WriteAllLines(Path.Combine(folder, "hydrants.csv"), {"name,lat,lon", "H1,40.1,-75.2"})
        Dim f As New Form1
        Try
            f.Show()
            ' The folder picked from the target's list.
            f.AddtoComboBox(folder, f.txtGISFolder)
            f.txtGISFolder.SelectedIndex = f.txtGISFolder.Items.IndexOf(folder)

            f.ComboBox2.SelectedIndex = 2
            Assert.Equal(0, f.lsvGIS.Items.Count)
            f.ComboBox2.SelectedIndex = 0

            Assert.Equal(folder, f.txtGISFolder.Text)
            Dim item As ListViewItem = f.lsvGIS.Items(0)
            Assert.Equal("hydrants", item.Text)
            Assert.Equal("1", item.SubItems(5).Text)
        Finally
            f.Dispose()
            Directory.Delete(folder, True)
        End Try
    End Sub

End Class
