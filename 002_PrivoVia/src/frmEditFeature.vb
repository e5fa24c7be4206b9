' Edits the attributes of one map feature or one related record, either in a bound grid or in a
' two-column field layout built at run time. LoadFeature and LoadRelate set toolbar state and the
' stored location, then LoadFeatureODBC, LoadRelateODBC or LoadFeatureXML read a row and call
' AddtoForm once per column, which puts the column name in a read-only box in column 0 and an
' editor in column 1 of TableLayoutPanel1. Saving reads each label's text back as the column name
' and writes the editor text to the cached row and, for ODBC sources, through UpdateODBC or
' UpdateRelateODBC to the database. A per-column option string from GetODBCFieldOption2 picks the
' editor kind: plain text, a text box with a picker button, or a combo list. The load methods set
' the shared fields m_Ds, m_Row, m_CS, m_Relate and m_RelateRow, and the save, delete, print and
' reload handlers depend on them. A non-Nothing m_RelateRow sends every handler down the relate
' path.
Imports System.IO.Directory
Public Class frmEditFeature

    ''' <summary>
    ''' True after a save or a delete, False after a cancel. The caller reads it through SaveGrid
    ''' after the form closes to decide whether to keep the changes.
    ''' </summary>
    Private m_SaveGrid As Boolean = False
    ''' <summary>
    ''' Layer dataset passed to the load methods. Tables(0), also named "gslayer", holds the feature
    ''' rows. Row 0 of Tables(1) holds the encrypted "connectionstring" and the default "table".
    ''' </summary>
    Private m_Ds As DataSet = Nothing
    ''' <summary>
    ''' Row index into gslayer, or the fid value when the map layer is filtered, as the load and
    ''' print code read it.
    ''' </summary>
    Private m_Row As Integer
    ''' <summary>
    ''' Decrypted feature connection string, set by LoadFeatureODBC. EditODBCOptions uses it for
    ''' option lookups, and both update methods use it for their schema queries.
    ''' </summary>
    Private m_CS As String
    ''' <summary>
    ''' Set together with m_RelateRow by LoadRelateODBC. While m_RelateRow is not Nothing, save,
    ''' delete, option editing and reloads all work on the related record instead of the gslayer
    ''' feature.
    ''' </summary>
    Private m_Relate As GsRelate
    Private m_RelateRow As DataRow = Nothing
    ''' <summary>
    ''' Inspection frequency read from an insp_freq column during loading. The Next button on
    ''' next_insp fields passes it to the date dialog.
    ''' </summary>
    Private m_inspFreq As String = ""

    ''' <summary>
    ''' Set True by both ODBC loaders and never cleared in this class. tlClose uses it to choose a
    ''' database write over a purely in-memory save.
    ''' </summary>
    Private m_IsODBCSource As Boolean = False
    ''' <summary>
    ''' Location handed to the address picker. Both load entry points reset it to 0 and then fill it
    ''' from the row coordinates or from g_LinkObject.
    ''' </summary>
    Private m_Latitude As Double = 0
    Private m_Longitude As Double = 0

    Friend Property SaveGrid() As Boolean
        Get
            Return m_SaveGrid
        End Get
        Set(ByVal Value As Boolean)
            m_SaveGrid = Value
        End Set
    End Property

    ''' <summary>
    ''' Grid mode: hides the field layout and binds the whole gslayer table to DataGridView1 for
    ''' direct cell editing. Rows cannot be added but can be deleted.
    ''' </summary>
    Friend Sub LoadLayer(ByVal argGseXML As DataSet)
        TableLayoutPanel1.Visible = False
        DataGridView1.Dock = DockStyle.Fill
        DataGridView1.Visible = True

        Try

            Tools.Visible = True
            tlUpdate.Visible = False
            tlDelete.Visible = False


            DataGridView1.DataSource = argGseXML.Tables("gslayer")
            With Me.DataGridView1

                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = True
                .RowHeadersVisible = True
                .Columns("fid").ReadOnly = True
                Dim IsReadOnly As Boolean = False
                ' IsReadOnly latches. Once a header reads muid_g in any case, that column and
                ' every later one become read-only, and earlier columns are set writable. With
                ' columns name, type, muid_g, x1 in that order, name and type are editable and
                ' muid_g and x1 are not.
                For q As Integer = 0 To .Columns.Count - 1

                    If .Columns(q).HeaderText.ToLower = "muid_g" Then
                        IsReadOnly = True
                    End If
                    .Columns(q).ReadOnly = IsReadOnly
                Next
            End With


        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Hides the panel while it removes every control, then resets RowCount to 0 so the next
    ''' AddtoForm call places its controls in row 0. Tooltips are removed with the labels they
    ''' belonged to. Every reload calls this first, because the loaders only append rows.
    ''' </summary>
    Private Sub ClearForm()
        With TableLayoutPanel1
            .Visible = False
            .Controls.Clear()
            .RowCount = 0
            .Visible = True
        End With
        ToolTip1.RemoveAll()
    End Sub

    ''' <summary>
    ''' Click handler for the small options button docked inside a field label. sender.parent is
    ''' that label box, and its text is the column name. The method reads the column's stored
    ''' option, lets a manager change it in frmODBCFieldOptions, saves it and rebuilds the form so
    ''' the new editor kind shows at once.
    ''' </summary>
    Private Sub EditODBCOptions(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim cs As String
        Dim Required As Boolean = False
        Dim [Alias] As String
        Dim WasRequired As Boolean = False
        [Alias] = ""
        Dim FieldOption As String = ""
        ' Relate records keep their options under the relate connection and features under m_CS,
        ' so both the read and the write below must use the same cs.
        If m_RelateRow Is Nothing Then
            cs = m_CS
        Else
            cs = m_Relate.CS
        End If

        ' Required, WasRequired and Alias are passed so the call can fill them. Required alone
        ' decides whether the dialog opens at all; when it stays False the click does nothing.
        FieldOption = GetODBCFieldOption2(cs, sender.parent.text, Required, WasRequired, [Alias])

        If Required Then
            Dim ff As New frmODBCFieldOptions()
            ff.SetColumn(sender.parent.text, "list", sender.parent.text)
            ff.txtAlias.Text = [Alias]
            ' Option tokens map to fOption codes here and back again below. Both Select blocks
            ' must list the same pairs; list means a free comma list kept in txtList.
            Select Case FieldOption.ToLower
                Case ""
                    ff.fOption = enuFieldOpts.none
                    ff.RadioButton7.Checked = True
                Case "<pickfile>"
                    ff.fOption = enuFieldOpts.pickfile
                    ff.RadioButton7.Checked = True
                Case "<pickfolder>"
                    ff.fOption = enuFieldOpts.pickfolder
                    ff.RadioButton2.Checked = True
                Case "<pickstreet>"
                    ff.fOption = enuFieldOpts.pickstreet
                    ff.RadioButton3.Checked = True
                Case "<pickintersection>"
                    ff.fOption = enuFieldOpts.pickintersection
                    ff.RadioButton4.Checked = True
                Case "<pickaddress>"
                    ff.fOption = enuFieldOpts.pickaddress
                    ff.RadioButton5.Checked = True
                Case "<getlocation>"
                    ff.fOption = enuFieldOpts.getlocation
                    ff.RadioButton8.Checked = True
                Case "<pickdate>"
                    ff.fOption = enuFieldOpts.pickdate
                    ff.RadioButton10.Checked = True
                Case "<comment>"
                    ff.fOption = enuFieldOpts.comment
                    ff.RadioButton9.Checked = True
                ' Any other non-empty option is a comma list of "value;display" items, for example
                ' ",A;Active,I;Inactive". It is shown raw in txtList for editing.
                Case Else
                    ff.fOption = enuFieldOpts.list
                    ff.RadioButton6.Checked = True
                    ff.txtList.Text = FieldOption
            End Select
            ' Modal. ff.Cancel is read after it closes so that a cancelled dialog writes nothing.
            ff.ShowDialog()
            If Not ff.Cancel Then
                Select Case ff.fOption
                    'field option
                    Case enuFieldOpts.none
                        FieldOption = ""
                    Case enuFieldOpts.pickfile
                        FieldOption = "<pickfile>"
                    Case enuFieldOpts.pickfolder
                        FieldOption = "<pickfolder>"
                    Case enuFieldOpts.pickstreet
                        FieldOption = "<pickstreet>"
                    Case enuFieldOpts.pickintersection
                        FieldOption = "<pickintersection>"
                    Case enuFieldOpts.pickaddress
                        FieldOption = "<pickaddress>"
                    Case enuFieldOpts.getlocation
                        FieldOption = "<getlocation>"
                    Case enuFieldOpts.list
                        FieldOption = ff.txtList.Text
                    Case enuFieldOpts.comment
                        FieldOption = "<comment>"
                    Case enuFieldOpts.pickdate
                        FieldOption = "<pickdate>"
                End Select
                [Alias] = ff.txtAlias.Text
                ' Saves the option and alias first, then clears and rebuilds, so the reload reads
                ' the new option and builds the matching editor.
                UpdateODBCFieldOption2(cs, sender.parent.text, FieldOption, [Alias])
                ClearForm()
                If m_RelateRow Is Nothing Then
                    LoadFeatureODBC(m_Ds, m_Row)
                Else
                    LoadRelateODBC(m_Relate, m_RelateRow)
                End If
            End If
            ff.Dispose()
            ff = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Click handler for picker buttons docked inside editor text boxes. The button Tag holds the
    ''' option token, and sender.parent is the text box that receives the chosen value. Each dialog
    ''' writes back only when it was not cancelled.
    ''' </summary>
    Private Sub OptionButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim dDate As frmSetInspDate
        Dim dPickAddress As frmPickAddress = Nothing
        Dim dfb As FolderBrowserDialog = Nothing
        Dim dFileExplorer As OpenFileDialog = Nothing

        Try

            Dim fbutton As Button = CType(sender, Button)
            Select Case fbutton.Tag.ToString.ToLower
                ' Both tokens use the date dialog. For pickdate the frequency controls are hidden
                ' and no frequency is passed; for next_insp m_inspFreq is passed so the dialog can
                ' offer a next date.
                Case "<next_insp>", "<pickdate>"
                    dDate = New frmSetInspDate
                    If fbutton.Tag.ToLower = "<pickdate>" Then
                        dDate.SetDate("", sender.parent.text)
                        dDate.CheckBox1.Visible = False
                        dDate.TextBox1.Visible = False
                        dDate.Label1.Visible = False
                    Else
                        dDate.SetDate(m_inspFreq, sender.parent.text)
                    End If
                    dDate.ShowDialog()
                    If Not dDate.Cancel Then
                        ' The chosen date becomes the field text. A next_insp field turns red when
                        ' CheckBox1 was checked and light green otherwise; a pickdate field turns
                        ' white.
                        sender.parent.text = dDate.DateTimePicker1.Text
                        sender.parent.backcolor = Color.White
                        If fbutton.Tag.ToLower = "<next_insp>" Then
                            If dDate.CheckBox1.Checked Then
                                sender.parent.backcolor = Color.Red
                            Else
                                sender.parent.backcolor = Color.LightGreen
                            End If
                        End If
                    End If
                    dDate.Dispose()
                    dDate = Nothing
                ' One address dialog serves all four tokens. The stored location seeds it, and the
                ' token selects the tab: 0 streets, 1 intersections, 2 addresses, 3 location. The
                ' location tab loads no list first.
                Case "<pickstreet>", "<pickintersection>", "<pickaddress>", "<getlocation>"
                    dPickAddress = New frmPickAddress()
                    dPickAddress.SetLatLng(m_Latitude, m_Longitude)
                    Select Case sender.tag.ToString.ToLower
                        Case "<pickstreet>"
                            dPickAddress.FillStreets()
                            dPickAddress.TabControl1.SelectedIndex = 0
                        Case "<pickintersection>"
                            dPickAddress.FillIntersection()
                            dPickAddress.TabControl1.SelectedIndex = 1
                        Case "<pickaddress>"
                            dPickAddress.FillAddress()
                            dPickAddress.TabControl1.SelectedIndex = 2
                        Case "<getlocation>"

                            dPickAddress.TabControl1.SelectedIndex = 3
                    End Select


                    dPickAddress.ShowDialog()
                    If Not dPickAddress.Cancel Then
                        sender.parent.text = dPickAddress.ReturnValue
                    End If
                    dPickAddress.Dispose()
                    dPickAddress = Nothing
                ' Any result other than Cancel copies the chosen path into the field.
                Case "<pickfolder>"
                    dfb = New Windows.Forms.FolderBrowserDialog
                    If dfb.ShowDialog <> Windows.Forms.DialogResult.Cancel Then
                        sender.parent.text = dfb.SelectedPath
                    End If

                    dfb.Dispose()
                    dfb = Nothing

                ' Single selection, so FileName is the one chosen file.
                Case "<pickfile>"
                    dFileExplorer = New Windows.Forms.OpenFileDialog
                    dFileExplorer.Multiselect = False
                    If dFileExplorer.ShowDialog <> Windows.Forms.DialogResult.Cancel Then
                        sender.parent.text = dFileExplorer.FileName
                    End If
                    dFileExplorer.Dispose()
                    dFileExplorer = Nothing
            End Select


        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Appends one field row to TableLayoutPanel1: column 0 is a read-only box whose Text is
    ''' argName, and column 1 is the editor. The save, delete and browse handlers all use that label
    ''' text as the DataRow column key, so it must stay the exact column name. argType picks the
    ''' editor family and argOptions picks the editor within "text". A hidden field returns before
    ''' RowCount grows, so it leaves no empty row. All current callers pass "text".
    ''' </summary>
    Private Sub AddtoForm(ByVal argName As String, ByVal argType As String, ByVal argOptions As String, ByVal argValue As Object, Optional ByVal fldAlias As String = "")

        Dim cmbo As ComboBox
        Dim cval As cValue
        Dim dtp As DateTimePicker
        Dim oButtonNext As Button
        Dim oButtonOptions As Button
        Dim fText As Font = New Font("Segoe UI", 8)
        Dim ocb As ComboBox
        Dim otb As TextBox
        Dim txtName As String
        Dim Items() As String
        Dim Item As String = ""
        Dim KeyValue() As String
        Dim RL As Integer
        Dim kv() As String
        Dim UserType As String = ""
        Try

            ' UserType is read from the manager's user record or from the project. It is compared
            ' below with "ma" and "ma2" to lock WEBID.
            If g_IsManager Then
                UserType = g_Blob.GoUser.IxtaVikType
            Else
                UserType = g_GoProject.IxtaVikType
            End If

            ' Unless Show All Fields is checked, these system columns are skipped entirely.
            ' Because they are never on the form, the save loops never write them.
            If Not ShowAllFieldsToolStripMenuItem.Checked Then
                Dim q As String = argName.ToUpper
                Select Case q
                    Case "FORMID", "DEVICEID"
                        Return
                    Case "REPORTDATE", "GPSINFO"
                        Return
                    Case "EDITTABLE", "STATUS"
                        Return
                    Case "GS_EVENTID", "ID"
                        Return
                    Case "FLAGACTIVE"
                        Return
                End Select
            End If
            ' Geometry columns are never shown, whatever the menu state. UpdateODBC leaves the
            ' same names out of its column list.
            Dim s As String = argName.ToLower
            Select Case s
                Case "geo", "geolist"
                    Return
                Case "geometry"
                    Return
                Case "m_arc"
                    Return
            End Select

            With TableLayoutPanel1
                ' Every control added below is placed at RowCount - 1, the row created here.
                .RowCount = .RowCount + 1
            End With
            ' A column named next_insp always gets the next-inspection editor, whatever option is
            ' stored for it.
            If argName.ToLower = "next_insp" Then
                argOptions = "<next_insp>"
            End If
            'Label  (column 0)
            otb = New TextBox
            otb.ReadOnly = True
            otb.Text = argName
            otb.Dock = DockStyle.Top
            ' The field alias appears only as the label's tooltip; the visible label stays the raw
            ' column name.
            ToolTip1.SetToolTip(otb, fldAlias)
            otb.Visible = True
            otb.TabStop = False
            ' Managers get an options button on text fields when Show Field Option Buttons is
            ' checked. The two empty cases list system fields that never get one. The button sits
            ' inside the label box, which is what makes EditODBCOptions read the column name from
            ' sender.parent.
            If g_IsManager Then

                If argType.ToLower = "text" Then
                    Select Case argName.ToUpper

                        Case "REPORTDATE", "GPSINFO", "WEBID", "CREATED", "EDITTABLE", "STATUS", "GS_EVENTID"
                        Case "MUID_G", "ID", "GSID", "XLONG", "YLAT", "LASTUPDATED", "FLAGACTIVE", "FLAGDELETE"
                        Case Else
                            If ShowFieldOptionButtonsToolStripMenuItem.Checked Then
                                oButtonOptions = New Button
                                oButtonOptions.Visible = True
                                oButtonOptions.Height = otb.Height
                                oButtonOptions.Width = oButtonOptions.Height
                                oButtonOptions.Visible = True
                                oButtonOptions.Dock = DockStyle.Right
                                oButtonOptions.Tag = argOptions
                                oButtonOptions.TabStop = False
                                AddHandler oButtonOptions.Click, AddressOf Me.EditODBCOptions
                            End If
                            otb.Controls.Add(oButtonOptions)
                    End Select


                End If
            End If

            With TableLayoutPanel1

                .Controls.Add(otb, 0, .RowCount - 1)
                ' Only "text" and "date" build an editor. "number", "boolean" and "button" add
                ' just the label, leaving column 1 empty for that row.
                Select Case argType.ToLower

                    Case "text"

                        Select Case argOptions.ToLower
                            ' Multi-line box 50 pixels high with a vertical scroll bar for free
                            ' comments.
                            Case "<comment>"
                                otb = New TextBox()
                                With otb
                                    .ReadOnly = False
                                    .Text = ""
                                    .Dock = DockStyle.Top
                                    .Visible = True
                                    .Multiline = True
                                    .Height = 50
                                    .ScrollBars = ScrollBars.Vertical
                                End With
                                .Controls.Add(otb, 1, .RowCount - 1)
                                If Not argValue Is Nothing Then otb.Text = argValue.ToString.Trim

                            ' Read-only box with a Next button. The value can only change through
                            ' the date dialog in OptionButtonClick. A stored date earlier than
                            ' Date.Now shows red, and a later one shows light green. A non-date
                            ' value leaves the box empty.
                            Case "<next_insp>"
                                otb = New TextBox
                                With otb
                                    .ReadOnly = False
                                    .Text = ""
                                    .Dock = DockStyle.Top
                                    .Visible = True
                                End With

                                oButtonNext = New Button
                                With oButtonNext
                                    .Visible = True
                                    .Height = otb.Height
                                    .Width = .Height * 2
                                    .Font = fText
                                    .AutoSize = True
                                    .AutoSizeMode = Windows.Forms.AutoSizeMode.GrowAndShrink
                                    .Text = "Next"
                                    .TextAlign = ContentAlignment.TopCenter
                                    .Visible = True
                                    .Dock = DockStyle.Right
                                    .TabStop = False
                                    .Cursor = Cursors.Hand
                                    .Tag = "<next_insp>"
                                    AddHandler oButtonNext.Click, AddressOf Me.OptionButtonClick
                                End With

                                otb.ReadOnly = True
                                otb.Controls.Add(oButtonNext)
                                .Controls.Add(otb, 1, .RowCount - 1)
                                If Not argValue Is Nothing Then
                                    If IsDate(argValue) Then
                                        otb.Text = argValue
                                        If CDate(argValue) < Date.Now Then
                                            otb.BackColor = Color.Red
                                        Else
                                            otb.BackColor = Color.LightGreen
                                        End If
                                    End If
                                End If

                            ' The box stays editable and gets a square button whose Tag repeats
                            ' the option, so OptionButtonClick knows which dialog to open.
                            Case "<pickdate>", "<pickfile>", "<pickfolder>", _
                                 "<pickstreet>", "<pickaddress>", "<pickintersection>", "<getlocation>"
                                otb = New TextBox
                                With otb
                                    .ReadOnly = False
                                    .Text = ""
                                    .Dock = DockStyle.Top
                                    .Visible = True
                                End With

                                oButtonNext = New Button
                                With oButtonNext
                                    .Visible = True
                                    .Height = otb.Height
                                    .Width = .Height
                                    .Visible = True
                                    .Dock = DockStyle.Right
                                    .TabStop = False
                                    .Tag = argOptions
                                    AddHandler oButtonNext.Click, AddressOf Me.OptionButtonClick
                                End With

                                otb.Controls.Add(oButtonNext)
                                .Controls.Add(otb, 1, .RowCount - 1)
                                If Not argValue Is Nothing Then
                                    otb.Text = argValue.ToString.Trim
                                End If

                                'hide some of the fields from the user if online editing
                                Select Case argName.ToUpper
                                    Case "GSID", "XLONG", "YLAT", "LASTUPDATED", "CREATED", "MUID_G"
                                        otb.ReadOnly = True
                                        otb.BackColor = Color.DarkGray

                                    Case "REPORTDATE", "GPSINFO", "EDITTABLE", "STATUS", "GS_EVENTID"
                                        otb.ReadOnly = True
                                        otb.BackColor = Color.DarkGray

                                    Case "ID", "FLAGACTIVE", "FLAGDELETE"
                                        otb.ReadOnly = True
                                        otb.BackColor = Color.DarkGray

                                End Select

                                ' WEBID is locked for user types ma and ma2 in any letter case, on
                                ' this path and the plain-text path below.
                                If UserType.ToLower = "ma" And argName.ToUpper = "WEBID" Then
                                    otb.ReadOnly = True
                                    otb.BackColor = Color.DarkGray
                                End If
                                If UserType.ToLower = "ma2" And argName.ToUpper = "WEBID" Then
                                    otb.ReadOnly = True
                                    otb.BackColor = Color.DarkGray
                                End If

                            ' No option: a plain text box. The Tag keeps the empty option string.
                            Case ""
                                otb = New TextBox
                                With otb
                                    .ReadOnly = False
                                    .Text = ""
                                    .Dock = DockStyle.Top
                                    .Visible = True
                                    .Tag = argOptions
                                End With

                                .Controls.Add(otb, 1, .RowCount - 1)
                                If Not argValue Is Nothing Then
                                    otb.Text = argValue.ToString.Trim
                                End If
                                ' When the project description starts with "MS4-", the customer id
                                ' is forced to its first space-separated word and locked. A
                                ' description "MS4-12 North" gives "MS4-12".
                                If argName.ToUpper = "CUSTID" Then
                                    If Not g_GoProject Is Nothing Then
                                        If g_GoProject.Description.StartsWith("MS4-") Then
                                            Dim customerid() As String = g_GoProject.Description.Split(" "c)
                                            otb.ReadOnly = True
                                            otb.Text = customerid(0).Trim
                                        End If
                                    End If
                                End If

                                ' PROJECTID always shows the current project id when a project is
                                ' loaded, replacing the stored value, so a save writes the project
                                ' id.
                                If argName.ToUpper = "PROJECTID" Then
                                    If Not g_GoProject Is Nothing Then
                                        otb.Text = g_GoProject.GoProjectID
                                    End If
                                End If

                                ' System columns are locked, greyed and taken out of the tab
                                ' order.
                                Select Case argName.ToUpper
                                    Case "RECORDDATE", "REPORTDATE", "GPSINFO", "CREATED", "DEVICEID", "FORMID"
                                        otb.ReadOnly = True
                                        otb.TabStop = False
                                        otb.BackColor = Color.DarkGray
                                    Case "EDITTABLE", "STATUS", "GS_EVENTID", "MUID_G", "ID", "GSID"
                                        otb.ReadOnly = True
                                        otb.TabStop = False
                                        otb.BackColor = Color.DarkGray
                                    Case "LASTUPDATED", "FLAGACTIVE", "FLAGDELETE"
                                        otb.ReadOnly = True
                                        otb.TabStop = False
                                        otb.BackColor = Color.DarkGray
                                End Select
                                If UserType.ToLower = "ma" And argName.ToUpper = "WEBID" Then
                                    otb.ReadOnly = True
                                    otb.BackColor = Color.DarkGray
                                End If
                                If UserType.ToLower = "ma2" And argName.ToUpper = "WEBID" Then
                                    otb.ReadOnly = True
                                    otb.BackColor = Color.DarkGray
                                End If
                            ' Any other option text builds a combo list. Items are separated by
                            ' commas, and each item is "value;display" or a single word used as
                            ' both. A leading comma makes the list closed (DropDownList); without
                            ' it the user can also type free text. Empty items, such as the one
                            ' before a leading comma, are skipped.
                            Case Else
                                cmbo = New ComboBox
                                With cmbo
                                    .Sorted = True
                                    .Dock = DockStyle.Top
                                    If argOptions.StartsWith(",") Then
                                        .DropDownStyle = ComboBoxStyle.DropDownList

                                    Else
                                        .DropDownStyle = ComboBoxStyle.DropDown
                                    End If
                                    .BackColor = Color.Wheat
                                    KeyValue = argOptions.Split(","c)
                                    For Each Item In KeyValue
                                        If Item <> "" Then
                                            cval = New cValue
                                            kv = Item.Split(";"c)
                                            If kv.Length > 1 Then
                                                cval.Display = kv(1).Trim
                                                cval.Value = kv(0).Trim
                                            Else
                                                cval.Display = kv(0).Trim
                                                cval.Value = kv(0).Trim
                                            End If
                                            ' A stored value that matches an item value in any
                                            ' case is swapped for that item's display text, so
                                            ' setting cmbo.Text below selects it. With
                                            ' ",A;Active,I;Inactive" and a stored "a", the combo
                                            ' shows Active.
                                            If cval.Value.ToUpper = argValue.ToString.ToUpper Then
                                                argValue = cval.Display
                                            End If

                                            .Items.Add(cval)

                                        End If
                                    Next
                                    ' UpdateODBC reads cValue.Value from SelectedItem, so the
                                    ' saved value is the code and not the display text.
                                    .DisplayMember = "Display"
                                    .ValueMember = "Value"
                                    'sort of disable the mousewheel on the combobox
                                    AddHandler .MouseWheel, AddressOf cbo_MouseWheel

                                    .Visible = True
                                End With
                                .Controls.Add(cmbo, 1, .RowCount - 1)
                                If Not argValue Is Nothing Then
                                    cmbo.Text = argValue.ToString
                                End If
                        End Select
                    Case "number"
                    ' The date branch repeats the next_insp editor from the text branch. Any other
                    ' column gets a DateTimePicker, which is disabled for lastupdated and created
                    ' because those are stamped by the code.
                    Case "date"
                        If argName.ToLower = "next_insp" Then
                            otb = New TextBox
                            With otb
                                .ReadOnly = False
                                .Text = ""
                                .Dock = DockStyle.Top
                                .Visible = True
                            End With

                            oButtonNext = New Button
                            With oButtonNext
                                .Visible = True
                                .Height = otb.Height
                                .Width = .Height * 2
                                .Font = fText
                                .AutoSize = True
                                .AutoSizeMode = Windows.Forms.AutoSizeMode.GrowAndShrink
                                .Text = "Next"
                                .TextAlign = ContentAlignment.TopCenter
                                .Visible = True
                                .Dock = DockStyle.Right
                                .TabStop = False
                                .Cursor = Cursors.Hand
                                .Tag = "<next_insp>"
                                AddHandler oButtonNext.Click, AddressOf Me.OptionButtonClick
                            End With

                            otb.ReadOnly = True
                            otb.Controls.Add(oButtonNext)
                            .Controls.Add(otb, 1, .RowCount - 1)
                            If Not argValue Is Nothing Then
                                If IsDate(argValue) Then
                                    otb.Text = argValue
                                    If CDate(argValue) < Date.Now Then
                                        otb.BackColor = Color.Red
                                    Else
                                        otb.BackColor = Color.LightGreen
                                    End If
                                End If
                            End If
                        Else


                            dtp = New DateTimePicker()
                            With dtp
                                .Dock = DockStyle.Top
                                .Visible = True
                            End With
                            If argName.ToLower = "lastupdated" Then
                                dtp.Enabled = False
                            End If
                            If argName.ToLower = "created" Then
                                dtp.Enabled = False
                            End If
                            .Controls.Add(dtp, 1, .RowCount - 1)
                            If Not argValue Is Nothing Then
                                If IsDate(argValue) Then
                                    ' The picker keeps its default value unless the stored value
                                    ' is a valid date.
                                    dtp.Value = argValue
                                End If
                            End If
                        End If
                    Case "boolean"
                    Case "button"
                End Select
            End With
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Marks the wheel event as handled so that scrolling over a combo does not change its
    ''' selection. The cast relies on the event arguments being HandledMouseEventArgs.
    ''' </summary>
    Private Sub cbo_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim ee As HandledMouseEventArgs = CType(e, HandledMouseEventArgs)
        ee.Handled = True
    End Sub
    ''' <summary>
    ''' Entry point for a related record. Saving is enabled only when g_AllowODBCEdit is set and the
    ''' map layer is not filtered. In that case managers also get Delete and the option button menu.
    ''' The record's own ylat and xlong columns become the picker location before LoadRelateODBC
    ''' builds the fields.
    ''' </summary>
    Friend Sub LoadRelate(ByVal argRel As GsRelate, ByVal argRow As DataRow)
        Try
            ShowWaitCursor(True)
            DataGridView1.Visible = False
            TableLayoutPanel1.Visible = True
            TableLayoutPanel1.Dock = DockStyle.Fill

            ClearForm()
            Tools.Visible = False
            tlDelete.Visible = False
            tlClose.Enabled = False
            butPrint.Visible = True

            ' tlClose is the save button, so its Enabled state is the editing permission for the
            ' whole form.
            tlClose.Enabled = g_AllowODBCEdit
            If Not g_MapForm Is Nothing Then
                If g_MapForm.GsLayerisFiltered.Checked = True Then
                    tlClose.Enabled = False
                End If
            End If

            If tlClose.Enabled Then
                tlDelete.Visible = g_IsManager
                ShowFieldOptionButtonsToolStripMenuItem.Visible = g_IsManager
                Tools.Visible = True
            End If
            ' Reset here so that a record without coordinates does not keep the previous record's
            ' location.
            m_Latitude = 0
            m_Longitude = 0
            ' The location is read from xlong and ylat only when both columns exist and hold values.
            If DataTableColumnExists(argRow.Table, "XLong") Then
                If DataTableColumnExists(argRow.Table, "YLat") AndAlso Not IsDBNull(argRow.Item("ylat")) AndAlso Not IsDBNull(argRow.Item("xlong")) Then

                    m_Latitude = CDbl(argRow.Item("ylat"))
                    m_Longitude = CDbl(argRow.Item("xlong"))
                End If

            End If
            LoadRelateODBC(argRel, argRow)
        Catch ex As Exception
            ' Unlike LoadFeature, a failure here is reported to the user.
            ShowMessageGo(False, "Error: " & ex.Message)
        End Try
        ' Outside the Try, so the wait cursor is cleared even after an error.
        ShowWaitCursor(False)
    End Sub

    ''' <summary>
    ''' Entry point for a layer feature. The picker location comes from g_LinkObject rather than
    ''' from the row. isODBC picks the database-backed loader, with the same edit permission rules
    ''' as LoadRelate, or the XML loader, which always leaves saving disabled.
    ''' </summary>
    Friend Sub LoadFeature(ByVal argGseXML As DataSet, ByVal argRow As Integer, Optional ByVal isODBC As Boolean = False)

        Try
            ShowWaitCursor(True)
            DataGridView1.Visible = False
            TableLayoutPanel1.Visible = True
            TableLayoutPanel1.Dock = DockStyle.Fill
            TableLayoutPanel1.BringToFront()
            ClearForm()
            Tools.Visible = False
            tlDelete.Visible = False
            tlClose.Enabled = False
            butPrint.Visible = True
            m_Latitude = 0
            m_Longitude = 0
            If Not g_LinkObject Is Nothing Then
                m_Latitude = g_LinkObject.Latitude
                m_Longitude = g_LinkObject.Longitude
            End If

            If isODBC Then
                tlClose.Enabled = g_AllowODBCEdit
                If g_MapForm.GsLayerisFiltered.Checked = True Then
                    tlClose.Enabled = False
                End If
                If tlClose.Enabled Then

                    tlDelete.Visible = g_IsManager
                    ShowFieldOptionButtonsToolStripMenuItem.Visible = g_IsManager
                    Tools.Visible = True
                End If

                LoadFeatureODBC(argGseXML, argRow)
            Else
                tlClose.Enabled = False
                If g_MapForm.GsLayerisFiltered.Checked = True Then
                    tlClose.Enabled = False
                End If
                LoadFeatureXML(argGseXML, argRow)
            End If
        Catch ex As Exception

        End Try
        ShowWaitCursor(False)
    End Sub

    ''' <summary>
    ''' Writes the form back to the database row identified by the feature's muid_g. The connection
    ''' string and table come from Tables(1), and the row's own edittable value overrides the table.
    ''' A "gsid = 0" query supplies the column names, geometry columns are left out, and the row is
    ''' read through an adapter. Each field row of the form is then copied into it by column type,
    ''' lastupdated is stamped and the adapter writes the change.
    ''' </summary>
    Private Sub UpdateODBC()
        Try
            Dim oBuilder As Data.Odbc.OdbcCommandBuilder

            Dim cval As cValue
            Dim dtp As DateTimePicker
            Dim ocb As ComboBox
            Dim cs As String = CStr(m_Ds.Tables(1).Rows(0).Item("connectionstring"))
            cs = Decrypt(cs, g_EncKey)

            Dim csODBC As String = cs
            Dim EditTable As String = CStr(m_Ds.Tables(1).Rows(0).Item("table"))
            ' Used only for edittable and muid_g here; dr is replaced below by the row read from
            ' the database.
            Dim dr As DataRow = m_Ds.Tables("gslayer").Rows(m_Row)

            If DataTableColumnExists(m_Ds.Tables(0), "edittable") Then
                If Not IsDBNull(dr.Item("edittable")) Then
                    EditTable = CStr(dr.Item("edittable"))
                End If
            End If

            ' The key for both queries. Single quotes are doubled for the SQL literal, so O'Hara
            ' becomes O''Hara.
            Dim muid_g As String = CStr(dr.Item("muid_g"))
            Dim cols As String = ""
            ' Only the column schema of this result is used. The caption list it gives excludes
            ' geometry columns so the adapter never selects them.
            Dim dsT As DataSet = modGetOdbcDataSet(cs, "select * from " & EditTable & " where gsid = 0", EditTable, "")
            For Each col As DataColumn In dsT.Tables(0).Columns
                Select Case col.Caption.ToLower
                    Case "geolist", "geo", "geometry", "m_arc"
                    Case Else
                        cols &= col.Caption & ","
                End Select
            Next
            dsT.Dispose()
            dsT = Nothing
            ' Removes the comma left after the last caption: "a,b," becomes "a,b".
            cols = cols.TrimEnd(","c)
            cs = GetConnectionString(cs)
            Dim dataadapter16 As New Data.Odbc.OdbcDataAdapter("select " & cols & " from " & EditTable & " where muid_g = '" & muid_g.Replace("'", "''") & "'", _
                                                               New Data.Odbc.OdbcConnection(cs))
            Dim dataset16 As New DataSet
            dataadapter16.Fill(dataset16, EditTable)
            ' Separate schema read, used only to find each string column's maximum length for
            ' truncation.
            Dim dstest As DataSet = modGetOdbcDataSetSchema(m_CS, "select " & cols & " from " & EditTable & " where muid_g = '" & muid_g.Replace("'", "''") & "'", EditTable, "")
            ' The command builder must be attached before Update so the adapter has an update
            ' command. Bracket quoting covers column names with spaces or reserved words.
            oBuilder = New Data.Odbc.OdbcCommandBuilder(dataadapter16)
            oBuilder.QuotePrefix = "["
            oBuilder.QuoteSuffix = "]"
            ' Assumes the muid_g query returned a row; if it did not, the exception is caught
            ' below and shown as a message.
            dr = dataset16.Tables(0).Rows(0)

            Dim c As Control
            With TableLayoutPanel1
                For v As Integer = 0 To .RowCount - 1
                    Dim maxlength As Integer = -1

                    ' Column 1 holds the editor. Rows whose column 1 is empty or holds a type not
                    ' matched here are skipped.
                    c = .GetControlFromPosition(1, v)
                    If TypeOf c Is CheckBox Then

                    ElseIf TypeOf c Is DateTimePicker Then
                        dtp = CType(c, DateTimePicker)
                        If Not IsDBNull(dtp.Value) Then
                            If IsDate(dtp.Value) Then
                                dr.Item(.GetControlFromPosition(0, v).Text) = dtp.Value
                            End If
                        End If
                    ElseIf TypeOf c Is TextBox Then
                        Dim tb As TextBox = CType(c, TextBox)
                        ' The database column type, not the editor, decides the conversion. Every
                        ' label text must name a column in dataset16, otherwise the lookup throws
                        ' and the whole save stops with a message.
                        Select Case dr.Table.Columns(.GetControlFromPosition(0, v).Text).DataType.Name.ToLower
                            Case "string"
                                ' -1 means no limit is known. With a limit of 10, a 14-character
                                ' entry is stored as its first 10 characters.
                                maxlength = modGeoSyncGo.GetColMaxLength(.GetControlFromPosition(0, v).Text, dstest)
                                If maxlength > -1 Then
                                    If c.Text.Length > maxlength Then
                                        dr.Item(.GetControlFromPosition(0, v).Text) = Mid(c.Text, 1, maxlength)
                                    Else
                                        dr.Item(.GetControlFromPosition(0, v).Text) = c.Text
                                    End If
                                Else
                                    dr.Item(.GetControlFromPosition(0, v).Text) = c.Text
                                End If

                            Case "datetime"
                                If IsDate(c.Text) Then
                                    dr.Item(.GetControlFromPosition(0, v).Text) = c.Text
                                End If

                            ' Val reads the leading number and stops at the first character that
                            ' cannot be part of one: "12abc" gives 12 and "abc" gives 0.
                            Case "double", "single", "int32"
                                dr.Item(.GetControlFromPosition(0, v).Text) = Val(c.Text)
                            Case Else

                        End Select
                    ElseIf TypeOf c Is ComboBox Then
                        ocb = CType(c, ComboBox)
                        ' A list item is selected: its Value code is stored. For boolean columns
                        ' only yes, true, no and false (in any case) change the column; any other
                        ' value leaves it as read.
                        If Not ocb.SelectedItem Is Nothing Then
                            cval = CType(ocb.SelectedItem, cValue)
                            Select Case dr.Table.Columns(.GetControlFromPosition(0, v).Text).DataType.Name.ToLower
                                Case "string"
                                    dr.Item(.GetControlFromPosition(0, v).Text) = cval.Value
                                Case "datetime"

                                Case "double", "single", "int32"
                                    dr.Item(.GetControlFromPosition(0, v).Text) = Val(cval.Value)
                                Case "boolean"
                                    Select Case cval.Value.ToLower
                                        Case "yes", "true"
                                            dr.Item(.GetControlFromPosition(0, v).Text) = True
                                        Case "no", "false"
                                            dr.Item(.GetControlFromPosition(0, v).Text) = False
                                    End Select
                                Case Else

                            End Select
                        Else
                            'Handle when cbo has data entered manually

                            ocb.Text = ocb.Text.Replace(",", "")
                            ' Typed text has commas removed and semicolons turned into
                            ' underscores, because those characters separate items and parts in
                            ' the option string it is about to join.
                            ocb.Text = ocb.Text.Replace(";", "_")

                            Select Case dr.Table.Columns(.GetControlFromPosition(0, v).Text).DataType.Name.ToLower
                                Case "string"
                                    maxlength = modGeoSyncGo.GetColMaxLength(.GetControlFromPosition(0, v).Text, dstest)
                                    If maxlength > -1 Then
                                        If ocb.Text.Length > maxlength Then
                                            dr.Item(.GetControlFromPosition(0, v).Text) = Mid(ocb.Text, 1, maxlength)
                                        Else
                                            dr.Item(.GetControlFromPosition(0, v).Text) = ocb.Text
                                        End If
                                    Else
                                        dr.Item(.GetControlFromPosition(0, v).Text) = ocb.Text
                                    End If
                                Case "datetime"

                                Case "double", "single", "int32"
                                    dr.Item(.GetControlFromPosition(0, v).Text) = Val(ocb.Text)
                                Case Else

                            End Select
                            'Add to the cbo options if they are not in the cbo.

                            Dim AllowOther As Boolean
                            Dim Required As Boolean
                            ' Appends the typed entry as "text;text" so it is offered as a list
                            ' item next time. With option "A;Active" and typed "New;x", the text
                            ' becomes "New_x" and the option "A;Active,New_x;New_x".
                            Dim kvP As String = GetODBCFieldOption(csODBC, .GetControlFromPosition(0, v).Text, AllowOther, Required)
                            If ocb.Text.Length > 0 Then
                                kvP = kvP & "," & ocb.Text & ";" & ocb.Text

                                UpdateODBCFieldOption(csODBC, .GetControlFromPosition(0, v).Text, kvP)
                            End If

                        End If


                    Else

                    End If

                Next
            End With
            ' Stamped on every save, so the edit table must have a lastupdated column.
            dr.Item("lastupdated") = Date.Now
            dataadapter16.Update(dataset16, EditTable)
        Catch ex As Exception
            ShowMessageGo(False, "Error: " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Same save steps as UpdateODBC, for the related record in m_Relate.table, but it reads all
    ''' columns with select *. The maximum lengths still come from a schema query run on the feature
    ''' connection m_CS. A reinspection choice can also update the next inspection date of a linked
    ''' record before this row is written.
    ''' </summary>
    Private Sub UpdateRelateODBC()
        Try
            Dim oBuilder As Data.Odbc.OdbcCommandBuilder

            Dim cval As cValue
            Dim dtp As DateTimePicker
            Dim ocb As ComboBox
            Dim cs As String = m_Relate.CS
            Dim Table As String = m_Relate.table

            Dim dr As DataRow = m_RelateRow
            Dim muid_g As String = CStr(dr.Item("muid_g"))

            cs = GetConnectionString(cs)

            Dim dataadapter16 As New Data.Odbc.OdbcDataAdapter("select * from " & Table & " where muid_g = '" & muid_g.Replace("'", "''") & "'", _
                                                               New Data.Odbc.OdbcConnection(cs))
            Dim dstest As DataSet = modGetOdbcDataSetSchema(m_CS, "select * from " & Table & " where muid_g = '" & muid_g.Replace("'", "''") & "'", Table, "")
            Dim dataset16 As New DataSet
            dataadapter16.Fill(dataset16, Table)
            oBuilder = New Data.Odbc.OdbcCommandBuilder(dataadapter16)
            oBuilder.QuotePrefix = "["
            oBuilder.QuoteSuffix = "]"
            dr = dataset16.Tables(0).Rows(0)

            Dim c As Control
            With TableLayoutPanel1
                For v As Integer = 0 To .RowCount - 1
                    Dim maxlength As Integer = -1

                    c = .GetControlFromPosition(1, v)
                    If TypeOf c Is CheckBox Then

                    ElseIf TypeOf c Is DateTimePicker Then
                        dtp = CType(c, DateTimePicker)
                        If Not IsDBNull(dtp.Value) Then
                            If IsDate(dtp.Value) Then
                                dr.Item(.GetControlFromPosition(0, v).Text) = dtp.Value
                            End If
                        End If
                    ElseIf TypeOf c Is TextBox Then
                        Dim tb As TextBox = CType(c, TextBox)
                        Select Case dr.Table.Columns(.GetControlFromPosition(0, v).Text).DataType.Name.ToLower
                            Case "string"
                                maxlength = modGeoSyncGo.GetColMaxLength(.GetControlFromPosition(0, v).Text, dstest)
                                If maxlength > -1 Then
                                    If c.Text.Length > maxlength Then
                                        dr.Item(.GetControlFromPosition(0, v).Text) = Mid(c.Text, 1, maxlength)
                                    Else
                                        dr.Item(.GetControlFromPosition(0, v).Text) = c.Text
                                    End If
                                Else
                                    dr.Item(.GetControlFromPosition(0, v).Text) = c.Text
                                End If

                            Case "datetime"
                                If IsDate(c.Text) Then
                                    dr.Item(.GetControlFromPosition(0, v).Text) = c.Text
                                End If

                            Case "double", "single", "int32"
                                dr.Item(.GetControlFromPosition(0, v).Text) = Val(c.Text)
                            Case Else

                        End Select
                    ElseIf TypeOf c Is ComboBox Then
                        ocb = CType(c, ComboBox)
                        If Not ocb.SelectedItem Is Nothing Then
                            cval = CType(ocb.SelectedItem, cValue)
                            Select Case dr.Table.Columns(.GetControlFromPosition(0, v).Text).DataType.Name.ToLower
                                Case "string"
                                    dr.Item(.GetControlFromPosition(0, v).Text) = cval.Value
                                    ' Only for gsms4 projects editing vwconstructioninspection.
                                    ' When reportdate and linkid are both non-null,
                                    ' UpdateNextInspDate runs at once against vwgscs with the link
                                    ' id, the chosen value and the report date, before this row's
                                    ' own update.
                                    If .GetControlFromPosition(0, v).Text.ToLower = "reinspection" Then
                                        If g_GoProject.IxtaVikType.ToLower = "gsms4" Then
                                            If Table.ToLower = "vwconstructioninspection" Then
                                                If DataTableColumnExists(dr.Table, "reportdate") Then
                                                    If Not IsDBNull(dr.Item("reportdate")) And Not IsDBNull(dr.Item("linkid")) Then
                                                        Dim gscs As New clsAutoProcess
                                                        gscs.UpdateNextInspDate(cs, "vwgscs", CStr(dr.Item("linkid")), cval.Value, dr.Item("reportdate").ToString)
                                                        gscs = Nothing
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                Case "datetime"

                                Case "double", "single", "int32"
                                    dr.Item(.GetControlFromPosition(0, v).Text) = Val(cval.Value)
                                Case "boolean"
                                    Select Case cval.Value.ToLower
                                        Case "yes", "true"
                                            dr.Item(.GetControlFromPosition(0, v).Text) = True
                                        Case "no", "false"
                                            dr.Item(.GetControlFromPosition(0, v).Text) = False
                                    End Select
                                Case Else

                            End Select
                        Else
                            'Handle when cbo has data entered manually
                            If ocb.Text <> "" Then
                                ocb.Text = ocb.Text.Replace(",", "")
                                ocb.Text = ocb.Text.Replace(";", "_")

                                Select Case dr.Table.Columns(.GetControlFromPosition(0, v).Text).DataType.Name.ToLower
                                    Case "string"
                                        maxlength = modGeoSyncGo.GetColMaxLength(.GetControlFromPosition(0, v).Text, dstest)
                                        If maxlength > -1 Then
                                            If ocb.Text.Length > maxlength Then
                                                dr.Item(.GetControlFromPosition(0, v).Text) = Mid(ocb.Text, 1, maxlength)
                                            Else
                                                dr.Item(.GetControlFromPosition(0, v).Text) = ocb.Text
                                            End If
                                        Else
                                            dr.Item(.GetControlFromPosition(0, v).Text) = ocb.Text
                                        End If
                                    Case "datetime"

                                    Case "double", "single", "int32"
                                        dr.Item(.GetControlFromPosition(0, v).Text) = Val(ocb.Text)
                                    Case Else

                                End Select

                                'Add to the cbo options if they are not in the cbo.
                                Dim AllowOther As Boolean
                                Dim Required As Boolean
                                ' The option list is read and written under the relate connection,
                                ' matching the lookup LoadRelateODBC used to build the combo.
                                Dim kvP As String = GetODBCFieldOption(m_Relate.CS, .GetControlFromPosition(0, v).Text, AllowOther, Required)
                                If ocb.Text.Length > 0 Then
                                    kvP = kvP & "," & ocb.Text & ";" & ocb.Text

                                    UpdateODBCFieldOption(m_Relate.CS, .GetControlFromPosition(0, v).Text, kvP)
                                End If
                            End If

                        End If

                    Else

                    End If

                Next
            End With
            dr.Item("lastupdated") = Date.Now
            dataadapter16.Update(dataset16, Table)
        Catch ex As Exception
            ShowMessageGo(False, "Error: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Filter used only while g_EM is active: returns whether a column should appear on the form.
    ''' Core columns always show and flagactive and flagreview never do. The rest depends on
    ''' g_EM.FeatureType, which the loaders set before calling. Resource and unknown types show
    ''' every column, and listed types show only their named columns. With type "public", pub_type
    ''' shows and water_depth does not.
    ''' </summary>
    Private Function CheckEMColumns(ByVal argCol As String) As Boolean
        Try
            If g_EM.Active Then

                Select Case argCol.ToLower
                    Case "muid_g", "gs_eventid", "xlong", "ylat", "lastupdated", "flagdelete"
                        Return True
                    Case "flagactive", "flagreview"
                        Return False
                End Select

                Select Case g_EM.FeatureType.ToLower
                    Case "damage"
                        Select Case argCol.ToLower
                            Case "damagetype", "address", "inspector"
                                Return True
                        End Select
                    Case "individual"
                        Select Case argCol.ToLower
                            Case "damagetype", "address", "inspector", "familyname", "home", _
                            "type", "status", "condition"
                                Return True
                            ' These columns are named but return nothing, so they fall through to
                            ' the False at the end and stay hidden.
                            Case "waterpenetration", "water_depth", "est_income", "percent_ins"
                        End Select
                    Case "public"
                        Select Case argCol.ToLower
                            Case "damagetype", "address", "inspector", "ownername", "pub_damage", _
                            "pub_type", "util_affected", "percent_ins", "est_damage", "description_of_damages"
                                Return True
                        End Select
                    Case "casualty"
                        Select Case argCol.ToLower
                            Case "damagetype", "address", "inspector", "casualty_type", "casualty_cnt"
                                Return True
                        End Select
                    Case "business"
                        Select Case argCol.ToLower
                            Case "damagetype", "address", "inspector", "percent_ins", "ownername", "bus_type", "description_of_damages", "est_damage"
                                Return True
                        End Select
                    Case "resource"
                        Return True
                    Case Else
                        Return True
                End Select

            End If
            ' Reached for unlisted columns of the listed types, and whenever g_EM is inactive.
            ' Callers only ask while it is active.
            Return False
        Catch ex As Exception

        End Try

    End Function
    ''' <summary>
    ''' Builds the fields for a related record from the DataRow already in hand, with no query. It
    ''' stores m_Relate and m_RelateRow, which switches save, delete and option editing to the
    ''' relate path. The option strings come from the relate connection.
    ''' </summary>
    Friend Sub LoadRelateODBC(ByVal argRel As GsRelate, ByVal argRow As DataRow)

        lblODBCActive.Visible = True
        m_IsODBCSource = True
        tlUpdate.Visible = False
        Try
            m_Relate = argRel
            m_RelateRow = argRow
            Dim dr As DataRow = argRow
            Dim dt As DataTable = dr.Table
            Dim Options As String = ""
            Dim WasRequired As Boolean
            Dim Required As Boolean
            Dim _Alias As String = ""
            Dim AddCol As Boolean
            If DataTableColumnExists(dt, "status") Then

                ' The status and last report labels show only when their value is non-null, unlike
                ' LoadFeatureODBC, which shows "NULL".
                If Not IsDBNull(dr.Item("status")) Then
                    labStatus.Visible = True
                    labStatus.Text = "Status: " & dr.Item("status")
                End If
            End If
            If DataTableColumnExists(dt, "lastreportdate") Then
                If Not IsDBNull(dr.Item("lastreportdate")) Then
                    labLastReportDate.Visible = True
                    labLastReportDate.Text = "LastReportDate: " & dr.Item("lastreportdate")
                End If
            End If

            ' Must run before the column loop, because CheckEMColumns reads FeatureType. A null
            ' damagetype counts as "damage"; with no damagetype column, a resource_type column
            ' gives "resource" and anything else "other".
            If g_EM.Active Then
                If DataTableColumnExists(dt, "damagetype") Then
                    If Not IsDBNull(dr.Item("damagetype")) Then
                        g_EM.FeatureType = dr.Item("damagetype").ToString.ToLower
                    Else
                        g_EM.FeatureType = "damage"
                    End If
                Else
                    If DataTableColumnExists(dt, "resource_type") Then
                        g_EM.FeatureType = "resource"
                    Else
                        g_EM.FeatureType = "other"
                    End If
                End If
            End If


            For Each column As DataColumn In dr.Table.Columns
                If g_EM.Active Then
                    AddCol = CheckEMColumns(column.Caption)
                Else
                    AddCol = True
                End If
                ' Captured even when the column itself is filtered off the form, so the Next
                ' button still gets the frequency.
                If column.Caption.ToLower = "insp_freq" Then
                    If Not IsDBNull(dr.Item(column.Caption)) Then
                        m_inspFreq = dr.Item(column.Caption)
                    End If
                End If

                If AddCol Then
                    Options = GetODBCFieldOption2(m_Relate.CS, column.Caption, Required, WasRequired, _Alias)
                    ' Every shown type, dates included, is sent as "text", so AddtoForm's date
                    ' branch is not used here. DBNull becomes an empty string, which also keeps
                    ' the combo matching code from seeing Nothing. Object and Boolean columns get
                    ' no row.
                    Select Case column.DataType.Name.ToLower
                        Case "string"
                            If Not IsDBNull(dr.Item(column.Caption)) Then
                                AddtoForm(column.Caption, "text", Options, dr.Item(column.Caption), _Alias)
                            Else
                                AddtoForm(column.Caption, "text", Options, "", _Alias)
                            End If

                        Case "object"
                        Case "datetime"
                            If Not IsDBNull(dr.Item(column.Caption)) Then
                                AddtoForm(column.Caption, "text", Options, dr.Item(column.Caption), _Alias)
                            Else
                                AddtoForm(column.Caption, "text", Options, "", _Alias)
                            End If

                        Case "boolean"
                        Case Else
                            If Not IsDBNull(dr.Item(column.Caption)) Then
                                AddtoForm(column.Caption, "text", Options, dr.Item(column.Caption), _Alias)
                            Else
                                AddtoForm(column.Caption, "text", Options, "", _Alias)
                            End If

                    End Select

                End If

            Next
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Builds the fields for a layer feature from the live database row, not from the cached
    ''' gslayer row. The cached row supplies muid_g, the edit table and the status labels. The
    ''' decrypted connection string is kept in m_CS for later option lookups and saves.
    ''' </summary>
    Friend Sub LoadFeatureODBC(ByVal argGseXML As DataSet, ByVal argRow As Integer)

        lblODBCActive.Visible = True
        m_IsODBCSource = True
        ' Cleared so a feature without insp_freq does not inherit the previous one's frequency.
        m_inspFreq = ""
        tlUpdate.Visible = False
        Try
            Dim r As DataRow = Nothing

            m_Ds = argGseXML
            m_Row = argRow

            ' On a filtered layer argRow is matched against fid; otherwise it is a plain row
            ' index.
            If g_MapForm.GsLayerisFiltered.Checked Then
                For Each r In argGseXML.Tables(0).Rows
                    If r("fid") = argRow Then
                        Exit For
                    End If
                Next
            Else
                r = argGseXML.Tables(0).Rows(argRow)
            End If

            Dim Options As String = ""

            Dim cs As String = CStr(m_Ds.Tables(1).Rows(0).Item("connectionstring"))
            Dim EditTable As String = CStr(m_Ds.Tables(1).Rows(0).Item("table"))

            cs = Decrypt(cs, g_EncKey)

            ' A row-level edittable value overrides the layer's default table and is shown in the
            ' status strip.
            If DataTableColumnExists(m_Ds.Tables(0), "edittable") Then
                If Not IsDBNull(r.Item("edittable")) Then
                    EditTable = CStr(r.Item("edittable"))
                    labEditTable.Visible = True
                    labEditTable.Text = "EditTable: " & EditTable
                End If
            End If


            If DataTableColumnExists(m_Ds.Tables(0), "status") Then
                labStatus.Visible = True
                If Not IsDBNull(r.Item("status")) Then
                    labStatus.Text = "Status: " & r.Item("status")
                Else
                    labStatus.Text = "Status: NULL"
                End If
            End If
            If DataTableColumnExists(m_Ds.Tables(0), "lastreportdate") Then
                labLastReportDate.Visible = True
                If Not IsDBNull(r.Item("lastreportdate")) Then
                    labLastReportDate.Text = "LastReportDate: " & r.Item("lastreportdate")
                Else
                    labLastReportDate.Text = "LastReportDate: NULL"
                End If
            End If

            Dim muid_g As String = CStr(r.Item("muid_g"))
            Dim ds As DataSet
            Dim dt As DataTable
            ' Selects the single record by muid_g, with quotes doubled for the literal.
            Dim Where As String = "select * from " & EditTable & " where muid_g = '" & muid_g.Replace("'", "''") & "'"
            Dim AddCol As Boolean = False
            Dim WasRequired As Boolean
            Dim Required As Boolean
            Dim [Alias] As String = ""

            m_CS = cs
            'ODBC, get the data from the SQL table
            ds = modGetOdbcDataSet(cs, Where, EditTable, "")
            If Not ds Is Nothing Then
                dt = ds.Tables(0)
                ' A non-zero count is True, so a muid_g with no matching database row adds no
                ' fields.
                If dt.Rows.Count Then
                    r = dt.Rows(0)
                    If g_EM.Active Then
                        If DataTableColumnExists(dt, "damagetype") Then
                            If Not IsDBNull(r.Item("damagetype")) Then
                                g_EM.FeatureType = r.Item("damagetype").ToString.ToLower
                            Else
                                g_EM.FeatureType = "damage"
                            End If
                        Else
                            If DataTableColumnExists(dt, "resource_type") Then
                                g_EM.FeatureType = "resource"
                            Else
                                g_EM.FeatureType = "other"
                            End If
                        End If

                    End If

                    For Each column As DataColumn In r.Table.Columns
                        If g_EM.Active Then
                            AddCol = CheckEMColumns(column.Caption)
                        Else
                            AddCol = True
                        End If
                        If column.Caption.ToLower = "insp_freq" Then
                            If Not IsDBNull(r.Item(column.Caption)) Then
                                m_inspFreq = r.Item(column.Caption)
                            End If
                        End If

                        If AddCol Then
                            Options = GetODBCFieldOption2(m_CS, column.Caption, Required, WasRequired, [Alias])
                            Select Case column.DataType.Name.ToLower
                                Case "string"
                                    If Not IsDBNull(r.Item(column.Caption)) Then
                                        AddtoForm(column.Caption, "text", Options, r.Item(column.Caption), [Alias])
                                    Else
                                        AddtoForm(column.Caption, "text", Options, "", [Alias])
                                    End If
                                Case "object"
                                Case "datetime"
                                    If Not IsDBNull(r.Item(column.Caption)) Then
                                        AddtoForm(column.Caption, "text", Options, r.Item(column.Caption), [Alias])
                                    Else
                                        AddtoForm(column.Caption, "text", Options, "", [Alias])
                                    End If
                                Case "boolean"

                                Case Else
                                    If Not IsDBNull(r.Item(column.Caption)) Then
                                        AddtoForm(column.Caption, "text", Options, r.Item(column.Caption), [Alias])
                                    Else
                                        AddtoForm(column.Caption, "text", Options, "", [Alias])
                                    End If

                            End Select
                        End If

                    Next
                End If


            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Read-only view of a cached feature with no stored options. The toolbar stays hidden. Fields
    ''' are added in column order and the loop stops after muid_g, so later columns never appear.
    ''' </summary>
    Friend Sub LoadFeatureXML(ByVal argGseXML As DataSet, ByVal argRow As Integer)
        Try
            Tools.Visible = False
            tlUpdate.Visible = False
            tlDelete.Visible = False
            m_Ds = argGseXML
            m_Row = argRow

            Dim r As DataRow
            If g_MapForm.GsLayerisFiltered.Checked Then
                For Each r In argGseXML.Tables(0).Rows
                    If r("fid") = argRow Then
                        Exit For
                    End If
                Next
            Else
                r = argGseXML.Tables(0).Rows(argRow)
            End If

            Dim ft As String
            For Each col As DataColumn In r.Table.Columns
                ft = col.DataType.Name
                Select Case ft
                    Case "string"
                        If Not IsDBNull(r.Item(col.Caption)) Then
                            AddtoForm(col.Caption, "text", "", r.Item(col.Caption))
                        Else
                            AddtoForm(col.Caption, "text", "", "")
                        End If
                    Case "object"
                    Case "datetime"
                    Case "boolean"
                    Case Else
                        If Not IsDBNull(r.Item(col.Caption)) Then
                            AddtoForm(col.Caption, "text", "", r.Item(col.Caption))
                        Else
                            AddtoForm(col.Caption, "text", "", "")
                        End If
                End Select
                If col.Caption.ToLower = "muid_g" Then
                    Exit For
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Save. In grid mode each grid row's first cell is treated as a column name and its second as
    ''' the value for gslayer row m_Row. In field mode a relate record goes to UpdateRelateODBC. An
    ''' ODBC feature is copied into the cached gslayer row and then written by UpdateODBC, and an
    ''' XML feature only updates the cached row. The form closes with SaveGrid True even when the
    ''' update reported an error.
    ''' </summary>
    Private Sub tlClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlClose.Click
        If DataGridView1.Visible Then
            Dim g As DataGridView = Me.DataGridView1
            g.CommitEdit(DataGridViewDataErrorContexts.CurrentCellChange)
            g.Update()
            If Not m_Ds Is Nothing Then
                Dim dr As DataRow = m_Ds.Tables("gslayer").Rows(m_Row)

                For q As Integer = 0 To g.Rows.Count - 1
                    dr.Item(g.Rows(q).Cells(0).Value) = g.Rows(q).Cells(1).Value
                Next
                ' AcceptChanges makes the edited values the row's current state, with no pending
                ' change left on the cached row.
                dr.AcceptChanges()
            End If

            g = Nothing
        Else
            If m_IsODBCSource Then
                If Not m_RelateRow Is Nothing Then
                    UpdateRelateODBC()
                Else
                    If Not m_Ds Is Nothing Then
                        Dim dr As DataRow = m_Ds.Tables("gslayer").Rows(m_Row)

                        With TableLayoutPanel1
                            For v As Integer = 0 To .RowCount - 1
                                Dim c As Control = .GetControlFromPosition(1, v)
                                If TypeOf c Is CheckBox Then

                                ElseIf DataTableColumnExists(dr.Table, .GetControlFromPosition(0, v).Text) Then
                                    Try
                                        Select Case dr.Table.Columns(.GetControlFromPosition(0, v).Text).DataType.Name.ToLower
                                            Case "datetime", "date", "time"
                                                If IsDate(c.Text) Then
                                                    dr.Item(.GetControlFromPosition(0, v).Text) = c.Text
                                                End If
                                            Case "double", "int32", "integer"
                                                dr.Item(.GetControlFromPosition(0, v).Text) = Val(c.Text)
                                            Case Else
                                                dr.Item(.GetControlFromPosition(0, v).Text) = c.Text
                                        End Select
                                    Catch ex As Exception

                                    End Try
                                End If
                            Next
                        End With
                        dr.AcceptChanges()
                    End If
                    UpdateODBC()
                End If
            Else
                If Not m_Ds Is Nothing Then
                    Dim dr As DataRow = m_Ds.Tables("gslayer").Rows(m_Row)

                    With TableLayoutPanel1
                        For v As Integer = 0 To .RowCount - 1
                            Dim c As Control = .GetControlFromPosition(1, v)
                            If TypeOf c Is CheckBox Then

                            Else
                                ' XML path: every label must be a gslayer column. There is no
                                ' inner Try here, so an unknown name stops the copy.
                                dr.Item(.GetControlFromPosition(0, v).Text) = c.Text
                            End If
                        Next
                    End With
                    dr.AcceptChanges()
                End If

            End If

        End If
        m_SaveGrid = True
        Close()
    End Sub

    ''' <summary>
    ''' Closes without writing anything, so the caller sees SaveGrid False.
    ''' </summary>
    Private Sub tlCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlCancel.Click
        m_SaveGrid = False
        Close()
    End Sub

    Private Sub tlUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlUpdate.Click

    End Sub

    ''' <summary>
    ''' After confirmation, marks the record deleted instead of removing it. A feature's cached row
    ''' gets "**DELETED**" in its first column and x1 = 0. A flagdelete field on the form is set to
    ''' 1, and the ODBC update then writes that flag along with the other fields.
    ''' </summary>
    Private Sub tlDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlDelete.Click
        If ShowMessageGo(True, "Are you sure you want to delete this feature?") Then


            Dim saveSession As Boolean = False
            If m_RelateRow Is Nothing Then
                If Not m_Ds Is Nothing Then
                    saveSession = True
                End If
            Else
                saveSession = True
            End If

            ' A feature needs m_Ds loaded; a relate record always qualifies.
            If saveSession Then
                If m_RelateRow Is Nothing Then
                    Dim dr As DataRow = m_Ds.Tables("gslayer").Rows(m_Row)
                    dr(0) = "**DELETED**"
                    dr.Item("x1") = 0
                    dr.AcceptChanges()
                End If

                With TableLayoutPanel1
                    For v As Integer = 0 To .RowCount - 1
                        Dim c As Control = .GetControlFromPosition(1, v)
                        If .GetControlFromPosition(0, v).Text.ToLower = "flagdelete" Then
                            ' Set before the update call below, which reads the flag from this
                            ' text box.
                            c.Text = 1
                        End If
                    Next
                End With

            End If

            If m_IsODBCSource Then
                If m_RelateRow Is Nothing Then
                    UpdateODBC()
                Else
                    UpdateRelateODBC()
                End If
            End If

            m_SaveGrid = True
            Close()
        End If
    End Sub

    Private Sub ClearAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearAllToolStripMenuItem.Click

    End Sub

    ''' <summary>
    ''' The ODBC labels and the option button menu start hidden; the load methods show them when
    ''' they apply.
    ''' </summary>
    Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        lblODBCActive.Visible = False
        ShowFieldOptionButtonsToolStripMenuItem.Visible = False
        labEditTable.Visible = False
        labLastReportDate.Visible = False
        labStatus.Visible = False
        StatusStrip1.BackColor = Color.LightBlue

    End Sub

    ''' <summary>
    ''' Rebuilds the form so option buttons appear or disappear. Any feature, even one first shown
    ''' by LoadFeatureXML, is rebuilt through LoadFeatureODBC.
    ''' </summary>
    Private Sub ShowFieldOptionButtonsToolStripMenuItem_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ShowFieldOptionButtonsToolStripMenuItem.CheckedChanged

        ClearForm()
        If Not m_RelateRow Is Nothing Then
            LoadRelateODBC(m_Relate, m_RelateRow)
        Else
            LoadFeatureODBC(m_Ds, m_Row)
        End If


    End Sub


    Private Sub DataGridView1_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles DataGridView1.CellPainting
    End Sub

    ''' <summary>
    ''' Exports the record for printing. It writes the fields as Field/Value rows to
    ''' PrintFeature.xml, with schema, in _Temp\Printing, then copies the logo and the record's
    ''' photos there. The user then picks the built-in generic report or a *.goprint.exe program
    ''' from common\Printing, and either way gets the folder path.
    ''' </summary>
    Private Sub butPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butPrint.Click
        Try
            Dim r As DataRow
            Dim rel As GsRelate
            If m_RelateRow Is Nothing Then
                ' On a filtered layer m_Row is an fid, as in LoadFeatureXML.
                If g_MapForm.GsLayerisFiltered.Checked Then
                    For Each r In m_Ds.Tables("gslayer").Rows
                        If r("fid") = m_Row Then
                            Exit For
                        End If
                    Next
                Else
                    r = m_Ds.Tables("gslayer").Rows(m_Row)
                End If
            Else
                rel = m_Relate
                r = m_RelateRow
            End If

            Dim ds As New DataSet
            ds.Tables.Add("results")
            ds.Tables(0).Columns.Add("Field", GetType(String))
            ds.Tables(0).Columns.Add("Value", GetType(String))
            Dim dt As DataTable = ds.Tables(0)
            Dim rw As DataRow
            Dim muid_g As String = ""

            Dim rootprintimg As String = CheckforSlash(g_RootData) & "common\Printing"
            Dim rootprint As String = CheckforSlash(g_RootData) & "_Temp\Printing"
            CreateFolder(rootprintimg)
            rootprintimg = rootprintimg
            CreateFolder(rootprintimg)
            CreateFolder(rootprint)
            ' Emptied on every print so photos from an earlier record are not picked up.
            ClearFolder(rootprint)
            If Not r Is Nothing Then
                For Each col As DataColumn In r.Table.Columns
                    rw = dt.Rows.Add
                    rw(0) = col.Caption
                    If Not IsDBNull(r.Item(col.Caption)) Then
                        rw(1) = r.Item(col.Caption).ToString
                    Else
                        rw(1) = ""
                    End If
                    ' A record without a muid_g column leaves this empty, and the photo scan then
                    ' reads the media folder itself.
                    If col.Caption.ToLower = "muid_g" Then muid_g = CStr(r.Item(col.Caption))
                Next
                ds.AcceptChanges()
                ds.WriteXml(rootprint & "\PrintFeature.xml", XmlWriteMode.WriteSchema)
                If System.IO.File.Exists(rootprintimg & "\genericlogo.png") Then
                    System.IO.File.Copy(rootprintimg & "\genericlogo.png", rootprint & "\genericlogo.png", True)
                End If
                Try
                    Dim i As Integer = 0
                    ' Photos from the media folder named after muid_g are numbered in one sequence
                    ' across both extensions: a.jpg then b.png become 1_img1.jpg and 1_img2.png,
                    ' in the order GetFiles returns them. Other files are ignored. A missing
                    ' folder is caught and the report is made without photos.
                    For Each photofile As String In System.IO.Directory.GetFiles(CheckforSlash(g_RootMediaMapFolder) & muid_g)
                        If photofile.ToLower.EndsWith(".png") Then
                            i = i + 1
                            System.IO.File.Copy(photofile, rootprint & "\1_img" & i.ToString & ".png", True)
                        End If
                        If photofile.ToLower.EndsWith(".jpg") Then
                            i = i + 1
                            System.IO.File.Copy(photofile, rootprint & "\1_img" & i.ToString & ".jpg", True)
                        End If

                    Next
                Catch ex As Exception

                End Try

                'find the .goprint.exe
                Dim ot As New frmPickTable

                ot.Button2.Enabled = True
                ot.Text = "Pick Feature Report..."
                ot.ListBox1.Items.Add("Generic Report")
                ' Each *.goprint.exe in the common printing folder becomes a choice, listed by
                ' file name after "Generic Report", so index 0 is always the generic report.
                For Each goPrint As String In System.IO.Directory.GetFiles(rootprintimg, "*.goprint.exe")
                    Dim f_name As String
                    Dim f_path As String
                    modGeoSyncGo.GetFileName(goPrint, f_name, f_path)
                    ot.ListBox1.Items.Add(f_name)
                    ot.Button2.Enabled = True
                Next

                If ot.ListBox1.Items.Count > 0 Then
                    ot.ListBox1.SelectedIndex = 0
                End If

                ot.ShowDialog()

                If Not ot.Cancel Then

                    Try
                        If ot.ListBox1.SelectedItem = "Generic Report" Then
                            Dim genericreportViewer As New GarraNo.Form1
                            ' This is the same folder as rootprint.
                            genericreportViewer.ReportPath = CheckforSlash(g_RootData) & "_Temp\Printing"
                            genericreportViewer.ShowDialog()
                            genericreportViewer.Dispose()
                            genericreportViewer = Nothing

                        Else
                            Dim oProcesss As New System.Diagnostics.Process()
                            'pass the folder of xml data to the .exe
                            System.Diagnostics.Process.Start(rootprintimg & "\" & ot.ListBox1.SelectedItem, CheckforSlash(g_RootData) & "_Temp\Printing")
                            oProcesss.WaitForExit()
                        End If
                    Catch ex As Exception

                    End Try
                End If

                ot.Dispose()
                ot = Nothing


            End If
        Catch ex As Exception

        End Try



    End Sub
    ''' <summary>
    ''' Shows or hides the system columns listed in AddtoForm by rebuilding the form through the
    ''' same loaders as the option button toggle.
    ''' </summary>
    Private Sub ShowAllFieldsToolStripMenuItem_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ShowAllFieldsToolStripMenuItem.CheckedChanged
        ClearForm()
        If Not m_RelateRow Is Nothing Then
            LoadRelateODBC(m_Relate, m_RelateRow)
        Else
            LoadFeatureODBC(m_Ds, m_Row)
        End If
    End Sub

    ''' <summary>
    ''' Lets the user pick any record of the edit table in a grid and copies its values into the
    ''' form's text boxes and combos. Only field rows above muid_g are filled, and nothing is saved
    ''' until the user presses save. m_Row is used as a plain row index here, with no fid lookup.
    ''' </summary>
    Private Sub butBrowseRecords_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butBrowseRecords.Click
        Try
            Dim selectFieldName As String
            Dim cs As String = CStr(m_Ds.Tables(1).Rows(0).Item("connectionstring"))
            cs = Decrypt(cs, g_EncKey)

            Dim csODBC As String = cs
            Dim EditTable As String = CStr(m_Ds.Tables(1).Rows(0).Item("table"))
            Dim r As DataRow

            r = m_Ds.Tables("gslayer").Rows(m_Row)

            If DataTableColumnExists(m_Ds.Tables(0), "edittable") Then
                If Not IsDBNull(r.Item("edittable")) Then
                    EditTable = CStr(r.Item("edittable"))
                End If
            End If

            Dim ds As DataSet = modGetOdbcDataSet(csODBC, "select * from " & EditTable, EditTable, "")
            Dim f As New frmGrid()
            f.DataGridView1.DataSource = ds.Tables(0)
            f.ShowDialog()
            If Not f.Cancel Then
                Dim drSelGrid As DataGridViewRow = f.DataGridView1.CurrentRow
                With TableLayoutPanel1
                    For v As Integer = 0 To .RowCount - 1
                        Dim c As Control
                        Dim s As Integer = -1
                        c = .GetControlFromPosition(0, v)
                        ' Rows from muid_g down are never overwritten, which keeps the current
                        ' record's key.
                        If c.Text.ToLower = "muid_g" Then Exit For
                        selectFieldName = c.Text
                        c = .GetControlFromPosition(1, v)
                        If TypeOf c Is CheckBox Then

                        ElseIf TypeOf c Is DateTimePicker Then

                        ElseIf TypeOf c Is TextBox Then
                            Dim tb As TextBox = CType(c, TextBox)


                            Try
                                ' Looked up by the label's column name. A missing column or a
                                ' DBNull value throws, is caught, and leaves the field unchanged;
                                ' an empty string also leaves it unchanged.
                                Dim newText As String = drSelGrid.Cells(selectFieldName).Value
                                If Not newText = "" Then
                                    c.Text = newText
                                End If

                            Catch ex As Exception

                            End Try
                        ElseIf TypeOf c Is ComboBox Then
                            Dim ocb As ComboBox = CType(c, ComboBox)

                            Try
                                Dim newText As String = drSelGrid.Cells(selectFieldName).Value
                                If Not newText = "" Then
                                    c.Text = newText
                                End If
                            Catch ex As Exception

                            End Try
                        End If
                    Next
                End With
            End If

            f.Dispose()
            f = Nothing
        Catch ex As Exception
        End Try



    End Sub

End Class
