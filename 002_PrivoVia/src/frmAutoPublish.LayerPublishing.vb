' Publishes map layers to blob storage and restores the form's publishing settings when it loads.
' PublishLayer works through two lists of "container|path" entries: the first holds .gse files,
' which are uploaded unchanged, and XML layer definitions, whose ODBC source is first exported to
' a file in the _Temp folder and then uploaded; the second holds files that are uploaded as they
' are. While each ODBC layer is exported, the global ODBC and XML edit flags take that layer's
' values and are restored afterwards. LoadTable restores the timer choice and the two
' auto-options, builds the tree, and enables the publishing controls only when publishing security
' allows. If auto-publish was saved as on, it also starts a publish.
Imports System.ComponentModel
Imports System.IO
Imports System.Security.AccessControl

Imports System.Web.UI
Imports PrivoVia.GeoSyncGo
Partial Public Class frmAutoPublish

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Read-only view of m_PubRunning, so callers can test whether publishing is running but cannot
    ''' change it through this property.
    ''' </summary>
    Friend ReadOnly Property PubRunning() As Boolean
        Get
            Return m_PubRunning
        End Get
    End Property
    Private Sub butHide_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butHide.Click

        ' Closed as a user closes it, so a dialog ends; the form is kept, and publishing goes on.
        ' The map's layer list is refreshed afterwards.
        Me.Close()
        g_MapForm.GetGSLayers2()

    End Sub


    ''' <summary>
    ''' Each entry in both lists must have the form "container|path". An entry with no "|" makes
    ''' tmparr(1) throw, and the outer Catch then ends the whole run.
    ''' </summary>
    Friend Shared Sub PublishLayer(ByVal argPubList As List(Of String), ByVal argPubList2 As List(Of String))
        Try


            'Cant publish these now... must be published locally

            Dim strPubFileToBlob As String
            Dim strPub As String

            Dim tmparr() As String
            Dim strCntr As String
            Dim strError As String
            Dim s As String

            Dim strRootDirTemp As String = CheckforSlash(g_RootData) & "_Temp"


            Dim strConnectionString As String
            Dim strConnectionTable As String
            Dim strSourceX As String
            Dim strSourceY As String
            Dim dsTemp As DataSet
            Dim dtTemp As DataTable

            Dim bPerviousAllowODBCAccess As Boolean
            Dim bPerviousAllowXMLEdit As Boolean

            Dim strLayerDetails As String
            Dim strFilter As String
            Dim strRelates As String

            ' The global edit flags are saved here so that the Finally block below can put them
            ' back after each layer overrides them.
            bPerviousAllowXMLEdit = g_AllowXMLEdit
            bPerviousAllowODBCAccess = g_AllowODBCEdit


            'Do Odbc Files First

            For Each s In argPubList

                tmparr = s.Split("|")
                strCntr = tmparr(0)
                strPub = tmparr(1)


                ' strPubFileToBlob, as set here, is the file name used for the exported file under
                ' the _Temp folder.
                GetFileName(strPub, strPubFileToBlob, strError)


                ' The extension test ignores case. A .gse file is uploaded unchanged, and a
                ' missing file is skipped without a message.
                If strPub.ToLower.EndsWith(".gse") Then
                    If System.IO.File.Exists(strPub) Then

                        If Not g_Blob.UploadTo(strCntr, strPub, "") Then ShowMessageGo(False, "Layers could not be published: " & strPub)

                    End If
                Else

                    dsTemp = New DataSet

                    ' Any other file is read as a DataSet with its schema. Table 0 holds the
                    ' attribute columns and table 1 holds the layer settings in its first row. An
                    ' entry with fewer than two tables is skipped.
                    dsTemp.ReadXml(strPub, XmlReadMode.ReadSchema)

                    If dsTemp.Tables.Count > 1 Then
                        dtTemp = dsTemp.Tables(1)


                        strLayerDetails = ""
                        ' If the settings table has no connectionstring column, nothing is
                        ' published for this entry.
                        If DataTableColumnExists(dtTemp, "connectionstring") Then
                            If Not IsDBNull(dtTemp.Rows(0)("connectionstring")) Then
                                strConnectionString = dtTemp.Rows(0)("connectionstring")

                                ' The stored connection string is encrypted with g_EncKey. An
                                ' empty result after decrypting skips only this layer; later
                                ' entries in both lists are still published.
                                strConnectionString = Decrypt(strConnectionString, g_EncKey)
                                If strConnectionString = "" Then

                                    Continue For
                                End If
                            Else
                                ' Here and in the checks below, a null connection string, table, x
                                ' field or y field drops this layer and moves on to the next
                                ' entry.
                                strConnectionString = ""
                                Continue For
                            End If

                            If Not IsDBNull(dtTemp.Rows(0)("table")) Then
                                strConnectionTable = dtTemp.Rows(0)("table")

                            Else
                                strConnectionTable = ""
                                Continue For
                            End If

                            If Not IsDBNull(dtTemp.Rows(0)("xsourcefield")) Then
                                strSourceX = dtTemp.Rows(0)("xsourcefield")

                            Else
                                strSourceX = ""
                                Continue For
                            End If

                            If Not IsDBNull(dtTemp.Rows(0)("ysourcefield")) Then
                                strSourceY = dtTemp.Rows(0)("ysourcefield")

                            Else
                                strSourceY = ""
                                Continue For
                            End If

                            strFilter = ""
                            If DataTableColumnExists(dtTemp, "filter") Then
                                If Not IsDBNull(dtTemp.Rows(0)("filter")) Then
                                    strFilter = dtTemp.Rows(0)("filter")
                                End If
                            End If

                            ' strLayerDetails is built as
                            ' "minimumzoom,maximumzoom,maxdrawfeatures,group," and keeps its
                            ' trailing comma, for example "1,18,5000,Roads,".
                            strLayerDetails = strLayerDetails & dtTemp.Rows(0)("minimumzoom") & ","
                            strLayerDetails = strLayerDetails & dtTemp.Rows(0)("maximumzoom") & ","
                            strLayerDetails = strLayerDetails & dtTemp.Rows(0)("maxdrawfeatures") & ","
                            strLayerDetails = strLayerDetails & dtTemp.Rows(0)("group") & ","

                            strRelates = ""
                            If Not IsDBNull(dtTemp.Rows(0)("relates")) Then
                                strRelates = dtTemp.Rows(0)("relates")
                            End If

                            Try
                            ' Both edit flags default to False and take the row's values only for
                            ' this export. The Finally block restores the saved values even if the
                            ' export throws.
                            g_AllowODBCEdit = False
                            g_AllowXMLEdit = False

                            If Not IsDBNull(dtTemp.Rows(0)("allowodbcedit")) Then
                                g_AllowODBCEdit = dtTemp.Rows(0)("allowodbcedit")
                            End If

                            If Not IsDBNull(dtTemp.Rows(0)("allowxmledit")) Then
                                g_AllowXMLEdit = dtTemp.Rows(0)("allowxmledit")
                            End If


                            ' The selector is the constant 1, so Case 1 is the only branch and it
                            ' always runs.
                            Select Case 1

                                Case 1

                                    Dim strAttributes As String = ""

                                    dtTemp = dsTemp.Tables(0)

                                    ' Each column adds "name^(type)," where double, integer and
                                    ' int32 map to number, date and datetime map to date, and all
                                    ' other types map to string. The loop stops at the first
                                    ' MUID_G column (any case), so later columns are left out. For
                                    ' example, columns Name (String), Pop (Int32), MUID_G and
                                    ' Extra give "Name^(string),Pop^(number)".
                                    For Each col As DataColumn In dtTemp.Columns
                                        If Not col.Caption.ToLower = "muid_g" Then
                                            Select Case (col.DataType.Name.ToLower)
                                                Case "double", "integer", "int32"
                                                    strAttributes = strAttributes & col.Caption & "^(number),"
                                                Case "date", "datetime"
                                                    strAttributes = strAttributes & col.Caption & "^(date),"
                                                Case Else
                                                    strAttributes = strAttributes & col.Caption & "^(string),"

                                            End Select

                                        Else
                                            Exit For

                                        End If
                                    Next

                                    Dim arrFields() As String
                                    strAttributes = strAttributes.TrimEnd(",")
                                    arrFields = strAttributes.Split(",")

                                    Dim arrCoordsFields(1) As String

                                    arrCoordsFields(0) = strSourceX
                                    arrCoordsFields(1) = strSourceY

                                    Dim lstSites As New List(Of String)

                                    ' Exports the ODBC table, keyed by MUID_G, to the temp path
                                    ' using the field list, the x/y fields, the layer details, the
                                    ' relates and the filter. The upload below runs only if that
                                    ' file exists afterwards.
                                    WriteODBCtoXML(arrFields, strConnectionString, strConnectionTable, 1, "MUID_G", strRootDirTemp & "\" & strPubFileToBlob, arrCoordsFields, lstSites, strLayerDetails, strRelates, strFilter, "", 0)

                                    If System.IO.File.Exists(strRootDirTemp & "\" & strPubFileToBlob) Then

                                        If Not g_Blob.UploadTo(strCntr, strRootDirTemp & "\" & strPubFileToBlob, "") Then ShowMessageGo(False, "Layers could not be published: " & strPub)

                                    End If
                            End Select

                            Finally
                            g_AllowODBCEdit = bPerviousAllowODBCAccess
                            g_AllowXMLEdit = bPerviousAllowXMLEdit
                            End Try

                        End If

                    End If


                End If

            Next


            ' Every file in the second list that exists is uploaded unchanged, whatever its
            ' extension. A missing file is skipped without a message.
            For Each s In argPubList2

                tmparr = s.Split("|")
                strCntr = tmparr(0)
                strPub = tmparr(1)


                GetFileName(strPub, strPubFileToBlob, strError)


                If System.IO.File.Exists(strPub) Then

                    If Not g_Blob.UploadTo(strCntr, strPub, "") Then ShowMessageGo(False, "Layers could not be published: " & strPub)

                End If


            Next


        Catch ex As Exception
            ' An exception stops the run at the failing entry, so no later entry in either list is
            ' published.
            ShowMessageGo(False, "Layers could not be published: " & ex.Message)
        End Try


    End Sub
    Friend Sub LoadTable()

        Try
            Try
                ' The timer setting is read from the GeoSyncGo/Preferences settings, with "15
                ' Minutes" as the default. If assigning the text throws, the fourth item is
                ' selected instead.
                ComboBox1.Text = GetSetting("GeoSyncGo", "Preferences", "PublishTimer", "15 Minutes")

            Catch ex As Exception
                ComboBox1.SelectedIndex = 3
            End Try

            RaiseEvent PublishStatus(False)
        Catch ex As Exception

        End Try

        BuildTree()

        ' Both boxes are cleared first, so a missing or short preferences file leaves auto-process
        ' and auto-publish off.
        chkASProcess.Checked = False
        chkASPublish.Checked = False

        Try
            Dim strSettings As String = ""

            ' The per-user file holds "process|publish", for example "True|False". If the first
            ' value converts but the second throws, the first box stays checked and the second
            ' stays cleared.
            strSettings = System.IO.File.ReadAllText(CheckforSlash(g_RootData) & "common\Preferences\" & g_Blob.GoUser.GoUID & "_AutoPublish.txt")
            Dim arr() As String = strSettings.Split("|")
            If arr.Length > 1 Then
                chkASProcess.Checked = arr(0)
                chkASPublish.Checked = arr(1)

            End If

        Catch ex As Exception

        End Try

        CheckProcessSecurity()

        ' Auto-publish starts only when security passes, the saved publish option is on and
        ' butPublish's FlatStyle is System. The controls are enabled after that click.
        If CheckPublishingSecurity() Then
            If chkASPublish.Checked Then
                If butPublish.FlatStyle = Windows.Forms.FlatStyle.System Then
                    butPublish_Click(butPublish, New System.EventArgs)
                End If
            End If
            Button4.Enabled = True
            butPublish.Enabled = True
            chkAllowPublish.Checked = True
            TreeView1.Enabled = True
        Else
            ' When publishing security fails, the publish buttons and the tree are disabled and
            ' chkAllowPublish shows unchecked.
            Button4.Enabled = False
            butPublish.Enabled = False
            chkAllowPublish.Checked = False
            TreeView1.Enabled = False

        End If

    End Sub

End Class
