Imports System.Data.OleDb
Imports System.IO
Imports System.Data.SQLite
Imports ICSharpCode.SharpZipLib.Zip
Imports System.Text
Imports System.Web
Imports PrivoVia.GeoSyncGo
Imports System.Security.Cryptography
Imports System.Threading
Imports GMap.NET.WindowsForms
Imports GMap.NET
Imports System.Web.Services.Protocols


Partial Module modGeoSyncGo

    ''' <summary>
    ''' When True, the module treats local folders as part of synchronization; nothing in this
    ''' module reads it.
    ''' </summary>
    Friend SyncLocalFolders As Boolean = False
    Friend g_CopyFile As String = Nothing

    Friend g_LayerActive As New PrivoVia.clsLayer
    Friend g_LayerRef As New PrivoVia.clsLayer
    ''' <summary>
    ''' Encryption key that CheckValidODBCConnection and CheckforLinkID pass to Decrypt to recover
    ''' stored connection strings; Encrypt and Decrypt use only its first 8 characters.
    ''' </summary>
    Friend g_EncKey As String = "CHANGEME"

    Friend g_GoAccountDB As String = "DSN=GsGo;uid=ixtavik;pwd=<password>;"

    Friend g_GoIxtaVikType As String = ""
    Friend g_MapButton As String = ""

    Friend g_UseTouch As Boolean = False

    ''' <summary>
    ''' Rebuilt from scratch by ReadChangeList; each entry pairs a report MUID with a feature MUID.
    ''' </summary>
    Friend g_ChangeList As New List(Of ChangeList)

    Friend g_ServerName As String = ""
    Friend g_CWUser As String = ""
    Friend g_CWPwd As String = ""
    Friend g_InitialLoad As Boolean = False

    'Note coming from other forms ever going to switch project with GPSToGIS.
    Friend g_SharedProject As Boolean = False

    ' remote support instance to allow background thread check.  
    Friend g_SupportObj As SupportObject = New SupportObject

    Friend g_FMonitor As frmAutoODBCUpdate = Nothing
    Friend g_FPublish As frmAutoPublish = Nothing
    Friend g_GPSScreen As clsScreen1 = Nothing

    Friend g_IsSupport As Boolean = False
    Friend g_IsAdminUser As Boolean = False
    Friend g_IsManager As Boolean = False

    Friend g_DeviceID As String = ""

    Friend g_GoUser As GoUser = Nothing
    Friend g_ProjectLogin As Boolean = False
    Friend g_ProjectLoginID As String = ""
    Friend g_MaxLastUpdated As String
    Friend g_MaxLastCount As Integer

    ' Sync911 path not tied to blob storage used to store temp file during attach.
    Friend g_911Path As String = ""

    Friend g_UnitedSystems As Boolean = False

    Friend g_Web As PrivoVia.XgGsService.Service1 = New PrivoVia.XgGsService.Service1

    Friend g_GoAccount As String = ""
    Friend WithEvents g_Blob As GeoSyncGo.GsGoBlobService

    Friend WithEvents g_BlobSupport As GeoSyncGo.GsGoBlobService = Nothing

    Friend g_SupportDevice As GeoSyncGo.GoPDeviceEntity = Nothing
    Friend g_GoProject As GeoSyncGo.GoProjectEntity = Nothing
    ''' <summary>
    ''' Filled by SetEMEventID and returned to defaults by ResetEMSettings; the code assigns its
    ''' fields directly on this module-level value.
    ''' </summary>
    Friend g_EM As EMSettings

    Friend g_ODBCList As New List(Of ODBCConnection)

    Friend g_IsValidODBCLayer As Boolean = False
    Friend g_AllowODBCEdit As Boolean = False
    Friend g_AllowXMLEdit As Boolean = False

    'Used as a flag to default local to write change log when editing features outside of changelist.  0 when odbc sync, 1 when setting relates.
    Friend g_Relates As String = ""
    ''' <summary>
    ''' CheckValidODBCConnection runs its probe query only when this is True; otherwise it reports
    ''' the connection invalid.
    ''' </summary>
    Friend g_DatabaseConnected As Boolean = False

    Friend g_DSAccount As DataSet = Nothing

    ' special project code for this project
    Friend g_GoPlan As String = ""
    Friend g_GoAppType As String = "GoAppManager"

    Friend g_Tree As TreeView = Nothing
    Friend g_Form As Form1 = Nothing
    Friend g_Form2 As frmDesktop = Nothing
    Friend g_MapForm As frmMap = Nothing
    Friend g_Grid As frmGrid = Nothing

    Friend g_MediaLog As DataSet = Nothing

    Friend g_LyGroupsOn As Boolean = False
    Friend g_FilterPolygon As GMapPolygon = Nothing

    Friend g_RootData As String = "c:\_XgPersonalLayers\GeoSyncGo"

    ''' <summary>
    ''' Base location used by ReadChangeList to find changelist.txt and by CheckforLinkID to find
    ''' the GeoSearchLayers folder.
    ''' </summary>
    Friend g_RootWebIDPath As String = ""
    Friend g_RootMediaMapFolder As String = ""
    Friend g_RootMediaRepFolder As String = ""
    Friend g_RootMediaRepMFolder As String = ""

    Friend g_MapDSFile As String = Nothing

    Friend g_LastErrorMsg As String = ""
    Private mvarPassword As String = ""
    Friend g_MS4 As clsMS4 = New clsMS4
    Friend g_LinkObject As LinkObject = New LinkObject
    Friend g_BitMap As Drawing.Bitmap
    Friend g_BitMapMeasure As Drawing.Bitmap
    Friend g_RadiusOn As Boolean = False
    ''' <summary>
    ''' g_UnitLat and g_UnitLng hold pixels per distance unit along the map's vertical and
    ''' horizontal axes, and UpdateUnitLatLng recomputes them from the current view.
    ''' </summary>
    Friend g_RadiusR As GMap.NET.RectLatLng
    Friend g_Radius As Double = 0
    Friend g_UnitLat As Double = 0
    Friend g_UnitLng As Double = 0
#Region "See Through"

    ''' <summary>
    ''' Win32 declarations for reading window contents; GetWindowDC and GetWindow take window
    ''' handles as Integer, while ReleaseDC and BitBlt take IntPtr.
    ''' </summary>
    Public Declare Function GetWindowDC _
            Lib "user32" (ByVal hwnd As Integer) As Integer

    Public Declare Function ReleaseDC _
            Lib "user32" (ByVal hWnd As IntPtr, ByVal hDC As IntPtr) As Integer

    Public Declare Function DeleteObject _
            Lib "gdi32" (ByVal hObject As Integer) As Integer

    ''' <summary>
    ''' Command values for the wCmd argument of GetWindow below, following the Win32 GW_ constants.
    ''' </summary>
    Public Const GW_CHILD = 5
    Public Const GW_HWNDFIRST = 0
    Public Const GW_HWNDLAST = 1
    Public Const GW_HWNDNEXT = 2
    Public Const GW_HWNDPREV = 3


    Public Declare Function GetWindow Lib _
   "user32" (ByVal hwnd As Integer, _
   ByVal wCmd As Integer) As Integer

    ''' <summary>
    ''' Win32 block transfer that copies a rectangle of pixels from one device context to another,
    ''' with dwRop selecting the raster operation.
    ''' </summary>
    Declare Function BitBlt Lib "gdi32.dll" _
    (ByVal hdcDest As IntPtr,
    ByVal nXDest As Integer,
    ByVal nYDest As Integer,
    ByVal nWidth As Integer,
    ByVal nHeight As Integer,
    ByVal hdcSrc As IntPtr,
    ByVal nXSrc As Integer,
    ByVal nYSrc As Integer,
    ByVal dwRop As Integer) As Long

