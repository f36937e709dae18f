' Gathers map points clicked in sequence and turns them into stored objects, and it also imports a
' line-based text file of tree entries into the `data` list. A first-pick routine clears
' `xyz_pick_array` and moves `map_mode` to a follow-on value. `do_next_pick_multi_mouseup` then
' appends each further distinct point, and `finish_multi` reads `map_mode` to decide what the
' gathered points become: an Mrpa entry, a geometry entry, one or many data rows, or objects
' spread along the line. While Force_read_DIAM_mode is on, `xyz_read_diam` is kept in step with
' the pick list so each point has its own diameter. `load_arborcad_file` fills the same pick list
' from comma lists in the file and packs the entries as name#value~ strings.
Imports System.math
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing

Partial Friend Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Records marker `numa` in four parallel arrays (status, x, y, text); no array is grown here,
    ''' so `numa` must already be a valid index into all four.
    ''' </summary>
    Private Sub set_blip(ByVal numa As Short, ByVal xq1 As Double, ByVal yq1 As Double, ByVal taxa As String)

        blip_statuss(numa) = True
        blip_x(numa) = xq1
        blip_y(numa) = yq1
        blip_textt(numa) = taxa

    End Sub

    ''' <summary>
    ''' Appends one picked point to the open pick list and redraws; a point whose x and y exactly
    ''' match an earlier one is dropped, and z plays no part in the test.
    ''' </summary>
    Private Sub do_next_pick_multi_mouseup(ByVal xi As Double, ByVal yi As Double, ByVal zi As Double, ByVal diakk As Double)

        Dim index As Integer
        Dim duplz As Boolean

        duplz = False

        'test for a double selection on circle centre or closing line on last press
        If map_mode = 12002 Then
            If xyz_pick_array(0, xyz_pick_count - 1) = xi Then
                If xyz_pick_array(1, xyz_pick_count - 1) = yi Then
                    duplz = True
                End If
            End If
        Else
            For index = 0 To xyz_pick_count - 1
                If xyz_pick_array(0, index) = xi Then
                    If xyz_pick_array(1, index) = yi Then
                        duplz = True
                        Exit For
                    End If
                End If
            Next
        End If

        If duplz = False Then
            ' The diameter is stored at the same index as the point about to be added, so diameter
            ' i belongs to pick i; `finish_multi` relies on the two counts matching.
            If Force_read_DIAM_mode = True Then
                chk_array("xyz_read_diam", 5, 1, False)
                xyz_read_diam(xyz_read_diam_count) = diakk
                xyz_read_diam_count = xyz_read_diam_count + 1

            End If
            chk_array("xyz_pick", 5, 1, False)
            xyz_pick_array(0, xyz_pick_count) = xi
            xyz_pick_array(1, xyz_pick_count) = yi
            xyz_pick_array(2, xyz_pick_count) = zi
            xyz_pick_count = xyz_pick_count + 1
            ' Redraw so the new vertex and the growing line show on the map straight away.
            draw_build_items()

        End If

    End Sub

    ''' <summary>
    ''' First pick in diameter mode: starts a one-point pick list and marks the database changed.
    ''' Unlike `do_first_pick_multi_mouseupp`, it leaves `xyz_read_diam` untouched and handles only
    ''' four of the mode changes.
    ''' </summary>
    Private Sub do_first_pick_multi_mouseupp_FORCE_DIAM(ByVal xi As Double, ByVal yi As Double, ByVal zi As Double)

        ' Setting the count to 0 throws away any earlier pick list, so this point becomes index 0.
        xyz_pick_count = 0
        chk_array("xyz_pick", 5, 1, False)
        xyz_pick_array(0, xyz_pick_count) = xi
        xyz_pick_array(1, xyz_pick_count) = yi
        xyz_pick_array(2, xyz_pick_count) = zi
        xyz_pick_count = xyz_pick_count + 1

        ' Each test reads the mode as just updated, but no target value (1033, 1043, 1934, 1944)
        ' is tested afterwards, so at most one change fires.
        If map_mode = 1032 Then
            map_mode = 1033
        End If

        If map_mode = 1042 Then
            map_mode = 1043
        End If

        If map_mode = 1933 Then
            map_mode = 1934
        End If
        If map_mode = 1943 Then
            map_mode = 1944
        End If

        '7902/12/3
        draw_build_items()
        changez_database = True
        edit_changes_mada = True

    End Sub

    ''' <summary>
    ''' First pick of a multi-point entry: restarts the pick list with this point, seeds the
    ''' diameter list when needed, and moves `map_mode` on, so that later clicks go to
    ''' `do_next_pick_multi_mouseup` and `finish_multi` knows which case applies.
    ''' </summary>
    Private Sub do_first_pick_multi_mouseupp(ByVal xi As Double, ByVal yi As Double, ByVal zi As Double)

        xyz_pick_count = 0
        chk_array("xyz_pick", 5, 1, False)
        xyz_pick_array(0, xyz_pick_count) = xi
        xyz_pick_array(1, xyz_pick_count) = yi
        xyz_pick_array(2, xyz_pick_count) = zi
        xyz_pick_count = xyz_pick_count + 1

        ' The diameter list restarts at one entry, `hold_read_diam`, so its count (1) matches the
        ' pick count (1) before any further picks are added.
        If Force_read_DIAM_mode = True Then
            chk_array("xyz_read_diam", 5, 1, False)
            xyz_read_diam_count = 0
            xyz_read_diam(xyz_read_diam_count) = hold_read_diam
            xyz_read_diam_count = xyz_read_diam_count + 1
        End If

        ' None of the target values (1033, 1983, 1043, 1934, 1944, 1984, 11043, 12002, 13002) is
        ' tested by a later line, so at most one of these changes happens; for example, 12001
        ' becomes 12002 and passes every remaining test unchanged.
        If map_mode = 1032 Then
            map_mode = 1033
        End If
        If map_mode = 1973 Then
            map_mode = 1983
        End If

        If map_mode = 1042 Then
            map_mode = 1043
        End If

        If map_mode = 1933 Then
            map_mode = 1934
        End If
        If map_mode = 1943 Then
            map_mode = 1944
        End If
        If map_mode = 1974 Then
            map_mode = 1984
        End If
        If map_mode = 11042 Then
            map_mode = 11043
        End If
        If map_mode = 12001 Then
            map_mode = 12002
        End If
        If map_mode = 13001 Then
            map_mode = 13002
        End If

        draw_build_items()

    End Sub

    ''' <summary>
    ''' Unpacks record `cex` and decodes its stored coordinate string, then reports True only when
    ''' it holds two or more points. Both calls overwrite the shared unpack and `xyz_array` state,
    ''' so a caller cannot keep using earlier unpacked values after this.
    ''' </summary>
    Private Function isit_a_multiple_xyzz(ByVal cex As Integer) As Boolean

        unpack_data_linea(data(cex))
        decode_xyz_field_stringy(unpack_svr_xyz_NOT_FIELDSs, -1)

        If xyz_count > 1 Then
            isit_a_multiple_xyzz = True
        Else
            isit_a_multiple_xyzz = False
        End If

    End Function

    ''' <summary>
    ''' Moves the cursor to the snapped or raw map position and repaints, then asks the user to
    ''' confirm. The prompt key is "sel_free" when `mouse_lock_typar` is 0 and "sel_cent" otherwise.
    ''' Answering no leaves pick mode: snap off, `map_mode` 0, screen redrawn, and the result is
    ''' False.
    ''' </summary>
    Private Function chk_pik_wantedd(ByVal inx As Integer, ByVal iny As Integer) As Boolean

        get_snap_or_map_poz(inx, iny)
        mpb.Refresh()

        If mouse_lock_typar = 0 Then

            If do_yesno_box("sel_free", "") = False Then
                set_snap_off()
                map_mode = 0
                disp_screens(False, False, True)
                chk_pik_wantedd = False
            Else
                chk_pik_wantedd = True
            End If

        Else

            If do_yesno_box("sel_cent", "") = False Then
                set_snap_off()
                map_mode = 0
                disp_screens(False, False, True)
                chk_pik_wantedd = False
            Else
                chk_pik_wantedd = True
            End If

        End If

    End Function

    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        ' Zoom, then redraw only the map part of the display.
        zoomin()
        disp_screens(False, False, True)

    End Sub

    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        zoomout()
        disp_screens(False, False, True)

    End Sub

    ''' <summary>
    ''' Both this button and Button13 run the same map pick.
    ''' </summary>
    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles list_plot_but.Click

        do_map_pick()

    End Sub

    Private Sub Button13_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click

        do_map_pick()

    End Sub

    Private Sub Button17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles map_add_but.Click

        ' Adding from the map needs defined fields and a coordinate field; either check failing
        ' stops before snap or mode change.
        If chk_fields_exist_message("") = False Then
            Exit Sub
        End If

        If check_xyz_field_exists() = False Then
            Exit Sub
        End If

        ' Clears the current annotation and the flag before snapping is turned on and mode 1095
        ' waits for the map click.
        annotation_current = -1
        inc_modarr = False

        set_snap_on()
        map_mode = 1095
        disp_screens(False, False, True)

    End Sub

    Private Sub Button19_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button19.Click

        Dim stt As String

        If chk_fields_exist_message("") = False Then
            Exit Sub
        End If

        ' The new row starts from the prefill text returned by `load_pre_fill_data`.
        stt = load_pre_fill_data()
        add_anew_rowww(stt)

    End Sub

    ''' <summary>
    ''' Reads the file line by line. A VAR_STACK line starts a block whose key/value pairs are read
    ''' and ignored (state 1, then 10). A TREE or TREE_ENTRY line starts an entry whose pairs are
    ''' translated (state 2, then 20). Each entry becomes one `data` row of name#value~ fields,
    ''' stored when the next entry marker arrives or at the end of the file.
    ''' </summary>
    Friend Sub load_arborcad_file(ByVal tump As String, ByVal mergit As Boolean)

        'change it for arborcad

        If mergit = False Then
            ' When not merging, the list is emptied before the file is even opened, so a failed
            ' open leaves no rows. When merging, imported rows follow the existing ones.
            data_count = 0
        End If

        clear_list_block_stats()

        Dim unpack_array(0) As String
        Dim unpack_num As Integer = 0
        Dim index As Integer
        Dim nx As String = ""
        Dim vx As String = ""
        Dim i As Integer
        Dim ii As Integer
        Dim htxt As String
        Dim itxt As String
        Dim rejoin_flag As Short
        Dim field_name As String = ""
        Dim line_desc As String = ""
        Dim strName As String = ""
        Dim strb_Name As String = ""

        ' `xyz_pick_array` serves as the per-entry store for imported coordinates, so it starts
        ' empty.
        xyz_pick_count = 0

        Dim strNew As String = ""

        If open_sr(tump) = False Then
            Exit Sub
        End If

        tp = sr.ReadLine

        If Len(tp) <> Len("arborcad_pfx_22334_2") Then
            tp = "rubbish"

        End If

        Dim tappz As Byte
        tappz = 0

        If Mid(tp, 1, Len(tp) - 1) = Mid("arborcad_pfx_22334_2", 1, Len("arborcad_pfx_22334_2") - 1) Then

            'get the project parameters
            Do Until sr.Peek() < 0

                nx = Trim(sr.ReadLine())

                ' Marker tests ignore case and surrounding spaces, but the field key tests below
                ' are case-sensitive, so a key such as "Tag" is skipped.
                If nx.ToUpper = "VAR_STACK" Then
                    tappz = 1
                End If

                If nx.ToUpper = "TREE" Or nx.ToUpper = "TREE_ENTRY" Then
                    tappz = 2
                End If

                ' In states 10 and 20 each key line is followed by a value line. A value reading
                ' TREE_ENTRY, or TREE after any key other than TYPE, is taken as the start of a
                ' new entry instead, and that key is not stored.
                If tappz = 10 Or tappz = 20 Then

                    If Not sr.Peek() < 0 Then
                        vx = Trim(sr.ReadLine())
                    End If
                    If vx.ToUpper = "TREE" Then
                        If nx.ToUpper <> "TYPE" Then
                            tappz = 2
                        End If
                    End If
                    If vx.ToUpper = "TREE_ENTRY" Then
                        tappz = 2
                    End If

                End If

                If tappz = 20 Then

                    ' Pairs with an empty value add nothing to the entry.
                    If vx <> "" Then

                        ' Most keys are copied under a new field name. For example, "stems" with
                        ' value "3" becomes stem_count#3~, and "height_2" becomes crown_height.
                        If nx = "tag" Then
                            strNew = strNew & "tag#" & vx & "~"
                        End If

                        If nx = "name" Then
                            strName = vx
                        End If

                        If nx = "b_name" Then
                            strb_Name = vx
                        End If

                        If nx = "age" Then
                            strNew = strNew & "age#" & vx & "~"
                        End If
                        If nx = "diameter" Then
                            strNew = strNew & "diameter#" & vx & "~"
                        End If
                        If nx = "stems" Then
                            strNew = strNew & "stem_count#" & vx & "~"
                        End If
                        If nx = "height" Then
                            strNew = strNew & "height#" & vx & "~"
                        End If
                        If nx = "height_2" Then
                            strNew = strNew & "crown_height#" & vx & "~"
                        End If

                        ' A category of r (any case) is stored as U; other values pass unchanged.
                        If nx = "category" Then
                            If vx.ToLower = "r" Then
                                vx = "U"
                            End If

                            strNew = strNew & "category#" & vx & "~"
                        End If

                        If nx = "north" Then
                            strNew = strNew & "north_canopy#" & vx & "~"
                        End If
                        If nx = "south" Then
                            strNew = strNew & "south_canopy#" & vx & "~"
                        End If
                        If nx = "east" Then
                            strNew = strNew & "east_canopy#" & vx & "~"
                        End If
                        If nx = "west" Then
                            strNew = strNew & "west_canopy#" & vx & "~"
                        End If

                        ' The ranges 10-20 and 20-40 become 10+ and 20+; other values are kept as
                        ' read.
                        If nx = "exp" Then

                            If vx.ToLower = "10-20" Then
                                vx = "10+"
                            End If

                            If vx.ToLower = "20-40" Then
                                vx = "20+"
                            End If

                            strNew = strNew & "life_expectancy#" & vx & "~"

                        End If

                        If nx = "condition" Then

                            ' Single-letter conditions d, p, f and g (any case) are expanded to
                            ' words; anything else is stored as read.
                            If vx.ToLower = "d" Then
                                vx = "Dead"
                            End If
                            If vx.ToLower = "p" Then
                                vx = "Poor"
                            End If
                            If vx.ToLower = "f" Then
                                vx = "Fair"
                            End If
                            If vx.ToLower = "g" Then
                                vx = "Good"
                            End If

                            strNew = strNew & "condition#" & vx & "~"

                        End If

                        ' x_position sets the point count and sizes the array, and it zeroes y and
                        ' z for each point. y_position and z_position only fill slots, so
                        ' x_position has to come first in an entry for the count to apply.
                        If nx = "x_position" Then

                            unpack_list_stringss(vx, ",")
                            If unpack_listval_countt <> 0 Then

                                xyz_pick_count = unpack_listval_countt

                                chk_array("xyz_pick", xyz_pick_count, -1, True)

                                For index = 0 To unpack_listval_countt - 1
                                    xyz_pick_array(0, index) = Val(unpack_listval(index))
                                    xyz_pick_array(1, index) = 0
                                    xyz_pick_array(2, index) = 0
                                Next
                            End If
                        End If

                        If nx = "y_position" Then

                            unpack_list_stringss(vx, ",")
                            For index = 0 To unpack_listval_countt - 1
                                xyz_pick_array(1, index) = Val(unpack_listval(index))
                            Next

                        End If

                        If nx = "z_position" Then

                            unpack_list_stringss(vx, ",")

                            For index = 0 To unpack_listval_countt - 1
                                xyz_pick_array(2, index) = Val(unpack_listval(index))
                            Next
                        End If

                        rejoin_flag = 0

                        If nx = "comments" Then
                            rejoin_flag = 1
                            field_name = "pick_comments"
                            line_desc = "comments"
                        End If
                        If nx = "recommendations" Then
                            rejoin_flag = 2
                            field_name = "pick_recomms"
                            line_desc = "recommendations"
                        End If

                        ' Comments and recommendations are split into sentences at each "." when
                        ' the pick field exists with type 120 and has items. A sentence matching
                        ' an item that has a parent (case-insensitive, trimmed, items from index
                        ' 1) is stored as field#parent^sentence~ and removed from the free text.
                        ' Example: "Prune. Check base." with item "prune" under "Works" gives
                        ' pick_comments#Works^Prune~ and comments# Check base.~.
                        If rejoin_flag <> 0 Then
                            itxt = vx
                            i = get_field_index_from_name(field_name)
                            If i >= 0 Then
                                If fields_typk(i) = 120 Then

                                    unpack_cb_field_datastring(fields_controldata(i))

                                    If unpack_cb_count <> 0 Then
                                        htxt = ""
                                        itxt = ""

                                        ' `htxt` collects the current sentence; at each "." it is
                                        ' either matched and stored or added back to `itxt` with
                                        ' its period. Text after the last period is added without
                                        ' one.
                                        For index = 1 To Len(vx)
                                            If Mid(vx, index, 1) = "." Then

                                                For ii = 1 To unpack_cb_count - 1
                                                    If unpack_cb_parent(ii) <> "" Then
                                                        If unpack_cb_data(ii).ToLower = Trim(htxt.ToLower) Then
                                                            strNew = strNew & field_name & "#" & unpack_cb_parent(ii) & "^" & Trim(htxt) & "~"
                                                            htxt = ""
                                                            Exit For

                                                        End If
                                                    End If
                                                Next

                                                If htxt <> "" Then
                                                    itxt = itxt & htxt & "."
                                                    htxt = ""
                                                End If

                                            Else
                                                htxt = htxt & Mid(vx, index, 1)
                                            End If
                                        Next

                                        If htxt <> "" Then
                                            itxt = itxt & htxt
                                        End If

                                    End If
                                End If

                            End If

                            ' The free text is always written. When no lookup was possible, `itxt`
                            ' is still the whole value.
                            strNew = strNew & line_desc & "#" & itxt & "~"

                        End If

                        If nx = "ult_height" Then
                            strNew = strNew & "ultimate_height#" & vx & "~"
                        End If

                        If nx = "ult_north" Then
                            strNew = strNew & "ultimate_north#" & vx & "~"
                        End If

                        If nx = "ult_south" Then
                            strNew = strNew & "ultimate_south#" & vx & "~"
                        End If

                        If nx = "ult_east" Then
                            strNew = strNew & "ultimate_east#" & vx & "~"
                        End If

                        If nx = "ult_west" Then
                            strNew = strNew & "ultimate_west#" & vx & "~"
                        End If

                        If nx = "type" Then
                            strNew = strNew & "type#" & vx & "~"
                        End If

                        '20009/7/27
                        If nx = "multiple_xy_type" Then
                            If Mid(vx, 1, 1).ToLower = "b" Then
                                strNew = strNew & "SVM#2" & "~"
                            End If
                            If Mid(vx, 1, 1).ToLower = "o" Then
                                strNew = strNew & "SVM#1" & "~"
                            End If
                            If Mid(vx, 1, 1).ToLower = "t" Then
                                strNew = strNew & "SVM#1" & "~"
                            End If
                        End If

                        '2008/7/20
                        If nx = "fsb_brg" Then
                            strNew = strNew & "fsb_bearing#" & vx & "~"
                        End If
                        If nx = "fsb_hgt" Then
                            strNew = strNew & "fsb_height#" & vx & "~"
                        End If

                    End If

                End If

                ' A marker only sets 1 or 2, which turn into 10 or 20 here, after that line's own
                ' pair handling. The key/value reads therefore start on the line after the marker.
                If tappz = 1 Then
                    tappz = 10
                End If

                ' A new entry marker first stores the entry gathered so far, then clears the
                ' accumulators for the next one.
                If tappz = 2 Then

                    tappz = 20

                    '20009/1/7
                    'store the data collected for the previous entry
                    If strNew <> "" Then

                        ' Names come as comma lists. When b_name is present, its count sets the
                        ' number of names, and each b_name is followed by the name at the same
                        ' index in brackets. Example: b_name "Oak,Ash" with name
                        ' "Quercus,Fraxinus" gives name#Oak (Quercus),Ash (Fraxinus)~.
                        If Trim(strName) <> "" Or Trim(strb_Name) <> "" Then

                            If Trim(strb_Name) <> "" Then
                                unpack_list_stringss(Trim(strb_Name), ",")
                                If unpack_listval_countt <> 0 Then

                                    unpack_num = unpack_listval_countt

                                    ReDim unpack_array(unpack_num)
                                    For index = 0 To unpack_listval_countt - 1

                                        unpack_array(index) = unpack_listval(index)

                                    Next
                                End If
                            End If

                            If Trim(strName) <> "" Then

                                unpack_list_stringss(Trim(strName), ",")

                                '20009/1/14
                                If Trim(strb_Name) = "" Then
                                    unpack_num = unpack_listval_countt
                                End If

                                ' If the name list is empty or its count differs from the b_name
                                ' count, it is replaced by blanks, so only b_names are written.
                                ' Example: "Oak,Ash" with name "Quercus" gives name#Oak,Ash~.
                                If unpack_listval_countt = 0 Or unpack_num <> unpack_listval_countt Then
                                    ReDim unpack_listval(unpack_num)
                                    For index = 0 To unpack_num - 1
                                        unpack_listval(index) = ""
                                    Next
                                End If

                            End If


                            If unpack_num <> 0 Then
                                strNew = strNew & "name#"
                                For index = 0 To unpack_num - 1
                                    If index <> 0 Then
                                        strNew = strNew & ","
                                    End If
                                    If Trim(strb_Name) <> "" Then
                                        strNew = strNew & Trim(unpack_array(index))
                                        If Trim(strName) <> "" AndAlso unpack_listval(index) <> "" Then

                                            strNew = strNew & " (" & Trim(unpack_listval(index)) & ")"

                                        End If
                                    Else
                                        strNew = strNew & Trim(unpack_listval(index))
                                    End If
                                Next
                                strNew = strNew & "~"

                            End If
                        End If

                        ' Imported positions are packed from the pick list into the stored
                        ' coordinate form and added under SVX.
                        If xyz_pick_count <> 0 Then
                            strNew = strNew & "SVX#" & store_convert_mxyz(0, -1) & "~"
                        End If


                        chk_array("data", 5, 1, False)
                        data(data_count) = strNew
                        data_count = data_count + 1

                    End If

                    ' Clearing these, including the pick count, keeps one entry's names and points
                    ' from leaking into the next.
                    strNew = ""
                    strName = ""
                    strb_Name = ""
                    xyz_pick_count = 0

                End If

            Loop

            ' The last entry has no marker after it, so the same storing steps run once more after
            ' the loop.
            If strNew <> "" Then

                If Trim(strName) <> "" Or Trim(strb_Name) <> "" Then

                    If Trim(strb_Name) <> "" Then
                        unpack_list_stringss(Trim(strb_Name), ",")
                        If unpack_listval_countt <> 0 Then
                            unpack_num = unpack_listval_countt
                            ReDim unpack_array(unpack_num)
                            For index = 0 To unpack_listval_countt - 1
                                unpack_array(index) = unpack_listval(index)
                            Next
                        End If
                    End If

                    If Trim(strName) <> "" Then
                        unpack_list_stringss(Trim(strName), ",")
                        If Trim(strb_Name) = "" Then
                            unpack_num = unpack_listval_countt
                        End If
                        If unpack_listval_countt = 0 Or unpack_num <> unpack_listval_countt Then
                            ReDim unpack_listval(unpack_num)
                            For index = 0 To unpack_num - 1
                                unpack_listval(index) = ""
                            Next
                        End If
                    End If

                    If unpack_num <> 0 Then
                        strNew = strNew & "name#"
                        For index = 0 To unpack_num - 1
                            If index <> 0 Then
                                strNew = strNew & ","
                            End If
                            If Trim(strb_Name) <> "" Then
                                strNew = strNew & Trim(unpack_array(index))
                                If Trim(strName) <> "" AndAlso unpack_listval(index) <> "" Then
                                    strNew = strNew & " (" & Trim(unpack_listval(index)) & ")"
                                End If
                            Else
                                strNew = strNew & Trim(unpack_listval(index))
                            End If
                        Next
                        strNew = strNew & "~"
                    End If

                End If

                If xyz_pick_count <> 0 Then
                    strNew = strNew & "SVX#" & store_convert_mxyz(0, -1) & "~"
                End If

                chk_array("data", 5, 1, False)
                data(data_count) = strNew
                data_count = data_count + 1

            End If

        End If
        ' Reached on both valid and rejected headers, so the reader is always closed once it has
        ' opened.
        sr.Close()

    End Sub

    Private Sub Button27_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles list_zm_but.Click

        ' Zoom needs a selected record that has coordinates and is not disabled; if any check
        ' fails, nothing changes.
        If current_index < 0 Then
            Exit Sub
        End If
        If does_current_index_have_an_xyz(True) = False Then
            Exit Sub
        End If
        If is_current_index_diabled() = True Then
            Exit Sub
        End If

        ' Switch to the map window first when it is hidden, so the zoom is visible.
        If is_map_scrn_in_view() = False Then
            set_map_one_window()
        End If
        zoom_object()

    End Sub

    Private Sub Button30_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles map_ml_fin_but.Click

        ' The finish button never closes the line; closing is passed in as True only by callers
        ' that request it.
        finish_multi(False)


    End Sub

    ''' <summary>
    ''' Completes the pick sequence in the way `map_mode` selects. In every case that stores
    ''' something, the work is followed by snap off (except in mode 11043), `map_mode` 0, the change
    ''' flags set and a redraw. `clos` matters only for the geometry and row-type cases.
    ''' </summary>
    Private Sub finish_multi(ByVal clos As Boolean)

        If map_mode = 13002 Then
            ' Mode 13002 stores the whole pick list as a new Mrpa entry with status 0 and makes it
            ' current, with no vertex selected.
            chk_array("mrpa", 1, Mrpa_count, False)
            Mrpa_xyz(Mrpa_count) = store_convert_mxyz(0, -1)
            Mrpa_stat(Mrpa_count) = 0
            Mrpa_current = Mrpa_count
            ' The count grows only after the new index was used for storage and selection.
            Mrpa_count = Mrpa_count + 1 '7907/3/18
            Mrpa_current_vertice = -1
            set_to_reload_drawstak_display()
            changez_database = True
            edit_changes_mada = True
            set_snap_off()
            set_data_map_limitz()
            map_mode = 0
            disp_screens(False, False, True)

        Else

            If map_mode = 12002 Then
                ' Mode 12002 stores the pick list as a geometry entry of type 1 with radius 0,
                ' closed according to `clos`.
                chk_array("geom", 1, geometry_countt, False)
                geometry_xyz(geometry_countt) = store_convert_mxyz(0, -1)
                geometry_type(geometry_countt) = 1      'simple polyline for now
                geometry_rad(geometry_countt) = 0       '7907/3/18
                geometry_closed(geometry_countt) = clos  '7907/3/18
                geometry_current = geometry_countt
                geometry_countt = geometry_countt + 1
                geometry_current_vertice = -1
                changez_database = True
                edit_changes_mada = True
                set_snap_off()
                set_data_map_limitz()
                map_mode = 0
                disp_screens(False, False, True)


            Else

                ' Mode 11043 asks what to do with the picked line. A result below 0 cancels, and 2
                ' returns to mode 11042, so the next click starts a new line. Results 10, 11 and
                ' 12 call `convert_line_into_vertices` in its modes 0, 1 and 2.
                If map_mode = 11043 Then
                    Dim dialog_box As New add_verti
                    dialog_box.vert_stat = True

                    dialog_box.ShowDialog()
                    If dialog_box.vert_rettt < 0 Then
                        map_mode = 0
                        disp_screens(False, False, True)
                        Exit Sub
                    End If

                    If dialog_box.vert_rettt = 2 Then
                        map_mode = 11042
                        disp_screens(False, False, True)
                        Exit Sub
                    End If

                    If dialog_box.vert_rettt = 10 Then
                        ' Counts and starts are read with `Val`, so blank or non-numeric text
                        ' gives 0. A count of 0 makes `convert_line_into_vertices` return without
                        ' change.
                        If dialog_box.auto_cb.Checked = True Then
                            convert_line_into_vertices(0, CInt(Val(dialog_box.cnt_val_tb.Text)), dialog_box.fc_cb.Text, CInt(Val(dialog_box.st_val_tb.Text)), dialog_box.inc_rb.Checked)
                        Else
                            ' Without auto numbering, an empty field name and -1 are passed, so
                            ' copies are made but no column is numbered.
                            convert_line_into_vertices(0, CInt(Val(dialog_box.oc_val_tb.Text)), "", -1, dialog_box.inc_rb.Checked)
                        End If
                    End If

                    If dialog_box.vert_rettt = 11 Then
                        ' The start row is the combo's selected index; with nothing selected it is
                        ' -1, and the conversion does nothing.
                        convert_line_into_vertices(1, CInt(Val(dialog_box.pec_lab.Text)), "", dialog_box.start_combo.SelectedIndex, False)
                    End If

                    If dialog_box.vert_rettt = 12 Then
                        convert_line_into_vertices(2, CInt(Val(dialog_box.mcnt_val_tb.Text)), "", -1, False)
                    End If

                    set_to_reload_drawstak_display()
                    changez_database = True
                    edit_changes_mada = True
                    loadup_cb_comboxx()
                    set_data_map_limitz()
                    ' `current_index` was moved by the conversion in mode 0, so the list selects
                    ' the last copy made.
                    set_cbmode_to_indezz(current_index, 0, True)
                    map_mode = 0
                    disp_screens(True, True, True)

                Else

                    ' Mode 1983 copies the current record without its coordinates and photos, then
                    ' adds the picked points to the copy or copies.
                    If map_mode = 1983 Then

                        Dim field_line As String = ""

                        field_line = remove_xyzz(data(current_index))
                        field_line = remove_photos(field_line)

                        If CLONE_modar = True Then
                            '20005/7/23

                            If xyz_pick_count <> 0 Then
                                ' With read diameter on, each pick needs its own diameter. If the
                                ' counts differ, no row is added, but the mode still ends below.
                                If Force_read_DIAM_mode = False OrElse xyz_pick_count = xyz_read_diam_count Then

                                    ' The points are copied into `xyz_array` because the loop
                                    ' below overwrites `xyz_pick_array` with one point at a time.
                                    xyz_count = 0
                                    chk_array("xyz", xyz_pick_count, -1, True)
                                    Dim index As Int16
                                    For index = 0 To xyz_pick_count - 1
                                        xyz_array(0, xyz_count) = xyz_pick_array(0, index)
                                        xyz_array(1, xyz_count) = xyz_pick_array(1, index)
                                        xyz_array(2, xyz_count) = xyz_pick_array(2, index)
                                        xyz_count = xyz_count + 1

                                    Next

                                    'clear the arrays and just use the xyz_array
                                    For index = 0 To xyz_count - 1

                                        ' Each point gets its own new row, made current so that
                                        ' `process_data_line` writes that point (or that point's
                                        ' diameter) to it.
                                        chk_array("data", 3, 1, False)
                                        data(data_count) = chk_any_date_set_field(field_line)
                                        data_count = data_count + 1
                                        '20009/4/10
                                        current_index = data_count - 1

                                        xyz_pick_array(0, 0) = xyz_array(0, index)
                                        xyz_pick_array(1, 0) = xyz_array(1, index)
                                        xyz_pick_array(2, 0) = xyz_array(2, index)
                                        xyz_pick_count = 1
                                        If Force_read_DIAM_mode = False Then
                                            process_data_line(0)
                                        Else
                                            process_data_line_FORCE_DIAmm(xyz_read_diam(index), 0)
                                        End If
                                    Next
                                    ' The list is reloaded once after all rows exist, then set to
                                    ' the last row added.
                                    loadup_cb_comboxx()
                                    '20009/3/30
                                    set_cbmode_to_indezz(current_index, 0, True)

                                End If
                            End If
                        Else

                            '20006/3/13

                            'tag this on as a new data line
                            field_line = remove_any_clear_on_copy(field_line)
                            ' Without cloning, a single new row receives every picked point as one
                            ' object, with row type 1.
                            add_anew_rowww(field_line)

                            If is_edit_scrn_in_vieww() = False Then
                                set_edit_one_window()
                            End If


                            If Force_read_DIAM_mode = False Then
                                process_data_line(1)
                            Else
                                process_data_line_FORCE_DIAmm(hold_read_diam, 1)
                            End If


                        End If
                        set_snap_off()
                        map_mode = 0
                        changez_database = True
                        edit_changes_mada = True
                        set_to_reload_drawstak_display()
                        set_data_map_limitz()
                        disp_screens(True, True, True)

                    Else

                        '7902/3/19

                        If map_mode = 1984 Then

                            Dim field_line As String = ""

                            ' Mode 1984 always makes a new copy of the current record, with row
                            ' type 2, or 3 when the line is closed.
                            field_line = remove_xyzz(data(current_index))
                            field_line = remove_photos(field_line)

                            field_line = remove_any_clear_on_copy(field_line)
                            add_anew_rowww(field_line)

                            If is_edit_scrn_in_vieww() = False Then
                                set_edit_one_window()
                            End If

                            Dim rowtyp As Short = 1

                            rowtyp = 2

                            '7907/3/18
                            If clos = True Then
                                rowtyp = 3
                            End If

                            If Force_read_DIAM_mode = False Then
                                process_data_line(rowtyp)
                            Else
                                process_data_line_FORCE_DIAmm(hold_read_diam, rowtyp)
                            End If

                            set_snap_off()
                            map_mode = 0
                            changez_database = True
                            edit_changes_mada = True
                            set_to_reload_drawstak_display()
                            set_data_map_limitz()
                            disp_screens(True, True, True)

                        Else

                            ' Modes 1934 and 1944 add a prefilled row. 1934 uses row type 1, and
                            ' 1944 uses 2, or 3 when closed.
                            If map_mode = 1934 Or map_mode = 1944 Then

                                Dim stt As String
                                stt = load_pre_fill_data()

                                add_anew_rowww(stt)

                                If is_edit_scrn_in_vieww() = False Then
                                    set_edit_one_window()
                                End If
                                Dim rowtyp As Short = 1

                                If map_mode = 1944 Then
                                    rowtyp = 2

                                    '7907/3/18
                                    If clos = True Then
                                        rowtyp = 3
                                    End If

                                End If
                                If Force_read_DIAM_mode = False Then
                                    process_data_line(rowtyp)
                                Else
                                    process_data_line_FORCE_DIAmm(hold_read_diam, rowtyp)
                                End If

                                set_snap_off()
                                map_mode = 0
                                changez_database = True
                                edit_changes_mada = True
                                set_to_reload_drawstak_display()
                                set_data_map_limitz()
                                disp_screens(True, True, True)

                            Else
                                ' Modes 1033 and 1043 write the points to the existing current
                                ' record. If it already holds coordinates, the "sel_mult" prompt
                                ' must be confirmed, or the mode ends with nothing saved.
                                If map_mode = 1033 Or map_mode = 1043 Then

                                    ' Only the record's coordinate string is checked here; the
                                    ' unpacked fields are otherwise unused in this branch.
                                    unpack_data_linea(data(current_index))
                                    If unpack_svr_xyz_NOT_FIELDSs <> "" Then
                                        If do_yesno_box("sel_mult", "") = False Then
                                            set_snap_off()
                                            map_mode = 0
                                            disp_screens(False, False, True)

                                            Exit Sub
                                        End If
                                    End If
                                    Dim rowtyp As Short = 1

                                    If map_mode = 1043 Then
                                        rowtyp = 2

                                        '7907/3/18
                                        If clos = True Then
                                            rowtyp = 3
                                        End If

                                    End If
                                    If Force_read_DIAM_mode = False Then
                                        process_data_line(rowtyp)
                                    Else
                                        process_data_line_FORCE_DIAmm(hold_read_diam, rowtyp)
                                    End If

                                    set_snap_off()
                                    map_mode = 0
                                    changez_database = True
                                    edit_changes_mada = True
                                    set_to_reload_drawstak_display()
                                    set_data_map_limitz()
                                    disp_screens(True, True, True)

                                End If
                            End If
                        End If
                    End If

                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Back end of the add_verti dialog: spreads count objects evenly along the line picked in mode
    ''' 11043 (xyz_pick_array), the first and last on its ends. Mode 0 adds copies of the current
    ''' object (include puts the current object itself first) and numbers them from start in column
    ''' field when field is set. Mode 1 moves the existing rows start to start + count - 1 onto the
    ''' line. Mode 2 gives the current object count points along the line as one multiple object.
    ''' The caller reloads the list and the map.
    ''' </summary>
    Friend Sub convert_line_into_vertices(ByVal mode As Integer, ByVal count As Integer, ByVal field As String, ByVal start As Integer, ByVal include As Boolean)
        ' No points requested or no picked line means there is nothing to place.
        If count < 1 Or xyz_pick_count < 1 Then Exit Sub
        ' Modes 0 and 2 copy from or write to the current record, so one must be selected. Mode 1
        ' needs a start row of 0 or more instead.
        If mode <> 1 And current_index < 0 Then Exit Sub
        If mode = 1 And start < 0 Then Exit Sub

        ' `ptx`/`pty` hold the `count` evenly spaced positions worked out before any row is
        ' touched.
        Dim ptx(count - 1), pty(count - 1) As Double
        Dim i, k As Integer
        Dim total, dist, segl As Double
        ' Total length of the picked line in x and y only; z plays no part in the spacing.
        For k = 1 To xyz_pick_count - 1
            total += get_distance_Doublee(xyz_pick_array(0, k - 1), xyz_pick_array(1, k - 1), xyz_pick_array(0, k), xyz_pick_array(1, k))
        Next
        ' Point i lies i / (count - 1) of the way along the line, walked segment by segment.
        For i = 0 To count - 1
            ' Each point starts at the first vertex, which is its final place when `count` is 1.
            ptx(i) = xyz_pick_array(0, 0)
            pty(i) = xyz_pick_array(1, 0)
            If count > 1 Then
                dist = i * total / (count - 1)
                For k = 1 To xyz_pick_count - 1
                    segl = get_distance_Doublee(xyz_pick_array(0, k - 1), xyz_pick_array(1, k - 1), xyz_pick_array(0, k), xyz_pick_array(1, k))
                    ' The point is placed on the segment where the remaining distance runs out.
                    ' Example: vertices (0,0), (10,0), (10,10) with count 5 give distances 0, 5,
                    ' 10, 15, 20; 15 is 5 past the first segment, so the point is halfway up the
                    ' second at (10,5). The last segment takes any leftover.
                    If dist <= segl Or k = xyz_pick_count - 1 Then
                        ' The distance becomes a fraction of the segment. For a zero-length
                        ' segment it stays as is, but both ends are equal, so the point lands on
                        ' that vertex.
                        If segl > 0 Then dist /= segl
                        ptx(i) = xyz_pick_array(0, k - 1) + (xyz_pick_array(0, k) - xyz_pick_array(0, k - 1)) * dist
                        pty(i) = xyz_pick_array(1, k - 1) + (xyz_pick_array(1, k) - xyz_pick_array(1, k - 1)) * dist
                        Exit For
                    End If
                    dist -= segl
                Next
            End If
        Next

        ' Mode 2 replaces the pick list with the spaced points at z 0 and writes them as one
        ' object to the current record.
        If mode = 2 Then
            chk_array("xyz_pick", count, -1, True)
            For i = 0 To count - 1
                xyz_pick_array(0, i) = ptx(i)
                xyz_pick_array(1, i) = pty(i)
                xyz_pick_array(2, i) = 0
            Next
            xyz_pick_count = count
            process_data_line(1)
            Exit Sub
        End If

        ' Template for copies: the current record without coordinates or photos, so each copy gets
        ' only its own point.
        Dim field_line As String = remove_photos(remove_xyzz(data(current_index)))
        Dim row, j As Integer
        For i = 0 To count - 1
            ' Mode 1 walks the existing rows from `start` and stops at the end of the list, so
            ' fewer than `count` rows may move; `include` and `field` are ignored in this mode.
            If mode = 1 Then
                row = start + i
                If row >= data_count Then Exit For
            ElseIf i = 0 And include Then
                row = current_index
            Else
                chk_array("data", 3, 1, False)
                data(data_count) = chk_any_date_set_field(field_line)
                row = data_count
                data_count = data_count + 1
            End If
            ' The row's fields are unpacked into the shared arrays, edited there, and packed back
            ' into the same row below.
            unpack_data_linea(data(row))
            If mode = 0 And field <> "" Then
                ' The number replaces the column's value, or is added when the row has none.
                For j = 0 To unpack_data_count - 1
                    ' Column names are matched exactly, including case.
                    If unpack_data_name(j) = field Then Exit For
                Next
                If j >= unpack_data_count Then
                    chk_array("unpack", 1, 1, False)
                    unpack_data_name(j) = field
                    unpack_data_count += 1
                End If
                ' Numbers run from `start`. For example, `start` 1 with `count` 3 gives 1, 2 and
                ' 3, including on the current record when it is used.
                unpack_data_data(j) = CStr(start + i)
            End If
            ' Each row gets a one-point pick list, which is converted into the stored coordinate
            ' string that replaces the row's own coordinates.
            xyz_pick_array(0, 0) = ptx(i)
            xyz_pick_array(1, 0) = pty(i)
            xyz_pick_array(2, 0) = 0
            xyz_pick_count = 1
            unpack_svr_xyz_NOT_FIELDSs = store_convert_mxyz(0, -1)
            unpack_svr_mtypa_NOT_FIELDS = 0
            data(row) = repack_data_line()
            ' In mode 0 `current_index` follows the last row written, which the caller then
            ' selects in the list.
            If mode = 0 Then current_index = row
        Next
    End Sub

End Class
