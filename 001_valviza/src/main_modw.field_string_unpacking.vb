' Parses and rebuilds the delimiter-coded text fields the program stores. These include vertex
' strings made of "<x>x<y>y<z>z" tokens, "~"-terminated combo and check-box lists with "^" parent
' markers, lists split on a caller-chosen character, and "Í/Á/Ó"-coded label rules. Each parser
' fills module-level arrays and counts, and the matching builder, UI loader or area routine reads
' them afterwards, so a decode call must come before store_convert_mxyz, load_listboxx,
' loadup_cb_fieldyy's ticking step or getarrayPolygonArea reads the same arrays. Other routines
' offset or scale photo positions and rename data names across every stored data line.
Partial Module main_modw


    ''' <summary>
    ''' Scratch buffer that repack_list_strings builds its result in; it is overwritten on every
    ''' call.
    ''' </summary>
    Private RLS_nik As String


    ''' <summary>
    ''' Divisor applied twice by getarrayPolygonArea, so the reported area scales by the square of
    ''' this value; a zero here makes that area Infinity or NaN.
    ''' </summary>
    Friend map_units_factor As Integer

    ''' <summary>
    ''' Number of valid entries in the parallel photoHOLDER_x and photoHOLDER_y arrays.
    ''' </summary>
    Friend photoHOLDER_count As Integer
    Friend photoHOLDER_x(0) As Double
    Friend photoHOLDER_y(0) As Double

    Friend unpack_cb_parent(0) As String

    Friend xyz_pick_count As Integer
    ''' <summary>
    ''' Rows 0, 1 and 2 hold x, y and z; the second index is the vertex number, valid below
    ''' xyz_pick_count.
    ''' </summary>
    Friend xyz_pick_array(2, 0) As Double

    ''' <summary>
    ''' store_convert_mxyz reads rows 1 and 2 of this array as x and y, and writes z as 0.
    ''' </summary>
    Friend xya_plot_array(2, 0) As Double
    Friend xya_plot_array_count As Integer
    Friend xyz_array(2, 0) As Double

    Friend unpack_combo_count As Integer
    Friend unpack_combo_data(0) As String

    Friend unpack_cb_user_count As Integer
    Friend unpack_cb_user_datar(0) As String
    Friend unpack_cb_user_parent(0) As String

    ''' <summary>
    ''' Kont 30 adds xx1 and yy1 to every photo position, and Kont 31 multiplies every position by
    ''' them. Any other value leaves the positions unchanged, as does a count of 0.
    ''' </summary>
    Friend Sub modify_photo_data_file(ByVal Kont As Short)
        Dim counta As Integer
        Dim xa, ya As Double

        xa = xx1
        ya = yy1

        If photoHOLDER_count = 0 Then Exit Sub

        For counta = 0 To photoHOLDER_count - 1
            If Kont = 30 Then
                photoHOLDER_x(counta) = photoHOLDER_x(counta) + xa
                photoHOLDER_y(counta) = photoHOLDER_y(counta) + ya
            End If
            If Kont = 31 Then
                photoHOLDER_x(counta) = photoHOLDER_x(counta) * xa
                photoHOLDER_y(counta) = photoHOLDER_y(counta) * ya
            End If
        Next
    End Sub

    ''' <summary>
    ''' Serialises one vertex array into "&lt;x&gt;x&lt;y&gt;y&lt;z&gt;z" tokens, the format the
    ''' decode_xyz_field_stringy routines read back. arrat 0 selects the pick array, 1 the xyz array
    ''' and 2 the plot array. The vertex whose index equals miss_a_vertice is left out, and a
    ''' negative value keeps all vertices. Example: vertices (1,2,3) and (4,5,6) with miss_a_vertice
    ''' 0 give "4x5y6z". Any other arrat, or an empty array, returns "".
    ''' </summary>
    Friend Function store_convert_mxyz(ByVal arrat As Short, ByVal miss_a_vertice As Integer) As String
        Dim yu As String = ""
        Dim counta As Integer

        If arrat = 0 Then
            If xyz_pick_count <> 0 Then
                For counta = 0 To xyz_pick_count - 1
                    If miss_a_vertice <> counta Then yu = yu & CStr(xyz_pick_array(0, counta)) & "x" & CStr(xyz_pick_array(1, counta)) & "y" & CStr(xyz_pick_array(2, counta)) & "z"
                Next
            End If
        End If

        If arrat = 1 Then
            If xyz_count <> 0 Then
                For counta = 0 To xyz_count - 1
                    If miss_a_vertice <> counta Then yu = yu & CStr(xyz_array(0, counta)) & "x" & CStr(xyz_array(1, counta)) & "y" & CStr(xyz_array(2, counta)) & "z"
                Next
            End If
        End If

        If arrat = 2 Then
            If xya_plot_array_count <> 0 Then
                For counta = 0 To xya_plot_array_count - 1
                    If miss_a_vertice <> counta Then yu = yu & CStr(xya_plot_array(1, counta)) & "x" & CStr(xya_plot_array(2, counta)) & "y" & CStr(0) & "z"
                Next
            End If
        End If

        Return yu
    End Function

    Friend Sub copy_xyz_to_pickxyz()
        Dim counta As Integer

        ' The count is copied before the zero check, so an empty xyz array also empties the pick
        ' array.
        xyz_pick_count = xyz_count

        If xyz_pick_count = 0 Then Exit Sub
        chk_array("xyz_pick", xyz_pick_count, -1, True)
        For counta = 0 To xyz_pick_count - 1
            xyz_pick_array(0, counta) = xyz_array(0, counta)
            xyz_pick_array(1, counta) = xyz_array(1, counta)
            xyz_pick_array(2, counta) = xyz_array(2, counta)
        Next

    End Sub

    ''' <summary>
    ''' Joins only the data parts of a "parent^data~" line, each followed by "." and separated by a
    ''' space. Example: "p^Oak~p^Ash~" becomes "Oak. Ash.". The parent names are ignored.
    ''' </summary>
    Friend Function get_cb_title_stringg(ByVal jazzy As String) As String
        Dim counta As Integer
        Dim re As String = ""

        unpack_cb_user_line(jazzy)

        If unpack_cb_user_count = 0 Then Return ""
        For counta = 0 To unpack_cb_user_count - 1
            If counta <> 0 Then re = re & " "
            re = re & unpack_cb_user_datar(counta)
            re = re & "."

        Next

        Return re

    End Function

    ''' <summary>
    ''' Builds the tab for top-level entry mux and fills it with a check box for each entry whose
    ''' parent equals that entry's data. Each box and its parent name are appended at cb_count in
    ''' cb_controll and cb_control_parent, which loadup_cb_fieldyy sizes and resets before calling
    ''' this.
    ''' </summary>
    Private Function add_a_tabpagbe(ByVal mux As Integer) As TabPage
        Dim counta As Integer
        Dim FRA As Padding = New Padding(0)
        Dim TAB As TabPage = New TabPage()
        Dim FLO As FlowLayoutPanel = New FlowLayoutPanel()

        TAB.Text = unpack_cb_data(mux).ToLower
        TAB.BackColor = Color.White
        TAB.Controls.Add(FLO)
        FLO.Dock = DockStyle.Fill
        FLO.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        FLO.AutoScroll = True
        FLO.Padding = FRA

        counta = 0
        For counta = 0 To unpack_cb_count - 1
            If unpack_cb_parent(counta) = unpack_cb_data(mux) Then
                cb_control_parent(cb_count) = unpack_cb_parent(counta)
                cb_controll(cb_count) = get_a_cb_cbb(counta)
                FLO.Controls.Add(cb_controll(cb_count))
                cb_count = cb_count + 1
            End If
        Next

        Return TAB
    End Function

    ''' <summary>
    ''' Builds one AXIOMM check-box page per top-level entry of controldata and ticks the boxes named
    ''' in currline ("parent^data~" entries).
    ''' </summary>
    Friend Sub loadup_cb_fieldyy(ByVal site As Boolean, ByVal idf As Integer, ByVal currline As String, ByVal controldata As String)
        Dim counta, countb As Integer
        unpack_cb_field_datastring(controldata)
        AXIOMM.cb_taba.TabPages.Clear()
        cb_count = 0
        ReDim cb_controll(unpack_cb_count)
        ReDim cb_control_parent(unpack_cb_count)
        For counta = 0 To unpack_cb_count - 1
            ' Only entries with an empty parent become tabs; their children are placed by
            ' add_a_tabpagbe.
            If unpack_cb_parent(counta) = "" Then AXIOMM.cb_taba.TabPages.Add(add_a_tabpagbe(counta))
        Next
        unpack_cb_user_line(currline)
        For counta = 0 To unpack_cb_user_count - 1
            For countb = 0 To cb_count - 1
                ' A box is ticked only when both its parent name and its text match a user entry.
                If cb_control_parent(countb) = unpack_cb_user_parent(counta) And cb_controll(countb).Text = unpack_cb_user_datar(counta) Then
                    cb_controll(countb).Checked = True
                    cb_controll(countb).BackColor = Color.Yellow
                    ' The box's Parent is the FlowLayoutPanel and its Parent.Parent is the
                    ' TabPage, so upper-casing the tab title marks tabs that contain ticked boxes,
                    ' against the lower-case titles set in add_a_tabpagbe.
                    cb_controll(countb).Parent.Parent.Text = cb_controll(countb).Parent.Parent.Text.ToUpper
                End If
            Next
        Next
    End Sub

    Friend Function return_cb_fieldy_as_textline_for_sitefield() As String
        Return AXIOMM.return_cb_fieldy(-3)
    End Function

    ''' <summary>
    ''' Splits "parent^data~" entries into unpack_cb_user_parent and unpack_cb_user_datar at the
    ''' same index. The text before "^" sets the parent for the entry being read, and "~" stores the
    ''' data and advances the count. Text after the last "~" is dropped. An entry without "^" does
    ''' not assign its parent slot in this pass.
    ''' </summary>
    Friend Sub unpack_cb_user_line(ByVal wik As String)
        Dim counta As Integer
        Dim jut As String = ""

        unpack_cb_user_count = 0
        If wik = "" Then Exit Sub

        For counta = 0 To wik.Length - 1
            If wik(counta) = "~" Then
                chk_array("unpack_user_cb", 5, 1, False)
                unpack_cb_user_datar(unpack_cb_user_count) = jut
                unpack_cb_user_count = unpack_cb_user_count + 1
                jut = ""
            Else
                If wik(counta) = "^" Then
                    unpack_cb_user_parent(unpack_cb_user_count) = jut
                    jut = ""
                Else
                    jut = jut & wik(counta)
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Decodes "&lt;x&gt;x&lt;y&gt;y&lt;z&gt;z" tokens into the pick array, restarting the count at
    ''' 0. Each number is read with Val, so text that is not numeric becomes 0. When add_vertice
    ''' equals a vertex's index, that vertex is written twice. Example: "1x2y3z4x5y6z" with
    ''' add_vertice 0 gives (1,2,3), (1,2,3), (4,5,6) and a count of 3. Characters after the last
    ''' "z" are ignored.
    ''' </summary>
    Friend Sub decode_xyz_field_stringy_xyz_pick(ByVal wik As String, ByVal add_vertice As Integer)
        Dim counta As Integer = 0
        Dim jat As String = ""

        xyz_pick_count = 0

        If wik = "" Then Exit Sub

        ReDim xyz_pick_array(2, 1)

        For counta = 0 To wik.Length - 1
            If wik(counta) = "x" Then
                chk_array("xyz_pick", 7, 1, False)
                xyz_pick_array(0, xyz_pick_count) = Val(jat)
                jat = ""
            Else
                If wik(counta) = "y" Then
                    xyz_pick_array(1, xyz_pick_count) = Val(jat)
                    jat = ""
                Else
                    If wik(counta) = "z" Then
                        xyz_pick_array(2, xyz_pick_count) = Val(jat)
                        jat = ""
                        If add_vertice = xyz_pick_count Then
                            chk_array("xyz_pick", 7, 1, False)
                            xyz_pick_array(0, xyz_pick_count + 1) = xyz_pick_array(0, xyz_pick_count)
                            xyz_pick_array(1, xyz_pick_count + 1) = xyz_pick_array(1, xyz_pick_count)
                            xyz_pick_array(2, xyz_pick_count + 1) = xyz_pick_array(2, xyz_pick_count)
                            xyz_pick_count = xyz_pick_count + 1
                        End If
                        xyz_pick_count = xyz_pick_count + 1
                    Else
                        jat = jat & wik(counta)
                    End If
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Same token decoding and vertex duplication as decode_xyz_field_stringy_xyz_pick, but into
    ''' xyz_array and xyz_count. It uses the module-level DXFS_nik and DXFS_countax, so it shares
    ''' that state with any other code that uses them.
    ''' </summary>
    Friend Sub decode_xyz_field_stringy(ByVal wik As String, ByVal add_vertice As Integer)
        xyz_count = 0

        If wik = "" Then Exit Sub

        ReDim xyz_array(2, 5)
        DXFS_nik = ""

        For DXFS_countax = 0 To wik.Length - 1
            If wik(DXFS_countax) = "x" Then
                chk_array("xyz", 7, 1, False)
                xyz_array(0, xyz_count) = Val(DXFS_nik)
                DXFS_nik = ""
            Else
                If wik(DXFS_countax) = "y" Then
                    xyz_array(1, xyz_count) = Val(DXFS_nik)
                    DXFS_nik = ""
                Else
                    If wik(DXFS_countax) = "z" Then
                        xyz_array(2, xyz_count) = Val(DXFS_nik)
                        DXFS_nik = ""
                        If add_vertice = xyz_count Then
                            chk_array("xyz", 7, 1, False)
                            xyz_array(0, xyz_count + 1) = xyz_array(0, xyz_count)
                            xyz_array(1, xyz_count + 1) = xyz_array(1, xyz_count)
                            xyz_array(2, xyz_count + 1) = xyz_array(2, xyz_count)
                            xyz_count = xyz_count + 1
                        End If
                        xyz_count = xyz_count + 1
                    Else
                        DXFS_nik = DXFS_nik & wik(DXFS_countax)
                    End If
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Rewrites every stored data line, replacing each name equal to oldname with newname. Each
    ''' line is unpacked with unpack_data_linea and rebuilt with repack_data_line. Lines that unpack
    ''' to no entries are left as they were.
    ''' </summary>
    Friend Sub update_data_names(ByVal oldname As String, ByVal newname As String)
        Dim counta(1) As Integer
        Dim countb As Integer

        If data_count = 0 Then Exit Sub

        counta(0) = 0
        counta(1) = 0
        For counta(0) = 0 To data_count - 1
            unpack_data_linea(data(counta(0)))
            If unpack_data_count <> 0 Then
                For countb = 0 To unpack_data_count - 1
                    If unpack_data_name(countb) = oldname Then
                        unpack_data_name(countb) = newname
                    End If
                Next
                data(counta(0)) = repack_data_line()
            End If
        Next

    End Sub

    ''' <summary>
    ''' Joins the current unpack_listval entries, skipping empty ones, and then appends ki, with
    ''' seppa after each piece. Example: "a", "", "b" with seppa "," and ki "c" give "a,b,c,". When
    ''' ki is "", nothing is appended.
    ''' </summary>
    Friend Function repack_list_strings(ByVal seppa As String, ByVal ki As String) As String
        RLS_nik = ""

        If unpack_listval_countt = 0 Then GoTo skipddf
        For RLS_counta3 = 0 To unpack_listval_countt - 1
            If unpack_listval(RLS_counta3) <> "" Then RLS_nik = RLS_nik & unpack_listval(RLS_counta3) & seppa
        Next
skipddf:
        If ki <> "" Then RLS_nik = RLS_nik & ki & seppa
        Return RLS_nik
    End Function

    ''' <summary>
    ''' Splits wik on the single character ki into unpack_listval. Empty pieces between adjacent
    ''' separators are kept: "a,,b" gives "a", "", "b". Unlike the "~" parsers, a final piece with
    ''' no separator after it is still stored.
    ''' </summary>
    Friend Sub unpack_list_stringss(ByVal wik As String, ByVal ki As String)
        unpack_listval_countt = 0

        If wik = "" Then Exit Sub

        ULS_nik = ""
        For ULS_counta3 = 0 To wik.Length - 1
            If wik(ULS_counta3) = ki Then
                chk_array("listnum", 5, 1, False)
                unpack_listval(unpack_listval_countt) = ULS_nik
                unpack_listval_countt = unpack_listval_countt + 1
                ULS_nik = ""
            Else
                ULS_nik = ULS_nik & wik(ULS_counta3)
            End If
        Next
        If ULS_nik <> "" Then
            chk_array("listnum", 5, 1, False)
            unpack_listval(unpack_listval_countt) = ULS_nik
            unpack_listval_countt = unpack_listval_countt + 1
        End If
    End Sub

    ''' <summary>
    ''' Splits a "~"-terminated list into unpack_combo_data for load_listboxx; text after the last
    ''' "~" is dropped.
    ''' </summary>
    Friend Sub unpack_combo_line_squiggleTERMy(ByVal wik As String)
        Dim counta As Integer
        Dim jut As String = ""

        unpack_combo_count = 0
        If wik = "" Then Exit Sub

        For counta = 0 To wik.Length - 1
            If wik(counta) = "~" Then
                chk_array("unpack_combo", 5, 1, False)
                unpack_combo_data(unpack_combo_count) = jut
                unpack_combo_count = unpack_combo_count + 1
                jut = ""
            Else
                jut = jut & wik(counta)
            End If
        Next

    End Sub

    Friend Sub load_listboxx(ByVal bui As ListBox)
        Dim counta As Integer

        bui.Items.Clear()
        If unpack_combo_count = 0 Then Exit Sub

        For counta = 0 To unpack_combo_count - 1
            bui.Items.Add(unpack_combo_data(counta))
        Next
    End Sub

    ''' <summary>
    ''' Inverse of load_listboxx: the list's items joined, each ended by seppa.
    ''' </summary>
    Friend Function unload_listbox(ByVal bui As ListBox, ByVal seppa As String) As String
        Dim stk As String = ""
        For Each itm As Object In bui.Items
            stk &= CStr(itm) & seppa
        Next
        Return stk
    End Function

    ''' <summary>
    ''' Compiles the rule text into rule_commandd. "Í" ends a modifier token, "Á" ends one of five
    ''' slots, and "Ó" ends a rule. Slots 0, 2 and 4 name fields whose user values are looked up,
    ''' and slots 1 and 3 are literal separators. Modifiers apply only to the next slot and are then
    ''' reset: a cuts at "(", g cuts at the first space, b keeps the bracket contents, c pads on the
    ''' left, e adds a prefix and f adds a suffix.
    ''' </summary>
    Friend Sub trans_text(ByVal vik As String)
        Dim counta As Integer
        Dim ma, nik As String
        Dim countb, countc As Integer
        Dim countee As Integer

        Dim Prefixx, Inside, Suffixx As String

        Dim dotest As Boolean = False
        Dim lcon As Boolean = False
        Dim brack As Boolean = False

        Dim txt(4) As String

        rule_count = 0
        nik = ""
        ma = ""
        countb = 0
        countc = 0

        Prefixx = ""
        Suffixx = ""
        Inside = ""
        dotest = False
        lcon = False
        brack = False

        txt(0) = ""
        txt(1) = ""
        txt(2) = ""
        txt(3) = ""
        txt(4) = ""

        If vik = "" Then Exit Sub

        For counta = 0 To vik.Length - 1
            If vik(counta) = "Í" Then
                If ma <> "" Then

                    ' Only the first letter of a token is tested; for c, e and f, the rest of the
                    ' token is the text to use.
                    If Mid(ma, 1, 1) = "a" Then dotest = True
                    If Mid(ma, 1, 1) = "b" Then brack = True
                    If Mid(ma, 1, 1) = "g" Then lcon = True

                    If Len(ma) > 1 Then
                        If Mid(ma, 1, 1) = "c" Then Inside = Mid(ma, 2)

                        If Mid(ma, 1, 1) = "e" Then Prefixx = Mid(ma, 2)
                        If Mid(ma, 1, 1) = "f" Then Suffixx = Mid(ma, 2)
                    End If
                End If

                ma = ""

            Else
                If vik(counta) = "Á" Then
                    If countc = 0 Or countc = 2 Or countc = 4 Then
                        If ma <> "" Then
                            countee = get_field_index_from_name(ma)
                            If countee >= 0 Then
                                tp = fields_userdata(countee)
                                ' Fields of type 300 are converted with get_date_display_text
                                ' before the modifiers run.
                                If fields_typk(countee) = 300 Then tp = get_date_display_text(tp, countee)
                                If tp <> "" Then
                                    If dotest Then tp = extract_text_upto_char(tp, "(")
                                    If lcon Then tp = extract_text_upto_char(tp, " ")
                                    If brack Then tp = extract_text_inside_brackets(tp)
                                    ' Left-padding: Inside "000" and tp "7" give "0007", and Mid
                                    ' from position 4-3+1=2 leaves "007". Values as long as Inside
                                    ' or longer are kept whole.
                                    If Inside <> "" And tp <> "" _
                                        And Len(tp) < Len(Inside) Then
                                        tp = Inside + tp
                                        tp = Mid(tp, Len(tp) - Len(Inside) + 1)
                                    End If
                                    If tp <> "" Then txt(countc) = Prefixx & tp & Suffixx
                                End If
                            End If
                        End If
                    Else
                        txt(countc) = ma
                    End If
                    countc = countc + 1
                    ma = ""
                    Suffixx = ""
                    Prefixx = ""
                    Inside = ""
                    brack = False
                    dotest = False
                    lcon = False
                Else
                    If vik(counta) = "Ó" Then
                        nik = txt(0)
                        ' Separators are added only between filled slots. Separator 1 needs slots
                        ' 0 and 2. Separator 3 needs slots 2 and 4, or slots 0 and 4 when slot 2
                        ' is empty. Example: "A", "-", "", "/", "C" give "A/C".
                        If txt(0) <> "" And txt(2) <> "" Then nik = nik & txt(1)
                        nik = nik & txt(2)
                        If txt(2) <> "" And txt(4) <> "" Then
                            nik = nik & txt(3)
                        Else
                            If txt(2) = "" And txt(0) <> "" And txt(4) <> "" Then
                                nik = nik & txt(3)
                            End If
                        End If
                        nik = nik & txt(4)

                        ' A rule that builds to "" is not stored, so rule_count counts only
                        ' non-empty rules.
                        If nik <> "" Then
                            rule_commandd(rule_count) = nik
                            rule_count = rule_count + 1
                            chk_array("layerrule", 5, 1, False)
                        End If
                        ma = ""
                        txt(0) = ""
                        txt(1) = ""
                        txt(2) = ""
                        txt(3) = ""
                        txt(4) = ""
                        countc = 0
                        countb = countb + 1
                    Else
                        ma = ma & vik(counta)
                    End If
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Returns the index of the first field whose type is 100, or -1 if there is none.
    ''' </summary>
    Friend Function get_xyz_field_index() As Integer
        Dim counta As Integer
        For counta = 0 To fields_count - 1
            If fields_typk(counta) = 100 Then Return counta
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Swaps the bracketed part with the text before it: "Oak (Quercus)" becomes "Quercus (Oak)".
    ''' It uses the shared tp and tp2, overwriting their previous values.
    ''' </summary>
    Friend Function flip_bracketed_text(ByVal asa As String) As String
        If Trim(asa) = "" Then Return ""
        tp = Trim(extract_text_inside_brackets(asa))
        tp2 = Trim(extract_text_upto_char(asa, "("))
        Return tp & " " & "(" & tp2 & ")"
    End Function

    ''' <summary>
    ''' Returns the text before the first occurrence of charr, or the whole string if charr does not
    ''' occur. Example: "Smith (J)" with "(" gives "Smith ".
    ''' </summary>
    Friend Function extract_text_upto_char(ByVal fg As String, ByVal charr As String) As String
        Dim counta As Short
        Dim hu As String = ""

        For counta = 1 To Len(fg)
            If Mid(fg, counta, 1) = charr Then Return hu
            hu = hu & Mid(fg, counta, 1)
        Next

        Return hu
    End Function

    ''' <summary>
    ''' Collects the text inside every pair of brackets, joined by ", ". Example: "a (b) c (d)"
    ''' gives "b, d". Text outside brackets is dropped, and a "(" with no ")" collects to the end.
    ''' </summary>
    Friend Function extract_text_inside_brackets(ByVal fg As String) As String
        Dim counta As Short
        Dim suf As String = ""
        Dim yut As Boolean = False

        For counta = 1 To Len(fg)
            If Mid(fg, counta, 1) = "(" Then
                yut = True
                If suf <> "" Then suf = suf & ", "
            Else
                If Mid(fg, counta, 1) = ")" Then
                    yut = False
                Else
                    If yut Then suf = suf & Mid(fg, counta, 1)
                End If
            End If
        Next

        Return suf
    End Function

    ''' <summary>
    ''' Works only on the decoded xyz_array. The first vertex is copied into slot xyz_count so that
    ''' the last edge closes the ring, and x and y are summed using the trapezoid form of the
    ''' shoelace formula.
    ''' </summary>
    Friend Function getarrayPolygonArea() As Double
        'goes thru all points of specified polygon
        'adds (x(n+1)-x(n))*(y(n+1)+y(n))/2 relative to each point type 
        chk_array("xyz", 5, 1, False)
        xyz_array(0, xyz_count) = xyz_array(0, 0) 'add the beginning point as last point
        xyz_array(1, xyz_count) = xyz_array(1, 0) 'add the beginning point as last point
        getarrayPolygonArea = 0
        For i As Integer = 0 To xyz_count - 1 ' substituting point count
            getarrayPolygonArea = getarrayPolygonArea + (((xyz_array(0, i + 1) - xyz_array(0, i)) * (xyz_array(1, i + 1) + xyz_array(1, i))) / 2)
        Next
        ' Example with map_units_factor 1: the square (0,0), (1,0), (1,1), (0,1) gives terms 0, 0,
        ' -1 and 0. The sum is -1, and Abs makes the result 1, whatever the winding direction.
        getarrayPolygonArea = getarrayPolygonArea / map_units_factor
        getarrayPolygonArea = Math.Abs(getarrayPolygonArea / map_units_factor)

    End Function


End Module
