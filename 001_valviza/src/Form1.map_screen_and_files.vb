' Runs the map screen and the file dialogs of the form, all through shared form fields rather than
' parameters. Record selection goes through set_cbmode_to_indezz, which sets current_index and the
' combo box, while ignore_cb_cbb stops the combo's change event from calling back into it. Map
' picking sets map_mode, turns snap on and redraws; the mouse-up handlers then write the picked
' point from xyz_pick_array into the record through unpack_data_linea and repack_data_line. View
' position and scale live in pview_x, pview_y and pzoom_ratee, and get_map_poza converts screen
' pixels to map units with them. The dialog helpers return a chosen path or "" on cancel, and
' callers treat "" as a stop.
Imports System.IO
Imports System.IO.Path
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System.Math

Partial Friend Class Form1
    Inherits System.Windows.Forms.Form


#Region " NEW METHODS"

    ''' <summary>
    ''' Returns True only when a record is selected and its unpacked XYZ string is non-empty. In
    ''' every other case it returns False, and the message box is shown only for a selected record
    ''' with no XYZ when show_mezz is set.
    ''' </summary>
    Private Function does_current_index_have_an_xyz(ByVal show_mezz As Boolean) As Boolean


        'does the currency index have an xyz

        If (current_index >= 0) Then
            unpack_data_linea(data(current_index))  'populates the unload fields

            If (unpack_svr_xyz_NOT_FIELDSs = "") Then
                If show_mezz Then

                    do_msgboz("No map XYZ present.", "", -1, "Can Not zoom object!")
                End If

            Else
                Return True
            End If


        End If

        Return False

    End Function
    ''' <summary>
    ''' Centres the view on the first vertex of the current record and switches to close zoom. It
    ''' falls back to a plain redraw when fields are disabled or the record has no vertices. The
    ''' record must first be loaded by update_fields_userdatar, which fills xyz_array and xyz_count.
    ''' </summary>
    Private Sub zoom_object()
        If current_index < 0 Then Exit Sub

        If Not update_fields_userdatar(current_index, 1, False) Then Exit Sub

        If Not fields_svr_disabledd Then

            If xyz_count <> Nothing Then
                pview_x = xyz_array(0, 0)
                ' Screen Y runs the opposite way to map Y, so the stored Y is negated to get the
                ' view centre.
                pview_y = (xyz_array(1, 0)) * -1
                map_mode = 0

                set_snap_off()
                zoom_close()

            Else
                disp_screens(False, False, True)
            End If
        Else
            disp_screens(False, False, True)
        End If

    End Sub


    ''' <summary>
    ''' Sets the scale so the picture box width spans 40 × map_units_factor map units. For example,
    ''' a width of 800 pixels and a factor of 1 gives 0.05 map units per pixel.
    ''' </summary>
    Private Sub zoom_close()
        If pzoom_ratee <> (40 * map_units_factor) / mpb.Width Then pzoom_ratee = (40 * map_units_factor) / mpb.Width

        disp_screens(False, False, True)

    End Sub

    ''' <summary>
    ''' Builds the title bar from getv() plus three spaces. The extra text depends on three flags.
    ''' When kate_bypass, kate_overide and kate_unlokk are all False, it adds the text decoded by
    ''' dec_ts, then guf, then characters 19–24 of temp_kate. When only kate_unlokk is True, it adds
    ''' get_mikk(""). When kate_bypass or kate_overide is True, nothing is added.
    ''' </summary>
    Friend Overloads Sub dsp_tiffyyy(ByVal guf As String)

        Dim mts As String = getv() & "   "

        If kate_bypass = False Then
            If kate_overide = False Then
                If kate_unlokk = False Then
                    mts = mts & dec_ts("Gir|}" & ChrW(129) & "wvcumx}.M|si")
                    If guf <> "" Then mts = mts & " - " & guf
                    If temp_kate <> "" Then
                        mts = mts & nl & "   Inst Name: " & Mid$(temp_kate, 19, 6)

                    End If
                Else
                    mts = mts & get_mikk("")
                End If
            End If
        End If

        If DEV_MODE = True Then mts = mts & "    # DEV MODE ACTIVE #"
        Me.Text = mts

    End Sub

    ''' <summary>
    ''' Version text for the start log and the title bar, e.g. "Name  v407".
    ''' </summary>
    Friend Function getv() As String
        Return app_namee & "  v" & progvsrrr
    End Function

    Friend Sub do_readouttt(ByVal txt As String)
        readout_lab.Text = txt
    End Sub

    ''' <summary>
    ''' Returns 1 when kate_overide is set and -1 when not unlocked. Otherwise it returns the whole
    ''' days until the date that str_to_kate builds from characters 10–12 of kate.
    ''' </summary>
    Friend Function get_days_remainingg() As Integer

        If kate_overide = True Then Return 1

        If kate_unlokk = False Then Return -1

        Dim cc As Date = str_to_kate(Mid$(kate, 10, 3))
        Dim ccnow As Date = DateTime.Now
        Dim ftspn As New TimeSpan
        ' Only the date parts are subtracted, so the time of day has no effect: a date of tomorrow
        ' gives 1 whatever the hour. Past dates are clamped to 0 below.
        ftspn = cc.Date - ccnow.Date
        Dim dthh As Long = ftspn.Days
        If dthh < 0 Then dthh = 0
        Return dthh

    End Function

    ''' <summary>
    ''' Uses the same characters 10–12 as get_days_remainingg for the date, and characters 19–24 of
    ''' kate for the installation name.
    ''' </summary>
    Friend Function get_mikk(ByVal issf As String) As String
        Return "Licensed (expires: " & str_to_kate(Mid$(kate, 10, 3)) & ")" & issf & "   Installation Name: " & Mid$(kate, 19, 6)
    End Function

    ''' <summary>
    ''' Returns True only when the template already has an XYZ field. If the user agrees to add one,
    ''' the field is added and the display refreshed, but the method still returns False. The
    ''' calling action therefore stops, and the user must start it again against the new template.
    ''' </summary>
    Private Function check_xyz_field_exists() As Boolean

        If get_xyz_field_index() < 0 Then
            If Not do_yesno_box("xyz_make", "") Then
                Return False
            Else
                If Not add_an_xyz_field() Then Return False
                disp_screens(True, True, False)
                changez_template = True
                do_msgboz("XYZ Field installed. Press OK to refresh Map.", "", 0, "")
                set_to_reload_drawstak_display()
                disp_screens(False, False, True)
                Return False     'will exit and the user will have to click again
            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' The order matters. It needs a selected record that is not disabled. The map view is made
    ''' visible before the XYZ field check can reload the map. Only then is pick mode 95 entered
    ''' with snap on.
    ''' </summary>
    Private Sub do_map_pick()
        If current_index < 0 Then Exit Sub
        If is_current_index_diabled() Then Exit Sub
        If Not is_map_scrn_in_view() Then set_map_one_window()
        If Not check_xyz_field_exists() Then Exit Sub

        map_mode = 95
        set_snap_on()
        disp_screens(False, False, True)
    End Sub
#End Region

#Region "Mapping Screen (and any where not taken)"


    ''' <summary>
    ''' Enters pick mode 95 for the selected record. A database backup is taken first, so the
    ''' placement can be undone from it. Annotation selection is cleared so the click is not taken
    ''' as an annotation edit.
    ''' </summary>
    Private Sub Button40_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles map_plot_but.Click
        If cb_mode.SelectedIndex < 0 Then Exit Sub
        If fields_svr_disabledd Then Exit Sub
        annotation_current = -1
        If Not check_xyz_field_exists() Then Exit Sub
        backup_dddbase(True)
        map_mode = 95
        inc_modarr = False
        set_snap_on()
        disp_screens(False, False, True)

    End Sub

    ''' <summary>
    ''' Central record selector used by the combo box, the next and previous buttons and the file
    ''' loads. An index past the end of the list maps to -1, which means no record. Switching to a
    ''' different record clears the cell and field selection. When inc_modarr is set, the view zooms
    ''' to the new record; otherwise inc_modarr is restored from hold_inc_modar. In both cases the
    ''' hold flag is cleared afterwards.
    ''' </summary>
    Friend Sub set_cbmode_to_indezz(ByVal cindex As Integer, Optional ByVal vert_index As Integer = 0, Optional ByVal setlisttocurr As Boolean = True)

        do_readouttt("")

        If cindex > cb_mode.Items.Count - 1 Then
            vert_index = -1
            cindex = -1
        End If

        If current_index <> cindex Then
            cell_select_stat = -1
            current_field = -1
        End If

        current_index = cindex
        current_verticee = vert_index

        If setlisttocurr Then set_list_to_current()     'CAN BE CONFUSING MOVING TO A SELECTED ENTRY EH

        disp_screens(True, True, False)

        If inc_modarr = True Then
            zoom_object()

        Else
            If hold_inc_modar = True Then inc_modarr = True
            disp_screens(False, False, True)
        End If

        hold_inc_modar = False

        ' Setting SelectedIndex raises SelectedIndexChanged. The guard flag makes that handler
        ' return at once, so this method does not call itself again.
        ignore_cb_cbb = True
        cb_mode.SelectedIndex = cindex
        ignore_cb_cbb = False
    End Sub

    Private Sub cb_mode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_mode.SelectedIndexChanged
        If ignore_cb_cbb Then Exit Sub

        set_cbmode_to_indezz(cb_mode.SelectedIndex, 0, True)

    End Sub

    ''' <summary>
    ''' Moves to the next record only while it stays below data_count. At the last record nothing
    ''' happens. The current photo field is reset because it belonged to the previous record.
    ''' </summary>
    Private Sub increment_next()
        Dim mt As Integer = current_index
        mt += 1
        If mt < data_count Then
            set_cbmode_to_indezz(mt, 0, True)
            Photo_field_current = -1
        End If

    End Sub
    Private Sub Button33_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button33.Click
        increment_next()

    End Sub

    Private Sub Button34_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button34.Click
        ' Moves to the previous record. At index 0 nothing happens, and -1 becomes -2, so nothing
        ' happens either.
        Dim mt As Integer = current_index
        mt -= 1
        If mt >= 0 Then
            set_cbmode_to_indezz(mt, 0, True)
            Photo_field_current = -1
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the combo box with one "pt - mt - vt" line per record. Each line is taken from the
    ''' unload fields that update_fields_userdatar fills for that record. Item indexes therefore
    ''' match data indexes. The guard flag stops the clear and the adds from firing the selection
    ''' handler.
    ''' </summary>
    Private Sub loadup_cb_comboxx()
        ignore_cb_cbb = True
        cb_mode.Items.Clear()
        Dim mts As String

        If data_count <> Nothing Then
            Dim i As Integer
            For i = 0 To data_count - 1
                update_fields_userdatar(i, 1, False)
                mts = unload_pt & " - " & unload_mt & " - " & unload_vt
                cb_mode.Items.Add(mts)
            Next
        End If

        ignore_cb_cbb = False

    End Sub

    ''' <summary>
    ''' Refreshes the combo text of one record after an edit, and ignores indexes past the list.
    ''' While the item is replaced, the guard takes the value of edit_map_screen_NOredisp_flagg. Any
    ''' selection event raised then is ignored only when that flag is set.
    ''' </summary>
    Private Sub update_cb_combo_linea(ByVal igx As Integer)

        If igx < cb_mode.Items.Count Then

            update_fields_userdatar(igx, 1, False)

            ignore_cb_cbb = edit_map_screen_NOredisp_flagg
            cb_mode.Items(igx) = unload_pt & " - " & unload_mt & " - " & unload_vt   'INFO ON COMBOBOX
            ignore_cb_cbb = False

        End If

    End Sub

    Private Sub Button36_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles map_ml_canc_but.Click

        ' With the sketch menu open, only the current pick or scroll mode is cancelled and the
        ' menu stays open. Otherwise every map menu is closed.
        If geo_menuu Then
            set_snap_off()
            scroll_modee = 0
            map_mode = 0
            doing_mousemove = False
            reset_blipss()

        Else
            reset_map_interface(True, True, True, True, True)

        End If

        disp_screens(False, False, True)

    End Sub


    ''' <summary>
    ''' Only the rotate, circles, GPS, photo and sketch menus are optional. The grid, rpa, dxf and
    ''' annotation menus are always closed. The interaction state is reset to no mode, no scroll and
    ''' no drag.
    ''' </summary>
    Friend Sub reset_map_interface(ByVal close_rotate_menu As Boolean, ByVal close_circles_menu As Boolean, ByVal close_gps_menu As Boolean, ByVal close_photo_menu As Boolean, ByVal close_sketch_menu As Boolean)

        If close_sketch_menu = True Then geo_menuu = False
        If close_gps_menu = True Then gps_menu = False

        If close_circles_menu = True Then ucircle_menuu = False
        If close_rotate_menu = True Then image_menu = False
        grid_menu = False

        rpa_menu = False

        If close_photo_menu = True Then photo_menu = False
        dxf_menu = False

        anno_menu = False
        annotation_current = -1
        set_snap_off()
        scroll_modee = 0
        map_mode = 0
        doing_mousemove = False
        reset_blipss()
    End Sub


    ''' <summary>
    ''' Closes every map menu and resets the interaction state, but does not redraw. The caller must
    ''' call disp_screens afterwards.
    ''' </summary>
    Friend Sub close_all_menus_no_upd_menus_or_scrndsp()

        anno_menu = False
        ucircle_menuu = False
        image_menu = False
        photo_menu = False
        geo_menuu = False
        grid_menu = False           '0
        rpa_menu = False            '0
        photo_menu = False          '0
        dxf_menu = False
        gps_menu = False
        annotation_current = -1         'CAUTION !!!! 
        set_snap_off()

        scroll_modee = 0

        map_mode = 0              'mode_off

        doing_mousemove = False

        reset_blipss()

    End Sub

    Private Sub Button37_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles plot_mo_but.Click
        ' Each step turns a pick mode into its follow-on mode: 1195→1973, 1095→1933 and 95→1032.
        ' The tests run in sequence, but no result equals a later test value, so at most one step
        ' applies. Any other mode stays unchanged and is only redrawn with snap on. A mode that
        ' needs a selected record exits when none is selected.
        If map_mode = 1195 Then
            If cb_mode.SelectedIndex < 0 Then Exit Sub
            map_mode = 1973
        End If

        If map_mode = 1095 Then
            map_mode = 1933
        End If

        If map_mode = 95 Then
            If cb_mode.SelectedIndex < 0 Then Exit Sub
            map_mode = 1032
        End If


        inc_modarr = False
        set_snap_on()
        disp_screens(False, False, True)

    End Sub

    Private Sub Button38_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles plot_ml_but.Click

        ' Unlike the button above, the last branch applies to every mode other than 1195 and 1095:
        ' any such mode becomes 1042 when a record is selected.
        If map_mode = 1195 Then
            If cb_mode.SelectedIndex < 0 Then Exit Sub
            map_mode = 1974

        Else
            If map_mode = 1095 Then
                map_mode = 1943
            Else
                If cb_mode.SelectedIndex < 0 Then Exit Sub
                map_mode = 1042
            End If
        End If

        inc_modarr = False
        set_snap_on()
        disp_screens(False, False, True)

    End Sub

    Private Sub Button39_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles map_ml_clos_but.Click
        finish_multi(True)

    End Sub

    ''' <summary>
    ''' Converts a pixel to map units around the view centre: map = pview + (pixel − half screen
    ''' size) × pzoom_ratee. For example, pview_x 0, half width 400, pixel 500 and rate 2 give 200.
    ''' The result goes to got_map_xx and got_map_yy.
    ''' </summary>
    Friend Sub get_map_poza(ByVal xc As Short, ByVal yc As Short)

        xc -= screen_width_halff
        yc -= screen_height_halff

        got_map_xx = pview_x + xc * pzoom_ratee
        got_map_yy = pview_y + yc * pzoom_ratee


    End Sub

    Private Sub pb_main_MouseWheel(sender As Object, e As MouseEventArgs) Handles mpb.MouseWheel

        ' Zooms while keeping the map point under the cursor fixed. The cursor's offset from the
        ' view centre is measured before and after zooming, and the view is shifted back by the
        ' difference. Example: offset 200 at rate 2; if the rate becomes 1, the offset is 100. The
        ' view moves by +100, and the cursor pixel again maps to 200.
        If e.Delta > 0 Then
            get_map_poza(e.X, e.Y)

            Dim xa As Double = got_map_xx
            Dim ya As Double = got_map_yy

            xa -= pview_x
            ya -= pview_y

            zoomin()

            get_map_poza(e.X, e.Y)

            Dim xb As Double = got_map_xx
            Dim yb As Double = got_map_yy

            xb -= pview_x
            yb -= pview_y

            xa = xb - xa
            ya = yb - ya

            pview_x -= xa
            pview_y -= ya

            ' Only the map is redrawn on wheel steps; the menus are not refreshed.
            update_menus_with_disp_mappp = False
            disp_screens(False, False, True)

        ElseIf e.Delta < 0 Then

            get_map_poza(e.X, e.Y)

            Dim xa As Double = got_map_xx
            Dim ya As Double = got_map_yy

            xa -= pview_x
            ya -= pview_y

            zoomout()

            get_map_poza(e.X, e.Y)

            Dim xb As Double = got_map_xx
            Dim yb As Double = got_map_yy

            xb -= pview_x
            yb -= pview_y

            xa = xb - xa
            ya = yb - ya

            pview_x -= xa
            pview_y -= ya

            update_menus_with_disp_mappp = False
            disp_screens(False, False, True)
        Else

        End If


    End Sub

