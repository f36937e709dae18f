' Draws map images and the coordinate grid onto m_gra in screen pixels. Map positions have y
' pointing up, so each one is flipped, offset by view_xx/view_yy, divided by zoom_rrate and moved
' by half the screen size. do_image_box projects an image's bounds and culls them against mpb,
' then leaves the result in shared fields such as sx1..sy2, bxx1, byy1, bit_w and bit_h, which
' do_bitmap_dspar then reads. do_bitmap_dspar draws whatever map_bitmap holds, so set_map_bitmapp
' must already have loaded that index's image. dsp_grid picks a grid spacing from the zoom and
' draws lines with labels.
Imports System.IO

Partial Friend Class Form1
    Inherits System.Windows.Forms.Form

#Region "Form pnl Dims"
    '----------------------------------

#End Region

    ''' <summary>
    ''' Returns False when the projected box lies wholly outside mpb; only on True are sx1..sy2 set,
    ''' as top-left, width and height. bxx1, byy1, bit_w and bit_h are set before that check either
    ''' way.
    ''' </summary>
    Private Function do_image_box(duh As Int32, dizp_as_current As Boolean) As Boolean

        bit_w = map_bitmap_ww(duh)
        bit_h = map_bitmap_h(duh)

        ' A negative size in either dimension replaces both with 600 by 200 map units, so a
        ' placeholder box still shows; a size of zero is not replaced.
        If bit_w < 0.0 Or bit_h < 0.0 Then
            bit_w = 600.0
            bit_h = 200.0
        End If

        bit_w *= map_bitmap_scale_x(duh)
        bit_h *= map_bitmap_scale_y(duh)

        bxx1 = map_bitmap_x(duh)
        byy1 = map_bitmap_y(duh)

        ' map_bitmap_x/y is the image centre. Negating y turns it into the drawing's downward y,
        ' and taking half the size off gives the top-left; x 1000, y 500, size 600 by 200 gives
        ' 700, -600.
        bxx1 -= (bit_w / 2.0)
        byy1 = (byy1 * -1.0) - (bit_h / 2.0)

        ' Screen x = (map x - view_xx) / zoom + half width; with view_xx 0, zoom 2 and half width
        ' 400, 700 becomes 750.
        bxx1 = (bxx1 - view_xx) / zoom_rrate
        byy1 = (byy1 - view_yy) / zoom_rrate

        bxx1 += (screen_width_halff)
        byy1 += (screen_height_halff)

        bit_w /= zoom_rrate
        bit_h /= zoom_rrate

        If bxx1 + bit_w < 0.0 Then : Return False
        ElseIf bxx1 > mpb.Width Then : Return False
        ElseIf byy1 + bit_h < 0.0 Then : Return False
        ElseIf byy1 > mpb.Height Then : Return False
        End If

        sx1 = bxx1
        sy1 = byy1
        sx2 = bit_w
        sy2 = bit_h

        gp_pen.Width = 1
        gp_pen.Color = Color.MediumSlateBlue
        gp_pen.DashStyle = Drawing2D.DashStyle.Dot
        ' The outline sits 2 pixels outside the image on every side.
        m_gra.DrawRectangle(gp_pen, sx1 - 2, sy1 - 2, sx2 + 4, sy2 + 4)


        If dizp_as_current Then

            If map_bitmap_stat(duh) = False Then

                ' The label is 3 map units tall. It is drawn only between 6 and 175 pixels, so it
                ' vanishes when zoomed far out or in. The font is rebuilt each call, and the old
                ' one is disposed first.
                anno_tsize = (3 * map_units_factor) / zoom_rrate
                If anno_txta IsNot Nothing Then anno_txta.Dispose()
                anno_txta = New Font("Microsoft Sans Serif", anno_tsize, GraphicsUnit.Pixel)
                If anno_tsize >= 6.0 And anno_tsize < 175.0 Then m_gra.DrawString("File Not Found" & nl & Path.GetFileName(map_bitmap_path(duh)) & nl & "Set File Path on menu", anno_txta, Brushes.RoyalBlue, sx1, sy1)

            End If


            gp_pen.Color = Color.DarkOrange

            ' Outside the image menu, the current image keeps the 1-pixel dotted pen, just
            ' coloured orange.
            If Not image_menu Then
            Else
                gp_pen.Width = 3
                gp_pen.DashStyle = Drawing2D.DashStyle.Dash
            End If

            m_gra.DrawRectangle(gp_pen, sx1 - 2, sy1 - 2, sx2 + 4, sy2 + 4)

        End If


        ' gp_pen is shared with other drawing, so its dash style goes back to solid before
        ' returning.
        gp_pen.DashStyle = Drawing2D.DashStyle.Solid

        Return True
    End Function


    ''' <summary>
    ''' Loads image index into map_bitmap, the one image held in memory, unless it is already
    ''' there (its Tag holds the path and file time it was read from, so a file rewritten by the
    ''' crop is read again). A missing file marks the image not found, so only its box is drawn.
    ''' </summary>
    Friend Sub set_map_bitmapp(ByVal index As Integer)
        If index < 0 Then Exit Sub
        If map_bitmap_stat(index) = False Then Exit Sub
        If File.Exists(map_bitmap_path(index)) = False Then
            ' Once the flag is False, this routine and do_bitmap_dspar exit early for that index.
            map_bitmap_stat(index) = False
            Exit Sub
        End If
        Dim kee As String = map_bitmap_path(index) & "|" & File.GetLastWriteTime(map_bitmap_path(index)).Ticks
        If map_bitmap IsNot Nothing Then
            If CStr(map_bitmap.Tag) = kee Then Exit Sub
            map_bitmap.Dispose()
        End If
        map_bitmap = New Bitmap(map_bitmap_path(index))
        map_bitmap.Tag = kee
    End Sub

    ''' <summary>
    ''' Shows only the box when the file is missing, or for a non-current image while show_Cimagee
    ''' is set. hide_image suppresses everything else, box included. Only unrotated images get the
    ''' crop box.
    ''' </summary>
    Private Sub do_bitmap_dspar(muh As Int32, disp_as_current As Boolean, doing_image_resize As Boolean)

        If muh < 0 Then Exit Sub

        If disp_as_current = False And show_Cimagee Then
            do_image_box(muh, disp_as_current)
            Exit Sub
        End If

        If map_bitmap_stat(muh) = False Then
            do_image_box(muh, disp_as_current)
            Exit Sub
        End If

        ' Stores the loaded bitmap's real pixel size so do_image_box scales from it; map_bitmap
        ' must hold image muh at this point.
        map_bitmap_ww(muh) = map_bitmap.Width
        map_bitmap_h(muh) = map_bitmap.Height

        If hide_image = False Then

            If map_bitmap_rotatar(muh) = 0.0 Then
                If do_image_box(muh, disp_as_current) = False Then Exit Sub

                ' A gamma of exactly 1 draws directly; any other value goes through map_bitmap_ia
                ' with map_bitmap_colorMatrix.
                If map_bitmap_gammy(muh) = 1.0 Then
                    m_gra.DrawImage(map_bitmap, sx1, sy1, sx2, sy2)
                Else
                    map_bitmap_ia.SetColorMatrix(map_bitmap_colorMatrix)
                    map_bitmap_ia.SetGamma(map_bitmap_gammy(muh))

                    map_bitmap_rect = New Rectangle(sx1, sy1, sx2, sy2)
                    m_gra.DrawImage(map_bitmap, map_bitmap_rect, 0, 0, map_bitmap.Width, map_bitmap.Height, GraphicsUnit.Pixel, map_bitmap_ia)

                End If

                If doing_image_resize Then disp_image_crop_box(muh)

            Else

                ' The return value is ignored because a rotated image can be visible while its
                ' unrotated box is not. Only the box values it sets are used, and the culling
                ' below runs on the rotated corners.
                do_image_box(muh, disp_as_current)

                ' The rotation pivot map_bitmap_bp_x/y goes through the same map-to-screen steps
                ' as the image centre.
                DBD_base_x = ((map_bitmap_bp_x(muh) - view_xx) / zoom_rrate)
                DBD_base_y = ((map_bitmap_bp_y(muh) * -1.0 - view_yy) / zoom_rrate)

                DBD_base_x += screen_width_halff
                DBD_base_y += screen_height_halff

                ' Each corner is rotated about the pivot, and the result is read back from xx1 and
                ' yy1.
                mod_rot_xy(map_bitmap_rotatar(muh), DBD_base_x, DBD_base_y, bxx1, byy1)
                DBD_upp_left = New Point(xx1, yy1)

                mod_rot_xy(map_bitmap_rotatar(muh), DBD_base_x, DBD_base_y, bxx1 + bit_w, byy1)
                DBD_upp_rght = New Point(xx1, yy1)

                mod_rot_xy(map_bitmap_rotatar(muh), DBD_base_x, DBD_base_y, bxx1, byy1 + bit_h)
                DBD_low_left = New Point(xx1, yy1)

                mod_rot_xy(map_bitmap_rotatar(muh), DBD_base_x, DBD_base_y, bxx1 + bit_w, byy1 + bit_h)
                DBD_low_right = New Point(xx1, yy1)

                ' Takes the bounding box of the four rotated corners, then exits when it lies
                ' wholly outside mpb.
                xx1 = DBD_upp_left.X
                If DBD_upp_rght.X < xx1 Then xx1 = DBD_upp_rght.X
                If DBD_low_left.X < xx1 Then xx1 = DBD_low_left.X
                If DBD_low_right.X < xx1 Then xx1 = DBD_low_right.X

                If xx1 > mpb.Width Then Exit Sub

                xx2 = DBD_upp_left.X
                If DBD_upp_rght.X > xx2 Then xx2 = DBD_upp_rght.X
                If DBD_low_left.X > xx2 Then xx2 = DBD_low_left.X
                If DBD_low_right.X > xx2 Then xx2 = DBD_low_right.X

                If xx2 < 0.0 Then Exit Sub

                yy1 = DBD_upp_left.Y
                If DBD_upp_rght.Y < yy1 Then yy1 = DBD_upp_rght.Y
                If DBD_low_left.Y < yy1 Then yy1 = DBD_low_left.Y
                If DBD_low_right.Y < yy1 Then yy1 = DBD_low_right.Y

                If yy1 > mpb.Height Then Exit Sub

                yy2 = DBD_upp_left.Y
                If DBD_upp_rght.Y > yy2 Then yy2 = DBD_upp_rght.Y
                If DBD_low_left.Y > yy2 Then yy2 = DBD_low_left.Y
                If DBD_low_right.Y > yy2 Then yy2 = DBD_low_right.Y

                If yy2 < 0.0 Then Exit Sub

                ' Three points place the upper-left, upper-right and lower-left corners; GDI+
                ' infers the fourth, giving the rotated parallelogram.
                DBD_destinationPoints = {DBD_upp_left, DBD_upp_rght, DBD_low_left}

                If map_bitmap_gammy(muh) = 1.0 Then
                    m_gra.DrawImage(map_bitmap, DBD_destinationPoints)
                Else
                    map_bitmap_ia.SetColorMatrix(map_bitmap_colorMatrix)
                    map_bitmap_ia.SetGamma(map_bitmap_gammy(muh))

                    map_bitmap_rect = New Rectangle(sx1, sy1, sx2, sy2)
                    map_bitmap_rect = New Rectangle(0, 0, map_bitmap.Width, map_bitmap.Height)
                    m_gra.DrawImage(map_bitmap, DBD_destinationPoints, map_bitmap_rect, GraphicsUnit.Pixel, map_bitmap_ia)
                End If

            End If


        End If

    End Sub

    ''' <summary>
    ''' Sets the visible map extent. Horizontally it is view_xx plus or minus half width times zoom.
    ''' The vertical values are formed about view_yy the same way, then negated; view_yy 100, half
    ''' height 300 and zoom 2 give top_scrn -700 and bot_scrn 500.
    ''' </summary>
    Friend Sub set_true_scrn_limits()

        left_scrn = (view_xx - (screen_width_halff * zoom_rrate))
        rght_scrn = (view_xx + (screen_width_halff * zoom_rrate))
        top_scrn = (view_yy + (screen_height_halff * zoom_rrate))
        bot_scrn = (view_yy - (screen_height_halff * zoom_rrate))
        top_scrn *= -1.0
        bot_scrn *= -1.0

    End Sub

    ''' <summary>
    ''' grid_mess is cleared first, so the status text is empty when the grid is off or no spacing
    ''' fits.
    ''' </summary>
    Private Sub dsp_grid()

        grid_mess = ""
        If Show_gridd = False Then Exit Sub

        gp_pen.Color = Color.FromArgb(grid_coll)
        gp_pen.Width = 1
        draw_circle(False, grid_origin_x, grid_origin_y * -1.0, 0.5 * map_units_factor, 25, 4)

        ' Takes the first m_grid entry that is at least 25 pixels apart at this zoom. With entries
        ' 1, 10 and 100 at zoom 0.2, these give 5, 50 and 500 pixels, so 10 is chosen. If none
        ' fits, nothing more is drawn.
        got_grid = -1
        For DG_gpii = 0 To grid_count - 1
            nw1 = m_grid(DG_gpii) * map_units_factor / zoom_rrate
            If nw1 >= 25.0 Then
                got_grid = DG_gpii
                Exit For
            End If
        Next

        If got_grid < 0 Then Exit Sub

        grid_mess = "Grid: " & m_grid(got_grid) & "m"

        xx2 = (grid_origin_x - view_xx) / zoom_rrate
        yy2 = (grid_origin_y * -1.0 - view_yy) / zoom_rrate

        xx2 += screen_width_halff
        yy2 += screen_height_halff

        nw1 = m_grid(got_grid) * map_units_factor / zoom_rrate

        ' Moves the grid origin back to the first line inside the left edge and records that
        ' line's map offset. An origin at 130 pixels with 50-pixel cells gives a first line at 30
        ' and offset -20; an origin at -130 gives 20 and offset 30.
        If xx2 < 0.0 Then
            xx1 = Int(xx2 * -1.0 / nw1) + 1.0
            xx2 += xx1 * nw1
            grid_metx = xx1 * m_grid(got_grid)
        Else
            xx1 = Int(xx2 / nw1)
            xx2 -= xx1 * nw1
            grid_metx = xx1 * m_grid(got_grid) * -1.0
        End If

        If yy2 < 0.0 Then
            yy1 = Int(yy2 * -1.0 / nw1) + 1.0
            yy2 += yy1 * nw1
            grid_mety = yy1 * m_grid(got_grid)
        Else
            yy1 = Int(yy2 / nw1)
            yy2 -= yy1 * nw1
            grid_mety = yy1 * m_grid(got_grid) * -1.0
        End If

        sx1 = xx2

        ' The first line's pixel position and the pixel spacing are kept in shared fields.
        grid_pick_x_start = sx1
        grid_pick_inc = nw1

        ' Ends because nw1 is at least 25, so sx1 always grows.
        Do Until sx1 > m_bit_width
            ' A line whose offset is a whole multiple of b_grid is drawn thick, solid and
            ' labelled; other lines are thin and dashed. With b_grid 100, -20 stays thin, since
            ' Int(-0.2) is -1.
            sx2 = Int(grid_metx / b_grid(got_grid)) * b_grid(got_grid)
            If sx2 = grid_metx Then
                gp_pen.Width = 2
                gp_pen.DashStyle = Drawing2D.DashStyle.Solid
                m_gra.DrawLine(gp_pen, sx1, 0, sx1, m_bit_height)
                m_gra.FillRectangle(Brushes.White, sx1 - 9, 0, 40, 12)
                If Math.Abs(grid_metx) >= 1000 Then
                    m_gra.DrawString(grid_metx, pb_txt_n8, Brushes.Black, sx1 - 8, 0)
                Else
                    m_gra.DrawString(grid_metx, pb_txt_n8, Brushes.Black, sx1 - 8, 0)
                End If

            Else
                gp_pen.Width = 1
                gp_pen.DashStyle = Drawing2D.DashStyle.Dash
                m_gra.DrawLine(gp_pen, sx1, 0, sx1, m_bit_height)
            End If
            grid_metx += m_grid(got_grid)
            sx1 += nw1
        Loop

        sy1 = yy2

        grid_pick_y_start = sy1

        Do Until sy1 > m_bit_height
            sx2 = Int(grid_mety / b_grid(got_grid)) * b_grid(got_grid)
            If sx2 = grid_mety Then
                gp_pen.Width = 2
                gp_pen.DashStyle = Drawing2D.DashStyle.Solid
                m_gra.DrawLine(gp_pen, 0, sy1, m_bit_width, sy1)
                m_gra.FillRectangle(Brushes.White, 0, sy1 - 6.0F, 40, 12)
                If Math.Abs(grid_mety) >= 1000 Then
                    m_gra.DrawString(grid_mety * -1, pb_txt_n8, Brushes.Black, 0, (sy1 * 1.0) - 5.0)
                Else
                    m_gra.DrawString(grid_mety * -1, pb_txt_n8, Brushes.Black, 0, (sy1 * 1.0) - 5.0)
                End If
            Else
                gp_pen.Width = 1
                gp_pen.DashStyle = Drawing2D.DashStyle.Dash
                m_gra.DrawLine(gp_pen, 0, sy1, m_bit_width, sy1)
            End If
            grid_mety += m_grid(got_grid)
            sy1 += nw1
        Loop

        ' Leaves the shared pen solid for later drawing.
        gp_pen.DashStyle = Drawing2D.DashStyle.Solid

    End Sub


End Class
