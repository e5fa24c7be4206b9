' Fills the GPS source list from a shapefile folder, an Access database, a personal geodatabase or
' an ODBC data source, then loads whichever list entry the user selects into m_DsGPS and the data
' grid. butGPSExport_Click chooses the source type by ComboBox1's index and tags each list item
' with a clsFileInfoShp. lsvGPS_SelectedIndexChanged reads that tag and picks a loader by its
' extension. lsvGPS.Tag holds the currently loaded item, so the handler can restore the previous
' item's icon and skip reloading the same entry. g_ODBCList must exist, through ClearODBCList,
' before ODBCListAdd or the ODBC pick runs.
Imports System.IO

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds lsvGPS for the source type chosen in ComboBox1, where index 0 is a shapefile
    ''' folder, 1 an Access table, 2 ODBC and 3 a personal geodatabase. Only the list is filled
    ''' here; the data itself is loaded when an item is selected.
    ''' </summary>
    Private Sub butGPSExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butGPSExport.Click
        Dim pFileDialog As New OpenFileDialog
        Dim pFolder As New FolderBrowserDialog
        Dim bChecked As Boolean = False
        Dim ofrm As New frmODBC
        ' Alias for lsvGPS, used by the MDB and GDB branches when adding items.
        Dim pListView As ListView = lsvGPS
        Dim cn As clsCN
        Dim sCS As String = ""
        Dim m_DsSelection As DataSet

        Dim dtViews As DataTable = Nothing
        Dim dtTables As DataTable = Nothing
        Dim odbccn As ODBCConnection = Nothing

        ' The list is emptied before any dialog opens, so cancelling a dialog leaves it empty
        ' rather than showing the old source.
        lsvGPS.Items.Clear()

        Select Case ComboBox1.SelectedIndex
            Case 0  'SHP
                pFolder.SelectedPath = txtSourceSHP.Text
                If pFolder.ShowDialog <> Windows.Forms.DialogResult.Cancel Then
                    'fill dir info
                    txtGPSExport.Text = pFolder.SelectedPath
                    ' m_GPSFolder is the folder that the selection handler later copies .shp, .dbf
                    ' and .shx files from, so it must match the folder whose files are listed.
                    m_GPSFolder = pFolder.SelectedPath
                    lsvGPS.Items.Clear()
                    Me.Cursor = Cursors.WaitCursor
                    m_FTools.FillLSVwithFiles(pFolder.SelectedPath, lsvGPS)
                    Me.Cursor = Cursors.Default
                    AddtoComboBox(txtGPSExport.Text, txtGPSExport)
                    ' Stores the folder in the per-user application settings under
                    ' GPS2GIS/Folder/GPSFolder.
                    SaveSetting("GPS2GIS", "Folder", "GPSFolder", txtGPSExport.Text)
                End If

            Case 2  'ODBC
                ofrm.ComboBox2.Items.Clear()
                ' "User" is always the first choice, ahead of each named connection from
                ' g_ODBCList.
                ofrm.ComboBox2.Items.Add("User")
                ' For Each over g_ODBCList throws if ClearODBCList has never created the list.
                For Each odbccn In g_ODBCList
                    ofrm.ComboBox2.Items.Add(odbccn.Name)
                Next
                ofrm.ShowDialog()

                If ofrm.Cancel = False Then
                    With ofrm
                        cn = New clsCN
                        odbccn.Name = .ComboBox2.Text
                        odbccn.DSN = .txtDSN.Text
                        odbccn.UID = .TextBox1.Text
                        odbccn.PWD = .TextBox2.Text
                        ' For DSN "gps", UID "u" and PWD "p", this gives "DSN=gps;UID=u;PWD=p;".
                        odbccn.CS = "DSN=" & odbccn.DSN & ";UID=" & odbccn.UID & ";PWD=" & odbccn.PWD & ";"

                        txtGPSExport.Text = "DSN=" & odbccn.DSN
                        ' The whole connection record rides on the text box's Tag, while the text
                        ' shows only the DSN.
                        txtGPSExport.Tag = odbccn
                        sCS = odbccn.CS

                        ' "Views" fetches only views, "Tables" only tables, and any other text
                        ' fetches both. A schema that stays Nothing simply adds no rows below.
                        Select Case .ComboBox1.Text
                            Case "Views"
                                dtViews = cn.modGetOdbcCNSchema(sCS, "", True)
                            Case "Tables"
                                dtTables = cn.modGetOdbcCNSchema(sCS, "", False)
                            Case Else
                                dtViews = cn.modGetOdbcCNSchema(sCS, "", True)
                                dtTables = cn.modGetOdbcCNSchema(sCS, "", False)
                        End Select

                        If dtViews IsNot Nothing Then
                            m_FTools.FillLSVwithViews(dtViews, lsvGPS, sCS)
                        End If
                        If dtTables IsNot Nothing Then
                            m_FTools.FillLSVwithTables(dtTables, lsvGPS, sCS)
                        End If
                    End With
                End If

            Case 1  'MDB
                With pFileDialog
                    .Filter = "MDB files (*.mdb)|*.mdb"

                    .FilterIndex = 1
                    .Title = "Pick Source File"
                    .Multiselect = False
                    .InitialDirectory = txtSourceMDB.Text
                End With
                If pFileDialog.ShowDialog <> Windows.Forms.DialogResult.Cancel Then
                    lsvGPS.Items.Clear()
                    txtGPSExport.Text = pFileDialog.FileName

                    Dim sFile As String
                    Dim sPath As String

                    GetFileName(pFileDialog.FileName, sPath, sFile)

                    dtTables = GetListofMDBTables(pFileDialog.FileName)
                    ' Reads as "not Nothing"; a file whose table list cannot be read adds nothing.
                    If dtTables Is Nothing = False Then
                        'add mdb tables to listview
                        Dim item As Object
                        Dim sKind As String
                        Dim pFileInfo As clsFileInfoShp
                        Dim pListItem As ListViewItem
                        Dim oRow As DataRow
                        Dim itm As Object

                        ' Column 2 of each schema row is taken as the table name. Access system
                        ' tables (msys*) and temporary tables (~*) are skipped.
                        For Each item In dtTables.Rows
                            If item(2).ToString.ToLower.StartsWith("msys") = False Then
                                If item(2).ToString.ToLower.StartsWith("~") = False Then
                                    Dim hasField As Boolean = True
                                    For Each itm In dtTables.Rows
                                        oRow = itm
                                        If oRow(2).ToString.ToLower = item(2).ToString.ToLower & "_shape_index" Then
                                        End If
                                    Next

                                    ' Index tables named <name>_shape_index are hidden, so a
                                    ' geodatabase opened here shows only its own feature and data
                                    ' tables.
                                    If item(2).ToString.ToLower.EndsWith("_shape_index") Then
                                        hasField = False
                                    End If

                                    If hasField = True Then
                                        pFileInfo = New clsFileInfoShp
                                        pFileInfo.TableName = item(2)
                                        sKind = "table"
                                        ' GetProperties reads the database file to fill FileDate,
                                        ' ShapeType, Is3d, Projection and Features, which are
                                        ' shown as sub-items in that order.
                                        pFileInfo.GetProperties(pFileDialog.FileName)

                                        With pFileInfo
                                            pListItem = pListView.Items.Add(.TableName)
                                            pListItem.SubItems.Add(.FileDate.ToString)
                                            pListItem.SubItems.Add(.ShapeType)
                                            pListItem.SubItems.Add(.Is3d.ToString)
                                            pListItem.SubItems.Add(.Projection)
                                            pListItem.SubItems.Add(.Features.ToString)

                                            pListItem.ImageIndex = 0
                                            ' The tag lets the selection handler know which table
                                            ' and file to load.
                                            pListItem.Tag = pFileInfo

                                        End With
                                    End If
                                End If
                            End If
                        Next
                    End If


                End If

            Case 3  'GDB
                With pFileDialog
                    .Filter = "MDB files (*.mdb)|*.mdb"

                    .FilterIndex = 1
                    .Title = "Pick Source File"
                    .Multiselect = False
                    .InitialDirectory = txtSourceGDB.Text
                End With
                If pFileDialog.ShowDialog <> Windows.Forms.DialogResult.Cancel Then
                    lsvGPS.Items.Clear()
                    txtGPSExport.Text = pFileDialog.FileName

                    Dim sPath As String, sFile As String

                    GetFileName(pFileDialog.FileName, sPath, sFile)

                    dtTables = GetListofMDBTables(pFileDialog.FileName)
                    If dtTables Is Nothing = False Then
                        'add mdb tables to listview if shape_index
                        Dim item As Object
                        Dim pFileInfo As clsFileInfoShp
                        Dim pListItem As ListViewItem
                        Dim oRow As DataRow
                        Dim itm As Object


                        For Each item In dtTables.Rows
                            If item(2).ToString.ToLower.StartsWith("msys") = False Then
                                If item(2).ToString.ToLower.StartsWith("~") = False Then
                                    ' Unlike the MDB branch, a table is listed only when a
                                    ' companion <name>_shape_index table exists. For tables
                                    ' "Wells", "Wells_Shape_Index" and "MSysObjects", only "Wells"
                                    ' passes.
                                    Dim hasField As Boolean = False
                                    For Each itm In dtTables.Rows
                                        oRow = itm
                                        If oRow(2).ToString.ToLower = item(2).ToString.ToLower & "_shape_index" Then
                                            hasField = True
                                        End If
                                    Next

                                    If item(2).ToString.ToLower.EndsWith("_shape_index") Then
                                        hasField = False
                                    End If

                                    If hasField = True Then
                                        pFileInfo = New clsFileInfoShp
                                        ' IsGDB is set before GetProperties and later makes the
                                        ' selection handler load the table through
                                        ' CreateXMLfromGDB instead of as a plain Access table.
                                        pFileInfo.IsGDB = True
                                        pFileInfo.TableName = item(2)
                                        pFileInfo.GetProperties(pFileDialog.FileName)

                                        With pFileInfo
                                            ' Only point feature classes, 2D or 3D, are offered;
                                            ' lines and polygons are dropped after their
                                            ' properties are read.
                                            If .ShapeType = "point" Or .ShapeType = "point3d" Then
                                                pListItem = pListView.Items.Add(.TableName)
                                                pListItem.SubItems.Add(.FileDate.ToString)
                                                pListItem.SubItems.Add(.ShapeType)
                                                pListItem.SubItems.Add(.Is3d.ToString)
                                                pListItem.SubItems.Add(.Projection)
                                                pListItem.SubItems.Add(.Features.ToString)

                                                pListItem.ImageIndex = 0
                                                pListItem.Tag = pFileInfo
                                            End If
                                        End With
                                    End If
                                End If
                            End If
                        Next

                    End If

                End If

        End Select

        ' The dialogs and the ODBC form are disposed whichever branch ran, including when the user
        ' cancelled.
        pFolder.Dispose()
        pFolder = Nothing
        pFileDialog.Dispose()
        pFileDialog = Nothing
        ofrm.Dispose()
        ofrm = Nothing

    End Sub
    ''' <summary>
    ''' True returns the GIS-side data set and False returns the GPS data set last loaded by the
    ''' selection handler.
    ''' </summary>
    Friend Function GetSourceDS(ByVal argGIS As Boolean) As DataSet
        If argGIS = True Then
            Return m_DsGIS
        Else
            Return m_DsGPS
        End If
    End Function
    Private Sub lsvGPS_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lsvGPS.SelectedIndexChanged
        ' Changing the selection raises this event once with nothing selected. When a source is
        ' already loaded, that pass is ignored, so only the pass with the new item does work.
        If lsvGPS.SelectedItems.Count = 0 And lsvGPS.Tag IsNot Nothing Then Exit Sub

        GPSStatusLabel.Text = "Source: "

        Dim oldtag As ListViewItem
        Dim pFileInfo As clsFileInfoShp
        Dim dsXML As DataSet

        If lsvGPS.Tag Is Nothing = False Then
            oldtag = lsvGPS.Tag
            ' Selecting the item already loaded keeps its data and does not read the file again.
            If lsvGPS.SelectedItems(0).Text = oldtag.Text Then Exit Sub

            pFileInfo = oldtag.Tag

            ' Restores the previous item's normal icon by type: 2 for xml, 3 for csv, and 0 for
            ' the rest. Icon 1 with a green background marks the loaded item.
            If pFileInfo.Ext.ToLower = "xml" Then
                oldtag.ImageIndex = 2
            ElseIf pFileInfo.Ext.ToLower = "csv" Then
                oldtag.ImageIndex = 3
            Else
                oldtag.ImageIndex = 0
            End If

            oldtag.BackColor = lsvGPS.BackColor

        End If
        lsvGPS.Tag = Nothing

        Dim itm As ListViewItem
        If lsvGPS.SelectedItems.Count > 0 Then
            Me.Cursor = Cursors.WaitCursor
            Application.DoEvents()
            ' The list is disabled during the load so no second selection can start mid-load. The
            ' Finally block turns it back on.
            lsvGPS.Enabled = False

            Try
            pFileInfo = lsvGPS.SelectedItems(0).Tag

            g_GPSFileInfo = pFileInfo

            Dim shpxml As New clsShptoGseXML

            If pFileInfo.Ext.ToLower = "xml" Then

                dsXML = shpxml.CreateXMLfromGseXML(pFileInfo.FullName)
                GPSStatusLabel.Text &= " " & pFileInfo.Name & ".gse.xml"

            ElseIf pFileInfo.Ext.ToLower = "shp" Then

                ' The shapefile's three parts are copied over any earlier tempgps files in
                ' g_DocsTemp, and CreateXMLfromSHP2 reads that fixed base name. All three must
                ' exist in m_GPSFolder, or the copy throws into the Catch block.
                System.IO.File.Copy(CheckforSlash(m_GPSFolder) & pFileInfo.Name & ".shp", CheckforSlash(g_DocsTemp) & "tempgps.shp", True)
                System.IO.File.Copy(CheckforSlash(m_GPSFolder) & pFileInfo.Name & ".dbf", CheckforSlash(g_DocsTemp) & "tempgps.dbf", True)
                System.IO.File.Copy(CheckforSlash(m_GPSFolder) & pFileInfo.Name & ".shx", CheckforSlash(g_DocsTemp) & "tempgps.shx", True)
                dsXML = shpxml.CreateXMLfromSHP2("tempgps")

                GPSStatusLabel.Text &= " " & pFileInfo.Name & ".shp"

            ElseIf pFileInfo.Ext.ToLower = "mdb" Then

                If pFileInfo.IsGDB = True Then
                    dsXML = shpxml.CreateXMLfromGDB(pFileInfo.FullName, pFileInfo.TableName)
                    GPSStatusLabel.Text &= " " & pFileInfo.Name & " - Personal GDB Featureclass"
                Else
                    Dim cn As New clsCN
                    ' A plain Access table is read with "select * from <table>". Its shape column,
                    ' if present, is removed so the grid holds only attribute values.
                    dsXML = cn.modGetOdbcDataSet(pFileInfo.FullName, "select * from " & pFileInfo.TableName, pFileInfo.TableName, "")
                    dsXML = shpxml.AddGPS2GISFields(dsXML, pFileInfo, True)
                    If DataTableColumnExists(dsXML.Tables(0), "shape") = True Then dsXML.Tables(0).Columns.Remove("shape")

                    GPSStatusLabel.Text &= " " & pFileInfo.Name & " - Access Table"
                End If

            ElseIf pFileInfo.Ext.ToLower = "odbc" Then

                Dim cn As New clsCN
                dsXML = cn.modGetOdbcDataSet(pFileInfo.FullName, "select * from " & pFileInfo.TableName, pFileInfo.TableName, "")
                dsXML = shpxml.AddGPS2GISFields(dsXML, pFileInfo, True)

                GPSStatusLabel.Text &= " " & pFileInfo.Name & " - ODBC"

            ElseIf pFileInfo.Ext.ToLower = "csv" Then

                Dim cn As New clsCN
                dsXML = cn.modGetOdbcDataSet(pFileInfo.FullName, "Select * from [" & pFileInfo.Name & ".csv]", pFileInfo.Name, "")
                ' CSV files are queried as [<name>.csv]. The third argument comes from
                ' g_PromptSourceXY here, where the other loaders pass True.
                dsXML = shpxml.AddGPS2GISFields(dsXML, pFileInfo, g_PromptSourceXY)

                GPSStatusLabel.Text &= " " & pFileInfo.Name & " - CSV File"

            End If

            itm = lsvGPS.SelectedItems(0)
            itm.ImageIndex = 1
            itm.BackColor = Color.LightGreen
            ' Recording the item in lsvGPS.Tag is what the checks at the top of the handler
            ' compare against on the next change.
            lsvGPS.Tag = itm

            ' This is the data set that GetSourceDS(False) returns.
            m_DsGPS = dsXML
            Dim SourceColGPS As DataColumn
            For Each SourceColGPS In m_DsGPS.Tables(0).Columns
                SourceColGPS.Caption = SourceColGPS.ColumnName
            Next
            ' Clearing the source first drops the previous table's binding before the new table is
            ' bound.
            DataGridView1.DataSource = Nothing
            DataGridView1.DataSource = dsXML.Tables(0)
            ' The lookup grid is built only once the GIS side is also loaded.
            If m_DsGIS Is Nothing = False Then CreateLookupGrid()
            Catch ex As Exception
                ' The previous source stays loaded; a rethrow would leave this event handler
                ' unhandled and end the program.
                If oldtag IsNot Nothing Then
                    ' Puts the loaded marker and the g_GPSFileInfo record back on the previous
                    ' item, which is still the source in m_DsGPS.
                    oldtag.ImageIndex = 1
                    oldtag.BackColor = Color.LightGreen
                    lsvGPS.Tag = oldtag
                    g_GPSFileInfo = oldtag.Tag
                End If
                ShowMessage2(False, ex.Message)
            Finally
            lsvGPS.Enabled = True
            Me.Cursor = Cursors.Default
            End Try

        End If

    End Sub
    ''' <summary>
    ''' Creates g_ODBCList on first use and empties it afterwards; it must run before ODBCListAdd,
    ''' which adds to the list without checking it.
    ''' </summary>
    Public Sub ClearODBCList()
        If g_ODBCList Is Nothing Then
            g_ODBCList = New List(Of ODBCConnection)
        Else
            g_ODBCList.Clear()
        End If
    End Sub
    ''' <summary>
    ''' Adds a named connection that frmODBC offers and fills in when picked.
    ''' </summary>
    Public Sub ODBCListAdd(ByVal Nm As String, ByVal DSN As String, ByVal UID As String, ByVal PWD As String, ByVal Desc As String, ByVal CS As String)
        Dim oDSN As ODBCConnection
        oDSN.Name = Nm
        oDSN.DSN = DSN
        oDSN.UID = UID
        oDSN.PWD = PWD
        oDSN.Desc = Desc
        oDSN.CS = CS
        ' Entries are appended in call order, which is the order they appear in frmODBC after
        ' "User". Duplicate names are not checked.
        g_ODBCList.Add(oDSN)
    End Sub

End Class