#End Region

#Region "Clear Field"


    ''' <summary>
    ''' Reorders the field definitions so the names listed in unpack_gp_data come first, in that
    ''' order, followed by the other fields in their old order. Names that match no field are
    ''' skipped. The method returns False when there are fewer than two fields or the check fails,
    ''' and True when there is no group list.
    ''' </summary>
    Friend Overloads Function update_dizp_order() As Boolean

        If fields_count <= 1 Then Return False

        If unpack_gp_count = 0 Then Return True


        Dim j As Integer
        Dim i, k As Integer

        Dim a0 As Integer = 0
        Dim temp_order(fields_count + 1) As Integer
        Dim ggit As Boolean

        For i = 0 To fields_count - 1
            temp_order(i) = -1
        Next

        ' The field arrays are grown to 2 × fields_count + 2 so that slots fields_count + 1 onward
        ' can hold the reordered copy. Example: fields A, B, C with group list C, A give order 2,
        ' 0, 1. Slots 4–6 get C, A, B and are then copied back to slots 0–2. The last call shrinks
        ' the arrays again.
        chk_field_arrayyy((fields_count + fields_count) + 2, True, fields_count)


        For i = 0 To unpack_gp_count - 1

            For j = 0 To fields_count - 1

                If unpack_gp_data(i) = fields_namee(j) Then

                    temp_order(a0) = j
                    a0 += 1
                    Exit For
                End If

            Next


        Next

        ggit = False

        For j = 0 To fields_count - 1

            ggit = False

            For i = 0 To a0 - 1

                If temp_order(i) = j Then ggit = True

            Next

            If ggit = False Then

                temp_order(a0) = j

                a0 += 1

            End If

        Next

        ' Each field index must appear exactly once. A name repeated in the group list adds an
        ' extra entry, for example A, A with three fields gives a0 = 4. The reorder is then
        ' abandoned before any field is copied.
        If a0 <> fields_count Then

            MsgBox("kerror---d£")
            chk_field_arrayyy(fields_count + 1, True, fields_count)
            Return False

        End If

        For i = 0 To fields_count - 1

            If temp_order(i) = -1 Then

                MsgBox("xerror---d£")
                chk_field_arrayyy(fields_count + 1, True, fields_count)
                Return False

            End If

            k = i + fields_count + 1

            copy_f1(temp_order(i), k)

        Next

        For j = 0 To fields_count - 1

            i = fields_count + j + 1

            copy_f1(i, j)

        Next

        chk_field_arrayyy(fields_count + 1, True, fields_count)


        Return True

    End Function


