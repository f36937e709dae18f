' Applies one bulk edit, chosen by the code in Kont, to every record in data. Each pass of the
' main loop loads record ii into shared module state with update_fields_userdatar, changes that
' state, and writes it back with repack_data_line only when update_record is set. That state is
' the unpack_data_name/unpack_data_data pairs, the unpack_svr_* flags and coordinates,
' fields_userdata and xyz_array. Kont 25 and 26 also load other records into the same state, so
' they reload record ii before repacking it. Results come back three ways: the return value (a
' count, 0, or -1 on refused input), the mdf_return_integer global for Kont 1 and 3, and
' fields_mandatoryy for Kont 19.
Partial Module main_modw
    'MODIFY DATA FILE
    Friend Function modify_data_file(ByVal Kont As Short, ByVal field_indx As Integer, ByVal field_namea As String, ByVal mod_value1 As String, ByVal mod_value22 As String, ByVal mod_bool As Boolean) As Integer
        ' The function name is also the counter. It goes up by one for each qualifying record
        ' under Kont 71 and under a Kont equal to stylus_offset. Other codes return 0 unless they
        ' leave early with -1.
        modify_data_file = 0 'counter

        ' c, d and e take xx1, yy1 and zz1 at entry. Kont 30 adds them to each vertex and Kont 31
        ' multiplies each vertex by them. For example, with 10, 0, 0 under Kont 30, a vertex
        ' (5,5,1) becomes (15,5,1).
        Dim c As Double = xx1
        Dim d As Double = yy1
        Dim e As Double = zz1

        Dim i As Integer
        Dim k As Short
        Dim ii, mm, sf_num As Integer
        Dim match_count As Boolean
        ' Kont 1 and 3 write their maximum into this global. Starting it at 0 means a file whose
        ' values are all negative or missing reports 0.
        mdf_return_integer = 0
        ' Kont 41 divides every list value by Val(mod_value1), so a zero or negative divisor is
        ' refused before any record changes.
        If Kont = 41 And Val(mod_value1) <= 0 Then Return -1

        ' With no records nothing can change, so the count is 0.
        If data_count = 0 Then Return 0
        Dim update_record As Boolean = False
        Dim t, v, w As Integer
        ' Kont 27 holds the last legal number it has seen here. The value -1 means no number has
        ' been seen yet.
        Dim joinbrk_count As Integer = -1
        ' This one-element array is only a placeholder. Only Kont 19 resizes it to one flag per
        ' field and reads it.
        Dim change_value(0) As Boolean

        If Kont = 19 Then
            ReDim change_value(fields_count - 1)
            For i = 0 To fields_count - 1
                change_value(i) = False
            Next
        End If

        ' Only Kont 101 uses these arrays: the entries of a combo list, and a separate running
        ' counter for each entry.
        Dim flds_count_name_array(0) As String
        Dim flds_count_index_array(0) As Integer
        Dim offset_count As Integer = 0
        Dim offset_flds_count As Short = -1

        If Kont = 101 Then
            ' The list comes from fields_controldata for field field_indx. An empty list returns
            ' -1 before any record is touched.
            unpack_combo_line_squiggleTERMy(fields_controldata(field_indx))
            If unpack_combo_count = 0 Then Return -1

            ' The arrays get one slot more than unpack_combo_count, but only the first
            ' unpack_combo_count slots are used.
            ReDim flds_count_name_array(unpack_combo_count)
            ReDim flds_count_index_array(unpack_combo_count)
            offset_count = unpack_combo_count
            For w = 0 To unpack_combo_count - 1
                flds_count_name_array(w) = unpack_combo_data(w)
                ' Every entry starts from the same number, so each entry counts on its own. For
                ' example, list A,B with start 1 and records valued A, B, A receive 1, 1, 2.
                flds_count_index_array(w) = Val(mod_value1)
            Next
        End If

        ' One pass per record. The branches are separate If blocks keyed on Kont, and
        ' update_record decides at the end whether data(ii) is rewritten.
        For ii = 0 To data_count - 1
            update_record = False
            ' After this call, the branches below read record ii's fields from
            ' unpack_data_name/unpack_data_data, its coordinates and flags from unpack_svr_*, and,
            ' for Kont 1, 3 and 19, its values from fields_userdata.
            Call update_fields_userdatar(ii, 1, False)
            ' Kont 20 blanks the name of any entry that get_field_index_from_name does not
            ' recognise, and rewrites every record.
            If Kont = 20 Then
                update_record = True
                For i = 0 To unpack_data_count - 1
                    If get_field_index_from_name(unpack_data_name(i)) < 0 Then unpack_data_name(i) = ""
                Next
            End If

            ' Kont 100 numbers records in file order. The first record gets Val(mod_value1) in
            ' field_namea and each later record gets one more, so start "5" gives 5, 6, 7 and so
            ' on.
            If Kont = 100 Then
                match_count = False
                For i = 0 To unpack_data_count - 1
                    If field_namea = unpack_data_name(i) Then
                        match_count = True
                        unpack_data_data(i) = Val(mod_value1)
                    End If
                Next
                If match_count = False Then
                    ' chk_array is called before every append at index unpack_data_count. The same
                    ' find-then-append pattern recurs in most writing branches, so a record that
                    ' lacks the field gains it rather than being skipped.
                    Call chk_array("unpack", 5, 1, False)
                    unpack_data_name(unpack_data_count) = field_namea
                    unpack_data_data(unpack_data_count) = Val(mod_value1)
                    unpack_data_count = unpack_data_count + 1
                End If
                update_record = True
                ' mod_value1 is passed ByVal, so this increment lasts only for this call. The
                ' Double from Val plus one is stored back as a string.
                mod_value1 = Val(mod_value1) + 1
            End If

            If Kont = 101 Then
                ' The offset is reset for each record, so a record whose value is not in the list
                ' gets no number.
                offset_flds_count = -1
                For i = 0 To unpack_data_count - 1
                    ' The record's value in field fields_namee(field_indx) is looked up among the
                    ' list entries. Its position selects which counter to use.
                    If fields_namee(field_indx) = unpack_data_name(i) Then
                        For t = 0 To offset_count - 1
                            If unpack_data_data(i) = flds_count_name_array(t) Then
                                offset_flds_count = t
                                Exit For
                            End If
                        Next
                    End If
                Next
                If offset_flds_count >= 0 Then
                    match_count = False
                    For i = 0 To unpack_data_count - 1
                        If field_namea = unpack_data_name(i) Then
                            match_count = True
                            unpack_data_data(i) = flds_count_index_array(offset_flds_count)
                        End If
                    Next
                    If match_count = False Then
                        Call chk_array("unpack", 5, 1, False)
                        unpack_data_name(unpack_data_count) = field_namea
                        unpack_data_data(unpack_data_count) = flds_count_index_array(offset_flds_count)
                        unpack_data_count = unpack_data_count + 1
                    End If
                    update_record = True
                    ' Only the counter of the entry just used advances.
                    flds_count_index_array(offset_flds_count) = flds_count_index_array(offset_flds_count) + 1
                End If
            End If

            ' Kont 27 walks the numeric field_namea values in file order and accepts each value
            ' that equals the previous one or is one more. Any other value is marked. For example,
            ' 3, 4, 4, 6, 7 marks only the record holding 6.
            If Kont = 27 Then
                Dim temp_str As String = ""
                For i = 0 To unpack_data_count - 1
                    If field_namea = unpack_data_name(i) Then
                        temp_str = unpack_data_data(i)
                    End If
                Next
                ' Records whose value fails chk_positive_number_string_is_legal are skipped and do
                ' not interrupt the run.
                If chk_positive_number_string_is_legal(temp_str, False) = True Then
                    If joinbrk_count < 0 Then
                        joinbrk_count = Val(temp_str)
                    Else
                        If joinbrk_count = Val(temp_str) Then
                        ElseIf joinbrk_count + 1 = Val(temp_str) Then

                        Else
                            unpack_svr_marked = True
                            update_record = True
                        End If
                        ' The run restarts from the value that broke it, which is why 7 after 6 is
                        ' not marked.
                        joinbrk_count = Val(temp_str)
                    End If
                End If
            End If

            ' Kont 25 marks duplicates. If record ii has a non-empty field_namea, every other
            ' record holding exactly that value is marked and rewritten, and so is record ii. Each
            ' record is compared with all others, so the work grows with the square of data_count.
            If Kont = 25 Then
                Dim save_other_rec As Boolean = False
                Dim temp_str As String = ""
                For i = 0 To unpack_data_count - 1
                    If field_namea = unpack_data_name(i) Then
                        temp_str = unpack_data_data(i)
                    End If
                Next
                If temp_str <> "" Then
                    For t = 0 To data_count - 1
                        If t <> ii Then
                            ' This replaces the shared unpack state with record t's contents.
                            Call update_fields_userdatar(t, 0, False)
                            For i = 0 To unpack_data_count - 1
                                If field_namea = unpack_data_name(i) Then
                                    If temp_str = unpack_data_data(i) Then
                                        unpack_svr_marked = True
                                        data(t) = repack_data_line()
                                        save_other_rec = True
                                    End If
                                End If
                            Next
                        End If
                    Next
                    If save_other_rec = True Then
                        ' The inner loop left the last record t in the shared state. Reloading
                        ' record ii here stops data(ii) from receiving a copy of another record.
                        Call update_fields_userdatar(ii, 1, False)
                        unpack_svr_marked = True
                        data(ii) = repack_data_line()
                    End If
                End If
            End If

            ' Kont 26 marks each other record whose vertices coincide with record ii's in x and y.
            ' The vertex counts must be equal and every vertex must be matched; z is not compared.
            If Kont = 26 Then 'found intersection
                Dim number_of_coords_orig_that_are_present As Short

                Dim ci, cj As Integer
                Dim save_other_rec As Boolean = False
                If xyz_count <= 0 Then GoTo skip

                ' The current xyz_array is kept in the pick arrays, because
                ' decode_xyz_field_stringy below overwrites xyz_array for each other record.
                Call copy_xyz_to_pickxyz()
                ' found has xyz_count + 1 slots, and only indexes below xyz_pick_count are used.
                Dim found(xyz_count) As Boolean
                For t = 0 To data_count - 1
                    If t <> ii Then
                        Call unpack_data_linea(data(t))
                        Call decode_xyz_field_stringy(unpack_svr_xyz_NOT_FIELDSs, -1)
                        If xyz_count <= 0 Then GoTo skip1
                    Else
                        GoTo skip1
                    End If

                    ' Records with a different vertex count cannot coincide and are passed over.
                    If xyz_pick_count <> xyz_count Then GoTo skip1
                    For ci = 0 To xyz_pick_count - 1
                        found(ci) = False
                    Next
                    If xyz_pick_count = 1 Then
                        If xyz_pick_array(0, 0) = xyz_array(0, 0) Then
                            If xyz_pick_array(1, 0) = xyz_array(1, 0) Then
                                found(0) = True
                            End If
                        End If
                    Else
                        ' Vertex order is not compared, so a polyline and the same polyline
                        ' reversed count as a match.
                        For ci = 0 To xyz_pick_count - 1 'mark all coords of orig polyline which match with data polyline to found true
                            For cj = 0 To xyz_pick_count - 1
                                If xyz_pick_array(0, ci) = xyz_array(0, cj) Then        ' if coorda x for original and data lines match then
                                    If xyz_pick_array(1, ci) = xyz_array(1, cj) Then     'ditto for y , now if this line matches with the original one
                                        found(ci) = True                                'record each such match by recording both orig and data coord 
                                        found(cj) = True
                                    End If
                                End If
                            Next
                        Next
                    End If

                    number_of_coords_orig_that_are_present = 0 ' will contain number of coords in original polyline that matchd with vertexs on both data and orig line
                    For ci = 0 To xyz_pick_count - 1
                        If found(ci) = True Then number_of_coords_orig_that_are_present = number_of_coords_orig_that_are_present + 1
                    Next
                    ' The record counts as coincident only when every slot is flagged. Record t is
                    ' then repacked from the state that unpack_data_linea loaded, with its mark
                    ' set.
                    If number_of_coords_orig_that_are_present = xyz_pick_count Then
                        save_other_rec = True
                        unpack_svr_marked = True
                        data(t) = repack_data_line()
                    End If

