' Converts map settings, layers, symbols and colours between flat "~"-separated strings and the
' module's parallel unpack_* arrays, and also holds helpers for per-field arrays, formula text, a
' 256-entry colour table and settings checkboxes. Each packed string is a run of items: one tag
' character, then its value, then "~". The repack_* functions build these strings from the arrays,
' and the unpack_* and extract_* methods split them back, opening a new array slot whenever an
' entry-opening tag appears. The arrays are shared module state, so each unpack overwrites what
' the last one left, and each repack reads whatever was last unpacked or edited. unpack_mapset
' needs extract_layers_from_a_mapset to read the same string, and get_col_from_cad gives useful
' colours only after setup_cadcols has filled the table.
Partial Module main_modw

    ''' <summary>
    ''' ARGB values indexed 0 to 255, filled by setup_cadcols and read through get_col_from_cad;
    ''' until setup_cadcols runs, every entry holds the Integer default 0.
    ''' </summary>
    Dim cadkols_argb(255) As Integer

    ''' <summary>
    ''' Only the sign is used, by get_a_cb_cbb: positive gives tall checkboxes, negative gives small
    ''' ones, zero keeps the defaults.
    ''' </summary>
    Friend axiom_cb_size As Short
    ''' <summary>
    ''' Three counters, zeroed together by reset_global_warningg.
    ''' </summary>
    Friend global_warningzz(2) As Short
    ''' <summary>
    ''' Header label fields of a map setting, written by repack_mapsett as tags "c", "d" and "e".
    ''' </summary>
    Friend unpack_mapsett_t1, unpack_mapsett_t2 As String
    Friend unpack_mapsett_t3, unpack_mapsett_name, unpack_mapsett_desc As String
    ''' <summary>
    ''' Number of valid slots in the unpack_mapsett_layer_* arrays; slots past it may still hold
    ''' older data and are never read by the count-bounded loops.
    ''' </summary>
    Friend unpack_mapsett_layer_count As Integer
    Friend unpack_mapsett_layer_name(0) As String
    Friend unpack_mapsett_layer_desc(0) As String
    Friend unpack_mapsett_layer_lt(0) As String
    Friend unpack_mapsett_layer_ltss(0) As String
    Friend unpack_mapsett_layer_lw(0) As String
    Friend unpack_mapsett_layer_trr(0) As String
    Friend unpack_mapsett_layer_color_name(0) As String
    ''' <summary>
    ''' Number of valid function entries in the unpack_mapsett_k_* arrays; klr_mapsett sets it to 0
    ''' and each "f" item in unpack_mapset adds one.
    ''' </summary>
    Friend unpack_mapsett_k_count As Integer
    Friend unpack_symbol_k_count As Integer
    Friend unpack_symbol_k_descc(0) As String
    Friend unpack_symbol_k_name(0) As String
    Friend unpack_symbol_k_sym_l_typ_rule(0) As String
    Friend unpack_symbol_k_sym_s_typ_rule(0) As String
    Friend unpack_symbol_k_sym_os_col(0) As String
    Friend unpack_symbol_k_sym_is_col(0) As String
    ''' <summary>
    ''' The first dimension gives seven rows (0 to 6), which map to the pack tags "k" to "q".
    ''' </summary>
    Friend unpack_symbol_k_diama(6, 0) As String
    Friend unpack_symbol_k_osrule(0) As String
    Friend unpack_symbol_k_isrule(0) As String
    Friend unpack_symbol_k_oscrule(0) As String
    Friend unpack_symbol_k_iscrule(0) As String
    ''' <summary>
    ''' Number of valid colour entries; unpack_colour_packk resets it unless asked to append.
    ''' </summary>
    Friend unpack_colour_k_countt As Integer
    Friend unpack_colour_k_descc(0) As String
    Friend unpack_colour_k_name(0) As String
    Friend unpack_colour_k_col(0) As String
    Friend unpack_colour_k_coli(0) As String
    ''' <summary>
    ''' After unpack_formula_user_linee this is the index of the last formula, not a count: one
    ''' formula leaves it at 0 and three leave it at 2.
    ''' </summary>
    Friend formula_count As Integer
    'COMMON AXIOM FIELDS

    'Unpacked fields 

    Friend Function get_next_free_id_from_nest() As Integer
        ' cik starts at 0, so ids of 0 or below never raise it, and the smallest result is 1.
        Dim asw, cik As Integer
        cik = 0
        ' With no entries the loop is skipped and the result is 1; for ids 3, 7 and 5 the maximum
        ' is 7 and the result is 8.
        If unpack_cb_count = 0 Then GoTo jmpy
        For asw = 0 To unpack_cb_count - 1
            If unpack_cb_id(asw) > cik Then cik = unpack_cb_id(asw)
        Next
