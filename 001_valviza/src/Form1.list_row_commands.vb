' Command handlers and helpers for the row list and map view. Each row in data() is a packed
' string: helpers call unpack_data_linea to spread it into the shared unpack_* variables, change
' them, and call repack_data_line to write it back, so every unpack must be followed by its own
' repack before the next unpack. Editing commands set changez_database and edit_changes_mada, call
' backup_dddbase, wrap the work in lock_alert_message on/off calls, and end by redrawing through
' disp_screens. The slider mouse handlers turn puck positions into clm_field_master and
' row_line_masterr, which set the first visible column and row.
Imports System.Drawing.Printing
Imports System.Drawing.Drawing2D
Imports System.Math
Imports System.IO.StringReader
Imports Microsoft.VisualBasic.FileIO
Partial Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub Button6_Click_1(sender As Object, e As EventArgs) Handles Button6.Click

        ' Clears every part of the map interface, then redraws with only the third disp_screens
        ' flag set.
        reset_map_interface(True, True, True, True, True)
        disp_screens(False, False, True)

    End Sub


    Private Sub c1_pik_but_Click(sender As Object, e As EventArgs) Handles c1_pik_but.Click

        ' Puts the map into a picking mode for the first user circle. Circle 2 uses mode 2001 in
        ' the same way.
        map_mode = drawstak_interval_before_warning
        inc_modarr = False
        set_snap_on()
        disp_screens(False, False, True)

    End Sub


    Private Sub c1_val_but_Click(sender As Object, e As EventArgs) Handles c1_val_but.Click

        do_cc_vala(0)

    End Sub

    ''' <summary>
    ''' indy selects the user circle: 0 is circle 1 and 1 is circle 2. Only those two have buttons
    ''' whose caption is updated.
    ''' </summary>
    Private Sub do_cc_vala(indy As Int16)
        Dim vall As Single
        do_JUST_map_info_lab("User Circle " & CStr(indy + 1), "Enter Radius value", True, "")
        tp = do_remote_valar("Select Value for Radius", 0.5, 0.5, "", -1)
        ' An empty reply means the prompt was cancelled, so the stored radius is left as it was.
        If tp <> "" Then
            ' Val reads the leading number and gives 0 for text that is not numeric, so "2.5m"
            ' stores 2.5.
            vall = Val(tp)
            ucircle_diam(indy) = vall
            If indy = 0 Then c1_val_but.Text = CStr(ucircle_diam(indy))
            If indy = 1 Then c2_val_but.Text = CStr(ucircle_diam(indy))
        End If
        ' Runs on cancel as well, so the crossings are always recomputed from the current radii.
        update_crossing_user_circles()
        disp_screens(False, False, True)
    End Sub

    Private Sub c2_val_but_Click(sender As Object, e As EventArgs) Handles c2_val_but.Click

        do_cc_vala(1)

    End Sub

    Private Sub c2_pik_but_Click(sender As Object, e As EventArgs) Handles c2_pik_but.Click

        map_mode = 2001
        inc_modarr = False
        set_snap_on()
        disp_screens(False, False, True)

    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles lockzoom_but.Click

        ' Toggles inc_modarr. Turning it off only refreshes the map menus. Turning it on needs the
        ' current row to have coordinates, then zooms to that object.
        If inc_modarr = True Then
            inc_modarr = False
            update_map_menuzz()
        Else
            If (does_current_index_have_an_xyz(True) = False) Then Exit Sub
            inc_modarr = True
            zoom_object()
        End If

    End Sub

    Private Sub Button4_Click_1(sender As Object, e As EventArgs) Handles map_copy_but.Click

        ' Each guard exits quietly. The copy mode starts only with fields defined, a current row
        ' and an xyz field present.
        If Not chk_fields_exist_message("") Then Exit Sub
        If current_index < 0 Then Exit Sub
        If Not check_xyz_field_exists() Then Exit Sub
        annotation_current = -1
        map_mode = 1195
        inc_modarr = False
        set_snap_on()
        disp_screens(False, False, True)

    End Sub
    ''' <summary>
    ''' Strips a packed row of every field whose fields_soptionxx has bit 1 set. For example, option
    ''' 3 gives 3 And 1 = 1, so the entry's name is blanked, while option 2 gives 0 and the entry is
    ''' kept. Entries whose name matches no field are left alone. The result is the repacked line.
    ''' </summary>
    Private Function remove_any_clear_on_copy(fm As String) As String
        Dim i, j As Integer
        unpack_data_linea(fm)
        If unpack_data_count = 0 Then Return fm
        For i = 0 To (unpack_data_count - 1)
            j = get_field_index_from_name(unpack_data_name(i))
            If (j >= 0) Then
                If ((fields_soptionxx(j) And 1) = 1) Then
                    unpack_data_name(i) = ""
                End If
            End If
        Next i
        Return repack_data_line()
    End Function
    ''' <summary>
    ''' Clears the geometry of a packed row: the type becomes 0 and the xyz string becomes empty.
    ''' All other unpacked values are repacked unchanged.
    ''' </summary>
    Private Function remove_xyzz(fm As String) As String
        unpack_data_linea(fm)
        unpack_svr_mtypa_NOT_FIELDS = 0
        unpack_svr_xyz_NOT_FIELDSs = ""
        Return repack_data_line()
    End Function
    Private Function remove_photos(fm As String) As String
        unpack_data_linea(fm)
        unpack_svr_ima_NOT_FIELDS = ""
        Return repack_data_line()
    End Function
    ''' <summary>
    ''' Stores the three window states and rebuilds the layout from them before redrawing every
    ''' screen.
    ''' </summary>
    Private Sub set_mwin_and_actionit(mv1 As Int16, mv2 As Int16, mv3 As Int16)
        mwin_1_stat = mv1
        mwin_2_stat = mv2
        mwin_3_stat = mv3
        set_screen_layoutt(False, orient_hoz, mwin_1_stat, mwin_2_stat, mwin_3_stat)
        disp_screens(True, True, True)
    End Sub

    Private Sub Button12_Click(sender As Object, e As EventArgs) Handles tbox_but.Click

        clear_list_block_stats()
        reset_edit_scroll()
        ' gp_return stays -1 when the options dialog is closed without accepting, and then only a
        ' redraw follows.
        gp_return = -1
        Dim formx = New options()
        formx.ShowDialog()
        If gp_return < 0 Then
            disp_screens(True, True, True)
            Exit Sub
        End If
        ' After the dialog is accepted, preferences are saved, the map display is set to reload,
        ' and the database is flagged as changed.
        save_prefz()
        set_to_reload_drawstak_display()
        reset_edit_scroll()
        disp_screens(True, True, True)
        changez_database = True
        edit_changes_mada = True
        Exit Sub
    End Sub
    Private Sub Form1_SizeChanged(sender As Object, e As EventArgs) Handles MyBase.SizeChanged

        adjust_resize_layout()

    End Sub

    Private Sub DisableToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DisableToolStripMenuItem.Click

        do_enable_disable(False, True)
        Exit Sub
    End Sub

    Private Sub CopyToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CopyToolStripMenuItem.Click

        If current_index < 0 Then Exit Sub
        load_copy_bufferr(False, True)
        Exit Sub

    End Sub
    ''' <summary>
    ''' Pastes the copy buffer at current_index. Buffered rows are stripped of geometry and
    ''' clear-on-copy fields only after they are written, so the first paste carries them and later
    ''' pastes of the same buffer do not.
    ''' </summary>
    Private Sub do_paste_replace(from_edit_screen As Boolean)

        Dim i, j As Integer
        Dim tempa, tempsv As Int16
        Dim tempst As String
        If current_index < 0 Then Exit Sub
        If copy_buff_count = 0 Then Exit Sub

        lock_alert_message(True, "", True)
        ' From the edit screen only a single buffered row can be pasted, and the current row keeps
        ' its own geometry.
        If from_edit_screen = True Then
            ' The lock is released here because the exit happens after it was taken.
            If copy_buff_count <> 1 Then
                lock_alert_message(False, "", False)
                Exit Sub
            End If
            ' The target row's type and xyz string are saved before the overwrite and put back
            ' afterwards. This only works because each unpack replaces the shared unpack state.
            unpack_data_linea(data(current_index))
            tempsv = unpack_svr_mtypa_NOT_FIELDS
            tempst = unpack_svr_xyz_NOT_FIELDSs
            copy_buff(0) = remove_xyzz(copy_buff(0))
            copy_buff(0) = remove_any_clear_on_copy(copy_buff(0))
            data(current_index) = copy_buff(0)
            unpack_data_linea(data(current_index))
            unpack_svr_mtypa_NOT_FIELDS = tempsv
            unpack_svr_xyz_NOT_FIELDSs = tempst
            data(current_index) = repack_data_line()
        Else
            If copy_buff_count = 1 Then
                data(current_index) = copy_buff(0)
                copy_buff(0) = remove_xyzz(copy_buff(0))
                copy_buff(0) = remove_any_clear_on_copy(copy_buff(0))
            Else
                ' Opens copy_buff_count-1 new slots after the current row, so the first buffered
                ' row replaces the current one and the rest are inserted. For example, at
                ' current_index 4 with 3 rows buffered, the old rows from 5 onward move down by 2
                ' and rows 4 to 6 receive the buffer.
                make_space((current_index + 1), (copy_buff_count - 1))
                For j = 0 To (copy_buff_count - 1)
                    data(current_index + j) = copy_buff(j)
                    copy_buff(j) = remove_xyzz(copy_buff(j))
                    copy_buff(j) = remove_any_clear_on_copy(copy_buff(j))
                Next j
            End If
        End If
        changez_database = True
        edit_changes_mada = True
        ' The backup is taken after data() has been written here.
        backup_dddbase(False)
        set_to_reload_drawstak_display()
        update_cb_combo_linea(current_index)
        lock_alert_message(False, "", False)
        disp_screens(True, True, True)
    End Sub

    Private Sub StatusToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StatusToolStripMenuItem.Click

        do_statuss()
    End Sub
    ''' <summary>
    ''' Mode 2 of update_fields_userdatar fills the_text_dump with the current row's problems. The
    ''' function returns True only when there was text to show, and the dump is cleared before and
    ''' after.
    ''' </summary>
    Private Function do_statuss() As Boolean
        the_text_dump = ""
        If current_index < 0 Then Return False
        update_fields_userdatar(current_index, 2, True)
        If the_text_dump = "" Then
            do_msgboz("No errors found.", "", 0, "")
            Return False
        End If
        do_msgboz(the_text_dump, "", 0, "")
        the_text_dump = ""
        Return True
    End Function

    Private Sub TestToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TestToolStripMenuItem.Click

        ' Runs the single-row or block delete, with the usual confirmation.
        do_delete(0, False)

        Exit Sub

    End Sub
    ''' <summary>
    ''' Moves rows from inf onward down by spaceneeded, working from the end backwards so no row is
    ''' overwritten before it is copied. For example, with data_count 6, inf 5 and spaceneeded 2,
    ''' data(5) moves to data(7) and data_count becomes 8. Slots inf to inf+spaceneeded-1 are left
    ''' for the caller to fill.
    ''' </summary>
    Private Sub make_space(inf As Integer, spaceneeded As Integer)

        Dim i As Integer
        If fields_count <= 0 Then Exit Sub
        If data_count <= 0 Then Exit Sub
        If inf < 0 Then Exit Sub
        chk_array("data", (spaceneeded + 1), spaceneeded, False)
        ' When inf is at or beyond the end, nothing is shifted but data_count still grows.
        If inf < data_count Then
            For i = (data_count - 1) To 0 Step -1
                If i < inf Then Exit For
                data(i + spaceneeded) = data(i)
            Next i
        End If
        data_count = data_count + spaceneeded

    End Sub

    ''' <summary>
    ''' doing_mark chooses the marked flag or the disabled flag, and enabla is the value written. A
    ''' complete block selection (start and end both set) is changed row by row, skipping indices
    ''' past data_count. Without a block, only the current row changes.
    ''' </summary>
    Private Sub do_enable_disable(doing_mark As Boolean, enabla As Boolean)
        Dim i As Integer
        If Not is_there_valid_cindex_fieldscount_datacount() Then Exit Sub
        lock_alert_message(False, "", True)
        edit_changes_mada = True
        backup_dddbase(False)
        If (list_select_stat_startt = True And list_select_stat_end = True) Then
            For i = list_select_start To list_select_end
                If (i < data_count) Then
                    unpack_data_linea(data(i))
                    If (doing_mark = True) Then
                        unpack_svr_marked = enabla
                    Else
                        unpack_svr_disabled = enabla
                    End If
                    data(i) = repack_data_line()
                End If
            Next i
        Else
            unpack_data_linea(data(current_index))
            If (doing_mark = True) Then
                unpack_svr_marked = enabla
            Else
                unpack_svr_disabled = enabla
            End If
            data(current_index) = repack_data_line()
        End If
        changez_database = True
        lock_alert_message(False, "", False)
        disp_screens(True, True, True)

    End Sub

    ''' <summary>
    ''' moga 0 deletes the selected block, or the current row when there is no block. moga 1 deletes
    ''' every marked row. Rows are first tagged with "&lt;#delete#&gt;" and then removed in one
    ''' compaction pass. Other moga values tag nothing, but the pass and the resets still run.
    ''' </summary>
    Private Sub do_delete(moga As Int16, ig_mess As Boolean)
        Dim i, j, skitcha, sa, ea As Integer
        If data_count <= 0 Then Exit Sub
        If (moga = 0) Then
            If current_index < 0 Then Exit Sub
            If ig_mess = False Then
                If (do_yesno_box("delete_one", "") = False) Then Exit Sub
            End If
            If (list_select_stat_startt = True And list_select_stat_end = True) Then
                sa = list_select_start
                ea = list_select_end
                For i = sa To ea
                    If (i < data_count) Then
                        data(i) = "<#delete#>"
                    End If
                Next i
            Else
                data(current_index) = "<#delete#>"
            End If
        End If
        If (moga = 1) Then
            If ig_mess = False Then
                If (do_yesno_box("delete_one", "") = False) Then Exit Sub
            End If
            For i = 0 To (data_count - 1)
                unpack_data_linea(data(i))
                If (unpack_svr_marked = True) Then
                    data(i) = "<#delete#>"
                End If
            Next i
        End If
        lock_alert_message(False, "", True)
        changez_database = True
        edit_changes_mada = True
        backup_dddbase(False)
        clear_list_block_stats()
        ' Every row is copied to data(skitcha), but skitcha moves on only past kept rows, so
        ' tagged rows are overwritten. For example, with rows A, X, B where X is tagged, the
        ' result is A, B and data_count becomes 2.
        skitcha = 0
        For i = 0 To (data_count - 1)
            data(skitcha) = data(i)
            If (data(i) <> "<#delete#>") Then
                skitcha = skitcha + 1
            End If
        Next i
        data_count = skitcha
        ' When the top visible row falls past the new end, it moves to five rows before the end
        ' and is then clamped at 0.
        If (row_line_masterr >= data_count) Then
            row_line_masterr = data_count - 5
        End If
        If (row_line_masterr < 0) Then
            row_line_masterr = 0
        End If
        ' j is the number of rows that fit in lpb. For example, a height of 400 with rows of 20
        ' gives 20, so a list of 12 rows scrolls back to the top.
        j = Int(lpb.Height / list_scrn_row_hgtt)
        If (data_count < j) Then
            row_line_masterr = 0
        End If
        loadup_cb_comboxx()
        ' The selection is cleared because row indices have shifted.
        current_index = -1
        set_to_reload_drawstak_display()
        set_data_map_limitz()
        lock_alert_message(False, "", False)
        set_cbmode_to_indezz(current_index, 0, True)
    End Sub
    Private Sub Label4_Click(sender As Object, e As EventArgs) Handles Label4.Click
        ' Builds the map context menu. Every conditional item is disabled first and then enabled
        ' only when its data is present.
        annotation_current = -1
        map_list_zoommap_cms.Enabled = map_dxf_statass
        map_list_repozSOBJ_cms.Enabled = False
        map_list_over_cms.Enabled = False
        map_list_deleteall_cms.Enabled = False
        map_list_zoomobj_cms.Enabled = False
        map_list_delete_cms.Enabled = False
        map_list_repozobj2_cms.Enabled = False
        explode_cms.Enabled = False

        If fields_count > 0 Then
            If data_count > 0 Then
                map_list_deleteall_cms.Enabled = True
                If current_index >= 0 Then
                    map_list_delete_cms.Enabled = True
                    unpack_data_linea(data(current_index))
                    If unpack_svr_xyz_NOT_FIELDSs <> "" Then
                        decode_xyz_field_stringy(unpack_svr_xyz_NOT_FIELDSs, -1)
                        If xyz_count <> 0 Then
                            map_list_repozSOBJ_cms.Enabled = True
                            map_list_over_cms.Enabled = True
                            ' Explode is offered only for an object of type 1 that has more than
                            ' one point.
                            If unpack_svr_mtypa_NOT_FIELDS = 1 Then
                                If xyz_count > 1 Then
                                    explode_cms.Enabled = True
                                End If
                            End If
                        End If
                    End If
                End If
                ' A nonzero result from modify_data_file with code 71 enables the object zoom and
                ' second reposition items, whether or not a current row exists.
                If modify_data_file(71, 0, "", "", "", False) <> 0 Then
                    map_list_repozobj2_cms.Enabled = True
                    map_list_zoomobj_cms.Enabled = True
                End If
            End If
        End If
        ' Orange marks the magnifier and radial measure items whose toggles are on, and white
        ' marks them off.
        map_list_mag_cms.BackColor = Color.White
        If zoom_windoww = True Then map_list_mag_cms.BackColor = Color.Orange
        map_list_over_cms.BackColor = Color.White
        If radial_measure = True Then map_list_over_cms.BackColor = Color.Orange
        repozzy_cms.Enabled = is_anything_repozable()
        adv_but_mm_cms.Checked = SHOW_adv_but
        cms_map.Show(Cursor.Position.X, Cursor.Position.Y)
    End Sub

    Private Sub ToolStripMenuItem3_Click(sender As Object, e As EventArgs) Handles map_list_mag_cms.Click

        magitt()

    End Sub

    Private Sub ToolStripMenuItem6_Click(sender As Object, e As EventArgs) Handles map_list_over_cms.Click

        radial_measure_it()

    End Sub
    Private Sub radial_measure_it()

        ' Without a valid current row and coordinates, the flag is forced True so the next line
        ' turns it off. In that state the measurement can only be switched off, never on.
        If Not is_there_valid_cindex_fieldscount_datacountt_and_valid_xy() Then radial_measure = True
        radial_measure = Not radial_measure
        disp_screens(False, False, True)

    End Sub
    Private Function is_there_valid_datacount() As Boolean
        If data_count <= 0 Then Return False
        Return True
    End Function
    Private Function is_there_valid_cindex_fieldscount_datacount() As Boolean
        If current_index < 0 Then Return False
        If fields_count <= 0 Then Return False
        Return is_there_valid_datacount()
    End Function
    ''' <summary>
    ''' The modify_data_file check runs first, and the row and field checks follow the same order as
    ''' in the function above.
    ''' </summary>
    Private Function is_there_valid_cindex_fieldscount_datacountt_and_valid_xy() As Boolean
        Dim k As Integer
        k = modify_data_file(71, 0, "", "", "", False)
        If k = 0 Then Return False
        If current_index < 0 Then Return False
        If fields_count <= 0 Then Return False
        Return is_there_valid_datacount()
    End Function
    ''' <summary>
    ''' Deletes only the current row, ignoring any block selection. The copy loop skips the row at
    ''' current_index in the same way as the compaction in do_delete.
    ''' </summary>
    Private Sub delly_object()
        Dim i, j As Integer

        If Not is_there_valid_cindex_fieldscount_datacount() Then Exit Sub

        If do_yesno_box("delete_one", "") = False Then
            Exit Sub
        End If
        changez_database = True
        edit_changes_mada = True
        backup_dddbase(False)
        lock_alert_message(False, "", True)

        j = 0
        For i = 0 To (data_count - 1)
            data(j) = data(i)
            If i <> current_index Then j = j + 1
        Next i
        data_count = j
        ' The flag stays True only while the combo is reloaded.
        ignore_dsp_map_screen = True
        loadup_cb_comboxx()
        ignore_dsp_map_screen = False
        current_index = -1
        reset_map_interface(True, True, True, True, True)
        set_to_reload_drawstak_display()
        lock_alert_message(False, "", False)
        set_data_map_limitz()
        set_cbmode_to_indezz(current_index, 0, True)

    End Sub

    ''' <summary>
    ''' Type 100 gets the xyz column menu. The listed types get the basic menu, and every other type
    ''' gets the full menu after do_clm_meny sets up its items. Each menu opens 20 pixels left and 5
    ''' pixels above the cursor.
    ''' </summary>
    Private Sub activate_cms_list_dd(ftyp As Int16)
        Dim s As Boolean

        If ftyp = 100 Then   'if FTYPE is XYZ then diff type ts
            cms_clm_xyz_list.Show(Cursor.Position.X - 20, Cursor.Position.Y - 5)
        Else
            s = True
            If ftyp = 120 Then s = False
            If ftyp = 201 Then s = False
            If ftyp = 300 Then s = False
            If ftyp = 200 Then s = False
            If ftyp = 202 Then s = False
            If ftyp = 555 Then s = False
            If ftyp = 557 Then s = False
            do_clm_meny()
            If s = False Then
                cms_clm_list_basic.Show(Cursor.Position.X - 20, Cursor.Position.Y - 5)
            Else
                cms_clm_list.Show(Cursor.Position.X - 20, Cursor.Position.Y - 5)
            End If
        End If
        Exit Sub
    End Sub
    ''' <summary>
    ''' Returns True when txty is already in the field's drop-down list or the list already holds 25
    ''' or more entries. Otherwise, with just_look False, it appends txty followed by the "~"
    ''' terminator and returns False, so False after a write means the text was added.
    ''' </summary>
    Private Function add_or_look_data_to_drop_down_field_130(ByVal just_look As Boolean, ByVal fieldy As Integer, txty As String) As Boolean
        Dim i As Integer

        unpack_combo_line_squiggleTERMy(fields_controldata(fieldy))
        If unpack_combo_count >= 25 Then Return True
        If unpack_combo_count <> 0 Then
            For i = 0 To (unpack_combo_count - 1)
                If txty = unpack_combo_data(i) Then Return True
            Next i
        End If
        If just_look = True Then Return False
        fields_controldata(fieldy) = fields_controldata(fieldy) & txty & "~"
        Return False
    End Function
    ''' <summary>
    ''' The "Add to Field List" item appears only for a type-130 field with a grid column, a current
    ''' row and a selected cell, and only when the cell's text is not already in a list that still
    ''' has room.
    ''' </summary>
    Private Sub do_clm_meny()
        add_field_text = ""
        cms_add_field_sep.Visible = False
        cms_add_field.Visible = False

        If current_field >= 0 Then
            If selected_grid_column >= 0 Then
                If current_index >= 0 Then
                    If fields_typk(current_field) = 130 Then
                        If cell_select_stat >= 0 Then
                            update_fields_userdatar(current_index, 0, False)
                            add_field_text = fields_userdata(current_field)

                            If add_or_look_data_to_drop_down_field_130(True, current_field, add_field_text) = False Then
                                cms_add_field.Text = "Add  " & add_field_text & "  to Field List"
                                cms_add_field_sep.Visible = True
                                cms_add_field.Visible = True
                            Else
                                add_field_text = ""

                            End If
                        End If
                    End If
                End If
            End If
        End If

        ' Paste needs something in the copy buffer and a current row to paste over.
        cms_paste.Enabled = False
        If copy_buff_count > 0 And current_index >= 0 Then cms_paste.Enabled = True

        sel_blok_end.Enabled = False
        If list_select_stat_startt = True Then sel_blok_end.Enabled = True

        set_a_sela.Enabled = False
        cms_clm_list_sct2.Enabled = False

        ' The block commands need a grid column and a complete block selection.
        If selected_grid_column < 0 Then Exit Sub
        If list_select_stat_startt = True And list_select_stat_end = True Then
            set_a_sela.Enabled = True
            cms_clm_list_sct2.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Left or right clicks act only when no slider is already live (sliderz_live = -1). A press on
    ''' the horizontal puck starts a column drag, and the vertical puck is checked only when rows
    ''' exist. Each drag records both the cursor and the puck position at the press.
    ''' </summary>
    Private Sub npb_MouseDown(sender As Object, e As MouseEventArgs) Handles lpb.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Or e.Button = Windows.Forms.MouseButtons.Right Then

            Dim b, y As Integer
            b = e.X
            y = e.Y
            Dim my_point As Point = New Point(b, y)

            If sliderz_live = -1 Then
                If (hoz_slider_puck.Contains(my_point)) Then
                    hoz_slider_puck_stat = True
                    hoz_slider_puck_x = b
                    hoz_slider_puck_true_x = hoz_slider_puck.X
                    Exit Sub
                End If
                If data_count > 0 Then
                    If (vert_slider_puck.Contains(my_point)) Then
                        vert_slider_puck_stat = True
                        vert_slider_puck_y = y
                        vert_slider_puck_true_y = vert_slider_puck.Y
                        Exit Sub
                    End If
                End If
            End If
            ' A press outside lpb, or within 2 pixels of its top, does not set the scroll start
            ' point.
            Dim shwinx As Boolean = False
            If e.X < 0 Then shwinx = True
            If e.X > lpb.Width Then shwinx = True
            If e.Y < 2 Then shwinx = True
            If e.Y > lpb.Height Then shwinx = True
            If shwinx = False Then
                hold_scroll_start_x = e.X
                hold_scroll_start_yy = e.Y
            End If

        End If


    End Sub
    Private Sub npb_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles lpb.MouseMove

        If sliderz_live = -1 Then
            If (hoz_slider_puck_stat = True) Then
                ' sx2 keeps the grab point under the cursor. For example, with the puck at 100 and
                ' the press at 110, sx2 is -10, so moving to 150 puts the puck at 140.
                sx2 = hoz_slider_puck_true_x - hoz_slider_puck_x
                hoz_slider_puck.X = (e.X + sx2)
                If (hoz_slider_puck.X < hoz_slider_left.Right) Then
                    hoz_slider_puck.X = hoz_slider_left.Right
                End If
                If (hoz_slider_puck.X > (hoz_slider_right.X - hoz_slider_puck.Width)) Then
                    hoz_slider_puck.X = hoz_slider_right.X - hoz_slider_puck.Width
                End If
                ' The puck offset beyond 40 pixels is divided by the pixels per field. For
                ' example, a width of 400 with 10 fields gives 40 per field, and puck X 140 gives
                ' 100/40 = 2.5, so column 2, clamped to 0 to fields_count-1.
                sy1 = (hoz_slider_puck.X - 40)
                sx1 = (hoz_slider.Width)
                sx1 = sx1 / fields_count
                sy2 = Int(sy1 / sx1)
                If (sy2 < 0) Then
                    sy2 = 0
                End If
                If (sy2 >= fields_count) Then
                    sy2 = fields_count - 1
                End If
                clm_field_master = sy2
                ' Only the list screen is redrawn while dragging.
                disp_screens(True, False, False)
                Exit Sub
            End If
            If (vert_slider_puck_stat = True) Then
                sx2 = vert_slider_puck_true_y - vert_slider_puck_y
                vert_slider_puck.Y = e.Y + sx2
                If (vert_slider_puck.Y < vert_slider_up.Height) Then
                    vert_slider_puck.Y = vert_slider_up.Height
                End If
                If (vert_slider_puck.Y > (vert_slider.Bottom - vert_slider_puck.Height)) Then
                    vert_slider_puck.Y = vert_slider.Bottom - vert_slider_puck.Height
                End If
                ' The row is worked out the same way as the column, using slider height and
                ' data_count, and is left unchanged when there are no rows.
                If data_count > 0 Then
                    sy1 = (vert_slider_puck.Y - 40)
                    sx1 = vert_slider.Height
                    sx1 = sx1 / data_count
                    sy2 = Int(sy1 / sx1)
                    If sy2 < 0 Then sy2 = 0
                    If sy2 >= data_count Then sy2 = data_count - 1
                    row_line_masterr = sy2
                End If
                disp_screens(True, False, False)
                Exit Sub
            End If
        End If

        ' Focus moves to the list only when no puck drag handled the move.
        lpb.Focus()


    End Sub

End Class
