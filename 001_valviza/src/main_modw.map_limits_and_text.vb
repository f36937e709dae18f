' Writes a template's field definitions and its related lists to the shared writer sw, computes
' the map's bounding extents, and provides lookup, pack/unpack and text-cleaning helpers. Each
' extent routine clears a status flag, lets the first point seed both min and max, and lets later
' points only widen them. Every y value is negated before it is stored. update_work_spacee merges
' the data, DXF and bitmap extents as they were last set, so set_data_map_limitz and
' set_bitmap_limits must run first to make them current. The pack and unpack pairs share the
' unpack_cb arrays and a format of ~-terminated tokens that start with #, | or ^.
Partial Module main_modw
    ''' <summary>
    ''' Expects sw to be open already and leaves it open for the caller. Each section is a run of
    ''' lines, each starting with a prefix code. A field block ends with "~", and "*H" is the only
    ''' line written every time.
    ''' </summary>
    Friend Sub save_raw_templateerr(ByVal only_export_selected_fields As Boolean)
        Dim a As Integer
        Dim b As Integer
        Dim stat_ok As Boolean
        Dim fid_index As Integer

        ' A full export marks every field as selected. fields_statuss keeps that change after the
        ' call, so an earlier selection is lost.
        If only_export_selected_fields = False Then
            For a = 0 To fields_count - 1
                fields_statuss(a) = 1
            Next
        End If


        sw.WriteLine("")
        sw.WriteLine("*Qb" & list_screen_row_header)
        sw.WriteLine("*Qa" & list_header_factorr)
        sw.WriteLine("")
        If fields_count <> 0 Then
            For a = 0 To fields_count - 1
                If fields_statuss(a) <> 0 Then
                    sw.WriteLine("A" & fields_grid_width(a))
                    sw.WriteLine("B" & fields_gridtitle(a))
                    sw.WriteLine("C" & fields_namee(a))
                    sw.WriteLine("D" & fields_typk(a))
                    sw.WriteLine("F" & fields_min_limitt(a))
                    sw.WriteLine("G" & fields_max_limit(a))
                    sw.WriteLine("I" & fields_controldata(a))
                    sw.WriteLine("K" & fields_limit(a))
                    sw.WriteLine("M" & fields_aux_option_1(a))
                    sw.WriteLine("N" & fields_aux_option_2(a))
                    ' Only row 0 of fields_mandatoryy is written.
                    sw.WriteLine("R" & fields_mandatoryy(0, a))
                    sw.WriteLine("S" & fields_soptionxx(a))
                    sw.WriteLine("T" & fields_aux_option_1_data(a))
                    sw.WriteLine("U" & fields_aux_option_2_datar(a))
                    sw.WriteLine("V" & fields_unitz(a))
                    sw.WriteLine("W" & fields_edittitle(a))
                    sw.WriteLine("b" & fields_panel_line(a))
                    sw.WriteLine("d" & fields_qpik_start(a))
                    sw.WriteLine("e" & fields_qpik_inc(a))
                    sw.WriteLine("f" & fields_aux_option_3_data(a))
                    sw.WriteLine("P" & fields_sortedd(a))
                    sw.WriteLine("Q" & fields_PreFILLdatar(a))
                    sw.WriteLine("g" & fields_VARZdatar(a))
                    sw.WriteLine("~")
                End If
            Next
        End If


        If table_template_mod.RESOURCE_countt <> 0 Then
            sw.WriteLine("")
            Dim foki As Boolean
            Dim b2 As Integer
            For a = 0 To table_template_mod.RESOURCE_countt - 1
                foki = False

                ' A resource goes out in a selected-only export only if its name exactly matches
                ' (case-sensitive) the name of a selected field. In a full export, every resource
                ' is written.
                If only_export_selected_fields = False Then
                    foki = True
                Else
                    If fields_count <> 0 Then
                        For b2 = 0 To fields_count - 1
                            If fields_statuss(b2) <> 0 Then
                                If fields_namee(b2) = table_template_mod.RESOURCE_name(a) Then
                                    foki = True
                                    Exit For
                                End If
                            End If
                        Next
                    End If
                End If

                If foki = True Then
                    sw.WriteLine("*Rn" & table_template_mod.RESOURCE_name(a))
                    sw.WriteLine("*Rf" & table_template_mod.RESOURCE_fieldNAME(a))
                    sw.WriteLine("*Rt" & table_template_mod.RESOURCE_fieldTYPE(a))
                    sw.WriteLine("*Ra" & table_template_mod.RESOURCE_auxx(a))
                    sw.WriteLine("*Rd" & table_template_mod.RESOURCE_datar(a))
                End If
            Next
            sw.WriteLine("")
        End If


        If VARZz_count <> 0 Then
            sw.WriteLine("")
            For a = 0 To VARZz_count - 1

                sw.WriteLine("*Vn" & VARZz_name(a))
                sw.WriteLine("*Vv" & VARZz_DEFvaluee(a))
                sw.WriteLine("*Vi" & VARZz_id(a))
                sw.WriteLine("*Vm" & VARZz_mult_type(a))
                sw.WriteLine("*Vd" & VARZz_desc(a))

            Next
            sw.WriteLine("")
        End If

        If naza_count <> 0 Then
            sw.WriteLine("")
            For a = 0 To naza_count - 1
                sw.WriteLine("*N1" & naza_dd(a))
                sw.WriteLine("*N2" & naza_tit(a))
                sw.WriteLine("*N3" & naza_utextt(a))
                ' Within each entry, "*N5" is written before "*N4". A reader that matches on
                ' prefixes is not affected by this order.
                sw.WriteLine("*N5" & naza_sorted(a))
                sw.WriteLine("*N4" & naza_typa(a))

            Next
            sw.WriteLine("")
        End If

        If colour_pack <> "" Then
            sw.WriteLine("")
            sw.WriteLine("*Y" & colour_pack)
        End If

        If symbol_pack <> "" Then
            sw.WriteLine("")
            sw.WriteLine("*X" & symbol_pack)
        End If
        ' Each mapsett entry gets its own blank line and "*G" line. "*H" follows even when there
        ' are no entries.
        If mapsett_count <> 0 Then
            For a = 0 To mapsett_count - 1
                sw.WriteLine("")
                sw.WriteLine("*G" & mapsett(a))
            Next
        End If

        sw.WriteLine("*H" & mapsett_current)

    End Sub

    Friend Sub set_but_ena_bg(ByVal butty As Button, ByVal enar As Boolean, ByVal cola As Color)
        butty.BackColor = cola
        butty.Enabled = enar
    End Sub

    Friend Sub zoomin()
        ' Zooming in divides the rate by 1.4, so 1.0 becomes about 0.714. Once the rate is under
        ' 0.0005 it is left unchanged. Zooming out has no such bound.
        If pzoom_ratee < 0.0005 Then Exit Sub
        pzoom_ratee = pzoom_ratee / 1.4
    End Sub
    Friend Sub zoomout()
        pzoom_ratee = pzoom_ratee * 1.4

    End Sub
    ''' <summary>
    ''' Rebuilds data_map_x1..y2 from four sources in turn: record points, photo holders,
    ''' annotations and geometry. data_map_statuss stays False if none of them supplies a point.
    ''' </summary>
    Friend Sub set_data_map_limitz()
        Dim a As Integer
        Dim b As Integer

        data_map_statuss = False

        If data_count <> 0 Then
            For a = 0 To data_count - 1
                ' Each record is unpacked first, so that the fields unpack_svr_xyz_NOT_FIELDSs,
                ' xyz_count and xyz_array hold that record's points when decoded.
                unpack_data_linea(data(a))
                decode_xyz_field_stringy(unpack_svr_xyz_NOT_FIELDSs, -1)

                If xyz_count <> 0 Then
                    For b = 0 To xyz_count - 1
                        If data_map_statuss = False Then
                            data_map_x1 = xyz_array(0, b)
                            data_map_x2 = xyz_array(0, b)
                            ' y is stored negated, so a point at y = 5 counts as -5 in the
                            ' extents.
                            data_map_y1 = xyz_array(1, b) * -1
                            data_map_y2 = xyz_array(1, b) * -1
                            data_map_statuss = True
                        Else
                            If xyz_array(0, b) < data_map_x1 Then data_map_x1 = xyz_array(0, b)
                            If xyz_array(0, b) > data_map_x2 Then data_map_x2 = xyz_array(0, b)
                            If xyz_array(1, b) * -1 < data_map_y1 Then data_map_y1 = xyz_array(1, b) * -1
                            If xyz_array(1, b) * -1 > data_map_y2 Then data_map_y2 = xyz_array(1, b) * -1
                        End If
                    Next
                End If

            Next

        End If

        If photoHOLDER_count <> 0 Then

            For a = 0 To photoHOLDER_count - 1
                If data_map_statuss = False Then
                    data_map_x1 = photoHOLDER_x(a)
                    data_map_x2 = photoHOLDER_x(a)
                    data_map_y1 = photoHOLDER_y(a) * -1
                    data_map_y2 = photoHOLDER_y(a) * -1
                    data_map_statuss = True
                Else
                    If photoHOLDER_x(a) < data_map_x1 Then data_map_x1 = photoHOLDER_x(a)
                    If photoHOLDER_x(a) > data_map_x2 Then data_map_x2 = photoHOLDER_x(a)
                    If photoHOLDER_y(a) * -1 < data_map_y1 Then data_map_y1 = photoHOLDER_y(a) * -1
                    If photoHOLDER_y(a) * -1 > data_map_y2 Then data_map_y2 = photoHOLDER_y(a) * -1

                End If
            Next

        End If

        ' An annotation's box corner is checked after its target point, including when the target
        ' point seeds the extents.
        If annotation_countt <> 0 Then
            For a = 0 To annotation_countt - 1
                If data_map_statuss = False Then
                    data_map_x1 = annotation_targ_xx(a)
                    data_map_x2 = annotation_targ_xx(a)
                    data_map_y1 = annotation_targ_y(a) * -1
                    data_map_y2 = annotation_targ_y(a) * -1
                    data_map_statuss = True
                Else
                    If annotation_targ_xx(a) < data_map_x1 Then data_map_x1 = annotation_targ_xx(a)
                    If annotation_targ_xx(a) > data_map_x2 Then data_map_x2 = annotation_targ_xx(a)
                    If annotation_targ_y(a) * -1 < data_map_y1 Then data_map_y1 = annotation_targ_y(a) * -1
                    If annotation_targ_y(a) * -1 > data_map_y2 Then data_map_y2 = annotation_targ_y(a) * -1
                End If

                If annotation_box_x(a) < data_map_x1 Then data_map_x1 = annotation_box_x(a)
                If annotation_box_x(a) > data_map_x2 Then data_map_x2 = annotation_box_x(a)
                If annotation_box_y(a) * -1 < data_map_y1 Then data_map_y1 = annotation_box_y(a) * -1
                If annotation_box_y(a) * -1 > data_map_y2 Then data_map_y2 = annotation_box_y(a) * -1

            Next
        End If

        If geometry_countt <> 0 Then
            For a = 0 To geometry_countt - 1
                ' decode_xyz_field_stringy reuses the same xyz_count and xyz_array buffers for
                ' each geometry item.
                decode_xyz_field_stringy(geometry_xyz(a), -1)
                If xyz_count <> 0 Then
                    For b = 0 To xyz_count - 1
                        If data_map_statuss = False Then
                            data_map_x1 = xyz_array(0, b)
                            data_map_x2 = xyz_array(0, b)
                            data_map_y1 = xyz_array(1, b) * -1
                            data_map_y2 = xyz_array(1, b) * -1
                            data_map_statuss = True
                        Else

                            If xyz_array(0, b) < data_map_x1 Then data_map_x1 = xyz_array(0, b)
                            If xyz_array(0, b) > data_map_x2 Then data_map_x2 = xyz_array(0, b)

                            If xyz_array(1, b) * -1 < data_map_y1 Then data_map_y1 = xyz_array(1, b) * -1
                            If xyz_array(1, b) * -1 > data_map_y2 Then data_map_y2 = xyz_array(1, b) * -1
                        End If

                        ' For type 2, each point is also widened by geometry_rad on every side.
                        ' Because y is negated, y + rad gives the lower bound: y = 5 and rad = 2
                        ' give y1 candidate -7 and y2 candidate -3.
                        If geometry_type(a) = 2 Then
                            If xyz_array(0, b) - geometry_rad(a) < data_map_x1 Then data_map_x1 = xyz_array(0, b) - geometry_rad(a)
                            If xyz_array(0, b) + geometry_rad(a) > data_map_x2 Then data_map_x2 = xyz_array(0, b) + geometry_rad(a)

                            If ((xyz_array(1, b) + geometry_rad(a)) * -1) < data_map_y1 Then data_map_y1 = (xyz_array(1, b) + geometry_rad(a)) * -1
                            If ((xyz_array(1, b) - geometry_rad(a)) * -1) > data_map_y2 Then data_map_y2 = (xyz_array(1, b) - geometry_rad(a)) * -1

                        End If

                    Next

                End If

            Next
        End If

    End Sub
    ''' <summary>
    ''' Sets the extents of the current bitmap as its centre point plus or minus half its scaled
    ''' size. For example, x = 100, a width of 200 and scale 0.5 give x11 = 50 and x2 = 150. The
    ''' size comes from map_bitmap, not from the indexed arrays.
    ''' </summary>
    Friend Sub set_bitmap_limits()


        bitmap_map_statt = False

        ' bitmap_map_statt stays False when no bitmap is current or the current one is disabled,
        ' so update_work_spacee then ignores it.
        If map_bitmapp_currentt < 0 Then Exit Sub
        If map_bitmap_stat(map_bitmapp_currentt) = False Then Exit Sub
        bitmap_map_x11 = map_bitmap_x(map_bitmapp_currentt) + map_bitmap.Width * map_bitmap_scale_x(map_bitmapp_currentt) / 2 * -1
        bitmap_map_x2 = map_bitmap_x(map_bitmapp_currentt) + map_bitmap.Width * map_bitmap_scale_x(map_bitmapp_currentt) / 2
        bitmap_map_y1 = map_bitmap_y(map_bitmapp_currentt) * -1 + map_bitmap.Height * map_bitmap_scale_y(map_bitmapp_currentt) / 2 * -1
        bitmap_map_y2 = map_bitmap_y(map_bitmapp_currentt) * -1 + map_bitmap.Height * map_bitmap_scale_y(map_bitmapp_currentt) / 2
        bitmap_map_statt = True


    End Sub
    ''' <summary>
    ''' Merges the DXF extents into the work extents when map_dxf_statass is set. If the work
    ''' extents are still unset, the DXF extents seed them.
    ''' </summary>
    Friend Sub dokwork()
        If map_dxf_statass = True Then
            If work_map_statuss = False Then
                work_map_x1 = dxf_map_x1
                work_map_x2 = dxf_map_x2
                work_map_y1 = dxf_map_y1
                work_map_y2 = dxf_map_y2
                work_map_statuss = True
            Else
                If dxf_map_x1 < work_map_x1 Then work_map_x1 = dxf_map_x1
                If dxf_map_x2 > work_map_x2 Then work_map_x2 = dxf_map_x2
                If dxf_map_y1 < work_map_y1 Then work_map_y1 = dxf_map_y1
                If dxf_map_y2 > work_map_y2 Then work_map_y2 = dxf_map_y2
            End If
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the work extents by merging the data, then DXF, then bitmap extents. It reads these
    ''' values as they stand and does not recompute any of them.
    ''' </summary>
    Friend Sub update_work_spacee()

        work_map_statuss = False

        If data_map_statuss = True Then
            If work_map_statuss = False Then
                work_map_x1 = data_map_x1
                work_map_x2 = data_map_x2
                work_map_y1 = data_map_y1
                work_map_y2 = data_map_y2
                work_map_statuss = True
            Else
                If data_map_x1 < work_map_x1 Then work_map_x1 = data_map_x1
                If data_map_x2 > work_map_x2 Then work_map_x2 = data_map_x2
                If data_map_y1 < work_map_y1 Then work_map_y1 = data_map_y1
                If data_map_y2 > work_map_y2 Then work_map_y2 = data_map_y2
            End If
        End If

        dokwork()

        If bitmap_map_statt = True Then

            If work_map_statuss = False Then
                work_map_x1 = bitmap_map_x11
                work_map_x2 = bitmap_map_x2
                work_map_y1 = bitmap_map_y1
                work_map_y2 = bitmap_map_y2
                work_map_statuss = True
            Else
                If bitmap_map_x11 < work_map_x1 Then work_map_x1 = bitmap_map_x11
                If bitmap_map_x2 > work_map_x2 Then work_map_x2 = bitmap_map_x2
                If bitmap_map_y1 < work_map_y1 Then work_map_y1 = bitmap_map_y1
                If bitmap_map_y2 > work_map_y2 Then work_map_y2 = bitmap_map_y2
            End If
        End If

        ' A zero-width axis is widened by 10 units on each side. With one point at x = 3 and
        ' map_units_factor 1, this gives -7 to 13.
        If work_map_statuss = True Then
            If work_map_x1 = work_map_x2 Then
                work_map_x1 = work_map_x1 - 10 * map_units_factor
                work_map_x2 = work_map_x2 + 10 * map_units_factor
            End If

            If work_map_y1 = work_map_y2 Then
                work_map_y1 = work_map_y1 - 10 * map_units_factor
                work_map_y2 = work_map_y2 + 10 * map_units_factor
            End If
        Else
            work_map_x1 = -50 * map_units_factor
            work_map_x2 = 50 * map_units_factor
            work_map_y1 = -50 * map_units_factor
            work_map_y2 = 50 * map_units_factor
            work_map_statuss = True
        End If

    End Sub

    ''' <summary>
    ''' Looks up a layer by name, ignoring case, and the first match wins. The colour name is turned
    ''' into an index by get_colour_indexx, which then selects the entry in unpack_colour_k_col.
    ''' Returns "" when there are no layers or no match.
    ''' </summary>
    Friend Function get_layer_color(ByVal daz As String) As String

        Dim a As Integer

        If unpack_mapsett_layer_count = 0 Then
            get_layer_color = ""
            Exit Function
        End If

        For a = 0 To unpack_mapsett_layer_count - 1
            If daz.ToUpper = unpack_mapsett_layer_name(a).ToUpper Then
                get_layer_color = unpack_colour_k_col(get_colour_indexx(unpack_mapsett_layer_color_name(a)))
                Exit Function
            End If
        Next

        get_layer_color = ""


    End Function
    ''' <summary>
    ''' Linear search over VARZz_id. Returns the first matching index, or -1 when the list is empty
    ''' or has no match.
    ''' </summary>
    Friend Function get_VARZ_index_from_id(ByVal vid As Short) As Integer

        Dim a As Integer

        If VARZz_count = 0 Then
            get_VARZ_index_from_id = -1
            Exit Function
        End If

        For a = 0 To VARZz_count - 1
            If vid = VARZz_id(a) Then
                get_VARZ_index_from_id = a
                Exit Function
            End If
        Next

        get_VARZ_index_from_id = -1

    End Function
    ''' <summary>
    ''' Matches names ignoring case by upper-casing both sides. Returns -1 when there is no match.
    ''' </summary>
    Friend Function get_VARZ_index_from_namee(ByVal vnam As String) As Integer

        Dim a As Integer

        If VARZz_count = 0 Then
            get_VARZ_index_from_namee = -1
            Exit Function
        End If

        For a = 0 To VARZz_count - 1
            If vnam.ToUpper = VARZz_name(a).ToUpper Then
                get_VARZ_index_from_namee = a
                Exit Function
            End If
        Next

        get_VARZ_index_from_namee = -1

    End Function
    ''' <summary>
    ''' Same case-insensitive layer lookup as get_layer_color, but it returns the layer's
    ''' unpack_mapsett_layer_ltss value, or "".
    ''' </summary>
    Friend Function get_layer_scala(ByVal daz As String) As String

        Dim a As Integer

        If unpack_mapsett_layer_count = 0 Then
            get_layer_scala = ""
            Exit Function
        End If

        For a = 0 To unpack_mapsett_layer_count - 1
            If daz.ToUpper = unpack_mapsett_layer_name(a).ToUpper Then
                get_layer_scala = unpack_mapsett_layer_ltss(a)
                Exit Function
            End If
        Next

        get_layer_scala = ""


    End Function

    ''' <summary>
    ''' Writes three tokens per entry. For example, id 3, pid -1 and data "abc" give "#3~|-1~^abc~".
    ''' unpack_nest_field_datastring reads this back, so data must not contain "~".
    ''' </summary>
    Friend Function packup_nest_field_datastring() As String
        If unpack_cb_count = 0 Then
            packup_nest_field_datastring = ""
            Exit Function
        End If

        Dim a As String
        a = ""

        Dim b As Integer
        For b = 0 To unpack_cb_count - 1

            a = a & "#" & unpack_cb_id(b) & "~"
            a = a & "|" & unpack_cb_pid(b) & "~"
            a = a & "^" & unpack_cb_data(b) & "~"

        Next
        packup_nest_field_datastring = a
    End Function
    ''' <summary>
    ''' Writes all root entries (empty parent) first as "#data~". Then it writes each child as
    ''' "|parent~^data~". After a round trip, roots therefore come before children in the arrays.
    ''' </summary>
    Friend Function packup_cb_field_datastring() As String
        If unpack_cb_count = 0 Then
            packup_cb_field_datastring = ""
            Exit Function
        End If

        Dim a As String
        a = ""

        Dim b As Integer

        For b = 0 To unpack_cb_count - 1
            If unpack_cb_parent(b) = "" Then
                a = a & "#" & unpack_cb_data(b) & "~"
            End If
        Next

        For b = 0 To unpack_cb_count - 1
            If unpack_cb_parent(b) <> "" Then
                a = a & "|" & unpack_cb_parent(b) & "~"
                a = a & "^" & unpack_cb_data(b) & "~"
            End If
        Next

        packup_cb_field_datastring = a
    End Function
    Friend Sub clear_c_bit()
        If c_gra IsNot Nothing Then c_gra.Dispose()
        If c_bitt IsNot Nothing Then c_bitt.Dispose()
        c_bit_flag = False
    End Sub
    Friend Sub create_photo_folder_list(ByVal force_erase_and_quit As Boolean)
        tp = system_work_path & "\System\photo_log.axr"
        Try
            ' The old list is always deleted first. With force_erase_and_quit set, that deletion
            ' is all that happens.
            If System.IO.File.Exists(tp) = True Then System.IO.File.Delete(tp)
            If force_erase_and_quit = True Then Exit Sub
            If photo_Mainpath <> "" Then
                If create_sw(tp) = True Then
                    Dim filu As String
                    ' Dir walks the folder's plain files one name per call. Names ending in .AIT,
                    ' in any case, are left out of the list.
                    filu = Dir(photo_Mainpath & "\*.*", FileAttribute.Normal)
                    Do
                        If filu = "" Then Exit Do
                        If System.IO.Path.GetExtension(filu).ToUpper <> ".AIT" Then
                            sw.WriteLine(filu)
                        End If
                        filu = Dir()
                    Loop
                    sw.Close()
                End If
            End If
        Catch
            ' On any I/O error, the shared writer is closed so it is not left open.
            close_sw_quietly()
        End Try
    End Sub
    ''' <summary>
    ''' Returns the photo list id of fname, a file in photo_Mainpath. A file not listed yet is
    ''' added with the next free id, its name as tag and a thumbnail beside it (fname & ".ait", a
    ''' JPEG that photo_log.axr leaves out). -1 when the file is not a valid image.
    ''' </summary>
    Friend Function add_photo_to_listt(ByVal fname As String) As Integer
        Dim k As Integer
        ' A file already listed returns its existing id without being checked again.
        For k = 0 To photo_countt - 1
            If photo_pathh(k) = fname Then Return photo_id(k)
        Next
        Dim fulp As String = IO.Path.Combine(photo_Mainpath, fname)
        If check_image_is_valid_file(fulp) = False Then Return -1
        chk_array("photo", 5, 1, False)
        ' The new id is one more than the largest existing id, or 0 for an empty list. For
        ' example, ids 2, 7 and 4 give 8.
        photo_id(photo_countt) = 0
        For k = 0 To photo_countt - 1
            If photo_id(k) >= photo_id(photo_countt) Then photo_id(photo_countt) = photo_id(k) + 1
        Next
        photo_pathh(photo_countt) = fname
        photo_Thpath(photo_countt) = fname & ".ait"
        photo_tag(photo_countt) = IO.Path.GetFileNameWithoutExtension(fname)
        photo_desc(photo_countt) = ""
        ' The thumbnail fits 250 x 250, the largest tile the edit screen draws.
        Using bm As New Bitmap(fulp)
            Dim r As Rectangle = get_targ_rect(0, 0, bm.Width, bm.Height, 250, 250)
            Using th As New Bitmap(bm, r.Width, r.Height)
                th.Save(IO.Path.Combine(photo_Mainpath, photo_Thpath(photo_countt)), Imaging.ImageFormat.Jpeg)
            End Using
        End Using
        ' The count is advanced only after the thumbnail is saved. If the save throws, the next
        ' add reuses this slot.
        photo_countt += 1
        Return photo_id(photo_countt - 1)
    End Function


    ''' <summary>
    ''' Splits wik on "~". A "#" token starts a new entry with pid -1 and empty data. "|" and "^"
    ''' tokens then set the pid and data of the most recent entry. Text after the last "~" is
    ''' dropped.
    ''' </summary>
    Friend Sub unpack_nest_field_datastring(ByVal wik As String)

        unpack_cb_count = 0

        If wik = "" Then Exit Sub

        Dim tmpstring As String
        Dim a As Integer
        tmpstring = ""


        For a = 0 To wik.Length - 1
            If wik(a) = "~" Then
                If Mid(tmpstring, 1, 1) = "#" Then
                    chk_array("unpack_cb", 5, 1, False)
                    ' Val reads the leading number, so "#12~" gives id 12.
                    unpack_cb_id(unpack_cb_count) = Val(Mid(tmpstring, 2))
                    unpack_cb_pid(unpack_cb_count) = -1
                    unpack_cb_data(unpack_cb_count) = ""
                    unpack_cb_count = unpack_cb_count + 1
                End If

                If Mid(tmpstring, 1, 1) = "|" Then
                    unpack_cb_pid(unpack_cb_count - 1) = Val(Mid(tmpstring, 2))

                End If

                If Mid(tmpstring, 1, 1) = "^" Then
                    unpack_cb_data(unpack_cb_count - 1) = Mid(tmpstring, 2)
                End If

                tmpstring = ""
            Else
                tmpstring = tmpstring & wik(a)
            End If
        Next
    End Sub

    ''' <summary>
    ''' A "#" token adds a root entry at once. A "|" token fills the current slot with its parent
    ''' but does not count it. The following "^" token stores the data and advances the count. For
    ''' example, "#a~|a~^b~" gives ("", "a") and ("a", "b").
    ''' </summary>
    Friend Sub unpack_cb_field_datastring(ByVal wik As String)

        unpack_cb_count = 0

        If wik = "" Then Exit Sub

        Dim tmpstring As String
        Dim a As Integer
        tmpstring = ""


        For a = 0 To wik.Length - 1
            If wik(a) = "~" Then
                If Mid(tmpstring, 1, 1) = "#" Then
                    chk_array("unpack_cb", 5, 1, False)
                    unpack_cb_parent(unpack_cb_count) = ""
                    unpack_cb_data(unpack_cb_count) = Mid(tmpstring, 2)
                    unpack_cb_count = unpack_cb_count + 1
                End If

                If Mid(tmpstring, 1, 1) = "|" Then
                    chk_array("unpack_cb", 5, 1, False)
                    unpack_cb_parent(unpack_cb_count) = Mid(tmpstring, 2)
                    unpack_cb_data(unpack_cb_count) = ""
                End If

                If Mid(tmpstring, 1, 1) = "^" Then
                    unpack_cb_data(unpack_cb_count) = Mid(tmpstring, 2)
                    unpack_cb_count = unpack_cb_count + 1
                End If

                tmpstring = ""
            Else
                tmpstring = tmpstring & wik(a)
            End If
        Next

    End Sub


    ''' <summary>
    ''' Returns the clipboard text. If no text format is present, it shows message 4 and returns "".
    ''' </summary>
    Friend Function get_a_paste() As String


        Dim tmpIDataObj As IDataObject

        tmpIDataObj = Clipboard.GetDataObject()

        If tmpIDataObj.GetDataPresent(DataFormats.Text) = False Then
            Call do_a_message(4, 1, "", True)
            get_a_paste = ""
            Exit Function
        End If

        get_a_paste = CStr(tmpIDataObj.GetData(DataFormats.Text))
    End Function

    ''' <summary>
    ''' The bounds are inclusive. Because bot_scrn is the larger y, a point with top_scrn &lt;= ty
    ''' &lt;= bot_scrn and left_scrn &lt;= tx &lt;= rght_scrn counts as on screen.
    ''' </summary>
    Friend Function is_tree_xy_on_screen(ByVal tx As Double, ByVal ty As Double) As Boolean

        If tx > rght_scrn Then
            is_tree_xy_on_screen = False
            Exit Function
        End If

        If tx < left_scrn Then
            is_tree_xy_on_screen = False
            Exit Function
        End If

        If ty > bot_scrn Then
            is_tree_xy_on_screen = False
            Exit Function
        End If

        If ty < top_scrn Then
            is_tree_xy_on_screen = False
            Exit Function
        End If
        is_tree_xy_on_screen = True
    End Function


    ''' <summary>
    ''' Returns the first index whose func_stak_idd equals fik, or -1. An empty stack also gives -1.
    ''' </summary>
    Friend Function get_functn_index(ByVal fik As Short) As Integer
        Dim a As Integer
        For a = 0 To func_stak_count - 1
            If fik = func_stak_idd(a) Then
                get_functn_index = a
                Exit Function
            End If
        Next
        get_functn_index = -1
    End Function
    ''' <summary>
    ''' Builds the result in the shared SB_gp, so calls must not overlap. Only single characters are
    ''' compared, so a tarchar longer than one character never matches. Trim then removes leading
    ''' and trailing spaces, including any added by repstring. For example, ("a;b", ";", ", ") gives
    ''' "a, b".
    ''' </summary>
    Friend Function replace_char_with_string(ByVal rot As String, ByVal tarchar As String, ByVal repstring As String) As String

        SB_gp.Clear()

        If rot = "" Then
            replace_char_with_string = rot
            Exit Function
        End If

        Dim a As Integer
        For a = 1 To Len(rot)
            If Mid(rot, a, 1) = tarchar Then
                SB_gp.Append(repstring)
            Else
                SB_gp.Append(Mid(rot, a, 1))
            End If
        Next

        replace_char_with_string = Trim(SB_gp.ToString)

    End Function

    ''' <summary>
    ''' Replaces each hn character with nl. Trim removes only spaces, so an nl at either end is
    ''' kept.
    ''' </summary>
    Friend Function conv_woop_into_1310(ByVal rot As String, ByVal hn As String) As String

        If rot = "" Then
            conv_woop_into_1310 = rot
            Exit Function
        End If

        Dim tx As String
        tx = ""
        Dim a As Integer
        For a = 1 To Len(rot)
            If Mid(rot, a, 1) = hn Then
                tx = tx & nl
            Else
                tx = tx & Mid(rot, a, 1)
            End If
        Next

        conv_woop_into_1310 = Trim(tx)

    End Function

    ''' <summary>
    ''' Asc and Chr work in the ANSI code page. Codes 130 and 132 become a comma (44), 145, 146 and
    ''' 180 become an apostrophe (39), and 147 and 148 become a double quote (34). All other
    ''' characters pass through unchanged.
    ''' </summary>
    Friend Function translate_text(ByVal rot As String) As String

        If rot = "" Then
            translate_text = rot
            Exit Function
        End If

        Dim tx As String
        tx = ""

        Dim a As Integer
        Dim y As Integer
        For a = 1 To Len(rot)
            y = Asc(Mid(rot, a, 1))
            If y = 130 Then y = 44
            If y = 132 Then y = 44
            If y = 145 Then y = 39
            If y = 146 Then y = 39
            If y = 147 Then y = 34
            If y = 148 Then y = 34
            If y = 180 Then y = 39
            tx = tx & Chr(y)
        Next


        translate_text = Trim(tx)

    End Function
    ''' <summary>
    ''' Removes every "#" and "~", the characters the pack/unpack routines use as token markers,
    ''' then trims spaces.
    ''' </summary>
    Friend Function translate_text2(ByVal rot As String) As String

        If rot = "" Then
            translate_text2 = rot
            Exit Function
        End If

        Dim a As Integer

        Dim tx As String
        tx = ""


        For a = 1 To Len(rot)
            If Mid(rot, a, 1) = "#" Or Mid(rot, a, 1) = "~" Then
            Else
                tx = tx & Mid(rot, a, 1)
            End If
        Next

        translate_text2 = Trim(tx)

    End Function
    ''' <summary>
    ''' Drops control codes below 32 and the codes 127–129, 141–144, 157–158 and 173. For example,
    ''' "a" &amp; Chr(9) &amp; "b" gives "ab".
    ''' </summary>
    Friend Function clean_text(ByVal rot As String) As String

        If rot = "" Then
            clean_text = rot
            Exit Function
        End If

        Dim tx As String
        tx = ""

        Dim a As Integer
        Dim y As Integer
        For a = 1 To Len(rot)
            y = Asc(Mid(rot, a, 1))
            If y < 32 Then y = 0
            If y >= 127 And y <= 129 Then y = 0
            If y >= 141 And y <= 144 Then y = 0
            If y >= 157 And y <= 158 Then y = 0

            If y = 173 Then y = 0

            If y <> 0 Then tx = tx & Mid(rot, a, 1)
        Next


        clean_text = Trim(tx)

    End Function
    ''' <summary>
    ''' Keeps only codes 32 to 122. Characters such as "{", "|", "}", "~" and everything above 122
    ''' are dropped, so "a~b" gives "ab".
    ''' </summary>
    Friend Function clean_text3(ByVal rot As String) As String


        Dim tx As String
        tx = ""


        If rot = "" Then
            clean_text3 = rot
            Exit Function
        End If

        Dim a As Integer

        For a = 1 To Len(rot)
            If Asc(Mid(rot, a, 1)) >= 32 And Asc(Mid(rot, a, 1)) <= 122 Then
                tx = tx & Mid(rot, a, 1)
            End If
        Next

        clean_text3 = Trim(tx)

    End Function
    ''' <summary>
    ''' Keeps only codes below 127, which removes every character above plain ASCII, then trims
    ''' spaces.
    ''' </summary>
    Friend Function clean_text2(ByVal rot As String) As String

        Dim tx As String
        tx = ""


        If rot = "" Then
            clean_text2 = rot
            Exit Function
        End If

        Dim a As Integer

        For a = 1 To Len(rot)
            If Asc(Mid(rot, a, 1)) < 127 Then
                tx = tx & Mid(rot, a, 1)
            End If

        Next

        clean_text2 = Trim(tx)

    End Function

End Module
