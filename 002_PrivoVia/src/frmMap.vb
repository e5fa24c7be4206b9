Imports System.Data.OleDb
Imports GMap.NET.MapProviders
Imports GMap.NET
Imports GMap.NET.WindowsForms
Imports PrivoVia.GeoSyncGo
Imports GOTools.WinMinSizer


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMap
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend WithEvents lets handlers in the class bind through Handles clauses and lets the rest
    ''' of the assembly reach these controls. Assigning a new instance to one of these fields
    ''' detaches its handlers from the old control and attaches them to the new one.
    ''' </summary>
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    ''' <summary>
    ''' Markers, routes and polygons show on this control only after their GMapOverlay has been
    ''' added to its Overlays collection.
    ''' </summary>
    Friend WithEvents MainMap As GMap.NET.WindowsForms.GMapControl
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents StatusStrip2 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripComboBox11 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusZoom As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusDrawCnt As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel3 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusLatLng As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel4 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusLayerCnt As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel5 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusLayerType As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel6 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusMaxZoom As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel7 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusMinZoom As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel8 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusMaxDraw As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripLabel2 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripComboBox2 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStrip3 As System.Windows.Forms.ToolStrip
    Friend WithEvents tlShowTools As System.Windows.Forms.ToolStripButton
    Friend WithEvents TrackBar1 As System.Windows.Forms.TrackBar
    Friend WithEvents butMapCustom As System.Windows.Forms.Button
    Friend WithEvents butMapSatellite As System.Windows.Forms.Button
    Friend WithEvents butMapHybrid As System.Windows.Forms.Button
    Friend WithEvents butMapStreet As System.Windows.Forms.Button
    Friend WithEvents panTrack As System.Windows.Forms.Panel
    Friend WithEvents Layertools As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ExportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToCSVToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToXMLToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MyPointsToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToShapeFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tlZoomTo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSearchText As System.Windows.Forms.ToolStripTextBox
    ''' <summary>
    ''' A split button raises ButtonClick for its main face, while its arrow opens the drop-down
    ''' holding the menu items below.
    ''' </summary>
    Friend WithEvents ToolStripButtonSearch As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents SearchOnScreenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ResetGeoSearchLayerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ClearReferenceLayerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusRef As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripSeparator27 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents butCISRefresh As System.Windows.Forms.ToolStripButton
    Friend WithEvents MakeConvexHullLayerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ValveIsolationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NetworkDropDownButton2 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents BuildNetworkMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator28 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TraceNetworkMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DistanceMapMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator29 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MakeGeoPointToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents butGPSTracking As System.Windows.Forms.ToolStripButton
    Friend WithEvents butBaseLayers As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator30 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents butShortestPath As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents butReporter As System.Windows.Forms.ToolStripButton
    Friend WithEvents chkShowLinkedMedia As System.Windows.Forms.CheckBox
    Friend WithEvents chkHasMedia As System.Windows.Forms.CheckBox

#Region "Dims"
    ''' <summary>
    ''' These overlay and marker fields stay Nothing until created, so using them before assignment
    ''' raises NullReferenceException.
    ''' </summary>
    Private m_Top As GMap.NET.WindowsForms.GMapOverlay
    Private m_Center As GMap.NET.WindowsForms.GMapMarker
    Private m_PickPnt As GMap.NET.WindowsForms.GMapMarker
    Private m_Location As GMap.NET.WindowsForms.GMapMarker
    Private m_GPSPnt As GMap.NET.WindowsForms.GMapMarker
    ''' <summary>
    ''' Starts at 0; with VB's default overflow checking, incrementing past Integer.MaxValue throws
    ''' OverflowException instead of wrapping.
    ''' </summary>
    Private m_GPSChangeCnt As Integer
    Private m_GPSTracking As Boolean
    Private m_AutoRotate As Boolean
    ''' <summary>
    ''' The list is Nothing rather than empty, so calling Add or For Each on it fails until a New
    ''' List is assigned.
    ''' </summary>
    Private m_BaseLayer As List(Of modGeoSyncGo.BaseLayer)
    Private m_MovePnt As GMap.NET.WindowsForms.GMapMarker
#End Region

#Region "Measure/Filter Dims"
    ''' <summary>
    ''' A GMapRoute draws an open line, whereas a GMapPolygon closes the shape back to its first
    ''' point.
    ''' </summary>
    Private m_MeasureLine As GMap.NET.WindowsForms.GMapRoute
    Private m_MeasurePoly As GMap.NET.WindowsForms.GMapPolygon
    Private m_TopMeasure As GMap.NET.WindowsForms.GMapOverlay
    Private m_TopFilter As GMap.NET.WindowsForms.GMapOverlay
    Private m_DrawFilterActive As Boolean
    ''' <summary>
    ''' GPoint holds Int64 X and Y values, unlike the Single-based PointF arrays further down.
    ''' </summary>
    Private m_DrawGrid() As GMap.NET.GPoint
    Private m_GISLayersList As List(Of clsLayer)

    ''' <summary>
    ''' Starts False, like every Boolean here, and becomes True only when code assigns it.
    ''' </summary>
    Private m_FirstTime As Boolean
    Private m_Base1 As String
    Private m_Base2 As String
    Private m_Base3 As String
#End Region

#Region "Network Dim"
    ''' <summary>
    ''' The two network fields have the same type, so they can be handled by the same methods while
    ''' holding separate data.
    ''' </summary>
    Private m_clsNetwork As clsNetwork
    Private m_clsRoadsNetwork As clsNetwork
#End Region

#Region "Latin Dim"
    ''' <summary>
    ''' Friend, unlike most state here, so other code in the assembly can read or change this list
    ''' and its index. An index of 0 on a Nothing or empty list still has no element to point to.
    ''' </summary>
    Friend m_IDMarkersList As List(Of GMapMarker)
    Friend m_IDMarkersIndex As Integer
#End Region

    Private m_SendMediaFolder As String
    Private m_AllowDrag As Boolean
    ''' <summary>
    ''' These arrays are Nothing until assigned or ReDim'd. Reading Length or indexing them before
    ''' then fails. PointF stores Single values: near 51 the gap between adjacent Singles is about
    ''' 0.0000038, so degree values kept here hold only about five decimal places.
    ''' </summary>
    Private m_Measure() As PointF
    Private m_MeasureMap() As PointF
    Private m_MeasureMapLL() As PointF

    Private m_MeasureActive As Boolean
    Private m_MouseDown As Boolean

