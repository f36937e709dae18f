' Builds offset outlines around points read from xyz_array and writes them to xya_plot_array, for
' closed rings and for open polylines. The closed loader thins and orients the ring, offsets each
' corner, then feeds the result through the MPolygon routines, which must run in order:
' Reset_MPolygon clears the counters, Add_To_MPolygon turns xya_plot_array points into segments,
' Process_MPolygon splits crossings, merges endpoints into a vertex graph, prunes open tails,
' groups connected parts and walks one loop per group from its leftmost vertex, and Dump_MPolygon
' copies one group back into xya_plot_array. The open loader writes both sides and the end caps
' straight into xya_plot_array. All routines share module-level arrays and loop variables, and
' get_crossing_line also serves check_XAY_polygon_for_crossing_lines, which rejects self-crossing
' input rings.
Imports System.Math

Module MPOLY
    ''' <summary>
    ''' Intersection point left by get_crossing_line; it is overwritten on every call that gets past
    ''' the early rejections, so it is only meaningful right after a call that returned True.
    ''' </summary>
    Friend x_intersect As Double
    Friend y_intersect As Double
    ''' <summary>
    ''' Scratch state for Process_MPolygon: the vertex indices for the edge being walked (source,
    ''' target, new link, origin), the leftmost-vertex search, the endpoint matches and the walk's
    ''' step guard.
    ''' </summary>
    Private PM_tgt_links As Integer
    Private PM_new_link As Integer
    Private PM_sce_vert_index As Integer
    Private PM_tgt_vert_index As Integer
    Private PM_left_most_index As Integer
    Private PM_left_most_x As Double
    Private PM_grp_kount As Integer
    Private PM_origin_vertex As Integer
    Private PM_zerod As Integer
    Private PM_oned As Integer
    Private PM_posd As Integer
    Private PM_nkk As Integer
    Private PM_nkki As Integer
    Private PM_vtc As Integer
    Private PM_vfc_found_1 As Integer
    Private PM_vfc_found_2 As Integer
    Private PM_vfc_new_1 As Integer
    Private PM_vfc_new_2 As Integer
    Private PM_newcount As Integer
    Private PM_error_loop_count As Integer
    ''' <summary>
    ''' Scratch state for loadup_new_CLOSED_canopy_offsets_MPOLY_version_OUTLINEe: current, previous
    ''' and next vertex indices, the two perpendicular bearings and their offset points, the
    ''' shoelace sum and the rotation length.
    ''' </summary>
    Private MVO_bec As Integer
    Private MVO_curr_xy As Integer
    Private MVO_before_xy As Integer
    Private MVO_after_xy As Integer
    Private MVO_arc_brg_1 As Double
    Private MVO_arc_brg_2 As Double
    Private MVO_arc_plot_xx_1 As Double
    Private MVO_arc_plot_yy_1 As Double
    Private MVO_arc_plot_xx_2 As Double
    Private MVO_arc_plot_yy_2 As Double
    Private MVO_bearing_before As Single
    Private MVO_bearing_after As Single
    Private MVO_whichwayy As Integer
    Private MVO_area As Double
    Private MVO_i As Integer
    Private MVO_vaz As Integer
    ''' <summary>
    ''' Scratch state for loadup_new_OPEN_canopy_offsets_OUTLINE; MOO_jic stays 0 and is written
    ''' into row 0 of every output point.
    ''' </summary>
    Private MOO_jic As Integer
    Private MOO_curr_xy As Integer
    Private MOO_before_xy As Integer
    Private MOO_after_xy As Integer
    Private MOO_arc_plot_xx_1 As Double
    Private MOO_arc_plot_yy_1 As Double
    Private MOO_arc_plot_xx_2 As Double
    Private MOO_arc_plot_yy_2 As Double
    Private MOO_bearing_before As Double
    Private MOO_bearing_after As Double
    ''' <summary>
    ''' didone, dec, max, Aloop and Bloop are loop variables shared by several routines here, so
    ''' none of them may hold a value across a call to another routine in this module.
    ''' </summary>
    Private didone As Boolean
    Private dec As Integer
    ''' <summary>
    ''' Endpoints of the second segment during the crossing scan, and elsewhere the offset returned
    ''' for one bearing.
    ''' </summary>
    Private xa1 As Double
    Private ya1 As Double
    Private xa2 As Double
    Private ya2 As Double
    ''' <summary>
    ''' Coordinates scaled by 1000 and rounded, used to decide whether two segment endpoints are the
    ''' same vertex.
    ''' </summary>
    Private cx1 As Long
    Private cy1 As Long
    Private qx1 As Long
    Private qy1 As Long
    Private qx2 As Long
    Private qy2 As Long
    Private Aloop As Integer
    Private Bloop As Integer
    Private max As Integer
    ''' <summary>
    ''' Result of Process_MPolygon: group g owns groups_count(g) points stored consecutively in
    ''' groups_stak_xy from column groups_index(g); row 0 is x, row 1 is y.
    ''' </summary>
    Friend groups_total As Integer = 0
    Friend groups_count(0) As Integer
    Friend groups_index(0) As Integer
    Friend groups_stak_xy(1, 0) As Double
    ''' <summary>
    ''' Number of columns of groups_stak_xy in use across all groups.
    ''' </summary>
    Private groups_xy_stak_count As Integer = 0
    ''' <summary>
    ''' Input segments for Process_MPolygon, one per column as x1, y1, x2, y2; crossing segments are
    ''' cut short in place and their remaining pieces appended.
    ''' </summary>
    Private imp_line_count As Integer = 0
    Private imp_line_xy(3, 0) As Double
    ''' <summary>
    ''' Vertex graph built by Process_MPolygon: each vertex has coordinates, up to ten neighbour
    ''' indices in vertz_con(0..9, v), a live link count that pruning sets to 0, and a group id that
    ''' stays -1 until assigned.
    ''' </summary>
    Friend vertz_count As Integer = 0
    Friend vertz_xy(1, 0) As Double
    Friend vertz_con_count(0) As Short
    Friend vertz_con(9, 0) As Integer
    Friend vertz_con_index(0) As Integer
    Friend vertz_grp(0) As Short
    ''' <summary>
    ''' Cleaned input ring or polyline (row 0 x, row 1 y) produced by the canopy loaders and tested
    ''' by check_XAY_polygon_for_crossing_lines.
    ''' </summary>
    Friend xay_count As Integer = 0
    Friend xay(1, 0) As Double
    ''' <summary>
    ''' Keep flags per input point for the two loaders; each loader resizes its own array to
    ''' xyz_count before use.
    ''' </summary>
    Private MVO_xay_flag(xyz_count - 1) As Boolean
    Private MOO_xay_flag(xyz_count - 1) As Boolean

    ''' <summary>
    ''' Only the counters are zeroed; the arrays keep their size and old contents, which are
    ''' overwritten as the counters grow again. It has to run before Add_To_MPolygon, since
    ''' Process_MPolygon seeds its vertex list from segment 0 only when vertz_count is 0.
    ''' </summary>
    Friend Function Reset_MPolygon() As Short
        imp_line_count = 0
        vertz_count = 0
        groups_xy_stak_count = 0
        groups_total = 0
        Return 0
    End Function

    ''' <summary>
    ''' Turns the x, y points in rows 1 and 2 of xya_plot_array into segments appended to
    ''' imp_line_xy, so several calls can accumulate shapes before one Process_MPolygon. Returns -2
    ''' for too few points and 0 otherwise, including for an mptype other than 0, 1 or 2, which adds
    ''' nothing.
    ''' </summary>
    Friend Function Add_To_MPolygon(mptype As Short) As Short
        If mptype = 0 Then
            ' like in a closed polygon
            If xya_plot_array_count <= 2 Then Return -2
            ' A closing point equal to the first is dropped by lowering the shared
            ' xya_plot_array_count itself, so the caller sees one point fewer afterwards; the ring
            ' still closes through the wrap below.
            If xya_plot_array(1, 0) = xya_plot_array(1, xya_plot_array_count - 1) And xya_plot_array(2, 0) = xya_plot_array(2, xya_plot_array_count - 1) Then
                xya_plot_array_count -= 1
                If xya_plot_array_count <= 2 Then Return -2
            End If

            ' Closed ring: n points give n segments, the last joining point n-1 back to point 0;
            ' with 4 points that is 0-1, 1-2, 2-3 and 3-0.
            For dec = 0 To xya_plot_array_count - 1
                max = dec + 1
                If max > xya_plot_array_count - 1 Then max = 0
                ' Grows imp_line_xy first so column imp_line_count is in range for the writes
                ' below.
                chk_Marray("impline", 5, 1, False)
                imp_line_xy(0, imp_line_count) = xya_plot_array(1, dec)
                imp_line_xy(1, imp_line_count) = xya_plot_array(2, dec)
                imp_line_xy(2, imp_line_count) = xya_plot_array(1, max)
                imp_line_xy(3, imp_line_count) = xya_plot_array(2, max)
                imp_line_count += 1
            Next dec
        End If
        ' checked ok with MicroStation.doc and has to both sides like the convex line join to make a closed polygon (not just the one side like the "outline")
        If mptype = 1 Then
            ' like in OUTLINE
            If xya_plot_array_count <= 1 Then Return -2
            ' Open chain: n points give n-1 segments and no closing segment.
            For dec = 0 To xya_plot_array_count - 2
                chk_Marray("impline", 5, 1, False)
                imp_line_xy(0, imp_line_count) = xya_plot_array(1, dec)
                imp_line_xy(1, imp_line_count) = xya_plot_array(2, dec)
                imp_line_xy(2, imp_line_count) = xya_plot_array(1, dec + 1)
                imp_line_xy(3, imp_line_count) = xya_plot_array(2, dec + 1)
                imp_line_count += 1
            Next dec
        End If
        ' checked ok with ALL_PARTS as per in MicroStation documentation (just the one side like the "outline")
        If mptype = 2 Then
            ' seems to miss out one every pair of lines??? over lapping
            ' like in All Parts (in an open polyline at least in the AutoCAD version)
            If xya_plot_array_count <= 1 Then Return -2
            ' The extra increment inside the loop makes it take points in disjoint pairs: with 5
            ' points it adds 0-1 and 2-3, and the last odd point is not used.
            For dec = 0 To xya_plot_array_count - 2
                chk_Marray("impline", 5, 1, False)
                imp_line_xy(0, imp_line_count) = xya_plot_array(1, dec)
                imp_line_xy(1, imp_line_count) = xya_plot_array(2, dec)
                imp_line_xy(2, imp_line_count) = xya_plot_array(1, dec + 1)
                imp_line_xy(3, imp_line_count) = xya_plot_array(2, dec + 1)
                imp_line_count += 1
                dec += 1
            Next dec
        End If
        Return 0
    End Function

    ''' <summary>
    ''' Turns the accumulated segments into closed boundaries: splits crossings, merges endpoints
    ''' into a vertex graph, prunes dangling edges, labels connected groups and walks one loop per
    ''' group into groups_stak_xy. Returns 0 on success, -2 for fewer than two segments, -5 when
    ''' nothing closed remains, and -1 for a walk that never returns to its start or any runtime
    ''' error caught by the handler.
    ''' </summary>
    Friend Function Process_MPolygon() As Short
        On Error GoTo l_panic_solve1

        ' At least two segments are needed for the split and vertex steps; a closed ring from
        ' Add_To_MPolygon(0) always brings at least three.
        If imp_line_count <= 1 Then
            Return -2
        End If


        ' split them lines with crossing lines
        Do
            ' Each pass finds the first crossing pair, splits it and restarts the scan from the
            ' top, since splitting changes the segments being compared; the loop ends on the first
            ' pass that finds no crossing.
            didone = False
            For Aloop = 0 To imp_line_count - 2
                ' Bloop starts at Aloop, but a segment tested against itself shares its endpoints
                ' and is rejected at once by get_crossing_line.
                For Bloop = Aloop To imp_line_count - 1
                    xx1 = imp_line_xy(0, Aloop)
                    yy1 = imp_line_xy(1, Aloop)
                    xx2 = imp_line_xy(2, Aloop)
                    yy2 = imp_line_xy(3, Aloop)

                    xa1 = imp_line_xy(0, Bloop)
                    ya1 = imp_line_xy(1, Bloop)
                    xa2 = imp_line_xy(2, Bloop)
                    ya2 = imp_line_xy(3, Bloop)

                    ' Segments that only meet at an endpoint are not crossings, so the four pieces
                    ' created here, which meet exactly at the intersect, are never reported as
                    ' crossing each other again.
                    If get_crossing_line(xx1, yy1, xx2, yy2, xa1, ya1, xa2, ya2) Then
                        ' The two appended segments run from the intersect to the old far ends of
                        ' A and B, then A and B are cut short to end at the intersect. For example
                        ' A (0,0)-(4,4) and B (0,4)-(4,0) become (0,0)-(2,2), (0,4)-(2,2),
                        ' (2,2)-(4,4) and (2,2)-(4,0).
                        chk_Marray("impline", 5, 1, False)
                        imp_line_xy(0, imp_line_count) = x_intersect
                        imp_line_xy(1, imp_line_count) = y_intersect
                        imp_line_xy(2, imp_line_count) = imp_line_xy(2, Aloop)
                        imp_line_xy(3, imp_line_count) = imp_line_xy(3, Aloop)
                        imp_line_count += 1
                        chk_Marray("impline", 5, 1, False)
                        imp_line_xy(0, imp_line_count) = x_intersect
                        imp_line_xy(1, imp_line_count) = y_intersect
                        imp_line_xy(2, imp_line_count) = imp_line_xy(2, Bloop)
                        imp_line_xy(3, imp_line_count) = imp_line_xy(3, Bloop)
                        imp_line_count += 1
                        ' The truncation has to come after the copies above, which still read the
                        ' old far ends.
                        imp_line_xy(2, Aloop) = x_intersect
                        imp_line_xy(3, Aloop) = y_intersect
                        imp_line_xy(2, Bloop) = x_intersect
                        imp_line_xy(3, Bloop) = y_intersect
                        didone = True
                        Exit For
                    End If
                Next Bloop
                If didone Then
                    Exit For
                End If
            Next Aloop

            If didone = False Then
                Exit Do
            End If
        Loop

        ' change to linked list of vertices and convert to ZERO positive or NEGATIVE, then group etc, get leftmosts, get bearings to next from left to right
        If vertz_count = 0 Then
            chk_Marray("vertz", 5, 1, False)
            vertz_xy(0, vertz_count) = imp_line_xy(0, 0)
            vertz_xy(1, vertz_count) = imp_line_xy(1, 0)
            vertz_con_count(vertz_count) = 0
            vertz_con(vertz_con_count(vertz_count), vertz_count) = 1
            vertz_con_count(vertz_count) += CShort(1)
            vertz_grp(vertz_count) = CShort(-1)
            vertz_count += 1
            chk_Marray("vertz", 5, 1, False)
            vertz_xy(0, vertz_count) = imp_line_xy(2, 0)
            vertz_xy(1, vertz_count) = imp_line_xy(3, 0)
            vertz_con_count(vertz_count) = 0
            vertz_con(vertz_con_count(vertz_count), vertz_count) = 0
            vertz_con_count(vertz_count) += CShort(1)
            vertz_grp(vertz_count) = CShort(-1)
            vertz_count += 1
        End If

        ' Every further segment becomes an edge: each endpoint is matched to an existing vertex or
        ' added as a new one, and the two are then linked.
        For dec = 1 To imp_line_count - 1
            PM_vfc_found_1 = -1
            PM_vfc_found_2 = -1
            ' Looks up both endpoints among existing vertices; with no early exit, the last
            ' matching vertex wins.
            For PM_vtc = 0 To vertz_count - 1
                ' Coordinates are compared after scaling by 1000 and rounding to whole numbers, so
                ' 1.2344 and 1.2341 both become 1234 and merge, while 1.2344 and 1.2346 give 1234
                ' and 1235 and stay apart.
                cx1 = CLng(vertz_xy(0, PM_vtc) * 1000.0#)
                cy1 = CLng(vertz_xy(1, PM_vtc) * 1000.0#)
                qx1 = CLng(imp_line_xy(0, dec) * 1000.0#)
                qy1 = CLng(imp_line_xy(1, dec) * 1000.0#)
                qx2 = CLng(imp_line_xy(2, dec) * 1000.0#)
                qy2 = CLng(imp_line_xy(3, dec) * 1000.0#)
                If cx1 = qx1 And cy1 = qy1 Then PM_vfc_found_1 = PM_vtc
                If cx1 = qx2 And cy1 = qy2 Then PM_vfc_found_2 = PM_vtc
            Next PM_vtc

            ' An unmatched endpoint becomes a new vertex with no links yet; PM_vfc_new_1 or
            ' PM_vfc_new_2 keeps its index for the linking below.
            If PM_vfc_found_1 < 0 Then
                chk_Marray("vertz", 5, 1, False)
                PM_vfc_new_1 = vertz_count
                vertz_xy(0, vertz_count) = imp_line_xy(0, dec)
                vertz_xy(1, vertz_count) = imp_line_xy(1, dec)
                vertz_con_count(vertz_count) = 0
                vertz_grp(vertz_count) = -1
                vertz_count += 1
            End If

            If PM_vfc_found_2 < 0 Then
                chk_Marray("vertz", 5, 1, False)
                PM_vfc_new_2 = vertz_count
                vertz_xy(0, vertz_count) = imp_line_xy(2, dec)
                vertz_xy(1, vertz_count) = imp_line_xy(3, dec)
                vertz_con_count(vertz_count) = 0
                vertz_grp(vertz_count) = -1
                vertz_count += 1
            End If
            ' Links are always added in both directions so each vertex lists its neighbours; the
            ' branches cover both ends found, one found, or neither.
            If PM_vfc_found_1 >= 0 Or PM_vfc_found_2 >= 0 Then
                If PM_vfc_found_1 >= 0 And PM_vfc_found_2 >= 0 Then
                    vertz_con(vertz_con_count(PM_vfc_found_1), PM_vfc_found_1) = PM_vfc_found_2
                    vertz_con_count(PM_vfc_found_1) += CShort(1)
                    vertz_con(vertz_con_count(PM_vfc_found_2), PM_vfc_found_2) = PM_vfc_found_1
                    vertz_con_count(PM_vfc_found_2) += CShort(1)
                Else
                    If PM_vfc_found_1 >= 0 Then
                        vertz_con(vertz_con_count(PM_vfc_found_1), PM_vfc_found_1) = PM_vfc_new_2
                        vertz_con_count(PM_vfc_found_1) += CShort(1)
                        vertz_con(vertz_con_count(PM_vfc_new_2), PM_vfc_new_2) = PM_vfc_found_1
                        vertz_con_count(PM_vfc_new_2) += CShort(1)
                    Else
                        If PM_vfc_found_2 >= 0 Then
                            vertz_con(vertz_con_count(PM_vfc_found_2), PM_vfc_found_2) = PM_vfc_new_1
                            vertz_con_count(PM_vfc_found_2) += CShort(1)
                            vertz_con(vertz_con_count(PM_vfc_new_1), PM_vfc_new_1) = PM_vfc_found_2
                            vertz_con_count(PM_vfc_new_1) += CShort(1)
                        End If
                    End If
                End If
            Else
                vertz_con(vertz_con_count(PM_vfc_new_1), PM_vfc_new_1) = PM_vfc_new_2
                vertz_con_count(PM_vfc_new_1) += CShort(1)
                vertz_con(vertz_con_count(PM_vfc_new_2), PM_vfc_new_2) = PM_vfc_new_1
                vertz_con_count(PM_vfc_new_2) += CShort(1)
            End If
        Next dec

        ' scrub them zeroes from the vertex list
        PM_newcount = 0
        ' Pruning: repeatedly clears any vertex with exactly one link, the free end of an open
        ' tail, until none is left, so only closed loops and the paths joining them keep live
        ' links.
        Do
            didone = False
            For PM_vtc = 0 To vertz_count - 1
                If vertz_con_count(PM_vtc) = 1 Then
                    didone = True
                    vertz_con_count(PM_vtc) = CShort(0)
                    Bloop = vertz_con(0, PM_vtc)
                    ' When the neighbour's only link was back to this vertex the pair is an
                    ' isolated segment, and both are cleared.
                    If vertz_con_count(Bloop) = 1 Then
                        vertz_con_count(Bloop) = CShort(0)
                    Else
                        If vertz_con_count(Bloop) > 1 Then
                            ' Removes the pruned vertex from the neighbour's list by compacting
                            ' it: entries equal to PM_vtc are copied but not kept, so [4,7,9] with
                            ' PM_vtc 7 becomes [4,9] with count 2.
                            PM_newcount = 0
                            For Aloop = 0 To vertz_con_count(Bloop) - 1
                                vertz_con(PM_newcount, Bloop) = vertz_con(Aloop, Bloop)
                                If vertz_con(PM_newcount, Bloop) <> PM_vtc Then PM_newcount += 1
                            Next Aloop
                            vertz_con_count(Bloop) = CShort(PM_newcount)
                        End If
                    End If
                End If
            Next PM_vtc
            If didone = False Then
                Exit Do
            End If
        Loop

        ' Counts vertices by link count; after pruning none has exactly one link, and only the
        ' count with two or more decides the outcome.
        PM_zerod = 0
        PM_oned = 0
        PM_posd = 0
        For PM_vtc = 0 To vertz_count - 1
            If vertz_con_count(PM_vtc) = 1 Then
                PM_oned += 1
            End If
            If vertz_con_count(PM_vtc) = 0 Then
                PM_zerod += 1
            End If
            If vertz_con_count(PM_vtc) > 1 Then
                PM_posd += 1
            End If
        Next PM_vtc

        ' -5 means pruning cleared every vertex, so the input held no closed loop.
        If PM_posd = 0 Then
            Return -5
        End If
        ' Labels connected parts: the first live, ungrouped vertex in index order starts group
        ' groups_total, and the label then spreads to neighbours.
        groups_total = 0
        Do
            didone = False
            For PM_vtc = 0 To vertz_count - 1
                If vertz_con_count(PM_vtc) <> 0 And vertz_grp(PM_vtc) < 0 Then
                    vertz_grp(PM_vtc) = CShort(groups_total)
                    didone = True
                    Exit For
                End If
            Next PM_vtc
            If didone = False Then Exit Do


            ' Sweeps repeat until one full pass labels nothing new, so a group reached through a
            ' long chain can take many sweeps.
            Do
                didone = False
                For PM_vtc = 0 To vertz_count - 1
                    If vertz_grp(PM_vtc) = groups_total Then
                        If vertz_con_count(PM_vtc) <> 0 Then
                            For PM_nkk = 0 To vertz_con_count(PM_vtc) - 1
                                PM_nkki = vertz_con(PM_nkk, PM_vtc)
                                If vertz_grp(PM_nkki) < 0 Then
                                    vertz_grp(PM_nkki) = CShort(groups_total)
                                    didone = True
                                End If
                            Next PM_nkk
                        End If
                    End If
                Next PM_vtc

                If didone = False Then Exit Do
            Loop

            groups_total += 1
            ' Grows groups_count and groups_index whenever their upper bound is not above
            ' groups_total + 2, so the next group and the walk below stay in range.
            chk_Marray("groups", 2, 2, False)
        Loop

        ' get leftmost point for all groups and sort out each group
        PM_left_most_index = -1
        For PM_grp_kount = 0 To groups_total - 1
            PM_left_most_index = -1 ' need to reset this for each group it loops thru ever you fule fool
            For PM_vtc = 0 To vertz_count - 1
                If vertz_con_count(PM_vtc) <> 0 Then
                    If vertz_grp(PM_vtc) <> PM_grp_kount Then GoTo l_uhjk
                    If PM_left_most_index < 0 Then
                        PM_left_most_x = vertz_xy(0, PM_vtc)
                        PM_left_most_index = PM_vtc
                    Else
                        If vertz_xy(0, PM_vtc) < PM_left_most_x Then
                            PM_left_most_x = vertz_xy(0, PM_vtc)
                            PM_left_most_index = PM_vtc
                        End If
                    End If
                End If
l_uhjk:
            Next PM_vtc
            PM_sce_vert_index = PM_left_most_index ' this one has been stored into the next so need another one here
            ' First step: with a reference bearing of 0 the helper measures from 180, taking the
            ' neighbour whose bearing is the smallest amount past 180; neighbours at 190 and 350
            ' give 10 and 170, so the one at 190 is chosen.
            PM_tgt_vert_index = get_targ_link_id_assumming_plus2_and_ignore_1_and_get_leftmost(PM_sce_vert_index, -1, 0.0F)
            ' can point this to the latest group temporarily
            groups_count(PM_grp_kount) = 0
            groups_index(PM_grp_kount) = groups_xy_stak_count
            chk_Marray("groupstak", 2, 1, False)
            groups_stak_xy(0, groups_xy_stak_count) = vertz_xy(0, PM_sce_vert_index)
            groups_stak_xy(1, groups_xy_stak_count) = vertz_xy(1, PM_sce_vert_index)
            groups_xy_stak_count += 1
            chk_Marray("groupstak", 2, 1, False)
            groups_stak_xy(0, groups_xy_stak_count) = vertz_xy(0, PM_tgt_vert_index)
            groups_stak_xy(1, groups_xy_stak_count) = vertz_xy(1, PM_tgt_vert_index)
            groups_xy_stak_count += 1

            ' The walk stops when the next target is this start vertex, which is already stored,
            ' so the start is not repeated at the end.
            PM_origin_vertex = PM_sce_vert_index

            ' Step guard shared by all three branches below.
            PM_error_loop_count = 9999
            Do
                PM_tgt_links = vertz_con_count(PM_tgt_vert_index)
                ' Pruning leaves no live vertex with one link; this branch only sets warning flags
                ' and leaves source and target unchanged, so only the guard ends the loop.
                If PM_tgt_links = 1 Then
                    ' problem, data error
                    global_warningzz(0) = 3
                    global_warningzz(2) = 3
                    ' should be an expected endpoint !!!
                ElseIf PM_tgt_links = 2 Then
                    ' normal operation assume we hit the rightmost bit of arc (the next part of the arc and come back to the left most)
                    PM_new_link = get_targ_link_id_assumming_2_and_ignore_1(PM_tgt_vert_index, PM_sce_vert_index)
                    ' At a two-link vertex the walk continues to the neighbour it did not come
                    ' from.
                    PM_sce_vert_index = PM_tgt_vert_index
                    PM_tgt_vert_index = PM_new_link
                    If PM_origin_vertex = PM_tgt_vert_index Then
                        Exit Do
                    End If
                    chk_Marray("groupstak", 2, 1, False)
                    groups_stak_xy(0, groups_xy_stak_count) = vertz_xy(0, PM_tgt_vert_index)
                    groups_stak_xy(1, groups_xy_stak_count) = vertz_xy(1, PM_tgt_vert_index)
                    groups_xy_stak_count += 1
                Else
                    'hopefully its a polygon of at least 3 links otherwise pretty confused
                    ' should be max of 5 or less
                    sx1 = CSng(get_bearingd(vertz_xy(0, PM_sce_vert_index), vertz_xy(1, PM_sce_vert_index), vertz_xy(0, PM_tgt_vert_index), vertz_xy(1, PM_tgt_vert_index)))
                    ' At a junction the bearing of the edge just walked is passed in; the helper
                    ' reverses it and takes the neighbour with the smallest offset past that back
                    ' bearing, excluding the one just left. Arriving on bearing 90 the back
                    ' bearing is 270, so neighbours at 300 and 0 give 30 and 90 and the one at 300
                    ' is taken.
                    PM_new_link = get_targ_link_id_assumming_plus2_and_ignore_1_and_get_leftmost(PM_tgt_vert_index, PM_sce_vert_index, sx1)
                    PM_sce_vert_index = PM_tgt_vert_index
                    PM_tgt_vert_index = PM_new_link
                    If PM_origin_vertex = PM_tgt_vert_index Then
                        Exit Do
                    End If
                    chk_Marray("groupstak", 2, 1, False)
                    groups_stak_xy(0, groups_xy_stak_count) = vertz_xy(0, PM_tgt_vert_index)
                    groups_stak_xy(1, groups_xy_stak_count) = vertz_xy(1, PM_tgt_vert_index)
                    groups_xy_stak_count += 1
                End If
                PM_error_loop_count -= 1
                ' After 10000 steps without closing, groups_stak_xy is re-created empty and -1
                ' returned.
                If PM_error_loop_count < 0 Then
                    ReDim groups_stak_xy(1, 0)
                    Return -1
                End If
            Loop
            ' Points stored for this group, from groups_index to the current end of the stack.
            groups_count(PM_grp_kount) = groups_xy_stak_count - groups_index(PM_grp_kount)
        Next PM_grp_kount

        Return 0
l_panic_solve1:
        Return CShort(-1)
    End Function

    ''' <summary>
    ''' Copies group grp_numb's traced points into rows 1 and 2 of xya_plot_array, replacing its
    ''' previous contents; row 0 is not written. A group of two or fewer points returns -1 with
    ''' xya_plot_array_count left at 0.
    ''' </summary>
    Friend Function Dump_MPolygon(grp_numb As Integer) As Short
        xya_plot_array_count = 0
        If groups_count(grp_numb) <= 2 Then Return CShort(-1)
        Aloop = groups_index(grp_numb)
        For dec = 0 To groups_count(grp_numb) - 1
            chk_array("xya_redim", 5, 1, False)
            xya_plot_array(1, xya_plot_array_count) = groups_stak_xy(0, Aloop)
            xya_plot_array(2, xya_plot_array_count) = groups_stak_xy(1, Aloop)
            xya_plot_array_count += 1
            Aloop += 1
        Next dec
        Return 0
    End Function

    ''' <summary>
    ''' Chooses the next vertex at a junction. The incoming bearing is reversed by subtracting 180
    ''' and wrapping into 0 to 360, and every other neighbour's bearing is measured onward from it,
    ''' also wrapped; the smallest wins, ties going to the first listed. Returns -1 when no
    ''' neighbour other than ig_this_link exists; -1 as ig_this_link excludes nothing.
    ''' </summary>
    Private Function get_targ_link_id_assumming_plus2_and_ignore_1_and_get_leftmost(ingex As Integer, ig_this_link As Integer, impt_bearing As Single) As Integer
        Dim decC As Integer
        Dim decH As Integer
        Dim ssx2 As Single
        Dim didfnd As Integer

        ' impt_bearing is a by-value copy, so changing it here does not touch the caller's value.
        impt_bearing -= 180.0F
        If impt_bearing < 0 Then impt_bearing += 360.0F
        didfnd = -1
        For decC = 0 To vertz_con_count(ingex) - 1
            If vertz_con(decC, ingex) = ig_this_link Then GoTo l_nrew
            decH = vertz_con(decC, ingex)
            ' sx1 is used as scratch; the caller's sx1 already arrived by value in impt_bearing,
            ' so overwriting it does not disturb the choice.
            sx1 = CSng(get_bearingd(vertz_xy(0, ingex), vertz_xy(1, ingex), vertz_xy(0, decH), vertz_xy(1, decH)))
            sx1 -= impt_bearing
            If sx1 < 0 Then sx1 += 360.0F
            If didfnd < 0 Then
                ssx2 = sx1
                didfnd = vertz_con(decC, ingex)
            Else
                If sx1 < ssx2 Then
                    ssx2 = sx1
                    didfnd = vertz_con(decC, ingex)
                End If
            End If
l_nrew:
        Next decC
        Return didfnd
    End Function

    ''' <summary>
    ''' Returns the neighbour of a two-link vertex that is not ig_this_link, or -1 when the vertex
    ''' does not have exactly two links or both links name ig_this_link.
    ''' </summary>
    Private Function get_targ_link_id_assumming_2_and_ignore_1(ingex As Integer, ig_this_link As Integer) As Integer
        Dim decC As Integer

        If vertz_con_count(ingex) <> 2 Then Return -1
        For decC = 0 To vertz_con_count(ingex) - 1
            If vertz_con(decC, ingex) = ig_this_link Then GoTo l_nrew
            Return vertz_con(decC, ingex)
l_nrew:
        Next decC
        Return -1
    End Function

    ''' <summary>
    ''' Grows one family of module arrays, chosen by arak without regard to case, so the slot at the
    ''' current count is writable. Without forceit it returns while the upper bound exceeds count +
    ''' actual_needed, otherwise the new upper bound is count + expand: with vertz_count 3 and upper
    ''' bound 4, 4 &gt; 4 fails and the vertex arrays grow to upper bound 8. With forceit True the
    ''' upper bound becomes expand itself. An unknown name does nothing.
    ''' </summary>
    Private Sub chk_Marray(arak As String, expand As Integer, actual_needed As Integer, forceit As Boolean)
        If arak.ToLower() = "vertz" Then
            If forceit = False Then
                If vertz_xy.GetUpperBound(1) > (vertz_count + actual_needed) Then
                    Return
                End If
                expand += vertz_count
                forceit = True
            End If

            If forceit Then
                ' All five vertex arrays are resized together so they share one index range;
                ' vertz_con keeps its ten neighbour slots per vertex.
                ReDim Preserve vertz_xy(1, expand)
                ReDim Preserve vertz_con_count(expand)
                ReDim Preserve vertz_con_index(expand)
                ReDim Preserve vertz_con(9, expand)
                ReDim Preserve vertz_grp(expand)
            End If

        Else
            If arak.ToLower() = "impline" Then
                If forceit = False Then
                    If imp_line_xy.GetUpperBound(1) > (imp_line_count + actual_needed) Then
                        Return
                    Else
                        expand += imp_line_count
                        forceit = True
                    End If
                End If

                If forceit Then
                    ReDim Preserve imp_line_xy(3, expand)
                End If
            Else
                If arak.ToLower() = "groupstak" Then
                    If forceit = False Then
                        If groups_stak_xy.GetUpperBound(1) > (groups_xy_stak_count + actual_needed) Then
                            Return
                        Else
                            expand += groups_xy_stak_count
                            forceit = True
                        End If
                    End If

                    If forceit Then
                        ReDim Preserve groups_stak_xy(1, expand)
                    End If
                Else
                    If arak.ToLower() = "groups" Then
                        If forceit = False Then
                            If groups_count.GetUpperBound(0) > (groups_total + actual_needed) Then
                                Return
                            Else
                                expand += groups_total
                                forceit = True
                            End If
                        End If

                        If forceit Then
                            ReDim Preserve groups_count(expand)
                            ReDim Preserve groups_index(expand)
                        End If
                    End If

                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when the two segments cross at a point strictly inside both; shared
    ''' endpoints, a touch at an endpoint, parallel lines or two vertical lines all give False.
    ''' x_intersect and y_intersect are set whenever the line intersection is computed, even if
    ''' False follows.
    ''' </summary>
    Friend Function get_crossing_line(sx1 As Double, sy1 As Double, sx2 As Double, sy2 As Double, tx1 As Double, ty1 As Double, tx2 As Double, ty2 As Double) As Boolean
        Dim distall_s As Double
        Dim distall_t As Double
        Dim distall_x1 As Double
        Dim distall_x2 As Double
        Dim distall_y1 As Double
        Dim distall_y2 As Double

        Dim slope1 As Double
        Dim cept1 As Double
        Dim slope2 As Double
        Dim cept2 As Double

        ' 1.	Αν  οι x1 και y1 του 1ου ευθυγράμμου τμήματος είναι ίσες με τα αντίστοιχα του 2ου, τότε δεν υπάρχει τομή και έξοδος.
        If sx1 = tx1 And sy1 = ty1 Then Return False
        If sx1 = tx2 And sy1 = ty2 Then Return False
        If sx2 = tx1 And sy2 = ty1 Then Return False
        If sx2 = tx2 And sy2 = ty2 Then Return False
        ' Πιο γενικά, αν το max(x1, x2) του 1ου ευθυγράμμου τμήματος είναι μικρότερο από το min(x1, x2) του 2ου, τότε δεν υπάρχει τομή και έξοδος.Αν το max(x1, x2)
        If (sx1 > tx1 And sx1 > tx2) And (sx2 > tx1 And sx2 > tx2) Then Return False
        ' τουΔ2 είναι μικρότερο από το min(x1, x2) του 1ου, τότε δεν υπάρχει τομήκαι έξοδος.Αν το max(y1, y2)
        If (sx1 < tx1 And sx1 < tx2) And (sx2 < tx1 And sx2 < tx2) Then Return False
        ' του 1ου ευθυγράμμου τμήματος είναι μικρότερο από το min(y1, y2) του 2ου, τότε δεν υπάρχει τομήκαι έξοδος.Αν το max(y1, y2)
        If (sy1 > ty1 And sy1 > ty2) And (sy2 > ty1 And sy2 > ty2) Then Return False
        ' τουΔ2 είναι μικρότερο από το min(y1, y2) του 1ου, τότε δεν υπάρχει τομήκαι έξοδος.
        If (sy1 < ty1 And sy1 < ty2) And (sy2 < ty1 And sy2 < ty2) Then Return False
        ' .Βρίσκουμε τη θέση του σημείου R(x, y) της τομής τωνδυο ευθειών που ορίζουν τα ευθύγραμμα τμήματαP1Q1 και P2Q2.
        If sx1 = sx2 Then
            ' first one is a vertical line
            If tx1 = tx2 Then Return False
            ' First segment vertical: its x is the intersect x and the second line's
            ' slope-intercept form gives y; two vertical segments have already returned False,
            ' before any division by zero.
            slope2 = (ty2 - ty1) / (tx2 - tx1)
            cept2 = ty1 - (slope2 * tx1)
            y_intersect = (slope2 * sx1) + cept2
            x_intersect = sx1
        Else
            If tx1 = tx2 Then
                ' second one is a vertical line
                slope1 = (sy2 - sy1) / (sx2 - sx1)
                ' Second segment vertical: the same construction with the roles swapped.
                cept1 = sy1 - (slope1 * sx1)
                y_intersect = (slope1 * tx1) + cept1
                x_intersect = tx1
            Else
                ' both normal lines
                slope1 = (sy2 - sy1) / (sx2 - sx1)
                ' Both lines as y = slope*x + intercept; the intersect x is (cept2 -
                ' cept1)/(slope1 - slope2), and equal slopes return False. For (0,0)-(4,4) against
                ' (0,4)-(4,0): slope1 1, cept1 0, slope2 -1, cept2 4, so x = 4/2 = 2 and y = 2.
                cept1 = sy1 - (slope1 * sx1)

                ' line 1 is slope1 * x + cept1
                slope2 = (ty2 - ty1) / (tx2 - tx1)
                cept2 = ty2 - (slope2 * tx2)
                ' line 2 is slope2 * x + cept2
                ' find the intersect point
                x_intersect = slope1 - slope2
                If x_intersect = 0.0# Then Return False
                x_intersect = (cept2 - cept1) / x_intersect
                y_intersect = (slope1 * x_intersect) + cept1
            End If
        End If
        ' GOT AN INTERSECT POINT HOW ABOUT WHAT FLAGS?
        ' iF BOTH LINES SIT ON IT AND THE SEPERATION IS GREATER THAN THAT THEY CANNOT INTERSECT
        ' So lets SAY THAT a line from the intersect to vertex 1 or 2 is LESS than the vertex, then it must intersect

        distall_s = get_distance_Doublee(sx1, sy1, sx2, sy2)
        distall_t = get_distance_Doublee(tx1, ty1, tx2, ty2)

        distall_x1 = get_distance_Doublee(sx1, sy1, x_intersect, y_intersect)
        distall_x2 = get_distance_Doublee(sx2, sy2, x_intersect, y_intersect)
        distall_y1 = get_distance_Doublee(tx1, ty1, x_intersect, y_intersect)
        distall_y2 = get_distance_Doublee(tx2, ty2, x_intersect, y_intersect)

        If distall_x1 >= distall_s Then Return False
        If distall_x2 >= distall_s Then Return False
        If distall_y1 >= distall_t Then Return False
        If distall_y2 >= distall_t Then Return False
        Return True
    End Function

    ''' <summary>
    ''' Reports whether the closed ring in xay has two non-adjacent edges that cross. Edge C runs
    ''' from point C to the next point, wrapping to 0, and is tested against every other edge except
    ''' itself and the edges just before and after it, which share an endpoint; each pair is thus
    ''' tested from both sides. With three points every other edge is adjacent, so the result is
    ''' False.
    ''' </summary>
    Friend Function check_XAY_polygon_for_crossing_lines() As Boolean
        Dim decC As Integer
        Dim decB As Integer
        Dim decA As Integer
        Dim decJ As Integer
        Dim decK As Integer
        Dim retflag As Boolean

        For decC = 0 To xay_count - 1
            decB = decC + 1
            If decB >= xay_count Then
                decB = 0
            End If

            ' xx1, yy1, xx2 and yy2 are module-wide scratch values and are overwritten here.
            xx1 = xay(0, decC)
            yy1 = xay(1, decC)
            xx2 = xay(0, decB)
            yy2 = xay(1, decB)

            For decK = 0 To xay_count - 1
                decA = decC - 1
                If decA < 0 Then decA = xay_count - 1
                If decK = decC Then GoTo l_fdggg
                If decK = decA Then GoTo l_fdggg
                If decK = decB Then GoTo l_fdggg
                decJ = decK + 1
                If decJ >= xay_count Then decJ = 0
                retflag = get_crossing_line(xx1, yy1, xx2, yy2, xay(0, decK), xay(1, decK), xay(0, decJ), xay(1, decJ))
                If retflag Then Return True
l_fdggg:
            Next decK
        Next decC
        Return False
    End Function

    ''' <summary>
    ''' Builds a closed offset outline around the points in xyz_array and leaves it in
    ''' xya_plot_array. The points are thinned, checked for self-crossing, put in one orientation
    ''' and rotated to start at the leftmost point; each corner gets offset points at right angles
    ''' to its two edges, with filler on wider turns, and the ring goes through the MPolygon
    ''' routines to split its crossings and keep one traced loop. Returns 0, -1 for too few usable
    ''' points, -2 for fewer than three inputs or any MPolygon failure, -3 for a self-crossing
    ''' input.
    ''' </summary>
    Friend Function loadup_new_CLOSED_canopy_offsets_MPOLY_version_OUTLINEe(north1 As Double) As Short
        ' needs the following if using MPOLY, used by CAD
        '  XYA_Plot_Array
        '  XYA_Plot_Array_Count
        ' REQUIRES Canopy X Y Z xyz_array(0,?)=x, xyz_Array(1,?)=y, xyz_Array(2,?)=z
        ' SHOULD ALSO REQUIRE XYA_PLOT_ARRAY AS ONE CLOCKWISE POLYGON

        xya_plot_array_count = 0
        If xyz_count <= 2 Then Return CShort(-2)
        MVO_before_xy = 0
        MVO_whichwayy = 0
        ReDim MVO_xay_flag(xyz_count - 1)
        ' Trims xyz_array to exactly xyz_count columns, keeping its values.
        ReDim Preserve xyz_array(2, xyz_count - 1)
        ' if to the origin is more than half a unit then add the line
        For dec = 0 To xyz_count - 1
            MVO_xay_flag(dec) = True
        Next dec
        dec = 0
        Do
            ' Point 0 is always kept; the scan ends once the reference reaches the last point or
            ' the inner search runs off the end.
            If dec = xyz_count - 1 Then Exit Do
            max = dec
            Do
                max += 1
                If max > xyz_count - 1 Then
                    Exit Do
                End If
                xx1 = get_distance_Doublee(xyz_array(0, dec), xyz_array(1, dec), xyz_array(0, max), xyz_array(1, max))
                If xx1 > (map_units_factor * 0.5#) Then
                    dec = max
                    Exit Do
                End If
                MVO_xay_flag(max) = False
            Loop
            If max > xyz_count - 1 Then
                Exit Do
            End If
        Loop
        ' xyz_count shpuld have gone into the xyz_count set of numbs
        If dec <= xyz_count - 1 Then
            ' dec holds the last kept point; if it lies within the same half unit of point 0 it
            ' repeats the start of the ring and is dropped.
            xx1 = get_distance_Doublee(xyz_array(0, dec), xyz_array(1, dec), xyz_array(0, 0), xyz_array(1, 0))
            If xx1 <= (map_units_factor * 0.5#) Then
                ' dont use this one cause it is a repeat when closing
                MVO_xay_flag(dec) = False
            End If
        Else
            ' loop point did not get close enough to the end
            global_warningzz(0) = 3
            global_warningzz(2) = 3
            Return CShort(-1)
        End If

        ' forget the ones that have been identified as too close together, move them back in.
        xay_count = 0
        ' xay is sized for every input point, and the later ReDim leaves two spare columns past
        ' the kept count, one of which holds the closing copy used by the area sum.
        ReDim Preserve xay(1, xyz_count + 1)
        For dec = 0 To xyz_count - 1
            If MVO_xay_flag(dec) Then
                xay(0, xay_count) = xyz_array(0, dec)
                xay(1, xay_count) = xyz_array(1, dec)
                xay_count += 1
            End If
        Next dec
        ReDim Preserve xay(1, xay_count + 1)
        ' A ring needs at least three distinct points.
        If xay_count <= 2 Then Return CShort(-1)

        ' this one checked with the same array handle that
        ' the exe has but set up differently.      

        If check_XAY_polygon_for_crossing_lines() Then Return CShort(-3)

        ' copy it in (x,y,No Z) then ensure that we have a clockwise polygon

        xay(0, xay_count) = xay(0, 0)
        xay(1, xay_count) = xay(1, 0)
        xay_count += 1

        ' Shoelace sum over the ring with its temporary closing copy, which is then dropped by
        ' lowering xay_count. For the square (0,0),(1,0),(1,1),(0,1), counter-clockwise when y
        ' increases upward, the terms are 0, 0, -2 and 0, so the area is -1 and the points are
        ' reversed below.
        MVO_area = 0.0#
        For MVO_i = 0 To xay_count - 2
            MVO_area += (xay(0, MVO_i + 1) - xay(0, MVO_i)) * (xay(1, MVO_i + 1) + xay(1, MVO_i))
        Next MVO_i
        MVO_area /= 2.0#
        xay_count -= 1
        If MVO_area <= 0.0# Then
            ' clockwise
            MVO_whichwayy = CInt(Int(xay_count / 2))
            MVO_curr_xy = xay_count - 1
            For dec = 0 To MVO_whichwayy - 1
                xx1 = xay(0, dec)
                yy1 = xay(1, dec)
                xay(0, dec) = xay(0, MVO_curr_xy)
                xay(1, dec) = xay(1, MVO_curr_xy)
                xay(0, MVO_curr_xy) = xx1
                xay(1, MVO_curr_xy) = yy1
                MVO_curr_xy -= 1
            Next dec
        End If

        ' ensure that the leftmost top point is the first one

        xx1 = xay(0, 0)
        yy1 = xay(1, 0)
        ' Finds the smallest x; on a tie the earlier point stays, and y is not compared.
        max = 0
        For dec = 1 To xay_count - 1
            If xay(0, dec) < xx1 Then
                xx1 = xay(0, dec)
                max = dec
            End If
        Next dec
        If max <> 0 Then
            ' Rotates the ring to start at point max without changing its direction: the points
            ' from max onward, then those before it, are copied past the end into a doubled xay,
            ' then moved back to the front. With 5 points and max 3 the order becomes 3, 4, 0, 1,
            ' 2.
            MVO_vaz = xay_count
            ReDim Preserve xay(1, MVO_vaz * 2)
            For dec = max To MVO_vaz - 1
                xay(0, xay_count) = xay(0, dec)
                xay(1, xay_count) = xay(1, dec)
                xay_count += 1
            Next dec
            For dec = 0 To max - 1
                xay(0, xay_count) = xay(0, dec)
                xay(1, xay_count) = xay(1, dec)
                xay_count += 1
            Next dec
            xay_count = 0
            For dec = 0 To MVO_vaz - 1
                xay(0, dec) = xay(0, MVO_vaz + dec)
                xay(1, dec) = xay(1, MVO_vaz + dec)
                xay_count += 1
            Next dec
        End If

        ' checked and errors in case the vertex is very sharp, by making it two arc triangles.
        MVO_curr_xy = 0
        ' For each corner in ring order the previous and next points wrap around, and both
        ' bearings run from the corner toward its neighbours.
        For dec = 0 To xay_count - 1
            MVO_after_xy = MVO_curr_xy + 1
            If MVO_after_xy > xay_count - 1 Then
                MVO_after_xy = 0
            End If
            MVO_before_xy = MVO_curr_xy - 1
            If MVO_before_xy < 0 Then
                MVO_before_xy = xay_count - 1
            End If
            MVO_bearing_before = get_bearingd(xay(0, MVO_curr_xy), xay(1, MVO_curr_xy) * 1.0#, xay(0, MVO_before_xy), xay(1, MVO_before_xy) * 1.0#)
            MVO_bearing_after = get_bearingd(xay(0, MVO_curr_xy), xay(1, MVO_curr_xy) * 1.0#, xay(0, MVO_after_xy), xay(1, MVO_after_xy) * 1.0#)

            '   ok got the two bearings, lets get the offsets
            ' start brg is bearing_before + 90.0d but change to between 360.0d and 0.0d
            MVO_arc_brg_1 = MVO_bearing_before + 90.0F
            If MVO_arc_brg_1 >= 360.0# Then
                MVO_arc_brg_1 -= 360.0#
            End If
            ' end brg is bearing_after - 90.0d but change to between 360.0d and 0.0d
            MVO_arc_brg_2 = MVO_bearing_after - 90.0F
            If MVO_arc_brg_2 < 0.0# Then
                MVO_arc_brg_2 += 360.0#
            End If
            ' get angle covered zz2 = zz2 - zz1
            zz1 = MVO_arc_brg_1
            ' zz2 becomes the sweep from the first offset bearing to the second, wrapped into 0 to
            ' 360. On a straight run, with the previous point at bearing 180 and the next at 0,
            ' both offset bearings are 270 and the sweep is 0, so one point is written.
            zz2 = MVO_arc_brg_2
            zz2 -= zz1
            If zz2 < 0.0# Then
                zz2 += 360.0#
            End If
            ' if angle covered to different lines goes over the 360 degrees annoy change to 0.0d
            ' This of course will cause an unwanted line perpendicular to the point for the pun and lance bits
            If zz2 > 359.9 Then
                zz2 = 0.0#
            End If

            ' if angle covered to different lines is less than 20.0d then forget the arc and put in one line
            ' at mid bearing with distance converted to an arc chord length at arc_radius as the offsets.
            ' else put in two lines at arc_radius from the center point.
            ' will start with the 20.0d entry point (will do more lines if interval needed).
            ' just relax cause its going to be ok.
            ' The new arcs will include the first one so stuff with the rest after the gitgo.
            If zz2 <= 20.0# Then
                ' if less than 20.0d then simply find center bearing then get one line of length
                ' chord distance at length arc_radius at centre bearing of string of two bearings
                zz1 += zz2 / 2.0#
                If zz1 >= 360.0# Then
                    zz1 -= 360.0#
                End If
                ' Single point at the middle of the sweep, offset from the corner by the helpers
                ' with north1; a sweep of 10 starting at 270 gives 275.
                xa1 = get_ofst_x_dub(zz1, north1)
                ya1 = get_ofst_y_dub(zz1, north1)

                ' Each output point gets 0 in row 0 and x, y in rows 1 and 2, the layout
                ' Add_To_MPolygon reads later.
                chk_array("xya_redim", 5, 1, False)
                xya_plot_array(0, xya_plot_array_count) = 0.0#
                xya_plot_array(1, xya_plot_array_count) = xay(0, MVO_curr_xy) + xa1
                xya_plot_array(2, xya_plot_array_count) = xay(1, MVO_curr_xy) + ya1
                xya_plot_array_count += 1
            Else
                ' Wider sweep: end points at the two perpendicular bearings, with filler points
                ' between them only on larger turns.
                xa1 = get_ofst_x_dub(MVO_arc_brg_1, north1)
                ya1 = get_ofst_y_dub(MVO_arc_brg_1, north1)
                MVO_arc_plot_xx_1 = xay(0, MVO_curr_xy) + xa1
                MVO_arc_plot_yy_1 = xay(1, MVO_curr_xy) + ya1
                ' entry line into the arc
                xa1 = get_ofst_x_dub(MVO_arc_brg_2, north1)
                ya1 = get_ofst_y_dub(MVO_arc_brg_2, north1)
                MVO_arc_plot_xx_2 = xay(0, MVO_curr_xy) + xa1
                MVO_arc_plot_yy_2 = xay(1, MVO_curr_xy) + ya1

                chk_array("xya_redim", 5, 1, False)
                xya_plot_array(0, xya_plot_array_count) = 0.0#
                xya_plot_array(1, xya_plot_array_count) = MVO_arc_plot_xx_1
                xya_plot_array(2, xya_plot_array_count) = MVO_arc_plot_yy_1
                xya_plot_array_count += 1

                ' The turn is the next bearing minus the previous one, wrapped into 0 to 360; its
                ' excess over 180 equals the sweep and is cut into floor(excess/20) equal steps.
                ' Bearings 0 and 270 give an excess of 90, 4 steps of 22.5, and filler at 112.5,
                ' 135 and 157.5 between the ends at 90 and 180. An excess under 40 gives no
                ' filler.
                xx1 = MVO_bearing_after - MVO_bearing_before
                If xx1 < 0.0# Then
                    xx1 += 360.0#
                End If
                If xx1 > 180.0# Then
                    ' items put out in 20.0d pcs
                    xx1 -= 180.0#
                    max = CInt(Int(xx1 / 20.0#))
                    If max > 1 Then
                        ' just want some cool divides
                        xx1 /= max
                        ' Only max-1 filler points, since the end point at the second bearing is
                        ' written after the loop.
                        For MVO_bec = 0 To max - 2
                            zz1 += xx1
                            If zz1 >= 360.0# Then
                                zz1 -= 360.0#
                            End If
                            xa1 = get_ofst_x_dub(zz1, north1)
                            ya1 = get_ofst_y_dub(zz1, north1)

                            chk_array("xya_redim", 5, 1, False)
                            xya_plot_array(0, xya_plot_array_count) = 0.0#
                            xya_plot_array(1, xya_plot_array_count) = xay(0, MVO_curr_xy) + xa1
                            xya_plot_array(2, xya_plot_array_count) = xay(1, MVO_curr_xy) + ya1
                            xya_plot_array_count += 1
                        Next MVO_bec
                    End If
                End If
                ' The end point at the second bearing closes this corner; the next corner's first
                ' point follows it.
                chk_array("xya_redim", 5, 1, False)
                xya_plot_array(0, xya_plot_array_count) = 0.0#
                xya_plot_array(1, xya_plot_array_count) = MVO_arc_plot_xx_2
                xya_plot_array(2, xya_plot_array_count) = MVO_arc_plot_yy_2
                xya_plot_array_count += 1
            End If
            MVO_curr_xy += 1
        Next dec

        ' Runs the offset ring through the MPolygon routines in their required order: clear, add
        ' as a closed ring, split and trace, then copy group 0 (the group of the lowest-numbered
        ' vertex left after pruning) back. Add_To_MPolygon reads xya_plot_array, so the offset
        ' points written above are its input, and Dump_MPolygon replaces them with the traced
        ' loop.
        If Reset_MPolygon() < 0 Then Return CShort(-2)
        ' 0 is closed , 2 is all parts, 1 is outline
        If Add_To_MPolygon(0) < 0 Then Return CShort(-2)
        If Process_MPolygon() < 0 Then Return CShort(-2)
        If Dump_MPolygon(0) < 0 Then Return CShort(-2)
        Return 0
    End Function
    ''' <summary>
    ''' Builds an outline around an open polyline from xyz_array straight into xya_plot_array,
    ''' without the MPolygon routines: it offsets along one side from first point to last, caps the
    ''' last end, comes back along the other side and caps the first end. Corners get one mitre
    ''' point or an arc of 5-degree steps. Returns False for fewer than two input points or fewer
    ''' than two after thinning, True otherwise.
    ''' </summary>
    Friend Function loadup_new_OPEN_canopy_offsets_OUTLINE(north1 As Double) As Boolean
        ' needs the following if using MPOLY, used by CAD
        '  XYA_Plot_Array
        '  XYA_Plot_Array_Count
        ' REQUIRES Canopy X Y Z xyz_array(0,?)=x, xyz_Array(1,?)=y, xyz_Array(2,?)=z
        ' MAY also require XYA_PLOT_ARRAY AS ONE OF THE CLOCKWISE POLYGON DEFINITIONS 

        xya_plot_array_count = 0
        If xyz_count < 2 Then Return False
        MOO_jic = 0
        MOO_before_xy = 0

        ReDim MOO_xay_flag(xyz_count - 1)
        ReDim Preserve xyz_array(2, xyz_count - 1)
        ' stick the original plots in the MPOLY array, for the outline
        For dec = 0 To xyz_count - 1
            MOO_xay_flag(dec) = True
        Next dec
        ' Same thinning as the closed loader, with no closing check since the ends are not joined.
        dec = 0
        Do
            If dec = xyz_count - 1 Then Exit Do
            max = dec
            Do
                max += 1
                If max > xyz_count - 1 Then
                    Exit Do
                End If
                xx1 = get_distance_Doublee(xyz_array(0, dec), xyz_array(1, dec), xyz_array(0, max), xyz_array(1, max))
                If xx1 > (map_units_factor * 0.5#) Then
                    dec = max
                    Exit Do
                End If
                MOO_xay_flag(max) = False
            Loop
            If max > xyz_count - 1 Then
                Exit Do
            End If
        Loop

        ReDim Preserve xay(1, xyz_count + 1)
        xay_count = 0
        For dec = 0 To xyz_count - 1
            If MOO_xay_flag(dec) Then
                xay(0, xay_count) = xyz_array(0, dec)
                xay(1, xay_count) = xyz_array(1, dec)
                xay_count += 1
            End If
        Next dec
        ReDim Preserve xay(1, xay_count + 1)
        ' At least two kept points are needed to form an edge.
        If xay_count <= 1 Then Return False

        MOO_curr_xy = 0
        ' Forward pass. Previous and next indices wrap, but the first point uses only its next
        ' bearing and the last only its previous one, so the wrapped values are not used there.
        For dec = 0 To xay_count - 1
            MOO_after_xy = MOO_curr_xy + 1
            If MOO_after_xy > xay_count - 1 Then
                MOO_after_xy = 0
            End If
            MOO_before_xy = MOO_curr_xy - 1
            If MOO_before_xy < 0 Then
                MOO_before_xy = xay_count - 1
            End If
            MOO_bearing_before = get_bearingd(xay(0, MOO_curr_xy), xay(1, MOO_curr_xy) * 1.0#, xay(0, MOO_before_xy), xay(1, MOO_before_xy) * 1.0#)
            MOO_bearing_after = get_bearingd(xay(0, MOO_curr_xy), xay(1, MOO_curr_xy) * 1.0#, xay(0, MOO_after_xy), xay(1, MOO_after_xy) * 1.0#)

            ' MAKE THIS OUTLINE JUST ONE SIDE AND USING TWO CONTIGUOUS LINES UNLESS ITS THE START OR END POINTS
            ' If angle covered to different lines is 180.0d or more and the start or end points then just draw a semi circle perpendicular to the bearing
            ' If angle covered to different lines is less than 180.0d put two lines of offset and put arc line from line to line between

            xx1 = MOO_bearing_after - MOO_bearing_before
            If xx1 < 0.0# Then
                xx1 += 360.0#
            End If

            ' The first point is offset at its next bearing minus 90 and the last at its previous
            ' bearing plus 90, on the same side as the middle corners.
            If dec = 0 Then
                xx1 = xay(0, MOO_curr_xy)
                yy1 = xay(1, MOO_curr_xy)
                xx2 = MOO_bearing_after - 90.0#
                xa1 = get_ofst_x_dub(xx2, north1)
                ya1 = get_ofst_y_dub(xx2, north1)

                MOO_arc_plot_xx_1 = xx1 + xa1
                MOO_arc_plot_yy_1 = yy1 + ya1

                ' entry line into the arc
                chk_array("xya_redim", 5, 1, False)
                xya_plot_array(0, xya_plot_array_count) = MOO_jic
                xya_plot_array(1, xya_plot_array_count) = MOO_arc_plot_xx_1
                xya_plot_array(2, xya_plot_array_count) = MOO_arc_plot_yy_1
                xya_plot_array_count += 1
            Else
                If dec = xay_count - 1 Then
                    ' last one
                    xx1 = xay(0, MOO_curr_xy)
                    yy1 = xay(1, MOO_curr_xy)

                    xx2 = MOO_bearing_before + 90.0#
                    xa1 = get_ofst_x_dub(xx2, north1)
                    ya1 = get_ofst_y_dub(xx2, north1)
                    MOO_arc_plot_xx_1 = xx1 + xa1
                    MOO_arc_plot_yy_1 = yy1 + ya1

                    ' entry line into the arc
                    chk_array("xya_redim", 5, 1, False)
                    xya_plot_array(0, xya_plot_array_count) = MOO_jic
                    xya_plot_array(1, xya_plot_array_count) = MOO_arc_plot_xx_1
                    xya_plot_array(2, xya_plot_array_count) = MOO_arc_plot_yy_1
                    xya_plot_array_count += 1
                Else ' not the first and not the last
                    ' A turn under 180 gets one mitre point on the bisector, bearing_before plus
                    ' half the turn, at north1 divided by the sine of the half turn. A 90-degree
                    ' turn gives 45 degrees and about 1.414 times north1; a 10-degree turn gives
                    ' about 11.5 times.
                    If xx1 < 180.0# Then
                        xx2 = MOO_bearing_before + (xx1 / 2.0#)
                        zz1 = xx1 / 2.0#
                        zz2 = (north1 / Sin(zz1 * (PI / 180.0#)))
                        xa1 = get_ofst_x_dub(xx2, zz2)
                        ya1 = get_ofst_y_dub(xx2, zz2)
                        xx1 = xay(0, MOO_curr_xy)
                        yy1 = xay(1, MOO_curr_xy)
                        xx1 += xa1
                        yy1 += ya1
                        chk_array("xya_redim", 5, 1, False)
                        xya_plot_array(0, xya_plot_array_count) = MOO_jic
                        xya_plot_array(1, xya_plot_array_count) = xx1
                        xya_plot_array(2, xya_plot_array_count) = yy1
                        xya_plot_array_count += 1
                    Else
                        ' A turn of 180 or more gets both perpendicular offset points with arc
                        ' filler between them.
                        xx1 = xay(0, MOO_curr_xy)
                        yy1 = xay(1, MOO_curr_xy)

                        xx2 = MOO_bearing_before + 90.0#
                        xa1 = get_ofst_x_dub(xx2, north1)
                        ya1 = get_ofst_y_dub(xx2, north1)
                        MOO_arc_plot_xx_1 = xx1 + xa1
                        MOO_arc_plot_yy_1 = yy1 + ya1

                        xx2 = MOO_bearing_after - 90.0#
                        xa1 = get_ofst_x_dub(xx2, north1)
                        ya1 = get_ofst_y_dub(xx2, north1)
                        MOO_arc_plot_xx_2 = xx1 + xa1
                        MOO_arc_plot_yy_2 = yy1 + ya1

                        ' entry line into the arc
                        chk_array("xya_redim", 5, 1, False)
                        xya_plot_array(0, xya_plot_array_count) = MOO_jic
                        xya_plot_array(1, xya_plot_array_count) = MOO_arc_plot_xx_1
                        xya_plot_array(2, xya_plot_array_count) = MOO_arc_plot_yy_1
                        xya_plot_array_count += 1
                        xx1 = xay(0, MOO_curr_xy)
                        yy1 = xay(1, MOO_curr_xy)
                        ' Filler bearings are re-measured from the corner to the two offset
                        ' points; if the first is larger, 360 is added to the second so the steps
                        ' run upward. Points go every 5 degrees strictly between, so 90 and 180
                        ' give 17 points from 95 to 175, with the end point written after the
                        ' loop.
                        zz1 = get_bearingd(xx1, yy1 * 1.0#, MOO_arc_plot_xx_1, MOO_arc_plot_yy_1 * 1.0#)
                        zz2 = get_bearingd(xx1, yy1 * 1.0#, MOO_arc_plot_xx_2, MOO_arc_plot_yy_2 * 1.0#)
                        If zz1 > zz2 Then zz2 += 360.0#
                        xx2 = zz1
                        Do
                            xx2 += 5.0#
                            If xx2 >= zz2 Then
                                Exit Do
                            End If
                            xa1 = get_ofst_x_dub(xx2, north1)
                            ya1 = get_ofst_y_dub(xx2, north1)
                            xx1 = xay(0, MOO_curr_xy)
                            yy1 = xay(1, MOO_curr_xy)
                            xx1 += xa1
                            yy1 += ya1
                            chk_array("xya_redim", 5, 1, False)
                            xya_plot_array(0, xya_plot_array_count) = MOO_jic
                            xya_plot_array(1, xya_plot_array_count) = xx1
                            xya_plot_array(2, xya_plot_array_count) = yy1
                            xya_plot_array_count += 1
                        Loop
                        chk_array("xya_redim", 5, 1, False)
                        xya_plot_array(0, xya_plot_array_count) = MOO_jic
                        xya_plot_array(1, xya_plot_array_count) = MOO_arc_plot_xx_2
                        xya_plot_array(2, xya_plot_array_count) = MOO_arc_plot_yy_2
                        xya_plot_array_count += 1
                    End If
                End If
            End If

            MOO_curr_xy += 1
        Next dec

        ' SWAP THE X,Y for the return line from last to first along the start
        MOO_before_xy = xay_count - 2
        ' End cap at the last point: from its previous bearing plus 90, points go every 5 degrees
        ' up to but not including 180 degrees later, 35 points from +5 to +175, joining the
        ' forward side to the return side.
        MOO_bearing_before = get_bearingd(xay(0, xay_count - 1), xay(1, xay_count - 1) * 1.0#, xay(0, MOO_before_xy), xay(1, MOO_before_xy) * 1.0#)
        zz1 = MOO_bearing_before + 90.0#
        zz2 = zz1 + 180.0#
        If zz1 > zz2 Then zz2 += 360.0#
        xx2 = zz1
        Do
            xx2 += 5.0#
            If xx2 >= zz2 Then
                Exit Do
            End If
            xa1 = get_ofst_x_dub(xx2, north1)
            ya1 = get_ofst_y_dub(xx2, north1)
            xx1 = xay(0, xay_count - 1)
            yy1 = xay(1, xay_count - 1)
            xx1 += xa1
            yy1 += ya1
            chk_array("xya_redim", 5, 1, False)
            xya_plot_array(0, xya_plot_array_count) = MOO_jic
            xya_plot_array(1, xya_plot_array_count) = xx1
            xya_plot_array(2, xya_plot_array_count) = yy1
            xya_plot_array_count += 1
        Loop

        ' Return pass from the last point back to the first. Neighbour indices are clamped rather
        ' than wrapped, and the turn is measured the other way round, previous minus next, so
        ' corners are judged as seen walking backwards.
        MOO_curr_xy = xay_count - 1
        For dec = 0 To xay_count - 1
            MOO_after_xy = MOO_curr_xy - 1
            If MOO_after_xy < 0 Then
                MOO_after_xy = 0
            End If
            MOO_before_xy = MOO_curr_xy + 1
            If MOO_before_xy >= xay_count Then
                MOO_before_xy = xay_count - 1
            End If

            MOO_bearing_before = get_bearingd(xay(0, MOO_curr_xy), xay(1, MOO_curr_xy) * 1.0#, xay(0, MOO_before_xy), xay(1, MOO_before_xy) * 1.0#)
            MOO_bearing_after = get_bearingd(xay(0, MOO_curr_xy), xay(1, MOO_curr_xy) * 1.0#, xay(0, MOO_after_xy), xay(1, MOO_after_xy) * 1.0#)

            xx1 = MOO_bearing_before - MOO_bearing_after
            If xx1 < 0.0# Then
                xx1 += 360.0#
            End If


            ' dec 0 is now the last point, offset at its bearing toward the second-last point
            ' minus 90.
            If dec = 0 Then
                xx1 = xay(0, MOO_curr_xy)
                yy1 = xay(1, MOO_curr_xy)

                xx2 = MOO_bearing_after - 90.0#
                xa1 = get_ofst_x_dub(xx2, north1)
                ya1 = get_ofst_y_dub(xx2, north1)

                MOO_arc_plot_xx_1 = xx1 + xa1
                MOO_arc_plot_yy_1 = yy1 + ya1

                ' entry line into the arc
                chk_array("xya_redim", 5, 1, False)
                xya_plot_array(0, xya_plot_array_count) = MOO_jic
                xya_plot_array(1, xya_plot_array_count) = MOO_arc_plot_xx_1
                xya_plot_array(2, xya_plot_array_count) = MOO_arc_plot_yy_1
                xya_plot_array_count += 1
            Else
                ' The final point of this pass is point 0, offset at its bearing toward point 1
                ' plus 90.
                If dec = xay_count - 1 Then
                    ' last one
                    xx1 = xay(0, MOO_curr_xy)
                    yy1 = xay(1, MOO_curr_xy)

                    xx2 = MOO_bearing_before + 90.0#
                    xa1 = get_ofst_x_dub(xx2, north1)
                    ya1 = get_ofst_y_dub(xx2, north1)
                    MOO_arc_plot_xx_1 = xx1 + xa1
                    MOO_arc_plot_yy_1 = yy1 + ya1

                    ' entry line into the arc
                    chk_array("xya_redim", 5, 1, False)
                    xya_plot_array(0, xya_plot_array_count) = MOO_jic
                    xya_plot_array(1, xya_plot_array_count) = MOO_arc_plot_xx_1
                    xya_plot_array(2, xya_plot_array_count) = MOO_arc_plot_yy_1
                    xya_plot_array_count += 1
                Else ' not the first and not the last
                    ' Here the mitre case is a turn of 180 or more, using half of 360 minus the
                    ' turn: a measured 270 gives 45 degrees past bearing_before at north1 / sin
                    ' 45.
                    If xx1 >= 180.0# Then
                        xx1 = (360.0# - xx1) / 2.0#
                        xx2 = MOO_bearing_before + xx1
                        zz1 = xx1
                        zz2 = (north1 / Sin(zz1 * (PI / 180.0#)))
                        xa1 = get_ofst_x_dub(xx2, zz2)
                        ya1 = get_ofst_y_dub(xx2, zz2)
                        xx1 = xay(0, MOO_curr_xy)
                        yy1 = xay(1, MOO_curr_xy)
                        xx1 += xa1
                        yy1 += ya1
                        chk_array("xya_redim", 5, 1, False)
                        xya_plot_array(0, xya_plot_array_count) = MOO_jic
                        xya_plot_array(1, xya_plot_array_count) = xx1
                        xya_plot_array(2, xya_plot_array_count) = yy1
                        xya_plot_array_count += 1
                    Else
                        ' Otherwise both perpendicular offsets with 5-degree filler, as in the
                        ' forward pass.
                        xx1 = xay(0, MOO_curr_xy)
                        yy1 = xay(1, MOO_curr_xy)

                        xx2 = MOO_bearing_before + 90.0#
                        xa1 = get_ofst_x_dub(xx2, north1)
                        ya1 = get_ofst_y_dub(xx2, north1)
                        MOO_arc_plot_xx_1 = xx1 + xa1
                        MOO_arc_plot_yy_1 = yy1 + ya1

                        xx2 = MOO_bearing_after - 90.0#
                        xa1 = get_ofst_x_dub(xx2, north1)
                        ya1 = get_ofst_y_dub(xx2, north1)
                        MOO_arc_plot_xx_2 = xx1 + xa1
                        MOO_arc_plot_yy_2 = yy1 + ya1

                        ' entry line into the arc
                        chk_array("xya_redim", 5, 1, False)
                        xya_plot_array(0, xya_plot_array_count) = MOO_jic
                        xya_plot_array(1, xya_plot_array_count) = MOO_arc_plot_xx_1
                        xya_plot_array(2, xya_plot_array_count) = MOO_arc_plot_yy_1
                        xya_plot_array_count += 1
                        xx1 = xay(0, MOO_curr_xy)
                        yy1 = xay(1, MOO_curr_xy)
                        zz1 = get_bearingd(xx1, yy1 * 1.0#, MOO_arc_plot_xx_1, MOO_arc_plot_yy_1 * 1.0#)
                        zz2 = get_bearingd(xx1, yy1 * 1.0#, MOO_arc_plot_xx_2, MOO_arc_plot_yy_2 * 1.0#)
                        If zz1 > zz2 Then zz2 += 360.0#
                        xx2 = zz1
                        Do
                            xx2 += 5.0#
                            If xx2 >= zz2 Then
                                Exit Do
                            End If
                            xa1 = get_ofst_x_dub(xx2, north1)
                            ya1 = get_ofst_y_dub(xx2, north1)
                            xx1 = xay(0, MOO_curr_xy)
                            yy1 = xay(1, MOO_curr_xy)
                            xx1 += xa1
                            yy1 += ya1
                            chk_array("xya_redim", 5, 1, False)
                            xya_plot_array(0, xya_plot_array_count) = MOO_jic
                            xya_plot_array(1, xya_plot_array_count) = xx1
                            xya_plot_array(2, xya_plot_array_count) = yy1
                            xya_plot_array_count += 1
                        Loop
                        chk_array("xya_redim", 5, 1, False)
                        xya_plot_array(0, xya_plot_array_count) = MOO_jic
                        xya_plot_array(1, xya_plot_array_count) = MOO_arc_plot_xx_2
                        xya_plot_array(2, xya_plot_array_count) = MOO_arc_plot_yy_2
                        xya_plot_array_count += 1
                    End If
                End If
            End If

            MOO_curr_xy -= 1
        Next dec

        ' do the same counter clockwise for the bit going back to the origin
        ' stick a cap over the end bit
        MOO_before_xy = xay_count - 2
        ' Start cap at point 0: 35 points every 5 degrees from its bearing toward point 1 plus 90,
        ' leading back toward the first output point.
        MOO_bearing_before = get_bearingd(xay(0, 0), xay(1, 0) * 1.0#, xay(0, 1), xay(1, 1) * 1.0#)
        zz1 = MOO_bearing_before + 90.0#
        zz2 = zz1 + 180.0#
        If zz1 > zz2 Then zz2 += 360.0#
        xx2 = zz1
        Do
            xx2 += 5.0#
            If xx2 >= zz2 Then
                Exit Do
            End If
            xa1 = get_ofst_x_dub(xx2, north1)
            ya1 = get_ofst_y_dub(xx2, north1)
            xx1 = xay(0, 0)
            yy1 = xay(1, 0)
            xx1 += xa1
            yy1 += ya1
            chk_array("xya_redim", 5, 1, False)
            xya_plot_array(0, xya_plot_array_count) = MOO_jic
            xya_plot_array(1, xya_plot_array_count) = xx1
            xya_plot_array(2, xya_plot_array_count) = yy1
            xya_plot_array_count += 1
        Loop
        ' True once both sides and both caps are written.
        Return True
    End Function

End Module
