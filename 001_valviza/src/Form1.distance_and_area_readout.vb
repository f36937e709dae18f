' Draws map measurement readouts on Form1 and resets shared selection state held in main_modw
' (blips, user circles, GPS pick, current vertex). The drawing methods share main_modw.gp_pen,
' setting its colour, width and dash style before drawing and putting dashing back to solid
' afterwards. Results go through the scratch fields xx1, yy1 and tp in main_modw, so each call
' overwrites what the previous one left there.
Imports System.Math

Partial Friend Class Form1
    Inherits System.Windows.Forms.Form


    Private Sub reset_blipss()
        Dim ih As Int16
        For ih = 0 To 3
            main_modw.blip_statuss(ih) = False
        Next
    End Sub
    Private Function mio() As Boolean

        ' True only when got_map_xx/yy lies within mouse_move_inccc of xx1/yy1 on both axes, edges
        ' included; with xx1 = 10 and an increment of 2, x from 8 to 12 passes.
        If main_modw.got_map_xx < main_modw.xx1 - mouse_move_inccc Then Return False
        If main_modw.got_map_xx > main_modw.xx1 + mouse_move_inccc Then Return False
        If main_modw.got_map_yy < main_modw.yy1 - mouse_move_inccc Then Return False
        If main_modw.got_map_yy > main_modw.yy1 + mouse_move_inccc Then Return False
        Return True

    End Function
    Private Sub dsp_empty_mag_frame()
        main_modw.gp_pen.Color = Color.Black
        main_modw.gp_pen.Width = 1
        m_gra.FillRectangle(Brushes.White, zoom_targ_rectt)
        m_gra.DrawRectangle(main_modw.gp_pen, 0, 0, zoom_targ_rectt.Width + 1, zoom_targ_rectt.Height + 1)
        m_gra.DrawImage(m_bit, Me.zoom_targ_rectt, Me.zoom_sorse_rect, GraphicsUnit.Pixel)
        main_modw.gp_pen.Color = Color.LightPink
        main_modw.gp_pen.DashStyle = Drawing2D.DashStyle.Dash
        ' Pink dashed crosshair at x = 80 and y = 80, spanning 1 to 160.
        m_gra.DrawLine(main_modw.gp_pen, 1, 80, 160, 80)
        m_gra.DrawLine(main_modw.gp_pen, 80, 1, 80, 160)
        main_modw.gp_pen.DashStyle = Drawing2D.DashStyle.Solid
    End Sub

    Private Sub clear_user_circless()
        main_modw.ucircle_pickedd(0) = False
        main_modw.ucircle_pickedd(1) = False
        main_modw.uxcircle_stat(0) = False
        main_modw.uxcircle_stat(1) = False
    End Sub
    Private Sub clear_user_gps()
        main_modw.ugps_picked = False
    End Sub
    Private Sub clear_current_vertice()
        main_modw.current_verticee = -1
    End Sub
    Private Sub do_distance_displayyy(ByVal a_x As Double, ByVal a_y As Double, ByVal b_x As Double, ByVal b_y As Double)

        main_modw.gp_pen.Color = Color.Red
        main_modw.gp_pen.Width = 2
        main_modw.gp_pen.DashStyle = Drawing2D.DashStyle.Dash
        ' Y values are negated before drawing and labelling.
        draw_lineae(main_modw.gp_pen, a_x, a_y * -1, b_x, b_y * -1)
        main_modw.gp_pen.DashStyle = Drawing2D.DashStyle.Solid
        main_modw.gp_brush.Color = Color.DarkRed

        main_modw.xx1 = main_modw.get_distance_Doublee(a_x, a_y, b_x, b_y)

        ' The label is the length divided by map_units_factor, rounded to 2 decimals, with "m"
        ' appended.
        main_modw.tp = (Math.Round((main_modw.xx1 / main_modw.map_units_factor), 2) & "m")
        ' xx1 now holds the on-screen length after zoom; below 90 the label sits at point a,
        ' otherwise it goes at the centre point that calc_centre_double leaves in xx1/yy1.
        main_modw.xx1 = main_modw.xx1 / main_modw.zoom_rrate
        If main_modw.xx1 < 90 Then
            draw_text(main_modw.tp, main_modw.pb_txt12, a_x, (a_y * -1), True)
        Else
            main_modw.calc_centre_double(a_x, a_y, b_x, b_y)
            draw_text(main_modw.tp, main_modw.pb_txt12, main_modw.xx1, (main_modw.yy1 * -1), True)

        End If

    End Sub

    ''' <summary>
    ''' Shows the length of the line held in xyz_array, in metres, and for a closed line also the
    ''' closing edge and the enclosed area (shoelace formula), e.g. "SKETCH Length: 40  Area: 100".
    ''' </summary>
    Friend Sub do_leng_area_readout(ByVal kind As String, ByVal closed As Boolean)
        Dim k, nk As Integer
        Dim leng, area As Double
        For k = 0 To main_modw.xyz_count - 1
            nk = k + 1
            ' An open line stops at the last point; a closed one wraps to point 0 to add the
            ' closing edge.
            If nk >= main_modw.xyz_count Then
                If closed = False Then Exit For
                nk = 0
            End If
            ' For open points (0,0),(10,0),(10,10),(0,10) the loop exits at k = 3, giving length
            ' 30 and no area.
            leng += main_modw.get_distance_Doublee(main_modw.xyz_array(0, k), main_modw.xyz_array(1, k), main_modw.xyz_array(0, nk), main_modw.xyz_array(1, nk))
            area += main_modw.xyz_array(0, k) * main_modw.xyz_array(1, nk) - main_modw.xyz_array(0, nk) * main_modw.xyz_array(1, k)
        Next
        main_modw.tp = kind & " Length: " & Math.Round(leng / main_modw.map_units_factor, 1)
        ' Area is divided by map_units_factor twice because it is in squared units.
        If closed Then main_modw.tp &= "  Area: " & Math.Round(Math.Abs(area / 2) / main_modw.map_units_factor / main_modw.map_units_factor, 1)
        do_readouttt(main_modw.tp)
    End Sub

End Class
