' Parses shapefile data from the shared reader br and turns its polylines, polygons, points and
' multipoints into rows of the form's parallel entity arrays (lipkode, liplayy, lipodixx,
' lipodizz, counted by lipoo_total), with coordinates handed to send_xyz_ix. read_shp_header must
' consume the 100-byte main header before read_shp_recordd is called once per record, because
' every read continues from the stream's current position. After conversion, sort_post_conversion
' reorders the rows by entity code, the remove_empty routines compact them, and update_text_stack
' renumbers text references to match the surviving code-63 rows. State passes between these
' methods through form fields, not parameters.
Option Explicit On
Imports System.IO
Partial Public Class file_mod_form
    Inherits Form
    ''' <summary>
    ''' Reads one record. Returns False when a read throws or the part and point counts cannot fit
    ''' the remaining stream, and True otherwise, including when everything falls outside the
    ''' extract window. stor=False only counts entities in shp_output_entity_countt; stor=True with
    ''' targg=0 also appends rows.
    ''' </summary>
    Private Function read_shp_recordd(ByVal stor As Boolean, ByVal targg As Short) As Boolean
        ' Any exception, such as reading past the end of the stream, jumps to the label that
        ' returns False.
        On Error GoTo 44
        Dim i As Integer, j As Integer, k As Integer, l1 As Integer, l2 As Integer
        ' The record number is stored big-endian, unlike the little-endian fields that follow,
        ' which BinaryReader reads directly.
        read_b1 = br.ReadByte
        read_b2 = br.ReadByte
        read_b3 = br.ReadByte
        read_b4 = br.ReadByte
        shp_rec_numb = CInt(get_integer_bigorder(read_b1, read_b2, read_b3, read_b4) & nl)
        ' The content length is big-endian and counted in 16-bit words, so the byte size is twice
        ' this value. It is used below only to decide whether optional M data follows the Z data.
        read_b1 = br.ReadByte
        read_b2 = br.ReadByte
        read_b3 = br.ReadByte
        read_b4 = br.ReadByte
        shp_rec_clen = CInt(get_integer_bigorder(read_b1, read_b2, read_b3, read_b4) & nl)
        i32 = br.ReadInt32() : shp_rec_shptyp = i32
        ' All six types share the same layout up to the point array, and polygon rings are walked
        ' as chains of segments exactly like polylines.
        If shp_rec_shptyp = 5 Or shp_rec_shptyp = 3 Or shp_rec_shptyp = 15 Or shp_rec_shptyp = 13 Or shp_rec_shptyp = 23 Or shp_rec_shptyp = 25 Then ' poly, polyline, polyZ, Polylinez, PolylineM, polygonm
            d64 = br.ReadDouble() : shp_rec_bb_xmin = d64
            d64 = br.ReadDouble() : shp_rec_bb_ymin = d64
            d64 = br.ReadDouble() : shp_rec_bb_xmax = d64
            d64 = br.ReadDouble() : shp_rec_bb_ymax = d64
            i32 = br.ReadInt32() : shp_rec_numparts = i32
            i32 = br.ReadInt32() : shp_rec_numpoints = i32
            ' The counts are checked before any ReDim, so a corrupt count cannot size the arrays
            ' beyond what the stream could still hold.
            If Not shp_counts_fit(shp_rec_numparts, shp_rec_numpoints) Then Return False
            pti_arra_count = shp_rec_numparts
            ' ReDim takes an upper bound, so these arrays get one spare slot beyond the part
            ' count.
            ReDim pti_arra(shp_rec_numparts) ' *** tady uz vim kolikveho dimenzing !!!
            ReDim pti_arra_counts(shp_rec_numparts)
            For j = 0 To shp_rec_numparts - 1
                i32 = br.ReadInt32() : pti_arra(j) = i32
                ' Each part start must be a point index from 0 to numpoints.
                If i32 < 0 Or i32 > shp_rec_numpoints Then Return False
                pti_arra_counts(j) = 0
            Next
            pt_arra_count = shp_rec_numpoints
            ReDim pt_arra(1, shp_rec_numpoints)
            For j = 0 To shp_rec_numpoints - 1
                d64 = br.ReadDouble() : pt_arra(0, j) = d64
                d64 = br.ReadDouble() : pt_arra(1, j) = d64
            Next
            ' Types 13 and 15 carry a Z range, one Z per point, then, when the content length leaves
            ' room, an M range and one M per point. They are read and thrown away only to reach the
            ' next record. Nothing seeks by the content length, so the bytes read must match exactly.
            If shp_rec_shptyp = 15 Or shp_rec_shptyp = 13 Then ' polyline z
                d64 = br.ReadDouble()
                d64 = br.ReadDouble()
                For j = 0 To shp_rec_numpoints - 1 : d64 = br.ReadDouble() : Next
                ' With M data the content is 76 + 4·parts + 32·points bytes, and without it 60 +
                ' 4·parts + 24·points. For example, one part of two points gives 144 bytes (72
                ' words) with M and 112 bytes (56 words) without, so only the first passes this
                ' test.
                If shp_rec_clen * 2L >= 76L + 4L * shp_rec_numparts + 32L * shp_rec_numpoints Then
                    d64 = br.ReadDouble()
                    d64 = br.ReadDouble()
                    For j = 0 To shp_rec_numpoints - 1 : d64 = br.ReadDouble() : Next
                End If
            End If
            ' For types 23 and 25 the M range and M values are always consumed; the content length
            ' is not consulted.
            If shp_rec_shptyp = 23 Or shp_rec_shptyp = 25 Then ' polyline m
                d64 = br.ReadDouble()
                d64 = br.ReadDouble()
                For j = 0 To shp_rec_numpoints - 1 : d64 = br.ReadDouble() : Next
            End If
            ' Point counts per part come from the gaps between start indices. For example, starts
            ' 0 and 3 with 5 points give counts 3 and 2.
            If shp_rec_numparts = 1 Then
                pti_arra_counts(0) = shp_rec_numpoints
            Else
                For j = 0 To shp_rec_numparts - 2
                    pti_arra_counts(j) = pti_arra(j + 1) - pti_arra(j)
                Next
                pti_arra_counts(shp_rec_numparts - 1) = shp_rec_numpoints - pti_arra(shp_rec_numparts - 1)
            End If
            For i = 0 To shp_rec_numparts - 1
                k = pti_arra(i)
                l1 = pti_arra_counts(i)
                If l1 >= 1 Then
                    ' Each consecutive pair of points in a part forms one segment, so a part of n
                    ' points yields n−1 segments and a single-point part yields none.
                    For j = 0 To l1 - 2
                        easting2 = pt_arra(0, k + j + 1) : northing2 = pt_arra(1, k + j + 1)
                        easting = pt_arra(0, k + j) : northing = pt_arra(1, k + j)
                        ' Y is negated on both ends before the window test, so extract_y1 and
                        ' extract_y2 are compared in flipped-Y space.
                        northing = -northing : northing2 = -northing2
                        xx1 = get_distance_Doublee(easting, northing, easting2, northing2)
                        ' Segments shorter than 0.01 are only tallied in
                        ' removed_small_length_lines. They are not counted as output entities.
                        If xx1 < 0.01 Then
                            removed_small_length_lines += 1
                            Continue For
                        End If
                        Dim keep_flag As Boolean = True
                        If extract_it = True Then
                            ' A segment is discarded only when both ends lie beyond the same side
                            ' of the window. One that crosses the window, or passes a corner
                            ' outside it, is kept whole and not clipped.
                            If easting < extract_x1 And easting2 < extract_x1 Then keep_flag = False
                            If easting > extract_x2 And easting2 > extract_x2 Then keep_flag = False
                            If northing < extract_y1 And northing2 < extract_y1 Then keep_flag = False
                            If northing > extract_y2 And northing2 > extract_y2 Then keep_flag = False
                        End If
                        If keep_flag = False Then Continue For
                        ' The count is taken before thinning, so shp_output_entity_countt includes
                        ' in-window entities whether or not they are stored.
                        shp_output_entity_countt += 1
                        If stor = True Then
                            ' For thinning, the counter drops once per candidate and an entity is
                            ' stored only when the counter goes below zero, after which it is
                            ' reset. With doing_shp_reduce_count_reset = 3, one of every four
                            ' entities is kept.
                            If doing_shp_reduce = True Then
                                doing_shp_reduce_countt -= 1
                                If doing_shp_reduce_countt >= 0 Then Continue For
                                doing_shp_reduce_countt = doing_shp_reduce_count_reset
                            End If
                            If targg = 0 Then
                                CHK_FM_arrayyy("lipodk", 100, 1, False)
                                lipkode(lipoo_total) = 20
                                liplayy(lipoo_total) = current_nlayers
                                ' Only the start point's index is kept. sort_post_conversion reads
                                ' a code-20 row's second point at lipodixx+1, so these two
                                ' send_xyz_ix calls must stay adjacent.
                                lipodixx(lipoo_total) = send_xyz_ix(easting, northing)
                                send_xyz_ix(easting2, northing2)
                                lipodizz(lipoo_total) = -1
                                lipoo_total += 1
                            End If
                        End If
                    Next
                End If
            Next
        End If
        ' Types 1, 11 and 21 are single points. Type 11 carries Z and M after X and Y, and type 21
        ' carries only M; both are read and dropped so the stream stays aligned.
        If shp_rec_shptyp = 1 Or shp_rec_shptyp = 11 Or shp_rec_shptyp = 21 Then
            d64 = br.ReadDouble() : xx1 = d64 'shp_rec_shptyp xy
            d64 = br.ReadDouble() : yy1 = d64
            easting = xx1 : northing = yy1
            If shp_rec_shptyp = 11 Then ' read z/m
                d64 = br.ReadDouble()
                d64 = br.ReadDouble()
            End If
            If shp_rec_shptyp = 21 Then
                d64 = br.ReadDouble()
            End If
            northing = -northing
            If extract_it = True Then
                ' A point outside the window has already been fully read, so returning True leaves
                ' the reader at the next record.
                If easting < extract_x1 Then Return True
                If easting > extract_x2 Then Return True
                If northing < extract_y1 Then Return True
                If northing > extract_y2 Then Return True
            End If
            shp_output_entity_countt += 1
            If stor = True Then
                If doing_shp_reduce = True Then
                    doing_shp_reduce_countt -= 1
                    If doing_shp_reduce_countt >= 0 Then Return True
                    doing_shp_reduce_countt = doing_shp_reduce_count_reset
                End If
                If targg = 0 Then
                    CHK_FM_arrayyy("lipodk", 100, 1, False)
                    ' Code 30 is used for point rows from both single-point and multipoint
                    ' records, so sort_post_conversion groups them together.
                    lipkode(lipoo_total) = 30
                    liplayy(lipoo_total) = current_nlayers
                    lipodixx(lipoo_total) = send_xyz_ix(easting, northing)
                    lipodizz(lipoo_total) = -1
                    lipoo_total += 1
                End If
            End If
        End If
        ' For a multipoint, the bounding box is skipped, then each point is filtered, counted and
        ' thinned individually, the same way as a single point record.
        If shp_rec_shptyp = 8 Then ' multi point
            d64 = br.ReadDouble() '    xmin
            d64 = br.ReadDouble() '    ymin
            d64 = br.ReadDouble() '    xmax
            d64 = br.ReadDouble() '    ymax
            i32 = br.ReadInt32() : shp_rec_numpoints = i32
            ' Passing zero parts makes the check require only 16 bytes per point.
            If Not shp_counts_fit(0, shp_rec_numpoints) Then Return False
            pt_arra_count = shp_rec_numpoints
            ReDim pt_arra(1, shp_rec_numpoints)
            For j = 0 To shp_rec_numpoints - 1
                d64 = br.ReadDouble() : pt_arra(0, j) = d64
                d64 = br.ReadDouble() : pt_arra(1, j) = d64
            Next
            For k = 0 To shp_rec_numpoints - 1
                easting = pt_arra(0, k)
                northing = pt_arra(1, k)
                northing = -northing
                If extract_it = True Then
                    If easting < extract_x1 Then Continue For
                    If easting > extract_x2 Then Continue For
                    If northing < extract_y1 Then Continue For
                    If northing > extract_y2 Then Continue For
                End If
                shp_output_entity_countt += 1
                If stor = True Then
                    If doing_shp_reduce = True Then
                        doing_shp_reduce_countt -= 1
                        If doing_shp_reduce_countt >= 0 Then Continue For
                        doing_shp_reduce_countt = doing_shp_reduce_count_reset
                    End If
                    If targg = 0 Then
                        CHK_FM_arrayyy("lipodk", 100, 1, False)
                        lipkode(lipoo_total) = 30
                        liplayy(lipoo_total) = current_nlayers
                        lipodixx(lipoo_total) = send_xyz_ix(easting, northing)
                        lipodizz(lipoo_total) = -1
                        lipoo_total += 1
                    End If
                End If
            Next
        End If
        ' Shape types not matched above read nothing past the shape type and still return True.
        Return True
44:     Return False
    End Function
    ''' <summary>
    ''' Rejects negative counts. On a seekable stream, at least 4 bytes per part index plus 16 per
    ''' XY pair must remain; for example, 2 parts and 100 points need 1608 bytes. Z and M bytes are
    ''' not included, so this is a lower bound. Non-seekable streams pass without a size test, and
    ''' the product is computed as Long so large counts cannot overflow.
    ''' </summary>
    Private Function shp_counts_fit(ByVal parts As Integer, ByVal points As Integer) As Boolean
        If parts < 0 Or points < 0 Then Return False
        If Not br.BaseStream.CanSeek Then Return True
        Dim needed As Long = 4L * parts + 16L * points
        Return needed <= br.BaseStream.Length - br.BaseStream.Position
    End Function
    ''' <summary>
    ''' Appends one (idd, value) pair to the two parallel lipod_rz_stak arrays. Both grow by 100
    ''' slots once the upper bound reaches the total; for example, upper bound 99 with 99 entries
    ''' grows to 199 before index 99 is written.
    ''' </summary>
    Private Sub send_rsc_izz(ByVal idd As SByte, ByVal gi1 As Single)
        If lipod_rz_stak_data.GetUpperBound(0) <= lipod_rz_stak_total Then
            ReDim Preserve lipod_rz_stak_data(lipod_rz_stak_total + 100)
            ReDim Preserve lipod_rz_stak_idd(lipod_rz_stak_total + 100)
        End If
        lipod_rz_stak_idd(lipod_rz_stak_total) = idd
        lipod_rz_stak_data(lipod_rz_stak_total) = gi1
        lipod_rz_stak_total += 1
    End Sub
    ''' <summary>
    ''' Reads the fixed 100-byte main header: a big-endian file code, five unused big-endian
    ''' integers, and a big-endian file length in 16-bit words. Then come the little-endian version,
    ''' the shape type and an eight-double X/Y/Z/M bounding box. Returns False on any read error and
    ''' otherwise leaves br at the first record.
    ''' </summary>
    Private Function read_shp_header() As Boolean
        On Error GoTo 44
        read_b1 = br.ReadByte
        read_b2 = br.ReadByte
        read_b3 = br.ReadByte
        read_b4 = br.ReadByte
        shp_file_code = get_integer_bigorder(read_b1, read_b2, read_b3, read_b4)
        ' These twenty bytes are the five unused header integers, read only to advance the stream.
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
        read_b1 = br.ReadByte : read_b2 = br.ReadByte : read_b3 = br.ReadByte : read_b4 = br.ReadByte
        shp_file_size = get_integer_bigorder(read_b1, read_b2, read_b3, read_b4)
        i32 = br.ReadInt32() : shp_file_version = i32
        i32 = br.ReadInt32() : shp_file_type = i32
        d64 = br.ReadDouble() : shp_file_bb_xmin = d64
        d64 = br.ReadDouble() : shp_file_bb_ymin = d64
        d64 = br.ReadDouble() : shp_file_bb_xmax = d64
        d64 = br.ReadDouble() : shp_file_bb_ymax = d64
        d64 = br.ReadDouble() : shp_file_bb_zmin = d64
        d64 = br.ReadDouble() : shp_file_bb_zmax = d64
        d64 = br.ReadDouble() : shp_file_bb_mmin = d64
        d64 = br.ReadDouble() : shp_file_bb_mmax = d64
        Return True
44:     Return False
    End Function
    Private Sub clr_flags()

        x1_textflag = False
        x1_text = ""
        xti_flag = False
        bt_flag = False
        x1_flag = False
        x2_flag = False
        x3_flag = False
        y1_flag = False
        y2_flag = False
        y3_flag = False
        z1_flag = False
        z2_flag = False
        az1_flag = False
        az2_flaga = False
        az3_flag = False
        az4_flag = False
    End Sub
    ''' <summary>
    ''' Returns True only for -2; every other value, including 0, is refused.
    ''' </summary>
    Private Function check_entity_processing_permitted(ByVal hg As Short) As Boolean
        If hg = -2 Then Return True Else Return False
    End Function
    ''' <summary>
    ''' Rotates each used point of the 360-entry xya_plot_array about the origin by akle degrees. It
    ''' takes the point's bearing and distance from (0,0), adds akle, and converts back through
    ''' get_xy_dub, whose result is read from pixel_x and pixel_y.
    ''' </summary>
    Private Sub update_array(ByVal akle As Double)
        Dim cpk As Short
        Dim cc4 As Double, cc3 As Double
        For cpk = 0 To 359 'set circle
            ' (-1, -1) marks an unused slot, which is left untouched.
            If xya_plot_array(0, cpk) = -1 And xya_plot_array(1, cpk) = -1 Then Continue For
            cc4 = get_bearingd(0, 0, xya_plot_array(0, cpk), xya_plot_array(1, cpk))
            ' NaN bearings and distances are replaced by 0 so NaN cannot reach the stored
            ' coordinates.
            If Double.IsNaN(cc4) Then cc4 = 0
            cc3 = get_distance_Doublee(0, 0, xya_plot_array(0, cpk), xya_plot_array(1, cpk))
            If Double.IsNaN(cc3) Then cc3 = 0
            cc4 = cc4 + akle
            ' One turn is subtracted; for example, a bearing of 350 plus 20 gives 10.
            If cc4 >= 360 Then cc4 -= 360
            get_xy_dub(CSng(cc4), cc3, cc3, cc3, cc3)
            If Double.IsNaN(pixel_x) Then pixel_x = 0
            If Double.IsNaN(pixel_y) Then pixel_y = 0
            xya_plot_array(0, cpk) = pixel_x : xya_plot_array(1, cpk) = pixel_y
        Next
    End Sub
    Private Sub clrr_map_xywh()
        dxf_map_x1 = 0 : dxf_map_x2 = 0 : dxf_map_y1 = 0 : dxf_map_y2 = 0
    End Sub
    ''' <summary>
    ''' Reorders entity rows by code in a fixed sequence: 15, 33, 10, 30, 5, 77, then code-20
    ''' segments, then 29, 44 and 63. It fills temporary copies and writes them back only when every
    ''' row was placed. Lists of fewer than 50 rows keep their original order.
    ''' </summary>
    Private Sub sort_post_conversion()
        If lipoo_total <> 0 Then
            If lipoo_total < 50 Then Exit Sub
            ' These temporaries have upper bound lipoo_total. donnn marks rows already copied so
            ' no row is placed twice.
            Dim donnn(lipoo_total) As Boolean
            Dim hippk(lipoo_total) As Byte
            Dim hiplayy(lipoo_total) As Byte
            Dim hipodind(lipoo_total) As Integer
            Dim hipodindz(lipoo_total) As Integer
            Dim i As Integer, j As Integer
            For i = 0 To lipoo_total - 1 : donnn(i) = False : Next
            j = 0
            For i = 0 To lipoo_total - 1
                If lipkode(i) = 15 Then
                    hippk(j) = lipkode(i)
                    hipodind(j) = lipodixx(i)
                    hipodindz(j) = lipodizz(i)
                    hiplayy(j) = liplayy(i)
                    j += 1
                    donnn(i) = True
                End If
            Next
            For i = 0 To lipoo_total - 1
                If lipkode(i) = 33 Then
                    hippk(j) = lipkode(i)
                    hipodind(j) = lipodixx(i)
                    hipodindz(j) = lipodizz(i)
                    hiplayy(j) = liplayy(i)
                    j += 1
                    donnn(i) = True
                End If
            Next
            For i = 0 To lipoo_total - 1
                If lipkode(i) = 10 Then
                    hippk(j) = lipkode(i)
                    hipodind(j) = lipodixx(i)
                    hipodindz(j) = lipodizz(i)
                    hiplayy(j) = liplayy(i)
                    j += 1
                    donnn(i) = True
                End If
            Next
            For i = 0 To lipoo_total - 1
                If lipkode(i) = 30 Then ' xyz etc
                    hippk(j) = lipkode(i)
                    hipodind(j) = lipodixx(i)
                    hipodindz(j) = lipodizz(i)
                    hiplayy(j) = liplayy(i)
                    j += 1
                    donnn(i) = True
                End If
            Next
            For i = 0 To lipoo_total - 1
                If lipkode(i) = 5 Then
                    hippk(j) = lipkode(i)
                    hipodind(j) = lipodixx(i)
                    hipodindz(j) = lipodizz(i)
                    hiplayy(j) = liplayy(i)
                    j += 1
                    donnn(i) = True
                End If
            Next
            For i = 0 To lipoo_total - 1
                If lipkode(i) = 77 Then
                    hippk(j) = lipkode(i)
                    hipodind(j) = lipodixx(i)
                    hipodindz(j) = lipodizz(i)
                    hiplayy(j) = liplayy(i)
                    j += 1
                    donnn(i) = True
                End If
            Next
            ' *** do rests here
            Dim xncd As Integer
            ' In each round, the selection pass picks the longest unplaced code-20 segment,
            ' measured between its points at lipodixx and lipodixx+1. At most 1001 are placed this
            ' way, longest first; for example, lengths 5, 9 and 2 come out as 9, 5, 2.
            For xncd = 0 To 1000
                Dim max_len As Single = -1
                Dim max_lenn As Integer = -1
                For i = 0 To lipoo_total - 1
                    If donnn(i) = True Then Continue For
                    If lipkode(i) <> 20 Then Continue For
                    xx1 = CDbl(Math.Abs(lipod_xy_stak(0, lipodixx(i) + 1) - lipod_xy_stak(0, lipodixx(i) + 0)) ^ 2)
                    yy1 = CDbl(Math.Abs(lipod_xy_stak(1, lipodixx(i) + 1) - lipod_xy_stak(1, lipodixx(i) + 0)) ^ 2)
                    xx1 = (xx1 + yy1) ^ 0.5
                    ' Because the test is < rather than <=, a later row wins among equal lengths.
                    ' Starting max_len at -1 lets zero-length segments still be picked.
                    If xx1 < max_len Then Continue For
                    max_len = CSng(xx1)
                    max_lenn = i
                Next
                If max_lenn < 0 Then Exit For
                hippk(j) = lipkode(max_lenn) : hipodind(j) = lipodixx(max_lenn) : hipodindz(j) = lipodizz(max_lenn)
                hiplayy(j) = liplayy(max_lenn)
                j += 1 : donnn(max_lenn) = True
            Next
            ' Code-20 rows beyond the first 1001 picked follow in their original relative order.
            For i = 0 To lipoo_total - 1
                If donnn(i) = True Then Continue For
                If lipkode(i) <> 20 Then Continue For
                hippk(j) = lipkode(i) : hipodind(j) = lipodixx(i) : hipodindz(j) = lipodizz(i)
                hiplayy(j) = liplayy(i)
                j += 1 : donnn(i) = True
            Next
            For i = 0 To lipoo_total - 1
                If lipkode(i) = 29 Then
                    hippk(j) = lipkode(i) : hipodind(j) = lipodixx(i) : hipodindz(j) = lipodizz(i)
                    hiplayy(j) = liplayy(i)
                    j += 1 : donnn(i) = True
                End If
            Next
            For i = 0 To lipoo_total - 1
                If lipkode(i) = 44 Then
                    hippk(j) = lipkode(i) : hipodind(j) = lipodixx(i) : hipodindz(j) = lipodizz(i)
                    hiplayy(j) = liplayy(i)
                    j += 1 : donnn(i) = True
                End If
            Next
            For i = 0 To lipoo_total - 1
                If lipkode(i) = 63 Then
                    hippk(j) = lipkode(i) : hipodind(j) = lipodixx(i) : hipodindz(j) = lipodizz(i)
                    hiplayy(j) = liplayy(i)
                    j += 1 : donnn(i) = True
                End If
            Next
            ' Rows whose code is not in the sequence above are never copied, so j falls short; the
            ' message then appears and the arrays are left unchanged.
            If j <> lipoo_total Then MsgBox("mizmatch:" & j & nl & lipoo_total) : Exit Sub
            For i = 0 To j - 1
                lipkode(i) = hippk(i) : lipodixx(i) = hipodind(i) : lipodizz(i) = hipodindz(i)
                liplayy(i) = hiplayy(i)
            Next : lipoo_total = j
        End If
    End Sub
    ''' <summary>
    ''' Grows lipodixx, lipodizz and lipoka for arak "lip" in any case; other names only show a
    ''' message. Unforced, it grows only when the upper bound is within actual_needed of
    ''' lipoo_total, and expand is then an increment: total 500, expand 100, needed 10 and bound 505
    ''' give a new bound of 600. Forced, expand is the new upper bound itself.
    ''' </summary>
    Private Sub chk_dxf_array(ByVal arak As String, ByVal expand As Integer, ByVal actual_needed As Integer, ByVal forceit As Boolean)
        ' actual_needed is the difference between xxxx_total and xxxx_total+10 (it indicates how much over on the last assign)
        If arak.ToLower = "lip" Then
            If forceit = False Then
                If lipodixx.GetUpperBound(0) <= lipoo_total + actual_needed Then
                    expand = lipoo_total + expand : forceit = True
                End If
            End If
            If forceit = True Then
                ReDim Preserve lipodixx(expand) : ReDim Preserve lipodizz(expand)
                ' ReDim Preserve may change only the last dimension, which is why lipoka's row
                ' index is the second subscript.
                ReDim Preserve lipoka(2, expand)
            End If
        Else : MsgBox("error chk_dxf_array" & nl & arak.ToLower) : End If
    End Sub
    ''' <summary>
    ''' Drops rows whose lipoka type is 0, compacting lipoka, lipodixx and lipodizz in order;
    ''' lipkode and liplayy are not touched. The arrays end with upper bound lipoo_total.
    ''' </summary>
    Private Sub remove_empty_pre_conversionn()
        ' nemizi do remove_empty_post_conversion, copys node numbering 
        Dim j As Integer = 0
        For i As Integer = 0 To lipoo_total - 1
            If lipoka(0, i) = 0 Then Continue For ' point_type particle_index x y icolnum
            lipoka(0, j) = lipoka(0, i) : lipoka(1, j) = lipoka(1, i) : lipoka(2, j) = lipoka(2, i)
            lipodixx(j) = lipodixx(i) : lipodizz(j) = lipodizz(i)
            j += 1
        Next
        lipoo_total = j
        ReDim Preserve lipoka(2, lipoo_total) : ReDim Preserve lipodixx(lipoo_total) : ReDim Preserve lipodizz(lipoo_total)
    End Sub
    ''' <summary>
    ''' Compacts lipod_texti to the texts still referenced by code-63 rows, whose text index is
    ''' stored as the X of their second point, and rewrites those references to the new positions.
    ''' With no rows left, the text list is emptied.
    ''' </summary>
    Private Sub update_text_stack()
        Dim kcn1 As Integer, jbn As Integer, kzi As Integer, xncd As Boolean
        If lipoo_text_total <> 0 Then
            If lipoo_total = 0 Then ReDim lipod_texti(0) : lipoo_text_total = 0 : Exit Sub
            kcn1 = 0
            ' Old indexes are visited in ascending order and the new index kcn1 never exceeds the
            ' old one, so a rewritten reference cannot match a later kzi. For example, texts 0, 1
            ' and 2 with only 0 and 2 referenced become 0 and 1.
            For kzi = 0 To lipoo_text_total - 1
                xncd = False
                For jbn = 0 To lipoo_total - 1
                    If lipkode(jbn) = 63 Then ' 63 text point
                        If lipod_xy_stak(0, lipodixx(jbn) + 1) = kzi Then
                            lipod_xy_stak(0, lipodixx(jbn) + 1) = kcn1 : xncd = True
                        End If
                    End If
                Next
                If xncd = True Then
                    ' Because kcn1 ≤ kzi, copying down never overwrites a text that is still to be
                    ' read.
                    lipod_texti(kcn1) = lipod_texti(kzi)
                    kcn1 += 1
                End If
            Next
            lipoo_text_total = kcn1 : ReDim Preserve lipod_texti(lipoo_text_total)
        End If
    End Sub
    ''' <summary>
    ''' Keeps only rows with a positive lipkode, so a zero or negative code removes the row. The
    ''' four parallel arrays are compacted in order and trimmed to upper bound lipoo_total.
    ''' </summary>
    Private Sub remove_empty_post_conversion()
        Dim i As Integer, j As Integer
        j = 0
        For i = 0 To lipoo_total - 1
            If lipkode(i) > 0 Then lipkode(j) = lipkode(i) : liplayy(j) = liplayy(i) : lipodixx(j) = lipodixx(i) : lipodizz(j) = lipodizz(i) : j += 1
        Next
        lipoo_total = j
        ReDim Preserve lipkode(lipoo_total) : ReDim Preserve liplayy(lipoo_total) : ReDim Preserve lipodixx(lipoo_total) : ReDim Preserve lipodizz(lipoo_total)
    End Sub
End Class
