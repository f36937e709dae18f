' Explodes block entities into the shared lipoka, lipodixx and lipodizz entity arrays, and
' converts an ESRI shapefile. convert_shpp reads the shapefile twice. The first pass counts output
' entities. If the count is too large, it either gives up or switches on a reduction mode. The
' second pass then emits the entities. process_explode_iten copies one stored block entity as a
' new entity. It scales, rotates and offsets its coordinates, appends them through send_xyz_ix,
' and picks the layer through get_a_laya_code. The rotation results travel through the shared x1,
' y1, pixel_x and pixel_y fields rather than through parameters.
Option Strict Off
Option Explicit On
Partial Public Class file_mod_form
    Inherits System.Windows.Forms.Form




    ' dxf convert

    Private Sub convert_dxf_end()
    End Sub


    ''' <summary>
    ''' Returns 0 on success, -1 if the header or a record fails or any runtime error occurs, -9 for
    ''' a shape type outside the accepted list, and -15 when mag is 1 and the file yields more than
    ''' 400000 entities. mag 0 starts from fresh counters and text storage; any other mag value
    ''' keeps them.
    ''' </summary>
    Private Function convert_shpp(ByVal mag As Byte, ByVal cux As String, ByVal targy As Short) As Short 'ESRI shape file
        Dim abz As Short
        ' Any runtime error from here on jumps to eR1, which closes the reader and returns -1.
        On Error GoTo eR1
        removed_small_length_lines = 0
        ' Only mag 0 resets the dxf counters and the text arrays.
        If mag = 0 Then
            reset_dxf_countz()
            ReDim lipod_texti(lipoo_text_total)
            CHK_FM_arrayyy("lipodk", 0, -1, True)

        End If
        extract_it = False
        ' When boun_box is set, the current scale window becomes the extraction rectangle that the
        ' record reader can test against.
        If boun_box = True Then
            extract_it = True
            extract_x1 = scale_x1
            extract_x2 = scale_x2
            extract_y1 = scale_y1
            extract_y2 = scale_y2

        End If
        tp = ""
        ' Both passes start with reduction off and a zero entity count, so the first pass measures
        ' the full file.
        doing_shp_reduce = False
        shp_output_entity_countt = 0
        ' The file is opened read-only with ReadWrite sharing, so a file that another program
        ' still holds open can be read.
        br = New System.IO.BinaryReader(System.IO.File.Open(cux, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite))

        If read_shp_header() = False Then
            br.Close()
            Return -1
        End If
        ' These are the standard shapefile shape types: point, polyline, polygon and multipoint,
        ' plus the Z and M variants of point, polyline and polygon. The shape type comes from the
        ' file header, so one check covers every record.
        If (shp_file_type = 8) Or (shp_file_type = 5) Or (shp_file_type = 1) Or (shp_file_type = 3) Or (shp_file_type = 15) Or (shp_file_type = 13) Or (shp_file_type = 11) Or (shp_file_type = 21) Or (shp_file_type = 23) Or (shp_file_type = 25) Then
        Else
            do_message("Unsupported entity type encountered(" & CStr(shp_file_type) & ")" & nl)
            br.Close()
            Return -9

        End If

        ' PeekChar returns -1 at end of stream, which ends the record loop. A record read that
        ' returns 0 aborts the whole conversion.
        Do While br.PeekChar >= 0
            ' The first argument False marks this as the counting pass; the second pass below
            ' passes True.
            abz = read_shp_recordd(False, targy)
            If abz = 0 Then

                br.Close()
                Return -1

            Else

            End If
        Loop
        br.Close()
        ' Past 400000 entities, reduction is enabled. The ratio sets how many entities each
        ' reduction cycle spans. For example, 1,000,000 entities gives 1,000,000 / 400,000 = 2.5,
        ' which is converted to the field's type.
        If shp_output_entity_countt > 400000 Then
            ' With mag 1, the caller gets -15 instead of a reduced import.
            If mag = 1 Then
                Return -15
            End If
            conversion_overflow = shp_output_entity_countt
            doing_shp_reduce = True
            doing_shp_reduce_count_reset = shp_output_entity_countt / 400000
            doing_shp_reduce_countt = 0

        End If
        ' The count is cleared again so that the second pass recounts what it actually emits.
        shp_output_entity_countt = 0
        ' The reader is reopened, not rewound, so the second pass starts at the header again and
        ' must re-read it before the records.
        br = New System.IO.BinaryReader(System.IO.File.Open(cux, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite))

        If read_shp_header() = False Then
            br.Close()
            Return -1
        End If

        Do While br.PeekChar >= 0
            abz = read_shp_recordd(True, targy)
            If abz = 0 Then

                br.Close()
                Return -1

            Else

            End If
        Loop
        br.Close()
        Return 0
