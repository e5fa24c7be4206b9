' Copies field reports fetched through g_Blob into an ODBC table for one form, either in a
' repeating background cycle or once for a given list of report IDs. StartProcess records the
' target, counts the table's rows and starts the BackgroundWorker. Each pass in m_Worker_DoWork
' walks the project's report headers and hands matching reports to AddODBCReport.
' RunWorkerCompleted then re-arms the timer, and its Tick starts the next pass, for as long as
' m_IsRunning stays True. StartManualProcess instead runs RunManualProcess synchronously and ends
' with StopProcess. Counters, the error list and timestamps are shared by all these paths and are
' summarised by GetMessage.
Imports PrivoVia.GeoSyncGo

Public Class clsAutoProcess
    ''' <summary>
    ''' True only between StartProcess and StopProcess. RunWorkerCompleted reads it to decide
    ''' whether to re-arm the timer, and GetMessage picks its layout from it. StartManualProcess
    ''' leaves it False, so a manual run never loops.
    ''' </summary>
    Private m_IsRunning As Boolean = False
    ''' <summary>
    ''' Kept exactly as passed in. AddODBCReport runs it through GetConnectionString before opening
    ''' its adapter connection, while the row-count queries and the schema lookup use it unchanged.
    ''' </summary>
    Private m_CS As String = ""
    Private m_Table As String = ""
    Private m_ProjectID As String = ""
    ''' <summary>
    ''' Compared case-insensitively with each header's FormID in m_Worker_DoWork, so only reports of
    ''' this form are processed by the timed passes.
    ''' </summary>
    Private m_FormID As String = ""
    ''' <summary>
    ''' Lowercased to choose the form-specific rules in AddODBCReport. Its first eight characters
    ''' also prefix the formid column value.
    ''' </summary>
    Private m_FormName As String = ""

    ''' <summary>
    ''' When True, coordinates parsed from the gpsinfo text override the plain longitude/latitude
    ''' fields in AddODBCReport. UpdateTable also copies location and metadata columns onto rows
    ''' that already exist.
    ''' </summary>
    Private m_XYGPS As Boolean = False
    ''' <summary>
    ''' When True, AddODBCReport also matches a row whose muid_g equals the report's LinkID, so a
    ''' report can update the feature it refers to instead of adding a new row.
    ''' </summary>
    Private m_UseLinkID As Boolean = False
    ''' <summary>
    ''' When True, the report time written to reportdate is converted with ToLocalTime before it is
    ''' stored.
    ''' </summary>
    Private m_UseLocalTime As Boolean = False

    Private m_StartTime As DateTime
    Private m_StopTime As DateTime
    Private m_ErrorList As New List(Of Exception)
    ''' <summary>
    ''' Set only when the start-count query returned a table. StopProcess checks it before running
    ''' the end-count query.
    ''' </summary>
    Private m_CheckODBC As Boolean = False
    Private m_ODBCStartCount As Integer = 0
    Private m_ODBCEndCount As Integer = 0
    ''' <summary>
    ''' m_ReportsProcess counts headers or IDs looked at. m_ReportsAdd counts every True return from
    ''' AddODBCReport, whether the row was inserted or updated. m_ReportsAddFailed counts False
    ''' returns. The worker thread writes these counters and GetMessage reads them.
    ''' </summary>
    Private m_ReportsProcess As Integer = 0
    Private m_ReportsAdd As Integer = 0
    Private m_ReportsAddFailed As Integer = 0
    Private m_ReportsUpdated As Integer = 0

    Private WithEvents m_Worker As New ComponentModel.BackgroundWorker
    ''' <summary>
    ''' Report IDs already handled in the current manual run. Both Start methods clear it, so
    ''' duplicates are caught only within one call.
    ''' </summary>
    Private m_Muidgs As New List(Of String)
    ''' <summary>
    ''' A Windows Forms timer that is enabled only after a pass completes, so it schedules passes
    ''' one after another rather than at fixed starting times.
    ''' </summary>
    Private WithEvents m_Timer As New System.Windows.Forms.Timer

    Sub New()
        ' Required for StopProcess's CancelAsync call. Without it, CancelAsync throws
        ' InvalidOperationException, which StopProcess's empty Catch would swallow, and no
        ' cancellation would ever be requested.
        m_Worker.WorkerSupportsCancellation = True
        ' The gap runs from the moment RunWorkerCompleted re-enables the timer. A pass taking 40 s
        ' therefore starts the next one about 55 s after it began.
        m_Timer.Interval = 15000 'process every 15 seconds
    End Sub

    Private Sub m_Timer_Tick(sender As Object, e As EventArgs) Handles m_Timer.Tick
        ' Turning the timer off first makes each tick one-shot, so a slow pass cannot be started a
        ' second time. RunWorkerCompleted turns it back on.
        m_Timer.Enabled = False
        Me.m_Worker.RunWorkerAsync()
    End Sub

    Friend Property UseLocalTime() As Boolean
        Get
            Return m_UseLocalTime
        End Get
        Set(value As Boolean)
            m_UseLocalTime = value
        End Set
    End Property

    Friend Property UseLinkID() As Boolean
        Get
            Return m_UseLinkID
        End Get
        Set(value As Boolean)
            m_UseLinkID = value
        End Set
    End Property

    Friend Property XYGPS() As Boolean
        Get
            Return m_XYGPS
        End Get
        Set(value As Boolean)
            m_XYGPS = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the live list, which each Start method clears. It collects exceptions from
    ''' AddODBCReport and from the pass-level Catch blocks.
    ''' </summary>
    Friend ReadOnly Property ErrorList() As List(Of Exception)
        Get
            Return m_ErrorList
        End Get
    End Property
    ''' <summary>
    ''' Builds a status text from the shared counters and timestamps.
    ''' </summary>
    Friend Function GetMessage() As String
        Dim xMsg As String = ""
        ' While running, the end count and stop time are left out because StopProcess has not set
        ' them for this run yet. The stopped layout adds both.
        If m_IsRunning = True Then
            xMsg = "Process Started: " & m_StartTime.ToLongTimeString & vbCrLf
            xMsg += "DB Connection OK: " & m_CheckODBC.ToString & vbCrLf
            xMsg += "Report Local Time: " & m_UseLocalTime.ToString & vbCrLf
            xMsg += "Start Feature Count: " & m_ODBCStartCount.ToString & vbCrLf
            xMsg += "Reports Processed: " & m_ReportsProcess.ToString & vbCrLf
            xMsg += "Reports Added: " & m_ReportsAdd.ToString & vbCrLf
            xMsg += "Reports Added Failed: " & m_ReportsAddFailed.ToString & vbCrLf
            xMsg += "Error Count: " & m_ErrorList.Count.ToString & vbCrLf
            xMsg += "Is Running..." & m_IsRunning.ToString & vbCrLf
        Else
            xMsg = "Process Started: " & m_StartTime.ToLongTimeString & vbCrLf
            xMsg += "DB Connection OK: " & m_CheckODBC.ToString & vbCrLf
            xMsg += "Report Local Time: " & m_UseLocalTime.ToString & vbCrLf
            xMsg += "Start Feature Count: " & m_ODBCStartCount.ToString & vbCrLf
            xMsg += "Reports Processed: " & m_ReportsProcess.ToString & vbCrLf
            xMsg += "Reports Added: " & m_ReportsAdd.ToString & vbCrLf
            xMsg += "Reports Added Failed: " & m_ReportsAddFailed.ToString & vbCrLf
            xMsg += "Error Count: " & m_ErrorList.Count.ToString & vbCrLf
            xMsg += "End Feature Count: " & m_ODBCEndCount.ToString & vbCrLf & vbCrLf
            xMsg += "Process Stopped: " & m_StopTime.ToLongTimeString & vbCrLf
        End If
        Return xMsg
    End Function

    ''' <summary>
    ''' Pulls the number after "latitude:" out of the gpsinfo text. For "Latitude: 45.5; Longitude:
    ''' -122.6", lowercasing and swapping the label for "!" gives "! 45.5; longitude: -122.6".
    ''' Splitting on "!" leaves " 45.5; longitude: -122.6" at index 1, cutting at ";" leaves "
    ''' 45.5", and Val skips the leading space to return 45.5.
    ''' </summary>
    Private Function GetGPSLat(ByVal argGPS As String) As Double
        Try
            Dim xStr As String = argGPS.ToLower
            xStr = xStr.Replace("latitude:", "!")
            Dim xAry() As String = xStr.Split("!")
            ' With no label there is no second piece, so 0 is returned. Callers treat 0 as "no GPS
            ' value" and keep the plain coordinate.
            If xAry.Length > 1 Then
                Dim xAry1() As String = xAry(1).Split(";")
                Return Val(xAry1(0))
            Else
                Return 0
            End If
        Catch ex As Exception
            ' A null argGPS fails on ToLower and also ends up here as 0.
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' Same parsing as GetGPSLat but keyed on "longitude:". For "Latitude: 45.5; Longitude:
    ''' -122.6", index 1 is " -122.6", which Val turns into -122.6. The label match ignores case
    ''' because of ToLower.
    ''' </summary>
    Private Function GetGPSLng(ByVal argGPS As String) As Double
        Try
            Dim xStr As String = argGPS.ToLower
            xStr = xStr.Replace("longitude:", "!")
            Dim xAry() As String = xStr.Split("!")
            If xAry.Length > 1 Then
                Dim xAry1() As String = xAry(1).Split(";")
                Return Val(xAry1(0))
            Else
                Return 0
            End If
        Catch ex As Exception
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' Writes one report into m_Table and returns True, or logs the exception and returns False. It
    ''' inserts a new row, or edits the first row matching the report ID (or its LinkID). It then
    ''' fills columns from the report XML, applies the IxtaVikType- and form-specific rules, saves,
    ''' writes a backup file and calls g_Blob.DeleteGoReport.
    ''' </summary>
    Friend Function AddODBCReport(ByVal argReport As GoReportEntity) As Boolean
        Try
            Dim xResult As Boolean = True

            Dim xHandler As New GoXMLHandler

            'clean up to prevent invalid characters from SQL Server to ODBC poll
            argReport.ReportXML = Web.HttpUtility.UrlDecode(argReport.ReportXML, System.Text.Encoding.GetEncoding("windows-1252"))

            ' The decoded text was written back into argReport.ReportXML, so every later step and
            ' the backup file use the decoded form. UrlDecode also turns each "+" into a space.
            Dim xXML As String = argReport.ReportXML
            Try
                ' Character 31 is a control character that XML 1.0 does not allow, so ReadXml
                ' would reject the report if it stayed. If Replace fails, the decoded text is used
                ' as it is.
                xXML = xXML.Replace(Chr(31), "")
                argReport.ReportXML = xXML
            Catch ex As Exception

            End Try

            Dim xStringReader As New System.IO.StringReader(argReport.ReportXML)
            Dim xTimestampExist As Boolean = False
            Dim xXYExist As Boolean = False

            Dim xGPSInfo As String = ""

            Dim xData As New DataSet
            ' Every report field below is read from xData.Tables(0). XML that cannot be parsed
            ' throws here into the outer Catch, and the report counts as failed.
            xData.ReadXml(xStringReader)

            Dim xCS As String = m_CS
            Dim xTbl As String = m_Table
            Dim xXLong As String = "xlong"
            Dim xYLat As String = "ylat"

            Dim xIxtaVikType As String = ""
            ' Lowercased once here, so the later comparisons against lowercase literals match
            ' whatever case the setting uses.
            If g_IsManager Then
                xIxtaVikType = g_Blob.GoUser.IxtaVikType.ToLower
            Else
                xIxtaVikType = g_GoProject.IxtaVikType.ToLower
            End If


            Dim xMuid As String = argReport.ReportID()

            xCS = GetConnectionString(xCS)

            ' Used only by GetColMaxLength in the column loop to find string length limits.
            Dim xSchema As DataSet = modGetOdbcDataSetSchema(m_CS, "Select * from " & xTbl, xTbl, "")

            Dim oAdapter As Odbc.OdbcDataAdapter

            ' Single quotes in the IDs are doubled before being placed in the literal, so ab'c
            ' becomes ab''c. With LinkID matching, two rows can come back, but only Rows(0) is
            ' edited.
            If m_UseLinkID Then
                oAdapter = New Odbc.OdbcDataAdapter("select * from " & xTbl & " where muid_g = '" & Replace(xMuid, "'", "''") & "' or muid_g = '" & Replace(argReport.LinkID, "'", "''") & "'", New Odbc.OdbcConnection(xCS))
            Else
                oAdapter = New Odbc.OdbcDataAdapter("select * from " & xTbl & " where muid_g = '" & Replace(xMuid, "'", "''") & "'", New Odbc.OdbcConnection(xCS))
            End If

            Dim xDAT As New Data.DataSet
            ' The filled rows become the baseline that Update compares against, so an added row
            ' becomes an INSERT and an edited one an UPDATE.
            oAdapter.Fill(xDAT, xTbl)

            ' The builder produces the INSERT and UPDATE commands that oAdapter.Update uses later.
            ' Bracket quoting lets column names with spaces or reserved words pass through. An
            ' UPDATE can only be generated when the selected columns include a key.
            Dim xBuilder As Odbc.OdbcCommandBuilder = New Odbc.OdbcCommandBuilder(oAdapter)
            xBuilder.QuotePrefix = "["
            xBuilder.QuoteSuffix = "]"

            Dim xTable As DataTable = xDAT.Tables(0)
            Dim xRow As DataRow

            ' No existing row, so a blank row is appended. muid_g, created and flagdelete are set
            ' only when the table has those columns.
            If xTable.Rows.Count = 0 Then
                xRow = xTable.Rows.Add
                If DataTableColumnExists(xTable, "muid_g") Then
                    xRow("muid_g") = argReport.ReportID
                End If
                If DataTableColumnExists(xTable, "created") Then
                    xRow("created") = DateTime.Now.ToString
                End If
                If DataTableColumnExists(xTable, "flagdelete") Then
                    xRow("flagdelete") = 0
                End If
            Else
                Dim xCL As ChangeList

                ' For an existing row, a ChangeList entry linking the report to its feature is
                ' queued in g_ChangeList. Exit Try skips the queue for placeholder links ("gps
                ' location", "gps", "new feature" or blank, compared trimmed and lowercase). Any
                ' exception while building the entry is ignored, so the row update still goes
                ' ahead.
                xRow = xTable.Rows(0)
                'building change list
                Try
                    xCL.reportMUID_G = argReport.ReportID
                    xCL.featureMUID_G = argReport.LinkID
                    Select Case xCL.featureMUID_G.ToLower.Trim
                        Case "gps location", "gps", "new feature", ""
                            Exit Try
                    End Select

                    g_ChangeList.Add(xCL)
                Catch ex As Exception

                End Try
            End If


            ' Decides whether the lastupdated case in the column loop may write reportdate.
            xTimestampExist = DataTableColumnExists(xTable, "reportdate")

            ' Applied to new and existing rows alike. lastupdated becomes now, projectid 0,
            ' flagprocess 0 (so an updated row is back to unprocessed) and flagactive 1. webid
            ' comes from the manager user or from the project.
            If DataTableColumnExists(xTable, "lastupdated") Then
                xRow("lastupdated") = DateTime.Now.ToString
            End If
            If DataTableColumnExists(xTable, "projectid") Then
                xRow("projectid") = 0
            End If
            If DataTableColumnExists(xTable, "flagprocess") Then
                xRow("flagprocess") = 0
            End If
            If DataTableColumnExists(xTable, "flagactive") Then
                xRow("flagactive") = 1
            End If
            If DataTableColumnExists(xTable, "webid") Then
                If g_IsManager Then
                    xRow("webid") = g_Blob.GoUser.WebID
                Else
                    xRow("webid") = g_GoProject.WebID
                End If
            End If

            ' Read once. Both coordinate blocks use it only when m_XYGPS is True.
            xGPSInfo = xHandler.GetXMLValue2(xData.Tables(0), "gpsinfo")

            Dim xLat As Double = 0
            Dim xLng As Double = 0

            ' Coordinates are set in order of precedence. The plain longitude/latitude fields go
            ' first, then non-zero GPS values when m_XYGPS is on, and last of all the user-entered
            ' pair below.
            If DataTableColumnExists(xTable, xXLong) Then
                xRow(xXLong) = Val(xHandler.GetXMLValue2(xData.Tables(0), "longitude"))

                If m_XYGPS Then
                    xLng = GetGPSLng(xGPSInfo)
                    If xLng <> 0 Then
                        xRow(xXLong) = xLng
                    End If
                End If
            End If
            If DataTableColumnExists(xTable, xYLat) Then
                xRow(xYLat) = Val(xHandler.GetXMLValue2(xData.Tables(0), "latitude"))

                If m_XYGPS Then
                    xLat = GetGPSLat(xGPSInfo)
                    If xLat <> 0 Then
                        xRow(xYLat) = xLat
                    End If
                End If
            End If

            ' The user pair overrides both earlier sources, but only when both parse to non-zero.
            ' userXLong "-97.1" with an empty userYLat gives Val("") = 0, so nothing is applied.
            If xHandler.FieldExists(xData.Tables(0), "userXLong") Then
                Dim xXLng As Double = Val(xHandler.GetXMLValue2(xData.Tables(0), "userXLong"))
                If Val(xXLng) <> 0 Then
                    If xHandler.FieldExists(xData.Tables(0), "userYLat") Then
                        Dim xYLt As Double = Val(xHandler.GetXMLValue2(xData.Tables(0), "userYLat"))
                        If xXLng <> 0 And xYLt <> 0 Then
                            xRow(xYLat) = xYLt
                            xRow(xXLong) = xXLng
                        End If
                    End If
                End If
            End If

            ' Holds the schema length limit of the current column. A value of 0 or less means no
            ' limit was found.
            Dim xColLen As Integer = -1

            ' Each column's value is looked up in the report by the column's caption, so report
            ' field names must match the column names. Columns missing from the report come back
            ' blank and are left untouched.
            For Each xCol As DataColumn In xDAT.Tables(0).Columns
                xColLen = GetColMaxLength(xCol.Caption, xSchema)

                Select Case xCol.Caption.ToLower
                    Case "lastupdated"
                        ' Takes the report's own lastupdated value and, if it parses as a date,
                        ' stores it in reportdate (converted to local time when UseLocalTime is
                        ' on). The lastupdated column itself keeps the "now" set above. Because
                        ' reportdate falls to Case Else, a non-empty reportdate field in the
                        ' report is also written there, and the column order decides which write
                        ' comes last.
                        If xTimestampExist Then 'use submitted reportdate, if not found, use system datetime as reportdate
                            Dim xReportDateStr As String = xHandler.GetXMLValue2(xData.Tables(0), xCol.Caption)
                            If IsDate(xReportDateStr) Then
                                Dim xRptTime As DateTime = CDate(xReportDateStr)
                                If UseLocalTime Then
                                    xRptTime = xRptTime.ToLocalTime
                                End If
                                xRow("reportdate") = xRptTime.ToString
                            End If
                        End If
                    ' These columns were already set by the steps above and must not be
                    ' overwritten from the XML.
                    Case "xlong", "ylat", "flagactive", "muid_g", "gsid"
                        'do nothing
                    Case "formid"
                        Dim xFormID As String = xHandler.GetXMLValue2(xData.Tables(0), xCol.Caption)
                        ' The first eight lowercase characters of the form name, trimmed, are
                        ' joined to the report value. "Hydrant Inspection" with formid "42" gives
                        ' "hydrant " trimmed to "hydrant", then "hydrant-42".
                        xRow("formid") = Left(m_FormName.ToLower, 8).Trim & "-" & xFormID
                    Case "flagdelete"
                        Dim xFlagDelete As String = xHandler.GetXMLValue2(xData.Tables(0), xCol.Caption)
                        ' Yes/no words map to 1 or 0. Any other value leaves the column as it was,
                        ' which is 0 for a new row or the stored value for an existing one.
                        Select Case xFlagDelete.ToLower
                            Case "1", "yes", "true"
                                xRow("flagdelete") = 1
                            Case "0", "no", "false"
                                xRow("flagdelete") = 0
                        End Select
                    Case Else
                        ' Blank report values are skipped, so an empty field never clears data
                        ' already in an existing row.
                        Dim xValue As String = xHandler.GetXMLValue2(xData.Tables(0), xCol.Caption)
                        'do not add blank value
                        If xValue <> "" Then
                            ' The column's .NET type name picks the conversion. Types not listed
                            ' here, such as Boolean, Decimal or Int64, are never written from the
                            ' XML.
                            Select Case xCol.DataType.Name.ToLower
                                Case "string"
                                    xRow(xCol.Caption) = xValue

                                    ' The XML value is written first and then cut down if needed.
                                    ' A 300-character value goes into a column with limit 255 as
                                    ' its first 255 characters, and without a known limit anything
                                    ' over 250 characters is cut to 250.
                                    If xColLen > 0 Then
                                        If xValue.Length > xColLen Then
                                            xRow(xCol.Caption) = Left(xValue, xColLen)
                                        End If
                                    Else 'no col max length so let's set 250 char limit
                                        If xValue.Length > 250 Then
                                            xRow(xCol.Caption) = Left(xValue, 250)
                                        Else
                                        End If
                                    End If

                                Case "double", "single", "int32", "int16"
                                    ' Val reads the leading number and ignores the rest, so "12.5
                                    ' ft" stores 12.5 and "abc" stores 0.
                                    xRow(xCol.Caption) = Val(xValue)
                                Case "datetime"
                                    ' Values that do not parse as dates are skipped, so the
                                    ' existing value or DBNull stays.
                                    If IsDate(xValue) Then
                                        xRow(xCol.Caption) = xValue
                                    End If
                            End Select
                        End If
                End Select
            Next

            ' Fills gs_eventid from g_EM, based on which marker columns exist in the matching
            ' layer table.
            If xIxtaVikType.ToLower = "em" Then
                If DataTableColumnExists(xTable, "gs_eventid") Then
                    ' The layer table name is derived from the view name, so "vwhydrants" becomes
                    ' "lyrhydrants".
                    Dim xLayer As String = xTbl.ToLower.Replace("vw", "lyr")
                    ' The muid_g = '-1' filter is used only to get the column list. Its rows are
                    ' never read.
                    Dim xLayerData As DataSet = modGetOdbcDataSet(m_CS, "select * from " & xLayer & " where muid_g = '-1'", xLayer, "")
                    If Not xLayerData Is Nothing Then
                        If DataTableColumnExists(xLayerData.Tables(0), "gsactiveevent") Then
                            xRow("gs_eventid") = g_EM.EventID
                        End If
                        ' When both marker columns exist, this second assignment wins and
                        ' gs_eventid holds DailyEventID.
                        If DataTableColumnExists(xLayerData.Tables(0), "gsactiveyear") Then
                            xRow("gs_eventid") = g_EM.DailyEventID
                        End If
                    End If
                End If
            End If

            ' The address rules read stnum and street as already filled by the column loop, so
            ' they must run after it. These columns are accessed without an existence check, so a
            ' missing one throws into the outer Catch and the report counts as failed.
            If xIxtaVikType.ToLower = "ad" Then
                If m_FormName.ToLower = "address points" Then
                    Dim xNumS As String = "0"
                    xRow("flag_1") = "NEW"
                    If IsDBNull(xRow("stnum")) Then
                        xRow("stnum") = 0
                    Else
                        ' xNumS keeps the raw text for the address strings, while stnum itself
                        ' gets the numeric value. "0123" stays "0123" in fulladdress but is stored
                        ' as 123.
                        xNumS = xRow("stnum")
                        xRow("stnum") = Val(xNumS)
                    End If

                    If IsDBNull(xRow("street")) Then
                        xRow("street") = "UNKNOWN"
                    Else
                        Dim xStreet As String = xRow("street").ToString.ToUpper
                        xRow("street") = xStreet
                        ' With stnum "123" and street "main st", fulladdress becomes "123 MAIN ST"
                        ' and fulladdressr "MAIN ST 123". A null stnum gives "0 MAIN ST". A null
                        ' street leaves both address columns unchanged.
                        xRow("fulladdress") = xNumS & " " & xStreet

                        xRow("fulladdressr") = xStreet & " " & xNumS
                    End If
                End If
            End If

            If xIxtaVikType.ToLower = "ws" Or xIxtaVikType.ToLower = "fp" Or xIxtaVikType.ToLower = "cw" Or xIxtaVikType = "ad" Then
                ' Rating used when none of the flow bands below matches.
                Dim xRating As String = "BLACK" 'hydrant default
                'special hydrant calculation
                Select Case m_FormName.ToLower
                    Case "servicevisit" 'update gscitizencall webtable
                        ' Copies callresolved and servicedate from this row into the GsCitizenCall
                        ' row whose muid_g equals the report's LinkID.
                        Call UpdateCallResolved(xCS, "GsCitizenCall", " muid_g ='" & Replace(argReport.LinkID, "'", "''") & "'", xRow)
                    Case "xxxhydrantflowtest"
                        Dim xHydrant As New clsGoHydrantCalc
                        With xHydrant
                            ' clsGoHydrantCalc receives the coefficient and diameter from the
                            ' report before the flow calculations.
                            xHydrant.Hydrant_Coef = Val(xHandler.GetXMLValue2(xData.Tables(0), "fhcoeficient"))
                            xHydrant.Hydrant_Diameter = Val(xHandler.GetXMLValue2(xData.Tables(0), "fhdiameter"))

                            Dim xFlowPressure As Double = Val(xHandler.GetXMLValue2(xData.Tables(0), "fhflowpressure"))
                            Dim xFlowGPM As Double = xHydrant.CalculateHydrantFlow_GPM(xFlowPressure)
                            Dim xStaticPressure As Double = Val(xHandler.GetXMLValue2(xData.Tables(0), "fhstaticpressure"))
                            Dim xResPPressure As Double = Val(xHandler.GetXMLValue2(xData.Tables(0), "fhresidualpressure"))
                            xRow("fhflowgpm") = xFlowGPM
                            Dim xFlow20psi As Double = xHydrant.CalculateHydrantFlow_20PSI(xStaticPressure, xResPPressure, xFlowGPM)
                            xRow("flow20psi") = xFlow20psi
                            ' Bands on flow at 20 psi: under 500 is Red, 500 to under 1000 Orange,
                            ' 1000 to under 1500 Green, 1500 and above Blue. A result of 750, for
                            ' example, is Orange.
                            If xFlow20psi < 500 Then
                                xRating = "Red"
                            End If
                            If xFlow20psi >= 500 And xFlow20psi < 1000 Then
                                xRating = "Orange"
                            End If
                            If xFlow20psi >= 1000 And xFlow20psi < 1500 Then
                                xRating = "Green"
                            End If
                            If xFlow20psi >= 1500 Then
                                xRating = "Blue"
                            End If
                            xRow("fhrating") = xRating
                        End With
                    Case Else

                        ' The calculation runs only when the report has all five inputs and the
                        ' table has all three result columns.
                        If IsValidHydrantForm(xTable, xData.Tables(0)) Then
                            Dim xHydrant As New clsGoHydrantCalc
                            With xHydrant
                                xHydrant.Hydrant_Coef = Val(xHandler.GetXMLValue2(xData.Tables(0), "fhcoeficient"))
                                xHydrant.Hydrant_Diameter = Val(xHandler.GetXMLValue2(xData.Tables(0), "fhdiameter"))

                                Dim xFlowPressure As Double = Val(xHandler.GetXMLValue2(xData.Tables(0), "fhflowpressure"))
                                Dim xFlowGPM As Double = xHydrant.CalculateHydrantFlow_GPM(xFlowPressure)
                                Dim xStaticPressure As Double = Val(xHandler.GetXMLValue2(xData.Tables(0), "fhstaticpressure"))
                                Dim xResPPressure As Double = Val(xHandler.GetXMLValue2(xData.Tables(0), "fhresidualpressure"))
                                xRow("fhflowgpm") = xFlowGPM
                                Dim xFlow20psi As Double = xHydrant.CalculateHydrantFlow_20PSI(xStaticPressure, xResPPressure, xFlowGPM)
                                xRow("flow20psi") = xFlow20psi
                                If xFlow20psi < 500 Then
                                    xRating = "Red"
                                End If
                                If xFlow20psi >= 500 And xFlow20psi < 1000 Then xRating = "Orange"
                                If xFlow20psi >= 1000 And xFlow20psi < 1500 Then
                                    xRating = "Green"
                                End If
                                If xFlow20psi >= 1500 Then
                                    xRating = "Blue"
                                End If
                                xRow("fhrating") = xRating
                            End With
                        End If

                        ' Water loss is flow times flush time, so 500 gpm for 10 minutes gives
                        ' 5000. It runs after the hydrant calculation, so a flow just computed for
                        ' this report is used. A null flow counts as 0, and a null flush time
                        ' leaves the loss at 0.
                        If IsValidHydrantFlushForm(xTable, xData.Tables(0)) Then
                            Dim xFlowGPM As Double = 0

                            If Not IsDBNull(xRow("fhflowgpm")) Then
                                xFlowGPM = Val(xRow("fhflowgpm"))
                            End If
                            Dim xWaterLoss As Double = 0
                            If Not IsDBNull(xRow("fhflushtime")) Then
                                xWaterLoss = xFlowGPM * Val(xRow("fhflushtime"))
                            End If

                            xRow("fhwaterloss") = xWaterLoss

                        End If

                End Select
            End If

            ' For these inspection forms, the next inspection date of the asset named by LinkID is
            ' advanced through UpdateNextInspDate. This happens only when inspectionresult has a
            ' value.
            If xIxtaVikType.ToLower = "gsms4" Then
                Select Case m_FormName.ToLower
                    Case "bmpinspection"
                        Dim xRslt As String = ""
                        Dim xRInsp As String = ""
                        Dim xHasInspRes As Boolean = DataTableColumnExists(xTable, "inspectionresult")
                        ' Rule for the frequency: a reinspection value is used as given, "na" or
                        ' "n/a" becomes blank, and a null falls back to this form's default. A
                        ' table without a reinspection column also passes blank. Blank tells
                        ' UpdateNextInspDate to keep the asset's stored frequency.
                        If xHasInspRes Then
                            If Not IsDBNull(xRow("inspectionresult")) Then
                                xRslt = xRow("inspectionresult").ToString.ToLower
                                Dim xHasReInsp As Boolean = DataTableColumnExists(xTable, "reinspection")
                                If xHasReInsp Then
                                    If Not IsDBNull(xRow("reinspection")) Then
                                        xRInsp = xRow("reinspection")
                                        If xRInsp.ToLower = "na" Or xRInsp.ToLower = "n/a" Then xRInsp = ""
                                    Else
                                        xRInsp = "yearly"
                                    End If

                                    Call UpdateNextInspDate(xCS, "GsPostConstruction", argReport.LinkID, xRInsp)
                                Else
                                    Call UpdateNextInspDate(xCS, "GsPostConstruction", argReport.LinkID, "")
                                End If
                            End If
                        End If
                    Case "constructioninspection", "singlelotinspection"
                        Dim xRslt As String = ""
                        Dim xRInsp As String = ""
                        Dim xHasInspRes As Boolean = DataTableColumnExists(xTable, "inspectionresult")
                        If xHasInspRes Then
                            If Not IsDBNull(xRow("inspectionresult")) Then
                                xRslt = xRow("inspectionresult").ToString.ToLower
                                Dim xHasReInsp As Boolean = DataTableColumnExists(xTable, "reinspection")
                                If xHasReInsp Then
                                    If Not IsDBNull(xRow("reinspection")) Then
                                        xRInsp = xRow("reinspection")
                                        If xRInsp.ToLower = "na" Or xRInsp.ToLower = "n/a" Then xRInsp = ""
                                    Else
                                        ' Default frequency for construction and single-lot
                                        ' inspections when reinspection is empty.
                                        xRInsp = "monthly"
                                    End If

                                    Call UpdateNextInspDate(xCS, "GsConstructionSite", argReport.LinkID, xRInsp)
                                Else
                                    Call UpdateNextInspDate(xCS, "GsConstructionSite", argReport.LinkID, "")
                                End If
                            End If
                        End If
                    Case "outfallinspection"
                        Dim xRslt As String = ""
                        Dim xRInsp As String = ""
                        Dim xHasInspRes As Boolean = DataTableColumnExists(xTable, "inspectionresult")
                        If xHasInspRes Then
                            If Not IsDBNull(xRow("inspectionresult")) Then
                                xRslt = xRow("inspectionresult").ToString.ToLower
                                Dim xHasReInsp As Boolean = DataTableColumnExists(xTable, "reinspection")
                                If xHasReInsp Then
                                    If Not IsDBNull(xRow("reinspection")) Then
                                        xRInsp = xRow("reinspection")
                                        If xRInsp.ToLower = "na" Or xRInsp.ToLower = "n/a" Then xRInsp = ""
                                    Else
                                        ' Default frequency for outfall inspections when
                                        ' reinspection is empty.
                                        xRInsp = "5-years"
                                    End If

                                    Call UpdateNextInspDate(xCS, "GsOutfall", argReport.LinkID, xRInsp)
                                Else
                                    Call UpdateNextInspDate(xCS, "GsOutfall", argReport.LinkID, "")
                                End If
                            End If
                        End If
                End Select
            End If

            ' Writes the insert or update. If this throws, no backup is written and the report
            ' stays in g_Blob, so a later pass tries it again.
            oAdapter.Update(xDAT, xTbl)

            'move report
            Dim xGoP As GoPFormEntity = g_Blob.QueryGoPForm(Me.m_ProjectID, argReport.FormID)

            Dim xPath As String
            Dim xFPath As String
            ' The backup folder is the xPath output of GetFileName, followed by the project ID and
            ' \ReportBackup. The trailing backslash is trimmed from g_RootWebIDPath before the
            ' call.
            GetFileName(g_RootWebIDPath.TrimEnd("\"), xFPath, xPath)
            Dim xFolder As String = xPath & m_ProjectID & "\ReportBackup"
            Call CreateFolder(xFolder)
            ' The report is deleted only when the folder exists. Otherwise it stays in g_Blob, and
            ' the next timed pass processes it again, updating the row just written.
            If System.IO.Directory.Exists(xFolder) Then
                Dim xFile As String = xGoP.FormName & "-" & argReport.ReportID & ".goreport.xml"
                Dim xStringRd As New IO.StringReader(argReport.ReportXML)

                ' The backup is a fresh parse of the decoded, cleaned ReportXML, written with its
                ' schema so it can be reloaded with typed columns. The file name is the form name
                ' and report ID, for example "Hydrants-<reportid>.goreport.xml".
                xDAT = New DataSet
                xDAT.ReadXml(xStringRd)
                xDAT.WriteXml(xFolder & "\" & xFile, XmlWriteMode.WriteSchema)

                g_Blob.DeleteGoReport(argReport)
            End If

            ' True means the row was saved, even if no backup was written and the report was not
            ' deleted.
            Return True
        Catch ex As Exception
            Debug.WriteLine(ex.Message)
            ' The exception is kept for GetMessage's error count. The caller counts the report as
            ' failed.
            m_ErrorList.Add(ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns True only when the report has all five hydrant inputs and the target table has all
    ''' three result columns. Each check just clears the flag, so every missing item is looked at
    ''' but only the overall result is returned.
    ''' </summary>
    Friend Function IsValidHydrantForm(ByVal argDT As DataTable, ByVal argRep As DataTable) As Boolean
        Try
            Dim xHandler As New GoXMLHandler
            Dim xIsValid As Boolean = True

            '@param 1, the hydrant co-eficient
            If Not xHandler.FieldExists(argRep, "fhcoeficient") Then xIsValid = False

            '@param 2, the hydrant diameter
            If Not xHandler.FieldExists(argRep, "fhdiameter") Then xIsValid = False
            '@param 3, flow pressure
            If Not xHandler.FieldExists(argRep, "fhflowpressure") Then xIsValid = False

            '@param 4, static pressure
            If Not xHandler.FieldExists(argRep, "fhstaticpressure") Then xIsValid = False
            '@param 5, residual pressure
            If Not xHandler.FieldExists(argRep, "fhresidualpressure") Then xIsValid = False

            'fields
            'result 1, flow
            If Not DataTableColumnExists(argDT, "fhflowgpm") Then xIsValid = False
            'result 2, flow @ 20
            If Not DataTableColumnExists(argDT, "flow20psi") Then xIsValid = False
            'result 3, pressure rating
            If Not DataTableColumnExists(argDT, "fhrating") Then xIsValid = False

            Return xIsValid
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Checks only the target table for the three flush columns that the water-loss step reads and
    ''' writes.
    ''' </summary>
    Friend Function IsValidHydrantFlushForm(ByVal argDT As DataTable, ByVal argRep As DataTable) As Boolean
        Try
            Dim xHandler As New GoXMLHandler
            Dim xIsValid As Boolean = True

            If Not DataTableColumnExists(argDT, "fhflowgpm") Then xIsValid = False
            If Not DataTableColumnExists(argDT, "fhflushtime") Then xIsValid = False
            If Not DataTableColumnExists(argDT, "fhwaterloss") Then xIsValid = False


            Return xIsValid
        Catch ex As Exception
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Advances next_insp on the first argTable row whose muid_g is argMUIDG. The new date is the
    ''' base date plus the frequency interval. Any failure, including an InspectionDate that CDate
    ''' cannot parse, is swallowed and nothing is saved.
    ''' </summary>
    Friend Sub UpdateNextInspDate(ByVal argCS As String, ByVal argTable As String, ByVal argMUIDG As String, _
                                  ByVal argFreq As String, Optional ByVal InspectionDate As String = "")
        Try


            Dim oAdapter As Odbc.OdbcDataAdapter
            oAdapter = New Odbc.OdbcDataAdapter("select * from " & argTable & " where muid_g = '" & Replace(argMUIDG, "'", "''") & "'", New Odbc.OdbcConnection(argCS))

            Dim xDAT As New Data.DataSet
            oAdapter.Fill(xDAT, argTable)

            Dim xBuilder As Odbc.OdbcCommandBuilder = New Odbc.OdbcCommandBuilder(oAdapter)
            xBuilder.QuotePrefix = "["
            xBuilder.QuoteSuffix = "]"

            Dim xTable As DataTable = xDAT.Tables(0)
            Dim xRow As DataRow

            If xTable.Rows.Count <> 0 Then
                xRow = xTable.Rows(0)
                ' A given frequency is stored on the row. A blank one keeps the stored frequency,
                ' or stores "Monthly" when there is none, and uses it for the calculation.
                If Not argFreq = "" Then
                    xRow("insp_freq") = argFreq
                Else
                    If IsDBNull(xRow("insp_freq")) Then
                        xRow("insp_freq") = "Monthly"
                    End If
                    argFreq = xRow("insp_freq")
                End If

                'Next Date
                Dim xNextDate As DateTime = DateTime.Now

                ' The base date is now unless an InspectionDate is supplied.
                If Not InspectionDate = "" Then
                    xNextDate = CDate(InspectionDate)
                End If

                ' Matched case-insensitively, so a stored "Monthly" is treated as "monthly".
                ' "quarterly" adds 3 months and "2-weeks" adds 14 days.
                Select Case argFreq.ToLower
                    Case "weekly"
                        xNextDate = DateAdd(DateInterval.Day, 7, xNextDate)
                    Case "monthly"
                        xNextDate = DateAdd(DateInterval.Month, 1, xNextDate)
                    Case "2-months"
                        xNextDate = DateAdd(DateInterval.Month, 2, xNextDate)
                    Case "yearly"
                        xNextDate = DateAdd(DateInterval.Year, 1, xNextDate)
                    Case "quarterly"
                        xNextDate = DateAdd(DateInterval.Month, 3, xNextDate)
                    Case "6-months"
                        xNextDate = DateAdd(DateInterval.Month, 6, xNextDate)
                    Case "2-years"
                        xNextDate = DateAdd(DateInterval.Year, 2, xNextDate)
                    Case "5-years"
                        xNextDate = DateAdd(DateInterval.Year, 5, xNextDate)
                    Case "2-weeks"
                        xNextDate = DateAdd(DateInterval.Day, 14, xNextDate)
                    Case Else
                        ' An unknown frequency text is replaced by "Monthly" on the row and
                        ' treated as one month.
                        xRow("insp_freq") = "Monthly"
                        xNextDate = DateAdd(DateInterval.Month, 1, xNextDate)
                End Select

                ' next_insp only moves forward. If the stored date is already later than the
                ' calculated one, it is kept.
                If Not IsDBNull(xRow("next_insp")) Then
                    If xRow("next_insp") < xNextDate Then
                        xRow("next_insp") = xNextDate
                    End If
                Else
                    xRow("next_insp") = xNextDate
                End If

                'save update to table
                oAdapter.Update(xDAT, argTable)

            End If


        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Sets flagprocess, and optionally linkid, on the first row that matches argWhere. argWhere is
    ''' appended after "where" as given, so callers must pass a complete condition. All errors are
    ''' swallowed.
    ''' </summary>
    Friend Sub UpdateFlagProcess(ByVal argCS As String, ByVal argTable As String, ByVal argWhere As String, ByVal argAction As String, Optional ByVal argLinkid As String = "")
        Try


            Dim oAdapter As Odbc.OdbcDataAdapter
            oAdapter = New Odbc.OdbcDataAdapter("select * from " & argTable & " where " & argWhere, New Odbc.OdbcConnection(argCS))

            Dim xDAT As New Data.DataSet

            oAdapter.Fill(xDAT, argTable)

            Dim xBuilder As Odbc.OdbcCommandBuilder = New Odbc.OdbcCommandBuilder(oAdapter)
            xBuilder.QuotePrefix = "["
            xBuilder.QuoteSuffix = "]"

            Dim xTable As DataTable = xDAT.Tables(0)
            Dim xRow As DataRow

            If Not xTable Is Nothing Then
                If xTable.Rows.Count <> 0 Then
                    xRow = xTable.Rows(0)
                    If Not argLinkid = "" Then xRow("linkid") = argLinkid

                    ' accept, accepted and manual set 1. reject and rejected set 2. nothing sets
                    ' 0. delete sets 2 and also flagdelete 1. Any other action leaves flagprocess
                    ' alone, but a linkid change is still saved.
                    Select Case argAction.ToLower
                        Case "accept", "accepted", "manual" 'special cases of accepted, but actions will be manual
                            xRow("flagprocess") = 1
                        Case "reject", "rejected"
                            xRow("flagprocess") = 2
                        Case "nothing"
                            xRow("flagprocess") = 0
                        Case "delete"
                            xRow("flagprocess") = 2
                            xRow("flagdelete") = 1
                    End Select

                    oAdapter.Update(xDAT, argTable)

                End If
            End If

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Copies every file from one media folder to another, both under g_RootMediaMapFolder, and
    ''' calls g_MapForm.RelateAddtoCloud for each file. Both folders are created first, so a missing
    ''' source simply has no files.
    ''' </summary>
    Private Sub CopyMedia(ByVal argFromFolder As String, ByVal argToFolder As String)
        Try
            Dim xFromFolderPath As String = CheckforSlash(g_RootMediaMapFolder) & argFromFolder
            Call CreateFolder(xFromFolderPath)
            Dim xToFolderPath As String = CheckforSlash(g_RootMediaMapFolder) & argToFolder
            Call CreateFolder(xToFolderPath)

            Dim xFiles() As String = System.IO.Directory.GetFiles(xFromFolderPath)
            Dim xFName As String
            Dim xFPath As String
            For Each xFile As String In xFiles
                GetFileName(xFile, xFName, xFPath)
                ' File.Copy does not overwrite here. A file that already exists at the destination
                ' throws, the Catch ends the loop, and the remaining files are not copied.
                System.IO.File.Copy(xFile, xToFolderPath & "\" & xFName)
                g_MapForm.RelateAddtoCloud(xFile, argToFolder)
            Next

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Copies callresolved and servicedate from argRow into callresolved and callresolveddate of
    ''' the first row matching argWhere. It does nothing when no row matches and swallows all
    ''' errors.
    ''' </summary>
    Friend Sub UpdateCallResolved(ByVal argCS As String, ByVal argTable As String, ByVal argWhere As String, ByVal argRow As DataRow)
        Try
            Dim oAdapter As Odbc.OdbcDataAdapter
            oAdapter = New Odbc.OdbcDataAdapter("select * from " & argTable & " where " & argWhere, New Odbc.OdbcConnection(argCS))

            Dim xDAT As New Data.DataSet

            oAdapter.Fill(xDAT, argTable)

            Dim xBuilder As Odbc.OdbcCommandBuilder = New Odbc.OdbcCommandBuilder(oAdapter)
            xBuilder.QuotePrefix = "["
            xBuilder.QuoteSuffix = "]"

            Dim xTable As DataTable = xDAT.Tables(0)
            If Not xTable Is Nothing Then
                If xTable.Rows.Count <> 0 Then
                    Dim xRow As DataRow = xTable.Rows(0)
                    ' argRow must have both source columns. Otherwise the exception is swallowed
                    ' and nothing is saved.
                    xRow("callresolved") = argRow("callresolved")
                    xRow("callresolveddate") = argRow("servicedate")

                    oAdapter.Update(xDAT, argTable)
                End If
            End If


        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Copies argRow's values into the first row matching argWhere, or into a new row. It returns
    ''' the new row's muid_g for an insert, and "" for an update or any failure.
    ''' </summary>
    Friend Function UpdateTable(ByVal argCS As String, ByVal argTable As String, ByVal argWhere As String, ByVal argRow As DataRow, Optional ByVal argManualField As String = "") As String
        ' Generated up front but returned only when a row is inserted.
        Dim xMUID_G As String = Guid.NewGuid.ToString
        Try


            Dim oAdapter As Odbc.OdbcDataAdapter
            oAdapter = New Odbc.OdbcDataAdapter("select * from " & argTable & " where " & argWhere, New Odbc.OdbcConnection(argCS))

            Dim xDAT As New Data.DataSet

            oAdapter.Fill(xDAT, argTable)

            Dim xBuilder As Odbc.OdbcCommandBuilder = New Odbc.OdbcCommandBuilder(oAdapter)
            Dim xIsNew As Boolean = False

            xBuilder.QuotePrefix = "["
            xBuilder.QuoteSuffix = "]"

            Dim xFieldName As String = ""

            Dim xTable As DataTable = xDAT.Tables(0)
            Dim xRow As DataRow
            If Not xTable Is Nothing Then
                If xTable.Rows.Count <> 0 Then
                    xRow = xTable.Rows(0)
                    xIsNew = False
                Else
                    xRow = xTable.Rows.Add()
                    xIsNew = True
                End If

                ' With no argManualField, every column is copied. With one, only that column is
                ' copied, although a new row also receives the location and metadata columns.
                If argManualField = "" Then
                    For Each xCol As DataColumn In xRow.Table.Columns
                        ' Never copied, in either mode.
                        If Not xCol.Caption.ToLower = "gsid" Then 'skip this gsid field
                            xFieldName = xCol.Caption.ToLower
                            Select Case xFieldName
                                ' These keep the target's own values. A new row gets them from the
                                ' defaults set after the loop.
                                Case "flagdelete", "flagactive", "muid_g"
                                    Continue For
                                Case "linkid", "xlong", "ylat", "deviceid", "gpsinfo", "reportdate"
                                    ' Location and metadata columns overwrite an existing row only
                                    ' when m_XYGPS is on. A new row always receives them when
                                    ' argRow has non-null values.
                                    If m_XYGPS Then
                                        If Not IsDBNull(argRow(xCol.Caption)) Then 'just update coordinates
                                            xRow(xCol.Caption) = argRow(xCol.Caption)
                                        End If
                                    End If
                                    If xIsNew = True Then
                                        If DataTableColumnExists(argRow.Table, xCol.Caption) Then
                                            If Not IsDBNull(argRow(xCol.Caption)) Then
                                                xRow(xCol.Caption) = argRow(xCol.Caption)
                                            End If
                                        End If
                                    End If
                                Case Else
                                    ' Other columns are copied when argRow has the column and a
                                    ' non-null value. A null never clears existing data.
                                    If Not DataTableColumnExists(argRow.Table, xCol.Caption) Then Continue For
                                    If Not IsDBNull(argRow(xCol.Caption)) Then
                                        xRow(xCol.Caption) = argRow(xCol.Caption)
                                    End If
                            End Select
                        End If
                    Next
                Else
                    For Each xCol As DataColumn In xRow.Table.Columns
                        If Not xCol.Caption.ToLower = "gsid" Then 'skip this gsid field
                            xFieldName = xCol.Caption.ToLower
                            ' In manual mode only the named column is taken from argRow, matched
                            ' without regard to case.
                            If xFieldName.ToLower = argManualField.ToLower Then 'only the manual field is updated with provided information
                                Select Case xFieldName
                                    Case "flagdelete", "flagactive", "muid_g"
                                    Case "linkid", "xlong", "ylat"
                                        If m_XYGPS Then
                                            If Not IsDBNull(argRow(xCol.Caption)) Then 'just update coordinates
                                                xRow(xCol.Caption) = argRow(xCol.Caption)
                                            End If
                                        End If
                                        If xIsNew = True Then
                                            If DataTableColumnExists(argRow.Table, xCol.Caption) Then
                                                If Not IsDBNull(argRow(xCol.Caption)) Then
                                                    xRow(xCol.Caption) = argRow(xCol.Caption)
                                                End If
                                            End If
                                        End If
                                    Case Else
                                        If DataTableColumnExists(argRow.Table, xCol.Caption) Then
                                            If Not IsDBNull(argRow(xCol.Caption)) Then
                                                xRow(xCol.Caption) = argRow(xCol.Caption)
                                            End If
                                        End If
                                End Select
                            End If
                            ' A new row in manual mode also gets the location and metadata
                            ' columns, so the inserted feature has a position.
                            If xIsNew = True Then
                                Select Case xFieldName
                                    Case "flagdelete", "flagactive", "muid_g"
                                    Case "linkid", "xlong", "ylat", "deviceid", "gpsinfo", "reportdate"
                                        If m_XYGPS Then
                                            If Not IsDBNull(argRow(xCol.Caption)) Then 'just update coordinates
                                                xRow(xCol.Caption) = argRow(xCol.Caption)
                                            End If
                                        End If
                                        If xIsNew = True Then
                                            If DataTableColumnExists(argRow.Table, xCol.Caption) Then
                                                If Not IsDBNull(argRow(xCol.Caption)) Then
                                                    xRow(xCol.Caption) = argRow(xCol.Caption)
                                                End If
                                            End If
                                        End If
                                    Case Else
                                End Select
                            End If
                        End If
                    Next
                End If

                If DataTableColumnExists(xTable, "lastupdated") Then
                    xRow("lastupdated") = DateTime.Now.ToString
                End If


                If xIsNew Then
                    ' A new row gets the generated ID and the standard defaults, the same ones
                    ' AddODBCReport gives to new report rows.
                    xRow("muid_g") = xMUID_G
                    If DataTableColumnExists(xTable, "created") Then
                        xRow("created") = DateTime.Now.ToString
                    End If
                    If DataTableColumnExists(xTable, "flagdelete") Then
                        xRow("flagdelete") = 0
                    End If
                    If DataTableColumnExists(xTable, "flagprocess") Then
                        xRow("flagprocess") = 0
                    End If
                    If DataTableColumnExists(xTable, "flagactive") Then
                        xRow("flagactive") = 1
                    End If
                    ' Media stored under the source row's muid_g folder is copied to a folder
                    ' named by the new ID. This happens before the row is saved.
                    CopyMedia(argRow("muid_g"), xMUID_G)
                Else
                    ' An update returns "", so callers can tell an insert from an update by the
                    ' result.
                    xMUID_G = ""
                End If

                oAdapter.Update(xDAT, argTable)
            End If


        Catch ex As Exception
            ' Failures return "", the same as an update.
            xMUID_G = ""
        End Try

        Return xMUID_G
    End Function
    ''' <summary>
    ''' Processes the IDs passed in, in order. Each new ID is checked against the table, and only
    ''' reports with no row there are fetched and passed to AddODBCReport. Existing rows are never
    ''' updated on this path, unlike in the timed pass.
    ''' </summary>
    Private Sub RunManualProcess(ByVal reps As List(Of String))
        Try
            Dim xSQL As String = ""
            Dim xData As DataSet
            Dim xIxtaVikType As String = ""
            Dim xWebID As String = ""
            If g_IsManager Then
                xIxtaVikType = g_Blob.GoUser.IxtaVikType.ToLower
                xWebID = g_Blob.GoUser.WebID
            Else
                xIxtaVikType = g_GoProject.IxtaVikType.ToLower
                xWebID = g_GoProject.WebID
            End If

            For Each xMuid As String In reps 'reports list from Corral
                ' Skips IDs already handled in this run. A repeated ID counts neither as processed
                ' nor as failed.
                If AddtoMUIDList(xMuid) Then 'only add if not existed
                    m_ReportsProcess += 1

                    ' Selects only muid_g. The query is used just to test whether a row with this
                    ' ID exists.
                    xSQL = "select muid_g from " & m_Table & " where muid_g ='" & Replace(xMuid, "'", "''") & "'"

                    xData = modGetOdbcDataSet(m_CS, xSQL, m_Table, "")
                    If Not xData Is Nothing Then
                        If xData.Tables.Count > 0 Then
                            If xData.Tables(0).Rows.Count = 0 Then

                                Dim xReport As GoReportEntity = g_Blob.QueryGoReport(m_ProjectID, xMuid)

                                If Not xReport Is Nothing Then
                                    Dim xSuccess As Boolean = AddODBCReport(xReport)
                                    If xSuccess Then
                                        m_ReportsAdd += 1
                                    Else
                                        m_ReportsAddFailed += 1
                                    End If
                                End If


                            End If
                        End If
                    End If

                End If

            Next
        Catch ex As Exception
            ' An error here ends the rest of the list, and the exception is kept for GetMessage.
            m_ErrorList.Add(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Runs on the worker thread. It fetches all report headers of the project and sends each one
    ''' that belongs to m_FormID through AddODBCReport, whether or not its row already exists. A
    ''' failed existence query skips that header.
    ''' </summary>
    Private Sub m_Worker_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles m_Worker.DoWork
        Try
            Dim xReportList As List(Of GoReportHeaderEntity) = g_Blob.QueryGoReportHeaders(m_ProjectID)

            Dim xSQL As String = ""
            For Each xHeader As GoReportHeaderEntity In xReportList
                ' Cancellation is checked only between headers, so a report being written is
                ' finished first.
                If m_Worker.CancellationPending Then
                    e.Cancel = True
                    Exit For
                End If
                If xHeader.FormID.ToLower = m_FormID.ToLower Then
                    m_ReportsProcess += 1

                    xSQL = "select muid_g from " & m_Table & " where muid_g ='" & Replace(xHeader.ReportID, "'", "''") & "'"

                    Dim xData As DataSet = modGetOdbcDataSet(m_CS, xSQL, m_Table, "")
                    If Not xData Is Nothing Then
                        If xData.Tables.Count > 0 Then
                            If xData.Tables(0).Rows.Count = 0 Then

                                Dim xReport As GoReportEntity = g_Blob.QueryGoReport(m_ProjectID, xHeader.ReportID)

                                If Not xReport Is Nothing Then
                                    Dim xSuccess As Boolean = AddODBCReport(xReport)
                                    If xSuccess Then
                                        m_ReportsAdd += 1
                                    Else
                                        m_ReportsAddFailed += 1
                                    End If
                                End If
                            Else 'check if addorder changed from previous last process
                                ' An existing row is processed again too, so AddODBCReport updates
                                ' it with the report's current content. A success here also counts
                                ' in m_ReportsAdd.
                                Dim xReport As GoReportEntity = g_Blob.QueryGoReport(m_ProjectID, xHeader.ReportID)

                                If Not xReport Is Nothing Then
                                    Dim xSuccess As Boolean = AddODBCReport(xReport)
                                    If xSuccess Then
                                        m_ReportsAdd += 1
                                    Else
                                        m_ReportsAddFailed += 1
                                    End If
                                End If

                            End If
                        End If
                    End If

                End If

            Next
        Catch ex As Exception
            ' An error here ends the whole pass. RunWorkerCompleted still re-arms the timer while
            ' running.
            m_ErrorList.Add(ex)
        End Try

    End Sub
    ''' <summary>
    ''' Returns True and remembers the ID the first time it is seen. Later calls return False.
    ''' IndexOf compares exactly, so "ABC" and "abc" count as different IDs.
    ''' </summary>
    Private Function AddtoMUIDList(ByVal argMuidg As String) As Boolean
        Try
            Dim xIndex As Integer = m_Muidgs.IndexOf(argMuidg)
            If xIndex < 0 Then
                m_Muidgs.Add(argMuidg)
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try

    End Function
    Friend ReadOnly Property IsRunning() As Boolean
        Get
            Return m_IsRunning
        End Get
    End Property
    ''' <summary>
    ''' Runs a one-off, synchronous pass over the given report IDs and returns the stopped-layout
    ''' status from StopProcess. The target settings and counters are reset first, as in
    ''' StartProcess.
    ''' </summary>
    Friend Function StartManualProcess(ByVal ProjectID As String, ByVal FormID As String, ByVal FormName As String, ByVal CS As String, ByVal Table As String, ByVal reps As List(Of String)) As String
        m_CS = CS
        m_FormID = FormID
        m_FormName = FormName
        m_ProjectID = ProjectID
        m_StartTime = DateTime.Now
        ' Left False, so GetMessage shows the stopped layout and RunWorkerCompleted would not
        ' re-arm the timer.
        m_IsRunning = False
        m_Table = Table
        m_CheckODBC = False
        m_Muidgs.Clear()

        m_ReportsAdd = 0
        m_ReportsAddFailed = 0
        m_ErrorList.Clear()
        m_ReportsProcess = 0

        Dim xData As DataSet
        Dim xIxtaVikType As String = ""
        Dim xWebID As String = ""
        If g_IsManager Then
            xIxtaVikType = g_Blob.GoUser.IxtaVikType.ToLower
            xWebID = g_Blob.GoUser.WebID
        Else
            xIxtaVikType = g_GoProject.IxtaVikType.ToLower
            xWebID = g_GoProject.WebID
        End If

        ' For "ma" and "ma2", the row count covers only rows with this webid. Other types count
        ' the whole table.
        If xIxtaVikType.ToLower = "ma" Or xIxtaVikType.ToLower = "ma2" Then
            xData = modGetOdbcDataSet(CS, "select * from " & Table & " where webid = '" & Replace(xWebID, "'", "''") & "'", Table, "")
        Else
            xData = modGetOdbcDataSet(CS, "select * from " & Table, Table, "")
        End If

        If Not xData Is Nothing Then
            If xData.Tables.Count > 0 Then
                m_CheckODBC = True
                m_ODBCStartCount = xData.Tables(0).Rows.Count
                ' The reports are processed only when the count query returned a table. Otherwise
                ' the run ends with m_CheckODBC False.
                RunManualProcess(reps)
            End If
        End If

        Return StopProcess()

    End Function
    ''' <summary>
    ''' Starts the repeating cycle and returns the running-layout status at once. The counters then
    ''' keep changing on the worker thread while later GetMessage calls report them.
    ''' </summary>
    Friend Function StartProcess(ByVal ProjectID As String, ByVal FormID As String, ByVal FormName As String, ByVal CS As String, ByVal Table As String) As String
        m_CS = CS
        m_FormID = FormID
        m_FormName = FormName
        m_ProjectID = ProjectID
        m_StartTime = DateTime.Now
        ' Set before the worker starts, so the first RunWorkerCompleted re-arms the timer.
        m_IsRunning = True
        m_Table = Table
        m_CheckODBC = False
        m_Muidgs.Clear()

        m_ReportsAdd = 0
        m_ReportsAddFailed = 0
        m_ErrorList.Clear()
        m_ReportsProcess = 0

        Dim xData As DataSet
        Dim xIxtaVikType As String = ""
        Dim xWebID As String = ""
        If g_IsManager Then
            xIxtaVikType = g_Blob.GoUser.IxtaVikType.ToLower
            xWebID = g_Blob.GoUser.WebID
        Else
            xIxtaVikType = g_GoProject.IxtaVikType.ToLower
            xWebID = g_GoProject.WebID
        End If

        If xIxtaVikType.ToLower = "ma" Or xIxtaVikType.ToLower = "ma2" Then
            xData = modGetOdbcDataSet(CS, "select * from " & Table & " where webid = '" & Replace(xWebID, "'", "''") & "'", Table, "")
        Else
            xData = modGetOdbcDataSet(CS, "select * from " & Table, Table, "")
        End If

        If Not xData Is Nothing Then
            If xData.Tables.Count > 0 Then
                ' The worker starts only when the count query returned a table. A failed query
                ' leaves m_IsRunning True, but no pass runs and the timer is never armed.
                m_CheckODBC = True
                m_ODBCStartCount = xData.Tables(0).Rows.Count
                ' A pass still finishing from the last run schedules the next one when it completes.
                If Not m_Worker.IsBusy Then
                    m_Worker.RunWorkerAsync()
                End If
            End If
        End If

        Return GetMessage()
    End Function

    ''' <summary>
    ''' Ends the cycle, waits briefly for the worker, records the end row count and stop time, and
    ''' returns the stopped-layout status.
    ''' </summary>
    Friend Function StopProcess() As String
        ' Cleared first, so a pass that completes from now on does not re-arm the timer.
        m_IsRunning = False
        m_Timer.Enabled = False

        Dim xWatch As New Stopwatch
        xWatch.Start()
        ' Spins while the worker is busy. After about 2 s it requests cancellation and returns
        ' without waiting further, so a pass may still be finishing its current report.
        Do While m_Worker.IsBusy
            If xWatch.ElapsedMilliseconds > 2000 Then
                Try
                    m_Worker.CancelAsync()
                Catch ex As Exception

                End Try
                Exit Do
            End If
        Loop

        'set end nuumber of features in ODBC table
        If m_CheckODBC = True Then 'this insures that the odbc was checked earlier at the start check point
            Dim xData As DataSet
            Dim xIxtaVikType As String = ""
            Dim xWebID As String = ""
            If g_IsManager Then
                xIxtaVikType = g_Blob.GoUser.IxtaVikType.ToLower
                xWebID = g_Blob.GoUser.WebID
            Else
                xIxtaVikType = g_GoProject.IxtaVikType.ToLower
                xWebID = g_GoProject.WebID
            End If

            If xIxtaVikType.ToLower = "ma" Or xIxtaVikType.ToLower = "ma2" Then
                xData = modGetOdbcDataSet(m_CS, "select * from " & m_Table & " where webid = '" & Replace(xWebID, "'", "''") & "'", m_Table, "")
            Else
                xData = modGetOdbcDataSet(m_CS, "select * from " & m_Table, m_Table, "")
            End If


            If Not xData Is Nothing Then
                If xData.Tables.Count > 0 Then
                    m_CheckODBC = True
                    m_ODBCEndCount = xData.Tables(0).Rows.Count
                End If
            End If
        End If

        m_StopTime = DateTime.Now

        Return GetMessage()
    End Function

    ''' <summary>
    ''' Re-arms the timer only while running. After StopProcess, or after a manual run, the cycle
    ''' ends here.
    ''' </summary>
    Private Sub m_Worker_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles m_Worker.RunWorkerCompleted
        If m_IsRunning = True Then
            m_Timer.Enabled = True
        End If
    End Sub
End Class
