' Works out a drawing's extents and paints it into the form's picture box. The entity list is
' shared form state: lipoo_total entities, each with a type code (lipkode, or lipoka(0, i) before
' conversion) and an offset lipodixx into the coordinate stack lipod_xy_stak. The limit passes
' reset load_map_stata and feed each relevant point to update_siza, which grows dxf_map_x1..y2,
' and block inserts outside those limits are then dropped. Drawing goes through disp_mapa_screen,
' which repeats dsppa until no newer view request is pending. dsppa rebuilds the back buffer
' through set_clr_scrnn and draws entity by entity, yielding to the message loop between entities.
Imports System.Drawing.Imaging
Imports Microsoft.Win32
Imports System.Drawing.Drawing2D
Imports System.Math
Partial Friend Class dxf_form
    Inherits System.Windows.Forms.Form


#Region "family1"
    ''' <summary>
    ''' Builds a list of circle-like shapes and drops any shape enclosed by another. It then groups
    ''' shapes that touch into families by flood fill, merges families whose bounding boxes overlap,
    ''' and shows the final family count. Results stay in the family arrays, and the circle list is
    ''' emptied at the end.
    ''' </summary>
    Private Sub find_main_areazxxxxxxxxxxxxxxxxxx()

        circy_count = 0
        chk_array("cirks", lipoo_total - 1, -1, True)


        Rem find arcs and circles
        Rem need to find areas where the same circles occur


        family_countt = 0
        chk_array("fams", 0, -1, True)

        Dim i As Int32
        Dim j As Int32
        Dim k As Int32
        Dim kk As Int32
        Dim xkxk As Boolean
        Dim nnogo As Boolean

        For i = 0 To lipoo_total - 1
            Rem find arcs n circles

            xkxk = False
            nnogo = False
            If lipkode(i) = 10 Or lipkode(i) = 15 Then
                ' For codes 10 and 15 the first stack slot is read as the radius and the next slot
                ' as the centre. The stored value is twice that radius, so a radius-5 circle is
                ' kept as 10.
                circy_rad(circy_count) = lipod_xy_stak(0, lipodixx(i)) * 2
                circy_x(circy_count) = lipod_xy_stak(0, lipodixx(i) + 1)
                circy_y(circy_count) = lipod_xy_stak(1, lipodixx(i) + 1)
                circy_famy(circy_count) = -1
                circy_count = circy_count + 1
            End If


            If lipkode(i) = 20 Then
                ' A two-point entity becomes a circle centred on the midpoint of its two points.
                ' xx1 / 2 * 2 gives back the full point distance, so points (0,0) and (6,8) give
                ' centre (3,4) and stored value 10.
                xx1 = get_distance_Doublee(lipod_xy_stak(0, lipodixx(i)), lipod_xy_stak(1, lipodixx(i)), lipod_xy_stak(0, lipodixx(i) + 1), lipod_xy_stak(1, lipodixx(i) + 1))
                circy_rad(circy_count) = xx1 / 2 * 2
                xx1 = get_halfway(lipod_xy_stak(0, lipodixx(i)), lipod_xy_stak(0, lipodixx(i) + 1))
                yy1 = get_halfway(lipod_xy_stak(1, lipodixx(i)), lipod_xy_stak(1, lipodixx(i) + 1))
                circy_x(circy_count) = xx1
                circy_y(circy_count) = yy1
                circy_famy(circy_count) = -1
                circy_count = circy_count + 1
            End If

            If lipkode(i) = 29 Or lipkode(i) = 44 Then
                ' For codes 29 and 44 the first slot holds the point count and the points follow
                ' it. With fewer than two points, nothing is added.
                kk = lipod_xy_stak(0, lipodixx(i))
                If kk > 1 Then
                    xx1 = lipod_xy_stak(0, lipodixx(i) + 0 + 1)
                    yy1 = lipod_xy_stak(1, lipodixx(i) + 0 + 1)
                    xx2 = xx1
                    yy2 = yy1
                    For k = 1 To kk - 1
                        px1 = lipod_xy_stak(0, lipodixx(i) + k + 1)
                        py1 = lipod_xy_stak(1, lipodixx(i) + k + 1)
                        If px1 < xx1 Then xx1 = px1
                        If px1 > xx2 Then xx2 = px1
                        If py1 < yy1 Then yy1 = py1
                        If py1 > yy2 Then yy2 = py1
                    Next k
                    ' The points' bounding box gives the centre, and its full diagonal is stored,
                    ' so a 6 by 8 box gives 10.
                    px1 = get_halfway(xx1, xx2)
                    py1 = get_halfway(yy1, yy2)
                    xx1 = get_distance_Doublee(xx1, yy1, xx2, yy2)
                    circy_rad(circy_count) = xx1 / 2 * 2
                    circy_famy(circy_count) = -1
                    circy_x(circy_count) = px1
                    circy_y(circy_count) = py1
                    circy_count = circy_count + 1
                End If
            End If
        Next i

        If circy_count = 0 Then
            Exit Sub
        End If

        Rem eliminate small circles inside big circles

        For i = 0 To circy_count - 1
            If circy_rad(i) <= 0 Then GoTo label191
            ' Any circle j lying wholly within circle i is zeroed, meaning the centre distance
            ' plus j's value is not above i's value. Identical duplicates collapse to one: the
            ' first zeroes the second, and the zeroed one is then skipped as i.
            For j = 0 To circy_count - 1
                If i <> j Then
                    If circy_rad(j) <= 0 Then GoTo label192
                    xx1 = get_distance_Doublee(circy_x(i), circy_y(i), circy_x(j), circy_y(j))
                    xx1 = xx1 + circy_rad(j)
                    If xx1 <= circy_rad(i) Then
                        circy_rad(j) = 0
                    End If
                End If