#End Region

#Region "Open Arbor File"

    ''' <summary>
    ''' Loads or merges a file in the .axc format. The live database path is cleared so that saving
    ''' afterwards asks for a new .axd name. Because the loaded data is treated as unchanged, both
    ''' change flags are cleared. The combo box, map limits and draw stack are then rebuilt before
    ''' the current record is selected again.
    ''' </summary>
    Private Sub load_arbfilea(ByVal mergita As Boolean)

        ofd.Title = "Load ArborCAD UK Format File"

        If default_database_pathh <> "" Then ofd.InitialDirectory = default_database_pathh

        ofd.FileName = ""
        ofd.Filter = "ArborCAD files (*.axc)|*.axc"

        If ofd.ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub

        ' Dir$ returns "" when the chosen path does not match an existing file.
        Dim tp As String = Dir$(ofd.FileName, FileAttribute.Normal)
        If tp <> "" Then
        Else
            do_a_message(7, 2, "", True)   'file does not exist
            Exit Sub
        End If

        lock_alert_message(True, "Loading ...", True)
        load_arborcad_file(ofd.FileName, mergita)

        modify_data_file(2, 0, "", "", "", False)
        reset_list_vars()
        database_LIVE_Npath = ""        'flag not loaded up named file yet

        changez_database = False
        edit_changes_mada = False

        loadup_cb_comboxx()
        set_data_map_limitz()
        set_to_reload_drawstak_display()
        lock_alert_message(False, "", False)
        disp_screens(True, True, True)
        set_cbmode_to_indezz(current_index, 0, True)

    End Sub
