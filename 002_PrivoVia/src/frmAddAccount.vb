' Creates an account on the web service under a generated account ID, reads it back, shows its
' fields in the form's controls and sends edits back as an update. m_ds holds the one-row account
' data set shared by every handler. Button3 sets it only after a successful add and re-fetch.
' FillInfo and Button1 both read row 0 of m_ds, so they need a successful add first. m_PWD carries
' the password from FillInfo or Button2 into the update that Button1 sends.
Imports ICSharpCode.SharpZipLib.Zip

Public Class frmAddAccount

    ''' <summary>
    ''' One-row account data set returned by GetGoAccount. It is cleared at the start of each add
    ''' attempt and set again only when the add and the re-fetch both succeed.
    ''' </summary>
    Dim m_ds As DataSet
    ''' <summary>
    ''' Password that Button1 writes into the row. FillInfo sets it from the loaded account, and
    ''' Button2 sets it when both password boxes match.
    ''' </summary>
    Dim m_PWD As String = ""

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Try
            ''This adds an account to the Web site
            m_ds = Nothing


            Dim sYear As String
            sYear = DateTime.Now.Year
            ' Only the last digit of the year is kept, so 2024 gives "4".
            sYear = Mid(sYear, sYear.Length, 1)

            ' The day of year is padded to three digits, so day 5 of 2024 gives "4005-".
            sYear = sYear & DateTime.Now.DayOfYear.ToString.PadLeft(3, "0") & "-"

            Dim Y1 As String = "CBMTXNKGHP"

            Dim aryLetters() As Char
            aryLetters = Y1.ToCharArray

            Dim sOut As String = ""
            Dim i As Integer
            ' The loop stops one character short so the trailing "-" is never used as an index.
            ' Each of the four digits is turned into the letter at that position in Y1, with 0
            ' giving the first letter.
            For i = 0 To sYear.Length - 2 Step 1
                sOut = sOut & aryLetters(Mid(sYear, i + 1, 1))
            Next
            ' The ID is four letters, a dash and six time digits, so IDs made in the same second
            ' on the same day are identical.
            sYear = sOut & "-"
            ' Hour, minute and second are zero-padded to two digits, so 9:05:07 adds "090507".
            Dim dtNow As DateTime = DateTime.Now
            sYear = sYear & dtNow.Hour.ToString.PadLeft(2, "0") 'add current hour
            sYear = sYear & dtNow.Minute.ToString.PadLeft(2, "0") 'add current minute
            sYear = sYear & dtNow.Second.ToString.PadLeft(2, "0") 'add current second
            sOut = sYear


            ' Clone copies only the table structure, so the added row is the only row and sits at
            ' index 0.
            Dim dsTmp As DataSet = g_DSAccount.Clone
            dsTmp.Tables(0).Rows.Add()
            With dsTmp.Tables(0).Rows(0)
                .Item("webid") = "NA"
                .Item("goaccount") = sOut
                .Item("email") = ""
                .Item("contact") = ""
                .Item("phone") = ""
                .Item("deviceids") = ""
                .Item("goplan") = "Open"
                .Item("description") = "New Account"
                .Item("devicecnt") = "1"
                .Item("expires") = "1/1/2050"
                .Item("country") = "United States"
                .Item("state") = "Not Set"
                .Item("county") = "Not Set"
                .Item("organization") = "Not Set"
                .Item("allowlookup") = 0
            End With
            ' The row is marked unchanged before the data set is sent to AddGoAccount.
            dsTmp.AcceptChanges()

            If g_Web.AddGoAccount(dsTmp, "YOUR-GO-ACCOUNT-API-KEY") = True Then
                ' The account is read back by its new ID so the form shows what the service
                ' stored, not the local defaults.
                dsTmp = g_Web.GetGoAccount(sOut, "", "")
                If dsTmp IsNot Nothing Then
                    m_ds = dsTmp
                    FillInfo()
                End If
            End If
            ' This catches both a False result from AddGoAccount and a re-fetch that returned
            ' Nothing.
            If m_ds Is Nothing Then
                MsgBox("Add Failed")
            End If

        Catch ex As Exception
            MsgBox("Add Failed: " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Copies row 0 of m_ds into the controls and puts a fallback value wherever a column is
    ''' DBNull. m_ds must already be loaded.
    ''' </summary>
    Friend Sub FillInfo()

        Dim height As Integer
        Dim strDeviceIDs As String = ""
        With m_ds.Tables(0).Rows(0)
            If IsDBNull(.Item("description")) = False Then
                txtDescription.Text = .Item("description")
            Else
                txtDescription.Text = ""
            End If

            If IsDBNull(.Item("email")) = False Then
                txtEmail.Text = .Item("email")
            Else
                txtEmail.Text = ""
            End If
            If IsDBNull(.Item("phone")) = False Then
                txtPhone.Text = .Item("phone")
            Else
                txtPhone.Text = ""
            End If
            If IsDBNull(.Item("contact")) = False Then
                txtContact.Text = .Item("contact")
            Else
                txtContact.Text = ""
            End If
            If IsDBNull(.Item("expires")) = False Then
                txtExpires.Text = .Item("expires")
            Else
                txtExpires.Text = ""
            End If
            If IsDBNull(.Item("country")) = False Then
                cboCountry.Text = .Item("country")
            Else
                cboCountry.Text = ""
            End If
            If IsDBNull(.Item("county")) = False Then
                cboCounty.Text = .Item("county")
            Else
                cboCounty.Text = ""
            End If
            If IsDBNull(.Item("state")) = False Then
                cboState.Text = .Item("state")
            Else
                cboState.Text = ""
            End If
            If IsDBNull(.Item("webid")) = False Then
                txtIxtaVikID.Text = .Item("webid")
            Else
                txtIxtaVikID.Text = "NA"
            End If
            If IsDBNull(.Item("allowlookup")) = False Then
                ' A DBNull value leaves the checkbox as it was.
                If .Item("allowlookup") = 0 Then
                    chkAllowLookup.Checked = False
                Else
                    chkAllowLookup.Checked = True
                End If
            End If


            If IsDBNull(.Item("deviceids")) = False Then
                strDeviceIDs = .Item("deviceids")
            Else
                strDeviceIDs = ""
            End If
            If IsDBNull(.Item("devicecnt")) = False Then
                txtDeviceCnt.Text = .Item("devicecnt")
                ' Val gives 0 for text that is not numeric, so a count that is zero or unreadable
                ' becomes 1.
                height = Val(txtDeviceCnt.Text)
                If height = 0 Then height = 1
            Else
                txtDeviceCnt.Text = 0
            End If

            If IsDBNull(.Item("goplan")) = False Then
                txtPlanType.Text = .Item("goplan")
            Else
                txtPlanType.Text = "Not Set"
            End If
            txtWebid.Text = .Item("goaccount")

            ' These assignments run after the earlier ones for the same controls, so they set the
            ' final text, with "Not Set" for DBNull.
            If IsDBNull(.Item("country")) = False Then
                cboCountry.Text = .Item("country")
            Else
                cboCountry.Text = "Not Set"
            End If
            If IsDBNull(.Item("county")) = False Then
                cboCounty.Text = .Item("county")
            Else
                cboCounty.Text = "Not Set"
            End If
            If IsDBNull(.Item("state")) = False Then
                cboState.Text = .Item("state")
            Else
                cboState.Text = "Not Set"
            End If
            If IsDBNull(.Item("organization")) = False Then
                txtOrganization.Text = .Item("organization")
            Else
                txtOrganization.Text = "Not Set"
            End If
            If IsDBNull(.Item("goaccount")) = False Then
                txtWebid.Text = .Item("goaccount")
            Else
                txtWebid.Text = "NA"
            End If
            ' A stored password fills both boxes, so they start out matching for Button2.
            If IsDBNull(.Item("password")) = False Then
                txtPWD1.Text = .Item("password")
                txtPWD2.Text = txtPWD1.Text
            Else
                txtPWD1.Text = "mpyc"
                txtPWD2.Text = "mpyc"
            End If
            m_PWD = txtPWD1.Text
        End With

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try
            ' The edited controls are written back into the loaded row. If no account was loaded,
            ' m_ds is Nothing and the Catch shows the error.
            With m_ds.Tables(0).Rows(0)
                .Item("Contact") = txtContact.Text
                .Item("Phone") = txtPhone.Text
                .Item("email") = txtEmail.Text
                .Item("goplan") = txtPlanType.Text
                .Item("description") = txtDescription.Text
                ' Device IDs are always sent as empty, whatever the account held.
                .Item("deviceids") = ""
                .Item("expires") = txtExpires.Text
                .Item("devicecnt") = txtDeviceCnt.Text
                .Item("organization") = txtOrganization.Text
                .Item("country") = cboCountry.Text
                .Item("state") = cboState.Text
                .Item("county") = cboCounty.Text
                ' The password comes from m_PWD, not from the text boxes, so a typed change is
                ' saved only after Button2 accepts it.
                .Item("password") = m_PWD
                .Item("webid") = txtIxtaVikID.Text
                .Item("lastupdated") = DateTime.Now
                If chkAllowLookup.Checked = True Then
                    .Item("AllowLookup") = 1
                Else
                    .Item("AllowLookup") = 0
                End If
            End With
            ' Changes are accepted before the data set is sent, so the update goes out with rows
            ' marked unchanged.
            m_ds.AcceptChanges()
            If g_Web.UpdateGoAccount(m_ds, "YOUR-GO-ACCOUNT-API-KEY") = True Then
                MsgBox("Updated")
            Else
                MsgBox("Failed: " & g_Web.GetLastErrorMessage())
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Message)
        End Try
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' The new password is kept in m_PWD, which Update (Button1) saves.
        If txtPWD1.Text = txtPWD2.Text Then
            ' Only a matching pair is accepted. On a mismatch the earlier m_PWD value is kept.
            m_PWD = txtPWD1.Text
        Else
            MsgBox("The passwords do not match")
        End If
    End Sub

    Public Sub New()
      
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
End Class
