Partial Class frmMap
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMap))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.picLegend = New System.Windows.Forms.PictureBox()
        Me.panTrack = New System.Windows.Forms.Panel()
        Me.TrackBar1 = New System.Windows.Forms.TrackBar()
        Me.butMapCustom = New System.Windows.Forms.Button()
        Me.butMapSatellite = New System.Windows.Forms.Button()
        Me.butMapHybrid = New System.Windows.Forms.Button()
        Me.butMapStreet = New System.Windows.Forms.Button()
        Me.MainMap = New GMap.NET.WindowsForms.GMapControl()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.butLayers = New System.Windows.Forms.ToolStripDropDownButton()
        Me.butBaseLayers = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tlZoomIn = New System.Windows.Forms.ToolStripButton()
        Me.tlZoomOut = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tlZoomAll = New System.Windows.Forms.ToolStripButton()
        Me.tlZoomClose = New System.Windows.Forms.ToolStripButton()
        Me.butDrawFeatures = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.GeoSearchLayerZoomTo = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReferenceLayerZoomTo = New System.Windows.Forms.ToolStripMenuItem()
        Me.MaximumLevelZoomTo = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.butGetGPS = New System.Windows.Forms.ToolStripButton()
        Me.butGPSTracking = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.tlMeasure = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.tlChkUseCacheOnly = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditLocationTextMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.MapSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.butExportMap = New System.Windows.Forms.ToolStripButton()
        Me.butCopyMap = New System.Windows.Forms.ToolStripButton()
        Me.SyncCloudShareFoldersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator30 = New System.Windows.Forms.ToolStripSeparator()
        Me.ValveIsolationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.butShortestPath = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.MakeGeoPointToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MakeMovePointToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ClearMovePointToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator()
        Me.FlagReviewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FlagOnToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FlagOffToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GeoSearchLayerSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RefreshLayersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlPrefetch = New System.Windows.Forms.ToolStripMenuItem()
        Me.FilterBoundariesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DrawFilterBoudaryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.butMakeFilterBoundary = New System.Windows.Forms.ToolStripMenuItem()
        Me.butClearFilterBoundary = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator()
        Me.butMakeFilterRadius = New System.Windows.Forms.ToolStripMenuItem()
        Me.butClearFilterRadius = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator26 = New System.Windows.Forms.ToolStripSeparator()
        Me.MakeConvexHullToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MakeConvexHullLayerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Pro911ToolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddressToolToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RoadToolToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator()
        Me.MakeReferenceLayerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ClearReferenceLayerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusRef = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripSeparator23 = New System.Windows.Forms.ToolStripSeparator()
        Me.butRefreshLayer = New System.Windows.Forms.ToolStripButton()
        Me.labRefreshTime = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripSeparator27 = New System.Windows.Forms.ToolStripSeparator()
        Me.butCISRefresh = New System.Windows.Forms.ToolStripButton()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.statusTimer = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusRefresh = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusZoom = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel8 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusMaxDraw = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusDrawCnt = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel6 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusMaxZoom = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel7 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusMinZoom = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel3 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusLatLng = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.ToolStrip4 = New System.Windows.Forms.ToolStrip()
        Me.butReporter = New System.Windows.Forms.ToolStripButton()
        Me.butExportGrid = New System.Windows.Forms.ToolStripButton()
        Me.butSyncMedia = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator19 = New System.Windows.Forms.ToolStripSeparator()
        Me.FireMainDropDown = New System.Windows.Forms.ToolStripDropDownButton()
        Me.Ms4DropDown = New System.Windows.Forms.ToolStripDropDownButton()
        Me.butMs4Reports = New System.Windows.Forms.ToolStripMenuItem()
        Me.txtFind = New System.Windows.Forms.ToolStripTextBox()
        Me.butFindfromTop = New System.Windows.Forms.ToolStripButton()
        Me.butFind = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator29 = New System.Windows.Forms.ToolStripSeparator()
        Me.NetworkDropDownButton2 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.BuildNetworkMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator28 = New System.Windows.Forms.ToolStripSeparator()
        Me.TraceNetworkMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DistanceMapMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripComboBox11 = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripLabel4 = New System.Windows.Forms.ToolStripLabel()
        Me.cboTooltipField = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripComboBox2 = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.StatusStrip2 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel4 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusLayerCnt = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel5 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusLayerType = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStrip3 = New System.Windows.Forms.ToolStrip()
        Me.tlShowTools = New System.Windows.Forms.ToolStripButton()
        Me.FeatureZoomTo = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonSearch = New System.Windows.Forms.ToolStripSplitButton()
        Me.SearchOnScreenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ResetGeoSearchLayerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripLabel3 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSearchText = New System.Windows.Forms.ToolStripTextBox()
        Me.cboSearchOptions = New System.Windows.Forms.ToolStripComboBox()
        Me.cboColOptions = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.butResetLayer = New System.Windows.Forms.ToolStripButton()
        Me.Layertools = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tlZoomTo = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToCSVToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToXMLToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MyPointsToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToShapeFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.panMedia = New System.Windows.Forms.Panel()
        Me.SplitContainer11 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer12 = New System.Windows.Forms.SplitContainer()
        Me.TreeFolders = New System.Windows.Forms.TreeView()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.ListView2 = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ToolStrip6 = New System.Windows.Forms.ToolStrip()
        Me.butAddFiles = New System.Windows.Forms.ToolStripButton()
        Me.butAddTemplateDocs = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator24 = New System.Windows.Forms.ToolStripSeparator()
        Me.butDeleteFiles = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.butCut = New System.Windows.Forms.ToolStripButton()
        Me.cboOption = New System.Windows.Forms.ToolStripComboBox()
        Me.butCopyFile = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.butAddMapImage = New System.Windows.Forms.ToolStripButton()
        Me.butPaste = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator22 = New System.Windows.Forms.ToolStripSeparator()
        Me.butFolderView = New System.Windows.Forms.ToolStripButton()
        Me.butRefresh = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator25 = New System.Windows.Forms.ToolStripSeparator()
        Me.butImportCloud = New System.Windows.Forms.ToolStripButton()
        Me.StatusStrip3 = New System.Windows.Forms.StatusStrip()
        Me.StatusMediaPath = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStrip5 = New System.Windows.Forms.ToolStrip()
        Me.butPrevious = New System.Windows.Forms.ToolStripButton()
        Me.butNext = New System.Windows.Forms.ToolStripButton()
        Me.tlDocsManage = New System.Windows.Forms.ToolStripDropDownButton()
        Me.SelectedFolderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddFilesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MoveFilesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.chkEditMode = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.tlRefreshFilelist = New System.Windows.Forms.ToolStripButton()
        Me.butSyncMapMedia = New System.Windows.Forms.ToolStripButton()
        Me.butAddFolder = New System.Windows.Forms.ToolStripButton()
        Me.butDeleteFolder = New System.Windows.Forms.ToolStripButton()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.panLinkedReports = New System.Windows.Forms.Panel()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.treeRelates = New System.Windows.Forms.TreeView()
        Me.ToolStripRelates1 = New System.Windows.Forms.ToolStrip()
        Me.chkRelateXML = New System.Windows.Forms.ToolStripButton()
        Me.chkRelateODBC = New System.Windows.Forms.ToolStripButton()
        Me.lsvRelateMedia = New System.Windows.Forms.ListView()
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ToolStripRelates2 = New System.Windows.Forms.ToolStrip()
        Me.butRelatePasteMedia = New System.Windows.Forms.ToolStripButton()
        Me.butRelateAddMedia = New System.Windows.Forms.ToolStripButton()
        Me.butRelateDeleteMedia = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator21 = New System.Windows.Forms.ToolStripSeparator()
        Me.butRelateCopy = New System.Windows.Forms.ToolStripButton()
        Me.butRelatePasteFile = New System.Windows.Forms.ToolStripButton()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.ToolStripRelates3 = New System.Windows.Forms.ToolStrip()
        Me.butAddODBCRecord = New System.Windows.Forms.ToolStripButton()
        Me.butEditODBCRecord = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator20 = New System.Windows.Forms.ToolStripSeparator()
        Me.butPrintRelate = New System.Windows.Forms.ToolStripButton()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.SplitContainer4 = New System.Windows.Forms.SplitContainer()
        Me.panSearchFilter = New System.Windows.Forms.Panel()
        Me.chkHasMedia = New System.Windows.Forms.CheckBox()
        Me.chkShowLinkedMedia = New System.Windows.Forms.CheckBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.butClearFilter = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtRadius = New System.Windows.Forms.TextBox()
        Me.chkUseFilterRadius = New System.Windows.Forms.CheckBox()
        Me.chkUseFilterPolygon = New System.Windows.Forms.CheckBox()
        Me.chkOnScreen = New System.Windows.Forms.CheckBox()
        Me.butFilter = New System.Windows.Forms.Button()
        Me.cboColumn = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cboFilterOption = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtFilter = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.DataGridView2 = New System.Windows.Forms.DataGridView()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.panReview = New System.Windows.Forms.Panel()
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Panel1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.picLegend, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panTrack.SuspendLayout()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip4.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        Me.StatusStrip2.SuspendLayout()
        Me.ToolStrip3.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.panMedia.SuspendLayout()
        CType(Me.SplitContainer11, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer11.Panel1.SuspendLayout()
        Me.SplitContainer11.Panel2.SuspendLayout()
        Me.SplitContainer11.SuspendLayout()
        CType(Me.SplitContainer12, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer12.Panel1.SuspendLayout()
        Me.SplitContainer12.Panel2.SuspendLayout()
        Me.SplitContainer12.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip6.SuspendLayout()
        Me.StatusStrip3.SuspendLayout()
        Me.ToolStrip5.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        Me.ToolStripRelates1.SuspendLayout()
        Me.ToolStripRelates2.SuspendLayout()
        Me.ToolStripRelates3.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.SplitContainer4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer4.Panel1.SuspendLayout()
        Me.SplitContainer4.Panel2.SuspendLayout()
        Me.SplitContainer4.SuspendLayout()
        Me.panSearchFilter.SuspendLayout()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage7.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.TabControl1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(565, 492)
        Me.Panel1.TabIndex = 0
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Controls.Add(Me.TabPage7)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl1.ImageList = Me.ImageList2
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.ShowToolTips = True
        Me.TabControl1.Size = New System.Drawing.Size(565, 492)
        Me.TabControl1.TabIndex = 4
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.picLegend)
        Me.TabPage1.Controls.Add(Me.panTrack)
        Me.TabPage1.Controls.Add(Me.butMapCustom)
        Me.TabPage1.Controls.Add(Me.butMapSatellite)
        Me.TabPage1.Controls.Add(Me.butMapHybrid)
        Me.TabPage1.Controls.Add(Me.butMapStreet)
        Me.TabPage1.Controls.Add(Me.MainMap)
        Me.TabPage1.Controls.Add(Me.ToolStrip1)
        Me.TabPage1.Controls.Add(Me.StatusStrip1)
        Me.TabPage1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabPage1.Location = New System.Drawing.Point(4, 26)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(557, 462)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Map"
        Me.ToolTip1.SetToolTip(Me.TabPage1, "Map")
        Me.TabPage1.ToolTipText = "Map"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.DarkGray
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label4.Location = New System.Drawing.Point(3, 34)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(134, 15)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "Right click to set a point"
        '
        'picLegend
        '
        Me.picLegend.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picLegend.Location = New System.Drawing.Point(411, 375)
        Me.picLegend.Name = "picLegend"
        Me.picLegend.Size = New System.Drawing.Size(147, 60)
        Me.picLegend.TabIndex = 10
        Me.picLegend.TabStop = False
        '
        'panTrack
        '
        Me.panTrack.Controls.Add(Me.TrackBar1)
        Me.panTrack.ForeColor = System.Drawing.Color.Transparent
        Me.panTrack.Location = New System.Drawing.Point(6, 52)
        Me.panTrack.Name = "panTrack"
        Me.panTrack.Size = New System.Drawing.Size(41, 143)
        Me.panTrack.TabIndex = 9
        '
        'TrackBar1
        '
        Me.TrackBar1.BackColor = System.Drawing.Color.DarkGray
        Me.TrackBar1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TrackBar1.LargeChange = 1
        Me.TrackBar1.Location = New System.Drawing.Point(0, 0)
        Me.TrackBar1.Maximum = 18
        Me.TrackBar1.Minimum = 2
        Me.TrackBar1.Name = "TrackBar1"
        Me.TrackBar1.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.TrackBar1.Size = New System.Drawing.Size(41, 143)
        Me.TrackBar1.TabIndex = 4
        Me.TrackBar1.TickStyle = System.Windows.Forms.TickStyle.Both
        Me.TrackBar1.Value = 2
        '
        'butMapCustom
        '
        Me.butMapCustom.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butMapCustom.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.butMapCustom.Location = New System.Drawing.Point(489, 37)
        Me.butMapCustom.Name = "butMapCustom"
        Me.butMapCustom.Size = New System.Drawing.Size(60, 24)
        Me.butMapCustom.TabIndex = 8
        Me.butMapCustom.Text = "Custom"
        Me.butMapCustom.UseVisualStyleBackColor = True
        '
        'butMapSatellite
        '
        Me.butMapSatellite.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butMapSatellite.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.butMapSatellite.Location = New System.Drawing.Point(423, 37)
        Me.butMapSatellite.Name = "butMapSatellite"
        Me.butMapSatellite.Size = New System.Drawing.Size(60, 24)
        Me.butMapSatellite.TabIndex = 7
        Me.butMapSatellite.Text = "Satellite"
        Me.butMapSatellite.UseVisualStyleBackColor = True
        '
        'butMapHybrid
        '
        Me.butMapHybrid.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butMapHybrid.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.butMapHybrid.Location = New System.Drawing.Point(357, 37)
        Me.butMapHybrid.Name = "butMapHybrid"
        Me.butMapHybrid.Size = New System.Drawing.Size(60, 24)
        Me.butMapHybrid.TabIndex = 6
        Me.butMapHybrid.Text = "Local"
        Me.butMapHybrid.UseVisualStyleBackColor = True
        '
        'butMapStreet
        '
        Me.butMapStreet.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butMapStreet.BackColor = System.Drawing.Color.LightBlue
        Me.butMapStreet.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.butMapStreet.Location = New System.Drawing.Point(291, 37)
        Me.butMapStreet.Name = "butMapStreet"
        Me.butMapStreet.Size = New System.Drawing.Size(60, 24)
        Me.butMapStreet.TabIndex = 5
        Me.butMapStreet.Text = "Street"
        Me.butMapStreet.UseVisualStyleBackColor = False
        '
        'MainMap
        '
        Me.MainMap.Bearing = 0!
        Me.MainMap.CanDragMap = True
        Me.MainMap.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainMap.GrayScaleMode = False
        Me.MainMap.LevelsKeepInMemmory = 5
        Me.MainMap.Location = New System.Drawing.Point(3, 34)
        Me.MainMap.MarkersEnabled = True
        Me.MainMap.MaxZoom = 2
        Me.MainMap.MinZoom = 2
        Me.MainMap.MouseWheelZoomType = GMap.NET.MouseWheelZoomType.MousePositionAndCenter
        Me.MainMap.Name = "MainMap"
        Me.MainMap.NegativeMode = False
        Me.MainMap.PolygonsEnabled = True
        Me.MainMap.RetryLoadTile = 0
        Me.MainMap.RoutesEnabled = True
        Me.MainMap.ShowTileGridLines = False
        Me.MainMap.Size = New System.Drawing.Size(551, 401)
        Me.MainMap.TabIndex = 0
        Me.MainMap.Zoom = 0R
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.butLayers, Me.butBaseLayers, Me.ToolStripSeparator4, Me.tlZoomIn, Me.tlZoomOut, Me.ToolStripSeparator1, Me.tlZoomAll, Me.tlZoomClose, Me.butDrawFeatures, Me.ToolStripDropDownButton1, Me.ToolStripSeparator3, Me.butGetGPS, Me.butGPSTracking, Me.ToolStripSeparator10, Me.tlMeasure, Me.ToolStripSeparator14, Me.ToolStripButton1, Me.ToolStripSeparator23, Me.butRefreshLayer, Me.labRefreshTime, Me.ToolStripSeparator27, Me.butCISRefresh})
        Me.ToolStrip1.Location = New System.Drawing.Point(3, 3)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(551, 31)
        Me.ToolStrip1.TabIndex = 2
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'butLayers
        '
        Me.butLayers.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butLayers.Image = CType(resources.GetObject("butLayers.Image"), System.Drawing.Image)
        Me.butLayers.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butLayers.Name = "butLayers"
        Me.butLayers.Size = New System.Drawing.Size(37, 28)
        Me.butLayers.Text = "GsGo Layers"
        '
        'butBaseLayers
        '
        Me.butBaseLayers.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butBaseLayers.Image = CType(resources.GetObject("butBaseLayers.Image"), System.Drawing.Image)
        Me.butBaseLayers.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butBaseLayers.Name = "butBaseLayers"
        Me.butBaseLayers.Size = New System.Drawing.Size(28, 28)
        Me.butBaseLayers.Text = "Base Layers"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 31)
        '
        'tlZoomIn
        '
        Me.tlZoomIn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tlZoomIn.Image = CType(resources.GetObject("tlZoomIn.Image"), System.Drawing.Image)
        Me.tlZoomIn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlZoomIn.Name = "tlZoomIn"
        Me.tlZoomIn.Size = New System.Drawing.Size(28, 28)
        Me.tlZoomIn.Text = "Zoom In"
        '
        'tlZoomOut
        '
        Me.tlZoomOut.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tlZoomOut.Image = CType(resources.GetObject("tlZoomOut.Image"), System.Drawing.Image)
        Me.tlZoomOut.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlZoomOut.Name = "tlZoomOut"
        Me.tlZoomOut.Size = New System.Drawing.Size(28, 28)
        Me.tlZoomOut.Text = "Zoom Out"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 31)
        '
        'tlZoomAll
        '
        Me.tlZoomAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tlZoomAll.Image = CType(resources.GetObject("tlZoomAll.Image"), System.Drawing.Image)
        Me.tlZoomAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlZoomAll.Name = "tlZoomAll"
        Me.tlZoomAll.Size = New System.Drawing.Size(28, 28)
        Me.tlZoomAll.Text = "Zoom Reset"
        '
        'tlZoomClose
        '
        Me.tlZoomClose.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tlZoomClose.Image = CType(resources.GetObject("tlZoomClose.Image"), System.Drawing.Image)
        Me.tlZoomClose.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.tlZoomClose.Name = "tlZoomClose"
        Me.tlZoomClose.Size = New System.Drawing.Size(28, 28)
        Me.tlZoomClose.Text = "Zoom Close"
        '
        'butDrawFeatures
        '
        Me.butDrawFeatures.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butDrawFeatures.Enabled = False
        Me.butDrawFeatures.Image = CType(resources.GetObject("butDrawFeatures.Image"), System.Drawing.Image)
        Me.butDrawFeatures.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butDrawFeatures.Name = "butDrawFeatures"
        Me.butDrawFeatures.Size = New System.Drawing.Size(28, 28)
        Me.butDrawFeatures.Text = "Draw Features"
        Me.butDrawFeatures.Visible = False
        '
        'ToolStripDropDownButton1
        '
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GeoSearchLayerZoomTo, Me.ReferenceLayerZoomTo, Me.MaximumLevelZoomTo})
        Me.ToolStripDropDownButton1.Image = CType(resources.GetObject("ToolStripDropDownButton1.Image"), System.Drawing.Image)
        Me.ToolStripDropDownButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        Me.ToolStripDropDownButton1.Size = New System.Drawing.Size(37, 28)
        Me.ToolStripDropDownButton1.Visible = False
        '
        'GeoSearchLayerZoomTo
        '
        Me.GeoSearchLayerZoomTo.Name = "GeoSearchLayerZoomTo"
        Me.GeoSearchLayerZoomTo.Size = New System.Drawing.Size(161, 22)
        Me.GeoSearchLayerZoomTo.Text = "GeoSearch Layer"
        '
        'ReferenceLayerZoomTo
        '
        Me.ReferenceLayerZoomTo.Name = "ReferenceLayerZoomTo"
        Me.ReferenceLayerZoomTo.Size = New System.Drawing.Size(161, 22)
        Me.ReferenceLayerZoomTo.Text = "Reference Layer"
        '
        'MaximumLevelZoomTo
        '
        Me.MaximumLevelZoomTo.Name = "MaximumLevelZoomTo"
        Me.MaximumLevelZoomTo.Size = New System.Drawing.Size(161, 22)
        Me.MaximumLevelZoomTo.Text = "Maximum Level"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 31)
        '
        'butGetGPS
        '
        Me.butGetGPS.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butGetGPS.Image = CType(resources.GetObject("butGetGPS.Image"), System.Drawing.Image)
        Me.butGetGPS.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butGetGPS.Name = "butGetGPS"
        Me.butGetGPS.Size = New System.Drawing.Size(28, 28)
        Me.butGetGPS.Text = "Get GPS"
        '
        'butGPSTracking
        '
        Me.butGPSTracking.CheckOnClick = True
        Me.butGPSTracking.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butGPSTracking.Image = CType(resources.GetObject("butGPSTracking.Image"), System.Drawing.Image)
        Me.butGPSTracking.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butGPSTracking.Name = "butGPSTracking"
        Me.butGPSTracking.Size = New System.Drawing.Size(28, 28)
        Me.butGPSTracking.Text = "GPS Tracking"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(6, 31)
        '
        'tlMeasure
        '
        Me.tlMeasure.CheckOnClick = True
        Me.tlMeasure.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tlMeasure.Image = CType(resources.GetObject("tlMeasure.Image"), System.Drawing.Image)
        Me.tlMeasure.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlMeasure.Name = "tlMeasure"
        Me.tlMeasure.Size = New System.Drawing.Size(28, 28)
        Me.tlMeasure.Text = "Measure"
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(6, 31)
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator13, Me.tlChkUseCacheOnly, Me.EditLocationTextMenu, Me.MapSettingsToolStripMenuItem, Me.butExportMap, Me.butCopyMap, Me.SyncCloudShareFoldersToolStripMenuItem, Me.ToolStripSeparator30, Me.ValveIsolationToolStripMenuItem, Me.butShortestPath, Me.ToolStripSeparator5, Me.MakeGeoPointToolStripMenuItem, Me.MakeMovePointToolStripMenuItem, Me.ClearMovePointToolStripMenuItem, Me.ToolStripSeparator18, Me.FlagReviewToolStripMenuItem, Me.GeoSearchLayerSettingsToolStripMenuItem, Me.RefreshLayersToolStripMenuItem, Me.tlPrefetch, Me.FilterBoundariesToolStripMenuItem, Me.Pro911ToolsToolStripMenuItem, Me.ToolStripSeparator17, Me.MakeReferenceLayerToolStripMenuItem, Me.ClearReferenceLayerToolStripMenuItem, Me.StatusRef})
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(37, 28)
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(221, 6)
        '
        'tlChkUseCacheOnly
        '
        Me.tlChkUseCacheOnly.CheckOnClick = True
        Me.tlChkUseCacheOnly.Image = CType(resources.GetObject("tlChkUseCacheOnly.Image"), System.Drawing.Image)
        Me.tlChkUseCacheOnly.Name = "tlChkUseCacheOnly"
        Me.tlChkUseCacheOnly.Size = New System.Drawing.Size(224, 30)
        Me.tlChkUseCacheOnly.Text = "Use Cache Only"
        Me.tlChkUseCacheOnly.Visible = False
        '
        'EditLocationTextMenu
        '
        Me.EditLocationTextMenu.Enabled = False
        Me.EditLocationTextMenu.Name = "EditLocationTextMenu"
        Me.EditLocationTextMenu.Size = New System.Drawing.Size(224, 30)
        Me.EditLocationTextMenu.Text = "Edit Location Text"
        '
        'MapSettingsToolStripMenuItem
        '
        Me.MapSettingsToolStripMenuItem.Name = "MapSettingsToolStripMenuItem"
        Me.MapSettingsToolStripMenuItem.Size = New System.Drawing.Size(224, 30)
        Me.MapSettingsToolStripMenuItem.Text = "Map Settings"
        Me.MapSettingsToolStripMenuItem.Visible = False
        '
        'butExportMap
        '
        Me.butExportMap.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.butExportMap.Image = CType(resources.GetObject("butExportMap.Image"), System.Drawing.Image)
        Me.butExportMap.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butExportMap.Name = "butExportMap"
        Me.butExportMap.Size = New System.Drawing.Size(71, 19)
        Me.butExportMap.Text = "Export Map"
        '
        'butCopyMap
        '
        Me.butCopyMap.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.butCopyMap.Image = CType(resources.GetObject("butCopyMap.Image"), System.Drawing.Image)
        Me.butCopyMap.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butCopyMap.Name = "butCopyMap"
        Me.butCopyMap.Size = New System.Drawing.Size(66, 19)
        Me.butCopyMap.Text = "Copy Map"
        '
        'SyncCloudShareFoldersToolStripMenuItem
        '
        Me.SyncCloudShareFoldersToolStripMenuItem.Name = "SyncCloudShareFoldersToolStripMenuItem"
        Me.SyncCloudShareFoldersToolStripMenuItem.Size = New System.Drawing.Size(224, 30)
        Me.SyncCloudShareFoldersToolStripMenuItem.Text = "Sync Cloud Share Folders"
        Me.SyncCloudShareFoldersToolStripMenuItem.Visible = False
        '
        'ToolStripSeparator30
        '
        Me.ToolStripSeparator30.Name = "ToolStripSeparator30"
        Me.ToolStripSeparator30.Size = New System.Drawing.Size(221, 6)
        '
        'ValveIsolationToolStripMenuItem
        '
        Me.ValveIsolationToolStripMenuItem.Name = "ValveIsolationToolStripMenuItem"
        Me.ValveIsolationToolStripMenuItem.Size = New System.Drawing.Size(224, 30)
        Me.ValveIsolationToolStripMenuItem.Text = "Valve Isolation"
        '
        'butShortestPath
        '
        Me.butShortestPath.Name = "butShortestPath"
        Me.butShortestPath.Size = New System.Drawing.Size(224, 30)
        Me.butShortestPath.Text = "Shortest Path"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(221, 6)
        '
        'MakeGeoPointToolStripMenuItem
        '
        Me.MakeGeoPointToolStripMenuItem.Name = "MakeGeoPointToolStripMenuItem"
        Me.MakeGeoPointToolStripMenuItem.Size = New System.Drawing.Size(224, 30)
        Me.MakeGeoPointToolStripMenuItem.Text = "Make Geo Point"
        '
        'MakeMovePointToolStripMenuItem
        '
        Me.MakeMovePointToolStripMenuItem.Name = "MakeMovePointToolStripMenuItem"
        Me.MakeMovePointToolStripMenuItem.Size = New System.Drawing.Size(224, 30)
        Me.MakeMovePointToolStripMenuItem.Text = "Make Move Point"
        '
        'ClearMovePointToolStripMenuItem
        '
        Me.ClearMovePointToolStripMenuItem.Name = "ClearMovePointToolStripMenuItem"
        Me.ClearMovePointToolStripMenuItem.Size = New System.Drawing.Size(224, 30)
        Me.ClearMovePointToolStripMenuItem.Text = "Clear Move Point"
        '
        'ToolStripSeparator18
        '
        Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
        Me.ToolStripSeparator18.Size = New System.Drawing.Size(221, 6)
        '
        'FlagReviewToolStripMenuItem
        '
        Me.FlagReviewToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FlagOnToolStripMenuItem, Me.FlagOffToolStripMenuItem})
        Me.FlagReviewToolStripMenuItem.Name = "FlagReviewToolStripMenuItem"
        Me.FlagReviewToolStripMenuItem.Size = New System.Drawing.Size(224, 30)
        Me.FlagReviewToolStripMenuItem.Text = "Flag Review..."
        Me.FlagReviewToolStripMenuItem.Visible = False
        '
        'FlagOnToolStripMenuItem
        '
        Me.FlagOnToolStripMenuItem.Name = "FlagOnToolStripMenuItem"
        Me.FlagOnToolStripMenuItem.Size = New System.Drawing.Size(116, 22)
        Me.FlagOnToolStripMenuItem.Text = "Flag On"
        '
        'FlagOffToolStripMenuItem
        '
        Me.FlagOffToolStripMenuItem.Name = "FlagOffToolStripMenuItem"
        Me.FlagOffToolStripMenuItem.Size = New System.Drawing.Size(116, 22)
        Me.FlagOffToolStripMenuItem.Text = "Flag Off"
        '
        'GeoSearchLayerSettingsToolStripMenuItem
        '
        Me.GeoSearchLayerSettingsToolStripMenuItem.Name = "GeoSearchLayerSettingsToolStripMenuItem"
        Me.GeoSearchLayerSettingsToolStripMenuItem.Size = New System.Drawing.Size(224, 30)
        Me.GeoSearchLayerSettingsToolStripMenuItem.Text = "GeoSearch Layer Settings"
        Me.GeoSearchLayerSettingsToolStripMenuItem.Visible = False
        '
        'RefreshLayersToolStripMenuItem
        '
        Me.RefreshLayersToolStripMenuItem.Name = "RefreshLayersToolStripMenuItem"
        Me.RefreshLayersToolStripMenuItem.Size = New System.Drawing.Size(224, 30)
        Me.RefreshLayersToolStripMenuItem.Text = "Refresh Layers"
        Me.RefreshLayersToolStripMenuItem.Visible = False
        '
        'tlPrefetch
        '
        Me.tlPrefetch.Enabled = False
        Me.tlPrefetch.Name = "tlPrefetch"
        Me.tlPrefetch.Size = New System.Drawing.Size(224, 30)
        Me.tlPrefetch.Text = "Prefetch Map Tiles (Cache)"
        Me.tlPrefetch.Visible = False
        '
        'FilterBoundariesToolStripMenuItem
        '
        Me.FilterBoundariesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DrawFilterBoudaryToolStripMenuItem, Me.butMakeFilterBoundary, Me.butClearFilterBoundary, Me.ToolStripSeparator16, Me.butMakeFilterRadius, Me.butClearFilterRadius, Me.ToolStripSeparator26, Me.MakeConvexHullToolStripMenuItem, Me.MakeConvexHullLayerToolStripMenuItem})
        Me.FilterBoundariesToolStripMenuItem.Name = "FilterBoundariesToolStripMenuItem"
        Me.FilterBoundariesToolStripMenuItem.Size = New System.Drawing.Size(224, 30)
        Me.FilterBoundariesToolStripMenuItem.Text = "Filter Shapes..."
        '
        'DrawFilterBoudaryToolStripMenuItem
        '
        Me.DrawFilterBoudaryToolStripMenuItem.Name = "DrawFilterBoudaryToolStripMenuItem"
        Me.DrawFilterBoudaryToolStripMenuItem.Size = New System.Drawing.Size(216, 22)
        Me.DrawFilterBoudaryToolStripMenuItem.Text = "Draw Filter Boudary"
        '
        'butMakeFilterBoundary
        '
        Me.butMakeFilterBoundary.Name = "butMakeFilterBoundary"
        Me.butMakeFilterBoundary.Size = New System.Drawing.Size(216, 22)
        Me.butMakeFilterBoundary.Text = "Make Filter Boundary"
        '
        'butClearFilterBoundary
        '
        Me.butClearFilterBoundary.Name = "butClearFilterBoundary"
        Me.butClearFilterBoundary.Size = New System.Drawing.Size(216, 22)
        Me.butClearFilterBoundary.Text = "Clear Filter Boundary"
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        Me.ToolStripSeparator16.Size = New System.Drawing.Size(213, 6)
        '
        'butMakeFilterRadius
        '
        Me.butMakeFilterRadius.Name = "butMakeFilterRadius"
        Me.butMakeFilterRadius.Size = New System.Drawing.Size(216, 22)
        Me.butMakeFilterRadius.Text = "Make Filter Radius"
        '
        'butClearFilterRadius
        '
        Me.butClearFilterRadius.Name = "butClearFilterRadius"
        Me.butClearFilterRadius.Size = New System.Drawing.Size(216, 22)
        Me.butClearFilterRadius.Text = "Clear Filter Radius"
        '
        'ToolStripSeparator26
        '
        Me.ToolStripSeparator26.Name = "ToolStripSeparator26"
        Me.ToolStripSeparator26.Size = New System.Drawing.Size(213, 6)
        '
        'MakeConvexHullToolStripMenuItem
        '
        Me.MakeConvexHullToolStripMenuItem.Name = "MakeConvexHullToolStripMenuItem"
        Me.MakeConvexHullToolStripMenuItem.Size = New System.Drawing.Size(216, 22)
        Me.MakeConvexHullToolStripMenuItem.Text = "Make Convex Hull (Screen)"
        '
        'MakeConvexHullLayerToolStripMenuItem
        '
        Me.MakeConvexHullLayerToolStripMenuItem.Name = "MakeConvexHullLayerToolStripMenuItem"
        Me.MakeConvexHullLayerToolStripMenuItem.Size = New System.Drawing.Size(216, 22)
        Me.MakeConvexHullLayerToolStripMenuItem.Text = "Make Convex Hull (Layer)"
        '
        'Pro911ToolsToolStripMenuItem
        '
        Me.Pro911ToolsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddressToolToolStripMenuItem, Me.RoadToolToolStripMenuItem})
        Me.Pro911ToolsToolStripMenuItem.Name = "Pro911ToolsToolStripMenuItem"
        Me.Pro911ToolsToolStripMenuItem.Size = New System.Drawing.Size(224, 30)
        Me.Pro911ToolsToolStripMenuItem.Text = "Pro911 Tools"
        '
        'AddressToolToolStripMenuItem
        '
        Me.AddressToolToolStripMenuItem.Name = "AddressToolToolStripMenuItem"
        Me.AddressToolToolStripMenuItem.Size = New System.Drawing.Size(142, 22)
        Me.AddressToolToolStripMenuItem.Text = "Address Tool"
        '
        'RoadToolToolStripMenuItem
        '
        Me.RoadToolToolStripMenuItem.Name = "RoadToolToolStripMenuItem"
        Me.RoadToolToolStripMenuItem.Size = New System.Drawing.Size(142, 22)
        Me.RoadToolToolStripMenuItem.Text = "Road Tool"
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        Me.ToolStripSeparator17.Size = New System.Drawing.Size(221, 6)
        '
        'MakeReferenceLayerToolStripMenuItem
        '
        Me.MakeReferenceLayerToolStripMenuItem.Name = "MakeReferenceLayerToolStripMenuItem"
        Me.MakeReferenceLayerToolStripMenuItem.Size = New System.Drawing.Size(224, 30)
        Me.MakeReferenceLayerToolStripMenuItem.Text = "Make Reference Layer"
        '
        'ClearReferenceLayerToolStripMenuItem
        '
        Me.ClearReferenceLayerToolStripMenuItem.Name = "ClearReferenceLayerToolStripMenuItem"
        Me.ClearReferenceLayerToolStripMenuItem.Size = New System.Drawing.Size(224, 30)
        Me.ClearReferenceLayerToolStripMenuItem.Text = "Clear Reference Layer"
        '
        'StatusRef
        '
        Me.StatusRef.Name = "StatusRef"
        Me.StatusRef.ReadOnly = True
        Me.StatusRef.Size = New System.Drawing.Size(100, 23)
        '
        'ToolStripSeparator23
        '
        Me.ToolStripSeparator23.Name = "ToolStripSeparator23"
        Me.ToolStripSeparator23.Size = New System.Drawing.Size(6, 31)
        '
        'butRefreshLayer
        '
        Me.butRefreshLayer.Image = CType(resources.GetObject("butRefreshLayer.Image"), System.Drawing.Image)
        Me.butRefreshLayer.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butRefreshLayer.Name = "butRefreshLayer"
        Me.butRefreshLayer.Size = New System.Drawing.Size(56, 28)
        Me.butRefreshLayer.Text = "Last"
        Me.butRefreshLayer.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        '
        'labRefreshTime
        '
        Me.labRefreshTime.BackColor = System.Drawing.Color.Black
        Me.labRefreshTime.Name = "labRefreshTime"
        Me.labRefreshTime.ReadOnly = True
        Me.labRefreshTime.Size = New System.Drawing.Size(50, 31)
        Me.labRefreshTime.Text = "0.00"
        Me.labRefreshTime.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ToolStripSeparator27
        '
        Me.ToolStripSeparator27.Name = "ToolStripSeparator27"
        Me.ToolStripSeparator27.Size = New System.Drawing.Size(6, 31)
        '
        'butCISRefresh
        '
        Me.butCISRefresh.Image = CType(resources.GetObject("butCISRefresh.Image"), System.Drawing.Image)
        Me.butCISRefresh.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butCISRefresh.Name = "butCISRefresh"
        Me.butCISRefresh.Size = New System.Drawing.Size(52, 28)
        Me.butCISRefresh.Text = "CIS"
        Me.butCISRefresh.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.butCISRefresh.Visible = False
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.statusTimer, Me.StatusRefresh, Me.ToolStripStatusLabel1, Me.StatusZoom, Me.ToolStripStatusLabel8, Me.StatusMaxDraw, Me.ToolStripStatusLabel2, Me.StatusDrawCnt, Me.ToolStripStatusLabel6, Me.StatusMaxZoom, Me.ToolStripStatusLabel7, Me.StatusMinZoom, Me.ToolStripStatusLabel3, Me.StatusLatLng})
        Me.StatusStrip1.Location = New System.Drawing.Point(3, 435)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Padding = New System.Windows.Forms.Padding(1, 0, 16, 0)
        Me.StatusStrip1.Size = New System.Drawing.Size(551, 24)
        Me.StatusStrip1.TabIndex = 0
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'statusTimer
        '
        Me.statusTimer.AutoSize = False
        Me.statusTimer.Name = "statusTimer"
        Me.statusTimer.Size = New System.Drawing.Size(5, 19)
        '
        'StatusRefresh
        '
        Me.StatusRefresh.AutoSize = False
        Me.StatusRefresh.Name = "StatusRefresh"
        Me.StatusRefresh.Size = New System.Drawing.Size(5, 19)
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(42, 19)
        Me.ToolStripStatusLabel1.Text = "Zoom:"
        '
        'StatusZoom
        '
        Me.StatusZoom.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.StatusZoom.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenInner
        Me.StatusZoom.Name = "StatusZoom"
        Me.StatusZoom.Size = New System.Drawing.Size(29, 19)
        Me.StatusZoom.Text = "ZM"
        '
        'ToolStripStatusLabel8
        '
        Me.ToolStripStatusLabel8.Name = "ToolStripStatusLabel8"
        Me.ToolStripStatusLabel8.Size = New System.Drawing.Size(59, 19)
        Me.ToolStripStatusLabel8.Text = "MaxDraw:"
        '
        'StatusMaxDraw
        '
        Me.StatusMaxDraw.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.StatusMaxDraw.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenInner
        Me.StatusMaxDraw.Name = "StatusMaxDraw"
        Me.StatusMaxDraw.Size = New System.Drawing.Size(29, 19)
        Me.StatusMaxDraw.Text = "500"
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(56, 19)
        Me.ToolStripStatusLabel2.Text = "DrawCnt:"
        '
        'StatusDrawCnt
        '
        Me.StatusDrawCnt.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.StatusDrawCnt.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenInner
        Me.StatusDrawCnt.Name = "StatusDrawCnt"
        Me.StatusDrawCnt.Size = New System.Drawing.Size(17, 19)
        Me.StatusDrawCnt.Text = "0"
        '
        'ToolStripStatusLabel6
        '
        Me.ToolStripStatusLabel6.Name = "ToolStripStatusLabel6"
        Me.ToolStripStatusLabel6.Size = New System.Drawing.Size(50, 19)
        Me.ToolStripStatusLabel6.Text = "MaxZm:"
        '
        'StatusMaxZoom
        '
        Me.StatusMaxZoom.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.StatusMaxZoom.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenInner
        Me.StatusMaxZoom.Name = "StatusMaxZoom"
        Me.StatusMaxZoom.Size = New System.Drawing.Size(23, 19)
        Me.StatusMaxZoom.Text = "18"
        '
        'ToolStripStatusLabel7
        '
        Me.ToolStripStatusLabel7.Name = "ToolStripStatusLabel7"
        Me.ToolStripStatusLabel7.Size = New System.Drawing.Size(49, 19)
        Me.ToolStripStatusLabel7.Text = "MinZm:"
        Me.ToolStripStatusLabel7.Visible = False
        '
        'StatusMinZoom
        '
        Me.StatusMinZoom.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.StatusMinZoom.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenInner
        Me.StatusMinZoom.Name = "StatusMinZoom"
        Me.StatusMinZoom.Size = New System.Drawing.Size(17, 19)
        Me.StatusMinZoom.Text = "0"
        Me.StatusMinZoom.Visible = False
        '
        'ToolStripStatusLabel3
        '
        Me.ToolStripStatusLabel3.Name = "ToolStripStatusLabel3"
        Me.ToolStripStatusLabel3.Size = New System.Drawing.Size(43, 19)
        Me.ToolStripStatusLabel3.Text = "LatLng"
        '
        'StatusLatLng
        '
        Me.StatusLatLng.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.StatusLatLng.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenInner
        Me.StatusLatLng.Name = "StatusLatLng"
        Me.StatusLatLng.Size = New System.Drawing.Size(50, 19)
        Me.StatusLatLng.Text = "Lat,Lng"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.DataGridView1)
        Me.TabPage2.Controls.Add(Me.ToolStrip4)
        Me.TabPage2.Controls.Add(Me.ToolStrip2)
        Me.TabPage2.Controls.Add(Me.StatusStrip2)
        Me.TabPage2.Controls.Add(Me.ToolStrip3)
        Me.TabPage2.ImageIndex = 7
        Me.TabPage2.Location = New System.Drawing.Point(4, 26)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(557, 462)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "GeoSearch Layer"
        Me.TabPage2.ToolTipText = "Layer"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToResizeRows = False
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.Location = New System.Drawing.Point(206, 65)
        Me.DataGridView1.MultiSelect = False
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.Size = New System.Drawing.Size(348, 370)
        Me.DataGridView1.TabIndex = 3
        '
        'ToolStrip4
        '
        Me.ToolStrip4.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStrip4.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ToolStrip4.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.butReporter, Me.butExportGrid, Me.butSyncMedia, Me.ToolStripSeparator19, Me.FireMainDropDown, Me.Ms4DropDown, Me.txtFind, Me.butFindfromTop, Me.butFind, Me.ToolStripSeparator29, Me.NetworkDropDownButton2})
        Me.ToolStrip4.Location = New System.Drawing.Point(206, 34)
        Me.ToolStrip4.Name = "ToolStrip4"
        Me.ToolStrip4.Size = New System.Drawing.Size(348, 31)
        Me.ToolStrip4.TabIndex = 5
        Me.ToolStrip4.Text = "ToolStrip4"
        '
        'butReporter
        '
        Me.butReporter.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butReporter.Image = CType(resources.GetObject("butReporter.Image"), System.Drawing.Image)
        Me.butReporter.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butReporter.Name = "butReporter"
        Me.butReporter.Size = New System.Drawing.Size(28, 28)
        Me.butReporter.Text = "Print Grid"
        '
        'butExportGrid
        '
        Me.butExportGrid.Image = CType(resources.GetObject("butExportGrid.Image"), System.Drawing.Image)
        Me.butExportGrid.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butExportGrid.Name = "butExportGrid"
        Me.butExportGrid.Size = New System.Drawing.Size(28, 28)
        '
        'butSyncMedia
        '
        Me.butSyncMedia.Image = CType(resources.GetObject("butSyncMedia.Image"), System.Drawing.Image)
        Me.butSyncMedia.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butSyncMedia.Name = "butSyncMedia"
        Me.butSyncMedia.Size = New System.Drawing.Size(60, 28)
        Me.butSyncMedia.Text = "Sync"
        Me.butSyncMedia.Visible = False
        '
        'ToolStripSeparator19
        '
        Me.ToolStripSeparator19.Name = "ToolStripSeparator19"
        Me.ToolStripSeparator19.Size = New System.Drawing.Size(6, 31)
        '
        'FireMainDropDown
        '
        Me.FireMainDropDown.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.FireMainDropDown.Image = CType(resources.GetObject("FireMainDropDown.Image"), System.Drawing.Image)
        Me.FireMainDropDown.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.FireMainDropDown.Name = "FireMainDropDown"
        Me.FireMainDropDown.Size = New System.Drawing.Size(57, 28)
        Me.FireMainDropDown.Text = "Go Fire"
        '
        'Ms4DropDown
        '
        Me.Ms4DropDown.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Ms4DropDown.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.butMs4Reports})
        Me.Ms4DropDown.Image = CType(resources.GetObject("Ms4DropDown.Image"), System.Drawing.Image)
        Me.Ms4DropDown.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Ms4DropDown.Name = "Ms4DropDown"
        Me.Ms4DropDown.Size = New System.Drawing.Size(60, 28)
        Me.Ms4DropDown.Text = "MS4GIS"
        '
        'butMs4Reports
        '
        Me.butMs4Reports.Name = "butMs4Reports"
        Me.butMs4Reports.Size = New System.Drawing.Size(114, 22)
        Me.butMs4Reports.Text = "Reports"
        '
        'txtFind
        '
        Me.txtFind.Name = "txtFind"
        Me.txtFind.Size = New System.Drawing.Size(100, 31)
        '
        'butFindfromTop
        '
        Me.butFindfromTop.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butFindfromTop.Image = CType(resources.GetObject("butFindfromTop.Image"), System.Drawing.Image)
        Me.butFindfromTop.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butFindfromTop.Name = "butFindfromTop"
        Me.butFindfromTop.Size = New System.Drawing.Size(28, 28)
        Me.butFindfromTop.Text = "Find from Top"
        '
        'butFind
        '
        Me.butFind.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butFind.Image = CType(resources.GetObject("butFind.Image"), System.Drawing.Image)
        Me.butFind.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butFind.Name = "butFind"
        Me.butFind.Size = New System.Drawing.Size(28, 28)
        Me.butFind.Text = "Find Next"
        '
        'ToolStripSeparator29
        '
        Me.ToolStripSeparator29.Name = "ToolStripSeparator29"
        Me.ToolStripSeparator29.Size = New System.Drawing.Size(6, 31)
        '
        'NetworkDropDownButton2
        '
        Me.NetworkDropDownButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.NetworkDropDownButton2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BuildNetworkMenuItem1, Me.ToolStripSeparator28, Me.TraceNetworkMenuItem1, Me.DistanceMapMenuItem1})
        Me.NetworkDropDownButton2.Image = CType(resources.GetObject("NetworkDropDownButton2.Image"), System.Drawing.Image)
        Me.NetworkDropDownButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.NetworkDropDownButton2.Name = "NetworkDropDownButton2"
        Me.NetworkDropDownButton2.Size = New System.Drawing.Size(37, 28)
        Me.NetworkDropDownButton2.Text = "Network"
        '
        'BuildNetworkMenuItem1
        '
        Me.BuildNetworkMenuItem1.Name = "BuildNetworkMenuItem1"
        Me.BuildNetworkMenuItem1.Size = New System.Drawing.Size(150, 22)
        Me.BuildNetworkMenuItem1.Text = "Build Network"
        '
        'ToolStripSeparator28
        '
        Me.ToolStripSeparator28.Name = "ToolStripSeparator28"
        Me.ToolStripSeparator28.Size = New System.Drawing.Size(147, 6)
        '
        'TraceNetworkMenuItem1
        '
        Me.TraceNetworkMenuItem1.Name = "TraceNetworkMenuItem1"
        Me.TraceNetworkMenuItem1.Size = New System.Drawing.Size(150, 22)
        Me.TraceNetworkMenuItem1.Text = "Trace Network"
        '
        'DistanceMapMenuItem1
        '
        Me.DistanceMapMenuItem1.Name = "DistanceMapMenuItem1"
        Me.DistanceMapMenuItem1.Size = New System.Drawing.Size(150, 22)
        Me.DistanceMapMenuItem1.Text = "Distance Map"
        '
        'ToolStrip2
        '
        Me.ToolStrip2.Dock = System.Windows.Forms.DockStyle.Left
        Me.ToolStrip2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStrip2.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator9, Me.ToolStripLabel1, Me.ToolStripComboBox11, Me.ToolStripLabel4, Me.cboTooltipField, Me.ToolStripLabel2, Me.ToolStripComboBox2, Me.ToolStripSeparator12})
        Me.ToolStrip2.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Table
        Me.ToolStrip2.Location = New System.Drawing.Point(3, 34)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(203, 401)
        Me.ToolStrip2.TabIndex = 1
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(6, 23)
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(106, 17)
        Me.ToolStripLabel1.Text = "GeoSearch Layer"
        '
        'ToolStripComboBox11
        '
        Me.ToolStripComboBox11.BackColor = System.Drawing.Color.Wheat
        Me.ToolStripComboBox11.Name = "ToolStripComboBox11"
        Me.ToolStripComboBox11.Size = New System.Drawing.Size(200, 23)
        '
        'ToolStripLabel4
        '
        Me.ToolStripLabel4.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripLabel4.Name = "ToolStripLabel4"
        Me.ToolStripLabel4.Size = New System.Drawing.Size(75, 15)
        Me.ToolStripLabel4.Text = "ToolTip Field"
        '
        'cboTooltipField
        '
        Me.cboTooltipField.BackColor = System.Drawing.SystemColors.Control
        Me.cboTooltipField.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTooltipField.Name = "cboTooltipField"
        Me.cboTooltipField.Size = New System.Drawing.Size(200, 23)
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Size = New System.Drawing.Size(101, 17)
        Me.ToolStripLabel2.Text = "Reference Layer"
        '
        'ToolStripComboBox2
        '
        Me.ToolStripComboBox2.BackColor = System.Drawing.Color.LightGreen
        Me.ToolStripComboBox2.Name = "ToolStripComboBox2"
        Me.ToolStripComboBox2.Size = New System.Drawing.Size(200, 23)
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(6, 23)
        '
        'StatusStrip2
        '
        Me.StatusStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel4, Me.StatusLayerCnt, Me.ToolStripStatusLabel5, Me.StatusLayerType})
        Me.StatusStrip2.Location = New System.Drawing.Point(3, 435)
        Me.StatusStrip2.Name = "StatusStrip2"
        Me.StatusStrip2.Size = New System.Drawing.Size(551, 24)
        Me.StatusStrip2.TabIndex = 2
        Me.StatusStrip2.Text = "StatusStrip2"
        '
        'ToolStripStatusLabel4
        '
        Me.ToolStripStatusLabel4.Name = "ToolStripStatusLabel4"
        Me.ToolStripStatusLabel4.Size = New System.Drawing.Size(85, 19)
        Me.ToolStripStatusLabel4.Text = "Feature Count:"
        '
        'StatusLayerCnt
        '
        Me.StatusLayerCnt.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.StatusLayerCnt.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenInner
        Me.StatusLayerCnt.Name = "StatusLayerCnt"
        Me.StatusLayerCnt.Size = New System.Drawing.Size(17, 19)
        Me.StatusLayerCnt.Text = "0"
        '
        'ToolStripStatusLabel5
        '
        Me.ToolStripStatusLabel5.Name = "ToolStripStatusLabel5"
        Me.ToolStripStatusLabel5.Size = New System.Drawing.Size(66, 19)
        Me.ToolStripStatusLabel5.Text = "Layer Type:"
        '
        'StatusLayerType
        '
        Me.StatusLayerType.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.StatusLayerType.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenInner
        Me.StatusLayerType.Name = "StatusLayerType"
        Me.StatusLayerType.Size = New System.Drawing.Size(34, 19)
        Me.StatusLayerType.Text = "type"
        '
        'ToolStrip3
        '
        Me.ToolStrip3.BackColor = System.Drawing.Color.Transparent
        Me.ToolStrip3.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStrip3.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ToolStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tlShowTools, Me.FeatureZoomTo, Me.ToolStripButtonSearch, Me.ToolStripLabel3, Me.ToolStripSearchText, Me.cboSearchOptions, Me.cboColOptions, Me.ToolStripSeparator6, Me.butResetLayer, Me.Layertools})
        Me.ToolStrip3.Location = New System.Drawing.Point(3, 3)
        Me.ToolStrip3.Name = "ToolStrip3"
        Me.ToolStrip3.Size = New System.Drawing.Size(551, 31)
        Me.ToolStrip3.TabIndex = 4
        Me.ToolStrip3.Text = "ToolStrip3"
        '
        'tlShowTools
        '
        Me.tlShowTools.Checked = True
        Me.tlShowTools.CheckOnClick = True
        Me.tlShowTools.CheckState = System.Windows.Forms.CheckState.Checked
        Me.tlShowTools.Image = CType(resources.GetObject("tlShowTools.Image"), System.Drawing.Image)
        Me.tlShowTools.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlShowTools.Name = "tlShowTools"
        Me.tlShowTools.Size = New System.Drawing.Size(73, 28)
        Me.tlShowTools.Text = "Layers"
        Me.tlShowTools.Visible = False
        '
        'FeatureZoomTo
        '
        Me.FeatureZoomTo.Image = CType(resources.GetObject("FeatureZoomTo.Image"), System.Drawing.Image)
        Me.FeatureZoomTo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.FeatureZoomTo.Name = "FeatureZoomTo"
        Me.FeatureZoomTo.Size = New System.Drawing.Size(88, 28)
        Me.FeatureZoomTo.Text = "Zoom To"
        Me.FeatureZoomTo.Visible = False
        '
        'ToolStripButtonSearch
        '
        Me.ToolStripButtonSearch.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SearchOnScreenToolStripMenuItem, Me.ToolStripSeparator2, Me.ResetGeoSearchLayerToolStripMenuItem})
        Me.ToolStripButtonSearch.Enabled = False
        Me.ToolStripButtonSearch.Image = CType(resources.GetObject("ToolStripButtonSearch.Image"), System.Drawing.Image)
        Me.ToolStripButtonSearch.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonSearch.Name = "ToolStripButtonSearch"
        Me.ToolStripButtonSearch.Size = New System.Drawing.Size(154, 28)
        Me.ToolStripButtonSearch.Text = "Run Search / Filter"
        Me.ToolStripButtonSearch.ToolTipText = "Filter"
        '
        'SearchOnScreenToolStripMenuItem
        '
        Me.SearchOnScreenToolStripMenuItem.Image = CType(resources.GetObject("SearchOnScreenToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SearchOnScreenToolStripMenuItem.Name = "SearchOnScreenToolStripMenuItem"
        Me.SearchOnScreenToolStripMenuItem.Size = New System.Drawing.Size(218, 30)
        Me.SearchOnScreenToolStripMenuItem.Text = "Filter On Screen"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(215, 6)
        '
        'ResetGeoSearchLayerToolStripMenuItem
        '
        Me.ResetGeoSearchLayerToolStripMenuItem.Name = "ResetGeoSearchLayerToolStripMenuItem"
        Me.ResetGeoSearchLayerToolStripMenuItem.Size = New System.Drawing.Size(218, 30)
        Me.ResetGeoSearchLayerToolStripMenuItem.Text = "Reset GeoSearch Layer"
        '
        'ToolStripLabel3
        '
        Me.ToolStripLabel3.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripLabel3.Name = "ToolStripLabel3"
        Me.ToolStripLabel3.Size = New System.Drawing.Size(85, 28)
        Me.ToolStripLabel3.Text = "Search String"
        '
        'ToolStripSearchText
        '
        Me.ToolStripSearchText.BackColor = System.Drawing.Color.Wheat
        Me.ToolStripSearchText.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ToolStripSearchText.Enabled = False
        Me.ToolStripSearchText.Name = "ToolStripSearchText"
        Me.ToolStripSearchText.Size = New System.Drawing.Size(250, 31)
        '
        'cboSearchOptions
        '
        Me.cboSearchOptions.BackColor = System.Drawing.Color.LightGreen
        Me.cboSearchOptions.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSearchOptions.Items.AddRange(New Object() {"Contains", "Starts With", "Ends With", "Greater Than", "Less Than", "Equal to"})
        Me.cboSearchOptions.Name = "cboSearchOptions"
        Me.cboSearchOptions.Size = New System.Drawing.Size(150, 23)
        '
        'cboColOptions
        '
        Me.cboColOptions.BackColor = System.Drawing.Color.LightCyan
        Me.cboColOptions.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboColOptions.Name = "cboColOptions"
        Me.cboColOptions.Size = New System.Drawing.Size(150, 23)
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 6)
        '
        'butResetLayer
        '
        Me.butResetLayer.Image = CType(resources.GetObject("butResetLayer.Image"), System.Drawing.Image)
        Me.butResetLayer.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butResetLayer.Name = "butResetLayer"
        Me.butResetLayer.Size = New System.Drawing.Size(170, 28)
        Me.butResetLayer.Text = "Reset GeoSearch Layer"
        '
        'Layertools
        '
        Me.Layertools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tlZoomTo, Me.ToolStripSeparator7, Me.ExportToolStripMenuItem, Me.MyPointsToolStripMenuItem1})
        Me.Layertools.Image = CType(resources.GetObject("Layertools.Image"), System.Drawing.Image)
        Me.Layertools.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Layertools.Name = "Layertools"
        Me.Layertools.Size = New System.Drawing.Size(111, 28)
        Me.Layertools.Text = "Layer Tools"
        '
        'tlZoomTo
        '
        Me.tlZoomTo.Image = CType(resources.GetObject("tlZoomTo.Image"), System.Drawing.Image)
        Me.tlZoomTo.Name = "tlZoomTo"
        Me.tlZoomTo.Size = New System.Drawing.Size(146, 30)
        Me.tlZoomTo.Text = "Zoom To"
        Me.tlZoomTo.Visible = False
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(143, 6)
        '
        'ExportToolStripMenuItem
        '
        Me.ExportToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToCSVToolStripMenuItem, Me.ToXMLToolStripMenuItem})
        Me.ExportToolStripMenuItem.Name = "ExportToolStripMenuItem"
        Me.ExportToolStripMenuItem.Size = New System.Drawing.Size(146, 30)
        Me.ExportToolStripMenuItem.Text = "Export"
        '
        'ToCSVToolStripMenuItem
        '
        Me.ToCSVToolStripMenuItem.Name = "ToCSVToolStripMenuItem"
        Me.ToCSVToolStripMenuItem.Size = New System.Drawing.Size(124, 22)
        Me.ToCSVToolStripMenuItem.Text = "To CSV"
        '
        'ToXMLToolStripMenuItem
        '
        Me.ToXMLToolStripMenuItem.Name = "ToXMLToolStripMenuItem"
        Me.ToXMLToolStripMenuItem.Size = New System.Drawing.Size(124, 22)
        Me.ToXMLToolStripMenuItem.Text = "To  XML"
        '
        'MyPointsToolStripMenuItem1
        '
        Me.MyPointsToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToShapeFileToolStripMenuItem})
        Me.MyPointsToolStripMenuItem1.Enabled = False
        Me.MyPointsToolStripMenuItem1.Name = "MyPointsToolStripMenuItem1"
        Me.MyPointsToolStripMenuItem1.Size = New System.Drawing.Size(146, 30)
        Me.MyPointsToolStripMenuItem1.Text = "MyPoints..."
        '
        'ToShapeFileToolStripMenuItem
        '
        Me.ToShapeFileToolStripMenuItem.Name = "ToShapeFileToolStripMenuItem"
        Me.ToShapeFileToolStripMenuItem.Size = New System.Drawing.Size(153, 22)
        Me.ToShapeFileToolStripMenuItem.Text = "To Shape File"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.panMedia)
        Me.TabPage3.ImageIndex = 0
        Me.TabPage3.Location = New System.Drawing.Point(4, 26)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(557, 462)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.ToolTipText = "Media"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'panMedia
        '
        Me.panMedia.Controls.Add(Me.SplitContainer11)
        Me.panMedia.Controls.Add(Me.StatusStrip3)
        Me.panMedia.Controls.Add(Me.ToolStrip5)
        Me.panMedia.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panMedia.Location = New System.Drawing.Point(0, 0)
        Me.panMedia.Name = "panMedia"
        Me.panMedia.Size = New System.Drawing.Size(557, 462)
        Me.panMedia.TabIndex = 0
        '
        'SplitContainer11
        '
        Me.SplitContainer11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer11.Location = New System.Drawing.Point(0, 31)
        Me.SplitContainer11.Name = "SplitContainer11"
        Me.SplitContainer11.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer11.Panel1
        '
        Me.SplitContainer11.Panel1.Controls.Add(Me.SplitContainer12)
        '
        'SplitContainer11.Panel2
        '
        Me.SplitContainer11.Panel2.Controls.Add(Me.SplitContainer1)
        Me.SplitContainer11.Panel2.Controls.Add(Me.ToolStrip6)
        Me.SplitContainer11.Size = New System.Drawing.Size(557, 431)
        Me.SplitContainer11.SplitterDistance = 149
        Me.SplitContainer11.TabIndex = 6
        '
        'SplitContainer12
        '
        Me.SplitContainer12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer12.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer12.Name = "SplitContainer12"
        Me.SplitContainer12.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer12.Panel1
        '
        Me.SplitContainer12.Panel1.Controls.Add(Me.TreeFolders)
        '
        'SplitContainer12.Panel2
        '
        Me.SplitContainer12.Panel2.Controls.Add(Me.PictureBox2)
        Me.SplitContainer12.Panel2Collapsed = True
        Me.SplitContainer12.Size = New System.Drawing.Size(557, 149)
        Me.SplitContainer12.SplitterDistance = 124
        Me.SplitContainer12.TabIndex = 1
        '
        'TreeFolders
        '
        Me.TreeFolders.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeFolders.HideSelection = False
        Me.TreeFolders.ImageIndex = 2
        Me.TreeFolders.ImageList = Me.ImageList1
        Me.TreeFolders.Location = New System.Drawing.Point(0, 0)
        Me.TreeFolders.Name = "TreeFolders"
        Me.TreeFolders.SelectedImageIndex = 1
        Me.TreeFolders.Size = New System.Drawing.Size(557, 149)
        Me.TreeFolders.TabIndex = 0
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "worker.png")
        Me.ImageList1.Images.SetKeyName(1, "check2.png")
        Me.ImageList1.Images.SetKeyName(2, "arrow_right_blue.png")
        Me.ImageList1.Images.SetKeyName(3, "history.png")
        Me.ImageList1.Images.SetKeyName(4, "star_green.png")
        Me.ImageList1.Images.SetKeyName(5, "document_into.png")
        Me.ImageList1.Images.SetKeyName(6, "check.png")
        Me.ImageList1.Images.SetKeyName(7, "edit.png")
        Me.ImageList1.Images.SetKeyName(8, "_redball.png")
        Me.ImageList1.Images.SetKeyName(9, "selection.png")
        Me.ImageList1.Images.SetKeyName(10, "star_yellow.png")
        Me.ImageList1.Images.SetKeyName(11, "star_blue.png")
        Me.ImageList1.Images.SetKeyName(12, "star_green.png")
        Me.ImageList1.Images.SetKeyName(13, "star_grey.png")
        Me.ImageList1.Images.SetKeyName(14, "star_red.png")
        Me.ImageList1.Images.SetKeyName(15, "folder_information.png")
        Me.ImageList1.Images.SetKeyName(16, "folder_closed.png")
        Me.ImageList1.Images.SetKeyName(17, "_blueball.png")
        '
        'PictureBox2
        '
        Me.PictureBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox2.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(150, 46)
        Me.PictureBox2.TabIndex = 0
        Me.PictureBox2.TabStop = False
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 31)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.ListView2)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.WebBrowser1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.PictureBox1)
        Me.SplitContainer1.Size = New System.Drawing.Size(557, 247)
        Me.SplitContainer1.SplitterDistance = 391
        Me.SplitContainer1.TabIndex = 2
        '
        'ListView2
        '
        Me.ListView2.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3})
        Me.ListView2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView2.HideSelection = False
        Me.ListView2.Location = New System.Drawing.Point(0, 0)
        Me.ListView2.Name = "ListView2"
        Me.ListView2.Size = New System.Drawing.Size(391, 247)
        Me.ListView2.SmallImageList = Me.ImageList1
        Me.ListView2.TabIndex = 0
        Me.ListView2.UseCompatibleStateImageBehavior = False
        Me.ListView2.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Name"
        Me.ColumnHeader1.Width = 200
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Type"
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Size"
        '
        'WebBrowser1
        '
        Me.WebBrowser1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebBrowser1.Location = New System.Drawing.Point(0, 0)
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.ScriptErrorsSuppressed = True
        Me.WebBrowser1.Size = New System.Drawing.Size(162, 247)
        Me.WebBrowser1.TabIndex = 1
        Me.WebBrowser1.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(162, 247)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'ToolStrip6
        '
        Me.ToolStrip6.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStrip6.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ToolStrip6.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.butAddFiles, Me.butAddTemplateDocs, Me.ToolStripSeparator24, Me.butDeleteFiles, Me.ToolStripSeparator8, Me.butCut, Me.cboOption, Me.butCopyFile, Me.ToolStripSeparator11, Me.butAddMapImage, Me.butPaste, Me.ToolStripSeparator22, Me.butFolderView, Me.butRefresh, Me.ToolStripSeparator25, Me.butImportCloud})
        Me.ToolStrip6.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip6.Name = "ToolStrip6"
        Me.ToolStrip6.Size = New System.Drawing.Size(557, 31)
        Me.ToolStrip6.TabIndex = 1
        Me.ToolStrip6.Text = "ToolStrip6"
        '
        'butAddFiles
        '
        Me.butAddFiles.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butAddFiles.Image = CType(resources.GetObject("butAddFiles.Image"), System.Drawing.Image)
        Me.butAddFiles.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butAddFiles.Name = "butAddFiles"
        Me.butAddFiles.Size = New System.Drawing.Size(28, 28)
        Me.butAddFiles.Text = "Add Files"
        '
        'butAddTemplateDocs
        '
        Me.butAddTemplateDocs.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butAddTemplateDocs.Image = CType(resources.GetObject("butAddTemplateDocs.Image"), System.Drawing.Image)
        Me.butAddTemplateDocs.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butAddTemplateDocs.Name = "butAddTemplateDocs"
        Me.butAddTemplateDocs.Size = New System.Drawing.Size(28, 28)
        Me.butAddTemplateDocs.Text = "Add Template Docs"
        Me.butAddTemplateDocs.Visible = False
        '
        'ToolStripSeparator24
        '
        Me.ToolStripSeparator24.Name = "ToolStripSeparator24"
        Me.ToolStripSeparator24.Size = New System.Drawing.Size(6, 31)
        '
        'butDeleteFiles
        '
        Me.butDeleteFiles.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butDeleteFiles.Image = CType(resources.GetObject("butDeleteFiles.Image"), System.Drawing.Image)
        Me.butDeleteFiles.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butDeleteFiles.Name = "butDeleteFiles"
        Me.butDeleteFiles.Size = New System.Drawing.Size(28, 28)
        Me.butDeleteFiles.Text = "Delete Files"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 31)
        '
        'butCut
        '
        Me.butCut.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butCut.Image = CType(resources.GetObject("butCut.Image"), System.Drawing.Image)
        Me.butCut.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butCut.Name = "butCut"
        Me.butCut.Size = New System.Drawing.Size(28, 28)
        Me.butCut.Text = "ToolStripButton4"
        Me.butCut.ToolTipText = "Cut Files"
        Me.butCut.Visible = False
        '
        'cboOption
        '
        Me.cboOption.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboOption.Items.AddRange(New Object() {"Copy Files", "Move Files"})
        Me.cboOption.Name = "cboOption"
        Me.cboOption.Size = New System.Drawing.Size(121, 31)
        Me.cboOption.Visible = False
        '
        'butCopyFile
        '
        Me.butCopyFile.Image = CType(resources.GetObject("butCopyFile.Image"), System.Drawing.Image)
        Me.butCopyFile.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butCopyFile.Name = "butCopyFile"
        Me.butCopyFile.Size = New System.Drawing.Size(53, 28)
        Me.butCopyFile.Text = "File"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(6, 31)
        '
        'butAddMapImage
        '
        Me.butAddMapImage.Image = CType(resources.GetObject("butAddMapImage.Image"), System.Drawing.Image)
        Me.butAddMapImage.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butAddMapImage.Name = "butAddMapImage"
        Me.butAddMapImage.Size = New System.Drawing.Size(59, 28)
        Me.butAddMapImage.Text = "Map"
        '
        'butPaste
        '
        Me.butPaste.Image = CType(resources.GetObject("butPaste.Image"), System.Drawing.Image)
        Me.butPaste.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butPaste.Name = "butPaste"
        Me.butPaste.Size = New System.Drawing.Size(53, 28)
        Me.butPaste.Text = "File"
        Me.butPaste.ToolTipText = "Paste Files"
        '
        'ToolStripSeparator22
        '
        Me.ToolStripSeparator22.Name = "ToolStripSeparator22"
        Me.ToolStripSeparator22.Size = New System.Drawing.Size(6, 31)
        '
        'butFolderView
        '
        Me.butFolderView.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butFolderView.Image = CType(resources.GetObject("butFolderView.Image"), System.Drawing.Image)
        Me.butFolderView.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butFolderView.Name = "butFolderView"
        Me.butFolderView.Size = New System.Drawing.Size(28, 28)
        Me.butFolderView.Text = "Open Folder"
        '
        'butRefresh
        '
        Me.butRefresh.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butRefresh.Image = CType(resources.GetObject("butRefresh.Image"), System.Drawing.Image)
        Me.butRefresh.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butRefresh.Name = "butRefresh"
        Me.butRefresh.Size = New System.Drawing.Size(28, 28)
        Me.butRefresh.Text = "Refresh"
        '
        'ToolStripSeparator25
        '
        Me.ToolStripSeparator25.Name = "ToolStripSeparator25"
        Me.ToolStripSeparator25.Size = New System.Drawing.Size(6, 31)
        '
        'butImportCloud
        '
        Me.butImportCloud.Enabled = False
        Me.butImportCloud.Image = CType(resources.GetObject("butImportCloud.Image"), System.Drawing.Image)
        Me.butImportCloud.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butImportCloud.Name = "butImportCloud"
        Me.butImportCloud.Size = New System.Drawing.Size(67, 28)
        Me.butImportCloud.Text = "Cloud"
        '
        'StatusStrip3
        '
        Me.StatusStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusMediaPath})
        Me.StatusStrip3.Location = New System.Drawing.Point(0, 442)
        Me.StatusStrip3.Name = "StatusStrip3"
        Me.StatusStrip3.Size = New System.Drawing.Size(523, 22)
        Me.StatusStrip3.TabIndex = 8
        Me.StatusStrip3.Text = "StatusStrip3"
        Me.StatusStrip3.Visible = False
        '
        'StatusMediaPath
        '
        Me.StatusMediaPath.Name = "StatusMediaPath"
        Me.StatusMediaPath.Size = New System.Drawing.Size(67, 17)
        Me.StatusMediaPath.Text = "Media Path"
        '
        'ToolStrip5
        '
        Me.ToolStrip5.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStrip5.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ToolStrip5.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.butPrevious, Me.butNext, Me.tlDocsManage, Me.chkEditMode, Me.ToolStripSeparator15, Me.tlRefreshFilelist, Me.butSyncMapMedia, Me.butAddFolder, Me.butDeleteFolder})
        Me.ToolStrip5.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip5.Name = "ToolStrip5"
        Me.ToolStrip5.Size = New System.Drawing.Size(557, 31)
        Me.ToolStrip5.TabIndex = 7
        Me.ToolStrip5.Text = "ToolStrip5"
        '
        'butPrevious
        '
        Me.butPrevious.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butPrevious.Image = CType(resources.GetObject("butPrevious.Image"), System.Drawing.Image)
        Me.butPrevious.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butPrevious.Name = "butPrevious"
        Me.butPrevious.Size = New System.Drawing.Size(28, 28)
        Me.butPrevious.Text = "Previous"
        '
        'butNext
        '
        Me.butNext.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butNext.Image = CType(resources.GetObject("butNext.Image"), System.Drawing.Image)
        Me.butNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butNext.Name = "butNext"
        Me.butNext.Size = New System.Drawing.Size(28, 28)
        Me.butNext.Text = "Next"
        '
        'tlDocsManage
        '
        Me.tlDocsManage.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SelectedFolderToolStripMenuItem, Me.AddFilesToolStripMenuItem, Me.MoveFilesToolStripMenuItem})
        Me.tlDocsManage.Image = CType(resources.GetObject("tlDocsManage.Image"), System.Drawing.Image)
        Me.tlDocsManage.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlDocsManage.Name = "tlDocsManage"
        Me.tlDocsManage.Size = New System.Drawing.Size(87, 28)
        Me.tlDocsManage.Text = "Manage"
        Me.tlDocsManage.Visible = False
        '
        'SelectedFolderToolStripMenuItem
        '
        Me.SelectedFolderToolStripMenuItem.Name = "SelectedFolderToolStripMenuItem"
        Me.SelectedFolderToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.SelectedFolderToolStripMenuItem.Text = "Selected Folder..."
        '
        'AddFilesToolStripMenuItem
        '
        Me.AddFilesToolStripMenuItem.Name = "AddFilesToolStripMenuItem"
        Me.AddFilesToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.AddFilesToolStripMenuItem.Text = "Add Files (Copy)"
        '
        'MoveFilesToolStripMenuItem
        '
        Me.MoveFilesToolStripMenuItem.Name = "MoveFilesToolStripMenuItem"
        Me.MoveFilesToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.MoveFilesToolStripMenuItem.Text = "Add Files (Move)"
        '
        'chkEditMode
        '
        Me.chkEditMode.BackColor = System.Drawing.Color.DarkGray
        Me.chkEditMode.CheckOnClick = True
        Me.chkEditMode.Image = CType(resources.GetObject("chkEditMode.Image"), System.Drawing.Image)
        Me.chkEditMode.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.chkEditMode.Name = "chkEditMode"
        Me.chkEditMode.Size = New System.Drawing.Size(55, 28)
        Me.chkEditMode.Text = "Edit"
        Me.chkEditMode.Visible = False
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        Me.ToolStripSeparator15.Size = New System.Drawing.Size(6, 31)
        '
        'tlRefreshFilelist
        '
        Me.tlRefreshFilelist.Image = CType(resources.GetObject("tlRefreshFilelist.Image"), System.Drawing.Image)
        Me.tlRefreshFilelist.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlRefreshFilelist.Name = "tlRefreshFilelist"
        Me.tlRefreshFilelist.Size = New System.Drawing.Size(74, 28)
        Me.tlRefreshFilelist.Text = "File List"
        Me.tlRefreshFilelist.Visible = False
        '
        'butSyncMapMedia
        '
        Me.butSyncMapMedia.Image = CType(resources.GetObject("butSyncMapMedia.Image"), System.Drawing.Image)
        Me.butSyncMapMedia.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butSyncMapMedia.Name = "butSyncMapMedia"
        Me.butSyncMapMedia.Size = New System.Drawing.Size(123, 28)
        Me.butSyncMapMedia.Text = "Sync Map Media"
        Me.butSyncMapMedia.Visible = False
        '
        'butAddFolder
        '
        Me.butAddFolder.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butAddFolder.Image = CType(resources.GetObject("butAddFolder.Image"), System.Drawing.Image)
        Me.butAddFolder.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butAddFolder.Name = "butAddFolder"
        Me.butAddFolder.Size = New System.Drawing.Size(28, 28)
        Me.butAddFolder.Text = "ToolStripButton6"
        Me.butAddFolder.ToolTipText = "AddFolder"
        '
        'butDeleteFolder
        '
        Me.butDeleteFolder.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butDeleteFolder.Image = CType(resources.GetObject("butDeleteFolder.Image"), System.Drawing.Image)
        Me.butDeleteFolder.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butDeleteFolder.Name = "butDeleteFolder"
        Me.butDeleteFolder.Size = New System.Drawing.Size(28, 28)
        Me.butDeleteFolder.Text = "ToolStripButton7"
        Me.butDeleteFolder.ToolTipText = "DeleteFolder"
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.panLinkedReports)
        Me.TabPage4.Location = New System.Drawing.Point(4, 26)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(557, 462)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Linked Reports"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'panLinkedReports
        '
        Me.panLinkedReports.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panLinkedReports.Location = New System.Drawing.Point(0, 0)
        Me.panLinkedReports.Name = "panLinkedReports"
        Me.panLinkedReports.Size = New System.Drawing.Size(557, 462)
        Me.panLinkedReports.TabIndex = 0
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.SplitContainer2)
        Me.TabPage5.ImageIndex = 2
        Me.TabPage5.Location = New System.Drawing.Point(4, 26)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(557, 462)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.ToolTipText = "Inspections"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.SplitContainer3)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.TableLayoutPanel1)
        Me.SplitContainer2.Panel2.Controls.Add(Me.ToolStripRelates3)
        Me.SplitContainer2.Size = New System.Drawing.Size(557, 462)
        Me.SplitContainer2.SplitterDistance = 204
        Me.SplitContainer2.TabIndex = 0
        '
        'SplitContainer3
        '
        Me.SplitContainer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer3.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer3.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer3.Name = "SplitContainer3"
        Me.SplitContainer3.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer3.Panel1
        '
        Me.SplitContainer3.Panel1.Controls.Add(Me.treeRelates)
        Me.SplitContainer3.Panel1.Controls.Add(Me.ToolStripRelates1)
        '
        'SplitContainer3.Panel2
        '
        Me.SplitContainer3.Panel2.Controls.Add(Me.lsvRelateMedia)
        Me.SplitContainer3.Panel2.Controls.Add(Me.ToolStripRelates2)
        Me.SplitContainer3.Size = New System.Drawing.Size(204, 462)
        Me.SplitContainer3.SplitterDistance = 264
        Me.SplitContainer3.TabIndex = 0
        '
        'treeRelates
        '
        Me.treeRelates.Dock = System.Windows.Forms.DockStyle.Fill
        Me.treeRelates.HideSelection = False
        Me.treeRelates.Location = New System.Drawing.Point(0, 31)
        Me.treeRelates.Name = "treeRelates"
        Me.treeRelates.Size = New System.Drawing.Size(204, 233)
        Me.treeRelates.TabIndex = 0
        '
        'ToolStripRelates1
        '
        Me.ToolStripRelates1.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStripRelates1.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ToolStripRelates1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.chkRelateXML, Me.chkRelateODBC})
        Me.ToolStripRelates1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripRelates1.Name = "ToolStripRelates1"
        Me.ToolStripRelates1.Size = New System.Drawing.Size(204, 31)
        Me.ToolStripRelates1.TabIndex = 1
        Me.ToolStripRelates1.Text = "ToolStrip8"
        '
        'chkRelateXML
        '
        Me.chkRelateXML.Image = My.Resources.Resources.forbidden
        Me.chkRelateXML.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.chkRelateXML.Name = "chkRelateXML"
        Me.chkRelateXML.Size = New System.Drawing.Size(59, 28)
        Me.chkRelateXML.Text = "XML"
        Me.chkRelateXML.Visible = False
        '
        'chkRelateODBC
        '
        Me.chkRelateODBC.Checked = True
        Me.chkRelateODBC.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkRelateODBC.Image = CType(resources.GetObject("chkRelateODBC.Image"), System.Drawing.Image)
        Me.chkRelateODBC.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.chkRelateODBC.Name = "chkRelateODBC"
        Me.chkRelateODBC.Size = New System.Drawing.Size(67, 28)
        Me.chkRelateODBC.Text = "ODBC"
        '
        'lsvRelateMedia
        '
        Me.lsvRelateMedia.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6})
        Me.lsvRelateMedia.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lsvRelateMedia.HideSelection = False
        Me.lsvRelateMedia.Location = New System.Drawing.Point(0, 31)
        Me.lsvRelateMedia.Name = "lsvRelateMedia"
        Me.lsvRelateMedia.Size = New System.Drawing.Size(204, 163)
        Me.lsvRelateMedia.SmallImageList = Me.ImageList1
        Me.lsvRelateMedia.TabIndex = 2
        Me.lsvRelateMedia.UseCompatibleStateImageBehavior = False
        Me.lsvRelateMedia.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Name"
        Me.ColumnHeader4.Width = 200
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Type"
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Size"
        '
        'ToolStripRelates2
        '
        Me.ToolStripRelates2.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStripRelates2.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ToolStripRelates2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.butRelatePasteMedia, Me.butRelateAddMedia, Me.butRelateDeleteMedia, Me.ToolStripSeparator21, Me.butRelateCopy, Me.butRelatePasteFile})
        Me.ToolStripRelates2.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripRelates2.Name = "ToolStripRelates2"
        Me.ToolStripRelates2.Size = New System.Drawing.Size(204, 31)
        Me.ToolStripRelates2.TabIndex = 1
        Me.ToolStripRelates2.Text = "ToolStrip9"
        '
        'butRelatePasteMedia
        '
        Me.butRelatePasteMedia.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butRelatePasteMedia.Image = CType(resources.GetObject("butRelatePasteMedia.Image"), System.Drawing.Image)
        Me.butRelatePasteMedia.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butRelatePasteMedia.Name = "butRelatePasteMedia"
        Me.butRelatePasteMedia.Size = New System.Drawing.Size(28, 28)
        Me.butRelatePasteMedia.Text = "Add Map Image"
        '
        'butRelateAddMedia
        '
        Me.butRelateAddMedia.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butRelateAddMedia.Image = CType(resources.GetObject("butRelateAddMedia.Image"), System.Drawing.Image)
        Me.butRelateAddMedia.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butRelateAddMedia.Name = "butRelateAddMedia"
        Me.butRelateAddMedia.Size = New System.Drawing.Size(28, 28)
        Me.butRelateAddMedia.Text = "Add Files"
        '
        'butRelateDeleteMedia
        '
        Me.butRelateDeleteMedia.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butRelateDeleteMedia.Image = CType(resources.GetObject("butRelateDeleteMedia.Image"), System.Drawing.Image)
        Me.butRelateDeleteMedia.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butRelateDeleteMedia.Name = "butRelateDeleteMedia"
        Me.butRelateDeleteMedia.Size = New System.Drawing.Size(28, 28)
        Me.butRelateDeleteMedia.Text = "Delete Files"
        '
        'ToolStripSeparator21
        '
        Me.ToolStripSeparator21.Name = "ToolStripSeparator21"
        Me.ToolStripSeparator21.Size = New System.Drawing.Size(6, 31)
        '
        'butRelateCopy
        '
        Me.butRelateCopy.Image = CType(resources.GetObject("butRelateCopy.Image"), System.Drawing.Image)
        Me.butRelateCopy.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butRelateCopy.Name = "butRelateCopy"
        Me.butRelateCopy.Size = New System.Drawing.Size(28, 28)
        '
        'butRelatePasteFile
        '
        Me.butRelatePasteFile.Image = CType(resources.GetObject("butRelatePasteFile.Image"), System.Drawing.Image)
        Me.butRelatePasteFile.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butRelatePasteFile.Name = "butRelatePasteFile"
        Me.butRelatePasteFile.Size = New System.Drawing.Size(53, 28)
        Me.butRelatePasteFile.Text = "File"
        Me.butRelatePasteFile.ToolTipText = "Paste Files"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoScroll = True
        Me.TableLayoutPanel1.AutoScrollMargin = New System.Drawing.Size(20, 0)
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.DarkGray
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 31)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(349, 431)
        Me.TableLayoutPanel1.TabIndex = 5
        '
        'ToolStripRelates3
        '
        Me.ToolStripRelates3.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStripRelates3.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ToolStripRelates3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.butAddODBCRecord, Me.butEditODBCRecord, Me.ToolStripSeparator20, Me.butPrintRelate})
        Me.ToolStripRelates3.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripRelates3.Name = "ToolStripRelates3"
        Me.ToolStripRelates3.Size = New System.Drawing.Size(349, 31)
        Me.ToolStripRelates3.TabIndex = 0
        Me.ToolStripRelates3.Text = "ToolStrip7"
        '
        'butAddODBCRecord
        '
        Me.butAddODBCRecord.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butAddODBCRecord.Enabled = False
        Me.butAddODBCRecord.Image = CType(resources.GetObject("butAddODBCRecord.Image"), System.Drawing.Image)
        Me.butAddODBCRecord.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butAddODBCRecord.Name = "butAddODBCRecord"
        Me.butAddODBCRecord.Size = New System.Drawing.Size(28, 28)
        Me.butAddODBCRecord.Text = "Add Record"
        '
        'butEditODBCRecord
        '
        Me.butEditODBCRecord.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butEditODBCRecord.Enabled = False
        Me.butEditODBCRecord.Image = CType(resources.GetObject("butEditODBCRecord.Image"), System.Drawing.Image)
        Me.butEditODBCRecord.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butEditODBCRecord.Name = "butEditODBCRecord"
        Me.butEditODBCRecord.Size = New System.Drawing.Size(28, 28)
        Me.butEditODBCRecord.Text = "Edit ODBC Record"
        '
        'ToolStripSeparator20
        '
        Me.ToolStripSeparator20.Name = "ToolStripSeparator20"
        Me.ToolStripSeparator20.Size = New System.Drawing.Size(6, 31)
        '
        'butPrintRelate
        '
        Me.butPrintRelate.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butPrintRelate.Image = CType(resources.GetObject("butPrintRelate.Image"), System.Drawing.Image)
        Me.butPrintRelate.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butPrintRelate.Name = "butPrintRelate"
        Me.butPrintRelate.Size = New System.Drawing.Size(28, 28)
        Me.butPrintRelate.Text = "Print"
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.Panel2)
        Me.TabPage6.ImageIndex = 9
        Me.TabPage6.Location = New System.Drawing.Point(4, 26)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(557, 462)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.ToolTipText = "Search"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.SystemColors.Control
        Me.Panel2.Controls.Add(Me.SplitContainer4)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(557, 462)
        Me.Panel2.TabIndex = 0
        '
        'SplitContainer4
        '
        Me.SplitContainer4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer4.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer4.Name = "SplitContainer4"
        '
        'SplitContainer4.Panel1
        '
        Me.SplitContainer4.Panel1.Controls.Add(Me.panSearchFilter)
        '
        'SplitContainer4.Panel2
        '
        Me.SplitContainer4.Panel2.Controls.Add(Me.DataGridView2)
        Me.SplitContainer4.Size = New System.Drawing.Size(557, 462)
        Me.SplitContainer4.SplitterDistance = 247
        Me.SplitContainer4.TabIndex = 2
        '
        'panSearchFilter
        '
        Me.panSearchFilter.BackColor = System.Drawing.Color.DarkGray
        Me.panSearchFilter.Controls.Add(Me.chkHasMedia)
        Me.panSearchFilter.Controls.Add(Me.chkShowLinkedMedia)
        Me.panSearchFilter.Controls.Add(Me.Button1)
        Me.panSearchFilter.Controls.Add(Me.butClearFilter)
        Me.panSearchFilter.Controls.Add(Me.Label6)
        Me.panSearchFilter.Controls.Add(Me.txtRadius)
        Me.panSearchFilter.Controls.Add(Me.chkUseFilterRadius)
        Me.panSearchFilter.Controls.Add(Me.chkUseFilterPolygon)
        Me.panSearchFilter.Controls.Add(Me.chkOnScreen)
        Me.panSearchFilter.Controls.Add(Me.butFilter)
        Me.panSearchFilter.Controls.Add(Me.cboColumn)
        Me.panSearchFilter.Controls.Add(Me.Label3)
        Me.panSearchFilter.Controls.Add(Me.cboFilterOption)
        Me.panSearchFilter.Controls.Add(Me.Label2)
        Me.panSearchFilter.Controls.Add(Me.txtFilter)
        Me.panSearchFilter.Controls.Add(Me.Label1)
        Me.panSearchFilter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panSearchFilter.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panSearchFilter.Location = New System.Drawing.Point(0, 0)
        Me.panSearchFilter.Name = "panSearchFilter"
        Me.panSearchFilter.Size = New System.Drawing.Size(247, 462)
        Me.panSearchFilter.TabIndex = 1
        '
        'chkHasMedia
        '
        Me.chkHasMedia.AutoSize = True
        Me.chkHasMedia.Location = New System.Drawing.Point(12, 120)
        Me.chkHasMedia.Name = "chkHasMedia"
        Me.chkHasMedia.Size = New System.Drawing.Size(120, 19)
        Me.chkHasMedia.TabIndex = 15
        Me.chkHasMedia.Text = "Has Linked Media"
        Me.chkHasMedia.UseVisualStyleBackColor = True
        '
        'chkShowLinkedMedia
        '
        Me.chkShowLinkedMedia.AutoSize = True
        Me.chkShowLinkedMedia.Location = New System.Drawing.Point(12, 354)
        Me.chkShowLinkedMedia.Name = "chkShowLinkedMedia"
        Me.chkShowLinkedMedia.Size = New System.Drawing.Size(129, 19)
        Me.chkShowLinkedMedia.TabIndex = 14
        Me.chkShowLinkedMedia.Text = "Show Linked Media"
        Me.chkShowLinkedMedia.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(12, 239)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(70, 31)
        Me.Button1.TabIndex = 13
        Me.Button1.Text = "Search"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'butClearFilter
        '
        Me.butClearFilter.Location = New System.Drawing.Point(12, 313)
        Me.butClearFilter.Name = "butClearFilter"
        Me.butClearFilter.Size = New System.Drawing.Size(70, 31)
        Me.butClearFilter.TabIndex = 12
        Me.butClearFilter.Text = "Clear"
        Me.butClearFilter.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(9, 192)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(81, 15)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "Radius (Miles)"
        '
        'txtRadius
        '
        Me.txtRadius.Location = New System.Drawing.Point(12, 210)
        Me.txtRadius.Name = "txtRadius"
        Me.txtRadius.Size = New System.Drawing.Size(70, 23)
        Me.txtRadius.TabIndex = 10
        Me.txtRadius.Text = "1"
        '
        'chkUseFilterRadius
        '
        Me.chkUseFilterRadius.AutoSize = True
        Me.chkUseFilterRadius.Enabled = False
        Me.chkUseFilterRadius.Location = New System.Drawing.Point(12, 170)
        Me.chkUseFilterRadius.Name = "chkUseFilterRadius"
        Me.chkUseFilterRadius.Size = New System.Drawing.Size(112, 19)
        Me.chkUseFilterRadius.TabIndex = 9
        Me.chkUseFilterRadius.Text = "Use Filter Radius"
        Me.chkUseFilterRadius.UseVisualStyleBackColor = True
        '
        'chkUseFilterPolygon
        '
        Me.chkUseFilterPolygon.AutoSize = True
        Me.chkUseFilterPolygon.Enabled = False
        Me.chkUseFilterPolygon.Location = New System.Drawing.Point(12, 145)
        Me.chkUseFilterPolygon.Name = "chkUseFilterPolygon"
        Me.chkUseFilterPolygon.Size = New System.Drawing.Size(121, 19)
        Me.chkUseFilterPolygon.TabIndex = 8
        Me.chkUseFilterPolygon.Text = "Use Filter Polygon"
        Me.chkUseFilterPolygon.UseVisualStyleBackColor = True
        '
        'chkOnScreen
        '
        Me.chkOnScreen.AutoSize = True
        Me.chkOnScreen.Location = New System.Drawing.Point(12, 99)
        Me.chkOnScreen.Name = "chkOnScreen"
        Me.chkOnScreen.Size = New System.Drawing.Size(80, 19)
        Me.chkOnScreen.TabIndex = 7
        Me.chkOnScreen.Text = "On Screen"
        Me.chkOnScreen.UseVisualStyleBackColor = True
        '
        'butFilter
        '
        Me.butFilter.Location = New System.Drawing.Point(12, 276)
        Me.butFilter.Name = "butFilter"
        Me.butFilter.Size = New System.Drawing.Size(70, 31)
        Me.butFilter.TabIndex = 6
        Me.butFilter.Text = "Filter"
        Me.butFilter.UseVisualStyleBackColor = True
        '
        'cboColumn
        '
        Me.cboColumn.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboColumn.BackColor = System.Drawing.Color.Wheat
        Me.cboColumn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboColumn.FormattingEnabled = True
        Me.cboColumn.Location = New System.Drawing.Point(88, 70)
        Me.cboColumn.Name = "cboColumn"
        Me.cboColumn.Size = New System.Drawing.Size(139, 23)
        Me.cboColumn.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(88, 52)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(90, 15)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Column Option"
        '
        'cboFilterOption
        '
        Me.cboFilterOption.BackColor = System.Drawing.Color.Wheat
        Me.cboFilterOption.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFilterOption.FormattingEnabled = True
        Me.cboFilterOption.Items.AddRange(New Object() {"Contains", "Starts With", "Ends With", "Greater Than", "Less Than", "Equal to", "Is Empty"})
        Me.cboFilterOption.Location = New System.Drawing.Point(12, 70)
        Me.cboFilterOption.Name = "cboFilterOption"
        Me.cboFilterOption.Size = New System.Drawing.Size(70, 23)
        Me.cboFilterOption.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 52)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(73, 15)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Filter Option"
        '
        'txtFilter
        '
        Me.txtFilter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFilter.BackColor = System.Drawing.SystemColors.Window
        Me.txtFilter.Location = New System.Drawing.Point(12, 26)
        Me.txtFilter.Name = "txtFilter"
        Me.txtFilter.Size = New System.Drawing.Size(218, 23)
        Me.txtFilter.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(113, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Filter / Search String"
        '
        'DataGridView2
        '
        Me.DataGridView2.AllowUserToAddRows = False
        Me.DataGridView2.AllowUserToDeleteRows = False
        Me.DataGridView2.AllowUserToResizeRows = False
        Me.DataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView2.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView2.MultiSelect = False
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridView2.ReadOnly = True
        Me.DataGridView2.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView2.Size = New System.Drawing.Size(306, 462)
        Me.DataGridView2.TabIndex = 4
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.panReview)
        Me.TabPage7.ImageIndex = 8
        Me.TabPage7.Location = New System.Drawing.Point(4, 26)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Size = New System.Drawing.Size(557, 462)
        Me.TabPage7.TabIndex = 6
        Me.TabPage7.ToolTipText = "Review"
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'panReview
        '
        Me.panReview.BackColor = System.Drawing.SystemColors.Control
        Me.panReview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panReview.Location = New System.Drawing.Point(0, 0)
        Me.panReview.Name = "panReview"
        Me.panReview.Size = New System.Drawing.Size(557, 462)
        Me.panReview.TabIndex = 0
        '
        'ImageList2
        '
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList2.Images.SetKeyName(0, "camera.png")
        Me.ImageList2.Images.SetKeyName(1, "star_red.png")
        Me.ImageList2.Images.SetKeyName(2, "data_shared.png")
        Me.ImageList2.Images.SetKeyName(3, "icons-32x32_Database_new_checkbox_checked.png")
        Me.ImageList2.Images.SetKeyName(4, "star_blue.png")
        Me.ImageList2.Images.SetKeyName(5, "icons-32x32_Info.png")
        Me.ImageList2.Images.SetKeyName(6, "Hotlink.png")
        Me.ImageList2.Images.SetKeyName(7, "map_location.png")
        Me.ImageList2.Images.SetKeyName(8, "chart_donut.png")
        Me.ImageList2.Images.SetKeyName(9, "binocular.png")
        '
        'frmMap
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(565, 492)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmMap"
        Me.Text = "frmMap"
        Me.Panel1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.picLegend, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panTrack.ResumeLayout(False)
        Me.panTrack.PerformLayout()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip4.ResumeLayout(False)
        Me.ToolStrip4.PerformLayout()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.StatusStrip2.ResumeLayout(False)
        Me.StatusStrip2.PerformLayout()
        Me.ToolStrip3.ResumeLayout(False)
        Me.ToolStrip3.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.panMedia.ResumeLayout(False)
        Me.panMedia.PerformLayout()
        Me.SplitContainer11.Panel1.ResumeLayout(False)
        Me.SplitContainer11.Panel2.ResumeLayout(False)
        Me.SplitContainer11.Panel2.PerformLayout()
        CType(Me.SplitContainer11, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer11.ResumeLayout(False)
        Me.SplitContainer12.Panel1.ResumeLayout(False)
        Me.SplitContainer12.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer12, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer12.ResumeLayout(False)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip6.ResumeLayout(False)
        Me.ToolStrip6.PerformLayout()
        Me.StatusStrip3.ResumeLayout(False)
        Me.StatusStrip3.PerformLayout()
        Me.ToolStrip5.ResumeLayout(False)
        Me.ToolStrip5.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.Panel2.PerformLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel1.PerformLayout()
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        Me.SplitContainer3.Panel2.PerformLayout()
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer3.ResumeLayout(False)
        Me.ToolStripRelates1.ResumeLayout(False)
        Me.ToolStripRelates1.PerformLayout()
        Me.ToolStripRelates2.ResumeLayout(False)
        Me.ToolStripRelates2.PerformLayout()
        Me.ToolStripRelates3.ResumeLayout(False)
        Me.ToolStripRelates3.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.SplitContainer4.Panel1.ResumeLayout(False)
        Me.SplitContainer4.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer4.ResumeLayout(False)
        Me.panSearchFilter.ResumeLayout(False)
        Me.panSearchFilter.PerformLayout()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage7.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