#End Region

#Region "Load File Paths"

    ''' <summary>
    ''' Lets the user pick a .axt or .axd file. It accepts only the two known headers and skips the
    ''' line after the header. It then returns the rest of the first line starting with "*Y"
    ''' (imp_typ 0) or "*X" (imp_typ 1); for example, "*Yname" gives "name". It returns "" on
    ''' cancel, a missing file, a failed open, a wrong header or no match.
    ''' </summary>
    Friend Function import_from_template_database(ByVal imp_typ As Short) As String

        '0 = template
        '1 = database
        Dim mtrg As String = start_import_from_database_templatee()

        If mtrg = "" Then Return ""
        If File.Exists(mtrg) = False Then Return ""
        If open_sr(mtrg) = False Then Return ""

        Dim hdr As String = sr.ReadLine

        If (hdr = "AXtmt_901_01" Or hdr = "AXdbt_901_01") Then


            hdr = sr.ReadLine

            While (sr.Peek >= 0)
                ' tp here is the shared form field, not a local variable, so its value stays after
                ' the loop.
                tp = Trim$(sr.ReadLine)

                If Len(tp) <> Nothing Then

                    If imp_typ = 0 Then
                        If Len(tp) > 2 Then
                            If (Mid$(tp, 1, 2) = "*Y") Then

                                Call sr.Close()

                                Return Mid$(tp, 3, Len(tp) - 2)


                            End If

                        End If
                    End If
                    If imp_typ = 1 Then
                        If Len(tp) > 2 Then
                            If (Mid$(tp, 1, 2) = "*X") Then

                                Call sr.Close()

                                Return Mid$(tp, 3, Len(tp) - 2)


                            End If

                        End If
                    End If

                End If
            End While

        End If

        sr.Close()
        Return ""

    End Function

    Friend Function start_import_from_database_templatee() As String

        ofd.FileName = ""

        ofd.Title = "Import from Database or Template"
        ' The live database file is preselected when there is one.
        If database_LIVE_Npath <> "" Then
            ofd.FileName = GetFileName(database_LIVE_Npath)
            ofd.InitialDirectory = GetDirectoryName(database_LIVE_Npath)
        End If
        ofd.Filter = "Template Files (*.axt)|*.axt|Database files (*.axd)|*.axd"

        If ofd.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Return ""

        Return ofd.FileName

    End Function

    ''' <summary>
    ''' org_kode 39 only changes the title to template import. Any other code gives "Load" or "Merge
    ''' Database File". The live database location overrides the default folder.
    ''' </summary>
    Friend Function start_load_databasE(ByVal org_kode As Short, Optional ByVal mergi As Boolean = False) As String
        ofd.FileName = ""

        If org_kode = 39 Then
            ofd.Title = "IMPORT TEMPLATE from Database File"
        Else

            ofd.Title = "Load"
            If mergi = True Then ofd.Title = "Merge"
            ofd.Title = ofd.Title & " Database File"

        End If

        check_database_folder()
        If default_database_pathh <> "" Then ofd.InitialDirectory = default_database_pathh

        If database_LIVE_Npath <> "" Then
            ofd.FileName = GetFileName(database_LIVE_Npath)
            ofd.InitialDirectory = GetDirectoryName(database_LIVE_Npath)

        End If
        ofd.Filter = "Database Files (*.axd)|*.axd"

        If ofd.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Return ""

        Return ofd.FileName

    End Function

    Friend Function start_load_map() As String

        ofd.FileName = ""

        ofd.Title = "Load System Map File"

        If database_LIVE_Npath <> "" Then
            ofd.FileName = GetFileName(database_LIVE_Npath)
            ofd.InitialDirectory = GetDirectoryName(database_LIVE_Npath)

        End If
        ofd.Filter = "Map Files (*.axm)|*.axm"
        If ofd.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Return ""

        Return ofd.FileName

    End Function

    Private Sub load_templatez()
        ' Unsaved template changes trigger a prompt only when the template already has a path. A
        ' declined prompt leaves the current template in place.
        If changez_template And template_LIVE_Npath <> "" Then
            If Not do_yesno_box("changes_tp", "") Then Exit Sub
        End If

        Dim tmp As String = Open_template_path()

        If tmp = "" Then Exit Sub

        ' The live template path changes only when the load succeeds, so a failed load keeps the
        ' old path for the next save.
        Dim bGogog As Boolean = load_true_templatee(tmp)

        If bGogog = True Then
            template_LIVE_Npath = tmp
        End If

    End Sub

    Private Sub load_mapa()

        Dim ln As String = start_load_map()
        If ln = "" Then Exit Sub

        Dim bGogog As Integer = load_true_maparr(ln)

        ' Since Nothing is 0 here, any result of 0 or more counts as success. The map path is
        ' stored with the database, so the database is marked changed. User circles and GPS points
        ' are cleared, and the grid origin is reset for the new map.
        If bGogog >= Nothing Then

            dbase_map_pathh = ln
            changez_map = False
            clear_user_circless()
            clear_user_gps()
            update_work_spacee()
            set_grid_to_0_0()
            changez_database = True

            edit_changes_mada = True


        End If


    End Sub

    Friend Function Open_template_path() As String

        ofd.FileName = ""

        ofd.Title = "Load Template File"

        check_template_folder()
        If default_template_path <> "" Then ofd.InitialDirectory = default_template_path

        If template_LIVE_Npath <> "" Then
            ofd.FileName = GetFileName(template_LIVE_Npath)
            ofd.InitialDirectory = GetDirectoryName(template_LIVE_Npath)
        End If
        ofd.Filter = "Template Files (*.axt)|*.axt"
        If ofd.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Return ""

        Return ofd.FileName

    End Function
