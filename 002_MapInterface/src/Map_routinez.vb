' Reads topic sections from a help file for message boxes, and loads and saves map data as a
' line-based text file of two-character "@" tags. The map data lives in shared parallel arrays.
' CHK_FM_arrayyy grows or trims each group of those arrays before an index is written.
' save_true_mapdata writes a header line, two filler lines and then tagged values;
' load_true_maparr skips those same three lines and fills the arrays, committing each record when
' its closing tag arrives. Because the two routines mirror each other tag for tag, a tag added to
' one must be added to the other.
Imports System.IO

Module Map_routinez


    Private ignore_dxf_text As Boolean = False
    Private find_text_count As Integer = 0
    Friend MR_system_work_path As String = ""
    Friend DXF_CONVERT_VERSION As Short = 401


    Friend Sub helpme(ByVal withwhat As String)
        MsgBox(get_help_text(withwhat), MsgBoxStyle.Information, "Help")

    End Sub
    ''' <summary>
    ''' Never returns an empty string: falls back to a fixed not-found message whenever get_da_help
    ''' yields nothing, whether the file is absent, unreadable or lacks the topic.
    ''' </summary>
    Friend Function get_help_text(ByVal withwot As String) As String
        Dim ttt As String

        ttt = get_da_help(False, withwot)

        If ttt = "" Then ttt = "Help file not found!"

        get_help_text = ttt


    End Function
    ''' <summary>
    ''' Returns the body of one topic from the help file, or an empty string on any failure, since
    ''' every exception is swallowed by the Catch.
    ''' </summary>
    Friend Function get_da_help(ByVal pak As Boolean, ByVal withwhat As String) As String
        Try

            Dim gotit As String = "", puki As Boolean = False

            Dim sammmy As String = MR_system_work_path & "\System\help_file.axr"

            If My.Computer.FileSystem.FileExists(sammmy) Then
            Else
                get_da_help = ""
                Exit Function
            End If

            If open_sr(sammmy) Then
            Else
                get_da_help = ""
                Exit Function
            End If


            ' A section begins at a trimmed line equal to "#" plus withwhat and ends at the next
            ' "#" line. Non-blank lines are joined with nl, and a blank line adds its own nl once
            ' text exists, so lines "a", "", "b" give "a", an empty line, "b", while leading
            ' blanks are dropped.
            While sr.Peek >= 0
                tp = Trim(sr.ReadLine)

                If tp = "" Then
                    If puki Then
                        If gotit <> "" Then gotit &= nl
                    End If
                Else
                    If Mid(tp, 1, 1) = "#" Then
                        If puki Then Exit While
                        If Len(tp) > Len(withwhat) Then
                            If Mid(tp, 2) = withwhat Then puki = True
                        End If
                    Else
                        If puki Then
                            If gotit <> "" Then gotit &= nl
                            gotit &= tp
                        End If
                    End If
                End If

            End While
            sr.Close()

            ' The two leading breaks are added only when a section was found, so an empty result
            ' stays empty.
            If gotit <> "" And pak Then
                gotit = nl & nl & gotit
            End If

            get_da_help = gotit
        Catch : get_da_help = ""
        End Try
    End Function

    ''' <summary>
    ''' Keeps one named group of parallel arrays the same length. Unforced, it grows only when the
    ''' upper bound is at or below count + actual_needed, to count + expand; e.g. circy_count 10,
    ''' bound 11, actual_needed 1 gives 11 &lt;= 11, so the new bound is 15. Forced, it sets the
    ''' bound to expand exactly, which can shrink the arrays.
    ''' </summary>
    Friend Sub CHK_FM_arrayyy(ByVal arak As String, ByVal expand As Integer, ByVal actual_needed As Integer, ByVal forceit As Boolean)
        If arak.ToLower() = "cirks" Then
            If forceit = False Then
                If circy_famy.GetUpperBound(0) <= circy_count + actual_needed Then
                    expand = circy_count + expand : forceit = True
                End If
            End If
            If forceit Then
                ReDim Preserve circy_x(expand)
                ReDim Preserve circy_y(expand)
                ReDim Preserve circy_rad(expand)
                ReDim Preserve circy_famy(expand)
            End If
        ElseIf arak.ToLower() = "dxf_layers" Then
            If forceit = False Then
                If nlayers.GetUpperBound(0) <= total_nlayers + actual_needed Then
                    expand = total_nlayers + expand : forceit = True
                End If
            End If
            If forceit Then
                ReDim Preserve nlayers_cadcol(expand)
                ReDim Preserve nlayers_prgcol(expand)
                ReDim Preserve nlayers(expand)
                ReDim Preserve nlayers_ltn(expand)
                ReDim Preserve nlayers_stata(expand)
            End If
        ElseIf arak.ToLower() = "lipodk" Then
            If forceit = False Then
                If lipkode.GetUpperBound(0) <= lipoo_total + actual_needed Then
                    expand = lipoo_total + expand : forceit = True
                End If
            End If
            If forceit Then
                ReDim Preserve lipodixx(expand)
                ReDim Preserve liplayy(expand)
                ReDim Preserve lipkode(expand)
                ReDim Preserve lipodizz(expand)
            End If
        ElseIf arak.ToLower() = "lipodk_text" Then
            If forceit = False Then
                If lipod_texti.GetUpperBound(0) <= lipoo_text_total + actual_needed Then
                    expand = lipoo_text_total + expand : forceit = True
                End If
            End If
            If forceit Then
                ReDim Preserve lipod_texti(expand)
            End If
        ElseIf arak.ToLower() = "lipod_xy_stak" Then
            If forceit = False Then
                ' The second dimension is the one checked and resized because ReDim Preserve can
                ' change only the last dimension; row 0 holds x and row 1 holds y.
                If lipod_xy_stak.GetUpperBound(1) <= lipod_xy_stak_totall + actual_needed Then
                    expand = lipod_xy_stak_totall + expand : forceit = True
                End If
            End If
            If forceit Then
                ReDim Preserve lipod_xy_stak(1, expand)
            End If
        ElseIf arak.ToLower() = "lipod_rsc_stak" Then
            If forceit = False Then
                If lipod_rz_stak_idd.GetUpperBound(0) <= lipod_rz_stak_total + actual_needed Then
                    expand = lipod_rz_stak_total + expand : forceit = True
                End If
            End If
            If forceit Then
                ReDim Preserve lipod_rz_stak_idd(expand)
                ReDim Preserve lipod_rz_stak_data(expand)
            End If
        Else
            ' An unrecognised group name resizes nothing and only shows a message, so later
            ' indexing into that group can fail.
            MsgBox("error chk_array" & nl & arak.ToLower())
        End If
    End Sub

    ''' <summary>
    ''' Returns 1 on success and -1 when the file is missing, cannot be opened or any line fails to
    ''' parse.
    ''' </summary>
    Friend Function load_true_maparr(ByVal sus As String) As Short
        On Error GoTo erep
        If Not File.Exists(sus) Then
            load_true_maparr = -1 : Exit Function
        End If
        Dim jlp As Integer = 0

        If open_sr(sus) = False Then
            load_true_maparr = -1
            Exit Function
        End If

        ' The header line is read and the reader closed, then the file is reopened below so
        ' parsing restarts from the top.
        tp = sr.ReadLine
        sr.Close()

        Select Case tp
            Case "AXdmp_901_Z012"
                'ok

        End Select

        If open_sr(sus) = False Then
            load_true_maparr = -1
            Exit Function
        End If

        tp = sr.ReadLine

        ' Slot 0 is prepared with default layer values as the pending record that the first layer
        ' block fills.
        total_nlayers = 0 : current_nlayers = -1
        CHK_FM_arrayyy("dxf_layers", 5, -1, True)

        nlayers(total_nlayers) = "" : nlayers_stata(total_nlayers) = True
        nlayers_ltn(total_nlayers) = 0
        nlayers_cadcol(total_nlayers) = 7
        nlayers_prgcol(total_nlayers) = get_col_from_cad(7)

        ignore_dxf_text = False

        map_dxf_statass = False
        clear_list_block_stats()
        find_text_count = -1
        reset_dxf_countz()
        ' Forcing size 0 leaves each record array with a single slot before the parse grows it.
        CHK_FM_arrayyy("lipodk_text", 0, -1, True)
        CHK_FM_arrayyy("lipod_xy_stak", 0, -1, True) : CHK_FM_arrayyy("lipod_rsc_stak", 0, -1, True)
        CHK_FM_arrayyy("lipodk", 0, -1, True)

        ' Skips the two "res" filler lines that save_true_mapdata writes after the header.
        tp = sr.ReadLine : tp = sr.ReadLine
        While sr.Peek >= 0
            tp = Trim(sr.ReadLine)
            ' Only lines of three or more characters starting with "@" count: a two-character tag,
            ' then the value from the third character. Separator lines and blanks are skipped; a
            ' bare "@E" is kept as an empty text entry.
            If Len(tp) > 2 Or tp = "@E" Then
                If Mid(tp, 1, 1) = "@" Then
                    If Mid(tp, 1, 2) = "@5" Then dxf_map_x1 = CDbl(Mid(tp, 3, Len(tp) - 2))
                    If Mid(tp, 1, 2) = "@6" Then dxf_map_x2 = CDbl(Mid(tp, 3, Len(tp) - 2))
                    If Mid(tp, 1, 2) = "@7" Then dxf_map_y1 = CDbl(Mid(tp, 3, Len(tp) - 2))
                    If Mid(tp, 1, 2) = "@8" Then dxf_map_y2 = CDbl(Mid(tp, 3, Len(tp) - 2))
                    If Mid(tp, 1, 2) = "@Q" Then map_units_factor = CInt(Mid(tp, 3, Len(tp) - 2))
                    If Mid(tp, 1, 2) = "@U" Then ignore_dxf_text = CBool(Mid(tp, 3, Len(tp) - 2))

                    ' Layer fields are written into the pending slot total_nlayers, and only "@P"
                    ' commits it: the count rises, the arrays grow if needed and the next slot
                    ' gets defaults. After two layer blocks total_nlayers is 2 and slot 2 holds
                    ' defaults.
                    If Mid(tp, 1, 2) = "@O" Then nlayers(total_nlayers) = Mid(tp, 3, Len(tp) - 2)
                    If Mid(tp, 1, 2) = "@M" Then nlayers_ltn(total_nlayers) = CShort(Mid(tp, 3, Len(tp) - 2))
                    If Mid(tp, 1, 2) = "@R" Then nlayers_cadcol(total_nlayers) = CInt(Mid(tp, 3, Len(tp) - 2))
                    If Mid(tp, 1, 2) = "@S" Then nlayers_prgcol(total_nlayers) = CInt(Mid(tp, 3, Len(tp) - 2))
                    If Mid(tp, 1, 2) = "@P" Then nlayers_stata(total_nlayers) = CBool(Mid(tp, 3, Len(tp) - 2)) : total_nlayers += 1 : CHK_FM_arrayyy("dxf_layers", 5, 1, False) : nlayers(total_nlayers) = "" : nlayers_ltn(total_nlayers) = 0 : nlayers_stata(total_nlayers) = True : nlayers_cadcol(total_nlayers) = 7 : nlayers_prgcol(total_nlayers) = get_col_from_cad(7)

                    ' Record fields fill slot lipoo_total until "@X" commits it. Save writes "@XX"
                    ' because a bare "@X" is only two characters and would fail the length filter
                    ' above.
                    If Mid(tp, 1, 2) = "@A" Then lipkode(lipoo_total) = CByte(Mid(tp, 3, Len(tp) - 2))
                    If Mid(tp, 1, 2) = "@B" Then liplayy(lipoo_total) = CByte(Mid(tp, 3, Len(tp) - 2))
                    If Mid(tp, 1, 2) = "@C" Then lipodixx(lipoo_total) = CInt(Mid(tp, 3, Len(tp) - 2))
                    If Mid(tp, 1, 2) = "@D" Then lipodizz(lipoo_total) = CInt(Mid(tp, 3, Len(tp) - 2))
                    If Mid(tp, 1, 2) = "@X" Then lipoo_total += 1 : CHK_FM_arrayyy("lipodk", 10000, 1, False)
                    ' Text entries are counted separately from records and converted back with the
                    ' same "^" argument that save passes to conv_1310_into_woop.
                    If Mid(tp, 1, 2) = "@E" Then CHK_FM_arrayyy("lipodk_text", 500, 1, False) : lipod_texti(lipoo_text_total) = Mid(tp, 3, Len(tp) - 2) : lipod_texti(lipoo_text_total) = conv_woop_into_1310(lipod_texti(lipoo_text_total), "^") : lipoo_text_total += 1
                    ' "@F" must come before its "@G": "@F" stores x at the current column and "@G"
                    ' stores y and commits the pair.
                    If Mid(tp, 1, 2) = "@F" Then CHK_FM_arrayyy("lipod_xy_stak", 10000, 1, False) : lipod_xy_stak(0, lipod_xy_stak_totall) = CDbl(Mid(tp, 3, Len(tp) - 2))
                    If Mid(tp, 1, 2) = "@G" Then lipod_xy_stak(1, lipod_xy_stak_totall) = CDbl(Mid(tp, 3, Len(tp) - 2)) : lipod_xy_stak_totall += 1
                    ' Same pairing for "@H" then "@I": the id is stored first and the data line
                    ' commits the entry.
                    If Mid(tp, 1, 2) = "@H" Then CHK_FM_arrayyy("lipod_rsc_stak", 500, 1, False) : lipod_rz_stak_idd(lipod_rz_stak_total) = CSByte(Mid(tp, 3, Len(tp) - 2))
                    If Mid(tp, 1, 2) = "@I" Then lipod_rz_stak_data(lipod_rz_stak_total) = CSng(Mid(tp, 3, Len(tp) - 2)) : lipod_rz_stak_total += 1

                End If
            End If
        End While
        sr.Close()


        ' Forcing each group to its count leaves the upper bound equal to the count, so one spare
        ' slot remains; 3 records give indices 0 to 3.
        CHK_FM_arrayyy("lipodk", lipoo_total, -1, True)
        CHK_FM_arrayyy("lipodk_text", lipoo_text_total, -1, True)
        CHK_FM_arrayyy("lipod_xy_stak", lipod_xy_stak_totall, -1, True) : CHK_FM_arrayyy("lipod_rsc_stak", lipod_rz_stak_total, -1, True)

        ' This flag gates saving, so a file with no "@X" records loads but cannot be saved back.
        If lipoo_total > 0 Then map_dxf_statass = True

        ' When the file held no layer blocks, the pending slot becomes a single default layer
        ' named "0".
        If total_nlayers = 0 Then
            nlayers(0) = "0"
            nlayers_ltn(0) = 0
            nlayers_stata(0) = True
            nlayers_cadcol(0) = 7
            nlayers_prgcol(0) = get_col_from_cad(7)
            total_nlayers = 1
        End If
        Return (1)
