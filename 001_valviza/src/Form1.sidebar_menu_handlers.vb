' Event handlers and helpers for the map form's side menus (grid, sketch, RPA, photo, annotation,
' DXF map and advanced) that work on arrays and flags shared through main_modw. Most handlers
' follow one pattern: check that something is selected or present, confirm with do_yesno_box where
' data is lost, then change the shared state or set map_mode with snapping on, and call
' disp_screens to redraw. Deletions compact the parallel arrays of a list so that indices 0 to
' count-1 stay filled, then set the current selection back to -1. Changes to stored items set
' changez_database, and changes to drawn content call set_to_reload_drawstak_display and
' set_data_map_limitz before the redraw. Tools that need a map click only set map_mode here, so
' nothing else changes until that mode is used.
Imports valviza.main_modw

Partial Friend Class Form1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' One of several close buttons (with Button27, Button16, Button30 and Button29) that pass True
    ''' for all five reset_map_interface flags and then redraw; it is the same call
    ''' toggle_grid_menuu uses to close an open grid menu.
    ''' </summary>
    Private Sub Button18_Click_1(ByVal sender As Object, ByVal e As EventArgs) Handles Button18.Click
        reset_map_interface(True, True, True, True, True)
        disp_screens(False, False, True)
    End Sub

    ''' <summary>
    ''' Opens the RPA context menu at the mouse; Cursor.Position is in screen coordinates, which is
    ''' what ContextMenuStrip.Show(x, y) expects.
    ''' </summary>
    Private Sub Label27_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label27.Click
        cms_rpa.Show(System.Windows.Forms.Cursor.Position.X, System.Windows.Forms.Cursor.Position.Y)

    End Sub

    Private Sub Button17_Click_1(ByVal sender As Object, ByVal e As EventArgs) Handles Button17.Click

        ' Arms map mode 13001 with snapping on; nothing else changes until that mode is used.
        map_mode = 13001

        set_snap_on()

        disp_screens(False, False, True)
    End Sub

    Private Sub ToolStripMenuItem29_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem29.Click
        ' There is no emptiness check before the prompt. Clearing works by count alone: the RPA
        ' arrays are not erased, and both the current item and current vertex go back to -1 so no
        ' old index stays selected.
        If do_yesno_box("delete_all", "") = False Then Exit Sub
        Mrpa_count = 0
        Mrpa_current = -1
        Mrpa_current_vertice = -1

        set_to_reload_drawstak_display()
        disp_screens(False, False, True)
    End Sub

    Private Sub TreeRPALineMenuToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ModRPAMenuToolStripMenuItem.Click
        toggle_rpa_menuu()

    End Sub

    ''' <summary>
    ''' When the grid menu is already open, the full interface reset closes it; otherwise every
    ''' other menu is closed first and only then is grid_menu set, so the close call cannot clear
    ''' the new flag.
    ''' </summary>
    Private Sub toggle_grid_menuu()
        If grid_menu = True Then
            reset_map_interface(True, True, True, True, True)
            disp_screens(False, False, True)
            Exit Sub
        End If
        close_all_menus_no_upd_menus_or_scrndsp()
        grid_menu = True
        disp_screens(False, False, True)
    End Sub

    Private Sub Button27_Click_1(ByVal sender As Object, ByVal e As EventArgs) Handles Button27.Click
        reset_map_interface(True, True, True, True, True)
        disp_screens(False, False, True)
    End Sub

    Private Sub GridMenuToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GridMenuToolStripMenuItem.Click

        toggle_grid_menuu()
    End Sub
    Private Sub Button22_Click_2(ByVal sender As Object, ByVal e As EventArgs) Handles Button22.Click
        ' Arms mode 3501 with inc_modarr cleared before snapping is turned on; the same pair of
        ' steps comes before modes 11042, 1795 and 895 further down.
        map_mode = 3501
        inc_modarr = False
        set_snap_on()
        disp_screens(False, False, True)
    End Sub

    Private Sub grid_lab_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grid_lab.Click
        ' The visibility flag is flipped before the redraw so the grid appears or disappears at
        ' once, and the snap mode button is updated afterwards against the same flag.
        Show_gridd = Not Show_gridd
        disp_screens(False, False, True)
        set_snap_mode_button_CE_gridd()
    End Sub

    Private Sub gcol_lab_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles gcol_lab.Click
        ' sikkk is given the label, and the label's BackColor is read back afterwards as an ARGB
        ' integer, so whatever colour the label holds after the call becomes the grid colour.
        sikkk(True, gcol_lab, gcol_lab)
        grid_coll = gcol_lab.BackColor.ToArgb
        disp_screens(False, False, True)
    End Sub
    Private Sub Button21_Click_2(ByVal sender As Object, ByVal e As EventArgs) Handles Button21.Click
        ' The add_xyz dialog is reused with its z field turned off and both text boxes blanked, so
        ' the user starts from empty fields rather than from the current origin.
        Dim zerloc As New add_xyz
        zerloc.xyz_NO_z = True
        zerloc.x_tb.Text = ""
        zerloc.y_tb.Text = ""
        zerloc.Text = "Enter New XY Grid Origin Values"
        zerloc.xyz_tit_lab.Visible = False
        zerloc.ShowDialog()
        ' The dialog's result comes back through the shared edit_control_returnn flag, read right
        ' after ShowDialog returns.
        If edit_control_returnn = False Then Exit Sub
        ' Val reads the leading number and gives 0 for empty or non-numeric text, so a blank box
        ' sets that origin coordinate to 0, while "12.5 m" gives 12.5.
        grid_origin_x = Val(zerloc.x_tb.Text)
        grid_origin_y = Val(zerloc.y_tb.Text)
        disp_screens(False, False, True)
    End Sub

    Private Sub Button11_Click_2(ByVal sender As Object, ByVal e As EventArgs) Handles Button11.Click
        ' Deletes the current RPA item by copying every other entry down over it in both parallel
        ' arrays, keeping their order; with Mrpa_count 4 and Mrpa_current 1, entries 0, 2 and 3
        ' end up at 0, 1 and 2 and the count becomes 3.
        If Mrpa_current < 0 Then Exit Sub
        If do_yesno_box("delete_one", "") = False Then Exit Sub
        ' A single item is removed just by setting the count to 0, since no entry needs to move.
        If Mrpa_count = 1 Then
            Mrpa_count = 0
        Else
            Dim i As Short, cnt As Short
            cnt = 0
            For i = 0 To Mrpa_count - 1
                If i <> Mrpa_current Then
                    Mrpa_stat(cnt) = Mrpa_stat(i)
                    Mrpa_xyz(cnt) = Mrpa_xyz(i)

                    cnt = cnt + 1
                End If
            Next
            Mrpa_count = cnt
        End If
        ' Both selections are cleared because the old indices may now point at a different item or
        ' past the end of the list.
        Mrpa_current = -1
        Mrpa_current_vertice = -1
        set_to_reload_drawstak_display()
        disp_screens(False, False, True)
    End Sub


    Private Sub add_sketch_circle()
        ' Called by Button41; like the line and box helpers below, it only arms its mode with
        ' snapping and redraws.
        map_mode = 12051
        set_snap_on()
        disp_screens(False, False, True)

    End Sub

    ''' <summary>
    ''' Mode 12001 takes the first point of a new sketch line; Finished or Close Line stores it.
    ''' </summary>
    Private Sub add_sketch_line()
        map_mode = 12001
        set_snap_on()
        disp_screens(False, False, True)
    End Sub

    ''' <summary>
    ''' Mode 12031 takes the first corner of a new sketch box, 12032 the opposite one.
    ''' </summary>
    Private Sub add_sketch_box()
        map_mode = 12031
        set_snap_on()
        disp_screens(False, False, True)
    End Sub

    Private Sub sketch_del_all_cms_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sketch_del_all_cms.Click
        ' An empty sketch list returns before the confirmation is shown.
        If geometry_countt = 0 Then Exit Sub
        If do_yesno_box("delete_all", "") = False Then Exit Sub
        geometry_countt = 0
        geometry_current = -1
        geometry_current_vertice = -1
        ' The sketch items belong to the stored database, so the change is flagged and
        ' set_data_map_limitz is run again, as it is after every removal, move or resize in this
        ' file.
        changez_database = True
        set_data_map_limitz()
        set_to_reload_drawstak_display()
        disp_screens(False, False, True)
    End Sub

    ''' <summary>
    ''' Copies the selected sketch item's vertices to the clipboard, one "x,y" line each.
    ''' </summary>
    Private Sub exp_az_mi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles exp_az_mi.Click
        If geometry_current < 0 Then Exit Sub
        ' decode_xyz_field_stringy fills the shared xyz_count and xyz_array from the item's stored
        ' point string.
        decode_xyz_field_stringy(geometry_xyz(geometry_current), -1)
        If xyz_count = 0 Then Exit Sub
        ' tp is a shared string, so it is emptied before the text is built.
        tp = ""
        For i As Integer = 0 To xyz_count - 1
            ' Only rows 0 and 1 of xyz_array are written, so any z value is left out; a two-vertex
            ' line gives two lines such as 1.5,2 and 3,4.
            tp &= CStr(xyz_array(0, i)) & "," & CStr(xyz_array(1, i)) & nl
        Next
        set_clipboard_text(tp, True, "")
    End Sub

    Private Sub GeometryMenuToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GeometryMenuToolStripMenuItem.Click
        toggle_geo_menuu()
    End Sub

    Private Sub Label17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label17.Click
        cms_sketch.Show(System.Windows.Forms.Cursor.Position.X, System.Windows.Forms.Cursor.Position.Y)
    End Sub

    Private Sub Button16_Click_2(ByVal sender As Object, ByVal e As EventArgs) Handles Button16.Click
        reset_map_interface(True, True, True, True, True)
        disp_screens(False, False, True)
    End Sub

    Private Sub Label28_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label28.Click
        helpme("rpa_menu")
    End Sub

    Private Sub map_info_lab_Q_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles map_info_lab_Q.Click
        ' With no help key set for the info label, the click does nothing.
        If q_help <> "" Then helpme(q_help)
    End Sub

    Private Sub Button43_Click_1(ByVal sender As Object, ByVal e As EventArgs) Handles Button43.Click
        toggle_sb()
    End Sub

    Private Sub ToolStripMenuItem19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sketch_move_all_cms.Click
        ' Moving, rotating and scaling all sketch items need at least one item; each handler only
        ' arms its mode (12071, 12090 or 12040) with snapping.
        If geometry_countt = 0 Then Exit Sub
        map_mode = 12071
        set_snap_on()
        disp_screens(False, False, True)
    End Sub

    Private Sub ToolStripMenuItem22_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sketch_rot_all_cms.Click
        If geometry_countt = 0 Then Exit Sub
        map_mode = 12090
        set_snap_on()
        disp_screens(False, False, True)
    End Sub


    Private Sub ToolStripMenuItem23_Click_2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sketch_scale_all_cms.Click
        If geometry_countt = 0 Then Exit Sub
        map_mode = 12040
        set_snap_on()
        disp_screens(False, False, True)
    End Sub

    Private Sub MoveImageToXYLocationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ima_move_cms.Click
        ' Moving an image needs a current image; unlike the sketch tools, this handler does not
        ' turn snapping on for mode 3140.
        If map_bitmapp_currentt < 0 Then Exit Sub
        map_mode = 3140
        disp_screens(False, False, True)
    End Sub


    Private Sub PickAndZoomToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PickAndZoomToolStripMenuItem1.Click
        map_mode = 90
        set_snap_on()
        disp_screens(False, False, True)
    End Sub


    Private Sub ZoomAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ZoomAllToolStripMenuItem.Click
        ' update_work_spacee runs before the check, so the work_map_statuss that is tested is the
        ' value it leaves.
        update_work_spacee()
        If work_map_statuss = False Then Exit Sub
        centre_zoom_map_but_no_displayyy()
        disp_screens(False, False, True)
    End Sub


    Private Sub ZoomObjectsToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles map_list_zoomobj_cms.Click
        ' The data extents are copied into the shared xx1, yy1, xx2 and yy2 so they can be widened
        ' without changing the stored extents.
        If data_map_statuss = False Then Exit Sub
        update_work_spacee()
        xx1 = data_map_x1
        xx2 = data_map_x2
        yy1 = data_map_y1
        yy2 = data_map_y2
        ' A zero-width or zero-height box is widened by 5 map units on each side: with both x
        ' values at 100 and map_units_factor 1, the zoom runs from 95 to 105, so a single object
        ' still gives a usable view.
        If xx1 = xx2 Then
            xx1 = xx1 - (5 * map_units_factor)
            xx2 = xx2 + (5 * map_units_factor)
        End If
        If yy1 = yy2 Then
            yy1 = yy1 - (5 * map_units_factor)
            yy2 = yy2 + (5 * map_units_factor)
        End If
        dsp_allz(xx1, yy1, xx2, yy2)
        disp_screens(False, False, True)
    End Sub

    Private Sub ZoomMapToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles map_list_zoommap_cms.Click
        ' Zooms to the stored DXF map limits, and only when map_dxf_statass says a map is loaded.
        If map_dxf_statass = False Then Exit Sub
        update_work_spacee()
        dsp_allz(dxf_map_x1, dxf_map_y1, dxf_map_x2, dxf_map_y2)
        disp_screens(False, False, True)
    End Sub

    Private Sub MoveSelectedSingleItemToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sketch_move_1_cms.Click
        ' The single-item tools (move 12061, rotate 12020, scale 12045, copy 12080) need a current
        ' sketch item and then arm their mode with snapping.
        If geometry_current < 0 Then Exit Sub
        map_mode = 12061
        set_snap_on()
        disp_screens(False, False, True)
    End Sub

    Private Sub RotateSelectedSingleItemToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sketch_rot_1_cms.Click
        If geometry_current < 0 Then Exit Sub
        map_mode = 12020
        set_snap_on()
        disp_screens(False, False, True)
    End Sub

    Private Sub DeleteSelectedSingleItemToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sketch_del_1_cms.Click
        ' Same compaction as the RPA delete, but across all four geometry arrays (type, radius,
        ' closed flag and point string); every array indexed by sketch item has to be copied here
        ' or it falls out of step with the others.
        If geometry_current < 0 Then Exit Sub

        If do_yesno_box("delete_one", "") = False Then Exit Sub
        If geometry_countt = 1 Then
            geometry_countt = 0
        Else
            Dim i As Short, cnt As Short

            cnt = 0
            For i = 0 To geometry_countt - 1
                If i <> geometry_current Then

                    geometry_type(cnt) = geometry_type(i)
                    geometry_rad(cnt) = geometry_rad(i)
                    geometry_closed(cnt) = geometry_closed(i)
                    geometry_xyz(cnt) = geometry_xyz(i)
                    cnt = cnt + 1
                End If

            Next i

            ' cnt holds the number of entries kept, which becomes the new count.
            geometry_countt = cnt
        End If
        geometry_current = -1
        geometry_current_vertice = -1
        set_data_map_limitz()
        set_to_reload_drawstak_display()
        disp_screens(False, False, True)


    End Sub

    Private Sub sketch_menu_but2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles sketch_menu_but2.Click
        If geometry_current < 0 Then Exit Sub


        ' Type 2 items are edited by radius; every other type toggles its closed flag instead.
        If geometry_type(geometry_current) = 2 Then
            ' An empty answer leaves the radius unchanged.
            tp = do_remote_valar("Select Value for Radius", 0.5, 0.5, "", -1)
            If tp = "" Then Exit Sub
            ' The entered value is scaled by map_units_factor: 0.5 with a factor of 1000 stores
            ' 500.
            geometry_rad(geometry_current) = Val(tp) * map_units_factor
            ' Only a radius change alters the item's size, so only this branch recalculates the
            ' data limits.
            set_data_map_limitz()
        Else
            geometry_closed(geometry_current) = (Not geometry_closed(geometry_current))
        End If


        changez_database = True
        disp_screens(False, False, True)
    End Sub


    Private Sub Label22_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        add_sketch_line()
    End Sub

    Private Sub Label29_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        add_sketch_circle()
    End Sub

    Private Sub Button3_Click_4(ByVal sender As System.Object, ByVal e As System.EventArgs)
        pview_x = grid_origin_x
        pview_y = grid_origin_y * -1

        zoom_close()
        map_mode = 0
        set_snap_off()
        disp_screens(False, False, True)
        Exit Sub
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ' Resets the grid origin to 0,0 without a prompt.
        grid_origin_x = 0
        grid_origin_y = 0
        disp_screens(False, False, True)
    End Sub

    Private Sub sketch_scale_1_cms_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sketch_scale_1_cms.Click
        If geometry_current < 0 Then Exit Sub
        map_mode = 12045
        set_snap_on()
        disp_screens(False, False, True)
    End Sub

    Private Sub sketch_copy_cms_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sketch_copy_cms.Click
        If geometry_current < 0 Then Exit Sub
        map_mode = 12080
        set_snap_on()
        disp_screens(False, False, True)
    End Sub

    Private Sub Button29_Click(ByVal sender As Object, ByVal e As EventArgs) Handles sb_side_photo.Click
        ' Each sb_side_ button hands off to one menu or tool routine, and the menu item for the
        ' same menu calls the same routine, so both open the menu in the same way.
        toggle_photo_menu()
    End Sub

    Private Sub Button31_Click_1(ByVal sender As Object, ByVal e As EventArgs) Handles sb_side_sketch.Click
        toggle_geo_menuu()
    End Sub

    Private Sub Button35_Click_2(ByVal sender As Object, ByVal e As EventArgs) Handles sb_side_grid.Click
        toggle_grid_menuu()
    End Sub

    Private Sub Button44_Click(ByVal sender As Object, ByVal e As EventArgs) Handles sb_side_user.Click
        do_user_circle_menu()
    End Sub

    Private Sub Button46_Click(ByVal sender As Object, ByVal e As EventArgs) Handles sb_side_mag.Click
        magitt()
    End Sub

    Private Sub Button47_Click(ByVal sender As Object, ByVal e As EventArgs) Handles sb_side_image.Click
        toggle_image_menuu()
    End Sub

    Private Sub Button48_Click(ByVal sender As Object, ByVal e As EventArgs) Handles sb_side_gps.Click
        toggle_gps_menu()
    End Sub
    Private Sub Button49_Click(ByVal sender As Object, ByVal e As EventArgs) Handles sb_side_func.Click
        toggle_dxf_menuu()
    End Sub

    ''' <summary>
    ''' The list menu item and Button12 share one handler that opens the DXF menu.
    ''' </summary>
    Private Sub map_list_dxf_Click(ByVal sender As Object, ByVal e As EventArgs) Handles map_list_dxf.Click, Button12.Click
        toggle_dxf_menuu()
    End Sub

    Private Sub Label5_Click_2(ByVal sender As Object, ByVal e As EventArgs) Handles Label5.Click
        ' Pick a snap point and show what is there (mode 88).
        map_mode = 88
        set_snap_on()
        disp_screens(False, False, True)
    End Sub

    Private Sub Label19_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Label19.Click
        cms_dxf.Show(Cursor.Position.X, Cursor.Position.Y)
    End Sub

    Private Sub Label20_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Label20.Click
        ' The search dialog opens with the last search text; an empty answer keeps find_text as it
        ' was and ends the handler.
        Dim fta As String = edit_a_stringy(False, -1, find_text, "Find Map Text", 3, False, False)
        If fta = "" Then Exit Sub
        find_text = fta
        ' A new search starts before the first match; Find Next steps on from the match shown.
        find_text_count = -1
        ' find_dxf_textt reports whether a match was found; the message box comes before the
        ' redraw.
        If find_dxf_textt(find_text) = False Then do_msgboz("Map text not found.", "", 1, "Find Map Text")
        disp_screens(False, False, True)
    End Sub

    Private Sub Label21_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Label21.Click
        helpme("dxf_menu")
    End Sub

    Private Sub Button51_Click(ByVal sender As Object, ByVal e As EventArgs) Handles sb_side_main.Click
        ' Closes every side menu before the redraw.
        close_all_menus_no_upd_menus_or_scrndsp()
        disp_screens(False, False, True)
    End Sub

    Private Sub HideShowMenuSideBarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HideShowMenuSideBarToolStripMenuItem.Click
        toggle_anno_menu()
    End Sub


    Private Sub toggle_sb()
        ' Flips whether the menu sidebar is shown; the redraw lays out the result.
        menu_sidebar_show = Not menu_sidebar_show

        disp_screens(False, False, True)

    End Sub

    Private Sub toggle_anno_menu()
        ' Same toggle pattern as the grid menu, but an open annotation menu is closed with
        ' close_all_menus_no_upd_menus_or_scrndsp rather than with the full interface reset.
        If anno_menu = True Then
            close_all_menus_no_upd_menus_or_scrndsp()

            disp_screens(False, False, True)
            Exit Sub
        End If
        close_all_menus_no_upd_menus_or_scrndsp()
        anno_menu = True
        disp_screens(False, False, True)

    End Sub


    Private Sub Button45_Click(ByVal sender As Object, ByVal e As EventArgs) Handles sb_side_angle.Click
        measure_angle()

    End Sub

    Private Sub Button52_Click(ByVal sender As Object, ByVal e As EventArgs) Handles sb_side_measure.Click
        MeasureBetween2Points()
    End Sub

    Private Sub Button50_Click(ByVal sender As Object, ByVal e As EventArgs) Handles sb_side_ovr.Click
        radial_measure_it()

    End Sub

    Private Sub Button53_Click(ByVal sender As Object, ByVal e As EventArgs) Handles sb_side_annon.Click
        toggle_anno_menu()
    End Sub

    Private Sub Label26_Click_1(ByVal sender As Object, ByVal e As EventArgs) Handles pc_lab.Click
        ' The photo export colour is picked through sikkk in the same way as the grid colour and
        ' is stored as ARGB.
        sikkk(True, pc_lab, pc_lab)
        photo_export_scr_colr = pc_lab.BackColor.ToArgb
        disp_screens(False, False, True)
    End Sub

    Private Sub PhotoMenuToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PhotoMenuToolStripMenuItem.Click
        toggle_photo_menu()
    End Sub

    Private Sub Button40_Click_1(ByVal sender As Object, ByVal e As EventArgs) Handles Button40.Click
        ' The click plots a new placeholder (8813), then its direction is set (8803).
        map_mode = 8813
        set_snap_on()
        disp_screens(False, False, True)
    End Sub

    Private Sub ph_plot_but_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ph_plot_but.Click
        ' Re-plotting (8808) and rotating (8805) a placeholder both need a current placeholder.
        If photoHOLDER_current < 0 Then Exit Sub
        map_mode = 8808
        set_snap_on()
        disp_screens(False, False, True)
    End Sub

    Private Sub ph_rot_but_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ph_rot_but.Click
        If photoHOLDER_current < 0 Then Exit Sub
        map_mode = 8805
        set_snap_on()
        disp_screens(False, False, True)
    End Sub

    Private Sub ph_cam_but_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ph_cam_but.Click
        ' open_photo_selector does not redraw by itself, so the redraw follows here.
        open_photo_selector()
        disp_screens(False, False, True)
    End Sub

    Private Sub ph_del_but_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ph_del_but.Click
        ' Removes the current placeholder by shifting the later ones down one place in all four
        ' arrays; when it is the last one, as with 3 holders and current 2, the loop does not run
        ' and only the count drops.
        If photoHOLDER_current < 0 Then Exit Sub
        If do_yesno_box("delete_one", "") = False Then Exit Sub
        Dim i As Integer
        For i = photoHOLDER_current To photoHOLDER_count - 2
            photoHOLDER_photo_id(i) = photoHOLDER_photo_id(i + 1)
            photoHOLDER_x(i) = photoHOLDER_x(i + 1)
            photoHOLDER_y(i) = photoHOLDER_y(i + 1)
            photoHOLDER_rot(i) = photoHOLDER_rot(i + 1)
        Next
        ' With a single holder the loop runs from 0 to -1, so nothing moves and the count goes to
        ' 0.
        photoHOLDER_count -= 1
        photoHOLDER_current = -1
        changez_database = True
        set_data_map_limitz()
        disp_screens(False, False, True)
    End Sub

    Private Sub Button39_Click_1(ByVal sender As Object, ByVal e As EventArgs) Handles Button39.Click
        If photoHOLDER_count = 0 Then Exit Sub
        ' Steps to the next placeholder and wraps to the first.
        If photoHOLDER_current >= photoHOLDER_count - 1 Then photoHOLDER_current = -1
        ' Starting from no selection (-1), the first holder is chosen; with 3 holders, current 2
        ' becomes -1 and then 0.
        photoHOLDER_current += 1
        ' Picking a holder leaves any map tool: the mode goes to 0 and snapping is turned off.
        map_mode = 0
        set_snap_off()
        disp_screens(False, False, True)
    End Sub

    Private Sub Button38_Click_1(ByVal sender As Object, ByVal e As EventArgs) Handles Button38.Click
        If photoHOLDER_count = 0 Then Exit Sub
        ' Steps to the previous placeholder and wraps to the last.
        If photoHOLDER_current <= 0 Then photoHOLDER_current = photoHOLDER_count
        ' With no selection or at the first holder, current is set to the count and then
        ' decremented, so with 3 holders 0 becomes 2.
        photoHOLDER_current -= 1
        map_mode = 0
        set_snap_off()
        disp_screens(False, False, True)
    End Sub

    Private Sub Button28_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button28.Click
        ' The preview keeps to the 150 to 600 sizes that clicking it cycles through.
        If zoom_photo_rect.Width > 150 Then zoom_photo_rect.Width -= 150 : zoom_photo_rect.Height -= 150
        disp_screens(False, False, True)
    End Sub

    Private Sub Button32_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button32.Click
        ' A Width below 600 grows by 150 in both directions, so 450 becomes 600 and 600 stays as
        ' it is.
        If zoom_photo_rect.Width < 600 Then zoom_photo_rect.Width += 150 : zoom_photo_rect.Height += 150
        disp_screens(False, False, True)
    End Sub

    Private Sub Button30_Click_1(ByVal sender As Object, ByVal e As EventArgs) Handles Button30.Click
        reset_map_interface(True, True, True, True, True)
        disp_screens(False, False, True)
    End Sub

    Private Sub Label18_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Label18.Click
        helpme("photo_menu")
    End Sub

    ''' <summary>
    ''' Map mode 8804 and "Select Photo": the current placeholder shows a photo chosen from the
    ''' photo folder. Cancel leaves it as it was.
    ''' </summary>
    Friend Sub open_photo_selector()
        ' Nothing happens without a current placeholder; the folder check and the file picking are
        ' left to pick_photoss.
        If photoHOLDER_current < 0 Then Exit Sub
        Dim ids As List(Of Integer) = pick_photoss("Select Photo", False)
        ' pick_photoss is called here with single selection, and only the first returned id is
        ' used.
        If ids.Count = 0 Then Exit Sub
        photoHOLDER_photo_id(photoHOLDER_current) = ids(0)
        changez_database = True
    End Sub

    ''' <summary>
    ''' Chooses image files in the photo folder (asking for the folder first when there is none)
    ''' and returns their photo list ids, adding files not listed yet. A file from elsewhere is
    ''' copied into the folder first, since the list keeps names within it.
    ''' </summary>
    Private Function pick_photoss(ByVal tit As String, ByVal multi As Boolean) As List(Of Integer)
        Dim ids As New List(Of Integer)
        ' A missing or unset folder starts set_photo_folderr; the test is repeated because that
        ' routine can return without setting a folder, and in that case an empty list is returned.
        If photo_Mainpath = "" OrElse Not IO.Directory.Exists(photo_Mainpath) Then set_photo_folderr()
        If photo_Mainpath = "" OrElse Not IO.Directory.Exists(photo_Mainpath) Then Return ids
        ofd.Title = tit
        ofd.Filter = "BMP,GIF,JPG,PNG,TIF Files [*.*]|*.*"
        ofd.InitialDirectory = photo_Mainpath
        ofd.FileName = ""
        ofd.Multiselect = multi
        Dim okk As Boolean = (ofd.ShowDialog = DialogResult.OK)
        ' The result is stored in okk first so that Multiselect is switched back off whether or
        ' not OK was pressed, and the shared dialog starts single-select for its next use.
        ofd.Multiselect = False
        If Not okk Then Return ids
        For Each fl As String In ofd.FileNames
            ' The target path is the photo folder plus the picked file's name; a file already
            ' there under that name is not overwritten, so the list entry then refers to the file
            ' already in the folder.
            tp = IO.Path.Combine(photo_Mainpath, IO.Path.GetFileName(fl))
            If Not IO.File.Exists(tp) Then IO.File.Copy(fl, tp)
            ' add_photo_to_listt is given the bare file name; a negative result is skipped, so the
            ' returned list can be shorter than the number of files picked.
            Dim pid As Integer = add_photo_to_listt(IO.Path.GetFileName(fl))
            If pid >= 0 Then ids.Add(pid)
        Next
        Return ids
    End Function

    ''' <summary>
    ''' Photographs: sets the database's photo folder, kept in its q line. A folder that has gone
    ''' missing is browsed for again (or left); otherwise photo_path_form chooses it. Images
    ''' already in the chosen folder are added to the photo list, kept, or erased, and the folder's
    ''' file list is rewritten to System\photo_log.axr.
    ''' </summary>
    Friend Sub set_photo_folderr()
        Dim cf As choice_form
        ' A set folder that no longer exists goes through choice_form (control 1) and then, only
        ' on result 1, a folder browser; every other case, including no folder yet, goes through
        ' photo_path_form.
        If photo_Mainpath <> "" And Not IO.Directory.Exists(photo_Mainpath) Then
            cf = New choice_form
            cf.choice_control = 1
            cf.foldi = photo_Mainpath
            cf.ShowDialog()
            If cf.ret_statt <> 1 Then Exit Sub
            fbd.Description = "Set Database Photograph Folder."
            fbd.SelectedPath = ""
            ' Cancelling either dialog returns before photo_Mainpath or changez_database is
            ' changed.
            If fbd.ShowDialog = DialogResult.Cancel Then Exit Sub
            photo_Mainpath = fbd.SelectedPath
        Else
            Dim pf As New photo_path_form
            pf.ShowDialog()
            If pf.ret_stat = False Then Exit Sub
            photo_Mainpath = pf.temp_path
        End If
        ' The database is flagged as soon as the path changes, before the folder scan and the
        ' choices that follow it.
        changez_database = True

        Dim imz As New List(Of String)
        ' A file in the new folder counts as an image when its extension is not .ait (compared in
        ' upper case, so the test ignores case) and check_image_is_valid_file accepts it.
        For Each fl As String In IO.Directory.GetFiles(photo_Mainpath)
            If IO.Path.GetExtension(fl).ToUpper <> ".AIT" Then If check_image_is_valid_file(fl) Then imz.Add(fl)
        Next
        If imz.Count <> 0 Then
            cf = New choice_form
            cf.choice_control = 0
            cf.foldi = photo_Mainpath
            ' choice_form (control 0) is shown with the folder and the image count; result 1 adds
            ' every image to the photo list, result 3 deletes them after a second confirmation,
            ' and any other result leaves them in the folder without adding them.
            cf.kounti = imz.Count
            cf.ShowDialog()
            If cf.ret_statt = 1 Then
                For Each fl As String In imz
                    add_photo_to_listt(IO.Path.GetFileName(fl))
                Next
            End If
            If cf.ret_statt = 3 Then
                If do_yesno_box("photo1") Then
                    For Each fl As String In imz
                        IO.File.Delete(fl)
                        ' Deleting an image also removes the file named by its full name with
                        ' ".ait" appended, such as pic.jpg.ait.
                        If IO.File.Exists(fl & ".ait") Then IO.File.Delete(fl & ".ait")
                    Next
                End If
            End If
        End If
        ' The file list is rewritten whatever was chosen above, as long as a folder was set.
        create_photo_folder_list(False)
    End Sub

    Private Sub ToolStripMenuItem18_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItem18.Click
        set_photo_folderr()
    End Sub

    ''' <summary>
    ''' Adds images from the photo folder to the current record's photo ids (SVI), once each.
    ''' </summary>
    Private Sub add_image_edit_but_Click(ByVal sender As Object, ByVal e As EventArgs) Handles add_image_edit_but.Click
        ' Needs a current record; data(current_index) is rebuilt from the shared unpack fields
        ' after each id is added.
        If current_index < 0 Or data_count = 0 Then Exit Sub
        For Each pid As Integer In pick_photoss("Add Images", True)
            ' Asked only to report, the check leaves the record's id list unpacked.
            If delete_ima_in_tree_list(0, pid, current_index) = False Then
                ' Only when the check returns False is the id joined into
                ' unpack_svr_ima_NOT_FIELDS with "|" and the row repacked, so an id that is
                ' already there is not added twice.
                unpack_svr_ima_NOT_FIELDS = repack_list_strings("|", CStr(pid))
                data(current_index) = repack_data_line()
            End If
        Next
        changez_database = True
        edit_changes_mada = True
        ' This handler redraws with the second disp_screens flag set, where the map tools in this
        ' file set the third.
        disp_screens(False, True, False)
    End Sub

    Private Sub Label34_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label34.Click
        map_mode = 9813
        set_snap_on()
        disp_screens(False, False, True)
    End Sub

    Private Sub ac_lab_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Button29_Click_2(ByVal sender As Object, ByVal e As EventArgs) Handles Button29.Click
        reset_map_interface(True, True, True, True, True)
        disp_screens(False, False, True)
    End Sub

    Private Sub Label35_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label35.Click
        ' The delete item is enabled only when an annotation is selected, checked each time the
        ' menu is opened.
        If annotation_current < 0 Then
            delitem_anno_cms.Enabled = False
        Else
            delitem_anno_cms.Enabled = True
        End If
        cms_anno.Show(System.Windows.Forms.Cursor.Position.X, System.Windows.Forms.Cursor.Position.Y)
    End Sub

    Private Sub ToolStripMenuItem33_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem33.Click
        If do_yesno_box("delete_all", "") = False Then Exit Sub
        ' Clears by count alone, like the RPA delete-all, with no emptiness check before the
        ' confirmation.
        annotation_countt = 0
        annotation_current = -1

        set_to_reload_drawstak_display()
        disp_screens(False, False, True)
    End Sub

    ''' <summary>
    ''' Removes the current annotation; the later ones move down one place in every annotation
    ''' array, as chk_array "anno" lists them.
    ''' </summary>
    Private Sub delete_annon()
        If annotation_current < 0 Then Exit Sub
        If do_yesno_box("delete_one", "") = False Then Exit Sub
        Dim i As Integer
        ' With 4 annotations and current 1, entries 2 and 3 move to 1 and 2 and the count becomes
        ' 3; with a single annotation the loop is empty and only the count drops to 0.
        For i = annotation_current To annotation_countt - 2
            annotation_desc(i) = annotation_desc(i + 1)
            annotation_targ_xx(i) = annotation_targ_xx(i + 1)
            annotation_targ_y(i) = annotation_targ_y(i + 1)
            annotation_box_x(i) = annotation_box_x(i + 1)
            annotation_box_y(i) = annotation_box_y(i + 1)
            annotation_box_line_xx(i) = annotation_box_line_xx(i + 1)
            annotation_box_line_y(i) = annotation_box_line_y(i + 1)
            annotation_box_w(i) = annotation_box_w(i + 1)
            annotation_box_h(i) = annotation_box_h(i + 1)
            annotation_hide_leader(i) = annotation_hide_leader(i + 1)
            annotation_hide_boxx(i) = annotation_hide_boxx(i + 1)
            annotation_txt_heightt(i) = annotation_txt_heightt(i + 1)
        Next
        annotation_countt -= 1
        annotation_current = -1
        changez_database = True
        set_data_map_limitz()
        disp_screens(False, False, True)
    End Sub

    ''' <summary>
    ''' Edits the text of the current annotation; its lines are kept joined by "^".
    ''' </summary>
    Private Sub edit_anonn()
        If annotation_current < 0 Then Exit Sub
        ' The stored "^"-joined text is turned into separate lines for editing and joined back
        ' afterwards.
        Dim stk As String = edit_a_stringy(False, -1, conv_woop_into_1310(annotation_desc(annotation_current), "^"), "Enter Annotation Text", 13, True, True)
        ' Cancel is detected by the "<#<cancel>#>" sentinel rather than by an empty string, so
        ' text cleared to nothing is accepted and stored as empty.
        If stk = "<#<cancel>#>" Then Exit Sub
        ' Trim works on the joined string, so it removes spaces only from the start of the first
        ' line and the end of the last.
        annotation_desc(annotation_current) = Trim(conv_1310_into_woop(stk, "^"))
        changez_database = True
    End Sub

    Private Sub Button35_Click_3(ByVal sender As Object, ByVal e As EventArgs) Handles Button35.Click

        If annotation_countt = 0 Then Exit Sub

        ' Steps to the next annotation and wraps: from the last one current becomes -1 and then 0,
        ' and from no selection (-1) it becomes 0.
        If annotation_current >= annotation_countt - 1 Then annotation_current = -1

        set_snap_off()

        map_mode = 0


        annotation_current = annotation_current + 1

        disp_screens(False, False, True)


    End Sub

    Private Sub Button31_Click_2(ByVal sender As Object, ByVal e As EventArgs) Handles Button31.Click

        If annotation_countt = 0 Then Exit Sub


        ' With no selection current is set to the count, so the decrement selects the last
        ' annotation; from 0 the decrement gives -1 and the check after it wraps to the last.
        If annotation_current < 0 Then annotation_current = annotation_countt

        set_snap_off()

        map_mode = 0

        annotation_current = annotation_current - 1
        If annotation_current < 0 Then annotation_current = annotation_countt - 1
        disp_screens(False, False, True)

    End Sub

    Private Sub Button44_Click_1(ByVal sender As Object, ByVal e As EventArgs) Handles Button44.Click

        If geometry_countt = 0 Then Exit Sub


        ' Same wrap-around stepping as the annotation buttons, applied to the sketch items.
        If geometry_current >= geometry_countt - 1 Then geometry_current = -1

        set_snap_off()

        map_mode = 0


        geometry_current = geometry_current + 1

        disp_screens(False, False, True)


    End Sub

    Private Sub Button45_Click_1(ByVal sender As Object, ByVal e As EventArgs) Handles Button45.Click

        If geometry_countt = 0 Then Exit Sub


        ' Same backward wrap as the annotation button: no selection or item 0 leads to the last
        ' sketch item.
        If geometry_current < 0 Then geometry_current = geometry_countt

        set_snap_off()

        map_mode = 0

        geometry_current = geometry_current - 1
        If geometry_current < 0 Then geometry_current = geometry_countt - 1
        disp_screens(False, False, True)

    End Sub


    Private Sub MultiplyAllXYCoordinatesByValueToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MultiplyAllXYCoordinatesByValueToolStripMenuItem.Click
        ' Blank or all-space input stops before the confirmation, and the confirmation shows the
        ' trimmed value.
        Dim multiplicaL As String = do_remote_valar("Enter Multiplication Value.", 0, 100, "", -1)
        If Trim(multiplicaL) = "" Then Exit Sub
        If do_yesno_box("operation2", Trim(multiplicaL)) = False Then Exit Sub
        ' Photo holders are scaled first with xx1 and yy1; both are set again, and zz1 is set to
        ' 1, before the data rows are scaled, so the row step sees these values whatever the photo
        ' step left in them; a value of 2 turns an x of 10 into 20.
        xx1 = Val(multiplicaL)
        yy1 = Val(multiplicaL)

        modify_photo_data_file(31)

        xx1 = Val(multiplicaL)
        yy1 = Val(multiplicaL)
        zz1 = 1


        modify_data_file(31, 0, "", "", "", False)

        changez_database = True

        ' After the change the list combo, the draw stack, the interface, the extents and the
        ' current row display are refreshed, in the same order that do_xyz_meniah uses.
        loadup_cb_comboxx()

        set_to_reload_drawstak_display()


        reset_map_interface(False, False, False, True, True)

        set_data_map_limitz()

        set_cbmode_to_indezz(current_index, 0, True)
    End Sub

    Private Sub SetAllXYZLinesToClosedToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetAllXYZLinesToClosedToolStripMenuItem.Click
        do_xyz_meniah(32)
    End Sub

    Private Sub SetAllXYZLinesToOpenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetAllXYZLinesToOpenToolStripMenuItem.Click
        do_xyz_meniah(33)
    End Sub

    Private Sub SetAllXYZToObjectsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetAllXYZToObjectsToolStripMenuItem.Click
        do_xyz_meniah(34)
    End Sub

    Private Sub MultiplyAllXYObjectCordinatesBy1000ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MultiplyAllXYObjectCordinatesBy1000ToolStripMenuItem.Click
        ' Fixed factors: 1000 turns an x of 2.5 into 2500 and 0.001 turns 2500 back into 2.5, with
        ' zz1 set to 1 so z keeps its value.
        xx1 = 1000
        yy1 = 1000
        zz1 = 1
        do_xyz_meniah(31)
    End Sub

    Private Sub DivideAllXYObjectCoordinatesBy1000ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DivideAllXYObjectCoordinatesBy1000ToolStripMenuItem.Click
        xx1 = 0.001
        yy1 = 0.001
        zz1 = 1
        do_xyz_meniah(31)
    End Sub

    Private Sub AddValueToAllXYZCoordinatesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddValueToAllXYZCoordinatesToolStripMenuItem.Click
        ' Here add_xyz keeps its z field, so all three offsets are read; a blank box gives 0
        ' through Val and leaves that axis unshifted.
        Dim fr As New add_xyz
        fr.xyz_tit_lab.Visible = False
        fr.Text = "Enter XYZ Values to Add"
        fr.ShowDialog()
        If edit_control_returnn = False Then Exit Sub
        xx1 = Val(fr.x_tb.Text)
        yy1 = Val(fr.y_tb.Text)
        zz1 = Val(fr.z_tb.Text)
        do_xyz_meniah(30)
    End Sub

    Private Sub ConvertAllXYFromLatLongituToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConvertAllXYFromLatLongituToolStripMenuItem.Click
        do_xyz_meniah(1000)
    End Sub

    Private Sub ConvertAllXYFromLatLongitudeToUTMMapXYToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConvertAllXYFromLatLongitudeToUTMMapXYToolStripMenuItem.Click
        do_xyz_meniah(1001)
    End Sub
    ''' <summary>
    ''' Runs one modify_data_file code over the coordinates of every row. A shift (30) or scale (31)
    ''' takes xx1, yy1 and zz1 set by the caller and moves the photo holders with the objects.
    ''' </summary>
    Private Sub do_xyz_meniah(ByVal mei As Short)
        ' Every bulk operation is confirmed first; codes 32, 33, 34, 1000 and 1001 reach
        ' modify_data_file alone, without the photo step.
        If do_yesno_box("operation", "") = False Then Exit Sub
        If mei = 30 Or mei = 31 Then modify_photo_data_file(mei)
        modify_data_file(mei, 0, "", "", "", False)
        changez_database = True
        edit_changes_mada = True
        loadup_cb_comboxx()
        set_to_reload_drawstak_display()
        reset_map_interface(False, False, False, True, True)
        set_data_map_limitz()
        set_cbmode_to_indezz(current_index, 0, True)
    End Sub

    Private Sub Button46_Click_1(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItem20.Click

        ' get_map_statz(True) builds the text that the message box shows.
        do_msgboz(get_map_statz(True), "", 0, "Map Statistics")

    End Sub

    Private Sub MergeDataFrom2ColumnsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MergeDataFrom2ColumnsToolStripMenuItem.Click
        Dim joiner As New mod_swop
        ' The merge dialog gets control value 1 and the column selected in the grid as its first
        ' column.
        joiner.cont = 1
        joiner.colm1 = fields_namee(selected_grid_column)
        joiner.ShowDialog()


        ' Whatever the dialog returned, the database is flagged, lock_alert_message is called with
        ' False and the lists are reloaded.
        changez_database = True
        edit_changes_mada = True
        lock_alert_message(False, "", False)

        loadup_cb_comboxx()

        set_to_reload_drawstak_display()

        set_cbmode_to_indezz(current_index, 0, True)
    End Sub

    Private Sub Label36_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label36.Click
        helpme("annon_menu")

    End Sub

    Private Sub Label24_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label24.Click

        helpme("sketch_menu")
    End Sub

    Private Sub Label30_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label30.Click
        helpme("grid_menu")
    End Sub

    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles map_list_delete_cms.Click
        delly_object()

    End Sub

    ''' <summary>
    ''' Splits the current multiple object into single objects: the row keeps its first point and
    ''' each other point becomes a new row with the same fields, without positions or photos.
    ''' </summary>
    Private Sub explode_cms_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles explode_cms.Click
        If current_index < 0 Then Exit Sub
        ' The row is unpacked into the shared unpack fields; only a type 1 row with at least two
        ' points is split, and anything else returns before the confirmation.
        unpack_data_linea(data(current_index))
        If unpack_svr_mtypa_NOT_FIELDS <> 1 Then Exit Sub
        decode_xyz_field_stringy(unpack_svr_xyz_NOT_FIELDSs, -1)
        If xyz_count < 2 Then Exit Sub
        If do_yesno_box("operation", "") = False Then Exit Sub

        changez_database = True
        edit_changes_mada = True
        ' A backup is taken before any row changes.
        backup_dddbase(False)
        ' field_line is the row with its coordinates and photos removed, and serves as the
        ' template for every new row.
        Dim field_line As String = remove_photos(remove_xyzz(data(current_index)))
        Dim first_row As Integer = current_index
        copy_xyz_to_pickxyz()
        ' The points are cloned because xyz_pick_array is overwritten with a single point on each
        ' pass.
        Dim pts(,) As Double = CType(xyz_pick_array.Clone(), Double(,))
        Dim cnt As Integer = xyz_pick_count
        For i As Integer = 0 To cnt - 1
            ' Pass 0 rewrites the original row; each later pass calls chk_array, adds a copy of
            ' field_line at the end through chk_any_date_set_field and points current_index at it
            ' so process_data_line writes there. With 3 points and data_count 10, rows 10 and 11
            ' are added and data_count ends at 12.
            If i > 0 Then
                chk_array("data", 3, 1, False)
                data(data_count) = chk_any_date_set_field(field_line)
                current_index = data_count
                data_count = data_count + 1
            End If
            xyz_pick_array(0, 0) = pts(0, i)
            xyz_pick_array(1, 0) = pts(1, i)
            xyz_pick_array(2, 0) = pts(2, i)
            xyz_pick_count = 1
            process_data_line(0)
        Next
        ' current_index is set back to the original row before the list and display are refreshed.
        current_index = first_row
        loadup_cb_comboxx()
        set_to_reload_drawstak_display()
        set_data_map_limitz()
        set_cbmode_to_indezz(current_index, 0, True)
    End Sub

    Private Sub ToolStripMenuItem14_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles map_list_deleteall_cms.Click

        If do_yesno_box("delete_all", "") = False Then Exit Sub
        ' edit_changes_mada is set False and a backup is taken before anything is cleared;
        ' data_count 0 and current_index -1 empty the list without erasing the array.
        edit_changes_mada = False
        backup_dddbase(False)
        reset_drawstak()
        clear_list_block_stats()
        data_count = 0
        current_index = -1
        ' ignore_dsp_map_screen is set only around loadup_cb_comboxx; the full redraw with all
        ' three flags comes after the interface, draw stack and extents have been reset.
        ignore_dsp_map_screen = True
        loadup_cb_comboxx()
        ignore_dsp_map_screen = False

        reset_map_interface(True, True, True, True, True)
        set_to_reload_drawstak_display()

        set_data_map_limitz()

        disp_screens(True, True, True)

    End Sub


    Private Sub ToolStripMenuItem15_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles map_list_repozobj2_cms.Click
        repoz_it()
    End Sub

    Private Sub ToolStripMenuItem17_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem17.Click
        Dim nuverticest As New add_verti
        nuverticest.vert_stat = False
        nuverticest.ShowDialog()
        ' A return of 0 or 1 ends here; only 2 arms mode 11042, and larger values do nothing more.
        If nuverticest.vert_rettt <= 1 Then Exit Sub
        If nuverticest.vert_rettt = 2 Then
            map_mode = 11042
            inc_modarr = False
            set_snap_on()
            disp_screens(False, False, True)
        End If


    End Sub

    Private Sub map_list_repozSOBJ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles map_list_repozSOBJ_cms.Click
        inc_modarr = False
        set_snap_on()
        map_mode = 1795
        disp_screens(False, False, True)
    End Sub

    Private Sub Button36_Click_2(ByVal sender As Object, ByVal e As EventArgs) Handles Button36.Click
        add_sketch_line()
    End Sub

    Private Sub Button41_Click_1(ByVal sender As Object, ByVal e As EventArgs) Handles Button41.Click
        add_sketch_circle()
    End Sub

    Private Sub CopyAllItemsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sketch_copy_all_cms.Click
        If geometry_countt = 0 Then Exit Sub

        map_mode = 12085
        set_snap_on()
        disp_screens(False, False, True)
    End Sub

    Private Sub RepositionObjectsMapEtcToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles repozzy_cms.Click, map_list_repozmapobj.Click
        repoz_it()
    End Sub

    ''' <summary>
    ''' True when the reposition dialog has anything to move: plotted objects, sketch items,
    ''' images, annotations, photo markers or the system map.
    ''' </summary>
    Private Function is_anything_repozable() As Boolean
        ' Rows are checked only when both fields and rows exist, and a nonzero result from
        ' modify_data_file code 71 counts as objects to move.
        If fields_count > 0 And data_count > 0 Then
            If modify_data_file(71, 0, "", "", "", False) <> 0 Then Return True
        End If
        ' Any sketch item, image, annotation or photo holder is enough; with none of these, the
        ' result is whether a DXF map is loaded.
        If geometry_countt > 0 Or map_bitmapp_total > 0 Or annotation_countt > 0 Or photoHOLDER_count > 0 Then Return True
        Return map_dxf_statass
    End Function

    Private Sub repoz_it()
        Dim MO As New move_objs
        MO.ShowDialog()
        ' The move_objs dialog reports through edit_control_returnn; on a True result mode 895 is
        ' armed with snapping.
        If edit_control_returnn = False Then Exit Sub
        inc_modarr = False
        set_snap_on()
        map_mode = 895
        disp_screens(False, False, True)

    End Sub

    ''' <summary>
    ''' Applies one displacement to each kind chosen through the repoz flags; the flags are checked
    ''' one by one, so any mix of kinds can move together.
    ''' </summary>
    Private Sub process_repoz_it(ByVal xqq As Double, ByVal yqq As Double)

        If repoz_ob_flagg = True Then
            ' Data rows are shifted by xqq, yqq with zz1 0 through process_7955, which also
            ' refreshes and redraws by itself.
            process_7955(xqq, yqq, True)
        End If


        If repoz_sk_flag Then
            ' The offset is passed negated and move_all_sketch subtracts it, so sketch points move
            ' by +xqq and +yqq: with xqq 10 and yqq 5, an x of 3 becomes 13 and a y of 2 becomes
            ' 7.
            move_all_sketch(xqq * -1, yqq * -1)
        End If
        If repoz_im_flag Then
            move_ima(xqq, yqq)
            ' Image limits are recalculated right after the images move.
            set_bitmap_limits()
        End If
        If repoz_an_flag Then
            move_anno(xqq, yqq)
        End If
        If repoz_ph_flag Then
            move_photos(xqq, yqq)
        End If
        If repoz_dx_flag Then
            ' Only y is negated for the DXF map, so with yqq 5 its y limits and points move by -5
            ' while x moves by xqq; the poly snap data is reset afterwards.
            move_dxf_map(xqq, yqq * -1)
            reset_poly_snapp()
        End If

        ' The final refresh runs once for all kinds, after any redraws and the save prompt from
        ' the steps above.
        set_to_reload_drawstak_display()
        changez_database = True
        reset_map_interface(False, False, False, True, True)
        set_data_map_limitz()
        disp_screens(True, True, True)
    End Sub
    ''' <summary>
    ''' Shifts both the position and the bp point of every image, leaving their other fields as they
    ''' are.
    ''' </summary>
    Private Sub move_ima(ByVal xq As Double, ByVal yq As Double)
        If map_bitmapp_total = 0 Then Exit Sub
        Dim i As Short

        For i = 0 To map_bitmapp_total - 1
            map_bitmap_x(i) = map_bitmap_x(i) + xq
            map_bitmap_y(i) = map_bitmap_y(i) + yq
            map_bitmap_bp_x(i) = map_bitmap_bp_x(i) + xq
            map_bitmap_bp_y(i) = map_bitmap_bp_y(i) + yq
        Next i
    End Sub

    ''' <summary>
    ''' Shifts the target, box and leader line points of every annotation; width, height and text
    ''' height stay the same.
    ''' </summary>
    Private Sub move_anno(ByVal xq As Double, ByVal yq As Double)
        If annotation_countt = 0 Then Exit Sub
        Dim i As Short

        For i = 0 To annotation_countt - 1
            annotation_targ_xx(i) = annotation_targ_xx(i) + xq
            annotation_targ_y(i) = annotation_targ_y(i) + yq
            annotation_box_x(i) = annotation_box_x(i) + xq
            annotation_box_y(i) = annotation_box_y(i) + yq
            annotation_box_line_xx(i) = annotation_box_line_xx(i) + xq
            annotation_box_line_y(i) = annotation_box_line_y(i) + yq
        Next i
    End Sub
    Private Sub move_photos(ByVal xq As Double, ByVal yq As Double)
        If photoHOLDER_count = 0 Then Exit Sub
        Dim i As Short

        For i = 0 To photoHOLDER_count - 1
            photoHOLDER_x(i) = photoHOLDER_x(i) + xq
            photoHOLDER_y(i) = photoHOLDER_y(i) + yq
        Next i
    End Sub


    ''' <summary>
    ''' With use_xy_as_disp, xq and yq are the shift itself. Otherwise the shift is the difference
    ''' between xq, yq and the current row's first point, so a first point at (10, 20) with xq 15
    ''' and yq 25 gives xx1 5 and yy1 5; a row with no points changes nothing, but the display is
    ''' still refreshed.
    ''' </summary>
    Private Sub process_7955(ByVal xq As Double, ByVal yq As Double, ByVal use_xy_as_disp As Boolean)
        If use_xy_as_disp Then
            xx1 = xq
            yy1 = yq
            zz1 = 0
            modify_data_file(30, 0, "", "", "", False)
            changez_database = True
            edit_changes_mada = True
        Else
            unpack_data_linea(data(current_index))
            decode_xyz_field_stringy(unpack_svr_xyz_NOT_FIELDSs, -1)
            If xyz_count <> 0 Then
                xx1 = xq - xyz_array(0, 0)
                yy1 = yq - xyz_array(1, 0)
                zz1 = xyz_array(2, 0)
                modify_data_file(30, 0, "", "", "", False)
                changez_database = True
                edit_changes_mada = True
            End If
        End If
        set_to_reload_drawstak_display()
        reset_map_interface(False, False, False, True, True)
        set_data_map_limitz()
        disp_screens(True, True, True)

    End Sub

    ''' <summary>
    ''' The limits and every map coordinate (through mod_dxf_xyzz with z 0) are shifted and
    ''' changez_map is set, all before the user is asked whether to save the moved map.
    ''' </summary>
    Private Sub move_dxf_map(ByVal xq As Double, ByVal yq As Double)
        dxf_map_x1 = dxf_map_x1 + xq
        dxf_map_x2 = dxf_map_x2 + xq
        dxf_map_y1 = dxf_map_y1 + yq
        dxf_map_y2 = dxf_map_y2 + yq
        mod_dxf_xyzz(xq, yq, 0)
        changez_map = True
        update_work_spacee()

        reset_map_interface(False, False, False, True, True)
        disp_screens(True, True, True)
        changez_database = True
        ' Declining leaves changez_map set; save_mapparr gets the current map file name without
        ' its extension and returns the saved path, and an empty result also leaves the flag set.
        If do_yesno_box("mve_map", "") = False Then Exit Sub

        tp = save_mapparr(System.IO.Path.GetFileNameWithoutExtension(dbase_map_pathh)) 'this form

        If tp = "" Then Exit Sub

        changez_map = False

        dbase_map_pathh = tp

    End Sub

    ''' <summary>
    ''' Each item's point string is decoded, shifted in x and y, and stored back with
    ''' store_convert_mxyz(1, -1); items with no points are left as they were.
    ''' </summary>
    Private Sub move_all_sketch(ByVal xq As Double, ByVal yq As Double)
        Dim i As Short, k As Short

        For i = 0 To geometry_countt - 1
            decode_xyz_field_stringy(geometry_xyz(i), -1)
            If xyz_count <> 0 Then
                For k = 0 To xyz_count - 1
                    xyz_array(0, k) = xyz_array(0, k) - xq
                    xyz_array(1, k) = xyz_array(1, k) - yq
                Next k
                geometry_xyz(i) = store_convert_mxyz(1, -1)
            End If
        Next i
    End Sub


    Private Sub ReverseAllMarksToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReverseAllMarksToolStripMenuItem.Click
        ' Runs code 23 over the rows and redraws with the first two disp_screens flags.
        modify_data_file(23, 0, "", "", "", False)
        changez_database = True
        edit_changes_mada = True
        set_to_reload_drawstak_display()
        disp_screens(True, True, False)

    End Sub

    Private Sub DeleteAllMarkedRowsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteAllMarkedRowsToolStripMenuItem.Click
        do_delete(1, False)

    End Sub

    Private Sub mpb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mpb.Click

    End Sub

    Private Sub sketch_deleteV_cms_Click(ByVal sender As Object, ByVal e As EventArgs) Handles sketch_deleteV_cms.Click
        If geometry_current < 0 Then Exit Sub
        ' Needs both a current item and a current vertex; the confirmation comes before the point
        ' count is checked, so an item with 0 or 1 points stays unchanged even after Yes.
        If geometry_current_vertice < 0 Then Exit Sub

        If do_yesno_box("delete_one", "") = False Then Exit Sub

        decode_xyz_field_stringy(geometry_xyz(geometry_current), -1)

        If xyz_count = 0 Then Exit Sub
        If xyz_count = 1 Then Exit Sub
        ' Three points or fewer before the delete leave at most two, so the item is set open.
        If xyz_count <= 3 Then geometry_closed(geometry_current) = False

        ' store_convert_mxyz is given the vertex index where move_all_sketch passes -1, and its
        ' result replaces the item's point string; the vertex selection is then cleared.
        geometry_xyz(geometry_current) = store_convert_mxyz(1, geometry_current_vertice)
        geometry_current_vertice = -1
        disp_screens(False, False, True)
    End Sub

    Private Sub sketch_moveV_cms_Click(ByVal sender As Object, ByVal e As EventArgs) Handles sketch_moveV_cms.Click
        If geometry_current < 0 Then Exit Sub
        If geometry_current_vertice < 0 Then Exit Sub
        ' Moving a vertex arms mode 12000 with snapping.
        map_mode = 12000
        set_snap_on()

        disp_screens(False, False, True)
    End Sub

    Private Sub sketch_addV_cms_Click(ByVal sender As Object, ByVal e As EventArgs) Handles sketch_addV_cms.Click
        If geometry_current < 0 Then Exit Sub
        ' Adding a vertex arms mode 12009 without turning snapping on.
        map_mode = 12009

        disp_screens(False, False, True)
    End Sub

    Private Sub lpb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lpb.Click

    End Sub

    Private Sub Button3_Click_5(ByVal sender As Object, ByVal e As EventArgs) Handles Button3.Click
        add_sketch_box()
    End Sub



    Private Sub SetColourToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles skcol_cms.Click
        ' sikkk_cms does for a menu item what sikkk does for a label; the item's BackColor after
        ' the call becomes the sketch colour, stored as ARGB.
        sikkk_cms(True, skcol_cms, skcol_cms)
        geometry_scr_colr = skcol_cms.BackColor.ToArgb

        disp_screens(False, False, True)
    End Sub

    Private Sub SetColourToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ac_cms.Click

        sikkk_cms(True, ac_cms, ac_cms)
        Annon_export_scr_colrr = ac_cms.BackColor.ToArgb

        disp_screens(False, False, True)
    End Sub

    Private Sub Label22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles anno_hidebox_lab.Click
        If annotation_current < 0 Then Exit Sub
        ' Flips the box flag of the current annotation only and redraws.
        annotation_hide_boxx(annotation_current) = (Not annotation_hide_boxx(annotation_current))
        disp_screens(False, False, True)
    End Sub

    Private Sub Label5_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles anno_hideleader_lab.Click
        If annotation_current < 0 Then Exit Sub
        annotation_hide_leader(annotation_current) = (Not annotation_hide_leader(annotation_current))
        disp_screens(False, False, True)
    End Sub

    Private Sub anno_th_but_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles anno_th_but.Click
        If annotation_current < 0 Then Exit Sub

        ' The prompt starts from the current height; only values from 1 to 15 inclusive are
        ' stored, so 0.5, 20 or text that Val reads as 0 leaves the height unchanged.
        Dim tst As String = do_remote_valar("Enter Value for Text Height (1-15 meters)", 1, 0.5, annotation_txt_heightt(annotation_current), -1)
        If tst = "" Then Exit Sub
        If Val(tst) < 1 Or Val(tst) > 15 Then Exit Sub
        annotation_txt_heightt(annotation_current) = Val(tst)
        disp_screens(False, False, True)

    End Sub

    Private Sub delitem_anno_cms_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles delitem_anno_cms.Click
        delete_annon()
    End Sub

    Private Sub ModPlotToolStripMenuItem_Click(sender As Object, e As EventArgs)

    End Sub
    Private Sub do_adv_form()
        Dim advancedd As New mult_pick_mod
        advancedd.ShowDialog()
        ' A negative result ends here; 1 clears inc_modarr and redraws, and any other value
        ' changes nothing.
        If advancedd.vert_ret < 0 Then Exit Sub
        If advancedd.vert_ret = 1 Then
            inc_modarr = False

            disp_screens(False, False, True)
        End If
    End Sub
    Private Sub ToolStripMenuItem12_Click_1(sender As Object, e As EventArgs) Handles ToolStripMenuItem12.Click
        do_adv_form()
    End Sub

    Private Sub cms_adv_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cms_adv.Opening
        ' Runs each time the menu opens: the read-diameter item is enabled, then disabled with its
        ' mode forced off when MOD_PLOT_DIA_field names no field, so the mode cannot stay on
        ' without that field.
        read_dia_cms.Enabled = True

        Dim indd As Integer = get_field_index_from_name(MOD_PLOT_DIA_field)
        If indd < 0 Then
            Force_read_DIAM_mode = False
            read_dia_cms.Enabled = False

        End If

        ' The check marks are copied from the shared flags on every opening, so changes made
        ' elsewhere show up.
        read_dia_cms.Checked = Force_read_DIAM_mode
        clone_cms.Checked = CLONE_modar
        modrpa_cms.Checked = RPA_mod_Onn
    End Sub

    Private Sub adv_but_Click(ByVal sender As Object, ByVal e As EventArgs) Handles adv_but.Click
        cms_adv.Show(System.Windows.Forms.Cursor.Position.X, System.Windows.Forms.Cursor.Position.Y)
    End Sub

    Private Sub read_dia_cms_Click(sender As Object, e As EventArgs) Handles read_dia_cms.Click
        Force_read_DIAM_mode = Not Force_read_DIAM_mode
        disp_screens(False, False, True)
    End Sub

    Private Sub clone_cms_Click(sender As Object, e As EventArgs) Handles clone_cms.Click
        CLONE_modar = Not CLONE_modar
        disp_screens(False, False, True)
    End Sub

    ''' <summary>
    ''' RPA circles are built with the draw stack, so it is rebuilt when the mode changes.
    ''' </summary>
    Private Sub modrpa_cms_Click(sender As Object, e As EventArgs) Handles modrpa_cms.Click
        RPA_mod_Onn = Not RPA_mod_Onn
        set_to_reload_drawstak_display()
        disp_screens(False, False, True)
    End Sub

    Private Sub show_adv_cms_Click(sender As Object, e As EventArgs) Handles show_adv_cms.Click
        ' This item only hides the advanced button; adv_but_mm_cms toggles it either way.
        SHOW_adv_but = False
        disp_screens(False, False, True)
    End Sub

    Private Sub adv_but_mm_cms_Click(sender As Object, e As EventArgs) Handles adv_but_mm_cms.Click
        SHOW_adv_but = Not SHOW_adv_but
        disp_screens(False, False, True)
    End Sub

    ''' <summary>
    ''' Turns off the read diameter and clone pick modes, as on a new or newly loaded database.
    ''' </summary>
    Private Sub clr_force_read_clone()
        Force_read_DIAM_mode = False
        CLONE_modar = False
    End Sub
End Class
