' Sets up the form's starting state and remembers the user's chosen folders between runs. The
' constructor creates a documents folder and its temp subfolder under the user's Personal folder,
' copies both paths and the form into shared globals, fills the export path lists and sets the
' first control values. Load then restores six saved folder paths. SetDefaultPath and
' GetDefaultPath use the same six names and the same setting keys, so a folder picked in one run
' reappears in the next.
Option Explicit On
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Dim m_GPSFolder As String = ""
    Dim m_GISFolder As String = ""

    Dim WithEvents m_FTools As New clsFileTools
    Dim m_Docs As String = ""

    Private WithEvents m_SHP As New clsExportShapeFile

    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    '========================================================================
    Public Sub SetPromptXY(ByVal argSource As Boolean, ByVal argTarget As Boolean)
        ' Only stores the two flags in shared globals; nothing in this file reads them.
        g_PromptSourceXY = argSource
        g_PromptTargetXY = argTarget
    End Sub

    ''' <summary>
    ''' Shows a folder browser. Unless it is cancelled, the chosen path goes into the text box whose
    ''' name matches argName, ignoring case. The path is then saved under argName so GetDefaultPath
    ''' can restore it. A name that matches no case fills no box but is still saved.
    ''' </summary>
    Private Sub SetDefaultPath(ByVal argName As String)
        Dim theDialog As New FolderBrowserDialog
        Dim theResponse As System.Windows.Forms.DialogResult

        theResponse = theDialog.ShowDialog()
        ' Any result other than Cancel counts as acceptance.
        If theResponse <> System.Windows.Forms.DialogResult.Cancel Then

            Select Case argName.ToLower
                Case Is = "sourceshp" : txtSourceSHP.Text = theDialog.SelectedPath
                Case Is = "sourcemdb" : txtSourceMDB.Text = theDialog.SelectedPath
                Case Is = "sourcegdb" : txtSourceGDB.Text = theDialog.SelectedPath
                Case Is = "targetshp" : txtTargetSHP.Text = theDialog.SelectedPath
                Case Is = "targetmdb" : txtTargetMDB.Text = theDialog.SelectedPath
                Case Is = "targetgdb" : txtTargetGDB.Text = theDialog.SelectedPath
            End Select
            SaveSetting("GPS2GIS", "Folder", argName, theDialog.SelectedPath)
        End If

    End Sub

    Private Sub GetDefaultPath(ByVal argName As String)
        Dim theDefault As String = ""
        ' Returns the empty default when nothing was saved, so the box starts blank on first run.
        theDefault = GetSetting("GPS2GIS", "Folder", argName, "")

        Select Case argName.ToLower
            Case Is = "sourceshp" : txtSourceSHP.Text = theDefault
            Case Is = "sourcemdb" : txtSourceMDB.Text = theDefault
            Case Is = "sourcegdb" : txtSourceGDB.Text = theDefault
            Case Is = "targetshp" : txtTargetSHP.Text = theDefault
            Case Is = "targetmdb" : txtTargetMDB.Text = theDefault
            Case Is = "targetgdb" : txtTargetGDB.Text = theDefault
        End Select
    End Sub

    Function GetPanel1() As Panel
        Return panGPS2GIS
    End Function

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SplitContainer3.Panel1Collapsed = True

        ' These names must match the Select cases, or no text box is filled.
        GetDefaultPath("sourceshp")
        GetDefaultPath("sourcemdb")
        GetDefaultPath("sourcegdb")
        GetDefaultPath("targetshp")
        GetDefaultPath("targetmdb")
        GetDefaultPath("targetgdb")

    End Sub

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        g_Form = Me
        ' The base folder is created before its temp subfolder.
        CreateFolder(Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\" & "GeoSync Go")

        m_Docs = Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\" & "GeoSync Go"
        CreateFolder(m_Docs & "\temp")
        g_Docs = m_Docs
        g_DocsTemp = m_Docs & "\temp"

        ' These combo boxes must already hold items, since setting SelectedIndex beyond the list
        ' throws.
        ComboBox1.SelectedIndex = 0
        ComboBox2.SelectedIndex = 0

        ' Both path lists get the same shape file and CSV export folders.
        AddtoComboBox(Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\" & "GeoSync Go\Export\ShapeFiles", txtGPSExport)
        AddtoComboBox(Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\" & "GeoSync Go\Export\CSV", txtGPSExport)

        AddtoComboBox(Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\" & "GeoSync Go\Export\ShapeFiles", txtGISFolder)
        AddtoComboBox(Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\" & "GeoSync Go\Export\CSV", txtGISFolder)

        cboAppendOptions.SelectedIndex = 0
        ' Preselects the second entry and disables the box so it cannot be changed.
        cboDupMUIDG.SelectedIndex = 1
        cboDupMUIDG.Enabled = False

        pBarMain.Visible = False

        butSaveLookup.Enabled = False
        butOpenLookup.Enabled = False

    End Sub

End Class
