' Draws one stored entity onto the form's graphics surface q_gra: it picks a pen from the entity's
' layer, skips entities wholly off screen, converts world coordinates to pixels and dispatches on
' the type code through a chain of GoTo labels. Each entity is held in parallel arrays indexed by
' entity number. liplayy gives its layer, lipkode its type, lipodixx the first column of its block
' in the two-row lipod_xy_stak, and lipstat a mark flag. Each branch reads its own block layout
' and draws with the layer pen, or in magenta when bounding-box mode finds the entity inside the
' box. The function needs view_xx, view_yy, zoom_rrate, the screen half sizes and the four screen
' limits set beforehand. When a branch draws, or marks undersized text, it adds one to
' ents_drawn_counta and returns True.
Imports System.Math
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Drawing.StringFormat
Partial Class dxf_form
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' gp_mint is the entity index into the lip* arrays. Every Exit Function path, and any unknown
    ''' type code, returns the default False.
    ''' </summary>
    Private Function do_qq_entity(ByVal gp_mint As Integer) As Boolean
        ' Any runtime error, such as an index outside lipod_xy_stak or gp_com, jumps to the label
        ' at the end, and the function returns False without counting the entity.
        On Error GoTo 1
        ' In bounding-box display mode every entity is drawn black and the layer state checks are
        ' skipped, so entities on hidden layers are drawn too. Pen width is reset to 1 on this
        ' path as well.
        If boun_boxx_dspit = True Then
            dspar_pen.Width = 1
            dspar_pen.Color = Color.Black
            GoTo jmpvd
        End If
        ' The normal path also resets the width to 1 and takes the layer colour, so a width-3
        ' highlight or a ring width left from the previous call does not carry over.
        dspar_pen.Width = 1
        ' nlayers_prgcol holds one packed ARGB integer per layer, and Color.FromArgb(Integer)
        ' unpacks alpha, red, green and blue from it.
        dspar_pen.Color = Color.FromArgb(nlayers_prgcol(liplayy(gp_mint)))
        '========================================
        Form1.unpackar_resource_set_linetype_colour(nlayers_ltn(liplayy(gp_mint)), lipodizz(gp_mint))
        '========================================
        If current_nlayers >= 0 Then GoTo hwthz
        If nlayers_stata(liplayy(gp_mint)) = True Then GoTo jmpvd
        Exit Function
hwthz:
        ' With a current layer chosen, dspa_sel_rb picks the style: checked greys out other
        ' layers, unchecked keeps their colour. In both styles, entities on the current layer get
        ' a width-3 pen and are drawn even if their layer flag is False.
        If dspa_sel_rb.Checked = True Then GoTo compln
        If current_nlayers <> liplayy(gp_mint) Then GoTo jmp03
        dspar_pen.Width = 3
        GoTo jmpvd
jmp03:
        ' Entities on other layers are drawn only when their layer flag is set.
        If nlayers_stata(liplayy(gp_mint)) = True Then GoTo jmp04
        Exit Function
jmp04:
        GoTo jmpvd
compln:
        If current_nlayers = liplayy(gp_mint) Then GoTo incc
        ' Grey replaces the layer colour set above, and the width stays at 1.
        dspar_pen.Color = Color.Gray
        If nlayers_stata(liplayy(gp_mint)) = True Then GoTo jmpvd
        Exit Function
incc:
        dspar_pen.Width = 3
        GoTo jmpvd
jmpvd:
        ' Type 29 block: the header column holds the vertex count n in row 0 and a closure flag in
        ' row 1. The n vertices follow in the next n columns, with X in row 0 and Y in row 1.
        If lipkode(gp_mint) <> 29 Then GoTo pol001
        gp_int_3 = lipod_xy_stak(0, lipodixx(gp_mint))
        ' With fewer than two vertices there is nothing to join, so the entity is skipped.
        If gp_int_3 < 2 Then Exit Function
        ' Each of the four passes counts the vertices beyond one screen edge. If every vertex lies
        ' beyond the same edge the whole polyline is off screen and is skipped, while one that
        ' straddles edges is still drawn.
        gp_int_2 = 0
        For gp_int_1 = 0 To gp_int_3 - 1
            If lipod_xy_stak(0, lipodixx(gp_mint) + gp_int_1 + 1) >= left_scrn Then GoTo ggy001
            gp_int_2 = gp_int_2 + 1
ggy001:
        Next
        If gp_int_2 = gp_int_3 Then Exit Function
        gp_int_2 = 0
        For gp_int_1 = 0 To gp_int_3 - 1
            If lipod_xy_stak(0, lipodixx(gp_mint) + gp_int_1 + 1) <= rght_scrn Then GoTo ggy002
            gp_int_2 = gp_int_2 + 1
ggy002:
        Next
        If gp_int_2 = gp_int_3 Then Exit Function
        gp_int_2 = 0
        For gp_int_1 = 0 To gp_int_3 - 1
            ' Y is compared after negation against top_scrn and bot_scrn, while the pixel
            ' transform below uses the stored Y unchanged.
            If lipod_xy_stak(1, lipodixx(gp_mint) + gp_int_1 + 1) * -1 >= top_scrn Then GoTo ggy003
            gp_int_2 = gp_int_2 + 1
ggy003:
        Next
        If gp_int_2 = gp_int_3 Then Exit Function
        gp_int_2 = 0
        For gp_int_1 = 0 To gp_int_3 - 1
            If lipod_xy_stak(1, lipodixx(gp_mint) + gp_int_1 + 1) * -1 <= bot_scrn Then GoTo ggy004
            gp_int_2 = gp_int_2 + 1
