' Writes a drawing script for a CAD program: each SSW call adds one answer line, and the lines set
' up the view and styles, then draw sketch geometry, rpa outlines, the selected map entries,
' annotations and photo markers, and finally restore layer, colour and zoom. make_autocad_scriptt
' runs its body twice, and only the second pass calls create_sw and closes sw. Because min_stat is
' cleared once before the loop, the extents gathered by update_min_max on the first pass are still
' in x_min..y_max when the second pass writes its opening zoom window. The helpers each emit one
' command sequence: layer and colour selection, hatching, elevation, polylines and splines from
' xy_drawstakk, and layer creation. They share the drawstak_* arrays, xya_plot_array and the
' extents fields with the main function.
Partial Class cad_export
    Inherits System.Windows.Forms.Form

    Private Function make_autocad_scriptt(ByVal fname As String) As Boolean
        Dim i, j, mk, mj, ij, kk, zy As Integer
        Dim ddc As Integer
        Dim ddf, ddg, ddh, ddq, xgh2 As Double
        Dim ddk As Single
        Dim sx2 As Single
        Dim ik As Byte
        Dim t1, t2, t3 As String
        Dim can_do_hatch As Boolean

        ' Extents are cleared once here, outside the loop, so the second pass keeps widening the
        ' box found on the first pass rather than starting a new one.
        min_stat = False

        mapsett_user_temp_lab_1 = False
        mapsett_user_temp_lab_22 = False
        ' SW_loopar counts the passes, 0 then 1. The loop stops once it passes 1, so the body runs
        ' exactly twice.
        SW_loopar = 0

        Do
            If SW_loopar = 1 Then
                ' The output file is opened only on the second pass. If create_sw fails, the
                ' function returns False before anything is written on that pass.
                If Not create_sw(fname) Then Return False
            End If
            ' The script switches to model space and the top view, then zooms to the extents. On
            ' the second pass these are the extents gathered on the first pass, so the whole
            ' drawing is in the window while it is drawn.
            SSW("model" & nl)
            SSW("-VIEW" & nl)
            SSW("TOP" & nl)

            SSW("zoom" & nl)
            SSW("w" & nl)
            SSW(x_min & "," & y_min & nl)
            SSW(x_max & "," & y_max & nl)

            set_script_elevation_to_zero()

            ' Colour, lineweight and linetype are reset to bylayer so that every object drawn
            ' later takes its properties from the layer made current for it.
            SSW("-color" & nl)
            SSW("bylayer" & nl)
            SSW("-lweight" & nl)
            SSW("bylayer" & nl)

            SSW("-linetype" & nl)
            SSW("s" & nl)
            SSW("bylayer" & nl)

            SSW(nl)

            ' Object snap, ortho and snap are turned off so that typed coordinates are not pulled
            ' to nearby geometry while the script draws.
            SSW("-osnap" & nl)
            SSW("off" & nl)
            SSW("ortho" & nl)
            SSW("off" & nl)
            SSW("snap" & nl)
            SSW("off" & nl)
            ' PLINEGEN 1 makes a polyline's linetype pattern run continuously across its vertices
            ' instead of restarting at each vertex.
            SSW("PLINEGEN" & nl)
            SSW("1" & nl)
            ' Defines a text style with an Arial font. The five empty answers that follow accept
            ' the defaults for the style command's remaining prompts.
            SSW("-style" & nl)
            SSW("AxciScape" & nl)
            SSW("arial" & nl)

            SSW(nl)
            SSW(nl)
            SSW(nl)
            SSW(nl)
            SSW(nl)

            ' Sketch geometry goes on its own layer. The layer is created with its colour, made
            ' current with its lineweight, and linetype and colour are then set to bylayer.
            If sketch_flag Then
                If geometry_countt <> 0 Then
                    SSW("-layer" & nl)
                    SSW("new" & nl)
                    SSW(MODlayername_for_script(geometry_layerr) & nl)
                    SSW("color" & nl)
                    SSW(geometry_aci & nl)
                    SSW(MODlayername_for_script(geometry_layerr) & nl)
                    SSW(nl)
                    SSW("-layer" & nl)
                    SSW("set" & nl)
                    SSW(MODlayername_for_script(geometry_layerr) & nl)
                    SSW("Lweight" & nl)
                    SSW(geometry_lww & nl)
                    SSW(MODlayername_for_script(geometry_layerr) & nl)
                    SSW(nl)
                    SSW("-linetype" & nl)
                    SSW("set" & nl)
                    SSW("bylayer" & nl)
                    SSW(nl)
                    SSW("-color" & nl)
                    SSW("bylayer" & nl)

                    For i = 0 To geometry_countt - 1
                        ' decode_xyz_field_stringy fills xyz_array and xyz_count from the stored
                        ' coordinate string. A geometry entry with no points is skipped.
                        decode_xyz_field_stringy(geometry_xyz(i), -1)
                        If xyz_count <> 0 Then
                            If geometry_type(i) = 1 Then 'pline
                                SSW("pline" & nl)
                                For j = 0 To xyz_count - 1
                                    SSW(xyz_array(0, j) & "," & xyz_array(1, j) & nl)
                                    If j = 0 Then
                                    End If
                                    update_min_max(xyz_array(0, j), xyz_array(1, j))
                                Next
                                ' A closed polyline ends with "c". Otherwise the empty line alone
                                ' ends the pline command.
                                If geometry_closed(i) Then SSW("c")
                                SSW(nl)
                            End If
                            If geometry_type(i) = 2 Then 'circle
                                SSW("circle" & nl)
                                SSW(xyz_array(0, 0) & "," & xyz_array(1, 0) & "," & 0 & nl)
                                SSW("d" & nl)
                                ' The circle is drawn by diameter ("d"), so the radius is doubled.
                                ' For example, radius 3 gives diameter 6, and the extents take the
                                ' centre and the corners of the box from centre minus 3 to centre
                                ' plus 3.
                                ddf = geometry_rad(i) + geometry_rad(i)
                                SSW(ddf & nl)
                                update_min_max(xyz_array(0, 0), xyz_array(1, 0))
                                update_min_max(xyz_array(0, 0) - ddf / 2, xyz_array(1, 0) - ddf / 2)
                                update_min_max(xyz_array(0, 0) + ddf / 2, xyz_array(1, 0) + ddf / 2)
                            End If
                        End If
                    Next
                End If
            End If

            ' Each rpa outline is written as an open polyline through its decoded points on the
            ' rpa layer, and each vertex widens the extents.
            If rpa_flag Then
                If Mrpa_count <> 0 Then
                    SSW("-layer" & nl)
                    SSW("new" & nl)
                    SSW(MODlayername_for_script(Mrpa_layer) & nl)
                    SSW("color" & nl)
                    SSW(Mrpa_aci & nl)
                    SSW(MODlayername_for_script(Mrpa_layer) & nl)
                    SSW(nl)
                    SSW("-layer" & nl)
                    SSW("set" & nl)
                    SSW(MODlayername_for_script(Mrpa_layer) & nl)
                    SSW(nl)
                    SSW("-linetype" & nl)
                    SSW("set" & nl)
                    SSW("bylayer" & nl)
                    SSW(nl)
                    SSW("-color" & nl)
                    SSW("bylayer" & nl)
                    For i = 0 To Mrpa_count - 1
                        gp_pen.Width = 2
                        decode_xyz_field_stringy(Mrpa_xyz(i), -1)
                        If xyz_count <> 0 Then
                            SSW("pline" & nl)
                            For j = 0 To xyz_count - 1
                                SSW(xyz_array(0, j) & "," & xyz_array(1, j) & nl)
                                update_min_max(xyz_array(0, j), xyz_array(1, j))
                            Next
                            SSW(nl)
                        End If
                    Next
                End If
            End If

            ' The layer set-up depends on install_script_layerz. Mode 0 makes every map-settings
            ' layer now. Mode 1 leaves layer creation to do_layer_and_colourr when a layer is
            ' first drawn on. Mode 2 makes one single layer in colour 7 and keeps it current for
            ' the whole export.
            If Not none_rb.Checked Then
                clear_layer_toggle_stak()
                If install_script_layerz = 0 Then
                    If unpack_mapsett_layer_count <> 0 Then
                        For i = 0 To unpack_mapsett_layer_count - 1
                            install_a_script_layerr(i)
                        Next
                    End If
                End If
                If install_script_layerz = 2 Then
                    SSW("-layer" & nl)
                    SSW("new" & nl)
                    SSW(MODlayername_for_script(cad_export_single_layer_namee) & nl)
                    SSW("color" & nl)
                    SSW("7" & nl)
                    SSW(MODlayername_for_script(cad_export_single_layer_namee) & nl)
                    SSW(nl)
                    SSW("-layer" & nl)
                    SSW("set" & nl)
                    SSW(MODlayername_for_script(cad_export_single_layer_namee) & nl)
                    SSW(nl)
                End If
            End If

            If Not none_rb.Checked Then

                ' The draw stack is cleared and xy_drawstakk is shrunk to one column before the
                ' entries are gathered again. This matters because the same work runs on both
                ' passes.
                drawstak_count = 0
                xy_drawstak_count = 0
                doing_3d_xy_drawstak = True
                ReDim xy_drawstakk(2, 0)
                For mk = 0 To unpack_mapsett_k_count - 1
                    unpack_mapsett_k_global_flagg(mk) = False
                Next
                process_global_circle = True
                ' Entries are chosen by the selection option. Marked mode takes only entries whose
                ' unpack_svr_marked is set. Screen mode takes entries with at least one point on
                ' screen. Any other mode takes every entry. Selected entries are sent to
                ' update_fields_userdatar with mode 2, and process_global_circle stays True only
                ' if none was chosen.
                For mj = 0 To data_count - 1
                    If marked_rb.Checked Then
                        unpack_data_linea(data(mj))
                        If unpack_svr_marked Then
                            update_fields_userdatar(mj, 2, False)
                            process_global_circle = False
                        End If

                    Else
                        If screen_rb.Checked Then
                            ' The mode 0 call is made first so that xyz_array and xyz_count hold
                            ' this entry's points, which the screen test below reads.
                            update_fields_userdatar(mj, 0, False)
                            If xyz_count <> 0 Then
                                For ij = 0 To xyz_count - 1
                                    If is_tree_xy_on_screen(xyz_array(0, ij), xyz_array(1, ij)) Then
                                        update_fields_userdatar(mj, 2, False)
                                        process_global_circle = False
                                        ' Leaving at the first on-screen point sends the entry to
                                        ' update_fields_userdatar only once, however many of its
                                        ' points are visible.
                                        GoTo jumpout200
                                    End If
                                Next