#End Region

#Region "Templates"

    ''' <summary>
    ''' In export mode the dialog starts with no folder or file name. After any successful save, the
    ''' chosen file becomes the live template path and the changed flag is cleared.
    ''' </summary>
    Friend Overloads Sub save_templatee(Optional ByVal doing_export_selected_fields As Boolean = False)
        sfd.FileName = ""

        If doing_export_selected_fields = True Then
            sfd.Title = "Export Fields as Template File"
        Else

            sfd.Title = "Save Template File"

            check_template_folder()
            sfd.InitialDirectory = default_template_path


            If template_LIVE_Npath <> "" Then
                sfd.FileName = GetFileName(template_LIVE_Npath)

                sfd.InitialDirectory = GetDirectoryName(template_LIVE_Npath)
            End If

        End If

        sfd.Filter = "Template Files (*.axt)|*.axt"

        If sfd.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub

        If save_true_template(sfd.FileName, doing_export_selected_fields) = True Then

            template_LIVE_Npath = sfd.FileName
            changez_template = False

        End If
    End Sub

    ''' <summary>
    ''' Appends ".axm" to the trimmed suggested name to prefill the dialog. It returns the saved
    ''' path, or "" when the user cancels or the save fails.
    ''' </summary>
    Friend Function save_mapparr(ByVal sugg_fname As String) As String
        'SAVE MAP 
        sfd.Title = "Save as AxciScape/ArborShadow System Map File"

        tp = Trim$(sugg_fname)

        If tp <> "" Then
            tp = tp & ".axm"

        End If

        sfd.FileName = tp

        If database_LIVE_Npath <> "" Then
            sfd.InitialDirectory = GetDirectoryName(database_LIVE_Npath)

        End If

        sfd.Filter = "Map Files (*.axm)|*.axm"


        If sfd.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
            Return ""

        Else

            If save_true_mapdata(sfd.FileName) = True Then

                Return sfd.FileName

            Else
                Return ""


            End If


        End If
    End Function