ggy004:
        Next
        If gp_int_2 = gp_int_3 Then Exit Function
        '=========================
        gp_int_2 = lipodixx(gp_mint)
        gp_int_1 = lipod_xy_stak(0, gp_int_2) - 1
        gp_int_2 = gp_int_2 + 1
        If lipod_xy_stak(1, lipodixx(gp_mint)) = 1 Then gp_int_1 = gp_int_1 + 1
        ReDim gp_com(gp_int_1)
        For gp_int_1 = 0 To lipod_xy_stak(0, lipodixx(gp_mint)) - 1
            ' To convert world to pixel, offset from the view centre (view_xx, view_yy), divide by
            ' zoom_rrate, then add half the screen size so the view centre lands mid-screen. For
            ' example, x = 150, view_xx = 100, zoom_rrate = 0.5 and screen_width_halff = 400 give
            ' 500.
            xx1 = (lipod_xy_stak(0, gp_int_1 + gp_int_2) - view_xx) / zoom_rrate
            yy1 = (lipod_xy_stak(1, gp_int_1 + gp_int_2) - view_yy) / zoom_rrate
            gp_com(gp_int_1).X = xx1 + screen_width_halff
            gp_com(gp_int_1).Y = yy1 + screen_height_halff
        Next
        ' A closed polyline copies its first point into the extra last slot so that DrawLines
        ' closes the outline.
        If lipod_xy_stak(1, lipodixx(gp_mint)) = 1 Then gp_com(lipod_xy_stak(0, lipodixx(gp_mint))).X = gp_com(0).X : gp_com(lipod_xy_stak(0, lipodixx(gp_mint))).Y = gp_com(0).Y
        ' The polyline counts as inside only when every vertex meets x1 <= x <= x2 and y1 <= y <=
        ' y2 on stored coordinates. The first vertex that fails a side sets gp_boolean, and the
        ' remaining sides are not checked.
        If boun_boxx_dspit = False Then GoTo now001
        gp_boolean = False
        For gp_int_1 = 0 To gp_int_3 - 1
            If lipod_xy_stak(0, lipodixx(gp_mint) + gp_int_1 + 1) >= boun_box_x1 Then GoTo zzz01
            gp_boolean = True : Exit For
zzz01:
        Next
        If gp_boolean = False Then
            For gp_int_1 = 0 To gp_int_3 - 1
                If lipod_xy_stak(0, lipodixx(gp_mint) + gp_int_1 + 1) <= boun_box_x2 Then GoTo zzz02
                gp_boolean = True : Exit For
zzz02:
            Next
            If gp_boolean = False Then
                For gp_int_1 = 0 To gp_int_3 - 1
                    If lipod_xy_stak(1, lipodixx(gp_mint) + gp_int_1 + 1) >= boun_box_y1 Then GoTo zzz03
                    gp_boolean = True : Exit For
zzz03:
                Next
                If gp_boolean = False Then
                    For gp_int_1 = 0 To gp_int_3 - 1
                        If lipod_xy_stak(1, lipodixx(gp_mint) + gp_int_1 + 1) <= boun_box_y2 Then GoTo zzz04
                        gp_boolean = True : Exit For
zzz04:
                    Next
                    If gp_boolean = False Then
                        '=======================
                        'create new pen >>>>>
                        '=======================
                        If boun_boxx_markit = True Then lipstat(gp_mint) = True
                        q_gra.DrawLines(Pens.Magenta, gp_com)
                        ents_drawn_counta = ents_drawn_counta + 1
                        Return True
                    End If
                End If
            End If
        End If
now001:   'bypass bbox qc
        q_gra.DrawLines(dspar_pen, gp_com)
        ents_drawn_counta = ents_drawn_counta + 1
        Return True
pol001:
        ' Type 44 uses the same block layout, culling, closure and box test as type 29, but is
        ' drawn with DrawCurve, a cardinal spline that passes through every vertex.
        If lipkode(gp_mint) <> 44 Then GoTo spl001
        gp_int_3 = lipod_xy_stak(0, lipodixx(gp_mint))
        If gp_int_3 < 2 Then Exit Function
        gp_int_2 = 0
        For gp_int_1 = 0 To gp_int_3 - 1
            If lipod_xy_stak(0, lipodixx(gp_mint) + gp_int_1 + 1) >= left_scrn Then GoTo ggy005
            gp_int_2 = gp_int_2 + 1
ggy005:
        Next
        If gp_int_2 = gp_int_3 Then Exit Function
        gp_int_2 = 0
        For gp_int_1 = 0 To gp_int_3 - 1
            If lipod_xy_stak(0, lipodixx(gp_mint) + gp_int_1 + 1) <= rght_scrn Then GoTo ggy006
            gp_int_2 = gp_int_2 + 1
ggy006:
        Next
        If gp_int_2 = gp_int_3 Then Exit Function
        gp_int_2 = 0
        For gp_int_1 = 0 To gp_int_3 - 1
            If lipod_xy_stak(1, lipodixx(gp_mint) + gp_int_1 + 1) * -1 >= top_scrn Then GoTo ggy007
            gp_int_2 = gp_int_2 + 1
ggy007:
        Next
        If gp_int_2 = gp_int_3 Then Exit Function
        gp_int_2 = 0
        For gp_int_1 = 0 To gp_int_3 - 1
            If lipod_xy_stak(1, lipodixx(gp_mint) + gp_int_1 + 1) * -1 <= bot_scrn Then GoTo ggy008
            gp_int_2 = gp_int_2 + 1