jumpout200:
                            End If
                        Else
                            update_fields_userdatar(mj, 2, False)
                            process_global_circle = False
                        End If
                    End If
                Next

                Form1.build_global_stakkyy() 'form1



                ' Builds the drawing order in index_drawstakk. Entries are grouped by
                ' drawstak_function_index from 0 up to unpack_mapsett_k_count - 1, keeping stack
                ' order within each group, and entries with a negative index come last. An entry
                ' whose index is at or above unpack_mapsett_k_count is left out, and then the
                ' count check below shows a message.
                ddc = 0
                If drawstak_count <> 0 Then
                    ReDim index_drawstakk(drawstak_count)
                    index_drawstak_count = 0
                    For kk = 0 To unpack_mapsett_k_count - 1
                        For i = 0 To drawstak_count - 1
                            If drawstak_function_index(i) = kk Then
                                index_drawstakk(index_drawstak_count) = i
                                index_drawstak_count = index_drawstak_count + 1
                            End If
                        Next
                    Next

                    For i = 0 To drawstak_count - 1
                        If drawstak_function_index(i) < 0 Then
                            index_drawstakk(index_drawstak_count) = i
                            index_drawstak_count = index_drawstak_count + 1
                        End If
                    Next
                    If Not (drawstak_count = index_drawstak_count) Then
                        MsgBox("Error" & nl & "drawstak: " & drawstak_count & nl & "index_drawstak_count: " & index_drawstak_count)
                    End If
                End If

                'make sure control points has not caused overlap to drawstak and last count
                If drawstak_count <> 0 Then
                    ' Walks the stack in the order built above. Each branch tests drawstak_type(j)
                    ' separately and writes that type's objects, and each one drawn widens the
                    ' extents.
                    For zy = 0 To drawstak_count - 1
                        j = index_drawstakk(zy)
                        can_do_hatch = True
                        ' Type 222 is a square outline centred on the point with a side equal to
                        ' diam(0) times map_units_factor. For example, diameter 4 and factor 1
                        ' give ddf 2 and corners (x-2,y-2), (x+2,y-2), (x+2,y+2), (x-2,y+2),
                        ' closed with "c" and then hatched.
                        If drawstak_type(j) = 222 Then
                            do_layer_and_colourr(drawstak_layer(j), drawstak_colour(j))
                            xx1 = drawstak_xyz_1(0, j)
                            yy1 = drawstak_xyz_1(1, j)
                            ddf = drawstak_diam(0, j) / 2
                            ddf *= map_units_factor

                            ' The elevation is raised only for a non-zero z, and it is set back to
                            ' zero after the object only in that same case. This keeps later
                            ' objects at zero.
                            set_script_elevation_IF_NOT_ZERO(drawstak_xyz_1(2, j))

                            SSW("pline" & nl)
                            SSW(xx1 - ddf & "," & yy1 - ddf & nl)
                            update_min_max(xx1 - ddf, yy1 - ddf & nl)
                            ' When an entry has a width, the pline "w" option is given after the
                            ' first vertex with the same start and end width, so every segment has
                            ' that width.
                            If drawstak_widx(j) <> "" Then
                                SSW("w" & nl)
                                SSW(CDbl(drawstak_widx(j)) * map_units_factor & nl)
                                SSW(CDbl(drawstak_widx(j)) * map_units_factor & nl)
                            End If

                            SSW(xx1 + ddf & "," & yy1 - ddf & nl) : update_min_max(xx1 + ddf, yy1 - ddf)
                            SSW(xx1 + ddf & "," & yy1 + ddf & nl)
                            update_min_max(xx1 + ddf, yy1 + ddf)
                            SSW(xx1 - ddf & "," & yy1 + ddf & nl)
                            update_min_max(xx1 - ddf, yy1 + ddf)
                            SSW("c" & nl)
                            do_hatchh(j)
                            If drawstak_xyz_1(2, j) <> 0 Then
                                set_script_elevation_to_zero()
                            End If


                        End If

                        ' Types 1, 223 and 224 are circles drawn by diameter. Type 223 treats
                        ' diam(0) as a percent of the control value in diam(2): 50 and 4 give 50 /
                        ' 100 × 4 = 2. Type 224 multiplies the two directly: 50 × 4 = 200. Either
                        ' result is then scaled by map_units_factor.
                        If drawstak_type(j) = 1 Or drawstak_type(j) = 223 Or drawstak_type(j) = 224 Then
                            do_layer_and_colourr(drawstak_layer(j), drawstak_colour(j))
                            SSW("circle" & nl)
                            SSW(drawstak_xyz_1(0, j) & "," & drawstak_xyz_1(1, j) & "," & drawstak_xyz_1(2, j) & nl)
                            SSW("d" & nl)
                            ddf = drawstak_diam(0, j)
                            If drawstak_type(j) = 223 Then
                                ddf = ddf / 100  'mult by percent
                                ddf = ddf * drawstak_diam(2, j)  'mult control
                            End If
                            If drawstak_type(j) = 224 Then
                                ddf = ddf * drawstak_diam(2, j)  'mult control
                            End If
                            ddf *= map_units_factor
                            SSW(ddf & nl)
                            do_hatchh(j)
                            update_min_max(drawstak_xyz_1(0, j) - ddf / 2, drawstak_xyz_1(1, j) - ddf / 2)
                            update_min_max(drawstak_xyz_1(0, j) + ddf / 2, drawstak_xyz_1(1, j) + ddf / 2)
                        End If

                        If drawstak_type(j) = 2 Then 'donut 
                            do_layer_and_colourr(drawstak_layer(j), drawstak_colour(j))
                            ' DONUT asks for the inside diameter, the outside diameter and the
                            ' centre. The empty answer after the centre ends the command, which
                            ' would otherwise keep asking for more centres.
                            SSW("donut" & nl)
                            SSW(drawstak_diam(1, j) * map_units_factor & nl) '   axciscape holes are text order, autocad needs small number then large
                            SSW(drawstak_diam(0, j) * map_units_factor & nl)
                            SSW(drawstak_xyz_1(0, j) & "," & drawstak_xyz_1(1, j) & "," & drawstak_xyz_1(2, j) & nl)
                            SSW(nl)
                            update_min_max(drawstak_xyz_1(0, j), drawstak_xyz_1(1, j))
                        End If

                        If drawstak_type(j) = 16 Then  'offset points btz rpa
                            do_layer_and_colourr(drawstak_layer(j), drawstak_colour(j))
                            ' ik is 1 when the whole part of diam(4) is positive and 0 otherwise.
                            ' It is passed as the last argument of loadup_canopy_offsetz.
                            ik = 0
                            If Int(drawstak_diam(4, j)) > 0 Then ik = 1
                            ' loadup_canopy_offsetz fills xya_plot_array with offsets,
                            ' rotate_arrayy applies the map rotation when one is set, and
                            ' add_canopy_offsets_to_xy moves them to the entry's point. The
                            ' polyline then reads columns 1 and 2 as x and y.
                            Form1.loadup_canopy_offsetz(j, False, 120, 0, 0, ik)
                            If mapsett_rot_flagg Then
                                If mapsett_rot_angla <> 0 Then Form1.rotate_arrayy(mapsett_rot_angla)
                            End If
                            Form1.add_canopy_offsets_to_xy(drawstak_xyz_1(0, j), drawstak_xyz_1(1, j))
                            If xya_plot_array_count <> 0 Then
                                set_script_elevation_IF_NOT_ZERO(drawstak_xyz_1(2, j))
                                SSW("pline" & nl)
                                For mj = 0 To xya_plot_array_count - 1
                                    SSW(xya_plot_array(1, mj) & "," & xya_plot_array(2, mj) & nl)
                                    If mj = 0 Then
                                        If drawstak_widx(j) <> "" Then
                                            SSW("w" & nl)
                                            SSW(CDbl(drawstak_widx(j)) * map_units_factor & nl)
                                            SSW(CDbl(drawstak_widx(j)) * map_units_factor & nl)
                                        End If

                                    End If
                                    update_min_max(xya_plot_array(1, mj), xya_plot_array(2, mj))
                                Next
                                SSW("c" & nl)
                                do_hatchh(j)
                                If drawstak_xyz_1(2, j) <> 0 Then
                                    set_script_elevation_to_zero()
                                End If
                            End If
                        End If

                        If drawstak_type(j) = 75 Then 'parabola 
                            do_layer_and_colourr(drawstak_layer(j), drawstak_colour(j))
                            ddg = drawstak_diam(1, j)
                            ddh = drawstak_diam(2, j)
                            ' The same pattern is used for a parabola: loadup_pa_offsetz builds
                            ' the offsets from the scaled diam(0) and the two shape values ddg and
                            ' ddh, then they are rotated, moved to the point and written as a
                            ' closed, hatched polyline.
                            Form1.loadup_pa_offsetz(drawstak_diam(0, j) * map_units_factor, drawstak_diam(0, j) * map_units_factor, drawstak_diam(0, j) * map_units_factor, drawstak_diam(0, j) * map_units_factor, 120, ddg, ddh, True, 0.0)
                            If mapsett_rot_flagg Then
                                If mapsett_rot_angla <> 0 Then Form1.rotate_arrayy(mapsett_rot_angla)
                            End If
                            Form1.add_canopy_offsets_to_xy(drawstak_xyz_1(0, j), drawstak_xyz_1(1, j))
                            If xya_plot_array_count <> 0 Then
                                set_script_elevation_IF_NOT_ZERO(drawstak_xyz_1(2, j))
                                SSW("pline" & nl)
                                For mj = 0 To xya_plot_array_count - 1
                                    SSW(xya_plot_array(1, mj) & "," & xya_plot_array(2, mj) & nl)
                                    If mj = 0 Then
                                        If drawstak_widx(j) <> "" Then
                                            SSW("w" & nl)
                                            SSW(CDbl(drawstak_widx(j)) * map_units_factor & nl)
                                            SSW(CDbl(drawstak_widx(j)) * map_units_factor & nl)
                                        End If

                                    End If
                                    update_min_max(xya_plot_array(1, mj), xya_plot_array(2, mj))
                                Next
                                SSW("c" & nl)
                                do_hatchh(j)
                                If drawstak_xyz_1(2, j) <> 0 Then
                                    set_script_elevation_to_zero()
                                End If
                            End If
                        End If

                        If drawstak_type(j) = 74 Or drawstak_type(j) = 73 Then 'direction arrows
                            do_layer_and_colourr(drawstak_layer(j), drawstak_colour(j))
                            ' The arrow angle is diam(0) plus any map rotation, wrapped once into
                            ' 0 to 360. For example, 350 plus 30 gives 380, which becomes 20. The
                            ' tip offset along that angle at length diam(1) is then scaled by
                            ' map_units_factor.
                            ddf = drawstak_diam(0, j)
                            If mapsett_rot_flagg Then
                                If mapsett_rot_angla <> 0 Then
                                    ddf += mapsett_rot_angla
                                    If ddf > 360 Then ddf = ddf - 360
                                    If ddf < 0 Then ddf = ddf + 360
                                End If
                            End If
                            xx1 = get_ofst_x_dub(ddf, drawstak_diam(1, j))
                            yy1 = get_ofst_y_dub(ddf, drawstak_diam(1, j))

                            xx1 *= map_units_factor
                            yy1 *= map_units_factor

                            set_script_elevation_IF_NOT_ZERO(drawstak_xyz_1(2, j))

                            ' Type 73 is a plain line from the point to the tip. Type 74 adds an
                            ' arrowhead.
                            If drawstak_type(j) = 73 Then
                                xx1 += drawstak_xyz_1(0, j)
                                yy1 += drawstak_xyz_1(1, j)
                                SSW("pline" & nl)
                                SSW(drawstak_xyz_1(0, j) & "," & drawstak_xyz_1(1, j) & nl)
                                If drawstak_widx(j) <> "" Then
                                    SSW("w" & nl)
                                    SSW(CDbl(drawstak_widx(j)) * map_units_factor & nl)
                                    SSW(CDbl(drawstak_widx(j)) * map_units_factor & nl)
                                End If

                                SSW(xx1 & "," & yy1 & nl)
                                SSW(nl)
                                update_min_max(drawstak_xyz_1(0, j), drawstak_xyz_1(1, j))
                            Else
                                ' The arrowhead starts three quarters of the way to the tip. For
                                ' example, an offset of (8, 0) gives (6, 0). From there the width
                                ' tapers to 0 at the tip, starting at three times the entry's
                                ' width, or at 0.3 times map_units_factor when the entry has no
                                ' width.
                                xx2 = xx1 - xx1 / 4
                                yy2 = yy1 - yy1 / 4
                                xx1 += drawstak_xyz_1(0, j)
                                yy1 += drawstak_xyz_1(1, j)
                                xx2 += drawstak_xyz_1(0, j)
                                yy2 += drawstak_xyz_1(1, j)
                                SSW("pline" & nl)
                                SSW(drawstak_xyz_1(0, j) & "," & drawstak_xyz_1(1, j) & nl)

                                If drawstak_widx(j) <> "" Then
                                    SSW("w" & nl)
                                    SSW(CDbl(drawstak_widx(j)) * map_units_factor & nl)
                                    SSW(CDbl(drawstak_widx(j)) * map_units_factor & nl)
                                    SSW(xx2 & "," & yy2 & nl)
                                    SSW("w" & nl)
                                    SSW(3 * CDbl(drawstak_widx(j)) * map_units_factor & nl)
                                    SSW("0" & nl)
                                    SSW(xx1 & "," & yy1 & nl)
                                    SSW(nl)
                                Else
                                    SSW(xx2 & "," & yy2 & nl)
                                    SSW("w" & nl)
                                    SSW(0.3 * map_units_factor & nl)
                                    SSW("0" & nl)
                                    SSW(xx1 & "," & yy1 & nl)
                                    SSW(nl)
                                End If
                                update_min_max(drawstak_xyz_1(0, j), drawstak_xyz_1(1, j))
                            End If
                            If drawstak_xyz_1(2, j) <> 0 Then
                                set_script_elevation_to_zero()
                            End If
                        End If

                        If drawstak_type(j) = 67 Then  '3d polar array
                            do_layer_and_colourr(drawstak_layer(j), drawstak_colour(j))
                            ' Type 67 draws points of xy_drawstakk from index diam(0) for diam(1)
                            ' points as a closed polyline at elevation 0. diam(2) is passed as the
                            ' outline type.
                            draw_new_xy_array_script(drawstak_diam(0, j), drawstak_diam(0, j) + drawstak_diam(1, j), drawstak_diam(2, j), True, j, 0)
                        End If

                        If drawstak_type(j) = 66 Then  '3d parabola 
                            do_layer_and_colourr(drawstak_layer(j), drawstak_colour(j))
                            ' Type 66 takes the same index range as a spline when spline_flagg is
                            ' set. Otherwise it is drawn as a polyline at elevation diam(3). Only
                            ' outline type 3, which both helpers close, is hatched.
                            If spline_flagg Then
                                draw_new_xy_array_script_SPLINEe(drawstak_diam(0, j), drawstak_diam(0, j) + drawstak_diam(1, j), drawstak_diam(2, j))
                            Else
                                draw_new_xy_array_script(drawstak_diam(0, j), drawstak_diam(0, j) + drawstak_diam(1, j), drawstak_diam(2, j), False, j, drawstak_diam(3, j))
                            End If
                            If drawstak_diam(2, j) = 3 Then 'sector
                                do_hatchh(j)
                            End If
                        End If

                        If drawstak_type(j) = 25 Then 'text  
                            ' Adding nl makes sure the last line also ends with nl, which
                            ' get_a_linea needs in order to return it. At most the first three
                            ' lines are exported.
                            drawstak_diam_string(j) = drawstak_diam_string(j) & nl
                            t1 = get_a_linea(drawstak_diam_string(j), 0)
                            t2 = get_a_linea(drawstak_diam_string(j), 1)
                            t3 = get_a_linea(drawstak_diam_string(j), 2)

                            If t1 <> "" Or t2 <> "" Or t3 <> "" Then
                                do_layer_and_colourr(drawstak_layer(j), drawstak_colour(j))
                                ddf = drawstak_xyz_1(0, j)
                                ' ddg starts one text height below the point. The plain-text
                                ' branch uses it as the baseline of the first line, and the mtext
                                ' branch adds the height back because its insertion point is the
                                ' top-left corner.
                                ddg = drawstak_xyz_1(1, j) - drawstak_diam(2, j) * map_units_factor
                                If mtextt_flagg Then
                                    If t1 <> "" Or t2 <> "" Or t3 <> "" Then
                                        ' The mtext width is the longest line's length times the
                                        ' height times 0.7, with a minimum of 1. For example, 10
                                        ' characters at height 2 give 14, which is then scaled by
                                        ' map_units_factor.
                                        i = get_max_mult_text_lengthh(t1 & nl & t2 & nl & t3) * drawstak_diam(2, j) * 0.7
                                        If i < 1 Then i = 1
                                        update_min_max(ddf, ddg)
                                        SSW("-mtext" & nl)
                                        ddg += drawstak_diam(2, j) * map_units_factor
                                        SSW(ddf & "," & ddg & "," & drawstak_xyz_1(2, j) & nl)
                                        SSW("h" & nl)
                                        SSW(drawstak_diam(2, j) * map_units_factor & nl)

                                        SSW("j" & nl)
                                        SSW("tl" & nl)
                                        SSW("w" & nl)
                                        SSW(i * map_units_factor & nl)
                                        ' The mtext lines are written one per answer line. The
                                        ' empty answer after them ends the text.
                                        If t1 <> "" Then SSW(t1 & nl)
                                    End If
                                    If t2 <> "" Then
                                        SSW(t2 & nl)
                                    End If
                                    If t3 <> "" Then
                                        SSW(t3 & nl)
                                    End If
                                    SSW(nl)
                                Else
                                    If t1 <> "" Then
                                        update_min_max(ddf, ddg)
                                        SSW("text" & nl)
                                        SSW(ddf & "," & ddg & "," & drawstak_xyz_1(2, j) & nl)
                                        SSW(drawstak_diam(2, j) * map_units_factor & nl)
                                        SSW(nl)
                                        SSW(t1 & nl)
                                        ddg = ddg - drawstak_diam(2, j) * map_units_factor
                                        ddg = ddg - (drawstak_diam(2, j) / 8) * map_units_factor
                                    End If
                                    If t2 <> "" Then
                                        update_min_max(ddf, ddg)
                                        SSW("text" & nl)
                                        SSW(ddf & "," & ddg & "," & drawstak_xyz_1(2, j) & nl)
                                        SSW(drawstak_diam(2, j) * map_units_factor & nl)
                                        SSW(nl)
                                        SSW(t2 & nl)
                                        ddg = ddg - drawstak_diam(2, j) * map_units_factor
                                        ddg = ddg - (drawstak_diam(2, j) / 8) * map_units_factor
                                    End If
                                    If t3 <> "" Then
                                        update_min_max(ddf, ddg)
                                        SSW("text" & nl)
                                        SSW(ddf & "," & ddg & "," & drawstak_xyz_1(2, j) & nl)
                                        SSW(drawstak_diam(2, j) * map_units_factor & nl)
                                        SSW(nl)
                                        SSW(t3 & nl)
                                    End If
                                End If

                            End If
                        End If

                        ' 3d text is centred on its point ("mc") at its z, using the whole string
                        ' as one line.
                        If drawstak_type(j) = 33 Then  '3d text
                            If drawstak_diam_string(j) <> "" Then
                                do_layer_and_colourr(drawstak_layer(j), drawstak_colour(j))
                                ddf = drawstak_xyz_1(0, j)
                                ddg = drawstak_xyz_1(1, j)
                                SSW("text" & nl)
                                SSW("j" & nl)
                                SSW("mc" & nl)
                                SSW(ddf & "," & ddg & "," & drawstak_xyz_1(2, j) & nl)
                                SSW(drawstak_diam(2, j) * map_units_factor & nl)
                                SSW(nl)
                                SSW(drawstak_diam_string(j) & nl)
                                update_min_max(ddf, ddg)
                            End If
                        End If

                        If drawstak_type(j) = 48 Then 'point 
                            do_layer_and_colourr(drawstak_layer(j), drawstak_colour(j))

                            ' Point symbols are drawn with a continuous linetype, which is set
                            ' back to bylayer at the end of this branch.
                            SSW("-linetype" & nl)
                            SSW("set" & nl)
                            SSW("continuous" & nl)
                            SSW(nl)
                            ' Style 1 is a filled disc, a donut with inside diameter 0. When
                            ' symOL_flagg is off, a circle of the same diameter is drawn over it
                            ' in colour 7.
                            If drawstak_diam(2, j) = 1 Then
                                SSW("donut" & nl)
                                SSW("0" & nl)
                                SSW(drawstak_diam(0, j) * map_units_factor & nl)
                                SSW(drawstak_xyz_1(0, j) & "," & drawstak_xyz_1(1, j) & "," & drawstak_xyz_1(2, j) & nl)
                                SSW(nl)
                                If symOL_flagg = False Then
                                    SSW("-color" & nl)
                                    SSW("7" & nl)
                                    SSW("circle" & nl)
                                    SSW(drawstak_xyz_1(0, j) & "," & drawstak_xyz_1(1, j) & "," & drawstak_xyz_1(2, j) & nl)
                                    SSW("d" & nl)
                                    SSW(drawstak_diam(0, j) * map_units_factor & nl)
                                End If

                                update_min_max(drawstak_xyz_1(0, j), drawstak_xyz_1(1, j))
                            Else
                                ' For the other styles, ddk is picked by diam(2): 4 gives
                                ' 0.7071067, 5 gives 0.809017, and anything else gives 0.5. The
                                ' polyline width ddq is half of diam(0) times ddk. For example,
                                ' diam(0) 10 and style 4 give 5 × 0.7071067 = 3.5355.
                                ddk = 1 / 2
                                If drawstak_diam(2, j) = 4 Then ddk = 0.7071067
                                If drawstak_diam(2, j) = 3 Then ddk = 1 / 2
                                If drawstak_diam(2, j) = 5 Then ddk = 0.809017
                                ddq = drawstak_diam(0, j) / 2 * ddk
                                ddg = drawstak_diam(0, j) / 2
                                ' The filled shape is built from a quarter of diam(0) with width
                                ' ddq. The optional colour 7 outline below is built from half of
                                ' diam(0) with width 0, using the same style and diam(3).
                                Form1.loadup_canopy_offsetz(j, True, drawstak_diam(2, j), ddg / 2, drawstak_diam(3, j), 0)
                                Form1.add_canopy_offsets_to_xy(drawstak_xyz_1(0, j), drawstak_xyz_1(1, j))
                                If xya_plot_array_count <> 0 Then
                                    SSW("pline" & nl)
                                    For mj = 0 To xya_plot_array_count - 1
                                        SSW(xya_plot_array(1, mj) & "," & xya_plot_array(2, mj) & nl)
                                        If mj = 0 Then
                                            If drawstak_widx(j) <> "" Then
                                                SSW("w" & nl)
                                                SSW(ddq * map_units_factor & nl)
                                                SSW(ddq * map_units_factor & nl)
                                            End If
                                        End If
                                        update_min_max(xya_plot_array(1, mj), xya_plot_array(2, mj))
                                    Next
                                    SSW("c" & nl)
                                    If Not symOL_flagg Then
                                        SSW("-color" & nl)
                                        SSW("7" & nl)
                                        Form1.loadup_canopy_offsetz(j, True, drawstak_diam(2, j), drawstak_diam(0, j) / 2, drawstak_diam(3, j), 0)
                                        Form1.add_canopy_offsets_to_xy(drawstak_xyz_1(0, j), drawstak_xyz_1(1, j))
                                        SSW("pline" & nl)
                                        For mj = 0 To xya_plot_array_count - 1
                                            SSW(xya_plot_array(1, mj) & "," & xya_plot_array(2, mj) & nl)
                                            If mj = 0 Then
                                                If drawstak_widx(j) <> "" Then
                                                    SSW("w" & nl)
                                                    SSW(0 * map_units_factor & nl)
                                                    SSW(0 * map_units_factor & nl)
                                                End If
                                            End If
                                            update_min_max(xya_plot_array(1, mj), xya_plot_array(2, mj))
                                        Next
                                        SSW("c" & nl)
                                    End If
                                End If
                            End If
                            SSW("-linetype" & nl)
                            SSW("set" & nl)
                            SSW("bylayer" & nl)
                            SSW(nl)
                        End If

                        ' A canopy is the offset outline built around the point at half of
                        ' diam(0), closed, hatched, and drawn at its z when that is not zero.
                        If drawstak_type(j) = 18 Then  'canopy 
                            do_layer_and_colourr(drawstak_layer(j), drawstak_colour(j))
                            Form1.loadup_canopy_offsetz(j, True, drawstak_diam(2, j), drawstak_diam(0, j) / 2, drawstak_diam(3, j), 0)
                            Form1.add_canopy_offsets_to_xy(drawstak_xyz_1(0, j), drawstak_xyz_1(1, j))
                            If xya_plot_array_count <> 0 Then
                                set_script_elevation_IF_NOT_ZERO(drawstak_xyz_1(2, j))
                                SSW("pline" & nl)
                                For mj = 0 To xya_plot_array_count - 1
                                    SSW(xya_plot_array(1, mj) & "," & xya_plot_array(2, mj) & nl)
                                    If mj = 0 Then
                                        If drawstak_widx(j) <> "" Then
                                            SSW("w" & nl)
                                            SSW(CDbl(drawstak_widx(j)) * map_units_factor & nl)
                                            SSW(CDbl(drawstak_widx(j)) * map_units_factor & nl)
                                        End If
                                    End If
                                    update_min_max(xya_plot_array(1, mj), xya_plot_array(2, mj))
                                Next
                                SSW("c" & nl)
                                do_hatchh(j)
                                If drawstak_xyz_1(2, j) <> 0 Then
                                    set_script_elevation_to_zero()
                                End If
                            End If
                        End If

                        If drawstak_type(j) = 40 Then '3d trunk pyramid section 
                            update_min_max(drawstak_xyz_1(0, j), drawstak_xyz_1(1, j))
                            ' The cylinder's base is raised by diam(4) above z. Its radius is half
                            ' of diam(0) and its height is diam(1), all scaled by
                            ' map_units_factor.
                            xgh2 = drawstak_diam(1, j) * map_units_factor
                            ddh = drawstak_xyz_1(2, j) + drawstak_diam(4, j) * map_units_factor
                            do_layer_and_colourr(drawstak_layer(j), drawstak_colour(j))
                            SSW("_cylinder" & nl)
                            SSW(drawstak_xyz_1(0, j) & "," & drawstak_xyz_1(1, j) & "," & ddh & nl)
                            SSW(drawstak_diam(0, j) / 2 * map_units_factor & nl)
                            SSW(xgh2 & nl)
                        End If

                        If drawstak_type(j) = 17 Then 'trees
                            update_min_max(drawstak_xyz_1(0, j), drawstak_xyz_1(1, j))
                            do_cad_export_3d_tree(j, False)
                        End If

                    Next
                End If

            End If

            ' Annotations go on their own layer, set up in the same way as the sketch layer.
            If annonn_flag Then
                If annotation_countt <> 0 Then
                    SSW("-layer" & nl)
                    SSW("new" & nl)

                    SSW(MODlayername_for_script(Annon_export_layer_namee) & nl)
                    SSW("color" & nl)
                    SSW(Annon_export_aci & nl)
                    SSW(MODlayername_for_script(Annon_export_layer_namee) & nl)
                    SSW(nl)
                    SSW("-layer" & nl)
                    SSW("set" & nl)
                    SSW(MODlayername_for_script(Annon_export_layer_namee) & nl)
                    SSW("Lweight" & nl)
                    SSW(Annon_export_lw & nl)
                    SSW(MODlayername_for_script(Annon_export_layer_namee) & nl)
                    SSW(nl)
                    SSW("-linetype" & nl)
                    SSW("set" & nl)
                    SSW("bylayer" & nl)
                    SSW(nl)
                    SSW("-color" & nl)
                    SSW("bylayer" & nl)

                    For i = 0 To annotation_countt - 1
                        ' setup_anno_line is called before the annotation's target, box-line and
                        ' box coordinates are read below.
                        Form1.setup_anno_line(i)
                        If Not annotation_hide_leader(i) Then
                            SSW("pline" & nl)
                            SSW(annotation_targ_xx(i) & "," & annotation_targ_y(i) & nl)
                            SSW(annotation_box_line_xx(i) & "," & annotation_box_line_y(i) & nl)
                            SSW(nl)
                        End If

                        If Not annotation_hide_boxx(i) Then
                            ' The box hangs down and to the right from (box_x, box_y). For
                            ' example, a corner at (100, 50) with w 20, h 10 and factor 1 gives
                            ' corners (120, 50), (120, 40) and (100, 40). Its extents are taken
                            ' even when the box is hidden.
                            SSW("pline" & nl)
                            SSW(annotation_box_x(i) & "," & annotation_box_y(i) & nl)
                            SSW(annotation_box_x(i) + annotation_box_w(i) * map_units_factor & "," & annotation_box_y(i) & nl)
                            SSW(annotation_box_x(i) + annotation_box_w(i) * map_units_factor & "," & annotation_box_y(i) - annotation_box_h(i) * map_units_factor & nl)
                            SSW(annotation_box_x(i) & "," & annotation_box_y(i) - annotation_box_h(i) * map_units_factor & nl)
                            SSW("c" & nl)
                        End If
                        update_min_max(annotation_box_x(i), annotation_box_y(i))
                        update_min_max(annotation_box_x(i) + annotation_box_w(i) * map_units_factor, annotation_box_y(i) - annotation_box_h(i) * map_units_factor)

                        If Not annotation_hide_leader(i) Then
                            ' The target point gets a solid dot, a donut with inside diameter 0,
                            ' only when the leader is shown.
                            SSW("donut" & nl)
                            SSW("0" & nl)
                            SSW(annotation_blob_dia * map_units_factor & nl) 'matches map cad up
                            SSW(annotation_targ_xx(i) & "," & annotation_targ_y(i) & ",0" & nl)
                            SSW(nl)
                        End If
                        update_min_max(annotation_targ_xx(i), annotation_targ_y(i))

                        xx1 = annotation_box_x(i) + annotation_box_w(i) * map_units_factor / 2
                        yy1 = annotation_box_y(i) - annotation_box_h(i) * map_units_factor / 2
                        If annotation_desc(i) <> "" Then
                            ' "^" marks a line break in the description and becomes the mtext
                            ' paragraph code "\P".
                            tp = replace_char_with_string(annotation_desc(i), "^", "\P")

                            ' The text is centred in the box at 0.7 of its text height. The "c"
                            ' then "no" answers turn columns off, and the width is the box width.
                            SSW("-mtext" & nl)
                            SSW(xx1 & "," & yy1 & ",0" & nl)
                            SSW("h" & nl)
                            SSW(annotation_txt_heightt(i) * 0.7 * map_units_factor & nl)
                            SSW("j" & nl)
                            SSW("mc" & nl)
                            SSW("c" & nl)
                            SSW("no" & nl)
                            SSW("w" & nl)
                            SSW(annotation_box_w(i) * map_units_factor & nl)
                            SSW(tp & nl)
                            SSW(nl)
                        End If

                    Next
                End If
            End If

            If photoHOLDER_count <> 0 Then
                If photo_flag Then
                    SSW("-layer" & nl)
                    SSW("new" & nl)
                    SSW(MODlayername_for_script(photo_layer_name) & nl)
                    SSW("color" & nl)
                    SSW(photo_export_acii & nl)
                    SSW(MODlayername_for_script(photo_layer_name) & nl)
                    SSW(nl)
                    SSW("-layer" & nl)
                    SSW("set" & nl)
                    SSW(MODlayername_for_script(photo_layer_name) & nl)
                    SSW("Lweight" & nl)
                    SSW(photo_export_lw & nl)
                    SSW(MODlayername_for_script(photo_layer_name) & nl)
                    SSW(nl)
                    SSW("-linetype" & nl)
                    SSW("set" & nl)
                    SSW("bylayer" & nl)
                    SSW(nl)
                    SSW("-color" & nl)
                    SSW("bylayer" & nl)

                    ' Each photo marker is a closed triangle and a closed, solid-filled
                    ' quadrilateral around the photo point. Their vertices are offsets from
                    ' rotate_a_vertice, returned in pixel_x and pixel_y, at angles turned by the
                    ' photo's rotation and at lengths that are multiples of photo_marker_size
                    ' times map_units_factor.
                    For i = 0 To photoHOLDER_count - 1
                        sx2 = photo_marker_size * map_units_factor
                        SSW("pline" & nl)
                        xx1 = photoHOLDER_x(i)
                        yy1 = photoHOLDER_y(i)
                        update_min_max(xx1, yy1)
                        rotate_a_vertice(sx2 * 1, 270, photoHOLDER_rot(i))
                        xx2 = xx1 + pixel_x
                        yy2 = yy1 + pixel_y

                        SSW(xx2 & "," & yy2 & nl)
                        SSW("w" & nl)
                        SSW(0 & nl)
                        SSW(0 & nl)
                        rotate_a_vertice(sx2 * 2, 0, photoHOLDER_rot(i))
                        xx2 = xx1 + pixel_x
                        yy2 = yy1 + pixel_y
                        SSW(xx2 & "," & yy2 & nl)
                        rotate_a_vertice(sx2 * 1, 90, photoHOLDER_rot(i))
                        xx2 = xx1 + pixel_x
                        yy2 = yy1 + pixel_y

                        SSW(xx2 & "," & yy2 & nl)
                        SSW("c" & nl)
                        SSW("pline" & nl)
                        xx1 = photoHOLDER_x(i)
                        yy1 = photoHOLDER_y(i)
                        update_min_max(xx1, yy1)
                        rotate_a_vertice(sx2 * 1.5, 285, photoHOLDER_rot(i))
                        xx2 = xx1 + pixel_x
                        yy2 = yy1 + pixel_y
                        SSW(xx2 & "," & yy2 & nl)
                        rotate_a_vertice(sx2 * 1.5, 75, photoHOLDER_rot(i))
                        xx2 = xx1 + pixel_x
                        yy2 = yy1 + pixel_y
                        SSW(xx2 & "," & yy2 & nl)
                        rotate_a_vertice(sx2 * 1.5, 105, photoHOLDER_rot(i))
                        xx2 = xx1 + pixel_x
                        yy2 = yy1 + pixel_y
                        SSW(xx2 & "," & yy2 & nl)
                        rotate_a_vertice(sx2 * 1.5, 255, photoHOLDER_rot(i))
                        xx2 = xx1 + pixel_x
                        yy2 = yy1 + pixel_y
                        SSW(xx2 & "," & yy2 & nl)
                        SSW("c" & nl)
                        ' Hatches the last object, the quadrilateral, with solid fill behind it,
                        ' using the same answers as do_hatchh's solid case.
                        SSW("-hatch" & nl)
                        SSW("s" & nl)
                        SSW("l" & nl)
                        SSW(nl)
                        SSW("p" & nl)
                        SSW("s" & nl)
                        SSW("dr" & nl)
                        SSW("h" & nl)
                        SSW(nl)
                        ' The tag text is written only when the photo id is found, that is, when
                        ' the index is not negative. It sits at the tag offsets from the photo
                        ' point, to the right and below, with height 1 times map_units_factor.
                        sx1 = get_photo_index_from_id(photoHOLDER_photo_id(i))
                        If sx1 >= 0 Then
                            tp = photo_tag(sx1)
                            xx1 = photoHOLDER_x(i)
                            yy1 = photoHOLDER_y(i)
                            ddf = xx1 + photo_tag_x_offset * map_units_factor
                            ddg = yy1 - photo_tag_y_offset * map_units_factor
                            SSW("text" & nl)
                            SSW(ddf & "," & ddg & nl)
                            SSW(1 * map_units_factor & nl)
                            SSW(nl)
                            SSW(tp & nl)
                        End If
                    Next
                End If
            End If

            'set drawing stuff back to normal ================================
            SSW("-layer" & nl)
            SSW("set" & nl)
            SSW("0" & nl)
            SSW(nl)
            SSW("-linetype" & nl)
            SSW("set" & nl)
            SSW("bylayer" & nl)
            SSW(nl)
            SSW("-color" & nl)
            SSW("bylayer" & nl)

            SSW("celtscale" & nl)
            SSW("1" & nl)

            If osnap_flag Then
                SSW("osmode" & nl)
                SSW(osnap_val & nl)
            End If

            ' A single-point drawing would give a zero-size zoom window, so each side is pushed
            ' out by 10. For example, (5, 5) becomes (-5, -5) to (15, 15). On the first pass this
            ' also widens the box that the second pass starts from.
            If x_min = x_max And y_min = y_max Then
                x_min -= 10
                x_max += 10
                y_min -= 10
                y_max += 10
            End If

            ' The final zoom uses the extents after everything has been drawn, and the
            ' regeneration refreshes the display.
            SSW("zoom" & nl)
            SSW("w" & nl)
            SSW(x_min & "," & y_min & nl)
            SSW(x_max & "," & y_max & nl)
            SSW("_regenall" & nl)

            If SW_loopar = 1 Then
                sw.Close()
            End If

            SW_loopar = SW_loopar + 1
        Loop Until SW_loopar > 1

        Return True
    End Function


    ''' <summary>
    ''' Widens the drawing extents to take in (x, y); the first point of a build sets them.
    ''' </summary>
    Friend Sub update_min_max(ByVal x As Double, ByVal y As Double)
        ' min_stat is False only until the first point after it is cleared at the start of
        ' make_autocad_scriptt. That first point sets all four bounds, so no starting value has to
        ' be assumed.
        If Not min_stat Then
            min_stat = True
            x_min = x : x_max = x : y_min = y : y_max = y
            Exit Sub
        End If
        If x < x_min Then x_min = x
        If x > x_max Then x_max = x
        If y < y_min Then y_min = y
        If y > y_max Then y_max = y
    End Sub

    ''' <summary>
    ''' A space ends a script answer, so a layer name holding one goes in quotes; no name is layer 0.
    ''' </summary>
    Friend Function MODlayername_for_script(ByVal layer As String) As String
        ' A blank or all-space name is sent as layer 0. A name such as "Tree Canopy" is sent as
        ' "\"Tree Canopy\"", because a space would otherwise end the answer early.
        If Trim(layer) = "" Then Return "0"
        If layer.Contains(" ") Then Return """" & layer & """"
        Return layer
    End Function

    ''' <summary>
    ''' Makes the layer current (not with a single-layer export, which keeps the one layer made at
    ''' the start) and sets the colour: the ACI of a colour of the colour table, else bylayer. With
    ''' "Only Install Layers Used" a map-settings layer is made the first time it is drawn on. The
    ''' layer's linetype scale, or the override scale, is set with it.
    ''' </summary>
    Friend Sub do_layer_and_colourr(ByVal layer As String, ByVal colour As String)
        Dim i As Integer
        ' In mode 2 the layer is never changed, and only the colour below is written.
        If install_script_layerz <> 2 Then
            If install_script_layerz = 1 Then
                For i = 0 To unpack_mapsett_layer_count - 1
                    ' The name match ignores case, and layers_installed makes sure each
                    ' map-settings layer is created at most once per export.
                    If Not layers_installed(i) AndAlso unpack_mapsett_layer_name(i).ToUpper = layer.ToUpper Then install_a_script_layerr(i)
                Next
            End If
            SSW("-layer" & nl)
            SSW("set" & nl)
            SSW(MODlayername_for_script(layer) & nl)
            SSW(nl)
            ' The layer's linetype scale, or the override when smult_flaga is set, becomes
            ' celtscale. An empty scale leaves celtscale as it was.
            Dim lts As String = get_layer_scala(layer)
            If smult_flaga Then lts = smult_val
            If lts <> "" Then
                SSW("celtscale" & nl)
                SSW(lts & nl)
            End If
        End If
        SSW("-color" & nl)
        ' Appending "" turns a Nothing colour into an empty string. A colour not found in the
        ' colour table gives a negative index and bylayer.
        i = get_colour_indexx(colour & "")
        If i < 0 Then SSW("bylayer" & nl) Else SSW(unpack_colour_k_coli(i) & nl)
    End Sub

    ''' <summary>
    ''' Hatches the outline just drawn (the last object) when the entry's hatch is on: on the
    ''' hatch layer and in the hatch colour when it has them, solid or with its pattern, scale
    ''' (or the override scale) and angle, behind the outline.
    ''' </summary>
    Friend Sub do_hatchh(ByVal j As Integer)
        If Not drawstak_hatch_on(j) Then Exit Sub
        ' The outline's own layer and colour are changed only when the hatch has a layer or its
        ' colour is on. Otherwise the hatch uses whatever layer and colour are current. A missing
        ' hatch layer or colour falls back to the entry's own.
        If drawstak_hatch_laya(j) <> "" Or drawstak_hatch_col_onn(j) Then
            do_layer_and_colourr(If(drawstak_hatch_laya(j) = "", drawstak_layer(j), drawstak_hatch_laya(j)), If(drawstak_hatch_col_onn(j), drawstak_hatch_cola(j), drawstak_colour(j)))
        End If
        Dim sc As String = drawstak_hatch_scale(j)
        If smult_flaga Then sc = smult_val
        SSW("-hatch" & nl)
        SSW("s" & nl)
        SSW("l" & nl)
        SSW(nl)
        SSW("p" & nl)
        ' An empty or SOLID name answers the pattern prompt with "s" and needs no scale or angle.
        ' Other patterns are followed by the scale, or the override, and the angle.
        If drawstak_hatch_name(j) = "" Or UCase(drawstak_hatch_name(j)) = "SOLID" Then
            SSW("s" & nl)
        Else
            SSW(drawstak_hatch_name(j) & nl)
            SSW(sc & nl)
            SSW(drawstak_hatch_angle(j) & nl)
        End If
        SSW("dr" & nl)
        SSW("h" & nl)
        SSW(nl)
    End Sub

    ''' <summary>
    ''' ELEV asks for the elevation, then the thickness.
    ''' </summary>
    Friend Sub set_script_elevation_to_zero()
        SSW("elev" & nl)
        SSW("0" & nl)
        SSW("0" & nl)
    End Sub

    Friend Sub set_script_elevation_IF_NOT_ZERO(ByVal z As Double)
        ' At z 0 nothing is written. This is why callers reset the elevation afterwards only when
        ' z was not zero.
        If z = 0 Then Exit Sub
        SSW("elev" & nl)
        SSW(z & nl)
        SSW("0" & nl)
    End Sub

    ''' <summary>
    ''' Line n (from 0) of a text whose every line ends with nl; "" past the last one.
    ''' </summary>
    Friend Function get_a_linea(ByVal text As String, ByVal n As Integer) As String
        ' Splitting "a" nl "b" nl gives "a", "b" and a trailing "", so n 0 and 1 return lines, and
        ' n 2 or more returns "".
        Dim lz() As String = Split(text, nl)
        If n < lz.Length - 1 Then Return lz(n)
        Return ""
    End Function

    ''' <summary>
    ''' A pline through xy_drawstakk(start) to xy_drawstakk(endd - 1), with the entry's width, at
    ''' elevation z; closed when asked or for an outline (mtypa 3).
    ''' </summary>
    Friend Sub draw_new_xy_array_script(ByVal start As Double, ByVal endd As Double, ByVal mtypa As Double, ByVal closed As Boolean, ByVal idx As Integer, ByVal z As Double)
        Dim i As Integer
        ' Fewer than two points cannot form a polyline, so nothing is written. For example, start
        ' 10 and endd 14 write points 10 to 13.
        If endd - start < 2 Then Exit Sub
        set_script_elevation_IF_NOT_ZERO(z)
        SSW("pline" & nl)
        For i = CInt(start) To CInt(endd) - 1
            SSW(xy_drawstakk(0, i) & "," & xy_drawstakk(1, i) & nl)
            ' The width is given once, after the first vertex, and applies to every later segment.
            If i = CInt(start) And drawstak_widx(idx) <> "" Then
                SSW("w" & nl)
                SSW(CDbl(drawstak_widx(idx)) * map_units_factor & nl)
                SSW(CDbl(drawstak_widx(idx)) * map_units_factor & nl)
            End If
            update_min_max(xy_drawstakk(0, i), xy_drawstakk(1, i))
        Next
        If closed Or mtypa = 3 Then SSW("c" & nl) Else SSW(nl)
        ' The elevation is set back only when it was raised above, so later objects return to
        ' zero.
        If z <> 0 Then set_script_elevation_to_zero()
    End Sub

    ''' <summary>
    ''' The same points as a spline, closed for an outline (mtypa 3).
    ''' </summary>
    Friend Sub draw_new_xy_array_script_SPLINEe(ByVal start As Double, ByVal endd As Double, ByVal mtypa As Double)
        Dim i As Integer
        ' This has the same two-point minimum as the polyline helper. The spline is written at the
        ' current elevation, with no width.
        If endd - start < 2 Then Exit Sub
        SSW("spline" & nl)
        For i = CInt(start) To CInt(endd) - 1
            SSW(xy_drawstakk(0, i) & "," & xy_drawstakk(1, i) & nl)
            update_min_max(xy_drawstakk(0, i), xy_drawstakk(1, i))
        Next
        If mtypa = 3 Then SSW("c" & nl) Else SSW(nl)
    End Sub

    ''' <summary>
    ''' Makes map-settings layer i with its colour, linetype and lineweight.
    ''' </summary>
    Friend Sub install_a_script_layerr(ByVal i As Integer)
        Dim ln As String = MODlayername_for_script(unpack_mapsett_layer_name(i))
        ' A layer colour not found in the colour table skips the colour answer, and the layer
        ' keeps the default colour.
        Dim ci As Integer = get_colour_indexx(unpack_mapsett_layer_color_name(i) & "")
        SSW("-layer" & nl)
        SSW("new" & nl)
        SSW(ln & nl)
        If ci >= 0 Then
            SSW("color" & nl)
            SSW(unpack_colour_k_coli(ci) & nl)
            SSW(ln & nl)
        End If
        ' Linetype and lineweight are answered only when the settings give them. The closing empty
        ' answer ends the -layer command.
        If unpack_mapsett_layer_lt(i) <> "" Then
            SSW("ltype" & nl)
            SSW(unpack_mapsett_layer_lt(i) & nl)
            SSW(ln & nl)
        End If
        If unpack_mapsett_layer_lw(i) <> "" Then
            SSW("lweight" & nl)
            SSW(unpack_mapsett_layer_lw(i) & nl)
            SSW(ln & nl)
        End If
        SSW(nl)
        ' Marking the layer stops do_layer_and_colourr from creating it again in mode 1.
        layers_installed(i) = True
    End Sub

End Class