jmpy:
        Return cik + 1
    End Function

    Private Function get_a_cb_cbb(sux As Integer) As CheckBox
        ' Builds a fresh checkbox for entry sux of unpack_cb_data; the caller must add it to a
        ' container, because nothing here does.
        Dim rcb1 As New CheckBox
        rcb1.Height = 25
        rcb1.Font = New Font("Arial", 14)
        ' The size rules run in order: the default is height 25 with Arial 14, a positive
        ' axiom_cb_size raises the height to 40 and keeps the font, and a negative one drops the
        ' font to Arial 10 with height 20.
        If axiom_cb_size > 0 Then rcb1.Height = 40
        If axiom_cb_size < 0 Then
            rcb1.Font = New Font("Arial", 10)
            rcb1.Height = 20
        End If
        rcb1.Text = unpack_cb_data(sux)
        rcb1.BackColor = Color.Gainsboro
        rcb1.Width = 400
        ' Every checkbox made here shares the aec_cb_click handler, so that handler has to tell
        ' the boxes apart through its sender.
        AddHandler rcb1.Click, AddressOf aec_cb_click
        Return rcb1
    End Function

    Friend Sub copy_f1(src As Integer, tar As Integer)
        ' Copies slot src over slot tar in every per-field array, including both rows of
        ' fields_mandatoryy; when src equals tar nothing changes, and any field array added later
        ' must also be copied here or copies will lose it.
        fields_controldata(tar) = fields_controldata(src)
        fields_userdata(tar) = fields_userdata(src)
        fields_gridtitle(tar) = fields_gridtitle(src)
        fields_edittitle(tar) = fields_edittitle(src)
        fields_namee(tar) = fields_namee(src)
        fields_grid_width(tar) = fields_grid_width(src)
        fields_typk(tar) = fields_typk(src)
        fields_unitz(tar) = fields_unitz(src)
        fields_statuss(tar) = fields_statuss(src)
        fields_limit(tar) = fields_limit(src)
        fields_min_limitt(tar) = fields_min_limitt(src)
        fields_max_limit(tar) = fields_max_limit(src)
        fields_aux_option_1(tar) = fields_aux_option_1(src)
        fields_aux_option_2(tar) = fields_aux_option_2(src)
        fields_qpik_start(tar) = fields_qpik_start(src)
        fields_qpik_inc(tar) = fields_qpik_inc(src)
        fields_panel_line(tar) = fields_panel_line(src)
        fields_formula_statuss(tar) = fields_formula_statuss(src)
        fields_formula_statuss2(tar) = fields_formula_statuss2(src)
        fields_mandatoryy(0, tar) = fields_mandatoryy(0, src)
        fields_mandatoryy(1, tar) = fields_mandatoryy(1, src)
        fields_data_error(tar) = fields_data_error(src)
        fields_soptionxx(tar) = fields_soptionxx(src)
        fields_aux_option_1_data(tar) = fields_aux_option_1_data(src)
        fields_aux_option_2_datar(tar) = fields_aux_option_2_datar(src)
        fields_aux_option_3_data(tar) = fields_aux_option_3_data(src)
        fields_sortedd(tar) = fields_sortedd(src)
        fields_PreFILLdatar(tar) = fields_PreFILLdatar(src)
        fields_VARZdatar(tar) = fields_VARZdatar(src)
    End Sub

    Friend Sub reset_local_mandatory()
        ' Zero or a negative count leaves everything untouched, so the loop never runs with an
        ' empty range.
        If fields_count <= 0 Then Exit Sub
        Dim asw As Integer
        For asw = 0 To fields_count - 1
            ' Row 1 is the working mandatory flag and row 0 its stored value; this restores row 1
            ' from row 0 for every field and never writes row 0.
            fields_mandatoryy(1, asw) = fields_mandatoryy(0, asw)
        Next
    End Sub

    Friend Sub clear_local_mandatory()
        If fields_count <= 0 Then Exit Sub
        Dim asw As Integer
        For asw = 0 To fields_count - 1
            ' Only row 1 is cleared, so reset_local_mandatory can later bring the flags back from
            ' row 0.
            fields_mandatoryy(1, asw) = False
        Next
    End Sub

    Friend Function get_field_index_from_name(daz As String) As Integer
        ' Returns -1 for an empty list and also when no name matches.
        If fields_count = 0 Then Return -1
        For GFIFN_cas = 0 To fields_count - 1
            ' Names are compared after ToUpper, so "Depth" matches "DEPTH"; the first matching
            ' index wins when names repeat.
            If daz.ToUpper = fields_namee(GFIFN_cas).ToUpper Then Return GFIFN_cas
        Next
        Return -1
    End Function

    Friend Sub unpack_formula_user_linee(wik As String)
        Dim tic As String
        Dim asw As Integer
        ' Whatever the input, slot 0 is prepared first, so an empty wik still leaves one blank
        ' formula with formula_count 0.
        formula_count = 0
        ' chk_array is called before each new formula slot is written, with the same arguments as
        ' the call inside the loop.
        chk_array("formula", 5, 1, False)
        formula(0, formula_count) = ""
        formula(1, formula_count) = ""
        formula(2, formula_count) = ""
        formula(3, formula_count) = ""
        formula(4, formula_count) = ""
        formula(5, formula_count) = ""
        ' Column 6 defaults to "Start" and columns 0 to 5 to empty text, for any column that no
        ' delimiter fills.
        formula(6, formula_count) = "Start"
        If wik = "" Then Exit Sub
        tic = ""
        ' Characters build up in tic until a delimiter names the column they belong to: "#" gives
        ' 0, "@" gives 1, "&" gives 2, "$" gives 3, "%" gives 4, "!" gives 5 and "^" gives 6. Text
        ' left in tic with no delimiter after it is dropped.
        For asw = 0 To wik.Length - 1
            ' "~" starts the next formula with fresh defaults and drops any pending text; a
            ' trailing "~" therefore adds one more default formula.
            If wik(asw) = "~" Then
                chk_array("formula", 5, 1, False)
                formula_count += 1
                formula(0, formula_count) = ""
                formula(1, formula_count) = ""
                formula(2, formula_count) = ""
                formula(3, formula_count) = ""
                formula(4, formula_count) = ""
                formula(5, formula_count) = ""
                formula(6, formula_count) = "Start"
                tic = ""
            Else
                If wik(asw) = "#" Then
                    ' Only column 0 turns "gap" into "kom", while every column turns "?RESULT"
                    ' into "?VALUE_RESULT". For example "gap#A@~?RESULT&" gives formula 0 with
                    ' column 0 "kom" and column 1 "A", and formula 1 with column 2
                    ' "?VALUE_RESULT", leaving formula_count at 1.
                    If tic = "gap" Then tic = "kom"
                    If tic = "?RESULT" Then tic = "?VALUE_RESULT"
                    formula(0, formula_count) = tic
                    tic = ""
                Else
                    If wik(asw) = "@" Then
                        If tic = "?RESULT" Then tic = "?VALUE_RESULT"
                        formula(1, formula_count) = tic
                        tic = ""
                    Else
                        If wik(asw) = "&" Then
                            If tic = "?RESULT" Then tic = "?VALUE_RESULT"
                            formula(2, formula_count) = tic
                            tic = ""
                        Else
                            If wik(asw) = "$" Then
                                If tic = "?RESULT" Then tic = "?VALUE_RESULT"
                                formula(3, formula_count) = tic
                                tic = ""
                            Else
                                If wik(asw) = "%" Then
                                    If tic = "?RESULT" Then tic = "?VALUE_RESULT"
                                    formula(4, formula_count) = tic
                                    tic = ""
                                Else
                                    If wik(asw) = "!" Then
                                        If tic = "?RESULT" Then tic = "?VALUE_RESULT"
                                        formula(5, formula_count) = tic
                                        tic = ""
                                    Else
                                        If wik(asw) = "^" Then
                                            If tic = "?RESULT" Then tic = "?VALUE_RESULT"
                                            formula(6, formula_count) = tic
                                            tic = ""
                                        Else
                                            tic = tic & wik(asw)
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If

                End If
            End If
        Next
    End Sub


    Friend Sub klr_mapsett()
        ' Clears the header and sets both counts to 0; the arrays keep their contents, but every
        ' reader is bounded by the counts, so the old entries are out of reach.
        unpack_mapsett_t1 = ""
        unpack_mapsett_t2 = ""
        unpack_mapsett_t3 = ""
        unpack_mapsett_name = ""
        unpack_mapsett_desc = ""
        unpack_mapsett_k_count = 0
        unpack_mapsett_layer_count = 0
    End Sub

    Friend Function repack_colour_pack() As String
        Dim hul As Integer, bj As String
        ' An empty list gives an empty string.
        bj = ""

        If unpack_colour_k_countt = 0 Then GoTo jpmy_skyp
        For hul = 0 To unpack_colour_k_countt - 1
            ' Empty values get no item at all. Because only "a" opens a colour on unpack, a colour
            ' needs a non-empty name to come back as its own entry; for example name "Red" with
            ' col "255" packs as "aRed~c255~".
            If unpack_colour_k_name(hul) = "" Then GoTo jmpy1
            bj = bj & "a" & unpack_colour_k_name(hul) & "~"
