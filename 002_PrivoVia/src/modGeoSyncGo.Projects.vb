' Manages the local device ID, per-field option rows in the gsgofieldoptions table, new project
' records and a few reads of the active form's controls. GenerateDeviceID reads or creates the ID
' file and, as a side effect, sets g_RootData. The field-option readers and writers choose their
' row by field name, and also by webid when the current type is "ma" or "ma2". They take that type
' and webid from g_Blob.GoUser when g_IsManager is set, and from g_GoProject otherwise. The
' project creators add a record to g_Blob under a generated name, query it back, fill in its
' fields, save it, and only then call CheckforMapSettings.
Imports System.IO
Imports System.Data.Odbc
Imports PrivoVia.GeoSyncGo

Partial Module modGeoSyncGo

    ''' <summary>
    ''' Returns the device ID stored in a config file, or creates and stores a new one. The file is
    ''' GoManager.cfg for manager or support users and GoPC.cfg for everyone else. The file keeps
    ''' each character of the ID as its decimal character code, with the codes joined by dashes. Any
    ''' exception is swallowed, and the function then returns Nothing.
    ''' </summary>
    Friend Function GenerateDeviceID() As String
        Try
            Dim DeviceID As String = ""
            Dim fldName As String = ""
            If g_IsManager Or g_IsSupport Then
                fldName = "GoManager.cfg"
                Dim xPath As String = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
                xPath &= "\GeoSync Go"
                CreateFolder(xPath)

                xPath &= "\Manager"
                CreateFolder(xPath)
                ' For manager and support users, g_RootData points at a folder under the user's
                ' Documents folder, which CreateFolder is asked to create at each level.
                g_RootData = xPath
            Else
                fldName = "GoPC.cfg"
                Dim xPath As String = Application.LocalUserAppDataPath
                Dim fn As String = ""
                Dim tPath As String = ""
                GetFileName(xPath, fn, tPath)
                g_RootData = tPath.TrimEnd("\")
                Try
                    ' Reading Application.LocalUserAppDataPath creates that folder if it is
                    ' missing, so this tries to remove it again. Directory.Delete throws if the
                    ' folder is not empty, and the empty Catch ignores that.
                    System.IO.Directory.Delete(Application.LocalUserAppDataPath)
                Catch ex As Exception

                End Try

            End If
            Dim iPath As String = Application.CommonAppDataPath
            Dim fName As String = ""
            Dim path As String = ""
            GetFileName(iPath, fName, path)

            Try
                ' Same clean-up for the folder created by reading CommonAppDataPath. A folder that
                ' is not empty stays in place.
                System.IO.Directory.Delete(Application.CommonAppDataPath)
            Catch ex As Exception

            End Try

            ' "Config" is appended directly to path, with no separator added here. The trailing
            ' backslash added next lets the config file name be joined directly.
            path &= "Config"
            CreateFolder(path)
            path &= "\"
            If File.Exists(path & fldName) Then

                Dim sr As New System.IO.StreamReader(path & fldName)
                DeviceID = sr.ReadLine()
                sr.Close()
                sr.Dispose()
                sr = Nothing
                If DeviceID <> "" Then
                    ' This undoes the encoding done before writing. For example, "52-48-48-53"
                    ' becomes "4005". If the first line is empty, the code falls through and
                    ' writes a new ID over the file.
                    Dim fStr() As String = DeviceID.Split("-")
                    DeviceID = ""
                    For Each fs As String In fStr
                        DeviceID &= Chr(fs)
                    Next
                    Return DeviceID
                End If
            End If
            ' Keeps only the last digit of the year.
            Dim XD As String = Date.Now.Year
            XD = Right(XD, 1)
            ' The day of the year is zero-padded to three digits. Hour, minute and second are not
            ' padded. For example, day 5 of a year ending in 4, at 9:07:03, with random "123456",
            ' gives "4005-973-123456".
            XD = XD & Date.Now.DayOfYear.ToString.PadLeft(3, "0") & "-"
            XD = XD & Date.Now.Hour.ToString
            XD = XD & Date.Now.Minute.ToString
            XD = XD & Date.Now.Second.ToString
            XD = XD & "-"
            XD = XD & GenerateRandomNumber()
            Dim whoCares As String = ""
            ' Each character is written as its Asc code, so "4005-" becomes "52-48-48-53-45". The
            ' trailing dash is then trimmed.
            For Each Cr In XD.ToCharArray()
                whoCares &= Asc(Cr) & "-"
            Next
            whoCares = whoCares.Trim("-")
            Dim sw As New StreamWriter(path & fldName)
            sw.Write(whoCares)
            sw.Close()
            sw.Dispose()
            sw = Nothing
            ' The caller gets the plain ID, not the encoded form that was written to the file.
            Return XD
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Upserts both the option and the alias for one field. If a matching row exists, two UPDATE
    ''' statements are run against its gsid. If not, a new row is inserted through a command
    ''' builder. Failures outside the update block are swallowed with no report.
    ''' </summary>
    Friend Sub UpdateODBCFieldOption2(ByVal CS As String, ByVal argField As String, ByVal argOption As String, ByVal argFldAlias As String)
        Try
            CS = GetConnectionString(CS)
            Dim da As OdbcDataAdapter
            Dim gsType As String = ""
            Dim webid As String = ""
            If g_IsManager Then
                gsType = g_Blob.GoUser.IxtaVikType.ToLower
                webid = g_Blob.GoUser.WebID
            Else
                gsType = g_GoProject.IxtaVikType.ToLower
                webid = g_GoProject.WebID
            End If
            ' The type was lower-cased, so this match ignores case. Rows are then also scoped by
            ' webid.
            If gsType = "ma" Or gsType = "ma2" Then

                da = New OdbcDataAdapter("select * from gsgofieldoptions where gsfieldname = ? and webid = ?", New Odbc.OdbcConnection(CS))
                ' Nothing is replaced by "", so the parameter is never null.
                da.SelectCommand.Parameters.AddWithValue("gsfieldname", If(argField, ""))
                da.SelectCommand.Parameters.AddWithValue("webid", If(webid, ""))
            Else
                da = New OdbcDataAdapter("select * from gsgofieldoptions where gsfieldname = ?", New Odbc.OdbcConnection(CS))
                da.SelectCommand.Parameters.AddWithValue("gsfieldname", If(argField, ""))
            End If
            If Not da Is Nothing Then

                Dim ds As New DataSet
                ' Fill opens and closes the adapter's own connection. The update branch below uses
                ' a separate connection.
                da.Fill(ds, "tmp")

                If ds.Tables(0).Rows.Count > 0 Then
                    Dim du As New OdbcDataAdapter
                    Dim Conn As New Odbc.OdbcConnection(CS)
                    Try
                        Conn.Open()
                        du.UpdateCommand = Conn.CreateCommand
                        du.UpdateCommand.CommandText = "update gsgofieldoptions set gsfieldoption = ? where gsid = ?"
                        du.UpdateCommand.Parameters.AddWithValue("gsfieldoption", If(argOption, ""))
                        ' Only the first matching row's gsid is updated. Any further rows with the
                        ' same field name keep their old values.
                        du.UpdateCommand.Parameters.AddWithValue("gsid", ds.Tables(0).Rows(0)("gsid"))
                        du.UpdateCommand.ExecuteNonQuery()

                        du.UpdateCommand = Conn.CreateCommand
                        du.UpdateCommand.CommandText = "update gsgofieldoptions set gsfieldalias = ? where gsid = ?"
                        du.UpdateCommand.Parameters.AddWithValue("gsfieldalias", If(argFldAlias, ""))
                        du.UpdateCommand.Parameters.AddWithValue("gsid", ds.Tables(0).Rows(0)("gsid"))
                        du.UpdateCommand.ExecuteNonQuery()
                        Conn.Close()
                        Conn.Dispose()
                    Catch ex As Exception
                        ' An update failure is only written to debug output. The option update may
                        ' already have been applied when the alias update fails.
                        Debug.WriteLine(ex.Message)
                    Finally
                        Conn.Dispose()
                    End Try

                Else

                    ' The builder derives the INSERT command from the SELECT command, and the
                    ' square brackets quote the identifiers it generates.
                    Dim cmdBuilder As New System.Data.Odbc.OdbcCommandBuilder(da)
                    cmdBuilder.QuotePrefix = "["
                    cmdBuilder.QuoteSuffix = "]"
                    Dim dt As DataTable = ds.Tables(0)
                    Dim dr As DataRow
                    If dt.Rows.Count = 0 Then
                        dr = dt.Rows.Add()
                    Else
                        dr = dt.Rows(0)
                    End If
                    dr("gsfieldname") = argField
                    dr("gsfieldoption") = argOption
                    dr("gsfieldalias") = argFldAlias
                    ' webid is stored only for the "ma" and "ma2" types, which matches the filter
                    ' used by the select. Without it, the row would not be found again under that
                    ' type.
                    If gsType = "ma" Or gsType = "ma2" Then
                        dr("webid") = webid
                    End If
                    ' The row was added to the table, so Update issues an INSERT for it.
                    da.Update(ds, "tmp")
                End If

            End If
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Upserts only the option for one field. Unlike the alias version, both the insert and the
    ''' update go through the command builder.
    ''' </summary>
    Friend Sub UpdateODBCFieldOption(ByVal CS As String, ByVal argField As String, ByVal argOption As String)
        Try
            CS = GetConnectionString(CS)
            Dim da As OdbcDataAdapter
            Dim gsType As String = ""
            Dim webid As String = ""
            If g_IsManager Then
                gsType = g_Blob.GoUser.IxtaVikType.ToLower
                webid = g_Blob.GoUser.WebID
            Else
                gsType = g_GoProject.IxtaVikType.ToLower
                webid = g_GoProject.WebID
            End If
            If gsType = "ma" Or gsType = "ma2" Then

                da = New OdbcDataAdapter("select * from gsgofieldoptions where gsfieldname = ? and webid = ?", New Odbc.OdbcConnection(CS))
                da.SelectCommand.Parameters.AddWithValue("gsfieldname", If(argField, ""))
                da.SelectCommand.Parameters.AddWithValue("webid", If(webid, ""))
            Else
                da = New OdbcDataAdapter("select * from gsgofieldoptions where gsfieldname = ?", New Odbc.OdbcConnection(CS))
                da.SelectCommand.Parameters.AddWithValue("gsfieldname", If(argField, ""))
            End If
            If Not da Is Nothing Then

                Dim ds As New DataSet
                da.Fill(ds, "tmp")


                ' The builder must be attached before da.Update, because it supplies the INSERT
                ' and UPDATE commands that Update runs.
                Dim cmdBuilder As New System.Data.Odbc.OdbcCommandBuilder(da)
                cmdBuilder.QuotePrefix = "["
                cmdBuilder.QuoteSuffix = "]"
                Dim dt As DataTable = ds.Tables(0)
                Dim dr As DataRow
                ' Zero rows adds a new row, so Update inserts it. Otherwise the first row is
                ' edited in place, so Update issues an UPDATE.
                If dt.Rows.Count = 0 Then
                    dr = dt.Rows.Add()
                Else
                    dr = dt.Rows(0)
                End If
                dr("gsfieldname") = argField
                dr("gsfieldoption") = argOption
                If gsType = "ma" Or gsType = "ma2" Then
                    dr("webid") = webid
                End If
                ' Any error, such as an update command that cannot be generated, is swallowed by
                ' the Catch below.
                da.Update(ds, "tmp")
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Reads a field's option and alias. dsFound is set when the query returned a DataSet, and
    ''' fldFound when a row matched. The defaults are "" for the option and argField for the alias.
    ''' If an exception occurs, the flags and values keep whatever was set before it.
    ''' </summary>
    Friend Function GetODBCFieldOption2(ByVal CS As String, ByVal argField As String, ByRef dsFound As Boolean, ByRef fldFound As Boolean, ByRef fldAlias As String) As String
        Dim ReturnValue As String = ""
        dsFound = False
        fldFound = False
        fldAlias = argField
        Try
            Dim gsType As String = ""
            Dim webid As String = ""
            If g_IsManager Then
                gsType = g_Blob.GoUser.IxtaVikType.ToLower
                webid = g_Blob.GoUser.WebID
            Else
                gsType = g_GoProject.IxtaVikType.ToLower
                webid = g_GoProject.WebID
            End If
            Dim ds As DataSet
            If gsType = "ma" Or gsType = "ma2" Then

                ' Single quotes are doubled so the values embed as SQL string literals. For
                ' example, O'Neil becomes 'O''Neil'.
                ds = modGetOdbcDataSet(CS, "select * from gsgofieldoptions where gsfieldname = '" & Replace(argField, "'", "''") & "' and webid = '" & Replace(webid, "'", "''") & "'", "tmp", "")
            Else
                ds = modGetOdbcDataSet(CS, "select * from gsgofieldoptions where gsfieldname = '" & Replace(argField, "'", "''") & "'", "tmp", "")
            End If

            If Not ds Is Nothing Then
                dsFound = True
                Dim dt As DataTable = ds.Tables(0)

                If dt.Rows.Count > 0 Then
                    fldFound = True
                    ' A DBNull option leaves the return value as "". A DBNull alias leaves
                    ' fldAlias as argField.
                    If Not IsDBNull(dt.Rows(0)("gsfieldoption")) Then ReturnValue = dt.Rows(0)("gsfieldoption")
                    If Not IsDBNull(dt.Rows(0)("gsfieldalias")) Then fldAlias = dt.Rows(0)("gsfieldalias")

                End If
            End If
        Catch ex As Exception

        End Try

        Return ReturnValue
    End Function

    ''' <summary>
    ''' Same lookup as GetODBCFieldOption2, but without the alias. It returns "" when no row or no
    ''' option value is found.
    ''' </summary>
    Friend Function GetODBCFieldOption(ByVal CS As String, ByVal argField As String, ByRef dsFound As Boolean, ByRef fldFound As Boolean) As String
        Dim ReturnValue As String = ""
        dsFound = False
        fldFound = False
        Try
            Dim gsType As String = ""
            Dim webid As String = ""
            If g_IsManager Then
                gsType = g_Blob.GoUser.IxtaVikType.ToLower
                webid = g_Blob.GoUser.WebID
            Else
                gsType = g_GoProject.IxtaVikType.ToLower
                webid = g_GoProject.WebID
            End If
            Dim ds As DataSet
            If gsType = "ma" Or gsType = "ma2" Then

                ds = modGetOdbcDataSet(CS, "select * from gsgofieldoptions where gsfieldname = '" & Replace(argField, "'", "''") & "' and webid = '" & Replace(webid, "'", "''") & "'", "tmp", "")
            Else
                ds = modGetOdbcDataSet(CS, "select * from gsgofieldoptions where gsfieldname = '" & Replace(argField, "'", "''") & "'", "tmp", "")
            End If

            If Not ds Is Nothing Then
                dsFound = True
                Dim dt As DataTable = ds.Tables(0)

                If dt.Rows.Count > 0 Then
                    fldFound = True
                    If Not IsDBNull(dt.Rows(0)("gsfieldoption")) Then ReturnValue = dt.Rows(0)("gsfieldoption")
                End If
            End If
        Catch ex As Exception

        End Try

        Return ReturnValue
    End Function

    ''' <summary>
    ''' Sends the grid fill to g_Form when it exists, and otherwise to g_Form2.
    ''' </summary>
    Friend Sub GoFillDisplayGrid(ByVal argDS As DataSet, ByVal gsName As String, ByVal argMUIDG As String)
        If Not g_Form Is Nothing Then
            g_Form.FillDisplayGrid(argDS, gsName, argMUIDG)
        Else
            g_Form2.FillDisplayGrid(argDS, gsName, argMUIDG)
        End If

    End Sub
    ''' <summary>
    ''' When g_Form is absent, the value comes from g_MapForm, not from g_Form2.
    ''' </summary>
    Friend Function GoCheckhasMedia() As Boolean
        If Not g_Form Is Nothing Then
            Return g_Form.chkHasmedia.Checked
        Else
            Return g_MapForm.chkShowLinkedMedia.Checked
        End If
    End Function

    Friend Function GoSelectedColor() As String
        If Not g_Form Is Nothing Then
            ' Form1 has no color list, so no color is selected there.
            Return Nothing
        Else
            Return g_Form2.cboColor.SelectedItem
        End If
    End Function

    ''' <summary>
    ''' Returns the SelectedItem of whichever symbol combo belongs to the active form.
    ''' </summary>
    Friend Function GoSelectedSymbol() As String
        If Not g_Form Is Nothing Then
            Return g_Form.cboSymbol.SelectedItem
        Else
            Return g_Form2.cboSym.SelectedItem
        End If
    End Function
    ''' <summary>
    ''' The numeric control's Value is converted to Single on return.
    ''' </summary>
    Friend Function GetSymbolSize() As Single
        If Not g_Form Is Nothing Then
            Return g_Form.numSize.Value
        Else
            Return g_Form2.numSymSize.Value
        End If
    End Function

    ''' <summary>
    ''' Names the project by mapping each date digit through the letter table, where digit 0 maps to
    ''' C, 1 to B, and so on up to 9 mapping to P. Then it appends the unpadded hour, minute and
    ''' second. For example, "4005-" at 9:07:03 becomes "xccn-973" after lower-casing.
    ''' </summary>
    Friend Sub CreateMAProject()
        Try
            Dim XD As String = Date.Now.Year
            Dim values() As Char
            XD = Mid(XD, XD.Length, 1)
            XD = XD & Date.Now.DayOfYear.ToString.PadLeft(3, "0") & "-"
            Dim replace As String = "CBMTXNKGHP"
            values = replace.ToCharArray
            Dim name As String = ""

            ' The loop stops at Length-2, so the trailing dash is skipped. Each digit character is
            ' converted to an integer index into values.
            For i = 0 To XD.Length - 2
                name = name & (values(Mid(XD, i + 1, 1)))
            Next
            XD = name & "-"
            XD = XD & Date.Now.Hour.ToString
            XD = XD & Date.Now.Minute.ToString
            XD = XD & Date.Now.Second.ToString
            name = XD
            ' The project is added and then queried back by the same lower-cased name. Its fields
            ' are saved through UpdateGoProject.
            If g_Blob.AddGoProject(name.ToLower) Then
                Dim gProject As GoProjectEntity = g_Blob.QueryGoProject(name.ToLower)
                If Not gProject Is Nothing Then
                    With gProject
                        .Country = "US"
                        .County = "NONE"
                        .Organization = "IXTAVIK"
                        .Description = "GoMap Project - " & g_Blob.GoUser.LastName
                        .IsActive = 1
                        .KeyWord = "IXTAVIK"
                        .State = "NONE"
                        .ProjectType = "Private"
                        .WebID = g_Blob.GoUser.WebID
                        .IxtaVikType = g_Blob.GoUser.IxtaVikType
                    End With
                    If g_Blob.UpdateGoProject(gProject) Then
                        Try
                            ' Map settings are checked only after a successful save. Errors from
                            ' that check are ignored, while other errors show a message box.
                            CheckforMapSettings(gProject.GoProjectID)
                        Catch ex As Exception

                        End Try
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Message)
        End Try

    End Sub
    Friend Function GenerateProjectID() As String
        Dim XD As String = Date.Now.Year
        Dim values() As Char
        XD = Mid(XD, XD.Length, 1)
        XD = XD & Date.Now.DayOfYear.ToString.PadLeft(3, "0") & "-"
        XD = GenerateRandomNumber()
        Dim replace As String = "CBMTXNKGHP"
        values = replace.ToCharArray
        Dim name As String = ""

        ' With a six-digit random number, i runs from 0 to 3, so the first four digits are mapped.
        ' For example, "123456" becomes "BMTX", and the result looks like "BMTX-654321".
        For i = 0 To XD.Length - 3
            name = name & (values(Mid(XD, i + 1, 1)))
        Next
        XD = name & "-"
        XD = XD & GenerateRandomNumber()
        name = XD
        Return name
    End Function
    Friend Function GenerateRandomNumber() As String
        Dim Temp As String = Date.Now.Millisecond
        Dim rndValue As Single
        ' Randomize seeds the generator from the system timer. Rnd with a positive argument
        ' returns the next number in the sequence, in the range [0,1).
        Randomize()
        rndValue = Rnd(Date.Now.Millisecond)
        ' Scales the number, adds 3, rounds with CInt and zero-pads to six digits. For example,
        ' 0.0123 gives 12303, which is formatted as "012303".
        Temp = Format(CInt((rndValue * 1000000) + 3), "000000")
        Return Temp
    End Function
    Friend Sub CreateDefaultProject()
        Try
            Dim XD As String = Date.Now.Year
            Dim values() As Char
            XD = Mid(XD, XD.Length, 1)
            XD = XD & Date.Now.DayOfYear.ToString.PadLeft(3, "0") & "-"
            Dim replace As String = "CBMTXNKGHP"
            values = replace.ToCharArray
            Dim name As String = ""

            For i = 0 To XD.Length - 2
                name = name & (values(Mid(XD, i + 1, 1)))
            Next
            XD = name & "-"
            XD = XD & Date.Now.Hour.ToString
            XD = XD & Date.Now.Minute.ToString
            XD = XD & Date.Now.Second.ToString
            name = XD
            ' The project name comes from GenerateProjectID, in the form "BMTX-654321".
            name = GenerateProjectID()
            If g_Blob.AddGoProject(name.ToLower) Then
                Dim gProject As GoProjectEntity = g_Blob.QueryGoProject(name.ToLower)
                If Not gProject Is Nothing Then
                    With gProject
                        .Country = "US"
                        .County = "NONE"
                        .Organization = "IXTAVIK"
                        ' The dialog appears only when g_Form is absent, and it is shown modally,
                        ' owned by g_Form2. When g_Form exists, Description is left unset here.
                        If g_Form Is Nothing Then
                            Dim fd = New frmSetDefaultProject
                            Try
                            fd.TextBox1.Text = "Default Project - " & g_Blob.GoUser.LastName
                            fd.ShowDialog(g_Form2)
                            .Description = "Default Project - " & g_Blob.GoUser.LastName
                            ' A blank entry keeps the default description, which is based on the
                            ' last name.
                            If fd.TextBox1.Text.Trim <> "" Then
                                .Description = fd.TextBox1.Text
                            End If
                            If fd.RadioButton1.Checked Then
                                ' The first radio button selects the local database name. The
                                ' second uses the typed server and saves settings. If neither is
                                ' checked, the cloud name is used.
                                g_ServerName = "GeoSyncGoLocalDB"
                            ElseIf fd.RadioButton2.Checked Then

                                Dim goUID As String = ""
                                If g_IsManager Then
                                    goUID = g_Blob.GoUser.GoUID.ToLower
                                Else
                                    goUID = g_GoProject.GoUID.ToLower
                                End If
                                ' The preference files are named per user with goUID as a prefix.
                                ' goUID comes from the user when the user is a manager, and from
                                ' the current project otherwise.
                                Dim iPath As String = CheckforSlash(g_RootData) & "common\Preferences\" & goUID & "Info.txt"
                                g_ServerName = fd.TextBox2.Text
                                ' The user name and password are joined with ";" and then
                                ' encrypted with g_EncKey before being written. The server name
                                ' file is written as plain text.
                                Dim iValue As String = g_CWUser & ";" & g_CWPwd
                                iValue = Encrypt(iValue, g_EncKey)
                                System.IO.File.WriteAllText(iPath, iValue)
                                System.IO.File.WriteAllText(CheckforSlash(g_RootData) & "common\Preferences\" & goUID & "SQLServer.txt", g_ServerName)
                            Else
                                g_ServerName = "GeoSyncGoCloud"
                            End If

                            Finally
                            ' The dialog is disposed even if writing a preference file throws.
                            fd.Dispose()
                            fd = Nothing
                            End Try

                        End If
                        .IsActive = 1
                        .KeyWord = "IXTAVIK"
                        .State = "NONE"
                        .ProjectType = "Private"
                        .WebID = g_Blob.GoUser.WebID
                        .IxtaVikType = g_Blob.GoUser.IxtaVikType
                        ' Only this creator also sets OwnerWebID, to the user's webid.
                        .OwnerWebID = g_Blob.GoUser.WebID
                    End With
                    If g_Blob.UpdateGoProject(gProject) Then
                        Try
                            CheckforMapSettings(gProject.GoProjectID)
                        Catch ex As Exception

                        End Try
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Builds the same date-based name as CreateMAProject and gives the project a different
    ''' description. After that it follows the same add, query, save and map-settings sequence.
    ''' </summary>
    Friend Sub CreateMA2Project()
        Try
            Dim XD As String = Date.Now.Year
            Dim values() As Char
            XD = Mid(XD, XD.Length, 1)
            XD = XD & Date.Now.DayOfYear.ToString.PadLeft(3, "0") & "-"
            Dim replace As String = "CBMTXNKGHP"
            values = replace.ToCharArray
            Dim name As String = ""

            For i = 0 To XD.Length - 2
                name = name & (values(Mid(XD, i + 1, 1)))
            Next
            XD = name & "-"
            XD = XD & Date.Now.Hour.ToString
            XD = XD & Date.Now.Minute.ToString
            XD = XD & Date.Now.Second.ToString
            name = XD
            If g_Blob.AddGoProject(name.ToLower) Then
                Dim gProject As GoProjectEntity = g_Blob.QueryGoProject(name.ToLower)
                If Not gProject Is Nothing Then
                    With gProject
                        .Country = "US"
                        .County = "NONE"
                        .Organization = "IXTAVIK"
                        .Description = "Go DA Project - " & g_Blob.GoUser.LastName
                        .IsActive = 1
                        .KeyWord = "IXTAVIK"
                        .State = "NONE"
                        .ProjectType = "Private"
                        .WebID = g_Blob.GoUser.WebID
                        .IxtaVikType = g_Blob.GoUser.IxtaVikType
                    End With
                    If g_Blob.UpdateGoProject(gProject) Then
                        Try
                            CheckforMapSettings(gProject.GoProjectID)
                        Catch ex As Exception

                        End Try
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Reads a 4-byte integer type and then two 8-byte doubles, all little-endian as BinaryReader
    ''' reads them. That needs at least 20 bytes. For a shorter or null array, retType becomes -1.
    ''' For example, a 12-byte array sets retX and then fails on retY, so retX keeps the value it
    ''' read.
    ''' </summary>
    Friend Sub ReadPointShape(ByVal argC() As Byte, ByRef retType As Integer, ByRef retX As Double, ByRef retY As Double)
        Try
            Dim br As BinaryReader
            Dim ms As New MemoryStream(argC)
            br = New BinaryReader(ms)
            retType = br.ReadInt32()
            retX = br.ReadDouble()
            retY = br.ReadDouble()
        Catch ex As Exception
            retType = -1
        End Try
    End Sub
End Module
