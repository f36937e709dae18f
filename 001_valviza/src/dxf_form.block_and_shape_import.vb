Imports System.IO
Imports System.Math
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports Microsoft.Win32

Partial Friend Class dxf_form
    Inherits System.Windows.Forms.Form

    Private Sub convert_dxf_end()

    End Sub

    Public Function process_explode_iten(icode_index As Integer, skx As Double, sky As Double, skz As Double, rotak As Double, bsx As Double, bsy As Double, bsz As Double, insert_layer As Short) As Boolean

        'scale,rotation,base offset x,y,z is maybe ratio, not absolute
        Dim ezord As Short = lipoka(0, icode_index)
        ' djar is where this element's coordinates start in lipod_xy_stak. Row 0 holds x and row 1
        ' holds y.
        Dim djar As Integer = lipodixx(icode_index)
        process_explode_iten = False

        If ezord = 29 Then
            ' This call comes before every write at lipoo_total. lipoo_total is raised only after
            ' the record is complete.
            chk_dxf_array("lip", 1000, 1, False)
            lipoka(0, lipoo_total) = 29
            lipoka(1, lipoo_total) = get_a_laya_code(lipoka(1, icode_index), insert_layer)
            lipoka(2, lipoo_total) = -1
            ' The first stack entry of this record holds the vertex count in row 0. The header is
            ' copied as is, and the vertices at djar+1 onward are appended after it. With a count
            ' of 0, only the header is written.
            lipodixx(lipoo_total) = send_xyz_ix(lipod_xy_stak(0, djar), lipod_xy_stak(1, djar))
            lipodizz(lipoo_total) = lipodizz(icode_index)
            lipoo_total += 1
            Dim dar As Integer
            For dar = 0 To lipod_xy_stak(0, djar) - 1
                px1 = lipod_xy_stak(0, djar + dar + 1) * skx
                py1 = lipod_xy_stak(1, djar + dar + 1) * sky
                ' Rotation goes through polar form: distance and bearing from the origin, add
                ' rotak, then back to x,y. The y sign is flipped going into get_bearingd and
                ' flipped back from pixel_y. The two flips must stay paired, or rotated copies
                ' come out mirrored.
                If rotak <> 0 Then  'only rotation now, no scale at present
                    x1 = get_distance_Doublee(0, 0, px1, py1)
                    ' A point at the origin can give NaN here. Falling back to 0 keeps that point
                    ' at the origin after rotation.
                    If Double.IsNaN(x1) Then x1 = 0
                    y1 = get_bearingd(0, 0, px1, py1 * -1)
                    If Double.IsNaN(y1) Then y1 = 0
                    y1 += rotak
                    ' The wrap runs only once, so it assumes a bearing in 0..360 and rotak within
                    ' ±360. Example: bearing 350 plus rotak 30 gives 380, which becomes 20.
                    If y1 >= 360 Then y1 -= 360
                    If y1 < 0 Then y1 += 360
                    ' The same value is passed in all four distance slots. The result is read from
                    ' pixel_x and pixel_y straight after the call, so nothing may run between the
                    ' call and those reads.
                    get_xy_dub(y1, x1, x1, x1, x1)
                    If Double.IsNaN(pixel_x) Then pixel_x = 0
                    If Double.IsNaN(pixel_y) Then pixel_y = 0
                    px1 = pixel_x
                    py1 = pixel_y * -1
                End If
                ' The offset is added after rotation, so each element turns about the block origin
                ' and not about its placed position.
                px1 = px1 + bsx
                py1 = py1 + bsy
                send_xyz_ix(px1, py1)
            Next
        End If

        If ezord = 20 Then ' found a single line record
            px1 = lipod_xy_stak(0, djar) * skx  'original x axis location increased by scale factor and then rotated about orign if necc
            py1 = lipod_xy_stak(1, djar) * sky  'original y axis location to increased by scale factor and then rotated about orign if necc
            px2 = lipod_xy_stak(0, djar + 1) * skx 'second pair of xy coords same treatment
            py2 = lipod_xy_stak(1, djar + 1) * sky
            If rotak <> 0 Then
                x1 = get_distance_Doublee(0, 0, px1, py1)
                If Double.IsNaN(x1) Then x1 = 0
                y1 = get_bearingd(0, 0, px1, py1 * -1)
                If Double.IsNaN(y1) Then y1 = 0
                y1 += rotak
                If y1 >= 360 Then y1 -= 360
                If y1 < 0 Then y1 += 360
                get_xy_dub(y1, x1, x1, x1, x1)
                If Double.IsNaN(pixel_x) Then pixel_x = 0
                If Double.IsNaN(pixel_y) Then pixel_y = 0
                px1 = pixel_x
                py1 = pixel_y * -1
                x1 = get_distance_Doublee(0, 0, px2, py2)
                If Double.IsNaN(x1) Then x1 = 0
                y1 = get_bearingd(0, 0, px2, py2 * -1)
                If Double.IsNaN(y1) Then y1 = 0
                y1 += rotak
                If y1 >= 360 Then y1 -= 360
                If y1 < 0 Then y1 += 360
                get_xy_dub(y1, x1, x1, x1, x1)
                If Double.IsNaN(pixel_x) Then pixel_x = 0
                If Double.IsNaN(pixel_y) Then pixel_y = 0
                px2 = pixel_x
                py2 = pixel_y * -1
            End If
            px1 += bsx
            py1 += bsy
            px2 += bsx
            py2 += bsy
            'changed to an indexed color fromn a pass back color
            chk_dxf_array("lip", 1000, 1, False)
            lipoka(0, lipoo_total) = 20
            lipoka(1, lipoo_total) = get_a_laya_code(lipoka(1, icode_index), insert_layer)
            lipoka(2, lipoo_total) = -1
            lipodizz(lipoo_total) = lipodizz(icode_index)
            ' lipodixx keeps the index of the first pair, and the second pair must be sent
            ' immediately after it.
            lipodixx(lipoo_total) = send_xyz_ix(px1, py1)
            send_xyz_ix(px2, py2)
            lipoo_total += 1
        End If

        ' Three coordinate pairs are used. The third is carried in pz1 and pz2 as its x and y.
        If ezord = 33 Then ' found a single line record
            px1 = lipod_xy_stak(0, djar) * skx  'original x axis location increased by scale factor and then rotated about orign if necc
            py1 = lipod_xy_stak(1, djar) * sky  'original y axis location to increased by scale factor and then rotated about orign if necc
            px2 = lipod_xy_stak(0, djar + 1) * skx 'second pair of xy coords same treatment
            py2 = lipod_xy_stak(1, djar + 1) * sky
            pz1 = lipod_xy_stak(0, djar + 2) * skx  'original x axis location increased by scale factor and then rotated about orign if necc
            pz2 = lipod_xy_stak(1, djar + 2) * sky  'original y axis location to increased by scale factor and then rotated about orign if necc
            If rotak <> 0 Then
                x1 = get_distance_Doublee(0, 0, px1, py1)
                If Double.IsNaN(x1) Then x1 = 0
                y1 = get_bearingd(0, 0, px1, py1 * -1)
                If Double.IsNaN(y1) Then y1 = 0
                y1 += rotak
                If y1 >= 360 Then y1 -= 360
                If y1 < 0 Then y1 += 360
                get_xy_dub(y1, x1, x1, x1, x1)
                If Double.IsNaN(pixel_x) Then pixel_x = 0
                If Double.IsNaN(pixel_y) Then pixel_y = 0
                px1 = pixel_x
                py1 = pixel_y * -1
                x1 = get_distance_Doublee(0, 0, px2, py2)
                If Double.IsNaN(x1) Then x1 = 0
                y1 = get_bearingd(0, 0, px2, py2 * -1)
                If Double.IsNaN(y1) Then y1 = 0
                y1 += rotak
                If y1 >= 360 Then y1 -= 360
                If y1 < 0 Then y1 += 360
                get_xy_dub(y1, x1, x1, x1, x1)
                If Double.IsNaN(pixel_x) Then pixel_x = 0
                If Double.IsNaN(pixel_y) Then pixel_y = 0
                px2 = pixel_x
                py2 = pixel_y * -1

                x1 = get_distance_Doublee(0, 0, pz1, pz2)
                If Double.IsNaN(x1) Then x1 = 0
                y1 = get_bearingd(0, 0, pz1, pz2 * -1)
                If Double.IsNaN(y1) Then y1 = 0
                y1 += rotak
                If y1 >= 360 Then y1 -= 360
                If y1 < 0 Then y1 += 360
                get_xy_dub(y1, x1, x1, x1, x1)
                If Double.IsNaN(pixel_x) Then pixel_x = 0
                If Double.IsNaN(pixel_y) Then pixel_y = 0
                pz1 = pixel_x
                pz2 = pixel_y * -1
            End If
            px1 += bsx
            py1 += bsy
            px2 += bsx
            py2 += bsy
            pz1 += bsx
            pz2 += bsy
            'changed to an indexed color fromn a pass back color
            chk_dxf_array("lip", 1000, 1, False)
            lipoka(0, lipoo_total) = 33
            lipoka(1, lipoo_total) = get_a_laya_code(lipoka(1, icode_index), insert_layer)
            lipoka(2, lipoo_total) = -1
            lipodizz(lipoo_total) = lipodizz(icode_index)
            lipodixx(lipoo_total) = send_xyz_ix(px1, py1)
            send_xyz_ix(px2, py2)
            send_xyz_ix(pz1, pz2)
            lipoo_total += 1
        End If

        If ezord = 30 Then
            px1 = lipod_xy_stak(0, djar) * skx  'original x axis location increased by scale factor and then rotated about orign if necc
            py1 = lipod_xy_stak(1, djar) * sky  'original y axis location to increased by scale factor and then rotated about orign if necc
            ' True marks a copy whose scaled point lies at the origin. It is tested before
            ' rotation and offset are applied.
            If px1 = 0 And py1 = 0 Then process_explode_iten = True
            If rotak <> 0 Then
                x1 = get_distance_Doublee(0, 0, px1, py1)
                If Double.IsNaN(x1) Then x1 = 0
                y1 = get_bearingd(0, 0, px1, py1 * -1)
                If Double.IsNaN(y1) Then y1 = 0
                y1 += rotak
                If y1 >= 360 Then y1 -= 360
                If y1 < 0 Then y1 += 360
                get_xy_dub(y1, x1, x1, x1, x1)
                If Double.IsNaN(pixel_x) Then pixel_x = 0
                If Double.IsNaN(pixel_y) Then pixel_y = 0
                px1 = pixel_x
                py1 = pixel_y * -1
            End If
            px1 += bsx
            py1 += bsy
            'changed to an indexed color fromn a pass back color
            chk_dxf_array("lip", 1000, 1, False)
            lipoka(0, lipoo_total) = 30
            lipoka(1, lipoo_total) = get_a_laya_code(lipoka(1, icode_index), insert_layer)
            lipoka(2, lipoo_total) = -1
            lipodizz(lipoo_total) = lipodizz(icode_index)
            lipodixx(lipoo_total) = send_xyz_ix(px1, py1)
            lipoo_total += 1
        End If

        'arc record
        If ezord = 77 Then
            ' An arc only stays circular under equal x and y scale. Scales are compared to 3
            ' decimals, so 1.0004 and 0.9996 both count as 1. On a mismatch nothing is written and
            ' only the counter rises.
            skx = Round(skx, 3)
            sky = Round(sky, 3)
            If skx <> sky Then
                arc_explode_scale_mismatch_count += 1
            Else
                px1 = lipod_xy_stak(0, djar + 2) * skx 'get centre xy
                py1 = lipod_xy_stak(1, djar + 2) * sky
                pz1 = lipod_xy_stak(0, djar) * Abs(skx)          'radius
                py2 = lipod_xy_stak(0, djar + 1) 'start and end angles, do not scale obviously
                pz2 = lipod_xy_stak(1, djar + 1)
                If skx < 0 Then py2 = (py2 + 180) Mod 360 : pz2 = (pz2 + 180) Mod 360
                If rotak <> 0 Then
                    x1 = get_distance_Doublee(0, 0, px1, py1)
                    If Double.IsNaN(x1) Then x1 = 0
                    y1 = get_bearingd(0, 0, px1, py1 * -1)
                    If Double.IsNaN(y1) Then y1 = 0
                    y1 += rotak
                    If y1 >= 360 Then y1 -= 360
                    If y1 < 0 Then y1 += 360
                    get_xy_dub(y1, x1, x1, x1, x1)
                    If Double.IsNaN(pixel_x) Then pixel_x = 0
                    If Double.IsNaN(pixel_y) Then pixel_y = 0
                    px1 = pixel_x
                    py1 = pixel_y * -1
                    ' Arc angles move by minus rotak, the opposite sign to the bearing change on
                    ' the centre. Keep the two signs opposite.
                    py2 -= rotak
                    If py2 >= 360 Then py2 -= 360
                    If py2 < 0 Then py2 += 360
                    pz2 -= rotak
                    If pz2 >= 360 Then pz2 -= 360
                    If pz2 < 0 Then pz2 += 360
                End If
                px1 += bsx
                py1 += bsy
                chk_dxf_array("lip", 1000, 1, False)
                lipoka(0, lipoo_total) = 77
                lipoka(1, lipoo_total) = get_a_laya_code(lipoka(1, icode_index), insert_layer)
                lipoka(2, lipoo_total) = -1
                lipodizz(lipoo_total) = lipodizz(icode_index)
                ' Arc layout on the stack, in order: radius with 0, then start and end angles,
                ' then the centre. Readers depend on this order.
                lipodixx(lipoo_total) = send_xyz_ix(pz1, 0)
                send_xyz_ix(py2, pz2)
                send_xyz_ix(px1, py1)
                lipoo_total += 1 'changed as there is a specific arc record
            End If
        End If
        'ellipse_collinear
        If ezord = 15 Then
            px1 = lipod_xy_stak(0, djar + 1) * skx  'original x axis location increased by scale factor and then rotated about orign if necc
            py1 = lipod_xy_stak(1, djar + 1) * sky  'original y axis location to increased by scale factor and then rotated about orign if necc
            If px1 = 0 And py1 = 0 Then process_explode_iten = True
            ' This pair is scaled by Abs(skx) on both axes and is never rotated or offset. Only
            ' the second pair, written after it, is moved.
            px2 = lipod_xy_stak(0, djar) * Abs(skx) 'second pair of xy coords same treatment
            py2 = lipod_xy_stak(1, djar) * Abs(skx)
            If px1 = 0 And py1 = 0 Then process_explode_iten = True
            If rotak <> 0 Then
                x1 = get_distance_Doublee(0, 0, px1, py1)
                If Double.IsNaN(x1) Then x1 = 0
                y1 = get_bearingd(0, 0, px1, py1 * -1)
                If Double.IsNaN(y1) Then y1 = 0
                y1 += rotak
                If y1 >= 360 Then y1 -= 360
                If y1 < 0 Then y1 += 360
                get_xy_dub(y1, x1, x1, x1, x1)
                If Double.IsNaN(pixel_x) Then pixel_x = 0
                If Double.IsNaN(pixel_y) Then pixel_y = 0
                px1 = pixel_x
                py1 = pixel_y * -1
            End If
            px1 += bsx
            py1 += bsy
            'apply it to other coordinate pair, but using absolete offsets, not changed second time
            chk_dxf_array("lip", 1000, 1, False)
            lipoka(0, lipoo_total) = 15
            lipoka(1, lipoo_total) = get_a_laya_code(lipoka(1, icode_index), insert_layer)
            lipoka(2, lipoo_total) = -1
            lipodizz(lipoo_total) = lipodizz(icode_index)
            lipodixx(lipoo_total) = send_xyz_ix(px2, py2)
            send_xyz_ix(px1, py1)
            lipoo_total += 1
        End If
        ' circle
        If ezord = 10 Then
            px1 = lipod_xy_stak(0, djar + 1) * skx  'original x axis location increased by scale factor and then rotated about orign if necc
            py1 = lipod_xy_stak(1, djar + 1) * sky  'original y axis location to increased by scale factor and then rotated about orign if necc
            If px1 = 0 And py1 = 0 Then process_explode_iten = True
            ' Abs keeps the radius non-negative under a mirrored (negative) x scale.
            px2 = lipod_xy_stak(0, djar) * Abs(skx) 'second pair of xy coords same treatment
            If rotak <> 0 Then
                x1 = get_distance_Doublee(0, 0, px1, py1)
                If Double.IsNaN(x1) Then x1 = 0
                y1 = get_bearingd(0, 0, px1, py1 * -1)
                If Double.IsNaN(y1) Then y1 = 0
                y1 += rotak
                If y1 >= 360 Then y1 -= 360
                If y1 < 0 Then y1 += 360
                get_xy_dub(y1, x1, x1, x1, x1)
                If Double.IsNaN(pixel_x) Then pixel_x = 0
                If Double.IsNaN(pixel_y) Then pixel_y = 0
                px1 = pixel_x
                py1 = pixel_y * -1
            End If
            px1 += bsx
            py1 += bsy
            'apply it to other coordinate pair, but using absolete offsets, not changed second time
            chk_dxf_array("lip", 1000, 1, False)
            lipoka(0, lipoo_total) = 10
            lipoka(1, lipoo_total) = get_a_laya_code(lipoka(1, icode_index), insert_layer)
            lipoka(2, lipoo_total) = -1
            lipodizz(lipoo_total) = lipodizz(icode_index)
            lipodixx(lipoo_total) = send_xyz_ix(px2, 0)
            send_xyz_ix(px1, py1)
            lipoo_total += 1
        End If
        'text
        If ezord = 63 Then
            Dim kleetr As Boolean = True
            px1 = lipod_xy_stak(0, djar + 2) * skx 'get left insert point
            py1 = lipod_xy_stak(1, djar + 2) * sky
            If rotak <> 0 Then
                x1 = get_distance_Doublee(0, 0, px1, py1)
                If Double.IsNaN(x1) Then x1 = 0
                y1 = get_bearingd(0, 0, px1, py1 * -1)
                If Double.IsNaN(y1) Then y1 = 0
                y1 += rotak
                If y1 >= 360 Then y1 -= 360
                If y1 < 0 Then y1 += 360
                get_xy_dub(y1, x1, x1, x1, x1)
                If Double.IsNaN(pixel_x) Then pixel_x = 0
                If Double.IsNaN(pixel_y) Then pixel_y = 0
                px1 = pixel_x
                py1 = pixel_y * -1
            End If
            px1 += bsx
            py1 += bsy
            chk_dxf_array("lip", 1000, 1, False)
            lipoka(0, lipoo_total) = 63
            lipoka(1, lipoo_total) = get_a_laya_code(lipoka(1, icode_index), insert_layer)
            lipoka(2, lipoo_total) = -1
            lipodizz(lipoo_total) = lipodizz(icode_index)
            ' The first text entry stores its x scaled by skx, and its y shifted by minus rotak
            ' without being wrapped into 0..360. The second entry is copied unscaled, and the
            ' insert point comes last.
            x1 = lipod_xy_stak(1, djar + 0) + (rotak * -1)
            y1 = lipod_xy_stak(0, djar + 0) * skx
            lipodixx(lipoo_total) = send_xyz_ix(y1, x1)
            send_xyz_ix(lipod_xy_stak(0, djar + 1), 0)
            send_xyz_ix(px1, py1)
            lipoo_total += 1
        End If

    End Function

    '###############################################################################################################################################
    '********************************************** found a model shape in header block ********************************************************
    '###############################################################################################################################################
    Private Function convert_shpp(mag As Byte, cux As String, targy As Short) As Short

        '0 = systematic shape file collection
        '1 = first fragment shape file converison
        '2 = second fragment shape file conversion and pick up the text and ALSO indexed color(if available) and the collected color data
        '4 = symbol shape file from the symbol footer in a bundle

        On Error GoTo bye2

        ' Reads the shapefile in two passes: the first counts output entities, the second
        ' converts. Returns 0 on success, -1 on a read or runtime failure, -9 for an unsupported
        ' shape type, and -15 for an oversized file in mode 1.
        removed_small_length_lines = 0 'used in readword to warn if one or more small lines were removed

        ' Only a fresh start (mode 0) clears the layer and label stores, so later modes add to
        ' earlier results.
        If mag = 0 Then 'only reset the layer and label files for this when starting a file, not for a secondary run of the file
            reset_dxf_countz() : ReDim lipod_texti(lipoo_text_total) : chk_array("lipodk", 0, -1, True)
        End If
        ' The extract window is taken from the scale bounds only when boun_box is set. Otherwise
        ' extract_it stays False.
        extract_it = False : If boun_box = True Then extract_it = True : extract_x1 = scale_x1 : extract_x2 = scale_x2 : extract_y1 = scale_y1 : extract_y2 = scale_y2
        tp = "" : doing_shp_reduce = False : shp_output_entity_countt = 0

        br = New BinaryReader(File.Open(cux, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
        If read_shp_header() = False Then br.Close() : Return -1

        ' Accepted shape types are point, polyline, polygon and multipoint, plus their Z and M
        ' forms. Every other type is rejected before any record is read.
        If shp_file_type = 8 Or shp_file_type = 5 Or shp_file_type = 1 Or shp_file_type = 3 Or shp_file_type = 15 Or shp_file_type = 13 Or shp_file_type = 11 Or shp_file_type = 21 Or shp_file_type = 23 Or shp_file_type = 25 Then
            'supported polyline / polygon or point record
        Else
            do_message("Unsupported entity type encountered(" & shp_file_type & ")" & nl) : br.Close() : Return -9
        End If

        Do 'find the first record
            ' PeekChar below zero marks the end of the stream.
            If br.PeekChar() < 0 Then Exit Do
            ' The first pass is run with False and only to learn shp_output_entity_countt before
            ' the real pass.
            If read_shp_recordd(False, targy) = False Then br.Close() : Return -1
        Loop
        br.Close()
        ' Above 400000 entities, mode 1 gives up. Other modes output a reduced share.
        If shp_output_entity_countt > 400000 Then
            If mag = 1 Then Return -15 'clean up any files made
            ' Keeps the full count for reporting, because shp_output_entity_countt is zeroed
            ' below.
            conversion_overflow = shp_output_entity_countt
            ' The Double quotient is rounded to an Integer with banker's rounding. Example:
            ' 1000000 / 400000 = 2.5 gives 2, while 1100000 gives 3.
            doing_shp_reduce = True : doing_shp_reduce_count_reset = shp_output_entity_countt / 400000 : doing_shp_reduce_countt = 0
        End If

        shp_output_entity_countt = 0
        ' The first reader is closed, so the file is reopened. The header must be read again to
        ' reach the first record.
        br = New BinaryReader(File.Open(cux, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
        If read_shp_header() = False Then br.Close() : Return -1
        Do
            If br.PeekChar() < 0 Then Exit Do
            If read_shp_recordd(True, targy) = False Then br.Close() : Return -1
        Loop
        br.Close()

        Return 0
bye2:
        br.Close()
        Return -1

    End Function


    Private Function get_a_laya_code(layj As Short, inslaya As Short) As Short

        ' Elements on layer "0" take the insert's layer. All other elements keep their own.
        If nlayers(layj) = "0" Then layj = inslaya
        Return layj

    End Function

End Class