jmpy1:
            If unpack_colour_k_descc(hul) = "" Then GoTo jmpy3
            bj = bj & "b" & unpack_colour_k_descc(hul) & "~"
jmpy3:
            If unpack_colour_k_col(hul) = "" Then GoTo jmpy5
            bj = bj & "c" & unpack_colour_k_col(hul) & "~"
jmpy5:
            If unpack_colour_k_coli(hul) = "" Then GoTo jmpy6
            bj = bj & "d" & unpack_colour_k_coli(hul) & "~"
jmpy6:
        Next
jpmy_skyp:
        Return bj
    End Function

    ''' <summary>
    ''' Inverse of repack_colour_pack: tag "a" (the name) opens each colour, "b" to "d" fill it.
    ''' Without bappend the list is emptied first.
    ''' </summary>
    Friend Sub unpack_colour_packk(ByVal bappend As Boolean, ByVal pakk As String)
        Dim itm As String
        ' When appending, new colours follow the existing ones and the earlier entries stay as
        ' they were.
        If Not bappend Then unpack_colour_k_countt = 0
        ' Concatenating "" turns a Nothing input into an empty string, so Split still returns a
        ' single empty item, which is then skipped.
        For Each itm In Split(pakk & "", "~")
            ' Skipping empty items is what makes Substring(0, 1) below safe, and it also absorbs
            ' the empty piece after the final "~".
            If itm = "" Then Continue For
            If itm.Substring(0, 1) = "a" Then
                ' chk_array runs before the count grows, so the slot at the new count - 1 can be
                ' written, and that slot is blanked because the unpacked colour may not carry
                ' every tag.
                chk_array("mapsett_ckomms", 10, 1, False)
                unpack_colour_k_countt += 1
                unpack_colour_k_name(unpack_colour_k_countt - 1) = ""
                unpack_colour_k_descc(unpack_colour_k_countt - 1) = ""
                unpack_colour_k_col(unpack_colour_k_countt - 1) = ""
                unpack_colour_k_coli(unpack_colour_k_countt - 1) = ""
            End If
            ' Items before the first "a" have no colour to belong to and are ignored; unknown tags
            ' match no case and are ignored as well.
            If unpack_colour_k_countt = 0 Then Continue For
            Select Case itm.Substring(0, 1)
                Case "a" : unpack_colour_k_name(unpack_colour_k_countt - 1) = itm.Substring(1)
                Case "b" : unpack_colour_k_descc(unpack_colour_k_countt - 1) = itm.Substring(1)
                Case "c" : unpack_colour_k_col(unpack_colour_k_countt - 1) = itm.Substring(1)
                Case "d" : unpack_colour_k_coli(unpack_colour_k_countt - 1) = itm.Substring(1)
            End Select
        Next
    End Sub

    Friend Function get_col_from_cad(kol As Integer) As Integer
        'Return the cad colour arbcad type code
        If kol < 0 Then Return cadkols_argb(0)
        If kol > 255 Then Return cadkols_argb(0)
        Return cadkols_argb(kol) '*CC
    End Function

    Friend Sub setup_cadcols()
        Dim kol As Integer
        ' Entries 0 to 254 start as black so that every index without its own colour below still
        ' draws; entry 255 gets its value near the end.
        For kol = 0 To 254
            cadkols_argb(kol) = Color.Black.ToArgb '*CC
        Next

        ' Later assignments overwrite earlier ones, so order matters: entries 30 and 40 are set to
        ' Orange here and replaced by Bisque further down, so get_col_from_cad(30) returns Bisque.
        cadkols_argb(0) = Color.Black.ToArgb '*CC
        cadkols_argb(2) = Color.Yellow.ToArgb '*CC
        cadkols_argb(50) = Color.Yellow.ToArgb '*CC
        cadkols_argb(52) = Color.PaleGoldenrod.ToArgb '*CC
        cadkols_argb(54) = Color.PaleGoldenrod.ToArgb '*CC
        cadkols_argb(56) = Color.DarkKhaki.ToArgb '*CC
        cadkols_argb(58) = Color.DarkKhaki.ToArgb '*CC

        cadkols_argb(10) = Color.Red.ToArgb '*CC
        cadkols_argb(40) = Color.Orange.ToArgb '*CC
        cadkols_argb(30) = Color.Orange.ToArgb '*CC

        cadkols_argb(12) = Color.Chocolate.ToArgb '*CC
        cadkols_argb(22) = Color.Chocolate.ToArgb '*CC
        cadkols_argb(32) = Color.Chocolate.ToArgb '*CC
        cadkols_argb(42) = Color.Chocolate.ToArgb '*CC
        cadkols_argb(14) = Color.Chocolate.ToArgb '*CC
        cadkols_argb(24) = Color.Chocolate.ToArgb '*CC
        cadkols_argb(34) = Color.Chocolate.ToArgb '*CC
        cadkols_argb(44) = Color.Chocolate.ToArgb '*CC
        cadkols_argb(20) = Color.DarkOrange.ToArgb '*CC

        cadkols_argb(16) = Color.SaddleBrown.ToArgb '*CC
        cadkols_argb(26) = Color.SaddleBrown.ToArgb '*CC
        cadkols_argb(36) = Color.SaddleBrown.ToArgb '*CC
        cadkols_argb(46) = Color.SaddleBrown.ToArgb '*CC
        cadkols_argb(18) = Color.SaddleBrown.ToArgb '*CC
        cadkols_argb(28) = Color.SaddleBrown.ToArgb '*CC
        cadkols_argb(38) = Color.SaddleBrown.ToArgb '*CC
        cadkols_argb(48) = Color.SaddleBrown.ToArgb '*CC

        ' stylus_offset is set up elsewhere; if it equals an index assigned after this line, the
        ' later colour replaces Lime.
        cadkols_argb(stylus_offset) = Color.Lime.ToArgb '*CC
        cadkols_argb(60) = Color.Lime.ToArgb '*CC
        cadkols_argb(80) = Color.Lime.ToArgb '*CC
        cadkols_argb(90) = Color.Lime.ToArgb '*CC
        cadkols_argb(100) = Color.Lime.ToArgb '*CC
        cadkols_argb(62) = Color.Green.ToArgb '*CC
        cadkols_argb(64) = Color.Green.ToArgb '*CC
        cadkols_argb(72) = Color.Green.ToArgb '*CC
        cadkols_argb(74) = Color.Green.ToArgb '*CC
        cadkols_argb(75) = Color.Green.ToArgb '*CC
        cadkols_argb(82) = Color.Green.ToArgb '*CC
        cadkols_argb(84) = Color.Green.ToArgb '*CC
        cadkols_argb(92) = Color.Green.ToArgb '*CC
        cadkols_argb(94) = Color.Green.ToArgb '*CC
        cadkols_argb(102) = Color.Green.ToArgb '*CC
        cadkols_argb(104) = Color.Green.ToArgb '*CC
        cadkols_argb(112) = Color.Green.ToArgb '*CC
        cadkols_argb(114) = Color.Green.ToArgb '*CC

        cadkols_argb(66) = Color.DarkGreen.ToArgb '*CC
        cadkols_argb(68) = Color.DarkGreen.ToArgb '*CC
        cadkols_argb(76) = Color.DarkGreen.ToArgb '*CC
        cadkols_argb(86) = Color.DarkGreen.ToArgb '*CC
        cadkols_argb(96) = Color.DarkGreen.ToArgb '*CC
        cadkols_argb(106) = Color.DarkGreen.ToArgb '*CC
        cadkols_argb(116) = Color.DarkGreen.ToArgb '*CC
        cadkols_argb(78) = Color.DarkGreen.ToArgb '*CC
        cadkols_argb(88) = Color.DarkGreen.ToArgb '*CC
        cadkols_argb(98) = Color.DarkGreen.ToArgb '*CC
        cadkols_argb(108) = Color.DarkGreen.ToArgb '*CC
        cadkols_argb(118) = Color.DarkGreen.ToArgb '*CC

        cadkols_argb(4) = Color.Cyan.ToArgb '*CC
        cadkols_argb(120) = Color.Cyan.ToArgb '*CC
        cadkols_argb(130) = Color.Cyan.ToArgb '*CC
        cadkols_argb(110) = Color.Cyan.ToArgb '*CC

        cadkols_argb(122) = Color.DarkCyan.ToArgb '*CC
        cadkols_argb(124) = Color.DarkCyan.ToArgb '*CC
        cadkols_argb(132) = Color.DarkCyan.ToArgb '*CC
        cadkols_argb(134) = Color.DarkCyan.ToArgb '*CC
        cadkols_argb(142) = Color.DarkCyan.ToArgb '*CC
        cadkols_argb(144) = Color.DarkCyan.ToArgb '*CC
        cadkols_argb(126) = Color.DarkCyan.ToArgb '*CC
        cadkols_argb(128) = Color.DarkCyan.ToArgb '*CC
        cadkols_argb(136) = Color.DarkCyan.ToArgb '*CC
        cadkols_argb(138) = Color.DarkCyan.ToArgb '*CC
        cadkols_argb(146) = Color.DarkCyan.ToArgb '*CC
        cadkols_argb(148) = Color.DarkCyan.ToArgb '*CC
        cadkols_argb(140) = Color.PowderBlue.ToArgb '*CC

        cadkols_argb(152) = Color.Blue.ToArgb '*CC
        cadkols_argb(150) = Color.Blue.ToArgb '*CC
        cadkols_argb(160) = Color.Blue.ToArgb '*CC
        cadkols_argb(170) = Color.Blue.ToArgb '*CC
        cadkols_argb(162) = Color.Blue.ToArgb '*CC
        cadkols_argb(172) = Color.Blue.ToArgb '*CC
        cadkols_argb(154) = Color.Blue.ToArgb '*CC
        cadkols_argb(164) = Color.Blue.ToArgb '*CC
        cadkols_argb(174) = Color.Blue.ToArgb '*CC


        cadkols_argb(156) = Color.DarkBlue.ToArgb '*CC
        cadkols_argb(166) = Color.DarkBlue.ToArgb '*CC
        cadkols_argb(176) = Color.DarkBlue.ToArgb '*CC
        cadkols_argb(186) = Color.DarkBlue.ToArgb '*CC
        cadkols_argb(158) = Color.DarkBlue.ToArgb '*CC
        cadkols_argb(168) = Color.DarkBlue.ToArgb '*CC
        cadkols_argb(178) = Color.DarkBlue.ToArgb '*CC
        cadkols_argb(188) = Color.DarkBlue.ToArgb '*CC
        cadkols_argb(182) = Color.DarkBlue.ToArgb '*CC
        cadkols_argb(180) = Color.DarkBlue.ToArgb '*CC
        cadkols_argb(184) = Color.DarkBlue.ToArgb '*CC

        cadkols_argb(254) = Color.LightGray.ToArgb '*CC
        cadkols_argb(8) = Color.DarkGray.ToArgb '*CC

        cadkols_argb(252) = Color.DarkGray.ToArgb '*CC
        cadkols_argb(250) = Color.Gray.ToArgb '*CC

        cadkols_argb(6) = Color.Magenta.ToArgb '*CC
        cadkols_argb(210) = Color.Magenta.ToArgb '*CC
        cadkols_argb(220) = Color.Magenta.ToArgb '*CC
        cadkols_argb(230) = Color.Magenta.ToArgb '*CC
        cadkols_argb(240) = Color.Magenta.ToArgb '*CC


        cadkols_argb(212) = Color.DarkMagenta.ToArgb '*CC
        cadkols_argb(222) = Color.DarkMagenta.ToArgb '*CC
        cadkols_argb(232) = Color.DarkMagenta.ToArgb '*CC
        cadkols_argb(242) = Color.DarkMagenta.ToArgb '*CC
        cadkols_argb(214) = Color.DarkMagenta.ToArgb '*CC
        cadkols_argb(224) = Color.DarkMagenta.ToArgb '*CC
        cadkols_argb(234) = Color.DarkMagenta.ToArgb '*CC
        cadkols_argb(244) = Color.DarkMagenta.ToArgb '*CC
        cadkols_argb(216) = Color.DarkMagenta.ToArgb '*CC
        cadkols_argb(226) = Color.DarkMagenta.ToArgb '*CC
        cadkols_argb(236) = Color.DarkMagenta.ToArgb '*CC
        cadkols_argb(246) = Color.DarkMagenta.ToArgb '*CC
        cadkols_argb(218) = Color.DarkMagenta.ToArgb '*CC
        cadkols_argb(228) = Color.DarkMagenta.ToArgb '*CC
        cadkols_argb(238) = Color.DarkMagenta.ToArgb '*CC
        cadkols_argb(248) = Color.DarkMagenta.ToArgb '*CC

        cadkols_argb(190) = Color.MediumOrchid.ToArgb '*CC
        cadkols_argb(200) = Color.MediumOrchid.ToArgb '*CC
        cadkols_argb(192) = Color.MediumOrchid.ToArgb '*CC
        cadkols_argb(202) = Color.MediumOrchid.ToArgb '*CC

        cadkols_argb(194) = Color.DarkOrchid.ToArgb '*CC
        cadkols_argb(204) = Color.DarkOrchid.ToArgb '*CC
        cadkols_argb(196) = Color.DarkOrchid.ToArgb '*CC
        cadkols_argb(206) = Color.DarkOrchid.ToArgb '*CC
        cadkols_argb(198) = Color.DarkOrchid.ToArgb '*CC
        cadkols_argb(208) = Color.DarkOrchid.ToArgb '*CC

        'From here on they are not real cads, I just made up different shades to show the symbols of different axiom objects on the screen drawing
        cadkols_argb(7) = Color.Black.ToArgb '*CC
        ' The entries below also overwrite some entries that already had a value, such as 30, 40
        ' and 255; any change to them has to be made at their last assignment.
        cadkols_argb(1) = Color.Red.ToArgb '*CC
        cadkols_argb(11) = Color.LightSalmon.ToArgb '*CC
        cadkols_argb(21) = Color.LightSalmon.ToArgb '*CC

        cadkols_argb(30) = Color.Bisque.ToArgb '*CC
        cadkols_argb(40) = Color.Bisque.ToArgb '*CC

        cadkols_argb(51) = Color.Yellow.ToArgb '*CC

        cadkols_argb(3) = Color.Lime.ToArgb '*CC

        cadkols_argb(61) = Color.Lime.ToArgb '*CC
        cadkols_argb(71) = Color.Lime.ToArgb '*CC
        cadkols_argb(81) = Color.Lime.ToArgb '*CC
        cadkols_argb(91) = Color.Lime.ToArgb '*CC

        cadkols_argb(101) = Color.PaleTurquoise.ToArgb '*CC
        cadkols_argb(111) = Color.PaleTurquoise.ToArgb '*CC
        cadkols_argb(121) = Color.PaleTurquoise.ToArgb '*CC
        cadkols_argb(131) = Color.PaleTurquoise.ToArgb '*CC

        cadkols_argb(141) = Color.LightBlue.ToArgb '*CC
        cadkols_argb(151) = Color.LightBlue.ToArgb '*CC
        cadkols_argb(161) = Color.LightBlue.ToArgb '*CC

        cadkols_argb(5) = Color.Blue.ToArgb '*CC

        cadkols_argb(171) = Color.Thistle.ToArgb '*CC
        cadkols_argb(181) = Color.Thistle.ToArgb '*CC
        cadkols_argb(191) = Color.Thistle.ToArgb '*CC
        cadkols_argb(201) = Color.Thistle.ToArgb '*CC

        cadkols_argb(211) = Color.Pink.ToArgb '*CC
        cadkols_argb(221) = Color.Pink.ToArgb '*CC
        cadkols_argb(231) = Color.Pink.ToArgb '*CC
        cadkols_argb(241) = Color.Pink.ToArgb '*CC

        cadkols_argb(9) = Color.LightGray.ToArgb '*CC
        cadkols_argb(255) = Color.LightGray.ToArgb '*CC
        cadkols_argb(253) = Color.DarkGray.ToArgb '*CC
        cadkols_argb(251) = Color.Gray.ToArgb '*CC

    End Sub

    Friend Sub reset_global_warningg()
        ' Sets all three counters to 0 together.
        global_warningzz(0) = 0
        global_warningzz(1) = 0
        global_warningzz(2) = 0
    End Sub

    ''' <summary>
    ''' Uses the same tag-value-"~" scheme as the colour pack, with a to d, k to q for diama rows 0
    ''' to 6, and r to w. The second dimension of diama must therefore hold at least 7 rows.
    ''' </summary>
    ''' <summary>
    ''' Index of a symbol in unpack_symbol_k_name, -1 when no symbol has that name.
    ''' </summary>
    Friend Function get_sim_index(ByVal sim_name As String) As Integer
        ' The comparison is exact and case-sensitive, unlike get_field_index_from_name, and the
        ' first match wins when names repeat; an empty list returns -1 straight away.
        For hul As Integer = 0 To unpack_symbol_k_count - 1
            If unpack_symbol_k_name(hul) = sim_name Then Return hul
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Inverse of repack_symbol_packa: tag "a" (the name) opens each symbol; "b" to "d",
    ''' "k" to "q" (the seven diama rows) and "r" to "w" fill it. Without bappend the list is
    ''' emptied first.
    ''' </summary>
    Friend Sub unpack_symbol_packa(ByVal bappend As Boolean, ByVal pakk As String)
        Dim itm, vv As String, hul As Integer
        ' When not appending, only the count is reset; each slot is blanked as its "a" item opens
        ' it.
        If Not bappend Then unpack_symbol_k_count = 0
        For Each itm In Split(pakk & "", "~")
            If itm = "" Then Continue For
            If itm.Substring(0, 1) = "a" Then
                ' chk_array is called before the count grows, and every field of the new slot is
                ' blanked, because the packed symbol omits tags whose value was empty.
                chk_array("mapsett_skomms", 10, 1, False)
                unpack_symbol_k_count += 1
                hul = unpack_symbol_k_count - 1
                unpack_symbol_k_name(hul) = "" : unpack_symbol_k_descc(hul) = ""
                unpack_symbol_k_sym_l_typ_rule(hul) = "" : unpack_symbol_k_sym_s_typ_rule(hul) = ""
                For vx As Integer = 0 To 6
                    unpack_symbol_k_diama(vx, hul) = ""
                Next
                unpack_symbol_k_osrule(hul) = "" : unpack_symbol_k_isrule(hul) = ""
                unpack_symbol_k_oscrule(hul) = "" : unpack_symbol_k_iscrule(hul) = ""
                unpack_symbol_k_sym_os_col(hul) = "" : unpack_symbol_k_sym_is_col(hul) = ""
            End If
            ' Items before the first "a", and unknown tags, are ignored.
            If unpack_symbol_k_count = 0 Then Continue For
            hul = unpack_symbol_k_count - 1
            vv = itm.Substring(1)
            Select Case itm.Substring(0, 1)
                Case "a" : unpack_symbol_k_name(hul) = vv
                Case "b" : unpack_symbol_k_descc(hul) = vv
                Case "c" : unpack_symbol_k_sym_l_typ_rule(hul) = vv
                Case "d" : unpack_symbol_k_sym_s_typ_rule(hul) = vv
                ' The row comes from the tag's distance from "k": "k" gives row 0, "m" gives row 2
                ' and "q" gives row 6, all inside the seven rows of unpack_symbol_k_diama.
                Case "k", "l", "m", "n", "o", "p", "q" : unpack_symbol_k_diama(Asc(itm.Substring(0, 1)) - Asc("k"), hul) = vv
                Case "r" : unpack_symbol_k_osrule(hul) = vv
                Case "s" : unpack_symbol_k_isrule(hul) = vv
                Case "t" : unpack_symbol_k_oscrule(hul) = vv
                Case "u" : unpack_symbol_k_iscrule(hul) = vv
                Case "v" : unpack_symbol_k_sym_os_col(hul) = vv
                Case "w" : unpack_symbol_k_sym_is_col(hul) = vv
            End Select
        Next
    End Sub

    Friend Function repack_symbol_packa() As String
        Dim hul As Integer, bj As String
        bj = ""

        ' An empty list gives an empty string, and empty fields get no item, so a symbol with no
        ' name has no "a" and its other values join the previous symbol when unpacked.
        If unpack_symbol_k_count = 0 Then GoTo jpmy_skyp

        For hul = 0 To unpack_symbol_k_count - 1
            If unpack_symbol_k_name(hul) = "" Then GoTo jmpy1
            bj = bj & "a" & unpack_symbol_k_name(hul) & "~"
