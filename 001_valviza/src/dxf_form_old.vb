' Loads a DXF drawing into class-level entity arrays and reports each stage in a text box.
' convert_dxf fills the raw entity table, then the code prunes, re-packs, sorts and measures it
' before marking the map ready, and every abort path calls reset_arrizz. The class also converts
' longitude and latitude to OSGB, UTM or National Grid values, leaving results in the shared
' easting, northing and zoner fields. It also copies bitmaps between drawing surfaces and turns a
' DXF polyline bulge segment into a stored arc entity.
Option Strict Off
Option Explicit On

Partial Friend Class dxf_form
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
#End Region

    ''' <summary>
    ''' Refresh forces a repaint so each message shows during the long synchronous import, not only
    ''' when it ends.
    ''' </summary>
    Private Sub do_message(ByVal ay As String)
        abox_tb.Text = abox_tb.Text + ay + nl
        abox_tb.Refresh()
    End Sub
    ''' <summary>
    ''' Shrinks every entity, coordinate, resource and layer array back to a single slot and zeroes
    ''' the counts, so a failed import leaves no partial data behind.
    ''' </summary>
    Private Sub reset_arrizz()
        ReDim lipoka(2, 0)
        ReDim liplayy(0)
        ReDim lipkode(0)
        ReDim lipstat(0)
        ReDim lipodixx(0)
        ReDim lipodizz(0)
        ReDim lipod_texti(0)
        ReDim lipod_xy_stak(1, 0)
        ReDim lipod_rz_stak_data(0)
        ReDim lipod_rz_stak_idd(0)
        reset_dxf_countz()
        total_nlayers = 0
        ReDim nlayers(0)
        ReDim nlayers_ltn(0)
        ReDim nlayers_cadcol(0)
        ReDim nlayers_prgcol(0)
        ReDim nlayers_stata(0)
    End Sub
    ''' <summary>
    ''' Returns True only when every stage completes; the stages must run in this order because
    ''' later ones index the arrays the earlier ones prune.
    ''' </summary>
    Private Function load_dxf_filee(ByVal cux As String) As Boolean
        Dim q As Integer
        Dim qliplayy As Short
        Dim llq As Integer

        do_message("Converting DxF File ...")
        do_message("(Press ESC to abort.)" + nl)
        map_dxf_statass = False
        ' Negative results are error codes; any negative code not tested below still resets and
        ' fails, just with no specific message.
        q = convert_dxf(cux)
        If q < 0 Then
            If q = -15 Then
                do_message(nl + "Aborted - ESC Pressed.")
            End If
            If q = -1 Then
                do_message(nl + "Aborted - File Error (not found or in use.")
            End If
            ' The three format codes share one dialog. -11 inserts "is corrupted or its", -13 gets
            ' the incompatible-ASCII wording, and -10 gets the pre-2000 wording.
            If q = -10 Or q = -11 Or q = -13 Then
                do_message(nl + "Aborted - DXF File Format incompatible or corrupted.")
                tp = "DXF File"
                If q = -11 Then
                    tp = tp + " is corrupted or its"
                End If
                If q = -13 Then
                    tp = tp + " format may be corrupted or have an incompatible Asc2 format." + nl
                Else
                    tp = tp + " format is pre release 2000 and is incompatible." + nl
                End If
                tp = tp + "To remedy this, first load the DWG file into AutoCAD and resave as a new DXF (2004-2007 for best results)."
                MsgBox(tp, MsgBoxStyle.Critical, "ERROR - Aborted: " & q)
            End If
            reset_arrizz()
            load_dxf_filee = False
            Exit Function
        End If
        ' Trims the text array to the number of text items read while keeping their contents.
        ReDim Preserve lipod_texti(lipoo_text_total)
        set_dxf_limits_pre_conversion()
        If lipoo_total > 0 Then
            llq = remove_oor_blok_inserts_pre_conversion()
            If llq <> 0 Then
                do_message("Removing " & llq & " out of range Block Inserts")
            End If
        End If
        ' sx1 is the count of entities dropped for coordinates outside double range.
        sx1 = chk_value_range_pre_conversion()
        If sx1 <> 0 Then
            do_message(nl & "Removed " & sx1 & " out of " & lipoo_total & " entities, due to XY values being out of double-precision value range.")
        End If
        ' If there are no entities at all, sx1 of 0 also meets this test, so this message is
        ' shown.
        If sx1 >= lipoo_total Then
            do_message(nl + "Aborting - All Entity XY values out of double-precision-value range.")
            do_message("To solve this, move the whole drawing on the dwg closer to origin 0,0. Convert to dxf and retry. You will need to use the modified dwg for Export later." & nl)
            reset_arrizz()
            load_dxf_filee = False
            Exit Function
        End If
        do_message("Cleaning up ...")

        ' The counters read below are set by this call, and the messages only appear for non-zero
        ' counts.
        remove_small_size_stuff_pre_conversion()
        If removed_small_length_psegs <> 0 Then
            do_message("Removed " & removed_small_length_psegs & " poly segments less than 0.01 length")
        End If
        If removed_small_length_plines <> 0 Then
            do_message("Removed " & removed_small_length_plines & " Polylines less than 0.01 length")
        End If
        If removed_zero_length_lines <> 0 Then
            do_message("Removed " & removed_zero_length_lines & " zero length lines.")
        End If
        If removed_small_length_lines <> 0 Then
            do_message("Removed " & removed_small_length_lines & " lines less than 0.01 length")
        End If
        If removed_small_arcs <> 0 Then
            do_message("Removed " & removed_small_arcs & " arcs less than 0.001 radius")
        End If
        If removed_small_circles <> 0 Then
            do_message("Removed " & removed_small_circles & " circles less than 0.001 radius")
        End If
        remove_empty_pre_conversionn()
        If lipoo_total = 0 Then
            do_message(nl + "Aborting - No valid entities found." & nl & "DXF may be pre-2000 version Or corrupted")
            reset_arrizz()
            load_dxf_filee = False
            Exit Function
        End If

        ' Caps at 255 layers; entities whose layer index is above 254 are put on layer 0 below.
        If total_nlayers > 255 Then total_nlayers = 255 : chk_array("dxf_layers", 255, -1, True)

        ' lipoka held code, layer and block id per entity; here it is split into flat per-entity
        ' arrays and then released at the end of the loop.
        ReDim liplayy(lipoo_total)
        ReDim lipkode(lipoo_total)

        For q = 0 To lipoo_total - 1
            lipkode(q) = lipoka(0, q)
            ' The layer index is narrowed to Short under Option Strict Off before the 254 test.
            qliplayy = lipoka(1, q)
            If qliplayy > 254 Then qliplayy = 0
            liplayy(q) = qliplayy
            ' For code 5 entities, the point two slots after the entity's first xy slot is copied
            ' over that first slot. For example, if lipodixx(q) is 10, point 12 overwrites point
            ' 10.
            If lipkode(q) = 5 Then
                llq = lipodixx(q)
                lipod_xy_stak(0, llq) = lipod_xy_stak(0, llq + 2)
                lipod_xy_stak(1, llq) = lipod_xy_stak(1, llq + 2)
            End If
        Next
        ReDim lipoka(2, 0)

        cleanup_xyr_stak_post_conversionn()

        do_message("Counting entities...")
        do_message(countup_ents_post_conversion())

        do_message("Optimising Entities...")
        sort_post_conversion()

        ' The map limits are taken after sorting and cleanup, so the reported width and height
        ' reflect only the entities that remain.
        set_dxf_limits_post_conversion()
        map_dxf_statass = True
        ' Update DXF map status
        tp = nl
        tp = tp & "Map Width:  " & Math.Round(dxf_map_x2 - dxf_map_x1, 1) & nl
        tp = tp & "Map Height: " & Math.Round(dxf_map_y2 - dxf_map_y1, 1)
        do_message(tp)

        update_text_stack()
        do_message("")

        do_message("Calculating Units ...")
        set_map_units(False)


        do_message(nl + "DXF Import Complete.")

        ' The layer prompt comes after the import has succeeded, so declining it never affects the
        ' load result.
        If opt_dxf = True Then ana_layers_for_optimize()

        load_dxf_filee = True

    End Function
    ''' <summary>
    ''' lay_skib is True for layers to keep and False for layers that match the keywords below. tp
    ''' is the shared string field, reused to build the dialog text.
    ''' </summary>
    Private Sub ana_layers_for_optimize()
        ' turn off common layers of little importance
        Dim lnop As Integer
        Dim qlin As Boolean
        Dim lay_skib() As Boolean

        tp = ""
        If total_nlayers = 0 Then Exit Sub

        ReDim lay_skib(total_nlayers)
        For lnop = 0 To total_nlayers - 1
            qlin = False
            lay_skib(lnop) = True

            ' Matching is on the upper-cased layer name, so "Grid Lines" becomes "GRID LINES" and
            ' is flagged. "CONTOUR" already catches names with that whole word.
            If is_string_inside_string(nlayers(lnop), "GRID") = True Then qlin = True
            If is_string_inside_string(nlayers(lnop), "LEVELS") = True Then qlin = True
            If is_string_inside_string(nlayers(lnop), "FRAME") = True Then qlin = True
            If is_string_inside_string(nlayers(lnop), "CONTOUR") = True Then qlin = True
            If is_string_inside_string(nlayers(lnop), "SHEET") = True Then qlin = True
            If is_string_inside_string(nlayers(lnop), "TITLE") = True Then qlin = True
            If is_string_inside_string(nlayers(lnop), "SCHEDULE") = True Then qlin = True
            ' A bare "CONT" only counts alongside MINOR or MAJOR, e.g. "CONT_MAJOR" is flagged but
            ' "CONT_WALL" is not.
            If is_string_inside_string(nlayers(lnop), "CONT") = True Then
                If is_string_inside_string(nlayers(lnop), "MINOR") = True Or is_string_inside_string(nlayers(lnop), "MAJOR") = True Then qlin = True
            End If
            If qlin = True Then lay_skib(lnop) = False
        Next
        tp = ""
        ' The length test runs after each name is added, so the list can pass 500 characters by
        ' one name before "...etc." is appended. Flagged layers past that point are left out of
        ' the text but are still switched off on Yes.
        For lnop = 0 To total_nlayers - 1
            If lay_skib(lnop) = False Then
                If tp <> "" Then tp = tp + ", "
                tp = tp + "'" + nlayers(lnop) + "'"
            End If
            ' check if its more than 500 chars long
            If Len(tp) > 500 Then
                tp = tp + "...etc."
                Exit For
            End If
        Next
        If tp = "" Then Exit Sub


        tp = "The following Layers are likely to be unimportant for site object plotting." + nl + nl + tp + nl + nl
        tp = tp + "Select YES to switch these layers off (they can be turned back on at any time)."

        If MsgBox(tp, MsgBoxStyle.YesNo, "Optimize Map Display") = MsgBoxResult.Yes Then
            For lnop = 0 To total_nlayers - 1
                ' Only flagged layers are set off; the visibility of every other layer is left as
                ' it was.
                If lay_skib(lnop) = False Then nlayers_stata(lnop) = lay_skib(lnop)
            Next
        End If

    End Sub

    ''' <summary>
    ''' Results go into easting (longitude) and northing (latitude), both in degrees rather than
    ''' grid metres. The height is used for the forward step but is not returned.
    ''' </summary>
    Friend Sub conv_wgs84_to_osg(ByVal wglon As Double, ByVal wglat As Double, ByVal height As Double)
        'Input geodetic coords are spherical
        'Output geocentric coords are cartesian
        'Elliptical Earth model
        '--------------------------
        'convert wgs84 coords to obsolete Airy OSGB - Ordnance Survey Great Britain
        Dim phi As Double
        Dim lam As Double
        Dim N As Double
        Dim a, f As Double
        Dim ht As Double
        Dim a_other, f_other As Double
        Dim dx, dy, dz As Double
        Dim x, y, z As Double
        Dim tx, ty, tz As Double
        Dim ds As Double
        Dim lam_other, phi_other As Double
        Dim r, err As Double
        Dim step_ As Double
        Dim rad2deg As Double
        Const deg2rad As Double = Math.PI / 180

        rad2deg = 180 / Math.PI
        phi = wglat * deg2rad
        lam = wglon * deg2rad

        a = 6378137.0
        ' f is used as the squared eccentricity, as in N = a / sqrt(1 - e² sin²φ). The same holds
        ' for f_other.
        f = 0.00669438037928458
        ht = height

        a_other = 6377563.396
        f_other = 0.0066705397616

        ' Seven-parameter Helmert shift: translations in metres, rotations in arc-seconds and a
        ' scale in parts per million. Each rotation is divided by 3600 to get degrees, then
        ' converted to radians.
        dx = -446.448
        dy = 125.157
        dz = -542.06

        'rotations (radians)
        tx = (-0.1502) / 3600 * deg2rad
        ty = (-0.247) / 3600 * deg2rad
        tz = (-0.8421) / 3600 * deg2rad

        ' scale (unitless) shrinkage if any
        ds = 20.4894 * 0.000001

        'convert geodetic to geocentric cartesian 
        N = a / Math.Sqrt(1 - f * (Math.Sin(phi) * Math.Sin(phi)))
        x = (N + ht) * Math.Cos(phi) * Math.Cos(lam)
        y = (N + ht) * Math.Cos(phi) * Math.Sin(lam)
        z = ((1 - f) * N + ht) * Math.Sin(phi)

        Dim xn, yn, zn As Double
        ' Small-angle rotation form: each axis adds the scaled terms, the cross terms and the
        ' translation.
        xn = x + x * ds - y * tz + z * ty + dx
        yn = x * tz + y + y * ds - z * tx + dy
        zn = -1 * x * ty + y * tx + z + z * ds + dz

        ' convert cartesian to geodetic

        'Cartesian to geodetic
        'Input geocentric coords are cartesian
        'Output geodetic coords are spherical

        lam_other = Math.Atan(yn / xn)
        ' r is the distance from the polar axis. The first latitude estimate uses the Airy
        ' flattening term, and N is taken from that estimate.
        r = Math.Sqrt(xn * xn + yn * yn)
        err = 1
        phi_other = Math.Atan(zn / (r * (1 - f_other)))
        N = a_other / Math.Sqrt(1 - f_other * (Math.Sin(phi_other) * Math.Sin(phi_other)))

        ' Each pass recomputes the latitude from zn plus the e²·N·sinφ term over r. It stops once
        ' the change is at most 0.001 radians.
        While err > 0.001
            step_ = Math.Atan((zn + f_other * N * Math.Sin(phi_other)) / r)
            err = Math.Abs(step_ - phi_other)
            phi_other = step_
        End While

        easting = lam_other * rad2deg
        northing = phi_other * rad2deg

    End Sub

    ''' <summary>
    ''' Writes the UTM easting and northing in metres to the shared fields, and the zone number and
    ''' band letter to zoner.
    ''' </summary>
    Friend Sub Conv_to_UTM(ByVal lon As Double, ByVal lat As Double)
        Dim a As Double
        Dim f As Double
        Dim b As Double
        Dim e As Double
        Dim k0 As Double
        Dim phi As Double
        Dim zone_num As Double
        Dim band_idx As Double
        Dim lon0 As Double
        Dim e_prime As Double
        Dim esq As Double
        Dim e0sq As Double
        Dim n_rad As Double
        Dim t_tan As Double
        Dim c_cos As Double
        Dim a_term As Double
        Dim m_arc As Double
        Dim m_zero As Double
        Dim utm_x As Double
        Dim utm_y As Double
        Dim band_letters As String
        Const deg2rad As Double = Math.PI / 180

        a = 6378137.0
        f = 0.0033528106643315515
        b = a * (1 - f)
        e = Math.Sqrt(1 - b * b / a * a)
        k0 = 0.9996
        b = a * (1 - f)
        e = Math.Sqrt(1 - b / a * (b / a))
        phi = lat * deg2rad
        zone_num = 1 + Math.Floor((lon + 180) / 6)
        band_idx = 0
        ' The +2 skips A and B. E.g. lat 51.5: floor(131.5/8)+2 = 18, which gives letter 19 of
        ' band_letters, "U". A latitude of exactly -80 or 84, or below -80, leaves band_idx 0,
        ' which is "A".
        If lat > -80 And lat < 72 Then band_idx = Math.Floor((lat + 80) / 8) + 2
        ' Band index 21 selects the 22nd letter, "X", which covers 72° to 84°. Index 23 selects
        ' "Z".
        If lat >= 72 And lat < 84 Then band_idx = 21
        If lat > 84 Then band_idx = 23
        lon0 = 3 + 6 * (zone_num - 1) - 180
        e_prime = e / Math.Sqrt(1 - e * e)
        esq = 1 - b / a * (b / a)
        ' e0sq is the second eccentricity squared, used in the c_cos term and the fifth- and
        ' sixth-order corrections.
        e0sq = e * e / (1 - e * e)
        n_rad = a / Math.Sqrt(1 - Math.Pow(e * Math.Sin(phi), 2))
        t_tan = Math.Pow(Math.Tan(phi), 2)
        c_cos = e0sq * Math.Pow(Math.Cos(phi), 2)
        a_term = (lon - lon0) * deg2rad * Math.Cos(phi)

        ' meridional arc
        m_arc = phi * (1 - esq * (0.25 + esq * (0.046875 + 5 * esq / 256)))
        ' The series terms in sin 2φ, 4φ and 6φ refine the meridian arc length from the equator.
        ' m_zero stays 0 because UTM measures northing from the equator.
        m_arc = m_arc - Math.Sin(2 * phi) * (esq * (0.375 + esq * (0.09375 + 45 * esq / 1024)))
        m_arc = m_arc + Math.Sin(4 * phi) * (esq * esq * (0.05859375 + esq * 45 / 1024))
        m_arc = m_arc - Math.Sin(6 * phi) * (esq * esq * esq * 0.011393229166666666)
        m_arc = m_arc * a
        m_zero = 0

        ' Series in the scaled longitude difference a_term. The 500000 false easting keeps easting
        ' positive across the zone.
        utm_x = k0 * n_rad * a_term * (1 + a_term * a_term * ((1 - t_tan + c_cos) / 6 + a_term * a_term * (5 - 18 * t_tan + t_tan * t_tan + 72 * c_cos - 58 * e0sq) / 120))
        utm_x = utm_x + 500000
        utm_y = k0 * (m_arc - m_zero + n_rad * Math.Tan(phi) * (a_term * a_term * (0.5 + a_term * a_term * ((5 - t_tan + 9 * c_cos + 4 * c_cos * c_cos) / 24 + a_term * a_term * (61 - 58 * t_tan + t_tan * t_tan + 600 * c_cos - 330 * e0sq) / 720))))
        ' Southern latitudes give negative northing, which is moved up by the 10,000,000 m
        ' southern false northing.
        If utm_y < 0 Then utm_y = 10000000.0 + utm_y

        band_letters = "ABCDEFGHJKLMNPQRSTUVWXYZ"
        easting = utm_x
        northing = utm_y
        ' Mid is 1-based, hence band_idx + 1. For example, lat 51.5 and lon -0.1 give "30 U".
        zoner = CStr(zone_num) & " " & Mid(band_letters, CInt(band_idx + 1), 1)
    End Sub

    ''' <summary>
    ''' Transverse Mercator projection on the Airy 1830 ellipsoid to National Grid metres. Latitude
    ''' and longitude are converted to radians in place; because they are passed ByVal, the caller's
    ''' values are unchanged.
    ''' </summary>
    Friend Sub Conv_to_OS(ByVal lon As Double, ByVal lat As Double)

        Dim ecc As Double
        Dim n As Double, n2 As Double, n3 As Double, K0, K1, K2, K3 As Double
        Dim nu, rhoo, etasq, tana2, tana4 As Double
        Dim Nlat As Double, n_as_3 As Double, n_as_5 As Double
        Const deg2rad As Double = Math.PI / 180

        Dim a As Double, b As Double, big_f As Double

        lat = lat * deg2rad
        lon = lon * deg2rad

        ' setup os variables ellipsoid = Airy1830;
        a = 6377563.396
        ' The semi-axes feed ecc, which is e² = 1 - b²/a², and n = (a-b)/(a+b), used in the
        ' meridian arc terms.
        b = 6356256.909

        big_f = 0.9996012717 ' NatGrid scale factor on central meridian
        Dim lat0, lon0, north_0, east_0 As Double

        ' True origin is 49°N, 2°W. The false origin offsets are N -100000 and E 400000.
        lat0 = 49 * deg2rad
        lon0 = -2 * deg2rad
        north_0 = -100000.0
        east_0 = 400000.0
        ecc = 1 - b * b / (a * a)
        n = (a - b) / (a + b)
        n2 = n * n
        n3 = n * n * n

        Dim cos_lat, sin_lat As Double
        cos_lat = Math.Cos(lat)
        sin_lat = Math.Sin(lat)
        ' nu and rhoo are the prime-vertical and meridian radii of curvature, both scaled by
        ' big_f. etasq is their ratio minus one.
        nu = a * big_f / Math.Sqrt(1 - ecc * sin_lat * sin_lat)
        rhoo = a * big_f * (1 - ecc) / Math.Pow(1 - ecc * sin_lat * sin_lat, 1.5)
        etasq = nu / rhoo - 1

        Dim m10, m20, m30, m40 As Double
        m10 = (1 + n + (5 / 4) * n2 + (5 / 4) * n3) * (lat - lat0)
        m20 = (3 * n + 3 * n * n + (21 / 8) * n3) * Math.Sin(lat - lat0) * Math.Cos(lat + lat0)
        m30 = ((15 / 8) * n2 + (15 / 8) * n3) * Math.Sin(2 * (lat - lat0)) * Math.Cos(2 * (lat + lat0))
        m40 = ((35 / 24) * n3) * Math.Sin(3 * (lat - lat0)) * Math.Cos(3 * (lat + lat0))
        ' meridional arc
        Dim meri_arc As Double
        ' Meridian arc length from the true-origin latitude, scaled by b and big_f. K0 adds
        ' north_0 to it.
        meri_arc = b * big_f * (m10 - m20 + m30 - m40)

        Dim cos_lat_3, cos_lat_5 As Double
        cos_lat_3 = cos_lat * cos_lat * cos_lat
        cos_lat_5 = cos_lat_3 * cos_lat * cos_lat

        tana2 = Math.Tan(lat) * Math.Tan(lat)
        tana4 = tana2 * tana2


        K0 = meri_arc + north_0
        K1 = nu / 2 * sin_lat * cos_lat
        K2 = nu / 24 * sin_lat * cos_lat_3 * (5 - tana2 + 9 * etasq)
        K3 = nu / 720 * sin_lat * cos_lat_5 * (61 - 58 * tana2 + tana4)

        Nlat = nu * cos_lat
        n_as_3 = nu / 6 * cos_lat_3 * (nu / rhoo - tana2)
        n_as_5 = nu / 120 * cos_lat_5 * (5 - 18 * tana2 + tana4 + 14 * etasq - 58 * tana2 * etasq)

        Dim diff, df, df2, df3, df4, df5 As Double
        diff = lon - lon0
        ' The names are shifted by one power: df is Δλ², df2 is Δλ³, up to df5 as Δλ⁶. Northing
        ' therefore uses even powers and easting uses odd powers.
        df = diff * diff
        df2 = df * diff
        df3 = df2 * diff
        df4 = df3 * diff
        df5 = df4 * diff

        Dim Nfin, Efin As Double
        Nfin = K0 + K1 * df + K2 * df3 + K3 * df5
        Efin = east_0 + Nlat * diff + n_as_3 * df2 + n_as_5 * df4

        easting = Efin
        northing = Nfin

    End Sub
    ''' <summary>
    ''' Only the target is upper-cased, so the search text must already be upper case to match. An
    ''' empty search text gives index 0 and so True.
    ''' </summary>
    Friend Function is_string_inside_string(ByVal target_string As String, ByVal search_string As String) As Boolean

        Dim cn As Integer

        cn = target_string.ToUpper.IndexOf(search_string)

        If cn < 0 Then
            is_string_inside_string = False
        Else
            is_string_inside_string = True
        End If

    End Function

    ''' <summary>
    ''' The previous Graphics is disposed before a new one is made on c_bitt. c_bitt is then drawn
    ''' onto q_gra at the origin, so c_bitt must already exist.
    ''' </summary>
    Private Sub dxf_copy_to_mbit()
        If c_gra IsNot Nothing Then c_gra.Dispose()
        c_gra = Graphics.FromImage(c_bitt)
        q_gra.DrawImage(c_bitt, 0, 0)
    End Sub
    ''' <summary>
    ''' Builds a fresh c_bitt at m_bit_width by m_bit_height and copies q_bitt into it at the
    ''' origin, after clear_c_bit has run.
    ''' </summary>
    Private Sub dxf_copy_to_cbitt()

        clear_c_bit()
        c_bitt = New Bitmap(m_bit_width, m_bit_height)
        c_gra = Graphics.FromImage(c_bitt)
        c_gra.DrawImage(q_bitt, 0, 0)

    End Sub
    ''' <summary>
    ''' Works in the class's shared scratch fields, so their earlier values are overwritten.
    ''' </summary>
    Private Sub addanarc(ByVal sx As Double, ByVal sy As Double, ByVal tx As Double, ByVal ty As Double, ByVal bulgus As Double)

        ' xx1 is the chord length. The DXF bulge is tan(θ/4), so yy1 is the included angle θ.
        xx1 = get_distance_Doublee(sx, sy, tx, ty)
        ' zz1 is the radius, chord/2 ÷ sin(θ/2), and zz2 is the sagitta, chord/2 × bulge. yy2 is
        ' therefore the distance from the chord midpoint to the centre. For example, (0,0) to
        ' (2,0) with bulge 1 gives θ = π, radius 1, sagitta 1 and yy2 0, so the centre is (1,0).
        yy1 = Math.Atan(bulgus) * 4
        zz1 = xx1 / 2 / Math.Sin(yy1 / 2)
        zz2 = xx1 / 2 * bulgus
        yy2 = zz1 - zz2
        ' Y is negated for the bearing calls. The bearing from the end point to the start point,
        ' less 90°, is the direction perpendicular to the chord used to offset the centre.
        px1 = get_bearingd(tx, ty * -1, sx, sy * -1)
        px1 = px1 - 90
        get_xy_dub(px1, yy2, yy2, yy2, yy2)
        If Double.IsNaN(pixel_x) = True Then pixel_x = 0
        If Double.IsNaN(pixel_y) = True Then pixel_y = 0
        ' Centre = chord midpoint plus the perpendicular offset, with the y offset flipped back. A
        ' NaN offset was zeroed above, leaving the centre at the midpoint.
        px1 = sx + (tx - sx) / 2
        py1 = sy + (ty - sy) / 2
        px1 = px1 + pixel_x
        py1 = py1 + (pixel_y * -1)
        px2 = get_bearingd(px1, py1 * -1, sx, sy * -1)
        px2 = px2 - 90
        py2 = get_bearingd(px1, py1 * -1, tx, ty * -1)
        py2 = py2 - 90
        ' For negative bulge the start and end angles are swapped, so the stored arc keeps the
        ' same sweep direction whatever the segment direction.
        If bulgus < 0 Then
            pz1 = px2
            px2 = py2
            py2 = pz1
        End If
        ' Subtracting 90 can give a negative angle, so one added 360 brings it back into range.
        If px2 < 0 Then px2 = px2 + 360
        If py2 < 0 Then py2 = py2 + 360

        ' Called before any write to slot lipoo_total.
        chk_dxf_array("lip", 1000, 1, False)
        lipoka(0, lipoo_total) = 77
        lipoka(1, lipoo_total) = cur_layerr
        lipoka(2, lipoo_total) = block_idd
        ' Three xy entries are stored: radius with 0, start and end angles, then the centre with y
        ' negated. lipodixx keeps the index returned for the first entry.
        lipodixx(lipoo_total) = send_xyz_ix(Math.Abs(zz1), 0)
        send_xyz_ix(px2, py2)
        send_xyz_ix(px1, py1 * -1)
        ' -1 marks no resource entry. It is replaced only if the colour call below actually grew
        ' the resource stack, and that run of entries is then closed with a -1 entry.
        lipodizz(lipoo_total) = -1

        resource_index = lipod_rz_stak_total
        If cur_colour >= 0 Then send_rsc_izz(5, cur_colour)
        If resource_index <> lipod_rz_stak_total Then
            lipodizz(lipoo_total) = resource_index
            send_rsc_izz(-1, 0)
        End If
        ' The count is raised last, so the entity only counts once all its slots are filled.
        lipoo_total += 1

    End Sub

End Class