#End Region

    ''' <summary>
    ''' Entries in changelist.txt are comma-separated and take the form report|feature, so
    ''' "r1|f1,r2|f2" yields two entries. Any exception is swallowed, leaving whatever entries were
    ''' added before it; a missing file leaves the list empty.
    ''' </summary>
    Friend Sub ReadChangeList()
        Dim strFullName As String = Nothing
        Dim strFileName As String = Nothing
        ' Cleared first so entries from an earlier read never survive a reread.
        g_ChangeList.Clear()
        Try
            ' GetFileName fills both output strings from g_RootWebIDPath, and only strFileName is
            ' used here, as the prefix for changelist.txt.
            GetFileName(g_RootWebIDPath, strFullName, strFileName)
            If File.Exists(strFileName & "changelist.txt") Then
                Dim strList As String = File.ReadAllText(strFileName & "changelist.txt")
                Dim arr As String() = strList.Split(",")
                For Each item As String In arr
                    Dim it As String() = item.Split("|")
                    ' Only the first two pipe-separated parts are used: extra parts are ignored,
                    ' and an item with no pipe is dropped.
                    If it.Length > 1 Then
                        Dim newClist As ChangeList
                        newClist.reportMUID_G = it(0)
                        newClist.featureMUID_G = it(1)
                        g_ChangeList.Add(newClist)
                    End If
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Encrypts UTF-8 text with DES using the provider's default mode and padding, then returns
    ''' Base64. Decrypt reverses it only when given the same key prefix and IV. On any exception,
    ''' the exception's message is returned in place of the Base64 text.
    ''' </summary>
    Friend Function Encrypt(ByVal strText As String,
            ByVal strEncrKey As String) As String
        'http://msdn.microsoft.com/en-us/library/53w0ab9f%28v=vs.71%29.aspx
        Dim byKey() As Byte = {}
        ' Decrypt uses the same IV, and the two must match for a value to round-trip.
        Dim IV() As Byte = {&H12, &H34, &H56, &H78, &H90, &HAB, &HCD, &HEF}

        Try
            ' Left takes up to 8 characters, but DES needs exactly 8 key bytes. A key shorter than
            ' 8 characters, or one whose characters encode to more than 8 UTF-8 bytes, makes
            ' CreateEncryptor throw.
            byKey = System.Text.Encoding.UTF8.GetBytes(Left(strEncrKey, 8))
            Dim InputByteArray() As Byte = System.Text.Encoding.UTF8.GetBytes(strText)
            Dim des As New System.Security.Cryptography.DESCryptoServiceProvider()
            Dim ms As New System.IO.MemoryStream()
            Dim cs As New System.Security.Cryptography.CryptoStream(ms, des.CreateEncryptor(byKey, IV), System.Security.Cryptography.CryptoStreamMode.Write)
            cs.Write(InputByteArray, 0, InputByteArray.Length)
            ' Writes the final padded block into ms; without it the last partial block would be
            ' missing from the output.
            cs.FlushFinalBlock()
            Return Convert.ToBase64String(ms.ToArray)
        Catch ex As Exception
            Return ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Reverses Encrypt: decodes the Base64, decrypts with DES using the first 8 key characters and
    ''' the shared IV, and decodes the result as UTF-8. Bad Base64, a wrong key that breaks the
    ''' padding, or a short key all return "". Callers such as CheckValidODBCConnection then reject
    ''' the short result.
    ''' </summary>
    Friend Function Decrypt(ByVal strText As String, ByVal sDecrKey As String) As String
        Dim byKey() As Byte = {}
        Dim IV() As Byte = {&H12, &H34, &H56, &H78, &H90, &HAB, &HCD, &HEF}
        Dim inputByteArray(strText.Length) As Byte

        Try
            byKey = System.Text.Encoding.UTF8.GetBytes(Left(sDecrKey, 8))
            Dim des As New System.Security.Cryptography.DESCryptoServiceProvider()
            inputByteArray = Convert.FromBase64String(strText)
            Dim ms As New System.IO.MemoryStream()
            Dim cs As New System.Security.Cryptography.CryptoStream(ms, des.CreateDecryptor(byKey, IV), System.Security.Cryptography.CryptoStreamMode.Write)
            cs.Write(inputByteArray, 0, inputByteArray.Length)
            cs.FlushFinalBlock()
            Dim encoding As System.Text.Encoding = System.Text.Encoding.UTF8
            Return encoding.GetString(ms.ToArray)
        Catch e As Exception
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Selects "no layer" in whichever UI is running. Without Form1, it calls frmMap's layer
    ''' handler as though the first dropdown item were clicked. Otherwise it selects the first root
    ''' node of the layer tree whose text is "none", ignoring case. Child nodes are not searched,
    ''' and if no node matches, the selection stays unchanged.
    ''' </summary>
    Friend Sub SetLayertoNone()
        Try
            If g_Form Is Nothing Then
                g_MapForm.LayerClick(g_MapForm.butLayers.DropDownItems(0), New EventArgs)
            Else
                For Each nd As TreeNode In g_Form.treeLayers.Nodes
                    If nd.Text.ToLower = "none" Then
                        g_Form.treeLayers.SelectedNode = nd
                        Exit For
                    End If
                Next
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Sends the prompt to Form1 when it exists and otherwise to frmDesktop; ShowWorkingGo and
    ''' ShowWaitCursor follow the same routing. At least one of g_Form or g_Form2 must therefore be
    ''' set before these are called.
    ''' </summary>
    Friend Function ShowMessageGo(ByVal argYesNo As Boolean, ByVal argMessage As String) As Boolean
        If g_Form Is Nothing Then
            Return g_Form2.ShowMessage2(argYesNo, argMessage)
        Else
            Return g_Form.ShowMessage2(argYesNo, argMessage)
        End If
    End Function

    Friend Sub ShowWorkingGo(ByVal argTrue As Boolean, Optional ByVal argMessage As String = "")
        If g_Form Is Nothing Then
            g_Form2.ShowWorking(argTrue, argMessage)
        Else
            g_Form.ShowWorking(argTrue, argMessage)
        End If
    End Sub

    Friend Sub ShowWaitCursor(ByVal argTrue As Boolean)
        If g_Form Is Nothing Then
            If argTrue = True Then
                g_Form2.Cursor = Cursors.WaitCursor
            Else
                g_Form2.Cursor = Cursors.Default
            End If
        Else
            If argTrue = True Then
                g_Form.Cursor = Cursors.WaitCursor
            Else
                g_Form.Cursor = Cursors.Default
            End If
        End If
    End Sub

    ''' <summary>
    ''' Height in view units is measured down the left edge, holding the top-left longitude, and
    ''' width along the top edge, holding the top-left latitude. For example, a 600-pixel-tall view
    ''' spanning 3000 units gives g_UnitLat = 0.2. A zero span yields Infinity rather than an
    ''' exception, because / on Double does not throw.
    ''' </summary>
    Friend Sub UpdateUnitLatLng(ByVal argMap As GMap.NET.WindowsForms.GMapControl)

        ' Reset first so that a failure inside the Try leaves 0 rather than a stale scale.
        g_UnitLat = 0
        g_UnitLng = 0

        Try
            ' get feet from latitude
            Dim pointTL As GMap.NET.PointLatLng = argMap.CurrentViewArea.LocationTopLeft
            Dim pointBR As GMap.NET.PointLatLng = argMap.CurrentViewArea.LocationRightBottom

            Dim latFt As Double = modGeometry.GreatCircleDistance(pointTL.Lat, pointTL.Lng, pointBR.Lat, pointTL.Lng, True, True)
            Dim lngFt As Double = modGeometry.GreatCircleDistance(pointTL.Lat, pointTL.Lng, pointTL.Lat, pointBR.Lng, True, True)

            g_UnitLat = argMap.DisplayRectangle.Height / latFt
            g_UnitLng = argMap.DisplayRectangle.Width / lngFt

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Returns event_id from the first row of tblevent_id whose active value is True, reading
    ''' through the given ODBC connection string. Because the query has no ORDER BY, "first" follows
    ''' whatever order the database returns. It returns "" when no row is active, no dataset comes
    ''' back, or anything throws.
    ''' </summary>
    Friend Function GetEMEventID(ByVal CS As String) As String
        Try
            Dim strSQL As String = "select * from tblevent_id"
            Dim dsEvent As DataSet = modGetOdbcDataSet(CS, strSQL, "tblevent_id", "")
            If Not dsEvent Is Nothing Then
                Dim dtEvent As DataTable = dsEvent.Tables(0)
                If Not dtEvent Is Nothing Then
                    For Each dr As DataRow In dtEvent.Rows
                        If Not IsDBNull(dr("active")) Then
                            If dr("active") = True Then
                                Return dr("event_id")
                            End If
                        End If
                    Next
                End If
            End If
            Return ""
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Unlike GetEMEventID, this scans every row, so if several rows are flagged, the last one
    ''' wins. EventID follows active and DailyEventID follows activeyr, and both are cleared first,
    ''' so they stay "" when no row is flagged. Active becomes True whenever the table was read,
    ''' even if it was empty, and False on any exception. If no dataset comes back, Active keeps its
    ''' previous value.
    ''' </summary>
    Friend Sub SetEMEventID(ByVal CS As String)
        Try
            Dim strSQL As String = "select * from tblevent_id"
            g_EM.EventID = ""
            g_EM.DailyEventID = ""
            Dim dsEvent As DataSet = modGetOdbcDataSet(CS, strSQL, "tblevent_id", "")
            If Not dsEvent Is Nothing Then
                Dim dtEvent As DataTable = dsEvent.Tables(0)
                If Not dtEvent Is Nothing Then
                    For Each dr As DataRow In dtEvent.Rows
                        If Not IsDBNull(dr("active")) Then
                            If dr("active") = True Then g_EM.EventID = dr("event_id")
                        End If
                        If Not IsDBNull(dr("activeyr")) Then
                            If dr("activeyr") = True Then g_EM.DailyEventID = dr("event_id")
                        End If
                    Next
                    g_EM.Active = True
                End If
            End If
        Catch ex As Exception
            g_EM.Active = False
        End Try
    End Sub

    ''' <summary>
    ''' Restores the default EM state with rights "USER"; unlike SetEMEventID, it also clears
    ''' CallerID and Inspector.
    ''' </summary>
    Friend Sub ResetEMSettings()
        g_EM.Active = False
        g_EM.CallerID = ""
        g_EM.EventID = ""
        g_EM.DailyEventID = ""
        g_EM.Inspector = ""
        g_EM.Rights = "USER"

    End Sub

    ''' <summary>
    ''' Validates the relate settings in row 0 of the layer dataset's second table, then probes the
    ''' database. It returns False when the decrypted connection string is under 5 characters, the
    ''' table name is under 2 characters, or either x/y source field is null. On success for an "em"
    ''' project, it also loads the EM event IDs.
    ''' </summary>
    Friend Function CheckValidODBCConnection(ByVal argDS As DataSet, ByRef AllowEdit As Boolean) As Boolean
        Dim strCS As String = Nothing
        Dim strTable As String = Nothing
        Try
            Dim dtRelate As DataTable = argDS.Tables(1)
            ' Set after the table lookup, so a dataset without a second table throws before this
            ' point and leaves the caller's value unchanged.
            AllowEdit = False
            If DataTableColumnExists(dtRelate, "connectionstring") Then
                If Not IsDBNull(dtRelate.Rows(0)("connectionstring")) Then
                    strCS = CStr(dtRelate.Rows(0)("connectionstring"))
                    ' A wrong key or corrupt value decrypts to "", which the length check below
                    ' rejects.
                    strCS = Decrypt(strCS, g_EncKey)
                    If strCS.Length < 5 Then
                        Return False
                    End If
                Else
                    strCS = ""
                    Return False
                End If
                If Not IsDBNull(dtRelate.Rows(0)("table")) Then
                    strTable = CStr(dtRelate.Rows(0)("table"))
                    If strTable.Length < 2 Then
                        Return False
                    End If
                Else
                    strTable = ""
                    Return False
                End If
                Dim strXF As String
                If Not IsDBNull(dtRelate.Rows(0)("xsourcefield")) Then
                    strXF = CStr(dtRelate.Rows(0)("xsourcefield"))
                Else
                    strXF = ""
                    Return False
                End If
                Dim strYF As String
                If Not IsDBNull(dtRelate.Rows(0)("ysourcefield")) Then
                    strYF = CStr(dtRelate.Rows(0)("ysourcefield"))
                Else
                    strYF = ""
                    Return False
                End If
            End If
            If DataTableColumnExists(dtRelate, "allowodbcedit") Then
                If Not IsDBNull(dtRelate.Rows(0)("allowodbcedit")) Then
                    ' Any non-null value other than the text "0", such as "1" or "True", enables
                    ' editing.
                    If dtRelate.Rows(0)("allowodbcedit").ToString <> "0" Then AllowEdit = True
                End If
            End If
            Dim dsCheck As DataSet = Nothing
            ' TOP 1 keeps the probe to a single row, and the table name comes straight from the
            ' layer's stored relate settings.
            If g_DatabaseConnected Then dsCheck = modGetOdbcDataSet(strCS, "select top 1 * from " & strTable, strTable, "")
            If Not dsCheck Is Nothing Then
                If dsCheck.Tables(0).Rows.Count >= 0 Then
                    If Not g_GoProject Is Nothing Then
                        ' For EM-type projects, the same connection also refreshes g_EM from
                        ' tblevent_id.
                        If g_GoProject.IxtaVikType.ToLower = "em" Then SetEMEventID(strCS)
                    End If
                    Return True
                End If
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reads the layer's XML, including its schema, from GeoSearchLayers and fills retRelate from
    ''' row 0 of the second table. The return value is whether the first table has a linkid column.
    ''' Failures while reading the relate data are caught separately, so the linkid check still
    ''' runs. For example, a file with only one table still returns True if it has linkid, with
    ''' retRelate left untouched.
    ''' </summary>
    Friend Function CheckforLinkID(ByVal gseLayerName As String, ByRef retRelate As GsRelate) As Boolean
        Try
            Dim readX As New DataSet
            readX.ReadXml(CheckforSlash(g_RootWebIDPath) & "GeoSearchLayers\" & gseLayerName, XmlReadMode.ReadSchema)
            Try
                Dim dtRelate As DataTable = readX.Tables(1)
                ' Defaults are set before reading, so any column that is missing or null leaves
                ' its blank or 0 value.
                retRelate.Name = gseLayerName
                retRelate.CS = ""
                retRelate.XF = ""
                retRelate.YF = ""
                retRelate.odbcEdit = 0
                retRelate.xmlEdit = 0
                retRelate.table = ""
                retRelate.MUIDG = ""
                If DataTableColumnExists(dtRelate, "connectionstring") Then
                    If Not IsDBNull(dtRelate.Rows(0)("connectionstring")) Then
                        retRelate.CS = CType(dtRelate.Rows(0)("connectionstring"), String)
                        retRelate.CS = Decrypt(retRelate.CS, g_EncKey)
                    Else
                        retRelate.CS = ""
                    End If
                    If Not IsDBNull(dtRelate.Rows(0)("table")) Then
                        retRelate.table = CType(dtRelate.Rows(0)("table"), String)
                    Else
                        retRelate.table = ""
                    End If
                    If Not IsDBNull(dtRelate.Rows(0)("xsourcefield")) Then
                        retRelate.XF = CType(dtRelate.Rows(0)("xsourcefield"), String)
                    Else
                        retRelate.XF = ""
                    End If
                    If Not IsDBNull(dtRelate.Rows(0)("ysourcefield")) Then
                        retRelate.YF = CType(dtRelate.Rows(0)("ysourcefield"), String)
                    Else
                        retRelate.YF = ""
                    End If
                End If
                If DataTableColumnExists(dtRelate, "allowodbcedit") Then
                    If Not IsDBNull(dtRelate.Rows(0)("allowodbcedit")) Then
                        ' Val parses leading numeric text, so "1" gives 1 and non-numeric text
                        ' gives 0.
                        retRelate.odbcEdit = CInt(Val(dtRelate.Rows(0)("allowodbcedit")))
                    End If
                End If
                If DataTableColumnExists(dtRelate, "allowxmledit") Then
                    If Not IsDBNull(dtRelate.Rows(0)("allowxmledit")) Then
                        retRelate.xmlEdit = CInt(Val(dtRelate.Rows(0)("allowxmledit")))
                    End If
                End If
            Catch ex As Exception

            End Try

            ' A missing or unreadable file makes ReadXml throw, and the outer Catch then returns
            ' False.
            Return DataTableColumnExists(readX.Tables(0), "linkid")
        Catch ex As Exception
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Looks up a key in the project's CurrentPermissions, a comma-separated list of key=value
    ''' items. Matching is a case-insensitive prefix test on the trimmed item, so "edit" also
    ''' matches "editor=1", and the first matching item containing "=" wins. The value passes
    ''' through Val, so "Edit = 2" yields "2" and non-numeric text yields "0". The function returns
    ''' "" when the blob service is disconnected, there is no project, nothing matches, or an
    ''' exception occurs.
    ''' </summary>
    Friend Function CheckCurrentPermission(ByVal argKey As String) As String
        Try
            Dim ret As String = ""
            If g_Blob.IsConnected = False Then Return ""

            If g_GoProject Is Nothing Then Return ""

            Dim perm As String = g_GoProject.CurrentPermissions
            Dim arr() As String = perm.Split(",")
            For Each item In arr
                ret = item
                If ret.Trim.ToLower.StartsWith(argKey.ToLower) Then
                    Dim ar() As String = item.Split("=")
                    If ar.Length > 1 Then
                        Return Val(ar(1).Trim)
                    End If
                End If
            Next
            ret = ""
            Return ret
        Catch ex As Exception
            Return ""
        End Try

    End Function

End Module