skip1:
                Next
                If save_other_rec = True Then
                    ' As in Kont 25, record ii is reloaded because other records were unpacked
                    ' into the shared state.
                    Call update_fields_userdatar(ii, 1, False)
                    unpack_svr_marked = True

                    data(ii) = repack_data_line()
                End If

            End If  'end of found intersectopn
skip:

            ' Kont 1 finds the largest numeric value of field field_indx among all records except
            ' current_index. For example, values 3, 9, 5 with the 9 at current_index give 5.
            If Kont = 1 Then
                If ii <> current_index Then
                    If Val(fields_userdata(field_indx)) > mdf_return_integer Then
                        mdf_return_integer = Val(fields_userdata(field_indx))
                    End If
                End If
            End If

            ' Kont 3 works like Kont 1 but only counts records whose field_namea equals mod_value1
            ' exactly. An unknown field_namea excludes every record.
            If Kont = 3 Then
                If ii <> current_index Then
                    sf_num = get_field_index_from_name(field_namea)
                    If sf_num < 0 Then GoTo skip11
                    If fields_userdata(sf_num) <> mod_value1 Then GoTo skip11
                    If Val(fields_userdata(field_indx)) > mdf_return_integer Then
                        mdf_return_integer = Val(fields_userdata(field_indx))
                    End If
                End If
            End If
