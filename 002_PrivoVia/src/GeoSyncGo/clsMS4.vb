' Connects the map application to an external MS4 program suite. The class finds the suite's
' install folder, starts its executables with pipe-delimited command strings, and moves a
' feature's coordinates in the MS4 database over ODBC. After an add or move, it rebuilds the
' matching geosearch XML layer and reloads the map's layers. ActiveMS4Feature picks the table,
' executable and XML file, so it must be set before MoveAsist or AddAsist runs. ActiveID must be
' set before any RunAdd method runs. GetMS4DB resolves the database path and also updates
' ActiveisField and ValidPCPath.
Imports PrivoVia.GeoSyncGo

Namespace GeoSyncGo
Public Class clsMS4
    ''' <summary>
    ''' Holds the table name and the feature key. AddAsist compares it case-sensitively, so it must
    ''' be upper-case there, such as "SWINFO". The XML steps upper-case it before comparing.
    ''' </summary>
    Friend ActiveMS4Feature As String = ""
    ''' <summary>
    ''' Holds the record id that RunAddOF, RunAddCS and RunAddSW append after the pipe in their
    ''' command strings.
    ''' </summary>
    Friend ActiveID As String = ""
    Friend ActiveisField As Boolean = False
    Friend ValidPCPath As Boolean = False
    ''' <summary>
    ''' Resolved once when the object is built, so the RunAdd methods use this folder. The other
    ''' methods look the folder up again on every call.
    ''' </summary>
    Private m_ProgramDir As String = CheckforSlash(FindMS4ProgramPath())

    ''' <summary>
    ''' Reads the record with this id, writes the new longitude and latitude, and sets mapx and mapy
    ''' to 0. It saves the row, then regenerates the geosearch XML for the active feature and
    ''' refreshes the map layers.
    ''' </summary>
    Friend Sub MoveAsist(ByVal argID As String, ByVal argLat As Double, ByVal argLong As Double, ByVal argProjectID As String)
        Try
            Dim l_Dir As String = CheckforSlash(FindMS4ProgramPath())
            Dim l_Lat As Double = 0.0
            Dim l_Long As Double = 0.0
            Dim l_ElevFt As Double = 0.0
            Dim l_IsFieldDB As Boolean

            Dim l_DS As DataSet = New DataSet
            Dim l_DataAdapter As Odbc.OdbcDataAdapter = New Odbc.OdbcDataAdapter
            ' The connection takes its project from g_GoProject.GoProjectID, not from
            ' argProjectID. The GetMS4DB call also sets l_IsFieldDB, ActiveisField and
            ' ValidPCPath.
            l_DataAdapter.SelectCommand = New Odbc.OdbcCommand("select id, latitude, longitude, mapx, mapy from " + ActiveMS4Feature + " where id = ?",
                                                               New Odbc.OdbcConnection(modGeoSyncGo.GetConnectionString(GetMS4DB(l_IsFieldDB, modGeoSyncGo.g_GoProject.GoProjectID))))
            ' ODBC binds "?" parameters by position, so the parameter name has no effect. A
            ' Nothing id is sent as an empty string.
            l_DataAdapter.SelectCommand.Parameters.AddWithValue("id", If(argID, ""))
            l_DataAdapter.Fill(l_DS, ActiveMS4Feature)

            Dim l_CBuilder As Odbc.OdbcCommandBuilder
            ' The builder generates the UPDATE from the select command. It needs the key column in
            ' the result set, which the select provides by including id.
            l_CBuilder = New Odbc.OdbcCommandBuilder(l_DataAdapter)
            Dim dt As DataTable

            dt = l_DS.Tables(0)
            ' If no row matched the id, Rows(0) throws. The Catch then shows the message and
            ' nothing is written.
            dt.Rows(0)("longitude") = argLong
            dt.Rows(0)("latitude") = argLat
            dt.Rows(0)("mapx") = 0
            dt.Rows(0)("mapy") = 0

            ' Only the modified row is sent back, through the UPDATE the builder generated.
            l_DataAdapter.Update(l_DS, ActiveMS4Feature)

            l_CBuilder.Dispose()
            l_CBuilder = Nothing
            l_DataAdapter.Dispose()
            l_DataAdapter = Nothing
            l_DS.Dispose()
            l_DS = Nothing

            ' Spins for 2000 ms on the calling thread before the XML export reads the database.
            Dim sw As System.Diagnostics.Stopwatch = New Stopwatch()
            sw.Start()
            While sw.ElapsedMilliseconds < 2000
            End While

            'save to geosearch layer
            Dim l_DBFile As String = GetMS4DB(l_IsFieldDB, argProjectID)
            Dim l_SaveFile As String = ""
            ' The feature name chooses both the output file under g_RootWebIDPath\GeoSearchLayers
            ' and the table to export. For example, "csinfo" writes MS4ConstructionSites.gse.xml.
            ' Any other feature skips the export, but the map layers are still reloaded.
            Select Case ActiveMS4Feature.ToUpper
                Case "OFINFO"
                    l_SaveFile = g_RootWebIDPath + "\GeoSearchLayers\MS4OutFalls.gse.xml"
                    WriteMS4PointstoXML(l_DBFile, "ofinfo", l_SaveFile)
                Case "CSINFO"
                    l_SaveFile = g_RootWebIDPath + "\GeoSearchLayers\MS4ConstructionSites.gse.xml"
                    WriteMS4PointstoXML(l_DBFile, "csinfo", l_SaveFile)
                Case "SWINFO"
                    l_SaveFile = g_RootWebIDPath + "\GeoSearchLayers\MS4StormFacilities.gse.xml"
                    WriteMS4PointstoXML(l_DBFile, "swinfo", l_SaveFile)
            End Select
            g_MapForm.GetGSLayers()
        Catch ex As Exception
            ' Every error ends here as a message box and is not rethrown.
            MsgBox("error: " + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Starts the external add program for the active feature at the given position and waits for
    ''' it to exit. It then rebuilds that feature's geosearch XML and reloads the map layers.
    ''' </summary>
    Friend Sub AddAsist(ByVal argLat As Double, ByVal argLong As Double, ByVal argProjectID As String)
        Try
            Dim l_Dir As String = CheckforSlash(FindMS4ProgramPath())
            Dim l_Lat As Double = 0.0
            Dim l_Long As Double = 0.0
            Dim l_ElevFt As Double = 0.0
            Dim l_MS5Arg As String

            Select Case ActiveMS4Feature
                Case "SWINFO"
                    ' The argument has the form /command|lat|long|0|0|0, because l_Lat, l_Long and
                    ' l_ElevFt stay at 0.0. For example, lat 35.5 and long -80.25 give
                    ' "/strmwtr_gis5|35.5|-80.25|0|0|0". ToString uses the current culture's
                    ' number format.
                    l_MS5Arg = "/strmwtr_gis5|" & argLat.ToString & "|" & argLong.ToString & "|"
                    l_MS5Arg &= l_Lat.ToString & "|" & l_Long.ToString & "|" & l_ElevFt.ToString
                    Dim l_command As String = l_Dir + "asist_sw.exe " & l_MS5Arg
                    ' Wait=True blocks until the external program closes, so the export below
                    ' reads any record it added.
                    Shell(l_command, AppWinStyle.NormalFocus, True)
                Case "OFINFO"
                    l_MS5Arg = "/outfall_gis5|" & argLat.ToString & "|" & argLong.ToString & "|"
                    l_MS5Arg &= l_Lat.ToString & "|" & l_Long.ToString & "|" & l_ElevFt.ToString
                    Dim l_command As String = l_Dir + "asist_of.exe " & l_MS5Arg
                    Shell(l_command, AppWinStyle.NormalFocus, True)
                Case "CSINFO"
                    l_MS5Arg = "/construction_gis5|" & argLat.ToString & "|" & argLong.ToString & "|"
                    l_MS5Arg &= l_Lat.ToString & "|" & l_Long.ToString & "|" & l_ElevFt.ToString
                    Dim l_command As String = l_Dir + "asist_cs.exe " & l_MS5Arg
                    Shell(l_command, AppWinStyle.NormalFocus, True)
            End Select

            ' A further 500 ms spin on the calling thread before the export.
            Dim sw As System.Diagnostics.Stopwatch = New Stopwatch()
            sw.Start()
            While sw.ElapsedMilliseconds < 500
            End While


            'save to geosearch layer
            Dim l_IsFieldDB As Boolean = False
            ' Unlike MoveAsist, this lookup uses argProjectID, and it is what sets ActiveisField
            ' and ValidPCPath.
            Dim l_DBFile As String = GetMS4DB(l_IsFieldDB, argProjectID)
            Dim l_SaveFile As String = ""
            Select Case ActiveMS4Feature.ToUpper
                Case "OFINFO"
                    l_SaveFile = g_RootWebIDPath + "\GeoSearchLayers\MS4OutFalls.gse.xml"
                    WriteMS4PointstoXML(l_DBFile, "ofinfo", l_SaveFile)
                Case "CSINFO"
                    l_SaveFile = g_RootWebIDPath + "\GeoSearchLayers\MS4ConstructionSites.gse.xml"
                    WriteMS4PointstoXML(l_DBFile, "csinfo", l_SaveFile)
                Case "SWINFO"
                    l_SaveFile = g_RootWebIDPath + "\GeoSearchLayers\MS4StormFacilities.gse.xml"
                    WriteMS4PointstoXML(l_DBFile, "swinfo", l_SaveFile)
            End Select
            g_MapForm.GetGSLayers()

        Catch ex As Exception
            MsgBox("error: " + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the user preferences database into g_RootData\_Temp and reads the first row of
    ''' amospreferences. It returns either the field-station MS4 database path or the main one,
    ''' reporting which through isFieldDB.
    ''' </summary>
    Friend Function GetMS4DB(ByRef isFieldDB As Boolean, argProjectId As String) As String
        Try
            Dim l_MS4DB As String = ""
            Dim l_UserDB As String = ""
            l_UserDB = CheckforSlash(g_RootData) + "_Temp\asist_user.adp.gse"
            isFieldDB = False

            Dim asist_user_file As String = FindMS4ProgramPath() + "\asist_user.adb"
            If IO.File.Exists(asist_user_file + ".gse") Then
            End If
            ' Overwrite is True, so each call replaces the earlier copy with the current
            ' preferences.
            IO.File.Copy(asist_user_file, l_UserDB, True)

            Dim l_Dset As DataSet = modGetOdbcDataSet(l_UserDB, "select * from amospreferences", "amos", "")
            Dim odbc_Reader As DataTableReader = l_Dset.CreateDataReader

            If Not odbc_Reader Is Nothing Then
                ' Only the first row is read. With no rows, the method returns "" and isFieldDB
                ' stays False.
                If odbc_Reader.Read Then
                    If Not IsDBNull(odbc_Reader.Item("databasefieldstation")) Then
                        ' "YES" is matched case-insensitively. Any other value, or a null, selects
                        ' databasems4.
                        If UCase(odbc_Reader.Item("databasefieldstation")) = "YES" Then
                            l_MS4DB = odbc_Reader.Item("databasefldms4")
                            isFieldDB = True
                        Else
                            l_MS4DB = odbc_Reader.Item("databasems4")
                        End If
                    Else
                        l_MS4DB = odbc_Reader.Item("databasems4")
                    End If
                End If
            End If
            odbc_Reader = Nothing

            If IO.File.Exists(l_UserDB) Then
            End If

            ActiveisField = isFieldDB
            ' True when the path contains the project id, ignoring case. For example,
            ' "D:\Data\P123\ms4.mdb" with "p123" gives True.
            ValidPCPath = l_MS4DB.ToLower.Contains(argProjectId.ToLower)

            Return l_MS4DB
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Opens the viewer for one record without waiting for it. The feature type is matched
    ''' case-insensitively, and an unknown type does nothing.
    ''' </summary>
    Friend Sub ShowMS4Record(ByVal argObjID As String, ByVal argFeatureType As String)
        Dim l_Command As String = ""

        If argObjID Is Nothing Then Return

        Select Case argFeatureType.ToUpper
            Case "OFINFO"
                l_Command = CheckforSlash(FindMS4ProgramPath()) + "ASIST_of.exe /outfall_view|"
                l_Command &= argObjID
                Shell(l_Command, AppWinStyle.NormalFocus, False)
            Case "CSINFO"
                l_Command = CheckforSlash(FindMS4ProgramPath()) + "ASIST_cs.exe /construction_view|"
                l_Command &= argObjID
                Shell(l_Command, AppWinStyle.NormalFocus, False)
            Case "SWINFO"
                l_Command = CheckforSlash(FindMS4ProgramPath()) + "ASIST_sw.exe /strmwtr_view|"
                l_Command &= argObjID
                Shell(l_Command, AppWinStyle.NormalFocus, False)
        End Select

    End Sub

    ''' <summary>
    ''' Checks the Program Files folder and then the x86 folder for the marker executable. It
    ''' returns the first folder that has it, or "" if neither does.
    ''' </summary>
    Friend Function FindActivityProgramPath() As String
        Try
            Dim l_DirStart As String = "C:\program Files\IxtaVik\GeoSync AVA"

            If IO.File.Exists(l_DirStart + "\CDPMS4Forms.exe") Then
                Return l_DirStart
            End If

            l_DirStart = "C:\program Files (x86)\IxtaVik\GeoSync AVA"

            If IO.File.Exists(l_DirStart + "\CDPMS4Forms.exe") Then
                Return l_DirStart
            End If

            Return ""
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Uses the same two-folder search. The path comes back without a trailing slash, so callers
    ''' wrap it in CheckforSlash before appending an executable name.
    ''' </summary>
    Friend Function FindMS4ProgramPath() As String
        Try
            Dim l_DirStart As String = "C:\program Files\Asist\Enterprise_3"

            If IO.File.Exists(l_DirStart + "\ASIST_ENTERPRISE.exe") Then
                Return l_DirStart
            End If

            l_DirStart = "C:\program Files (x86)\Asist\Enterprise_3"

            If IO.File.Exists(l_DirStart + "\ASIST_ENTERPRISE.exe") Then
                Return l_DirStart
            End If

            Return ""
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Opens an outfall form for ActiveID without waiting. argName must match exactly, in lower
    ''' case. An unmatched name does nothing, and errors are swallowed silently.
    ''' </summary>
    Friend Sub RunAddOF(ByVal argName As String)
        Dim msg As String = "RunAddOF"
        Try
            Dim l_OF_ID As String = ""
            l_OF_ID = Me.ActiveID

            ' For example, "sample" with ActiveID "12" runs the outfall executable from
            ' m_ProgramDir with "/outfall_smpl|12".
            Select Case argName
                Case "inspection"
                    Dim l_ms4Command As String = m_ProgramDir + "ASIST_OF.exe /outfall_insp|"
                    l_ms4Command &= l_OF_ID
                    Shell(l_ms4Command, AppWinStyle.NormalFocus, False)
                Case "illicit"
                    Dim l_ms4Command As String = m_ProgramDir + "ASIST_OF.exe /outfall_illt|"
                    l_ms4Command &= l_OF_ID
                    Shell(l_ms4Command, AppWinStyle.NormalFocus, False)
                Case "sample"
                    Dim l_ms4Command As String = m_ProgramDir + "ASIST_OF.exe /outfall_smpl|"
                    l_ms4Command &= l_OF_ID
                    Shell(l_ms4Command, AppWinStyle.NormalFocus, False)
                Case "workorder"
                    Dim l_ms4Command As String = m_ProgramDir + "ASIST_OF.exe /outfall_work|"
                    l_ms4Command &= l_OF_ID
                    Shell(l_ms4Command, AppWinStyle.NormalFocus, False)
            End Select
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Works like RunAddOF, using the construction executable and the inspection, plan and
    ''' complaint commands.
    ''' </summary>
    Friend Sub RunAddCS(ByVal argName As String)
        Dim msg As String = "RunAddCS"
        Try
            Dim l_CS_ID As String = ""
            l_CS_ID = Me.ActiveID

            Select Case argName
                Case "inspection"
                    Dim l_ms4Command As String = m_ProgramDir + "ASIST_cs.exe /construction_insp|"
                    l_ms4Command &= l_CS_ID
                    Shell(l_ms4Command, AppWinStyle.NormalFocus, False)
                Case "plan"
                    Dim l_ms4Command As String = m_ProgramDir + "ASIST_cs.exe /construction_plan|"
                    l_ms4Command &= l_CS_ID
                    Shell(l_ms4Command, AppWinStyle.NormalFocus, False)
                Case "complaint"
                    Dim l_ms4Command As String = m_ProgramDir + "ASIST_cs.exe /construction_comp|"
                    l_ms4Command &= l_CS_ID
                    Shell(l_ms4Command, AppWinStyle.NormalFocus, False)
            End Select
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Works like RunAddOF, using the stormwater executable. Its sample command is "/strmwtr_samp",
    ''' not "_smpl".
    ''' </summary>
    Friend Sub RunAddSW(ByVal argName As String)
        Dim msg As String = "RunAddSW"
        Try
            Dim l_SW_ID As String = ""
            l_SW_ID = Me.ActiveID

            Select Case argName
                Case "inspection"
                    Dim l_ms4Command As String = m_ProgramDir + "ASIST_SW.exe /strmwtr_insp|"
                    l_ms4Command &= l_SW_ID
                    Shell(l_ms4Command, AppWinStyle.NormalFocus, False)
                Case "illicit"
                    Dim l_ms4Command As String = m_ProgramDir + "ASIST_SW.exe /strmwtr_illt|"
                    l_ms4Command &= l_SW_ID
                    Shell(l_ms4Command, AppWinStyle.NormalFocus, False)
                Case "sample"
                    Dim l_ms4Command As String = m_ProgramDir + "ASIST_SW.exe /strmwtr_samp|"
                    l_ms4Command &= l_SW_ID
                    Shell(l_ms4Command, AppWinStyle.NormalFocus, False)
                Case "workorder"
                    Dim l_ms4Command As String = m_ProgramDir + "ASIST_SW.exe /strmwtr_work|"
                    l_ms4Command &= l_SW_ID
                    Shell(l_ms4Command, AppWinStyle.NormalFocus, False)
            End Select
        Catch ex As Exception
        End Try
    End Sub

End Class
End Namespace