jmpy1:
            If unpack_symbol_k_descc(hul) = "" Then GoTo jmpy2
            bj = bj & "b" & unpack_symbol_k_descc(hul) & "~"
jmpy2:
            If unpack_symbol_k_sym_l_typ_rule(hul) = "" Then GoTo jmpy3
            bj = bj & "c" & unpack_symbol_k_sym_l_typ_rule(hul) & "~"
jmpy3:
            If unpack_symbol_k_sym_s_typ_rule(hul) = "" Then GoTo jmpy4
            bj = bj & "d" & unpack_symbol_k_sym_s_typ_rule(hul) & "~"
jmpy4:
            ' The seven diama rows are written in order as tags "k" to "q", which is the layout
            ' unpack_symbol_packa reverses with Asc(tag) - Asc("k").
            If unpack_symbol_k_diama(0, hul) = "" Then GoTo jmpy10
            bj = bj & "k" & unpack_symbol_k_diama(0, hul) & "~"
jmpy10:
            If unpack_symbol_k_diama(1, hul) = "" Then GoTo jmpy11
            bj = bj & "l" & unpack_symbol_k_diama(1, hul) & "~"
jmpy11:
            If unpack_symbol_k_diama(2, hul) = "" Then GoTo jmpy12
            bj = bj & "m" & unpack_symbol_k_diama(2, hul) & "~"
