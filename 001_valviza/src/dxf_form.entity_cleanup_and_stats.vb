' Validates, prunes, repacks and profiles a table of drawing entities held in parallel arrays: a
' code per entity (row 0 of lipoka in the pre_conversion routines, lipkode elsewhere), a start
' index into the XY coordinate stack (lipodixx) and a start index into a record stack (lipodizz).
' Entities are discarded only by setting their code to 0, which leaves their coordinates in place.
' cleanup_xyr_stak_post_conversionn then copies the slots of each recognised code into a new
' gap-free stack and rewrites the indexes. The anak_ functions count entities by code and by one
' stored value, log through do_message, and report whether a count or share passes a fixed
' threshold. xx1 and sx1 are not declared locally, so every call overwrites the same shared
' values.
Partial Friend Class dxf_form
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Zeroes the lipoka code of any entity with a checked coordinate beyond ±2147483648 and
    ''' returns how many entries end with code 0. Entries that already had code 0 also set kftc, so
    ''' they are included in that count. The slots checked depend on the code: 0 and +1 for 20, +1
    ''' for 10/15, +2 for 5, 77 and 63, 0 to +2 for 33, and only 0 for 30.
    ''' </summary>
    Private Function chk_value_range_pre_conversion() As Int32
        Dim kftc As Boolean
        Dim cx, dx, ex As Int32
        chk_value_range_pre_conversion = 0

        For cx = 0 To lipoo_total - 1
            kftc = False

            'kill the verteces
            If lipoka(0, cx) = 0 Then kftc = True

            'Check for out of range stak
            If lipoka(0, cx) = 29 Or lipoka(0, cx) = 44 Then
                ' For 29 and 44 the x value of the first slot is the vertex count n, and the
                ' vertices follow in the next n slots, so a count of 0 checks nothing. Example:
                ' count 3 at slot 40 checks slots 41 to 43.
                dx = lipod_xy_stak(0, lipodixx(cx))
                If dx <> 0 Then
                    For ex = 0 To dx - 1
                        If lipod_xy_stak(0, lipodixx(cx) + ex + 1) < -2147483648.0# Then kftc = True
                        If lipod_xy_stak(0, lipodixx(cx) + ex + 1) > 2147483648.0# Then kftc = True
                        If lipod_xy_stak(1, lipodixx(cx) + ex + 1) < -2147483648.0# Then kftc = True
                        If lipod_xy_stak(1, lipodixx(cx) + ex + 1) > 2147483648.0# Then kftc = True
                    Next ex
                End If
            End If

            'Check for the ARC
            If lipoka(0, cx) = 5 Then
                If lipod_xy_stak(0, lipodixx(cx) + 2) < -2147483648.0# Then kftc = True
                If lipod_xy_stak(0, lipodixx(cx) + 2) > 2147483648.0# Then kftc = True
                If lipod_xy_stak(1, lipodixx(cx) + 2) < -2147483648.0# Then kftc = True
                If lipod_xy_stak(1, lipodixx(cx) + 2) > 2147483648.0# Then kftc = True
            End If

            'Centerline INSERT - should not happen - but just in case.
            If lipoka(0, cx) = 30 Then
                If lipod_xy_stak(0, lipodixx(cx)) < -2147483648.0# Then kftc = True
                If lipod_xy_stak(0, lipodixx(cx)) > 2147483648.0# Then kftc = True
                If lipod_xy_stak(1, lipodixx(cx)) < -2147483648.0# Then kftc = True
                If lipod_xy_stak(1, lipodixx(cx)) > 2147483648.0# Then kftc = True
            End If

            'Check for the ELLIPSE/SPLINE (WMFOGRE)
            If lipoka(0, cx) = 77 Or lipoka(0, cx) = 63 Then
                If lipod_xy_stak(0, lipodixx(cx) + 2) < -2147483648.0# Then kftc = True
                If lipod_xy_stak(0, lipodixx(cx) + 2) > 2147483648.0# Then kftc = True
                If lipod_xy_stak(1, lipodixx(cx) + 2) < -2147483648.0# Then kftc = True
                If lipod_xy_stak(1, lipodixx(cx) + 2) > 2147483648.0# Then kftc = True
            End If

            'Check for the CIRCLE
            If lipoka(0, cx) = 10 Or lipoka(0, cx) = 15 Then
                If lipod_xy_stak(0, lipodixx(cx) + 1) < -2147483648.0# Then kftc = True
                If lipod_xy_stak(0, lipodixx(cx) + 1) > 2147483648.0# Then kftc = True
                If lipod_xy_stak(1, lipodixx(cx) + 1) < -2147483648.0# Then kftc = True
                If lipod_xy_stak(1, lipodixx(cx) + 1) > 2147483648.0# Then kftc = True
            End If
            If lipoka(0, cx) = 20 Then
                If lipod_xy_stak(0, lipodixx(cx)) < -2147483648.0# Then kftc = True
                If lipod_xy_stak(0, lipodixx(cx)) > 2147483648.0# Then kftc = True
                If lipod_xy_stak(1, lipodixx(cx)) < -2147483648.0# Then kftc = True
                If lipod_xy_stak(1, lipodixx(cx)) > 2147483648.0# Then kftc = True
                If lipod_xy_stak(0, lipodixx(cx) + 1) < -2147483648.0# Then kftc = True
                If lipod_xy_stak(0, lipodixx(cx) + 1) > 2147483648.0# Then kftc = True
                If lipod_xy_stak(1, lipodixx(cx) + 1) < -2147483648.0# Then kftc = True
                If lipod_xy_stak(1, lipodixx(cx) + 1) > 2147483648.0# Then kftc = True
            End If
            If lipoka(0, cx) = 33 Then
                If lipod_xy_stak(0, lipodixx(cx)) < -2147483648.0# Then kftc = True
                If lipod_xy_stak(0, lipodixx(cx)) > 2147483648.0# Then kftc = True
                If lipod_xy_stak(1, lipodixx(cx)) < -2147483648.0# Then kftc = True
                If lipod_xy_stak(1, lipodixx(cx)) > 2147483648.0# Then kftc = True
                If lipod_xy_stak(0, lipodixx(cx) + 1) < -2147483648.0# Then kftc = True
                If lipod_xy_stak(0, lipodixx(cx) + 1) > 2147483648.0# Then kftc = True
                If lipod_xy_stak(1, lipodixx(cx) + 1) < -2147483648.0# Then kftc = True
                If lipod_xy_stak(1, lipodixx(cx) + 1) > 2147483648.0# Then kftc = True
                If lipod_xy_stak(0, lipodixx(cx) + 2) < -2147483648.0# Then kftc = True
                If lipod_xy_stak(0, lipodixx(cx) + 2) > 2147483648.0# Then kftc = True
                If lipod_xy_stak(1, lipodixx(cx) + 2) < -2147483648.0# Then kftc = True
                If lipod_xy_stak(1, lipodixx(cx) + 2) > 2147483648.0# Then kftc = True
            End If

            ' Only the code is cleared; the coordinates stay in the stack.
            If kftc = True Then
                chk_value_range_pre_conversion = chk_value_range_pre_conversion + 1
                lipoka(0, cx) = 0
            End If
        Next cx
    End Function

    ''' <summary>
    ''' Drops degenerate entities by zeroing their lipoka code and counts each kind of removal in
    ''' its own counter, which is reset on every call. Polylines are shortened in place by deleting
    ''' any vertex that lies within 0.01 of the vertex kept before it.
    ''' </summary>
    Private Sub remove_small_size_stuff_pre_conversion()
        '7/26/09  9pm  put check for only have 1 vertex remaining
        Dim ikode As Int16
        Dim zz, zy As Int32
        Dim cx As Int32
        Dim bj As Boolean
        Dim mlen As Integer
        Dim ddy2(,) As Double
        Dim dky2() As Boolean

        removed_small_length_plines = 0
        removed_small_length_psegs = 0
        removed_small_length_lines = 0
        removed_zero_length_lines = 0
        removed_small_arcs = 0
        removed_small_circles = 0

        ddy2 = New Double(1, 0) {}
        dky2 = New Boolean(0) {}

        '1. scan for ZERO LENGTH LINES (2 verteces exactly the same)
        For zy = 0 To lipoo_total - 1
            ikode = lipoka(0, zy)
            If ikode = 20 Then
                zz = lipodixx(zy)
                ' Exact equality of both coordinates counts as zero-length, separately from the
                ' near-zero case below.
                If lipod_xy_stak(0, zz) = lipod_xy_stak(0, zz + 1) And lipod_xy_stak(1, zz) = lipod_xy_stak(1, zz + 1) Then
                    lipoka(0, zy) = 0       'remove LINE FROM STAK
                    removed_zero_length_lines = removed_zero_length_lines + 1
                Else
                    '2. scan for small length lines
                    xx1 = ((Math.Abs(lipod_xy_stak(0, zz + 1) - lipod_xy_stak(0, zz)) ^ 2) +
                        (Math.Abs(lipod_xy_stak(1, zz + 1) - lipod_xy_stak(1, zz)) ^ 2)) ^ 0.5
                    ' Example: (0,0) to (0.003,0.004) has length 0.005 and is removed. (0,0) to
                    ' (0.006,0.008) has length exactly 0.01 and is kept, because the test is
                    ' strict.
                    If xx1 < 0.01 Then
                        lipoka(0, zy) = 0       'remove LINE FROM STAK
                        removed_small_length_lines = removed_small_length_lines + 1
                    End If
                End If
            End If
            If ikode = 10 Or ikode = 15 Then
                zz = lipodixx(zy)
                ' Codes 10/15, and 77 below, test the x value of the entity's first slot against
                ' 0.001.
                If lipod_xy_stak(0, zz) < 0.001 Then
                    lipoka(0, zy) = 0       'remove CIRCLE FROM STAK
                    removed_small_circles = removed_small_circles + 1
                End If
            End If
            If ikode = 77 Then
                zz = lipodixx(zy)
                If lipod_xy_stak(0, zz) < 0.001 Then
                    lipoka(0, zy) = 0       'remove ARC FROM STAK
                    removed_small_arcs = removed_small_arcs + 1
                End If
            End If
            If ikode = 29 Then
                zz = lipodixx(zy)
                ' The header slot holds the vertex count as a Double. With fewer than two vertices
                ' no segment exists, so the polyline is removed outright.
                mlen = lipod_xy_stak(0, zz)
                If mlen < 2 Then
                    lipoka(0, zy) = 0       'remove POLYLINE FROM STAK
                    removed_small_length_plines = removed_small_length_plines + 1
                Else
                    ' ddy2 holds working copies of the vertices and dky2 marks which of them
                    ' survive.
                    ddy2 = New Double(1, mlen) {}
                    dky2 = New Boolean(mlen) {}

                    Dim e, ef As Int32
                    ef = 0
                    For cx = 0 To mlen - 1
                        ddy2(0, ef) = lipod_xy_stak(0, zz + 1 + cx)
                        ddy2(1, ef) = lipod_xy_stak(1, zz + 1 + cx)
                        dky2(ef) = True
                        ef = ef + 1
                    Next cx
                    bj = False

' Each pass removes at most one vertex: the later point of the first pair closer than 0.01. The
' list is then compacted and rescanned from the start. Example: (0,0),(0.005,0),(1,0) loses
' (0.005,0) on the first pass; the rescan finds a gap of 1 and stops with two vertices.
lll1:
                    bj = False
                    For cx = 0 To ef - 2
                        xx1 = ((Math.Abs(ddy2(0, cx + 1) - ddy2(0, cx)) ^ 2) +
                          (Math.Abs(ddy2(1, cx + 1) - ddy2(1, cx)) ^ 2)) ^ 0.5
                        If xx1 < 0.01 Then
                            dky2(cx + 1) = False
                            removed_small_length_psegs = removed_small_length_psegs + 1
                            bj = True
                            Exit For
                        End If
                    Next cx
                    ' Compaction keeps the surviving vertices in order and sets their flags back
                    ' to True, ready for the next pass. The loop stops once one vertex or none is
                    ' left.
                    If bj Then
                        e = ef
                        ef = 0
                        For cx = 0 To e - 1
                            If dky2(cx) Then
                                ddy2(0, ef) = ddy2(0, cx)
                                ddy2(1, ef) = ddy2(1, cx)
                                dky2(ef) = True
                                ef = ef + 1
                            End If
                        Next cx
                        If ef > 1 Then GoTo lll1
                    End If

                    ' Continue For skips the write-back, so the slots of a removed polyline keep
                    ' their old data.
                    If ef < 2 Then
                        lipoka(0, zy) = 0       'remove POLYLINE FROM STAK
                        removed_small_length_plines = removed_small_length_plines + 1
                        Continue For
                    End If
                    ' ef never exceeds mlen, so the new count and vertices fit in the original
                    ' span. Slots past ef keep stale values.
                    lipod_xy_stak(0, zz) = ef
                    For cx = 0 To ef - 1
                        lipod_xy_stak(0, zz + 1 + cx) = ddy2(0, cx)
                        lipod_xy_stak(1, zz + 1 + cx) = ddy2(1, cx)
                    Next cx
                End If
            End If
        Next zy

    End Sub

    ''' <summary>
    ''' Rebuilds the XY stack in entity order from lipkode and points each lipodixx at the entity's
    ''' new start. It then compacts the record stack the same way, remapping lipodizz as it goes.
    ''' </summary>
    Private Sub cleanup_xyr_stak_post_conversionn()
        'We need to repack the XY_stak here
        '4/8/10 altered to stop if reach zero

        Dim zy, ax, jj, dx2, ex As Int32
        Dim cq As Int32
        Dim ckode As Byte
        Dim ikey As Int32

        sendscrmess("Cleaning XY/Rsc Stacks... Please Wait.")
        do_message(nl & "Cleaning XY/Rsc stacks...")

        Dim tx2(,) As Double
        'assume it will never be larger
        tx2 = New Double(1, lipod_xy_stak_totall) {}

        zy = 0

        For ax = 0 To lipoo_total - 1
            ' Slots copied per code: one for 30 and 5; two for 20, 10 and 15; three for 77, 63 and
            ' 33; for 29 and 44, one header plus the stored count. Any other code, including 0,
            ' copies nothing, and its lipodixx still points into the old layout.
            ckode = lipkode(ax)

            If ckode = 30 Then
                ikey = lipodixx(ax)
                lipodixx(ax) = zy
                tx2(0, zy) = lipod_xy_stak(0, ikey)
                tx2(1, zy) = lipod_xy_stak(1, ikey)
                zy = zy + 1
            End If

            If ckode = 20 Then
                ikey = lipodixx(ax)
                lipodixx(ax) = zy
                tx2(0, zy) = lipod_xy_stak(0, ikey)
                tx2(1, zy) = lipod_xy_stak(1, ikey)
                zy = zy + 1
                tx2(0, zy) = lipod_xy_stak(0, ikey + 1)
                tx2(1, zy) = lipod_xy_stak(1, ikey + 1)
                zy = zy + 1
            End If

            If ckode = 10 Or ckode = 15 Then
                ikey = lipodixx(ax)
                lipodixx(ax) = zy
                tx2(0, zy) = lipod_xy_stak(0, ikey)
                tx2(1, zy) = lipod_xy_stak(1, ikey)
                zy = zy + 1
                tx2(0, zy) = lipod_xy_stak(0, ikey + 1)
                tx2(1, zy) = lipod_xy_stak(1, ikey + 1)
                zy = zy + 1
            End If

            If ckode = 77 Then
                ikey = lipodixx(ax)
                lipodixx(ax) = zy
                tx2(0, zy) = lipod_xy_stak(0, ikey)
                tx2(1, zy) = lipod_xy_stak(1, ikey)
                zy = zy + 1
                tx2(0, zy) = lipod_xy_stak(0, ikey + 1)
                tx2(1, zy) = lipod_xy_stak(1, ikey + 1)
                zy = zy + 1
                tx2(0, zy) = lipod_xy_stak(0, ikey + 2)
                tx2(1, zy) = lipod_xy_stak(1, ikey + 2)
                zy = zy + 1
            End If

            If ckode = 63 Then
                ikey = lipodixx(ax)
                lipodixx(ax) = zy
                tx2(0, zy) = lipod_xy_stak(0, ikey)
                tx2(1, zy) = lipod_xy_stak(1, ikey)
                zy = zy + 1
                tx2(0, zy) = lipod_xy_stak(0, ikey + 1)
                tx2(1, zy) = lipod_xy_stak(1, ikey + 1)
                zy = zy + 1
                tx2(0, zy) = lipod_xy_stak(0, ikey + 2)
                tx2(1, zy) = lipod_xy_stak(1, ikey + 2)
                zy = zy + 1
            End If

            If ckode = 33 Then
                ikey = lipodixx(ax)
                lipodixx(ax) = zy
                tx2(0, zy) = lipod_xy_stak(0, ikey)
                tx2(1, zy) = lipod_xy_stak(1, ikey)
                zy = zy + 1
                tx2(0, zy) = lipod_xy_stak(0, ikey + 1)
                tx2(1, zy) = lipod_xy_stak(1, ikey + 1)
                zy = zy + 1
                tx2(0, zy) = lipod_xy_stak(0, ikey + 2)
                tx2(1, zy) = lipod_xy_stak(1, ikey + 2)
                zy = zy + 1
            End If

            If ckode = 5 Then
                ikey = lipodixx(ax)
                lipodixx(ax) = zy
                tx2(0, zy) = lipod_xy_stak(0, ikey)
                tx2(1, zy) = lipod_xy_stak(1, ikey)
                zy = zy + 1
            End If


            'solid(s)
            If ckode = 29 Or ckode = 44 Then
                ikey = lipodixx(ax)
                lipodixx(ax) = zy

                'need to get how many vertex's are in this one
                dx2 = lipod_xy_stak(0, ikey)
                ' The header is copied first, so the count stays in front of its vertices.
                ' Example: a count of 4 at old slot 90 moves slots 90 to 94 into five new slots.
                tx2(0, zy) = dx2
                tx2(1, zy) = lipod_xy_stak(1, ikey)
                zy = zy + 1
                ikey = ikey + 1

                For cq = 0 To dx2 - 1
                    tx2(0, zy) = lipod_xy_stak(0, ikey + cq)
                    tx2(1, zy) = lipod_xy_stak(1, ikey + cq)
                    zy = zy + 1
                Next cq
            End If
        Next ax

        'put in new stak
        For ax = 0 To zy - 1
            lipod_xy_stak(0, ax) = tx2(0, ax)
            lipod_xy_stak(1, ax) = tx2(1, ax)
        Next ax

        ' The total becomes the packed length, and ReDim Preserve trims the array to upper bound
        ' zy, which leaves one spare slot.
        lipod_xy_stak_totall = zy
        tx2 = New Double(1, 0) {}
        ReDim Preserve lipod_xy_stak(1, lipod_xy_stak_totall)

        ' With no records or no entities, the record stack is left as it is.
        If lipod_rz_stak_total = 0 Then Exit Sub
        If lipoo_total = 0 Then Exit Sub

        ' Records form runs that start at some entity's lipodizz and end at the first record with
        ' a negative idd. jj is the write position and never passes ax, so copying within the same
        ' arrays never overwrites a record that has not yet been read.
        jj = 0
        Dim dd As Boolean
        dd = False
        For ax = 0 To lipod_rz_stak_total - 1
            ' Inside a run, each record is copied without any lookup until the negative terminator
            ' has been copied.
            If dd = True Then
                lipod_rz_stak_idd(jj) = lipod_rz_stak_idd(ax)
                lipod_rz_stak_data(jj) = lipod_rz_stak_data(ax)
                jj = jj + 1
                If lipod_rz_stak_idd(ax) < 0 Then dd = False
                Continue For
            End If

            ' Outside a run, every entity whose lipodizz equals ax is remapped to jj, whatever its
            ' code. A record that no entity points to is dropped. Example: idd 5,-1,7,-1 with one
            ' entity at index 2 keeps only 7,-1, now at 0 and 1, and the total becomes 2.
            For ex = 0 To lipoo_total - 1
                If lipodizz(ex) = ax Then
                    lipodizz(ex) = jj
                    dd = True
                End If
            Next ex
            If dd = True Then
                lipod_rz_stak_idd(jj) = lipod_rz_stak_idd(ax)
                lipod_rz_stak_data(jj) = lipod_rz_stak_data(ax)
                jj = jj + 1
                If lipod_rz_stak_idd(ax) < 0 Then dd = False
            End If
        Next ax

        ReDim Preserve lipod_rz_stak_data(jj)
        ReDim Preserve lipod_rz_stak_idd(jj)
        lipod_rz_stak_total = jj
    End Sub

    ''' <summary>
    ''' kon selects the action on lipstat: 0 clears every flag and returns 0; 1 counts the True
    ''' flags, and 2 also zeroes their lipkode; 3 counts the False flags, and 4 also zeroes their
    ''' lipkode. Any other value changes nothing and returns 0.
    ''' </summary>
    Private Function mod_the_stat_array(ByVal kon As Int16) As Int32
        Dim cx As Int32
        mod_the_stat_array = 0
        For cx = 0 To lipoo_total - 1
            If kon = 0 Then lipstat(cx) = False
            If kon = 1 Or kon = 2 Then
                If lipstat(cx) = True Then
                    mod_the_stat_array = mod_the_stat_array + 1
                    If kon = 2 Then lipkode(cx) = 0
                End If
            End If
            If kon = 3 Or kon = 4 Then
                If lipstat(cx) = False Then
                    mod_the_stat_array = mod_the_stat_array + 1
                    If kon = 4 Then lipkode(cx) = 0
                End If
            End If
        Next cx
    End Function

    ''' <summary>
    ''' Counts code 20 lines whose get_distance_Doublee result exceeds 1000 and returns True when
    ''' the count is above 50. This is an absolute count, not a share.
    ''' </summary>
    Private Function anak_lines_percy_more_than_1000() As Boolean
        Dim cx, dx1 As Int32
        dx1 = 0
        For cx = 0 To lipoo_total - 1
            If lipkode(cx) = 20 Then
                xx1 = get_distance_Doublee(lipod_xy_stak(0, lipodixx(cx)), lipod_xy_stak(1, lipodixx(cx)), _
                      lipod_xy_stak(0, lipodixx(cx) + 1), lipod_xy_stak(1, lipodixx(cx) + 1))
                If xx1 > 1000 Then dx1 = dx1 + 1
            End If
        Next cx
        If dx1 > 50 Then
            do_message("Line Scan2 Total: " & CStr(dx1))
            anak_lines_percy_more_than_1000 = True
        Else
            anak_lines_percy_more_than_1000 = False
        End If
    End Function

    ''' <summary>
    ''' Returns True when more than 70 percent of the code 20 lines are shorter than 75. Example: 10
    ''' lines with 8 short give 80 and return True; with 7 short they give exactly 70 and return
    ''' False.
    ''' </summary>
    Private Function anak_lines_percy_less_than_75() As Boolean
        Dim cx, dx1, dx2 As Int32
        dx1 = 0
        dx2 = 0
        For cx = 0 To lipoo_total - 1
            If lipkode(cx) = 20 Then
                xx1 = get_distance_Doublee(lipod_xy_stak(0, lipodixx(cx)), lipod_xy_stak(1, lipodixx(cx)), _
                      lipod_xy_stak(0, lipodixx(cx) + 1), lipod_xy_stak(1, lipodixx(cx) + 1))
                If xx1 < 75 Then dx2 = dx2 + 1
                dx1 = dx1 + 1
            End If
        Next cx
        ' dx2 can be nonzero only when dx1 is, so this early return also avoids dividing by zero
        ' when there are no lines.
        If dx2 = 0 Then anak_lines_percy_less_than_75 = False : Exit Function

        sx1 = 100 / dx1 : sx1 = sx1 * dx2

        If sx1 > 70.0! Then
            do_message("Line Scan Total: " & CStr(dx2))
            do_message("Line Scan: " & CStr(Math.Round(CDbl(sx1), 1)) & "%")
            anak_lines_percy_less_than_75 = True
        Else
            anak_lines_percy_less_than_75 = False
        End If
    End Function

    ''' <summary>
    ''' Needs at least five code 63 entities, then returns True when more than 75 percent of them
    ''' have a first-slot x value of 60 or more. Example: 8 entities with 7 at 60 or above give
    ''' 87.5; with 6 they give exactly 75 and fail.
    ''' </summary>
    Private Function anak_text_MOREpercy() As Boolean
        Dim cx, dx1, dx2 As Int32
        dx1 = 0
        dx2 = 0
        For cx = 0 To lipoo_total - 1
            If lipkode(cx) = 63 Then
                If lipod_xy_stak(0, lipodixx(cx)) >= 60 Then dx2 = dx2 + 1
                dx1 = dx1 + 1
            End If
        Next cx
        If dx1 < 5 Then anak_text_MOREpercy = False : Exit Function
        If dx1 = 0 Then anak_text_MOREpercy = False : Exit Function
        sx1 = 100 / dx1 : sx1 = sx1 * dx2
        If sx1 > 75.0! Then
            do_message("Txt ScanM: " & CStr(dx2) & "/" & CStr(Math.Round(CSng(sx1), 1)) & "%")
            anak_text_MOREpercy = True
        Else
            anak_text_MOREpercy = False
        End If
    End Function

    ''' <summary>
    ''' Same scan but counts values below 50, so values from 50 up to below 60 count toward neither
    ''' function.
    ''' </summary>
    Private Function anak_text_LESSpercy() As Boolean
        Dim cx, dx1, dx2 As Int32
        dx1 = 0
        dx2 = 0
        For cx = 0 To lipoo_total - 1
            If lipkode(cx) = 63 Then
                If lipod_xy_stak(0, lipodixx(cx)) < 50 Then dx2 = dx2 + 1
                dx1 = dx1 + 1
            End If
        Next cx
        If dx1 < 5 Then anak_text_LESSpercy = False : Exit Function
        If dx1 = 0 Then anak_text_LESSpercy = False : Exit Function
        sx1 = 100 / dx1 : sx1 = sx1 * dx2
        If sx1 > 75.0! Then
            do_message("Txt ScanL: " & CStr(dx2) & "/" & CStr(Math.Round(CSng(sx1), 1)) & "%")
            anak_text_LESSpercy = True
        Else
            anak_text_LESSpercy = False
        End If
    End Function

    ''' <summary>
    ''' Counts only code 10 entities, not 15, and needs at least 50 of them. It returns True when
    ''' more than 75 percent have a first-slot x value of 50 or more. The logged total is dx1, the
    ''' count of all code 10 entities, not the number that match.
    ''' </summary>
    Private Function anak_circles_percyy() As Boolean
        Dim cx, dx1, dx2 As Int32
        dx1 = 0
        dx2 = 0
        For cx = 0 To lipoo_total - 1
            If lipkode(cx) = 10 Then
                If lipod_xy_stak(0, lipodixx(cx)) >= 50 Then dx2 = dx2 + 1
                dx1 = dx1 + 1
            End If
        Next cx
        If dx1 < 50 Then anak_circles_percyy = False : Exit Function
        sx1 = 100 / dx1 : sx1 = sx1 * dx2

        If sx1 > 75.0! Then
            do_message("Circle Scan Total: " & CStr(dx1))
            do_message("Circle Scan: " & CStr(Math.Round(CDbl(sx1), 1)) & "%")
            anak_circles_percyy = True
        Else
            anak_circles_percyy = False
        End If
    End Function

End Class
