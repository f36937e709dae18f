' Handles the release of a mouse button or a stylus tap on the map picture box by branching on the
' shared integer map_mode, which holds the state of the current multi-click tool. Each branch
' turns the release point into map coordinates with get_snap_or_map_poz and reads the result from
' got_map_xx, got_map_yy, got_map_z and related fields. It then updates shared arrays and either
' moves map_mode on to the next pick or returns it to 0 or to a tool's idle value. Multi-pick
' tools carry earlier picks between calls in the shared scale_x1 to scale_y4 fields, so a tool's
' steps must run in order with no other mode change in between. The branches are tested in
' sequence and most end with Exit Sub, so the first matching test wins and the order of the tests
' decides priority.
Partial Friend Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub pb_main_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles mpb.MouseUp
        Dim i As Integer
        ' continue_test is the miss flag for every screen-space hit test below: any coordinate
        ' outside the box sets it True, so a value still False after the four checks means a hit.
        Dim continue_test As Boolean
        continue_test = False
        ' The release point is kept in shared fields so that the stylus can replace it and every
        ' later branch, and the routines it calls, read the same point.
        event_x = e.X
        event_y = e.Y
        ' With a stylus, stylus_moda 1 means the stored stylus position replaces the reported
        ' mouse position. The flag is then cleared, so the replacement applies to this release
        ' only.
        If stylus_active Then
            If stylus_moda = 1 Then
                event_x = stylus_x
                event_y = stylus_yy
            End If
            stylus_moda = 0
        End If

        ' Runs on every release before any branch, including the middle-button and right-button
        ' releases that return straight away.
        clear_list_block_stats()

        ' While a tool is active (map_mode not 0), a scroll that started more than 1000 ms ago is
        ' cancelled. A slow press and release during a pick therefore does not pan the view.
        If map_mode <> 0 Then
            scroll_result = Date.Now - scroll_start_time
            If scroll_result.TotalMilliseconds > 1000 Then
                scroll_modee = 0
            End If
        End If

        Dim delta_x, delta_y As Double

        ' The middle button only pans and always returns here. scroll_modee 1 is just cleared.
        ' scroll_modee 2 pans when the drag is more than 30 px on either axis; otherwise the view
        ' is left unchanged.
        If e.Button = Windows.Forms.MouseButtons.Middle Then
            If scroll_modee = 1 Then
                scroll_modee = 0
                Exit Sub
            End If
            If scroll_modee = 2 Then
                ' The pan is the screen drag (start minus end) scaled by pzoom_ratee and added to
                ' the view origin. Example: start x 500, release x 440 and pzoom_ratee 2 give xx1
                ' = 60, then 120, so pview_x grows by 120.
                xx1 = scroll_start_xx - event_x
                yy1 = scroll_start_yy - event_y
                If Math.Abs(xx1) > 30 Or Math.Abs(yy1) > 30 Then
                    xx1 *= pzoom_ratee
                    yy1 *= pzoom_ratee
                    pview_x = pview_x + xx1
                    pview_y = pview_y + yy1
                    scroll_modee = 0
                    disp_screens(False, False, True)
                Else
                    scroll_modee = 0
                    Exit Sub
                End If
            End If
            Exit Sub
        End If

        If e.Button = Windows.Forms.MouseButtons.Right Then
            Exit Sub
        End If

        ' Any release ends these three modes: map_mode returns to 0 and snapping is turned off.
        ' With a stylus, the annotation selection is also cleared.
        If map_mode = 9800 Or map_mode = 9801 Or map_mode = 9811 Then
            map_mode = 0
            If stylus_active Then annotation_current = -1
            set_snap_off()
            disp_screens(False, False, True)
            Exit Sub
        End If

        If map_mode = 3951 Then
            reset_map_interface(False, False, False, True, True)
            disp_screens(False, False, True)
            Exit Sub
        End If

        ' Mode 14010 makes the current geometry a single picked point. One entry goes into
        ' xyz_pick_array with xyz_pick_count 1, and store_convert_mxyz encodes it with first
        ' argument 0; branches that edit xyz_array pass 1 instead.
        If map_mode = 14010 Then
            get_snap_or_map_poz(event_x, event_y)
            xyz_pick_count = 1
            xyz_pick_array(0, 0) = got_map_xx
            xyz_pick_array(1, 0) = got_map_yy
            xyz_pick_array(2, 0) = got_map_z

            geometry_xyz(geometry_current) = store_convert_mxyz(0, -1)


            set_data_map_limitz()
            changez_database = True
            edit_changes_mada = True
            set_snap_off()
            map_mode = 0
            disp_screens(False, False, True)
            Exit Sub
        End If

        ' Mode 14011 sets the current geometry's radius to the straight-line distance from its
        ' first decoded vertex to the pick. Example: first vertex (0,0) and pick (3,4) give a
        ' radius of 5. The screen point is kept in hold_gp_ex and hold_gp_ey.
        If map_mode = 14011 Then
            get_snap_or_map_poz(event_x, event_y)
            hold_gp_ex = event_x
            hold_gp_ey = event_y
            decode_xyz_field_stringy(geometry_xyz(geometry_current), -1)

            xx1 = get_distance_Doublee(xyz_array(0, 0), xyz_array(1, 0), got_map_xx, got_map_yy)
            geometry_rad(geometry_current) = xx1

            set_data_map_limitz()
            changez_database = True
            edit_changes_mada = True
            set_snap_off()
            map_mode = 0
            disp_screens(False, False, True)
            Exit Sub
        End If

        ' Modes 12010 and 13010 overwrite one vertex, at geometry_current_vertice or
        ' Mrpa_current_vertice, with the picked x, y and z, then re-encode it into geometry_xyz or
        ' Mrpa_xyz. That index must already lie within xyz_pick_array.
        If map_mode = 12010 Or map_mode = 13010 Then
            get_snap_or_map_poz(event_x, event_y)

            If map_mode = 12010 Then
                xyz_pick_array(0, geometry_current_vertice) = got_map_xx
                xyz_pick_array(1, geometry_current_vertice) = got_map_yy
                xyz_pick_array(2, geometry_current_vertice) = got_map_z

                geometry_xyz(geometry_current) = store_convert_mxyz(0, -1)
            Else
                xyz_pick_array(0, Mrpa_current_vertice) = got_map_xx
                xyz_pick_array(1, Mrpa_current_vertice) = got_map_yy
                xyz_pick_array(2, Mrpa_current_vertice) = got_map_z

                Mrpa_xyz(Mrpa_current) = store_convert_mxyz(0, -1)
            End If

            set_data_map_limitz()
            changez_database = True
            edit_changes_mada = True
            set_snap_off()
            map_mode = 0
            disp_screens(False, False, True)
            Exit Sub
        End If

        ' Mode 4401 ends a vertex drag on the current data record. If the release pixel equals the
        ' press pixel, the record is left unchanged. Either way the tool returns to 4400.
        If map_mode = 4401 Then
            If hold_event_x_mousedown = event_x And hold_event_y_mousedown = event_y Then

            Else
                get_snap_or_map_poz(event_x, event_y)

                ' Every data-record edit in this handler makes the same round trip.
                ' unpack_data_linea loads data(current_index), decode fills xyz_array and
                ' xyz_count, the edited array is re-encoded into unpack_svr_xyz_NOT_FIELDSs, and
                ' repack_data_line rebuilds the stored line. Without the repack, data keeps the
                ' old coordinates.
                unpack_data_linea(data(current_index))
                decode_xyz_field_stringy(unpack_svr_xyz_NOT_FIELDSs, -1)

                xyz_array(0, current_verticee) = got_map_xx
                xyz_array(1, current_verticee) = got_map_yy
                xyz_array(2, current_verticee) = got_map_z

                unpack_svr_xyz_NOT_FIELDSs = store_convert_mxyz(1, -1)
                data(current_index) = repack_data_line()
                set_to_reload_drawstak_display()

                changez_database = True
                edit_changes_mada = True
                ' With a stylus, the current vertex is cleared once the move is stored.
                If stylus_active Then clear_current_vertice()
            End If
            map_mode = 4400
            set_snap_off()

            set_data_map_limitz()
            disp_screens(False, False, True)
            Exit Sub
        End If
        ' Mode 4403 moves the current vertex to the pick without 4401's same-pixel test, then
        ' returns to 4400.
        If map_mode = 4403 Then
            get_snap_or_map_poz(event_x, event_y)

            unpack_data_linea(data(current_index))
            decode_xyz_field_stringy(unpack_svr_xyz_NOT_FIELDSs, -1)

            xyz_array(0, current_verticee) = got_map_xx
            xyz_array(1, current_verticee) = got_map_yy
            xyz_array(2, current_verticee) = got_map_z

            unpack_svr_xyz_NOT_FIELDSs = store_convert_mxyz(1, -1)
            data(current_index) = repack_data_line()
            set_to_reload_drawstak_display()

            changez_database = True
            edit_changes_mada = True
            set_snap_off()
            map_mode = 4400

            set_data_map_limitz()
            disp_screens(False, False, True)
            Exit Sub
        End If

        ' Mode 4402 appends a vertex. chk_array runs before the write at index xyz_count, one past
        ' the last vertex, and the new vertex becomes current. Example: three vertices at 0 to 2
        ' give a new vertex at index 3, count 4, current vertex 3.
        If map_mode = 4402 Then
            get_snap_or_map_poz(event_x, event_y)

            unpack_data_linea(data(current_index))
            decode_xyz_field_stringy(unpack_svr_xyz_NOT_FIELDSs, -1)
            chk_array("xyz", 1, 1, False)
            xyz_array(0, xyz_count) = got_map_xx
            xyz_array(1, xyz_count) = got_map_yy
            xyz_array(2, xyz_count) = got_map_z
            current_verticee = xyz_count
            xyz_count += 1

            unpack_svr_xyz_NOT_FIELDSs = store_convert_mxyz(1, -1)
            data(current_index) = repack_data_line()
            set_to_reload_drawstak_display()

            changez_database = True
            edit_changes_mada = True
            set_snap_off()

            set_data_map_limitz()
            map_mode = 4400
            disp_screens(False, False, True)
            Exit Sub
        End If

        ' Modes 12009 (geometry) and 4407 (data record) act only when mouse_lock_typar is 101;
        ' otherwise control falls through to the tests below. After decoding with the locked
        ' index, the vertex at lock index plus one is overwritten with the get_halfway values of
        ' itself and the next vertex, and its z is set to 0. When that index is xyz_count - 1 or
        ' more, the last and first vertices are used instead. Example: xyz_count 5 and lock index
        ' 1 target index 2, halfway between vertices 2 and 3.
        If map_mode = 12009 Then
            If mouse_lock_typar = 101 Then
                decode_xyz_field_stringy(geometry_xyz(geometry_current), mouse_lock_Vindexx)
                geometry_current_vertice = mouse_lock_Vindexx + 1
                If geometry_current_vertice >= xyz_count - 1 Then
                    xx1 = get_halfway(xyz_array(0, xyz_count - 1), xyz_array(0, 0))
                    yy1 = get_halfway(xyz_array(1, xyz_count - 1), xyz_array(1, 0))

                Else
                    xx1 = get_halfway(xyz_array(0, geometry_current_vertice), xyz_array(0, geometry_current_vertice + 1))
                    yy1 = get_halfway(xyz_array(1, geometry_current_vertice), xyz_array(1, geometry_current_vertice + 1))

                End If

                xyz_array(0, geometry_current_vertice) = xx1
                xyz_array(1, geometry_current_vertice) = yy1
                xyz_array(2, geometry_current_vertice) = 0
                geometry_xyz(geometry_current) = store_convert_mxyz(1, -1)

                changez_database = True
                set_data_map_limitz()
                map_mode = 0
                disp_screens(False, False, True)
                Exit Sub
            End If
        End If

        ' The same halfway step as 12009, applied to the current data record through the unpack
        ' and repack round trip; the tool then returns to 4400.
        If map_mode = 4407 Then
            If mouse_lock_typar = 101 Then
                unpack_data_linea(data(current_index))
                decode_xyz_field_stringy(unpack_svr_xyz_NOT_FIELDSs, mouse_lock_Vindexx)
                current_verticee = mouse_lock_Vindexx + 1
                If current_verticee >= xyz_count - 1 Then
                    xx1 = get_halfway(xyz_array(0, xyz_count - 1), xyz_array(0, 0))
                    yy1 = get_halfway(xyz_array(1, xyz_count - 1), xyz_array(1, 0))
                Else
                    xx1 = get_halfway(xyz_array(0, current_verticee), xyz_array(0, current_verticee + 1))
                    yy1 = get_halfway(xyz_array(1, current_verticee), xyz_array(1, current_verticee + 1))
                End If
                xyz_array(0, current_verticee) = xx1
                xyz_array(1, current_verticee) = yy1
                xyz_array(2, current_verticee) = 0
                unpack_svr_xyz_NOT_FIELDSs = store_convert_mxyz(1, -1)
                data(current_index) = repack_data_line()
                set_to_reload_drawstak_display()

                changez_database = True
                edit_changes_mada = True
                set_data_map_limitz()
                map_mode = 4400

                disp_screens(False, False, True)
                Exit Sub
            End If
        End If

        ' For the left button, scroll_modee 1 is simply cleared. scroll_modee 2 pans exactly as
        ' the middle button does and also returns focus to mpb. A drag of 30 px or less clears the
        ' scroll and falls through to normal click handling.
        If scroll_modee = 1 Then
            scroll_modee = 0
        End If
        If scroll_modee = 2 Then
            xx1 = scroll_start_xx - event_x
            yy1 = scroll_start_yy - event_y
            If Math.Abs(xx1) > 30 Or Math.Abs(yy1) > 30 Then
                xx1 *= pzoom_ratee
                yy1 *= pzoom_ratee
                pview_x = pview_x + xx1
                pview_y = pview_y + yy1
                scroll_modee = 0
                disp_screens(False, False, True)
                mpb.Focus()
                Exit Sub
            Else
                scroll_modee = 0
            End If
        End If

        ' In idle mode a click is tested against on-screen items in a fixed order: annotations,
        ' photo holders, the two user circles, data vertices, then image base points. The first
        ' hit acts and returns.
        If map_mode = 0 Then
            get_snap_or_map_poz(event_x, event_y)
            If annotation_countt <> 0 Then
                ' setup_anno_rectss(i) prepares anno_statc and annon_rect_main for annotation i,
                ' and only annotations with anno_statc 0 or more are tested. Clicking the selected
                ' annotation again deselects it; clicking another one selects it and sets
                ' anno_menu.
                For i = 0 To annotation_countt - 1
                    setup_anno_rectss(i)
                    If anno_statc >= 0 Then
                        If annon_rect_main.Contains(event_x, event_y) Then
                            If annotation_current <> i Then
                                close_all_menus_no_upd_menus_or_scrndsp()
                                annotation_current = i

                                anno_menu = True
                                disp_screens(False, False, True)
                                Exit Sub
                            Else
                                annotation_current = -1
                                close_all_menus_no_upd_menus_or_scrndsp()
                                disp_screens(False, False, True)
                                Exit Sub
                            End If
                        End If
                    End If
                Next
            End If

            ' Map-to-screen conversion used by the hit tests: subtract view_xx from the map x,
            ' divide by zoom_rrate and add half the screen width; map y is negated before the same
            ' steps. Example: x 110, view_xx 100, zoom_rrate 2 and half width 400 give screen x
            ' 405. The 15 px box then accepts 390 to 420.
            If photoHOLDER_count <> 0 Then
                For i = 0 To photoHOLDER_count - 1
                    continue_test = False
                    xx1 = photoHOLDER_x(i)
                    xx1 -= view_xx : xx1 /= zoom_rrate
                    yy1 = photoHOLDER_y(i) * -1 : yy1 -= view_yy : yy1 /= zoom_rrate
                    xx1 += screen_width_halff : yy1 += screen_height_halff
                    If event_x < xx1 - 15 Then continue_test = True
                    If event_x > xx1 + 15 Then continue_test = True
                    If event_y < yy1 - 15 Then continue_test = True
                    If event_y > yy1 + 15 Then continue_test = True
                    If continue_test = False Then
                        photoHOLDER_current = i
                        photo_menu = True
                        disp_screens(False, False, True)
                        Exit Sub
                    End If
                Next
            End If

            ' The user circle centres use the same conversion with a 5 px box. A circle is tested
            ' only when it has been picked and its diameter compares unequal to Nothing. A hit on
            ' either one opens do_user_circle_menu.
            If ucircle_diam(0) <> Nothing And ucircle_pickedd(0) Then
                continue_test = False
                xx1 = ucircle_x(0)
                xx1 -= view_xx : xx1 /= zoom_rrate
                yy1 = ucircle_y(0) * -1 : yy1 -= view_yy : yy1 /= zoom_rrate
                xx1 += screen_width_halff : yy1 += screen_height_halff
                If event_x < xx1 - 5 Then continue_test = True
                If event_x > xx1 + 5 Then continue_test = True
                If event_y < yy1 - 5 Then continue_test = True
                If event_y > yy1 + 5 Then continue_test = True
                If continue_test = False Then
                    do_user_circle_menu()
                    Exit Sub
                End If
            End If

            If ucircle_diam(1) <> Nothing And ucircle_pickedd(1) Then
                continue_test = False
                xx1 = ucircle_x(1)
                xx1 -= view_xx : xx1 /= zoom_rrate
                yy1 = ucircle_y(1) * -1 : yy1 -= view_yy : yy1 /= zoom_rrate
                xx1 += screen_width_halff : yy1 += screen_height_halff
                If event_x < xx1 - 5 Then continue_test = True
                If event_x > xx1 + 5 Then continue_test = True
                If event_y < yy1 - 5 Then continue_test = True
                If event_y > yy1 + 5 Then continue_test = True
                If continue_test = False Then
                    do_user_circle_menu()
                    Exit Sub
                End If
            End If

        End If

        If map_mode = 0 Then
            get_snap_or_map_poz(event_x, event_y)
            Dim continuee As Boolean
            Dim topblockindex, topverticie As Integer
            topblockindex = -1 : topverticie = -1

            Dim xxdif As Double, yydif As Double
            ' A vertex qualifies when both of its axis differences from the snapped point are
            ' within chk_dist, which is 1 scaled by map_units_factor. The test area is a square,
            ' not a circle.
            Dim chk_dist As Single = 1 * map_units_factor

            If data_count <> 0 Then
                Dim tempblock As Double
                Dim i_blok, i_vert As Integer
                For i_blok = 0 To data_count - 1
                    ' Only blocks for which update_fields_userdatar returns True and that are not
                    ' disabled are searched; their vertices are then read from xyz_array and
                    ' xyz_count.
                    If update_fields_userdatar(i_blok, 0, False) Then
                        If fields_svr_disabledd = False Then
                            If xyz_count <> 0 Then
                                For i_vert = 0 To xyz_count - 1
                                    continuee = False
                                    If got_map_xx < xyz_array(0, i_vert) - chk_dist Then continuee = True
                                    If got_map_xx > xyz_array(0, i_vert) + chk_dist Then continuee = True
                                    If got_map_yy < xyz_array(1, i_vert) - chk_dist Then continuee = True
                                    If got_map_yy > xyz_array(1, i_vert) + chk_dist Then continuee = True

                                    If continuee = False Then
                                        ' The first qualifying vertex becomes the best one. A
                                        ' later vertex at exactly the same coordinates as the best
                                        ' wins if it belongs to current_index, and is skipped if
                                        ' the best already comes from its block. So a vertex
                                        ' shared between blocks keeps the existing selection. Any
                                        ' other candidate replaces the best only when it is
                                        ' strictly nearer by get_distance_Doublee.
                                        If topblockindex < 0 Then
                                            topblockindex = i_blok
                                            xxdif = xyz_array(0, i_vert)
                                            yydif = xyz_array(1, i_vert)
                                            topverticie = i_vert
                                            tempblock = get_distance_Doublee(got_map_xx, got_map_yy, xyz_array(0, i_vert), xyz_array(1, i_vert))
                                        Else
                                            'if distance1 is > distance2 then
                                            Dim distance2 As Double
                                            distance2 = get_distance_Doublee(got_map_xx, got_map_yy, xyz_array(0, i_vert), xyz_array(1, i_vert))

                                            continuee = False
                                            If current_index >= 0 Then
                                                If xxdif = xyz_array(0, i_vert) Then
                                                    If yydif = xyz_array(1, i_vert) Then
                                                        If current_index = i_blok Then
                                                            topblockindex = i_blok
                                                            tempblock = distance2
                                                            topverticie = i_vert
                                                            xxdif = xyz_array(0, i_vert)
                                                            yydif = xyz_array(1, i_vert)
                                                            continuee = True
                                                        Else
                                                            If topblockindex = i_blok Then continuee = True
                                                        End If
                                                    End If
                                                End If
                                            End If
                                            If continuee = False Then
                                                If distance2 < tempblock Then
                                                    topblockindex = i_blok
                                                    tempblock = distance2
                                                    topverticie = i_vert
                                                    xxdif = xyz_array(0, i_vert)
                                                    yydif = xyz_array(1, i_vert)
                                                End If
                                            End If
                                        End If
                                    End If
                                Next
                            End If
                        End If
                    End If
                Next
            End If

            ' If the best vertex is in the block already selected, only the vertex index changes,
            ' and the handler redraws and returns only when the index differs. The same vertex
            ' falls through to the image test. A different block is selected through
            ' set_cbmode_to_indezz, after inc_modarr has been saved in hold_inc_modar and cleared.
            If topblockindex >= 0 Then
                If current_index = topblockindex Then
                    If current_verticee <> topverticie Then
                        current_verticee = topverticie
                        disp_screens(False, False, True)
                        Exit Sub
                    End If
                Else
                    hold_inc_modar = inc_modarr : inc_modarr = False
                    set_cbmode_to_indezz(topblockindex, topverticie, True)
                    Exit Sub
                End If
            End If
        End If