ggy008:
        Next
        If gp_int_2 = gp_int_3 Then Exit Function
        '=========================
        gp_int_2 = lipodixx(gp_mint)
        gp_int_1 = lipod_xy_stak(0, gp_int_2) - 1
        gp_int_2 = gp_int_2 + 1
        If lipod_xy_stak(1, lipodixx(gp_mint)) = 1 Then gp_int_1 = gp_int_1 + 1
        ReDim gp_com(gp_int_1)
        For gp_int_1 = 0 To lipod_xy_stak(0, lipodixx(gp_mint)) - 1
            xx1 = (lipod_xy_stak(0, gp_int_1 + gp_int_2) - view_xx) / zoom_rrate
            yy1 = (lipod_xy_stak(1, gp_int_1 + gp_int_2) - view_yy) / zoom_rrate
            gp_com(gp_int_1).X = xx1 + screen_width_halff
            gp_com(gp_int_1).Y = yy1 + screen_height_halff
        Next
        If lipod_xy_stak(1, lipodixx(gp_mint)) = 1 Then gp_com(lipod_xy_stak(0, lipodixx(gp_mint))).X = gp_com(0).X : gp_com(lipod_xy_stak(0, lipodixx(gp_mint))).Y = gp_com(0).Y

        If boun_boxx_dspit = False Then GoTo now002
        gp_boolean = False
        For gp_int_1 = 0 To gp_int_3 - 1
            If lipod_xy_stak(0, lipodixx(gp_mint) + gp_int_1 + 1) >= boun_box_x1 Then GoTo zzz11
            gp_boolean = True : Exit For
zzz11:
        Next
        If gp_boolean = False Then
            For gp_int_1 = 0 To gp_int_3 - 1
                If lipod_xy_stak(0, lipodixx(gp_mint) + gp_int_1 + 1) <= boun_box_x2 Then GoTo zzz12
                gp_boolean = True : Exit For
zzz12:
            Next
            If gp_boolean = False Then
                For gp_int_1 = 0 To gp_int_3 - 1
                    If lipod_xy_stak(1, lipodixx(gp_mint) + gp_int_1 + 1) >= boun_box_y1 Then GoTo zzz13
                    gp_boolean = True : Exit For
zzz13:
                Next
                If gp_boolean = False Then
                    For gp_int_1 = 0 To gp_int_3 - 1
                        If lipod_xy_stak(1, lipodixx(gp_mint) + gp_int_1 + 1) <= boun_box_y2 Then GoTo zzz14
                        gp_boolean = True : Exit For
zzz14:
                    Next
                    If gp_boolean = False Then
                        '=======================
                        'create new pen >>>>>
                        '=======================
                        If boun_boxx_markit = True Then lipstat(gp_mint) = True
                        ' Inside the box the vertices are joined with straight segments, not with
                        ' the spline used on the normal path.
                        q_gra.DrawLines(Pens.Magenta, gp_com)
                        ents_drawn_counta = ents_drawn_counta + 1
                        Return True
                    End If
                End If
            End If
        End If
now002:    'bypass bbox qc
        q_gra.DrawCurve(dspar_pen, gp_com)
        ents_drawn_counta = ents_drawn_counta + 1
        Return True
spl001:
        ' Type 20 holds two endpoints in consecutive columns starting at lipodixx. The line is
        ' skipped only when both endpoints lie beyond the same screen edge.
        If lipkode(gp_mint) <> 20 Then GoTo lin001
        xx1 = lipod_xy_stak(0, lipodixx(gp_mint))
        xx2 = lipod_xy_stak(0, lipodixx(gp_mint) + 1)
        yy1 = lipod_xy_stak(1, lipodixx(gp_mint))
        yy2 = lipod_xy_stak(1, lipodixx(gp_mint) + 1)
        If xx1 < left_scrn And xx2 < left_scrn Then Exit Function
        If xx1 > rght_scrn And xx2 > rght_scrn Then Exit Function
        If yy1 * -1 < top_scrn And yy2 * -1 < top_scrn Then Exit Function
        If yy1 * -1 > bot_scrn And yy2 * -1 > bot_scrn Then Exit Function
        xx1 = (xx1 - view_xx) / zoom_rrate
        xx2 = (xx2 - view_xx) / zoom_rrate
        yy1 = (yy1 - view_yy) / zoom_rrate
        yy2 = (yy2 - view_yy) / zoom_rrate
        nx1 = xx1 + screen_width_halff
        ny1 = yy1 + screen_height_halff
        nw1 = xx2 + screen_width_halff
        nh1 = yy2 + screen_height_halff
        ' Unlike the polyline test, these comparisons are strict. An endpoint lying exactly on a
        ' box edge counts as outside, and the line is then drawn with the layer pen.
        If boun_boxx_dspit = False Then GoTo nzzlin1
        If lipod_xy_stak(0, lipodixx(gp_mint)) <= boun_box_x1 Then GoTo nzzlin1
        If lipod_xy_stak(0, lipodixx(gp_mint)) >= boun_box_x2 Then GoTo nzzlin1
        If lipod_xy_stak(1, lipodixx(gp_mint)) <= boun_box_y1 Then GoTo nzzlin1
        If lipod_xy_stak(1, lipodixx(gp_mint)) >= boun_box_y2 Then GoTo nzzlin1
        If lipod_xy_stak(0, lipodixx(gp_mint) + 1) <= boun_box_x1 Then GoTo nzzlin1
        If lipod_xy_stak(0, lipodixx(gp_mint) + 1) >= boun_box_x2 Then GoTo nzzlin1
        If lipod_xy_stak(1, lipodixx(gp_mint) + 1) <= boun_box_y1 Then GoTo nzzlin1
        If lipod_xy_stak(1, lipodixx(gp_mint) + 1) >= boun_box_y2 Then GoTo nzzlin1
        '=======================
        'create new pen >>>>>
        '=======================
        If boun_boxx_markit = True Then lipstat(gp_mint) = True
        q_gra.DrawLine(Pens.Magenta, nx1, ny1, nw1, nh1)
        ents_drawn_counta = ents_drawn_counta + 1
        Return True
