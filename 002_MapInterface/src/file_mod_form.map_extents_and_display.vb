' Works out the drawing extents of the loaded map entities, groups them into separate clusters of
' overlapping bounding circles, refreshes the layer list and status label, and redraws the map
' onto an off-screen bitmap shown in spb. Each entity k is read through lipkode(k) or lipoka(0, k)
' for its type and lipodixx(k) for its first column in lipod_xy_stak, whose row 0 holds x or a
' count or radius and row 1 holds y. update_siza grows the shared dxf_map_x1..y2 box and must be
' reset by clearing load_map_stata first, as both set_dxf_limits routines do. disp_mapa_screen
' queues a view in run_vx, run_vy and run_vz and loops over dsppa, which prepares the canvas with
' set_clr_scrnn and draws each entity with do_qq_entity. Because dsppa calls DoEvents between
' entities, a new view request or stop_ffs can end a pass early.
Partial Public Class file_mod_form
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Builds one bounding circle per circle, two-point or point-list entity, drops circles that
    ''' lie wholly inside another, chains the rest into families of touching circles, then merges
    ''' families whose boxes overlap and leaves only the family boxes in family_x1..y2 and
    ''' family_ents.
    ''' </summary>
    Private Sub find_main_areazxxxxxxxxxxxxxxxxxx()

        Dim k As Integer, j As Integer, kk As Integer, jj As Integer, jjj As Integer
        Dim xst As Boolean, yst As Boolean


        circy_count = 0
        ' The circle arrays are sized for lipoo_total entries, so one circle per entity always
        ' fits.
        CHK_FM_arrayyy("cirks", lipoo_total - 1, -1, True)


        family_countt = 0
        CHK_FM_arrayyy("fams", 0, -1, True)

        For k = 0 To lipoo_total - 1
            If lipkode(k) = 10 Or lipkode(k) = 15 Then
                ' For types 10 and 15 the first stack value is taken as a radius and doubled, and
                ' the centre is the next x, y pair.
                circy_rad(circy_count) = lipod_xy_stak(0, lipodixx(k)) * 2.0#
                circy_x(circy_count) = lipod_xy_stak(0, lipodixx(k) + 1)
                circy_y(circy_count) = lipod_xy_stak(1, lipodixx(k) + 1)
                circy_famy(circy_count) = -1
                circy_count = circy_count + 1
            End If
            If lipkode(k) = 20 Then
                xx1 = get_distance_Doublee(lipod_xy_stak(0, lipodixx(k)), lipod_xy_stak(1, lipodixx(k)), lipod_xy_stak(0, lipodixx(k) + 1), lipod_xy_stak(1, lipodixx(k) + 1))
                ' Dividing by two and multiplying by two cancel, so the radius is the full
                ' distance between the two points: (0,0) and (6,8) give radius 10 around centre
                ' (3,4).
                circy_rad(circy_count) = (xx1 / 2.0#) * 2.0#
                xx1 = get_halfway(lipod_xy_stak(0, lipodixx(k)), lipod_xy_stak(0, lipodixx(k) + 1))
                yy1 = get_halfway(lipod_xy_stak(1, lipodixx(k)), lipod_xy_stak(1, lipodixx(k) + 1))
                circy_x(circy_count) = xx1
                circy_y(circy_count) = yy1
                circy_famy(circy_count) = -1
                circy_count = circy_count + 1
            End If
            If lipkode(k) = 29 Or lipkode(k) = 44 Then

                ' For types 29 and 44 the first value is a point count; the circle is centred on
                ' the points' bounding box and its radius is the box diagonal, and lists of one
                ' point or fewer add no circle.
                kk = lipod_xy_stak(0, lipodixx(k))
                If kk > 1 Then


                    xx1 = lipod_xy_stak(0, lipodixx(k) + 0 + 1)
                    yy1 = lipod_xy_stak(1, lipodixx(k) + 0 + 1)
                    xx2 = xx1
                    yy2 = yy1
                    For j = 1 To kk - 1
                        px1 = lipod_xy_stak(0, lipodixx(k) + j + 1)
                        py1 = lipod_xy_stak(1, lipodixx(k) + j + 1)
                        If px1 < xx1 Then xx1 = px1
                        If px1 > xx2 Then xx2 = px1
                        If py1 < yy1 Then yy1 = py1
                        If py1 > yy2 Then yy2 = py1
                    Next j
                    px1 = get_halfway(xx1, xx2)
                    py1 = get_halfway(yy1, yy2)
                    xx1 = get_distance_Doublee(xx1, yy1, xx2, yy2)
                    circy_rad(circy_count) = (xx1 / 2.0#) * 2.0#
                    circy_famy(circy_count) = -1
                    circy_x(circy_count) = px1
                    circy_y(circy_count) = py1

                    circy_count = circy_count + 1

                End If

            End If
        Next k

        If circy_count Then


            ' Zeroes every circle kk that lies entirely inside circle k: radius 10 at (0,0)
            ' swallows radius 3 at (4,0) since 4 + 3 <= 10. Of two identical circles only the
            ' first one visited survives, because the zeroed one is skipped as k later.
            For k = 0 To circy_count - 1

                If circy_rad(k) > 0.0# Then
                    For kk = 0 To circy_count - 1

                        If k <> kk Then
                            If circy_rad(kk) > 0.0# Then
                                xx1 = get_distance_Doublee(circy_x(k), circy_y(k), circy_x(kk), circy_y(kk))
                                xx1 = xx1 + circy_rad(kk)
                                If xx1 <= circy_rad(k) Then
                                    circy_rad(kk) = 0.0#
                                End If
                            End If
                        End If
                    Next kk
                End If

            Next k


            sendscrmess("rediming   " & CStr(circy_count))

            jjj = 0
            ' Compacts the surviving circles to the front; circy_famy needs no copy because every
            ' entry is still -1 here.
            For k = 0 To circy_count - 1
                If circy_rad(k) > 0.0# Then
                    circy_x(jjj) = circy_x(k)
                    circy_y(jjj) = circy_y(k)
                    circy_rad(jjj) = circy_rad(k)
                    jjj = jjj + 1
                End If
            Next k
            circy_count = jjj
            CHK_FM_arrayyy("cirks", circy_count - 1, -1, True)

            If circy_count Then
                sendscrmess("sort circles into familys...")
                xst = False
' Picks the first circle with no family and starts a new family at index family_countt with one
' member. When none is left xst stays False and the grouping ends.
Again1z:        For k = 0 To circy_count - 1
                    If circy_rad(k) > 0.0# Then
                        If circy_famy(k) < 0 Then
                            circy_famy(k) = family_countt
                            ' Called before family_ents is written at index family_countt.
                            CHK_FM_arrayyy("fams", 3, 1, False)
                            family_ents(family_countt) = 1
                            xst = True
                            Exit For
                        End If
                    End If
                Next k
                If xst Then
Again2:             xst = False
                    ' Keeps scanning until a pass adds nobody, so families grow through chains of
                    ' contact: radii 3 and 2 with centres 5 apart touch and join.
                    For k = 0 To circy_count - 1
                        If circy_rad(k) > 0.0# Then
                            If circy_famy(k) = family_countt Then
                                For kk = 0 To circy_count - 1
                                    If circy_rad(kk) > 0.0# Then
                                        If k <> kk Then
                                            If circy_famy(kk) < 0 Then
                                                zz1 = get_distance_Doublee(circy_x(k), circy_y(k), circy_x(kk), circy_y(kk))
                                                If zz1 <= circy_rad(k) + circy_rad(kk) Then
                                                    circy_famy(kk) = family_countt
                                                    family_ents(family_countt) = family_ents(family_countt) + 1
                                                    xst = True
                                                End If
                                            End If
                                        End If
                                    End If
                                Next kk
                            End If
                        End If
                    Next k
                    If xst Then GoTo Again2
                    ' The finished family is closed and the search restarts for the next
                    ' unassigned circle.
                    family_countt = family_countt + 1
                    GoTo Again1z
                End If

                sendscrmess("adjust family limits...")

                ' Each family's box is the union of its members' circle squares, seeded from the
                ' first member found.
                If family_countt Then
                    tp = "count: " & CStr(family_countt) & nl & nl
                    For k = 0 To family_countt - 1
                        xst = False
                        For kk = 0 To circy_count - 1
                            If circy_rad(kk) > 0.0# Then
                                If circy_famy(kk) = k Then
                                    If Not xst Then
                                        family_x1(k) = circy_x(kk) - circy_rad(kk)
                                        family_x2(k) = circy_x(kk) + circy_rad(kk)
                                        family_y1(k) = circy_y(kk) - circy_rad(kk)
                                        family_y2(k) = circy_y(kk) + circy_rad(kk)
                                        xst = True
                                    Else
                                        If circy_x(kk) + circy_rad(kk) > family_x2(k) Then family_x2(k) = circy_x(kk) + circy_rad(kk)
                                        If circy_x(kk) - circy_rad(kk) < family_x1(k) Then family_x1(k) = circy_x(kk) - circy_rad(kk)
                                        If circy_y(kk) - circy_rad(kk) < family_y1(k) Then family_y1(k) = circy_y(kk) - circy_rad(kk)
                                        If circy_y(kk) + circy_rad(kk) > family_y2(k) Then family_y2(k) = circy_y(kk) + circy_rad(kk)
                                    End If
                                End If
                            End If
                        Next kk

                        tp = tp & CStr(family_ents(k)) & nl

                        tp = tp & "x1: " & CStr(family_x1(k)) & "  x2: " & CStr(family_x2(k)) & nl
                        tp = tp & "y1: " & CStr(family_y1(k)) & "  y2: " & CStr(family_y2(k)) & nl

                        tp = tp & nl

                    Next k


                    sendscrmess("merge familys...")

' Repeats until no pair merges: an overlapping family kk is folded into k, its count added, and kk
' marked -1 so it is skipped from then on. Because k's box grows during the scan, later tests use
' the enlarged box.
Againfmrg:          xst = False
                    For k = 0 To family_countt - 1
                        If family_ents(k) > 0 Then
                            For kk = 0 To family_countt - 1
                                If k <> kk Then
                                    If family_ents(kk) > 0 Then
                                        yst = True
                                        If family_x1(k) > family_x2(kk) Then yst = False
                                        If family_x2(k) < family_x1(kk) Then yst = False
                                        If family_y1(k) > family_y2(kk) Then yst = False
                                        If family_y2(k) < family_y1(kk) Then yst = False
                                        If yst Then
                                            If family_x2(kk) > family_x2(k) Then family_x2(k) = family_x2(kk)
                                            If family_x1(kk) < family_x1(k) Then family_x1(k) = family_x1(kk)
                                            If family_y1(kk) < family_y1(k) Then family_y1(k) = family_y1(kk)
                                            If family_y2(kk) > family_y2(k) Then family_y2(k) = family_y2(kk)
                                            family_ents(k) = family_ents(k) + family_ents(kk)
                                            family_ents(kk) = -1
                                            xst = True
                                        End If
                                    End If
                                End If
                            Next kk
                        End If
                    Next k
                    If xst Then GoTo Againfmrg

                    ' tp is emptied here, so the message box shows the family count followed by
                    ' blank text.
                    tp = ""
                    jjj = 0
                    ' Keeps only families with a positive count, moving them to the front.
                    For k = 0 To family_countt - 1
                        If family_ents(k) > 0 Then
                            family_x1(jjj) = family_x1(k)
                            family_x2(jjj) = family_x2(k)
                            family_y1(jjj) = family_y1(k)
                            family_y2(jjj) = family_y2(k)
                            family_ents(jjj) = family_ents(k)
                            jjj = jjj + 1
                        End If
                    Next k
                    family_countt = jjj

                    MsgBox(CStr(family_countt) & nl & tp)

                    CHK_FM_arrayyy("fams", family_countt - 1, -1, True)
                    ' Only the family boxes are kept once grouping is done; the circle arrays are
                    ' cut back.
                    circy_count = 0
                    CHK_FM_arrayyy("cirks", 0, -1, True)

                End If

            End If

        End If

    End Sub


    ''' <summary>
    ''' Recomputes the map extents from entity geometry using the type codes in lipkode, skipping
    ''' type 5 entities.
    ''' </summary>
    Private Sub set_dxf_limits_post_conversion()

        Dim k As Integer, jj As Integer
        Dim ccc As Integer


        ' Clearing the flag makes the next update_siza call seed the box from its own point.
        load_map_stata = False
        clrr_map_xywh()

        For k = 0 To lipoo_total - 1

            If lipkode(k) <> 5 Then

                If lipkode(k) = 10 Or lipkode(k) = 15 Then
                    ' A circle adds its four axis extremes: centre (5,5) with radius 2 widens the
                    ' box to x 3..7 and y 3..7.
                    zz1 = lipod_xy_stak(0, lipodixx(k))
                    xx1 = lipod_xy_stak(0, lipodixx(k) + 1)
                    yy1 = lipod_xy_stak(1, lipodixx(k) + 1)
                    update_siza(xx1 - zz1, yy1)
                    update_siza(xx1, yy1 - zz1)
                    update_siza(xx1 + zz1, yy1)
                    update_siza(xx1, yy1 + zz1)
                End If

                If lipkode(k) = 33 Then
                    ' Type 33 contributes three points, type 20 two, and type 30 one, all read
                    ' from consecutive columns.
                    update_siza(lipod_xy_stak(0, lipodixx(k)), lipod_xy_stak(1, lipodixx(k)))
                    update_siza(lipod_xy_stak(0, lipodixx(k) + 1), lipod_xy_stak(1, lipodixx(k) + 1))
                    update_siza(lipod_xy_stak(0, lipodixx(k) + 2), lipod_xy_stak(1, lipodixx(k) + 2))
                End If


                If lipkode(k) = 20 Then
                    update_siza(lipod_xy_stak(0, lipodixx(k)), lipod_xy_stak(1, lipodixx(k)))
                    update_siza(lipod_xy_stak(0, lipodixx(k) + 1), lipod_xy_stak(1, lipodixx(k) + 1))
                End If

                If lipkode(k) = 30 Then
                    update_siza(lipod_xy_stak(0, lipodixx(k)), lipod_xy_stak(1, lipodixx(k)))
                End If

                If lipkode(k) = 29 Or lipkode(k) = 44 Then

                    ' The first value is the point count; the points follow in the next ccc
                    ' columns.
                    ccc = lipod_xy_stak(0, lipodixx(k))
                    If ccc <> 0 Then
                        For jj = 0 To ccc - 1
                            update_siza(lipod_xy_stak(0, lipodixx(k) + jj + 1), lipod_xy_stak(1, lipodixx(k) + jj + 1))
                        Next jj
                    End If

                End If
            End If
        Next k

        ' A box with no width or height is widened by 10 on each side: a single point at (4,4)
        ' gives x -6..14.
        If dxf_map_x1 = dxf_map_x2 Then
            dxf_map_x1 = dxf_map_x1 - 10.0#
            dxf_map_x2 = dxf_map_x2 + 10.0#
        End If

        If dxf_map_y1 = dxf_map_y2 Then
            dxf_map_y1 = dxf_map_y1 - 10.0#
            dxf_map_y2 = dxf_map_y2 + 10.0#
        End If

    End Sub

    ''' <summary>
    ''' Same extent calculation as set_dxf_limits_post_conversion, but the type code is read from
    ''' lipoka(0, k).
    ''' </summary>
    Private Sub set_dxf_limits_pre_conversion()
        Dim k As Integer, jj As Integer
        Dim ccc As Integer


        load_map_stata = False
        clrr_map_xywh()

        For k = 0 To lipoo_total - 1

            If lipoka(0, k) <> 5 Then

                If lipoka(0, k) = 10 Or lipoka(0, k) = 15 Then
                    zz1 = lipod_xy_stak(0, lipodixx(k))
                    xx1 = lipod_xy_stak(0, lipodixx(k) + 1)
                    yy1 = lipod_xy_stak(1, lipodixx(k) + 1)
                    update_siza(xx1 - zz1, yy1)
                    update_siza(xx1, yy1 - zz1)
                    update_siza(xx1 + zz1, yy1)
                    update_siza(xx1, yy1 + zz1)
                End If

                If lipoka(0, k) = 33 Then
                    update_siza(lipod_xy_stak(0, lipodixx(k)), lipod_xy_stak(1, lipodixx(k)))
                    update_siza(lipod_xy_stak(0, lipodixx(k) + 1), lipod_xy_stak(1, lipodixx(k) + 1))
                    update_siza(lipod_xy_stak(0, lipodixx(k) + 2), lipod_xy_stak(1, lipodixx(k) + 2))
                End If


                If lipoka(0, k) = 20 Then
                    update_siza(lipod_xy_stak(0, lipodixx(k)), lipod_xy_stak(1, lipodixx(k)))
                    update_siza(lipod_xy_stak(0, lipodixx(k) + 1), lipod_xy_stak(1, lipodixx(k) + 1))
                End If

                If lipoka(0, k) = 30 Then
                    update_siza(lipod_xy_stak(0, lipodixx(k)), lipod_xy_stak(1, lipodixx(k)))
                End If

            End If
            ' This check sits outside the type 5 test; since 29 and 44 differ from 5 the result is
            ' the same.
            If lipoka(0, k) = 29 Or lipoka(0, k) = 44 Then

                ccc = lipod_xy_stak(0, lipodixx(k))
                If ccc <> 0 Then
                    For jj = 0 To ccc - 1
                        update_siza(lipod_xy_stak(0, lipodixx(k) + jj + 1), lipod_xy_stak(1, lipodixx(k) + jj + 1))
                    Next jj
                End If

            End If
        Next k

        If dxf_map_x1 = dxf_map_x2 Then
            dxf_map_x1 = dxf_map_x1 - 10.0#
            dxf_map_x2 = dxf_map_x2 + 10.0#
        End If

        If dxf_map_y1 = dxf_map_y2 Then
            dxf_map_y1 = dxf_map_y1 - 10.0#
            dxf_map_y2 = dxf_map_y2 + 10.0#
        End If

    End Sub

    ''' <summary>
    ''' Counts type 5 entities whose point in the third column lies outside the current dxf_map box
    ''' and sets their type to 0. The box must already be set, for example by
    ''' set_dxf_limits_pre_conversion.
    ''' </summary>
    Private Function remove_oor_blok_inserts_pre_conversion() As Integer

        Dim k As Integer

        remove_oor_blok_inserts_pre_conversion = 0

        For k = 0 To lipoo_total - 1
            Dim ig As Boolean = False


            If lipoka(0, k) = 5 Then
                If lipod_xy_stak(0, lipodixx(k) + 2) < dxf_map_x1 Then ig = True
                If lipod_xy_stak(0, lipodixx(k) + 2) > dxf_map_x2 Then ig = True
                If lipod_xy_stak(1, lipodixx(k) + 2) < dxf_map_y1 Then ig = True
                If lipod_xy_stak(1, lipodixx(k) + 2) > dxf_map_y2 Then ig = True
            End If

            If ig Then
                remove_oor_blok_inserts_pre_conversion = remove_oor_blok_inserts_pre_conversion + 1
                ' With type 0 the entity no longer matches any type code these routines test for.
                lipoka(0, k) = 0
            End If

        Next k

    End Function


    ''' <summary>
    ''' Grows dxf_map_x1..y2 to include the point. The first call after load_map_stata is cleared
    ''' collapses the box onto that point, so stale extents never leak in.
    ''' </summary>
    Private Sub update_siza(ex1 As Double, ey1 As Double)

        If Not load_map_stata Then
            dxf_map_x1 = ex1
            dxf_map_x2 = ex1
            dxf_map_y1 = ey1
            dxf_map_y2 = ey1
        End If

        If ex1 < dxf_map_x1 Then dxf_map_x1 = ex1
        If ex1 > dxf_map_x2 Then dxf_map_x2 = ex1
        If ey1 < dxf_map_y1 Then dxf_map_y1 = ey1
        If ey1 > dxf_map_y2 Then dxf_map_y2 = ey1

        load_map_stata = True
    End Sub
    ''' <summary>
    ''' Refills the layer list with each layer name and its entity count, restoring each layer's
    ''' checked state and the current selection.
    ''' </summary>
    Private Sub load_layaz()
        Dim k As Integer, jj As Short
        Dim mc() As Integer

        clear_nappa()

        ' ig_dlayarr is held True while the list is cleared, refilled and reselected, and set back
        ' to False at the end.
        ig_dlayarr = True
        editlay_pana.Enabled = False
        laya_cb.Items.Clear()
        If total_nlayers Then
            ' ReDim gives upper bound total_nlayers, so indices 0 to total_nlayers-1 hold the
            ' counts.
            ReDim mc(total_nlayers)


            If lipoo_total Then
                For k = 0 To lipoo_total - 1
                    ' Entities whose layer index is negative or past the last layer are not
                    ' counted.
                    If liplayy(k) >= 0 And liplayy(k) < total_nlayers Then
                        mc(liplayy(k)) = mc(liplayy(k)) + 1
                    End If
                Next k
            End If

            k = 0
            For jj = 0 To total_nlayers - 1
                ' The second argument is the item's checked state, taken from nlayers_stata.
                laya_cb.Items.Add(nlayers(jj) & "  <" & CStr(mc(jj)) & ">", nlayers_stata(jj))
                k = k + mc(jj)
            Next jj

        End If

        laya_cb.SelectedIndex = current_nlayers
        ig_dlayarr = False

    End Sub

    ''' <summary>
    ''' An empty message shows the entity count with a load rating; any other text is shown as is on
    ''' a neutral background.
    ''' </summary>
    Private Sub sendscrmess(txta As String)
        If txta = "" Then
            If lipoo_total = 0 Then
                messlab.ForeColor = Color.Black
                messlab.BackColor = Color.WhiteSmoke
                txta = ""
            ElseIf lipoo_total < 50000 Then
                messlab.ForeColor = Color.White
                messlab.BackColor = Color.Green
                txta = "(optimum)"
            ElseIf lipoo_total < 100000 Then
                messlab.ForeColor = Color.Black
                messlab.BackColor = Color.Orange
                txta = "(medium)"
            Else
                messlab.ForeColor = Color.White
                messlab.BackColor = Color.Red
                txta = "(high)"
            End If
            messlab.Text = "Entities: " & CStr(lipoo_total) & "  " & txta
        Else
            messlab.ForeColor = Color.Black
            messlab.BackColor = Color.WhiteSmoke
            messlab.Text = txta
        End If
        ' Refresh repaints the label at once, so messages show during long loops in
        ' find_main_areazxxxxxxxxxxxxxxxxxx.
        messlab.Refresh()

    End Sub

    ''' <summary>
    ''' Recreates the drawing bitmap at spb's current size and clears it. Unless forced, it returns
    ''' False without touching anything while a draw is running, the form is minimized, or spb is 30
    ''' pixels or less in either direction.
    ''' </summary>
    Private Function set_clr_scrnn(force_clear As Boolean) As Boolean
        If Not force_clear Then
            If map_running Then Return False
            If Me.WindowState = FormWindowState.Minimized Then Return False
            If spb.Width <= 30 Then Return False
            If spb.Height <= 30 Then Return False
        End If

        m_bit_height = spb.Height
        m_bit_width = spb.Width

        ' The old bitmap and its Graphics are disposed before new ones replace them.
        If q_bitt IsNot Nothing Then q_bitt.Dispose()
        If q_gra IsNot Nothing Then q_gra.Dispose()

        q_bitt = New Bitmap(m_bit_width, m_bit_height)
        q_gra = Graphics.FromImage(q_bitt)

        ' Half sizes are the screen origin that dsppa maps the view centre onto.
        screen_width_halff = CInt(m_bit_width / 2)
        screen_height_halff = CInt(m_bit_height / 2)

        spb.Image = q_bitt

        q_gra.Clear(Color.WhiteSmoke)
        ' Only a forced clear is shown at once; otherwise the caller refreshes after drawing.
        If force_clear Then spb.Refresh()
        Return True
    End Function

    ''' <summary>
    ''' Queues the current view and, when no draw is running, redraws until no newer view is
    ''' pending.
    ''' </summary>
    Private Sub disp_mapa_screen()

        stop_ffs = False

        If Not ig_mapar Then

            If Not Me.WindowState = FormWindowState.Minimized Then

                ' Keeps the zoom panel pinned 3 pixels inside spb's bottom-left corner.
                zoom_pana.Left = spb.Left + 3
                zoom_pana.Top = spb.Top + spb.Height - zoom_pana.Height - 3
                zoom_pana.Visible = szc_cb.Checked

                ' run_statar = 1 marks a pending request. If a draw is already running, this is
                ' all that happens: its DoEvents loop sees the flag, abandons the pass, and the
                ' outer loop below picks up the new view.
                run_statar = 1
                run_vx = pview_x
                run_vy = pview_y
                run_vz = pzoom_ratee

                If Not map_running Then

Again:
                    ' Leaves once a pass completes with no request made during it.
                    If run_statar = 0 Then Exit Sub

                    view_xx = run_vx
                    view_yy = run_vy
                    zoom_rrate = run_vz
                    ' A zero zoom is treated as 1 so the divisions in dsppa stay defined.
                    If zoom_rrate = 0.0# Then zoom_rrate = 1.0#
                    run_statar = 0

                    Call dsppa()

                    ' stop_ffs ends the loop even if a new view is pending.
                    If Not stop_ffs Then GoTo Again

                    run_statar = 0
                    stop_ffs = False

                End If
            End If
        End If


    End Sub

    ''' <summary>
    ''' Draws one pass: prepares the canvas, fills the work area white, draws every entity while
    ''' yielding to the message loop, then draws the bounding box. Each exit path clears map_running
    ''' and calls lock_unlock_for_dxfmap(True, False).
    ''' </summary>
    Private Sub dsppa()


        On Error GoTo L0

        ' When the canvas cannot be made, the pass ends before map_running is set.
        If Not set_clr_scrnn(False) Then

            map_running = False
            lock_unlock_for_dxfmap(True, False)
            Exit Sub

        End If

        lock_unlock_for_dxfmap(False, False)
        map_running = True

        work_map_statuss = False

        dokwork()

        set_true_scrn_limits()

        ' With no work area nothing else is drawn, and the cleared canvas is shown.
        If Not work_map_statuss Then
            spb.Refresh()
            map_running = False
            lock_unlock_for_dxfmap(True, False)
            Exit Sub
        End If

        ' World to screen is (world - view) / zoom plus half the bitmap: x 100 with view 50, zoom
        ' 2 and width 800 lands at 425.
        xx1 = (work_map_x1 - view_xx) / zoom_rrate
        yy1 = (work_map_y1 - view_yy) / zoom_rrate

        sx1 = xx1 + screen_width_halff
        sy1 = yy1 + screen_height_halff

        xx2 = (work_map_x2 - view_xx) / zoom_rrate
        yy2 = (work_map_y2 - view_yy) / zoom_rrate

        sx2 = xx2 + screen_width_halff
        sy2 = yy2 + screen_height_halff

        ' The second corner becomes a width and height relative to the first.
        sx2 = sx2 - sx1
        sy2 = sy2 - sy1

        gp_bool_flag = True

        ' The white fill is skipped when the area lies wholly off the bitmap.
        If sx1 > m_bit_width Then gp_bool_flag = False
        If sy1 > m_bit_height Then gp_bool_flag = False
        If sx1 + sx2 < 0 Then gp_bool_flag = False
        If sy1 + sy2 < 0 Then gp_bool_flag = False

        If gp_bool_flag Then

            ' Clips the rectangle to the bitmap, shrinking width or height by whatever lies off
            ' the left, top, right or bottom.
            If sx1 < 0 Then
                sx2 = sx2 + sx1
                sx1 = 0
            End If

            If sy1 < 0 Then
                sy2 = sy2 + sy1
                sy1 = 0
            End If

            If sx1 + sx2 > m_bit_width Then sx2 = m_bit_width - sx1
            If sy1 + sy2 > m_bit_height Then sy2 = m_bit_height - sy1

            q_gra.FillRectangle(Brushes.White, sx1, sy1, sx2, sy2)

        End If

        ' ents_drawn_counta is reset here and checked against 500 below, so progress appears in
        ' batches instead of after every entity.
        tot_ents_drawn_count = 0
        ents_drawn_counta = 0

        If map_dxf_statass Then

            If lipoo_total Then
                Dim k As Integer

                For k = 0 To lipoo_total - 1

                    Call do_qq_entity(k)


                    ' DoEvents lets resizes, new views and stop requests run mid-draw; they can
                    ' call disp_mapa_screen and set run_statar.
                    System.Windows.Forms.Application.DoEvents()

                    ' A pending view or stop abandons this pass; the dash style is reset so the
                    ' next pass starts with a solid pen.
                    If run_statar Or stop_ffs Then
                        map_running = False
                        lock_unlock_for_dxfmap(True, False)
                        dspar_pen.DashStyle = Drawing2D.DashStyle.Solid
                        Exit Sub
                    End If

                    If ents_drawn_counta >= 500 Then
                        tot_ents_drawn_count = tot_ents_drawn_count + ents_drawn_counta
                        ents_drawn_counta = 0
                        spb.Refresh()
                    End If

                Next k

            End If

            dspar_pen.DashStyle = Drawing2D.DashStyle.Solid
            tot_ents_drawn_count = tot_ents_drawn_count + ents_drawn_counta

        End If

        ' The bounding box is drawn last so it sits above the entities.
        If boun_box Then
            set_bounbox_colour()
            Call draw_stretchboxzzz(0, 0, boun_box_x1, boun_box_y1, boun_box_x2, boun_box_y2)
        End If

        spb.Refresh()
        map_running = False
        lock_unlock_for_dxfmap(True, False)
        Exit Sub
' Any run-time error lands here, shows what was drawn so far, and unlocks the same way as a normal
' exit.
L0:

        spb.Refresh()
        MsgBox("Unknown Map Display Error")
        map_running = False

        lock_unlock_for_dxfmap(True, False)



    End Sub


End Class
