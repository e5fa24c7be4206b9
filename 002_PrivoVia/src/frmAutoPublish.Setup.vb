' Sets up the auto-publish form and its tracking state. The constructor chooses the projects to
' show: all of the user's projects for a manager, otherwise only the current project. It also
' creates the per-layer history table and configures the timers. BuildTree scans each project's
' GeoSearchLayers folder into a checkable tree, with preselection taken from saved preference
' files and layer metadata. The security checks read restriction entries from the user's
' pipe-delimited settings, and CheckLastUpdate uses the history table to decide whether a layer
' changed since it was last seen.
Imports System.ComponentModel

Partial Public Class frmAutoPublish
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' m_Timer ticks every 10 seconds from construction; m_PubTimer is given a 60-second interval
	''' here but is not enabled here.
	''' </summary>
	Private WithEvents m_Timer As New System.Windows.Forms.Timer()
	Private WithEvents m_PubTimer As New System.Windows.Forms.Timer()
	Private WithEvents m_PubWorker As New BackgroundWorker()

	Private m_PubList As New List(Of String)
	Private m_PubList2 As New List(Of String)
	Private m_PubRunning As Boolean = False

	Private WithEvents m_PubTiles As New clsCacheTiles()
	Private WithEvents m_DeleteTiles As New clsCacheTiles()
	Private m_File As String = g_RootWebIDPath & "\GeoSearchLayers\GeoSyncGO.search.xml"
	''' <summary>
	''' While True, CheckLastUpdate returns True before recording anything, so every layer counts as
	''' changed.
	''' </summary>
	Private m_PublishRunOnce As Boolean = True

