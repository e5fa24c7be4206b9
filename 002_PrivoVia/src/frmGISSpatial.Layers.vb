' Manages GIS layers: layer records kept in a gslayers table reached over ODBC, the form fields
' that show one record, and a separate SQL Server table for each layer's features. Adding a layer
' first writes a gslayers row through UpdateGsLayer and then builds the layer's own table with
' CreateLayerTable from the fields checked in ListView2. If the table cannot be built, the row and
' the new list item are removed again. Selecting an item loads its row through LoadLayer, updating
' writes the fields back through UpdateGsLayer, and deleting drops the layer and clears the
' fields. The handlers share m_CS, m_ActiveLayer (the selected layer's ID) and ListView1.Tag (the
' highlighted item).
Imports System.Data.Odbc
Imports GPSTk
Imports System.IO.Ports
Imports GPSTk.cGPSSerial
Imports System.Net.Mail
Imports GMap.NET
Imports GMap.NET.Internals
Imports GMap.NET.MapProviders
Imports GMap.NET.WindowsForms
Imports GMap.NET.WindowsForms.ToolTips
Imports GMap.NET.WindowsForms.Markers
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Data.SqlClient
Imports System.Threading
Imports System.Web.UI
Imports System.Drawing
Imports System.Web.UI.WebControls
Imports Microsoft.SqlServer.Dac


Partial Public Class frmGISSpatial
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' New creates this worker. It is declared WithEvents so that Handles clauses can bind to its
    ''' events.
    ''' </summary>
    Private WithEvents m_Worker As System.ComponentModel.BackgroundWorker

#Region "Layer Functions"
    ''' <summary>
    ''' The ID is chosen by the radio button. When RadioButton1 is unchecked, the user types a name
    ''' and the ID becomes "gislayer" plus that name. When it is checked, a GUID-based ID is used
    ''' and the layer gets an empty display name.
    ''' </summary>
    Private Sub butAddWF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAddWF.Click
        ' Cloud Layer is Globally unique  -  So avoid conflicts on upload
        Dim rName As String = System.Guid.NewGuid.ToString()
        Dim lName As String
        Dim bBadName As Boolean
        lName = ""
        Dim frm As New frmAddLayer
        If RadioButton1.Checked = False Then
            rName = ""
            frm.txtLayerName.Text = rName
            frm.ShowDialog()
            If frm.Cancel = True Then
                frm.Dispose()
                frm = Nothing
                Exit Sub
            End If
            bBadName = False
            lName = frm.txtLayerName.Text
            ' The ID is built from the typed text before spaces are replaced, while lName, the
            ' display text, gets underscores.
            rName = "gislayer" & lName
            frm.Dispose()
            frm = Nothing
            If lName = "" Then bBadName = True
            lName = lName.Replace(" ", "_")
            ' Layer names have to be unique
            For Each itm As ListViewItem In Me.ListView1.Items
                ' Each item's Name holds the layer ID (see FillList). The ID check ignores case,
                ' so "gislayerRoads" clashes with "GISLAYERroads".
                If itm.Name.ToLower = rName.ToLower Then bBadName = True
            Next
            If bBadName = True Then
                ShowMessageGo(False, "Layer name already in use or invalid")
                Exit Sub
            End If
        Else
            ' Example: a 36-character GUID loses its four dashes and gets the "gs" prefix, giving
            ' a 34-character ID.
            rName = "gs" & rName.Replace("-", "")

        End If

        ShowWorkingGo(True, "Adding layer")
        ' The gslayers row must exist before the table is built, so that a failed table can be
        ' undone with DeleteLayer and the list item removed.
        If UpdateGsLayer(rName, lName) = True Then
            Dim newItem As ListViewItem
            newItem = Me.ListView1.Items.Add(rName, lName, 0)
            If CreateLayerTable(m_CS, rName) = False Then
                DeleteLayer(m_CS, rName)
                Me.ListView1.Items.Remove(newItem)
                ShowWorkingGo(False, "")
                ShowMessageGo(False, "Could not create layer table")
            End If
        Else
            ' Error on insert of new layer
            ShowWorkingGo(False, "")
            ShowMessageGo(False, "Could not create new layer")
        End If
        ShowWorkingGo(False, "")
    End Sub
    ''' <summary>
    ''' In each row, the layerid becomes the item's key (Name) and the layername becomes its visible
    ''' text. Image index 0 marks an item that is not highlighted.
    ''' </summary>
    Private Sub FillList()
        Try
            ' All data is stored in the Server Database 
            ' It pulls the list and properties

            Dim Sql As String = ""
            Dim bByWebID As Boolean = False
            ' Under the "gisspatial" alias, only layers whose webid equals the current project's
            ' WebID are listed. Under any other alias, every row is listed.
            Select Case m_DBAlias.ToLower
                Case "gisspatial"
                    Sql = "select * from gslayers where webid = ?"
                    bByWebID = True
                Case Else
                    Sql = "select * from gslayers"
            End Select
            Dim da As New System.Data.Odbc.OdbcDataAdapter(Sql, New Odbc.OdbcConnection(m_CS))
            ' ODBC parameters are matched by position to the "?", so the name "webid" is not used
            ' for matching. Appending "" turns a Nothing WebID into an empty string.
            If bByWebID Then da.SelectCommand.Parameters.AddWithValue("webid", g_GoProject.WebID & "")
            Dim ds As New System.Data.DataSet
            da.Fill(ds, "wf")

            Dim rw As Object
            Dim newItem As ListViewItem
            For Each rw In ds.Tables(0).Rows
                newItem = Me.ListView1.Items.Add(rw("layerid") & "", rw("layername") & "", 0)
            Next
        Catch ex As Exception
            ' On any error the list keeps whatever rows were added so far, and a message is
            ' shown.
            ShowMessageGo(False, "Could not load layer list")
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Resets every layer and shapefile field to its empty or zero state. The layer type defaults
    ''' to "lyrPoint", the same default that UpdateGsLayer gives a new row.
    ''' </summary>
    Private Sub ClearLayerInfo()
        DataGridView1.DataSource = Nothing
        txtINI.Text = ""
        txtID.Text = ""
        txtName.Text = ""
        cboWfType.Text = "lyrPoint"
        txtDesc.Text = ""
        txtXMax.Text = "0"
        txtYMax.Text = "0"
        txtXMin.Text = "0"
        txtYMin.Text = "0"
        txtCnt.Text = "0"
        butImportSHP.Enabled = False
        butConnectSHP.Enabled = False
        ListView2.Items.Clear()
        txtShp.Text = ""
        txtShpFeatures.Text = 0
        txtShpType.Text = ""
        txtShpXMAX.Text = 0
        txtShpYMAX.Text = 0
        txtShpXMIN.Text = 0
        txtShpYMIN.Text = 0
        TextBox1.Text = ""
    End Sub
    ''' <summary>
    ''' Looks up one gslayers row by layerid and copies it into the form fields. If no row matches,
    ''' the fields are left as they were.
    ''' </summary>
    Private Sub LoadLayer(ByVal argLayerID As String)
        Try
            Dim da As New System.Data.Odbc.OdbcDataAdapter("select * from gslayers where layerid = ?", New Odbc.OdbcConnection(m_CS))
            da.SelectCommand.Parameters.AddWithValue("layerid", argLayerID & "")
            Dim ds As New System.Data.DataSet
            da.Fill(ds, "wf")
            If ds.Tables(0).Rows.Count > 0 Then
                Dim sRow As DataRow = ds.Tables(0).Rows(0)
                ' A NULL in these columns becomes an empty string.
                txtID.Text = sRow("layerid").ToString()
                txtName.Text = sRow("layername").ToString()
                cboWfType.Text = sRow("layertype").ToString()
                txtDesc.Text = sRow("layerdescription").ToString()
                txtYMax.Text = sRow("maxy").ToString()
                txtXMax.Text = sRow("maxx").ToString()
                txtXMin.Text = sRow("minx").ToString()
                txtYMin.Text = sRow("miny").ToString()
                txtMaxZoom.Text = sRow("zoommax").ToString()
                txtMinZoom.Text = sRow("zoommin").ToString()
                cbolayerstyle.Text = sRow("layerstyle").ToString()
                txtCnt.Text = sRow("featurecnt").ToString()
                ' The type can only be changed while the layer has no features. If featurecnt is
                ' NULL, this comparison throws and the catch exits, leaving the fields already
                ' filled and cboWfType's Enabled state as it was.
                If sRow("featurecnt") > 0 Then
                    ' No change.  There is data
                    cboWfType.Enabled = False
                Else
                    cboWfType.Enabled = True
                End If
            End If
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Builds the layer's .lyr.ini text from a shared template by filling in the placeholders. It
    ''' writes the file into a GISDatabases folder beside the root path and shows the text in
    ''' txtINI. Nothing happens when the template file is absent.
    ''' </summary>
    Private Sub LoadTemplateINI()
        Dim s As String = g_RootWebIDPath
        Dim fileName As String = Nothing
        Dim path As String = Nothing
        ' GetFileName fills fileName and path by reference. The trailing backslash is trimmed
        ' first, and "GISDatabases" is then appended directly to path.
        GetFileName(s.TrimEnd("\"), fileName, path)
        Dim sRoot As String = path & "GISDatabases"
        CreateFolder(sRoot)
        ' Get the template and use it for a new layer
        CreateFolder(sRoot & "\Templates")

        If System.IO.File.Exists(sRoot & "\Templates\_GISTemplate.lyr.ini") = True Then
            ' Found Template
            Dim lyrini As String = Me.m_DBAlias & "." & Me.txtName.Text & ".lyr.ini"
            Dim sIni As String
            sIni = System.IO.File.ReadAllText(sRoot & "\Templates\_GISTemplate.lyr.ini")
            sIni = sIni.Replace("<LAYERNAME>", Me.txtName.Text)
            sIni = sIni.Replace("<LAYERNAME>", Me.txtName.Text)
            Select Case Me.m_DBAlias.ToLower
                Case "gsdb"
                    sIni = sIni.Replace("<CONNECTION>", "GEOSYNCGOCLOUD")
                Case "gisspatial"
                    sIni = sIni.Replace("<CONNECTION>", "GISSPATIAL")
                Case Else
                    sIni = sIni.Replace("<CONNECTION>", Me.cboLocalDB.Text)
            End Select
            sIni = sIni.Replace("<LAYERTABLE>", Me.txtID.Text)

            ' The form's type names map to the template's type words. A type outside these three
            ' leaves <LAYERTYPE> unreplaced.
            Select Case cboWfType.Text.ToUpper
                Case "LYRPOLYLINE"
                    sIni = sIni.Replace("<LAYERTYPE>", "POLYLINE")
                Case "LYRPOLYGON"
                    sIni = sIni.Replace("<LAYERTYPE>", "POLYGON")
                Case "LYRPOINT"
                    sIni = sIni.Replace("<LAYERTYPE>", "POINT")
            End Select
            ' An existing per-layer file wins over the filled template. Its own contents are read
            ' and written back unchanged.
            If System.IO.File.Exists(sRoot & "\" & lyrini) = True Then
                sIni = System.IO.File.ReadAllText(sRoot & "\" & lyrini)
            End If
            System.IO.File.WriteAllText(sRoot & "\" & lyrini, sIni)
            ' The Tag keeps the full file path, so other code can locate the file shown in txtINI.
            Me.txtINI.Tag = sRoot & "\" & lyrini
            Me.txtINI.Text = sIni
        End If
    End Sub

    ''' <summary>
    ''' Updates or inserts the gslayers row keyed by argLayerID. It returns False on any exception
    ''' and True otherwise. NewLayerName is used only when a new row is inserted.
    ''' </summary>
    Private Function UpdateGsLayer(ByVal argLayerID As String, Optional ByVal NewLayerName As String = "NewWebLayer") As Boolean
        Try
            Dim da As New System.Data.Odbc.OdbcDataAdapter("select * from gslayers where layerid = ?", New Odbc.OdbcConnection(m_CS))
            da.SelectCommand.Parameters.AddWithValue("layerid", argLayerID & "")
            Dim ds As New System.Data.DataSet
            da.Fill(ds, "wf")
            ' The command builder generates the UPDATE and INSERT statements from "select *". Its
            ' quote prefix and suffix are set to brackets so that column names are written as SQL
            ' Server identifiers.
            Dim cb As New System.Data.Odbc.OdbcCommandBuilder(da)
            Dim bNewLayer As Boolean = False
            cb.QuotePrefix = "["
            cb.QuoteSuffix = "]"
            Dim dt As DataTable
            Dim dr As DataRow
            Dim strFeatType As String = ""
            dt = ds.Tables(0)
            If dt IsNot Nothing Then
                If dt.Rows.Count <> 0 Then
                    dr = dt.Rows(0)
                    bNewLayer = False
                    ' The stored layer type is overwritten only while the layer holds no features.
                    ' This matches the lock on cboWfType in LoadLayer.
                    If dr("featurecnt") = 0 Then
                        ' No change.  There is no data
                        dr("layertype") = Me.cboWfType.Text
                    End If
                    dr("layername") = Me.txtName.Text
                    ' The layerid itself can be changed here. This is why butUpdateWF_Click
                    ' rereads txtID afterwards.
                    dr("layerid") = Me.txtID.Text
                    dr("layerdescription") = Me.txtDesc.Text
                    dr("minx") = Me.txtXMin.Text
                    dr("miny") = Me.txtYMin.Text
                    dr("maxy") = Me.txtYMax.Text
                    dr("maxx") = Me.txtXMax.Text
                    dr("featurecnt") = Me.txtCnt.Text
                    ' Val reads the leading number in the text and yields 0 when there is none.
                    ' Example: "12abc" gives zoom 12, and "" gives 0.
                    dr("zoommin") = CInt(Val(Me.txtMinZoom.Text))
                    dr("zoommax") = CInt(Val(Me.txtMaxZoom.Text))
                    dr("layerstyle") = cbolayerstyle.Text
                Else
                    ' A new row takes the project's IDs and fixed defaults: point type, an empty
                    ' extent, zero features and zoom levels 7 to 18.
                    dr = dt.Rows.Add()
                    bNewLayer = True
                    dr("webid") = g_GoProject.WebID
                    dr("gouid") = g_GoProject.GoUID
                    dr("layertype") = "lyrPoint"
                    dr("layername") = NewLayerName
                    dr("layerid") = argLayerID
                    dr("layerdescription") = "New Layer"
                    dr("minx") = 0
                    dr("miny") = 0
                    dr("maxy") = 0
                    dr("maxx") = 0
                    dr("featurecnt") = 0
                    dr("layerwhere") = ""
                    dr("zoommin") = 7
                    dr("zoommax") = 18
                    dr("layerstyle") = "Default"
                End If
                ' Nothing is written to the database until this Update call. Rows changed or added
                ' above are sent as one UPDATE or one INSERT.
                da.Update(ds, "wf")
            End If
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Clears the previous layer's fields before loading, so stale values do not remain if
    ''' LoadLayer finds no row or fails.
    ''' </summary>
    Private Sub ListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged
        If ListView1.SelectedItems.Count > 0 Then
            ClearLayerInfo()
            Me.m_ActiveLayer = ""
            Me.panShp.Visible = False
            Me.pangrid.Visible = True
            Dim pitem As ListViewItem = Nothing
            ' ListView1.Tag holds the item highlighted last time. Its icon is reset to 0 before
            ' the new item is marked with icon 1.
            If ListView1.Tag IsNot Nothing Then
                pitem = ListView1.Tag
                pitem.ImageIndex = 0
            End If
            Dim item As ListViewItem = ListView1.SelectedItems(0)
            item.ImageIndex = 1
            ListView1.Tag = item   'Keep track of the last item used and reset it


            m_ActiveLayer = item.Name
            LoadLayer(m_ActiveLayer)
            panShp.Visible = True
            pangrid.Visible = True

        End If
    End Sub

#End Region


#Region "Initiators"

    ''' <summary>
    ''' The fields are initialised before InitializeComponent runs. The connection string is then
    ''' built for the gisspatial database.
    ''' </summary>
    Public Sub New()
        m_ActiveLayer = ""
        tmpShp = ""
        tmpDBF = ""
        tmpXML = ""
        m_DBAlias = ""
        m_Worker = New System.ComponentModel.BackgroundWorker()
        m_TmpDS = Nothing
        m_Exception = Nothing
        m_Log = ""
        InitializeComponent()
        m_CS = ""
        Dim SERVER_NAME As String = "sqlhost.example\sqlexpress2012"
        Dim DB_USER As String = "dbuser"
        Dim DB_PWD As String = "<DB_PASSWORD>"
        ' The string uses the SQL Server Native Client 10.0 ODBC driver, with encryption off and a
        ' 30-second connection timeout.
        m_CS = "Driver={SQL Server Native Client 10.0};Server=" & SERVER_NAME & ";Database=gisspatial;Uid=" & DB_USER & ";Pwd=" & DB_PWD & ";Encrypt=no;Connection Timeout=30;"
    End Sub
#End Region


#Region "Update WF"
    Private Sub butUpdateWF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butUpdateWF.Click
        ' Both an active layer ID and a highlighted item are required. The update looks up the row
        ' by the old ID, and the item is then renamed to the text boxes' name and ID.
        If m_ActiveLayer <> "" And ListView1.Tag IsNot Nothing Then
            If UpdateGsLayer(m_ActiveLayer) = False Then
                ShowMessageGo(False, "Could not update layer")
                Exit Sub
            End If
            m_ActiveLayer = txtID.Text
            Dim item As ListViewItem = ListView1.Tag
            item.Text = txtName.Text
            ' The item key now follows the ID just saved, so the next selection loads the row
            ' under its new ID.
            item.Name = m_ActiveLayer
        End If
    End Sub
#End Region


#Region "Delete WF"
    Private Sub butDeleteWF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDeleteWF.Click
        If m_ActiveLayer <> "" And ListView1.Tag IsNot Nothing Then
            ' The user must confirm first. After that the layer is deleted, its item removed, and
            ' the active-layer state and fields cleared.
            If ShowMessageGo(True, "Are you sure you want to delete this layer?  All data will be lost.") = False Then Exit Sub
            Dim item As ListViewItem = ListView1.Tag
            DeleteLayer(m_CS, m_ActiveLayer)
            ListView1.Items.Remove(item)
            m_ActiveLayer = ""
            ListView1.Tag = Nothing
            ClearLayerInfo()
            Me.panShp.Visible = False
        End If
    End Sub
#End Region


#Region "Table Functions"
    ''' <summary>
    ''' Returns False for the column names that CreateLayerTable always adds, ignoring case, and
    ''' True for any other name. A Nothing argument makes ToLower throw, and the empty catch then
    ''' lets the function return False.
    ''' </summary>
    Private Function CheckFieldName(ByVal argField As String) As Boolean
        Try
            Select Case argField.ToLower
                Case "gsid", "xlong", "ylat"
                    Return False
                Case "geometrytype", "geometry", "geolist", "geo", "_gslabel"
                    Return False
            End Select
            Return True
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Creates the GsLayers catalogue table with the columns that UpdateGsLayer reads and writes.
    ''' The function returns False if any step throws, such as when the table already exists. The
    ''' connection is disposed on every path.
    ''' </summary>
    Private Function CreateGsLayerTable(ByVal argCN As String) As Boolean
        Dim da As New OdbcDataAdapter
        Dim conn As New Odbc.OdbcConnection(argCN)
        Dim myCommand As OdbcCommand
        Dim lv As ListViewItem
        Dim sTable As String = "GsLayers"
        Try
            conn.Open()
            ' These SET options apply to this session only. They must therefore run on the same
            ' open connection before the CREATE TABLE.
            myCommand = New OdbcCommand("SET ANSI_NULLS ON", conn)
            myCommand.ExecuteNonQuery()
            myCommand = New OdbcCommand("SET QUOTED_IDENTIFIER ON", conn)
            myCommand.ExecuteNonQuery()
            Try
                Dim sSql As String = "CREATE TABLE [dbo].[" & sTable & "]("
                sSql = sSql & "[GsID] [int] IDENTITY(1,1) NOT NULL,"
                sSql = sSql & "[WebID] [nvarchar](250) NULL,"
                sSql = sSql & "[GoUID] [nvarchar](250) NULL,"
                sSql = sSql & "[LayerType] [nvarchar](250) NULL,"
                sSql = sSql & "[LayerName] [nvarchar](250) NULL,"
                sSql = sSql & "[LayerID] [nvarchar](250) NULL,"
                sSql = sSql & "[LayerDescription] [nvarchar](250) NULL,"
                sSql = sSql & "[LayerStyle] [nvarchar](250) NULL,"
                sSql = sSql & "[LayerWhere] [nvarchar](250) NULL,"

                sSql = sSql & "[MinX] [float] NULL,"
                sSql = sSql & "[MinY] [float] NULL,"
                sSql = sSql & "[MaxX] [float] NULL,"
                sSql = sSql & "[MaxY] [float] NULL,"
                sSql = sSql & "[FeatureCnt] [int] NULL,"
                sSql = sSql & "[ZoomMin] [int] NULL,"
                sSql = sSql & "[ZoomMax] [int] NULL,"


                sSql = sSql & "CONSTRAINT [PK_" & sTable & "] PRIMARY KEY CLUSTERED"
                sSql = sSql & "("
                sSql = sSql & "[GsID] ASC"
                sSql = sSql & ")WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) "

                sSql = sSql & ")"

                myCommand = New OdbcCommand(sSql, conn)
                myCommand.ExecuteNonQuery()
            Catch ex As Exception
                Return False
            End Try


        Catch ex As Exception
            Return False
        Finally
            conn.Dispose()
        End Try
        Return True
    End Function
    ''' <summary>
    ''' Creates one layer's feature table, named argTable. Its columns are an identity key, a label,
    ''' the fields checked in ListView2, then coordinate and geometry columns.
    ''' </summary>
    Private Function CreateLayerTable(ByVal argCN As String, ByVal argTable As String) As Boolean
        Dim da As New OdbcDataAdapter
        Dim conn As New Odbc.OdbcConnection(argCN)
        Dim myCommand As OdbcCommand
        Dim lv As ListViewItem
        Dim sTable As String = argTable
        Try
            conn.Open()
            myCommand = New OdbcCommand("SET ANSI_NULLS ON", conn)
            myCommand.ExecuteNonQuery()
            myCommand = New OdbcCommand("SET QUOTED_IDENTIFIER ON", conn)
            myCommand.ExecuteNonQuery()
            Try
                ' Doubling "]" keeps a name inside its brackets. Example: table "a]b" is written
                ' as [a]]b].
                Dim sSql As String = "CREATE TABLE [dbo].[" & sTable.Replace("]", "]]") & "]("
                sSql = sSql & "[GsID] [int] IDENTITY(1,1) NOT NULL,"
                sSql = sSql & "[_GSLabel] [nvarchar](250) NULL,"
                Dim sField As String
                Dim arrFields() As String
                Dim strType As String
                For Each lv In ListView2.CheckedItems
                    sField = lv.Text
                    ' Each checked item's text is expected to be "name,type,length". For example,
                    ' "ROADNAME,String,40" becomes [ROADNAME] [nvarchar](40). A string length
                    ' below 1 falls back to 250. Types not listed here add no column.
                    arrFields = sField.Split(",")
                    strType = arrFields(1).ToLower
                    Select Case strType
                        Case "string"
                            ' An item without a length part throws an index error here. The catch
                            ' then returns False and no table is created.
                            If Val(arrFields(2)) < 1 Then
                                sSql = sSql & "[" & arrFields(0).Replace("]", "]]") & "] [nvarchar](250) NULL,"
                            Else
                                sSql = sSql & "[" & arrFields(0).Replace("]", "]]") & "] [nvarchar](" & CInt(Val(arrFields(2))) & ") NULL,"
                            End If
                        Case "integer", "int32"
                            sSql = sSql & "[" & arrFields(0).Replace("]", "]]") & "] [int] NULL,"
                        Case "double"
                            sSql = sSql & "[" & arrFields(0).Replace("]", "]]") & "] [float] NULL,"
                        Case "datetime", "date"
                            sSql = sSql & "[" & arrFields(0).Replace("]", "]]") & "] [datetime] NULL,"

                    End Select
                Next
                sSql = sSql & "[XLong] [float] NULL,"
                sSql = sSql & "[YLat] [float] NULL,"

                sSql = sSql & "[GeometryType] [nvarchar](50) NULL,"
                sSql = sSql & "[GEOLIST] [nvarchar](MAX) NULL,"
                sSql = sSql & "[GEOMETRY] [nvarchar](MAX) NULL,"
                ' Besides the two plain-text geometry columns, "geo" uses SQL Server's native
                ' geometry type.
                sSql = sSql & "[geo] [geometry] NULL,"

                ' GEOLIST
                ' GEOMETRY
                ' geo  (geometry)


                sSql = sSql & "CONSTRAINT [PK_" & sTable.Replace("]", "]]") & "] PRIMARY KEY CLUSTERED"
                sSql = sSql & "("
                sSql = sSql & "[GsID] ASC"
                sSql = sSql & ")WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) "
                sSql = sSql & ")"

                myCommand = New OdbcCommand(sSql, conn)
                ' The inner catch turns a failed CREATE TABLE into False. The Finally block still
                ' disposes the connection.
                myCommand.ExecuteNonQuery()
            Catch ex As Exception
                Return False
            End Try


        Catch ex As Exception
            Return False
        Finally
            conn.Dispose()
        End Try
        Return True
    End Function
#End Region

End Class
