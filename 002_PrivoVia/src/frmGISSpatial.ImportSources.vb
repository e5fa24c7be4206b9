' Runs the import of a spatial layer. The user picks a shapefile or a .gse.xml export, and the
' open routines read its attribute columns, feature count, geometry type and extent into the form.
' The import button is enabled only when the geometry type matches cboWfType and the maximum
' extent is within degree-sized bounds. The import handler drops and recreates the active layer
' table through m_CS, then imports the shapefile directly or loads the XML into m_TmpDS and starts
' m_Worker. The helpers send SQL Server DDL over ODBC: a search table, a geometry spatial index
' bounded by the form's extent boxes, and layer deletion.
Imports GSGoDash.ClientGo


Imports System.Data.Odbc
Imports System.Data.SqlClient
Imports PrivoVia.modGeoSyncGo
Imports PrivoVia.modGeoSyncGoSQL
Imports PrivoVia.modGeoSyncGoSpatial
Imports IxtaVik.GeoLib
Imports IxtaVik.GeoLib.ServerAccess
Imports System.Text.RegularExpressions
Imports System.Globalization

Imports System.IO

Partial Public Class frmGISSpatial
    Inherits System.Windows.Forms.Form

#Region "Objects"


#End Region

#Region "Functions"


    ''' <summary>
    ''' Creates a search table named argTable, "QuickSearch" by default. It returns False when the
    ''' open or the CREATE fails, which includes the case where the table already exists, and True
    ''' only when the CREATE runs.
    ''' </summary>
    Private Function CreateQuickSearchTable(ByVal argCN As String, Optional ByVal argTable As String = "QuickSearch") As Boolean

        Dim da As New System.Data.Odbc.OdbcDataAdapter
        Dim cmd As OdbcCommand
        Dim cn As New Odbc.OdbcConnection(argCN)

        Dim aList As ListViewItem

        Dim lyrID As String = argTable

        Try

            ' These SET options are applied on this connection before the DDL, so the new table is
            ' created with ANSI_NULLS and QUOTED_IDENTIFIER on.
            cn.Open()
            cmd = New OdbcCommand("SET ANSI_NULLS ON", cn)
            cmd.ExecuteNonQuery()
            cmd = New OdbcCommand("SET QUOTED_IDENTIFIER ON", cn)
            cmd.ExecuteNonQuery()


            Try

                Dim tsql As String = "CREATE TABLE [dbo].[" & lyrID & "]("
                tsql &= "[SearchValue] [nvarchar] (MAX) NULL,"
                tsql &= "[Description] [nvarchar] (MAX) NULL,"
                tsql &= "[Type] [nvarchar] (100) NULL,"

                tsql &= "[Latitude] [float] NULL,"
                tsql &= "[Longitude] [float] NULL,"


                ' GsID is an identity column starting at 1 and stepping by 1. It is the only
                ' non-nullable column and serves as the clustered primary key named PK_ plus the
                ' table name.
                tsql &= "[GsID] [int] IDENTITY(1,1) NOT NULL,"

                tsql &= "CONSTRAINT [PK_" & lyrID & "] PRIMARY KEY CLUSTERED"
                tsql &= "("
                tsql &= "[GsID] ASC"
                tsql &= ")WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) "

                tsql &= ")"
                cmd = New OdbcCommand(tsql, cn)
                cmd.ExecuteNonQuery()


            Catch ex As Exception
                ' A failed CREATE is reported only through the return value; the exception text is
                ' not kept.
                Return False
            End Try

        Catch ex As Exception
            Return False
        Finally
            ' The Finally runs on the Return False paths too, so the connection is disposed
            ' however the method ends.
            cn.Dispose()
        End Try

        Return True


    End Function
    ''' <summary>
    ''' Builds up m_Log as one CRLF-terminated line per message. CreateLayerIndex uses it to record
    ''' each connection and index step.
    ''' </summary>
    Private Sub AddtoToolLog(ByVal argMessage As String)
        m_Log &= argMessage & vbCrLf
    End Sub

    ''' <summary>
    ''' Parses with the invariant culture and writes back with "R" round-trip formatting, so the SQL
    ''' always uses a dot as the decimal separator. For example, "-180" gives "-180" and "1.5e2"
    ''' gives "150". Text with a thousands separator, such as "1,000", or any non-numeric text
    ''' throws a FormatException.
    ''' </summary>
    Private Function FormatSqlNumber(ByVal argText As String) As String
        Dim value As Double = Double.Parse(argText, NumberStyles.Float, CultureInfo.InvariantCulture)
        Return value.ToString("R", CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' Rebuilds the spatial index on the geo column of argTable. It returns False if the connection
    ''' or the CREATE fails, and writes each outcome to m_Log.
    ''' </summary>
    Private Function CreateLayerIndex(ByVal argCN As String, ByVal argTable As String) As Boolean

        Dim da As New System.Data.Odbc.OdbcDataAdapter
        Dim cmd As OdbcCommand
        Dim cn As New Odbc.OdbcConnection(argCN)

        Dim lyrID As String = argTable

        Try

            cn.Open()
            cmd = New OdbcCommand("SET ANSI_NULLS ON", cn)
            cmd.ExecuteNonQuery()
            cmd = New OdbcCommand("SET QUOTED_IDENTIFIER ON", cn)
            cmd.ExecuteNonQuery()

            AddtoToolLog("Connection: Success")

            Try
                ' The index name comes from txtID.Text, with any ] doubled so it stays inside the
                ' bracketed name. A failed drop, such as when no index exists yet, is logged and
                ' does not stop the create.
                Dim tsql As String = "drop index [geo_" & txtID.Text.Replace("]", "]]") & "] on " & argTable
                cmd = New OdbcCommand(tsql, cn)
                cmd.ExecuteNonQuery()
                AddtoToolLog("DropIndex: Success")
            Catch ex As Exception
                AddtoToolLog("Error: " & ex.Message)
            End Try

            Try
                Dim tsql As String = "CREATE SPATIAL INDEX geo_" & argTable
                tsql &= " ON " & argTable & "(geo) "
                tsql &= "Using GEOMETRY_GRID "
                tsql &= " WITH ( "
                ' The grid's bounding box is taken from the form's XMin, YMin, XMax and YMax boxes
                ' through FormatSqlNumber. A non-numeric box throws here and lands in the Catch
                ' below, which returns False.
                tsql &= " BOUNDING_BOX = (" & FormatSqlNumber(txtXMin.Text) & "," & FormatSqlNumber(txtYMin.Text) & "," & FormatSqlNumber(txtXMax.Text) & "," & FormatSqlNumber(txtYMax.Text) & "), "
                tsql &= "GRIDS = (MEDIUM, MEDIUM, MEDIUM, MEDIUM ),"
                ' Each geometry may be tessellated into at most 64 grid cells. All four grid
                ' levels use MEDIUM density.
                tsql &= "  CELLS_PER_OBJECT = 64"
                tsql &= "   );"
                cmd = New OdbcCommand(tsql, cn)
                cmd.ExecuteNonQuery()

                AddtoToolLog("CreateIndex: Success")

            Catch ex As Exception
                AddtoToolLog("Error: " & ex.Message)
                Return False
            End Try

        Catch ex As Exception
            AddtoToolLog("Error: " & ex.Message)
            Return False
        Finally
            cn.Dispose()
        End Try

        Return True


    End Function

    ''' <summary>
    ''' Loads a .gse.xml export chosen by the user. It fills the column list, label choices, feature
    ''' count, type and extent, and enables import only if the checks below pass. Any exception is
    ''' swallowed, which leaves butImportSHP disabled.
    ''' </summary>
    Private Sub OpenXMLFile()
        ' The staged paths are cleared so that a failed open does not leave an earlier file's
        ' paths in place.
        tmpShp = ""
        tmpDBF = ""
        tmpXML = ""

        cboLabel.Items.Clear()

        butImportSHP.Enabled = False
        butConnectSHP.Enabled = False

        TextBox1.Text = "2D Import - WGS 1984"

        Try

            Dim dlg As New OpenFileDialog
            Dim aList As ListViewItem
            With dlg
                .Filter = "XML files (*.gse.xml)|*.gse.xml"
                .FilterIndex = 1
                .Title = "Pick Source File"
                .Multiselect = False
                ' The dialog opens in g_RootWebIDPath with any trailing backslash removed.
                .InitialDirectory = modGeoSyncGo.g_RootWebIDPath.TrimEnd("\"c)
            End With

            Dim path As String
            Dim file As String
            Dim ID As String
            Dim dbName As String
            Dim dt As DataTable
            Dim ds As DataSet
            Dim dr As DataRow
            Dim dc As DataColumn

            path = ""
            file = ""

            If dlg.ShowDialog <> Windows.Forms.DialogResult.Cancel Then
                file = dlg.FileName
                txtShp.Text = file
                tmpXML = file
                TextBox1.Text &= vbCrLf & "Opening " & file


                If file <> "" Then

                    ListView2.Items.Clear()

                    ds = New DataSet
                    ' ReadSchema applies the schema embedded in the file, so column data types
                    ' come from the export rather than being inferred as strings.
                    ds.ReadXml(file, XmlReadMode.ReadSchema)

                    If ds Is Nothing = False Then
                        ' The first table holds the features. A table named "settings" is read
                        ' later for the geometry type and extent.
                        dt = ds.Tables(0)

                        txtShpFeatures.Text = ds.Tables(0).Rows.Count.ToString

                        ' Each column accepted by CheckFieldName is listed as
                        ' "name,type,maxlength" and offered as a label. Only string,
                        ' integer/int32, double and datetime/date columns are listed; other types
                        ' are skipped.
                        For Each dc In dt.Columns
                            If CheckFieldName(dc.Caption) = True Then
                                Dim DataType As String = dc.DataType.Name.ToLower
                                If DataType = "string" Then
                                    ListView2.Items.Add(dc.Caption & ",string," & dc.MaxLength.ToString)
                                    cboLabel.Items.Add(dc.Caption)
                                ElseIf DataType = "integer" OrElse DataType = "int32" Then
                                    ListView2.Items.Add(dc.Caption & ",integer," & dc.MaxLength.ToString)
                                    cboLabel.Items.Add(dc.Caption)
                                ElseIf DataType = "double" Then
                                    ListView2.Items.Add(dc.Caption & ",double," & dc.MaxLength.ToString)
                                    cboLabel.Items.Add(dc.Caption)
                                ElseIf DataType = "datetime" OrElse DataType = "date" Then
                                    ListView2.Items.Add(dc.Caption & ",datetime," & dc.MaxLength.ToString)
                                    cboLabel.Items.Add(dc.Caption)

                                End If

                                ' Column scanning stops at the muid_g column. It is listed if its
                                ' type qualifies, but no column after it is considered.
                                If dc.Caption.ToLower = "muid_g" Then Exit For
                            End If
                        Next

                        If cboLabel.Items.Count > 0 Then cboLabel.SelectedIndex = 0

                        ' Only the first row of the settings table is read. If the table is
                        ' missing or empty, the resulting exception ends the method with import
                        ' still disabled.
                        dt = ds.Tables("settings")
                        dr = dt.Rows(0)

                        ' The geometry type is prefixed with "lyr" so it can be compared with
                        ' cboWfType, for example "Polygon" becomes "lyrPolygon".
                        txtShpType.Text = "lyr" & dr("geometrytype")
                        txtShpXMIN.Text = dr("minx")
                        txtShpYMIN.Text = dr("miny")
                        txtShpXMAX.Text = dr("maxx")
                        txtShpYMAX.Text = dr("maxy")


                    End If

                    ' When RadioButton4 is checked, a feature cap applies as well: 20000 or more
                    ' rows stops the import, so 19999 is the most allowed.
                    If Me.RadioButton4.Checked = True Then

                        If ds.Tables(0).Rows.Count >= 20000 Then
                            TextBox1.Text &= vbCrLf & "Warning: Too many features. Can't continue."
                            Exit Sub
                        End If

                        ' This comparison ignores case, unlike the one in OpenShapeFile.
                        If cboWfType.Text.ToLower <> txtShpType.Text.ToLower Then
                            TextBox1.Text &= vbCrLf & "Warning: Layer types don't match. Can't continue."
                            Exit Sub
                        End If

                        'may need to run a better test
                        Dim OK As Boolean = True
                        ' The text boxes are compared with 0 numerically. The import is refused
                        ' when XMax is zero or its magnitude exceeds 360, or when YMax is zero or
                        ' its magnitude exceeds 90. For example, XMax 150 and YMax -35 pass, but
                        ' XMax 500000 fails. Only the maximum corner is tested.
                        If txtShpXMAX.Text = 0 Or Math.Abs(Val(txtShpXMAX.Text)) > 360 Then
                            OK = False
                        Else
                            If txtShpYMAX.Text = 0 Or Math.Abs(Val(txtShpYMAX.Text)) > 90 Then
                                OK = False
                            End If

                        End If


                        If OK = False Then
                            TextBox1.Text &= vbCrLf & "Warning: Layer types don't match. Can't continue."
                            Exit Sub
                        End If


                        butImportSHP.Enabled = True
                        TextBox1.Text &= vbCrLf & "Ready to import"

                    Else

                        ' Without the RadioButton4 cap, the same type check and extent check run.
                        If cboWfType.Text.ToLower <> txtShpType.Text.ToLower Then
                            TextBox1.Text &= vbCrLf & "Warning: Layer types don't match. Can't continue."
                            Exit Sub
                        End If

                        'may need to run a better test
                        Dim OK As Boolean = True
                        If txtShpXMAX.Text = 0 Or Math.Abs(Val(txtShpXMAX.Text)) > 360 Then
                            OK = False
                        Else
                            If txtShpYMAX.Text = 0 Or Math.Abs(Val(txtShpYMAX.Text)) > 90 Then
                                OK = False
                            End If

                        End If

                        If OK = False Then
                            TextBox1.Text &= vbCrLf & "Warning: Layer types don't match. Can't continue."
                            Exit Sub
                        End If

                        butImportSHP.Enabled = True
                        TextBox1.Text &= vbCrLf & "Ready to import"

                    End If


                End If
            End If
        Catch ex As Exception
        End Try


    End Sub


    ''' <summary>
    ''' Loads a shapefile chosen by the user and stages it as temp99.shp and temp99.dbf in the
    ''' folder that GetFileName returns. It reads the attribute columns and row count through ODBC
    ''' and the type and extent from the .shp header. Import is enabled only if the checks pass, and
    ''' exceptions are swallowed.
    ''' </summary>
    Private Sub OpenShapeFile()

        tmpShp = ""
        tmpDBF = ""

        butImportSHP.Enabled = False
        butConnectSHP.Enabled = False

        TextBox1.Text = "2D Import - WGS 1984"

        Try

            Dim dlg As New OpenFileDialog
            Dim aList As ListViewItem
            With dlg
                .Filter = "SHP files (*.shp)|*.shp"
                .FilterIndex = 1
                .Title = "Pick Source File"
                .Multiselect = False
            End With

            Dim fileName As String
            Dim file As String = ""
            Dim ID As String = ""
            Dim dt As DataTable
            Dim ds As DataSet
            Dim folder As String

            If dlg.ShowDialog <> Windows.Forms.DialogResult.Cancel Then
                file = dlg.FileName
                txtShp.Text = file
                TextBox1.Text &= vbCrLf & "Opening " & file

                'shp
                GetFileName(file, fileName, folder)
                ' The copy overwrites any earlier temp99.shp. Because the name is fixed, the ODBC
                ' query below can always select from temp99.
                System.IO.File.Copy(file, folder & "temp99.shp", True)
                file = folder & "temp99.shp"
                tmpShp = file

                file = txtShp.Text
                ' The .dbf path is made by lowercasing the whole path and replacing ".shp" with
                ' ".dbf". For example, "C:\Data\Roads.SHP" becomes "c:\data\roads.dbf". Every
                ' ".shp" in the path is replaced, not only the extension.
                file = file.ToLower.Replace(".shp", ".dbf")

                'dbf
                GetFileName(file, fileName, folder)
                System.IO.File.Copy(file, folder & "temp99.dbf", True)
                file = folder & "temp99.dbf"
                ID = "temp99"
                tmpDBF = file


                If ID <> "" Then

                    ListView2.Items.Clear()
                    cboLabel.Items.Clear()

                    ' The schema query supplies the column types for the column list. A second
                    ' query below supplies the row count.
                    ds = modGetOdbcDataSetSchema(file, "select * from " & ID, ID, "")

                    If ds Is Nothing = False Then
                        dt = ds.Tables(0)

                        txtShpFeatures.Text = ds.Tables(0).Rows.Count.ToString

                        For Each dc As DataColumn In dt.Columns
                            If CheckFieldName(dc.Caption) = True Then
                                Dim DataType As String = dc.DataType.Name.ToLower
                                If DataType = "string" Then
                                    ListView2.Items.Add(dc.Caption & ",string," & dc.MaxLength.ToString)
                                    cboLabel.Items.Add(dc.Caption)
                                ElseIf DataType = "integer" OrElse DataType = "int32" Then
                                    ListView2.Items.Add(dc.Caption & ",integer," & dc.MaxLength.ToString)
                                    cboLabel.Items.Add(dc.Caption)
                                ElseIf DataType = "double" Then
                                    ListView2.Items.Add(dc.Caption & ",double," & dc.MaxLength.ToString)
                                    cboLabel.Items.Add(dc.Caption)
                                ElseIf DataType = "datetime" OrElse DataType = "date" Then
                                    ListView2.Items.Add(dc.Caption & ",datetime," & dc.MaxLength.ToString)
                                    cboLabel.Items.Add(dc.Caption)

                                End If
                            End If
                        Next

                        If cboLabel.Items.Count > 0 Then cboLabel.SelectedIndex = 0

                        ' The row count from count(0) replaces the count of rows returned by the
                        ' schema dataset.
                        ds = modGeoSyncGo.modGetOdbcDataSet(file, "select count(0) from " & ID, ID, "")
                        txtShpFeatures.Text = ds.Tables(0).Rows(0)(0).ToString

                    End If


                    ' The main header of a shapefile starts with 32 bytes: file code, five unused
                    ' integers, file length and version. These are skipped. They are followed by
                    ' the little-endian shape type and the bounding box as XMin, YMin, XMax and
                    ' YMax doubles, which BinaryReader reads in its default little-endian order.
                    Using reader As New BinaryReader(System.IO.File.OpenRead(tmpShp))
                    reader.ReadBytes(32)
                    txtShpType.Text = reader.ReadInt32()
                    txtShpXMIN.Text = reader.ReadDouble.ToString
                    txtShpYMIN.Text = reader.ReadDouble.ToString
                    txtShpXMAX.Text = reader.ReadDouble.ToString
                    txtShpYMAX.Text = reader.ReadDouble.ToString

                    'Point               1
                    'Polyline            3 
                    'Polygon             5 
                    'MultiPoint         8
                    'PointZ             11
                    'PolylineZ          13
                    'PolygonZ           15
                    'MultiPointZ        18
                    'PointM             21
                    'PolylineM          23
                    'PolygonM           25
                    'MultiPointM        28
                    'MultiPatch         31


                    Select Case txtShpType.Text
                        ' Z variants are mapped to the same layer type as their plain form. Any
                        ' other type code, such as 8 for MultiPoint, stays as its number, so the
                        ' comparison below fails unless cboWfType holds that same text.
                        Case "1", "11"
                            txtShpType.Text = "lyrPoint"
                        Case "3", "13"
                            txtShpType.Text = "lyrPolyline"
                        Case "5", "15"
                            txtShpType.Text = "lyrPolygon"
                    End Select

                    ' This comparison is case-sensitive, unlike the one in OpenXMLFile.
                    If cboWfType.Text <> txtShpType.Text Then
                        TextBox1.Text &= vbCrLf & "Warning: Layer types don't match. Can't continue."
                        reader.Close()
                        Exit Sub
                    End If

                    'may need to run a better test
                    Dim OK As Boolean = True
                    ' This is the same extent check as for XML sources: a zero max, an X magnitude
                    ' above 360 or a Y magnitude above 90 refuses the import.
                    If txtShpXMAX.Text = 0 Or Math.Abs(Val(txtShpXMAX.Text)) > 360 Then
                        OK = False
                    Else
                        If txtShpYMAX.Text = 0 Or Math.Abs(Val(txtShpYMAX.Text)) > 90 Then
                            OK = False
                        End If

                    End If


                    If OK = False Then
                        TextBox1.Text &= vbCrLf & "Warning: Layer types don't match. Can't continue."
                        reader.Close()
                        Exit Sub
                    End If


                    butImportSHP.Enabled = True
                    TextBox1.Text &= vbCrLf & "Ready to import"
                    reader.Close()
                    End Using

                End If

            End If
        Catch ex As Exception
        End Try


    End Sub

    ''' <summary>
    ''' Removes a layer's row from gslayers and then drops its table. It returns False only when
    ''' opening the connection or running the delete throws.
    ''' </summary>
    Private Function DeleteLayer(ByVal argConnString As String, ByVal argTable As String) As Boolean
        Dim cmd As OdbcCommand
        Dim da As New System.Data.Odbc.OdbcDataAdapter
        Dim cn As New Odbc.OdbcConnection(argConnString)

        Try
            cn.Open()

            da.DeleteCommand = cn.CreateCommand
            da.DeleteCommand.CommandText = "delete gslayers where layerid = ?"
            ' ODBC binds "?" placeholders by position, so the parameter name does not matter. A
            ' Nothing table name is sent as an empty string.
            da.DeleteCommand.Parameters.AddWithValue("@layerid", If(argTable, ""))
            da.DeleteCommand.ExecuteNonQuery()

            Try
                ' The drop is attempted after the gslayers row is deleted, and its errors are
                ' ignored. A layer whose table is already gone still counts as deleted.
                cmd = New OdbcCommand("drop table " & argTable, cn)
                cmd.ExecuteNonQuery()
            Catch ex As Exception
            End Try

            cn.Close()
            cn.Dispose()
        Catch ex As Exception
            cn.Dispose()
            Return False
        End Try

        Return True

    End Function

    ''' <summary>
    ''' Drops argTable and ignores any drop error. The result is False only when the connection
    ''' cannot be opened, so True does not mean the table existed.
    ''' </summary>
    Private Function DropTable(ByVal argConnString As String, ByVal argTable As String) As Boolean
        Dim cmd As OdbcCommand
        Dim da As New System.Data.Odbc.OdbcDataAdapter
        Dim cn As New Odbc.OdbcConnection(argConnString)

        Try
            cn.Open()

            Try
                cmd = New OdbcCommand("drop table " & argTable, cn)
                cmd.ExecuteNonQuery()
            Catch ex As Exception
            End Try

            cn.Close()
            cn.Dispose()
        Catch ex As Exception
            Return False
        End Try

        Return True

    End Function

    Private Sub butOpenShp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butOpenShp.Click

        OpenShapeFile()

    End Sub

    ''' <summary>
    ''' This handler is empty, and both open routines disable its button.
    ''' </summary>
    Private Sub butConnectSHP_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butConnectSHP.Click


    End Sub

    ''' <summary>
    ''' Runs the import of the prepared source into m_ActiveLayer in three steps: drop the table,
    ''' recreate it, then import. The steps must run in that order so the import always goes into a
    ''' freshly created table.
    ''' </summary>
    Private Sub butImportSHP_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butImportSHP.Click

        ' m_Exception is reset so that an exception from an earlier run is not carried into this
        ' one.
        m_Exception = Nothing
        'set up form for working
        ShowWorkingGo(True, "Import Base Layer...")
        ' DoEvents lets the form paint the working display before the blocking table work starts.
        Application.DoEvents()

        ' call function to create import layerid table and to import

        TextBox1.Text &= vbCrLf & "Starting import"

        Try

            ' DropTable's Boolean result is not checked here. The Catch only handles exceptions
            ' that propagate out of the call.
            DropTable(m_CS, m_ActiveLayer)
            TextBox1.Text &= vbCrLf & "Drop Table Succeeded"
        Catch ex As Exception
            TextBox1.Text &= vbCrLf & "Drop table failed - stopping process"
            Exit Sub
        End Try

        Try

            CreateLayerTable(m_CS, m_ActiveLayer)
            TextBox1.Text &= vbCrLf & "Create Table Succeeded"
        Catch ex As Exception
            TextBox1.Text &= vbCrLf & "Create table failed - stopping process"
            Exit Sub
        End Try

        ' The branch is chosen by the extension of txtShp.Text, ignoring case. Both open routines
        ' set this text box, and anything not ending in .shp is treated as the XML source named in
        ' tmpXML.
        If txtShp.Text.ToLower.EndsWith(".shp") Then
            ' The shapefile import runs synchronously, so the working display is switched off and
            ' the button disabled right after it.
            ImportShapeFile(False)

            ShowWorkingGo(False, "")
            butImportSHP.Enabled = False
        Else
            ' The XML is reloaded with its embedded schema into m_TmpDS, and the background worker
            ' then runs. This method does not switch off the working display on that path.
            m_TmpDS = New DataSet()
            m_TmpDS.ReadXml(tmpXML, XmlReadMode.ReadSchema)

            m_Worker.RunWorkerAsync()

        End If

    End Sub

#End Region

End Class