jmpy12:
            If unpack_symbol_k_diama(3, hul) = "" Then GoTo jmpy13
            bj = bj & "n" & unpack_symbol_k_diama(3, hul) & "~"
jmpy13:
            If unpack_symbol_k_diama(4, hul) = "" Then GoTo jmpy14
            bj = bj & "o" & unpack_symbol_k_diama(4, hul) & "~"
jmpy14:
            If unpack_symbol_k_diama(5, hul) = "" Then GoTo jmpy15
            bj = bj & "p" & unpack_symbol_k_diama(5, hul) & "~"
jmpy15:
            If unpack_symbol_k_diama(6, hul) = "" Then GoTo jmpy16
            bj = bj & "q" & unpack_symbol_k_diama(6, hul) & "~"
jmpy16:
            If unpack_symbol_k_osrule(hul) = "" Then GoTo jmpy17
            bj = bj & "r" & unpack_symbol_k_osrule(hul) & "~"
jmpy17:
            If unpack_symbol_k_isrule(hul) = "" Then GoTo jmpy18
            bj = bj & "s" & unpack_symbol_k_isrule(hul) & "~"
jmpy18:
            If unpack_symbol_k_oscrule(hul) = "" Then GoTo jmpy19
            bj = bj & "t" & unpack_symbol_k_oscrule(hul) & "~"
