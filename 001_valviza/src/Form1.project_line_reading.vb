' Parses one line of a saved project file and routes its contents into the form's shared arrays
' and settings. The first character of the line picks the handler, and the rest of the line is the
' value. Record lines are split on "~" into sub-fields tagged by their own first letter. Each
' record is kept only once all of its required sub-fields are present. Settings, bitmaps, notes,
' photos and annotations are read only when merge_database is False, while geometry, "%" records
' and "#" data lines are read in both modes, so a merge adds records without touching the current
' settings. Option Strict Off lets the text values be assigned straight to fields of other types.
Option Strict Off
Option Explicit On
Imports System.Xml.Serialization
Imports Microsoft.Win32
Imports System.Drawing.Text

Partial Friend Class Form1
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles a single line, ipt, and is meant to be called once per line in file order, because
    ''' the bitmap lines depend on earlier lines. The ignore_map_load flag only affects the "x"
    ''' units lines.
    ''' </summary>
    Private Sub scan_datebase_for_entry(ByVal merge_database As Boolean, ByVal ignore_map_load As Boolean, ByVal ipt As String)

        Dim i, ii As Integer
        ' Bit mask of the required sub-field tags seen in the current record. It is reset before
        ' each record and compared with the full mask before the record's counter moves on.
        Dim statter As Short

        ' Empty lines do nothing.
        If Len(ipt) > 0 Then

            If merge_database = False Then
                ' Every line starting with "?" ends the sub here, so it never reaches the handlers
                ' below. Only "?A" lines longer than two characters store anything.
                If Mid(ipt, 1, 1) = "?" Then
                    'EXPERIMENTAL !! DO NOT FINISH THIS EXPERIMENT !!!!
                    '--------------------------------------------------
                    If Len(ipt) > 2 Then
                        If Mid(ipt, 1, 2) = "?A" Then
                            ' Drops the "?A" prefix and trims. For example, "?A name-value"
                            ' becomes "name-value".
                            ipt = Trim(Mid(ipt, 3, Len(ipt) - 2))
                            If ipt <> "" Then
                                If Len(ipt) > 2 Then
                                    ' Splits at the first "-". For "name-value" the dash is at
                                    ' position 5, giving the name "name" and the data "value".
                                    ' With no dash, nothing is stored.
                                    For ii = 1 To Len(ipt)
                                        If Mid(ipt, ii, 1) = "-" Then
                                            Call chk_array("unpack", 5, 1, False)
                                            unpack_data_name(unpack_data_count) = Mid(ipt, 1, ii - 1)
                                            unpack_data_data(unpack_data_count) = Mid(ipt, ii + 1)
                                            unpack_data_count += 1
                                            Exit For
                                        End If
                                    Next ii
                                End If
                            End If
                        End If
                    End If
                    Exit Sub
                End If
                ' Single-character setting tags. Each one copies the rest of the line into its
                ' setting, and a later line with the same tag overwrites the earlier one.
                If merge_database = False Then
                    If Mid(ipt, 1, 1) = "2" Then current_index = Mid(ipt, 2)
                    If Mid(ipt, 1, 1) = "3" Then temp_dbase_map_path = Mid(ipt, 2)

                    If Mid(ipt, 1, 1) = "4" Then mapsett_rot_angla = Mid(ipt, 2)
                    If Mid(ipt, 1, 1) = "5" Then mapsett_rot_flagg = Mid(ipt, 2)
                    If Mid(ipt, 1, 1) = "a" Then map_units_factor = Mid(ipt, 2)

                    If Mid(ipt, 1, 1) = "J" Then
                        If Len(ipt) > 2 Then
                            ' have_view_varz counts each Jx, Jy or Jz line read, so repeated lines
                            ' are counted again.
                            If Mid(ipt, 2, 1) = "x" Then pview_x = Mid(ipt, 3) : have_view_varz += 1
                            If Mid(ipt, 2, 1) = "y" Then pview_y = Mid(ipt, 3) : have_view_varz += 1
                            If Mid(ipt, 2, 1) = "z" Then pzoom_ratee = Mid(ipt, 3) : have_view_varz += 1
                        End If
                    End If

                    If Mid(ipt, 1, 1) = "!" Then
                        ' Needs at least one character after the tag letter, so a bare "!1" line
                        ' is ignored. A line such as "!1x" is needed to start a bitmap entry.
                        If Len(ipt) > 2 Then
                            tp = Mid(ipt, 2, 1)
                            If tp = "1" Then
                                ' "!1" opens a new bitmap entry. Every other "!" tag writes into
                                ' the most recently opened entry (index load_map_bitmap_total -
                                ' 1), so "!1" has to come before that entry's property lines.
                                Call chk_array("load_bitmap", 1, 1, False)
                                clear_bitmap_load_varss(load_map_bitmap_total)
                                load_map_bitmap_total += 1
                            End If
                            If tp = "6" Then load_map_bitmap_path(load_map_bitmap_total - 1) = Mid(ipt, 3)
                            If tp = "7" Then load_map_bitmap_x(load_map_bitmap_total - 1) = Mid(ipt, 3)
                            If tp = "8" Then load_map_bitmap_y(load_map_bitmap_total - 1) = Mid(ipt, 3)
                            If tp = "2" Then load_map_bitmap_w(load_map_bitmap_total - 1) = Mid(ipt, 3)
                            If tp = "3" Then load_map_bitmap_h(load_map_bitmap_total - 1) = Mid(ipt, 3)
                            If tp = "w" Then load_map_bitmap_gammy(load_map_bitmap_total - 1) = Mid(ipt, 3)
                            If tp = "0" Then load_map_bitmap_rotatar(load_map_bitmap_total - 1) = Mid(ipt, 3)
                            If tp = "z" Then load_map_bitmap_rot_x(load_map_bitmap_total - 1) = Mid(ipt, 3)
                            If tp = "y" Then load_map_bitmap_rot_y(load_map_bitmap_total - 1) = Mid(ipt, 3)
                            ' The single-line If has an empty Then branch. The units factor is
                            ' taken from the line unless ignore_map_load and map_dxf_statass are
                            ' both True.
                            If tp = "x" Then If ignore_map_load = True And map_dxf_statass = True Then Else map_units_factor = Mid(ipt, 3)
                            If tp = "u" Then load_map_bitmap_scale_x(load_map_bitmap_total - 1) = Mid(ipt, 3)
                            If tp = "v" Then load_map_bitmap_scale_y(load_map_bitmap_total - 1) = Mid(ipt, 3)
                        End If
                    Else
                        ' Lines without "!" use single-character tags that all write to bitmap
                        ' slot 0. A "1" line whose value is "TRUE" (any case, trimmed) resets the
                        ' bitmap list to exactly one entry.
                        If Mid(ipt, 1, 1) = "1" Then If Trim(Mid(ipt, 2).ToUpper) = "TRUE" Then Call chk_array("load_bitmap", 1, -1, True) : Call clear_bitmap_load_varss(0) : load_map_bitmap_total = 1
                        If Mid(ipt, 1, 1) = "6" Then load_map_bitmap_path(0) = Mid(ipt, 2)
                        If Mid(ipt, 1, 1) = "7" Then load_map_bitmap_x(0) = Mid(ipt, 2)
                        If Mid(ipt, 1, 1) = "8" Then load_map_bitmap_y(0) = Mid(ipt, 2)
                        ' "9" sets both scales to the same value. For example, "92" sets the x and
                        ' y scale to 2. Later "u" or "v" lines can still change one axis on its
                        ' own.
                        If Mid(ipt, 1, 1) = "9" Then load_map_bitmap_scale_x(0) = Mid(ipt, 2) : load_map_bitmap_scale_y(0) = load_map_bitmap_scale_x(0)
                        If Mid(ipt, 1, 1) = "0" Then load_map_bitmap_rotatar(0) = Mid(ipt, 2)
                        If Mid(ipt, 1, 1) = "z" Then load_map_bitmap_rot_x(0) = Mid(ipt, 2)
                        If Mid(ipt, 1, 1) = "y" Then load_map_bitmap_rot_y(0) = Mid(ipt, 2)
                        ' Same rule as the "!x" line: the units factor is skipped only when
                        ' ignore_map_load and map_dxf_statass are both True.
                        If Mid(ipt, 1, 1) = "x" Then If ignore_map_load = True And map_dxf_statass = True Then Else map_units_factor = Mid(ipt, 2)
                        If Mid(ipt, 1, 1) = "u" Then load_map_bitmap_scale_x(0) = Mid(ipt, 2)
                        If Mid(ipt, 1, 1) = "v" Then load_map_bitmap_scale_y(0) = Mid(ipt, 2)
                    End If

                    If Mid(ipt, 1, 1) = "r" Then notes_user_dispp = Mid(ipt, 2)
                    If Mid(ipt, 1, 1) = "s" Then notes_user_notes = Mid(ipt, 2)
                    If Mid(ipt, 1, 1) = "q" Then photo_Mainpath = Mid(ipt, 2)

                    ' Photo record. Sub-fields a, b and c are required; g (tag) and i
                    ' (description) are optional.
                    If Mid(ipt, 1, 1) = "t" Then
                        statter = 0
                        Call chk_array("photo", 5, 1, False)
                        ' Splits the rest of the line on "~". The pieces are read back from
                        ' unpack_listval and unpack_listval_countt, which this routine shares with
                        ' the other record handlers.
                        Call unpack_list_stringss(Mid(ipt, 2), "~")
                        If unpack_listval_countt <> 0 Then
                            For i = 0 To unpack_listval_countt - 1
                                If unpack_listval(i) <> "" Then
                                    If Mid(unpack_listval(i), 1, 1) = "a" Then photo_pathh(photo_countt) = Mid(unpack_listval(i), 2) : statter = statter Or 1
                                    If Mid(unpack_listval(i), 1, 1) = "b" Then photo_id(photo_countt) = Val(Mid(unpack_listval(i), 2)) : statter = statter Or 2
                                    If Mid(unpack_listval(i), 1, 1) = "c" Then photo_Thpath(photo_countt) = Mid(unpack_listval(i), 2) : statter = statter Or 4
                                    If Mid(unpack_listval(i), 1, 1) = "g" Then photo_tag(photo_countt) = Mid(unpack_listval(i), 2)
                                    If Mid(unpack_listval(i), 1, 1) = "i" Then photo_desc(photo_countt) = Mid(unpack_listval(i), 2)
                                End If
                            Next i
                        End If
                        ' 1 Or 2 Or 4 is 7. For "tpic.jpg~b3~cthumb.jpg" all three bits are set
                        ' and the photo is kept. If b is missing the mask is 5, the count stays
                        ' the same, and the next photo line writes over this slot.
                        If statter = (1 Or 2 Or 4) Then photo_countt += 1
                    End If

                    ' Photo holder record. Sub-fields a, d, e and f are all required.
                    If Mid(ipt, 1, 1) = "w" Then
                        statter = 0
                        Call chk_array("photoholder", 5, 1, False)
                        Call unpack_list_stringss(Mid(ipt, 2), "~")
                        If unpack_listval_countt <> 0 Then
                            For i = 0 To unpack_listval_countt - 1
                                If unpack_listval(i) <> "" Then
                                    If Mid(unpack_listval(i), 1, 1) = "a" Then photoHOLDER_photo_id(photoHOLDER_count) = Val(Mid(unpack_listval(i), 2)) : statter = statter Or 1
                                    If Mid(unpack_listval(i), 1, 1) = "d" Then photoHOLDER_x(photoHOLDER_count) = Val(Mid(unpack_listval(i), 2)) : statter = statter Or 2
                                    If Mid(unpack_listval(i), 1, 1) = "e" Then photoHOLDER_y(photoHOLDER_count) = Mid(unpack_listval(i), 2) : statter = statter Or 4
                                    If Mid(unpack_listval(i), 1, 1) = "f" Then photoHOLDER_rot(photoHOLDER_count) = Mid(unpack_listval(i), 2) : statter = statter Or 8
                                End If
                            Next i
                        End If
                        ' The full mask is 15 (1+2+4+8), so a holder missing any one of its four
                        ' sub-fields is not counted.
                        If statter = (1 Or 2 Or 4 Or 8) Then photoHOLDER_count += 1
                    End If

                    If Mid(ipt, 1, 1) = "i" Then
                        statter = 0
                        Call chk_array("anno", 5, 1, False)
                        Call unpack_list_stringss(Mid(ipt, 2), "~")
                        If unpack_listval_countt <> 0 Then
                            ' Defaults are set before the sub-fields are read, so a record without
                            ' r, s or t keeps no hidden leader, no hidden box and a text height of
                            ' 1.5. If the split gives no pieces, the defaults are not set.
                            annotation_hide_leader(annotation_countt) = False
                            annotation_hide_boxx(annotation_countt) = False
                            annotation_txt_heightt(annotation_countt) = 1.5
                            For i = 0 To unpack_listval_countt - 1
                                If unpack_listval(i) <> "" Then
                                    If Mid(unpack_listval(i), 1, 1) = "a" Then annotation_desc(annotation_countt) = Mid(unpack_listval(i), 2) : statter = statter Or 1
                                    If Mid(unpack_listval(i), 1, 1) = "d" Then annotation_targ_xx(annotation_countt) = Val(Mid(unpack_listval(i), 2)) : statter = statter Or 2
                                    If Mid(unpack_listval(i), 1, 1) = "e" Then annotation_targ_y(annotation_countt) = Val(Mid(unpack_listval(i), 2)) : statter = statter Or 4
                                    If Mid(unpack_listval(i), 1, 1) = "f" Then annotation_box_x(annotation_countt) = Val(Mid(unpack_listval(i), 2)) : statter = statter Or 8
                                    If Mid(unpack_listval(i), 1, 1) = "g" Then annotation_box_y(annotation_countt) = Val(Mid(unpack_listval(i), 2)) : statter = statter Or 16
                                    If Mid(unpack_listval(i), 1, 1) = "h" Then annotation_box_w(annotation_countt) = Val(Mid(unpack_listval(i), 2)) : statter = statter Or 32
                                    If Mid(unpack_listval(i), 1, 1) = "i" Then annotation_box_h(annotation_countt) = Val(Mid(unpack_listval(i), 2)) : statter = statter Or 64
                                    ' The r and s values are text assigned to the hide flags and
                                    ' rely on implicit conversion, so "True" or "False" is
                                    ' expected.
                                    If Mid(unpack_listval(i), 1, 1) = "r" Then annotation_hide_leader(annotation_countt) = Mid(unpack_listval(i), 2)
                                    If Mid(unpack_listval(i), 1, 1) = "s" Then annotation_hide_boxx(annotation_countt) = Mid(unpack_listval(i), 2)
                                    If Mid(unpack_listval(i), 1, 1) = "t" Then annotation_txt_heightt(annotation_countt) = Val(Mid(unpack_listval(i), 2))
                                End If
                            Next i
                        End If
                        ' Sub-fields a and d through i are required: 1+2+4+8+16+32+64 = 127. The
                        ' optional r, s and t do not count toward the mask.
                        If statter = (1 Or 2 Or 4 Or 8 Or 16 Or 32 Or 64) Then
                            annotation_countt += 1
                        End If
                    End If
                End If 'end of merge_database check for overides and comments
            End If 'end of merge_database check 

            ' Geometry record, read in both merge modes. Sub-fields a (type), q (coordinates), i
            ' (closed) and r (radius) are all required.
            If Mid(ipt, 1, 1) = "&" Then
                statter = 0
                Call chk_array("geom", 5, 1, False)
                Call unpack_list_stringss(Mid(ipt, 2), "~")
                If unpack_listval_countt <> 0 Then
                    For i = 0 To unpack_listval_countt - 1
                        If unpack_listval(i) <> "" Then
                            If Mid(unpack_listval(i), 1, 1) = "a" Then geometry_type(geometry_countt) = Mid(unpack_listval(i), 2) : statter = statter Or 1
                            If Mid(unpack_listval(i), 1, 1) = "q" Then geometry_xyz(geometry_countt) = Mid(unpack_listval(i), 2) : statter = statter Or 2
                            If Mid(unpack_listval(i), 1, 1) = "i" Then geometry_closed(geometry_countt) = Mid(unpack_listval(i), 2) : statter = statter Or 4
                            If Mid(unpack_listval(i), 1, 1) = "r" Then geometry_rad(geometry_countt) = Mid(unpack_listval(i), 2) : statter = statter Or 8
                        End If
                    Next i
                End If
                ' The full mask is 15. An incomplete geometry record leaves geometry_countt
                ' unchanged, so its slot is reused by the next "&" line.
                If statter = (1 Or 2 Or 4 Or 8) Then geometry_countt += 1
            End If

            ' "%" record with two required sub-fields, a and q, also read in both merge modes.
            If Mid(ipt, 1, 1) = "%" Then
                statter = 0
                Call chk_array("mrpa", 5, 1, False)
                Call unpack_list_stringss(Mid(ipt, 2), "~")
                If unpack_listval_countt <> 0 Then
                    For i = 0 To unpack_listval_countt - 1
                        If unpack_listval(i) <> "" Then
                            If Mid(unpack_listval(i), 1, 1) = "a" Then Mrpa_stat(Mrpa_count) = Mid(unpack_listval(i), 2) : statter = statter Or 1
                            If Mid(unpack_listval(i), 1, 1) = "q" Then Mrpa_xyz(Mrpa_count) = Mid(unpack_listval(i), 2) : statter = statter Or 2
                        End If
                    Next i
                End If
                ' The mask must equal 3, meaning both a and q were seen.
                If statter = (1 Or 2) Then Mrpa_count += 1
            End If

            ' Each "#" line adds its remaining text, unchecked, as a new data entry. The array
            ' group name "data" is passed to chk_array before the slot at data_count is written.
            If Mid(ipt, 1, 1) = "#" Then
                Call chk_array("data", 50, 1, False)
                data(data_count) = Mid(ipt, 2)
                data_count += 1
            End If

        End If

    End Sub

End Class
