' Reads two of the program's text file types back into form state. A map file holds tagged lines:
' a two-character "@" tag followed by a value. A database file has its lines passed one at a time
' to scan_datebase_for_entry. load_true_database resets or merges program state, parses the
' database, loads the map it names through load_true_maparr, and appends the images it lists,
' using check_file_exits_else_do_choicebox to find files that have moved.
' process_poly_circle_centress uses the record and coordinate arrays that the map loader fills to
' find the centres of near-regular closed polygons, and stores them in polycircle_snap_xy. The
' methods share form-level fields such as the reader sr, the scratch string tp and the point
' buffer xay.
Option Strict Off
Option Explicit On
Imports System.IO
Imports System.IO.Compression
Imports VB = Microsoft.VisualBasic
Partial Friend Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns -1 on any failure, 0 when the header does not match but load_true_mapp_pre108 reads
    ''' the file, and 1 after a full load. The file is opened three times through open_sr: once for
    ''' the header, once to validate and once to parse.
    ''' </summary>
    Friend Function load_true_maparr(ByVal sus As String) As Short
        On Error GoTo getout

        If File.Exists(sus) = False Then
            load_true_maparr = -1
            Exit Function
        End If
        Dim llfin_arr As String
        Dim ss As Integer
        Dim zz As Integer = 0

        Dim ta As Single
        Dim po As Integer

        If open_sr(sus) = False Then
            load_true_maparr = -1
            Exit Function
        End If
        llfin_arr = sr.ReadLine
        sr.Close()

        ' A file without the current header is handed to the older-format reader before it is
        ' rejected.
        If llfin_arr <> "AXdmp_901_Z012" Then
            If load_true_mapp_pre108(sus) = True Then
                load_true_maparr = 0
                Exit Function
            End If

            do_msgboz("Not a valid AxciScape Map File", "", -1, "")
            load_true_maparr = -1


            Exit Function
        End If


        ' Validation runs before any state is cleared, so a rejected file leaves the current map
        ' untouched. This pass skips the header and the two lines after it.
        If open_sr(sus) = False Then
            load_true_maparr = -1
            Exit Function
        End If
        llfin_arr = sr.ReadLine
        llfin_arr = sr.ReadLine

        llfin_arr = sr.ReadLine


        Do While (sr.Peek() >= 0)
            tp = Trim(sr.ReadLine)
            If tp Is Nothing Then
                Exit Do

            End If
            ' Every tagged line except @E must contain exactly one "@", at position 1. For
            ' example, "@O@Roads" fails at position 3. @E text lines are exempt, so their free
            ' text may contain "@".
            If VB.Len(tp) > 2 Then
                If VB.Left(Mid(tp, 1, 2), 1) = "@" Then
                    If VB.Left(Mid(tp, 1, 2), 2) <> "@E" Then
                        ta = VB.Len(tp)
                        ss = 2

                        zz = 0
                        For po = 2 To ta
                            If VB.Left(Mid(tp, po, 1), 1) = "@" Then
                                do_msgboz("Error on load system map" & nl & nl & "File may be corrupted (duplicated @).", "", -1, "")
                                sr.Close()
                                load_true_maparr = -1
                                Exit Function
                            End If
                        Next po

                    End If


                End If
            End If
        Loop
        sr.Close()


        If open_sr(sus) = False Then
            load_true_maparr = -1
            Exit Function
        End If
        ' Third pass: reads the header, clears all map state, then parses.
        llfin_arr = sr.ReadLine

        ' Slot 0 is pre-filled with default layer values (empty name, visible, line type 0, CAD
        ' colour 7). Tags @O to @S fill the current slot, and @P closes it.
        total_nlayers = 0
        current_nlayers = -1
        chk_array("dxf_layers", 5, -1, True)
        nlayers(total_nlayers) = ""
        nlayers_stata(total_nlayers) = True
        nlayers_ltn(total_nlayers) = 0
        nlayers_cadcol(total_nlayers) = 7
        nlayers_prgcol(total_nlayers) = get_col_from_cad(7)

        ignore_dxf_text = False
        map_dxf_statass = False
        clear_list_block_stats()
        find_text_count = -1
        reset_dxf_countz()
        chk_array("lipodk_text", 0, -1, True)
        chk_array("lipod_xy_stak", 0, -1, True)
        chk_array("lipod_rsc_stak", 0, -1, True)
        chk_array("lipodk", 0, -1, True)
        reset_images()
        ' Skips the same two lines the validation pass skipped after the header.
        llfin_arr = sr.ReadLine
        llfin_arr = sr.ReadLine

        Do While (sr.Peek() >= 0)
            tp = Trim(sr.ReadLine)
            If tp Is Nothing Then
                Exit Do

            End If
            ' Lines of two characters or fewer are ignored, except a bare "@E", which still adds
            ' an empty text entry.
            If VB.Len(tp) > 2 Or tp = "@E" Then
                If VB.Left(Mid(tp, 1, 2), 1) = "@" Then

                    If VB.Left(Mid(tp, 1, 2), 2) = "@5" Then
                        ' The value is everything after the two-character tag: "@5120.5" sets
                        ' dxf_map_x1 to 120.5. A value that fails to convert jumps to getout.
                        dxf_map_x1 = CDbl(Mid(tp, 3, VB.Len(tp) - 2))
                    End If
                    If VB.Left(Mid(tp, 1, 2), 2) = "@6" Then
                        dxf_map_x2 = CDbl(Mid(tp, 3, VB.Len(tp) - 2))
                    End If
                    If VB.Left(Mid(tp, 1, 2), 2) = "@7" Then
                        dxf_map_y1 = CDbl(Mid(tp, 3, VB.Len(tp) - 2))
                    End If
                    If VB.Left(Mid(tp, 1, 2), 2) = "@8" Then
                        dxf_map_y2 = CDbl(Mid(tp, 3, VB.Len(tp) - 2))
                    End If

                    If VB.Left(Mid(tp, 1, 2), 2) = "@Q" Then
                        map_units_factor = CInt(Mid(tp, 3, VB.Len(tp) - 2))
                    End If
                    If VB.Left(Mid(tp, 1, 2), 2) = "@U" Then
                        ignore_dxf_text = CBool(Mid(tp, 3, VB.Len(tp) - 2))
                    End If

                    If VB.Left(Mid(tp, 1, 2), 2) = "@O" Then
                        nlayers(total_nlayers) = Mid(tp, 3, VB.Len(tp) - 2)
                    End If
                    If VB.Left(Mid(tp, 1, 2), 2) = "@M" Then
                        nlayers_ltn(total_nlayers) = CShort(Mid(tp, 3, VB.Len(tp) - 2))
                    End If

                    If VB.Left(Mid(tp, 1, 2), 2) = "@R" Then
                        nlayers_cadcol(total_nlayers) = CInt(Mid(tp, 3, VB.Len(tp) - 2))
                    End If

                    If VB.Left(Mid(tp, 1, 2), 2) = "@S" Then
                        nlayers_prgcol(total_nlayers) = CInt(Mid(tp, 3, VB.Len(tp) - 2))

                    End If

                    ' @P is the closing field of a layer record. It stores visibility, advances
                    ' total_nlayers and pre-fills the next slot with the same defaults. So a file
                    ' with two @P lines ends with total_nlayers 2 plus a third default slot that
                    ' is never counted.
                    If VB.Left(Mid(tp, 1, 2), 2) = "@P" Then
                        nlayers_stata(total_nlayers) = CBool(Mid(tp, 3, VB.Len(tp) - 2))



                        total_nlayers += 1


                        chk_array("dxf_layers", 5, 1, False)
                        nlayers(total_nlayers) = ""
                        nlayers_ltn(total_nlayers) = 0
                        nlayers_stata(total_nlayers) = True
                        nlayers_cadcol(total_nlayers) = 7
                        nlayers_prgcol(total_nlayers) = get_col_from_cad(7)


                    End If


                    ' @A to @D fill the record at index lipoo_total, and @X closes it and grows
                    ' the arrays, so these fields must come before their @X.
                    ' process_poly_circle_centress reads the @C value as the index of the record's
                    ' header entry in lipod_xy_stak.
                    If VB.Left(Mid(tp, 1, 2), 2) = "@A" Then
                        lipkode(lipoo_total) = CByte(Mid(tp, 3, VB.Len(tp) - 2))
                    End If

                    If VB.Left(Mid(tp, 1, 2), 2) = "@B" Then
                        liplayy(lipoo_total) = CByte(Mid(tp, 3, VB.Len(tp) - 2))
                    End If
                    If VB.Left(Mid(tp, 1, 2), 2) = "@C" Then
                        lipodixx(lipoo_total) = CInt(Mid(tp, 3, VB.Len(tp) - 2))
                    End If

                    If VB.Left(Mid(tp, 1, 2), 2) = "@D" Then
                        lipodizz(lipoo_total) = CInt(Mid(tp, 3, VB.Len(tp) - 2))


                    End If



                    If VB.Left(Mid(tp, 1, 2), 2) = "@X" Then
                        lipoo_total += 1
                        chk_array("lipodk", 10000, 1, False)
                    End If

                    ' Each @E appends one text entry. Its "^" characters go through
                    ' conv_woop_into_1310 before storing.
                    If VB.Left(Mid(tp, 1, 2), 2) = "@E" Then
                        chk_array("lipodk_text", 500, 1, False)
                        lipod_texti(lipoo_text_total) = Mid(tp, 3, VB.Len(tp) - 2)
                        lipod_texti(lipoo_text_total) = conv_woop_into_1310(lipod_texti(lipoo_text_total), "^")
                        lipoo_text_total += 1
                    End If

                    If VB.Left(Mid(tp, 1, 2), 2) = "@F" Then
                        chk_array("lipod_xy_stak", 10000, 1, False)
                        lipod_xy_stak(0, lipod_xy_stak_totall) = CDbl(Mid(tp, 3, VB.Len(tp) - 2))
                    End If

                    If VB.Left(Mid(tp, 1, 2), 2) = "@G" Then
                        lipod_xy_stak(1, lipod_xy_stak_totall) = CDbl(Mid(tp, 3, VB.Len(tp) - 2))
                        lipod_xy_stak_totall += 1
                    End If

                    If VB.Left(Mid(tp, 1, 2), 2) = "@H" Then
                        chk_array("lipod_rsc_stak", 500, 1, False)
                        lipod_rz_stak_idd(lipod_rz_stak_total) = CSByte(Mid(tp, 3, VB.Len(tp) - 2))
                    End If
                    If VB.Left(Mid(tp, 1, 2), 2) = "@I" Then
                        lipod_rz_stak_data(lipod_rz_stak_total) = CSng(Mid(tp, 3, VB.Len(tp) - 2))
                        lipod_rz_stak_total += 1

                    End If


                End If
            End If
        Loop

        sr.Close()

        ' Shrinks each array to the count actually read.
        chk_array("lipodk", lipoo_total, -1, True)

        chk_array("lipodk_text", lipoo_text_total, -1, True)
        chk_array("lipod_xy_stak", lipod_xy_stak_totall, -1, True)
        chk_array("lipod_rsc_stak", lipod_rz_stak_total, -1, True)
        If lipoo_total > 0 Then
            map_dxf_statass = True
        End If
        ' If no @P was seen, the single default layer is named "0" and counted, so a successful
        ' load always leaves at least one layer.
        If total_nlayers = 0 Then
            nlayers(0) = "0"
            nlayers_ltn(0) = 0
            nlayers_stata(0) = True
            nlayers_cadcol(0) = 7
            nlayers_prgcol(0) = get_col_from_cad(7)
            total_nlayers = 1
        End If
        load_true_maparr = 1
        Exit Function
' Any runtime error, including a failed value conversion, closes the reader and reports failure.
getout:
        If sr IsNot Nothing Then sr.Close()
        do_msgboz("Unknown Error on load system map", "", -1, "")
        load_true_maparr = -1
    End Function

    ''' <summary>
    ''' Scans records with code 29, treats the closed ones whose corner values lie within 5 degrees
    ''' of each other as near-regular polygons, and appends each one's estimated centre to
    ''' polycircle_snap_xy. The stack entry at lipodixx holds the vertex count in x and a closed
    ''' flag of 1 in y, and the vertices follow it. xay, xay_count, xx1 and yy1 are form-level
    ''' buffers that this method overwrites.
    ''' </summary>
    Private Sub process_poly_circle_centress()
        Dim kk As Boolean
        Dim jj As Integer
        Dim hh As Integer
        Dim ss As Integer
        Dim zz As Integer
        Dim vx As Integer
        Dim tr As Double
        Dim ns As Double
        Dim az As Double
        Dim az1 As Double
        Dim az2 As Double
        Dim bab As Double
        Dim x1 As Double
        Dim y1 As Double
        Dim x2 As Double
        Dim y2 As Double

        Dim min1 As Double
        Dim max1 As Double
        Dim min2 As Double
        Dim max2 As Double


        polycircle_snap_total = 0
        ' The output list is rebuilt from empty on every call.
        ReDim polycircle_snap_xy(1, 0)
        If lipoo_total = 0 Then
            GoTo skipk
        End If

        For jj = 0 To lipoo_total - 1
            If lipkode(jj) = 29 Then
                If lipod_xy_stak(0, lipodixx(jj)) > 2 Then

                    zz = CInt(lipod_xy_stak(0, lipodixx(jj)))
                    ss = lipodixx(jj) + 1
                    xay_count = 0
                    ' xay gets zz+1 slots, so the closing copy of vertex 0 added later still fits.
                    ReDim xay(1, zz)
                    For hh = 0 To zz - 1
                        xay(0, xay_count) = lipod_xy_stak(0, hh + ss)
                        xay(1, xay_count) = lipod_xy_stak(1, hh + ss)
                        xay_count += 1
                    Next hh

                    kk = False
                    If lipod_xy_stak(1, lipodixx(jj)) = 1 Then
                        kk = True
                    Else

                        ' A record not flagged closed counts as closed only if its last vertex
                        ' repeats the first. The repeat is dropped, and at least three distinct
                        ' vertices must remain.
                        If xay(0, xay_count - 1) = xay(0, 0) Then
                            If xay(1, xay_count - 1) = xay(1, 0) Then
                                xay_count = xay_count - 1
                                If xay_count > 2 Then
                                    kk = True
                                End If
                            End If
                        End If
                    End If


                    If kk = True Then


                        ' A flagged-closed record may also repeat its first point, so the repeat
                        ' is dropped to make each vertex count once in n.
                        If xay(0, xay_count - 1) = xay(0, 0) And xay(1, xay_count - 1) = xay(1, 0) Then
                            xay_count = xay_count - 1
                        End If

                        If xay_count > 2 Then
                            ' Temporarily closes the ring for the sum of
                            ' (x[i+1]−x[i])·(y[i+1]+y[i]). For the square (0,0),(0,1),(1,1),(1,0),
                            ' the edge terms are 0, 2, 0 and 0, so the sum is 2. The closing copy
                            ' is removed again after the sum.
                            xay(0, xay_count) = xay(0, 0)
                            xay(1, xay_count) = xay(1, 0)
                            xay_count = xay_count + 1

                            xx1 = 0
                            For hh = 0 To xay_count - 2
                                xx1 = xx1 + ((xay(0, hh + 1) - xay(0, hh)) * (xay(1, hh + 1) + xay(1, hh)))
                            Next hh
                            xay_count = xay_count - 1

                            ' A positive sum reverses the vertices in place by swapping from both
                            ' ends, so every polygon is processed in the same winding. The square
                            ' above becomes (1,0),(1,1),(0,1),(0,0) after Int(4/2)=2 swaps.
                            If xx1 > 0 Then

                                ss = Int(xay_count / 2)
                                zz = xay_count - 1
                                For hh = 0 To ss - 1
                                    xx1 = xay(0, hh)
                                    yy1 = xay(1, hh)
                                    xay(0, hh) = xay(0, zz)
                                    xay(1, hh) = xay(1, zz)
                                    xay(0, zz) = xx1
                                    xay(1, zz) = yy1
                                    zz = zz - 1
                                Next hh
                            End If

                            ' For each vertex, with the next two indices wrapping to 0, the code
                            ' takes the bearings of consecutive edges with y negated. The bearing
                            ' change is first brought into 0 to 360, and bab becomes 180 minus
                            ' that change. A regular polygon gives the same value at every vertex.
                            For ss = 0 To xay_count - 1
                                zz = ss + 1
                                If zz >= xay_count Then
                                    zz = 0
                                End If
                                vx = zz + 1
                                If vx >= xay_count Then
                                    vx = 0
                                End If


                                x1 = xay(0, ss)
                                y1 = xay(1, ss) * -1
                                x2 = xay(0, zz)
                                y2 = xay(1, zz) * -1

                                tr = xay(0, vx)
                                ns = xay(1, vx) * -1


                                az1 = get_bearingd(x1, y1 * 1, x2, y2 * 1)
                                az2 = get_bearingd(x2, y2 * 1, tr, ns * 1)

                                bab = az2 - az1
                                If bab < 0 Then
                                    bab = bab + 360
                                End If
                                bab = 360 - bab * 2
                                bab = bab / 2

                                If ss = 0 Then
                                    min1 = bab
                                    max1 = bab
                                Else
                                    If bab < min1 Then
                                        min1 = bab
                                    End If
                                    If bab > max1 Then
                                        max1 = bab
                                    End If
                                End If
                            Next ss
                            ' Only shapes whose values spread by less than 5 degrees are taken as
                            ' regular enough to get a centre.
                            xx1 = max1 - min1
                            If xx1 < 5 Then


                                ' Each edge gives its own centre estimate: the circumradius
                                ' L/(2·sin(180°/n)), measured from the edge start at the edge
                                ' bearing plus (180 − 360/n)/2. The constant converts degrees to
                                ' radians. For a square with 10-unit sides, the radius is
                                ' 10/(2·sin 45°) ≈ 7.07, taken 45° off the edge.
                                For ss = 0 To xay_count - 1
                                    zz = ss + 1
                                    If zz >= xay_count Then
                                        zz = 0
                                    End If

                                    x1 = xay(0, ss)
                                    y1 = xay(1, ss) * -1
                                    x2 = xay(0, zz)
                                    y2 = xay(1, zz) * -1
                                    az = get_distance_Doublee(x1, y1, x2, y2)
                                    az1 = get_bearingd(x1, y1 * 1, x2, y2 * 1)

                                    az = az / (2 * Math.Sin((180 / xay_count) * 0.017453292519943295))
                                    az2 = 360 / xay_count
                                    az2 = (180 - az2) / 2.0
                                    az1 = az1 + az2
                                    ' Wraps the bearing into the 0 to 360 range.
                                    If az1 < 0 Then
                                        az1 = az1 + 360
                                    End If
                                    If az1 > 360 Then
                                        az1 = az1 - 360
                                    End If

                                    xx1 = get_ofst_x_dub(az1, az)
                                    yy1 = get_ofst_y_dub(az1, az)
                                    xx1 = xx1 + x1
                                    yy1 = yy1 + y1
                                    ' Keeps the bounding box of all the per-edge estimates.
                                    If ss = 0 Then
                                        min1 = xx1
                                        max1 = xx1
                                        min2 = yy1
                                        max2 = yy1
                                    Else
                                        If xx1 < min1 Then
                                            min1 = xx1
                                        End If
                                        If xx1 > max1 Then
                                            max1 = xx1
                                        End If
                                        If yy1 < min2 Then
                                            min2 = yy1
                                        End If
                                        If yy1 > max2 Then
                                            max2 = yy1
                                        End If
                                    End If
                                Next ss
                                ' The stored centre is the midpoint of that box, in the negated-y
                                ' coordinates used above.
                                xx1 = max1 - min1
                                yy1 = max2 - min2
                                xx1 = xx1 / 2
                                yy1 = yy1 / 2
                                xx1 = min1 + xx1
                                yy1 = min2 + yy1

                                chk_array("polycircle", 5, 1, False)
                                polycircle_snap_xy(0, polycircle_snap_total) = xx1
                                polycircle_snap_xy(1, polycircle_snap_total) = yy1
                                polycircle_snap_total += 1

                            End If
                        End If
                    End If
                End If

            End If
        Next jj

