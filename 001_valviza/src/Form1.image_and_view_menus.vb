' Runs the main form's image, vertex-edit, window-layout, I/O and row-menu commands by changing
' shared module state and then redrawing through disp_screens. Map images are kept in parallel
' arrays indexed by map_bitmapp_currentt, where a negative value means no image is current, with
' map_bitmapp_total holding the count. Handlers that change which image is current, or where it
' sits, call set_map_bitmapp, set_bitmap_limits and update_work_spacee in that order before
' drawing. Many commands only switch map_mode, and later clicks such as m4_butt, Button10 and the
' vertex buttons branch on that value. Row edits unpack data(current_index), change the unpacked
' fields, repack the line and raise changez_database.
Imports valviza.GlobalMouseHandler
Imports valviza.main_modw

Partial Friend Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads a pasted image with code 2009 and marks the database as changed whether or not the
    ''' load did anything.
    ''' </summary>
    Private Sub PickRotatePointToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ima_paste_cms.Click
        load_paste_image(2009)
        changez_database = True
    End Sub
    ''' <summary>
    ''' With no current image the request is ignored. Otherwise the map enters mode 2089 with
    ''' snapping on, and only the map view is redrawn.
    ''' </summary>
    Private Sub image_pbp_req()
        If map_bitmapp_currentt < 0 Then Exit Sub
        map_mode = 2089
        inc_modarr = False
        set_snap_on()
        disp_screens(False, False, True)
        Exit Sub
    End Sub
    ''' <summary>
    ''' Same as the paste handler above, but with load code 2001.
    ''' </summary>
    Private Sub StretchImageToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StretchImageToolStripMenuItem.Click
        load_paste_image(2001)
        changez_database = True
    End Sub
    ''' <summary>
    ''' Enters mode 3950 for the current image. Unlike the mode 2089 request, this leaves snapping
    ''' as it is.
    ''' </summary>
    Private Sub image_stretch_req()
        If map_bitmapp_currentt < 0 Then Exit Sub
        map_mode = 3950
        disp_screens(False, False, True)
        Exit Sub
    End Sub
    ''' <summary>
    ''' Flips whether the images are hidden. It needs a current image even though the flag is
    ''' global.
    ''' </summary>
    Private Sub HideSowImageToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ima_hide_cms.Click
        If map_bitmapp_currentt < 0 Then Exit Sub
        hide_image = Not hide_image
        disp_screens(False, False, True)
    End Sub
    Private Sub RemoveImageToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ima_delall_cms.Click
        ' Nothing happens when no images are loaded. Otherwise every image is unloaded through
        ' unload_all_imagee with True.
        If map_bitmapp_total = 0 Then Exit Sub
        unload_all_imagee(True)
        Exit Sub
    End Sub
    Private Sub ima_delcur_cms_Click(sender As Object, e As EventArgs) Handles ima_delcur_cms.Click
        ' After the yes/no box, deleting the only image goes through unload_all_imagee rather than
        ' the shift loop below.
        If map_bitmapp_currentt < 0 Then Exit Sub
        If do_yesno_box("delete_one", "") = False Then Exit Sub
        If map_bitmapp_total = 1 Then
            unload_all_imagee(False)
            Exit Sub
        End If
        ' The later images move down one place in every array chk_array "bitmap" grows.
        Dim i As Integer
        ' Each later entry is copied one slot down over the deleted one. For example, with 4
        ' images and image 1 deleted, i runs 1 to 2, copying slot 2 into 1 and slot 3 into 2, and
        ' the count then drops to 3.
        For i = map_bitmapp_currentt To map_bitmapp_total - 2
            map_bitmap_stat(i) = map_bitmap_stat(i + 1)
            map_bitmap_path(i) = map_bitmap_path(i + 1)
            map_bitmap_scale_x(i) = map_bitmap_scale_x(i + 1)
            map_bitmap_scale_y(i) = map_bitmap_scale_y(i + 1)
            map_bitmap_x(i) = map_bitmap_x(i + 1)
            map_bitmap_y(i) = map_bitmap_y(i + 1)
            map_bitmap_ww(i) = map_bitmap_ww(i + 1)
            map_bitmap_h(i) = map_bitmap_h(i + 1)
            map_bitmap_rotatar(i) = map_bitmap_rotatar(i + 1)
            map_bitmap_bp_x(i) = map_bitmap_bp_x(i + 1)
            map_bitmap_bp_y(i) = map_bitmap_bp_y(i + 1)
            map_bitmap_gammy(i) = map_bitmap_gammy(i + 1)
        Next
        map_bitmapp_total -= 1
        ' No image is current after a delete, so the rotate/gamma settings and the limits are
        ' refreshed for the no-selection state.
        map_bitmapp_currentt = -1
        set_bitmap_limits()
        update_work_spacee()
        set_image_rotgam_setts()
        changez_database = True
        disp_screens(False, False, True)
    End Sub

    Private Sub ima_show_cms_Click(sender As Object, e As EventArgs) Handles ima_show_cms.Click
        ' Flips show_Cimagee for the current image and redraws only the map.
        If map_bitmapp_currentt < 0 Then Exit Sub
        show_Cimagee = Not show_Cimagee
        disp_screens(False, False, True)
    End Sub

    Private Sub ima_zoom_cms_Click(sender As Object, e As EventArgs) Handles ima_zoom_cms.Click
        If map_bitmapp_currentt < 0 Then Exit Sub
        ' set_map_bitmapp must run first so that set_bitmap_limits computes bitmap_map_x11..y2 for
        ' this image. When the limits are not valid, bitmap_map_statt is False and the zoom is
        ' skipped.
        set_map_bitmapp(map_bitmapp_currentt)
        set_bitmap_limits()
        If bitmap_map_statt = False Then Exit Sub
        dsp_allz(bitmap_map_x11, bitmap_map_y1, bitmap_map_x2, bitmap_map_y2)
        disp_screens(False, False, True)
    End Sub

    ''' <summary>
    ''' Points an image whose file was not found at a file picked by the user.
    ''' </summary>
    Private Sub ima_path_cms_Click(sender As Object, e As EventArgs) Handles ima_path_cms.Click
        If map_bitmapp_currentt < 0 Then Exit Sub
        ' An empty result from the picker leaves the image as it was. Otherwise the new path is
        ' stored and the image is marked found before being reloaded and re-measured.
        tp = load_image_pathh(map_bitmap_path(map_bitmapp_currentt))
        If tp = "" Then Exit Sub
        map_bitmap_path(map_bitmapp_currentt) = tp
        map_bitmap_stat(map_bitmapp_currentt) = True
        set_map_bitmapp(map_bitmapp_currentt)
        set_bitmap_limits()
        update_work_spacee()
        changez_database = True
        disp_screens(False, False, True)
    End Sub

    ''' <summary>
    ''' Starts crop mode 8880 with the crop frame on the edges of the current image.
    ''' </summary>
    Private Sub ima_crop_cms_Click(sender As Object, e As EventArgs) Handles ima_crop_cms.Click
        If map_bitmapp_currentt < 0 Then Exit Sub
        ' A rotated image is not given a crop frame; funcuna is called instead and crop mode is
        ' not entered.
        If map_bitmap_rotatar(map_bitmapp_currentt) <> 0 Then
            funcuna()
            Exit Sub
        End If
        ' Gives the half-size of the image in map units as pixel size times scale divided by 2.
        ' For example, width 400 at scale 0.5 gives xx1 = 100, so an image centred at x = 1000
        ' gets a frame from 900 to 1100.
        xx1 = map_bitmap_ww(map_bitmapp_currentt) * map_bitmap_scale_x(map_bitmapp_currentt) / 2
        yy1 = map_bitmap_h(map_bitmapp_currentt) * map_bitmap_scale_y(map_bitmapp_currentt) / 2
        cropa_ima_x = map_bitmap_x(map_bitmapp_currentt) - xx1
        cropa_ima_x2 = map_bitmap_x(map_bitmapp_currentt) + xx1
        cropa_ima_y = map_bitmap_y(map_bitmapp_currentt) - yy1
        cropa_ima_y2 = map_bitmap_y(map_bitmapp_currentt) + yy1
        ' Keeps a copy of the starting frame alongside the frame that crop mode will change.
        org_cropa_ima_x = cropa_ima_x
        org_cropa_ima_x2 = cropa_ima_x2
        org_cropa_ima_y = cropa_ima_y
        org_cropa_ima_y2 = cropa_ima_y2
        map_mode = 8880
        disp_screens(False, False, True)
    End Sub

    Private Sub Button47_Click_1(sender As Object, e As EventArgs) Handles Button47.Click
        step_imagee(-1)
    End Sub

    Private Sub Button48_Click_1(sender As Object, e As EventArgs) Handles Button48.Click
        step_imagee(1)
    End Sub

    ''' <summary>
    ''' Makes the previous (-1) or next (1) image current, wrapping at either end.
    ''' </summary>
    Private Sub step_imagee(ByVal stepp As Integer)
        ' The index moves by stepp and wraps at either end. With 3 images, moving forward from 2
        ' gives 3, which wraps to 0; moving back from 0 gives -1, which wraps to 2. When no image
        ' is current (-1), forward gives 0 and back gives -2, which becomes the last image.
        If map_bitmapp_total = 0 Then Exit Sub
        map_bitmapp_currentt += stepp
        If map_bitmapp_currentt >= map_bitmapp_total Then map_bitmapp_currentt = 0
        If map_bitmapp_currentt < 0 Then map_bitmapp_currentt = map_bitmapp_total - 1
        set_map_bitmapp(map_bitmapp_currentt)
        set_bitmap_limits()
        update_work_spacee()
        set_image_rotgam_setts()
        disp_screens(False, False, True)
    End Sub

    Private Sub rotgam_combo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles rotgam_combo.SelectedIndexChanged
        ' While ignore_rot_combo is set, changes to the combo selection are not applied.
        If ignore_rot_combo Then Exit Sub
        rot_gam_select = rotgam_combo.SelectedIndex
        set_image_rotgam_setts()
        disp_screens(False, False, True)
    End Sub
    Private Sub Button5_Click_1(sender As Object, e As EventArgs) Handles adj_vert_but.Click
        ' Needs a selected mode and a current row. The row's fields are updated before mode 4400
        ' is entered, and the delete, add and move vertex buttons all require that mode.
        If cb_mode.SelectedIndex < 0 Then Exit Sub
        If current_index < 0 Then Exit Sub
        update_fields_userdatar(current_index, 0, False)
        inc_modarr = False
        set_snap_off()
        map_mode = 4400
        disp_screens(False, False, True)
        Exit Sub
    End Sub

    Private Sub Button8_Click_1(sender As Object, e As EventArgs) Handles Button8.Click
        ' Clears every part of the map interface through reset_map_interface and redraws the map.
        reset_map_interface(True, True, True, True, True)
        disp_screens(False, False, True)
        Exit Sub
    End Sub

    Private Sub Button5_Click_3(sender As Object, e As EventArgs) Handles ve_del_but.Click
        If map_mode <> 4400 Then Exit Sub
        If cb_mode.SelectedIndex < 0 Then Exit Sub
        If current_verticee < 0 Then Exit Sub
        If current_index < 0 Then Exit Sub
        'do this first
        'do this first
        unpack_data_linea(data(current_index))
        decode_xyz_field_stringy(unpack_svr_xyz_NOT_FIELDSs, -1)
        If unpack_svr_disabled = True Then Exit Sub
        If xyz_count < 1 Then Exit Sub
        If do_yesno_box("delete_one", "") = False Then Exit Sub
        ' Deleting the last point empties the row's coordinate string and resets the interface.
        ' The jump skips setting mode 4400 but still runs the shared tidy-up steps.
        If xyz_count = 1 Then
            unpack_svr_xyz_NOT_FIELDSs = ""
            data(current_index) = repack_data_line()
            reset_map_interface(True, True, True, True, True)
            GoTo skipper
        End If
        ' An index past the decoded point count is rejected. This check comes only after the
        ' single-point case has already been handled.
        If current_verticee >= xyz_count Then Exit Sub
        ' The type code is lowered to match the remaining points: 3 becomes 2 when three points go
        ' down to two, and any type becomes 1 when two points go down to one.
        If xyz_count = 3 Then
            If unpack_svr_mtypa_NOT_FIELDS = 3 Then unpack_svr_mtypa_NOT_FIELDS = 2
        End If
        If xyz_count = 2 Then unpack_svr_mtypa_NOT_FIELDS = 1
        ' The row's new coordinate string is built by store_convert_mxyz from the decoded points
        ' and the current vertex, then packed back into the row.
        unpack_svr_xyz_NOT_FIELDSs = store_convert_mxyz(1, current_verticee)
        data(current_index) = repack_data_line()
        map_mode = 4400
