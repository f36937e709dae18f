' Draws the map's screen overlays onto the shared m_gra surface: the grid, map-error, build-alert
' and GPS banners, annotations, user circles and a radial measuring gauge. It also turns GPS
' readings into OS or UTM coordinates and base-point-relative map positions, and picks a pen and
' brush for each drawstak entry from its own settings and its layer's settings.
' build_global_stakkyy fills the shared sort arrays with layer-matched circle or canopy entries
' and then hands them to the merge routines. loadup_pa_offsetz fills xya_plot_array with angle and
' point samples. gp_pen, gp_brush, tp and the banner rectangles are shared fields, so each method
' sets the pen colour, width and dash style it needs before drawing.
Imports System.Drawing.Drawing2D
Imports System.Math
Imports System.IO
Imports System.Drawing.Printing
Partial Friend Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub dspar_end()


    End Sub
    ''' <summary>
    ''' Draws a pink 100x22 banner holding grid_mess at the top-left corner, and does nothing when
    ''' the message is empty.
    ''' </summary>
    Private Sub dsp_grid_message()

        If grid_mess = "" Then Exit Sub

        warning_rect.Y = 0
        warning_rect.X = 0
        ' When the zoom window is showing, the banner moves right past the zoom target rectangle,
        ' with a 2-pixel gap, so the two do not overlap.
        If zoom_windoww Then warning_rect.X = zoom_targ_rectt.Width + 2
        warning_rect.Width = 100
        warning_rect.Height = 22

        m_gra.FillRectangle(Brushes.Pink, warning_rect)
        ' The outline is drawn one pixel larger than the filled area in each direction, the same
        ' as the other banners in this file.
        m_gra.DrawRectangle(Pens.Black, warning_rect.X, warning_rect.Y, warning_rect.Width + 1, warning_rect.Height + 1)
        m_gra.DrawString(grid_mess, pb_txt10, Brushes.Black, warning_rect.X + 5, warning_rect.Y + 3)

    End Sub
    ''' <summary>
    ''' Draws one annotation. The current one is drawn in dark orange and the others in the export
    ''' colour. The box uses whatever pen width gp_pen already has; only the leader line is forced
    ''' to width 1.
    ''' </summary>
    Private Sub do_anno_gfxx(indy As Integer, as_current As Boolean)

        If as_current Then
            gp_pen.Color = Color.DarkOrange
        Else
            gp_pen.Color = Color.FromArgb(Annon_export_scr_colrr)
        End If

        setup_anno_rectss(indy)
        ' The box is drawn only when anno_statc is not negative, while the leader and blob depend
        ' only on the hide flag.
        If anno_statc >= 0 Then draw_anno_rect(as_current, True, gp_pen, indy)
        If annotation_hide_leader(indy) = False Then
            gp_pen.Width = 1

            ' Y values are negated before they go to the draw helpers, as in every other drawing
            ' call in this file.
            draw_lineae(gp_pen, annotation_targ_xx(indy), annotation_targ_y(indy) * -1, annotation_box_line_xx(indy), annotation_box_line_y(indy) * -1)
            draw_anno_blob(as_current, indy)
        End If

    End Sub
    ''' <summary>
    ''' Mode 0 keeps the inputs as they are, mode 1 converts WGS84 to OS grid, and mode 2 converts
    ''' to UTM, all through dxf_form's shared easting and northing fields. Any other mode leaves the
    ''' raw values from the previous call unchanged.
    ''' </summary>
    Friend Sub os_conversion(easty As Double, northy As Double, IMP_gps_conv_mode As Short, IMP_gps_store_mode As Short)

        If IMP_gps_conv_mode = 0 Then
            gps_raw_longitude_or_eastingg = easty
            gps_raw_latitude_or_northing = northy

        End If


        If IMP_gps_conv_mode = 1 Then
            dxf_form.conv_wgs84_to_osg(easty, northy, 0)
            ' Conv_to_OS receives dxf_form's own easting and northing as they stand after the
            ' WGS84 step, so the two calls must run in this order.
            dxf_form.Conv_to_OS(dxf_form.easting, dxf_form.northing)
            gps_raw_longitude_or_eastingg = dxf_form.easting
            gps_raw_latitude_or_northing = dxf_form.northing
            gps_OSnorthing = dxf_form.northing
            gps_OSeasting = dxf_form.easting
        End If

        If IMP_gps_conv_mode = 2 Then
            dxf_form.Conv_to_UTM(easty, northy)
            gps_raw_longitude_or_eastingg = dxf_form.easting

            gps_raw_latitude_or_northing = dxf_form.northing
            gps_UTMzoner = dxf_form.zoner
            gps_UTMnorthing = dxf_form.northing
            gps_UTMeasting = dxf_form.easting
        End If

        ' In store mode 0, once a base point has been picked, the offset from the base easting and
        ' northing is scaled into map units and added to the base point's map position. Example:
        ' raw easting 1000.5, base 1000, base x 50, factor 10 gives 50 + 0.5*10 = 55.
        If IMP_gps_store_mode = 0 Then
            If ugps_picked = True Then
                xx1 = gps_raw_longitude_or_eastingg - ugps_en(0)
                yy1 = gps_raw_latitude_or_northing - ugps_en(1)
                gps_raw_longitude_or_easting_BP = ugps_xy(0) + xx1 * map_units_factor
                gps_raw_latitude_or_northing_BP = ugps_xy(1) + yy1 * map_units_factor
            End If
        End If


    End Sub

    ''' <summary>
    ''' Composites the current-layer bitmap c_bitt onto m_bit through m_gra. It does nothing unless
    ''' all three objects exist and c_bit_flag is set.
    ''' </summary>
    Private Sub copy_cbit_to_mbit(do_tranparent_white As Boolean)
        ' Any drawing error jumps to the end, so the composite may be left partly drawn without
        ' any report.
        On Error GoTo L0

        If m_bit Is Nothing Then Exit Sub
        If m_gra Is Nothing Then Exit Sub
        If c_bitt Is Nothing Then Exit Sub
        If c_bit_flag = False Then Exit Sub

        If do_tranparent_white Then

            CCTM_imageRectangle = New Rectangle(0, 0, c_bitt.Width, c_bitt.Height)
            ' The previous ImageAttributes is disposed before a new one replaces it, so repeated
            ' calls do not build up GDI+ objects.
            If CCTM_mImageAttributes IsNot Nothing Then CCTM_mImageAttributes.Dispose()
            CCTM_mImageAttributes = New Imaging.ImageAttributes

            ' The low and high key colours are the same, so only that one colour becomes
            ' transparent: black on a black background, white otherwise. Layer pixels of the
            ' background colour then let m_bit show through.
            If use_black_bggg Then
                CCTM_mImageAttributes.SetColorKey(Color.FromArgb(0, 0, 0, 0), Color.FromArgb(0, 0, 0, 0))
            Else
                CCTM_mImageAttributes.SetColorKey(Color.FromArgb(0, 255, 255, 255), Color.FromArgb(0, 255, 255, 255))
            End If

            'Draw current layer
            m_gra.DrawImage(c_bitt, CCTM_imageRectangle, 0, 0, c_bitt.Width, c_bitt.Height, GraphicsUnit.Pixel, CCTM_mImageAttributes)




        Else
            m_gra.DrawImage(c_bitt, 0, 0)
        End If
