' Writes one tree from the draw stack, chosen by agp_int, to the CAD export stream as command-line
' text sent through SSW. The solid form comes from the first letter of the tree's style string.
' Heights come from drawstak_diam slot 4 (top) and slot 5 (trunk top) and are scaled by
' map_units_factor before output. An optional trunk cylinder is written first.
' Form1.loadup_canopy_offsetz is then called, and the shared xya_plot_array outline (x offsets in
' row 1, y in row 2, xya_plot_array_count points) feeds a single style branch, which emits one
' _pface mesh: vertices first, numbered from 1 in the order written, then faces that list those
' numbers.
Imports System.math
Imports System
Partial Module main_modw

    ''' <summary>
    ''' doing_dxf only suppresses the trunk cylinder, the layer and colour commands and the style 5
    ''' block; the other mesh branches write the same text whichever way it is set.
    ''' </summary>
    Friend Sub do_cad_export_3d_tree(ByVal agp_int As Integer, ByVal doing_dxf As Boolean)
        '
        ' draw a 3d tree
        '
        Dim i, j, k, l, m As Integer
        ' ag/ah, ai/aj and ak/al hold the first and last vertex numbers of the three perimeter
        ' rings in the M, F, N and S mesh. j and k are the apex and base-centre vertices, and i is
        ' the number the next written vertex will get.
        Dim ag, ah, ai, aj, ak, al As Integer
        ' Trunk top height from slot 5; it is scaled to map units only after the canopy sizes have
        ' been derived from the unscaled end_height.
        Dim sta_height As Double
        Dim end_height As Double
        ' Despite its name, canopy_diam ends up as a height: after scaling it is the z offset of
        ' the second canopy ring.
        Dim canopy_diam, canopy_height_b, canopy_height_e As Double
        Dim stydu As String
        '
        Dim canopy_shapee As Single
        ' Palette index from get_colour_indexx; a negative value means no -color command is
        ' written.
        Dim canopy_col_i As Integer
        '
        stydu = ""
        '
        sta_height = drawstak_diam(5, agp_int)
        ' end_height stays in source units; every later use multiplies it by map_units_factor.
        ' Example: slot 4 = 12 and slot 5 = 2 give end_height 10.
        end_height = drawstak_diam(4, agp_int) - sta_height
        ' end height is extreme end height minus base height - as this may be offset
        ' such as the pines
        canopy_height_e = drawstak_diam(4, agp_int)
        ' extreme end height - not offset
        stydu = Trim(drawstak_diam_string(agp_int))
        ' Only the upper-cased first character counts. An empty or unrecognised style draws no
        ' mesh. Digits 1, 2, 3 and 5 leave canopy_shapee at -1 but have their own branches further
        ' down.
        If stydu <> "" Then stydu = Mid(stydu, 1, 1).ToUpper
        ' -1 keeps a style out of the ringed canopy branch. 0 sends the second ring straight to
        ' the apex. Any other value is the scale applied to the outline for a third, narrower
        ' ring.
        canopy_shapee = -1.0
        ' Example for F with end_height 10: canopy_diam 9 and canopy_height_b 9.5, both raised
        ' above the trunk top once sta_height is added later.
        If stydu.ToUpper = "F" Then        ' fat with eve overhang
            canopy_shapee = 0.9
            canopy_diam = end_height * 0.9
            canopy_height_b = end_height * 0.95
        End If
        If stydu.ToUpper = "M" Then       ' generic tree shape - like N but thinner upper canopy
            canopy_shapee = 0.7
            canopy_diam = end_height * 0.75
            canopy_height_b = end_height * 0.95
        End If
        If stydu.ToUpper = "N" Then       ' generic hedge shape
            canopy_shapee = 0.6
            canopy_diam = end_height * 0.6
            canopy_height_b = end_height * 0.9
        End If
        If stydu.ToUpper = "S" Then
            canopy_shapee = 0.0           ' egg, approximately
            canopy_diam = end_height * 0.5
            canopy_height_b = end_height * 0.75
        End If
        ' "4" is rewritten to "C" so that the conifer branch, which tests only for "C", picks it
        ' up.
        If stydu.ToUpper = "C" Or stydu.ToUpper = "4" Then
            stydu = "C"
            canopy_shapee = 0.0        ' conifer
            canopy_diam = end_height * 0.1
            canopy_height_b = end_height * 0.2
        End If
        '
        sta_height = sta_height * map_units_factor
        ' The apex uses the full slot 4 value, so the top lands at the same absolute height
        ' whatever the trunk offset.
        canopy_height_e = canopy_height_e * map_units_factor
        '
        ' draw base of canopy...
        If Not doing_dxf Then
            ' The trunk cylinder is written only for CAD script output, with hatch on and a
            ' nonzero trunk height. It goes on the hatch layer, falling back to the tree's own
            ' layer when that is blank.
            If drawstak_hatch_on(agp_int) = True Then         ' yes hatch
                If Not (sta_height = 0.0) Then
                    tp = drawstak_hatch_laya(agp_int)
                    If tp = "" Then tp = drawstak_layer(agp_int)
                    cad_export.do_layer_and_colourr(tp, "")
                    If drawstak_hatch_col_onn(agp_int) = True Then
                        canopy_col_i = get_colour_indexx(drawstak_hatch_cola(agp_int))
                        ' When the index is below zero no colour command is sent before the
                        ' cylinder.
                        If Not (canopy_col_i < 0) Then
                            SSW("-color" + nl)
                            SSW(unpack_colour_k_coli(canopy_col_i) + nl)
                        End If
                    End If
                    ' The cylinder prompts are answered in order: base centre at the tree's x,y,z,
                    ' radius from slot 6 in map units, then height equal to the scaled trunk
                    ' height.
                    SSW("_cylinder" + nl)
                    SSW(CStr(drawstak_xyz_1(0, agp_int)) + "," + CStr(drawstak_xyz_1(1, agp_int)) + "," + CStr(drawstak_xyz_1(2, agp_int)) + nl)
                    SSW(CStr(drawstak_diam(6, agp_int) * map_units_factor) + nl)
                    SSW(CStr(sta_height) + nl)
                End If
            End If
        End If
        '
        Form1.loadup_canopy_offsetz(agp_int, False, 72, 0.0, 0, 0)   ' load up canopy offset array
        ' Map rotation is applied through Form1.rotate_arrayy before any vertex is written, and
        ' skipped when the flag is off or the angle is zero.
        If mapsett_rot_flagg = True Then
            If Not (mapsett_rot_angla = 0.0) Then
                Call Form1.rotate_arrayy(mapsett_rot_angla)
            End If
        End If
        '
        If Not doing_dxf Then cad_export.do_layer_and_colourr(drawstak_layer(agp_int), drawstak_colour(agp_int))
        ' set correct layer and colour
        '
        ' define array cell height top and bottom indexes - allow whole canopy to be used
        i = 1                           ' prepare index

        ' Covers M, F, N and S only; C is excluded by the letter test even though it also has
        ' canopy_shapee 0.
        If canopy_shapee >= 0.0 Then
            If stydu.ToUpper = "M" Or stydu.ToUpper = "F" Or stydu.ToUpper = "N" Or stydu.ToUpper = "S" Then
                '
                canopy_height_b = canopy_height_b * map_units_factor
                ' Both canopy heights become offsets above the tree base by adding the scaled
                ' trunk height. With factor 1, trunk 2 and the F example, the second ring sits at
                ' 11 and the third at 11.5, under the apex at 12.
                canopy_height_b = canopy_height_b + sta_height
                canopy_diam = canopy_diam * map_units_factor
                canopy_diam = canopy_diam + sta_height
                '
                If xya_plot_array_count <> 0 Then
                    ' _pface reads vertex lines until a blank line, then faces as lists of vertex
                    ' numbers, each closed by a blank line; one more blank line ends the command.
                    ' The SSW(nl) calls below follow that layout.
                    SSW("_pface" + nl)
                    '
                    SSW(CStr(drawstak_xyz_1(0, agp_int)) + "," + CStr(drawstak_xyz_1(1, agp_int)) + "," + CStr(drawstak_xyz_1(2, agp_int) + canopy_height_e) + nl)
                    ' Apex is vertex 1 and base centre vertex 2. With 4 outline points, ag..ah is
                    ' 3..6, ai..aj is 7..10 and ak..al is 11..14.
                    j = i
                    i = i + 1
                    '
                    ' first point taken at function call
                    SSW(CStr(drawstak_xyz_1(0, agp_int)) + "," + CStr(drawstak_xyz_1(1, agp_int)) + "," + CStr(drawstak_xyz_1(2, agp_int) + sta_height) + nl)
                    k = i
                    i = i + 1      ' first base perimeter point
                    ag = i
                    '
                    For m = 0 To (xya_plot_array_count - 1)
                        ' ah keeps the last number written, so after the loop it holds the base
                        ' ring's final vertex for the wrap-around face.
                        ah = i
                        SSW(CStr(drawstak_xyz_1(0, agp_int) + xya_plot_array(1, m + 0)) + "," + CStr(drawstak_xyz_1(1, agp_int) + xya_plot_array(2, m + 0)) + "," + CStr(drawstak_xyz_1(2, agp_int) + sta_height) + nl)
                        i = i + 1
                    Next
                    '
                    ai = i
                    ' Second ring: the same outline at full size, lifted to canopy_diam.
                    For m = 0 To (xya_plot_array_count - 1)
                        aj = i
                        SSW(CStr(drawstak_xyz_1(0, agp_int) + xya_plot_array(1, m + 0)) + "," + CStr(drawstak_xyz_1(1, agp_int) + xya_plot_array(2, m + 0)) + "," + CStr(drawstak_xyz_1(2, agp_int) + canopy_diam) + nl)
                        i = i + 1
                    Next
                    '

                    If Not (canopy_shapee = 0.0) Then
                        ' The third ring is the outline scaled by canopy_shapee (0.9, 0.7 or 0.6)
                        ' at canopy_height_b, giving the narrower shoulder below the apex.
                        ak = i
                        For m = 0 To (xya_plot_array_count - 1)
                            al = i
                            SSW(CStr(drawstak_xyz_1(0, agp_int) + xya_plot_array(1, m + 0) * canopy_shapee) + "," + CStr(drawstak_xyz_1(1, agp_int) + xya_plot_array(2, m + 0) * canopy_shapee) + "," + CStr(drawstak_xyz_1(2, agp_int) + canopy_height_b) + nl)
                            i = i + 1
                        Next
                    End If

                    ' have prepared indexes; write out strip to strip - base spacer strip first
                    SSW(nl)
                    ' The loop stops one short of the last point, and the quad after it joins the
                    ' last point back to the first so the wall closes. With 4 points the faces are
                    ' 3-4-8-7, 4-5-9-8 and 5-6-10-9, then 6-3-7-10.
                    For m = 0 To (xya_plot_array_count - 2)
                        SSW(CStr(m + 0 + ag) + nl)
                        SSW(CStr(m + 1 + ag) + nl)       ' each index on a new line
                        SSW(CStr(m + 1 + ai) + nl)
                        SSW(CStr(m + 0 + ai) + nl)
                        SSW(nl)
                    Next
                    SSW(CStr(ah) + nl)     ' last spacer points
                    SSW(CStr(ag) + nl)
                    SSW(CStr(ai) + nl)
                    SSW(CStr(aj) + nl)
                    SSW(nl)

                    ' S: the second ring is fanned straight to the apex with triangles.
                    If canopy_shapee = 0.0 Then
                        For m = 0 To (xya_plot_array_count - 2)
                            SSW(CStr(m + 0 + ai) + nl)
                            SSW(CStr(m + 1 + ai) + nl)       ' each index on a new line
                            SSW(CStr(j) + nl) ' canopy set to egg
                            SSW(nl)
                        Next
                        SSW(CStr(aj) + nl)     ' last spacer points
                        SSW(CStr(ai) + nl)
                        SSW(CStr(j) + nl) ' canopy set to egg
                        SSW(nl)
                    Else
                        ' Other shapes: quads join the second ring to the shrunken third ring,
                        ' then triangles run from the third ring to the apex.
                        For m = 0 To (xya_plot_array_count - 2)
                            SSW(CStr(m + 0 + ai) + nl)
                            SSW(CStr(m + 1 + ai) + nl)       ' each index on a new line
                            SSW(CStr(m + 1 + ak) + nl)
                            SSW(CStr(m + 0 + ak) + nl)
                            SSW(nl)
                        Next
                        SSW(CStr(aj) + nl)     ' last spacer points
                        SSW(CStr(al) + nl)
                        SSW(CStr(ak) + nl)
                        SSW(CStr(ai) + nl)
                        SSW(nl)
                        '
                        For m = 0 To (xya_plot_array_count - 2)
                            SSW(CStr(m + 0 + ak) + nl)
                            SSW(CStr(m + 1 + ak) + nl)       ' each index on a new line
                            SSW(CStr(j) + nl) ' canopy contracted to point top
                            SSW(nl)
                        Next
                        SSW(CStr(al) + nl)     ' last spacer points
                        SSW(CStr(ak) + nl)
                        SSW(CStr(j) + nl) ' canopy contracted to point top
                        SSW(nl)
                    End If
                    '
                    For m = 0 To (xya_plot_array_count - 2)
                        ' The bottom is closed by triangles from the base ring to the base-centre
                        ' vertex k, so the mesh is shut top and bottom.
                        SSW(CStr(m + 0 + ag) + nl)
                        SSW(CStr(m + 1 + ag) + nl)       ' each index on a new line
                        SSW(CStr(k) + nl) ' close bottom of high sphere with 2 triangle faces
                        SSW(nl)
                    Next
                    SSW(CStr(ah) + nl)     ' last spacer points
                    SSW(CStr(ag) + nl)
                    SSW(CStr(k) + nl) ' close bottom of high sphere with 2 triangle faces
                    SSW(nl)
                    ' The extra blank line ends the _pface command.
                    SSW(nl)

                End If
            End If           ' operating like a fat tree or hedge/rectangular tree
        End If

        ' Conifer: a cone from the base ring at trunk height up to the apex at full height.
        If stydu.ToUpper = "C" Then           ' tree shape is conifer
            If xya_plot_array_count <> 0 Then
                SSW("_pface" + nl)
                '
                l = i      ' first base perimeter point
                '
                For m = 0 To (xya_plot_array_count - 1)
                    ' ak tracks the last ring vertex. l holds the first, which is 1 because no
                    ' other mesh has been written in this call.
                    ak = i
                    SSW(CStr(drawstak_xyz_1(0, agp_int) + xya_plot_array(1, m + 0)) + "," + CStr(drawstak_xyz_1(1, agp_int) + xya_plot_array(2, m + 0)) + "," + CStr(drawstak_xyz_1(2, agp_int) + sta_height) + nl)
                    i = i + 1
                Next
                '
                SSW(CStr(drawstak_xyz_1(0, agp_int)) + "," + CStr(drawstak_xyz_1(1, agp_int)) + "," + CStr(drawstak_xyz_1(2, agp_int) + canopy_height_e) + nl)
                ' Apex and base centre follow the ring here, so with 4 outline points j is 5 and k
                ' is 6.
                j = i
                i = i + 1
                SSW(CStr(drawstak_xyz_1(0, agp_int)) + "," + CStr(drawstak_xyz_1(1, agp_int)) + "," + CStr(drawstak_xyz_1(2, agp_int) + sta_height) + nl)
                k = i
                i = i + 1
                SSW(nl)
                '
                For m = 0 To (xya_plot_array_count - 2)
                    ' m+1 and m+2 are used directly as ring vertex numbers. That holds only while
                    ' the ring starts at vertex 1; anything written before it would shift every
                    ' number.
                    SSW(CStr(m + 1) + nl)
                    SSW(CStr(m + 2) + nl)       ' each index on a new line
                    SSW(CStr(j) + nl)
                    SSW(nl)
                Next
                SSW(CStr(ak) + nl)     ' last spacer points
                SSW(CStr(l) + nl)
                SSW(CStr(j) + nl)
                SSW(nl)
                ' The same kind of fan to the base centre k closes the bottom.
                For m = 0 To (xya_plot_array_count - 2)
                    SSW(CStr(m + 1) + nl)
                    SSW(CStr(m + 2) + nl)       ' each index on a new line
                    SSW(CStr(k) + nl)
                    SSW(nl)
                Next
                SSW(CStr(ak) + nl)     ' last spacer points
                SSW(CStr(l) + nl)
                SSW(CStr(k) + nl)
                SSW(nl)
                SSW(nl)
            End If           ' operating like a fat tree or hedge/rectangular tree
        End If





        ' Style 5 builds a rectangular block from four extents in slots 0 to 3 instead of the
        ' loaded outline. The loaded outline only has to be non-empty.
        If stydu.ToUpper = "5" Then
            If xya_plot_array_count <> 0 Then
                Dim xxxa, xxxb, xxxc, xxxd As Double
                xxxa = drawstak_diam(0, agp_int) * map_units_factor
                xxxb = drawstak_diam(1, agp_int) * map_units_factor
                xxxc = drawstak_diam(2, agp_int) * map_units_factor
                xxxd = drawstak_diam(3, agp_int) * map_units_factor
                ' parameter values of pyramid - in map units, also pass in indexes if corners
                ' pyramid plot corners array - also in map units
                '
                xya_plot_array_count = 0
                ' The corners overwrite the shared outline and leave its count at 4: (-d, a), (c,
                ' a), (c, -b), (-d, -b). Slot 3 extends toward -x, slot 2 toward +x, slot 0 toward
                ' +y and slot 1 toward -y. Example with slots 1, 2, 3, 4 and factor 1: corners
                ' (-4,1), (3,1), (3,-2), (-4,-2), a block 7 by 3.
                xya_plot_array(1, xya_plot_array_count) = xxxd * (-1.0)
                xya_plot_array(2, xya_plot_array_count) = xxxa
                xya_plot_array_count = xya_plot_array_count + 1
                xya_plot_array(1, xya_plot_array_count) = xxxc
                xya_plot_array(2, xya_plot_array_count) = xxxa
                xya_plot_array_count = xya_plot_array_count + 1
                xya_plot_array(1, xya_plot_array_count) = xxxc
                xya_plot_array(2, xya_plot_array_count) = xxxb * (-1.0)
                xya_plot_array_count = xya_plot_array_count + 1
                xya_plot_array(1, xya_plot_array_count) = xxxd * (-1.0)
                xya_plot_array(2, xya_plot_array_count) = xxxb * (-1.0)
                xya_plot_array_count = xya_plot_array_count + 1  ' have x, y corner co-ordinate values
                '
                If mapsett_rot_flagg = True Then
                    ' Called again because the corners just written replaced the outline used by
                    ' the earlier call.
                    If Not (mapsett_rot_angla = 0.0) Then
                        Call Form1.rotate_arrayy(mapsett_rot_angla)
                    End If
                End If
                '
                xx1 = drawstak_xyz_1(0, agp_int)
                ' zz1 is the block's floor at trunk height; the roof is end_height in map units
                ' above it.
                yy1 = drawstak_xyz_1(1, agp_int)
                zz1 = drawstak_xyz_1(2, agp_int) + sta_height
                ' Only CAD script output writes the block; the DXF pass gets nothing from this
                ' branch.
                If doing_dxf = False Then
                    SSW("_pface" + nl)
                    SSW(CStr(xx1 + xya_plot_array(1, 0)) + "," + CStr(yy1 + xya_plot_array(2, 0)) + "," + CStr(zz1) + nl)
                    SSW(CStr(xx1 + xya_plot_array(1, 1)) + "," + CStr(yy1 + xya_plot_array(2, 1)) + "," + CStr(zz1) + nl)
                    SSW(CStr(xx1 + xya_plot_array(1, 2)) + "," + CStr(yy1 + xya_plot_array(2, 2)) + "," + CStr(zz1) + nl)
                    SSW(CStr(xx1 + xya_plot_array(1, 3)) + "," + CStr(yy1 + xya_plot_array(2, 3)) + "," + CStr(zz1) + nl)
                    ' Vertices 5 to 8 repeat corners 1 to 4 at roof height, so vertex n+4 sits
                    ' directly above vertex n.
                    SSW(CStr(xx1 + xya_plot_array(1, 0)) + "," + CStr(yy1 + xya_plot_array(2, 0)) + "," + CStr(zz1 + end_height * map_units_factor) + nl)
                    SSW(CStr(xx1 + xya_plot_array(1, 1)) + "," + CStr(yy1 + xya_plot_array(2, 1)) + "," + CStr(zz1 + end_height * map_units_factor) + nl)
                    SSW(CStr(xx1 + xya_plot_array(1, 2)) + "," + CStr(yy1 + xya_plot_array(2, 2)) + "," + CStr(zz1 + end_height * map_units_factor) + nl)
                    SSW(CStr(xx1 + xya_plot_array(1, 3)) + "," + CStr(yy1 + xya_plot_array(2, 3)) + "," + CStr(zz1 + end_height * map_units_factor) + nl)
                    SSW(nl)
                    ' Six quads close the box: walls 1-2-6-5 (+y), 3-4-8-7 (-y), 1-4-8-5 (-x) and
                    ' 2-3-7-6 (+x), then roof 5-6-7-8 and floor 1-2-3-4.
                    SSW(CStr(1) + nl)
                    SSW(CStr(2) + nl)
                    SSW(CStr(6) + nl)
                    SSW(CStr(5) + nl)
                    SSW(nl)
                    SSW(CStr(3) + nl)
                    SSW(CStr(4) + nl)
                    SSW(CStr(8) + nl)
                    SSW(CStr(7) + nl)
                    SSW(nl)
                    SSW(CStr(1) + nl)
                    SSW(CStr(4) + nl)
                    SSW(CStr(8) + nl)
                    SSW(CStr(5) + nl)
                    SSW(nl)
                    SSW(CStr(2) + nl)
                    SSW(CStr(3) + nl)
                    SSW(CStr(7) + nl)
                    SSW(CStr(6) + nl)
                    SSW(nl)
                    SSW(CStr(5) + nl)
                    SSW(CStr(6) + nl)
                    SSW(CStr(7) + nl)
                    SSW(CStr(8) + nl)
                    SSW(nl)
                    SSW(CStr(1) + nl)
                    SSW(CStr(2) + nl)
                    SSW(CStr(3) + nl)
                    SSW(CStr(4) + nl)
                    SSW(nl)
                    SSW(nl)
                Else
                End If
            End If           ' operating like a 5 item pyramid
        End If


        ' Styles 3, 2 and 1 build a rounded dome from nine rings. Each ring's outline is scaled by
        ' the cosine of its angle and raised by the sine, with angles in steps of 10 times
        ' one_degree.
        If stydu.ToUpper = "3" Or stydu.ToUpper = "2" Or stydu.ToUpper = "1" Then

            If xya_plot_array_count <> 0 Then
                Dim ckl As Short
                ' The arrays hold 11 entries, but only indexes 0 to 8 are used.
                Dim cli(10), clk(10) As Double
                Dim cbvb(10), cbve(10) As Integer
                Dim cbvs, cbvt As Integer
                Dim clza, cbva As Double
                ' clza is the dome's vertical reach, and cbva the height of its widest ring above
                ' the tree base.
                clza = end_height * map_units_factor
                cbva = sta_height
                ' Example with end_height 10, trunk 2 and factor 1: style 3 gives clza 10 and cbva
                ' 2, style 2 gives 5 and 7, style 1 gives 1 and 11. The apex stays at the slot 4
                ' height, 12.
                If stydu.ToUpper = "2" Then clza = end_height * 0.5 * map_units_factor
                If stydu.ToUpper = "1" Then clza = end_height * 0.1 * map_units_factor
                If stydu.ToUpper = "2" Then cbva = sta_height + (end_height * 0.5 * map_units_factor)
                If stydu.ToUpper = "1" Then cbva = sta_height + (end_height * 0.9 * map_units_factor)
                For ckl = 0 To 8
                    ' Ring 0 has sine 0 and cosine 1, so it is the full outline at cbva; later
                    ' rings shrink and rise.
                    cli(ckl) = Sin(ckl * 10 * one_degree)
                    clk(ckl) = Cos(ckl * 10 * one_degree)
                Next
                xx1 = drawstak_xyz_1(0, agp_int)
                yy1 = drawstak_xyz_1(1, agp_int)
                zz1 = drawstak_xyz_1(2, agp_int) + cbva
                SSW("_pface" + nl)
                '
                ' first point taken at function call
                cbvs = i
                ' Styles 1 and 2 lift the dome off the trunk, so a full-size ring at trunk height
                ' is written first to carry vertical walls up to ring 0.
                If stydu.ToUpper = "1" Or stydu.ToUpper = "2" Then
                    For m = 0 To (xya_plot_array_count - 1)
                        cbvt = i
                        SSW(CStr(xx1 + xya_plot_array(1, m + 0) * 1.0) + "," + CStr(yy1 + xya_plot_array(2, m + 0) * 1.0) + "," + CStr(drawstak_xyz_1(2, agp_int) + sta_height) + nl)
                        i = i + 1
                    Next
                End If
                '
                For ckl = 0 To 8
                    ' cbvb and cbve record each ring's first and last vertex numbers, so the
                    ' strips below can pair ring ckl with ring ckl+1 by the offset m.
                    cbvb(ckl) = i
                    For m = 0 To (xya_plot_array_count - 1)
                        cbve(ckl) = i
                        SSW(CStr(xx1 + xya_plot_array(1, m + 0) * clk(ckl)) + "," + CStr(yy1 + xya_plot_array(2, m + 0) * clk(ckl)) + "," + CStr(zz1 + clza * cli(ckl)) + nl)
                        i = i + 1
                    Next
                Next
                ' The apex j and base centre k are numbered after all rings.
                SSW(CStr(drawstak_xyz_1(0, agp_int)) + "," + CStr(drawstak_xyz_1(1, agp_int)) + "," + CStr(drawstak_xyz_1(2, agp_int) + canopy_height_e) + nl)
                j = i
                i = i + 1
                SSW(CStr(drawstak_xyz_1(0, agp_int)) + "," + CStr(drawstak_xyz_1(1, agp_int)) + "," + CStr(drawstak_xyz_1(2, agp_int) + sta_height) + nl)
                k = i
                i = i + 1      ' first base perimeter point
                SSW(nl)
                ' above lines write out array prelims; below write out strips between them
                If stydu.ToUpper = "1" Or stydu.ToUpper = "2" Then
                    ' A floor fan from the trunk-height ring to k, then quads from that ring up to
                    ' ring 0 of the dome.
                    For m = 0 To (xya_plot_array_count - 2)
                        SSW(CStr(m + 0 + cbvs) + nl)
                        SSW(CStr(m + 1 + cbvs) + nl)       ' each index on a new line
                        SSW(CStr(k) + nl)
                        SSW(nl)
                    Next
                    SSW(CStr(cbvt) + nl)     ' last spacer points
                    SSW(CStr(cbvs) + nl)
                    SSW(CStr(k) + nl)
                    SSW(nl)
                    For m = 0 To (xya_plot_array_count - 2)
                        SSW(CStr(m + 0 + cbvs) + nl)
                        SSW(CStr(m + 1 + cbvs) + nl)       ' each index on a new line
                        SSW(CStr(m + 1 + cbvb(0)) + nl)
                        SSW(CStr(m + 0 + cbvb(0)) + nl)
                        SSW(nl)
                    Next
                    SSW(CStr(cbvt) + nl)     ' last spacer points
                    SSW(CStr(cbvs) + nl)
                    SSW(CStr(cbvb(0)) + nl)
                    SSW(CStr(cbve(0)) + nl)
                    SSW(nl)
                Else
                    ' Style 3: ring 0 is already at trunk height, so the floor fan to k starts
                    ' from it directly.
                    For m = 0 To (xya_plot_array_count - 2)
                        SSW(CStr(m + 0 + cbvb(0)) + nl)
                        SSW(CStr(m + 1 + cbvb(0)) + nl)       ' each index on a new line
                        SSW(CStr(k) + nl)
                        SSW(nl)
                    Next
                    SSW(CStr(cbve(0)) + nl)     ' last spacer points
                    SSW(CStr(cbvb(0)) + nl)
                    SSW(CStr(k) + nl)
                    SSW(nl)
                End If
                '
                For ckl = 0 To 7
                    ' Eight bands of quads join neighbouring rings. Each band ends with a
                    ' wrap-around quad using that ring's last vertex.
                    For m = 0 To (xya_plot_array_count - 2)
                        SSW(CStr(m + 0 + cbvb(ckl)) + nl)
                        SSW(CStr(m + 1 + cbvb(ckl)) + nl)       ' each index on a new line
                        SSW(CStr(m + 1 + cbvb(ckl + 1)) + nl)
                        SSW(CStr(m + 0 + cbvb(ckl + 1)) + nl)
                        SSW(nl)
                    Next
                    SSW(CStr(cbve(ckl)) + nl)     ' last spacer points
                    SSW(CStr(cbvb(ckl)) + nl)
                    SSW(CStr(cbvb(ckl + 1)) + nl)
                    SSW(CStr(cbve(ckl + 1)) + nl)
                    SSW(nl)
                Next
                ' The top ring 8 is fanned to the apex j to close the dome.
                For m = 0 To (xya_plot_array_count - 2)
                    SSW(CStr(m + 0 + cbvb(8)) + nl)
                    SSW(CStr(m + 1 + cbvb(8)) + nl)       ' each index on a new line
                    SSW(CStr(j) + nl)
                    SSW(nl)
                Next
                SSW(CStr(cbve(8)) + nl)     ' last spacer points
                SSW(CStr(cbvb(8)) + nl)
                SSW(CStr(j) + nl)
                SSW(nl)
                ' The final blank line ends the _pface command.
                SSW(nl)
            End If           ' operating like a fat tree or hedge/rectangular tree
        End If

    End Sub

End Module