#Region "Events"
	''' <summary>
	''' Returns True when no "publishsecurity" entry exists or Settings is Nothing, True when an
	''' entry matches this machine, and False when entries exist but none match or parsing throws.
	''' For example, machine PC1 with device DEV9 matches only "publishsecurity=pc1.dev9", compared
	''' in lowercase. The checkbox and textbox end up showing the last restriction entry read before
	''' the loop stops.
	''' </summary>
	Private Function CheckPublishingSecurity() As Boolean
		Try
			Dim foo As String = "publishsecurity=" & My.Computer.Name.ToLower & "." & g_DeviceID.ToLower
			Dim v() As String = Nothing
			' Starts True, meaning unrestricted, and becomes False as soon as any restriction
			' entry is seen.
			Dim found As Boolean = True
			Me.chkRestrictPublishing.Checked = False
			Me.txtRestrictPublishing.Text = ""
			If g_Blob.GoUser.Settings IsNot Nothing Then
				For Each t As String In g_Blob.GoUser.Settings.Split(CChar("|"))
					If t.ToLower.StartsWith("publishsecurity") Then
						found = False
						v = t.Split(CChar("="))
						' An entry without "=" makes v(1) throw, which the Catch turns into False.
						Me.txtRestrictPublishing.Text = v(1)
						Me.chkRestrictPublishing.Checked = True
						If t.ToLower = foo Then Return True
					End If
				Next
				Return found
			End If
			Return True
		Catch ex As Exception
			Return False
		End Try
	End Function

	''' <summary>
	''' Same rules as CheckPublishingSecurity, applied to "processsecurity" entries and the
	''' process-restriction controls.
	''' </summary>
	Private Function CheckProcessSecurity() As Boolean
		Try
			Dim foo As String = "processsecurity=" & My.Computer.Name.ToLower & "." & g_DeviceID.ToLower
			Dim v() As String = Nothing
			Dim found As Boolean = True
			Me.chkRestrictProcesses.Checked = False
			Me.txtRestrictProcesses.Text = ""
			If g_Blob.GoUser.Settings IsNot Nothing Then
				For Each t As String In g_Blob.GoUser.Settings.Split(CChar("|"))
					If t.ToLower.StartsWith("processsecurity") Then
						found = False
						v = t.Split(CChar("="))
						Me.txtRestrictProcesses.Text = v(1)
						Me.chkRestrictProcesses.Checked = True
						If t.ToLower = foo Then Return True
					End If
				Next
				Return found
			End If
			Return True
		Catch ex As Exception
			Return False
		End Try
	End Function

	Private Sub BuildTree()
		Dim strLayers As String = ""
		Dim strSearch As String = ""
		Dim strWhatUID As String = ""
		Try
			' Managers load preferences keyed by the user's GoUID and others by the project's;
			' that UID also picks the data folder used below. A read failure leaves the strings
			' empty, so no file-based preselection happens.
			If g_IsManager Then
				If System.IO.File.Exists(CheckforSlash(g_RootData) & "common\Preferences\" & g_Blob.GoUser.GoUID & "_Publishing1.txt") Then strLayers = System.IO.File.ReadAllText(CheckforSlash(g_RootData) & "common\Preferences\" & g_Blob.GoUser.GoUID & "_Publishing1.txt")
				If System.IO.File.Exists(CheckforSlash(g_RootData) & "common\Preferences\" & g_Blob.GoUser.GoUID & "_Publishing2.txt") Then strSearch = System.IO.File.ReadAllText(CheckforSlash(g_RootData) & "common\Preferences\" & g_Blob.GoUser.GoUID & "_Publishing2.txt")
				strWhatUID = g_Blob.GoUser.GoUID
			Else

				If System.IO.File.Exists(CheckforSlash(g_RootData) & "common\Preferences\" & g_GoProject.GoUID & "_Publishing1.txt") Then strLayers = System.IO.File.ReadAllText(CheckforSlash(g_RootData) & "common\Preferences\" & g_GoProject.GoUID & "_Publishing1.txt")
				If System.IO.File.Exists(CheckforSlash(g_RootData) & "common\Preferences\" & g_GoProject.GoUID & "_Publishing2.txt") Then strSearch = System.IO.File.ReadAllText(CheckforSlash(g_RootData) & "common\Preferences\" & g_GoProject.GoUID & "_Publishing2.txt")
				strWhatUID = g_GoProject.GoUID
			End If
		Catch ex As Exception
		End Try
		Try
			Dim foundOdbc1 As Boolean = False
			Me.TreeView1.Nodes.Clear()
			Me.ListView2.Items.Clear()
			Me.ListView2.Tag = Nothing
			Me.butPublishLayer.Enabled = False
			Me.TreeView1.CheckBoxes = True
			Me.TreeView1.FullRowSelect = True
			Me.TreeView1.HideSelection = False
			Dim basicRoot As TreeNode = Me.TreeView1.Nodes.Add("Basic Layers")
			Dim workflowRoot As TreeNode = Me.TreeView1.Nodes.Add("Workflow Layers")
			Dim strKey As String = ""
			' Each project whose folder exists gets a node under both roots; Name holds the folder
			' path and Tag holds the project entity.
			For Each pj In m_Projects
				Dim strPath As String = CheckforSlash(g_RootData) & "GsGo\" & strWhatUID & "\" & pj.GoProjectID & "\GeoSearchLayers"
				If System.IO.Directory.Exists(strPath) Then
					Dim workflowProject As TreeNode
					workflowProject = workflowRoot.Nodes.Add(pj.Description)
					workflowProject.Name = strPath
					workflowProject.Tag = pj
					Dim basicProject As TreeNode
					basicProject = basicRoot.Nodes.Add(pj.Description)
					basicProject.Name = strPath
					basicProject.Tag = pj
					For Each foo In System.IO.Directory.GetFiles(strPath)
						Try
						Dim f As New IO.FileInfo(foo)
						Dim strPrefix As String
						Dim strName As String
						GetFileName(foo, strPrefix, strName)
						Dim tree As TreeNode = Nothing
						Dim tree1 As TreeNode = Nothing
						' A .gse.xml layer file goes to the workflow tree only if
						' CheckValidODBCConnection accepts its dataset; otherwise it goes to the
						' basic tree. Sizes use decimal megabytes, so 2,500,000 bytes shows as
						' "2.50 MB".
						If strPrefix.ToLower.EndsWith(".gse.xml") Then
							Dim ds As New DataSet
							ds.ReadXml(foo, XmlReadMode.ReadSchema)
							If ds.Tables.Count > 0 Then
								If CheckValidODBCConnection(ds, foundOdbc1) Then
									Dim strUID As String = ""
									If DataTableColumnExists(ds.Tables(1), "Workflowid") Then strUID = ds.Tables(1).Rows(0).Item("workflowid")
									tree = workflowProject.Nodes.Add(strPrefix & "(" & strUID & ", " & Format((f.Length) / (1000 * 1000), "0.00 MB") & " )")
									tree.Name = foo
									' The preference text is matched as a case-insensitive
									' substring against "projectid|fullpath". A second try
									' replaces the current Documents folder with "..." so saved
									' relative-style entries also match. The node Name keeps the
									' unaltered path because it was set first.
									strKey = pj.GoProjectID.ToLower & "|" & foo
									If strLayers.ToLower.Contains(strKey.ToLower) Then
										tree.Checked = True
									Else
										foo = foo.ToLower.Replace(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments).ToLower, "...")
										strKey = pj.GoProjectID.ToLower & "|" & foo
										If strLayers.ToLower.Contains(strKey.ToLower) Then
											tree.Checked = True
										End If
									End If
									' When no saved preference selected the layer, an AutoPublish
									' value of 1 in the file's second table checks it.
									If tree.Checked = False Then
										If DataTableColumnExists(ds.Tables(1), "AutoPublish") Then
											If ds.Tables(1).Rows(0).Item("AutoPublish") = 1 Then
												tree.Checked = True
											Else
												tree.Checked = False
											End If
										End If
									End If
								Else
									' These fixed report and snapshot files are never listed as
									' basic layers.
									Select Case f.Name.ToLower
										Case "my reports.gse.xml", "geo snap.gse.xml", "geosnap.gse.xml"
										Case Else
											tree1 = basicProject.Nodes.Add(strPrefix & "(" & Format((f.Length) / (1000 * 1000), "0.00 MB") & " )")
											tree1.Name = foo
											strKey = pj.GoProjectID.ToLower & "|" & foo
											If strSearch.ToLower.Contains(strKey.ToLower) Then
												tree1.Checked = True
											Else
												foo = foo.ToLower.Replace(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments).ToLower, "...")
												strKey = pj.GoProjectID.ToLower & "|" & foo
												If strSearch.ToLower.Contains(strKey.ToLower) Then
													tree1.Checked = True
												End If
											End If
									End Select
								End If
							End If

						End If
						' Address search and search.xml files are listed without being read, and
						' only the exact full-path key is checked, with no "..." variant.
						If strPrefix.ToLower.EndsWith("addressgeosearch.gse") Then
							tree1 = basicProject.Nodes.Add(strPrefix)
							tree1.Name = foo
							strKey = pj.GoProjectID.ToLower & "|" & foo
							If strSearch.ToLower.Contains(strKey.ToLower) Then
								tree1.Checked = True
							End If
						End If
						If strPrefix.ToLower.EndsWith("search.xml") Then
							tree1 = basicProject.Nodes.Add(strPrefix)
							tree1.Name = foo
							strKey = pj.GoProjectID.ToLower & "|" & foo
							If strSearch.ToLower.Contains(strKey.ToLower) Then
								tree1.Checked = True
							End If
						End If
						Catch exFile As Exception
							Debug.WriteLine(exFile.Message)
						End Try
					Next

				End If
			Next

			' Roll-up: a project node is checked when any child is checked, and a root is checked
			' when any of its projects is.
			Dim iA As Integer = 0
			workflowRoot.Checked = False
			basicRoot.Checked = False
			For Each r1 As Windows.Forms.TreeNode In workflowRoot.Nodes
				iA = 0
				For Each r2 As Windows.Forms.TreeNode In r1.Nodes
					If r2.Checked Then
						iA += 1
					End If
				Next
				If iA = 0 Then
					r1.Checked = False
				Else
					r1.Checked = True
					workflowRoot.Checked = True
				End If
			Next
			iA = 0
			For Each r1 As Windows.Forms.TreeNode In basicRoot.Nodes
				iA = 0
				For Each r2 As Windows.Forms.TreeNode In r1.Nodes
					If r2.Checked Then
						iA += 1
					End If
				Next
				If iA = 0 Then
					r1.Checked = False
				Else
					r1.Checked = True
					basicRoot.Checked = True
				End If
			Next

			' Workflow layers are fully expanded, while basic layers show only project level.
			workflowRoot.ExpandAll()
			basicRoot.Expand()
		Catch ex As Exception
			Debug.WriteLine(ex.Message)
		End Try
	End Sub

	Public Sub New()
		InitializeComponent()
		' Shows the computer.device identity that the security checks compare against, in
		' lowercase.
		Me.txtThisComputer.Text = My.Computer.Name & "." & g_DeviceID
		If g_IsManager Then
			m_Projects = g_Blob.QueryGoProjects(True)
			Me.labelDescription.Text = g_Blob.GoUser.Description
			Me.labelGoUID.Text = g_Blob.GoUser.GoUID
		Else
			m_Projects = New List(Of GeoSyncGo.GoProjectEntity)
			m_Projects.Add(g_GoProject)
			Me.labelDescription.Text = g_GoProject.Description
			Me.labelGoUID.Text = g_GoProject.GoUID

		End If

		' Holds one row per layer for CheckLastUpdate. MaxUpdate is stored as a string and
		' converted with CDate only when compared.
		m_DTLast = New DataTable
		With m_DTLast
			.Columns.Add("Layer", GetType(String))
			.Columns.Add("MaxUpdate", GetType(String))
			.Columns.Add("LastCount", GetType(Integer))
		End With

		m_Timer.Interval = 10000
		m_Timer.Enabled = True

		m_PubTimer.Interval = (60000)
		m_PubWorker.WorkerSupportsCancellation = True
	End Sub

	''' <summary>
	''' Returns True for an unseen layer (adding a row), or when the date is newer or the count
	''' differs, and False otherwise. The stored values are overwritten either way. For example, a
	''' stored count of 40 and an incoming 41 with the same date returns True; a repeat call with 41
	''' then returns False.
	''' </summary>
	Private Function CheckLastUpdate(ByVal argLayer As String, ByVal argLastDate As String, ByVal argLastCount As Integer) As Boolean
		If m_PublishRunOnce Then Return True
		Try
			For Each DR As DataRow In m_DTLast.Rows
				If DR.Item("layer").ToString.ToLower = argLayer.ToLower Then
					If CDate(DR.Item("maxupdate")) < CDate(argLastDate) Or argLastCount <> DR.Item("lastcount") Then
						DR.Item("maxupdate") = argLastDate
						DR.Item("lastcount") = argLastCount
						DR.AcceptChanges()
						Return True
					Else
						DR.Item("maxupdate") = argLastDate
						DR.Item("lastcount") = argLastCount
						DR.AcceptChanges()
						Return False
					End If
				End If
			Next
			Dim dr2 As DataRow = m_DTLast.Rows.Add()
			dr2.Item("layer") = argLayer
			dr2.Item("maxupdate") = argLastDate
			dr2.Item("lastcount") = argLastCount
			dr2.AcceptChanges()
		Catch ex As Exception
		End Try
		Return True
	End Function

#End Region
End Class
