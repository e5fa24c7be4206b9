''' <summary>
''' Adds or edits one field of a form definition: its name (txtName, which offers the columns of
''' the form's table), prompt, type, default, required or read-only flags and, for list types, the
''' list entries (ListBox1). ODBC is the workflow connection whose field-options table can fill the
''' list. Cancel stays True unless OK closes the dialog with a name.
''' </summary>
Friend Class frmEditField

    Private m_Cancel As Boolean = True
    Private m_ODBC As ODBCConnection

    ''' <summary>The stored option text of the preset type, as EditFieldRow recognises it.</summary>
    Private ReadOnly m_YesNoNA() As String = {"NA;NA", "Yes;Yes", "No;No"}

    Friend ReadOnly Property Cancel() As Boolean
        Get
            Return m_Cancel
        End Get
    End Property

    Friend Property ODBC() As ODBCConnection
        Get
            Return m_ODBC
        End Get
        Set(ByVal value As ODBCConnection)
            m_ODBC = value
        End Set
    End Property

    ''' <summary>
    ''' List entries apply to the list types only. Choosing "List - Yes,No,NA" puts its three
    ''' entries in the list, which the caller saves as the field's options.
    ''' </summary>
    Private Sub cboType_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboType.TextChanged, cboType.SelectedIndexChanged
        If cboType.Text.ToLower = "list - yes,no,na" Then
            ListBox1.Items.Clear()
            ListBox1.Items.AddRange(m_YesNoNA)
        End If
        grpList.Enabled = cboType.Text.ToLower.StartsWith("list")
    End Sub

    Private Sub butAddItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butAddItem.Click
        If txtItem.Text.Trim = "" Then Exit Sub
        ' Entries are kept in a comma-separated list, so a comma cannot be part of one.
        ListBox1.Items.Add(txtItem.Text.Replace(",", "").Trim)
        txtItem.Text = ""
        txtItem.Focus()
    End Sub

    Private Sub butRemoveItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butRemoveItem.Click
        If ListBox1.SelectedIndex >= 0 Then ListBox1.Items.RemoveAt(ListBox1.SelectedIndex)
    End Sub

    ''' <summary>
    ''' Takes the entries stored for this field name in the connection's field-options table. An
    ''' option token such as "&lt;pickdate&gt;" is not a list and leaves the entries as they are.
    ''' </summary>
    Private Sub butFieldOptions_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butFieldOptions.Click
        If txtName.Text.Trim = "" Or m_ODBC.CS = "" Then Exit Sub
        Dim found As Boolean
        Dim fldFound As Boolean
        Dim sOptions As String = GetODBCFieldOption(m_ODBC.CS, txtName.Text.Trim, found, fldFound)
        If sOptions = "" Or sOptions.StartsWith("<") Then
            MsgBox("No list is stored for " & txtName.Text.Trim & ".")
            Exit Sub
        End If
        ListBox1.Items.Clear()
        For Each sValue As String In sOptions.Split(","c)
            If sValue <> "" Then ListBox1.Items.Add(sValue)
        Next
    End Sub

    Private Sub butOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butOK.Click
        txtName.Text = txtName.Text.Trim
        If txtName.Text = "" Then
            MsgBox("Enter a field name.")
            Exit Sub
        End If
        If txtPrompt.Text.Trim = "" Then txtPrompt.Text = txtName.Text
        m_Cancel = False
        Me.Close()
    End Sub

    Private Sub butCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butCancel.Click
        m_Cancel = True
        Me.Close()
    End Sub

End Class