L0:
    End Sub

    ''' <summary>
    ''' Stacks up to two banners at the top-left: an orange map-error banner when
    ''' global_warningzz(0) is non-zero, and below it a yellow build alert.
    ''' </summary>
    Private Sub do_warnings()

        ' drawstak_rect.Y is reset on every call before any early exit. This puts the build alert
        ' at 0 when no error banner is shown and at 23, just under the 22-high error banner, when
        ' one is.
        drawstak_rect.Y = 0
        If global_warningzz(0) <> 0 Then

            warning_rect.Y = 0
            warning_rect.X = 0


            warning_rect.Width = 230
            warning_rect.Height = 22

            m_gra.FillRectangle(Brushes.Orange, warning_rect)
            m_gra.DrawRectangle(Pens.Black, warning_rect.X, warning_rect.Y, warning_rect.Width + 1, warning_rect.Height + 1)
            m_gra.DrawString("MAP Error - Click for Details", pb_txt10, Brushes.Black, warning_rect.X + 5, warning_rect.Y + 3)

            drawstak_rect.Y = 23

        End If

        ' The build alert is skipped when it is hidden or when drawstak_warning is zero or
        ' negative. The error banner above has already been drawn by then.
        If hide_BUILDerror Then Exit Sub
        If drawstak_warning <= 0 Then Exit Sub

        drawstak_rect.X = 0

        drawstak_rect.Width = 230
        drawstak_rect.Height = 22
        m_gra.FillRectangle(Brushes.Yellow, drawstak_rect)

        m_gra.DrawRectangle(Pens.Black, drawstak_rect.X, drawstak_rect.Y, drawstak_rect.Width + 1, drawstak_rect.Height + 1)

        m_gra.DrawString("Map Build Alert - Click for Details", pb_txt10, Brushes.Black, drawstak_rect.X + 5, drawstak_rect.Y + 3)

    End Sub
    ''' <summary>
    ''' Builds the map-error text in the shared tp string. global_warningzz(0) names the failing
    ''' function (1 canopy merge, 2 circle merge, 3 outline), global_warningzz(2) names the kind of
    ''' failure, and global_warningzz(1) gives the missed-canopy count used with kind 2.
    ''' </summary>
    Private Sub do_map_errorr()
        tp = ""

        If global_warningzz(0) = 1 Then
            tp = tp & "A Canopy Merge Function error has occurred." & nl & nl
        End If

        If global_warningzz(0) = 2 Then
            tp = tp & "A Circle Merge Function error has occurred." & nl & nl
        End If

        If global_warningzz(0) = 3 Then
            tp = tp & "An Outline Function error has occurred." & nl & nl
        End If

        If global_warningzz(2) = 1 Then
            tp = tp & "The function has locked up into a never ending loop!" & nl & nl
        End If

        If global_warningzz(2) = 3 Then
            tp = tp & "The function has encountered a problem." & nl & nl
        End If

        If global_warningzz(2) = 2 Then
            tp = tp & "The function has encountered problems resulting in " & global_warningzz(1) & "Missed Canopies." & nl & nl
        End If

        ' The contact and workaround lines are always added, even when no code matched any of the
        ' cases above.
        tp = tp & "Please contact the vendor and attach a copy of your database file so the error can be fixed." & nl & nl
        tp = tp & "In the meantime it may be best to disable this function in the map settings." & nl & nl

        do_msgboz(tp, "", 1, "")


    End Sub
    ''' <summary>
    ''' Shows the fixed build-time advice. It uses the shared tp string, so any earlier contents of
    ''' tp are lost.
    ''' </summary>
    Private Sub do_build_errorr()
        tp = ""
        tp = tp & "The graphics build time process is excessive and may make the map difficult to use on tablets." & nl & nl
        tp = tp & "Disable 'Circle Merge' and 'Canopy Merge' functions to improve performance." & nl & nl

        do_msgboz(tp, "", 0, "")


    End Sub

    ''' <summary>
    ''' Draws a 220x22 GPS banner at the top-right, only when GPS is enabled. The first case that
    ''' applies wins: no base point picked in store mode 0 (orange), COM status -2 (red), status 1
    ''' with a live fix (green), otherwise waiting (yellow).
    ''' </summary>
    Private Sub draw_gps_message_box()


        If gps_enabled = False Then Exit Sub


        zoom_gps_rect.Y = 0
        zoom_gps_rect.X = mpb.Width - 220


        zoom_gps_rect.Width = 220
        zoom_gps_rect.Height = 22

        gp_pen.Color = Color.Black

        gp_pen.Width = 1
        tp = ""

        If (gps_store_modee = 0) And (ugps_picked = False) Then
            gp_brush.Color = Color.Orange
            do_shaft("GPS:  Pick Basepoint")
        Else
            If gps_read_statuss = -2 Then
                gp_brush.Color = Color.Red
                do_shaft("GPS:  Click to check COM settings")
            Else


                If gps_read_statuss = 1 Then
                    gp_brush.Color = Color.LightGreen
                    ' Longitude and latitude are rounded to 4 decimals for display only; the
                    ' stored doubles are not changed.
                    do_shaft(" Long: " & Round(Longitude_double, 4) & "  Lat: " & Round(Latitude_doublee, 4))

                    gp_brush.Color = Color.LightGreen
                    ' The satellite box is green for 9 or more satellites, yellow for 5 to 8 and
                    ' red for fewer than 5. For example, 7 satellites gives yellow, because the
                    ' second test overrides green and the third does not apply.
                    If satellites < 9 Then gp_brush.Color = Color.Yellow
                    If satellites < 5 Then gp_brush.Color = Color.Red

                    ' The 30-pixel satellite box covers the right end of the banner that was just
                    ' drawn, so long coordinate text can be hidden under it.
                    sx1 = zoom_gps_rect.X + zoom_gps_rect.Width - 30

                    m_gra.FillRectangle(gp_brush, sx1, zoom_gps_rect.Y, 30, zoom_gps_rect.Height)
                    m_gra.DrawRectangle(gp_pen, sx1, zoom_gps_rect.Y, 30, zoom_gps_rect.Height)

                    m_gra.DrawString(Trim(satellites.ToString), pb_txt10, Brushes.Black, sx1 + 3, zoom_gps_rect.Y + 3)
                Else
                    gp_brush.Color = Color.Yellow
                    do_shaft("GPS:  Waiting for data ....")
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Fills and outlines zoom_gps_rect with the current gp_brush and gp_pen, then writes the text.
    ''' Callers must set the brush colour and place the rectangle first.
    ''' </summary>
    Private Sub do_shaft(vu As String)
        m_gra.FillRectangle(gp_brush, zoom_gps_rect)
        m_gra.DrawRectangle(gp_pen, zoom_gps_rect.X, zoom_gps_rect.Y, zoom_gps_rect.Width, zoom_gps_rect.Height)
        m_gra.DrawString(vu, pb_txt10, Brushes.Black, zoom_gps_rect.X + 2, zoom_gps_rect.Y + 3)

    End Sub
    ''' <summary>
    ''' Draws up to two small magenta marker circles, each of size 0.4 map units, at the user's
    ''' cross positions whose status flag is set.
    ''' </summary>
    Private Sub do_user_xcircles()

        If uxcircle_stat(0) = True Then
            gp_pen.Color = Color.DarkMagenta
            gp_pen.Width = 1
            draw_circle(False, uxcircle_x(0), uxcircle_y(0) * -1, 0.4 * map_units_factor, 0, 0)
        End If

        If uxcircle_stat(1) = True Then
            gp_pen.Color = Color.DarkMagenta
            gp_pen.Width = 1
            draw_circle(False, uxcircle_x(1), uxcircle_y(1) * -1, 0.4 * map_units_factor, 0, 0)
        End If

    End Sub
    ''' <summary>
    ''' Draws user circle fig as a dashed outline, width 2, in colour kol. It is skipped when the
    ''' diameter is zero or no position has been picked.
    ''' </summary>
    Private Sub do_user_circle(fig As Short, kol As Color)

        If ucircle_diam(fig) = 0 Then Exit Sub
        If ucircle_pickedd(fig) = False Then Exit Sub

        gp_pen.Color = kol
        gp_brush.Color = kol

        gp_pen.Width = 2
        gp_pen.DashStyle = Drawing2D.DashStyle.Dash
        ' The centre marker and the diameter label are added only when draw_circle returns more
        ' than 8.
        If draw_circle(False, ucircle_x(fig), ucircle_y(fig) * -1, ucircle_diam(fig) * map_units_factor, 0, 0) > 8 Then

            draw_circle(False, ucircle_x(fig), ucircle_y(fig) * -1, 0.4 * map_units_factor, 0, 0)
            draw_text(ucircle_diam(fig), pb_txt8, ucircle_x(fig), ucircle_y(fig) * -1, True)

        End If
        ' The dash style is put back to solid because gp_pen is shared with every later drawing
        ' call.
        gp_pen.DashStyle = Drawing2D.DashStyle.Solid

    End Sub
    ''' <summary>
    ''' Draws 20 concentric circles at 1 to 20 map units around the given point. Every fifth one (5,
    ''' 10, 15, 20) is solid red and labelled on both sides; the others are dashed plum.
    ''' </summary>
    Private Sub do_radial_measurer(asex As Double, asay As Double)
        Dim measure_intervl As Integer

        Dim fk As Integer



        measure_intervl = 0
        gp_pen.Color = Color.Red
        gp_pen.Width = 1
        gp_pen.DashStyle = Drawing2D.DashStyle.Dash

        ' The colour and dash are reset at the top of each pass, so the red dashed setup above is
        ' always overwritten before the first circle.
        For fk = 1 To 20

            gp_pen.Color = Color.Plum
            gp_pen.DashStyle = Drawing2D.DashStyle.Dash
            measure_intervl = measure_intervl + 1
            ' measure_intervl counts from 1 to 5 and then wraps to 0, which picks out radii 5, 10,
            ' 15 and 20.
            If measure_intervl = 5 Then
                measure_intervl = 0
                gp_pen.Color = Color.Red
                gp_pen.DashStyle = Drawing2D.DashStyle.Solid
                px2 = fk * map_units_factor
                draw_text(fk & "m", pb_txt_n8, asex + px2, asay * -1, False)
                draw_text(fk & "m", pb_txt_n8, asex - px2, asay * -1, False)

            End If

            draw_circle(False, asex, asay * -1, fk * map_units_factor, 0, 0)

        Next
        ' The horizontal arms, 20 units out each way, use the pen as the last pass left it. That
        ' pass is radius 20, so they are solid red.
        px2 = 20 * map_units_factor

        draw_lineae(gp_pen, asex, asay * -1, asex + px2, asay * -1)
        draw_lineae(gp_pen, asex, asay * -1, asex - px2, asay * -1)

    End Sub
    ''' <summary>
    ''' For each enabled map setting with function 15 (circle merge) or 20 (canopy merge), gathers
    ''' the drawstak entries of type 1 or type 16 whose layer matches any of the setting's eight
    ''' layer-name slots, ignoring case. It loads them into the shared sort arrays and runs the
    ''' matching merge. Returns True if any merge ran.
    ''' </summary>
    Friend Function build_global_stakkyy() As Boolean
        If unpack_mapsett_k_count = 0 Then Return False
        Dim ui As Integer
        ' This local Integer hides the shared string tp inside this function.
        Dim tp As Integer
        Dim gw As Boolean
        Dim do_q As Boolean
        do_q = False
        For ui = 0 To unpack_mapsett_k_count - 1

            If unpack_mapsett_k_on(ui) Then

                If unpack_mapsett_k_functt(ui) = 15 Then


                    ReDim sort_array_byte(5)
                    ReDim sort_array_Ssing(5)
                    ReDim sort_array_Msingg(3, 0)
                    ReDim sort_array_Psing(3, 0)
                    ReDim sort_xy_array(1, 5)

                    ' For circle merge the counter starts at 1, so slot 0 stays unused. The test
                    ' further down therefore needs only one match, since the counter then reaches
                    ' 2.
                    sort_array_counter = 1

                    For tp = 0 To drawstak_count - 1
                        If drawstak_type(tp) = 1 Then

                            gw = False

                            If unpack_mapsett_k_diamak(0, ui).ToUpper = drawstak_layer(tp).ToUpper Then gw = True
                            If unpack_mapsett_k_diamak(1, ui).ToUpper = drawstak_layer(tp).ToUpper Then gw = True
                            If unpack_mapsett_k_diamak(2, ui).ToUpper = drawstak_layer(tp).ToUpper Then gw = True
                            If unpack_mapsett_k_diamak(3, ui).ToUpper = drawstak_layer(tp).ToUpper Then gw = True
                            If unpack_mapsett_k_diamak(4, ui).ToUpper = drawstak_layer(tp).ToUpper Then gw = True
                            If unpack_mapsett_k_diamak(5, ui).ToUpper = drawstak_layer(tp).ToUpper Then gw = True
                            If unpack_mapsett_k_diamak(6, ui).ToUpper = drawstak_layer(tp).ToUpper Then gw = True
                            If unpack_mapsett_k_diamak(7, ui).ToUpper = drawstak_layer(tp).ToUpper Then gw = True

                            If gw = True Then

                                ' The arrays grow by 100 once the upper bound is no longer greater
                                ' than counter + 2. Example: the upper bound starts at 5; at
                                ' counter 3, 5 > 5 fails, so the arrays grow to 103.
                                If sort_array_byte.GetUpperBound(0) > sort_array_counter + 2 Then

                                Else
                                    ReDim Preserve sort_array_byte(sort_array_counter + 100)
                                    ReDim Preserve sort_array_Ssing(sort_array_counter + 100)
                                    ReDim Preserve sort_xy_array(1, sort_array_counter + 100)
                                End If

                                sort_xy_array(0, sort_array_counter) = drawstak_xyz_1(0, tp)
                                sort_xy_array(1, sort_array_counter) = drawstak_xyz_1(1, tp)
                                sort_array_byte(sort_array_counter) = 1
                                ' The radius is half of diameter 0 when that is set, otherwise
                                ' diameter 1 is used as it stands. Both are scaled to map units;
                                ' for example, diameter 4 with factor 10 gives 20.
                                If drawstak_diam(0, tp) <> 0 Then
                                    sort_array_Ssing(sort_array_counter) = drawstak_diam(0, tp) / 2 * map_units_factor
                                Else
                                    sort_array_Ssing(sort_array_counter) = drawstak_diam(1, tp) * map_units_factor
                                End If

                                sort_array_counter = sort_array_counter + 1

                            End If

                        End If
                    Next

                    ' Settings that matched nothing skip the merge but still go on to the
                    ' function-20 check below.
                    If sort_array_counter < 2 Then Continue For


                    do_global_circle_mergey(15, ui, -1, False)
                    do_q = True
                End If
                If unpack_mapsett_k_functt(ui) = 20 Then

                    ReDim sort_array_Psing(3, 5)
                    ReDim sort_array_Msingg(3, 5)
                    ReDim sort_array_byte(5)
                    ReDim sort_array_Ssing(5)
                    ReDim sort_xy_array(1, 5)

                    ' For canopy merge the counter starts at 0, so at least two matching entries
                    ' are needed before the merge runs.
                    sort_array_counter = 0
                    For tp = 0 To drawstak_count - 1
                        If drawstak_type(tp) = 16 Then

                            gw = False

                            If unpack_mapsett_k_diamak(0, ui).ToUpper = drawstak_layer(tp).ToUpper Then gw = True
                            If unpack_mapsett_k_diamak(1, ui).ToUpper = drawstak_layer(tp).ToUpper Then gw = True
                            If unpack_mapsett_k_diamak(2, ui).ToUpper = drawstak_layer(tp).ToUpper Then gw = True
                            If unpack_mapsett_k_diamak(3, ui).ToUpper = drawstak_layer(tp).ToUpper Then gw = True
                            If unpack_mapsett_k_diamak(4, ui).ToUpper = drawstak_layer(tp).ToUpper Then gw = True
                            If unpack_mapsett_k_diamak(5, ui).ToUpper = drawstak_layer(tp).ToUpper Then gw = True
                            If unpack_mapsett_k_diamak(6, ui).ToUpper = drawstak_layer(tp).ToUpper Then gw = True
                            If unpack_mapsett_k_diamak(7, ui).ToUpper = drawstak_layer(tp).ToUpper Then gw = True

                            If gw = True Then

                                If sort_array_byte.GetUpperBound(0) > sort_array_counter + 2 Then
                                Else

                                    ReDim Preserve sort_array_byte(sort_array_counter + 100)
                                    ReDim Preserve sort_array_Psing(3, sort_array_counter + 100)
                                    ReDim Preserve sort_array_Msingg(3, sort_array_counter + 100)

                                    ReDim Preserve sort_xy_array(1, sort_array_counter + 100)
                                    ReDim Preserve sort_array_Ssing(sort_array_counter + 100)
                                End If
                                sort_xy_array(0, sort_array_counter) = drawstak_xyz_1(0, tp)
                                sort_xy_array(1, sort_array_counter) = drawstak_xyz_1(1, tp)
                                sort_array_byte(sort_array_counter) = 1
                                ' All four diameters of the canopy entry are kept, scaled to map
                                ' units, in sort_array_Msingg for the rotating canopy merge.
                                sort_array_Msingg(0, sort_array_counter) = drawstak_diam(0, tp) * map_units_factor
                                sort_array_Msingg(1, sort_array_counter) = drawstak_diam(1, tp) * map_units_factor
                                sort_array_Msingg(2, sort_array_counter) = drawstak_diam(2, tp) * map_units_factor
                                sort_array_Msingg(3, sort_array_counter) = drawstak_diam(3, tp) * map_units_factor

                                sort_array_counter = sort_array_counter + 1

                            End If
                        End If
                    Next

                    If sort_array_counter < 2 Then Continue For

                    do_q = True
                    do_global_CANOPY_mergeyy_ROTATe(ui, -1, False)

                End If

            End If
        Next


        Return do_q

    End Function

    ''' <summary>
    ''' Index of a layer in unpack_mapsett_layer_name, ignoring case; not_found when absent.
    ''' </summary>
    Friend Function get_layer_index_from_name(ByVal lname As String, ByVal not_found As Integer) As Integer
        For i As Integer = 0 To unpack_mapsett_layer_count - 1
            If unpack_mapsett_layer_name(i).ToUpper = lname.ToUpper Then Return i
        Next
        Return not_found
    End Function

    ''' <summary>
    ''' Sets gp_pen and gp_brush for drawstak entry kbint. The entry's own colour wins unless it is
    ''' empty or "USE LAYER COLOUR"; otherwise the layer's colour is used. Colour names that cannot
    ''' be resolved fall back to -16777216, which is opaque black as ARGB.
    ''' </summary>
    Friend Sub set_drawstak_layer_linetype_colours(kbint As Integer)
        gp_pen.Width = 1
        gp_pen.DashStyle = Drawing2D.DashStyle.Solid

        layindex = get_layer_index_from_name(drawstak_layer(kbint), -1)

        ' An entry whose layer is not found gets a plain black solid pen of width 1 (light grey on
        ' a black background), and none of its other settings are applied.
        If layindex < 0 Then
            gp_pen.Color = Color.Black
            If use_black_bggg Then gp_pen.Color = set_bg_pen_brush_colour(gp_pen.Color)

            gp_brush.Color = gp_pen.Color
            Exit Sub

        Else
            SDL_rex = ""
            If drawstak_colour(kbint) <> "" Then
                If drawstak_colour(kbint).ToUpper <> "USE LAYER COLOUR" Then
                    SDL_irex = get_colour_indexx(drawstak_colour(kbint))

                    If SDL_irex >= 0 Then
                        SDL_rex = unpack_colour_k_col(SDL_irex)
                    Else
                        SDL_rex = "-16777216"

                    End If

                    gp_pen.Color = Color.FromArgb(Val(SDL_rex))
                End If
            End If

            ' SDL_rex is still empty only when the entry gave no usable colour of its own, so the
            ' layer colour is looked up only then.
            If SDL_rex = "" Then


                SDL_irex = get_colour_indexx(unpack_mapsett_layer_color_name(layindex))

                If SDL_irex >= 0 Then
                    SDL_rex = unpack_colour_k_col(SDL_irex)
                Else
                    SDL_rex = "-16777216"

                End If

                gp_pen.Color = Color.FromArgb(Val(SDL_rex))

            End If

            'pen width and style

            If drawstak_widx(kbint) <> "" Then
                ' A width that is empty, zero or not numeric keeps width 1. Otherwise it is scaled
                ' by map_units_factor / zoom_rrate; for example, "0.5" with factor 10 at zoom 2
                ' gives 2.5.
                If Val(drawstak_widx(kbint)) <> 0 Then
                    gp_pen.Width = drawstak_widx(kbint) * map_units_factor / zoom_rrate

                End If
            End If


            ' Any line type other than "continuous" (ignoring case) is drawn with a plain dash,
            ' whatever its pattern.
            If unpack_mapsett_layer_lt(layindex) <> "" Then
                If unpack_mapsett_layer_lt(layindex).ToLower <> "continuous" Then
                    gp_pen.DashStyle = Drawing2D.DashStyle.Dash
                End If
            End If


        End If

        If use_black_bggg Then gp_pen.Color = set_bg_pen_brush_colour(gp_pen.Color)

        gp_brush.Color = gp_pen.Color

    End Sub
    ''' <summary>
    ''' Swaps black for light grey so lines stay visible on a black background. The second test is
    ''' needed because .NET Color equality also compares known-colour identity, so a black made with
    ''' FromArgb does not equal Color.Black.
    ''' </summary>
    Private Function set_bg_pen_brush_colour(colr As Color) As Color
        If colr = Color.Black Then colr = Color.LightGray
        If colr.ToArgb = -16777216 Then colr = Color.LightGray


        Return colr

    End Function
    ''' <summary>
    ''' Fills xya_plot_array with points swept from start_anga through the clockwise-wrapped span to
    ''' end_anga, in steps of 360/sidez degrees. Each row holds the angle and the pixel_x and
    ''' pixel_y that get_xy_dub sets for that angle.
    ''' </summary>
    Friend Sub loadup_pa_offsetz(nor As Double, sut As Double, eat As Double, wst As Double, sidez As Integer, start_anga As Integer, end_anga As Integer, zero_lines As Boolean, clip_val As Double)

        Dim ck As Integer
        Dim lop As Integer

        xya_plot_array_count = 0
        ' The span wraps past 360. Example: start 350, end 30 gives 30 - 350 = -320, plus 360 =
        ' 40.
        end_anga = end_anga - start_anga
        If end_anga < 0 Then end_anga = end_anga + 360

        ' The step is 360/sidez stored as an Integer, so it is rounded; 8 sides gives 45.
        lop = 360 / sidez

        chk_array("xya_redim", end_anga, -1, True)

        ' clip_val limits the magnitude of x to clip_val map units on either side of zero; a value
        ' of 0 turns clipping off.
        clip_val = clip_val * map_units_factor

        ' With zero_lines, an origin row with angle 0 is put first.
        If zero_lines Then
            xya_plot_array(0, xya_plot_array_count) = 0
            xya_plot_array(1, xya_plot_array_count) = 0
            xya_plot_array(2, xya_plot_array_count) = 0
            xya_plot_array_count = xya_plot_array_count + 1

        End If

        ck = 0
        Do

            ' The last step is clamped to the end of the span, so the end angle is always
            ' included. In the 350-to-30 example with step 45, the points are at 350 and 390.
            ' Stored angles are not normalised back into the 0–360 range.
            If ck > end_anga Then ck = end_anga
            get_xy_dub(ck + start_anga, nor, sut, eat, wst)
            xya_plot_array(0, xya_plot_array_count) = ck + start_anga
            If Not (clip_val = 0) Then
                If pixel_x < 0 Then
                    If pixel_x < clip_val * -1 Then
                        pixel_x = clip_val * -1
                    End If
                Else
                    If pixel_x > clip_val Then
                        pixel_x = clip_val
                    End If
                End If
            End If

            xya_plot_array(1, xya_plot_array_count) = pixel_x
            xya_plot_array(2, xya_plot_array_count) = pixel_y
            xya_plot_array_count = xya_plot_array_count + 1

            ' A zero span produces one point at start_anga and then exits here.
            If ck = end_anga Then Exit Sub
            ck = ck + lop
        Loop

    End Sub
End Class
