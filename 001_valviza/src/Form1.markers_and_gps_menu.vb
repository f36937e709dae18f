' Draws map markers, drawing-stack shapes and annotation blobs onto the map graphics (m_gra), and
' runs the GPS menu, its timer and the plot-as-GPS action. Every drawing routine converts a world
' point to a pixel by subtracting the view centre (view_xx, view_yy), dividing by zoom_rrate and
' adding half the screen size. The routines pass results through shared fields such as xx1, yy1,
' xx2, yy2, nx1, ny1, nw1 and pixel_x/pixel_y rather than through return values, so calls that
' share these fields must not be interleaved. gp_pen and gp_brush are shared, and several routines
' leave their colour or width changed for whoever draws next.
Partial Friend Class Form1
    Inherits System.Windows.Forms.Form



    Friend Sub draw_picked_marker_photooo(ByVal txx1 As Double, ByVal tyy1 As Double, ByVal taxt As String, outer_koll As System.Drawing.Color, inner_koll As System.Drawing.Color, siza As Double, ByVal rota As System.Single)
        ' World to screen, for example txx1 1100 with view_xx 1000 and zoom 2 gives 50, plus a
        ' half width of 400 gives pixel 450.
        xx1 = (txx1 - view_xx) / zoom_rrate
        yy1 = (tyy1 - view_yy) / zoom_rrate
        xx1 += screen_width_halff
        yy1 += screen_height_halff
        ' A point outside the picture box is not drawn at all; the box edges themselves still
        ' count as inside.
        If xx1 < 0 Then Exit Sub
        If xx1 > mpb.Width Then Exit Sub
        If yy1 < 0 Then Exit Sub
        If yy1 > mpb.Height Then Exit Sub
        ' The marker size becomes pixels, and a marker smaller than 2 px is skipped; for example
        ' size 30 at zoom 20 gives 1.5 and draws nothing.
        siza /= zoom_rrate
        If siza < 2 Then Exit Sub
        Dim add_x As Single = photo_tag_x_offset / zoom_rrate
        Dim add_y As Single = photo_tag_y_offset / zoom_rrate
        ' At close zoom the marker is capped at 15 px and the label offsets are fixed at 3 and 24,
        ' so the label stays next to the capped shape; for example size 30 at zoom 1 gives 30,
        ' which is capped to 15.
        If siza > 15 Then
            siza = 15
            add_x = 3
            add_y = 24
        End If
        gp_pen.Width = 2
        gp_pen.Color = outer_koll
        gp_brush.Color = inner_koll
        ReDim gp_com(2)
        ' Each call to rotate_a_vertice leaves its offset in pixel_x/pixel_y, which is read back
        ' at once, with Y negated because screen Y grows downward.
        rotate_a_vertice(siza * 1, 270, rota)
        gp_com(0).X = xx1 + pixel_x
        gp_com(0).Y = yy1 + pixel_y * -1
        rotate_a_vertice(siza * 2, 0, rota)
        gp_com(1).X = xx1 + pixel_x
        gp_com(1).Y = yy1 + pixel_y * -1
        rotate_a_vertice(siza * 1, 90, rota)
        gp_com(2).X = xx1 + pixel_x
        gp_com(2).Y = yy1 + pixel_y * -1
        ' The triangle is always filled white and outlined in the outer colour; only the following
        ' four-point shape, at 1.5 times the size, uses the inner colour.
        m_gra.FillPolygon(Brushes.White, gp_com)
        m_gra.DrawPolygon(gp_pen, gp_com)
        ReDim gp_com(3)
        rotate_a_vertice(siza * 1.5, 285, rota)
        gp_com(0).X = xx1 + pixel_x
        gp_com(0).Y = yy1 + pixel_y * -1
        rotate_a_vertice(siza * 1.5, 75, rota)
        gp_com(1).X = xx1 + pixel_x
        gp_com(1).Y = yy1 + pixel_y * -1
        rotate_a_vertice(siza * 1.5, 105, rota)
        gp_com(2).X = xx1 + pixel_x
        gp_com(2).Y = yy1 + pixel_y * -1
        rotate_a_vertice(siza * 1.5, 255, rota)
        gp_com(3).X = xx1 + pixel_x
        gp_com(3).Y = yy1 + pixel_y * -1
        m_gra.FillPolygon(gp_brush, gp_com)
        m_gra.DrawPolygon(gp_pen, gp_com)
        xx1 += add_x
        yy1 += add_y
        m_gra.DrawString(taxt, pb_txt_n8, Brushes.Black, xx1, yy1)
    End Sub


    ''' <summary>
    ''' Draws a fixed 16 px square centred on the point, using whatever colour and width gp_pen
    ''' still holds from the previous call.
    ''' </summary>
    Friend Sub draw_picked_marker_square(ByVal txx1 As Double, ByVal tyy1 As Double)
        xx1 = (txx1 - view_xx) / zoom_rrate
        yy1 = (tyy1 - view_yy) / zoom_rrate
        xx1 += screen_width_halff
        yy1 += screen_height_halff
        If xx1 < 0 Then Exit Sub
        If xx1 > mpb.Width Then Exit Sub
        If yy1 < 0 Then Exit Sub
        If yy1 > mpb.Height Then Exit Sub
        nw1 = 16
        nx1 = xx1 - (nw1 / 2)
        ny1 = yy1 - (nw1 / 2)
        m_gra.DrawRectangle(gp_pen, nx1, ny1, nw1, nw1)
    End Sub

    ''' <summary>
    ''' Draws a red 16 px circle, a black 24 px ring and an orange cross. typ 0 with text adds a
    ''' label; typ 1 adds a green 32 px square, typ 2 a dark orange one and typ 3 a dashed dark
    ''' orange one 3 px wide.
    ''' </summary>
    Friend Sub draw_picked_marker_cood_pixelraddd(ByVal txx1 As Double, ByVal tyy1 As Double, ByVal typ As System.Int16, ByVal taxt As String)
        xx1 = (txx1 - view_xx) / zoom_rrate
        yy1 = (tyy1 - view_yy) / zoom_rrate
        xx1 += screen_width_halff
        yy1 += screen_height_halff
        If xx1 < 0 Then Exit Sub
        If xx1 > mpb.Width Then Exit Sub
        If yy1 < 0 Then Exit Sub
        If yy1 > mpb.Height Then Exit Sub
        nx1 = xx1 - 8
        ny1 = yy1 - 8
        nw1 = 16
        gp_pen.Color = System.Drawing.Color.Red
        gp_pen.Width = 2
        m_gra.DrawEllipse(gp_pen, nx1, ny1, nw1, nw1)
        gp_pen.Color = System.Drawing.Color.Black
        ' Moving the corner by 4 px and widening by 8 px keeps the outer ring on the same centre.
        m_gra.DrawEllipse(gp_pen, nx1 - 4, ny1 - 4, nw1 + 8, nw1 + 8)
        gp_pen.Width = 1
        gp_pen.Color = System.Drawing.Color.Orange
        ' The cross passes through the centre (nx1 + 8) and reaches 2 px past the inner circle at
        ' each end.
        m_gra.DrawLine(gp_pen, nx1 - 2, ny1 + 8, nx1 + 18, ny1 + 8)
        m_gra.DrawLine(gp_pen, nx1 + 8, ny1 - 2, nx1 + 8, ny1 + 18)
        gp_pen.Width = 1
        If typ = 0& And taxt <> "" Then
            nx1 = xx1 - 12
            ny1 = yy1 - 12
            nw1 = 24
            gp_brush.Color = System.Drawing.Color.Orange
            m_gra.DrawString(taxt, pb_txt_n8, gp_brush, nx1 + 7, ny1 + 19)
        End If
        If typ = 1& Or typ = 2& Or typ = 3& Then
            gp_pen.Color = System.Drawing.Color.Green
            gp_pen.Width = 2
            nx1 = xx1 - 16
            ny1 = yy1 - 16
            nw1 = 32
            If typ = 2& Or typ = 3& Then
                gp_pen.Color = System.Drawing.Color.DarkOrange
                If typ = 3& Then
                    gp_pen.Width = 3
                    gp_pen.DashStyle = System.Drawing.Drawing2D.DashStyle.Dash
                End If
            End If
            m_gra.DrawRectangle(gp_pen, nx1, ny1, nw1, nw1)
            ' Dash style goes back to solid so that later users of the shared pen don't draw
            ' dashed lines.
            gp_pen.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
        End If

    End Sub


    ''' <summary>
    ''' Draws a blue circle 12 px across, or a red one 8 px across when smallred is set; dubba adds
    ''' a second ring twice the size on the same centre.
    ''' </summary>
    Friend Sub draw_spot_circle(ByVal smallred As Boolean, ByVal dubba As Boolean, ByVal txx1 As Double, ByVal tyy1 As Double)
        xx1 = (txx1 - view_xx) / zoom_rrate
        yy1 = (tyy1 - view_yy) / zoom_rrate
        xx1 += screen_width_halff
        yy1 += screen_height_halff
        If xx1 < 0 Then Exit Sub
        If xx1 > mpb.Width Then Exit Sub
        If yy1 < 0 Then Exit Sub
        If yy1 > mpb.Height Then Exit Sub
        gp_pen.Color = Color.Blue
        sx1 = 6
        sx2 = 12
        If smallred Then
            sx1 = 4
            sx2 = 8
            gp_pen.Color = Color.Red
        End If
        gp_pen.Width = 2
        nx1 = xx1
        ny1 = yy1
        m_gra.DrawEllipse(gp_pen, nx1 - sx1, ny1 - sx1, sx2, sx2)
        If dubba Then m_gra.DrawEllipse(gp_pen, nx1 - (sx1 * 2), ny1 - (sx1 * 2), sx2 * 2, sx2 * 2)
    End Sub

    Friend Sub draw_anno_blob(ByVal iscurr As Boolean, ByVal indc As Integer)
        ' setup_anno_blobb returns a negative value when this blob is not to be drawn, and fills
        ' annon_blob and annon_blob_m otherwise.
        If setup_anno_blobb(indc, iscurr) < 0 Then Exit Sub
        gp_brush.Color = System.Drawing.Color.FromArgb(Annon_export_scr_colrr)
        If iscurr Then gp_brush.Color = System.Drawing.Color.DarkOrange
        m_gra.FillEllipse(gp_brush, annon_blob)
        m_gra.DrawEllipse(System.Drawing.Pens.Green, annon_blob)
        If iscurr Then

            ' The outline colour of the move box depends on map_mode: 9801 gives blue, 9800 and
            ' 9811 give red, and any other mode gives orange. The pen is local and is disposed
            ' after use.
            Dim tx1neww As New System.Drawing.Pen(System.Drawing.Color.Orange, 1)
            If map_mode = 9801 Then tx1neww.Color = System.Drawing.Color.Blue
            If map_mode = 9800 Or map_mode = 9811 Then tx1neww.Color = System.Drawing.Color.Red
            If annon_blob_stat Then
                m_gra.FillRectangle(System.Drawing.Brushes.LightYellow, annon_blob_m)
                m_gra.DrawRectangle(tx1neww, annon_blob_m)
                draw_anno_move_symm(annon_blob_m)
            End If
            tx1neww.Dispose()
        End If
    End Sub

    Private Sub update_crossing_user_circles()
        ' Both user circles need a nonzero diameter and must be picked. The crossing flags are
        ' cleared before the intersection test, so a failed test leaves them False.
        If ucircle_diam(0) = 0 Or Not ucircle_pickedd(0) Then Exit Sub
        If ucircle_diam(1) = 0 Or Not ucircle_pickedd(1) Then Exit Sub
        uxcircle_stat(0) = False
        uxcircle_stat(1) = False
        ' The stored diameters, scaled by map_units_factor, go in as the radius arguments;
        ' calc_circles_cros leaves its two points in xx1/yy1 and xx2/yy2.
        If Not calc_circles_cros(ucircle_x(0), ucircle_y(0), ucircle_diam(0) * map_units_factor, ucircle_x(1), ucircle_y(1), ucircle_diam(1) * map_units_factor) Then Exit Sub
        uxcircle_stat(0) = True
        uxcircle_stat(1) = True
        uxcircle_x(0) = xx1
        uxcircle_y(0) = yy1
        uxcircle_x(1) = xx2
        uxcircle_y(1) = yy2
    End Sub
    ''' <summary>
    ''' Finds where two circles cross by sampling: it walks round the smaller circle in 0.1° steps
    ''' and records each place where a sample changes from outside to inside the larger circle, or
    ''' back. In ic_array, column 0 holds the radius, columns 1–2 the centre and columns 3–4 a found
    ''' point, one row per circle. It returns False for a non-positive radius and for circles that
    ''' don't cross.
    ''' </summary>
    Private Function calc_circles_cros(ByVal c1x As Double, ByVal c1y As Double, ByVal c1r As Double, ByVal c2x As Double, ByVal c2y As Double, ByVal c2r As Double) As Boolean
        Dim ic_array(1, 4) As Double
        Dim loop_ass1 As System.Int16
        Dim low_x_ind, hi_x_ind As System.Int16
        Dim d1, temp_dist, deg_mstep, xtemp, ytemp As Double
        Dim loop_kv1 As System.Byte
        Dim state_ref As System.Byte

        If c1r <= 0 Or c2r <= 0 Then
            Return False
        End If
        ic_array(0, 0) = c1r
        ic_array(0, 1) = c1x
        ic_array(0, 2) = c1y
        ic_array(1, 0) = c2r
        ic_array(1, 1) = c2x
        ic_array(1, 2) = c2y
        low_x_ind = 0
        hi_x_ind = 1
        ' low_x_ind marks the smaller circle, the one that is walked; with equal radii it is row
        ' 0.
        If ic_array(0, 0) > ic_array(1, 0) Then
            low_x_ind = 1
            hi_x_ind = 0
        End If
        loop_kv1 = 0
        deg_mstep = 0
        loop_ass1 = 0
        temp_dist = get_distance_Doublee(ic_array(0, 1), ic_array(0, 2), ic_array(1, 1), ic_array(1, 2))
        ' Containment or separation means no crossing, and touching counts as none. For example,
        ' radii 3 and 5 at distance 1 give 1+3 ≤ 5 (contained), distance 9 ≥ 8 is separate, and
        ' distance 6 goes on to sampling.
        If temp_dist + ic_array(low_x_ind, 0) <= ic_array(hi_x_ind, 0) Then
            loop_kv1 = 1
        Else
            If temp_dist >= ic_array(low_x_ind, 0) + ic_array(hi_x_ind, 0) Then
                loop_kv1 = 1
            End If
        End If
        ' loop_kv1 is reused below as the count of points found, so it must be 0 when the loop
        ' starts.
        If loop_kv1 <> 0 Then Return False
        Do
            ' Converts degrees to radians. The sample point is centre x + sin·r and centre y −
            ' cos·r, so 0° lies at the centre's Y minus the radius and the angle grows toward +X.
            d1 = Math.Sin(deg_mstep * 0.017453292519943295) * ic_array(low_x_ind, 0)
            ytemp = Math.Cos(deg_mstep * 0.017453292519943295) * ic_array(low_x_ind, 0)
            xtemp = ic_array(low_x_ind, 1) + d1
            d1 = ic_array(low_x_ind, 2) - ytemp
            temp_dist = get_distance_Doublee(ic_array(hi_x_ind, 1), ic_array(hi_x_ind, 2), xtemp, d1)
            ' The first sample only records whether it is inside (2) or outside (1), so a change
            ' can be detected from the next step on.
            If state_ref = 0 Then
                If temp_dist <= ic_array(hi_x_ind, 0) Then
                    state_ref = 2
                Else
                    state_ref = 1
                End If
            End If
            ' A change from outside to inside, or from inside to outside, stores the current
            ' sample as a crossing point; the loop stops once two have been stored.
            If state_ref = 1 Then
                If temp_dist <= ic_array(hi_x_ind, 0) Then
                    state_ref = 2
                    ic_array(loop_kv1, 3) = xtemp
                    ic_array(loop_kv1, 4) = d1
                    loop_kv1 += 1
                    If loop_kv1 > 1 Then Exit Do
                End If
            Else
                If state_ref = 2 Then
                    If temp_dist > ic_array(hi_x_ind, 0) Then
                        state_ref = 1
                        ic_array(loop_kv1, 3) = xtemp
                        ic_array(loop_kv1, 4) = d1
                        loop_kv1 += 1
                        If loop_kv1 > 1 Then Exit Do
                    End If
                End If
            End If
            ' 3600 steps cover 0° to 359.9°. A point is accurate to one step of arc, about r ×
            ' 0.00175; for example r = 1000 gives about 1.75 units.
            deg_mstep += 0.1
            loop_ass1 += 1
        Loop While loop_ass1 <= 3599
        xx1 = ic_array(0, 3)
        yy1 = ic_array(0, 4)
        xx2 = ic_array(1, 3)
        yy2 = ic_array(1, 4)
        Return True
    End Function

    ''' <summary>
    ''' drawstak_xyz_1 holds X in row 0 and Y in row 1; Y is negated and the radius is subtracted to
    ''' get the top-left of the pie's bounding square. A pie less than 2 px across is skipped.
    ''' </summary>
    Friend Sub draw_drawstak_pie(ByVal drawstak_indx As Integer, ByVal outer_radiuz As Double, ByVal ang1 As Single, ByVal ang2 As Single)
        xx1 = drawstak_xyz_1(0, drawstak_indx) - outer_radiuz
        yy1 = drawstak_xyz_1(1, drawstak_indx) * -1 - outer_radiuz
        xx1 = (xx1 - view_xx) / zoom_rrate
        yy1 = (yy1 - view_yy) / zoom_rrate
        xx1 += screen_width_halff
        yy1 += screen_height_halff
        xx2 = (outer_radiuz * 2)
        xx2 /= zoom_rrate
        nw1 = xx2
        If nw1 < 2 Then Exit Sub
        nx1 = xx1
        ny1 = yy1
        ' ang2 becomes the sweep and ang1 turns 90° back from the GDI+ zero (3 o'clock). For
        ' example 30 and 120 give a start of 300 and a sweep of 90.
        ang2 -= ang1
        ang1 -= 90
        If ang1 < 0 Then ang1 += 360
        ' A negative sweep wraps round; for example 350 to 10 gives −340, which becomes 20.
        If ang2 < 0 Then ang2 += 360
        Dim hattch As Double
        ' The fill is drawn only while show_hatch is on: process_hatcha returning 0 fills with
        ' gp_brush and 1 fills with hatchBrush. The outline is drawn either way.
        If show_hatch Then
            hattch = process_hatcha(drawstak_indx)
            If hattch = 0 Then m_gra.FillPie(gp_brush, nx1, ny1, nw1, nw1, ang1, ang2)
            If hattch = 1 Then m_gra.FillPie(hatchBrush, nx1, ny1, nw1, nw1, ang1, ang2)
        End If
        m_gra.DrawPie(gp_pen, nx1, ny1, nw1, nw1, ang1, ang2)
    End Sub
    ''' <summary>
    ''' Same placement as the pie, but a square too small to see is drawn at 1 px instead of
    ''' skipped.
    ''' </summary>
    Friend Sub draw_drawstak_square(ByVal drawstak_indx As Integer, ByVal outer_radiuz As Double)
        xx1 = drawstak_xyz_1(0, drawstak_indx) - outer_radiuz
        yy1 = drawstak_xyz_1(1, drawstak_indx) * -1 - outer_radiuz
        xx1 = (xx1 - view_xx) / zoom_rrate
        yy1 = (yy1 - view_yy) / zoom_rrate
        xx1 += screen_width_halff
        yy1 += screen_height_halff
        xx2 = (outer_radiuz * 2)
        xx2 /= zoom_rrate
        nw1 = xx2
        If nw1 < 1 Then nw1 = 1
        nx1 = xx1
        ny1 = yy1
        Dim hattch As Double
        If show_hatch Then
            hattch = process_hatcha(drawstak_indx)
            If hattch = 0 Then m_gra.FillRectangle(gp_brush, nx1, ny1, nw1, nw1)
            If hattch = 1 Then m_gra.FillRectangle(hatchBrush, nx1, ny1, nw1, nw1)
        End If
        m_gra.DrawRectangle(gp_pen, nx1, ny1, nw1, nw1)
    End Sub

    Friend Sub draw_drawstak_circlee(ByVal drawstak_indx As Integer, ByVal outer_radiuz As Double, ByVal inner_radiuz As Double)
        ' A negative inner radius means a plain circle; otherwise a ring is drawn as a single
        ' ellipse with a thick pen.
        If inner_radiuz < 0 Then
            xx1 = drawstak_xyz_1(0, drawstak_indx) - outer_radiuz
            yy1 = drawstak_xyz_1(1, drawstak_indx) * -1 - outer_radiuz
            xx1 = (xx1 - view_xx) / zoom_rrate
            yy1 = (yy1 - view_yy) / zoom_rrate
            xx1 += screen_width_halff
            yy1 += screen_height_halff
            xx2 = (outer_radiuz * 2)
            xx2 /= zoom_rrate
            nw1 = xx2
            If nw1 < 1 Then nw1 = 1
            nx1 = xx1
            ny1 = yy1
            Dim hattch As Double
            If show_hatch Then
                'prefer to fill the circle wif dis
                hattch = process_hatcha(drawstak_indx)
                If hattch = 0 Then m_gra.FillEllipse(gp_brush, nx1, ny1, nw1, nw1)
                If hattch = 1 Then m_gra.FillEllipse(hatchBrush, nx1, ny1, nw1, nw1)
            End If
            m_gra.DrawEllipse(gp_pen, nx1, ny1, nw1, nw1)
        Else
            ' The band width is outer minus inner, and the ellipse moves to the middle of the band
            ' because a GDI+ pen is centred on the path. For example outer 10 and inner 6 give
            ' band 4 and radius 8, and at zoom 2 a 2 px pen and an 8 px diameter. The pen width
            ' stays changed after the call.
            inner_radiuz = outer_radiuz - inner_radiuz
            outer_radiuz -= (inner_radiuz / 2)
            inner_radiuz /= zoom_rrate
            gp_pen.Width = inner_radiuz
            xx1 = drawstak_xyz_1(0, drawstak_indx) - outer_radiuz
            yy1 = drawstak_xyz_1(1, drawstak_indx) * -1 - outer_radiuz
            xx1 = (xx1 - view_xx) / zoom_rrate
            yy1 = (yy1 - view_yy) / zoom_rrate
            xx1 += screen_width_halff
            yy1 += screen_height_halff
            xx2 = (outer_radiuz * 2)
            xx2 /= zoom_rrate
            nw1 = xx2
            If nw1 < 1 Then nw1 = 1
            nx1 = xx1
            ny1 = yy1
            m_gra.DrawEllipse(gp_pen, nx1, ny1, nw1, nw1)
        End If
    End Sub


    Private Sub centre_zoom_map_but_no_displayyy()
        'sets view to center of map and zoom in X&Y directions
        dsp_allz(work_map_x1, work_map_y1, work_map_x2, work_map_y2)
    End Sub

    ''' <summary>
    ''' The zoom is the larger of the world units per pixel in X and Y, so the whole extent fits,
    ''' and the centre is the midpoint. For example a 2000×1000 extent in an 800×600 box gives 2.5
    ''' and 1.67, so 2.5 is used. Only the p-prefixed fields are written.
    ''' </summary>
    Private Sub dsp_allz(ByVal lx1 As Double, ByVal ly1 As Double, ByVal lx2 As Double, ByVal ly2 As Double)
        px1 = lx2 - lx1
        py1 = ly2 - ly1
        px1 /= mpb.Width
        py1 /= mpb.Height
        If px1 > py1 Then
            pzoom_ratee = px1
        Else
            pzoom_ratee = py1
        End If
        pview_y = ly1 + ((ly2 - ly1) / 2)
        pview_x = lx1 + ((lx2 - lx1) / 2)
    End Sub

    Private Sub toggle_gps_menu()
        If gps_menu Then
            gps_menu = False
            close_all_menus_no_upd_menus_or_scrndsp()
        Else
            close_all_menus_no_upd_menus_or_scrndsp()
            gps_menu = True
        End If
        ' Code −1 only updates the button text and the timer; code 0 would switch the GPS off.
        do_gps_menu_disp_and_timerr(-1)
        disp_screens(False, False, True)
    End Sub

    Private Sub map_cms_gps_menu_Click(sender As Object, e As EventArgs) Handles map_cms_gps_menu.Click, Button25.Click
        toggle_gps_menu()
    End Sub

    Private Sub gps_but_Click(sender As Object, e As EventArgs) Handles gps_but.Click
        ' Switching the GPS off closes the COM port, and the timer then stops with the flag.
        gps_enabled = Not gps_enabled
        If Not gps_enabled Then close_com_portt()
        do_gps_menu_disp_and_timerr(-1)
        disp_screens(False, False, True)
    End Sub

    Private Sub gps_timer_Tick(sender As Object, e As EventArgs) Handles gps_timer.Tick
        ' The port object is created on the first tick. A read status of 1 triggers conversion of
        ' the new longitude and latitude, and the icon is plotted only while the GPS is on.
        If comportCLASS Is Nothing Then comportCLASS = New comport
        comportCLASS.READ_COM_PORT()
        If gps_read_statuss = 1 Then os_conversion(Longitude_double, Latitude_doublee, gps_conv_mode, gps_store_modee)
        If gps_enabled Then plot_gps_icon_and_position(True, True)
    End Sub

    Private Sub Button23_Click(sender As Object, e As EventArgs) Handles Button23.Click
        Dim gpf As New gps
        ' The settings dialog is modal, so preferences are saved only after it closes, and the
        ' menu is then refreshed.
        gpf.ShowDialog()
        save_prefz()
        do_gps_menu_disp_and_timerr(-1)
        disp_screens(False, False, True)
    End Sub

    Private Sub Label16_Click(sender As Object, e As EventArgs) Handles Label16.Click
        helpme("gps_menu")
    End Sub

    Private Sub Button26_Click(sender As Object, e As EventArgs) Handles Button26.Click
        map_mode = 8000
        inc_modarr = False
        disp_screens(False, False, True)
    End Sub

    Private Sub Button24_Click(sender As Object, e As EventArgs) Handles Button24.Click
        ' Clears the GPS pick flag and refreshes the menu and the screen.
        ugps_picked = False
        do_gps_menu_disp_and_timerr(-1)
        disp_screens(False, False, True)
    End Sub

    ''' <summary>
    ''' Plot as GPS: the current GPS position is taken as the pick point, as if the map had been
    ''' clicked there with the pointer locked to it.
    ''' </summary>
    Private Sub mbar_gps_but_Click(sender As Object, e As EventArgs) Handles mbar_gps_but.Click, mbar2_gps_but.Click
        ' Both the read-status check and the position checks must pass before a pick is made.
        If chk_gps_read_status_with_massage() = False Then Exit Sub
        If do_gps_poz_checks() = False Then Exit Sub
        ' Lock type 999 with no layer, Z or diameter, and the raw GPS position chosen by
        ' gps_store_modee; Y is negated to match the map's screen-down convention.
        mouse_lock_typar = 999
        mouse_lock_true_zz = 0
        mouse_lock_diar = 0
        mouse_lock_laya_index = -1
        If gps_store_modee = 0 Then
            mouse_lock_true_x = gps_raw_longitude_or_easting_BP
            mouse_lock_true_y = gps_raw_latitude_or_northing_BP * -1
        Else
            mouse_lock_true_x = gps_raw_longitude_or_eastingg
            mouse_lock_true_y = gps_raw_latitude_or_northing * -1
        End If
        ' A left mouse-up at the screen centre is passed to the normal pick handler, and the lock
        ' is reset straight after so that later real clicks are not locked.
        pb_main_MouseUp(mpb, New MouseEventArgs(MouseButtons.Left, 1, CInt(screen_width_halff), CInt(screen_height_halff), 0))
        mouse_lock_typar = 0
    End Sub

    ''' <summary>
    ''' Code 0 (program reset) switches the GPS off. The GPS button shows the state and the timer
    ''' reads the GPS only while it is on.
    ''' </summary>
    Friend Sub do_gps_menu_disp_and_timerr(ByVal kode As Integer)
        If kode = 0 Then gps_enabled = False : close_com_portt()
        If gps_enabled Then gps_but.Text = "GPS OFF" Else gps_but.Text = "GPS ON"
        gps_timer.Enabled = gps_enabled
    End Sub

End Class