label192:
            Next
label191:
        Next i

        sendscrmess("rediming   " & circy_count)

        ' Packs the surviving circles to the front. circy_famy is not copied, which holds only
        ' because every entry is still -1 at this point.
        k = 0
        For i = 0 To circy_count - 1
            If circy_rad(i) > 0 Then
                circy_x(k) = circy_x(i)
                circy_y(k) = circy_y(i)
                circy_rad(k) = circy_rad(i)
                k = k + 1
            End If
        Next i
        circy_count = k
        chk_array("cirks", circy_count - 1, -1, True)

        If circy_count = 0 Then
            Exit Sub
        End If

        sendscrmess("sort circles into familys...")

        xkxk = False
        ' Each pass seeds a new family with the first unassigned circle, and the outer loop ends
        ' when none is left. xkxk is False on each re-entry because the inner loop only ends once
        ' it is False.
        Do

            For i = 0 To circy_count - 1
                If circy_rad(i) <= 0 Then GoTo linea
                If circy_famy(i) >= 0 Then GoTo linea

                circy_famy(i) = CShort(family_countt)
                chk_array("fams", 3, 1, False)
                family_ents(family_countt) = 1
                xkxk = True
                Exit For
linea:
            Next i

            If xkxk = False Then Exit Do


            ' Flood fill: sweep the members of the current family and pull in any unassigned
            ' circle whose centre lies within the sum of the two stored values. Sweeps repeat
            ' until one adds nothing. Because stored values are doubled radii, two radius-5
            ' circles 15 apart join (15 <= 20) although they do not touch.
            Do
                xkxk = False
                For i = 0 To circy_count - 1
                    If circy_rad(i) <= 0 Then GoTo label196
                    If circy_famy(i) <> family_countt Then GoTo label196
                    For j = 0 To circy_count - 1
                        If circy_rad(j) <= 0 Then GoTo linec
                        If i <> j Then
                            If circy_famy(j) >= 0 Then GoTo linec
                            zz1 = get_distance_Doublee(circy_x(i), circy_y(i), circy_x(j), circy_y(j))
                            If zz1 <= (circy_rad(i) + circy_rad(j)) Then
                                circy_famy(j) = CShort(family_countt)
                                family_ents(family_countt) = family_ents(family_countt) + 1
                                xkxk = True
                            End If
                        End If
linec:
                    Next