jmpy19:
            If unpack_symbol_k_iscrule(hul) = "" Then GoTo jmpy20
            bj = bj & "u" & unpack_symbol_k_iscrule(hul) & "~"
jmpy20:
            If unpack_symbol_k_sym_os_col(hul) = "" Then GoTo jmpy21
            bj = bj & "v" & unpack_symbol_k_sym_os_col(hul) & "~"
jmpy21:
            If unpack_symbol_k_sym_is_col(hul) = "" Then GoTo jmpy22
            bj = bj & "w" & unpack_symbol_k_sym_is_col(hul) & "~"
jmpy22:
        Next
jpmy_skyp:
        Return bj
    End Function

    Friend Function repack_layerz() As String
        Dim hul As Integer, bj As String
        bj = ""

        ' No layers gives an empty string, and repack_mapsett then writes no layer items at all.
        If unpack_mapsett_layer_count = 0 Then GoTo jpmy_skyp

        For hul = 0 To unpack_mapsett_layer_count - 1
            ' All seven tags are written for each layer, even when empty, so every layer gets its
            ' "3" and comes back as its own entry; a layer named "Road" with width "2" starts
            ' "3Road~I2~t...".
            bj = bj & "3" & unpack_mapsett_layer_name(hul) & "~"
            bj = bj & "I" & unpack_mapsett_layer_lw(hul).ToString & "~"
            bj = bj & "t" & unpack_mapsett_layer_trr(hul).ToString & "~"
            bj = bj & "J" & unpack_mapsett_layer_lt(hul).ToString & "~"
            bj = bj & "L" & unpack_mapsett_layer_ltss(hul).ToString & "~"
            bj = bj & "K" & unpack_mapsett_layer_desc(hul) & "~"
            ' None of these layer tags is used by the function section of repack_mapsett, and
            ' unpack_mapset lets them fall through its cases, so they can share one string.
            bj = bj & "4" & unpack_mapsett_layer_color_name(hul) & "~"
        Next
