Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDesktop
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripLabel2 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents FeatureZoomTo As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents butPrintReport As System.Windows.Forms.ToolStripButton
    Friend WithEvents FeatureTools As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents EditFeatureMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MS4GISToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MoveFeatureToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents butCreateReport As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents butCollectMedia As System.Windows.Forms.ToolStripButton
    Friend WithEvents butPostMessage As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents butAddMapFeature As System.Windows.Forms.ToolStripButton
    Friend WithEvents butMoveMapFeature As System.Windows.Forms.ToolStripButton
    Friend WithEvents butEditMapFeature As System.Windows.Forms.ToolStripButton
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents lblWelcome2 As System.Windows.Forms.Label
    Friend WithEvents lblWelcome As System.Windows.Forms.Label
    Friend WithEvents LabelSyncMedia As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents butOpen As System.Windows.Forms.Button
    Friend WithEvents cboProjects As System.Windows.Forms.ComboBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents labelProcesses As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents LabelPublishing As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents LabelDatabase As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents cboColor As System.Windows.Forms.ComboBox
    Friend WithEvents numSymSize As System.Windows.Forms.NumericUpDown
    Friend WithEvents cboSym As System.Windows.Forms.ComboBox
    Friend WithEvents butRelates As System.Windows.Forms.ToolStripButton
    Friend WithEvents butLinkedMedia As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents tlConnected As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tlLogon2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tlSignOut2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents butMessaging As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents butReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProjectToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MapSettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PublishLayersToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ManageLayersToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddNewProjectToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BuildGsGoLayersToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ManageDevicesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ManageAccountToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DatabaseConnectionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OfficeProcessingAndPublishingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WorkflowWizardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BuildMapTilesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AdvancedToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FormBuilderToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WorkFlowsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tlStrip911 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddressToolToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RoadToolToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Import911ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tlDashboard As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tlHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CheckforUpdates As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tlVisitDalneRexGo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents butNext As System.Windows.Forms.Button
    Friend WithEvents txtFeatureCnt As System.Windows.Forms.TextBox
    Friend WithEvents butPrev As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtIndex As System.Windows.Forms.TextBox
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblExpires As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblUsed As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripProgressBar1 As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents panGs As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents butClearSearch As System.Windows.Forms.Button
    Friend WithEvents butAddressSearch As System.Windows.Forms.Button
    Friend WithEvents txtAddressSearch As System.Windows.Forms.TextBox
    Friend WithEvents DataGridView2 As System.Windows.Forms.DataGridView
    Friend WithEvents GeoSearchBuilderToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DeviceIDToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IPSToolsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents butSearchAddress As System.Windows.Forms.ToolStripButton
    Friend WithEvents BuildMapGridsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuEmTools As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InitialDamageReportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ActiveEventsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LabelReportsPending As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents MediaMonitoringToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AdminToolsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SharedProjectsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator17 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents lblActive As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents PublishingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReportProcessingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LaunchGoTileBuilderToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator18 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menuAvailable As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents butGetLayers As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PreferencesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator16 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents OpenProjectFolderToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents labProject As System.Windows.Forms.Label
    Friend WithEvents butDevices As System.Windows.Forms.ToolStripButton
    Friend WithEvents LatestVersionInfoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BuildSearchFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RoadSearchBuilderToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ManageWebLayersToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tvGC As System.Windows.Forms.TreeView
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ExportMapFilesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents butInfoDown As System.Windows.Forms.Button
    Friend WithEvents butInfoUp As System.Windows.Forms.Button
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents butTVDown As System.Windows.Forms.Button
    Friend WithEvents butTVUp As System.Windows.Forms.Button
    Friend WithEvents butFindLL As System.Windows.Forms.Button
    Friend WithEvents ImportMapFilesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents butQuickForm As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator19 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menuMS4Tools As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents butAddEducation As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents butAddGeneral As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents butAddTraining As System.Windows.Forms.ToolStripMenuItem
    Private m_Projects As List(Of GeoSyncGo.GoProjectEntity)
End Class
