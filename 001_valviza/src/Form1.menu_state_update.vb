' Rebuilds the map window's toolbar, sidebar highlights and cursor from the current map_mode,
' selection indices and menu flags. upm starts by resetting the cursor to an arrow, painting the
' sidebar buttons white and hiding every menu bar, so each call starts from the same base and the
' chosen branch shows only the bar it needs. When map_mode is 0, the first true flag in the chain
' image_menu, photo_menu, rpa_menu, geo_menuu, ucircle_menuu, gps_menu, grid_menu, anno_menu,
' dxf_menu picks the bar, with the selection bar as the fallback, and the method then returns. Any
' other map_mode is matched against a long chain of mode numbers, most of which switch to a cross
' cursor and show a bar with a heading and a step prompt through set_menu_on_and_set_xpoza.
' Besides the controls it writes a few fields, such as radial_measure, zoom_windoww and
' ignore_rot_combo, so later calls see those changes.
Option Explicit On
Imports System.Drawing.Imaging
Imports System.math
Partial Friend Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The sequence is reset, then highlight, then branch. Each branch only enables or colours what
    ''' it needs, so it relies on the defaults set here and in the hide block that follows.
    ''' </summary>
    Private Sub upm()
        ' The arrow is the default; picking modes below switch to a cross, and modes with no
        ' cursor line, such as the user circle mode, keep the arrow.
        mpb.Cursor = Cursors.Arrow
        ' Clearing radial_measure without a selection (current_index of -1) must come before the
        ' highlight check further down, so the ovr button is never shown orange when nothing is
        ' selected.
        If current_index < 0 Then radial_measure = False
        ' The sidebar is repainted only when it is shown. The per-menu branches further down still
        ' set its colours either way.
        If menu_sidebar_show Then
            sb_side_angle.BackColor = Color.White
            sb_side_measure.BackColor = Color.White
            sb_side_image.BackColor = Color.White
            sb_side_ovr.BackColor = Color.White
            sb_side_func.BackColor = Color.White
            sb_side_user.BackColor = Color.White
            sb_side_main.BackColor = Color.White
            sb_side_mag.BackColor = Color.White
            sb_side_gps.BackColor = Color.White
            ' Annon starts OliveDrab instead of white. The anno menu and the annotation picking
            ' modes repaint it orange over this.
            sb_side_annon.BackColor = Color.OliveDrab
            sb_side_sketch.BackColor = Color.White
            sb_side_photo.BackColor = Color.White
            sb_side_grid.BackColor = Color.White
            ' These two overrides run after the white reset, so an active zoom window or radial
            ' measure stays highlighted whichever menu is open.
            If zoom_windoww Then sb_side_mag.BackColor = Color.Orange
            If radial_measure Then sb_side_ovr.BackColor = Color.Orange

        End If

        ' Every bar and info label is hidden here, before any branch runs. Without this, a bar
        ' from the previous mode would stay visible next to the new one.
        mbar_photo.Visible = False
        mbar_anno.Visible = False
        mbar_vertex.Visible = False
        map_info_lab.Visible = False
        map_info_lab_Q.Visible = False
        mbar_select.Visible = False
        mbar_multi1.Visible = False
        mbar_multi2.Visible = False
        mbar_circs.Visible = False
        mbar_cancel.Visible = False
        mbar_dxf.Visible = False
        mbar_geo.Visible = False
        mbar_grid.Visible = False
        mbar_rpa.Visible = False
        mbar_rotate.Visible = False
        mbar_gps.Visible = False
        mbar_multi4.Visible = False
        ' Both plot buttons are restored to their defaults on every call. Otherwise the clone
        ' state set by mode 1195 further down would persist after leaving that mode.
        plot_ml_but.Visible = True
        plot_mo_but.BackColor = Color.WhiteSmoke
        ' Mode 0 is the idle menu state. In the If/ElseIf chain only the first true menu flag
        ' counts, so image_menu wins over photo_menu and the rest when several are set.
        If map_mode = 0 Then
            If image_menu Then
                sb_side_image.BackColor = Color.Orange
                ' Every image action is disabled first and then enabled in layers. With any images
                ' loaded, delete-all, hide and show are enabled. With a current image, zoom and
                ' delete-current are enabled, plus path when its stat is False. When the stat is
                ' True, the scale, move, reset and rotate tools are enabled as well.
                ima_bp_but.Enabled = False
                ima_str_but.Enabled = False
                ima_mov_but.Enabled = False
                ima_zoom_cms.Enabled = False
                rot_nu.Enabled = False
                rotgam_combo.Enabled = False
                ima_crop_cms.Enabled = False
                ima_path_cms.Enabled = False
                ima_scalexy_cms.Enabled = False
                ima_scalex_cms.Enabled = False
                ima_scaley_cms.Enabled = False
                ima_scale4_cms.Enabled = False
                ima_reset_cms.Enabled = False
                ima_show_cms.Enabled = False
                ima_hide_cms.Enabled = False
                ima_delcur_cms.Enabled = False
                ima_delall_cms.Enabled = False
                ima_move_cms.Enabled = False
                ' The show/hide items are first given the scalexy item's colour as their neutral
                ' colour, then turned orange only while their flag is set. This clears a highlight
                ' left from an earlier call.
                ima_show_cms.BackColor = ima_scalexy_cms.BackColor
                If show_Cimagee Then ima_show_cms.BackColor = Color.Orange
                ima_hide_cms.BackColor = ima_scalexy_cms.BackColor
                If hide_image Then ima_hide_cms.BackColor = Color.Orange
                If map_bitmapp_total <> 0 Then
                    ima_delall_cms.Enabled = True
                    ima_hide_cms.Enabled = True
                    ima_show_cms.Enabled = True
                    If map_bitmapp_currentt >= 0 Then
                        ima_zoom_cms.Enabled = True
                        ' Path and the scale/move group depend on opposite values of
                        ' map_bitmap_stat. Setting the path here is the only tool enabled for an
                        ' image whose stat is False.
                        If map_bitmap_stat(map_bitmapp_currentt) = False Then ima_path_cms.Enabled = True
                        ima_delcur_cms.Enabled = True
                        If map_bitmap_stat(map_bitmapp_currentt) = True Then
                            ima_scalexy_cms.Enabled = True
                            ima_scalex_cms.Enabled = True
                            ima_scaley_cms.Enabled = True
                            ima_scale4_cms.Enabled = True
                            ima_reset_cms.Enabled = True
                            ima_move_cms.Enabled = True
                            ' Crop is offered only for an unrotated image, that is, when
                            ' map_bitmap_rotatar for the current index is exactly 0.
                            If map_bitmap_rotatar(map_bitmapp_currentt) = 0 Then ima_crop_cms.Enabled = True
                            ima_bp_but.Enabled = True
                            ima_str_but.Enabled = True
                            ima_mov_but.Enabled = True
                            rot_nu.Enabled = True
                            rotgam_combo.Enabled = True
                        End If
                    End If
                End If
                ' ignore_rot_combo is raised only while SelectedIndex is changed from code and
                ' lowered right after. Any code that checks the flag can then tell these changes
                ' apart from user picks.
                ignore_rot_combo = True
                ' Only the values 0 and 1 are handled. Any other rot_gam_select leaves the combo's
                ' index and both colours as they were.
                If rot_gam_select = 0 Then
                    rotgam_combo.SelectedIndex = 0
                    rot_nu.BackColor = Color.White
                    rotgam_combo.BackColor = Color.White
                End If
                If rot_gam_select = 1 Then
                    rotgam_combo.SelectedIndex = 1
                    rot_nu.BackColor = Color.LemonChiffon
                    rotgam_combo.BackColor = Color.LemonChiffon
                End If
                ignore_rot_combo = False
                ' The rotate bar prompt is chosen in three cases. With no current image, the
                ' prompt is to load one. Once a basepoint is set or the image has been moved, the
                ' bar shows with no prompt. Otherwise the prompt is to position the image and set
                ' a basepoint, or, when no images exist, to load one.
                If map_bitmapp_currentt < 0 Then
                    set_menu_on_and_set_xpoza(mbar_rotate, True, "Open the More.. menu", "to load/paste an image.", False, "")
                ElseIf map_bitmap_basepointSET_or_moved Then
                    set_menu_on_and_set_xpoza(mbar_rotate, False, "", "", False, "")

                Else
                    If map_bitmapp_total <> 0 Then
                        set_menu_on_and_set_xpoza(mbar_rotate, True, "Move image into position and", "set Basepoint for stretch/rotate origin", False, "")
                    Else
                        set_menu_on_and_set_xpoza(mbar_rotate, True, "Open the More.. menu", "to load/paste an image.", False, "")
                    End If

                End If
            ElseIf photo_menu Then
                ' The label takes the stored ARGB colour, then the contrast helper's return value
                ' is assigned back to pc_lab. The same pattern is used for the sketch, grid and
                ' annotation colour controls.
                pc_lab.BackColor = Color.FromArgb(photo_export_scr_colr)
                pc_lab = get_contrast_lab_colourr(pc_lab)
                sb_side_photo.BackColor = Color.Orange
                ' The photo menu clears zoom_windoww. The mag highlight painted above from the old
                ' value is reset on the next call.
                zoom_windoww = False
                ' The panel height is fitted to the photo bar plus 2 pixels. The annotation menu
                ' does the same with its own bar.
                menu_pana.Height = mbar_photo.Height + 2
                set_menu_on_and_set_xpoza(mbar_photo, False, "", "", False, "")
                ph_del_but.Enabled = False
                ph_rot_but.Enabled = False
                ph_plot_but.Enabled = False
                ph_cam_but.Enabled = False
                ' All four photo buttons need a current photo holder. An index of -1 leaves them
                ' disabled.
                If photoHOLDER_current >= 0 Then
                    ph_del_but.Enabled = True
                    ph_rot_but.Enabled = True
                    ph_plot_but.Enabled = True
                    ph_cam_but.Enabled = True
                End If

            ElseIf rpa_menu Then
                set_menu_on_and_set_xpoza(mbar_rpa, False, "", "", False, "")
            ElseIf geo_menuu Then
                skcol_cms.BackColor = Color.FromArgb(geometry_scr_colr)
                skcol_cms = get_contrast_cms_colourr(skcol_cms)
                sb_side_sketch.BackColor = Color.Orange
                ' Sketch actions are enabled in layers. Any geometry enables the all-items
                ' actions. A current item enables the single-item actions. The item's type then
                ' adds type-specific controls and the menu label.
                sketch_deleteV_cms.Enabled = False
                sketch_moveV_cms.Enabled = False
                sketch_addV_cms.Enabled = False
                sketch_del_1_cms.Enabled = False
                sketch_del_all_cms.Enabled = False
                sketch_scale_1_cms.Enabled = False
                sketch_scale_all_cms.Enabled = False
                sketch_copy_cms.Enabled = False
                sketch_copy_all_cms.Enabled = False
                sketch_move_1_cms.Enabled = False
                sketch_move_all_cms.Enabled = False
                sketch_rot_1_cms.Enabled = False
                sketch_rot_all_cms.Enabled = False
                sketch_menu_but2.BackColor = Color.White
                sketch_menu_but2.Visible = False
                ' The label and the second button are reset here, so a circle's radius text or a
                ' line's closed state does not carry over when the selection changes.
                sketch_menu_lab.Text = "Sketch Menu"
                If geometry_countt > 0 Then
                    sketch_del_all_cms.Enabled = True
                    sketch_scale_all_cms.Enabled = True
                    sketch_move_all_cms.Enabled = True
                    sketch_rot_all_cms.Enabled = True
                    sketch_copy_all_cms.Enabled = True
                    If geometry_current >= 0 Then
                        sketch_copy_cms.Enabled = True
                        sketch_del_1_cms.Enabled = True
                        sketch_scale_1_cms.Enabled = True
                        sketch_rot_1_cms.Enabled = True
                        sketch_move_1_cms.Enabled = True
                        ' Type 1 is handled as a line. Its second button toggles closed, shown
                        ' yellow when geometry_closed is True, and vertex editing is offered.
                        If geometry_type(geometry_current) = 1 Then
                            sketch_menu_lab.Text = "LINE"
                            sketch_menu_but2.Visible = True
                            sketch_menu_but2.Text = "Closed Line"
                            If geometry_closed(geometry_current) = True Then sketch_menu_but2.BackColor = Color.Yellow
                            sketch_addV_cms.Enabled = True
                            If geometry_current_vertice >= 0 Then
                                sketch_moveV_cms.Enabled = True
                                ' The decode must run before xyz_count is read. With 3 or more
                                ' decoded vertices a vertex may be deleted, so deletion is never
                                ' offered when only two remain.
                                decode_xyz_field_stringy(geometry_xyz(geometry_current), -1)
                                If xyz_count > 2 Then sketch_deleteV_cms.Enabled = True
                            End If


                        End If
                        ' Type 2 is handled as a circle. Its button shows the radius divided by
                        ' map_units_factor and rounded to 2 places, so a radius of 2512.3 with a
                        ' factor of 100 reads "25.12m".
                        If geometry_type(geometry_current) = 2 Then
                            sketch_menu_lab.Text = "CIRCLE" & nl & "Set Radius"
                            sketch_menu_but2.Visible = True
                            sketch_menu_but2.Text = Math.Round(geometry_rad(geometry_current) / map_units_factor, 2) & "m"

                        End If


                    End If
                End If
                set_menu_on_and_set_xpoza(mbar_geo, False, "", "", False, "")
            ElseIf ucircle_menuu Then
                sb_side_user.BackColor = Color.Orange
                set_menu_on_and_set_xpoza(mbar_circs, False, "", "", False, "")
            ElseIf gps_menu Then
                sb_side_gps.BackColor = Color.Orange
                set_menu_on_and_set_xpoza(mbar_gps, False, "", "", False, "")
            ElseIf grid_menu Then
                gcol_lab.BackColor = Color.FromArgb(grid_coll)
                gcol_lab = get_contrast_lab_colourr(gcol_lab)
                sb_side_grid.BackColor = Color.Orange
                set_menu_on_and_set_xpoza(mbar_grid, False, "", "", False, "")
            ElseIf anno_menu Then
                ac_cms.BackColor = Color.FromArgb(Annon_export_scr_colrr)
                ac_cms = get_contrast_cms_colourr(ac_cms)
                sb_side_annon.BackColor = Color.Orange
                menu_pana.Height = mbar_anno.Height + 2
                set_menu_on_and_set_xpoza(mbar_anno, False, "", "", False, "")
                anno_th_but.Enabled = False
                anno_th_but.Text = "Set Text Hgt"
                anno_hidebox_lab.BackColor = Color.White
                anno_hideleader_lab.BackColor = Color.White
                ' With no current annotation the text-height button stays disabled and shows only
                ' its base caption. Otherwise the current height is added on a second line, and
                ' the hide flags light their labels yellow.
                If annotation_current >= 0 Then
                    anno_th_but.Text = anno_th_but.Text & nl & annotation_txt_heightt(annotation_current) & "m"
                    If annotation_hide_leader(annotation_current) Then anno_hideleader_lab.BackColor = Color.Yellow
                    If annotation_hide_boxx(annotation_current) Then anno_hidebox_lab.BackColor = Color.Yellow
                    anno_th_but.Enabled = True
                End If
            ElseIf dxf_menu Then
                sb_side_func.BackColor = Color.Orange
                set_menu_on_and_set_xpoza(mbar_dxf, False, "", "", False, "")
                ' A find_text_count of 0 still enables Find Next; only a negative count disables
                ' it.
                If find_text_count >= 0 Then
                    find_next_but.Enabled = True
                Else
                    find_next_but.Enabled = False
                End If
            Else
                ' This is the default selection menu. Its buttons are disabled and whitened first,
                ' then enabled from the data and selection state.
                lockzoom_but.Enabled = False
                adj_vert_but.Enabled = False
                map_plot_but.Enabled = False
                map_copy_but.Enabled = False
                map_add_but.Enabled = False
                map_plot_but.BackColor = Color.White
                map_copy_but.BackColor = Color.White
                map_add_but.BackColor = Color.White
                If SHOW_adv_but Then
                    adv_but.BackColor = Color.FloralWhite
                    adv_but.Visible = True
                    ' The gold highlights are nested by mode. Force_read_DIAM_mode gilds adv,
                    ' copy, plot and add. CLONE_modar gilds adv and copy. RPA_mod_Onn gilds adv
                    ' only.
                    If Force_read_DIAM_mode Or CLONE_modar Or RPA_mod_Onn Then
                        adv_but.BackColor = Color.Gold
                        If Force_read_DIAM_mode Or CLONE_modar Then
                            map_copy_but.BackColor = Color.Gold
                            If Force_read_DIAM_mode Then
                                map_plot_but.BackColor = Color.Gold
                                map_add_but.BackColor = Color.Gold
                            End If
                        End If
                    End If
                Else
                    adv_but.Visible = False
                End If
                ' Adding needs at least one field defined. Plot, copy, lock-zoom and vertex adjust
                ' also need a selected row whose server fields are not disabled.
                If fields_count <> 0 Then map_add_but.Enabled = True
                If current_index >= 0 And fields_svr_disabledd = False Then
                    lockzoom_but.Enabled = True
                    map_plot_but.Enabled = True
                    map_copy_but.Enabled = True
                    adj_vert_but.Enabled = True
                End If
                ' The selection bar follows the panel width, clamped to 460..800 pixels. A width
                ' of 1000 gives 800, and 300 gives 460.
                UPM_nv = menu_pana.Width
                If UPM_nv < 460 Then UPM_nv = 460
                If UPM_nv > 800 Then UPM_nv = 800
                mbar_select.Width = UPM_nv
                tally_lab.BackColor = Color.Snow
                If current_index >= 0 Then
                    ' The tally colours apply only when update_fields_userdatar returns True.
                    ' Orange marks a row with no coordinates. Pink for disabled server fields is
                    ' checked second, so it wins when both hold.
                    If update_fields_userdatar(current_index, 0, False) Then
                        If xyz_count = 0 Then tally_lab.BackColor = Color.Orange
                        If fields_svr_disabledd = True Then tally_lab.BackColor = Color.Pink
                    End If
                End If
                ' The tally is the 1-based position over data_count. With no selection,
                ' current_index is -1, so it reads "0/N".
                tally_lab.Text = current_index + 1 & "/" & data_count
                If inc_modarr Then
                    lockzoom_but.BackColor = Color.Orange
                Else
                    lockzoom_but.BackColor = Color.White
                End If
                set_menu_on_and_set_xpoza(mbar_select, False, "", "", False, "")


            End If
            ' Leaving here keeps the mode chain below from running for mode 0. Only the idle menus
            ' and the picking modes each paint the window.
            Exit Sub
        End If
        ' The crop modes 8880 to 8884 all share one bar. m4_butt's caption is set before the bar
        ' is shown, and modes 896, 12032 and 12052 reuse the same bar with their own captions.
        If map_mode >= 8880 And map_mode <= 8884 Then
            m4_butt.Text = "Crop Image"
            set_menu_on_and_set_xpoza(mbar_multi4, True, "Crop Image", "Use sliders to resize", True, "")
        ElseIf map_mode = 336 Then
            ' The measure modes share the cancel bar and pick their sidebar highlight by kind.
            ' Distance modes 333 and 334 light measure, while angle modes 335, 336 and 337 light
            ' angle. The stage prompt comes from pfp, pbp or p2p.
            mpb.Cursor = Cursors.Cross
            sb_side_angle.BackColor = Color.Orange
            set_menu_on_and_set_xpoza(mbar_cancel, True, "Measure Angle", pfp, True, "")
        ElseIf map_mode = 333 Then
            mpb.Cursor = Cursors.Cross
            sb_side_measure.BackColor = Color.Orange
            set_menu_on_and_set_xpoza(mbar_cancel, True, "Measure Distance", pfp, True, "")
        ElseIf map_mode = 335 Then
            mpb.Cursor = Cursors.Cross
            sb_side_angle.BackColor = Color.Orange
            set_menu_on_and_set_xpoza(mbar_cancel, True, "Measure Angle", pbp, True, "")
        ElseIf map_mode = 334 Then
            mpb.Cursor = Cursors.Cross
            sb_side_measure.BackColor = Color.Orange
            set_menu_on_and_set_xpoza(mbar_cancel, True, "Measure Distance", p2p, True, "")
        ElseIf map_mode = 337 Then
            mpb.Cursor = Cursors.Cross
            sb_side_angle.BackColor = Color.Orange
            set_menu_on_and_set_xpoza(mbar_cancel, True, "Measure Angle", p2p, True, "")

        ElseIf map_mode = 90 Then
            mpb.Cursor = Cursors.Cross
            ' A few modes show only the info label through do_JUST_map_info_lab, not a bar. All
            ' bars stay hidden from the reset at the top.
            do_JUST_map_info_lab("Zoom Map", pp, True, "")
        ElseIf map_mode = 8808 Then
            mpb.Cursor = Cursors.Cross
            do_JUST_map_info_lab("Plot Photo", pp, True, "")
        ElseIf map_mode = 95 Or map_mode = 1095 Or map_mode = 1195 Then
            mpb.Cursor = Cursors.Cross
            ' tp holds the heading for whichever of the three object-plot modes is active, and all
            ' three share the same prompt and bar.
            If map_mode = 95 Then tp = "Plot Object"
            If map_mode = 1095 Then tp = "Add New Object"
            If map_mode = 1195 Then
                ' In copy mode with cloning on, plot_ml_but is hidden and plot_mo_but turns gold.
                ' Both are restored by the defaults at the top on the next call.
                If CLONE_modar Then
                    plot_ml_but.Visible = False
                    plot_mo_but.BackColor = Color.Gold
                End If
                tp = "Copy/Add Object"
            End If
            set_menu_on_and_set_xpoza(mbar_multi1, True, tp, "Pick centre or Select Multiple", True, "")
        ElseIf map_mode = 4400 Then
            mpb.Cursor = Cursors.Cross
            ' Vertex tools start disabled and white. They are then set from the selected row,
            ' which is unpacked and whose coordinate string is decoded, so xyz_count and
            ' unpack_svr_mtypa_NOT_FIELDS reflect that row.
            ve_add_but.Enabled = False
            ve_del_but.Enabled = False
            ve_mve_but.Enabled = False
            vert_cl_but.BackColor = Color.White
            vert_cl_but.Enabled = False
            vert_op_but.BackColor = Color.White
            vert_op_but.Enabled = False
            vert_ob_but.BackColor = Color.White
            vert_ob_but.Enabled = False
            If current_index >= 0 Then
                unpack_data_linea(data(current_index))
                decode_xyz_field_stringy(unpack_svr_xyz_NOT_FIELDSs, -1)
                ' With one vertex or none, only the object type is highlighted and all three type
                ' buttons stay disabled. With two, open and object are enabled. Closed needs three
                ' or more.
                If xyz_count <= 1 Then
                    vert_ob_but.BackColor = Color.Yellow
                Else
                    If xyz_count > 2 Then vert_cl_but.Enabled = True
                    vert_op_but.Enabled = True
                    vert_ob_but.Enabled = True
                    ' The type highlight maps mtypa values of 1 or less to object, 2 to open and 3
                    ' to closed. Any other value leaves all three white.
                    If unpack_svr_mtypa_NOT_FIELDS <= 1 Then vert_ob_but.BackColor = Color.Yellow
                    If unpack_svr_mtypa_NOT_FIELDS = 2 Then vert_op_but.BackColor = Color.Yellow
                    If unpack_svr_mtypa_NOT_FIELDS = 3 Then vert_cl_but.BackColor = Color.Yellow
                End If
                ve_add_but.Enabled = True
                ' Adding a vertex needs only a selected row. Deleting or moving one also needs a
                ' current vertex index of 0 or more.
                If current_verticee >= 0 Then
                    ve_del_but.Enabled = True
                    ve_mve_but.Enabled = True
                End If
            End If
            set_menu_on_and_set_xpoza(mbar_vertex, True, "Adjust Vertices", "Select Option", True, "")



        ElseIf map_mode = 4403 Then
            mpb.Cursor = Cursors.Cross
            set_menu_on_and_set_xpoza(mbar_cancel, True, "Move Vertice", "Select target position", True, "")

        ElseIf map_mode = 4402 Then
            mpb.Cursor = Cursors.Cross
            set_menu_on_and_set_xpoza(mbar_cancel, True, "Add Obj Vertice", "Pick target position", True, "")

        ElseIf map_mode = 4407 Then
            mpb.Cursor = Cursors.Cross
            set_menu_on_and_set_xpoza(mbar_cancel, True, "Add Line Vertice", "Select Orange Target ", True, "")

        ElseIf map_mode = 4401 Then
            mpb.Cursor = Cursors.Cross
            set_menu_on_and_set_xpoza(mbar_cancel, True, "Reposition Object", "Move mouse and release to reposition", True, "")


        ElseIf map_mode = 890 Then
            mpb.Cursor = Cursors.Cross
            set_menu_on_and_set_xpoza(mbar_cancel, True, "Pick New Vertice Position", "Pick centre", True, "")

        ElseIf map_mode = 1032 Or map_mode = 1933 Or map_mode = 1973 Then 'settup new sketch copy 
            ' The multi-click groups, such as sketch copy and sketch plot photo, are all passed on
            ' to upm_multiclik. The cursor and bar for those modes are left to that method.
            upm_multiclik()
        ElseIf map_mode = 1042 Or map_mode = 1943 Or map_mode = 1974 Or map_mode = 11042 Then
            upm_multiclik()
        ElseIf map_mode = 1033 Or map_mode = 1934 Or map_mode = 1983 Then 'sketch plot photo 
            upm_multiclik()
        ElseIf map_mode = 1043 Or map_mode = 1944 Or map_mode = 1984 Or map_mode = 11043 Then
            upm_multiclik()
        ElseIf map_mode = 895 Then
            mpb.Cursor = Cursors.Cross
            set_menu_on_and_set_xpoza(mbar_cancel, True, "Pick Source location on DXF Map", "Pick centre", True, "")

        ElseIf map_mode = 896 Then
            mpb.Cursor = Cursors.Cross
            m4_butt.Text = "Enter Values"
            ' Enter Values is the m4_butt caption for this mode, so the shared multi4 bar offers
            ' numeric entry alongside picking a destination.
            set_menu_on_and_set_xpoza(mbar_multi4, True, "Reposition Items", "PICK DESTINATION", True, "")


        ElseIf map_mode = 1795 Then
            mpb.Cursor = Cursors.Cross
            set_menu_on_and_set_xpoza(mbar_cancel, True, "Move Object", "Pick Source location", True, "")

        ElseIf map_mode = 1796 Then
            mpb.Cursor = Cursors.Cross
            set_menu_on_and_set_xpoza(mbar_cancel, True, "Move Object", "Pick Target location", True, "")


        ElseIf map_mode = 88 Then 'INTERROGATE
            mpb.Cursor = Cursors.Cross
            do_JUST_map_info_lab("Interrogate Location", "Select Snap Centre", True, "")

        ElseIf map_mode = 3170 Then 'scale image 4 x point multi 1
            mpb.Cursor = Cursors.Cross
            ' The four-point image scale is a four-step sequence. 3170 and 3171 pick two image
            ' points, then 3172 and 3173 pick the two matching map points, and each step only
            ' changes the prompt.
            set_menu_on_and_set_xpoza(mbar_cancel, True, "Scale Image 4 x Point", "Pick First Image Position", True, "")

        ElseIf map_mode = 3171 Then 'scale image 4 x point multi 2
            mpb.Cursor = Cursors.Cross
            set_menu_on_and_set_xpoza(mbar_cancel, True, "Scale Image 4 x Point", "Pick 2nd Image Position", True, "")

        ElseIf map_mode = 3172 Then 'scale image 4 x point multi 3
            mpb.Cursor = Cursors.Cross
            set_menu_on_and_set_xpoza(mbar_cancel, True, "Scale Image 4 x Point", "Pick First Map Position", True, "")

        ElseIf map_mode = 3173 Then 'scale image 4 x point multi 4
            mpb.Cursor = Cursors.Cross
            set_menu_on_and_set_xpoza(mbar_cancel, True, "Scale Image 4 x Point", "Pick 2nd Map Position", True, "")

        ElseIf map_mode = 3120 Or map_mode = 3180 Or map_mode = 3190 Then 'scale image 
            mpb.Cursor = Cursors.Cross
            ' Three scale variants share each stage. 3120, 3180 and 3190 use pfp, while 3121, 3181
            ' and 3191 use p2p.
            set_menu_on_and_set_xpoza(mbar_cancel, True, "Scale Image", pfp, True, "")

        ElseIf map_mode = 3121 Or map_mode = 3181 Or map_mode = 3191 Then 'scale image 
            mpb.Cursor = Cursors.Cross
            set_menu_on_and_set_xpoza(mbar_cancel, True, "Scale Image", p2p, True, "")


        ElseIf map_mode = 3950 Then 'stretch image 
            mpb.Cursor = Cursors.Cross
            ' Stretch is a press-and-hold gesture. 3950 prompts for the first point with the
            ' button held, and 3951 prompts for the release that fixes the image.
            set_menu_on_and_set_xpoza(mbar_cancel, True, "Stretch Image", "Pick First Position then hold mouse.", True, "")
        ElseIf map_mode = 3951 Then 'stretch image 
            mpb.Cursor = Cursors.Cross
            set_menu_on_and_set_xpoza(mbar_cancel, True, "Stretch Image", "Release mouse to fix image.", True, "")

        ElseIf map_mode = 3130 Or map_mode = 3140 Then 'MOVE image 
            mpb.Cursor = Cursors.Cross
            set_menu_on_and_set_xpoza(mbar_cancel, True, "Move Image", pfp, True, "")
        ElseIf map_mode = 3131 Then 'MOVE image 
            mpb.Cursor = Cursors.Cross
            set_menu_on_and_set_xpoza(mbar_cancel, True, "Move Image", p2p, True, "")


        ElseIf map_mode = 3501 Then 'grid lock
            mpb.Cursor = Cursors.Cross
            set_menu_on_and_set_xpoza(mbar_cancel, True, "Grid Origin", pp, True, "")

        ElseIf map_mode = 2089 Then 'basepoint rotate/stretch 
            mpb.Cursor = Cursors.Cross
            set_menu_on_and_set_xpoza(mbar_cancel, True, "Rotate/Stretch BasePoint", pp, True, "")
        ElseIf map_mode = drawstak_interval_before_warning Or map_mode = 2001 Then 'user circle
            set_menu_on_and_set_xpoza(mbar_cancel, True, "User Circle", pp, True, "")


        ElseIf map_mode = 8803 Or map_mode = 8804 Or map_mode = 8805 Or map_mode = 8806 Then 'set camera
            mpb.Cursor = Cursors.Cross
            set_menu_on_and_set_xpoza(mbar_cancel, True, "Set direction", "Move mouse to Set", True, "")

        ElseIf map_mode = 8808 Or map_mode = 8813 Then 'pick photo centre 
            mpb.Cursor = Cursors.Cross
            ' This is the only call in the method whose last argument is not empty. It passes the
            ' name mbar_help_photo_pick.
            set_menu_on_and_set_xpoza(mbar_cancel, True, "Set Photoholder", "Click Mouse to Plot", True, "mbar_help_photo_pick")


        ElseIf map_mode = 8000 Then ' gps basepoints
            mpb.Cursor = Cursors.Cross
            set_menu_on_and_set_xpoza(mbar_cancel, True, "GPS Basepoint", "Click Mouse to Set", True, "")


        ElseIf map_mode = 12061 Then 'move 1 line 
            mpb.Cursor = Cursors.Cross
            set_menu_on_and_set_xpoza(mbar_cancel, True, "Move Item", "Pick Source location", True, "")

        ElseIf map_mode = 12080 Or map_mode = 12085 Then
            mpb.Cursor = Cursors.Cross
            set_menu_on_and_set_xpoza(mbar_cancel, True, "Copy Item", "Pick Source location", True, "")


        ElseIf map_mode = 12081 Or map_mode = 12086 Then
            mpb.Cursor = Cursors.Cross
            set_menu_on_and_set_xpoza(mbar_cancel, True, "Copy Item", "Pick Target location", True, "")


        ElseIf map_mode = 12071 Then 'move ALL LINES 
            mpb.Cursor = Cursors.Cross
            set_menu_on_and_set_xpoza(mbar_cancel, True, "Move ALL Items", "Pick Source location", True, "")


        ElseIf map_mode = 12062 Then 'move 1 line 
            mpb.Cursor = Cursors.Cross
            set_menu_on_and_set_xpoza(mbar_cancel, True, "Move Item", "Pick Target location", True, "")

        ElseIf map_mode >= 12040 And map_mode <= 12047 Then
            ' The 12040 to 12047 range is split twice. Values of 12045 and up scale the selected
            ' item, lower values scale all items. Within each half, the last digit 0/5, 1/6 or 2/7
            ' picks the basepoint, source or target prompt.
            UPM_teep = "Scale ALL Items"
            If map_mode >= 12045 Then UPM_teep = "Scale Selected Item"
            If map_mode = 12040 Or map_mode = 12045 Then
                mpb.Cursor = Cursors.Cross
                set_menu_on_and_set_xpoza(mbar_cancel, True, UPM_teep, "Pick Basepoint location", True, "")



            ElseIf map_mode = 12041 Or map_mode = 12046 Then
                mpb.Cursor = Cursors.Cross
                set_menu_on_and_set_xpoza(mbar_cancel, True, UPM_teep, "Pick Source Length From BP", True, "")


            ElseIf map_mode = 12042 Or map_mode = 12047 Then
                mpb.Cursor = Cursors.Cross
                set_menu_on_and_set_xpoza(mbar_cancel, True, UPM_teep, "Pick Target Length From BP", True, "")

            End If


        ElseIf map_mode = 12090 Then
            mpb.Cursor = Cursors.Cross
            set_menu_on_and_set_xpoza(mbar_cancel, True, "Rotate ALL Items", "Pick Basepoint location", True, "")

        ElseIf map_mode = 12091 Then
            mpb.Cursor = Cursors.Cross
            set_menu_on_and_set_xpoza(mbar_cancel, True, "Rotate ALL Items", "Pick Source location", True, "")


        ElseIf map_mode = 12092 Then
            mpb.Cursor = Cursors.Cross
            set_menu_on_and_set_xpoza(mbar_cancel, True, "Rotate ALL Items", "Pick Target location", True, "")



        ElseIf map_mode = 12072 Then 'move ALL LINES 
            mpb.Cursor = Cursors.Cross
            set_menu_on_and_set_xpoza(mbar_cancel, True, "Move ALL Items", "Pick Target location", True, "")


        ElseIf map_mode = 12009 Then 'add line vertice pick target 
            mpb.Cursor = Cursors.Cross
            set_menu_on_and_set_xpoza(mbar_cancel, True, "Add Vertice", "Select Orange Target ", True, "")

        ElseIf map_mode = 12000 Then
            mpb.Cursor = Cursors.Cross
            set_menu_on_and_set_xpoza(mbar_cancel, True, "Move Vertex", "Pick New location", True, "")


        ElseIf map_mode = 12031 Then
            mpb.Cursor = Cursors.Cross
            ' The box takes two steps. 12031 picks the first corner on the cancel bar, then 12032
            ' moves to the multi4 bar so a size can be entered instead of picking.
            set_menu_on_and_set_xpoza(mbar_cancel, True, "Box", "Pick 1st (top/left) Corner", True, "")


        ElseIf map_mode = 12032 Then ' pick 2nd corner of box 
            mpb.Cursor = Cursors.Cross
            m4_butt.Text = "Enter Size (m)"
            set_menu_on_and_set_xpoza(mbar_multi4, True, "Rectangle", "Pick 2nd Corner", True, "")


        ElseIf map_mode = 12051 Then 'pick circle centre
            mpb.Cursor = Cursors.Cross
            set_menu_on_and_set_xpoza(mbar_cancel, True, "Circle", "Pick Centre location", True, "")


        ElseIf map_mode = 12052 Then 'pick circle radius direction
            mpb.Cursor = Cursors.Cross
            m4_butt.Text = "Enter Radius (m)"
            ' The circle's second step uses the multi4 bar with Enter Radius (m), so a typed
            ' radius can replace the picked point.
            set_menu_on_and_set_xpoza(mbar_multi4, True, "Circle", "Pick Radius location", True, "")


        ElseIf map_mode = 12020 Then 'pick basepoint rotated line
            ' The line rotation takes three steps, picking the basepoint, then the source, then
            ' the target location, in modes 12020, 12021 and 12022.
            mpb.Cursor = Cursors.Cross
            set_menu_on_and_set_xpoza(mbar_cancel, True, "Rot Line", "Pick Basepoint location", True, "")


        ElseIf map_mode = 12021 Then 'pick source location for rotate 
            mpb.Cursor = Cursors.Cross
            set_menu_on_and_set_xpoza(mbar_cancel, True, "Rot Line", "Pick Source location", True, "")


        ElseIf map_mode = 12022 Then 'select rotate target
            mpb.Cursor = Cursors.Cross
            set_menu_on_and_set_xpoza(mbar_cancel, True, "Rot Line", "Pick Target location", True, "")

        ElseIf map_mode = 12001 Or map_mode = 13001 Then 'pick slider line
            upm_multiclik()
        ElseIf map_mode = 12002 Or map_mode = 13002 Then 'pick circle for radius
            upm_multiclik()
        ElseIf map_mode = 9813 Or map_mode = 9811 Then 'add annotation line
            mpb.Cursor = Cursors.Cross
            sb_side_annon.BackColor = Color.Orange
            set_menu_on_and_set_xpoza(mbar_cancel, True, "ANNOTATION", "Pick target location", True, "")

        ElseIf map_mode = 9814 Or map_mode = 9800 Then
            sb_side_annon.BackColor = Color.Orange
            mpb.Cursor = Cursors.Cross
            set_menu_on_and_set_xpoza(mbar_cancel, True, "ANNOTATION", "Pick box location", True, "")

        ElseIf map_mode = 9801 Then 'resize box 
            sb_side_annon.BackColor = Color.Orange
            mpb.Cursor = Cursors.Cross
            do_JUST_map_info_lab("ANNOTATION", "Resize Box", True, "")
        Else

        End If

    End Sub


End Class
