Imports System.IO

''' <summary>
''' The dashboard's settings, which frmDashboard's Set... members fill from 002's own globals, and
''' the file helpers clsCN uses.
''' </summary>
Friend Module modDashboard
    Friend g_ServerName As String = ""
    Friend g_RootWebIDPath As String = ""
    Friend g_WebID As String = ""
    Friend g_CWUser As String = ""
    Friend g_CWPwd As String = ""
    Friend g_IxtaVikType As String = ""

    ''' <summary>
    ''' Splits fName at its last backslash: ReturnPath keeps the backslash, ReturnName is what
    ''' follows it. A name with no backslash leaves both as they were.
    ''' </summary>
    Friend Sub GetFileName(ByVal fName As String, ByRef ReturnName As String, ByRef ReturnPath As String)
        Dim intI As Integer
        Try
            For intI = Len(fName) To 1 Step -1
                If Mid(fName, intI, 1) = "\" Then
                    ReturnName = Mid(fName, intI + 1)
                    ReturnPath = fName.Substring(0, intI)
                    Exit For
                End If
            Next intI
        Catch ex As Exception
            Debug.WriteLine(ex.Message)
        End Try
    End Sub

    Friend Function CreateFolder(ByVal argPath As String) As Boolean
        Try
            Directory.CreateDirectory(argPath)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

End Module