label196:
                Next i
            Loop Until xkxk = False

            family_countt = family_countt + 1
        Loop


        sendscrmess("adjust family limits...")
        If family_countt = 0 Then
            Exit Sub
        End If

        tp = "count: " & family_countt & nl & nl
        ' Each family's box is the union of squares around its circles, with half-width equal to
        ' the stored value. A single circle at (0,0) with value 10 gives -10..10 on both axes.
        For i = 0 To family_countt - 1
            xkxk = False
            For j = 0 To circy_count - 1
                If circy_rad(j) > 0 Then
                    If circy_famy(j) = i Then
                        If xkxk = False Then
                            family_x1(i) = circy_x(j) - circy_rad(j)
                            family_x2(i) = circy_x(j) + circy_rad(j)
                            family_y1(i) = circy_y(j) - circy_rad(j)
                            family_y2(i) = circy_y(j) + circy_rad(j)
                            xkxk = True
                        Else
                            If circy_x(j) + circy_rad(j) > family_x2(i) Then family_x2(i) = circy_x(j) + circy_rad(j)
                            If circy_x(j) - circy_rad(j) < family_x1(i) Then family_x1(i) = circy_x(j) - circy_rad(j)
                            If circy_y(j) - circy_rad(j) < family_y1(i) Then family_y1(i) = circy_y(j) - circy_rad(j)
                            If circy_y(j) + circy_rad(j) > family_y2(i) Then family_y2(i) = circy_y(j) + circy_rad(j)
                        End If
                    End If
                End If
            Next j

            tp = tp & family_ents(i) & nl
            tp = tp & "x1: " & family_x1(i) & "  x2: " & family_x2(i) & nl
            tp = tp & "y1: " & family_y1(i) & "  y2: " & family_y2(i) & nl

            tp = tp & nl

        Next i

        sendscrmess("merge familys...")
        nnogo = False
        ' Folds any family whose box overlaps or touches family i's box into i, widening i's box
        ' and adding to its count. The absorbed family is marked -1 and ignored from then on.
        ' Sweeps repeat until one merges nothing, because a widened box may now meet other boxes.
        Do
            nnogo = False
            For i = 0 To family_countt - 1
                If family_ents(i) <= 0 Then GoTo lines

                For j = 0 To family_countt - 1
                    If i <> j Then
                        If family_ents(j) <= 0 Then GoTo linex
                        xkxk = True

                        If family_x1(i) > family_x2(j) Then xkxk = False
                        If family_x2(i) < family_x1(j) Then xkxk = False
                        If family_y1(i) > family_y2(j) Then xkxk = False
                        If family_y2(i) < family_y1(j) Then xkxk = False


                        If xkxk = True Then
                            If family_x2(j) > family_x2(i) Then family_x2(i) = family_x2(j)
                            If family_x1(j) < family_x1(i) Then family_x1(i) = family_x1(j)
                            If family_y1(j) < family_y1(i) Then family_y1(i) = family_y1(j)
                            If family_y2(j) > family_y2(i) Then family_y2(i) = family_y2(j)
                            family_ents(i) = family_ents(i) + family_ents(j)
                            family_ents(j) = -1
                            nnogo = True
                        End If
                    End If
linex:
                Next j
lines:
            Next i

            If nnogo = False Then Exit Do
        Loop

        tp = ""
        ' Moves the surviving families to the front and sets family_countt to their number.
        k = 0
        For i = 0 To family_countt - 1
            If family_ents(i) > 0 Then

                family_x1(k) = family_x1(i)
                family_x2(k) = family_x2(i)
                family_y1(k) = family_y1(i)
                family_y2(k) = family_y2(i)
                family_ents(k) = family_ents(i)
                k = k + 1
            End If
        Next i
        family_countt = k

        MsgBox(family_countt & nl & tp)

        chk_array("fams", family_countt - 1, -1, True)


        ' The circle list is emptied; only the family results remain.
        circy_count = 0
        chk_array("cirks", 0, -1, True)

        If family_countt = 0 Then
            Exit Sub
        End If

    End Sub

#End Region

