' Adds records to, and edits records in, external ODBC tables that are linked to map features.
' AddODBCRelateFeature builds a new row in a relate table and writes it as an insert through a
' command-builder adapter, then reloads the relate tree. The row's values come from the selected
' feature's identifying value, the pick marker's position, project and user defaults, the
' feature's attribute rows, and, while an event is active, the user's choice of damage or resource
' type. The two flag handlers share m_ActiveDS: its first table holds the rows to change, and the
' first row of its second table holds an encrypted connection string. For each row they set
' flagreview to "No" or "Yes" and stamp lastupdated, through UpdateODBCTable, matching on muid_g.
Imports GMap.NET
Imports GMap.NET.WindowsForms
Imports GMap.NET.WindowsForms.Markers
Imports PrivoVia.modGeoSyncGo
Imports GPS2GIS
Imports GsGoDashboard.GoXMLUtilities



Partial Public Class frmMap
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Expects argRel.DS.Tables(0) to hold name/value pairs, with the field name in column 0 and
    ''' the value in column 1. Also needs treeRelates to have a selected node, because the tree is
    ''' refreshed after the insert.
    ''' </summary>
    Friend Sub AddODBCRelateFeature(ByVal argRel As GsRelate, ByVal argRow As DataRow)
        Dim strGoodID As String
        Dim hasGoodID As Boolean

        Try
            Dim goXMLReader As New GoXMLHandler
            Dim parseGuid As Guid
            Dim muid As String

            hasGoodID = False
            If argRel.DS Is Nothing Then
                hasGoodID = False
            Else
                ' The relate's LayerField value from the feature's attributes identifies the
                ' parent. When DS is Nothing or the value is empty, hasGoodID stays False and the
                ' method ends without a message.
                strGoodID = goXMLReader.GetXMLValue2(argRel.DS.Tables(0), argRel.LayerField)
                If strGoodID <> "" Then
                    hasGoodID = True
                End If
            End If

            If hasGoodID Then
                ' An empty relate connection string also ends the method silently.
                If argRel.CS <> "" Then
                    Dim pnt As GMapMarker = m_PickPnt
                    Dim dLong As Double
                    Dim dLat As Double

                    ' When the pick marker is hidden, the new record gets 0,0 as its coordinates.
                    If pnt.IsVisible Then
                        dLong = pnt.Position.Lng
                        dLat = pnt.Position.Lat
                    Else
                        dLong = 0.0
                        dLat = 0.0
                    End If

                    Dim constring As String = argRel.CS
                    Dim xField As String = argRel.XF
                    Dim yField As String = argRel.YF
                    Dim sTable As String
                    sTable = argRel.table

                    ' The name is lower-cased, and every "repnew" in it becomes "vw", so
                    ' "RepNew_Parcels" is read as "vw_parcels".
                    If argRel.table.ToLower.StartsWith("repnew") Then
                        sTable = argRel.table.ToLower.Replace("repnew", "vw")
                    End If

                    constring = GetConnectionString(constring)
                    ' Fill runs "select * from" against the table, opening and closing the
                    ' connection itself. The filled table supplies the column schema, and the
                    ' command builder derives its insert from this select.
                    Dim adapter As New System.Data.Odbc.OdbcDataAdapter("select * from " + sTable, New System.Data.Odbc.OdbcConnection(constring))
                    Dim dscmd As New System.Data.DataSet
                    Dim scb As System.Data.Odbc.OdbcCommandBuilder
                    adapter.Fill(dscmd, sTable)

                    scb = New System.Data.Odbc.OdbcCommandBuilder(adapter)

                    ' Column names in the generated insert are wrapped in square brackets.
                    scb.QuotePrefix = "["
                    scb.QuoteSuffix = "]"

                    Dim tblTable As DataTable = dscmd.Tables(0)

                    ' Rows.Add() appends an empty row in the Added state, so adapter.Update later
                    ' sends exactly one INSERT for it.
                    Dim row As DataRow = tblTable.Rows.Add()

                    ' Without the relate column the child cannot point at its parent. The row is
                    ' still filled, but hasGoodID turns False, so the insert is refused further
                    ' down.
                    If DataTableColumnExists(tblTable, argRel.RelateField) Then
                        row(argRel.RelateField) = strGoodID
                    Else
                        hasGoodID = False
                    End If

                    ' Each standard column is filled only if the target table has it, so tables
                    ' holding any subset of these columns are accepted. muid_g gets a fresh GUID
                    ' for every new record.
                    If DataTableColumnExists(tblTable, "muid_g") Then
                        parseGuid = Guid.NewGuid
                        muid = parseGuid.ToString
                        row("muid_g") = muid
                    End If

                    If DataTableColumnExists(tblTable, "created") Then
                        ' Date values are stored as text in the current culture's format.
                        row("created") = Date.Now.ToString
                    End If

                    If DataTableColumnExists(tblTable, "projectid") Then
                        row("projectid") = g_GoProject.GoProjectID
                    End If

                    If DataTableColumnExists(tblTable, "lastupdated") Then
                        row("lastupdated") = Date.Now.ToString
                    End If

                    If DataTableColumnExists(tblTable, "flagdelete") Then
                        row("flagdelete") = 0
                    End If

                    If DataTableColumnExists(tblTable, "flagactive") Then
                        row("flagactive") = 1
                    End If

                    If DataTableColumnExists(tblTable, "webid") Then
                        ' Managers stamp their own user WebID; everyone else stamps the project's
                        ' WebID.
                        If g_IsManager Then
                            row("webid") = g_Blob.GoUser.WebID
                        Else
                            row("webid") = g_GoProject.WebID
                        End If
                    End If


                    ' xField receives longitude and yField receives latitude.
                    If DataTableColumnExists(tblTable, xField) Then
                        row(xField) = dLong
                    End If

                    If DataTableColumnExists(tblTable, yField) Then
                        row(yField) = dLat
                    End If

                    ' Attribute pairs are copied after the defaults, so a matching attribute
                    ' overwrites a value set above, such as created or the coordinates. muid_g is
                    ' skipped so the new GUID is kept, and datetime columns are left untouched.
                    ' Numeric columns go through Val, so "12.5 m" stores 12.5 and "abc" stores 0.
                    For Each item In argRel.DS.Tables(0).Rows
                        If item(0).ToString.ToUpper = "MUID_G" Then
                        Else
                            If DataTableColumnExists(tblTable, item(0).ToString) = True Then
                                Select Case tblTable.Columns(item(0).ToString).DataType.Name.ToLower
                                    Case "datetime"
                                    Case "double", "int32", "integer"
                                        row(item(0).ToString) = Val(item(1).ToString)
                                    Case Else
                                        row(item(0).ToString) = item(1).ToString
                                End Select

                            End If
                        End If
                    Next

                    ' Event mode adds event ids and type pickers. constring is reset to the
                    ' relate's raw string before GetODBCFieldOption receives it.
                    If g_EM.Active Then
                        constring = argRel.CS

                        If DataTableColumnExists(tblTable, "gs_eventid") = True Then
                            ' Only the two damage-report queries take the overall EventID; every
                            ' other table takes the DailyEventID.
                            If sTable.ToLower = "qryedit_tbldamagerpt" Then
                                row("gs_eventid") = g_EM.EventID
                            ElseIf sTable.ToLower = "qryedit_tbldamage" Then
                                row("gs_eventid") = g_EM.EventID
                            Else
                                row("gs_eventid") = g_EM.DailyEventID
                            End If

                        End If

                        If DataTableColumnExists(tblTable, "damagetype") = True Then
                            Dim frmPick As New frmPickTable
                            frmPick.Text = "Pick Damage Type"
                            Dim bRequired As Boolean = False
                            Dim bPickList As Boolean = False
                            ' The option string is a comma-separated list, and only the text
                            ' before the first ";" of each entry is shown. For example,
                            ' "Individual;I,Public;P" lists "Individual" and "Public". An empty
                            ' string falls back to the fixed list below.
                            Dim sPickList As String = GetODBCFieldOption(constring, "damagetype", bRequired, bPickList)
                            If sPickList <> "" Then
                                Dim items() As String
                                items = sPickList.Split(",")
                                Dim smallitem() As String
                                Dim s As String
                                For Each item In items
                                    s = item
                                    smallitem = s.Split(";")
                                    frmPick.ListBox1.Items.Add(smallitem(0))
                                Next
                            Else
                                frmPick.ListBox1.Items.Add("Individual")
                                frmPick.ListBox1.Items.Add("Casualty")
                                frmPick.ListBox1.Items.Add("Public")
                                frmPick.ListBox1.Items.Add("Business")
                            End If

                            ' The first entry is preselected, so the user can confirm without
                            ' choosing. Cancelling stores "UNK".
                            frmPick.ListBox1.SelectedIndex = 0
                            frmPick.ShowDialog()
                            If frmPick.Cancel = False Then
                                row("damagetype") = frmPick.ListBox1.SelectedItem
                            Else
                                row("damagetype") = "UNK"
                            End If
                            frmPick.Dispose()
                        End If

                        ' Uses the same picker pattern as damagetype, with its own fallback list.
                        If DataTableColumnExists(tblTable, "resource_type") = True Then
                            Dim frmPick As New frmPickTable
                            frmPick.Text = "Pick Resource Type"
                            Dim bRequired As Boolean = False
                            Dim bPickList As Boolean = False
                            Dim sPickList As String = GetODBCFieldOption(constring, "resource_type", bRequired, bPickList)
                            If sPickList <> "" Then
                                Dim items() As String
                                items = sPickList.Split(",")
                                Dim smallitem() As String
                                Dim s As String
                                For Each item In items
                                    s = item
                                    smallitem = s.Split(";")
                                    frmPick.ListBox1.Items.Add(smallitem(0))
                                Next
                            Else
                                frmPick.ListBox1.Items.Add("Shelter")
                                frmPick.ListBox1.Items.Add("Warehouse")
                                frmPick.ListBox1.Items.Add("Distribution")
                            End If

                            frmPick.ListBox1.SelectedIndex = 0
                            frmPick.ShowDialog()
                            If frmPick.Cancel = False Then
                                row("resource_type") = frmPick.ListBox1.SelectedItem
                            Else
                                row("resource_type") = "UNK"
                            End If
                            frmPick.Dispose()

                        End If

                    End If

                    ' The insert happens only while the relate id is still valid; otherwise the
                    ' user sees a message and the tree is left as it was.
                    If hasGoodID Then
                        adapter.Update(dscmd, sTable)
                    Else
                        ShowMessageGo(False, "Cannot create new record.")
                        Exit Sub
                    End If

                    ' The branch reloaded is the selected node's parent, or the node itself when
                    ' it is at the top. Its children are cleared and fetched again, but only when
                    ' chkRelateODBC is checked, and the branch is expanded only if records came
                    ' back.
                    ClearRelatesTable()
                    Dim parentNode As TreeNode
                    If Not treeRelates.SelectedNode.Parent Is Nothing Then
                        parentNode = treeRelates.SelectedNode.Parent
                    Else
                        parentNode = treeRelates.SelectedNode
                    End If

                    parentNode.Nodes.Clear()

                    If parentNode.Nodes.Count = 0 Then
                        If chkRelateODBC.Checked = True Then
                            GetLinkedRecordsODBC(parentNode.Tag, parentNode)
                        Else
                        End If
                        If parentNode.Nodes.Count <> 0 Then
                            parentNode.Expand()
                        End If
                    End If


                End If
            End If

        Catch ex As Exception
            ' Failures are written to debug output and shown to the user.
            Debug.WriteLine(ex.Message)
            MsgBox("Cannot create new record: " & ex.Message, MsgBoxStyle.Critical, "GeoSync Go")
        End Try

    End Sub

    ''' <summary>
    ''' Sets flagreview to "No" on every row of the active table. Before anything is changed it
    ''' checks three things: the second table has a connectionstring value longer than 5 characters
    ''' (which is decrypted with g_EncKey), and the first table has an edittable column. If any
    ''' check fails, the same message is shown and the handler exits.
    ''' </summary>
    Private Sub FlagOffToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FlagOffToolStripMenuItem.Click
        Dim strReview As String = ""
        Dim ds As DataTable = m_ActiveDS.Tables(0)
        Dim ds2 As DataTable = m_ActiveDS.Tables(1)
        Dim constring As String = ""

        If ds Is Nothing Then
            Exit Sub
        End If

        Dim connectionStr As Boolean = True

        If DataTableColumnExists(ds2, "connectionstring") = False Then
            connectionStr = False
        Else
            ' Reads the first row of ds2, so that table must contain at least one row.
            If IsDBNull(ds2.Rows(0).Item("connectionstring")) = False Then
                constring = ds2.Rows(0).Item("connectionstring")
                If constring.Length > 5 Then
                    constring = Decrypt(constring, modGeoSyncGo.g_EncKey)
                Else
                    connectionStr = False
                End If

            Else
                connectionStr = False
            End If
        End If

        If DataTableColumnExists(ds, "edittable") = False Then
            connectionStr = False
        End If

        If connectionStr = False Then
            MsgBox("FlagReview column missing", MsgBoxStyle.Critical, "GeoSync Go")
            Exit Sub
        End If

        If MsgBox("Your are about to update the current records. Proceed?", MsgBoxStyle.YesNo, "GeoSync GO") = MsgBoxResult.No Then
            Exit Sub
        End If

        ShowWorkingGo(True, "Setting FlagReview OFF...")
        ' DoEvents lets the working indicator paint before the update loop blocks the UI thread.
        System.Windows.Forms.Application.DoEvents()

        Try

            Dim r As Object

            strReview = "No"
            Dim failCount As Integer = 0

            Dim command As String
            Dim muid As String

            ' Each row names its own edittable and is updated on a separate connection, so one
            ' dataset can touch several tables. If one of three rows fails, the user sees "1
            ' record(s) could not be updated."
            For Each r In ds.Rows


                muid = r("muid_g")

                command = "update " & r("edittable") & " set flagreview = ?, " _
                   & " lastupdated = ?"

                command = command + " where muid_g = ?"

                ' ODBC binds "?" placeholders by position, so the values must follow the order
                ' flagreview, lastupdated, muid_g. A failed row is counted and reported after
                ' the loop.
                If Not UpdateODBCTable(constring, r("edittable"), command, strReview, Date.Now.ToString, muid) Then failCount += 1

            Next

            If failCount > 0 Then
                MsgBox(failCount & " record(s) could not be updated.", MsgBoxStyle.Exclamation, "GeoSync Go")
            End If

        Catch ex As Exception
            MsgBox("Update stopped: " & ex.Message, MsgBoxStyle.Critical, "GeoSync Go")
        End Try

        ' The indicator is hidden on every path that gets past the confirmation prompt.
        ShowWorkingGo(False, "Clearing FlagReview...")

    End Sub

    ''' <summary>
    ''' Opens a dedicated connection and binds each entry of argValues, in order, as a positional
    ''' "?" parameter. It then runs the command once. Any exception makes it return False; otherwise
    ''' it returns True. The adapter only holds the command.
    ''' </summary>
    Private Function UpdateODBCTable(ByVal argConnString As String, ByVal argTable As String, ByVal argCommand As String, ByVal ParamArray argValues() As Object) As Boolean


        Dim adp As New System.Data.Odbc.OdbcDataAdapter
        Dim conn As System.Data.Odbc.OdbcConnection

        conn = New System.Data.Odbc.OdbcConnection(GetConnectionString(argConnString))

        Try
            conn.Open()
            adp.UpdateCommand = conn.CreateCommand
            adp.UpdateCommand.CommandText = argCommand
            For Each value As Object In argValues
                adp.UpdateCommand.Parameters.AddWithValue("?", value)
            Next
            adp.UpdateCommand.ExecuteNonQuery()

            conn.Close()
            conn.Dispose()

        Catch ep As Exception
            Return False
        Finally
            conn.Dispose()
        End Try

        Return (True)

    End Function

    ''' <summary>
    ''' Works the same way as the FlagOff handler, with the same checks, confirmation and per-row
    ''' update, but writes "Yes" to flagreview.
    ''' </summary>
    Private Sub FlagOnToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FlagOnToolStripMenuItem.Click
        Dim strReview As String = ""
        Dim ds As DataTable = m_ActiveDS.Tables(0)
        Dim ds2 As DataTable = m_ActiveDS.Tables(1)
        Dim constring As String = ""

        If ds Is Nothing Then
            Exit Sub
        End If

        Dim connectionStr As Boolean = True

        If DataTableColumnExists(ds2, "connectionstring") = False Then
            connectionStr = False
        Else
            If IsDBNull(ds2.Rows(0).Item("connectionstring")) = False Then
                constring = ds2.Rows(0).Item("connectionstring")
                If constring.Length > 5 Then
                    constring = Decrypt(constring, modGeoSyncGo.g_EncKey)
                Else
                    connectionStr = False
                End If

            Else
                connectionStr = False
            End If
        End If

        If DataTableColumnExists(ds, "edittable") = False Then
            connectionStr = False
        End If

        If connectionStr = False Then
            MsgBox("FlagReview column missing", MsgBoxStyle.Critical, "GeoSync Go")
            Exit Sub
        End If

        If MsgBox("Your are about to update the current records. Proceed?", MsgBoxStyle.YesNo, "GeoSync GO") = MsgBoxResult.No Then
            Exit Sub
        End If

        ShowWorkingGo(True, "Setting FlagReview ON...")
        System.Windows.Forms.Application.DoEvents()

        Try

            Dim r As Object

            strReview = "Yes"
            Dim failCount As Integer = 0

            Dim command As String
            Dim muid As String

            For Each r In ds.Rows


                muid = r("muid_g")

                command = "update " & r("edittable") & " set flagreview = ?, " _
                   & " lastupdated = ?"

                command = command + " where muid_g = ?"

                ' Values are passed in the order flagreview, lastupdated, muid_g to match the
                ' placeholders, and each failed row adds to failCount.
                If Not UpdateODBCTable(constring, r("edittable"), command, strReview, Date.Now.ToString, muid) Then failCount += 1

            Next

            If failCount > 0 Then
                MsgBox(failCount & " record(s) could not be updated.", MsgBoxStyle.Exclamation, "GeoSync Go")
            End If

        Catch ex As Exception
            MsgBox("Update stopped: " & ex.Message, MsgBoxStyle.Critical, "GeoSync Go")
        End Try

        ShowWorkingGo(False, "Clearing FlagReview...")

    End Sub

End Class
