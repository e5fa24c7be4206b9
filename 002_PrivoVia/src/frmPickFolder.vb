' Fills a folder tree from one of two fixed folders under My Documents, and lists the ".gse.xml"
' files of the picked folder so the user can delete them or confirm a choice. Each tree node keeps
' its full path as its key (Name) and a display name as its Text. Selecting a child node passes
' that path to FillListview. RadioButton2 decides which root folder fills the tree and whether
' files are read from the folder itself or from its GeoSearchLayers subfolder. The Cancel property
' stays True unless the form is closed with Button2.
Imports System.IO
Public Class frmPickFolder
    ''' <summary>
    ''' Starts True, so closing the form any other way than Button2 also reports a cancel.
    ''' </summary>
    Dim m_cancel As Boolean = True
    Friend ReadOnly Property Cancel() As Boolean
        Get
            Return m_cancel
        End Get
    End Property

    ''' <summary>
    ''' Builds two levels: each folder under the GsGo root becomes a top node, and each of its
    ''' subfolders that holds a GeoSearchLayers folder becomes a child. Any error, such as a missing
    ''' root folder, is caught and leaves the tree as far as it got.
    ''' </summary>
    Friend Sub FillTreeView()
        Try

            ''first get the documents folder
            Dim sFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
            Dim sSQLFolder As String = sFolder

            ''set the GsGo and SQLImport Folder Paths
            sFolder = sFolder & "\GeoSync Go\Manager\GsGo"
            sSQLFolder = sSQLFolder & "\GeoSync Go\SQLImport"
            Dim sFullPath As String
            Dim sFilePath As String
            Dim sFileName As String
            Dim sTeam As String

            ''GsGo folders
            Dim sFolders As String() = Directory.GetDirectories(sFolder)
            For Each sFullPath In sFolders
                modGeoSyncGo.GetFileName(sFullPath, sFileName, sFilePath)
                ' The full path is the node key, so the later loop and TreeView1_AfterSelect can
                ' read it back from Name.
                Dim drivenode As TreeNode = TreeView1.Nodes.Add(sFullPath, sFileName)
                drivenode.ImageIndex = 2
            Next
            ''subfolders - folder name is the name of the subfolder (child)
            For Each drivenode As TreeNode In TreeView1.Nodes

                ' Every node in this loop is a top node, because children are only added to nodes
                ' that the loop has already reached.
                sFolders = Directory.GetDirectories(drivenode.Name)

                ' Saved before the loop, because the info file below rewrites drivenode.Text and
                ' each later append must start from the plain name.
                sTeam = drivenode.Text
                For Each sFullPath In sFolders
                    If Directory.Exists(sFullPath & "\GeoSearchLayers") Then
                        modGeoSyncGo.GetFileName(sFullPath, sFileName, sFilePath)
                        Dim folNode As TreeNode = drivenode.Nodes.Add(sFullPath, sFileName)
                        folNode.ImageIndex = 0


                        If File.Exists(sFullPath & "\GsGo.Info.txt") Then
                            Try
                                Dim sText As String = File.ReadAllText(sFullPath & "\GsGo.Info.txt")
                                ' The info text is split on "|": for "North|Survey A", the child
                                ' shows "Survey A" and a top node named "Team1" shows "Team1
                                ' (North)". With fewer than two parts, values(1) throws, the catch
                                ' skips it, and both names stay unchanged.
                                Dim values() As String = sText.Split(New Char() {"|"c})
                                folNode.Text = values(1)
                                drivenode.Text = sTeam & " (" & values(0) & ")"
                            Catch ex As Exception

                            End Try

                        End If
                    End If

                Next

            Next
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Same two-level build over the SQLImport root, but every subfolder becomes a child, with no
    ''' GeoSearchLayers check and no info file.
    ''' </summary>
    Friend Sub FillTreeView2()

        Try

            ''first get the documents folder
            Dim sFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
            ''set the SQLImport Folder Path
            sFolder = sFolder & "\GeoSync Go\SQLImport"
            Dim sFullPath As String
            Dim sTeam As String
         
            Dim sFileName As String
            Dim sFilePath As String

            ''SQLImport folders
            Dim sFolders As String() = Directory.GetDirectories(sFolder)
            For Each sFullPath In sFolders
                modGeoSyncGo.GetFileName(sFullPath, sFileName, sFilePath)
                Dim drivenode As TreeNode = TreeView1.Nodes.Add(sFullPath, sFileName)
                drivenode.ImageIndex = 2


            Next
            ''subfolders - folder name is the name of the subfolder (child)
            For Each drivenode As TreeNode In TreeView1.Nodes

                sFolders = Directory.GetDirectories(drivenode.Name)

                sTeam = drivenode.Text
                For Each sFullPath In sFolders

                    modGeoSyncGo.GetFileName(sFullPath, sFileName, sFilePath)
                    Dim folNode As TreeNode = drivenode.Nodes.Add(sFullPath, sFileName)
                    folNode.ImageIndex = 0

                Next

            Next
        Catch ex As Exception

        End Try


    End Sub

    Private Sub frmPickFolder_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load


        FillTreeView()

    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        m_cancel = True
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        m_cancel = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Clears the list and, for a non-empty path, adds each ".gse.xml" file with its last write
    ''' time. An empty path leaves the list empty and txtFolder unchanged.
    ''' </summary>
    Private Sub FillListview(argPath As String)

        ListView1.Items.Clear()

        If argPath <> "" Then
            Try
                Dim sFinalFiles() As String = Directory.GetFiles(argPath)
                Dim sFullPath As String
                Dim sFileName As String
                Dim sFilePath As String
                For Each sFullPath In sFinalFiles

                    modGeoSyncGo.GetFileName(sFullPath, sFileName, sFilePath)
                    ' The match ignores case, so "Layer.GSE.XML" is listed too.
                    If sFileName.ToLower.EndsWith(".gse.xml") = True Then
                        Select Case sFileName.ToLower
                            ' These four names are matched after lower-casing and are never
                            ' listed, so they can never be checked and deleted.
                            Case "my reports.gse.xml", "geosnaps.gse.xml", "geo snaps.gse.xml", "myreports.gse.xml"

                            Case Else
                                ' The full path goes in as the item key, which Button3_Click later
                                ' uses as the file to delete.
                                Dim folNode As ListViewItem = ListView1.Items.Add(sFullPath, sFileName, 3)
                                Dim finfo As FileInfo = New FileInfo(sFullPath)
                                folNode.SubItems.Add(finfo.LastWriteTime.ToString)
                        End Select

                    End If

                Next
            Catch ex As Exception

            End Try
            txtFolder.Text = argPath
        End If

    End Sub

    Private Sub TreeView1_AfterSelect(sender As System.Object, e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect

        Me.Cursor = Cursors.WaitCursor
        ' Lets the wait cursor show before the folder is read.
        Application.DoEvents()

        ListView1.Items.Clear()

        ' Top nodes only group folders, so selecting one just leaves the list empty.
        If e.Node.Parent Is Nothing Then
        Else
            If RadioButton2.Checked Then
                FillListview(e.Node.Name)
            Else
                FillListview(e.Node.Name & "\GeoSearchLayers")
            End If
        End If

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        ''delete all the listview items that are checked - they reference files in the current directory

        Try
            ' Each delete has its own Try, so one file that fails does not stop the others.
            For Each item As ListViewItem In ListView1.CheckedItems
                Dim ffile As String = item.Name

                Try
                    File.Delete(ffile)
                Catch ex As Exception

                End Try
            Next
        Catch ex As Exception

        End Try

        ' Reloads the list from the selected tree node, so deleted files disappear. Files listed
        ' through butBrowse are not reloaded, because no child node is selected in that case.
        If TreeView1.SelectedNode Is Nothing Then

        Else
            If TreeView1.SelectedNode.Parent Is Nothing Then
            Else
                If RadioButton2.Checked Then
                    FillListview(TreeView1.SelectedNode.Name)
                Else
                    FillListview(TreeView1.SelectedNode.Name & "\GeoSearchLayers")
                End If
            End If
        End If

    End Sub

    ''' <summary>Lists the layer files of any folder the user browses to.</summary>
    Private Sub butBrowse_Click(sender As System.Object, e As System.EventArgs) Handles butBrowse.Click
        Dim FBD As New FolderBrowserDialog
        FBD.SelectedPath = txtFolder.Text
        If FBD.ShowDialog() <> Windows.Forms.DialogResult.Cancel Then
            FillListview(FBD.SelectedPath)
        End If
        FBD.Dispose()
        ' FBD.SelectedPath starts at the folder last listed, so the dialog opens where the user
        ' was.
        FBD = Nothing
    End Sub

    Private Sub RadioButton2_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RadioButton2.CheckedChanged
        Me.Cursor = Cursors.WaitCursor

        ' Both views are cleared first, because the fill methods only add nodes and would mix the
        ' two roots.
        TreeView1.Nodes.Clear()
        ListView1.Items.Clear()

        If RadioButton2.Checked = True Then
            FillTreeView2()
        Else
            FillTreeView()

        End If

        Me.Cursor = Cursors.Default

    End Sub
End Class
