' Evaluates a small per-field formula language that builds a field's value from numbers, other
' fields' data and jumps between named routines. calc_formula_user_linee reads formula lines of
' six columns each, starting in routine "Start". It keeps a working list of doubles in
' result_double/result_count, an optional text result, and a saved list that the srv, use, asv,
' dsv, msv and ssv lines act on. Arithmetic opcodes on a line, and the action of a passing if/ik
' test, go through DO_formula_kalkk, which applies them to every current entry. Each jump is
' checked by store_seq_visited, so a routine can be entered only once per evaluation.
Imports System.IO

Partial Module main_modw
    ''' <summary>
    ''' Names of the routines entered during the current evaluation, compared without regard to
    ''' case; seq_visited_count holds how many slots are used.
    ''' </summary>
    Dim seq_visited() As String
    Dim USE_TEXT_result As Boolean
    Dim TEXT_result As String  'in case formula sends result back in a string instead of a number
    ''' <summary>
    ''' Number of valid entries in result_double; 0 means no current result, and then the field is
    ''' written empty at the end.
    ''' </summary>
    Dim result_count As Integer
    ''' <summary>
    ''' Working result list; the arithmetic opcodes act on entries 0 to result_count - 1, and
    ''' single-value operations use entry 0.
    ''' </summary>
    Dim result_double(0) As Double
    Dim result_count_store As Integer
    ''' <summary>
    ''' Saved copy of the results made by srv; it has result_count_store + 1 slots.
    ''' </summary>
    Dim result_double_storea() As Double
    ''' <summary>
    ''' Set by the first srv and never cleared in this module, so a later evaluation's use or asv
    ''' can still act on results saved earlier.
    ''' </summary>
    Dim result_stored As Boolean

    ''' <summary>
    ''' Applies one arithmetic opcode to every current result entry and returns False only when an
    ''' operand cannot be read or a square root gets a negative input; in both cases the field's
    ''' data has already been cleared.
    ''' </summary>
    Private Function DO_formula_kalkk(oper As String, indx As Integer, datar As String) As Boolean
        Dim xe As Integer
        If oper = "mu" Then 'multiply by
            If result_count <> 0 Then
                get_snum = get_a_single_valuee(indx, datar)
                If get_snum < 0 Then
                    fields_userdata(indx) = ""
                    Return False
                End If
                ' get_a_single_valuee returns a negative code on failure, 100 for the first
                ' current result and 101 for the count; any other code leaves the value already in
                ' getavalue in use. With results 3,5 and an operand of 2, mu gives 6,10.
                If get_snum = 100 Then getavalue = result_double(0)
                If get_snum = 101 Then getavalue = result_count
                For xe = 0 To result_count - 1
                    result_double(xe) = result_double(xe) * getavalue
                Next
            End If
        End If
        If oper = "di" Then 'divide by
            If result_count <> 0 Then
                get_snum = get_a_single_valuee(indx, datar)
                If get_snum < 0 Then
                    fields_userdata(indx) = ""
                    Return False
                End If
                If get_snum = 100 Then getavalue = result_double(0)
                If get_snum = 101 Then getavalue = result_count
                For xe = 0 To result_count - 1
                    ' A zero divisor gives Infinity or NaN in Double arithmetic rather than
                    ' raising an error.
                    result_double(xe) = result_double(xe) / getavalue
                Next
            End If
        End If
        If oper = "rd" Then 'round
            If result_count <> 0 Then
                For xe = 0 To result_count - 1
                    ' datar must convert to an integer digit count or Convert.ToInt32 throws;
                    ' Math.Round rounds midpoints to even by default, so 2.5 with 0 digits gives
                    ' 2.
                    result_double(xe) = Math.Round(result_double(xe), Convert.ToInt32(datar))
                Next
            End If
        End If
        If oper = "adm" Then 'add many
            If result_count = 0 Then
                ' Only slot 0 is zeroed; result_count stays 0, so a later output still comes out
                ' empty.
                result_double(0) = 0
            Else
                ' Collapses the list to its sum, so 1,2,3 becomes a single entry 6 with
                ' result_count 1.
                Dim bd As Double = 0
                For xe = 0 To result_count - 1
                    bd = bd + result_double(xe)
                Next
                result_double(0) = bd
                result_count = 1
            End If
        End If
        If oper = "sq" Then 'square value(s)
            If result_count <> 0 Then
                For xe = 0 To result_count - 1
                    result_double(xe) = result_double(xe) * result_double(xe)
                Next
            End If
        End If
        If oper = "sr" Then 'get Square Root of value(s)
            If result_count <> 0 Then
                For xe = 0 To result_count - 1
                    ' Entries before the negative one have already been square-rooted when this
                    ' returns with status -6.
                    If result_double(xe) < 0 Then
                        fields_userdata(indx) = ""
                        fields_formula_statuss(indx) = -6
                        Return False
                    End If
                    result_double(xe) = Math.Sqrt(result_double(xe))
                Next
            End If
        End If
        If oper = "ad" Then 'add
            If result_count <> 0 Then
                get_snum = get_a_single_valuee(indx, datar)
                If get_snum < 0 Then
                    fields_userdata(indx) = ""
                    Return False
                End If
                If get_snum = 100 Then getavalue = result_double(0)
                If get_snum = 101 Then getavalue = result_count
                For xe = 0 To result_count - 1
                    result_double(xe) = result_double(xe) + getavalue
                Next
            End If
        End If
        If oper = "su" Then 'subtract
            If result_count <> 0 Then
                get_snum = get_a_single_valuee(indx, datar)
                If get_snum < 0 Then
                    fields_userdata(indx) = ""
                    Return False
                End If
                If get_snum = 100 Then getavalue = result_double(0)
                If get_snum = 101 Then getavalue = result_count
                For xe = 0 To result_count - 1
                    result_double(xe) = result_double(xe) - getavalue
                Next
            End If
        End If
        ' Any opcode not handled above returns True without change, which lets the caller pass
        ' every line's first column through here.
        Return True
    End Function

    ''' <summary>
    ''' Returns False when formula_calc_sub was already entered, otherwise records it. Because of
    ''' this, any routine runs at most once per evaluation, even without a true loop: Start, go A,
    ''' go B, go A fails on the second A.
    ''' </summary>
    Private Function store_seq_visited() As Boolean
        'See if sub seq was already entered
        Dim dd As Integer
        For dd = 0 To seq_visited_count - 1
            If formula_calc_sub.ToUpper = seq_visited(dd).ToUpper Then
                Return False
            End If
        Next
        ' Preserve keeps the recorded names, and the size count + 1 leaves one spare slot beyond
        ' the name being added.
        ReDim Preserve seq_visited(seq_visited_count + 1)
        seq_visited(seq_visited_count) = formula_calc_sub
        seq_visited_count = seq_visited_count + 1
        Return True
    End Function

    ''' <summary>
    ''' Loads result_double from either a numeric literal or a target field's comma-separated
    ''' numbers, returning 0 on success and -1 on failure after clearing the field.
    ''' </summary>
    Private Function get_a_mult_value(minidex As Integer, dat1 As String) As Short
        'gets either sent string value (text or single number), or a multivalued targeted data
        If chk_negnumber_string_is_legal(dat1) Then
            result_double(0) = Val(dat1)
            result_count = 1
        Else ' targeted field
            get_targ_data(minidex, dat1)
            If get_targ_data_return < 0 Then
                fields_userdata(minidex) = ""
                Return -1
            End If
            ' The target's data must be entirely numeric; otherwise status -3 is set.
            If chk_mult_negnumber_string_is_lega(get_targ_data_data, True) < 0 Then
                fields_userdata(minidex) = ""
                fields_formula_statuss(minidex) = -3 'string in formula must not equal a number
                Return -1
            End If
            unpack_list_stringss(get_targ_data_data, ",")
            result_count = unpack_listval_countt
            If result_count <> 0 Then
                ' The "rdub" check is made before the loop writes result_count entries into
                ' result_double.
                chk_array("rdub", result_count, -1, True)
                Dim x As Short
                For x = 0 To result_count - 1
                    result_double(x) = Val(unpack_listval(x))
                Next
            End If
        End If
        Return 0
    End Function

    ''' <summary>
    ''' Runs the formula for field findex, line by line. Each line's first column is tested against
    ''' every opcode in turn, and it also always passes through DO_formula_kalkk. It ends at the end
    ''' of the formula lines or at ?EXIT and then writes the result into fields_userdata(findex),
    ''' with status 1 on success or a negative status on some failures.
    ''' </summary>
    Private Sub calc_formula_user_linee(findex As Integer)
        '*****************processes formula line by line*************
        ' findex is the index of the field being processed
        Dim i, xe, dex As Integer
        Dim form1, form2, form3, form4, form5, form6 As String
        '1st index=0 where compare 1st data is set, 1 = compare, 2 = compare 2nd data, 3 = to do oper, 4 = operand for oper, 5 = subtract ratio as constant, 6 = done indicator
        If formula_count = 0 Then
            fields_formula_statuss(findex) = -7 'no formula
            fields_userdata(findex) = ""
            Exit Sub
        End If
        ' Every evaluation starts from one result of 0 and no text result, but the saved results
        ' are left untouched.
        result_double(0) = 0
        result_count = 1  'count# of entries in targ_result
        TEXT_result = ""
        USE_TEXT_result = False
        ' Index -1 with routine "Start" makes get_next_formula_line begin at the first line of
        ' Start, and recording Start stops a later go from re-entering it.
        formula_calc_index = -1
        formula_calc_sub = "Start"
        ReDim seq_visited(0)
        seq_visited_count = 0
        store_seq_visited()
        Do
            If get_next_formula_line() < 0 Then Exit Do
            form1 = formula(0, formula_calc_index)
            form2 = formula(1, formula_calc_index)
            form3 = formula(2, formula_calc_index)
            form4 = formula(3, formula_calc_index)
            form5 = formula(4, formula_calc_index)
            form6 = formula(5, formula_calc_index)
            ' Saves the current list; the current entries are zeroed but result_count is kept, so
            ' the same count of zeros stays in use.
            If form1 = "srv" Then 'saveresults
                result_count_store = result_count
                ReDim result_double_storea(result_count_store)
                For i = 0 To result_count - 1  'transfer the result_double data
                    result_double_storea(i) = result_double(i)
                    result_double(i) = 0  'advise zero initial to avoid error
                Next
                result_stored = True
            End If
            If form1 = "use" Then 'use results
                If result_stored Then
                    result_count = result_count_store
                    ' The working array is resized to the saved count + 1 and refilled; the saved
                    ' copy stays available for another use.
                    ReDim result_double(result_count_store)
                    For i = 0 To result_count_store - 1
                        result_double(i) = result_double_storea(i)
                    Next
                End If
            End If
            ' A single current value is added to every saved entry; otherwise entries pair by
            ' index over the shorter count, so saved 10,20,30 with current 1,2 gives 11,22,30.
            If form1 = "asv" Then 'add to savedresults
                If result_stored = True Then
                    If result_count = 1 Then
                        For i = 0 To result_count_store - 1
                            result_double_storea(i) = result_double_storea(i) + result_double(0)
                        Next
                    Else ' add array to stored_array
                        dex = result_count
                        If dex > result_count_store Then dex = result_count_store
                        For i = 0 To dex - 1
                            result_double_storea(i) = result_double_storea(i) + result_double(i)
                        Next
                    End If
                End If
            End If
            ' Same pairing as asv; dividing by a zero entry leaves Infinity or NaN in the saved
            ' list.
            If form1 = "dsv" Then 'divide savedresults by
                If result_stored = True Then
                    If result_count = 1 Then
                        For i = 0 To result_count_store - 1
                            result_double_storea(i) = result_double_storea(i) / result_double(0)
                        Next
                    Else ' divide array by stored_array  of results
                        dex = result_count
                        If dex > result_count_store Then dex = result_count_store
                        For i = 0 To dex - 1
                            result_double_storea(i) = result_double_storea(i) / result_double(i)
                        Next
                    End If
                End If
            End If
            ' Same pairing as asv, multiplying: saved 2,3 with a single current 5 gives 10,15.
            If form1 = "msv" Then 'long multiply
                If result_stored = True Then
                    If result_count = 1 Then
                        For i = 0 To result_count_store - 1
                            result_double_storea(i) = result_double_storea(i) * result_double(0)
                        Next
                    Else ' multiply saved with cureent arraya
                        dex = result_count
                        If dex > result_count_store Then dex = result_count_store
                        For i = 0 To dex - 1
                            result_double_storea(i) = result_double_storea(i) * result_double(i)
                        Next
                    End If
                End If
            End If
            ' Unlike asv, dsv and msv, a single current value is not spread here; entries pair by
            ' index over the shorter count only. With saved 10,20,30 and current 4, ssv gives
            ' 6,20,30 while asv gives 14,24,34.
            If form1 = "ssv" Then 'subtract results array from savedresults with corresponding index numbers
                If result_stored = True Then
                    dex = result_count
                    If dex > result_count_store Then dex = result_count_store
                    For i = 0 To dex - 1
                        result_double_storea(i) = result_double_storea(i) - result_double(i)
                    Next
                End If
            End If
            ' ?EXIT ends the loop normally, so the final output below is still written.
            If form1 = "go" Then 'goto subroutine
                If form2 = "?EXIT" Then Exit Do
                ' Resetting the index to -1 makes the next line read come from the start of the
                ' new routine.
                formula_calc_index = -1
                formula_calc_sub = form2
                If store_seq_visited() = False Then
                    fields_userdata(findex) = ""
                    fields_formula_statuss(findex) = -8 'routine sequence repeated
                    Exit Sub
                End If
            End If
            ' Sets the field named in column 2 from column 4: a numeric literal, another field's
            ' data, or one of ?COUNT, ?VALUE_RESULT or ?TEXT_RESULT; an unknown target or source
            ' name is silently skipped.
            If form1 = "fe" Then 'field equals
                dex = get_field_index_from_name(form2)
                If dex >= 0 Then
                    If chk_negnumber_string_is_legal(form4) = True Then
                        fields_userdata(dex) = form4
                    Else
                        xe = get_field_index_from_name(form4)
                        If xe >= 0 Then
                            fields_userdata(dex) = fields_userdata(xe)
                        Else
                            If form4 = "?COUNT" Then
                                fields_userdata(dex) = result_count
                            End If
                            If form4 = "?VALUE_RESULT" Then
                                fields_userdata(dex) = result_double(0)
                            End If
                            If form4 = "?TEXT_RESULT" Then
                                fields_userdata(dex) = TEXT_result
                            End If
                        End If
                    End If
                End If
            End If
            ' tre stores a literal text result, tref copies another field's data and fails with
            ' status -10 on an unknown name, and utr makes the text result the field's final
            ' output.
            If form1 = "tre" Then 'text_result equals
                TEXT_result = form2
            End If
            If form1 = "tref" Then  'text_result formula equals
                xe = get_field_index_from_name(form2)
                If xe < 0 Then
                    fields_userdata(findex) = ""
                    fields_formula_statuss(findex) = -10 'name does not exist
                    Exit Sub
                Else
                    TEXT_result = fields_userdata(xe)
                End If
            End If
            If form1 = "utr" Then  'use text results
                USE_TEXT_result = True
            End If
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            If form1 = "eq" Then 'equals
                ' ?COUNT is replaced by the current count as text, so it then passes the
                ' numeric-literal test below.
                If form2 = "?COUNT" Then form2 = result_count
                If chk_negnumber_string_is_legal(form2) = True Then
                    ' The numeric string is converted implicitly to Double and replaces the whole
                    ' list with one entry.
                    result_double(0) = form2
                    result_count = 1
                Else
                    get_targ_data(findex, form2)
                    If get_targ_data_return < 0 Then
                        fields_userdata(findex) = ""
                        Exit Sub
                    End If
                    ' A fully numeric target list replaces the results. Otherwise extract_a_value
                    ' must yield a value, or status -3 is set.
                    If chk_mult_negnumber_string_is_lega(get_targ_data_data, True) >= 0 Then
                        unpack_list_stringss(get_targ_data_data, ",")
                        result_count = unpack_listval_countt
                        If result_count <> 0 Then
                            chk_array("rdub", result_count, -1, True)
                            For xe = 0 To result_count - 1
                                result_double(xe) = Val(unpack_listval(xe))
                            Next
                        End If
                    Else
                        tp = extract_a_value(get_targ_data_data)
                        If tp <> "" Then
                            result_double(0) = Val(tp)
                            result_count = 1
                        Else
                            fields_userdata(findex) = ""
                            fields_formula_statuss(findex) = -3 'string in formula must not equal a number
                            Exit Sub
                        End If
                    End If
                End If
            End If
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            If DO_formula_kalkk(form1, findex, form2) = False Then Exit Sub
            ' Conditional line: column 2 is the left operand, column 3 the comparator, column 4
            ' the right operand, and columns 5 and 6 the action taken when the test passes.
            ' Nothing is tested when result_count is 0.
            If form1 = "if" Or form1 = "ik" Then 'if
                Dim indeks As Integer
                Dim ashane As Boolean
                Dim getaval As Double
                Dim getaval2 As Double
                Dim getaval3 As Double
                Dim es_value1, es_value2 As String
                es_value1 = ""
                es_value2 = ""
                If result_count <> 0 Then
                    ashane = False
                    Dim knyx As Boolean = False
                    If form1 = "ik" Then knyx = True
                    ' ik reads its left side as text: a field's data if column 2 names a field,
                    ' else the text result for ?TEXT_RESULT, else the literal itself.
                    If knyx Then
                        indeks = get_field_index_from_name(form2)
                        If indeks >= 0 Then
                            es_value1 = fields_userdata(indeks)
                        Else
                            If form2 = "?TEXT_RESULT" Then
                                es_value1 = TEXT_result
                            Else
                                es_value1 = form2
                            End If
                        End If
                    End If
                    ' if reads its left side as a number through get_a_single_valuee, using the
                    ' same 100/101 codes as DO_formula_kalkk.
                    If form1 = "if" Then 'get single > or < value
                        get_snum = get_a_single_valuee(findex, form2)
                        If get_snum < 0 Then
                            fields_userdata(findex) = ""
                            Exit Sub
                        End If
                        If get_snum = 100 Then getavalue = result_double(0)
                        If get_snum = 101 Then getavalue = result_count
                        getaval = getavalue
                    End If
                    ' Text comparators take the right side as a literal (et, ex, ct) or as a named
                    ' field's data (ej, ef); every other comparator reads column 4 as a number.
                    If form3 = "et" Or form3 = "ej" Or form3 = "ex" Or form3 = "ef" Or form3 = "ct" Then
                        If form3 = "et" Or form3 = "ex" Or form3 = "ct" Then es_value2 = form4
                        If form3 = "ej" Or form3 = "ef" Then
                            indeks = get_field_index_from_name(form4)
                            If indeks < 0 Then
                                fields_userdata(findex) = ""
                                fields_formula_statuss(findex) = -10
                                Exit Sub
                            Else
                                es_value2 = fields_userdata(indeks)
                            End If
                        End If
                    Else
                        get_snum = get_a_single_valuee(findex, form4)
                        If get_snum < 0 Then
                            fields_userdata(findex) = ""
                            Exit Sub
                        End If
                        If get_snum = 100 Then getavalue = result_double(0)
                        If get_snum = 101 Then getavalue = result_count
                        getaval2 = getavalue
                    End If

                    ' Text comparators are checked only for ik and numeric ones only for if, so
                    ' any other pairing leaves the test false.
                    If knyx Then
                        If form3 = "ex" Or form3 = "ef" Then
                            If es_value1 <> "" And es_value2 <> "" Then
                                ' ex/ef compare only the first character without regard to case,
                                ' so "Granite" matches "gr" here and in ct, but not under et.
                                If Mid(es_value1, 1, 1).ToUpper = Mid(es_value2, 1, 1).ToUpper Then
                                    ashane = True
                                End If
                            End If
                        End If
                        If form3 = "et" Or form3 = "ej" Then
                            If es_value1.ToUpper = es_value2.ToUpper Then
                                ashane = True
                            End If
                        End If
                        If form3 = "ct" Then
                            If es_value1.ToUpper.Contains(es_value2.ToUpper) Then ashane = True
                        End If
                    Else
                        If form3 = "eq" Then
                            If getaval = getaval2 Then ashane = True
                        End If
                        If form3 = "ne" Then
                            If getaval <> getaval2 Then ashane = True
                        End If
                        If form3 = "gt" Then
                            If getaval > getaval2 Then ashane = True
                        End If
                        If form3 = "gte" Then
                            If getaval >= getaval2 Then ashane = True
                        End If
                        If form3 = "lt" Then
                            If getaval < getaval2 Then ashane = True
                        End If
                        If form3 = "lte" Then
                            If getaval <= getaval2 Then ashane = True
                        End If
                    End If
                    ' A passing test runs the action in column 5 with column 6 as its operand; go
                    ' here behaves like a go line, including ?EXIT and the repeat check.
                    If ashane = True Then
                        If form5 = "go" Then 'get ready to run the subroutine
                            If form6 = "?EXIT" Then Exit Do
                            formula_calc_index = -1
                            formula_calc_sub = form6
                            If store_seq_visited() = False Then
                                fields_userdata(findex) = ""
                                fields_formula_statuss(findex) = -8 'routine sequence repeated
                                Exit Sub
                            End If
                        End If
                        ' Arithmetic actions act on the whole list, as on a normal line;
                        ' non-arithmetic actions pass through unchanged.
                        If DO_formula_kalkk(form5, findex, form6) = False Then Exit Sub
                        ' This eq sets only entry 0 and keeps result_count, unlike the eq line,
                        ' which replaces the whole list.
                        If form5 = "eq" Then
                            get_snum = get_a_single_valuee(findex, form6)
                            If get_snum < 0 Then
                                fields_userdata(findex) = ""
                                Exit Sub
                            End If
                            If get_snum = 100 Then
                                getavalue = result_double(0)
                            Else
                                If get_snum = 101 Then
                                    getavalue = result_count
                                End If
                            End If
                            getaval3 = getavalue
                            result_double(0) = getaval3
                        End If
                        If form5 = "tre" Then 'text_result equals
                            TEXT_result = form6
                        End If
                        If form5 = "tref" Then  'text_result formula equals
                            indeks = get_field_index_from_name(form6)
                            If indeks < 0 Then
                                fields_userdata(findex) = ""
                                fields_formula_statuss(findex) = -10 'name does not exist
                                Exit Sub
                            Else
                                TEXT_result = fields_userdata(indeks)
                            End If
                        End If
                        ' fevr writes the first numeric result and fetr the text result into the
                        ' field named in column 6; an unknown name is skipped.
                        If form5 = "fevr" Then 'fields_equal value result
                            dex = get_field_index_from_name(form6)
                            If dex >= 0 Then
                                fields_userdata(dex) = result_double(0)
                            End If
                        End If
                        If form5 = "fetr" Then 'fields_equal text result
                            dex = get_field_index_from_name(form6)
                            If dex >= 0 Then
                                fields_userdata(dex) = TEXT_result
                            End If
                        End If
                    End If
                End If
            End If
        Loop
        ' utr on any line makes the text result the output even when numeric results exist.
        If USE_TEXT_result Then
            fields_userdata(findex) = TEXT_result
            fields_formula_statuss(findex) = 1 'formula executed
        Else
            ' With no results the field is cleared and the status is left as it was.
            If result_count = 0 Then
                fields_userdata(findex) = "" 'reset
            Else
                fields_userdata(findex) = ""
                ' Entries are joined with commas, so results 1.5 and 2 become "1.5,2".
                For xe = 0 To result_count - 1
                    If xe <> 0 Then fields_userdata(findex) = fields_userdata(findex) + ","
                    fields_userdata(findex) = fields_userdata(findex) + CStr(result_double(xe))
                Next
                fields_formula_statuss(findex) = 1 'formula executed
            End If
        End If
    End Sub

    ''' <summary>
    ''' Appends a field named "mapxyz" unless one already exists, returning True only when it adds
    ''' the field.
    ''' </summary>
    Friend Function add_an_xyz_field() As Boolean
        Dim findex As Integer = get_field_index_from_name("mapxyz")
        If findex >= 0 Then Return False
        ' The array check and the blank preset run before slot fields_count is filled; the count
        ' is raised only after every property is set.
        chk_field_arrayyy(5, False, fields_count)
        preset_blank_fields(fields_count)
        fields_grid_width(fields_count) = 67
        fields_gridtitle(fields_count) = "Map XYZ" 'up to 19 alphanum characters. * is option for line1
        fields_edittitle(fields_count) = "XYZ"
        fields_namee(fields_count) = "mapxyz"
        fields_typk(fields_count) = 100
        fields_count = fields_count + 1
        Return True
    End Function
End Module
