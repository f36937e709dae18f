' Works out the size, layer and colour of map symbols from field data and variables, then queues
' draw entries onto the shared drawstak parallel arrays. It also holds help-text lookup, shared
' text-stream helpers, filter-file load and save, and small geometry and string utilities.
' doa_symb_entryy drives the symbol path: it reads a size through the value resolver, gets layer
' and colour text through process_sym_rulee, then calls do_a_symba for an outer symbol and, if
' that works, an inner one. Results pass between methods through module-level variables (the
' get_true_or_field_value_return_* set, get_targ_data_return and get_targ_data_data, getavalue,
' xx1 and yy1), so callers must read them straight after the call that sets them. The streams sr
' and sw are shared, so opening a new one replaces the one in use.
Partial Module main_modw

#Region "Main Variables"
  ' nothing
#End Region

#Region "Main Functions/Subs"

  ''' <summary>
  ''' Returns the trimmed stored text of the field named by ext, or ext itself (trimmed) when no
  ''' field has that name, so a literal can stand in for a field name.
  ''' </summary>
  Private Function get_txta_field(ByVal ext As String) As String

    ext = Trim(ext)
    If ext = "" Then Return ""

    Dim k As Int16
    k = get_field_index_from_name(ext)
    If k < 0 Then Return ext
    Return Trim(fields_userdata(k)) ' NO UNIT FACTOR!

  End Function

  ''' <summary>
  ''' Moves from sorc half the distance toward targ; e.g. sorc 2 and targ 10 give 2 + 8/2 = 6, and
  ''' sorc 10 with targ 2 also gives 6.
  ''' </summary>
  Friend Function get_halfway(ByVal sorc As Double, ByVal targ As Double) As Double

    targ = targ - sorc
    sorc = sorc + targ / 2

    Return sorc

  End Function

  ''' <summary>
  ''' Midpoint of two points, left in xx1 and yy1.
  ''' </summary>
  Friend Sub calc_centre_double(ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double)
    xx1 = get_halfway(x1, x2)
    yy1 = get_halfway(y1, y2)
  End Sub

  ''' <summary>
  ''' The first number in a text, e.g. "approx -12.5 m" gives "-12.5"; "" when there is none.
  ''' </summary>
  Friend Function extract_a_value(ByVal ipt As String) As String
    ' The & "" turns Nothing into an empty string. The pattern takes an optional minus, digits and
    ' an optional point, so "5." yields "5" and "+3" yields "3".
    Dim m As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(ipt & "", "-?[0-9]*\.?[0-9]+")
    If m.Success Then Return m.Value
    Return ""
  End Function

  ''' <summary>
  ''' Length of the longest line of a text whose lines are split by nl.
  ''' </summary>
  Friend Function get_max_mult_text_lengthh(ByVal ipt As String) As Integer
    Dim mx As Integer = 0
    ' Empty or Nothing input gives one empty line and so returns 0.
    For Each lin As String In Split(ipt & "", nl)
      If lin.Length > mx Then mx = lin.Length
    Next
    Return mx
  End Function

  ''' <summary>
  ''' Adds the four products of a north or south value with an east or west value, each scaled by
  ''' ratioo and times π/4 (the area of a quarter ellipse with those semi-axes), then multiplies by
  ''' hgty and divvy. Example: all four 2 and ratioo 1 give 4π; with hgty 3 and divvy 0.5 the result
  ''' is 6π ≈ 18.85.
  ''' </summary>
  Private Function get_volume_crown_cone_cyl(ByVal aNx1 As Double, ByVal aSx1 As Double, ByVal aEx1 As Double, ByVal aWx1 As Double, ByVal ratioo As Single, ByVal hgty As Single, ByVal divvy As Single) As Double

    Dim xvoly As Double

    xvoly = aNx1 * ratioo * (aWx1 * ratioo) * Math.PI / 4
    xvoly = xvoly + aNx1 * ratioo * (aEx1 * ratioo) * Math.PI / 4
    xvoly = xvoly + aSx1 * ratioo * (aWx1 * ratioo) * Math.PI / 4
    xvoly = xvoly + aSx1 * ratioo * (aEx1 * ratioo) * Math.PI / 4

    xvoly = xvoly * divvy * hgty

    Return xvoly

  End Function

  Friend Function replace_tab(ByVal yop As String) As String

    If yop = "" Then Return ""
    Return yop.Replace(vbTab, "~")

  End Function

  ''' <summary>
  ''' Queues one symbol for map setting mim_index. Size comes from diama slot 0, or else from slot 1
  ''' read as a radius and doubled, resolved as a $variable or through get_true_or_field_valuey. A
  ''' failed lookup, an empty value or a zero size goes to make_draw_error and stops drawing. With
  ''' maka_error_dump only errors are reported. Otherwise an outer solid symbol is drawn, then an
  ''' inner one with its own layer and colour.
  ''' </summary>
  Private Sub doa_symb_entryy(ByVal tree_index As Int32, ByVal mim_index As Int32, ByVal dstak_index As Int32, ByVal jis_layer As String, ByVal xyz_or As Int32, ByVal maka_error_dump As Boolean)

    ' proceed_gfx is module-level and reset here; every later step in this sub checks it.
    proceed_gfx = True

    Dim tyxt As String

    Dim sturn As Boolean
    ' A non-empty slot 0 means a diameter was given; sturn records this so a slot 1 value can be
    ' doubled below.
    If unpack_symbol_k_diama(0, mim_index) <> "" Then
      tyxt = unpack_symbol_k_diama(0, mim_index)
      sturn = True
    Else
      tyxt = unpack_symbol_k_diama(1, mim_index)
      sturn = False
    End If

    Dim ko As Int32

    ' A leading "$" names a variable. This branch repeats the variable lookup of
    ' get_true_or_field_valuey inline and leaves its results in the same shared return variables.
    If Mid(tyxt, 1, 1) = "$" Then
      get_true_or_field_value_return_index = get_VARZ_index_from_namee(Mid(tyxt, 2))
      If get_true_or_field_value_return_index < 0 Then

        make_draw_error(-1, maka_error_dump, 7, 1, -1, dstak_index, "")

        proceed_gfx = False

      Else
        get_true_or_field_value_return_typee = 2
        get_true_or_field_value_return_string = VARZz_CURvalue(get_true_or_field_value_return_index)
        If get_true_or_field_value_return_string = "" Then
          get_true_or_field_value_return_typee = -2

          proceed_gfx = False

        End If
        get_true_or_field_value_return_double = Val(get_true_or_field_value_return_string)
      End If

    Else
      ' Mode 0 accepts only plain numbers, so compass text gives type -3 and a negative ko.
      ko = get_true_or_field_valuey(tyxt, 0)
      If ko < 0 Then

        make_draw_error(get_true_or_field_value_return_typee, maka_error_dump, 7, 1, -1, dstak_index, "")

        proceed_gfx = False

      End If
    End If

    ' Val gives 0 for unreadable text, so this check also catches non-numeric variable values.
    If proceed_gfx And get_true_or_field_value_return_double = 0.0 Then

      make_draw_error(get_true_or_field_value_return_typee, maka_error_dump, 7, 1, 10, dstak_index, "")

      proceed_gfx = False

    End If


    diams(0) = get_true_or_field_value_return_double

    ' Example: slot 1 holding 4 gives a diameter of 8.
    If Not sturn Then diams(0) = diams(0) * 2  ' for radius not diameter
    If maka_error_dump Then proceed_gfx = False
    Dim pullz As String
    If proceed_gfx Then

      ' The colour and layer each pass through process_sym_rulee; for the colour the result may be
      ' a field's value rather than a name.
      pullz = process_sym_rulee(True, unpack_symbol_k_sym_os_col(mim_index).ToUpper, unpack_symbol_k_oscrule(mim_index))

      tyxt = process_sym_rulee(False, unpack_symbol_k_diama(2, mim_index).ToUpper, unpack_symbol_k_osrule(mim_index))  'reuse for layer

      If tyxt <> "" Then

        ' With soz True, do_a_symba returns -1 unless the shape is solid, and then the inner
        ' symbol is skipped too.
        Dim rz As Int16 = do_a_symba(tree_index, True, tyxt, dstak_index, diams(0), jis_layer, pullz, xyz_or)

        If rz < 0 Then

        Else
          ' rz is the outer side count. An outer triangle of 11 gives an inner of 11/2.75 = 4; any
          ' other solid halves, so 8 gives 4.
          If rz = 3 Then ' currently equilateral triangle!
            diams(0) = diams(0) / 2.75
          Else ' for radius not diameter
            diams(0) = diams(0) / 2
          End If
          pullz = process_sym_rulee(True, unpack_symbol_k_sym_is_col(mim_index).ToUpper, unpack_symbol_k_iscrule(mim_index))
          tyxt = process_sym_rulee(False, unpack_symbol_k_diama(3, mim_index).ToUpper, unpack_symbol_k_isrule(mim_index)) 'reuse for layer
          If tyxt <> "" Then
            ' soz False also allows a non-solid two-character inner symbol; its return value is
            ' not used.
            rz = do_a_symba(tree_index, False, tyxt, dstak_index, diams(0), jis_layer, pullz, xyz_or)
          End If
        End If

      End If
    End If
  End Sub

  ''' <summary>
  ''' Only a troo of "USELAYERRULE" (any case) applies the rule list. Each rule is tested in order
  ''' and each match overwrites the result, so the last match wins. Rules compare rule_val1 with the
  ''' text of field rule_val2: n always, b first character, c/e text equal/unequal ignoring case,
  ''' a/d numeric equal/unequal, f rule value greater, g rule value smaller. Example: g with 10
  ''' against a field holding "12" picks that rule's layer.
  ''' </summary>
  Friend Function process_sym_rulee(ByVal doingCOLOR As Boolean, ByVal troo As String, rules As String) As String

    If troo.ToUpper = "UsElAyErRuLe".ToUpper Then

      troo = ""

      ' unpack_layer_rules fills the rule_* arrays and the rule_count read below.
      unpack_layer_rules(rules)
      ' Any non-zero count counts as True; with no rules the result is "".
      If rule_count Then

        Dim kk As Int16
        Dim tt As Int32

        For kk = 0 To rule_count - 1

          ' "n" needs no field, so a first "n" rule acts as a default that later matches override.
          If rule_commandd(kk) = "n" Then troo = rule_layer(kk).ToUpper

          If rule_commandd(kk) = "b" Then

            tt = get_field_index_from_name(rule_val2(kk))
            ' A rule naming an unknown field is skipped rather than failing.
            If tt >= 0 Then
              If rule_val1(kk).ToUpper = Mid(fields_userdata(tt), 1, 1).ToUpper Then troo = rule_layer(kk).ToUpper
            End If
          End If

          If rule_commandd(kk) = "c" Then

            tt = get_field_index_from_name(rule_val2(kk))
            If tt >= 0 Then
              If rule_val1(kk).ToUpper = fields_userdata(tt).ToUpper Then troo = rule_layer(kk).ToUpper
            End If
          End If

          If rule_commandd(kk) = "e" Then

            tt = get_field_index_from_name(rule_val2(kk))
            If tt >= 0 Then
              If rule_val1(kk).ToUpper <> fields_userdata(tt).ToUpper Then troo = rule_layer(kk).ToUpper
            End If

          End If


          If rule_commandd(kk) = "a" Then

            tt = get_field_index_from_name(rule_val2(kk))
            If tt >= 0 Then
              ' Val yields 0 for text without a leading number, so such field text compares as 0.
              If Val(rule_val1(kk)) = Val(fields_userdata(tt)) Then troo = rule_layer(kk).ToUpper
            End If

          End If

          If rule_commandd(kk) = "d" Then
            tt = get_field_index_from_name(rule_val2(kk))
            If tt >= 0 Then
              If Not Val(rule_val1(kk)) = Val(fields_userdata(tt)) Then troo = rule_layer(kk).ToUpper
            End If

          End If


          If rule_commandd(kk) = "f" Then

            tt = get_field_index_from_name(rule_val2(kk))
            If tt >= 0 Then
              If Val(rule_val1(kk)) > Val(fields_userdata(tt)) Then troo = rule_layer(kk).ToUpper
            End If

          End If

          If rule_commandd(kk) = "g" Then

            tt = get_field_index_from_name(rule_val2(kk))
            If tt >= 0 Then
              If Val(rule_val1(kk)) < Val(fields_userdata(tt)) Then troo = rule_layer(kk).ToUpper
            End If

          End If

        Next

        ' For colours a result that names a field is swapped for that field's stored value.
        If doingCOLOR Then

          tt = get_field_index_from_name(troo)

          If tt >= 0 Then
            Return fields_userdata(tt)
          Else
            Return troo
          End If
        Else
          Return troo
        End If

      Else
        Return ""
      End If
    End If

    '  if we fell through coz another command overrides!
    If doingCOLOR Then
      Dim tt As Int32
      tt = get_field_index_from_name(troo)
      If tt >= 0 Then Return fields_userdata(tt)
    End If

    ' Without the rule keyword troo comes back as given, except that a colour naming a field
    ' becomes that field's value.
    Return troo

  End Function

  ''' <summary>
  ''' Case-insensitive linear search of the unpacked colour names; returns the first matching index,
  ''' or -1 when none matches or the list is empty.
  ''' </summary>
  Friend Function get_colour_indexx(ByVal sname As String) As Int32

    If unpack_colour_k_countt Then

      Dim hh As Int32
      For hh = 0 To unpack_colour_k_countt - 1
        If sname.ToUpper = unpack_colour_k_name(hh).ToUpper Then Return hh
      Next

    End If

    Return -1

  End Function

  ''' <summary>
  ''' Type, field name and resource name must all match, with case-sensitive text compares; returns
  ''' the first match, or -1.
  ''' </summary>
  Friend Function get_RESOURCE_index_from_name(ByVal nom As String, ByVal ftyp As Int16, ByVal fname As String) As Int32 ' not faster using linq!

    If table_template_mod.RESOURCE_countt = 0 Then Return -1

    Dim gg As Int32
    For gg = 0 To table_template_mod.RESOURCE_countt - 1
      If ftyp = table_template_mod.RESOURCE_fieldTYPE(gg) Then
        If fname = table_template_mod.RESOURCE_fieldNAME(gg) Then
          If table_template_mod.RESOURCE_name(gg) = nom Then Return gg
        End If
      End If
    Next

    Return -1

  End Function

  ''' <summary>
  ''' Queues one entry per point of xyz_array, or only point xyz_overide when that is 0 or more. The
  ''' first six characters of sym_shape pick a solid shape: circle counts 1 side, others 3, 4 or 5,
  ''' with start angle 60 for the inverted triangle and 45 for the square. Solid shapes become type
  ''' 48 entries with solid hatch, and the side count is returned. Other shapes return -1 when soz
  ''' is set; otherwise they become type 33 entries keeping two characters and return 0. An empty
  ''' shape returns -1.
  ''' </summary>
  Private Function do_a_symba(ByVal tree_ind As Int32, ByVal soz As Boolean, ByVal sym_shape As String, ByVal cindex As Int32, ByVal diaz As Double, ByVal diz_layer As String, ByVal colorname As String, ByVal xyz_overide As Int32) As Int16

    If sym_shape = "" Then Return -1
    Dim stRT As Int32 = 0
    Dim ENDit As Int32 = xyz_count

    If xyz_overide >= 0 Then

      stRT = xyz_overide
      ENDit = xyz_overide + 1

    End If

    Dim solid_side_countSYM As Int16 = 0
    Dim solid_startATZ As Int16 = 0

    ' Names shorter than six characters count as non-solid. The compare is case-sensitive and
    ' callers pass upper case.
    If Len(sym_shape) >= 6 Then

      If Mid(sym_shape, 1, 6) = "TRIANG" Then ' 6 chars!
        solid_side_countSYM = 3
        solid_startATZ = 0
      End If

      If Mid(sym_shape, 1, 6) = "INVERT" Then ' 6 chars!
        solid_side_countSYM = 3
        solid_startATZ = 60
      End If

      If Mid(sym_shape, 1, 6) = "SQUARE" Then ' 6 chars!
        solid_side_countSYM = 4
        solid_startATZ = 45
      End If

      If Mid(sym_shape, 1, 6) = "RHOMBU" Then '6 chars!
        solid_side_countSYM = 4
        solid_startATZ = 0
      End If

      If Mid(sym_shape, 1, 6) = "CIRCLE" Then ' 6 chars!
        solid_side_countSYM = 1
        solid_startATZ = 0
      End If

      If Mid(sym_shape, 1, 6) = "PENTAG" Then ' 6 chars!
        solid_side_countSYM = 5
        solid_startATZ = 0
      End If

    End If

    If solid_side_countSYM Then

      '  CIRCLE WITH "SIDES"

      Dim p As Int16

      For p = stRT To ENDit - 1
        ' chk_array is called before each entry is written at drawstak_count, and the count is
        ' raised after the entry is filled.
        Call chk_array("drawstak", 5, 1, False)
        drawstak_function_index(drawstak_count) = cindex
        drawstak_widx(drawstak_count) = "0"
        drawstak_on(drawstak_count) = unpack_mapsett_k_on(cindex)
        drawstak_layer(drawstak_count) = diz_layer
        drawstak_colour(drawstak_count) = colorname
        drawstak_type(drawstak_count) = 48

        drawstak_xyz_1(0, drawstak_count) = xyz_array(0, p)
        drawstak_xyz_1(1, drawstak_count) = xyz_array(1, p)
        drawstak_xyz_1(2, drawstak_count) = xyz_array(2, p)

        ' drawstak_diam slots 0, 2 and 3 hold size, side count and start angle for type 48
        ' entries.
        drawstak_diam(0, drawstak_count) = diaz
        drawstak_diam(2, drawstak_count) = solid_side_countSYM
        drawstak_diam(3, drawstak_count) = solid_startATZ

        drawstak_hatch_on(drawstak_count) = True
        drawstak_hatch_laya(drawstak_count) = ""
        drawstak_hatch_col_onn(drawstak_count) = True
        drawstak_hatch_cola(drawstak_count) = colorname

        ' "USE LAYER COLOUR" turns the hatch colour off and gives the hatch the symbol's layer
        ' instead.
        If colorname.ToUpper = "USE LAYER COLOUR" Then
          drawstak_hatch_col_onn(drawstak_count) = False
          drawstak_hatch_cola(drawstak_count) = ""
          drawstak_hatch_laya(drawstak_count) = diz_layer

        End If

        drawstak_hatch_name(drawstak_count) = "solid"


        drawstak_count = drawstak_count + 1
      Next

      Return solid_side_countSYM

    Else

      If soz Then

        Return -1

      Else

        Dim q As Int16

        For q = stRT To ENDit - 1
          Call chk_array("drawstak", 5, 1, False)
          drawstak_function_index(drawstak_count) = cindex
          drawstak_layer(drawstak_count) = diz_layer
          drawstak_colour(drawstak_count) = colorname
          drawstak_type(drawstak_count) = 33

          drawstak_xyz_1(0, drawstak_count) = xyz_array(0, q)
          drawstak_xyz_1(1, drawstak_count) = xyz_array(1, q)
          drawstak_xyz_1(2, drawstak_count) = xyz_array(2, q)

          ' Type 33 entries keep the size in slot 2, not slot 0 as solid entries do.
          drawstak_diam(2, drawstak_count) = diaz

          ' Padding with spaces ensures two characters, so "X" is stored as "X ".
          sym_shape = sym_shape & "          "
          drawstak_diam_string(drawstak_count) = Mid(sym_shape, 1, 2)



          drawstak_count = drawstak_count + 1
        Next

        Return solid_side_countSYM

      End If


    End If


  End Function

  ''' <summary>
  ''' Copies the hatch settings of map setting ct3 onto draw entry dcount. Everything past the on
  ''' flag is written only when hatching is on. The literal "usemainhlayer" (exact, lower case)
  ''' clears the hatch layer; any other value goes through process_sym_rulee, and so does the colour
  ''' when its override flag is set.
  ''' </summary>
  Friend Sub load_hatch_gear(ByVal ct3 As Int32, ByVal dcount As Int32)

    drawstak_hatch_on(dcount) = unpack_mapsett_k_hona(ct3)  ' overide columns!

    If drawstak_hatch_on(dcount) Then

      drawstak_hatch_scale(dcount) = unpack_mapsett_k_hscalea(ct3)
      drawstak_hatch_angle(dcount) = unpack_mapsett_k_hanglea(ct3)
      drawstak_hatch_name(dcount) = unpack_mapsett_k_hname(ct3)
      drawstak_hatch_laya(dcount) = unpack_mapsett_k_hlaya(ct3)

      If drawstak_hatch_laya(dcount) = "usemainhlayer" Then
        drawstak_hatch_laya(dcount) = ""
      Else
        drawstak_hatch_laya(dcount) = process_sym_rulee(False, unpack_mapsett_k_hlaya(ct3).ToUpper, unpack_mapsett_k_Hlayrule(ct3))
      End If

      drawstak_hatch_col_onn(dcount) = unpack_mapsett_k_hcon(ct3)   ' overide columns!

      drawstak_hatch_cola(dcount) = unpack_mapsett_k_hcola(ct3)

      If drawstak_hatch_col_onn(dcount) Then drawstak_hatch_cola(dcount) = process_sym_rulee(True, unpack_mapsett_k_hcola(ct3).ToUpper, unpack_mapsett_k_Hcrule(ct3))

    End If

  End Sub

  ''' <summary>
  ''' Each output character is the input code minus a running key that starts at 3; the next key is
  ''' the low four bits of the character just produced. Example: code 70 gives 67, next key 67 And
  ''' 15 = 3; code 75 then gives 72 and key 8.
  ''' </summary>
  Friend Function dec_ts(ByVal asava As String) As String

    If asava = "" Then Return ""

    Dim xcounter As Int32 = 0
    Dim tc As Int16 = 3
    Dim ccc As Int32 = 0
    Dim caft As String = ""
    For xcounter = 1 To Len(asava)
      ccc = Asc(Mid(asava, xcounter, 1))
      caft = caft & Chr(ccc - tc)
      tc = (ccc - tc) And &HF
    Next

    Return (caft)

  End Function

  ''' <summary>
  ''' Resolves dat1 to one number in getavalue and returns a code: 1 for a literal number, 100 or
  ''' 101 for the two special tokens, -1 when the target field is unavailable, -2 for an empty list
  ''' or more than one comma-separated value, 2 for a single value read directly or through
  ''' extract_a_value, and -5 when no number is found. Status codes for minidex go into
  ''' fields_formula_statuss along the way.
  ''' </summary>
  Private Function get_a_single_valuee(ByVal minidex As Int32, ByVal dat1 As String) As Int16

    ' Reset first so every return without a value leaves 0.
    getavalue = 0

    If chk_negnumber_string_is_legal(dat1) = True Then
      getavalue = Val(dat1)
      Return 1
    End If

    If dat1 = "?VALUE_RESULT" Then Return 100 ' special function, need but like a sign RESOURCE function lookup '?ISSET_RESULT';
    If dat1 = "?COUNT" Then Return 101      ' special function, need but like a sign RESOURCE function lookup '?COUNT

    get_targ_data(minidex, dat1)  ' sets fields_formula_statuss(minidex) to current status!

    If get_targ_data_return < 0 Then
      Return -1
    End If

    ' The field text may be a comma-separated list; only a single entry gives a value.
    unpack_list_stringss(get_targ_data_data, ",")

    If unpack_listval_countt = 0 Then
      fields_formula_statuss(minidex) = -1
      Return -2
    Else
      If unpack_listval_countt > 1 Then
        fields_formula_statuss(minidex) = -2 ' make dependant true as count is not definite!
        Return -2
      Else
        If chk_negnumber_string_is_legal(unpack_listval(0)) = True Then
          getavalue = Val(unpack_listval(0))
          Return 2
        Else

          ' e.g. "about 3.5 m" yields 3.5.
          tp = extract_a_value(unpack_listval(0))
          If tp <> "" Then ' which should be a value!!

            getavalue = Val(tp)
            Return 2

          Else

            fields_formula_statuss(minidex) = -3
            Return -5

          End If


        End If

      End If
    End If

  End Function

  ''' <summary>
  ''' Any error jumps to the label, shows a failure box and returns False. add_text follows the
  ''' success message after a blank line.
  ''' </summary>
  Friend Function set_clipboard_text(ByVal edx As String, ByVal do_mezzage As Boolean, add_text As String) As Boolean  ' now used by system!

    On Error GoTo HJAAAA

    If add_text <> "" Then add_text = nl & nl & add_text
    System.Windows.Forms.Clipboard.SetText(edx, TextDataFormat.UnicodeText)

    If do_mezzage Then MsgBox("Copy to Clipboard Completed." & add_text, MsgBoxStyle.Information, app_namee)

    Return True

HJAAAA:

    MsgBox("Copy to clipboard failed", MsgBoxStyle.Critical, "Error")

    Return False

  End Function

  Private Function get_next_formula_line() As Int32

    Dim pp As Int32
    For pp = 0 To formula_count - 1

      If formula_calc_sub = formula(6, pp) Then
        If pp > formula_calc_index Then
          formula_calc_index = pp
          Return 1
        End If
      End If
    Next
    Return -1
  End Function

  ''' <summary>
  ''' Puts the text of field datt into get_targ_data_data with get_targ_data_return 1 when it can be
  ''' used. An unknown field returns -3 and sets aindex's status to -4. It returns -1 when the
  ''' target's status is negative (aindex gets -5), zero (aindex unchanged) or its text is empty
  ''' (aindex gets -1).
  ''' </summary>
  Friend Sub get_targ_data(ByVal aindex As Int32, ByVal datt As String)

    Dim k As Int32

    k = get_field_index_from_name(datt)

    If k < 0 Then

      get_targ_data_return = -3
      fields_formula_statuss(aindex) = -4

    Else

      If fields_formula_statuss(k) < 0 Then
        get_targ_data_return = -1
        fields_formula_statuss(aindex) = -5
      Else
        If fields_formula_statuss(k) = 0 Then
          get_targ_data_return = -1
        Else
          If fields_userdata(k) = "" Then
            get_targ_data_return = -1
            fields_formula_statuss(aindex) = -1
          Else
            get_targ_data_data = fields_userdata(k)
            get_targ_data_return = 1
          End If
        End If
      End If
    End If
  End Sub

  ''' <summary>
  ''' Even-odd ray test against xyz_array as a closed polygon. For each edge spanning height yt, the
  ''' x where it crosses is compared with xt, and each crossing to the right flips c. Flat edges
  ''' never pass the span test, so the division never meets a zero.
  ''' </summary>
  Friend Function is_point_inside_xyz_polygon(ByVal xt As Double, ByVal yt As Double) As Boolean

    If xyz_count < 2 Then
      Return False
    End If

    Dim i As Int32, j As Int32, c As Int32 = 0
    Dim nvert As Int32 = xyz_count

    ' j starts at the last vertex so the first edge closes the polygon.
    j = nvert - 1
    For i = 0 To nvert - 1
      If ((xyz_array(1, i) <= yt And yt < xyz_array(1, j)) Or _
          (xyz_array(1, j) <= yt And yt < xyz_array(1, i))) Then
        If (xt - xyz_array(0, i) < (xyz_array(0, j) - xyz_array(0, i)) * (yt - xyz_array(1, i)) / (xyz_array(1, j) - xyz_array(1, i))) Then
          c = c Xor 1
        End If
      End If
      j = i
    Next
    If c = 1 Then
      Return True
    Else
      Return False
    End If
  End Function

  ''' <summary>
  ''' Resolves datt to a number in get_true_or_field_value_return_double and returns a type also
  ''' kept in ..._typee: 0 literal, 2 $variable, 1 field value times its unit factor; -4 empty, -1
  ''' unknown name, -2 empty value, -3 not numeric. Example: field text "250" with unit factor 0.001
  ''' gives 0.25. With akshon not 0, compass words n, ne, e … nw (any case) give 0 to 315 degrees in
  ''' 45-degree steps and keep the positive type.
  ''' </summary>
  Friend Function get_true_or_field_valuey(ByVal datt As String, ByVal akshon As Int16) As Int16 ' 0 is straight number 1 is also permit ENTWFS etc

    ' Outputs are reset first so no earlier call's index or text survives a failure.
    get_true_or_field_value_return_index = -1
    get_true_or_field_value_return_string = ""
    get_true_or_field_value_return_typee = -4

    If Trim(datt) = "" Then Return get_true_or_field_value_return_typee

    ' Literal numbers return before any unit factor and leave the return string empty.
    If chk_negnumber_string_is_legal(datt) Then
      get_true_or_field_value_return_typee = 0
      get_true_or_field_value_return_double = Val(datt)
      Return get_true_or_field_value_return_typee
    End If

    If Mid(datt, 1, 1) = "$" Then

      get_true_or_field_value_return_index = get_VARZ_index_from_namee(Mid(datt, 2))
      If get_true_or_field_value_return_index < 0 Then
        get_true_or_field_value_return_typee = -1
        Return get_true_or_field_value_return_typee
      End If
      get_true_or_field_value_return_typee = 2
      get_true_or_field_value_return_string = VARZz_CURvalue(get_true_or_field_value_return_index)
      If get_true_or_field_value_return_string = "" Then
        get_true_or_field_value_return_typee = -2
        Return get_true_or_field_value_return_typee
      End If
      get_true_or_field_value_return_double = Val(get_true_or_field_value_return_string)

    Else

      get_true_or_field_value_return_index = get_field_index_from_name(datt)
      If get_true_or_field_value_return_index < 0 Then
        get_true_or_field_value_return_typee = -1
        Return get_true_or_field_value_return_typee
      End If
      get_true_or_field_value_return_typee = 1
      get_true_or_field_value_return_string = fields_userdata(get_true_or_field_value_return_index)
      If get_true_or_field_value_return_string = "" Then
        get_true_or_field_value_return_typee = -2
        Return get_true_or_field_value_return_typee
      End If
      get_true_or_field_value_return_double = Val(get_true_or_field_value_return_string) * fields_unitz(get_true_or_field_value_return_index)

    End If

    ' The check reads the stored text, so "12m" gives -3 even though the double already holds 12.
    If akshon = 0 Then

      If chk_negnumber_string_is_legal(get_true_or_field_value_return_string) = False Then get_true_or_field_value_return_typee = -3

    Else
      If chk_negnumber_string_is_legal(get_true_or_field_value_return_string) = False Then

        If get_true_or_field_value_return_string.ToLower = "n" Then
          get_true_or_field_value_return_double = 0
          Return get_true_or_field_value_return_typee
        End If

        If get_true_or_field_value_return_string.ToLower = "s" Then
          get_true_or_field_value_return_double = 180
          Return get_true_or_field_value_return_typee
        End If

        If get_true_or_field_value_return_string.ToLower = "e" Then
          get_true_or_field_value_return_double = 90
          Return get_true_or_field_value_return_typee
        End If

        If get_true_or_field_value_return_string.ToLower = "w" Then
          get_true_or_field_value_return_double = 270
          Return get_true_or_field_value_return_typee
        End If

        If get_true_or_field_value_return_string.ToLower = "ne" Then
          get_true_or_field_value_return_double = 45
          Return get_true_or_field_value_return_typee
        End If

        If get_true_or_field_value_return_string.ToLower = "se" Then
          get_true_or_field_value_return_double = 135
          Return get_true_or_field_value_return_typee
        End If

        If get_true_or_field_value_return_string.ToLower = "nw" Then
          get_true_or_field_value_return_double = 315
          Return get_true_or_field_value_return_typee
        End If

        If get_true_or_field_value_return_string.ToLower = "sw" Then
          get_true_or_field_value_return_double = 225
          Return get_true_or_field_value_return_typee
        End If


        get_true_or_field_value_return_typee = -3

      End If
    End If

    Return get_true_or_field_value_return_typee

  End Function

  ''' <summary>
  ''' get_help_text substitutes a fallback message when either the file or the section is missing.
  ''' </summary>
  Friend Sub helpme(ByVal withwhat As String)
    MsgBox(get_help_text(withwhat), MsgBoxStyle.Information, "Help")
  End Sub

  Friend Function get_help_text(ByVal withwot As String) As String

    Dim qq As String = get_da_help(False, withwot)
    If qq = "" Then qq = "Help file not found!"

    Return qq

  End Function

  ''' <summary>
  ''' Reads the help file under system_work_path line by line, trimmed. A section starts at a line
  ''' equal to "#" plus withwhat (case-sensitive) and ends at the next "#" line. Section lines are
  ''' joined with nl, and blank lines add a break only once text exists. pak puts two line breaks
  ''' before a non-empty result. A missing file or section gives "".
  ''' </summary>
  Friend Function get_da_help(ByVal pak As Boolean, ByVal withwhat As String) As String

    Dim rsp As String = ""
    Dim sarty As Boolean = False

    Dim netheyr As String = system_work_path & "\System\help_file.axr"
    If My.Computer.FileSystem.FileExists(netheyr) Then

      If open_sr(netheyr) = True Then

        While sr.Peek() >= 0
          tp = Trim(sr.ReadLine) ' Read in data from next line of source text file.
          If tp <> "" Then ' has a line
            If Mid(tp, 1, 1) = "#" Then 'command?

              If sarty Then  ' was TRUE & is the end of section
                Exit While
              Else
                ' A "#" line must be longer than withwhat to be compared.
                If Len(tp) > Len(withwhat) Then ' avoids erroring
                  If Mid(tp, 2) = withwhat Then sarty = True
                End If
              End If

            Else 'comment
              If sarty Then
                If rsp <> "" Then rsp += nl
                rsp += tp
              End If
            End If
          Else 'blank
            If sarty Then
              If rsp <> "" Then rsp += nl
            End If

          End If
        End While

        sr.Close()

      End If
    End If

    If rsp <> "" And pak Then rsp = nl & nl & rsp

    Return rsp

  End Function


  Friend Sub clear_list_block_stats()

    list_select_stat_startt = False
    list_select_stat_end = False
    list_select_start = -1
    list_select_end = -1

  End Sub