' Error exit. The reader may still be open from either pass, so it is closed if it exists.
eR1:
        If br IsNot Nothing Then br.Close()

        Return -1

    End Function

    ''' <summary>
    ''' An entity on the layer named "0" takes the inserting entity's layer; any other layer index
    ''' is kept unchanged.
    ''' </summary>
    Private Function get_a_laya_code(ByVal layj As Short, ByVal inslaya As Short) As Short
        If nlayers(layj) = "0" Then
            layj = inslaya
        End If
        Return layj
    End Function
    ''' <summary>
    ''' Appends a transformed copy of entity icode_index at lipoo_total. Coordinates are first
    ''' multiplied by skx and sky. Then, if rotak is nonzero, each point is turned about the origin
    ''' by converting it to distance and bearing, adding rotak to the bearing and converting back.
    ''' Finally bsx and bsy are added. Returns True only for types 30, 15 and 10 when the scaled
    ''' point is exactly (0,0) before rotation. Types other than those handled below append nothing
    ''' and return False.
    ''' </summary>
    Private Function process_explode_iten(ByVal icode_index As Integer, ByVal skx As Double, ByVal sky As Double, ByVal skz As Double, ByVal rotak As Double, ByVal bsx As Double, ByVal bsy As Double, ByVal bsz As Double, ByVal insert_layer As Short) As Boolean
        Dim lpzz As Short
        Dim lpij As Integer
        Dim gour As Integer
        Dim lin_is_ze As Boolean
        lin_is_ze = False
        ' lipoka row 0 holds the type code and row 1 the layer index; lipodixx gives the entity's
        ' first slot in lipod_xy_stak.
        lpzz = lipoka(0, icode_index)
        lpij = lipodixx(icode_index)
        ' For a 3d face, the first slot holds the vertex count in x. The vertices follow in the
        ' next slots, so a count of 4 reads slots lpij+1 to lpij+4.
        If lpzz = 29 Then '3d face
            Call chk_dxf_array("lip", 1000, 1, False)
            lipoka(0, lipoo_total) = 29
            lipoka(1, lipoo_total) = get_a_laya_code(lipoka(1, icode_index), insert_layer)
            lipoka(2, lipoo_total) = -1
            ' The header slot is copied unscaled. The index send_xyz_ix returns becomes the new
            ' entity's start, and the vertex calls in the loop append directly after it.
            lipodixx(lipoo_total) = send_xyz_ix(lipod_xy_stak(0, lpij), lipod_xy_stak(1, lpij))
            lipodizz(lipoo_total) = lipodizz(icode_index)
            lipoo_total = lipoo_total + 1
            For gour = 0 To lipod_xy_stak(0, lpij) - 1
                px1 = lipod_xy_stak(0, lpij + gour + 1) * skx
                py1 = lipod_xy_stak(1, lpij + gour + 1) * sky
                If rotak <> 0 Then
                    ' Distance from the origin after scaling. A NaN result is replaced by 0 so
                    ' that the rest of the rotation cannot spread NaN into the output.
                    x1 = get_distance_Doublee(0, 0, px1, py1)
                    If Double.IsNaN(x1) Then
                        x1 = 0
                    End If
                    ' y is negated going into the bearing and negated again when the result comes
                    ' back, so the rotation works in the frame that get_bearingd and get_xy_dub
                    ' use.
                    y1 = get_bearingd(0, 0, px1, py1 * -1)
                    If Double.IsNaN(y1) Then
                        y1 = 0
                    End If
                    y1 = y1 + rotak
                    ' One correction brings the sum back into 0 to 360 when rotak lies within plus
                    ' or minus 360. For example, a bearing of 350 plus rotak 30 gives 380, which
                    ' becomes 20.
                    If y1 >= 360 Then
                        y1 = y1 - 360
                    End If
                    If y1 < 0 Then
                        y1 = y1 + 360
                    End If
                    ' get_xy_dub turns the bearing and distance back into a point, which it leaves
                    ' in pixel_x and pixel_y.
                    get_xy_dub(y1, x1, x1, x1, x1)

                    If Double.IsNaN(pixel_x) Then
                        pixel_x = 0
                    End If
                    If Double.IsNaN(pixel_y) Then
                        pixel_y = 0
                    End If

                    px1 = pixel_x
                    py1 = pixel_y * -1
                End If

                ' Translation by the base point comes after scaling and rotation, so the rotation
                ' is always about the block origin.
                px1 = px1 + bsx
                py1 = py1 + bsy
                send_xyz_ix(px1, py1)

            Next
        End If
        ' A line stores its two endpoints in consecutive slots, and each endpoint is rotated on
        ' its own.
        If lpzz = 20 Then '' line from block
            px1 = lipod_xy_stak(0, lpij) * skx
            py1 = lipod_xy_stak(1, lpij) * sky
            px2 = lipod_xy_stak(0, lpij + 1) * skx
            py2 = lipod_xy_stak(1, lpij + 1) * sky

            If rotak <> 0 Then
                x1 = get_distance_Doublee(0, 0, px1, py1)
                If Double.IsNaN(x1) Then
                    x1 = 0
                End If
                y1 = get_bearingd(0, 0, px1, py1 * -1)
                If Double.IsNaN(y1) Then
                    y1 = 0
                End If
                y1 = y1 + rotak
                If y1 >= 360 Then
                    y1 = y1 - 360
                End If
                If y1 < 0 Then
                    y1 = y1 + 360
                End If
                get_xy_dub(y1, x1, x1, x1, x1)

                If Double.IsNaN(pixel_x) Then
                    pixel_x = 0
                End If
                If Double.IsNaN(pixel_y) Then
                    pixel_y = 0
                End If


                px1 = pixel_x
                py1 = pixel_y * -1

                x1 = get_distance_Doublee(0, 0, px2, py2)
                If Double.IsNaN(x1) Then
                    x1 = 0
                End If
                y1 = get_bearingd(0, 0, px2, py2 * -1)
                If Double.IsNaN(y1) Then
                    y1 = 0
                End If
                y1 = y1 + rotak
                If y1 >= 360 Then
                    y1 = y1 - 360
                End If
                If y1 < 0 Then
                    y1 = y1 + 360
                End If
                get_xy_dub(y1, x1, x1, x1, x1)

                If Double.IsNaN(pixel_x) Then
                    pixel_x = 0
                End If
                If Double.IsNaN(pixel_y) Then
                    pixel_y = 0
                End If

                px2 = pixel_x
                py2 = pixel_y * -1

            End If


            px1 = px1 + bsx
            py1 = py1 + bsy
            px2 = px2 + bsx
            py2 = py2 + bsy


            Call chk_dxf_array("lip", 1000, 1, False)
            lipoka(0, lipoo_total) = 20
            lipoka(1, lipoo_total) = get_a_laya_code(lipoka(1, icode_index), insert_layer)
            lipoka(2, lipoo_total) = -1

            lipodizz(lipoo_total) = lipodizz(icode_index)
            ' The first endpoint's slot index becomes the entity start; the second endpoint is
            ' appended directly after it.
            lipodixx(lipoo_total) = send_xyz_ix(px1, py1)
            send_xyz_ix(px2, py2)

            lipoo_total = lipoo_total + 1


        End If
        ' A solid uses three consecutive slots. The third point travels in pz1 and pz2 as its x
        ' and y, not as a z value.
        If lpzz = 33 Then '' solid from block
            px1 = lipod_xy_stak(0, lpij) * skx
            py1 = lipod_xy_stak(1, lpij) * sky
            px2 = lipod_xy_stak(0, lpij + 1) * skx
            py2 = lipod_xy_stak(1, lpij + 1) * sky

            pz1 = lipod_xy_stak(0, lpij + 2) * skx
            pz2 = lipod_xy_stak(1, lpij + 2) * sky
            If rotak <> 0 Then
                x1 = get_distance_Doublee(0, 0, px1, py1)
                If Double.IsNaN(x1) Then
                    x1 = 0
                End If
                y1 = get_bearingd(0, 0, px1, py1 * -1)
                If Double.IsNaN(y1) Then
                    y1 = 0
                End If
                y1 = y1 + rotak
                If y1 >= 360 Then
                    y1 = y1 - 360
                End If
                If y1 < 0 Then
                    y1 = y1 + 360
                End If
                get_xy_dub(y1, x1, x1, x1, x1)

                If Double.IsNaN(pixel_x) Then
                    pixel_x = 0
                End If
                If Double.IsNaN(pixel_y) Then
                    pixel_y = 0
                End If


                px1 = pixel_x
                py1 = pixel_y * -1

                x1 = get_distance_Doublee(0, 0, px2, py2)
                If Double.IsNaN(x1) Then
                    x1 = 0
                End If
                y1 = get_bearingd(0, 0, px2, py2 * -1)
                If Double.IsNaN(y1) Then
                    y1 = 0
                End If
                y1 = y1 + rotak
                If y1 >= 360 Then
                    y1 = y1 - 360
                End If
                If y1 < 0 Then
                    y1 = y1 + 360
                End If
                get_xy_dub(y1, x1, x1, x1, x1)

                If Double.IsNaN(pixel_x) Then
                    pixel_x = 0
                End If
                If Double.IsNaN(pixel_y) Then
                    pixel_y = 0
                End If

                px2 = pixel_x
                py2 = pixel_y * -1


                ' The third point goes through the same rotation as the first two, with pz1 as x
                ' and pz2 as y.
                x1 = get_distance_Doublee(0, 0, pz1, pz2)
                If Double.IsNaN(x1) Then
                    x1 = 0
                End If
                y1 = get_bearingd(0, 0, pz1, pz2 * -1)
                If Double.IsNaN(y1) Then
                    y1 = 0
                End If
                y1 = y1 + rotak
                If y1 >= 360 Then
                    y1 = y1 - 360
                End If
                If y1 < 0 Then
                    y1 = y1 + 360
                End If
                get_xy_dub(y1, x1, x1, x1, x1)

                If Double.IsNaN(pixel_x) Then
                    pixel_x = 0
                End If
                If Double.IsNaN(pixel_y) Then
                    pixel_y = 0
                End If

                pz1 = pixel_x
                pz2 = pixel_y * -1
            End If


            px1 = px1 + bsx
            py1 = py1 + bsy
            px2 = px2 + bsx
            py2 = py2 + bsy
            pz1 = pz1 + bsx
            pz2 = pz2 + bsy
            ' Every branch appends the same way: a chk_dxf_array call, then the type, the
            ' inherited layer, -1 in row 2 and the copied lipodizz value, and finally lipoo_total
            ' is advanced by one.
            Call chk_dxf_array("lip", 1000, 1, False)
            lipoka(0, lipoo_total) = 33
            lipoka(1, lipoo_total) = get_a_laya_code(lipoka(1, icode_index), insert_layer)
            lipoka(2, lipoo_total) = -1

            lipodizz(lipoo_total) = lipodizz(icode_index)
            lipodixx(lipoo_total) = send_xyz_ix(px1, py1)
            send_xyz_ix(px2, py2)
            send_xyz_ix(pz1, pz2)
            lipoo_total = lipoo_total + 1
        End If
        ' Type 30 uses a single point. A scaled position of exactly (0,0) sets the return flag.
        If lpzz = 30 Then
            px1 = lipod_xy_stak(0, lpij) * skx
            py1 = lipod_xy_stak(1, lpij) * sky
            If px1 = 0 And py1 = 0 Then
                lin_is_ze = True

            End If

            If rotak <> 0 Then
                x1 = get_distance_Doublee(0, 0, px1, py1)
                If Double.IsNaN(x1) Then
                    x1 = 0
                End If
                y1 = get_bearingd(0, 0, px1, py1 * -1)
                If Double.IsNaN(y1) Then
                    y1 = 0
                End If
                y1 = y1 + rotak
                If y1 >= 360 Then
                    y1 = y1 - 360
                End If
                If y1 < 0 Then
                    y1 = y1 + 360
                End If
                get_xy_dub(y1, x1, x1, x1, x1)

                If Double.IsNaN(pixel_x) Then
                    pixel_x = 0
                End If
                If Double.IsNaN(pixel_y) Then
                    pixel_y = 0
                End If


                px1 = pixel_x
                py1 = pixel_y * -1
            End If


            px1 = px1 + bsx
            py1 = py1 + bsy


            Call chk_dxf_array("lip", 1000, 1, False)
            lipoka(0, lipoo_total) = 30
            lipoka(1, lipoo_total) = get_a_laya_code(lipoka(1, icode_index), insert_layer)
            lipoka(2, lipoo_total) = -1

            lipodizz(lipoo_total) = lipodizz(icode_index)
            lipodixx(lipoo_total) = send_xyz_ix(px1, py1)

            lipoo_total = lipoo_total + 1
        End If
        ' Slot layout: lpij holds the radius in x, lpij+1 holds the start and end angles, and
        ' lpij+2 holds the center.
        If lpzz = 77 Then  ''just like 15 (arc) ' arc from block
            '' gets px1,py1 (center) , pz1 root center radius
            'center radius beginz_ rnd_angle finish_angle

            skx = Math.Round(skx, 3)
            ' The scales are rounded to 3 decimals before comparing them, so tiny differences
            ' still count as uniform scaling. A mismatch is counted, and no arc is appended.
            sky = Math.Round(sky, 3)
            If skx <> sky Then
                arc_explode_scale_mismatch_count = arc_explode_scale_mismatch_count + 1


            Else


                px1 = lipod_xy_stak(0, lpij + 2) * skx
                py1 = lipod_xy_stak(1, lpij + 2) * sky
                ' The radius uses the absolute scale, so a mirrored insert keeps a positive
                ' radius.
                pz1 = lipod_xy_stak(0, lpij) * Math.Abs(skx)
                py2 = lipod_xy_stak(0, lpij + 1)
                pz2 = lipod_xy_stak(1, lpij + 1)
                ' skx equals sky here, so a negative scale flips both axes, which is a half turn.
                ' Both angles move by 180. For example, 30 and 90 become 210 and 270.
                If skx < 0 Then py2 = (py2 + 180) Mod 360 : pz2 = (pz2 + 180) Mod 360
                If rotak <> 0 Then
                    x1 = get_distance_Doublee(0, 0, px1, py1)
                    If Double.IsNaN(x1) Then
                        x1 = 0
                    End If
                    y1 = get_bearingd(0, 0, px1, py1 * -1)
                    If Double.IsNaN(y1) Then
                        y1 = 0
                    End If
                    y1 = y1 + rotak
                    If y1 >= 360 Then
                        y1 = y1 - 360
                    End If
                    If y1 < 0 Then
                        y1 = y1 + 360
                    End If
                    get_xy_dub(y1, x1, x1, x1, x1)

                    If Double.IsNaN(pixel_x) Then
                        pixel_x = 0
                    End If
                    If Double.IsNaN(pixel_y) Then
                        pixel_y = 0
                    End If

                    px1 = pixel_x
                    py1 = pixel_y * -1

                    ' The arc angles are shifted by minus rotak, while point bearings above get
                    ' plus rotak, because the two are measured in different frames. Each angle is
                    ' then wrapped into 0 to 360.
                    py2 = py2 - rotak

                    If py2 >= 360 Then
                        py2 = py2 - 360
                    End If
                    If py2 < 0 Then
                        py2 = py2 + 360
                    End If

                    pz2 = pz2 - rotak
                    If pz2 >= 360 Then
                        pz2 = pz2 - 360
                    End If
                    If pz2 < 0 Then
                        pz2 = pz2 + 360
                    End If


                End If

                ' Only the center is translated; the radius and the angles do not depend on the
                ' insert position.
                px1 = px1 + bsx
                py1 = py1 + bsy
                Call chk_dxf_array("lip", 1000, 1, False)
                lipoka(0, lipoo_total) = 77
                lipoka(1, lipoo_total) = get_a_laya_code(lipoka(1, icode_index), insert_layer)
                lipoka(2, lipoo_total) = -1
                lipodizz(lipoo_total) = lipodizz(icode_index)

                lipodixx(lipoo_total) = send_xyz_ix(pz1, 0) 'radius  a.k.a. size goes in here
                send_xyz_ix(py2, pz2)  'start and end angle go here
                send_xyz_ix(px1, py1)  'x and y center go here
                lipoo_total = lipoo_total + 1
            End If
        End If
        ' This arc type keeps its center in lpij+1. The two values in lpij are both scaled by the
        ' absolute x scale and are not changed by rotation.
        If lpzz = 15 Then '' arc from block
            px1 = lipod_xy_stak(0, lpij + 1) * skx
            py1 = lipod_xy_stak(1, lpij + 1) * sky
            ' The zero test uses the scaled center before rotation and translation.
            If px1 = 0 And py1 = 0 Then
                lin_is_ze = True
            End If
            px2 = lipod_xy_stak(0, lpij) * Math.Abs(skx)
            py2 = lipod_xy_stak(1, lpij) * Math.Abs(skx)
            If px1 = 0 And py1 = 0 Then
                lin_is_ze = True
            End If
            If rotak <> 0 Then
                x1 = get_distance_Doublee(0, 0, px1, py1)
                If Double.IsNaN(x1) Then
                    x1 = 0
                End If
                y1 = get_bearingd(0, 0, px1, py1 * -1)
                If Double.IsNaN(y1) Then
                    y1 = 0
                End If
                y1 = y1 + rotak
                If y1 >= 360 Then
                    y1 = y1 - 360
                End If
                If y1 < 0 Then
                    y1 = y1 + 360
                End If
                get_xy_dub(y1, x1, x1, x1, x1)

                If Double.IsNaN(pixel_x) Then
                    pixel_x = 0
                End If
                If Double.IsNaN(pixel_y) Then
                    pixel_y = 0
                End If

                px1 = pixel_x
                py1 = pixel_y * -1

            End If
            px1 = px1 + bsx
            py1 = py1 + bsy
            Call chk_dxf_array("lip", 1000, 1, False)
            lipoka(0, lipoo_total) = 15
            lipoka(1, lipoo_total) = get_a_laya_code(lipoka(1, icode_index), insert_layer)
            lipoka(2, lipoo_total) = -1
            lipodizz(lipoo_total) = lipodizz(icode_index)

            ' The size pair becomes the entity start, and the center follows it.
            lipodixx(lipoo_total) = send_xyz_ix(px2, py2)
            send_xyz_ix(px1, py1)
            lipoo_total = lipoo_total + 1
        End If
        ' A point keeps its position in lpij+1; the x value of lpij is scaled by the absolute x
        ' scale.
        If lpzz = 10 Then '' point from block
            px1 = lipod_xy_stak(0, lpij + 1) * skx
            py1 = lipod_xy_stak(1, lpij + 1) * sky
            If px1 = 0 And py1 = 0 Then
                lin_is_ze = True

            End If
            px2 = lipod_xy_stak(0, lpij) * Math.Abs(skx)
            If rotak <> 0 Then
                x1 = get_distance_Doublee(0, 0, px1, py1)
                If Double.IsNaN(x1) Then
                    x1 = 0
                End If
                y1 = get_bearingd(0, 0, px1, py1 * -1)
                If Double.IsNaN(y1) Then
                    y1 = 0
                End If
                y1 = y1 + rotak
                If y1 >= 360 Then
                    y1 = y1 - 360
                End If
                If y1 < 0 Then
                    y1 = y1 + 360
                End If
                get_xy_dub(y1, x1, x1, x1, x1)

                If Double.IsNaN(pixel_x) Then
                    pixel_x = 0
                End If
                If Double.IsNaN(pixel_y) Then
                    pixel_y = 0
                End If

                px1 = pixel_x
                py1 = pixel_y * -1

            End If

            px1 = px1 + bsx
            py1 = py1 + bsy
            Call chk_dxf_array("lip", 1000, 1, False)
            lipoka(0, lipoo_total) = 10
            lipoka(1, lipoo_total) = get_a_laya_code(lipoka(1, icode_index), insert_layer)
            lipoka(2, lipoo_total) = -1
            lipodizz(lipoo_total) = lipodizz(icode_index)

            ' The scaled value from lpij is stored first with a y of 0, and the position follows
            ' it.
            lipodixx(lipoo_total) = send_xyz_ix(px2, 0) 'elev
            send_xyz_ix(px1, py1)
            lipoo_total = lipoo_total + 1
        End If
        ' Text keeps its insertion point in lpij+2. Slot lpij holds a value that is scaled by skx
        ' in x and an angle in y.
        If lpzz = 63 Then '' text from block
            px1 = lipod_xy_stak(0, lpij + 2) * skx
            py1 = lipod_xy_stak(1, lpij + 2) * sky
            If rotak <> 0 Then

                x1 = get_distance_Doublee(0, 0, px1, py1)
                If Double.IsNaN(x1) Then
                    x1 = 0
                End If
                y1 = get_bearingd(0, 0, px1, py1 * -1)
                If Double.IsNaN(y1) Then
                    y1 = 0
                End If
                y1 = y1 + rotak
                If y1 >= 360 Then
                    y1 = y1 - 360
                End If
                If y1 < 0 Then
                    y1 = y1 + 360
                End If
                get_xy_dub(y1, x1, x1, x1, x1)

                If Double.IsNaN(pixel_x) Then
                    pixel_x = 0
                End If
                If Double.IsNaN(pixel_y) Then
                    pixel_y = 0
                End If


                px1 = pixel_x
                py1 = pixel_y * -1
            End If


            px1 = px1 + bsx
            py1 = py1 + bsy
            Call chk_dxf_array("lip", 1000, 1, False)
            lipoka(0, lipoo_total) = 63
            lipoka(1, lipoo_total) = get_a_laya_code(lipoka(1, icode_index), insert_layer)
            lipoka(2, lipoo_total) = -1
            lipodizz(lipoo_total) = lipodizz(icode_index)
            ' The text angle is reduced by rotak, as the arc angles are, but it is not wrapped
            ' into 0 to 360.
            x1 = lipod_xy_stak(1, lpij + 0) + (rotak * -1)
            y1 = lipod_xy_stak(0, lpij + 0) * skx

            ' The first appended pair puts the scaled value first and the adjusted angle second,
            ' the reverse of the order in which they were read.
            lipodixx(lipoo_total) = send_xyz_ix(y1, x1)
            ' The x value of lpij+1 is copied unscaled with a y of 0; the insertion point follows
            ' it.
            send_xyz_ix(lipod_xy_stak(0, lpij + 1), 0)
            send_xyz_ix(px1, py1)
            lipoo_total = lipoo_total + 1
        End If
        ' Only types 30, 15 and 10 can set this flag; every other type returns False.
        Return lin_is_ze
    End Function



End Class