skipper:
        ' Both paths clear the vertex selection, flag the draw stack for reload, raise the change
        ' flags, turn snapping off and recompute the data limits before redrawing.
        clear_current_vertice()
        set_to_reload_drawstak_display()

        changez_database = True
        edit_changes_mada = True
        set_snap_off()
        set_data_map_limitz()
        inc_modarr = False
        disp_screens(False, False, True)
        Exit Sub
    End Sub

    Private Sub Button3_Click_1(sender As Object, e As EventArgs) Handles ve_add_but.Click
        If map_mode <> 4400 Then Exit Sub
        If cb_mode.SelectedIndex < 0 Then Exit Sub
        If current_index < 0 Then Exit Sub
        unpack_data_linea(data(current_index))
        ' Decoding here fills the point data before the type code decides which add mode is used.
        decode_xyz_field_stringy(unpack_svr_xyz_NOT_FIELDSs, -1) 'get top x
        ' A type code above 1 goes to mode 4407 and leaves snapping as it is. Type 1 or lower goes
        ' to mode 4402 with snapping on.
        If unpack_svr_mtypa_NOT_FIELDS > 1 Then
            map_mode = 4407
            inc_modarr = False
            disp_screens(False, False, True)
        Else
            map_mode = 4402
            inc_modarr = False
            set_snap_on()
            disp_screens(False, False, True)
        End If
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles ve_mve_but.Click
        ' A move needs mode 4400, a selected mode, a current vertex and a current row. It then
        ' enters mode 4403 with snapping on.
        If map_mode <> 4400 Then Exit Sub
        If cb_mode.SelectedIndex < 0 Then Exit Sub
        If current_verticee < 0 Then Exit Sub
        If current_index < 0 Then Exit Sub
        map_mode = 4403
        inc_modarr = False
        set_snap_on()
        disp_screens(False, False, True)
        Exit Sub
    End Sub

    Private Sub vert_ob_but_Click(sender As Object, e As EventArgs) Handles vert_ob_but.Click
        set_vbut(1)
    End Sub
    ''' <summary>
    ''' Stores type code tipo (1, 2 or 3 from the three buttons) in the current row. When the row
    ''' already has that code it returns early, so no change flags are raised.
    ''' </summary>
    Private Sub set_vbut(tipo As Integer)
        If current_index < 0 Then Exit Sub
        unpack_data_linea(data(current_index))
        If unpack_svr_mtypa_NOT_FIELDS = tipo Then Exit Sub
        unpack_svr_mtypa_NOT_FIELDS = tipo
        data(current_index) = repack_data_line()
        set_to_reload_drawstak_display()
        changez_database = True
        edit_changes_mada = True
        set_data_map_limitz()
        map_mode = 4400
        disp_screens(False, False, True)
    End Sub

    Private Sub vert_op_but_Click(sender As Object, e As EventArgs) Handles vert_op_but.Click
        set_vbut(2)
    End Sub

    Private Sub vert_cl_but_Click(sender As Object, e As EventArgs) Handles vert_cl_but.Click
        set_vbut(3)
    End Sub

    Private Sub Button4_Click_2(sender As Object, e As EventArgs) Handles Button4.Click
        ' Removes the user circles through clear_user_circless and redraws the map.
        clear_user_circless()
        disp_screens(False, False, True)
        Exit Sub
    End Sub

    Private Sub Label11_Click_1(sender As Object, e As EventArgs) Handles Label11.Click
        main_modw.helpme("map_vertz")
    End Sub

    Private Sub ToolStripMenuItem23_Click(sender As Object, e As EventArgs) Handles map_list_imagemenu.Click
        toggle_image_menuu()
    End Sub
    Private Sub do_user_circle_menu()
        ' Works as a toggle. Opening closes every other menu first, so this one opens alone, and
        ' closing also runs the close-all routine before the redraw.
        If ucircle_menuu = True Then
            ucircle_menuu = False
            close_all_menus_no_upd_menus_or_scrndsp()
        Else
            close_all_menus_no_upd_menus_or_scrndsp()
            ucircle_menuu = True
        End If
        disp_screens(False, False, True)
        Exit Sub
    End Sub

    Private Sub UserCirclesMenuToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UserCirclesMenuToolStripMenuItem.Click
        do_user_circle_menu()
    End Sub

    Private Sub ImageMenuToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImageMenuToolStripMenuItem.Click
        toggle_image_menuu()
    End Sub

    Private Sub DeleteAllRowsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeleteAllRowsToolStripMenuItem.Click
        ' After confirmation the draw stack, block selection, row count and current row are all
        ' cleared, and the combo and mode selection are reloaded for the empty list.
        If do_yesno_box("delete_all", "") = False Then Exit Sub
        reset_drawstak()
        clear_list_block_stats()
        data_count = 0
        changez_database = True
        loadup_cb_comboxx()
        current_index = -1
        set_to_reload_drawstak_display()
        set_data_map_limitz()
        lock_alert_message(False, "", False)
        set_cbmode_to_indezz(current_index, 0, True)
        Exit Sub
    End Sub

    ''' <summary>
    ''' Turns the splitters, status and header panels, both picture boxes and the menu panels on or
    ''' off together.
    ''' </summary>
    Private Sub lock_unlock_for_map(ipu As Boolean)
        mp1_split.Enabled = ipu
        mp2_split.Enabled = ipu
        status_main_pana.Enabled = ipu
        header_pana.Enabled = ipu
        lpb.Enabled = ipu
        epb.Enabled = ipu
        epb_menu_pana.Enabled = ipu
        lpb_menu_pana.Enabled = ipu
        menu_pana.Enabled = ipu
    End Sub
    Private Sub ListEditToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ListEditToolStripMenuItem.Click
        ' Each layout handler passes a different order of 0, 1 and 2 to set_mwin_and_actionit,
        ' with -1 in the third place for the two-part layouts. Only this handler and EditList call
        ' do_readouttt first.
        do_readouttt("")
        set_mwin_and_actionit(0, 1, -1)
    End Sub

    Private Sub ListEditMapToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ListEditMapToolStripMenuItem.Click
        set_mwin_and_actionit(0, 1, 2)
    End Sub

    Private Sub ListMapEditToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ListMapEditToolStripMenuItem.Click
        set_mwin_and_actionit(0, 2, 1)
    End Sub

    Private Sub EditListMapToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EditListMapToolStripMenuItem.Click
        set_mwin_and_actionit(1, 0, 2)
    End Sub

    Private Sub EditMapListToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EditMapListToolStripMenuItem.Click
        set_mwin_and_actionit(1, 2, 0)
    End Sub

    Private Sub MapListEditToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MapListEditToolStripMenuItem.Click
        set_mwin_and_actionit(2, 0, 1)
    End Sub

    Private Sub MapEditListToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MapEditListToolStripMenuItem.Click
        set_mwin_and_actionit(2, 1, 0)
    End Sub
    Private Sub ListMapToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ListMapToolStripMenuItem.Click
        set_mwin_and_actionit(0, 2, -1)
    End Sub

    Private Sub EditListToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EditListToolStripMenuItem.Click
        do_readouttt("")
        set_mwin_and_actionit(1, 0, -1)
    End Sub

    Private Sub EditMapToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EditMapToolStripMenuItem.Click
        set_mwin_and_actionit(1, 2, -1)
    End Sub

    Private Sub MapEditToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MapEditToolStripMenuItem.Click
        set_mwin_and_actionit(2, 1, -1)
    End Sub

    Private Sub MapListToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MapListToolStripMenuItem.Click
        set_mwin_and_actionit(2, 0, -1)
    End Sub

    Private Sub status_path_lab_Click(sender As Object, e As EventArgs) Handles status_path_lab.Click
        ' Shows the status path text in a message box. Nothing happens when the label is empty.
        If status_path_lab.Text = "" Then Exit Sub
        do_msgboz(status_path_lab.Text, "", 0, "")
    End Sub

    Private Sub CancelToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CancelToolStripMenuItem.Click
        reset_map_interface(True, True, True, True, True)
        disp_screens(False, False, True)
        Exit Sub
    End Sub

    Private Sub FinishedToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles cms_clika_fin.Click
        ' Both menu items finish the current multi-point input; the close item passes True and the
        ' finish item passes False.
        finish_multi(False)
    End Sub

    Private Sub CloseLineToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles cms_clika_cls.Click
        finish_multi(True)
    End Sub

    Private Sub check_stylus_on_screen()
        ' Keeps the stylus on the map box. The bottom limit leaves 70 pixels because do_stylus
        ' draws its large disc 70 pixels below the point; for example, with a height of 500, a y
        ' of 480 becomes 430.
        If stylus_x < 0 Then stylus_x = 0
        If stylus_yy < 0 Then stylus_yy = 0
        If stylus_x > mpb.Width Then stylus_x = mpb.Width
        If stylus_yy + 70 > mpb.Height Then stylus_yy = mpb.Height - 70
    End Sub

    Private Sub do_stylus()
        ' Draws a ring around the pointer point with cross ticks, two legs down to a filled disc
        ' 70 pixels below, and seven inner rings inside that disc. The pen is red while any map
        ' mode is active and purple otherwise.
        If stylus_active = False Then Exit Sub
        gp_pen.Color = Color.Purple
        gp_pen.Width = 2
        If map_mode > 0 Then gp_pen.Color = Color.Red
        gp_brush.Color = Color.Lavender
        m_gra.DrawEllipse(gp_pen, stylus_x - 20, stylus_yy - 20, 40, 40)
        m_gra.DrawLine(gp_pen, stylus_x - 20, stylus_yy, stylus_x - 30, stylus_yy + 60)
        m_gra.DrawLine(gp_pen, stylus_x + 20, stylus_yy, stylus_x + 30, stylus_yy + 60)
        m_gra.FillEllipse(gp_brush, stylus_x - 40, stylus_yy + 70 - 40, 80, 80)
        m_gra.DrawEllipse(gp_pen, stylus_x - 40, stylus_yy + 70 - 40, 80, 80)
        gp_pen.Width = 1
        m_gra.DrawLine(gp_pen, stylus_x - 20, stylus_yy, stylus_x - 10, stylus_yy)
        m_gra.DrawLine(gp_pen, stylus_x + 10, stylus_yy, stylus_x + 20, stylus_yy)
        m_gra.DrawLine(gp_pen, stylus_x, stylus_yy - 20, stylus_x, stylus_yy - 10)
        m_gra.DrawLine(gp_pen, stylus_x, stylus_yy + 10, stylus_x, stylus_yy + 20)
        m_gra.DrawEllipse(gp_pen, stylus_x - 35, stylus_yy + 70 - 35, 70, 70)
        m_gra.DrawEllipse(gp_pen, stylus_x - 30, stylus_yy + 70 - 30, 60, 60)
        m_gra.DrawEllipse(gp_pen, stylus_x - 25, stylus_yy + 70 - 25, 50, 50)
        m_gra.DrawEllipse(gp_pen, stylus_x - 20, stylus_yy + 70 - 20, 40, 40)
        m_gra.DrawEllipse(gp_pen, stylus_x - 15, stylus_yy + 70 - 15, 30, 30)
        m_gra.DrawEllipse(gp_pen, stylus_x - 10, stylus_yy + 70 - 10, 20, 20)
        m_gra.DrawEllipse(gp_pen, stylus_x - 5, stylus_yy + 70 - 5, 10, 10)
    End Sub

    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles io_but.Click

        ' Unless the shortcut menu is turned off, the button only shows the shortcut menu at the
        ' cursor and the I/O screen is not opened.
        If ignore_io_shortcut_menu = False Then
            shortcut_cms.Show(Cursor.Position.X, Cursor.Position.Y)
            Exit Sub
        End If
        clear_list_block_stats()
        open_io("")
        Exit Sub
    End Sub

    Private Sub open_io(tabi As String)
        ' Unless kate_bypass is set, an override whose date is not today is cleared before the
        ' date is saved and load_chk_ukfff runs.
        reset_map_interface(True, True, True, True, True)
        If kate_bypass = True Then GoTo skipper
        If kate_overide = True Then
            If kate_overide_date.ToShortDateString <> DateTime.Now.ToShortDateString Then kate_overide = False 'ensures overide is only for today
        End If
        save_hu_date_regg()
        load_chk_ukfff(False)