nzzlin1:  'bypass bbox qc
        ents_drawn_counta = ents_drawn_counta + 1
        q_gra.DrawLine(dspar_pen, nx1, ny1, nw1, nh1)
        Return True
lin001:
        ' Type 33 holds three corners in consecutive columns, read into (xx1, yy1), (xx2, yy2) and
        ' (zz1, zz2), and fills them as a solid polygon.
        If lipkode(gp_mint) <> 33 Then GoTo tri001
        xx1 = lipod_xy_stak(0, lipodixx(gp_mint))
        yy1 = lipod_xy_stak(1, lipodixx(gp_mint))
        xx2 = lipod_xy_stak(0, lipodixx(gp_mint) + 1)
        yy2 = lipod_xy_stak(1, lipodixx(gp_mint) + 1)
        zz1 = lipod_xy_stak(0, lipodixx(gp_mint) + 2)
        zz2 = lipod_xy_stak(1, lipodixx(gp_mint) + 2)
        If xx1 < left_scrn And xx2 < left_scrn And zz1 < left_scrn Then Exit Function
        If xx1 > rght_scrn And xx2 > rght_scrn And zz1 > rght_scrn Then Exit Function
        If yy1 * -1 < top_scrn And yy2 * -1 < top_scrn And zz2 * -1 < top_scrn Then Exit Function
        If yy1 * -1 > bot_scrn And yy2 * -1 > bot_scrn And zz2 * -1 > bot_scrn Then Exit Function
        ' gp_com is reallocated to exactly three points, using the same pixel transform as the
        ' polyline branches.
        ReDim gp_com(2)
        gp_com(0).X = (xx1 - view_xx) / zoom_rrate + screen_width_halff
        gp_com(0).Y = (yy1 - view_yy) / zoom_rrate + screen_height_halff
        gp_com(1).X = (xx2 - view_xx) / zoom_rrate + screen_width_halff
        gp_com(1).Y = (yy2 - view_yy) / zoom_rrate + screen_height_halff
        gp_com(2).X = (zz1 - view_xx) / zoom_rrate + screen_width_halff
        gp_com(2).Y = (zz2 - view_yy) / zoom_rrate + screen_height_halff
        If boun_boxx_dspit = False Then GoTo nxtrii1
        If xx1 <= boun_box_x1 Then GoTo nxtrii1
        If xx1 >= boun_box_x2 Then GoTo nxtrii1
        If yy1 <= boun_box_y1 Then GoTo nxtrii1
        If yy1 >= boun_box_y2 Then GoTo nxtrii1
        If xx2 <= boun_box_x1 Then GoTo nxtrii1
        If xx2 >= boun_box_x2 Then GoTo nxtrii1
        If yy2 <= boun_box_y1 Then GoTo nxtrii1
        If yy2 >= boun_box_y2 Then GoTo nxtrii1
        If zz1 <= boun_box_x1 Then GoTo nxtrii1
        If zz1 >= boun_box_x2 Then GoTo nxtrii1
        If zz2 <= boun_box_y1 Then GoTo nxtrii1
        If zz2 >= boun_box_y2 Then GoTo nxtrii1
        '=======================
        'create new pen >>>>>
        '=======================
        If boun_boxx_markit = True Then lipstat(gp_mint) = True
        q_gra.FillPolygon(Brushes.Magenta, gp_com)
        ents_drawn_counta = ents_drawn_counta + 1
        Return True
nxtrii1:  'bypass bbox qc
        ' The fill brush takes whatever colour the layer logic gave the pen, grey or black
        ' included. The width-3 highlight has no visible effect on a fill.
        gp_brush.Color = dspar_pen.Color
        '===============================
        q_gra.FillPolygon(gp_brush, gp_com)
        ents_drawn_counta = ents_drawn_counta + 1
        Return True