' Reached on any read error or failed conversion, e.g. a non-numeric value after "@5". Arrays and
' counters keep whatever was parsed before the error.
erep:
        If sr IsNot Nothing Then sr.Close()
        do_msgboz("Unknown Error on load system map", "", -1, "")

        Return (-1)

    End Function

    ''' <summary>
    ''' Returns False without writing when there is no record data or the writer cannot be created,
    ''' and True once the file is fully written.
    ''' </summary>
    Friend Function save_true_mapdata(ByVal muk As String) As Boolean

        Try

            If Not map_dxf_statass Then save_true_mapdata = False : Exit Function
            If lipoo_total = 0 Then save_true_mapdata = False : Exit Function

            If create_sw(muk) = False Then save_true_mapdata = False : Exit Function

            ' The header line is what load_true_maparr reads first, and the two "res" lines are
            ' the ones it skips unread.
            sw.WriteLine("AXdmp_901_Z012")
            sw.WriteLine("res")
            sw.WriteLine("res")
            sw.WriteLine("")

            sw.WriteLine("--------------")
            sw.WriteLine(": map data")

            sw.WriteLine("")
            sw.WriteLine("")
            sw.WriteLine("@5" & dxf_map_x1)
            sw.WriteLine("@6" & dxf_map_x2)
            sw.WriteLine("@7" & dxf_map_y1)
            sw.WriteLine("@8" & dxf_map_y2)
            sw.WriteLine("@Q" & map_units_factor)
            ' Booleans are written as True or False, which CBool reads back; numbers go through
            ' string concatenation here and CDbl or CInt on load, both using the current culture.
            sw.WriteLine("@U" & ignore_dxf_text)
            sw.WriteLine("--------------")

            Dim zz As Integer

            If total_nlayers <> 0 Then
                ' Each layer block ends with "@P" because load commits the layer on that tag.
                For zz = 0 To total_nlayers - 1
                    sw.WriteLine("@O" & nlayers(zz))
                    sw.WriteLine("@M" & nlayers_ltn(zz))
                    sw.WriteLine("@R" & nlayers_cadcol(zz))
                    sw.WriteLine("@S" & nlayers_prgcol(zz))
                    sw.WriteLine("@P" & nlayers_stata(zz))
                Next
            End If

            sw.WriteLine("--------------")


            ' Load is driven by tags, so the order of these sections does not matter to it, but
            ' within each pair the first tag must precede the committing one.
            If map_dxf_statass Then
                If lipoo_total <> 0 Then
                    For zz = 0 To lipoo_total - 1
                        sw.WriteLine("@A" & lipkode(zz))
                        sw.WriteLine("@B" & liplayy(zz))
                        sw.WriteLine("@C" & lipodixx(zz))
                        sw.WriteLine("@D" & lipodizz(zz))
                        sw.WriteLine("@XX")
                    Next
                End If
                If lipoo_text_total <> 0 Then
                    For zz = 0 To lipoo_text_total - 1
                        sw.WriteLine("@E" & conv_1310_into_woop(lipod_texti(zz), "^"))
                    Next
                End If
                If lipod_rz_stak_total <> 0 Then
                    For zz = 0 To lipod_rz_stak_total - 1
                        sw.WriteLine("@H" & lipod_rz_stak_idd(zz))
                        sw.WriteLine("@I" & lipod_rz_stak_data(zz))
                    Next
                End If
                If lipod_xy_stak_totall <> 0 Then
                    For zz = 0 To lipod_xy_stak_totall - 1
                        sw.WriteLine("@F" & lipod_xy_stak(0, zz))
                        sw.WriteLine("@G" & lipod_xy_stak(1, zz))
                    Next
                End If

            End If

            sw.Close()

        Catch
            ' Any write error closes the writer and returns False, which can leave a partly
            ' written file.
            close_sw_quietly()
            save_true_mapdata = False : Exit Function
        End Try

        save_true_mapdata = True
    End Function

End Module
