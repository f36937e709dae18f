' Grows the parallel fields_ arrays together, places circles in a cluster so each touches two
' circles already placed, works out the sun's altitude and azimuth and the shadow they cast, and
' looks things up in the unpacked nest entries. calc_alt leaves its results in the module-level
' alt_in_rad and azi_in_rad, and get_shad_len reads them straight after calling it, putting the
' shadow offset in pixel_x and pixel_y. The nest lookups share unpack_cb_count and the id,
' parent-id and text arrays, whose entries at the same index describe one item. setup_clusty must
' run before anything reads clusty.
Option Strict Off
Option Explicit On
Imports System.Math
Partial Module main_modw
    'SOLAR APPROX FORMULAE


    Friend clusty(2, 12) As Short
    Friend nest_tally() As Integer
    ''' <summary>
    ''' Both angles are written by calc_alt and read by get_shad_len. Callers see the values from
    ''' the most recent call.
    ''' </summary>
    Dim azi_in_rad As Double
    Dim alt_in_rad As Double
    ''' <summary>
    ''' Shadow direction in radians, in [0, 2π). It points the opposite way from the sun.
    ''' </summary>
    Dim dt_angle_rad As Double
    ''' <summary>
    ''' Number of valid entries in the three unpack_cb_ arrays below. Lookups scan only indexes 0 to
    ''' count - 1.
    ''' </summary>
    Friend unpack_cb_count As Integer
    Friend unpack_cb_data(0) As String
    Friend unpack_cb_id(0) As Short
    Friend unpack_cb_pid(0) As Short

    ''' <summary>
    ''' When forceit is False, the arrays grow only if fields_controldata's upper bound is at most
    ''' fcount, and they grow by expand past fcount. For example, bound 10, fcount 10 and expand 5
    ''' give a new bound of 15. When forceit is True, expand is taken as the new upper bound itself.
    ''' </summary>
    Friend Sub chk_field_arrayyy(ByVal expand As Integer, ByVal forceit As Boolean, ByVal fcount As Integer)


        If forceit = False Then

            If fields_controldata.GetUpperBound(0) <= fcount Then
                expand = fcount + expand
                forceit = True
            End If
        End If
        If forceit = True Then
            ReDim Preserve fields_controldata(expand)
            ReDim Preserve fields_userdata(expand)
            ReDim Preserve fields_gridtitle(expand)
            ReDim Preserve fields_edittitle(expand)
            ReDim Preserve fields_namee(expand)
            ReDim Preserve fields_grid_width(expand)
            ReDim Preserve fields_unitz(expand)
            ReDim Preserve fields_typk(expand)
            ReDim Preserve fields_statuss(expand)
            ReDim Preserve fields_limit(expand)
            ReDim Preserve fields_min_limitt(expand)
            ReDim Preserve fields_max_limit(expand)
            ReDim Preserve fields_panel_line(expand)
            ReDim Preserve fields_aux_option_1(expand)
            ReDim Preserve fields_aux_option_2(expand)
            ReDim Preserve fields_tit_recT(expand)
            ReDim Preserve fields_cont_rect(expand)
            ReDim Preserve fields_but_rect1(expand)
            ReDim Preserve fields_but_rect2(expand)
            ReDim Preserve fields_formula_statuss(expand)
            ReDim Preserve fields_formula_statuss2(expand)
            ' ReDim Preserve can change only the last dimension, so the mandatory flags keep their
            ' two rows and only the column count changes.
            ReDim Preserve fields_mandatoryy(1, expand)
            ReDim Preserve fields_data_error(expand)
            ReDim Preserve fields_aux_option_1_data(expand)
            ReDim Preserve fields_aux_option_2_datar(expand)
            ReDim Preserve fields_aux_option_3_data(expand)
            ReDim Preserve fields_qpik_start(expand)
            ReDim Preserve fields_qpik_inc(expand)
            ReDim Preserve fields_soptionxx(expand)
            ReDim Preserve fields_sortedd(expand)
            ReDim Preserve fields_PreFILLdatar(expand)
            ReDim Preserve fields_VARZdatar(expand)

        End If

    End Sub

    ''' <summary>
    ''' Row 2 is always the column number plus 2, and rows 0 and 1 only name circles numbered below
    ''' it. Each step therefore leans on circles 0 and 1 or on ones placed by earlier columns.
    ''' Columns 0 and 1 swap the pair (1, 0) and (0, 1), which puts circles 2 and 3 on opposite
    ''' sides.
    ''' </summary>
    Friend Sub setup_clusty()
        clusty(0, 0) = 1 : clusty(1, 0) = 0 : clusty(2, 0) = 2
        clusty(0, 1) = 0 : clusty(1, 1) = 1 : clusty(2, 1) = 3
        clusty(0, 2) = 1 : clusty(1, 2) = 2 : clusty(2, 2) = 4
        clusty(0, 3) = 0 : clusty(1, 3) = 3 : clusty(2, 3) = 5
        clusty(0, 4) = 2 : clusty(1, 4) = 0 : clusty(2, 4) = 6
        clusty(0, 5) = 3 : clusty(1, 5) = 1 : clusty(2, 5) = 7
        clusty(0, 6) = 6 : clusty(1, 6) = 0 : clusty(2, 6) = 8
        clusty(0, 7) = 7 : clusty(1, 7) = 1 : clusty(2, 7) = 9
        clusty(0, 8) = 2 : clusty(1, 8) = 6 : clusty(2, 8) = 10
        clusty(0, 9) = 3 : clusty(1, 9) = 7 : clusty(2, 9) = 11
        clusty(0, 10) = 6 : clusty(1, 10) = 8 : clusty(2, 10) = 12
        clusty(0, 11) = 7 : clusty(1, 11) = 9 : clusty(2, 11) = 13
        clusty(0, 12) = 12 : clusty(1, 12) = 8 : clusty(2, 12) = 14
    End Sub

    ''' <summary>
    ''' Places circle idx of a cluster so it touches the circles a and b already placed (valers_xy
    ''' rows 1 and 2 hold the centre, row 3 the radius). The triangle of the three centres has sides
    ''' a-b, ra + ri and rb + ri; the cosine rule gives its angle at a, turned clockwise from the
    ''' bearing a to b, so the pairs (1, 0) and (0, 1) put their circles on opposite sides.
    ''' </summary>
    Friend Sub calc_cluster_poz(ByVal a As Short, ByVal b As Short, ByVal idx As Integer)
        Dim side_ab, side_ai, side_bi, brg As Double
        side_ab = get_distance_Doublee(valers_xy(1, a), valers_xy(2, a), valers_xy(1, b), valers_xy(2, b))
        side_ai = valers_xy(3, a) + valers_xy(3, idx)
        side_bi = valers_xy(3, b) + valers_xy(3, idx)
        brg = get_bearingd(valers_xy(1, a), valers_xy(2, a), valers_xy(1, b), valers_xy(2, b))
        ' The cosine rule gives radians, and dividing by one_degree adds the angle to the bearing
        ' in degrees. Example: a at (0,0) and b at (2,0), every radius 1. All three sides are 2,
        ' so the angle is 60°.
        brg += get_angle_A_cosine_rulee(side_bi, side_ab, side_ai) / one_degree
        valers_xy(1, idx) = valers_xy(1, a) + get_ofst_x_dub(brg, side_ai)
        valers_xy(2, idx) = valers_xy(2, a) + get_ofst_y_dub(brg, side_ai)
    End Sub

    Friend Sub calc_alt(fsolar As Boolean, ctim As Single, cda As Byte, cmon As Byte, latindec As Single)
        Dim tsolar As Double = 0
        Dim dec_ang As Double = 0

        Dim lat_in_rad As Double = latindec * one_degree
        Dim offset As Double = -0.0014544411596838914
        Dim dec_m_ang As Double = 0
        Dim ecliptic As Double = 0
        Dim sy As Double = 0
        Dim sx As Double = 0
        Dim RA_degrees As Double = 0
        Dim RA_in_hours As Double = 0
        Dim day_number As Double = 0
        Dim year As Double = DateAndTime.Year(Now())
        Dim LHour As Double = 0
        On Error GoTo L0
        Dim get_minutes_sth As Single = 0
        Dim get_hours_stm As Single = 0


        ' get_hours_stm and get_minutes_sth are always 0 here, so tsolar is ctim / 60. For
        ' example, ctim 720 gives 12.
        tsolar = (ctim + get_hours_stm * 60 * -1 - get_minutes_sth) / 60  'GET FRACTION SOLAR TIME
        ' The +1 on cmon and cda means both arrive zero-based. The year comes from the system
        ' clock, not from the caller, and tsolar / 24 adds the fraction of the day.
        day_number = ((367 * year) - Int(7 * (year + Int((cmon + 1 + 9) / 12)) / 4) + Int((275 * (cmon + 1)) / 9) + (cda + 1)) - 730531.5 + tsolar / 24
        'Calculate height of the sun
        'First calculate the mean longitude L (in degrees, but reduce it to the range of [0,360] degrees by using the 'Int' function).
        'L = 280.461 + 0.9856474*D
        'L = L - 360*Int(L/360)

        sx = 280.461 + (0.9856474 * day_number)
        ' Int rounds down, so this also wraps negative values into [0, 360). For example, -10
        ' becomes -10 + 360 = 350.
        sx = sx - (Int(sx / 360) * 360)
        'Next calculate the mean anomaly g (also in degrees and also bound to the range [0,360] degrees).
        '
        'g = 357.528 + 0.9856003*D
        'g = g - 360*Int(g/360)

        sy = 357.528 + (0.9856003 * day_number)
        sy = sy - (Int(sy / 360) * 360)
        'Calculate L, it's the ecliptic longitude of the sun, so just add the 1.915*sin(g) + 0.02*sin(2*g) terms to L:

        ecliptic = sx + (1.915 * Math.Sin(sy * one_degree)) + (0.02 * Math.Sin(2 * sy * one_degree))
        ecliptic = ecliptic - (Int(ecliptic / 360) * 360)

        dec_m_ang = 23.439 - 4.0E-07 * day_number
        dec_ang = Math.Asin(Math.Sin(dec_m_ang * one_degree) * Math.Sin(ecliptic * one_degree))

        sx = Math.Cos(dec_m_ang * one_degree) * Math.Sin(ecliptic * one_degree)  'numX
        sy = Math.Cos(ecliptic * one_degree)  'numY
        ' Atan only returns angles between -90° and 90°. The sign checks below move the result
        ' into the right quadrant, so it ends up in [0, 360).
        RA_degrees = Math.Atan(sx / sy)
        'now in degrees
        RA_degrees = RA_degrees / one_degree
        RA_in_hours = RA_degrees
        If sy < 0 Then
            RA_in_hours = RA_degrees + 180
        End If
        If sx < 0 And sy > 0 Then
            RA_in_hours = RA_degrees + 360
        End If
        'This next bit calculates the hour angle required 2 calculate azimuth


        LHour = 0

        ' offset is in radians, so dividing by one_degree turns it into degrees. The loop below
        ' only lifts negative values; any excess over 360 is removed once this becomes the hour
        ' angle.
        sy = 280.46061837 + (360.98564736629 * day_number) + (offset / one_degree)
        Do
            If sy < 0 Then
                sy += 360d
            Else
                Exit Do
            End If
        Loop

        ' RA_in_hours holds degrees at this point, despite its name.
        LHour = (sy - RA_in_hours) * one_degree
        LHour = LHour - (Int(LHour / pi_2) * pi_2)
        Do
            If LHour < 0 Then
                LHour += pi_2
            Else
                Exit Do
            End If
        Loop


        ' Standard altitude relation, sin(alt) = sin(dec)·sin(lat) + cos(dec)·cos(lat)·cos(H), all
        ' in radians.
        alt_in_rad = (Math.Sin(dec_ang) * Math.Sin(lat_in_rad)) + ((Math.Cos(dec_ang) * Math.Cos(lat_in_rad)) * Math.Cos(LHour))
        alt_in_rad = Math.Asin(alt_in_rad)

        'CALULATE AZ
        'cos(dec_lat_angle)*cos(lat_in_rad)*sin(lhour)
        sx = -(Math.Cos(dec_ang) * Math.Cos(lat_in_rad)) * Math.Sin(LHour)
        'sin(dec_lat_angle-sin(lat_in_rad)*sin(lhour)
        sy = Math.Sin(dec_ang) - (Math.Sin(lat_in_rad) * Math.Sin(alt_in_rad))

        ' Uses the same quadrant correction as the right ascension, so the azimuth ends up in [0,
        ' 2π).
        azi_in_rad = Math.Atan(sx / sy)
        'now in rads
        If sy < 0 Then
            azi_in_rad += Math.PI
        End If
        If sx < 0 And sy > 0 Then
            azi_in_rad += pi_2
        End If
        Exit Sub
' Any runtime error shows a message and leaves alt_in_rad and azi_in_rad either from the earlier
' call or partly updated.
L0:
        MsgBox("error in calc alt")
    End Sub

    Friend Sub get_shad_len(hgta As Single, ztime As Short, zday As Byte, zmonth As Byte, lat_in_decimal As Single)

        calc_alt(False, ztime, zday, zmonth, lat_in_decimal)
        ' Example: an azimuth of π gives dt_angle_rad 0, so pixel_x is 0 and pixel_y is the full
        ' shadow length.
        dt_angle_rad = azi_in_rad - PI
        If dt_angle_rad < 0 Then
            dt_angle_rad += pi_2
        End If

        ' Shadow length is height / tan(altitude). For example, height 10 at an altitude of 45°
        ' gives 10.
        Dim lencounter As Single = hgta / Math.Tan(alt_in_rad) 'the angle should be in rad alt_in_rad
        pixel_x = Math.Sin(dt_angle_rad) * lencounter 'find x on cie chart 4 pic
        pixel_y = Math.Cos(dt_angle_rad) * lencounter 'find y on cie chart

    End Sub


    Friend Function does_id_have_any_children(ByVal gip As Integer) As Boolean
        Dim cnt As Integer = 0
        If gip < 0 Then
            Return False
        End If
        ' This reads as (unpack_cb_count = Nothing) = False. For an Integer that means the count
        ' is not 0.
        If unpack_cb_count = Nothing = False Then
            For cnt = 0 To unpack_cb_count - 1
                If unpack_cb_pid(cnt) = gip Then
                    Return True
                End If
            Next
        End If
        Return False
    End Function

    Friend Function get_true_nest_pick_text(ByVal ipa As String) As String
        If Len(ipa) > 3 Then
            ' Mid is 1-based, so this takes the last three characters and strips a trailing "  +".
            ' For example, "Walls  +" gives "Walls". A string of just "  +" is too short and comes
            ' back unchanged.
            If Mid(ipa, Len(ipa) - 2, 3) = "  +" Then
                Return Mid(ipa, 1, Len(ipa) - 3)
            Else
                Return ipa
            End If
        Else
            Return ipa
        End If
    End Function

    Friend Function get_nest_index_from_id(ByVal kip As Integer) As Integer
        Dim cnt As Integer

        If unpack_cb_count = Nothing = False Then
            For cnt = 0 To unpack_cb_count - 1
                ' Returns the first matching position. If ids are duplicated, later entries are
                ' never reached.
                If unpack_cb_id(cnt) = kip Then Return cnt
            Next
        End If
        Return (-1)

    End Function

    Friend Function get_selected_index_from_nest(ByVal kip As String) As Integer
        Dim cnt As Integer = 0
        ' The parent to match is the nest_tally entry at position nest_tally_count. An entry
        ' matches only if both its parent and its text equal the request.
        Dim kep As Integer = nest_tally(nest_tally_count)

        If unpack_cb_count = Nothing = False Then
            For cnt = 0 To unpack_cb_count - 1
                If unpack_cb_pid(cnt) = kep Then
                    If unpack_cb_data(cnt) = kip Then Return cnt
                End If
            Next
        End If
        Return (-1)

    End Function

End Module
