Imports System.IO

''' <summary>
''' Imports the media a field device brought back: every file under FieldFolder (the device's
''' "&lt;project&gt;\media" folder, one subfolder per feature) is copied to the same place under
''' MasterFolder (the master media folder). Media already in the master folder is left as it is,
''' so only new media is added. The copy runs on a background worker: ProgressPCT reports it and
''' ProcessComplete ends it (on the caller's thread when started from a form).
''' </summary>
Friend Class clsImportMedia

    Friend Event ProcessComplete()
    Friend Event ProgressPCT(ByVal argPCT As Integer, ByVal argVisible As Boolean)

    Private WithEvents m_Worker As New System.ComponentModel.BackgroundWorker
    Private m_MasterFolder As String = ""
    Private m_FieldFolder As String = ""

    Public Sub New()
        m_Worker.WorkerReportsProgress = True
    End Sub

    Friend Property MasterFolder() As String
        Get
            Return m_MasterFolder
        End Get
        Set(ByVal value As String)
            m_MasterFolder = value
        End Set
    End Property

    Friend Property FieldFolder() As String
        Get
            Return m_FieldFolder
        End Get
        Set(ByVal value As String)
            m_FieldFolder = value
        End Set
    End Property

    ''' <summary>Starts the import; a second call while one runs is ignored.</summary>
    Friend Sub ImportMedia()
        If m_Worker.IsBusy Then Exit Sub
        RaiseEvent ProgressPCT(0, True)
        m_Worker.RunWorkerAsync(New String() {m_FieldFolder, m_MasterFolder})
    End Sub

    Private Sub m_Worker_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles m_Worker.DoWork
        Dim folders() As String = DirectCast(e.Argument, String())
        If folders(0) = "" Or folders(1) = "" Then Exit Sub
        If Not Directory.Exists(folders(0)) Then Exit Sub
        Dim total As Integer = Directory.GetFiles(folders(0), "*", SearchOption.AllDirectories).Length
        Dim done As Integer = 0
        CopyNewFiles(folders(0), folders(1), total, done)
    End Sub

    ''' <summary>Copies the files of one folder that the target lacks, then its subfolders.</summary>
    Private Sub CopyNewFiles(ByVal argFrom As String, ByVal argTo As String, ByVal argTotal As Integer, ByRef argDone As Integer)
        CreateFolder(argTo)
        For Each sFile As String In Directory.GetFiles(argFrom)
            Dim sTarget As String = Path.Combine(argTo, Path.GetFileName(sFile))
            Try
                If Not File.Exists(sTarget) Then File.Copy(sFile, sTarget)
            Catch ex As Exception

            End Try
            argDone += 1
            m_Worker.ReportProgress(CInt(argDone / argTotal * 100))
        Next
        For Each sFolder As String In Directory.GetDirectories(argFrom)
            CopyNewFiles(sFolder, Path.Combine(argTo, Path.GetFileName(sFolder)), argTotal, argDone)
        Next
    End Sub

    Private Sub m_Worker_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles m_Worker.ProgressChanged
        RaiseEvent ProgressPCT(e.ProgressPercentage, True)
    End Sub

    Private Sub m_Worker_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles m_Worker.RunWorkerCompleted
        RaiseEvent ProgressPCT(0, False)
        RaiseEvent ProcessComplete()
    End Sub

End Class
