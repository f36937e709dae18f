Partial Friend Class dxf_form
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads a DXF file pair by pair (a group-code line, then a value line) and fills the lip*
    ''' record arrays, the layer lists and the text list. Returns 0 on success, -1 when the file
    ''' cannot be opened, -10 for R10 to R14 files, -11 when no usable $ACADVER value is found
    ''' before ENTITIES, -15 when abort_dxf_conv is set, and -13 for any runtime error.
    ''' </summary>
    Private Function convert_dxf(ByVal cux As String) As Short

        ' Unstructured error handling covers the whole method, including the block explosion and
        ' layer compaction after reading. Any exception jumps to Error_Handler, which closes sr
        ' when it is set and returns -13. Records, texts and layers already written to the shared
        ' arrays before the failure are left as they are and are not rolled back.
        On Error GoTo Error_Handler

        ' These counters are reported after reading, so they are cleared on each call.
        abort_dxf_conv = False
        ' Each of these counters is printed at the end only when it is non-zero. Most are raised
        ' inside the SOLID, ELLIPSE and ARC branches when chk_210_220_230_codes rejects an
        ' extrusion or asks for a mirrored one.
        arc_explode_scale_mismatch_count = 0
        arc_extrusion_reject_count = 0
        arc_extrusion_convert_count = 0
        ellipse_extrusion_reject_count = 0
        ellipse_extrusion_convert_count = 0
        solid_extrusion_reject_count = 0
        solid_extrusion_convert_count = 0

        ' q1, q2 and q3 record whether the 25%, 50% and 75% messages have been shown. They serve
        ' the reading loop first, then are reset after reading so the block explosion pass can
        ' report its own progress with them.
        Dim q1 As Boolean = False
        Dim q2 As Boolean = False
        Dim q3 As Boolean = False
        ' q7 indexes the layer list when a code 8 value is looked up, and fd_counT walks the
        ' layers during the final compaction. Both are Short, so these loops expect fewer than
        ' 32768 layers.
        Dim fd_counT, q7 As Short
        ' qu is reused for two jobs. For text records it holds the index of the string in
        ' lipod_texti, or -1 while none has been found. In the clean-up and layer passes it is a
        ' plain record index.
        Dim qu As Integer
        ' q1a receives the result of chk_210_220_230_codes for faces, solids, ellipses and arcs,
        ' and it is also the angle loop counter when an ellipse is plotted. q1s counts how many
        ' ellipse outline points have been plotted so far.
        Dim q1a, q1s As Short
        ' q1aa lists the accepted block names, upper-cased, in the order their BLOCK records were
        ' processed. An entry's index is the block id that the block's own records carry in lipoka
        ' row 2, and it is also the index an INSERT stores. A bound of 9 gives ten slots before
        ' the first growth.
        Dim q1aa(9) As String
        ' q1a_count is the number of names in q1aa, which is also the id the next accepted block
        ' will get.
        Dim q1a_count As Short = 0
        load_map_stata = False
        ' q42 keeps the group-code line exactly as read, and q43 the trimmed value line. Codes are
        ' always compared through Val(q42), so padding around the code number does not matter. The
        ' VERTEX and vertex-flag rewrites below replace q42 with another code string.
        Dim q42 As String
        Dim q43 As String
        Dim trackbar_bytes_so_far As Long = 0
        ' The layer list is rebuilt from this file's LAYER records. A code 8 lookup only sees
        ' layers whose table record was processed earlier in the file, so entities met before the
        ' TABLES section find no layer and are dropped.
        total_nlayers = 0
        reset_dxf_countz()
        ' cad_layer_desc is set when the current entity's code 8 name is not in the layer list,
        ' and that stops the entity at the next code 0. The per-entity reset at code 0 does not
        ' clear it; only the next code 8 does. An entity with no code 8 therefore keeps the value
        ' left by the one before it.
        Dim cad_layer_desc As Boolean
        ' These hold ellipse angles in whole degrees because they are Short. q1bb is the start
        ' angle and q1c the sweep. q1cc is the angle being plotted, q1b the sweep still to cover,
        ' and q8 the remapped angle handed to get_xy_dub.
        Dim q1b, q1bb, q1c, q1cc, q8 As Short
        ' q2a is the bearing of the ellipse's major axis, worked out from the 11/21 vector
        ' relative to the centre. tx and ty below are the semi-axis lengths passed to get_xy_dub.
        Dim q2a As Single
        Dim tx As Double
        Dim ty As Double
        ' q3a is the index of the matching name when an INSERT's block name is searched in q1aa,
        ' and it becomes the stored block index. q3aa is the write position when kept polyline
        ' vertices are packed to the front.
        Dim q3a, q3aa As Integer
        ' iter counts processed pairs between UI breaks; the check further down runs DoEvents and
        ' the progress tests once it passes 1000.
        Dim iter As Integer = 0
        ' block_is_exploding is the per-entity accept flag. Each branch sets it once the required
        ' pairs are present and clears it when a test rejects the entity. The 3DFACE and SOLID
        ' branches reuse it afterwards to say whether the shape is a triangle.
        Dim block_is_exploding As Boolean = False
        clr_flags()
        cad_layer_desc = False
        ' q12 marks a LAYER record that must not be listed because it is off or frozen. q13 marks
        ' an ellipse that was already written as a full circle, so the outline plot is skipped.
        Dim q12, q13 As Boolean
        ' q9 switches pair collection on for the current entity. It is set by a recognised
        ' subclass marker and reset to 0 at every code 0.
        Dim q9 As Byte = 0
        ' q9View is the slot of the last polyline vertex stored, or -1 before the first. Pending
        ' bulge and width values, and drops caused by extrusion or vertex flags, are applied to
        ' that slot.
        Dim q9View As Integer
        ' q55 holds the spline's fit-point count from code 74, with -1 meaning not yet seen. q56
        ' is the donut score and the text search index. q57 holds flag values from which single
        ' bits are tested.
        Dim q55 As Integer = 0
        Dim q56 As Integer
        Dim q57 As Integer = 0
        ' q43_5fl, q43_5bl and q43_5Ti say whether reading is inside ENTITIES, BLOCKS or TABLES.
        ' They are set from the code 2 name after SECTION, and cleared at that section's ENDSEC,
        ' except ENTITIES, whose ENDSEC ends reading.
        Dim q43_5fl As Boolean = False
        Dim q43_5bl As Boolean = False
        Dim q43_5Ti As Boolean = False
        ' blocks_active is the gate tested at each code 0. It decides whether the pairs gathered
        ' for the finished entity are turned into records or dropped.
        Dim blocks_active As Boolean
        ' q44 holds the kind of the entity being gathered, set when its name arrives: 1 LINE, 2
        ' CIRCLE, 3 LWPOLYLINE, 4 ARC, 5 POINT, 7 LAYER, 8 POLYLINE, 9 BLOCK, 15 SOLID, 16 3DFACE,
        ' 17 SPLINE, 20 ELLIPSE, 25 INSERT, 40 TEXT, 41 MTEXT, 42 ATTRIB, 50 LEADER, 77 HATCH. A
        ' value of 0 means no recognised entity is pending.
        Dim q44 As Short
        ' q69 is the width most recently read from code 43, and q70 the bulge from code 42. Both
        ' are held until the next vertex's 10 arrives, then written back to the vertex before it.
        Dim q69 As Double = 0
        Dim q70 As Double = 0

        ' -2 marks records read before any block or the ENTITIES section.
        block_idd = -2

        ' Each call starts the record store empty. Per record, lipodixx holds the index of its
        ' first pair in lipod_xy_stak, and lipodizz the index of its extra values or -1. lipoka
        ' holds the record's kind, layer and block id. chk_dxf_array("lip", ...) is called before
        ' every record is written.
        ReDim lipodixx(100)
        ReDim lipodizz(100)
        ' lipod_xy_stak has two rows, so every entry is a pair. Row 0 holds the first value and
        ' row 1 the second, whether that is an X and a negated Y, a header count and closed flag,
        ' or scales and angles.
        ReDim lipod_xy_stak(1, 10)
        ' lipod_texti holds each distinct text string once; text records store an index into it.
        ReDim lipod_texti(0)
        ReDim lipoka(2, 100) 'first code - second layer - 3rd block

        ' skippin is True while VERTEX records of a POLYLINE are being read. It is cleared by any
        ' recognised entity name, BLOCK, ENDBLK, or the end of TABLES or BLOCKS.
        Dim skippin As Boolean = False

        ' A failed open returns -1 after the record arrays have already been emptied by the ReDims
        ' above.
        If open_sr(cux) = False Then
            Return -1
        End If

        ' The file length is used only for progress messages.
        Dim file_length As Long = FileLen(cux)

        ' These are the same resets done at every code 0 further down, so the first entity in the
        ' file starts from the same state as every later one.
        q44 = 0
        doing_codes_count = 0
        q9 = 0
        cur_layerr = -1
        cur_colour = -1
        cur_linetype = ""
        cur_linetype_codEe = -1
        cur_linetypescalee = 1.0!
        cur_target = 0

        ' q35 becomes True once the version has been accepted, and from then on the file is parsed
        ' in full. q45 becomes True when the $ACADVER header variable is seen, so the next pair is
        ' taken as the version.
        Dim q35 As Boolean = False
        Dim q45 As Boolean = False

        ' seg_kind records what each polyline split pass found. -1 means nothing, 0 means only
        ' straight vertices remain, 1 means a bulged vertex that has a next vertex, and 2 means
        ' the bulge sits on the last vertex. seg_start is where the pass begins and seg_next where
        ' the next one starts after an arc.
        Dim seg_close_back As Boolean
        Dim seg_arc_count, seg_kind As Short
        Dim seg_start, seg_next As Integer

        ' Reading is strictly in pairs. Each pass reads one code line and one value line, so a
        ' single extra or missing line anywhere shifts every later pair.
        Do While sr.Peek >= 0

            ' The code line is not trimmed; Val skips blanks, so padded code numbers still compare
            ' correctly.
            q42 = sr.ReadLine()
            ' Two bytes per line are added for the line break, so this byte count is only an
            ' estimate for progress.
            trackbar_bytes_so_far += Len(q42) + 2
            ' A last line with no value line after it ends reading.
            If sr.Peek < 0 Then
                ' Leaving here skips the code 0 handling, so an entity still being gathered is
                ' written only if an ENDSEC or another code 0 was read before the end of the file.
                Exit Do
            End If
            ' Values are trimmed, so name comparisons such as ENTITIES or VERTEX ignore
            ' surrounding spaces.
            q43 = Trim(sr.ReadLine)
            trackbar_bytes_so_far += Len(q43) + 2


            ' Until the version is accepted, the file is only scanned for $ACADVER.
            If q35 = False Then

                If q45 = True Then
                    ' The pair right after $ACADVER must be code 1, holding the version
                    ' string.
                    If Val(q42) <> 1 Then sr.Close() : Return -11
                    If q43.ToUpper = "AC1006" Then sr.Close() : Return -10 'r10
                    If q43.ToUpper = "AC1009" Then sr.Close() : Return -10 'r11, r12
                    If q43.ToUpper = "AC1012" Then sr.Close() : Return -10 'r13
                    If q43.ToUpper = "AC1014" Then sr.Close() : Return -10 'r14

                    ' Any version string other than the four rejected above is accepted, whether
                    ' it is recognised or not.
                    q35 = True
                End If

                ' The test for $ACADVER comes after the q45 test, so the version is taken only
                ' from the very next pair; a pair with any code other than 1 there returns -11.
                If Val(q42) = 9 And q43.ToUpper = "$ACADVER" Then q45 = True
                ' Reaching ENTITIES without a version returns the same result as a bad version
                ' pair.
                If Val(q42) = 2 And q43.ToUpper = "ENTITIES" Then
                    sr.Close()
                    Return -11
                End If

            Else

                ' A VERTEX belongs to the POLYLINE before it. Rewriting its code to 999999
                ' stops it being taken as a new entity, so the vertex pairs keep collecting
                ' into the polyline. The polyline is processed when SEQEND, a code 0 not
                ' handled here, arrives. skippin marks that vertices are being read.
                If Val(q42) = 0 And q43.ToUpper = "VERTEX" Then
                    q42 = "999999"
                    ' The rewritten pair is stored with the polyline's pairs as code 999999
                    ' because q9 is still set from the POLYLINE's markers. No branch reads that
                    ' code.
                    skippin = True
                End If


                ' An entity is only known to be complete when the next code 0 arrives. So
                ' every code 0 first processes the entity gathered so far (kind in q44, pairs
                ' in doing_codes) and only then reads the new name. The ENDSEC that closes a
                ' section still flushes the last entity of that section.
                If Val(q42) = 0 Then

                    ' blocks_active starts True, and four separate conditions can clear it. It is
                    ' worked out again at every code 0, including the ENDSEC that closes a
                    ' section.
                    blocks_active = True
                    If q44 = 0 Then blocks_active = False
                    If doing_codes_count = 0 Then blocks_active = False
                    If cad_layer_desc = True Then blocks_active = False
                    If cur_target = 1 Then blocks_active = False 'abandon data if target is paper space

                    ' The entity is used only when a recognised kind was set, some pairs were
                    ' stored, its layer was found in the layer list and it is not in paper
                    ' space. Otherwise its gathered pairs are dropped.
                    If blocks_active = True Then

                        ' LEADER
                        If q44 = 50 Then
                            ' The poly_dump arrays are shared with the polyline and spline
                            ' branches. Six slots are enough here because at most five vertices
                            ' are kept.
                            block_is_exploding = False
                            poly_dump_count = 0
                            ReDim poly_dump_x(5)
                            ReDim poly_dump_y(5)
                            ReDim poly_dump_stat(5)
                            For doing_count = 0 To doing_codes_count - 1
                                ' A non-zero code 60 marks the entity invisible, and it is
                                ' skipped.
                                If doing_codes(0, doing_count) = 60 Then
                                    If Val(doing_codes(1, doing_count)) <> 0 Then
                                        ' Setting the count to 0 before leaving means vertices
                                        ' gathered before the code 60 pair are discarded as well.
                                        poly_dump_count = 0
                                        clr_flags()
                                        Exit For
                                    End If
                                End If
                                If doing_codes(0, doing_count) = 10 Then
                                    ' Inside a BLOCK definition the block's base point is
                                    ' subtracted, so the stored coordinates are relative to it.
                                    ' After ENDBLK or the end of BLOCKS the offsets are back at 0.
                                    x1 = Val(doing_codes(1, doing_count)) - block_id_xx_dps
                                    x1_flag = True
                                End If
                                If doing_codes(0, doing_count) = 20 Then
                                    y1 = Val(doing_codes(1, doing_count)) - block_id_y_dps
                                    y1_flag = True
                                End If
                                ' A vertex is stored only when both its X and its Y have been
                                ' seen. An X without its Y stays pending and is overwritten by the
                                ' next code 10.
                                If x1_flag And y1_flag Then
                                    ' At most five vertices are read, and the rest are
                                    ' ignored.
                                    If poly_dump_count > 4 Then Exit For
                                    poly_dump_stat(poly_dump_count) = True
                                    poly_dump_x(poly_dump_count) = x1
                                    poly_dump_y(poly_dump_count) = y1
                                    poly_dump_count += 1
                                    clr_flags()
                                End If
                            Next
                            ' At least two vertices are needed to make a segment.
                            If poly_dump_count > 1 Then block_is_exploding = True
                            clr_flags()
                            If block_is_exploding Then
                                ' Records are written only when check_entity_processing_permitted
                                ' returns False for the current block id; the same test guards
                                ' every kind below.
                                If Not check_entity_processing_permitted(block_idd) Then
                                    ' Each pair of neighbouring vertices becomes its own
                                    ' two-point record of kind 20, with only the colour
                                    ' attached.
                                    For doing_count = 0 To poly_dump_count - 2
                                        x1 = poly_dump_x(doing_count)
                                        y1 = poly_dump_y(doing_count)
                                        x2 = poly_dump_x(doing_count + 1)
                                        y2 = poly_dump_y(doing_count + 1)
                                        chk_dxf_array("lip", 1000, 1, False)
                                        lipoka(0, lipoo_total) = 20
                                        lipoka(1, lipoo_total) = cur_layerr
                                        lipoka(2, lipoo_total) = block_idd
                                        ' The first send_xyz_ix call returns the index of the
                                        ' record's first pair, which lipodixx keeps. The second
                                        ' call fills the slot after it. The explosion pass relies
                                        ' on this consecutive layout when it reads ins_ix + 1 and
                                        ' ins_ix + 2. Y is stored negated, as in every kind in
                                        ' this method.
                                        lipodixx(lipoo_total) = send_xyz_ix(x1, y1 * -1)
                                        send_xyz_ix(x2, y2 * -1)
                                        lipodizz(lipoo_total) = -1
                                        ' resource_index marks where this record's extra
                                        ' values will start. If a send_rsc_izz call added
                                        ' entries, the total has moved, so the record points
                                        ' at them and send_rsc_izz(-1, 0) ends the list.
                                        ' Otherwise lipodizz stays -1.
                                        resource_index = lipod_rz_stak_total
                                        ' Slot 5 holds the colour, and it is written only for a
                                        ' colour of 0 or more. Code 62 = 0 was already turned into
                                        ' -1 when read.
                                        If Not cur_colour < 0 Then send_rsc_izz(5, cur_colour)
                                        If Not resource_index = lipod_rz_stak_total Then
                                            lipodizz(lipoo_total) = resource_index
                                            send_rsc_izz(-1, 0)
                                        End If
                                        lipoo_total += 1
                                    Next
                                End If
                            End If
                        End If

                        ' LINE
                        If q44 = 1 Then
                            ' The LINE branch stops scanning as soon as all six end coordinates
                            ' are seen, so pairs after them are not checked.
                            block_is_exploding = False
                            For doing_count = 0 To doing_codes_count - 1
                                If doing_codes(0, doing_count) = 60 Then
                                    If Val(doing_codes(1, doing_count)) <> 0 Then
                                        clr_flags()
                                        Exit For
                                    End If
                                End If
                                If doing_codes(0, doing_count) = 10 Then
                                    x1 = Val(doing_codes(1, doing_count)) - block_id_xx_dps
                                    x1_flag = True
                                End If
                                If doing_codes(0, doing_count) = 20 Then
                                    y1 = Val(doing_codes(1, doing_count)) - block_id_y_dps
                                    y1_flag = True
                                End If
                                If doing_codes(0, doing_count) = 30 Then
                                    z1 = Val(doing_codes(1, doing_count)) - block_id_z_dps
                                    z1_flag = True
                                End If
                                If doing_codes(0, doing_count) = 11 Then
                                    x2 = Val(doing_codes(1, doing_count)) - block_id_xx_dps
                                    x2_flag = True
                                End If
                                If doing_codes(0, doing_count) = 21 Then
                                    y2 = Val(doing_codes(1, doing_count)) - block_id_y_dps
                                    y2_flag = True
                                End If
                                If doing_codes(0, doing_count) = 31 Then
                                    z2 = Val(doing_codes(1, doing_count)) - block_id_z_dps
                                    z2_flag = True
                                End If
                                ' All six coordinates must be present before the line counts.
                                If x1_flag And x2_flag And y1_flag And y2_flag And z1_flag And z2_flag Then
                                    block_is_exploding = True
                                    Exit For
                                End If
                            Next
                            clr_flags()
                            ' A line whose ends match to three decimals is dropped. Example:
                            ' (1.0004, 2, 0) and (1.0001, 2, 0) round to the same point.
                            If Math.Round(x1, 3) = Math.Round(x2, 3) And Math.Round(y1, 3) = Math.Round(y2, 3) And Math.Round(z1, 3) = Math.Round(z2, 3) Then
                                block_is_exploding = False
                            End If
                            If block_is_exploding Then
                                If Not check_entity_processing_permitted(block_idd) Then
                                    chk_dxf_array("lip", 1000, 1, False)
                                    lipoka(0, lipoo_total) = 20
                                    lipoka(1, lipoo_total) = cur_layerr
                                    lipoka(2, lipoo_total) = block_idd
                                    lipodixx(lipoo_total) = send_xyz_ix(x1, y1 * -1)
                                    send_xyz_ix(x2, y2 * -1)
                                    lipodizz(lipoo_total) = -1
                                    resource_index = lipod_rz_stak_total
                                    ' Z values are stored only when one of them is not 0, in
                                    ' slots 0 and 1.
                                    If Not z1 = 0 Or Not z2 = 0 Then
                                        send_rsc_izz(0, z1)
                                        send_rsc_izz(1, z2)
                                    End If
                                    If Not cur_colour < 0 Then send_rsc_izz(5, cur_colour)
                                    ' Slot 7 holds the linetype code from the code 6 mapping
                                    ' further down, from 0 to 4. A value of -1, meaning no
                                    ' linetype or one that matched nothing, stores nothing.
                                    If Not cur_linetype_codEe < 0 Then send_rsc_izz(7, cur_linetype_codEe)
                                    If Not resource_index = lipod_rz_stak_total Then
                                        lipodizz(lipoo_total) = resource_index
                                        send_rsc_izz(-1, 0)
                                    End If
                                    lipoo_total += 1
                                End If
                            End If
                        End If

                        ' POLYLINE / LWPOLYLINE
                        poly_dump_type = -1
                        If q44 = 8 Then poly_dump_type = 1
                        If q44 = 3 Then poly_dump_type = 0

                        ' q44 3 (LWPOLYLINE) gives type 0, and q44 8 (POLYLINE) gives type 1.
                        If Not poly_dump_type < 0 Then
                            ' Per-polyline state is reset: no vertex stored, bulge and width 0,
                            ' and the shape open until a code 70 with bit 1 is read.
                            poly_dump_count = 0
                            q69 = 0
                            q70 = 0
                            q9View = -1
                            poly_dump_closedd = False
                            ' A polyline cannot have more vertices than stored pairs, so
                            ' sizing to the pair count plus 50 avoids growing inside the loop.
                            ' Nothing needs preserving because the arrays are refilled.
                            If Not poly_dump_x.GetUpperBound(0) > doing_codes_count Then
                                ReDim poly_dump_x(doing_codes_count + 50)
                                ReDim poly_dump_y(doing_codes_count + 50)
                                ReDim poly_dump_stat(doing_codes_count + 50)
                                ReDim poly_dump_bulge(doing_codes_count + 50)
                                ReDim poly_dump_width(doing_codes_count + 50)
                            End If
                            For doing_count = 0 To doing_codes_count - 1
                                If doing_codes(0, doing_count) = 60 Then
                                    If Val(doing_codes(1, doing_count)) <> 0 Then
                                        poly_dump_count = 0
                                        clr_flags()
                                        Exit For
                                    End If
                                End If
                                ' Bulge (42) and width (43) follow their vertex's 10/20. They
                                ' are written to the previous vertex when the next 10 arrives,
                                ' and to the last vertex after the loop.
                                If doing_codes(0, doing_count) = 10 Then
                                    If Not q9View < 0 Then
                                        poly_dump_bulge(q9View) = q70
                                        poly_dump_width(q9View) = q69
                                        ' Only the bulge is reset per vertex; a width carries
                                        ' over to the following vertices until another 43 is
                                        ' read.
                                        q70 = 0
                                    End If
                                    x1 = Val(doing_codes(1, doing_count)) - block_id_xx_dps
                                    x1_flag = True
                                End If
                                If doing_codes(0, doing_count) = 20 Then
                                    y1 = Val(doing_codes(1, doing_count)) - block_id_y_dps
                                    y1_flag = True
                                End If
                                ' An extrusion pair drops whichever vertex was stored last before
                                ' it. When no vertex has been stored yet, q9View is -1 and the
                                ' pair has no effect.
                                If doing_codes(0, doing_count) = 210 Or doing_codes(0, doing_count) = 220 Or doing_codes(0, doing_count) = 230 Then
                                    If Not q9View < 0 Then poly_dump_stat(q9View) = False
                                End If
                                If doing_codes(0, doing_count) = 42 Then
                                    ' A bulge of 0 means a straight segment; any other value makes
                                    ' the vertex start an arc in the split below, with the value
                                    ' passed on as addanarc's curvature.
                                    q70 = Val(doing_codes(1, doing_count))
                                End If
                                If doing_codes(0, doing_count) = 66 Then
                                End If
                                If doing_codes(0, doing_count) = 43 Then
                                    q69 = Val(doing_codes(1, doing_count))
                                End If
                                ' Bit 1 of the polyline flags means closed.
                                If doing_codes(0, doing_count) = 70 Then
                                    ' q57 is an Integer, so And 1 isolates the lowest flag bit.
                                    ' While vertices are being read their own 70 pairs arrive
                                    ' renamed 707, so only the header's flag is tested here.
                                    q57 = Val(doing_codes(1, doing_count))
                                    q57 = q57 And 1
                                    If q57 = 1 Then poly_dump_closedd = True
                                End If
                                ' Bit 16 in a vertex's flags (spline frame control point in
                                ' DXF) drops that vertex.
                                If doing_codes(0, doing_count) = 707 Then
                                    ' Example: a vertex flag of 24 (16 + 8) gives 24 And 16 = 16,
                                    ' so that vertex is marked dropped; a flag of 8 keeps it.
                                    q57 = Val(doing_codes(1, doing_count))
                                    q57 = q57 And 16
                                    If q57 = 16 Then
                                        If Not q9View < 0 Then poly_dump_stat(q9View) = False
                                    End If
                                End If
                                If x1_flag And y1_flag Then
                                    q9View = poly_dump_count
                                    poly_dump_stat(poly_dump_count) = True
                                    poly_dump_x(poly_dump_count) = x1
                                    ' Y is negated as the vertex is stored, so the arc calls
                                    ' later negate it again to pass the file's Y.
                                    poly_dump_y(poly_dump_count) = y1 * -1
                                    poly_dump_count += 1
                                    clr_flags()
                                End If
                            Next

                            ' Nothing is emitted when no vertex was found.
                            If Not x1_flag And Not y1_flag And poly_dump_count = 0 Then
                            Else
                                ' The last stored vertex gets its pending bulge and width here,
                                ' because no further 10 arrives to trigger the write-back.
                                If Not q9View < 0 Then
                                    poly_dump_bulge(q9View) = q70
                                    poly_dump_width(q9View) = q69
                                End If

                                If poly_dump_count > 1 Then
                                    ' A POLYLINE's first 10/20 pair is the header's own point,
                                    ' not a vertex, so it is dropped.
                                    If poly_dump_type = 1 Then poly_dump_stat(0) = False

                                    ' Moves the kept vertices to the front, carrying their
                                    ' bulge and width.
                                    q3aa = 0
                                    For doing_count = 0 To poly_dump_count - 1
                                        If poly_dump_stat(doing_count) Then
                                            poly_dump_x(q3aa) = poly_dump_x(doing_count)
                                            poly_dump_y(q3aa) = poly_dump_y(doing_count)
                                            poly_dump_bulge(q3aa) = poly_dump_bulge(doing_count)
                                            poly_dump_width(q3aa) = poly_dump_width(doing_count)
                                            q3aa += 1
                                        End If
                                    Next
                                    ' Example: stat flags True, False, True, True for four
                                    ' vertices give a count of 3, with vertices 0, 2 and 3 moved
                                    ' to slots 0, 1 and 2.
                                    poly_dump_count = q3aa

                                    ' The count is checked again because dropping the header point
                                    ' or flagged vertices can leave fewer than two.
                                    If poly_dump_count > 1 Then
                                        If Not check_entity_processing_permitted(block_idd) Then
                                            q56 = 0
                                            ' q56 reaches 2 only for a closed two-vertex
                                            ' polyline whose bulges are both 1 or both -1.
                                            If poly_dump_count = 2 And poly_dump_closedd Then q56 += 1
                                            ' Bulge 1 or -1 means a half circle. Two matching half
                                            ' circles on a closed two-vertex polyline make a full
                                            ' ring, and that case is stored as one record instead
                                            ' of two arcs.
                                            If poly_dump_bulge(0) = 1 And poly_dump_bulge(1) = 1 Then
                                                q56 += 1
                                            ElseIf poly_dump_bulge(0) = -1 And poly_dump_bulge(1) = -1 Then
                                                q56 += 1
                                            End If

                                            If q56 = 2 Then
                                                ' two half circle bulges make a donut
                                                x2 = get_distance_Doublee(poly_dump_x(0), poly_dump_y(0), poly_dump_x(1), poly_dump_y(1))
                                                ' Example: vertices (0, 0) and (4, 0) with width 1
                                                ' give a distance of 4 and an outer radius of (4 +
                                                ' 1) / 2 = 2.5. The inner radius below is (4 - 1) /
                                                ' 2 = 1.5 and the centre (2, 0). The centre's Y is
                                                ' already negated, because poly_dump_y holds negated
                                                ' values.
                                                x2 = (x2 + poly_dump_width(0)) / 2
                                                x1 = poly_dump_x(0) + (poly_dump_x(1) - poly_dump_x(0)) / 2
                                                y1 = poly_dump_y(0) + (poly_dump_y(1) - poly_dump_y(0)) / 2
                                                chk_dxf_array("lip", 1000, 1, False)
                                                lipoka(0, lipoo_total) = 15
                                                lipoka(1, lipoo_total) = cur_layerr
                                                lipoka(2, lipoo_total) = block_idd
                                                z2 = get_distance_Doublee(poly_dump_x(0), poly_dump_y(0), poly_dump_x(1), poly_dump_y(1))
                                                z2 = (z2 - poly_dump_width(0)) / 2
                                                ' A kind 15 record is (outer radius, inner radius)
                                                ' followed by the centre; the HATCH branch writes
                                                ' the same kind with an inner radius of 0.
                                                lipodixx(lipoo_total) = send_xyz_ix(x2, z2)
                                                send_xyz_ix(x1, y1)
                                                lipodizz(lipoo_total) = -1
                                                resource_index = lipod_rz_stak_total
                                                If Not cur_colour < 0 Then send_rsc_izz(5, cur_colour)
                                                If Not cur_linetype_codEe < 0 Then send_rsc_izz(7, cur_linetype_codEe)
                                                If Not resource_index = lipod_rz_stak_total Then
                                                    lipodizz(lipoo_total) = resource_index
                                                    send_rsc_izz(-1, 0)
                                                End If
                                                lipoo_total += 1
                                            Else
                                                ' The split state is reset for each polyline.
                                                ' seg_arc_count counts emitted arcs, which decides
                                                ' later how a closed polyline's last run is
                                                ' finished.
                                                seg_close_back = False
                                                seg_arc_count = 0
                                                seg_start = 0
                                                seg_next = 0
                                                seg_start = 0
                                                ' Splits the polyline into straight runs and arcs.
                                                ' Each pass scans from seg_start for the next vertex
                                                ' with a bulge, and the straight vertices before it
                                                ' are counted in line_op_count. Example: five open
                                                ' vertices with a bulge only on vertex 2 give a run
                                                ' 0-1-2, an arc from 2 to 3, then a run 3-4.
                                                Do
                                                    ' line_op_count is reset on each pass, so it counts
                                                    ' only the straight vertices found from seg_start
                                                    ' onward in this pass.
                                                    line_op_count = 0
                                                    seg_kind = -1
                                                    ' seg_start reaching the vertex count means the
                                                    ' previous arc ended on the last vertex, so nothing
                                                    ' is left to emit.
                                                    If Not seg_start < poly_dump_count Then Exit Do

                                                    For doing_count = seg_start To poly_dump_count - 1
                                                        If Not poly_dump_bulge(doing_count) = 0 Then
                                                            x1 = poly_dump_x(doing_count)
                                                            y1 = poly_dump_y(doing_count)
                                                            ' x1 and y1 keep the bulged vertex and az1 its
                                                            ' bulge. They are still valid after the loop, where
                                                            ' the arc is emitted from them.
                                                            az1 = poly_dump_bulge(doing_count)
                                                            ' A bulge on the last vertex describes the closing
                                                            ' segment, which exists only when the polyline is
                                                            ' closed.
                                                            If Not doing_count < poly_dump_count - 1 Then
                                                                seg_kind = 2
                                                                Exit For
                                                            End If
                                                            seg_kind = 1
                                                            x2 = poly_dump_x(doing_count + 1)
                                                            y2 = poly_dump_y(doing_count + 1)
                                                            seg_next = doing_count + 1
                                                            Exit For
                                                        End If
                                                        ' Straight vertices before a bulge are counted.
                                                        ' seg_kind stays 0 only when the scan reaches the
                                                        ' end without meeting a bulge.
                                                        seg_kind = 0
                                                        line_op_count += 1
                                                    Next

                                                    If seg_kind < 0 Then Exit Do

                                                    ' bulge on the last vertex
                                                    If seg_kind = 2 Then
                                                        ' The run here covers the straight vertices plus the
                                                        ' bulged last vertex, added through the +1, so it
                                                        ' ends where the closing arc starts. Example: four
                                                        ' closed vertices with a bulge only on vertex 3 give
                                                        ' a run 0-1-2-3, then an arc from 3 back to 0.
                                                        If line_op_count > 0 Then
                                                            chk_dxf_array("lip", 1000, 1, False)
                                                            lipoka(0, lipoo_total) = 29
                                                            lipoka(1, lipoo_total) = cur_layerr
                                                            lipoka(2, lipoo_total) = block_idd
                                                            line_op_count += 1
                                                            ' A run's header pair is (point count, closed flag),
                                                            ' followed by that many points.
                                                            lipodixx(lipoo_total) = send_xyz_ix(line_op_count, 0)
                                                            lipodizz(lipoo_total) = -1
                                                            resource_index = lipod_rz_stak_total
                                                            If Not cur_colour < 0 Then send_rsc_izz(5, cur_colour)
                                                            If Not cur_linetype_codEe < 0 Then send_rsc_izz(7, cur_linetype_codEe)
                                                            If Not resource_index = lipod_rz_stak_total Then
                                                                lipodizz(lipoo_total) = resource_index
                                                                send_rsc_izz(-1, 0)
                                                            End If
                                                            lipoo_total += 1
                                                            ' The points follow the header in order, taken from
                                                            ' seg_start onward.
                                                            For doing_count = 0 To line_op_count - 1
                                                                send_xyz_ix(poly_dump_x(seg_start + doing_count), poly_dump_y(seg_start + doing_count))
                                                            Next
                                                        End If
                                                        ' An open polyline with a bulge on its last vertex
                                                        ' gets no arc, because that closing segment does not
                                                        ' exist.
                                                        If poly_dump_closedd Then
                                                            If Not check_entity_processing_permitted(block_idd) Then
                                                                x2 = poly_dump_x(0)
                                                                y2 = poly_dump_y(0)
                                                                ' Closing arc from the last vertex back to the
                                                                ' first.
                                                                addanarc(x1, y1 * -1, x2, y2 * -1, az1)
                                                                seg_arc_count += 1
                                                            End If
                                                        End If
                                                        Exit Do
                                                    End If

                                                    ' lines then an arc
                                                    If seg_kind = 1 Then
                                                        ' The run includes the bulged vertex itself (hence
                                                        ' the +1), so it meets the arc exactly.
                                                        If line_op_count <> 0 Then
                                                            If Not check_entity_processing_permitted(block_idd) Then
                                                                line_op_count += 1
                                                                chk_dxf_array("lip", 1000, 1, False)
                                                                lipoka(0, lipoo_total) = 29
                                                                lipoka(1, lipoo_total) = cur_layerr
                                                                lipoka(2, lipoo_total) = block_idd
                                                                lipodixx(lipoo_total) = send_xyz_ix(line_op_count, 0)
                                                                lipodizz(lipoo_total) = -1
                                                                resource_index = lipod_rz_stak_total
                                                                If Not cur_colour < 0 Then send_rsc_izz(5, cur_colour)
                                                                If Not cur_linetype_codEe < 0 Then send_rsc_izz(7, cur_linetype_codEe)
                                                                If Not resource_index = lipod_rz_stak_total Then
                                                                    lipodizz(lipoo_total) = resource_index
                                                                    send_rsc_izz(-1, 0)
                                                                End If
                                                                lipoo_total += 1
                                                                For doing_count = 0 To line_op_count - 1
                                                                    send_xyz_ix(poly_dump_x(seg_start + doing_count), poly_dump_y(seg_start + doing_count))
                                                                Next
                                                            End If
                                                        End If
                                                        If Not check_entity_processing_permitted(block_idd) Then
                                                            ' Arc from the bulged vertex to the next one, with
                                                            ' the bulge giving its curvature.
                                                            addanarc(x1, y1 * -1, x2, y2 * -1, az1)
                                                            seg_arc_count += 1
                                                        End If
                                                        ' The next pass starts at the arc's end vertex.
                                                        seg_start = seg_next
                                                    End If

                                                    ' only lines left
                                                    If seg_kind = 0 Then
                                                        ' A run of one vertex is kept only for a closed
                                                        ' polyline that already has arcs; that vertex plus
                                                        ' the appended first vertex make the closing line.
                                                        ' Example: closed vertices 0 to 2 with bulges on 0
                                                        ' and 1 give arcs 0-1 and 1-2, then the run 2-0. For
                                                        ' an open polyline, a single vertex left after an
                                                        ' arc is that arc's end point and is not emitted.
                                                        If line_op_count > 1 Or (line_op_count = 1 AndAlso seg_arc_count <> 0 AndAlso poly_dump_closedd) Then
                                                            chk_dxf_array("lip", 1000, 1, False)
                                                            lipoka(0, lipoo_total) = 29
                                                            lipoka(1, lipoo_total) = cur_layerr
                                                            lipoka(2, lipoo_total) = block_idd
                                                            seg_close_back = False
                                                            ' Once arcs have been emitted, this last run does
                                                            ' not start at vertex 0, so a closed flag would join
                                                            ' it to its own start. Instead the first vertex is
                                                            ' appended and the flag stays 0. With no arcs the
                                                            ' whole polyline is this one run, and the flag is
                                                            ' set.
                                                            If poly_dump_closedd Then
                                                                If seg_arc_count <> 0 Then
                                                                    lipodixx(lipoo_total) = send_xyz_ix(line_op_count + 1, 0)
                                                                    lipodizz(lipoo_total) = -1
                                                                    seg_close_back = True
                                                                Else
                                                                    lipodixx(lipoo_total) = send_xyz_ix(line_op_count, 1)
                                                                    lipodizz(lipoo_total) = -1
                                                                End If
                                                            Else
                                                                lipodixx(lipoo_total) = send_xyz_ix(line_op_count, 0)
                                                                lipodizz(lipoo_total) = -1
                                                            End If
                                                            resource_index = lipod_rz_stak_total
                                                            If Not cur_colour < 0 Then send_rsc_izz(5, cur_colour)
                                                            If Not cur_linetype_codEe < 0 Then send_rsc_izz(7, cur_linetype_codEe)
                                                            If Not resource_index = lipod_rz_stak_total Then
                                                                lipodizz(lipoo_total) = resource_index
                                                                send_rsc_izz(-1, 0)
                                                            End If
                                                            lipoo_total += 1
                                                            For doing_count = 0 To line_op_count - 1
                                                                send_xyz_ix(poly_dump_x(seg_start + doing_count), poly_dump_y(seg_start + doing_count))
                                                            Next
                                                            If seg_close_back Then
                                                                send_xyz_ix(poly_dump_x(0), poly_dump_y(0))
                                                            End If
                                                        End If
                                                        ' Only straight vertices remain, so the split ends
                                                        ' here.
                                                        Exit Do
                                                    End If
                                                Loop
                                            End If
                                        End If
                                    End If
                                End If
                                ' Resetting here keeps a half-read vertex from carrying into the
                                ' next entity's branch.
                                clr_flags()
                            End If
                        End If

                        ' SPLINE
                        If q44 = 17 Then
                            ' The spline reuses the polyline arrays. q55 starts at -1, so 10/20
                            ' pairs count until a code 74 says fit points exist.
                            poly_dump_count = 0
                            poly_dump_closedd = False
                            q55 = -1
                            For doing_count = 0 To doing_codes_count - 1
                                If doing_codes(0, doing_count) = 60 Then
                                    If Val(doing_codes(1, doing_count)) <> 0 Then
                                        clr_flags()
                                        Exit For
                                    End If
                                End If
                                ' Once code 74 has given a positive fit-point count, later
                                ' 10/20 pairs are ignored and the 11/21 fit points are used.
                                ' With no fit points, the 10/20 control points are used.
                                If Not q55 > 0 Then
                                    If doing_codes(0, doing_count) = 10 Then
                                        x1 = Val(doing_codes(1, doing_count)) - block_id_xx_dps
                                        x1_flag = True
                                    End If
                                    If doing_codes(0, doing_count) = 20 Then
                                        y1 = Val(doing_codes(1, doing_count)) - block_id_y_dps
                                        y1_flag = True
                                    End If
                                End If
                                If doing_codes(0, doing_count) = 11 Then
                                    x1 = Val(doing_codes(1, doing_count)) - block_id_xx_dps
                                    x1_flag = True
                                End If
                                If doing_codes(0, doing_count) = 21 Then
                                    y1 = Val(doing_codes(1, doing_count)) - block_id_y_dps
                                    y1_flag = True
                                End If
                                If doing_codes(0, doing_count) = 74 Then
                                    ' 10/20 pairs that come before the 74 pair are still stored,
                                    ' because q55 is -1 until then.
                                    q55 = Val(doing_codes(1, doing_count))
                                End If
                                If doing_codes(0, doing_count) = 70 Then
                                    q57 = Val(doing_codes(1, doing_count))
                                    q57 = q57 And 1
                                    If q57 = 1 Then poly_dump_closedd = True
                                End If
                                If x1_flag And y1_flag Then
                                    ' Grows by 50 with Preserve, since the point count is not
                                    ' known beforehand here.
                                    If Not poly_dump_x.GetUpperBound(0) > poly_dump_count Then
                                        ReDim Preserve poly_dump_x(poly_dump_count + 50)
                                        ReDim Preserve poly_dump_y(poly_dump_count + 50)
                                        ReDim Preserve poly_dump_stat(poly_dump_count + 50)
                                        ReDim Preserve poly_dump_bulge(poly_dump_count + 50)
                                        ReDim Preserve poly_dump_width(poly_dump_count + 50)
                                    End If
                                    poly_dump_stat(poly_dump_count) = True
                                    poly_dump_x(poly_dump_count) = x1
                                    poly_dump_y(poly_dump_count) = y1
                                    poly_dump_count += 1
                                    clr_flags()
                                End If
                            Next
                            ' A spline needs at least two points.
                            If Not poly_dump_count < 2 Then
                                If Not check_entity_processing_permitted(block_idd) Then
                                    chk_dxf_array("lip", 1000, 1, False)
                                    lipoka(0, lipoo_total) = 44
                                    lipoka(1, lipoo_total) = cur_layerr
                                    lipoka(2, lipoo_total) = block_idd
                                    If poly_dump_closedd Then
                                        ' The header is (point count, 1 when closed or 0 when
                                        ' open), the same layout as the polyline runs of kind 29.
                                        lipodixx(lipoo_total) = send_xyz_ix(poly_dump_count, 1)
                                        lipodizz(lipoo_total) = -1
                                    Else
                                        lipodixx(lipoo_total) = send_xyz_ix(poly_dump_count, 0)
                                        lipodizz(lipoo_total) = -1
                                    End If
                                    resource_index = lipod_rz_stak_total
                                    If Not cur_colour < 0 Then send_rsc_izz(5, cur_colour)
                                    If Not cur_linetype_codEe < 0 Then send_rsc_izz(7, cur_linetype_codEe)
                                    If Not resource_index = lipod_rz_stak_total Then
                                        lipodizz(lipoo_total) = resource_index
                                        send_rsc_izz(-1, 0)
                                    End If
                                    lipoo_total += 1
                                    For doing_count = 0 To poly_dump_count - 1
                                        ' Spline Y is negated here, unlike polylines, where it
                                        ' is negated when stored.
                                        send_xyz_ix(poly_dump_x(doing_count), poly_dump_y(doing_count) * -1)
                                    Next
                                End If
                            End If
                        End If

                        ' 3DFACE
                        If q44 = 16 Then
                            ' The 3DFACE branch reads X and Y of four corners through codes 10 to
                            ' 13 and 20 to 23; the Z codes 30 to 33 are not read.
                            block_is_exploding = False
                            For doing_count = 0 To doing_codes_count - 1
                                If doing_codes(0, doing_count) = 60 Then
                                    If Val(doing_codes(1, doing_count)) <> 0 Then
                                        clr_flags()
                                        Exit For
                                    End If
                                End If
                                If doing_codes(0, doing_count) = 10 Then
                                    x1 = Val(doing_codes(1, doing_count)) - block_id_xx_dps
                                    x1_flag = True
                                End If
                                If doing_codes(0, doing_count) = 20 Then
                                    y1 = Val(doing_codes(1, doing_count)) - block_id_y_dps
                                    y1_flag = True
                                End If
                                If doing_codes(0, doing_count) = 11 Then
                                    x2 = Val(doing_codes(1, doing_count)) - block_id_xx_dps
                                    x2_flag = True
                                End If
                                If doing_codes(0, doing_count) = 21 Then
                                    y2 = Val(doing_codes(1, doing_count)) - block_id_y_dps
                                    y2_flag = True
                                End If
                                ' Corners 3 and 4 are held in z1/z2 and az1/az2; these are X
                                ' and Y, not Z values.
                                If doing_codes(0, doing_count) = 12 Then
                                    z1 = Val(doing_codes(1, doing_count)) - block_id_xx_dps
                                    z1_flag = True
                                End If
                                If doing_codes(0, doing_count) = 22 Then
                                    z2 = Val(doing_codes(1, doing_count)) - block_id_y_dps
                                    z2_flag = True
                                End If
                                If doing_codes(0, doing_count) = 13 Then
                                    az1 = Val(doing_codes(1, doing_count)) - block_id_xx_dps
                                    az1_flag = True
                                End If
                                If doing_codes(0, doing_count) = 23 Then
                                    az2 = Val(doing_codes(1, doing_count)) - block_id_y_dps
                                    az2_flaga = True
                                End If
                            Next
                            ' All eight corner values must be present; a face missing any of them
                            ' is not written.
                            If x1_flag And x2_flag And y1_flag And y2_flag And z1_flag And z2_flag And az1_flag And az2_flaga Then
                                block_is_exploding = True
                                ' A negative result rejects the face, and a positive one
                                ' mirrors all four X coordinates.
                                q1a = chk_210_220_230_codes()
                                If q1a < 0 Then block_is_exploding = False
                                If q1a > 0 Then
                                    x1 *= -1
                                    x2 *= -1
                                    z1 *= -1
                                    az1 *= -1
                                End If
                            End If
                            clr_flags()
                            If x1 = x2 And y1 = y2 And z1 = z2 Then block_is_exploding = False
                            If block_is_exploding Then
                                ' When the fourth corner equals the third, the face is a
                                ' triangle. block_is_exploding is reused to hold this, and the
                                ' third edge then runs from corner 3 back to corner 1.
                                ' Otherwise two edges run 3-4 and 4-1.
                                If z1 = az1 And z2 = az2 Then
                                Else
                                    block_is_exploding = False
                                End If
                                ' Each edge becomes its own two-point record of kind 20.
                                If Not check_entity_processing_permitted(block_idd) Then
                                    chk_dxf_array("lip", 1000, 1, False)
                                    lipoka(0, lipoo_total) = 20
                                    lipoka(1, lipoo_total) = cur_layerr
                                    lipoka(2, lipoo_total) = block_idd
                                    ' 3DFACE edges carry no colour or linetype slots, so lipodizz
                                    ' stays -1 for these records.
                                    lipodizz(lipoo_total) = -1
                                    lipodixx(lipoo_total) = send_xyz_ix(x1, y1 * -1)
                                    send_xyz_ix(x2, y2 * -1)
                                    lipoo_total += 1

                                    chk_dxf_array("lip", 1000, 1, False)
                                    lipoka(0, lipoo_total) = 20
                                    lipoka(1, lipoo_total) = cur_layerr
                                    lipoka(2, lipoo_total) = block_idd
                                    lipodizz(lipoo_total) = -1
                                    lipodixx(lipoo_total) = send_xyz_ix(x2, y2 * -1)
                                    send_xyz_ix(z1, z2 * -1)
                                    lipoo_total += 1

                                    If block_is_exploding Then
                                        chk_dxf_array("lip", 1000, 1, False)
                                        lipoka(0, lipoo_total) = 20
                                        lipoka(1, lipoo_total) = cur_layerr
                                        lipoka(2, lipoo_total) = block_idd
                                        lipodizz(lipoo_total) = -1
                                        lipodixx(lipoo_total) = send_xyz_ix(z1, z2 * -1)
                                        send_xyz_ix(x1, y1 * -1)
                                        lipoo_total += 1
                                    Else
                                        chk_dxf_array("lip", 1000, 1, False)
                                        lipoka(0, lipoo_total) = 20
                                        lipoka(1, lipoo_total) = cur_layerr
                                        lipoka(2, lipoo_total) = block_idd
                                        lipodizz(lipoo_total) = -1
                                        lipodixx(lipoo_total) = send_xyz_ix(z1, z2 * -1)
                                        send_xyz_ix(az1, az2 * -1)
                                        lipoo_total += 1

                                        chk_dxf_array("lip", 1000, 1, False)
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

                        ' SOLID
                        If q44 = 15 Then
                            ' The SOLID branch collects the same four corners in the same
                            ' variables as 3DFACE, but it writes filled triangles of kind 33
                            ' instead of edges.
                            block_is_exploding = False
                            For doing_count = 0 To doing_codes_count - 1
                                If doing_codes(0, doing_count) = 60 Then
                                    If Val(doing_codes(1, doing_count)) <> 0 Then
                                        clr_flags()
                                        Exit For
                                    End If
                                End If
                                If doing_codes(0, doing_count) = 10 Then
                                    x1 = Val(doing_codes(1, doing_count)) - block_id_xx_dps
                                    x1_flag = True
                                End If
                                If doing_codes(0, doing_count) = 20 Then
                                    y1 = Val(doing_codes(1, doing_count)) - block_id_y_dps
                                    y1_flag = True
                                End If
                                If doing_codes(0, doing_count) = 11 Then
                                    x2 = Val(doing_codes(1, doing_count)) - block_id_xx_dps
                                    x2_flag = True
                                End If
                                If doing_codes(0, doing_count) = 21 Then
                                    y2 = Val(doing_codes(1, doing_count)) - block_id_y_dps
                                    y2_flag = True
                                End If
                                If doing_codes(0, doing_count) = 12 Then
                                    z1 = Val(doing_codes(1, doing_count)) - block_id_xx_dps
                                    z1_flag = True
                                End If
                                If doing_codes(0, doing_count) = 22 Then
                                    z2 = Val(doing_codes(1, doing_count)) - block_id_y_dps
                                    z2_flag = True
                                End If
                                If doing_codes(0, doing_count) = 13 Then
                                    az1 = Val(doing_codes(1, doing_count)) - block_id_xx_dps
                                    az1_flag = True
                                End If
                                If doing_codes(0, doing_count) = 23 Then
                                    az2 = Val(doing_codes(1, doing_count)) - block_id_y_dps
                                    az2_flaga = True
                                End If
                            Next
                            If x1_flag And x2_flag And y1_flag And y2_flag And z1_flag And z2_flag And az1_flag And az2_flaga Then
                                block_is_exploding = True
                                ' Same extrusion rule as for faces; rejects and conversions
                                ' are counted for the final report.
                                q1a = chk_210_220_230_codes()
                                If q1a < 0 Then
                                    solid_extrusion_reject_count += 1
                                    block_is_exploding = False
                                End If
                                If q1a > 0 Then
                                    x1 *= -1
                                    x2 *= -1
                                    z1 *= -1
                                    az1 *= -1
                                    solid_extrusion_convert_count += 1
                                End If
                            End If
                            clr_flags()
                            If x1 = x2 And y1 = y2 And z1 = z2 Then block_is_exploding = False
                            If block_is_exploding Then
                                ' Equal third and fourth corners mean a single triangle.
                                ' Otherwise a second triangle from corners 2, 3 and 4 is
                                ' added; with DXF's solid corner order (third and fourth
                                ' crossed), the two triangles cover the quadrilateral.
                                If z1 = az1 And z2 = az2 Then
                                Else
                                    block_is_exploding = False
                                End If
                                If Not check_entity_processing_permitted(block_idd) Then
                                    chk_dxf_array("lip", 1000, 1, False)
                                    ' A kind 33 record is three pairs forming one triangle; colour
                                    ' is its only extra value.
                                    lipoka(0, lipoo_total) = 33
                                    lipoka(1, lipoo_total) = cur_layerr
                                    lipoka(2, lipoo_total) = block_idd
                                    lipodizz(lipoo_total) = -1
                                    lipodixx(lipoo_total) = send_xyz_ix(x1, y1 * -1)
                                    send_xyz_ix(x2, y2 * -1)
                                    send_xyz_ix(z1, z2 * -1)
                                    resource_index = lipod_rz_stak_total
                                    If Not cur_colour < 0 Then send_rsc_izz(5, cur_colour)
                                    If Not resource_index = lipod_rz_stak_total Then
                                        lipodizz(lipoo_total) = resource_index
                                        send_rsc_izz(-1, 0)
                                    End If
                                    lipoo_total += 1
                                    If Not block_is_exploding Then
                                        chk_dxf_array("lip", 1000, 1, False)
                                        lipoka(0, lipoo_total) = 33
                                        lipoka(1, lipoo_total) = cur_layerr
                                        lipoka(2, lipoo_total) = block_idd
                                        lipodizz(lipoo_total) = -1
                                        lipodixx(lipoo_total) = send_xyz_ix(x2, y2 * -1)
                                        send_xyz_ix(z1, z2 * -1)
                                        send_xyz_ix(az1, az2 * -1)
                                        resource_index = lipod_rz_stak_total
                                        If Not cur_colour < 0 Then send_rsc_izz(5, cur_colour)
                                        If Not resource_index = lipod_rz_stak_total Then
                                            lipodizz(lipoo_total) = resource_index
                                            send_rsc_izz(-1, 0)
                                        End If
                                        lipoo_total += 1
                                    End If
                                End If
                            End If
                        End If

                        ' ELLIPSE
                        If q44 = 20 Then
                            ' For ELLIPSE, code 40 is the ratio of the minor axis to the major
                            ' axis, and codes 41 and 42 are the start and end parameters, read
                            ' into az1, az2 and az3.
                            block_is_exploding = False
                            For doing_count = 0 To doing_codes_count - 1
                                If doing_codes(0, doing_count) = 60 Then
                                    If Val(doing_codes(1, doing_count)) <> 0 Then
                                        clr_flags()
                                        Exit For
                                    End If
                                End If
                                If doing_codes(0, doing_count) = 10 Then
                                    x1 = Val(doing_codes(1, doing_count)) - block_id_xx_dps
                                    x1_flag = True
                                End If
                                If doing_codes(0, doing_count) = 20 Then
                                    y1 = Val(doing_codes(1, doing_count)) - block_id_y_dps
                                    y1_flag = True
                                End If
                                If doing_codes(0, doing_count) = 30 Then
                                    z1 = Val(doing_codes(1, doing_count)) - block_id_z_dps
                                    z1_flag = True
                                End If
                                If doing_codes(0, doing_count) = 11 Then
                                    ' The major-axis endpoint (11/21) is relative to the
                                    ' centre, so no block offset is subtracted.
                                    x2 = Val(doing_codes(1, doing_count))
                                    x2_flag = True
                                End If
                                If doing_codes(0, doing_count) = 21 Then
                                    y2 = Val(doing_codes(1, doing_count))
                                    y2_flag = True
                                End If
                                If doing_codes(0, doing_count) = 40 Then
                                    az1 = Val(doing_codes(1, doing_count))
                                    az1_flag = True
                                End If
                                If doing_codes(0, doing_count) = 41 Then
                                    az2 = Val(doing_codes(1, doing_count))
                                    az2_flaga = True
                                End If
                                If doing_codes(0, doing_count) = 42 Then
                                    az3 = Val(doing_codes(1, doing_count))
                                    az3_flag = True
                                End If
                            Next
                            ' Centre, axis endpoint, ratio (40) and both parameters (41, 42)
                            ' must all be present.
                            If x1_flag And x2_flag And y1_flag And z1_flag And y2_flag And az1_flag And az2_flaga And az3_flag Then
                                block_is_exploding = True
                                q1a = chk_210_220_230_codes()
                                ' Both a -1 and a 1 extrusion result reject the ellipse and raise
                                ' the reject count, so only an ellipse with the default extrusion
                                ' or none is drawn.
                                If q1a < 0 Then
                                    ellipse_extrusion_reject_count += 1
                                    block_is_exploding = False
                                End If
                                If q1a > 0 Then
                                    ellipse_extrusion_reject_count += 1
                                    block_is_exploding = False
                                End If
                                clr_flags()
                            End If
                            If block_is_exploding Then
                                ' The centre's Y is negated once here. The plotted offsets are
                                ' later added to this already-negated centre, and the full-circle
                                ' record stores it directly.
                                y1 *= -1
                                ' The parameters are radians. The end becomes a sweep, both
                                ' are turned into degrees (0.0174... is π/180), and negative
                                ' values get 360 added. Example: start 3π/2 and end π/2 give
                                ' start 270° and sweep 180°.
                                az3 -= az2
                                az2 /= 0.017453292519943295
                                az3 /= 0.017453292519943295
                                If az2 < 0 Then az2 += 360
                                If az3 < 0 Then az3 += 360
                                ' Stored in Short variables, so both values are rounded to
                                ' whole degrees.
                                q1bb = az2
                                q1c = az3
                                ' The bearing is taken from the origin to the 11/21 vector, which
                                ' is already relative to the centre.
                                q2a = get_bearingd(0.0, 0.0, x2, y2)
                                ' tx is the major semi-axis length and ty the minor one.
                                ' Example: axis endpoint (3, 4) with ratio 0.5 gives 5 and
                                ' 2.5.
                                tx = get_dist_from_just_lengths(x2, y2)
                                ty = tx * az1
                                ' The ratio is kept in thousandths. A value of 990 or more
                                ' with a sweep over 355° is stored as a full circle with the
                                ' major radius.
                                az1 = Int(az1 * 1000)
                                q13 = False
                                If az1 >= 990 Then
                                    If az3 > 355 Then
                                        ' full circle
                                        If Not check_entity_processing_permitted(block_idd) Then
                                            chk_dxf_array("lip", 1000, 1, False)
                                            lipoka(0, lipoo_total) = 10
                                            lipoka(1, lipoo_total) = cur_layerr
                                            lipoka(2, lipoo_total) = block_idd
                                            ' The full-circle record uses the kind 10 layout of
                                            ' CIRCLE: (radius, 0) then the centre, whose Y was
                                            ' negated above.
                                            lipodixx(lipoo_total) = send_xyz_ix(get_dist_from_just_lengths(x2, y2), 0)
                                            send_xyz_ix(x1, y1)
                                            lipodizz(lipoo_total) = -1
                                            resource_index = lipod_rz_stak_total
                                            If Not cur_colour < 0 Then send_rsc_izz(5, cur_colour)
                                            If Not cur_linetype_codEe < 0 Then send_rsc_izz(7, cur_linetype_codEe)
                                            If Not resource_index = lipod_rz_stak_total Then
                                                lipodizz(lipoo_total) = resource_index
                                                send_rsc_izz(-1, 0)
                                            End If
                                            lipoo_total += 1
                                        End If
                                        q13 = True
                                    End If
                                End If
                                If Not q13 Then
                                    chk_array("xya_redim", 359, -1, True)
                                    ' Every one of the 360 slots is set to -1 first; only the
                                    ' first q1s entries are filled and read afterwards.
                                    For q1a = 0 To 359
                                        xya_plot_array(0, q1a) = -1
                                        xya_plot_array(1, q1a) = -1
                                    Next
                                    q1s = 0
                                    ' q1cc starts at the start angle and rises 10 degrees per
                                    ' point; q1b starts at the full sweep and falls by the same
                                    ' step.
                                    q1cc = q1bb
                                    q1b = q1c
                                    ' Plots a point every 10° from the start, while q1b counts
                                    ' the sweep left. When q1b drops below 0 but not to -10,
                                    ' the exact end angle is added. Example: a 25° sweep plots
                                    ' start, +10, +20, then +25, for four points. A 20° sweep
                                    ' plots start, +10, +20 and stops.
                                    For q1a = q1bb To q1bb + 359
                                        ' Angles are mapped through 450 - a and kept below 360
                                        ' before get_xy_dub, so 0 becomes 90 and 90 becomes 0.
                                        q8 = 360 - q1cc + 90
                                        If Not q8 < 360 Then q8 -= 360
                                        ' get_xy_dub leaves its result in pixel_x and pixel_y,
                                        ' which are read straight after the call. That point is an
                                        ' offset from the centre.
                                        get_xy_dub(q8, ty, ty, tx, tx)
                                        xya_plot_array(0, q1s) = pixel_x
                                        ' The plotted Y is negated to match the stored convention
                                        ' before the centre is added.
                                        xya_plot_array(1, q1s) = pixel_y * -1
                                        q1s += 1
                                        q1b -= 10
                                        q1cc += 10
                                        If q1b < 0 Then
                                            If q1b > -10 Then
                                                q1cc = q1bb + q1c
                                                q8 = 360 - q1cc + 90
                                                If Not q8 < 360 Then q8 -= 360
                                                get_xy_dub(q8, ty, ty, tx, tx)
                                                xya_plot_array(0, q1s) = pixel_x
                                                xya_plot_array(1, q1s) = pixel_y * -1
                                                q1s += 1
                                                Exit For
                                            End If
                                            Exit For
                                        End If
                                    Next
                                    ' The major-axis direction goes through the same 450 - a
                                    ' mapping, wrapped into 0..359, before update_array.
                                    pixel_x = 360 - q2a + 90
                                    If pixel_x < 0 Then pixel_x += 360
                                    If pixel_x >= 360 Then pixel_x -= 360
                                    update_array(pixel_x)
                                    ' At least two points are needed for an outline.
                                    If q1s > 1 Then
                                        ' line_op_count is reused here to count the outline points
                                        ' pushed after the header.
                                        line_op_count = 0
                                        ' The header pair is pushed first because the point
                                        ' count is only known after the points. It is
                                        ' overwritten with (count, 0) once they are in.
                                        lipodixx(lipoo_total) = send_xyz_ix(0.0, 0.0)
                                        For q1a = 0 To q1s - 1
                                            ' Plotted points are offsets from the centre, which
                                            ' is added here; the centre's Y was negated above.
                                            send_xyz_ix(x1 + xya_plot_array(0, q1a), y1 + xya_plot_array(1, q1a))
                                            line_op_count += 1
                                        Next
                                        chk_dxf_array("lip", 1000, 1, False)
                                        lipoka(0, lipoo_total) = 29
                                        lipoka(1, lipoo_total) = cur_layerr
                                        lipoka(2, lipoo_total) = block_idd
                                        ' The placeholder header is filled in place with the real
                                        ' point count. Its second value stays 0, marking the
                                        ' outline as open even for a full ellipse, since the end
                                        ' point is plotted explicitly.
                                        lipod_xy_stak(0, lipodixx(lipoo_total)) = line_op_count
                                        lipod_xy_stak(1, lipodixx(lipoo_total)) = 0
                                        lipodizz(lipoo_total) = -1
                                        resource_index = lipod_rz_stak_total
                                        If Not cur_colour < 0 Then send_rsc_izz(5, cur_colour)
                                        If Not cur_linetype_codEe < 0 Then send_rsc_izz(7, cur_linetype_codEe)
                                        If Not resource_index = lipod_rz_stak_total Then
                                            lipodizz(lipoo_total) = resource_index
                                            send_rsc_izz(-1, 0)
                                        End If
                                        lipoo_total += 1
                                    End If
                                End If
                            End If
                        End If

                        ' ATTRIB
                        If q44 = 42 Then
                            ' The ATTRIB branch reads position, height (40), rotation (50), flags
                            ' (70), direction (11/21) and text (1); the flags are used only for
                            ' the invisibility test.
                            block_is_exploding = False
                            For doing_count = 0 To doing_codes_count - 1
                                If doing_codes(0, doing_count) = 60 Then
                                    If Val(doing_codes(1, doing_count)) <> 0 Then
                                        clr_flags()
                                        Exit For
                                    End If
                                End If
                                If doing_codes(0, doing_count) = 10 Then
                                    x1 = Val(doing_codes(1, doing_count)) - block_id_xx_dps
                                    x1_flag = True
                                End If
                                If doing_codes(0, doing_count) = 20 Then
                                    y1 = Val(doing_codes(1, doing_count)) - block_id_y_dps
                                    y1_flag = True
                                End If
                                If doing_codes(0, doing_count) = 30 Then
                                    z1 = Val(doing_codes(1, doing_count)) - block_id_z_dps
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
                                    ' An empty text value ends reading of this entity's pairs.
                                    If Trim(doing_codes(1, doing_count)) = "" Then Exit For
                                    x1_textflag = True
                                    x1_text = Trim(doing_codes(1, doing_count))
                                End If
                            Next
                            ' Without a rotation (50), one is derived from the 11/21
                            ' direction: bearing minus 90, then 360 minus that, wrapped into
                            ' 0..360.
                            If Not y2_flag Then
                                If x3_flag And y3_flag Then
                                    ' Example: a bearing of 30 gives 30 - 90 = -60, then 360 -
                                    ' (-60) = 420, which wraps to 60.
                                    y2 = get_bearingd(0.0, 0.0, x3, y3)
                                    y2 -= 90
                                    y2 = 360 - y2
                                    If y2 < 0 Then y2 += 360
                                    If y2 > 360 Then y2 -= 360
                                    y2_flag = True
                                End If
                            End If
                            ' Position (10, 20, 30), height (40) and non-empty text are
                            ' required.
                            If x1_flag And x1_textflag And z1_flag And x2_flag And y1_flag Then block_is_exploding = True
                            If Not block_is_exploding Then
                                clr_flags()
                            Else
                                If Not check_entity_processing_permitted(block_idd) Then
                                    ' strip_mtext turns %% codes and any backslash formatting into
                                    ' plain text here, even for ATTRIB and TEXT. Surrounding
                                    ' spaces are trimmed afterwards, so a string made only of
                                    ' spaces ends empty and is not written.
                                    x1_text = Trim(strip_mtext(x1_text))
                                    x1_text = replace_char_with_string(x1_text, "^", "/\")
                                    ' Bit 1 of the attribute flags marks it invisible; its
                                    ' text is cleared, so nothing is emitted.
                                    If z2_flag Then
                                        ' invisible attribute
                                        q57 = z2 And 1
                                        If q57 = 1 Then x1_text = ""
                                    End If
                                    If x1_text <> "" Then
                                        chk_dxf_array("lip", 1000, 1, False)
                                        lipoka(0, lipoo_total) = 63
                                        lipoka(1, lipoo_total) = cur_layerr
                                        lipoka(2, lipoo_total) = block_idd
                                        ' Each distinct string is stored once in lipod_texti.
                                        ' Records refer to it by index, found by a linear
                                        ' search.
                                        qu = -1
                                        If lipoo_text_total <> 0 Then
                                            For q56 = 0 To lipoo_text_total - 1
                                                If lipod_texti(q56) = x1_text Then
                                                    qu = q56
                                                    Exit For
                                                End If
                                            Next
                                        End If
                                        If qu < 0 Then
                                            chk_array("lipodk_text", 50, 1, False)
                                            lipod_texti(lipoo_text_total) = x1_text
                                            qu = lipoo_text_total
                                            lipoo_text_total += 1
                                        End If
                                        ' A missing rotation becomes 0.
                                        If Not y2_flag Then y2 = 0
                                        lipodizz(lipoo_total) = -1
                                        resource_index = lipod_rz_stak_total
                                        If Not cur_colour < 0 Then send_rsc_izz(5, cur_colour)
                                        If Not resource_index = lipod_rz_stak_total Then
                                            lipodizz(lipoo_total) = resource_index
                                            send_rsc_izz(-1, 0)
                                        End If
                                        ' The record layout is (height, rotation), (text
                                        ' index, 0), (X, negated Y).
                                        lipodixx(lipoo_total) = send_xyz_ix(x2, y2)
                                        ' Example: height 2.5 with no rotation, text found at
                                        ' index 3 and position (10, 4) store (2.5, 0), (3, 0) and
                                        ' (10, -4).
                                        send_xyz_ix(qu, 0)
                                        send_xyz_ix(x1, y1 * -1)
                                        lipoo_total += 1
                                    End If
                                End If
                            End If
                            clr_flags()
                        End If

                        ' TEXT
                        If q44 = 40 Then
                            ' TEXT follows the same rules as ATTRIB, except that there is no
                            ' invisibility flag test.
                            block_is_exploding = False
                            For doing_count = 0 To doing_codes_count - 1
                                If doing_codes(0, doing_count) = 60 Then
                                    If Val(doing_codes(1, doing_count)) <> 0 Then
                                        clr_flags()
                                        Exit For
                                    End If
                                End If
                                If doing_codes(0, doing_count) = 10 Then
                                    x1 = Val(doing_codes(1, doing_count)) - block_id_xx_dps
                                    x1_flag = True
                                End If
                                If doing_codes(0, doing_count) = 20 Then
                                    y1 = Val(doing_codes(1, doing_count)) - block_id_y_dps
                                    y1_flag = True
                                End If
                                If doing_codes(0, doing_count) = 30 Then
                                    z1 = Val(doing_codes(1, doing_count)) - block_id_z_dps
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
                                    ' An empty code 1 stops the scan, so any later pairs of this
                                    ' entity are not read.
                                    If Trim(doing_codes(1, doing_count)) = "" Then Exit For
                                    x1_textflag = True
                                    x1_text = Trim(doing_codes(1, doing_count))
                                End If
                            Next
                            If x1_flag And x1_textflag And z1_flag And x2_flag And y1_flag Then block_is_exploding = True
                            If Not block_is_exploding Then
                                clr_flags()
                            Else
                                If Not check_entity_processing_permitted(block_idd) Then
                                    x1_text = Trim(strip_mtext(x1_text))
                                    x1_text = replace_char_with_string(x1_text, "^", "/\")
                                    If x1_text <> "" Then
                                        chk_dxf_array("lip", 1000, 1, False)
                                        lipoka(0, lipoo_total) = 63
                                        lipoka(1, lipoo_total) = cur_layerr
                                        lipoka(2, lipoo_total) = block_idd
                                        qu = -1
                                        If lipoo_text_total <> 0 Then
                                            For q56 = 0 To lipoo_text_total - 1
                                                If lipod_texti(q56) = x1_text Then
                                                    qu = q56
                                                    Exit For
                                                End If
                                            Next
                                        End If
                                        If qu < 0 Then
                                            chk_array("lipodk_text", 50, 1, False)
                                            lipod_texti(lipoo_text_total) = x1_text
                                            qu = lipoo_text_total
                                            lipoo_text_total += 1
                                        End If
                                        If Not y2_flag Then y2 = 0
                                        lipodizz(lipoo_total) = -1
                                        resource_index = lipod_rz_stak_total
                                        If Not cur_colour < 0 Then send_rsc_izz(5, cur_colour)
                                        If Not resource_index = lipod_rz_stak_total Then
                                            lipodizz(lipoo_total) = resource_index
                                            send_rsc_izz(-1, 0)
                                        End If
                                        lipodixx(lipoo_total) = send_xyz_ix(x2, y2)
                                        send_xyz_ix(qu, 0)
                                        send_xyz_ix(x1, y1 * -1)
                                        lipoo_total += 1
                                    End If
                                End If
                            End If
                            clr_flags()
                        End If

                        ' MTEXT
                        If q44 = 41 Then
                            ' MTEXT reads the attachment point (71) into z2; it is used to shift
                            ' the insertion point of unrotated text.
                            block_is_exploding = False
                            For doing_count = 0 To doing_codes_count - 1
                                If doing_codes(0, doing_count) = 60 Then
                                    If Val(doing_codes(1, doing_count)) <> 0 Then
                                        clr_flags()
                                        Exit For
                                    End If
                                End If
                                ' Code 101 starts embedded object data, and nothing after it
                                ' is read.
                                If doing_codes(0, doing_count) = 101 Then Exit For
                                If doing_codes(0, doing_count) = 10 Then
                                    x1 = Val(doing_codes(1, doing_count)) - block_id_xx_dps
                                    x1_flag = True
                                End If
                                If doing_codes(0, doing_count) = 20 Then
                                    y1 = Val(doing_codes(1, doing_count)) - block_id_y_dps
                                    y1_flag = True
                                End If
                                If doing_codes(0, doing_count) = 30 Then
                                    z1 = Val(doing_codes(1, doing_count)) - block_id_z_dps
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
                                ' Code 3 chunks and the final code 1 are joined in file order
                                ' to form the full text.
                                If doing_codes(0, doing_count) = 3 Then
                                    If Trim(doing_codes(1, doing_count)) = "" Then Exit For
                                    x1_textflag = True
                                    ' Chunks are appended untrimmed, so spaces at chunk edges
                                    ' survive; the joined text is trimmed only after strip_mtext.
                                    x1_text &= doing_codes(1, doing_count)
                                End If
                                If doing_codes(0, doing_count) = 1 Then
                                    If Trim(doing_codes(1, doing_count)) = "" Then Exit For
                                    x1_textflag = True
                                    x1_text &= doing_codes(1, doing_count)
                                End If
                            Next
                            If Not y2_flag Then
                                If x3_flag And y3_flag Then
                                    y2 = get_bearingd(0.0, 0.0, x3, y3)
                                    y2 -= 90
                                    y2 = 360 - y2
                                    If y2 < 0 Then y2 += 360
                                    If y2 > 360 Then y2 -= 360
                                    y2_flag = True
                                End If
                            End If
                            ' The required pairs are the same as for TEXT; a missing rotation
                            ' falls back to the 11/21 direction first, then to 0.
                            If x1_flag And x1_textflag And z1_flag And x2_flag And y1_flag Then block_is_exploding = True
                            If Not block_is_exploding Then
                                clr_flags()
                            Else
                                If Not check_entity_processing_permitted(block_idd) Then
                                    x1_text = Trim(strip_mtext(x1_text))
                                    x1_text = replace_char_with_string(x1_text, "^", "/\")
                                    If x1_text <> "" Then
                                        chk_dxf_array("lip", 1000, 1, False)
                                        lipoka(0, lipoo_total) = 63
                                        lipoka(1, lipoo_total) = cur_layerr
                                        lipoka(2, lipoo_total) = block_idd
                                        qu = -1
                                        If lipoo_text_total <> 0 Then
                                            For q56 = 0 To lipoo_text_total - 1
                                                If lipod_texti(q56) = x1_text Then
                                                    qu = q56
                                                    Exit For
                                                End If
                                            Next
                                        End If
                                        If qu < 0 Then
                                            chk_array("lipodk_text", 50, 1, False)
                                            lipod_texti(lipoo_text_total) = x1_text
                                            qu = lipoo_text_total
                                            lipoo_text_total += 1
                                        End If
                                        If Not y2_flag Then y2 = 0
                                        lipodizz(lipoo_total) = -1
                                        resource_index = lipod_rz_stak_total
                                        If Not cur_colour < 0 Then send_rsc_izz(5, cur_colour)
                                        If Not resource_index = lipod_rz_stak_total Then
                                            lipodizz(lipoo_total) = resource_index
                                            send_rsc_izz(-1, 0)
                                        End If
                                        ' attachment point
                                        If y2 = 0 Then
                                            ' Only unrotated text is shifted. Values 1-3 are
                                            ' top, 4-6 middle and 7-9 bottom; 1, 4 and 7 are
                                            ' left, 2, 5 and 8 centre, 3, 6 and 9 right. The Y
                                            ' shift moves the point down a full or half height.
                                            If z2 = 1 Or z2 = 2 Or z2 = 3 Then y1 -= x2
                                            If z2 = 4 Or z2 = 5 Or z2 = 6 Then y1 -= x2 / 2
                                            ' The width is estimated as 0.55 of the height per
                                            ' character. Example: 4 characters at height 2 give
                                            ' 4.4, so centre attachment moves X left by 2.2.
                                            sx1 = Len(x1_text) * x2 * 0.55
                                            If z2 = 2 Or z2 = 5 Or z2 = 8 Then x1 -= sx1 / 2
                                            If z2 = 3 Or z2 = 6 Or z2 = 9 Then x1 -= sx1
                                        End If
                                        lipodixx(lipoo_total) = send_xyz_ix(x2, y2)
                                        send_xyz_ix(qu, 0)
                                        send_xyz_ix(x1, y1 * -1)
                                        lipoo_total += 1
                                    End If
                                End If
                            End If
                            clr_flags()
                        End If

                        ' HATCH
                        If q44 = 77 Then
                            ' One HATCH can give several kind 15 records, one per qualifying
                            ' circular boundary path.
                            block_is_exploding = False
                            For doing_count = 0 To doing_codes_count - 1
                                If doing_codes(0, doing_count) = 60 Then
                                    If Val(doing_codes(1, doing_count)) <> 0 Then
                                        clr_flags()
                                        Exit For
                                    End If
                                End If
                                ' Each 10/20 pair overwrites the last one, so a circle uses the
                                ' most recent centre seen before its flags are complete.
                                If doing_codes(0, doing_count) = 10 Then
                                    x1 = Val(doing_codes(1, doing_count)) - block_id_xx_dps
                                    x1_flag = True
                                End If
                                If doing_codes(0, doing_count) = 20 Then
                                    y1 = Val(doing_codes(1, doing_count)) - block_id_y_dps
                                    y1_flag = True
                                End If
                                ' A boundary path with one edge (93 = 1) of circular-arc type
                                ' (72 = 2) and a radius (40) becomes a kind 15 record with
                                ' inner radius 0, the same kind used for donuts.
                                If doing_codes(0, doing_count) = 93 Then
                                    If Val(doing_codes(1, doing_count)) = 1 Then y2_flag = True
                                End If
                                If doing_codes(0, doing_count) = 72 Then
                                    If Val(doing_codes(1, doing_count)) = 2 Then x3_flag = True
                                End If
                                If doing_codes(0, doing_count) = 40 Then
                                    x2 = Val(doing_codes(1, doing_count))
                                    x2_flag = True
                                End If
                                ' A 10/20 pair at exactly 0,0 after the block offset is
                                ' discarded. This skips the hatch's own elevation point, whose
                                ' X and Y are 0 in DXF, and also skips a boundary circle
                                ' centred there.
                                If x1_flag And y1_flag Then
                                    If x1 = 0 And y1 = 0 Then clr_flags()
                                End If
                                ' One hatch may give several circles, and flags are cleared
                                ' after each so the next path starts fresh.
                                If x1_flag And y1_flag And x2_flag And y2_flag And x3_flag Then
                                    If Not check_entity_processing_permitted(block_idd) Then
                                        chk_dxf_array("lip", 1000, 1, False)
                                        lipoka(0, lipoo_total) = 15
                                        lipoka(1, lipoo_total) = cur_layerr
                                        lipoka(2, lipoo_total) = block_idd
                                        z2 = 0
                                        lipodixx(lipoo_total) = send_xyz_ix(x2, z2)
                                        send_xyz_ix(x1, y1 * -1)
                                        lipodizz(lipoo_total) = -1
                                        resource_index = lipod_rz_stak_total
                                        If Not cur_colour < 0 Then send_rsc_izz(5, cur_colour)
                                        If Not resource_index = lipod_rz_stak_total Then
                                            lipodizz(lipoo_total) = resource_index
                                            send_rsc_izz(-1, 0)
                                        End If
                                        lipoo_total += 1
                                    End If
                                    clr_flags()
                                End If
                            Next
                            clr_flags()
                        End If

                        ' CIRCLE
                        If q44 = 2 Then
                            ' The CIRCLE scan stops once centre, Z and radius have all been seen,
                            ' so pairs after them are not checked.
                            block_is_exploding = False
                            For doing_count = 0 To doing_codes_count - 1
                                If doing_codes(0, doing_count) = 60 Then
                                    If Val(doing_codes(1, doing_count)) <> 0 Then
                                        clr_flags()
                                        Exit For
                                    End If
                                End If
                                If doing_codes(0, doing_count) = 10 Then
                                    x1 = Val(doing_codes(1, doing_count)) - block_id_xx_dps
                                    x1_flag = True
                                End If
                                If doing_codes(0, doing_count) = 20 Then
                                    y1 = Val(doing_codes(1, doing_count)) - block_id_y_dps
                                    y1_flag = True
                                End If
                                If doing_codes(0, doing_count) = 30 Then
                                    z1 = Val(doing_codes(1, doing_count)) - block_id_z_dps
                                    z1_flag = True
                                End If
                                If doing_codes(0, doing_count) = 40 Then
                                    x2 = Val(doing_codes(1, doing_count))
                                    x2_flag = True
                                End If
                                If x1_flag And x2_flag And z1_flag And y1_flag Then
                                    block_is_exploding = True
                                    Exit For
                                End If
                            Next
                            ' A circle with radius 0 is dropped.
                            If x2 = 0 Then block_is_exploding = False
                            clr_flags()
                            If block_is_exploding Then
                                If Not check_entity_processing_permitted(block_idd) Then
                                    chk_dxf_array("lip", 1000, 1, False)
                                    lipoka(0, lipoo_total) = 10
                                    lipoka(1, lipoo_total) = cur_layerr
                                    lipoka(2, lipoo_total) = block_idd
                                    ' Example: radius 5 centred at (2, 3) stores (5, 0) then (2,
                                    ' -3).
                                    lipodixx(lipoo_total) = send_xyz_ix(x2, 0)
                                    send_xyz_ix(x1, y1 * -1)
                                    lipodizz(lipoo_total) = -1
                                    resource_index = lipod_rz_stak_total
                                    ' Z goes to slot 0 only when it is not 0.
                                    If Not z1 = 0 Then send_rsc_izz(0, z1)
                                    If Not cur_colour < 0 Then send_rsc_izz(5, cur_colour)
                                    If Not cur_linetype_codEe < 0 Then send_rsc_izz(7, cur_linetype_codEe)
                                    If Not resource_index = lipod_rz_stak_total Then
                                        lipodizz(lipoo_total) = resource_index
                                        send_rsc_izz(-1, 0)
                                    End If
                                    lipoo_total += 1
                                End If
                            End If
                        End If

                        ' LAYER table record
                        If q44 = 7 Then
                            ' A layer record needs its flags (70) and name (2). Names are
                            ' stored upper-cased and matched against upper-cased code 8
                            ' values.
                            For doing_count = 0 To doing_codes_count - 1
                                ' x1 is reused here to hold the layer flags, and the scan stops as
                                ' soon as flags and name are both seen.
                                If doing_codes(0, doing_count) = 70 Then
                                    x1 = Val(doing_codes(1, doing_count))
                                    x1_flag = True
                                End If
                                If doing_codes(0, doing_count) = 2 Then
                                    xti = doing_codes(1, doing_count)
                                    xti_flag = True
                                End If
                                If x1_flag And xti_flag Then
                                    block_is_exploding = True
                                    Exit For
                                End If
                            Next
                            clr_flags()
                            If block_is_exploding Then
                                ' The layer record's code 62 was taken into cur_colour, so
                                ' this is the layer's own colour.
                                x2 = cur_colour
                                q12 = False
                                ' In DXF a negative layer colour means the layer is off, and
                                ' bit 1 of code 70 means it is frozen. Such layers are not
                                ' listed.
                                If x2 < 0 Then q12 = True
                                ' Example: flags 1 or 5 have bit 1 set and hide the layer; flags 4
                                ' list it.
                                If (x1 And 1) <> 0 Then q12 = True
                                If Not q12 Then
                                    chk_array("dxf_layers", 5, 1, False)
                                    nlayers_stata(total_nlayers) = True
                                    nlayers(total_nlayers) = xti.ToUpper
                                    nlayers_cadcol(total_nlayers) = x2
                                    nlayers_prgcol(total_nlayers) = get_col_from_cad(x2)
                                    ' The layer's linetype code comes from its own code 6, mapped
                                    ' by the same rules as for entities.
                                    nlayers_ltn(total_nlayers) = cur_linetype_codEe
                                    ' An unknown linetype is stored as 0.
                                    If nlayers_ltn(total_nlayers) < 0 Then nlayers_ltn(total_nlayers) = 0
                                    total_nlayers += 1
                                End If
                            End If
                        End If

                        ' INSERT
                        If q44 = 25 Then
                            ' The INSERT branch reads position (10/20/30), X scale (41), rotation
                            ' (50), Y scale (42), Z scale (43) and block name (2).
                            block_is_exploding = False
                            For doing_count = 0 To doing_codes_count - 1
                                If doing_codes(0, doing_count) = 10 Then
                                    x1 = Val(doing_codes(1, doing_count)) - block_id_xx_dps
                                    x1_flag = True
                                End If
                                If doing_codes(0, doing_count) = 20 Then
                                    y1 = Val(doing_codes(1, doing_count)) - block_id_y_dps
                                    y1_flag = True
                                End If
                                If doing_codes(0, doing_count) = 30 Then
                                    z1 = Val(doing_codes(1, doing_count)) - block_id_z_dps
                                    z1_flag = True
                                End If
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
                            ' Position and block name are required. Missing scales become 1
                            ' and a missing rotation 0.
                            If x1_flag And y1_flag And z1_flag And bt_flag Then block_is_exploding = True
                            If block_is_exploding Then
                                If az3_flag Then
                                    clr_flags()
                                Else
                                    ' Only blocks defined earlier in the file can be inserted;
                                    ' an insert of any other name is dropped.
                                    If q1a_count <> 0 Then
                                        For q3a = 0 To q1a_count - 1
                                            ' The match is on the exact upper-cased name, and the
                                            ' first match wins; its index q3a becomes the stored
                                            ' block index.
                                            If bti = q1aa(q3a) Then
                                                If Not check_entity_processing_permitted(block_idd) Then
                                                    chk_dxf_array("lip", 1000, 1, False)
                                                    lipoka(0, lipoo_total) = 5
                                                    lipoka(1, lipoo_total) = cur_layerr
                                                    lipoka(2, lipoo_total) = block_idd
                                                    If Not x2_flag Then x2 = 1
                                                    If Not y2_flag Then y2 = 1
                                                    If Not z2_flag Then z2 = 1
                                                    If Not az1_flag Then az1 = 0
                                                    lipodizz(lipoo_total) = -1
                                                    resource_index = lipod_rz_stak_total
                                                    If Not z1 = 0 Then send_rsc_izz(0, z1)
                                                    If Not cur_colour < 0 Then send_rsc_izz(5, cur_colour)
                                                    If Not resource_index = lipod_rz_stak_total Then
                                                        lipodizz(lipoo_total) = resource_index
                                                        send_rsc_izz(-1, 0)
                                                    End If
                                                    ' Layout as read during explosion: (block index,
                                                    ' rotation), (X scale, Y scale), (X, negated Y). The
                                                    ' Z scale is read but not stored.
                                                    lipodixx(lipoo_total) = send_xyz_ix(q3a, az1)
                                                    send_xyz_ix(x2, y2)
                                                    send_xyz_ix(x1, y1 * -1)
                                                    lipoo_total += 1
                                                End If
                                                Exit For
                                            End If
                                        Next
                                    End If
                                End If
                            End If
                            clr_flags()
                        End If

                        ' BLOCK definition
                        If q44 = 9 Then
                            ' The BLOCK branch reads name, base point and flags. Its record is not
                            ' written to the lip arrays; an accepted block only registers its name
                            ' and sets the offsets and block id.
                            block_is_exploding = False
                            For doing_count = 0 To doing_codes_count - 1
                                If doing_codes(0, doing_count) = 2 Then
                                    bti = doing_codes(1, doing_count).ToUpper
                                    bt_flag = True
                                End If
                                If doing_codes(0, doing_count) = 10 Then
                                    ' The base point is read without any offset, because the
                                    ' offsets were reset to 0 when the BLOCK name was seen.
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
                                ' The scan stops as soon as name and base point are seen, so a
                                ' code 70 that comes after them is not read and the flag test
                                ' below does not apply.
                                If x1_flag And y1_flag And z1_flag And bt_flag Then
                                    block_is_exploding = True
                                    Exit For
                                End If
                            Next
                            If block_is_exploding Then
                                ' Any flag bit from 8 up (mask 248) leaves the block
                                ' unregistered; only bits 1, 2 and 4 are accepted.
                                If z2_flag Then
                                    i32 = z2
                                    If i32 <> 0 Then
                                        ' Example: flags 2 pass, while 64, or 10 (8 + 2), leave
                                        ' the block unregistered.
                                        i32 = i32 And 248
                                        If i32 <> 0 Then block_is_exploding = False
                                    End If
                                End If
                                If bti = "" Then block_is_exploding = False
                                ' *Model_Space and any name starting with *Paper_Space are
                                ' skipped; both names are 12 characters long.
                                If Not Len(bti) < 12 Then
                                    If bti.ToUpper = "*Model_Space".ToUpper Then block_is_exploding = False
                                    If Mid(bti, 1, 12).ToUpper = "*Paper_Space".ToUpper Then block_is_exploding = False
                                End If
                            End If
                            clr_flags()
                            If block_is_exploding Then
                                ' The base point is subtracted from every coordinate read
                                ' inside this block, so block contents are stored relative to
                                ' it.
                                block_id_xx_dps = x1
                                block_id_y_dps = y1
                                block_id_z_dps = z1
                                ' The block id is its index in q1aa. An INSERT stores the same
                                ' index, and the explosion matches on it.
                                block_idd = q1a_count
                                ' q1aa grows ten at a time and always keeps a spare slot.
                                If Not q1aa.GetUpperBound(0) - 1 > q1a_count Then
                                    ' Example: with an upper bound of 9, reaching a count of 8
                                    ' makes 9 - 1 > 8 false, so the array grows to bound 18.
                                    ReDim Preserve q1aa(q1a_count + 10)
                                End If
                                q1aa(q1a_count) = bti
                                q1a_count += 1
                            End If
                        End If

                        ' POINT
                        If q44 = 5 Then
                            block_is_exploding = False
                            For doing_count = 0 To doing_codes_count - 1
                                If doing_codes(0, doing_count) = 60 Then
                                    If Val(doing_codes(1, doing_count)) <> 0 Then
                                        clr_flags()
                                        Exit For
                                    End If
                                End If
                                If doing_codes(0, doing_count) = 10 Then
                                    x1 = Val(doing_codes(1, doing_count)) - block_id_xx_dps
                                    x1_flag = True
                                End If
                                If doing_codes(0, doing_count) = 20 Then
                                    y1 = Val(doing_codes(1, doing_count)) - block_id_y_dps
                                    y1_flag = True
                                End If
                                If doing_codes(0, doing_count) = 30 Then
                                    z1 = Val(doing_codes(1, doing_count)) - block_id_z_dps
                                    z1_flag = True
                                End If
                                If x1_flag And y1_flag And z1_flag Then
                                    block_is_exploding = True
                                    Exit For
                                End If
                            Next
                            clr_flags()
                            If block_is_exploding Then
                                If Not check_entity_processing_permitted(block_idd) Then
                                    chk_dxf_array("lip", 1000, 1, False)
                                    ' A POINT record is one pair with no header; its extras are Z
                                    ' in slot 0 and colour in slot 5.
                                    lipodizz(lipoo_total) = -1
                                    resource_index = lipod_rz_stak_total
                                    If Not z1 = 0 Then send_rsc_izz(0, z1)
                                    If Not cur_colour < 0 Then send_rsc_izz(5, cur_colour)
                                    If Not resource_index = lipod_rz_stak_total Then
                                        lipodizz(lipoo_total) = resource_index
                                        send_rsc_izz(-1, 0)
                                    End If
                                    ' A point is one pair (X, negated Y); Z goes to slot 0
                                    ' when it is not 0.
                                    lipodixx(lipoo_total) = send_xyz_ix(x1, y1 * -1)
                                    lipoka(0, lipoo_total) = 30
                                    lipoka(1, lipoo_total) = cur_layerr
                                    lipoka(2, lipoo_total) = block_idd
                                    lipoo_total += 1
                                End If
                            End If
                        End If

                        ' ARC
                        If q44 = 4 Then
                            ' The ARC branch reads centre (10/20/30), radius (40) and start and
                            ' end angles in degrees (50/51).
                            block_is_exploding = False
                            For doing_count = 0 To doing_codes_count - 1
                                If doing_codes(0, doing_count) = 60 Then
                                    If Val(doing_codes(1, doing_count)) <> 0 Then
                                        clr_flags()
                                        Exit For
                                    End If
                                End If
                                If doing_codes(0, doing_count) = 10 Then
                                    x1 = Val(doing_codes(1, doing_count)) - block_id_xx_dps
                                    x1_flag = True
                                End If
                                If doing_codes(0, doing_count) = 20 Then
                                    y1 = Val(doing_codes(1, doing_count)) - block_id_y_dps
                                    y1_flag = True
                                End If
                                If doing_codes(0, doing_count) = 30 Then
                                    z1 = Val(doing_codes(1, doing_count)) - block_id_z_dps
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
                                If doing_codes(0, doing_count) = 51 Then
                                    az1 = Val(doing_codes(1, doing_count))
                                    az1_flag = True
                                End If
                            Next
                            If x1_flag And x2_flag And y1_flag And z1_flag And y2_flag And az1_flag Then
                                block_is_exploding = True
                                ' A negative extrusion result rejects the arc. A positive one
                                ' mirrors it in X: both angles become 180 - a and are swapped,
                                ' so the arc still runs counter-clockwise from start to end.
                                ' Example: 30° to 90° becomes 90° to 150°.
                                q1a = chk_210_220_230_codes()
                                If q1a < 0 Then
                                    arc_extrusion_reject_count += 1
                                    block_is_exploding = False
                                End If
                                If q1a > 0 Then
                                    x1 *= -1
                                    arc_extrusion_convert_count += 1
                                    ' Negative results are wrapped once by adding 360. Example: an
                                    ' angle of 200 gives 180 - 200 = -20, which becomes 340.
                                    y2 = 180 - y2
                                    az1 = 180 - az1
                                    If y2 < 0 Then y2 += 360
                                    If az1 < 0 Then az1 += 360
                                    xx1 = y2
                                    y2 = az1
                                    az1 = xx1
                                End If
                            End If
                            clr_flags()
                            If block_is_exploding Then
                                If Not check_entity_processing_permitted(block_idd) Then
                                    chk_dxf_array("lip", 1000, 1, False)
                                    lipoka(0, lipoo_total) = 77
                                    lipoka(1, lipoo_total) = cur_layerr
                                    lipoka(2, lipoo_total) = block_idd
                                    lipodizz(lipoo_total) = -1
                                    ' The record layout is (radius, 0), (start, end angle),
                                    ' (X, negated Y).
                                    lipodixx(lipoo_total) = send_xyz_ix(x2, 0)
                                    ' Example: radius 5, angles 0 to 90 and centre (1, 2) store
                                    ' (5, 0), (0, 90) and (1, -2); the angles are kept as read
                                    ' even though Y is negated.
                                    send_xyz_ix(y2, az1)
                                    send_xyz_ix(x1, y1 * -1)
                                    resource_index = lipod_rz_stak_total
                                    If Not z1 = 0 Then send_rsc_izz(0, z1)
                                    If Not cur_colour < 0 Then send_rsc_izz(5, cur_colour)
                                    If Not cur_linetype_codEe < 0 Then send_rsc_izz(7, cur_linetype_codEe)
                                    If Not resource_index = lipod_rz_stak_total Then
                                        lipodizz(lipoo_total) = resource_index
                                        send_rsc_izz(-1, 0)
                                    End If
                                    lipoo_total += 1
                                End If
                            End If
                        End If

                    End If

                    ' Per-entity state is reset before the next entity's name is read. Colour,
                    ' layer and linetype therefore come only from each entity's own pairs.
                    q44 = 0
                    doing_codes_count = 0
                    q9 = 0
                    cur_layerr = -1
                    cur_colour = -1
                    cur_linetype = ""
                    cur_linetype_codEe = -1
                    cur_linetypescalee = 1.0!
                    cur_target = 0

                    ' ENDSEC after ENTITIES ends reading, and later sections are never read.
                    If q43_5fl And q43.ToUpper = "ENDSEC" Then Exit Do

                    ' Leaving TABLES also ends vertex mode, so the 70-to-707 rewrite cannot carry
                    ' into later sections.
                    If q43_5Ti And q43.ToUpper = "ENDSEC" Then
                        q43_5Ti = False
                        skippin = False
                    End If

                    ' Leaving BLOCKS clears the base-point offsets, so later entities are read
                    ' unshifted.
                    If q43_5bl And q43.ToUpper = "ENDSEC" Then
                        q43_5bl = False
                        skippin = False
                        block_id_xx_dps = 0
                        block_id_y_dps = 0
                        block_id_z_dps = 0
                    End If

                    ' Only LAYER records are taken from TABLES. Other table records leave q44 at 0
                    ' and are dropped at their next code 0.
                    If q43_5Ti Then
                        If q43.ToUpper = "LAYER" Then q44 = 7
                    End If

                    If q43_5bl Then
                        If q43.ToUpper = "BLOCK" Then
                            ' block_idd stays -2 until this BLOCK's own pairs are processed at
                            ' the next code 0. A rejected block keeps -2, so its contents are
                            ' cleared after explosion.
                            block_idd = -2
                            q44 = 9
                            blocki_active = True
                            skippin = False
                            block_id_xx_dps = 0
                            block_id_y_dps = 0
                            block_id_z_dps = 0
                        End If
                        ' The offsets are cleared at ENDBLK, so entities after a block are not
                        ' shifted by that block's base point.
                        If q43.ToUpper = "ENDBLK" Then
                            block_id_xx_dps = 0
                            block_id_y_dps = 0
                            block_id_z_dps = 0
                            blocki_active = False
                            ' Entities after ENDBLK count as top-level until the next BLOCK.
                            block_idd = -1
                            skippin = False
                        End If
                    End If

                    ' Entity names are only recognised inside ENTITIES or BLOCKS.
                    If q43_5fl Or q43_5bl Then
                        ' A name not listed here leaves q44 at 0. Its pairs may still be gathered,
                        ' but they are dropped at the next code 0. SEQEND is such a name, so it
                        ' only flushes the polyline before it.
                        If q43.ToUpper = "INSERT" Then
                            q44 = 25
                            skippin = False
                        End If
                        If q43.ToUpper = "CIRCLE" Then
                            q44 = 2
                            skippin = False
                        End If
                        If q43.ToUpper = "ELLIPSE" Then
                            q44 = 20
                            skippin = False
                        End If
                        If q43.ToUpper = "ARC" Then
                            q44 = 4
                            skippin = False
                        End If
                        If q43.ToUpper = "LINE" Then
                            q44 = 1
                            skippin = False
                        End If
                        If q43.ToUpper = "SPLINE" Then
                            q44 = 17
                            skippin = False
                        End If
                        If q43.ToUpper = "SOLID" Then
                            q44 = 15
                            skippin = False
                        End If
                        If q43.ToUpper = "3DFACE" Then
                            q44 = 16
                            skippin = False
                        End If
                        If q43.ToUpper = "LWPOLYLINE" Then
                            q44 = 3
                            skippin = False
                        End If
                        If q43.ToUpper = "POLYLINE" Then
                            q44 = 8
                            skippin = False
                        End If
                        If q43.ToUpper = "POINT" Then
                            q44 = 5
                            skippin = False
                        End If
                        If q43.ToUpper = "TEXT" Then
                            q44 = 40
                            skippin = False
                        End If
                        If q43.ToUpper = "MTEXT" Then
                            q44 = 41
                            skippin = False
                        End If
                        If q43.ToUpper = "ATTRIB" Then
                            q44 = 42
                            skippin = False
                        End If
                        If q43.ToUpper = "LEADER" Then
                            q44 = 50
                            skippin = False
                        End If
                        If q43.ToUpper = "HATCH" Then
                            q44 = 77
                            skippin = False
                        End If
                    End If

                End If

                ' Section flags are set from the code 2 name that follows SECTION. Entering
                ' ENTITIES makes all further records top-level (block id -1).
                If Val(q42) = 2 Then
                    If q43.ToUpper = "ENTITIES" Then
                        q43_5fl = True
                        block_idd = -1
                    End If
                    ' Each section flag is set when its code 2 name appears and stays set until
                    ' that section's ENDSEC, so a code 2 value that merely equals one of these
                    ' names also sets a flag.
                    If q43.ToUpper = "TABLES" Then q43_5Ti = True
                    If q43.ToUpper = "BLOCKS" Then q43_5bl = True
                End If

                ' Pairs are collected only after a recognised subclass marker has set q9 for
                ' this entity, and only inside TABLES, BLOCKS or ENTITIES. Pairs before the
                ' first 100 marker are never seen, so a file without 100 markers yields
                ' nothing.
                If q9 = 1 Then
                    ' Pairs outside these three sections, such as the HEADER or OBJECTS sections,
                    ' are never stored even when q9 is set.
                    If q43_5fl Or q43_5Ti Or q43_5bl Then
                        ' 67 = 1 means object is in paperspace
                        If Val(q42) = 67 Then
                            ' Only a value of exactly 1 marks paper space; anything else
                            ' counts as model space.
                            cur_target = Val(q43)
                            If Not cur_target = 1 Then cur_target = 0
                        ElseIf Val(q42) = 8 Then
                            cad_layer_desc = False
                            cur_layerr = -1
                            If total_nlayers > 0 Then
                                For q7 = 0 To total_nlayers - 1
                                    If q43.ToUpper = nlayers(q7) Then
                                        cur_layerr = q7
                                        Exit For
                                    End If
                                Next
                            End If
                            ' An entity whose layer name is not in the layer list is dropped
                            ' here. Layers left out when the table was read (off or frozen)
                            ' end up here too, so their entities never import.
                            If cur_layerr = -1 Then cad_layer_desc = True
                        Else
                            ' While vertices are being read, their 70 flags are stored as 707.
                            ' This keeps them from overwriting the polyline's own closed flag
                            ' and lets them be tested on their own for bit 16.
                            If Val(q42) = 70 And skippin Then q42 = "707"

                            If Val(q42) = 62 Then
                                ' A negative colour is kept as read. The LAYER branch relies on
                                ' that to detect layers that are off.
                                cur_colour = Val(q43)
                                ' Colour 0 is treated as no colour, like a missing 62.
                                If cur_colour = 0 Then cur_colour = -1
                            ElseIf Val(q42) = 6 Then
                                cur_linetype = Trim(q43).ToUpper
                                cur_linetype_codEe = -1
                                ' Later matches overwrite earlier ones, so the order matters.
                                ' "DASHDOT" also contains "DOT" but ends as 3.
                                If cur_linetype.Contains("CONTINUOUS") Then cur_linetype_codEe = 0
                                If cur_linetype.Contains("DASHED") Then cur_linetype_codEe = 1
                                If cur_linetype.Contains("ACAD_ISO02W100") Then cur_linetype_codEe = 1
                                If cur_linetype.Contains("ACAD_ISO03W100") Then cur_linetype_codEe = 1
                                If cur_linetype.Contains("ACAD_ISO08W100") Then cur_linetype_codEe = 1
                                If cur_linetype.Contains("ACAD_ISO09W100") Then cur_linetype_codEe = 1
                                If cur_linetype.Contains("CENTER") Then cur_linetype_codEe = 1
                                If cur_linetype.Contains("HIDDEN") Then cur_linetype_codEe = 1
                                If cur_linetype.Contains("PHANTOM") Then cur_linetype_codEe = 1
                                ' Example: "DOT2" gives 2, "BORDER2" gives 3, and "DASHED2" gives
                                ' 1, because each contains its base word and no later word.
                                If cur_linetype.Contains("DOT") Then cur_linetype_codEe = 2
                                If cur_linetype.Contains("ACAD_ISO07W100") Then cur_linetype_codEe = 2
                                If cur_linetype.Contains("DASHDOT") Then cur_linetype_codEe = 3
                                If cur_linetype.Contains("ACAD_ISO04W100") Then cur_linetype_codEe = 3
                                If cur_linetype.Contains("ACAD_ISO05W100") Then cur_linetype_codEe = 3
                                If cur_linetype.Contains("ACAD_ISO06W100") Then cur_linetype_codEe = 3
                                If cur_linetype.Contains("ACAD_ISO10W100") Then cur_linetype_codEe = 3
                                If cur_linetype.Contains("ACAD_ISO11W100") Then cur_linetype_codEe = 3
                                If cur_linetype.Contains("BORDER") Then cur_linetype_codEe = 3
                                ' ACAD_ISO05W100 and ACAD_ISO06W100 are tested twice. The later
                                ' lines win, so both end as 4, not 3.
                                If cur_linetype.Contains("ACAD_ISO05W100") Then cur_linetype_codEe = 4
                                If cur_linetype.Contains("ACAD_ISO06W100") Then cur_linetype_codEe = 4
                                If cur_linetype.Contains("ACAD_ISO12W100") Then cur_linetype_codEe = 4
                                If cur_linetype.Contains("ACAD_ISO13W100") Then cur_linetype_codEe = 4
                                If cur_linetype.Contains("ACAD_ISO14W100") Then cur_linetype_codEe = 4
                                If cur_linetype.Contains("ACAD_ISO15W100") Then cur_linetype_codEe = 4
                                If cur_linetype.Contains("DIVIDE") Then cur_linetype_codEe = 4
                            ElseIf Val(q42) = 48 Then
                                ' The value is converted to Single implicitly. A non-numeric
                                ' scale raises an error, and the import ends with -13.
                                cur_linetypescalee = Trim(q43)
                            ElseIf Val(q42) = 100 Then
                            Else
                                ' ReDim Preserve can only resize the last dimension, which is
                                ' why pairs are held as (0 = code, 1 = value) by index. The
                                ' store grows 25 pairs at a time.
                                If Not doing_codes.GetUpperBound(1) - 1 > doing_codes_count Then
                                    ' Example: an upper bound of 25 with 24 pairs stored makes 25
                                    ' - 1 > 24 false, so the store grows to bound 49 before the
                                    ' 25th pair is written.
                                    ReDim Preserve doing_codes(1, doing_codes_count + 25)
                                End If
                                doing_codes(0, doing_codes_count) = q42
                                doing_codes(1, doing_codes_count) = q43
                                doing_codes_count += 1
                            End If
                        End If
                    End If
                End If

                ' These subclass markers switch pair collection on for the current entity. Any
                ' other marker leaves q9 as it is, and q9 goes back to 0 at every code 0.
                If Val(q42) = 100 Then
                    ' A pair arriving before its entity's first listed marker is not collected,
                    ' because q9 is still 0 after the code 0 reset.
                    If q43.ToUpper = "ACDBBLOCKREFERENCE" Then q9 = 1 'insert
                    If q43.ToUpper = "ACDBBLOCKBEGIN" Then q9 = 1 'block
                    If q43.ToUpper = "ACDBCIRCLE" Then q9 = 1 'circle
                    If q43.ToUpper = "ACDBLAYERTABLERECORD" Then q9 = 1 'layer
                    If q43.ToUpper = "ACDBARC" Then q9 = 1 'arc
                    If q43.ToUpper = "ACDBLINE" Then q9 = 1 'line
                    If q43.ToUpper = "ACDBTRACE" Then q9 = 1
                    If q43.ToUpper = "ACDBFACE" Then q9 = 1 '3d face
                    If q43.ToUpper = "ACDBPOINT" Then q9 = 1 'point
                    If q43.ToUpper = "ACDBSPLINE" Then q9 = 1
                    If q43.ToUpper = "ACDBPOLYLINE" Then q9 = 1
                    If q43.ToUpper = "ACDB2DPOLYLINE" Then q9 = 1
                    If q43.ToUpper = "ACDB3DPOLYLINE" Then q9 = 1
                    ' ACDBENTITY turns collection on for every entity that carries it. The layer,
                    ' colour and code 67 pairs that follow it are then caught before the entity's
                    ' own subclass marker.
                    If q43.ToUpper = "ACDBENTITY" Then q9 = 1
                    If q43.ToUpper = "ACDBVERTEX" Then q9 = 1
                    If q43.ToUpper = "ACDB3DPOLYLINEVERTEX" Then q9 = 1
                    If q43.ToUpper = "ACDB2DVERTEX" Then q9 = 1
                    If q43.ToUpper = "ACDBELLIPSE" Then q9 = 1
                    If q43.ToUpper = "ACDBTEXT" Then q9 = 1
                    If q43.ToUpper = "ACDBMTEXT" Then q9 = 1
                    If q43.ToUpper = "ACDBATTRIBUTE" Then q9 = 1
                    If q43.ToUpper = "ACDBLEADER" Then q9 = 1
                    If q43.ToUpper = "ACDBHATCH" Then q9 = 1
                End If

                iter += 1
                ' Every 1000 pairs the UI gets to run, and only there is an abort request
                ' seen.
                If iter > 1000 Then
                    iter = 0
                    Application.DoEvents()
                    If abort_dxf_conv = True Then
                        ' The file is closed before returning -15. Records gathered so far stay in
                        ' the arrays, and no explosion or layer pass runs.
                        sr.Close()
                        Return -15
                    End If

                    ' Each quarter message fires once, while the byte count is inside its
                    ' band. Dividing by 1.33 puts the third mark at about 75.2%. A band
                    ' crossed within a single 1000-pair step gets no message.
                    If trackbar_bytes_so_far > file_length / 4 And trackbar_bytes_so_far < file_length / 2 And q1 = False Then
                        ' Example: for a 100000-byte file, 25% is shown once the count passes
                        ' 25000 while it is still below 50000.
                        q1 = True
                        do_message("... 25%")
                    End If
                    If trackbar_bytes_so_far > file_length / 2 And trackbar_bytes_so_far < file_length / 1.33 And q2 = False Then
                        q2 = True
                        do_message("... 50%")
                    End If
                    If trackbar_bytes_so_far > file_length / 1.33 And trackbar_bytes_so_far < file_length And q3 = False Then
                        q3 = True
                        do_message("... 75%")
                    End If

                End If

            End If
        Loop ' Loop until end of file.

        sr.Close() ' Close the file.
        ' The working arrays are shrunk once reading is done.
        ReDim poly_dump_x(0)
        ReDim poly_dump_y(0)
        ReDim poly_dump_bulge(0)
        ReDim poly_dump_stat(0)
        ReDim poly_dump_width(0)
        ReDim doing_codes(1, 0)

        ' The 100% message is shown whether or not the earlier quarter messages fired.
        do_message("... 100%")
        do_message("Processing Blocks")
        ' The same three flags now track progress through the records during block explosion.
        q1 = False
        q2 = False
        q3 = False
        ' q13b to q13h hold the outer insert's transform: X scale, Y scale, Z scale, X, Y, Z and
        ' rotation. q13d and q13g keep their starting values 1 and 0, because inserts store no Z
        ' scale or offset. q122 to q128 hold the combined transform of a nested insert in the same
        ' order.
        Dim q13b, q13c, q13d, q13e, q13f, q13g As Double
        Dim q13h As Single
        q13b = 1.0
        q13c = 1.0
        q13d = 1.0
        q13e = 0.0
        q13f = 0.0
        q13g = 0.0
        q13h = 0
        Dim q122, q123, q124, q125, q126, q127 As Double
        Dim q128 As Single
        q122 = 1.0
        q123 = 1.0
        q124 = 1.0
        q125 = 0.0
        q126 = 0.0
        q127 = 0.0
        q128 = 0
        Dim ins_ix, sub_ix As Integer
        Dim ins_found, sub_found, ins_exploded, sub_insert As Boolean

        ' Block explosion. Each top-level INSERT record (block id -1, kind 5) pulls in every
        ' record whose block id equals the inserted block's index. The insert's scale,
        ' rotation and position are applied and the insert's layer is used.
        For q12a = 0 To lipoo_total - 1

            ' Only top-level records start an explosion; an insert inside a block is handled when
            ' its parent block is exploded.
            If lipoka(2, q12a) = -1 Then

                If lipoka(0, q12a) = 5 Then
                    ' ins_ix is the index of the insert's first pair, and the two following pairs
                    ' are read at ins_ix + 1 and ins_ix + 2.
                    ins_ix = lipodixx(q12a)
                    ins_exploded = False
                    ins_found = False
                    ' An insert's xy stack holds three pairs: (block index, rotation), (X
                    ' scale, Y scale), (X, negated Y). The rotation is negated because all Y
                    ' values are stored negated, which turns counter-clockwise into clockwise.
                    q13h = lipod_xy_stak(1, ins_ix)
                    q13h *= -1
                    ' X scale and Y scale come from the second pair; the position in the third
                    ' pair already has its Y negated.
                    q13b = lipod_xy_stak(0, ins_ix + 1)
                    q13c = lipod_xy_stak(1, ins_ix + 1)
                    q13e = lipod_xy_stak(0, ins_ix + 2)
                    q13f = lipod_xy_stak(1, ins_ix + 2)
                    ' A For loop's limits are fixed when the loop starts, so records added while
                    ' it runs lie beyond its end and are not visited.
                    For q12q = 0 To lipoo_total - 1
                        If Not q12a = q12q Then
                            If Not lipoka(2, q12q) = -1 Then
                                ' A record is part of the inserted block when its block id equals
                                ' the block index held in the insert's first pair.
                                If lipoka(2, q12q) = lipod_xy_stak(0, ins_ix) Then
                                    ins_found = True
                                    ' A nested insert is expanded one level deeper by
                                    ' combining the two transforms. Inserts found inside that
                                    ' nested block are cleared to kind 0 instead, so only two
                                    ' levels of nesting survive.
                                    If lipoka(0, q12q) = 5 Then
                                        sub_insert = True
                                        sub_found = False
                                        ' sub_ix points at the nested insert's three pairs, read
                                        ' the same way as the outer insert's.
                                        sub_ix = lipodixx(q12q)
                                        ' The outer insert's scale is applied to the nested
                                        ' insert's scale and offset. The offset is then turned
                                        ' by the outer rotation and shifted by the outer
                                        ' position, and the two rotations add. Example: outer
                                        ' scale 2, rotation 0 and position (10, 0) move an
                                        ' inner offset of (3, 1) to (16, 2).
                                        q125 = lipod_xy_stak(0, sub_ix + 2)
                                        q126 = lipod_xy_stak(1, sub_ix + 2)
                                        q122 = lipod_xy_stak(0, sub_ix + 1)
                                        q123 = lipod_xy_stak(1, sub_ix + 1)
                                        q122 *= q13b
                                        q123 *= q13c
                                        q125 *= q13b
                                        q126 *= q13c
                                        ' The offset is only rotated when the outer rotation
                                        ' is not 0, going through distance and bearing. Any
                                        ' NaN from these helpers is replaced by 0.
                                        If Not q13h = 0 Then
                                            px1 = q125
                                            py1 = q126
                                            ' Distance and bearing are taken from the origin. Y is
                                            ' negated for get_bearingd and negated again after
                                            ' get_xy_dub, so the result stays in the negated form
                                            ' the stack uses.
                                            x1 = get_distance_Doublee(0.0, 0.0, px1, py1)
                                            If Double.IsNaN(x1) Then x1 = 0
                                            y1 = get_bearingd(0.0, 0.0, px1, py1 * -1)
                                            If Double.IsNaN(y1) Then y1 = 0
                                            y1 += q13h
                                            ' A single wrap keeps the bearing in 0 to 359 before
                                            ' it is converted back to X and Y.
                                            If y1 >= 360 Then y1 -= 360
                                            If y1 < 0 Then y1 += 360
                                            get_xy_dub(y1, x1, x1, x1, x1)
                                            If Double.IsNaN(pixel_x) Then pixel_x = 0
                                            If Double.IsNaN(pixel_y) Then pixel_y = 0
                                            px1 = pixel_x
                                            py1 = pixel_y * -1
                                            q125 = px1
                                            q126 = py1
                                        End If

                                        ' The outer position is added after any rotation, so the
                                        ' nested offset turns about the outer insert's base point.
                                        q125 += q13e
                                        q126 += q13f
                                        q128 = lipod_xy_stak(1, sub_ix)
                                        q128 *= -1
                                        ' Example: an outer rotation of 30 is held as -30, and a
                                        ' nested rotation of 45 becomes -45 + -30 = -75.
                                        q128 += q13h

                                        For q2r = 0 To lipoo_total - 1
                                            If Not q12a = q2r Then
                                                If Not q12q = q2r Then
                                                    If Not lipoka(2, q2r) = -1 Then
                                                        If lipoka(2, q2r) = lipod_xy_stak(0, sub_ix) Then
                                                            If lipoka(0, q2r) = 5 Then
                                                                ' A third-level insert is cleared instead of being
                                                                ' expanded.
                                                                lipoka(0, q2r) = 0
                                                            Else
                                                                sub_found = True
                                                                ' Items of the nested block go onto the nested
                                                                ' insert's layer, not the outer insert's.
                                                                process_explode_iten(q2r, q122, q123, q124, q128, q125, q126, q127, lipoka(1, q12q))
                                                            End If
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        Next q2r
                                        ' A nested insert whose block produced nothing is
                                        ' cleared.
                                        If sub_found = False Then lipoka(0, q12q) = 0

                                    Else
                                        ' Only a True result from process_explode_iten counts
                                        ' toward clearing the insert. The outer insert's layer is
                                        ' passed, so the exploded items move onto it.
                                        If process_explode_iten(q12q, q13b, q13c, q13d, q13h, q13e, q13f, q13g, lipoka(1, q12a)) = True Then
                                            ins_exploded = True
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    Next q12q
                    ' The insert record itself is cleared once something was exploded from it,
                    ' or when no record carries its block index.
                    If ins_exploded = True Then lipoka(0, q12a) = 0
                    ' An insert whose block held only nested inserts finds matches but explodes
                    ' nothing directly, so neither test clears its kind here.
                    If ins_found = False Then lipoka(0, q12a) = 0

                End If
            End If

            ' Example: with 400 records, 25% is shown at the first record index above 100 and
            ' below 200.
            If q12a > lipoo_total / 4 And q12a < lipoo_total / 2 And q1 = False Then
                q1 = True
                do_message("... 25%")
            End If
            If q12a > lipoo_total / 2 And q12a < lipoo_total / 1.33 And q2 = False Then
                q2 = True
                do_message("... 50%")
            End If
            If q12a > lipoo_total / 1.33 And q12a < lipoo_total And q3 = False Then
                q3 = True
                do_message("... 75%")
            End If

        Next q12a
        do_message("... 100%")

        ' Records still owned by a block are cleared. Block contents survive only as the
        ' copies made by the explosion above.
        For qu = 0 To lipoo_total - 1
            If Not lipoka(2, qu) = -1 Then
                lipoka(0, qu) = 0
            End If
        Next

        ' It is called only after every record meant to disappear has had its kind set to 0 in the
        ' passes above.
        remove_empty_pre_conversionn()

        do_message(nl & "Checking for Conflicts..." & nl)

        ' Reports the rejected and converted counts gathered while reading.
        If ellipse_extrusion_reject_count <> 0 Then do_message(ellipse_extrusion_reject_count & " Ellipses rejected - bad extrusion values.")
        If ellipse_extrusion_convert_count <> 0 Then do_message(ellipse_extrusion_convert_count & " Ellipses converted - bad extrusion values.")


        If arc_extrusion_reject_count <> 0 Then do_message(arc_extrusion_reject_count & " Arcs rejected - bad extrusion values.")
        If arc_extrusion_convert_count <> 0 Then do_message(arc_extrusion_convert_count & " Arcs converted - bad extrusion values.")
        If arc_explode_scale_mismatch_count <> 0 Then do_message(arc_explode_scale_mismatch_count & " Arcs rejected - XY scale mismatch.")

        If solid_extrusion_reject_count <> 0 Then do_message(solid_extrusion_reject_count & " Solids rejected - bad extrusion values.")
        If solid_extrusion_convert_count <> 0 Then do_message(solid_extrusion_convert_count & " Solids converted - bad extrusion values.")

        ' Only layers that still carry records are kept from here on.
        do_message("Processing Layers...")

        ' re arrange layers so only ones with items are used:
        If total_nlayers > 1 Then
            ' With only one layer this step is skipped, and that layer stays even if nothing
            ' is on it.
            Dim fd_layer_totalcode(total_nlayers) As Integer
            ' The temporary arrays are sized by total_nlayers, which is at least as large as any
            ' compacted count.
            Dim fd_layer_ltnn(total_nlayers) As Short
            Dim fd_layer_prgcoll(total_nlayers) As Integer
            Dim fd_layer_ssstata(total_nlayers) As Boolean
            Dim fd_lay_name(total_nlayers) As String
            Dim fd_layer_totalcount As Short = 0

            For fd_counT = 0 To total_nlayers - 1
                Dim fd_anyz As Integer = 0
                For qu = 0 To lipoo_total - 1
                    ' Renumbering is done in place. The new index never exceeds fd_counT and
                    ' fd_counT only rises, so an already renumbered record cannot match a
                    ' later layer. Example: layers 0 and 2 used and 1 empty gives 0 -> 0 and 2
                    ' -> 1.
                    If lipoka(1, qu) = fd_counT Then
                        lipoka(1, qu) = fd_layer_totalcount
                        fd_anyz += 1
                    End If
                Next
                ' Layers with no records are skipped, so the kept layers keep their original
                ' relative order.
                If Not fd_anyz = 0 Then
                    fd_layer_ssstata(fd_layer_totalcount) = nlayers_stata(fd_counT)
                    fd_layer_ltnn(fd_layer_totalcount) = nlayers_ltn(fd_counT)
                    fd_lay_name(fd_layer_totalcount) = nlayers(fd_counT)
                    fd_layer_totalcode(fd_layer_totalcount) = nlayers_cadcol(fd_counT)
                    fd_layer_prgcoll(fd_layer_totalcount) = nlayers_prgcol(fd_counT)
                    fd_layer_totalcount += 1
                End If
            Next

            ' Entries past the new total keep their old values but lie beyond total_nlayers.
            total_nlayers = fd_layer_totalcount
            For fd_counT = 0 To total_nlayers - 1
                ' The compacted entries are copied back over the start of the original arrays.
                nlayers(fd_counT) = fd_lay_name(fd_counT)
                nlayers_stata(fd_counT) = fd_layer_ssstata(fd_counT)
                nlayers_cadcol(fd_counT) = fd_layer_totalcode(fd_counT)
                nlayers_prgcol(fd_counT) = fd_layer_prgcoll(fd_counT)
                nlayers_ltn(fd_counT) = fd_layer_ltnn(fd_counT)
            Next
        End If

        Return 0

' Any runtime error anywhere in the import ends it with -13.
Error_Handler:
        ' Records, texts and layers written before the error stay in the arrays; the caller learns
        ' of the failure only through -13.
        If sr IsNot Nothing Then sr.Close()
        Return -13

    End Function

End Class