#End Region


    ''' <summary>
    ''' Adds a record at the picked point. In mode 1195 the new record copies the current record's
    ''' data without its XYZ, photos and clear-on-copy fields. In other modes it starts from the
    ''' pre-fill data. process_data_line then writes the point into data(current_index).
    ''' </summary>
    Private Sub plot_add_copy_single_tree_mouseup(ByVal xi As Double, ByVal yi As Double, ByVal zi As Double)

        Dim temp_str As String = ""
        Dim tx As New Double
        Dim ty As New Double
        Dim tz As New Double

        tx = xi
        ty = yi
        tz = zi

        If map_mode = 1195 Then
            temp_str = remove_xyzz(data(current_index))
            temp_str = remove_photos(temp_str)
            temp_str = remove_any_clear_on_copy(temp_str)

        Else
            temp_str = load_pre_fill_data()

        End If

        add_anew_rowww(temp_str)

        If Not is_edit_scrn_in_vieww() Then set_edit_one_window()

        xyz_pick_array(0, 0) = tx
        xyz_pick_array(1, 0) = ty
        xyz_pick_array(2, 0) = tz


        xyz_pick_count = 1

        process_data_line(0)

        set_snap_off()
        map_mode = 0              'mode_off

        changez_database = True

        edit_changes_mada = True

        set_to_reload_drawstak_display()
        set_data_map_limitz()
        disp_screens(True, True, True)        'OK

    End Sub

    ''' <summary>
    ''' Adds an empty record at the picked point and stores the diameter passed in. If the diameter
    ''' cannot be stored, it returns False, and the added row remains, with snap and the map mode
    ''' left as they were.
    ''' </summary>
    Private Function plot_add_copy_single_tree_mouseup_READ_DIAMm(ByVal xi As Double, ByVal yi As Double, ByVal zi As Double, ByVal mdia As Double) As Boolean

        Dim temp_str As String = ""
        Dim tx As New Double
        Dim ty As New Double
        Dim tz As New Double

        tx = xi
        ty = yi
        tz = zi

        add_anew_rowww(temp_str)


        If Not is_edit_scrn_in_vieww() Then set_edit_one_window()

        xyz_pick_array(0, 0) = tx
        xyz_pick_array(1, 0) = ty
        xyz_pick_array(2, 0) = tz
        xyz_pick_count = 1

        If Not process_data_line_FORCE_DIAmm(mdia, 0) Then Return False

        set_snap_off()
        map_mode = 0              'mode_off

        changez_database = True

        edit_changes_mada = True

        set_to_reload_drawstak_display()
        set_data_map_limitz()
        disp_screens(True, True, True)        'OK

        Return True

    End Function
    ''' <summary>
    ''' Moves the current record to the picked point and sets its diameter. On failure it returns
    ''' before any change flags or display updates.
    ''' </summary>
    Private Function plot_single_tree_mouseupp_READ_DIAM(ByVal xi As Double, ByVal yi As Double, ByVal zi As Double, ByVal mdia As Double) As Boolean

        xyz_pick_array(0, 0) = xi
        xyz_pick_array(1, 0) = yi
        xyz_pick_array(2, 0) = zi
        xyz_pick_count = 1
        If Not process_data_line_FORCE_DIAmm(mdia, 0) Then Return False

        set_to_reload_drawstak_display()

        changez_database = True
        edit_changes_mada = True

        reset_map_interface(False, False, False, True, True)
        set_data_map_limitz()
        disp_screens(True, True, True)
        Return True

    End Function

    ''' <summary>
    ''' Replaces the XYZ string with the first store_convert_mxyz(0, -1) point and sets the mtype.
    ''' The other fields go back unchanged through unpack and repack. Always returns True.
    ''' </summary>
    Private Function process_data_line(ByVal NOT_FIELDS As Short) As Boolean

        unpack_data_linea(data(current_index))

        unpack_svr_xyz_NOT_FIELDSs = store_convert_mxyz(0, -1)
        unpack_svr_mtypa_NOT_FIELDS = NOT_FIELDS

        data(current_index) = repack_data_line()

        Return True
    End Function


    ''' <summary>
    ''' Converts the diameter before storing it: divide by map_units_factor, multiply by 1000 when
    ''' MOD_PLOT_DIA_MM is set, then multiply by MOD_PLOT_DIA_FACTOR. For example, 0.5 with factors
    ''' 1 and MM on gives 500. A zero diameter, or a template without MOD_PLOT_DIA_field, returns
    ''' False before the record is unpacked, so the record stays as it was.
    ''' </summary>
    Private Function process_data_line_FORCE_DIAmm(ByVal mdia As Double, ByVal NOT_FIELDS As Short) As Boolean

        If mdia = Nothing Then Return False

        mdia /= map_units_factor

        If MOD_PLOT_DIA_MM Then mdia *= 1000.0


        mdia *= MOD_PLOT_DIA_FACTOR

        Dim a As Integer = get_field_index_from_name(MOD_PLOT_DIA_field)

        If a < 0 Then Return False
        unpack_data_linea(data(current_index))

        unpack_svr_xyz_NOT_FIELDSs = store_convert_mxyz(0, -1)
        unpack_svr_mtypa_NOT_FIELDS = NOT_FIELDS

        Dim get_it As Integer
        Dim j As Boolean = False

        ' Updates the first unpacked entry with the diameter field's name. If the record has no
        ' such entry, a new name and value pair is appended after chk_array makes room.
        For get_it = 0 To unpack_data_count - 1

            If unpack_data_name(get_it) <> "" Then

                If unpack_data_name(get_it) = MOD_PLOT_DIA_field Then

                    unpack_data_data(get_it) = mdia
                    j = True
                    Exit For

                End If

            End If

        Next
        If Not j Then
            chk_array("unpack", 1, 1, False)
            unpack_data_name(unpack_data_count) = MOD_PLOT_DIA_field
            unpack_data_data(unpack_data_count) = mdia
            unpack_data_count += 1
        End If

        data(current_index) = repack_data_line()

        Return True
    End Function


    ''' <summary>
    ''' Same as the diameter version, but only the position and mtype change. The photo and sketch
    ''' menus are closed afterwards.
    ''' </summary>
    Private Sub plot_single_tree_mouseuppp(ByVal xi As Double, ByVal yi As Double, ByVal zi As Double)

        xyz_pick_array(0, 0) = xi
        xyz_pick_array(1, 0) = yi
        xyz_pick_array(2, 0) = zi
        xyz_pick_count = 1

        process_data_line(0)

        set_to_reload_drawstak_display()

        changez_database = True
        edit_changes_mada = True

        reset_map_interface(False, False, False, True, True)

        set_data_map_limitz()
        disp_screens(True, True, True)

    End Sub

    ''' <summary>
    ''' Clones the current record without its XYZ, photos or clear-on-copy fields and sets the given
    ''' diameter. No point is set here, so the position comes from whatever xyz_pick_array already
    ''' holds. The display is updated whether or not the diameter was stored.
    ''' </summary>
    Private Sub plot_add_copy_single_tree_mouseup_clone(ByVal mdia As Double)

        Dim temp_str As String = ""
        temp_str = remove_xyzz(data(current_index))
        temp_str = remove_photos(temp_str)
        temp_str = remove_any_clear_on_copy(temp_str)


        add_anew_rowww(temp_str)

        If Not is_edit_scrn_in_vieww() Then set_edit_one_window()

        process_data_line_FORCE_DIAmm(mdia, 0)

        set_snap_off()
        map_mode = 0              'mode_off

        changez_database = True

        edit_changes_mada = True

        set_to_reload_drawstak_display()
        set_data_map_limitz()
        disp_screens(True, True, True)

    End Sub

End Class
