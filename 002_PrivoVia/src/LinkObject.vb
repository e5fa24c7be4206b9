''' <summary>
''' The feature the user last picked (g_LinkObject): its data set and layer, MUID_G, position and
''' address, which reports, media and prints link to. CurrentGPS is the GPS fix, when a GPS is in
''' use.
''' </summary>
Public Class LinkObject
    Friend DS As DataSet = Nothing
    Friend LinkSource As String = ""
    Friend MUIDG As String = ""
    Friend Latitude As Double = 0
    Friend Longitude As Double = 0
    Friend Address As String = ""
    Friend City As String = ""
    Friend State As String = ""
    Friend Country As String = ""
    Friend Source As String = ""
    Friend CurrentGPS As clsCurrentGPS = Nothing

    ''' <summary>
    ''' Forgets the picked feature. The GPS stays, it belongs to the device and not to the feature.
    ''' </summary>
    Friend Sub ResetLinkObject()
        DS = Nothing
        LinkSource = ""
        MUIDG = ""
        Latitude = 0
        Longitude = 0
        Address = ""
        City = ""
        State = ""
        Country = ""
        Source = ""
    End Sub

    ''' <summary>
    ''' Reads the last fix the GPS console wrote to common\CurrentGPS.xml (a table with Latitude,
    ''' Longitude, Azimuth, Speed, GPSTime and IsConnected) into CurrentGPS. Without the file
    ''' CurrentGPS stays as it is; with one that can't be read the GPS counts as not connected.
    ''' </summary>
    Friend Sub ReadGPSXML()
        If CurrentGPS Is Nothing Then Exit Sub
        Try
            Dim sFile As String = modGeoSyncGo.CheckforSlash(modGeoSyncGo.g_RootData) & "common\CurrentGPS.xml"
            If Not System.IO.File.Exists(sFile) Then Exit Sub
            Dim ds As New DataSet
            ds.ReadXml(sFile)
            Dim dr As DataRow = ds.Tables(0).Rows(0)
            With CurrentGPS
                .Latitude = dr("latitude").ToString
                .Longitude = dr("longitude").ToString
                .Azimuth = dr("azimuth").ToString
                .Speed = dr("speed").ToString
                .GPSTime = dr("gpstime").ToString
                .IsConnected = (dr("isconnected").ToString.ToLower = "true")
            End With
        Catch ex As Exception
            CurrentGPS.IsConnected = False
        End Try
    End Sub
End Class

''' <summary>
''' The current GPS fix as text (latitude, longitude, azimuth, speed, time), whether the GPS is
''' connected, and the track drawn behind it: entries "longitude,latitude", the newest first.
''' </summary>
Public Class clsCurrentGPS
    Private Const C_TRACKS As Integer = 100
    Private m_Tracks(C_TRACKS - 1) As String

    Friend IsConnected As Boolean = False
    Friend Latitude As String = ""
    Friend Longitude As String = ""
    Friend Azimuth As String = ""
    Friend Speed As String = ""
    Friend GPSTime As String = ""

    ''' <summary>
    ''' The track, newest first; entries not yet used are Nothing.
    ''' </summary>
    Friend Function GetTracks() As String()
        Return CType(m_Tracks.Clone, String())
    End Function

    ''' <summary>
    ''' Puts the position in front of the track; the oldest entry drops off the end.
    ''' </summary>
    Friend Sub AddtoTracks(ByVal argLongitude As Double, ByVal argLatitude As Double)
        For i As Integer = C_TRACKS - 1 To 1 Step -1
            m_Tracks(i) = m_Tracks(i - 1)
        Next
        m_Tracks(0) = argLongitude.ToString(Globalization.CultureInfo.InvariantCulture) & "," & argLatitude.ToString(Globalization.CultureInfo.InvariantCulture)
    End Sub

    Friend Sub ClearTracks()
        ReDim m_Tracks(C_TRACKS - 1)
    End Sub
End Class
