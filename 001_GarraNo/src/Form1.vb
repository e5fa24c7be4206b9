' Builds a printable report for one feature at a time from PrintFeature.xml in a report folder.
' Each row of the XML's first table is one field, and each column after the first holds one
' feature's values. Load takes the folder from ReportPath or the command line. GetData then fills
' TableLayoutPanel1 with a checkbox, name and value row per field, and GetImages fills
' TableLayoutPanel2 with up to four pictures whose file names start with the column number.
' GenerateReport turns the checked rows and pictures into RTF through clsRTF, writes it to tmp.rtf
' in the folder and loads it into rtfCntrl, which the print handlers page through. Previous and
' Next move m_Col across columns, clearing both panels before refilling them, so the grids hold
' one feature at a time.
Imports System.IO
Imports System.Drawing.Printing
Imports System.Drawing.Graphics
Imports System.ComponentModel
Imports System.Environment
Imports System.Runtime.InteropServices

Public Class Form1
	''' <summary>
	''' Folder holding PrintFeature.xml, the images, genericlogo.png and tmp.rtf; paths are built by
	''' appending a backslash and a name, so Load strips any trailing backslash.
	''' </summary>
	Private m_ReportPath As String = ""
	''' <summary>
	''' Whole DataSet from the last successful GetData call; replaced on each call.
	''' </summary>
	Dim m_DS As DataSet = Nothing
	''' <summary>
	''' Character index in rtfCntrl where the next printed page starts; reset to 0 in BeginPrint.
	''' </summary>
	Dim m_PrintPos As Integer
	Dim m_PageCnt As Integer = 0
	''' <summary>
	''' Current feature column in the XML table; column 0 holds the field names, so valid values run
	''' from 1 to m_ColCnt - 1.
	''' </summary>
	Dim m_Col As Integer = 0
	''' <summary>
	''' Column count of the XML table including the name column; with 4 columns the features are
	''' columns 1 to 3.
	''' </summary>
	Dim m_ColCnt As Integer = 0
	''' <summary>
	''' Page settings shared by the page setup and preview dialogs; top and bottom margins are set
	''' in New.
	''' </summary>
	Dim m_DefPage As PageSettings

	''' <summary>
	''' path to reports and libraries
	''' </summary>
	Public Property ReportPath() As String
		Get
			Return m_ReportPath
		End Get
		Set(ByVal value As String)
			m_ReportPath = value
		End Set
	End Property

	''' <summary>
	''' Runs before each print or preview pass, so every pass starts at the beginning of the text on
	''' page 1.
	''' </summary>
	Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint
		m_PrintPos = 0

		'Initialize the page count to 1
		m_PageCnt = 1
	End Sub

	Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
		' Print returns the position where this page stopped. It is kept in m_PrintPos so the next
		' page resumes there, and it is compared with TextLength below to decide whether another
		' page follows.
		m_PrintPos = rtfCntrl.Print(m_PrintPos, rtfCntrl.TextLength, e)

		' Print logo
		If System.IO.File.Exists(m_ReportPath & "\genericlogo.png") Then
			' Images are read through System.IO: under Mono, MONO_IOMAP maps backslash paths there but
			' not in GDI+'s own file open.
			Dim xImage As Image = Drawing.Image.FromStream(New System.IO.MemoryStream(System.IO.File.ReadAllBytes(m_ReportPath & "\genericlogo.png")))
			Dim y As Single = 50
			Dim x As Single = e.PageBounds.Width - 100 - xImage.Width
			' The logo is drawn only on the first page, 50 units down and 100 units in from the
			' right edge; on a page 850 wide, a 200-wide logo starts at x 550.
			If m_PageCnt = 1 Then
				e.Graphics.DrawImage(xImage, New Point(x, y))
			End If
		End If

		' Print page number
		e.Graphics.DrawString("Page " & m_PageCnt.ToString & " - " & Date.Now.ToString, New Font("Arial", 9), Brushes.Black, New Point(100, e.PageBounds.Height - 50))

		' Check if more pages are required
		If m_PrintPos < rtfCntrl.TextLength Then
			e.HasMorePages = True
			m_PageCnt = m_PageCnt + 1
		Else
			e.HasMorePages = False
			' The counter goes back to 1 after the last page, so a later pass also numbers from 1.
			m_PageCnt = 1
		End If
	End Sub

	Private Sub butPageSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butPageSetup.Click
		' The dialog edits m_DefPage, and the result is kept for the next setup or preview.
		PageSetupDialog1.PageSettings = m_DefPage

		PageSetupDialog1.ShowDialog()

		m_DefPage = PageSetupDialog1.PageSettings
	End Sub

	Private Sub butPrintPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butPrintPreview.Click
		' Preview starts from the shared settings, and any changes made there are copied back.
		PrintPreviewDialog1.Document.DefaultPageSettings = m_DefPage

		PrintPreviewDialog1.ShowDialog()

		m_DefPage = PrintPreviewDialog1.Document.DefaultPageSettings
	End Sub

	Private Sub butPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butPrint.Click
		If PrintDialog1.ShowDialog = DialogResult.OK Then
			' rtfCntrl must already hold the report, which Load and GenerateReport provide.
			PrintDocument1.Print()
		End If
	End Sub

	''' <summary>
	''' Fills row 0 of TableLayoutPanel2 for feature column argCol. It first takes files named
	''' argCol_Map.*, then other argCol_* files whose names don't end in map.png, keeping only .png
	''' and .jpg in any case. Both passes share xcol, so pictures fill columns 0 to 3 in order with
	''' map images first. Each PictureBox keeps its file path in Tag and one checkbox as its first
	''' child, which GetImagefromTable reads. An error, such as a missing folder, keeps whatever was
	''' added so far.
	''' </summary>
	Friend Sub GetImages(ByVal argCol As Integer)
		Dim chkBox As CheckBox
		Try
			Dim str As String
			Dim xfile() As String = System.IO.Directory.GetFiles(m_ReportPath, argCol.ToString & "_Map.*")

			Dim xcol As Integer = 0
			For Each str In xfile
				If str.ToLower.EndsWith(".png") Or str.ToLower.EndsWith(".jpg") Then
					' We have an image
					Dim PictureBox1 As PictureBox = New PictureBox
					PictureBox1.Tag = str
					PictureBox1.Visible = True
					PictureBox1.Dock = DockStyle.Fill
					PictureBox1.SizeMode = PictureBoxSizeMode.Zoom
					PictureBox1.Image = ShowImage(str)
					TableLayoutPanel2.Controls.Add(PictureBox1)
					TableLayoutPanel2.SetColumn(PictureBox1, xcol)

					chkBox = New CheckBox()
					chkBox.BackColor = Color.White
					chkBox.Text = "Image " & (xcol + 1.ToString)
					chkBox.Dock = System.Windows.Forms.DockStyle.Top
					chkBox.Visible = True
					chkBox.Checked = True
					PictureBox1.Controls.Add(chkBox)

					xcol = xcol + 1
					' Stops after the fourth picture, since the report reads columns 0 to 3 only.
					If xcol = 4 Then Exit For
				End If
			Next

			xfile = System.IO.Directory.GetFiles(m_ReportPath, argCol.ToString & "_*.*")
			For Each str In xfile
				If Not str.ToLower.EndsWith("map.png") Then
					If str.ToLower.EndsWith(".png") Or str.ToLower.EndsWith(".jpg") Then
						' We have an image
						Dim PictureBox1 As PictureBox = New PictureBox
						PictureBox1.Tag = str
						PictureBox1.Visible = True
						PictureBox1.Dock = DockStyle.Fill
						PictureBox1.SizeMode = PictureBoxSizeMode.Zoom
						PictureBox1.Image = ShowImage(str)
						TableLayoutPanel2.Controls.Add(PictureBox1)
						TableLayoutPanel2.SetColumn(PictureBox1, xcol)

						chkBox = New CheckBox()
						chkBox.BackColor = Color.White
						chkBox.Text = "Image " & (xcol + 1.ToString)
						chkBox.AutoSize = True
						chkBox.Visible = True
						chkBox.Checked = True
						PictureBox1.Controls.Add(chkBox)

						xcol = xcol + 1
						If xcol = 4 Then Exit For
					End If
				End If
			Next

		Catch ex As Exception
		End Try
	End Sub

	''' <summary>
	''' Reads PrintFeature.xml with its schema and adds one TableLayoutPanel1 row per field for
	''' column argCol, taking each name from column 0. Geometry and bounding-box rows are skipped,
	''' and gsarea and gslength rows appear only when this feature has a value. Returns False when
	''' the file is missing or reading fails; Load then stops, while the other callers end the
	''' program.
	''' </summary>
	Friend Function GetData(ByVal argCol As Integer) As Boolean
		Dim ret As Boolean

		Try
			Dim xfile As String
			xfile = m_ReportPath & "\PrintFeature.xml"
			If System.IO.File.Exists(xfile) Then
				m_DS = New DataSet
				m_DS.ReadXml(xfile, System.Data.XmlReadMode.ReadSchema)
				Dim dt As DataTable = m_DS.Tables.Item(0)
				m_ColCnt = dt.Columns.Count

				For Each row As DataRow In dt.Rows
					Select Case row.Item(0).ToString.ToLower
						Case "fid", "minx", "miny", "maxx", "maxy", "m_arc", "m_arctype", "geometry", "geometrytype"
						Case "gsarea", "gslength"
							' A DBNull cell gives an empty string here, so a blank gsarea row is
							' dropped while a blank ordinary field still gets a row.
							If row.Item(argCol).ToString <> "" Then
								AddtoData(row.Item(0), "text", "", row.Item(argCol))
							End If
						Case Else
							AddtoData(row.Item(0), "text", "", row.Item(argCol))
					End Select
				Next

				ret = True
			Else
				ret = False
			End If
		Catch ex As Exception
			ret = False
		End Try

		Return ret
	End Function

	''' <summary>
	''' Add element associated to geo object
	''' </summary>
	''' <param name="argName">Prompt </param>
	''' <param name="argType">Type of control (text, number, boolean, coord)</param>
	''' <param name="argOptions">if combo then array of values to add</param>
	''' <param name="argValue">Current value</param>
	Private Sub AddtoData(ByVal argName As String, ByVal argType As String, ByVal argOptions As String, ByVal argValue As Object)
		' Appends one row: a checkbox in column 0, the read-only name in column 1 and, for text
		' with no options, an editable value in column 2. GenerateReport reads the row back by
		' these positions. Errors are ignored.
		Try
			With TableLayoutPanel1
				' RowCount is 0 after ClearData, so the first field goes into row 0.
				.RowCount = .RowCount + 1

				Dim chkBox As CheckBox = New CheckBox()
				chkBox.Visible = True
				chkBox.Checked = True
				chkBox.Dock = DockStyle.Fill
				.Controls.Add(chkBox, 0, .RowCount - 1)

				Dim txtName As TextBox = New TextBox()
				txtName.ReadOnly = True
				txtName.Text = argName
				txtName.Dock = DockStyle.Top
				txtName.Visible = True
				txtName.TabStop = False
				.Controls.Add(txtName, 1, .RowCount - 1)

				Select Case argType.ToLower
					Case "text"
						If argOptions = "" Then
							Dim txtValue As TextBox = New TextBox()
							txtValue.ReadOnly = False
							txtValue.Text = ""
							txtValue.Dock = DockStyle.Top
							txtValue.Visible = True
							.Controls.Add(txtValue, 2, .RowCount - 1)
							If argValue IsNot Nothing Then
								txtValue.Text = argValue.ToString.Trim
							End If
							Select Case argName.ToUpper
								' These named fields are shown but locked against editing.
								Case "MUID_G", "ID", "GSID", "XLONG", "YLAT", "LASTUPDATED"
									txtValue.ReadOnly = True
							End Select
						Else
						End If
					Case "number", "date", "boolean"
					Case "button"
				End Select
			End With
		Catch ex As Exception

		End Try
	End Sub

	Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		' Titles are kept in the per-user settings store used by SaveSetting and read back in
		' Load.
		SaveSetting("DalneRexGo", "GenericPrint", "Title1", txtTitle.Text)
		SaveSetting("DalneRexGo", "GenericPrint", "Title2", txtTitle2.Text)
	End Sub

	Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		txtTitle.Text = GetSetting("DalneRexGo", "GenericPrint", "Title1", "DalneRex Go Report")
		txtTitle2.Text = GetSetting("DalneRexGo", "GenericPrint", "Title2", "")

		' When no path was set, the command line is used, without the quotes that a path with
		' spaces comes in. With neither, the program ends.
		If m_ReportPath = "" Then
			' With no argument, the application ends here.
			If Command() = "" Then
				End
			End If
			m_ReportPath = Command().Trim(""""c)
		End If

		' For example, C:\Reports\ becomes C:\Reports, so each appended name gets a single
		' backslash.
		If m_ReportPath.EndsWith("\") Then m_ReportPath = m_ReportPath.TrimEnd("\") ' remove trailing slash

		' Clear the table 
		ClearData()
		ClearImages()

		' Starts at the first feature column, because column 0 holds field names.
		m_Col = 1

		' When the XML can't be read, the form stays open with empty grids.
		If GetData(1) = False Then
			Exit Sub
		End If
		GetImages(1)

		GenerateReport()

		' Navigation is shown only when there is more than one feature: with m_ColCnt 2, the only
		' feature is column 1 and the buttons stay hidden.
		If m_Col <> (m_ColCnt - 1) Then
			butPrevious.Visible = True
			butNext.Visible = True
			butPrevious.Enabled = False
			butGenerateAll.Visible = True
		End If

	End Sub

	''' <summary>
	''' Builds the report for the feature now in the grids: the titles, each checked field as a
	''' name-value pair, then each checked picture in columns 0 to 3. The RTF from clsRTF passes
	''' through a hidden RichTextBox to set tab stops, is written to tmp.rtf in the report folder,
	''' and is loaded into rtfCntrl. An error before LoadFile leaves rtfCntrl as it was.
	''' </summary>
	Private Sub GenerateReport()
		Dim ck As CheckBox
		Dim xrtf As String = ""
		Dim xcol As Integer
		Dim rtf As clsRTF
		Dim xc As Integer
		Dim imageChecked As Boolean = False
		Dim fieldWidth As Integer = 200
		Try
			rtf = New clsRTF

			' The TrackBar sets the field width: 1 gives 300, 2 gives 400, and any other value
			' keeps 200.
			If TrackBar1.Value = 1 Then
				fieldWidth = 300
			End If
			If TrackBar1.Value = 2 Then
				fieldWidth = 400
			End If
			With rtf
				Dim xir As Integer
				Dim ir_arr() As Integer
				.StartDoc()

				.AddText(.RTF_H3(txtTitle.Text))
				.AddText(.RTF_H4(txtTitle2.Text) & .RTF_br())

				For xir = 0 To TableLayoutPanel1.RowCount - 1
					ck = TableLayoutPanel1.GetControlFromPosition(0, xir)
					If ck.Checked Then
						Dim tname As TextBox = TableLayoutPanel1.GetControlFromPosition(1, xir)
						Dim txtv As TextBox = TableLayoutPanel1.GetControlFromPosition(2, xir)
						' A value longer than 50 characters gets an extra line break after it, so
						' a 60-character note ends its own line.
						If txtv.Text.Length > 50 Then
							.AddText(.RTF_FLD(tname.Text, txtv.Text, fieldWidth))
							.AddText(.RTF_br)
						Else
							.AddText(.RTF_FLD(tname.Text, txtv.Text, fieldWidth))
						End If
					End If
				Next
				.AddText(.RTF_br() & .RTF_br())
				Dim img As Image
				Dim xImages() As Image = Nothing
				For xcol = 0 To 3
					' imageChecked is set only when a PictureBox exists in that column. When the column is
					' empty, img is Nothing and the image is skipped.
					img = GetImagefromTable(xcol, imageChecked)
					If Not img Is Nothing Then
						If imageChecked Then
							' Each picture is passed as a one-element array at width 500.
							ReDim xImages(0)
							xImages(0) = img
							If Not xImages Is Nothing Then
								.AddText(.RTF_tab() & .RTF_Img(xImages, 500))
							End If
							.AddText(.RTF_br)
						End If
					End If
				Next

				xrtf = .EndDoc
				Dim xRTB As New RichTextBox
				xRTB.Rtf = xrtf
				' After Rtf is set, the selection is at the start, so the 0, 100 and 300 pixel tab
				' stops apply there before the RTF is read back.
				xRTB.SelectionTabs = New Integer() {0, 100, 300}
				xrtf = xRTB.Rtf

				xRTB.Dispose()
				xRTB = Nothing

				rtf = Nothing
				' LoadFile reads from disk, so the report always goes through tmp.rtf;
				' GenerateReportAll and PrintTest overwrite the same file.
				System.IO.File.WriteAllText(m_ReportPath & "\tmp.rtf", xrtf)
				rtfCntrl.LoadFile(m_ReportPath & "\tmp.rtf")

				ir_arr = rtfCntrl.SelectionTabs

			End With
		Catch ex As Exception
		End Try
	End Sub

	''' <summary>
	''' Builds one document holding every feature column from 1 to m_ColCnt - 1, each on its own
	''' page. Each column reloads both grids, which resets every checkbox to checked, so all fields
	''' and up to four pictures are printed whatever was chosen on screen. Long values go on their
	''' own small-text line under the name. A column that fails to read ends the program. Afterwards
	''' the grids show the last feature.
	''' </summary>
	Private Sub GenerateReportAll()
		Dim ck As CheckBox
		Dim xrtf As String = ""
		Dim ximg As Integer
		Dim rtf As clsRTF
		Dim xc As Integer
		Dim imageChecked As Boolean = False

		Try
			rtf = New clsRTF

			With rtf
				Dim xir As Integer
				Dim ir_arr() As Integer
				.StartDoc()

				For xcol As Integer = 1 To m_ColCnt - 1
					ClearData()
					ClearImages()
					If GetData(xcol) = False Then
						End
					End If
					GetImages(xcol)

					.AddText(.RTF_H3(txtTitle.Text))

					.AddText(.RTF_tab() & .RTF_H4(txtTitle2.Text) & .RTF_br())

					For xir = 0 To TableLayoutPanel1.RowCount - 1
						ck = TableLayoutPanel1.GetControlFromPosition(0, xir)
						If ck.Checked Then
							Dim tname As TextBox = TableLayoutPanel1.GetControlFromPosition(1, xir)
							Dim txtv As TextBox = TableLayoutPanel1.GetControlFromPosition(2, xir)
							If txtv.Text.Length > 50 Then
								.AddText(.RTF_tab() & .RTF_FLD(tname.Text, "", 200))
								.AddText(.RTF_tab() & .RTF_SM(txtv.Text) & .RTF_br())
							Else
								.AddText(.RTF_tab() & .RTF_FLD(tname.Text, txtv.Text, 200))
							End If
						End If
					Next
					.AddText(.RTF_br() & .RTF_br())
					Dim img As Image
					Dim xImages() As Image = Nothing

					For ximg = 0 To 3 'Only need to print only first 4 images
						img = GetImagefromTable(ximg, imageChecked)
						If Not img Is Nothing Then
							If imageChecked Then
								ReDim xImages(0)
								xImages(0) = img
								If Not xImages Is Nothing Then
									.AddText(.RTF_tab() & .RTF_Img(xImages, 400))
								End If
								.AddText(.RTF_br)
							End If
						End If
					Next
					' A page break closes each feature, so the next one starts a new page.
					.AddText(.RTF_pg())
				Next

				xrtf = .EndDoc
				' The print control keeps the page breaks (\page) that Mono's RichTextBox reads as line ends.
				Dim xRTB As New ValreRenRichTextBoxPrintCntrl.ValreRenRichTextBoxPrintCtrl.RichTextBoxPrintCtrl
				xRTB.Rtf = xrtf
				' Tab stops at 50 and 300 pixels line up the tabbed names and values.
				xRTB.SelectionTabs = New Integer() {50, 300}
				xrtf = xRTB.Rtf

				xRTB.Dispose()
				xRTB = Nothing

				rtf = Nothing
				System.IO.File.WriteAllText(m_ReportPath & "\tmp.rtf", xrtf)
				rtfCntrl.LoadFile(m_ReportPath & "\tmp.rtf")

				ir_arr = rtfCntrl.SelectionTabs

			End With
		Catch ex As Exception
		End Try
	End Sub

	''' <summary>
	''' Reads the whole file into memory and redraws it onto a new bitmap of the same size with
	''' nearest-neighbour settings. The file isn't held open, and the returned bitmap doesn't depend
	''' on the disposed source. Returns Nothing on any failure, and the report then skips that
	''' picture.
	''' </summary>
	Friend Function ShowImage(ByVal argFile As String) As System.Drawing.Bitmap
		Try
			Dim imgSrc As Drawing.Image = Drawing.Image.FromStream(New System.IO.MemoryStream(System.IO.File.ReadAllBytes(argFile)))
			Dim imgDest As New Drawing.Bitmap(imgSrc.Width, imgSrc.Height)
			Dim g As Drawing.Graphics = Drawing.Graphics.FromImage(imgDest)
			g.SmoothingMode = Drawing.Drawing2D.SmoothingMode.None
			g.InterpolationMode = Drawing.Drawing2D.InterpolationMode.NearestNeighbor
			g.PixelOffsetMode = Drawing.Drawing2D.PixelOffsetMode.HighSpeed
			g.DrawImage(imgSrc, 0, 0, imgSrc.Width, imgSrc.Height)
			imgDest.SelectActiveFrame(Drawing.Imaging.FrameDimension.Page, 0)

			g.Dispose()
			imgSrc.Dispose()
			Return imgDest
		Catch ex As Exception
			Return Nothing
		End Try
	End Function

	''' <summary>
	''' Returns the picture in row 0, column argcol of TableLayoutPanel2 and sets retCheck from its
	''' first child checkbox. For an empty column it returns Nothing and leaves retCheck unchanged.
	''' </summary>
	Private Function GetImagefromTable(ByVal argcol As Integer, ByRef retCheck As Boolean) As Image
		Try
			Dim ctrl As Control = TableLayoutPanel2.GetControlFromPosition(argcol, 0)
			If Not ctrl Is Nothing Then
				Dim PictureBox1 As PictureBox = ctrl
				Dim ch As CheckBox = PictureBox1.Controls.Item(0)
				retCheck = ch.Checked
				Return PictureBox1.Image
			Else
				Return Nothing
			End If
		Catch ex As Exception
			Return Nothing
		End Try
	End Function

	''' <summary>
	''' Pastes the picture in column argCol at the end of rtfCntrl through the clipboard, replacing
	''' the clipboard's contents. The picture is scaled to half the control width with its aspect
	''' ratio kept: with rtfCntrl 800 wide and a 1000 by 500 bitmap, the thumbnail is 400 by 200.
	''' </summary>
	Private Sub AddImagetoRTF(ByVal argCol As Integer)
		Try
			Dim ctrl As Control = TableLayoutPanel2.GetControlFromPosition(argCol, 0)
			If Not ctrl Is Nothing Then
				Dim PictureBox1 As PictureBox = ctrl
				Dim img As Image = PictureBox1.Image
				Dim bmp As Bitmap = img.Clone
				Dim iwidth, ilength As Single
				' Add image to RTB control on tabpage 1
				iwidth = rtfCntrl.Width
				iwidth = iwidth / 2
				ilength = iwidth * (bmp.Height / bmp.Width)
				img = bmp.GetThumbnailImage(iwidth, ilength, Nothing, Nothing)

				rtfCntrl.SelectionStart = rtfCntrl.TextLength
				Clipboard.SetImage(img)
				rtfCntrl.Paste()
			End If
		Catch ex As Exception

		End Try
	End Sub

	''' <summary>
	''' Must run before GetImages, because GetImages only adds controls and never removes earlier
	''' ones.
	''' </summary>
	Private Sub ClearImages()
		With TableLayoutPanel2
			.Visible = False
			.Controls.Clear()
			.Visible = True
		End With
	End Sub

	Private Sub ClearData()
		With TableLayoutPanel1
			.Visible = False
			.Controls.Clear()
			' Resetting RowCount makes AddtoData start again at row 0, which GenerateReport's loop
			' from row 0 relies on.
			.RowCount = 0
			.Visible = True
		End With
	End Sub

	''' <summary>
	''' Loads rtfCntrl with a fixed heading and the current date, using the same RichTextBox round
	''' trip and tmp.rtf file as GenerateReport.
	''' </summary>
	Private Sub PrintTest()
		Dim rtf As clsRTF
		rtf = New clsRTF
		Dim itxt As String = ""
		Dim xrtf As String = ""
		Dim xtext As String = "     "

		With rtf
			Dim ir As Integer
			Dim ipt As Integer
			Dim ir_arr() As Integer

			.StartDoc()

			.AddText(.RTF_SM("DalneRex Go Report - " & DateTime.Now.ToString, False))
			.AddText(.RTF_H2("Account - Project Summary") & rtf.RTF_br)

			xrtf = .EndDoc

			Dim xRTB As New RichTextBox
			xRTB.Rtf = xrtf
			xrtf = xRTB.Rtf

			rtf = Nothing
			System.IO.File.WriteAllText(m_ReportPath & "\tmp.rtf", xrtf)
			rtfCntrl.LoadFile(m_ReportPath & "\tmp.rtf")

		End With
	End Sub

	Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
		' Rebuilding on entering the preview tab picks up checkbox and value edits made in the
		' grids.
		If TabControl1.SelectedIndex = 1 Then ' Entered the preview tab, generate report
			GenerateReport()
		End If
	End Sub

	Public Sub New()

		' This call is required by the designer.
		InitializeComponent()

		' Add any initialization after the InitializeComponent() call.
		m_DefPage = PageSetupDialog1.Document.DefaultPageSettings
		' Margins are in hundredths of an inch, so 50 gives half an inch at top and bottom.
		With m_DefPage
			.Margins.Bottom = 50
			.Margins.Top = 50
		End With
	End Sub

	''' <summary>
	''' Moves back one feature and disables Previous on reaching column 1; a read failure ends the
	''' program.
	''' </summary>
	Private Sub butPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butPrevious.Click
		ClearData()
		ClearImages()
		butNext.Enabled = True
		m_Col = m_Col - 1
		If m_Col = 1 Then
			butPrevious.Enabled = False
		End If
		If GetData(m_Col) = False Then
			End
		End If
		GetImages(m_Col)

		GenerateReport()
	End Sub

	''' <summary>
	''' Moves forward one feature and disables Next on reaching m_ColCnt - 1, so with 4 columns it
	''' stops at column 3.
	''' </summary>
	Private Sub butNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butNext.Click
		ClearData()
		ClearImages()
		butPrevious.Enabled = True
		m_Col = m_Col + 1
		If m_Col = (m_ColCnt - 1) Then
			butNext.Enabled = False
		End If
		If GetData(m_Col) = False Then
			End
		End If
		GetImages(m_Col)

		GenerateReport()
	End Sub

	Private Sub butGenerateAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butGenerateAll.Click
		' Replaces the preview with all features, one per page.
		GenerateReportAll()
	End Sub
End Class
