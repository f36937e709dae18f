Partial Public Class file_mod_form
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Converts a DXF file into the lip* item tables. The file is read as code/value line pairs.
    ''' Each record's pairs are buffered in doing_codes and converted when the next code 0 arrives.
    ''' Returns 0 on success, -1 when open_sr fails, -10 for a refused version, -11 when the version
    ''' header is absent or malformed, -13 on a run-time error and -15 when cancelled.
    ''' </summary>
    Private Function convert_dxf(ByVal cux As String) As Short
        ' Any run-time error anywhere below, including a bad numeric conversion, ends the import
        ' with -13.
        On Error GoTo err1
        ' abort_dxf_conv is cleared first so a cancel left over from an earlier import cannot stop
        ' this one. It can only change while Application.DoEvents runs, which happens every 1000
        ' pairs in the read loop; there the reader is closed and -15 is returned.
        abort_dxf_conv = False
        ' These counters hold totals for this import only and are printed after block expansion,
        ' each message only when its count is nonzero. arc_explode_scale_mismatch_count is not
        ' raised by any statement of this function itself. The arc counters are raised in the ARC
        ' branch whenever chk_210_220_230_codes rejects or mirrors an arc.
        arc_explode_scale_mismatch_count = 0
        arc_extrusion_reject_count = 0
        arc_extrusion_convert_count = 0

        ' The ellipse counters are reset together with the arc counters and reported in the same
        ' message block after block expansion.
        ellipse_extrusion_reject_count = 0
        ellipse_extrusion_convert_count = 0

        ' The solid counters are raised only by SOLID records; 3DFACE records go through the same
        ' extrusion check but are never counted.
        solid_extrusion_reject_count = 0
        solid_extrusion_convert_count = 0

        ' Each mes flag lets one progress message through, so every band is announced once. The
        ' three flags guard the 25%, 50% and 75% messages of the file read, and are then reset and
        ' reused for the same three messages during block expansion.
        Dim mes1 As Boolean = False
        Dim mes2 As Boolean = False
        Dim mes3 As Boolean = False

        ' io indexes the 360-slot ellipse sample table and, at the end, the old layer numbers
        ' during renumbering.
        Dim io As Short

        ' line1 holds the group code text and line2 the trimmed value of the current pair. Codes
        ' are always compared through Val, and line1 is rewritten in place (to 999999 or 707) when
        ' a pair must be steered away from its normal handling.
        Dim line1, line2 As String
        ' ent_blk_id holds the upper-cased names of accepted BLOCK records in reading order. A
        ' block's position here is its block id: it becomes block_idd for the block's contents and
        ' is the index INSERT items store, so entries are never reordered or removed during the
        ' read.
        Dim ent_blk_id(9) As String
        ' ent_blk_id_count is both the number of names in ent_blk_id and the id the next accepted
        ' block receives.
        Dim ent_blk_id_count As Short = 0
        ' primary_load_maps_stat is true while the current record's code 8 named a layer that is
        ' not in the layer table. It vetoes conversion at the record's closing code 0 and is
        ' cleared by the next code 8.
        Dim primary_load_maps_stat As Boolean
        primary_load_maps_stat = False
        load_map_stata = False

        Dim j As Integer
        Dim jj As Short

        ' read_size estimates how much of the file has been consumed and is only compared with
        ' file_size to choose a progress band; it never affects parsing.
        Dim read_size As Long = 0
        Dim file_size As Long

        ' doing_entities_blocks_body_stat holds the type of the record being buffered. It is set
        ' when the record's code 0 is read and chooses the conversion branch at the next code 0: 1
        ' LINE, 2 CIRCLE, 3 LWPOLYLINE, 4 ARC, 5 POINT, 7 LAYER, 8 POLYLINE, 9 BLOCK, 15 SOLID, 16
        ' 3DFACE, 17 SPLINE, 20 ELLIPSE, 25 INSERT, 40 TEXT, 41 MTEXT, 42 ATTRIB, 50 LEADER, 77
        ' HATCH, and 0 for any other type.
        Dim doing_entities_blocks_body_stat As Short

        ' qq8x receives the result of chk_210_220_230_codes. Below zero drops the entity, above
        ' zero mirrors it (or drops it, in the ELLIPSE branch), and zero leaves it as read.
        Dim qq8x As Short
        ' qk marks a text record complete enough to store; during block expansion it instead marks
        ' an outer insert for which process_explode_iten returned True.
        Dim qk As Boolean = False
        ' total_nlayers is rebuilt from this file's LAYER records. Until the TABLES section has
        ' been read, every code 8 lookup fails and the record is vetoed.
        total_nlayers = 0

        ' reset_dxf_countz runs once, before any pair of the file is read.
        Call reset_dxf_countz()

        ' ctr and ctr2 are item indexes in the block-expansion loops. ctr is also the write index
        ' when a polyline's vertex list is compacted.
        Dim ctr, ctr2 As Integer
        ' xx1 and xx2 hold an ellipse's start and sweep in whole degrees. xx2 is reused as the
        ' text-table index of a text item.
        Dim xx1, xx2 As Integer
        Dim ty As Single
        Dim p5 As Double
        Dim ctrx As Integer = 0
        ' qarc_stat is the shared flag for "the record holds enough to store". Each branch's scan
        ' sets it and its validity checks clear it. It is Boolean, so the assignments of 0 and 1
        ' mean False and True.
        Dim qarc_stat As Boolean = False
        ' clr_flags is called before the first record so the shared coordinate flags start
        ' cleared. Each branch calls it again when done, because every scan assumes the flags are
        ' clear when it begins.
        Call clr_flags()
        ' rexturez records that an ELLIPSE took the circle path, which suppresses the sampled
        ' outline.
        Dim rexturez As Boolean
        ' asz_cad becomes 1 once a recognised subclass marker (code 100) is seen in the current
        ' record. Only then can pairs be buffered or update layer, colour, linetype and
        ' paper-space state.
        Dim asz_cad As Byte = 0

        Dim zi As Integer
        ' doing_objects_stat decides, at each code 0, whether the record just finished is
        ' converted.
        Dim doing_objects_stat As Boolean
        ' read_block_data_stat is true inside the BLOCKS section and doing_tables_stat inside
        ' TABLES. doing_entities, declared further down, marks ENTITIES.
        Dim read_block_data_stat As Boolean = False
        Dim doing_tables_stat As Boolean = False

        ' block_idd is the owner written into row 2 of lipoka for every item. -2 is used before
        ' any block header is accepted and inside rejected blocks, -1 marks ENTITIES items, and 0
        ' or more is the id of the block being read.
        block_idd = -2
        ' lipodixx holds, per item, the index of its first pair in lipod_xy_stak, and lipodizz
        ' holds the start of its attribute list or -1. Both start with 101 slots, and
        ' chk_dxf_array is called before each new item is written.
        ReDim lipodixx(100)
        ReDim lipodizz(100)
        ' lipod_xy_stak is the shared stack of value pairs, with row 0 and row 1 holding the two
        ' values. Each item's pairs form one contiguous run that starts at its lipodixx entry.
        ReDim lipod_xy_stak(1, 10)
        ' lipod_texti is the table of distinct text strings; text items store an index into it
        ' instead of the string.
        ReDim lipod_texti(0)
        ' lipoka has one column per item, with row 0 the kind, row 1 the layer index and row 2 the
        ' owner.
        ReDim lipoka(2, 100)

        ' poly2_skip is true from the first VERTEX of a POLYLINE until the next recognised entity
        ' type, block boundary or section end. While it is set, code 70 pairs are renamed to 707.
        Dim poly2_skip As Boolean = False

        ' On failure nothing has been read and -1 is returned at once. On success the reader sr is
        ' read until the loop ends, and every early return below closes it first.
        If open_sr(cux) = False Then
            Return -1
        End If

        ' FileLen gives the size in bytes. It only sets the bounds of the progress bands.
        file_size = FileLen(cux)
        Dim doing_entities As Boolean = False
        ' The running record state gets the same values the code-0 reset gives it, so the first
        ' record starts exactly like every later one.
        doing_entities_blocks_body_stat = 0
        doing_codes_count = 0
        asz_cad = 0
        ' cur_layerr -1 means the record named no layer. Such a record passes the layer checks and
        ' its items are stored with layer -1.
        cur_layerr = -1
        ' cur_colour -1 means no colour attribute is written for the record. In a LAYER record it
        ' also makes the layer count as off.
        cur_colour = -1
        cur_linetype = ""
        ' cur_linetype_codEe is the linetype number derived from code 6: 0 continuous, 1 the
        ' dashed family, 2 dotted, 3 the dash-dot family, 4 the remaining listed names, or -1 for
        ' none.
        cur_linetype_codEe = -1
        ' cur_linetypescalee takes the code 48 value, but no branch here writes it into an item.
        cur_linetypescalee = 1.0
        ' cur_target 1 marks the current record as paper space, which vetoes its conversion.
        cur_target = 0

        ' doing_header2 becomes true when the $ACADVER name pair is seen, and doing_header1 when
        ' the version value after it is accepted. Until doing_header1 is set, no other pair is
        ' interpreted.
        Dim doing_header1 As Boolean = False
        Dim doing_header2 As Boolean = False

        ' In the ELLIPSE branch rrad24 holds the major-axis bearing, chord_distance the major
        ' semi-axis and chord_lengthiz the minor semi-axis.
        Dim rrad24 As Single
        Dim chord_distance As Double
        ' In the polyline branch layer71 is the index of the last collected vertex (-1 before the
        ' first), diva75 the pending bulge and layer75 the pending width. layer75 is reused as the
        ' SPLINE fit-point count, and layer42 holds a flag value from code 70 or 707.
        Dim layer71, layer42 As Integer
        ' tkexitx counts how many of the two conditions for storing a polyline as a ring are met.
        Dim tkexitx As Integer
        ' During block expansion yyi is the first pair index of an outer insert and shama that of
        ' a nested insert.
        Dim yyi, shama As Integer
        ' xyp walks the ellipse samples while they are stored.
        Dim xyp As Integer
        ' xt1 and xt2 are vertex indexes when a polyline is split into runs and arcs, and angles
        ' in degrees during ellipse sampling.
        Dim xt1, xt2 As Integer
        Dim chord_lengthiz As Double
        Dim diva75, layer75 As Double
        ' xxi is the block id matched by an INSERT name.
        Dim xxi As Integer


        ' Each pass reads one code line and one value line. A file with an odd number of lines
        ' stops at its last complete pair.
        While sr.Peek >= 0
            ' ReadLine removes the line terminator, so Len counts only the line's characters.
            line1 = sr.ReadLine()
            ' The +2 counts a CR LF pair per line. read_size only drives the progress messages, so
            ' files with bare line feeds just report progress early.
            read_size = read_size + Len(line1) + 2
            ' A trailing code line with no value line ends the read.
            If sr.Peek < 0 Then Exit While
            ' Only the value is trimmed; Val skips leading blanks in the code line.
            line2 = Trim(sr.ReadLine())
            read_size = read_size + Len(line2) + 2

            ' Until the version is accepted, pairs are only scanned for $ACADVER. The pair right
            ' after it must have code 1, and its value is checked here. The pair that sets
            ' doing_header1 is not processed further.
            If doing_header1 = False Then
                ' The version value is checked on the pair after the $ACADVER name, because
                ' doing_header2 is only set at the end of the pass that read the name.
                If doing_header2 Then
                    ' Any code other than 1 after $ACADVER returns -11 without reading further.
                    If Val(line1) <> 1 Then
                        sr.Close()
                        Return -11
                    End If
                    ' These version strings are refused with -10; any other value is accepted.
                    If line2.ToUpper = "AC1006" Then
                        sr.Close()
                        Return -10
                    End If
                    If line2.ToUpper = "AC1009" Then
                        sr.Close()
                        Return -10
                    End If
                    If line2.ToUpper = "AC1012" Then
                        sr.Close()
                        Return -10
                    End If
                    If line2.ToUpper = "AC1014" Then
                        sr.Close()
                        Return -10
                    End If

                    ' From the next pair on, the main path runs. Any value not in the refused
                    ' list, including an empty one, is accepted.
                    doing_header1 = True
                End If
                ' The name is compared upper-cased with code 9. Section names such as TABLES or
                ' BLOCKS that come before this pair are not recorded, because the section flags
                ' are only set once the version has been accepted.
                If Val(line1) = 9 And line2.ToUpper = "$ACADVER" Then
                    doing_header2 = True
                End If

                ' Reaching ENTITIES before a version was read returns -11, the same as a $ACADVER
                ' not followed by code 1.
                If Val(line1) = 2 And line2.ToUpper = "ENTITIES" Then
                    sr.Close()
                    Return -11
                End If


            Else
                ' A VERTEX record is not treated as a new entity. Its code is rewritten so the
                ' code-0 handling below is skipped, and the vertex's pairs keep flowing into the
                ' buffer of the POLYLINE before it. poly2_skip stays set until the next recognised
                ' entity type, and that is what makes 2121 rename vertex flags.
                If Val(line1) = 0 And line2.ToUpper = "VERTEX" Then
                    ' The renamed pair is still buffered as code 999999 while a subclass marker is
                    ' active, but no branch reads that code.
                    line1 = "999999"
                    poly2_skip = True
                End If

                ' At every code 0 the record buffered so far is converted only when all of these
                ' hold: its type is recognised, at least one pair was buffered, its layer name was
                ' found in the layer table, that layer is on, and it is not in paper space. The
                ' layer-on test applies only outside BLOCKS, so block contents are kept even on
                ' layers that are off.
                If Val(line1) = 0 Then
                    ' doing_objects_stat starts true and each of the following checks can only
                    ' clear it, so every check must pass.
                    doing_objects_stat = True
                    ' 0 means the record just finished has a type that is not converted, or that
                    ' no record has been read yet.
                    If doing_entities_blocks_body_stat = 0 Then doing_objects_stat = False
                    ' No buffered pair means no subclass marker was seen in that record.
                    If doing_codes_count = 0 Then doing_objects_stat = False
                    If primary_load_maps_stat Then doing_objects_stat = False
                    ' A record that never named a layer keeps cur_layerr at -1 and skips the
                    ' on/off test.
                    If cur_layerr >= 0 Then
                        If nlayers_stata(cur_layerr) = False Then
                            ' Inside BLOCKS the off-layer test is skipped, so block contents
                            ' survive even on layers that are off. In ENTITIES, a record on an off
                            ' layer is dropped.
                            If read_block_data_stat = False Then doing_objects_stat = False
                        End If
                    End If
                    If cur_target = 1 Then doing_objects_stat = False

                    If doing_objects_stat Then
                        ' A LEADER keeps at most its first five vertices, since collection stops
                        ' once five are stored in the 0..5 arrays. Each consecutive pair becomes
                        ' its own straight segment.
                        If doing_entities_blocks_body_stat = 50 Then
                            ' LEADER branch. qarc_stat is reused here to mean "two or more
                            ' vertices collected".
                            qarc_stat = False
                            poly_dump_count = 0
                            ' The vertex arrays are reallocated to six slots for every leader,
                            ' which discards larger arrays left by an earlier polyline. The
                            ' polyline branch grows them again when it needs more.
                            ReDim poly_dump_x(5)
                            ReDim poly_dump_y(5)
                            ReDim poly_dump_stat(5)
                            ' Pairs are scanned in file order. doing_count is a loop variable
                            ' shared by every branch.
                            For doing_count = 0 To doing_codes_count - 1
                                ' A nonzero code 60 marks the entity invisible; clearing the flags
                                ' and leaving the scan drops it.
                                If doing_codes(0, doing_count) = 60 Then
                                    If Val(doing_codes(1, doing_count)) <> 0 Then
                                        poly_dump_count = 0
                                        Call clr_flags()
                                        Exit For
                                    End If
                                End If
                                If doing_codes(0, doing_count) = 10 Then
                                    ' Coordinates are read with Val, which returns 0 for text that
                                    ' does not start with a number. The current block base is then
                                    ' subtracted; in ENTITIES that base is 0.
                                    x1 = Val(doing_codes(1, doing_count))
                                    x1 -= block_id_xx_dps
                                    x1_flag = True
                                End If
                                If doing_codes(0, doing_count) = 20 Then
                                    y1 = Val(doing_codes(1, doing_count))
                                    y1 -= block_id_y_dps
                                    y1_flag = True
                                End If

                                ' A point is complete once both its x and y have arrived. Clearing
                                ' the flags lets the next 10/20 pair start a new point.
                                If x1_flag = True And y1_flag = True Then
                                    If poly_dump_count > 4 Then Exit For
                                    poly_dump_stat(poly_dump_count) = True
                                    poly_dump_x(poly_dump_count) = x1
                                    poly_dump_y(poly_dump_count) = y1
                                    poly_dump_count += 1
                                    Call clr_flags()
                                End If
                            Next
                            ' A leader needs at least two vertices to give a segment.
                            If poly_dump_count > 1 Then qarc_stat = True
                            Call clr_flags()
                            If qarc_stat Then
                                ' The entity is written only when
                                ' check_entity_processing_permitted(block_idd) returns False. The
                                ' same test guards every branch that writes items.
                                If check_entity_processing_permitted(block_idd) = False Then

                                    ' Vertices are joined in order, so n stored vertices give n -
                                    ' 1 segments: three vertices give segments 0-1 and 1-2, each
                                    ' its own kind-20 item. A leader is never closed.
                                    For doing_count = 0 To poly_dump_count - 2
                                        x1 = poly_dump_x(doing_count)
                                        y1 = poly_dump_y(doing_count)
                                        x2 = poly_dump_x(doing_count + 1)
                                        y2 = poly_dump_y(doing_count + 1)

                                        ' Every item write is preceded by this call with the same
                                        ' arguments, before anything is stored at index
                                        ' lipoo_total.
                                        Call chk_dxf_array("lip", 1000, 1, False)
                                        ' Row 0 of lipoka holds the item kind written here (20 for
                                        ' one straight segment) and row 1 the layer index (-1 when
                                        ' unknown). Row 2 holds the owner: -1 for ENTITIES items,
                                        ' the block's index inside BLOCKS, and -2 inside a
                                        ' rejected block.
                                        lipoka(0, lipoo_total) = 20
                                        lipoka(1, lipoo_total) = cur_layerr
                                        lipoka(2, lipoo_total) = block_idd
                                        ' The first send_xyz_ix returns the start of this item's
                                        ' points in lipod_xy_stak, which is kept in lipodixx;
                                        ' later calls append after it. Every y written by this
                                        ' function is stored negated.
                                        lipodixx(lipoo_total) = send_xyz_ix(x1, y1 * -1)
                                        ' The end point's index is not kept, because it is the
                                        ' pair directly after the start.
                                        send_xyz_ix(x2, y2 * -1)
                                        ' lipodizz starts at -1 and is only replaced when an
                                        ' attribute is actually sent.
                                        lipodizz(lipoo_total) = -1
                                        ' Attribute pattern used for every item: remember the
                                        ' resource stack size, send any attributes, and only if
                                        ' something was added link the item to that start and
                                        ' close the list with (-1, 0). Items with no attributes
                                        ' keep lipodizz at -1.
                                        resource_index = lipod_rz_stak_total
                                        ' Attribute code 5 carries the colour. A leader sends no
                                        ' linetype attribute.
                                        If cur_colour >= 0 Then Call send_rsc_izz(5, cur_colour)
                                        If resource_index <> lipod_rz_stak_total Then
                                            lipodizz(lipoo_total) = resource_index
                                            ' The (-1, 0) pair marks the end of this item's list
                                            ' on the resource stack.
                                            Call send_rsc_izz(-1, 0)
                                        End If
                                        ' lipoo_total advances only after every field of the item
                                        ' is written, so it always counts complete items.
                                        lipoo_total += 1
                                    Next

                                End If
                            End If
                        End If
                        ' LINE branch. Both ends need x, y and z.
                        If doing_entities_blocks_body_stat = 1 Then
                            qarc_stat = False
                            ' The scan stops as soon as all six coordinates are present, so any
                            ' later repeats of these codes are ignored.
                            For doing_count = 0 To doing_codes_count - 1
                                If doing_codes(0, doing_count) = 60 Then
                                    If Val(doing_codes(1, doing_count)) <> 0 Then
                                        Call clr_flags()
                                        Exit For
                                    End If
                                End If
                                If doing_codes(0, doing_count) = 10 Then
                                    x1 = Val(doing_codes(1, doing_count))
                                    x1 -= block_id_xx_dps
                                    x1_flag = True
                                End If
                                If doing_codes(0, doing_count) = 20 Then
                                    y1 = Val(doing_codes(1, doing_count))
                                    y1 -= block_id_y_dps
                                    y1_flag = True
                                End If
                                If doing_codes(0, doing_count) = 30 Then
                                    z1 = Val(doing_codes(1, doing_count))
                                    z1 -= block_id_z_dps
                                    z1_flag = True
                                End If
                                If doing_codes(0, doing_count) = 11 Then
                                    x2 = Val(doing_codes(1, doing_count))
                                    x2 -= block_id_xx_dps
                                    x2_flag = True
                                End If
                                If doing_codes(0, doing_count) = 21 Then
                                    y2 = Val(doing_codes(1, doing_count))
                                    y2 -= block_id_y_dps
                                    y2_flag = True
                                End If
                                If doing_codes(0, doing_count) = 31 Then
                                    z2 = Val(doing_codes(1, doing_count))
                                    z2 -= block_id_z_dps
                                    z2_flag = True
                                End If
                                ' Because z is part of the test, a LINE record without code 30 or
                                ' 31 is dropped.
                                If x1_flag = True And x2_flag = True And y1_flag = True Then
                                    If y2_flag = True And z1_flag = True Then
                                        If z2_flag = True Then
                                            qarc_stat = True
                                            Exit For
                                        End If
                                    End If
                                End If
                            Next
                            ' Only the flags are cleared here; x1 to z2 keep their values for the
                            ' zero-length test and the write below.
                            Call clr_flags()
                            ' The zero-length test compares after rounding to 3 decimals. A line
                            ' from (1.0001, 2, 0) to (1.0004, 2, 0) rounds to one point and is
                            ' dropped.
                            If Math.Round(x1, 3) = Math.Round(x2, 3) And Math.Round(y1, 3) = Math.Round(y2, 3) And Math.Round(z1, 3) = Math.Round(z2, 3) Then qarc_stat = 0
                            If qarc_stat Then
                                If check_entity_processing_permitted(block_idd) = False Then
                                    Call chk_dxf_array("lip", 1000, 1, False)
                                    lipoka(0, lipoo_total) = 20
                                    lipoka(1, lipoo_total) = cur_layerr
                                    lipoka(2, lipoo_total) = block_idd
                                    ' Start and end share the item's run: the start at lipodixx
                                    ' and the end in the next pair, both with y negated on the way
                                    ' in.
                                    lipodixx(lipoo_total) = send_xyz_ix(x1, y1 * -1)
                                    send_xyz_ix(x2, y2 * -1)
                                    lipodizz(lipoo_total) = -1
                                    resource_index = lipod_rz_stak_total
                                    ' Elevations are sent only when either end is off z = 0, so
                                    ' flat lines carry no height attributes.
                                    If z1 <> 0 Or z2 <> 0 Then
                                        ' Attribute codes 0 and 1 carry the start and end heights.
                                        ' A line from (0,0,5) to (1,0,5) gets the list (0,5),
                                        ' (1,5), then colour and linetype if set, then (-1,0).
                                        Call send_rsc_izz(0, z1)
                                        Call send_rsc_izz(1, z2)
                                    End If
                                    If cur_colour >= 0 Then Call send_rsc_izz(5, cur_colour)
                                    ' Attribute code 7 carries the linetype number. -1 means the
                                    ' record had no recognised linetype, so none is sent.
                                    If cur_linetype_codEe >= 0 Then Call send_rsc_izz(7, cur_linetype_codEe)

                                    If resource_index <> lipod_rz_stak_total Then
                                        lipodizz(lipoo_total) = resource_index
                                        Call send_rsc_izz(-1, 0)
                                    End If
                                    lipoo_total += 1
                                End If
                            End If
                        End If

                        ' poly_dump_type selects polyline handling: 1 for POLYLINE, 0 for
                        ' LWPOLYLINE and -1 for every other record type.
                        poly_dump_type = -1
                        If doing_entities_blocks_body_stat = 8 Then poly_dump_type = 1
                        If doing_entities_blocks_body_stat = 3 Then poly_dump_type = 0
                        If poly_dump_type >= 0 Then
                            ' Per-record polyline state is reset: vertex count, pending bulge and
                            ' width, last vertex index and closed flag.
                            poly_dump_count = 0
                            diva75 = 0
                            layer75 = 0
                            layer71 = -1
                            poly_dump_closedd = False

                            ' Each vertex needs at least a 10 and a 20 pair, so the vertex count
                            ' cannot exceed doing_codes_count. Sizing every per-vertex array to
                            ' doing_codes_count + 50 keeps the loop below inside the arrays.
                            If poly_dump_x.GetUpperBound(0) <= doing_codes_count Then
                                ReDim poly_dump_x(doing_codes_count + 50)
                                ReDim poly_dump_y(doing_codes_count + 50)
                                ReDim poly_dump_stat(doing_codes_count + 50)
                                ReDim poly_dump_bulge(doing_codes_count + 50)
                                ReDim poly_dump_width(doing_codes_count + 50)
                            End If

                            ' The whole record is scanned, since a polyline's vertices are spread
                            ' through it; only an invisible entity ends the scan early.
                            For doing_count = 0 To doing_codes_count - 1
                                If doing_codes(0, doing_count) = 60 Then
                                    If Val(doing_codes(1, doing_count)) <> 0 Then
                                        poly_dump_count = 0
                                        Call clr_flags()
                                        Exit For
                                    End If
                                End If
                                If doing_codes(0, doing_count) = 10 Then

                                    ' Bulge (42) and width (43) follow a vertex's 10/20 pair, so
                                    ' the values collected so far belong to the previous vertex
                                    ' (layer71). They are stored when the next 10 arrives, and the
                                    ' last vertex gets its values at 378. Bulge is cleared per
                                    ' vertex but width is not, so a vertex without 43 inherits the
                                    ' previous width.
                                    If layer71 >= 0 Then
                                        ' Example: pairs 10 and 20 (vertex 0), then 42 with 0.5,
                                        ' then 10 and 20 again. The second 10 stores bulge 0.5 on
                                        ' vertex 0 and clears the pending bulge before vertex 1
                                        ' begins.
                                        poly_dump_bulge(layer71) = diva75
                                        poly_dump_width(layer71) = layer75
                                        diva75 = 0
                                    End If
                                    x1 = Val(doing_codes(1, doing_count))
                                    x1 -= block_id_xx_dps
                                    x1_flag = True
                                End If
                                If doing_codes(0, doing_count) = 20 Then
                                    y1 = Val(doing_codes(1, doing_count))
                                    y1 -= block_id_y_dps
                                    y1_flag = True
                                End If
                                ' Any extrusion code marks the most recently collected vertex as
                                ' excluded when the list is compacted at 384.
                                If doing_codes(0, doing_count) = 210 Or doing_codes(0, doing_count) = 220 Or doing_codes(0, doing_count) = 230 Then
                                    If layer71 >= 0 Then
                                        poly_dump_stat(layer71) = False
                                    End If
                                End If
                                ' Code 42 is the bulge, the tangent of a quarter of the segment's
                                ' included angle, positive for counter-clockwise; a bulge of 1 is
                                ' a half circle.
                                If doing_codes(0, doing_count) = 42 Then
                                    diva75 = Val(doing_codes(1, doing_count))
                                End If
                                ' Code 43 is the width. For LWPOLYLINE it is the constant width,
                                ' which comes before the first vertex and so is inherited by every
                                ' vertex.
                                If doing_codes(0, doing_count) = 43 Then
                                    layer75 = Val(doing_codes(1, doing_count))
                                End If
                                ' Code 70 bit 1 marks a closed polyline. Vertex flags never reach
                                ' this test because they arrive renamed to 707.
                                If doing_codes(0, doing_count) = 70 Then
                                    layer42 = Val(doing_codes(1, doing_count))
                                    If (layer42 And 1) Then poly_dump_closedd = True
                                End If

                                ' Code 707 only comes from renaming a VERTEX record's code 70.
                                If doing_codes(0, doing_count) = 707 Then
                                    layer42 = Val(doing_codes(1, doing_count))
                                    ' Vertices carrying flag 16 (spline frame control points) are
                                    ' excluded from the outline.
                                    If (layer42 And 16) Then
                                        If layer71 >= 0 Then
                                            poly_dump_stat(layer71) = False
                                        End If
                                    End If
                                End If

                                ' A point is complete once its y follows its x. y is negated here
                                ' at collection, unlike LEADER and SPLINE, which negate it when
                                ' sending.
                                If x1_flag = True And y1_flag = True Then
                                    layer71 = poly_dump_count
                                    ' Every vertex starts as included. The extrusion test, the
                                    ' spline-frame flag and the POLYLINE header rule can exclude
                                    ' it later.
                                    poly_dump_stat(poly_dump_count) = True
                                    poly_dump_x(poly_dump_count) = x1
                                    poly_dump_y(poly_dump_count) = y1 * -1
                                    poly_dump_count += 1
                                    Call clr_flags()
                                End If

                            Next
                            ' Skips conversion only when no point was collected at all, including
                            ' an invisible entity that left the scan with count 0 and cleared
                            ' flags.
                            If Not (x1_flag = False And y1_flag = False And poly_dump_count = 0) Then
                                ' The last vertex never sees a following 10, so its pending bulge
                                ' and width are stored here.
                                If layer71 >= 0 Then
                                    poly_dump_bulge(layer71) = diva75
                                    poly_dump_width(layer71) = layer75
                                End If
                                ' The count is tested twice: at least two collected points here,
                                ' and at least two kept points after compaction. A POLYLINE with
                                ' one VERTEX passes the first test but keeps only one point once
                                ' its header point is dropped.
                                If poly_dump_count > 1 Then
                                    ' A POLYLINE header carries its own 10/20 point before the
                                    ' first VERTEX, so that first collected point is dropped.
                                    ' Every LWPOLYLINE point is a real vertex and is kept.
                                    If poly_dump_type = 1 Then poly_dump_stat(0) = False
                                    ' ctr is the write index and never exceeds doing_count, so
                                    ' copying in place never overwrites a vertex before it is
                                    ' read.
                                    ctr = 0
                                    For doing_count = 0 To poly_dump_count - 1
                                        If poly_dump_stat(doing_count) Then
                                            poly_dump_x(ctr) = poly_dump_x(doing_count)
                                            poly_dump_y(ctr) = poly_dump_y(doing_count)
                                            poly_dump_bulge(ctr) = poly_dump_bulge(doing_count)
                                            poly_dump_width(ctr) = poly_dump_width(doing_count)
                                            ctr += 1
                                        End If
                                    Next
                                    ' After compaction only vertices still marked in
                                    ' poly_dump_stat remain, in their original order, and an
                                    ' outline needs two of them.
                                    poly_dump_count = ctr
                                    If poly_dump_count > 1 Then
                                        If check_entity_processing_permitted(block_idd) = False Then
                                            tkexitx = 0
                                            ' tkexitx reaches 2 only for a closed two-vertex
                                            ' polyline whose two bulges are both +1 or both -1.
                                            ' Those are two half-circle segments making a full
                                            ' ring, stored as one kind-15 item with an outer and
                                            ' inner radius instead of two arcs.
                                            If poly_dump_count = 2 And poly_dump_closedd = True Then tkexitx += 1


                                            ' Bulges are compared exactly, so 0.9999 does not
                                            ' count as a half circle and the outline goes down the
                                            ' arc path.
                                            If poly_dump_bulge(0) = 1.0# And poly_dump_bulge(1) = 1.0# Then
                                                tkexitx += 1
                                            Else
                                                If poly_dump_bulge(0) = -1.0# And poly_dump_bulge(1) = -1.0# Then
                                                    tkexitx += 1
                                                End If
                                            End If

                                            If tkexitx = 2 Then
                                                ' x2 becomes the distance between the two vertices,
                                                ' which for two half circles is the ring's diameter.
                                                x2 = get_distance_Doublee(poly_dump_x(0), poly_dump_y(0), poly_dump_x(1), poly_dump_y(1))
                                                ' Both radii are half of the chord plus or minus the
                                                ' width. Vertices (0,0) and (10,0) with width 2 give
                                                ' outer radius 6 and inner radius 4 about the
                                                ' midpoint (5,0). Only the first vertex's width is
                                                ' used.
                                                x2 = (x2 + poly_dump_width(0)) / 2
                                                ' The ring centre is the midpoint of the two
                                                ' vertices. Its y is in the negated form collected
                                                ' above, so it is sent unchanged.
                                                x1 = poly_dump_x(0) + ((poly_dump_x(1) - poly_dump_x(0)) / 2)
                                                y1 = poly_dump_y(0) + ((poly_dump_y(1) - poly_dump_y(0)) / 2)

                                                Call chk_dxf_array("lip", 1000, 1, False)
                                                lipoka(0, lipoo_total) = 15
                                                lipoka(1, lipoo_total) = cur_layerr
                                                lipoka(2, lipoo_total) = block_idd

                                                z2 = get_distance_Doublee(poly_dump_x(0), poly_dump_y(0), poly_dump_x(1), poly_dump_y(1))
                                                z2 = (z2 - poly_dump_width(0)) / 2
                                                ' The ring item is (outer radius, inner radius) then
                                                ' the centre. With width 0 both radii are half the
                                                ' distance between the vertices.
                                                lipodixx(lipoo_total) = send_xyz_ix(x2, z2)
                                                send_xyz_ix(x1, y1)
                                                lipodizz(lipoo_total) = -1
                                                resource_index = lipod_rz_stak_total
                                                If cur_colour >= 0 Then Call send_rsc_izz(5, cur_colour)
                                                If cur_linetype_codEe >= 0 Then Call send_rsc_izz(7, cur_linetype_codEe)

                                                If resource_index <> lipod_rz_stak_total Then
                                                    lipodizz(lipoo_total) = resource_index
                                                    Call send_rsc_izz(-1, 0)
                                                End If
                                                lipoo_total += 1
                                            Else
                                                ' dump_done_stat marks that a closing point back to
                                                ' vertex 0 must be appended to the trailing run.
                                                ' cyppx counts arcs emitted for this outline.
                                                Dim dump_done_stat As Boolean
                                                dump_done_stat = 0
                                                Dim cyppx As Integer
                                                cyppx = 0
                                                xt1 = 0
                                                xt2 = 0
                                                Dim crslt As Short

                                                xt1 = 0
                                                ' Splits the outline into straight runs and bulged
                                                ' segments. Each pass scans from xt1 for the next
                                                ' vertex with a nonzero bulge and counts the
                                                ' straight vertices before it in line_op_count.
                                                ' crslt is 1 for a bulge with a following vertex, 2
                                                ' for a bulge on the final vertex (only the closing
                                                ' segment curves), 0 when no bulge remains and -1
                                                ' when nothing was scanned. Example with 5 vertices
                                                ' and a bulge only on vertex 2: pass one emits the
                                                ' run 0..2 and an arc 2 to 3 and sets xt1 to 3. Pass
                                                ' two finds no bulge (crslt 0, line_op_count 2) and
                                                ' ends the loop, leaving the run 3..4 for 545.
                                                Do
                                                    ' line_op_count and crslt are reset on every pass.
                                                    ' line_op_count counts the straight vertices from
                                                    ' xt1 up to the next bulge.
                                                    line_op_count = 0
                                                    crslt = -1
                                                    ' Once xt1 is past the last vertex nothing is
                                                    ' scanned and crslt stays -1, which ends the loop.
                                                    If xt1 < poly_dump_count Then
                                                        For doing_count = xt1 To poly_dump_count - 1
                                                            ' Any nonzero bulge counts. Its vertex becomes the
                                                            ' arc start, and az1 holds the bulge passed to
                                                            ' addanarc.
                                                            If poly_dump_bulge(doing_count) Then
                                                                x1 = poly_dump_x(doing_count)
                                                                y1 = poly_dump_y(doing_count)
                                                                az1 = poly_dump_bulge(doing_count)
                                                                ' A bulge on the final vertex describes the closing
                                                                ' segment back to vertex 0, so no next vertex exists
                                                                ' to end the arc.
                                                                If doing_count >= (poly_dump_count - 1) Then
                                                                    crslt = 2
                                                                    Exit For
                                                                End If
                                                                crslt = 1
                                                                x2 = poly_dump_x(doing_count + 1)
                                                                y2 = poly_dump_y(doing_count + 1)
                                                                xt2 = doing_count + 1
                                                                Exit For
                                                            Else
                                                                crslt = 0
                                                                line_op_count += 1
                                                            End If

                                                        Next
                                                    End If

                                                    If crslt < 0 Then
                                                        Exit Do
                                                    Else
                                                        If crslt = 2 Then
                                                            ' The run up to the final bulged vertex is stored
                                                            ' only when at least one straight vertex came before
                                                            ' it.
                                                            If line_op_count > 0 Then
                                                                Call chk_dxf_array("lip", 1000, 1, False)
                                                                lipoka(0, lipoo_total) = 29
                                                                lipoka(1, lipoo_total) = cur_layerr
                                                                lipoka(2, lipoo_total) = block_idd

                                                                ' The +1 adds the bulged final vertex itself as the
                                                                ' run's last point.
                                                                line_op_count += 1
                                                                ' A kind-29 run has the header pair (point count,
                                                                ' closed flag), followed by its points. The points
                                                                ' are sent after the attribute calls and still
                                                                ' directly follow the header pair in lipod_xy_stak.
                                                                lipodixx(lipoo_total) = send_xyz_ix(line_op_count, 0)
                                                                lipodizz(lipoo_total) = -1
                                                                resource_index = lipod_rz_stak_total
                                                                If cur_colour >= 0 Then Call send_rsc_izz(5, cur_colour)
                                                                If cur_linetype_codEe >= 0 Then Call send_rsc_izz(7, cur_linetype_codEe)
                                                                If resource_index <> lipod_rz_stak_total Then
                                                                    lipodizz(lipoo_total) = resource_index
                                                                    Call send_rsc_izz(-1, 0)
                                                                End If
                                                                lipoo_total += 1
                                                                For doing_count = 0 To line_op_count - 1
                                                                    ' Points are taken from the compacted arrays
                                                                    ' starting at xt1, with y already negated.
                                                                    send_xyz_ix(poly_dump_x(xt1 + doing_count), poly_dump_y(xt1 + doing_count))
                                                                Next
                                                            End If
                                                            ' An arc from the final vertex back to vertex 0 is
                                                            ' emitted only for closed outlines.
                                                            If poly_dump_closedd Then

                                                                If check_entity_processing_permitted(block_idd) = False Then
                                                                    ' The closing arc ends at vertex 0.
                                                                    x2 = poly_dump_x(0)
                                                                    y2 = poly_dump_y(0)

                                                                    ' poly_dump_y was negated when collected, so it is
                                                                    ' negated back for addanarc. The send_xyz_ix calls
                                                                    ' take the stored values unchanged.
                                                                    addanarc(x1, y1 * -1, x2, y2 * -1, az1)
                                                                    ' cyppx records that at least one arc was emitted,
                                                                    ' which changes how the trailing run is closed.
                                                                    cyppx += 1
                                                                End If
                                                            End If
                                                            ' The closing-arc case has already emitted the
                                                            ' trailing straight run, so the run emission after
                                                            ' the loop is skipped.
                                                            GoTo skipper

                                                        Else
                                                            If crslt = 1 Then
                                                                ' A bulge on vertex xt1 itself leaves line_op_count
                                                                ' at 0, so no run is stored and only the arc is.
                                                                ' With a bulge on vertex 0, the first pass stores
                                                                ' only the arc from 0 to 1.
                                                                If line_op_count Then
                                                                    If check_entity_processing_permitted(block_idd) = False Then
                                                                        ' As at 479, the run ends on the bulged vertex, so
                                                                        ' its point count is one more than the straight
                                                                        ' vertices counted.
                                                                        line_op_count += 1

                                                                        Call chk_dxf_array("lip", 1000, 1, False)
                                                                        lipoka(0, lipoo_total) = 29
                                                                        lipoka(1, lipoo_total) = cur_layerr
                                                                        lipoka(2, lipoo_total) = block_idd

                                                                        lipodixx(lipoo_total) = send_xyz_ix(line_op_count, 0)
                                                                        lipodizz(lipoo_total) = -1
                                                                        resource_index = lipod_rz_stak_total
                                                                        If cur_colour >= 0 Then Call send_rsc_izz(5, cur_colour)
                                                                        If cur_linetype_codEe >= 0 Then Call send_rsc_izz(7, cur_linetype_codEe)
                                                                        If resource_index <> lipod_rz_stak_total Then
                                                                            lipodizz(lipoo_total) = resource_index
                                                                            Call send_rsc_izz(-1, 0)
                                                                        End If
                                                                        lipoo_total += 1
                                                                        For doing_count = 0 To line_op_count - 1
                                                                            send_xyz_ix(poly_dump_x(xt1 + doing_count), poly_dump_y(xt1 + doing_count))
                                                                        Next

                                                                    End If

                                                                End If
                                                                ' The arc always runs from the bulged vertex to the
                                                                ' next vertex and uses that bulge.
                                                                If check_entity_processing_permitted(block_idd) = False Then
                                                                    addanarc(x1, y1 * -1, x2, y2 * -1, az1)
                                                                    cyppx += 1
                                                                End If
                                                            End If

                                                            ' The next scan starts at the arc's end vertex, so
                                                            ' that vertex can also start the next straight run.
                                                            xt1 = xt2
                                                        End If
                                                    End If
                                                Loop While crslt <> 0

                                                ' Example: a closed outline of 4 vertices with a
                                                ' bulge only on vertex 0. Pass one stores the arc 0
                                                ' to 1 and sets xt1 to 1. Pass two counts vertices
                                                ' 1, 2 and 3 with no bulge and ends the loop, so
                                                ' this run is stored with 4 points: 1, 2, 3 and
                                                ' vertex 0 again.
                                                If line_op_count > 1 Or (line_op_count = 1 AndAlso cyppx > 0 AndAlso poly_dump_closedd) Then
                                                    Call chk_dxf_array("lip", 1000, 1, False)
                                                    lipoka(0, lipoo_total) = 29
                                                    lipoka(1, lipoo_total) = cur_layerr
                                                    lipoka(2, lipoo_total) = block_idd

                                                    dump_done_stat = False
                                                    ' When arcs were emitted, closure is written as an
                                                    ' extra point back to vertex 0 with the count raised
                                                    ' by one. A closed outline without arcs keeps its
                                                    ' points and puts flag 1 in the header pair instead.
                                                    If poly_dump_closedd Then
                                                        ' With arcs present, closure is an explicit extra
                                                        ' point. With no arcs the whole polyline is one run
                                                        ' from vertex 0, and the header's flag 1 says it is
                                                        ' closed.
                                                        If cyppx Then
                                                            lipodixx(lipoo_total) = send_xyz_ix(line_op_count + 1, 0)
                                                            lipodizz(lipoo_total) = -1
                                                            dump_done_stat = True
                                                        Else
                                                            lipodixx(lipoo_total) = send_xyz_ix(line_op_count, 1)
                                                            lipodizz(lipoo_total) = -1
                                                        End If
                                                    Else
                                                        lipodixx(lipoo_total) = send_xyz_ix(line_op_count, 0)
                                                        lipodizz(lipoo_total) = -1
                                                    End If
                                                    resource_index = lipod_rz_stak_total
                                                    If cur_colour >= 0 Then Call send_rsc_izz(5, cur_colour)
                                                    If cur_linetype_codEe >= 0 Then Call send_rsc_izz(7, cur_linetype_codEe)
                                                    If resource_index <> lipod_rz_stak_total Then
                                                        lipodizz(lipoo_total) = resource_index
                                                        Call send_rsc_izz(-1, 0)
                                                    End If
                                                    lipoo_total += 1
                                                    For doing_count = 0 To line_op_count - 1
                                                        send_xyz_ix(poly_dump_x(xt1 + doing_count), poly_dump_y(xt1 + doing_count))
                                                    Next
                                                    ' The appended point is vertex 0 as stored, matching
                                                    ' the count raised by one in the header.
                                                    If dump_done_stat Then send_xyz_ix(poly_dump_x(0), poly_dump_y(0))
                                                End If
                                            End If
                                        End If
                                    End If
                                End If

