' Handles the main form's record list, the loading of database and template files, and the
' recent-files history. Each loading path fills shared field, variable, resource and data arrays,
' then calls reset_list_vars so the selection and scroll position restart at the first record, or
' at none if there are no records. Every template reader skips a file's first two lines and hands
' each trimmed line after them to a scanner. The history is a list of at most ten paths in a file
' under system_work_path, with the most recent path last. New rows are built from field prefill
' values and appended to the data array, and then the combo box, map limits and selection are
' refreshed.
Imports System.IO
Partial Friend Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Appended to system_work_path, so the history file always sits inside the work folder.
    ''' </summary>
    Private Const hist_log_path As String = "\System\file_log.axr"
    ''' <summary>
    ''' Puts the column, cell, field, slider and scroll state back to defaults, so a newly loaded or
    ''' reset list never keeps a selection from earlier data.
    ''' </summary>
    Friend Sub reset_list_vars()
        selected_grid_column = -1
        vert_slider_puck.Y = 50
        hoz_slider_puck.X = 50
        cell_select_stat = -1
        current_field = -1
        row_line_masterr = 0
        clm_field_master = 0
        current_index = -1
        ' With no records current_index stays -1, which do_status_barr reads as "no selection" and
        ' shows only the total.
        If data_count > 0 Then
            current_index = 0
            set_list_to_current()
        End If
    End Sub
    ''' <summary>
    ''' Moves row_line_masterr, the first visible row, so that current_index falls inside the window
    ''' of list_scrn_row_tot rows; it does nothing when there is no selection.
    ''' </summary>
    Private Sub set_list_to_current()
        If current_index < 0 Then Exit Sub
        If current_index = 0 Then row_line_masterr = 0 : Exit Sub
        ' When the selection reaches the top visible row, the list scrolls up one row so there is
        ' a row above it.
        If current_index = row_line_masterr Then row_line_masterr = current_index - 1 : Exit Sub
        If current_index = row_line_masterr + list_scrn_row_tot - 1 Then row_line_masterr = row_line_masterr + 1 : Exit Sub
        ' Any index strictly inside the window leaves the scroll unchanged.
        If current_index >= row_line_masterr Then If current_index < row_line_masterr + list_scrn_row_tot Then Exit Sub
        If current_index >= row_line_masterr + list_scrn_row_tot Then
            ' A far jump centres the selection, for example tot 20, index 50, top 10: 50 - 10 - 1
            ' gives top 39. CInt rounds half-values to even when tot is odd.
            row_line_masterr = CInt(current_index - list_scrn_row_tot / 2 - 1)
            If row_line_masterr < 0 Then row_line_masterr = 0
            Exit Sub
        Else
            ' This branch is reached only when the index lies above the window, so it re-centres
            ' in the same way and clamps at 0.
            If current_index > row_line_masterr Then Exit Sub
            row_line_masterr = CInt(current_index - list_scrn_row_tot / 2 - 1)
            If row_line_masterr < 0 Then row_line_masterr = 0
        End If
    End Sub
    Friend Sub do_status_barr()
        status_path_lab.Text = database_LIVE_Npath
        status_total_lab.Text = data_count
        ' Indexes are 0-based, so index 4 of 12 shows "5 / 12".
        If Not current_index < 0 Then status_total_lab.Text = current_index + 1 & " / " & status_total_lab.Text
        ' BatteryLifePercent is a fraction that is truncated to a whole percent, so 0.476 shows
        ' 47. Below 15 is red, above 50 is green, and 15 to 50 is yellow.
        ' Mono has no power status; it then shows full, as Windows does for a machine without a battery.
        Try
            DSB_batt = Int(CDbl(SystemInformation.PowerStatus.BatteryLifePercent.ToString) * 100)
        Catch ex As NotImplementedException
            DSB_batt = 100
        End Try
        If DSB_batt < 15 Then
            batt_lab.ForeColor = Color.White
            batt_lab.BackColor = Color.Red
        Else
            If DSB_batt > 50 Then
                batt_lab.BackColor = Color.LightGreen
                batt_lab.ForeColor = Color.Black
            Else
                batt_lab.BackColor = Color.Yellow
                batt_lab.ForeColor = Color.Black
            End If
        End If
        batt_lab.Text = "Pwr:" & DSB_batt & "%"
    End Sub
    ''' <summary>
    ''' Builds the initial text of a new row: each field with a non-empty prefill becomes
    ''' name#value~, and type 557 fields become name#&amp;value^~. For example A="x" and a 557 field
    ''' B="y" give "A#x~B#&amp;y^~"; with no prefills the result is "".
    ''' </summary>
    Private Function load_pre_fill_data() As String
        Dim endr As String = ""
        Dim u As Integer
        For u = 0 To fields_count - 1
            If fields_PreFILLdatar(u) = "" Then Continue For
            If fields_typk(u) = 557 Then
                endr &= fields_namee(u) & "#&" & fields_PreFILLdatar(u) & "^~"
            Else
                endr &= fields_namee(u) & "#" & fields_PreFILLdatar(u) & "~"
            End If
        Next
        Return endr
    End Function
    ''' <summary>
    ''' Marks the database as changed and takes a backup before the array is touched; chk_array runs
    ''' before data(data_count) is written, which is one past the last row.
    ''' </summary>
    Private Sub add_anew_rowww(ByVal data_to_add As String)
        changez_database = True
        edit_changes_mada = True
        backup_dddbase(False)
        chk_array("data", 3, 1, False)
        ' The row text goes through chk_any_date_set_field before storage, so what is stored can
        ' differ from data_to_add.
        data(data_count) = chk_any_date_set_field(data_to_add)
        data_count = data_count + 1
        ' The new row becomes the selection, and the combo box, map limits and list mode are then
        ' refreshed for it.
        current_index = data_count - 1
        loadup_cb_comboxx()
        set_data_map_limitz()
        set_cbmode_to_indezz(current_index, 0, True)
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Adds nothing unless chk_fields_exist_message approves, so a row is never appended
        ' against a missing field set.
        If Not chk_fields_exist_message("") Then Exit Sub
        Dim data_to_add As String = load_pre_fill_data()
        add_anew_rowww(data_to_add)
    End Sub
    ''' <summary>
    ''' Clears every per-database counter, the current-item indexes and the change flags, leaving
    ''' the form as if nothing were loaded.
    ''' </summary>
    Private Sub reset_program()
        reset_drawstak()
        clear_list_block_stats()
        data_count = 0
        current_index = -1
        clr_force_read_clone()
        find_text_count = -1
        changez_map = False
        changez_database = False
        changez_template = False
        reset_bitmap()
        loaded_ima_pathh = ""
        reset_local_mandatory()
        clear_user_circless()
        clear_user_gps()
        DOING_build_drawstak = False
        notes_user_dispp = False
        notes_user_notes = ""
        save_mess_counterr = 0
        mapsett_rot_flagg = False
        geometry_current = -1
        geometry_countt = 0
        Mrpa_count = 0
        grid_origin_x = 0.0
        grid_origin_y = 0.0
        Photo_field_current = -1
        photo_current = -1
        photo_countt = 0
        photoHOLDER_current = -1
        photoHOLDER_count = 0
        annotation_countt = 0
        annotation_current = -1
        photo_Mainpath = ""

        inc_modarr = False
        do_gps_menu_disp_and_timerr(0)
        reset_global_warningg()
        clear_c_bit()

    End Sub
    ''' <summary>
    ''' kode 2 deletes the history file. kode 1 only refreshes logii and logi_count. Any other kode
    ''' also moves or adds igu as the newest entry and rewrites the file.
    ''' </summary>
    Friend Sub process_file_history_loigg(ByVal igu As String, ByVal kode As Short) 'A file has been opened so add it to our most recently used file menu
        Dim sas As String = system_work_path & hist_log_path
        If kode = 2 Then
            If File.Exists(sas) Then File.Delete(sas)
            Exit Sub
        End If
        Dim i As Integer
        logi_count = 0
        ' Blanks all ten slots first, so entries left from an earlier call never survive when the
        ' file is shorter.
        For i = 0 To 9
            logii(i) = ""
        Next
        If File.Exists(sas) Then
            If Not open_sr(sas) Then Exit Sub
            Do While Not sr.Peek < 0
                tp = Trim(sr.ReadLine)
                If Not tp = "" Then
                    logii(logi_count) = tp
                    logi_count = logi_count + 1
                    ' Reading stops at ten non-blank lines, which matches the fixed size of logii.
                    If logi_count = 10 Then Exit Do
                End If
            Loop
            sr.Close()
        End If
        Dim wk(11) As String
        Dim j As Short = 0
        ' Paths whose files no longer exist are dropped, and the rest are packed to the front
        ' through wk in their original order.
        For i = 0 To 9
            If Not File.Exists(logii(i)) Then logii(i) = ""
        Next
        For i = 0 To 9
            If Not logii(i) = "" Then
                wk(j) = logii(i)
                j = j + 1
            End If
        Next
        For i = 0 To 9
            logii(i) = wk(i)
        Next
        logi_count = j
        ' This return comes before the file is written, so pruned entries stay in the file until a
        ' later open rewrites it.
        If kode = 1 Then Exit Sub 'We not videwing this history, just a request for our array data
        ' If igu is already the newest entry, the file is left as it is.
        If Not logi_count = 0 Then If logii(logi_count - 1) = igu Then Exit Sub
        Dim deja_vu As Boolean = False
        If Not logi_count = 0 Then
            For i = 0 To logi_count - 1
                ' Every copy of igu is blanked, so duplicates collapse into one entry at the end.
                If logii(i) = igu Then
                    deja_vu = True
                    logii(i) = ""
                End If
            Next
        End If
        If deja_vu Then
            j = 0
            For i = 0 To 9
                If Not logii(i) = "" Then
                    wk(j) = logii(i)
                    j = j + 1
                End If
            Next
            ' The repeated path is re-added last and so becomes the newest; the count cannot grow,
            ' because at least one copy was removed.
            wk(j) = igu
            j = j + 1
            For i = 0 To 9
                logii(i) = wk(i)
            Next
            logi_count = j
        Else 'New entry
            If logi_count < 10 Then
                logii(logi_count) = igu
                logi_count = logi_count + 1
            Else
                ' With ten entries the oldest, at index 0, is shifted out; for example, an
                ' eleventh path pushes the first one out of the list.
                For i = 0 To 8
                    logii(i) = logii(i + 1)
                Next
                logii(9) = igu
            End If
        End If
        ' The branches above always leave at least one entry, so this guard only stops an empty
        ' write.
        If logi_count = 0 Then Exit Sub
        If Not create_sw(sas) Then Exit Sub
        For i = 0 To logi_count - 1
            sw.WriteLine(logii(i))
        Next
        sw.Close()

    End Sub
    ''' <summary>
    ''' gpret picks the mode. 8 and 108 extract the template and then load the data, with 108 also
    ''' passing true as the second argument of load_true_database. 39 only extracts the template and
    ''' stops. 38 extracts with variant 2 and then loads. 77 loads without setting the live path,
    ''' the history or the map, symbol and colour packs. Any failed step returns False and leaves
    ''' the later steps undone.
    ''' </summary>
    Friend Function load_database(ByVal save_history As Boolean, ByVal gpret As Short, ByVal kj As String) As Boolean
        have_view_varz = 0
        clear_c_bit()
        reset_global_warningg()
        clr_force_read_clone()
        If gpret = 8 Or gpret = 108 Then
            If Not extract_template_from_true_databaseqv(0, kj) Then Return False 'change only template array
            changez_template = False
            template_LIVE_Npath = ""
            reset_list_vars()
        End If
        ' Mode 39 replaces the template without reading any records, so the database path and
        ' history are left as they are.
        If gpret = 39 Then 'beheading
            If Not extract_template_from_true_databaseqv(1, kj) Then Return False
            changez_template = False
            template_LIVE_Npath = ""
            reset_list_vars()
            If Not mapsett_current < 0 Then unpack_mapset(mapsett(mapsett_current))
            unpack_symbol_packa(False, symbol_pack)
            unpack_colour_packk(False, colour_pack)
            set_data_map_limitz()
            Return True
        End If
        If gpret = 38 Then If Not extract_template_from_true_databaseqv(2, kj) Then Return False
        If gpret = 77 Then
            If Not load_true_database(True, True, kj) Then Return False
        Else
            Dim anyz As Boolean = False
            If gpret = 108 Then anyz = True
            If Not load_true_database(False, anyz, kj) Then Return False
            database_LIVE_Npath = kj
            ' The history is updated with kode 0, so the opened path becomes the newest entry.
            If save_history Then process_file_history_loigg(database_LIVE_Npath, 0)
        End If
        reset_list_vars()
        ' Loaded data counts as unmodified, so a save prompt does not appear straight after
        ' loading.
        changez_database = False
        edit_changes_mada = False
        If gpret <> 77 Then
            If Not mapsett_current < 0 Then unpack_mapset(mapsett(mapsett_current))
            unpack_symbol_packa(False, symbol_pack)
            unpack_colour_packk(False, colour_pack)
        End If
        set_data_map_limitz()
        ' When the loaded notes are set to display, the text editor is set up for multi-line,
        ' optional input without a dropdown before it is shown.
        If notes_user_dispp Then
            AXIOMEDITEXT.Allow_multiLine = True
            AXIOMEDITEXT.New_kodee = -1
            AXIOMEDITEXT.Spec_chaz = -1
            AXIOMEDITEXT.Allow_nothingg = True
            AXIOMEDITEXT.Allow_dropdownn = False
            AXIOMEDITEXT.Idf_index = -1
            AXIOMEDITEXT.Text = "Notes"
            AXIOMEDITEXT.ShowDialog()
        End If
        Return True
    End Function
    ''' <summary>
    ''' Reads only the first line to check the header, closes the file, then lets ageti_templateqv
    ''' reopen and load it; any other header shows a message and returns False.
    ''' </summary>
    Friend Function load_true_templatee(ByVal sus As String) As Boolean
        If Not File.Exists(sus) Then Return False
        If Not open_sr(sus) Then Return False
        Dim igp As String = sr.ReadLine
        sr.Close()
        If Not igp = "AXtmt_901_01" Then do_msgboz("Not a valid Template File", "", -1, "") : Return False
        If Not ageti_templateqv(1, sus) Then Return False
        reset_list_vars()
        changez_template = False
        Return True
    End Function
    ''' <summary>
    ''' Skips the two header lines and passes each trimmed line to scan_for_template_resourcez; it
    ''' returns -1 only when the file cannot be opened and 0 otherwise.
    ''' </summary>
    Friend Function get_rsc_from_template(ByVal kus As String) As Short
        If Not open_sr(kus) Then Return -1
        Dim yup As String = sr.ReadLine
        yup = sr.ReadLine
        Do While Not sr.Peek < 0
            scan_for_template_resourcez(Trim(sr.ReadLine))
        Loop
        sr.Close()
        Return 0
    End Function
    Friend Function get_varz_from_template(ByVal kus As String) As Short
        If Not open_sr(kus) Then Return -1
        Dim yup As String = sr.ReadLine
        yup = sr.ReadLine
        Do While Not sr.Peek < 0
            scan_for_template_varz(Trim(sr.ReadLine))
        Loop
        sr.Close()
        Return 0
    End Function
    ''' <summary>
    ''' Parses a template through scan_for_template_entryy. justit 0 loads it as the live field set
    ''' at base 0. Other values parse it into a temporary block that starts at fields_count, after
    ''' the current fields, so the two sets can be compared by name.
    ''' </summary>
    Friend Function get_templatavv(ByVal kus As String, ByVal justit As Short) As Short
        Dim yup As String
        If justit = 9 Then 'We loading template for our RA list in data index
            temp_fields_base = fields_count
            temp_fields_count = 0
            preset_blank_fields(temp_fields_base + temp_fields_count)
            If Not open_sr(kus) Then Return -1
            yup = sr.ReadLine
            yup = sr.ReadLine
            Do While Not sr.Peek < 0
                scan_for_template_entryy(True, Trim(sr.ReadLine))
            Loop
            sr.Close()
            Return 0
        End If
        ' The initial load clears the map-setting, variable, resource and naza counters, so the
        ' template rebuilds them from nothing.
        If justit = 0 Then 'initialising so no compares and set base to 0
            temp_fields_base = 0
            mapset_ALERT_flag = False
            temp_fields_count = 0
            mapsett_count = 0
            VARZz_count = 0
            RESOURCE_countt = 0
            mapsett_current = -1
            naza_count = 0
            current_naza = -1
            preset_blank_fields(temp_fields_base + temp_fields_count)
            If Not open_sr(kus) Then Return -1
            yup = sr.ReadLine
            yup = sr.ReadLine
            Do While Not sr.Peek < 0
                scan_for_template_entryy(False, Trim(sr.ReadLine))
            Loop
            sr.Close()
            ' With the base at 0, the parsed temporary fields are the live fields, so only the
            ' count has to be copied.
            fields_count = temp_fields_count 'we reset to 1 array temp fields possess current fields
            If Not mapsett_current < 0 Then unpack_mapset(mapsett(mapsett_current)) 'must ensure a mapset active
            unpack_symbol_packa(False, symbol_pack)
            unpack_colour_packk(False, colour_pack)
            Return 0
        End If
        ' With no current fields there is nothing to compare, so success is returned without
        ' reading the file.
        If fields_count = 0 Then Return 0
        temp_fields_base = fields_count
        temp_fields_count = 0
        preset_blank_fields(temp_fields_base + temp_fields_count)
        If Not open_sr(kus) Then Return -1
        yup = sr.ReadLine
        yup = sr.ReadLine
        Do While Not sr.Peek < 0
            scan_for_template_entryy(True, Trim(sr.ReadLine))
        Loop
        sr.Close()
        ' justit 1 lists the current fields that the new template lacks. For example, current
        ' A,B,C against template A,C,D leaves "B" in gp_return_text and returns -1.
        If justit = 1 Then
            Dim h, k As Integer
            Dim glamm(fields_count) As Short 'We interested in just the new entry (last one from most recent template)
            For h = 0 To fields_count - 1
                glamm(h) = 0
            Next
            For h = 0 To fields_count - 1
                For k = 0 To temp_fields_count - 1
                    If fields_namee(h) = fields_namee(temp_fields_base + k) Then glamm(h) = 1
                Next
            Next
            gp_return_text = ""
            Dim beak As Boolean = True
            For h = 0 To fields_count - 1
                If glamm(h) = 0 Then
                    If Not gp_return_text = "" Then gp_return_text &= ", "
                    gp_return_text &= fields_namee(h)
                    beak = False
                End If
            Next
            If Not beak Then Return -1
        End If
        ' justit 2 is the reverse check: template fields that are not among the current ones, so
        ' the same example gives "D". Values other than 1 and 2 parse the file and return 0.
        If justit = 2 Then
            Dim h, k As Integer
            Dim glamm(temp_fields_count) As Short 'We interested in just the new entry (last one from most recent template)
            For h = 0 To temp_fields_count - 1
                glamm(h) = 0
            Next
            For h = 0 To temp_fields_count - 1
                For k = 0 To fields_count - 1
                    If fields_namee(temp_fields_base + h) = fields_namee(k) Then glamm(h) = 1
                Next
            Next
            gp_return_text = ""
            Dim beak As Boolean = True
            For h = 0 To temp_fields_count - 1
                If glamm(h) = 0 Then
                    If Not gp_return_text = "" Then gp_return_text &= ", "
                    gp_return_text &= fields_namee(temp_fields_base + h)
                    beak = False
                End If
            Next
            If Not beak Then Return -1
        End If
        Return 0
    End Function
    ''' <summary>
    ''' Builds one variable from several lines: *Vn opens a record with defaults at index
    ''' VARZz_count, *Vv, *Vi and *Vm fill it, and *Vd commits it by advancing the count. A record
    ''' with no *Vd is therefore overwritten by the next *Vn.
    ''' </summary>
    Friend Sub scan_for_template_varz(ByVal qtpu As String)
        If Len(qtpu) < 3 Then Exit Sub
        If Mid(qtpu, 1, 3) = "*Vn" Then
            chk_array("varz", 1, 1, False)
            VARZz_name(VARZz_count) = Mid(qtpu, 4)
            VARZz_DEFvaluee(VARZz_count) = ""
            VARZz_id(VARZz_count) = -1
            VARZz_mult_type(VARZz_count) = -1
            VARZz_desc(VARZz_count) = ""
        End If
        If Mid(qtpu, 1, 3) = "*Vv" Then VARZz_DEFvaluee(VARZz_count) = Mid(qtpu, 4)
        ' Val returns 0 for text that is not numeric, so a malformed id becomes 0 rather than
        ' staying -1.
        If Mid(qtpu, 1, 3) = "*Vi" Then VARZz_id(VARZz_count) = Val(Mid(qtpu, 4))
        If Mid(qtpu, 1, 3) = "*Vm" Then VARZz_mult_type(VARZz_count) = Val(Mid(qtpu, 4))
        If Mid(qtpu, 1, 3) = "*Vd" Then VARZz_desc(VARZz_count) = Mid(qtpu, 4) : VARZz_count = VARZz_count + 1
    End Sub
    ''' <summary>
    ''' Works like scan_for_template_varz for resources: *Rn opens a record, *Rf, *Rt and *Ra fill
    ''' it, and *Rd commits it; lines shorter than three characters or with other prefixes are
    ''' ignored.
    ''' </summary>
    Friend Sub scan_for_template_resourcez(ByVal qtpu As String)
        If Len(qtpu) < 3 Then Exit Sub
        If Mid(qtpu, 1, 3) = "*Rn" Then
            chk_array("resource", 1, 1, False)
            RESOURCE_name(RESOURCE_countt) = Mid(qtpu, 4)
            RESOURCE_datar(RESOURCE_countt) = ""
            RESOURCE_auxx(RESOURCE_countt) = ""
            RESOURCE_fieldNAME(RESOURCE_countt) = ""
            RESOURCE_fieldTYPE(RESOURCE_countt) = -1
        End If
        If Mid(qtpu, 1, 3) = "*Rf" Then RESOURCE_fieldNAME(RESOURCE_countt) = Mid(qtpu, 4)
        If Mid(qtpu, 1, 3) = "*Rt" Then RESOURCE_fieldTYPE(RESOURCE_countt) = Val(Mid(qtpu, 4))
        If Mid(qtpu, 1, 3) = "*Ra" Then RESOURCE_auxx(RESOURCE_countt) = Mid(qtpu, 4)
        If Mid(qtpu, 1, 3) = "*Rd" Then RESOURCE_datar(RESOURCE_countt) = Mid(qtpu, 4) : RESOURCE_countt = RESOURCE_countt + 1
    End Sub
End Class
