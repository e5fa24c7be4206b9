' Adds and moves point features in an ODBC table and handles the map form's grid search, grid
' navigation, export and distance-measuring controls. Adding and moving both read the encrypted
' connection string, table name and x/y field names from the first row of m_ActiveDS.Tables(1),
' and write the marker position into those fields through an OdbcDataAdapter with a
' bracket-quoting OdbcCommandBuilder. Adding also appends a matching point row to
' m_ActiveDS.Tables(0) and opens the edit form on it. Measuring keeps three parallel arrays filled
' by AddtoMeasure and emptied by ClearMeasure, and the measure tool toggle and the measure form's
' close event keep the toolbar, map dragging and slider in step.
Option Strict Off
Option Explicit On
Imports System
Imports System.Linq
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Security.Cryptography
Imports System.Web
Imports System.Xml.Serialization
Imports System.Runtime.InteropServices

Imports System.Data
Imports System.Data.Services.Client
Imports System.Data.Odbc
Imports Microsoft.SqlServer.Dac

Imports ICSharpCode.SharpZipLib
Imports ICSharpCode.SharpZipLib.Zip
Imports ICSharpCode.SharpZipLib.Core

Imports GMap.NET
Imports GMap.NET.WindowsForms
Imports GMap.NET.WindowsForms.Markers
Imports GMap.NET.WindowsForms.ToolTips

