Partial Module main_modw


    ''' <summary>
    ''' Grows the group of parallel arrays named by arak, keeping existing entries. Without forceit,
    ''' it grows only when the checked array's upper bound is not above count + actual_needed, and
    ''' the new upper bound is count + expand. With forceit True, expand is taken as the new upper
    ''' bound itself, with no check. All parameters are ByVal, so the changes to expand and forceit
    ''' below stay local to this call.
    ''' </summary>
    Friend Sub chk_array(ByVal arak As String, ByVal expand As Integer, ByVal actual_needed As Integer, Optional ByVal forceit As Boolean = False)

        ' The name is lowered before comparing, so callers may pass it in any case. Every branch
        ' ends in Exit Sub, so at most one group is touched per call.
        If arak.ToLower = "cirks" Then
            ' Only unforced calls read the current bound or use actual_needed. A forced call goes
            ' straight to the ReDim with the caller's expand value.
            If Not forceit Then
                ' The test is strict greater-than. For example, count 10 and actual_needed 3 with
                ' upper bound 14 means nothing changes. With upper bound 13 the arrays grow. So
                ' when no grow happens, index count + actual_needed + 1 still exists. When forceit
                ' is False, circy_famy must already be dimensioned, since GetUpperBound is called
                ' on it.
                If circy_famy.GetUpperBound(0) > circy_count + actual_needed Then
                Else
                    ' For example, count 10 and expand 50 give a new upper bound of 50 + 10 = 60,
                    ' whatever the old bound was.
                    expand = circy_count + expand
                    ' Setting forceit here sends the unforced case through the same ReDim block as
                    ' a forced call. By then expand already holds the absolute bound count +
                    ' expand.
                    forceit = True
                End If
            End If
            ' On a forced call expand is used unchanged as the absolute upper bound, not added to
            ' the count. ReDim Preserve to a bound below the current one drops the entries above
            ' it.
            If forceit = True Then
                ' These four arrays share one index per entry, so all are resized to the same
                ' bound. Only circy_famy is checked, which assumes the others have its length.
                ReDim Preserve circy_x(0 To expand)
                ReDim Preserve circy_y(0 To expand)
                ReDim Preserve circy_rad(0 To expand)
                ReDim Preserve circy_famy(0 To expand)
            End If
            ' Returning here means a grow of the circle group never falls through to the checks of
            ' any later group.
            Exit Sub
        End If

        ' The family group has five arrays, all counted by family_countt. For example, count 4 and
        ' actual_needed 1 with upper bound 5 grow the group, since 5 is not above 5. The new bound
        ' is 4 + expand.
        If arak.ToLower = "fams" Then
            If Not forceit Then
                If family_ents.GetUpperBound(0) > family_countt + actual_needed Then
                Else
                    expand = family_countt + expand
                    forceit = True
                End If
            End If
            If forceit = True Then
                ' family_ents is the array checked above but the last one resized. All five still
                ' end with the same bound.
                ReDim Preserve family_x1(0 To expand)
                ReDim Preserve family_y1(0 To expand)
                ReDim Preserve family_x2(0 To expand)
                ReDim Preserve family_y2(0 To expand)
                ReDim Preserve family_ents(0 To expand)
            End If
            Exit Sub
        End If

        ' Nincursion_count counts the five Nincursion arrays. Nincursion_stat is both the checked
        ' array and the first one resized.
        If arak.ToLower = "ninc" Then
            If Not forceit Then
                If Nincursion_stat.GetUpperBound(0) > Nincursion_count + actual_needed Then
                Else
                    expand = Nincursion_count + expand
                    forceit = True
                End If
            End If
            If forceit = True Then
                ReDim Preserve Nincursion_stat(0 To expand)
                ReDim Preserve Nincursion_x1(0 To expand)
                ReDim Preserve Nincursion_y1(0 To expand)
                ReDim Preserve Nincursion_ang_from_0(0 To expand)
                ReDim Preserve Nincursion_ang_diff(0 To expand)
            End If
            Exit Sub
        End If

        If arak.ToLower = "resource" Then
            If Not forceit Then
                ' Only RESOURCE_name is checked, but all five arrays are given the same bound, so
                ' any of them would serve.
                If RESOURCE_name.GetUpperBound(0) > RESOURCE_countt + actual_needed Then
                Else
                    expand = RESOURCE_countt + expand
                    forceit = True
                End If
            End If
            If forceit = True Then
                ' RESOURCE_name is the checked array but is resized last. The same expand value is
                ' given to all five arrays.
                ReDim Preserve RESOURCE_datar(0 To expand)
                ReDim Preserve RESOURCE_auxx(0 To expand)
                ReDim Preserve RESOURCE_fieldNAME(0 To expand)
                ReDim Preserve RESOURCE_fieldTYPE(0 To expand)
                ReDim Preserve RESOURCE_name(0 To expand)
            End If
            Exit Sub
        End If

        ' This group holds a single array, named the same as the group string, with its own count
        ' xyz_read_diam_count.
        If arak.ToLower = "xyz_read_diam" Then
            If Not forceit Then
                If xyz_read_diam.GetUpperBound(0) > xyz_read_diam_count + actual_needed Then
                Else
                    expand = xyz_read_diam_count + expand
                    forceit = True
                End If
            End If
            If forceit = True Then ReDim Preserve xyz_read_diam(0 To expand)
            Exit Sub
        End If

        ' This is a single-array group: name_list_flipper_list, counted by
        ' name_list_flipper_list_count.
        If arak.ToLower = "flipper" Then
            If Not forceit Then
                If name_list_flipper_list.GetUpperBound(0) > name_list_flipper_list_count + actual_needed Then
                Else
                    expand = name_list_flipper_list_count + expand
                    forceit = True
                End If
            End If
            If forceit = True Then ReDim Preserve name_list_flipper_list(0 To expand)
            Exit Sub
        End If

        ' For result_double, count 0 and actual_needed 1 with upper bound 1 trigger a grow,
        ' because 1 is not above 1. The new bound is then expand itself.
        If arak.ToLower = "rdub" Then
            If Not forceit Then
                If result_double.GetUpperBound(0) > result_count + actual_needed Then
                Else
                    expand = result_count + expand
                    forceit = True
                End If
            End If
            If forceit = True Then ReDim Preserve result_double(0 To expand)
            Exit Sub
        End If

        If arak.ToLower = "xya_redim" Then
            If Not forceit Then
                ' This array holds its entries along the second dimension, so the bound check uses
                ' dimension 1, not 0.
                If xya_plot_array.GetUpperBound(1) > xya_plot_array_count + actual_needed Then
                Else
                    ' The computed bound applies only to the second dimension in the ReDim below.
                    expand = xya_plot_array_count + expand
                    forceit = True
                End If
            End If
            ' ReDim Preserve can change only the last dimension. The first stays 0 To 2 and must
            ' match the size the array already has, or the statement raises an error.
            If forceit = True Then ReDim Preserve xya_plot_array(0 To 2, 0 To expand)
            Exit Sub
        End If

        ' load_map_bitmap_total counts this eleven-array group. Only load_map_bitmap_path is
        ' checked, and the other ten take the same bound.
        If arak.ToLower = "load_bitmap" Then
            If Not forceit Then
                If load_map_bitmap_path.GetUpperBound(0) > load_map_bitmap_total + actual_needed Then
                Else
                    expand = load_map_bitmap_total + expand
                    forceit = True
                End If
            End If
            If forceit = True Then
                ReDim Preserve load_map_bitmap_path(0 To expand)
                ReDim Preserve load_map_bitmap_scale_x(0 To expand)
                ReDim Preserve load_map_bitmap_scale_y(0 To expand)
                ReDim Preserve load_map_bitmap_x(0 To expand)
                ReDim Preserve load_map_bitmap_y(0 To expand)
                ReDim Preserve load_map_bitmap_w(0 To expand)
                ReDim Preserve load_map_bitmap_h(0 To expand)
                ReDim Preserve load_map_bitmap_rotatar(0 To expand)
                ReDim Preserve load_map_bitmap_rot_x(0 To expand)
                ReDim Preserve load_map_bitmap_rot_y(0 To expand)
                ReDim Preserve load_map_bitmap_gammy(0 To expand)
            End If
            Exit Sub
        End If

        ' map_bitmapp_total counts twelve arrays. map_bitmap_stat is checked and resized first,
        ' and the rest follow with the same bound.
        If arak.ToLower = "bitmap" Then
            If Not forceit Then
                If map_bitmap_stat.GetUpperBound(0) > map_bitmapp_total + actual_needed Then
                Else
                    expand = map_bitmapp_total + expand
                    forceit = True
                End If
            End If
            If forceit = True Then
                ReDim Preserve map_bitmap_stat(0 To expand)
                ReDim Preserve map_bitmap_path(0 To expand) 'As String
                ReDim Preserve map_bitmap_scale_x(0 To expand) 'As Double
                ReDim Preserve map_bitmap_scale_y(0 To expand) 'As Double
                ReDim Preserve map_bitmap_x(0 To expand) 'As Double
                ReDim Preserve map_bitmap_y(0 To expand) 'As Double
                ReDim Preserve map_bitmap_ww(0 To expand)
                ReDim Preserve map_bitmap_h(0 To expand)
                ReDim Preserve map_bitmap_rotatar(0 To expand)
                ReDim Preserve map_bitmap_bp_x(0 To expand)
                ReDim Preserve map_bitmap_bp_y(0 To expand)
                ReDim Preserve map_bitmap_gammy(0 To expand)
            End If
            Exit Sub
        End If

        ' naza_count counts the five naza arrays. naza_typa is the one checked.
        If arak.ToLower = "site" Then
            If Not forceit Then
                If naza_typa.GetUpperBound(0) > naza_count + actual_needed Then
                Else
                    expand = naza_count + expand
                    forceit = True
                End If
            End If
            If forceit = True Then
                ReDim Preserve naza_typa(0 To expand)
                ReDim Preserve naza_sorted(0 To expand)
                ReDim Preserve naza_utextt(0 To expand)
                ReDim Preserve naza_dd(0 To expand)
                ReDim Preserve naza_tit(0 To expand)
            End If
            Exit Sub
        End If

        ' geometry_countt counts four arrays. Here geometry_xyz is redimensioned with a single
        ' dimension, unlike the two-dimensional xyz arrays further down.
        If arak.ToLower = "geom" Then
            If Not forceit Then
                If geometry_type.GetUpperBound(0) > geometry_countt + actual_needed Then
                Else
                    expand = geometry_countt + expand
                    forceit = True
                End If
            End If
            If forceit = True Then
                ReDim Preserve geometry_type(0 To expand)
                ReDim Preserve geometry_rad(0 To expand)
                ReDim Preserve geometry_closed(0 To expand)
                ReDim Preserve geometry_xyz(0 To expand)
            End If
            Exit Sub
        End If

        ' Mrpa_count counts two arrays, Mrpa_stat and Mrpa_xyz. Only Mrpa_stat is checked.
        If arak.ToLower = "mrpa" Then
            If Not forceit Then
                If Mrpa_stat.GetUpperBound(0) > Mrpa_count + actual_needed Then
                Else
                    expand = Mrpa_count + expand
                    forceit = True
                End If
            End If
            If forceit = True Then
                ReDim Preserve Mrpa_stat(0 To expand)
                ReDim Preserve Mrpa_xyz(0 To expand)
            End If
            Exit Sub
        End If

        ' VARZz_count counts the six VARZz arrays. VARZz_name is checked.
        If arak.ToLower = "varz" Then
            If Not forceit Then
                If VARZz_name.GetUpperBound(0) > VARZz_count + actual_needed Then
                Else
                    expand = VARZz_count + expand
                    forceit = True
                End If
            End If
            If forceit = True Then
                ReDim Preserve VARZz_name(0 To expand)
                ReDim Preserve VARZz_DEFvaluee(0 To expand)
                ReDim Preserve VARZz_CURvalue(0 To expand)
                ReDim Preserve VARZz_id(0 To expand)
                ReDim Preserve VARZz_mult_type(0 To expand)
                ReDim Preserve VARZz_desc(0 To expand)
            End If
            Exit Sub
        End If

        ' IuserVARZz_count counts four arrays. IuserVARZz_namee is checked.
        If arak.ToLower = "ivarz" Then
            If Not forceit Then
                If IuserVARZz_namee.GetUpperBound(0) > IuserVARZz_count + actual_needed Then
                Else
                    expand = IuserVARZz_count + expand
                    forceit = True
                End If
            End If
            If forceit = True Then
                ReDim Preserve IuserVARZz_namee(0 To expand)
                ReDim Preserve IuserVARZz_FIELDitem(0 To expand)
                ReDim Preserve IuserVARZz_FIELDvalue(0 To expand)
                ReDim Preserve IuserVARZz_FIELDmoda(0 To expand)
            End If
            Exit Sub
        End If

        ' annotation_countt counts the twelve annotation arrays. Only annotation_desc is checked,
        ' and all twelve get the same bound.
        If arak.ToLower = "anno" Then
            If Not forceit Then
                If annotation_desc.GetUpperBound(0) > annotation_countt + actual_needed Then
                Else
                    expand = annotation_countt + expand
                    forceit = True
                End If
            End If
            If forceit = True Then
                ReDim Preserve annotation_desc(0 To expand)
                ReDim Preserve annotation_targ_xx(0 To expand)
                ReDim Preserve annotation_targ_y(0 To expand)
                ReDim Preserve annotation_box_x(0 To expand)
                ReDim Preserve annotation_box_y(0 To expand)
                ReDim Preserve annotation_box_line_xx(0 To expand)
                ReDim Preserve annotation_box_line_y(0 To expand)
                ReDim Preserve annotation_box_w(0 To expand)
                ReDim Preserve annotation_box_h(0 To expand)
                ReDim Preserve annotation_hide_leader(0 To expand)
                ReDim Preserve annotation_hide_boxx(0 To expand)
                ReDim Preserve annotation_txt_heightt(0 To expand)
            End If
            Exit Sub
        End If

        ' photoHOLDER_count counts four arrays, and photoHOLDER_photo_id is checked.
        If arak.ToLower = "photoholder" Then
            If Not forceit Then
                If photoHOLDER_photo_id.GetUpperBound(0) > photoHOLDER_count + actual_needed Then
                Else
                    expand = photoHOLDER_count + expand
                    forceit = True
                End If
            End If
            If forceit = True Then
                ReDim Preserve photoHOLDER_photo_id(0 To expand)
                ReDim Preserve photoHOLDER_x(0 To expand)
                ReDim Preserve photoHOLDER_y(0 To expand)
                ReDim Preserve photoHOLDER_rot(0 To expand)
            End If
            Exit Sub
        End If

        ' photo_countt counts the five photo arrays, and photo_id is checked.
        If arak.ToLower = "photo" Then
            If Not forceit Then
                If photo_id.GetUpperBound(0) > photo_countt + actual_needed Then
                Else
                    expand = photo_countt + expand
                    forceit = True
                End If
            End If
            If forceit = True Then
                ReDim Preserve photo_id(0 To expand)
                ReDim Preserve photo_pathh(0 To expand)
                ReDim Preserve photo_Thpath(0 To expand)
                ReDim Preserve photo_tag(0 To expand)
                ReDim Preserve photo_desc(0 To expand)
            End If
            Exit Sub
        End If


        ' layer_rule_form.put_rule raises rule_count before calling this with expand 5 and
        ' actual_needed 1. For example, rule_count raised to 3 needs a bound above 4, or else the
        ' arrays grow to 3 + 5 = 8. The rule is then written at index 2.
        If arak.ToLower = "layerrule" Then
            If Not forceit Then
                If rule_commandd.GetUpperBound(0) > rule_count + actual_needed Then
                Else
                    expand = rule_count + expand
                    forceit = True
                End If
            End If
            If forceit = True Then
                ReDim Preserve rule_commandd(0 To expand)
                ReDim Preserve rule_layer(0 To expand)
                ReDim Preserve rule_val1(0 To expand)
                ReDim Preserve rule_val2(0 To expand)
            End If
            Exit Sub
        End If

        If arak.ToLower = "xy_drawstak" Then
            If Not forceit Then
                ' The entries sit in the second dimension whether the array is 2-row or 3-row, so
                ' the check works for both shapes.
                If xy_drawstakk.GetUpperBound(1) > xy_drawstak_count + actual_needed Then
                Else
                    ' The new bound is again count + expand, applied to the second dimension of
                    ' whichever shape is picked below.
                    expand = xy_drawstak_count + expand
                    forceit = True
                End If
            End If
            If forceit = True Then
                ' The flag picks the first dimension, and Preserve cannot change it. It must match
                ' the shape xy_drawstakk was created with, or the ReDim raises an error.
                If doing_3d_xy_drawstak = True Then
                    ReDim Preserve xy_drawstakk(0 To 2, 0 To expand)
                Else
                    ReDim Preserve xy_drawstakk(0 To 1, 0 To expand)
                End If
            End If
            Exit Sub
        End If

        ' drawstak_count counts sixteen arrays. Only drawstak_type is checked against it.
        If arak.ToLower = "drawstak" Then
            If Not forceit Then
                If drawstak_type.GetUpperBound(0) > drawstak_count + actual_needed Then
                Else
                    expand = drawstak_count + expand
                    forceit = True
                End If
            End If
            If forceit = True Then
                ReDim Preserve drawstak_type(0 To expand)
                ' This group mixes one- and two-dimensional arrays. Only the last dimension of
                ' each grows, and the two-dimensional ones keep their fixed first dimensions (0 To
                ' 2 here, 0 To 6 for drawstak_diam).
                ReDim Preserve drawstak_xyz_1(0 To 2, 0 To expand)
                ReDim Preserve drawstak_layer(0 To expand)
                ReDim Preserve drawstak_function_index(0 To expand)
                ReDim Preserve drawstak_widx(0 To expand)
                ReDim Preserve drawstak_on(0 To expand)
                ReDim Preserve drawstak_colour(0 To expand)
                ReDim Preserve drawstak_diam_string(0 To expand)
                ReDim Preserve drawstak_diam(0 To 6, 0 To expand)
                ReDim Preserve drawstak_hatch_on(0 To expand)
                ReDim Preserve drawstak_hatch_col_onn(0 To expand)
                ReDim Preserve drawstak_hatch_cola(0 To expand)
                ReDim Preserve drawstak_hatch_name(0 To expand)
                ReDim Preserve drawstak_hatch_scale(0 To expand)
                ReDim Preserve drawstak_hatch_angle(0 To expand)
                ReDim Preserve drawstak_hatch_laya(0 To expand)
            End If
            Exit Sub
        End If

        ' unpack_mapsett_layer_count counts seven arrays. unpack_mapsett_layer_name is checked.
        If arak.ToLower = "mapsett_layer" Then
            If Not forceit Then
                If unpack_mapsett_layer_name.GetUpperBound(0) > unpack_mapsett_layer_count + actual_needed Then
                Else
                    expand = unpack_mapsett_layer_count + expand
                    forceit = True
                End If
            End If
            If forceit = True Then
                ReDim Preserve unpack_mapsett_layer_name(0 To expand)
                ReDim Preserve unpack_mapsett_layer_color_name(0 To expand)
                ReDim Preserve unpack_mapsett_layer_lt(0 To expand)
                ReDim Preserve unpack_mapsett_layer_lw(0 To expand)
                ReDim Preserve unpack_mapsett_layer_trr(0 To expand)
                ReDim Preserve unpack_mapsett_layer_desc(0 To expand)
                ReDim Preserve unpack_mapsett_layer_ltss(0 To expand)
            End If
            Exit Sub
        End If

        ' unpack_symbol_k_count counts eleven arrays. unpack_symbol_k_name is checked.
        If arak.ToLower = "mapsett_skomms" Then
            If Not forceit Then
                If unpack_symbol_k_name.GetUpperBound(0) > unpack_symbol_k_count + actual_needed Then
                Else
                    expand = unpack_symbol_k_count + expand
                    forceit = True
                End If
            End If
            If forceit = True Then
                ReDim Preserve unpack_symbol_k_name(0 To expand)
                ReDim Preserve unpack_symbol_k_descc(0 To expand)
                ReDim Preserve unpack_symbol_k_sym_l_typ_rule(0 To expand)
                ReDim Preserve unpack_symbol_k_sym_s_typ_rule(0 To expand)
                ' The first dimension stays 0 To 6. Only the entry dimension changes under
                ' Preserve.
                ReDim Preserve unpack_symbol_k_diama(0 To 6, 0 To expand)
                ReDim Preserve unpack_symbol_k_sym_os_col(0 To expand)
                ReDim Preserve unpack_symbol_k_sym_is_col(0 To expand)
                ReDim Preserve unpack_symbol_k_osrule(0 To expand)
                ReDim Preserve unpack_symbol_k_isrule(0 To expand)
                ReDim Preserve unpack_symbol_k_oscrule(0 To expand)
                ReDim Preserve unpack_symbol_k_iscrule(0 To expand)
            End If
            Exit Sub
        End If

        ' unpack_colour_k_countt counts four arrays. unpack_colour_k_name is checked.
        If arak.ToLower = "mapsett_ckomms" Then
            If Not forceit Then
                If unpack_colour_k_name.GetUpperBound(0) > unpack_colour_k_countt + actual_needed Then
                Else
                    expand = unpack_colour_k_countt + expand
                    forceit = True
                End If
            End If
            If forceit = True Then
                ReDim Preserve unpack_colour_k_name(0 To expand)
                ReDim Preserve unpack_colour_k_descc(0 To expand)
                ReDim Preserve unpack_colour_k_col(0 To expand)
                ReDim Preserve unpack_colour_k_coli(0 To expand)
            End If
            Exit Sub
        End If

        ' unpack_mapsett_k_count counts twenty-three arrays. Only unpack_mapsett_k_functt is
        ' checked.
        If arak.ToLower = "mapsett_komms" Then
            If Not forceit Then
                If unpack_mapsett_k_functt.GetUpperBound(0) > unpack_mapsett_k_count + actual_needed Then
                Else
                    expand = unpack_mapsett_k_count + expand
                    forceit = True
                End If
            End If
            If forceit = True Then
                ReDim Preserve unpack_mapsett_k_functt(0 To expand)
                ReDim Preserve unpack_mapsett_k_descr(0 To expand)
                ReDim Preserve unpack_mapsett_k_colr(0 To expand)
                ReDim Preserve unpack_mapsett_k_wid(0 To expand)
                ReDim Preserve unpack_mapsett_k_on(0 To expand)
                ReDim Preserve unpack_mapsett_k_global_flagg(0 To expand)
                ReDim Preserve unpack_mapsett_k_drr(0 To expand)
                ReDim Preserve unpack_mapsett_k_drrule(0 To expand)
                ReDim Preserve unpack_mapsett_k_laya(0 To expand)
                ReDim Preserve unpack_mapsett_k_dlayrulee(0 To expand)
                ReDim Preserve unpack_mapsett_k_dcrule(0 To expand)
                ' The first dimension stays 0 To 7, unlike the 0 To 6 used for the symbol and
                ' drawstak diameter arrays.
                ReDim Preserve unpack_mapsett_k_diamak(0 To 7, 0 To expand)
                ReDim Preserve unpack_mapsett_k_targ(0 To expand)
                ReDim Preserve unpack_mapsett_k_hona(0 To expand)
                ReDim Preserve unpack_mapsett_k_con(0 To expand)
                ReDim Preserve unpack_mapsett_k_hcon(0 To expand)
                ReDim Preserve unpack_mapsett_k_hlaya(0 To expand)
                ReDim Preserve unpack_mapsett_k_hscalea(0 To expand)
                ReDim Preserve unpack_mapsett_k_hanglea(0 To expand)
                ReDim Preserve unpack_mapsett_k_hcola(0 To expand)
                ReDim Preserve unpack_mapsett_k_hname(0 To expand)
                ReDim Preserve unpack_mapsett_k_Hlayrule(0 To expand)
                ReDim Preserve unpack_mapsett_k_Hcrule(0 To expand)
            End If
            Exit Sub
        End If

        ' Names are compared for exact equality, so "mapsett" never matches the longer mapsett_
        ' names tested before it.
        If arak.ToLower = "mapsett" Then
            If Not forceit Then
                If mapsett.GetUpperBound(0) > mapsett_count + actual_needed Then
                Else
                    expand = mapsett_count + expand
                    forceit = True
                End If
            End If
            If forceit = True Then
                ReDim Preserve mapsett(0 To expand)
            End If
            Exit Sub
        End If

        ' total_nlayers is the layer count that get_map_statz also uses when it reads nlayers and
        ' nlayers_stata.
        If arak.ToLower = "dxf_layers" Then
            If Not forceit Then
                ' nlayers is the checked array, though it is resized third. All five arrays get
                ' the same bound.
                If nlayers.GetUpperBound(0) > total_nlayers + actual_needed Then
                Else
                    expand = total_nlayers + expand
                    forceit = True
                End If
            End If
            If forceit = True Then
                ReDim Preserve nlayers_cadcol(0 To expand)
                ReDim Preserve nlayers_prgcol(0 To expand)
                ReDim Preserve nlayers(0 To expand)
                ReDim Preserve nlayers_ltn(0 To expand)
                ReDim Preserve nlayers_stata(0 To expand)
            End If
            Exit Sub
        End If


        ' From here on, several groups exit inside the check when there is room, instead of using
        ' an empty Then part.
        If arak.ToLower = "gp" Then
            If Not forceit Then
                ' Leaving early when there is room gives the same result as the If/Else form used
                ' above.
                If unpack_gp_data.GetUpperBound(0) > unpack_gp_count + actual_needed Then Exit Sub
                expand = unpack_gp_count + expand
                forceit = True
            End If
            If forceit = True Then ReDim Preserve unpack_gp_data(0 To expand)
            Exit Sub
        End If

        If arak.ToLower = "xyz" Then
            If Not forceit Then
                ' The xyz points are stored along dimension 1, with 0 To 2 as the fixed coordinate
                ' dimension.
                If xyz_array.GetUpperBound(1) > xyz_count + actual_needed Then Exit Sub
                expand = xyz_count + expand
                forceit = True
            End If
            If forceit = True Then ReDim Preserve xyz_array(0 To 2, 0 To expand)
            Exit Sub
        End If

        ' This group has the same shape as xyz, a fixed 0 To 2 first dimension with the entries
        ' along the second, but it has its own count, xyz_pick_count.
        If arak.ToLower = "xyz_pick" Then
            If Not forceit Then
                If xyz_pick_array.GetUpperBound(1) > xyz_pick_count + actual_needed Then Exit Sub
                expand = xyz_pick_count + expand
                forceit = True
            End If
            If forceit = True Then ReDim Preserve xyz_pick_array(0 To 2, 0 To expand)
            Exit Sub
        End If

        ' polycircle_snap_total counts the snap points held along the second dimension.
        If arak.ToLower = "polycircle" Then
            If Not forceit Then
                ' The snap points are stored along dimension 1, with 0 To 1 as the fixed
                ' dimension.
                If polycircle_snap_xy.GetUpperBound(1) > polycircle_snap_total + actual_needed Then
                    Exit Sub
                End If
                expand = polycircle_snap_total + expand
                forceit = True
            End If
            If forceit = True Then ReDim Preserve polycircle_snap_xy(0 To 1, 0 To expand)
            Exit Sub
        End If

        ' lipoo_total counts the four lip arrays. reset_dxf_countz sets it to 0, and
        ' countup_ents_post_conversion and get_map_statz loop up to it.
        If arak.ToLower = "lipodk" Then
            If Not forceit Then
                ' lipkode stands for the group in the check. All four arrays are resized together.
                If lipkode.GetUpperBound(0) > lipoo_total + actual_needed Then
                Else
                    expand = lipoo_total + expand
                    forceit = True
                End If
            End If
            If forceit = True Then
                ReDim Preserve lipodixx(0 To expand)
                ReDim Preserve liplayy(0 To expand)
                ReDim Preserve lipkode(0 To expand)
                ReDim Preserve lipodizz(0 To expand)
            End If
            Exit Sub
        End If

        ' lipoo_text_total is separate from lipoo_total, so text entries grow independently of the
        ' other lip arrays.
        If arak.ToLower = "lipodk_text" Then
            If Not forceit Then
                If lipod_texti.GetUpperBound(0) > lipoo_text_total + actual_needed Then Exit Sub
                expand = lipoo_text_total + expand
                forceit = True
            End If
            If forceit = True Then ReDim Preserve lipod_texti(0 To expand)
            Exit Sub
        End If

        ' send_xyz_ix calls this branch with expand 10000 and actual_needed 1 before each write.
        If arak.ToLower = "lipod_xy_stak" Then
            If Not forceit Then
                ' The stack grows along dimension 1. Dimension 0 stays 0 To 1.
                If lipod_xy_stak.GetUpperBound(1) > lipod_xy_stak_totall + actual_needed Then Exit Sub
                expand = lipod_xy_stak_totall + expand
                forceit = True
            End If
            If forceit = True Then ReDim Preserve lipod_xy_stak(0 To 1, 0 To expand)
            Exit Sub
        End If

        ' lipod_rz_stak_total counts two arrays, lipod_rz_stak_idd and lipod_rz_stak_data.
        If arak.ToLower = "lipod_rsc_stak" Then
            If Not forceit Then
                ' Only lipod_rz_stak_idd is checked. lipod_rz_stak_data is assumed to have the
                ' same length.
                If lipod_rz_stak_idd.GetUpperBound(0) > lipod_rz_stak_total + actual_needed Then Exit Sub
                expand = lipod_rz_stak_total + expand
                forceit = True
            End If
            If forceit = True Then
                ReDim Preserve lipod_rz_stak_idd(0 To expand)
                ReDim Preserve lipod_rz_stak_data(0 To expand)
            End If
            Exit Sub
        End If

        ' unpack_listval_countt counts the single unpack_listval array.
        If arak.ToLower = "listnum" Then
            If Not forceit Then
                If unpack_listval.GetUpperBound(0) > unpack_listval_countt + actual_needed Then Exit Sub
                expand = unpack_listval_countt + expand
                forceit = True
            End If
            If forceit = True Then ReDim Preserve unpack_listval(0 To expand)
            Exit Sub
        End If

        ' import_text_filee calls this with expand 5 and actual_needed 1 before writing
        ' data(data_count). For example, count 7 with bound 8 grows to 12, and the record then
        ' goes to index 7.
        If arak.ToLower = "data" Then
            If Not forceit Then
                If data.GetUpperBound(0) > data_count + actual_needed Then Exit Sub
                expand = data_count + expand
                forceit = True
            End If
            If forceit = True Then ReDim Preserve data(0 To expand)
            Exit Sub
        End If


        ' formula_count counts the entries held along the second dimension of formula.
        If arak.ToLower = "formula" Then
            If Not forceit Then
                ' Formula entries run along dimension 1. The fixed 0 To 6 dimension cannot change
                ' under Preserve.
                If formula.GetUpperBound(1) > formula_count + actual_needed Then
                Else
                    expand = formula_count + expand
                    forceit = True
                End If
            End If
            If forceit = True Then
                ReDim Preserve formula(0 To 6, 0 To expand)
            End If
            Exit Sub
        End If


        ' unpack_cb_count counts four arrays. unpack_cb_data is checked, although it is the third
        ' one resized.
        If arak.ToLower = "unpack_cb" Then
            If Not forceit Then
                If unpack_cb_data.GetUpperBound(0) > unpack_cb_count + actual_needed Then
                Else
                    expand = unpack_cb_count + expand
                    forceit = True
                End If
            End If
            If forceit = True Then
                ReDim Preserve unpack_cb_id(0 To expand)
                ReDim Preserve unpack_cb_pid(0 To expand)
                ReDim Preserve unpack_cb_data(0 To expand)
                ReDim Preserve unpack_cb_parent(0 To expand)
            End If
            Exit Sub
        End If

        ' unpack_cb_user_count counts two arrays. unpack_cb_user_datar is checked.
        If arak.ToLower = "unpack_user_cb" Then
            If Not forceit Then
                If unpack_cb_user_datar.GetUpperBound(0) > unpack_cb_user_count + actual_needed Then
                Else
                    expand = unpack_cb_user_count + expand
                    forceit = True
                End If
            End If
            If forceit = True Then
                ReDim Preserve unpack_cb_user_datar(0 To expand)
                ReDim Preserve unpack_cb_user_parent(0 To expand)
            End If
            Exit Sub
        End If

        ' unpack_combo_count counts the single unpack_combo_data array.
        If arak.ToLower = "unpack_combo" Then
            If Not forceit Then
                If unpack_combo_data.GetUpperBound(0) > unpack_combo_count + actual_needed Then
                Else
                    expand = unpack_combo_count + expand
                    forceit = True
                End If
            End If
            If forceit = True Then
                ReDim Preserve unpack_combo_data(0 To expand)
            End If
            Exit Sub
        End If

        ' This is the last known name. Its Else is reached only when no earlier branch matched,
        ' because each matching branch exits.
        If arak.ToLower = "unpack" Then
            If Not forceit Then
                If unpack_data_name.GetUpperBound(0) > unpack_data_count + actual_needed Then
                Else
                    expand = unpack_data_count + expand
                    forceit = True
                End If
            End If
            If forceit = True Then
                ReDim Preserve unpack_data_name(0 To expand)
                ReDim Preserve unpack_data_data(0 To expand)
            End If
            Exit Sub
        Else
            ' An unknown name resizes nothing and raises no exception. The message box is the only
            ' sign, and it shows the lowered name.
            MsgBox("error chk_array" & nl & arak.ToLower)
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Only the four DXF counts are set to zero. The arrays keep their size and old contents, so
    ''' later chk_array calls usually find room. With lipoo_total at 0, get_map_statz reports that
    ''' no map is loaded.
    ''' </summary>
    Friend Sub reset_dxf_countz()
        lipoo_total = 0
        lipoo_text_total = 0
        lipod_xy_stak_totall = 0
        lipod_rz_stak_total = 0
    End Sub

    ''' <summary>
    ''' One line per entity kind present, e.g. "Lines: 12", then the total.
    ''' </summary>
    Friend Function countup_ents_post_conversion() As String
        ' kodz and namz are parallel: the position of a code in kodz picks both its label in namz
        ' and its counter in kount.
        Dim kodz() As Byte = {20, 29, 44, 10, 15, 77, 63, 30, 33, 5}
        Dim namz() As String = {"Lines", "Polylines", "Splines", "Circles", "Donuts", "Arcs", "Text", "Points", "Solids", "Inserts"}
        ' The upper bound kodz.Length - 1 gives one counter for each code, ten in all.
        Dim kount(kodz.Length - 1) As Integer
        Dim st As String = ""
        For i As Integer = 0 To lipoo_total - 1
            ' An entry whose code is not in kodz gives -1 and is not counted under any kind, but
            ' it still counts toward the total below.
            Dim k As Integer = Array.IndexOf(kodz, lipkode(i))
            If k >= 0 Then kount(k) += 1
        Next
        For k As Integer = 0 To kodz.Length - 1
            ' Kinds with a zero count are left out, and the lines follow kodz order. For example,
            ' 12 entries with code 20 and 2 with an unlisted code give "Lines: 12" and then "Total
            ' Entities: 14".
            If kount(k) <> 0 Then st &= namz(k) & ": " & kount(k) & nl
        Next
        Return st & "Total Entities: " & lipoo_total
    End Function

    ''' <summary>
    ''' Summary of the loaded map: layers, entity counts, size and units; full adds the entity
    ''' count of each layer and the map file.
    ''' </summary>
    Friend Function get_map_statz(ByVal full As Boolean) As String
        ' Returning early keeps the extents and layer arrays from being read when there are no
        ' entities.
        If lipoo_total = 0 Then Return "No Map Loaded."
        Dim st As String = "Layers: " & total_nlayers & nl & countup_ents_post_conversion() & nl
        ' Width and height are taken from the stored extents and rounded to one decimal. For
        ' example, x1 12.34 and x2 112.38 give 100.04, shown as 100.
        st &= "Map Width: " & Math.Round(dxf_map_x2 - dxf_map_x1, 1) & nl
        st &= "Map Height: " & Math.Round(dxf_map_y2 - dxf_map_y1, 1) & nl
        ' Only a factor of exactly 1 is reported as Meters. Every other value is reported as MM.
        st &= "Units: " & If(map_units_factor = 1, "Meters", "MM")
        If Not full Then Return st
        ' Each layer scans every entity, so the cost is total_nlayers times lipoo_total. An entity
        ' whose liplayy value is outside 0 to total_nlayers - 1 is counted under no layer.
        For g As Integer = 0 To total_nlayers - 1
            Dim n As Integer = 0
            For i As Integer = 0 To lipoo_total - 1
                If liplayy(i) = g Then n += 1
            Next
            ' A layer whose nlayers_stata value is False gets " (off)" after its count.
            st &= nl & nlayers(g) & ": " & n & If(nlayers_stata(g), "", " (off)")
        Next
        ' The map file path comes after a blank line, and only in the full summary.
        Return st & nl & nl & dbase_map_pathh
    End Function

    ''' <summary>
    ''' Pushes a point onto lipod_xy_stak and returns its index.
    ''' </summary>
    Friend Function send_xyz_ix(ByVal x As Double, ByVal y As Double) As Integer
        ' Room is made before the write. For example, count 10000 with bound 10001 grows the stack
        ' to 20000, since 10001 is not above 10001.
        chk_array("lipod_xy_stak", 10000, 1, False)
        ' Row 0 holds x and row 1 holds y, in the column given by the current count.
        lipod_xy_stak(0, lipod_xy_stak_totall) = x
        lipod_xy_stak(1, lipod_xy_stak_totall) = y
        lipod_xy_stak_totall += 1
        ' The returned index is the count before the increment, so the first point after
        ' reset_dxf_countz gets index 0.
        Return lipod_xy_stak_totall - 1
    End Function

End Module