#Region "family2"

    ''' <summary>
    ''' Computes drawing extents from converted entities, with the type taken from lipkode. Code 5
    ''' entries are skipped. Circles (10, 15) add the four points one radius from the centre. Codes
    ''' 33, 20 and 30 add three, two and one stored points, and codes 29 and 44 add their counted
    ''' point list.
    ''' </summary>
    Private Sub set_dxf_limits_post_conversion()

        ' With load_map_stata False, the first update_siza call seeds the extents instead of
        ' widening values left from an earlier pass.
        load_map_stata = False
        clrr_map_xywh()

        Dim i As Int32
        Dim paz As Int32
        Dim px As Int32
        For i = 0 To lipoo_total - 1

            Rem IMPORTANT LINE
            If lipkode(i) = 5 Then Continue For

            If lipkode(i) = 77 Then
            End If

            If lipkode(i) = 10 Or lipkode(i) = 15 Then
                ' Here the first slot is used as the radius itself, not doubled as in the family
                ' routine.
                zz1 = lipod_xy_stak(0, lipodixx(i))
                xx1 = lipod_xy_stak(0, lipodixx(i) + 1)
                yy1 = lipod_xy_stak(1, lipodixx(i) + 1)
                update_siza(xx1 - zz1, yy1)
                update_siza(xx1, yy1 - zz1)

                update_siza(xx1 + zz1, yy1)
                update_siza(xx1, yy1 + zz1)

            End If

            If lipkode(i) = 33 Then

                update_siza(lipod_xy_stak(0, lipodixx(i)), lipod_xy_stak(1, lipodixx(i)))

                update_siza(lipod_xy_stak(0, lipodixx(i) + 1), lipod_xy_stak(1, lipodixx(i) + 1))

                update_siza(lipod_xy_stak(0, lipodixx(i) + 2), lipod_xy_stak(1, lipodixx(i) + 2))

            End If

            If lipkode(i) = 20 Then

                update_siza(lipod_xy_stak(0, lipodixx(i)), lipod_xy_stak(1, lipodixx(i)))

                update_siza(lipod_xy_stak(0, lipodixx(i) + 1), lipod_xy_stak(1, lipodixx(i) + 1))

            End If

            If lipkode(i) = 30 Then

                update_siza(lipod_xy_stak(0, lipodixx(i)), lipod_xy_stak(1, lipodixx(i)))
            End If

            If lipkode(i) = 29 Or lipkode(i) = 44 Then


                paz = lipod_xy_stak(0, lipodixx(i))

                ' A polyline with a zero point count contributes nothing and goes straight to the
                ' next entity.
                If paz = 0 Then GoTo labell

                For px = 0 To paz - 1
                    update_siza(lipod_xy_stak(0, lipodixx(i) + px + 1), lipod_xy_stak(1, lipodixx(i) + px + 1))
                Next

            End If


