' Redraws the whole map picture onto the off-screen graphics m_gra in a fixed layer order: the
' working-map boundary, off-screen direction arrows, bitmaps, grid, sketch geometry, the DXF map
' (before or after the object data, by draw_map_first), user circles, GPS, photo, annotation and
' marker layers, RPA lines, build items and the north indicator. World points go to the screen as
' (world - view) / zoom_rrate + half the screen size, with world Y negated first. After the map
' layers, m_bit is cloned into c_bitt. Stylus, warnings, the photo panel, grid message, magnifier
' frame and GPS icon are drawn after that and stay out of the copy. The sub keeps map_running set
' while it works and releases the lock on every exit after it is taken.
Imports System.Drawing
Imports System.Drawing.Graphics
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Runtime.InteropServices

Partial Friend Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub dspar()
        ' The handler covers the whole sub, so any runtime error in any layer jumps to
        ' icon_error_trapper instead of leaving the map locked.
        On Error GoTo icon_error_trapper
        drawstak_warning = -1

        ' This exit comes before lock_unlock_for_map(False), so there is no lock to release here.
        If set_clear_scrn() = False Then
            map_running = False
            Exit Sub
        End If

        map_running = True
        do_readouttt("")
        lock_unlock_for_map(False)
        update_work_spacee()
        set_true_scrn_limits()

        ' Pending poly/circle snap centres are rebuilt once, and the flag is cleared so later
        ' redraws skip the work.
        If polycircle_snap_reboot_flagg Then
            process_poly_circle_centress()
            polycircle_snap_reboot_flagg = False
        End If

        ' With no working map, only the cleared screen is shown and the cached copy is cleared, so
        ' c_bitt never holds a stale picture.
        If work_map_statuss = False Then
            mpb.Refresh()
            map_running = False
            clear_c_bit()
            lock_unlock_for_map(True)
            Exit Sub
        End If

        'draw working map boundary

        gp_bool_flag = True
        ' The boundary is drawn only if the working map overlaps the screen window. Y is negated
        ' because world Y grows upward while the screen limits are kept in flipped form.
        If work_map_x2 < left_scrn Then gp_bool_flag = False
        If work_map_x1 > rght_scrn Then gp_bool_flag = False
        If (work_map_y1 * -1) < top_scrn Then gp_bool_flag = False
        If (work_map_y2 * -1) > bot_scrn Then gp_bool_flag = False

        If gp_bool_flag Then
            xx1 = work_map_x1
            xx2 = work_map_x2
            ' y2 and y1 are swapped into yy1 and yy2 because of the Y flip, so yy1 becomes the top
            ' edge once negated.
            yy1 = work_map_y2
            yy2 = work_map_y1

            ' The rectangle is clipped to the screen limits so the fill never runs far off the
            ' picture box at high zoom.
            If xx1 < left_scrn Then xx1 = left_scrn
            If xx2 > rght_scrn Then xx2 = rght_scrn
            If (yy1 * -1) < top_scrn Then yy1 = top_scrn * -1
            If (yy2 * -1) > bot_scrn Then yy2 = bot_scrn * -1

            ' World to screen: with view_xx = 100, zoom_rrate = 0.5 and screen_width_halff = 400,
            ' a world X of 110 maps to (110 - 100) / 0.5 + 400 = 420.
            xx1 = (xx1 - view_xx) / zoom_rrate
            yy1 = (yy1 - view_yy) / zoom_rrate
            sx1 = CSng(xx1 + screen_width_halff)
            sy1 = CSng(yy1 + screen_height_halff)

            xx2 = (xx2 - view_xx) / zoom_rrate
            yy2 = (yy2 - view_yy) / zoom_rrate
            sx2 = CSng(xx2 + screen_width_halff)
            sy2 = CSng(yy2 + screen_height_halff)

            ' sx2 becomes the width and sy1 the height, with sy2 as the top edge. This matches the
            ' (x, y, width, height) order of FillRectangle.
            sx2 = sx2 - sx1
            sy1 = sy1 - sy2

            If use_black_bggg = True Then
                m_gra.FillRectangle(Brushes.Black, sx1, sy2, sx2, sy1)
            Else
                m_gra.FillRectangle(Brushes.White, sx1, sy2, sx2, sy1)
                m_gra.DrawRectangle(Pens.LightGray, sx1, sy2, sx2, sy1)
            End If
        End If

        '   data check

        data_off_screen = False
        ' These four flags are recomputed on every draw. Later steps read them to choose arrows
        ' versus boxes and to decide whether the DXF map and objects are drawn at all.
        map_off_screen = False
        hold_dat_statt = False
        hold_map_statt = False

        If map_dxf_statass Then
            ' Each extent counts as off screen when it lies entirely beyond any one screen edge,
            ' using the same test as the working boundary.
            If dxf_map_x2 < left_scrn Then map_off_screen = True
            If dxf_map_x1 > rght_scrn Then map_off_screen = True
            If (dxf_map_y1 * -1) < top_scrn Then map_off_screen = True
            If (dxf_map_y2 * -1) > bot_scrn Then map_off_screen = True

            ' The midpoint of the extent is the arrow target and the box centre. For example, x1 =
            ' 0 and x2 = 100 give hold_map_x = 50.
            hold_map_x = dxf_map_x1 + ((dxf_map_x2 - dxf_map_x1) / 2)
            hold_map_y = dxf_map_y1 + ((dxf_map_y2 - dxf_map_y1) / 2)
        End If

        If data_map_statuss Then
            If data_map_x2 < left_scrn Then data_off_screen = True
            If data_map_x1 > rght_scrn Then data_off_screen = True
            If (data_map_y1 * -1) < top_scrn Then data_off_screen = True
            If (data_map_y2 * -1) > bot_scrn Then data_off_screen = True

            hold_dat_x = data_map_x1 + ((data_map_x2 - data_map_x1) / 2)
            hold_dat_y = data_map_y1 + ((data_map_y2 - data_map_y1) / 2)
        End If

        gp_bool_flag = False

        ' When both extents are off screen, the three distances between the view centre, data
        ' centre and map centre form a triangle. The angle from the cosine rule, converted from
        ' radians to degrees by dividing by pi/180, is compared with 8. Below 8 degrees the two
        ' arrows would nearly overlap, so only the red one is drawn and it is labelled
        ' "Objects/Map".
        If data_off_screen And map_off_screen Then
            xx1 = get_distance_Doublee(view_xx, view_yy, hold_dat_x, hold_dat_y)
            yy1 = get_distance_Doublee(view_xx, view_yy, hold_map_x, hold_map_y)
            zz1 = get_distance_Doublee(hold_dat_x, hold_dat_y, hold_map_x, hold_map_y)

            xx2 = get_angle_A_cosine_rulee(zz1, xx1, yy1)
            xx2 = xx2 / 0.017453292519943295

            If xx2 < 8 Then
                gp_bool_flag = True
            End If
        End If

        If gp_bool_flag = False Then
            If map_off_screen Then
                gp_pen.Color = Color.Blue
                ' The arrow starts at the screen centre and points along the bearing to the map
                ' centre. Its length is the larger half screen size divided by 12, so an 800x600
                ' view gives 400 / 12, about 33 pixels.
                xx1 = get_bearingd(view_xx, view_yy, hold_map_x, hold_map_y)

                xx2 = screen_width_halff

                If screen_height_halff > xx2 Then
                    xx2 = screen_height_halff
                End If

                sx1 = CSng(get_ofst_x_dub(xx1, xx2 / 12))
                sy1 = CSng(get_ofst_y_dub(xx1, xx2 / 12))

                ' The end cap is restored to NoAnchor after drawing because gp_pen is shared with
                ' every later layer.
                gp_pen.Width = 6
                gp_pen.EndCap = Drawing2D.LineCap.ArrowAnchor
                m_gra.DrawLine(gp_pen, CSng(screen_width_halff), CSng(screen_height_halff), screen_width_halff + sx1, screen_height_halff + sy1)
                m_gra.DrawString("Map", pb_txt8, Brushes.Blue, screen_width_halff + sx1, screen_height_halff + sy1)
                gp_pen.EndCap = Drawing2D.LineCap.NoAnchor


            End If
        End If

        ' The objects arrow is drawn whenever data is off screen, regardless of the map arrow.
        ' gp_bool_flag still carries the merge decision for the label.
        If data_off_screen Then

            gp_pen.Color = Color.Red
            xx1 = get_bearingd(view_xx, view_yy, hold_dat_x, hold_dat_y)

            xx2 = screen_width_halff

            If screen_height_halff > xx2 Then
                xx2 = screen_height_halff
            End If

            sx1 = CSng(get_ofst_x_dub(xx1, xx2 / 12))
            sy1 = CSng(get_ofst_y_dub(xx1, xx2 / 12))

            gp_pen.Width = 6
            gp_pen.EndCap = Drawing2D.LineCap.ArrowAnchor
            m_gra.DrawLine(gp_pen, CSng(screen_width_halff), CSng(screen_height_halff), screen_width_halff + sx1, screen_height_halff + sy1)
            tp = "Objects"
            If gp_bool_flag Then tp = tp & "/Map"
            m_gra.DrawString(tp, pb_txt8, Brushes.Red, screen_width_halff + sx1, screen_height_halff + sy1)
            gp_pen.EndCap = Drawing2D.LineCap.NoAnchor
        End If

        If data_map_statuss Then
            If data_off_screen = False Then
                ' The extent in pixels is span / zoom_rrate. When both sides are under 20 pixels,
                ' the data would be too small to find, so a dashed 40x40 box centred on its
                ' midpoint marks it instead.
                sx2 = CSng((data_map_x2 - data_map_x1) / zoom_rrate)
                sy2 = CSng((data_map_y2 - data_map_y1) / zoom_rrate)
                If sx2 < 20 And sy2 < 20 Then
                    sx1 = CSng((hold_dat_x - view_xx) / zoom_rrate)
                    sy1 = CSng((hold_dat_y - view_yy) / zoom_rrate)

                    hold_dat_sx = sx1 + screen_width_halff
                    hold_dat_sy = sy1 + screen_height_halff

                    gp_pen.Color = Color.Red
                    gp_pen.Width = 1
                    gp_pen.DashStyle = Drawing2D.DashStyle.Dash

                    m_gra.DrawRectangle(gp_pen, hold_dat_sx - 20, hold_dat_sy - 20, 40, 40)
                    gp_pen.DashStyle = Drawing2D.DashStyle.Solid

                    ' Recording that the objects box was drawn, with its screen centre in
                    ' hold_dat_sx and hold_dat_sy, lets the map box below avoid duplicating it.
                    hold_dat_statt = True
                    m_gra.DrawString("Objects", pb_txt_n8, Brushes.Red, hold_dat_sx - 30, hold_dat_sy - 35)
                End If
            End If
        End If

        If map_dxf_statass Then
            If map_off_screen = False Then
                sx2 = CSng((dxf_map_x2 - dxf_map_x1) / zoom_rrate)
                sy2 = CSng((dxf_map_y2 - dxf_map_y1) / zoom_rrate)
                If sx2 < 20 And sy2 < 20 Then
                    sx1 = CSng((hold_map_x - view_xx) / zoom_rrate)
                    sy1 = CSng((hold_map_y - view_yy) / zoom_rrate)

                    hold_map_sx = sx1 + screen_width_halff
                    hold_map_sy = sy1 + screen_height_halff

                    ' gp_bool_flag is reused here with a new meaning: draw the map box unless its
                    ' centre lies within 5 pixels of an objects box already drawn.
                    gp_bool_flag = True

                    If hold_dat_statt Then
                        If get_distance_Doublee(hold_dat_sx, hold_dat_sy, hold_map_sx, hold_map_sy) < 5 Then
                            gp_bool_flag = False
                        End If
                    End If

                    If gp_bool_flag Then

                        gp_pen.Color = Color.Blue
                        gp_pen.Width = 1
                        gp_pen.DashStyle = Drawing2D.DashStyle.Dash

                        m_gra.DrawRectangle(gp_pen, hold_map_sx - 20, hold_map_sy - 20, 40, 40)
                        gp_pen.DashStyle = Drawing2D.DashStyle.Solid

                        hold_map_statt = True
                        m_gra.DrawString("Map", pb_txt_n8, Brushes.Blue, hold_map_sx - 30, hold_map_sy - 35)
                    End If
                End If
            End If
        End If

        ' Mode 8880 draws only the current bitmap, with both flags True, and mode 3951 draws none.
        ' Other modes draw every non-current bitmap first and the current one last, so the current
        ' one ends up on top. map_bitmapp_total is used as a nonzero test.
        If map_mode = 8880 Then
            If map_bitmapp_total Then
                If map_bitmapp_currentt >= 0 Then
                    set_map_bitmapp(map_bitmapp_currentt)
                    do_bitmap_dspar(map_bitmapp_currentt, True, True)
                End If
            End If
        Else
            If map_mode <> 3951 Then
                If map_bitmapp_total Then
                    For D_gp_int = 0 To map_bitmapp_total - 1
                        If map_bitmapp_currentt <> D_gp_int Then
                            set_map_bitmapp(D_gp_int)
                            do_bitmap_dspar(D_gp_int, False, False)
                        End If
                    Next
                End If

                If map_bitmapp_currentt >= 0 Then
                    set_map_bitmapp(map_bitmapp_currentt)
                    do_bitmap_dspar(map_bitmapp_currentt, True, False)
                End If
            End If
        End If


        ' The grid is drawn after the bitmaps, so it sits above the images and below all vector
        ' layers.
        dsp_grid()

        If geometry_countt Then
            ' Vertex markers are drawn only while geo_menuu is on. The selected geometry gets
            ' orange markers, its selected vertex gets an extra large red ring, and all other
            ' geometries get small purple ones. Sizes scale with map_units_factor.
            If geo_menuu Then
                For D_gp_int = 0 To geometry_countt - 1
                    ' decode_xyz_field_stringy fills the shared xyz_array and xyz_count. Every
                    ' later read of xyz_array in this loop refers to the geometry decoded here.
                    decode_xyz_field_stringy(geometry_xyz(D_gp_int), -1)

                    If xyz_count Then

                        gp_pen.Color = Color.Purple
                        gp_brush.Color = Color.Purple
                        gp_pen.Width = 1

                        If geometry_current = D_gp_int Then
                            gp_pen.Width = 2
                        End If

                        If geometry_type(D_gp_int) = 1 Then

                            For D_hn = 0 To xyz_count - 1
                                If geometry_current = D_gp_int Then
                                    If geometry_current_vertice = D_hn Then
                                        gp_pen.Color = Color.Red
                                        draw_circle(False, xyz_array(0, D_hn), xyz_array(1, D_hn) * -1, 0.8 * map_units_factor, 16, 7)
                                        draw_circle(False, xyz_array(0, D_hn), xyz_array(1, D_hn) * -1, 0.45 * map_units_factor, 12, 4)
                                    Else
                                        gp_pen.Color = Color.Orange
                                        draw_circle(False, xyz_array(0, D_hn), xyz_array(1, D_hn) * -1, 0.45 * map_units_factor, 12, 4)
                                    End If
                                Else
                                    gp_pen.Color = Color.Purple
                                    draw_circle(False, xyz_array(0, D_hn), xyz_array(1, D_hn) * -1, 0.3 * map_units_factor, 12, 4)
                                End If
                            Next
                        End If

                        ' A type 2 geometry keeps only its centre in vertex 0. The selected one
                        ' gets four square handles placed one radius away along +X, -X, +Y and -Y.
                        If geometry_type(D_gp_int) = 2 Then
                            If geometry_current = D_gp_int Then
                                gp_pen.Color = Color.Orange
                                draw_circle(False, xyz_array(0, 0), xyz_array(1, 0) * -1, 0.45 * map_units_factor, 12, 4)
                                draw_picked_marker_square(xyz_array(0, 0), xyz_array(1, 0) * -1)
                                draw_picked_marker_square(xyz_array(0, 0) + geometry_rad(D_gp_int), xyz_array(1, 0) * -1)
                                draw_picked_marker_square(xyz_array(0, 0) - geometry_rad(D_gp_int), xyz_array(1, 0) * -1)
                                draw_picked_marker_square(xyz_array(0, 0), xyz_array(1, 0) * -1 + geometry_rad(D_gp_int))
                                draw_picked_marker_square(xyz_array(0, 0), xyz_array(1, 0) * -1 - geometry_rad(D_gp_int))
                            Else
                                gp_pen.Color = Color.Purple
                                draw_circle(False, xyz_array(0, 0), xyz_array(1, 0) * -1, 0.3 * map_units_factor, 12, 4)
                            End If
                        End If
                    End If
                Next
            End If

            ' The second pass draws the geometry itself on top of the vertex markers. Lines are
            ' thicker while geo_menuu is on.
            For D_gp_int = 0 To geometry_countt - 1
                gp_pen.Width = 2
                If geo_menuu Then gp_pen.Width = 4

                If geometry_type(D_gp_int) = 1 Then
                    decode_xyz_field_stringy(geometry_xyz(D_gp_int), -1)
                    If xyz_count Then
                        gp_pen.Color = Color.FromArgb(geometry_scr_colr)
                        ' On a black background, the stored colour is passed through
                        ' set_bg_pen_brush_colour before drawing.
                        If use_black_bggg = True Then gp_pen.Color = set_bg_pen_brush_colour(gp_pen.Color)

                        If geo_menuu Then
                            If geometry_current = D_gp_int Then
                                gp_pen.Color = Color.Orange
                            End If
                        End If

                        ' In mode 12009, every edge is drawn, including the closing one, because
                        ' D_hm wraps to 0. Each edge gets a filled orange dot at its midpoint. For
                        ' three vertices, the edges run 0-1, 1-2 and 2-0.
                        If map_mode = 12009 Then
                            gp_brush.Color = Color.DarkOrange

                            Dim D_hm As Integer
                            For D_hn = 0 To xyz_count - 1
                                D_hm = D_hn + 1
                                If D_hm >= xyz_count Then D_hm = 0

                                gp_pen.Color = Color.DarkKhaki
                                draw_lineae(gp_pen, xyz_array(0, D_hn), xyz_array(1, D_hn) * -1, xyz_array(0, D_hm), xyz_array(1, D_hm) * -1)

                                xx1 = get_halfway(xyz_array(0, D_hn), xyz_array(0, D_hm))
                                yy1 = get_halfway(xyz_array(1, D_hn), xyz_array(1, D_hm))

                                gp_pen.Color = Color.DarkOrange
                                draw_circle(True, xx1, yy1 * -1, 1 * map_units_factor, 25, 0)
                            Next
                        Else

                            ' Outside that mode, consecutive vertices are joined. The
                            ' first-to-last edge is added only when geometry_closed is set.
                            For D_hn = 0 To xyz_count - 1
                                If D_hn > 0 Then
                                    draw_lineae(gp_pen, xyz_array(0, D_hn - 1), xyz_array(1, D_hn - 1) * -1, xyz_array(0, D_hn), xyz_array(1, D_hn) * -1)
                                End If
                            Next

                            If geometry_closed(D_gp_int) Then
                                draw_lineae(gp_pen, xyz_array(0, 0), xyz_array(1, 0) * -1, xyz_array(0, xyz_count - 1), xyz_array(1, xyz_count - 1) * -1)
                            End If

                            If hide_readoutt = False Then
                                If geo_menuu Then
                                    If geometry_current = D_gp_int Then
                                        do_leng_area_readout("SKETCH", geometry_closed(D_gp_int))
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If

                If geometry_type(D_gp_int) = 2 Then

                    decode_xyz_field_stringy(geometry_xyz(D_gp_int), -1)
                    If xyz_count Then
                        gp_pen.Color = Color.FromArgb(geometry_scr_colr)

                        If geo_menuu Then
                            If geometry_current = D_gp_int Then
                                gp_pen.Color = Color.Orange
                            End If
                        End If

                        ' A type 2 geometry is drawn as a circle of geometry_rad around vertex 0.
                        draw_circle(False, xyz_array(0, 0), xyz_array(1, 0) * -1, geometry_rad(D_gp_int), 0, 4)

                        If hide_readoutt = False Then

                            If geo_menuu Then
                                If geometry_current = D_gp_int Then
                                    ' Area divides by map_units_factor twice because it scales
                                    ' with the square of length, while circumference divides once.
                                    ' With r = 10 and a factor of 2, the area is 314.16 / 4 = 78.5
                                    ' and the circumference is 62.83 / 2 = 31.4, both rounded to
                                    ' one decimal.
                                    xx1 = geometry_rad(D_gp_int) * geometry_rad(D_gp_int) * Math.PI
                                    xx1 = xx1 / map_units_factor
                                    xx1 = xx1 / map_units_factor
                                    xx1 = Math.Round(xx1, 1)

                                    yy1 = 2 * geometry_rad(D_gp_int) * Math.PI
                                    yy1 = yy1 / map_units_factor
                                    yy1 = Math.Round(yy1, 1)
                                    do_readouttt("SKETCH Circum: " & yy1 & "  Area: " & xx1)
                                End If
                            End If

                        End If
                    End If
                End If
            Next D_gp_int
        End If

        If map_off_screen = False Then
            ' draw_map_first puts the DXF map under the object data. When draw_dxf_map returns
            ' True, the redraw ends at this point: the snapshot is taken and the lock released,
            ' and no later layers are drawn.
            If draw_map_first Then
                If draw_dxf_map() Then
                    map_running = False
                    clear_c_bit()
                    c_bitt = m_bit.Clone()
                    c_bit_flag = True
                    lock_unlock_for_map(True)
                    Exit Sub
                End If
            End If
        End If

        ' The draw stack is built on every pass but drawn only when the data extent is on screen.
        build_drawstak()

        If data_off_screen = False Then
            draw_drawstak(0)
            If data_count Then
                If current_index >= 0 Then
                    ' The current entity's fields are refreshed before draw_move_entity, which
                    ' works from fields_svr_mtypa_NOT_UNPACK.
                    update_fields_userdatar(current_index, 0, False)
                    If fields_svr_disabledd = False Then
                        draw_move_entity(fields_svr_mtypa_NOT_UNPACK)
                    End If
                End If
            End If
        End If

        do_user_circle(0, Color.Red)
        do_user_circle(1, Color.Blue)
        do_user_xcircles()

        ' The "BP" marker appears only when GPS is on, both modes are at least 0, store mode is
        ' exactly 0, and a point has been picked.
        If gps_enabled Then
            If gps_conv_mode >= 0 Then
                If gps_store_modee >= 0 Then
                    If gps_store_modee = 0 Then
                        If ugps_picked Then
                            draw_picked_marker_gps(ugps_xy(0), ugps_xy(1) * -1, "BP", Color.DarkOrange, Color.DarkOrange, 12)
                        End If
                    End If
                End If
            End If
        End If

        ' This is the DXF draw for the opposite order, placing the map over the objects. The
        ' early-exit handling is the same as above.
        If map_off_screen = False Then
            If draw_map_first = False Then
                If draw_dxf_map() Then
                    map_running = False
                    clear_c_bit()
                    c_bitt = m_bit.Clone()
                    c_bit_flag = True
                    lock_unlock_for_map(True)
                    Exit Sub
                End If
            End If
        End If

        ' Snap centres are marked only while snap_mode_C is on.
        If snap_mode_C Then

            If polycircle_snap_total Then
                gp_pen.Color = Color.Magenta
                gp_pen.Width = 2

                For D_gp_int = 0 To polycircle_snap_total - 1
                    draw_spot_circle(True, True, polycircle_snap_xy(0, D_gp_int), polycircle_snap_xy(1, D_gp_int) * -1)
                Next
            End If
        End If

        If photoHOLDER_count Then
            For D_gp_int = 0 To photoHOLDER_count - 1
                tp = ""
                ' sx1 temporarily holds a photo index. A negative result leaves the tag empty, so
                ' the marker is drawn without text.
                sx1 = get_photo_index_from_id(photoHOLDER_photo_id(D_gp_int))
                If sx1 >= 0 Then tp = photo_tag(sx1)

                ' The current photo marker is drawn in orange and is hidden in mode 8804. Every
                ' other marker uses the photo export colour. All marker sizes scale with
                ' map_units_factor.
                If D_gp_int = photoHOLDER_current Then
                    If map_mode <> 8804 Then
                        draw_picked_marker_photooo(photoHOLDER_x(D_gp_int), photoHOLDER_y(D_gp_int) * -1, tp, Color.DarkOrange, Color.Orange, photo_marker_size * map_units_factor, photoHOLDER_rot(D_gp_int))
                    End If
                Else
                    draw_picked_marker_photooo(photoHOLDER_x(D_gp_int), photoHOLDER_y(D_gp_int) * -1, tp, Color.FromArgb(photo_export_scr_colr), Color.FromArgb(photo_export_scr_colr), photo_marker_size * map_units_factor, photoHOLDER_rot(D_gp_int))
                End If
            Next
        End If

        'draw annotation icons 
        If annotation_countt Then
            For D_gp_int = 0 To annotation_countt - 1
                If D_gp_int = annotation_current Then
                    If map_mode = 9814 Or map_mode = 9800 Or map_mode = 9801 Or map_mode = 9811 Then
                        'don't draw the current annotation while its display text is being edited or erased
                    Else
                        do_anno_gfxx(D_gp_int, True)
                    End If
                Else
                    do_anno_gfxx(D_gp_int, False)
                End If
            Next
        End If

        ' Four fixed blip slots, 0 to 3, are drawn whenever their status is set.
        For D_gp_int = 0 To 3
            If blip_statuss(D_gp_int) Then
                draw_picked_marker_cood_pixelraddd(blip_x(D_gp_int), blip_y(D_gp_int) * -1, 0, blip_textt(D_gp_int))
            End If
        Next

        ' Base-point marker style 1 is for other bitmaps, 2 for the current one, and 3 for the
        ' current one while image_menu is open.
        If map_bitmapp_total Then
            D_hn = 1
            For D_gp_int = 0 To map_bitmapp_total - 1
                D_hn = 1
                If map_bitmapp_currentt = D_gp_int Then
                    D_hn = 2
                    If image_menu Then D_hn = 3
                End If

                draw_picked_marker_cood_pixelraddd(map_bitmap_bp_x(D_gp_int), map_bitmap_bp_y(D_gp_int) * -1, D_hn, "")
            Next
        End If

        ' In these modes, scale point 4 is marked with style 3. Modes 12042, 12022 and 12092 also
        ' mark scale point 2 with style 2.
        If map_mode = 12021 Or map_mode = 12042 Or map_mode = 12021 Or map_mode = 12022 _
            Or map_mode = 12052 Or map_mode = 12062 Or map_mode = 12091 Or map_mode = 12092 Or map_mode = 12072 Then

            draw_picked_marker_cood_pixelraddd(scale_x4, scale_y4 * -1, 3, "")
            If map_mode = 12042 Or map_mode = 12022 Or map_mode = 12092 Then
                draw_picked_marker_cood_pixelraddd(scale_x2, scale_y2 * -1, 2, "")
            End If
        End If

        If Mrpa_count Then

            ' RPA vertex markers follow the same colour and size scheme as sketch vertices and
            ' appear only while rpa_menu is on.
            If rpa_menu Then
                For D_gp_int = 0 To Mrpa_count - 1
                    decode_xyz_field_stringy(Mrpa_xyz(D_gp_int), -1)
                    If xyz_count Then
                        gp_pen.Color = Color.Purple
                        gp_brush.Color = Color.Purple
                        gp_pen.Width = 1

                        If Mrpa_current = D_gp_int Then
                            gp_pen.Width = 2
                        End If

                        For D_hn = 0 To xyz_count - 1
                            If Mrpa_current = D_gp_int Then
                                If Mrpa_current_vertice = D_hn Then
                                    gp_pen.Color = Color.Red
                                    draw_circle(False, xyz_array(0, D_hn), xyz_array(1, D_hn) * -1, 0.8 * map_units_factor, 16, 7)
                                    draw_circle(False, xyz_array(0, D_hn), xyz_array(1, D_hn) * -1, 0.45 * map_units_factor, 12, 4)
                                Else
                                    gp_pen.Color = Color.Orange
                                    draw_circle(False, xyz_array(0, D_hn), xyz_array(1, D_hn) * -1, 0.45 * map_units_factor, 12, 4)
                                End If
                            Else
                                gp_pen.Color = Color.Purple
                                draw_circle(False, xyz_array(0, D_hn), xyz_array(1, D_hn) * -1, 0.3 * map_units_factor, 12, 4)
                            End If
                        Next
                    End If
                Next
            End If

            ' RPA lines are always drawn open, with no closing edge, in the Mrpa_coll colour. The
            ' current one turns orange and all lines are thicker while rpa_menu is on.
            For D_gp_int = 0 To Mrpa_count - 1
                gp_pen.Width = 2

                decode_xyz_field_stringy(Mrpa_xyz(D_gp_int), -1)

                If xyz_count Then
                    gp_pen.Color = Color.FromArgb(Mrpa_coll)

                    If rpa_menu Then
                        gp_pen.Width = 4

                        If Mrpa_current = D_gp_int Then
                            gp_pen.Color = Color.Orange
                        End If
                    End If

                    For D_hn = 0 To xyz_count - 1
                        If D_hn > 0 Then
                            draw_lineae(gp_pen, xyz_array(0, D_hn - 1), xyz_array(1, D_hn - 1) * -1, xyz_array(0, D_hn), xyz_array(1, D_hn) * -1)
                        End If
                    Next
                End If
            Next
        End If


        draw_build_items()

        ' The north indicator appears only when rotation is enabled with a nonzero angle. Its
        ' panel sits 33 pixels in from the right edge and moves 25 pixels lower when GPS is
        ' enabled.
        If mapsett_rot_flagg And mapsett_rot_angla <> 0 Then
            sx1 = mpb.Width - 33
            sy1 = 32
            sx2 = 0

            If gps_enabled Then sy1 = sy1 + 25

            gp_pen.Color = Color.Black
            m_gra.FillRectangle(Brushes.White, sx1 - 30, sy1 - 32, 60, 70)
            m_gra.DrawRectangle(Pens.DimGray, sx1 - 30, sy1 - 32, 60, 70)
            gp_pen.Width = 1

            If mapsett_rot_flagg Then
                gp_pen.Color = Color.DarkOrange
                sx2 = mapsett_rot_angla
            End If

            gp_brush.Color = gp_pen.Color
            m_gra.DrawString("North: " & sx2 & Chr(176), pb_txt_n8, gp_brush, sx1 - 25, sy1 + 22)

            ' The tip offset is 20 pixels along the north angle, with Y negated for screen
            ' coordinates. The "N" label sits at 1.3 times that offset (26 pixels out), and the
            ' tail at 0.6 times on the opposite side.
            D_hyp_tx = CSng(get_ofst_x_dub(sx2, 20))
            D_hyp_ty = CSng(get_ofst_y_dub(sx2, 20) * -1)
            D_hyp_tx2 = CSng(D_hyp_tx * 1.3)
            D_hyp_ty2 = CSng(D_hyp_ty * 1.3)

            ' When the tip points down the screen, the dial is raised 10 pixels.
            If D_hyp_ty >= 0 Then sy1 = sy1 - 10

            m_gra.DrawEllipse(gp_pen, sx1 - 10, sy1 - 10, 20, 20)
            m_gra.DrawEllipse(gp_pen, sx1 - 12, sy1 - 12, 24, 24)

            gp_pen.Width = 3
            gp_pen.StartCap = Drawing2D.LineCap.ArrowAnchor

            m_gra.DrawString("N", pb_txt_n8, gp_brush, sx1 + D_hyp_tx2 - 5, sy1 + D_hyp_ty2 - 7)

            D_hyp_tx2 = CSng(D_hyp_tx * 0.6)
            D_hyp_ty2 = CSng(D_hyp_ty * 0.6)
            m_gra.DrawLine(gp_pen, sx1 + D_hyp_tx, sy1 + D_hyp_ty, sx1 - D_hyp_tx2, sy1 - D_hyp_ty2)

            gp_pen.StartCap = Drawing2D.LineCap.NoAnchor
            ' The crossbar runs perpendicular to the arrow, at angle + 90, and reaches 10 pixels
            ' each way from the centre.
            D_hyp_tx = CSng(get_ofst_x_dub(sx2 + 90, 10))
            D_hyp_ty = CSng(get_ofst_y_dub(sx2 + 90, 10) * -1)
            gp_pen.Width = 2

            m_gra.DrawLine(gp_pen, sx1 + D_hyp_tx, sy1 + D_hyp_ty, sx1 - D_hyp_tx, sy1 - D_hyp_ty)

        End If

        ' This snapshot holds the finished map layers. Everything drawn after it appears on screen
        ' but is not in c_bitt.
        clear_c_bit()
        c_bitt = m_bit.Clone()
        c_bit_flag = True

        do_stylus()
        do_warnings()

        If photo_menu Then
            zoom_windoww = False  'not anymore

            If photoHOLDER_current >= 0 Then
                If photoHOLDER_photo_id(photoHOLDER_current) >= 0 Then
                    D_hn = get_photo_index_from_id(photoHOLDER_photo_id(photoHOLDER_current))

                    ' The error text is built first with the resolved path, or with an empty name
                    ' when the index is not found. It is shown whenever the file cannot be drawn.
                    tp = "Error: Image Not Found at" & nl & photo_Mainpath & Path.DirectorySeparatorChar & If(D_hn >= 0, photo_pathh(D_hn), "")
                    If D_hn >= 0 Then
                        If File.Exists(photo_Mainpath & Path.DirectorySeparatorChar & photo_pathh(D_hn)) Then
                            ' The image is loaded from disk on each redraw and fitted into the
                            ' size of zoom_photo_rect. The fitted rectangle is pinned to the
                            ' top-left corner and the bitmap is disposed right after drawing.
                            Dim d_bmp As Bitmap = New Bitmap(photo_Mainpath & Path.DirectorySeparatorChar & photo_pathh(D_hn))
                            photorect = get_targ_rect(0, 0, d_bmp.Width, d_bmp.Height, zoom_photo_rect.Width, zoom_photo_rect.Height)

                            photorect.X = 0
                            photorect.Y = 0

                            gp_pen.Color = Color.Black
                            gp_pen.Width = 2
                            m_gra.DrawImage(d_bmp, photorect)
                            m_gra.DrawRectangle(gp_pen, photorect)

                            If d_bmp IsNot Nothing Then
                                d_bmp.Dispose()
                            End If
                        Else
                            m_gra.DrawString(tp, pb_txt10, Brushes.Black, 1, 20)
                        End If
                    Else
                        m_gra.DrawString(tp, pb_txt10, Brushes.Black, 1, 20)
                    End If

                Else
                    m_gra.DrawString("No Photo Assigned", pb_txt10, Brushes.Black, 1, 20)

                End If
            Else
                m_gra.DrawString("No Photo Selected", pb_txt10, Brushes.Black, 1, 20)
            End If

            m_gra.FillRectangle(Brushes.LightGray, 1, 1, 60, 20)
            ' The counter is 1-based, so index 0 of 5 shows "1/5", and no selection (-1) shows
            ' "0/5".
            m_gra.DrawString((photoHOLDER_current + 1).ToString & "/" & photoHOLDER_count.ToString, pb_txt12, Brushes.Black, 3, 2)
        End If

        dsp_grid_message()

        If zoom_windoww Then dsp_empty_mag_frame()


        ' The shared sort buffers are reset to their smallest size after every draw.
        ReDim sort_array_Msingg(3, 0)
        ReDim sort_array_Psing(3, 0)
        ReDim sort_array_Ssing(0)
        ReDim sort_array_byte(0)
        ReDim sort_xy_array(1, 0)

        ' The GPS icon is drawn last, so it stays above all other layers.
        plot_gps_icon_and_position(False, False)
        mpb.Refresh()
        map_running = False
        lock_unlock_for_map(True)
        Exit Sub


' After an error, whatever was drawn so far is shown. map_running is cleared and the lock released
' so the next redraw can run.
icon_error_trapper:
        mpb.Refresh()
        do_msgboz("Unknown Map Display Error", "", -1, "")
        map_running = False
        lock_unlock_for_map(True)
    End Sub

End Class
