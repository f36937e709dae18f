' Draws the record list as a grid on lpb and turns mouse and wheel events on lpb and on the edit
' screen epb into scrolling, selection, column resizing and field edits. The list state is shared
' form state that the mouse handlers change before calling disp_screens to redraw: the top row
' row_line_masterr, the first field column clm_field_master, current_index, current_field and the
' block selection. dsp_list_screenn in turn stores the row height, the row count and the scroll
' bar rectangles that the handlers hit-test against. Field edits go through edit_the_fieldy and
' the aux button handlers, which unpack data(current_index), replace one field and repack the line
' into data.
Imports System.Math
Imports System.Net.Mail
Imports Microsoft.Win32


Partial Class Form1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Draws the record list into lpb: a header of grid titles (list_header_factorr rows high), a
    ''' first column with the row header text (field 0, or fields 0 and 1), then the fields from
    ''' clm_field_master on, one row per record from row_line_masterr on, and the scroll bars unless
    ''' hide_sbarzz; the list tool bar is hidden with hide_listTBAR. It sets the row height, rows on
    ''' screen, column count, first column width and slider rectangles that the mouse code reads.
    ''' </summary>
    Friend Sub dsp_list_screenn()
        ' While ignore_dsp_list_screen is set, nothing is drawn and lpb keeps the image it last
        ' showed.
        If ignore_dsp_list_screen Then Exit Sub
        lpb_menu_pana.Visible = Not hide_listTBAR
        DLS_LIST_SCR_W = lpb.Width
        DLS_LIST_SCR_H = lpb.Height
        ' A control 10 px or smaller either way is not drawn, which also avoids creating a Bitmap
        ' with no size below; the row metrics from the last draw stay in force for the mouse code.
        If DLS_LIST_SCR_W <= 10 Or DLS_LIST_SCR_H <= 10 Then Exit Sub
        list_scrn_row_hgtt = 20
        If grid_size_large Then list_scrn_row_hgtt = 30
        list_scrn_text_hgtt = 11
        If grid_font_size_larger Then list_scrn_text_hgtt = 15
        ' The header height scales the row height. With row height 20 and a factor of 1.5 it is
        ' CInt(30) = 30 px; a factor of 0 gives 0, which skips the header block further down.
        DLS_LIST_headerHGT = CInt(list_scrn_row_hgtt * list_header_factorr)
        list_scrn_clm_toty = fields_count
        ' This is the same 70 to 200 px range that the header drag in npb_MouseUp clamps to, so a
        ' width set anywhere else is pulled back into range on the next draw.
        If first_column_width < 70 Then first_column_width = 70
        If first_column_width > 200 Then first_column_width = 200
        ' The scroll bars take 30 px at the right and the bottom.
        sliderz_live = 0
        ' sliderz_live uses -1 for on, the value npb_MouseUp tests before it hit-tests the bars.
        ' The 30 px come off the drawing area only; the bars themselves are laid out from the full
        ' lpb size.
        If hide_sbarzz = False Then
            sliderz_live = -1
            DLS_LIST_SCR_W -= 30
            DLS_LIST_SCR_H -= 30
        End If
        ' Only whole rows count, because Int floors the Double quotient. Example: a height of 400
        ' with bars gives 370; a header of 20 and a row height of 20 give Int(350 / 20) = 17 rows.
        ' Page clicks on the vertical bar move by this value less one.
        list_scrn_row_tot = Int((DLS_LIST_SCR_H - DLS_LIST_headerHGT) / list_scrn_row_hgtt)
        ' The pens and brushes for the bars are made once, on the first draw, and are reused after
        ' that.
        If slider_pen Is Nothing Then
            slider_pen = New Pen(Color.Gray, 1)
            slider_brush_main = New SolidBrush(Color.Gainsboro)
            slider_brush_ends = New SolidBrush(Color.Silver)
            first_column_arrow_brush = New SolidBrush(Color.Blue)
        End If

        ' Everything is drawn on a fresh bitmap of the full control size and swapped into lpb only
        ' at the end, so lpb never shows a half-drawn list.
        Dim l_bit As New Bitmap(lpb.Width, lpb.Height)
        Dim l_gra As Graphics = Graphics.FromImage(l_bit)
        l_gra.Clear(Color.White)
        Dim l_fnt As New Font("Microsoft Sans Serif", list_scrn_text_hgtt, GraphicsUnit.Pixel)
        Dim i, j, y As Integer
        gp_pen.Color = Color.Gray
        gp_pen.Width = 1
        ' DLS_sel_x stays -1 unless the header loop finds the selected column on screen, and only
        ' then is the orange column frame drawn.
        DLS_sel_x = -1
        DLS_max_x = first_column_width
        DLS_max_y = DLS_LIST_headerHGT
        ' With no fields the rows and the header are skipped, but the bars are still drawn and the
        ' blank bitmap still replaces the old image.
        If fields_count = 0 Then GoTo dls_done

        For i = 0 To list_scrn_row_tot - 1
            ' The loop stops at the last record, so a short list leaves white space below it;
            ' DLS_max_y then marks the bottom of the last row drawn.
            If row_line_masterr + i >= data_count Then Exit For
            ' The flags and the text used below for this row are read after this call, so it has
            ' to come first.
            update_fields_userdatar(row_line_masterr + i, 1, False)
            y = DLS_LIST_headerHGT + i * list_scrn_row_hgtt
            ' Rows of a block selection are blue and the current row yellow; disabled rows are grey.
            DLS_flg = list_select_stat_startt And list_select_stat_end And row_line_masterr + i >= list_select_start And row_line_masterr + i <= list_select_end
            ' The later colour wins: the current row's colour overrides the selection blue, which
            ' in turn overrides the disabled grey.
            cell_bg_col.Color = Color.White
            If fields_svr_disabledd Then cell_bg_col.Color = Color.LightGray
            If DLS_flg Then cell_bg_col.Color = Color.LightSkyBlue
            If row_line_masterr + i = current_index Then cell_bg_col.Color = fld_scell_bg_col
            l_gra.FillRectangle(cell_bg_col, 0, y, DLS_LIST_SCR_W, list_scrn_row_hgtt)
            cell_txt_col.Color = Color.Black
            If fields_svr_disabledd Then cell_txt_col.Color = Color.DimGray
            ' First column: marked rows green, disabled rows pink, an arrow on the current row.
            drawRect = New Rectangle(0, y, first_column_width, list_scrn_row_hgtt)
            If fields_svr_marked Then l_gra.FillRectangle(Brushes.LightGreen, drawRect)
            If fields_svr_disabledd Then l_gra.FillRectangle(Brushes.LightPink, drawRect)
            If row_line_masterr + i = current_index Then
                ' The arrow is a triangle 8 px wide, inset 4 px from the row's top and bottom and
                ' pointing at the row's middle. A row height of 20 gives the points (2, y+4), (10,
                ' y+10) and (2, y+16).
                l_gra.FillPolygon(first_column_arrow_brush, New Point() {New Point(2, y + 4), New Point(10, y + list_scrn_row_hgtt \ 2), New Point(2, y + list_scrn_row_hgtt - 4)})
            End If
            ' A new StringFormat for each cell trims overflowing text with an ellipsis and centres
            ' it vertically in the cell rectangle.
            format_modablee = New StringFormat
            format_modablee.Trimming = StringTrimming.EllipsisCharacter
            format_modablee.LineAlignment = StringAlignment.Center
            tp = get_list_edit_screen_usertext(0, False)
            ' With list_screen_row_header set and at least two fields, the header cell joins
            ' fields 0 and 1 with two spaces between them.
            If list_screen_row_header And fields_count > 1 Then tp = tp & "  " & get_list_edit_screen_usertext(1, False)
            ' The text starts 12 px in, clear of the current-row arrow, which spans x 2 to 10.
            drawRect.X = 12
            drawRect.Width = first_column_width - 12
            l_gra.DrawString(tp, l_fnt, cell_txt_col, drawRect, format_modablee)
            l_gra.DrawRectangle(gp_pen, 0, y, first_column_width, list_scrn_row_hgtt)
            DLS_max_x = first_column_width
            ' Columns start at clm_field_master, the horizontal scroll position. They stop once
            ' the next left edge reaches the drawing width, so the last column can be cut off at
            ' the bar.
            For j = clm_field_master To fields_count - 1
                If DLS_max_x >= DLS_LIST_SCR_W Then Exit For
                drawRect = New Rectangle(DLS_max_x, y, fields_grid_width(j), list_scrn_row_hgtt)
                ' Errors show as on the edit screen: red, or light salmon for worked-out fields.
                If fields_data_error(j) >= 0 Then
                    cell_bg_col.Color = Color.Red
                    If fields_typk(j) = 200 Or fields_typk(j) = 201 Or fields_typk(j) = 202 Or fields_typk(j) = 555 Then cell_bg_col.Color = Color.LightSalmon
                    l_gra.FillRectangle(cell_bg_col, drawRect)
                End If
                format_modablee = New StringFormat
                format_modablee.Trimming = StringTrimming.EllipsisCharacter
                format_modablee.LineAlignment = StringAlignment.Center
                tp = get_list_edit_screen_usertext(j, False)
                l_gra.DrawString(tp, l_fnt, cell_txt_col, drawRect, format_modablee)
                l_gra.DrawRectangle(gp_pen, drawRect)
                ' The current cell gets a 2 px violet frame when cell_select_stat is not negative.
                ' The pen is set back to 1 px grey afterwards because later cells and the header
                ' use the same gp_pen.
                If row_line_masterr + i = current_index And j = current_field And cell_select_stat >= 0 Then
                    gp_pen.Color = Color.DarkViolet
                    gp_pen.Width = 2
                    l_gra.DrawRectangle(gp_pen, drawRect)
                    gp_pen.Color = Color.Gray
                    gp_pen.Width = 1
                End If
                ' DLS_max_x is the running left edge of the next column, and it ends at the right
                ' edge of the row's last drawn column.
                DLS_max_x += fields_grid_width(j)
            Next
            DLS_max_y = y + list_scrn_row_hgtt
        Next
        ' The rows above leave the current record's values in fields_userdata, as other code expects.
        If current_index >= 0 And current_index < data_count Then update_fields_userdatar(current_index, 1, False)

        ' Header: record count over the first column, then the grid titles; the selected column is
        ' orange and framed down to the last row.
        If DLS_LIST_headerHGT > 0 Then
            ' The header font scales with list_header_factorr, as the header height does;
            ' format_centree centres the count and the titles in their cells.
            Dim h_fnt As New Font("Microsoft Sans Serif", list_scrn_text_hgtt * list_header_factorr, GraphicsUnit.Pixel)
            cell_txt_col.Color = Color.Black
            drawRect = New Rectangle(0, 0, first_column_width, DLS_LIST_headerHGT)
            l_gra.FillRectangle(Brushes.Silver, drawRect)
            ' The corner cell shows data_count, the total number of records the row loop runs
            ' over, not the number of rows on screen.
            l_gra.DrawString(CStr(data_count), h_fnt, cell_txt_col, drawRect, format_centree)
            l_gra.DrawRectangle(gp_pen, drawRect)
            drawRect.X = first_column_width
            For j = clm_field_master To fields_count - 1
                If drawRect.X >= DLS_LIST_SCR_W Then Exit For
                drawRect.Width = fields_grid_width(j)
                cell_bg_col.Color = Color.Gainsboro
                ' DLS_sel_x and DLS_sel_w are set only when the selected column is among the
                ' columns drawn.
                If j = selected_grid_column Then
                    cell_bg_col.Color = Color.Orange
                    DLS_sel_x = drawRect.X
                    DLS_sel_w = drawRect.Width
                End If
                l_gra.FillRectangle(cell_bg_col, drawRect)
                l_gra.DrawString(fields_gridtitle(j), h_fnt, cell_txt_col, drawRect, format_centree)
                l_gra.DrawRectangle(gp_pen, drawRect)
                drawRect.X += drawRect.Width
            Next
        End If
        If DLS_sel_x >= 0 Then
            gp_pen.Color = Color.Orange
            gp_pen.Width = 2
            ' The orange frame runs from the top of the header to DLS_max_y, which is the bottom
            ' of the last drawn row, or just the header's bottom when no rows were drawn.
            l_gra.DrawRectangle(gp_pen, DLS_sel_x, 0, DLS_sel_w, DLS_max_y)
            gp_pen.Color = Color.Gray
            gp_pen.Width = 1
        End If
dls_done:
        ' Scroll bars: 40 px end buttons, the puck at the top row (or first column) in proportion
        ' to data_count (or fields_count), as npb_MouseMove reads it back.
        If sliderz_live = -1 Then
            i = lpb.Width
            y = lpb.Height
            ' Layout example for a 600 x 400 lpb: up button (570, 0, 30, 40), track (570, 40, 30,
            ' 290) and down button (570, 330, 30, 40). Left button (0, 370, 40, 30), track (40,
            ' 370, 490, 30) and right button (530, 370, 40, 30). The 30 x 30 corner slider_blank
            ' at (570, 370) ignores clicks.
            vert_slider_up = New Rectangle(i - 30, 0, 30, 40)
            vert_slider = New Rectangle(i - 30, 40, 30, y - 110)
            vert_slider_dwn = New Rectangle(i - 30, y - 70, 30, 40)
            hoz_slider_left = New Rectangle(0, y - 30, 40, 30)
            hoz_slider = New Rectangle(40, y - 30, i - 110, 30)
            hoz_slider_right = New Rectangle(i - 70, y - 30, 40, 30)
            slider_blank = New Rectangle(i - 30, y - 30, 30, 30)
            ' While vert_slider_puck_stat is set, the puck rectangle is left as it stands;
            ' npb_MouseUp clears the flag on the next release. Example: 200 records, 17 rows and a
            ' 290 px track give a height of Max(20, CInt(17 * 290 / 200)) = 25. A top row of 100
            ' gives Y = Min(40 + 145, 330 - 25) = 185.
            If vert_slider_puck_stat = False Then
                vert_slider_puck = New Rectangle(i - 30, 40, 30, vert_slider.Height)
                ' When all records fit on screen, the puck fills the whole track.
                If data_count > list_scrn_row_tot Then
                    vert_slider_puck.Height = Math.Max(20, CInt(list_scrn_row_tot * vert_slider.Height / data_count))
                    vert_slider_puck.Y = Math.Min(40 + CInt(row_line_masterr * vert_slider.Height / data_count), vert_slider.Bottom - vert_slider_puck.Height)
                End If
            End If
            ' The horizontal puck width is one field's share of the track, at least 20 px.
            ' Example: 10 fields and a 490 px track give a width of 49; clm_field_master 3 gives X
            ' = Min(40 + 147, 530 - 49) = 187.
            If hoz_slider_puck_stat = False Then
                hoz_slider_puck = New Rectangle(40, y - 30, hoz_slider.Width, 30)
                If fields_count > 1 Then
                    hoz_slider_puck.Width = Math.Max(20, CInt(hoz_slider.Width / fields_count))
                    hoz_slider_puck.X = Math.Min(40 + CInt(clm_field_master * hoz_slider.Width / fields_count), hoz_slider.Right - hoz_slider_puck.Width)
                End If
            End If
            l_gra.FillRectangle(slider_brush_main, vert_slider)
            l_gra.FillRectangle(slider_brush_main, hoz_slider)
            l_gra.FillRectangle(slider_brush_ends, vert_slider_up)
            l_gra.FillRectangle(slider_brush_ends, vert_slider_dwn)
            l_gra.FillRectangle(slider_brush_ends, hoz_slider_left)
            l_gra.FillRectangle(slider_brush_ends, hoz_slider_right)
            l_gra.FillRectangle(slider_brush_ends, slider_blank)
            l_gra.FillRectangle(Brushes.DimGray, vert_slider_puck)
            l_gra.FillRectangle(Brushes.DimGray, hoz_slider_puck)
            l_gra.DrawString("^", pb_txt20, Brushes.Black, vert_slider_up, format_centree)
            l_gra.DrawString("v", pb_txt20, Brushes.Black, vert_slider_dwn, format_centree)
            l_gra.DrawString("<", pb_txt20, Brushes.Black, hoz_slider_left, format_centree)
            l_gra.DrawString(">", pb_txt20, Brushes.Black, hoz_slider_right, format_centree)
            l_gra.DrawRectangle(slider_pen, vert_slider)
            l_gra.DrawRectangle(slider_pen, hoz_slider)
        End If
        ' The graphics object is released before the swap, and the old image is disposed so that
        ' each redraw frees the previous bitmap.
        l_gra.Dispose()
        If lpb.Image IsNot Nothing Then lpb.Image.Dispose()
        lpb.Image = l_bit
    End Sub

    ''' <summary>
    ''' Handles a release in this order: the end of a puck drag, then scroll bar clicks, then header
    ''' drags that resize the first or the selected column, then moves over 20 px that scroll, and
    ''' otherwise a click on the header or a row. Moves are measured from the start point held in
    ''' hold_scroll_start_x and hold_scroll_start_yy. Each change of view ends with
    ''' disp_screens(True, False, False).
    ''' </summary>
    Private Sub npb_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lpb.MouseUp
        ' irgt is 1 for the left button and -1 for the right; a release of any other button is
        ' ignored.
        Dim irgt As Int16 = 0
        If e.Button = Windows.Forms.MouseButtons.Left Then
            irgt = 1
        End If
        If e.Button = Windows.Forms.MouseButtons.Right Then
            irgt = -1
        End If
        If irgt = 0 Then
            Exit Sub
        End If

        Dim xx As Integer = e.X
        Dim yy As Integer = e.Y

        Dim pntx As Point = New Point(xx, yy)


        ' A release while a puck flag is set only clears that flag, so the same release never also
        ' counts as a click.
        If vert_slider_puck_stat = True Then
            vert_slider_puck_stat = False
            Exit Sub
        End If
        If hoz_slider_puck_stat = True Then
            hoz_slider_puck_stat = False
            Exit Sub
        End If

        ' The bar hit tests use the rectangles from the last dsp_list_screenn call, so they match
        ' what is on screen.
        If sliderz_live = -1 Then

            If slider_blank.Contains(pntx) Then
                Exit Sub
            End If

            If hoz_slider_left.Contains(pntx) Then
                clm_field_master = clm_field_master - 1
                If clm_field_master < 0 Then
                    clm_field_master = 0
                End If
                disp_screens(True, False, False)
                Exit Sub
            End If
            ' Stepping past the last field sets clm_field_master to fields_count - 2, or to 0 if
            ' that is negative. Example: with 6 fields, position 5 steps to 6 and is then set to
            ' 4.
            If hoz_slider_right.Contains(pntx) Then
                clm_field_master = clm_field_master + 1
                If clm_field_master >= fields_count Then
                    clm_field_master = fields_count - 2
                End If
                If clm_field_master < 0 Then
                    clm_field_master = 0
                End If
                disp_screens(True, False, False)
                Exit Sub
            End If
            ' A click on the track beside the puck moves five fields toward the click, with the
            ' same clamps as the arrow buttons.
            If hoz_slider.Contains(pntx) Then
                If xx < hoz_slider_puck.X Then
                    clm_field_master = clm_field_master - 5
                    If clm_field_master < 0 Then
                        clm_field_master = 0
                    End If
                Else
                    clm_field_master = clm_field_master + 5
                    If clm_field_master >= fields_count Then
                        clm_field_master = fields_count - 2
                        If clm_field_master < 0 Then
                            clm_field_master = 0
                        End If
                    End If
                End If

                disp_screens(True, False, False)
                Exit Sub

            End If

            ' The vertical bar reacts only when there are records.
            If data_count > 0 Then
                If vert_slider_up.Contains(pntx) Then
                    row_line_masterr = row_line_masterr - 1
                    If row_line_masterr < 0 Then
                        row_line_masterr = 0
                    End If
                    disp_screens(True, False, False)
                    Exit Sub
                End If
                ' Stepping past the last record jumps back to data_count - 5, or to 0 if that is
                ' negative. With 12 records, top row 11 steps to 12 and lands on 7.
                If vert_slider_dwn.Contains(pntx) Then
                    row_line_masterr = row_line_masterr + 1
                    If row_line_masterr >= data_count Then
                        row_line_masterr = data_count - 5
                    End If
                    If row_line_masterr < 0 Then
                        row_line_masterr = 0
                    End If
                    disp_screens(True, False, False)
                    Exit Sub
                End If
                ' A track click pages by one less than the rows on screen, so one row stays
                ' visible across the page. Example: 17 rows from top row 40 gives 56 going down
                ' and 24 going up.
                If vert_slider.Contains(pntx) Then

                    If yy < vert_slider_puck.Y Then
                        row_line_masterr = row_line_masterr - (list_scrn_row_tot - 1)
                        If row_line_masterr < 0 Then
                            row_line_masterr = 0
                        End If
                    Else
                        row_line_masterr = row_line_masterr + (list_scrn_row_tot - 1)
                        If row_line_masterr >= data_count Then
                            row_line_masterr = data_count - 5
                            If row_line_masterr < 0 Then
                                row_line_masterr = 0
                            End If
                        End If
                    End If
                    disp_screens(True, False, False)
                    Exit Sub
                End If
            End If
        End If

        Dim selected_index As Integer = -1

        Dim check_space As Boolean = False

        ' A release left of the control is pulled to x 0, and one above y 2 is pulled to y 0; a
        ' release past the right or bottom edge is ignored.
        If xx < 0 Then
            xx = 0
        End If
        If xx > lpb.Width Then
            check_space = True
        End If
        If yy < 2 Then
            yy = 0
        End If
        If yy > lpb.Height Then
            check_space = True
        End If

        If check_space Then
            Exit Sub
        End If

        Dim difxx As Integer

        ' A start inside the header band that ends within twice the header height counts as a
        ' header drag. Over the first column, a move of more than 2 px changes its width by the
        ' move: started at x 100 and released at 140, a width of 120 becomes 160, kept between 70
        ' and 200.
        If hold_scroll_start_yy < (list_scrn_row_hgtt * list_header_factorr) Then
            ' check top zoom handles
            If yy < (list_scrn_row_hgtt * list_header_factorr * 2) Then
                ' tob zoom handles
                If hold_scroll_start_x >= 0 And hold_scroll_start_x < (0 + first_column_width) Then
                    ' top zoom handles
                    difxx = xx - hold_scroll_start_x
                    If Abs(difxx) > 2 Then
                        first_column_width += difxx
                        If first_column_width < 70 Then
                            first_column_width = 70
                        End If
                        If first_column_width > 200 Then
                            first_column_width = 200
                        End If
                        disp_screens(True, False, False)
                        Exit Sub
                    End If
                End If
            End If
        End If
        ' The same header drag over the selected column resizes that column instead. Its left edge
        ' is found by adding widths from first_column_width on, starting at clm_field_master, as
        ' dsp_list_screenn lays the columns out. Widths are kept between 30 and 700 px, and a
        ' column that is off screen is never reached.
        If selected_grid_column >= 0 Then
            If hold_scroll_start_yy < (list_scrn_row_hgtt * list_header_factorr) Then
                ' check top zoom handles
                If yy < (list_scrn_row_hgtt * list_header_factorr * 2) Then
                    ' tob zoom handles
                    If list_scrn_clm_toty Then
                        clm_tally_x = 0
                        clm_field = clm_field_master
                        clm_cell_width = first_column_width
                        clm_tally_x = clm_tally_x + clm_cell_width
                        ' afrog only bounds the walk; clm_field is the column being tested and
                        ' clm_tally_x is its left edge.
                        For afrog = 0 To list_scrn_clm_toty - 1
                            If clm_tally_x >= lpb.Width Then
                                Exit For
                            End If
                            If clm_field >= list_scrn_clm_toty Then
                                Exit For
                            End If
                            clm_cell_width = fields_grid_width(clm_field)
                            If selected_grid_column = clm_field Then
                                If hold_scroll_start_x > clm_tally_x And hold_scroll_start_x < (clm_tally_x + clm_cell_width) Then
                                    ' top zoom handles
                                    difxx = xx - hold_scroll_start_x
                                    If Abs(difxx) > 2 Then
                                        fields_grid_width(clm_field) += difxx
                                        If fields_grid_width(clm_field) < 30 Then
                                            fields_grid_width(clm_field) = 30
                                        End If
                                        If fields_grid_width(clm_field) > 700 Then
                                            fields_grid_width(clm_field) = 700
                                        End If
                                        disp_screens(True, False, False)
                                        Exit Sub
                                    End If
                                End If
                            End If
                            clm_tally_x = clm_tally_x + clm_cell_width
                            clm_field = clm_field + 1
                        Next ' afrog
                    End If
                End If
            End If
        End If

        ' hold_xx and hold_yy keep the start point because the two fields become
        ' start-minus-release differences below. A positive y means the pointer moved up, and a
        ' positive x means it moved left.
        Dim hold_xx As Integer = hold_scroll_start_x
        Dim hold_yy As Integer = hold_scroll_start_yy

        hold_scroll_start_x -= xx
        hold_scroll_start_yy -= yy

        Dim number_of_lines As Integer

        ' A move of more than 20 px either way is a drag and never also a click; the larger of the
        ' two moves chooses vertical or horizontal scrolling.
        If Abs(hold_scroll_start_x) > 20 Or Abs(hold_scroll_start_yy) > 20 Then

            If Abs(hold_scroll_start_yy) > Abs(hold_scroll_start_x) Then
                ' going vertical
                If hold_xx > first_column_width Then
                    ' Vertical drags scroll only when they start right of the first column. The
                    ' step is the move divided by the row height, floored, plus one: an 80 px
                    ' upward drag with 20 px rows moves the top row down by 5. A move shorter than
                    ' one row does nothing.
                    number_of_lines = Int(Abs(hold_scroll_start_yy / list_scrn_row_hgtt))
                    If number_of_lines > 0 Then
                        If hold_scroll_start_yy > 0 Then
                            ' scroll down
                            row_line_masterr = row_line_masterr + number_of_lines + 1
                            If row_line_masterr >= data_count Then
                                row_line_masterr = data_count - 5
                                If row_line_masterr < 0 Then
                                    row_line_masterr = 0
                                End If
                            End If
                        Else
                            ' scroll up
                            row_line_masterr = row_line_masterr - (number_of_lines + 1)
                            If row_line_masterr < 0 Then
                                row_line_masterr = 0
                            End If
                        End If
                        disp_screens(True, False, False)
                    Else
                        ' do nothing
                    End If
                Else
                End If
            Else
                ' going horizontal
                If hold_yy < (list_scrn_row_hgtt * list_header_factorr) Then
                    ' Horizontal drags that start in the header band do nothing here, because that
                    ' band belongs to the resize drags above.
                    Exit Sub
                End If
                ' going horizontal
                number_of_lines = Int(Abs(hold_scroll_start_x / 65))
                ' Each 65 px of horizontal move shifts one field. A 150 px leftward drag moves
                ' clm_field_master on by 2, with the same end clamp as the bar arrows.
                If number_of_lines > 0 Then
                    If hold_scroll_start_x > 0 Then
                        ' scroll left
                        clm_field_master = clm_field_master + number_of_lines
                        If clm_field_master >= fields_count Then
                            clm_field_master = fields_count - 2
                            If clm_field_master < 0 Then
                                clm_field_master = 0
                            End If
                        End If
                    Else
                        ' scroll right
                        clm_field_master = clm_field_master - number_of_lines
                        If clm_field_master < 0 Then
                            clm_field_master = 0
                        End If
                    End If
                    disp_screens(True, False, False)
                Else
                    ' do nothing
                End If

            End If

        Else ' clicked on screen
            ' From here on, the release is a click within 20 px of its start. list_scrn_row_vert
            ' is first the y position and is then turned into a row on screen.
            list_scrn_row_vert = yy

            ' A header click finds the column under x. A click on the column already selected
            ' opens activate_cms_list_dd with that field's type; any other column becomes the
            ' selected one and the list is redrawn. Every header click ends here, including one
            ' over the first column.
            If list_scrn_row_vert < (list_scrn_row_hgtt * list_header_factorr) Then
                ' clicked on TOP menus ; get out of this routine

                If list_scrn_clm_toty Then
                    clm_tally_x = 0
                    clm_field = clm_field_master
                    clm_cell_width = first_column_width
                    clm_tally_x = clm_tally_x + clm_cell_width
                    For afrog = 0 To list_scrn_clm_toty - 1
                        If clm_tally_x >= lpb.Width Then
                            Exit For
                        End If
                        If clm_field >= list_scrn_clm_toty Then
                            Exit For
                        End If
                        clm_cell_width = fields_grid_width(clm_field)
                        If xx > clm_tally_x And xx < (clm_tally_x + clm_cell_width) Then
                            If selected_grid_column = clm_field Then
                                activate_cms_list_dd(fields_typk(selected_grid_column))
                                Exit Sub
                            Else
                                selected_grid_column = clm_field
                                disp_screens(True, False, False)
                            End If

                            Exit Sub
                        End If
                        clm_tally_x = clm_tally_x + clm_cell_width
                        clm_field = clm_field + 1
                    Next '   afrog

                End If

                Exit Sub

            End If

            ' mxx is the height left for rows, less the 30 px bar when the bars are shown.
            ' Example: y 95, a header of 20 and a row height of 20 give (95 - 20) / 20 = 3.75,
            ' floored to row 3. That is record row_line_masterr + 3, if it exists.
            Dim mxx As Integer = lpb.Height - (list_scrn_row_hgtt * list_header_factorr)
            If hide_sbarzz = False Then
                mxx -= 30
            End If
            list_scrn_row_vert -= (list_scrn_row_hgtt * list_header_factorr)
            list_scrn_row_vert = Int(list_scrn_row_vert / list_scrn_row_hgtt)

            If list_scrn_row_vert < 0 Then
                Exit Sub
            End If
            If list_scrn_row_vert >= Int(mxx / list_scrn_row_hgtt) Then
                Exit Sub
            End If

            If row_line_masterr + list_scrn_row_vert >= data_count Then
                Exit Sub
            End If

            ' Shift alone plus a click builds a block selection between the current record and the
            ' clicked one; a later Shift click can only widen it. A Shift click on the current
            ' record itself changes nothing but still redraws.
            If ModifierKeys = Keys.Shift Then
                If current_index = row_line_masterr + list_scrn_row_vert - 0 Then
                    ' is diag line do nothing
                Else
                    ' set start and end lines, if first time
                    If list_select_stat_startt = False Then
                        list_select_stat_startt = True
                        If current_index < row_line_masterr + list_scrn_row_vert - 0 Then
                            list_select_start = current_index
                            list_select_end = row_line_masterr + list_scrn_row_vert - 0
                        Else
                            list_select_start = row_line_masterr + list_scrn_row_vert - 0
                            list_select_end = current_index
                        End If
                    Else ' is second click
                        If row_line_masterr + list_scrn_row_vert - 1 < list_select_start Then
                            list_select_start = row_line_masterr + list_scrn_row_vert - 0
                        End If
                        If row_line_masterr + list_scrn_row_vert - 0 > list_select_end Then
                            list_select_end = row_line_masterr + list_scrn_row_vert - 0
                        End If
                    End If
                    list_select_stat_end = True
                End If
                disp_screens(True, False, False)
                Exit Sub
            End If

            ' A right click on a row opens the list menu through do_cms_list_show, but only when a
            ' record is current; it does not move the current record.
            If irgt < 0 Then
                If current_index < 0 Then
                    Exit Sub
                End If
                do_cms_list_show()

                Exit Sub
            End If

            ' set current line

            selected_index = current_index
            ' The clicked row becomes the current record and its values are loaded. A complete
            ' block selection is dropped, and the end mark is always cleared.
            current_index = row_line_masterr + list_scrn_row_vert

            update_fields_userdatar(current_index, 1, False)

            If list_select_stat_startt And list_select_stat_end Then
                list_select_stat_startt = False
                list_select_start = -1
            End If
            list_select_stat_end = False
            list_select_end = -1

            Dim dodowner As Boolean = False

            ' A click in the first column clears the cell selection. On a different record it
            ' hands over to set_cbmode_to_indezz; on the same record do_statuss runs, and a True
            ' result ends the click. Otherwise the column walk matches no cell, because columns
            ' start at first_column_width, so the cell selection is set to -1 below.
            If list_scrn_clm_toty Then
                clm_tally_x = 0
                clm_field = clm_field_master
                clm_cell_width = first_column_width
                If xx > clm_tally_x And xx < (clm_tally_x + clm_cell_width) Then
                    ' done clicked on a cell
                    current_field = -1
                    cell_select_stat = 0

                    If current_index <> selected_index Then
                        set_cbmode_to_indezz(current_index, 0, False)

                        Exit Sub
                    End If
                    If do_statuss() = True Then
                        Exit Sub
                    End If
                End If
                clm_tally_x = clm_tally_x + clm_cell_width

                For afrog = 0 To list_scrn_clm_toty - 1

                    If clm_tally_x >= lpb.Width Then
                        Exit For
                    End If
                    If clm_field >= list_scrn_clm_toty Then
                        Exit For
                    End If
                    clm_cell_width = fields_grid_width(clm_field)

                    ' A click on a data cell acts in three steps. On a new record it selects the
                    ' cell and switches through set_cbmode_to_indezz. On the current record, a
                    ' different column only moves the selection. A click on the cell already
                    ' selected opens its editor; after a change it reloads the drawing stack and
                    ' the combo line, then redraws the list and edit screens.
                    If xx > clm_tally_x And xx < (clm_tally_x + clm_cell_width) Then
                        dodowner = True
                        If current_index <> selected_index Then
                            current_field = clm_field
                            selected_grid_column = current_field
                            cell_select_stat = 0

                            set_cbmode_to_indezz(current_index, 0, False)

                            Exit Sub
                        End If

                        If current_field <> clm_field Then ' set current field
                            current_field = clm_field
                            selected_grid_column = current_field
                            cell_select_stat = 0

                            disp_screens(True, True, False)

                            Exit Sub
                        End If
                        If cell_select_stat = 0 Then ' edit current field
                            If edit_the_fieldy(clm_field) Then

                                set_to_reload_drawstak_display()

                                update_cb_combo_linea(current_index)

                                disp_screens(True, True, False)
                            End If
                            Exit Sub
                        End If

                    End If
                    clm_tally_x = clm_tally_x + clm_cell_width
                    clm_field = clm_field + 1
                Next '   afrog

            End If

            ' A click that hit no data cell leaves no cell selected.
            If dodowner = False Then
                cell_select_stat = -1
                current_field = -1
            End If

        End If

    End Sub


    ''' <summary>
    ''' The wheel moves five rows per event whatever the size of Delta. Scrolling down works only
    ''' with more than 5 records and stops at data_count - 5: with 12 records, top row 5 becomes 7,
    ''' not 10.
    ''' </summary>
    Private Sub npb_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lpb.MouseWheel

        If e.Delta > 0 Then
            row_line_masterr = row_line_masterr - 5
            If row_line_masterr < 0 Then
                row_line_masterr = 0
            End If
            disp_screens(True, False, False)
        ElseIf e.Delta < 0 Then
            If data_count > 5 Then
                row_line_masterr = row_line_masterr + 5
                If row_line_masterr >= data_count - 5 Then
                    row_line_masterr = data_count - 5
                End If
                disp_screens(True, False, False)
            End If
        End If

    End Sub

    Private Sub npb_SizeChanged(ByVal sender As System.Object,
 ByVal e As System.EventArgs) Handles lpb.SizeChanged
        ' The same ignore_dsp_map_edit_list flag also guards the edit and map panels' size
        ' handlers.
        If ignore_dsp_map_edit_list Then
            Exit Sub
        End If
        disp_screens(True, False, False)
    End Sub


    ''' <summary>
    ''' Looks for kode among the "|" entries of unpack_svr_ima_NOT_FIELDS in record treek and
    ''' returns whether it is there; entries are compared through Val. With a negative comand, every
    ''' matching entry is blanked and the list and the record line are repacked into data(treek);
    ''' any other comand only checks. An empty list returns False at once.
    ''' </summary>
    Private Function delete_ima_in_tree_list(ByVal comand As Int16, ByVal kode As Integer, ByVal treek As Integer) As Boolean
        Dim found As Boolean = False


        Dim i As Integer
        unpack_data_linea(data(treek))


        unpack_list_stringss(unpack_svr_ima_NOT_FIELDS, "|")
        If unpack_listval_countt = 0 Then
            Exit Function
        End If

        For i = 0 To unpack_listval_countt - 1

            If Val(unpack_listval(i)) = kode Then
                found = True
                If comand < 0 Then
                    unpack_listval(i) = ""
                End If
            End If

        Next

        If comand < 0 And found Then
            unpack_svr_ima_NOT_FIELDS = repack_list_strings("|", "")
            data(treek) = repack_data_line()


        End If

        Return found

    End Function

    ''' <summary>
    ''' check_stylus_on_screen runs before the redraw, which sets only the third disp_screens flag.
    ''' </summary>
    Private Sub map_pana_SizeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles map_pana.SizeChanged
        If ignore_dsp_map_edit_list Then
            Exit Sub
        End If

        check_stylus_on_screen()
        disp_screens(False, False, True)

    End Sub

    ''' <summary>
    ''' Any press on the edit screen drops the list's block selection. Left or right presses inside
    ''' the panel, except the leftmost 5 px and top 2 px, record the start point that epb_MouseUp
    ''' measures moves from.
    ''' </summary>
    Private Sub epb_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles epb.MouseDown
        clear_list_block_stats()

        If e.Button <> Windows.Forms.MouseButtons.Left And e.Button <> Windows.Forms.MouseButtons.Right Then
            Exit Sub
        End If

        Dim xx As Integer = e.X
        Dim yy As Integer = e.Y
        Dim check_space As Boolean = False

        If xx <= 5 Then
            check_space = True
        End If
        If xx > epb.Width Then
            check_space = True
        End If
        If yy < 2 Then
            check_space = True
        End If
        If yy > epb.Height Then
            check_space = True
        End If
        If check_space = True Then
            Exit Sub
        End If

        hold_scroll_start_x = xx
        hold_scroll_start_yy = yy
    End Sub

    Private Sub reset_edit_scroll()
        edit_scrn_scroll_val = 0
    End Sub

    ''' <summary>
    ''' Acts only when a record is current. A horizontal move over 20 px with either button scrolls
    ''' the edit screen by a single step however far it went, as long as it covers at least 65 px. A
    ''' vertical move over 20 px cancels the click, and only a left click goes on to the photo and
    ''' field hit tests.
    ''' </summary>
    Private Sub epb_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles epb.MouseUp
        If current_index < 0 Then
            Exit Sub
        End If


        Dim xx As Integer = e.X
        Dim yy As Integer = e.Y
        Dim check_space As Boolean = False

        If xx <= 5 Then
            check_space = True
        End If
        If xx > epb.Width Then
            check_space = True
        End If
        If yy < 2 Then
            check_space = True
        End If
        If yy > epb.Height Then
            check_space = True
        End If
        If check_space = False Then
            ' do scroll
            hold_scroll_start_x -= xx
            hold_scroll_start_yy -= yy
            If Abs(hold_scroll_start_x) > 20 Then

                Dim n_lines As Integer = Int(Abs(hold_scroll_start_x / 65))
                If n_lines > 0 Then
                    ' Moving left steps forward only while edit_scrn_can_scroll_right is set and
                    ' the new value stays below edit_scrn_last_column_count; moving right steps
                    ' back, never below 0.
                    If hold_scroll_start_x > 0 Then
                        ' scroll right
                        If edit_scrn_can_scroll_right = False Then
                            Exit Sub
                        End If
                        If edit_scrn_scroll_val + 1 >= edit_scrn_last_column_count Then
                            Exit Sub
                        End If
                        edit_scrn_scroll_val = edit_scrn_scroll_val + 1
                    Else
                        ' scroll left
                        edit_scrn_scroll_val = edit_scrn_scroll_val - 1
                        If edit_scrn_scroll_val < 0 Then
                            reset_edit_scroll()
                        End If
                    End If
                    disp_screens(False, True, False)
                Else
                    ' do nothing
                End If
                Exit Sub
            End If
        End If

        If Abs(hold_scroll_start_yy) > 20 Then
            Exit Sub
        End If

        If e.Button <> Windows.Forms.MouseButtons.Left Then
            ' must be left click, exit 
            Exit Sub
        End If

        clear_list_block_stats()

        Dim pnt As Point = New Point(xx, yy)

        Dim i As Integer


        ' A click in one of the Photo_field_ima_rectt rectangles toggles that photo as the current
        ' one. The up, down, delete and open buttons below act only while a photo is current.
        If Photo_field_count Then
            For i = 0 To Photo_field_count - 1
                If Photo_field_ima_rectt(i).Contains(pnt) Then
                    If Photo_field_current = i Then
                        Photo_field_current = -1
                    Else
                        Photo_field_current = i
                    End If
                    disp_screens(False, True, False)
                    Exit Sub
                End If
            Next
            If Photo_field_current >= 0 Then
                ' Moving up swaps the current photo's entry with the one before it in the record's
                ' "|" list and repacks the record; Photo_field_current follows it up. An entry
                ' that is already first returns with nothing changed.
                If Photo_field_up_rect.Contains(pnt) Then

                    unpack_data_linea(data(current_index))


                    unpack_list_stringss(unpack_svr_ima_NOT_FIELDS, "|")
                    If unpack_listval_countt <> 0 Then

                        For i = 0 To unpack_listval_countt - 1

                            If Val(unpack_listval(i)) = Photo_field_idd(Photo_field_current) Then
                                If i = 0 Then
                                    Exit Sub
                                End If
                                Dim holdx As Integer = unpack_listval(i)

                                unpack_listval(i) = unpack_listval(i - 1)
                                unpack_listval(i - 1) = holdx

                                Exit For
                            End If
                        Next

                        unpack_svr_ima_NOT_FIELDS = repack_list_strings("|", "")
                        data(current_index) = repack_data_line()
                    End If

                    Photo_field_current = Photo_field_current - 1
                    changez_database = True
                    edit_changes_mada = True
                    disp_screens(False, True, False)
                    Exit Sub
                End If

                ' Moving down is the mirror case: it swaps with the next entry, and the last entry
                ' stays where it is.
                If Photo_field_down_rect.Contains(pnt) Then

                    unpack_data_linea(data(current_index))


                    unpack_list_stringss(unpack_svr_ima_NOT_FIELDS, "|")
                    If unpack_listval_countt <> 0 Then

                        For i = 0 To unpack_listval_countt - 1

                            If Val(unpack_listval(i)) = Photo_field_idd(Photo_field_current) Then
                                If i = unpack_listval_countt - 1 Then
                                    Exit Sub
                                End If
                                Dim holdx As Integer = unpack_listval(i)

                                unpack_listval(i) = unpack_listval(i + 1)
                                unpack_listval(i + 1) = holdx
                                Exit For
                            End If
                        Next

                        unpack_svr_ima_NOT_FIELDS = repack_list_strings("|", "")
                        data(current_index) = repack_data_line()
                    End If

                    Photo_field_current = Photo_field_current + 1
                    changez_database = True
                    edit_changes_mada = True

                    disp_screens(False, True, False)
                    Exit Sub
                End If
                ' Deleting asks first through do_yesno_box and then blanks the entry in the
                ' record's list; the change flags and the redraw follow only when the entry was
                ' found.
                If Photo_field_del_rectt.Contains(pnt) Then


                    If do_yesno_box("delete_one", "") = False Then
                        Exit Sub
                    End If

                    Dim found As Boolean = delete_ima_in_tree_list(-1, Photo_field_idd(Photo_field_current), current_index)
                    If found Then
                        Photo_field_current = -1
                        changez_database = True
                        edit_changes_mada = True

                        disp_screens(False, True, False)
                    End If
                    Exit Sub
                End If

                ' Opens the file through Process.Start; any failure is reported in a message box
                ' instead of being thrown.
                If Photo_field_open_rect.Contains(pnt) Then
                    ' just open

                    Try
                        Process.Start(Photo_field_fullpathh(Photo_field_current))
                    Catch
                        MsgBox("Error opening Image")

                    End Try

                    Exit Sub
                End If
            End If
        End If

        If fields_count = 0 Then
            Exit Sub
        End If


        ' Fields are tested in order and the first hit ends the loop: title first, then value
        ' area, then the two aux buttons. A title click selects the field without editing; a value
        ' click selects it and opens its editor at once.
        For i = 0 To fields_count - 1
            If fields_tit_recT(i).Contains(pnt) Then
                current_field = i
                cell_select_stat = 0
                disp_screens(True, True, False)
                Exit For
            End If
            If fields_cont_rect(i).Contains(pnt) Then

                ' Clicking the field that is already current skips the redraw unless the edit
                ' changed the record.
                Dim dont_update As Boolean = False

                If current_field = i Then
                    dont_update = True
                End If

                current_field = i
                cell_select_stat = 0

                If edit_the_fieldy(i) Then

                    set_to_reload_drawstak_display()

                    update_cb_combo_linea(current_index)


                    dont_update = False
                Else

                End If
                If dont_update = False Then
                    disp_screens(True, True, False)
                End If
                Exit For
            End If
            ' An aux option of 1 on the first button adds a step, 2 on either button copies, and 3
            ' on either button calls process_aux_but_field_max.
            If fields_aux_option_2(i) = 2 Then
                If fields_but_rect2(i).Contains(pnt) Then
                    process_aux_but_field_copy(i)
                    Exit For
                End If
            End If

            If fields_aux_option_1(i) = 1 Then
                If fields_but_rect1(i).Contains(pnt) Then
                    process_aux_but_field_add(i)
                    Exit For
                End If

            End If

            If fields_aux_option_1(i) = 2 Then
                If fields_but_rect1(i).Contains(pnt) Then
                    process_aux_but_field_copy(i)
                    Exit For
                End If
            End If

            If fields_aux_option_1(i) = 3 Then
                If fields_but_rect1(i).Contains(pnt) Then
                    process_aux_but_field_max(i)
                    Exit For
                End If
            End If

            If fields_aux_option_2(i) = 3 Then
                If fields_but_rect2(i).Contains(pnt) Then
                    process_aux_but_field_max(i)
                    Exit For
                End If
            End If


        Next

    End Sub

    ''' <summary>
    ''' Fills field has from modify_data_file and stores mdf_return_integer + 1 in it. When
    ''' fields_aux_option_3_data names a field, that field must exist and have a non-empty value in
    ''' the current record, which is passed with a first argument of 3; with no name, 1 is passed.
    ''' If the named field is missing or empty, the record is left alone but the screens still
    ''' redraw.
    ''' </summary>
    Private Sub process_aux_but_field_max(ByVal has As Integer)

        current_field = has
        cell_select_stat = 0

        Dim found As Boolean = False


        If fields_aux_option_3_data(has) <> "" Then
            If get_field_index_from_name(fields_aux_option_3_data(has)) < 0 Then
                found = False
            Else
                unpack_data_linea(data(current_index))
                If unpack_data_count = 0 Then
                    found = False
                Else
                    Dim jj As Int16
                    For jj = 0 To unpack_data_count - 1
                        If fields_aux_option_3_data(has) = unpack_data_name(jj) Then
                            If unpack_data_data(jj) <> "" Then
                                modify_data_file(3, has, fields_aux_option_3_data(has), unpack_data_data(jj), "", False)
                                found = True
                                Exit For
                            End If
                        End If
                    Next
                End If
            End If
        Else
            modify_data_file(1, has, "", "", "", False)
            found = True
        End If

        If found Then
            unpack_data_linea(data(current_index))
            ' The record is unpacked afresh before the field is replaced, so the repack starts
            ' from data(current_index).
            repack_field_into_unpstak(fields_namee(has), mdf_return_integer + 1)

            data(current_index) = repack_data_line()
            set_to_reload_drawstak_display()
            update_cb_combo_linea(current_index)
        End If

        disp_screens(True, True, False)

    End Sub
    ''' <summary>
    ''' Adds the field's step to its current value, both read through Val, so text that is not a
    ''' number counts as 0: a value of 7 and a step of 2 store 9. The current value is taken from
    ''' fields_userdata, which has to hold the current record's values.
    ''' </summary>
    Private Sub process_aux_but_field_add(ByVal has As Integer)

        current_field = has
        cell_select_stat = 0

        unpack_data_linea(data(current_index))

        Dim tp As Double = Val(fields_userdata(has)) + Val(fields_aux_option_1_data(has))

        repack_field_into_unpstak(fields_namee(has), tp)
        data(current_index) = repack_data_line()
        set_to_reload_drawstak_display()
        update_cb_combo_linea(current_index)
        disp_screens(True, True, False)
    End Sub
    ''' <summary>
    ''' Copies this field's raw value into each field named in the comma list
    ''' fields_aux_option_2_datar, and names that match no field are skipped. Fields are visited in
    ''' field order, and each is written at most once because the inner loop stops at the first
    ''' match.
    ''' </summary>
    Private Sub process_aux_but_field_copy(ByVal has As Integer)

        current_field = has
        cell_select_stat = 0

        unpack_list_stringss(fields_aux_option_2_datar(has), ",")

        unpack_data_linea(data(current_index))

        tp = get_raw_name_data(fields_namee(has), False)

        Dim i, j As Integer

        For j = 0 To fields_count - 1
            If unpack_listval_countt Then
                For i = 0 To unpack_listval_countt - 1
                    If unpack_listval(i) = fields_namee(j) Then
                        repack_field_into_unpstak(unpack_listval(i), tp)
                        Exit For
                    End If
                Next
            End If

        Next

        data(current_index) = repack_data_line()
        set_to_reload_drawstak_display()
        update_cb_combo_linea(current_index)
        disp_screens(True, True, False)

    End Sub
    ''' <summary>
    ''' Opens the editor that field fieldy's type calls for on the current record and stores the
    ''' value back as "name#value~". Returns True when the record changed. Drop-down fields (130)
    ''' open axon_strip instead, whose click (process_aiomclickk) stores the pick and redraws.
    ''' </summary>
    Friend Function edit_the_fieldy(ByVal fieldy As Integer) As Boolean
        ' Without a current record there is nothing to edit. The record's values are reloaded
        ' first so that org is this record's own value, even if fields_userdata held another row.
        If current_index < 0 Then Return False
        update_fields_userdatar(current_index, 1, False)
        Dim org As String = fields_userdata(fieldy)
        Dim nu As String = org
        Dim j As Integer
        Select Case fields_typk(fieldy)
            Case 101, 102
                ' A text box keeps its line breaks as "^".
                tp = org
                If fields_typk(fieldy) = 102 Then tp = conv_woop_into_1310(org, "^")
                tp = edit_a_stringy(False, fieldy, tp, fields_edittitle(fieldy), IIf(fields_typk(fieldy) = 102, 13, 3), True, fields_typk(fieldy) = 102)
                ' This marker string is the cancel result of edit_a_stringy.
                If tp = "<#<cancel>#>" Then Return False
                nu = Trim(tp)
                If fields_typk(fieldy) = 102 Then
                    nu = conv_1310_into_woop(tp, "^")
                    ' Trailing "^" marks, which are empty lines at the end, are stripped one at a
                    ' time together with spaces.
                    Do While nu.EndsWith("^")
                        nu = Trim(Mid(nu, 1, Len(nu) - 1))
                    Loop
                End If
            Case 103
                ' A multi-pick value is a comma list; it is edited as the list of picked names.
                AXIOMM.eli_lb.Items.Clear()
                AXIOMM.aztb.Text = ""
                unpack_list_stringss(org, ",")
                For j = 0 To unpack_listval_countt - 1
                    If Trim(unpack_listval(j)) <> "" Then AXIOMM.eli_lb.Items.Add(Trim(unpack_listval(j)))
                Next
                ' A single picked name is also put in aztb.
                If AXIOMM.eli_lb.Items.Count = 1 Then AXIOMM.aztb.Text = AXIOMM.eli_lb.Items(0)
                AXIOMM.az_pana.Visible = fields_sortedd(fieldy)
                AXIOMM.eli_cb.Sorted = fields_sortedd(fieldy)
                If Not show_axiomm(fieldy) Then Return False
                nu = ""
                For j = 0 To AXIOMM.eli_lb.Items.Count - 1
                    If j <> 0 Then nu = nu & ","
                    nu = nu & AXIOMM.eli_lb.Items(j)
                Next
            Case 105, 106, 107, 108
                ' Multiple-number types (107, 108) hold a comma list, edited in the multiple list.
                AXIOMM.numbox.Text = org
                AXIOMM.mnum_lb.Items.Clear()
                AXIOMM.use_mn_cb.Checked = False
                If fields_typk(fieldy) = 107 Or fields_typk(fieldy) = 108 Then
                    unpack_list_stringss(org, ",")
                    ' Only a list of two or more parts opens in the multiple list; a single value
                    ' stays in numbox. Example: "3,5" gives two list items and an empty numbox.
                    If unpack_listval_countt > 1 Then
                        For j = 0 To unpack_listval_countt - 1
                            AXIOMM.mnum_lb.Items.Add(unpack_listval(j))
                        Next
                        AXIOMM.numbox.Text = ""
                        AXIOMM.use_mn_cb.Checked = True
                    End If
                End If
                AXIOMM.start_vali = fields_qpik_start(fieldy)
                AXIOMM.start_valinc = fields_qpik_inc(fieldy)
                ' Bit 4 of fields_soptionxx sets allow_text_with_number_on_exit.
                AXIOMM.allow_text_with_number_on_exit = ((fields_soptionxx(fieldy) And 4) = 4)
                If Not show_axiomm(fieldy) Then Return False
                nu = ""
                For j = 0 To AXIOMM.ret_text_count - 1
                    If j <> 0 Then nu = nu & ","
                    nu = nu & AXIOMM.ret_texti(j)
                Next
            Case 120
                AXIOMM.currline = org
                loadup_cb_fieldyy(False, fieldy, org, fields_controldata(fieldy))
                If Not show_axiomm(fieldy) Then Return False
                nu = AXIOMM.return_cb_fieldy(fieldy)
                ' Input that comes back unchanged returns False before the record is touched.
                If nu = org Then Return False
                ' Each ticked box is its own "name#parent^item~" entry of the record.
                unpack_data_linea(data(current_index))
                clear_field_from_unpstak(fields_namee(fieldy))
                unpack_cb_user_line(nu)
                For j = 0 To unpack_cb_user_count - 1
                    ' chk_array is called before each append, which then writes at index
                    ' unpack_data_count and moves the count on by one.
                    chk_array("unpack", 5, 1, False)
                    unpack_data_name(unpack_data_count) = fields_namee(fieldy)
                    unpack_data_data(unpack_data_count) = unpack_cb_user_parent(j) & "^" & unpack_cb_user_datar(j)
                    unpack_data_count += 1
                Next
                data(current_index) = repack_data_line()
                changez_database = True
                edit_changes_mada = True
                Return True
            Case 130
                axon_strip.Items.Clear()
                unpack_combo_line_squiggleTERMy(fields_controldata(fieldy))
                For j = 0 To unpack_combo_count - 1
                    axon_strip.Items.Add(unpack_combo_data(j))
                Next
                jolak = org
                axom_strip_field_index = fieldy
                ' The pop-up opens near the cursor and this call returns False at once. jolak and
                ' axom_strip_field_index carry the old value and the field to the strip's click
                ' handler.
                axon_strip.Show(Cursor.Position.X - 20, Cursor.Position.Y - 5)
                Return False
            Case 300, 400
                AXIOMM.ret_texti(0) = org
                AXIOMM.currline = org
                If Not show_axiomm(fieldy) Then Return False
                nu = AXIOMM.ret_texti(0)
            Case 100
                ' The points and line type are the record's SVX and SVM entries.
                unpack_data_linea(data(current_index))
                AXIOMM.currline = unpack_svr_xyz_NOT_FIELDSs
                If Not show_axiomm(fieldy) Then Return False
                ' The record is unpacked again after the dialog so the comparison and the repack
                ' start from data(current_index). Nothing changes when both the points and the
                ' line type come back the same.
                unpack_data_linea(data(current_index))
                If unpack_svr_xyz_NOT_FIELDSs = AXIOMM.ret_texti(0) And unpack_svr_mtypa_NOT_FIELDS = Val(AXIOMM.ret_texti(1)) Then Return False
                unpack_svr_xyz_NOT_FIELDSs = AXIOMM.ret_texti(0)
                unpack_svr_mtypa_NOT_FIELDS = Val(AXIOMM.ret_texti(1))
                data(current_index) = repack_data_line()
                changez_database = True
                edit_changes_mada = True
                Return True
            Case 500
                Dim fts As New axom_tree_shape
                fts.shapa = Val(org)
                fts.Text = fields_edittitle(fieldy)
                fts.ShowDialog()
                ' Both of these dialog forms report a cancel as a negative axiom_return_status.
                If fts.axiom_return_status < 0 Then Return False
                nu = CStr(fts.shapa)
            Case 557
                Dim fat As New axom_table
                fat.myfnama = fields_namee(fieldy)
                fat.org_user_data = org
                fat.org_control_datar = fields_controldata(fieldy)
                fat.Text = fields_edittitle(fieldy)
                fat.ShowDialog()
                If fat.axiom_return_status < 0 Then Return False
                nu = fat.org_user_data
            Case 559
                ' A colour is kept as its ARGB value, picked in the program's colour picker.
                Dim colab As New Label
                If org <> "" Then colab.BackColor = Color.FromArgb(CInt(Val(org)))
                If Not sikkk(True, colab, colab) Then Return False
                nu = CStr(colab.BackColor.ToArgb)
            Case Else
                ' Worked-out types (200, 201, 202, 555) are not typed in.
                Return False
        End Select
        ' This is the shared store path for the cases that leave the Select. An unchanged value
        ' means no change; otherwise the one field is replaced in the record and both change flags
        ' are set.
        If nu = org Then Return False
        unpack_data_linea(data(current_index))
        repack_field_into_unpstak(fields_namee(fieldy), nu)
        data(current_index) = repack_data_line()
        changez_database = True
        edit_changes_mada = True
        Return True
    End Function

    ''' <summary>
    ''' Passes the field's type, index and edit title to the shared AXIOMM dialog and shows it
    ''' modally; a negative axiom_return_status counts as a cancel and gives False.
    ''' </summary>
    Private Function show_axiomm(ByVal fieldy As Integer) As Boolean
        AXIOMM.new_kode = fields_typk(fieldy)
        AXIOMM.idf_index = fieldy
        AXIOMM.Text = fields_edittitle(fieldy)
        AXIOMM.ShowDialog()
        Return AXIOMM.axiom_return_status >= 0
    End Function

    Private Sub do_cms_list_show()

        ' do_clm_meny runs before cms_list opens at the cursor, 20 px left of it and 5 px above,
        ' the same offset the other pop-ups here use.
        do_clm_meny()
        cms_list.Show(Windows.Forms.Cursor.Position.X - 20,
                   Windows.Forms.Cursor.Position.Y - 5)

    End Sub

    Private Sub epb_SizeChanged(ByVal sender As System.Object,
 ByVal e As System.EventArgs) Handles epb.SizeChanged
        If ignore_dsp_map_edit_list Then
            Exit Sub
        End If

        disp_screens(False, True, False)

    End Sub


    Private Sub epb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles epb.Click

    End Sub

    ''' <summary>
    ''' Copy, delete and the error check need a current record; paste also needs exactly one entry
    ''' in the copy buffer.
    ''' </summary>
    Private Sub Label6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label6.Click

        edit_scr_copy_cms.Enabled = False
        edit_scr_paste_cms.Enabled = False
        edit_scr_delete_cms.Enabled = False
        edit_scr_error_cms.Enabled = False

        If current_index >= 0 Then
            edit_scr_error_cms.Enabled = True
            edit_scr_copy_cms.Enabled = True
            edit_scr_delete_cms.Enabled = True
            If copy_buff_count = 1 Then
                edit_scr_paste_cms.Enabled = True
            End If

        End If


        cms_edit.Show(Windows.Forms.Cursor.Position.X - 20,
                  Windows.Forms.Cursor.Position.Y - 5)

    End Sub

    Private Sub ToolStripMenuItem17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles edit_scr_error_cms.Click
        do_statuss()
    End Sub

    ''' <summary>
    ''' Copy does nothing when no record is current.
    ''' </summary>
    Private Sub ToolStripMenuItem12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles edit_scr_copy_cms.Click
        If current_index < 0 Then
            Exit Sub
        End If
        load_copy_bufferr(True, True)
    End Sub

    Private Sub ToolStripMenuItem14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles edit_scr_paste_cms.Click
        do_paste_replace(True)
    End Sub
End Class
