Imports System.IO

Public Class SyncShareList
    Private m_FList As List(Of String)
    Private m_NList As List(Of ShareFolder)
    Private m_ShareFolder As String = ""
    ''' <summary>
    ''' A False argVisible marks the end of a pass. It is raised after the Try block, so it still
    ''' fires when a pass fails part way.
    ''' </summary>
    Friend Event ProgressPCT(ByVal argPCT As Integer, ByVal argVisible As Boolean)

    'will also copy all files in f
    'and empty folders in NList
    Friend Sub ImportFromShare(ByVal argList As List(Of String), ByVal argNList As List(Of ShareFolder), ByVal argFolder As String)

        m_FList = argList
        m_ShareFolder = argFolder
        m_NList = argNList
        ImportFiles()

    End Sub

    ''' <summary>
    ''' Unlisted share folders are removed before copying, so the copy pass only fills folders that
    ''' are kept.
    ''' </summary>
    Friend Sub SyncShare(ByVal argList As List(Of String), ByVal argNList As List(Of ShareFolder), ByVal argFolder As String)

        m_FList = argList
        m_ShareFolder = argFolder
        m_NList = argNList
        'now check and remove any non existing folders
        RemoveShareFolders()
        'now copy gss to main shared folder
        CopytoShare()
    End Sub

    Private Sub ImportFiles()
        'This function will copy all files in the share folders
        'to the root media map folder
        Try
            'Loop through directory to find all files and copy from share
            Dim fName As String, iPct As Integer
            Dim sMediaFolder As String = g_RootMediaMapFolder
            Dim fileName As String 'file name
            Dim path As String  'path of the file only
            iPct = 0
            ' Entry i of m_FList is paired with entry i of m_NList, so m_NList needs at least as
            ' many entries as m_FList. A shorter m_NList throws, and the outer Catch then ends the
            ' whole import silently.
            For Each folder In m_FList
                iPct = iPct + 1
                ' VB "/" divides as a floating-point number, and the result is rounded to Integer.
                ' For example, 2 of 3 folders gives 66.67, which becomes 67. An empty m_FList
                ' never enters the loop, so it never divides by zero.
                RaiseEvent ProgressPCT(iPct / m_FList.Count * 100, True)

                CreateFolder(CheckforSlash(sMediaFolder) & folder)
                'now loop through all files and copy from share
                If Directory.Exists(CheckforSlash(m_ShareFolder) & m_NList(iPct - 1).Name) Then

                    For Each fName In Directory.GetFiles(CheckforSlash(m_ShareFolder) & m_NList(iPct - 1).Name)
                        GetFileName(fName, fileName, path)
                        If File.Exists(CheckforSlash(sMediaFolder) & folder & "\" & fileName) Then
                            'now check if file in output folder is newer than file in input folder
                            If NewerFile(fName, CheckforSlash(sMediaFolder) & folder & "\" & fileName) Then
                                ' Overwrite must be True here because the target already exists.
                                ' File.Copy throws if it is False.
                                File.Copy(fName, CheckforSlash(sMediaFolder) & folder & "\" & fileName, True)
                            End If
                        Else
                            'file does not exist copy
                            File.Copy(fName, CheckforSlash(sMediaFolder) & folder & "\" & fileName, True)
                        End If
                    Next 'file name
                End If 'directory.exists
            Next 'folder

        Catch ex As Exception

        End Try
        'raise completed
        RaiseEvent ProgressPCT(0, False)
    End Sub

    Private Sub CopytoShare()
        'This function will copy all files in folder in list f
        Try
            'Loop through directory to find all files and copy to share
            Dim fName As String, iPct As Integer
            Dim sMediaFolder As String = g_RootMediaMapFolder
            Dim fileName As String 'file name
            Dim path As String  'path of the file only
            iPct = 0
            For Each folder In m_FList
                iPct = iPct + 1
                RaiseEvent ProgressPCT(iPct / m_FList.Count * 100, True)

                ' CreateFolder runs on the share path before any existence check.
                CreateFolder(CheckforSlash(m_ShareFolder) & m_NList(iPct - 1).Name)
                'now loop through all files and copy to share
                If Directory.Exists(CheckforSlash(sMediaFolder) & folder) Then

                    For Each fName In Directory.GetFiles(CheckforSlash(sMediaFolder) & folder)
                        Try
                            GetFileName(fName, fileName, path)
                            If File.Exists(CheckforSlash(m_ShareFolder) & m_NList(iPct - 1).Name & "\" & fileName) Then
                                'now check if file in output folder is newer than file in input folder
                                If NewerFile(fName, CheckforSlash(m_ShareFolder) & m_NList(iPct - 1).Name & "\" & fileName) Then
                                    File.Copy(fName, CheckforSlash(m_ShareFolder) & m_NList(iPct - 1).Name & "\" & fileName, True)
                                End If
                            Else
                                'file does not exist copy
                                File.Copy(fName, CheckforSlash(m_ShareFolder) & m_NList(iPct - 1).Name & "\" & fileName, True)
                            End If
                        Catch ex As Exception

                        End Try
                    Next 'file name
                End If 'directory.exists
            Next 'folder
        Catch ex As Exception

        End Try
        'raise completed
        RaiseEvent ProgressPCT(0, False)
    End Sub

    Private Function NewerFile(ByVal argSource As String, ByVal argTarget As String) As Boolean
        'function to determine if file is newer 
        'in source or target 
        'if source file is newer return true
        'otherwise false
        Try
            Dim fi As New FileInfo(argSource)
            Dim ft As New FileInfo(argTarget)
            ' Equal times return False, so a file with the same UTC write time is not copied
            ' again. UTC keeps daylight-saving changes from making a file look newer.
            If fi.LastWriteTimeUtc > ft.LastWriteTimeUtc Then Return True
        Catch ex As Exception
        End Try

        'default to false
        Return False
    End Function

    Private Sub RemoveShareFiles(ByVal argFolder As String, ByVal argS As String())
        'this function will delete any files in the folder
        'not present in s
        Try
            Dim fName1, fName2 As String, bFound As Boolean
            Dim path1, path2, Files1() As String
            Dim fPath1, fPath2 As String

            bFound = False
            Files1 = Directory.GetFiles(argFolder)
            For Each fName1 In Files1
                GetFileName(fName1, path1, fPath1)
                bFound = False
                For Each fName2 In argS
                    GetFileName(fName2, path2, fPath2)
                    ' Files are matched by name only, ignoring case and path.
                    If path1.ToLower = path2.ToLower Then bFound = True
                Next

                If Not bFound Then
                    ' The inner Try lets one failed delete pass without stopping the remaining
                    ' files.
                    Try
                        'delete file here
                        DeleteFile2(fName1)
                    Catch ex As Exception

                    End Try

                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    Private Sub RemoveShareFolders()
        'this function will remove any share folders not present in f
        Try

            Dim dFolder, fName As String, iPct As Integer
            Dim fPath As String

            Dim d() As String
            iPct = 0
            ' Only the top-level subfolders of the share are checked. Each one removed is deleted
            ' with all of its contents.
            d = System.IO.Directory.GetDirectories(m_ShareFolder)
            For Each dFolder In d
                iPct = iPct + 1
                RaiseEvent ProgressPCT(iPct / d.Length * 100, True)
                GetFileName(dFolder, fName, fPath)
                ' The inner Try below lets a folder that cannot be deleted be skipped while the
                ' rest are still checked.
                If Not ValidFolder(fName) Then 'this is to get just the file name
                    'dfolder is the full path
                    Try
                        'delete folder here
                        System.IO.Directory.Delete(dFolder, True)
                    Catch ex As Exception

                    End Try
                End If 'not valid folder
            Next
        Catch ex As Exception

        End Try
        'raise completed  
        RaiseEvent ProgressPCT(0, False)

    End Sub

    Private Function ValidFolder(ByVal argFolderName As String) As Boolean
        'Return true if argfoldername is in f
        Try

            For Each folder In m_FList
                ' The match is a case-insensitive substring test, not an exact one. A share folder
                ' "Map10" is kept when m_FList holds "map1".
                If argFolderName.ToLower.Contains(folder.ToLower) Then
                    Return True
                End If
            Next
        Catch ex As Exception

        End Try
        Return False
    End Function

End Class
