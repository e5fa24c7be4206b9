' Recalculates and writes street address ranges and name attributes for road segments, working
' from the segment lists on the roads tool form. Rows are read through ODBC data adapters with
' command builders, changed in memory, and then saved with a single adapter Update call. Range
' edits also go to a second store through UpdateRangeSingleMDB, and name edits through
' UpdateNameMDB. The in-memory table m_DS, found by each ListViewItem's Tag index, is kept in step
' so both lists show the new values. Range entry fields are filled by FillRangeTab and checked by
' CheckRanges before butUpdateRange_Click runs either the whole-run or the single-segment update.
Imports System.Data.SqlClient
Imports System.Math
Imports System.Data.Odbc
Imports GMap.NET
Imports GMap.NET.WindowsForms
Imports GMap.NET.WindowsForms.Markers
Imports Microsoft.VisualBasic.Compatibility
Partial Public Class frmRoadsTool
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Spreads the entered whole-run ranges across the segments of ListView2 in list order, so that
    ''' run must be ordered first. Each segment's To value comes from its cumulative length, so
    ''' ranges grow with distance. All changed rows are saved by one Update after the loop, and any
    ''' exception is shown in a message.
    ''' </summary>
    Sub UpdateRanges()
        'updates the ranges based on segment length
        'use method described by address
        Try
            ' The second-store update later reuses strSQL2 with one muid_g condition added per
            ' segment.
            Dim strSQL As String = GetOrderedListSQL()
            If strSQL = "" Then
                MsgBox("Problem occurred in creating SQL statement")
                Exit Sub
            End If
            Dim strSQL2 As String = "select objectid, muid_G, lfrom, rfrom, lto, rto, "
            strSQL2 &= "lastupdated, lasteditor, flag_1, flag_2 "
            strSQL2 &= "from roadslayer where "

            Dim objDataSet As DataSet
            Dim objAdapter As OdbcDataAdapter
            Dim objBuilder As OdbcCommandBuilder
            Dim objTable As DataTable
            'use the odbc style connection
            Dim objRow As DataRow
            objDataSet = New DataSet
            objAdapter = New OdbcDataAdapter
            ' The geometry column is removed from the select, so the filled table holds only
            ' attribute columns.
            strSQL = strSQL.Replace("geometry,", "")
            objAdapter.SelectCommand = New OdbcCommand(strSQL, New Odbc.OdbcConnection(GetConnectionString("dsn=gsgofpcloud")))
            objAdapter.Fill(objDataSet, "roadslayer")
            objBuilder = New OdbcCommandBuilder(objAdapter)
            objTable = objDataSet.Tables(0)

            ' Making gsid the primary key is what lets Rows.Find look up each list segment's row.
            Dim objCols(0) As DataColumn
            objCols(0) = objTable.Columns("gsid")
            objTable.PrimaryKey = objCols

            Dim dblUnitL As Double 'unit size left side
            Dim dblUnitR As Double 'unit size right side
            ' Unit size is length per address step. For example, with left from 1, left to 99 and
            ' a length of 1000, the unit is 1000/98, about 10.204. If from equals to, the division
            ' by zero gives infinity and every left To stays at the start value.
            dblUnitL = Val(txtLT.Text) - Val(txtLF.Text)
            dblUnitL = Val(TxtLength.Text) / dblUnitL
            dblUnitR = Val(txtRT.Text) - Val(txtRF.Text)

            dblUnitR = Val(TxtLength.Text) / dblUnitR
            Dim iSetL As Integer 'left beginning
            Dim iSetR As Integer 'right beginning
            ' iSetL and iSetR are the From values of the current segment, and they advance after
            ' each segment.
            iSetL = Val(txtLF.Text)
            iSetR = Val(txtRF.Text)
            Dim iCLeft As Integer 'counter left
            Dim iCRight As Integer 'counter right
            ' The counters keep the run's starting numbers, so each To is measured from the run
            ' start and not from the segment start.
            iCLeft = iSetL
            iCRight = iSetR
            Dim dblRunning As Double
            dblRunning = 0 'running total
            Dim itemSeg As ListViewItem
            ' Each item's Tag is a row index into m_DS.Tables(0), and the same row's gsid finds
            ' the row to edit.
            For Each itemSeg In ListView2.Items
                Dim drv As DataRow = m_DS.Tables(0).Rows(CInt(itemSeg.Tag))
                objRow = objTable.Rows.Find(drv("gsid"))
                dblRunning += drv("gslength")
                Dim iLT, iRT As Integer
                ' Assigning the Double to an Integer rounds it. Continuing the example, a first
                ' segment of length 300 gives 1 + 300/10.204 = 30.4, which becomes 30.
                iLT = iCLeft + dblRunning / dblUnitL
                iRT = iCRight + dblRunning / dblUnitR
                'now adjust the left and right ranges so as to align with side
                Dim iLtoL, iRtoR As Integer
                iLtoL = iLT
                iRtoR = iRT
                'adjust together
                If IsOdd(iSetL) Then
                    If Not IsOdd(iLtoL) Then
                        iLtoL -= 1
                    End If
                Else
                    If IsOdd(iLtoL) Then
                        iLtoL -= 1
                    End If
                End If

                If IsOdd(iSetR) Then
                    If Not IsOdd(iRtoR) Then
                        iRtoR -= 1
                    End If
                Else
                    If IsOdd(iRtoR) Then
                        iRtoR -= 1
                    End If
                End If

                objRow("lfrom") = iSetL
                objRow("rfrom") = iSetR
                objRow("lto") = iLtoL
                objRow("rto") = iRtoR
                objRow("lastupdated") = Date.Now
                objRow("lasteditor") = My.Computer.Name
                objRow("flag_2") = "UPDATERANGES"
                Dim mod_result As Boolean
                ' The second-store row is selected by muid_g, with single quotes doubled so the
                ' value stays inside the SQL literal. A failure is reported but does not stop the
                ' loop.
                mod_result = UpdateRangeSingleMDB(strSQL2 & "muid_g = '" & objRow("muid_g").ToString.Replace("'", "''") & "'", objRow("lfrom").ToString, objRow("lto").ToString, objRow("rfrom").ToString, objRow("rto").ToString)
                If mod_result = False Then
                    MsgBox("Error in updating MDB")
                End If
                ' The display table gets the same values. AcceptChanges marks them as unchanged,
                ' since m_DS is not saved from here.
                drv("lfrom") = iSetL
                drv("rfrom") = iSetR
                drv("lto") = iLtoL
                drv("rto") = iRtoR
                drv("lastupdated") = Date.Now
                drv("lasteditor") = My.Computer.Name
                drv.AcceptChanges()
                Dim strDescript As String
                ' Numbers are zero-padded to five digits, for example LF:00001-LT:00029.
                strDescript = "LF:" & objRow("lfrom").ToString.PadLeft(5, "0") & "-"
                strDescript &= "LT:" & objRow("lto").ToString.PadLeft(5, "0")
                itemSeg.Text = strDescript

                strDescript = "RF:" & objRow("rfrom").ToString.PadLeft(5, "0") & "-"
                strDescript &= "RT:" & objRow("rto").ToString.PadLeft(5, "0")
                itemSeg.SubItems(1).Text = strDescript

                strDescript = objRow("fullname").ToString
                itemSeg.SubItems(2).Text = strDescript

                'update text in listview 1
                Dim Foundit() As ListViewItem
                ' ListView1 holds the same segment under the same item Name, so its text is
                ' updated to match.
                Foundit = ListView1.Items.Find(itemSeg.Name, False)
                If Foundit.Length > 0 Then
                    strDescript = "LF:" & objRow("lfrom").ToString.PadLeft(5, "0") & "-"
                    strDescript &= "LT:" & objRow("lto").ToString.PadLeft(5, "0")
                    Foundit(0).Text = strDescript

                    strDescript = "RF:" & objRow("rfrom").ToString.PadLeft(5, "0") & "-"
                    strDescript &= "RT:" & objRow("rto").ToString.PadLeft(5, "0")
                    Foundit(0).SubItems(1).Text = strDescript

                    strDescript = objRow("fullname").ToString
                    Foundit(0).SubItems(2).Text = strDescript

                End If

                ' The next segment starts two past this To, which keeps the parity. In the
                ' example, the next left From is 31.
                iSetL = iLtoL + 2
                iSetR = iRtoR + 2
            Next itemSeg
            'update datatable
            objAdapter.Update(objDataSet, "roadslayer")
            MsgBox("Range Updated Successfully")
        Catch ex As Exception
            MsgBox("Error updating range. " & vbCrLf & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Applies the name fields typed on the form to every row returned by argSQL in the store named
    ''' by m_XGRoads. It returns True only when the save finishes, and False on any exception.
    ''' </summary>
    Private Function UpdateNameMDB(ByVal argSQL As String) As Boolean
        Try
            Dim strSQL As String = argSQL
            If strSQL = "" Then
                MsgBox("Problem occurred in creating SQL statement")
                ' Leaving early here leaves the function result at its default of False.
                Exit Function
            End If
            ' The calling click handler turns the button back on when it finishes.
            butUpdateName.Enabled = False
            Dim objDataSet As DataSet
            Dim objAdapter As OdbcDataAdapter
            Dim objBuilder As OdbcCommandBuilder
            Dim objTable As DataTable
            'use the odbc style connection
            Dim objRow As DataRow
            objDataSet = New DataSet
            objAdapter = New OdbcDataAdapter
            objAdapter.SelectCommand = New OdbcCommand(strSQL, New Odbc.OdbcConnection(GetConnectionString(m_XGRoads)))
            objAdapter.Fill(objDataSet, "roadslayer")
            objBuilder = New OdbcCommandBuilder(objAdapter)
            objTable = objDataSet.Tables(0)

            ' Builds the full name as direction, name, type and suffix, trimming at each step so
            ' blank parts leave no extra spaces. For example, N, MAIN, ST and a blank suffix give
            ' "N MAIN ST".
            Dim fullname As String = ""
            fullname = txtSTRNAME.Text & " " & txtSTRTYPE.Text
            fullname = fullname.Trim
            fullname &= " " & txtSUFFIX.Text
            fullname = fullname.Trim
            fullname = txtSTRDIR.Text & " " & fullname
            fullname = fullname.Trim
            ' Every returned row gets identical name, ESN, community and ZIP values, stamped with
            ' this computer's name and the UPDATENAME flag.
            For Each objRow In objTable.Rows
                objRow("fullname") = fullname
                objRow("strtype") = txtSTRTYPE.Text
                objRow("strname") = txtSTRNAME.Text
                objRow("strdir") = txtSTRDIR.Text
                objRow("suffix") = txtSUFFIX.Text
                objRow("esn_l") = txtESNL.Text
                objRow("esn_r") = txtESNR.Text
                objRow("comm_l") = txtCOMML.Text
                objRow("comm_r") = txtCOMMR.Text
                objRow("zip_l") = txtZipL.Text
                objRow("zip_r") = txtZipR.Text
                objRow("lastupdated") = Date.Now
                objRow("lasteditor") = My.Computer.Name
                objRow("flag_1") = cboFlag.Text
                objRow("flag_2") = "UPDATENAME"
            Next objRow
            'update datatable
            objAdapter.Update(objDataSet, "roadslayer")
            UpdateNameMDB = True
        Catch ex As Exception
            UpdateNameMDB = False
        End Try
    End Function
    ''' <summary>
    ''' Renames the segments chosen by GetCheckedListSQL, first in the main ODBC source and then in
    ''' the second store, matching rows by muid_g. The button stays disabled while this runs and is
    ''' turned back on whether it succeeds or fails.
    ''' </summary>
    Private Sub butUpdateName_Click(sender As System.Object, e As System.EventArgs) Handles butUpdateName.Click
        'update text fields
        Try
            ' RadioButton1 is passed through to GetCheckedListSQL to choose which segments are
            ' included.
            Dim strSQL As String = GetCheckedListSQL(RadioButton1.Checked)
            If strSQL = "" Then
                MsgBox("Problem occurred in creating SQL statement")
                Exit Sub
            End If
            butUpdateName.Enabled = False
            Dim objDataSet As DataSet
            Dim objAdapter As OdbcDataAdapter
            Dim objBuilder As OdbcCommandBuilder
            Dim objTable As DataTable
            'use the odbc style connection
            Dim objRow As DataRow
            objDataSet = New DataSet
            objAdapter = New OdbcDataAdapter
            strSQL = strSQL.Replace("geometry,", "")
            objAdapter.SelectCommand = New OdbcCommand(strSQL, New Odbc.OdbcConnection(GetConnectionString("dsn=gsgofpcloud")))
            objAdapter.Fill(objDataSet, "roadslayer")
            objBuilder = New OdbcCommandBuilder(objAdapter)
            objTable = objDataSet.Tables(0)
            Dim fullname As String = ""
            Dim strSQL2 As String
            strSQL2 = "select objectid, muid_G, fullname, strtype, strname, strdir,"
            strSQL2 &= "suffix, esn_l, esn_r, comm_l, comm_r, zip_l, zip_r, lastupdated,  lasteditor, flag_1, flag_2 "
            strSQL2 &= "from roadslayer where "
            ' The full name is built the same way as in UpdateNameMDB, so both stores get the same
            ' text.
            fullname = txtSTRNAME.Text & " " & txtSTRTYPE.Text
            fullname = fullname.Trim
            fullname &= " " & txtSUFFIX.Text
            fullname = fullname.Trim
            fullname = txtSTRDIR.Text & " " & fullname
            fullname = fullname.Trim
            For Each objRow In objTable.Rows
                objRow("fullname") = fullname
                objRow("strtype") = txtSTRTYPE.Text
                objRow("strname") = txtSTRNAME.Text
                objRow("strdir") = txtSTRDIR.Text
                objRow("suffix") = txtSUFFIX.Text
                objRow("esn_l") = txtESNL.Text
                objRow("esn_r") = txtESNR.Text
                objRow("comm_l") = txtCOMML.Text
                objRow("comm_r") = txtCOMMR.Text
                objRow("zip_l") = txtZipL.Text
                objRow("zip_r") = txtZipR.Text
                objRow("lastupdated") = Date.Now
                objRow("lasteditor") = My.Computer.Name
                objRow("flag_1") = cboFlag.Text
                objRow("flag_2") = "UPDATENAME"
                ' Each edited row adds one muid_g condition joined by " or ", so the second store
                ' updates exactly these segments.
                strSQL2 &= "muid_g = '" & objRow("muid_g").ToString.Replace("'", "''") & "' or "
            Next objRow
            ' Cuts off the trailing " or " left by the last row.
            strSQL2 = strSQL2.Substring(0, strSQL2.Length - 4)
            'update datatable
            objAdapter.Update(objDataSet, "roadslayer")
            'update mdb tables

            Dim mdb_result As Boolean = UpdateNameMDB(strSQL2)
            If mdb_result = True Then
                MsgBox("Update Completed")
            Else
                MsgBox("MDB Update Failed")
            End If

            ' After both saves the tool is reloaded, the new full name is put in ComboBox1, and
            ' the name tab is cleared.
            LoadTool()
            ComboBox1.Text = fullname
            ListView1.Items.Clear()
            ClearRoadNameTab()
            butUpdateName.Enabled = True

        Catch ex As Exception
            MsgBox("Update Failed. " & ex.Message)
            butUpdateName.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the selection in step by selecting the ListView1 item whose Name matches the item
    ''' selected in ListView2.
    ''' </summary>
    Private Sub ListView2_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ListView2.SelectedIndexChanged
        If ListView2.SelectedItems.Count > 0 Then
            Dim itemSeg As ListViewItem = ListView2.SelectedItems(0)
            Dim FoundIt() As ListViewItem = ListView1.Items.Find(itemSeg.Name, True)
            If FoundIt.Length > 0 Then
                ListView1.SelectedItems.Clear()
                FoundIt(0).Selected = True
            End If
        End If
    End Sub


    ''' <summary>
    ''' The selected ListView2 segment is required as the starting point for OrderSegments, and the
    ''' order check and status display are refreshed afterwards.
    ''' </summary>
    Private Sub tlOrder_Click(sender As System.Object, e As System.EventArgs) Handles tlOrder.Click
        If ListView2.SelectedItems.Count = 0 Then
            MsgBox("Nothing selected: You must select the first segment to be ordered.")
            Exit Sub
        End If
        OrderSegments()
        CheckSegmentOrder()
        UpdateRangeStatus()
    End Sub
    ''' <summary>
    ''' With RadioButton4 checked, fills the range fields from one segment, argItem. Otherwise it
    ''' fills them for the whole ordered run in ListView2, using GetLength for the total length and
    ''' the first segment's From values. Errors are swallowed, which leaves the fields partly
    ''' filled.
    ''' </summary>
    Private Sub FillRangeTab(Optional ByVal argItem As ListViewItem = Nothing)
        Try
            Dim dblLength As Double
            If RadioButton4.Checked = True Then
                txtLF.Text = ""
                txtLT.Text = ""
                txtRF.Text = ""
                txtRT.Text = ""
                If Not argItem Is Nothing Then
                    Dim idx As Integer = CInt(argItem.Tag)
                    Dim drv As DataRow = m_DS.Tables(0).Rows(idx)
                    dblLength = drv("gslength")
                    TxtLength.Text = Format(dblLength, "0.00")
                    If Not IsDBNull(drv("lfrom")) Then txtLF.Text = drv("lfrom")
                    If Not IsDBNull(drv("rfrom")) Then txtRF.Text = drv("rfrom")
                    If Not IsDBNull(drv("lto")) Then txtLT.Text = drv("lto")
                    If Not IsDBNull(drv("rto")) Then txtRT.Text = drv("rto")
                    ' CheckBox1 checked means the left side is odd. It follows the parity of an
                    ' existing left From, and defaults to odd when there is none or it is zero.
                    If Val(txtLF.Text) > 0 Then
                        CheckBox1.Checked = IsOdd(Val(txtLF.Text))
                    Else
                        CheckBox1.Checked = True
                    End If
                End If
            Else
                ' In run mode the To fields are cleared, so the user enters the run's end values.
                txtLT.Text = ""
                txtRT.Text = ""
                TxtLength.Text = Format(GetLength(), "0.00")
                Dim idx As Integer = CInt(ListView2.Items(0).Tag)
                Dim drv As DataRow = m_DS.Tables(0).Rows(idx)
                If Not IsDBNull(drv("lfrom")) Then txtLF.Text = drv("lfrom")
                If Not IsDBNull(drv("rfrom")) Then txtRF.Text = drv("rfrom")
                If Val(txtLF.Text) > 0 Then
                    CheckBox1.Checked = IsOdd(Val(txtLF.Text))
                Else
                    CheckBox1.Checked = True
                End If
                ' Called directly so the calculated To values are refreshed with the new length
                ' and parity, even when setting the From text raised no TextChanged event.
                txtLF_TextChanged(txtLF, New System.EventArgs)
                txtRF_TextChanged(txtRF, New System.EventArgs)
            End If
        Catch ex As Exception
        End Try
    End Sub
#Region "130615 - OLD MODULE1 FUNCTIONS"
    ''' <summary>
    ''' Suggests a left To value as From plus length divided by TextBox8, rounded. For example, From
    ''' 1 and length 528 with 5.28 gives 1 + 100 = 101.
    ''' </summary>
    Private Sub txtLF_TextChanged(sender As Object, e As EventArgs) Handles txtLF.TextChanged
        Try
            Dim iLCalcStart As Double  'range to be used in calculation of length
            Dim iLCalc As Double
            iLCalcStart = CInt(Val(txtLF.Text))
            ' A blank, zero or negative divisor is replaced with 5.28 before dividing, so the
            ' division never uses zero.
            If Val(TextBox8.Text) <= 0 Then TextBox8.Text = 5.28
            iLCalc = CInt(Val(TxtLength.Text) / Val(TextBox8.Text))
            iLCalcStart += iLCalc
            ' The suggestion is moved down by one where needed to match the side's parity. In the
            ' example, 101 stays when the left side is odd (checked) and becomes 100 when it is
            ' even.
            If CheckBox1.Checked Then
                If IsOdd(iLCalcStart) Then
                    txtCalcLT.Text = iLCalcStart.ToString
                Else
                    txtCalcLT.Text = (iLCalcStart - 1).ToString
                End If
            Else
                If IsOdd(iLCalcStart) Then
                    txtCalcLT.Text = (iLCalcStart - 1).ToString
                Else
                    txtCalcLT.Text = iLCalcStart.ToString
                End If
            End If
            txtLUnit.Text = ""
            ' Unit per address step on the left. A zero or negative span leaves the field blank.
            Dim dblOffset As Integer = Val(txtLT.Text) - Val(txtLF.Text)
            If dblOffset > 0 Then
                Dim dblLength As Double = Val(TxtLength.Text)
                If dblLength > 0 Then
                    txtLUnit.Text = Format(dblLength / dblOffset, "0.00")
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Does the same as txtLF_TextChanged for the right side, with the parity reversed. Checked
    ''' means the right side is even, unchecked means it is odd.
    ''' </summary>
    Private Sub txtRF_TextChanged(sender As Object, e As EventArgs) Handles txtRF.TextChanged
        Try
            Dim iRCalcStart As Double  'range to be used in calculation of length
            Dim iRCalc As Double
            iRCalcStart = CInt(Val(txtRF.Text))
            If Val(TextBox8.Text) <= 0 Then TextBox8.Text = 5.28
            iRCalc = CInt(Val(TxtLength.Text) / Val(TextBox8.Text))
            iRCalcStart += iRCalc
            If Not CheckBox1.Checked Then
                If IsOdd(iRCalcStart) Then
                    txtCalcRT.Text = iRCalcStart.ToString
                Else
                    txtCalcRT.Text = (iRCalcStart - 1).ToString
                End If
            Else
                If IsOdd(iRCalcStart) Then
                    txtCalcRT.Text = (iRCalcStart - 1).ToString
                Else
                    txtCalcRT.Text = iRCalcStart.ToString
                End If
            End If
            txtRUnit.Text = ""
            Dim dblOffset As Integer = Val(txtRT.Text) - Val(txtRF.Text)
            If dblOffset > 0 Then
                Dim dblLength As Double = Val(TxtLength.Text)
                If dblLength > 0 Then
                    txtRUnit.Text = Format(dblLength / dblOffset, "0.00")
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Switching modes refills the range fields: the whole run when RadioButton4 is cleared, or the
    ''' ListView1 selection when it is set and an item is selected.
    ''' </summary>
    Private Sub RadioButton4_checkedChanged(sender As System.Object, e As System.EventArgs) Handles RadioButton4.CheckedChanged
        If Not RadioButton4.Checked Then
            FillRangeTab()
        Else
            If ListView1.SelectedItems.Count > 0 Then
                FillRangeTab(ListView1.SelectedItems(0))
            End If
        End If
    End Sub

    Private Sub CheckBox1_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBox1.CheckedChanged
    End Sub

    ''' <summary>
    ''' Reverses the segment whose m_DS row index is in the selected item's Tag. The lists are not
    ''' refreshed, so the user is asked to reload, and errors are swallowed.
    ''' </summary>
    Private Sub ReverseSelectedToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ReverseSelectedToolStripMenuItem.Click
        Try
            If ListView1.SelectedItems.Count > 0 Then
                ReverseSegment(CInt(ListView1.SelectedItems(0).Tag))
                MsgBox("Process Complete - Reload Segments")
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Reverses every checked ListView1 segment. An exception stops the loop part way without any
    ''' message.
    ''' </summary>
    Private Sub ReverseCheckedToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ReverseCheckedToolStripMenuItem.Click
        Try
            For Each i As ListViewItem In ListView1.Items
                If i.Checked Then
                    ReverseSegment(CInt(i.Tag))
                End If
            Next
            MsgBox("Process Complete - Reload Segments")
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Returns False when any range field is blank or any To is below its From. It also returns
    ''' False when a side breaks the parity chosen by CheckBox1: checked means left odd and right
    ''' even, unchecked means left even and right odd.
    ''' </summary>
    Private Function CheckRanges() As Boolean
        CheckRanges = True
        If txtLF.Text = "" Then CheckRanges = False
        If txtRF.Text = "" Then CheckRanges = False
        If txtLT.Text = "" Then CheckRanges = False
        If txtRT.Text = "" Then CheckRanges = False
        If Val(txtRT.Text) < Val(txtRF.Text) Then CheckRanges = False
        If Val(txtLT.Text) < Val(txtLF.Text) Then CheckRanges = False
        If CheckBox1.Checked Then
            ' A side whose From is zero skips the parity check, so an unaddressed side of 0 to 0
            ' is accepted.
            If Val(txtLF.Text) <> 0 Then
                If Not IsOdd(Val(txtLF.Text)) Then CheckRanges = False
                If Not IsOdd(Val(txtLT.Text)) Then CheckRanges = False
            End If
            If Val(txtRF.Text) <> 0 Then
                If IsOdd(Val(txtRF.Text)) Then CheckRanges = False
                If IsOdd(Val(txtRT.Text)) Then CheckRanges = False
            End If
        Else
            If Val(txtLF.Text) <> 0 Then
                If IsOdd(Val(txtLF.Text)) Then CheckRanges = False
                If IsOdd(Val(txtLT.Text)) Then CheckRanges = False
            End If
            If Val(txtRF.Text) <> 0 Then
                If Not IsOdd(Val(txtRF.Text)) Then CheckRanges = False
                If Not IsOdd(Val(txtRT.Text)) Then CheckRanges = False
            End If
        End If

    End Function

    ''' <summary>
    ''' Validates the fields and asks for confirmation. It then updates either the one ListView1
    ''' selection (RadioButton4 checked) or the whole ordered run through UpdateRanges.
    ''' </summary>
    Private Sub butUpdateRange_Click(sender As System.Object, e As System.EventArgs) Handles butUpdateRange.Click
        'check values
        If Not CheckRanges() Then
            Dim mymsg As String
            mymsg = "Problem found with proposed ranges. Please revise."
            MsgBox(mymsg, , "Update Ranges")
            Exit Sub
        End If
        If RadioButton4.Checked Then
            If ListView1.SelectedItems.Count > 0 Then
                Dim mymsg As String
                mymsg = "You are about to update address ranges on the selected segment. This operation cannot be undone."
                mymsg &= vbCrLf & "Do you want to apply the update?"
                If (MsgBox(mymsg, MsgBoxStyle.YesNo, "Update Ranges")) = MsgBoxResult.Yes Then
                    Dim itemSeg As ListViewItem = ListView1.SelectedItems(0)
                    UpdateRangeSingle(itemSeg)
                End If
            Else
                MsgBox("Selected segment not found.")
            End If
            'use item
        Else
            'use top block
            Dim mymsg As String
            mymsg = "You are about to update address ranges on the ordered segments. This operation cannot be undone."
            mymsg &= vbCrLf & "Do you want to apply the update?"
            If (MsgBox(mymsg, MsgBoxStyle.YesNo, "Update Ranges")) = MsgBoxResult.Yes Then
                UpdateRanges()
            End If
        End If


    End Sub


    ''' <summary>
    ''' Shows the tlOptions image only while at least one of its drop-down options is checked, and
    ''' shows text only when none are.
    ''' </summary>
    Private Sub tlAutoZoom_CheckedChanged(sender As Object, e As EventArgs) Handles tlAutoZoom.CheckedChanged
        Dim tlCtr As Integer = 0 'disabled should equal zero
        For Each drop As ToolStripMenuItem In tlOptions.DropDownItems
            If drop.Checked Then tlCtr = 1
        Next
        If tlCtr = 0 Then
            tlOptions.DisplayStyle = ToolStripItemDisplayStyle.Text
        Else
            tlOptions.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
        End If
    End Sub

#End Region
End Class
