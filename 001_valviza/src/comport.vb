''' <summary>
''' The GPS receiver on a serial port (NMEA 0183, 4800 baud 8N1). Mono raises no DataReceived, so
''' Form1's gps_timer calls READ_COM_PORT on every tick; it opens gps_port_name when needed and
''' hands each complete line to read_nmea_line. gps_read_statuss: 1 valid fix, -3 connected and
''' waiting for data, -1 connected but no valid data, -2 not connected.
''' </summary>
Friend Class comport
    Private gps_portt As IO.Ports.SerialPort
    Private gps_port_opened_name As String = ""
    Private gps_line_buff As String = ""
    Private gps_fail_counter As Short = 0

    Friend Sub READ_COM_PORT()
        If gps_portt Is Nothing OrElse gps_port_opened_name <> gps_port_name Then
            CLOSE_COM_PORT()
            Try
                gps_portt = New IO.Ports.SerialPort(gps_port_name, 4800, IO.Ports.Parity.None, 8, IO.Ports.StopBits.One)
                gps_portt.ReadTimeout = 200
                gps_portt.Open()
                gps_port_opened_name = gps_port_name
                gps_read_statuss = -3
            Catch ex As Exception
                gps_portt = Nothing
                gps_read_statuss = -2
                Exit Sub
            End Try
        End If
        Dim got_fix As Boolean = False
        Try
            gps_line_buff &= gps_portt.ReadExisting()
        Catch ex As Exception
            CLOSE_COM_PORT()
            Exit Sub
        End Try
        Dim nlp As Integer = gps_line_buff.IndexOf(ChrW(10))
        Do While nlp >= 0
            If read_nmea_line(gps_line_buff.Substring(0, nlp)) Then got_fix = True
            gps_line_buff = gps_line_buff.Substring(nlp + 1)
            nlp = gps_line_buff.IndexOf(ChrW(10))
        Loop
        If got_fix Then Exit Sub
        ' A fix is kept for read_gps_fail_counter_reset_count ticks without a new one.
        gps_fail_counter += 1
        If gps_fail_counter >= read_gps_fail_counter_reset_count And gps_read_statuss = 1 Then gps_read_statuss = -1
    End Sub

    ''' <summary>
    ''' Reads one NMEA sentence. A $GPGGA or $GNGGA line with a valid checksum and a fix sets
    ''' Latitude_doublee and Longitude_double (signed decimal degrees), satellites and status 1 and
    ''' returns True; one without a fix sets status -1. Any other line changes nothing.
    ''' </summary>
    Friend Function read_nmea_line(ByVal lin As String) As Boolean
        lin = lin.Trim()
        If Not (lin.StartsWith("$GPGGA,") Or lin.StartsWith("$GNGGA,")) Then Return False
        Dim star As Integer = lin.IndexOf("*"c)
        If star > 0 Then
            Dim chk As Integer = 0
            For Each c As Char In lin.Substring(1, star - 1)
                chk = chk Xor AscW(c)
            Next
            If lin.Substring(star + 1).ToUpper <> chk.ToString("X2") Then Return False
            lin = lin.Substring(0, star)
        End If
        Dim f() As String = lin.Split(","c)
        If f.Length < 8 Then Return False
        satellites = CShort(Val(f(7)))
        If Val(f(6)) = 0 Or f(2).Length < 4 Or f(4).Length < 5 Then
            gps_read_statuss = -1
            Return False
        End If
        Latitude_doublee = Val(f(2).Substring(0, 2)) + Val(f(2).Substring(2)) / 60
        If f(3) = "S" Then Latitude_doublee *= -1
        Longitude_double = Val(f(4).Substring(0, 3)) + Val(f(4).Substring(3)) / 60
        If f(5) = "W" Then Longitude_double *= -1
        gps_fail_counter = 0
        gps_read_statuss = 1
        Return True
    End Function

    Friend Sub CLOSE_COM_PORT()
        If gps_portt IsNot Nothing Then
            Try
                gps_portt.Close()
                gps_portt.Dispose()
            Catch ex As Exception
            End Try
        End If
        gps_portt = Nothing
        gps_port_opened_name = ""
        gps_line_buff = ""
        gps_read_statuss = -2
    End Sub
End Class
