Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing

Partial Friend Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws one stored drawing entity, chosen by gp_mint, onto m_gra. lipodixx(gp_mint) is the row
    ''' in lipod_xy_stak where the entity's data starts, and lipkode(gp_mint) picks the layout read
    ''' from there. Each case first rejects the entity against left_scrn, rght_scrn, top_scrn and
    ''' bot_scrn in stored units. It then maps each point as (value - view) / zoom_rrate plus half
    ''' the screen, draws with dspar_pen after set_entity_color_linetype, and adds 1 to
    ''' ents_drawn_counta when something is drawn.
    ''' </summary>
    Friend Sub draw_dxf_entity(ByVal gp_mint As Integer)

        ' Any runtime error, such as an index past the end of lipod_xy_stak, ends the call with
        ' nothing further drawn.
        On Error GoTo errclass1
        ' Entities whose layer flag is False are skipped before any of their data is read.
        If nlayers_stata(liplayy(gp_mint)) = False Then Exit Sub

        ' The width is reset on every call because the filled-ring branch of code 15 sets its own
        ' width on this same shared pen.
        dspar_pen.Width = dxf_line_width

        Select Case lipkode(gp_mint)

            ' Code 44 is a smoothed polyline. Row base holds the vertex count in column 0 and a
            ' closed flag in column 1, and the vertices follow in rows base+1 onward.
            Case 44
                gp_int_3 = lipod_xy_stak(0, lipodixx(gp_mint))
                ' Fewer than two vertices cannot form a curve, so nothing is drawn.
                If gp_int_3 < 2 Then Exit Sub

                ' Four passes count the vertices beyond each view edge, and the curve is skipped
                ' when every vertex is beyond the same edge. Vertices beyond different edges pass
                ' this test and are left to GDI+ clipping.
                gp_int_2 = 0
                For gp_int_1 = 0 To gp_int_3 - 1
                    If lipod_xy_stak(0, lipodixx(gp_mint) + gp_int_1 + 1) < left_scrn Then gp_int_2 += 1
                Next
                If gp_int_2 = gp_int_3 Then Exit Sub

                gp_int_2 = 0
                For gp_int_1 = 0 To gp_int_3 - 1
                    If lipod_xy_stak(0, lipodixx(gp_mint) + gp_int_1 + 1) > rght_scrn Then gp_int_2 += 1
                Next
                If gp_int_2 = gp_int_3 Then Exit Sub

                gp_int_2 = 0
                For gp_int_1 = 0 To gp_int_3 - 1
                    ' The edge tests use negated stored y, while the projection below uses stored
                    ' y as it is.
                    If (lipod_xy_stak(1, lipodixx(gp_mint) + gp_int_1 + 1) * -1) < top_scrn Then gp_int_2 += 1
                Next
                If gp_int_2 = gp_int_3 Then Exit Sub

                gp_int_2 = 0
                For gp_int_1 = 0 To gp_int_3 - 1
                    If (lipod_xy_stak(1, lipodixx(gp_mint) + gp_int_1 + 1) * -1) > bot_scrn Then gp_int_2 += 1
                Next
                If gp_int_2 = gp_int_3 Then Exit Sub

                ' gp_int_1 becomes the last array index, count - 1, and gp_int_2 moves past the
                ' header row to the first vertex.
                gp_int_2 = lipodixx(gp_mint)
                gp_int_1 = lipod_xy_stak(0, gp_int_2) - 1
                gp_int_2 += 1
                ' A closed curve gets one extra slot, which is filled after the loop with a copy
                ' of the first vertex. For 4 vertices the array runs from index 0 to 4.
                If lipod_xy_stak(1, lipodixx(gp_mint)) = 1 Then gp_int_1 += 1
                ReDim gp_com(gp_int_1)

                For gp_int_1 = 0 To lipod_xy_stak(0, lipodixx(gp_mint)) - 1
                    xx1 = (lipod_xy_stak(0, gp_int_1 + gp_int_2) - view_xx) / zoom_rrate
                    yy1 = (lipod_xy_stak(1, gp_int_1 + gp_int_2) - view_yy) / zoom_rrate
                    gp_com(gp_int_1).X = xx1 + screen_width_halff
                    gp_com(gp_int_1).Y = yy1 + screen_height_halff
                Next
                If lipod_xy_stak(1, lipodixx(gp_mint)) = 1 Then
                    gp_com(lipod_xy_stak(0, lipodixx(gp_mint))).X = gp_com(0).X
                    gp_com(lipod_xy_stak(0, lipodixx(gp_mint))).Y = gp_com(0).Y
                End If

                set_entity_color_linetype(gp_mint)
                ' DrawCurve draws a cardinal spline, so the shape passes through each vertex
                ' instead of joining them with straight segments.
                m_gra.DrawCurve(dspar_pen, gp_com)
                ents_drawn_counta += 1

                ' A 6 px endpoint snap circle goes on the first vertex when the second is more
                ' than 22 px away. Each later vertex gets one when it is more than 22 px from the
                ' one before it, so closely packed vertices are left unmarked. On a closed curve
                ' the copied last point is marked over the first when the closing segment is long
                ' enough.
                If snap_mode_E = True Then
                    nx1 = gp_com(0).X
                    ny1 = gp_com(0).Y
                    If get_distance_single(nx1, ny1, gp_com(1).X, gp_com(1).Y) > 22 Then
                        m_gra.DrawEllipse(END_SNAP_PEN,
                                          nx1 - 3, ny1 - 3, 6, 6)
                    End If
                    For gp_int_1 = 1 To gp_com.Count - 1
                        nw1 = nx1
                        nh1 = ny1
                        nx1 = gp_com(gp_int_1).X
                        ny1 = gp_com(gp_int_1).Y
                        If get_distance_single(nx1, ny1, nw1, nh1) > 22 Then
                            m_gra.DrawEllipse(END_SNAP_PEN,
                                              nx1 - 3, ny1 - 3, 6, 6)
                        End If
                    Next
                End If
                Exit Sub
                '--------------------------------------------------------
            Case 29
                ' Code 29 is a straight polyline. It uses the same layout, skip tests and snap
                ' marking as code 44, with the base row, count and closed flag held in the DO_base
                ' variables.
                DO_base_index = lipodixx(gp_mint)
                DO_base_kount = lipod_xy_stak(0, DO_base_index)
                If DO_base_kount < 2 Then Exit Sub

                gp_int_2 = 0
                For gp_int_1 = 0 To DO_base_kount - 1
                    If lipod_xy_stak(0, DO_base_index + gp_int_1 + 1) < left_scrn Then gp_int_2 += 1
                Next
                If gp_int_2 = DO_base_kount Then Exit Sub

                gp_int_2 = 0
                For gp_int_1 = 0 To DO_base_kount - 1
                    If lipod_xy_stak(0, DO_base_index + gp_int_1 + 1) > rght_scrn Then gp_int_2 += 1
                Next
                If gp_int_2 = DO_base_kount Then Exit Sub

                gp_int_2 = 0
                For gp_int_1 = 0 To DO_base_kount - 1
                    If (lipod_xy_stak(1, DO_base_index + gp_int_1 + 1) * -1) < top_scrn Then gp_int_2 += 1
                Next
                If gp_int_2 = DO_base_kount Then Exit Sub

                gp_int_2 = 0
                For gp_int_1 = 0 To DO_base_kount - 1
                    If (lipod_xy_stak(1, DO_base_index + gp_int_1 + 1) * -1) > bot_scrn Then gp_int_2 += 1
                Next
                If gp_int_2 = DO_base_kount Then Exit Sub

                ' Column 1 of the header row is the closed flag, and a value of 1 adds a slot for
                ' the closing copy of the first vertex.
                DO_base_closed = lipod_xy_stak(1, DO_base_index)
                If DO_base_closed = 1 Then
                    ReDim gp_com(DO_base_kount)
                Else
                    ReDim gp_com(DO_base_kount - 1)
                End If

                gp_int_2 = DO_base_index + 1
                For gp_int_1 = 0 To DO_base_kount - 1
                    xx1 = (lipod_xy_stak(0, gp_int_2) - view_xx) / zoom_rrate
                    yy1 = (lipod_xy_stak(1, gp_int_2) - view_yy) / zoom_rrate
                    gp_com(gp_int_1).X = xx1 + screen_width_halff
                    gp_com(gp_int_1).Y = yy1 + screen_height_halff
                    gp_int_2 += 1
                Next
                If DO_base_closed = 1 Then
                    gp_com(DO_base_kount).X = gp_com(0).X
                    gp_com(DO_base_kount).Y = gp_com(0).Y
                End If

                set_entity_color_linetype(gp_mint)
                ' DrawLines joins the vertices with straight segments, unlike the spline of code
                ' 44.
                m_gra.DrawLines(dspar_pen, gp_com)
                ents_drawn_counta += 1

                If snap_mode_E = True Then
                    nx1 = gp_com(0).X
                    ny1 = gp_com(0).Y
                    If get_distance_single(nx1, ny1, gp_com(1).X, gp_com(1).Y) > 22 Then
                        m_gra.DrawEllipse(END_SNAP_PEN,
                                          nx1 - 3, ny1 - 3, 6, 6)
                    End If
                    For gp_int_1 = 1 To gp_com.Count - 1
                        nw1 = nx1
                        nh1 = ny1
                        nx1 = gp_com(gp_int_1).X
                        ny1 = gp_com(gp_int_1).Y
                        If get_distance_single(nx1, ny1, nw1, nh1) > 22 Then
                            m_gra.DrawEllipse(END_SNAP_PEN,
                                              nx1 - 3, ny1 - 3, 6, 6)
                        End If
                    Next
                End If
                Exit Sub
                '--------------------------------------------------------
            Case 20
                ' Code 20 is a single line from row base to row base+1. It is skipped only when
                ' both ends lie beyond the same edge.
                xx1 = lipod_xy_stak(0, lipodixx(gp_mint))
                xx2 = lipod_xy_stak(0, lipodixx(gp_mint) + 1)
                If xx1 < left_scrn And xx2 < left_scrn Then Exit Sub
                If xx1 > rght_scrn And xx2 > rght_scrn Then Exit Sub
                yy1 = lipod_xy_stak(1, lipodixx(gp_mint))
                yy2 = lipod_xy_stak(1, lipodixx(gp_mint) + 1)
                If (yy1 * -1) < top_scrn And (yy2 * -1) < top_scrn Then Exit Sub
                If (yy1 * -1) > bot_scrn And (yy2 * -1) > bot_scrn Then Exit Sub
                xx1 = (xx1 - view_xx) / zoom_rrate
                xx2 = (xx2 - view_xx) / zoom_rrate
                yy1 = (yy1 - view_yy) / zoom_rrate
                yy2 = (yy2 - view_yy) / zoom_rrate
                nx1 = xx1 + screen_width_halff
                ny1 = yy1 + screen_height_halff
                nw1 = xx2 + screen_width_halff
                nh1 = yy2 + screen_height_halff
                ents_drawn_counta += 1
                set_entity_color_linetype(gp_mint)
                m_gra.DrawLine(dspar_pen, nx1, ny1, nw1, nh1)
                ' Both ends are marked together, and only when the line is over 22 px long on
                ' screen.
                If snap_mode_E = True Then
                    If get_distance_single(nx1, ny1, nw1, nh1) > 22 Then
                        m_gra.DrawEllipse(END_SNAP_PEN,
                                          nx1 - 3, ny1 - 3, 6, 6)
                        m_gra.DrawEllipse(END_SNAP_PEN,
                                          nw1 - 3, nh1 - 3, 6, 6)
                    End If
                End If
                Exit Sub
                '--------------------------------------------------------
            Case 33
                ' Code 33 is a filled triangle with its corners in rows base to base+2. Their x
                ' values go into xx1, xx2 and zz1, and their y values into yy1, yy2 and zz2.
                xx1 = lipod_xy_stak(0, lipodixx(gp_mint))
                xx2 = lipod_xy_stak(0, lipodixx(gp_mint) + 1)
                zz1 = lipod_xy_stak(0, lipodixx(gp_mint) + 2)
                If xx1 < left_scrn And xx2 < left_scrn And zz1 < left_scrn Then Exit Sub
                If xx1 > rght_scrn And xx2 > rght_scrn And zz1 > rght_scrn Then Exit Sub
                yy1 = lipod_xy_stak(1, lipodixx(gp_mint))
                yy2 = lipod_xy_stak(1, lipodixx(gp_mint) + 1)
                zz2 = lipod_xy_stak(1, lipodixx(gp_mint) + 2)
                If yy1 * -1 < top_scrn And yy2 * -1 < top_scrn And zz2 * -1 < top_scrn Then Exit Sub
                If yy1 * -1 > bot_scrn And yy2 * -1 > bot_scrn And zz2 * -1 > bot_scrn Then Exit Sub
                ReDim gp_com(2)
                gp_com(0).X = (xx1 - view_xx) / zoom_rrate + screen_width_halff
                gp_com(0).Y = (yy1 - view_yy) / zoom_rrate + screen_height_halff
                gp_com(1).X = (xx2 - view_xx) / zoom_rrate + screen_width_halff
                gp_com(1).Y = (yy2 - view_yy) / zoom_rrate + screen_height_halff
                gp_com(2).X = (zz1 - view_xx) / zoom_rrate + screen_width_halff
                gp_com(2).Y = (zz2 - view_yy) / zoom_rrate + screen_height_halff
                ' The fill takes the pen colour set by set_entity_color_linetype. When
                ' hide_dxf_hatch is True nothing is filled, yet the entity is still counted and
                ' its corners are still marked.
                If hide_dxf_hatch = False Then
                    set_entity_color_linetype(gp_mint)
                    gp_brush.Color = dspar_pen.Color
                    m_gra.FillPolygon(gp_brush, gp_com)
                End If
                ents_drawn_counta += 1
                ' Corner markers here are 8 px across and are drawn without any distance test.
                If snap_mode_E = True Then
                    m_gra.DrawEllipse(END_SNAP_PEN,
                                      gp_com(0).X - 4, gp_com(0).Y - 4, 8, 8)
                    m_gra.DrawEllipse(END_SNAP_PEN,
                                      gp_com(1).X - 4, gp_com(1).Y - 4, 8, 8)
                    m_gra.DrawEllipse(END_SNAP_PEN,
                                      gp_com(2).X - 4, gp_com(2).Y - 4, 8, 8)
                End If
                Exit Sub
                '--------------------------------------------------------
            Case 5
                ' Code 5 is a bare point that draws nothing of its own. When snap_mode_C is on it
                ' shows only a 12 px centre snap marker, and it is never counted.
                xx1 = lipod_xy_stak(0, lipodixx(gp_mint))
                If xx1 < left_scrn Then Exit Sub
                If xx1 > rght_scrn Then Exit Sub
                yy1 = lipod_xy_stak(1, lipodixx(gp_mint))
                If (yy1 * -1) < top_scrn Then Exit Sub
                If (yy1 * -1) > bot_scrn Then Exit Sub
                xx1 = (xx1 - view_xx) / zoom_rrate
                yy1 = (yy1 - view_yy) / zoom_rrate
                nx1 = xx1 + screen_width_halff
                ny1 = yy1 + screen_height_halff
                If snap_mode_C = True Then
                    m_gra.DrawEllipse(CENT_SNAP_PEN,
                                      nx1 - 6, ny1 - 6, 12, 12)
                End If
                Exit Sub
                '--------------------------------------------------------
            Case 30
                xx1 = lipod_xy_stak(0, lipodixx(gp_mint))
                If xx1 < left_scrn Then Exit Sub
                If xx1 > rght_scrn Then Exit Sub
                yy1 = lipod_xy_stak(1, lipodixx(gp_mint))
                If (yy1 * -1) < top_scrn Then Exit Sub
                If (yy1 * -1) > bot_scrn Then Exit Sub
                xx1 = (xx1 - view_xx) / zoom_rrate
                yy1 = (yy1 - view_yy) / zoom_rrate
                nx1 = xx1 + screen_width_halff
                ny1 = yy1 + screen_height_halff
                ' Code 30 is a point drawn as a cross whose arms reach 0.25 stored units, with at
                ' least 1 px. At zoom 0.05 each arm is 5 px.
                nw1 = 0.25 / zoom_rrate
                If nw1 < 1 Then nw1 = 1
                set_entity_color_linetype(gp_mint)
                m_gra.DrawLine(dspar_pen,
                               nx1 - nw1, ny1,
                               nx1 + nw1, ny1)
                m_gra.DrawLine(dspar_pen,
                               nx1, ny1 - nw1,
                               nx1, ny1 + nw1)
                ents_drawn_counta += 1
                If snap_mode_C = True Then
                    m_gra.DrawEllipse(CENT_SNAP_PEN,
                                      nx1 - 6, ny1 - 6, 12, 12)
                End If
                Exit Sub

            ' Code 77 is an arc. Row base holds the radius in column 0, row base+1 holds the start
            ' angle in column 0 and the end angle in column 1, and row base+2 holds the centre.
            Case 77
                ' Each angle is shifted by 90 and wrapped once past 360. get_ofst_x_dub and
                ' get_ofst_y_dub then turn it into an end point at the radius, offset by the
                ' centre.
                sx1 = lipod_xy_stak(0, lipodixx(gp_mint) + 1) + 90
                sx2 = lipod_xy_stak(1, lipodixx(gp_mint) + 1) + 90
                If sx1 > 360 Then sx1 -= 360
                If sx2 > 360 Then sx2 -= 360
                px1 = get_ofst_x_dub(sx1, lipod_xy_stak(0, lipodixx(gp_mint)))
                py1 = get_ofst_y_dub(sx1, lipod_xy_stak(0, lipodixx(gp_mint)))
                px1 += lipod_xy_stak(0, lipodixx(gp_mint) + 2)
                py1 = lipod_xy_stak(1, lipodixx(gp_mint) + 2) + py1
                px2 = get_ofst_x_dub(sx2, lipod_xy_stak(0, lipodixx(gp_mint)))
                py2 = get_ofst_y_dub(sx2, lipod_xy_stak(0, lipodixx(gp_mint)))
                px2 += lipod_xy_stak(0, lipodixx(gp_mint) + 2)
                py2 = lipod_xy_stak(1, lipodixx(gp_mint) + 2) + py2
                ' Only the two end points are tested against the view edges.
                If px1 < left_scrn And px2 < left_scrn Then Exit Sub
                If px1 > rght_scrn And px2 > rght_scrn Then Exit Sub
                If (py1 * -1) < top_scrn And (py2 * -1) < top_scrn Then Exit Sub
                If (py1 * -1) > bot_scrn And (py2 * -1) > bot_scrn Then Exit Sub
                ' Subtracting each angle from 360 gives the clockwise angles that DrawArc takes,
                ' and their difference is the sweep. For a start of 30 and an end of 120, the arc
                ' starts at 240 with a sweep of 90.
                sx1 = 360 - lipod_xy_stak(0, lipodixx(gp_mint) + 1)
                sx2 = 360 - lipod_xy_stak(1, lipodixx(gp_mint) + 1)
                sx1 -= sx2
                If sx1 < 0 Then sx1 += 360
                ' A sweep under 1 degree is drawn as the straight chord between the two end
                ' points.
                If sx1 < 1 Then
                    xx1 = (px1 - view_xx) / zoom_rrate
                    xx2 = (px2 - view_xx) / zoom_rrate
                    yy1 = (py1 - view_yy) / zoom_rrate
                    yy2 = (py2 - view_yy) / zoom_rrate
                    nx1 = xx1 + screen_width_halff
                    ny1 = yy1 + screen_height_halff
                    nw1 = xx2 + screen_width_halff
                    nh1 = yy2 + screen_height_halff
                    set_entity_color_linetype(gp_mint)
                    m_gra.DrawLine(dspar_pen, nx1, ny1, nw1, nh1)
                    ents_drawn_counta += 1
                    Exit Sub
                End If
                ' The corner of the bounding square is the centre minus the radius on both axes,
                ' and its side is the diameter in pixels. Arcs under 4 px across are not drawn.
                xx2 = lipod_xy_stak(0, lipodixx(gp_mint))
                xx1 = lipod_xy_stak(0, lipodixx(gp_mint) + 2) - xx2
                yy1 = lipod_xy_stak(1, lipodixx(gp_mint) + 2) - xx2
                xx1 = (xx1 - view_xx) / zoom_rrate
                yy1 = (yy1 - view_yy) / zoom_rrate
                xx1 += screen_width_halff
                yy1 += screen_height_halff
                xx2 *= 2
                xx2 /= zoom_rrate
                nw1 = xx2
                nx1 = xx1
                ny1 = yy1
                If nw1 < 4 Then Exit Sub
                set_entity_color_linetype(gp_mint)
                m_gra.DrawArc(dspar_pen, nx1, ny1, nw1, nw1, sx2, sx1)
                ents_drawn_counta += 1
                Exit Sub
                '--------------------------------------------------------
            Case 15
                ' Code 15 is a ring. Row base holds the outer radius in column 0 and the inner
                ' radius in column 1, and row base+1 holds the centre. The view test treats the
                ' centre and outer radius as a square.
                xx1 = lipod_xy_stak(0, lipodixx(gp_mint) + 1)
                xx2 = lipod_xy_stak(0, lipodixx(gp_mint))
                If xx1 + xx2 < left_scrn Then Exit Sub
                If xx1 - xx2 > rght_scrn Then Exit Sub
                yy2 = lipod_xy_stak(1, lipodixx(gp_mint))
                yy1 = lipod_xy_stak(1, lipodixx(gp_mint) + 1)
                If (yy1 * -1) + xx2 < top_scrn Then Exit Sub
                If (yy1 * -1) - xx2 > bot_scrn Then Exit Sub
                If hide_dxf_hatch = False Then
                    ' A filled ring is drawn as one circle at the middle radius, stroked with a
                    ' pen as wide as the ring. For an outer radius of 3 and an inner radius of 1,
                    ' the width is 2 and the middle radius is 2, so the stroke covers radii 1 to
                    ' 3.
                    zz1 = xx2 - yy2
                    zz2 = yy2 + zz1 / 2
                    xx1 -= zz2
                    yy1 -= zz2
                    xx1 = (xx1 - view_xx) / zoom_rrate
                    yy1 = (yy1 - view_yy) / zoom_rrate
                    nx1 = xx1 + screen_width_halff
                    ny1 = yy1 + screen_height_halff
                    xx2 = zz2 * 2
                    nw1 = xx2 / zoom_rrate
                    If nw1 < 2 Then nw1 = 2
                    set_entity_color_linetype(gp_mint)
                    ' The width is assigned after set_entity_color_linetype, so the ellipse is
                    ' stroked at the ring thickness in pixels.
                    dspar_pen.Width = zz1 / zoom_rrate
                    m_gra.DrawEllipse(dspar_pen, nx1, ny1, nw1, nw1)
                    ents_drawn_counta += 1
                Else
                    xx1 -= xx2
                    yy1 -= xx2
                    xx1 = (xx1 - view_xx) / zoom_rrate
                    yy1 = (yy1 - view_yy) / zoom_rrate
                    nx1 = xx1 + screen_width_halff
                    ny1 = yy1 + screen_height_halff
                    xx2 *= 2
                    nw1 = xx2 / zoom_rrate
                    If nw1 < 2 Then nw1 = 2
                    set_entity_color_linetype(gp_mint)
                    m_gra.DrawEllipse(dspar_pen, nx1, ny1, nw1, nw1)
                    ents_drawn_counta += 1
                    xx1 = lipod_xy_stak(0, lipodixx(gp_mint) + 1)
                    xx2 = lipod_xy_stak(1, lipodixx(gp_mint))
                    yy1 = lipod_xy_stak(1, lipodixx(gp_mint) + 1)
                    If xx2 <> 0 Then
                        xx1 -= xx2
                        yy1 -= xx2
                        xx1 = (xx1 - view_xx) / zoom_rrate
                        yy1 = (yy1 - view_yy) / zoom_rrate
                        nx1 = xx1 + screen_width_halff
                        ny1 = yy1 + screen_height_halff
                        xx2 *= 2
                        nw1 = xx2 / zoom_rrate
                        If nw1 < 2 Then nw1 = 2
                        set_entity_color_linetype(gp_mint)
                        m_gra.DrawEllipse(dspar_pen, nx1, ny1, nw1, nw1)
                        ents_drawn_counta += 1
                    End If
                End If
                ' Adding half the side to the corner of the bounding box gives back the centre for
                ' the marker. Both circles share that centre, so it does not matter which one was
                ' drawn last.
                If snap_mode_C = True Then
                    nx1 += nw1 / 2
                    ny1 += nw1 / 2
                    m_gra.DrawEllipse(CENT_SNAP_PEN,
                                      nx1 - 6, ny1 - 6, 12, 12)
                End If
                Exit Sub
                '--------------------------------------------------------
            Case 10
                ' Code 10 is a circle. Its radius is in column 0 of row base and its centre in row
                ' base+1. It is tested as a square around the centre and drawn at least 2 px
                ' across.
                xx1 = lipod_xy_stak(0, lipodixx(gp_mint) + 1)
                xx2 = lipod_xy_stak(0, lipodixx(gp_mint))
                If xx1 + xx2 < left_scrn Then Exit Sub
                If xx1 - xx2 > rght_scrn Then Exit Sub
                yy1 = lipod_xy_stak(1, lipodixx(gp_mint) + 1)
                If (yy1 * -1) + xx2 < top_scrn Then Exit Sub
                If (yy1 * -1) - xx2 > bot_scrn Then Exit Sub
                xx1 -= xx2
                yy1 -= xx2
                xx1 = (xx1 - view_xx) / zoom_rrate
                yy1 = (yy1 - view_yy) / zoom_rrate
                nx1 = xx1 + screen_width_halff
                ny1 = yy1 + screen_height_halff
                xx2 *= 2
                nw1 = xx2 / zoom_rrate
                If nw1 < 2 Then nw1 = 2
                set_entity_color_linetype(gp_mint)
                m_gra.DrawEllipse(dspar_pen, nx1, ny1, nw1, nw1)
                ents_drawn_counta += 1
                If snap_mode_C = True Then
                    nx1 += nw1 / 2
                    ny1 += nw1 / 2
                    m_gra.DrawEllipse(CENT_SNAP_PEN,
                                      nx1 - 6, ny1 - 6, 12, 12)
                End If
                Exit Sub
                '--------------------------------------------------------
            Case 63
                ' Code 63 is text. Row base holds the height in column 0 and the rotation in
                ' column 1, row base+1 holds the index into lipod_texti, and row base+2 holds the
                ' insertion point. Only the insertion point is tested against the view.
                If ignore_dxf_text = True Then Exit Sub
                If lipod_xy_stak(0, lipodixx(gp_mint) + 2) < left_scrn Then Exit Sub
                If lipod_xy_stak(0, lipodixx(gp_mint) + 2) > rght_scrn Then Exit Sub
                If (lipod_xy_stak(1, lipodixx(gp_mint) + 2) * -1) < top_scrn Then Exit Sub
                If (lipod_xy_stak(1, lipodixx(gp_mint) + 2) * -1) > bot_scrn Then Exit Sub
                tp = Trim(lipod_texti(lipod_xy_stak(0, lipodixx(gp_mint) + 1)))
                ' The height becomes a pixel font size, and text under 5 px or over 1000 px is
                ' skipped.
                sx1 = lipod_xy_stak(0, lipodixx(gp_mint)) / zoom_rrate
                If sx1 < 5 Or sx1 > 1000 Then Exit Sub
                If pb_txta IsNot Nothing Then pb_txta.Dispose()
                pb_txta = New Font("Microsoft Sans Serif", sx1, GraphicsUnit.Pixel)
                xx1 = (lipod_xy_stak(0, lipodixx(gp_mint) + 2) - view_xx) / zoom_rrate
                yy1 = (lipod_xy_stak(1, lipodixx(gp_mint) + 2) - view_yy) / zoom_rrate
                xx1 += screen_width_halff
                yy1 += screen_height_halff
                nx1 = xx1
                ny1 = yy1
                ' For a non-zero rotation, m_gra is rotated by 360 minus the stored angle about
                ' the origin of its coordinates. The anchor is first turned the opposite way about
                ' that same origin, so the text stays at its place on screen. y is negated going
                ' into get_bearingd and negated again after get_ofst_y_dub, because screen y grows
                ' downward.
                sx2 = lipod_xy_stak(1, lipodixx(gp_mint))
                If sx2 <> 0 Then
                    sx2 = 360 - sx2
                    sy1 = get_bearingd(0, 0, nx1, ny1 * -1)
                    zz2 = get_distance_Doublee(0, 0, nx1, ny1 * -1)
                    sy1 += sx2 * -1
                    If sy1 > 360 Then sy1 -= 360
                    If sy1 < 0 Then sy1 += 360
                    nx1 = get_ofst_x_dub(sy1, zz2)
                    ny1 = get_ofst_y_dub(sy1, zz2) * -1
                    m_gra.RotateTransform(sx2)
                End If
                set_entity_color_linetype(gp_mint)
                gp_brush.Color = dspar_pen.Color
                ' Drawing at ny1 - sx1 places the top of the text one text height above the
                ' anchor.
                m_gra.DrawString(tp, pb_txta, gp_brush, nx1, ny1 - sx1)
                ' The reverse rotation restores m_gra for the entities drawn after this one.
                If sx2 <> 0 Then
                    m_gra.RotateTransform(sx2 * -1)
                End If
                ents_drawn_counta += 1
                Exit Sub
                '--------------------------------------------------------
            Case Else
                ' Codes not listed here draw nothing and are not counted.
                Exit Sub
        End Select

        Exit Sub
errclass1:
    End Sub


End Class
