' Cleans and profiles entity tables where each entity has a type code, an offset lipodixx into the
' two-row coordinate stack lipod_xy_stak, and sometimes an index lipodizz into the lipod_rz_stak
' records. Two routines drop entities by setting their code in lipoka(0, …) to 0 and tally what
' they dropped. cleanup_xyr_stak_post_conversionn reads lipkode instead, copies only the slots of
' entities with recognised codes into a packed stack and rewrites their offsets.
' mod_the_stat_array counts or clears the lipstat flags and can zero lipkode for flagged entries.
' The anak_* functions test lines, texts and circles against fixed size and share thresholds. xx1
' and sx1 are fields rather than locals, so every call here overwrites them.
Imports System.Media
Imports System.Runtime.InteropServices
Imports System.Windows.Forms.ComponentModel.Com2Interop
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports Map_Interface.mmod

Partial Public Class file_mod_form
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns how many entities were flagged and zeroes each flagged code in lipoka, so later
    ''' steps skip it; the returned count includes entities whose code was already 0.
    ''' </summary>
    Private Function chk_value_range_pre_conversion() As Integer
        Dim bbal As Boolean
        Dim aa, lipoh, zz As Integer

        chk_value_range_pre_conversion = 0

        For lipoh = 0 To lipoo_total - 1 'check max/min values for all point data and change to 0/do not process if out of range of UB4

            bbal = False

            ' A code already at 0 is flagged again, so it adds to the returned count.
            If lipoka(0, lipoh) = 0 Then bbal = True

            If lipoka(0, lipoh) = 29 Or lipoka(0, lipoh) = 44 Then
                ' For codes 29 and 44 the slot at the offset holds the vertex count in its x
                ' value, and the vertices follow in the next aa slots.
                aa = lipod_xy_stak(0, lipodixx(lipoh))
                If aa <> 0 Then
                    For zz = 0 To (aa - 1)
                        If lipod_xy_stak(0, lipodixx(lipoh) + zz + 1) < -2147483648.0 Then bbal = True
                        ' The upper test is strict against 2147483648.0, so a coordinate exactly
                        ' equal to it passes, and the same holds in every check below.
                        If lipod_xy_stak(0, lipodixx(lipoh) + zz + 1) > +2147483648.0 Then bbal = True
                        If lipod_xy_stak(1, lipodixx(lipoh) + zz + 1) < -2147483648.0 Then bbal = True
                        If lipod_xy_stak(1, lipodixx(lipoh) + zz + 1) > +2147483648.0 Then bbal = True
                    Next zz
                End If
            End If

            ' Each remaining code is tested only at fixed slots after its offset: +2 for 5, 77 and
            ' 63, the offset itself for 30, +1 for 10 and 15, 0 and +1 for 20, and 0 to +2 for 33.
            If lipoka(0, lipoh) = 5 Then
                If lipod_xy_stak(0, lipodixx(lipoh) + 2) < -2147483648.0 Then bbal = True
                If lipod_xy_stak(0, lipodixx(lipoh) + 2) > +2147483648.0 Then bbal = True
                If lipod_xy_stak(1, lipodixx(lipoh) + 2) < -2147483648.0 Then bbal = True
                If lipod_xy_stak(1, lipodixx(lipoh) + 2) > +2147483648.0 Then bbal = True
            End If

            If lipoka(0, lipoh) = 30 Then
                If lipod_xy_stak(0, lipodixx(lipoh)) < -2147483648.0 Then bbal = True
                If lipod_xy_stak(0, lipodixx(lipoh)) > +2147483648.0 Then bbal = True
                If lipod_xy_stak(1, lipodixx(lipoh)) < -2147483648.0 Then bbal = True
                If lipod_xy_stak(1, lipodixx(lipoh)) > +2147483648.0 Then bbal = True
            End If

            If lipoka(0, lipoh) = 77 Or lipoka(0, lipoh) = 63 Then
                If lipod_xy_stak(0, lipodixx(lipoh) + 2) < -2147483648.0 Then bbal = True
                If lipod_xy_stak(0, lipodixx(lipoh) + 2) > +2147483648.0 Then bbal = True
                If lipod_xy_stak(1, lipodixx(lipoh) + 2) < -2147483648.0 Then bbal = True
                If lipod_xy_stak(1, lipodixx(lipoh) + 2) > +2147483648.0 Then bbal = True
            End If

            If lipoka(0, lipoh) = 10 Or lipoka(0, lipoh) = 15 Then
                If lipod_xy_stak(0, lipodixx(lipoh) + 1) < -2147483648.0 Then bbal = True
                If lipod_xy_stak(0, lipodixx(lipoh) + 1) > +2147483648.0 Then bbal = True
                If lipod_xy_stak(1, lipodixx(lipoh) + 1) < -2147483648.0 Then bbal = True
                If lipod_xy_stak(1, lipodixx(lipoh) + 1) > +2147483648.0 Then bbal = True
            End If

            If lipoka(0, lipoh) = 20 Then
                If lipod_xy_stak(0, lipodixx(lipoh)) < -2147483648.0 Then bbal = True
                If lipod_xy_stak(0, lipodixx(lipoh)) > +2147483648.0 Then bbal = True
                If lipod_xy_stak(1, lipodixx(lipoh)) < -2147483648.0 Then bbal = True
                If lipod_xy_stak(1, lipodixx(lipoh)) > +2147483648.0 Then bbal = True
                If lipod_xy_stak(0, lipodixx(lipoh) + 1) < -2147483648.0 Then bbal = True
                If lipod_xy_stak(0, lipodixx(lipoh) + 1) > +2147483648.0 Then bbal = True
                If lipod_xy_stak(1, lipodixx(lipoh) + 1) < -2147483648.0 Then bbal = True
                If lipod_xy_stak(1, lipodixx(lipoh) + 1) > +2147483648.0 Then bbal = True
            End If

            If lipoka(0, lipoh) = 33 Then
                If lipod_xy_stak(0, lipodixx(lipoh)) < -2147483648.0 Then bbal = True
                If lipod_xy_stak(0, lipodixx(lipoh)) > +2147483648.0 Then bbal = True
                If lipod_xy_stak(1, lipodixx(lipoh)) < -2147483648.0 Then bbal = True
                If lipod_xy_stak(1, lipodixx(lipoh)) > +2147483648.0 Then bbal = True
                If lipod_xy_stak(0, lipodixx(lipoh) + 1) < -2147483648.0 Then bbal = True
                If lipod_xy_stak(0, lipodixx(lipoh) + 1) > +2147483648.0 Then bbal = True
                If lipod_xy_stak(1, lipodixx(lipoh) + 1) < -2147483648.0 Then bbal = True
                If lipod_xy_stak(1, lipodixx(lipoh) + 1) > +2147483648.0 Then bbal = True
                If lipod_xy_stak(0, lipodixx(lipoh) + 2) < -2147483648.0 Then bbal = True
                If lipod_xy_stak(0, lipodixx(lipoh) + 2) > +2147483648.0 Then bbal = True
                If lipod_xy_stak(1, lipodixx(lipoh) + 2) < -2147483648.0 Then bbal = True
                If lipod_xy_stak(1, lipodixx(lipoh) + 2) > +2147483648.0 Then bbal = True
            End If

            ' Any one out-of-range x or y drops the whole entity, not just that point.
            If bbal = True Then
                chk_value_range_pre_conversion = chk_value_range_pre_conversion + 1
                lipoka(0, lipoh) = 0
            End If

        Next lipoh

    End Function

    ''' <summary>
    ''' Drops degenerate lines, circles, arcs and polylines by zeroing their code, and shortens
    ''' polylines in place by removing near-duplicate consecutive vertices; the six removal counters
    ''' are reset on every call.
    ''' </summary>
    Private Sub remove_small_size_stuff_pre_conversion()
        Dim big_ass_array(,) As Double
        Dim ary_statt() As Boolean
        Dim xz1, xz2, xz4, xz5, xu As Integer
        Dim xsiz As Integer
        Dim is_duped As Boolean
        Dim loak As Short

        removed_small_length_plines = 0
        removed_small_length_psegs = 0
        removed_small_length_lines = 0
        removed_zero_length_lines = 0
        removed_small_arcs = 0
        removed_small_circles = 0

        ' Scratch buffers start with one column and are resized per polyline below.
        ReDim big_ass_array(1, 0)
        ReDim ary_statt(0)

        '20=line
        '33=polysegline
        '10=circle
        '15=filed circle
        '30=xypoint

        For xz1 = 0 To lipoo_total - 1

            loak = lipoka(0, xz1)

            If loak = 20 Then
                xz2 = lipodixx(xz1)
                If lipod_xy_stak(0, xz2) = lipod_xy_stak(0, xz2 + 1) And lipod_xy_stak(1, xz2) = lipod_xy_stak(1, xz2 + 1) Then
                    lipoka(0, xz1) = 0
                    removed_zero_length_lines += 1
                Else
                    ' Euclidean distance between the two endpoints; for example, endpoints (0,0)
                    ' and (0.006,0.008) give 0.01, which is not below 0.01, so that line stays.
                    xx1 = ((Math.Abs(lipod_xy_stak(0, xz2 + 1) - lipod_xy_stak(0, xz2))) ^ 2 + (Math.Abs(lipod_xy_stak(1, xz2 + 1) - lipod_xy_stak(1, xz2))) ^ 2) ^ 0.5
                    If xx1 < 0.01 Then
                        lipoka(0, xz1) = 0
                        removed_small_length_lines += 1
                    End If
                End If
            End If

            ' For circles the size test reads the x value at the offset itself, not the point at
            ' +1 used by the range check.
            If loak = 10 Or loak = 15 Then
                xz2 = lipodixx(xz1)
                If lipod_xy_stak(0, xz2) < 0.001 Then
                    lipoka(0, xz1) = 0
                    removed_small_circles += 1
                End If
            End If

            If loak = 77 Then
                xz2 = lipodixx(xz1)
                If lipod_xy_stak(0, xz2) < 0.001 Then
                    lipoka(0, xz1) = 0
                    removed_small_arcs += 1
                End If
            End If

            If loak = 29 Then 'polyline
                xz2 = lipodixx(xz1)
                ' Assigning the Double count to an Integer rounds it, so xsiz is a whole number
                ' even if the stored value is not.
                xsiz = lipod_xy_stak(0, xz2)
                If xsiz < 2 Then
                    lipoka(0, xz1) = 0
                    removed_small_length_plines += 1
                Else
                    ' ReDim with an upper bound of xsiz gives xsiz + 1 columns, one more than the
                    ' vertices copied in.
                    ReDim big_ass_array(1, xsiz), ary_statt(xsiz)
                    xz4 = 0
                    For xu = 0 To xsiz - 1
                        big_ass_array(0, xz4) = lipod_xy_stak(0, xz2 + xu + 1)
                        big_ass_array(1, xz4) = lipod_xy_stak(1, xz2 + xu + 1)
                        ary_statt(xz4) = True
                        xz4 += 1
                    Next xu

' Each pass removes at most one vertex, the second of the first pair closer than 0.01, then
' compacts and scans again; for (0,0), (0,0.005), (5,0) the first pass drops (0,0.005) and the
' second pass finds (0,0)-(5,0) long enough.
cheker:             is_duped = False
                    For xz5 = 0 To xz4 - 2
                        xx1 = ((Math.Abs(big_ass_array(0, xz5 + 1) - big_ass_array(0, xz5))) ^ 2 + (Math.Abs(big_ass_array(1, xz5 + 1) - big_ass_array(1, xz5))) ^ 2) ^ 0.5
                        If xx1 < 0.01 Then
                            ary_statt(xz5 + 1) = False
                            removed_small_length_psegs += 1
                            is_duped = True
                            Exit For
                        End If
                    Next xz5

                    If is_duped = True Then
                        xu = xz4
                        xz4 = 0
                        For xz5 = 0 To xu - 1
                            If ary_statt(xz5) = True Then
                                big_ass_array(0, xz4) = big_ass_array(0, xz5)
                                big_ass_array(1, xz4) = big_ass_array(1, xz5)
                                ary_statt(xz4) = True
                                xz4 += 1
                            End If
                        Next xz5

                        ' The scan repeats only while two or more vertices remain, so a polyline
                        ' that collapses to one point exits and is dropped below.
                        If xz4 >= 2 Then GoTo cheker
                    End If

                    If xz4 < 2 Then
                        lipoka(0, xz1) = 0
                        removed_small_length_plines += 1
                    Else
                        ' The shortened list is written back over the original slots, which always
                        ' fit because the count only shrinks; slots past the new count keep their
                        ' old values.
                        lipod_xy_stak(0, xz2) = xz4
                        For xz5 = 0 To xz4 - 1
                            lipod_xy_stak(0, xz2 + xz5 + 1) = big_ass_array(0, xz5)
                            lipod_xy_stak(1, xz2 + xz5 + 1) = big_ass_array(1, xz5)
                        Next xz5
                    End If
                End If
            End If

        Next xz1

    End Sub

    ''' <summary>
    ''' Rebuilds lipod_xy_stak in entity order with no gaps, then compacts the rz records so only
    ''' those reachable from an entity's lipodizz remain, renumbering lipodizz to match.
    ''' </summary>
    Private Sub cleanup_xyr_stak_post_conversionn()
        Dim xu2I, xz2I, xz4I, xz5I, zp1, zp2 As Integer
        Dim xz1 As Integer
        Dim zap As Boolean
        Dim kdd As Byte

        sendscrmess("Cleaning XY/Rsc Stacks... Please Wait.")
        do_message(nl & "Cleaning XY/Rsc stacks...")

        Dim holder_xy_stak(,) As Double
        ' The holder is sized from the old total, which is enough as long as each entity's slots
        ' were inside that total.
        ReDim holder_xy_stak(1, lipod_xy_stak_totall)

        xz4I = 0

        For xz5I = 0 To lipoo_total - 1

            ' This pass reads lipkode, not lipoka; any entity whose code is not listed below,
            ' including 0, gets no slots and its lipodixx is left unchanged.
            kdd = lipkode(xz5I)

            ' Each kept entity gets its new offset written into lipodixx before its slots are
            ' copied; for example, a line at 0, a dropped entity at 2 and a point at 5 end up at 0
            ' and 2, with a new total of 3.
            If kdd = 30 Then 'point
                xz2I = lipodixx(xz5I)
                lipodixx(xz5I) = xz4I
                holder_xy_stak(0, xz4I) = lipod_xy_stak(0, xz2I)
                holder_xy_stak(1, xz4I) = lipod_xy_stak(1, xz2I)
                xz4I += 1
            End If

            If kdd = 20 Then 'line
                xz2I = lipodixx(xz5I)
                lipodixx(xz5I) = xz4I
                holder_xy_stak(0, xz4I) = lipod_xy_stak(0, xz2I)
                holder_xy_stak(1, xz4I) = lipod_xy_stak(1, xz2I)
                xz4I += 1
                holder_xy_stak(0, xz4I) = lipod_xy_stak(0, xz2I + 1)
                holder_xy_stak(1, xz4I) = lipod_xy_stak(1, xz2I + 1)
                xz4I += 1
            End If

            If kdd = 10 Or kdd = 15 Then 'circle filled
                xz2I = lipodixx(xz5I)
                lipodixx(xz5I) = xz4I
                holder_xy_stak(0, xz4I) = lipod_xy_stak(0, xz2I)
                holder_xy_stak(1, xz4I) = lipod_xy_stak(1, xz2I)
                xz4I += 1
                holder_xy_stak(0, xz4I) = lipod_xy_stak(0, xz2I + 1)
                holder_xy_stak(1, xz4I) = lipod_xy_stak(1, xz2I + 1)
                xz4I += 1
            End If

            If kdd = 77 Then 'filled arc
                xz2I = lipodixx(xz5I)
                lipodixx(xz5I) = xz4I
                holder_xy_stak(0, xz4I) = lipod_xy_stak(0, xz2I)
                holder_xy_stak(1, xz4I) = lipod_xy_stak(1, xz2I)
                xz4I += 1
                holder_xy_stak(0, xz4I) = lipod_xy_stak(0, xz2I + 1)
                holder_xy_stak(1, xz4I) = lipod_xy_stak(1, xz2I + 1)
                xz4I += 1
                holder_xy_stak(0, xz4I) = lipod_xy_stak(0, xz2I + 2)
                holder_xy_stak(1, xz4I) = lipod_xy_stak(1, xz2I + 2)
                xz4I += 1
            End If

            If kdd = 63 Then
                xz2I = lipodixx(xz5I)
                lipodixx(xz5I) = xz4I
                holder_xy_stak(0, xz4I) = lipod_xy_stak(0, xz2I)
                holder_xy_stak(1, xz4I) = lipod_xy_stak(1, xz2I)
                xz4I += 1
                holder_xy_stak(0, xz4I) = lipod_xy_stak(0, xz2I + 1)
                holder_xy_stak(1, xz4I) = lipod_xy_stak(1, xz2I + 1)
                xz4I += 1
                holder_xy_stak(0, xz4I) = lipod_xy_stak(0, xz2I + 2)
                holder_xy_stak(1, xz4I) = lipod_xy_stak(1, xz2I + 2)
                xz4I += 1
            End If

            If kdd = 33 Then 'arc polyline
                xz2I = lipodixx(xz5I)
                lipodixx(xz5I) = xz4I
                holder_xy_stak(0, xz4I) = lipod_xy_stak(0, xz2I)
                holder_xy_stak(1, xz4I) = lipod_xy_stak(1, xz2I)
                xz4I += 1
                holder_xy_stak(0, xz4I) = lipod_xy_stak(0, xz2I + 1)
                holder_xy_stak(1, xz4I) = lipod_xy_stak(1, xz2I + 1)
                xz4I += 1
                holder_xy_stak(0, xz4I) = lipod_xy_stak(0, xz2I + 2)
                holder_xy_stak(1, xz4I) = lipod_xy_stak(1, xz2I + 2)
                xz4I += 1
            End If

            If kdd = 5 Then 'xline
                xz2I = lipodixx(xz5I)
                lipodixx(xz5I) = xz4I
                holder_xy_stak(0, xz4I) = lipod_xy_stak(0, xz2I)
                holder_xy_stak(1, xz4I) = lipod_xy_stak(1, xz2I)
                xz4I += 1
            End If

            ' The header slot's x value is the vertex count and is copied along with its y value,
            ' then exactly that many vertex slots follow.
            If kdd = 29 Or kdd = 44 Then 'polyline or filled polygon
                xz2I = lipodixx(xz5I)
                lipodixx(xz5I) = xz4I
                zp1 = lipod_xy_stak(0, xz2I)
                holder_xy_stak(0, xz4I) = zp1
                holder_xy_stak(1, xz4I) = lipod_xy_stak(1, xz2I)
                xz4I += 1
                xz2I += 1
                For xz1 = 0 To zp1 - 1
                    holder_xy_stak(0, xz4I) = lipod_xy_stak(0, xz2I + xz1)
                    holder_xy_stak(1, xz4I) = lipod_xy_stak(1, xz2I + xz1)
                    xz4I += 1
                Next xz1
            End If
        Next xz5I

        ' Only the first xz4I packed slots are copied back; ReDim Preserve below then trims the
        ' stack to xz4I + 1 columns.
        For xz5I = 0 To xz4I - 1
            lipod_xy_stak(0, xz5I) = holder_xy_stak(0, xz5I)
            lipod_xy_stak(1, xz5I) = holder_xy_stak(1, xz5I)
        Next xz5I
        lipod_xy_stak_totall = xz4I

        ReDim holder_xy_stak(1, 0)
        ReDim Preserve lipod_xy_stak(1, lipod_xy_stak_totall)

        ' The rz compaction is skipped when either table is empty, leaving the rz arrays and total
        ' as they were.
        If lipod_rz_stak_total <> 0 And lipoo_total <> 0 Then

            ' zp2 is the next write position, and zap is True while the entries of a referenced
            ' record are being copied.
            zp2 = 0 : zap = False
            For zp1 = 0 To lipod_rz_stak_total - 1

                ' Inside a kept record every entry is copied until one whose idd value is
                ' negative, which is copied too and ends the record.
                If zap = True Then
                    lipod_rz_stak_idd(zp2) = lipod_rz_stak_idd(zp1)
                    lipod_rz_stak_data(zp2) = lipod_rz_stak_data(zp1)
                    zp2 += 1
                    If lipod_rz_stak_idd(zp1) < 0 Then zap = False
                Else
                    ' Outside a record, an entry is kept only if some entity's lipodizz points at
                    ' it; every entity pointing there is remapped to the new position, so a shared
                    ' record is stored once.
                    For xz2I = 0 To lipoo_total - 1
                        If lipodizz(xz2I) = zp1 Then
                            lipodizz(xz2I) = zp2
                            zap = True
                        End If
                    Next xz2I

                    ' An entry that no entity references is dropped, and its following entries are
                    ' each tested the same way as possible record starts.
                    If zap = True Then
                        lipod_rz_stak_idd(zp2) = lipod_rz_stak_idd(zp1)
                        lipod_rz_stak_data(zp2) = lipod_rz_stak_data(zp1)
                        zp2 += 1
                        If lipod_rz_stak_idd(zp1) < 0 Then zap = False
                    End If
                End If
            Next zp1

            ' The arrays are resized to zp2 + 1 elements, while the total is set to zp2.
            ReDim Preserve lipod_rz_stak_data(zp2), lipod_rz_stak_idd(zp2)
            lipod_rz_stak_total = zp2

        End If

    End Sub

    ''' <summary>
    ''' kon 0 clears every lipstat flag, 1 and 2 count set flags, 3 and 4 count clear flags, and 2
    ''' and 4 also set lipkode to 0 for each entity counted; any other kon does nothing and returns
    ''' 0.
    ''' </summary>
    Private Function mod_the_stat_array(kon As Short) As Integer
        Dim fin_count As Integer
        Dim qqq As Integer
        fin_count = 0

        ' This branch does not set the return value, so the function returns 0.
        If kon = 0 Then 'set all values to FALSE
            For qqq = 0 To lipoo_total - 1
                lipstat(qqq) = False
            Next qqq
        End If

        If kon = 1 Or kon = 2 Then 'set all TRUE value counter, ignore FALSE values
            For qqq = 0 To lipoo_total - 1
                If lipstat(qqq) = True Then
                    fin_count += 1
                    If kon = 2 Then lipkode(qqq) = 0
                End If
            Next qqq

            mod_the_stat_array = fin_count
        End If

        If kon = 3 Or kon = 4 Then 'set all FALSE value counter, ignore TRUE values
            For qqq = 0 To lipoo_total - 1
                If lipstat(qqq) = False Then
                    fin_count += 1
                    If kon = 4 Then lipkode(qqq) = 0
                End If
            Next qqq
            mod_the_stat_array = fin_count
        End If

    End Function

    ''' <summary>
    ''' Counts code-20 lines whose endpoint distance from get_distance_Doublee exceeds 1000 and
    ''' returns True when more than 50 do; this is an absolute count, not a share.
    ''' </summary>
    Private Function anak_lines_percy_more_than_1000() As Boolean
        Dim linescan, qq1 As Integer
        linescan = 0

        For qq1 = 0 To lipoo_total - 1
            If lipkode(qq1) = 20 Then
                xx1 = get_distance_Doublee(lipod_xy_stak(0, lipodixx(qq1)), lipod_xy_stak(1, lipodixx(qq1)), lipod_xy_stak(0, lipodixx(qq1) + 1), lipod_xy_stak(1, lipodixx(qq1) + 1))
                If xx1 > 1000 Then linescan += 1
            End If
        Next qq1

        If linescan > 50 Then
            do_message("Line Scan2 Total: " & linescan)
            anak_lines_percy_more_than_1000 = True
        Else
            anak_lines_percy_more_than_1000 = False
        End If

    End Function

    ''' <summary>
    ''' Returns True when more than 70 percent of code-20 lines measure under 75.
    ''' </summary>
    Private Function anak_lines_percy_less_than_75() As Boolean
        Dim linescan, qq1, lenghCnt As Integer

        linescan = 0 : lenghCnt = 0

        For qq1 = 0 To lipoo_total - 1
            If lipkode(qq1) = 20 Then
                xx1 = get_distance_Doublee(lipod_xy_stak(0, lipodixx(qq1)), lipod_xy_stak(1, lipodixx(qq1)), lipod_xy_stak(0, lipodixx(qq1) + 1), lipod_xy_stak(1, lipodixx(qq1) + 1))
                If xx1 < 75 Then lenghCnt += 1
                linescan += 1
            End If
        Next qq1

        ' With no short lines the result is False, which also avoids dividing by zero when there
        ' are no lines at all.
        If lenghCnt = 0 Then
            anak_lines_percy_less_than_75 = False
            Exit Function
        End If

        ' The share is computed as percent per line times the count; for example, 8 short lines
        ' out of 10 gives 10 × 8 = 80, which passes.
        sx1 = 100 / linescan
        sx1 = sx1 * lenghCnt
        If sx1 > 70 Then
            do_message("Line Scan Total: " & lenghCnt)
            do_message("Line Scan: " & Math.Round(sx1, 1) & "%")
            anak_lines_percy_less_than_75 = True
        Else
            anak_lines_percy_less_than_75 = False
        End If

    End Function

    ''' <summary>
    ''' Returns True when more than 75 percent of code-63 entries have an x value of 60 or more at
    ''' their offset, and only if there are at least five of them.
    ''' </summary>
    Private Function anak_text_MOREpercy() As Boolean
        Dim textscan, qq1, textCount As Integer

        textscan = 0 : textCount = 0

        For qq1 = 0 To lipoo_total - 1
            If lipkode(qq1) = 63 Then
                If lipod_xy_stak(0, lipodixx(qq1)) >= 60 Then textCount += 1
                textscan += 1
            End If
        Next qq1
        If textscan < 5 Then
            anak_text_MOREpercy = False
            Exit Function
        End If
        If textscan = 0 Then
            anak_text_MOREpercy = False
            Exit Function
        End If

        ' The test is strict, so 6 of 8 entries, exactly 75 percent, returns False.
        sx1 = 100 / textscan
        sx1 = sx1 * textCount
        If sx1 > 75 Then
            do_message("Txt ScanM: " & textCount & "/" & Math.Round(sx1, 1) & "%")
            anak_text_MOREpercy = True
        Else
            anak_text_MOREpercy = False
        End If
    End Function

    ''' <summary>
    ''' Mirrors anak_text_MOREpercy but counts values under 50, so entries from 50 up to 60 count in
    ''' neither function.
    ''' </summary>
    Private Function anak_text_LESSpercy() As Boolean
        Dim textscan, qq1, textCount As Integer

        textscan = 0 : textCount = 0
        For qq1 = 0 To lipoo_total - 1
            If lipkode(qq1) = 63 Then
                If lipod_xy_stak(0, lipodixx(qq1)) < 50 Then textCount += 1
                textscan += 1
            End If
        Next qq1
        If textscan < 5 Then
            anak_text_LESSpercy = False
            Exit Function
        End If
        If textscan = 0 Then
            anak_text_LESSpercy = False
            Exit Function
        End If

        sx1 = 100 / textscan
        sx1 = sx1 * textCount
        If sx1 > 75 Then
            do_message("Txt ScanL: " & textCount & "/" & Math.Round(sx1, 1) & "%")
            anak_text_LESSpercy = True
        Else
            anak_text_LESSpercy = False
        End If
    End Function

    ''' <summary>
    ''' Returns True when there are at least 50 code-10 circles and more than 75 percent of them
    ''' have an x value of 50 or more at their offset; code 15 is not counted.
    ''' </summary>
    Private Function anak_circles_percyy() As Boolean
        Dim circlescan, qq1, CircleCount As Integer

        circlescan = 0
        CircleCount = 0

        For qq1 = 0 To lipoo_total - 1
            If lipkode(qq1) = 10 Then ' circles
                If lipod_xy_stak(0, lipodixx(qq1)) >= 50 Then CircleCount += 1
                circlescan += 1
            End If
        Next qq1

        If circlescan < 50 Then
            anak_circles_percyy = False
        Else
            sx1 = 100 / circlescan
            sx1 = sx1 * CircleCount
            If sx1 > 75 Then
                ' The first message reports the total number of circles scanned, not the number
                ' that passed the size test.
                do_message("Circle Scan Total: " & circlescan)
                do_message("Circle Scan: " & Math.Round(sx1, 1) & "%")
                anak_circles_percyy = True
            Else
                anak_circles_percyy = False
            End If
        End If
    End Function
End Class
