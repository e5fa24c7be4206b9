' Lets the user pick a cache folder and a set of zoom levels over the map's selected area, then
' drives clsCacheTiles through those levels one at a time, either writing grid files or caching
' map tiles. LoadForm sets up grid mode and LoadFormTiles sets up tile mode. One of them must run
' before the form is used, because they fill the level list, capture the selection into m_SelArea
' and set m_GridBuilder. Button1_Click starts the lowest checked level, and each ProcessComplete
' event starts the next deeper checked level until none remain. Button2_Click clears grid files
' from the chosen folder.
Imports System.IO

Public Class frmBuildGrids
    ''' <summary>
    ''' Captured from the map when the form is loaded and reused for every level, so a later change
    ''' to the map selection does not change a running build.
    ''' </summary>
    Private m_SelArea As GMap.NET.RectLatLng
    Private WithEvents m_TileBuilder As clsCacheTiles
    ''' <summary>
    ''' True for grid files and set False by LoadFormTiles; it chooses the flag passed as
    ''' StartWork's fifth argument.
    ''' </summary>
    Private m_GridBuilder As Boolean = True
    Private m_Pth As String = Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\GeoSync Go\Cache"

    Friend Sub LoadForm() 'refresh controls
        'populate drop down
        CreateFolder(m_Pth)
        Dim strFiles() As String = Directory.GetDirectories(m_Pth)
        Dim strFolder As String
        Dim strFolderPath As String
        ' Each existing subfolder of the cache root becomes a dropdown choice, but the text can
        ' still be a new name, which Button1_Click creates as a folder.
        For Each strFile As String In strFiles
            GetFileName(strFile, strFolderPath, strFolder)
            cboFolders.Items.Add(strFolderPath)
        Next

        'set Filter Polygon
        If Not g_FilterPolygon Is Nothing Then
            CheckBox1.Checked = True
            CheckBox2.Checked = True
            CheckBox2.Enabled = True
        Else
            CheckBox2.Enabled = False
        End If

        cboFolders.Text = "NewMap" & GenerateRandomNumber().ToString


        m_SelArea = g_MapForm.MainMap.SelectedArea
        ' With no selection the level list stays empty, so Button1_Click exits because nothing can
        ' be checked.
        If m_SelArea.IsEmpty Then
        Else
            Dim listPoints As New List(Of GMap.NET.GPoint)
            Dim rect As GMap.NET.RectLatLng = m_SelArea
            Dim z1 As Double = 8
            Dim numTiles As Double = 0
            'to calc numTiles, determine the 1 scale, and adjust from there
            listPoints = g_MapForm.MainMap.MapProvider.Projection.GetAreaTileList(rect, CInt(z1), 0)
            numTiles = listPoints.Count

            Dim OneScale As Double = 2311162.3072001702
            Dim strItem As String

            Dim lvwGrid As ListViewItem
            'foreach level
            For x As Integer = 8 To 22
                z1 = x
                ' Tiles are counted exactly while the running count is below 500. Past that, each
                ' level is estimated as four times the last, since each deeper level splits every
                ' tile into four. For example, 300 at level 12 is recounted at 13, say as 1200,
                ' and then 14 shows 4800 and 15 shows 19200 without enumeration.
                If numTiles < CLng(500) Then
                    listPoints = g_MapForm.MainMap.MapProvider.Projection.GetAreaTileList(rect, CInt(z1), 0)
                    numTiles = listPoints.Count
                Else
                    numTiles = numTiles * 4
                End If

                lvwGrid = ListView1.Items.Add(x.ToString)
                lvwGrid.SubItems.Add("1:" & Format(OneScale, "#,###,##0.0000"))
                lvwGrid.SubItems.Add(numTiles.ToString)
                ' Zero-padded, so level 8 lists as 08.grid.csv.
                strItem = Format(x, "00") & ".grid.csv"
                lvwGrid.SubItems.Add(strItem)
                lvwGrid.SubItems.Add("")

                ' Halved per level, so each row shows half the value of the row above it.
                OneScale = (OneScale / 2)
            Next
        End If
    End Sub
    Friend Sub LoadFormTiles() 'refresh controls for cache map tiles
        Me.Text = "Cache Map Tiles..."
        ' Switches the form to tile mode; Button1_Click and ProcessComplete read this flag and
        ' pass False to StartWork.
        m_GridBuilder = False
        Button2.Visible = False 'no clear function 
        Button1.Text = "Cache Tiles" 'run cache tiles command
        'populate drop down
        CreateFolder(m_Pth)
        Dim strFiles() As String = Directory.GetDirectories(m_Pth)
        Dim strFolder As String
        Dim strFolderPath As String
        For Each strFile As String In strFiles
            GetFileName(strFile, strFolderPath, strFolder)
            cboFolders.Items.Add(strFolderPath)
        Next

        'set overwrite tiles
        CheckBox3.Visible = True
        CheckBox3.Enabled = True

        'set Filter Polygon
        If Not g_FilterPolygon Is Nothing Then
            CheckBox1.Checked = True
            CheckBox2.Checked = True
            CheckBox2.Enabled = True
        Else
            CheckBox2.Enabled = False
        End If
        ' Ticks give a default folder name that differs on each load.
        cboFolders.Text = "NewMap" & DateTime.Now.Ticks.ToString

        m_SelArea = g_MapForm.MainMap.SelectedArea
        If m_SelArea.IsEmpty Then
        Else
            Dim listPoints As New List(Of GMap.NET.GPoint)
            Dim rect As GMap.NET.RectLatLng = m_SelArea
            Dim z1 As Double = 1
            Dim numTiles As Double = 0
            'to calc numTiles, determine the 1 scale, and adjust from there
            listPoints = g_MapForm.MainMap.MapProvider.Projection.GetAreaTileList(rect, CInt(z1), 0)
            numTiles = listPoints.Count

            Dim OneScale As Double = 295828775.30560017
            Dim strItem As String

            Dim lvwGrid As ListViewItem
            'foreach level
            For x As Integer = 1 To 21
                z1 = x
                If numTiles < CLng(500) Then
                    listPoints = g_MapForm.MainMap.MapProvider.Projection.GetAreaTileList(rect, CInt(z1), 0)
                    numTiles = listPoints.Count
                Else
                    Try
                        numTiles = numTiles * 4
                    Catch ex As Exception

                    End Try
                End If

                lvwGrid = ListView1.Items.Add(x.ToString)
                lvwGrid.SubItems.Add("1:" & Format(OneScale, "#,###,##0.0000"))
                lvwGrid.SubItems.Add(numTiles.ToString)
                ' Unlike in LoadForm, the name is not zero-padded, so level 8 lists as 8.grid.csv.
                strItem = x.ToString & ".grid.csv"
                lvwGrid.SubItems.Add(strItem)
                lvwGrid.SubItems.Add("")

                OneScale = (OneScale / 2)
            Next
        End If
    End Sub

    Private Sub frmBuildGrids_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim strPath As String = m_Pth & "\" & cboFolders.Text
        ' The folder is created before the checked-item test, so it exists even when no level is
        ' checked.
        CreateFolder(strPath)
        Try
            If Directory.Exists(strPath) Then
                If ListView1.CheckedItems.Count = 0 Then Exit Sub
                If m_TileBuilder Is Nothing Then
                    m_TileBuilder = New clsCacheTiles
                Else
                    ' A previous builder's worker is stopped before it is replaced. Assigning the
                    ' WithEvents field moves the ProcessComplete and ProgressPCT handlers to the
                    ' new instance.
                    m_TileBuilder.KillWorker()
                    m_TileBuilder = Nothing
                    m_TileBuilder = New clsCacheTiles()
                End If
                m_TileBuilder.OverwriteTiles = CheckBox3.Checked
                m_TileBuilder.UseFilterPolygon = CheckBox2.Checked

                Button1.Enabled = False
                labLevel.Visible = True
                If m_GridBuilder = True Then
                    ' Only the first checked item starts here. Because the list is filled in
                    ' ascending zoom order, this is the lowest checked level, and ProcessComplete
                    ' chains the rest.
                    m_TileBuilder.StartWork(cboFolders.Text, g_MapForm.MainMap.MapProvider, CInt(ListView1.CheckedItems(0).Text), m_SelArea, True, "")
                Else
                    m_TileBuilder.StartWork(cboFolders.Text, g_MapForm.MainMap.MapProvider, CInt(ListView1.CheckedItems(0).Text), m_SelArea, False, "")
                End If
                labLevel.Text = "Building Level: " & ListView1.CheckedItems(0).Text
                ListView1.CheckedItems(0).BackColor = Color.LightGreen
                Cursor = Cursors.WaitCursor
                ' Lets the form paint the highlight and wait cursor before the handler returns.
                Application.DoEvents()
            Else
            End If
        Catch ex As Exception
        End Try
    End Sub

