' Builds point lists for canopy outlines and root protection outlines, and draws the on-screen
' feedback for map tools and text annotations. loadup_canopy_offsetz fills xya_plot_array with
' offsets around (0,0), rotate_arrayy can turn those offsets, and add_canopy_offsets_to_xy then
' moves them to a map position; make_rpa fills the same array directly in map coordinates.
' get_xy_dub leaves its result in pixel_x/pixel_y and get_crossing_line leaves its result in
' x_intersect/y_intersect, and scratch fields such as xx1, yy1 and sx1 are overwritten freely
' between calls. For annotations, setup_anno_rectss must run before draw_anno_rect, because it
' sets anno_statc and the handle rectangles the drawing reads. Map y is negated at every draw
' call, and bearings are taken on the unnegated values.
Imports System.Drawing.Drawing2D
Partial Friend Class Form1
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Rotates every point about (0,0) by akle degrees, so it applies to offsets before
    ''' add_canopy_offsets_to_xy moves them. Each point is turned into a rounded bearing and
    ''' distance, the angle is added, and the point is rebuilt through get_xy_dub with the distance
    ''' in all four radius slots. Only rows 1 and 2 change; row 0 keeps its earlier bearing.
    ''' </summary>
    Friend Sub rotate_arrayy(ByVal akle As Double) '<------------- ROTATE THE xya_plot_array()
        Dim dubz1, dubz2 As Double
        Dim kk1 As Integer
        For kk1 = 0 To xya_plot_array_count - 1
            dubz1 = get_bearingd(0, 0, xya_plot_array(1, kk1), xya_plot_array(2, kk1))
            ' A NaN from either helper becomes 0, so a point the helpers cannot resolve collapses
            ' to the origin instead of spreading NaN into the plot.
            If Double.IsNaN(dubz1) Then dubz1 = 0
            dubz1 = Math.Round(dubz1, 3)
            dubz2 = get_distance_Doublee(0, 0, xya_plot_array(1, kk1), xya_plot_array(2, kk1))
            If Double.IsNaN(dubz2) Then dubz2 = 0
            dubz2 = Math.Round(dubz2, 3)
            dubz1 = dubz1 + akle
            ' There is one wrap each way, so the result lies in 0 to below 360 whenever akle is
            ' between -360 and 360. For example, a bearing of 350 turned by 20 gives 370, which
            ' becomes 10.
            If dubz1 >= 360 Then dubz1 = dubz1 - 360
            If dubz1 < 0 Then dubz1 = dubz1 + 360
            get_xy_dub(dubz1, dubz2, dubz2, dubz2, dubz2)
            If Double.IsNaN(pixel_x) Then pixel_x = 0
            If Double.IsNaN(pixel_y) Then pixel_y = 0
            xya_plot_array(1, kk1) = pixel_x
            xya_plot_array(2, kk1) = pixel_y
        Next kk1
    End Sub
    ''' <summary>
    ''' Fills xya_plot_array with sidez outline points around (0,0), starting at bearing start_anga.
    ''' Row 0 holds the bearing and rows 1 and 2 hold the x and y offsets. For example, sidez 36
    ''' with start 0 gives probes at 0, 10, ... 350 degrees.
    ''' </summary>
    Friend Sub loadup_canopy_offsetz(ByVal gp_gint As Integer, ByVal force_north As Boolean, ByVal sidez As Integer, ByVal force_value As Double, ByVal start_anga As Integer, ByVal can_style As Short)
        ' can_style : 0 = simple circle, 1 = starred points
        ' populates xya_plot_array ONLY
        xya_plot_array_count = 0  ' SET TO ZERO INITIALLY
        chk_array("xya_redim", sidez, -1, True)
        LCO_sidea = (360 / sidez)  ' angle between canopy probes
        ' drawstak_diam rows 0 to 3 give the four radii handed to get_xy_dub. A nonzero
        ' force_value replaces only the first radius, and force_north copies it to all four, so
        ' the outline becomes a plain circle of that radius.
        LCO_ncan1 = drawstak_diam(0, gp_gint) * map_units_factor
        If force_value <> 0 Then LCO_ncan1 = force_value * map_units_factor
        If force_north Then '  ALL 4 RADII USE NCAN1
            LCO_ncan2 = LCO_ncan1
            LCO_ncan3 = LCO_ncan1
            LCO_ncan4 = LCO_ncan1
        Else  ' not FORCED north
            LCO_ncan2 = drawstak_diam(1, gp_gint) * map_units_factor
            LCO_ncan3 = drawstak_diam(2, gp_gint) * map_units_factor
            LCO_ncan4 = drawstak_diam(3, gp_gint) * map_units_factor
        End If
        If can_style = 1 Then '  STYLED STARS POINTS
            LCO_ncan1_red = LCO_ncan1 * 0.95
            LCO_ncan2_red = LCO_ncan2 * 0.95
            LCO_ncan3_red = LCO_ncan3 * 0.95
            LCO_ncan4_red = LCO_ncan4 * 0.95
            ' LCO_git counts down once per point and drops below zero at index 4. That point is
            ' drawn at 95% of the radii, and the counter restarts at 5, so indices 4, 10, 16 and
            ' so on (every sixth point) are pulled in to form the star notches.
            LCO_git = 3
            LCO_jic = start_anga
            For LCO_dec = 0 To sidez - 1
                If LCO_git < 0 Then 'reduced
                    LCO_git = 5
                    get_xy_dub(LCO_jic, LCO_ncan1_red, LCO_ncan2_red, LCO_ncan3_red, LCO_ncan4_red)
                    xya_plot_array(0, LCO_dec) = LCO_jic
                    xya_plot_array(1, LCO_dec) = pixel_x
                    xya_plot_array(2, LCO_dec) = pixel_y
                    xya_plot_array_count = xya_plot_array_count + 1
                Else
                    get_xy_dub(LCO_jic, LCO_ncan1, LCO_ncan2, LCO_ncan3, LCO_ncan4)
                    xya_plot_array(0, LCO_dec) = LCO_jic
                    xya_plot_array(1, LCO_dec) = pixel_x
                    xya_plot_array(2, LCO_dec) = pixel_y
                    xya_plot_array_count = xya_plot_array_count + 1
                End If
                LCO_git = LCO_git - 1
                LCO_jic = LCO_jic + LCO_sidea
                ' The bearing is wrapped only above 360, so a bearing of exactly 360 is kept as
                ' is.
                If LCO_jic > 360 Then LCO_jic = LCO_jic - 360
            Next LCO_dec
        Else  ' not starred
            LCO_jic = start_anga
            For LCO_dec = 0 To sidez - 1
                get_xy_dub(LCO_jic, LCO_ncan1, LCO_ncan2, LCO_ncan3, LCO_ncan4)
                xya_plot_array(0, LCO_dec) = LCO_jic
                xya_plot_array(1, LCO_dec) = pixel_x
                xya_plot_array(2, LCO_dec) = pixel_y
                xya_plot_array_count = xya_plot_array_count + 1
                LCO_jic = LCO_jic + LCO_sidea
                If LCO_jic > 360 Then LCO_jic = LCO_jic - 360
            Next LCO_dec
        End If

    End Sub
    ''' <summary>
    ''' Moves every outline point from its offset around (0,0) to the map position (ssx, ssy). When
    ''' the array is empty it returns with nothing to move.
    ''' </summary>
    Friend Sub add_canopy_offsets_to_xy(ByVal ssx As Double, ByVal ssy As Double)
        If xya_plot_array_count = 0 Then Exit Sub
        For ACOTX_dec = 0 To xya_plot_array_count - 1
            xya_plot_array(1, ACOTX_dec) = ssx + xya_plot_array(1, ACOTX_dec)
            xya_plot_array(2, ACOTX_dec) = ssy + xya_plot_array(2, ACOTX_dec)
        Next ACOTX_dec
    End Sub
    ''' <summary>
    ''' Builds the modified root protection outline of a tree at (rx, ry) with radius rad into
    ''' xya_plot_array: row 0 the probe bearing, rows 1 and 2 the map x and y. Each of the 72 probes
    ''' from the centre stops at the first RPA limit line (Mrpa_xyz) it crosses, and the probes left
    ''' free are lengthened so the outline keeps the area of the full circle. Returns 0, or -1 when
    ''' no limit line crosses the circle, so the caller draws the plain circle instead.
    ''' </summary>
    Friend Function make_rpa(ByVal rx As Double, ByVal ry As Double, ByVal rad As Double) As Short
        Const sidez As Integer = 72
        Dim lenn(sidez - 1) As Double
        Dim cut(sidez - 1) As Boolean
        Dim gotcut As Boolean = False
        Dim kk, jj, ll, nk, pass As Integer
        Dim a2, a1, a0, fac As Double

        ' A non-positive radius returns before the array is reset, so xya_plot_array keeps its
        ' previous content.
        If rad <= 0 Then Return -1
        xya_plot_array_count = 0
        chk_array("xya_redim", sidez, -1, True)
        For kk = 0 To sidez - 1
            ' The 72 probes are 5 degrees apart, and every probe starts at the full radius.
            xya_plot_array(0, kk) = kk * (360 / sidez)
            lenn(kk) = rad
        Next

        ' Stretching the free probes can make them reach limit lines they missed before, so up to
        ' 10 passes repeat the crossing test on the new lengths. The cut flags and the shortened
        ' lengths carry over from pass to pass.
        For pass = 1 To 10
            ' Cut back every probe that crosses a limit line within its length.
            For jj = 0 To Mrpa_count - 1
                ' decode_xyz_field_stringy loads one limit line into xyz_array, and each pair of
                ' neighbouring vertices is then tested as a segment.
                decode_xyz_field_stringy(Mrpa_xyz(jj), -1)
                For ll = 1 To xyz_count - 1
                    For kk = 0 To sidez - 1
                        If get_crossing_line(rx, ry, rx + get_ofst_x_dub(xya_plot_array(0, kk), lenn(kk)), ry + get_ofst_y_dub(xya_plot_array(0, kk), lenn(kk)),
                                             xyz_array(0, ll - 1), xyz_array(1, ll - 1), xyz_array(0, ll), xyz_array(1, ll)) Then
                            ' The probe is shortened at once, so every later segment is tested
                            ' against the shorter probe. After all segments, the probe therefore
                            ' ends at the nearest crossing found.
                            lenn(kk) = get_distance_Doublee(rx, ry, x_intersect, y_intersect)
                            cut(kk) = True
                            gotcut = True
                        End If
                    Next
                Next
            Next
            ' gotcut is never cleared, so this exit can happen only on the first pass. When it
            ' does, the count is still 0.
            If gotcut = False Then Return -1

            ' The outline is a fan of triangles between neighbouring probes, each of area
            ' len1 * len2 * sin(5 degrees) / 2. Free probes are stretched by fac, so the area is
            ' a2 * fac^2 + a1 * fac + a0 (times the sine term), set equal to the full 72-gon's.
            a2 = 0 : a1 = 0 : a0 = 0
            For kk = 0 To sidez - 1
                nk = (kk + 1) Mod sidez
                If cut(kk) And cut(nk) Then
                    a0 += lenn(kk) * lenn(nk)
                ElseIf cut(kk) Or cut(nk) Then
                    a1 += lenn(kk) * lenn(nk)
                Else
                    a2 += lenn(kk) * lenn(nk)
                End If
            Next
            ' The target area is sidez * rad², the full 72-gon, with the shared sine factor
            ' removed. Example: rad 10, with 36 free probes in a row and 36 probes cut to 5 in a
            ' row. That gives a2 = 35*100 = 3500, a1 = 2*50 = 100, and a0 = 35*25 - 7200 = -6325.
            ' The root is fac ≈ 1.33, so the free probes grow to about 13.3.
            a0 -= sidez * rad * rad
            If a2 > 0 Then
                ' This is the positive root of the quadratic. Because a0 is negative while the
                ' outline is short of the target area, the discriminant is positive.
                fac = (-a1 + Math.Sqrt(a1 * a1 - 4 * a2 * a0)) / (2 * a2)
            ElseIf a1 > 0 Then
                ' With no free-to-free neighbours the area is linear in fac. When every probe is
                ' cut, nothing can stretch, so fac is set to 1 and the loop ends.
                fac = -a0 / a1
            Else
                fac = 1
            End If
            ' The loop stops once the free probes need at most a 0.01% stretch, or none at all.
            If fac <= 1.0001 Then Exit For
            For kk = 0 To sidez - 1
                If cut(kk) = False Then lenn(kk) *= fac
            Next
        Next

        ' Turns each bearing and final length into map coordinates around the tree centre.
        For kk = 0 To sidez - 1
            xya_plot_array(1, kk) = rx + get_ofst_x_dub(xya_plot_array(0, kk), lenn(kk))
            xya_plot_array(2, kk) = ry + get_ofst_y_dub(xya_plot_array(0, kk), lenn(kk))
            ' When show_test_build_rpa is set, the end of every cut probe is marked with a spot so
            ' the crossings can be checked on screen.
            If show_test_build_rpa Then
                If cut(kk) Then draw_spot_circle(True, False, xya_plot_array(1, kk), xya_plot_array(2, kk) * -1)
            End If
        Next
        xya_plot_array_count = sidez
        Return 0
    End Function
    ''' <summary>
    ''' Draws the marker for the current photo holder: a translucent yellow disc, an inner circle
    ''' and a ring of short spokes. When do_dir is set, it also draws a line and a direction marker
    ''' pointing from the photo position towards the mouse.
    ''' </summary>
    Private Sub dsp_photo_build_itemz(ByVal do_dir As Boolean, ByVal mousex As Double, ByVal mousey As Double)
        gp_pen.Color = Color.Black
        gp_pen.Width = 1
        Dim sizz As Single = 20 * map_units_factor
        Dim sizz1 As Single = 15 * map_units_factor
        Dim col As Color
        col = Color.Yellow
        rr = col.R : gg = col.G : bb = col.B
        ' An alpha of 50 out of 255 keeps the filled disc see-through over the map.
        col = Color.FromArgb(50, rr, gg, bb)
        gp_brush.Color = col
        draw_circle(True, photoHOLDER_x(photoHOLDER_current), photoHOLDER_y(photoHOLDER_current) * -1, sizz, 0, 0)
        draw_circle(False, photoHOLDER_x(photoHOLDER_current), photoHOLDER_y(photoHOLDER_current) * -1, sizz1, 0, 0)
        Dim cntr0 As Short = 0

        ' There are 16 spokes at 22.5 degree steps (cntr0 runs from 0 to 15), each running from
        ' radius sizz1 out to sizz.
        Do
            xx1 = photoHOLDER_x(photoHOLDER_current)
            yy1 = photoHOLDER_y(photoHOLDER_current)
            sx1 = xx1 + get_ofst_x_dub(cntr0 * 22.5, sizz1)
            sy1 = yy1 + get_ofst_y_dub(cntr0 * 22.5, sizz1)
            sx2 = xx1 + get_ofst_x_dub(cntr0 * 22.5, sizz)
            sy2 = yy1 + get_ofst_y_dub(cntr0 * 22.5, sizz)
            draw_lineae(gp_pen, sx1, (sy1 * -1), sx2, (sy2 * -1))
            cntr0 = cntr0 + 1
        Loop While cntr0 <= 15
        If do_dir Then
            draw_lineae(gp_pen, mousex, mousey * -1, _
              photoHOLDER_x(photoHOLDER_current), photoHOLDER_y(photoHOLDER_current) * -1)
            ' The bearing is taken from the photo position to the mouse on unnegated y, and it
            ' sets the angle of the direction marker.
            xx1 = get_bearingd(photoHOLDER_x(photoHOLDER_current), photoHOLDER_y(photoHOLDER_current), mousex, mousey)
            draw_picked_marker_photooo(photoHOLDER_x(photoHOLDER_current), photoHOLDER_y(photoHOLDER_current) * -1, _
                "", Color.DarkMagenta, Color.Magenta, _
                  photo_marker_size * 1.5 * map_units_factor, xx1)
        End If
    End Sub

    ''' <summary>
    ''' Draws the feedback for the tool in use, chosen by map_mode, on top of the map. Each branch
    ''' sets the shared gp_pen itself, and any branch that dashes the pen sets it back to solid so
    ''' later drawing is not dashed.
    ''' </summary>
    Private Sub draw_build_items()
        If map_mode = 337 Then  ' write measure to screen
            gp_pen.Width = 3
            gp_pen.Color = Color.Red
            gp_pen.DashStyle = Drawing2D.DashStyle.Dash
            draw_lineae(gp_pen, scale_x1, scale_y1 * -1, scale_x3, scale_y3 * -1)
            gp_pen.DashStyle = Drawing2D.DashStyle.Solid
        ElseIf map_mode = 338 Then  ' lick angle draw
            ' Negating both y values leaves the distance unchanged. The pie radius is the shorter
            ' of the two arm lengths, so the wedge fits inside both arms.
            xx1 = get_distance_Doublee(scale_x1, scale_y1 * -1, scale_x3, scale_y3 * -1)
            xx2 = get_distance_Doublee(scale_x1, scale_y1 * -1, scale_x4, scale_y4 * -1)
            If xx2 < xx1 Then xx1 = xx2
            yy1 = get_bearingd(scale_x1, scale_y1, scale_x3, scale_y3)
            yy2 = get_bearingd(scale_x1, scale_y1, scale_x4, scale_y4)
            gp_pen.Width = 1
            gp_pen.Color = Color.Green
            gp_brush.Color = Color.LightGreen
            ' The wedge spans from the bearing to fix 1 to the bearing to fix 2, both measured
            ' from the setout centre.
            draw_piee(True, scale_x1, scale_y1 * -1, yy1, yy2, xx1)

            gp_pen.Width = 3
            gp_pen.DashStyle = Drawing2D.DashStyle.Dash
            gp_pen.Color = Color.Red
            draw_lineae(gp_pen, scale_x1, scale_y1 * -1, scale_x3, scale_y3 * -1) ' from setout center to fix 1
            gp_pen.Color = Color.Blue
            draw_lineae(gp_pen, scale_x1, scale_y1 * -1, scale_x4, scale_y4 * -1) ' from setout center to fix 2
            gp_pen.DashStyle = Drawing2D.DashStyle.Solid
        ElseIf map_mode = 8803 Or map_mode = 8805 Then ' picture placement
            dsp_photo_build_itemz(False, 0, 0)
        ElseIf map_mode = 1033 Or map_mode = 1043 Or _
           map_mode = 1934 Or map_mode = 1944 Or _
           map_mode = 1983 Or _
             map_mode = 1984 Or _
           map_mode = 11043 Then
            If xyz_pick_count = 0 Then Exit Sub
            For DBI_hn = 0 To xyz_pick_count - 1 ' show picked point markers
                draw_picked_marker_cood_pixelraddd(xyz_pick_array(0, DBI_hn), xyz_pick_array(1, DBI_hn) * -1, _
                    0, "")
                ' In these modes the picks are also joined into a red polyline, each point linked
                ' to the one before it.
                If map_mode = 1043 Or map_mode = 1944 _
                    Or map_mode = 1984 Or _
                     map_mode = 11043 Then
                    If DBI_hn > 0 Then
                        gp_pen.Width = 4
                        gp_pen.Color = Color.Red
                        draw_lineae(gp_pen, xyz_pick_array(0, DBI_hn - 1), xyz_pick_array(1, DBI_hn - 1) * -1, _
                                    xyz_pick_array(0, DBI_hn), xyz_pick_array(1, DBI_hn) * -1)
                    End If
                End If
            Next DBI_hn
        ElseIf map_mode = 12002 Or map_mode = 12010 Then ' draw fence
            If xyz_pick_count = 0 Then Exit Sub
            For DBI_hn = 0 To xyz_pick_count - 1 ' show picked point markers
                ' Mode 12010 shows only the lines, without point markers.
                If map_mode <> 12010 Then draw_picked_marker_cood_pixelraddd(xyz_pick_array(0, DBI_hn), xyz_pick_array(1, DBI_hn) * -1, _
                    0, "")
                If DBI_hn > 0 Then 'SHOW LINE
                    gp_pen.Width = 3
                    gp_pen.Color = Color.Red
                    draw_lineae(gp_pen, xyz_pick_array(0, DBI_hn - 1), xyz_pick_array(1, DBI_hn - 1) * -1, _
                                xyz_pick_array(0, DBI_hn), xyz_pick_array(1, DBI_hn) * -1)
                End If
            Next DBI_hn
            If map_mode = 12010 Then
                ' A closed geometry also gets the segment from the last pick back to the first.
                If geometry_closed(geometry_current) Then
                    ' draw closing line
                    gp_pen.Width = 3
                    gp_pen.Color = Color.Red
                    draw_lineae(gp_pen, xyz_pick_array(0, 0), xyz_pick_array(1, 0) * -1, _
                                 xyz_pick_array(0, xyz_pick_count - 1), xyz_pick_array(1, xyz_pick_count - 1) * -1)
                End If
            End If
        Else
            '  ANGLED PLACE
            xx2 = get_bearingd(scale_x4, scale_y4, scale_x3, scale_y3)

            If map_mode = 12032 Then 'boxx
                get_snap_or_map_poz(event_x, event_y)  '  SETS UP got_map_xx/got_map_yy
                gp_pen.Width = 3
                gp_pen.Color = Color.Red
                draw_box(gp_pen, scale_x4, scale_y4 * -1, got_map_xx, got_map_yy * -1)
            ElseIf map_mode = 14010 Then 'circlit
                If xyz_pick_count = 0 Then Exit Sub
                gp_pen.Width = 3
                gp_pen.Color = Color.Red
                ' Draws the circle at the first pick with the geometry's radius, plus a small
                ' circle of 0.45 map units marking the centre.
                draw_circle(False, xyz_pick_array(0, 0), xyz_pick_array(1, 0) * -1, _
                            geometry_rad(geometry_current), 0, 4)
                draw_circle(False, xyz_pick_array(0, 0), xyz_pick_array(1, 0) * -1, _
                             0.45 * map_units_factor, 12, 4)
            ElseIf map_mode = 14011 Then 'circlit2
                ' Same drawing as 14010, but the centre comes from the first stored vertex of the
                ' current geometry instead of the picks.
                decode_xyz_field_stringy(geometry_xyz(geometry_current), -1)
                If xyz_count = 0 Then Exit Sub
                gp_pen.Width = 3
                gp_pen.Color = Color.Red
                draw_circle(False, xyz_array(0, 0), xyz_array(1, 0) * -1, _
                            geometry_rad(geometry_current), 0, 4)
                draw_circle(False, xyz_array(0, 0), xyz_array(1, 0) * -1, _
                             0.45 * map_units_factor, 12, 4)
            ElseIf map_mode = 13002 Or map_mode = 13010 Then ' draw area
                If xyz_pick_count = 0 Then Exit Sub
                For DBI_hn = 0 To xyz_pick_count - 1 ' show picked point markers
                    If map_mode <> 13010 Then draw_picked_marker_cood_pixelraddd(xyz_pick_array(0, DBI_hn), xyz_pick_array(1, DBI_hn) * -1, _
                       0, "")
                    If DBI_hn > 0 Then 'SHOW LINE
                        gp_pen.Width = 3
                        gp_pen.Color = Color.Red
                        draw_lineae(gp_pen, xyz_pick_array(0, DBI_hn - 1), xyz_pick_array(1, DBI_hn - 1) * -1, _
                                    xyz_pick_array(0, DBI_hn), xyz_pick_array(1, DBI_hn) * -1)
                    End If
                Next DBI_hn
            Else
            End If
        End If
    End Sub

    ''' <summary>
    ''' Places the square target blob of annotation indo in picture-box pixels. The map point is
    ''' converted as (x - view_xx) / zoom + half the screen. For example, x 110 with view_xx 100,
    ''' zoom 0.5 and half width 400 gives 420. It returns -1, leaving annon_blob untouched, when the
    ''' target falls outside mpb.
    ''' </summary>
    Private Function setup_anno_blobb(indo As Integer, iscurr As Boolean) As Short
        If iscurr Then '  get geometry of current stuff
            ' Clearing this first means that a current blob which is off screen or too small ends
            ' with no move handle.
            annon_blob_stat = False
        End If
        xx1 = (annotation_targ_xx(indo) - view_xx) / zoom_rrate
        yy1 = (annotation_targ_y(indo) * -1 - view_yy) / zoom_rrate
        xx1 = xx1 + screen_width_halff
        yy1 = yy1 + screen_height_halff
        If xx1 < 0 Then Return -1
        If xx1 > mpb.Width Then Return -1
        If yy1 < 0 Then Return -1
        If yy1 > mpb.Height Then Return -1

        sx1 = annotation_blob_dia * map_units_factor / zoom_rrate
        sx2 = sx1 / 2
        annon_blob.X = xx1 - sx2
        annon_blob.Width = CInt(sx1)
        annon_blob.Y = yy1 - sx2
        annon_blob.Height = CInt(sx1)
        If iscurr Then
            If sx1 > 1 Then  'MOVE
                annon_blob_m.X = xx1 - 15
                annon_blob_m.Width = 30
                ' The 30-pixel move handle sits above the blob: its top is 32 pixels above the
                ' blob's top edge, leaving a 2-pixel gap.
                annon_blob_m.Y = yy1 - 32 - sx2
                annon_blob_m.Height = 30
                annon_blob_stat = True
            End If
        End If
        Return 0
    End Function

    ''' <summary>
    ''' Finds where the leader from the annotation target to the box centre meets the box edge, and
    ''' stores that point in annotation_box_line_xx/_y. In map units, annotation_box_x/y is the
    ''' top-left corner and the box extends w to the right and h downwards. It also sets anno_statc
    ''' to -1, so the box stays hidden unless setup_anno_rectss raises it.
    ''' </summary>
    Friend Sub setup_anno_line(indoo As Integer)
        anno_statc = -1
        annotation_box_line_xx(indoo) = annotation_box_x(indoo) + (annotation_box_w(indoo) * map_units_factor / 2)
        annotation_box_line_y(indoo) = annotation_box_y(indoo) - (annotation_box_h(indoo) * map_units_factor / 2)
        Dim crosser As Boolean = False
        zz1 = annotation_box_w(indoo) * map_units_factor
        zz2 = annotation_box_h(indoo) * map_units_factor
        xx1 = annotation_box_x(indoo)
        yy1 = annotation_box_y(indoo)
        xx2 = annotation_box_x(indoo) + zz1
        yy2 = annotation_box_y(indoo)
        ' The edges are tried in the order top, left, bottom, right, and the first crossing wins.
        ' If the target lies inside the box, no edge is crossed and the line ends at the centre.
        ' Example: a box at (0,10) sized 10 by 10 has its centre at (5,5), so a target at (5,20)
        ' meets the top edge at (5,10).
        If get_crossing_line(xx1, yy1, xx2, yy2, annotation_targ_xx(indoo), annotation_targ_y(indoo), annotation_box_line_xx(indoo), annotation_box_line_y(indoo)) Then
            annotation_box_line_xx(indoo) = x_intersect
            annotation_box_line_y(indoo) = y_intersect
            crosser = True : GoTo jumpout
        End If
        xx2 = xx1
        yy2 = annotation_box_y(indoo) - zz2
        If get_crossing_line(xx1, yy1, xx2, yy2, annotation_targ_xx(indoo), annotation_targ_y(indoo), annotation_box_line_xx(indoo), annotation_box_line_y(indoo)) Then
            annotation_box_line_xx(indoo) = x_intersect
            annotation_box_line_y(indoo) = y_intersect
            crosser = True : GoTo jumpout
        End If
        yy1 = yy2
        xx1 = annotation_box_x(indoo) + zz1
        If get_crossing_line(xx1, yy1, xx2, yy2, annotation_targ_xx(indoo), annotation_targ_y(indoo), annotation_box_line_xx(indoo), annotation_box_line_y(indoo)) Then
            annotation_box_line_xx(indoo) = x_intersect
            annotation_box_line_y(indoo) = y_intersect
            crosser = True : GoTo jumpout
        End If
        yy1 = annotation_box_y(indoo)
        xx2 = xx1
        If get_crossing_line(xx1, yy1, xx2, yy2, annotation_targ_xx(indoo), annotation_targ_y(indoo), annotation_box_line_xx(indoo), annotation_box_line_y(indoo)) Then
            annotation_box_line_xx(indoo) = x_intersect
            annotation_box_line_y(indoo) = y_intersect
            crosser = True : GoTo jumpout
        End If
