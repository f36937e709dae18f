' Holds state for a set of fields kept as parallel arrays that share one field index, plus helpers
' that read and fill it. get_list_edit_screen_usertext turns a field's stored text into display
' text by its type code and also leaves side results in format_modablee and glesut_ret_line_count
' for the caller to read after the call. preset_blank_fields resets one index across the field
' arrays before a field is filled. load_a_unit_cb and unload_a_unit_cb are a matched pair that
' show and read back a unit factor through the same item positions. load_func_stakk builds the
' func_stak name table with its id table beside it, and the image helpers test a file and fit a
' picture inside a target box.
Partial Module main_modw
    Friend DEV_MODE As Boolean
    Friend glesut_ret_line_count As Integer
    Friend format_modablee As StringFormat
    ''' <summary>
    ''' Both arrays have 24 slots (0 to 23). load_func_stakk fills 23 of them, or all 24 when
    ''' DEV_MODE is set, so any further entry would run past the end.
    ''' </summary>
    Friend func_stak_idd(23) As Short, func_stak(23) As String, func_stak_count As Short
    ''' <summary>
    ''' photo_countt is the number of valid entries in photo_id, and searches stop there rather than
    ''' at the array's length.
    ''' </summary>
    Friend photo_countt As Integer, photo_id(0) As Integer, xyz_count As Integer
    Friend fields_userdata() As String
    Friend fields_edittitle() As String, fields_namee() As String, fields_grid_width() As Integer
    Friend fields_typk(), fields_statuss(), fields_soptionxx() As Short
    Friend fields_panel_line() As Boolean, fields_limit() As Boolean
    Friend fields_min_limitt(), fields_max_limit() As Long, fields_qpik_start(), fields_qpik_inc() As Single
    ''' <summary>
    ''' The first dimension is indexed 0 and 1 by preset_blank_fields, and the second is the field
    ''' index.
    ''' </summary>
    Friend fields_mandatoryy(,) As Boolean, fields_data_error() As Short
    Friend fields_aux_option_1(), fields_aux_option_2() As Short, fields_aux_option_1_data(), fields_aux_option_2_datar() As String, fields_aux_option_3_data() As String
    Friend fields_formula_statuss(), fields_formula_statuss2() As Short
    Friend fields_unitz() As Single
    Friend fields_cont_rect(), fields_but_rect1(), fields_but_rect2(), fields_tit_recT() As Rectangle
    Friend fields_sortedd() As Boolean
    Friend fields_PreFILLdatar(), fields_VARZdatar() As String

