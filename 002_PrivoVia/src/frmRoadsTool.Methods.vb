' Backs a roads editing form by showing one cached row of m_DS table 0 in attribute, road-name and
' range tabs, and writing edits back over ODBC. Each update fetches the matching row by key into a
' fresh DataSet and lets an OdbcCommandBuilder produce the update command. It stamps lastupdated,
' lasteditor and, for attribute and range edits, flag_2, then calls Update and brings the cached
' m_DS row into line. ListView items carry their m_DS row index in Tag, and range updates use the
' item's Name as muid_g. Range edits are written to the gsgofpcloud DSN first and then to the
' source named by m_XGRoads.
Imports PrivoVia.modGeoSyncGo
Imports System.ComponentModel
Imports GMap.NET
Imports GMap.NET.WindowsForms
Imports GMap.NET.WindowsForms.Markers
Imports System.Data.SqlClient
Imports System.Data.Odbc

Partial Public Class frmRoadsTool
    Inherits System.Windows.Forms.Form

#Region "Attribute"

#End Region

#Region "AttributeTab Methods"

    ''' <summary>
    ''' Pairs each tLayoutEdit row (field name in column 0, editor in column 1, as laid out by
    ''' PopulateAttributes) with the fetched database row, and writes each editable value to both
    ''' the fetched row and the cached m_DS row.
    ''' </summary>
    Private Sub UpdateAttributes(ByVal argRowIndex As Integer)
        Try
            Dim dr As DataRow = m_DS.Tables(0).Rows(argRowIndex)
            Dim wsql As String = m_SQL & " where muid_g = ?"

            Dim _dataset As New DataSet
            Dim da As New OdbcDataAdapter

            ' The fetch expects exactly the row with this muid_g; if none comes back, Rows(0)
            ' throws and the outer handler shows the error.
            da.SelectCommand = New OdbcCommand(wsql, New Odbc.OdbcConnection(modGeoSyncGo.GetConnectionString("dsn=gsgofpcloud")))
            da.SelectCommand.Parameters.AddWithValue("muid_g", dr("muid_g"))
            da.Fill(_dataset, "roadslayer")
            ' Creating the builder attaches it to the adapter so that da.Update can generate the
            ' UPDATE command; without it, Update has no command for modified rows.
            Dim cb As New OdbcCommandBuilder(da)
            Dim table As DataTable = _dataset.Tables(0)
            Dim row As DataRow = table.Rows(0)

            For i As Integer = 0 To tLayoutEdit.RowCount - 1
                Dim fieldname As String
                fieldname = tLayoutEdit.GetControlFromPosition(0, i).Text
                ' Protected fields and columns typed Object in the cached table are skipped, so
                ' their editors never reach the database.
                If FieldNameisProtected(fieldname) = False AndAlso dr.Table.Columns(fieldname).DataType IsNot GetType(Object) Then
                    Dim newValue As Object = tLayoutEdit.GetControlFromPosition(1, i).Text
                    ' An empty editor becomes DBNull for any non-string column (for example, a
                    ' blank number field), but stays an empty string for text columns.
                    If CStr(newValue) = "" AndAlso table.Columns(fieldname).DataType IsNot GetType(String) Then newValue = DBNull.Value
                    row(fieldname) = newValue
                    dr(fieldname) = newValue
                End If

            Next
            row("lastupdated") = DateTime.Now
            row("lasteditor") = My.Computer.Name
            row("flag_2") = "UPDATEATTR"

            dr("lastupdated") = DateTime.Now
            dr("lasteditor") = My.Computer.Name
            dr("flag_2") = "UPDATEATTR"

            ' If the database write fails, the cached row's edits are rolled back and the error is
            ' rethrown to the outer handler, so the cache never shows values the database refused.
            Try
                da.Update(_dataset, "roadslayer")
            Catch
                dr.RejectChanges()
                Throw
            End Try
            ' After a successful write, the cached row is marked unchanged so later code does not
            ' treat it as pending.
            dr.AcceptChanges()

            _dataset.Dispose()
            _dataset = Nothing
            MsgBox("Attributes Updated.")
        Catch ex As Exception
            MsgBox("Error: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Adds two controls per column of the cached table: a grey read-only label showing the caption
    ''' in column 0, and an editor filled from the row in column 1. The captions become the field
    ''' names that UpdateAttributes looks up.
    ''' </summary>
    Private Sub PopulateAttributes(ByVal argRowIndex As Integer)
        Try
            Dim dr As DataRow = m_DS.Tables(0).Rows(argRowIndex)
            Dim _tLay As TableLayoutPanel = tLayoutEdit
            _tLay.AutoScroll = True
            ' Gives the editor column the panel width minus 180, leaving the rest for the label
            ' column.
            _tLay.ColumnStyles(1).Width = _tLay.Width - 180
            ' The panel stays hidden while its controls are added and is shown again after the
            ' loop.
            _tLay.Visible = False
            For i As Integer = 0 To m_DS.Tables(0).Columns.Count - 1
                Dim cellType As String
                If m_DS.Tables(0).Columns(i).DataType Is GetType(String) Then
                    cellType = "text"
                ElseIf m_DS.Tables(0).Columns(i).DataType Is GetType(DateTime) Then
                    cellType = "date"
                ElseIf m_DS.Tables(0).Columns(i).DataType Is GetType(Object) Then
                    ' This value matches none of the text, number or date cases below, so Object
                    ' columns show the placeholder "object" in a text box.
                    cellType = "object'"
                Else
                    cellType = "number"
                End If
                Dim cellHeader As String = m_DS.Tables(0).Columns(i).Caption
                ' Rows are appended to whatever the panel already holds; each new pair goes into
                ' the last row.
                _tLay.RowCount += 1
                'for cboFlag_1 combobox
                Select Case cellHeader.ToLower()
                    ' flag_1 gets a drop-down offering OK and REVIEW; any other stored value still
                    ' appears as the combo's text.
                    Case "flag_1"
                        Dim _cbo As New ComboBox
                        _cbo.Items.Add("OK")
                        _cbo.Items.Add("REVIEW")
                        If Not IsDBNull(dr(i)) Then
                            If Not dr(i) Is Nothing Then
                                Select Case cellType
                                    Case "text", "number", "date"
                                        _cbo.Text = dr(i).ToString
                                End Select
                            End If
                        End If
                        _cbo.Dock = DockStyle.Top
                        _cbo.Visible = True
                        ' Protected fields are still shown but cannot be edited, and are greyed
                        ' out.
                        If FieldNameisProtected(cellHeader) = True Then
                            _cbo.Enabled = False
                            _cbo.BackColor = Color.DarkGray
                        End If
                        _tLay.Controls.Add(_cbo, 1, _tLay.RowCount - 1)
                    Case Else
                        Dim _txt As New TextBox
                        ' Typed input is upper-cased.
                        _txt.CharacterCasing = CharacterCasing.Upper
                        If Not IsDBNull(dr(i)) Then
                            If Not dr(i) Is Nothing Then
                                Select Case cellType
                                    Case "text", "number", "date"
                                        _txt.Text = dr(i).ToString
                                    Case Else
                                        _txt.Text = "object"
                                End Select
                            End If
                        End If
                        _txt.Dock = DockStyle.Top
                        _txt.Visible = True
                        If FieldNameisProtected(cellHeader) = True Then
                            _txt.ReadOnly = True
                            _txt.BackColor = Color.DarkGray
                        End If
                        _tLay.Controls.Add(_txt, 1, _tLay.RowCount - 1)
                End Select


                Dim _txtf As New TextBox
                _txtf.ReadOnly = True
                _txtf.Text = cellHeader
                _txtf.BackColor = Color.LightGray
                _txtf.Visible = True
                _txtf.Dock = DockStyle.Top
                _txtf.TabStop = False
                _tLay.Controls.Add(_txtf, 0, _tLay.RowCount - 1)
            Next
            _tLay.Visible = True
            _tLay = Nothing
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "RangeTab Methods"

    ''' <summary>
    ''' Resets the range tab; the order indicator defaults to a red FAILED until something sets it
    ''' otherwise.
    ''' </summary>
    Private Sub ClearRangeTab()
        ListView2.Items.Clear()
        ListView2.Tag = Nothing
        txtLUnit.Text = ""
        txtRUnit.Text = ""
        TxtLength.Text = ""
        txtLF.Text = ""
        txtLT.Text = ""
        txtCalcLT.Text = ""
        txtCalcRT.Text = ""
        txtRT.Text = ""
        txtRF.Text = ""
        txtOrder.Text = "FAILED"
        txtOrder.BackColor = Color.Red
    End Sub


#End Region

#Region "RoadsTab"

#Region "Road Name Tab"

    ''' <summary>
    ''' Blanks the road-name fields and disables the update button, which FillRoadNameTab turns back
    ''' on once a row loads.
    ''' </summary>
    Private Sub ClearRoadNameTab()
        txtSTRDIR.Text = ""
        txtSTRNAME.Text = ""
        txtSTRTYPE.Text = ""
        txtSUFFIX.Text = ""
        txtCOMML.Text = ""
        txtCOMMR.Text = ""
        txtESNL.Text = ""
        txtESNR.Text = ""
        cboFlag.Text = ""
        txtZipL.Text = ""
        txtZipR.Text = ""
        RadioButton1.Checked = True
        butUpdateName.Enabled = False
    End Sub

    ''' <summary>
    ''' Copies name, ESN, community, zip and flag_1 values from the cached row into the road-name
    ''' tab, showing DBNull as empty text.
    ''' </summary>
    Private Sub FillRoadNameTab(ByVal argRowindex As Integer)
        Try
            Dim dr As DataRow = m_DS.Tables(0).Rows(argRowindex)
            If Not IsDBNull(dr("flag_1")) Then
                cboFlag.Text = dr("flag_1").ToString.ToUpper
            Else
                cboFlag.Text = ""
            End If
            If Not IsDBNull(dr("strdir")) Then
                txtSTRDIR.Text = dr("strdir")
            Else
                txtSTRDIR.Text = ""
            End If

            If Not IsDBNull(dr("strname")) Then
                txtSTRNAME.Text = dr("strname")
            Else
                txtSTRNAME.Text = ""
            End If

            If Not IsDBNull(dr("strtype")) Then
                txtSTRTYPE.Text = dr("strtype")
            Else
                txtSTRTYPE.Text = ""
            End If

            If Not IsDBNull(dr("suffix")) Then
                txtSUFFIX.Text = dr("suffix")
            Else
                txtSUFFIX.Text = ""
            End If

            If Not IsDBNull(dr("esn_l")) Then
                txtESNL.Text = dr("esn_l")
            Else
                txtESNL.Text = ""
            End If
            If Not IsDBNull(dr("esn_r")) Then
                txtESNR.Text = dr("esn_r")
            Else
                txtESNR.Text = ""
            End If
            If Not IsDBNull(dr("comm_l")) Then
                txtCOMML.Text = dr("comm_l")
            Else
                txtCOMML.Text = ""
            End If
            If Not IsDBNull(dr("comm_r")) Then
                txtCOMMR.Text = dr("comm_r")
            Else
                txtCOMMR.Text = ""
            End If

            If Not IsDBNull(dr("zip_l")) Then
                txtZipL.Text = dr("zip_l")
            Else
                txtZipL.Text = ""
            End If
            If Not IsDBNull(dr("zip_r")) Then
                txtZipR.Text = dr("zip_r")
            Else
                txtZipR.Text = ""
            End If


            ' The button is enabled only when every read above succeeded; a missing column throws
            ' first and is swallowed, leaving the button as it was.
            butUpdateName.Enabled = True
        Catch ex As Exception

        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Highlights the route whose Name matches argMUIDG, ignoring case. It turns green while every
    ''' other selected route turns yellow. If several match, the last one is used.
    ''' </summary>
    Private Sub MarkSegment(ByVal argMUIDG As String)
        Try
            Dim aroute As GMapRoute = Nothing
            For Each _r As GMapRoute In m_SelOverlay.Routes
                _r.Stroke.Color = Color.Yellow
                If _r.Name.ToUpper = argMUIDG.ToUpper Then
                    _r.Stroke.Color = Color.Green
                    aroute = _r
                End If
            Next
            Dim isinView As Boolean = False

            If Not aroute Is Nothing Then
                ' The segment counts as visible if any one of its points lies within the current
                ' map view.
                For Each p As PointLatLng In aroute.Points
                    Dim _rect As RectLatLng = g_MapForm.MainMap.CurrentViewArea
                    If _rect.Contains(p) = True Then
                        isinView = True
                    End If

                Next

                ' A segment fully off-screen is brought into view by centring the map on its first
                ' point; otherwise only a repaint is needed for the new colours.
                If isinView = False Then
                    g_MapForm.MainMap.Position = (aroute.Points(0))

                Else
                    g_MapForm.MainMap.Refresh()
                End If
            Else
                g_MapForm.MainMap.Refresh()
            End If
        Catch ex As Exception

        End Try

    End Sub


#End Region

#Region "Toolstrip"

    ''' <summary>
    ''' Reloads the tool and then refills the roads list with the on-screen option.
    ''' </summary>
    Private Sub tlOnScreen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlOnScreen.Click
        LoadTool()
        FillRoadsList(True)
    End Sub

    Private Sub tlRefreshRoads_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlRefreshRoads.Click
        LoadTool()
    End Sub

    Private Sub tlUncheckAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlUncheckAll.Click
        For Each lstItem As ListViewItem In ListView1.Items
            lstItem.Checked = False
        Next
    End Sub

    Private Sub tlCheckAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlCheckAll.Click
        For Each lstItem As ListViewItem In ListView1.Items
            lstItem.Checked = True
        Next
    End Sub

#End Region

#Region "Attribute"

    ''' <summary>
    ''' Builds m_SQL with an OR chain on gsid for checked items, or for items showing image 1 when
    ''' argSelectedOnly is set. Two items with gsid 10 and 12 give "... where gsid = 10 or gsid =
    ''' 12". An empty string means nothing matched or an error occurred.
    ''' </summary>
    Private Function GetCheckedListSQL(Optional ByVal argSelectedOnly As Boolean = False) As String
        Try
            Dim sql As String = m_SQL & " where "
            Dim _anyGsid As Boolean = False
            For Each lstItem As ListViewItem In ListView1.Items
                If argSelectedOnly = True Then
                    If lstItem.ImageIndex = 1 Then
                        Dim dr As DataRow = m_DS.Tables(0).Rows(lstItem.Tag)
                        sql += "gsid = " & dr("gsid") & " or "
                        _anyGsid = True

                    End If
                Else
                    If lstItem.Checked = True Then
                        Dim dr As DataRow = m_DS.Tables(0).Rows(lstItem.Tag)
                        sql += "gsid = " & dr("gsid") & " or "
                        _anyGsid = True
                    End If
                End If

            Next
            ' Drops the trailing " or ". With no matches, this cuts into " where " instead, and
            ' the string is then cleared below.
            sql = sql.Remove(sql.Length - 4)
            If _anyGsid = False Then
                sql = ""

            End If
            Return sql
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Same OR chain as GetCheckedListSQL, but over every item in ListView1 in list order,
    ''' regardless of check state.
    ''' </summary>
    Private Function GetOrderedListSQL() As String
        Try
            Dim sql As String = m_SQL & " where "
            Dim _anyGsid As Boolean = False
            For Each lstItem As ListViewItem In ListView1.Items
                Dim dr As DataRow = m_DS.Tables(0).Rows(lstItem.Tag)
                sql += "gsid = " & dr("gsid") & " or "
                _anyGsid = True
            Next
            sql = sql.Remove(sql.Length - 4)
            If _anyGsid = False Then
                sql = ""

            End If
            Return sql
        Catch ex As Exception
            Return ""
        End Try
    End Function

#End Region

    ''' <summary>
    ''' Flips a segment's direction in the database by reversing its geometry's point order, found
    ''' by the gsid of the cached row.
    ''' </summary>
    Private Sub ReverseSegment(ByVal argRw As Integer)
        Try
            Dim dri As DataRow = m_DS.Tables(0).Rows(argRw)
            Dim wsql As String = "select gsid, fullname, geometry, lastupdated, lasteditor from roadslayer where gsid = ?"
            If wsql = "" Then
                MsgBox("Problem occurred in creating SQL statement")
                Exit Sub
            End If


            Dim _dataset As New DataSet
            Dim da As New OdbcDataAdapter

            da.SelectCommand = New OdbcCommand(wsql, New Odbc.OdbcConnection(modGeoSyncGo.GetConnectionString("dsn=gsgofpcloud")))
            da.SelectCommand.Parameters.AddWithValue("gsid", dri("gsid"))
            da.Fill(_dataset, "roadslayer")
            Dim cb As New OdbcCommandBuilder(da)
            Dim table As DataTable = _dataset.Tables(0)
            Dim row As DataRow = table.Rows(0)
            ' Reversing the point order flips the segment's direction. The geometry is rewritten
            ' as a polyline, its coordinates kept as Doubles.
            Dim _pts() As PNT2D = If(New clsNetwork().ReadGeometry(row("geometry")), New PNT2D() {})
            Array.Reverse(_pts)
            Dim _b As New clsToByteArray
            row("geometry") = _b.PointstoXML2(_pts, "polyline")
            row("lastupdated") = DateTime.Now
            row("lasteditor") = My.Computer.Name
            ' The cached row does not receive the new geometry; AcceptChanges only marks its
            ' current values as unchanged.
            dri.AcceptChanges()
            da.Update(_dataset, "roadslayer")
        Catch ex As Exception
            MsgBox("Update Failed. " & ex.Message)
        End Try
    End Sub


#Region "Ranges"


    ''' <summary>
    ''' Writes the four range values and audit fields to the first row returned by argSQL on the
    ''' m_XGRoads connection. It returns True on success and False on any failure, including no
    ''' matching row, without showing a message.
    ''' </summary>
    Private Function UpdateRangeSingleMDB(ByVal argSQL As String, ByVal lf As String, ByVal lt As String, ByVal rf As String, ByVal rt As String) As Boolean
        Try

            Dim _dataSet As New DataSet
            Dim da As New OdbcDataAdapter
            Dim wSQL As String = argSQL
            da.SelectCommand = New OdbcCommand(wSQL, _
                                               New Odbc.OdbcConnection(modGeoSyncGo.GetConnectionString(m_XGRoads)))
            da.Fill(_dataSet, "roadslayer")
            Dim cb As New OdbcCommandBuilder(da)
            Dim table As DataTable = _dataSet.Tables(0)
            Dim dr As DataRow = table.Rows(0)

            dr("lfrom") = lf
            dr("rfrom") = rf
            dr("lto") = lt
            dr("rto") = rt

            dr("lasteditor") = My.Computer.Name
            ' Here and in UpdateRangeSingle, lastupdated is written as text, unlike the DateTime
            ' used for attribute updates.
            dr("lastupdated") = DateTime.Now.ToString
            dr("flag_2") = "UPDATERANGE"
            da.Update(_dataSet, "roadslayer")
            Return True
        Catch ex As Exception

        End Try
        Return False
    End Function
    ''' <summary>
    ''' Saves the range text boxes for the segment whose muid_g is argItem.Name. It writes to the
    ''' cloud source, then to the m_XGRoads source, then refreshes both list views and the cached
    ''' row.
    ''' </summary>
    Private Sub UpdateRangeSingle(ByVal argItem As ListViewItem)
        Try
            Dim wsql As String = m_SQL & " where muid_g = ?"
            If wsql = "" Then
                MsgBox("Problem occurred in creating SQL statement")
                Exit Sub
            End If

            ' Column list for the secondary store; its where clause is completed once the fetched
            ' muid_g is known.
            Dim wsqlmdb As String = "select objectid, muid_G, lfrom, rfrom, lto, rto, "
            wsqlmdb += "lastupdated, lasteditor, flag_1, flag_2 "
            wsqlmdb += "from roadslayer where "

            Dim _dataset As New DataSet
            Dim da As New OdbcDataAdapter

            ' Drops the geometry column from the select when m_SQL lists it as "geometry,"; range
            ' updates do not need it.
            wsql = wsql.Replace("geometry,", "")
            da.SelectCommand = New OdbcCommand(wsql, New Odbc.OdbcConnection(modGeoSyncGo.GetConnectionString("dsn=gsgofpcloud")))
            da.SelectCommand.Parameters.AddWithValue("muid_g", argItem.Name)
            da.Fill(_dataset, "roadslayer")
            Dim cb As New OdbcCommandBuilder(da)
            Dim table As DataTable = _dataset.Tables(0)
            Dim row As DataRow = table.Rows(0)
            ' Val keeps only the leading number, so "12A" is stored as "12" and non-numeric text
            ' as "0".
            row("lfrom") = Val(txtLF.Text).ToString
            row("rfrom") = Val(txtRF.Text).ToString
            row("lto") = Val(txtLT.Text).ToString
            row("rto") = Val(txtRT.Text).ToString
            row("lasteditor") = My.Computer.Name
            row("lastupdated") = DateTime.Now.ToString
            row("flag_2") = "UPDATERANGE"
            ' Single quotes in muid_g are doubled so the value stays inside its SQL string
            ' literal.
            wsqlmdb = wsqlmdb + " muid_g = '" & row("muid_g").ToString.Replace("'", "''") & "'"
            ' The cloud write happens first; if it throws, the secondary store is not touched. If
            ' the secondary write fails afterwards, the cloud change stays and the user is only
            ' warned.
            da.Update(_dataset, "roadslayer")
            If UpdateRangeSingleMDB(wsqlmdb, row("lfrom").ToString, row("lto").ToString, row("rfrom").ToString, row("rto").ToString) = False Then
                MsgBox("Error in updating MDB")
            End If

            Dim t As String
            ' Values are zero-padded to five characters, so lfrom 12 and lto 98 read
            ' "LF:00012-LT:00098".
            t = "LF:" & row("lfrom").ToString.PadLeft(5, "0"c) & "-"
            t = t & "LT:" & row("lto").ToString.PadLeft(5, "0"c)
            argItem.Text = t
            t = "RF:" & row("rfrom").ToString.PadLeft(5, "0"c) & "-"
            t = t & "RT:" & row("rto").ToString.PadLeft(5, "0"c)
            argItem.SubItems(1).Text = t
            ' A DBNull fullname shows as empty.
            t = row("fullname").ToString
            argItem.SubItems(2).Text = t
            ' ListView2 may hold the same segment under the same key; if so, its labels are
            ' refreshed to match.
            Dim found() As ListViewItem = ListView2.Items.Find(argItem.Name, False)
            If found.Length > 0 Then
                t = "LF:" & row("lfrom").ToString.PadLeft(5, "0"c) & "-"
                t = t & "LT:" & row("lto").ToString.PadLeft(5, "0"c)
                found(0).Text = t
                t = "RF:" & row("rfrom").ToString.PadLeft(5, "0"c) & "-"
                t = t & "RT:" & row("rto").ToString.PadLeft(5, "0"c)
                found(0).SubItems(1).Text = t
                t = row("fullname").ToString
                found(0).SubItems(2).Text = t
            End If
            ' The cached row is found through the m_DS row index kept in the item's Tag, then
            ' given the same parsed values and marked unchanged.
            Dim dr As DataRow = m_DS.Tables(0).Rows(argItem.Tag)

            dr("lfrom") = Val(txtLF.Text).ToString
            dr("rfrom") = Val(txtRF.Text).ToString
            dr("lto") = Val(txtLT.Text).ToString
            dr("rto") = Val(txtRT.Text).ToString
            dr.AcceptChanges()


            MsgBox("Range Updated Successfully")
        Catch ex As Exception
            MsgBox("Error updating range. " & vbNewLine & ex.Message)
        End Try
    End Sub

#End Region
End Class
