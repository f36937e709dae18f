' Helpers behind a map form: a prompt that offers to hide drawing layers whose names suggest sheet
' furniture, three coordinate conversions, and routines used while reading DXF data. The
' conversions return nothing; each writes its result to the shared fields easting and northing,
' and the UTM one also writes zoner, so a caller must read them before the next conversion
' overwrites them. The DXF helpers share form-level state: the bitmaps c_bitt and q_bitt with
' their Graphics objects, the lipoka/lipodixx/lipodizz entity arrays indexed by lipoo_total, and
' the doing_codes group-code buffer.
Partial Public Class file_mod_form
    Inherits Form

    ''' <summary>
    ''' Works out which layers are likely sheet furniture, lists them in the shared string tp, and
    ''' asks the user whether to switch them off.
    ''' </summary>
    Private Sub ana_layers_for_optimize()
        Dim q As Integer
        Dim c As Boolean
        Dim bang() As Boolean

        tp = ""
        ' With no layers the method returns at once, leaving tp empty and asking nothing.
        If total_nlayers = 0 Then Exit Sub
        ' The array gets one slot more than there are layers, and only slots 0 to total_nlayers −
        ' 1 are used; True means keep the layer, and False marks it as furniture.
        ReDim bang(total_nlayers)
        For q = 0 To total_nlayers - 1
            c = False
            bang(q) = True
            ' Matching ignores the case of the layer name, so "Grid_Lines" and "GRID" both match.
            If is_string_inside_string(nlayers(q), "GRID") Then c = True
            If is_string_inside_string(nlayers(q), "LEVELS") Then c = True
            If is_string_inside_string(nlayers(q), "FRAME") Then c = True
            If is_string_inside_string(nlayers(q), "CONTOUR") Then c = True
            If is_string_inside_string(nlayers(q), "SHEET") Then c = True
            If is_string_inside_string(nlayers(q), "TITLE") Then c = True
            If is_string_inside_string(nlayers(q), "SCHEDULE") Then c = True
            ' CONT alone is not enough; the name must also contain MINOR or MAJOR, so "CONT_MAJOR"
            ' is flagged.
            If is_string_inside_string(nlayers(q), "CONT") Then
                If is_string_inside_string(nlayers(q), "MINOR") Or
                    is_string_inside_string(nlayers(q), "MAJOR") Then c = True
            End If
            If c = True Then bang(q) = False
        Next q
        tp = ""
        ' Builds the display list from the flags, with each name quoted and the names joined by
        ' commas.
        For q = 0 To total_nlayers - 1
            If bang(q) = False Then
                If tp <> "" Then tp = tp & ", "
                tp = tp & "'" & nlayers(q) & "'"
            End If
            ' The list only sets the message text. Once it passes 500 characters it is cut short
            ' with "...etc.", but the bang flags still cover every layer, so YES also switches off
            ' flagged layers that were not listed.
            If Len(tp) > 500 Then
                tp = tp & "...etc."
                Exit For
            End If
        Next q
        If tp <> "" Then
            tp = "The following Layers are likely to be unimportant for site object plotting." & nl & nl & tp & nl & nl
            tp = tp & "Select YES to switch these layers off (they can be turned back on at any time)."
            If MsgBox(tp, MsgBoxStyle.YesNo, "Optimize Map Display") = MsgBoxResult.Yes Then
                For q = 0 To total_nlayers - 1
                    ' Only flagged layers are set to False. Every other layer keeps its current
                    ' state, so a layer that is already off stays off.
                    If bang(q) = False Then nlayers_stata(q) = bang(q)
                Next q
            End If
        End If
    End Sub

    ''' <summary>
    ''' Converts WGS84 geodetic degrees to the Airy 1830 datum in three steps: geodetic to
    ''' Earth-centred Cartesian coordinates on the GRS80 ellipsoid, a seven-parameter Helmert shift,
    ''' then back to geodetic coordinates on Airy. The output is still longitude and latitude in
    ''' degrees, stored in easting and northing, and the output height is not kept.
    ''' </summary>
    Friend Sub conv_wgs84_to_osg(wglon As Double, wglat As Double, height As Double)

        'Converts WGS84 Ellipsoidal coordinates (wglon, wglat, height)
        'To OSGB36 Ellipsoidal coordinates in degrees (easting = longitude, northing = latitude)
        Const rad2deg As Double = 57.29577951308232
        Const deg2rad As Double = 0.017453292519943295

        'GRS80 a & e squared
        Const GRS80_a As Double = 6378137.0              'semi-major axis
        Const GRS80_f As Double = 0.00669438037928458    'eccentricity squared
        ' The GRS80_ constants describe the input ellipsoid, and the WGS84_ constants hold the
        ' Airy target values; the _f constants are used as eccentricity squared.
        Dim iHT As Double = height                       'Input Height

        'Airy 1830 a & e squared + Datum Shift Parameters
        Const WGS84_a As Double = 6377563.396      'semi-major axis
        Const WGS84_f As Double = 0.0066705397616  'eccentricity squared
        Const wDX As Double = -446.448             'Translation parameter x
        Const wDY As Double = 125.157              'Translation parameter y
        Const wDZ As Double = -542.06              'Translation parameter z
        Dim wS As Double = 20.4894                 'Scale change
        Dim wXR As Double = -0.1502                'x-axis rotation
        Dim wYR As Double = -0.247                 'y-axis rotation
        Dim wZR As Double = -0.8421                'z-axis rotation

        ' The scale is given in parts per million and the rotations in arcseconds, so they are
        ' converted before use. For example, 20.4894 ppm becomes 2.04894e-5, and −0.1502″ becomes
        ' −0.1502/3600 degrees, about −7.28e-7 radians.
        wS *= 0.000001         'Scale ppm to parts
        'Radian conversion of rotation parameters
        wXR = wXR / 3600 * deg2rad
        wYR = wYR / 3600 * deg2rad
        wZR = wZR / 3600 * deg2rad

        Dim x1 As Double
        Dim y1 As Double
        Dim z1 As Double
        Dim x2 As Double
        Dim y2 As Double
        Dim z2 As Double
        Dim Lat As Double
        Dim Lon As Double
        Dim wNU As Double
        Dim iLat As Double
        Dim iLon As Double

        'wgs84_to_osgb36 
        iLat = wglat * deg2rad
        iLon = wglon * deg2rad

        'WGS84 Ellipsoidal coordinates
        'Cartesian coordinates (x1, y1, z1) from wgs84  ellipsoidal coordinates
        wNU = GRS80_a / System.Math.Sqrt(1 - (GRS80_f * (System.Math.Sin(iLat) * System.Math.Sin(iLat))))
        ' Here wNU is the prime-vertical radius of curvature at the input latitude, and adding the
        ' height puts the point above the ellipsoid surface.
        x1 = (wNU + iHT) * System.Math.Cos(iLat) * System.Math.Cos(iLon)
        y1 = (wNU + iHT) * System.Math.Cos(iLat) * System.Math.Sin(iLon)
        z1 = ((1 - GRS80_f) * wNU + iHT) * System.Math.Sin(iLat)

        'OSGB36 Cartesian Coordinates (x2, y2, z2)
        'based on the Helmert (Bursa Wolf) transformation
        '(translation, rotation and scaling)
        x2 = x1 + (x1 * wS) - (y1 * wZR) + (z1 * wYR) + wDX
        ' The rotations are applied as a small-angle matrix, with each rotation multiplying a
        ' coordinate directly, so this form only holds for rotations of a few arcseconds like
        ' these.
        y2 = (x1 * wZR) + y1 + (y1 * wS) - (z1 * wXR) + wDY
        z2 = -1 * x1 * wYR + (y1 * wXR) + z1 + (z1 * wS) + wDZ

        'Latitude & Longitude in OSGB36 units
        Lon = System.Math.Atan(y2 / x2)
        Dim pxy As Double
        pxy = System.Math.Sqrt(x2 * x2 + y2 * y2)
        ' The first latitude estimate ignores height. The loop below refines it using the Airy
        ' eccentricity.
        Lat = System.Math.Atan(z2 / (pxy * (1 - WGS84_f)))
        wNU = WGS84_a / System.Math.Sqrt(1 - (WGS84_f * (System.Math.Sin(Lat) * System.Math.Sin(Lat))))
        Dim diff As Double = 1
        Dim htLat As Double
        ' Iteration stops once two successive latitude estimates differ by no more than 0.001
        ' radians.
        While diff > 0.001
            htLat = System.Math.Atan(((z2 + (WGS84_f * wNU * System.Math.Sin(Lat))) / pxy))
            diff = System.Math.Abs(htLat - Lat)
            Lat = htLat
        End While

        ' The results are degrees, not grid metres.
        easting = Lon * rad2deg
        northing = Lat * rad2deg

    End Sub

    ''' <summary>
    ''' Projects geodetic degrees to UTM on an ellipsoid with semi-major axis 6378137. Easting and
    ''' northing are in metres, and zoner holds the zone number and latitude band letter, such as
    ''' "30 U".
    ''' </summary>
    Friend Sub Conv_to_UTM(lon As Double, lat As Double)
        Const deg2rad As Double = 0.017453292519943295
        Dim n As Double
        Dim radius As Double
        Dim flattening As Double
        Dim shape As Double
        Dim utm_ecc As Double
        Dim scale As Double
        Dim lat0, lon0 As Double
        Dim zone As Double
        Dim utm_shift As Double

        radius = 6378137
        flattening = 0.0033528106643315515

        shape = radius * (1 - flattening)
        utm_ecc = System.Math.Sqrt(1 - shape * shape / radius * radius)

        ' The central-meridian scale factor is 0.9996.
        scale = 0.9996
        shape = radius * (1 - flattening)
        utm_ecc = System.Math.Sqrt(1 - shape / radius * (shape / radius))

        lat0 = lat * deg2rad
        ' Zones are 6° wide, counting from 180°W. For example, lon −1.5 gives floor(178.5/6) + 1 =
        ' 30.
        zone = 1 + System.Math.Floor((lon + 180) / 6)
        ' For example, lat 51.5 gives floor(131.5/8) + 2 = 18, and Mid picks the 19th letter, "U".
        ' A latitude of exactly 84, or one at or below −80, leaves utm_shift at 0 and gives
        ' "A".
        If (lat > -80 And lat < 72) Then utm_shift = (System.Math.Floor((lat + 80) / 8) + 2)
        ' Latitudes from 72 to just under 84 fall in one taller band: index 21 picks the 22nd
        ' letter, "X".
        If (lat >= 72 And lat < 84) Then utm_shift = 21
        ' Above 84 the index is 23, which picks "Z".
        If (lat > 84) Then utm_shift = 23
        ' This is the zone's central meridian; zone 30 gives −180 + 29×6 + 3 = −3.
        lon0 = -180 + ((zone - 1) * 6) + 3

        Dim e2 As Double
        e2 = utm_ecc / (System.Math.Sqrt(1 - utm_ecc * utm_ecc))

        Dim esq As Double
        esq = 1 - (shape / radius * (shape / radius))
        'first eccentricity squared

        Dim e4 As Double
        e4 = utm_ecc * utm_ecc / (1 - utm_ecc * utm_ecc)

        ' Here esq equals utm_ecc squared, and e4 is the second eccentricity squared used in the
        ' series terms.
        n = radius / System.Math.Sqrt(1 - (utm_ecc * System.Math.Sin(lat0)) ^ 2)
        Dim t As Double
        t = (System.Math.Tan(lat0)) ^ 2

        Dim c As Double
        c = e4 * (System.Math.Cos(lat0)) ^ 2

        Dim a As Double
        a = (lon - lon0) * deg2rad * System.Math.Cos(lat0)

        Dim m As Double
        ' Computes the meridian arc length from the equator to lat0 as a series in esq, scaled by
        ' the radius on the last line.
        m = lat0 * (1 - esq * (0.25 + esq * (0.046875 + 5 * esq / 256)))
        m = m - System.Math.Sin(2 * lat0) * (esq * (0.375 + esq * (0.09375 + 45 * esq / 1024)))
        m = m + System.Math.Sin(4 * lat0) * (esq * esq * (0.05859375 + esq * 45 / 1024))
        m = m - System.Math.Sin(6 * lat0) * (esq * esq * esq * 0.011393229166666666)
        m = m * radius

        Dim x As Double
        Dim y As Double

        'm0=0 is the Northern Hemisphere
        Dim m0 As Double = 0

        ' Easting is a series in a, the longitude offset from the central meridian scaled by
        ' cos(lat). The false easting of 500000 keeps values positive, so a point on the central
        ' meridian gets exactly 500000.
        x = scale * n * a * (1 + a * a * ((1 - t + c) / 6 + a * a * (5 - 18 * t + t * t + 72 * c - 58 * e4) / 120))
        x = x + 500000

        y = scale * (m - m0 + n * System.Math.Tan(lat0) * (a * a * (0.5 + a * a * ((5 - t + 9 * c + 4 * c * c) / 24 + a * a * (61 - 58 * t + t * t + 600 * c - 330 * e4) / 720))))

        ' Southern latitudes give a negative y, and adding a false northing of 10,000,000 makes it
        ' positive.
        If y < 0 Then y = 10000000 + y


        Dim zones As String

        zones = "ABCDEFGHJKLMNPQRSTUVWXYZ"

        easting = x
        northing = y
        zoner = zone & " " & Mid(zones, utm_shift + 1, 1)

    End Sub

    ''' <summary>
    ''' Projects degrees on the Airy 1830 ellipsoid to British National Grid metres with a
    ''' Transverse Mercator series. The input must already be on that datum, as conv_wgs84_to_osg
    ''' produces.
    ''' </summary>
    Friend Sub Conv_to_OS(lon As Double, lat As Double)
        Const deg2rad As Double = 0.017453292519943295
        Dim phi As Double
        Dim lambda As Double
        Dim a, b, f0, phi0, lambda0, rn, e0, n0 As Double
        Dim e2, n, p, eta2 As Double
        Dim cosphi, sinphi, cos3, cos5, tansq, tanfo As Double
        Dim term_i, term_ii, term_iii, term_iiia, term_iv, term_v, term_vi As Double
        Dim dl, dl2, dl3, dl4, dl5, dl6 As Double
        Dim east, north As Double

        phi = lat * deg2rad
        lambda = lon * deg2rad

        ' Ellipsoid parms for OSGB36 (Airy 1830):
        a = 6377563.396
        b = 6356256.909

        ' The Nat.Grid:
        f0 = 0.9996012717
        ' The true origin is 49°N 2°W, and the false origin shifts it by +400000 east and −100000
        ' north. For example, lon −2, lat 49 gives m = 0 and dl = 0, so east = 400000 and north =
        ' −100000.
        phi0 = 49 * deg2rad
        lambda0 = -2 * deg2rad
        n0 = -100000
        e0 = 400000

        e2 = 1 - (b * b) / (a * a)
        n = (a - b) / (a + b)

        Dim Nsq As Double
        Nsq = n * n
        Dim Ncu As Double
        Ncu = n * n * n

        cosphi = System.Math.Cos(phi)
        sinphi = System.Math.Sin(phi)
        rn = a * f0 / System.Math.Sqrt(1 - e2 * sinphi * sinphi)
        p = a * f0 * (1 - e2) / ((1 - e2 * sinphi * sinphi) ^ 1.5)
        ' Here eta2 is ν/ρ − 1, built from rn (ν) and p (ρ), the two radii of curvature at phi.
        eta2 = rn / p - 1

        Dim m As Double
        ' The meridian arc from phi0 to phi is a series in n, later scaled by b·f0.
        m = (1 + n + 1.25 * Nsq + 1.25 * Ncu) * (phi - phi0)
        m = m - (3 * n + 3 * n * n + 2.625 * Ncu) * System.Math.Sin(phi - phi0) * System.Math.Cos(phi + phi0)
        m = m + ((1.875 * Nsq) + (1.875 * Ncu)) * System.Math.Sin(2 * (phi - phi0)) * System.Math.Cos(2 * (phi + phi0))
        m = m - (1.4583333333333333 * Ncu) * System.Math.Sin(3 * (phi - phi0)) * System.Math.Cos(3 * (phi + phi0))

        m = b * f0 * m

        cos3 = cosphi * cosphi * cosphi
        cos5 = cos3 * cosphi * cosphi
        tansq = System.Math.Tan(phi) * System.Math.Tan(phi)
        tanfo = tansq * tansq

        ' These are the grid series coefficients. Northing uses the even powers of dl, and easting
        ' uses the odd powers.
        term_i = m + n0
        term_ii = (rn / 2) * sinphi * cosphi
        term_iii = (rn / 24) * sinphi * cos3 * (5 - tansq + 9 * eta2)
        term_iiia = (rn / 720) * sinphi * cos5 * (61 - 58 * tansq + tanfo)
        term_iv = rn * cosphi
        term_v = (rn / 6) * cos3 * (rn / p - tansq)
        term_vi = (rn / 120) * cos5 * (5 - 18 * tansq + tanfo + 14 * eta2 - 58 * tansq * eta2)

        ' Here dl is the longitude difference from the 2°W central meridian, in radians.
        dl = lambda - lambda0
        dl2 = dl * dl
        dl3 = dl2 * dl
        dl4 = dl3 * dl
        dl5 = dl4 * dl
        dl6 = dl5 * dl

        north = term_i + term_ii * dl2 + term_iii * dl4 + term_iiia * dl6
        east = e0 + term_iv * dl + term_v * dl3 + term_vi * dl5

        easting = east
        northing = north
    End Sub

    Friend Function is_string_inside_string(target_string As String, search_string As String) As Boolean
        Dim i As Integer
        ' Only the target string is upper-cased, so the search string must already be upper case
        ' for a case-insensitive match. An empty search string returns True.
        i = target_string.ToUpper.IndexOf(search_string)
        If i < 0 Then
            is_string_inside_string = False
        Else
            is_string_inside_string = True
        End If
    End Function

    ''' <summary>
    ''' Recreates c_gra over the current c_bitt, then draws c_bitt onto q_gra at the origin.
    ''' </summary>
    Private Sub dxf_copy_to_mbit()
        If c_gra IsNot Nothing Then c_gra.Dispose()
        c_gra = Graphics.FromImage(c_bitt)
        q_gra.DrawImage(c_bitt, 0, 0)
    End Sub

    ''' <summary>
    ''' Replaces c_bitt with a fresh bitmap sized m_bit_width by m_bit_height, gives it a new c_gra,
    ''' and copies q_bitt into it. Later drawing through c_gra then goes to this copy.
    ''' </summary>
    Private Sub dxf_copy_to_cbitt()
        clear_c_bit()
        c_bitt = New Bitmap(m_bit_width, m_bit_height)
        c_gra = Graphics.FromImage(c_bitt)
        c_gra.DrawImage(q_bitt, 0, 0)
    End Sub

    ''' <summary>
    ''' Turns a DXF bulge segment from (sx,sy) to (tx,ty) into an arc entity: its radius, its start
    ''' and end angles, and its centre. The included angle is 4·atan(bulge). For example, chord 10
    ''' with bulge 1 gives angle π, radius 5 and sagitta 5, so yy2 = 0 and the centre is the chord
    ''' midpoint.
    ''' </summary>
    Private Sub addanarc(sx As Double, sy As Double, tx As Double, ty As Double, bulgus As Double)
        xx1 = get_distance_Doublee(sx, sy, tx, ty)         ' chord length
        yy1 = Math.Atan(bulgus) * 4                         ' included angle
        zz1 = xx1 / 2 / Math.Sin(yy1 / 2)                   ' radius
        zz2 = xx1 / 2 * bulgus                              ' sagitta
        ' The value yy2 is the distance from the chord midpoint to the arc centre, measured along
        ' the normal to the chord.
        yy2 = zz1 - zz2

        ' Y values are negated wherever they go into get_bearingd, and negated again when results
        ' come back.
        px1 = get_bearingd(tx, ty * -1, sx, sy * -1)       ' bearing of an to ao, or midpoint to start point
        px1 -= 90                                           ' normal to previous
        get_xy_dub(px1, yy2, yy2, yy2, yy2)
        ' A zero bulge makes the radius infinite, and any NaN offset read back from pixel_x or
        ' pixel_y is replaced with 0.
        If Double.IsNaN(pixel_x) Then pixel_x = 0                          'just in case
        If Double.IsNaN(pixel_y) Then pixel_y = 0

        ' The centre is the chord midpoint moved by the normal offset.
        px1 = sx + ((tx - sx) / 2)
        py1 = sy + ((ty - sy) / 2)
        px1 += pixel_x
        py1 += (pixel_y * -1)

        ' The start and end angles are the bearings from the centre to each endpoint, shifted by
        ' 90 degrees.
        px2 = get_bearingd(px1, py1 * -1, sx, sy * -1)
        px2 -= 90

        py2 = get_bearingd(px1, py1 * -1, tx, ty * -1)
        py2 -= 90


        ' A negative bulge means the arc runs the other way, so the two angles are swapped and the
        ' arc is always stored in the same direction.
        If bulgus < 0 Then
            pz1 = px2
            px2 = py2
            py2 = pz1
        End If

        ' A single +360 brings a negative angle back into the positive range.
        If px2 < 0 Then px2 += 360
        If py2 < 0 Then py2 += 360


        ' Fills slot lipoo_total with type code 77, the current layer and the block id.
        chk_dxf_array("lip", 1000, 1, False)
        lipoka(0, lipoo_total) = 77
        lipoka(1, lipoo_total) = cur_layerr
        lipoka(2, lipoo_total) = block_idd
        ' Three points are sent in order: the radius, the start and end angles, and the centre.
        ' The index returned by the first call is stored, so the point data is read from there.
        lipodixx(lipoo_total) = send_xyz_ix(Math.Abs(zz1), 0)
        send_xyz_ix(px2, py2)
        send_xyz_ix(px1, py1 * -1)
        lipodizz(lipoo_total) = -1

        ' The resource stack size is saved first, so the check below can tell whether the colour
        ' call added anything. The entity only gets a resource index, closed by the −1 marker
        ' call, when cur_colour is non-negative and the stack grew; otherwise it keeps −1.
        resource_index = lipod_rz_stak_total
        If cur_colour >= 0 Then send_rsc_izz(5, cur_colour)
        If resource_index <> lipod_rz_stak_total Then
            lipodizz(lipoo_total) = resource_index
            send_rsc_izz(-1, 0)
        End If

        ' The entry counts only after this increment, so the next entity starts in the next slot.
        lipoo_total += 1
    End Sub

    ''' <summary>
    ''' Removes MTEXT formatting and returns plain text. Braces are dropped, \P becomes a newline
    ''' and \~ becomes a space, \L and \O are dropped, and \F, \Q, \H, \W, \A, \C, \T and \p skip
    ''' everything up to the next ';'. Any other character after a backslash is dropped too. For
    ''' example, "{\fArial|b0;Hi}\PYo" becomes "Hi", a newline, then "Yo".
    ''' </summary>
    Private Function strip_mtext(muj As String) As String
        Dim c As String
        Dim i As Integer
        Dim pm_fmt As Boolean
        Dim pm_fnt As Boolean
        Dim per_one As Boolean
        Dim per_two As Boolean
        Dim sukunut As String

        If muj = "" Then
            strip_mtext = ""
            Exit Function
        End If

        pm_fmt = False
        pm_fnt = False
        per_one = False
        per_two = False
        sukunut = ""
        For i = 1 To Len(muj)
            c = Mid(muj, i, 1)
            ' The character after %% is consumed: c, d and p become Ø, ° and ±, %%% gives %, and
            ' any other character is dropped.
            If per_one And per_two Then
                If c = "c" Then sukunut &= Chr(216)
                If c = "d" Then sukunut &= Chr(176)
                If c = "p" Then sukunut &= Chr(177)
                If c = "%" Then sukunut &= "%"
                per_one = False
                per_two = False
            Else
                ' Inside a code with a parameter, every character is skipped until ';' ends it.
                If pm_fnt Then
                    If c = ";" Then
                        pm_fmt = False
                        pm_fnt = False
                        per_one = False
                        per_two = False
                    End If
                Else
                    ' The character after a backslash picks the code. Whatever it is, format mode
                    ' ends after this one character.
                    If pm_fmt Then
                        If c = "L" Or c = "l" Then pm_fmt = False      'underline
                        If c = "O" Or c = "o" Then pm_fmt = False      'overline
                        If c = "P" Then                                'new paragraph
                            sukunut &= nl
                            pm_fmt = False
                        End If
                        If c = "F" Or c = "f" Then                     'font
                            pm_fnt = True
                            pm_fmt = False
                        End If
                        If c = "~" Then                                'non-breaking space
                            sukunut &= " "
                            pm_fmt = False
                        End If
                        If c = "Q" Then                                'slanting
                            pm_fmt = False
                            pm_fnt = True
                        End If
                        If c = "H" Then                                'font height
                            pm_fmt = False
                            pm_fnt = True
                        End If
                        If c = "W" Then                                'width
                            pm_fmt = False
                            pm_fnt = True
                        End If
                        If c = "A" Then                                'alignment
                            pm_fmt = False
                            pm_fnt = True
                        End If
                        If c = "C" Then                                'colour
                            pm_fmt = False
                            pm_fnt = True
                        End If
                        If c = "T" Or c = "p" Then                     'tracking, paragraph
                            pm_fmt = False
                            pm_fnt = True
                        End If
                        pm_fmt = False
                    Else
                        ' A % is held back until the next character shows whether it starts a %% sequence.
                        If c = "%" Then
                            ' A second % arms the %% handling, so the next character is consumed
                            ' as a code.
                            If per_one Then
                                per_two = True
                            Else
                                per_one = True
                            End If
                        Else
                            ' A single % followed by an ordinary character is kept as a literal.
                            If per_one Then sukunut &= "%"
                            per_one = False
                            If c = "}" Then                       'closing brackets
                                per_one = False
                                per_two = False
                            Else
                                If c = "{" Then                       'opening brackets are not copied
                                    per_one = False
                                    per_two = False
                                Else
                                    If c = "\" Then
                                        pm_fmt = True
                                        per_one = False
                                        per_two = False
                                    Else
                                        sukunut &= c
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        Next i
        ' A lone % at the end of the text is kept. A trailing %% is dropped.
        If per_one And Not per_two Then sukunut &= "%"

        ' A leading ';' left over after stripping is removed, but only when something was stripped
        ' and the result is longer than one character.
        If muj <> sukunut And Len(sukunut) > 1 Then
            If Mid(sukunut, 1, 1) = ";" Then sukunut = Mid(sukunut, 2)
        End If

        strip_mtext = sukunut
    End Function

    ''' <summary>
    ''' Reads the DXF extrusion direction, group codes 210/220/230, from the doing_codes pairs. It
    ''' returns 0 when no direction is given or the direction is (0,0,1), 1 when it is (0,0,−1), and
    ''' −1 for any other direction or for a partial set.
    ''' </summary>
    Private Function chk_210_220_230_codes() As Short
        Dim pulled_210 As Single
        Dim pulled_220 As Single
        Dim pulled_230 As Single
        Dim pulled_210bin As Boolean
        Dim pulled_220bin As Boolean
        Dim pulled_230bin As Boolean

        pulled_210 = 0
        pulled_220 = 0
        pulled_230 = 0
        pulled_210bin = False
        pulled_220bin = False
        pulled_230bin = False

        ' The scan is skipped when doing_count is 0 on entry. Because doing_count is the shared
        ' field used as the loop variable, it equals doing_codes_count after a scan.
        If doing_count <> 0 Then
            ' If a code repeats, its last occurrence wins. Values are compared exactly after Val.
            For doing_count = 0 To doing_codes_count - 1
                If doing_codes(0, doing_count) = 210 Then
                    pulled_210 = Val(doing_codes(1, doing_count))
                    pulled_210bin = True
                End If
                If doing_codes(0, doing_count) = 220 Then
                    pulled_220 = Val(doing_codes(1, doing_count))
                    pulled_220bin = True
                End If
                If doing_codes(0, doing_count) = 230 Then
                    pulled_230 = Val(doing_codes(1, doing_count))
                    pulled_230bin = True
                End If
            Next doing_count
        End If

        If pulled_210bin = False And pulled_220bin = False And pulled_230bin = False Then
            chk_210_220_230_codes = 0                                               'plain old, no 210, 220, 230 codes, so the OCS system is the WCS system
            Exit Function
        End If

        If pulled_210bin = True And pulled_220bin = True And pulled_230bin = True Then
            If pulled_210 = 0 And pulled_220 = 0 And pulled_230 = 1 Then
                chk_210_220_230_codes = 0                                           'it is the WCS
                Exit Function
            End If
            If pulled_210 = 0 And pulled_220 = 0 And pulled_230 = -1 Then
                chk_210_220_230_codes = 1
                Exit Function
            End If
        End If

        ' This also covers the case where only one or two of the three codes are present.
        chk_210_220_230_codes = -1                                              'unknown, or weird entities
    End Function
End Class