Partial Public Class frmMap
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Inserts a new record at the pick marker's position, then reloads it by muid_g for each later
    ''' step that needs values only the stored row has. The whole table is filled first so the
    ''' DataTable carries the schema that the column checks and the command builder rely on. Each
    ''' default is written only when its column exists, so tables with any subset of these columns
    ''' work.
    ''' </summary>
    Friend Sub AddODBCFeature()

        ' Set only when the table has a muid_g column, and every reload below finds the new row
        ' through it, so those reloads depend on that column.
        Dim newGuid As String = Nothing

        Try

            Debug.WriteLine(g_LinkObject.City)

            ' Nothing happens unless a pick marker exists and is shown.
            If m_PickPnt IsNot Nothing Then
                If m_PickPnt.IsVisible Then

                    Dim my_marker As GMapMarker = m_PickPnt
                    Dim lng As Double = my_marker.Position.Lng
                    Dim lat As Double = my_marker.Position.Lat
                    ' Only the marker's coordinates are needed from here on.
                    my_marker = Nothing

                    Dim tolConnection As String = m_ActiveDS.Tables(1).Rows(0).Item("connectionstring")
                    tolConnection = Decrypt(tolConnection, g_EncKey)
                    Dim tolTable As String = m_ActiveDS.Tables(1).Rows(0).Item("table")
                    Dim tollSourceField As String = m_ActiveDS.Tables(1).Rows(0).Item("xsourcefield")
                    Dim tolySourceField As String = m_ActiveDS.Tables(1).Rows(0).Item("ysourcefield")

                    ' The decrypted value goes through GetConnectionString before the adapter uses
                    ' it.
                    tolConnection = GetConnectionString(tolConnection)

                    Dim OdbcDA As New OdbcDataAdapter("select * from " & tolTable, New Odbc.OdbcConnection(tolConnection))
                    Dim dsEdit As New DataSet
                    OdbcDA.Fill(dsEdit, tolTable)
                    ' The builder produces the INSERT and UPDATE commands that Update uses later,
                    ' with column names wrapped in brackets.
                    Dim cmOdbc As New OdbcCommandBuilder(OdbcDA)
                    cmOdbc.QuotePrefix = "["
                    cmOdbc.QuoteSuffix = "]"

                    Dim myEditTable As DataTable = dsEdit.Tables(0)
                    ' Rows.Add with no arguments appends an empty row in the Added state, so the
                    ' next Update inserts it.
                    Dim newEditRow As DataRow = myEditTable.Rows.Add()

                    If modGeoSyncGo.DataTableColumnExists(myEditTable, "muid_g") = True Then
                        newGuid = Guid.NewGuid.ToString
                        newEditRow("muid_g") = newGuid
                    End If
                    If modGeoSyncGo.DataTableColumnExists(myEditTable, "constructionstatus") = True Then
                        newEditRow("constructionstatus") = "Proposed"
                    End If
                    If modGeoSyncGo.DataTableColumnExists(myEditTable, "projectid") = True Then
                        If g_GoProject IsNot Nothing Then
                            newEditRow("projectid") = g_GoProject.GoProjectID
                        End If
                    End If
                    If modGeoSyncGo.DataTableColumnExists(myEditTable, "created") = True Then
                        newEditRow("created") = DateTime.Now.ToString
                    End If
                    If modGeoSyncGo.DataTableColumnExists(myEditTable, "costfactor") = True Then
                        newEditRow("costfactor") = 1.0
                    End If
                    If modGeoSyncGo.DataTableColumnExists(myEditTable, "lastupdated") = True Then
                        newEditRow("lastupdated") = DateTime.Now.ToString
                    End If
                    If modGeoSyncGo.DataTableColumnExists(myEditTable, "flagdelete") = True Then
                        newEditRow("flagdelete") = 0
                    End If
                    If modGeoSyncGo.DataTableColumnExists(myEditTable, "flagactive") = True Then
                        newEditRow("flagactive") = 1
                    End If
                    If modGeoSyncGo.DataTableColumnExists(myEditTable, "webid") = True Then
                        ' Managers use the user's sync type and WebID, everyone else the
                        ' project's, if one is loaded. Only "ma" or "ma2", in any letter case,
                        ' writes webid.
                        If g_IsManager = True Then
                            If g_Blob.GoUser.IxtaVikType.ToLower = "ma" Then
                                newEditRow("webid") = g_Blob.GoUser.WebID()
                            End If
                            If g_Blob.GoUser.IxtaVikType.ToLower = "ma2" Then
                                newEditRow("webid") = g_Blob.GoUser.WebID()
                            End If
                        ElseIf g_GoProject IsNot Nothing Then
                            If g_GoProject.IxtaVikType.ToLower = "ma" Then
                                newEditRow("webid") = g_GoProject.WebID
                            End If
                            If g_GoProject.IxtaVikType.ToLower = "ma2" Then
                                newEditRow("webid") = g_GoProject.WebID
                            End If
                        End If
                    End If
                    ' Longitude goes to the configured x field and latitude to the y field, each
                    ' only if that field is in the table.
                    If modGeoSyncGo.DataTableColumnExists(myEditTable, tollSourceField) = True Then
                        newEditRow(tollSourceField) = lng
                    End If
                    If modGeoSyncGo.DataTableColumnExists(myEditTable, tolySourceField) = True Then
                        newEditRow(tolySourceField) = lat
                    End If
                    If g_GoProject IsNot Nothing AndAlso g_GoProject.IxtaVikType = "em" Then
                    End If
                    ' These event fields are written only while g_EM is active.
                    If g_EM.Active = True Then
                        tolConnection = m_ActiveDS.Tables(1).Rows(0).Item("connectionstring")
                        tolConnection = Decrypt(tolConnection, g_EncKey)
                        ' If the table has both gsactiveevent and gsactiveyear, gs_eventid ends up
                        ' holding DailyEventID, because that write comes second.
                        If modGeoSyncGo.DataTableColumnExists(myEditTable, "gs_eventid") = True Then
                            If modGeoSyncGo.DataTableColumnExists(myEditTable, "gsactiveevent") = True Then
                                newEditRow("gs_eventid") = g_EM.EventID
                            End If
                            If modGeoSyncGo.DataTableColumnExists(myEditTable, "gsactiveyear") = True Then
                                newEditRow("gs_eventid") = g_EM.DailyEventID
                            End If
                        End If
                        If modGeoSyncGo.DataTableColumnExists(myEditTable, "resource_type") = True Then
                            Dim myFrm As New frmPickTable
                            Dim sEntry As String
                            myFrm.Text = "Pick Resource Type"
                            Dim dsFound As Boolean = False
                            Dim fldFound As Boolean = False
                            ' Entries come back comma-separated, and only the text before the
                            ' first ";" in each one is listed; for example "Shelter;1,Depot;2"
                            ' lists Shelter and Depot. An empty result falls back to three
                            ' built-in choices.
                            Dim resultList As String = GetODBCFieldOption(tolConnection, "resource_type", dsFound, fldFound)
                            If resultList <> "" Then
                                Dim aList() As String = resultList.Split(","c)
                                Dim bList() As String
                                For Each sEntry In aList
                                    bList = sEntry.Split(";"c)
                                    myFrm.ListBox1.Items.Add(bList(0))
                                Next
                            Else
                                myFrm.ListBox1.Items.Add("Shelter")
                                myFrm.ListBox1.Items.Add("Warehouse")
                                myFrm.ListBox1.Items.Add("Distribution")
                            End If
                            ' The first item is preselected, so confirming without a choice still
                            ' stores a value.
                            myFrm.ListBox1.SelectedIndex = 0
                            myFrm.ShowDialog()
                            ' A cancelled dialog stores "UNK" rather than leaving the column
                            ' empty.
                            If myFrm.Cancel = False Then
                                newEditRow("resource_type") = myFrm.ListBox1.SelectedItem
                            Else
                                newEditRow("resource_type") = "UNK"
                            End If
                            myFrm.Dispose()
                        End If
                    End If

                    ' Inserts the new row. Everything after this works on reloaded copies, so a
                    ' failure from here on leaves the inserted row in the table.
                    OdbcDA.Update(dsEdit, tolTable)
                    ' gsid is never set in this method and is read from the stored row. The id is
                    ' the current year, an underscore and gsid padded to five digits: gsid 42
                    ' gives the year followed by "_00042", while a six-digit gsid is left
                    ' unpadded.
                    If modGeoSyncGo.DataTableColumnExists(dsEdit.Tables(0), "call_id") = True Then
                        OdbcDA = New OdbcDataAdapter("select * from " & tolTable & " where muid_g = '" & newGuid & "'", New Odbc.OdbcConnection(tolConnection))
                        dsEdit = New DataSet
                        OdbcDA.Fill(dsEdit, tolTable)
                        cmOdbc = New OdbcCommandBuilder(OdbcDA)
                        cmOdbc.QuotePrefix = "["
                        cmOdbc.QuoteSuffix = "]"
                        myEditTable = dsEdit.Tables(0)
                        If myEditTable.Rows.Count > 0 Then
                            newEditRow = myEditTable.Rows(0)
                            newEditRow("call_id") = DateTime.Now.Year.ToString & "_" & newEditRow("gsid").ToString.PadLeft(5, "0"c)
                            OdbcDA.Update(dsEdit, tolTable)
                        End If
                    End If
                    ' Same reload and year_gsid format as call_id, written to illicit_id.
                    If modGeoSyncGo.DataTableColumnExists(dsEdit.Tables(0), "Illicit_id") = True Then
                        OdbcDA = New OdbcDataAdapter("select * from " & tolTable & " where muid_g = '" & newGuid & "'", New Odbc.OdbcConnection(tolConnection))
                        dsEdit = New DataSet
                        OdbcDA.Fill(dsEdit, tolTable)
                        cmOdbc = New OdbcCommandBuilder(OdbcDA)
                        cmOdbc.QuotePrefix = "["
                        cmOdbc.QuoteSuffix = "]"
                        myEditTable = dsEdit.Tables(0)
                        If myEditTable.Rows.Count > 0 Then
                            newEditRow = myEditTable.Rows(0)
                            newEditRow("illicit_id") = DateTime.Now.Year.ToString & "_" & newEditRow("gsid").ToString.PadLeft(5, "0"c)
                            OdbcDA.Update(dsEdit, tolTable)
                        End If
                    End If
                    ' Same reload and year_gsid format, written to cs_id.
                    If modGeoSyncGo.DataTableColumnExists(dsEdit.Tables(0), "cs_id") = True Then
                        OdbcDA = New OdbcDataAdapter("select * from " & tolTable & " where muid_g = '" & newGuid & "'", New Odbc.OdbcConnection(tolConnection))
                        dsEdit = New DataSet
                        OdbcDA.Fill(dsEdit, tolTable)
                        cmOdbc = New OdbcCommandBuilder(OdbcDA)
                        cmOdbc.QuotePrefix = "["
                        cmOdbc.QuoteSuffix = "]"
                        myEditTable = dsEdit.Tables(0)
                        If myEditTable.Rows.Count > 0 Then
                            newEditRow = myEditTable.Rows(0)
                            newEditRow("cs_id") = DateTime.Now.Year.ToString & "_" & newEditRow("gsid").ToString.PadLeft(5, "0"c)
                            OdbcDA.Update(dsEdit, tolTable)
                        End If
                    End If
                    ' Same reload and year_gsid format, written to bmp_id.
                    If modGeoSyncGo.DataTableColumnExists(dsEdit.Tables(0), "bmp_id") = True Then
                        OdbcDA = New OdbcDataAdapter("select * from " & tolTable & " where muid_g = '" & newGuid & "'", New Odbc.OdbcConnection(tolConnection))
                        dsEdit = New DataSet
                        OdbcDA.Fill(dsEdit, tolTable)
                        cmOdbc = New OdbcCommandBuilder(OdbcDA)
                        cmOdbc.QuotePrefix = "["
                        cmOdbc.QuoteSuffix = "]"
                        myEditTable = dsEdit.Tables(0)
                        If myEditTable.Rows.Count > 0 Then
                            newEditRow = myEditTable.Rows(0)
                            newEditRow("bmp_id") = DateTime.Now.Year.ToString & "_" & newEditRow("gsid").ToString.PadLeft(5, "0"c)
                            OdbcDA.Update(dsEdit, tolTable)
                        End If
                    End If

                    ' These four address fields are checked against the columns of
                    ' m_ActiveDS.Tables(0), not the edit table. Each has its own Try, so a failure
                    ' in one is ignored and the others are still attempted.
                    If modGeoSyncGo.DataTableColumnExists(m_ActiveDS.Tables(0), "state") Then
                        Dim current_value As String = ""
                        Try
                            current_value = g_LinkObject.State
                            OdbcDA = New OdbcDataAdapter("select * from " & tolTable & " where muid_g = '" & newGuid & "'", New Odbc.OdbcConnection(tolConnection))
                            dsEdit = New DataSet
                            OdbcDA.Fill(dsEdit, tolTable)
                            cmOdbc = New OdbcCommandBuilder(OdbcDA)
                            cmOdbc.QuotePrefix = "["
                            cmOdbc.QuoteSuffix = "]"
                            myEditTable = dsEdit.Tables(0)
                            If myEditTable.Rows.Count > 0 Then
                                newEditRow = myEditTable.Rows(0)
                                newEditRow("state") = current_value
                                OdbcDA.Update(dsEdit, tolTable)
                            End If
                        Catch ex As Exception
                        End Try
                    End If
                    ' Writes g_LinkObject.Country with the same reload-and-update pattern.
                    If modGeoSyncGo.DataTableColumnExists(m_ActiveDS.Tables(0), "country") Then
                        Dim current_value As String = ""
                        Try
                            current_value = g_LinkObject.Country
                            OdbcDA = New OdbcDataAdapter("select * from " & tolTable & " where muid_g = '" & newGuid & "'", New Odbc.OdbcConnection(tolConnection))
                            dsEdit = New DataSet
                            OdbcDA.Fill(dsEdit, tolTable)
                            cmOdbc = New OdbcCommandBuilder(OdbcDA)
                            cmOdbc.QuotePrefix = "["
                            cmOdbc.QuoteSuffix = "]"
                            myEditTable = dsEdit.Tables(0)
                            If myEditTable.Rows.Count > 0 Then
                                newEditRow = myEditTable.Rows(0)
                                newEditRow("country") = current_value
                                OdbcDA.Update(dsEdit, tolTable)
                            End If
                        Catch ex As Exception
                        End Try
                    End If
                    ' Writes g_LinkObject.Address with the same reload-and-update pattern.
                    If modGeoSyncGo.DataTableColumnExists(m_ActiveDS.Tables(0), "address") Then
                        Dim current_value As String = ""
                        Try
                            current_value = g_LinkObject.Address
                            OdbcDA = New OdbcDataAdapter("select * from " & tolTable & " where muid_g = '" & newGuid & "'", New Odbc.OdbcConnection(tolConnection))
                            dsEdit = New DataSet
                            OdbcDA.Fill(dsEdit, tolTable)
                            cmOdbc = New OdbcCommandBuilder(OdbcDA)
                            cmOdbc.QuotePrefix = "["
                            cmOdbc.QuoteSuffix = "]"
                            myEditTable = dsEdit.Tables(0)
                            If myEditTable.Rows.Count > 0 Then
                                newEditRow = myEditTable.Rows(0)
                                newEditRow("address") = current_value
                                OdbcDA.Update(dsEdit, tolTable)
                            End If
                        Catch ex As Exception
                        End Try
                    End If
                    ' Writes g_LinkObject.City with the same reload-and-update pattern.
                    If modGeoSyncGo.DataTableColumnExists(m_ActiveDS.Tables(0), "city") Then
                        Dim current_value As String = ""
                        Try
                            current_value = g_LinkObject.City
                            OdbcDA = New OdbcDataAdapter("select * from " & tolTable & " where muid_g = '" & newGuid & "'", New Odbc.OdbcConnection(tolConnection))
                            dsEdit = New DataSet
                            OdbcDA.Fill(dsEdit, tolTable)
                            cmOdbc = New OdbcCommandBuilder(OdbcDA)
                            cmOdbc.QuotePrefix = "["
                            cmOdbc.QuoteSuffix = "]"
                            myEditTable = dsEdit.Tables(0)
                            If myEditTable.Rows.Count > 0 Then
                                newEditRow = myEditTable.Rows(0)
                                newEditRow("city") = current_value
                                OdbcDA.Update(dsEdit, tolTable)
                            End If
                        Catch ex As Exception
                        End Try
                    End If

                    ' Mirrors the new point in the in-memory layer so the edit form can show it.
                    Dim dr As DataRow = m_ActiveDS.Tables(0).Rows.Add()
                    ' fid is the row count after the add, so it counts from 1: a layer with 10
                    ' rows gives the new row fid 11.
                    dr("fid") = m_ActiveDS.Tables(0).Rows.Count
                    dr("muid_g") = newGuid
                    dr("x1") = lng
                    dr("y1") = lat
                    ' A point's bounding box collapses to the point itself, so min and max are
                    ' both the coordinate.
                    dr("minx") = lng
                    dr("maxx") = lng
                    dr("miny") = lat
                    dr("maxy") = lat
                    dr("geometrytype") = "point"
                    ' Marks whichever row newEditRow last refers to as unchanged, so it no longer
                    ' counts as a pending edit.
                    newEditRow.AcceptChanges()
                    Dim myfrmEditFeature As New frmEditFeature
                    myfrmEditFeature.butBrowseRecords.Visible = True
                    ' The new row is the last one in Tables(0), so its index is Count - 1.
                    myfrmEditFeature.LoadFeature(m_ActiveDS, m_ActiveDS.Tables(0).Rows.Count - 1, True)
                    myfrmEditFeature.ShowDialog()

                    myfrmEditFeature.Dispose()
                    myfrmEditFeature = Nothing
                End If
            End If

        Catch ex As Exception
            ' A failure goes to the debug output and is shown to the user. Rows already saved by
            ' an earlier Update stay in the database.
            Debug.WriteLine(ex.Message)
            MsgBox("Cannot create new record: " & ex.Message, MsgBoxStyle.Critical, "GeoSync Go")
        End Try

    End Sub

    ''' <summary>
    ''' Writes the move marker's position to the record whose muid_g equals argMuidG. Any error is
    ''' swallowed with no message, so a failed move leaves the record as it was and tells no one.
    ''' </summary>
    Friend Sub MoveODBCFeature(ByVal argMuidG As String)

        Try

            ' Nothing happens unless a move marker exists and is shown.
            If m_MovePnt IsNot Nothing Then
                If m_MovePnt.IsVisible Then

                    Dim my_marker As GMapMarker = m_MovePnt
                    Dim lng As Double = my_marker.Position.Lng
                    Dim lat As Double = my_marker.Position.Lat
                    my_marker = Nothing

                    ' The connection string, table and field names come from the same settings row
                    ' as in AddODBCFeature.
                    Dim tolConnection As String = m_ActiveDS.Tables(1).Rows(0).Item("connectionstring")
                    tolConnection = Decrypt(tolConnection, g_EncKey)
                    Dim tolTable As String = m_ActiveDS.Tables(1).Rows(0).Item("table")
                    Dim tollSourceField As String = m_ActiveDS.Tables(1).Rows(0).Item("xsourcefield")
                    Dim tolySourceField As String = m_ActiveDS.Tables(1).Rows(0).Item("ysourcefield")
                    tolConnection = GetConnectionString(tolConnection)

                    ' ODBC parameters bind by position to each "?", so the "@muid_g" name plays no
                    ' part in matching. A Nothing argument is sent as an empty string.
                    Dim OdbcDA As New OdbcDataAdapter("select * from " & tolTable & " where muid_g = ?", New Odbc.OdbcConnection(tolConnection))
                    OdbcDA.SelectCommand.Parameters.AddWithValue("@muid_g", If(argMuidG, ""))
                    Dim dsEdit As New DataSet
                    OdbcDA.Fill(dsEdit, tolTable)
                    Dim cmOdbc As New OdbcCommandBuilder(OdbcDA)
                    cmOdbc.QuotePrefix = "["
                    cmOdbc.QuoteSuffix = "]"

                    Dim myEditTable As DataTable = dsEdit.Tables(0)
                    ' No matching record means there is nothing to move.
                    If myEditTable.Rows.Count = 0 Then Exit Sub
                    Dim newEditRow As DataRow = myEditTable.Rows(0)

                    ' Timestamps the record and sets the delete and active flags to 0 and 1 again,
                    ' each only when the column exists.
                    If modGeoSyncGo.DataTableColumnExists(myEditTable, "lastupdated") = True Then
                        newEditRow("lastupdated") = DateTime.Now.ToString
                    End If
                    If modGeoSyncGo.DataTableColumnExists(myEditTable, "flagdelete") = True Then
                        newEditRow("flagdelete") = 0
                    End If
                    If modGeoSyncGo.DataTableColumnExists(myEditTable, "flagactive") = True Then
                        newEditRow("flagactive") = 1
                    End If
                    ' The marker's longitude and latitude go to the configured x and y fields.
                    If modGeoSyncGo.DataTableColumnExists(myEditTable, tollSourceField) = True Then
                        newEditRow(tollSourceField) = lng
                    End If
                    If modGeoSyncGo.DataTableColumnExists(myEditTable, tolySourceField) = True Then
                        newEditRow(tolySourceField) = lat
                    End If

                    ' The row was loaded and then changed, so Update sends an UPDATE built by the
                    ' command builder.
                    OdbcDA.Update(dsEdit, tolTable)

                End If
            End If

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Has no Handles clause and calls AddXMLFeature, not AddODBCFeature.
    ''' </summary>
    Private Sub FireAddFeature_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        AddXMLFeature()
    End Sub

    Private Sub ClearMovePointToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearMovePointToolStripMenuItem.Click
        ClearMovePnt()
    End Sub
    ''' <summary>
    ''' Tab page 1 shows image 1 while the layer filter is on and image 0 when it is off.
    ''' </summary>
    Private Sub GsLayerisFiltered_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GsLayerisFiltered.CheckedChanged
        If GsLayerisFiltered.Checked = True Then
            TabControl1.TabPages(1).ImageIndex = 1
        Else
            TabControl1.TabPages(1).ImageIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Searches forward from the row after the current one for the first cell that contains
    ''' txtFind's text, ignoring case. There is no wrap-around, so with row 3 current only rows 4
    ''' onward are searched. An empty search text matches the first non-null cell. Errors such as a
    ''' missing current cell are swallowed.
    ''' </summary>
    Private Sub butFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butFind.Click
        Try
            Dim xx As Integer = 0
            xx = DataGridView1.CurrentCell.RowIndex
            If xx >= 0 Then
                xx += 1
            End If

            ' DoEvents lets the wait cursor appear before the loop runs.
            modGeoSyncGo.ShowWaitCursor(True)
            Application.DoEvents()

            ' xx is reused as the loop variable, so the search starts where the lines above left
            ' it.
            For xx = xx To DataGridView1.Rows.Count - 1
                Dim dgrv As DataGridViewRow = DataGridView1.Rows(xx)
                For yy As Integer = 0 To DataGridView1.Columns.Count - 1
                    If Not (IsDBNull(dgrv.Cells(yy).Value)) Then
                        If dgrv.Cells(yy).Value.ToString.ToLower.Contains(txtFind.Text.ToLower) = True Then
                            dgrv.Selected = True
                            ' Moving the current cell to the match scrolls it into view. The wait
                            ' cursor is reset before the early exit, because the reset after the
                            ' loop is skipped.
                            DataGridView1.CurrentCell = dgrv.Cells(0)
                            modGeoSyncGo.ShowWaitCursor(False)
                            Exit Sub
                        End If
                    End If
                Next
            Next

            modGeoSyncGo.ShowWaitCursor(False)
            ' The result of the message is not used.
            If modGeoSyncGo.ShowMessageGo(True, "Match not found.") Then
            End If

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Opens the export dialog modally, owned by g_Form and centred on its parent, and disposes it
    ''' once it closes.
    ''' </summary>
    Private Sub butExportGrid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butExportGrid.Click

        Dim myfrmExportLayer As New frmExportLayerr
        myfrmExportLayer.StartPosition = FormStartPosition.CenterParent
        myfrmExportLayer.ShowDialog(g_Form)

        myfrmExportLayer.Dispose()
        myfrmExportLayer = Nothing

    End Sub

    ''' <summary>
    ''' Checking the tool clears any earlier measurement and disables the toolbar, map dragging and
    ''' the slider so clicks go to measuring. The measure form is created only if none exists and is
    ''' owned by g_Form, or by g_Form2 when g_Form is Nothing. Unchecking turns those controls back
    ''' on.
    ''' </summary>
    Private Sub tlMeasure_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlMeasure.CheckedChanged
        If tlMeasure.Checked = True Then
            ClearMeasure()
            MainMap.Refresh()
            ToolStrip1.Enabled = False
            If m_MeasureFrm Is Nothing Then
                m_MeasureFrm = New frmMeasure
                m_MeasureFrm.TopLevel = True
                If g_Form IsNot Nothing Then
                    m_MeasureFrm.Show(g_Form)
                Else
                    m_MeasureFrm.Show(g_Form2)
                End If
            End If
            m_AllowDrag = False
            MainMap.CanDragMap = False
            TrackBar1.Enabled = False
        Else
            ToolStrip1.Enabled = True
            m_AllowDrag = True
            MainMap.CanDragMap = True
            TrackBar1.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Resets all three measure arrays so the next AddtoMeasure starts again at index 0, and
    ''' removes the line and polygon from the measure overlay.
    ''' </summary>
    Friend Sub ClearMeasure()

        m_Measure = Nothing
        m_MeasureMap = Nothing
        m_MeasureMapLL = Nothing
        m_TopMeasure.IsVisibile = True
        ' Each remove has its own Try, so a line or polygon that is missing or not set is ignored.
        Try
            m_TopMeasure.Routes.Remove(m_MeasureLine)
        Catch ex As Exception
        End Try
        Try
            m_TopMeasure.Polygons.Remove(m_MeasurePoly)
        Catch ex As Exception
        End Try
        m_MeasurePoly = Nothing
        m_MeasureLine = Nothing

    End Sub

    ''' <summary>
    ''' The three arrays grow together, so index i in each refers to the same click: the screen
    ''' point, the projected map point (metres from the first point), and longitude/latitude.
    ''' </summary>
    Private Sub AddtoMeasure(ByVal argPntF As PointF)

        Dim orgLen As Int32 = 0

        Dim newPntLatLng As PointLatLng


        ' The first click creates each array with one element, index 0.
        If m_Measure Is Nothing Then
            ReDim m_Measure(orgLen)
            m_Measure(orgLen) = argPntF
            ReDim m_MeasureMapLL(orgLen)
            newPntLatLng = MainMap.FromLocalToLatLng(CInt(argPntF.X), CInt(argPntF.Y))
            m_MeasureMapLL(orgLen).X = CSng(newPntLatLng.Lng)
            m_MeasureMapLL(orgLen).Y = CSng(newPntLatLng.Lat)
            ' After m_MeasureMapLL(0), from which ProjectScreenXY measures.
            ReDim m_MeasureMap(orgLen)
            m_MeasureMap(orgLen) = ProjectScreenXY(argPntF)
        Else
            ' ReDim Preserve to index orgLen adds one slot: arrays of length 3 grow to length 4
            ' and the new click goes at index 3. All three arrays are grown in every call so their
            ' lengths stay equal.
            orgLen = m_Measure.Length
            ReDim Preserve m_Measure(orgLen)
            m_Measure(orgLen) = argPntF
            ReDim Preserve m_MeasureMap(orgLen)
            ' Projecting before the lat/long entry is safe here, because m_MeasureMapLL(0) was set
            ' by the first click.
            m_MeasureMap(orgLen) = ProjectScreenXY(argPntF)
            ReDim Preserve m_MeasureMapLL(orgLen)
            newPntLatLng = MainMap.FromLocalToLatLng(CInt(argPntF.X), CInt(argPntF.Y))
            ' Longitude and latitude are stored as Single, so they keep less precision than the
            ' Double values GMap returns.
            m_MeasureMapLL(orgLen).X = CSng(newPntLatLng.Lng)
            m_MeasureMapLL(orgLen).Y = CSng(newPntLatLng.Lat)
        End If

    End Sub

    ''' <summary>
    ''' Redraws the measurement whenever the measure form raises DrawMeasure.
    ''' </summary>
    Private Sub m_MeasureFrm_DrawMeasure() Handles m_MeasureFrm.DrawMeasure

        DrawMeasureLL()

    End Sub

    ''' <summary>
    ''' Unchecking tlMeasure runs its CheckedChanged handler, which turns the toolbar, dragging and
    ''' slider back on. The form reference is cleared so the next check of the tool creates a new
    ''' measure form.
    ''' </summary>
    Private Sub m_Measure_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles m_MeasureFrm.FormClosed

        tlMeasure.Checked = False
        m_DrawFilterActive = False

        m_MeasureFrm.Dispose()
        m_MeasureFrm = Nothing

        ClearMeasure()

    End Sub

    ''' <summary>
    ''' Reloads the map's media files through GetMapMediaFiles.
    ''' </summary>
    Private Sub butRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butRefresh.Click

        GetMapMediaFiles()

    End Sub

    ''' <summary>
    ''' Moves the grid's current cell to the next row and updates the navigation buttons: with 5
    ''' rows and row 3 current, row 4 becomes current and Next is disabled because it is the last
    ''' row. Nothing happens without an active dataset or a current cell.
    ''' </summary>
    Private Sub butNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butNext.Click
        If m_ActiveDS IsNot Nothing Then
            If DataGridView1.CurrentCell IsNot Nothing Then
                Dim cIndex As Int32 = DataGridView1.CurrentCell.RowIndex
                If cIndex < DataGridView1.Rows.Count - 1 Then
                    Dim xDr As DataGridViewRow
                    Dim xidx As Int32
                    xDr = DataGridView1.Rows(cIndex + 1)
                    ' The fid cell must hold a value CInt can convert, or this line throws.
                    xidx = CInt(xDr.Cells("fid").Value)
                    DataGridView1.CurrentCell = xDr.Cells(0)
                    butPrevious.Enabled = True
                    If cIndex + 1 = DataGridView1.Rows.Count - 1 Then
                        butNext.Enabled = False
                    End If

                Else
                    butNext.Enabled = False
                    butPrevious.Enabled = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Moves the grid's current cell to the previous row; reaching row 0 disables Previous, and
    ''' Next is always enabled again.
    ''' </summary>
    Private Sub butPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butPrevious.Click
        If m_ActiveDS IsNot Nothing Then
            If DataGridView1.CurrentCell IsNot Nothing Then
                Dim cIndex As Int32 = DataGridView1.CurrentCell.RowIndex
                If cIndex > 0 Then
                    Dim xDr As DataGridViewRow
                    Dim xidx As Int32
                    xDr = DataGridView1.Rows(cIndex - 1)
                    xidx = CInt(xDr.Cells("fid").Value)
                    DataGridView1.CurrentCell = xDr.Cells(0)
                    butNext.Enabled = True
                    If cIndex - 1 = 0 Then
                        butPrevious.Enabled = False
                    End If

                Else
                    butNext.Enabled = True
                    butPrevious.Enabled = False
                End If
            End If
        End If
    End Sub

End Class
