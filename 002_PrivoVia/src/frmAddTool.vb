' Loads address point rows from the xgstructures table over ODBC into an in-memory set, lists
' their street names, and lets the user pick a street, select one address and edit it on a shared
' map overlay. Choosing a street fills ListView1 from the cached rows and draws one marker per
' row, so each list item, cached row and marker are linked by row position and muid_g. Selecting
' an item highlights its marker and fills the road name tab, the street number tab and a generated
' attribute grid from the cached row. Each of the three update buttons re-queries the affected
' rows, changes the fresh copy and writes it back. The number and attribute paths also mirror the
' edit into the cached row, while the name path reloads everything. LoadTool must run before
' anything else, because it assigns both m_DS and m_SelOverlay.
Imports GMap.NET
Imports GMap.NET.WindowsForms

''' <summary> The Address Point Editor tool.
''' </summary>
''' <summary>
''' Address point editor over the xgstructures table. m_DS is a snapshot loaded by LoadTool; every
''' list item's Tag is a row position in m_DS.Tables(0), valid only until the next LoadTool replaces
''' the set. Each update re-reads the affected rows from the database and writes them back through
''' an OdbcCommandBuilder.
''' </summary>
Public Class frmAddTool
    Private m_DS As DataSet   ' Data set that provides access to the currently selected records.
    ''' <summary>
    ''' Holds only the SELECT column list and FROM clause, with no WHERE, so UpdateAttributes and
    ''' GetCheckedListSQL can append their own filter and get the same columns the cache has.
    ''' </summary>
    Private m_SQL As String = ""    ' The SQL command used to populate the data set.
    Private m_Layer As clsLayer = Nothing   ' The map layer that contains the features being edited.

    ''' <summary>
    ''' Belongs to the map form and is assigned by LoadTool, so every method that touches it depends
    ''' on LoadTool having run first.
    ''' </summary>
    Private m_SelOverlay As GMapOverlay

    ''' <summary>
    ''' Removes both the yellow row markers and any green highlight added by MarkSegment, so
    ''' afterwards the overlay holds nothing drawn by this form.
    ''' </summary>
    Private Sub ClearSelectionLayer()

        ' Clear the selection overlay.
        m_SelOverlay.Routes.Clear()
        m_SelOverlay.Polygons.Clear()
        m_SelOverlay.Markers.Clear()


    End Sub


    ''' <summary> 
    ''' Determines if a field name is protected and cannot be updated.
    ''' </summary>
    ''' <returns>
    ''' True if the field name should be protected in the edit form.
    ''' </returns>
    Friend Function FieldNameisProtected(ByVal argName As String) As Boolean

        ' The match is case-insensitive because the name is lowered first; for example "StNum"
        ' becomes "stnum" and is protected, while "PlaceName" falls to Case Else and stays
        ' editable. The protected set covers keys, geometry, audit stamps, coordinates and the
        ' fields written by the name and number tabs, so the generic grid cannot overwrite them.
        Select Case argName.ToLower
            Case "muid_g", "objectid", "object_id", "oid", "gsid", "id", "created", "geometry", "shape", "shape_length"
                Return True
            Case "lastupdate", "lastupdated", "xlong", "ylat", "x", "y", "lasteditor", "local_id"
                Return True
            Case "fullname", "strdir", "strname", "strtype", "suffix", "lfrom", "lto", "rfrom", "rto", "flag_2"
                Return True
            Case "stnum", "street", "unit", "fulladdress", "fulladdressr"
                Return True
            Case Else
                Return False
        End Select


    End Function

    '
    'Load Attribute editing tools
    '====================================================================

    Friend Sub LoadTool()

        ' Any failure while building the query or loading the data is shown in a message box, and
        ' m_DS keeps whatever state it reached.
        Try


            Dim argPath As String

            argPath = g_911Path

            Dim sUserFields As String
            ' Optional extra columns come from the [FIELDS] section of an INI file under the
            ' _tools folder of g_911Path and are appended to the fixed column list.
            sUserFields = modWebGS.ReadINI(CheckforSlash(argPath) & "_tools\addresspointsuser.ini", "[FIELDS]")

            ' Trailing commas are trimmed so an INI value such as "a,b," becomes "a,b" and is
            ' joined after a single comma, giving "..., flag_2 ,a,b".
            sUserFields = sUserFields.TrimEnd(","c)

            ' The overlay is taken again on each load, so later drawing always targets the map
            ' form's current selection overlay.
            m_SelOverlay = g_MapForm.m_SelOverlay
            ClearSelectionLayer()

            ' The fixed column list includes every column that the tabs, the list and the update
            ' buttons read by name, so user fields can only add columns.
            m_SQL = "Select gsid, muid_g, stnum, street, unit, addtype, addcompliant, addvisible, fulladdress, fulladdressr, flagdelete, placename, strdir, strname, strtype, suffix,  esn, community,  xlong, ylat,  lastupdated, lasteditor, flag_1, flag_2 "
            If sUserFields <> "" Then
                m_SQL &= "," & sUserFields
            End If

            m_SQL &= " from xgstructures"

            ClearSelectionLayer()

            ' Replacing the set makes earlier list item Tags point at rows of the new set, which
            ' is why callers such as tlRefreshRoads_Click clear the list afterwards.
            If Not m_DS Is Nothing Then
                m_DS.Clear()
                m_DS = Nothing
            End If

            ' The rest of the form uses only Tables(0) of the returned set and treats its row
            ' positions as item identifiers.
            m_DS = modGetOdbcDataSet("dsn=gsgofpcloud", m_SQL, "xgstructures", "")


            ' Starts with every street name, with no map view filter; tlOnScreen_Click narrows the
            ' list afterwards.
            FillRoadsList(False)

        Catch ex As Exception
            MsgBox("Error: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Lists every cached row whose street equals argName, ignoring case, and leaves the map
    ''' drawing to AddSegmentstoSelection, which reads the items added here.
    ''' </summary>
    Private Sub GetSegmentsbyRoadName(ByVal argName As String)

        Try
            ListView1.Items.Clear()

            Dim rCount As Integer = 0
            Dim stNum As String = ""
            Dim stDist As Double = 0
            ' The reader walks Tables(0) in row order, so its position matches Rows indexes one to
            ' one.
            Dim rDR As DataTableReader = m_DS.CreateDataReader

            'Filter Matches Replace Segments.
            Do While rDR.Read
                ' A null street gives "" from ToString, so such rows only match an empty argName.
                If rDR.Item("street").ToString.ToUpper = argName.ToUpper Then
                        ' Padding to five digits makes string order follow numeric order for
                        ' numbers up to five digits; for example 42 becomes "00042" and sorts
                        ' before "00100".
                        stNum = rDR.Item("stnum").ToString.PadLeft(5, "0"c)
                        Dim listItem As ListViewItem = ListView1.Items.Add(stNum)
                        ' Rows with flagdelete equal to 1 are painted red and show "DELETED" in
                        ' place of the unit and street.
                        If Not IsDBNull(rDR.Item("flagdelete")) AndAlso rDR.Item("flagdelete") = 1 Then
                            listItem.BackColor = System.Drawing.Color.Red
                            stNum = "DELETED"
                            listItem.SubItems.Add(stNum)
                            stNum = "DELETED"
                            listItem.SubItems.Add(stNum)
                        Else
                            If Not IsDBNull(rDR.Item("unit")) Then stNum = rDR.Item("unit").ToString Else stNum = ""
                            listItem.SubItems.Add(stNum)
                            stNum = argName
                            listItem.SubItems.Add(stNum)
                        End If
                        ' Column lookup in the reader is not case sensitive, so "MUID_G" reads the
                        ' muid_g column; the item Name keeps the feature's id.
                        listItem.Name = rDR.Item("MUID_G")
                        listItem.ImageIndex = 0
                        ' Tag holds the row's position in m_DS.Tables(0); every later lookup from
                        ' a list item goes through Rows(Tag).
                        listItem.Tag = rCount
                        listItem.Checked = True
                        ' This check runs after the delete colouring, so a deleted row whose
                        ' flag_1 is "REVIEW" ends up yellow.
                        If Not IsDBNull(rDR.Item("flag_1")) Then
                            If rDR.Item("flag_1").ToString.ToUpper = "REVIEW" Then
                                listItem.BackColor = System.Drawing.Color.Yellow
                            End If
                        End If

                End If
                ' The counter grows for every row read, matched or not; without that, Tag would
                ' stop matching the row position after the first skipped row.
                rCount += 1

            Loop

            tlStatusCnt.Text = "C:" & ListView1.Items.Count.ToString

            tlStatusLength.Text = "L:" & Format(stDist, "0") & " Ft."


        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Fill list control with the names of the roads found.
    ''' </summary>
    Private Sub FillRoadsList(Optional ByVal argOnScreen As Boolean = False)

        ' Exceptions are swallowed here, so a missing column or coordinate leaves the combo partly
        ' filled with no message.
        Try


            'Add only unique street names.
            Dim strCompare As New clsGSStrings
            ' Add's result decides whether a street is new; only then is the name added, so each
            ' street appears once in ComboBox1.
            strCompare.Unique = True
            Dim blnOnScreen As Boolean = False

            Dim rDR As DataTableReader = m_DS.CreateDataReader

            'Build a list of unique names.

            ComboBox1.Items.Clear()
            ComboBox1.Text = ""
            ' Sorted keeps the combo alphabetical whatever order the rows come in.
            ComboBox1.Sorted = True


            Do While rDR.Read
                blnOnScreen = False
                If Not IsDBNull(rDR.Item("street")) Then
                    ' With argOnScreen set, a row counts only when its point lies inside the map's
                    ' current view area.
                    If argOnScreen Then
                        Dim ptF As PointF
                        ' The coordinates go through a single-precision PointF, and PointLatLng
                        ' takes latitude first, so xlong -85.1 and ylat 35.0 become
                        ' PointLatLng(35.0, -85.1).
                        ptF = New PointF(rDR.Item("xlong"), rDR.Item("ylat"))
                        If g_MapForm.MainMap.CurrentViewArea.Contains(New PointLatLng(ptF.Y, ptF.X)) Then
                            blnOnScreen = True
                        End If
                    Else
                        blnOnScreen = True
                    End If
                    If blnOnScreen Then

                        ' With the review option on, only rows whose flag_1 is "review" in any
                        ' case add their street.
                        If tlFlagReview.Checked Then
                            If Not IsDBNull(rDR.Item("flag_1")) Then
                                If rDR.Item("flag_1").ToString.ToLower = "review" Then
                                    If strCompare.Add(rDR.Item("street")) Then
                                        ComboBox1.Items.Add(rDR.Item("street"))
                                    End If
                                End If
                            End If
                        Else
                            If strCompare.Add(rDR.Item("street")) Then
                                ComboBox1.Items.Add(rDR.Item("street"))
                            End If
                        End If
                    End If
                End If
            Loop

        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' Puts one yellow marker per listed address, checked or not, on the selection overlay.
    ''' </summary>
    Private Sub AddSegmentstoSelection()
        Try


            Dim myRoute As GMapRoute = Nothing

            Dim m As GMapMarker = Nothing

            Dim sM As GMapMarker = Nothing

            Dim selectionLayer As clsLayer
            selectionLayer = New clsLayer

            ' All row markers share this yellow layer style; MarkSegment uses a green one for the
            ' highlight.
            selectionLayer.LayerColor = "yellow"
            selectionLayer.LayerWidth = 8
            selectionLayer.LayerMarker = "square"
            selectionLayer.LayerFillColor = "yellow"

            For Each li As ListViewItem In ListView1.Items

                ' The Tag set by GetSegmentsbyRoadName maps the item back to its cached row.
                Dim rCount As Integer = li.Tag
                Dim rDR As DataRow = m_DS.Tables(0).Rows(rCount)
                ' xlong and ylat must be numeric and non-null here; otherwise the conversion
                ' throws and the error message stops any further markers.
                Dim ptF As PointF = New PointF(rDR.Item("xlong"), rDR.Item("ylat"))

                Dim iGS As New clsFeatureAttr
                iGS.Layer = selectionLayer
                iGS.Tooltip = rDR.Item("stnum").ToString

                Dim eP As PointLatLng
                eP = New PointLatLng(ptF.Y, ptF.X)
                Dim eSP As PointLatLng
                eSP = New PointLatLng(ptF.Y, ptF.X)

                sM = New GMapMarker_AVA(eSP, selectionLayer, rDR.Item("stnum").ToString, "", -1)

                sM.ToolTipText = rDR.Item("stnum").ToString
                sM.ToolTipMode = MarkerTooltipMode.OnMouseOver
                ' The marker's Tag is the row's muid_g, which SetFeatureVisible and MarkSegment
                ' compare, ignoring case, to find the marker for a row.
                sM.Tag = rDR.Item("muid_g")

                m_SelOverlay.Markers.Add(sM)

                m_SelOverlay.IsVisibile = True

            Next

        Catch ex As Exception
            MsgBox("Error: " & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Writes the attribute grid back for one cached row. It re-reads that row by muid_g, copies
    ''' each unprotected, non-Object field from the grid into both the fresh and the cached row,
    ''' stamps the audit fields and updates the database. It relies on the grid built by
    ''' PopulateAttributes: column 0 holds the field name and column 1 the value. Only the first
    ''' fetched row is changed; if none comes back, Rows(0) throws and the message box shows the
    ''' error.
    ''' </summary>
    Private Sub UpdateAttributes(ByVal argRowIndex As Integer)

        Try

            Dim rDR As DataRow, rDS As DataSet, rDT As DataTable

            rDR = m_DS.Tables(0).Rows(argRowIndex)

            Dim sSQL As String = m_SQL & " where muid_g = ?"

            rDS = New DataSet
            Dim rDA As Odbc.OdbcDataAdapter
            rDA = New Odbc.OdbcDataAdapter
            rDA.SelectCommand = New Odbc.OdbcCommand(sSQL, New Odbc.OdbcConnection(GetConnectionString("dsn=gsgofpcloud")))
            ' ODBC binds "?" placeholders by position, so the parameter name is only a label.
            rDA.SelectCommand.Parameters.AddWithValue("muid_g", rDR.Item("muid_g"))
            rDA.Fill(rDS, "xgstructures")
            ' The command builder attaches to the adapter and generates the UPDATE used by
            ' rDA.Update from the select; it needs the result to contain the table's key.
            Dim rCB As Odbc.OdbcCommandBuilder = New Odbc.OdbcCommandBuilder(rDA)
            rDT = rDS.Tables(0)
            Dim rDR1 As DataRow = rDT.Rows(0)
            Dim sField As String
            With tLayoutEdit
                For iRow As Integer = 0 To tLayoutEdit.RowCount - 1
                    ' The label text is a column caption, which equals the column name unless a
                    ' caption was set, so it can index the row directly.
                    sField = .GetControlFromPosition(0, iRow).Text
                    ' Object-typed columns are skipped because the grid shows the placeholder
                    ' "object" for them rather than a real value.
                    If Not FieldNameisProtected(sField) AndAlso rDR.Table.Columns(sField).DataType IsNot GetType(Object) Then
                        ' A value that cannot convert to the column's type throws here, and the
                        ' message is shown before any write reaches the database. An empty box
                        ' of a non-text column is stored as null.
                        Dim sValue As Object = .GetControlFromPosition(1, iRow).Text
                        If CStr(sValue) = "" AndAlso rDT.Columns(sField).DataType IsNot GetType(String) Then sValue = DBNull.Value
                        rDR1.Item(sField) = sValue
                        rDR.Item(sField) = sValue
                    End If
                Next
            End With

            ' The audit stamp is set on every save, including the protected lastupdated,
            ' lasteditor and flag_2 fields the grid cannot edit.
            rDR1.Item("lastupdated") = Date.Now
            rDR1.Item("lasteditor") = My.Computer.Name
            rDR1.Item("flag_2") = "UPDATEATTR"

            rDR.Item("lastupdated") = Date.Now
            rDR.Item("lasteditor") = My.Computer.Name
            rDR.Item("flag_2") = "UPDATEATTR"

            ' Only rDS is written. The cached row is marked unchanged and only mirrors the edit;
            ' it is put back when the write fails.
            Try
                rDA.Update(rDS, "xgstructures")
            Catch
                rDR.RejectChanges()
                Throw
            End Try
            rDR.AcceptChanges()

            rDS.Dispose()
            rDS = Nothing

            MsgBox("Attributes Updated.")

        Catch ex As Exception
            MsgBox("Error: " & ex.Message)
        End Try


    End Sub


    ''' <summary>
    ''' Removes every control and resets the panel to zero rows; PopulateAttributes counts on this
    ''' because it places each new control at RowCount - 1.
    ''' </summary>
    Private Sub ClearAttributes()

        tLayoutEdit.Controls.Clear()

        tLayoutEdit.RowCount = 0
        tLayoutEdit.ColumnCount = 0
        tLayoutEdit.ColumnCount = 3
        tLayoutEdit.ColumnStyles.Item(1).SizeType = SizeType.Absolute
        tLayoutEdit.ColumnStyles.Item(1).Width = 50


    End Sub

    ''' <summary>
    ''' Builds a two-column editor with one row per cached column: a read-only label with the field
    ''' name in column 0 and an editor in column 1. flag_1 and flagdelete get combos with fixed
    ''' choices, and other fields get uppercasing text boxes. Protected fields are greyed and made
    ''' read-only (disabled for combos). Errors are swallowed, so a failure leaves the panel partly
    ''' built.
    ''' </summary>
    Private Sub PopulateAttributes(ByVal argRowIndex As Integer)
        Try


            Dim sText As String
            Dim dataType As String

            Dim rDR As DataRow = m_DS.Tables(0).Rows(argRowIndex)

            With tLayoutEdit
                .AutoScroll = True
                ' The value column takes the panel width minus 180 pixels; for example, a 400
                ' pixel panel gives it 220 pixels.
                .ColumnStyles.Item(1).Width = .Width - 180
                ' The panel stays hidden while rows are added and is shown again at the end.
                .Visible = False
                For i As Integer = 0 To m_DS.Tables(0).Columns.Count - 1

                    ' Columns are sorted into text, date, object or number; Decimal or Int32
                    ' columns, for example, count as number, and null or Object values never reach
                    ' the editor's text.
                    If m_DS.Tables(0).Columns(i).DataType Is GetType(String) Then
                        dataType = "text"
                    ElseIf m_DS.Tables(0).Columns(i).DataType Is GetType(DateTime) Then
                        dataType = "date"
                    ElseIf m_DS.Tables(0).Columns(i).DataType Is GetType(System.Object) Then
                        dataType = "object'"
                    Else
                        dataType = "number"
                    End If

                    ' The caption becomes the row label, and UpdateAttributes later uses that
                    ' label as the column name.
                    sText = m_DS.Tables(0).Columns(i).Caption
                    ' The row is added first, so RowCount - 1 is the index of the new row for both
                    ' controls.
                    .RowCount += 1

                    Select Case sText.ToLower

                        ' flag_1 offers OK and REVIEW, the same value GetSegmentsbyRoadName and
                        ' FillRoadsList test for.
                        Case "flag_1"
                            Dim cb As ComboBox
                            cb = New ComboBox
                            cb.Items.Add("OK")
                            cb.Items.Add("REVIEW")

                            If Not IsDBNull(rDR.Item(i)) Then
                                If Not rDR.Item(i) Is Nothing Then
                                    Select Case dataType
                                        Case Is = "text", Is = "number", Is = "date"
                                            cb.Text = rDR.Item(i).ToString
                                    End Select
                                End If
                            End If
                            cb.Dock = DockStyle.Top
                            cb.Visible = True

                            If FieldNameisProtected(sText) Then
                                cb.Enabled = False
                                cb.BackColor = System.Drawing.Color.DarkGray
                            End If

                            .Controls.Add(cb, 1, (.RowCount - 1))

                        Case "flagdelete"

                            Dim cb As ComboBox
                            cb = New ComboBox
                            cb.Items.Add("0")
                            cb.Items.Add("1")

                            If Not IsDBNull(rDR.Item(i)) Then
                                If Not rDR.Item(i) Is Nothing Then
                                    Select Case dataType
                                        Case Is = "text", Is = "number", Is = "date"
                                            cb.Text = rDR.Item(i).ToString
                                    End Select
                                End If
                            End If
                            cb.Dock = DockStyle.Top
                            cb.Visible = True

                            If FieldNameisProtected(sText) Then
                                cb.Enabled = False
                                cb.BackColor = System.Drawing.Color.DarkGray
                            End If

                            .Controls.Add(cb, 1, (.RowCount - 1))

                        Case Else

                            Dim valueBox As TextBox
                            valueBox = New TextBox
                            valueBox.CharacterCasing = CharacterCasing.Upper

                            If Not IsDBNull(rDR.Item(i)) Then
                                If Not rDR.Item(i) Is Nothing Then
                                    Select Case dataType
                                        Case Is = "text", Is = "number", Is = "date"
                                            valueBox.Text = rDR.Item(i).ToString
                                        Case Else
                                            valueBox.Text = "object"
                                    End Select
                                End If
                            End If
                            valueBox.Dock = DockStyle.Top
                            valueBox.Visible = True

                            ' Protected fields are shown but locked, and UpdateAttributes also
                            ' skips them by name, so an edit cannot reach them either way.
                            If FieldNameisProtected(sText) Then
                                valueBox.ReadOnly = True
                                valueBox.BackColor = System.Drawing.Color.DarkGray
                            End If

                            .Controls.Add(valueBox, 1, (.RowCount - 1))

                    End Select

                    ' The label is a read-only TextBox, not a Label, and its Text is what
                    ' UpdateAttributes reads back as the field name.
                    Dim toolStripLabel As New TextBox

                    toolStripLabel.ReadOnly = True
                    toolStripLabel.Text = sText
                    toolStripLabel.BackColor = Color.LightGray
                    toolStripLabel.Visible = True
                    toolStripLabel.Dock = DockStyle.Top

                    .Controls.Add(toolStripLabel, 0, (.RowCount - 1))

                Next

                .Visible = True
            End With
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Empties the number tab and disables its update button until FillStNumTab loads a row again.
    ''' </summary>
    Private Sub ClearStNumTab()

        txtSTNUM.Text = ""
        txtUNIT.Text = ""
        txtPLACENAME.Text = ""
        txtADDTYPE.Text = ""
        chkCompliant.Checked = False
        chkVisible.Checked = False
        butUpdateNum.Enabled = False

    End Sub

    ''' <summary>
    ''' Checking RadioButton1 makes the next name update apply to the highlighted item only, because
    ''' butUpdateName_Click passes its state to GetCheckedListSQL.
    ''' </summary>
    Private Sub ClearRoadNameTab()
        txtSTRDIR.Text = ""
        txtSTRNAME.Text = ""
        txtSTRTYPE.Text = ""
        txtSUFFIX.Text = ""
        txtCOMML.Text = ""
        txtESNL.Text = ""
        ' Reset to the single-item mode each time, so widening a name change to every checked item
        ' takes a deliberate choice.
        RadioButton1.Checked = True

        butUpdateName.Enabled = False
    End Sub

    ''' <summary>
    ''' Rebuilds the list and markers for the chosen street; the old overlay, tabs and grid are
    ''' cleared first so nothing from the previous street remains.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged

        Cursor = Cursors.WaitCursor

        ClearSelectionLayer()
        ClearRoadNameTab()
        ClearStNumTab()
        ClearAttributes()

        ' The list must be filled before the markers, because AddSegmentstoSelection reads its
        ' items from ListView1.
        GetSegmentsbyRoadName(CType(ComboBox1.SelectedItem, String))
        AddSegmentstoSelection()

        If tlAutoZoom.Checked Then
            ' Zooming goes by overlay Id, so it frames every marker just added for the street.
            g_MapForm.MainMap.ZoomAndCenterMarkers(m_SelOverlay.Id)
        End If

        Cursor = Cursors.Default
    End Sub


    ''' <summary>
    ''' Reloads the data and then replaces the full street list that LoadTool built with only the
    ''' streets whose points are in the current view.
    ''' </summary>
    Private Sub tlOnScreen_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles tlOnScreen.Click
        tlRefreshRoads_Click(sender, e)
        FillRoadsList(True)
    End Sub

    ''' <summary>
    ''' Reloads the cache and clears everything that refers to rows by position, because old Tags
    ''' would point at rows of the new set.
    ''' </summary>
    Private Sub tlRefreshRoads_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlRefreshRoads.Click
        LoadTool()
        ' ListView1.Tag holds the item selected last; clearing it keeps the selection handler from
        ' touching a removed item.
        ListView1.Tag = Nothing
        ListView1.Items.Clear()
        ClearRoadNameTab()
        ClearStNumTab()
        ClearAttributes()


    End Sub

    ''' <summary>
    ''' Each change of Checked goes through ListView1_ItemCheck, which shows or hides the matching
    ''' marker.
    ''' </summary>
    Private Sub tlCheckAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlCheckAll.Click
        For Each lstItem As ListViewItem In ListView1.Items
            lstItem.Checked = True
        Next
    End Sub

    Private Sub tlUncheckAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlUncheckAll.Click
        For Each lstItem As ListViewItem In ListView1.Items
            lstItem.Checked = False
        Next
    End Sub

    ''' <summary>
    ''' Populate the road name fields with the values of the given row.
    ''' </summary>
    Private Sub FillRoadNameTab(ByVal argRowIndex As Integer)
        Try

            Dim rDR As DataRow = m_DS.Tables(0).Rows(argRowIndex)

            ' A null flag_1 gives an empty combo rather than a default value.
            If Not IsDBNull(rDR.Item("flag_1")) Then
                cboFlag.Text = rDR.Item("flag_1").ToString.ToUpper
            Else
                cboFlag.Text = ""
            End If

            If Not IsDBNull(rDR.Item("strdir")) Then
                txtSTRDIR.Text = rDR.Item("strdir")
            Else
                txtSTRDIR.Text = ""
            End If
            If Not IsDBNull(rDR.Item("strname")) Then
                txtSTRNAME.Text = rDR.Item("strname")
            Else
                txtSTRNAME.Text = ""
            End If
            If Not IsDBNull(rDR.Item("strtype")) Then
                txtSTRTYPE.Text = rDR.Item("strtype")
            Else
                txtSTRTYPE.Text = ""
            End If
            If Not IsDBNull(rDR.Item("suffix")) Then
                txtSUFFIX.Text = rDR.Item("suffix")
            Else
                txtSUFFIX.Text = ""
            End If
            If Not IsDBNull(rDR.Item("esn")) Then
                txtESNL.Text = rDR.Item("esn")
            Else
                txtESNL.Text = ""
            End If
            If Not IsDBNull(rDR.Item("community")) Then
                txtCOMML.Text = rDR.Item("community")
            Else
                txtCOMML.Text = ""
            End If

            ' The name update stays disabled until a row has been loaded into this tab.
            butUpdateName.Enabled = True

        Catch ex As Exception

        End Try

    End Sub

    Private Sub FillStNumTab(ByVal argRowIndex As Integer)
        Try

            Dim rDR As DataRow = m_DS.Tables(0).Rows(argRowIndex)

            ' Place names are shown in upper case whatever case they are stored in.
            If Not IsDBNull(rDR.Item("placename")) Then
                txtPLACENAME.Text = rDR.Item("placename").ToString.ToUpper
            Else
                txtPLACENAME.Text = ""
            End If

            ' A null street number shows as "0", the same value butUpdateName_Click uses for a
            ' null stnum.
            If Not IsDBNull(rDR.Item("stnum")) Then
                txtSTNUM.Text = rDR.Item("stnum")
            Else
                txtSTNUM.Text = "0"
            End If

            If Not IsDBNull(rDR.Item("unit")) Then
                txtUNIT.Text = rDR.Item("unit")
            Else
                txtUNIT.Text = ""
            End If

            If Not IsDBNull(rDR.Item("addtype")) Then
                txtADDTYPE.Text = rDR.Item("addtype")
            Else
                txtADDTYPE.Text = ""
            End If

            ' Each check box is cleared first and set only for "YES" in any case, so null or any
            ' other value shows unchecked, matching the YES and NO that butUpdateNum_Click writes.
            chkVisible.Checked = False
            If Not IsDBNull(rDR.Item("addvisible")) Then
                If rDR.Item("addvisible").ToString.ToUpper = "YES" Then
                    chkVisible.Checked = True
                End If
            End If

            chkCompliant.Checked = False

            If Not IsDBNull(rDR.Item("addcompliant")) Then
                If rDR.Item("addcompliant").ToString.ToUpper = "YES" Then
                    chkCompliant.Checked = True
                End If
            End If

            butUpdateNum.Enabled = True
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Sets the visible flag for a feature by row index.
    ''' </summary>
    ''' <param name="argRowIndex"> The row index to be checked </param>
    ''' <param name="argVisible"> True to force the feature visible. </param>
    Private Sub SetFeatureVisible(ByVal argRowIndex As Integer, ByVal argVisible As Boolean)
        Try
            Dim rDR As DataRow
            ' The row supplies the muid_g to look for; only its first matching marker changes.
            rDR = m_DS.Tables(0).Rows(argRowIndex)
            'Find the feature that corresponds to the row index.
            For Each m As GMapMarker In m_SelOverlay.Markers
                ' Marker Tags hold muid_g as set by AddSegmentstoSelection, and the match ignores
                ' case.
                If m.Tag.ToString.ToUpper = rDR.Item("muid_g").ToString.ToUpper Then
                    m.IsVisible = argVisible
                    Exit For
                End If
            Next

        Catch ex As Exception
        End Try

    End Sub


    ''' <summary>
    ''' The options button shows its image only while at least one option is checked; both check
    ''' handlers repeat the same scan.
    ''' </summary>
    Private Sub tlAutoZoom_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlAutoZoom.CheckedChanged
        Dim iChecked As Integer = 0
        ' Every drop-down item is cast to ToolStripMenuItem, so the menu may hold only that item
        ' type.
        For Each toolitem As ToolStripMenuItem In tlOptions.DropDownItems
            If toolitem.Checked Then iChecked = 1
        Next
        If iChecked = 0 Then
            tlOptions.DisplayStyle = ToolStripItemDisplayStyle.Text
        Else
            tlOptions.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
        End If
    End Sub

    ''' <summary>
    ''' Uses the same rule as tlAutoZoom_CheckedChanged; the review filter itself is applied only
    ''' when FillRoadsList next runs.
    ''' </summary>
    Private Sub tlFlagReview_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlFlagReview.CheckedChanged
        Dim iChecked As Integer = 0
        For Each toolitem As ToolStripMenuItem In tlOptions.DropDownItems
            If toolitem.Checked Then iChecked = 1
        Next
        If iChecked = 0 Then
            tlOptions.DisplayStyle = ToolStripItemDisplayStyle.Text
        Else
            tlOptions.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
        End If
    End Sub

    ''' <summary>
    ''' Change feature visibility based on the checkbox.
    ''' </summary>
    Private Sub ListView1_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles ListView1.ItemCheck

        'Triggers when a single item is checked.
        SetFeatureVisible(CInt(ListView1.Items(e.Index).Tag), CUInt(e.NewValue) <> 0)

    End Sub


    ''' <summary>
    ''' Moves the current-item mark and loads the selected row into the map highlight, both tabs and
    ''' the attribute grid.
    ''' </summary>
    Private Sub ListView1_SelectedIndexChanged(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged

        ' The previous item gets image 0 back; image 1 marks the current item, and
        ' GetCheckedListSQL(True) picks rows by that image.
        If Not ListView1.Tag Is Nothing Then
            Dim lvI As ListViewItem = ListView1.Tag
            lvI.ImageIndex = 0
            ListView1.Tag = Nothing
        End If

        ' The event also fires when the selection is cleared; in that case only the old mark is
        ' reset.
        If ListView1.SelectedItems.Count > 0 Then

            Dim lvItem As ListViewItem
            lvItem = (ListView1.SelectedItems(0))

            If lvItem Is Nothing Then Exit Sub
            Dim rDR As DataRow
            rDR = m_DS.Tables(0).Rows(CInt(lvItem.Tag))
            ListView1.Tag = lvItem
            ' After this line exactly one item carries image 1, so updates that use the current
            ' item act on this row only.
            lvItem.ImageIndex = 1
            MarkSegment(CType(rDR("muid_g"), String))

            FillRoadNameTab(CInt(lvItem.Tag))
            FillStNumTab(CInt(lvItem.Tag))
            ' The grid must be emptied first, because PopulateAttributes appends rows instead of
            ' replacing them.
            ClearAttributes()
            PopulateAttributes(CInt(lvItem.Tag))

        End If


    End Sub


    ''' <summary>
    ''' Adds a green highlight marker at the position of the marker whose Tag equals argMUIDG and
    ''' brings it into view. The previous highlight is removed first, so repeated selections do not
    ''' pile up markers.
    ''' </summary>
    Private Sub MarkSegment(ByVal argMUIDG As String)

        Try


            Dim mySelection As GMapRoute = Nothing

            Dim highlightLayer As clsLayer
            highlightLayer = New clsLayer

            highlightLayer.LayerColor = "green"
            highlightLayer.LayerWidth = 8
            highlightLayer.LayerMarker = "square"
            highlightLayer.LayerFillColor = "green"

            ' The first loop removes one untagged marker, which is how the earlier highlight is
            ' recognised, since this method gives it no Tag; Exit For is needed because changing a
            ' collection during For Each ends the enumeration.
            Dim m As GMapMarker

            'Remove any null tags in the last pass.

            For Each m In m_SelOverlay.Markers
                If m.Tag Is Nothing Then
                    m_SelOverlay.Markers.Remove(m)
                    Exit For
                End If
            Next

            Dim highlightMarker As GMapMarker = Nothing

            ' The highlight goes at the found marker's position; Exit For stops the loop right
            ' after Markers.Add changes the collection.
            For Each m In m_SelOverlay.Markers

                If Not m.Tag Is Nothing Then
                    If m.Tag.ToString.ToUpper = argMUIDG.ToUpper Then
                        Dim featureAttr As New clsFeatureAttr
                        featureAttr.Layer = highlightLayer
                        ' The highlight takes its green style from highlightLayer.
                        highlightMarker = New GMapMarker_AVA(New PointLatLng(m.Position.Lat, m.Position.Lng), highlightLayer, "", "", -1)


                        m_SelOverlay.Markers.Add(highlightMarker)

                        Exit For
                    End If
                End If

            Next

            Dim isVisible As Boolean = False

            ' The map only pans when the highlight is outside the current view; otherwise it just
            ' redraws so the new marker appears.
            If Not highlightMarker Is Nothing Then


                Dim extent As RectLatLng = g_MapForm.MainMap.CurrentViewArea
                If extent.Contains(highlightMarker.Position) Then isVisible = True
                If isVisible = False Then
                    g_MapForm.MainMap.Position = highlightMarker.Position
                Else
                    g_MapForm.MainMap.Refresh()
                End If
            Else
                g_MapForm.MainMap.Refresh()
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Builds a SELECT from m_SQL that matches the chosen rows by gsid, joined with "or". With
    ''' argSelectedOnly, only the item marked by image 1 counts; otherwise every checked item
    ''' counts. It returns "" when no item qualifies or an error occurs, and callers treat "" as
    ''' nothing to update.
    ''' </summary>
    Private Function GetCheckedListSQL(Optional ByVal argSelectedOnly As Boolean = False) As String

        Try


            Dim s As String, bItemsChecked As Boolean

            s = m_SQL & " where "
            bItemsChecked = False

            ' gsid values are placed straight into the SQL text, so they must be numeric for the
            ' statement to parse.
            For Each liI As ListViewItem In ListView1.Items
                If argSelectedOnly Then
                    ' Image 1 is set only by ListView1_SelectedIndexChanged, so this branch yields
                    ' at most the one current item.
                    If liI.ImageIndex = 1 Then
                        Dim rDR As DataRow
                        rDR = m_DS.Tables(0).Rows(CInt(liI.Tag))

                        s &= "gsid = " & rDR.Item("gsid") & " or "
                        bItemsChecked = True

                    End If
                Else
                    If liI.Checked Then
                        Dim rDR As DataRow
                        rDR = m_DS.Tables(0).Rows(CInt(liI.Tag))

                        s &= "gsid = " & rDR.Item("gsid") & " or "
                        bItemsChecked = True
                    End If
                End If
            Next

            ' Cuts the trailing " or "; for example, "... where gsid = 7 or gsid = 9 or " becomes
            ' "... where gsid = 7 or gsid = 9".
            s = s.Remove(s.Length - 4)

            ' With nothing chosen, the trim above only damages text that is discarded here.
            If Not bItemsChecked Then s = ""

            Return s

        Catch ex As Exception
            Return ""
        End Try


    End Function

    ''' <summary>
    ''' Renames the street of either the current item or every checked item, depending on
    ''' RadioButton1. It also rebuilds street, fulladdress and fulladdressr and sets ESN, community
    ''' and flag_1 from the name tab. It reloads the whole cache afterwards, because the renamed
    ''' rows may no longer belong to the listed street.
    ''' </summary>
    Private Sub butUpdateName_Click(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles butUpdateName.Click

        Try

            Dim sSQL, sSTStreet As String

            ' RadioButton1 checked means only the highlighted item; unchecked means all checked
            ' items.
            sSQL = GetCheckedListSQL(RadioButton1.Checked)

            If sSQL = "" Then MsgBox("Problem occurred in creating SQL statement") : Exit Sub

            butUpdateName.Enabled = False

            Dim rDR As DataRow, rDS As DataSet, rDT As DataTable

            rDS = New DataSet
            Dim rDA As Odbc.OdbcDataAdapter
            rDA = New Odbc.OdbcDataAdapter

            rDA.SelectCommand = New Odbc.OdbcCommand(sSQL, New Odbc.OdbcConnection(GetConnectionString("dsn=gsgofpcloud")))
            rDA.Fill(rDS, "xgstructures")
            Dim rCB As Odbc.OdbcCommandBuilder = New Odbc.OdbcCommandBuilder(rDA)
            rDT = rDS.Tables(0)
            sSTStreet = ""

            Dim iStNum As Integer = 0

            ' The street is built as direction, name, type and suffix, trimming at each step so
            ' empty parts leave no extra spaces; "N", "MAIN", "ST" and "" give "N MAIN ST".
            sSTStreet = Me.txtSTRNAME.Text & " " & Me.txtSTRTYPE.Text
            sSTStreet = sSTStreet.Trim
            sSTStreet = sSTStreet & " " & Me.txtSUFFIX.Text
            sSTStreet = sSTStreet.Trim()
            sSTStreet = Me.txtSTRDIR.Text & " " & sSTStreet
            sSTStreet = sSTStreet.Trim

            ' Every fetched row gets the same name parts, and only stnum differs per row.
            For Each rDR In rDT.Rows

                If Not IsDBNull(rDR.Item("stnum")) Then
                    iStNum = rDR.Item("stnum")
                Else
                    iStNum = 0
                End If

                rDR.Item("street") = sSTStreet

                ' A stnum of 120 with "N MAIN ST" gives "120 N MAIN ST" and the reversed "N MAIN
                ' ST 120"; a null stnum gives "0 N MAIN ST".
                rDR.Item("fulladdress") = iStNum.ToString() & " " & sSTStreet
                rDR.Item("fulladdressr") = sSTStreet & " " & iStNum.ToString()

                rDR.Item("strtype") = Me.txtSTRTYPE.Text
                rDR.Item("strname") = Me.txtSTRNAME.Text
                rDR.Item("strdir") = Me.txtSTRDIR.Text
                rDR.Item("suffix") = Me.txtSUFFIX.Text
                rDR.Item("esn") = Me.txtESNL.Text
                rDR.Item("community") = Me.txtCOMML.Text
                rDR.Item("lastupdated") = Date.Now
                rDR.Item("lasteditor") = My.Computer.Name
                rDR.Item("flag_1") = cboFlag.Text

                rDR.Item("flag_2") = "UPDATENAME"

            Next

            ' A single Update call writes all changed rows through the generated commands.
            rDA.Update(rDS, "xgstructures")

            MsgBox("Update Completed")

            ' The reload invalidates the old row positions, so the list is cleared below and the
            ' user picks the street again.
            LoadTool()
            ComboBox1.Text = sSTStreet

            ListView1.Items.Clear()
            ClearRoadNameTab()
            butUpdateName.Enabled = True

        Catch ex As Exception
            MsgBox("Update Failed. " & ex.Message)
            butUpdateName.Enabled = True
        End Try

    End Sub

    ''' <summary>
    ''' Update number data for the selected feature.
    ''' </summary>
    Private Sub butUpdateNum_Click(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles butUpdateNum.Click

        Try
            Dim rDR As DataRow, rDR1 As DataRow, rDS As DataSet, rDT As DataTable

            ' rDR1 is the cached row of the selected item; it is changed alongside the fresh rows
            ' so the list and tabs show the new values without a reload.
            rDR1 = m_DS.Tables(0).Rows(CInt(ListView1.SelectedItems(0).Tag))

            Dim sSQL As String
            ' Re-reads only the item marked by image 1, which is the same item as SelectedItems(0)
            ' after a normal selection.
            sSQL = GetCheckedListSQL(True)

            butUpdateNum.Enabled = False


            rDS = New DataSet
            Dim rDA As Odbc.OdbcDataAdapter
            rDA = New Odbc.OdbcDataAdapter
            rDA.SelectCommand = New Odbc.OdbcCommand(sSQL, New Odbc.OdbcConnection(GetConnectionString("dsn=gsgofpcloud")))
            rDA.Fill(rDS, "xgstructures")
            Dim rCB As Odbc.OdbcCommandBuilder = New Odbc.OdbcCommandBuilder(rDA)
            rDT = rDS.Tables(0)

            Dim sString As String
            sString = ""


            Dim iStNum As Integer
            iStNum = 0

            For Each rDR In rDT.Rows

                ' Val reads the leading number, so "120B" gives 120 and text with no digits gives
                ' 0.
                iStNum = Val(txtSTNUM.Text)
                rDR.Item("stnum") = iStNum
                rDR1.Item("stnum") = iStNum

                rDR.Item("unit") = Me.txtUNIT.Text
                rDR1.Item("unit") = Me.txtUNIT.Text

                rDR.Item("addtype") = Me.txtADDTYPE.Text
                rDR1.Item("addtype") = Me.txtADDTYPE.Text

                rDR.Item("placename") = Me.txtPLACENAME.Text
                rDR1.Item("placename") = Me.txtPLACENAME.Text

                If chkVisible.Checked Then
                    rDR.Item("addvisible") = "YES"
                    rDR1.Item("addvisible") = "YES"
                Else
                    rDR.Item("addvisible") = "NO"
                    rDR1.Item("addvisible") = "NO"
                End If

                If chkCompliant.Checked Then
                    rDR.Item("addcompliant") = "YES"
                    rDR1.Item("addcompliant") = "YES"
                Else
                    rDR.Item("addcompliant") = "NO"
                    rDR1.Item("addcompliant") = "NO"
                End If

                rDR.Item("lastupdated") = Date.Now
                rDR.Item("lasteditor") = My.Computer.Name
                rDR.Item("flag_2") = "UPDATESTNUM"
                ' The cached row's changes are accepted at once because only the fresh set is
                ' written to the database.
                rDR1.AcceptChanges()

                Dim lvItem As ListViewItem
                lvItem = (ListView1.SelectedItems(0))


                ' The list text is rebuilt with the same five-digit padding GetSegmentsbyRoadName
                ' uses.
                lvItem.Text = rDR1.Item("stnum").ToString.PadLeft(5, "0"c)
                lvItem.SubItems(1).Text = rDR1.Item("unit")

                lvItem = Nothing

            Next

            rDA.Update(rDS, "xgstructures")

            MsgBox("Update Completed")
            butUpdateNum.Enabled = True
        Catch ex As Exception
            MsgBox("Update Failed. " & ex.Message)
            butUpdateNum.Enabled = True

        End Try

    End Sub

    Private Sub tlStripUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlStripUpdate.Click
        Try

            ' Attributes are saved only with an item selected, because the grid was built for that
            ' item's row.
            If ListView1.SelectedItems.Count > 0 Then
                UpdateAttributes(CInt(ListView1.SelectedItems(0).Tag))
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

End Class