jpmy_skyp:
        Return bj
    End Function

    ''' <summary>
    ''' Inverse of repack_layerz: tag "3" (the name) opens each layer, "I", "t", "J", "L", "K" and
    ''' "4" fill it. Other tags of a whole map-settings string are passed over.
    ''' </summary>
    Friend Sub extract_layers_from_a_mapset(ByVal pakk As String)
        Dim itm, vv As String, hul As Integer
        ' Only the count is reset; a reused slot is fully rewritten as long as the string carries
        ' all seven tags that repack_layerz writes for each layer.
        unpack_mapsett_layer_count = 0
        For Each itm In Split(pakk & "", "~")
            If itm = "" Then Continue For
            ' chk_array runs before the count grows so that slot count - 1 is available for this
            ' layer's values.
            If itm.Substring(0, 1) = "3" Then
                chk_array("mapsett_layer", 10, 1, False)
                unpack_mapsett_layer_count += 1
            End If
            ' Items before the first "3", such as the header "a" to "e", are skipped.
            If unpack_mapsett_layer_count = 0 Then Continue For
            hul = unpack_mapsett_layer_count - 1
            vv = itm.Substring(1)
            Select Case itm.Substring(0, 1)
                Case "3" : unpack_mapsett_layer_name(hul) = vv
                Case "I" : unpack_mapsett_layer_lw(hul) = vv
                Case "t" : unpack_mapsett_layer_trr(hul) = vv
                Case "J" : unpack_mapsett_layer_lt(hul) = vv
                Case "L" : unpack_mapsett_layer_ltss(hul) = vv
                Case "K" : unpack_mapsett_layer_desc(hul) = vv
                Case "4" : unpack_mapsett_layer_color_name(hul) = vv
            End Select
        Next
    End Sub

    ''' <summary>
    ''' One drawing group as one line (template "*G"): "a" name, "b" desc ("^" for line breaks),
    ''' "c" to "e" the three label fields, then the layers of repack_layerz, then each function
    ''' opened by "f" (its function id) with every tag written even when empty: "g" desc, "h"
    ''' colour, "i" width, "j" on, "k" draw-rule on, "l" draw rule, "m" layer, "n" layer rule,
    ''' "o" colour rule, "A" to "H" the eight diamak values, "p" target bits, "q" hatch on, "r"
    ''' colour on, "s" hatch colour on, "u" hatch layer, "v" hatch scale, "w" hatch angle, "x"
    ''' hatch colour, "y" hatch name, "z" hatch layer rule, "M" hatch colour rule. No value may
    ''' hold "~".
    ''' </summary>
    Friend Function repack_mapsett() As String
        Dim hul, vx As Integer, bj As String
        ' The five header items are always written, even when empty, and they come first so they
        ' precede any "f"; the layers follow, then the functions.
        bj = "a" & unpack_mapsett_name & "~b" & unpack_mapsett_desc & "~c" & unpack_mapsett_t1 & "~d" & unpack_mapsett_t2 & "~e" & unpack_mapsett_t3 & "~"
        bj = bj & repack_layerz()
        ' With no functions the result ends after the header and layers.
        If unpack_mapsett_k_count = 0 Then Return bj
        For hul = 0 To unpack_mapsett_k_count - 1
            ' Each function is written with every tag, so unpack_mapset can rebuild its slot
            ' completely; Boolean values concatenate as "True" or "False", which CBool reads back.
            bj = bj & "f" & unpack_mapsett_k_functt(hul) & "~g" & unpack_mapsett_k_descr(hul) & "~h" & unpack_mapsett_k_colr(hul) & "~i" & unpack_mapsett_k_wid(hul) & "~"
            bj = bj & "j" & unpack_mapsett_k_on(hul) & "~k" & unpack_mapsett_k_drr(hul) & "~l" & unpack_mapsett_k_drrule(hul) & "~"
            bj = bj & "m" & unpack_mapsett_k_laya(hul) & "~n" & unpack_mapsett_k_dlayrulee(hul) & "~o" & unpack_mapsett_k_dcrule(hul) & "~"
            For vx = 0 To 7
                ' Chr(65 + vx) gives "A" to "H" for rows 0 to 7, so row 2 is written with tag "C",
                ' and unpack_mapset reverses this with Asc(tag) - 65.
                bj = bj & Chr(65 + vx) & unpack_mapsett_k_diamak(vx, hul) & "~"
            Next
            bj = bj & "p" & unpack_mapsett_k_targ(hul) & "~q" & unpack_mapsett_k_hona(hul) & "~r" & unpack_mapsett_k_con(hul) & "~s" & unpack_mapsett_k_hcon(hul) & "~"
            bj = bj & "u" & unpack_mapsett_k_hlaya(hul) & "~v" & unpack_mapsett_k_hscalea(hul) & "~w" & unpack_mapsett_k_hanglea(hul) & "~x" & unpack_mapsett_k_hcola(hul) & "~"
            bj = bj & "y" & unpack_mapsett_k_hname(hul) & "~z" & unpack_mapsett_k_Hlayrule(hul) & "~M" & unpack_mapsett_k_Hcrule(hul) & "~"
        Next
        Return bj
    End Function

    ''' <summary>
    ''' Inverse of repack_mapsett: fills the unpack_mapsett_* values, the layers and the function
    ''' arrays; "f" opens each function. The run-time global flags start False.
    ''' </summary>
    Friend Sub unpack_mapset(ByVal pakk As String)
        Dim itm, vv As String, hul As Integer
        ' Clearing first means the header values and counts come only from this string, then
        ' extract_layers_from_a_mapset fills the layers from the same string before the function
        ' pass.
        klr_mapsett()
        extract_layers_from_a_mapset(pakk)
        For Each itm In Split(pakk & "", "~")
            If itm = "" Then Continue For
            ' Items are never empty here, so the value is everything after the tag character,
            ' possibly empty text.
            vv = itm.Substring(1)
            If itm.Substring(0, 1) = "f" Then
                ' Each "f" grows the function arrays through chk_array and blanks every field of
                ' the new slot, except unpack_mapsett_k_functt, which the same "f" item sets in
                ' the second Select.
                chk_array("mapsett_komms", 10, 1, False)
                unpack_mapsett_k_count += 1
                hul = unpack_mapsett_k_count - 1
                unpack_mapsett_k_descr(hul) = "" : unpack_mapsett_k_colr(hul) = "" : unpack_mapsett_k_wid(hul) = ""
                unpack_mapsett_k_drrule(hul) = "" : unpack_mapsett_k_laya(hul) = "" : unpack_mapsett_k_dlayrulee(hul) = "" : unpack_mapsett_k_dcrule(hul) = ""
                For vx As Integer = 0 To 7
                    unpack_mapsett_k_diamak(vx, hul) = ""
                Next
                unpack_mapsett_k_hlaya(hul) = "" : unpack_mapsett_k_hscalea(hul) = "" : unpack_mapsett_k_hanglea(hul) = "" : unpack_mapsett_k_hcola(hul) = ""
                unpack_mapsett_k_hname(hul) = "" : unpack_mapsett_k_Hlayrule(hul) = "" : unpack_mapsett_k_Hcrule(hul) = ""
                unpack_mapsett_k_on(hul) = False : unpack_mapsett_k_drr(hul) = False : unpack_mapsett_k_hona(hul) = False
                ' The global flag has no pack tag, so every unpacked function starts with it
                ' False.
                unpack_mapsett_k_con(hul) = False : unpack_mapsett_k_hcon(hul) = False : unpack_mapsett_k_global_flagg(hul) = False
                unpack_mapsett_k_targ(hul) = 0
            End If
            ' Before the first "f", hul is -1 here, so header items are applied while every
            ' function tag is skipped by the check below.
            hul = unpack_mapsett_k_count - 1
            ' Header tags "a" to "e" are read wherever they appear, because no function tag uses
            ' those letters.
            Select Case itm.Substring(0, 1)
                Case "a" : unpack_mapsett_name = vv
                Case "b" : unpack_mapsett_desc = vv
                Case "c" : unpack_mapsett_t1 = vv
                Case "d" : unpack_mapsett_t2 = vv
                Case "e" : unpack_mapsett_t3 = vv
            End Select
            ' Layer tags "3", "4", "I", "J", "K", "L" and "t" match no case in either Select, so
            ' they only affect the layer arrays that extract_layers_from_a_mapset has already
            ' filled.
            If hul < 0 Then Continue For
            Select Case itm.Substring(0, 1)
                ' Val turns leading numeric text into a number and gives 0 when there is none, and
                ' CShort then narrows the result; "f12" gives function id 12.
                Case "f" : unpack_mapsett_k_functt(hul) = CShort(Val(vv))
                Case "g" : unpack_mapsett_k_descr(hul) = vv
                Case "h" : unpack_mapsett_k_colr(hul) = vv
                Case "i" : unpack_mapsett_k_wid(hul) = vv
                ' The Boolean tags expect the "True" or "False" text that repack_mapsett writes.
                Case "j" : unpack_mapsett_k_on(hul) = CBool(vv)
                Case "k" : unpack_mapsett_k_drr(hul) = CBool(vv)
                Case "l" : unpack_mapsett_k_drrule(hul) = vv
                Case "m" : unpack_mapsett_k_laya(hul) = vv
                Case "n" : unpack_mapsett_k_dlayrulee(hul) = vv
                Case "o" : unpack_mapsett_k_dcrule(hul) = vv
                ' The tag letter minus 65 gives the row, so "A" gives row 0 and "H" gives row 7;
                ' for "aMain~f3~jTrue~C5~" the name is Main, and function 0 gets id 3, on True and
                ' diamak row 2 = "5".
                Case "A", "B", "C", "D", "E", "F", "G", "H" : unpack_mapsett_k_diamak(Asc(itm.Substring(0, 1)) - 65, hul) = vv
                Case "p" : unpack_mapsett_k_targ(hul) = CShort(Val(vv))
                Case "q" : unpack_mapsett_k_hona(hul) = CBool(vv)
                Case "r" : unpack_mapsett_k_con(hul) = CBool(vv)
                Case "s" : unpack_mapsett_k_hcon(hul) = CBool(vv)
                Case "u" : unpack_mapsett_k_hlaya(hul) = vv
                Case "v" : unpack_mapsett_k_hscalea(hul) = vv
                Case "w" : unpack_mapsett_k_hanglea(hul) = vv
                Case "x" : unpack_mapsett_k_hcola(hul) = vv
                Case "y" : unpack_mapsett_k_hname(hul) = vv
                Case "z" : unpack_mapsett_k_Hlayrule(hul) = vv
                Case "M" : unpack_mapsett_k_Hcrule(hul) = vv
            End Select
        Next
    End Sub
End Module