skipk:
        ' Shrinks the shared point buffer back to one point.
        ReDim Preserve xay(1, 0)
    End Sub
    ''' <summary>
    ''' Returns False only when the file is missing, cannot be opened or has the wrong header. After
    ''' parsing it returns True even if the linked map fails to load. With merge_data_only False the
    ''' program is reset first. ignore_map skips both the linked map and the image list.
    ''' </summary>
    Private Function load_true_database(ByVal merge_data_only As Boolean,
                                        ByVal ignore_map As Boolean,
                                        ByVal fnama As String) As Boolean
        Dim llfin_arr As String

        If File.Exists(fnama) = False Then
            load_true_database = False
            Exit Function
        End If
        If open_sr(fnama) = False Then
            load_true_database = False
            Exit Function
        End If

        llfin_arr = sr.ReadLine

        ' Cleared before the header check, so it is reset even when the file is rejected.
        have_view_varz = 0


        If llfin_arr <> "AXdbt_901_01" Then
            sr.Close()
            do_a_message(6, 0, "", True)
            load_true_database = False
            Exit Function
        End If


        Dim i As Integer

        Dim tempz_arr As String
        Dim vz As String
        Dim hivi As Boolean
        Dim save_units As Integer


        ' A full load clears program state and the pending lists that scan_datebase_for_entry
        ' fills (unpacked field flags, image entries and map path). A merge keeps them.
        If merge_data_only = False Then
            reset_program()
            clear_list_block_stats()
            unpack_data_count = 0
            load_map_bitmap_total = 0
            temp_dbase_map_path = ""

        End If

        Dim zf As Integer
        Dim dashit As Boolean
        dashit = False
        ' map_units_factor is set to -1 as a marker. If it is still -1 after parsing, the database
        ' set none and the old value is restored. Otherwise the database value is kept in
        ' save_units and reapplied after the map load, because the map's @Q tag would overwrite
        ' it.
        save_units = map_units_factor
        map_units_factor = -1

        ' Skips the two lines that follow the header.
        llfin_arr = sr.ReadLine

        llfin_arr = sr.ReadLine


        Do While (sr.Peek() >= 0)
            scan_datebase_for_entry(merge_data_only, ignore_map, Trim(sr.ReadLine))


        Loop

        sr.Close()

        If map_units_factor = -1 Then
            map_units_factor = save_units
        Else
            save_units = map_units_factor
            dashit = True
        End If


        create_photo_folder_list(False)

        If merge_data_only = False Then
            ' Applies the unpacked mandatory flags by field name, on a full load only. Names with
            ' no matching field (index below 0) are skipped.
            If unpack_data_count <> 0 Then
                For zf = 0 To unpack_data_count - 1
                    Dim azvu As Integer = get_field_index_from_name(unpack_data_name(zf))
                    If azvu >= 0 Then
                        fields_mandatoryy(1, azvu) = CBool(unpack_data_data(zf))
                    End If
                Next zf
            End If
        End If



        If ignore_map = True Then
            GoTo carruy
        End If

        If temp_dbase_map_path <> "" Then
            ' An empty result means the user chose to go on without the map.
            vz = check_file_exits_else_do_choicebox(temp_dbase_map_path, fnama, "Map", "Database")
            If vz <> "" Then

                ' Only a negative result counts as failure, so an older-format map read by
                ' load_true_mapp_pre108 (result 0) is accepted.
                If load_true_maparr(vz) < 0 Then
                    do_msgboz("Unknown File Open Error", "", -1, "")
                Else
                    If dashit = True Then
                        map_units_factor = save_units
                    End If
                    dbase_map_pathh = vz

                    update_work_spacee()
                    set_grid_to_0_0()
                    set_map_one_screen_but_no_refresh()

                End If
            End If

        End If

        If load_map_bitmap_total = 0 Then
            GoTo carruy
        End If
        hivi = False
        hide_image = False
        show_Cimagee = False
        chk_array("bitmap", load_map_bitmap_total - 1, 1, True)
        For i = 0 To load_map_bitmap_total - 1

            ' Each image is appended at index map_bitmapp_total rather than at i, so it follows
            ' any images already present.
            map_bitmap_stat(map_bitmapp_total) = True

            ' A missing image is looked for by file name in the database's folder. If it is absent
            ' there too, it is still added with status False, and one warning is shown after the
            ' loop.
            If File.Exists(load_map_bitmap_path(i)) = False Then

                tp = Path.GetDirectoryName(fnama)

                tp = tp & Path.DirectorySeparatorChar & Path.GetFileName(load_map_bitmap_path(i))

                If File.Exists(tp) = True Then
                    load_map_bitmap_path(i) = tp
                Else
                    hivi = True
                    map_bitmap_stat(map_bitmapp_total) = False


                End If

            End If

            map_bitmap_path(map_bitmapp_total) = load_map_bitmap_path(i)
            map_bitmap_x(map_bitmapp_total) = load_map_bitmap_x(i)
            map_bitmap_y(map_bitmapp_total) = load_map_bitmap_y(i)

            map_bitmap_ww(map_bitmapp_total) = load_map_bitmap_w(i)
            map_bitmap_h(map_bitmapp_total) = load_map_bitmap_h(i)

            map_bitmap_scale_x(map_bitmapp_total) = load_map_bitmap_scale_x(i)
            map_bitmap_scale_y(map_bitmapp_total) = load_map_bitmap_scale_y(i)

            map_bitmap_gammy(map_bitmapp_total) = load_map_bitmap_gammy(i)
            map_bitmap_rotatar(map_bitmapp_total) = load_map_bitmap_rotatar(i)

            map_bitmap_bp_x(map_bitmapp_total) = load_map_bitmap_rot_x(i)
            map_bitmap_bp_y(map_bitmapp_total) = load_map_bitmap_rot_y(i)
            map_bitmap_basepointSET_or_moved = True


            ' Only the first image overall becomes current and sets the bitmap limits.
            If map_bitmapp_total = 0 Then
                map_bitmapp_currentt = 0
                set_map_bitmapp(map_bitmapp_currentt)
                set_bitmap_limits()
            End If

            map_bitmapp_total = map_bitmapp_total + 1
        Next i

        If hivi = True Then
            do_msgboz("Some of the loaded images could not be found.", "", 1, "Map Image Load Error")
        End If
        update_work_spacee()
carruy:
        load_true_database = True

    End Function
    ''' <summary>
    ''' Returns the linked file's path when it exists, else the same file name in the folder of
    ''' the file that links it (as for missing images). Failing both, the user chooses to browse
    ''' for it or to go on without it (""), through choice_form.
    ''' </summary>
    Friend Function check_file_exits_else_do_choicebox(ByVal fpath As String, ByVal parent_path As String, ByVal what1 As String, ByVal what2 As String) As String
        If File.Exists(fpath) Then Return fpath
        tp = Path.GetDirectoryName(parent_path) & Path.DirectorySeparatorChar & Path.GetFileName(fpath)
        If File.Exists(tp) Then Return tp

        Dim fk As New choice_form
        fk.choice_control = 2
        fk.tit_lab.Text = "The " & what1 & " file linked to the " & what2 & ":" & nl & fpath & nl & nl & "does not exist."
        fk.top_rb.Text = "Browse for correct " & what1 & " File..."
        fk.mid_rb.Text = "Open the " & what2 & " without its " & what1
        fk.bot_rb.Visible = False
        fk.ShowDialog()
        ' Any result other than 1 is treated as going on without the file.
        If fk.ret_statt <> 1 Then Return ""

        ofd.Title = "Find " & what1 & " File"
        ofd.InitialDirectory = Path.GetDirectoryName(parent_path)
        ofd.FileName = Path.GetFileName(fpath)
        ' The filter limits browsing to the missing file's extension; for example, a linked
        ' "site.map" shows only *.map files.
        ofd.Filter = what1 & " Files (*" & Path.GetExtension(fpath) & ")|*" & Path.GetExtension(fpath)
        If ofd.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Return ""
        Return ofd.FileName
    End Function
    ''' <summary>
    ''' Resets one pending image slot to defaults: empty path, zero position, rotation and base
    ''' point, unit scale and gamma, and -1 for width and height.
    ''' </summary>
    Private Sub clear_bitmap_load_varss(ByVal vu As Integer)
        load_map_bitmap_path(vu) = ""
        load_map_bitmap_x(vu) = 0
        load_map_bitmap_y(vu) = 0
        load_map_bitmap_w(vu) = -1
        load_map_bitmap_h(vu) = -1
        load_map_bitmap_rot_x(vu) = 0
        load_map_bitmap_rot_y(vu) = 0
        load_map_bitmap_scale_x(vu) = 1
        load_map_bitmap_scale_y(vu) = 1
        load_map_bitmap_rotatar(vu) = 0
        load_map_bitmap_gammy(vu) = 1

    End Sub


End Class
