' Reads two line-based text formats into the form's shared state. The first is database template
' files, whose lines are applied one at a time by a parser keyed on each line's leading
' characters. The second is an older single-file map format, whose "@" records become map entries.
' Template loading first checks the file's header line, then picks a load mode from a caller flag
' and the current data count. When a field comparison reports a mismatch, it asks the user before
' going on. The map loader resets layer, image and DXF settings before reading, and both loaders
' read through the shared reader sr opened by open_sr.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System
Imports System.Drawing
Imports System.IO
Imports System.Windows.Forms
Imports System.Text
Imports Microsoft.Win32


Partial Friend Class Form1
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Applies one template line to shared state, chosen by the line's leading characters. Field
    ''' attributes go into the slot at temp_fields_base + temp_fields_count, so a record's attribute
    ''' lines must come before the "~" line that closes it. For example, with a base of 10 and a
    ''' count of 2, "CDepth" sets fields_namee(12) to "Depth". A following "~" raises the count to 3
    ''' and prepares slot 13.
    ''' </summary>
    Friend Sub scan_for_template_entryy(ByVal doing_check As Boolean, ByVal qtp As String)
        '********************************************************************************************************
        '* scan_for_template extracts all the relevant database template information                            *
        '* relevant to the present database template record being imported                                      *
        '* from the loaded up database template file first extracted from the present database *
        '* and stored in a ASCII file                                                                           *
        '********************************************************************************************************

        If Len(qtp) = 0 Then Exit Sub

        If Len(qtp) >= 3 Then

            If Mid(qtp, 1, 3) = "*Qa" Then
                list_header_factorr = Val(Mid(qtp, 4))
                ' A zero, negative or non-numeric value, as in "*Qa0", falls back to a factor of
                ' 1.
                If list_header_factorr <= 0 Then list_header_factorr = 1
            End If

            If Mid(qtp, 1, 3) = "*Qb" Then list_screen_row_header = CBool(Mid(qtp, 4))

        End If

        ' The single-letter prefixes are case-sensitive, so "b" and "B" fill different arrays.
        ' Each stores everything after the first character, either as text or through Val, CBool
        ' or direct assignment.
        If Mid(qtp, 1, 1) = "A" Then fields_grid_width(temp_fields_base + temp_fields_count) = Mid(qtp, 2, Len(qtp) - 1)
        If Mid(qtp, 1, 1) = "B" Then fields_gridtitle(temp_fields_base + temp_fields_count) = Mid(qtp, 2, Len(qtp) - 1)
        If Mid(qtp, 1, 1) = "C" Then fields_namee(temp_fields_base + temp_fields_count) = Mid(qtp, 2, Len(qtp) - 1)
        If Mid(qtp, 1, 1) = "D" Then fields_typk(temp_fields_base + temp_fields_count) = Mid(qtp, 2, Len(qtp) - 1)
        If Mid(qtp, 1, 1) = "F" Then fields_min_limitt(temp_fields_base + temp_fields_count) = Val(Mid(qtp, 2, Len(qtp) - 1))
        If Mid(qtp, 1, 1) = "G" Then fields_max_limit(temp_fields_base + temp_fields_count) = Val(Mid(qtp, 2, Len(qtp) - 1))
        If Mid(qtp, 1, 1) = "I" Then fields_controldata(temp_fields_base + temp_fields_count) = Mid(qtp, 2, Len(qtp) - 1)
        If Mid(qtp, 1, 1) = "K" Then fields_limit(temp_fields_base + temp_fields_count) = CBool(Mid(qtp, 2, Len(qtp) - 1))
        If Mid(qtp, 1, 1) = "M" Then fields_aux_option_1(temp_fields_base + temp_fields_count) = Val(Mid(qtp, 2, Len(qtp) - 1))
        If Mid(qtp, 1, 1) = "N" Then fields_aux_option_2(temp_fields_base + temp_fields_count) = Val(Mid(qtp, 2, Len(qtp) - 1))
        ' The same mandatory flag is written to both rows 0 and 1 of the field's column.
        If Mid(qtp, 1, 1) = "R" Then fields_mandatoryy(0, temp_fields_base + temp_fields_count) = CBool(Mid(qtp, 2, Len(qtp) - 1)) : fields_mandatoryy(1, temp_fields_base + temp_fields_count) = fields_mandatoryy(0, temp_fields_base + temp_fields_count)
        If Mid(qtp, 1, 1) = "S" Then fields_soptionxx(temp_fields_base + temp_fields_count) = Mid(qtp, 2, Len(qtp) - 1)
        If Mid(qtp, 1, 1) = "T" Then fields_aux_option_1_data(temp_fields_base + temp_fields_count) = Mid(qtp, 2, Len(qtp) - 1)
        If Mid(qtp, 1, 1) = "U" Then fields_aux_option_2_datar(temp_fields_base + temp_fields_count) = Mid(qtp, 2, Len(qtp) - 1)
        If Mid(qtp, 1, 1) = "V" Then fields_unitz(temp_fields_base + temp_fields_count) = Val(Mid(qtp, 2, Len(qtp) - 1))
        If Mid(qtp, 1, 1) = "W" Then fields_edittitle(temp_fields_base + temp_fields_count) = Mid(qtp, 2, Len(qtp) - 1)
        If Mid(qtp, 1, 1) = "b" Then fields_panel_line(temp_fields_base + temp_fields_count) = CBool(Mid(qtp, 2, Len(qtp) - 1))
        If Mid(qtp, 1, 1) = "d" Then fields_qpik_start(temp_fields_base + temp_fields_count) = Val(Mid(qtp, 2, Len(qtp) - 1))
        If Mid(qtp, 1, 1) = "e" Then fields_qpik_inc(temp_fields_base + temp_fields_count) = Val(Mid(qtp, 2, Len(qtp) - 1))
        If Mid(qtp, 1, 1) = "f" Then fields_aux_option_3_data(temp_fields_base + temp_fields_count) = Mid(qtp, 2, Len(qtp) - 1)
        If Mid(qtp, 1, 1) = "P" Then fields_sortedd(temp_fields_base + temp_fields_count) = CBool(Mid(qtp, 2, Len(qtp) - 1))
        If Mid(qtp, 1, 1) = "Q" Then fields_PreFILLdatar(temp_fields_base + temp_fields_count) = Mid(qtp, 2, Len(qtp) - 1)
        If Mid(qtp, 1, 1) = "g" Then fields_VARZdatar(temp_fields_base + temp_fields_count) = Mid(qtp, 2, Len(qtp) - 1)

        ' "~" closes the current field record and moves on to the next slot, which is checked
        ' against the array size and preset blank before any later attribute lines fill it.
        If Mid(qtp, 1, 1) = "~" Then
            temp_fields_count = temp_fields_count + 1
            chk_field_arrayyy(5, False, temp_fields_base + temp_fields_count)
            preset_blank_fields(temp_fields_base + temp_fields_count)
        End If

        ' In check mode only the list header settings and field records are applied. The remaining
        ' keys, including naza, colour, symbol and map settings, are left untouched.
        If doing_check Then Exit Sub

        ' Every line, whatever its prefix, is also handed to these two scanners in load mode.
        scan_for_template_varz(qtp)
        scan_for_template_resourcez(qtp)


        If Len(qtp) >= 3 Then

            ' naza_count only advances on "*N4", so the "*N2", "*N3" and "*N5" lines of an entry
            ' must come between its "*N1" and "*N4". For "*N5", any nonzero value gives True.
            If Mid(qtp, 1, 3) = "*N1" Then chk_array("site", 1, 1, False) : naza_dd(naza_count) = Mid(qtp, 4)
            If Mid(qtp, 1, 3) = "*N2" Then naza_tit(naza_count) = Mid(qtp, 4)
            If Mid(qtp, 1, 3) = "*N3" Then naza_utextt(naza_count) = Mid(qtp, 4)
            If Mid(qtp, 1, 3) = "*N5" Then naza_sorted(naza_count) = IIf(Val(Mid(qtp, 4)) = 0, False, True)
            If Mid(qtp, 1, 3) = "*N4" Then naza_typa(naza_count) = Val(Mid(qtp, 4)) : naza_count = naza_count + 1

        End If

        ' Each of these keys replaces the whole pack with the text after its two-character prefix,
        ' so only the last such line in a template counts.
        If Len(qtp) > 2 Then If Mid(qtp, 1, 2) = "*Y" Then colour_pack = Mid(qtp, 3, Len(qtp) - 2)
        If Len(qtp) > 2 Then If Mid(qtp, 1, 2) = "*X" Then symbol_pack = Mid(qtp, 3, Len(qtp) - 2)

        If Len(qtp) > 2 Then
            ' Each "*G" line appends one map setting and advances mapsett_count, while "*H" only
            ' sets the current setting.
            If Mid(qtp, 1, 2) = "*G" Then chk_array("mapsett", 5, 1, False) : mapsett(mapsett_count) = Mid(qtp, 3, Len(qtp) - 2) : mapsett_count = mapsett_count + 1
            If Mid(qtp, 1, 2) = "*H" Then mapsett_current = Mid(qtp, 3, Len(qtp) - 2)
        End If


    End Sub

    ''' <summary>
    ''' Returns False when the file is missing, cannot be opened, or has a first line other than
    ''' "AXdbt_901_01", in which case message 6 is shown. Otherwise it returns the result of
    ''' ageti_templateqv. Only the header line is read here, and sr is closed before the path is
    ''' handed on.
    ''' </summary>
    Private Function extract_template_from_true_databaseqv(ByVal justloadit As Short, ByVal sus As String) As Boolean
        '*******************************************************************************
        '* Loads up the data files under the associated template and also grabs the    *
        '* sub database templates right down the line to the last one                  *
        '*******************************************************************************
        Dim tp As String

        If File.Exists(sus) = False Then
            extract_template_from_true_databaseqv = False
            Exit Function
        End If


        'open the template file 
        If open_sr(sus) = False Then extract_template_from_true_databaseqv = False : Exit Function

        tp = sr.ReadLine
        sr.Close()

        If tp <> "AXdbt_901_01" Then
            do_a_message(6, 0, "", True)
            extract_template_from_true_databaseqv = False
            Exit Function
        End If

        extract_template_from_true_databaseqv = ageti_templateqv(justloadit, sus)

    End Function

    ''' <summary>
    ''' Picks how to load by justik. With 0 it loads directly. With 1 it loads directly when no data
    ''' is held, and otherwise compares fields first. With 2 it only compares. A No answer to a
    ''' mismatch prompt returns False.
    ''' </summary>
    Private Function ageti_templateqv(ByVal justik As Short, ByVal mus As String) As Boolean
        '*******************************************************************************
        '* Loads up the data files under the associated template and also grabs the    *
        '* sub database templates right down the line to the last one                  *
        '*******************************************************************************
        Dim dd As Short
        If justik = 0 Then

            '***********************************************************
            '* This routine happens When the present database Is clear *
            '***********************************************************

            get_templatavv(mus, 0)

            ageti_templateqv = True
            Exit Function
        End If

        If justik = 1 Then
            ' With no records held, nothing can be lost, so the template is loaded without a
            ' comparison.
            If data_count = 0 Then

                '***********************************************************
                '* This routine happens when the present database is clear *
                '***********************************************************

                get_templatavv(mus, 0)
            Else

                '******************************************************************************
                '* This routine happens when the present database contains unsaved new data  *
                '******************************************************************************

                dd = get_templatavv(mus, 1)
                ' A negative result from the comparison call means fields were found missing, and
                ' gp_return_text is placed in the prompt text. A zero or positive result loads
                ' without asking.
                If dd < 0 Then
                    tp = "The following Fields present in the current database are not present in the loadup template." & nl & nl
                    tp = tp & gp_return_text & nl & nl
                    tp = tp & "Select yes to continue with Load Template"
                    ' Answering No returns False before any mode 0 load, so the current template
                    ' stays as it was.
                    If MsgBox(tp, MsgBoxStyle.YesNo) = MsgBoxResult.No Then Return False
                    get_templatavv(mus, 0)
                Else
                    get_templatavv(mus, 0)
                End If
            End If
        End If

        ' Mode 2 makes only the comparison call with mode 2 and never the mode 0 load. A Yes
        ' answer, or no mismatch, simply returns True.
        If justik = 2 Then
            dd = get_templatavv(mus, 2)
            If dd < 0 Then
                tp = "The following Fields present in the loadup database are not present in the current template." & nl & nl
                tp = tp & gp_return_text & nl & nl
                tp = tp & "Select yes to continue with Load Database"
                If MsgBox(tp, MsgBoxStyle.YesNo) = MsgBoxResult.No Then Return False

            End If

        End If
        ' Any justik value other than 0, 1 or 2 reaches here and returns True without calling
        ' get_templatavv.
        Return True

    End Function

    ''' <summary>
    ''' Sets the image count to zero and the current index to -1, meaning no image is selected.
    ''' </summary>
    Private Sub reset_images()
        map_bitmapp_total = 0
        map_bitmapp_currentt = -1
    End Sub

    ''' <summary>
    ''' Returns False when the file is missing, cannot be opened, or does not begin with
    ''' "AXdmp_901_01". Otherwise it resets map state, reads "@" records into entries and returns
    ''' True.
    ''' </summary>
    Friend Function load_true_mapp_pre108(ByVal sus As String) As Boolean
        Dim header_line As String

        '**********************************************************************************
        '* version with the image files stored internally, to keep only a single map file *
        '**********************************************************************************
        If File.Exists(sus) = False Then
            load_true_mapp_pre108 = False
            Exit Function
        End If

        'open the map file 
        If open_sr(sus) = False Then load_true_mapp_pre108 = False : Exit Function

        'read the first line (the file format header)
        header_line = sr.ReadLine

        ' The reader is closed here because the loop and its closing call below are skipped on
        ' this early exit.
        If header_line <> "AXdmp_901_01" Then
            sr.Close()
            load_true_mapp_pre108 = False
            Exit Function
        End If

        ' Resets the text, colour and status flags, so settings from any earlier map don't carry
        ' into this load.
        ignore_dxf_text = False
        use_map_colourr = True
        map_dxf_statass = False
        clear_list_block_stats()

        reset_dxf_countz()

        chk_array("lipodk_text", 0, -1, True)
        chk_array("lipod_xy_stak", 0, -1, True)
        chk_array("lipod_rsc_stak", 0, -1, True)
        chk_array("lipodk", 0, -1, True)
        ' Leaves a single default layer named "0" with CAD colour 7, whose program colour comes
        ' from get_col_from_cad. Every entry read below is put on layer 0.
        total_nlayers = 1
        current_nlayers = -1
        chk_array("dxf_layers", 1, -1, True)
        nlayers(0) = "0"
        nlayers_stata(0) = True
        nlayers_ltn(0) = 0
        nlayers_cadcol(0) = 7
        nlayers_prgcol(0) = get_col_from_cad(7)
        reset_images()


        'read the next two lines and throw them in the garbage as well
        header_line = sr.ReadLine
        header_line = sr.ReadLine

        'keep on reading until an End of File is detected
        Do While sr.Peek >= 0
            'read a line from the stream
            tp = Trim(sr.ReadLine)

            ' Lines are trimmed first, so blank or all-space lines are skipped, and a leading "@"
            ' is matched even after indentation.
            If Len(tp) > 0 Then

                If Mid(tp, 1, 1) = "@" Then

                    ' Only lines longer than two characters are examined, so a bare "@X" with
                    ' nothing after it does not commit a record.
                    If Len(tp) > 2 Then

                        ' These values stay set across records, because nothing clears them
                        ' between "@X" lines. A record that omits a line reuses the value from the
                        ' previous one.
                        If Mid(tp, 1, 2) = "@5" Then dxf_map_x1 = CDbl(Mid(tp, 3, Len(tp) - 2))
                        If Mid(tp, 1, 2) = "@6" Then dxf_map_x2 = CDbl(Mid(tp, 3, Len(tp) - 2))
                        If Mid(tp, 1, 2) = "@7" Then dxf_map_y1 = CDbl(Mid(tp, 3, Len(tp) - 2))
                        If Mid(tp, 1, 2) = "@8" Then dxf_map_y2 = CDbl(Mid(tp, 3, Len(tp) - 2))

                        If Mid(tp, 1, 2) = "@Q" Then map_units_factor = CInt(Mid(tp, 3, Len(tp) - 2))
                        If Mid(tp, 1, 2) = "@U" Then ignore_dxf_text = CBool(Mid(tp, 3, Len(tp) - 2))

                        If Mid(tp, 1, 2) = "@A" Then sx1 = CSng(Mid(tp, 3, Len(tp) - 2))
                        If Mid(tp, 1, 2) = "@F" Then xx1 = CDbl(Mid(tp, 3, Len(tp) - 2))
                        If Mid(tp, 1, 2) = "@G" Then yy1 = CDbl(Mid(tp, 3, Len(tp) - 2))
                        If Mid(tp, 1, 2) = "@H" Then zz1 = CDbl(Mid(tp, 3, Len(tp) - 2))

                        If Mid(tp, 1, 2) = "@I" Then xx2 = CDbl(Mid(tp, 3, Len(tp) - 2))
                        If Mid(tp, 1, 2) = "@J" Then yy2 = CDbl(Mid(tp, 3, Len(tp) - 2))
                        If Mid(tp, 1, 2) = "@K" Then zz2 = CDbl(Mid(tp, 3, Len(tp) - 2))
                        ' "@X" commits the values gathered so far as one entry. lipodixx stores
                        ' the index returned by the first send_xyz_ix call, and the later calls
                        ' add further value pairs.
                        If Mid(tp, 1, 2) = "@X" Then

                            ' Any other code in sx1 adds no entry and leaves lipoo_total
                            ' unchanged.
                            If sx1 = 10 Or sx1 = 20 Or sx1 = 30 Or sx1 = 5 Or sx1 = 77 Then

                                chk_array("lipodk", 100, 1, False)
                                liplayy(lipoo_total) = 0
                                lipodizz(lipoo_total) = -1
                                lipkode(lipoo_total) = sx1

                                ' For example, "@A20", "@F1", "@G2", "@H3", "@I4" then "@X1" gives
                                ' code 20. It sends the pairs (1, 2) and then (3, 4), and the
                                ' entry's index is the one returned for (1, 2).
                                If sx1 = 20 Then
                                    lipodixx(lipoo_total) = send_xyz_ix(xx1, yy1)
                                    send_xyz_ix(zz1, xx2)
                                    'setup the next entry
                                    lipoo_total = lipoo_total + 1
                                End If
                                ' Code 10 sends zz1 with a zero first, then the xx1, yy1 pair.
                                If sx1 = 10 Then
                                    lipodixx(lipoo_total) = send_xyz_ix(zz1, 0)
                                    send_xyz_ix(xx1, yy1)
                                    'setup the next entry
                                    lipoo_total = lipoo_total + 1
                                End If
                                If sx1 = 30 Or sx1 = 5 Then
                                    lipodixx(lipoo_total) = send_xyz_ix(xx1, yy1)
                                    lipoo_total = lipoo_total + 1
                                End If
                                ' Code 77 sends three pairs: xx2 with a zero, then yy2 and zz2,
                                ' then xx1 and yy1.
                                If sx1 = 77 Then
                                    lipodixx(lipoo_total) = send_xyz_ix(xx2, 0)
                                    send_xyz_ix(yy2, zz2)
                                    send_xyz_ix(xx1, yy1)
                                    lipoo_total = lipoo_total + 1
                                End If

                            End If

                        End If

                    End If

                End If

            End If

        Loop
        'close the datafile
        sr.Close()

        ' The map status flag is set only when at least one entry was recorded.
        If lipoo_total > 0 Then map_dxf_statass = True


        'return a successful event
        load_true_mapp_pre108 = True

    End Function


End Class