tri001:
        ' Type 5 is a single point drawn as a marker. Its pixel half-size nw1 is 0.1
        ' map_units_factor divided by zoom_rrate, never less than 1. For example, map_units_factor
        ' = 100 and zoom_rrate = 2 give 5 pixels.
        If lipkode(gp_mint) <> 5 Then GoTo pnt001
        xx1 = lipod_xy_stak(0, lipodixx(gp_mint))
        yy1 = lipod_xy_stak(1, lipodixx(gp_mint))
        If xx1 < left_scrn Then Exit Function
        If xx1 > rght_scrn Then Exit Function
        If yy1 * -1 < top_scrn Then Exit Function
        If yy1 * -1 > bot_scrn Then Exit Function
        xx1 = (xx1 - view_xx) / zoom_rrate
        yy1 = (yy1 - view_yy) / zoom_rrate
        nx1 = xx1 + screen_width_halff
        ny1 = yy1 + screen_height_halff
        nw1 = 0.1 * map_units_factor / zoom_rrate
        If nw1 < 1 Then nw1 = 1
        ' The box test is strict on both axes: a point on the box edge takes the normal marker.
        If boun_boxx_dspit = False Then GoTo nxtpnt1
        If lipod_xy_stak(0, lipodixx(gp_mint)) <= boun_box_x1 Then GoTo nxtpnt1
        If lipod_xy_stak(0, lipodixx(gp_mint)) >= boun_box_x2 Then GoTo nxtpnt1
        If lipod_xy_stak(1, lipodixx(gp_mint)) <= boun_box_y1 Then GoTo nxtpnt1
        If lipod_xy_stak(1, lipodixx(gp_mint)) >= boun_box_y2 Then GoTo nxtpnt1
        '=======================
        'create new pen >>>>>
        '=======================
        If boun_boxx_markit = True Then lipstat(gp_mint) = True
        ' Inside the box the marker becomes a magenta plus sign instead of the cross and circle
        ' drawn on the normal path.
        q_gra.DrawLine(Pens.Magenta, nx1 - nw1, ny1, nx1 + nw1, ny1)
        q_gra.DrawLine(Pens.Magenta, nx1, ny1 - nw1, nx1, ny1 + nw1)
        ents_drawn_counta = ents_drawn_counta + 1
        Return True
nxtpnt1:  'bypass bbox qc
        '=========================
        q_gra.DrawLine(dspar_pen, nx1 - nw1, ny1 - nw1, nx1 + nw1, ny1 + nw1)
        q_gra.DrawLine(dspar_pen, nx1 - nw1, ny1 + nw1, nx1 + nw1, ny1 - nw1)
        q_gra.DrawEllipse(dspar_pen, nx1 - nw1, ny1 - nw1, nw1 * 2, nw1 * 2)
        ents_drawn_counta = ents_drawn_counta + 1
        Return True
pnt001:
        ' Type 30 is a point drawn as a plus sign on both paths. Its half-size is 0.25
        ' map_units_factor scaled by zoom, again at least one pixel.
        If lipkode(gp_mint) <> 30 Then GoTo crl001
        xx1 = lipod_xy_stak(0, lipodixx(gp_mint))
        yy1 = lipod_xy_stak(1, lipodixx(gp_mint))
        If xx1 < left_scrn Then Exit Function
        If xx1 > rght_scrn Then Exit Function
        If yy1 * -1 < top_scrn Then Exit Function
        If yy1 * -1 > bot_scrn Then Exit Function
        xx1 = (xx1 - view_xx) / zoom_rrate
        yy1 = (yy1 - view_yy) / zoom_rrate
        nx1 = xx1 + screen_width_halff
        ny1 = yy1 + screen_height_halff
        nw1 = 0.25 * map_units_factor / zoom_rrate
        If nw1 < 1 Then nw1 = 1
        If boun_boxx_dspit = False Then GoTo nxtpnt2
        If lipod_xy_stak(0, lipodixx(gp_mint)) <= boun_box_x1 Then GoTo nxtpnt2
        If lipod_xy_stak(0, lipodixx(gp_mint)) >= boun_box_x2 Then GoTo nxtpnt2
        If lipod_xy_stak(1, lipodixx(gp_mint)) <= boun_box_y1 Then GoTo nxtpnt2
        If lipod_xy_stak(1, lipodixx(gp_mint)) >= boun_box_y2 Then GoTo nxtpnt2
        '=======================
        'create new
        '=======================
        If boun_boxx_markit = True Then lipstat(gp_mint) = True
        q_gra.DrawLine(Pens.Magenta, nx1 - nw1, ny1, nx1 + nw1, ny1)
        q_gra.DrawLine(Pens.Magenta, nx1, ny1 - nw1, nx1, ny1 + nw1)
        ents_drawn_counta = ents_drawn_counta + 1
        Return True
nxtpnt2:  'bypass bbox qc
        '=========================
        q_gra.DrawLine(dspar_pen, nx1 - nw1, ny1, nx1 + nw1, ny1)
        q_gra.DrawLine(dspar_pen, nx1, ny1 - nw1, nx1, ny1 + nw1)
        ents_drawn_counta = ents_drawn_counta + 1
        Return True
