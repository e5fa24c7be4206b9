Partial Class frmMap
    Inherits System.Windows.Forms.Form

    Friend WithEvents tlZoomIn As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlZoomOut As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tlZoomAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents butGetGPS As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents butDrawFeatures As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents tlChkUseCacheOnly As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MapSettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents GeoSearchLayerSettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RefreshLayersToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tlPrefetch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FeatureZoomTo As System.Windows.Forms.ToolStripButton
    Friend WithEvents cboSearchOptions As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents butResetLayer As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripLabel3 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents cboColOptions As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripDropDownButton1 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents GeoSearchLayerZoomTo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReferenceLayerZoomTo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MaximumLevelZoomTo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripLabel4 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents cboTooltipField As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStrip4 As System.Windows.Forms.ToolStrip
    Friend WithEvents butExportGrid As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlZoomClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FilterBoundariesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents butMakeFilterBoundary As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents butClearFilterBoundary As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator16 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents butMakeFilterRadius As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents butClearFilterRadius As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents panMedia As System.Windows.Forms.Panel
    Friend WithEvents SplitContainer11 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer12 As System.Windows.Forms.SplitContainer
    Friend WithEvents TreeFolders As System.Windows.Forms.TreeView
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ListView2 As System.Windows.Forms.ListView
    Friend WithEvents StatusStrip3 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStrip5 As System.Windows.Forms.ToolStrip
    Friend WithEvents tlDocsManage As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents SelectedFolderToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddFilesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MoveFilesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator15 As System.Windows.Forms.ToolStripSeparator

End Class
