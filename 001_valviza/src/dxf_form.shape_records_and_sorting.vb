' Reads shapefile headers and records from the shared BinaryReader br and turns polylines,
' polygons, points and multipoints into entries in the form's parallel entity arrays (lipkode,
' liplayy, lipodixx, lipodizz). It also keeps those arrays in order afterwards. read_shp_header
' consumes the fixed file header, after which each read_shp_recordd call expects the stream to sit
' at a record header. Records share scratch fields with the rest of the class (read_b1 to read_b4,
' i32, d64, easting/northing, pt_arra, pti_arra), so every call overwrites them. After conversion,
' the removal, sorting and text routines compact, reorder and renumber the entity and text arrays
' in place, with lipoo_total as the live count.
Imports System.IO
Partial Friend Class dxf_form
    Inherits System.Windows.Forms.Form

    'shp file variables 

    Private Function read_shp_recordd(ByVal stor As Boolean, ByVal targg As Short) As Boolean

        ' Any read past the end of the stream, or any bad array index, jumps to whoa and reports
        ' the record as unreadable with False. Entities already stored for this record stay
        ' stored.
        On Error GoTo whoa

        Dim i As Integer

        ' The record number and content length are big-endian, unlike the little-endian fields
        ' that follow, which is why they are built byte by byte instead of read with ReadInt32.
        read_b1 = br.ReadByte
        read_b2 = br.ReadByte
        read_b3 = br.ReadByte
        read_b4 = br.ReadByte
        shp_rec_numb = get_integer_bigorder(read_b1, read_b2, read_b3, read_b4) & nl

        read_b1 = br.ReadByte
        read_b2 = br.ReadByte
        read_b3 = br.ReadByte
        read_b4 = br.ReadByte
        shp_rec_clen = get_integer_bigorder(read_b1, read_b2, read_b3, read_b4) & nl

        i32 = br.ReadInt32
        shp_rec_shptyp = i32
        ' Types 3, 5, 13, 15, 23 and 25 share one layout up to the XY points: box, part count,
        ' point count, part start offsets, then XY pairs. The Z and M variants only append blocks
        ' that are read and discarded further down.
        If shp_rec_shptyp = 5 Or shp_rec_shptyp = 3 Or shp_rec_shptyp = 15 Or shp_rec_shptyp = 13 Or shp_rec_shptyp = 23 Or shp_rec_shptyp = 25 Then
            d64 = br.ReadDouble
            shp_rec_bb_xmin = d64
            d64 = br.ReadDouble
            shp_rec_bb_ymin = d64
            d64 = br.ReadDouble
            shp_rec_bb_xmax = d64
            d64 = br.ReadDouble
            shp_rec_bb_ymax = d64
            i32 = br.ReadInt32
            shp_rec_numparts = i32
            i32 = br.ReadInt32
            shp_rec_numpoints = i32
            ' The counts are checked against the bytes left in the stream before any ReDim, so a
            ' corrupt count fails the record instead of sizing arrays from it.
            If Not shp_counts_fit(shp_rec_numparts, shp_rec_numpoints) Then
                Return False
            End If
            pti_arra_count = shp_rec_numparts
            ' VB upper bounds are inclusive, so each array gets one spare slot; only indices below
            ' the counts are filled.
            ReDim pti_arra(0 To shp_rec_numparts)
            ReDim pti_arra_counts(0 To shp_rec_numparts)
            For i = 0 To shp_rec_numparts - 1
                i32 = br.ReadInt32
                ' Each part offset must index into the point list. An offset equal to numpoints is
                ' accepted and gives the last part zero points.
                If i32 < 0 Or i32 > shp_rec_numpoints Then
                    Return False
                End If
                pti_arra(i) = i32
                pti_arra_counts(i) = 0
            Next i

            pt_arra_count = shp_rec_numpoints
            ReDim pt_arra(0 To 1, 0 To shp_rec_numpoints)

            For i = 0 To shp_rec_numpoints - 1
                d64 = br.ReadDouble
                pt_arra(0, i) = d64
                d64 = br.ReadDouble
                pt_arra(1, i) = d64
            Next i

            ' Types 13 and 15 carry a Z range and one Z per point. Both are read only to advance
            ' the stream, since the output keeps 2D coordinates.
            If shp_rec_shptyp = 15 Or shp_rec_shptyp = 13 Then
                d64 = br.ReadDouble
                d64 = br.ReadDouble
                For i = 0 To shp_rec_numpoints - 1
                    d64 = br.ReadDouble
                Next i
                ' Content length is in 16-bit words, so doubling it gives bytes. 76 + 4 per part +
                ' 32 per point is the size with the optional M block present; e.g. 1 part and 10
                ' points need 400 bytes, a length of 200. Only then are the M range and M values
                ' skipped.
                If shp_rec_clen * 2L >= 76L + 4L * shp_rec_numparts + 32L * shp_rec_numpoints Then
                    d64 = br.ReadDouble
                    d64 = br.ReadDouble
                    For i = 0 To shp_rec_numpoints - 1
                        d64 = br.ReadDouble
                    Next i
                End If
            End If

            ' Types 23 and 25 always carry an M range and one M per point, skipped the same way.
            If shp_rec_shptyp = 23 Or shp_rec_shptyp = 25 Then
                d64 = br.ReadDouble
                d64 = br.ReadDouble
                For i = 0 To shp_rec_numpoints - 1
                    d64 = br.ReadDouble
                Next i
            End If


            ' Each part's point count is the gap to the next part's start, and the last part runs
            ' to the end of the point list; e.g. starts {0, 4} with 10 points give counts {4, 6}.
            If shp_rec_numparts = 1 Then
                pti_arra_counts(0) = shp_rec_numpoints
            Else
                For i = 0 To shp_rec_numparts - 2
                    pti_arra_counts(i) = pti_arra(i + 1) - pti_arra(i)
                Next i
                pti_arra_counts(shp_rec_numparts - 1) = shp_rec_numpoints - pti_arra(shp_rec_numparts - 1)
            End If

            Dim endd_search As Boolean = True

            Dim xj As Integer
            Dim xk As Integer
            Dim xl As Integer
            ' A part of n points becomes n-1 separate two-point segments joining consecutive
            ' points; a part with one point yields none.
            For xj = 0 To shp_rec_numparts - 1
                xk = pti_arra(xj)
                xl = pti_arra_counts(xj)
                If xl >= 1 Then
                    For i = 0 To xl - 2
                        easting2 = pt_arra(0, xk + i + 1)
                        northing2 = pt_arra(1, xk + i + 1)
                        easting = pt_arra(0, xk + i)
                        northing = pt_arra(1, xk + i)
                        ' Northings are negated before filtering and storing, so extract_y1 and
                        ' extract_y2 are compared on the flipped axis, not the file's.
                        northing = northing * -1
                        northing2 = northing2 * -1

                        ' Segments shorter than 0.01 units are counted in
                        ' removed_small_length_lines and dropped.
                        xx1 = get_distance_Doublee(easting, northing, easting2, northing2)
                        If xx1 < 0.01 Then
                            Me.removed_small_length_lines = Me.removed_small_length_lines + 1
                            GoTo try_nxt_pt
                        End If

                        ' The window test rejects a segment only when both ends lie beyond the
                        ' same edge. A segment crossing the window, or passing diagonally outside
                        ' a corner, is kept whole and unclipped.
                        Dim xx23 As Boolean = True
                        If Me.extract_it = True Then
                            If easting < Me.extract_x1 And easting2 < Me.extract_x1 Then
                                xx23 = False
                            End If
                            If easting > Me.extract_x2 And easting2 > Me.extract_x2 Then
                                xx23 = False
                            End If
                            If northing < Me.extract_y1 And northing2 < Me.extract_y1 Then
                                xx23 = False
                            End If
                            If northing > Me.extract_y2 And northing2 > Me.extract_y2 Then
                                xx23 = False
                            End If
                        End If
                        If xx23 = False Then
                            GoTo try_nxt_pt
                        End If
                        ' The output count rises for every segment that passes the filters, even
                        ' when stor is False or thinning below discards it. A pass with stor False
                        ' therefore counts without storing.
                        Me.shp_output_entity_countt = Me.shp_output_entity_countt + 1
                        If stor = True Then

                            ' Thinning keeps an entity only when the shared countdown drops below
                            ' zero, then reloads it from doing_shp_reduce_count_reset; with a
                            ' reset of 2, the next two entities are skipped and the third is kept.
                            ' The countdown carries across records, segments and points alike.
                            If Me.doing_shp_reduce = True Then
                                Me.doing_shp_reduce_countt = Me.doing_shp_reduce_countt - 1
                                If Me.doing_shp_reduce_countt < 0 Then
                                    Me.doing_shp_reduce_countt = Me.doing_shp_reduce_count_reset
                                Else
                                    GoTo try_nxt_pt
                                End If
                            End If
                            If targg = 0 Then
                                ' Segments get code 20 with the start point's stack index stored.
                                ' The end point is pushed straight after it, and
                                ' sort_post_conversion reads the end point at that index plus one,
                                ' so the two send_xyz_ix calls must stay adjacent.
                                chk_array("lipodk", 100, 1, False)
                                lipkode(lipoo_total) = 20
                                liplayy(lipoo_total) = current_nlayers
                                lipodixx(lipoo_total) = send_xyz_ix(easting, northing)
                                send_xyz_ix(easting2, northing2)
                                lipodizz(lipoo_total) = -1
                                lipoo_total = lipoo_total + 1
                            End If
                        End If
try_nxt_pt:
                    Next i
                End If
            Next xj

        End If


        ' Point types 1, 11 and 21 hold one XY pair. Type 11 adds Z and M values and type 21 adds
        ' M, and these are read only to move past them.
        If shp_rec_shptyp = 1 Or shp_rec_shptyp = 11 Or shp_rec_shptyp = 21 Then
            d64 = br.ReadDouble
            xx1 = d64
            d64 = br.ReadDouble
            yy1 = d64
            easting = xx1
            northing = yy1

            If shp_rec_shptyp = 11 Then
                d64 = br.ReadDouble
                d64 = br.ReadDouble
            End If

            If shp_rec_shptyp = 21 Then
                d64 = br.ReadDouble
            End If

            northing = northing * -1

            ' A single point is stored only if it lies inside the window on all four sides.
            ' Otherwise the record still succeeds with True.
            If Me.extract_it = True Then
                If easting < Me.extract_x1 Then
                    Return True
                End If
                If easting > Me.extract_x2 Then
                    Return True
                End If
                If northing < Me.extract_y1 Then
                    Return True
                End If
                If northing > Me.extract_y2 Then
                    Return True
                End If
            End If
            Me.shp_output_entity_countt = Me.shp_output_entity_countt + 1
            If stor = True Then

                If Me.doing_shp_reduce = True Then
                    Me.doing_shp_reduce_countt = Me.doing_shp_reduce_countt - 1
                    If Me.doing_shp_reduce_countt < 0 Then
                        Me.doing_shp_reduce_countt = Me.doing_shp_reduce_count_reset
                    Else
                        Return True
                    End If
                End If

                ' Points are stored as code 30 with a single stack index.
                If targg = 0 Then
                    chk_array("lipodk", 100, 1, False)
                    lipkode(lipoo_total) = 30
                    liplayy(lipoo_total) = current_nlayers
                    lipodixx(lipoo_total) = send_xyz_ix(easting, northing)
                    lipodizz(lipoo_total) = -1
                    lipoo_total = lipoo_total + 1
                End If
            End If
        End If

        ' Multipoint records (type 8) have a box, a point count and XY pairs but no parts. Each
        ' point is filtered, thinned and stored as its own code 30 entity.
        If shp_rec_shptyp = 8 Then


            ' The four box values are read only to advance the stream.
            d64 = br.ReadDouble
            d64 = br.ReadDouble
            d64 = br.ReadDouble
            d64 = br.ReadDouble
            i32 = br.ReadInt32
            shp_rec_numpoints = i32
            ' A part count of 0 is passed, so only the 16 bytes per point are checked.
            If Not shp_counts_fit(0, shp_rec_numpoints) Then
                Return False
            End If

            pt_arra_count = shp_rec_numpoints
            ReDim pt_arra(0 To 1, 0 To shp_rec_numpoints)

            For i = 0 To shp_rec_numpoints - 1
                d64 = br.ReadDouble
                pt_arra(0, i) = d64
                d64 = br.ReadDouble
                pt_arra(1, i) = d64
            Next i

            For i = 0 To shp_rec_numpoints - 1
                easting = pt_arra(0, i)
                northing = pt_arra(1, i)

                northing = northing * -1

                If Me.extract_it = True Then
                    If easting < Me.extract_x1 Then
                        Continue For
                    End If
                    If easting > Me.extract_x2 Then
                        Continue For
                    End If
                    If northing < Me.extract_y1 Then
                        Continue For
                    End If
                    If northing > Me.extract_y2 Then
                        Continue For
                    End If
                End If
                Me.shp_output_entity_countt = Me.shp_output_entity_countt + 1
                If stor = True Then

                    If Me.doing_shp_reduce = True Then
                        Me.doing_shp_reduce_countt = Me.doing_shp_reduce_countt - 1
                        If Me.doing_shp_reduce_countt < 0 Then
                            Me.doing_shp_reduce_countt = Me.doing_shp_reduce_count_reset
                        Else
                            Continue For
                        End If
                    End If

                    If targg = 0 Then
                        chk_array("lipodk", 100, 1, False)
                        lipkode(lipoo_total) = 30
                        liplayy(lipoo_total) = current_nlayers
                        lipodixx(lipoo_total) = send_xyz_ix(easting, northing)
                        lipodizz(lipoo_total) = -1
                        lipoo_total = lipoo_total + 1
                    End If
                End If
            Next i

        End If

        ' Shape types not handled above read nothing beyond the type field and still return True.
        Return True
whoa:
        Return False
    End Function

    ''' <summary>
    ''' Rejects negative counts. On seekable streams it also requires 4 bytes per part offset plus
    ''' 16 per XY pair to remain; e.g. 2 parts and 1000 points need 16008 bytes. The products are
    ''' widened to Long so large counts cannot overflow. Non-seekable streams are checked for sign
    ''' only.
    ''' </summary>
    Private Function shp_counts_fit(ByVal numparts As Integer, ByVal numpoints As Integer) As Boolean
        If numparts < 0 Or numpoints < 0 Then Return False
        If br.BaseStream.CanSeek Then
            Dim remaining As Long = br.BaseStream.Length - br.BaseStream.Position
            If CLng(numparts) * 4 + CLng(numpoints) * 16 > remaining Then Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Appends one id/value pair to the parallel lipod_rz_stak arrays. Both grow by 100 slots once
    ''' the upper bound reaches the total; e.g. upper bound 99 with total 99 grows both to 199
    ''' before writing at index 99.
    ''' </summary>
    Private Sub send_rsc_izz(ByVal idd As SByte, ByVal gi1 As Single)
        If lipod_rz_stak_data.GetUpperBound(0) <= lipod_rz_stak_total Then
            ReDim Preserve lipod_rz_stak_data(0 To lipod_rz_stak_total + 100)
            ReDim Preserve lipod_rz_stak_idd(0 To lipod_rz_stak_total + 100)
        End If
        lipod_rz_stak_idd(lipod_rz_stak_total) = idd
        lipod_rz_stak_data(lipod_rz_stak_total) = gi1
        lipod_rz_stak_total = lipod_rz_stak_total + 1
    End Sub

    Private Function read_shp_header() As Boolean
        ' Reads the fixed 100-byte file header. Any read failure, such as a file shorter than
        ' that, returns False.
        On Error GoTo whoa
        'file code
        read_b1 = br.ReadByte
        read_b2 = br.ReadByte
        read_b3 = br.ReadByte
        read_b4 = br.ReadByte
        'big endian - no conversion required
        shp_file_code = get_integer_bigorder(read_b1, read_b2, read_b3, read_b4)

        ' The five words after the file code are read and discarded.
        read_b1 = br.ReadByte
        read_b2 = br.ReadByte
        read_b3 = br.ReadByte
        read_b4 = br.ReadByte

        read_b1 = br.ReadByte
        read_b2 = br.ReadByte
        read_b3 = br.ReadByte
        read_b4 = br.ReadByte

        read_b1 = br.ReadByte
        read_b2 = br.ReadByte
        read_b3 = br.ReadByte
        read_b4 = br.ReadByte

        read_b1 = br.ReadByte
        read_b2 = br.ReadByte
        read_b3 = br.ReadByte
        read_b4 = br.ReadByte

        read_b1 = br.ReadByte
        read_b2 = br.ReadByte
        read_b3 = br.ReadByte
        read_b4 = br.ReadByte

        read_b1 = br.ReadByte
        read_b2 = br.ReadByte
        read_b3 = br.ReadByte
        read_b4 = br.ReadByte

        'big endian - no conversion required        
        shp_file_size = get_integer_bigorder(read_b1, read_b2, read_b3, read_b4)

        ' Version, shape type and the eight range values are little-endian, matching
        ' BinaryReader's own byte order, so they are read directly.
        i32 = br.ReadInt32
        shp_file_version = i32
        i32 = br.ReadInt32
        shp_file_type = i32
        d64 = br.ReadDouble
        shp_file_bb_xmin = d64 'easting
        d64 = br.ReadDouble
        shp_file_bb_ymin = d64 'northing
        d64 = br.ReadDouble
        shp_file_bb_xmax = d64 'easting
        d64 = br.ReadDouble
        shp_file_bb_ymax = d64 'northing
        d64 = br.ReadDouble
        shp_file_bb_zmin = d64
        d64 = br.ReadDouble
        shp_file_bb_zmax = d64
        d64 = br.ReadDouble
        shp_file_bb_mmin = d64
        d64 = br.ReadDouble
        shp_file_bb_mmax = d64

        Return True

whoa:
        Return False
    End Function

    ''' <summary>
    ''' Combines four bytes most significant first; e.g. 00 00 27 0A gives 9994. VB shifts do not
    ''' check overflow, so a first byte of 0x80 or more yields a negative result.
    ''' </summary>
    Private Function get_integer_bigorder(ByVal b1 As Byte, ByVal b2 As Byte, ByVal b3 As Byte, ByVal b4 As Byte) As Integer

        Dim i32 As Integer = 0
        i32 = i32 + b1
        i32 = i32 << 8
        i32 = i32 + b2
        i32 = i32 << 8
        i32 = i32 + b3
        i32 = i32 << 8
        i32 = i32 + b4
        Return i32

    End Function

    ''' <summary>
    ''' Resets every text and coordinate flag to False and clears the pending text.
    ''' </summary>
    Private Sub clr_flags()

        Me.x1_textflag = False
        Me.x1_text = ""

        Me.xti_flag = False
        Me.bt_flag = False
        Me.x1_flag = False
        Me.x2_flag = False
        Me.x3_flag = False
        Me.y1_flag = False
        Me.y2_flag = False
        Me.y3_flag = False
        Me.z1_flag = False
        Me.z2_flag = False
        Me.az1_flag = False
        Me.az2_flaga = False
        Me.az3_flag = False
        Me.az4_flag = False

    End Sub

    ''' <summary>
    ''' Returns True only when hg is -2.
    ''' </summary>
    Private Function check_entity_processing_permitted(ByVal hg As Short) As Boolean

        check_entity_processing_permitted = False
        If hg = -2 Then
            check_entity_processing_permitted = True
        End If

    End Function

    ''' <summary>
    ''' Rotates each of the 360 plotted points in xya_plot_array about the origin by akle degrees.
    ''' Each point is turned into a bearing and distance, the angle is added, and the point is
    ''' converted back. Slots holding -1 in both coordinates mark unused entries and are left alone.
    ''' </summary>
    Private Sub update_array(ByVal akle As Double)

        Dim hzz As Double
        Dim todd As Double
        Dim xa As Short
        For xa = 0 To 359
            If xya_plot_array(0, xa) = -1 And xya_plot_array(1, xa) = -1 Then
            Else
                hzz = get_bearingd(0, 0, xya_plot_array(0, xa), xya_plot_array(1, xa))
                ' A NaN bearing or distance is replaced by 0, so NaN is never written back into
                ' the plot array.
                If Double.IsNaN(hzz) Then
                    hzz = 0
                End If
                todd = get_distance_Doublee(0, 0, xya_plot_array(0, xa), xya_plot_array(1, xa))
                If Double.IsNaN(todd) Then
                    todd = 0
                End If
                hzz = hzz + akle
                ' Only one 360 is subtracted; e.g. a bearing of 350 rotated by 20 becomes 10.
                If hzz >= 360 Then
                    hzz = hzz - 360
                End If
                ' get_xy_dub leaves its result in the shared pixel_x and pixel_y, which are read
                ' back immediately below.
                get_xy_dub(hzz, todd, todd, todd, todd)

                If Double.IsNaN(pixel_x) Then
                    pixel_x = 0
                End If
                If Double.IsNaN(pixel_y) Then
                    pixel_y = 0
                End If

                xya_plot_array(0, xa) = pixel_x
                xya_plot_array(1, xa) = pixel_y
            End If
        Next xa

    End Sub

    ''' <summary>
    ''' Zeroes the four map extent fields.
    ''' </summary>
    Private Sub clrr_map_xywh()

        dxf_map_x1 = 0
        dxf_map_x2 = 0
        dxf_map_y1 = 0
        dxf_map_y2 = 0

    End Sub

    ''' <summary>
    ''' Reorders the entity arrays by code into fixed groups: 15, 33, 10, 30, 5, 77, then line
    ''' segments (20) longest first, then 29, 44 and 63. Within each other group the original order
    ''' is kept. Lists under 50 entities are left unsorted.
    ''' </summary>
    Private Sub sort_post_conversion()
        If lipoo_total = 0 Then Exit Sub
        If lipoo_total < 50 Then Exit Sub

        Dim questo() As Boolean
        Dim mz As Boolean

        ' questo marks entries already copied, so each lands in the output once. lipok, lipoi,
        ' lipox and lipoz are the rebuilt arrays, filled at position j.
        ReDim questo(0 To lipoo_total)
        Dim lipok(0 To lipoo_total) As Byte ' lipkode
        Dim lipoi(0 To lipoo_total) As Byte ' liplayy
        Dim lipox(0 To lipoo_total) As Integer ' lipodixx
        Dim lipoz(0 To lipoo_total) As Integer ' lipodizz
        Dim i As Integer
        Dim j As Integer

        For i = 0 To lipoo_total - 1
            questo(i) = False
        Next i
        j = 0
        For i = 0 To lipoo_total - 1
            If lipkode(i) = 15 Then
                lipok(j) = lipkode(i)
                lipox(j) = lipodixx(i)
                lipoz(j) = lipodizz(i)
                lipoi(j) = liplayy(i)
                j = j + 1
                questo(i) = True
            End If
        Next i
        For i = 0 To lipoo_total - 1
            If lipkode(i) = 33 Then
                lipok(j) = lipkode(i)
                lipox(j) = lipodixx(i)
                lipoz(j) = lipodizz(i)
                lipoi(j) = liplayy(i)
                j = j + 1
                questo(i) = True
            End If
        Next i
        For i = 0 To lipoo_total - 1
            If lipkode(i) = 10 Then
                lipok(j) = lipkode(i)
                lipox(j) = lipodixx(i)
                lipoz(j) = lipodizz(i)
                lipoi(j) = liplayy(i)
                j = j + 1
                questo(i) = True
            End If
        Next i
        For i = 0 To lipoo_total - 1
            If lipkode(i) = 30 Then
                lipok(j) = lipkode(i)
                lipox(j) = lipodixx(i)
                lipoz(j) = lipodizz(i)
                lipoi(j) = liplayy(i)
                j = j + 1
                questo(i) = True
            End If
        Next i
        For i = 0 To lipoo_total - 1
            If lipkode(i) = 5 Then
                lipok(j) = lipkode(i)
                lipox(j) = lipodixx(i)
                lipoz(j) = lipodizz(i)
                lipoi(j) = liplayy(i)
                j = j + 1
                questo(i) = True
            End If
        Next i
        For i = 0 To lipoo_total - 1
            If lipkode(i) = 77 Then
                lipok(j) = lipkode(i)
                lipox(j) = lipodixx(i)
                lipoz(j) = lipodizz(i)
                lipoi(j) = liplayy(i)
                j = j + 1
                questo(i) = True
            End If
        Next i
        ' polyline_entity
        mz = True
        Dim lqqq As Integer
        Dim mzz As Single
        Dim mzq As Integer

        lqqq = 0
        ' Each round scans all unplaced code 20 entries and takes the longest, measured between
        ' the points at lipodixx and lipodixx+1. The >= comparison gives ties to the later index,
        ' and mzz starting at -1 lets zero-length segments be picked; e.g. lengths 3, 7, 7 are
        ' taken as third, second, first.
        Do While 1 > 0
            mzz = -1
            mzq = -1
            For i = 0 To lipoo_total - 1
                If Not questo(i) Then
                    If lipkode(i) = 20 Then
                        xx1 = Math.Pow(Math.Abs(lipod_xy_stak(0, lipodixx(i) + 1) - lipod_xy_stak(0, lipodixx(i) + 0)), 2)
                        yy1 = Math.Pow(Math.Abs(lipod_xy_stak(1, lipodixx(i) + 1) - lipod_xy_stak(1, lipodixx(i) + 0)), 2)
                        xx1 = Math.Pow(xx1 + yy1, 0.5)
                        If xx1 >= mzz Then
                            mzz = xx1
                            mzq = i
                        End If
                    End If
                End If
            Next i
            If mzq < 0 Then
                Exit Do
            End If
            lipok(j) = lipkode(mzq)
            lipox(j) = lipodixx(mzq)
            lipoz(j) = lipodizz(mzq)
            lipoi(j) = liplayy(mzq)
            j = j + 1
            questo(mzq) = True
            lqqq = lqqq + 1
            ' Every round is a full scan, so after 1000 picks the remaining segments are appended
            ' in their original order to bound the cost.
            If lqqq > 1000 Then
                For i = 0 To lipoo_total - 1
                    If Not questo(i) Then
                        If lipkode(i) = 20 Then
                            lipok(j) = lipkode(i)
                            lipox(j) = lipodixx(i)
                            lipoz(j) = lipodizz(i)
                            lipoi(j) = liplayy(i)
                            j = j + 1
                            questo(i) = True
                        End If
                    End If
                Next i
                Exit Do
            End If
        Loop


        For i = 0 To lipoo_total - 1
            If lipkode(i) = 29 Then
                lipok(j) = lipkode(i)
                lipox(j) = lipodixx(i)
                lipoz(j) = lipodizz(i)
                lipoi(j) = liplayy(i)
                j = j + 1
                questo(i) = True
            End If
        Next i
        For i = 0 To lipoo_total - 1
            If lipkode(i) = 44 Then
                lipok(j) = lipkode(i)
                lipox(j) = lipodixx(i)
                lipoz(j) = lipodizz(i)
                lipoi(j) = liplayy(i)
                j = j + 1
                questo(i) = True
            End If
        Next i
        For i = 0 To lipoo_total - 1
            If lipkode(i) = 63 Then
                lipok(j) = lipkode(i)
                lipox(j) = lipodixx(i)
                lipoz(j) = lipodizz(i)
                lipoi(j) = liplayy(i)
                j = j + 1
                questo(i) = True
            End If
        Next i

        ' Codes outside the listed groups are never copied, so j falls short of lipoo_total. In
        ' that case a message is shown and the original arrays stay unchanged; the sorted copies
        ' are written back only when every entry was placed.
        If j <> lipoo_total Then
            MsgBox("mizmatch:" & j & nl & lipoo_total)
        Else
            For i = 0 To j - 1
                lipkode(i) = lipok(i)
                lipodixx(i) = lipox(i)
                lipodizz(i) = lipoz(i)
                liplayy(i) = lipoi(i)
            Next i
            lipoo_total = j
        End If
    End Sub

    ''' <summary>
    ''' For "lip", in any case, this ensures lipodixx, lipodizz and lipoka have room. Unless the
    ''' upper bound already exceeds lipoo_total + actual_needed, they grow to lipoo_total + expand;
    ''' e.g. total 500, bound 501, needed 1, expand 100 gives 600. With forceit True, expand is used
    ''' as the bound as given. Any other name only shows a message.
    ''' </summary>
    Private Sub chk_dxf_array(ByVal arak As String, ByVal expand As Integer, ByVal actual_needed As Integer, ByVal forceit As Boolean)

        If arak.ToLower = "lip" Then
            If forceit = False Then
                If lipodixx.GetUpperBound(0) > lipoo_total + actual_needed Then

                Else
                    expand = lipoo_total + expand
                    forceit = True
                End If
            End If
            If forceit = True Then
                ReDim Preserve lipodixx(0 To expand)
                ReDim Preserve lipodizz(0 To expand)
                ReDim Preserve lipoka(0 To 2, 0 To expand)
            End If
        Else
            MsgBox("error chk_dxf_array" & nl & arak.ToLower)
        End If

    End Sub

    ''' <summary>
    ''' Compacts the pre-conversion arrays in place, keeping in order every entry whose first lipoka
    ''' value is nonzero. Writes go to yui, which never passes ixi, so no unread entry is
    ''' overwritten. The arrays are then trimmed to upper bound lipoo_total, leaving one spare slot.
    ''' </summary>
    Private Sub remove_empty_pre_conversionn()

        'pre-conversion empty removal
        Dim yui As Integer = 0
        Dim ixi As Integer
        For ixi = 0 To lipoo_total - 1
            If lipoka(0, ixi) <> 0 Then
                lipoka(0, yui) = lipoka(0, ixi)
                lipoka(1, yui) = lipoka(1, ixi)
                lipoka(2, yui) = lipoka(2, ixi)
                lipodixx(yui) = lipodixx(ixi)
                lipodizz(yui) = lipodizz(ixi)
                yui = yui + 1
            End If
        Next ixi
        lipoo_total = yui
        ReDim Preserve lipoka(0 To 2, 0 To lipoo_total)
        ReDim Preserve lipodixx(0 To lipoo_total)
        ReDim Preserve lipodizz(0 To lipoo_total)

    End Sub

    ''' <summary>
    ''' Drops texts that no code 63 entity refers to and renumbers the rest. A code 63 entity holds
    ''' its text index in the x slot of its second stacked point. With no entities left, the whole
    ''' text list is cleared.
    ''' </summary>
    Private Sub update_text_stack()
        If lipoo_text_total = 0 Then Exit Sub
        If lipoo_total = 0 Then
            ReDim lipod_texti(0)
            lipoo_text_total = 0
            Exit Sub
        End If

        Dim q As Boolean
        Dim j As Integer
        Dim i As Integer
        Dim t As Integer = 0
        For i = 0 To lipoo_text_total - 1
            q = False
            ' Each entity pointing at text i is repointed to the new slot t. Since t never exceeds
            ' i, a rewritten reference cannot match a later i and move twice; e.g. with texts 0,
            ' 1, 2 and only 0 and 2 referenced, text 2 moves to slot 1 and its entity now holds 1.
            For j = 0 To lipoo_total - 1
                If lipkode(j) = 63 Then
                    If lipod_xy_stak(0, lipodixx(j) + 1) = i Then
                        lipod_xy_stak(0, lipodixx(j) + 1) = t
                        q = True
                    End If
                End If
            Next j
            If q Then
                ' Copying to t, which never exceeds i, in place never overwrites a text not yet
                ' visited.
                lipod_texti(t) = lipod_texti(i)
                t = t + 1
            Else
            End If
        Next i
        lipoo_text_total = t
        ReDim Preserve lipod_texti(0 To lipoo_text_total)

    End Sub

    ''' <summary>
    ''' Does the same compaction for the post-conversion arrays, keeping entries with lipkode above
    ''' zero. It then trims lipkode, liplayy, lipodixx and lipodizz to upper bound lipoo_total.
    ''' </summary>
    Private Sub remove_empty_post_conversion()

        'post-conversion empty removal
        Dim yui As Integer = 0
        Dim ixi As Integer
        For ixi = 0 To lipoo_total - 1
            If lipkode(ixi) > 0 Then
                lipkode(yui) = lipkode(ixi)
                liplayy(yui) = liplayy(ixi)
                lipodixx(yui) = lipodixx(ixi)
                lipodizz(yui) = lipodizz(ixi)
                yui = yui + 1
            End If
        Next ixi
        lipoo_total = yui
        ReDim Preserve lipkode(0 To lipoo_total)
        ReDim Preserve liplayy(0 To lipoo_total)
        ReDim Preserve lipodixx(0 To lipoo_total)
        ReDim Preserve lipodizz(0 To lipoo_total)

    End Sub

End Class
