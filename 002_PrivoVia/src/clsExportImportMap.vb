Imports System.IO

''' <summary>
''' Copies a map's files between the account's local folder (GetImportFolder:
''' g_RootData\GsGo\&lt;GoUID&gt;) and the base folder the user picked in frmExportImportMap
''' (GetExportFolder). Both have the same layout: &lt;GoProjectID&gt;\GeoSearchLayers (GeoSync GO
''' layers), &lt;GoProjectID&gt;\SQLLayers (base layers) and GISDatabases (local geodatabases, .mdf with
''' their _log.ldf). Export copies local to base, Import base to local; files of the same name are
''' replaced. Both run on the caller's thread and report through Progress (0 to 100).
''' </summary>
Friend Class clsExportImportMap

    Friend Event Progress(ByVal argPercent As Integer)

    ''' <summary>The account's local map folder; "" when no project is open.</summary>
    Friend Function GetImportFolder() As String
        If g_GoProject Is Nothing Then Return ""
        Return g_RootData & "\GsGo\" & g_GoProject.GoUID
    End Function

    ''' <summary>The base folder frmExportImportMap saves ("" until one is picked).</summary>
    Friend Function GetExportFolder() As String
        Return GetSetting("GeoSyncGo", "ExportImportMap", "ExportFolder", "")
    End Function

    Friend Sub Export(ByVal argXMLLayers As Boolean, ByVal argBaseLayers As Boolean, ByVal argLocalDBs As Boolean, ByVal argDatabases As List(Of String))
        CopyMap(GetImportFolder(), GetExportFolder(), argXMLLayers, argBaseLayers, argLocalDBs, argDatabases)
    End Sub

    Friend Sub Import(ByVal argXMLLayers As Boolean, ByVal argBaseLayers As Boolean, ByVal argLocalDBs As Boolean, ByVal argDatabases As List(Of String))
        CopyMap(GetExportFolder(), GetImportFolder(), argXMLLayers, argBaseLayers, argLocalDBs, argDatabases)
    End Sub

    Private Sub CopyMap(ByVal argFrom As String, ByVal argTo As String, ByVal argXMLLayers As Boolean, ByVal argBaseLayers As Boolean, ByVal argLocalDBs As Boolean, ByVal argDatabases As List(Of String))
        RaiseEvent Progress(0)
        If argFrom = "" Or argTo = "" Then Exit Sub

        ' Each entry is a source file, its target folder and its name.
        Dim files As New List(Of String())
        If argXMLLayers Then AddFolder(files, CheckforSlash(argFrom) & g_GoProject.GoProjectID & "\GeoSearchLayers", CheckforSlash(argTo) & g_GoProject.GoProjectID & "\GeoSearchLayers")
        If argBaseLayers Then AddFolder(files, CheckforSlash(argFrom) & g_GoProject.GoProjectID & "\SQLLayers", CheckforSlash(argTo) & g_GoProject.GoProjectID & "\SQLLayers")
        If argLocalDBs And argDatabases IsNot Nothing Then
            For Each sDB As String In argDatabases
                Dim sLog As String = Path.GetFileNameWithoutExtension(sDB) & "_log.ldf"
                For Each sName As String In New String() {sDB, sLog}
                    If File.Exists(CheckforSlash(argFrom) & "GISDatabases\" & sName) Then
                        files.Add(New String() {CheckforSlash(argFrom) & "GISDatabases\" & sName, CheckforSlash(argTo) & "GISDatabases", sName})
                    End If
                Next
            Next
        End If

        Dim done As Integer = 0
        For Each entry As String() In files
            Try
                CreateFolder(entry(1))
                File.Copy(entry(0), CheckforSlash(entry(1)) & entry(2), True)
            Catch ex As Exception
                ShowMessageGo(False, "Error: " & ex.Message)
            End Try
            done += 1
            RaiseEvent Progress(CInt(done / files.Count * 100))
        Next
        RaiseEvent Progress(100)
    End Sub

    ''' <summary>Adds every file of a folder and its subfolders, with its folder under the target.</summary>
    Private Sub AddFolder(ByVal argFiles As List(Of String()), ByVal argFrom As String, ByVal argTo As String)
        If Not Directory.Exists(argFrom) Then Exit Sub
        For Each sFile As String In Directory.GetFiles(argFrom)
            argFiles.Add(New String() {sFile, argTo, Path.GetFileName(sFile)})
        Next
        For Each sFolder As String In Directory.GetDirectories(argFrom)
            AddFolder(argFiles, sFolder, CheckforSlash(argTo) & Path.GetFileName(sFolder))
        Next
    End Sub

End Class
