Imports System.Globalization
Imports System.IO.Ports

''' <summary>
''' Form1's GPS Console: reads a serial (NMEA 0183) GPS receiver, keeps the fix in CurrentGPS
''' (the GPS that reports and the map use through g_LinkObject) with its track, and writes it to
''' common\CurrentGPS.xml, which the map reads on its GPS timer (LinkObject.ReadGPSXML). The
''' port is read on a timer; $--RMC and $--GGA sentences carry the fix.
''' </summary>
Public Class frmGPSConnect

    ''' <summary>
    ''' The single fix object for the form's lifetime; CurrentGPS hands out this same instance, and
    ''' each accepted sentence updates its fields in place.
    ''' </summary>
    Private m_CurrentGPS As New clsCurrentGPS
    ''' <summary>
    ''' Holds any text after the last line feed received so far, which is a sentence still being
    ''' transmitted.
    ''' </summary>
    Private m_Buffer As String = ""

    Friend ReadOnly Property CurrentGPS() As clsCurrentGPS
        Get
            Return m_CurrentGPS
        End Get
    End Property

    Private Sub frmGPSConnect_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Dim ports() As String = SerialPort.GetPortNames()
            Array.Sort(ports)
            cboPort.Items.AddRange(ports)
        Catch ex As Exception
        End Try
        ' Restores the port and baud rate that butConnect_Click saved after its last successful
        ' open; the baud rate falls back to 4800.
        cboPort.Text = GetSetting("GeoSyncGo", "GPS", "Port", "")
        cboBaud.Text = GetSetting("GeoSyncGo", "GPS", "BaudRate", "4800")
        ' If the saved baud text matches no entry in the list, the first entry is selected
        ' instead.
        If cboBaud.SelectedIndex < 0 Then cboBaud.SelectedIndex = 0
        butDisconnect.Enabled = False
        ' Writes the fix as it stands at load, overwriting whatever file was left there before.
        WriteGPSXML()
    End Sub

    Private Sub butConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butConnect.Click
        Try
            ' The port is closed first because SerialPort does not allow PortName to be changed
            ' while the port is open.
            If SerialPort1.IsOpen Then SerialPort1.Close()
            SerialPort1.PortName = cboPort.Text
            ' CInt throws on text that is not a number; that and a failed Open both land in the
            ' Catch, so nothing is saved and the buttons stay as they were.
            SerialPort1.BaudRate = CInt(cboBaud.Text)
            SerialPort1.Open()
            SaveSetting("GeoSyncGo", "GPS", "Port", cboPort.Text)
            SaveSetting("GeoSyncGo", "GPS", "BaudRate", cboBaud.Text)
            ' Emptying the buffer keeps a partial sentence from an earlier session from being
            ' joined to new data.
            m_Buffer = ""
            m_CurrentGPS.ClearTracks()
            m_ReadTimer.Enabled = True
            butConnect.Enabled = False
            butDisconnect.Enabled = True
            labStatus.Text = "Connected to " & cboPort.Text & ", waiting for a fix"
        Catch ex As Exception
            labStatus.Text = "Cannot open " & cboPort.Text & ": " & ex.Message
        End Try
    End Sub

    Private Sub butDisconnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDisconnect.Click
        ClosePort()
        labStatus.Text = "Not connected"
    End Sub

    Private Sub ClosePort()
        ' Stopping the timer first means no further tick tries to read from the port.
        m_ReadTimer.Enabled = False
        Try
            If SerialPort1.IsOpen Then SerialPort1.Close()
        Catch ex As Exception
        End Try
        ' Errors from Close are swallowed so that this state change and the file write always
        ' happen, letting the map see that the fix is lost.
        m_CurrentGPS.IsConnected = False
        WriteGPSXML()
        butConnect.Enabled = True
        butDisconnect.Enabled = False
    End Sub

    Private Sub m_ReadTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_ReadTimer.Tick
        Try
            ' If the port is no longer open, the form is put back in the disconnected state
            ' instead of reading.
            If Not SerialPort1.IsOpen Then
                ClosePort()
                labStatus.Text = "Port closed"
                Exit Sub
            End If
            ' ReadExisting returns whatever has arrived, which can end partway through a sentence;
            ' ReadData keeps that remainder for the next tick.
            If SerialPort1.BytesToRead > 0 Then ReadData(SerialPort1.ReadExisting())
        Catch ex As Exception
            ' Any read error also disconnects, so the timer does not keep failing on every tick.
            ClosePort()
            labStatus.Text = "GPS read error: " & ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Takes the text read from the port; each complete line is one sentence, the unfinished end
    ''' waits for the next read.
    ''' </summary>
    Friend Sub ReadData(ByVal argText As String)
        m_Buffer &= argText
        Dim iEnd As Integer = m_Buffer.IndexOf(vbLf)
        Do While iEnd >= 0
            ' Example: a buffer of "$GPGGA,1" plus a read of "23" & vbCrLf & "$GPR" yields the
            ' line "$GPGGA,123" (Trim drops the CR) and leaves "$GPR" in the buffer.
            Dim sLine As String = m_Buffer.Substring(0, iEnd).Trim
            m_Buffer = m_Buffer.Substring(iEnd + 1)
            If sLine <> "" Then
                ReadSentence(sLine)
                txtNMEA.AppendText(sLine & vbCrLf)
            End If
            iEnd = m_Buffer.IndexOf(vbLf)
        Loop
        ' Past 20000 characters only the last 10000 are kept, so the log box does not grow without
        ' bound.
        If txtNMEA.TextLength > 20000 Then txtNMEA.Text = txtNMEA.Text.Substring(txtNMEA.TextLength - 10000)
    End Sub

    ''' <summary>
    ''' Reads one NMEA sentence into CurrentGPS. A sentence whose checksum does not match, or
    ''' that is not RMC or GGA, changes nothing (False). RMC sets the position, speed (knots),
    ''' course, UTC date and time and whether the fix is valid, and adds the position to the
    ''' track; GGA sets the position and the satellites.
    ''' </summary>
    Friend Function ReadSentence(ByVal argLine As String) As Boolean
        Try
            If Not argLine.StartsWith("$") Then Return False
            Dim sBody As String = argLine.Substring(1)
            ' The checksum is the XOR of every character between "$" and "*", compared with the
            ' two hex digits after "*". For example, the body "AB" gives &H41 Xor &H42 = &H03, so
            ' "$AB*03" passes. A sentence with no "*" skips the check.
            Dim iStar As Integer = sBody.IndexOf("*")
            If iStar >= 0 Then
                Dim iSum As Integer = 0
                For Each c As Char In sBody.Substring(0, iStar)
                    iSum = iSum Xor AscW(c)
                Next
                If iSum <> Convert.ToInt32(sBody.Substring(iStar + 1, 2), 16) Then Return False
                sBody = sBody.Substring(0, iStar)
            End If
            Dim f() As String = sBody.Split(","c)
            ' The first field is the talker ID plus the sentence type, such as "GPRMC" or "GNGGA";
            ' only its last three letters choose the case.
            If f(0).Length < 5 Then Return False
            Dim dLat, dLng As Double
            Select Case f(0).Substring(f(0).Length - 3)
                Case "RMC"
                    ' RMC fields used: 1 time hhmmss, 2 status (A or V), 3 to 6 latitude and
                    ' longitude with hemispheres, 7 speed, 8 course, 9 date ddmmyy. Index 9
                    ' requires at least 10 fields.
                    If f.Length < 10 Then Return False
                    Dim bValid As Boolean = (f(2) = "A")
                    If bValid Then
                        If Not ReadLatLng(f(3), f(4), f(5), f(6), dLat, dLng) Then Return False
                        m_CurrentGPS.Latitude = dLat.ToString(CultureInfo.InvariantCulture)
                        m_CurrentGPS.Longitude = dLng.ToString(CultureInfo.InvariantCulture)
                        m_CurrentGPS.Speed = f(7)
                        m_CurrentGPS.Azimuth = f(8)
                        m_CurrentGPS.AddtoTracks(dLng, dLat)
                    End If
                    If f(1).Length >= 6 And f(9).Length = 6 Then
                        ' Example: time "123519" with date "150624" gives "2024-06-15 12:35:19".
                        m_CurrentGPS.GPSTime = "20" & f(9).Substring(4, 2) & "-" & f(9).Substring(2, 2) & "-" & f(9).Substring(0, 2) & " " & _
                            f(1).Substring(0, 2) & ":" & f(1).Substring(2, 2) & ":" & f(1).Substring(4, 2)
                    End If
                    ' A V status keeps the previous position, speed and course but marks the fix
                    ' as lost.
                    m_CurrentGPS.IsConnected = bValid
                Case "GGA"
                    ' GGA fields used: 2 to 5 latitude and longitude, 6 fix quality, 7 satellites
                    ' in use. An empty or "0" quality field gives Val = 0, which means no fix, and
                    ' the old position is kept.
                    If f.Length < 8 Then Return False
                    lblSatellites.Text = f(7)
                    If Val(f(6)) = 0 Then
                        m_CurrentGPS.IsConnected = False
                    Else
                        If Not ReadLatLng(f(2), f(3), f(4), f(5), dLat, dLng) Then Return False
                        m_CurrentGPS.Latitude = dLat.ToString(CultureInfo.InvariantCulture)
                        m_CurrentGPS.Longitude = dLng.ToString(CultureInfo.InvariantCulture)
                        m_CurrentGPS.IsConnected = True
                    End If
                Case Else
                    Return False
            End Select
            ' The labels refresh from the stored fields for both sentence types, so after a GGA
            ' they still show the last RMC speed, course and time.
            lblLatitude.Text = m_CurrentGPS.Latitude
            lblLongitude.Text = m_CurrentGPS.Longitude
            lblSpeed.Text = m_CurrentGPS.Speed
            lblCourse.Text = m_CurrentGPS.Azimuth
            lblGPSTime.Text = m_CurrentGPS.GPSTime
            If m_CurrentGPS.IsConnected Then labStatus.Text = "GPS fix" Else labStatus.Text = "No fix"
            WriteGPSXML()
            Return True
        Catch ex As Exception
            ' A field that is too short or bad hex in the checksum throws, and the sentence is
            ' rejected the same way as a checksum mismatch.
            Return False
        End Try
    End Function

    ''' <summary>
    ''' NMEA positions are ddmm.mmmm (latitude) and dddmm.mmmm (longitude) with a hemisphere
    ''' letter; e.g. 3815.000,N gives 38.25, 08545.000,W gives -85.75.
    ''' </summary>
    Private Function ReadLatLng(ByVal argLat As String, ByVal argNS As String, ByVal argLng As String, ByVal argEW As String, ByRef retLat As Double, ByRef retLng As Double) As Boolean
        Dim v As Double
        If Not Double.TryParse(argLat, NumberStyles.Float, CultureInfo.InvariantCulture, v) Then Return False
        ' The whole hundreds are degrees and the remainder is minutes, which is divided by 60 to
        ' give the decimal fraction.
        retLat = Math.Floor(v / 100) + (v - Math.Floor(v / 100) * 100) / 60
        If argNS = "S" Then retLat = -retLat
        If Not Double.TryParse(argLng, NumberStyles.Float, CultureInfo.InvariantCulture, v) Then Return False
        retLng = Math.Floor(v / 100) + (v - Math.Floor(v / 100) * 100) / 60
        If argEW = "W" Then retLng = -retLng
        ' An out-of-range result returns False, so ReadSentence leaves the stored fix unchanged.
        Return Math.Abs(retLat) <= 90 And Math.Abs(retLng) <= 180
    End Function

    ''' <summary>
    ''' Writes the fix to common\CurrentGPS.xml in the columns LinkObject.ReadGPSXML reads.
    ''' </summary>
    Private Sub WriteGPSXML()
        Try
            ' Each write builds a new one-row table, so the file only ever holds the latest fix.
            ' All columns are strings, with IsConnected written as "True" or "False".
            Dim ds As New DataSet("gps")
            Dim dt As DataTable = ds.Tables.Add("CurrentGPS")
            For Each sCol As String In New String() {"Latitude", "Longitude", "Azimuth", "Speed", "GPSTime", "IsConnected"}
                dt.Columns.Add(sCol, GetType(String))
            Next
            dt.Rows.Add(m_CurrentGPS.Latitude, m_CurrentGPS.Longitude, m_CurrentGPS.Azimuth, m_CurrentGPS.Speed, m_CurrentGPS.GPSTime, m_CurrentGPS.IsConnected.ToString)
            ' The folder is created before writing. Any error is ignored, and the next accepted
            ' sentence writes the file again.
            CreateFolder(CheckforSlash(g_RootData) & "common")
            ds.WriteXml(CheckforSlash(g_RootData) & "common\CurrentGPS.xml")
        Catch ex As Exception
        End Try
    End Sub

    Private Sub frmGPSConnect_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closing the form releases the port and writes the disconnected state for the map.
        ClosePort()
    End Sub

End Class