skip11:

            ' Kont 60 and 61 set and clear the disabled flag on every record.
            If Kont = 60 Then
                unpack_svr_disabled = True
                update_record = True
            End If
            If Kont = 61 Then
                unpack_svr_disabled = False
                update_record = True
            End If

            ' Here Kont is compared with the variable stylus_offset, not a fixed code. This only
            ' counts records already marked and writes nothing.
            If Kont = stylus_offset Then
                If unpack_svr_marked = True Then
                    modify_data_file = modify_data_file + 1
                End If
            End If


            ' Kont 21 marks every record, 23 toggles each mark and 22 clears it.
            If Kont = 21 Then
                unpack_svr_marked = True
                update_record = True
            End If

            If Kont = 23 Then
                If unpack_svr_marked = True Then
                    unpack_svr_marked = False
                Else
                    unpack_svr_marked = True
                End If
                update_record = True
            End If
            If Kont = 22 Then
                unpack_svr_marked = False
                update_record = True
            End If

            ' Kont 99 copies the value of field field_namea into the field named by mod_value1,
            ' creating it if needed. A record without the source field copies "".
            If Kont = 99 Then
                Dim ss2 As String = ""
                For i = 0 To unpack_data_count - 1
                    If field_namea = unpack_data_name(i) Then
                        ss2 = unpack_data_data(i)
                        Exit For
                    End If
                Next
                match_count = False
                For i = 0 To unpack_data_count - 1
                    If mod_value1 = unpack_data_name(i) Then
                        match_count = True
                        unpack_data_data(i) = ss2
                    End If
                Next
                If match_count = False Then
                    Call chk_array("unpack", 5, 1, False)
                    unpack_data_name(unpack_data_count) = mod_value1
                    unpack_data_data(unpack_data_count) = ss2
                    unpack_data_count = unpack_data_count + 1
                End If
                update_record = True
            End If

            ' Kont 80 swaps the values of fields mod_value1 and mod_value22, reading a missing
            ' field as "" and creating it. For example, A="x", B="" becomes A="", B="x".
            If Kont = 80 Then
                Dim ss2a As String = ""
                Dim ss2b As String = ""
                For i = 0 To unpack_data_count - 1
                    If mod_value1 = unpack_data_name(i) Then
                        ss2a = unpack_data_data(i)
                    End If
                    If mod_value22 = unpack_data_name(i) Then
                        ss2b = unpack_data_data(i)
                    End If
                Next
                ' Equal values, including both fields being missing, leave nothing to swap, so the
                ' record is not rewritten.
                If ss2a = ss2b Then GoTo skip12
                match_count = False
                For i = 0 To unpack_data_count - 1
                    If mod_value1 = unpack_data_name(i) Then
                        match_count = True
                        unpack_data_data(i) = ss2b
                    End If
                Next
                If match_count = False Then
                    Call chk_array("unpack", 5, 1, False)
                    unpack_data_name(unpack_data_count) = mod_value1
                    unpack_data_data(unpack_data_count) = ss2b
                    unpack_data_count = unpack_data_count + 1
                End If


                match_count = False
                For i = 0 To unpack_data_count - 1
                    If mod_value22 = unpack_data_name(i) Then
                        match_count = True
                        unpack_data_data(i) = ss2a
                    End If
                Next
                If match_count = False Then
                    Call chk_array("unpack", 5, 1, False)
                    unpack_data_name(unpack_data_count) = mod_value22
                    unpack_data_data(unpack_data_count) = ss2a
                    unpack_data_count = unpack_data_count + 1
                End If
                update_record = True
            End If