#End Region

#Region "Main Variables - previously in MAIN MOD"

#Region "STREAMS GLOBALS"
    ''' <summary>
    ''' Sets the shared reader sr; any exception returns False, and sr is not reassigned.
    ''' </summary>
    Friend Function open_sr(ByVal pth As String) As Boolean
        Try
            sr = New System.IO.StreamReader(pth)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Friend Function create_sw(ByVal pth As String) As Boolean
        Try
            ' False overwrites an existing file instead of appending.
            sw = New System.IO.StreamWriter(pth, False)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Errors during close are ignored.
    ''' </summary>
    Friend Sub close_sw_quietly()
        Try
            If sw IsNot Nothing Then sw.Close()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Text import/export filter files (Active\text_*_filters.axr): a "#name" line starts each
    ''' filter and the non-blank lines up to the next "#" line are its body, kept as lines ending
    ''' in vbLf.
    ''' </summary>
    Friend Sub load_filter_filee(ByVal pth As String, ByVal nams As List(Of String), ByVal bods As List(Of String))
        ' Lists are cleared first so a missing or unreadable file leaves them empty.
        nams.Clear()
        bods.Clear()
        If Not System.IO.File.Exists(pth) Then Exit Sub
        If Not open_sr(pth) Then Exit Sub
        Do While sr.Peek >= 0
            tp = sr.ReadLine
            If Mid(tp, 1, 1) = "#" Then
                nams.Add(Mid(tp, 2))
                bods.Add("")
            ElseIf nams.Count > 0 And Trim(tp) <> "" Then
                bods(bods.Count - 1) &= tp & vbLf
            End If
        Loop
        sr.Close()
    End Sub

    ''' <summary>
    ''' Writes each name as a "#" line followed by its body, turning vbLf endings back into the
    ''' writer's newline; bods needs an entry for each name.
    ''' </summary>
    Friend Sub save_filter_filee(ByVal pth As String, ByVal nams As List(Of String), ByVal bods As List(Of String))
        If Not create_sw(pth) Then Exit Sub
        For i As Integer = 0 To nams.Count - 1
            sw.WriteLine("#" & nams(i))
            sw.Write(Replace(bods(i), vbLf, sw.NewLine))
        Next
        sw.Close()
    End Sub
#End Region

#Region "Constants"
  ''' <summary>
  ''' Title for the clipboard success message box.
  ''' </summary>
  Friend Const app_namee As String = "BrareVia"
