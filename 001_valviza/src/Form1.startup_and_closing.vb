' Builds the main form's start-up state and manages the registry records that the start-up checks
' read. Form1_Load sets up controls, text formats and defaults, then loads preferences. It ensures
' a work folder with its subfolders and copied installation files, reads the registry date record,
' and saves the start-up log. Finally it either opens a database named on the command line or
' shows the start dialog. Registry values are written through encrii and heksum and read back
' through getheksum and decri, and a read is rejected unless the decoded text is 10 characters
' long. set_clear_scrn rebuilds the off-screen bitmap shown in mpb.
Imports System.Drawing.Text
Imports System.IO
Imports System.Drawing.Printing
Imports System.ComponentModel

Partial Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Only the first exception from the two file Try blocks below shows a message box; once
        ' this is True, later failures stay silent.
        Dim uopkeychek As Boolean = False
        ' Stays True until near the end of loading, so the Me.Close calls during work-folder setup
        ' skip the yes/no question in Form1_FormClosing.
        doing_form_load = True

        adv_but_mm_cms.Visible = DEV_MODE
        exp_az_mi.Visible = DEV_MODE

        Dim sp As Bitmap

        ' MakeTransparent treats the colour of the top-left pixel as the background to remove, so
        ' each button image needs a solid colour in that corner.
        sp = map_plot_but.Image
        sp.MakeTransparent(sp.GetPixel(0, 0))
        map_plot_but.Image = sp

        sp = map_add_but.Image
        sp.MakeTransparent(sp.GetPixel(0, 0))
        map_add_but.Image = sp

        sp = map_copy_but.Image
        sp.MakeTransparent(sp.GetPixel(0, 0))
        map_copy_but.Image = sp

        setup_cadcols()
        CENT_SNAP_PEN.Width = 2.0!

        Dim bgh As Boolean = False
        dolog = True
        ' The log starts with ">" and a newline; alfi only appends while dolog is True, which
        ' stays set until the log is written to disk further down.
        logfile = ">" & nl
        alfi(0, "Start Application")
        alfi(0, getv())
        alfi(0, "DXF Map Interface  v" & CStr(DXF_CONVERT_VERSION))

        ' A failure in any system-info call only adds an error line to the log, and loading
        ' carries on.
        Try
            alfi(0, "Name: " & My.Computer.Info.OSFullName())
            alfi(0, "OS version: " & My.Computer.Info.OSVersion())
            alfi(0, "OS platform: " & My.Computer.Info.OSPlatform())
            alfi(0, "Memory Tot p: " & CStr(My.Computer.Info.TotalPhysicalMemory()))
            alfi(0, "Memory Ava p: " & CStr(My.Computer.Info.AvailablePhysicalMemory()))
            alfi(0, "Memory Tot v: " & CStr(My.Computer.Info.TotalVirtualMemory()))
            alfi(0, "Memory Ava v: " & CStr(My.Computer.Info.AvailableVirtualMemory()))
        Catch
            alfi(0, "ERROR:  My.Computer.Info.")

        End Try

        With wait_lab
            .Parent = main_pana
            .Visible = False
        End With

        set_default_photo_layer_namee()

        set_default_annon_layer_name()

        set_geo_defaults()

        set_mrpa_defaultss()
        grid_coll = Color.Gray.ToArgb

        map_pana.BackColor = Color.Transparent

        main_1_pana.BackColor = Color.Transparent
        main_2_pana.BackColor = Color.Transparent
        main_3_pana.BackColor = Color.Transparent
        main_pana.BackColor = Color.Transparent

        menu_pana.Height = mbar_select.Height + 2

        setup_clusty()

        arrow_capi.EndCap = Drawing2D.LineCap.ArrowAnchor
        arrow_capi.Width = 9.0!

        symbol_drawFormat_cent = New StringFormat()
        symbol_drawFormat_cent.Alignment = StringAlignment.Center
        symbol_drawFormat_cent.LineAlignment = StringAlignment.Center

        alfi(1, "Setup Arrays")

        With annon_centre
            .Trimming = StringTrimming.Word
            .Alignment = StringAlignment.Center
            .LineAlignment = StringAlignment.Center
        End With

        With format_centree
            .Trimming = StringTrimming.EllipsisCharacter
            .Alignment = StringAlignment.Center
            .LineAlignment = StringAlignment.Center
            .FormatFlags = StringFormatFlags.NoWrap
        End With

        With format_centre_wrap
            .Trimming = StringTrimming.EllipsisCharacter
            .Alignment = StringAlignment.Center
            .LineAlignment = StringAlignment.Center
        End With

        With format_left
            .Trimming = StringTrimming.EllipsisCharacter
            .Alignment = StringAlignment.Near
            .LineAlignment = StringAlignment.Center
            .FormatFlags() = StringFormatFlags.NoWrap
        End With

        With format_right
            .Trimming = StringTrimming.EllipsisCharacter
            .Alignment = StringAlignment.Far
            .LineAlignment = StringAlignment.Center
            .FormatFlags() = StringFormatFlags.NoWrap
        End With

        load_func_stakk()

        ' Indexes 0 to 12 are filled, so export_command_list_count must be kept equal to the
        ' number of entries when one is added or removed.
        export_command_listt(0) = "Add Field"
        export_command_listt(1) = "Add Field in Brackets ( )"
        export_command_listt(2) = "Add Field in Brackets [ ]"

        export_command_listt(3) = "Insert Text"
        export_command_listt(4) = "Add Field with text at start"
        export_command_listt(5) = "Add Field with text at end"

        export_command_listt(6) = "Add text to start of main Field"
        export_command_listt(7) = "Add text to end of main Field"
        export_command_listt(8) = "Only use text enclosed by brackets ( )"

        export_command_listt(9) = "Ignore whole entry if No data present"
        export_command_listt(10) = "Only use text up to first space"
        export_command_listt(11) = "Flip bracketed text"

        export_command_listt(12) = "Select commered item (0-?)"

        export_command_list_count = 13

        alfi(2, "Setup Variables")

        mpb.Dock = Windows.Forms.DockStyle.Fill
        mpb.BringToFront()
        in_out_pana.BringToFront()

        mbar_photo.Top = 0
        mbar_anno.Top = 0
        mbar_vertex.Top = 0
        mbar_rotate.Top = 0
        mbar_multi4.Top = 0
        mbar_gps.Top = 0
        mbar_cancel.Top = 0
        mbar_select.Top = 0
        mbar_circs.Top = 0
        mbar_multi1.Top = 0
        mbar_multi2.Top = 0

        mbar_dxf.Top = 0

        menu_pana.Height = mbar_select.Height + 2

        mbar_geo.Top = 0
        mbar_grid.Top = 0
        mbar_rpa.Top = 0

        map_info_lab.Width = 250
        map_info_lab.Top = mbar_select.Top
        map_info_lab_Q.Top = mbar_select.Top + 3

        update_map_menuzz()

        zoom_targ_rectt.X = 1
        zoom_targ_rectt.Y = 1
        zoom_targ_rectt.Width = 160
        zoom_targ_rectt.Height = 160

        zoom_photo_rect.X = 0
        zoom_photo_rect.Y = 0
        zoom_photo_rect.Width = 300
        zoom_photo_rect.Height = 300

        zoom_gps_rect.X = 1
        zoom_gps_rect.Y = 1
        zoom_gps_rect.Width = 80
        zoom_gps_rect.Height = 80

        ' Half the target's size, so the magnifier shows the area under the pointer at twice its size.
        zoom_sorse_rect.X = 0
        zoom_sorse_rect.Y = 0
        zoom_sorse_rect.Width = 80
        zoom_sorse_rect.Height = 80

        setup()

        reset_program()

        alfi(6, "Setup System Filepaths")
        reset_scrn_orientation_windows()
        ' Orientation, window states and these paths get their values before load_prefs runs.
        default_template_path = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        default_database_pathh = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        default_tableimage_path = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        default_tablefile_name = My.Computer.FileSystem.SpecialDirectories.MyDocuments

        load_prefs()

        adjust_resize_layout()

        ' The layout is applied from orient_hoz and the three window states after load_prefs, so
        ' any saved values take effect here.
        set_screen_layoutt(True, orient_hoz, win_1_stat, win_2_stat, win_3_stat)

        alfi(7, "Setup workfolder")
        ' A saved work path that no longer exists is cleared, so the block below asks for a folder
        ' again and recreates it.
        If system_work_path <> "" Then
            If Not Directory.Exists(system_work_path) Then
                system_work_path = ""
            Else
                alfi(7, "system_work_path found")
            End If
        End If

        Dim session_io As start_io

        If system_work_path = "" Then
            alfi(7, "system_work_path NOT found")
            tp = "BrareVia requires a work folder" & nl & "Select yes to automatically create in Documents or NO to define target folder."
            tp = tp & nl & nl & "IMPORTANT: Dont use a folder on a cloud based system such as One drive. It needs to be installed on this devices hard drive."
            ' Yes uses Documents and No lets the user pick a parent folder. Cancelling the picker,
            ' or choosing a folder that does not exist, closes the form and leaves this method
            ' early.
            If MsgBox(tp, MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                Dim newload_a_hol As String
                newload_a_hol = set_a_folder("", "Set Workspace Folder")
                If newload_a_hol = "" Then
                    Me.Close()
                    alfi(8, "QR: Fail")
                    Exit Sub
                End If
                If Not Directory.Exists(newload_a_hol) Then
                    do_a_message(5, 0, "", True)
                    system_work_path = ""
                    alfi(9, "QB: Fail")
                    Me.Close()
                    Exit Sub
                End If
                system_work_path = Path.Combine(newload_a_hol, "BrareVia_Work_Space")
            Else
                system_work_path = Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "BrareVia_Work_Space")
            End If
            alfi(10, "Create Folders")
            ' CreateDirectory does nothing for a folder that already exists and creates missing
            ' parents, so rerunning this block on an existing work folder is harmless.
            System.IO.Directory.CreateDirectory(system_work_path)
            System.IO.Directory.CreateDirectory(system_work_path & "\Demo_Files")
            System.IO.Directory.CreateDirectory(system_work_path & "\Active")
            System.IO.Directory.CreateDirectory(system_work_path & "\System")
            System.IO.Directory.CreateDirectory(system_work_path & "\CAD_Export")
            System.IO.Directory.CreateDirectory(system_work_path & "\CAD_Export\CAD_Templates")
            alfi(11, "Setup system path")
            ' The CAD export paths are reset to the new work folder only when a work folder has
            ' just been created here.
            export_arborcad_dxf_patha = get_default_autocad_dxf_path()
            export_arborcad_script_patha = get_default_autocad_script_path()

        End If
        alfi(8, "SWP: " & system_work_path)
        alfi(8, "STP: " & Application.StartupPath)
        Try
            ' SYSFILES and RSCFILES are copied with overwrite on every start, so System and
            ' Demo_Files are refreshed each time; a missing source folder sets bgh for the warning
            ' shown after the log is saved.
            If Directory.Exists(Application.StartupPath & "\SYSFILES") Then
                My.Computer.FileSystem.CopyDirectory(Application.StartupPath & "\SYSFILES", system_work_path & "\System", True)
            Else
                alfi(10, "FAIL on copy SYSFILES: DIR not found: " & Application.StartupPath & "\SYSFILES")
                bgh = True
            End If
            If Directory.Exists(Application.StartupPath & "\RSCFILES") Then
                My.Computer.FileSystem.CopyDirectory(Application.StartupPath & "\RSCFILES", system_work_path & "\Demo_Files", True)
            Else
                alfi(10, "FAIL on copy RSCFILES: DIR not found: " & Application.StartupPath & "\RSCFILES")
                bgh = True
            End If

            ' Each filter file is copied into Active only when it is absent there, so edited
            ' copies in Active survive restarts while the System copies are overwritten.
            If Not File.Exists(system_work_path & "\Active\text_export_filters.axr") Then
                If File.Exists(system_work_path & "\System\text_export_filters.axr") Then
                    File.Copy(system_work_path & "\System\text_export_filters.axr", system_work_path & "\Active\text_export_filters.axr")
                Else
                    alfi(10, "FAIL on copy text_export_filters.axr: File not found: ")
                    bgh = True
                End If
            End If
            If Not File.Exists(system_work_path & "\Active\text_import_filters.axr") Then
                If File.Exists(system_work_path & "\System\text_import_filters.axr") Then
                    File.Copy(system_work_path & "\System\text_import_filters.axr", system_work_path & "\Active\text_import_filters.axr")
                Else
                    alfi(10, "FAIL on copy text_import_filters.axr: File not found: ")
                    bgh = True
                End If
            End If
            If Not File.Exists(system_work_path & "\Active\text_sexport_filters.axr") Then
                If File.Exists(system_work_path & "\System\text_sexport_filters.axr") Then
                    File.Copy(system_work_path & "\System\text_sexport_filters.axr", system_work_path & "\Active\text_sexport_filters.axr")
                Else
                    alfi(10, "FAIL on copy text_sexport_filters.axr: File not found: ")
                    bgh = True
                End If
            End If
        Catch ex As Exception
            If Not uopkeychek Then
                do_ex_mess(ex, 10)
            End If
            uopkeychek = True
        End Try


        alfi(12, "Erase Photo log Folder")
        ' Called with True; the log line above names this step as erasing the photo log folder.
        create_photo_folder_list(True)

        alfi(12, "Setup secondary variables")

        adjust_resize_layout()

        loadup_cb_comboxx()
        ignore_dsp_map_edit_list = False
        ignore_dsp_list_screen = False
        ignore_dsp_edit_screen = False
        ignore_dsp_map_screen = False
        ' The display-ignore flags are cleared after the combo boxes are loaded, just before the
        ' current index is applied.
        set_cbmode_to_indezz(current_index, 0, True)

        alfi(3, "Setup UK")
        ' Without the bypass, the registry record is read and split; with it, kate_unlokk is set
        ' and no registry check is made.
        If Not kate_bypass Then
            Dim strr As String = chk_hu_date_keyy()
            If strr <> "" Then
                alfi(4, "Su/R - Ok")
                ' Mid is 1-based, so for a 10-character record positions 1 to 3 feed hu_date and
                ' positions 4 to 8 feed tm_dateee.
                hu_date = str_to_kate(Mid(strr, 1, 3))
                tm_dateee = str_to_kate_hs(Mid(strr, 4, 5))
            Else
                alfi(5, "Su/R - Fail")
            End If
            alfi(33, "Loadup UK1")
            load_chk_ukfff(True)
            alfi(34, "Loadup UK2")
        Else
            kate_unlokk = True
        End If

        Try
            alfi(35, "Log Save")
            ' The log file is replaced on every start; afterwards logfile is emptied and dolog
            ' turned off, so later alfi calls record nothing.
            tp = system_work_path & "\System\log.axr"
            If File.Exists(tp) Then
                File.Delete(tp)
            End If
            If create_sw(tp) Then
                sw.Write(logfile)
                sw.Close()
            End If
            logfile = ""
            dolog = False
        Catch ex As Exception
            If Not uopkeychek Then
                do_ex_mess(ex, 35)
            End If
            uopkeychek = True
        End Try

        ' This appends the system status directly, since alfi no longer writes once dolog is
        ' False.
        logfile = logfile & nl & ">" & nl & nl & getsyst_stat()

        ' bgh is set only when a source folder or a System filter file was missing, not when the
        ' copy threw an exception.
        If bgh Then MsgBox("Installation file(s) have failed to transfer. Contact vendor with a copy of the log file (found inside the workspace/system folder).", MsgBoxStyle.Critical, "Error")

        save_prefz()

        chk_expiry_messagee()

        do_gps_menu_disp_and_timerr(-1)

        ' A tab item height of 1 hides the header strip of axon_taba, and the control height is
        ' trimmed to match.
        AXIOMM.axon_taba.ItemSize = New Size(0, 1)
        AXIOMM.Height = AXIOMM.Height - 10

        main_pana.Visible = True

        ' From here on, closing the form asks the user for confirmation.
        doing_form_load = False

        reset_poly_snapp()

        Dim argz() As String
        argz = Environment.GetCommandLineArgs()
        ' GetCommandLineArgs puts the program path at index 0, so an upper bound of 1 means
        ' exactly one argument. The extension test is case-sensitive, so only ".axd" in lower case
        ' matches.
        If argz.GetUpperBound(0) = 1 Then
            If Path.GetExtension(Environment.GetCommandLineArgs()(1)) = ".axd" Then
                ' A successful load stores the path, saves preferences, sets up the map and exits,
                ' skipping the start dialog; a failed load falls through to it.
                If load_database(True, 8, argz(1)) Then
                    database_LIVE_Npath = argz(1)
                    save_prefz()
                    loadup_cb_comboxx()
                    set_data_map_limitz()
                    update_work_spacee()
                    centre_zoom_map_but_no_displayyy()
                    set_cbmode_to_indezz(current_index, 0, True)
                    set_snap_mode_button_CE_gridd()
                    Exit Sub
                End If
            End If
        End If

        do_readouttt("")
        ' gp_return is reset before the dialog and then handed to process_io_screen; when that
        ' returns False, all three screens are displayed.
        gp_return = -1
        session_io = New start_io()
        session_io.ShowDialog()
        If Not process_io_screen(gp_return) Then
            disp_screens(True, True, True)
        End If

        set_snap_mode_button_CE_gridd()
    End Sub

    ''' <summary>
    ''' The user is asked before the program closes, and No keeps it open. A close from Form1_Load
    ''' (no work folder) is not asked.
    ''' </summary>
    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles MyBase.FormClosing
        If doing_form_load Then Exit Sub
        If Not do_yesno_box("close") Then e.Cancel = True
    End Sub

    Private Sub do_ex_mess(ByVal ett As Exception, ByVal kode As Short)
        ' Two specific HResult values get the longer message that names the work folder. Any other
        ' value gets the generic one, and the HResult is shown in hex with kode in the title.
        If ett.HResult = -2147024891 Or ett.HResult = -2146232800 Then
            tp = "A file ACCESS error has occurred. Ensure your " & system_work_path & " folder is not locked. Or if using windows 'Ransomware Protection' (or another anti-virus program), you need to give access to BrareVia."
        Else
            tp = "A file access error has occurred."
        End If
        MsgBox(tp & nl & nl & "Brarevia may not function correctly. Contact vendor for support." & nl & nl & "Windows Exception: " & ett.HResult.ToString("X"), MsgBoxStyle.Critical, "Error: " & CStr(kode))
    End Sub

    ''' <summary>
    ''' Adds one start-up log line, "code: text", to logfile while dolog is True.
    ''' </summary>
    Friend Sub alfi(ByVal kode As Integer, ByVal txt As String)
        If dolog Then logfile = logfile & CStr(kode) & ": " & txt & nl
    End Sub

    Private Sub chk_expiry_messagee()
        ' Any runtime error, such as a failed registry access, jumps to getout and ends the check
        ' without a message.
        On Error GoTo getout
        If kate_bypass Then Exit Sub
        Dim xi As Long = get_days_remainingg()
        ' A negative day count means demonstration mode: the notice is shown and no reminder logic
        ' runs.
        If xi < 0 Then
            MsgBox("No valid unlock key found." & nl & nl & "Save, export and automatic backup functions are disabled. " & nl & nl & "It is recommended that the program is NOT used for professional work in this state.", MsgBoxStyle.Information, "DEMONSTRATION MODE")
            Exit Sub
        End If
        Dim forceint As Boolean = False
        Dim yobj As Object = Nothing
        ' With more than 21 days left, the three markers are reset to "-" so each reminder window
        ' can show its message again later.
        If xi > 21 Then
            My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "dayz7", "-")
            My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "dayz14", "-")
            My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "dayz21", "-")
            Exit Sub
        End If
        ' Each window (15 to 21, 8 to 14 and 4 to 7 days) shows its reminder once. For example, at
        ' xi = 10 the first start finds dayz14 is not "x", shows the message and stores "x", so
        ' later starts in that window stay silent.
        If xi < 22 And xi > 14 Then
            tp = ""
            yobj = My.Computer.Registry.GetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "dayz21", Nothing)
            If yobj <> Nothing Then tp = CStr(yobj)
            If tp <> "x" Then forceint = True
            My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "dayz21", "x")
        End If
        If xi < 15 And xi > 7 Then
            tp = ""
            yobj = My.Computer.Registry.GetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "dayz14", Nothing)
            If yobj <> Nothing Then tp = CStr(yobj)
            If tp <> "x" Then forceint = True
            My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "dayz14", "x")
        End If
        If xi < 8 And xi > 3 Then
            tp = ""
            yobj = My.Computer.Registry.GetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "dayz7", Nothing)
            If yobj <> Nothing Then tp = CStr(yobj)
            If tp <> "x" Then forceint = True
            My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "dayz7", "x")
        End If
        ' With 0 to 3 days left, the reminder is shown on every start.
        If xi >= 0 And xi < 4 Then forceint = True
        If forceint Then
            ' For example, xi = 1 gives "expires in 1 day!", xi = 5 gives "expires in 5 days!" and
            ' xi = 0 gives "expires today!".
            tp = "Your Subscription expires in " & CStr(xi) & " day"
            If xi > 1 Then tp = tp & "s"
            If xi = 0 Then tp = "Your Subscription expires today"
            MsgBox(tp & "!" & nl & nl & "To renew please visit the website at www.subscription-renewal.example", MsgBoxStyle.Information, "Subscription Reminder")
        End If
        Exit Sub
getout:
    End Sub

    Friend Sub reset_scrn_orientation_windows()
        ' Defaults are a horizontal layout with only the first window shown, and pane splits of
        ' 50% for two panes or 33.33% for three.
        header_stat = 0
        orient_hoz = True
        win_1_stat = 0
        win_2_stat = -1
        win_3_stat = -1
        mwin_1_stat = 0
        mwin_2_stat = 1
        mwin_3_stat = 2
        scrn_list_2sr_percentage = 50
        scrn_edit_2sr_percentage = 50
        scrn_map_2sr_percentage = 50
        scrn_list_3sr_percentage = 33.33
        scrn_edit_3sr_percentage = 33.33
        scrn_map_3sr_percentage = 33.33
    End Sub

    Friend Sub save_hu_date_regg()
        Dim strr As String
        Dim new_hu_date As Date
        Dim tick_diff As Long

        ' Called for its side effect: a missing or invalid registry record is rebuilt before
        ' hu_date is used; the returned string is discarded.
        Call chk_hu_date_keyy()
        ' The stored date starts as a fixed date and becomes now only when the clock is on or
        ' after hu_date; otherwise the fixed date is written.
        new_hu_date = New DateTime(2014, 9, 4, 0, 0, 0, 0)
        If Date.Compare(Date.Now, hu_date) >= 0 Then
            new_hu_date = Date.Now
            hu_date = new_hu_date
        End If
        strr = kate_to_str(new_hu_date)

        ' tm_dateee is advanced by the ticks elapsed since st_date, and st_date is reset, so the
        ' next call adds only the new interval.
        tick_diff = Date.Now.Ticks - st_date.Ticks
        tm_dateee = New Date(tm_dateee.Ticks + tick_diff)
        st_date = Date.Now

        ' The record is the date part, the time part and "K4", encoded by encrii and then heksum
        ' before send_hu_reg writes it.
        strr = strr & kate_hs_to_strr(tm_dateee) & "K4"
        strr = encrii(0, strr)
        strr = heksum(strr)
        send_hu_reg(strr)

    End Sub

    Friend Sub send_hu_reg(ByVal fq As String)
        ' send_hu_reg, send_uk_reg and send_randy write to the same registry key under different
        ' value names.
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgacZD.Nlt}s}A"), dec_ts("ZUO`W]I"), fq)
    End Sub

    Friend Sub send_uk_reg(ByVal fq As String)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgacZD.Nlt}s}A"), dec_ts("ZUO`W]P"), fq)
    End Sub


    Private Function chk_hu_date_keyy() As String
        Dim strr As String

        ' An empty result means the value was missing or failed a check. In that case the other
        ' value is cleared, load_chk_ukfff(False) runs, and a new record built from now with "AM"
        ' appended is written and returned.
        strr = load_hud_reg
        If strr = "" Then
            alfi(14, "LR: Fail")
            send_uk_reg("")
            load_chk_ukfff(False)
            strr = kate_to_str(Date.Now) & kate_hs_to_strr(Date.Now) & "AM"
            send_hu_reg(strr)

        Else
            alfi(15, "LR: Ok")
        End If
        Return strr

    End Function

    ''' <summary>
    ''' The dialog opens under the Personal folder with jus preselected; Cancel returns "", which
    ''' callers treat as no folder chosen.
    ''' </summary>
    Friend Function set_a_folder(ByVal jus As String, ByVal desc As String) As String
        With fbd
            .RootFolder = Environment.SpecialFolder.Personal
            .Description = desc
            .SelectedPath = jus
            .ShowNewFolderButton = True
            If fbd.ShowDialog = Windows.Forms.DialogResult.Cancel Then Return ""
            Return fbd.SelectedPath
        End With
    End Function

    Friend Sub send_randy(ByVal fq As String)
        ' The fixed suffix is appended before encoding, in the same way save_hu_date_regg builds
        ' its record.
        fq = fq & "3F722K4"
        fq = encrii(0, fq)
        fq = heksum(fq)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgacZD.Nlt}s}A"), dec_ts("ZUO`aCE"), fq)
    End Sub

    Private Function load_randyy() As String
        Dim yobj As Object
        yobj = My.Computer.Registry.GetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgacZD.Nlt}s}A"), dec_ts("ZUO`aCE"), Nothing)
        ' Each stage returns "" on a missing value or a failed decode, so callers only need to
        ' test for empty.
        If yobj Is Nothing Then Return ""
        If yobj = "" Then Return ""
        yobj = getheksum(CStr(yobj))
        If yobj = "" Then Return ""
        yobj = decri(0, CStr(yobj))
        If yobj = "" Then Return ""
        If Len(yobj) <> 10 Then Return ""

        Return CStr(yobj)
    End Function

    Private Function load_hud_reg() As String
        Dim yobj As Object
        yobj = My.Computer.Registry.GetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgacZD.Nlt}s}A"), dec_ts("ZUO`W]I"), Nothing)
        If yobj Is Nothing Then Return ""
        If yobj = "" Then Return ""
        yobj = getheksum(CStr(yobj))
        If yobj = "" Then Return ""
        yobj = decri(0, CStr(yobj))
        If yobj = "" Then Return ""

        ' Beyond the 10-character length, both date parts must pass their checks; otherwise "" is
        ' returned and chk_hu_date_keyy rebuilds the record.
        If Len(yobj) <> 10 Then Return ""
        If Not chk_err_date(Mid(CStr(yobj), 1, 3)) Then Return ""
        If Not chk_err_date_hs(Mid(CStr(yobj), 4, 5)) Then Return ""
        Return CStr(yobj)
    End Function

    Friend Function set_clear_scrn() As Boolean
        ' Returns False and leaves the old bitmap in place while the map is running, while the
        ' form is minimized, or when mpb is 30 pixels or smaller in either dimension.
        If map_running Then Return False
        If WindowState = FormWindowState.Minimized Then Return False
        If mpb.Width <= 30 Then Return False
        If mpb.Height <= 30 Then Return False

        m_bit_height = mpb.Height
        m_bit_width = mpb.Width
        ' The old bitmap and graphics are disposed before replacement so each resize does not leak
        ' GDI resources.
        If m_bit IsNot Nothing Then
            m_bit.Dispose()
        End If
        If m_gra IsNot Nothing Then
            m_gra.Dispose()
        End If
        m_bit = New Bitmap(m_bit_width, m_bit_height)
        m_gra = Graphics.FromImage(m_bit)
        ' CInt rounds halves to even, so a width of 801 gives 400.5, which becomes 400.
        screen_width_halff = CInt(m_bit_width / 2)
        screen_height_halff = CInt(m_bit_height / 2)
        mpb.Image = m_bit
        ' The new bitmap starts dim grey or white-smoke depending on use_black_bggg.
        If use_black_bggg Then
            m_gra.Clear(Color.DimGray)
        Else
            m_gra.Clear(Color.WhiteSmoke)
        End If
        Return True
    End Function


    ''' <summary>
    ''' Scripts and DXF files go to the CAD_Export folder of the work space unless the user sets
    ''' another folder.
    ''' </summary>
    Friend Function get_default_autocad_script_path() As String
        Return system_work_path & "\CAD_Export"
    End Function

    ''' <summary>
    ''' DXF files default to the same CAD_Export folder as scripts.
    ''' </summary>
    Friend Function get_default_autocad_dxf_path() As String
        Return system_work_path & "\CAD_Export"
    End Function

End Class