skip12:

            'add string to all fields (multiple?)
            If Kont = 81 Then
                ' Kont 81 appends the value of field mod_value22 to field mod_value1. If the
                ' target is missing it is created holding that value.
                Dim ss2 As String = ""
                Dim ss2a As String = ""
                For i = 0 To unpack_data_count - 1
                    If mod_value22 = unpack_data_name(i) Then
                        ss2a = unpack_data_data(i)
                    End If
                Next


                ' An empty or missing source value leaves the record unchanged.
                If ss2a = "" Then GoTo skip13
                match_count = False
                For i = 0 To unpack_data_count - 1
                    If mod_value1 = unpack_data_name(i) Then
                        match_count = True
                        unpack_data_data(i) = unpack_data_data(i) + ss2a
                    End If
                Next
                If match_count = False Then
                    Call chk_array("unpack", 5, 1, False)
                    unpack_data_name(unpack_data_count) = mod_value1
                    unpack_data_data(unpack_data_count) = ss2a
                    unpack_data_count = unpack_data_count + 1
                End If
                update_record = True
            End If
skip13:


            'change field only else selected ditto
            If Kont = 75 Then
                ' Kont 75 acts like Kont 8 but only on records whose index lies from
                ' list_select_start to list_select_end inclusive, and only when both selection
                ' flags are set.
                match_count = False
                If list_select_stat_startt = True And list_select_stat_end = True Then
                    If ii >= list_select_start And ii <= list_select_end Then
                        For i = 0 To unpack_data_count - 1
                            If field_namea = unpack_data_name(i) Then
                                match_count = True
                                unpack_data_data(i) = mod_value1
                            End If
                        Next
                        If match_count = False Then
                            Call chk_array("unpack", 5, 1, False)
                            unpack_data_name(unpack_data_count) = field_namea
                            unpack_data_data(unpack_data_count) = mod_value1
                            unpack_data_count = unpack_data_count + 1
                        End If
                        update_record = True
                    End If
                End If
            End If

            ' Kont 8 sets field_namea to mod_value1 in every record, adding the field where it is
            ' absent.
            If Kont = 8 Then
                match_count = False
                For i = 0 To unpack_data_count - 1
                    If field_namea = unpack_data_name(i) Then
                        match_count = True
                        unpack_data_data(i) = mod_value1
                    End If
                Next
                If match_count = False Then
                    Call chk_array("unpack", 5, 1, False)
                    unpack_data_name(unpack_data_count) = field_namea
                    unpack_data_data(unpack_data_count) = mod_value1
                    unpack_data_count = unpack_data_count + 1
                End If
                update_record = True
            End If

            ' Kont 19 notes each field that is non-empty in at least one record. The flags are
            ' applied after the loop.
            If Kont = 19 Then
                For i = 0 To fields_count - 1
                    If fields_userdata(i) <> "" Then
                        change_value(i) = True
                    End If
                Next
            End If

            ' Kont 9 replaces the first field_namea entry with extract_a_value of its value.
            ' Records without the field are not rewritten.
            If Kont = 9 Then
                match_count = False
                For i = 0 To unpack_data_count - 1
                    If field_namea = unpack_data_name(i) Then
                        unpack_data_data(i) = extract_a_value(unpack_data_data(i))
                        update_record = True
                        Exit For
                    End If
                Next
            End If

            ' Kont 85 applies extract_a_value to each comma-separated item and joins the results
            ' with commas again. An empty list leaves the value as it was.
            If Kont = 85 Then
                For i = 0 To unpack_data_count - 1
                    If field_namea = unpack_data_name(i) Then
                        unpack_list_stringss(unpack_data_data(i), ",")
                        If unpack_listval_countt <> 0 Then
                            tp = ""
                            For v = 0 To unpack_listval_countt - 1
                                If v <> 0 Then tp = tp + ","
                                tp = tp + extract_a_value(unpack_listval(v))
                            Next
                            update_record = True
                            unpack_data_data(i) = tp
                        End If
                        Exit For
                    End If
                Next
            End If

            ' Kont 10 keeps only the first ASCII letter, and Kont 11 keeps everything from that
            ' letter on. "12abc" becomes "a" or "abc"; a value with no letter becomes "".
            If Kont = 10 Or Kont = 11 Then
                Dim temp_str As String = ""
                For i = 0 To unpack_data_count - 1
                    If field_namea = unpack_data_name(i) Then
                        If unpack_data_data(i) <> "" Then
                            For k = 1 To Len(unpack_data_data(i))
                                If Asc(Mid(unpack_data_data(i), k, 1)) >= 65 And Asc(Mid(unpack_data_data(i), k, 1)) <= 90 Then
                                    If Kont = 10 Then
                                        temp_str = Mid(unpack_data_data(i), k, 1)
                                    Else
                                        temp_str = Mid(unpack_data_data(i), k)
                                    End If
                                    Exit For
                                ElseIf Asc(Mid(unpack_data_data(i), k, 1)) >= 97 And Asc(Mid(unpack_data_data(i), k, 1)) <= 122 Then
                                    If Kont = 10 Then
                                        temp_str = Mid(unpack_data_data(i), k, 1)
                                    Else
                                        temp_str = Mid(unpack_data_data(i), k)
                                    End If
                                    Exit For
                                End If
                            Next
                        End If
                        unpack_data_data(i) = temp_str
                        update_record = True
                        Exit For
                    End If
                Next
            End If

            ' Kont 12 makes sure the field holds something. An empty or missing field becomes "0",
            ' and a non-empty value is left untouched.
            If Kont = 12 Then
                match_count = False
                For i = 0 To unpack_data_count - 1
                    If field_namea = unpack_data_name(i) Then
                        match_count = True
                        If unpack_data_data(i) = "" Then
                            unpack_data_data(i) = "0"
                            update_record = True
                            Exit For
                        End If
                    End If
                Next
                If match_count = False Then
                    Call chk_array("unpack", 5, 1, False)
                    unpack_data_name(unpack_data_count) = field_namea
                    unpack_data_data(unpack_data_count) = "0"
                    unpack_data_count = unpack_data_count + 1
                    update_record = True
                End If
            End If

            ' Kont 200 only validates, allowing digits, "." and ",". The first other character in
            ' any record returns -1 at once. For example, "12.5,3" passes and "12a" fails.
            If Kont = 200 Then
                For i = 0 To unpack_data_count - 1
                    If field_namea = unpack_data_name(i) Then
                        If unpack_data_data(i) <> "" Then
                            For k = 1 To Len(unpack_data_data(i))
                                If Asc(Mid(unpack_data_data(i), k, 1)) >= 48 And Asc(Mid(unpack_data_data(i), k, 1)) <= 57 Then
                                ElseIf Asc(Mid(unpack_data_data(i), k, 1)) = 46 Then
                                ElseIf Asc(Mid(unpack_data_data(i), k, 1)) = 44 Then
                                Else
                                    Return -1
                                End If
                            Next
                        End If
                        Exit For
                    End If
                Next
            End If

            ' Kont 52 rebuilds each comma item as the extract_text_inside_brackets result, a
            ' space, then the extract_text_upto_char result for "(" in parentheses. The items are
            ' joined with commas.
            If Kont = 52 Then 'list on
                For i = 0 To unpack_data_count - 1
                    If field_namea = unpack_data_name(i) Then
                        unpack_list_stringss(unpack_data_data(i), ",")
                        If unpack_listval_countt <> 0 Then
                            Dim list_str As String = ""
                            For v = 0 To unpack_listval_countt - 1
                                If v <> 0 Then list_str = list_str + ","
                                tp = Trim(extract_text_inside_brackets(unpack_listval(v)))
                                tp2 = Trim(extract_text_upto_char(unpack_listval(v), "("))
                                list_str = list_str + tp + " (" + tp2 + ")"
                            Next
                            unpack_data_data(i) = list_str
                            update_record = True
                            Exit For
                        End If
                    End If
                Next
            End If

            ' Kont 50 upper-cases and 51 lower-cases the first matching field.
            If Kont = 50 Or Kont = 51 Then
                For i = 0 To unpack_data_count - 1
                    If field_namea = unpack_data_name(i) Then
                        If Kont = 50 Then
                            unpack_data_data(i) = unpack_data_data(i).ToUpper
                        End If
                        If Kont = 51 Then unpack_data_data(i) = unpack_data_data(i).ToLower
                        update_record = True
                        Exit For
                    End If
                Next
            End If

            ' Kont 40 to 43 multiply, divide, add or subtract Val(mod_value1) on each comma item.
            ' For example, "2,4" under 41 with "2" gives "1,2"; non-numeric items read as 0.
            If Kont = 40 Or Kont = 41 Or Kont = 42 Or Kont = 43 Then
                For i = 0 To unpack_data_count - 1
                    If field_namea = unpack_data_name(i) Then
                        unpack_list_stringss(unpack_data_data(i), ",")
                        If unpack_listval_countt <> 0 Then
                            tp = ""
                            For v = 0 To unpack_listval_countt - 1
                                If v <> 0 Then tp = tp + ","
                                If Kont = 40 Then tp = tp & Val(unpack_listval(v)) * Val(mod_value1)
                                If Kont = 41 Then tp = tp & Val(unpack_listval(v)) / Val(mod_value1)
                                If Kont = 42 Then tp = tp & Val(unpack_listval(v)) + Val(mod_value1)
                                If Kont = 43 Then tp = tp & Val(unpack_listval(v)) - Val(mod_value1)
                            Next
                            update_record = True
                            unpack_data_data(i) = tp
                        End If
                        Exit For
                    End If
                Next
            End If

            ' Kont 4 marks records whose field contains mod_value1. Records that do not match keep
            ' their current mark, and every record is repacked.
            If Kont = 4 Then
                For i = 0 To unpack_data_count - 1
                    If field_namea = unpack_data_name(i) Then
                        If unpack_data_data(i).Contains(mod_value1) Then
                            unpack_svr_marked = True
                            Exit For
                        End If
                    End If
                Next
                update_record = True
            End If

            ' Kont 6 blanks mod_value1, so it overwrites or creates the field with mod_value22.
            ' Kont 5 with an empty search string fills only empty or missing fields. With a search
            ' string it replaces occurrences and creates nothing.
            If Kont = 5 Or Kont = 6 Then ' replace text 5=inside 6 =entire
                If Kont = 6 Then
                    mod_value1 = ""
                End If
                match_count = False
                For i = 0 To unpack_data_count - 1
                    If field_namea = unpack_data_name(i) Then
                        match_count = True
                        If Kont = 6 Then
                            unpack_data_data(i) = mod_value22
                        Else
                            If mod_value1 = "" Then
                                If unpack_data_data(i) = "" Then 'new
                                    unpack_data_data(i) = mod_value22
                                End If
                            Else
                                unpack_data_data(i) = unpack_data_data(i).Replace(mod_value1, mod_value22)
                            End If
                        End If
                    End If
                Next
                If match_count = False And mod_value1 = "" Then
                    Call chk_array("unpack", 5, 1, False)
                    unpack_data_name(unpack_data_count) = field_namea
                    unpack_data_data(unpack_data_count) = mod_value22
                    unpack_data_count = unpack_data_count + 1
                End If
                update_record = True
            End If

            ' Kont 71 counts records that decode to at least one vertex.
            If Kont = 71 Then
                If unpack_svr_xyz_NOT_FIELDSs <> "" Then
                    Call decode_xyz_field_stringy(unpack_svr_xyz_NOT_FIELDSs, -1)
                    If xyz_count <> 0 Then
                        modify_data_file = modify_data_file + 1
                    End If
                End If
            End If

            ' A path with more than three vertices whose last vertex repeats the first in x, y and
            ' z loses that repeated vertex, and type 2 becomes 3. For example, five vertices with
            ' the fifth equal to the first are stored as four.
            If Kont = 2 Then 'close boundary
                If unpack_svr_xyz_NOT_FIELDSs <> "" Then
                    Call decode_xyz_field_stringy(unpack_svr_xyz_NOT_FIELDSs, -1)
                    If xyz_count <> 0 Then
                        If xyz_count > 3 Then
                            If xyz_array(0, 0) = xyz_array(0, xyz_count - 1) Then
                                If xyz_array(1, 0) = xyz_array(1, xyz_count - 1) Then
                                    If xyz_array(2, 0) = xyz_array(2, xyz_count - 1) Then
                                        xyz_count = xyz_count - 1
                                        If unpack_svr_mtypa_NOT_FIELDS = 2 Or
                                        unpack_svr_mtypa_NOT_FIELDS = 3 Then unpack_svr_mtypa_NOT_FIELDS = 3
                                        unpack_svr_xyz_NOT_FIELDSs = store_convert_mxyz(1, -1)
                                        update_record = True
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If

            ' The name "mapxyz" clears the coordinate string itself; any other name clears that
            ' field's value.
            If Kont = 7 Then
                If field_namea = "mapxyz" Then
                    unpack_svr_xyz_NOT_FIELDSs = ""
                Else
                    For i = 0 To unpack_data_count - 1
                        If field_namea = unpack_data_name(i) Then
                            unpack_data_data(i) = ""
                        End If
                    Next
                End If
                update_record = True
            End If

            ' Each vertex is converted through dxf_form and read back from dxf_form.easting and
            ' northing, leaving z unchanged. Kont 1000 does this in two calls, Kont 1001 in one.
            If Kont = 1000 Or Kont = 1001 Then 'translate osg/utm
                If unpack_svr_xyz_NOT_FIELDSs <> "" Then
                    Call decode_xyz_field_stringy(unpack_svr_xyz_NOT_FIELDSs, -1)
                    If xyz_count <> 0 Then
                        For mm = 0 To xyz_count - 1
                            If Kont = 1000 Then
                                Call dxf_form.conv_wgs84_to_osg(xyz_array(0, mm), xyz_array(1, mm), 0)
                                Call dxf_form.Conv_to_OS(dxf_form.easting, dxf_form.northing)
                            End If
                            If Kont = 1001 Then
                                Call dxf_form.Conv_to_UTM(xyz_array(0, mm), xyz_array(1, mm))
                            End If
                            xyz_array(0, mm) = dxf_form.easting
                            xyz_array(1, mm) = dxf_form.northing
                        Next
                        unpack_svr_xyz_NOT_FIELDSs = store_convert_mxyz(1, -1)
                        update_record = True
                    End If
                End If
            End If

            If Kont = 30 Then
                If unpack_svr_xyz_NOT_FIELDSs <> "" Then
                    Call decode_xyz_field_stringy(unpack_svr_xyz_NOT_FIELDSs, -1)
                    If xyz_count <> 0 Then
                        For mm = 0 To xyz_count - 1
                            xyz_array(0, mm) = xyz_array(0, mm) + c
                            xyz_array(1, mm) = xyz_array(1, mm) + d
                            xyz_array(2, mm) = xyz_array(2, mm) + e
                        Next
                        unpack_svr_xyz_NOT_FIELDSs = store_convert_mxyz(1, -1)
                        update_record = True
                    End If
                End If
            End If

            ' Kont 31 scales each axis by its own factor, so a zero factor collapses that axis.
            If Kont = 31 Then
                If unpack_svr_xyz_NOT_FIELDSs <> "" Then
                    Call decode_xyz_field_stringy(unpack_svr_xyz_NOT_FIELDSs, -1)
                    If xyz_count <> 0 Then
                        For mm = 0 To xyz_count - 1
                            xyz_array(0, mm) = xyz_array(0, mm) * c
                            xyz_array(1, mm) = xyz_array(1, mm) * d
                            xyz_array(2, mm) = xyz_array(2, mm) * e
                        Next
                        unpack_svr_xyz_NOT_FIELDSs = store_convert_mxyz(1, -1)
                        update_record = True
                    End If
                End If
            End If

            ' Kont 34, 33 and 32 set type 1, 2 and 3 only for records with more than one vertex.
            If Kont = 34 Then
                If unpack_svr_xyz_NOT_FIELDSs <> "" Then
                    Call decode_xyz_field_stringy(unpack_svr_xyz_NOT_FIELDSs, -1)
                    If xyz_count > 1 Then
                        unpack_svr_mtypa_NOT_FIELDS = 1
                        update_record = True
                    End If
                End If
            End If
            If Kont = 33 Then
                If unpack_svr_xyz_NOT_FIELDSs <> "" Then
                    Call decode_xyz_field_stringy(unpack_svr_xyz_NOT_FIELDSs, -1)
                    If xyz_count > 1 Then
                        unpack_svr_mtypa_NOT_FIELDS = 2
                        update_record = True
                    End If
                End If
            End If
            If Kont = 32 Then
                If unpack_svr_xyz_NOT_FIELDSs <> "" Then
                    Call decode_xyz_field_stringy(unpack_svr_xyz_NOT_FIELDSs, -1)
                    If xyz_count > 1 Then
                        unpack_svr_mtypa_NOT_FIELDS = 3
                        update_record = True
                    End If
                End If
            End If

            ' Each record is written back once. Branches that only read or count leave
            ' update_record False, so data(ii) stays as it was.
            If update_record = True Then
                data(ii) = repack_data_line()
            End If
        Next
        ' After the scan, row 1 of fields_mandatoryy is cleared for every field that was empty in
        ' all records.
        If Kont = 19 Then
            For i = 0 To fields_count - 1
                If change_value(i) = False Then
                    fields_mandatoryy(1, i) = False
                End If
            Next
        End If
        Return modify_data_file
    End Function

End Module