crl001:
        ' Type 77 arc block: the first column holds the radius in row 0. The second holds the
        ' start angle in row 0 and the end angle in row 1. The third holds the centre.
        If lipkode(gp_mint) <> 77 Then GoTo dnt001
        ' Each end point is the centre plus the offsets that get_ofst_x_dub and get_ofst_y_dub
        ' return for the radius and that angle plus 90, wrapped above 360.
        sx1 = lipod_xy_stak(0, lipodixx(gp_mint) + 1) + 90
        sx2 = lipod_xy_stak(1, lipodixx(gp_mint) + 1) + 90
        If sx1 > 360 Then sx1 = sx1 - 360
        If sx2 > 360 Then sx2 = sx2 - 360
        px1 = get_ofst_x_dub(sx1, lipod_xy_stak(0, lipodixx(gp_mint)))
        py1 = get_ofst_y_dub(sx1, lipod_xy_stak(0, lipodixx(gp_mint)))
        px1 = px1 + lipod_xy_stak(0, lipodixx(gp_mint) + 2)
        py1 = lipod_xy_stak(1, lipodixx(gp_mint) + 2) + py1
        px2 = get_ofst_x_dub(sx2, lipod_xy_stak(0, lipodixx(gp_mint)))
        py2 = get_ofst_y_dub(sx2, lipod_xy_stak(0, lipodixx(gp_mint)))
        px2 = px2 + lipod_xy_stak(0, lipodixx(gp_mint) + 2)
        py2 = lipod_xy_stak(1, lipodixx(gp_mint) + 2) + py2
        ' Culling uses only the two end points: the arc is skipped when both lie beyond the same
        ' edge.
        If px1 < left_scrn And px2 < left_scrn Then Exit Function
        If px1 > rght_scrn And px2 > rght_scrn Then Exit Function
        If py1 * -1 < top_scrn And py2 * -1 < top_scrn Then Exit Function
        If py1 * -1 > bot_scrn And py2 * -1 > bot_scrn Then Exit Function
        ' For DrawArc with angles a1 and a2, the sweep is (360 - a1) - (360 - a2) = a2 - a1,
        ' wrapped to a positive value, and the start passed is 360 - a2. For example, a1 = 30 and
        ' a2 = 120 give start 240 and sweep 90; a1 = 300 and a2 = 30 also give sweep 90.
        sx1 = 360 - lipod_xy_stak(0, lipodixx(gp_mint) + 1)
        sx2 = 360 - lipod_xy_stak(1, lipodixx(gp_mint) + 1)
        sx1 = sx1 - sx2
        If sx1 < 0 Then sx1 = sx1 + 360
        ' A sweep under 1 degree, including equal start and end angles, is drawn as a straight
        ' chord between the end points.
        If sx1 < 1 Then GoTo chrd001
        ' xx2 holds the radius here. The arc's bounding square has its corner at the centre minus
        ' the radius on both axes, and its pixel side nw1 is the doubled radius divided by
        ' zoom_rrate.
        xx2 = lipod_xy_stak(0, lipodixx(gp_mint))
        xx1 = lipod_xy_stak(0, lipodixx(gp_mint) + 2) - xx2
        yy1 = lipod_xy_stak(1, lipodixx(gp_mint) + 2) - xx2
        xx1 = (xx1 - view_xx) / zoom_rrate
        yy1 = (yy1 - view_yy) / zoom_rrate
        xx1 = xx1 + screen_width_halff
        yy1 = yy1 + screen_height_halff
        xx2 = xx2 * 2
        xx2 = xx2 / zoom_rrate
        nw1 = xx2
        nx1 = xx1
        ny1 = yy1
        If boun_boxx_dspit = False Then GoTo crl002
        ' The box test requires both end points strictly inside; the rest of the arc is not
        ' checked.
        If px1 <= boun_box_x1 Then GoTo crl002
        If px1 >= boun_box_x2 Then GoTo crl002
        If py1 <= boun_box_y1 Then GoTo crl002
        If py1 >= boun_box_y2 Then GoTo crl002
        '===========
        If px2 <= boun_box_x1 Then GoTo crl002
        If px2 >= boun_box_x2 Then GoTo crl002
        If py2 <= boun_box_y1 Then GoTo crl002
        If py2 >= boun_box_y2 Then GoTo crl002
        '=======================
        'create new pen >>>>>
        '=======================
        If boun_boxx_markit = True Then lipstat(gp_mint) = True
        ' An arc whose bounding square is under 4 pixels is not drawn and returns False, even
        ' though the entity may just have been marked.
        If nw1 < 4 Then Exit Function
        q_gra.DrawArc(Pens.Magenta, nx1, ny1, nw1, nw1, sx2, sx1)
        ents_drawn_counta = ents_drawn_counta + 1
        Return True
crl002: 'bypass bbox qc
        If nw1 < 4 Then Exit Function
        q_gra.DrawArc(dspar_pen, nx1, ny1, nw1, nw1, sx2, sx1)
        ents_drawn_counta = ents_drawn_counta + 1
        Return True
chrd001:
        ' The chord uses the world end points computed above, converted with the usual pixel
        ' transform.
        xx1 = (px1 - view_xx) / zoom_rrate
        xx2 = (px2 - view_xx) / zoom_rrate
        yy1 = (py1 - view_yy) / zoom_rrate
        yy2 = (py2 - view_yy) / zoom_rrate
        nx1 = xx1 + screen_width_halff
        ny1 = yy1 + screen_height_halff
        nw1 = xx2 + screen_width_halff
        nh1 = yy2 + screen_height_halff
        If boun_boxx_dspit = False Then GoTo chrd002
        If px1 <= boun_box_x1 Then GoTo chrd002
        If px1 >= boun_box_x2 Then GoTo chrd002
        If py1 <= boun_box_y1 Then GoTo chrd002
        If py1 >= boun_box_y2 Then GoTo chrd002
        If px2 <= boun_box_x1 Then GoTo chrd002
        If px2 >= boun_box_x2 Then GoTo chrd002
        If py2 <= boun_box_y1 Then GoTo chrd002
        If py2 >= boun_box_y2 Then GoTo chrd002
        '=======================
        'create new pen >>>>>
        '=======================
        If boun_boxx_markit = True Then lipstat(gp_mint) = True
        q_gra.DrawLine(Pens.Magenta, nx1, ny1, nw1, nh1)
        ents_drawn_counta = ents_drawn_counta + 1
        Return True
chrd002: 'bypass bbox qc
        q_gra.DrawLine(dspar_pen, nx1, ny1, nw1, nh1)
        ents_drawn_counta = ents_drawn_counta + 1
        Return True
