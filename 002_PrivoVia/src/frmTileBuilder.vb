' Builds a local tile cache for the map's selected area, one zoom level at a time. clsCacheTiles
' does the work and reports progress and completion through events. A Button4 click starts the
' first level, and each ProcessComplete event logs counts and then starts the next level up to
' txtLevel2. On an error, or after the last level, the handler shuts the worker down instead. On
' load, and again from Button1, a frmPickOption dialog lists the tiles in the current view.
' Picking its first option fixes the level range and folder and builds m_SPackage, which every
' StartWork call receives.
Imports GsLib30
Imports GMap.NET
Imports System.Collections.Generic

Public Class frmTileBuilder


    ''' <summary>
    ''' Created on the first start and dropped by CloseTileBuilder, so each finished run gets a
    ''' fresh worker; WithEvents lets the handlers below follow whatever instance is assigned.
    ''' </summary>
    Private WithEvents m_TileBuilder As clsCacheTiles
    ''' <summary>
    ''' Package label passed to every StartWork call; it stays empty unless the dialog's first
    ''' option was chosen.
    ''' </summary>
    Private m_SPackage As String = ""
    ''' <summary>
    ''' Selection present when the form loaded, put back if the dialog's other option is picked.
    ''' </summary>
    Private m_SelArea As GMap.NET.RectLatLng

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim ar As GMap.NET.RectLatLng = g_MapForm.MainMap.SelectedArea

        If ar.IsEmpty = True Then
            MsgBox("Nothing selected")
            Exit Sub
        End If

        If m_TileBuilder Is Nothing Then m_TileBuilder = New clsCacheTiles
        ListBox1.Items.Clear()

        ListBox1.Items.Add("Start Process")

        ' Called with True before each run; ProcessComplete later calls it with False and treats
        ' any returned exception as failure of that level.
        m_TileBuilder.GetLastError(True)

        ' Maximum is raised before Value is assigned, since a NumericUpDown throws when Value is
        ' set above Maximum; txtLevel1 must also parse as an integer.
        NumericUpDown1.Maximum = 22
        NumericUpDown1.Value = CInt(txtLevel1.Text)
        m_TileBuilder.OverwriteTiles = CheckBox1.Checked
        m_TileBuilder.StartWork(txtFolderName.Text, g_MapForm.MainMap.MapProvider, NumericUpDown1.Value, g_MapForm.MainMap.SelectedArea, CheckBox2.Checked, m_SPackage)
        ' Off while the levels run; ProcessComplete turns it on again.
        Button4.Enabled = False

    End Sub

    Private Sub m_TileBuilder_ProgressPCT(ByVal argPCT As Integer) Handles m_TileBuilder.ProgressPCT
        ' argPCT must lie within the bar's Minimum to Maximum range, or the assignment throws.
        ProgressBar1.Value = argPCT
    End Sub

    Private Sub m_TileBuilder_ProcessComplete(ByVal argZoom As Integer) Handles m_TileBuilder.ProcessComplete
        Dim lEX As Exception
        ' On again for every way out of here; the next level's start turns it off.
        Button4.Enabled = True
        lEX = m_TileBuilder.GetLastError(False)

        ListBox1.Items.Add("TileCount " & m_TileBuilder.GetTileCount.ToString)
        ListBox1.Items.Add("WriteCnt " & m_TileBuilder.GetWriteCnt.ToString)
        ListBox1.Items.Add("Errcnt " & m_TileBuilder.GetErrCnt.ToString)

        GC.Collect()

        ' An error stops the whole chain: no further levels are started and the worker is closed.
        If lEX Is Nothing = False Then
            ListBox1.Items.Add("Process Complete - Error: " & lEX.Message)
            CloseTileBuilder()
            Exit Sub
        End If

        ListBox1.Items.Add("Zoom Level " & argZoom.ToString & " Complete")
        ' Chain example: txtLevel1 12 and txtLevel2 14 run levels 12, 13 and 14; after 14, argZoom
        ' becomes 15, fails the test and the run ends.
        argZoom += 1
        If argZoom <= CInt(txtLevel2.Text) Then
            NumericUpDown1.Value = argZoom
            m_TileBuilder.StartWork(txtFolderName.Text, g_MapForm.MainMap.MapProvider, NumericUpDown1.Value, g_MapForm.MainMap.SelectedArea, CheckBox2.Checked, m_SPackage)
            Button4.Enabled = False
            Exit Sub
        End If

        ListBox1.Items.Add("Tile Process Complete")
        CloseTileBuilder()
    End Sub

    Private Sub CloseTileBuilder()
        If Not (m_TileBuilder Is Nothing) Then
            ' Stops the worker before the reference is cleared; clearing it detaches the
            ' WithEvents handlers, and the next Button4 click builds a new instance.
            m_TileBuilder.KillWorker()
            m_TileBuilder = Nothing
        End If

    End Sub

    Private Sub frmTileBuilder_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_SelArea = New GMap.NET.RectLatLng

        ' Stored before the dialog can change the map, so the Else branch below can restore it.
        If g_MapForm.MainMap.SelectedArea.IsEmpty = False Then
            m_SelArea = g_MapForm.MainMap.SelectedArea
        End If

        Dim frmOption As frmPickOption = New frmPickOption
        frmOption.Opacity = 0.85
        If g_Form IsNot Nothing Then
            ' Unchecking then checking makes CheckedChanged fire even when the box was already
            ' checked, since assigning the same value raises no event.
            g_Form.chkShowGridLines.Checked = False
            g_Form.chkShowGridLines.Checked = True
        Else
            ' Under frmDesktop there is no Form1 box; its handler's work is done here.
            g_MapForm.MainMap.ShowTileGridLines = True
        End If


        Dim points As List(Of GMap.NET.GPoint) = New List(Of GMap.NET.GPoint)
        Dim areaview As GMap.NET.RectLatLng = g_MapForm.MainMap.CurrentViewArea
        Dim plvl As Double = g_MapForm.MainMap.Zoom

        ' Tiles covering the visible area at the current zoom; combo entries are added in this
        ' order, so a combo index is also an index into points.
        points = g_MapForm.MainMap.MapProvider.Projection.GetAreaTileList(areaview, plvl, 0)

        For Each p As GMap.NET.GPoint In points
            frmOption.combobox1.Items.Add("Tile: (" & p.X.ToString & "," & p.Y.ToString & ")")
        Next

        frmOption.combobox1.SelectedIndex = 0
        frmOption.ComboBox2.Text = plvl.ToString


        Call frmOption.ShowDialog()

        If frmOption.RadioButton1.Checked = True Then
            If g_MapButton = "" Then g_MapButton = "Street"
            Dim ptl As GMap.NET.GPoint = points(frmOption.combobox1.SelectedIndex)


            txtLevel1.Text = g_MapForm.MainMap.Zoom.ToString

            ' The range spans four levels above the current zoom, capped at MaxZoom: zoom 12 with
            ' MaxZoom 18 gives 16, zoom 16 gives 18.
            If g_MapForm.MainMap.Zoom + 4 <= g_MapForm.MainMap.MaxZoom Then
                txtLevel2.Text = (g_MapForm.MainMap.Zoom + 4).ToString
            Else
                txtLevel2.Text = g_MapForm.MainMap.MaxZoom.ToString
            End If
            ' With TextBox1 "Trip", button "Street", zoom 12, upper level 16 and tile (2048,1361)
            ' this starts "[Trip]GoMap(Street,12-16,2048,1361)-", followed by year, two-digit
            ' month and day, and unpadded seconds.
            m_SPackage = "[" & frmOption.TextBox1.Text & "]"
            m_SPackage &= "GoMap(" & g_MapButton & "," & plvl.ToString & "-" & txtLevel2.Text & "," & ptl.X.ToString & "," & ptl.Y.ToString & ")-"
            m_SPackage &= Now.Year.ToString & "-" & Format(Now.Month, "00") & "-" & Format(Now.Day, "00") & "-" & Now.Second.ToString
            txtFolderName.Text = "GoMap"
            ' Fields are locked so the level range and folder stay matched to the package string.
            txtLevel1.ReadOnly = True
            txtLevel2.ReadOnly = True
            txtFolderName.ReadOnly = True
            CheckBox2.Enabled = False
        Else
            Button1.Enabled = False
            g_MapForm.MainMap.SelectedArea = m_SelArea
            g_MapForm.MainMap.Refresh()
        End If

        frmOption.Dispose()
        frmOption = Nothing

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Hidden so the map stays visible behind the dialog; shown again at the end.
        Me.Hide()
        Dim frmOption As frmPickOption = New frmPickOption
        frmOption.Opacity = 0.85
        If g_Form IsNot Nothing Then
            g_Form.chkShowGridLines.Checked = False
            g_Form.chkShowGridLines.Checked = True
        Else
            ' Under frmDesktop there is no Form1 box; its handler's work is done here.
            g_MapForm.MainMap.ShowTileGridLines = True
        End If

        ' Only the tile option can be picked here, so unlike the Load path there is no restore
        ' branch.
        frmOption.RadioButton2.Enabled = False

        Dim points As List(Of GMap.NET.GPoint) = New List(Of GMap.NET.GPoint)
        Dim areaview As GMap.NET.RectLatLng = g_MapForm.MainMap.CurrentViewArea
        Dim plvl2 As Double = g_MapForm.MainMap.Zoom

        points = g_MapForm.MainMap.MapProvider.Projection.GetAreaTileList(areaview, plvl2, 0)

        For Each p As GMap.NET.GPoint In points
            frmOption.combobox1.Items.Add("Tile: (" & p.X.ToString & "," & p.Y.ToString & ")")
        Next

        frmOption.combobox1.SelectedIndex = 0
        frmOption.ComboBox2.Text = plvl2.ToString


        Call frmOption.ShowDialog()

        If frmOption.RadioButton1.Checked = True Then
            If g_MapButton = "" Then g_MapButton = "Street"
            Dim ptl As GMap.NET.GPoint = points(frmOption.combobox1.SelectedIndex)


            txtLevel1.Text = g_MapForm.MainMap.Zoom.ToString

            If g_MapForm.MainMap.Zoom + 4 <= g_MapForm.MainMap.MaxZoom Then
                txtLevel2.Text = (g_MapForm.MainMap.Zoom + 4).ToString
            Else
                txtLevel2.Text = g_MapForm.MainMap.MaxZoom.ToString
            End If
            m_SPackage = "[" & frmOption.TextBox1.Text & "]"
            m_SPackage &= "GoMap(" & g_MapButton & "," & plvl2.ToString & "-" & txtLevel2.Text & "," & ptl.X.ToString & "," & ptl.Y.ToString & ")-"
            m_SPackage &= Now.Year.ToString & "-" & Format(Now.Month, "00") & "-" & Format(Now.Day, "00") & "-" & Now.Second.ToString
            txtFolderName.Text = "GoMap"
            txtLevel1.ReadOnly = True
            txtLevel2.ReadOnly = True
            txtFolderName.ReadOnly = True
            CheckBox2.Enabled = False
        End If

        frmOption.Dispose()
        frmOption = Nothing
        Me.Show()

    End Sub


End Class
