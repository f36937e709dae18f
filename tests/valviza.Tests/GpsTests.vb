Imports System.Windows.Forms

Public Class GpsTests
    <Fact>
    Public Sub Gga_sentences_set_position_satellites_and_status()
        Dim rdr As New comport
        ' 4807.038,N is 48 + 7.038/60 = 48.1173, and 01131.000,E is 11 + 31/60 ≈ 11.516667. The
        ' sentence carries fix quality 1 and 08 satellites.
        Assert.True(rdr.read_nmea_line("$GPGGA,123519,4807.038,N,01131.000,E,1,08,0.9,545.4,M,46.9,M,,*47"))
        Assert.Equal(1, main_modw.gps_read_statuss)
        Assert.Equal(48.1173, main_modw.Latitude_doublee, 4)
        Assert.Equal(11.516667, main_modw.Longitude_double, 5)
        Assert.Equal(8S, main_modw.satellites)
        ' A bad checksum changes nothing.
        Assert.False(rdr.read_nmea_line("$GNGGA,101010,3351.600,S,15112.300,W,1,10,0.8,20.0,M,0.0,M,,*5F"))
        Assert.Equal(48.1173, main_modw.Latitude_doublee, 4)
        ' Southern and western hemispheres are negative.
        Assert.True(rdr.read_nmea_line("$GNGGA,101010,3351.600,S,15112.300,W,1,10,0.8,20.0,M,0.0,M,,*5E"))
        Assert.Equal(-33.86, main_modw.Latitude_doublee, 4)
        Assert.Equal(-151.205, main_modw.Longitude_double, 4)
        Assert.Equal(10S, main_modw.satellites)
        ' A receiver's line ends in CR LF; the reader hands on the line up to its LF.
        Assert.True(rdr.read_nmea_line("$GPGGA,123519,4807.038,N,01131.000,E,1,08,0.9,545.4,M,46.9,M,,*47" & vbCr))
        Assert.Equal(48.1173, main_modw.Latitude_doublee, 4)
        ' No fix: connected without data.
        Assert.False(rdr.read_nmea_line("$GPGGA,123519,,,,,0,00,,,M,,M,,*6B"))
        Assert.Equal(-1, main_modw.gps_read_statuss)
    End Sub

    <Fact>
    Public Sub A_port_that_does_not_exist_is_not_connected()
        ' A port name that can't be opened. Reading it is expected to set status -2, which the
        ' timer tick shows as NOT Connected.
        main_modw.gps_port_name = "/dev/no_such_gps_port"
        Dim rdr As New comport
        rdr.READ_COM_PORT()
        Assert.Equal(-2, main_modw.gps_read_statuss)
        Using g As New gps
            g.CreateControl()
            ' The tick handler is private, so it is invoked through reflection once the form's
            ' handle exists.
            g.GetType().GetMethod("gps_read_timer_Tick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(g, {Nothing, EventArgs.Empty})
            Dim lab = CType(g.Controls.Find("oup_lab", True)(0), Label)
            Assert.StartsWith("NOT Connected", lab.Text)
        End Using
    End Sub
    <Fact>
    Public Sub Plot_as_gps_puts_the_record_at_the_fix_converted_to_os_grid()
        Dim f As Form1 = Global.valviza.My.MyProject.Forms.Form1
        Dim inv = Function(n As String, a() As Object) GetType(Form1).GetMethod(n, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, a)
        main_modw.map_units_factor = 1
        ' Loads a database from the RSCFILES folder beside the test assembly. Its record 0 is the
        ' one plotted.
        inv("load_true_database", {False, True, IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "RSCFILES", "BS5837_Tree_Survey_Database.axd")})
        main_modw.current_index = 0
        ' A fix in London, converted to OS grid and stored raw; the map waits in "Plot Object".
        Call New comport().read_nmea_line("$GPGGA,120000,5130.000,N,00007.200,W,1,09,0.9,10.0,M,0.0,M,,*" & (From c In "GPGGA,120000,5130.000,N,00007.200,W,1,09,0.9,10.0,M,0.0,M,," Select AscW(c)).Aggregate(Function(a, b) a Xor b).ToString("X2"))
        main_modw.gps_conv_mode = 1 : main_modw.gps_store_modee = 1 : f.gps_enabled = True
        GetType(Form1).GetField("map_mode", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(f, 95S)
        ' The grid easting and northing are computed from the fix first, so the stored position
        ' can be compared with them.
        f.os_conversion(main_modw.Longitude_double, main_modw.Latitude_doublee, 1, 1)
        inv("mbar_gps_but_Click", {Nothing, EventArgs.Empty})
        main_modw.unpack_data_linea(main_modw.data(0))
        ' Unpacks record 0's stored position into xyz_array, whose column 0 holds x and y.
        main_modw.decode_xyz_field_stringy(main_modw.unpack_svr_xyz_NOT_FIELDSs, -1)
        Assert.Equal(main_modw.gps_OSeasting, main_modw.xyz_array(0, 0), 3)
        Assert.Equal(main_modw.gps_OSnorthing, main_modw.xyz_array(1, 0), 3)
        ' Ranges near London confirm that the conversion lands in the right area.
        Assert.InRange(main_modw.gps_OSeasting, 525000, 535000)
        Assert.InRange(main_modw.gps_OSnorthing, 175000, 185000)
    End Sub
End Class
