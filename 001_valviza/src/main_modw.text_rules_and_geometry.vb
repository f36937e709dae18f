' Shared helpers for map geometry, checks on typed text, reshaping of strings, a name/value store,
' date display and small UI tasks. Angles are in degrees, measured clockwise from north with x =
' sin and y = cos. Several routines return nothing and leave their result in the shared pixel_x
' and pixel_y variables, so the caller must read those right after the call and before any other
' geometry call overwrites them. The name/value store is the pair
' unpack_data_name/unpack_data_data: repack_field_into_unpstak writes it, get_raw_name_data reads
' it and unpack_data_count marks how many slots are live. Boolean checkers answer legal or not,
' while the Short checkers return the code of the first rejected character, or -1 when none is
' found.
Partial Module main_modw
    ''' <summary>
    ''' Set only by set_grid_to_0_0 within this module.
    ''' </summary>
    Friend grid_origin_x As Double
    Friend grid_origin_y As Double
    ''' <summary>
    ''' One flag per map layer, resized and cleared by clear_layer_toggle_stak.
    ''' </summary>
    Friend layers_installed() As Boolean
    Friend default_database_pathh As String
    Friend default_template_path As String
    ''' <summary>
    ''' Number of live slots in the parallel name/data arrays. Slots blanked by
    ''' clear_field_from_unpstak still count, so this value never drops there.
    ''' </summary>
    Friend unpack_data_count As Integer
    Friend unpack_data_name(0) As String
    Friend unpack_data_data(0) As String
    ''' <summary>
    ''' Number of segments unpack_filter_gp stored in unpack_gp_data.
    ''' </summary>
    Friend unpack_gp_count As Integer
    Friend unpack_gp_data(0) As String
    ''' <summary>
    ''' cb_controll(i) and cb_control_parent(i) form pairs that link a check box to its owner's
    ''' caption, and aec_cb_click scans them. cb_count entries are valid.
    ''' </summary>
    Friend cb_count As Integer
    Friend cb_controll() As CheckBox
    Friend cb_control_parent() As String
    ''' <summary>
    ''' Returns the radius along bearing sank of an oval whose four half-axes can differ: nt north,
    ''' st south, et east, wt west. Each quadrant pairs one east/west half-axis with one north/south
    ''' half-axis.
    ''' </summary>
    Friend Function get_TRUE_xy_offsets_and_radius_from_true_ellipse_anglee(ByVal sank As Single, ByVal nt As Double, ByVal st As Double, ByVal et As Double, ByVal wt As Double, ByVal rota As Single) As Double
        ' sank is in degrees, as the 90/180/270 limits show, and one_degree scales it for Math.Sin
        ' and Math.Cos.
        GTXOARFTEA_rank = sank * one_degree
        ' A boundary angle goes to the lower quadrant. Negative angles take this first branch, and
        ' anything above 270, including values past 360, takes the last one.
        If sank <= 90 Then
            pixel_x = (Math.Sin(GTXOARFTEA_rank) / et) ^ 2
            pixel_y = (Math.Cos(GTXOARFTEA_rank) / nt) ^ 2
        Else
            If sank <= 180 Then
                pixel_x = (Math.Sin(GTXOARFTEA_rank) / et) ^ 2
                pixel_y = (Math.Cos(GTXOARFTEA_rank) / st) ^ 2
            Else
                If sank <= 270 Then
                    pixel_x = (Math.Sin(GTXOARFTEA_rank) / wt) ^ 2
                    pixel_y = (Math.Cos(GTXOARFTEA_rank) / st) ^ 2
                Else
                    pixel_x = (Math.Sin(GTXOARFTEA_rank) / wt) ^ 2
                    pixel_y = (Math.Cos(GTXOARFTEA_rank) / nt) ^ 2
                End If
            End If
        End If
        ' Solves (r·sin/a)² + (r·cos/b)² = 1 for r. With nt = 10, et = 20 and sank = 45, the sum
        ' is 0.5/400 + 0.5/100 = 0.00625, so r = √160 ≈ 12.65. At sank = 0 the result is exactly
        ' nt, and at 90 it is et.
        GTXOARFTEA_radiuz = Math.Sqrt(1 / (pixel_x + pixel_y))
        ' When rota is 0, these unrotated offsets are what the caller finds in pixel_x/pixel_y.
        pixel_x = Math.Sin(GTXOARFTEA_rank) * GTXOARFTEA_radiuz
        pixel_y = Math.Cos(GTXOARFTEA_rank) * GTXOARFTEA_radiuz
        If rota = 0 Then Return GTXOARFTEA_radiuz
        ' The radius stays the one found at the unturned angle, so the whole shape turns rigidly
        ' by rota degrees. Only the direction of the stored offset changes.
        GTXOARFTEA_rank = (sank + rota) * one_degree
        pixel_x = Math.Sin(GTXOARFTEA_rank) * GTXOARFTEA_radiuz
        pixel_y = Math.Cos(GTXOARFTEA_rank) * GTXOARFTEA_radiuz
        Return GTXOARFTEA_radiuz
    End Function
    ''' <summary>
    ''' Unlike the radius function above, this scales sin by the east/west half-axis and cos by the
    ''' north/south one separately. The result is the point at parameter angle sank, not on the ray
    ''' at bearing sank. With nt = 10, et = 20 and sank = 45, it gives (14.14, 7.07), whose bearing
    ''' is about 63°. The result is left only in pixel_x/pixel_y.
    ''' </summary>
    Friend Sub get_xy_dub(ByVal sank As Single, ByVal nt As Double, ByVal st As Double, ByVal et As Double, ByVal wt As Double)
        If sank <= 90 Then
            pixel_x = Math.Sin(CDbl(sank * one_degree)) * et
            pixel_y = Math.Cos(CDbl(sank * one_degree)) * nt
        Else
            If sank <= 180 Then
                pixel_x = Math.Sin(CDbl(sank * one_degree)) * et
                pixel_y = Math.Cos(CDbl(sank * one_degree)) * st
            Else
                If sank <= 270 Then
                    pixel_x = Math.Sin(CDbl(sank * one_degree)) * wt
                    pixel_y = Math.Cos(CDbl(sank * one_degree)) * st
                Else
                    pixel_x = Math.Sin(CDbl(sank * one_degree)) * wt
                    pixel_y = Math.Cos(CDbl(sank * one_degree)) * nt
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Checks a comma-separated list of numbers. It returns the item count (commas + 1), 0 for
    ''' empty input, -1 for a second dot within one item, -3 for any other bad character, and -2
    ''' when the last character is a comma. Example: "1.5,-2" with nega gives 2, and "3,4," gives
    ''' -2.
    ''' </summary>
    Friend Function chk_mult_negnumber_string_is_lega(ByVal rot As String, ByVal nega As Boolean) As Integer
        Dim bun As Short
        Dim aa As Boolean
        Dim al_one As Integer
        Dim dot As Boolean
        Dim not_gud As Boolean
        Dim cib As Boolean
        If (rot = "") Then Return 0
        al_one = 1
        dot = False
        not_gud = False
        For bun = 1 To Len(rot)
            aa = False
            cib = False
            ' Only the first character of each item may be a minus (when nega is set) or a space,
            ' so "-5" passes but " -5" or "5-" returns -3.
            If not_gud = False Then
                If Mid(rot, bun, 1) = "-" And nega Then aa = True
                If Mid(rot, bun, 1) = " " Then
                    aa = True
                End If
            End If
            not_gud = True
            ' A comma opens a new item, so its first-character allowance and its own single-dot
            ' limit both reset.
            If Mid(rot, bun, 1) = "," Then
                cib = True
                aa = True
                not_gud = False
                dot = False
                al_one = al_one + 1
            Else
                If Asc(Mid(rot, bun, 1)) <= 57 And Asc(Mid(rot, bun, 1)) >= 48 Then aa = True
                If Mid(rot, bun, 1) = "." Then
                    If dot Then Return -1
                    aa = True
                    dot = True
                End If
            End If
            If aa = False Then Return -3
        Next
        ' cib is reset on every pass, so here it reflects only the final character.
        If cib Then Return -2
        Return al_one
    End Function
    ''' <summary>
    ''' Returns the code of the first character not allowed in a layer name: any code 126 or above,
    ''' or one of " # ' * , / : ; &lt; = &gt; ? \ ` |. Empty input returns -1, the same as a clean
    ''' string.
    ''' </summary>
    Friend Function chk_text_legal_LAYErr(ByVal rot As String) As Short
        Dim zz As Integer
        Dim udd As Short
        udd = 0
        If (rot = "") Then Return -1
        For zz = 1 To Len(rot)
            udd = Asc(Mid(rot, zz, 1))
            If udd >= 126 Then Return udd
            If udd = 34 Then Return udd
            If udd = 35 Then Return udd
            If udd = 39 Then Return udd
            If udd = 42 Then Return udd
            If udd = 44 Then Return udd
            If udd = 47 Then Return udd
            If udd = 58 Then Return udd
            If udd = 59 Then Return udd
            If udd = 60 Then Return udd
            If udd = 61 Then Return udd
            If udd = 62 Then Return udd
            If udd = 63 Then Return udd
            If udd = 92 Then Return udd
            If udd = 96 Then Return udd
            If udd = 124 Then Return udd
        Next
        Return -1
    End Function
    ''' <summary>
    ''' Same -1 or offending-code contract. With allow_cr, the only control codes that pass are 10
    ''' and 13 (line feed and carriage return). Without it, every code below 32 is rejected. Both
    ''' modes also reject # | ^ ~ and the listed high codes.
    ''' </summary>
    Friend Function chk_text_legal22(ByVal allow_cr As Boolean, ByVal rot As String) As Short
        Dim zz As Integer
        Dim udd As Short
        udd = 0
        If (rot = "") Then Return -1
        For zz = 1 To Len(rot)
            udd = Asc(Mid(rot, zz, 1))
            If allow_cr Then
                If udd < 10 Then Return udd
                If udd = 11 Then Return udd
                If udd = 12 Then Return udd
                If udd < 32 And udd > 13 Then Return udd
            Else
                If udd < 32 Then Return udd
            End If
            If udd = 35 Then Return udd
            If udd = 124 Then Return udd
            If udd = 94 Then Return udd
            If udd = 126 Then Return udd
            If udd >= 127 And udd <= 128 Then Return udd
            If udd >= 141 And udd <= 144 Then Return udd
            If udd = 173 Then Return udd
            If udd >= 157 And udd <= 158 Then Return udd
        Next
        Return -1
    End Function
    ''' <summary>
    ''' The single-line variant of chk_text_legal22 that also rejects &lt; and &gt;.
    ''' </summary>
    Friend Function chk_text_legal66(ByVal rot As String) As Short
        Dim zz As Integer
        Dim udd As Short
        udd = 0
        If (rot = "") Then Return -1
        For zz = 1 To Len(rot)
            udd = Asc(Mid(rot, zz, 1))
            If udd < 32 Then Return udd
            If udd = 35 Then Return udd
            If udd = 124 Then Return udd
            If udd = 94 Then Return udd
            If udd = 126 Then Return udd
            If udd = 60 Then Return udd
            If udd = 62 Then Return udd
            If udd >= 127 And udd <= 128 Then Return udd
            If udd >= 141 And udd <= 144 Then Return udd
            If udd = 173 Then Return udd
            If udd >= 157 And udd <= 158 Then Return udd
        Next
        Return -1
    End Function
    ''' <summary>
    ''' chk_text_legal22's rules plus rejection of @ &amp; $ % !.
    ''' </summary>
    Friend Function chk_text_legal33(ByVal allow_cr As Boolean, ByVal rot As String) As Short
        Dim zz As Integer
        Dim udd As Short
        udd = 0
        If (rot = "") Then Return -1
        For zz = 1 To Len(rot)
            udd = Asc(Mid(rot, zz, 1))
            If allow_cr Then
                If udd < 10 Then Return udd
                If udd = 11 Then Return udd
                If udd = 12 Then Return udd
                If udd < 32 And udd > 13 Then Return udd
            Else
                If udd < 32 Then Return udd
            End If
            If udd = 35 Then Return udd
            If udd = 124 Then Return udd
            If udd = 94 Then Return udd
            If udd = 126 Then Return udd

            If udd = 64 Then Return udd
            If udd = 38 Then Return udd
            If udd = 36 Then Return udd
            If udd = 37 Then Return udd
            If udd = 33 Then Return udd

            If udd >= 127 And udd <= 128 Then Return udd
            If udd >= 141 And udd <= 144 Then Return udd
            If udd = 173 Then Return udd
            If udd >= 157 And udd <= 158 Then Return udd
        Next
        Return -1
    End Function
    ''' <summary>
    ''' Turns free text into a layer-name form. Spaces become underscores and only letters, digits
    ''' and underscores are kept; everything else is dropped. Example: "My Layer #2" becomes
    ''' "My_Layer_2".
    ''' </summary>
    Friend Function force_to_layer_spec(ByVal rot As String) As String
        Dim zz As Integer
        Dim udd As Short
        Dim blk As String
        rot = Trim(rot)
        blk = ""
        If (rot = "") Then Return ""
        For zz = 1 To Len(rot)
            udd = Asc(Mid(rot, zz, 1))
            If udd = 32 Then udd = 95
            If udd < 32 Then udd = 0
            If udd > 32 And udd < 48 Then udd = 0
            If udd > 57 And udd < 65 Then udd = 0
            If udd > 90 And udd < 95 Then udd = 0
            If udd = 96 Then udd = 0
            If udd > 122 Then udd = 0
            ' A mapped code of 0 marks a dropped character. A nonzero Short converts to True here.
            If udd Then blk = blk & Chr(udd)
        Next
        Return blk
    End Function
    ''' <summary>
    ''' Allows letters, digits, space, underscore, round and square brackets. Empty text counts as
    ''' legal.
    ''' </summary>
    Friend Function chk_text_splegal(ByVal rot As String) As Boolean
        Dim zz As Integer
        Dim udd As Short
        udd = 0
        If (rot = "") Then Return True
        For zz = 1 To Len(rot)
            udd = Asc(Mid(rot, zz, 1))
            If udd < 32 Then Return False
            If udd > 32 And udd < 40 Then Return False
            If udd > 41 And udd < 48 Then Return False
            If udd > 57 And udd < 65 Then Return False
            If udd = 96 Then Return False
            If udd = 92 Then Return False
            If udd = 94 Then Return False
            If udd > 122 Then Return False
        Next
        Return True
    End Function
    ''' <summary>
    ''' Allows letters, digits and underscore, plus space unless nospace and hyphen unless nodash.
    ''' Empty text counts as legal.
    ''' </summary>
    Friend Function chk_text_legal(ByVal nospace As Boolean, ByVal nodash As Boolean, ByVal rot As String) As Boolean
        Dim zz As Integer
        Dim udd As Short
        udd = 0
        If (rot = "") Then Return True
        For zz = 1 To Len(rot)
            udd = Asc(Mid(rot, zz, 1))
            If nospace And udd = 32 Then Return False
            If udd < 32 Then Return False
            If udd > 32 And udd < 45 Then Return False
            If nodash And udd = 45 Then Return False
            If udd > 45 And udd < 48 Then Return False
            If udd > 57 And udd < 65 Then Return False
            If udd > 90 And udd < 95 Then Return False
            If udd = 96 Then Return False
            If udd > 122 Then Return False
        Next
        Return True
    End Function
    ''' <summary>
    ''' Digits and dots anywhere, a minus only as the first character. The loop state lives in the
    ''' shared CNSIL_pee and CNSIL_bun rather than in locals. Empty input is rejected.
    ''' </summary>
    Friend Function chk_negnumber_string_is_legal(ByVal rot As String) As Boolean
        If (rot = "") Then Return False
        Dim len_rot As Int16
        len_rot = Len(rot)
        CNSIL_pee = 1
        While CNSIL_pee <= len_rot
            CNSIL_bun = False
            If CNSIL_pee = 1 Then
                If Mid(rot, CNSIL_pee, 1) = "-" Then
                    CNSIL_bun = True
                End If
            End If
            If Asc(Mid(rot, CNSIL_pee, 1)) <= 57 And Asc(Mid(rot, CNSIL_pee, 1)) >= 48 Then CNSIL_bun = True
            If Mid(rot, CNSIL_pee, 1) = "." Then CNSIL_bun = True
            If CNSIL_bun = False Then Return False
            CNSIL_pee = CNSIL_pee + 1
        End While
        Return True
    End Function
    ''' <summary>
    ''' Formats the six-value string from conv_data_into_datetime (second, minute, hour, day, month,
    ''' year at indexes 0–5). Any other count returns the input unchanged.
    ''' </summary>
    Friend Function get_date_display_text(ByVal dxd As String, ByVal findex As Integer) As String
        unpack_list_stringss(dxd, ",")
        If unpack_listval_countt <> 6 Then Return dxd
        Dim dd As String
        dd = ""
        ' The first character of the field's control data picks the parts: "0" date and time, "1"
        ' date only, "2" time only.
        If Mid(fields_controldata(findex), 1, 1) = "0" Or Mid(fields_controldata(findex), 1, 1) = "1" Then
            ' fields_min_limitt picks the date order: 0 or 1 gives day/month/year, 2 gives
            ' month/day/year. Any other value leaves the date empty.
            If fields_min_limitt(findex) = 0 Or fields_min_limitt(findex) = 1 Then
                dd = dd & Trim(CStr(Val(unpack_listval(3)))) & "/"
                dd = dd & Trim(CStr(Val(unpack_listval(4)))) & "/"
                dd = dd & Trim(CStr(Val(unpack_listval(5))))
            End If
            If fields_min_limitt(findex) = 2 Then
                dd = dd & Trim(CStr(Val(unpack_listval(4)))) & "/"
                dd = dd & Trim(CStr(Val(unpack_listval(3)))) & "/"
                dd = dd & Trim(CStr(Val(unpack_listval(5))))
            End If
            If Mid(fields_controldata(findex), 1, 1) = "0" Then dd = dd & " - "
        End If
        If Mid(fields_controldata(findex), 1, 1) = "0" Or Mid(fields_controldata(findex), 1, 1) = "2" Then
            ' fields_max_limit 0 gives a 24-hour clock and 1 a 12-hour clock. A second control
            ' character "S" drops the seconds. Example: control "2S", limit 1 and values
            ' "5,7,14,..." give "2:07 PM".
            If fields_max_limit(findex) = 0 Or fields_max_limit(findex) = 1 Then
                Dim bib, bib2 As String
                bib = ""
                bib2 = ""
                Dim bra As Short
                bra = Val(unpack_listval(2))
                bib = Trim(CStr(bra))
                If fields_max_limit(findex) = 1 Then
                    bib2 = " AM"
                    If bra >= 12 Then
                        bra = bra - 12
                        bib2 = " PM"
                    End If
                    ' Hour 0 shows as 12 AM and hour 12 as 12 PM.
                    If bra = 0 Then bra = 12
                    bib = Trim(CStr(bra))
                End If
                dd = dd & bib & ":"
                dd = dd & set_60(Val(unpack_listval(1)))
                bib = ":" & set_60(Val(unpack_listval(0)))
                If Mid(fields_controldata(findex), 2, 1) = "S" Then bib = ""
                dd = dd & bib
                dd = dd & bib2
            End If
        End If
        Return dd
    End Function
    ''' <summary>
    ''' The sign of typo picks the icon: negative is Critical, positive is Exclamation, zero is
    ''' Information. Extra text follows after two nl breaks, and the title falls back to app_namee.
    ''' </summary>
    Friend Sub do_msgboz(ByVal mess As String, Optional ByVal ex_mess As String = "", Optional ByVal typo As SByte = 0, Optional ByVal tity As String = "")
        Dim banda As Microsoft.VisualBasic.MsgBoxStyle
        Dim titles As String
        titles = app_namee
        If tity <> "" Then titles = tity
        banda = MsgBoxStyle.Information
        If typo < 0 Then banda = MsgBoxStyle.Critical
        If typo > 0 Then banda = MsgBoxStyle.Exclamation
        If ex_mess <> "" Then ex_mess = nl & nl & ex_mess
        MsgBox(mess & ex_mess, banda, titles)
    End Sub
    ''' <summary>
    ''' Two-digit field for minutes and seconds: 7 gives "07" and 42 gives "42".
    ''' </summary>
    Friend Function set_60(ByVal bb As Short) As String
        If bb < 10 Then Return "0" & Trim(bb.ToString)
        Return Trim(bb.ToString)
    End Function
    ''' <summary>
    ''' Builds the comma list read by get_date_display_text, seconds first and year last, without
    ''' padding. A time of 14:07:05 starts "5,7,14,".
    ''' </summary>
    Friend Function conv_data_into_datetime(ByVal dxd As Date) As String
        Dim tragg As String
        tragg = ""
        tragg = tragg & Trim(dxd.Second.ToString) & ","
        tragg = tragg & Trim(dxd.Minute.ToString) & ","
        tragg = tragg & Trim(dxd.Hour.ToString) & ","
        tragg = tragg & Trim(dxd.Day.ToString) & ","
        tragg = tragg & Trim(dxd.Month.ToString) & ","
        tragg = tragg & Trim(dxd.Year.ToString)
        Return tragg
    End Function
    ''' <summary>
    ''' Digits only, plus dots when dec_point_ok. The number of dots is not limited. Empty input is
    ''' rejected.
    ''' </summary>
    Friend Function chk_positive_number_string_is_legal(ByVal rot As String, ByVal dec_point_ok As Boolean) As Boolean
        Dim len_rot, zz As Int16
        If (rot = "") Then Return False
        len_rot = Len(rot)
        For zz = 1 To len_rot
            If Asc(Mid(rot, zz, 1)) > 57 Then Return False
            If Asc(Mid(rot, zz, 1)) < 48 Then
                If dec_point_ok = False Then Return False
                If Mid(rot, zz, 1) <> "." Then Return False
            End If
        Next
        Return True
    End Function
    ''' <summary>
    ''' Drops every carriage return (13) and replaces each line feed (10) with hn, joining lines
    ''' into one. Example: "a" CR LF "b" with hn "; " gives "a; b". The final Trim also strips
    ''' spaces that hn leaves at either end.
    ''' </summary>
    Friend Function conv_1310_into_woop(ByVal rot As String, ByVal hn As String) As String
        Dim zz As Integer
        Dim gip As String
        gip = ""
        If (rot = "") Then Return rot
        For zz = 1 To Len(rot)
            If Asc(Mid(rot, zz, 1)) = 13 Then
                Continue For
            End If
            If Asc(Mid(rot, zz, 1)) = 10 Then
                gip = gip & hn
            Else
                gip = gip & Mid(rot, zz, 1)
            End If
        Next
        Return Trim(gip)
    End Function
    Friend Sub set_grid_to_0_0()
        grid_origin_x = 0.0#
        grid_origin_y = 0.0#
    End Sub
    ''' <summary>
    ''' Cuts the text just before its third carriage return, keeping at most three lines. With CR LF
    ''' endings, "a", "b", "c", "d" comes back as the first three lines. Text with fewer than three
    ''' CRs is returned whole.
    ''' </summary>
    Friend Function force_to_3_lines(ByVal rot As String) As String
        Dim zz, crs As Integer
        crs = 0
        If (rot = "") Then Return ""
        For zz = 1 To Len(rot)
            If Asc(Mid(rot, zz, 1)) = 13 Then crs = crs + 1
            If crs = 3 Then Return Mid(rot, 1, zz - 1)
        Next
        Return rot
    End Function
    Friend Sub clear_layer_toggle_stak()
        ' ReDim gives unpack_mapsett_layer_count + 1 elements (upper bound, not length), all
        ' already False. The loop resets the first count of them.
        ReDim layers_installed(unpack_mapsett_layer_count)
        If unpack_mapsett_layer_count = 0 Then Return
        For zz = 0 To unpack_mapsett_layer_count - 1
            layers_installed(zz) = False
        Next
    End Sub
    ''' <summary>
    ''' Mid yields one character, so a kar longer than one character never matches and the count is
    ''' 0.
    ''' </summary>
    Friend Function count_char(ByVal rot As String, ByVal kar As String) As Integer
        Dim zz, crs As Integer
        crs = 0
        If (rot = "") Then Return 0
        For zz = 1 To Len(rot)
            If Mid(rot, zz, 1) = kar Then crs = crs + 1
        Next
        Return crs
    End Function
    Friend Function count_CRr(ByVal rot As String) As Integer
        Dim zz, crs As Integer
        crs = 0
        If (rot = "") Then Return 0
        For zz = 1 To Len(rot)
            If Asc(Mid(rot, zz, 1)) = 13 Then crs = crs + 1
        Next
        Return crs
    End Function
    ''' <summary>
    ''' Splits wik on "~", and each "~" stores the text collected since the last break. A "?" or "@"
    ''' discards what the current segment has gathered, so "x@abc~def~" yields "abc" and "def". Text
    ''' after the final "~" is not stored.
    ''' </summary>
    Friend Sub unpack_filter_gp(ByVal wik As String)
        unpack_gp_count = 0
        If wik = "" Then Return
        ' Restarting the array on each call drops all segments from any earlier call.
        ReDim unpack_gp_data(5)
        Dim zz As Integer
        Dim gaz As String
        gaz = ""
        For zz = 0 To wik.Length - 1
            If wik.Chars(zz) = "~" Then
                chk_array("gp", 5, 1, False)
                unpack_gp_data(unpack_gp_count) = gaz
                unpack_gp_count = unpack_gp_count + 1
                gaz = ""
                Continue For
            End If
            If wik.Chars(zz) = "?" Then
                gaz = ""
                Continue For
            End If
            If wik.Chars(zz) = "@" Then
                gaz = ""
                Continue For
            End If
            gaz = gaz & wik.Chars(zz)
        Next
    End Sub
    ''' <summary>
    ''' Blanks the name of every matching slot, so lookups stop finding it. The data and the slot
    ''' stay, and unpack_data_count is unchanged.
    ''' </summary>
    Friend Sub clear_field_from_unpstak(ByVal fnam As String)
        If unpack_data_count = 0 Then Return
        For zz = 0 To unpack_data_count - 1
            If fnam = unpack_data_name(zz) Then unpack_data_name(zz) = ""
        Next
    End Sub
    ''' <summary>
    ''' Overwrites the data of every slot already named fnam. Only when none matches does it append
    ''' a new slot at unpack_data_count.
    ''' </summary>
    Friend Sub repack_field_into_unpstak(ByVal fnam As String, ByVal fdat As String)
        Dim zz As Integer
        Dim hoot As Boolean
        hoot = False
        If unpack_data_count <> 0 Then
            For zz = 0 To unpack_data_count - 1
                If fnam = unpack_data_name(zz) Then
                    hoot = True
                    unpack_data_data(zz) = fdat
                End If
            Next
        End If
        If hoot = False Then
            chk_array("unpack", 5, 1, False)
            unpack_data_name(unpack_data_count) = fnam
            unpack_data_data(unpack_data_count) = fdat
            unpack_data_count = unpack_data_count + 1
        End If
    End Sub
    ''' <summary>
    ''' Falls back to the user's Documents folder, with a critical message, when the configured
    ''' folder no longer exists.
    ''' </summary>
    Friend Sub check_database_folder()
        If IO.Directory.Exists(default_database_pathh) Then Return
        MsgBox("Can not find Default Database Folder. Resetting to MyDocuments." & nl & nl & default_database_pathh, MsgBoxStyle.Critical)
        default_database_pathh = My.Computer.FileSystem.SpecialDirectories.MyDocuments
    End Sub
    Friend Sub check_template_folder()
        If IO.Directory.Exists(default_template_path) Then Return
        MsgBox("Can not find Default Template Folder. Resetting to MyDocuments." & nl & nl & default_template_path, MsgBoxStyle.Critical)
        default_template_path = My.Computer.FileSystem.SpecialDirectories.MyDocuments
    End Sub
    ''' <summary>
    ''' With doing_cb False, returns the data of the first slot named nom. With doing_cb True, joins
    ''' every match, each followed by "~" (for example "a~b~"), which unpack_filter_gp splits back
    ''' when the values hold no ~, ? or @. No match gives "".
    ''' </summary>
    Friend Function get_raw_name_data(ByVal nom As String, ByVal doing_cb As Boolean) As String
        If unpack_data_count = 0 Then Return ""
        Dim nd As String
        Dim neza As Integer
        nd = ""
        For neza = 0 To unpack_data_count - 1
            If nom = unpack_data_name(neza) Then
                If doing_cb = False Then Return unpack_data_data(neza)
                nd = nd & unpack_data_data(neza) & "~"
            End If
        Next
        Return nd
    End Function
    ''' <summary>
    ''' Opens cci modally, seeded with the item's colour and, unless only_col, its text as a number.
    ''' A negative cci_vala afterwards returns False with no change. A value of 1 or more copies the
    ''' results back. Exactly 0 returns True but copies nothing. sikkk does the same for a pair of
    ''' labels.
    ''' </summary>
    Friend Function sikkk_cms(ByVal only_col As Boolean, ByVal source_col As ToolStripMenuItem, ByVal source_text As ToolStripMenuItem) As Boolean
        Dim fi As New cci
        fi.moda_just_col = only_col
        If only_col = False Then
            fi.cci_vala = CInt(Val(source_text.Text))
        End If
        fi.dsc_lab.BackColor = source_col.BackColor
        fi.ShowDialog()
        If fi.cci_vala < 0 Then Return False
        If fi.cci_vala >= 1 Then
            If only_col = False Then
                source_text.Text = fi.cci_vala
            End If
            source_col.BackColor = fi.dsc_lab.BackColor
        End If
        Return True
    End Function
    Friend Function sikkk(ByVal only_col As Boolean, ByVal source_col As Label, ByVal source_text As Label) As Boolean
        Dim fi As New cci
        fi.moda_just_col = only_col
        If only_col = False Then
            fi.cci_vala = CInt(Val(source_text.Text))
        End If
        fi.dsc_lab.BackColor = source_col.BackColor
        fi.ShowDialog()
        If fi.cci_vala < 0 Then Return False
        If fi.cci_vala >= 1 Then
            If only_col = False Then
                source_text.Text = fi.cci_vala
            End If
            source_col.BackColor = fi.dsc_lab.BackColor
        End If
        Return True
    End Function
    ''' <summary>
    ''' The owner's caption of a check box's panel shows in upper case while any of its boxes is
    ''' checked and in lower case otherwise. Checked boxes are highlighted yellow.
    ''' </summary>
    Friend Sub aec_cb_click(ByVal sender As Object, ByVal e As EventArgs)
        Dim e1 As CheckBox
        Dim e2 As FlowLayoutPanel
        e1 = CType(sender, CheckBox)
        e2 = CType(e1.Parent, FlowLayoutPanel)
        e2.Parent.Text = e2.Parent.Text.ToLower
        If e1.Checked Then
            e1.BackColor = Color.Yellow
            e2.Parent.Text = e2.Parent.Text.ToUpper
        Else
            e1.BackColor = Color.Gainsboro
            If cb_count = 0 Then Return
            For zz = 0 To cb_count - 1
                If cb_control_parent(zz).ToLower = e2.Parent.Text.ToLower Then
                    If cb_controll(zz).Checked Then
                        e2.Parent.Text = e2.Parent.Text.ToUpper
                    End If
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Menu items are dispatched by caption, so two items with the same text do the same thing in
    ''' Form1.process_aiomclickk.
    ''' </summary>
    Friend Sub muhh(ByVal sender As Object, ByVal e As EventArgs)
        Dim e1 As ToolStripMenuItem
        e1 = CType(sender, ToolStripMenuItem)
        Form1.process_aiomclickk(e1.Text)
    End Sub
    Friend Function get_menuitem(ByVal ipem As String) As ToolStripMenuItem
        Dim ryt As New ToolStripMenuItem
        ryt.Text = ipem
        AddHandler ryt.Click, AddressOf muhh
        Return ryt
    End Function
    ''' <summary>
    ''' Straight-line distance between two points.
    ''' </summary>
    Friend Function get_distance_Doublee(ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double) As Double
        Return Math.Sqrt((x2 - x1) ^ 2 + (y2 - y1) ^ 2)
    End Function

    ''' <summary>
    ''' Computed in Double, then narrowed to Single.
    ''' </summary>
    Friend Function get_distance_single(ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single) As Single
        Return CSng(Math.Sqrt((x2 - x1) ^ 2 + (y2 - y1) ^ 2))
    End Function

    ''' <summary>
    ''' Length of the vector (dx, dy): (3, 4) gives 5.
    ''' </summary>
    Friend Function get_dist_from_just_lengths(ByVal dx As Double, ByVal dy As Double) As Double
        Return Math.Sqrt(dx ^ 2 + dy ^ 2)
    End Function

    ''' <summary>
    ''' Compass bearing in degrees (0 to under 360, clockwise from north, y up) from point 1 to
    ''' point 2, as get_xy_dub takes it: x = sin, y = cos.
    ''' </summary>
    Friend Function get_bearingd(ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double) As Double
        ' Passing dx before dy to Atan2 measures clockwise from north. From (0,0) to (1,0) gives
        ' 90, to (0,-1) gives 180, and to (-1,0) gives -90, which the wrap below turns into 270.
        Dim bear As Double = Math.Atan2(x2 - x1, y2 - y1) / one_degree
        If bear < 0 Then bear += 360
        Return bear
    End Function

    ''' <summary>
    ''' Inverse of get_bearingd with get_ofst_y_dub: bearing 90 and distance 5 give x = 5 and y ≈ 0.
    ''' </summary>
    Friend Function get_ofst_x_dub(ByVal bear As Double, ByVal dist As Double) As Double
        Return Math.Sin(bear * one_degree) * dist
    End Function

    Friend Function get_ofst_y_dub(ByVal bear As Double, ByVal dist As Double) As Double
        Return Math.Cos(bear * one_degree) * dist
    End Function

    ''' <summary>
    ''' Leaves in pixel_x and pixel_y the offset of dist at bearing sank turned by rota.
    ''' </summary>
    Friend Sub rotate_a_vertice(ByVal dist As Single, ByVal sank As Single, ByVal rota As Single)
        pixel_x = get_ofst_x_dub(sank + rota, dist)
        pixel_y = get_ofst_y_dub(sank + rota, dist)
    End Sub

    ''' <summary>
    ''' Angle A in radians opposite side a, from the three side lengths (cosine rule).
    ''' </summary>
    Friend Function get_angle_A_cosine_rulee(ByVal a As Double, ByVal b As Double, ByVal c As Double) As Double
        ' Works in the shared side_a/b/c, and side_a ends up holding the cosine rather than the
        ' side. A zero side b or c returns 0 instead of dividing by zero.
        side_a = a : side_b = b : side_c = c
        If side_b = 0 Or side_c = 0 Then Return 0
        side_a = (side_b ^ 2 + side_c ^ 2 - side_a ^ 2) / (2 * side_b * side_c)
        ' Rounding can push the cosine slightly past ±1, and Math.Acos would then return NaN.
        ' Example: sides a = 5, b = 3, c = 4 give (9 + 16 − 25)/24 = 0, so π/2.
        If side_a > 1 Then side_a = 1
        If side_a < -1 Then side_a = -1
        Return Math.Acos(side_a)
    End Function

    ''' <summary>
    ''' Returns the same label it changed, so a call can be chained.
    ''' </summary>
    Friend Function get_contrast_lab_colourr(ByVal lab As Label) As Label
        lab.ForeColor = get_contrast_colour(lab.BackColor)
        Return lab
    End Function

    Friend Function get_contrast_cms_colourr(ByVal itm As ToolStripMenuItem) As ToolStripMenuItem
        itm.ForeColor = get_contrast_colour(itm.BackColor)
        Return itm
    End Function

    Private Function get_contrast_colour(ByVal bk As Color) As Color
        ' Perceived brightness: light backgrounds get black text, dark ones white.
        If bk.R * 0.299 + bk.G * 0.587 + bk.B * 0.114 > 140 Then Return Color.Black
        Return Color.White
    End Function

    ''' <summary>
    ''' Shortens a text to at most maxlen characters, keeping its end behind "...".
    ''' </summary>
    Friend Function elipsiate(ByVal ipt As String, ByVal maxlen As Integer) As String
        ' The three dots count toward maxlen: "abcdefghij" with maxlen 6 gives "...hij".
        If ipt.Length <= maxlen Then Return ipt
        Return "..." & ipt.Substring(ipt.Length - (maxlen - 3))
    End Function

End Module
