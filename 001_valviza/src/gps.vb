''' <summary>
''' A Windows Forms dialog for choosing the serial port a GPS receiver is read from, and for
''' choosing how its positions are converted and stored. On load it records the shared conversion
''' and store modes, lists the available ports, and sets the radio buttons from those modes. It also
''' starts a timer that repaints a status label from shared GPS values. Changing the port closes the
''' current port through Form1 and re-enables Form1's GPS timer. OK validates the choices and writes
''' the modes back to the shared variables, while cancel and closing only stop the timer.
''' </summary>
Class gps

    ''' <summary>
    ''' Conversion mode as it was when the form opened; OK compares against it. Holds -1 until Load
    ''' runs.
    ''' </summary>
    Dim ORG_gps_conv_mode As Int16 = -1
    Dim ORG_gps_store_mode As Int16 = -1

    Private Sub raux_butt_Click(sender As Object, e As EventArgs) Handles raux_butt.Click
        reload_ports()
    End Sub

    ''' <summary>
    ''' Applies the selected port at once without closing the form. An empty list text counts as no
    ''' selection.
    ''' </summary>
    Private Sub aux_butt_Click(sender As Object, e As EventArgs) Handles aux_butt.Click
        If pf_lb.Text = "" Then
            MsgBox("COM port NOT selected")
        Else
            gps_port_name = pf_lb.Text
            Form1.close_com_portt()
            Form1.gps_timer.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' The label text is rebuilt from empty on every tick from gps_read_statuss: -3 or -1 shows
    ''' yellow waiting text, -2 shows coral not-connected text, and 1 shows green readings. Any
    ''' other value leaves the label blank with its previous colour.
    ''' </summary>
    Private Sub gps_read_timer_Tick(sender As Object, e As EventArgs) Handles gps_read_timer.Tick
        oup_lab.Text = ""

        If gps_read_statuss = -3 Or gps_read_statuss = -1 Then
            oup_lab.BackColor = Color.Yellow
            oup_lab.Text = oup_lab.Text & "Connected but NO data download." & nl
            oup_lab.Text = oup_lab.Text & "COM Port: " & gps_port_name & nl
            oup_lab.Text = oup_lab.Text & nl & nl & nl & nl & nl
            oup_lab.Text = oup_lab.Text & "Wait for data to download." & nl & nl
            oup_lab.Text = oup_lab.Text & "If GPS hardware has just been connected, you may need to wait a few minutes for it to fully initialise." & nl & nl
            oup_lab.Text = oup_lab.Text & "Change position to obtain better signal."
        End If

        If gps_read_statuss = -2 Then
            oup_lab.BackColor = Color.LightCoral
            oup_lab.Text = oup_lab.Text & "NOT Connected" & nl
            oup_lab.Text = oup_lab.Text & "COM Port: " & gps_port_name & nl
            oup_lab.Text = oup_lab.Text & nl & nl & nl & nl & nl
            oup_lab.Text = oup_lab.Text & "Check GPS hardware is installed." & nl & nl
            oup_lab.Text = oup_lab.Text & "Check correct COM port is selected." & nl & nl
            oup_lab.Text = oup_lab.Text & "Wait for GPS hardware to respond."
        End If

        If gps_read_statuss = 1 Then
            oup_lab.BackColor = Color.LightGreen
            ' If no button in a group is checked, k or l stays -1 and is passed on unchanged.
            Dim k As Int16 = -1
            Dim l As Int16 = -1

            If conv_no_rb.Checked Then
                k = 0
            End If
            If conv_os_rb.Checked Then
                k = 1
            End If
            If conv_utm_rb.Checked Then
                k = 2
            End If

            If store_bp_rb.Checked Then
                l = 0
            End If
            If store_raw_rb.Checked Then
                l = 1
            End If

            ' Runs on every tick with the live radio choices, before the OS and UTM values below
            ' are read.
            Form1.os_conversion(Longitude_double, Latitude_doublee, k, l)
            oup_lab.Text = oup_lab.Text & "Connected : GPS Data Input" & nl
            oup_lab.Text = oup_lab.Text & "COM Port: " & gps_port_name & nl
            oup_lab.Text = oup_lab.Text & nl
            oup_lab.Text = oup_lab.Text & "Satellites: " & satellites & nl
            oup_lab.Text = oup_lab.Text & nl
            ' Rounding is for display only, so 51.5073509 shows as 51.50735.
            oup_lab.Text = oup_lab.Text & "Longitude: " & Math.Round(Longitude_double, 5) & nl
            oup_lab.Text = oup_lab.Text & "Latitude: " & Math.Round(Latitude_doublee, 5) & nl
            oup_lab.Text = oup_lab.Text & nl
            If conv_os_rb.Checked Then
                oup_lab.Text = oup_lab.Text & "Convert to OS" & nl
                oup_lab.Text = oup_lab.Text & "OS easting: " & Math.Round(gps_OSeasting, 5) & nl
                oup_lab.Text = oup_lab.Text & "OS northing: " & Math.Round(gps_OSnorthing, 5) & nl

            End If

            If conv_utm_rb.Checked Then
                oup_lab.Text = oup_lab.Text & "Convert to UTM" & nl
                oup_lab.Text = oup_lab.Text & "UTM easting: " & Math.Round(gps_UTMeasting, 5) & nl
                oup_lab.Text = oup_lab.Text & "UTM northing: " & Math.Round(gps_UTMnorthing, 5) & nl
                oup_lab.Text = oup_lab.Text & "UTM zone: " & gps_UTMzoner & nl
            End If


        End If
    End Sub
    ''' <summary>
    ''' Clears the list and refills it from GetPortNames, then puts the current port name back as
    ''' the text. When no ports exist, UBound returns -1, so the loop adds nothing.
    ''' </summary>
    Private Sub reload_ports()
        myPortt = IO.Ports.SerialPort.GetPortNames()
        pf_lb.Items.Clear()

        Dim i As Int32
        For i = 0 To UBound(myPortt)
            pf_lb.Items.Add(myPortt(i))
        Next
        pf_lb.Text = gps_port_name

    End Sub
    ''' <summary>
    ''' The original modes are saved before any radio button is set, because setting them fires
    ''' CheckedChanged and sort_pana.
    ''' </summary>
    Private Sub gps_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ORG_gps_conv_mode = gps_conv_mode
        ORG_gps_store_mode = gps_store_modee
        reload_ports()


        Text = "Select GPS COM Port"
        aux_butt.Visible = True
        raux_butt.Visible = True

        gps_read_timer.Enabled = True

        ' Checking conv_no_rb here makes sort_pana force store_raw_rb and disable the store panel.
        If gps_conv_mode = 0 Then
            conv_no_rb.Checked = True

        End If
        If gps_conv_mode = 1 Then
            conv_os_rb.Checked = True

        End If
        If gps_conv_mode = 2 Then
            conv_utm_rb.Checked = True

        End If

        ' Store mode is applied after conversion mode, so a saved 0 re-checks store_bp_rb even
        ' when conversion mode 0 has just forced raw and disabled the panel.
        If gps_store_modee = 0 Then
            store_bp_rb.Checked = True

        End If
        If gps_store_modee = 1 Then
            store_raw_rb.Checked = True

        End If


    End Sub

    ''' <summary>
    ''' Leaves the shared modes unchanged. A port already switched with aux_butt stays switched.
    ''' </summary>
    Private Sub canbut_Click(sender As Object, e As EventArgs) Handles canbut.Click

        gps_read_timer.Enabled = False
        Me.Close()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Switches port only if the name differs. Here the old port is closed before the new name
        ' is stored, the reverse of aux_butt's order.
        If gps_port_name <> pf_lb.Text Then
            Form1.close_com_portt()
            gps_port_name = pf_lb.Text
            Form1.gps_timer.Enabled = True
        End If

        Dim conv_mode As Int16 = -1
        Dim store_mode As Int16 = -1

        If conv_no_rb.Checked Then
            conv_mode = 0
        End If
        If conv_os_rb.Checked Then
            conv_mode = 1
        End If
        If conv_utm_rb.Checked Then
            conv_mode = 2
        End If

        If store_bp_rb.Checked Then
            store_mode = 0
        End If
        If store_raw_rb.Checked Then
            store_mode = 1
        End If

        ' These checks come after the port switch, so a rejected mode still leaves any new port in
        ' effect.
        If conv_mode < 0 Then
            MsgBox("Data Conversion Mode not set!")
            Exit Sub
        End If

        If store_mode < 0 Then
            MsgBox("Data Store Mode not set!")
            Exit Sub
        End If

        ' ugps_picked is cleared only when bp storage is chosen and the conversion mode differs
        ' from the one saved at load. For example, opening with mode 1 and choosing UTM (2) clears
        ' it.
        If store_mode = 0 Then
            If conv_mode <> ORG_gps_conv_mode Then
                ugps_picked = False
            End If
        End If

        gps_conv_mode = conv_mode
        gps_store_modee = store_mode

        gps_read_timer.Enabled = False
        Me.Close()

    End Sub

    ''' <summary>
    ''' Copies whatever the status label currently shows.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        set_clipboard_text(oup_lab.Text, True, "")
    End Sub

    ''' <summary>
    ''' Covers closing by the window's own close button, which bypasses canbut and Button1.
    ''' </summary>
    Private Sub gps_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        gps_read_timer.Enabled = False
    End Sub

    Private Sub conv_no_rb_CheckedChanged(sender As Object, e As EventArgs) Handles conv_no_rb.CheckedChanged
        sort_pana()
    End Sub
    ''' <summary>
    ''' Shared by all three conversion buttons. Choosing no conversion forces raw storage and locks
    ''' the store choice, and any other conversion unlocks it without changing the store selection.
    ''' </summary>
    Private Sub sort_pana()
        If conv_no_rb.Checked Then
            store_raw_rb.Checked = True
            store_pana.Enabled = False
        Else
            store_pana.Enabled = True
        End If
    End Sub

    Private Sub conv_os_rb_CheckedChanged(sender As Object, e As EventArgs) Handles conv_os_rb.CheckedChanged
        sort_pana()
    End Sub

    Private Sub conv_utm_rb_CheckedChanged(sender As Object, e As EventArgs) Handles conv_utm_rb.CheckedChanged
        sort_pana()
    End Sub

    ''' <summary>
    ''' Each label opens the help topic for its key.
    ''' </summary>
    Private Sub Label55_Click(sender As Object, e As EventArgs) Handles Label55.Click
        helpme("gps_com")
    End Sub

    Private Sub Label2_Click(sender As Object, e As EventArgs) Handles Label2.Click
        helpme("gps_io_os")
    End Sub

    Private Sub Label6_Click(sender As Object, e As EventArgs) Handles Label6.Click
        helpme("gps_io_utm")
    End Sub

    Private Sub Label7_Click(sender As Object, e As EventArgs) Handles Label7.Click
        helpme("gps_io_gps")
    End Sub

    Private Sub Label5_Click(sender As Object, e As EventArgs) Handles Label5.Click
        helpme("gps_bp")
    End Sub

    Private Sub Label8_Click(sender As Object, e As EventArgs) Handles Label8.Click
        helpme("gps_raw")
    End Sub

    Private Sub Label9_Click(sender As Object, e As EventArgs) Handles Label9.Click
        helpme("gps_io_dis")
    End Sub
End Class