#Region "control events"
    Private Sub cboFolders_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFolders.SelectedIndexChanged
    End Sub

    Private Sub cboFolders_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFolders.TextChanged
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        'delete all grid files in this folder
        Try
            Dim strPath As String = m_Pth & "\" & cboFolders.Text
            If Directory.Exists(strPath) = True Then
                Dim strFiles() As String
                Dim strFile As String
                strFiles = Directory.GetFiles(strPath)
                For Each strFile In strFiles
                    ' Matched case-insensitively. A failed delete is swallowed so that one locked
                    ' file does not stop the remaining deletes.
                    If strFile.ToLower.EndsWith(".grid.csv") Then
                        Try
                            File.Delete(strFile)
                        Catch ex As Exception
                        End Try
                    End If
                Next
                ShowMessageGo(False, "Grid files cleared")
            Else
                ShowMessageGo(False, "Directory not found")
            End If
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "cache tiles thread events"
    ''' <summary>
    ''' Marks the finished level with the builder's write count, then starts the first checked level
    ''' deeper than it and returns. Only when no deeper level is checked does the build end and the
    ''' form reset. With 10, 12 and 14 checked, finishing 10 starts 12, and finishing 12 starts 14.
    ''' </summary>
    Private Sub m_TileBuilder_ProcessComplete(ByVal argZoom As Integer) Handles m_TileBuilder.ProcessComplete
        'in order to control progress write out the cnt
        For Each lvw As ListViewItem In ListView1.CheckedItems
            If CInt(lvw.Text) = argZoom Then
                Dim sPrint As String
                ' Reports the checkbox state, which was copied into UseFilterPolygon when the
                ' build started.
                If CheckBox2.Checked = True Then sPrint = "Filter  On: " Else sPrint = "Filter Off: "
                sPrint = sPrint & m_TileBuilder.GetWriteCnt.ToString & " Tiles Written "
                lvw.SubItems(4).Text = sPrint

                lvw.BackColor = Color.White
            End If
            If CInt(lvw.Text) > argZoom Then
                ' Reset so that the next level's progress starts from zero.
                ProgressBar1.Value = 0
                lvw.SubItems(4).Text = "Building..."
                If m_GridBuilder = True Then
                    ' The same builder instance is reused for the next level, so its events keep
                    ' arriving at these handlers.
                    m_TileBuilder.StartWork(cboFolders.Text, g_MapForm.MainMap.MapProvider, CInt(lvw.Text), m_SelArea, True, "")
                Else
                    m_TileBuilder.StartWork(cboFolders.Text, g_MapForm.MainMap.MapProvider, CInt(lvw.Text), m_SelArea, False, "")
                End If
                labLevel.Text = "Building Level: " & lvw.Text
                lvw.BackColor = Color.LightGreen
                Application.DoEvents()
                Exit Sub
            End If
        Next
        ShowMessageGo(False, "Build process complete")
        ' Reached only after the last checked level finishes, so the wait cursor and the disabled
        ' button from Button1_Click last for the whole chain.
        Cursor = Cursors.Default
        Button1.Enabled = True
        labLevel.Visible = False

        'restore backcolors to white
        For Each lvw As ListViewItem In ListView1.Items
            lvw.BackColor = Color.White
        Next
    End Sub

    Private Sub m_TileBuilder_ProgressPCT(ByVal argPCT As Integer) Handles m_TileBuilder.ProgressPCT
        ' Called for each progress report from the builder; ProcessComplete resets the bar before
        ' each chained level.
        ProgressBar1.Value = argPCT
    End Sub

#End Region
End Class
