' Rebuilds one data row's field values, checks them, works out formula fields and turns the map
' settings into entries on the shared drawing stacks. The stages run in a fixed order. First the
' row is unpacked and the area and length fields are filled. Then stored values are loaded by
' name, and VARZ variables are reset and adjusted by list and combo values. Type 555 fields then
' copy those variables, formula fields are solved in repeated passes, mandatory values are
' checked, and each map setting entry may push drawing entries for the row's points. All state is
' shared module data: the fields_* arrays, the VARZz_* variables, xyz_array with xyz_count, and
' the drawstak and xy_drawstakk stacks with their counters, so each stage reads what the earlier
' stages wrote. new_mode can stop the work after loading or after the checks, and make_error_dump
' keeps the checks while the drawing branches skip their stack writes.
Partial Module main_modw

    ''' <summary>
    ''' Fills the field arrays for data row row_index and returns whether the layout has a type 100
    ''' field. new_mode 0 loads stored values only, 1 also applies defaults, checks and formulas,
    ''' and any other value also builds drawing-stack entries. With make_error_dump True every check
    ''' still runs and reports, but the drawing branches skip their stack writes; code 16 instead
    ''' passes the flag on to doa_symb_entryy.
    ''' </summary>
    Friend Function update_fields_userdatar(ByVal row_index As Integer, ByVal new_mode As Short, ByVal make_error_dump As Boolean) As Boolean
        ' Cleared at the start of every call so nothing from a previous row remains in it.
        the_text_dump = ""

        ' The value returned by every exit path. It becomes True only if at least one field has
        ' type 100, and the graphics stage at the end is skipped while it stays False.
        UFU_xyz_field_present = False
        ' With no fields there is nothing to fill, check or draw, so the call ends before the row
        ' is unpacked and returns False.
        If fields_count = 0 Then Return UFU_xyz_field_present
        ' unpack_data_linea splits the stored row into the unpack_* globals read below: the row
        ' flags, the geometry kind, the point string and the parallel unpack_data_name and
        ' unpack_data_data lists.
        unpack_data_linea(data(row_index))
        fields_svr_marked = unpack_svr_marked
        ' fields_svr_disabledd later stops defaults, checks, formulas and drawing for this row, so
        ' a disabled row keeps only its raw stored values.
        fields_svr_disabledd = unpack_svr_disabled
        ' The row's geometry kind. The code below treats 3 as a closed shape (area plus a closing
        ' segment), 2 as an open line, and any other kind with several points as a multi-point
        ' object.
        fields_svr_mtypa_NOT_UNPACK = unpack_svr_mtypa_NOT_FIELDS  'mtypa
        ' After this call the method reads xyz_count and xyz_array as the row's points, with x in
        ' row 0, y in row 1 and z in row 2 of xyz_array.
        decode_xyz_field_stringy(unpack_svr_xyz_NOT_FIELDSs, -1)  'svr_xyzz
        ' First pass over the fields. Every value is emptied, the presence of a type 100 field is
        ' noted and type 201 fields are computed from the points, all before stored values are
        ' loaded.
        For UFU_cas2 = 0 To fields_count - 1
            fields_userdata(UFU_cas2) = ""
            If fields_typk(UFU_cas2) = 100 Then UFU_xyz_field_present = True
            ' Type 201 takes its mode from fields_controldata: "0" gives the point count, "1" the
            ' polygon area and "2" the path length. Area and length need at least two points and a
            ' geometry kind above 1, otherwise the field stays empty.
            If fields_typk(UFU_cas2) = 201 Then  'area length field
                If fields_controldata(UFU_cas2) = "0" Then
                    ' Mode "0" needs no geometry checks, so a row with no points gets 0 here
                    ' rather than an empty value.
                    fields_userdata(UFU_cas2) = xyz_count
                Else
                    ' Both conditions must hold, so a single point or a geometry kind of 0 or 1
                    ' leaves area and length empty.
                    If xyz_count > 1 And fields_svr_mtypa_NOT_UNPACK > 1 Then
                        If fields_controldata(UFU_cas2) = "1" Then
                            ' Area is worked out only for the closed kind 3 with at least three
                            ' points; for kind 2, mode "1" leaves the field empty.
                            If fields_svr_mtypa_NOT_UNPACK = 3 Then
                                If xyz_count > 2 Then
                                    ' getarrayPolygonArea takes no arguments, so it works on the
                                    ' shared point data decoded above. Unlike the length below,
                                    ' this result is not divided by map_units_factor before
                                    ' rounding.
                                    xx1 = getarrayPolygonArea()
                                    ' fields_min_limitt doubles as the number of decimals for
                                    ' derived fields, and a negative value leaves the result
                                    ' unrounded. For example 12.3456 with a value of 2 is stored
                                    ' as 12.35.
                                    UFU_counta3 = CInt(fields_min_limitt(UFU_cas2))
                                    If UFU_counta3 >= 0 Then xx1 = Math.Round(xx1, UFU_counta3)
                                    fields_userdata(UFU_cas2) = xx1
                                End If
                            End If
                        Else
                            If fields_controldata(UFU_cas2) = "2" Then
                                xx1 = 0
                                ' Sums the distances between consecutive points, so n points give
                                ' n-1 segments. For example three points with segment distances 3
                                ' and 4 give 7.
                                For UFU_counta3 = 0 To xyz_count - 2
                                    xx1 = xx1 + get_distance_Doublee(xyz_array(0, UFU_counta3), xyz_array(1, UFU_counta3), xyz_array(0, UFU_counta3 + 1), xyz_array(1, UFU_counta3 + 1))
                                Next UFU_counta3
                                ' Closed shapes add the segment from the last point back to the
                                ' first. With the 3 and 4 above and a closing distance of 5, the
                                ' total becomes 12.
                                If fields_svr_mtypa_NOT_UNPACK = 3 Then _
                                    xx1 += get_distance_Doublee(xyz_array(0, 0), xyz_array(1, 0), xyz_array(0, xyz_count - 1), xyz_array(1, xyz_count - 1))
                                ' Converts the total out of map units: with map_units_factor 2,
                                ' the 12 above is stored as 6 before rounding.
                                xx1 = xx1 / map_units_factor
                                UFU_counta3 = CInt(fields_min_limitt(UFU_cas2)) 'THIS IS ROUND VALUE WITH length
                                If UFU_counta3 >= 0 Then xx1 = Math.Round(xx1, UFU_counta3)
                                fields_userdata(UFU_cas2) = xx1
                            End If
                        End If
                    End If
                End If
            End If
        Next UFU_cas2
        ' Loads the stored values by field name. Names that match no field are ignored. Type 120
        ' values accumulate, while other types take the last entry with that name, which can also
        ' replace a type 201 value computed above.
        If unpack_data_count <> 0 Then
            For UFU_cas2 = 0 To unpack_data_count - 1
                ' A negative index means no field has this name, and the stored value is dropped.
                UFU_loj = get_field_index_from_name(unpack_data_name(UFU_cas2))
                If UFU_loj >= 0 Then
                    If fields_typk(UFU_loj) = 120 Then  'memtx
                        ' Each stored part is appended with a trailing "~", so two entries "a" and
                        ' "b" for the same field give "a~b~". This relies on every value having
                        ' been emptied in the first pass.
                        fields_userdata(UFU_loj) = fields_userdata(UFU_loj) & unpack_data_data(UFU_cas2) & "~"
                    Else
                        fields_userdata(UFU_loj) = unpack_data_data(UFU_cas2)
                    End If
                End If
            Next UFU_cas2
        End If
        ' Error state is reset only after the values are loaded. -1 in fields_data_error means no
        ' error, and each later check runs only while that slot is still below zero, so the first
        ' error recorded for a field is the one kept.
        fields_data_errors_countt = 0
        For UFU_cas2 = 0 To fields_count - 1
            ' Every field starts the checks with no error recorded.
            fields_data_error(UFU_cas2) = -1
        Next UFU_cas2
        ' Mode 0 stops here with stored values loaded but with no defaults, checks, formulas or
        ' drawing; the error slots are all -1 at this point.
        If new_mode = 0 Then Return UFU_xyz_field_present  'do not load defaults and calculate yet
        ' Returning here also skips the graphics stage, so a disabled row pushes nothing to the
        ' drawing stacks.
        If fields_svr_disabledd Then Return UFU_xyz_field_present  'do not load defaults and calculate as the fileset is disabled
        ' Every VARZ variable restarts from its default for each row, so adjustments made by one
        ' row's list and combo values never carry into the next row.
        If VARZz_count <> 0 Then
            For UFU_cas2 = 0 To VARZz_count - 1
                VARZz_CURvalue(UFU_cas2) = VARZz_DEFvaluee(UFU_cas2)
            Next UFU_cas2
        End If
        ' Check and variable-adjustment pass. Only fields with a non-empty value take part, so
        ' empty fields get no format or range error here and are left to the mandatory check
        ' further down.
        For UFU_cas2 = 0 To fields_count - 1
            If fields_userdata(UFU_cas2) <> "" Then
                If VARZz_count <> 0 Then
                    ' Type 103 values can drive VARZ variables. The field's VARZ definition is
                    ' loaded into the IuserVARZz arrays, where each entry ties a list item to a
                    ' variable name, a value and a mode.
                    If fields_typk(UFU_cas2) = 103 Then
                        If fields_VARZdatar(UFU_cas2) <> "" Then
                            ' A return of 0 from load_field_IuserVARZ skips the adjustment; the
                            ' IuserVARZz arrays are read only when it is non-zero.
                            If load_field_IuserVARZ(fields_VARZdatar(UFU_cas2)) <> 0 Then
                                ' The value is treated as a comma list. With one item every
                                ' matching entry is applied; with more than one item only the
                                ' single largest matching value is applied.
                                unpack_list_stringss(fields_userdata(UFU_cas2), ",")
                                If unpack_listval_countt <> 0 Then
                                    If unpack_listval_countt = 1 Then
                                        ' Every entry whose item equals the single value is
                                        ' applied in turn, so two entries for the same item both
                                        ' take effect, in table order.
                                        For UFU_counta3 = 0 To IuserVARZz_count - 1
                                            If unpack_listval(0) = IuserVARZz_FIELDitem(UFU_counta3) Then
                                                For UFU_loj = 0 To VARZz_count - 1
                                                    ' Only the first VARZ variable with a matching name
                                                    ' is changed, because of the Exit For below.
                                                    If IuserVARZz_namee(UFU_counta3) = VARZz_name(UFU_loj) Then
                                                        ' A mode below 0 replaces the variable, mode 0 adds
                                                        ' and mode 1 multiplies, with both sides parsed by
                                                        ' Val. For example a current value of 10 with an
                                                        ' entry value of 5 becomes 5, 15 or 50; other mode
                                                        ' values change nothing.
                                                        If IuserVARZz_FIELDmoda(UFU_counta3) < 0 Then VARZz_CURvalue(UFU_loj) = IuserVARZz_FIELDvalue(UFU_counta3)
                                                        If IuserVARZz_FIELDmoda(UFU_counta3) = 0 Then VARZz_CURvalue(UFU_loj) = CStr(Val(VARZz_CURvalue(UFU_loj)) + Val(IuserVARZz_FIELDvalue(UFU_counta3)))
                                                        If IuserVARZz_FIELDmoda(UFU_counta3) = 1 Then VARZz_CURvalue(UFU_loj) = CStr(Val(VARZz_CURvalue(UFU_loj)) * Val(IuserVARZz_FIELDvalue(UFU_counta3)))
                                                        Exit For
                                                    End If
                                                Next UFU_loj
                                            End If
                                        Next UFU_counta3
                                    Else

                                        ' Several items: VARZTEMPval keeps the largest numeric
                                        ' entry value seen so far, together with its mode and
                                        ' target variable. The >= test lets a later entry with an
                                        ' equal value win.
                                        VARZTEMPval = ""
                                        Dim UFU_varz_target As Integer = -1
                                        ' Every list item is compared with every entry, so the
                                        ' winner is the largest value across all items, not one
                                        ' per item.
                                        For UFU_sidea = 0 To unpack_listval_countt - 1
                                            For UFU_counta3 = 0 To IuserVARZz_count - 1
                                                If unpack_listval(UFU_sidea) = IuserVARZz_FIELDitem(UFU_counta3) Then
                                                    For UFU_loj = 0 To VARZz_count - 1
                                                        If IuserVARZz_namee(UFU_counta3) = VARZz_name(UFU_loj) Then
                                                            ' Only entries that both match an item and name a
                                                            ' known variable compete. For items "A,B" where A
                                                            ' gives 5 and B gives 8 in mode 0, only the 8 is
                                                            ' applied, so a current value of 10 becomes 18.
                                                            If Val(IuserVARZz_FIELDvalue(UFU_counta3)) >= Val(VARZTEMPval) Then
                                                                VARZTEMPval = IuserVARZz_FIELDvalue(UFU_counta3)
                                                                VARZTEMPmoda = IuserVARZz_FIELDmoda(UFU_counta3)
                                                                UFU_varz_target = UFU_loj
                                                                Exit For
                                                            End If
                                                        End If
                                                    Next UFU_loj
                                                End If
                                            Next UFU_counta3
                                        Next UFU_sidea
                                        ' Applies the winner once, to its target variable only.
                                        ' Nothing happens when no entry matched, because
                                        ' VARZTEMPval is then still empty and the target still -1.
                                        For UFU_loj = 0 To VARZz_count - 1
                                            If VARZTEMPval <> "" And UFU_loj = UFU_varz_target Then
                                                If VARZTEMPmoda < 0 Then VARZz_CURvalue(UFU_loj) = VARZTEMPval
                                                If VARZTEMPmoda = 0 Then VARZz_CURvalue(UFU_loj) = CStr(Val(VARZz_CURvalue(UFU_loj)) + Val(VARZTEMPval))
                                                If VARZTEMPmoda = 1 Then VARZz_CURvalue(UFU_loj) = CStr(Val(VARZz_CURvalue(UFU_loj)) * Val(VARZTEMPval))
                                            End If
                                        Next UFU_loj
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
                ' Combo fields must hold one of the items listed in fields_controldata. The
                ' comparison is an exact string match, so a value differing only in case or
                ' spacing counts as not in the list.
                If fields_typk(UFU_cas2) = 130 Then 'combo
                    UFU_genflag = False
                    ' unpack_combo_line_squiggleTERMy fills unpack_combo_count and
                    ' unpack_combo_data from the list text held in fields_controldata.
                    unpack_combo_line_squiggleTERMy(fields_controldata(UFU_cas2))
                    If unpack_combo_count <> 0 Then
                        For UFU_counta3 = 0 To unpack_combo_count - 1
                            ' On the first matching item the field is accepted, and its VARZ
                            ' entries are applied with the same three modes as the single-item
                            ' type 103 case.
                            If fields_userdata(UFU_cas2) = unpack_combo_data(UFU_counta3) Then
                                UFU_genflag = True
                                If fields_VARZdatar(UFU_cas2) <> "" Then
                                    If load_field_IuserVARZ(fields_VARZdatar(UFU_cas2)) <> 0 Then
                                        For UFU_ki = 0 To IuserVARZz_count - 1
                                            If fields_userdata(UFU_cas2) = IuserVARZz_FIELDitem(UFU_ki) Then
                                                For UFU_loj = 0 To VARZz_count - 1
                                                    If IuserVARZz_namee(UFU_ki) = VARZz_name(UFU_loj) Then
                                                        If IuserVARZz_FIELDmoda(UFU_ki) < 0 Then VARZz_CURvalue(UFU_loj) = IuserVARZz_FIELDvalue(UFU_ki)
                                                        If IuserVARZz_FIELDmoda(UFU_ki) = 0 Then VARZz_CURvalue(UFU_loj) = CStr(Val(VARZz_CURvalue(UFU_loj)) + Val(IuserVARZz_FIELDvalue(UFU_ki)))
                                                        If IuserVARZz_FIELDmoda(UFU_ki) = 1 Then VARZz_CURvalue(UFU_loj) = CStr(Val(VARZz_CURvalue(UFU_loj)) * Val(IuserVARZz_FIELDvalue(UFU_ki)))
                                                        Exit For
                                                    End If
                                                Next UFU_loj
                                            End If
                                        Next UFU_ki
                                    End If
                                End If
                                ' Stops after the first matching item, so a value listed twice in
                                ' the combo applies its VARZ entries only once.
                                Exit For
                            End If
                        Next UFU_counta3
                    End If
                    ' A value not found in the list records error 6 and reports code 6 through
                    ' make_field_error.
                    If UFU_genflag = False Then
                        fields_data_error(UFU_cas2) = 6 'not in list
                        make_field_error(make_error_dump, 6, UFU_cas2, -1, 0)
                    End If
                End If
                ' Type 500 accepts either a positive number from 1 to 5 or one of the letters F,
                ' M, N, S and C; the check is skipped when an error is already recorded.
                If fields_typk(UFU_cas2) = 500 Then  'element rating
                    If fields_data_error(UFU_cas2) < 0 Then
                        ' The False argument is passed to chk_positive_number_string_is_legal
                        ' here, unlike the True used for type 106 below.
                        If chk_positive_number_string_is_legal(fields_userdata(UFU_cas2), False) = True Then
                            ' The text value is compared with numbers through implicit conversion:
                            ' "0.5" gives error 7 (reported as code 3), "6" gives error 8
                            ' (reported as code 4) and "3" passes.
                            If fields_userdata(UFU_cas2) < 1 Then
                                fields_data_error(UFU_cas2) = 7 'value is < minimum legal value
                                make_field_error(make_error_dump, 3, UFU_cas2, -1, 0)
                            End If
                            ' Both range tests run, but a single number can fail only one of them.
                            If fields_userdata(UFU_cas2) > 5 Then
                                fields_data_error(UFU_cas2) = 8 'value is > maximum legal value
                                make_field_error(make_error_dump, 4, UFU_cas2, -1, 0)
                            End If
                        Else
                            ' A non-numeric value is trimmed and upper-cased before the letter
                            ' check, so " m " is accepted; any other text records error 5,
                            ' reported as code 8.
                            tp = Trim(fields_userdata(UFU_cas2)).ToUpper
                            If tp = "F" Or tp = "M" Or tp = "N" Or tp = "S" Or tp = "C" Then
                            Else
                                fields_data_error(UFU_cas2) = 5 'not in list
                                make_field_error(make_error_dump, 8, UFU_cas2, -1, 0)
                            End If
                        End If
                    End If
                End If

                ' Numeric types 105 to 108. Format checks run unless bit 4 of fields_soptionxx is
                ' set, while the min/max check further down runs either way for values that still
                ' have no error.
                If fields_typk(UFU_cas2) = 105 Or fields_typk(UFU_cas2) = 106 Or fields_typk(UFU_cas2) = 107 Or fields_typk(UFU_cas2) = 108 Then
                    ' For example a fields_soptionxx of 5 has bit 4 set and skips the format
                    ' checks, while 3 does not.
                    If (fields_soptionxx(UFU_cas2) And 4) <> 4 Then
                        ' Type 105 allows a single number that may be negative; a failure records
                        ' error 3 and reports code 2.
                        If fields_typk(UFU_cas2) = 105 Then  'cons_num
                            If fields_data_error(UFU_cas2) < 0 Then
                                If chk_negnumber_string_is_legal(fields_userdata(UFU_cas2)) = False Then
                                    fields_data_error(UFU_cas2) = 3 'not numeric
                                    make_field_error(make_error_dump, 2, UFU_cas2, -1, 0)
                                End If
                            End If
                        End If
                        ' Type 107 allows several numbers, negatives included. A negative return
                        ' from chk_mult_negnumber_string_is_lega means failure, recorded as error
                        ' 4 and reported as code 2.
                        If fields_typk(UFU_cas2) = 107 Then  'mult_num
                            If fields_data_error(UFU_cas2) < 0 Then
                                If chk_mult_negnumber_string_is_lega(fields_userdata(UFU_cas2), True) < 0 Then
                                    fields_data_error(UFU_cas2) = 4
                                    make_field_error(make_error_dump, 2, UFU_cas2, -1, 0)
                                End If
                            End If
                        End If
                        ' Type 106 allows one positive number; a failure records error 5 and
                        ' reports code 7.
                        If fields_typk(UFU_cas2) = 106 Then   ' cons +#
                            If fields_data_error(UFU_cas2) < 0 Then
                                If chk_positive_number_string_is_legal(fields_userdata(UFU_cas2), True) = False Then
                                    fields_data_error(UFU_cas2) = 5
                                    make_field_error(make_error_dump, 7, UFU_cas2, -1, 0)
                                End If
                            End If
                        End If
                        ' Type 108 passes False to the same multi-number check used for 107; a
                        ' failure records error 6 and reports code 7.
                        If fields_typk(UFU_cas2) = 108 Then  '108    mults +#
                            If fields_data_error(UFU_cas2) < 0 Then
                                If chk_mult_negnumber_string_is_lega(fields_userdata(UFU_cas2), False) < 0 Then
                                    fields_data_error(UFU_cas2) = 6
                                    make_field_error(make_error_dump, 7, UFU_cas2, -1, 0)
                                End If
                            End If
                        End If
                    End If
                    'pos_min_max   cons_num with min multnum with min +cons with min mult+ with min
                    If fields_data_error(UFU_cas2) < 0 Then
                        ' When fields_limit is set, every comma-separated part must lie within
                        ' fields_min_limitt and fields_max_limit inclusive. The first part outside
                        ' stops the scan, so one field gets at most one range error. For example
                        ' "2,9" with limits 1 and 5 gives error 8.
                        If fields_limit(UFU_cas2) Then
                            unpack_list_stringss(fields_userdata(UFU_cas2), ",")
                            If unpack_listval_countt <> 0 Then
                                For UFU_counta3 = 0 To unpack_listval_countt - 1
                                    If Val(unpack_listval(UFU_counta3)) < fields_min_limitt(UFU_cas2) Then
                                        fields_data_error(UFU_cas2) = 7 'value is < minimum legal value
                                        make_field_error(make_error_dump, 3, UFU_cas2, -1, 0)
                                        Exit For
                                    End If
                                    If Val(unpack_listval(UFU_counta3)) > fields_max_limit(UFU_cas2) Then
                                        fields_data_error(UFU_cas2) = 8 'value is > maximum legal value
                                        make_field_error(make_error_dump, 4, UFU_cas2, -1, 0)
                                        Exit For
                                    End If
                                Next UFU_counta3
                            End If
                        End If
                    End If
                End If

            End If
        Next UFU_cas2

        ' Runs after all VARZ adjustments above, so a type 555 field shows the variable's final
        ' value for this row. It also runs before the formulas, which can then read it.
        For UFU_cas2 = 0 To fields_count - 1
            If fields_typk(UFU_cas2) = 555 Then
                ' fields_controldata holds the variable name. An unknown name records error 2,
                ' reports code 9 and stores the text "Error" as the value.
                UFU_counta3 = get_VARZ_index_from_namee(fields_controldata(UFU_cas2))
                If UFU_counta3 >= 0 Then
                    fields_userdata(UFU_cas2) = VARZz_CURvalue(UFU_counta3)
                Else
                    fields_data_error(UFU_cas2) = 2
                    make_field_error(make_error_dump, 9, UFU_cas2, -1, -1)
                    fields_userdata(UFU_cas2) = "Error"
                End If

            End If
        Next UFU_cas2

        ' Status 1 means a value is ready and 0 means it is still to be worked out; only formula
        ' types 200 and 202 start at 0. fields_formula_statuss2 holds a sub-code that goes to
        ' make_field_error when a formula fails.
        For UFU_cas2 = 0 To fields_count - 1
            fields_formula_statuss(UFU_cas2) = 1
            fields_formula_statuss2(UFU_cas2) = 1
            If fields_typk(UFU_cas2) = 200 Or fields_typk(UFU_cas2) = 202 Then
                fields_formula_statuss2(UFU_cas2) = 0
                fields_formula_statuss(UFU_cas2) = 0
            End If
        Next UFU_cas2
        ' Set to False here but reset at the top of each pass below.
        UFU_formula_safety_waiting_to_calculate = False

        ' Repeated passes settle formulas that depend on other formulas, in any order. A field
        ' that fails because an input is not ready stays at 0 and is retried in the next pass. For
        ' the type 202 options a field leaves 0 only for 1 or a negative code and is never
        ' processed again, so each further pass settles at least one pending field.
        Do
            ' Assumed finished until a pending formula is met. Processing any pending field, even
            ' successfully, sets this False, so the pass that completes the last formulas is
            ' followed by one more pass that finds none pending and exits.
            UFU_formula_safety_waiting_to_calculate = True
            UFU_formula_safety_something_happenedd = False
            For UFU_cas2 = 0 To fields_count - 1
                ' The status before this field is processed, compared at the end of the iteration
                ' to detect progress.
                UFU_formula_safety_hold_status = fields_formula_statuss(UFU_cas2)
                If fields_typk(UFU_cas2) = 200 Then
                    If fields_formula_statuss(UFU_cas2) = 0 Then
                        UFU_formula_safety_waiting_to_calculate = False
                        ' Type 200 formulas are parsed from fields_controldata and evaluated by
                        ' calc_formula_user_linee, which receives the field index. This loop does
                        ' not set their status itself, so any change for them comes from those
                        ' calls.
                        unpack_formula_user_linee(fields_controldata(UFU_cas2))
                        calc_formula_user_linee(UFU_cas2)
                    End If

                End If
                ' Type 202 fields use built-in calculations chosen by fields_aux_option_1.
                ' fields_controldata is a "|"-separated list of input names, read with
                ' get_a_single_valuee or get_a_mult_value, and UFU_faili marks an input that is
                ' not ready, which keeps the field pending for another pass.
                If fields_typk(UFU_cas2) = 202 Then
                    UFU_faili = False
                    If fields_formula_statuss(UFU_cas2) = 0 Then
                        UFU_formula_safety_waiting_to_calculate = False
                        ' Options 4, 5 and 6: part 0 names a multi-value input and part 1 the
                        ' count used when that input has a single value. Fewer than two parts is
                        ' the fixed error -11.
                        If fields_aux_option_1(UFU_cas2) = 4 Or fields_aux_option_1(UFU_cas2) = 5 Or fields_aux_option_1(UFU_cas2) = 6 Then
                            UFU_faili = False
                            unpack_list_stringss(fields_controldata(UFU_cas2), "|")
                            If unpack_listval_countt < 2 Then
                                ' -11 is negative, so the shared ending below keeps it and the
                                ' final check reports it with its sub-code.
                                fields_formula_statuss(UFU_cas2) = -11
                            Else
                                ReDim gp_array(1)
                                gp_array(0) = unpack_listval(0)
                                gp_array(1) = unpack_listval(1)
                                ' get_a_mult_value fills result_count and result_double. A
                                ' negative return means the input is not ready yet, while a
                                ' successful read with no results is the fixed error -11.
                                get_snum = get_a_mult_value(UFU_cas2, gp_array(0))
                                If get_snum < 0 Then
                                    UFU_faili = True
                                Else
                                    If result_count < 1 Then
                                        fields_formula_statuss(UFU_cas2) = -11
                                        UFU_faili = True
                                    End If
                                End If
                                ' diams(1) becomes the count: read from part 1 when there is a
                                ' single result, otherwise the number of results. A count below 1
                                ' is the fixed error -12.
                                diams(1) = 0
                                If result_count = 1 Then
                                    get_snum = get_a_single_valuee(UFU_cas2, gp_array(1))
                                    If get_snum < 0 Then UFU_faili = True
                                    diams(1) = getavalue
                                End If
                                If result_count > 1 Then
                                    diams(1) = result_count
                                End If
                                If diams(1) < 1 Then
                                    fields_formula_statuss(UFU_cas2) = -12
                                    UFU_faili = True
                                End If

                                ' For one result r with count n the value is r*sqrt(n), so r 20
                                ' and n 4 give 40. With several results it is the square root of
                                ' the sum of their squares, so 30 and 40 give 50.
                                If UFU_faili = False Then
                                    If result_count = 1 Then
                                        If diams(1) = 1 Then
                                            xx1 = result_double(0)
                                        Else
                                            xx1 = result_double(0) * result_double(0) * diams(1)
                                            xx1 = Math.Sqrt(xx1)
                                        End If
                                    Else  'more than 1 result
                                        ' With several results the count is also written into the
                                        ' field named by part 1, if such a field exists, replacing
                                        ' whatever it held.
                                        UFU_jas = get_field_index_from_name(gp_array(1))
                                        If UFU_jas >= 0 Then fields_userdata(UFU_jas) = result_count
                                        xx1 = 0
                                        For UFU_jas = 0 To result_count - 1
                                            xx1 = xx1 + (result_double(UFU_jas) * result_double(UFU_jas))
                                        Next UFU_jas
                                        xx1 = Math.Sqrt(xx1)
                                    End If
                                    ' Rounded to a whole number before the option conversions
                                    ' below, whatever fields_min_limitt holds.
                                    xx1 = Math.Round(xx1, 0) 'THIS IS ROUND VALUE with sqrt (xxx.x) NOTE if in feet: must convert to metre, xx.xm
                                    ' Options 5 and 6 multiply by 12 and divide by 1000, capped at
                                    ' 15: 50 becomes 0.6, while 2000 would give 24 and is cut to
                                    ' 15. Option 6 then takes pi times the square, so 0.6 becomes
                                    ' about 1.131.
                                    If fields_aux_option_1(UFU_cas2) = 5 Or fields_aux_option_1(UFU_cas2) = 6 Then
                                        xx1 = (xx1 * 12) / 1000
                                        If xx1 > 15 Then xx1 = 15
                                    End If
                                    If fields_aux_option_1(UFU_cas2) = 6 Then
                                        xx1 = xx1 * xx1 * Math.PI
                                    End If
                                    ' The final rounding uses fields_min_limitt as the number of
                                    ' decimals, as for the area and length fields; a value below
                                    ' zero means no rounding.
                                    UFU_roun = fields_min_limitt(UFU_cas2)
                                    If UFU_roun >= 0 Then xx1 = Math.Round(xx1, UFU_roun)
                                    fields_userdata(UFU_cas2) = xx1
                                End If
                            End If
                            ' Ending shared by every 202 option. A negative status is a fixed
                            ' error and stays as it is; otherwise an input that was not ready
                            ' sends the field back to 0 for a retry, and success marks it 1.
                            If fields_formula_statuss(UFU_cas2) >= 0 Then
                                If UFU_faili = True Then
                                    fields_formula_statuss(UFU_cas2) = 0
                                Else
                                    fields_formula_statuss(UFU_cas2) = 1
                                End If
                            End If
                        End If
                        ' Option 3: part 0 is the height input and part 1 the stem input. Fewer
                        ' than two parts gives -1, unlike the -11 used by the other options.
                        If fields_aux_option_1(UFU_cas2) = 3 Then     'stem weight aux
                            UFU_faili = False
                            unpack_list_stringss(fields_controldata(UFU_cas2), "|")
                            If unpack_listval_countt < 2 Then
                                fields_formula_statuss(UFU_cas2) = -1
                            Else
                                ReDim gp_array(1)
                                gp_array(0) = unpack_listval(0)  'heigh
                                gp_array(1) = unpack_listval(1)  'stemd
                                For UFU_jas = 0 To 1
                                    get_snum = get_a_single_valuee(UFU_cas2, gp_array(UFU_jas))
                                    ' Exit For leaves the remaining input unread; the field then
                                    ' stays pending.
                                    If get_snum < 0 Then UFU_faili = True : Exit For
                                    diams(UFU_jas) = getavalue
                                Next UFU_jas
                                If UFU_faili = False Then
                                    '((HEIGH/10)*(HEIGH/10)* STEMD)^.978 * 4.83E-5
                                    xx1 = diams(0) / 10  'heigh
                                    xx1 = xx1 * xx1 * diams(1)  'stemd
                                    xx1 = xx1 ^ 0.978
                                    xx1 *= 4.83 * 10 ^ -5
                                    UFU_roun = fields_min_limitt(UFU_cas2)
                                    If UFU_roun >= 0 Then xx1 = Math.Round(xx1, UFU_roun)
                                    fields_userdata(UFU_cas2) = xx1
                                End If
                            End If
                            If fields_formula_statuss(UFU_cas2) >= 0 Then
                                If UFU_faili = True Then
                                    fields_formula_statuss(UFU_cas2) = 0
                                Else
                                    fields_formula_statuss(UFU_cas2) = 1
                                End If
                            End If
                        End If
                        ' Option 1 needs four inputs. Each failed read sets a different
                        ' fields_formula_statuss2 code (5, 7, 6 and 8 in input order), so with
                        ' several failures the last one decides the code.
                        If fields_aux_option_1(UFU_cas2) = 1 Then
                            UFU_faili = False
                            unpack_list_stringss(fields_controldata(UFU_cas2), "|")
                            ' Fewer than four parts is the fixed error -11.
                            If unpack_listval_countt < 4 Then
                                fields_formula_statuss(UFU_cas2) = -11
                            Else
                                ReDim gp_array(3)
                                gp_array(0) = unpack_listval(0)
                                gp_array(1) = unpack_listval(1)
                                gp_array(2) = unpack_listval(2)
                                gp_array(3) = unpack_listval(3)
                                ' getavalue is stored even when the read failed; UFU_faili then
                                ' keeps the stored value from being used.
                                get_snum = get_a_single_valuee(UFU_cas2, gp_array(0)) : If get_snum < 0 Then UFU_faili = True : fields_formula_statuss2(UFU_cas2) = 5
                                diams(0) = getavalue
                                get_snum = get_a_single_valuee(UFU_cas2, gp_array(1)) : If get_snum < 0 Then UFU_faili = True : fields_formula_statuss2(UFU_cas2) = 7
                                diams(1) = getavalue
                                get_snum = get_a_single_valuee(UFU_cas2, gp_array(2)) : If get_snum < 0 Then UFU_faili = True : fields_formula_statuss2(UFU_cas2) = 6
                                diams(2) = getavalue
                                get_snum = get_a_single_valuee(UFU_cas2, gp_array(3)) : If get_snum < 0 Then UFU_faili = True : fields_formula_statuss2(UFU_cas2) = 8
                                diams(3) = getavalue
                                '1 crown area       5 height under crown  6 heighttocrownbase 7 crownwidthinNS    8 crownwidthinEW
                                '(1/4)*pi *7*8 +  +(1/4)*pi *5*8
                                If UFU_faili = False Then
                                    ' The four products sum to pi/4 * (a0 + a2) * (a1 + a3); with
                                    ' all four inputs 2 this is pi/4 * 4 * 4, about 12.566.
                                    xx1 = (diams(0) * diams(1) * Math.PI) / 4
                                    yy1 = (diams(0) * diams(3) * Math.PI) / 4
                                    xx2 = (diams(2) * diams(1) * Math.PI) / 4
                                    yy2 = (diams(2) * diams(3) * Math.PI) / 4
                                    xx1 = xx1 + xx2 + yy2 + yy1
                                    UFU_roun = fields_min_limitt(UFU_cas2)
                                    If UFU_roun >= 0 Then xx1 = Math.Round(xx1, UFU_roun)
                                    fields_userdata(UFU_cas2) = xx1
                                End If
                            End If
                            If fields_formula_statuss(UFU_cas2) >= 0 Then
                                If UFU_faili = True Then
                                    fields_formula_statuss(UFU_cas2) = 0
                                Else
                                    fields_formula_statuss(UFU_cas2) = 1
                                End If
                            End If
                        End If
                        ' Option 2 needs seven parts: four widths, a total height, a lower height
                        ' and a field holding the crown shape. The sub-code is cleared first, so a
                        ' code left by an earlier pass does not remain after a success.
                        If fields_aux_option_1(UFU_cas2) = 2 Then
                            UFU_faili = False
                            fields_formula_statuss2(UFU_cas2) = 0
                            unpack_list_stringss(fields_controldata(UFU_cas2), "|")
                            If unpack_listval_countt < 7 Then
                                fields_formula_statuss(UFU_cas2) = -11
                            Else
                                ReDim gp_array(6)
                                gp_array(0) = unpack_listval(0)
                                gp_array(1) = unpack_listval(1)
                                gp_array(2) = unpack_listval(2)
                                gp_array(3) = unpack_listval(3)
                                gp_array(4) = unpack_listval(4)
                                gp_array(5) = unpack_listval(5)
                                gp_array(6) = unpack_listval(6)
                                ' Failed reads set sub-codes 5, 7, 6, 8, 1 and 2 by input; the
                                ' shape in part 6 is read separately below.
                                get_snum = get_a_single_valuee(UFU_cas2, gp_array(0)) : If get_snum < 0 Then UFU_faili = True : fields_formula_statuss2(UFU_cas2) = 5
                                diams(0) = getavalue
                                get_snum = get_a_single_valuee(UFU_cas2, gp_array(1)) : If get_snum < 0 Then UFU_faili = True : fields_formula_statuss2(UFU_cas2) = 7
                                diams(1) = getavalue
                                get_snum = get_a_single_valuee(UFU_cas2, gp_array(2)) : If get_snum < 0 Then UFU_faili = True : fields_formula_statuss2(UFU_cas2) = 6
                                diams(2) = getavalue
                                get_snum = get_a_single_valuee(UFU_cas2, gp_array(3)) : If get_snum < 0 Then UFU_faili = True : fields_formula_statuss2(UFU_cas2) = 8
                                diams(3) = getavalue
                                get_snum = get_a_single_valuee(UFU_cas2, gp_array(4)) : If get_snum < 0 Then UFU_faili = True : fields_formula_statuss2(UFU_cas2) = 1
                                diams(4) = getavalue
                                get_snum = get_a_single_valuee(UFU_cas2, gp_array(5)) : If get_snum < 0 Then UFU_faili = True : fields_formula_statuss2(UFU_cas2) = 2
                                diams(5) = getavalue
                                If UFU_faili = False Then
                                    ' Once all inputs are read, three value checks give the fixed
                                    ' error -12: widths summing to zero or less (sub-code 3), a
                                    ' height of zero or less (1) and a height not above the lower
                                    ' height (4). The last failing check sets the sub-code.
                                    If diams(0) + diams(1) + diams(2) + diams(3) <= 0 Then
                                        fields_formula_statuss2(UFU_cas2) = 3
                                        fields_formula_statuss(UFU_cas2) = -12
                                        UFU_faili = True
                                    End If
                                    If diams(4) <= 0 Then
                                        fields_formula_statuss2(UFU_cas2) = 1
                                        fields_formula_statuss(UFU_cas2) = -12
                                        UFU_faili = True
                                    End If
                                    If diams(4) <= diams(5) Then
                                        fields_formula_statuss2(UFU_cas2) = 4
                                        fields_formula_statuss(UFU_cas2) = -12
                                        UFU_faili = True
                                    End If
                                End If
                                ' The shape text comes from the field named in part 6, through
                                ' get_txta_field; an empty shape gives the fixed error -3 with
                                ' sub-code 9.
                                tp = get_txta_field(gp_array(6)).ToUpper  'crown shape
                                If tp = "" Then
                                    fields_formula_statuss(UFU_cas2) = -3
                                    fields_formula_statuss2(UFU_cas2) = 9
                                    UFU_faili = True
                                Else
                                    ' Letters F, M, N and S map to 100 to 103 and C maps to 4. Any
                                    ' other text must read with Val as a number above 0 and up to
                                    ' 5, so "2" gives shape 2 and "7" gives error -3.
                                    diams(6) = -1 'percy_shape =  F, 1-5, M, N, S, C
                                    If Mid(tp, 1, 1) = "F" Then diams(6) = 100
                                    If Mid(tp, 1, 1) = "M" Then diams(6) = 101
                                    If Mid(tp, 1, 1) = "N" Then diams(6) = 102
                                    If Mid(tp, 1, 1) = "S" Then diams(6) = 103
                                    If Mid(tp, 1, 1) = "C" Then diams(6) = 4
                                    If diams(6) < 0 Then
                                        diams(6) = Val(tp)
                                        If diams(6) <= 0 Or diams(6) > 5 Then
                                            fields_formula_statuss(UFU_cas2) = -3
                                            fields_formula_statuss2(UFU_cas2) = 9
                                            UFU_faili = True
                                        End If
                                    End If
                                End If
                                ' xx1 starts at -1, which is the value stored if the shape matches
                                ' none of the branches below.
                                If UFU_faili = False Then
                                    xx1 = -1
                                    ' Shape 5: (a1 + a3) * (a0 + a2) * crown height, where the
                                    ' crown height is the total height minus the lower height. For
                                    ' widths all 2 and heights 10 and 4 this is 4 * 4 * 6 = 96.
                                    If diams(6) = 5 Then 'top cone
                                        xx1 = diams(1) + diams(3)
                                        yy1 = diams(2) + diams(0)
                                        xx2 = diams(4) - diams(5)
                                        xx1 = yy1 * xx1 * xx2
                                    End If
                                    If diams(6) = 4 Then 'cone/cyl
                                        ' Shape 4 (also "C") is one cone. The 1.0 keeps the full
                                        ' widths and 1/3 is the volume factor passed to
                                        ' get_volume_crown_cone_cyl; the same helper with a factor
                                        ' of 1 is used for the cylinder parts below.
                                        xx1 = get_volume_crown_cone_cyl(diams(0), diams(2), diams(1), diams(3), 1.0, diams(4) - diams(5), 1 / 3)
                                    End If
                                    ' Champfer shapes split the crown height into a cylinder up to
                                    ' the lower fraction, a chamfer band and a top cone. The lower
                                    ' fraction is 0.9, 0.75 and 0.6 for F, M and N, the upper
                                    ' fraction 0.95, 0.95 and 0.9, and the top width 0.9, 0.7 and
                                    ' 0.6.
                                    If diams(6) = 100 Or diams(6) = 101 Or diams(6) = 102 Then 'champfer
                                        UFU_crown_hgt = diams(4) - diams(5)  'height to crown
                                        ' The F values are set first and then replaced when the
                                        ' shape is M or N.
                                        UFU_percy_hgt_to_bott_champfer = 0.9
                                        UFU_percy_hgt_to_top_champfer = 0.95
                                        UFU_percy_wid_of_top_champfer = 0.9
                                        If diams(6) = 101 Then
                                            UFU_percy_hgt_to_bott_champfer = 0.75
                                            UFU_percy_hgt_to_top_champfer = 0.95
                                            UFU_percy_wid_of_top_champfer = 0.7
                                        End If
                                        If diams(6) = 102 Then
                                            UFU_percy_hgt_to_bott_champfer = 0.6
                                            UFU_percy_hgt_to_top_champfer = 0.9
                                            UFU_percy_wid_of_top_champfer = 0.6
                                        End If
                                        ' Band height as a fraction of the crown height: 0.05 for
                                        ' F, 0.2 for M and 0.3 for N.
                                        UFU_percy_chamfer_hgt = UFU_percy_hgt_to_top_champfer - UFU_percy_hgt_to_bott_champfer
                                        ' Base cylinder at full width, band cylinder at the
                                        ' reduced top width, and a top cone at the reduced width
                                        ' over the height above the upper fraction.
                                        UFU_cyl_vol = get_volume_crown_cone_cyl(diams(0), diams(2), diams(1), diams(3), 1.0, UFU_crown_hgt * UFU_percy_hgt_to_bott_champfer, 1)
                                        UFU_cyl2_vol = get_volume_crown_cone_cyl(diams(0), diams(2), diams(1), diams(3), UFU_percy_wid_of_top_champfer, UFU_crown_hgt * UFU_percy_chamfer_hgt, 1)
                                        UFU_topcone_vol = get_volume_crown_cone_cyl(diams(0), diams(2), diams(1), diams(3), UFU_percy_wid_of_top_champfer, UFU_crown_hgt * (1 - UFU_percy_hgt_to_top_champfer), 1 / 3)
                                        'cone
                                        xx1 = diams(0)   'find max dia of all 4 in xx1
                                        If diams(1) > xx1 Then xx1 = diams(1)
                                        If diams(2) > xx1 Then xx1 = diams(2)
                                        If diams(3) > xx1 Then xx1 = diams(3)
                                        ' The expression reduces to 1 / (1 - top width), for
                                        ' example 10 for F and about 3.33 for M.
                                        xx1 = xx1 / (xx1 * (1 - UFU_percy_wid_of_top_champfer)) 'multtoget ratio with horizontal line
                                        ' yy2 is the band height times that ratio: for F with a
                                        ' crown height of 10, the band is 0.5 high and yy2 is 5.
                                        yy1 = UFU_crown_hgt * UFU_percy_chamfer_hgt 'vert
                                        yy2 = yy1 * xx1
                                        ' zz1 is a full-width cone of height yy2, and zz2 a
                                        ' reduced-width cone whose height is yy2 less the band
                                        ' height.
                                        zz1 = get_volume_crown_cone_cyl(diams(0), diams(2), diams(1), diams(3), 1, yy2, 1 / 3)
                                        zz2 = get_volume_crown_cone_cyl(diams(0), diams(2), diams(1), diams(3), UFU_percy_wid_of_top_champfer, yy2 - (UFU_crown_hgt * UFU_percy_chamfer_hgt), 1 / 3)
                                        ' xx2 = zz1 - zz2 - band cylinder, and the total adds the
                                        ' band cylinder back, so the band contributes exactly zz1
                                        ' - zz2 on top of the base cylinder and the top cone.
                                        xx1 = zz2 + UFU_cyl2_vol
                                        xx2 = zz1 - xx1
                                        xx1 = UFU_topcone_vol + UFU_cyl_vol + UFU_cyl2_vol + xx2
                                    End If
                                    ' Shape S (103): half the crown height as a full-width
                                    ' cylinder and half as a full-width cone.
                                    If diams(6) = 103 Then  'trunc paraboloid = 103,
                                        UFU_cyl_vol = get_volume_crown_cone_cyl(diams(0), diams(2), diams(1), diams(3), 1.0, (diams(4) - diams(5)) * 0.5, 1)
                                        UFU_topcone_vol = get_volume_crown_cone_cyl(diams(0), diams(2), diams(1), diams(3), 1.0, (diams(4) - diams(5)) * 0.5, 1 / 3)
                                        xx1 = UFU_topcone_vol + UFU_cyl_vol
                                    End If
                                    ' Shapes 1 and 2: a cylinder over the lower share of the crown
                                    ' height (0.9 for shape 1, 0.5 for shape 2) plus a cap over
                                    ' the remaining share (0.1 or 0.5).
                                    If diams(6) = 1 Or diams(6) = 2 Then  'cof / trap
                                        sx1 = 0.9 : sx2 = 0.1  'cof
                                        If diams(6) = 2 Then sx1 = 0.5 : sx2 = 0.5
                                        UFU_cyl_vol = get_volume_crown_cone_cyl(diams(0), diams(2), diams(1), diams(3), 1.0, (diams(4) - diams(5)) * sx1, 1)
                                        zz2 = diams(4) - diams(5)
                                        zz2 *= sx2
                                        ' The four cap terms sum to pi/6 * cap height * (a0 + a2)
                                        ' * (a1 + a3); with all widths 2 and a cap height of 3
                                        ' this is 8*pi, about 25.13.
                                        xx1 = (zz2 * diams(0) * diams(1) * Math.PI * (4 / 3)) / 8
                                        yy1 = (zz2 * diams(0) * diams(3) * Math.PI * (4 / 3)) / 8
                                        xx2 = (zz2 * diams(2) * diams(1) * Math.PI * (4 / 3)) / 8
                                        yy2 = (zz2 * diams(2) * diams(3) * Math.PI * (4 / 3)) / 8
                                        xx1 = xx1 + xx2 + yy2 + yy1
                                        xx1 = UFU_cyl_vol + xx1
                                    End If
                                    ' Shape 3 is the cap formula alone, over the whole crown
                                    ' height.
                                    If diams(6) = 3 Then  'Curved Trapezoid
                                        zz2 = diams(4) - diams(5)
                                        xx1 = (zz2 * diams(0) * diams(1) * Math.PI * (4 / 3)) / 8
                                        yy1 = (zz2 * diams(0) * diams(3) * Math.PI * (4 / 3)) / 8
                                        xx2 = (zz2 * diams(2) * diams(1) * Math.PI * (4 / 3)) / 8
                                        yy2 = (zz2 * diams(2) * diams(3) * Math.PI * (4 / 3)) / 8
                                        xx1 = xx1 + xx2 + yy2 + yy1
                                    End If
                                    ' Rounded with fields_min_limitt decimals and stored, as for
                                    ' the other options.
                                    UFU_roun = fields_min_limitt(UFU_cas2)
                                    If UFU_roun >= 0 Then xx1 = Math.Round(xx1, UFU_roun)
                                    fields_userdata(UFU_cas2) = xx1
                                End If
                            End If
                            If fields_formula_statuss(UFU_cas2) >= 0 Then
                                If UFU_faili = True Then
                                    fields_formula_statuss(UFU_cas2) = 0
                                Else
                                    fields_formula_statuss(UFU_cas2) = 1
                                End If
                            End If
                        End If

                        ' Option 7 reads eight parts: four widths, total height, lower height, the
                        ' shape field in part 6 and a hole value in part 7. It works out an
                        ' outline area from the averaged width rather than a volume.
                        If fields_aux_option_1(UFU_cas2) = 7 Then  'crown volume user area user
                            UFU_faili = False
                            unpack_list_stringss(fields_controldata(UFU_cas2), "|")
                            ' Fewer than eight parts is the fixed error -11.
                            If unpack_listval_countt < 8 Then
                                fields_formula_statuss(UFU_cas2) = -11
                            Else
                                ReDim gp_array(7)
                                gp_array(0) = unpack_listval(0)
                                gp_array(1) = unpack_listval(1)
                                gp_array(2) = unpack_listval(2)
                                gp_array(3) = unpack_listval(3)
                                gp_array(4) = unpack_listval(4)
                                gp_array(5) = unpack_listval(5)
                                gp_array(6) = unpack_listval(6)
                                gp_array(7) = unpack_listval(7) 'holes
                                ' Failed reads set sub-codes 5, 7, 6, 8, 1, 2 and 10; part 6 is
                                ' not read as a number here but as text below.
                                get_snum = get_a_single_valuee(UFU_cas2, gp_array(0)) : If get_snum < 0 Then UFU_faili = True : fields_formula_statuss2(UFU_cas2) = 5
                                diams(0) = getavalue
                                get_snum = get_a_single_valuee(UFU_cas2, gp_array(1)) : If get_snum < 0 Then UFU_faili = True : fields_formula_statuss2(UFU_cas2) = 7
                                diams(1) = getavalue
                                get_snum = get_a_single_valuee(UFU_cas2, gp_array(2)) : If get_snum < 0 Then UFU_faili = True : fields_formula_statuss2(UFU_cas2) = 6
                                diams(2) = getavalue
                                get_snum = get_a_single_valuee(UFU_cas2, gp_array(3)) : If get_snum < 0 Then UFU_faili = True : fields_formula_statuss2(UFU_cas2) = 8
                                diams(3) = getavalue
                                get_snum = get_a_single_valuee(UFU_cas2, gp_array(4)) : If get_snum < 0 Then UFU_faili = True : fields_formula_statuss2(UFU_cas2) = 1
                                diams(4) = getavalue
                                get_snum = get_a_single_valuee(UFU_cas2, gp_array(5)) : If get_snum < 0 Then UFU_faili = True : fields_formula_statuss2(UFU_cas2) = 2
                                diams(5) = getavalue
                                get_snum = get_a_single_valuee(UFU_cas2, gp_array(7)) : If get_snum < 0 Then UFU_faili = True : fields_formula_statuss2(UFU_cas2) = 10
                                diams(7) = getavalue
                                ' The same three value checks as option 2, with the same
                                ' sub-codes, giving the fixed error -12.
                                If UFU_faili = False Then
                                    If diams(0) + diams(1) + diams(2) + diams(3) <= 0 Then
                                        fields_formula_statuss2(UFU_cas2) = 3
                                        fields_formula_statuss(UFU_cas2) = -12
                                        UFU_faili = True
                                    End If
                                    'end diam
                                    If diams(4) <= 0 Then
                                        fields_formula_statuss2(UFU_cas2) = 1
                                        fields_formula_statuss(UFU_cas2) = -12
                                        UFU_faili = True
                                    End If
                                    If diams(4) <= diams(5) Then
                                        fields_formula_statuss2(UFU_cas2) = 4
                                        fields_formula_statuss(UFU_cas2) = -12
                                        UFU_faili = True
                                    End If
                                End If
                                ' The four widths are replaced by their average, which every shape
                                ' below uses: widths 2, 4, 2 and 4 give 3.
                                diams(0) = (diams(0) + diams(1) + diams(2) + diams(3)) / 4 'averaged_diam
                                'F   "Fluted cylinder",     "M" = "Paraboloid with champfer",
                                '    "N" = "Narrow paraboloid with champfer",     "S" = "Trunc. paraboloid" 'for crown percy shape
                                tp = get_txta_field(gp_array(6)).ToUpper  'crown shape
                                If tp = "" Then
                                    fields_formula_statuss2(UFU_cas2) = 9
                                    fields_formula_statuss(UFU_cas2) = -3
                                    UFU_faili = True
                                Else
                                    ' Shape codes are mapped exactly as in option 2.
                                    diams(6) = -1 'percy_shape = 1-5,  F, M, N, S, C
                                    If Mid(tp, 1, 1) = "F" Then diams(6) = 100
                                    If Mid(tp, 1, 1) = "M" Then diams(6) = 101
                                    If Mid(tp, 1, 1) = "N" Then diams(6) = 102
                                    If Mid(tp, 1, 1) = "S" Then diams(6) = 103
                                    If Mid(tp, 1, 1) = "C" Then diams(6) = 4
                                    If diams(6) < 0 Then
                                        diams(6) = Val(tp)
                                        If diams(6) <= 0 Or diams(6) > 5 Then
                                            fields_formula_statuss(UFU_cas2) = -3
                                            fields_formula_statuss2(UFU_cas2) = 9
                                            UFU_faili = True
                                        End If
                                    End If
                                End If
                                If UFU_faili = False Then
                                    xx1 = -1
                                    ' Shape 5: twice the averaged width times the crown height, so
                                    ' a width of 3 and a crown height of 6 give 36.
                                    If diams(6) = 5 Then  'top cone
                                        xx1 = diams(0) + diams(0)
                                        xx2 = diams(4) - diams(5)
                                        xx1 = xx1 * xx2
                                        'holes
                                        If diams(5) > 0 Then
                                            xx2 = diams(7) / 1000
                                            xx2 = xx2 * diams(5)
                                            xx1 = xx1 + xx2
                                        End If
                                    End If
                                    ' Shape 4: averaged width times crown height, half the
                                    ' rectangle of shape 5; a width of 3 and a crown height of 5
                                    ' give 15.
                                    If diams(6) = 4 Then  'cone/cyl
                                        xx1 = diams(0)
                                        xx2 = diams(4) - diams(5)
                                        xx1 = xx1 * xx2
                                        'holes
                                        If diams(5) > 0 Then
                                            xx2 = diams(7) / 1000
                                            xx2 = xx2 * diams(5)
                                            xx1 = xx1 + xx2
                                        End If
                                    End If
                                    ' Champfer outline: a rectangle up to the lower fraction, a
                                    ' trapezoid over the band and a triangle above the upper
                                    ' fraction. S (103) uses 0.5 for both fractions with the full
                                    ' top width, which leaves no band.
                                    If diams(6) = 100 Or diams(6) = 101 Or diams(6) = 102 Or diams(6) = 103 Then  'champfer
                                        UFU_crown_hgt = diams(4) - diams(5)  'height to crown
                                        UFU_percy_hgt_to_bott_champfer = 0.9
                                        UFU_percy_hgt_to_top_champfer = 0.95
                                        UFU_percy_wid_of_top_champfer = 0.9
                                        If diams(6) = 101 Then
                                            UFU_percy_hgt_to_bott_champfer = 0.75
                                            UFU_percy_hgt_to_top_champfer = 0.95
                                            UFU_percy_wid_of_top_champfer = 0.7
                                        End If
                                        If diams(6) = 102 Then
                                            UFU_percy_hgt_to_bott_champfer = 0.6
                                            UFU_percy_hgt_to_top_champfer = 0.9
                                            UFU_percy_wid_of_top_champfer = 0.6
                                        End If
                                        If diams(6) = 103 Then  ' Trunc Paraboloid   = 103
                                            UFU_percy_hgt_to_bott_champfer = 0.5
                                            UFU_percy_hgt_to_top_champfer = 0.5
                                            UFU_percy_wid_of_top_champfer = 1.0
                                        End If
                                        ' Band and top heights as fractions of the crown height:
                                        ' 0.05 and 0.05 for F, 0.2 and 0.05 for M, 0.3 and 0.1 for
                                        ' N, 0 and 0.5 for S.
                                        UFU_percy_trapeze_hgt = UFU_percy_hgt_to_top_champfer - UFU_percy_hgt_to_bott_champfer
                                        UFU_percy_top_hgt = 1 - UFU_percy_hgt_to_top_champfer
                                        ' Rectangle: twice the averaged width times the lower part
                                        ' of the crown height.
                                        xx1 = diams(0) + diams(0)  'half circ x 2 * 2
                                        xx2 = UFU_crown_hgt * UFU_percy_hgt_to_bott_champfer
                                        yy1 = xx1 * xx2
                                        yy2 = 0
                                        ' The band is skipped for S; for the other shapes it is a
                                        ' trapezoid with parallel sides 2w and 2w times the top
                                        ' width.
                                        If diams(6) <> 103 Then
                                            xx1 = diams(0) + diams(0)  'half circ x 2
                                            yy2 = xx1
                                            xx1 = xx1 * UFU_percy_wid_of_top_champfer
                                            yy2 = yy2 + xx1
                                            xx2 = UFU_crown_hgt * UFU_percy_trapeze_hgt
                                            yy2 = yy2 * xx2
                                            yy2 = yy2 / 2
                                        End If
                                        ' Top triangle with a base of 2w times the top width. For
                                        ' F with w 1 and a crown height of 10: the rectangle is
                                        ' 2*9 = 18, the trapezoid (2 + 1.8) * 0.5 / 2 = 0.95 and
                                        ' the triangle 1.8 * 0.5 / 2 = 0.45, a total of 19.4.
                                        xx1 = diams(0) + diams(0)  'half circ x 2
                                        xx1 = xx1 * UFU_percy_wid_of_top_champfer
                                        xx2 = UFU_crown_hgt * UFU_percy_top_hgt
                                        xx1 = xx1 * xx2 / 2
                                        xx1 = xx1 + yy1 + yy2
                                        'holes
                                        If diams(5) > 0 Then
                                            xx2 = diams(7) / 1000
                                            xx2 = xx2 * diams(5)
                                            xx1 = xx1 + xx2
                                        End If
                                    End If
                                    ' Shape 1: a rectangle over 0.9 of the crown height plus half
                                    ' of w * 0.1 * height * pi. A w of 1 and a height of 10 give
                                    ' 18 + pi/2, about 19.57.
                                    If diams(6) = 1 Then  'circle(s)
                                        xx1 = diams(0) + diams(0)
                                        xx2 = diams(4) - diams(5)
                                        xx2 = xx2 * 0.9
                                        yy1 = xx1 * xx2
                                        xx1 = diams(0)
                                        xx2 = diams(4) - diams(5)
                                        xx2 = xx2 * 0.1
                                        yy2 = xx1 * xx2 * Math.PI
                                        xx1 = yy1 + (yy2 / 2)
                                        'holes
                                        If diams(5) > 0 Then
                                            xx2 = diams(7) / 1000
                                            xx2 = xx2 * diams(5)
                                            xx1 = xx1 + xx2
                                        End If
                                    End If
                                    ' Shape 2: the same with a 0.5 / 0.5 split; a w of 1 and a
                                    ' height of 10 give 10 + 2.5*pi, about 17.85.
                                    If diams(6) = 2 Then  'circ
                                        xx1 = diams(0) + diams(0)
                                        xx2 = diams(4) - diams(5)
                                        xx2 = xx2 * 0.5
                                        yy1 = xx1 * xx2
                                        xx1 = diams(0)
                                        xx2 = diams(4) - diams(5)
                                        xx2 = xx2 * 0.5
                                        yy2 = xx1 * xx2 * Math.PI
                                        xx1 = yy1 + (yy2 / 2)
                                        'holes
                                        If diams(5) > 0 Then
                                            xx2 = diams(7) / 1000
                                            xx2 = xx2 * diams(5)
                                            xx1 = xx1 + xx2
                                        End If
                                    End If
                                    ' Shape 3: only the half term, w * crown height * pi / 2; a w
                                    ' of 1 and a height of 10 give about 15.71.
                                    If diams(6) = 3 Then  'circ
                                        xx1 = diams(0)
                                        xx2 = diams(4) - diams(5)
                                        yy2 = xx1 * xx2 * Math.PI
                                        xx1 = yy2 / 2
                                        'holes
                                        If diams(5) > 0 Then
                                            xx2 = diams(7) / 1000
                                            xx2 = xx2 * diams(5)
                                            xx1 = xx1 + xx2
                                        End If
                                    End If
                                    UFU_roun = fields_min_limitt(UFU_cas2)
                                    If UFU_roun >= 0 Then xx1 = Math.Round(xx1, UFU_roun)
                                    fields_userdata(UFU_cas2) = xx1
                                End If
                            End If
                            If fields_formula_statuss(UFU_cas2) >= 0 Then
                                If UFU_faili = True Then
                                    fields_formula_statuss(UFU_cas2) = 0
                                Else
                                    fields_formula_statuss(UFU_cas2) = 1
                                End If
                            End If
                        End If

                    End If
                End If
                ' Any change in this field's status, to 1 or to a fixed error, counts as progress
                ' and allows another pass.
                If UFU_formula_safety_hold_status <> fields_formula_statuss(UFU_cas2) Then UFU_formula_safety_something_happenedd = True
            Next UFU_cas2
            ' No pending formula was met in this pass, so every formula is settled.
            If UFU_formula_safety_waiting_to_calculate = True Then Exit Do
            ' Pending formulas remain but nothing changed, so their inputs will never become
            ' ready, as with two formulas reading each other. Each is marked error 2, reported
            ' with code 5 and -8, and given the value "Error".
            If UFU_formula_safety_something_happenedd = False Then
                For UFU_cas2 = 0 To fields_count - 1
                    If fields_typk(UFU_cas2) = 200 Or fields_typk(UFU_cas2) = 202 Then
                        'calcuate formula user values
                        If fields_formula_statuss(UFU_cas2) = 0 Then
                            fields_data_error(UFU_cas2) = 2    'formula cannot calculate
                            make_field_error(make_error_dump, 5, UFU_cas2, -8, 0) 'formula cannot calculate
                            fields_userdata(UFU_cas2) = "Error"
                        End If
                    End If
                Next UFU_cas2
                Exit Do
            End If
        Loop

        ' Final per-field checks. Formula fields are never mandatory, and any fixed negative
        ' status is reported with that status and its sub-code.
        For UFU_cas2 = 0 To fields_count - 1
            If fields_typk(UFU_cas2) = 200 Or fields_typk(UFU_cas2) = 202 Then   'formula
                ' Both slots of fields_mandatoryy are cleared for formula fields, so they can
                ' never raise the "no data" error below.
                fields_mandatoryy(1, UFU_cas2) = False
                fields_mandatoryy(0, UFU_cas2) = False
                If fields_formula_statuss(UFU_cas2) < 0 Then
                    fields_data_error(UFU_cas2) = 2    'formula cannot calculate
                    ' The status (such as -11, -12, -3 or -1) and fields_formula_statuss2 are both
                    ' passed to make_field_error.
                    make_field_error(make_error_dump, 5, UFU_cas2, fields_formula_statuss(UFU_cas2), fields_formula_statuss2(UFU_cas2)) 'formula cannot calculate
                    fields_userdata(UFU_cas2) = "Error"
                End If
            Else
                ' The mandatory check uses slot 1 of fields_mandatoryy and applies only to empty
                ' fields with no earlier error. A type 100 field counts as filled when the row has
                ' at least one point, even though its value is empty.
                If fields_userdata(UFU_cas2) = "" Then
                    If fields_data_error(UFU_cas2) < 0 Then
                        If fields_mandatoryy(1, UFU_cas2) Then
                            If fields_typk(UFU_cas2) = 100 Then
                                If xyz_count = 0 Then
                                    fields_data_error(UFU_cas2) = 1    'no data
                                    make_field_error(make_error_dump, 1, UFU_cas2, -1, 0)
                                End If
                            Else
                                fields_data_error(UFU_cas2) = 1    'no data
                                make_field_error(make_error_dump, 1, UFU_cas2, -1, 0)
                            End If
                        End If
                    End If
                End If
            End If
        Next UFU_cas2
        ' unload_pt, unload_mt and unload_vt receive the values of the fields named by the three
        ' map settings, or stay empty when a name matches no field.
        unload_pt = ""  'mapsett_t1
        unload_mt = ""  'mapsett_t2
        unload_vt = ""  'mapsett_t3
        UFU_cas2 = get_field_index_from_name(unpack_mapsett_t1)
        If UFU_cas2 >= 0 Then unload_pt = fields_userdata(UFU_cas2)
        UFU_cas2 = get_field_index_from_name(unpack_mapsett_t2)
        If UFU_cas2 >= 0 Then unload_mt = fields_userdata(UFU_cas2)
        UFU_cas2 = get_field_index_from_name(unpack_mapsett_t3)
        If UFU_cas2 >= 0 Then unload_vt = fields_userdata(UFU_cas2)
        ' Mode 1 ends after the checks and formulas, before any drawing-stack entry is made.
        If new_mode = 1 Then Return UFU_xyz_field_present  'do not do graphics yet

        ' Reset before the graphics stage and read again at the end, together with
        ' fields_data_errors_countt.
        fields_draw_errorz_count = 0

        ' A layout with no type 100 field has no geometry to draw.
        If UFU_xyz_field_present = False Then Return UFU_xyz_field_present

        If Not fields_svr_disabledd Then
            If xyz_count <> 0 Then
                ' Tracks whether a branch drew something. Only some branches set it, and if it
                ' stays False each point gets a type 81 marker at the end.
                UFU_some_thing_plotted = False

                ' Each map setting entry is turned into drawing-stack entries. UFU_ki is its
                ' function code; it is forced to 0 when the entry is off or its draw rule gives
                ' "DO NOT DRAW", and 0 matches no branch below.
                For UFU_counta3 = 0 To unpack_mapsett_k_count - 1
                    UFU_ki = unpack_mapsett_k_functt(UFU_counta3)
                    If unpack_mapsett_k_on(UFU_counta3) = False Then UFU_ki = 0
                    If unpack_mapsett_k_drr(UFU_counta3) = True Then
                        ' The draw rule is evaluated only when unpack_mapsett_k_drr is set, and
                        ' its result is compared with "DO NOT DRAW" after upper-casing.
                        tp = process_sym_rulee(False, "UsElAyErRuLe", unpack_mapsett_k_drrule(UFU_counta3))
                        If tp.ToUpper = "DO NOT DRAW" Then UFU_ki = 0
                    End If
                    If UFU_ki <> 0 Then
                        ' The layer and, when colour rules are on, the colour come from
                        ' process_sym_rulee applied to the entry's rules; without a colour rule
                        ' the colour stays empty.
                        UFU_dis_layer = process_sym_rulee(False, unpack_mapsett_k_laya(UFU_counta3).ToUpper, unpack_mapsett_k_dlayrulee(UFU_counta3))
                        UFU_dis_colour = ""
                        If unpack_mapsett_k_con(UFU_counta3) = True Then
                            UFU_dis_colour = process_sym_rulee(True, unpack_mapsett_k_colr(UFU_counta3).ToUpper, unpack_mapsett_k_dcrule(UFU_counta3))
                            ' UFU_gp_intg gets a colour index here and is reused as a loop counter
                            ' and as a field index by later branches.
                            UFU_gp_intg = get_colour_indexx(UFU_dis_colour)
                        End If
                        ' Target bits from unpack_mapsett_k_targ: 1 for single points, 2 for
                        ' multi-point objects and 4 for lines. Each set bit clears the global
                        ' flag; with no bit set the entry is global and draws on every row.
                        UFU_doing_sobj = False
                        UFU_doing_mobjj = False
                        UFU_doing_mline = False
                        UFU_doing_glob = True
                        UFU_hik = unpack_mapsett_k_targ(UFU_counta3)
                        If (UFU_hik And 1) = 1 Then UFU_doing_sobj = True : UFU_doing_glob = False
                        If (UFU_hik And 2) = 2 Then UFU_doing_mobjj = True : UFU_doing_glob = False
                        If (UFU_hik And 4) = 4 Then UFU_doing_mline = True : UFU_doing_glob = False
                        ' The row is drawn only if its geometry matches a set bit: one point needs
                        ' bit 1, a geometry kind of 2 or 3 needs bit 4, and anything else needs
                        ' bit 2. For example a target of 5 draws a one-point row and a kind 3 row
                        ' but not a four-point kind 1 row.
                        UFU_kountflg = True
                        If xyz_count = 1 Then
                            If UFU_doing_sobj = False Then UFU_kountflg = False
                        Else
                            If fields_svr_mtypa_NOT_UNPACK = 2 Or fields_svr_mtypa_NOT_UNPACK = 3 Then  'mline
                                If UFU_doing_mline = False Then UFU_kountflg = False
                            Else
                                If UFU_doing_mobjj = False Then UFU_kountflg = False
                            End If
                        End If
                        If UFU_doing_glob = True Then UFU_kountflg = True  'do it regardless
                        If UFU_kountflg = True Then

                            ' Codes 15 and 20 run once per map setting entry:
                            ' unpack_mapsett_k_global_flagg is set on first use, so later rows
                            ' skip the entry. One placeholder is pushed, only when not dumping and
                            ' when process_global_circle is True.
                            If UFU_ki = 15 Then     'circle
                                If unpack_mapsett_k_global_flagg(UFU_counta3) = False Then
                                    unpack_mapsett_k_global_flagg(UFU_counta3) = True
                                    If make_error_dump = False Then
                                        If process_global_circle Then
                                            ' chk_array is called with the stack's name before
                                            ' each write. Every push below follows the same
                                            ' pattern: fill the slots at drawstak_count, then
                                            ' advance it.
                                            chk_array("drawstak", 5, 1, False)
                                            drawstak_function_index(drawstak_count) = UFU_counta3
                                            drawstak_layer(drawstak_count) = UFU_dis_layer
                                            drawstak_colour(drawstak_count) = UFU_dis_colour
                                            ' Type -1 marks this entry as a placeholder, and diam
                                            ' slot 2 carries the geometry kind.
                                            drawstak_type(drawstak_count) = -1  'flag for easy findoing
                                            drawstak_widx(drawstak_count) = unpack_mapsett_k_wid(UFU_counta3)
                                            load_hatch_gear(UFU_counta3, drawstak_count)
                                            drawstak_diam(2, drawstak_count) = fields_svr_mtypa_NOT_UNPACK
                                            drawstak_count = drawstak_count + 1
                                        End If
                                    End If
                                End If
                            End If

                            ' Same handling as code 15.
                            If UFU_ki = 20 Then     'circle
                                If unpack_mapsett_k_global_flagg(UFU_counta3) = False Then
                                    unpack_mapsett_k_global_flagg(UFU_counta3) = True
                                    If make_error_dump = False Then
                                        If process_global_circle Then
                                            chk_array("drawstak", 5, 1, False)
                                            drawstak_function_index(drawstak_count) = UFU_counta3
                                            drawstak_layer(drawstak_count) = UFU_dis_layer
                                            drawstak_colour(drawstak_count) = UFU_dis_colour
                                            drawstak_type(drawstak_count) = -1  'flag for easy findoing
                                            drawstak_widx(drawstak_count) = unpack_mapsett_k_wid(UFU_counta3)
                                            load_hatch_gear(UFU_counta3, drawstak_count)
                                            drawstak_diam(2, drawstak_count) = fields_svr_mtypa_NOT_UNPACK
                                            drawstak_count = drawstak_count + 1
                                        End If
                                    End If
                                End If
                            End If


                            ' Code 17 builds one outline with get_shad_len and places a copy at
                            ' every point. Its inputs are a radius (part 0, above 0.1), a top
                            ' height (part 1, 0 or more) and a top offset (part 3); an offset
                            ' whose size is 10 or less skips drawing without an error.
                            If UFU_ki = 17 Then  'drip
                                proceed_gfx = True
                                ' get_true_or_field_valuey resolves the setting text. The value is
                                ' then read from get_true_or_field_value_return_double and its
                                ' kind from get_true_or_field_value_return_typee, and a negative
                                ' return is reported through make_draw_error.
                                If get_true_or_field_valuey(unpack_mapsett_k_diamak(0, UFU_counta3), 0) < 0 Then
                                    make_draw_error(get_true_or_field_value_return_typee, make_error_dump, 6, 10, -1, UFU_counta3, "") 'radius
                                    proceed_gfx = False
                                End If
                                If proceed_gfx = True Then
                                    If get_true_or_field_value_return_double <= 0.1 Then
                                        make_draw_error(get_true_or_field_value_return_typee, make_error_dump, 6, 10, 5, UFU_counta3, "") ' radius < 0.1
                                        proceed_gfx = False
                                    End If
                                End If
                                diams(0) = get_true_or_field_value_return_double
                                If get_true_or_field_valuey(unpack_mapsett_k_diamak(1, UFU_counta3), 0) < 0 Then
                                    make_draw_error(get_true_or_field_value_return_typee, make_error_dump, 6, 10, -1, UFU_counta3, "") 'top height
                                    proceed_gfx = False
                                End If
                                If proceed_gfx = True Then
                                    If get_true_or_field_value_return_double < 0 Then
                                        make_draw_error(get_true_or_field_value_return_typee, make_error_dump, 6, 10, 4, UFU_counta3, "") ' top height
                                        proceed_gfx = False
                                    End If
                                End If
                                diams(1) = get_true_or_field_value_return_double
                                If get_true_or_field_valuey(unpack_mapsett_k_diamak(3, UFU_counta3), 0) < 0 Then 'top offset
                                    make_draw_error(get_true_or_field_value_return_typee, make_error_dump, 6, 10, 5, UFU_counta3, "")
                                    proceed_gfx = False
                                End If
                                diams(3) = get_true_or_field_value_return_double
                                If Math.Abs(diams(3)) <= 10 Then proceed_gfx = False

                                'the mult_fact for flute spacing
                                diams(2) = 0 ' a flute num
                                tp = unpack_mapsett_k_diamak(2, UFU_counta3)
                                If tp <> "" Then diams(2) = Val(tp)
                                If diams(2) < 0 Then proceed_gfx = False
                                If diams(2) > 2 Then proceed_gfx = False
                                If diams(2) = 0 Then diams(2) = 5
                                If diams(2) = 1 Then diams(2) = 4
                                If diams(2) = 2 Then diams(2) = 3
                                ' In dump mode the values are still checked and reported, but no
                                ' outline is built.
                                If make_error_dump = True Then proceed_gfx = False
                                If proceed_gfx = True Then
                                    xya_plot_array_count = 0
                                    UFU_sidea = 5
                                    chk_array("xya_redim", 30, -1, True)
                                    ' The radius and top height are converted to map units;
                                    ' UFU_clip_val is the radius, the horizontal limit of the
                                    ' outline on both sides.
                                    UFU_clip_val = diams(0) * map_units_factor
                                    diams(0) = diams(0) * map_units_factor  '2Dworld radius
                                    diams(1) = diams(1) * map_units_factor
                                    UFU_start_flag = False
                                    ' Samples 25 angles from 360 to 1080 in steps of 30. Each
                                    ' get_shad_len call leaves its point in pixel_x and pixel_y.
                                    For UFU_gp_intg = 360 To 1080 Step 30
                                        get_shad_len(diams(0), CShort(UFU_gp_intg), 20, CByte(diams(2)), diams(3))
                                        ' Once started, points are kept until one passes +radius.
                                        ' That last step is cut at the limit by linear
                                        ' interpolation, the outline is closed down to -top
                                        ' height, and the sampling stops.
                                        If UFU_start_flag = True Then
                                            If pixel_x > UFU_clip_val Then
                                                ' Interpolation example: previous point (2, 5), new
                                                ' point (6, 1), limit 4. The full gap is 4 and the
                                                ' kept part 2, a ratio of 0.5, so the vertical drop
                                                ' of 4 scaled by 0.5 gives an end point of (4, 3).
                                                UFU_x_bgap = pixel_x - xya_plot_array(1, xya_plot_array_count - 1)
                                                UFU_x_sgap = UFU_clip_val - xya_plot_array(1, xya_plot_array_count - 1)
                                                UFU_rat = UFU_x_sgap / UFU_x_bgap
                                                UFU_vgap = xya_plot_array(2, xya_plot_array_count - 1) - pixel_y
                                                UFU_new_gap = (UFU_vgap * UFU_rat)
                                                xya_plot_array(1, xya_plot_array_count) = UFU_clip_val
                                                xya_plot_array(2, xya_plot_array_count) = xya_plot_array(2, xya_plot_array_count - 1) - UFU_new_gap
                                                xya_plot_array_count += 1
                                                xya_plot_array(1, xya_plot_array_count) = UFU_clip_val
                                                ' The closing point drops to -top height at the
                                                ' limit, mirroring the opening points on the left
                                                ' side.
                                                xya_plot_array(2, xya_plot_array_count) = diams(1) * -1
                                                xya_plot_array_count += 1
                                                Exit For
                                            Else
                                                xya_plot_array(1, xya_plot_array_count) = pixel_x
                                                xya_plot_array(2, xya_plot_array_count) = pixel_y
                                                xya_plot_array_count += 1
                                            End If
                                        Else
                                            ' Before the start, points left of -radius are
                                            ' discarded. The first point inside opens the outline
                                            ' with (0, -height), (-radius, -height) and (-radius,
                                            ' its y). If no point passes -radius the outline stays
                                            ' empty and nothing is pushed.
                                            If pixel_x > UFU_clip_val * -1 Then
                                                xya_plot_array(1, xya_plot_array_count) = 0
                                                xya_plot_array(2, xya_plot_array_count) = diams(1) * -1
                                                xya_plot_array_count += 1
                                                xya_plot_array(1, xya_plot_array_count) = UFU_clip_val * -1
                                                xya_plot_array(2, xya_plot_array_count) = diams(1) * -1
                                                xya_plot_array_count += 1
                                                xya_plot_array(1, xya_plot_array_count) = UFU_clip_val * -1
                                                xya_plot_array(2, xya_plot_array_count) = pixel_y
                                                xya_plot_array_count += 1
                                                UFU_start_flag = True
                                            End If
                                        End If
                                    Next UFU_gp_intg
                                    ' With map rotation on and a non-zero angle,
                                    ' Form1.rotate_arrayy is called with that angle before the
                                    ' outline is copied.
                                    If mapsett_rot_flagg = True Then
                                        If mapsett_rot_angla <> 0 Then _
                                             Form1.rotate_arrayy(mapsett_rot_angla)
                                    End If
                                    If xya_plot_array_count <> 0 Then
                                        ' One type 66 entry per point. Diam slot 0 holds the start
                                        ' index in xy_drawstakk, slot 1 the outline point count
                                        ' and slot 2 the value 3, and the outline is copied in,
                                        ' shifted by the point's x and y.
                                        For UFU_kount = 0 To xyz_count - 1
                                            chk_array("drawstak", 5, 1, False)
                                            drawstak_function_index(drawstak_count) = UFU_counta3
                                            drawstak_layer(drawstak_count) = UFU_dis_layer
                                            drawstak_colour(drawstak_count) = UFU_dis_colour
                                            drawstak_type(drawstak_count) = 66 'flag for easy line srise to xy_draw stak
                                            drawstak_widx(drawstak_count) = unpack_mapsett_k_wid(UFU_counta3)
                                            load_hatch_gear(UFU_counta3, drawstak_count)
                                            drawstak_diam(0, drawstak_count) = xy_drawstak_count
                                            drawstak_diam(1, drawstak_count) = xya_plot_array_count
                                            drawstak_diam(2, drawstak_count) = 3
                                            drawstak_count = drawstak_count + 1
                                            For UFU_ako = 0 To xya_plot_array_count - 1
                                                chk_array("xy_drawstak", xya_plot_array_count, 1, False)
                                                xy_drawstakk(0, xy_drawstak_count) = xyz_array(0, UFU_kount) + xya_plot_array(1, UFU_ako)
                                                xy_drawstakk(1, xy_drawstak_count) = xyz_array(1, UFU_kount) + xya_plot_array(2, UFU_ako)
                                                xy_drawstak_count += 1
                                            Next UFU_ako
                                        Next UFU_kount
                                    End If
                                End If
                            End If

                            ' Codes 3 and 5 draw the row's points as one line, type 66 for 3 and
                            ' 67 for 5; one-point rows are skipped. The slots hold the start
                            ' index, the point count, the geometry kind and the first point's z.
                            If UFU_ki = 3 Or UFU_ki = 5 Then 'lfrmap
                                proceed_gfx = True
                                If make_error_dump = True Then proceed_gfx = False
                                If proceed_gfx = True Then
                                    If xyz_count > 1 Then
                                        chk_array("drawstak", 5, 1, False)
                                        drawstak_function_index(drawstak_count) = UFU_counta3
                                        drawstak_layer(drawstak_count) = UFU_dis_layer
                                        drawstak_colour(drawstak_count) = UFU_dis_colour
                                        drawstak_type(drawstak_count) = 66 'flag for easy line srise to xy_draw stak
                                        If UFU_ki = 5 Then drawstak_type(drawstak_count) = 67 'flag for easy line srise to xy_draw stak
                                        drawstak_widx(drawstak_count) = unpack_mapsett_k_wid(UFU_counta3)
                                        load_hatch_gear(UFU_counta3, drawstak_count)
                                        drawstak_diam(0, drawstak_count) = xy_drawstak_count
                                        drawstak_diam(1, drawstak_count) = xyz_count
                                        drawstak_diam(2, drawstak_count) = fields_svr_mtypa_NOT_UNPACK  'mtypa
                                        drawstak_diam(3, drawstak_count) = xyz_array(2, 0)  'first non function bind z
                                        drawstak_count = drawstak_count + 1
                                        For UFU_kount = 0 To xyz_count - 1
                                            chk_array("xy_drawstak", 5, 1, False)
                                            xy_drawstakk(0, xy_drawstak_count) = xyz_array(0, UFU_kount)
                                            xy_drawstakk(1, xy_drawstak_count) = xyz_array(1, UFU_kount)
                                            ' z is copied only when doing_3d_xy_drawstak is set.
                                            If doing_3d_xy_drawstak = True Then xy_drawstakk(2, xy_drawstak_count) = xyz_array(2, UFU_kount)
                                            xy_drawstak_count += 1
                                        Next UFU_kount

                                        ' Code 3 also places symbols: part 0 on the first point,
                                        ' part 1 on every middle point when there are more than
                                        ' two, and part 2 on the last point. An empty part places
                                        ' nothing.
                                        If UFU_ki = 3 Then
                                            If unpack_mapsett_k_diamak(0, UFU_counta3) <> "" Then
                                                UFU_kount = get_sim_index(unpack_mapsett_k_diamak(0, UFU_counta3))  'symbol name of bind point 1
                                                If UFU_kount < 0 Then
                                                    ' An unknown symbol name is reported with code 8 and
                                                    ' the name; the other bind points are still tried.
                                                    make_draw_error(0, make_error_dump, 7, 0, 8, UFU_counta3, unpack_mapsett_k_diamak(0, UFU_counta3))
                                                    proceed_gfx = False
                                                Else
                                                    doa_symb_entryy(row_index, UFU_kount, UFU_counta3, UFU_dis_layer, 0, make_error_dump)
                                                End If
                                            End If
                                            If xyz_count > 2 Then
                                                If unpack_mapsett_k_diamak(1, UFU_counta3) <> "" Then
                                                    UFU_axount = get_sim_index(unpack_mapsett_k_diamak(1, UFU_counta3))  'symbol name of other bind points
                                                    If UFU_axount < 0 Then
                                                        make_draw_error(0, make_error_dump, 7, 0, 8, UFU_counta3, unpack_mapsett_k_diamak(1, UFU_counta3))
                                                        proceed_gfx = False
                                                    Else
                                                        ' Middle points are indices 1 to count-2, so the
                                                        ' first and last points get only their own symbols.
                                                        For UFU_kount = 1 To xyz_count - 2
                                                            doa_symb_entryy(row_index, UFU_axount, UFU_counta3, UFU_dis_layer, UFU_kount, make_error_dump)
                                                        Next UFU_kount
                                                    End If
                                                End If
                                            End If
                                            If unpack_mapsett_k_diamak(2, UFU_counta3) <> "" Then
                                                UFU_kount = get_sim_index(unpack_mapsett_k_diamak(2, UFU_counta3))  'symbol name of bind point last
                                                If UFU_kount < 0 Then
                                                    make_draw_error(0, make_error_dump, 7, 0, 8, UFU_counta3, unpack_mapsett_k_diamak(2, UFU_counta3))
                                                    proceed_gfx = False
                                                Else
                                                    doa_symb_entryy(row_index, UFU_kount, UFU_counta3, UFU_dis_layer, xyz_count - 1, make_error_dump)
                                                End If
                                            End If
                                        End If
                                    End If
                                End If

                            End If

                            ' Code 18 draws an offset outline around the line or shape. The offset
                            ' in part 0 must be above 0 and at most 99, and is then converted to
                            ' map units.
                            If UFU_ki = 18 Then  'canopy offset
                                proceed_gfx = True
                                diams(0) = 0
                                If get_true_or_field_valuey(unpack_mapsett_k_diamak(0, UFU_counta3), 0) < 0 Then
                                    make_draw_error(get_true_or_field_value_return_typee, make_error_dump, 11, 14, -1, UFU_counta3, "")
                                    proceed_gfx = False
                                End If
                                If proceed_gfx = True Then
                                    If get_true_or_field_value_return_double <= 0 Then
                                        make_draw_error(get_true_or_field_value_return_typee, make_error_dump, 11, 14, 10, UFU_counta3, "")
                                        proceed_gfx = False
                                    End If
                                End If
                                diams(0) = get_true_or_field_value_return_double
                                ' Values above 99 are reported with the limit "99" as text.
                                If diams(0) > 99 Then
                                    make_draw_error(get_true_or_field_value_return_typee, make_error_dump, 11, 14, 12, UFU_counta3, "99")
                                    proceed_gfx = False
                                End If
                                diams(0) = diams(0) * map_units_factor

                                ' Needs at least two points. A closed kind 3 needs three and uses
                                ' the closed offset builder, kind 2 uses the open one, and other
                                ' kinds draw nothing.
                                If xyz_count <= 1 Then
                                    make_draw_error(get_true_or_field_value_return_typee, make_error_dump, 11, 14, 11, UFU_counta3, "")
                                    proceed_gfx = False
                                End If
                                If proceed_gfx = True Then
                                    ' The first point's z is kept and stored in diam slot 3 of the
                                    ' pushed entry.
                                    Dim CANZBAR As Double = xyz_array(2, 0)
                                    If fields_svr_mtypa_NOT_UNPACK = 3 Then
                                        If xyz_count < 3 Then
                                            proceed_gfx = False
                                        Else
                                            ' A negative return from the closed builder means
                                            ' failure.
                                            UFU_kount = MPOLY.loadup_new_CLOSED_canopy_offsets_MPOLY_version_OUTLINEe(diams(0))
                                            If UFU_kount < 0 Then proceed_gfx = False
                                        End If
                                    Else
                                        If fields_svr_mtypa_NOT_UNPACK = 2 Then
                                            If MPOLY.loadup_new_OPEN_canopy_offsets_OUTLINE(diams(0)) = False Then proceed_gfx = False
                                        Else
                                            'mesh
                                            proceed_gfx = False
                                        End If
                                    End If
                                    ' The builders leave the outline in xya_plot_array, and fewer
                                    ' than two points counts as failure. Any failure up to here,
                                    ' including failed builders, also records draw error code 11.
                                    If xya_plot_array_count <= 1 Then proceed_gfx = False
                                    If proceed_gfx = False Then make_draw_error(0, make_error_dump, 11, 0, 11, UFU_counta3, "")
                                    If make_error_dump = True Then proceed_gfx = False
                                    If proceed_gfx = True Then
                                        chk_array("drawstak", 5, 1, False)
                                        drawstak_function_index(drawstak_count) = UFU_counta3
                                        drawstak_layer(drawstak_count) = UFU_dis_layer
                                        drawstak_colour(drawstak_count) = UFU_dis_colour
                                        drawstak_type(drawstak_count) = 66 'flag for easy line srise to xy_draw stak
                                        drawstak_widx(drawstak_count) = unpack_mapsett_k_wid(UFU_counta3)
                                        load_hatch_gear(UFU_counta3, drawstak_count)
                                        drawstak_diam(0, drawstak_count) = xy_drawstak_count
                                        drawstak_diam(1, drawstak_count) = xya_plot_array_count
                                        drawstak_diam(2, drawstak_count) = 3
                                        drawstak_diam(3, drawstak_count) = CANZBAR  'tip added to canopy offset to lift flute heights on 3d mesh
                                        drawstak_count = drawstak_count + 1
                                        For UFU_kount = 0 To xya_plot_array_count - 1
                                            chk_array("xy_drawstak", 5, 1, False)
                                            xy_drawstakk(0, xy_drawstak_count) = xya_plot_array(1, UFU_kount)
                                            xy_drawstakk(1, xy_drawstak_count) = xya_plot_array(2, UFU_kount)
                                            xy_drawstak_count += 1
                                        Next UFU_kount
                                    End If
                                End If
                            End If

                            ' Codes 12 and 13 push one entry per point (type 73 for 12, 74 for 13)
                            ' with an angle from part 0 between -360 and 360 and a width from part
                            ' 1. The angle is resolved with a second argument of 1 instead of 0.
                            If UFU_ki = 13 Or UFU_ki = 12 Then  'polygon line = 12
                                proceed_gfx = True
                                If get_true_or_field_valuey(unpack_mapsett_k_diamak(0, UFU_counta3), 1) < 0 Then
                                    ' Return kinds -2 and -4 on the angle skip drawing without an
                                    ' error, as does a width of exactly 0.
                                    If get_true_or_field_value_return_typee = -2 Or get_true_or_field_value_return_typee = -4 Then
                                        proceed_gfx = False
                                    Else
                                        make_draw_error(get_true_or_field_value_return_typee, make_error_dump, 8, 12, -1, UFU_counta3, "")
                                        proceed_gfx = False
                                    End If
                                End If
                                If proceed_gfx = True Then
                                    If get_true_or_field_value_return_double < -360 Then
                                        make_draw_error(get_true_or_field_value_return_typee, make_error_dump, 8, 12, 9, UFU_counta3, "")
                                        proceed_gfx = False
                                    End If
                                    If get_true_or_field_value_return_double > 360 Then
                                        make_draw_error(get_true_or_field_value_return_typee, make_error_dump, 8, 12, 9, UFU_counta3, "")
                                        proceed_gfx = False
                                    End If
                                End If
                                diams(0) = get_true_or_field_value_return_double
                                If get_true_or_field_valuey(unpack_mapsett_k_diamak(1, UFU_counta3), 0) < 0 Then
                                    make_draw_error(get_true_or_field_value_return_typee, make_error_dump, 8, 11, -1, UFU_counta3, "") 'outer radius width
                                    proceed_gfx = False
                                End If
                                If proceed_gfx = True Then
                                    If get_true_or_field_value_return_double < 0 Then
                                        make_draw_error(get_true_or_field_value_return_typee, make_error_dump, 8, 11, 4, UFU_counta3, "")
                                        proceed_gfx = False
                                    Else
                                        If get_true_or_field_value_return_double = 0 Then proceed_gfx = False
                                    End If
                                End If
                                diams(1) = get_true_or_field_value_return_double
                                ' As everywhere in this section, dump mode stops after the checks.
                                If make_error_dump = True Then proceed_gfx = False
                                If proceed_gfx = True Then
                                    For UFU_kount = 0 To xyz_count - 1
                                        chk_array("drawstak", 5, 1, False)
                                        drawstak_function_index(drawstak_count) = UFU_counta3
                                        drawstak_layer(drawstak_count) = UFU_dis_layer
                                        drawstak_colour(drawstak_count) = UFU_dis_colour
                                        drawstak_type(drawstak_count) = 74
                                        If UFU_ki = 12 Then drawstak_type(drawstak_count) = 73
                                        drawstak_xyz_1(0, drawstak_count) = xyz_array(0, UFU_kount)
                                        drawstak_xyz_1(1, drawstak_count) = xyz_array(1, UFU_kount)
                                        drawstak_xyz_1(2, drawstak_count) = xyz_array(2, UFU_kount)
                                        drawstak_diam(0, drawstak_count) = diams(0)
                                        drawstak_diam(1, drawstak_count) = diams(1)
                                        drawstak_widx(drawstak_count) = unpack_mapsett_k_wid(UFU_counta3)
                                        drawstak_count = drawstak_count + 1
                                    Next UFU_kount
                                End If
                            End If

                            ' Code 14 pushes a type 75 entry per point with a radius above 0 (part
                            ' 0) and two angles between -360 and 360 (parts 1 and 2).
                            If UFU_ki = 14 Then  'annotation leader
                                proceed_gfx = True
                                diams(0) = 0
                                diams(1) = 0
                                diams(2) = 0
                                If get_true_or_field_valuey(unpack_mapsett_k_diamak(0, UFU_counta3), 0) < 0 Then
                                    make_draw_error(get_true_or_field_value_return_typee, make_error_dump, 9, 11, -1, UFU_counta3, "") '1_radius
                                    proceed_gfx = False
                                End If
                                If proceed_gfx = True Then
                                    If get_true_or_field_value_return_double <= 0 Then
                                        make_draw_error(get_true_or_field_value_return_typee, make_error_dump, 9, 11, 10, UFU_counta3, "") 'draw radius
                                        proceed_gfx = False
                                    End If
                                End If
                                diams(0) = get_true_or_field_value_return_double
                                If get_true_or_field_valuey(unpack_mapsett_k_diamak(1, UFU_counta3), 0) < 0 Then
                                    make_draw_error(get_true_or_field_value_return_typee, make_error_dump, 9, 12, -1, UFU_counta3, "")  ' angl
                                    proceed_gfx = False
                                End If
                                If proceed_gfx = True Then
                                    If get_true_or_field_value_return_double < -360 Then
                                        make_draw_error(get_true_or_field_value_return_typee, make_error_dump, 9, 12, 9, UFU_counta3, "")
                                        proceed_gfx = False
                                    End If
                                    If get_true_or_field_value_return_double > 360 Then
                                        make_draw_error(get_true_or_field_value_return_typee, make_error_dump, 9, 12, 9, UFU_counta3, "")
                                        proceed_gfx = False
                                    End If
                                End If
                                diams(1) = get_true_or_field_value_return_double
                                If get_true_or_field_valuey(unpack_mapsett_k_diamak(2, UFU_counta3), 0) < 0 Then
                                    make_draw_error(get_true_or_field_value_return_typee, make_error_dump, 9, 12, -1, UFU_counta3, "")
                                    proceed_gfx = False
                                End If
                                If proceed_gfx = True Then
                                    If get_true_or_field_value_return_double < -360 Then
                                        make_draw_error(get_true_or_field_value_return_typee, make_error_dump, 9, 12, 9, UFU_counta3, "")
                                        proceed_gfx = False
                                    End If
                                    If get_true_or_field_value_return_double > 360 Then
                                        make_draw_error(get_true_or_field_value_return_typee, make_error_dump, 9, 12, 9, UFU_counta3, "")
                                        proceed_gfx = False
                                    End If
                                End If
                                diams(2) = get_true_or_field_value_return_double
                                If make_error_dump = True Then proceed_gfx = False
                                If proceed_gfx = True Then
                                    For UFU_kount = 0 To xyz_count - 1
                                        chk_array("drawstak", 5, 1, False)
                                        drawstak_function_index(drawstak_count) = UFU_counta3
                                        drawstak_layer(drawstak_count) = UFU_dis_layer
                                        drawstak_colour(drawstak_count) = UFU_dis_colour
                                        drawstak_type(drawstak_count) = 75 '14
                                        drawstak_xyz_1(0, drawstak_count) = xyz_array(0, UFU_kount)
                                        drawstak_xyz_1(1, drawstak_count) = xyz_array(1, UFU_kount)
                                        drawstak_xyz_1(2, drawstak_count) = xyz_array(2, UFU_kount)
                                        drawstak_diam(0, drawstak_count) = diams(0)
                                        drawstak_diam(1, drawstak_count) = diams(1)
                                        drawstak_diam(2, drawstak_count) = diams(2)
                                        drawstak_widx(drawstak_count) = unpack_mapsett_k_wid(UFU_counta3)
                                        load_hatch_gear(UFU_counta3, drawstak_count)
                                        drawstak_count = drawstak_count + 1
                                    Next UFU_kount
                                End If
                            End If

                            ' Code 16 places the named symbol through doa_symb_entryy with point
                            ' index -1. An unknown name is reported but does not stop the other
                            ' entries.
                            If UFU_ki = 16 Then  'sym
                                UFU_sim_index = get_sim_index(unpack_mapsett_k_diamak(0, UFU_counta3))
                                If UFU_sim_index < 0 Then
                                    make_draw_error(0, make_error_dump, 7, 0, 8, UFU_counta3, unpack_mapsett_k_diamak(0, UFU_counta3))
                                Else
                                    doa_symb_entryy(row_index, UFU_sim_index, UFU_counta3, UFU_dis_layer, -1, make_error_dump)
                                    UFU_some_thing_plotted = True
                                End If
                            End If

                            ' Code 19: the size is read as a diameter from part 0, or as a radius
                            ' from part 1 and then doubled, so a part 1 of 0.5 gives a diameter of
                            ' 1. A value of 0 or less skips drawing, with an error unless the
                            ' return kind is 2.
                            If UFU_ki = 19 Then 'stem 19
                                proceed_gfx = True
                                diams(0) = 0 : diams(2) = 0
                                If unpack_mapsett_k_diamak(0, UFU_counta3) <> "" Then tp = unpack_mapsett_k_diamak(0, UFU_counta3) : UFU_genflag = True Else tp = unpack_mapsett_k_diamak(1, UFU_counta3) : UFU_genflag = False
                                If get_true_or_field_valuey(tp, 0) < 0 Then
                                    make_draw_error(get_true_or_field_value_return_typee, make_error_dump, 1, 1, -1, UFU_counta3, "") 'radius
                                    proceed_gfx = False
                                End If
                                If proceed_gfx = True Then
                                    If get_true_or_field_value_return_double <= 0 Then
                                        If get_true_or_field_value_return_typee <> 2 Then _
                                            make_draw_error(get_true_or_field_value_return_typee, make_error_dump, 1, 1, 10, UFU_counta3, "")
                                        proceed_gfx = False
                                    End If
                                End If
                                diams(0) = get_true_or_field_value_return_double
                                If UFU_genflag = False Then diams(0) = diams(0) * 2
                                If make_error_dump = True Then proceed_gfx = False

                                If proceed_gfx = True Then
                                    ' The sort arrays are filled from index 1, so
                                    ' sort_array_counter ends at the point count plus 1 and the
                                    ' test below needs at least one point.
                                    ReDim sort_array_Ssing(xyz_count + 2)
                                    ReDim sort_array_Msingg(3, 0)
                                    ReDim sort_array_Psing(3, 0)
                                    ReDim sort_array_byte(xyz_count + 2)
                                    ReDim sort_xy_array(1, xyz_count + 2)
                                    sort_array_counter = 1
                                    For UFU_kount = 0 To xyz_count - 1
                                        sort_xy_array(0, sort_array_counter) = xyz_array(0, UFU_kount)
                                        sort_xy_array(1, sort_array_counter) = xyz_array(1, UFU_kount)
                                        ' Each slot gets the radius in map units: a diameter of 1
                                        ' with map_units_factor 100 gives 50.
                                        sort_array_Ssing(sort_array_counter) = (diams(0) / 2) * map_units_factor
                                        sort_array_byte(sort_array_counter) = 1
                                        sort_array_counter = sort_array_counter + 1
                                    Next UFU_kount
                                    ' Only one drawing-stack slot is filled here and
                                    ' drawstak_count is not advanced; the slot index goes to
                                    ' Form1.do_global_circle_mergey together with the sort arrays.
                                    chk_array("drawstak", 5, 1, False)
                                    drawstak_function_index(drawstak_count) = UFU_counta3
                                    drawstak_widx(drawstak_count) = unpack_mapsett_k_wid(UFU_counta3)
                                    drawstak_on(drawstak_count) = unpack_mapsett_k_on(UFU_counta3)
                                    drawstak_layer(drawstak_count) = UFU_dis_layer
                                    drawstak_colour(drawstak_count) = UFU_dis_colour
                                    drawstak_type(drawstak_count) = 1
                                    load_hatch_gear(UFU_counta3, drawstak_count)
                                    If sort_array_counter >= 2 Then Form1.do_global_circle_mergey(15, -1, drawstak_count, True)
                                    UFU_some_thing_plotted = True
                                End If
                            End If


                            ' Code 1 draws one or more circles per point. The size setting (a
                            ' diameter in part 0 or a radius in part 1) may name a field, whose
                            ' value is then a comma list and whose fields_unitz value scales every
                            ' size.
                            If UFU_ki = 1 Then
                                diams(0) = 0 : diams(2) = 0
                                If unpack_mapsett_k_diamak(0, UFU_counta3) <> "" Then tp = unpack_mapsett_k_diamak(0, UFU_counta3) : UFU_genflag = True Else tp = unpack_mapsett_k_diamak(1, UFU_counta3) : UFU_genflag = False
                                UFU_multa = 1
                                UFU_ako = get_field_index_from_name(tp)
                                ' When the setting names a field, that field's value and unit
                                ' factor are used; otherwise the setting text itself is split and
                                ' the factor stays 1.
                                If UFU_ako >= 0 Then tp = fields_userdata(UFU_ako) : UFU_multa = fields_unitz(UFU_ako)
                                ' Blank parts of the list are dropped, so " 2, ,3" gives two
                                ' sizes.
                                valers_count = 0
                                unpack_list_stringss(tp, ",")
                                If unpack_listval_countt <> 0 Then
                                    ReDim valers(unpack_listval_countt)
                                    For UFU_ako = 0 To unpack_listval_countt - 1
                                        If Trim(unpack_listval(UFU_ako)) <> "" Then valers(valers_count) = Trim(unpack_listval(UFU_ako)) : valers_count = CShort(valers_count + 1)
                                    Next UFU_ako
                                End If
                                If valers_count <> 0 Then
                                    new_valers_count = 0
                                    ' Each size is checked as in code 19, scaled by UFU_multa and
                                    ' doubled if it was a radius. Only accepted sizes are kept,
                                    ' packed at the front of valers in their original order.
                                    For UFU_ako = 0 To valers_count - 1
                                        proceed_gfx = True
                                        If get_true_or_field_valuey(valers(UFU_ako), 0) < 0 Then
                                            make_draw_error(get_true_or_field_value_return_typee, make_error_dump, 1, 1, -1, UFU_counta3, "") 'radius
                                            proceed_gfx = False
                                        End If
                                        ' The factor is applied even when the read failed;
                                        ' proceed_gfx already keeps that value out.
                                        get_true_or_field_value_return_double = get_true_or_field_value_return_double * UFU_multa  'multid by unit units
                                        If proceed_gfx = True Then
                                            If get_true_or_field_value_return_double <= 0 Then
                                                If get_true_or_field_value_return_typee <> 2 Then _
                                                    make_draw_error(get_true_or_field_value_return_typee, make_error_dump, 1, 1, 10, UFU_counta3, "")
                                                proceed_gfx = False
                                            End If
                                        End If
                                        diams(0) = get_true_or_field_value_return_double
                                        ' So a radius list "1,2" becomes diameters 2 and 4.
                                        If UFU_genflag = False Then diams(0) = diams(0) * 2

                                        If proceed_gfx = True Then
                                            ' Each accepted size is stored back, in order, at the
                                            ' next kept index as a diameter.
                                            valers(new_valers_count) = (diams(0))
                                            new_valers_count = CShort(new_valers_count + 1)
                                        End If
                                    Next UFU_ako
                                    ' The display type comes from part 2, and an empty part means
                                    ' 3. An explicit 0 with more than one size draws nothing.
                                    UFU_disp_type = CShort(Val(unpack_mapsett_k_diamak(2, UFU_counta3)))
                                    If UFU_disp_type = 0 And unpack_mapsett_k_diamak(2, UFU_counta3) = "" Then UFU_disp_type = 3 'default
                                    If UFU_disp_type = 0 And new_valers_count > 1 Then
                                        new_valers_count = 0
                                    End If
                                    If new_valers_count <> 0 Then
                                        ' A single size is drawn centred on the point.
                                        If new_valers_count = 1 Then
                                            valers_xy(0, 0) = CDbl(valers(0))
                                            valers_xy(1, 0) = 0
                                            valers_xy(2, 0) = 0
                                            valers_xy_count = 1
                                        Else
                                            valers_xy_count = 0
                                            ReDim valers_xy(3, new_valers_count)
                                            tp = ""
                                            ' Selection sort into valers_xy, largest first. Slot 0
                                            ' holds the diameter, slot 3 the radius in map units
                                            ' and slots 1 and 2 the offset from the point.
                                            Do
                                                UFU_lowest_index = -1 : UFU_lowest = 0
                                                For UFU_ako = 0 To new_valers_count - 1
                                                    ' Each picked entry is blanked so it is not picked
                                                    ' again; the loop ends when no entry above 0
                                                    ' remains.
                                                    If Val(valers(UFU_ako)) > UFU_lowest Then UFU_lowest = CSng(Val(valers(UFU_ako))) : UFU_lowest_index = CShort(UFU_ako)
                                                Next UFU_ako
                                                If UFU_lowest_index < 0 Then Exit Do  'end of the lot
                                                valers(UFU_lowest_index) = ""
                                                tp = tp & UFU_lowest & nl
                                                valers_xy(0, valers_xy_count) = UFU_lowest
                                                valers_xy(3, valers_xy_count) = (UFU_lowest / 2) * map_units_factor '  radius
                                                valers_xy(1, valers_xy_count) = 0
                                                valers_xy(2, valers_xy_count) = 0
                                                valers_xy_count = CShort(valers_xy_count + 1)
                                            Loop
                                            ' Display type 1 keeps only the largest circle.
                                            If UFU_disp_type = 1 Then valers_xy_count = 1 'trap only 1 circle
                                            ' Types 3 and 4 place the second circle touching the
                                            ' first along x, at the sum of their radii. From the
                                            ' third circle on, calc_cluster_poz is called with the
                                            ' circle index.
                                            If UFU_disp_type = 3 Or UFU_disp_type = 4 Then
                                                valers_xy(1, 0) = 0
                                                valers_xy(1, 1) = valers_xy(3, 1) + valers_xy(3, 0)
                                                If valers_xy_count > 2 Then
                                                    For UFU_ako = 0 To valers_xy_count - 3
                                                        calc_cluster_poz(clusty(0, UFU_ako), clusty(1, UFU_ako), UFU_ako + 2)
                                                        ' The Exit For caps the calls at twelve, after the
                                                        ' call for index 11.
                                                        If UFU_ako >= 11 Then Exit For
                                                    Next UFU_ako

                                                End If
                                                ' Type 3 also centres the group: the bounding box of
                                                ' all circles is found and every offset is shifted
                                                ' so the box centre sits on the point. For radii 2
                                                ' at 0 and 1 at 3 the box spans -2 to 4 in x, so
                                                ' both circles move left by 1.
                                                If UFU_disp_type = 3 Then  'down
                                                    For UFU_ako = 0 To valers_xy_count - 1
                                                        If UFU_ako = 0 Then
                                                            xx1 = (valers_xy(1, UFU_ako) - valers_xy(3, UFU_ako))
                                                            yy1 = (valers_xy(2, UFU_ako) - valers_xy(3, UFU_ako))
                                                            xx2 = (valers_xy(1, UFU_ako) + valers_xy(3, UFU_ako))
                                                            yy2 = (valers_xy(2, UFU_ako) + valers_xy(3, UFU_ako))
                                                        Else
                                                            If (valers_xy(1, UFU_ako) - valers_xy(3, UFU_ako)) < xx1 Then xx1 = (valers_xy(1, UFU_ako) - valers_xy(3, UFU_ako))
                                                            If (valers_xy(1, UFU_ako) + valers_xy(3, UFU_ako)) > xx2 Then xx2 = (valers_xy(1, UFU_ako) + valers_xy(3, UFU_ako))
                                                            If (valers_xy(2, UFU_ako) - valers_xy(3, UFU_ako)) < yy1 Then yy1 = (valers_xy(2, UFU_ako) - valers_xy(3, UFU_ako))
                                                            If (valers_xy(2, UFU_ako) + valers_xy(3, UFU_ako)) > yy2 Then yy2 = (valers_xy(2, UFU_ako) + valers_xy(3, UFU_ako))
                                                        End If

                                                    Next UFU_ako

                                                    ' Turns the box into its centre, so xx2 and yy2 end
                                                    ' as the midpoints.
                                                    xx2 = xx2 - xx1
                                                    yy2 = yy2 - yy1
                                                    xx2 = xx2 / 2
                                                    yy2 = yy2 / 2
                                                    xx2 = xx1 + xx2
                                                    yy2 = yy1 + yy2
                                                    For UFU_ako = 0 To valers_xy_count - 1
                                                        valers_xy(1, UFU_ako) = valers_xy(1, UFU_ako) - xx2
                                                        valers_xy(2, UFU_ako) = valers_xy(2, UFU_ako) - yy2
                                                    Next UFU_ako

                                                End If
                                            End If
                                        End If
                                        ' Dump calls only record errors. Otherwise each circle is
                                        ' pushed for each point as type 1, with its diameter and
                                        ' its offset added to the point.
                                        If make_error_dump = False Then
                                            If valers_xy_count <> 0 Then
                                                For UFU_ako = 0 To valers_xy_count - 1
                                                    For UFU_kount = 0 To xyz_count - 1
                                                        chk_array("drawstak", 5, 1, False)
                                                        drawstak_function_index(drawstak_count) = UFU_counta3
                                                        drawstak_widx(drawstak_count) = ""
                                                        drawstak_on(drawstak_count) = unpack_mapsett_k_on(UFU_counta3)
                                                        drawstak_layer(drawstak_count) = UFU_dis_layer
                                                        drawstak_colour(drawstak_count) = UFU_dis_colour
                                                        drawstak_type(drawstak_count) = 1
                                                        drawstak_xyz_1(0, drawstak_count) = xyz_array(0, UFU_kount) + valers_xy(1, UFU_ako)
                                                        drawstak_xyz_1(1, drawstak_count) = xyz_array(1, UFU_kount) + valers_xy(2, UFU_ako)
                                                        drawstak_xyz_1(2, drawstak_count) = xyz_array(2, UFU_kount)
                                                        drawstak_diam(0, drawstak_count) = valers_xy(0, UFU_ako)
                                                        drawstak_diam(2, drawstak_count) = 0
                                                        load_hatch_gear(UFU_counta3, drawstak_count)
                                                        drawstak_count += 1
                                                        UFU_some_thing_plotted = True
                                                    Next UFU_kount
                                                Next UFU_ako
                                            End If
                                        End If
                                    End If
                                End If
                            End If

                            ' Codes 9, 22, 23 and 24 push one entry per point, with a size read as
                            ' in code 19. The sub-code passed to make_draw_error tells them apart:
                            ' 4, 13, 12 and 14.
                            If UFU_ki = 9 Or UFU_ki = 23 Or UFU_ki = 22 Or UFU_ki = 24 Then  'centre circle or cicle 5points 'or star
                                UFU_draw_error_subcode = 1
                                If UFU_ki = 9 Then UFU_draw_error_subcode = 4
                                If UFU_ki = 23 Then UFU_draw_error_subcode = 12
                                If UFU_ki = 22 Then UFU_draw_error_subcode = 13
                                If UFU_ki = 24 Then UFU_draw_error_subcode = 14
                                'circle(s)
                                proceed_gfx = True
                                diams(0) = 0 : diams(2) = 0
                                ' A non-empty part 0 is read as a diameter; otherwise part 1 is
                                ' read as a radius and doubled below.
                                If unpack_mapsett_k_diamak(0, UFU_counta3) <> "" Then tp = unpack_mapsett_k_diamak(0, UFU_counta3) : UFU_genflag = True Else tp = unpack_mapsett_k_diamak(1, UFU_counta3) : UFU_genflag = False
                                If get_true_or_field_valuey(tp, 0) < 0 Then
                                    make_draw_error(get_true_or_field_value_return_typee, make_error_dump, UFU_draw_error_subcode, 1, -1, UFU_counta3, "") 'radius
                                    proceed_gfx = False
                                End If
                                If proceed_gfx = True Then
                                    If get_true_or_field_value_return_double <= 0 Then
                                        If get_true_or_field_value_return_typee <> 2 Then _
                                            make_draw_error(get_true_or_field_value_return_typee, make_error_dump, UFU_draw_error_subcode, 1, 10, UFU_counta3, "")
                                        proceed_gfx = False
                                    End If
                                End If
                                diams(0) = get_true_or_field_value_return_double
                                If UFU_genflag = False Then diams(0) = diams(0) * 2
                                ' Codes 9, 23 and 24 also need a plain number (return kind 0) from
                                ' part 2: 23 between 1 and 200, 24 above 0 and 9 between 36 and
                                ' 360. The accepted number goes to diam slot 2.
                                If UFU_ki = 23 Or UFU_ki = 9 Or UFU_ki = 24 Then
                                    get_true_or_field_valuey(unpack_mapsett_k_diamak(2, UFU_counta3), 0)
                                    If UFU_ki = 23 Then
                                        If get_true_or_field_value_return_typee <> 0 Then
                                            make_draw_error(get_true_or_field_value_return_typee, make_error_dump, 12, 15, 5, UFU_counta3, "")
                                            proceed_gfx = False
                                        Else
                                            If get_true_or_field_value_return_double < 1 Or get_true_or_field_value_return_double > 200 Then
                                                make_draw_error(get_true_or_field_value_return_typee, make_error_dump, 12, 15, 12, UFU_counta3, "200")
                                                proceed_gfx = False
                                            End If
                                        End If
                                    End If
                                    If UFU_ki = 24 Then
                                        If get_true_or_field_value_return_typee <> 0 Then
                                            make_draw_error(get_true_or_field_value_return_typee, make_error_dump, 12, 15, 5, UFU_counta3, "")
                                            proceed_gfx = False
                                        Else
                                            If get_true_or_field_value_return_double <= 0 Then
                                                make_draw_error(get_true_or_field_value_return_typee, make_error_dump, 14, 16, 10, UFU_counta3, CStr(get_true_or_field_value_return_double))
                                                proceed_gfx = False
                                            End If
                                        End If
                                    End If
                                    If UFU_ki = 9 Then
                                        If get_true_or_field_value_return_typee <> 0 Then
                                            make_draw_error(get_true_or_field_value_return_typee, make_error_dump, 4, 3, 5, UFU_counta3, "")
                                            proceed_gfx = False
                                        Else
                                            If get_true_or_field_value_return_double < 36 Or get_true_or_field_value_return_double > 360 Then  'pecentage or count
                                                make_draw_error(get_true_or_field_value_return_typee, make_error_dump, 4, 3, 5, UFU_counta3, "")
                                                proceed_gfx = False
                                            End If
                                        End If
                                    End If
                                    If proceed_gfx = True Then diams(2) = get_true_or_field_value_return_double
                                End If
                                If make_error_dump = True Then proceed_gfx = False
                                If proceed_gfx = True Then
                                    For UFU_kount = 0 To xyz_count - 1
                                        chk_array("drawstak", 5, 1, False)
                                        drawstak_function_index(drawstak_count) = UFU_counta3
                                        drawstak_widx(drawstak_count) = unpack_mapsett_k_wid(UFU_counta3)
                                        drawstak_on(drawstak_count) = unpack_mapsett_k_on(UFU_counta3)
                                        drawstak_layer(drawstak_count) = UFU_dis_layer
                                        drawstak_colour(drawstak_count) = UFU_dis_colour
                                        ' Entry type 1 is replaced by 18 for code 9, 222 for 22,
                                        ' 223 for 23 and 224 for 24; codes 23 and 24 also clear
                                        ' the width.
                                        drawstak_type(drawstak_count) = 1
                                        If UFU_ki = 1 Then drawstak_widx(drawstak_count) = ""
                                        If UFU_ki = 9 Then drawstak_type(drawstak_count) = 18
                                        If UFU_ki = 22 Then drawstak_type(drawstak_count) = 222
                                        If UFU_ki = 23 Then drawstak_type(drawstak_count) = 223 : drawstak_widx(drawstak_count) = ""
                                        If UFU_ki = 24 Then drawstak_type(drawstak_count) = 224 : drawstak_widx(drawstak_count) = ""
                                        drawstak_xyz_1(0, drawstak_count) = xyz_array(0, UFU_kount)
                                        drawstak_xyz_1(1, drawstak_count) = xyz_array(1, UFU_kount)
                                        drawstak_xyz_1(2, drawstak_count) = xyz_array(2, UFU_kount)
                                        drawstak_diam(0, drawstak_count) = diams(0)
                                        drawstak_diam(2, drawstak_count) = diams(2)
                                        load_hatch_gear(UFU_counta3, drawstak_count)
                                        drawstak_count = drawstak_count + 1
                                        UFU_some_thing_plotted = True
                                    Next UFU_kount
                                End If
                            End If

                            ' Code 40 reads five values: the size (as in code 19), parts 2 and 3
                            ' (both above 0.1), the arrow position from part 4 (0 to 3, anything
                            ' else becomes 0) and part 5 as resolved.
                            If UFU_ki = 40 Then 'arrowcircle 40
                                'ang1, ang2, diam, arrowdiam
                                proceed_gfx = True
                                diams(0) = 0 : diams(1) = 0 : diams(2) = 0 : diams(3) = 0 : diams(4) = 0
                                If unpack_mapsett_k_diamak(0, UFU_counta3) <> "" Then tp = unpack_mapsett_k_diamak(0, UFU_counta3) : UFU_genflag = True Else tp = unpack_mapsett_k_diamak(1, UFU_counta3) : UFU_genflag = False
                                If get_true_or_field_valuey(tp, 0) < 0 Then
                                    make_draw_error(get_true_or_field_value_return_typee, make_error_dump, 16, 1, -1, UFU_counta3, "") 'radius
                                    proceed_gfx = False
                                End If
                                If proceed_gfx = True Then
                                    If get_true_or_field_value_return_double <= 0 Then
                                        If get_true_or_field_value_return_typee <> 2 Then _
                                            make_draw_error(get_true_or_field_value_return_typee, make_error_dump, 16, 1, 10, UFU_counta3, "")
                                        proceed_gfx = False
                                    End If
                                End If
                                diams(0) = get_true_or_field_value_return_double
                                If UFU_genflag = False Then diams(0) = diams(0) * 2
                                'arrowangl
                                If get_true_or_field_valuey(unpack_mapsett_k_diamak(2, UFU_counta3), 0) < 0 Then
                                    make_draw_error(get_true_or_field_value_return_typee, make_error_dump, 16, 10, -1, UFU_counta3, "")
                                    proceed_gfx = False
                                End If
                                If proceed_gfx = True Then
                                    If get_true_or_field_value_return_double <= 0.1 Then
                                        make_draw_error(get_true_or_field_value_return_typee, make_error_dump, 16, 10, 5, UFU_counta3, "") ' < 0.1
                                        proceed_gfx = False
                                    End If
                                End If
                                diams(1) = get_true_or_field_value_return_double
                                If get_true_or_field_valuey(unpack_mapsett_k_diamak(3, UFU_counta3), 0) < 0 Then
                                    make_draw_error(get_true_or_field_value_return_typee, make_error_dump, 16, 3, -1, UFU_counta3, "")
                                    proceed_gfx = False
                                End If
                                If proceed_gfx = True Then
                                    If get_true_or_field_value_return_double <= 0.1 Then
                                        make_draw_error(get_true_or_field_value_return_typee, make_error_dump, 16, 3, 5, UFU_counta3, "") ' < 0.1
                                        proceed_gfx = False
                                    End If
                                End If
                                diams(2) = get_true_or_field_value_return_double
                                diams(3) = Val(unpack_mapsett_k_diamak(4, UFU_counta3)) '4 = max height 1 = above, 2 = below, 3 = 1 and 2

                                If diams(3) < 0 Or diams(3) > 3 Then diams(3) = 0
                                If get_true_or_field_valuey(unpack_mapsett_k_diamak(5, UFU_counta3), 0) < 0 Then
                                    make_draw_error(get_true_or_field_value_return_typee, make_error_dump, 16, 14, -1, UFU_counta3, "")
                                    proceed_gfx = False
                                End If
                                diams(4) = get_true_or_field_value_return_double

                                If make_error_dump = True Then proceed_gfx = False
                                If proceed_gfx = True Then
                                    For UFU_kount = 0 To xyz_count - 1
                                        chk_array("drawstak", 5, 1, False)
                                        drawstak_function_index(drawstak_count) = UFU_counta3
                                        drawstak_widx(drawstak_count) = unpack_mapsett_k_wid(UFU_counta3)
                                        drawstak_on(drawstak_count) = unpack_mapsett_k_on(UFU_counta3)
                                        drawstak_layer(drawstak_count) = UFU_dis_layer
                                        drawstak_colour(drawstak_count) = UFU_dis_colour
                                        drawstak_type(drawstak_count) = 40
                                        drawstak_widx(drawstak_count) = ""
                                        drawstak_xyz_1(0, drawstak_count) = xyz_array(0, UFU_kount)
                                        drawstak_xyz_1(1, drawstak_count) = xyz_array(1, UFU_kount)
                                        drawstak_xyz_1(2, drawstak_count) = xyz_array(2, UFU_kount)

                                        drawstak_diam(0, drawstak_count) = diams(0)

                                        drawstak_diam(1, drawstak_count) = diams(1)
                                        drawstak_diam(2, drawstak_count) = diams(2)
                                        drawstak_diam(3, drawstak_count) = diams(3) 'position of arrows
                                        drawstak_diam(4, drawstak_count) = diams(4)

                                        drawstak_count = drawstak_count + 1
                                        UFU_some_thing_plotted = True
                                    Next UFU_kount
                                End If
                            End If

                            ' Code 25 runs only when RPA_mod_Onn is set. For each point
                            ' Form1.make_rpa builds an outline in xya_plot_array from the point
                            ' and the radius; a negative return, or no RPA data, falls back to a
                            ' plain circle.
                            If UFU_ki = 25 And RPA_mod_Onn Then  'rpa encoder 25
                                proceed_gfx = True
                                diams(0) = 0 : diams(2) = 0
                                If unpack_mapsett_k_diamak(0, UFU_counta3) <> "" Then tp = unpack_mapsett_k_diamak(0, UFU_counta3) : UFU_genflag = True Else tp = unpack_mapsett_k_diamak(1, UFU_counta3) : UFU_genflag = False
                                If get_true_or_field_valuey(tp, 0) < 0 Then
                                    make_draw_error(get_true_or_field_value_return_typee, make_error_dump, 15, 1, -1, UFU_counta3, "")  'radius
                                    proceed_gfx = False
                                End If
                                If proceed_gfx = True Then
                                    If get_true_or_field_value_return_double <= 0 Then
                                        If get_true_or_field_value_return_typee <> 2 Then _
                                            make_draw_error(get_true_or_field_value_return_typee, make_error_dump, 15, 1, 10, UFU_counta3, "")
                                        proceed_gfx = False
                                    End If
                                End If
                                diams(0) = get_true_or_field_value_return_double
                                If UFU_genflag = False Then diams(0) = diams(0) * 2

                                UFU_disp_type = CShort(Val(unpack_mapsett_k_diamak(2, UFU_counta3)))
                                If make_error_dump = True Then proceed_gfx = False
                                If proceed_gfx = True Then
                                    UFU_do_just_circle = False
                                    For UFU_kount = 0 To xyz_count - 1
                                        UFU_do_just_circle = False
                                        ' Display type 0 draws the plain circle even when the
                                        ' outline succeeds; type 2 never draws the fallback
                                        ' circle.
                                        If UFU_disp_type = 0 Then UFU_do_just_circle = True
                                        If Mrpa_count > 0 Then
                                            ' The radius passed is half the diameter times
                                            ' map_units_factor.
                                            UFU_ret = Form1.make_rpa(xyz_array(0, UFU_kount), xyz_array(1, UFU_kount), (diams(0) / 2) * map_units_factor)
                                            If UFU_ret >= 0 Then
                                                chk_array("drawstak", 5, 1, False)
                                                drawstak_xyz_1(0, drawstak_count) = xyz_array(0, UFU_kount)
                                                drawstak_xyz_1(1, drawstak_count) = xyz_array(1, UFU_kount)
                                                drawstak_function_index(drawstak_count) = UFU_counta3
                                                drawstak_layer(drawstak_count) = UFU_dis_layer
                                                drawstak_colour(drawstak_count) = UFU_dis_colour
                                                drawstak_type(drawstak_count) = 66 'flag for easy line srise to xy_draw stak
                                                drawstak_widx(drawstak_count) = unpack_mapsett_k_wid(UFU_counta3)
                                                load_hatch_gear(UFU_counta3, drawstak_count)
                                                ' The slots hold the start index in xy_drawstakk and
                                                ' the outline point count, as for code 17.
                                                drawstak_diam(0, drawstak_count) = xy_drawstak_count
                                                drawstak_diam(1, drawstak_count) = xya_plot_array_count
                                                drawstak_diam(2, drawstak_count) = 3
                                                drawstak_count = drawstak_count + 1
                                                For UFU_ret = 0 To xya_plot_array_count - 1
                                                    chk_array("xy_drawstak", 5, 1, False)
                                                    xy_drawstakk(0, xy_drawstak_count) = xya_plot_array(1, UFU_ret)
                                                    xy_drawstakk(1, xy_drawstak_count) = xya_plot_array(2, UFU_ret)
                                                    xy_drawstak_count += 1 'this is the main stack element counter
                                                Next UFU_ret
                                            Else
                                                UFU_do_just_circle = True
                                            End If
                                        Else
                                            UFU_do_just_circle = True
                                        End If
                                        If UFU_do_just_circle = True Then
                                            If UFU_disp_type <> 2 Then  'not just end circles
                                                chk_array("drawstak", 5, 1, False)
                                                drawstak_function_index(drawstak_count) = UFU_counta3
                                                drawstak_widx(drawstak_count) = ""
                                                drawstak_on(drawstak_count) = unpack_mapsett_k_on(UFU_counta3)
                                                drawstak_layer(drawstak_count) = UFU_dis_layer
                                                drawstak_colour(drawstak_count) = UFU_dis_colour
                                                drawstak_type(drawstak_count) = 1
                                                drawstak_xyz_1(0, drawstak_count) = xyz_array(0, UFU_kount)
                                                drawstak_xyz_1(1, drawstak_count) = xyz_array(1, UFU_kount)
                                                drawstak_xyz_1(2, drawstak_count) = xyz_array(2, UFU_kount)
                                                drawstak_diam(0, drawstak_count) = diams(0)
                                                drawstak_diam(2, drawstak_count) = 0
                                                load_hatch_gear(UFU_counta3, drawstak_count)
                                                drawstak_count += 1
                                                UFU_some_thing_plotted = True
                                            End If
                                        End If
                                    Next UFU_kount
                                End If
                            End If

                            ' Code 10 draws text. Parts 0 and 1 are x and y offsets converted to
                            ' map units and part 2 is the text height; any value that cannot be
                            ' resolved stops it.
                            If UFU_ki = 10 Then 'text 25
                                proceed_gfx = True
                                If get_true_or_field_valuey(unpack_mapsett_k_diamak(0, UFU_counta3), 0) < 0 Then
                                    make_draw_error(get_true_or_field_value_return_typee, make_error_dump, 17, 0, -1, UFU_counta3, "text x offset")
                                    proceed_gfx = False
                                End If
                                diams(0) = get_true_or_field_value_return_double

                                If get_true_or_field_valuey(unpack_mapsett_k_diamak(1, UFU_counta3), 0) < 0 Then
                                    make_draw_error(get_true_or_field_value_return_typee, make_error_dump, 17, 0, -1, UFU_counta3, "text y offset")
                                    proceed_gfx = False
                                End If
                                diams(1) = get_true_or_field_value_return_double

                                If get_true_or_field_valuey(unpack_mapsett_k_diamak(2, UFU_counta3), 0) < 0 Then
                                    make_draw_error(get_true_or_field_value_return_typee, make_error_dump, 17, 0, -1, UFU_counta3, "text hgt")
                                    proceed_gfx = False
                                End If
                                diams(2) = get_true_or_field_value_return_double
                                If make_error_dump = True Then proceed_gfx = False
                                If proceed_gfx = True Then
                                    diams(0) = diams(0) * map_units_factor  'relative x yoffset
                                    diams(1) = diams(1) * map_units_factor

                                    ' Placement goes in diams(3), and -1 puts the text at every
                                    ' point. For lines (kind 2 or 3) drawn through the line
                                    ' target, part 4 chooses the placement, and for kind 1 drawn
                                    ' through the object target, part 5 does.
                                    diams(3) = -1 '3 = point text  0 offset from point    1 = point any line  2 = point last line
                                    If fields_svr_mtypa_NOT_UNPACK = 2 Or fields_svr_mtypa_NOT_UNPACK = 3 Then
                                        If UFU_doing_mline = True Then
                                            diams(3) = 2
                                            tp = unpack_mapsett_k_diamak(4, UFU_counta3)
                                            If tp <> "" Then diams(3) = Val(tp)
                                            If diams(3) = 2 Then diams(3) = -1 'instead of last line = local loop 0
                                            If diams(3) = 0 Then proceed_gfx = False 'point for did not make the grade
                                        End If
                                    Else
                                        If fields_svr_mtypa_NOT_UNPACK = 1 Then
                                            If UFU_doing_mobjj = True Then
                                                diams(3) = 2
                                                tp = unpack_mapsett_k_diamak(5, UFU_counta3)
                                                If tp <> "" Then diams(3) = Val(tp)
                                                If diams(3) = 2 Then diams(3) = -1 'instead of last line = local loop 0
                                                If diams(3) = 0 Then proceed_gfx = False 'point for did not make the grade
                                            End If
                                        End If
                                    End If
                                    ' The text is built from trans_text on part 3, with one line
                                    ' per rule_commandd entry joined by nl.
                                    trans_text(unpack_mapsett_k_diamak(3, UFU_counta3))
                                    UFU_txt = "" 'this is text to draw"
                                    ' With no rules the text starts empty, and only the label
                                    ' fields below can supply it.
                                    If rule_count <> 0 Then
                                        For UFU_kxi = 0 To rule_count - 1
                                            If UFU_kxi <> 0 Then UFU_txt = UFU_txt & nl
                                            UFU_txt = UFU_txt & rule_commandd(UFU_kxi)
                                        Next UFU_kxi
                                    End If
                                    ' If the first label field is set, its value replaces the
                                    ' built text, with date fields (type 300) formatted by
                                    ' get_date_display_text. A name that no longer matches a field
                                    ' clears the setting for later rows.
                                    If mapsett_user_temp_lab_1 = True Then
                                        UFU_gp_intg = get_field_index_from_name(mapsett_user_temp_lab_1_fieldname)
                                        If UFU_gp_intg >= 0 Then
                                            UFU_txt = fields_userdata(UFU_gp_intg)
                                            If fields_typk(UFU_gp_intg) = 300 Then
                                                UFU_txt = get_date_display_text(UFU_txt, UFU_gp_intg)
                                            End If
                                        Else
                                            mapsett_user_temp_lab_1 = False
                                        End If
                                    End If
                                    ' The second label is appended on a new line; if the first
                                    ' label is not in use, it replaces the built text instead.
                                    If mapsett_user_temp_lab_22 = True Then
                                        UFU_gp_intg = get_field_index_from_name(mapsett_user_temp_lab_22_fieldname)
                                        If UFU_gp_intg >= 0 Then
                                            If mapsett_user_temp_lab_1 = False Then UFU_txt = ""
                                            tp = fields_userdata(UFU_gp_intg)
                                            If fields_typk(UFU_gp_intg) = 300 Then
                                                tp = get_date_display_text(tp, UFU_gp_intg)
                                            End If
                                            ' A newline is added only when both parts are
                                            ' non-empty.
                                            If tp <> "" And UFU_txt <> "" Then UFU_txt = UFU_txt & nl
                                            UFU_txt = UFU_txt & tp
                                        Else
                                            'name has vanished !
                                            mapsett_user_temp_lab_22 = False
                                        End If
                                    End If
                                    If UFU_txt <> "" Then

                                        ' Placement 3 works out one anchor for the whole row and
                                        ' then draws only once.
                                        If diams(3) = 3 Then
                                            ' Closed shapes: the centre of the bounding box, moved
                                            ' left by half the estimated text width and up by half
                                            ' the estimated height. With height 2, count_CRr
                                            ' returning 1 and a longest line of 10, the shifts are
                                            ' 2 * 0.45 * 10 / 2 = 4.5 and 2 * 2 * 0.5 = 2, both
                                            ' times map_units_factor.
                                            If fields_svr_mtypa_NOT_UNPACK = 3 Then
                                                For UFU_kount = 0 To xyz_count - 1
                                                    If UFU_kount = 0 Then
                                                        xx1 = xyz_array(0, UFU_kount) : yy1 = xyz_array(1, UFU_kount)
                                                        xx2 = xx1 : yy2 = yy1
                                                    Else
                                                        If xyz_array(0, UFU_kount) < xx1 Then xx1 = xyz_array(0, UFU_kount)
                                                        If xyz_array(0, UFU_kount) > xx2 Then xx2 = xyz_array(0, UFU_kount)
                                                        If xyz_array(1, UFU_kount) < yy1 Then yy1 = xyz_array(1, UFU_kount)
                                                        If xyz_array(1, UFU_kount) > yy2 Then yy2 = xyz_array(1, UFU_kount)
                                                    End If
                                                Next UFU_kount
                                                xx2 = xx2 - xx1
                                                yy2 = yy2 - yy1
                                                xx1 = xx1 + (xx2 / 2)
                                                yy1 = yy1 + (yy2 / 2)
                                                yy2 = (diams(2) * (count_CRr(UFU_txt) + 1) * 0.5)
                                                xx2 = (diams(2) * 0.45)
                                                xx2 = xx2 * get_max_mult_text_lengthh(UFU_txt) / 2
                                                xx1 = xx1 - (xx2 * map_units_factor)
                                                yy1 = yy1 + (yy2 * map_units_factor)
                                            Else
                                                ' Lines: the anchor is the point halfway along the
                                                ' path, found by walking the segments until the
                                                ' running length passes half the total and then
                                                ' interpolating. Segments of 4 and 6 (total 10) put
                                                ' it 1/6 of the way along the second segment.
                                                zz2 = 0
                                                For UFU_kount = 0 To xyz_count - 2
                                                    zz2 = zz2 + get_distance_Doublee(xyz_array(0, UFU_kount), xyz_array(1, UFU_kount), xyz_array(0, UFU_kount + 1), xyz_array(1, UFU_kount + 1))
                                                Next UFU_kount
                                                xx1 = xyz_array(0, UFU_kount) : yy1 = xyz_array(1, UFU_kount)
                                                proceed_gfx = False 'found it on last pass ?'
                                                zz1 = 0
                                                For UFU_kount = 0 To xyz_count - 2
                                                    yy1 = get_distance_Doublee(xyz_array(0, UFU_kount), xyz_array(1, UFU_kount), xyz_array(0, UFU_kount + 1), xyz_array(1, UFU_kount + 1))
                                                    zz1 = zz1 + yy1
                                                    If zz1 > (zz2 / 2) Then
                                                        zz1 = zz1 - yy1
                                                        zz2 = zz2 / 2 : zz2 = zz2 - zz1
                                                        ' The ratio is the leftover distance over the
                                                        ' current segment's length, used to interpolate
                                                        ' between its two ends.
                                                        xx2 = zz2 / yy1 'ratio along current polypoint dist
                                                        xx1 = xyz_array(0, UFU_kount + 1) - xyz_array(0, UFU_kount + 0)
                                                        yy1 = xyz_array(1, UFU_kount + 1) - xyz_array(1, UFU_kount + 0)
                                                        xx1 = (xx1 * xx2)
                                                        yy1 = (yy1 * xx2)
                                                        xx1 = (xyz_array(0, UFU_kount + 0) + xx1)
                                                        yy1 = (xyz_array(1, UFU_kount + 0) + yy1)
                                                        proceed_gfx = True
                                                        Exit For
                                                    End If
                                                Next UFU_kount
                                                ' If no segment passes the halfway mark, as with all
                                                ' points in one place, the first point is used.
                                                If proceed_gfx = False Then
                                                    xx1 = xyz_array(0, 0)
                                                    yy1 = xyz_array(1, 0)
                                                End If
                                            End If
                                        End If
                                        ' Type 25 entries are placed at x plus and y minus the
                                        ' converted offsets. Placement 3 uses its anchor instead
                                        ' and is switched to 1, and placement 1 stops after the
                                        ' first entry.
                                        For UFU_kount = 0 To xyz_count - 1
                                            chk_array("drawstak", 5, 1, False)
                                            drawstak_function_index(drawstak_count) = UFU_counta3
                                            drawstak_layer(drawstak_count) = UFU_dis_layer
                                            drawstak_colour(drawstak_count) = UFU_dis_colour
                                            drawstak_type(drawstak_count) = 25
                                            drawstak_xyz_1(0, drawstak_count) = xyz_array(0, UFU_kount) + diams(0)
                                            drawstak_xyz_1(1, drawstak_count) = xyz_array(1, UFU_kount) - diams(1)
                                            drawstak_xyz_1(2, drawstak_count) = xyz_array(2, UFU_kount)
                                            If diams(3) = 3 Then
                                                drawstak_xyz_1(0, drawstak_count) = xx1
                                                drawstak_xyz_1(1, drawstak_count) = yy1
                                                drawstak_xyz_1(2, drawstak_count) = xyz_array(2, UFU_kount)
                                                diams(3) = 1
                                            End If
                                            drawstak_diam(0, drawstak_count) = diams(0)
                                            drawstak_diam(1, drawstak_count) = diams(1)
                                            drawstak_diam(2, drawstak_count) = diams(2)
                                            drawstak_diam_string(drawstak_count) = UFU_txt
                                            drawstak_count = drawstak_count + 1
                                            If diams(3) = 1 Then Exit For
                                        Next UFU_kount
                                    End If
                                End If
                            End If

                            ' Code 2 needs two sizes: a width from part 0 (diameter) or part 2
                            ' (radius), and a second size from part 1 or part 3. The width must
                            ' exceed the second size, or code 3 is reported; one type 2 entry is
                            ' pushed per point.
                            If UFU_ki = 2 Then 'cof line
                                proceed_gfx = True
                                If unpack_mapsett_k_diamak(0, UFU_counta3) <> "" Then tp = unpack_mapsett_k_diamak(0, UFU_counta3) : UFU_genflag = True Else tp = unpack_mapsett_k_diamak(2, UFU_counta3) : UFU_genflag = False
                                If get_true_or_field_valuey(tp, 0) < 0 Then
                                    make_draw_error(get_true_or_field_value_return_typee, make_error_dump, 2, 5, -1, UFU_counta3, "") 'cofwid
                                    proceed_gfx = False
                                End If
                                If proceed_gfx = True Then
                                    If get_true_or_field_value_return_double <= 0 Then
                                        If get_true_or_field_value_return_typee <> 2 Then _
                                            make_draw_error(get_true_or_field_value_return_typee, make_error_dump, 2, 5, 2, UFU_counta3, "")
                                        proceed_gfx = False
                                    End If
                                End If
                                diams(0) = get_true_or_field_value_return_double
                                If UFU_genflag = False Then diams(0) = diams(0) * 2
                                If unpack_mapsett_k_diamak(1, UFU_counta3) <> "" Then tp = unpack_mapsett_k_diamak(1, UFU_counta3) : UFU_genflag = True Else tp = unpack_mapsett_k_diamak(3, UFU_counta3) : UFU_genflag = False
                                If get_true_or_field_valuey(tp, 0) < 0 Then 'maxdiam
                                    make_draw_error(get_true_or_field_value_return_typee, make_error_dump, 2, 4, -1, UFU_counta3, "")
                                    proceed_gfx = False
                                End If
                                If proceed_gfx = True Then
                                    If get_true_or_field_value_return_double < 0 Then
                                        If get_true_or_field_value_return_typee <> 2 Then _
                                            make_draw_error(get_true_or_field_value_return_typee, make_error_dump, 2, 5, 10, UFU_counta3, "")
                                        proceed_gfx = False
                                    End If
                                End If
                                diams(1) = get_true_or_field_value_return_double
                                If UFU_genflag = False Then diams(1) = diams(1) * 2
                                If proceed_gfx = True Then
                                    If (diams(0) <= diams(1)) Then
                                        make_draw_error(get_true_or_field_value_return_typee, make_error_dump, 2, 0, 3, UFU_counta3, "")
                                        proceed_gfx = False
                                    End If
                                End If
                                If make_error_dump = True Then proceed_gfx = False
                                If proceed_gfx = True Then

                                    For UFU_kount = 0 To xyz_count - 1
                                        chk_array("drawstak", 5, 1, False)
                                        drawstak_function_index(drawstak_count) = UFU_counta3
                                        drawstak_layer(drawstak_count) = UFU_dis_layer
                                        drawstak_colour(drawstak_count) = UFU_dis_colour
                                        drawstak_type(drawstak_count) = 2
                                        drawstak_diam(0, drawstak_count) = diams(0)
                                        drawstak_diam(1, drawstak_count) = diams(1)
                                        drawstak_xyz_1(0, drawstak_count) = xyz_array(0, UFU_kount)
                                        drawstak_xyz_1(1, drawstak_count) = xyz_array(1, UFU_kount)
                                        drawstak_xyz_1(2, drawstak_count) = xyz_array(2, UFU_kount)
                                        drawstak_count = drawstak_count + 1
                                        UFU_some_thing_plotted = True
                                    Next UFU_kount
                                End If
                            End If

                            ' Codes 7, 8 and 21 share four width values from parts 0 to 3, each 0
                            ' or more.
                            If UFU_ki = 7 Or UFU_ki = 8 Or UFU_ki = 21 Then  '7 = snt  21 = elip  8 = Poly
                                proceed_gfx = True
                                UFU_txt = ""
                                If get_true_or_field_valuey(unpack_mapsett_k_diamak(0, UFU_counta3), 0) < 0 Then
                                    make_draw_error(get_true_or_field_value_return_typee, make_error_dump, 3, 6, -1, UFU_counta3, "") 'snt_width_1
                                    proceed_gfx = False
                                End If
                                If proceed_gfx = True Then
                                    If get_true_or_field_value_return_double < 0 Then
                                        make_draw_error(get_true_or_field_value_return_typee, make_error_dump, 3, 6, 4, UFU_counta3, "") 'snt_width_1
                                        proceed_gfx = False
                                    End If
                                End If
                                diams(0) = get_true_or_field_value_return_double

                                If get_true_or_field_valuey(unpack_mapsett_k_diamak(1, UFU_counta3), 0) < 0 Then
                                    make_draw_error(get_true_or_field_value_return_typee, make_error_dump, 3, 7, -1, UFU_counta3, "") 'snt_width_2
                                    proceed_gfx = False
                                End If
                                If proceed_gfx = True Then
                                    If get_true_or_field_value_return_double < 0 Then
                                        make_draw_error(get_true_or_field_value_return_typee, make_error_dump, 3, 7, 4, UFU_counta3, "") 'snt_width_2
                                        proceed_gfx = False
                                    End If
                                End If
                                diams(1) = get_true_or_field_value_return_double

                                If get_true_or_field_valuey(unpack_mapsett_k_diamak(2, UFU_counta3), 0) < 0 Then
                                    make_draw_error(get_true_or_field_value_return_typee, make_error_dump, 3, 8, -1, UFU_counta3, "") 'snt_width_3
                                    proceed_gfx = False
                                End If
                                If proceed_gfx = True Then
                                    If get_true_or_field_value_return_double < 0 Then
                                        make_draw_error(get_true_or_field_value_return_typee, make_error_dump, 3, 8, 4, UFU_counta3, "") 'snt_width_3
                                        proceed_gfx = False
                                    End If
                                End If
                                diams(2) = get_true_or_field_value_return_double

                                If get_true_or_field_valuey(unpack_mapsett_k_diamak(3, UFU_counta3), 0) < 0 Then
                                    make_draw_error(get_true_or_field_value_return_typee, make_error_dump, 3, 9, -1, UFU_counta3, "") 'snt_width_4
                                    proceed_gfx = False
                                End If
                                If proceed_gfx = True Then
                                    If get_true_or_field_value_return_double < 0 Then
                                        make_draw_error(get_true_or_field_value_return_typee, make_error_dump, 3, 9, 4, UFU_counta3, "") 'snt_width_4
                                        proceed_gfx = False
                                    End If
                                End If
                                diams(3) = get_true_or_field_value_return_double
                                ' Code 7 adds a plain number from part 4, or 0 when it is empty.
                                If UFU_ki = 7 Then
                                    diams(4) = 0
                                    tp = unpack_mapsett_k_diamak(4, UFU_counta3)
                                    If tp <> "" Then diams(4) = Val(tp)
                                End If
                                ' Code 8 adds a curve radius above 0.1 (part 4), a hole count of 0
                                ' or more (part 5), an x offset above 0 (part 6) and a shape field
                                ' (part 7). The shape text must start with F, M, N, S, C or a
                                ' digit from 1 to 5; an empty or other shape skips drawing without
                                ' an error.
                                If UFU_ki = 8 Then
                                    If get_true_or_field_valuey(unpack_mapsett_k_diamak(4, UFU_counta3), 0) < 0 Then
                                        make_draw_error(get_true_or_field_value_return_typee, make_error_dump, 10, 10, -1, UFU_counta3, "") 'holes curve radius
                                        proceed_gfx = False
                                    End If
                                    If proceed_gfx = True Then
                                        If get_true_or_field_value_return_double <= 0.1 Then
                                            make_draw_error(get_true_or_field_value_return_typee, make_error_dump, 10, 10, 5, UFU_counta3, "") ' radius < 0.1
                                            proceed_gfx = False
                                        End If
                                    End If
                                    diams(4) = get_true_or_field_value_return_double
                                    If get_true_or_field_valuey(unpack_mapsett_k_diamak(5, UFU_counta3), 0) < 0 Then
                                        make_draw_error(get_true_or_field_value_return_typee, make_error_dump, 10, 13, -1, UFU_counta3, "") 'numbers of holes
                                        proceed_gfx = False
                                    End If
                                    If proceed_gfx = True Then
                                        If get_true_or_field_value_return_double < 0 Then
                                            make_draw_error(get_true_or_field_value_return_typee, make_error_dump, 10, 13, 4, UFU_counta3, "") 'numbers of holes
                                            proceed_gfx = False
                                        End If
                                    End If
                                    diams(5) = get_true_or_field_value_return_double

                                    If get_true_or_field_valuey(unpack_mapsett_k_diamak(6, UFU_counta3), 0) < 0 Then
                                        make_draw_error(get_true_or_field_value_return_typee, make_error_dump, 10, 1, -1, UFU_counta3, "") 'x offset for filled shape
                                        proceed_gfx = False
                                    End If
                                    If proceed_gfx = True Then
                                        If get_true_or_field_value_return_double <= 0 Then
                                            make_draw_error(get_true_or_field_value_return_typee, make_error_dump, 10, 1, 10, UFU_counta3, "")
                                            proceed_gfx = False
                                        End If
                                    End If
                                    diams(6) = get_true_or_field_value_return_double
                                    UFU_txt = unpack_mapsett_k_diamak(7, UFU_counta3)
                                    UFU_txt = get_txta_field(UFU_txt)
                                    If UFU_txt = "" Then
                                        proceed_gfx = False
                                    Else
                                        If Mid(UFU_txt, 1, 1) = "F" Or Mid(UFU_txt, 1, 1) = "M" Or Mid(UFU_txt, 1, 1) = "N" Or Mid(UFU_txt, 1, 1) = "S" Or Mid(UFU_txt, 1, 1) = "C" Then
                                        Else
                                            If Mid(UFU_txt, 1, 1) = "1" Or Mid(UFU_txt, 1, 1) = "2" Or Mid(UFU_txt, 1, 1) = "3" Or Mid(UFU_txt, 1, 1) = "4" Or Mid(UFU_txt, 1, 1) = "5" Then
                                            Else
                                                proceed_gfx = False
                                            End If

                                        End If
                                    End If
                                End If
                                If make_error_dump = True Then proceed_gfx = False
                                ' The all-zero test is made on the raw values, before any of them
                                ' is raised to 0.1.
                                If diams(0) = 0 And diams(1) = 0 And diams(2) = 0 And diams(3) = 0 Then proceed_gfx = False
                                If proceed_gfx = True Then
                                    ' Code 7: widths of 0 are raised to 0.1 before one type 16
                                    ' entry per point is pushed.
                                    If UFU_ki = 7 Then 'single
                                        If diams(0) <= 0 Then diams(0) = 0.1
                                        If diams(1) <= 0 Then diams(1) = 0.1
                                        If diams(2) <= 0 Then diams(2) = 0.1
                                        If diams(3) <= 0 Then diams(3) = 0.1
                                        For UFU_kount = 0 To xyz_count - 1
                                            chk_array("drawstak", 5, 1, False)
                                            drawstak_function_index(drawstak_count) = UFU_counta3
                                            drawstak_type(drawstak_count) = 16
                                            drawstak_layer(drawstak_count) = UFU_dis_layer
                                            drawstak_colour(drawstak_count) = UFU_dis_colour
                                            drawstak_diam(4, drawstak_count) = diams(4)
                                            drawstak_diam(0, drawstak_count) = diams(0)
                                            drawstak_diam(1, drawstak_count) = diams(1)
                                            drawstak_diam(2, drawstak_count) = diams(2)
                                            drawstak_diam(3, drawstak_count) = diams(3)
                                            drawstak_xyz_1(0, drawstak_count) = xyz_array(0, UFU_kount)
                                            drawstak_xyz_1(1, drawstak_count) = xyz_array(1, UFU_kount)
                                            drawstak_xyz_1(2, drawstak_count) = xyz_array(2, UFU_kount)
                                            drawstak_widx(drawstak_count) = unpack_mapsett_k_wid(UFU_counta3)
                                            load_hatch_gear(UFU_counta3, drawstak_count)
                                            drawstak_count = drawstak_count + 1
                                        Next UFU_kount
                                    End If

                                    ' Code 21 fills the sort arrays from index 0 with the four
                                    ' widths in map units, zeros first raised to 0.1. It then
                                    ' hands one stack slot, without advancing drawstak_count, to
                                    ' Form1.do_global_CANOPY_mergeyy_ROTATe.
                                    If UFU_ki = 21 Then 'elip
                                        If diams(0) <= 0 Then diams(0) = 0.1
                                        If diams(1) <= 0 Then diams(1) = 0.1
                                        If diams(2) <= 0 Then diams(2) = 0.1
                                        If diams(3) <= 0 Then diams(3) = 0.1
                                        ReDim sort_array_Psing(3, xyz_count)
                                        ReDim sort_array_Msingg(3, xyz_count)
                                        ReDim sort_array_byte(xyz_count)
                                        ReDim sort_array_Ssing(xyz_count)
                                        ReDim sort_xy_array(1, xyz_count)
                                        sort_array_counter = 0
                                        For UFU_kount = 0 To xyz_count - 1
                                            sort_xy_array(0, sort_array_counter) = xyz_array(0, UFU_kount)
                                            sort_xy_array(1, sort_array_counter) = xyz_array(1, UFU_kount)
                                            sort_array_byte(sort_array_counter) = 1
                                            sort_array_Msingg(0, sort_array_counter) = (diams(0) * map_units_factor)
                                            sort_array_Msingg(1, sort_array_counter) = (diams(1) * map_units_factor)
                                            sort_array_Msingg(2, sort_array_counter) = (diams(2) * map_units_factor)
                                            sort_array_Msingg(3, sort_array_counter) = (diams(3) * map_units_factor)
                                            sort_array_counter = sort_array_counter + 1
                                        Next UFU_kount
                                        chk_array("drawstak", 5, 1, False)
                                        drawstak_function_index(drawstak_count) = UFU_counta3
                                        drawstak_widx(drawstak_count) = unpack_mapsett_k_wid(UFU_counta3)
                                        drawstak_on(drawstak_count) = unpack_mapsett_k_on(UFU_counta3)
                                        drawstak_layer(drawstak_count) = UFU_dis_layer
                                        drawstak_colour(drawstak_count) = UFU_dis_colour
                                        drawstak_type(drawstak_count) = 1
                                        load_hatch_gear(UFU_counta3, drawstak_count)
                                        If sort_array_counter >= 1 Then Form1.do_global_CANOPY_mergeyy_ROTATe(-1, drawstak_count, False)
                                        UFU_some_thing_plotted = True
                                    End If

                                    ' Code 8 pushes a type 17 entry per point carrying all seven
                                    ' values.
                                    If UFU_ki = 8 Then 'poly
                                        For UFU_kount = 0 To xyz_count - 1
                                            chk_array("drawstak", 5, 1, False)
                                            drawstak_function_index(drawstak_count) = UFU_counta3
                                            drawstak_type(drawstak_count) = 17
                                            drawstak_layer(drawstak_count) = UFU_dis_layer
                                            drawstak_colour(drawstak_count) = UFU_dis_colour
                                            drawstak_diam(0, drawstak_count) = diams(0)
                                            drawstak_diam(1, drawstak_count) = diams(1)
                                            drawstak_diam(2, drawstak_count) = diams(2)
                                            drawstak_diam(3, drawstak_count) = diams(3)
                                            drawstak_xyz_1(0, drawstak_count) = xyz_array(0, UFU_kount)
                                            drawstak_xyz_1(1, drawstak_count) = xyz_array(1, UFU_kount)
                                            drawstak_xyz_1(2, drawstak_count) = xyz_array(2, UFU_kount)
                                            drawstak_diam(4, drawstak_count) = diams(4)
                                            drawstak_diam(5, drawstak_count) = diams(5)
                                            drawstak_diam(6, drawstak_count) = diams(6)
                                            ' Only the first character of the shape text is
                                            ' stored.
                                            drawstak_diam_string(drawstak_count) = Mid(UFU_txt, 1, 1)
                                            load_hatch_gear(UFU_counta3, drawstak_count)
                                            drawstak_count = drawstak_count + 1
                                        Next UFU_kount
                                    End If
                                End If
                            End If
                        End If
                    End If
                Next UFU_counta3
                ' Marker pass, skipped in dump mode. When nothing was marked as plotted, every
                ' point gets a type 81 entry. When the row has field or draw errors and map errors
                ' are not hidden, every point gets a type 29 entry (field errors) or a type 30
                ' entry (draw errors only).
                If make_error_dump = False Then
                    ' Only codes 16, 19, 1, 9, 22, 23, 24, 40, 25, 2 and 21 can set the plotted
                    ' flag, so a row drawn only by lines, outlines or text still gets these
                    ' markers.
                    If UFU_some_thing_plotted = False Then
                        For UFU_kount = 0 To xyz_count - 1
                            chk_array("drawstak", 5, 1, False)
                            drawstak_function_index(drawstak_count) = -1  'null
                            drawstak_type(drawstak_count) = 81  'flag for easy error plot'
                            drawstak_xyz_1(0, drawstak_count) = xyz_array(0, UFU_kount)
                            drawstak_xyz_1(1, drawstak_count) = xyz_array(1, UFU_kount)
                            drawstak_count = drawstak_count + 1
                        Next UFU_kount
                    End If
                    If fields_data_errors_countt <> 0 Or fields_draw_errorz_count <> 0 Then
                        If hide_MAPerror = False Then
                            For UFU_kount = 0 To xyz_count - 1
                                chk_array("drawstak", 5, 1, False)
                                drawstak_function_index(drawstak_count) = -1  'null
                                drawstak_type(drawstak_count) = 30
                                If fields_data_errors_countt <> 0 Then drawstak_type(drawstak_count) = 29 'field error
                                drawstak_xyz_1(0, drawstak_count) = xyz_array(0, UFU_kount)
                                drawstak_xyz_1(1, drawstak_count) = xyz_array(1, UFU_kount)
                                drawstak_count = drawstak_count + 1
                            Next UFU_kount
                        End If
                    End If
                End If
            End If
        End If
        ' Every exit path returns this same flag, whether it ends early or late.
        Return UFU_xyz_field_present

    End Function


End Module
