Partial Module main_modw


    ''' <summary>
    ''' Builds the whole screen in one pass, with the sizes chosen by edit_field_sizerr. All working
    ''' values live in shared DES_* globals rather than locals, so they keep their last values after
    ''' the call.
    ''' </summary>
    Friend Sub dsp_edit_screen()
        ' Both resets happen before the ignore check, so a skipped draw still leaves the photo
        ' count at zero and scrolling off.
        Photo_field_count = 0
        edit_scrn_can_scroll_right = False
        If ignore_dsp_edit_screen Then Return


        If esdisp Then
            ' A box 10 pixels or smaller in either direction is not drawn at all, and its old
            ' image stays in place.
            If Form1.epb.Width <= 10 Then Return
            If Form1.epb.Height <= 10 Then Return


            ' The old image is detached from the box before it is disposed, so the box never holds
            ' a disposed bitmap.
            If e_gra IsNot Nothing Then e_gra.Dispose()
            e_bit = New Bitmap(Form1.epb.Width, Form1.epb.Height)
            e_gra = Graphics.FromImage(e_bit)
            Dim old_ima As Image = Form1.epb.Image
            Form1.epb.Image = e_bit
            If old_ima IsNot Nothing Then old_ima.Dispose()

        Else

            If juga.epb.Width <= 10 Then Return
            If juga.epb.Height <= 10 Then Return
            If e_gra IsNot Nothing Then e_gra.Dispose()
            e_bit = New Bitmap(juga.epb.Width, juga.epb.Height)
            e_gra = Graphics.FromImage(e_bit)
            Dim old_imaj As Image = juga.epb.Image
            juga.epb.Image = e_bit
            If old_imaj IsNot Nothing Then old_imaj.Dispose()
        End If

        DES_maxalength = 0

        ' These defaults remain only when edit_field_sizerr is not 0, 1 or 2, because each of
        ' those blocks overwrites the values.
        DES_es_optbut_width = 25
        DES_es_bigcontrol_tit_height = 15
        DES_es_bigcontrol_txt_height = 10
        DES_es_control_txt_height = 14
        DES_es_control_txt_height_overload = 12
        DES_es_title_width = 35
        DES_es_control_width = 125
        DES_es_basic_control_height = 26
        DES_es_ms_control_height = 50
        DES_es_ms_control_reducedheightt = 50
        DES_es_bigtext_control_height = 66

        If edit_field_sizerr = 0 Then
            DES_es_optbut_width = 25
            DES_es_title_width = 35
            DES_es_control_width = 125
            DES_es_bigcontrol_tit_height = 15
            DES_es_ms_control_height = 80
            DES_es_ms_control_reducedheightt = 50
            DES_es_basic_control_height = 36
            DES_es_control_txt_height = 22
            DES_es_control_txt_height_overload = 12
            DES_es_bigtext_control_height = 90
            DES_es_bigcontrol_txt_height = 12
        End If


        If edit_field_sizerr = 1 Then
            DES_es_optbut_width = 35
            DES_es_title_width = 45
            DES_es_control_width = 185
            DES_es_bigcontrol_tit_height = 20
            DES_es_ms_control_height = 100
            DES_es_ms_control_reducedheightt = 50
            DES_es_basic_control_height = 41
            DES_es_control_txt_height = 27

            DES_es_control_txt_height_overload = 20
            DES_es_bigtext_control_height = 110
            DES_es_bigcontrol_txt_height = 17

        End If

        If edit_field_sizerr = 2 Then
            DES_es_optbut_width = 35
            DES_es_title_width = 45
            DES_es_control_width = 205
            DES_es_bigcontrol_tit_height = 40
            DES_es_ms_control_height = 120
            DES_es_ms_control_reducedheightt = 60
            DES_es_basic_control_height = 61
            DES_es_control_txt_height = 44

            DES_es_control_txt_height_overload = 20
            DES_es_bigtext_control_height = 130
            DES_es_bigcontrol_txt_height = 17

        End If

        DES_extra_y_inc = 0

        ' With a record selected, its field data is refreshed first so the texts read in the loop
        ' are current; without one, the cell and field selection are cleared.
        If current_index >= 0 Then
            update_fields_userdatar(current_index, 1, False)
        Else
            cell_select_stat = -1
            current_field = -1
        End If

        ' Colours go back to neutral on each draw. Because the disabled check runs after the
        ' marked check, a panel that is both marked and disabled ends up pink.
        DES_gpc = Color.WhiteSmoke
        Form1.es_mk_but.BackColor = Color.White
        Form1.es_ds_but.BackColor = Color.White
        Form1.epb_menu_pana.BackColor = Color.LightYellow

        ' With zero fields the method returns here, so the new bitmap is not cleared and neither
        ' box is refreshed.
        If fields_count = 0 Then Return

        If fields_svr_marked Then
            Form1.es_mk_but.BackColor = Color.LightGreen
            Form1.epb_menu_pana.BackColor = Color.LightGreen
        End If
        If fields_svr_disabledd Then
            Form1.es_ds_but.BackColor = Color.LightPink
            Form1.epb_menu_pana.BackColor = Color.LightPink
        End If

        e_gra.Clear(DES_gpc)
        ' The text stays empty when no record is selected, so only the titles and empty cells are
        ' drawn.
        DES_kontexttt = ""

        cell_txt_col.Color = Color.Black
        cell_bdr_col.Color = Color.Black

        DES_es_column_runna_x = 0
        DES_es_control_runna_y = 4
        ' The scroll value counts whole columns. With size 0 a column is 35+125+8 = 168 px, so a
        ' scroll of 2 starts drawing at x = -336 and hides the first two columns. A value at or
        ' past the last column count from the previous draw resets to 0.
        If edit_scrn_scroll_val >= edit_scrn_last_column_count Then edit_scrn_scroll_val = 0
        DES_es_column_runna_x = (DES_es_title_width + DES_es_control_width + 8) * edit_scrn_scroll_val * -1

        ' The count restarts at one column and grows with each wrap during this draw.
        edit_scrn_last_column_count = 1

        For DES_cas = 0 To fields_count - 1

            DES_do_a_overflow_txt = 0
            DES_kontrol_txt_hgtt = DES_es_control_txt_height
            DES_extra_y_inc = 0
            ' A new StringFormat is built for each field so the content text always starts as
            ' left-aligned, vertically centred and ellipsis-trimmed.
            format_modablee = New StringFormat
            format_modablee.Trimming = StringTrimming.EllipsisCharacter
            format_modablee.Alignment = StringAlignment.Near
            format_modablee.LineAlignment = StringAlignment.Center
            DES_row_control_lab_hgt = DES_es_basic_control_height

            If current_index >= 0 Then
                DES_kontexttt = get_list_edit_screen_usertext(DES_cas, True)
            End If


            ' For type 102, the title gets its own row above the cell, so DES_extra_y_inc holds
            ' that title row's height for the wrap and advance sums.
            If fields_typk(DES_cas) = 102 Then
                DES_row_control_lab_hgt = DES_es_bigtext_control_height
                DES_kontrol_txt_hgtt = DES_es_bigcontrol_txt_height
                DES_extra_y_inc = DES_es_bigcontrol_tit_height
            End If

            ' For these types, long text switches to the smaller overload font height. With size
            ' 1, a longest text of 15 characters is over 11, so the font drops from 27 to 20 px.
            If fields_typk(DES_cas) = 300 Or fields_typk(DES_cas) = 100 Or fields_typk(DES_cas) = 101 Or fields_typk(DES_cas) = 106 Or fields_typk(DES_cas) = 200 Or fields_typk(DES_cas) = 105 Or fields_typk(DES_cas) = 130 Or fields_typk(DES_cas) = 201 Or fields_typk(DES_cas) = 555 Or fields_typk(DES_cas) = 557 Then
                DES_maxalength = get_max_mult_text_lengthh(DES_kontexttt)
                If edit_field_sizerr = 2 Then
                    If DES_maxalength > 7 Then DES_kontrol_txt_hgtt = DES_es_control_txt_height_overload
                Else
                    If edit_field_sizerr = 1 Then
                        If DES_maxalength > 11 Then DES_kontrol_txt_hgtt = DES_es_control_txt_height_overload
                    Else
                        If DES_maxalength > 12 Then DES_kontrol_txt_hgtt = DES_es_control_txt_height_overload
                    End If
                End If
            End If

            If fields_typk(DES_cas) = 120 Then
                DES_row_control_lab_hgt = DES_es_bigtext_control_height
                DES_kontrol_txt_hgtt = DES_es_bigcontrol_txt_height
                DES_extra_y_inc = DES_es_bigcontrol_tit_height
            End If

            ' Type 103 decides its height from the longest text and glesut_ret_line_count. With
            ' short text and several lines, size 1 gives a 100 px cell with the font cut from 27
            ' to 17 px.
            If fields_typk(DES_cas) = 103 Then
                DES_maxalength = get_max_mult_text_lengthh(DES_kontexttt)
                If DES_maxalength > 12 Then
                    DES_kontrol_txt_hgtt = 14
                    If glesut_ret_line_count > 1 Then DES_row_control_lab_hgt = DES_es_ms_control_reducedheightt
                Else
                    If glesut_ret_line_count > 1 Then
                        DES_row_control_lab_hgt = DES_es_ms_control_height
                        DES_kontrol_txt_hgtt -= 10
                    End If
                End If

                ' Only three lines fit, so the extra lines become a badge count; for example, 5
                ' lines draws "+2".
                If glesut_ret_line_count > 3 Then
                    DES_do_a_overflow_txt = glesut_ret_line_count - 3
                End If
            End If


            If fields_typk(DES_cas) = 400 Then DES_kontrol_txt_hgtt = 14

            ' Type 108 does not call get_max_mult_text_lengthh here, so it reads
            ' glesut_ret_line_count as earlier code left it.
            If fields_typk(DES_cas) = 108 Then
                If glesut_ret_line_count > 1 Then
                    DES_row_control_lab_hgt = DES_es_ms_control_height
                    If glesut_ret_line_count > 3 Then
                        DES_do_a_overflow_txt = glesut_ret_line_count - 3
                    End If
                    If edit_field_sizerr = 2 Then DES_kontrol_txt_hgtt -= 10
                End If
            End If


            ' A row that would pass the box bottom starts a new column at y = 4. For example, with
            ' a 400 px box, y = 380 and a 36 px row, 416 > 400 forces a wrap.
            If esdisp Then
                If DES_es_control_runna_y + DES_row_control_lab_hgt + DES_extra_y_inc > Form1.epb.Height Then
                    DES_es_control_runna_y = 4
                    edit_scrn_last_column_count += 1
                    DES_es_column_runna_x += (DES_es_title_width + DES_es_control_width + 8)
                    ' The flag is set only when a newly started column would reach the right edge,
                    ' so there is content the scroll can reveal.
                    If DES_es_column_runna_x + DES_es_title_width + DES_es_control_width + 8 >= Form1.epb.Width Then edit_scrn_can_scroll_right = True
                End If
            Else
                ' The juga box wraps columns the same way but never sets the scroll flag.
                If DES_es_control_runna_y + DES_row_control_lab_hgt + DES_extra_y_inc > juga.epb.Height Then
                    DES_es_control_runna_y = 4
                    edit_scrn_last_column_count += 1
                    DES_es_column_runna_x += (DES_es_title_width + DES_es_control_width + 8)
                End If
            End If


            ' For types 120 and 102 the title spans the full column width above the cell; other
            ' titles sit to the left of the cell at the full row height.
            gp_pen.Color = Color.Gray
            gp_pen.Width = 1
            'title
            If fields_typk(DES_cas) = 120 Or fields_typk(DES_cas) = 102 Then
                drawRect.X = DES_es_column_runna_x
                drawRect.Y = DES_es_control_runna_y
                drawRect.Width = DES_es_control_width + DES_es_title_width
                drawRect.Height = DES_es_bigcontrol_tit_height
            Else
                drawRect.X = DES_es_column_runna_x
                drawRect.Y = DES_es_control_runna_y
                drawRect.Width = DES_es_title_width
                drawRect.Height = DES_row_control_lab_hgt
            End If


            ' The title rectangle is stored per field, after any column wrap, so it matches what
            ' was painted.
            fields_tit_recT(DES_cas).X = drawRect.X
            fields_tit_recT(DES_cas).Y = drawRect.Y
            fields_tit_recT(DES_cas).Width = drawRect.Width
            fields_tit_recT(DES_cas).Height = drawRect.Height

            ' The juga box highlights the field at modification_index in orange, while Form1
            ' highlights current_field. The highlight is a separate fill painted before the title
            ' text.
            If esdisp = False Then
                If modification_index = DES_cas Then
                    cell_bg_col.Color = Color.Orange
                    e_gra.FillRectangle(cell_bg_col, drawRect)
                    e_gra.DrawRectangle(gp_pen, drawRect)
                End If
            Else
                If current_field = DES_cas Then
                    cell_bg_col.Color = fld_scell_bg_col
                    e_gra.FillRectangle(cell_bg_col, drawRect)
                    gp_pen.Color = Color.DarkViolet
                    e_gra.DrawRectangle(gp_pen, drawRect)
                End If
            End If

            atext = fields_edittitle(DES_cas)
            If pb_txta IsNot Nothing Then pb_txta.Dispose()
            ' Size 2 uses a 12 px title font; all other sizes use 10 px.
            If edit_field_sizerr = 2 Then pb_txta = New Font("Microsoft Sans Serif", 12, GraphicsUnit.Pixel) Else pb_txta = New Font("Microsoft Sans Serif", 10, GraphicsUnit.Pixel)

            ' Full-width titles are drawn left-aligned; side titles are centred in their narrow
            ' cell.
            If fields_typk(DES_cas) = 120 Or fields_typk(DES_cas) = 102 Then
                e_gra.DrawString(atext, pb_txta, cell_txt_col, drawRect, format_left)
            Else
                e_gra.DrawString(atext, pb_txta, cell_txt_col, drawRect, format_centree)
            End If
            'control
            gp_pen.Color = Color.Gray
            gp_pen.Width = 1
            ' Content cell colour, from lowest to highest priority: white, then
            ' silver/WhiteSmoke/error red, then the orange modification mark.
            cell_bg_col.Color = Color.White

            ' Error colours appear only in Form1 mode with a record selected. Types 200, 201, 202
            ' and 555 use light salmon instead of red; in the juga box an errored cell stays
            ' white.
            If fields_data_error(DES_cas) >= 0 Then
                If esdisp Then
                    If current_index >= 0 Then
                        cell_bg_col.Color = Color.Red
                        If fields_typk(DES_cas) = 200 Or fields_typk(DES_cas) = 201 Or fields_typk(DES_cas) = 202 Or fields_typk(DES_cas) = 555 Then cell_bg_col.Color = Color.LightSalmon
                    End If
                End If
            Else
                ' Without an error, types 200, 201, 202 and 555 are silver, and any other field
                ' not flagged in fields_mandatoryy(1, …) is WhiteSmoke.
                If fields_typk(DES_cas) = 200 Or fields_typk(DES_cas) = 201 Or fields_typk(DES_cas) = 202 Or fields_typk(DES_cas) = 555 Then
                    cell_bg_col.Color = Color.Silver
                Else

                    If Not fields_mandatoryy(1, DES_cas) Then cell_bg_col.Color = Color.WhiteSmoke
                End If
            End If


            ' In the juga box, the modified field's cell is orange even if it has an error colour.
            If esdisp = False Then
                If modification_index = DES_cas Then
                    cell_bg_col.Color = Color.Orange
                End If
            End If

            If fields_typk(DES_cas) = 120 Or fields_typk(DES_cas) = 102 Then
                drawRect.Y = DES_es_control_runna_y + DES_es_bigcontrol_tit_height
                drawRect.X = DES_es_column_runna_x
                drawRect.Width = DES_es_control_width + DES_es_title_width
                drawRect.Height = DES_row_control_lab_hgt
            Else
                drawRect.Y = DES_es_control_runna_y
                drawRect.X = DES_es_column_runna_x + DES_es_title_width
                drawRect.Width = DES_es_control_width
                drawRect.Height = DES_row_control_lab_hgt
                ' Type 202 keeps the full control width, because its option buttons are never
                ' drawn.
                If fields_typk(DES_cas) = 202 Then

                Else
                    ' Option buttons take space from the cell's right side. With size 0, one
                    ' button gives 125-(25+3) = 97 px, and two buttons give 97-25 = 72 px.
                    If fields_typk(DES_cas) <> 500 Then
                        If fields_aux_option_1(DES_cas) <> 0 Then
                            drawRect.Width = DES_es_control_width - (DES_es_optbut_width + 3)
                        End If
                        If fields_aux_option_2(DES_cas) <> 0 Then
                            drawRect.Width = DES_es_control_width - (DES_es_optbut_width + 3)
                            If fields_aux_option_1(DES_cas) <> 0 Then drawRect.Width = drawRect.Width - DES_es_optbut_width
                        End If
                    End If
                End If
            End If
            e_gra.FillRectangle(cell_bg_col, drawRect)
            ' The violet border marks current_field in both modes, unlike the title highlight,
            ' which depends on the mode.
            If current_field = DES_cas Then gp_pen.Color = Color.DarkViolet
            e_gra.DrawRectangle(gp_pen, drawRect)

            ' The content rectangle is stored after the option-button narrowing, so it excludes
            ' the buttons.
            fields_cont_rect(DES_cas).X = drawRect.X
            fields_cont_rect(DES_cas).Y = drawRect.Y
            fields_cont_rect(DES_cas).Width = drawRect.Width
            fields_cont_rect(DES_cas).Height = drawRect.Height

            pb_txta.Dispose()
            ' The content text uses the per-field height chosen above, from 14 px up to 44 px.
            pb_txta = New Font("Microsoft Sans Serif", DES_kontrol_txt_hgtt, GraphicsUnit.Pixel)
            e_gra.DrawString(DES_kontexttt, pb_txta, cell_txt_col, drawRect, format_modablee)

            gp_pen.Color = Color.Gray
            ' The overflow badge is a 25×14 box in the content cell's bottom-right corner. Its
            ' drawing changes drawRect, which only types 103 and 108 can trigger.
            If DES_do_a_overflow_txt <> 0 Then
                drawRect.Y += (drawRect.Height - 14)
                drawRect.X += (drawRect.Width - 25)
                drawRect.Width = 25
                drawRect.Height = 14
                cell_bg_col.Color = Color.LightYellow
                e_gra.FillRectangle(cell_bg_col, drawRect)
                e_gra.DrawRectangle(gp_pen, drawRect)
                pb_txta.Dispose()
                pb_txta = New Font("Microsoft Sans Serif", 10, GraphicsUnit.Pixel)
                e_gra.DrawString("+" & DES_do_a_overflow_txt, pb_txta, cell_txt_col, drawRect, format_centree)
            End If

            ' drawRect is still the content rectangle here, because type 500 never sets an
            ' overflow count. Values 1 to 5 pick one of the five tree images; any other value
            ' draws nothing.
            If fields_typk(DES_cas) = 500 Then
                DES_kul = Val(fields_userdata(DES_cas))
                If DES_kul = 1 Then e_gra.DrawImage(My.Resources.treeshapes_1_hoz, drawRect)
                If DES_kul = 2 Then e_gra.DrawImage(My.Resources.treeshapes_2_hoz, drawRect)
                If DES_kul = 3 Then e_gra.DrawImage(My.Resources.treeshapes_3_hoz, drawRect)
                If DES_kul = 4 Then e_gra.DrawImage(My.Resources.treeshapes_5_hoz, drawRect)
                If DES_kul = 5 Then e_gra.DrawImage(My.Resources.treeshapes_6_hoz, drawRect)

            End If

            'extra option button in cell?
            If fields_typk(DES_cas) <> 202 Then
                ' The first button sits against the column's right edge and takes the full row
                ' height. Its rectangle is stored in fields_but_rect1.
                If fields_aux_option_1(DES_cas) <> 0 Then


                    cell_bg_col.Color = Color.WhiteSmoke
                    drawRect.Y = DES_es_control_runna_y
                    drawRect.X = DES_es_column_runna_x + DES_es_title_width + DES_es_control_width - DES_es_optbut_width
                    drawRect.Width = DES_es_optbut_width
                    drawRect.Height = DES_row_control_lab_hgt
                    e_gra.FillRectangle(cell_bg_col, drawRect)
                    e_gra.DrawRectangle(gp_pen, drawRect)
                    fields_but_rect1(DES_cas).X = drawRect.X
                    fields_but_rect1(DES_cas).Y = drawRect.Y
                    fields_but_rect1(DES_cas).Width = drawRect.Width
                    fields_but_rect1(DES_cas).Height = drawRect.Height
                    ' Codes 1, 2 and 3 show "+", ">" and ">>"; any other non-zero code shows "?".
                    tp = "?"
                    If fields_aux_option_1(DES_cas) = 1 Then
                        tp = "+"
                    End If
                    If fields_aux_option_1(DES_cas) = 2 Then
                        tp = ">"
                    End If
                    If fields_aux_option_1(DES_cas) = 3 Then
                        tp = ">>"
                    End If
                    pb_txta.Dispose()
                    If edit_field_sizerr > 0 Then pb_txta = New Font("Microsoft Sans Serif", 18, GraphicsUnit.Pixel) Else pb_txta = New Font("Microsoft Sans Serif", 12, GraphicsUnit.Pixel)
                    e_gra.DrawString(tp, pb_txta, cell_txt_col, drawRect, format_centree)

                End If

                ' With both buttons at size 0, the content ends at +107, button 2 covers +110 to
                ' +132 and button 1 covers +135 to +160, relative to the column x. That leaves 3
                ' px gaps.
                If fields_aux_option_2(DES_cas) <> 0 Then
                    cell_bg_col.Color = Color.WhiteSmoke
                    drawRect.Y = DES_es_control_runna_y
                    drawRect.Width = DES_es_optbut_width
                    drawRect.X = DES_es_column_runna_x + DES_es_title_width + DES_es_control_width - DES_es_optbut_width
                    If fields_aux_option_1(DES_cas) <> 0 Then
                        drawRect.X -= DES_es_optbut_width
                        drawRect.Width -= 3
                    End If
                    drawRect.Height = DES_row_control_lab_hgt
                    e_gra.FillRectangle(cell_bg_col, drawRect)
                    e_gra.DrawRectangle(gp_pen, drawRect)
                    fields_but_rect2(DES_cas).X = drawRect.X
                    fields_but_rect2(DES_cas).Y = drawRect.Y
                    fields_but_rect2(DES_cas).Width = drawRect.Width
                    fields_but_rect2(DES_cas).Height = drawRect.Height
                    ' The second button has no "+" glyph: code 2 shows ">", code 3 shows ">>", and
                    ' anything else shows "?".
                    tp = "?"
                    If fields_aux_option_2(DES_cas) = 2 Then tp = ">"
                    If fields_aux_option_2(DES_cas) = 3 Then tp = ">>"
                    pb_txta.Dispose()
                    If edit_field_sizerr > 0 Then pb_txta = New Font("Microsoft Sans Serif", 18, GraphicsUnit.Pixel) Else pb_txta = New Font("Microsoft Sans Serif", 12, GraphicsUnit.Pixel)
                    e_gra.DrawString(tp, pb_txta, cell_txt_col, drawRect, format_centree)

                End If

            End If
            ' The next row starts 2 px below this one, plus the separate title row for types 120
            ' and 102.
            DES_es_control_runna_y += (DES_row_control_lab_hgt + 2 + DES_extra_y_inc)

            ' A panel line adds 4 px above a grey separator the width of the column and 7 px below
            ' it.
            If fields_panel_line(DES_cas) Then
                DES_es_control_runna_y += 4
                gp_pen.Color = Color.Gray
                e_gra.DrawLine(gp_pen, DES_es_column_runna_x, DES_es_control_runna_y, DES_es_column_runna_x + DES_es_title_width + DES_es_control_width, DES_es_control_runna_y)
                DES_es_control_runna_y += (4 + 3)
            End If
        Next


        ' Photos are drawn only in the Form1 box, below the last field row and in the same column
        ' flow.
        If esdisp Then
            If unpack_svr_ima_NOT_FIELDS <> "" Then
                unpack_list_stringss(unpack_svr_ima_NOT_FIELDS, "|")
                ' An empty list jumps past the photo drawing, keeping Photo_field_count at the 0
                ' set at the top.
                If unpack_listval_countt = 0 Then GoTo skp_ima_dspp

                ' The arrays are resized to the full list length, because every entry, found or
                ' not, takes one slot.
                ReDim Photo_field_fullthumbpath(unpack_listval_countt - 1)
                ReDim Photo_field_fullpathh(unpack_listval_countt - 1)
                ReDim Photo_field_idd(unpack_listval_countt - 1)
                ReDim Photo_field_ima_rectt(unpack_listval_countt - 1)
                Photo_field_count = 0

                For DES_kul = 0 To unpack_listval_countt - 1
                    ' Each id is looked up in the photo tables. A found photo stores both its full
                    ' path and its thumbnail path under photo_Mainpath.
                    DES_fm = get_photo_index_from_id(Val(unpack_listval(DES_kul)))
                    If DES_fm >= 0 Then
                        Photo_field_idd(Photo_field_count) = Val(unpack_listval(DES_kul))
                        Photo_field_fullpathh(Photo_field_count) = photo_Mainpath & System.IO.Path.DirectorySeparatorChar & photo_pathh(DES_fm)
                        Photo_field_fullthumbpath(Photo_field_count) = photo_Mainpath & System.IO.Path.DirectorySeparatorChar & photo_Thpath(DES_fm)
                        Photo_field_count += 1
                    Else
                        ' A missing photo keeps its slot with id -1. Its thumbnail path is never
                        ' set, so File.Exists is false for it below and "Image Not Found" is
                        ' drawn.
                        Photo_field_idd(Photo_field_count) = -1
                        Photo_field_fullpathh(Photo_field_count) = ""
                        Photo_field_count += 1
                    End If
                Next
                ' The control width is reused as the square tile size, overwriting the field
                ' layout value for the rest of this call.
                DES_es_control_width = 160
                If edit_field_sizerr = 0 Then DES_es_control_width = 160
                If edit_field_sizerr = 1 Then DES_es_control_width = 230
                If edit_field_sizerr = 2 Then DES_es_control_width = 250

                DES_bar_hgt = 22
                DES_es_control_runna_y += (4)
                DES_mid_x = DES_es_control_width / 2
                gp_pen.Width = 1
                gp_pen.Color = Color.Black
                ' A current photo index past the new count is cleared to -1, so no bar is drawn.
                If Photo_field_current >= Photo_field_count Then Photo_field_current = -1
                For DES_kul = 0 To Photo_field_count - 1
                    ' Only the current photo gets a 22 px button bar above its tile, so tiles
                    ' differ in height.
                    DES_bar_hgt = 0
                    If Photo_field_current = DES_kul Then DES_bar_hgt = 22
                    DES_legal_image = False
                    ' Photo columns wrap like field columns, but each column is only the tile
                    ' width plus 8 px, with no title part.
                    If DES_es_control_runna_y + DES_es_control_width + DES_bar_hgt > Form1.epb.Height Then
                        DES_es_control_runna_y = 4
                        edit_scrn_last_column_count += 1
                        DES_es_column_runna_x += (DES_es_control_width + 8)
                        If DES_es_column_runna_x + DES_es_control_width + 8 >= Form1.epb.Width Then edit_scrn_can_scroll_right = True
                    End If

                    ' DES_field_ima_rect covers the bar and the tile. Photo_field_ima_rectt covers
                    ' only the square below the bar.
                    DES_field_ima_rect.Y = DES_es_control_runna_y
                    DES_field_ima_rect.X = DES_es_column_runna_x
                    DES_field_ima_rect.Width = DES_es_control_width
                    DES_field_ima_rect.Height = DES_es_control_width + DES_bar_hgt
                    Photo_field_ima_rectt(DES_kul) = DES_field_ima_rect
                    Photo_field_ima_rectt(DES_kul).Y = DES_es_control_runna_y + DES_bar_hgt
                    Photo_field_ima_rectt(DES_kul).Height = DES_es_control_width


                    ' The bar holds delete at the left, open at the right, and up/down around the
                    ' middle. With size 0, mid = 80, so up spans +56 to +78 and down spans +82 to
                    ' +104.
                    If Photo_field_current = DES_kul Then
                        Photo_field_del_rectt = DES_field_ima_rect
                        Photo_field_del_rectt.Height = DES_bar_hgt
                        Photo_field_del_rectt.Width = 22
                        Photo_field_open_rect = Photo_field_del_rectt
                        Photo_field_open_rect.X = Photo_field_open_rect.X + DES_es_control_width - 22
                        Photo_field_up_rect = Photo_field_del_rectt
                        Photo_field_up_rect.X = DES_field_ima_rect.X + (DES_mid_x - 24)
                        Photo_field_down_rect = Photo_field_up_rect
                        Photo_field_down_rect.X = DES_field_ima_rect.X + (DES_mid_x + 2)

                    End If


                    ' The tile is filled with whatever colour cell_bg_col held after the last
                    ' field drawn.
                    e_gra.FillRectangle(cell_bg_col, DES_field_ima_rect)
                    If System.IO.File.Exists(Photo_field_fullthumbpath(DES_kul)) Then DES_legal_image = True

                    If DES_legal_image Then
                        Try
                            ' The thumbnail is fitted into the square by get_targ_rect from its
                            ' own size, and the stored rectangle becomes that fitted area.
                            Dim dsk As Image = New Bitmap(Photo_field_fullthumbpath(DES_kul))


                            Photo_field_ima_rectt(DES_kul) = get_targ_rect(Photo_field_ima_rectt(DES_kul).X, Photo_field_ima_rectt(DES_kul).Y, dsk.Width, dsk.Height, Photo_field_ima_rectt(DES_kul).Width, Photo_field_ima_rectt(DES_kul).Height)
                            e_gra.DrawImage(dsk, Photo_field_ima_rectt(DES_kul))
                            If dsk IsNot Nothing Then dsk.Dispose()
                        Catch
                            ' Any failure while loading or drawing the thumbnail leaves a text
                            ' message in the tile instead of stopping the whole draw.
                            e_gra.DrawString("System Error", pb_txt10, Brushes.Black, Photo_field_ima_rectt(DES_kul))
                        End Try
                    Else
                        e_gra.DrawString("Image Not Found", pb_txt10, Brushes.Black, Photo_field_ima_rectt(DES_kul))
                    End If
                    ' The current tile gets a 2 px orange frame. The pen is then set back to 1 px
                    ' black for the button glyphs and the later tiles.
                    If Photo_field_current <> DES_kul Then
                        e_gra.DrawRectangle(gp_pen, DES_field_ima_rect)
                    Else
                        gp_pen.Width = 2
                        gp_pen.Color = Color.Orange
                        e_gra.DrawRectangle(gp_pen, DES_field_ima_rect)
                        gp_pen.Width = 1
                        gp_pen.Color = Color.Black

                        e_gra.FillRectangle(Brushes.LightSalmon, Photo_field_del_rectt)
                        e_gra.DrawRectangle(gp_pen, Photo_field_del_rectt)
                        e_gra.DrawLine(gp_pen, Photo_field_del_rectt.X + 4, Photo_field_del_rectt.Y + 4, Photo_field_del_rectt.X + Photo_field_del_rectt.Width - 4, Photo_field_del_rectt.Y + Photo_field_del_rectt.Height - 4)
                        e_gra.DrawLine(gp_pen, Photo_field_del_rectt.X + 4, Photo_field_del_rectt.Y + Photo_field_del_rectt.Height - 4, Photo_field_del_rectt.X + Photo_field_del_rectt.Width - 4, Photo_field_del_rectt.Y + 4)

                        e_gra.FillRectangle(Brushes.LightGreen, Photo_field_open_rect)
                        e_gra.DrawRectangle(gp_pen, Photo_field_open_rect)
                        ' The open button shows a 14 px circle centred in its box.
                        sx1 = Photo_field_open_rect.X + (Photo_field_open_rect.Width / 2)
                        sy1 = Photo_field_open_rect.Y + (Photo_field_open_rect.Height / 2)
                        e_gra.DrawEllipse(gp_pen, sx1 - 7, sy1 - 7, 14, 14)

                        e_gra.FillRectangle(Brushes.LightGray, Photo_field_up_rect)
                        e_gra.DrawRectangle(gp_pen, Photo_field_up_rect)
                        ' The up glyph is a chevron from the bottom corners to a top-centre point
                        ' 4 px below the bar's top; the down glyph mirrors it.
                        sx1 = Photo_field_up_rect.X + (Photo_field_up_rect.Width / 2)
                        sy1 = Photo_field_up_rect.Y + 4

                        e_gra.DrawLine(gp_pen, Photo_field_up_rect.X + 4, Photo_field_up_rect.Y + Photo_field_up_rect.Height - 4, sx1, sy1)
                        e_gra.DrawLine(gp_pen, Photo_field_up_rect.X + Photo_field_up_rect.Width - 4, Photo_field_up_rect.Y + Photo_field_up_rect.Height - 4, sx1, sy1)

                        e_gra.FillRectangle(Brushes.LightGray, Photo_field_down_rect)
                        e_gra.DrawRectangle(gp_pen, Photo_field_down_rect)
                        sx1 = Photo_field_down_rect.X + (Photo_field_down_rect.Width / 2)
                        sy1 = Photo_field_down_rect.Y + Photo_field_down_rect.Height - 4

                        e_gra.DrawLine(gp_pen, Photo_field_down_rect.X + 4, Photo_field_down_rect.Y + 4, sx1, sy1)
                        e_gra.DrawLine(gp_pen, Photo_field_down_rect.X + Photo_field_down_rect.Width - 4, Photo_field_down_rect.Y + 4, sx1, sy1)

                    End If

                    ' The next tile starts 4 px below this one, counting this tile's bar if it has
                    ' one.
                    DES_es_control_runna_y += (4 + DES_es_control_width + DES_bar_hgt)

                Next

            End If
skp_ima_dspp:
        End If

        ' Only the box that was drawn is refreshed; the status bar update applies to the Form1
        ' screen only.
        If esdisp Then
            Form1.epb.Refresh()
            Form1.do_status_barr()
        Else
            juga.epb.Refresh()
        End If

    End Sub


End Module