dnt001:
        ' Type 15 ring block: the first column holds the outer radius R in row 0 and the inner
        ' radius r in row 1; the second column holds the centre. It is stroked as one circle at
        ' the mid radius with a pen as wide as the ring.
        If lipkode(gp_mint) <> 15 Then GoTo arc001
        xx1 = lipod_xy_stak(0, lipodixx(gp_mint) + 1)
        yy1 = lipod_xy_stak(1, lipodixx(gp_mint) + 1)
        xx2 = lipod_xy_stak(0, lipodixx(gp_mint))
        yy2 = lipod_xy_stak(1, lipodixx(gp_mint))
        ' Culling uses the centre plus or minus R, so only a ring wholly beyond an edge is
        ' skipped.
        If xx1 + xx2 < left_scrn Then Exit Function
        If xx1 - xx2 > rght_scrn Then Exit Function
        If yy1 * -1 + xx2 < top_scrn Then Exit Function
        If yy1 * -1 - xx2 > bot_scrn Then Exit Function
        ' For example, R = 10 and r = 6 give zz1 = 4 and zz2 = 8: a circle 16 units across stroked
        ' 4 units wide, covering radii 6 to 10.
        zz1 = xx2 - yy2
        zz2 = yy2 + zz1 / 2
        xx1 = xx1 - zz2
        yy1 = yy1 - zz2
        xx1 = (xx1 - view_xx) / zoom_rrate
        yy1 = (yy1 - view_yy) / zoom_rrate
        nx1 = xx1 + screen_width_halff
        ny1 = yy1 + screen_height_halff
        xx2 = zz2 * 2
        nw1 = xx2 / zoom_rrate
        ' The pixel diameter is floored at 2 so that tiny rings still show.
        If nw1 < 2 Then nw1 = 2
        If boun_boxx_dspit = False Then GoTo cicrl002
        If lipod_xy_stak(0, lipodixx(gp_mint) + 1) <= boun_box_x1 Then GoTo cicrl002
        If lipod_xy_stak(0, lipodixx(gp_mint) + 1) >= boun_box_x2 Then GoTo cicrl002
        If lipod_xy_stak(1, lipodixx(gp_mint) + 1) <= boun_box_y1 Then GoTo cicrl002
        If lipod_xy_stak(1, lipodixx(gp_mint) + 1) >= boun_box_y2 Then GoTo cicrl002
        '=======================
        'create new pen >>>>>
        '=======================
        If boun_boxx_markit = True Then lipstat(gp_mint) = True
        ' The magenta path sets its width on the separate gp_pen. The normal path below overwrites
        ' dspar_pen's width with the ring width, which replaces any width-3 highlight.
        gp_pen.Color = Color.Magenta
        gp_pen.Width = zz1 / zoom_rrate
        '===================================
        q_gra.DrawEllipse(gp_pen, nx1, ny1, nw1, nw1)
        ents_drawn_counta = ents_drawn_counta + 1
        Return True
cicrl002: 'bypass bbox qc
        '===================================
        dspar_pen.Width = zz1 / zoom_rrate
        q_gra.DrawEllipse(dspar_pen, nx1, ny1, nw1, nw1)
        ents_drawn_counta = ents_drawn_counta + 1
        Return True
arc001:
        ' Type 10 circle: the radius is in row 0 of the first column and the centre in the second.
        ' It is drawn in a square of side 2 * radius / zoom_rrate, at least 2 pixels, with the
        ' top-left corner at the centre minus the radius.
        If lipkode(gp_mint) <> 10 Then GoTo txt001
        xx1 = lipod_xy_stak(0, lipodixx(gp_mint) + 1)
        yy1 = lipod_xy_stak(1, lipodixx(gp_mint) + 1)
        xx2 = lipod_xy_stak(0, lipodixx(gp_mint))
        If xx1 + xx2 < left_scrn Then Exit Function
        If xx1 - xx2 > rght_scrn Then Exit Function
        If yy1 * -1 + xx2 < top_scrn Then Exit Function
        If yy1 * -1 - xx2 > bot_scrn Then Exit Function
        xx1 = xx1 - xx2
        yy1 = yy1 - xx2
        xx1 = (xx1 - view_xx) / zoom_rrate
        yy1 = (yy1 - view_yy) / zoom_rrate
        nx1 = xx1 + screen_width_halff
        ny1 = yy1 + screen_height_halff
        xx2 = xx2 * 2
        nw1 = xx2 / zoom_rrate
        If nw1 < 2 Then nw1 = 2
        ' The box test checks only the centre, strictly.
        If boun_boxx_dspit = False Then GoTo cicnz001
        If lipod_xy_stak(0, lipodixx(gp_mint) + 1) <= boun_box_x1 Then GoTo cicnz001
        If lipod_xy_stak(0, lipodixx(gp_mint) + 1) >= boun_box_x2 Then GoTo cicnz001
        If lipod_xy_stak(1, lipodixx(gp_mint) + 1) <= boun_box_y1 Then GoTo cicnz001
        If lipod_xy_stak(1, lipodixx(gp_mint) + 1) >= boun_box_y2 Then GoTo cicnz001
        '=======================
        'create new pen >>>>>
        '=======================
        If boun_boxx_markit = True Then lipstat(gp_mint) = True
        q_gra.DrawEllipse(Pens.Magenta, nx1, ny1, nw1, nw1)
        ents_drawn_counta = ents_drawn_counta + 1
        Return True
cicnz001: 'bypass bbox qc
        '==========================
        q_gra.DrawEllipse(dspar_pen, nx1, ny1, nw1, nw1)
        ents_drawn_counta = ents_drawn_counta + 1
        Return True