labell:
        Next i

        ' A zero-width or zero-height extent is widened by 10 on each side. A drawing whose only
        ' point has x = 3 gets x limits of -7 and 13.
        If dxf_map_x1 = dxf_map_x2 Then
            dxf_map_x1 = dxf_map_x1 - 10
            dxf_map_x2 = dxf_map_x2 + 10
        End If

        If dxf_map_y1 = dxf_map_y2 Then
            dxf_map_y1 = dxf_map_y1 - 10
            dxf_map_y2 = dxf_map_y2 + 10
        End If


    End Sub

    ''' <summary>
    ''' Runs the same extents pass as the post-conversion version, but reads the type from lipoka(0,
    ''' i) instead of lipkode.
    ''' </summary>
    Private Sub set_dxf_limits_pre_conversion()

        Rem sometimes the units len overflows
        Rem get ow the incorrect dimensions

        load_map_stata = False
        clrr_map_xywh()

        Dim i As Int32
        Dim paz As Int32
        Dim px As Int32
        For i = 0 To lipoo_total - 1

            Rem IMPORTANT LINE
            If lipoka(0, i) = 5 Then Continue For

            If lipoka(0, i) = 77 Then
            End If

            If lipoka(0, i) = 10 Or lipoka(0, i) = 15 Then
                zz1 = lipod_xy_stak(0, lipodixx(i))
                xx1 = lipod_xy_stak(0, lipodixx(i) + 1)
                yy1 = lipod_xy_stak(1, lipodixx(i) + 1)
                update_siza(xx1 - zz1, yy1)
                update_siza(xx1, yy1 - zz1)

                update_siza(xx1 + zz1, yy1)
                update_siza(xx1, yy1 + zz1)

            End If

            If lipoka(0, i) = 33 Then

                update_siza(lipod_xy_stak(0, lipodixx(i)), lipod_xy_stak(1, lipodixx(i)))

                update_siza(lipod_xy_stak(0, lipodixx(i) + 1), lipod_xy_stak(1, lipodixx(i) + 1))

                update_siza(lipod_xy_stak(0, lipodixx(i) + 2), lipod_xy_stak(1, lipodixx(i) + 2))

            End If

            If lipoka(0, i) = 20 Then

                update_siza(lipod_xy_stak(0, lipodixx(i)), lipod_xy_stak(1, lipodixx(i)))

                update_siza(lipod_xy_stak(0, lipodixx(i) + 1), lipod_xy_stak(1, lipodixx(i) + 1))

            End If

            If lipoka(0, i) = 30 Then

                update_siza(lipod_xy_stak(0, lipodixx(i)), lipod_xy_stak(1, lipodixx(i)))
            End If

            If lipoka(0, i) = 29 Or lipoka(0, i) = 44 Then


                paz = lipod_xy_stak(0, lipodixx(i))

                If paz = 0 Then GoTo label1

                For px = 0 To paz - 1
                    update_siza(lipod_xy_stak(0, lipodixx(i) + px + 1), lipod_xy_stak(1, lipodixx(i) + px + 1))
                Next

            End If


label1:
        Next i

        If dxf_map_x1 = dxf_map_x2 Then
            dxf_map_x1 = dxf_map_x1 - 10
            dxf_map_x2 = dxf_map_x2 + 10
        End If

        If dxf_map_y1 = dxf_map_y2 Then
            dxf_map_y1 = dxf_map_y1 - 10
            dxf_map_y2 = dxf_map_y2 + 10
        End If


    End Sub

    ''' <summary>
    ''' Clears the type of every code 5 entry whose third stack point lies outside the current
    ''' dxf_map limits, and returns how many were cleared. The limits must first come from
    ''' set_dxf_limits_pre_conversion. That pass skips code 5, so the inserts do not widen the box
    ''' they are tested against.
    ''' </summary>
    Private Function remove_oor_blok_inserts_pre_conversion() As Int32

        Dim removes As Int32
        removes = 0

        Dim poss As Boolean
        Dim i As Int32
        For i = 0 To lipoo_total - 1

            poss = False

            If lipoka(0, i) = 5 Then

                If lipod_xy_stak(0, lipodixx(i) + 2) < dxf_map_x1 Then poss = True
                If lipod_xy_stak(0, lipodixx(i) + 2) > dxf_map_x2 Then poss = True
                If lipod_xy_stak(1, lipodixx(i) + 2) < dxf_map_y1 Then poss = True
                If lipod_xy_stak(1, lipodixx(i) + 2) > dxf_map_y2 Then poss = True
            End If

            If poss = True Then
                removes = removes + 1
                ' With the code set to 0, neither the code-5 test nor any other type branch in
                ' this file matches the entry any more.
                lipoka(0, i) = 0

            End If

        Next i

        remove_oor_blok_inserts_pre_conversion = removes

    End Function

#End Region

#Region "readonlyz"

    ''' <summary>
    ''' Grows the extents to include one point. While load_map_stata is False, the point replaces
    ''' all four limits, so callers reset that flag before a fresh pass; the flag is set True
    ''' afterwards.
    ''' </summary>
    Private Sub update_siza(ex1 As Double, ey1 As Double)

        If load_map_stata = False Then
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

    Private Sub load_layaz()
        clear_nappa()
        ' ig_dlayarr stays True across the clear, the refill and the selection change, and goes
        ' False only after SelectedIndex is set.
        ig_dlayarr = True
        editlay_pana.Enabled = False
        laya_cb.Items.Clear()
        If total_nlayers <> 0 Then
            ' Dim p(total_nlayers) gives total_nlayers + 1 zeroed counters. Entities whose layer
            ' index is out of range are not counted.
            Dim p(total_nlayers) As Int32
            Dim i As Int32
            Dim ixa As Short

            If lipoo_total <> 0 Then
                For i = 0 To lipoo_total - 1
                    If liplayy(i) >= 0 And liplayy(i) < total_nlayers Then p(liplayy(i)) = p(liplayy(i)) + 1
                Next i
            End If
            i = 0
            For ixa = 0 To total_nlayers - 1
                ' Each item shows the layer name with its entity count, such as "walls  <12>", and
                ' the Boolean argument sets its checked state from nlayers_stata.
                laya_cb.Items.Add(nlayers(ixa) & "  <" & p(ixa) & ">", nlayers_stata(ixa))
                i = i + p(ixa)
            Next
        End If
        laya_cb.SelectedIndex = current_nlayers
        ig_dlayarr = False

    End Sub

    ''' <summary>
    ''' An empty message turns the label into an entity-count status coloured by load: below 50000
    ''' green, below 100000 orange, otherwise red. For example, 75000 entities shows "Entities:
    ''' 75000  (medium)" on orange. Any other text is shown plainly on a neutral background.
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

            messlab.Text = "Entities: " & lipoo_total & "  " & txta

        Else
            messlab.ForeColor = Color.Black
            messlab.BackColor = Color.WhiteSmoke
            messlab.Text = txta
        End If

        ' Refresh repaints the label at once, so messages sent during long loops appear before
        ' control returns to the message loop.
        messlab.Refresh()
    End Sub

    ''' <summary>
    ''' Rebuilds the off-screen bitmap and its Graphics at the picture box's current size, then
    ''' clears it. Unless forced, it returns False and does nothing while a draw is running, when
    ''' the form is minimized, or when the box is 30 pixels or less in either direction.
    ''' </summary>
    Private Function set_clr_scrnn(force_clear As Boolean) As Boolean

        If force_clear = False Then
            If map_running = True Then Return False

            If WindowState = FormWindowState.Minimized Then Return False
            If spb.Width <= 30 Then Return False
            If spb.Height <= 30 Then Return False
        End If

        m_bit_height = spb.Height
        m_bit_width = spb.Width

        ' The old bitmap and Graphics are disposed before being replaced, so a rebuild does not
        ' keep the previous GDI objects alive.
        If Not (q_bitt Is Nothing) Then
            q_bitt.Dispose()
        End If
        If Not (q_gra Is Nothing) Then
            q_gra.Dispose()
        End If


        q_bitt = New Bitmap(m_bit_width, m_bit_height)

        q_gra = Graphics.FromImage(q_bitt)

        ' The half sizes are the screen centre that dsppa adds when converting map coordinates to
        ' pixels.
        screen_width_halff = m_bit_width / 2
        screen_height_halff = m_bit_height / 2

        spb.Image = q_bitt


        q_gra.Clear(Color.WhiteSmoke)
        If force_clear = True Then
            spb.Refresh()
        End If

        Return True
    End Function


#End Region

#Region "onload"

    ''' <summary>
    ''' Requests a redraw at the current view by recording run_statar and run_vx/vy/vz. If a draw is
    ''' already running (re-entered through DoEvents inside dsppa), this call only leaves the
    ''' request and returns. The running draw then sees run_statar and aborts, and the outer loop
    ''' here redraws with the newest view. Only stop_ffs ends the loop without serving a pending
    ''' request.
    ''' </summary>
    Private Sub disp_mapa_screen()

        stop_ffs = False

        If ig_mapar Then
            Rem during map display switchng from dxf to flight can freeze
            Exit Sub
        End If

        If WindowState = FormWindowState.Minimized Then Exit Sub


        zoom_pana.Left = spb.Left + 3
        ' The zoom panel is pinned 3 pixels inside the bottom-left corner of the picture box.
        zoom_pana.Top = spb.Top + spb.Height - zoom_pana.Height - 3
        zoom_pana.Visible = szc_cb.Checked


        run_statar = 1
        run_vx = pview_x
        run_vy = pview_y
        run_vz = pzoom_ratee

        If map_running = True Then
            Exit Sub
        End If

Label1:
        If run_statar = 0 Then
            GoTo label2
        End If

        view_xx = run_vx
        view_yy = run_vy
        zoom_rrate = run_vz

        ' A zero zoom is replaced by 1 because dsppa divides by it.
        If zoom_rrate = 0 Then zoom_rrate = 1

        ' Cleared before drawing, so only a request that arrives during this draw makes the loop
        ' run again.
        run_statar = 0
        dsppa()

        If stop_ffs = True Then
            GoTo label2
        End If

        GoTo Label1
label2:

        run_statar = 0
        stop_ffs = False
        Exit Sub

    End Sub

    ''' <summary>
    ''' Draws one full frame. Each exit path clears map_running and calls
    ''' lock_unlock_for_dxfmap(True, False), matching the (False, False) call made before drawing.
    ''' </summary>
    Private Sub dsppa()

        On Error GoTo err1

        If set_clr_scrnn(False) = False Then
            map_running = False
            lock_unlock_for_dxfmap(True, False)
            Exit Sub
        End If

        lock_unlock_for_dxfmap(False, False)

        map_running = True

        work_map_statuss = False
        dokwork()
        Form1.set_true_scrn_limits()

        ' When dokwork leaves work_map_statuss False, only the cleared bitmap is shown.
        If work_map_statuss = False Then
            spb.Refresh()
            map_running = False
            lock_unlock_for_dxfmap(True, False)
            Exit Sub
        End If

        ' Map to screen: subtract the view centre, divide by the zoom, then add half the bitmap
        ' size. With work_map_x1 = 100, view_xx = 50, zoom 2 and an 800-pixel width, sx1 = 425.
        xx1 = (work_map_x1 - view_xx) / zoom_rrate
        yy1 = (work_map_y1 - view_yy) / zoom_rrate
        sx1 = xx1 + screen_width_halff
        sy1 = yy1 + screen_height_halff

        xx2 = (work_map_x2 - view_xx) / zoom_rrate
        yy2 = (work_map_y2 - view_yy) / zoom_rrate
        sx2 = xx2 + screen_width_halff
        sy2 = yy2 + screen_height_halff

        ' From here sx2 and sy2 hold the rectangle's width and height rather than its far corner.
        sx2 = sx2 - sx1
        sy2 = sy2 - sy1

        gp_bool_flag = True
        ' The rectangle is filled only if it overlaps the bitmap. A negative origin is moved to 0
        ' with the size reduced by the same amount, and the far edges are cut at the bitmap size.
        If sx1 > m_bit_width Then gp_bool_flag = False

        If sy1 > m_bit_height Then gp_bool_flag = False
        If sx1 + sx2 < 0 Then gp_bool_flag = False
        If sy1 + sy2 < 0 Then gp_bool_flag = False
        If gp_bool_flag = True Then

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


        Dim i As Long
        tot_ents_drawn_count = 0
        ents_drawn_counta = 0
        If map_dxf_statass = True Then


            If lipoo_total <> 0 Then
                For i = 0 To lipoo_total - 1

                    ' After each entity the message loop runs, so new view requests and stop_ffs
                    ' can arrive. Either one ends the draw at once, with the pen's dash style put
                    ' back to solid.
                    do_qq_entity(i)

                    Application.DoEvents()
                    If run_statar <> 0 Or stop_ffs = True Then
                        map_running = False
                        lock_unlock_for_dxfmap(True, False)
                        dspar_pen.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
                        Exit Sub
                    End If

                    ' Once ents_drawn_counta reaches 500, it is added to the total and reset, and
                    ' the box is repainted, so the picture fills in while drawing.
                    If ents_drawn_counta >= 500 Then
                        tot_ents_drawn_count = tot_ents_drawn_count + ents_drawn_counta
                        ents_drawn_counta = 0
                        spb.Refresh()
                    End If


                Next i
                dspar_pen.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
                tot_ents_drawn_count = tot_ents_drawn_count + ents_drawn_counta
            End If
        End If
        ' The bounding box is drawn after the entities so that it lies on top of them.
        If boun_box Then
            set_bounbox_colour()
            draw_stretchboxzz(0, 0, boun_box_x1, boun_box_y1, boun_box_x2, boun_box_y2)
        End If

        spb.Refresh()


        map_running = False
        lock_unlock_for_dxfmap(True, False)

        Exit Sub

' A runtime error anywhere in the frame lands here: the partial image is shown, a message box
' appears, and the lock state is restored.
err1:

        spb.Refresh()

        MsgBox("Unknown Map Display Error")

        map_running = False
        lock_unlock_for_dxfmap(True, False)


    End Sub


#End Region

End Class