'set up bitmap image menu -
        If map_mode = 0 Then
            ' Image base points use the same conversion and a 15 px box. A hit on the current
            ' image's point toggles its menu. A hit on another image's point makes that image
            ' current, recomputes its limits and the work space, and opens the image menu.
            If map_bitmapp_total <> 0 Then
                For i = 0 To map_bitmapp_total - 1
                    continue_test = False
                    xx1 = map_bitmap_bp_x(i)
                    xx1 -= view_xx : xx1 /= zoom_rrate
                    yy1 = map_bitmap_bp_y(i) * -1 : yy1 -= view_yy : yy1 /= zoom_rrate
                    xx1 += screen_width_halff : yy1 += screen_height_halff
                    If event_x < xx1 - 15 Then continue_test = True
                    If event_x > xx1 + 15 Then continue_test = True
                    If event_y < yy1 - 15 Then continue_test = True
                    If event_y > yy1 + 15 Then continue_test = True
                    If continue_test = False Then
                        If map_bitmapp_currentt = i Then
                            toggle_image_menuu()
                            Exit Sub
                        Else
                            map_bitmapp_currentt = i
                            set_map_bitmapp(map_bitmapp_currentt)
                            set_bitmap_limits()
                            update_work_spacee()
                            set_image_menu_on()
                            disp_screens(False, False, True)
                            Exit Sub
                        End If

                    End If
                Next
            End If
        End If


        ' Mode 9813 creates an annotation at index annotation_countt, after chk_array. The target
        ' sits at the pick and the box starts 5 units, times map_units_factor, to its right, with
        ' width 20, height 10, text height 1.5, and leader and box shown. The count grows before
        ' mode 9814 places the box.
        If map_mode = 9813 Then
            chk_array("anno", 5, 1, False)
            get_snap_or_map_poz(event_x, event_y)

            annotation_targ_xx(annotation_countt) = got_map_xx
            annotation_targ_y(annotation_countt) = got_map_yy

            annotation_box_x(annotation_countt) = got_map_xx + (5 * map_units_factor)
            annotation_box_y(annotation_countt) = got_map_yy
            set_blip(0, got_map_xx, got_map_yy, "Anno Target")
            annotation_desc(annotation_countt) = ""

            annotation_box_w(annotation_countt) = 20
            annotation_box_h(annotation_countt) = 10

            annotation_hide_leader(annotation_countt) = False
            annotation_hide_boxx(annotation_countt) = False
            annotation_txt_heightt(annotation_countt) = 1.5F
            annotation_current = annotation_countt
            annotation_countt += 1
            map_mode = 9814
            set_snap_off()

            set_data_map_limitz()
            disp_screens(False, False, True)
            Exit Sub
        End If

        ' A release in any mode from 8881 to 8884 returns the tool to 8880.
        If map_mode >= 8881 And map_mode <= 8884 Then
            map_mode = 8880
            disp_screens(False, False, True)
            Exit Sub
        End If


        ' Mode 9814 moves the new annotation's box to the pick. The first redraw shows it with its
        ' blip before edit_anonn opens; blips are then cleared and the map is redrawn again.
        If map_mode = 9814 Then
            get_snap_or_map_poz(event_x, event_y)
            annotation_box_x(annotation_current) = got_map_xx
            annotation_box_y(annotation_current) = got_map_yy
            set_blip(1, got_map_xx, got_map_yy, "Anno Box")
            disp_screens(False, False, True)
            map_mode = 0
            set_snap_off()
            set_data_map_limitz()
            edit_anonn()
            reset_blipss()
            disp_screens(False, False, True)
            Exit Sub
        End If

        ' Mode 8813 adds a photo holder at the pick with photo id -1 and rotation set to Nothing,
        ' makes it current and moves on to 8803.
        If map_mode = 8813 Then
            chk_array("photoholder", 5, 1, False)
            get_snap_or_map_poz(event_x, event_y)
            photoHOLDER_x(photoHOLDER_count) = got_map_xx
            photoHOLDER_y(photoHOLDER_count) = got_map_yy
            photoHOLDER_photo_id(photoHOLDER_count) = -1
            photoHOLDER_rot(photoHOLDER_count) = Nothing
            photoHOLDER_current = photoHOLDER_count
            photoHOLDER_count += 1
            map_mode = 8803

            set_data_map_limitz()
            disp_screens(False, False, True)
            Exit Sub
        End If

        ' Mode 8808 moves the current holder to the pick. A negative rotation is reset and sends
        ' the tool back to 8803; otherwise the tool ends.
        If map_mode = 8808 Then
            get_snap_or_map_poz(event_x, event_y)
            photoHOLDER_x(photoHOLDER_current) = got_map_xx
            photoHOLDER_y(photoHOLDER_current) = got_map_yy
            If photoHOLDER_rot(photoHOLDER_current) < 0 Then
                photoHOLDER_rot(photoHOLDER_current) = Nothing
                map_mode = 8803
            Else
                map_mode = 0
                set_snap_off()
            End If
            disp_screens(False, False, True)
            Exit Sub
        End If
        ' The rotation is the bearing from the holder to the pick, wrapped into 0 to 360: -30
        ' becomes 330 and 370 becomes 10. Mode 8804 then opens the photo selector, while 8806 only
        ' stores the rotation. With no current holder, the tool still ends.
        If map_mode = 8804 Or map_mode = 8806 Then
            If photoHOLDER_current >= 0 Then
                get_snap_or_map_poz(event_x, event_y)
                scale_x1 = get_bearingd(photoHOLDER_x(photoHOLDER_current), photoHOLDER_y(photoHOLDER_current), got_map_xx, got_map_yy)
                If scale_x1 < 0 Then scale_x1 += 360
                If scale_x1 >= 360 Then scale_x1 -= 360


                photoHOLDER_rot(photoHOLDER_current) = scale_x1
                If map_mode = 8804 Then open_photo_selector()
            End If
            map_mode = 0
            set_snap_off()

            disp_screens(False, False, True)
            Exit Sub
        End If

        ' Mode 90 centres the view on the pick. The view y is the negated map y, matching the
        ' screen conversion used by the hit tests, and zoom_close runs after it.
        If map_mode = 90 Then
            get_snap_or_map_poz(event_x, event_y)
            pview_x = got_map_xx
            pview_y = got_map_yy * -1
            zoom_close()

            map_mode = 0
            set_snap_off()
            disp_screens(False, False, True)
            Exit Sub
        End If
        ' Mode 88 reports what the snap found. got_map_tt selects the entity label, and any code
        ' not listed stays "Freehand". Diameter and radius are divided by map_units_factor to give
        ' metres, and the layer name is added when got_map_layINDEX is 0 or more. The "x,y" pair
        ' goes to the clipboard.
        If map_mode = 88 Then
            get_snap_or_map_poz(event_x, event_y)
            Dim snap_item_txt As String = "Freehand"
            If got_map_tt = 109 Then snap_item_txt = "Polygon"
            If got_map_tt = 99 Then snap_item_txt = "Crossing Point"
            If got_map_tt = 98 Then snap_item_txt = "Plotted Object"
            If got_map_tt = 33 Then snap_item_txt = "Solid"
            If got_map_tt = 29 Then snap_item_txt = "PolyLine"
            If got_map_tt = 44 Then snap_item_txt = "Spline"
            If got_map_tt = 20 Then snap_item_txt = "Line"
            If got_map_tt = 10 Then snap_item_txt = "Circle"
            If got_map_tt = 15 Then snap_item_txt = "Donut"
            If got_map_tt = 30 Then snap_item_txt = "Point"
            If got_map_tt = 5 Then snap_item_txt = "Insert"
            If got_map_tt = 77 Then snap_item_txt = "Arc"
            tp2 = "The X/Y values have been copied to the clipboard as below." & nl & nl & CStr(got_map_xx) & "," & CStr(got_map_yy)
            snap_item_txt = nl & "Entity " & snap_item_txt & nl & "Map X: " & CStr(got_map_xx) & nl & "Map Y: " & CStr(got_map_yy) & nl & "Map Z: " & CStr(got_map_z) & nl
            snap_item_txt &= "Map Dia: " & CStr(got_map_diar / map_units_factor) & "m" & nl
            snap_item_txt &= "Map Rad: " & CStr(got_map_diar / 2 / map_units_factor) & "m"

            If got_map_layINDEX >= 0 Then
                snap_item_txt &= nl & "Layer: " & nlayers(got_map_layINDEX)

            End If
            do_msgboz(snap_item_txt & nl & nl & tp2, "", 0, "Interrogate Snap Centre")
            set_clipboard_text(CStr(got_map_xx) & "," & CStr(got_map_yy), False, "")

            map_mode = 0
            set_snap_off()
            disp_screens(False, False, True)
            Exit Sub
        End If

        ' Angle tool: 335 stores the vertex in scale_x1/scale_y1, 336 stores the first arm in
        ' scale_x3/scale_y3, and 337 measures to the release point.
        If map_mode = 335 Then
            get_snap_or_map_poz(event_x, event_y)
            scale_x1 = got_map_xx : scale_y1 = got_map_yy
            set_blip(0, scale_x1, scale_y1, "")
            map_mode = 336
            disp_screens(False, False, True)
            Exit Sub
        End If
        If map_mode = 336 Then
            get_snap_or_map_poz(event_x, event_y)
            scale_x3 = got_map_xx : scale_y3 = got_map_yy
            set_blip(2, scale_x3, scale_y3, "")
            map_mode = 337
            disp_screens(False, False, True)
            Exit Sub
        End If
        If map_mode = 337 Then
            map_mode = 338
            get_snap_or_map_poz(event_x, event_y)
            scale_x4 = got_map_xx : scale_y4 = got_map_yy
            disp_screens(False, False, True)
            scale_x4 = get_bearingd(scale_x1, scale_y1, scale_x3, scale_y3)
            scale_y4 = get_bearingd(scale_x1, scale_y1, got_map_xx, got_map_yy)
            ' The angle is the second arm's bearing minus the first's, with 360 added if negative.
            ' Example: arms at 30 and 100 give 70, while arms at 100 and 30 give -70, reported as
            ' 290. scale_x4/scale_y4 hold the two bearings, and the value rounded to 3 places goes
            ' to the clipboard.
            xx1 = scale_y4 - scale_x4
            If xx1 < 0 Then xx1 += 360
            If xx1 > 360 Then xx1 -= 360

            tp = ""
            tp &= "Angle " & CStr(Math.Round(xx1, 3)) & " degrees." & nl & nl
            tp &= "The angle value has been copied to the clipboard."

            do_msgboz(tp, "", 0, "Measure Angle")
            set_clipboard_text(CStr(Math.Round(xx1, 3)), False, "")
            reset_map_interface(False, False, False, True, True)
            disp_screens(False, False, True)
            Exit Sub
        End If

        ' Mode 333 stores the first point of the distance tool, and mode 334 further down
        ' completes it.
        If map_mode = 333 Then
            get_snap_or_map_poz(event_x, event_y)
            scale_x1 = got_map_xx : scale_y1 = got_map_yy
            set_blip(0, scale_x1, scale_y1, "")
            map_mode = 334
            disp_screens(False, False, True)
            Exit Sub
        End If

        ' Mode 3130 records the source point for moving the current image; mode 3131 further down
        ' applies the move.
        If map_mode = 3130 Then
            get_snap_or_map_poz(event_x, event_y)
            scale_x1 = got_map_xx : scale_y1 = got_map_yy
            set_blip(0, scale_x1, scale_y1, "Move Image source Pt")
            map_mode = 3131
            set_snap_on()
            disp_screens(False, False, True)

            Exit Sub
        End If
        ' Mode 3140 takes the source from the pick and the destination from a dialog. It aborts if
        ' edit_control_returnn is False or both typed values give 0 through Val, which also gives
        ' 0 for text that does not start with a number. Otherwise origin and base point shift by
        ' typed minus source: source (10,20) and typed (110,70) shift by (100,50).
        If map_mode = 3140 Then
            get_snap_or_map_poz(event_x, event_y)
            scale_x1 = got_map_xx : scale_y1 = got_map_yy
            set_blip(0, scale_x1, scale_y1, "Move Image source Pt")
            disp_screens(False, False, True)
            Dim ee As New add_xyz
            ee.xyz_NO_z = True
            ee.xyz_tit_lab.Visible = False
            ee.Text = "Enter XY Map Destination Values"
            ee.ShowDialog()

            If edit_control_returnn = False Then
                reset_map_interface(False, False, False, True, True) : disp_screens(True, True, True) : Exit Sub
            Else
                If Val(ee.x_tb.Text) = 0 And Val(ee.y_tb.Text) = 0 Then
                    reset_map_interface(False, False, False, True, True) : disp_screens(True, True, True) : Exit Sub
                End If
                xx1 = Val(ee.x_tb.Text)
                yy1 = Val(ee.y_tb.Text)
                scale_x1 = xx1 - scale_x1
                scale_y1 = yy1 - scale_y1
                map_bitmap_x(map_bitmapp_currentt) += scale_x1
                map_bitmap_y(map_bitmapp_currentt) += scale_y1
                map_bitmap_bp_x(map_bitmapp_currentt) += scale_x1
                map_bitmap_bp_y(map_bitmapp_currentt) += scale_y1
                changez_database = True
                set_bitmap_limits()
                reset_map_interface(False, False, False, True, True)
                disp_screens(True, True, True)
                Exit Sub
            End If
        End If




        ' Modes 3120, 3180 and 3190 store the first scale point and step to 3121, 3181 and 3191 by
        ' adding one, so each pair of mode values has to stay adjacent.
        If map_mode = 3120 Or map_mode = 3180 Or map_mode = 3190 Then
            get_snap_or_map_poz(event_x, event_y)
            scale_x1 = got_map_xx : scale_y1 = got_map_yy
            set_blip(0, scale_x1, scale_y1, "Scale Image 1st Pt")
            map_mode += 1
            disp_screens(False, False, True)
            Exit Sub
        End If
        ' Two-point calibration: 3170 and 3171 pick two points on the image, then 3172 and 3173
        ' pick the matching map points, in that order.
        If map_mode = 3170 Then
            get_snap_or_map_poz(event_x, event_y)
            scale_x1 = got_map_xx : scale_y1 = got_map_yy
            set_blip(0, scale_x1, scale_y1, "Scale Image 1st Bitmap Pt")
            map_mode = 3171
            disp_screens(False, False, True)
            Exit Sub
        End If
        If map_mode = 3171 Then
            get_snap_or_map_poz(event_x, event_y)
            scale_x2 = got_map_xx : scale_y2 = got_map_yy
            set_blip(1, scale_x2, scale_y2, "Scale Image 2nd Bitmap Pt")
            map_mode = 3172
            set_snap_on()
            disp_screens(False, False, True)
            Exit Sub
        End If
        If map_mode = 3172 Then
            get_snap_or_map_poz(event_x, event_y)
            scale_x3 = got_map_xx : scale_y3 = got_map_yy
            set_blip(2, scale_x3, scale_y3, "Scale Image 1st Map Pt")
            map_mode = 3173
            set_snap_on()
            disp_screens(False, False, True)
            Exit Sub
        End If

        If map_mode = 3173 Then
            get_snap_or_map_poz(event_x, event_y)
            scale_x4 = got_map_xx : scale_y4 = got_map_yy

            ' Both pairs are put in ascending X order, with their Y values swapped along. The
            ' lower-X image point is therefore matched with the lower-X map point whatever order
            ' they were clicked in.
            If scale_x2 < scale_x1 Then
                xx1 = scale_x2 : scale_x2 = scale_x1 : scale_x1 = xx1
                yy1 = scale_y2 : scale_y2 = scale_y1 : scale_y1 = yy1
            End If
            If scale_x4 < scale_x3 Then
                xx1 = scale_x4 : scale_x4 = scale_x3 : scale_x3 = xx1
                yy1 = scale_y4 : scale_y4 = scale_y3 : scale_y3 = yy1
            End If
            Dim Og_bmap_scale_x, Og_bmap_scale_y As Double
            Og_bmap_scale_x = map_bitmap_scale_x(map_bitmapp_currentt)
            Og_bmap_scale_y = map_bitmap_scale_y(map_bitmapp_currentt)

            Dim work_scale_xx, work_scale_yy As Double
            Dim work_scale_x_ext, work_scale_y_ext As Double
            work_scale_xx = scale_x2 - scale_x1
            ' The image span is turned into image units by dividing the picked map span by the
            ' scale in force before this change; Og_bmap_scale keeps that old scale for the
            ' re-anchoring below.
            work_scale_x_ext = work_scale_xx / Og_bmap_scale_x
            work_scale_yy = scale_y2 - scale_y1
            work_scale_y_ext = work_scale_yy / Og_bmap_scale_y
            'now get work-space
            work_scale_xx = scale_x4 - scale_x3
            work_scale_yy = scale_y4 - scale_y3
            work_scale_x_ext = Math.Abs(work_scale_x_ext)
            work_scale_y_ext = Math.Abs(work_scale_y_ext)
            work_scale_xx = Math.Abs(work_scale_xx)
            work_scale_yy = Math.Abs(work_scale_yy)
            ' A zero span on either axis leaves no finite scale, so the image is left as it was.
            If work_scale_x_ext = 0 Or work_scale_y_ext = 0 Or work_scale_xx = 0 Or work_scale_yy = 0 Then
                do_msgboz("Input error - the points of each pair must differ in both X and Y", "", 0, "")
                reset_map_interface(False, True, True, True, True)
                disp_screens(False, False, True)
                Exit Sub
            End If
            ' New scale is the map span divided by the image span. Example: 150 map units over 50
            ' image units gives scale 3.
            map_bitmap_scale_x(map_bitmapp_currentt) = work_scale_xx / work_scale_x_ext
            map_bitmap_scale_y(map_bitmapp_currentt) = work_scale_yy / work_scale_y_ext

            ' The image is first rescaled about its origin and then shifted so the first image
            ' point lands on the first map point; mark_bp is where that image point lies after
            ' rescaling. Example: origin x 0, image point 10, old scale 1, new scale 2: offset -10
            ' becomes -20, so mark is 20. With map point 50 the shift is 30, giving origin 30 and
            ' the image point at 30 + 20 = 50.
            Dim mark_bp_x, mark_bp_y As Double
            mark_bp_x = map_bitmap_x(map_bitmapp_currentt) - scale_x1
            mark_bp_y = map_bitmap_y(map_bitmapp_currentt) - scale_y1
            mark_bp_x /= Og_bmap_scale_x
            mark_bp_y /= Og_bmap_scale_y
            mark_bp_x *= map_bitmap_scale_x(map_bitmapp_currentt)
            mark_bp_y *= map_bitmap_scale_y(map_bitmapp_currentt)
            mark_bp_x = map_bitmap_x(map_bitmapp_currentt) - mark_bp_x
            mark_bp_y = map_bitmap_y(map_bitmapp_currentt) - mark_bp_y
            Dim ofst_bp_xx, ofst_bp_yy As Double
            ofst_bp_xx = scale_x3 - mark_bp_x
            ofst_bp_yy = scale_y3 - mark_bp_y
            map_bitmap_x(map_bitmapp_currentt) += ofst_bp_xx
            map_bitmap_y(map_bitmapp_currentt) += ofst_bp_yy
            map_bitmap_bp_x(map_bitmapp_currentt) += ofst_bp_xx
            map_bitmap_bp_y(map_bitmapp_currentt) += ofst_bp_yy

            set_bitmap_limits()
            changez_database = True
            reset_map_interface(False, True, True, True, True)
            disp_screens(False, False, True)
            Exit Sub
        End If

        ' Mode 334 reports the true distance and the absolute X and Y spans from the first point,
        ' divided by map_units_factor and rounded to 9 places. The clipboard gets the unrounded
        ' true distance.
        If map_mode = 334 Then
            get_snap_or_map_poz(event_x, event_y)
            Dim axis_x, axis_y As Double
            axis_x = got_map_xx - scale_x1 : axis_y = got_map_yy - scale_y1
            axis_x = Math.Abs(axis_x) : axis_y = Math.Abs(axis_y)
            scale_x4 = get_distance_Doublee(scale_x1, scale_y1, got_map_xx, got_map_yy)
            tp = ""
            tp &= "True Distance Value " & CStr(Math.Round(scale_x4 / map_units_factor, 9)) & " meters" & nl & nl
            tp &= "X Axis Value " & CStr(Math.Round(axis_x / map_units_factor, 9)) & " meters" & nl
            tp &= "Y Axis Value " & CStr(Math.Round(axis_y / map_units_factor, 9)) & " meters" & nl & nl & nl
            tp &= "The true value has been copied to the clipboard."

            do_msgboz(tp, "", 0, "Measure Distance")
            set_clipboard_text(CStr(scale_x4 / map_units_factor), False, "")
            reset_map_interface(False, False, False, True, True)
            disp_screens(True, True, True)
            Exit Sub
        End If

        ' Mode 3131 shifts the current image's origin and base point alike by destination minus
        ' source and marks the base point as moved.
        If map_mode = 3131 Then
            get_snap_or_map_poz(event_x, event_y)
            scale_x1 = got_map_xx - scale_x1 : scale_y1 = got_map_yy - scale_y1
            map_bitmap_x(map_bitmapp_currentt) += scale_x1
            map_bitmap_y(map_bitmapp_currentt) += scale_y1
            map_bitmap_bp_x(map_bitmapp_currentt) += scale_x1
            map_bitmap_bp_y(map_bitmapp_currentt) += scale_y1
            map_bitmap_basepointSET_or_moved = True
            changez_database = True
            set_bitmap_limits()
            reset_map_interface(False, False, False, True, True)
            disp_screens(True, True, True)
            Exit Sub
        End If

        ' The picked span is turned into image units by dividing by the current scale. 3121 uses
        ' the straight distance for both axes, 3181 the X span only and 3191 the Y span only.
        If map_mode = 3121 Or map_mode = 3181 Or map_mode = 3191 Then
            get_snap_or_map_poz(event_x, event_y)
            scale_x2 = got_map_xx
            scale_y2 = got_map_yy
            If map_mode = 3121 Then

                scale_x1 = get_distance_Doublee(scale_x1, scale_y1, scale_x2, scale_y2)
                scale_x1 /= map_bitmap_scale_x(map_bitmapp_currentt)
                scale_y1 = scale_x1
            End If
            If map_mode = 3181 Then
                scale_x1 = scale_x2 - scale_x1
                scale_x1 /= map_bitmap_scale_x(map_bitmapp_currentt)
                scale_x1 = Math.Abs(scale_x1)
            End If
            If map_mode = 3191 Then
                scale_y1 = scale_y2 - scale_y1
                scale_y1 /= map_bitmap_scale_y(map_bitmapp_currentt)
                scale_y1 = Math.Abs(scale_y1)
            End If

            reset_blipss()
            ' The entered distance in metres, times map_units_factor, divided by the image span
            ' gives the new scale. Example: a pick of 200 map units at scale 2 is 100 image units;
            ' entering 50 with factor 1 gives scale 0.5. An entry of 0 or less, including text
            ' that Val reads as 0, is refused.
            tp = do_remote_valar("Enter Corresponding distance in meters.", 0.5, 0.5, "", -1)
            If tp <> "" Then
                Dim lasscale As Double
                lasscale = Val(tp)
                If lasscale <= 0 Then
                    do_msgboz("Input error - Can Not be negative, zero Or text", "", 0, "")
                Else
                    ' The origin's offset from the base point is converted to image units with the
                    ' old scale and back with the new one, so the base point stays fixed. Example:
                    ' offset 40 at scale 2 is 20, times 0.5 is 10, so the origin becomes base
                    ' point plus 10.
                    scale_x3 = map_bitmap_x(map_bitmapp_currentt) - map_bitmap_bp_x(map_bitmapp_currentt)
                    scale_y3 = map_bitmap_y(map_bitmapp_currentt) - map_bitmap_bp_y(map_bitmapp_currentt)
                    If map_mode = 3121 Or map_mode = 3181 Then
                        scale_x3 /= map_bitmap_scale_x(map_bitmapp_currentt)
                        map_bitmap_scale_x(map_bitmapp_currentt) = lasscale * map_units_factor / scale_x1
                        scale_x3 *= map_bitmap_scale_x(map_bitmapp_currentt)
                        map_bitmap_x(map_bitmapp_currentt) = map_bitmap_bp_x(map_bitmapp_currentt) + scale_x3
                    End If
                    If map_mode = 3121 Or map_mode = 3191 Then
                        scale_y3 /= map_bitmap_scale_y(map_bitmapp_currentt)
                        map_bitmap_scale_y(map_bitmapp_currentt) = lasscale * map_units_factor / scale_y1
                        scale_y3 *= map_bitmap_scale_y(map_bitmapp_currentt)
                        map_bitmap_y(map_bitmapp_currentt) = map_bitmap_bp_y(map_bitmapp_currentt) + scale_y3
                    End If
                    set_bitmap_limits()
                End If
            End If
            ' These closing steps run even when the entry was empty or refused, so the database
            ' flag is set without any change to the image.
            changez_database = True
            reset_map_interface(False, False, False, True, True)
            disp_screens(True, True, True)
            Exit Sub
        End If
        ' Mode 3501 moves the grid origin to the pick and ends the tool.
        If map_mode = 3501 Then
            get_snap_or_map_poz(event_x, event_y)
            grid_origin_x = got_map_xx
            grid_origin_y = got_map_yy
            set_snap_off()
            map_mode = 0
            disp_screens(False, False, True)
            Exit Sub
        End If

        ' Modes 12051 and 12031 (the latter with a blip) store a start point in scale_x4/scale_y4
        ' and step to 12052 and 12032. Modes 12061, 12071 and 1795 below do the same for their own
        ' second step.
        If map_mode = 12051 Or map_mode = 12031 Then
            get_snap_or_map_poz(event_x, event_y)
            scale_x4 = got_map_xx
            scale_y4 = got_map_yy
            If map_mode = 12031 Then set_blip(0, scale_x4, scale_y4, "")
            map_mode += 1
            changez_database = True
            disp_screens(False, False, True)
            Exit Sub
        End If
        If map_mode = 12061 Then
            get_snap_or_map_poz(event_x, event_y)
            scale_x4 = got_map_xx
            scale_y4 = got_map_yy

            map_mode = 12062
            changez_database = True
            disp_screens(False, False, True)
            Exit Sub
        End If
        If map_mode = 12071 Then
            get_snap_or_map_poz(event_x, event_y)
            scale_x4 = got_map_xx
            scale_y4 = got_map_yy

            map_mode = 12072
            changez_database = True
            disp_screens(False, False, True)
            Exit Sub
        End If
        If map_mode = 1795 Then
            get_snap_or_map_poz(event_x, event_y)
            scale_x4 = got_map_xx
            scale_y4 = got_map_yy

            map_mode = 1796
            changez_database = True
            disp_screens(False, False, True)
            Exit Sub
        End If
        ' Mode 1796 asks for confirmation first, and declining ends the tool. The offset, release
        ' minus start, is added to every vertex of the current record. Example: start (5,5) and
        ' release (8,1) move each vertex by (3,-4). A record with an empty coordinate string or no
        ' vertices is not repacked.
        If map_mode = 1796 Then
            If do_yesno_box("operation", "") = False Then
                set_snap_off()
                map_mode = 0 : disp_screens(False, False, True) : Exit Sub
            End If

            get_snap_or_map_poz(event_x, event_y)
            scale_x4 = got_map_xx - scale_x4
            scale_y4 = got_map_yy - scale_y4

            unpack_data_linea(data(current_index))
            If unpack_svr_xyz_NOT_FIELDSs = "" Then
            Else
                decode_xyz_field_stringy(unpack_svr_xyz_NOT_FIELDSs, -1)
                If xyz_count <> 0 Then
                    Dim ia_g As Short
                    For ia_g = 0 To xyz_count - 1
                        xyz_array(0, ia_g) += scale_x4
                        xyz_array(1, ia_g) += scale_y4
                    Next
                    unpack_svr_xyz_NOT_FIELDSs = store_convert_mxyz(1, -1)
                    data(current_index) = repack_data_line()
                End If
            End If
            changez_database = True
            edit_changes_mada = True 'add to undo list on return

            set_to_reload_drawstak_display()
            reset_map_interface(False, False, False, True, True)
            set_data_map_limitz()
            disp_screens(True, True, True)
            Exit Sub
        End If
        ' Mode 12000 sets x and y of geometry_current_vertice in the current geometry and leaves z
        ' as it was. With no vertices, the handler returns without leaving the mode.
        If map_mode = 12000 Then
            get_snap_or_map_poz(event_x, event_y)
            decode_xyz_field_stringy(geometry_xyz(geometry_current), -1)
            If xyz_count = 0 Then Exit Sub
            xyz_array(0, geometry_current_vertice) = got_map_xx
            xyz_array(1, geometry_current_vertice) = got_map_yy
            geometry_xyz(geometry_current) = store_convert_mxyz(1, -1)
            set_data_map_limitz()
            map_mode = 0
            changez_database = True
            disp_screens(False, False, True)
            Exit Sub
        End If

        ' Modes 12080 and 12085 store the start point and step to 12081 and 12086.
        If map_mode = 12080 Or map_mode = 12085 Then
            get_snap_or_map_poz(event_x, event_y)
            scale_x4 = got_map_xx
            scale_y4 = got_map_yy
            map_mode += 1
            changez_database = True
            disp_screens(False, False, True)
            Exit Sub

        End If

        ' Mode 12081 copies the current geometry's coordinates, type, radius and closed flag into
        ' the next slot, after chk_array, and makes the copy current with no current vertex. Only
        ' the copy moves: scale_x4 becomes start minus release and is subtracted, which adds
        ' release minus start. Example: start 10 and release 15 move the copy by +5.
        If map_mode = 12081 Then 'geom clone and move
            get_snap_or_map_poz(event_x, event_y)
            chk_array("geom", 1, geometry_countt, False)
            geometry_xyz(geometry_countt) = geometry_xyz(geometry_current)
            geometry_type(geometry_countt) = geometry_type(geometry_current)
            geometry_rad(geometry_countt) = geometry_rad(geometry_current)
            geometry_closed(geometry_countt) = geometry_closed(geometry_current)
            geometry_current = geometry_countt
            geometry_countt += 1
            geometry_current_vertice = -1
            scale_x4 = scale_x4 - got_map_xx : scale_y4 = scale_y4 - got_map_yy
            decode_xyz_field_stringy(geometry_xyz(geometry_current), -1)
            If xyz_count <> 0 Then
                Dim ig As Short
                For ig = 0 To xyz_count - 1
                    xyz_array(0, ig) = xyz_array(0, ig) - scale_x4
                    xyz_array(1, ig) = xyz_array(1, ig) - scale_y4
                Next
                geometry_xyz(geometry_current) = store_convert_mxyz(1, -1)
            End If
            set_snap_off()
            set_data_map_limitz()
            map_mode = 0
            changez_database = True
            disp_screens(False, False, True)
            Exit Sub
        End If

        ' Mode 12086 appends a copy of each geometry and then shifts the originals by release
        ' minus start, so the copies keep the old positions. VB evaluates the For bound once, so
        ' geometry_countt growing inside the loop does not extend it and each original is copied
        ' once. No geometry stays selected afterwards.
        If map_mode = 12086 Then
            get_snap_or_map_poz(event_x, event_y)
            scale_x4 = scale_x4 - got_map_xx
            scale_y4 = scale_y4 - got_map_yy
            Dim ig, ig2 As Short
            For ig = 0 To geometry_countt - 1
                chk_array("geom", 1, geometry_countt, False)
                geometry_xyz(geometry_countt) = geometry_xyz(ig)
                geometry_type(geometry_countt) = geometry_type(ig)
                geometry_rad(geometry_countt) = geometry_rad(ig)
                geometry_closed(geometry_countt) = geometry_closed(ig)
                geometry_countt += 1
                decode_xyz_field_stringy(geometry_xyz(ig), -1)
                If xyz_count <> 0 Then
                    For ig2 = 0 To xyz_count - 1
                        xyz_array(0, ig2) = xyz_array(0, ig2) - scale_x4
                        xyz_array(1, ig2) = xyz_array(1, ig2) - scale_y4
                    Next
                    geometry_xyz(ig) = store_convert_mxyz(1, -1)
                End If
            Next
            geometry_current = -1
            geometry_current_vertice = -1
            set_snap_off()
            set_data_map_limitz()
            map_mode = 0
            changez_database = True
            disp_screens(False, False, True)
            Exit Sub
        End If

        ' Mode 12062 moves the current geometry by release minus start, and a release on the start
        ' point changes nothing. Mode 12072 below does the same for the whole sketch through
        ' move_all_sketch.
        If map_mode = 12062 Then
            get_snap_or_map_poz(event_x, event_y)
            If scale_x4 = got_map_xx And scale_y4 = got_map_yy Then
            Else
                decode_xyz_field_stringy(geometry_xyz(geometry_current), -1)
                scale_x4 = scale_x4 - got_map_xx : scale_y4 = scale_y4 - got_map_yy

                If xyz_count <> 0 Then
                    Dim ig As Short
                    For ig = 0 To xyz_count - 1
                        xyz_array(0, ig) = xyz_array(0, ig) - scale_x4
                        xyz_array(1, ig) = xyz_array(1, ig) - scale_y4
                    Next
                    geometry_xyz(geometry_current) = store_convert_mxyz(1, -1)
                End If
            End If
            set_snap_off()
            map_mode = 0
            changez_database = True
            set_data_map_limitz()
            disp_screens(False, False, True)
            Exit Sub
        End If

        If map_mode = 12072 Then
            get_snap_or_map_poz(event_x, event_y)
            If scale_x4 = got_map_xx And scale_y4 = got_map_yy Then
            Else
                scale_x4 = scale_x4 - got_map_xx : scale_y4 = scale_y4 - got_map_yy
                move_all_sketch(scale_x4, scale_y4)
            End If
            set_snap_off()
            map_mode = 0
            changez_database = True
            set_data_map_limitz()
            disp_screens(False, False, True)
            Exit Sub
        End If

        ' Mode 12032 passes the first corner and the signed width and height (release minus
        ' corner) to do_box_sketch_complete. Mode 12052 passes the centre and radius to
        ' do_circ_sketch_complete. Both branches leave map_mode to the routine they call.
        If map_mode = 12032 Then
            get_snap_or_map_poz(event_x, event_y)

            xx1 = got_map_xx - scale_x4
            yy1 = got_map_yy - scale_y4

            do_box_sketch_complete(scale_x4, scale_y4, xx1, yy1)
            Exit Sub
        End If
        If map_mode = 12052 Then
            get_snap_or_map_poz(event_x, event_y)
            yy1 = get_distance_Doublee(scale_x4, scale_y4, got_map_xx, got_map_yy)
            set_snap_off()
            do_circ_sketch_complete(scale_x4, scale_y4, yy1)
            Exit Sub
        End If

        ' Rotation picks for all geometries: 12090 stores the pivot in scale_x4/scale_y4, 12091
        ' the reference point in scale_x2/scale_y2, and 12092 takes the target direction.
        If map_mode = 12090 Then
            get_snap_or_map_poz(event_x, event_y)
            scale_x4 = got_map_xx : scale_y4 = got_map_yy
            map_mode = 12091
            changez_database = True
            disp_screens(False, False, True)
            Exit Sub
        End If
        If map_mode = 12091 Then
            get_snap_or_map_poz(event_x, event_y)
            scale_x2 = got_map_xx : scale_y2 = got_map_yy
            map_mode = 12092
            changez_database = True
            disp_screens(False, False, True)
            Exit Sub
        End If
        ' Scale picks: 12040 and 12045 store the base point, 12041 and 12046 a reference point,
        ' and 12042 and 12047 take the target.
        If map_mode = 12040 Or map_mode = 12045 Then
            get_snap_or_map_poz(event_x, event_y)
            scale_x4 = got_map_xx : scale_y4 = got_map_yy
            set_blip(0, scale_x4, scale_y4, "Scale Base Point")
            map_mode += 1
            changez_database = True
            disp_screens(False, False, True)
            Exit Sub
        End If
        If map_mode = 12041 Or map_mode = 12046 Then
            get_snap_or_map_poz(event_x, event_y)
            scale_x1 = got_map_xx : scale_y1 = got_map_yy
            set_blip(1, scale_x1, scale_y1, "Scale Base Point")
            map_mode += 1
            changez_database = True
            disp_screens(False, False, True)
            Exit Sub
        End If
        ' The factor is the base-to-target distance over the base-to-reference distance. Example:
        ' reference 10 and target 25 give 2.5. If either distance is 0, the tool ends with nothing
        ' changed, which avoids a zero or infinite factor.
        If map_mode = 12042 Or map_mode = 12047 Then
            get_snap_or_map_poz(event_x, event_y)
            xx1 = get_distance_Doublee(scale_x4, scale_y4, scale_x1, scale_y1)
            xx2 = get_distance_Doublee(scale_x4, scale_y4, got_map_xx, got_map_yy)
            If xx1 = 0 Or xx2 = 0 Then
                set_snap_off()
                map_mode = 0 : disp_screens(False, False, True) : Exit Sub
            End If
            scale_x1 = xx2 / xx1
            Dim ih, ih2 As Short
            ' skipme True means the geometry is processed. In 12042 it stays True, so every
            ' geometry is scaled; in 12047 only geometry_current is.
            Dim skipme As Boolean = True
            For ih = 0 To geometry_countt - 1

                If map_mode = 12047 Then
                    skipme = False : If geometry_current = ih Then skipme = True
                End If

                If skipme Then
                    decode_xyz_field_stringy(geometry_xyz(ih), -1)

                    ' Each vertex is re-expressed as a bearing and distance from the base point;
                    ' the distance is scaled and the result turned back into x and y with
                    ' get_ofst_x_dub and get_ofst_y_dub. Vertices exactly on the base point are
                    ' skipped, since they have no bearing and scaling would leave them there
                    ' anyway.
                    For ih2 = 0 To xyz_count - 1
                        'begin skip scalee
                        If scale_x4 = xyz_array(0, ih2) And scale_y4 = xyz_array(1, ih2) Then
                        Else
                            'end
                            xx1 = get_bearingd(scale_x4, scale_y4, xyz_array(0, ih2), xyz_array(1, ih2))
                            yy1 = get_distance_Doublee(scale_x4, scale_y4, xyz_array(0, ih2), xyz_array(1, ih2))
                            yy1 *= scale_x1
                            xx2 = get_ofst_x_dub(xx1, yy1)
                            yy2 = get_ofst_y_dub(xx1, yy1)
                            xyz_array(0, ih2) = scale_x4 + xx2
                            xyz_array(1, ih2) = scale_y4 + yy2
                        End If
                        If geometry_type(ih) = 2 Then
                            geometry_rad(ih) *= scale_x1
                        End If
                    Next
                    geometry_xyz(ih) = store_convert_mxyz(1, -1)
                End If
            Next
            set_data_map_limitz()
            map_mode = 0
            set_snap_off()
            reset_blipss()
            changez_database = True
            disp_screens(False, False, True)
            Exit Sub
        End If
        ' The rotation angle is the target bearing minus the reference bearing about the pivot.
        ' Each vertex of every geometry keeps its distance from the pivot and has its bearing
        ' increased by that angle; vertices on the pivot are skipped. Example: reference at 0
        ' degrees and target at 90 turn all vertices 90 degrees about the pivot.
        If map_mode = 12092 Then
            get_snap_or_map_poz(event_x, event_y)
            scale_x3 = got_map_xx : scale_y3 = got_map_yy

            xx1 = get_bearingd(scale_x4, scale_y4, scale_x2, scale_y2) 'skip swing is reference line
            xx2 = get_bearingd(scale_x4, scale_y4, scale_x3, scale_y3)
            scale_x1 = xx2 - xx1 'angle to rotate gr
            Dim ih, ih2 As Short
            For ih = 0 To geometry_countt - 1
                decode_xyz_field_stringy(geometry_xyz(ih), -1)

                For ih2 = 0 To xyz_count - 1
                    'begin skip rotatee
                    If scale_x4 = xyz_array(0, ih2) And scale_y4 = xyz_array(1, ih2) Then
                    Else
                        'end
                        xx1 = get_bearingd(scale_x4, scale_y4, xyz_array(0, ih2), xyz_array(1, ih2))
                        yy1 = get_distance_Doublee(scale_x4, scale_y4, xyz_array(0, ih2), xyz_array(1, ih2))
                        xx1 += scale_x1
                        xx2 = get_ofst_x_dub(xx1, yy1)
                        yy2 = get_ofst_y_dub(xx1, yy1)
                        xyz_array(0, ih2) = scale_x4 + xx2
                        xyz_array(1, ih2) = scale_y4 + yy2
                    End If
                Next
                geometry_xyz(ih) = store_convert_mxyz(1, -1)

            Next


            set_data_map_limitz()
            set_snap_off()
            map_mode = 0
            changez_database = True

            disp_screens(False, False, True)
            Exit Sub
        End If

        ' Modes 12020 to 12022 are the same three-pick rotation, applied to the current geometry
        ' only.
        If map_mode = 12020 Then
            get_snap_or_map_poz(event_x, event_y)
            scale_x4 = got_map_xx : scale_y4 = got_map_yy
            map_mode = 12021
            changez_database = True
            disp_screens(False, False, True)
            Exit Sub
        End If
        If map_mode = 12021 Then
            get_snap_or_map_poz(event_x, event_y)
            scale_x2 = got_map_xx : scale_y2 = got_map_yy
            map_mode = 12022
            changez_database = True
            disp_screens(False, False, True)
            Exit Sub
        End If
        If map_mode = 12022 Then
            'skip swing is reference line
            get_snap_or_map_poz(event_x, event_y)
            scale_x3 = got_map_xx : scale_y3 = got_map_yy
            decode_xyz_field_stringy(geometry_xyz(geometry_current), -1)
            xx1 = get_bearingd(scale_x4, scale_y4, scale_x2, scale_y2)
            xx2 = get_bearingd(scale_x4, scale_y4, scale_x3, scale_y3)
            scale_x1 = xx2 - xx1
            If xyz_count <> 0 Then
                Dim ih2 As Short
                For ih2 = 0 To xyz_count - 1
                    'begin skip rotatee
                    If scale_x4 = xyz_array(0, ih2) And scale_y4 = xyz_array(1, ih2) Then
                        Continue For
                        'end
                    End If
                    xx1 = get_bearingd(scale_x4, scale_y4, xyz_array(0, ih2), xyz_array(1, ih2))
                    yy1 = get_distance_Doublee(scale_x4, scale_y4, xyz_array(0, ih2), xyz_array(1, ih2))
                    xx1 += scale_x1
                    xx2 = get_ofst_x_dub(xx1, yy1)
                    yy2 = get_ofst_y_dub(xx1, yy1)
                    xyz_array(0, ih2) = scale_x4 + xx2
                    xyz_array(1, ih2) = scale_y4 + yy2
                Next
                geometry_xyz(geometry_current) = store_convert_mxyz(1, -1)
            End If

            set_snap_off()
            map_mode = 0
            changez_database = True
            set_data_map_limitz()
            disp_screens(False, False, True)
            Exit Sub
        End If

        ' Mode 2089 moves the current image's base point to the pick. First the base-to-pick
        ' offset, with its bearing reduced by the image rotation, is added to the base point; the
        ' negation and the subtraction on y together add the y offset. Then origin and base point
        ' both shift by whatever gap remains, so the base point ends exactly on the pick and the
        ' origin moves by that gap.
        If map_mode = 2089 Then
            get_snap_or_map_poz(event_x, event_y)
            Dim bmp_bearing, bmp_dist As Double
            bmp_bearing = get_bearingd(map_bitmap_bp_x(map_bitmapp_currentt), map_bitmap_bp_y(map_bitmapp_currentt), got_map_xx, got_map_yy)
            If IsNothing(bmp_bearing) Then
                map_mode = 0
                set_snap_off()
                disp_screens(False, False, True)
                Exit Sub
            End If
            bmp_dist = get_distance_Doublee(map_bitmap_bp_x(map_bitmapp_currentt), map_bitmap_bp_y(map_bitmapp_currentt), got_map_xx, got_map_yy)
            bmp_bearing -= map_bitmap_rotatar(map_bitmapp_currentt)
            If bmp_bearing < 0 Then bmp_bearing += 360
            delta_x = get_ofst_x_dub(bmp_bearing, bmp_dist)
            delta_y = get_ofst_y_dub(bmp_bearing, bmp_dist)
            delta_y *= -1

            map_bitmap_bp_x(map_bitmapp_currentt) += delta_x
            map_bitmap_bp_y(map_bitmapp_currentt) -= delta_y
            scale_x1 = got_map_xx - map_bitmap_bp_x(map_bitmapp_currentt)
            scale_y1 = got_map_yy - map_bitmap_bp_y(map_bitmapp_currentt)
            map_bitmap_x(map_bitmapp_currentt) += scale_x1
            map_bitmap_y(map_bitmapp_currentt) += scale_y1

            map_bitmap_bp_x(map_bitmapp_currentt) += scale_x1
            map_bitmap_bp_y(map_bitmapp_currentt) += scale_y1
            map_bitmap_basepointSET_or_moved = True
            changez_database = True
            reset_map_interface(False, False, False, True, True)
            disp_screens(False, False, True)
            Exit Sub
        End If

        ' Mode 8000 pairs the picked map point with the raw GPS easting/longitude and
        ' northing/latitude. If chk_gps_read_status_with_massage fails, the handler returns and
        ' the mode stays active.
        If map_mode = 8000 Then
            get_snap_or_map_poz(event_x, event_y)
            If chk_gps_read_status_with_massage() = False Then Exit Sub
            ugps_picked = True
            ugps_xy(0) = got_map_xx : ugps_xy(1) = got_map_yy
            ugps_en(0) = gps_raw_longitude_or_eastingg
            ugps_en(1) = gps_raw_latitude_or_northing
            reset_map_interface(True, True, False, True, True)
            disp_screens(False, False, True)
            Exit Sub
        End If


        ' Modes 2000 and 2001 place the centre of user circle 0 or 1. A diameter still equal to
        ' Nothing is asked for through do_cc_vala, and then the crossing of the two circles is
        ' updated.
        If map_mode = 2000 Or map_mode = 2001 Then
            get_snap_or_map_poz(event_x, event_y)
            If map_mode = 2000 Then
                ucircle_pickedd(0) = True
                ucircle_x(0) = got_map_xx
                ucircle_y(0) = got_map_yy
                If ucircle_diam(0) = Nothing Then do_cc_vala(0)
            End If
            If map_mode = 2001 Then
                ucircle_pickedd(1) = True
                ucircle_x(1) = got_map_xx
                ucircle_y(1) = got_map_yy
                If ucircle_diam(1) = Nothing Then do_cc_vala(1)
            End If
            update_crossing_user_circles()
            reset_map_interface(False, False, False, True, True)
            disp_screens(False, False, True)
            Exit Sub
        End If

        ' Modes 895 and 896 take a source and then a destination and pass the difference to
        ' process_repoz_it. If chk_pik_wantedd returns False, the release is ignored and the mode
        ' is kept.
        If map_mode = 895 Then
            get_snap_or_map_poz(event_x, event_y)
            scale_x1 = got_map_xx : scale_y1 = got_map_yy
            set_blip(0, scale_x1, scale_y1, "Source Point")
            map_mode = 896
            disp_screens(False, False, True)
            Exit Sub
        End If
        If map_mode = 896 Then
            If chk_pik_wantedd(event_x, event_y) = False Then Exit Sub
            get_snap_or_map_poz(event_x, event_y)
            scale_x1 = got_map_xx - scale_x1 : scale_y1 = got_map_yy - scale_y1
            process_repoz_it(scale_x1, scale_y1)
            Exit Sub
        End If


        ' Mode 890 is the same single-vertex move as 4403, but it ends the tool through
        ' reset_map_interface and redraws with all flags set.
        If map_mode = 890 Then
            get_snap_or_map_poz(event_x, event_y)

            unpack_data_linea(data(current_index))
            decode_xyz_field_stringy(unpack_svr_xyz_NOT_FIELDSs, -1)

            xyz_array(0, current_verticee) = got_map_xx
            xyz_array(1, current_verticee) = got_map_yy
            xyz_array(2, current_verticee) = got_map_z

            unpack_svr_xyz_NOT_FIELDSs = store_convert_mxyz(1, -1)
            data(current_index) = repack_data_line()
            set_to_reload_drawstak_display()

            changez_database = True
            edit_changes_mada = True
            reset_map_interface(False, False, False, True, True)
            set_data_map_limitz()
            disp_screens(True, True, True)
            Exit Sub
        End If



        ' Mode 95 plots through plot_single_tree_mouseuppp at the pick. When the current record
        ' has several coordinates, the user must confirm first. With Force_read_DIAM_mode, the
        ' snapped diameter is passed as well.
        If map_mode = 95 Then
            If isit_a_multiple_xyzz(current_index) = True Then
                If do_yesno_box("xyz_chak", "") = False Then
                    reset_map_interface(False, False, False, True, True)
                    disp_screens(False, False, True) : Exit Sub
                End If
            End If
            get_snap_or_map_poz(event_x, event_y)
            If Force_read_DIAM_mode = False Then
                plot_single_tree_mouseuppp(got_map_xx, got_map_yy, got_map_z)
            Else
                plot_single_tree_mouseupp_READ_DIAM(got_map_xx, got_map_yy, got_map_z, got_map_diar)
            End If
            Exit Sub
        End If

        ' Mode 1195 loads the pick as the only entry of xyz_pick_array. The diameter path has no
        ' Exit Sub of its own and goes on to the tests below.
        If map_mode = 1195 Then
            get_snap_or_map_poz(event_x, event_y)
            xyz_pick_array(0, 0) = got_map_xx
            xyz_pick_array(1, 0) = got_map_yy
            xyz_pick_array(2, 0) = got_map_z
            xyz_pick_count = 1
            If Force_read_DIAM_mode = True Then
                plot_add_copy_single_tree_mouseup_clone(got_map_diar)
            Else
                plot_add_copy_single_tree_mouseup(got_map_xx, got_map_yy, got_map_z)
                Exit Sub
            End If
        End If
        If map_mode = 1095 Then
            get_snap_or_map_poz(event_x, event_y)
            If Force_read_DIAM_mode = False Then
                plot_add_copy_single_tree_mouseup(got_map_xx, got_map_yy, got_map_z)
            Else
                plot_add_copy_single_tree_mouseup_READ_DIAMm(got_map_xx, got_map_yy, got_map_z, got_map_diar)
            End If
            Exit Sub
        End If

        ' First and following picks of the multi-click modes. update_map_menuz_MULTICLIK runs
        ' after each pick so the menus follow the pick count.
        If map_mode = 12001 Or map_mode = 13001 Then
            get_snap_or_map_poz(event_x, event_y)
            do_first_pick_multi_mouseupp(got_map_xx, got_map_yy, got_map_z)
            update_map_menuz_MULTICLIK()
            Exit Sub
        End If
        If map_mode = 12002 Or map_mode = 13002 Then
            get_snap_or_map_poz(event_x, event_y)
            do_next_pick_multi_mouseup(got_map_xx, got_map_yy, got_map_z, Nothing)
            update_map_menuz_MULTICLIK()
            Exit Sub
        End If

        ' With Force_read_DIAM_mode, these first picks need a snapped diameter. A value of 0
        ' ignores the click and keeps the mode so the user can pick again; otherwise the value is
        ' kept in hold_read_diam. These tests come before the general first-pick branch, which
        ' therefore handles these modes only when diameter reading is off.
        If Force_read_DIAM_mode Then

            If map_mode = 1973 Or map_mode = 1974 Then
                get_snap_or_map_poz(event_x, event_y)
                If got_map_diar = 0 Then Exit Sub
                hold_read_diam = got_map_diar
                do_first_pick_multi_mouseupp(got_map_xx, got_map_yy, got_map_z)
                update_map_menuz_MULTICLIK()
                Exit Sub
            End If
        End If

        If Force_read_DIAM_mode Then
            ' Modes 1032, 1042, 1933 and 1943 use the FORCE_DIAM first-pick routine, whereas 1973
            ' and 1974 above use the plain one.
            If map_mode = 1032 Or map_mode = 1042 Then
                get_snap_or_map_poz(event_x, event_y)
                If got_map_diar = 0 Then Exit Sub
                hold_read_diam = got_map_diar
                do_first_pick_multi_mouseupp_FORCE_DIAM(got_map_xx, got_map_yy, got_map_z)
                update_map_menuz_MULTICLIK()
                Exit Sub
            End If


            If map_mode = 1933 Or map_mode = 1943 Then
                get_snap_or_map_poz(event_x, event_y)
                If got_map_diar = 0 Then Exit Sub
                hold_read_diam = got_map_diar
                do_first_pick_multi_mouseupp_FORCE_DIAM(got_map_xx, got_map_yy, got_map_z)
                update_map_menuz_MULTICLIK()
                Exit Sub
            End If
        End If

        ' General first pick for the multi-pick sketch modes, including 11042, which has no
        ' diameter-forcing branch.
        If map_mode = 1032 Or map_mode = 1042 Or map_mode = 1933 Or map_mode = 1943 Or map_mode = 1973 Or map_mode = 1974 Or map_mode = 11042 Then
            get_snap_or_map_poz(event_x, event_y)
            do_first_pick_multi_mouseupp(got_map_xx, got_map_yy, got_map_z)
            update_map_menuz_MULTICLIK()
            Exit Sub
        End If
        'sketch_plot_multiPOLY, sketch_plot_multiLINE , sketch_plot_single_POLY
        'pick checls before adding throw-out
        If map_mode = 1033 Or map_mode = 1043 Or map_mode = 1934 Or map_mode = 1944 Or map_mode = 1983 Or map_mode = 1984 Or map_mode = 11043 Then
            ' Follow-on picks pass the snapped diameter along with the point.
            get_snap_or_map_poz(event_x, event_y)
            do_next_pick_multi_mouseup(got_map_xx, got_map_yy, got_map_z, got_map_diar)
            update_map_menuz_MULTICLIK()
            Exit Sub
        End If
        ' A release that matches no branch only returns focus to mpb.
        mpb.Focus()


    End Sub
End Class