skipper:
                                ' skipper is reached both by the closing-arc jump and by normal
                                ' completion, and the flags are cleared either way.
                                Call clr_flags()
                            End If
                        End If

                        ' SPLINE branch. The spline becomes one kind-44 item whose points are
                        ' either its control points or its fit points.
                        If doing_entities_blocks_body_stat = 17 Then
                            poly_dump_count = 0
                            poly_dump_closedd = 0

                            ' layer75 -1 means no fit-point count has been read yet.
                            layer75 = -1
                            For doing_count = 0 To doing_codes_count - 1
                                If doing_codes(0, doing_count) = 60 Then
                                    If Val(doing_codes(1, doing_count)) <> 0 Then
                                        Call clr_flags()
                                        Exit For
                                    End If
                                End If
                                ' Control points (10/20) are taken only until a positive fit-point
                                ' count (74) has been read; after that only fit points (11/21) are
                                ' collected. Code 74 comes before the point lists, so a spline
                                ' with fit points is stored through its fit points and one without
                                ' them from its control points.
                                If layer75 <= 0 Then
                                    If doing_codes(0, doing_count) = 10 Then
                                        x1 = Val(doing_codes(1, doing_count))
                                        x1 -= block_id_xx_dps
                                        x1_flag = True
                                    End If
                                    If doing_codes(0, doing_count) = 20 Then
                                        y1 = Val(doing_codes(1, doing_count))
                                        y1 -= block_id_y_dps
                                        y1_flag = True
                                    End If
                                End If

                                If doing_codes(0, doing_count) = 11 Then
                                    x1 = Val(doing_codes(1, doing_count))
                                    x1 -= block_id_xx_dps
                                    x1_flag = True
                                End If
                                If doing_codes(0, doing_count) = 21 Then
                                    y1 = Val(doing_codes(1, doing_count))
                                    y1 -= block_id_y_dps
                                    y1_flag = True
                                End If

                                If doing_codes(0, doing_count) = 74 Then
                                    ' CInt raises an error for a value outside the Integer range,
                                    ' which ends the import with -13.
                                    layer75 = CInt(Val(doing_codes(1, doing_count)))
                                End If


                                If doing_codes(0, doing_count) = 70 Then
                                    layer42 = Val(doing_codes(1, doing_count))
                                    If (layer42 And 1) Then poly_dump_closedd = True
                                End If

                                ' Unlike the polyline branch, the spline branch does not size the
                                ' arrays beforehand; they grow while points are collected.
                                If x1_flag = True And y1_flag = True Then
                                    ' Arrays grow by 50 when the next index would reach the upper
                                    ' bound; Preserve keeps the points already collected.
                                    If poly_dump_x.GetUpperBound(0) <= poly_dump_count Then

                                        ReDim Preserve poly_dump_x(poly_dump_count + 50)
                                        ReDim Preserve poly_dump_y(poly_dump_count + 50)
                                        ReDim Preserve poly_dump_stat(poly_dump_count + 50)

                                        ReDim Preserve poly_dump_bulge(poly_dump_count + 50)
                                        ReDim Preserve poly_dump_width(poly_dump_count + 50)
                                    End If
                                    poly_dump_stat(poly_dump_count) = True
                                    poly_dump_x(poly_dump_count) = x1
                                    ' Spline points keep y as read and are negated when sent.
                                    poly_dump_y(poly_dump_count) = y1
                                    poly_dump_count += 1
                                    Call clr_flags()
                                End If
                            Next
                            ' A spline needs at least two points. Its header pair holds the point
                            ' count and 1 when flag 70 bit 1 marks it closed.
                            If poly_dump_count >= 2 Then
                                If check_entity_processing_permitted(block_idd) = False Then
                                    Call chk_dxf_array("lip", 1000, 1, False)
                                    ' The kind-44 header pair is (point count, closed flag). The
                                    ' bulge and width arrays grow with the others but are not
                                    ' filled here.
                                    lipoka(0, lipoo_total) = 44
                                    lipoka(1, lipoo_total) = cur_layerr
                                    lipoka(2, lipoo_total) = block_idd
                                    If poly_dump_closedd Then
                                        lipodixx(lipoo_total) = send_xyz_ix(poly_dump_count, 1)
                                        lipodizz(lipoo_total) = -1
                                    Else
                                        lipodixx(lipoo_total) = send_xyz_ix(poly_dump_count, 0)
                                        lipodizz(lipoo_total) = -1
                                    End If
                                    resource_index = lipod_rz_stak_total
                                    If cur_colour >= 0 Then Call send_rsc_izz(5, cur_colour)
                                    If cur_linetype_codEe >= 0 Then Call send_rsc_izz(7, cur_linetype_codEe)
                                    If resource_index <> lipod_rz_stak_total Then
                                        lipodizz(lipoo_total) = resource_index
                                        Call send_rsc_izz(-1, 0)
                                    End If
                                    lipoo_total += 1
                                    For doing_count = 0 To poly_dump_count - 1
                                        ' The points are sent after the attributes and still
                                        ' directly follow the header pair in lipod_xy_stak.
                                        send_xyz_ix(poly_dump_x(doing_count), poly_dump_y(doing_count) * -1)
                                    Next
                                End If
                            End If

                        End If

                        ' 3DFACE branch. The corners are stored as separate kind-20 edge segments.
                        If doing_entities_blocks_body_stat = 16 Then
                            qarc_stat = 0
                            For doing_count = 0 To doing_codes_count - 1
                                If doing_codes(0, doing_count) = 60 Then
                                    If Val(doing_codes(1, doing_count)) <> 0 Then
                                        Call clr_flags()
                                        Exit For
                                    End If
                                End If


                                If doing_codes(0, doing_count) = 10 Then
                                    x1 = Val(doing_codes(1, doing_count))
                                    x1 -= block_id_xx_dps
                                    x1_flag = True
                                End If
                                If doing_codes(0, doing_count) = 20 Then
                                    y1 = Val(doing_codes(1, doing_count))
                                    y1 -= block_id_y_dps
                                    y1_flag = True
                                End If

                                If doing_codes(0, doing_count) = 11 Then
                                    x2 = Val(doing_codes(1, doing_count))
                                    x2 -= block_id_xx_dps
                                    x2_flag = True
                                End If
                                If doing_codes(0, doing_count) = 21 Then
                                    y2 = Val(doing_codes(1, doing_count))
                                    y2 -= block_id_y_dps
                                    y2_flag = True
                                End If

                                ' Here z1/z2 and az1/az2 hold the x and y of the third and fourth
                                ' corners, not heights; codes 30-33 are not read.
                                If doing_codes(0, doing_count) = 12 Then
                                    z1 = Val(doing_codes(1, doing_count))
                                    z1 -= block_id_xx_dps
                                    z1_flag = True
                                End If
                                If doing_codes(0, doing_count) = 22 Then
                                    z2 = Val(doing_codes(1, doing_count))
                                    z2 -= block_id_y_dps
                                    z2_flag = True
                                End If

                                If doing_codes(0, doing_count) = 13 Then
                                    az1 = Val(doing_codes(1, doing_count))
                                    az1 -= block_id_xx_dps
                                    az1_flag = True
                                End If
                                If doing_codes(0, doing_count) = 23 Then
                                    az2 = Val(doing_codes(1, doing_count))
                                    az2 -= block_id_y_dps
                                    az2_flaga = True
                                End If
                            Next
                            ' All eight corner values must be present; a face missing its third or
                            ' fourth corner is dropped.
                            If x1_flag = True And x2_flag = True And y1_flag = True Then
                                If y2_flag = True And z1_flag = True Then
                                    If z2_flag = True Then
                                        If az1_flag = True Then
                                            If az2_flaga = True Then
                                                qarc_stat = 1
                                                ' The result of chk_210_220_230_codes drops the face
                                                ' when negative and mirrors it when positive.
                                                qq8x = chk_210_220_230_codes()
                                                If qq8x < 0 Then
                                                    qarc_stat = 0
                                                End If
                                                ' Mirroring negates the x of all four corners.
                                                ' Changes to 3DFACE records are not counted in the
                                                ' report.
                                                If qq8x > 0 Then
                                                    x1 *= -1
                                                    x2 *= -1
                                                    z1 *= -1
                                                    az1 *= -1
                                                End If

                                            End If
                                        End If
                                    End If
                                End If
                            End If

                            Call clr_flags()
                            If x1 = x2 And y1 = y2 And z1 = z2 Then qarc_stat = 0
                            If qarc_stat Then
                                ' A fourth corner equal to the third gives a triangle closed back
                                ' to corner 1. Otherwise edges 3-4 and 4-1 are stored as well.
                                ' Each edge is a separate kind-20 segment with no colour or
                                ' linetype attributes.
                                If Not (z1 = az1 And z2 = az2) Then qarc_stat = 0
                                If check_entity_processing_permitted(block_idd) = False Then
                                    Call chk_dxf_array("lip", 1000, 1, False)
                                    ' The first two edges, corner 1 to 2 and corner 2 to 3, are
                                    ' always written when permitted.
                                    lipoka(0, lipoo_total) = 20
                                    lipoka(1, lipoo_total) = cur_layerr
                                    lipoka(2, lipoo_total) = block_idd
                                    lipodizz(lipoo_total) = -1
                                    lipodixx(lipoo_total) = send_xyz_ix(x1, y1 * -1)
                                    send_xyz_ix(x2, y2 * -1)
                                    lipoo_total += 1

                                    Call chk_dxf_array("lip", 1000, 1, False)
                                    lipoka(0, lipoo_total) = 20
                                    lipoka(1, lipoo_total) = cur_layerr
                                    lipoka(2, lipoo_total) = block_idd
                                    lipodizz(lipoo_total) = -1
                                    lipodixx(lipoo_total) = send_xyz_ix(x2, y2 * -1)
                                    send_xyz_ix(z1, z2 * -1)
                                    lipoo_total += 1

                                    If qarc_stat Then
                                        Call chk_dxf_array("lip", 1000, 1, False)
                                        lipoka(0, lipoo_total) = 20
                                        lipoka(1, lipoo_total) = cur_layerr
                                        lipoka(2, lipoo_total) = block_idd
                                        lipodizz(lipoo_total) = -1
                                        lipodixx(lipoo_total) = send_xyz_ix(z1, z2 * -1)
                                        send_xyz_ix(x1, y1 * -1)
                                        lipoo_total += 1
                                    Else
                                        Call chk_dxf_array("lip", 1000, 1, False)
                                        lipoka(0, lipoo_total) = 20
                                        lipoka(1, lipoo_total) = cur_layerr
                                        lipoka(2, lipoo_total) = block_idd
                                        lipodizz(lipoo_total) = -1
                                        lipodixx(lipoo_total) = send_xyz_ix(z1, z2 * -1)
                                        send_xyz_ix(az1, az2 * -1)
                                        lipoo_total += 1

                                        Call chk_dxf_array("lip", 1000, 1, False)
                                        lipoka(0, lipoo_total) = 20
                                        lipoka(1, lipoo_total) = cur_layerr
                                        lipoka(2, lipoo_total) = block_idd
                                        lipodizz(lipoo_total) = -1
                                        lipodixx(lipoo_total) = send_xyz_ix(az1, az2 * -1)
                                        send_xyz_ix(x1, y1 * -1)
                                        lipoo_total += 1
                                    End If
                                End If

                            End If
                        End If

                        ' SOLID branch. The solid becomes one or two kind-33 triangles that carry
                        ' only a colour attribute.
                        If doing_entities_blocks_body_stat = 15 Then
                            qarc_stat = 0
                            For doing_count = 0 To doing_codes_count - 1
                                If doing_codes(0, doing_count) = 60 Then
                                    If Val(doing_codes(1, doing_count)) <> 0 Then
                                        Call clr_flags()
                                        Exit For
                                    End If
                                End If


                                If doing_codes(0, doing_count) = 10 Then
                                    x1 = Val(doing_codes(1, doing_count))
                                    x1 -= block_id_xx_dps
                                    x1_flag = True
                                End If
                                If doing_codes(0, doing_count) = 20 Then
                                    y1 = Val(doing_codes(1, doing_count))
                                    y1 -= block_id_y_dps
                                    y1_flag = True
                                End If

                                If doing_codes(0, doing_count) = 11 Then
                                    x2 = Val(doing_codes(1, doing_count))
                                    x2 -= block_id_xx_dps
                                    x2_flag = True
                                End If
                                If doing_codes(0, doing_count) = 21 Then
                                    y2 = Val(doing_codes(1, doing_count))
                                    y2 -= block_id_y_dps
                                    y2_flag = True
                                End If

                                If doing_codes(0, doing_count) = 12 Then
                                    z1 = Val(doing_codes(1, doing_count))
                                    z1 -= block_id_xx_dps
                                    z1_flag = True
                                End If
                                If doing_codes(0, doing_count) = 22 Then
                                    z2 = Val(doing_codes(1, doing_count))
                                    z2 -= block_id_y_dps
                                    z2_flag = True
                                End If

                                If doing_codes(0, doing_count) = 13 Then
                                    az1 = Val(doing_codes(1, doing_count))
                                    az1 -= block_id_xx_dps
                                    az1_flag = True
                                End If
                                If doing_codes(0, doing_count) = 23 Then
                                    az2 = Val(doing_codes(1, doing_count))
                                    az2 -= block_id_y_dps
                                    az2_flaga = True
                                End If
                            Next
                            If x1_flag = True And x2_flag = True And y1_flag = True Then
                                If y2_flag = True And z1_flag = True Then
                                    If z2_flag = True Then
                                        If az1_flag = True Then
                                            If az2_flaga = True Then
                                                qarc_stat = 1
                                                qq8x = chk_210_220_230_codes()
                                                If qq8x < 0 Then
                                                    solid_extrusion_reject_count += 1
                                                    qarc_stat = 0
                                                End If
                                                ' A positive result from chk_210_220_230_codes
                                                ' mirrors the solid by negating the x of all four
                                                ' corners.
                                                If qq8x > 0 Then
                                                    x1 *= -1
                                                    x2 *= -1
                                                    z1 *= -1
                                                    az1 *= -1
                                                    solid_extrusion_convert_count += 1
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If

                            Call clr_flags()

                            If x1 = x2 And y1 = y2 And z1 = z2 Then qarc_stat = 0
                            If qarc_stat Then
                                ' qarc_stat now means the fourth corner equals the third, which
                                ' stores one triangle (corners 1, 2, 3). Otherwise a second
                                ' triangle (2, 3, 4) is stored as well.
                                If Not (z1 = az1 And z2 = az2) Then qarc_stat = 0
                                If check_entity_processing_permitted(block_idd) = False Then
                                    Call chk_dxf_array("lip", 1000, 1, False)
                                    ' A kind-33 item stores three corner pairs in order. Corners
                                    ' 1, 2 and 3 form the first triangle.
                                    lipoka(0, lipoo_total) = 33
                                    lipoka(1, lipoo_total) = cur_layerr
                                    lipoka(2, lipoo_total) = block_idd
                                    lipodizz(lipoo_total) = -1
                                    lipodixx(lipoo_total) = send_xyz_ix(x1, y1 * -1)
                                    send_xyz_ix(x2, y2 * -1)
                                    send_xyz_ix(z1, z2 * -1)

                                    resource_index = lipod_rz_stak_total
                                    If cur_colour >= 0 Then Call send_rsc_izz(5, cur_colour)
                                    If resource_index <> lipod_rz_stak_total Then
                                        lipodizz(lipoo_total) = resource_index
                                        Call send_rsc_izz(-1, 0)
                                    End If
                                    lipoo_total += 1
                                    ' qarc_stat 0 here means the fourth corner differs from the
                                    ' third, so a second triangle with corners 2, 3 and 4 is added
                                    ' and the two triangles together cover all four corners.
                                    If qarc_stat = 0 Then
                                        Call chk_dxf_array("lip", 1000, 1, False)
                                        lipoka(0, lipoo_total) = 33
                                        lipoka(1, lipoo_total) = cur_layerr
                                        lipoka(2, lipoo_total) = block_idd
                                        lipodizz(lipoo_total) = -1
                                        lipodixx(lipoo_total) = send_xyz_ix(x2, y2 * -1)
                                        send_xyz_ix(z1, z2 * -1)
                                        send_xyz_ix(az1, az2 * -1)
                                        resource_index = lipod_rz_stak_total
                                        If cur_colour >= 0 Then Call send_rsc_izz(5, cur_colour)
                                        If resource_index <> lipod_rz_stak_total Then
                                            lipodizz(lipoo_total) = resource_index
                                            Call send_rsc_izz(-1, 0)
                                        End If
                                        lipoo_total += 1
                                    End If
                                End If

                            End If
                        End If

                        ' ELLIPSE branch. The ellipse is stored as a circle when nearly round and
                        ' nearly full; otherwise it becomes an open kind-29 outline sampled every
                        ' 10 degrees.
                        If doing_entities_blocks_body_stat = 20 Then
                            qarc_stat = 0
                            For doing_count = 0 To doing_codes_count - 1
                                If doing_codes(0, doing_count) = 60 Then
                                    If Val(doing_codes(1, doing_count)) <> 0 Then
                                        Call clr_flags()
                                        Exit For
                                    End If
                                End If


                                If doing_codes(0, doing_count) = 10 Then
                                    x1 = Val(doing_codes(1, doing_count))
                                    x1 -= block_id_xx_dps
                                    x1_flag = True
                                End If
                                If doing_codes(0, doing_count) = 20 Then
                                    y1 = Val(doing_codes(1, doing_count))
                                    y1 -= block_id_y_dps
                                    y1_flag = True
                                End If

                                If doing_codes(0, doing_count) = 30 Then
                                    z1 = Val(doing_codes(1, doing_count))
                                    z1 -= block_id_z_dps
                                    z1_flag = True
                                End If

                                ' The major-axis endpoint (11/21) is a vector relative to the
                                ' centre, so the block base offset is not subtracted from it.
                                If doing_codes(0, doing_count) = 11 Then
                                    x2 = Val(doing_codes(1, doing_count))
                                    x2_flag = True
                                End If
                                If doing_codes(0, doing_count) = 21 Then
                                    y2 = Val(doing_codes(1, doing_count))
                                    y2_flag = True
                                End If

                                ' Code 40 is the ratio of the minor to the major axis.
                                If doing_codes(0, doing_count) = 40 Then
                                    az1 = Val(doing_codes(1, doing_count))
                                    az1_flag = True
                                End If
                                ' Codes 41 and 42 are the start and end parameters in radians; a
                                ' full ellipse runs from 0 to 2 pi.
                                If doing_codes(0, doing_count) = 41 Then
                                    az2 = Val(doing_codes(1, doing_count))
                                    az2_flaga = True
                                End If
                                If doing_codes(0, doing_count) = 42 Then
                                    az3 = Val(doing_codes(1, doing_count))
                                    az3_flag = True
                                End If
                            Next
                            ' The centre with z, the axis vector, the ratio and both parameters
                            ' must all be present.
                            If x1_flag = True And x2_flag = True And y1_flag = True And z1_flag = True Then
                                If y2_flag = True And az1_flag = True Then
                                    If az2_flaga = True Then
                                        If az3_flag = True Then
                                            qarc_stat = 1
                                            qq8x = chk_210_220_230_codes()
                                            ' A negative extrusion result drops the ellipse. A
                                            ' positive one drops it as well, since ellipses are
                                            ' never mirrored here.
                                            If qq8x < 0 Then
                                                ellipse_extrusion_reject_count += 1
                                                qarc_stat = 0
                                            End If
                                            If qq8x > 0 Then
                                                ellipse_extrusion_reject_count += 1
                                                qarc_stat = 0
                                            End If
                                            Call clr_flags()
                                        End If

                                    End If
                                End If
                            End If

                            If qarc_stat Then
                                ' The centre's y is flipped once here. The sample offsets are
                                ' flipped separately at 1061, so both are in the same orientation
                                ' when 1089 adds them.
                                y1 *= -1
                                ' Codes 41/42 are start and end parameters in radians. After this,
                                ' az3 holds the sweep, and both values are turned into degrees
                                ' (0.017453292519943295 is pi/180). A negative result is wrapped
                                ' once: start 4.712 (270°) and end 1.571 (90°) give a sweep of
                                ' -180°, which becomes 180°.
                                az3 -= az2
                                ' Example: start 0 and end 2 pi give a start of 0 degrees and a
                                ' sweep of 360.
                                az2 /= 0.017453292519943295
                                az3 /= 0.017453292519943295

                                If az2 < 0 Then az2 += 360
                                If az3 < 0 Then az3 += 360
                                ' Start and sweep are rounded to whole degrees for the 10-degree
                                ' stepping below.
                                xx1 = CShort(az2)
                                xx2 = CShort(az3)
                                ' rrad24 is the bearing of the major-axis vector from the origin.
                                ' After conversion it is passed to update_array.
                                rrad24 = get_bearingd(0, 0, x2, y2)
                                chord_distance = get_dist_from_just_lengths(x2, y2)
                                ' chord_lengthiz becomes the minor semi-axis (major length times
                                ' ratio 40) and chord_distance the major semi-axis. Both are
                                ' passed to get_xy_dub for every sample.
                                chord_lengthiz = chord_distance * az1
                                ' The ratio is scaled by 1000 and truncated, so 0.995 gives 995. A
                                ' ratio of at least 0.990 with a sweep above 355 degrees is stored
                                ' as a circle of the major-axis length instead of a sampled
                                ' outline.
                                az1 = Int(az1 * 1000)
                                rexturez = False
                                ' Example: a ratio of 0.995 (995) over a 360-degree sweep is
                                ' stored as a circle; the same ratio over 300 degrees is sampled.
                                If az1 >= 990 And az3 > 355 Then
                                    If check_entity_processing_permitted(block_idd) = False Then
                                        Call chk_dxf_array("lip", 1000, 1, False)
                                        lipoka(0, lipoo_total) = 10
                                        lipoka(1, lipoo_total) = cur_layerr
                                        lipoka(2, lipoo_total) = block_idd

                                        ' The circle header is (radius, 0) followed by the centre,
                                        ' the same layout the CIRCLE branch writes.
                                        lipodixx(lipoo_total) = send_xyz_ix(get_dist_from_just_lengths(x2, y2), 0)
                                        send_xyz_ix(x1, y1)

                                        lipodizz(lipoo_total) = -1
                                        resource_index = lipod_rz_stak_total
                                        If cur_colour >= 0 Then Call send_rsc_izz(5, cur_colour)
                                        If cur_linetype_codEe >= 0 Then Call send_rsc_izz(7, cur_linetype_codEe)
                                        If resource_index <> lipod_rz_stak_total Then
                                            lipodizz(lipoo_total) = resource_index
                                            Call send_rsc_izz(-1, 0)
                                        End If
                                        lipoo_total += 1
                                    End If
                                    ' rexturez is set even when the permission test refused the
                                    ' circle, so a refused near-circular ellipse gives no outline
                                    ' either.
                                    rexturez = True

                                End If
                                If rexturez = False Then

                                    ' The 360-slot sample table is cleared to -1 first. A full
                                    ' sweep writes at most 37 samples.
                                    CHK_ROUTINES_arrayy("xya_redim", 359, -1, True)
                                    For io = 0 To 359
                                        xya_plot_array(0, io) = -1
                                        xya_plot_array(1, io) = -1
                                    Next
                                    ' jj counts the samples written to xya_plot_array.
                                    jj = 0
                                    ' xt1 is the current angle in degrees and xt2 the part of the
                                    ' sweep still to cover.
                                    xt1 = xx1
                                    xt2 = xx2
                                    ' Samples every 10 degrees from the start angle, with xt2
                                    ' holding the sweep still to cover. If xt2 drops below zero by
                                    ' less than 10, one extra sample is added at exactly start +
                                    ' sweep. If it lands on exactly -10, the previous sample
                                    ' already was the end. A sweep of 25 gives samples at 0, 10,
                                    ' 20 and 25 degrees past the start; a sweep of 20 gives 0, 10
                                    ' and 20.
                                    For io = xx1 To (xx1 + 359)
                                        ' Computes 360 - a + 90, wrapped, so 0 becomes 90, 90
                                        ' becomes 0 and 180 becomes 270. The angle is mirrored and
                                        ' turned by 90 degrees before get_xy_dub.
                                        p5 = 360 - xt1 + 90
                                        If p5 >= 360 Then p5 -= 360
                                        ' get_xy_dub receives the converted angle and the minor
                                        ' and major semi-axes, each twice. The sample is then read
                                        ' from pixel_x and pixel_y as an offset from the centre.
                                        get_xy_dub(p5, chord_lengthiz, chord_lengthiz, chord_distance, chord_distance)
                                        xya_plot_array(0, jj) = pixel_x
                                        ' The sample's y is negated to match the negated centre y
                                        ' it will be added to.
                                        xya_plot_array(1, jj) = pixel_y * -1
                                        jj += 1
                                        xt2 -= 10
                                        xt1 += 10

                                        If xt2 < 0 Then
                                            ' Example: a sweep of 0 writes one sample, xt2 drops
                                            ' to -10 and the loop exits. With jj at 1, nothing is
                                            ' stored.
                                            If xt2 <= -10 Then Exit For
                                            ' The extra point is computed at the exact end angle,
                                            ' not at the next 10-degree step.
                                            xt1 = xx1 + xx2
                                            p5 = 360 - xt1 + 90
                                            If p5 >= 360 Then p5 -= 360
                                            get_xy_dub(p5, chord_lengthiz, chord_lengthiz, chord_distance, chord_distance)
                                            xya_plot_array(0, jj) = pixel_x
                                            xya_plot_array(1, jj) = pixel_y * -1
                                            jj += 1
                                            Exit For
                                        End If

                                    Next
                                    ' The major axis bearing goes through the same conversion and
                                    ' is wrapped into 0..360 before update_array. pixel_x only
                                    ' carries the value here, since the last sample has already
                                    ' been copied.
                                    pixel_x = 360 - rrad24 + 90
                                    If pixel_x < 0 Then pixel_x += 360
                                    If pixel_x >= 360 Then pixel_x -= 360

                                    ' The extra parentheses pass a copy of pixel_x, so
                                    ' update_array cannot change pixel_x even through a ByRef
                                    ' parameter.
                                    update_array((pixel_x))

                                    ' Fewer than two samples, as with a zero sweep, store nothing.
                                    If jj > 1 Then
                                        line_op_count = 0
                                        ' The header slot is taken before the points are appended
                                        ' because the point count is not known yet. 1097 writes
                                        ' the count back into that slot once all samples are sent.
                                        lipodixx(lipoo_total) = send_xyz_ix(0, 0)
                                        For xyp = 0 To jj - 1
                                            ' Samples are offsets from the centre and are moved
                                            ' onto it as they are stored.
                                            send_xyz_ix(x1 + xya_plot_array(0, xyp), y1 + xya_plot_array(1, xyp))
                                            line_op_count += 1
                                        Next
                                        Call chk_dxf_array("lip", 1000, 1, False)
                                        lipoka(0, lipoo_total) = 29
                                        lipoka(1, lipoo_total) = cur_layerr
                                        lipoka(2, lipoo_total) = block_idd

                                        ' The flag is 0, so the outline is stored open even for a
                                        ' full 360-degree sweep.
                                        lipod_xy_stak(0, lipodixx(lipoo_total)) = line_op_count
                                        lipod_xy_stak(1, lipodixx(lipoo_total)) = 0
                                        lipodizz(lipoo_total) = -1
                                        resource_index = lipod_rz_stak_total
                                        If cur_colour >= 0 Then Call send_rsc_izz(5, cur_colour)
                                        If cur_linetype_codEe >= 0 Then Call send_rsc_izz(7, cur_linetype_codEe)
                                        If resource_index <> lipod_rz_stak_total Then
                                            lipodizz(lipoo_total) = resource_index
                                            Call send_rsc_izz(-1, 0)
                                        End If
                                        lipoo_total += 1
                                    End If

                                End If
                            End If
                        End If

                        ' ATTRIB branch. The attribute becomes a kind-63 text item.
                        If doing_entities_blocks_body_stat = 42 Then
                            qk = False
                            For doing_count = 0 To doing_codes_count - 1
                                If doing_codes(0, doing_count) = 60 Then
                                    If Val(doing_codes(1, doing_count)) <> 0 Then
                                        Call clr_flags()
                                        Exit For
                                    End If
                                End If


                                If doing_codes(0, doing_count) = 10 Then
                                    x1 = Val(doing_codes(1, doing_count))
                                    x1 -= block_id_xx_dps
                                    x1_flag = True
                                End If
                                If doing_codes(0, doing_count) = 20 Then
                                    y1 = Val(doing_codes(1, doing_count))
                                    y1 -= block_id_y_dps
                                    y1_flag = True
                                End If
                                If doing_codes(0, doing_count) = 30 Then
                                    z1 = Val(doing_codes(1, doing_count))
                                    z1 -= block_id_z_dps
                                    z1_flag = True
                                End If

                                If doing_codes(0, doing_count) = 40 Then
                                    ' Code 40 is the height, 50 the rotation in degrees and 70 the
                                    ' attribute flags. Codes 11/21 are taken as a direction vector
                                    ' from the origin.
                                    x2 = Val(doing_codes(1, doing_count))
                                    x2_flag = True
                                End If
                                If doing_codes(0, doing_count) = 50 Then
                                    y2 = Val(doing_codes(1, doing_count))
                                    y2_flag = True
                                End If
                                If doing_codes(0, doing_count) = 70 Then
                                    z2 = Val(doing_codes(1, doing_count))
                                    z2_flag = True
                                End If
                                If doing_codes(0, doing_count) = 11 Then
                                    x3 = Val(doing_codes(1, doing_count))
                                    x3_flag = True
                                End If
                                If doing_codes(0, doing_count) = 21 Then
                                    y3 = Val(doing_codes(1, doing_count))
                                    y3_flag = True
                                End If
                                If doing_codes(0, doing_count) = 1 Then
                                    ' A blank text value stops the scan and leaves the text flag
                                    ' unset, so the record is dropped.
                                    If Trim(doing_codes(1, doing_count)) = "" Then Exit For
                                    ' A later code 1 replaces an earlier one, so the last
                                    ' non-blank value read wins.
                                    x1_textflag = True
                                    x1_text = Trim(doing_codes(1, doing_count))

                                End If

                            Next
                            ' Without an explicit rotation (50), the angle is derived from the
                            ' direction vector in 11/21 and wrapped into 0..360.
                            If y2_flag = False Then
                                If x3_flag = True And y3_flag = True Then
                                    ' The angle becomes 450 minus the bearing, wrapped once: a
                                    ' bearing of 0 gives 90, 180 gives 270, and 90 gives exactly
                                    ' 360, which is kept as is.
                                    y2 = get_bearingd(0, 0, x3, y3)
                                    y2 -= 90
                                    y2 = 360 - y2
                                    If y2 < 0 Then y2 += 360
                                    If y2 > 360 Then y2 -= 360
                                    y2_flag = True
                                End If
                            End If
                            ' Text is stored only with x, y and z of the position, a height and a
                            ' non-empty string.
                            If x1_flag = True And x1_textflag = True And z1_flag = True Then
                                ' A rotation is not required; it defaults to 0 when the item is
                                ' written.
                                If x2_flag = True And y1_flag = True Then qk = True

                            End If
                            If qk = False Then
                                Call clr_flags()
                            Else
                                If check_entity_processing_permitted(block_idd) = False Then
                                    ' strip_mtext is applied to plain text too. Every "^" is then
                                    ' replaced with the two characters "/\".
                                    x1_text = Trim(strip_mtext(x1_text))
                                    x1_text = replace_char_with_string(x1_text, "^", "/\")
                                    If z2_flag Then
                                        ' Attribute flag bit 1 marks an invisible attribute.
                                        ' Clearing the text makes 1193 skip it.
                                        If z2 And 1 Then x1_text = ""
                                    End If

                                    If x1_text <> "" Then
                                        Call chk_dxf_array("lip", 1000, 1, False)
                                        lipoka(0, lipoo_total) = 63
                                        lipoka(1, lipoo_total) = cur_layerr
                                        lipoka(2, lipoo_total) = block_idd


                                        ' Identical strings share one entry in lipod_texti, found
                                        ' by a linear scan. xx2 becomes the table index stored
                                        ' with the item.
                                        xx2 = -1
                                        ' The search is linear, so import time grows with the
                                        ' number of distinct strings times the number of text
                                        ' items.
                                        If lipoo_text_total <> 0 Then
                                            For j = 0 To lipoo_text_total - 1
                                                If lipod_texti(j) = x1_text Then
                                                    xx2 = j
                                                    Exit For
                                                End If
                                            Next
                                        End If
                                        If xx2 < 0 Then
                                            ' CHK_FM_arrayyy is called before the new string is
                                            ' written at index lipoo_text_total.
                                            CHK_FM_arrayyy("lipodk_text", 50, 1, False)
                                            lipod_texti(lipoo_text_total) = x1_text
                                            xx2 = lipoo_text_total
                                            lipoo_text_total += 1
                                        End If
                                        ' y2_flag can only still be false when neither code 50 nor
                                        ' a complete 11/21 pair was present.
                                        If y2_flag = False Then y2 = 0

                                        lipodizz(lipoo_total) = -1
                                        resource_index = lipod_rz_stak_total
                                        If cur_colour >= 0 Then Call send_rsc_izz(5, cur_colour)
                                        If resource_index <> lipod_rz_stak_total Then
                                            lipodizz(lipoo_total) = resource_index
                                            Call send_rsc_izz(-1, 0)
                                        End If
                                        ' Text item layout is (height, rotation), then (text table
                                        ' index, 0), then (x, -y).
                                        lipodixx(lipoo_total) = send_xyz_ix(x2, y2)
                                        ' The second value of the text-index pair is always 0.
                                        send_xyz_ix(xx2, 0)
                                        send_xyz_ix(x1, y1 * -1)

                                        lipoo_total += 1
                                    End If
                                End If

                            End If
                            Call clr_flags()
                        End If

                        ' TEXT branch. It has the same checks and layout as ATTRIB, but no flags
                        ' are read, so no TEXT is hidden.
                        If doing_entities_blocks_body_stat = 40 Then
                            qk = False
                            For doing_count = 0 To doing_codes_count - 1
                                If doing_codes(0, doing_count) = 60 Then
                                    If Val(doing_codes(1, doing_count)) <> 0 Then
                                        Call clr_flags()
                                        Exit For
                                    End If
                                End If

                                If doing_codes(0, doing_count) = 10 Then
                                    x1 = Val(doing_codes(1, doing_count))
                                    x1 -= block_id_xx_dps
                                    x1_flag = True
                                End If
                                If doing_codes(0, doing_count) = 20 Then
                                    y1 = Val(doing_codes(1, doing_count))
                                    y1 -= block_id_y_dps
                                    y1_flag = True
                                End If
                                If doing_codes(0, doing_count) = 30 Then
                                    z1 = Val(doing_codes(1, doing_count))
                                    z1 -= block_id_z_dps
                                    z1_flag = True
                                End If
                                If doing_codes(0, doing_count) = 40 Then
                                    x2 = Val(doing_codes(1, doing_count))
                                    x2_flag = True
                                End If
                                If doing_codes(0, doing_count) = 50 Then
                                    y2 = Val(doing_codes(1, doing_count))
                                    y2_flag = True
                                End If
                                If doing_codes(0, doing_count) = 11 Then
                                    x3 = Val(doing_codes(1, doing_count))
                                    x3_flag = True
                                End If
                                If doing_codes(0, doing_count) = 21 Then
                                    y3 = Val(doing_codes(1, doing_count))
                                    y3_flag = True
                                End If

                                If doing_codes(0, doing_count) = 1 Then
                                    ' A blank value stops the scan, so coordinates after it are
                                    ' not read and the record may then fail the completeness test.
                                    If Trim(doing_codes(1, doing_count)) = "" Then Exit For
                                    x1_textflag = True
                                    x1_text = Trim(doing_codes(1, doing_count))

                                End If
                            Next

                            If x1_flag = True And x1_textflag = True And z1_flag = True Then
                                If x2_flag = True And y1_flag = True Then qk = True

                            End If
                            If qk = False Then
                                Call clr_flags()
                            Else

                                If check_entity_processing_permitted(block_idd) = False Then

                                    x1_text = Trim(strip_mtext(x1_text))
                                    x1_text = replace_char_with_string(x1_text, "^", "/\")

                                    If x1_text <> "" Then
                                        Call chk_dxf_array("lip", 1000, 1, False)
                                        lipoka(0, lipoo_total) = 63
                                        lipoka(1, lipoo_total) = cur_layerr
                                        lipoka(2, lipoo_total) = block_idd


                                        xx2 = -1
                                        If lipoo_text_total <> 0 Then
                                            For j = 0 To lipoo_text_total - 1
                                                If lipod_texti(j) = x1_text Then
                                                    xx2 = j
                                                    Exit For
                                                End If
                                            Next
                                        End If
                                        If xx2 < 0 Then
                                            CHK_FM_arrayyy("lipodk_text", 50, 1, False)
                                            lipod_texti(lipoo_text_total) = x1_text
                                            xx2 = lipoo_text_total
                                            lipoo_text_total += 1
                                        End If
                                        If y2_flag = False Then y2 = 0

                                        lipodizz(lipoo_total) = -1
                                        resource_index = lipod_rz_stak_total
                                        If cur_colour >= 0 Then Call send_rsc_izz(5, cur_colour)
                                        If resource_index <> lipod_rz_stak_total Then
                                            lipodizz(lipoo_total) = resource_index
                                            Call send_rsc_izz(-1, 0)
                                        End If


                                        lipodixx(lipoo_total) = send_xyz_ix(x2, y2)
                                        send_xyz_ix(xx2, 0)
                                        send_xyz_ix(x1, y1 * -1)

                                        lipoo_total += 1
                                    End If
                                End If
                            End If
                            Call clr_flags()
                        End If

                        ' MTEXT branch. The text chunks are joined, and unrotated text is shifted
                        ' by its attachment point.
                        If doing_entities_blocks_body_stat = 41 Then
                            qk = 0
                            For doing_count = 0 To doing_codes_count - 1
                                If doing_codes(0, doing_count) = 60 Then
                                    If Val(doing_codes(1, doing_count)) <> 0 Then
                                        Call clr_flags()
                                        Exit For
                                    End If
                                End If
                                ' Code 101 starts embedded object data after the text pairs.
                                ' Scanning stops there so those codes are not read as position or
                                ' text.
                                If doing_codes(0, doing_count) = 101 Then
                                    Exit For
                                End If

                                If doing_codes(0, doing_count) = 10 Then
                                    x1 = Val(doing_codes(1, doing_count))
                                    x1 -= block_id_xx_dps
                                    x1_flag = True
                                End If
                                If doing_codes(0, doing_count) = 20 Then
                                    y1 = Val(doing_codes(1, doing_count))
                                    y1 -= block_id_y_dps
                                    y1_flag = True
                                End If
                                If doing_codes(0, doing_count) = 30 Then
                                    z1 = Val(doing_codes(1, doing_count))
                                    z1 -= block_id_z_dps
                                    z1_flag = True
                                End If
                                If doing_codes(0, doing_count) = 40 Then
                                    x2 = Val(doing_codes(1, doing_count))
                                    x2_flag = True
                                End If
                                If doing_codes(0, doing_count) = 50 Then
                                    y2 = Val(doing_codes(1, doing_count))
                                    y2_flag = True
                                End If
                                If doing_codes(0, doing_count) = 71 Then
                                    z2 = Val(doing_codes(1, doing_count))
                                    z2_flag = True
                                End If
                                If doing_codes(0, doing_count) = 11 Then
                                    x3 = Val(doing_codes(1, doing_count))
                                    x3_flag = True
                                End If
                                If doing_codes(0, doing_count) = 21 Then
                                    y3 = Val(doing_codes(1, doing_count))
                                    y3_flag = True
                                End If

                                ' MTEXT text may arrive as chunks in code 3 followed by the last
                                ' chunk in code 1, and they are joined in file order. A blank
                                ' chunk stops the scan.
                                If doing_codes(0, doing_count) = 3 Then
                                    If Trim(doing_codes(1, doing_count)) = "" Then Exit For
                                    x1_textflag = True
                                    ' Chunks are joined untrimmed, so spaces at chunk edges
                                    ' survive. Only the joined text is trimmed, after strip_mtext.
                                    x1_text = x1_text & doing_codes(1, doing_count)
                                End If

                                If doing_codes(0, doing_count) = 1 Then
                                    ' A blank final chunk also stops the scan; the chunks joined
                                    ' before it are still used.
                                    If Trim(doing_codes(1, doing_count)) = "" Then Exit For
                                    x1_textflag = True
                                    x1_text = x1_text & doing_codes(1, doing_count)
                                End If
                            Next
                            ' The rotation comes from the direction vector by the same formula as
                            ' in ATTRIB.
                            If y2_flag = False Then
                                If x3_flag = True And y3_flag = True Then
                                    y2 = get_bearingd(0, 0, x3, y3)
                                    y2 -= 90
                                    y2 = 360 - y2
                                    If y2 < 0 Then y2 += 360
                                    If y2 > 360 Then y2 -= 360
                                    y2_flag = True
                                End If
                            End If
                            If x1_flag = True And x1_textflag = True And z1_flag = True Then
                                If x2_flag = True And y1_flag = True Then qk = True

                            End If
                            If qk = False Then
                                Call clr_flags()
                            Else
                                If check_entity_processing_permitted(block_idd) = False Then
                                    x1_text = Trim(strip_mtext(x1_text))
                                    x1_text = replace_char_with_string(x1_text, "^", "/\")


                                    If x1_text <> "" Then
                                        Call chk_dxf_array("lip", 1000, 1, False)
                                        lipoka(0, lipoo_total) = 63
                                        lipoka(1, lipoo_total) = cur_layerr
                                        lipoka(2, lipoo_total) = block_idd


                                        xx2 = -1
                                        If lipoo_text_total <> 0 Then
                                            For j = 0 To lipoo_text_total - 1
                                                If lipod_texti(j) = x1_text Then
                                                    xx2 = j
                                                    Exit For
                                                End If
                                            Next
                                        End If
                                        If xx2 < 0 Then
                                            CHK_FM_arrayyy("lipodk_text", 50, 1, False)
                                            lipod_texti(lipoo_text_total) = x1_text
                                            xx2 = lipoo_text_total
                                            lipoo_text_total += 1
                                        End If
                                        If y2_flag = False Then y2 = 0

                                        lipodizz(lipoo_total) = -1
                                        resource_index = lipod_rz_stak_total
                                        If cur_colour >= 0 Then Call send_rsc_izz(5, cur_colour)
                                        If resource_index <> lipod_rz_stak_total Then
                                            lipodizz(lipoo_total) = resource_index
                                            Call send_rsc_izz(-1, 0)
                                        End If

                                        ' The attachment point (71) is applied only when the
                                        ' rotation is 0. Rows 1-3 lower y by the full height and
                                        ' 4-6 by half of it. Columns 2/5/8 move x left by half the
                                        ' estimated width and 3/6/9 by the full width.
                                        If y2 = 0 Then
                                            If z2 = 1 Or z2 = 2 Or z2 = 3 Then
                                                y1 -= x2
                                            End If
                                            If z2 = 4 Or z2 = 5 Or z2 = 6 Then
                                                y1 -= (x2 / 2)
                                            End If

                                            ' Width is estimated as characters times height times
                                            ' 0.55. Ten characters at height 2 give 11, so a
                                            ' middle-centre text (71 = 5) moves 5.5 left and 1
                                            ' down.
                                            sx1 = Len(x1_text) * (x2) * 0.55

                                            If z2 = 2 Or z2 = 5 Or z2 = 8 Then
                                                x1 -= (sx1 / 2)
                                            End If
                                            If z2 = 3 Or z2 = 6 Or z2 = 9 Then
                                                x1 -= (sx1)
                                            End If
                                        End If

                                        lipodixx(lipoo_total) = send_xyz_ix(x2, y2)
                                        send_xyz_ix(xx2, 0)
                                        send_xyz_ix(x1, y1 * -1)

                                        lipoo_total += 1
                                    End If

                                End If

                            End If

                            Call clr_flags()
                        End If

                        ' HATCH branch. Only circular hatches are kept, stored as filled kind-15
                        ' items.
                        If doing_entities_blocks_body_stat = 77 Then
                            qk = 0
                            For doing_count = 0 To doing_codes_count - 1
                                If doing_codes(0, doing_count) = 60 Then
                                    If Val(doing_codes(1, doing_count)) <> 0 Then
                                        Call clr_flags()
                                        Exit For
                                    End If
                                End If
                                If doing_codes(0, doing_count) = 10 Then
                                    x1 = Val(doing_codes(1, doing_count))
                                    x1 -= block_id_xx_dps
                                    x1_flag = True
                                End If
                                If doing_codes(0, doing_count) = 20 Then
                                    y1 = Val(doing_codes(1, doing_count))
                                    y1 -= block_id_y_dps
                                    y1_flag = True
                                End If

                                ' The flags set by codes 93, 72 and 40 stay set across later
                                ' pairs. They are cleared only when a circle is stored or when a
                                ' point lands on 0,0.
                                If doing_codes(0, doing_count) = 93 Then
                                    If Val(doing_codes(1, doing_count)) = 1 Then
                                        ' A hatch is kept only when a boundary with one edge (93 =
                                        ' 1) of circular-arc type (72 = 2) is found. It is stored
                                        ' as kind 15 with the arc's radius (40) and inner radius
                                        ' 0.
                                        y2_flag = True
                                    End If
                                End If
                                If doing_codes(0, doing_count) = 72 Then
                                    If Val(doing_codes(1, doing_count)) = 2 Then
                                        x3_flag = True
                                    End If
                                End If
                                ' Every code 40 overwrites x2, so whichever value is present when
                                ' all conditions first hold becomes the radius.
                                If doing_codes(0, doing_count) = 40 Then
                                    x2 = Val(doing_codes(1, doing_count))
                                    x2_flag = True
                                End If
                                If x1_flag = True And y1_flag = True Then
                                    ' The first 10/20 pair of a hatch is its elevation point,
                                    ' normally 0,0. Any point that lands on 0,0 after the block
                                    ' offset is discarded, so it cannot become the circle centre.
                                    If x1 = 0 And y1 = 0 Then
                                        Call clr_flags()

                                    End If
                                End If

                                If x1_flag = True Then
                                    If y1_flag = True Then
                                        If x2_flag = True Then
                                            If y2_flag = True Then
                                                If x3_flag = True Then

                                                    If check_entity_processing_permitted(block_idd) = False Then
                                                        Call chk_dxf_array("lip", 1000, 1, False)
                                                        lipoka(0, lipoo_total) = 15
                                                        lipoka(1, lipoo_total) = cur_layerr
                                                        lipoka(2, lipoo_total) = block_idd
                                                        z2 = 0

                                                        ' The layout matches the ring item: (radius, inner
                                                        ' radius 0) then the centre.
                                                        lipodixx(lipoo_total) = send_xyz_ix(x2, z2)
                                                        send_xyz_ix(x1, y1 * -1)
                                                        lipodizz(lipoo_total) = -1
                                                        resource_index = lipod_rz_stak_total
                                                        If cur_colour >= 0 Then Call send_rsc_izz(5, cur_colour)

                                                        If resource_index <> lipod_rz_stak_total Then
                                                            lipodizz(lipoo_total) = resource_index
                                                            Call send_rsc_izz(-1, 0)
                                                        End If
                                                        lipoo_total += 1
                                                    End If
                                                    ' Flags are cleared after each stored circle, so one
                                                    ' hatch can give more than one circle if more
                                                    ' qualifying edges follow.
                                                    Call clr_flags()
                                                End If
                                            End If
                                        End If
                                    End If
                                End If

                            Next
                            Call clr_flags()

                        End If
                        ' CIRCLE branch. The circle becomes a kind-10 item.
                        If doing_entities_blocks_body_stat = 2 Then
                            qarc_stat = 0
                            For doing_count = 0 To doing_codes_count - 1
                                If doing_codes(0, doing_count) = 60 Then
                                    If Val(doing_codes(1, doing_count)) <> 0 Then
                                        Call clr_flags()
                                        Exit For
                                    End If
                                End If
                                If doing_codes(0, doing_count) = 10 Then
                                    x1 = Val(doing_codes(1, doing_count))
                                    x1 -= block_id_xx_dps
                                    x1_flag = True
                                End If
                                If doing_codes(0, doing_count) = 20 Then
                                    y1 = Val(doing_codes(1, doing_count))
                                    y1 -= block_id_y_dps
                                    y1_flag = True
                                End If
                                If doing_codes(0, doing_count) = 30 Then
                                    z1 = Val(doing_codes(1, doing_count))
                                    z1 -= block_id_z_dps
                                    z1_flag = True
                                End If
                                If doing_codes(0, doing_count) = 40 Then
                                    x2 = Val(doing_codes(1, doing_count))
                                    x2_flag = True
                                End If
                                ' The scan stops once centre x, y, z and the radius are present.
                                If x1_flag = True And x2_flag = True Then
                                    If z1_flag = True Then
                                        If y1_flag = True Then
                                            qarc_stat = True
                                            Exit For
                                        End If
                                    End If
                                End If
                            Next
                            ' A zero radius drops the circle.
                            If x2 = 0 Then qarc_stat = 0

                            Call clr_flags()
                            If qarc_stat Then
                                If check_entity_processing_permitted(block_idd) = False Then
                                    Call chk_dxf_array("lip", 1000, 1, False)
                                    lipoka(0, lipoo_total) = 10
                                    lipoka(1, lipoo_total) = cur_layerr
                                    lipoka(2, lipoo_total) = block_idd
                                    ' Circle layout is (radius, 0) then the centre; a nonzero z
                                    ' goes into the attributes.
                                    lipodixx(lipoo_total) = send_xyz_ix(x2, 0)
                                    send_xyz_ix(x1, y1 * -1)
                                    lipodizz(lipoo_total) = -1

                                    resource_index = lipod_rz_stak_total
                                    If z1 <> 0 Then Call send_rsc_izz(0, z1)
                                    If cur_colour >= 0 Then Call send_rsc_izz(5, cur_colour)
                                    If cur_linetype_codEe >= 0 Then Call send_rsc_izz(7, cur_linetype_codEe)
                                    If resource_index <> lipod_rz_stak_total Then
                                        lipodizz(lipoo_total) = resource_index
                                        Call send_rsc_izz(-1, 0)
                                    End If
                                    lipoo_total += 1
                                End If
                            End If

                        End If

                        ' A layer record is kept only when both its name (2) and flags (70) were
                        ' buffered.
                        If doing_entities_blocks_body_stat = 7 Then
                            ' Once both name and flags are found, the rest of the record is
                            ' ignored.
                            For doing_count = 0 To doing_codes_count - 1
                                If doing_codes(0, doing_count) = 70 Then
                                    x1 = Val(doing_codes(1, doing_count))
                                    x1_flag = True
                                End If
                                If doing_codes(0, doing_count) = 2 Then
                                    xti = doing_codes(1, doing_count)
                                    xti_flag = True
                                End If
                                If x1_flag = True And xti_flag = True Then
                                    qarc_stat = True
                                    Exit For
                                End If
                            Next
                            Call clr_flags()
                            If qarc_stat Then
                                ' CHK_FM_arrayyy is called before slot total_nlayers of the layer
                                ' arrays is written.
                                CHK_FM_arrayyy("dxf_layers", 5, 1, False)
                                nlayers_stata(total_nlayers) = True
                                If cur_colour < 0 Then nlayers_stata(total_nlayers) = False
                                ' Layer flag bit 1 marks a frozen layer. Frozen layers, and layers
                                ' with a negative colour, are recorded as off. That includes
                                ' colour 0, which 2125 turns into -1.
                                If (CLng(x1) And 1) <> 0 Then
                                    nlayers_stata(total_nlayers) = False
                                End If
                                ' Names are stored upper-case, and code 8 lookups at 2112 compare
                                ' the upper-cased value, so matching ignores case. A record whose
                                ' layer is not yet in the table is skipped through
                                ' primary_load_maps_stat.
                                nlayers(total_nlayers) = xti.ToUpper
                                ' Colour and linetype come from the running state filled by codes
                                ' 62 and 6 while this record was read, not from the buffer.
                                nlayers_cadcol(total_nlayers) = cur_colour
                                ' get_col_from_cad gives the program colour for the layer's CAD
                                ' colour. A missing colour stays -1 in nlayers_cadcol.
                                nlayers_prgcol(total_nlayers) = get_col_from_cad(cur_colour)
                                nlayers_ltn(total_nlayers) = cur_linetype_codEe
                                ' A layer without a recognised linetype is stored with linetype 0,
                                ' the number also used for CONTINUOUS.
                                If nlayers_ltn(total_nlayers) < 0 Then nlayers_ltn(total_nlayers) = 0
                                total_nlayers += 1


                            End If
                        End If

                        ' INSERT branch. The insert becomes a kind-5 item holding block id,
                        ' rotation, scales and position, and is expanded after reading.
                        If doing_entities_blocks_body_stat = 25 Then
                            qarc_stat = 0
                            For doing_count = 0 To doing_codes_count - 1
                                If doing_codes(0, doing_count) = 10 Then
                                    x1 = Val(doing_codes(1, doing_count))
                                    x1 -= block_id_xx_dps
                                    x1_flag = True
                                End If
                                If doing_codes(0, doing_count) = 20 Then
                                    y1 = Val(doing_codes(1, doing_count))
                                    y1 -= block_id_y_dps
                                    y1_flag = True
                                End If
                                If doing_codes(0, doing_count) = 30 Then
                                    z1 = Val(doing_codes(1, doing_count))
                                    z1 -= block_id_z_dps
                                    z1_flag = True
                                End If
                                ' Code 41 is the x scale, 42 the y scale, 43 the z scale, 50 the
                                ' rotation in degrees and 2 the block name.
                                If doing_codes(0, doing_count) = 41 Then
                                    x2 = Val(doing_codes(1, doing_count))
                                    x2_flag = True
                                End If
                                If doing_codes(0, doing_count) = 50 Then
                                    az1 = Val(doing_codes(1, doing_count))
                                    az1_flag = True
                                End If
                                If doing_codes(0, doing_count) = 42 Then
                                    y2 = Val(doing_codes(1, doing_count))
                                    y2_flag = True
                                End If
                                If doing_codes(0, doing_count) = 43 Then
                                    z2 = Val(doing_codes(1, doing_count))
                                    z2_flag = True
                                End If
                                If doing_codes(0, doing_count) = 2 Then
                                    bti = doing_codes(1, doing_count).ToUpper
                                    bt_flag = True
                                End If

                            Next
                            If x1_flag = True Then
                                If y1_flag = True Then
                                    ' Position with z and a block name are required; scales and
                                    ' rotation are optional.
                                    If z1_flag = True And bt_flag = True Then qarc_stat = True
                                End If
                            End If

                            If qarc_stat Then
                                If az3_flag Then
                                    Call clr_flags()
                                ElseIf ent_blk_id_count <> 0 Then
                                    ' Only blocks whose BLOCK header came earlier can match,
                                    ' compared on the upper-cased name. An INSERT inside a block
                                    ' that names a block defined later in BLOCKS is dropped.
                                    For xxi = 0 To ent_blk_id_count - 1
                                        ' Both names are upper-cased, and the first match is used.
                                        If bti = ent_blk_id(xxi) Then
                                            ' A refused insert leaves the loop without writing
                                            ' anything.
                                            If check_entity_processing_permitted(block_idd) Then Exit For
                                            Call chk_dxf_array("lip", 1000, 1, False)
                                            lipoka(0, lipoo_total) = 5
                                            lipoka(1, lipoo_total) = cur_layerr
                                            lipoka(2, lipoo_total) = block_idd

                                            ' Missing x and y scales default to 1 and a missing
                                            ' rotation to 0.
                                            If x2_flag = False Then x2 = 1
                                            If y2_flag = False Then y2 = 1
                                            ' The z scale gets a default but is not stored in the
                                            ' item.
                                            If z2_flag = False Then z2 = 1
                                            If az1_flag = False Then az1 = 0

                                            lipodizz(lipoo_total) = -1

                                            resource_index = lipod_rz_stak_total
                                            If z1 <> 0 Then Call send_rsc_izz(0, z1)
                                            If cur_colour >= 0 Then Call send_rsc_izz(5, cur_colour)

                                            If resource_index <> lipod_rz_stak_total Then
                                                lipodizz(lipoo_total) = resource_index
                                                Call send_rsc_izz(-1, 0)
                                            End If
                                            ' Insert item layout is (block index, rotation), then
                                            ' (x scale, y scale), then (x, -y). 2318-2323 read it
                                            ' back in this order.
                                            lipodixx(lipoo_total) = send_xyz_ix(xxi, az1)

                                            send_xyz_ix(x2, y2)
                                            send_xyz_ix(x1, y1 * -1)

                                            lipoo_total += 1
                                            Exit For
                                        End If
                                    Next
                                End If
                            End If
                            Call clr_flags()
                        End If

                        ' BLOCK branch. The header is accepted or rejected, and an accepted header
                        ' sets the base offset.
                        If doing_entities_blocks_body_stat = 9 Then
                            qarc_stat = 0
                            For doing_count = 0 To doing_codes_count - 1
                                If doing_codes(0, doing_count) = 2 Then
                                    bti = doing_codes(1, doing_count).ToUpper
                                    bt_flag = True
                                End If
                                If doing_codes(0, doing_count) = 10 Then
                                    ' The base point is read without an offset, since the offsets
                                    ' were reset when the BLOCK record began.
                                    x1 = Val(doing_codes(1, doing_count))
                                    x1_flag = True
                                End If
                                If doing_codes(0, doing_count) = 20 Then
                                    y1 = Val(doing_codes(1, doing_count))
                                    y1_flag = True
                                End If
                                If doing_codes(0, doing_count) = 30 Then
                                    z1 = Val(doing_codes(1, doing_count))
                                    z1_flag = True
                                End If
                                If doing_codes(0, doing_count) = 70 Then
                                    z2 = Val(doing_codes(1, doing_count))
                                    z2_flag = True
                                End If
                                ' The scan stops once the name and base point are found, so flags
                                ' are only checked when code 70 came before that point.
                                If x1_flag = True And y1_flag = True And z1_flag = True Then
                                    If bt_flag = True Then
                                        qarc_stat = True
                                        Exit For
                                    End If
                                End If
                            Next

                            If qarc_stat Then
                                If z2_flag Then
                                    ' i32 takes the flags so that they can be masked as an
                                    ' integer.
                                    i32 = z2
                                    If i32 <> 0 Then
                                        ' Any flag bit from 8 upward (mask 248) rejects the block;
                                        ' flags 1, 2 and 4 alone keep it.
                                        i32 = i32 And 248
                                        If i32 <> 0 Then qarc_stat = 0
                                    End If
                                End If

                                ' Layout blocks are skipped: an exact *MODEL_SPACE name, and any
                                ' name starting with *PAPER_SPACE, such as *PAPER_SPACE0.
                                If bti = "" Then qarc_stat = 0
                                ' Names shorter than 12 characters cannot be these layout names
                                ' and skip both tests.
                                If Len(bti) >= 12 Then
                                    If bti.ToUpper = "*Model_Space".ToUpper Then
                                        qarc_stat = 0

                                    End If
                                    If Mid(bti, 1, 12).ToUpper = "*Paper_Space".ToUpper Then
                                        qarc_stat = 0

                                    End If
                                End If
                            End If


                            Call clr_flags()
                            If qarc_stat Then
                                ' The block base point becomes the offset subtracted from every
                                ' coordinate inside the block, so contents are stored relative to
                                ' the base. It is zeroed again at ENDBLK and at the end of BLOCKS.
                                block_id_xx_dps = x1
                                block_id_y_dps = y1
                                block_id_z_dps = z1
                                ' A block's index is its slot in ent_blk_id, and INSERT items
                                ' refer to blocks by this index.
                                block_idd = ent_blk_id_count
                                ' The array grows by 10 whenever fewer than two spare slots
                                ' remain, which keeps the write at 1815 in range.
                                If ent_blk_id.GetUpperBound(0) - 1 <= ent_blk_id_count Then
                                    ReDim Preserve ent_blk_id(ent_blk_id_count + 10)
                                End If
                                ' Only accepted blocks take a slot, so ids have no gaps: the third
                                ' accepted block gets id 2 however many were rejected before it.
                                ent_blk_id(ent_blk_id_count) = bti
                                ent_blk_id_count += 1
                            End If
                        End If

                        ' POINT branch. The point becomes a kind-30 item.
                        If doing_entities_blocks_body_stat = 5 Then
                            qarc_stat = 0
                            For doing_count = 0 To doing_codes_count - 1
                                If doing_codes(0, doing_count) = 60 Then
                                    If Val(doing_codes(1, doing_count)) <> 0 Then
                                        Call clr_flags()
                                        Exit For
                                    End If
                                End If
                                If doing_codes(0, doing_count) = 10 Then
                                    x1 = Val(doing_codes(1, doing_count))
                                    x1 -= block_id_xx_dps
                                    x1_flag = True
                                End If
                                If doing_codes(0, doing_count) = 20 Then
                                    y1 = Val(doing_codes(1, doing_count))
                                    y1 -= block_id_y_dps
                                    y1_flag = True
                                End If
                                If doing_codes(0, doing_count) = 30 Then
                                    z1 = Val(doing_codes(1, doing_count))
                                    z1 -= block_id_z_dps
                                    z1_flag = True
                                End If
                                ' The scan stops once x, y and z are all present.
                                If x1_flag = True And y1_flag = True And z1_flag = True Then
                                    qarc_stat = True
                                    Exit For
                                End If
                            Next

                            Call clr_flags()
                            If qarc_stat Then
                                If check_entity_processing_permitted(block_idd) = False Then
                                    Call chk_dxf_array("lip", 1000, 1, False)
                                    lipodizz(lipoo_total) = -1
                                    resource_index = lipod_rz_stak_total
                                    If z1 <> 0 Then Call send_rsc_izz(0, z1)
                                    If cur_colour >= 0 Then Call send_rsc_izz(5, cur_colour)
                                    If resource_index <> lipod_rz_stak_total Then
                                        lipodizz(lipoo_total) = resource_index
                                        Call send_rsc_izz(-1, 0)
                                    End If
                                    ' A point item stores only its position; a nonzero z goes into
                                    ' the attributes.
                                    lipodixx(lipoo_total) = send_xyz_ix(x1, y1 * -1)

                                    lipoka(0, lipoo_total) = 30
                                    lipoka(1, lipoo_total) = cur_layerr
                                    lipoka(2, lipoo_total) = block_idd
                                    lipoo_total += 1
                                End If
                            End If
                        End If

                        ' ARC branch. The arc becomes a kind-77 item.
                        If doing_entities_blocks_body_stat = 4 Then
                            qarc_stat = 0
                            For doing_count = 0 To doing_codes_count - 1
                                If doing_codes(0, doing_count) = 60 Then
                                    If Val(doing_codes(1, doing_count)) <> 0 Then
                                        Call clr_flags()
                                        Exit For
                                    End If
                                End If
                                If doing_codes(0, doing_count) = 10 Then
                                    x1 = Val(doing_codes(1, doing_count))
                                    x1 -= block_id_xx_dps
                                    x1_flag = True
                                End If
                                If doing_codes(0, doing_count) = 20 Then
                                    y1 = Val(doing_codes(1, doing_count))
                                    y1 -= block_id_y_dps
                                    y1_flag = True
                                End If
                                If doing_codes(0, doing_count) = 30 Then
                                    z1 = Val(doing_codes(1, doing_count))
                                    z1 -= block_id_z_dps
                                    z1_flag = True
                                End If
                                ' Code 40 is the radius, and 50 and 51 are the start and end
                                ' angles in degrees, counter-clockwise.
                                If doing_codes(0, doing_count) = 40 Then
                                    x2 = Val(doing_codes(1, doing_count))
                                    x2_flag = True
                                End If
                                If doing_codes(0, doing_count) = 50 Then
                                    y2 = Val(doing_codes(1, doing_count))
                                    y2_flag = True
                                End If
                                If doing_codes(0, doing_count) = 51 Then
                                    az1 = Val(doing_codes(1, doing_count))
                                    az1_flag = True
                                End If
                            Next
                            ' Centre with z, radius and both angles must all be present.
                            If x1_flag = True Then
                                If x2_flag = True Then
                                    If y1_flag = True Then
                                        If z1_flag = True Then
                                            If y2_flag = True Then
                                                If az1_flag = True Then
                                                    qarc_stat = True
                                                    qq8x = chk_210_220_230_codes()
                                                    If qq8x < 0 Then
                                                        ' A negative result from chk_210_220_230_codes
                                                        ' rejects the arc and a positive one mirrors it,
                                                        ' each counted for the report at 2433. Zero keeps
                                                        ' the arc unchanged.
                                                        arc_extrusion_reject_count += 1
                                                        qarc_stat = False
                                                    End If

                                                    If qq8x > 0 Then
                                                        x1 *= -1
                                                        arc_extrusion_convert_count += 1

                                                        ' Mirroring about the y axis maps angle a to 180 - a
                                                        ' and reverses direction. Start and end are swapped
                                                        ' so the sweep stays counter-clockwise: 0 to 90
                                                        ' becomes 90 to 180. routinez.xx1 is only the swap
                                                        ' temporary.
                                                        y2 = 180 - y2
                                                        az1 = 180 - az1
                                                        If y2 < 0 Then y2 += 360
                                                        If az1 < 0 Then az1 += 360
                                                        routinez.xx1 = y2
                                                        y2 = az1
                                                        az1 = routinez.xx1

                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                            Call clr_flags()
                            If qarc_stat Then
                                If check_entity_processing_permitted(block_idd) = False Then
                                    Call chk_dxf_array("lip", 1000, 1, False)
                                    lipoka(0, lipoo_total) = 77
                                    lipoka(1, lipoo_total) = cur_layerr
                                    lipoka(2, lipoo_total) = block_idd


                                    lipodizz(lipoo_total) = -1
                                    ' The first pair holds the radius, with 0 as its second value.
                                    lipodixx(lipoo_total) = send_xyz_ix(x2, 0)
                                    ' Arc item layout is (radius, 0), then (start, end), then (x,
                                    ' -y).
                                    send_xyz_ix(y2, az1)
                                    send_xyz_ix(x1, y1 * -1)
                                    resource_index = lipod_rz_stak_total
                                    ' A nonzero z goes into attribute 0.
                                    If z1 <> 0 Then Call send_rsc_izz(0, z1)

                                    If cur_colour >= 0 Then Call send_rsc_izz(5, cur_colour)
                                    If cur_linetype_codEe >= 0 Then Call send_rsc_izz(7, cur_linetype_codEe)
                                    If resource_index <> lipod_rz_stak_total Then
                                        lipodizz(lipoo_total) = resource_index
                                        Call send_rsc_izz(-1, 0)
                                    End If
                                    lipoo_total += 1
                                End If
                            End If
                        End If
                    End If

                    ' Colour, linetype, layer and the paper-space flag are reset before the new
                    ' record's type is read from line2. Values from one record therefore never
                    ' reach the next through these fields.
                    doing_entities_blocks_body_stat = 0
                    ' Setting the count to 0 empties the buffer for the next record; the array
                    ' keeps its size.
                    doing_codes_count = 0
                    asz_cad = 0
                    cur_layerr = -1
                    cur_colour = -1
                    cur_linetype = ""
                    cur_linetype_codEe = -1
                    cur_linetypescalee = 1.0
                    cur_target = 0

                    ' Reading stops at the end of the ENTITIES section, and anything after it in
                    ' the file is not read.
                    If doing_entities And line2.ToUpper = "ENDSEC" Then
                        Exit While
                    End If
                    If doing_tables_stat And line2.ToUpper = "ENDSEC" Then
                        doing_tables_stat = False
                        poly2_skip = False
                    End If
                    ' Leaving BLOCKS clears the base offset so ENTITIES coordinates are used as
                    ' read.
                    If read_block_data_stat And line2.ToUpper = "ENDSEC" Then
                        read_block_data_stat = False
                        poly2_skip = False
                        block_id_xx_dps = 0
                        block_id_y_dps = 0
                        block_id_z_dps = 0
                    End If
                    ' A LAYER record type is recognised only inside TABLES.
                    If doing_tables_stat Then
                        If line2.ToUpper = "LAYER" Then doing_entities_blocks_body_stat = 7
                    End If
                    If read_block_data_stat Then
                        ' BLOCK resets the owner and the offsets before the header's own pairs
                        ' arrive, so the base point it carries is read unshifted.
                        If line2.ToUpper = "BLOCK" Then
                            ' block_idd stays -2 until 1811 accepts the BLOCK header. Contents of
                            ' a rejected block keep -2 and get kind 0 at 2424.
                            block_idd = -2
                            doing_entities_blocks_body_stat = 9
                            ' blocki_active is set here and cleared at ENDBLK.
                            blocki_active = True
                            poly2_skip = False
                            block_id_xx_dps = 0
                            block_id_y_dps = 0
                            block_id_z_dps = 0
                        End If
                        If line2.ToUpper = "ENDBLK" Then
                            block_id_xx_dps = 0
                            block_id_y_dps = 0
                            block_id_z_dps = 0
                            blocki_active = False
                            ' After ENDBLK the owner is -1 until the next BLOCK header is
                            ' accepted.
                            block_idd = -1
                            poly2_skip = False
                        End If
                    End If
                    ' Entity types are recognised only in ENTITIES or BLOCKS. Elsewhere the record
                    ' type stays 0 and nothing is converted.
                    If doing_entities Or read_block_data_stat Then
                        ' INSERT is recognised inside BLOCKS as well, which gives the nested
                        ' inserts expanded at 2330.
                        If line2.ToUpper = "INSERT" Then
                            ' Each recognised entity type clears poly2_skip, which ends the
                            ' renaming of code 70 after a POLYLINE's vertices.
                            doing_entities_blocks_body_stat = 25
                            poly2_skip = False
                        End If
                        If line2.ToUpper = "CIRCLE" Then
                            doing_entities_blocks_body_stat = 2
                            poly2_skip = False
                        End If
                        If line2.ToUpper = "ELLIPSE" Then
                            doing_entities_blocks_body_stat = 20
                            poly2_skip = False
                        End If
                        If line2.ToUpper = "ARC" Then
                            doing_entities_blocks_body_stat = 4
                            poly2_skip = False
                        End If
                        If line2.ToUpper = "LINE" Then
                            doing_entities_blocks_body_stat = 1
                            poly2_skip = False
                        End If
                        If line2.ToUpper = "SPLINE" Then
                            doing_entities_blocks_body_stat = 17
                            poly2_skip = False
                        End If
                        If line2.ToUpper = "SOLID" Then
                            doing_entities_blocks_body_stat = 15
                            poly2_skip = False
                        End If
                        If line2.ToUpper = "3DFACE" Then
                            doing_entities_blocks_body_stat = 16
                            poly2_skip = False
                        End If
                        If line2.ToUpper = "LWPOLYLINE" Then
                            doing_entities_blocks_body_stat = 3
                            poly2_skip = False
                        End If
                        If line2.ToUpper = "POLYLINE" Then
                            doing_entities_blocks_body_stat = 8
                            poly2_skip = False
                        End If
                        If line2.ToUpper = "POINT" Then
                            doing_entities_blocks_body_stat = 5
                            poly2_skip = False
                        End If
                        If line2.ToUpper = "TEXT" Then
                            doing_entities_blocks_body_stat = 40
                            poly2_skip = False
                        End If
                        If line2.ToUpper = "MTEXT" Then
                            doing_entities_blocks_body_stat = 41
                            poly2_skip = False
                        End If
                        If line2.ToUpper = "ATTRIB" Then
                            doing_entities_blocks_body_stat = 42
                            poly2_skip = False
                        End If
                        If line2.ToUpper = "LEADER" Then
                            doing_entities_blocks_body_stat = 50
                            poly2_skip = False
                        End If
                        If line2.ToUpper = "HATCH" Then
                            doing_entities_blocks_body_stat = 77
                            poly2_skip = False
                        End If
                    End If

                End If

                ' Every code 2 value read after the version is compared with these section names.
                If Val(line1) = 2 Then
                    If line2.ToUpper = "ENTITIES" Then
                        ' From here items are stored with owner -1, marking them as top-level for
                        ' the expansion at 2312.
                        doing_entities = True
                        block_idd = -1
                    End If

                    ' From here LAYER records are recognised and their pairs are buffered.
                    If line2.ToUpper = "TABLES" Then
                        doing_tables_stat = True
                    End If

                    If line2.ToUpper = "BLOCKS" Then
                        read_block_data_stat = True

                    End If

                End If

                ' Pairs are handled only inside TABLES, BLOCKS or ENTITIES, and only after a
                ' subclass marker. Codes 8, 67, 62, 6 and 48 update the running state and are not
                ' buffered; 100 is never buffered.
                If asz_cad = 1 Then
                    ' Outside these three sections no pair changes the running state or is
                    ' buffered.
                    If (doing_entities Or doing_tables_stat Or read_block_data_stat) Then

                        ' A code 67 value of 1 marks a paper-space record; any other value counts
                        ' as model space.
                        If Val(line1) = 67 Then
                            ' CShort raises an error for a value outside the Short range, which
                            ' ends the import with -13.
                            cur_target = CShort(Val(line2))
                            If cur_target <> 1 Then cur_target = 0
                        ElseIf Val(line1) = 8 Then
                            primary_load_maps_stat = False
                            cur_layerr = -1
                            If total_nlayers > 0 Then
                                ' The lookup walks the layer table in order and compares the
                                ' upper-cased value with names that were stored upper-cased.
                                For jj = 0 To total_nlayers - 1
                                    If line2.ToUpper = nlayers(jj) Then
                                        cur_layerr = jj
                                        Exit For
                                    End If
                                Next
                            End If
                            ' A layer name not in the table sets primary_load_maps_stat, which
                            ' blocks conversion of this record at 150.
                            If cur_layerr = -1 Then primary_load_maps_stat = True
                        Else

                            ' Inside VERTEX records, group code 70 holds vertex flags, not the
                            ' polyline's closed flag. Renaming it to 707 keeps it from setting
                            ' poly_dump_closedd at 352 and lets 357 read it as a per-vertex flag
                            ' instead.
                            If Val(line1) = 70 And poly2_skip Then line1 = "707"

                            ' A colour outside the Short range ends the import with -13. Negative
                            ' colours, which mark layers that are off, stay negative.
                            If Val(line1) = 62 Then
                                cur_colour = CShort(Val(line2))
                                ' Colour 0 is stored as -1, so no colour attribute is sent for it.
                                If cur_colour = 0 Then cur_colour = -1
                            ElseIf Val(line1) = 6 Then
                                ' The name is trimmed and upper-cased, and the checks are
                                ' substring tests, so "MYDASHED" matches DASHED.
                                cur_linetype = Trim(line2).ToUpper()
                                ' Checks run in order and a later match overrides an earlier one.
                                ' DASHDOT ends as 3 although it also contains DOT, and the two ISO
                                ' names tested at both 2142-2143 and 2148-2149 end as 4. Names
                                ' that match nothing stay -1 and send no linetype attribute.
                                cur_linetype_codEe = -1
                                If cur_linetype.Contains("CONTINUOUS") Then cur_linetype_codEe = 0
                                If cur_linetype.Contains("DASHED") Then cur_linetype_codEe = 1
                                If cur_linetype.Contains("ACAD_ISO02W100") Then cur_linetype_codEe = 1
                                If cur_linetype.Contains("ACAD_ISO03W100") Then cur_linetype_codEe = 1
                                If cur_linetype.Contains("ACAD_ISO08W100") Then cur_linetype_codEe = 1
                                If cur_linetype.Contains("ACAD_ISO09W100") Then cur_linetype_codEe = 1
                                If cur_linetype.Contains("CENTER") Then cur_linetype_codEe = 1
                                If cur_linetype.Contains("HIDDEN") Then cur_linetype_codEe = 1
                                If cur_linetype.Contains("PHANTOM") Then cur_linetype_codEe = 1
                                If cur_linetype.Contains("DOT") Then cur_linetype_codEe = 2
                                If cur_linetype.Contains("ACAD_ISO07W100") Then cur_linetype_codEe = 2
                                If cur_linetype.Contains("DASHDOT") Then cur_linetype_codEe = 3
                                If cur_linetype.Contains("ACAD_ISO04W100") Then cur_linetype_codEe = 3
                                If cur_linetype.Contains("ACAD_ISO05W100") Then cur_linetype_codEe = 3
                                If cur_linetype.Contains("ACAD_ISO06W100") Then cur_linetype_codEe = 3
                                If cur_linetype.Contains("ACAD_ISO10W100") Then cur_linetype_codEe = 3
                                If cur_linetype.Contains("ACAD_ISO11W100") Then cur_linetype_codEe = 3
                                If cur_linetype.Contains("BORDER") Then cur_linetype_codEe = 3

                                If cur_linetype.Contains("ACAD_ISO05W100") Then cur_linetype_codEe = 4
                                If cur_linetype.Contains("ACAD_ISO06W100") Then cur_linetype_codEe = 4
                                If cur_linetype.Contains("ACAD_ISO12W100") Then cur_linetype_codEe = 4
                                If cur_linetype.Contains("ACAD_ISO13W100") Then cur_linetype_codEe = 4
                                If cur_linetype.Contains("ACAD_ISO14W100") Then cur_linetype_codEe = 4
                                If cur_linetype.Contains("ACAD_ISO15W100") Then cur_linetype_codEe = 4
                                If cur_linetype.Contains("DIVIDE") Then cur_linetype_codEe = 4

                            ElseIf Val(line1) = 48 Then
                                ' CSng raises an error on a non-numeric value, which ends the
                                ' import through err1 with -13.
                                cur_linetypescalee = CSng(Trim(line2))
                            ElseIf Not Val(line1) = 100 Then
                                ' The buffer grows 25 pairs at a time whenever fewer than two
                                ' spare slots remain.
                                If doing_codes.GetUpperBound(1) - 1 <= doing_codes_count Then
                                    ReDim Preserve doing_codes(1, doing_codes_count + 25)
                                End If
                                ' The code is stored as its original text and compared numerically
                                ' with the branch codes later.
                                doing_codes(0, doing_codes_count) = line1
                                doing_codes(1, doing_codes_count) = line2
                                doing_codes_count += 1
                            End If

                        End If
                    End If

                End If

                ' These markers are checked on every code 100 pair read after the version, in any
                ' section.
                If Val(line1) = 100 Then

                    ' Pairs are buffered only after one of these subclass markers has been seen in
                    ' the current record, because asz_cad goes back to 0 at every code 0. Handle
                    ' and owner pairs that come before the first marker therefore never reach
                    ' doing_codes, and a record carrying none of these markers contributes
                    ' nothing.
                    If line2.ToUpper = "ACDBBLOCKREFERENCE" Then
                        asz_cad = 1
                    End If
                    If line2.ToUpper = "ACDBBLOCKBEGIN" Then
                        asz_cad = 1
                    End If
                    If line2.ToUpper = "ACDBCIRCLE" Then
                        asz_cad = 1
                    End If
                    If line2.ToUpper = "ACDBLAYERTABLERECORD" Then
                        asz_cad = 1
                    End If
                    If line2.ToUpper = "ACDBARC" Then
                        asz_cad = 1
                    End If
                    If line2.ToUpper = "ACDBLINE" Then
                        asz_cad = 1
                    End If
                    If line2.ToUpper = "ACDBTRACE" Then
                        asz_cad = 1
                    End If
                    If line2.ToUpper = "ACDBFACE" Then
                        asz_cad = 1
                    End If
                    If line2.ToUpper = "ACDBPOINT" Then
                        asz_cad = 1
                    End If
                    If line2.ToUpper = "ACDBSPLINE" Then
                        asz_cad = 1
                    End If
                    If line2.ToUpper = "ACDBPOLYLINE" Then
                        asz_cad = 1
                    End If
                    If line2.ToUpper = "ACDB2DPOLYLINE" Then
                        asz_cad = 1
                    End If
                    If line2.ToUpper = "ACDB3DPOLYLINE" Then
                        asz_cad = 1
                    End If
                    If line2.ToUpper = "ACDBENTITY" Then
                        asz_cad = 1
                    End If
                    If line2.ToUpper = "ACDBVERTEX" Then
                        asz_cad = 1
                    End If
                    If line2.ToUpper = "ACDB3DPOLYLINEVERTEX" Then
                        asz_cad = 1
                    End If
                    If line2.ToUpper = "ACDB2DVERTEX" Then
                        asz_cad = 1
                    End If
                    If line2.ToUpper = "ACDBELLIPSE" Then
                        asz_cad = 1
                    End If
                    If line2.ToUpper = "ACDBTEXT" Then
                        asz_cad = 1
                    End If
                    If line2.ToUpper = "ACDBMTEXT" Then
                        asz_cad = 1
                    End If
                    If line2.ToUpper = "ACDBATTRIBUTE" Then
                        asz_cad = 1
                    End If
                    If line2.ToUpper = "ACDBLEADER" Then
                        asz_cad = 1
                    End If
                    If line2.ToUpper = "ACDBHATCH" Then
                        asz_cad = 1
                    End If

                End If


                ' ctrx counts pairs read after the version is accepted; pairs before it neither
                ' advance progress nor allow a cancel.
                ctrx += 1
                ' Every 1000 pairs DoEvents lets the form run, so a cancel can set abort_dxf_conv,
                ' which returns -15 here. Progress messages fire past 1/4, 1/2 and 1/1.33 (about
                ' 75%) of the file size, each only once.
                If ctrx > 1000 Then
                    ctrx = 0
                    Application.DoEvents()
                    If abort_dxf_conv Then
                        sr.Close()
                        Return -15
                    End If
                    ' The mes flags keep each message from repeating on later checks within the
                    ' same band.
                    If read_size > (file_size / 4) And read_size < (file_size / 2) Then
                        If mes1 = 0 Then
                            mes1 = True
                            Call do_message("... 25%")
                        End If
                    End If
                    If read_size > (file_size / 2) And read_size < (file_size / 1.33) Then
                        If mes2 = 0 Then
                            mes2 = True
                            Call do_message("... 50%")
                        End If
                    End If
                    ' A file with at most 1000 pairs after the version never reaches this check,
                    ' so it shows no percentage messages during reading.
                    If read_size > (file_size / 1.33) And read_size < file_size Then
                        If mes3 = 0 Then
                            mes3 = True
                            Call do_message("... 75%")
                        End If
                    End If
                End If

            End If
        End While


        ' The loop ends either at the end of the file or at the ENDSEC of ENTITIES.
        sr.Close()

        ' The working arrays are shrunk once reading ends; the steps after this use only the lip*
        ' tables.
        ReDim poly_dump_x(0)
        ReDim poly_dump_y(0)
        ReDim poly_dump_bulge(0)
        ReDim poly_dump_stat(0)
        ReDim poly_dump_width(0)
        ReDim doing_codes(1, 0)
        ' 100% is reported once reading ends, however the loop ended.
        Call do_message("... 100%")
        Call do_message("Processing Blocks")
        ' The flags are reset so block expansion can report the same three bands.
        mes1 = 0
        mes2 = 0
        mes3 = 0

        ' dcc3/mcc3 hold the outer scale, pcc3x/pcc3y the outer position and ty the outer
        ' rotation. tdec, tpcc, tdecx, tmcc and tdec2 hold the combined transform for a nested
        ' block. zcc3, tzcc and tzccx are passed through unchanged.
        Dim dcc3, mcc3, zcc3, pcc3x, pcc3y, zcc3x As Double
        Dim tdec, tpcc, tzcc, tdecx, tmcc, tzccx As Double
        Dim tdec2 As Single
        Dim fqii As Boolean
        Dim yyi2 As Integer

        ' These starting values are an identity transform: scale 1, offset 0 and rotation 0.
        dcc3 = 1
        mcc3 = 1
        zcc3 = 1
        pcc3x = 0
        pcc3y = 0
        zcc3x = 0
        ty = 0
        tdec = 1
        tpcc = 1
        tzcc = 1
        tdecx = 0
        tmcc = 0
        tzccx = 0
        tdec2 = 0
        ' Expands block inserts. Each top-level kind-5 item (owner -1) reads its rotation, scale
        ' and position from its three stored pairs. Every item owned by the referenced block is
        ' then handed to process_explode_iten with that transform.
        For ctr = 0 To lipoo_total - 1
            ' Only top-level items are examined; inserts inside blocks are handled while the block
            ' that holds them is expanded.
            If lipoka(2, ctr) = -1 Then
                If lipoka(0, ctr) = 5 Then
                    ' yyi points at the insert's (block id, rotation) pair. The scale pair and the
                    ' position pair follow at yyi + 1 and yyi + 2.
                    yyi = lipodixx(ctr)
                    ' qk and fqii are reset for every top-level insert.
                    qk = 0
                    fqii = False
                    ty = lipod_xy_stak(1, yyi)
                    ' The rotation is negated to match the negated y of every stored point.
                    ty *= -1
                    dcc3 = lipod_xy_stak(0, yyi + 1)
                    mcc3 = lipod_xy_stak(1, yyi + 1)
                    ' The position keeps its negated y, matching the stored points it will be
                    ' combined with.
                    pcc3x = lipod_xy_stak(0, yyi + 2)
                    pcc3y = lipod_xy_stak(1, yyi + 2)


                    ' Every item is scanned for each top-level insert, so the cost grows with
                    ' inserts times items.
                    For yyi2 = 0 To lipoo_total - 1

                        ' An item belongs to the inserted block when its owner equals the block
                        ' index stored in the insert's first pair.
                        If ctr <> yyi2 AndAlso lipoka(2, yyi2) <> -1 AndAlso lipoka(2, yyi2) = lipod_xy_stak(0, yyi) Then
                            ' fqii records that the block holds at least one item.
                            fqii = True
                            ' For an insert nested inside the block, its own scale and offset are
                            ' multiplied by the outer scale. Its offset is rotated by the outer
                            ' rotation and moved by the outer position, and its rotation is added
                            ' to the outer one. The nested block's items are then exploded with
                            ' this combined transform.
                            If lipoka(0, yyi2) = 5 Then

                                qarc_stat = 0
                                ' shama is the first pair index of the nested insert.
                                shama = lipodixx(yyi2)

                                ' The nested insert's position in its block's frame, with y
                                ' negated as stored.
                                tdecx = lipod_xy_stak(0, shama + 2)
                                tmcc = lipod_xy_stak(1, shama + 2)
                                tdec = lipod_xy_stak(0, shama + 1)
                                tpcc = lipod_xy_stak(1, shama + 1)

                                ' Example: outer scales 2 and 3 with a nested insert of scale 1 at
                                ' (4, -5) give scales 2 and 3 and an offset of (8, -15) before
                                ' rotation.
                                tdec *= dcc3
                                tpcc *= mcc3
                                tdecx *= dcc3
                                tmcc *= mcc3

                                ' The nested offset is rotated through length and bearing: the
                                ' outer rotation is added to the bearing, the sum is wrapped into
                                ' 0..360, and get_xy_dub turns it back into x,y. Any NaN result is
                                ' replaced by 0 so a zero-length offset cannot spread NaN into the
                                ' positions.
                                If ty Then
                                    px1 = tdecx
                                    py1 = tmcc
                                    ' x1 is the length of the scaled offset.
                                    x1 = get_distance_Doublee(0, 0, px1, py1)
                                    If Double.IsNaN(x1) Then x1 = 0
                                    ' The bearing is taken with y turned back to its original
                                    ' sign.
                                    y1 = get_bearingd(0, 0, px1, (py1 * -1))
                                    If Double.IsNaN(y1) Then y1 = 0
                                    y1 += ty

                                    If y1 >= 360 Then y1 -= 360
                                    If y1 < 0 Then y1 += 360
                                    get_xy_dub(y1, x1, x1, x1, x1)
                                    If Double.IsNaN(pixel_x) Then pixel_x = 0
                                    If Double.IsNaN(pixel_y) Then pixel_y = 0
                                    px1 = pixel_x
                                    ' The result is negated back to the stored orientation.
                                    py1 = pixel_y * -1
                                    tdecx = px1
                                    tmcc = py1
                                End If

                                ' The scaled and rotated offset is then moved by the outer
                                ' insert's position.
                                tdecx += pcc3x
                                tmcc += pcc3y
                                ' The nested rotation is negated like the outer one and added to
                                ' it.
                                tdec2 = lipod_xy_stak(1, shama)
                                tdec2 *= -1

                                tdec2 += ty

                                ' A further full scan finds the items of the nested block.
                                For ctr2 = 0 To lipoo_total - 1
                                    If ctr <> ctr2 Then
                                        If yyi2 <> ctr2 Then
                                            If lipoka(2, ctr2) <> -1 Then
                                                ' Only one nesting level is followed. Inserts found
                                                ' inside the nested block get kind 0 instead of
                                                ' being expanded.
                                                If lipoka(2, ctr2) = lipod_xy_stak(0, shama) Then
                                                    If lipoka(0, ctr2) = 5 Then
                                                        lipoka(0, ctr2) = 0
                                                    Else
                                                        qarc_stat = True
                                                        ' Nested items get the nested insert's layer as the
                                                        ' last argument, while direct items get the outer
                                                        ' insert's layer. The z scale and z offset stay 1
                                                        ' and 0.
                                                        Call process_explode_iten(ctr2, tdec, tpcc, tzcc, tdec2, tdecx, tmcc, tzccx, lipoka(1, yyi2))
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                Next
                                ' A nested insert whose block gave no non-insert items gets kind
                                ' 0.
                                If qarc_stat = 0 Then
                                    lipoka(0, yyi2) = 0
                                End If

                            Else
                                ' Direct items of the block get the outer transform; a True result
                                ' marks the outer insert for kind 0.
                                If process_explode_iten(yyi2, dcc3, mcc3, zcc3, ty, pcc3x, pcc3y, zcc3x, lipoka(1, ctr)) Then qk = 1
                            End If
                        End If
                    Next
                    ' The outer insert gets kind 0 when process_explode_iten returned True for any
                    ' of its direct items, or when its block holds no items at all.
                    If qk Then lipoka(0, ctr) = 0
                    If fqii = False Then lipoka(0, ctr) = 0
                End If

            End If
            ' Progress here follows the item index, using the same three bands as the file read.
            If (ctr > lipoo_total / 4) And (ctr < lipoo_total / 2) Then
                If mes1 = 0 Then
                    mes1 = True
                    Call do_message("... 25%")
                End If
            End If
            If (ctr > lipoo_total / 2) And (ctr < lipoo_total / 1.33) Then
                If mes2 = 0 Then
                    mes2 = True
                    Call do_message("... 50%")
                End If
            End If
            If (ctr > lipoo_total / 1.33) And (ctr < lipoo_total) Then
                If mes3 = 0 Then
                    mes3 = True
                    Call do_message("... 75%")
                End If
            End If
        Next
        Call do_message("... 100%")

        For u As Integer = 0 To lipoo_total - 1
            ' After expansion, every item owned by a block gets kind 0, including -2 items from
            ' rejected blocks. Only ENTITIES-section items keep their kind.
            If lipoka(2, u) <> -1 Then lipoka(0, u) = 0
        Next

        ' remove_empty_pre_conversionn runs once every item's kind is final.
        Call remove_empty_pre_conversionn()
        ' The conflict messages report the counts gathered while reading and expanding.
        Call do_message(nl & "Checking for Conflicts..." & nl)

        If ellipse_extrusion_reject_count <> 0 Then Call do_message(ellipse_extrusion_reject_count & " Ellipses rejected - bad extrusion values.")
        If ellipse_extrusion_convert_count <> 0 Then Call do_message(ellipse_extrusion_convert_count & " Ellipses converted - bad extrusion values.")

        If arc_extrusion_reject_count <> 0 Then Call do_message(arc_extrusion_reject_count & " Arcs rejected - bad extrusion values.")
        If arc_extrusion_convert_count <> 0 Then Call do_message(arc_extrusion_convert_count & " Arcs converted - bad extrusion values.")
        If arc_explode_scale_mismatch_count <> 0 Then Call do_message(arc_explode_scale_mismatch_count & " Arcs rejected - XY scale mismatch.")

        If solid_extrusion_reject_count <> 0 Then Call do_message(solid_extrusion_reject_count & " Solids rejected - bad extrusion values.")
        If solid_extrusion_convert_count <> 0 Then Call do_message(solid_extrusion_convert_count & " Solids converted - bad extrusion values.")
        Call do_message("Processing Layers...")
        ' rftz counts the items on the old layer being examined. With zero or one layer no
        ' renumbering is done, so a single layer keeps its on/off state and stays even when no
        ' item uses it.
        Dim rftz As Integer

        ' Layers that no item refers to are removed and the rest are renumbered in order, with
        ' lipoka(1) rewritten to match. With layers 0, 1 and 2 where only 0 and 2 are used, 2
        ' becomes 1. Rewriting in place works because cttidx never exceeds io, so an item already
        ' renumbered cannot match a later io. Every layer left afterwards is marked on.
        If total_nlayers > 1 Then

            ' The temporary arrays have total_nlayers + 1 slots and hold the kept layers at their
            ' new indexes.
            Dim temp_ltn(), cttidx As Short
            Dim temp_prog_c(), temp_cad_c() As Integer, temp_desc() As String
            ReDim temp_cad_c(total_nlayers), temp_ltn(total_nlayers), temp_prog_c(total_nlayers)
            ReDim temp_desc(total_nlayers)

            cttidx = 0

            For io = 0 To total_nlayers - 1
                rftz = 0
                ' Each old layer scans every item, so the cost is layers times items.
                For zi = 0 To lipoo_total - 1
                    If lipoka(1, zi) = io Then
                        lipoka(1, zi) = cttidx
                        rftz += 1
                    End If
                Next

                ' A layer with no items is skipped, and no index is used up for it.
                If rftz Then
                    temp_ltn(cttidx) = nlayers_ltn(io)
                    temp_desc(cttidx) = nlayers(io)
                    temp_cad_c(cttidx) = nlayers_cadcol(io)
                    temp_prog_c(cttidx) = nlayers_prgcol(io)

                    cttidx += 1
                End If
            Next
            ' total_nlayers now counts only the layers that are used.
            total_nlayers = cttidx

            For io = 0 To total_nlayers - 1
                nlayers(io) = temp_desc(io)
                nlayers_stata(io) = True
                nlayers_cadcol(io) = temp_cad_c(io)
                nlayers_prgcol(io) = temp_prog_c(io)
                nlayers_ltn(io) = temp_ltn(io)

            Next

        End If
        ' 0 is also returned when no entity was stored; a file without an ENTITIES section is
        ' simply read to its end.
        Return 0

err1:
        ' sr is closed if it was assigned. The partly filled tables are left as they are.
        If sr IsNot Nothing Then sr.Close()
        Return -13
    End Function
End Class
