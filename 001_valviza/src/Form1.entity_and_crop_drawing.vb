' Draws single entries of the stored drawing list onto the map view, and shows and checks an image
' crop rectangle with its resize handles. For each entry, do_dstak_ents branches on the entry's
' type code and skips the entry when its extent lies wholly outside the
' left_scrn/rght_scrn/top_scrn/bot_scrn bounds. Otherwise it sets the pen from the entry's layer
' and calls a shape, text or point-list helper. disp_image_crop_box first calls
' calc_image_crop_box, which turns the crop corners from map units into bitmap pixels and sets
' cropa_legal. It then maps the corners to screen pixels, draws the box and four handles, and
' stores the handle rectangles in form fields. The module fields xx1, yy1, xx2, yy2 and gp_pen are
' shared scratch state that these methods and their helpers overwrite freely, so values in them do
' not last between calls.
Imports System
Imports System.Drawing.Bitmap
Imports System.Drawing.Printing
Imports System.Drawing.Drawing2D
Imports System.IO.Ports


Partial Friend Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub do_dstak_ents(ByVal gp_int As Integer)
        ' Type codes not listed here draw nothing. Most branches run their visibility tests before
        ' set_drawstak_layer_linetype_colours, so the pen is left untouched for an entry that is
        ' culled.
        Select Case main_modw.drawstak_type(gp_int)
            Case 16, 17
                ' The cull radius is the largest of diam slots 0 to 3. For example, 2, 5, 3 and 4
                ' give 5, which is then scaled by map_units_factor. DDE_anga1 is a form field
                ' reused here as a size, and as an angle in other branches.
                DDE_anga1 = main_modw.drawstak_diam(0, gp_int)
                If main_modw.drawstak_diam(1, gp_int) > DDE_anga1 Then DDE_anga1 = main_modw.drawstak_diam(1, gp_int)
                If main_modw.drawstak_diam(2, gp_int) > DDE_anga1 Then DDE_anga1 = main_modw.drawstak_diam(2, gp_int)
                If main_modw.drawstak_diam(3, gp_int) > DDE_anga1 Then DDE_anga1 = main_modw.drawstak_diam(3, gp_int)
                ' Culling works in map coordinates, before the y flip applied at draw time.
                ' top_scrn is the smaller y bound, since a point is off-screen when its y plus the
                ' radius is still below it.
                If main_modw.drawstak_xyz_1(0, gp_int) + DDE_anga1 * main_modw.map_units_factor < main_modw.left_scrn Then Exit Sub
                If main_modw.drawstak_xyz_1(0, gp_int) - DDE_anga1 * main_modw.map_units_factor > main_modw.rght_scrn Then Exit Sub
                If main_modw.drawstak_xyz_1(1, gp_int) + DDE_anga1 * main_modw.map_units_factor < main_modw.top_scrn Then Exit Sub
                If main_modw.drawstak_xyz_1(1, gp_int) - DDE_anga1 * main_modw.map_units_factor > main_modw.bot_scrn Then Exit Sub
                set_drawstak_layer_linetype_colours(gp_int)
                ' Type 16 passes 120 and type 17 passes 72 as the third argument. For type 16, the
                ' last argument is 1 only when the whole-number part of diam slot 4 is positive,
                ' so 0.9 still gives 0.
                If main_modw.drawstak_type(gp_int) = 16 Then
                    If Int(main_modw.drawstak_diam(4, gp_int)) > 0 Then
                        loadup_canopy_offsetz(gp_int, False, 120, 0, 0, 1)
                    Else
                        loadup_canopy_offsetz(gp_int, False, 120, 0, 0, 0)
                    End If
                End If
                If main_modw.drawstak_type(gp_int) = 17 Then loadup_canopy_offsetz(gp_int, False, 72, 0, 0, 0)
                ' Rotation runs only when the flag is set and the angle is non-zero. It happens
                ' before the centre coordinates are added by add_canopy_offsets_to_xy.
                If main_modw.mapsett_rot_flagg Then
                    If main_modw.mapsett_rot_angla <> 0 Then rotate_arrayy(main_modw.mapsett_rot_angla)
                End If
                add_canopy_offsets_to_xy(main_modw.drawstak_xyz_1(0, gp_int), main_modw.drawstak_xyz_1(1, gp_int))
                ' Type 16 passes mode 0 and a zero origin, because the centre has already been
                ' added to the offsets. Type 17 passes mode 1 together with the centre
                ' coordinates.
                If main_modw.drawstak_type(gp_int) = 16 Then
                    draw_axy_arrayyy(0, 3, gp_int, 0, 0)
                Else
                    draw_axy_arrayyy(1, 3, gp_int, main_modw.drawstak_xyz_1(0, gp_int), main_modw.drawstak_xyz_1(1, gp_int))
                End If
            ' Draws a run of points from xy_drawstakk. The run starts at index diam(0) and holds
            ' diam(1) points. When diam(2) is 3, the last point is joined back to the first.
            Case 66, 67
                ' The plot array is rebuilt from zero for each entry, and chk_array is called with
                ' the point count before any point is written.
                main_modw.xya_plot_array_count = 0
                main_modw.chk_array("xya_redim", CInt(main_modw.drawstak_diam(1, gp_int)), -1, True)
                main_modw.gp_bool_flag = False
                ' Every point is copied into the plot array. The segment visibility test stops as
                ' soon as gp_bool_flag turns true.
                For DDE_dec = 0 To CInt(main_modw.drawstak_diam(1, gp_int) - 1)
                    If Not main_modw.gp_bool_flag Then
                        main_modw.xx1 = main_modw.xy_drawstakk(0, CInt(main_modw.drawstak_diam(0, gp_int) + DDE_dec))
                        main_modw.yy1 = main_modw.xy_drawstakk(1, CInt(main_modw.drawstak_diam(0, gp_int) + DDE_dec))
                        ' For the last point, the segment either closes to the first point
                        ' (diam(2) = 3) or shrinks to the point itself. In the second case a lone
                        ' end point counts as visible when it lies inside the screen.
                        If DDE_dec = main_modw.drawstak_diam(1, gp_int) - 1 Then
                            If main_modw.drawstak_diam(2, gp_int) = 3 Then
                                main_modw.xx2 = main_modw.xy_drawstakk(0, CInt(main_modw.drawstak_diam(0, gp_int)))
                                main_modw.yy2 = main_modw.xy_drawstakk(1, CInt(main_modw.drawstak_diam(0, gp_int)))
                            Else
                                main_modw.xx2 = main_modw.xx1
                                main_modw.yy2 = main_modw.yy1
                            End If
                        Else
                            main_modw.xx2 = main_modw.xy_drawstakk(0, CInt(main_modw.drawstak_diam(0, gp_int) + DDE_dec + 1))
                            main_modw.yy2 = main_modw.xy_drawstakk(1, CInt(main_modw.drawstak_diam(0, gp_int) + DDE_dec + 1))
                        End If
                        ' A segment is rejected only when both its ends lie beyond the same screen
                        ' edge. For example, (0,0) to (10,0) with left_scrn = 5 is not all-left,
                        ' so it counts as visible. The test is loose: a segment passing near a
                        ' corner may be kept even when it never enters the view.
                        If main_modw.xx1 < main_modw.left_scrn And main_modw.xx2 < main_modw.left_scrn Then
                        ElseIf main_modw.xx1 > main_modw.rght_scrn And main_modw.xx2 > main_modw.rght_scrn Then
                        ElseIf main_modw.yy1 < main_modw.top_scrn And main_modw.yy2 < main_modw.top_scrn Then
                        ElseIf main_modw.yy1 > main_modw.bot_scrn And main_modw.yy2 > main_modw.bot_scrn Then
                        Else
                            main_modw.gp_bool_flag = True
                        End If
                    End If
                    ' Column 0 is always written as 0, and columns 1 and 2 hold x and y as stored,
                    ' without the y flip.
                    main_modw.xya_plot_array(0, main_modw.xya_plot_array_count) = 0
                    main_modw.xya_plot_array(1, main_modw.xya_plot_array_count) = main_modw.xy_drawstakk(0, CInt(main_modw.drawstak_diam(0, gp_int) + DDE_dec))
                    main_modw.xya_plot_array(2, main_modw.xya_plot_array_count) = main_modw.xy_drawstakk(1, CInt(main_modw.drawstak_diam(0, gp_int) + DDE_dec))
                    main_modw.xya_plot_array_count = main_modw.xya_plot_array_count + 1
                Next
                ' The pen is set and the points drawn only when at least one segment passed. The
                ' same diam(2) value that marks the closing case is passed as the second argument.
                If main_modw.gp_bool_flag Then
                    set_drawstak_layer_linetype_colours(gp_int)
                    draw_axy_arrayyy(0, CShort(main_modw.drawstak_diam(2, gp_int)), gp_int, 0, 0)
                End If
            Case 75
                ' Culls on a radius of diam(0), then draws a pie with start and end angles taken
                ' from diam(1) and diam(2).
                If main_modw.drawstak_xyz_1(0, gp_int) + main_modw.drawstak_diam(0, gp_int) * main_modw.map_units_factor < main_modw.left_scrn Then Exit Sub
                If main_modw.drawstak_xyz_1(0, gp_int) - main_modw.drawstak_diam(0, gp_int) * main_modw.map_units_factor > main_modw.rght_scrn Then Exit Sub
                If main_modw.drawstak_xyz_1(1, gp_int) + main_modw.drawstak_diam(0, gp_int) * main_modw.map_units_factor < main_modw.top_scrn Then Exit Sub
                If main_modw.drawstak_xyz_1(1, gp_int) - main_modw.drawstak_diam(0, gp_int) * main_modw.map_units_factor > main_modw.bot_scrn Then Exit Sub
                set_drawstak_layer_linetype_colours(gp_int)
                DDE_anga1 = main_modw.drawstak_diam(1, gp_int)
                DDE_anga2 = main_modw.drawstak_diam(2, gp_int)
                If main_modw.mapsett_rot_flagg Then
                    If main_modw.mapsett_rot_angla <> 0 Then
                        ' A single add or subtract of 360 wraps each angle. For example, 350 + 20
                        ' = 370 becomes 10, and -30 becomes 330. An angle of exactly 360 is left
                        ' as it is.
                        DDE_anga1 += main_modw.mapsett_rot_angla
                        If DDE_anga1 > 360 Then DDE_anga1 -= 360
                        If DDE_anga1 < 0 Then DDE_anga1 += 360
                        DDE_anga2 += main_modw.mapsett_rot_angla
                        If DDE_anga2 > 360 Then DDE_anga2 -= 360
                        If DDE_anga2 < 0 Then DDE_anga2 += 360
                    End If
                End If
                draw_drawstak_pie(gp_int, main_modw.drawstak_diam(0, gp_int) * main_modw.map_units_factor, CSng(DDE_anga1), CSng(DDE_anga2))
            Case 73, 74
                ' Culls on a length of diam(1) around the start point. The line then runs from the
                ' point at angle diam(0), and that angle is shifted by the map rotation just as in
                ' the pie branch.
                If main_modw.drawstak_xyz_1(0, gp_int) + main_modw.drawstak_diam(1, gp_int) * main_modw.map_units_factor < main_modw.left_scrn Then Exit Sub
                If main_modw.drawstak_xyz_1(0, gp_int) - main_modw.drawstak_diam(1, gp_int) * main_modw.map_units_factor > main_modw.rght_scrn Then Exit Sub
                If main_modw.drawstak_xyz_1(1, gp_int) + main_modw.drawstak_diam(1, gp_int) * main_modw.map_units_factor < main_modw.top_scrn Then Exit Sub
                If main_modw.drawstak_xyz_1(1, gp_int) - main_modw.drawstak_diam(1, gp_int) * main_modw.map_units_factor > main_modw.bot_scrn Then Exit Sub
                set_drawstak_layer_linetype_colours(gp_int)
                DDE_anga1 = main_modw.drawstak_diam(0, gp_int)
                If main_modw.mapsett_rot_flagg Then
                    If main_modw.mapsett_rot_angla <> 0 Then
                        DDE_anga1 += main_modw.mapsett_rot_angla
                        If DDE_anga1 > 360 Then DDE_anga1 -= 360
                        If DDE_anga1 < 0 Then DDE_anga1 += 360
                    End If
                End If
                ' The offsets come from the angle and the unscaled length, and are scaled to the
                ' map only afterwards. Until the start point is added they are relative to it.
                main_modw.px1 = main_modw.get_ofst_x_dub(DDE_anga1, main_modw.drawstak_diam(1, gp_int))
                main_modw.py1 = main_modw.get_ofst_y_dub(DDE_anga1, main_modw.drawstak_diam(1, gp_int))
                main_modw.px1 *= main_modw.map_units_factor
                main_modw.py1 *= main_modw.map_units_factor
                ' Type 73 draws a plain line. The y values are negated only in the draw_lineae
                ' call, matching the flip used by every other draw call here.
                If main_modw.drawstak_type(gp_int) = 73 Then
                    main_modw.px1 += main_modw.drawstak_xyz_1(0, gp_int)
                    main_modw.py1 += main_modw.drawstak_xyz_1(1, gp_int)
                    draw_lineae(main_modw.gp_pen, main_modw.drawstak_xyz_1(0, gp_int), main_modw.drawstak_xyz_1(1, gp_int) * -1, main_modw.px1, main_modw.py1 * -1)
                Else
                    ' Type 74 splits the line at three quarters of its length. For example, an
                    ' offset of (8,0) gives (6,0): gp_pen draws from the start to 6, and
                    ' arrow_capi draws the last quarter from 6 to 8.
                    main_modw.px2 = main_modw.px1 - main_modw.px1 / 4
                    main_modw.py2 = main_modw.py1 - main_modw.py1 / 4
                    main_modw.px1 += main_modw.drawstak_xyz_1(0, gp_int)
                    main_modw.py1 += main_modw.drawstak_xyz_1(1, gp_int)
                    main_modw.px2 += main_modw.drawstak_xyz_1(0, gp_int)
                    main_modw.py2 += main_modw.drawstak_xyz_1(1, gp_int)
                    draw_lineae(main_modw.gp_pen, main_modw.drawstak_xyz_1(0, gp_int), main_modw.drawstak_xyz_1(1, gp_int) * -1, main_modw.px2, main_modw.py2 * -1)
                    ' arrow_capi copies gp_pen's width and colour, so the last quarter matches the
                    ' layer style.
                    arrow_capi.Width = main_modw.gp_pen.Width
                    arrow_capi.Color = main_modw.gp_pen.Color
                    draw_lineae(arrow_capi, main_modw.px2, main_modw.py2 * -1, main_modw.px1, main_modw.py1 * -1)
                End If
            Case 81
                ' Type 81 is culled on a fixed radius of 0.5 map units. It ignores the entry's
                ' layer and always draws a solid purple circle with a 1-pixel pen.
                If main_modw.drawstak_xyz_1(0, gp_int) + 0.5 * main_modw.map_units_factor < main_modw.left_scrn Then Exit Sub
                If main_modw.drawstak_xyz_1(0, gp_int) - 0.5 * main_modw.map_units_factor > main_modw.rght_scrn Then Exit Sub
                If main_modw.drawstak_xyz_1(1, gp_int) + 0.5 * main_modw.map_units_factor < main_modw.top_scrn Then Exit Sub
                If main_modw.drawstak_xyz_1(1, gp_int) - 0.5 * main_modw.map_units_factor > main_modw.bot_scrn Then Exit Sub
                main_modw.gp_pen.Color = Color.Purple
                main_modw.gp_pen.Width = 1
                main_modw.gp_pen.DashStyle = DashStyle.Solid
                draw_circle(False, main_modw.drawstak_xyz_1(0, gp_int), main_modw.drawstak_xyz_1(1, gp_int) * -1, 0.5 * main_modw.map_units_factor, 30, 0)
            Case 18, 48
                ' Here diam(0) is a diameter, so the cull radius is half of it, scaled by
                ' map_units_factor.
                If main_modw.drawstak_xyz_1(0, gp_int) + main_modw.drawstak_diam(0, gp_int) / 2 * main_modw.map_units_factor < main_modw.left_scrn Then Exit Sub
                If main_modw.drawstak_xyz_1(0, gp_int) - main_modw.drawstak_diam(0, gp_int) / 2 * main_modw.map_units_factor > main_modw.rght_scrn Then Exit Sub
                If main_modw.drawstak_xyz_1(1, gp_int) + main_modw.drawstak_diam(0, gp_int) / 2 * main_modw.map_units_factor < main_modw.top_scrn Then Exit Sub
                If main_modw.drawstak_xyz_1(1, gp_int) - main_modw.drawstak_diam(0, gp_int) / 2 * main_modw.map_units_factor > main_modw.bot_scrn Then Exit Sub
                set_drawstak_layer_linetype_colours(gp_int)
                ' When diam(2) is exactly 1 a true circle is drawn. Any other value is passed to
                ' loadup_canopy_offsetz as its whole-number third argument, with radius diam(0)/2
                ' and diam(3). The resulting point list is then drawn as in type 16.
                If main_modw.drawstak_diam(2, gp_int) = 1 Then
                    draw_drawstak_circlee(gp_int, main_modw.drawstak_diam(0, gp_int) / 2 * main_modw.map_units_factor, -1)
                Else
                    loadup_canopy_offsetz(gp_int, True, CInt(main_modw.drawstak_diam(2, gp_int)), main_modw.drawstak_diam(0, gp_int) / 2, CInt(main_modw.drawstak_diam(3, gp_int)), 0)
                    add_canopy_offsets_to_xy(main_modw.drawstak_xyz_1(0, gp_int), main_modw.drawstak_xyz_1(1, gp_int))
                    draw_axy_arrayyy(0, 3, gp_int, 0, 0)
                End If
            Case 40
                If main_modw.drawstak_xyz_1(0, gp_int) + main_modw.drawstak_diam(0, gp_int) / 2 * main_modw.map_units_factor < main_modw.left_scrn Then Exit Sub
                If main_modw.drawstak_xyz_1(0, gp_int) - main_modw.drawstak_diam(0, gp_int) / 2 * main_modw.map_units_factor > main_modw.rght_scrn Then Exit Sub
                If main_modw.drawstak_xyz_1(1, gp_int) + main_modw.drawstak_diam(0, gp_int) / 2 * main_modw.map_units_factor < main_modw.top_scrn Then Exit Sub
                If main_modw.drawstak_xyz_1(1, gp_int) - main_modw.drawstak_diam(0, gp_int) / 2 * main_modw.map_units_factor > main_modw.bot_scrn Then Exit Sub
                set_drawstak_layer_linetype_colours(gp_int)
                draw_drawstak_circlee(gp_int, main_modw.drawstak_diam(0, gp_int) / 2 * main_modw.map_units_factor, -1)
            Case 1
                If main_modw.drawstak_xyz_1(0, gp_int) + main_modw.drawstak_diam(0, gp_int) / 2 * main_modw.map_units_factor < main_modw.left_scrn Then Exit Sub
                If main_modw.drawstak_xyz_1(0, gp_int) - main_modw.drawstak_diam(0, gp_int) / 2 * main_modw.map_units_factor > main_modw.rght_scrn Then Exit Sub
                If main_modw.drawstak_xyz_1(1, gp_int) + main_modw.drawstak_diam(0, gp_int) / 2 * main_modw.map_units_factor < main_modw.top_scrn Then Exit Sub
                If main_modw.drawstak_xyz_1(1, gp_int) - main_modw.drawstak_diam(0, gp_int) / 2 * main_modw.map_units_factor > main_modw.bot_scrn Then Exit Sub
                set_drawstak_layer_linetype_colours(gp_int)
                draw_drawstak_circlee(gp_int, main_modw.drawstak_diam(0, gp_int) / 2 * main_modw.map_units_factor, -1)
            Case 223, 224
                ' Culling uses diam(0)/2, while the drawn radius below also depends on diam(2).
                If main_modw.drawstak_xyz_1(0, gp_int) + main_modw.drawstak_diam(0, gp_int) / 2 * main_modw.map_units_factor < main_modw.left_scrn Then Exit Sub
                If main_modw.drawstak_xyz_1(0, gp_int) - main_modw.drawstak_diam(0, gp_int) / 2 * main_modw.map_units_factor > main_modw.rght_scrn Then Exit Sub
                If main_modw.drawstak_xyz_1(1, gp_int) + main_modw.drawstak_diam(0, gp_int) / 2 * main_modw.map_units_factor < main_modw.top_scrn Then Exit Sub
                If main_modw.drawstak_xyz_1(1, gp_int) - main_modw.drawstak_diam(0, gp_int) / 2 * main_modw.map_units_factor > main_modw.bot_scrn Then Exit Sub
                set_drawstak_layer_linetype_colours(gp_int)
                ' The drawn radius is diam(0)/2 times diam(2), and type 223 is also divided by
                ' 100. For example, diam(0)=10 and diam(2)=50 give 2.5 for type 223 and 250 for
                ' type 224.
                main_modw.xx1 = main_modw.drawstak_diam(0, gp_int) / 2
                If main_modw.drawstak_type(gp_int) = 223 Then main_modw.xx1 /= 100
                main_modw.xx1 *= main_modw.drawstak_diam(2, gp_int)
                draw_drawstak_circlee(gp_int, main_modw.xx1 * main_modw.map_units_factor, -1)
            Case 222
                If main_modw.drawstak_xyz_1(0, gp_int) + main_modw.drawstak_diam(0, gp_int) / 2 * main_modw.map_units_factor < main_modw.left_scrn Then Exit Sub
                If main_modw.drawstak_xyz_1(0, gp_int) - main_modw.drawstak_diam(0, gp_int) / 2 * main_modw.map_units_factor > main_modw.rght_scrn Then Exit Sub
                If main_modw.drawstak_xyz_1(1, gp_int) + main_modw.drawstak_diam(0, gp_int) / 2 * main_modw.map_units_factor < main_modw.top_scrn Then Exit Sub
                If main_modw.drawstak_xyz_1(1, gp_int) - main_modw.drawstak_diam(0, gp_int) / 2 * main_modw.map_units_factor > main_modw.bot_scrn Then Exit Sub
                set_drawstak_layer_linetype_colours(gp_int)
                ' The square is given half of diam(0), scaled, as its size argument.
                draw_drawstak_square(gp_int, main_modw.drawstak_diam(0, gp_int) / 2 * main_modw.map_units_factor)
            Case 33
                ' Text entries are culled on their anchor point alone, so text starting just
                ' off-screen is not drawn even if part of it would show.
                If main_modw.drawstak_xyz_1(0, gp_int) < main_modw.left_scrn Then Exit Sub
                If main_modw.drawstak_xyz_1(0, gp_int) > main_modw.rght_scrn Then Exit Sub
                If main_modw.drawstak_xyz_1(1, gp_int) < main_modw.top_scrn Then Exit Sub
                If main_modw.drawstak_xyz_1(1, gp_int) > main_modw.bot_scrn Then Exit Sub
                ' An empty string draws nothing and leaves the pen unchanged. diam(2) is passed on
                ' as a Single.
                If main_modw.drawstak_diam_string(gp_int) <> "" Then
                    set_drawstak_layer_linetype_colours(gp_int)
                    draw_sym_text(main_modw.drawstak_diam_string(gp_int), main_modw.drawstak_xyz_1(0, gp_int), main_modw.drawstak_xyz_1(1, gp_int) * -1, CSng(main_modw.drawstak_diam(2, gp_int)))
                End If
            Case 25
                If main_modw.drawstak_xyz_1(0, gp_int) < main_modw.left_scrn Then Exit Sub
                If main_modw.drawstak_xyz_1(0, gp_int) > main_modw.rght_scrn Then Exit Sub
                If main_modw.drawstak_xyz_1(1, gp_int) < main_modw.top_scrn Then Exit Sub
                If main_modw.drawstak_xyz_1(1, gp_int) > main_modw.bot_scrn Then Exit Sub
                If main_modw.drawstak_diam_string(gp_int) <> "" Then
                    set_drawstak_layer_linetype_colours(gp_int)
                    ' Tag text also takes the module's hide_textbackg setting as its first
                    ' argument.
                    draw_tag_text(main_modw.hide_textbackg, main_modw.drawstak_diam_string(gp_int), main_modw.drawstak_xyz_1(0, gp_int), main_modw.drawstak_xyz_1(1, gp_int) * -1, CSng(main_modw.drawstak_diam(2, gp_int)))
                End If
            Case 29, 30
                If main_modw.drawstak_xyz_1(0, gp_int) < main_modw.left_scrn Then Exit Sub
                If main_modw.drawstak_xyz_1(0, gp_int) > main_modw.rght_scrn Then Exit Sub
                If main_modw.drawstak_xyz_1(1, gp_int) < main_modw.top_scrn Then Exit Sub
                If main_modw.drawstak_xyz_1(1, gp_int) > main_modw.bot_scrn Then Exit Sub
                ' Types 29 and 30 pass their own type code to draw_error_text and do not set the
                ' layer pen first.
                draw_error_text(main_modw.drawstak_type(gp_int), main_modw.drawstak_xyz_1(0, gp_int), main_modw.drawstak_xyz_1(1, gp_int) * -1)
            Case 2
                If main_modw.drawstak_xyz_1(0, gp_int) + main_modw.drawstak_diam(0, gp_int) / 2 * main_modw.map_units_factor < main_modw.left_scrn Then Exit Sub
                If main_modw.drawstak_xyz_1(0, gp_int) - main_modw.drawstak_diam(0, gp_int) / 2 * main_modw.map_units_factor > main_modw.rght_scrn Then Exit Sub
                If main_modw.drawstak_xyz_1(1, gp_int) + main_modw.drawstak_diam(0, gp_int) / 2 * main_modw.map_units_factor < main_modw.top_scrn Then Exit Sub
                If main_modw.drawstak_xyz_1(1, gp_int) - main_modw.drawstak_diam(0, gp_int) / 2 * main_modw.map_units_factor > main_modw.bot_scrn Then Exit Sub
                set_drawstak_layer_linetype_colours(gp_int)
                ' Type 2 is the only circle branch here that passes a second radius (diam(1)/2,
                ' scaled). The other circle branches pass -1 in that position.
                draw_drawstak_circlee(gp_int, main_modw.drawstak_diam(0, gp_int) / 2 * main_modw.map_units_factor, main_modw.drawstak_diam(1, gp_int) / 2 * main_modw.map_units_factor)
        End Select
    End Sub

    ''' <summary>
    ''' Returns True only when some part of the crop box is on screen and has been drawn. A False
    ''' return means no box and no handles were drawn this time.
    ''' </summary>
    Private Function disp_image_crop_box(ByVal duh As Integer) As Boolean
        ' Cleared first, so every early False return leaves the handles marked as not shown. It is
        ' set again only at the very end.
        resize_rect_stat = False
        main_modw.gp_pen.DashStyle = DashStyle.Solid
        main_modw.gp_pen.Color = Color.Blue
        ' The box is blue while calc_image_crop_box judges the crop usable and red otherwise.
        ' Either way it is still drawn.
        If Not calc_image_crop_box(duh) Then main_modw.gp_pen.Color = Color.Red
        bxx1 = cropa_ima_x
        byy1 = cropa_ima_y * -1
        main_modw.xx2 = cropa_ima_x2
        main_modw.yy2 = cropa_ima_y2 * -1
        ' Map-to-screen conversion: subtract the view centre, divide by zoom_rrate, then add half
        ' the screen size. For example, x=150, view_xx=100, zoom 2 and half-width 400 give 425.
        ' The y values were negated first so that map y grows upward on screen.
        bxx1 = (bxx1 - main_modw.view_xx) / main_modw.zoom_rrate
        byy1 = (byy1 - main_modw.view_yy) / main_modw.zoom_rrate
        bxx1 += main_modw.screen_width_halff
        byy1 += main_modw.screen_height_halff
        main_modw.xx2 = (main_modw.xx2 - main_modw.view_xx) / main_modw.zoom_rrate
        main_modw.yy2 = (main_modw.yy2 - main_modw.view_yy) / main_modw.zoom_rrate
        main_modw.xx2 += main_modw.screen_width_halff
        main_modw.yy2 += main_modw.screen_height_halff
        ' Each test rejects the box when it lies wholly beyond one screen edge. bxx1/byy1 is the
        ' left and lower screen corner, and xx2/yy2 is the right and upper one.
        If main_modw.xx2 < 0 Then
            Return False
        ElseIf bxx1 > mpb.Width Then
            Return False
        ElseIf byy1 < 0 Then
            Return False
        ElseIf main_modw.yy2 > mpb.Height Then
            Return False
        Else
            main_modw.sx1 = CSng(bxx1)
            main_modw.sy1 = CSng(byy1)
            main_modw.sx2 = CSng(main_modw.xx2)
            main_modw.sy2 = CSng(main_modw.yy2)
            main_modw.gp_pen.Width = 2
            ' rect_h is sy1 - sy2 because sy1 is the lower edge on screen. Both sizes are clamped
            ' to at least 1 pixel so a collapsed box still shows.
            Dim rect_w As Single = main_modw.sx2 - main_modw.sx1
            Dim rect_h As Single = main_modw.sy1 - main_modw.sy2
            If rect_w < 1 Then rect_w = 1
            If rect_h < 1 Then rect_h = 1
            m_gra.DrawRectangle(main_modw.gp_pen, main_modw.sx1 - 0, main_modw.sy1 - rect_h, rect_w, rect_h)
            ' The handle size follows the map scale over the zoom and is held between 16 and 40
            ' pixels. For example, a factor of 1 at zoom 0.5 gives 24.
            Dim hand_siz As Short = CShort(12 * main_modw.map_units_factor / main_modw.zoom_rrate)
            If hand_siz < 16 Then hand_siz = 16
            If hand_siz > 40 Then hand_siz = 40
            main_modw.gp_pen.Width = 2
            ' The left handle sits just outside the left edge, centred on the box's height.
            resize_rect_x.X = CInt(main_modw.sx1 - hand_siz)
            resize_rect_x.Y = CInt(main_modw.sy1 - rect_h / 2 - hand_siz / 2)
            resize_rect_x.Width = hand_siz
            resize_rect_x.Height = hand_siz
            m_gra.FillRectangle(Brushes.LightGray, resize_rect_x)
            m_gra.DrawRectangle(main_modw.gp_pen, resize_rect_x)
            resize_rect_x2 = resize_rect_x
            ' Moving by the handle size plus rect_w places the right handle just outside the right
            ' edge, level with the left one.
            resize_rect_x2.X = CInt(resize_rect_x2.X + hand_siz + rect_w)
            m_gra.FillRectangle(Brushes.LightGray, resize_rect_x2)
            m_gra.DrawRectangle(main_modw.gp_pen, resize_rect_x2)
            resize_rect_y2 = resize_rect_x2
            ' The bottom handle is centred horizontally and starts at the lower edge sy1. The top
            ' handle then sits one handle height above the upper edge.
            resize_rect_y2.X = CInt(main_modw.sx1 + rect_w / 2 - hand_siz / 2)
            resize_rect_y2.Y = CInt(main_modw.sy1)
            m_gra.FillRectangle(Brushes.LightGray, resize_rect_y2)
            m_gra.DrawRectangle(main_modw.gp_pen, resize_rect_y2)
            resize_rect_y = resize_rect_y2
            resize_rect_y.Y = CInt(main_modw.sy1 - rect_h - hand_siz)
            m_gra.FillRectangle(Brushes.LightGray, resize_rect_y)
            m_gra.DrawRectangle(main_modw.gp_pen, resize_rect_y)
            main_modw.gp_pen.Width = 1
            ' Two lines are drawn in each handle to form a chevron. Each chevron's tip points in
            ' toward the box: right in the left handle, left in the right handle, down in the top
            ' handle and up in the bottom one. Because the handles are square, half the height
            ' also serves as half the width.
            Dim hand_half As Single = CSng(resize_rect_x.Height / 2)
            m_gra.DrawLine(main_modw.gp_pen, CSng(resize_rect_x.X), CSng(resize_rect_x.Y), CSng(resize_rect_x.X + resize_rect_x.Width), resize_rect_x.Y + hand_half)
            m_gra.DrawLine(main_modw.gp_pen, CSng(resize_rect_x.X), CSng(resize_rect_x.Y + resize_rect_x.Height), CSng(resize_rect_x.X + resize_rect_x.Width), resize_rect_x.Y + hand_half)
            m_gra.DrawLine(main_modw.gp_pen, CSng(resize_rect_x2.X + resize_rect_x2.Width), CSng(resize_rect_x2.Y), CSng(resize_rect_x2.X), resize_rect_x2.Y + hand_half)
            m_gra.DrawLine(main_modw.gp_pen, CSng(resize_rect_x2.X + resize_rect_x2.Width), CSng(resize_rect_x2.Y + resize_rect_x2.Height), CSng(resize_rect_x2.X), resize_rect_x2.Y + hand_half)
            m_gra.DrawLine(main_modw.gp_pen, CSng(resize_rect_y.X), CSng(resize_rect_y.Y), resize_rect_y.X + hand_half, CSng(resize_rect_y.Y + resize_rect_y.Height))
            m_gra.DrawLine(main_modw.gp_pen, CSng(resize_rect_y.X + resize_rect_y.Width), CSng(resize_rect_y.Y), resize_rect_y.X + hand_half, CSng(resize_rect_y.Y + resize_rect_y.Height))
            m_gra.DrawLine(main_modw.gp_pen, CSng(resize_rect_y2.X), CSng(resize_rect_y2.Y + resize_rect_y2.Height), resize_rect_y2.X + hand_half, CSng(resize_rect_y2.Y))
            m_gra.DrawLine(main_modw.gp_pen, CSng(resize_rect_y2.X + resize_rect_y2.Width), CSng(resize_rect_y2.Y + resize_rect_y2.Height), resize_rect_y2.X + hand_half, CSng(resize_rect_y2.Y))
            resize_rect_stat = True
            Return True
        End If
    End Function

    ''' <summary>
    ''' Works from the crop corners cropa_ima_x/y and cropa_ima_x2/y2 in map units. It sets
    ''' cropa_bitx/bity as the pixel origin and cropa_bitw/bith as the pixel size within bitmap duh,
    ''' and returns cropa_legal.
    ''' </summary>
    Private Function calc_image_crop_box(ByVal duh As Integer) As Boolean
        ' Stores the crop box centre in map units. Nothing else in this method reads it.
        cropa_ima_Midx = cropa_ima_x2 - cropa_ima_x
        cropa_ima_Midy = cropa_ima_y2 - cropa_ima_y
        cropa_ima_Midx = cropa_ima_x + cropa_ima_Midx / 2
        cropa_ima_Midy = cropa_ima_y + cropa_ima_Midy / 2
        bit_w = main_modw.map_bitmap_ww(duh)
        bit_h = main_modw.map_bitmap_h(duh)
        ' A negative pixel size marks the bitmap as unusable, so the crop is illegal and no pixel
        ' values are changed.
        If bit_w < 0 Or bit_h < 0 Then
            cropa_legal = False
            Return False
        Else
            bit_w *= main_modw.map_bitmap_scale_x(duh)
            bit_h *= main_modw.map_bitmap_scale_y(duh)
            ' The bitmap is centred on map_bitmap_x/y at its scaled size, so its lower-left map
            ' corner is the centre minus half the scaled size.
            main_modw.xx1 = main_modw.map_bitmap_x(duh)
            main_modw.yy1 = main_modw.map_bitmap_y(duh)
            main_modw.xx1 -= bit_w / 2
            main_modw.yy1 = main_modw.yy1 * 1 - bit_h / 2
            ' Pixel column is (x minus left edge) / scale_x. The top crop edge cropa_ima_y2 gives
            ' a height above the bottom edge, which is taken from the bitmap height to get a row
            ' counted from the top. For example, take a 200x100 bitmap at scale 1 centred on 0,0.
            ' Crop x=-50 gives column 50, and y2=25 gives 75 up, which is row 25.
            main_modw.xx1 = cropa_ima_x - main_modw.xx1
            main_modw.yy1 = cropa_ima_y2 - main_modw.yy1
            main_modw.xx1 /= main_modw.map_bitmap_scale_x(duh)
            main_modw.yy1 /= main_modw.map_bitmap_scale_y(duh)
            main_modw.yy1 = main_modw.map_bitmap_h(duh) - main_modw.yy1
            cropa_bitx = CInt(main_modw.xx1)
            cropa_bity = CInt(main_modw.yy1)
            ' The origin is clamped into 0..size before the far corner is worked out, so a crop
            ' that hangs off the image is cut to its visible part.
            If cropa_bitx < 0 Then cropa_bitx = 0
            If cropa_bity < 0 Then cropa_bity = 0
            If cropa_bitx > main_modw.map_bitmap_ww(duh) Then cropa_bitx = main_modw.map_bitmap_ww(duh)
            If cropa_bity > main_modw.map_bitmap_h(duh) Then cropa_bity = main_modw.map_bitmap_h(duh)
            main_modw.xx1 = main_modw.map_bitmap_x(duh)
            main_modw.yy1 = main_modw.map_bitmap_y(duh)
            main_modw.xx1 -= bit_w / 2
            main_modw.yy1 = main_modw.yy1 * 1 - bit_h / 2
            ' The far corner uses x2 and the lower edge cropa_ima_y. Continuing the example, x2=50
            ' gives column 150 and y=-25 gives row 75.
            main_modw.xx1 = cropa_ima_x2 - main_modw.xx1
            main_modw.yy1 = cropa_ima_y - main_modw.yy1
            main_modw.xx1 /= main_modw.map_bitmap_scale_x(duh)
            main_modw.yy1 /= main_modw.map_bitmap_scale_y(duh)
            main_modw.yy1 = main_modw.map_bitmap_h(duh) - main_modw.yy1
            cropa_bitw = CInt(main_modw.xx1)
            cropa_bith = CInt(main_modw.yy1)
            If cropa_bitw < 0 Then cropa_bitw = 0
            If cropa_bith < 0 Then cropa_bith = 0
            If cropa_bitw > main_modw.map_bitmap_ww(duh) Then cropa_bitw = main_modw.map_bitmap_ww(duh)
            If cropa_bith > main_modw.map_bitmap_h(duh) Then cropa_bith = main_modw.map_bitmap_h(duh)
            cropa_legal = True
            ' The width and height are the far corner minus the origin, 100 by 50 in the example.
            ' Swapped corners give a negative size, which then fails the size tests below.
            cropa_bitw = cropa_bitw - cropa_bitx
            cropa_bith = cropa_bith - cropa_bity
            If cropa_bitw > main_modw.map_bitmap_ww(duh) Then cropa_bitw = main_modw.map_bitmap_ww(duh)
            If cropa_bith > main_modw.map_bitmap_h(duh) Then cropa_bith = main_modw.map_bitmap_h(duh)
            ' A legal crop needs at least 20 pixels each way. It must also differ from the full
            ' bitmap, so a box covering the whole image counts as no crop.
            If Not (cropa_bitw > 19) Then cropa_legal = False
            If Not (cropa_bith > 19) Then cropa_legal = False
            If cropa_bitw = main_modw.map_bitmap_ww(duh) And cropa_bith = main_modw.map_bitmap_h(duh) Then cropa_legal = False
            Return cropa_legal
        End If
    End Function

End Class