#Region "Refresh Dims"

    ''' <summary>
    ''' The Stopwatch must be created and started before Elapsed gives meaningful timings.
    ''' </summary>
    Private m_RefreshWatch As Stopwatch
    ''' <summary>
    ''' A List(Of Integer), Nothing until created, like the other collections here.
    ''' </summary>
    Private m_TimerList As List(Of Integer)
    Private m_StopRefresh As Boolean
    Private m_ForceRefresh As Boolean
    Private m_IsDragging As Boolean

    ''' <summary>
    ''' DataSets from System.Data; the imported System.Data.OleDb namespace supplies
    ''' OleDbDataAdapter, whose Fill method can populate such DataSets.
    ''' </summary>
    Private m_ActiveDS As DataSet
    ''' <summary>
    ''' A Double that starts at 0.0 until assigned.
    ''' </summary>
    Private m_ActiveLag As Double
    Private m_RefDS As DataSet
#End Region

#Region "m_SelOverlay Dim"
    ''' <summary>
    ''' Each overlay must be added to MainMap.Overlays before its contents are drawn. Removing an
    ''' overlay from that collection hides everything it holds at once.
    ''' </summary>
    Private m_GsOverlay As GMapOverlay
    Private m_GsExtent As GMapOverlay
    Private m_RefOverlay As GMapOverlay
    Private m_Ref1Overlay As GMapOverlay
    Private m_GsRenderer As clsGoRenderer
    Private m_RefRenderer As clsGoRenderer
    ''' <summary>
    ''' Friend, so code outside the form within the assembly can add to or clear this overlay
    ''' directly.
    ''' </summary>
    Friend m_SelOverlay As GMapOverlay
    Private m_GsExtentPoly As GMapPolygon
    Private m_Ref1ExtentPoly As GMapPolygon
    Private m_SelectPoly As GMapPolygon
    Private m_SelectRoute As GMapRoute
    Private m_FilterPoly As GMapPolygon
    Private m_FilterRadius As GMapMarker_Radius
    ''' <summary>
    ''' Declared among the state fields but, as a Friend WithEvents control, it behaves like the
    ''' designer controls above.
    ''' </summary>
    Friend WithEvents GsLayerisFiltered As System.Windows.Forms.CheckBox

    Private m_LargeDataMode As Boolean

    ''' <summary>
    ''' A column index that starts at 0, so before assignment it refers to the first column of
    ''' whatever grid or table it is used with.
    ''' </summary>
    Private m_ToolTipColumn As Integer
    Private m_MediaSynced As Boolean

    ''' <summary>
    ''' These strings start as Nothing. VB's = operator treats Nothing as equal to an empty string,
    ''' but calling an instance method on them before assignment fails.
    ''' </summary>
    Private m_GsLayer As String
    Private m_RefLayer As String
    Private m_tmpTable As String
    Private m_tmpConnString As String
    Private m_tmpWFID As String

#End Region


End Class
