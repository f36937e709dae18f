Partial Friend Class dxf_form
    Inherits System.Windows.Forms.Form

    Private Sub set_bounbox_colour()
        gp_pen.Color = Color.Red
        gp_pen.Width = 2
        gp_brush.Color = Color.LightPink
        rr = gp_brush.Color.R
        gg = gp_brush.Color.G
        bb = gp_brush.Color.B
        ' An alpha of 50 out of 255 leaves the fill see-through, so the map shows under the box.
        gp_brush.Color = Color.FromArgb(50, rr, gg, bb)
    End Sub

    Private Sub draw_stretchboxzz(ByVal linet As Short, ByVal fillt As Short, ByVal txx1 As Double, ByVal tyy1 As Double, ByVal txx2 As Double, ByVal tyy2 As Double)
        Dim rect As Rectangle
        ' transform to screen
        If lipoo_total = 0 Then Exit Sub
        ' Map to screen is (map - view) / zoom + half the control size. With view_xx 100,
        ' zoom_rrate 2 and half width 400, a map x of 300 lands at pixel 500.
        xx1 = (txx1 - view_xx) / zoom_rrate
        yy1 = (tyy1 - view_yy) / zoom_rrate
        xx1 += screen_width_halff
        yy1 += screen_height_halff
        xx2 = (txx2 - view_xx) / zoom_rrate
        yy2 = (tyy2 - view_yy) / zoom_rrate
        xx2 += screen_width_halff
        yy2 += screen_height_halff
        ' From here xx2 and yy2 hold the width and height, not the second corner, so the two
        ' bounds checks below test the far edge as xx1 + xx2.
        xx2 -= xx1
        yy2 -= yy1
        If xx1 + xx2 < 0 Then Exit Sub
        If xx1 > spb.Width Then Exit Sub
        If yy1 + yy2 < 0 Then Exit Sub
        If yy1 > spb.Height Then Exit Sub
        rect.X = CInt(xx1)
        rect.Y = CInt(yy1)
        rect.Width = CInt(xx2)
        rect.Height = CInt(yy2)
        ' Width and height are held at least 1 pixel so that a box with no size still shows.
        If rect.Width < 1 Then rect.Width = 1
        If rect.Height < 1 Then rect.Height = 1
        ' linet -1 only fills, and only when fillt is 0. linet 0 fills when fillt is 0 and always
        ' outlines. Any other linet draws nothing.
        If linet = -1 Then If fillt = 0 Then q_gra.FillRectangle(gp_brush, rect)
        If linet = 0 Then
            If fillt = 0 Then q_gra.FillRectangle(gp_brush, rect)
            q_gra.DrawRectangle(gp_pen, rect)
        End If
    End Sub

    Private Sub lock_unlock_for_dxfmap(ByVal ipu As Boolean, ByVal apply_to_pb As Boolean)
        ' When apply_to_pb is False the picture box keeps its current state.
        If apply_to_pb Then spb.Enabled = ipu
        top_pana.Enabled = ipu
        dxf_tc.Enabled = ipu
    End Sub

    Private Sub clear_nappa()
        laynam_lab.Text = ""
        layaci_lab.Text = ""
        laycol_lab.BackColor = Color.White
    End Sub

    Private Sub set_map_units(ByVal ftm As Boolean)
        ' Arbitary to a degree and not fully complete 
        ' If this function says it was unable to accurately determine whether the map was plotted in meters or  
        ' millimeters, we will be relying on the users memory when reloading the map at a later stage / date.
        ' In most cases where this is not available, they will likely get the wrong scale when viewing the text
        ' in this case the best way is actually to obtain a copy of the original file and reload it from scratch
        ' obviously no good if the original file has been lost.
        Dim yu As Double
        Dim kutt As Boolean
        ' When ftm is True the units are forced to meters and every test below is skipped.
        If ftm = True Then map_units_factor = 1 : GoTo jumpy
        kutt = False
        yu = dxf_map_x2 - dxf_map_x1
        If yu < (dxf_map_y2 - dxf_map_y1) Then yu = (dxf_map_y2 - dxf_map_y1)
        ' Tests run in order and the first one that decides sets the factor. Extents under 10000
        ' mean meters. Larger maps go through the text, circle and line tests, and if none of them
        ' decides the result is mm.
        If yu < 10000 Then
            map_units_factor = 1
            do_message("Extents #: " & Math.Round(yu, 2))
            GoTo jumpy
        End If
        If anak_text_MOREpercy() Then
            map_units_factor = 1000
            GoTo jumpy
        End If
        If anak_text_LESSpercy() Then
            map_units_factor = 1
            GoTo jumpy
        End If
        If anak_circles_percyy() Then
            map_units_factor = 1000
            GoTo jumpy
        End If
        ' The discrepancy warning is shown only when both line tests hold. Units are still set to
        ' meters in that case.
        If anak_lines_percy_less_than_75() Then
            If anak_lines_percy_more_than_1000() Then
                kutt = True
            End If
            map_units_factor = 1
            GoTo jumpy
        End If
        map_units_factor = 1000
        do_message("Default #")
jumpy:
        If map_units_factor = 1 Then
            do_message("Units set to Meters.")
        Else
            do_message("Units set to MM.")
        End If
        If kutt = True Then
            do_message("Units Discrepancy")
            do_msgboz("Unable to determine whether m or mm. You need to check the plan and go to Map Settings and manually set the units.", "", 1, "Map Units")
        End If
    End Sub

End Class