jumpout:
    End Sub

    ''' <summary>
    ''' Works out the screen rectangle of annotation indo and its edit handles, and sets anno_statc.
    ''' The value stays -1 when the box is off screen or under 5 pixels wide, becomes 0 when the box
    ''' is drawn without handles, and becomes 1 when it is drawn with handles.
    ''' </summary>
    Friend Sub setup_anno_rectss(indo As Integer)
        setup_anno_line(indo)
        xx1 = (annotation_box_x(indo) - view_xx) / zoom_rrate
        yy1 = (annotation_box_y(indo) * -1 - view_yy) / zoom_rrate
        xx2 = annotation_box_w(indo) * map_units_factor / zoom_rrate
        yy2 = annotation_box_h(indo) * map_units_factor / zoom_rrate
        xx1 = xx1 + screen_width_halff
        yy1 = yy1 + screen_height_halff
        ' The box counts as off screen only if it lies wholly outside mpb, so a box partly on
        ' screen is kept.
        If xx1 + xx2 < 0 Then Exit Sub
        If xx1 > mpb.Width Then Exit Sub
        If yy1 + yy2 < 0 Then Exit Sub
        If yy1 > mpb.Height Then Exit Sub
        annon_rect_main.X = xx1
        annon_rect_main.Y = yy1
        annon_rect_main.Width = xx2
        annon_rect_main.Height = yy2
        If annon_rect_main.Width < 5 Then Exit Sub
        anno_statc = 0
        ' Boxes narrower than 20 pixels get no handles, except in map_mode 9801.
        If map_mode <> 9801 And annon_rect_main.Width < 20 Then Exit Sub
        anno_statc = 1
        'MOVER
        sx1 = 0
        ' For boxes under 60 pixels wide, sx1 pushes the handles outward so the two 30-pixel
        ' handles never overlap. For a width of 40, sx1 is 10, so the move handle spans X-10 to
        ' X+20 and the delete handle spans X+20 to X+50.
        If annon_rect_main.Width < 60 Then sx1 = (60 - annon_rect_main.Width) / 2
        annon_rect_m = annon_rect_main
        annon_rect_m.Width = 30
        annon_rect_m.Height = 30
        annon_rect_m.X = annon_rect_m.X - sx1
        ' The move and delete handles sit 35 pixels above the box; the stretch and text handles
        ' sit 5 pixels below it, under the right and left corners.
        annon_rect_m.Y = annon_rect_m.Y - 35
        '  delete
        annon_rect_x = annon_rect_m
        annon_rect_x.X = annon_rect_main.X + annon_rect_main.Width - 30 + sx1
        '  stretch
        annon_rect_s = annon_rect_x
        annon_rect_s.Y = annon_rect_main.Y + annon_rect_main.Height + 5
        '  txt expand
        annon_rect_t = annon_rect_m
        annon_rect_t.Y = annon_rect_s.Y
    End Sub

    ''' <summary>
    ''' Draws annotation indu using the anno_statc and annon_rect_* values left by
    ''' setup_anno_rectss, and does nothing when anno_statc is below 0. The current annotation gets
    ''' a dash-dot outline and, when handles are enabled, its four handles. Others get their outline
    ''' unless the box is hidden.
    ''' </summary>
    Friend Sub draw_anno_rect(ByVal doing_current As Boolean, ByVal fillo As Boolean, _
                               ByVal peno As Pen, ByVal indu As Integer)
        If anno_statc < 0 Then Exit Sub
        xx1 = (annotation_box_x(indu) - view_xx) / zoom_rrate
        yy1 = (annotation_box_y(indu) * -1 - view_yy) / zoom_rrate
        xx2 = annotation_box_w(indu) * map_units_factor / zoom_rrate
        yy2 = annotation_box_h(indu) * map_units_factor / zoom_rrate
        xx1 = xx1 + screen_width_halff
        yy1 = yy1 + screen_height_halff
        sx1 = xx1
        sy1 = yy1
        sx2 = xx2
        sy2 = yy2

        Dim penU As New Pen(Color.Orange, 2.0F)
        ' The stored colour is an ARGB integer; with a black background it is passed through
        ' set_bg_pen_brush_colour.
        gp_pen.Color = Color.FromArgb(Annon_export_scr_colrr)
        If use_black_bggg Then gp_pen.Color = set_bg_pen_brush_colour(gp_pen.Color)
        gp_brush.Color = gp_pen.Color
        If doing_current Then
            ' The current box's outline is blue in mode 9801, red in modes 9800 and 9811, and the
            ' default orange otherwise.
            If map_mode = 9801 Then penU.Color = Color.Blue
            If map_mode = 9800 Or map_mode = 9811 Then penU.Color = Color.Red
            penU.DashStyle = Drawing2D.DashStyle.DashDot
            m_gra.DrawRectangle(penU, sx1, sy1, sx2, sy2)
        Else
            If annotation_hide_boxx(indu) = False Then m_gra.DrawRectangle(gp_pen, sx1, sy1, sx2, sy2)
        End If
        ' The text size in pixels is the text height in map units divided by the zoom. The old
        ' font is disposed before a new one is made on every call.
        anno_tsize = annotation_txt_heightt(indu) * map_units_factor / zoom_rrate
        If anno_txta IsNot Nothing Then anno_txta.Dispose()
        anno_txta = New Font("Microsoft Sans Serif", anno_tsize, System.Drawing.GraphicsUnit.Pixel)
        If anno_tsize >= 2 Then
            m_gra.DrawString(conv_woop_into_1310(annotation_desc(indu), "^"), anno_txta, gp_brush, annon_rect_main, annon_centre)
        Else
            ' Text under 2 pixels is skipped. A non-current box is then outlined even when it is
            ' marked hidden, so it stays visible on screen.
            If doing_current = False Then m_gra.DrawRectangle(gp_pen, sx1, sy1, sx2, sy2)
        End If
        If anno_statc = 1 Then
            If doing_current Then
                penU.DashStyle = Drawing2D.DashStyle.Solid : penU.Width = 1.0F
                'x
                m_gra.FillRectangle(Brushes.LightYellow, annon_rect_x)
                m_gra.DrawRectangle(penU, annon_rect_x)
                ' m
                m_gra.FillRectangle(Brushes.LightYellow, annon_rect_m)
                m_gra.DrawRectangle(penU, annon_rect_m)
                '  stretch
                m_gra.FillRectangle(Brushes.LightYellow, annon_rect_s)
                m_gra.DrawRectangle(penU, annon_rect_s)
                '  txt expand
                m_gra.FillRectangle(Brushes.LightYellow, annon_rect_t)
                m_gra.DrawRectangle(penU, annon_rect_t)

                ' Handle labels use a fixed 12-pixel font whatever the zoom.
                anno_tsize = 12
                If pb_txta IsNot Nothing Then pb_txta.Dispose()
                pb_txta = New Font("Microsoft Sans Serif", anno_tsize, System.Drawing.GraphicsUnit.Pixel)
                format_modablee = New System.Drawing.StringFormat()
                format_modablee.Trimming = StringTrimming.None
                format_modablee.Alignment = System.Drawing.StringAlignment.Center
                format_modablee.LineAlignment = System.Drawing.StringAlignment.Center
                m_gra.DrawString("X", pb_txta, Brushes.DarkRed, CType(annon_rect_x, RectangleF), format_modablee)
                m_gra.DrawString("Aa", pb_txta, Brushes.DarkRed, CType(annon_rect_t, RectangleF), format_modablee)

                Dim offdoog As Short = 5
                Dim sixo As Single = 12
                Dim p1 As New Pen(Color.DarkRed, 1)
                ' The stretch icon is a diagonal line with corner ticks, 5 to 12 pixels in from
                ' the top-left and bottom-right corners. It uses annon_rect_x's size because every
                ' handle is 30 by 30.
                m_gra.DrawLine(p1, annon_rect_s.X + offdoog, annon_rect_s.Y + offdoog, annon_rect_s.X + sixo, annon_rect_s.Y + offdoog)
                m_gra.DrawLine(p1, annon_rect_s.X + offdoog, annon_rect_s.Y + offdoog, annon_rect_s.X + offdoog, annon_rect_s.Y + sixo)
                m_gra.DrawLine(p1, annon_rect_s.X + annon_rect_x.Width - offdoog, annon_rect_s.Y + annon_rect_x.Height - offdoog, annon_rect_s.X + annon_rect_x.Width - sixo, annon_rect_s.Y + annon_rect_x.Height - offdoog)
                m_gra.DrawLine(p1, annon_rect_s.X + annon_rect_x.Width - offdoog, annon_rect_s.Y + annon_rect_x.Height - offdoog, annon_rect_s.X + annon_rect_x.Width - offdoog, annon_rect_s.Y + annon_rect_x.Height - sixo)
                m_gra.DrawLine(p1, annon_rect_s.X + offdoog, annon_rect_s.Y + offdoog, annon_rect_s.X + annon_rect_x.Width - offdoog, annon_rect_s.Y + annon_rect_x.Height - offdoog)
                ' draw the little move icon
                draw_anno_move_symm(annon_rect_m)
                p1.Dispose()
            End If
        End If
        penU.Dispose()
    End Sub

End Class