txt001:
        ' Type 63 text block: the first column holds the height in row 0 and the angle in row 1.
        ' Row 0 of the second column indexes lipod_texti, and the third column holds the insertion
        ' point, the only position used for culling.
        If lipkode(gp_mint) <> 63 Then GoTo neoo
        If lipod_xy_stak(0, lipodixx(gp_mint) + 2) < left_scrn Then Exit Function
        If lipod_xy_stak(0, lipodixx(gp_mint) + 2) > rght_scrn Then Exit Function
        If lipod_xy_stak(1, lipodixx(gp_mint) + 2) * -1 < top_scrn Then Exit Function
        If lipod_xy_stak(1, lipodixx(gp_mint) + 2) * -1 > bot_scrn Then Exit Function
        tp = Trim(lipod_texti(lipod_xy_stak(0, lipodixx(gp_mint) + 1)))
        sx1 = lipod_xy_stak(0, lipodixx(gp_mint)) / zoom_rrate 'scaled font height in pixels
        'size range limiting <<<<<<<<<<<<<<<
        If sx1 < 5 Then GoTo chakth
        If sx1 > 1000 Then GoTo chakth
        ' pb_txta keeps only the latest font, and the old one is disposed before the new one
        ' replaces it.
        If pb_txta IsNot Nothing Then pb_txta.Dispose()
        ' GraphicsUnit.Pixel makes the font size a pixel count, matching the zoomed height in sx1
        ' directly.
        pb_txta = New Font("Microsoft Sans Serif", sx1, GraphicsUnit.Pixel)
        xx1 = (lipod_xy_stak(0, lipodixx(gp_mint) + 2) - view_xx) / zoom_rrate
        yy1 = (lipod_xy_stak(1, lipodixx(gp_mint) + 2) - view_yy) / zoom_rrate
        xx1 = xx1 + screen_width_halff
        yy1 = yy1 + screen_height_halff
        nx1 = xx1
        ny1 = yy1
        sx2 = lipod_xy_stak(1, lipodixx(gp_mint)) 'rotation angle
        If sx2 = 0 Then GoTo et7411
        ' q_gra is turned by 360 - angle about its origin. The pixel insertion point is therefore
        ' re-expressed in the turned frame: take its bearing and distance from (0, 0) with Y
        ' negated, shift the bearing by -sx2, wrap it into 0..360, and convert back.
        sx2 = 360 - sx2
        sy1 = get_bearingd(0, 0, nx1, ny1 * -1)
        zz2 = get_distance_Doublee(0, 0, nx1, ny1 * -1)
        sy1 = sy1 + sx2 * -1
        If sy1 > 360 Then sy1 = sy1 - 360
        If sy1 < 0 Then sy1 = sy1 + 360
        nx1 = get_ofst_x_dub(sy1, zz2)
        ny1 = get_ofst_y_dub(sy1, zz2) * -1
        ' RotateTransform changes q_gra for all later drawing, so both drawing paths below rotate
        ' back by -sx2 before returning.
        q_gra.RotateTransform(sx2)
et7411:
        ' custom rotation applied <<<<<<<<<<<<<<<
        '=======================================
        '=========
        If boun_boxx_dspit = False Then GoTo nomatth
        If lipod_xy_stak(0, lipodixx(gp_mint) + 2) <= boun_box_x1 Then GoTo nomatth
        If lipod_xy_stak(0, lipodixx(gp_mint) + 2) >= boun_box_x2 Then GoTo nomatth
        If lipod_xy_stak(1, lipodixx(gp_mint) + 2) <= boun_box_y1 Then GoTo nomatth
        If lipod_xy_stak(1, lipodixx(gp_mint) + 2) >= boun_box_y2 Then GoTo nomatth
        '=======================
        'create new pen >>>>>
        '=======================
        If boun_boxx_markit = True Then lipstat(gp_mint) = True
        ' Subtracting sx1 raises the text by its pixel height, putting the insertion point at the
        ' bottom of the layout box rather than at the top, where DrawString places it.
        q_gra.DrawString(tp, pb_txta, Brushes.Magenta, nx1, ny1 - sx1)
        ents_drawn_counta = ents_drawn_counta + 1
        If sx2 <> 0 Then q_gra.RotateTransform(sx2 * -1)
        Return True
nomatth: 'bypass bbox qc
        gp_brush.Color = dspar_pen.Color
        q_gra.DrawString(tp, pb_txta, gp_brush, nx1, ny1 - sx1)
        If sx2 = 0 Then GoTo bapes
        q_gra.RotateTransform(sx2 * -1)
bapes:
        ents_drawn_counta = ents_drawn_counta + 1
        Return True
chakth:
        ' For text of unusable size outside bounding-box mode, nothing is drawn and False is
        ' returned. If the insertion point lies strictly inside the box, the entity is marked when
        ' enabled and counted as drawn without any output.
        If boun_boxx_dspit = False Then Exit Function
        If lipod_xy_stak(0, lipodixx(gp_mint) + 2) <= boun_box_x1 Then Exit Function
        If lipod_xy_stak(0, lipodixx(gp_mint) + 2) >= boun_box_x2 Then Exit Function
        If lipod_xy_stak(1, lipodixx(gp_mint) + 2) <= boun_box_y1 Then Exit Function
        If lipod_xy_stak(1, lipodixx(gp_mint) + 2) >= boun_box_y2 Then Exit Function
        '=======================
        'create new pen >>>>>
        '=======================
        If boun_boxx_markit = True Then lipstat(gp_mint) = True
        ents_drawn_counta = ents_drawn_counta + 1
        Return True
' Any other type code draws nothing and returns False.
neoo:
        '=========================
        Exit Function
1:
    End Function
End Class