#End Region

#Region "GET VALUE ONLY!"

#End Region

#Region "GET TARG VARZZZ"
#End Region

#Region "Get Single Value only (NOT LISTS) (NO FIELD VALIDITY CHK)"
#End Region

#Region "calcvalue"
#End Region

#Region "CLIpBoad"


#End Region

#Region "List Block Reads"
  ''' <summary>
  ''' Selection state of a block of list lines; clear_list_block_stats resets them to False and -1.
  ''' </summary>
  Friend list_select_stat_startt As Boolean
  Friend list_select_stat_end As Boolean
  Friend list_select_start As Int32
  Friend list_select_end As Int32

#End Region

#Region "make drawstak whilst deleting"
  ''' <summary>
  ''' Only slot 0 is used here: the symbol size, doubled from a radius when needed and cut down for
  ''' the inner symbol.
  ''' </summary>
  Private diams(7) As Double
  ''' <summary>
  ''' Set False by each failed check in doa_symb_entryy.
  ''' </summary>
  Private proceed_gfx As Boolean ' in case problems with diameters, layers etc

#End Region

#Region "Draw Stack"

  ''' <summary>
  ''' Number of queued entries and the next free index in every drawstak_* array; all these arrays
  ''' are indexed by entry.
  ''' </summary>
  Friend drawstak_count As Int32

  ''' <summary>
  ''' Type 48 is a solid symbol and 33 a two-character symbol in this code.
  ''' </summary>
  Friend drawstak_type(0) As Int16
  Friend drawstak_function_index(0) As Int32
  ''' <summary>
  ''' First index 0, 1, 2 holds x, y, z copied from xyz_array.
  ''' </summary>
  Friend drawstak_xyz_1(2, 0) As Double

  Friend drawstak_layer(0) As String
  Friend drawstak_widx(0) As String
  Friend drawstak_on(0) As Boolean
  Friend drawstak_colour(0) As String
  Friend drawstak_diam_string(0) As String
  Friend drawstak_diam(6, 0) As Double ' 0. diameter, 2. side count, 3. start angle
  Friend drawstak_hatch_on(0) As Boolean
  Friend drawstak_hatch_col_onn(0) As Boolean
  Friend drawstak_hatch_cola(0) As String
  Friend drawstak_hatch_name(0) As String
  Friend drawstak_hatch_scale(0) As String
  Friend drawstak_hatch_angle(0) As String
  Friend drawstak_hatch_laya(0) As String