#Region "end_field_defz"
    ''' <summary>
    ''' Hex gives uppercase digits with no leading zeros, so 255 gives "FF". A negative value gives
    ''' its eight-digit two's complement form.
    ''' </summary>
    Friend Function conv_to_hexx(ByVal aq As Integer) As String
        conv_to_hexx = Hex(aq)
    End Function
    ''' <summary>
    ''' The image is fully loaded just to test it. Any exception, such as a missing file or an
    ''' unreadable format, returns False. Disposing the image at once stops it from holding the file
    ''' open.
    ''' </summary>
    Friend Function check_image_is_valid_file(ByVal master As String) As Boolean
        Try
            Dim cic As Image = Image.FromFile(master)
            If Not cic Is Nothing Then cic.Dispose()
        Catch
            Return False
        End Try
        Return True
    End Function
    ''' <summary>
    ''' Scales the image to fit inside targ_w by targ_h, keeping its shape and centring it at
    ''' tx1,ty1. Small images are scaled up as well as down.
    ''' </summary>
    Friend Function get_targ_rect(ByVal tx1 As Integer, ByVal ty1 As Integer, ByVal ima_w As Integer, ByVal ima_h As Integer, ByVal targ_w As Integer, ByVal targ_h As Integer) As Rectangle
        Dim aspect_ratioo As Single = ima_w / targ_w
        Dim aspect_ratiot As Single = ima_h / targ_h
        Dim gig, gug As Single
        ' The larger ratio is the one that limits the size. For a 400x200 image in a 100x100 box,
        ' the ratios are 4 and 2, so both sides are divided by 4, giving 100x50.
        If aspect_ratioo > aspect_ratiot Then
            gig = ima_w / aspect_ratioo : gug = ima_h / aspect_ratioo
        Else
            gig = ima_w / aspect_ratiot : gug = ima_h / aspect_ratiot
        End If
        ' Rounding in the Single division can push a side slightly past the target, so both sides
        ' are capped at the target size.
        If gig > targ_w Then gig = targ_w
        If gug > targ_h Then gug = targ_h
        ' The spare space is split evenly, and Floor puts any odd pixel on the right or bottom. In
        ' the 100x50 example, ty1 grows by 25 and tx1 stays the same.
        tx1 += Math.Floor((targ_w - gig) / 2) : ty1 += Math.Floor((targ_h - gug) / 2)
        get_targ_rect.X = tx1 : get_targ_rect.Y = ty1 : get_targ_rect.Width = gig : get_targ_rect.Height = gug
    End Function

    ''' <summary>
    ''' The list position and the function id differ, so a selection taken by position must be
    ''' mapped through func_stak_idd to get the id. Position 2 maps to id 23, for example. Setting
    ''' the count to zero first makes a repeat call overwrite the table rather than append to it.
    ''' </summary>
    Friend Sub load_func_stakk()
        func_stak_count = 0
        func_stak_idd(func_stak_count) = 0 : func_stak(func_stak_count) = "undefined" : func_stak_count += 1
        func_stak_idd(func_stak_count) = 1 : func_stak(func_stak_count) = "Circle" : func_stak_count += 1
        func_stak_idd(func_stak_count) = 23 : func_stak(func_stak_count) = "Circle Percentage" : func_stak_count += 1
        func_stak_idd(func_stak_count) = 24 : func_stak(func_stak_count) = "Circle Multiplier" : func_stak_count += 1
        func_stak_idd(func_stak_count) = 2 : func_stak(func_stak_count) = "Donut" : func_stak_count += 1
        func_stak_idd(func_stak_count) = 9 : func_stak(func_stak_count) = "PolyCircle" : func_stak_count += 1
        func_stak_idd(func_stak_count) = 22 : func_stak(func_stak_count) = "Square" : func_stak_count += 1
        func_stak_idd(func_stak_count) = 7 : func_stak(func_stak_count) = "Tree Canopy NSEW" : func_stak_count += 1
        func_stak_idd(func_stak_count) = 20 : func_stak(func_stak_count) = "Merge Tree Canopies" : func_stak_count += 1
        func_stak_idd(func_stak_count) = 21 : func_stak(func_stak_count) = "Merge MXY Tree Canopies" : func_stak_count += 1
        func_stak_idd(func_stak_count) = 16 : func_stak(func_stak_count) = "Symbol" : func_stak_count += 1
        func_stak_idd(func_stak_count) = 10 : func_stak(func_stak_count) = "Text Line" : func_stak_count += 1
        func_stak_idd(func_stak_count) = 12 : func_stak(func_stak_count) = "Radial PolyLine" : func_stak_count += 1
        func_stak_idd(func_stak_count) = 13 : func_stak(func_stak_count) = "Radial ArrowLine" : func_stak_count += 1
        func_stak_idd(func_stak_count) = 15 : func_stak(func_stak_count) = "MergeCircles" : func_stak_count += 1
        func_stak_idd(func_stak_count) = 19 : func_stak(func_stak_count) = "Merge MXY Circles" : func_stak_count += 1
        func_stak_idd(func_stak_count) = 8 : func_stak(func_stak_count) = "3D Tree" : func_stak_count += 1
        func_stak_idd(func_stak_count) = 40 : func_stak(func_stak_count) = "3D Cylinder" : func_stak_count += 1
        func_stak_idd(func_stak_count) = 3 : func_stak(func_stak_count) = "2D Multiple XY PolyLines" : func_stak_count += 1
        func_stak_idd(func_stak_count) = 5 : func_stak(func_stak_count) = "3D Multiple XYZ PolyLines" : func_stak_count += 1
        func_stak_idd(func_stak_count) = 14 : func_stak(func_stak_count) = "Segment" : func_stak_count += 1
        func_stak_idd(func_stak_count) = 17 : func_stak(func_stak_count) = "Tree Shadow Segment" : func_stak_count += 1
        func_stak_idd(func_stak_count) = 18 : func_stak(func_stak_count) = "Outline" : func_stak_count += 1

        ' DEV_MODE is read when this runs, so it must be set before the call for the extra entry
        ' to appear.
        If DEV_MODE Then
            func_stak_idd(func_stak_count) = 25 : func_stak(func_stak_count) = "Mod RPA" : func_stak_count += 1
        End If

    End Sub
    ''' <summary>
    ''' Linear search that returns the first matching position, or -1 when there are no photos or no
    ''' match.
    ''' </summary>
    Friend Function get_photo_index_from_id(ByVal ika As Integer) As Integer
        If photo_countt = 0 Then Return -1
        Dim tu As Integer
        For tu = 0 To photo_countt - 1
            If photo_id(tu) = ika Then Return tu
        Next
        Return -1
    End Function
    ''' <summary>
    ''' Starts from the raw stored text with a line count of 1, and each listed type code returns
    ''' early. For any other type the text comes back unchanged, and format_modablee keeps whatever
    ''' flags an earlier call left on it.
    ''' </summary>
    Friend Function get_list_edit_screen_usertext(ByVal feeld As Integer, ByVal cnv_into_list As Boolean) As String
        glesut_ret_line_count = 1 : get_list_edit_screen_usertext = fields_userdata(feeld)
        If fields_typk(feeld) = 106 Then format_modablee.FormatFlags = StringFormatFlags.NoWrap : Exit Function
        If fields_typk(feeld) = 300 Then
            format_modablee.FormatFlags = StringFormatFlags.NoWrap : get_list_edit_screen_usertext = get_date_display_text(get_list_edit_screen_usertext, feeld) : Exit Function
        End If
        If fields_typk(feeld) = 557 Then
            get_list_edit_screen_usertext = ""
            ' Only text that begins with "&" is shown. The text after that character is passed to
            ' extract_text_upto_char with "^", and any other value displays as empty.
            If fields_userdata(feeld).StartsWith("&") Then get_list_edit_screen_usertext = extract_text_upto_char(Mid(fields_userdata(feeld), 2), "^")
            Exit Function
        End If
        If fields_typk(feeld) = 120 Then get_list_edit_screen_usertext = get_cb_title_stringg(fields_userdata(feeld)) : Exit Function
        ' Unlike types 103 and 108, this conversion uses "^" as the separator and runs whether or
        ' not cnv_into_list is set.
        If fields_typk(feeld) = 102 Then get_list_edit_screen_usertext = conv_woop_into_1310(get_list_edit_screen_usertext, "^") : Exit Function
        If fields_typk(feeld) = 400 Then
            format_modablee.FormatFlags = StringFormatFlags.NoWrap
            Exit Function
        End If
        If fields_typk(feeld) = 103 Then
            If cnv_into_list Then get_list_edit_screen_usertext = conv_woop_into_1310(get_list_edit_screen_usertext, ",")
            ' The line count is taken before force_to_3_lines, so glesut_ret_line_count reports
            ' the full number of lines, not the number shown.
            format_modablee.FormatFlags = StringFormatFlags.NoWrap : glesut_ret_line_count = count_CRr(get_list_edit_screen_usertext) + 1
            get_list_edit_screen_usertext = force_to_3_lines(get_list_edit_screen_usertext)
            Exit Function
        End If
        If fields_typk(feeld) = 108 Then
            ' An empty value keeps the line count at 1. Unlike type 103, this branch leaves the
            ' format flags unchanged.
            If get_list_edit_screen_usertext <> "" Then
                If cnv_into_list Then get_list_edit_screen_usertext = conv_woop_into_1310(get_list_edit_screen_usertext, ",")
                glesut_ret_line_count = count_CRr(get_list_edit_screen_usertext) + 1
                get_list_edit_screen_usertext = force_to_3_lines(get_list_edit_screen_usertext)
            End If
            Exit Function
        End If
        ' The label becomes "S/Obj" whenever xyz_count is 1 or less, or when the mode value is
        ' anything other than 1, 2 or 3. For example, xyz_count 5 with mode 2 gives "Line (5)".
        If fields_typk(feeld) = 100 Then
            get_list_edit_screen_usertext = "S/Obj"
            If xyz_count > 1 Then
                If fields_svr_mtypa_NOT_UNPACK = 1 Then get_list_edit_screen_usertext = "M/Obj"
                If fields_svr_mtypa_NOT_UNPACK = 2 Then get_list_edit_screen_usertext = "Line"
                If fields_svr_mtypa_NOT_UNPACK = 3 Then get_list_edit_screen_usertext = "C/Lne"
            End If
            get_list_edit_screen_usertext += " (" & xyz_count & ")" : format_modablee.FormatFlags = StringFormatFlags.NoWrap : Exit Function
        End If
    End Function

    Friend Sub load_a_unit_cb(ByVal kav As ComboBox, ByVal vala As Decimal)
        kav.Items.Clear()
        ' The item order here is the contract with unload_a_unit_cb. Position 0 is blank and
        ' positions 1 to 5 are the factors 0.001 to 1000, so reordering this list means changing
        ' both methods.
        kav.Items.Add("") : kav.Items.Add("millimeters - (0.001)") : kav.Items.Add("centimeters - (0.01)") : kav.Items.Add("decimeters -  (0.1)")
        kav.Items.Add("meters -      (1)") : kav.Items.Add("kilometers -  (1000)")
        ' Decimal equality compares by value, so 0.0010 still selects millimetres.
        kav.SelectedIndex = -1 : If vala = 0.001 Then kav.SelectedIndex = 1
        If vala = 0.01 Then kav.SelectedIndex = 2
        If vala = 0.1 Then kav.SelectedIndex = 3
        If vala = 1 Then kav.SelectedIndex = 4
        If vala = 1000 Then kav.SelectedIndex = 5
        ' A factor outside the list, such as 2.5, leaves nothing selected and shows the number as
        ' text. unload_a_unit_cb then parses that text back.
        If kav.SelectedIndex = -1 Then kav.Text = vala
    End Sub
    ''' <summary>
    ''' Fills a map-settings combo: kind 1 fields (not the XYZ field) and "$" variables, 2 layers,
    ''' 3 colours, 4 symbol shapes, 5 symbols. add_blank puts an empty entry first; sel is the
    ''' index selected afterwards (-1 none). The callers' start, a and b options change nothing
    ''' in these lists.
    ''' </summary>
    Friend Sub load_a_cb(ByVal kind As Integer, ByVal kav As ComboBox, ByVal add_blank As Boolean, ByVal start As Integer, ByVal a As Boolean, ByVal b As Boolean, ByVal sel As Integer)
        Dim i As Integer
        kav.Items.Clear()
        If add_blank Then kav.Items.Add("")
        If kind = 1 Then
            ' Kind 1 lists the chosen fields first and the "$" variables after them, so any index
            ' saved into this list depends on fields_count and on the screen_field result at load
            ' time.
            For i = 0 To fields_count - 1
                If screen_field(False, False, True, False, False, False, i) Then kav.Items.Add(fields_namee(i))
            Next
            For i = 0 To VARZz_count - 1
                kav.Items.Add("$" & VARZz_name(i))
            Next
        End If
        If kind = 2 Then
            For i = 0 To unpack_mapsett_layer_count - 1
                kav.Items.Add(unpack_mapsett_layer_name(i))
            Next
        End If
        If kind = 3 Then
            For i = 0 To unpack_colour_k_countt - 1
                kav.Items.Add(unpack_colour_k_name(i))
            Next
        End If
        If kind = 4 Then kav.Items.AddRange(New Object() {"CIRCLE", "SQUARE", "RHOMBUS", "TRIANGLE", "INVERTED TRIANGLE", "PENTAGON"})
        If kind = 5 Then
            For i = 0 To unpack_symbol_k_count - 1
                kav.Items.Add(unpack_symbol_k_name(i))
            Next
        End If
        ' Clear has already set the selection to -1. An out-of-range sel therefore leaves nothing
        ' selected, and sel -1 keeps it that way.
        If sel < kav.Items.Count Then kav.SelectedIndex = sel
    End Sub
    ''' <summary>
    ''' With no selection, typed text that reads as a number is returned as that factor. The blank
    ''' entry, or text that is not a number, reads back as factor 1.
    ''' </summary>
    Friend Function unload_a_unit_cb(ByVal kav As ComboBox) As Decimal
        ' Decimal.TryParse reads the text using the current culture.
        If kav.SelectedIndex = -1 Then
            Dim cust As Decimal
            If Decimal.TryParse(kav.Text, cust) Then unload_a_unit_cb = cust : Exit Function
            unload_a_unit_cb = 1 : Exit Function
        ElseIf kav.SelectedIndex = 0 Then
            unload_a_unit_cb = 1 : Exit Function
        ElseIf kav.SelectedIndex = 1 Then
            unload_a_unit_cb = 0.001 : Exit Function
        ElseIf kav.SelectedIndex = 2 Then
            unload_a_unit_cb = 0.01 : Exit Function
        ElseIf kav.SelectedIndex = 3 Then
            unload_a_unit_cb = 0.1 : Exit Function
        ElseIf kav.SelectedIndex = 4 Then
            ' Both the blank entry and "meters" read back as 1, so a blank choice cannot be told
            ' apart from metres once it is unloaded.
            unload_a_unit_cb = 1 : Exit Function
        ElseIf kav.SelectedIndex = 5 Then
            unload_a_unit_cb = 1000 : Exit Function
        Else
            ' Reached only if the combo holds more items than load_a_unit_cb adds.
            unload_a_unit_cb = 1 : Exit Function
        End If
    End Function

    ''' <summary>
    ''' Sets one field index to its defaults before the field is filled.
    ''' </summary>
    Friend Sub preset_blank_fields(ByVal fci As Integer)
        ' These three values take no index, so presetting any field also resets them.
        fields_svr_marked = False : fields_svr_disabledd = False : fields_svr_mtypa_NOT_UNPACK = 0
        fields_soptionxx(fci) = 0
        fields_mandatoryy(0, fci) = False : fields_mandatoryy(1, fci) = False
        fields_data_error(fci) = 0 : fields_controldata(fci) = "" : fields_userdata(fci) = ""
        fields_gridtitle(fci) = "" : fields_edittitle(fci) = "" : fields_namee(fci) = ""
        fields_panel_line(fci) = False : fields_grid_width(fci) = 0
        ' A unit of 1 matches the factor that unload_a_unit_cb returns for the blank entry.
        fields_unitz(fci) = 1 : fields_typk(fci) = 0 : fields_statuss(fci) = 0
        fields_min_limitt(fci) = 0 : fields_qpik_start(fci) = 0
        fields_qpik_inc(fci) = 0 : fields_limit(fci) = False : fields_max_limit(fci) = 0
        fields_aux_option_1(fci) = 0 : fields_aux_option_2(fci) = 0
        fields_formula_statuss(fci) = 0 : fields_formula_statuss2(fci) = 0
        fields_cont_rect(fci) = New Rectangle(0, 0, 0, 0)
        fields_tit_recT(fci) = New Rectangle(0, 0, 0, 0)
        fields_but_rect1(fci) = New Rectangle(0, 0, 0, 0)
        fields_but_rect2(fci) = New Rectangle(0, 0, 0, 0)
        fields_aux_option_1_data(fci) = "" : fields_aux_option_2_datar(fci) = "" : fields_aux_option_3_data(fci) = ""
        ' New fields start out marked as sorted.
        fields_sortedd(fci) = True : fields_PreFILLdatar(fci) = "" : fields_VARZdatar(fci) = ""
    End Sub
#End Region
End Module
