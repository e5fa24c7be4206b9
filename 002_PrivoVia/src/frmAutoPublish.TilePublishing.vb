' Manages the layer and tile publishing side of the auto-publish form. It copies picked layer
' files into a project folder, saves the checked tree entries to two per-user list files, and
' measures the size of tile cache levels, either on disk or in cloud storage. It starts and
' cancels uploads through m_PubTiles. Local caches sit under Documents\GeoSync
' Go\Cache\<map>\<level>\<subfolder>. Level names are shown padded to two digits and have their
' leading zeros trimmed before use. Progress and completion events from m_PubTiles subtract
' uploaded bytes from a base value held in txtSpaceAvailable.Tag, which is set when publishing
' starts.
Imports PrivoVia.GeoSyncGo

Partial Public Class frmAutoPublish
    Inherits System.Windows.Forms.Form

    Private Sub butImportLayers_Click(sender As System.Object, e As System.EventArgs) Handles butImportLayers.Click
        Dim frmPick As New frmPickFolder
        Dim proj As GoProjectEntity
        Dim strNewPath As String
        Dim item As ListViewItem
        Dim strDir As String
        Dim strFileOnly As String
        Dim fndNodes() As TreeNode
        Dim strFindPath As String

        ' The selected node's Tag must hold a GoProjectEntity; with no selection or another Tag
        ' type this throws, since there is no Try here.
        proj = TreeView1.SelectedNode.Tag
        ' The destination is built from the user's Documents folder plus the project's GoUID and
        ' GoProjectID; it is not created here, so a missing folder makes the copy below throw.
        strNewPath = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\GeoSync Go\Manager\GsGo\" & proj.GoUID & "\" & proj.GoProjectID & "\GeoSearchLayers"
        frmPick.ShowDialog()
        If Not frmPick.Cancel Then
            Cursor = Cursors.WaitCursor
            Application.DoEvents()
            For Each item In frmPick.ListView1.CheckedItems
                ' Each checked item's Name holds a full source path; the second argument receives
                ' the bare file name that is appended to the destination folder.
                GetFileName(item.Name, strFileOnly, strDir)
                If IO.File.Exists(item.Name) Then
                    ' Overwrite is True, so importing the same file again replaces the earlier
                    ' copy; sources that no longer exist are skipped silently.
                    IO.File.Copy(item.Name, strNewPath & "\" & strFileOnly, True)
                End If

                ' The tree is rebuilt after every item. Nodes.Find matches the node Name key, so
                ' the destination folder node is found only if folder nodes are named by their
                ' full path.
                BuildTree()
                fndNodes = TreeView1.Nodes.Find(strNewPath, True)
                If fndNodes.Length > 0 Then
                    TreeView1.SelectedNode = fndNodes(0)
                    fndNodes(0).Expand()
                End If
            Next
        End If
        frmPick.Dispose()
        frmPick = Nothing
        Cursor = Cursors.Default
    End Sub

    Private Sub butDeleteLayer_Click(sender As System.Object, e As System.EventArgs) Handles butDeleteLayer.Click
        Cursor = Cursors.WaitCursor
        Application.DoEvents()
        Try
            Dim strPath As String
            ' The node Name holds the file path. The file is deleted before the node is removed,
            ' so a failed delete leaves the node in place, and any error, including no selection,
            ' is swallowed.
            strPath = TreeView1.SelectedNode.Name
            IO.File.Delete(strPath)

            TreeView1.Nodes.Remove(TreeView1.SelectedNode)
        Catch ex As Exception

        End Try
        Cursor = Cursors.Default
    End Sub

    Private Sub butSaveSecurity_Click(sender As Object, e As EventArgs) Handles butSaveSecurity.Click
        ' Settings are rebuilt from scratch. For example, both boxes checked with "Admin" and
        ' "Ops" gives "processsecurity=admin|publishsecurity=ops|". An unchecked box drops its
        ' key, and with both unchecked an empty string is stored.
        Dim strList As String = ""
        If chkRestrictProcesses.Checked Then
            strList &= "processsecurity=" & txtRestrictProcesses.Text.ToLower & "|"
        End If
        If chkRestrictPublishing.Checked Then
            strList &= "publishsecurity=" & txtRestrictPublishing.Text.ToLower & "|"
        End If

        g_Blob.GoUser.Settings = strList
        g_Blob.UpdateGoContainer(g_Blob.GoUser)
    End Sub

    Private Sub butSaveList_Click(sender As System.Object, e As System.EventArgs) Handles butSaveList.Click
        Dim strFile As String
        Dim proj As GoProjectEntity
        Dim strLine As String
        Dim strRaw As String
        Dim n As TreeNode

        Try
            ' The lists are rebuilt from the tree only while no publish run is active; otherwise
            ' the current m_PubList and m_PubList2 are written out unchanged.
            If Not m_PubRunning Then
                m_PubList.Clear()
                ' Tree root 1 feeds m_PubList and the _Publishing1 file, while root 0 feeds
                ' m_PubList2 and _Publishing2. Each project node is reset to white and unchecked,
                ' then turned green and checked again if any of its file children is checked.
                For Each nd In TreeView1.Nodes(1).Nodes
                    nd.backcolor= Color.White
                    nd.checked = False
                    proj = nd.tag
                    For Each n In nd.nodes
                        If n.checked Then
                            n.BackColor = Color.LightGreen
                            n.Parent.backcolor = Color.LightGreen
                            n.Parent.checked = True
                            ' The path is lowercased and the Documents prefix is replaced by
                            ' "...". For example, <Documents>\GeoSync Go\A.shp becomes ...\geosync
                            ' go\a.shp, stored as "<GoProjectID>|...\geosync go\a.shp".
                            strFile = n.Name.ToLower.Replace(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments).ToLower, "...")
                            m_PubList.Add(proj.GoProjectID & "|" & strFile)
                        Else
                            n.backcolor= Color.White
                        End If
                    Next
                Next

                m_PubList2.Clear()
                For Each nd In TreeView1.Nodes(0).Nodes
                    nd.backcolor= Color.White
                    nd.checked = False
                    proj = nd.tag
                    For Each n In nd.nodes
                        If n.checked Then
                            n.BackColor = Color.LightGreen
                            n.Parent.backcolor = Color.LightGreen
                            n.Parent.checked = True
                            strFile = n.Name.ToLower.Replace(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments).ToLower, "...")
                            m_PubList2.Add(proj.GoProjectID & "|" & strFile)
                        Else
                            n.backcolor= Color.White
                        End If
                    Next
                Next
            End If

            ' Each entry ends with CRLF. The ASCII encoding turns any non-ASCII character in a
            ' path into '?' in the file.
            strLine = ""
            For Each strRaw In m_PubList
                strLine &= strRaw & vbCrLf
            Next
            ' The file name is keyed by the user's GoUID under common\Preferences of g_RootData.
            System.IO.File.WriteAllText(CheckforSlash(g_RootData) & "common\Preferences\" & g_Blob.GoUser.GoUID & "_Publishing1.txt", strLine, System.Text.Encoding.ASCII)

            strLine = ""
            For Each strRaw In m_PubList2
                strLine &= strRaw & vbCrLf
            Next
            System.IO.File.WriteAllText(CheckforSlash(g_RootData) & "common\Preferences\" & g_Blob.GoUser.GoUID & "_Publishing2.txt", strLine, System.Text.Encoding.ASCII)


        Catch ex As Exception

        End Try
    End Sub


    Private Sub cboCachedMaps_DropDown(sender As Object, e As System.EventArgs) Handles cboCachedMaps.DropDown
        Dim strRoot As String
        Dim strDirs() As String
        Dim strDir As String
        Dim strBase As String
        Dim strFileOnly As String

        ' The list is refilled on every drop-down, with one entry per subfolder of the Cache
        ' folder; a missing Cache folder throws, since there is no Try here.
        cboCachedMaps.Items.Clear()

        strRoot = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
        strRoot &= "\GeoSync Go\Cache"
        strDirs = System.IO.Directory.GetDirectories(strRoot)
        For Each strDir In strDirs
            GetFileName(strDir, strBase, strFileOnly)
            cboCachedMaps.Items.Add(strBase)
        Next
    End Sub

    Private Sub cboCachedMaps_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboCachedMaps.SelectedIndexChanged
        Dim strRoot As String
        Dim strDirs() As String
        Dim strDir As String
        Dim strBase As String
        Dim strFileOnly As String

        CheckedListBox1.Items.Clear()

        strRoot = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
        ' Only level folders whose names Val to more than zero are listed, padded to two digits.
        ' For example, "5" becomes "05", while "0" or a non-numeric name is dropped.
        strRoot &= "\GeoSync Go\Cache\" & cboCachedMaps.SelectedItem
        strDirs = System.IO.Directory.GetDirectories(strRoot)
        For Each strDir In strDirs
            GetFileName(strDir, strBase, strFileOnly)
            If Val(strBase) > 0 Then
                strBase = strBase.PadLeft(2, "0")
                CheckedListBox1.Items.Add(strBase)
            End If
        Next

        ' The template uses the account GoUID and the lowercased map name, with {z}/{x}/{y} tile
        ' placeholders; the text begins with a space.
        txtURL.Text = " https://tilestore.example/" & g_Blob.GoUID & "-pub/tile/" & cboCachedMaps.SelectedItem.ToString.ToLower & "/{z}/{x}/{y}.png"
    End Sub

    ''' <summary>
    ''' Start publishing tiles to cloud. File check/size check 
    ''' </summary>
    Private Sub butPublishTiles_Click(sender As Object, e As EventArgs) Handles butPublishTiles.Click
        Dim strRoot As String
        Dim intCount As Integer
        Dim dblSize As Double
        Try
            Dim strDirs() As String
            Dim strLevels() As String
            Dim strLevel As String
            Dim strFiles() As String
            Dim strFile As String
            Dim info As System.IO.FileInfo
            Dim ex As Exception

            ShowWorkingGo(True, "Get checked properties...")
            Application.DoEvents()

            strRoot = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
            strRoot &= "\GeoSync Go\Cache\" & cboCachedMaps.Text

            ' item is late-bound, and TrimStart("0") undoes the padding, so "05" becomes "5" while
            ' "10" stays "10". Only files directly inside each level's subfolders are counted.
            For Each item In CheckedListBox1.CheckedItems
                If System.IO.Directory.Exists(strRoot & "\" & item.trimstart("0")) Then
                    strDirs = System.IO.Directory.GetDirectories(strRoot & "\" & item.trimstart("0"))
                    For Each strLevel In strDirs
                        strFiles = System.IO.Directory.GetFiles(strLevel)
                        For Each strFile In strFiles
                            intCount += 1
                            info = New System.IO.FileInfo(strFile)
                            dblSize += info.Length
                            info = Nothing
                        Next
                    Next
                End If
                ' A collection is forced after each level; an exception ends the scan and leaves
                ' partial totals that are still used below.
                System.GC.Collect()
            Next
        Catch ex As Exception

        End Try
        ShowWorkingGo(False, "")

        ' The summed file lengths are added to UsedStorage and compared with Storage. If the total
        ' is over, only a message is shown and nothing is published.
        If dblSize + g_Blob.GoUser.UsedStorage > g_Blob.GoUser.Storage Then
            ShowMessageGo(False, "Volume of tiles would exceed available storage (" & Format(g_Blob.GoUser.Storage, "0,000") & "). " & vbCrLf & "Count = " & Format(intCount, "0,000") & vbCrLf & "Size = " & Format(dblSize, "0,000"))
        Else
            ' If ShowMessageGo returns False, the handler ends without creating a container or
            ' publishing.
            If Not ShowMessageGo(True, "Tile Count = " & Format(intCount, "0,000") & vbCrLf & "Size = " & Format(dblSize, "0,000") & vbCrLf & "Total Storage Used after Publish = " & Format(g_Blob.GoUser.UsedStorage + dblSize, "0,000") & vbCrLf & "Account Storage = " & Format(g_Blob.GoUser.Storage, "0,000") & vbCrLf & "Do you want to continue?") Then
                Exit Sub
            End If

            If g_Blob.CreatePubContainer() Then
                ' The available-space snapshot is copied into Tag, which is the base that
                ' UpdateTileStatus and PubProcessComplete subtract CurSize from.
                txtSpaceAvailable.Text = (g_Blob.GoUser.Storage - g_Blob.GoUser.UsedStorage).ToString
                txtSpaceAvailable.Tag = txtSpaceAvailable.Text


                Dim lstDirs As New List(Of String)
                For Each item In CheckedListBox1.CheckedItems
                    ' Level names are passed with their two-digit padding, unlike the size scan
                    ' above, which trims it.
                    lstDirs.Add(item)
                Next

                ' The button stays disabled until the PubProcessComplete handler turns it back on.
                butPublishTiles.Enabled = False
                txtTileStatus.Text = "Started..."
                strRoot = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
                strRoot &= "\GeoSync Go\Cache\" & cboCachedMaps.Text
                m_PubTiles.PublishTiles(strRoot, lstDirs)
            Else
                txtTileStatus.Text = "Failed to start..."
            End If
        End If
    End Sub

    Private Sub butCancelTiles_Click(sender As System.Object, e As System.EventArgs) Handles butCancelTiles.Click
        m_PubTiles.CancelPublishing()
    End Sub

    Private Sub DeleteTileStatus(argFile As String, argSize As Double)
        argFile = argFile.ToLower
        txtDeleteStatus.Text = "Running " & argFile
        ' Val of the Tag text is the base, and an empty Tag counts as 0, so the shown value rises
        ' by argSize.
        txtSpaceAvailable2.Text = (Val(txtSpaceAvailable2.Tag) + argSize).ToString
    End Sub

    Private Sub UpdateTileStatus(argFile As String, argSize As Double)
        ' The same Documents-to-"..." shortening is used as in the saved lists. The shown space is
        ' base minus argSize; for example, Tag "1000000" and argSize 250000 display 750000.
        argFile = argFile.ToLower.Replace(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments).ToLower, "...")
        txtTileStatus.Text = "Running " & argFile
        txtSpaceAvailable.Text = (Val(txtSpaceAvailable.Tag) - argSize).ToString
    End Sub

    Private Sub m_PubTiles_PubProcessComplete(argCancelled As Boolean) Handles m_PubTiles.PubProcessComplete
        butPublishTiles.Enabled = True

        If Not argCancelled Then
            txtTileStatus.Text = "Process Complete"
        Else
            txtTileStatus.Text = "Process Cancelled"
        End If

        ' The final figure uses the same base minus CurSize, and the same CurSize is then passed
        ' to UpdateUserSpace for the account record.
        txtSpaceAvailable.Text = (Val(txtSpaceAvailable.Tag) - m_PubTiles.CurSize).ToString
        g_Blob.UpdateUserSpace(m_PubTiles.CurSize)

    End Sub


    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Dim intItm As Integer

        For intItm = 0 To CheckedListBox1.Items.Count - 1
            CheckedListBox1.SetItemChecked(intItm, True)
        Next
    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        Dim intItm As Integer

        For intItm = 0 To CheckedListBox1.Items.Count - 1
            CheckedListBox1.SetItemChecked(intItm, False)
        Next
    End Sub

    Private Sub m_PubTiles_PubProgressPCT(argPCT As Integer) Handles m_PubTiles.PubProgressPCT
        ' The percentage argument is ignored; the status comes from m_PubTiles' current file and
        ' size.
        UpdateTileStatus(m_PubTiles.CurFile, m_PubTiles.CurSize)
    End Sub

    ''' <summary>
    ''' Runs the same local scan as publishing, but only reports the count and byte total,
    ''' unformatted.
    ''' </summary>
    Private Sub butProperties_Click(sender As System.Object, e As System.EventArgs) Handles butProperties.Click
        Dim intCount As Integer
        Dim dblSize As Double
        Try
            Dim strRoot As String
            Dim strDirs() As String
            Dim strLevels() As String
            Dim strLevel As String
            Dim strFiles() As String
            Dim strFile As String
            Dim info As System.IO.FileInfo
            Dim ex As Exception

            ShowWorkingGo(True, "Get checked properties...")
            Application.DoEvents()

            strRoot = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
            strRoot &= "\GeoSync Go\Cache\" & cboCachedMaps.Text

            For Each item In CheckedListBox1.CheckedItems
                If (System.IO.Directory.Exists(strRoot & "\" & item.trimstart("0"))) Then
                    strDirs = System.IO.Directory.GetDirectories(strRoot & "\" & item.trimstart("0"))
                    For Each strLevel In strDirs
                        strFiles = System.IO.Directory.GetFiles(strLevel)
                        For Each strFile In strFiles
                            intCount += 1
                            info = New System.IO.FileInfo(strFile)
                            dblSize += info.Length
                            info = Nothing
                        Next
                    Next
                End If
                System.GC.Collect()
            Next
        Catch ex As Exception

        End Try
        ShowWorkingGo(False, "")

        ShowMessageGo(False, "Count = " & intCount.ToString & vbCrLf & "Size = " & dblSize.ToString)
    End Sub

    Private Sub cboCloudMaps_DropDown(sender As System.Object, e As System.EventArgs) Handles cboCloudMaps.DropDown
        Try
            Dim strDirs As List(Of String)
            Dim strDir As String

            cboCloudMaps.Items.Clear()

            ' Folder names under the "tile" prefix are listed; "%20" is turned back into spaces,
            ' and that decoded name is what the selection handler puts into its prefix.
            strDirs = g_Blob.QueryBlobsFoldersPub("tile")
            For Each strDir In strDirs
                strDir = strDir.Replace("%20", " ") 'spaces are a little funky
                cboCloudMaps.Items.Add(strDir)
            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cboCloudMaps_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboCloudMaps.SelectedIndexChanged
        Try
            Dim strRoot As String
            Dim strDirs As List(Of String)
            Dim strDir As String

            CheckedListBox2.Items.Clear()

            ' Levels under "tile/<map>" are padded to two digits. Unlike the local list, there is
            ' no numeric filter here, so any folder name is added.
            strRoot = "tile/" & cboCloudMaps.SelectedItem
            strDirs = g_Blob.QueryBlobsFoldersPub(strRoot)
            For Each strDir In strDirs
                strDir = strDir.PadLeft(2, "0")
                CheckedListBox2.Items.Add(strDir)
            Next
        Catch ex As Exception

        End Try
    End Sub


    Private Sub chkAll2_Click(sender As System.Object, e As System.EventArgs) Handles chkAll2.Click
        Dim intItm As Integer

        For intItm = 0 To CheckedListBox2.Items.Count - 1
            CheckedListBox2.SetItemChecked(intItm, True)
        Next
    End Sub

    Private Sub butUnchkall2_Click(sender As System.Object, e As System.EventArgs) Handles butUnchkall2.Click
        Dim intItm As Integer

        For intItm = 0 To CheckedListBox2.Items.Count - 1
            CheckedListBox2.SetItemChecked(intItm, False)
        Next
    End Sub

    Private Sub butProperties2_Click(sender As System.Object, e As System.EventArgs) Handles butProperties2.Click
        Dim intCount As Integer
        Dim dblSize As Double
        Try
            Dim strRoot As String
            Dim strDirs As List(Of String)
            Dim strDir As String
            Dim lstBlobs As List(Of GoCloudBlob)
            Dim oBlob As GoCloudBlob
            Dim ex As Exception

            Cursor = Cursors.WaitCursor
            ShowWorkingGo(True, "Get checked properties...")
            Application.DoEvents()

            ' For each checked level, its subfolders are listed, then the blobs under each
            ' subfolder, and every blob's Properties.Length is summed. Any error stops the loop
            ' but still reports the partial totals.
            strRoot = "tile/" & cboCloudMaps.Text
            For Each item In CheckedListBox2.CheckedItems
                strDirs = g_Blob.QueryBlobsFoldersPub(strRoot & "/" & item.trimstart("0"))
                For Each strDir In strDirs
                    lstBlobs = g_Blob.QueryBlobsPub(strRoot & "/" & item.trimstart("0") & "/" & strDir)
                    For Each oBlob In lstBlobs
                        intCount += 1
                        dblSize += oBlob.Blob.Properties.Length
                    Next
                Next
                System.GC.Collect()
            Next
        Catch ex As Exception

        End Try
        Cursor = Cursors.Default
        ShowWorkingGo(False, "")
        ShowMessageGo(False, "Count = " & intCount.ToString & vbCrLf & "Size = " & dblSize.ToString)
    End Sub

End Class