#End Region

#Region "MAP SETTINGS NEW PARSED FIELDS"


  ''' <summary>
  ''' Indexed by map setting (cindex or ct3); these arrays feed the on flag and hatch settings of
  ''' drawstak entries.
  ''' </summary>
  Friend unpack_mapsett_k_on(0) As Boolean


  Friend unpack_mapsett_k_hcola(0) As String
  Friend unpack_mapsett_k_hlaya(0) As String

  Friend unpack_mapsett_k_hona(0) As Boolean
  Friend unpack_mapsett_k_hcon(0) As Boolean
  Friend unpack_mapsett_k_hscalea(0) As String
  Friend unpack_mapsett_k_hname(0) As String
  Friend unpack_mapsett_k_hanglea(0) As String

  Friend unpack_mapsett_k_Hlayrule(0) As String
  Friend unpack_mapsett_k_Hcrule(0) As String

#End Region

#Region "NEW SYMBOL FIELDS"

#End Region

#Region "unpack COLOURS new system"

  ''' <summary>
  ''' Base folder; help text is read from its System subfolder.
  ''' </summary>
  Friend system_work_path As String

#End Region

#Region "GLOBAL - from last bash, better on and out of formula file, but formula after ffg"
  ''' <summary>
  ''' Current variable values as text, indexed by get_VARZ_index_from_namee; an empty value counts
  ''' as unset.
  ''' </summary>
  Friend VARZz_CURvalue(0) As String

#End Region

#Region "XYZ STuff"

#End Region

#Region "UNPACK LIST SETTINGS"

#End Region


#Region "FIELDS DEC NOV 2014"

#End Region

#End Region


End Module