skipper:
        ' gp_return is set to -1 before the dialog so that closing without a choice is treated as
        ' no action. The form is then fully redrawn, and any other value is passed to
        ' process_io_screen as a code.
        gp_return = -1
        Dim fr As New io_form
        ' A named tab is selected directly. Otherwise the dialog opens on the tab index kept in
        ' hold_io_tab.
        If tabi <> "" Then
            Dim i As Int16
            fr.io_tab.SelectTab(tabi)
            For i = 0 To fr.io_tab.TabCount - 1
                If fr.io_tab.TabPages(i).Name = tabi Then Exit For
            Next
        Else
            fr.io_tab.SelectedIndex = hold_io_tab
        End If
        fr.ShowDialog()
        ' Edit scroll and polygon snap are reset after the dialog whatever it returned, and the
        ' snap button and note button colour are refreshed at the end.
        reset_edit_scroll()
        reset_poly_snapp()
        If gp_return < 0 Then
            disp_screens(True, True, True)
        Else
            process_io_screen(gp_return)
        End If
        set_snap_mode_button_CE_gridd()
        set_note_butcol()
    End Sub

    ' The I/O shortcut menu (shown by io_but) runs the I/O screen's codes directly.
    Private Sub IOInterfaceToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles IOInterfaceToolStripMenuItem.Click
        clear_list_block_stats()
        open_io("")
    End Sub

    Private Sub ToolStripMenuItem1_Click_1(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click
        process_io_screen(8)
    End Sub

    Private Sub ToolStripMenuItem14_Click_2(sender As Object, e As EventArgs) Handles ToolStripMenuItem14.Click
        process_io_screen(9)
    End Sub

    Private Sub ImportTextToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImportTextToolStripMenuItem.Click
        process_io_screen(5)
    End Sub

    Private Sub ExportTextToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportTextToolStripMenuItem.Click
        process_io_screen(97)
    End Sub

    Private Sub ExportToCADToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportToCADToolStripMenuItem.Click
        process_io_screen(2003)
    End Sub

    Private Sub ToolStripMenuItem15_Click_2(sender As Object, e As EventArgs) Handles ToolStripMenuItem15.Click
        process_io_screen(2011)
    End Sub

    Private Sub OpenTemplateToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OpenTemplateToolStripMenuItem.Click
        process_io_screen(10)
    End Sub

    Private Sub ImportTemplateFromDatabaseToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImportTemplateFromDatabaseToolStripMenuItem.Click
        process_io_screen(39)
    End Sub

    Private Sub ResetclearMapDatabaseToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ResetclearMapDatabaseToolStripMenuItem.Click
        process_io_screen(707)
    End Sub

    Private Sub Button10_Click_1(sender As Object, e As EventArgs) Handles list_but.Click
        ' Resets the map interface, then lays out the screen from the list and redraws only the
        ' list.
        reset_map_interface(True, True, True, True, True)
        do_readouttt("")
        set_screen_layoutt(False, orient_hoz, 0, -1, -1)
        disp_screens(True, False, False)
        Exit Sub
    End Sub

    Private Sub Button10_Click_2(sender As Object, e As EventArgs) Handles Button10.Click
        ' In crop mode this button only leaves crop mode, so the rest of the map interface is not
        ' reset.
        If map_mode = 8880 Then
            map_mode = 0
            disp_screens(False, False, True)
            Exit Sub
        End If
        reset_map_interface(True, True, True, True, True)
        disp_screens(False, False, True)
        Exit Sub
    End Sub

    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles m4_butt.Click
        Dim tp As String
        ' Mode 12052 asks for a radius and scales it by map_units_factor. An empty answer cancels.
        If map_mode = 12052 Then
            tp = do_remote_valar("Select Value for Radius", 0.5F, 0.5F, "", -1)
            If tp = "" Then Exit Sub
            do_circ_sketch_complete(scale_x4, scale_y4, Val(tp) * map_units_factor)
            Exit Sub
        End If
        ' Mode 12032 asks for a width and height without z. Both are scaled by map_units_factor,
        ' and the height is passed negated.
        If map_mode = 12032 Then
            Dim fr As New add_xyz
            fr.xyz_tit_lab.Visible = False
            fr.xyz_NO_z = True
            fr.x_lab.Text = "Width"
            fr.y_lab.Text = "Height"
            fr.Text = "Enter Rectangle Width & Height in meters"
            fr.ShowDialog()
            If edit_control_returnn = False Then Exit Sub
            xx1 = Val(fr.x_tb.Text) * map_units_factor
            yy1 = Val(fr.y_tb.Text) * map_units_factor
            do_box_sketch_complete(scale_x4, scale_y4, xx1, yy1 * -1)
            Exit Sub
        End If
        If map_mode = 8880 Then
            ' Before any file is touched, the crop box must pass calc_image_crop_box, the source
            ' file must exist and the user must confirm.
            If calc_image_crop_box(map_bitmapp_currentt) = False Then
                do_msgboz("The new image width/height is too small or is the same as its original size!" & nl & nl & "Use the sliders to adjust its size.", "", 1, "")
                Exit Sub
            End If
            If IO.File.Exists(map_bitmap_path(map_bitmapp_currentt)) = False Then
                do_msgboz("Can not find source image file!", "", -1, "")
                Exit Sub
            End If
            If do_yesno_box("crop_ima", "") = False Then Exit Sub
            Try
                ' The current bitmap is disposed first. Any old .bak is removed, the source is
                ' copied to .bak and the original deleted, and the crop is then read from the .bak
                ' file.
                map_bitmap.Dispose()
                If IO.File.Exists(map_bitmap_path(map_bitmapp_currentt) & ".bak") Then IO.File.Delete(map_bitmap_path(map_bitmapp_currentt) & ".bak")
                IO.File.Copy(map_bitmap_path(map_bitmapp_currentt), map_bitmap_path(map_bitmapp_currentt) & ".bak")
                IO.File.Delete(map_bitmap_path(map_bitmapp_currentt))
                ' Crops the cropa_bit rectangle in pixels and writes it back to the original path
                ' in JPEG format, whatever the file's extension.
                Dim cropArea As New Rectangle(cropa_bitx, cropa_bity, cropa_bitw, cropa_bith)
                Dim img As Image = Image.FromFile(map_bitmap_path(map_bitmapp_currentt) & ".bak")
                Using bmPhoto As New Bitmap(cropArea.Width, cropArea.Height)
                    Using grPhoto = Drawing.Graphics.FromImage(bmPhoto)
                        grPhoto.DrawImage(img, New Rectangle(0, 0, cropArea.Width, cropArea.Height), cropArea, GraphicsUnit.Pixel)
                        img.Dispose()
                        bmPhoto.Save(map_bitmap_path(map_bitmapp_currentt), System.Drawing.Imaging.ImageFormat.Jpeg)
                    End Using
                End Using
                ' The image is reloaded from the new file and centred on the crop frame's
                ' midpoint, and crop mode ends only on success. An error shows a message instead,
                ' and the map is redrawn in both cases.
                set_map_bitmapp(map_bitmapp_currentt)
                map_bitmap_x(map_bitmapp_currentt) = cropa_ima_Midx
                map_bitmap_y(map_bitmapp_currentt) = cropa_ima_Midy
                set_bitmap_limits()
                update_work_spacee()
                map_mode = 0
                changez_database = True
            Catch ex As Exception
                do_msgboz("A map crop Error occurred", ex.ToString, -1, "")
            End Try
            disp_screens(False, False, True)
            Exit Sub
        End If
        ' Mode 896 turns the entered destination into an offset from scale_x1/scale_y1. For
        ' example, a point at x 100 with an entered x of 250 passes 150 to process_repoz_it, and
        ' scale_x1 is overwritten with that offset.
        If map_mode = 896 Then
            Dim fr As New add_xyz
            fr.xyz_tit_lab.Visible = False
            fr.xyz_NO_z = True
            fr.Text = "Enter XY Map Destination Values"
            fr.ShowDialog()
            If edit_control_returnn = False Then Exit Sub
            xx1 = Val(fr.x_tb.Text)
            yy1 = Val(fr.y_tb.Text)
            scale_x1 = xx1 - scale_x1
            scale_y1 = yy1 - scale_y1
            process_repoz_it(scale_x1, scale_y1)
            Exit Sub
        End If

    End Sub
    Private Sub Label14_Click(sender As Object, e As EventArgs) Handles Label14.Click
        ' Help topics depend on the current mode; every mode from 8880 through 8884 opens the crop
        ' help.
        If map_mode = 12052 Then main_modw.helpme("sketch_rad")
        If map_mode = 12032 Then main_modw.helpme("sketch_rect")
        If map_mode >= 8880 And map_mode <= 8884 Then main_modw.helpme("crop_info")
    End Sub

    Private Sub DisableMandatoryErrorOnAllColumnsWithNoDataToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DisableMandatoryErrorOnAllColumnsWithNoDataToolStripMenuItem.Click
        DisableMandatoryErrorOnAllColumnsWithNoData()
    End Sub
    Private Sub DisableMandatoryErrorOnAllColumnsWithNoData()
        ' Runs modify_data_file code 19, reloads the draw stack and redraws all views. Unlike the
        ' enable and disable handlers, it does not raise the change flags.
        modify_data_file(19, 0, "", "", "", False)
        set_to_reload_drawstak_display()
        disp_screens(True, True, True)
        Exit Sub
    End Sub

    Private Sub DisableAllToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DisableAllToolStripMenuItem.Click
        ' Codes 60 and 61 are run on every row, the change flags are raised and the list and edit
        ' views are redrawn.
        modify_data_file(60, 0, "", "", "", False)
        changez_database = True
        edit_changes_mada = True
        disp_screens(True, True, False)
    End Sub

    Private Sub EnableAllToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EnableAllToolStripMenuItem.Click
        modify_data_file(61, 0, "", "", "", False)
        changez_database = True
        edit_changes_mada = True
        disp_screens(True, True, False)
    End Sub

    Private Sub Button12_Click_1(sender As Object, e As EventArgs) Handles ima_mov_but.Click
        move_image_req()
    End Sub
    Private Sub Button21_Click(sender As Object, e As EventArgs) Handles ima_str_but.Click
        image_stretch_req()
    End Sub
    Private Sub Button18_Click(sender As Object, e As EventArgs) Handles ima_bp_but.Click
        image_pbp_req()
    End Sub

    Private Sub ToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem2.Click
        mark_all_rows()
    End Sub

    Private Sub ToolStripMenuItem4_Click_1(sender As Object, e As EventArgs) Handles ToolStripMenuItem4.Click
        ' After confirmation, code 7 runs on the "mapxyz" column, and the combo, draw stack and
        ' data limits are rebuilt.
        If do_yesno_box("delete_all", "") = False Then Exit Sub
        modify_data_file(7, 0, "mapxyz", "", "", False)
        changez_database = True
        edit_changes_mada = True
        loadup_cb_comboxx()
        set_to_reload_drawstak_display()
        set_data_map_limitz()
        disp_screens(True, True, False)
    End Sub

    Private Sub ToolStripMenuItem6_Click_1(sender As Object, e As EventArgs) Handles ToolStripMenuItem6.Click
        ' The alert lock covers two data passes, code 22 then code 26, and the marked-row count
        ' message. The lists are rebuilt once the lock is released.
        lock_alert_message(True, "", True)
        modify_data_file(22, 0, "", "", "", False)
        changez_database = True
        edit_changes_mada = True
        modify_data_file(26, 0, "", "", "", False)
        do_marked_message()
        lock_alert_message(False, "", False)
        loadup_cb_comboxx()
        set_to_reload_drawstak_display()
        set_cbmode_to_indezz(current_index, 0, True)
    End Sub

    Friend Sub do_marked_message()
        Dim tot As Integer
        ' modify_data_file code 70 returns the number of marked rows shown in the message.
        tot = modify_data_file(70, 0, "", "", "", False)
        do_msgboz("A total of " & CStr(tot) & " row(s) were marked.", "", 0, "")
    End Sub

    Private Sub MarkToggleToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MarkToggleToolStripMenuItem.Click
        togg_markk()
    End Sub

    Private Sub note_but_Click_1(sender As Object, e As EventArgs) Handles note_but.Click
        ' Opens the media menu offset from the cursor by -95 in x and 70 in y.
        cms_media.Show(Cursor.Position.X - 95, Cursor.Position.Y + 70)
    End Sub

    Private Sub SiteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SiteToolStripMenuItem.Click
        Dim sitf As New site
        sitf.ShowDialog()
        ' The template is marked changed after the site dialog closes, whatever was done in it.
        changez_template = True
    End Sub

    Private Sub ToolStripMenuItem36_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem36.Click
        mark_all_rows()
    End Sub

    Private Sub ToolStripMenuItem37_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem37.Click
        unmark_all_rows()
    End Sub

    Private Sub ToolStripMenuItem40_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem40.Click
        DisableMandatoryErrorOnAllColumnsWithNoData()
    End Sub
    Private Sub snapmode_lab_Click(sender As Object, e As EventArgs) Handles snapmodeC_lab.Click
        ' Flips the C snap preference and refreshes the snap button. Snapping is turned on and the
        ' map redrawn only when snap_mode_available is set.
        snap_mode_user_prefff_C = Not snap_mode_user_prefff_C
        set_snap_mode_button_CE_gridd()
        If snap_mode_available = True Then
            set_snap_on()
            disp_screens(False, False, True)
            Exit Sub
        End If
    End Sub

    Private Sub SortColumByDropDownMenuItemsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SortColumnUsingDropDownMenuItemsToolStripMenuItem.Click
        ' Sorts the selected grid column by its drop-down items, then runs the post-sort steps.
        sort_dropdown(fields_namee(selected_grid_column))
        after_column_sortt()
    End Sub

    Private Sub snapmodeE_lab_Click(sender As Object, e As EventArgs) Handles snapmodeE_lab.Click
        snap_mode_user_prefff_E = Not snap_mode_user_prefff_E
        set_snap_mode_button_CE_gridd()
        If snap_mode_available = True Then
            set_snap_on()
            disp_screens(False, False, True)
            Exit Sub
        End If
    End Sub

    Private Sub plot_gps_icon_and_position(do_copy_screen As Boolean, do_refresh As Boolean)
        ' Nothing is drawn while map_running is set. The map image is copied to the main map only
        ' in mode 0 and only when asked, before the GPS box and position are drawn.
        If map_running = True Then Exit Sub
        If do_copy_screen = True Then
            If map_mode = 0 Then
                copy_cbit_to_mbit(False) 'ensure main map screen has correct stuff
            End If
        End If
        draw_gps_message_box()
        plot_gps_positionn()
        If do_refresh = True Then mpb.Refresh()
    End Sub

    Private Sub CopyColumnToColumnsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CopyColumnToColumnsToolStripMenuItem.Click
        ' Opens mod_swop with cont 2 on the selected grid column's name. The change flags are
        ' raised and the lists rebuilt after the dialog closes, whether or not it changed
        ' anything.
        Dim fr As New mod_swop
        fr.cont = 2
        fr.colm1 = fields_namee(selected_grid_column)
        fr.ShowDialog()
        changez_database = True
        edit_changes_mada = True
        loadup_cb_comboxx()
        set_to_reload_drawstak_display()
        set_cbmode_to_indezz(current_index, 0, True)
    End Sub

    Friend Sub close_com_portt()
        ' Does nothing when no port object exists.
        If comportCLASS Is Nothing Then Exit Sub
        comportCLASS.CLOSE_COM_PORT()
    End Sub
    Private Sub ExchangeColumnDataToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExchangeColumnDataToolStripMenuItem.Click
        ' Same as the copy handler above but with cont 0, and it also releases the alert lock
        ' before the rebuild.
        Dim fr As New mod_swop
        fr.colm1 = fields_namee(selected_grid_column)
        fr.cont = 0
        fr.ShowDialog()
        changez_database = True
        edit_changes_mada = True
        lock_alert_message(False, "", False)
        loadup_cb_comboxx()
        set_to_reload_drawstak_display()
        set_cbmode_to_indezz(current_index, 0, True)
    End Sub

    Private Sub DisableEnableRowToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DisableEnableRowToolStripMenuItem.Click
        ' Disable/enable passes (False, False); mark passes (True, True) and unmark passes (True,
        ' False) to do_enable_disable.
        do_enable_disable(False, False)
    End Sub

    Private Sub MarkSelectedRowsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MarkSelectedRowsToolStripMenuItem.Click
        do_enable_disable(True, True)
    End Sub

    Private Sub UnMarkSelectedRowsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UnMarkSelectedRowsToolStripMenuItem.Click
        do_enable_disable(True, False)
    End Sub

    Private Sub ErTextOnSelectedRowsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles set_a_sela.Click
        ' Sets the column text only after both the start and the end of a block have been chosen.
        If list_select_stat_startt = False Or list_select_stat_end = False Then Exit Sub
        set_columntextt(False)
    End Sub

    Private Sub SelectBlockStartEndToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SelectBlockStartEndToolStripMenuItem.Click
        ' Starting a block clears any earlier block, takes the current row as the start and waits
        ' for an end.
        If current_index < 0 Then Exit Sub
        clear_list_block_stats()
        list_select_stat_startt = True
        list_select_start = current_index
        disp_screens(True, False, False)
    End Sub

    Private Sub sel_blok_end_Click(sender As Object, e As EventArgs) Handles sel_blok_end.Click
        If list_select_stat_startt = False Or current_index < 0 Then Exit Sub
        ' The block always runs from the lower row to the higher one, as a Shift-click block does.
        If current_index < list_select_start Then
            list_select_end = list_select_start
            list_select_start = current_index
        Else
            list_select_end = current_index
        End If
        list_select_stat_end = True
        disp_screens(True, False, False)
    End Sub

    Private Sub cms_add_field_Click(sender As Object, e As EventArgs) Handles cms_add_field.Click
        ' do_clm_meny put the current row's text in add_field_text when the list does not hold it.
        If add_field_text = "" Or current_field < 0 Then Exit Sub
        add_or_look_data_to_drop_down_field_130(False, current_field, add_field_text)
        add_field_text = ""
        changez_database = True
        changez_template = True
        disp_screens(True, True, False)
    End Sub
End Class
